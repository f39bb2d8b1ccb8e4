Partial Class Settings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.GroupBox33.Controls.Add(Me.HatchVigas)
        Me.GroupBox33.Controls.Add(Me.EscalaSeccionesVigaUD)
        Me.GroupBox33.Controls.Add(Me.Label55)
        Me.GroupBox33.Location = New System.Drawing.Point(5, 106)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(559, 121)
        Me.GroupBox33.TabIndex = 0
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Otros"
        '
        'GanchoenSCB
        '
        Me.GanchoenSCB.AutoSize = True
        Me.GanchoenSCB.Location = New System.Drawing.Point(281, 36)
        Me.GanchoenSCB.Name = "GanchoenSCB"
        Me.GanchoenSCB.Size = New System.Drawing.Size(148, 17)
        Me.GanchoenSCB.TabIndex = 81
        Me.GanchoenSCB.Text = "Ganchos en forma de ""S"""
        Me.GanchoenSCB.UseVisualStyleBackColor = True
        '
        'MostrarEstribosVigaCB
        '
        Me.MostrarEstribosVigaCB.AutoSize = True
        Me.MostrarEstribosVigaCB.Checked = True
        Me.MostrarEstribosVigaCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MostrarEstribosVigaCB.Location = New System.Drawing.Point(281, 62)
        Me.MostrarEstribosVigaCB.Name = "MostrarEstribosVigaCB"
        Me.MostrarEstribosVigaCB.Size = New System.Drawing.Size(174, 17)
        Me.MostrarEstribosVigaCB.TabIndex = 65
        Me.MostrarEstribosVigaCB.Text = "Mostrar resumen de los estribos"
        Me.MostrarEstribosVigaCB.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(76, 62)
        Me.Label66.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(105, 13)
        Me.Label66.TabIndex = 5
        Me.Label66.Text = "Prefijo tipo de estribo"
        '
        'DespieceYesquemaCB
        '
        Me.DespieceYesquemaCB.AutoSize = True
        Me.DespieceYesquemaCB.Location = New System.Drawing.Point(281, 13)
        Me.DespieceYesquemaCB.Name = "DespieceYesquemaCB"
        Me.DespieceYesquemaCB.Size = New System.Drawing.Size(138, 17)
        Me.DespieceYesquemaCB.TabIndex = 60
        Me.DespieceYesquemaCB.Text = "Despiece con esquema"
        Me.DespieceYesquemaCB.UseVisualStyleBackColor = True
        Me.DespieceYesquemaCB.Visible = False
        '
        'PrefijoEstriboVigas
        '
        Me.PrefijoEstriboVigas.Location = New System.Drawing.Point(190, 59)
        Me.PrefijoEstriboVigas.Name = "PrefijoEstriboVigas"
        Me.PrefijoEstriboVigas.Size = New System.Drawing.Size(30, 20)
        Me.PrefijoEstriboVigas.TabIndex = 2
        Me.PrefijoEstriboVigas.Text = "T"
        Me.PrefijoEstriboVigas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SubrayarVigaCB
        '
        Me.SubrayarVigaCB.AutoSize = True
        Me.SubrayarVigaCB.Checked = True
        Me.SubrayarVigaCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SubrayarVigaCB.Location = New System.Drawing.Point(81, 13)
        Me.SubrayarVigaCB.Name = "SubrayarVigaCB"
        Me.SubrayarVigaCB.Size = New System.Drawing.Size(144, 17)
        Me.SubrayarVigaCB.TabIndex = 0
        Me.SubrayarVigaCB.Text = "Subrayar nombre de viga"
        Me.SubrayarVigaCB.UseVisualStyleBackColor = True
        '
        'HatchVigas
        '
        Me.HatchVigas.AutoSize = True
        Me.HatchVigas.Checked = True
        Me.HatchVigas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HatchVigas.Location = New System.Drawing.Point(81, 36)
        Me.HatchVigas.Name = "HatchVigas"
        Me.HatchVigas.Size = New System.Drawing.Size(107, 17)
        Me.HatchVigas.TabIndex = 1
        Me.HatchVigas.Text = "Hatch en apoyos"
        Me.HatchVigas.UseVisualStyleBackColor = True
        '
        'EscalaSeccionesVigaUD
        '
        Me.EscalaSeccionesVigaUD.DecimalPlaces = 2
        Me.EscalaSeccionesVigaUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.EscalaSeccionesVigaUD.Location = New System.Drawing.Point(215, 88)
        Me.EscalaSeccionesVigaUD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.EscalaSeccionesVigaUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EscalaSeccionesVigaUD.Name = "EscalaSeccionesVigaUD"
        Me.EscalaSeccionesVigaUD.Size = New System.Drawing.Size(47, 20)
        Me.EscalaSeccionesVigaUD.TabIndex = 74
        Me.EscalaSeccionesVigaUD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EscalaSeccionesVigaUD.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(77, 86)
        Me.Label55.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(128, 26)
        Me.Label55.TabIndex = 73
        Me.Label55.Text = "Factor de escala estribos " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y secciones"
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.CajasViga)
        Me.GroupBox30.Controls.Add(Me.Dist1Vigas)
        Me.GroupBox30.Controls.Add(Me.Label28)
        Me.GroupBox30.Controls.Add(Me.Label52)
        Me.GroupBox30.Controls.Add(Me.AlturaCajaViga)
        Me.GroupBox30.Controls.Add(Me.SuavizarCajaVigas)
        Me.GroupBox30.Controls.Add(Me.Label33)
        Me.GroupBox30.Controls.Add(Me.SuaveVigasUD)
        Me.GroupBox30.Location = New System.Drawing.Point(5, 10)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(559, 92)
        Me.GroupBox30.TabIndex = 0
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Cajas contenedoras"
        '
        'CajasViga
        '
        Me.CajasViga.AutoSize = True
        Me.CajasViga.Checked = True
        Me.CajasViga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CajasViga.Location = New System.Drawing.Point(80, 19)
        Me.CajasViga.Name = "CajasViga"
        Me.CajasViga.Size = New System.Drawing.Size(120, 17)
        Me.CajasViga.TabIndex = 0
        Me.CajasViga.Text = "Cajas contenedoras"
        Me.CajasViga.UseVisualStyleBackColor = True
        '
        'Dist1Vigas
        '
        Me.Dist1Vigas.DecimalPlaces = 2
        Me.Dist1Vigas.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Dist1Vigas.Location = New System.Drawing.Point(382, 65)
        Me.Dist1Vigas.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.Dist1Vigas.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Dist1Vigas.Name = "Dist1Vigas"
        Me.Dist1Vigas.Size = New System.Drawing.Size(64, 20)
        Me.Dist1Vigas.TabIndex = 7
        Me.Dist1Vigas.Value = New Decimal(New Integer() {18, 0, 0, 65536})
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(78, 67)
        Me.Label52.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(296, 13)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Distancia del borde izquierdo de la caja al inicio de la viga (m)"
        '
        'AlturaCajaViga
        '
        Me.AlturaCajaViga.DecimalPlaces = 1
        Me.AlturaCajaViga.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AlturaCajaViga.Location = New System.Drawing.Point(382, 18)
        Me.AlturaCajaViga.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.AlturaCajaViga.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.AlturaCajaViga.Name = "AlturaCajaViga"
        Me.AlturaCajaViga.Size = New System.Drawing.Size(64, 20)
        Me.AlturaCajaViga.TabIndex = 2
        Me.AlturaCajaViga.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'SuavizarCajaVigas
        '
        Me.SuavizarCajaVigas.AutoSize = True
        Me.SuavizarCajaVigas.Checked = True
        Me.SuavizarCajaVigas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SuavizarCajaVigas.Location = New System.Drawing.Point(80, 44)
        Me.SuavizarCajaVigas.Name = "SuavizarCajaVigas"
        Me.SuavizarCajaVigas.Size = New System.Drawing.Size(140, 17)
        Me.SuavizarCajaVigas.TabIndex = 3
        Me.SuavizarCajaVigas.Text = "Suavizar bordes de caja"
        Me.SuavizarCajaVigas.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(275, 45)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 13)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Radio suavizado (m)"
        '
        'SuaveVigasUD
        '
        Me.SuaveVigasUD.DecimalPlaces = 2
        Me.SuaveVigasUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SuaveVigasUD.Location = New System.Drawing.Point(382, 41)
        Me.SuaveVigasUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.SuaveVigasUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.SuaveVigasUD.Name = "SuaveVigasUD"
        Me.SuaveVigasUD.Size = New System.Drawing.Size(64, 20)
        Me.SuaveVigasUD.TabIndex = 5
        Me.SuaveVigasUD.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox34)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(570, 288)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Cotas y empalmes DXF (1/2)"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.GroupBox43)
        Me.GroupBox34.Controls.Add(Me.GroupBox42)
        Me.GroupBox34.Controls.Add(Me.GroupBox29)
        Me.GroupBox34.Controls.Add(Me.GroupBox22)
        Me.GroupBox34.Controls.Add(Me.CotaRefVigasCB)
        Me.GroupBox34.Controls.Add(Me.CotaTraslapoVigasCB)
        Me.GroupBox34.Controls.Add(Me.DistanciaVerticalCotasVigasUD)
        Me.GroupBox34.Controls.Add(Me.AcotarLucesApoyosCB)
        Me.GroupBox34.Controls.Add(Me.CajaACotaRefInfUD)
        Me.GroupBox34.Controls.Add(Me.Label57)
        Me.GroupBox34.Controls.Add(Me.Label56)
        Me.GroupBox34.Controls.Add(Me.OmitirCotaBeamUD)
        Me.GroupBox34.Controls.Add(Me.CajaACotaRefSupUD)
        Me.GroupBox34.Controls.Add(Me.AcotarEjesVigas)
        Me.GroupBox34.Controls.Add(Me.Label53)
        Me.GroupBox34.Controls.Add(Me.AcotarCoordenadasVigaCB)
        Me.GroupBox34.Controls.Add(Me.Label54)
        Me.GroupBox34.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(560, 277)
        Me.GroupBox34.TabIndex = 0
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Cotas generales"
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.TramosFCvigasCB)
        Me.GroupBox43.Controls.Add(Me.SeccionesvigasCB)
        Me.GroupBox43.Controls.Add(Me.TraslaposSinCotaCB)
        Me.GroupBox43.Location = New System.Drawing.Point(178, 40)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(376, 41)
        Me.GroupBox43.TabIndex = 83
        Me.GroupBox43.TabStop = False
        Me.GroupBox43.Text = "Otras cotas"
        '
        'TraslaposSinCotaCB
        '
        Me.TraslaposSinCotaCB.AutoSize = True
        Me.TraslaposSinCotaCB.Location = New System.Drawing.Point(258, 19)
        Me.TraslaposSinCotaCB.Name = "TraslaposSinCotaCB"
        Me.TraslaposSinCotaCB.Size = New System.Drawing.Size(112, 17)
        Me.TraslaposSinCotaCB.TabIndex = 79
        Me.TraslaposSinCotaCB.Text = "Traslapos sin cota"
        Me.TraslaposSinCotaCB.UseVisualStyleBackColor = True
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.AcotarAejes)
        Me.GroupBox42.Controls.Add(Me.AcotarA_Apoyos)
        Me.GroupBox42.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(166, 67)
        Me.GroupBox42.TabIndex = 82
        Me.GroupBox42.TabStop = False
        Me.GroupBox42.Text = "Acotar refuerzo a"
        '
        'AcotarAejes
        '
        Me.AcotarAejes.AutoSize = True
        Me.AcotarAejes.Checked = True
        Me.AcotarAejes.Location = New System.Drawing.Point(6, 19)
        Me.AcotarAejes.Name = "AcotarAejes"
        Me.AcotarAejes.Size = New System.Drawing.Size(144, 17)
        Me.AcotarAejes.TabIndex = 1
        Me.AcotarAejes.TabStop = True
        Me.AcotarAejes.Text = "Acotar refuerzo a los ejes"
        Me.AcotarAejes.UseVisualStyleBackColor = True
        '
        'AcotarA_Apoyos
        '
        Me.AcotarA_Apoyos.AutoSize = True
        Me.AcotarA_Apoyos.Location = New System.Drawing.Point(6, 40)
        Me.AcotarA_Apoyos.Name = "AcotarA_Apoyos"
        Me.AcotarA_Apoyos.Size = New System.Drawing.Size(159, 17)
        Me.AcotarA_Apoyos.TabIndex = 2
        Me.AcotarA_Apoyos.Text = "Acotar refuerzo a los apoyos"
        Me.AcotarA_Apoyos.UseVisualStyleBackColor = True
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.CotaApoyoVigaBajoCajaCB)
        Me.GroupBox29.Controls.Add(Me.CotaApoyoVigaSobreCajaCB)
        Me.GroupBox29.Location = New System.Drawing.Point(6, 158)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(166, 67)
        Me.GroupBox29.TabIndex = 81
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Ubicación de cotas de apoyos"
        '
        'CotaApoyoVigaBajoCajaCB
        '
        Me.CotaApoyoVigaBajoCajaCB.AutoSize = True
        Me.CotaApoyoVigaBajoCajaCB.Checked = True
        Me.CotaApoyoVigaBajoCajaCB.Location = New System.Drawing.Point(10, 40)
        Me.CotaApoyoVigaBajoCajaCB.Name = "CotaApoyoVigaBajoCajaCB"
        Me.CotaApoyoVigaBajoCajaCB.Size = New System.Drawing.Size(80, 17)
        Me.CotaApoyoVigaBajoCajaCB.TabIndex = 4
        Me.CotaApoyoVigaBajoCajaCB.TabStop = True
        Me.CotaApoyoVigaBajoCajaCB.Text = "Bajo la caja"
        Me.CotaApoyoVigaBajoCajaCB.UseVisualStyleBackColor = True
        '
        'CotaApoyoVigaSobreCajaCB
        '
        Me.CotaApoyoVigaSobreCajaCB.AutoSize = True
        Me.CotaApoyoVigaSobreCajaCB.Location = New System.Drawing.Point(10, 19)
        Me.CotaApoyoVigaSobreCajaCB.Name = "CotaApoyoVigaSobreCajaCB"
        Me.CotaApoyoVigaSobreCajaCB.Size = New System.Drawing.Size(87, 17)
        Me.CotaApoyoVigaSobreCajaCB.TabIndex = 3
        Me.CotaApoyoVigaSobreCajaCB.Text = "Sobre la caja"
        Me.CotaApoyoVigaSobreCajaCB.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.DistanciaCotaATraslapoINFUD)
        Me.GroupBox22.Controls.Add(Me.Label82)
        Me.GroupBox22.Controls.Add(Me.DistanciaCotaATraslapoSUPUD)
        Me.GroupBox22.Controls.Add(Me.Label81)
        Me.GroupBox22.Location = New System.Drawing.Point(178, 89)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(376, 45)
        Me.GroupBox22.TabIndex = 80
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Distancia entre la cota de refuerzo y el traslapo de las barras"
        '
        'DistanciaCotaATraslapoINFUD
        '
        Me.DistanciaCotaATraslapoINFUD.DecimalPlaces = 2
        Me.DistanciaCotaATraslapoINFUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaCotaATraslapoINFUD.Location = New System.Drawing.Point(300, 19)
        Me.DistanciaCotaATraslapoINFUD.Maximum = New Decimal(New Integer() {500000, 0, 0, 0})
        Me.DistanciaCotaATraslapoINFUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaCotaATraslapoINFUD.Name = "DistanciaCotaATraslapoINFUD"
        Me.DistanciaCotaATraslapoINFUD.Size = New System.Drawing.Size(68, 20)
        Me.DistanciaCotaATraslapoINFUD.TabIndex = 9
        Me.DistanciaCotaATraslapoINFUD.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(193, 21)
        Me.Label82.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(99, 13)
        Me.Label82.TabIndex = 8
        Me.Label82.Text = "Barras inferiores (m)"
        '
        'DistanciaCotaATraslapoSUPUD
        '
        Me.DistanciaCotaATraslapoSUPUD.DecimalPlaces = 2
        Me.DistanciaCotaATraslapoSUPUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaCotaATraslapoSUPUD.Location = New System.Drawing.Point(115, 19)
        Me.DistanciaCotaATraslapoSUPUD.Maximum = New Decimal(New Integer() {500000, 0, 0, 0})
        Me.DistanciaCotaATraslapoSUPUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaCotaATraslapoSUPUD.Name = "DistanciaCotaATraslapoSUPUD"
        Me.DistanciaCotaATraslapoSUPUD.Size = New System.Drawing.Size(73, 20)
        Me.DistanciaCotaATraslapoSUPUD.TabIndex = 7
        Me.DistanciaCotaATraslapoSUPUD.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(6, 21)
        Me.Label81.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(105, 13)
        Me.Label81.TabIndex = 6
        Me.Label81.Text = "Barras superiores (m)"
        '
        'CotaRefVigasCB
        '
        Me.CotaRefVigasCB.AutoSize = True
        Me.CotaRefVigasCB.Checked = True
        Me.CotaRefVigasCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CotaRefVigasCB.Location = New System.Drawing.Point(6, 17)
        Me.CotaRefVigasCB.Name = "CotaRefVigasCB"
        Me.CotaRefVigasCB.Size = New System.Drawing.Size(98, 17)
        Me.CotaRefVigasCB.TabIndex = 0
        Me.CotaRefVigasCB.Text = "Acotar refuerzo"
        Me.CotaRefVigasCB.UseVisualStyleBackColor = True
        '
        'CotaTraslapoVigasCB
        '
        Me.CotaTraslapoVigasCB.AutoSize = True
        Me.CotaTraslapoVigasCB.Location = New System.Drawing.Point(110, 17)
        Me.CotaTraslapoVigasCB.Name = "CotaTraslapoVigasCB"
        Me.CotaTraslapoVigasCB.Size = New System.Drawing.Size(154, 17)
        Me.CotaTraslapoVigasCB.TabIndex = 10
        Me.CotaTraslapoVigasCB.Text = "Acotar traslapos/arranques"
        Me.CotaTraslapoVigasCB.UseVisualStyleBackColor = True
        '
        'AcotarLucesApoyosCB
        '
        Me.AcotarLucesApoyosCB.AutoSize = True
        Me.AcotarLucesApoyosCB.Checked = True
        Me.AcotarLucesApoyosCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AcotarLucesApoyosCB.Location = New System.Drawing.Point(6, 135)
        Me.AcotarLucesApoyosCB.Name = "AcotarLucesApoyosCB"
        Me.AcotarLucesApoyosCB.Size = New System.Drawing.Size(130, 17)
        Me.AcotarLucesApoyosCB.TabIndex = 6
        Me.AcotarLucesApoyosCB.Text = "Acotar luces y apoyos"
        Me.AcotarLucesApoyosCB.UseVisualStyleBackColor = True
        '
        'CajaACotaRefInfUD
        '
        Me.CajaACotaRefInfUD.DecimalPlaces = 2
        Me.CajaACotaRefInfUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.CajaACotaRefInfUD.Location = New System.Drawing.Point(326, 155)
        Me.CajaACotaRefInfUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CajaACotaRefInfUD.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.CajaACotaRefInfUD.Name = "CajaACotaRefInfUD"
        Me.CajaACotaRefInfUD.Size = New System.Drawing.Size(67, 20)
        Me.CajaACotaRefInfUD.TabIndex = 75
        Me.CajaACotaRefInfUD.Value = New Decimal(New Integer() {25, 0, 0, 131072})
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(179, 153)
        Me.Label57.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(147, 26)
        Me.Label57.TabIndex = 76
        Me.Label57.Text = "Distancia de la caja a la cota de refuerzo inferior (m)"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(179, 187)
        Me.Label56.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(147, 26)
        Me.Label56.TabIndex = 78
        Me.Label56.Text = "Distancia de la caja a la cota de refuerzo superior (m)"
        '
        'CajaACotaRefSupUD
        '
        Me.CajaACotaRefSupUD.DecimalPlaces = 2
        Me.CajaACotaRefSupUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.CajaACotaRefSupUD.Location = New System.Drawing.Point(326, 191)
        Me.CajaACotaRefSupUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CajaACotaRefSupUD.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.CajaACotaRefSupUD.Name = "CajaACotaRefSupUD"
        Me.CajaACotaRefSupUD.Size = New System.Drawing.Size(67, 20)
        Me.CajaACotaRefSupUD.TabIndex = 77
        Me.CajaACotaRefSupUD.Value = New Decimal(New Integer() {25, 0, 0, 131072})
        '
        'AcotarEjesVigas
        '
        Me.AcotarEjesVigas.AutoSize = True
        Me.AcotarEjesVigas.Checked = True
        Me.AcotarEjesVigas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AcotarEjesVigas.Location = New System.Drawing.Point(6, 114)
        Me.AcotarEjesVigas.Name = "AcotarEjesVigas"
        Me.AcotarEjesVigas.Size = New System.Drawing.Size(79, 17)
        Me.AcotarEjesVigas.TabIndex = 2
        Me.AcotarEjesVigas.Text = "Acotar ejes"
        Me.AcotarEjesVigas.UseVisualStyleBackColor = True
        '
        'AcotarCoordenadasVigaCB
        '
        Me.AcotarCoordenadasVigaCB.AutoSize = True
        Me.AcotarCoordenadasVigaCB.Location = New System.Drawing.Point(265, 17)
        Me.AcotarCoordenadasVigaCB.Name = "AcotarCoordenadasVigaCB"
        Me.AcotarCoordenadasVigaCB.Size = New System.Drawing.Size(184, 17)
        Me.AcotarCoordenadasVigaCB.TabIndex = 1
        Me.AcotarCoordenadasVigaCB.Text = "Acotar refuerzo con coordenadas"
        Me.AcotarCoordenadasVigaCB.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox35)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(570, 288)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Cotas y empalmes DXF (2/2)"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.Add(Me.Label85)
        Me.GroupBox35.Controls.Add(Me.DesfaceEstribosVigasUD)
        Me.GroupBox35.Controls.Add(Me.GanchoVigasCB)
        Me.GroupBox35.Controls.Add(Me.GanchoFalsoViga)
        Me.GroupBox35.Controls.Add(Me.GanchoRealViga)
        Me.GroupBox35.Controls.Add(Me.GanchoFalsoVigaUD)
        Me.GroupBox35.Controls.Add(Me.EmpalmeVigaSinQuiebre)
        Me.GroupBox35.Controls.Add(Me.SeparacionBarrasVigas)
        Me.GroupBox35.Controls.Add(Me.CajaARefSupUD)
        Me.GroupBox35.Controls.Add(Me.Label32)
        Me.GroupBox35.Controls.Add(Me.Label31)
        Me.GroupBox35.Controls.Add(Me.CajaARefInfUD)
        Me.GroupBox35.Controls.Add(Me.Label30)
        Me.GroupBox35.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(560, 119)
        Me.GroupBox35.TabIndex = 1
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Refuerzo"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(5, 87)
        Me.Label85.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(154, 13)
        Me.Label85.TabIndex = 75
        Me.Label85.Text = "Desfase vertical de estribos (m)"
        '
        'DesfaceEstribosVigasUD
        '
        Me.DesfaceEstribosVigasUD.DecimalPlaces = 2
        Me.DesfaceEstribosVigasUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DesfaceEstribosVigasUD.Location = New System.Drawing.Point(214, 85)
        Me.DesfaceEstribosVigasUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.DesfaceEstribosVigasUD.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.DesfaceEstribosVigasUD.Name = "DesfaceEstribosVigasUD"
        Me.DesfaceEstribosVigasUD.Size = New System.Drawing.Size(80, 20)
        Me.DesfaceEstribosVigasUD.TabIndex = 74
        '
        'GanchoVigasCB
        '
        Me.GanchoVigasCB.AutoSize = True
        Me.GanchoVigasCB.Location = New System.Drawing.Point(139, 16)
        Me.GanchoVigasCB.Name = "GanchoVigasCB"
        Me.GanchoVigasCB.Size = New System.Drawing.Size(109, 17)
        Me.GanchoVigasCB.TabIndex = 73
        Me.GanchoVigasCB.Text = "Texto del gancho"
        Me.GanchoVigasCB.UseVisualStyleBackColor = True
        '
        'GanchoFalsoViga
        '
        Me.GanchoFalsoViga.AutoSize = True
        Me.GanchoFalsoViga.Checked = True
        Me.GanchoFalsoViga.Location = New System.Drawing.Point(309, 39)
        Me.GanchoFalsoViga.Name = "GanchoFalsoViga"
        Me.GanchoFalsoViga.Size = New System.Drawing.Size(155, 17)
        Me.GanchoFalsoViga.TabIndex = 0
        Me.GanchoFalsoViga.TabStop = True
        Me.GanchoFalsoViga.Text = "Fijar medida de gancho (m):"
        Me.GanchoFalsoViga.UseVisualStyleBackColor = True
        '
        'GanchoRealViga
        '
        Me.GanchoRealViga.AutoSize = True
        Me.GanchoRealViga.Location = New System.Drawing.Point(309, 60)
        Me.GanchoRealViga.Name = "GanchoRealViga"
        Me.GanchoRealViga.Size = New System.Drawing.Size(158, 17)
        Me.GanchoRealViga.TabIndex = 0
        Me.GanchoRealViga.Text = "Usar medida real de gancho"
        Me.GanchoRealViga.UseVisualStyleBackColor = True
        '
        'GanchoFalsoVigaUD
        '
        Me.GanchoFalsoVigaUD.DecimalPlaces = 2
        Me.GanchoFalsoVigaUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.GanchoFalsoVigaUD.Location = New System.Drawing.Point(466, 38)
        Me.GanchoFalsoVigaUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.GanchoFalsoVigaUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.GanchoFalsoVigaUD.Name = "GanchoFalsoVigaUD"
        Me.GanchoFalsoVigaUD.Size = New System.Drawing.Size(80, 20)
        Me.GanchoFalsoVigaUD.TabIndex = 64
        Me.GanchoFalsoVigaUD.Value = New Decimal(New Integer() {20, 0, 0, 131072})
        '
        'EmpalmeVigaSinQuiebre
        '
        Me.EmpalmeVigaSinQuiebre.AutoSize = True
        Me.EmpalmeVigaSinQuiebre.Location = New System.Drawing.Point(8, 16)
        Me.EmpalmeVigaSinQuiebre.Name = "EmpalmeVigaSinQuiebre"
        Me.EmpalmeVigaSinQuiebre.Size = New System.Drawing.Size(128, 17)
        Me.EmpalmeVigaSinQuiebre.TabIndex = 0
        Me.EmpalmeVigaSinQuiebre.Text = "Empalmes sin quiebre"
        Me.EmpalmeVigaSinQuiebre.UseVisualStyleBackColor = True
        '
        'SeparacionBarrasVigas
        '
        Me.SeparacionBarrasVigas.DecimalPlaces = 2
        Me.SeparacionBarrasVigas.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.SeparacionBarrasVigas.Location = New System.Drawing.Point(466, 14)
        Me.SeparacionBarrasVigas.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.SeparacionBarrasVigas.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.SeparacionBarrasVigas.Name = "SeparacionBarrasVigas"
        Me.SeparacionBarrasVigas.Size = New System.Drawing.Size(80, 20)
        Me.SeparacionBarrasVigas.TabIndex = 71
        Me.SeparacionBarrasVigas.Value = New Decimal(New Integer() {26, 0, 0, 131072})
        '
        'CajaARefSupUD
        '
        Me.CajaARefSupUD.DecimalPlaces = 2
        Me.CajaARefSupUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.CajaARefSupUD.Location = New System.Drawing.Point(214, 36)
        Me.CajaARefSupUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CajaARefSupUD.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.CajaARefSupUD.Name = "CajaARefSupUD"
        Me.CajaARefSupUD.Size = New System.Drawing.Size(80, 20)
        Me.CajaARefSupUD.TabIndex = 69
        Me.CajaARefSupUD.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(318, 18)
        Me.Label32.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(144, 13)
        Me.Label32.TabIndex = 72
        Me.Label32.Text = "Separación de las barras (m):"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(5, 39)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(209, 13)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "Distancia de la caja al refuerzo superior (m)"
        '
        'CajaARefInfUD
        '
        Me.CajaARefInfUD.DecimalPlaces = 2
        Me.CajaARefInfUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.CajaARefInfUD.Location = New System.Drawing.Point(214, 59)
        Me.CajaARefInfUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CajaARefInfUD.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.CajaARefInfUD.Name = "CajaARefInfUD"
        Me.CajaARefInfUD.Size = New System.Drawing.Size(80, 20)
        Me.CajaARefInfUD.TabIndex = 67
        Me.CajaARefInfUD.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(5, 62)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(203, 13)
        Me.Label30.TabIndex = 68
        Me.Label30.Text = "Distancia de la caja al refuerzo inferior (m)"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.GroupBox25)
        Me.GroupBox17.Controls.Add(Me.GroupBox24)
        Me.GroupBox17.Controls.Add(Me.Actualizar)
        Me.GroupBox17.Controls.Add(Me.Label13)
        Me.GroupBox17.Controls.Add(Me.LoadTimeBeamsCB)
        Me.GroupBox17.Controls.Add(Me.GroupBox19)
        Me.GroupBox17.Controls.Add(Me.GroupBox18)
        Me.GroupBox17.Controls.Add(Me.Label5)
        Me.GroupBox17.Controls.Add(Me.ModuloE_Chart)
        Me.GroupBox17.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(578, 313)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Deflexiones elásticas y a largo plazo"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.LLDefl_CB)
        Me.GroupBox25.Location = New System.Drawing.Point(273, 117)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(301, 42)
        Me.GroupBox25.TabIndex = 5
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Deflexión instantanea por carga viva"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.C4UD)
        Me.GroupBox24.Controls.Add(Me.Label26)
        Me.GroupBox24.Location = New System.Drawing.Point(273, 165)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(301, 51)
        Me.GroupBox24.TabIndex = 6
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Agrietamiento"
        '
        'C4UD
        '
        Me.C4UD.DecimalPlaces = 5
        Me.C4UD.Increment = New Decimal(New Integer() {1, 0, 0, 327680})
        Me.C4UD.Location = New System.Drawing.Point(206, 21)
        Me.C4UD.Maximum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.C4UD.Name = "C4UD"
        Me.C4UD.Size = New System.Drawing.Size(60, 20)
        Me.C4UD.TabIndex = 1
        Me.C4UD.Value = New Decimal(New Integer() {13, 0, 0, 327680})
        '
        'Actualizar
        '
        Me.Actualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Actualizar.Image = CType(resources.GetObject("Actualizar.Image"), System.Drawing.Image)
        Me.Actualizar.Location = New System.Drawing.Point(229, 273)
        Me.Actualizar.Name = "Actualizar"
        Me.Actualizar.Size = New System.Drawing.Size(31, 24)
        Me.Actualizar.TabIndex = 3
        Me.Actualizar.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(46, 271)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 26)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Permanencia " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de las cargas"
        '
        'LoadTimeBeamsCB
        '
        Me.LoadTimeBeamsCB.FormattingEnabled = True
        Me.LoadTimeBeamsCB.Items.AddRange(New Object() {"5 años o más", "12 meses", "6 meses", "3 meses"})
        Me.LoadTimeBeamsCB.Location = New System.Drawing.Point(123, 275)
        Me.LoadTimeBeamsCB.Name = "LoadTimeBeamsCB"
        Me.LoadTimeBeamsCB.Size = New System.Drawing.Size(88, 21)
        Me.LoadTimeBeamsCB.TabIndex = 2
        Me.LoadTimeBeamsCB.Text = "5 años o más"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Ayuda2)
        Me.GroupBox19.Controls.Add(Me.Defl_Reduction_ValueUD)
        Me.GroupBox19.Controls.Add(Me.ReductionDfl_CB)
        Me.GroupBox19.Controls.Add(Me.Label12)
        Me.GroupBox19.Location = New System.Drawing.Point(273, 222)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(301, 85)
        Me.GroupBox19.TabIndex = 7
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Reducción de deflexiones"
        '
        'Ayuda2
        '
        Me.Ayuda2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ayuda2.Location = New System.Drawing.Point(246, 54)
        Me.Ayuda2.Name = "Ayuda2"
        Me.Ayuda2.Size = New System.Drawing.Size(20, 22)
        Me.Ayuda2.TabIndex = 3
        Me.Ayuda2.Text = "?"
        Me.Ayuda2.UseVisualStyleBackColor = True
        '
        'Defl_Reduction_ValueUD
        '
        Me.Defl_Reduction_ValueUD.Enabled = False
        Me.Defl_Reduction_ValueUD.Location = New System.Drawing.Point(188, 55)
        Me.Defl_Reduction_ValueUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Defl_Reduction_ValueUD.Name = "Defl_Reduction_ValueUD"
        Me.Defl_Reduction_ValueUD.Size = New System.Drawing.Size(47, 20)
        Me.Defl_Reduction_ValueUD.TabIndex = 2
        Me.Defl_Reduction_ValueUD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Defl_Reduction_ValueUD.Value = New Decimal(New Integer() {35, 0, 0, 0})
        '
        'ReductionDfl_CB
        '
        Me.ReductionDfl_CB.AutoSize = True
        Me.ReductionDfl_CB.Location = New System.Drawing.Point(50, 19)
        Me.ReductionDfl_CB.Name = "ReductionDfl_CB"
        Me.ReductionDfl_CB.Size = New System.Drawing.Size(217, 30)
        Me.ReductionDfl_CB.TabIndex = 0
        Me.ReductionDfl_CB.Text = "Reducir deflexiones permanentes por las" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "deflexiones instantaneas del peso propio"
        Me.ReductionDfl_CB.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(49, 51)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(133, 26)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "% de carga muerta que" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "corresponde a peso propio"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label11)
        Me.GroupBox18.Controls.Add(Me.Label10)
        Me.GroupBox18.Controls.Add(Me.Label6)
        Me.GroupBox18.Controls.Add(Me.C3UD)
        Me.GroupBox18.Controls.Add(Me.Label7)
        Me.GroupBox18.Controls.Add(Me.Label9)
        Me.GroupBox18.Controls.Add(Me.C1UD)
        Me.GroupBox18.Controls.Add(Me.C2UD)
        Me.GroupBox18.Controls.Add(Me.Label8)
        Me.GroupBox18.Location = New System.Drawing.Point(273, 12)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(301, 99)
        Me.GroupBox18.TabIndex = 4
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Parámetros para construir curva"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(37, 77)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(244, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "f'c: resistencia a la compresión del concreto (MPa)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(81, 59)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(156, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "C1, C2 y C3 no tienen unidades"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(88, 17)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "E(MPa) = C1*(f'c)^C2 + C3"
        '
        'C3UD
        '
        Me.C3UD.DecimalPlaces = 2
        Me.C3UD.Location = New System.Drawing.Point(222, 35)
        Me.C3UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.C3UD.Name = "C3UD"
        Me.C3UD.Size = New System.Drawing.Size(67, 20)
        Me.C3UD.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 38)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "C1"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(200, 38)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "C3"
        '
        'C1UD
        '
        Me.C1UD.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.C1UD.Location = New System.Drawing.Point(43, 35)
        Me.C1UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.C1UD.Name = "C1UD"
        Me.C1UD.Size = New System.Drawing.Size(65, 20)
        Me.C1UD.TabIndex = 2
        Me.C1UD.Value = New Decimal(New Integer() {4700, 0, 0, 0})
        '
        'C2UD
        '
        Me.C2UD.DecimalPlaces = 3
        Me.C2UD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.C2UD.Location = New System.Drawing.Point(144, 35)
        Me.C2UD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.C2UD.Name = "C2UD"
        Me.C2UD.Size = New System.Drawing.Size(47, 20)
        Me.C2UD.TabIndex = 4
        Me.C2UD.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(121, 38)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "C2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(104, 19)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Módulo de elasticidad"
        '
        'ModuloE_Chart
        '
        ChartArea1.AxisX.Title = "f'c (MPa)"
        ChartArea1.AxisY.Title = "E (MPa)"
        ChartArea1.Name = "ChartArea"
        Me.ModuloE_Chart.ChartAreas.Add(ChartArea1)
        Me.ModuloE_Chart.Location = New System.Drawing.Point(6, 29)
        Me.ModuloE_Chart.Name = "ModuloE_Chart"
        Series1.ChartArea = "ChartArea"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series1.Name = "ModuloE_Vigas"
        Me.ModuloE_Chart.Series.Add(Series1)
        Me.ModuloE_Chart.Size = New System.Drawing.Size(261, 248)
        Me.ModuloE_Chart.TabIndex = 0
        Me.ModuloE_Chart.Text = "DeflexionesChart"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label60)
        Me.GroupBox16.Controls.Add(Me.PrefijoFilasVigas)
        Me.GroupBox16.Controls.Add(Me.ShowRowNBeam)
        Me.GroupBox16.Location = New System.Drawing.Point(309, 322)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(266, 48)
        Me.GroupBox16.TabIndex = 2
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Filas de refuerzo"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(16, 21)
        Me.Label60.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(81, 13)
        Me.Label60.TabIndex = 0
        Me.Label60.Text = "Notación de fila"
        '
        'PrefijoFilasVigas
        '
        Me.PrefijoFilasVigas.Location = New System.Drawing.Point(98, 18)
        Me.PrefijoFilasVigas.Name = "PrefijoFilasVigas"
        Me.PrefijoFilasVigas.Size = New System.Drawing.Size(22, 20)
        Me.PrefijoFilasVigas.TabIndex = 1
        Me.PrefijoFilasVigas.Text = "F"
        '
        'ShowRowNBeam
        '
        Me.ShowRowNBeam.AutoSize = True
        Me.ShowRowNBeam.Checked = True
        Me.ShowRowNBeam.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowRowNBeam.Location = New System.Drawing.Point(127, 20)
        Me.ShowRowNBeam.Name = "ShowRowNBeam"
        Me.ShowRowNBeam.Size = New System.Drawing.Size(130, 17)
        Me.ShowRowNBeam.TabIndex = 2
        Me.ShowRowNBeam.Text = "Mostrar número de fila"
        Me.ShowRowNBeam.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.FcEsquemaVigasCB)
        Me.GroupBox15.Controls.Add(Me.Label67)
        Me.GroupBox15.Controls.Add(Me.TraslapoVigasEnEsquema)
        Me.GroupBox15.Controls.Add(Me.RenglonesUpDown)
        Me.GroupBox15.Location = New System.Drawing.Point(3, 321)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(302, 49)
        Me.GroupBox15.TabIndex = 1
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Ayudas de dibujo"
        '
        'FcEsquemaVigasCB
        '
        Me.FcEsquemaVigasCB.AutoSize = True
        Me.FcEsquemaVigasCB.Checked = True
        Me.FcEsquemaVigasCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FcEsquemaVigasCB.Location = New System.Drawing.Point(218, 13)
        Me.FcEsquemaVigasCB.Name = "FcEsquemaVigasCB"
        Me.FcEsquemaVigasCB.Size = New System.Drawing.Size(84, 30)
        Me.FcEsquemaVigasCB.TabIndex = 81
        Me.FcEsquemaVigasCB.Text = "Mostrar f'c " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "en esquema"
        Me.FcEsquemaVigasCB.UseVisualStyleBackColor = True
        Me.FcEsquemaVigasCB.Visible = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(7, 21)
        Me.Label67.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(58, 13)
        Me.Label67.TabIndex = 1
        Me.Label67.Text = "Renglones"
        '
        'TraslapoVigasEnEsquema
        '
        Me.TraslapoVigasEnEsquema.AutoSize = True
        Me.TraslapoVigasEnEsquema.Checked = True
        Me.TraslapoVigasEnEsquema.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TraslapoVigasEnEsquema.Location = New System.Drawing.Point(113, 13)
        Me.TraslapoVigasEnEsquema.Name = "TraslapoVigasEnEsquema"
        Me.TraslapoVigasEnEsquema.Size = New System.Drawing.Size(104, 30)
        Me.TraslapoVigasEnEsquema.TabIndex = 0
        Me.TraslapoVigasEnEsquema.Text = "Mostrar traslapo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "en esquemas"
        Me.TraslapoVigasEnEsquema.UseVisualStyleBackColor = True
        '
        'RenglonesUpDown
        '
        Me.RenglonesUpDown.Location = New System.Drawing.Point(69, 18)
        Me.RenglonesUpDown.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.RenglonesUpDown.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.RenglonesUpDown.Name = "RenglonesUpDown"
        Me.RenglonesUpDown.Size = New System.Drawing.Size(38, 20)
        Me.RenglonesUpDown.TabIndex = 2
        Me.RenglonesUpDown.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.BEAMAXIS3)
        Me.GroupBox31.Controls.Add(Me.PictureBox3)
        Me.GroupBox31.Controls.Add(Me.PictureBox2)
        Me.GroupBox31.Controls.Add(Me.BEAMAXIS1)
        Me.GroupBox31.Controls.Add(Me.PictureBox1)
        Me.GroupBox31.Controls.Add(Me.BEAMAXIS2)
        Me.GroupBox31.Location = New System.Drawing.Point(344, 552)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(243, 73)
        Me.GroupBox31.TabIndex = 2
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Presentación de ejes de cajas contenedoras, secciones y plantas"
        '
        'BEAMAXIS3
        '
        Me.BEAMAXIS3.AutoSize = True
        Me.BEAMAXIS3.Location = New System.Drawing.Point(225, 42)
        Me.BEAMAXIS3.Name = "BEAMAXIS3"
        Me.BEAMAXIS3.Size = New System.Drawing.Size(14, 13)
        Me.BEAMAXIS3.TabIndex = 60
        Me.BEAMAXIS3.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(193, 31)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 36)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 61
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(104, 31)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 36)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'BEAMAXIS1
        '
        Me.BEAMAXIS1.AutoSize = True
        Me.BEAMAXIS1.Checked = True
        Me.BEAMAXIS1.Location = New System.Drawing.Point(47, 42)
        Me.BEAMAXIS1.Name = "BEAMAXIS1"
        Me.BEAMAXIS1.Size = New System.Drawing.Size(14, 13)
        Me.BEAMAXIS1.TabIndex = 0
        Me.BEAMAXIS1.TabStop = True
        Me.BEAMAXIS1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(17, 31)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 36)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'BEAMAXIS2
        '
        Me.BEAMAXIS2.AutoSize = True
        Me.BEAMAXIS2.Location = New System.Drawing.Point(134, 42)
        Me.BEAMAXIS2.Name = "BEAMAXIS2"
        Me.BEAMAXIS2.Size = New System.Drawing.Size(14, 13)
        Me.BEAMAXIS2.TabIndex = 1
        Me.BEAMAXIS2.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl1)
        Me.TabPage2.Controls.Add(Me.GroupBox21)
        Me.TabPage2.Controls.Add(Me.GroupBox39)
        Me.TabPage2.Controls.Add(Me.GroupBox37)
        Me.TabPage2.Controls.Add(Me.GroupBox36)
        Me.TabPage2.Controls.Add(Me.Prefijos_label)
        Me.TabPage2.Controls.Add(Me.Prefijo)
        Me.TabPage2.Controls.Add(Me.AnclajeF)
        Me.TabPage2.Controls.Add(Me.HatchSeccionesVertCB)
        Me.TabPage2.Controls.Add(Me.EspesorCMCB)
        Me.TabPage2.Controls.Add(Me.CUBIERTA)
        Me.TabPage2.Controls.Add(Me.IndicativoEspesorTB)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.NOMCUB)
        Me.TabPage2.Controls.Add(Me.PrefijoMallaTB)
        Me.TabPage2.Controls.Add(Me.CasillasVaciasTB)
        Me.TabPage2.Controls.Add(Me.Niveles2)
        Me.TabPage2.Controls.Add(Me.PrefijoMuroTXT)
        Me.TabPage2.Controls.Add(Me.Niveles1)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.Label42)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.CustomCB1)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.AnchoRHTB)
        Me.TabPage2.Controls.Add(Me.AnchoEBTB)
        Me.TabPage2.Controls.Add(Me.AnchoMallasTB)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(590, 693)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Elementos verticales"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Location = New System.Drawing.Point(3, 340)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 120)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.DistanciaCotaATraslapoUD)
        Me.TabPage9.Controls.Add(Me.AcotarTraslaposCB)
        Me.TabPage9.Controls.Add(Me.GanchosHaciaUnLado)
        Me.TabPage9.Controls.Add(Me.Label15)
        Me.TabPage9.Controls.Add(Me.Label80)
        Me.TabPage9.Controls.Add(Me.CotaRefNivelColCB)
        Me.TabPage9.Controls.Add(Me.TextoLongitudGanchos)
        Me.TabPage9.Controls.Add(Me.SBVerticalesTB)
        Me.TabPage9.Controls.Add(Me.EmpalmeSinQuiebreCOl)
        Me.TabPage9.Controls.Add(Me.AlternarTextoCol)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(576, 94)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Refuerzo longitudinal del alzado"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'DistanciaCotaATraslapoUD
        '
        Me.DistanciaCotaATraslapoUD.DecimalPlaces = 2
        Me.DistanciaCotaATraslapoUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaCotaATraslapoUD.Location = New System.Drawing.Point(499, 49)
        Me.DistanciaCotaATraslapoUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.DistanciaCotaATraslapoUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaCotaATraslapoUD.Name = "DistanciaCotaATraslapoUD"
        Me.DistanciaCotaATraslapoUD.Size = New System.Drawing.Size(71, 20)
        Me.DistanciaCotaATraslapoUD.TabIndex = 5
        Me.DistanciaCotaATraslapoUD.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'AcotarTraslaposCB
        '
        Me.AcotarTraslaposCB.AutoSize = True
        Me.AcotarTraslaposCB.Checked = True
        Me.AcotarTraslaposCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AcotarTraslaposCB.Location = New System.Drawing.Point(4, 17)
        Me.AcotarTraslaposCB.Name = "AcotarTraslaposCB"
        Me.AcotarTraslaposCB.Size = New System.Drawing.Size(102, 17)
        Me.AcotarTraslaposCB.TabIndex = 0
        Me.AcotarTraslaposCB.Text = "Acotar traslapos"
        Me.AcotarTraslaposCB.UseVisualStyleBackColor = True
        '
        'GanchosHaciaUnLado
        '
        Me.GanchosHaciaUnLado.AutoSize = True
        Me.GanchosHaciaUnLado.Location = New System.Drawing.Point(108, 41)
        Me.GanchosHaciaUnLado.Name = "GanchosHaciaUnLado"
        Me.GanchosHaciaUnLado.Size = New System.Drawing.Size(112, 30)
        Me.GanchosHaciaUnLado.TabIndex = 7
        Me.GanchosHaciaUnLado.Text = "Dibujar ganchos " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hacia un solo lado"
        Me.GanchosHaciaUnLado.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(401, 12)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 26)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Separación entre barras (m)"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(366, 44)
        Me.Label80.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(136, 30)
        Me.Label80.TabIndex = 4
        Me.Label80.Text = "Distancia entre la cota de traslapo y las barras (m)"
        '
        'CotaRefNivelColCB
        '
        Me.CotaRefNivelColCB.AutoSize = True
        Me.CotaRefNivelColCB.Checked = True
        Me.CotaRefNivelColCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CotaRefNivelColCB.Location = New System.Drawing.Point(108, 17)
        Me.CotaRefNivelColCB.Name = "CotaRefNivelColCB"
        Me.CotaRefNivelColCB.Size = New System.Drawing.Size(134, 17)
        Me.CotaRefNivelColCB.TabIndex = 1
        Me.CotaRefNivelColCB.Text = "Acotar refuerzo al nivel"
        Me.CotaRefNivelColCB.UseVisualStyleBackColor = True
        '
        'TextoLongitudGanchos
        '
        Me.TextoLongitudGanchos.AutoSize = True
        Me.TextoLongitudGanchos.Checked = True
        Me.TextoLongitudGanchos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TextoLongitudGanchos.Location = New System.Drawing.Point(245, 41)
        Me.TextoLongitudGanchos.Name = "TextoLongitudGanchos"
        Me.TextoLongitudGanchos.Size = New System.Drawing.Size(111, 30)
        Me.TextoLongitudGanchos.TabIndex = 6
        Me.TextoLongitudGanchos.Text = "Texto de longitud " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de ganchos"
        Me.TextoLongitudGanchos.UseVisualStyleBackColor = True
        '
        'SBVerticalesTB
        '
        Me.SBVerticalesTB.DecimalPlaces = 2
        Me.SBVerticalesTB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SBVerticalesTB.Location = New System.Drawing.Point(499, 14)
        Me.SBVerticalesTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.SBVerticalesTB.Name = "SBVerticalesTB"
        Me.SBVerticalesTB.Size = New System.Drawing.Size(71, 20)
        Me.SBVerticalesTB.TabIndex = 3
        Me.SBVerticalesTB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EmpalmeSinQuiebreCOl
        '
        Me.EmpalmeSinQuiebreCOl.AutoSize = True
        Me.EmpalmeSinQuiebreCOl.Checked = True
        Me.EmpalmeSinQuiebreCOl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EmpalmeSinQuiebreCOl.Location = New System.Drawing.Point(245, 17)
        Me.EmpalmeSinQuiebreCOl.Name = "EmpalmeSinQuiebreCOl"
        Me.EmpalmeSinQuiebreCOl.Size = New System.Drawing.Size(128, 17)
        Me.EmpalmeSinQuiebreCOl.TabIndex = 5
        Me.EmpalmeSinQuiebreCOl.Text = "Empalmes sin quiebre"
        Me.EmpalmeSinQuiebreCOl.UseVisualStyleBackColor = True
        '
        'AlternarTextoCol
        '
        Me.AlternarTextoCol.AutoSize = True
        Me.AlternarTextoCol.Checked = True
        Me.AlternarTextoCol.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AlternarTextoCol.Location = New System.Drawing.Point(4, 41)
        Me.AlternarTextoCol.Name = "AlternarTextoCol"
        Me.AlternarTextoCol.Size = New System.Drawing.Size(91, 30)
        Me.AlternarTextoCol.TabIndex = 4
        Me.AlternarTextoCol.Text = "Alternar texto " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a lado y lado"
        Me.AlternarTextoCol.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.AnchoFlechaEstribosUD)
        Me.TabPage10.Controls.Add(Me.TextoEstribos90Cl)
        Me.TabPage10.Controls.Add(Me.CotasEstribosColCB)
        Me.TabPage10.Controls.Add(Me.Label68)
        Me.TabPage10.Controls.Add(Me.ESTRIBOSCENTROCB)
        Me.TabPage10.Controls.Add(Me.EstribosNudosCortoCB)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(576, 94)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Estribos del alzado"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TextoEstribos90Cl
        '
        Me.TextoEstribos90Cl.AutoSize = True
        Me.TextoEstribos90Cl.Location = New System.Drawing.Point(5, 20)
        Me.TextoEstribos90Cl.Name = "TextoEstribos90Cl"
        Me.TextoEstribos90Cl.Size = New System.Drawing.Size(135, 17)
        Me.TextoEstribos90Cl.TabIndex = 4
        Me.TextoEstribos90Cl.Text = "Texto de estribos a 90°"
        Me.TextoEstribos90Cl.UseVisualStyleBackColor = True
        '
        'CotasEstribosColCB
        '
        Me.CotasEstribosColCB.AutoSize = True
        Me.CotasEstribosColCB.Location = New System.Drawing.Point(303, 47)
        Me.CotasEstribosColCB.Name = "CotasEstribosColCB"
        Me.CotasEstribosColCB.Size = New System.Drawing.Size(175, 17)
        Me.CotasEstribosColCB.TabIndex = 6
        Me.CotasEstribosColCB.Text = "Mostrar estribos mediante cotas"
        Me.CotasEstribosColCB.UseVisualStyleBackColor = True
        '
        'ESTRIBOSCENTROCB
        '
        Me.ESTRIBOSCENTROCB.AutoSize = True
    End Sub

End Class
