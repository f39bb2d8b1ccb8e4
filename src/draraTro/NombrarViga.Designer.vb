<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NombrarViga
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
        Me.TextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Ninguno = New System.Windows.Forms.RadioButton()
        Me.EjesX = New System.Windows.Forms.RadioButton()
        Me.EjesY = New System.Windows.Forms.RadioButton()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Cancelar = New System.Windows.Forms.Button()
        Me.Ejes1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox
        '
        Me.TextBox.Location = New System.Drawing.Point(15, 31)
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Size = New System.Drawing.Size(225, 20)
        Me.TextBox.TabIndex = 0
        Me.TextBox.Text = "V-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Ingrese nombre del elemento"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Ninguno)
        Me.GroupBox1.Controls.Add(Me.EjesX)
        Me.GroupBox1.Controls.Add(Me.EjesY)
        Me.GroupBox1.Location = New System.Drawing.Point(255, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(138, 84)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cargar ejes"
        '
        'Ninguno
        '
        Me.Ninguno.AutoSize = True
        Me.Ninguno.Checked = True
        Me.Ninguno.Location = New System.Drawing.Point(6, 15)
        Me.Ninguno.Name = "Ninguno"
        Me.Ninguno.Size = New System.Drawing.Size(65, 17)
        Me.Ninguno.TabIndex = 2
        Me.Ninguno.TabStop = True
        Me.Ninguno.Text = "Ninguno"
        Me.Ninguno.UseVisualStyleBackColor = True
        '
        'EjesX
        '
        Me.EjesX.AutoSize = True
        Me.EjesX.Location = New System.Drawing.Point(6, 38)
        Me.EjesX.Name = "EjesX"
        Me.EjesX.Size = New System.Drawing.Size(109, 17)
        Me.EjesX.TabIndex = 1
        Me.EjesX.Text = "Ejes paralelos a X"
        Me.EjesX.UseVisualStyleBackColor = True
        '
        'EjesY
        '
        Me.EjesY.AutoSize = True
        Me.EjesY.Location = New System.Drawing.Point(6, 61)
        Me.EjesY.Name = "EjesY"
        Me.EjesY.Size = New System.Drawing.Size(109, 17)
        Me.EjesY.TabIndex = 0
        Me.EjesY.Text = "Ejes paralelos a Y"
        Me.EjesY.UseVisualStyleBackColor = True
        '
        'Aceptar
        '
        Me.Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(15, 63)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(61, 23)
        Me.Aceptar.TabIndex = 3
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Cancelar
        '
        Me.Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancelar.Location = New System.Drawing.Point(82, 63)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(61, 23)
        Me.Cancelar.TabIndex = 4
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'Ejes1
        '
        Me.Ejes1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ejes1.Location = New System.Drawing.Point(190, 63)
        Me.Ejes1.Name = "Ejes1"
        Me.Ejes1.Size = New System.Drawing.Size(50, 23)
        Me.Ejes1.TabIndex = 5
        Me.Ejes1.Text = "Ejes..."
        Me.Ejes1.UseVisualStyleBackColor = True
        '
        'NombrarViga
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancelar
        Me.ClientSize = New System.Drawing.Size(405, 101)
        Me.ControlBox = False
        Me.Controls.Add(Me.Ejes1)
        Me.Controls.Add(Me.Cancelar)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "NombrarViga"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crear viga"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Ninguno As System.Windows.Forms.RadioButton
    Friend WithEvents EjesX As System.Windows.Forms.RadioButton
    Friend WithEvents EjesY As System.Windows.Forms.RadioButton
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Cancelar As System.Windows.Forms.Button
    Friend WithEvents Ejes1 As System.Windows.Forms.Button
End Class
