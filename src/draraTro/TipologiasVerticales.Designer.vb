<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TipologiasVerticales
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

        Me.Label1 = New System.Windows.Forms.Label()
        Me.TipologiasCB = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ValorTB = New System.Windows.Forms.TextBox()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tipología"
        '
        'TipologiasCB
        '
        Me.TipologiasCB.Location = New System.Drawing.Point(130, 12)
        Me.TipologiasCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipologiasCB.FormattingEnabled = True
        Me.TipologiasCB.Name = "TipologiasCB"
        Me.TipologiasCB.Size = New System.Drawing.Size(120, 20)
        Me.TipologiasCB.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Valor"
        '
        'ValorTB
        '
        Me.ValorTB.Location = New System.Drawing.Point(130, 38)
        Me.ValorTB.Name = "ValorTB"
        Me.ValorTB.Size = New System.Drawing.Size(120, 20)
        Me.ValorTB.TabIndex = 3
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.White
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(175, 70)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 4
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(94, 70)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 5
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'TipologiasVerticales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(262, 105)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TipologiasCB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ValorTB)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "TipologiasVerticales"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tipologías"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TipologiasCB As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ValorTB As TextBox
    Friend WithEvents Volver As Button
    Friend WithEvents Aceptar As Button
End Class
