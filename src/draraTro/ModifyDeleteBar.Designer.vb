<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModifyDeleteBar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Xbartxtbox = New System.Windows.Forms.TextBox()
        Me.Ybartxtbox = New System.Windows.Forms.TextBox()
        Me.BarDiametertextbox = New System.Windows.Forms.TextBox()
        Me.xbar_label = New System.Windows.Forms.Label()
        Me.ybar_label = New System.Windows.Forms.Label()
        Me.Dbar_label = New System.Windows.Forms.Label()
        Me.DeleteBar = New System.Windows.Forms.Button()
        Me.ApplyBar = New System.Windows.Forms.Button()
        Me.TEXTSIZE = New System.Windows.Forms.Label()
        Me.textsizeTB = New System.Windows.Forms.TextBox()
        Me.Volver = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Xbartxtbox
        '
        Me.Xbartxtbox.Location = New System.Drawing.Point(55, 8)
        Me.Xbartxtbox.Name = "Xbartxtbox"
        Me.Xbartxtbox.Size = New System.Drawing.Size(100, 20)
        Me.Xbartxtbox.TabIndex = 0
        '
        'Ybartxtbox
        '
        Me.Ybartxtbox.Location = New System.Drawing.Point(55, 34)
        Me.Ybartxtbox.Name = "Ybartxtbox"
        Me.Ybartxtbox.Size = New System.Drawing.Size(100, 20)
        Me.Ybartxtbox.TabIndex = 1
        '
        'BarDiametertextbox
        '
        Me.BarDiametertextbox.Location = New System.Drawing.Point(84, 60)
        Me.BarDiametertextbox.Name = "BarDiametertextbox"
        Me.BarDiametertextbox.Size = New System.Drawing.Size(71, 20)
        Me.BarDiametertextbox.TabIndex = 2
        '
        'xbar_label
        '
        Me.xbar_label.AutoSize = True
        Me.xbar_label.Location = New System.Drawing.Point(20, 11)
        Me.xbar_label.Name = "xbar_label"
        Me.xbar_label.Size = New System.Drawing.Size(26, 13)
        Me.xbar_label.TabIndex = 3
        Me.xbar_label.Text = "x(m)"
        '
        'ybar_label
        '
        Me.ybar_label.AutoSize = True
        Me.ybar_label.Location = New System.Drawing.Point(20, 37)
        Me.ybar_label.Name = "ybar_label"
        Me.ybar_label.Size = New System.Drawing.Size(26, 13)
        Me.ybar_label.TabIndex = 4
        Me.ybar_label.Text = "y(m)"
        '
        'Dbar_label
        '
        Me.Dbar_label.AutoSize = True
        Me.Dbar_label.Location = New System.Drawing.Point(19, 63)
        Me.Dbar_label.Name = "Dbar_label"
        Me.Dbar_label.Size = New System.Drawing.Size(58, 13)
        Me.Dbar_label.TabIndex = 5
        Me.Dbar_label.Text = "Area (cm2)"
        '
        'DeleteBar
        '
        Me.DeleteBar.BackColor = System.Drawing.Color.White
        Me.DeleteBar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteBar.Location = New System.Drawing.Point(5, 129)
        Me.DeleteBar.Name = "DeleteBar"
        Me.DeleteBar.Size = New System.Drawing.Size(58, 23)
        Me.DeleteBar.TabIndex = 6
        Me.DeleteBar.Text = "Eliminar"
        Me.DeleteBar.UseVisualStyleBackColor = False
        '
        'ApplyBar
        '
        Me.ApplyBar.BackColor = System.Drawing.Color.White
        Me.ApplyBar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ApplyBar.Location = New System.Drawing.Point(67, 129)
        Me.ApplyBar.Name = "ApplyBar"
        Me.ApplyBar.Size = New System.Drawing.Size(50, 23)
        Me.ApplyBar.TabIndex = 7
        Me.ApplyBar.Text = "Aplicar"
        Me.ApplyBar.UseVisualStyleBackColor = False
        '
        'TEXTSIZE
        '
        Me.TEXTSIZE.Location = New System.Drawing.Point(5, 93)
        Me.TEXTSIZE.Name = "TEXTSIZE"
        Me.TEXTSIZE.Size = New System.Drawing.Size(96, 20)
        Me.TEXTSIZE.TabIndex = 9
        Me.TEXTSIZE.Text = "Tamaño del texto"
        Me.TEXTSIZE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'textsizeTB
        '
        Me.textsizeTB.Location = New System.Drawing.Point(107, 93)
        Me.textsizeTB.Name = "textsizeTB"
        Me.textsizeTB.Size = New System.Drawing.Size(48, 20)
        Me.textsizeTB.TabIndex = 8
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(122, 129)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(55, 23)
        Me.Volver.TabIndex = 10
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'ModifyDeleteBar
        '
        Me.AcceptButton = Me.ApplyBar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(184, 161)
        Me.ControlBox = False
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.textsizeTB)
        Me.Controls.Add(Me.ApplyBar)
        Me.Controls.Add(Me.DeleteBar)
        Me.Controls.Add(Me.Dbar_label)
        Me.Controls.Add(Me.ybar_label)
        Me.Controls.Add(Me.xbar_label)
        Me.Controls.Add(Me.BarDiametertextbox)
        Me.Controls.Add(Me.Ybartxtbox)
        Me.Controls.Add(Me.Xbartxtbox)
        Me.Controls.Add(Me.TEXTSIZE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(200, 200)
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "ModifyDeleteBar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modificar"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Xbartxtbox As TextBox
    Friend WithEvents Ybartxtbox As TextBox
    Friend WithEvents BarDiametertextbox As TextBox
    Friend WithEvents xbar_label As Label
    Friend WithEvents ybar_label As Label
    Friend WithEvents Dbar_label As Label
    Friend WithEvents DeleteBar As Button
    Friend WithEvents ApplyBar As Button
    Friend WithEvents TEXTSIZE As Label
    Friend WithEvents textsizeTB As TextBox
    Friend WithEvents Volver As Button
End Class
