<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SeccionesPredeterminadas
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Rectangular_section = New System.Windows.Forms.Button()
        Me.Circular_section = New System.Windows.Forms.Button()
        Me.Irregular_section = New System.Windows.Forms.Button()

        Me.SuspendLayout()
        '
        'Rectangular_section
        '
        Me.Rectangular_section.Location = New System.Drawing.Point(10, 10)
        Me.Rectangular_section.Name = "Rectangular_section"
        Me.Rectangular_section.Size = New System.Drawing.Size(120, 40)
        Me.Rectangular_section.Text = "Rectangular"
        '
        'Circular_section
        '
        Me.Circular_section.Location = New System.Drawing.Point(140, 10)
        Me.Circular_section.Name = "Circular_section"
        Me.Circular_section.Size = New System.Drawing.Size(120, 40)
        Me.Circular_section.Text = "Circular"
        '
        'Irregular_section
        '
        Me.Irregular_section.Location = New System.Drawing.Point(270, 10)
        Me.Irregular_section.Name = "Irregular_section"
        Me.Irregular_section.Size = New System.Drawing.Size(120, 40)
        Me.Irregular_section.Text = "Irregular"
        '
        'SeccionesPredeterminadas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 60)
        Me.Controls.Add(Me.Irregular_section)
        Me.Controls.Add(Me.Circular_section)
        Me.Controls.Add(Me.Rectangular_section)
        Me.Name = "SeccionesPredeterminadas"
        Me.Text = "Sección"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Rectangular_section As System.Windows.Forms.Button
    Friend WithEvents Circular_section As System.Windows.Forms.Button
    Friend WithEvents Irregular_section As System.Windows.Forms.Button

End Class
