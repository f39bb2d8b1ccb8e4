<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewCustomBeam
    Inherits System.Windows.Forms.Form

    'Form se reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Nivel = New System.Windows.Forms.GroupBox()
        Me.NewLevel = New System.Windows.Forms.TextBox()
        Me.NivelesCB = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FCUD = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VanosUD = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AlturaUD = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BaseUD = New System.Windows.Forms.NumericUpDown()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Cancelar = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NombreViga = New System.Windows.Forms.TextBox()
        Me.Nivel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FCUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VanosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.AlturaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaseUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Niveles existentes"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(6, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(82, 17)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Nuevo nivel"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Nivel
        '
        Me.Nivel.Controls.Add(Me.NewLevel)
        Me.Nivel.Controls.Add(Me.NivelesCB)
        Me.Nivel.Controls.Add(Me.RadioButton1)
        Me.Nivel.Controls.Add(Me.RadioButton2)
        Me.Nivel.Location = New System.Drawing.Point(12, 57)
        Me.Nivel.Name = "Nivel"
        Me.Nivel.Size = New System.Drawing.Size(253, 74)
        Me.Nivel.TabIndex = 3
        Me.Nivel.TabStop = False
        Me.Nivel.Text = "Nivel"
        '
        'NewLevel
        '
        Me.NewLevel.Location = New System.Drawing.Point(122, 41)
        Me.NewLevel.Name = "NewLevel"
        Me.NewLevel.Size = New System.Drawing.Size(121, 20)
        Me.NewLevel.TabIndex = 3
        '
        'NivelesCB
        '
        Me.NivelesCB.Enabled = False
        Me.NivelesCB.FormattingEnabled = True
        Me.NivelesCB.Location = New System.Drawing.Point(122, 15)
        Me.NivelesCB.Name = "NivelesCB"
        Me.NivelesCB.Size = New System.Drawing.Size(121, 21)
        Me.NivelesCB.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.FCUD)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.VanosUD)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 137)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(253, 79)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vanos"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "f'c típico (MPa)"
        '
        'FCUD
        '
        Me.FCUD.DecimalPlaces = 1
        Me.FCUD.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.FCUD.Location = New System.Drawing.Point(138, 45)
        Me.FCUD.Maximum = New Decimal(New Integer() {90000, 0, 0, 0})
        Me.FCUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FCUD.Name = "FCUD"
        Me.FCUD.Size = New System.Drawing.Size(70, 20)
        Me.FCUD.TabIndex = 3
        Me.FCUD.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cantidad de vanos"
        '
        'VanosUD
        '
        Me.VanosUD.Location = New System.Drawing.Point(138, 19)
        Me.VanosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.VanosUD.Name = "VanosUD"
        Me.VanosUD.Size = New System.Drawing.Size(70, 20)
        Me.VanosUD.TabIndex = 1
        Me.VanosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.AlturaUD)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.BaseUD)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 222)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(253, 79)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sección típica"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(52, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Altura (m)"
        '
        'AlturaUD
        '
        Me.AlturaUD.DecimalPlaces = 2
        Me.AlturaUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.AlturaUD.Location = New System.Drawing.Point(138, 45)
        Me.AlturaUD.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.AlturaUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AlturaUD.Name = "AlturaUD"
        Me.AlturaUD.Size = New System.Drawing.Size(70, 20)
        Me.AlturaUD.TabIndex = 3
        Me.AlturaUD.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(52, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Base (m)"
        '
        'BaseUD
        '
        Me.BaseUD.DecimalPlaces = 2
        Me.BaseUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.BaseUD.Location = New System.Drawing.Point(138, 19)
        Me.BaseUD.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.BaseUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.BaseUD.Name = "BaseUD"
        Me.BaseUD.Size = New System.Drawing.Size(70, 20)
        Me.BaseUD.TabIndex = 1
        Me.BaseUD.Value = New Decimal(New Integer() {4, 0, 0, 65536})
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(190, 307)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 1
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Cancelar
        '
        Me.Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancelar.Location = New System.Drawing.Point(109, 307)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Cancelar.TabIndex = 0
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.NombreViga)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(253, 50)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Elemento"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(44, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Nombre"
        '
        'NombreViga
        '
        Me.NombreViga.Location = New System.Drawing.Point(122, 19)
        Me.NombreViga.Name = "NombreViga"
        Me.NombreViga.Size = New System.Drawing.Size(121, 20)
        Me.NombreViga.TabIndex = 1
        '
        'NewCustomBeam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancelar
        Me.ClientSize = New System.Drawing.Size(278, 338)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Cancelar)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Nivel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(294, 377)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(294, 377)
        Me.Name = "NewCustomBeam"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Crear elemento"
        Me.Nivel.ResumeLayout(False)
        Me.Nivel.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FCUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VanosUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.AlturaUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaseUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Nivel As GroupBox
    Friend WithEvents NewLevel As TextBox
    Friend WithEvents NivelesCB As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents FCUD As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents VanosUD As NumericUpDown
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents AlturaUD As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents BaseUD As NumericUpDown
    Friend WithEvents Aceptar As Button
    Friend WithEvents Cancelar As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents NombreViga As TextBox
End Class
