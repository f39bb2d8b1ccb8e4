<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddTop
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
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aplicar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FromCB = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(228, 52)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Al aceptar, el elemento seleccionado pasará a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ser parte del elemento actual como una copia." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nota: la secci" &
    "ones no se copiarán"
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(87, 103)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 9
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'Aplicar
        '
        Me.Aplicar.BackColor = System.Drawing.Color.White
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aplicar.Location = New System.Drawing.Point(168, 103)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(75, 23)
        Me.Aplicar.TabIndex = 8
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Elemento a adicionar"
        '
        'FromCB
        '
        Me.FromCB.FormattingEnabled = True
        Me.FromCB.Location = New System.Drawing.Point(120, 12)
        Me.FromCB.Name = "FromCB"
        Me.FromCB.Size = New System.Drawing.Size(113, 21)
        Me.FromCB.TabIndex = 6
        '
        'AddTop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(251, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aplicar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FromCB)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(267, 174)
        Me.MinimumSize = New System.Drawing.Size(267, 174)
        Me.Name = "AddTop"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Apilar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents Volver As Button
    Friend WithEvents Aplicar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents FromCB As ComboBox
End Class
