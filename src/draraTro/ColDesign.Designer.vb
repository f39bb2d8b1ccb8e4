<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColDesign
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cantidad = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BarraUD = New System.Windows.Forms.DomainUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tipologia = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Vanofinal = New System.Windows.Forms.NumericUpDown()
        Me.Pares = New System.Windows.Forms.RadioButton()
        Me.Impares = New System.Windows.Forms.RadioButton()
        Me.Aplicar = New System.Windows.Forms.Button()
        CType(Me.Cantidad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tipologia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vanofinal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cantidad"
        '
        'Cantidad
        '
        Me.Cantidad.Location = New System.Drawing.Point(110, 12)
        Me.Cantidad.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.Size = New System.Drawing.Size(80, 20)
        Me.Cantidad.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Barra"
        '
        'BarraUD
        '
        Me.BarraUD.Location = New System.Drawing.Point(110, 38)
        Me.BarraUD.Name = "BarraUD"
        Me.BarraUD.ReadOnly = True
        Me.BarraUD.Size = New System.Drawing.Size(80, 20)
        Me.BarraUD.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tipología"
        '
        'Tipologia
        '
        Me.Tipologia.Location = New System.Drawing.Point(110, 64)
        Me.Tipologia.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Tipologia.Name = "Tipologia"
        Me.Tipologia.Size = New System.Drawing.Size(80, 20)
        Me.Tipologia.TabIndex = 5
        Me.Tipologia.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Último piso"
        '
        'Vanofinal
        '
        Me.Vanofinal.Location = New System.Drawing.Point(110, 90)
        Me.Vanofinal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Vanofinal.Name = "Vanofinal"
        Me.Vanofinal.Size = New System.Drawing.Size(80, 20)
        Me.Vanofinal.TabIndex = 7
        Me.Vanofinal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Pares
        '
        Me.Pares.AutoSize = True
        Me.Pares.Checked = True
        Me.Pares.Location = New System.Drawing.Point(15, 118)
        Me.Pares.Name = "Pares"
        Me.Pares.Size = New System.Drawing.Size(52, 17)
        Me.Pares.TabIndex = 8
        Me.Pares.TabStop = True
        Me.Pares.Text = "Pares"
        '
        'Impares
        '
        Me.Impares.AutoSize = True
        Me.Impares.Location = New System.Drawing.Point(110, 118)
        Me.Impares.Name = "Impares"
        Me.Impares.Size = New System.Drawing.Size(62, 17)
        Me.Impares.TabIndex = 9
        Me.Impares.Text = "Impares"
        '
        'Aplicar
        '
        Me.Aplicar.BackColor = System.Drawing.Color.White
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aplicar.Location = New System.Drawing.Point(115, 145)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(75, 23)
        Me.Aplicar.TabIndex = 10
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = False
        '
        'ColDesign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(204, 180)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cantidad)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BarraUD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Tipologia)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Vanofinal)
        Me.Controls.Add(Me.Pares)
        Me.Controls.Add(Me.Impares)
        Me.Controls.Add(Me.Aplicar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ColDesign"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Refuerzo longitudinal"
        CType(Me.Cantidad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tipologia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vanofinal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Cantidad As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents BarraUD As DomainUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents Tipologia As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Vanofinal As NumericUpDown
    Friend WithEvents Pares As RadioButton
    Friend WithEvents Impares As RadioButton
    Friend WithEvents Aplicar As Button
End Class
