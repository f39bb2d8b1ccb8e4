<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class M_PHI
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Calcular = New System.Windows.Forms.ToolStripButton()
        Me.Ayuda = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.estadoLB = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.fallaLB = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.DetallesLB = New System.Windows.Forms.ToolStripLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CargaAxial = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ANGULO = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TamFibra = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TasaPhi = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ECCRACK = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EsFluenciaTB = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Es2FluenciaTB = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EcFluenciaTB = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.EcNominalTB = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.EsNominalTB = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Condicion1RB = New System.Windows.Forms.RadioButton()
        Me.Condicion1TB = New System.Windows.Forms.TextBox()
        Me.Condicion2RB = New System.Windows.Forms.RadioButton()
        Me.Condicion3RB = New System.Windows.Forms.RadioButton()
        Me.Condicion3TB = New System.Windows.Forms.TextBox()
        Me.Condicion4RB = New System.Windows.Forms.RadioButton()
        Me.Condicion4TB = New System.Windows.Forms.TextBox()
        Me.Condicion5RB = New System.Windows.Forms.RadioButton()
        Me.Condicion5TB = New System.Windows.Forms.TextBox()
        Me.Condicion6RB = New System.Windows.Forms.RadioButton()
        Me.Condicion6TB = New System.Windows.Forms.TextBox()
        Me.PerdidaCB = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.F1 = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Grafica = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Strains = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ProfundidadCLB = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.CurvaturaLB = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DefUniLB = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.DefUniTLB = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.LabelM = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LabelMcr = New System.Windows.Forms.Label()
        Me.MCR = New System.Windows.Forms.TextBox()
        Me.PHICR = New System.Windows.Forms.TextBox()
        Me.LabelMy = New System.Windows.Forms.Label()
        Me.MYN = New System.Windows.Forms.TextBox()
        Me.PHIYN = New System.Windows.Forms.TextBox()
        Me.LabelMn = New System.Windows.Forms.Label()
        Me.MN = New System.Windows.Forms.TextBox()
        Me.PHIN = New System.Windows.Forms.TextBox()
        Me.LabelMu = New System.Windows.Forms.Label()
        Me.MU = New System.Windows.Forms.TextBox()
        Me.PHIU = New System.Windows.Forms.TextBox()
        Me.LabelMmax = New System.Windows.Forms.Label()
        Me.MMAX = New System.Windows.Forms.TextBox()
        Me.PHIMAX = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.MFALLA = New System.Windows.Forms.TextBox()
        Me.PHIFALLA = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DUCTILIDAD = New System.Windows.Forms.TextBox()
        Me.ExportarMPHI = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.DeformedCB = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TargetMo = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.einicial = New System.Windows.Forms.TextBox()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        ChartArea1.Name = "ChartArea1"
        ChartArea1.AxisX.Title = "ɸ"
        ChartArea1.AxisY.Title = "M"
        Me.Grafica.ChartAreas.Add(ChartArea1)
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.BorderWidth = 2
        Series1.Name = "MPHI"
        Me.Grafica.Series.Add(Series1)
        CType(Me.Grafica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Calcular, Me.Ayuda})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'Calcular
        '
        Me.Calcular.Name = "Calcular"
        Me.Calcular.Text = "Calcular"
        '
        'Ayuda
        '
        Me.Ayuda.Name = "Ayuda"
        Me.Ayuda.Text = "Ayuda"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.estadoLB, Me.ToolStripLabel2, Me.fallaLB, Me.ToolStripLabel3, Me.DetallesLB})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "Estado actual:"
        '
        'estadoLB
        '
        Me.estadoLB.Name = "estadoLB"
        Me.estadoLB.Text = "-"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Text = "Causa de la falla:"
        '
        'fallaLB
        '
        Me.fallaLB.Name = "fallaLB"
        Me.fallaLB.Text = "-"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Text = "Detalles de la falla:"
        '
        'DetallesLB
        '
        Me.DetallesLB.Name = "DetallesLB"
        Me.DetallesLB.Text = "-"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Text = "Listo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CargaAxial)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ANGULO)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TamFibra)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.TasaPhi)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 125)
        Me.GroupBox1.Text = "1. Parámetros iniciales"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Carga axial (+ en compresión)"
        Me.Label3.AutoSize = True
        '
        'CargaAxial
        '
        Me.CargaAxial.Location = New System.Drawing.Point(230, 19)
        Me.CargaAxial.Name = "CargaAxial"
        Me.CargaAxial.Size = New System.Drawing.Size(90, 20)
        Me.CargaAxial.Text = "10"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Angulo de la zona a compresión (°)"
        Me.Label2.AutoSize = True
        '
        'ANGULO
        '
        Me.ANGULO.Location = New System.Drawing.Point(230, 44)
        Me.ANGULO.Name = "ANGULO"
        Me.ANGULO.Size = New System.Drawing.Size(90, 20)
        Me.ANGULO.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Tamaño de fibras"
        Me.Label1.AutoSize = True
        '
        'TamFibra
        '
        Me.TamFibra.Location = New System.Drawing.Point(230, 69)
        Me.TamFibra.Name = "TamFibra"
        Me.TamFibra.Size = New System.Drawing.Size(90, 20)
        Me.TamFibra.Text = ""
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 97)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Incremento de curvatura"
        Me.Label38.AutoSize = True
        '
        'TasaPhi
        '
        Me.TasaPhi.Location = New System.Drawing.Point(230, 94)
        Me.TasaPhi.Name = "TasaPhi"
        Me.TasaPhi.Size = New System.Drawing.Size(90, 20)
        Me.TasaPhi.Text = "0.0005"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.ECCRACK)
        Me.GroupBox5.Location = New System.Drawing.Point(10, 160)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(330, 70)
        Me.GroupBox5.Text = "2. Parámetros de control: momento de fisuración (Mcr)"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "El momento Mcr se detemina usando la curvatura correspondiente a la siguiente condición:"
        Me.Label8.AutoSize = True
        Me.Label8.AutoSize = False
        Me.Label8.Size = New System.Drawing.Size(315, 26)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "ε concreto(Tensión)"
        Me.Label12.AutoSize = True
        '
        'ECCRACK
        '
        Me.ECCRACK.Location = New System.Drawing.Point(230, 44)
        Me.ECCRACK.Name = "ECCRACK"
        Me.ECCRACK.Size = New System.Drawing.Size(90, 20)
        Me.ECCRACK.Text = "0.0001"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.EsFluenciaTB)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Es2FluenciaTB)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.EcFluenciaTB)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 235)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 110)
        Me.GroupBox2.Text = "3. Parámetros de control: momento de fluencia (M'y,n)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "El momento M'y,n se determina con la menor curvatura de las condiciones:"
        Me.Label4.AutoSize = True
        Me.Label4.AutoSize = False
        Me.Label4.Size = New System.Drawing.Size(315, 26)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "ε acero (Tensión)"
        Me.Label6.AutoSize = True
        '
        'EsFluenciaTB
        '
        Me.EsFluenciaTB.Location = New System.Drawing.Point(230, 42)
        Me.EsFluenciaTB.Name = "EsFluenciaTB"
        Me.EsFluenciaTB.Size = New System.Drawing.Size(90, 20)
        Me.EsFluenciaTB.Text = "0.0021"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "ε acero (Compresión)"
        Me.Label5.AutoSize = True
        '
        'Es2FluenciaTB
        '
        Me.Es2FluenciaTB.Location = New System.Drawing.Point(230, 63)
        Me.Es2FluenciaTB.Name = "Es2FluenciaTB"
        Me.Es2FluenciaTB.Size = New System.Drawing.Size(90, 20)
        Me.Es2FluenciaTB.Text = "0.0021"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "ε concreto (compresión)"
        Me.Label7.AutoSize = True
        '
        'EcFluenciaTB
        '
        Me.EcFluenciaTB.Location = New System.Drawing.Point(230, 84)
        Me.EcFluenciaTB.Name = "EcFluenciaTB"
        Me.EcFluenciaTB.Size = New System.Drawing.Size(90, 20)
        Me.EcFluenciaTB.Text = "0.002"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.EcNominalTB)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.EsNominalTB)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 350)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(330, 90)
        Me.GroupBox3.Text = "4. Parámetros de control: momento nominal (Mn)"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "El momento Mn se determina con la menor curvatura de las condiciones:"
        Me.Label11.AutoSize = True
        Me.Label11.AutoSize = False
        Me.Label11.Size = New System.Drawing.Size(315, 26)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "ε concreto (Compresión)"
        Me.Label10.AutoSize = True
        '
        'EcNominalTB
        '
        Me.EcNominalTB.Location = New System.Drawing.Point(230, 42)
        Me.EcNominalTB.Name = "EcNominalTB"
        Me.EcNominalTB.Size = New System.Drawing.Size(90, 20)
        Me.EcNominalTB.Text = "0.004"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "ε acero (Tensión)"
        Me.Label9.AutoSize = True
        '
        'EsNominalTB
        '
        Me.EsNominalTB.Location = New System.Drawing.Point(230, 63)
        Me.EsNominalTB.Name = "EsNominalTB"
        Me.EsNominalTB.Size = New System.Drawing.Size(90, 20)
        Me.EsNominalTB.Text = "0.015"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Condicion1RB)
        Me.GroupBox4.Controls.Add(Me.Condicion1TB)
        Me.GroupBox4.Controls.Add(Me.Condicion2RB)
        Me.GroupBox4.Controls.Add(Me.Condicion3RB)
        Me.GroupBox4.Controls.Add(Me.Condicion3TB)
        Me.GroupBox4.Controls.Add(Me.Condicion4RB)
        Me.GroupBox4.Controls.Add(Me.Condicion4TB)
        Me.GroupBox4.Controls.Add(Me.Condicion5RB)
        Me.GroupBox4.Controls.Add(Me.Condicion5TB)
        Me.GroupBox4.Controls.Add(Me.Condicion6RB)
        Me.GroupBox4.Controls.Add(Me.Condicion6TB)
        Me.GroupBox4.Controls.Add(Me.PerdidaCB)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.F1)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 445)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(330, 215)
        Me.GroupBox4.Text = "5. Parámetros de control: falla"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "La curvatura de falla está especificada para:"
        Me.Label13.AutoSize = True
        '
        'Condicion1RB
        '
        Me.Condicion1RB.Location = New System.Drawing.Point(8, 34)
        Me.Condicion1RB.Name = "Condicion1RB"
        Me.Condicion1RB.Text = "Valor especifico de curvatura (rad/m)"
        Me.Condicion1RB.AutoSize = True
        '
        'Condicion1TB
        '
        Me.Condicion1TB.Location = New System.Drawing.Point(250, 33)
        Me.Condicion1TB.Name = "Condicion1TB"
        Me.Condicion1TB.Size = New System.Drawing.Size(70, 20)
        Me.Condicion1TB.Text = "0.1"
        '
        'Condicion2RB
        '
        Me.Condicion2RB.Location = New System.Drawing.Point(8, 56)
        Me.Condicion2RB.Name = "Condicion2RB"
        Me.Condicion2RB.Text = "Ruptura del primer refuerzo/ falla del nucleo"
        Me.Condicion2RB.AutoSize = True
        Me.Condicion2RB.Checked = True
        '
        'Condicion3RB
        '
        Me.Condicion3RB.Location = New System.Drawing.Point(8, 78)
        Me.Condicion3RB.Name = "Condicion3RB"
        Me.Condicion3RB.Text = "Deformación para el concreto en compresión"
        Me.Condicion3RB.AutoSize = True
        '
        'Condicion3TB
        '
        Me.Condicion3TB.Location = New System.Drawing.Point(250, 77)
        Me.Condicion3TB.Name = "Condicion3TB"
        Me.Condicion3TB.Size = New System.Drawing.Size(70, 20)
        Me.Condicion3TB.Text = "0.004"
        '
        'Condicion4RB
        '
        Me.Condicion4RB.Location = New System.Drawing.Point(8, 100)
        Me.Condicion4RB.Name = "Condicion4RB"
        Me.Condicion4RB.Text = "Deformación para el concreto en tracción"
        Me.Condicion4RB.AutoSize = True
        '
        'Condicion4TB
        '
        Me.Condicion4TB.Location = New System.Drawing.Point(250, 99)
        Me.Condicion4TB.Name = "Condicion4TB"
        Me.Condicion4TB.Size = New System.Drawing.Size(70, 20)
        Me.Condicion4TB.Text = "0.01"
        '
        'Condicion5RB
        '
        Me.Condicion5RB.Location = New System.Drawing.Point(8, 122)
        Me.Condicion5RB.Name = "Condicion5RB"
        Me.Condicion5RB.Text = "Deformación para el acero en compresión"
        Me.Condicion5RB.AutoSize = True
        '
        'Condicion5TB
        '
        Me.Condicion5TB.Location = New System.Drawing.Point(250, 121)
        Me.Condicion5TB.Name = "Condicion5TB"
        Me.Condicion5TB.Size = New System.Drawing.Size(70, 20)
        Me.Condicion5TB.Text = "0.01"
        '
        'Condicion6RB
        '
        Me.Condicion6RB.Location = New System.Drawing.Point(8, 144)
        Me.Condicion6RB.Name = "Condicion6RB"
        Me.Condicion6RB.Text = "Deformación para el acero en tracción"
        Me.Condicion6RB.AutoSize = True
        '
        'Condicion6TB
        '
        Me.Condicion6TB.Location = New System.Drawing.Point(250, 143)
        Me.Condicion6TB.Name = "Condicion6TB"
        Me.Condicion6TB.Size = New System.Drawing.Size(70, 20)
        Me.Condicion6TB.Text = "0.05"
        '
        'PerdidaCB
        '
        Me.PerdidaCB.Location = New System.Drawing.Point(8, 167)
        Me.PerdidaCB.Name = "PerdidaCB"
        Me.PerdidaCB.Text = "Detener si hay pérdida excesiva de resistencia"
        Me.PerdidaCB.AutoSize = True
        Me.PerdidaCB.Checked = True
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 190)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Hay pérdida excesiva cuando M < F1·Mn, F1:"
        Me.Label34.AutoSize = True
        '
        'F1
        '
        Me.F1.Location = New System.Drawing.Point(250, 187)
        Me.F1.Name = "F1"
        Me.F1.Size = New System.Drawing.Size(70, 20)
        Me.F1.Text = "0.8"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Grafica)
        Me.GroupBox7.Location = New System.Drawing.Point(350, 30)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(400, 330)
        Me.GroupBox7.Text = "Diagrama Momento-Curvatura"
        '
        'Grafica
        '
        Me.Grafica.Name = "Grafica"
        Me.Grafica.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Strains)
        Me.GroupBox8.Controls.Add(Me.Label36)
        Me.GroupBox8.Controls.Add(Me.Label41)
        Me.GroupBox8.Controls.Add(Me.ProfundidadCLB)
        Me.GroupBox8.Controls.Add(Me.Label37)
        Me.GroupBox8.Controls.Add(Me.CurvaturaLB)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.DefUniLB)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.DefUniTLB)
        Me.GroupBox8.Location = New System.Drawing.Point(760, 30)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(230, 330)
        Me.GroupBox8.Text = "Perfil de deformaciones"
        '
        'Strains
        '
        Me.Strains.Location = New System.Drawing.Point(10, 20)
        Me.Strains.Name = "Strains"
        Me.Strains.Size = New System.Drawing.Size(210, 190)
        Me.Strains.BackColor = System.Drawing.Color.White
        Me.Strains.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(10, 215)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Eje neutro (EN)"
        Me.Label36.AutoSize = True
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(10, 235)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Profundidad EN:"
        Me.Label41.AutoSize = True
        '
        'ProfundidadCLB
        '
        Me.ProfundidadCLB.Location = New System.Drawing.Point(160, 235)
        Me.ProfundidadCLB.Name = "ProfundidadCLB"
        Me.ProfundidadCLB.Text = "-"
        Me.ProfundidadCLB.AutoSize = True
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(10, 257)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Curvatura (rad/m):"
        Me.Label37.AutoSize = True
        '
        'CurvaturaLB
        '
        Me.CurvaturaLB.Location = New System.Drawing.Point(160, 257)
        Me.CurvaturaLB.Name = "CurvaturaLB"
        Me.CurvaturaLB.Text = "-"
        Me.CurvaturaLB.AutoSize = True
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(10, 279)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "ε de extremo (Compresión)"
        Me.Label39.AutoSize = True
        '
        'DefUniLB
        '
        Me.DefUniLB.Location = New System.Drawing.Point(160, 279)
        Me.DefUniLB.Name = "DefUniLB"
        Me.DefUniLB.Text = "-"
        Me.DefUniLB.AutoSize = True
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(10, 301)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "ε de extremo (Tracción)"
        Me.Label42.AutoSize = True
        '
        'DefUniTLB
        '
        Me.DefUniTLB.Location = New System.Drawing.Point(160, 301)
        Me.DefUniTLB.Name = "DefUniTLB"
        Me.DefUniTLB.Text = "-"
        Me.DefUniTLB.AutoSize = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.LabelM)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.LabelMcr)
        Me.GroupBox6.Controls.Add(Me.MCR)
        Me.GroupBox6.Controls.Add(Me.PHICR)
        Me.GroupBox6.Controls.Add(Me.LabelMy)
        Me.GroupBox6.Controls.Add(Me.MYN)
        Me.GroupBox6.Controls.Add(Me.PHIYN)
        Me.GroupBox6.Controls.Add(Me.LabelMn)
        Me.GroupBox6.Controls.Add(Me.MN)
        Me.GroupBox6.Controls.Add(Me.PHIN)
        Me.GroupBox6.Controls.Add(Me.LabelMu)
        Me.GroupBox6.Controls.Add(Me.MU)
        Me.GroupBox6.Controls.Add(Me.PHIU)
        Me.GroupBox6.Controls.Add(Me.LabelMmax)
        Me.GroupBox6.Controls.Add(Me.MMAX)
        Me.GroupBox6.Controls.Add(Me.PHIMAX)
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.MFALLA)
        Me.GroupBox6.Controls.Add(Me.PHIFALLA)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.DUCTILIDAD)
        Me.GroupBox6.Controls.Add(Me.ExportarMPHI)
        Me.GroupBox6.Location = New System.Drawing.Point(350, 365)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(400, 295)
        Me.GroupBox6.Text = "Resultados"
        '
        'LabelM
        '
        Me.LabelM.Location = New System.Drawing.Point(110, 18)
        Me.LabelM.Name = "LabelM"
        Me.LabelM.Text = "M"
        Me.LabelM.AutoSize = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(250, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "ɸfalla"
        Me.Label24.AutoSize = True
        '
        'LabelMcr
        '
        Me.LabelMcr.Location = New System.Drawing.Point(10, 40)
        Me.LabelMcr.Name = "LabelMcr"
        Me.LabelMcr.Text = "Mcr"
        Me.LabelMcr.AutoSize = True
        '
        'MCR
        '
        Me.MCR.Location = New System.Drawing.Point(90, 37)
        Me.MCR.Name = "MCR"
        Me.MCR.Size = New System.Drawing.Size(130, 20)
        Me.MCR.Text = ""
        Me.MCR.ReadOnly = True
        '
        'PHICR
        '
        Me.PHICR.Location = New System.Drawing.Point(230, 37)
        Me.PHICR.Name = "PHICR"
        Me.PHICR.Size = New System.Drawing.Size(130, 20)
        Me.PHICR.Text = ""
        Me.PHICR.ReadOnly = True
        '
        'LabelMy
        '
        Me.LabelMy.Location = New System.Drawing.Point(10, 66)
        Me.LabelMy.Name = "LabelMy"
        Me.LabelMy.Text = "M'y,n"
        Me.LabelMy.AutoSize = True
        '
        'MYN
        '
        Me.MYN.Location = New System.Drawing.Point(90, 63)
        Me.MYN.Name = "MYN"
        Me.MYN.Size = New System.Drawing.Size(130, 20)
        Me.MYN.Text = ""
        Me.MYN.ReadOnly = True
        '
        'PHIYN
        '
        Me.PHIYN.Location = New System.Drawing.Point(230, 63)
        Me.PHIYN.Name = "PHIYN"
        Me.PHIYN.Size = New System.Drawing.Size(130, 20)
        Me.PHIYN.Text = ""
        Me.PHIYN.ReadOnly = True
        '
        'LabelMn
        '
        Me.LabelMn.Location = New System.Drawing.Point(10, 92)
        Me.LabelMn.Name = "LabelMn"
        Me.LabelMn.Text = "Mn"
        Me.LabelMn.AutoSize = True
        '
        'MN
        '
        Me.MN.Location = New System.Drawing.Point(90, 89)
        Me.MN.Name = "MN"
        Me.MN.Size = New System.Drawing.Size(130, 20)
        Me.MN.Text = ""
        Me.MN.ReadOnly = True
        '
        'PHIN
        '
        Me.PHIN.Location = New System.Drawing.Point(230, 89)
        Me.PHIN.Name = "PHIN"
        Me.PHIN.Size = New System.Drawing.Size(130, 20)
        Me.PHIN.Text = ""
        Me.PHIN.ReadOnly = True
        '
        'LabelMu
        '
        Me.LabelMu.Location = New System.Drawing.Point(10, 118)
        Me.LabelMu.Name = "LabelMu"
        Me.LabelMu.Text = "Mu"
        Me.LabelMu.AutoSize = True
        '
        'MU
        '
        Me.MU.Location = New System.Drawing.Point(90, 115)
        Me.MU.Name = "MU"
        Me.MU.Size = New System.Drawing.Size(130, 20)
        Me.MU.Text = ""
        Me.MU.ReadOnly = True
        '
        'PHIU
        '
        Me.PHIU.Location = New System.Drawing.Point(230, 115)
        Me.PHIU.Name = "PHIU"
        Me.PHIU.Size = New System.Drawing.Size(130, 20)
        Me.PHIU.Text = ""
        Me.PHIU.ReadOnly = True
        '
        'LabelMmax
        '
        Me.LabelMmax.Location = New System.Drawing.Point(10, 144)
        Me.LabelMmax.Name = "LabelMmax"
        Me.LabelMmax.Text = "Mmax"
        Me.LabelMmax.AutoSize = True
        '
        'MMAX
        '
        Me.MMAX.Location = New System.Drawing.Point(90, 141)
        Me.MMAX.Name = "MMAX"
        Me.MMAX.Size = New System.Drawing.Size(130, 20)
        Me.MMAX.Text = ""
        Me.MMAX.ReadOnly = True
        '
        'PHIMAX
        '
        Me.PHIMAX.Location = New System.Drawing.Point(230, 141)
        Me.PHIMAX.Name = "PHIMAX"
        Me.PHIMAX.Size = New System.Drawing.Size(130, 20)
        Me.PHIMAX.Text = ""
        Me.PHIMAX.ReadOnly = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(10, 170)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Mfalla"
        Me.Label25.AutoSize = True
        '
        'MFALLA
        '
        Me.MFALLA.Location = New System.Drawing.Point(90, 167)
        Me.MFALLA.Name = "MFALLA"
        Me.MFALLA.Size = New System.Drawing.Size(130, 20)
        Me.MFALLA.Text = ""
        Me.MFALLA.ReadOnly = True
        '
        'PHIFALLA
        '
        Me.PHIFALLA.Location = New System.Drawing.Point(230, 167)
        Me.PHIFALLA.Name = "PHIFALLA"
        Me.PHIFALLA.Size = New System.Drawing.Size(130, 20)
        Me.PHIFALLA.Text = ""
        Me.PHIFALLA.ReadOnly = True
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(10, 200)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Ductilidad (μɸ)"
        Me.Label26.AutoSize = True
        '
        'DUCTILIDAD
        '
        Me.DUCTILIDAD.Location = New System.Drawing.Point(90, 197)
        Me.DUCTILIDAD.Name = "DUCTILIDAD"
        Me.DUCTILIDAD.Size = New System.Drawing.Size(130, 20)
        Me.DUCTILIDAD.Text = ""
        Me.DUCTILIDAD.ReadOnly = True
        '
        'ExportarMPHI
        '
        Me.ExportarMPHI.Location = New System.Drawing.Point(230, 240)
        Me.ExportarMPHI.Name = "ExportarMPHI"
        Me.ExportarMPHI.Size = New System.Drawing.Size(130, 28)
        Me.ExportarMPHI.Text = "Exportar a excel"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.DeformedCB)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Controls.Add(Me.TargetMo)
        Me.GroupBox9.Controls.Add(Me.Label43)
        Me.GroupBox9.Controls.Add(Me.einicial)
        Me.GroupBox9.Location = New System.Drawing.Point(760, 365)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(230, 295)
        Me.GroupBox9.Text = "Condición deformada"
        '
        'DeformedCB
        '
        Me.DeformedCB.Location = New System.Drawing.Point(10, 22)
        Me.DeformedCB.Name = "DeformedCB"
        Me.DeformedCB.Text = "Condición deformada"
        Me.DeformedCB.AutoSize = True
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(10, 50)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Momento inicial"
        Me.Label40.AutoSize = True
        '
        'TargetMo
        '
        Me.TargetMo.Location = New System.Drawing.Point(120, 47)
        Me.TargetMo.Name = "TargetMo"
        Me.TargetMo.Size = New System.Drawing.Size(90, 20)
        Me.TargetMo.Text = "0"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(10, 76)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "ε inicial acero (Tensión)"
        Me.Label43.AutoSize = True
        '
        'einicial
        '
        Me.einicial.Location = New System.Drawing.Point(150, 73)
        Me.einicial.Name = "einicial"
        Me.einicial.Size = New System.Drawing.Size(60, 20)
        Me.einicial.Text = "0"
        '
        'M_PHI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "M_PHI"
        Me.Text = "Momento curvatura"
        CType(Me.Grafica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Calcular As System.Windows.Forms.ToolStripButton
    Friend WithEvents Ayuda As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents estadoLB As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents fallaLB As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents DetallesLB As System.Windows.Forms.ToolStripLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CargaAxial As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ANGULO As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TamFibra As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TasaPhi As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ECCRACK As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EsFluenciaTB As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Es2FluenciaTB As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents EcFluenciaTB As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents EcNominalTB As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents EsNominalTB As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Condicion1RB As System.Windows.Forms.RadioButton
    Friend WithEvents Condicion1TB As System.Windows.Forms.TextBox
    Friend WithEvents Condicion2RB As System.Windows.Forms.RadioButton
    Friend WithEvents Condicion3RB As System.Windows.Forms.RadioButton
    Friend WithEvents Condicion3TB As System.Windows.Forms.TextBox
    Friend WithEvents Condicion4RB As System.Windows.Forms.RadioButton
    Friend WithEvents Condicion4TB As System.Windows.Forms.TextBox
    Friend WithEvents Condicion5RB As System.Windows.Forms.RadioButton
    Friend WithEvents Condicion5TB As System.Windows.Forms.TextBox
    Friend WithEvents Condicion6RB As System.Windows.Forms.RadioButton
    Friend WithEvents Condicion6TB As System.Windows.Forms.TextBox
    Friend WithEvents PerdidaCB As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents F1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Grafica As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Strains As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ProfundidadCLB As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents CurvaturaLB As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DefUniLB As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents DefUniTLB As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelM As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents LabelMcr As System.Windows.Forms.Label
    Friend WithEvents MCR As System.Windows.Forms.TextBox
    Friend WithEvents PHICR As System.Windows.Forms.TextBox
    Friend WithEvents LabelMy As System.Windows.Forms.Label
    Friend WithEvents MYN As System.Windows.Forms.TextBox
    Friend WithEvents PHIYN As System.Windows.Forms.TextBox
    Friend WithEvents LabelMn As System.Windows.Forms.Label
    Friend WithEvents MN As System.Windows.Forms.TextBox
    Friend WithEvents PHIN As System.Windows.Forms.TextBox
    Friend WithEvents LabelMu As System.Windows.Forms.Label
    Friend WithEvents MU As System.Windows.Forms.TextBox
    Friend WithEvents PHIU As System.Windows.Forms.TextBox
    Friend WithEvents LabelMmax As System.Windows.Forms.Label
    Friend WithEvents MMAX As System.Windows.Forms.TextBox
    Friend WithEvents PHIMAX As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents MFALLA As System.Windows.Forms.TextBox
    Friend WithEvents PHIFALLA As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents DUCTILIDAD As System.Windows.Forms.TextBox
    Friend WithEvents ExportarMPHI As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents DeformedCB As System.Windows.Forms.CheckBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TargetMo As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents einicial As System.Windows.Forms.TextBox

End Class
