<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UNITS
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
        Me.LongCB_0 = New System.Windows.Forms.ComboBox()
        Me.AreaCB_1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IneciaCB_2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FuerzaCB_3 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MomentosCB_4 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EsfuerzosCB_5 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.SeccCB_6 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Estribos_7 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Refuerzos_8 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Secciones2_9 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PesoR_10 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Internacional = New System.Windows.Forms.Button()
        Me.MKS = New System.Windows.Forms.Button()
        Me.UsUnits = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Longitudes"
        '
        'LongCB_0
        '
        Me.LongCB_0.FormattingEnabled = True
        Me.LongCB_0.Items.AddRange(New Object() {"m", "cm", "ft", "in"})
        Me.LongCB_0.Location = New System.Drawing.Point(204, 25)
        Me.LongCB_0.Name = "LongCB_0"
        Me.LongCB_0.Size = New System.Drawing.Size(86, 21)
        Me.LongCB_0.TabIndex = 0
        '
        'AreaCB_1
        '
        Me.AreaCB_1.FormattingEnabled = True
        Me.AreaCB_1.Items.AddRange(New Object() {"m²", "cm²", "ft²", "in²", "mm²"})
        Me.AreaCB_1.Location = New System.Drawing.Point(204, 52)
        Me.AreaCB_1.Name = "AreaCB_1"
        Me.AreaCB_1.Size = New System.Drawing.Size(86, 21)
        Me.AreaCB_1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Áreas"
        '
        'IneciaCB_2
        '
        Me.IneciaCB_2.FormattingEnabled = True
        Me.IneciaCB_2.Items.AddRange(New Object() {"m⁴", "cm⁴", "ft⁴", "in⁴"})
        Me.IneciaCB_2.Location = New System.Drawing.Point(204, 79)
        Me.IneciaCB_2.Name = "IneciaCB_2"
        Me.IneciaCB_2.Size = New System.Drawing.Size(86, 21)
        Me.IneciaCB_2.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Inercias"
        '
        'FuerzaCB_3
        '
        Me.FuerzaCB_3.FormattingEnabled = True
        Me.FuerzaCB_3.Items.AddRange(New Object() {"Tonf", "kN", "kip"})
        Me.FuerzaCB_3.Location = New System.Drawing.Point(204, 106)
        Me.FuerzaCB_3.Name = "FuerzaCB_3"
        Me.FuerzaCB_3.Size = New System.Drawing.Size(86, 21)
        Me.FuerzaCB_3.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Fuerzas"
        '
        'MomentosCB_4
        '
        Me.MomentosCB_4.FormattingEnabled = True
        Me.MomentosCB_4.Items.AddRange(New Object() {"Tonf-m", "kN-m", "kip-ft", "kip-in"})
        Me.MomentosCB_4.Location = New System.Drawing.Point(204, 133)
        Me.MomentosCB_4.Name = "MomentosCB_4"
        Me.MomentosCB_4.Size = New System.Drawing.Size(86, 21)
        Me.MomentosCB_4.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Momentos"
        '
        'EsfuerzosCB_5
        '
        Me.EsfuerzosCB_5.FormattingEnabled = True
        Me.EsfuerzosCB_5.Items.AddRange(New Object() {"kg/cm²", "kPa", "MPa", "PSI", "KSI"})
        Me.EsfuerzosCB_5.Location = New System.Drawing.Point(204, 160)
        Me.EsfuerzosCB_5.Name = "EsfuerzosCB_5"
        Me.EsfuerzosCB_5.Size = New System.Drawing.Size(86, 21)
        Me.EsfuerzosCB_5.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Esfuerzos"
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(235, 445)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 12
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(154, 445)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 13
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'SeccCB_6
        '
        Me.SeccCB_6.FormattingEnabled = True
        Me.SeccCB_6.Items.AddRange(New Object() {"m", "cm", "ft", "in", "mm"})
        Me.SeccCB_6.Location = New System.Drawing.Point(204, 190)
        Me.SeccCB_6.Name = "SeccCB_6"
        Me.SeccCB_6.Size = New System.Drawing.Size(86, 21)
        Me.SeccCB_6.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(129, 31)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Secciones (nomenclatura elementos verticales)"
        '
        'Estribos_7
        '
        Me.Estribos_7.FormattingEnabled = True
        Me.Estribos_7.Items.AddRange(New Object() {"m", "cm", "ft", "in", "mm"})
        Me.Estribos_7.Location = New System.Drawing.Point(204, 225)
        Me.Estribos_7.Name = "Estribos_7"
        Me.Estribos_7.Size = New System.Drawing.Size(86, 21)
        Me.Estribos_7.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 221)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 26)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Separación de refuerzos " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(estribos y refuerzo suplementario)"
        '
        'Refuerzos_8
        '
        Me.Refuerzos_8.FormattingEnabled = True
        Me.Refuerzos_8.Items.AddRange(New Object() {"m", "cm", "ft", "in", "mm"})
        Me.Refuerzos_8.Location = New System.Drawing.Point(204, 258)
        Me.Refuerzos_8.Name = "Refuerzos_8"
        Me.Refuerzos_8.Size = New System.Drawing.Size(86, 21)
        Me.Refuerzos_8.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 261)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Longitudes de refuerzos"
        '
        'Secciones2_9
        '
        Me.Secciones2_9.FormattingEnabled = True
        Me.Secciones2_9.Items.AddRange(New Object() {"m", "cm", "ft", "in", "mm"})
        Me.Secciones2_9.Location = New System.Drawing.Point(204, 293)
        Me.Secciones2_9.Name = "Secciones2_9"
        Me.Secciones2_9.Size = New System.Drawing.Size(86, 21)
        Me.Secciones2_9.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 288)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(195, 26)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Secciones (recubrimientos, dimensiones" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de secciones, cotas en las secciones)"
        '
        'PesoR_10
        '
        Me.PesoR_10.FormattingEnabled = True
        Me.PesoR_10.Items.AddRange(New Object() {"kgf", "lb"})
        Me.PesoR_10.Location = New System.Drawing.Point(204, 325)
        Me.PesoR_10.Name = "PesoR_10"
        Me.PesoR_10.Size = New System.Drawing.Size(86, 21)
        Me.PesoR_10.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 328)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Peso de refuerzo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PesoR_10)
        Me.GroupBox1.Controls.Add(Me.LongCB_0)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Secciones2_9)
        Me.GroupBox1.Controls.Add(Me.AreaCB_1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Refuerzos_8)
        Me.GroupBox1.Controls.Add(Me.IneciaCB_2)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Estribos_7)
        Me.GroupBox1.Controls.Add(Me.FuerzaCB_3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.SeccCB_6)
        Me.GroupBox1.Controls.Add(Me.MomentosCB_4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.EsfuerzosCB_5)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 87)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 352)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Unidades"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Internacional)
        Me.GroupBox2.Controls.Add(Me.MKS)
        Me.GroupBox2.Controls.Add(Me.UsUnits)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(298, 69)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sistema de unidades"
        '
        'Internacional
        '
        Me.Internacional.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Internacional.Location = New System.Drawing.Point(199, 28)
        Me.Internacional.Name = "Internacional"
        Me.Internacional.Size = New System.Drawing.Size(89, 23)
        Me.Internacional.TabIndex = 15
        Me.Internacional.Text = "Internacional"
        Me.Internacional.UseVisualStyleBackColor = True
        '
        'MKS
        '
        Me.MKS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MKS.Location = New System.Drawing.Point(104, 28)
        Me.MKS.Name = "MKS"
        Me.MKS.Size = New System.Drawing.Size(89, 23)
        Me.MKS.TabIndex = 14
        Me.MKS.Text = "MKS"
        Me.MKS.UseVisualStyleBackColor = True
        '
        'UsUnits
        '
        Me.UsUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UsUnits.Location = New System.Drawing.Point(9, 28)
        Me.UsUnits.Name = "UsUnits"
        Me.UsUnits.Size = New System.Drawing.Size(89, 23)
        Me.UsUnits.TabIndex = 13
        Me.UsUnits.Text = "US units"
        Me.UsUnits.UseVisualStyleBackColor = True
        '
        'UNITS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(322, 477)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.Volver)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(338, 516)
        Me.MinimumSize = New System.Drawing.Size(338, 516)
        Me.Name = "UNITS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unidades"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents LongCB_0 As ComboBox
    Friend WithEvents AreaCB_1 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents IneciaCB_2 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents FuerzaCB_3 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents MomentosCB_4 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents EsfuerzosCB_5 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Aceptar As Button
    Friend WithEvents Volver As Button
    Friend WithEvents SeccCB_6 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Estribos_7 As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Refuerzos_8 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Secciones2_9 As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents PesoR_10 As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Internacional As Button
    Friend WithEvents MKS As Button
    Friend WithEvents UsUnits As Button
End Class
