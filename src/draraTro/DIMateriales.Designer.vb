Imports System.Windows.Forms.DataVisualization.Charting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DIMateriales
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DIMateriales))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.T4 = New System.Windows.Forms.NumericUpDown()
        Me.T3 = New System.Windows.Forms.NumericUpDown()
        Me.T2 = New System.Windows.Forms.NumericUpDown()
        Me.T1A = New System.Windows.Forms.NumericUpDown()
        Me.T1 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ManderChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Cuantia = New System.Windows.Forms.NumericUpDown()
        Me.GY = New System.Windows.Forms.NumericUpDown()
        Me.AreaG = New System.Windows.Forms.NumericUpDown()
        Me.GX = New System.Windows.Forms.NumericUpDown()
        Me.AlturaE = New System.Windows.Forms.NumericUpDown()
        Me.BaseE = New System.Windows.Forms.NumericUpDown()
        Me.AreaE = New System.Windows.Forms.NumericUpDown()
        Me.Sv = New System.Windows.Forms.NumericUpDown()
        Me.EspiralesCB = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GuardarZ = New System.Windows.Forms.Button()
        Me.EliminarZC = New System.Windows.Forms.Button()
        Me.AñadirZC = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Rectangular = New System.Windows.Forms.RadioButton()
        Me.Circular = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ZonasConfinadasCB = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TabControlSteel = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.T9 = New System.Windows.Forms.NumericUpDown()
        Me.T8 = New System.Windows.Forms.NumericUpDown()
        Me.T7 = New System.Windows.Forms.NumericUpDown()
        Me.T6 = New System.Windows.Forms.NumericUpDown()
        Me.T5A = New System.Windows.Forms.NumericUpDown()
        Me.T5 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.T8_2 = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.T6_2 = New System.Windows.Forms.NumericUpDown()
        Me.T5A_2 = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.T5_2 = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ElastoPlasticoCB = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.SteelStrainChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.TipInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.Ayuda = New System.Windows.Forms.Button()
        Me.UpdateInfo = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.T4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T1A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ManderChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Cuantia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AreaG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlturaE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaseE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AreaE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControlSteel.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.T9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T5A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.T8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T6_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T5A_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T5_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.SteelStrainChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 26)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "f'c (Resistencia a la compresión del concreto no confinado) (MPa)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "fy (Esfuerzo de fluencia) (MPa)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.T4)
        Me.GroupBox1.Controls.Add(Me.T3)
        Me.GroupBox1.Controls.Add(Me.T2)
        Me.GroupBox1.Controls.Add(Me.T1A)
        Me.GroupBox1.Controls.Add(Me.T1)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(713, 362)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Concreto"
        '
        'T4
        '
        Me.T4.DecimalPlaces = 4
        Me.T4.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T4.Location = New System.Drawing.Point(193, 217)
        Me.T4.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T4.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(71, 20)
        Me.T4.TabIndex = 40
        Me.T4.Value = New Decimal(New Integer() {5, 0, 0, 196608})
        '
        'T3
        '
        Me.T3.DecimalPlaces = 4
        Me.T3.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T3.Location = New System.Drawing.Point(193, 159)
        Me.T3.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T3.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(71, 20)
        Me.T3.TabIndex = 39
        Me.T3.Value = New Decimal(New Integer() {2, 0, 0, 196608})
        '
        'T2
        '
        Me.T2.DecimalPlaces = 1
        Me.T2.Location = New System.Drawing.Point(193, 111)
        Me.T2.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.T2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(71, 20)
        Me.T2.TabIndex = 38
        Me.T2.Value = New Decimal(New Integer() {24870, 0, 0, 0})
        '
        'T1A
        '
        Me.T1A.DecimalPlaces = 2
        Me.T1A.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.T1A.Location = New System.Drawing.Point(193, 68)
        Me.T1A.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T1A.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T1A.Name = "T1A"
        Me.T1A.Size = New System.Drawing.Size(71, 20)
        Me.T1A.TabIndex = 37
        Me.T1A.Value = New Decimal(New Integer() {85, 0, 0, 131072})
        '
        'T1
        '
        Me.T1.DecimalPlaces = 1
        Me.T1.Location = New System.Drawing.Point(193, 33)
        Me.T1.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.T1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(71, 20)
        Me.T1.TabIndex = 36
        Me.T1.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.ManderChart)
        Me.GroupBox4.Location = New System.Drawing.Point(280, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(423, 237)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Comportamiento del concreto (Carga a compresión monotónica) (Mander 1988)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Navy
        Me.Label20.Location = New System.Drawing.Point(274, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(92, 13)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Zonas confinadas"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(140, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 13)
        Me.Label19.TabIndex = 34
        Me.Label19.Text = "Zonas no confinadas"
        '
        'ManderChart
        '
        ChartArea1.AxisX.Interval = 10.0R
        ChartArea1.AxisX.Title = "Deformación unitaria"
        ChartArea1.AxisY.Title = "Esfuerzo (MPa)"
        ChartArea1.Name = "ChartArea1"
        Me.ManderChart.ChartAreas.Add(ChartArea1)
        Me.ManderChart.Location = New System.Drawing.Point(7, 29)
        Me.ManderChart.Name = "ManderChart"
        Series1.BorderColor = System.Drawing.Color.Red
        Series1.BorderWidth = 2
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.Red
        Series1.Name = "UN"
        Series2.BorderColor = System.Drawing.Color.Navy
        Series2.BorderWidth = 2
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series2.Color = System.Drawing.Color.Navy
        Series2.Name = "CN"
        Me.ManderChart.Series.Add(Series1)
        Me.ManderChart.Series.Add(Series2)
        Me.ManderChart.Size = New System.Drawing.Size(410, 202)
        Me.ManderChart.TabIndex = 21
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Cuantia)
        Me.GroupBox3.Controls.Add(Me.GY)
        Me.GroupBox3.Controls.Add(Me.AreaG)
        Me.GroupBox3.Controls.Add(Me.GX)
        Me.GroupBox3.Controls.Add(Me.AlturaE)
        Me.GroupBox3.Controls.Add(Me.BaseE)
        Me.GroupBox3.Controls.Add(Me.AreaE)
        Me.GroupBox3.Controls.Add(Me.Sv)
        Me.GroupBox3.Controls.Add(Me.EspiralesCB)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.GuardarZ)
        Me.GroupBox3.Controls.Add(Me.EliminarZC)
        Me.GroupBox3.Controls.Add(Me.AñadirZC)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Rectangular)
        Me.GroupBox3.Controls.Add(Me.Circular)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.ZonasConfinadasCB)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 247)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(692, 109)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Zonas de confinamiento"
        '
        'Cuantia
        '
        Me.Cuantia.DecimalPlaces = 4
        Me.Cuantia.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Cuantia.Location = New System.Drawing.Point(612, 76)
        Me.Cuantia.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.Cuantia.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.Cuantia.Name = "Cuantia"
        Me.Cuantia.Size = New System.Drawing.Size(58, 20)
        Me.Cuantia.TabIndex = 48
        Me.Cuantia.Value = New Decimal(New Integer() {15, 0, 0, 196608})
        '
        'GY
        '
        Me.GY.Location = New System.Drawing.Point(612, 48)
        Me.GY.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.GY.Name = "GY"
        Me.GY.Size = New System.Drawing.Size(58, 20)
        Me.GY.TabIndex = 47
        Me.GY.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'AreaG
        '
        Me.AreaG.DecimalPlaces = 2
        Me.AreaG.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AreaG.Location = New System.Drawing.Point(422, 76)
        Me.AreaG.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.AreaG.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AreaG.Name = "AreaG"
        Me.AreaG.Size = New System.Drawing.Size(48, 20)
        Me.AreaG.TabIndex = 46
        Me.AreaG.Value = New Decimal(New Integer() {71, 0, 0, 131072})
        '
        'GX
        '
        Me.GX.Location = New System.Drawing.Point(422, 48)
        Me.GX.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.GX.Name = "GX"
        Me.GX.Size = New System.Drawing.Size(48, 20)
        Me.GX.TabIndex = 45
        Me.GX.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'AlturaE
        '
        Me.AlturaE.DecimalPlaces = 3
        Me.AlturaE.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AlturaE.Location = New System.Drawing.Point(612, 20)
        Me.AlturaE.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.AlturaE.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AlturaE.Name = "AlturaE"
        Me.AlturaE.Size = New System.Drawing.Size(58, 20)
        Me.AlturaE.TabIndex = 44
        Me.AlturaE.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'BaseE
        '
        Me.BaseE.DecimalPlaces = 3
        Me.BaseE.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.BaseE.Location = New System.Drawing.Point(422, 20)
        Me.BaseE.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.BaseE.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.BaseE.Name = "BaseE"
        Me.BaseE.Size = New System.Drawing.Size(48, 20)
        Me.BaseE.TabIndex = 43
        Me.BaseE.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'AreaE
        '
        Me.AreaE.DecimalPlaces = 2
        Me.AreaE.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AreaE.Location = New System.Drawing.Point(232, 76)
        Me.AreaE.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.AreaE.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AreaE.Name = "AreaE"
        Me.AreaE.Size = New System.Drawing.Size(48, 20)
        Me.AreaE.TabIndex = 42
        Me.AreaE.Value = New Decimal(New Integer() {71, 0, 0, 131072})
        '
        'Sv
        '
        Me.Sv.DecimalPlaces = 3
        Me.Sv.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Sv.Location = New System.Drawing.Point(232, 48)
        Me.Sv.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.Sv.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Sv.Name = "Sv"
        Me.Sv.Size = New System.Drawing.Size(48, 20)
        Me.Sv.TabIndex = 41
        Me.Sv.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'EspiralesCB
        '
        Me.EspiralesCB.AutoSize = True
        Me.EspiralesCB.Location = New System.Drawing.Point(495, 50)
        Me.EspiralesCB.Name = "EspiralesCB"
        Me.EspiralesCB.Size = New System.Drawing.Size(92, 17)
        Me.EspiralesCB.TabIndex = 14
        Me.EspiralesCB.Text = "Usar espirales"
        Me.EspiralesCB.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(494, 78)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(101, 13)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Cuantía longitudinal"
        '
        'GuardarZ
        '
        Me.GuardarZ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GuardarZ.Location = New System.Drawing.Point(13, 67)
        Me.GuardarZ.Name = "GuardarZ"
        Me.GuardarZ.Size = New System.Drawing.Size(92, 35)
        Me.GuardarZ.TabIndex = 17
        Me.GuardarZ.Text = "Guardar zona confinada"
        Me.TipInfo.SetToolTip(Me.GuardarZ, "Guarda los cambios de la zona actual")
        Me.GuardarZ.UseVisualStyleBackColor = True
        '
        'EliminarZC
        '
        Me.EliminarZC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarZC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EliminarZC.Image = My.Resources.Resources.RemoveType
        Me.EliminarZC.Location = New System.Drawing.Point(63, 43)
        Me.EliminarZC.Name = "EliminarZC"
        Me.EliminarZC.Size = New System.Drawing.Size(25, 19)
        Me.EliminarZC.TabIndex = 8
        Me.EliminarZC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.TipInfo.SetToolTip(Me.EliminarZC, "Eliminar zona confinada")
        Me.EliminarZC.UseVisualStyleBackColor = True
        '
        'AñadirZC
        '
        Me.AñadirZC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AñadirZC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AñadirZC.Image = My.Resources.Resources.AddType
        Me.AñadirZC.Location = New System.Drawing.Point(30, 43)
        Me.AñadirZC.Name = "AñadirZC"
        Me.AñadirZC.Size = New System.Drawing.Size(25, 19)
        Me.AñadirZC.TabIndex = 7
        Me.AñadirZC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.TipInfo.SetToolTip(Me.AñadirZC, "Añadir zona confinada")
        Me.AñadirZC.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(300, 78)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Área de ganchos (cm2)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(117, 77)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(109, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Área del estribo (cm2)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(492, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(114, 13)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Ganchos paralelos a Y"
        Me.TipInfo.SetToolTip(Me.Label16, "Ganchos paralelos a Y adicionales")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(300, 51)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Ganchos paralelos a X"
        Me.TipInfo.SetToolTip(Me.Label15, "Ganchos paralelos a X adicionales" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " al estribo principal")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(117, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(115, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Separación vertical (m)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(494, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Altura del estribo (m)"
        '
        'Rectangular
        '
        Me.Rectangular.AutoSize = True
        Me.Rectangular.Checked = True
        Me.Rectangular.Location = New System.Drawing.Point(128, 23)
        Me.Rectangular.Name = "Rectangular"
        Me.Rectangular.Size = New System.Drawing.Size(83, 17)
        Me.Rectangular.TabIndex = 1
        Me.Rectangular.TabStop = True
        Me.Rectangular.Text = "Rectangular"
        Me.Rectangular.UseVisualStyleBackColor = True
        '
        'Circular
        '
        Me.Circular.AutoSize = True
        Me.Circular.Location = New System.Drawing.Point(216, 23)
        Me.Circular.Name = "Circular"
        Me.Circular.Size = New System.Drawing.Size(60, 17)
        Me.Circular.TabIndex = 2
        Me.Circular.Text = "Circular"
        Me.Circular.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(302, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Base del estribo (m)"
        '
        'ZonasConfinadasCB
        '
        Me.ZonasConfinadasCB.FormattingEnabled = True
        Me.ZonasConfinadasCB.Items.AddRange(New Object() {"ZONA 1"})
        Me.ZonasConfinadasCB.Location = New System.Drawing.Point(30, 18)
        Me.ZonasConfinadasCB.Name = "ZonasConfinadasCB"
        Me.ZonasConfinadasCB.Size = New System.Drawing.Size(58, 21)
        Me.ZonasConfinadasCB.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(165, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Factor β1 de esfuezo equivalente"
        Me.TipInfo.SetToolTip(Me.Label10, "Factor de esfuerzo de la teoría del bloque equivalente")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(11, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 26)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "εsp (Deformación unitaria de descascaramiento)*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TipInfo.SetToolTip(Me.Label5, "Se emplea para generar la curva esfuerzo-deformación")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(11, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 39)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "εco (Deformación unitaria para el esfuerzo máximo del concreto no confinado)*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TipInfo.SetToolTip(Me.Label4, "Se emplea para generar la curva esfuerzo-deformación")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 26)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Ec (Módulo de elasticidad del concreto no confinado) (MPa)"
        Me.TipInfo.SetToolTip(Me.Label3, "Módulo de elasticidad típico para el concreto reforzado." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Se emplea para gener" &
        "ar la curva esfuerzo-deformación")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Es (Módulo de elasticidad) (MPa)*"
        Me.TipInfo.SetToolTip(Me.Label6, "Se emplea para generar la curva esfuerzo-deformación" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y para hallar el es" &
        "fuerzo en cada varilla al generar las " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "superficies de interacció" &
        "n")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(175, 26)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "εsh (Deformación unitaria comienzo del endurecimiento)*"
        Me.TipInfo.SetToolTip(Me.Label7, "Se emplea para generar la curva esfuerzo-deformación")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(173, 26)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "εsu (Deformación unitaria esfuerzo máximo)*"
        Me.TipInfo.SetToolTip(Me.Label8, "Se emplea para generar la curva esfuerzo-deformación")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 166)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(145, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "εsr (Deformación de ruptura)*"
        Me.TipInfo.SetToolTip(Me.Label9, "Se emplea para generar la curva esfuerzo-deformación")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TabControlSteel)
        Me.GroupBox2.Controls.Add(Me.ElastoPlasticoCB)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 366)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(713, 264)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Acero de refuerzo"
        '
        'TabControlSteel
        '
        Me.TabControlSteel.Controls.Add(Me.TabPage1)
        Me.TabControlSteel.Controls.Add(Me.TabPage2)
        Me.TabControlSteel.Location = New System.Drawing.Point(6, 17)
        Me.TabControlSteel.Name = "TabControlSteel"
        Me.TabControlSteel.SelectedIndex = 0
        Me.TabControlSteel.Size = New System.Drawing.Size(268, 216)
        Me.TabControlSteel.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.T9)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.T8)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.T7)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.T6)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.T5A)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.T5)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(260, 190)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ɸ>#2"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'T9
        '
        Me.T9.DecimalPlaces = 4
        Me.T9.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T9.Location = New System.Drawing.Point(183, 164)
        Me.T9.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T9.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.T9.Name = "T9"
        Me.T9.Size = New System.Drawing.Size(71, 20)
        Me.T9.TabIndex = 42
        Me.T9.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'T8
        '
        Me.T8.DecimalPlaces = 4
        Me.T8.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T8.Location = New System.Drawing.Point(183, 130)
        Me.T8.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T8.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.T8.Name = "T8"
        Me.T8.Size = New System.Drawing.Size(71, 20)
        Me.T8.TabIndex = 42
        Me.T8.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'T7
        '
        Me.T7.DecimalPlaces = 4
        Me.T7.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T7.Location = New System.Drawing.Point(183, 96)
        Me.T7.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T7.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.T7.Name = "T7"
        Me.T7.Size = New System.Drawing.Size(71, 20)
        Me.T7.TabIndex = 41
        Me.T7.Value = New Decimal(New Integer() {15, 0, 0, 196608})
        '
        'T6
        '
        Me.T6.DecimalPlaces = 1
        Me.T6.Location = New System.Drawing.Point(183, 66)
        Me.T6.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.T6.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(71, 20)
        Me.T6.TabIndex = 39
        Me.T6.Value = New Decimal(New Integer() {200000, 0, 0, 0})
        '
        'T5A
        '
        Me.T5A.DecimalPlaces = 1
        Me.T5A.Location = New System.Drawing.Point(183, 35)
        Me.T5A.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.T5A.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T5A.Name = "T5A"
        Me.T5A.Size = New System.Drawing.Size(71, 20)
        Me.T5A.TabIndex = 38
        Me.T5A.Value = New Decimal(New Integer() {550, 0, 0, 0})
        '
        'T5
        '
        Me.T5.DecimalPlaces = 1
        Me.T5.Location = New System.Drawing.Point(183, 8)
        Me.T5.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.T5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(71, 20)
        Me.T5.TabIndex = 37
        Me.T5.Value = New Decimal(New Integer() {420, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(139, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "fu (Esfuerzo máximo) (MPa)*"
        Me.TipInfo.SetToolTip(Me.Label11, "Se emplea para generar la curva esfuerzo-deformación" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y para hallar los mo" &
        "mentos máximos nominales")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.T8_2)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.T6_2)
        Me.TabPage2.Controls.Add(Me.T5A_2)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.T5_2)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(260, 190)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ɸ≤#2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(151, 13)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "fy (Esfuerzo de fluencia) (MPa)"
        '
        'T8_2
        '
        Me.T8_2.DecimalPlaces = 4
        Me.T8_2.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.T8_2.Location = New System.Drawing.Point(183, 96)
        Me.T8_2.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T8_2.Minimum = New Decimal(New Integer() {1, 0, 0, 458752})
        Me.T8_2.Name = "T8_2"
        Me.T8_2.Size = New System.Drawing.Size(71, 20)
        Me.T8_2.TabIndex = 54
        Me.T8_2.Value = New Decimal(New Integer() {25, 0, 0, 196608})
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(173, 26)
        Me.Label25.TabIndex = 46
        Me.Label25.Text = "εsu (Deformación unitaria esfuerzo máximo)*"
        Me.TipInfo.SetToolTip(Me.Label25, "Se emplea para generar la curva esfuerzo-deformación")
        '
        'T6_2
        '
        Me.T6_2.DecimalPlaces = 1
        Me.T6_2.Location = New System.Drawing.Point(183, 66)
        Me.T6_2.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.T6_2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T6_2.Name = "T6_2"
        Me.T6_2.Size = New System.Drawing.Size(71, 20)
        Me.T6_2.TabIndex = 51
        Me.T6_2.Value = New Decimal(New Integer() {200000, 0, 0, 0})
        '
        'T5A_2
        '
        Me.T5A_2.DecimalPlaces = 1
        Me.T5A_2.Location = New System.Drawing.Point(183, 35)
        Me.T5A_2.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.T5A_2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T5A_2.Name = "T5A_2"
        Me.T5A_2.Size = New System.Drawing.Size(71, 20)
        Me.T5A_2.TabIndex = 50
        Me.T5A_2.Value = New Decimal(New Integer() {540, 0, 0, 0})
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 68)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(166, 13)
        Me.Label28.TabIndex = 44
        Me.Label28.Text = "Es (Módulo de elasticidad) (MPa)*"
        Me.TipInfo.SetToolTip(Me.Label28, "Se emplea para generar la curva esfuerzo-deformación" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y para hallar el es" &
        "fuerzo en cada varilla al generar las " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "superficies de interacció" &
        "n")
        '
        'T5_2
        '
        Me.T5_2.DecimalPlaces = 1
        Me.T5_2.Location = New System.Drawing.Point(183, 8)
        Me.T5_2.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.T5_2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T5_2.Name = "T5_2"
        Me.T5_2.Size = New System.Drawing.Size(71, 20)
        Me.T5_2.TabIndex = 49
        Me.T5_2.Value = New Decimal(New Integer() {490, 0, 0, 0})
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 37)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(139, 13)
        Me.Label29.TabIndex = 48
        Me.Label29.Text = "fu (Esfuerzo máximo) (MPa)*"
        Me.TipInfo.SetToolTip(Me.Label29, "Se emplea para generar la curva esfuerzo-deformación" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y para hallar los mo" &
        "mentos máximos nominales")
        '
        'ElastoPlasticoCB
        '
        Me.ElastoPlasticoCB.AutoSize = True
        Me.ElastoPlasticoCB.Location = New System.Drawing.Point(11, 241)
        Me.ElastoPlasticoCB.Name = "ElastoPlasticoCB"
        Me.ElastoPlasticoCB.Size = New System.Drawing.Size(197, 17)
        Me.ElastoPlasticoCB.TabIndex = 31
        Me.ElastoPlasticoCB.Text = "Usar modelo elasto-plástico perfecto"
        Me.ElastoPlasticoCB.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.SteelStrainChart)
        Me.GroupBox5.Location = New System.Drawing.Point(280, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(423, 223)
        Me.GroupBox5.TabIndex = 24
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Comportamiento del acero"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(228, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 13)
        Me.Label22.TabIndex = 37
        Me.Label22.Text = "ɸ≤#2"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(178, 19)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 13)
        Me.Label23.TabIndex = 36
        Me.Label23.Text = "ɸ>#2"
        '
        'SteelStrainChart
        '
        ChartArea2.AxisX.Interval = 1.0R
        ChartArea2.AxisX.Title = "Deformación unitaria"
        ChartArea2.AxisY.Interval = 80.0R
        ChartArea2.AxisY.Title = "Esfuerzo (MPa)"
        ChartArea2.Name = "ChartArea1"
        Me.SteelStrainChart.ChartAreas.Add(ChartArea2)
        Me.SteelStrainChart.Location = New System.Drawing.Point(6, 37)
        Me.SteelStrainChart.Name = "SteelStrainChart"
        Series3.BorderColor = System.Drawing.Color.Black
        Series3.BorderWidth = 2
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series3.Color = System.Drawing.Color.Red
        Series3.IsVisibleInLegend = False
        Series3.Name = "Elastic"
        Series4.BorderColor = System.Drawing.Color.Black
        Series4.BorderWidth = 2
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.Color = System.Drawing.Color.Red
        Series4.IsVisibleInLegend = False
        Series4.Name = "Plastic"
        Series5.BorderColor = System.Drawing.Color.Black
        Series5.BorderWidth = 2
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series5.Color = System.Drawing.Color.Red
        Series5.IsVisibleInLegend = False
        Series5.Name = "HardSoft"
        Series6.BorderWidth = 2
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series6.Color = System.Drawing.Color.Blue
        Series6.IsVisibleInLegend = False
        Series6.Name = "Wire"
        Me.SteelStrainChart.Series.Add(Series3)
        Me.SteelStrainChart.Series.Add(Series4)
        Me.SteelStrainChart.Series.Add(Series5)
        Me.SteelStrainChart.Series.Add(Series6)
        Me.SteelStrainChart.Size = New System.Drawing.Size(411, 177)
        Me.SteelStrainChart.TabIndex = 20
        '
        'Aceptar
        '
        Me.Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(645, 638)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 5
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(564, 638)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 4
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Ayuda
        '
        Me.Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ayuda.Location = New System.Drawing.Point(7, 638)
        Me.Ayuda.Name = "Ayuda"
        Me.Ayuda.Size = New System.Drawing.Size(50, 23)
        Me.Ayuda.TabIndex = 2
        Me.Ayuda.Text = "Ayuda"
        Me.Ayuda.UseVisualStyleBackColor = True
        '
        'UpdateInfo
        '
        Me.UpdateInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UpdateInfo.Image = CType(resources.GetObject("UpdateInfo.Image"), System.Drawing.Image)
        Me.UpdateInfo.Location = New System.Drawing.Point(532, 636)
        Me.UpdateInfo.Name = "UpdateInfo"
        Me.UpdateInfo.Size = New System.Drawing.Size(25, 25)
        Me.UpdateInfo.TabIndex = 3
        Me.UpdateInfo.UseVisualStyleBackColor = True
        '
        'DIMateriales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(728, 673)
        Me.ControlBox = False
        Me.Controls.Add(Me.UpdateInfo)
        Me.Controls.Add(Me.Ayuda)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "DIMateriales"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Materiales"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.T4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T1A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ManderChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Cuantia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AreaG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlturaE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaseE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AreaE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControlSteel.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.T9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T5A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.T8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T6_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T5A_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T5_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.SteelStrainChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents SteelStrainChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ZonasConfinadasCB As System.Windows.Forms.ComboBox
    Friend WithEvents ManderChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Rectangular As System.Windows.Forms.RadioButton
    Friend WithEvents Circular As System.Windows.Forms.RadioButton
    Friend WithEvents EliminarZC As System.Windows.Forms.Button
    Friend WithEvents TipInfo As System.Windows.Forms.ToolTip
    Friend WithEvents AñadirZC As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Ayuda As System.Windows.Forms.Button
    Friend WithEvents GuardarZ As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents EspiralesCB As System.Windows.Forms.CheckBox
    Friend WithEvents ElastoPlasticoCB As System.Windows.Forms.CheckBox
    Friend WithEvents UpdateInfo As System.Windows.Forms.Button
    Friend WithEvents T4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T1A As System.Windows.Forms.NumericUpDown
    Friend WithEvents T1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cuantia As System.Windows.Forms.NumericUpDown
    Friend WithEvents GY As System.Windows.Forms.NumericUpDown
    Friend WithEvents AreaG As System.Windows.Forms.NumericUpDown
    Friend WithEvents GX As System.Windows.Forms.NumericUpDown
    Friend WithEvents AlturaE As System.Windows.Forms.NumericUpDown
    Friend WithEvents BaseE As System.Windows.Forms.NumericUpDown
    Friend WithEvents AreaE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Sv As System.Windows.Forms.NumericUpDown
    Friend WithEvents T9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T5A As System.Windows.Forms.NumericUpDown
    Friend WithEvents T5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabControlSteel As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents T8_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents T6_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T5A_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents T5_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
End Class
