<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeamSection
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SeccionPanel = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'SeccionPanel
        '
        Me.SeccionPanel.BackColor = System.Drawing.Color.White
        Me.SeccionPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeccionPanel.Location = New System.Drawing.Point(0, 0)
        Me.SeccionPanel.Name = "SeccionPanel"
        Me.SeccionPanel.Size = New System.Drawing.Size(284, 361)
        Me.SeccionPanel.TabIndex = 0
        '
        'BeamSection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 361)
        Me.Controls.Add(Me.SeccionPanel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BeamSection"
        Me.ShowInTaskbar = False
        Me.Text = "Sección de viga"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SeccionPanel As System.Windows.Forms.Panel
End Class
