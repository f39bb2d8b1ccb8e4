<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AgruparColumnas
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
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Cancelar = New System.Windows.Forms.Button()
        Me.ToleranciaTB = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DatosTB = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rTRANS = New System.Windows.Forms.CheckBox()
        Me.Ayuda1 = New System.Windows.Forms.Button()
        Me.AgruparGeo1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.AgruparGeoyR = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(125, 225)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(87, 23)
        Me.Aceptar.TabIndex = 0
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Cancelar
        '
        Me.Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancelar.Location = New System.Drawing.Point(12, 225)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(83, 23)
        Me.Cancelar.TabIndex = 1
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'ToleranciaTB
        '
        Me.ToleranciaTB.Location = New System.Drawing.Point(139, 19)
        Me.ToleranciaTB.Name = "ToleranciaTB"
        Me.ToleranciaTB.Size = New System.Drawing.Size(55, 20)
        Me.ToleranciaTB.TabIndex = 2
        Me.ToleranciaTB.Text = "5"
        Me.ToleranciaTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tolerancia de refuerzo (%)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 26)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Mínimo de datos que " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cumplan tolerancia (%)"
        '
        'DatosTB
        '
        Me.DatosTB.Location = New System.Drawing.Point(139, 48)
        Me.DatosTB.Name = "DatosTB"
        Me.DatosTB.Size = New System.Drawing.Size(55, 20)
        Me.DatosTB.TabIndex = 4
        Me.DatosTB.Text = "80"
        Me.DatosTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rTRANS)
        Me.GroupBox1.Controls.Add(Me.Ayuda1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ToleranciaTB)
        Me.GroupBox1.Controls.Add(Me.DatosTB)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 91)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 128)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tolerancias de refuerzo"
        '
        'rTRANS
        '
        Me.rTRANS.AutoSize = True
        Me.rTRANS.Location = New System.Drawing.Point(16, 102)
        Me.rTRANS.Name = "rTRANS"
        Me.rTRANS.Size = New System.Drawing.Size(166, 17)
        Me.rTRANS.TabIndex = 10
        Me.rTRANS.Text = "Comparar refuerzo transversal"
        Me.rTRANS.UseVisualStyleBackColor = True
        '
        'Ayuda1
        '
        Me.Ayuda1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Ayuda1.Location = New System.Drawing.Point(167, 73)
        Me.Ayuda1.Name = "Ayuda1"
        Me.Ayuda1.Size = New System.Drawing.Size(27, 23)
        Me.Ayuda1.TabIndex = 7
        Me.Ayuda1.Text = "?"
        Me.Ayuda1.UseVisualStyleBackColor = True
        '
        'AgruparGeo1
        '
        Me.AgruparGeo1.AutoSize = True
        Me.AgruparGeo1.Location = New System.Drawing.Point(26, 19)
        Me.AgruparGeo1.Name = "AgruparGeo1"
        Me.AgruparGeo1.Size = New System.Drawing.Size(145, 17)
        Me.AgruparGeo1.TabIndex = 8
        Me.AgruparGeo1.Text = "Agrupar según geometría"
        Me.AgruparGeo1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AgruparGeoyR)
        Me.GroupBox2.Controls.Add(Me.AgruparGeo1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 78)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Condiciones para agrupar"
        '
        'AgruparGeoyR
        '
        Me.AgruparGeoyR.AutoSize = True
        Me.AgruparGeoyR.Checked = True
        Me.AgruparGeoyR.Location = New System.Drawing.Point(26, 42)
        Me.AgruparGeoyR.Name = "AgruparGeoyR"
        Me.AgruparGeoyR.Size = New System.Drawing.Size(145, 30)
        Me.AgruparGeoyR.TabIndex = 9
        Me.AgruparGeoyR.TabStop = True
        Me.AgruparGeoyR.Text = "Agrupar según geometría" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y refuerzo"
        Me.AgruparGeoyR.UseVisualStyleBackColor = True
        '
        'AgruparColumnas
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancelar
        Me.ClientSize = New System.Drawing.Size(226, 264)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cancelar)
        Me.Controls.Add(Me.Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(242, 303)
        Me.MinimumSize = New System.Drawing.Size(242, 303)
        Me.Name = "AgruparColumnas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agrupar columnas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Cancelar As System.Windows.Forms.Button
    Friend WithEvents ToleranciaTB As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DatosTB As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Ayuda1 As System.Windows.Forms.Button
    Friend WithEvents AgruparGeo1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AgruparGeoyR As System.Windows.Forms.RadioButton
    Friend WithEvents rTRANS As CheckBox
End Class
