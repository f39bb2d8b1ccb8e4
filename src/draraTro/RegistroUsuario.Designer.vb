<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RegistroUsuario
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistroUsuario))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtusername = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtname = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtprofile = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtorg = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtphone = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtpasswordconfirm = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SignUp = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.gbrespuesta = New System.Windows.Forms.GroupBox()
        Me.txtrespuesta = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TnCCB = New System.Windows.Forms.CheckBox()
        Me.datainfo = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbrespuesta.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(71, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Usuario"
        '
        'txtusername
        '
        Me.txtusername.Location = New System.Drawing.Point(127, 21)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(133, 20)
        Me.txtusername.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre completo"
        '
        'txtname
        '
        Me.txtname.Location = New System.Drawing.Point(127, 19)
        Me.txtname.Name = "txtname"
        Me.txtname.Size = New System.Drawing.Size(140, 20)
        Me.txtname.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Perfil laboral"
        '
        'txtprofile
        '
        Me.txtprofile.Location = New System.Drawing.Point(127, 45)
        Me.txtprofile.Name = "txtprofile"
        Me.txtprofile.Size = New System.Drawing.Size(140, 20)
        Me.txtprofile.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtorg)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtphone)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtemail)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtprofile)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtname)
        Me.GroupBox1.Location = New System.Drawing.Point(37, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(295, 163)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos de contacto"
        '
        'txtorg
        '
        Me.txtorg.Location = New System.Drawing.Point(127, 126)
        Me.txtorg.Name = "txtorg"
        Me.txtorg.Size = New System.Drawing.Size(140, 20)
        Me.txtorg.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(40, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Organización"
        '
        'txtphone
        '
        Me.txtphone.Location = New System.Drawing.Point(127, 100)
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(140, 20)
        Me.txtphone.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(60, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Teléfono"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(127, 74)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(140, 20)
        Me.txtemail.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(71, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Correo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtpasswordconfirm)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtpassword)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtusername)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(37, 180)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(295, 160)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos de acceso"
        '
        'txtpasswordconfirm
        '
        Me.txtpasswordconfirm.Location = New System.Drawing.Point(127, 74)
        Me.txtpasswordconfirm.Name = "txtpasswordconfirm"
        Me.txtpasswordconfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpasswordconfirm.Size = New System.Drawing.Size(133, 20)
        Me.txtpasswordconfirm.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Confirmar Contraseña"
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(127, 49)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(133, 20)
        Me.txtpassword.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(53, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Contraseña"
        '
        'SignUp
        '
        Me.SignUp.Enabled = False
        Me.SignUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SignUp.Location = New System.Drawing.Point(80, 382)
        Me.SignUp.Name = "SignUp"
        Me.SignUp.Size = New System.Drawing.Size(134, 23)
        Me.SignUp.TabIndex = 8
        Me.SignUp.Text = "Crear cuenta"
        Me.SignUp.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(223, 382)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Cancelar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'gbrespuesta
        '
        Me.gbrespuesta.Controls.Add(Me.txtrespuesta)
        Me.gbrespuesta.Location = New System.Drawing.Point(37, 411)
        Me.gbrespuesta.Name = "gbrespuesta"
        Me.gbrespuesta.Size = New System.Drawing.Size(295, 105)
        Me.gbrespuesta.TabIndex = 10
        Me.gbrespuesta.TabStop = False
        Me.gbrespuesta.Text = "Respuesta"
        '
        'txtrespuesta
        '
        Me.txtrespuesta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtrespuesta.Enabled = False
        Me.txtrespuesta.Location = New System.Drawing.Point(7, 20)
        Me.txtrespuesta.Multiline = True
        Me.txtrespuesta.Name = "txtrespuesta"
        Me.txtrespuesta.Size = New System.Drawing.Size(282, 79)
        Me.txtrespuesta.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 519)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(364, 22)
        Me.StatusStrip1.TabIndex = 11
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(62, 17)
        Me.ToolStripStatusLabel1.Text = "Esperando"
        '
        'TnCCB
        '
        Me.TnCCB.AutoSize = True
        Me.TnCCB.Location = New System.Drawing.Point(80, 346)
        Me.TnCCB.Name = "TnCCB"
        Me.TnCCB.Size = New System.Drawing.Size(173, 30)
        Me.TnCCB.TabIndex = 12
        Me.TnCCB.Text = "Acepto términos y condiciones " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de tratamiento de datos"
        Me.TnCCB.UseVisualStyleBackColor = True
        '
        'datainfo
        '
        Me.datainfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.datainfo.Location = New System.Drawing.Point(259, 350)
        Me.datainfo.Name = "datainfo"
        Me.datainfo.Size = New System.Drawing.Size(31, 23)
        Me.datainfo.TabIndex = 13
        Me.datainfo.Text = "?"
        Me.datainfo.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(249, 39)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "La contraseña debe contener mínimo 6 caracteres," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "un número, una letra mayúscula, u" & 
    "na minúscula y" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "un caracter especial (@ . - #...)"
        '
        'RegistroUsuario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(364, 541)
        Me.ControlBox = False
        Me.Controls.Add(Me.datainfo)
        Me.Controls.Add(Me.TnCCB)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.gbrespuesta)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.SignUp)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(380, 580)
        Me.MinimumSize = New System.Drawing.Size(380, 580)
        Me.Name = "RegistroUsuario"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registro Usuario"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbrespuesta.ResumeLayout(False)
        Me.gbrespuesta.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtusername As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtname As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtprofile As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtphone As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtemail As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtpassword As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents SignUp As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents txtpasswordconfirm As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents gbrespuesta As GroupBox
    Friend WithEvents txtrespuesta As TextBox
    Friend WithEvents txtorg As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents TnCCB As CheckBox
    Friend WithEvents datainfo As Button
    Friend WithEvents Label9 As Label
End Class
