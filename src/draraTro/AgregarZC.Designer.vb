<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AgregarZC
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
        Me.ZonasConfCB = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.XTB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.YTB = New System.Windows.Forms.TextBox()
        Me.Agregar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ZonasConfCB
        '
        Me.ZonasConfCB.FormattingEnabled = True
        Me.ZonasConfCB.Location = New System.Drawing.Point(108, 5)
        Me.ZonasConfCB.Name = "ZonasConfCB"
        Me.ZonasConfCB.Size = New System.Drawing.Size(83, 21)
        Me.ZonasConfCB.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Zonas disponibles"
        '
        'XTB
        '
        Me.XTB.Location = New System.Drawing.Point(143, 32)
        Me.XTB.Name = "XTB"
        Me.XTB.Size = New System.Drawing.Size(48, 20)
        Me.XTB.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Coordenada X centro (m)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Coordenada Y centro (m)"
        '
        'YTB
        '
        Me.YTB.Location = New System.Drawing.Point(143, 58)
        Me.YTB.Name = "YTB"
        Me.YTB.Size = New System.Drawing.Size(48, 20)
        Me.YTB.TabIndex = 4
        '
        'Agregar
        '
        Me.Agregar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Agregar.Location = New System.Drawing.Point(116, 85)
        Me.Agregar.Name = "Agregar"
        Me.Agregar.Size = New System.Drawing.Size(75, 23)
        Me.Agregar.TabIndex = 6
        Me.Agregar.Text = "Agregar"
        Me.Agregar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(12, 85)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 7
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'AgregarZC
        '
        Me.AcceptButton = Me.Agregar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(206, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Agregar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.YTB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.XTB)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ZonasConfCB)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(222, 159)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(222, 159)
        Me.Name = "AgregarZC"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agregar zona confinada"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ZonasConfCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents XTB As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents YTB As System.Windows.Forms.TextBox
    Friend WithEvents Agregar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button

End Class
