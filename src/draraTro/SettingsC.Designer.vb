Partial Class Settings
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirConfiguracionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuardarConfiguracionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CUSTOMTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label50 = New System.Windows.Forms.Label()
        Me.RecubrimientoGanchoLB = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AlturaFlechaEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.AnchoFlechaEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LLDefl_CB = New System.Windows.Forms.CheckBox()
        Me.TramosFCvigasCB = New System.Windows.Forms.CheckBox()
        Me.SeccionesvigasCB = New System.Windows.Forms.CheckBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.OmitirCotaBeamUD = New System.Windows.Forms.NumericUpDown()
        Me.DistanciaVerticalCotasVigasUD = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.OmitirBarrasVerticalesMallasCB = New System.Windows.Forms.CheckBox()
        Me.OmitirBarrasHorizontalesMallasCB = New System.Windows.Forms.CheckBox()
        Me.ExtensionMallaEBCB = New System.Windows.Forms.CheckBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.AutoSaveInterval = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.FillDiagrams = New System.Windows.Forms.CheckBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Tolerancia2 = New System.Windows.Forms.TextBox()
        Me.SetTolerance = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Tolerancia1 = New System.Windows.Forms.TextBox()
        Me.TempFilesGB = New System.Windows.Forms.GroupBox()
        Me.DeleteFiles = New System.Windows.Forms.Button()
        Me.SetPath = New System.Windows.Forms.Button()
        Me.TempLocationLB = New System.Windows.Forms.Label()
        Me.RutaSysvar = New System.Windows.Forms.TextBox()
        Me.GroupBoxChecks = New System.Windows.Forms.GroupBox()
        Me.CheckStirrupCB = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabControlSettings = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.RadioEjeViga = New System.Windows.Forms.NumericUpDown()
        Me.CajaAEjeViga = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.GanchoenSCB = New System.Windows.Forms.CheckBox()
        Me.MostrarEstribosVigaCB = New System.Windows.Forms.CheckBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.DespieceYesquemaCB = New System.Windows.Forms.CheckBox()
        Me.PrefijoEstriboVigas = New System.Windows.Forms.TextBox()
        Me.SubrayarVigaCB = New System.Windows.Forms.CheckBox()
        Me.HatchVigas = New System.Windows.Forms.CheckBox()
        Me.EscalaSeccionesVigaUD = New System.Windows.Forms.NumericUpDown()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.CajasViga = New System.Windows.Forms.CheckBox()
        Me.Dist1Vigas = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.AlturaCajaViga = New System.Windows.Forms.NumericUpDown()
        Me.SuavizarCajaVigas = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.SuaveVigasUD = New System.Windows.Forms.NumericUpDown()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.TraslaposSinCotaCB = New System.Windows.Forms.CheckBox()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.AcotarAejes = New System.Windows.Forms.RadioButton()
        Me.AcotarA_Apoyos = New System.Windows.Forms.RadioButton()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.CotaApoyoVigaBajoCajaCB = New System.Windows.Forms.RadioButton()
        Me.CotaApoyoVigaSobreCajaCB = New System.Windows.Forms.RadioButton()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.DistanciaCotaATraslapoINFUD = New System.Windows.Forms.NumericUpDown()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.DistanciaCotaATraslapoSUPUD = New System.Windows.Forms.NumericUpDown()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.CotaRefVigasCB = New System.Windows.Forms.CheckBox()
        Me.CotaTraslapoVigasCB = New System.Windows.Forms.CheckBox()
        Me.AcotarLucesApoyosCB = New System.Windows.Forms.CheckBox()
        Me.CajaACotaRefInfUD = New System.Windows.Forms.NumericUpDown()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.CajaACotaRefSupUD = New System.Windows.Forms.NumericUpDown()
        Me.AcotarEjesVigas = New System.Windows.Forms.CheckBox()
        Me.AcotarCoordenadasVigaCB = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.DesfaceEstribosVigasUD = New System.Windows.Forms.NumericUpDown()
        Me.GanchoVigasCB = New System.Windows.Forms.CheckBox()
        Me.GanchoFalsoViga = New System.Windows.Forms.RadioButton()
        Me.GanchoRealViga = New System.Windows.Forms.RadioButton()
        Me.GanchoFalsoVigaUD = New System.Windows.Forms.NumericUpDown()
        Me.EmpalmeVigaSinQuiebre = New System.Windows.Forms.CheckBox()
        Me.SeparacionBarrasVigas = New System.Windows.Forms.NumericUpDown()
        Me.CajaARefSupUD = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CajaARefInfUD = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.C4UD = New System.Windows.Forms.NumericUpDown()
        Me.Actualizar = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LoadTimeBeamsCB = New System.Windows.Forms.ComboBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Ayuda2 = New System.Windows.Forms.Button()
        Me.Defl_Reduction_ValueUD = New System.Windows.Forms.NumericUpDown()
        Me.ReductionDfl_CB = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.C3UD = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.C1UD = New System.Windows.Forms.NumericUpDown()
        Me.C2UD = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ModuloE_Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.PrefijoFilasVigas = New System.Windows.Forms.TextBox()
        Me.ShowRowNBeam = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.FcEsquemaVigasCB = New System.Windows.Forms.CheckBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TraslapoVigasEnEsquema = New System.Windows.Forms.CheckBox()
        Me.RenglonesUpDown = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.BEAMAXIS3 = New System.Windows.Forms.RadioButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.BEAMAXIS1 = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BEAMAXIS2 = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.DistanciaCotaATraslapoUD = New System.Windows.Forms.NumericUpDown()
        Me.AcotarTraslaposCB = New System.Windows.Forms.CheckBox()
        Me.GanchosHaciaUnLado = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.CotaRefNivelColCB = New System.Windows.Forms.CheckBox()
        Me.TextoLongitudGanchos = New System.Windows.Forms.CheckBox()
        Me.SBVerticalesTB = New System.Windows.Forms.NumericUpDown()
        Me.EmpalmeSinQuiebreCOl = New System.Windows.Forms.CheckBox()
        Me.AlternarTextoCol = New System.Windows.Forms.CheckBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TextoEstribos90Cl = New System.Windows.Forms.CheckBox()
        Me.CotasEstribosColCB = New System.Windows.Forms.CheckBox()
        Me.ESTRIBOSCENTROCB = New System.Windows.Forms.CheckBox()
        Me.EstribosNudosCortoCB = New System.Windows.Forms.CheckBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.RadioEjeSeccionUD = New System.Windows.Forms.NumericUpDown()
        Me.SeccionAEjeUD = New System.Windows.Forms.NumericUpDown()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.DistanciaSeccionACotaRefUD = New System.Windows.Forms.NumericUpDown()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.FactorEscalaSeccionCOLUD = New System.Windows.Forms.NumericUpDown()
        Me.DistanciaSeccionACotaExternaUD = New System.Windows.Forms.NumericUpDown()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.EstriboABarraUD = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.ReducirHorizontalMurosUD = New System.Windows.Forms.NumericUpDown()
        Me.ExtensionMallaEBUD = New System.Windows.Forms.NumericUpDown()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.SuplementarioMaxUD = New System.Windows.Forms.NumericUpDown()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.CAJADEMallasCB = New System.Windows.Forms.CheckBox()
        Me.AnchoCajaMallasTB = New System.Windows.Forms.NumericUpDown()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.AnchoCajaSUPLMTB = New System.Windows.Forms.NumericUpDown()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.RadioEncierraTextoUD = New System.Windows.Forms.NumericUpDown()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.EncerrarTextoConvenciones = New System.Windows.Forms.CheckBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.RadioConvAlzadoUD = New System.Windows.Forms.NumericUpDown()
        Me.RadioConvSeccionUD = New System.Windows.Forms.NumericUpDown()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.DistanciaCotaMaterialUD = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.MaterialDerRB = New System.Windows.Forms.RadioButton()
        Me.MaterialIzqRB = New System.Windows.Forms.RadioButton()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.DistanciaCotaSeccionUD = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.SeccionDerRB = New System.Windows.Forms.RadioButton()
        Me.SeccionIzqRB = New System.Windows.Forms.RadioButton()
        Me.Prefijos_label = New System.Windows.Forms.Label()
        Me.Prefijo = New System.Windows.Forms.TextBox()
        Me.AnclajeF = New System.Windows.Forms.NumericUpDown()
        Me.HatchSeccionesVertCB = New System.Windows.Forms.CheckBox()
        Me.EspesorCMCB = New System.Windows.Forms.CheckBox()
        Me.CUBIERTA = New System.Windows.Forms.TextBox()
        Me.IndicativoEspesorTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NOMCUB = New System.Windows.Forms.Label()
        Me.PrefijoMallaTB = New System.Windows.Forms.TextBox()
        Me.CasillasVaciasTB = New System.Windows.Forms.TextBox()
        Me.Niveles2 = New System.Windows.Forms.RadioButton()
        Me.PrefijoMuroTXT = New System.Windows.Forms.TextBox()
        Me.Niveles1 = New System.Windows.Forms.RadioButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.TextoNivelSobreIndicador = New System.Windows.Forms.CheckBox()
        Me.IndicadorNivelCB = New System.Windows.Forms.CheckBox()
        Me.HatchPisoCB = New System.Windows.Forms.CheckBox()
        Me.CustomCB1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.BordeinferiorAlRefuerzoUD = New System.Windows.Forms.NumericUpDown()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.EntreS = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.CajaRefuerzoCB = New System.Windows.Forms.CheckBox()
        Me.AlturaCajaSuperiorUD = New System.Windows.Forms.NumericUpDown()
        Me.DistanciaATitulosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.EspacioCajasTB = New System.Windows.Forms.NumericUpDown()
        Me.AnchoCajaEstribosTB = New System.Windows.Forms.NumericUpDown()
        Me.CNiv = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CAJANIVELESCB = New System.Windows.Forms.CheckBox()
        Me.CAJAINFOCB = New System.Windows.Forms.CheckBox()
        Me.CAJAESTRIBOSCB = New System.Windows.Forms.CheckBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.AnchoRHTB = New System.Windows.Forms.TextBox()
        Me.AnchoEBTB = New System.Windows.Forms.TextBox()
        Me.AnchoMallasTB = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Redondeo_EstriboTB = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Redondeo_SeccTB = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Redondeo_RefTB = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.RedondeoTB = New System.Windows.Forms.TextBox()
        Me.SeccionesCMCB = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.SeparacionTXTvertTB = New System.Windows.Forms.NumericUpDown()
        Me.SeparacionTraslaposTB = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.SeparacionTLB = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ParentesisSectionCB = New System.Windows.Forms.CheckBox()
        Me.IndicativoSeccionTB = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CotaMaterialCantidadTB = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LongCentimetrosCB = New System.Windows.Forms.CheckBox()
        Me.EstribosEnCajonCB = New System.Windows.Forms.CheckBox()
        Me.SeparadorEstriboGanchoTB = New System.Windows.Forms.TextBox()
        Me.LongitudRectaLongitudTotal = New System.Windows.Forms.CheckBox()
        Me.GanchosEnEstribosCB = New System.Windows.Forms.CheckBox()
        Me.PulgadasCB = New System.Windows.Forms.CheckBox()
        Me.NotacionDiamTB = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NotacionLongitudTB = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DiametroEstriboCB = New System.Windows.Forms.CheckBox()
        Me.EstriboUnNivelCB = New System.Windows.Forms.CheckBox()
        Me.IndicativoSeparacionEstribosTB = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NotacionDeEstriboTB = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.NotacionDeGanchoTB = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.STYLEGB = New System.Windows.Forms.GroupBox()
        Me.STYLE1LB = New System.Windows.Forms.ListBox()
        Me.STYLE2LB = New System.Windows.Forms.ListBox()
        Me.LAYERSGB = New System.Windows.Forms.GroupBox()
        Me.LAYERS1LB = New System.Windows.Forms.ListBox()
        Me.LAYERS2LB = New System.Windows.Forms.ListBox()
        Me.KgCM2CB = New System.Windows.Forms.CheckBox()
        Me.HEIGHTSGB = New System.Windows.Forms.GroupBox()
        Me.HEIGHT1LB = New System.Windows.Forms.ListBox()
        Me.HEIGHT2LB = New System.Windows.Forms.ListBox()
        Me.SeparacionCMCB = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GANCHOS_E2LB = New System.Windows.Forms.ListBox()
        Me.GANCHOS_180_2LB = New System.Windows.Forms.ListBox()
        Me.EMPALMES1LB = New System.Windows.Forms.ListBox()
        Me.GANCHOS2LB = New System.Windows.Forms.ListBox()
        Me.EMPALMES3LB = New System.Windows.Forms.ListBox()
        Me.EMPALMES2LB = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Recubrimiento2VigasTB = New System.Windows.Forms.NumericUpDown()
        Me.RecubrimientoMurosTXT = New System.Windows.Forms.NumericUpDown()
        Me.RecubrimientoTXT = New System.Windows.Forms.NumericUpDown()
        Me.RecubrimientoGanchoTB = New System.Windows.Forms.NumericUpDown()
        Me.RecubrimientoVigasTXT = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.TipoBVigas = New System.Windows.Forms.RadioButton()
        Me.TipoAVigas = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CFVD_Muros = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.FyWire = New System.Windows.Forms.NumericUpDown()
        Me.FyTB = New System.Windows.Forms.NumericUpDown()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.MomentAmplificationTB = New System.Windows.Forms.NumericUpDown()
        Me.VertexTB = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Ayuda3 = New System.Windows.Forms.Button()
        Me.MagnificarMMurosCB = New System.Windows.Forms.CheckBox()
        Me.MagnificarMColumnasCB = New System.Windows.Forms.CheckBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Ayuda1 = New System.Windows.Forms.Button()
        Me.OptimizarSecciones = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.OverStrenghtUD = New System.Windows.Forms.NumericUpDown()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.CB_DMI = New System.Windows.Forms.RadioButton()
        Me.CB_DES = New System.Windows.Forms.RadioButton()
        Me.CB_DMO = New System.Windows.Forms.RadioButton()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.phi2TB = New System.Windows.Forms.NumericUpDown()
        Me.phi1TB = New System.Windows.Forms.NumericUpDown()
        Me.ReductionFactor = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.TipoBCol = New System.Windows.Forms.RadioButton()
        Me.TipoACol = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ImprimirGrosorCB = New System.Windows.Forms.CheckBox()
        Me.RestaurarColores = New System.Windows.Forms.Button()
        Me.BarrasAColorCB = New System.Windows.Forms.CheckBox()
        Me.Libreria = New System.Windows.Forms.Button()
        Me.Aplicar = New System.Windows.Forms.Button()
        Me.DG = New System.Windows.Forms.DataGridView()
        Me.Indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LdT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LdC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gancho90 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gancho135 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gancho180 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ldh_DG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColorCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Seismic180CB = New System.Windows.Forms.CheckBox()
        Me.SettingsTab = New System.Windows.Forms.TabControl()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.AlturaFlechaEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnchoFlechaEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmitirCotaBeamUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanciaVerticalCotasVigasUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        CType(Me.AutoSaveInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox41.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TempFilesGB.SuspendLayout()
        Me.GroupBoxChecks.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControlSettings.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        CType(Me.RadioEjeViga, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CajaAEjeViga, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox33.SuspendLayout()
        CType(Me.EscalaSeccionesVigaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox30.SuspendLayout()
        CType(Me.Dist1Vigas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlturaCajaViga, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SuaveVigasUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        CType(Me.DistanciaCotaATraslapoINFUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanciaCotaATraslapoSUPUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CajaACotaRefInfUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CajaACotaRefSupUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        CType(Me.DesfaceEstribosVigasUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GanchoFalsoVigaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparacionBarrasVigas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CajaARefSupUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CajaARefInfUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.C4UD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        CType(Me.Defl_Reduction_ValueUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        CType(Me.C3UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ModuloE_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.RenglonesUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox31.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.DistanciaCotaATraslapoUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBVerticalesTB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.RadioEjeSeccionUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeccionAEjeUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanciaSeccionACotaRefUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FactorEscalaSeccionCOLUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanciaSeccionACotaExternaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EstriboABarraUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox21.SuspendLayout()
        CType(Me.ReducirHorizontalMurosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExtensionMallaEBUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SuplementarioMaxUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnchoCajaMallasTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnchoCajaSUPLMTB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox39.SuspendLayout()
        CType(Me.RadioEncierraTextoUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioConvAlzadoUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioConvSeccionUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox37.SuspendLayout()
        CType(Me.DistanciaCotaMaterialUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox36.SuspendLayout()
        CType(Me.DistanciaCotaSeccionUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnclajeF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.BordeinferiorAlRefuerzoUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntreS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.AlturaCajaSuperiorUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanciaATitulosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EspacioCajasTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnchoCajaEstribosTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CNiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.SeparacionTXTvertTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparacionTraslaposTB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.STYLEGB.SuspendLayout()
        Me.LAYERSGB.SuspendLayout()
        Me.HEIGHTSGB.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Recubrimiento2VigasTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecubrimientoMurosTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecubrimientoTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecubrimientoGanchoTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecubrimientoVigasTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.FyWire, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FyTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MomentAmplificationTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VertexTB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.OverStrenghtUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox32.SuspendLayout()
        CType(Me.phi2TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phi1TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(598, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbrirConfiguracionToolStripMenuItem, Me.GuardarConfiguracionToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        '
        'AbrirConfiguracionToolStripMenuItem
        '
        Me.AbrirConfiguracionToolStripMenuItem.Name = "AbrirConfiguracionToolStripMenuItem"
        Me.AbrirConfiguracionToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.AbrirConfiguracionToolStripMenuItem.Text = "Abrir configuración"
        '
        'GuardarConfiguracionToolStripMenuItem
        '
        Me.GuardarConfiguracionToolStripMenuItem.Name = "GuardarConfiguracionToolStripMenuItem"
        Me.GuardarConfiguracionToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.GuardarConfiguracionToolStripMenuItem.Text = "Guardar configuración"
        '
        'CUSTOMTT
        '
        Me.CUSTOMTT.BackColor = System.Drawing.Color.White
        Me.CUSTOMTT.OwnerDraw = True
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(5, 40)
        Me.Label50.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(186, 19)
        Me.Label50.TabIndex = 2
        Me.Label50.Text = "Recubrimiento al estribo en vigas (m)"
        Me.CUSTOMTT.SetToolTip(Me.Label50, "R1")
        '
        'RecubrimientoGanchoLB
        '
        Me.RecubrimientoGanchoLB.Location = New System.Drawing.Point(302, 46)
        Me.RecubrimientoGanchoLB.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RecubrimientoGanchoLB.Name = "RecubrimientoGanchoLB"
        Me.RecubrimientoGanchoLB.Size = New System.Drawing.Size(140, 26)
        Me.RecubrimientoGanchoLB.TabIndex = 4
        Me.RecubrimientoGanchoLB.Text = "Recubrimiento al gancho en elementos verticales (m)"
        Me.CUSTOMTT.SetToolTip(Me.RecubrimientoGanchoLB, "R2")
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(302, 26)
        Me.Label59.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(192, 16)
        Me.Label59.TabIndex = 6
        Me.Label59.Text = "Recubrimiento al gancho en vigas (m)"
        Me.CUSTOMTT.SetToolTip(Me.Label59, "R3")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(5, 18)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(206, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Recubrimiento al estribo en columnas (m)"
        Me.CUSTOMTT.SetToolTip(Me.Label14, "R1")
        '
        'AlturaFlechaEstribosUD
        '
        Me.AlturaFlechaEstribosUD.DecimalPlaces = 3
        Me.AlturaFlechaEstribosUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AlturaFlechaEstribosUD.Location = New System.Drawing.Point(416, 91)
        Me.AlturaFlechaEstribosUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AlturaFlechaEstribosUD.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.AlturaFlechaEstribosUD.Name = "AlturaFlechaEstribosUD"
        Me.AlturaFlechaEstribosUD.Size = New System.Drawing.Size(68, 20)
        Me.AlturaFlechaEstribosUD.TabIndex = 80
        Me.CUSTOMTT.SetToolTip(Me.AlturaFlechaEstribosUD, "A2")
        Me.AlturaFlechaEstribosUD.Value = New Decimal(New Integer() {75, 0, 0, 196608})
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(278, 88)
        Me.Label58.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(134, 26)
        Me.Label58.TabIndex = 79
        Me.Label58.Text = "Altura de flecha de la cota de estribos (m)"
        Me.CUSTOMTT.SetToolTip(Me.Label58, "A2")
        '
        'AnchoFlechaEstribosUD
        '
        Me.AnchoFlechaEstribosUD.DecimalPlaces = 3
        Me.AnchoFlechaEstribosUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.AnchoFlechaEstribosUD.Location = New System.Drawing.Point(215, 47)
        Me.AnchoFlechaEstribosUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AnchoFlechaEstribosUD.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.AnchoFlechaEstribosUD.Name = "AnchoFlechaEstribosUD"
        Me.AnchoFlechaEstribosUD.Size = New System.Drawing.Size(79, 20)
        Me.AnchoFlechaEstribosUD.TabIndex = 105
        Me.CUSTOMTT.SetToolTip(Me.AnchoFlechaEstribosUD, "A1")
        Me.AnchoFlechaEstribosUD.Value = New Decimal(New Integer() {75, 0, 0, 196608})
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(3, 50)
        Me.Label68.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(206, 13)
        Me.Label68.TabIndex = 104
        Me.Label68.Text = "Ancho de flecha de la cota de estribos (m)"
        Me.CUSTOMTT.SetToolTip(Me.Label68, "A1")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(51, 17)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(151, 26)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "εcr (Deformación unitaria de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ruptura a tensión del concreto)"
        Me.ToolTip1.SetToolTip(Me.Label26, "Deformación unitaria de ruptura " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a tensión del concreto (fcr/Ec)")
        '
        'LLDefl_CB
        '
        Me.LLDefl_CB.AutoSize = True
        Me.LLDefl_CB.Checked = True
        Me.LLDefl_CB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LLDefl_CB.Location = New System.Drawing.Point(7, 18)
        Me.LLDefl_CB.Name = "LLDefl_CB"
        Me.LLDefl_CB.Size = New System.Drawing.Size(292, 17)
        Me.LLDefl_CB.TabIndex = 0
        Me.LLDefl_CB.Text = "Calcular posterior a la deflexión debida a la carga muerta"
        Me.ToolTip1.SetToolTip(Me.LLDefl_CB, "Si se marca las deflexiones debidas a la carga viva se " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "calcularán con la inercia efectiva poster" & _
        "ior a la deflexión" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "debida a la carga muerta")
        Me.LLDefl_CB.UseVisualStyleBackColor = True
        '
        'TramosFCvigasCB
        '
        Me.TramosFCvigasCB.AutoSize = True
        Me.TramosFCvigasCB.Location = New System.Drawing.Point(6, 19)
        Me.TramosFCvigasCB.Name = "TramosFCvigasCB"
        Me.TramosFCvigasCB.Size = New System.Drawing.Size(121, 17)
        Me.TramosFCvigasCB.TabIndex = 3
        Me.TramosFCvigasCB.Text = "Indicar tramos de f'c"
        Me.ToolTip1.SetToolTip(Me.TramosFCvigasCB, "Muestra/Oculta el número de tramos que " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "comparten el material a lo largo de l" & _
        "a viga")
        Me.TramosFCvigasCB.UseVisualStyleBackColor = True
        '
        'SeccionesvigasCB
        '
        Me.SeccionesvigasCB.AutoSize = True
        Me.SeccionesvigasCB.Location = New System.Drawing.Point(128, 19)
        Me.SeccionesvigasCB.Name = "SeccionesvigasCB"
        Me.SeccionesvigasCB.Size = New System.Drawing.Size(127, 17)
        Me.SeccionesvigasCB.TabIndex = 7
        Me.SeccionesvigasCB.Text = "Indicativo de sección"
        Me.ToolTip1.SetToolTip(Me.SeccionesvigasCB, "Si se desactiva se ignorará el indicativo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de sección especificado en la pestaña" & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Capas, notaciones y separaciones gráficas")
        Me.SeccionesvigasCB.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(398, 187)
        Me.Label53.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(88, 26)
        Me.Label53.TabIndex = 4
        Me.Label53.Text = "Distancia vertical entre cotas (m)"
        Me.ToolTip1.SetToolTip(Me.Label53, "Es la distancia libre que hay entre la caja de la viga " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y la cota de vanos y apoyos. Las co" & _
        "tas de material" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y sección tendrán esta misma separación")
        '
        'OmitirCotaBeamUD
        '
        Me.OmitirCotaBeamUD.DecimalPlaces = 2
        Me.OmitirCotaBeamUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.OmitirCotaBeamUD.Location = New System.Drawing.Point(491, 155)
        Me.OmitirCotaBeamUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.OmitirCotaBeamUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.OmitirCotaBeamUD.Name = "OmitirCotaBeamUD"
        Me.OmitirCotaBeamUD.Size = New System.Drawing.Size(61, 20)
        Me.OmitirCotaBeamUD.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.OmitirCotaBeamUD, "Es la distancia libre que hay entre la caja de la viga " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y la cota de vanos y apoyos. Las co" & _
        "tas de material" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y sección tendrán esta misma separación")
        Me.OmitirCotaBeamUD.Value = New Decimal(New Integer() {3, 0, 0, 131072})
        '
        'DistanciaVerticalCotasVigasUD
        '
        Me.DistanciaVerticalCotasVigasUD.DecimalPlaces = 2
        Me.DistanciaVerticalCotasVigasUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.DistanciaVerticalCotasVigasUD.Location = New System.Drawing.Point(491, 191)
        Me.DistanciaVerticalCotasVigasUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.DistanciaVerticalCotasVigasUD.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.DistanciaVerticalCotasVigasUD.Name = "DistanciaVerticalCotasVigasUD"
        Me.DistanciaVerticalCotasVigasUD.Size = New System.Drawing.Size(61, 20)
        Me.DistanciaVerticalCotasVigasUD.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.DistanciaVerticalCotasVigasUD, "Es la distancia libre que hay entre la caja de la viga " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y la cota de vanos y apoyos. Las co" & _
        "tas de material" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y sección tendrán esta misma separación")
        Me.DistanciaVerticalCotasVigasUD.Value = New Decimal(New Integer() {35, 0, 0, 131072})
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(275, 20)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(89, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Altura de caja (m)"
        Me.ToolTip1.SetToolTip(Me.Label28, "Es la altura de la caja contenedora de la viga")
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(50, 18)
        Me.Label47.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(143, 26)
        Me.Label47.TabIndex = 2
        Me.Label47.Text = "Radio del círculo que encierra los ejes de vigas (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ToolTip1.SetToolTip(Me.Label47, "Radio del círculo que encierra " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "el eje de cajas (m) ")
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(275, 25)
        Me.Label51.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(145, 13)
        Me.Label51.TabIndex = 4
        Me.Label51.Text = "Distancia de la caja al eje (m)"
        Me.ToolTip1.SetToolTip(Me.Label51, "Distancia que hay desde la caja al nombre del eje")
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(48, 221)
        Me.Label79.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(85, 26)
        Me.Label79.TabIndex = 17
        Me.Label79.Text = "Separador texto " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "estribo y gancho"
        Me.ToolTip1.SetToolTip(Me.Label79, "Caracter entre notación de estribo y notación de gancho" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ejemplo: 30E#3&30g#3 el caracter " & _
        """&"" es el separador")
        '
        'OmitirBarrasVerticalesMallasCB
        '
        Me.OmitirBarrasVerticalesMallasCB.AutoSize = True
        Me.OmitirBarrasVerticalesMallasCB.Checked = True
        Me.OmitirBarrasVerticalesMallasCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OmitirBarrasVerticalesMallasCB.Location = New System.Drawing.Point(8, 143)
        Me.OmitirBarrasVerticalesMallasCB.Name = "OmitirBarrasVerticalesMallasCB"
        Me.OmitirBarrasVerticalesMallasCB.Size = New System.Drawing.Size(270, 17)
        Me.OmitirBarrasVerticalesMallasCB.TabIndex = 112
        Me.OmitirBarrasVerticalesMallasCB.Text = "Omitir barras verticales en los ganchos de las mallas"
        Me.ToolTip1.SetToolTip(Me.OmitirBarrasVerticalesMallasCB, "No contabiliza las barras verticales de las mallas que se encuentren en los ganche" & _
        "s de las barras horizontales (afecta las cantidades)")
        Me.OmitirBarrasVerticalesMallasCB.UseVisualStyleBackColor = True
        '
        'OmitirBarrasHorizontalesMallasCB
        '
        Me.OmitirBarrasHorizontalesMallasCB.AutoSize = True
        Me.OmitirBarrasHorizontalesMallasCB.Checked = True
        Me.OmitirBarrasHorizontalesMallasCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OmitirBarrasHorizontalesMallasCB.Location = New System.Drawing.Point(295, 143)
        Me.OmitirBarrasHorizontalesMallasCB.Name = "OmitirBarrasHorizontalesMallasCB"
        Me.OmitirBarrasHorizontalesMallasCB.Size = New System.Drawing.Size(282, 17)
        Me.OmitirBarrasHorizontalesMallasCB.TabIndex = 113
        Me.OmitirBarrasHorizontalesMallasCB.Text = "Omitir barras horizontales en los traslapos de las mallas"
        Me.ToolTip1.SetToolTip(Me.OmitirBarrasHorizontalesMallasCB, "No contabiliza las barras verticales de las mallas que se encuentren en los ganche" & _
        "s de las barras horizontales (afecta las cantidades)")
        Me.OmitirBarrasHorizontalesMallasCB.UseVisualStyleBackColor = True
        '
        'ExtensionMallaEBCB
        '
        Me.ExtensionMallaEBCB.AutoSize = True
        Me.ExtensionMallaEBCB.Checked = True
        Me.ExtensionMallaEBCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ExtensionMallaEBCB.Location = New System.Drawing.Point(8, 119)
        Me.ExtensionMallaEBCB.Name = "ExtensionMallaEBCB"
        Me.ExtensionMallaEBCB.Size = New System.Drawing.Size(408, 17)
        Me.ExtensionMallaEBCB.TabIndex = 116
        Me.ExtensionMallaEBCB.Text = "Extender refuerzo horizontal de malla en elementos de borde una distancia de (m)"
        Me.ToolTip1.SetToolTip(Me.ExtensionMallaEBCB, "No contabiliza las barras verticales de las mallas que se encuentren en los ganche" & _
        "s de las barras horizontales (afecta las cantidades)")
        Me.ExtensionMallaEBCB.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(398, 153)
        Me.Label54.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(85, 26)
        Me.Label54.TabIndex = 8
        Me.Label54.Text = "Omitir cotas menores que (m)"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox23)
        Me.TabPage5.Controls.Add(Me.GroupBox41)
        Me.TabPage5.Controls.Add(Me.GroupBox20)
        Me.TabPage5.Controls.Add(Me.TempFilesGB)
        Me.TabPage5.Controls.Add(Me.GroupBoxChecks)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(590, 693)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Otros valores"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Label76)
        Me.GroupBox23.Controls.Add(Me.AutoSaveInterval)
        Me.GroupBox23.Location = New System.Drawing.Point(8, 100)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(223, 59)
        Me.GroupBox23.TabIndex = 7
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Autoguardado"
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(6, 25)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(138, 18)
        Me.Label76.TabIndex = 9
        Me.Label76.Text = "Intervalo de guardado (min)"
        '
        'AutoSaveInterval
        '
        Me.AutoSaveInterval.Location = New System.Drawing.Point(150, 24)
        Me.AutoSaveInterval.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.AutoSaveInterval.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.AutoSaveInterval.Name = "AutoSaveInterval"
        Me.AutoSaveInterval.Size = New System.Drawing.Size(63, 20)
        Me.AutoSaveInterval.TabIndex = 8
        Me.AutoSaveInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.FillDiagrams)
        Me.GroupBox41.Location = New System.Drawing.Point(237, 6)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(111, 88)
        Me.GroupBox41.TabIndex = 6
        Me.GroupBox41.TabStop = False
        Me.GroupBox41.Text = "Diagramas"
        '
        'FillDiagrams
        '
        Me.FillDiagrams.AutoSize = True
        Me.FillDiagrams.Checked = True
        Me.FillDiagrams.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FillDiagrams.Location = New System.Drawing.Point(17, 28)
        Me.FillDiagrams.Name = "FillDiagrams"
        Me.FillDiagrams.Size = New System.Drawing.Size(74, 30)
        Me.FillDiagrams.TabIndex = 7
        Me.FillDiagrams.Text = "Sombrear " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "diagramas"
        Me.FillDiagrams.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label37)
        Me.GroupBox20.Controls.Add(Me.Tolerancia2)
        Me.GroupBox20.Controls.Add(Me.SetTolerance)
        Me.GroupBox20.Controls.Add(Me.Label35)
        Me.GroupBox20.Controls.Add(Me.Tolerancia1)
        Me.GroupBox20.Location = New System.Drawing.Point(354, 6)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(222, 88)
        Me.GroupBox20.TabIndex = 5
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Tolerancias (% de aceptación)"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(5, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(107, 18)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "Refuerzo transversal:"
        '
        'Tolerancia2
        '
        Me.Tolerancia2.Location = New System.Drawing.Point(168, 38)
        Me.Tolerancia2.Name = "Tolerancia2"
        Me.Tolerancia2.Size = New System.Drawing.Size(45, 20)
        Me.Tolerancia2.TabIndex = 1
        Me.Tolerancia2.Text = "94"
        Me.Tolerancia2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SetTolerance
        '
        Me.SetTolerance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SetTolerance.Location = New System.Drawing.Point(70, 59)
        Me.SetTolerance.Name = "SetTolerance"
        Me.SetTolerance.Size = New System.Drawing.Size(86, 23)
        Me.SetTolerance.TabIndex = 2
        Me.SetTolerance.Text = "Establecer"
        Me.SetTolerance.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(93, 19)
        Me.Label35.TabIndex = 47
        Me.Label35.Text = "Refuerzo vertical:"
        '
        'Tolerancia1
        '
        Me.Tolerancia1.Location = New System.Drawing.Point(168, 15)
        Me.Tolerancia1.Name = "Tolerancia1"
        Me.Tolerancia1.Size = New System.Drawing.Size(45, 20)
        Me.Tolerancia1.TabIndex = 0
        Me.Tolerancia1.Text = "96"
        Me.Tolerancia1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TempFilesGB
        '
        Me.TempFilesGB.Controls.Add(Me.DeleteFiles)
        Me.TempFilesGB.Controls.Add(Me.SetPath)
        Me.TempFilesGB.Controls.Add(Me.TempLocationLB)
        Me.TempFilesGB.Controls.Add(Me.RutaSysvar)
        Me.TempFilesGB.Location = New System.Drawing.Point(8, 6)
        Me.TempFilesGB.Name = "TempFilesGB"
        Me.TempFilesGB.Size = New System.Drawing.Size(223, 88)
        Me.TempFilesGB.TabIndex = 4
        Me.TempFilesGB.TabStop = False
        Me.TempFilesGB.Text = "Archivos temporales"
        '
        'DeleteFiles
        '
        Me.DeleteFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DeleteFiles.Location = New System.Drawing.Point(87, 59)
        Me.DeleteFiles.Name = "DeleteFiles"
        Me.DeleteFiles.Size = New System.Drawing.Size(111, 23)
        Me.DeleteFiles.TabIndex = 3
        Me.DeleteFiles.Text = "Eliminar archivos"
        Me.DeleteFiles.UseVisualStyleBackColor = True
        '
        'SetPath
        '
        Me.SetPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SetPath.Location = New System.Drawing.Point(6, 59)
        Me.SetPath.Name = "SetPath"
        Me.SetPath.Size = New System.Drawing.Size(75, 23)
        Me.SetPath.TabIndex = 2
        Me.SetPath.Text = "Establecer ruta"
        Me.SetPath.UseVisualStyleBackColor = True
        '
        'TempLocationLB
        '
        Me.TempLocationLB.Location = New System.Drawing.Point(6, 15)
        Me.TempLocationLB.Name = "TempLocationLB"
        Me.TempLocationLB.Size = New System.Drawing.Size(131, 14)
        Me.TempLocationLB.TabIndex = 0
        Me.TempLocationLB.Text = "Ruta archivos temporales:"
        '
        'RutaSysvar
        '
        Me.RutaSysvar.Location = New System.Drawing.Point(6, 33)
        Me.RutaSysvar.Name = "RutaSysvar"
        Me.RutaSysvar.Size = New System.Drawing.Size(207, 20)
        Me.RutaSysvar.TabIndex = 1
        '
        'GroupBoxChecks
        '
        Me.GroupBoxChecks.Controls.Add(Me.CheckStirrupCB)
        Me.GroupBoxChecks.Location = New System.Drawing.Point(363, 224)
        Me.GroupBoxChecks.Name = "GroupBoxChecks"
        Me.GroupBoxChecks.Size = New System.Drawing.Size(132, 88)
        Me.GroupBoxChecks.TabIndex = 3
        Me.GroupBoxChecks.TabStop = False
        Me.GroupBoxChecks.Text = "Verificaciones automáticas"
        Me.GroupBoxChecks.Visible = False
        '
        'CheckStirrupCB
        '
        Me.CheckStirrupCB.AutoSize = True
        Me.CheckStirrupCB.Checked = True
        Me.CheckStirrupCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckStirrupCB.Location = New System.Drawing.Point(6, 33)
        Me.CheckStirrupCB.Name = "CheckStirrupCB"
        Me.CheckStirrupCB.Size = New System.Drawing.Size(111, 43)
        Me.CheckStirrupCB.TabIndex = 0
        Me.CheckStirrupCB.Text = "Calcular cantidad " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de estribos en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "columnas"
        Me.CheckStirrupCB.UseVisualStyleBackColor = True
        Me.CheckStirrupCB.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Controls.Add(Me.TabControlSettings)
        Me.TabPage3.Controls.Add(Me.GroupBox17)
        Me.TabPage3.Controls.Add(Me.GroupBox16)
        Me.TabPage3.Controls.Add(Me.GroupBox15)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(590, 693)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Vigas"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabControlSettings
        '
        Me.TabControlSettings.Controls.Add(Me.TabPage7)
        Me.TabControlSettings.Controls.Add(Me.TabPage8)
        Me.TabControlSettings.Controls.Add(Me.TabPage6)
        Me.TabControlSettings.Location = New System.Drawing.Point(3, 376)
        Me.TabControlSettings.Name = "TabControlSettings"
        Me.TabControlSettings.SelectedIndex = 0
        Me.TabControlSettings.Size = New System.Drawing.Size(578, 314)
        Me.TabControlSettings.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox44)
        Me.TabPage7.Controls.Add(Me.GroupBox33)
        Me.TabPage7.Controls.Add(Me.GroupBox30)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(570, 288)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Presentación general DXF"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.Label47)
        Me.GroupBox44.Controls.Add(Me.RadioEjeViga)
        Me.GroupBox44.Controls.Add(Me.CajaAEjeViga)
        Me.GroupBox44.Controls.Add(Me.Label51)
        Me.GroupBox44.Location = New System.Drawing.Point(5, 229)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(559, 53)
        Me.GroupBox44.TabIndex = 9
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "Ejes"
        '
        'RadioEjeViga
        '
        Me.RadioEjeViga.DecimalPlaces = 2
        Me.RadioEjeViga.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RadioEjeViga.Location = New System.Drawing.Point(204, 23)
        Me.RadioEjeViga.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.RadioEjeViga.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RadioEjeViga.Name = "RadioEjeViga"
        Me.RadioEjeViga.Size = New System.Drawing.Size(66, 20)
        Me.RadioEjeViga.TabIndex = 3
        Me.RadioEjeViga.Value = New Decimal(New Integer() {29, 0, 0, 131072})
        '
        'CajaAEjeViga
        '
        Me.CajaAEjeViga.DecimalPlaces = 2
        Me.CajaAEjeViga.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.CajaAEjeViga.Location = New System.Drawing.Point(431, 23)
        Me.CajaAEjeViga.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.CajaAEjeViga.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.CajaAEjeViga.Name = "CajaAEjeViga"
        Me.CajaAEjeViga.Size = New System.Drawing.Size(68, 20)
        Me.CajaAEjeViga.TabIndex = 5
        Me.CajaAEjeViga.Value = New Decimal(New Integer() {4, 0, 0, 65536})
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.GanchoenSCB)
        Me.GroupBox33.Controls.Add(Me.MostrarEstribosVigaCB)
        Me.GroupBox33.Controls.Add(Me.AlturaFlechaEstribosUD)
        Me.GroupBox33.Controls.Add(Me.Label66)
        Me.GroupBox33.Controls.Add(Me.DespieceYesquemaCB)
        Me.GroupBox33.Controls.Add(Me.PrefijoEstriboVigas)
        Me.GroupBox33.Controls.Add(Me.Label58)
        Me.GroupBox33.Controls.Add(Me.SubrayarVigaCB)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
