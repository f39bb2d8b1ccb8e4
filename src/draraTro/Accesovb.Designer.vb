<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Accesovb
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CorreoTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ContrasenaTB = New System.Windows.Forms.TextBox()
        Me.Ingresar = New System.Windows.Forms.Button()
        Me.CrearCuenta = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Iniciar sesión"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(12, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Correo electrónico"
        '
        'CorreoTB
        '
        Me.CorreoTB.Location = New System.Drawing.Point(12, 78)
        Me.CorreoTB.Name = "CorreoTB"
        Me.CorreoTB.Size = New System.Drawing.Size(239, 20)
        Me.CorreoTB.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(12, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Contraseña"
        '
        'ContrasenaTB
        '
        Me.ContrasenaTB.Location = New System.Drawing.Point(12, 126)
        Me.ContrasenaTB.Name = "ContrasenaTB"
        Me.ContrasenaTB.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ContrasenaTB.Size = New System.Drawing.Size(239, 20)
        Me.ContrasenaTB.TabIndex = 4
        '
        'Ingresar
        '
        Me.Ingresar.BackColor = System.Drawing.Color.DodgerBlue
        Me.Ingresar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ingresar.ForeColor = System.Drawing.Color.White
        Me.Ingresar.Location = New System.Drawing.Point(12, 160)
        Me.Ingresar.Name = "Ingresar"
        Me.Ingresar.Size = New System.Drawing.Size(239, 25)
        Me.Ingresar.TabIndex = 5
        Me.Ingresar.Text = "INGRESAR"
        Me.Ingresar.UseVisualStyleBackColor = False
        '
        'CrearCuenta
        '
        Me.CrearCuenta.AutoSize = True
        Me.CrearCuenta.Location = New System.Drawing.Point(12, 198)
        Me.CrearCuenta.Name = "CrearCuenta"
        Me.CrearCuenta.Size = New System.Drawing.Size(68, 13)
        Me.CrearCuenta.TabIndex = 6
        Me.CrearCuenta.TabStop = True
        Me.CrearCuenta.Text = "Crear cuenta"
        '
        'Accesovb
        '
        Me.AcceptButton = Me.Ingresar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(263, 228)
        Me.Controls.Add(Me.CrearCuenta)
        Me.Controls.Add(Me.Ingresar)
        Me.Controls.Add(Me.ContrasenaTB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CorreoTB)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Accesovb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ingreso"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CorreoTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ContrasenaTB As System.Windows.Forms.TextBox
    Friend WithEvents Ingresar As System.Windows.Forms.Button
    Friend WithEvents CrearCuenta As System.Windows.Forms.LinkLabel
End Class
