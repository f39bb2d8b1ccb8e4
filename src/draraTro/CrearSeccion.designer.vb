<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CrearSeccion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CB1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BaseUD = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Crear = New System.Windows.Forms.Button()
        Me.AlturaUD = New System.Windows.Forms.NumericUpDown()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Nombre = New System.Windows.Forms.TextBox()
        Me.NombreLb = New System.Windows.Forms.Label()
        CType(Me.BaseUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlturaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CB1
        '
        Me.CB1.FormattingEnabled = True
        Me.CB1.Items.AddRange(New Object() {"Rectangular", "Circular", "Personalizada"})
        Me.CB1.Location = New System.Drawing.Point(82, 5)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(121, 21)
        Me.CB1.TabIndex = 0
        Me.CB1.Text = "Rectangular"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Geometría"
        '
        'BaseUD
        '
        Me.BaseUD.DecimalPlaces = 2
        Me.BaseUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.BaseUD.Location = New System.Drawing.Point(136, 30)
        Me.BaseUD.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.BaseUD.Name = "BaseUD"
        Me.BaseUD.Size = New System.Drawing.Size(67, 20)
        Me.BaseUD.TabIndex = 1
        Me.BaseUD.Value = New Decimal(New Integer() {4, 0, 0, 65536})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Base (m)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Altura (m)"
        '
        'Crear
        '
        Me.Crear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Crear.Location = New System.Drawing.Point(136, 100)
        Me.Crear.Name = "Crear"
        Me.Crear.Size = New System.Drawing.Size(67, 23)
        Me.Crear.TabIndex = 3
        Me.Crear.Text = "Crear"
        Me.Crear.UseVisualStyleBackColor = True
        '
        'AlturaUD
        '
        Me.AlturaUD.DecimalPlaces = 2
        Me.AlturaUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AlturaUD.Location = New System.Drawing.Point(136, 54)
        Me.AlturaUD.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.AlturaUD.Name = "AlturaUD"
        Me.AlturaUD.Size = New System.Drawing.Size(67, 20)
        Me.AlturaUD.TabIndex = 2
        Me.AlturaUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(63, 100)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(67, 23)
        Me.Volver.TabIndex = 7
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Nombre
        '
        Me.Nombre.Location = New System.Drawing.Point(136, 77)
        Me.Nombre.Name = "Nombre"
        Me.Nombre.Size = New System.Drawing.Size(67, 20)
        Me.Nombre.TabIndex = 8
        '
        'NombreLb
        '
        Me.NombreLb.AutoSize = True
        Me.NombreLb.Location = New System.Drawing.Point(19, 80)
        Me.NombreLb.Name = "NombreLb"
        Me.NombreLb.Size = New System.Drawing.Size(89, 13)
        Me.NombreLb.TabIndex = 9
        Me.NombreLb.Text = "Prefijo de nombre"
        '
        'CrearSeccion
        '
        Me.AcceptButton = Me.Crear
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(222, 129)
        Me.Controls.Add(Me.NombreLb)
        Me.Controls.Add(Me.Nombre)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.AlturaUD)
        Me.Controls.Add(Me.Crear)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BaseUD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(238, 168)
        Me.MinimumSize = New System.Drawing.Size(238, 168)
        Me.Name = "CrearSeccion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crear"
        CType(Me.BaseUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlturaUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CB1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BaseUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AlturaUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Crear As System.Windows.Forms.Button
    Friend WithEvents Volver As Button
    Friend WithEvents Nombre As TextBox
    Friend WithEvents NombreLb As Label
End Class
