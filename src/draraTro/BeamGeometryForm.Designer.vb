<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeamGeometryForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Base = New System.Windows.Forms.NumericUpDown()
        Me.Altura = New System.Windows.Forms.NumericUpDown()
        Me.fc = New System.Windows.Forms.NumericUpDown()
        Me.Longitud = New System.Windows.Forms.NumericUpDown()
        Me.Aplicar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        CType(Me.Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Altura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Longitud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Base (m)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Altura (m)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Longitud (m)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "F'c (MPa)"
        '
        'Base
        '
        Me.Base.DecimalPlaces = 2
        Me.Base.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Base.Location = New System.Drawing.Point(83, 5)
        Me.Base.Maximum = New Decimal(New Integer() {200000000, 0, 0, 0})
        Me.Base.Name = "Base"
        Me.Base.Size = New System.Drawing.Size(71, 20)
        Me.Base.TabIndex = 4
        '
        'Altura
        '
        Me.Altura.DecimalPlaces = 2
        Me.Altura.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Altura.Location = New System.Drawing.Point(83, 31)
        Me.Altura.Maximum = New Decimal(New Integer() {200000000, 0, 0, 0})
        Me.Altura.Name = "Altura"
        Me.Altura.Size = New System.Drawing.Size(71, 20)
        Me.Altura.TabIndex = 5
        '
        'fc
        '
        Me.fc.DecimalPlaces = 1
        Me.fc.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.fc.Location = New System.Drawing.Point(83, 83)
        Me.fc.Maximum = New Decimal(New Integer() {200000000, 0, 0, 0})
        Me.fc.Name = "fc"
        Me.fc.Size = New System.Drawing.Size(71, 20)
        Me.fc.TabIndex = 6
        '
        'Longitud
        '
        Me.Longitud.DecimalPlaces = 2
        Me.Longitud.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Longitud.Location = New System.Drawing.Point(83, 57)
        Me.Longitud.Maximum = New Decimal(New Integer() {200000000, 0, 0, 0})
        Me.Longitud.Name = "Longitud"
        Me.Longitud.Size = New System.Drawing.Size(71, 20)
        Me.Longitud.TabIndex = 7
        '
        'Aplicar
        '
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aplicar.Location = New System.Drawing.Point(87, 130)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(58, 23)
        Me.Aplicar.TabIndex = 8
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = True
        '
        'Cerrar
        '
        Me.Cerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cerrar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cerrar.Location = New System.Drawing.Point(23, 130)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(58, 23)
        Me.Cerrar.TabIndex = 9
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = True
        '
        'BeamGeometryForm
        '
        Me.AcceptButton = Me.Aplicar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cerrar
        Me.ClientSize = New System.Drawing.Size(164, 161)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Aplicar)
        Me.Controls.Add(Me.Longitud)
        Me.Controls.Add(Me.fc)
        Me.Controls.Add(Me.Altura)
        Me.Controls.Add(Me.Base)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(180, 200)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(180, 200)
        Me.Name = "BeamGeometryForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editor de geometría"
        CType(Me.Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Altura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Longitud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Base As System.Windows.Forms.NumericUpDown
    Friend WithEvents Altura As System.Windows.Forms.NumericUpDown
    Friend WithEvents fc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Longitud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Aplicar As System.Windows.Forms.Button
    Friend WithEvents Cerrar As System.Windows.Forms.Button
End Class
