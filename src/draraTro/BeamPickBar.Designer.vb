<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BeamPickBar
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
        Me.BarsList = New System.Windows.Forms.ListBox()
        Me.Cancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BarsList
        '
        Me.BarsList.FormattingEnabled = True
        Me.BarsList.Location = New System.Drawing.Point(12, 12)
        Me.BarsList.Name = "BarsList"
        Me.BarsList.Size = New System.Drawing.Size(120, 95)
        Me.BarsList.TabIndex = 0
        '
        'Cancelar
        '
        Me.Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancelar.Location = New System.Drawing.Point(57, 113)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Cancelar.TabIndex = 1
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'BeamPickBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancelar
        Me.ClientSize = New System.Drawing.Size(145, 148)
        Me.Controls.Add(Me.Cancelar)
        Me.Controls.Add(Me.BarsList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(161, 187)
        Me.MinimumSize = New System.Drawing.Size(161, 187)
        Me.Name = "BeamPickBar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selección"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarsList As System.Windows.Forms.ListBox
    Friend WithEvents Cancelar As System.Windows.Forms.Button
End Class
