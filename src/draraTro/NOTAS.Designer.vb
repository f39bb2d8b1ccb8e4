<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NOTAS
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
        Me.Nota = New System.Windows.Forms.RichTextBox()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Nota
        '
        Me.Nota.Location = New System.Drawing.Point(-1, -1)
        Me.Nota.Name = "Nota"
        Me.Nota.Size = New System.Drawing.Size(374, 96)
        Me.Nota.TabIndex = 0
        Me.Nota.Text = ""
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(296, 98)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 1
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.Transparent
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(215, 98)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 2
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'NOTAS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(372, 125)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.Nota)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(388, 164)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(388, 164)
        Me.Name = "NOTAS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Notas"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Nota As System.Windows.Forms.RichTextBox
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
End Class
