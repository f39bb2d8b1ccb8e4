' Layout of the main window: creates every control that FormularioPpal's designer pieces and
' FormularioPpal.AddedControls.Designer.vb declare. The beam panel (BeamMainTab) is FloatControl's own layout,
' joined in InitializeBeamPanel.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormularioPpal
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RibbonStrucaxis = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucauxline = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel34 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonButton10 = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucaddbeam = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucaddcol = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton17 = New System.Windows.Forms.RibbonButton()
        Me.TS_Snap_End = New System.Windows.Forms.ToolStripButton()
        Me.TS_Snap_Perp = New System.Windows.Forms.ToolStripButton()
        Me.TS_Snap_Mid = New System.Windows.Forms.ToolStripButton()
        Me.TS_Snap_Inter = New System.Windows.Forms.ToolStripButton()
        Me.TS_Snap_Center = New System.Windows.Forms.ToolStripButton()
        Me.TS_LabelStruc_General = New System.Windows.Forms.ToolStripLabel()
        Me.RibbonStruclevels = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator36 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonStructaddwall = New System.Windows.Forms.RibbonButton()
        Me.RibbonStructaddfloor = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel37 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonStrucmove = New System.Windows.Forms.RibbonButton()
        Me.Ribbonstruccopy = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucmirror = New System.Windows.Forms.RibbonButton()
        Me.RibbonStructrim = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucscale = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucerase = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator37 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonButton29 = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucaddcut = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel38 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonStrucSelecc = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator38 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonStrucSections = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator33 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonStrucdivide = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucjoin = New System.Windows.Forms.RibbonButton()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStrucLabels = New System.Windows.Forms.ToolStripButton()
        Me.RibbonStrucverticalsections = New System.Windows.Forms.RibbonButton()
        Me.RibbonStruchorizontalsections = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator34 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonStrucsteelsections = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucmaterials = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator39 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonStrucselectbypick = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucselectbybox = New System.Windows.Forms.RibbonButton()
        Me.ToolTipStrucHighlightPreSeleccion = New System.Windows.Forms.ToolStripButton()
        Me.RibbonSeparator40 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonStrucmeasure = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucaddaligneddim = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucaddlineardim = New System.Windows.Forms.RibbonButton()
        Me.ToolStripButtonVertex = New System.Windows.Forms.ToolStripButton()
        Me.EstructuraMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RibbonStruccancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.RibbonStrucselectbypick2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParaTB = New System.Windows.Forms.TextBox()
        Me.HideLateralMenu2 = New System.Windows.Forms.Button()
        Me.MensajeNuevo = New System.Windows.Forms.Label()
        Me.SendMail = New System.Windows.Forms.Button()
        Me.AbrirArchivosAutoS = New System.Windows.Forms.Label()
        Me.AbrirEditorDibujo = New System.Windows.Forms.Label()
        Me.AbrirDisenador = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GuardarComo = New System.Windows.Forms.Label()
        Me.Guardar = New System.Windows.Forms.Label()
        Me.Abrir = New System.Windows.Forms.Label()
        Me.Opciones = New System.Windows.Forms.Label()
        Me.BuscarActualizaciones = New System.Windows.Forms.Label()
        Me.Cuenta = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.ArchivosRecientes = New System.Windows.Forms.Label()
        Me.CargarDesde = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Etabs1317 = New System.Windows.Forms.Label()
        Me.Etabs18 = New System.Windows.Forms.Label()
        Me.RCB = New System.Windows.Forms.Label()
        Me.Midas19 = New System.Windows.Forms.Label()
        Me.SAP22 = New System.Windows.Forms.Label()
        Me.Etabs20 = New System.Windows.Forms.Label()
        Me.Etabs19 = New System.Windows.Forms.Label()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.BackToMain = New System.Windows.Forms.Button()
        Me.AccPlanST = New System.Windows.Forms.Label()
        Me.AccPlan = New System.Windows.Forms.Label()
        Me.AccCorreo = New System.Windows.Forms.Label()
        Me.AccNombre = New System.Windows.Forms.Label()
        Me.AccExpira = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.MoverEstribosCol = New System.Windows.Forms.Button()
        Me.RibbonCombo = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator12 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonLabel3 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonPeso2 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonItemGroup3 = New System.Windows.Forms.RibbonItemGroup()
        Me.RibbonActualizarPeso2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPesoDetalle2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonCombo2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator13 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonLabel2 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonPeso1 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonItemGroup4 = New System.Windows.Forms.RibbonItemGroup()
        Me.RibbonActualizarPeso1 = New System.Windows.Forms.RibbonButton()
        Me.BeamPlan = New draraTro.CustomPanel()
        Me.PlantaVigasMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.JoinBeams2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdicionarEjesCentradosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator67 = New System.Windows.Forms.ToolStripSeparator()
        Me.DividirVanoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarApoyoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RibbonButton1 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton2 = New System.Windows.Forms.RibbonButton()
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonOrbMenuItem1 = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonDESIGNER = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonSave = New System.Windows.Forms.RibbonButton()
        Me.RibbonSaveAs = New System.Windows.Forms.RibbonButton()
        Me.RibbonOpen = New System.Windows.Forms.RibbonButton()
        Me.RibbonUndo = New System.Windows.Forms.RibbonButton()
        Me.RibbonRedo = New System.Windows.Forms.RibbonButton()
        Me.RibbonCim = New System.Windows.Forms.RibbonTab()
        Me.RibbonTabELHOR = New System.Windows.Forms.RibbonTab()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonOrbMenuItem3 = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonOrbOptionButton1 = New System.Windows.Forms.RibbonOrbOptionButton()
        Me.RibbonTabPPal = New System.Windows.Forms.RibbonTab()
        Me.RibbonRCB_COL = New System.Windows.Forms.RibbonButton()
        Me.RibbonETABS_COL = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonAlvenex = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator2 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonManual = New System.Windows.Forms.RibbonButton()
        Me.RibbonButtonList1 = New System.Windows.Forms.RibbonButtonList()
        Me.RibbonButtonList2 = New System.Windows.Forms.RibbonButtonList()
        Me.RibbonButton5 = New System.Windows.Forms.RibbonButton()
        Me.RibbonVideos = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator3 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonTOS = New System.Windows.Forms.RibbonButton()
        Me.RibbonDescriptionMenuItem1 = New System.Windows.Forms.RibbonDescriptionMenuItem()
        Me.RibbonDataT = New System.Windows.Forms.RibbonButton()
        Me.RibbonHide = New System.Windows.Forms.RibbonButton()
        Me.RibbonAutoSaveFolder = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonDescriptionMenuItem2 = New System.Windows.Forms.RibbonDescriptionMenuItem()
        Me.RibbonPanel6 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonAumentarEscalaViga = New System.Windows.Forms.RibbonButton()
        Me.EsquemaColumnasPanel = New draraTro.CustomPanel()
        Me.ColGeomDG = New System.Windows.Forms.DataGridView()
        Me.EstribosColumnasDG = New System.Windows.Forms.DataGridView()
        Me.RibbonTabELVER = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel19 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonHideColPlan = New System.Windows.Forms.RibbonButton()
        Me.RibbonSwitchColPlan = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel20 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonZinColPlan = New System.Windows.Forms.RibbonButton()
        Me.RibbonZoutColPlan = New System.Windows.Forms.RibbonButton()
        Me.RibbonZextColPlan = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel21 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonAumentarEscalaCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonReducirEscalaCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel23 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonColActual = New System.Windows.Forms.RibbonComboBox()
        Me.RibbonCambiarNombreCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel22 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonAddCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel24 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonGrupoColActual = New System.Windows.Forms.RibbonComboBox()
        Me.RibbonAgruparColumna = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel25 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonColYCoordLB = New System.Windows.Forms.RibbonLabel()
        Me.RibbonPanel26 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonColSeccion = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel27 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonColDXF = New System.Windows.Forms.RibbonButton()
        Me.RibbonDisCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonDeleteCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonDCcolumn = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator18 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonDisenoColumna = New System.Windows.Forms.RibbonButton()
        Me.RibbonDisCortanteCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonPrintCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonPrintAllCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator4 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonCantidadesCol = New System.Windows.Forms.RibbonButton()
        Me.ClickDerechoEsquemaCol = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripAnadirPisoArriba = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripEliminarPisoCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEliminarVigaCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.AceroT2ColumnasPanel = New draraTro.CustomPanel()
        Me.CantidadColUD = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.RibbonButton3D1 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton3D2 = New System.Windows.Forms.RibbonButton()
        Me.RefLongColumnasMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarOcultarBordesDeEstribosTSCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AgregarEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MostrarEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DuplicarEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentrarEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.UbicarArribaEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicarAbajoEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeCentroBordeColToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentroColToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminarTodoEstriboColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.AgregarRefuerzoColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.MostrarEnCuadroRefuerzoColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.DuplicarRefColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarRefColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentrarRefColToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.Gancho90InfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gancho90SupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnclarAbajoToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnclarArribaToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.RemoveColBeam = New System.Windows.Forms.Button()
        Me.RibbonRefLongCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonRefTransCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator14 = New System.Windows.Forms.RibbonSeparator()
        Me.PlantaColumnasMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AbrirEnNuevaVentanaPlantaCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonsSOLI_COL = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator15 = New System.Windows.Forms.RibbonSeparator()
        Me.EditarCoordenadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AceroTransversalColocado2Lb = New System.Windows.Forms.Label()
        Me.AceroTransversalRequerido2Lb = New System.Windows.Forms.Label()
        Me.ColumnContainer = New draraTro.CustomPanel()
        Me.ColumnPlan = New draraTro.CustomPanel()
        Me.EscalaDeformadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarNombresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarEjesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarPisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditarEjesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarEjesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonSap22 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel5 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel7 = New System.Windows.Forms.RibbonPanel()
        Me.BarraColUD = New draraTro.CustomUD()
        Me.DiametroGanchoColUD = New draraTro.CustomUD()
        Me.DiametroEstriboColUD = New draraTro.CustomUD()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TabControlFun = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AddComboZAP = New System.Windows.Forms.Button()
        Me.RemoveComboZAP = New System.Windows.Forms.Button()
        Me.EsquemaZap = New System.Windows.Forms.Button()
        Me.RestComboZAP = New System.Windows.Forms.Button()
        Me.AplicarZap = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Ss2_Zap_UD = New System.Windows.Forms.NumericUpDown()
        Me.Ss1_Zap_UD = New System.Windows.Forms.NumericUpDown()
        Me.Si2_Zap_UD = New System.Windows.Forms.NumericUpDown()
        Me.Si1_Zap_UD = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DGZ = New System.Windows.Forms.DataGridView()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.EquilibrioM_ZapAyuda = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.MyZap_UD = New System.Windows.Forms.NumericUpDown()
        Me.EquilibrioMyCB = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.MxZap_UD = New System.Windows.Forms.NumericUpDown()
        Me.EquilibrioMxCB = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.RefuerzoZapB_LB = New System.Windows.Forms.Label()
        Me.RefuerzoZapL_LB = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.PunzonamientoZpLB = New System.Windows.Forms.Label()
        Me.CortanteZapLB = New System.Windows.Forms.Label()
        Me.EsfuerzosZapLB = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.PED_ZAP_UD = New System.Windows.Forms.NumericUpDown()
        Me.CiclopeoZapUD = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LargoZapUD = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.BaseZapUD = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.FC_PED_UD = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.FC_ZapUD = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.AlturaZapUD = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Consola = New System.Windows.Forms.RichTextBox()
        Me.AceroT1ColumnasPanel = New draraTro.CustomPanel()
        Me.ColMainTab = New System.Windows.Forms.TabControl()
        Me.UbicarSup_estribo = New System.Windows.Forms.Button()
        Me.UbicarInf_estribo = New System.Windows.Forms.Button()
        Me.CentrarEstribosCol = New System.Windows.Forms.Button()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Ribbon3DCim = New System.Windows.Forms.RibbonButton()
        Me.RibbonZoomin_Cim = New System.Windows.Forms.RibbonButton()
        Me.RibbonZoomOut_Cim = New System.Windows.Forms.RibbonButton()
        Me.RibbonZoomExt__Cim = New System.Windows.Forms.RibbonButton()
        Me.RibbonCrearCim = New System.Windows.Forms.RibbonButton()
        Me.RibbonAsignarCim = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton20 = New System.Windows.Forms.RibbonButton()
        Me.RibbonCombServFun = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton22 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel15 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonLabel1 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonFunActual = New System.Windows.Forms.RibbonLabel()
        Me.Rs2Zap_DUP = New draraTro.CustomUD()
        Me.Rs1Zap_DUP = New draraTro.CustomUD()
        Me.Ri2Zap_DUP = New draraTro.CustomUD()
        Me.Ri1Zap_DUP = New draraTro.CustomUD()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.MxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MyCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AxialCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mx2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.My2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PzPeso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Caso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EsfMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RibbonVersion = New System.Windows.Forms.RibbonButton()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiamGancho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RibbonSeparator6 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonBeamAutoDesign = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator5 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonVersionPanel = New System.Windows.Forms.RibbonPanel()
        Me.RibbonVersionLabel = New System.Windows.Forms.RibbonLabel()
        Me.MoverEstribosViga = New System.Windows.Forms.Button()
        Me.EditarTodasCoordenadasVigas = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonPrintAllWalls = New System.Windows.Forms.RibbonButton()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Seccion = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RibbonVigaActual = New System.Windows.Forms.RibbonComboBox()
        Me.RibbonCF_EstaCol = New System.Windows.Forms.RibbonButton()
        Me.RibbonCF_TodasCol = New System.Windows.Forms.RibbonButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeleccionMultipleDeVigasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonReplicarEspacioDeTrabajo = New System.Windows.Forms.RibbonButton()
        Me.RibbonEspacioDeTrabajoVigas = New System.Windows.Forms.RibbonButton()
        Me.RibbonCopiarAlRango = New System.Windows.Forms.RibbonButton()
        Me.RibbonETABS_COL19 = New System.Windows.Forms.RibbonButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonPanel29 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonButtonList3 = New System.Windows.Forms.RibbonButtonList()
        Me.RibbonItemGroup1 = New System.Windows.Forms.RibbonItemGroup()
        Me.RibbonDescriptionMenuItem3 = New System.Windows.Forms.RibbonDescriptionMenuItem()
        Me.RibbonButton3 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton4 = New System.Windows.Forms.RibbonButton()
        Me.RibbonItemGroup2 = New System.Windows.Forms.RibbonItemGroup()
        Me.MainMenu = New System.Windows.Forms.Button()
        Me.SideMenu = New System.Windows.Forms.Panel()
        Me.RibbonTabCloud = New System.Windows.Forms.RibbonTab()
        Me.CloudFileView = New System.Windows.Forms.ListView()
        Me.ImageListCloud = New System.Windows.Forms.ImageList(Me.components)
        Me.RibbonPanel30 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonButtonDownload = New System.Windows.Forms.RibbonButton()
        Me.RibbonButtonAbrirCloud = New System.Windows.Forms.RibbonButton()
        Me.RibbonButtonDeleteCloud = New System.Windows.Forms.RibbonButton()
        Me.RibbonButtonShare = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator7 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonButtonUpload = New System.Windows.Forms.RibbonButton()
        Me.RibbonLabelStorage = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabelUsed = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabelAvailable = New System.Windows.Forms.RibbonLabel()
        Me.RibbonSeparator8 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonLabelDetails = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabelDescription = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabelsizeDate = New System.Windows.Forms.RibbonLabel()
        Me.RibbonButtonRefreshCloud = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator10 = New System.Windows.Forms.RibbonSeparator()
        Me.LateralMenu = New System.Windows.Forms.TabControl()
        Me.MenuTab1 = New System.Windows.Forms.TabPage()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.FileMenu = New System.Windows.Forms.Panel()
        Me.HideLateralMenu = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.MensajeAdicional = New System.Windows.Forms.RichTextBox()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.RibbonPesoDetalle1 = New System.Windows.Forms.RibbonButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.NotaViga = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarNotaViga = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonActualizarDeflexiones = New System.Windows.Forms.RibbonButton()
        Me.RibbonLimitesDeflexiones = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel31 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonObservacionesVigas = New System.Windows.Forms.RibbonButton()
        Me.RibbonVerApuntes = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator9 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonVerTodasLasNotas = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel32 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonNotasVer = New System.Windows.Forms.RibbonButton()
        Me.RibbonEditarNotasVer = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator24 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonVerNotasVert = New System.Windows.Forms.RibbonButton()
        Me.BeamPlanTab = New System.Windows.Forms.TabControl()
        Me.BeamESContainer = New System.Windows.Forms.TabPage()
        Me.BeamContainer = New System.Windows.Forms.TabPage()
        Me.ES_BeamPlan_Context = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MostrarNombresDeVigasCreadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarNombresDeVigasSinCrearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.CajaDeSeleccionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionarConClicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeamPickSeleccion = New System.Windows.Forms.Button()
        Me.BeamCajaSeleccion = New System.Windows.Forms.Button()
        Me.SelectionTimer_ES = New System.Windows.Forms.Timer(Me.components)
        Me.Model1 = New devDept.Eyeshot.Model()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnirVigasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvertirExtremosToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarCoordenadasDeEstePisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarTodasLasCoordenadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarPisoDeVigaSeleccionadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerEnVistaTradicionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditarEjesToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.RangoDeTrabajoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.RibbonSeparator25 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonBeamAnalysis = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator26 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonSeparator29 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonSeparator27 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonSeparator28 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonAddOnTop = New System.Windows.Forms.RibbonButton()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.SinArchivosProyecto = New System.Windows.Forms.Label()
        Me.CloudFileView_Project = New System.Windows.Forms.ListView()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.SinArchivosCloud = New System.Windows.Forms.Label()
        Me.RibbonPanel33 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonCrearProyecto = New System.Windows.Forms.RibbonButton()
        Me.RibbonEditarProyecto = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator30 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonUnirse = New System.Windows.Forms.RibbonButton()
        Me.RibbonLabel4 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonProyectosCB = New System.Windows.Forms.RibbonComboBox()
        Me.RibbonLimpiarProyectos = New System.Windows.Forms.RibbonButton()
        Me.RibbonActualizarProyecto = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator31 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonUploadProject1 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator32 = New System.Windows.Forms.RibbonSeparator()
        Me.RibbonUploadToProject2 = New System.Windows.Forms.RibbonButton()
        Me.RepararApp = New System.Windows.Forms.Label()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.ColPlanTabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Model2 = New devDept.Eyeshot.Model()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.VistaTradicional3DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.BROWSERBACK = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.URLTB = New System.Windows.Forms.ToolStripTextBox()
        Me.Atras = New System.Windows.Forms.ToolStripButton()
        Me.GOPAGE = New System.Windows.Forms.ToolStripButton()
        Me.RibbonPlan = New System.Windows.Forms.RibbonTab()
        Me.MyModel1 = New WindowsApplication1.MyModel()
        Me.layerName = New System.Windows.Forms.ColumnHeader()
        Me.layerLineWeight = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.layerListView = New System.Windows.Forms.ListView()
        Me.propertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.PanelContenedorModel = New System.Windows.Forms.Panel()
        Me.ToolStripEstructura = New System.Windows.Forms.ToolStrip()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox_Capas = New System.Windows.Forms.GroupBox()
        Me.GroupBox_DrawProperties = New System.Windows.Forms.GroupBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.PropertyGrid_Struct = New System.Windows.Forms.PropertyGrid()
        Me.RibbonPanel35 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonStrucplanview = New System.Windows.Forms.RibbonButton()
        Me.RibbonStrucelevationview = New System.Windows.Forms.RibbonButton()
        Me.RibbonStruc3dview = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel36 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonStrucimportcad = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator35 = New System.Windows.Forms.RibbonSeparator()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdicionarVanoALaDerechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdicionarVanoALaIzquierdaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator55 = New System.Windows.Forms.ToolStripSeparator()
        Me.EstribosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicarALaIzquierdaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicarALaDerechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentrarEstriboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarOcultarBordesDeEstribosTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarEnCuadroDeEstribosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator56 = New System.Windows.Forms.ToolStripSeparator()
        Me.DuplicarEstribosTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarEstribosTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarEstribosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator57 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator59 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator58 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator60 = New System.Windows.Forms.ToolStripSeparator()
        Me.DistribuirEstribosAutomaticamenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeCentroBordeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentroBordeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordeCentroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstribosDeBordeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstribosDeCentroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator61 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator62 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminarEstribosDelVanoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.UnitsLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.InicioTab = New System.Windows.Forms.TabPage()
        Me.EstructuraTab = New System.Windows.Forms.TabPage()
        Me.ColumnasTab = New System.Windows.Forms.TabPage()
        Me.CimentacionTab = New System.Windows.Forms.TabPage()
        Me.AyudaTab = New System.Windows.Forms.TabPage()
        Me.VigasTab = New System.Windows.Forms.TabPage()
        Me.ColumnsStatus = New System.Windows.Forms.StatusStrip()
        Me.ColumnStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColumnDataSplitC = New System.Windows.Forms.SplitContainer()
        Me.CustomPanel3 = New draraTro.CustomPanel()
        Me.AceroVColumnasPanel = New draraTro.CustomPanel()
        Me.DisenoColumnaPanel = New draraTro.CustomPanel()
        Me.ColGTab = New System.Windows.Forms.TabPage()
        Me.ColActualR = New System.Windows.Forms.TabPage()
        Me.ColActualS = New System.Windows.Forms.TabPage()
        Me.ColLR = New System.Windows.Forms.TabPage()
        Me.ColStirrups = New System.Windows.Forms.TabPage()
        Me.ColDrawTab = New System.Windows.Forms.TabPage()
        Me.ColRefuerzoColocadoDG = New System.Windows.Forms.DataGridView()
        Me.GeomGrid = New System.Windows.Forms.DataGridView()
        Me.DrawReBarDG = New System.Windows.Forms.DataGridView()
        Me.TRANSDATAGRID = New System.Windows.Forms.DataGridView()
        Me.DrawPanel = New draraTro.CustomPanel()
        Me.ColumnsCB = New System.Windows.Forms.ComboBox()
        Me.GruposCB = New System.Windows.Forms.ComboBox()
        Me.Tr_fc = New System.Windows.Forms.CheckBox()
        Me.Ordenada1 = New System.Windows.Forms.NumericUpDown()
        Me.Ordenada2 = New System.Windows.Forms.NumericUpDown()
        Me.TipologiaColUD = New System.Windows.Forms.NumericUpDown()
        Me.LeftDataColTB = New System.Windows.Forms.TextBox()
        Me.RightDataColTB = New System.Windows.Forms.TextBox()
        Me.BarLenghtColTB = New System.Windows.Forms.TextBox()
        Me.GroupBoxColInf = New System.Windows.Forms.GroupBox()
        Me.GroupBoxColSup = New System.Windows.Forms.GroupBox()
        Me.Gancho1ColInfRB = New System.Windows.Forms.RadioButton()
        Me.Gancho2ColInfRB = New System.Windows.Forms.RadioButton()
        Me.Gancho1ColSupRB = New System.Windows.Forms.RadioButton()
        Me.Gancho2ColSupRB = New System.Windows.Forms.RadioButton()
        Me.Gancho3ColSupRB = New System.Windows.Forms.RadioButton()
        Me.Traslapo1_Vert_Lb = New System.Windows.Forms.Label()
        Me.Traslapo2_Vert_Lb = New System.Windows.Forms.Label()
        Me.Long_Barra_Vert_Lb = New System.Windows.Forms.Label()
        Me.AceroVerticalColocadoLB = New System.Windows.Forms.Label()
        Me.AceroVerticalRequeridoLb = New System.Windows.Forms.Label()
        Me.CantidadEstribosColUD = New System.Windows.Forms.NumericUpDown()
        Me.SeparacionEstribosColUD = New System.Windows.Forms.NumericUpDown()
        Me.Ordenada_EstribosColUD = New System.Windows.Forms.NumericUpDown()
        Me.SeparacionE_Vert_LB = New System.Windows.Forms.Label()
        Me.OrdenadaE_Vert_Lb = New System.Windows.Forms.Label()
        Me.AceroTransversalColocadoLb = New System.Windows.Forms.Label()
        Me.AceroTransversalRequeridoLb = New System.Windows.Forms.Label()
        Me.OcultarAdvertenciasVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.CimPlan = New draraTro.CustomPanel()
        Me.PanelInfVigas = New System.Windows.Forms.SplitContainer()
        Me.PanelDisenoVigas = New System.Windows.Forms.Panel()
        Me.EsquemaVigaPanel = New draraTro.CustomPanel()
        Me.DisenoVigaPanel = New draraTro.CustomPanel()
        Me.MomentosVigaPanel = New draraTro.CustomPanel()
        Me.CortantesVigaPanel = New draraTro.CustomPanel()
        Me.DeflexionesVigaPanel = New draraTro.CustomPanel()
        Me.TorsionesVigaPanel = New draraTro.CustomPanel()
        Me.RefLongVigasMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DuplicarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveBeamBarTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarEnCuadroDeRefuerzoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gancho90IzquierdoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gancho90DerechoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnclarALaIzquierdaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnclarALaDerechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicacionInferiorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicacionSuperiorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvertirExtremosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarAdvertenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonPisoViga = New System.Windows.Forms.RibbonComboBox()
        Me.RibbonZextBeam = New System.Windows.Forms.RibbonButton()
        Me.DynamicControl = New System.Windows.Forms.ComboBox()
        Me.TS_Extension = New System.Windows.Forms.ToolStripButton()
        Me.SelectionTimer = New System.Windows.Forms.Timer(Me.components)
        InitializeBeamPanel()
        Me.EstructuraMenuStrip.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamPlan.SuspendLayout()
        Me.PlantaVigasMenuStrip.SuspendLayout()
        Me.EsquemaColumnasPanel.SuspendLayout()
        CType(Me.ColGeomDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EstribosColumnasDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClickDerechoEsquemaCol.SuspendLayout()
        Me.AceroT2ColumnasPanel.SuspendLayout()
        CType(Me.CantidadColUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RefLongColumnasMenuStrip.SuspendLayout()
        Me.PlantaColumnasMenuStrip.SuspendLayout()
        Me.ColumnContainer.SuspendLayout()
        Me.ColumnPlan.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControlFun.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.Ss2_Zap_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ss1_Zap_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Si2_Zap_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Si1_Zap_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.MyZap_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MxZap_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.PED_ZAP_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CiclopeoZapUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargoZapUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaseZapUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FC_PED_UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FC_ZapUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlturaZapUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.AceroT1ColumnasPanel.SuspendLayout()
        Me.ColMainTab.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.SideMenu.SuspendLayout()
        Me.LateralMenu.SuspendLayout()
        Me.MenuTab1.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.FileMenu.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamPlanTab.SuspendLayout()
        Me.BeamESContainer.SuspendLayout()
        Me.BeamContainer.SuspendLayout()
        Me.ES_BeamPlan_Context.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.ColPlanTabControl1.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelContenedorModel.SuspendLayout()
        Me.ToolStripEstructura.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Capas.SuspendLayout()
        Me.GroupBox_DrawProperties.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.MainTab.SuspendLayout()
        Me.InicioTab.SuspendLayout()
        Me.EstructuraTab.SuspendLayout()
        Me.ColumnasTab.SuspendLayout()
        Me.CimentacionTab.SuspendLayout()
        Me.AyudaTab.SuspendLayout()
        Me.VigasTab.SuspendLayout()
        Me.ColumnsStatus.SuspendLayout()
        CType(Me.ColumnDataSplitC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CustomPanel3.SuspendLayout()
        Me.AceroVColumnasPanel.SuspendLayout()
        Me.DisenoColumnaPanel.SuspendLayout()
        Me.ColGTab.SuspendLayout()
        Me.ColActualR.SuspendLayout()
        Me.ColActualS.SuspendLayout()
        Me.ColLR.SuspendLayout()
        Me.ColStirrups.SuspendLayout()
        Me.ColDrawTab.SuspendLayout()
        CType(Me.ColRefuerzoColocadoDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeomGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DrawReBarDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRANSDATAGRID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DrawPanel.SuspendLayout()
        CType(Me.Ordenada1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ordenada2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipologiaColUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxColInf.SuspendLayout()
        Me.GroupBoxColSup.SuspendLayout()
        CType(Me.CantidadEstribosColUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparacionEstribosColUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ordenada_EstribosColUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CimPlan.SuspendLayout()
        CType(Me.PanelInfVigas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDisenoVigas.SuspendLayout()
        Me.EsquemaVigaPanel.SuspendLayout()
        Me.DisenoVigaPanel.SuspendLayout()
        Me.MomentosVigaPanel.SuspendLayout()
        Me.CortantesVigaPanel.SuspendLayout()
        Me.DeflexionesVigaPanel.SuspendLayout()
        Me.TorsionesVigaPanel.SuspendLayout()
        Me.RefLongVigasMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        Me.Controls.Add(Me.MainTab)
        Me.Controls.Add(Me.SideMenu)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.Consola)
        Me.Controls.Add(Me.ColumnsStatus)
        Me.Controls.Add(Me.Ribbon1)
        '
        'Ribbon1
        '
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Ribbon1.Size = New System.Drawing.Size(1280, 125)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.OrbVisible = True
        Me.Ribbon1.Text = "Ribbon1"
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonDESIGNER)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonAutoSaveFolder)
        Me.Ribbon1.OrbDropDown.OptionItems.Add(Me.RibbonOrbOptionButton1)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabPPal)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabELVER)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabELHOR)
        Me.Ribbon1.Tabs.Add(Me.RibbonCim)
        Me.Ribbon1.Tabs.Add(Me.RibbonPlan)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabCloud)
        '
        'RibbonDESIGNER
        '
        Me.RibbonDESIGNER.Text = "Diseñador de secciones"
        '
        'RibbonAutoSaveFolder
        '
        Me.RibbonAutoSaveFolder.Text = "Carpeta de autoguardado"
        '
        'RibbonOrbOptionButton1
        '
        Me.RibbonOrbOptionButton1.Text = "Opciones"
        Me.RibbonTabPPal.Panels.Add(Me.RibbonPanel2)
        Me.RibbonTabPPal.Panels.Add(Me.RibbonPanel1)
        Me.RibbonTabPPal.Panels.Add(Me.RibbonPanel29)
        Me.RibbonTabPPal.Panels.Add(Me.RibbonVersionPanel)
        '
        'RibbonTabPPal
        '
        Me.RibbonTabPPal.Text = "Inicio"
        Me.RibbonPanel2.Items.Add(Me.RibbonETABS_COL)
        Me.RibbonPanel2.Items.Add(Me.RibbonETABS_COL19)
        Me.RibbonPanel2.Items.Add(Me.RibbonSap22)
        Me.RibbonPanel2.Items.Add(Me.RibbonRCB_COL)
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Text = "Importar"
        '
        'RibbonETABS_COL
        '
        Me.RibbonETABS_COL.Text = "ETABS 13-18"
        '
        'RibbonETABS_COL19
        '
        Me.RibbonETABS_COL19.Text = "ETABS 19+"
        '
        'RibbonSap22
        '
        Me.RibbonSap22.Text = "SAP2000 v22"
        '
        'RibbonRCB_COL
        '
        Me.RibbonRCB_COL.Text = "RCB"
        Me.RibbonPanel1.Items.Add(Me.RibbonManual)
        Me.RibbonPanel1.Items.Add(Me.RibbonVideos)
        Me.RibbonPanel1.Items.Add(Me.RibbonSeparator3)
        Me.RibbonPanel1.Items.Add(Me.RibbonTOS)
        Me.RibbonPanel1.Items.Add(Me.RibbonSeparator2)
        Me.RibbonPanel1.Items.Add(Me.RibbonAlvenex)
        Me.RibbonPanel1.Items.Add(Me.RibbonDataT)
        Me.RibbonPanel1.Items.Add(Me.RibbonHide)
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Text = "Ayuda"
        '
        'RibbonManual
        '
        Me.RibbonManual.Text = "Manual"
        '
        'RibbonVideos
        '
        Me.RibbonVideos.Text = "Videos"
        '
        'RibbonSeparator3
        '
        '
        'RibbonTOS
        '
        Me.RibbonTOS.Text = "Términos"
        '
        'RibbonSeparator2
        '
        '
        'RibbonAlvenex
        '
        Me.RibbonAlvenex.Text = "Sitio web"
        '
        'RibbonDataT
        '
        Me.RibbonDataT.Text = "Editor de datos"
        '
        'RibbonHide
        '
        Me.RibbonHide.Text = "Ocultar cinta"
        Me.RibbonPanel29.Items.Add(Me.RibbonSave)
        Me.RibbonPanel29.Items.Add(Me.RibbonSaveAs)
        Me.RibbonPanel29.Items.Add(Me.RibbonOpen)
        Me.RibbonPanel29.Items.Add(Me.RibbonSeparator1)
        Me.RibbonPanel29.Items.Add(Me.RibbonUndo)
        Me.RibbonPanel29.Items.Add(Me.RibbonRedo)
        '
        'RibbonPanel29
        '
        Me.RibbonPanel29.Text = "Proyecto"
        '
        'RibbonSave
        '
        Me.RibbonSave.Text = "Guardar"
        '
        'RibbonSaveAs
        '
        Me.RibbonSaveAs.Text = "Guardar como"
        '
        'RibbonOpen
        '
        Me.RibbonOpen.Text = "Abrir"
        '
        'RibbonSeparator1
        '
        '
        'RibbonUndo
        '
        Me.RibbonUndo.Text = "Deshacer"
        '
        'RibbonRedo
        '
        Me.RibbonRedo.Text = "Rehacer"
        Me.RibbonVersionPanel.Items.Add(Me.RibbonVersionLabel)
        Me.RibbonVersionPanel.Items.Add(Me.RibbonVersion)
        '
        'RibbonVersionPanel
        '
        Me.RibbonVersionPanel.Text = "Versión"
        '
        'RibbonVersionLabel
        '
        Me.RibbonVersionLabel.Text = ""
        '
        'RibbonVersion
        '
        Me.RibbonVersion.Text = "Versión"
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel19)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel20)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel21)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel23)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel22)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel24)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel25)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel26)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel3)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel27)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel7)
        Me.RibbonTabELVER.Panels.Add(Me.RibbonPanel32)
        '
        'RibbonTabELVER
        '
        Me.RibbonTabELVER.Text = "Elementos verticales"
        Me.RibbonPanel19.Items.Add(Me.RibbonHideColPlan)
        Me.RibbonPanel19.Items.Add(Me.RibbonSwitchColPlan)
        '
        'RibbonPanel19
        '
        Me.RibbonPanel19.Text = "Planta"
        '
        'RibbonHideColPlan
        '
        Me.RibbonHideColPlan.Text = "Ocultar planta"
        '
        'RibbonSwitchColPlan
        '
        Me.RibbonSwitchColPlan.Text = "Cambiar vista"
        Me.RibbonPanel20.Items.Add(Me.RibbonZinColPlan)
        Me.RibbonPanel20.Items.Add(Me.RibbonZoutColPlan)
        Me.RibbonPanel20.Items.Add(Me.RibbonZextColPlan)
        '
        'RibbonPanel20
        '
        Me.RibbonPanel20.Text = "Zoom"
        '
        'RibbonZinColPlan
        '
        Me.RibbonZinColPlan.Text = "Acercar"
        '
        'RibbonZoutColPlan
        '
        Me.RibbonZoutColPlan.Text = "Alejar"
        '
        'RibbonZextColPlan
        '
        Me.RibbonZextColPlan.Text = "Extender"
        Me.RibbonPanel21.Items.Add(Me.RibbonAumentarEscalaCol)
        Me.RibbonPanel21.Items.Add(Me.RibbonReducirEscalaCol)
        '
        'RibbonPanel21
        '
        Me.RibbonPanel21.Text = "Escala"
        '
        'RibbonAumentarEscalaCol
        '
        Me.RibbonAumentarEscalaCol.Text = "Aumentar escala"
        '
        'RibbonReducirEscalaCol
        '
        Me.RibbonReducirEscalaCol.Text = "Reducir escala"
        Me.RibbonPanel23.Items.Add(Me.RibbonColActual)
        Me.RibbonPanel23.Items.Add(Me.RibbonCambiarNombreCol)
        '
        'RibbonPanel23
        '
        Me.RibbonPanel23.Text = "Elemento actual"
        '
        'RibbonColActual
        '
        Me.RibbonColActual.Text = "Elemento"
        '
        'RibbonCambiarNombreCol
        '
        Me.RibbonCambiarNombreCol.Text = "Cambiar nombre"
        Me.RibbonPanel22.Items.Add(Me.RibbonAddCol)
        Me.RibbonPanel22.Items.Add(Me.RibbonAddOnTop)
        '
        'RibbonPanel22
        '
        Me.RibbonPanel22.Text = "Crear"
        '
        'RibbonAddCol
        '
        Me.RibbonAddCol.Text = "Crear"
        Me.RibbonPanel24.Items.Add(Me.RibbonGrupoColActual)
        Me.RibbonPanel24.Items.Add(Me.RibbonAgruparColumna)
        '
        'RibbonPanel24
        '
        Me.RibbonPanel24.Text = "Grupo"
        '
        'RibbonGrupoColActual
        '
        Me.RibbonGrupoColActual.Text = "Grupo"
        '
        'RibbonAgruparColumna
        '
        Me.RibbonAgruparColumna.Text = "Agrupar"
        Me.RibbonPanel25.Items.Add(Me.RibbonColYCoordLB)
        '
        'RibbonPanel25
        '
        Me.RibbonPanel25.Text = "Coordenadas"
        '
        'RibbonColYCoordLB
        '
        Me.RibbonColYCoordLB.Text = "Y:"
        Me.RibbonPanel26.Items.Add(Me.RibbonColSeccion)
        '
        'RibbonPanel26
        '
        Me.RibbonPanel26.Text = "Sección"
        '
        'RibbonColSeccion
        '
        Me.RibbonColSeccion.Text = "Sección"
        Me.RibbonPanel3.Items.Add(Me.RibbonRefLongCol)
        Me.RibbonPanel3.Items.Add(Me.RibbonRefTransCol)
        Me.RibbonPanel3.Items.Add(Me.RibbonSeparator14)
        Me.RibbonPanel3.Items.Add(Me.RibbonsSOLI_COL)
        Me.RibbonPanel3.Items.Add(Me.RibbonSeparator15)
        Me.RibbonPanel3.Items.Add(Me.RibbonCF_EstaCol)
        Me.RibbonPanel3.Items.Add(Me.RibbonCF_TodasCol)
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Text = "Refuerzo y solicitaciones"
        '
        'RibbonRefLongCol
        '
        Me.RibbonRefLongCol.Text = "Refuerzo longitudinal"
        '
        'RibbonRefTransCol
        '
        Me.RibbonRefTransCol.Text = "Refuerzo transversal"
        '
        'RibbonSeparator14
        '
        '
        'RibbonsSOLI_COL
        '
        Me.RibbonsSOLI_COL.Text = "Solicitaciones"
        '
        'RibbonSeparator15
        '
        '
        'RibbonCF_EstaCol
        '
        Me.RibbonCF_EstaCol.Text = "Columna fuerte (nudo)"
        '
        'RibbonCF_TodasCol
        '
        Me.RibbonCF_TodasCol.Text = "Columna fuerte (todas)"
        Me.RibbonPanel27.Items.Add(Me.RibbonColDXF)
        Me.RibbonPanel27.Items.Add(Me.RibbonDisCol)
        Me.RibbonPanel27.Items.Add(Me.RibbonDeleteCol)
        Me.RibbonPanel27.Items.Add(Me.RibbonDCcolumn)
        Me.RibbonPanel27.Items.Add(Me.RibbonSeparator18)
        Me.RibbonPanel27.Items.Add(Me.RibbonDisenoColumna)
        Me.RibbonPanel27.Items.Add(Me.RibbonDisCortanteCol)
        Me.RibbonPanel27.Items.Add(Me.RibbonPrintCol)
        Me.RibbonPanel27.Items.Add(Me.RibbonPrintAllCol)
        Me.RibbonPanel27.Items.Add(Me.RibbonPrintAllWalls)
        Me.RibbonPanel27.Items.Add(Me.RibbonSeparator4)
        Me.RibbonPanel27.Items.Add(Me.RibbonCantidadesCol)
        Me.RibbonPanel27.Items.Add(Me.RibbonButton3D1)
        Me.RibbonPanel27.Items.Add(Me.RibbonButton3D2)
        '
        'RibbonPanel27
        '
        Me.RibbonPanel27.Text = "Diseño y dibujo"
        '
        'RibbonColDXF
        '
        Me.RibbonColDXF.Text = "DXF"
        '
        'RibbonDisCol
        '
        Me.RibbonDisCol.Text = "Diseñar"
        '
        'RibbonDeleteCol
        '
        Me.RibbonDeleteCol.Text = "Eliminar"
        '
        'RibbonDCcolumn
        '
        Me.RibbonDCcolumn.Text = "Diagrama de interacción"
        '
        'RibbonSeparator18
        '
        '
        'RibbonDisenoColumna
        '
        Me.RibbonDisenoColumna.Text = "Flexocompresión"
        '
        'RibbonDisCortanteCol
        '
        Me.RibbonDisCortanteCol.Text = "Cortante"
        '
        'RibbonPrintCol
        '
        Me.RibbonPrintCol.Text = "Dibujar"
        '
        'RibbonPrintAllCol
        '
        Me.RibbonPrintAllCol.Text = "Dibujar todas"
        '
        'RibbonPrintAllWalls
        '
        Me.RibbonPrintAllWalls.Text = "Dibujar muros"
        '
        'RibbonSeparator4
        '
        '
        'RibbonCantidadesCol
        '
        Me.RibbonCantidadesCol.Text = "Cantidades"
        '
        'RibbonButton3D1
        '
        Me.RibbonButton3D1.Text = "3D"
        '
        'RibbonButton3D2
        '
        Me.RibbonButton3D2.Text = "3D"
        Me.RibbonPanel7.Items.Add(Me.RibbonCombo)
        Me.RibbonPanel7.Items.Add(Me.RibbonSeparator12)
        Me.RibbonPanel7.Items.Add(Me.RibbonLabel3)
        Me.RibbonPanel7.Items.Add(Me.RibbonPeso2)
        Me.RibbonPanel7.Items.Add(Me.RibbonItemGroup3)
        '
        'RibbonPanel7
        '
        Me.RibbonPanel7.Text = "Cantidades"
        '
        'RibbonCombo
        '
        Me.RibbonCombo.Text = "Combinaciones"
        '
        'RibbonSeparator12
        '
        '
        'RibbonLabel3
        '
        Me.RibbonLabel3.Text = "Peso:"
        '
        'RibbonPeso2
        '
        Me.RibbonPeso2.Text = ""
        Me.RibbonItemGroup3.Items.Add(Me.RibbonActualizarPeso2)
        Me.RibbonItemGroup3.Items.Add(Me.RibbonPesoDetalle2)
        '
        'RibbonItemGroup3
        '
        '
        'RibbonActualizarPeso2
        '
        Me.RibbonActualizarPeso2.Text = "Actualizar"
        '
        'RibbonPesoDetalle2
        '
        Me.RibbonPesoDetalle2.Text = "Detalle"
        Me.RibbonPanel32.Items.Add(Me.RibbonNotasVer)
        Me.RibbonPanel32.Items.Add(Me.RibbonEditarNotasVer)
        Me.RibbonPanel32.Items.Add(Me.RibbonSeparator24)
        Me.RibbonPanel32.Items.Add(Me.RibbonVerNotasVert)
        '
        'RibbonPanel32
        '
        Me.RibbonPanel32.Text = "Notas"
        '
        'RibbonNotasVer
        '
        Me.RibbonNotasVer.Text = "Notas"
        '
        'RibbonEditarNotasVer
        '
        Me.RibbonEditarNotasVer.Text = "Editar notas"
        '
        'RibbonSeparator24
        '
        '
        'RibbonVerNotasVert
        '
        Me.RibbonVerNotasVert.Text = "Ver notas"
        Me.RibbonTabELHOR.Panels.Add(Me.RibbonPanel4)
        Me.RibbonTabELHOR.Panels.Add(Me.RibbonPanel6)
        Me.RibbonTabELHOR.Panels.Add(Me.RibbonPanel31)
        Me.RibbonTabELHOR.Panels.Add(Me.RibbonPanel5)
        '
        'RibbonTabELHOR
        '
        Me.RibbonTabELHOR.Text = "Elementos horizontales"
        Me.RibbonPanel4.Items.Add(Me.RibbonVigaActual)
        Me.RibbonPanel4.Items.Add(Me.RibbonPisoViga)
        Me.RibbonPanel4.Items.Add(Me.RibbonZextBeam)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator25)
        Me.RibbonPanel4.Items.Add(Me.RibbonBeamAutoDesign)
        Me.RibbonPanel4.Items.Add(Me.RibbonBeamAnalysis)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator26)
        Me.RibbonPanel4.Items.Add(Me.RibbonEspacioDeTrabajoVigas)
        Me.RibbonPanel4.Items.Add(Me.RibbonReplicarEspacioDeTrabajo)
        Me.RibbonPanel4.Items.Add(Me.RibbonCopiarAlRango)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator27)
        Me.RibbonPanel4.Items.Add(Me.RibbonActualizarDeflexiones)
        Me.RibbonPanel4.Items.Add(Me.RibbonLimitesDeflexiones)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator28)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator29)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator5)
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Text = "Viga actual"
        '
        'RibbonVigaActual
        '
        Me.RibbonVigaActual.Text = "Viga"
        '
        'RibbonPisoViga
        '
        Me.RibbonPisoViga.Text = "Piso"
        '
        'RibbonZextBeam
        '
        Me.RibbonZextBeam.Text = "Extender"
        '
        'RibbonSeparator25
        '
        '
        'RibbonBeamAutoDesign
        '
        Me.RibbonBeamAutoDesign.Text = "Diseño automático"
        '
        'RibbonBeamAnalysis
        '
        Me.RibbonBeamAnalysis.Text = "Análisis"
        '
        'RibbonAddOnTop
        '
        Me.RibbonAddOnTop.Text = "Agregar encima"
        '
        'RibbonSeparator26
        '
        '
        'RibbonEspacioDeTrabajoVigas
        '
        Me.RibbonEspacioDeTrabajoVigas.Text = "Espacio de trabajo"
        '
        'RibbonReplicarEspacioDeTrabajo
        '
        Me.RibbonReplicarEspacioDeTrabajo.Text = "Replicar espacio de trabajo"
        '
        'RibbonCopiarAlRango
        '
        Me.RibbonCopiarAlRango.Text = "Copiar al rango"
        '
        'RibbonSeparator27
        '
        '
        'RibbonActualizarDeflexiones
        '
        Me.RibbonActualizarDeflexiones.Text = "Actualizar deflexiones"
        '
        'RibbonLimitesDeflexiones
        '
        Me.RibbonLimitesDeflexiones.Text = "Límites de deflexiones"
        '
        'RibbonSeparator28
        '
        '
        'RibbonSeparator29
        '
        '
        'RibbonSeparator5
        '
        Me.RibbonPanel6.Items.Add(Me.RibbonAumentarEscalaViga)
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.Text = "Escala"
        '
        'RibbonAumentarEscalaViga
        '
        Me.RibbonAumentarEscalaViga.Text = "Aumentar escala"
        Me.RibbonPanel31.Items.Add(Me.RibbonObservacionesVigas)
        Me.RibbonPanel31.Items.Add(Me.RibbonVerApuntes)
        Me.RibbonPanel31.Items.Add(Me.RibbonSeparator9)
        Me.RibbonPanel31.Items.Add(Me.RibbonVerTodasLasNotas)
        '
        'RibbonPanel31
        '
        Me.RibbonPanel31.Text = "Notas"
        '
        'RibbonObservacionesVigas
        '
        Me.RibbonObservacionesVigas.Text = "Observaciones"
        '
        'RibbonVerApuntes
        '
        Me.RibbonVerApuntes.Text = "Ver apuntes"
        '
        'RibbonSeparator9
        '
        '
        'RibbonVerTodasLasNotas
        '
        Me.RibbonVerTodasLasNotas.Text = "Ver todas las notas"
        Me.RibbonPanel5.Items.Add(Me.RibbonCombo2)
        Me.RibbonPanel5.Items.Add(Me.RibbonSeparator13)
        Me.RibbonPanel5.Items.Add(Me.RibbonLabel2)
        Me.RibbonPanel5.Items.Add(Me.RibbonPeso1)
        Me.RibbonPanel5.Items.Add(Me.RibbonItemGroup4)
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Text = "Cantidades"
        '
        'RibbonCombo2
        '
        Me.RibbonCombo2.Text = "Combinaciones"
        '
        'RibbonSeparator13
        '
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Text = "Peso:"
        '
        'RibbonPeso1
        '
        Me.RibbonPeso1.Text = ""
        Me.RibbonItemGroup4.Items.Add(Me.RibbonActualizarPeso1)
        Me.RibbonItemGroup4.Items.Add(Me.RibbonPesoDetalle1)
        '
        'RibbonItemGroup4
        '
        '
        'RibbonActualizarPeso1
        '
        Me.RibbonActualizarPeso1.Text = "Actualizar"
        '
        'RibbonPesoDetalle1
        '
        Me.RibbonPesoDetalle1.Text = "Detalle"
        Me.RibbonCim.Panels.Add(Me.RibbonPanel15)
        '
        'RibbonCim
        '
        Me.RibbonCim.Text = "Cimentación"
        Me.RibbonPanel15.Items.Add(Me.Ribbon3DCim)
        Me.RibbonPanel15.Items.Add(Me.RibbonZoomin_Cim)
        Me.RibbonPanel15.Items.Add(Me.RibbonZoomOut_Cim)
        Me.RibbonPanel15.Items.Add(Me.RibbonZoomExt__Cim)
        Me.RibbonPanel15.Items.Add(Me.RibbonSeparator6)
        Me.RibbonPanel15.Items.Add(Me.RibbonCrearCim)
        Me.RibbonPanel15.Items.Add(Me.RibbonAsignarCim)
        Me.RibbonPanel15.Items.Add(Me.RibbonCombServFun)
        Me.RibbonPanel15.Items.Add(Me.RibbonLabel1)
        Me.RibbonPanel15.Items.Add(Me.RibbonFunActual)
        '
        'RibbonPanel15
        '
        Me.RibbonPanel15.Text = "Cimentación"
        '
        'Ribbon3DCim
        '
        Me.Ribbon3DCim.Text = "3D"
        '
        'RibbonZoomin_Cim
        '
        Me.RibbonZoomin_Cim.Text = "Acercar"
        '
        'RibbonZoomOut_Cim
        '
        Me.RibbonZoomOut_Cim.Text = "Alejar"
        '
        'RibbonZoomExt__Cim
        '
        Me.RibbonZoomExt__Cim.Text = "Extender"
        '
        'RibbonSeparator6
        '
        '
        'RibbonCrearCim
        '
        Me.RibbonCrearCim.Text = "Crear"
        '
        'RibbonAsignarCim
        '
        Me.RibbonAsignarCim.Text = "Asignar"
        '
        'RibbonCombServFun
        '
        Me.RibbonCombServFun.Text = "Combinaciones de servicio"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Text = "Combinación:"
        '
        'RibbonFunActual
        '
        Me.RibbonFunActual.Text = ""
        Me.RibbonPlan.Panels.Add(Me.RibbonPanel35)
        Me.RibbonPlan.Panels.Add(Me.RibbonPanel36)
        Me.RibbonPlan.Panels.Add(Me.RibbonPanel34)
        Me.RibbonPlan.Panels.Add(Me.RibbonPanel37)
        Me.RibbonPlan.Panels.Add(Me.RibbonPanel38)
        '
        'RibbonPlan
        '
        Me.RibbonPlan.Text = "Modelador"
        Me.RibbonPanel35.Items.Add(Me.RibbonStrucplanview)
        Me.RibbonPanel35.Items.Add(Me.RibbonStrucelevationview)
        Me.RibbonPanel35.Items.Add(Me.RibbonStruc3dview)
        '
        'RibbonPanel35
        '
        Me.RibbonPanel35.Text = "Vistas"
        '
        'RibbonStrucplanview
        '
        Me.RibbonStrucplanview.Text = "Planta"
        '
        'RibbonStrucelevationview
        '
        Me.RibbonStrucelevationview.Text = "Elevación"
        '
        'RibbonStruc3dview
        '
        Me.RibbonStruc3dview.Text = "3D"
        Me.RibbonPanel36.Items.Add(Me.RibbonStrucimportcad)
        Me.RibbonPanel36.Items.Add(Me.RibbonSeparator35)
        Me.RibbonPanel36.Items.Add(Me.RibbonStrucaxis)
        Me.RibbonPanel36.Items.Add(Me.RibbonStrucauxline)
        '
        'RibbonPanel36
        '
        Me.RibbonPanel36.Text = "Referencias"
        '
        'RibbonStrucimportcad
        '
        Me.RibbonStrucimportcad.Text = "Importar CAD"
        '
        'RibbonSeparator35
        '
        '
        'RibbonStrucaxis
        '
        Me.RibbonStrucaxis.Text = "Ejes"
        '
        'RibbonStrucauxline
        '
        Me.RibbonStrucauxline.Text = "Línea auxiliar"
        Me.RibbonPanel34.Items.Add(Me.RibbonStrucaddbeam)
        Me.RibbonPanel34.Items.Add(Me.RibbonStrucaddcol)
        Me.RibbonPanel34.Items.Add(Me.RibbonStruclevels)
        Me.RibbonPanel34.Items.Add(Me.RibbonSeparator36)
        Me.RibbonPanel34.Items.Add(Me.RibbonStructaddwall)
        Me.RibbonPanel34.Items.Add(Me.RibbonStructaddfloor)
        '
        'RibbonPanel34
        '
        Me.RibbonPanel34.Text = "Dibujar"
        '
        'RibbonStrucaddbeam
        '
        Me.RibbonStrucaddbeam.Text = "Viga"
        '
        'RibbonStrucaddcol
        '
        Me.RibbonStrucaddcol.Text = "Columna"
        '
        'RibbonStruclevels
        '
        Me.RibbonStruclevels.Text = "Niveles"
        '
        'RibbonSeparator36
        '
        '
        'RibbonStructaddwall
        '
        Me.RibbonStructaddwall.Text = "Muro"
        '
        'RibbonStructaddfloor
        '
        Me.RibbonStructaddfloor.Text = "Losa"
        Me.RibbonPanel37.Items.Add(Me.RibbonStrucmove)
        Me.RibbonPanel37.Items.Add(Me.Ribbonstruccopy)
        Me.RibbonPanel37.Items.Add(Me.RibbonStrucmirror)
        Me.RibbonPanel37.Items.Add(Me.RibbonStructrim)
        Me.RibbonPanel37.Items.Add(Me.RibbonStrucscale)
        Me.RibbonPanel37.Items.Add(Me.RibbonStrucerase)
        Me.RibbonPanel37.Items.Add(Me.RibbonSeparator37)
        Me.RibbonPanel37.Items.Add(Me.RibbonStrucaddcut)
        '
        'RibbonPanel37
        '
        Me.RibbonPanel37.Text = "Modificar"
        '
        'RibbonStrucmove
        '
        Me.RibbonStrucmove.Text = "Mover"
        '
        'Ribbonstruccopy
        '
        Me.Ribbonstruccopy.Text = "Copiar"
        '
        'RibbonStrucmirror
        '
        Me.RibbonStrucmirror.Text = "Espejo"
        '
        'RibbonStructrim
        '
        Me.RibbonStructrim.Text = "Recortar"
        '
        'RibbonStrucscale
        '
        Me.RibbonStrucscale.Text = "Escalar"
        '
        'RibbonStrucerase
        '
        Me.RibbonStrucerase.Text = "Borrar"
        '
        'RibbonSeparator37
        '
        '
        'RibbonStrucaddcut
        '
        Me.RibbonStrucaddcut.Text = "Corte"
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucSelecc)
        Me.RibbonPanel38.Items.Add(Me.RibbonSeparator38)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucSections)
        Me.RibbonPanel38.Items.Add(Me.RibbonSeparator33)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucdivide)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucjoin)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucverticalsections)
        Me.RibbonPanel38.Items.Add(Me.RibbonStruchorizontalsections)
        Me.RibbonPanel38.Items.Add(Me.RibbonSeparator34)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucsteelsections)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucmaterials)
        Me.RibbonPanel38.Items.Add(Me.RibbonSeparator39)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucselectbypick)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucselectbybox)
        Me.RibbonPanel38.Items.Add(Me.RibbonSeparator40)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucmeasure)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucaddaligneddim)
        Me.RibbonPanel38.Items.Add(Me.RibbonStrucaddlineardim)
        '
        'RibbonPanel38
        '
        Me.RibbonPanel38.Text = "Propiedades"
        '
        'RibbonStrucSelecc
        '
        Me.RibbonStrucSelecc.Text = "Seleccionar"
        '
        'RibbonSeparator38
        '
        '
        'RibbonStrucSections
        '
        Me.RibbonStrucSections.Text = "Secciones"
        '
        'RibbonSeparator33
        '
        '
        'RibbonStrucdivide
        '
        Me.RibbonStrucdivide.Text = "Dividir"
        '
        'RibbonStrucjoin
        '
        Me.RibbonStrucjoin.Text = "Unir"
        '
        'RibbonStrucverticalsections
        '
        Me.RibbonStrucverticalsections.Text = "Secciones verticales"
        '
        'RibbonStruchorizontalsections
        '
        Me.RibbonStruchorizontalsections.Text = "Secciones horizontales"
        '
        'RibbonSeparator34
        '
        '
        'RibbonStrucsteelsections
        '
        Me.RibbonStrucsteelsections.Text = "Secciones de acero"
        '
        'RibbonStrucmaterials
        '
        Me.RibbonStrucmaterials.Text = "Materiales"
        '
        'RibbonSeparator39
        '
        '
        'RibbonStrucselectbypick
        '
        Me.RibbonStrucselectbypick.Text = "Selección por clic"
        '
        'RibbonStrucselectbybox
        '
        Me.RibbonStrucselectbybox.Text = "Selección por caja"
        '
        'RibbonSeparator40
        '
        '
        'RibbonStrucmeasure
        '
        Me.RibbonStrucmeasure.Text = "Medir"
        '
        'RibbonStrucaddaligneddim
        '
        Me.RibbonStrucaddaligneddim.Text = "Cota alineada"
        '
        'RibbonStrucaddlineardim
        '
        Me.RibbonStrucaddlineardim.Text = "Cota lineal"
        Me.RibbonTabCloud.Panels.Add(Me.RibbonPanel30)
        Me.RibbonTabCloud.Panels.Add(Me.RibbonPanel33)
        '
        'RibbonTabCloud
        '
        Me.RibbonTabCloud.Text = "Nube"
        Me.RibbonPanel30.Items.Add(Me.RibbonButtonDownload)
        Me.RibbonPanel30.Items.Add(Me.RibbonButtonAbrirCloud)
        Me.RibbonPanel30.Items.Add(Me.RibbonButtonDeleteCloud)
        Me.RibbonPanel30.Items.Add(Me.RibbonButtonShare)
        Me.RibbonPanel30.Items.Add(Me.RibbonSeparator7)
        Me.RibbonPanel30.Items.Add(Me.RibbonButtonUpload)
        Me.RibbonPanel30.Items.Add(Me.RibbonButtonRefreshCloud)
        Me.RibbonPanel30.Items.Add(Me.RibbonSeparator10)
        Me.RibbonPanel30.Items.Add(Me.RibbonLabelStorage)
        Me.RibbonPanel30.Items.Add(Me.RibbonLabelUsed)
        Me.RibbonPanel30.Items.Add(Me.RibbonLabelAvailable)
        Me.RibbonPanel30.Items.Add(Me.RibbonSeparator8)
        Me.RibbonPanel30.Items.Add(Me.RibbonLabelDetails)
        Me.RibbonPanel30.Items.Add(Me.RibbonLabelDescription)
        Me.RibbonPanel30.Items.Add(Me.RibbonLabelsizeDate)
        '
        'RibbonPanel30
        '
        Me.RibbonPanel30.Text = "Archivos"
        '
        'RibbonButtonDownload
        '
        Me.RibbonButtonDownload.Text = "Descargar"
        Me.RibbonButtonDownload.Name = "RibbonButtonDownload"
        '
        'RibbonButtonAbrirCloud
        '
        Me.RibbonButtonAbrirCloud.Text = "Abrir"
        Me.RibbonButtonAbrirCloud.Name = "RibbonButtonAbrirCloud"
        '
        'RibbonButtonDeleteCloud
        '
        Me.RibbonButtonDeleteCloud.Text = "Eliminar"
        Me.RibbonButtonDeleteCloud.Name = "RibbonButtonDeleteCloud"
        '
        'RibbonButtonShare
        '
        Me.RibbonButtonShare.Text = "Compartir"
        '
        'RibbonSeparator7
        '
        '
        'RibbonButtonUpload
        '
        Me.RibbonButtonUpload.Text = "Subir"
        Me.RibbonButtonUpload.Name = "RibbonButtonUpload"
        '
        'RibbonButtonRefreshCloud
        '
        Me.RibbonButtonRefreshCloud.Text = "Actualizar"
        '
        'RibbonSeparator10
        '
        '
        'RibbonLabelStorage
        '
        Me.RibbonLabelStorage.Text = "Almacenamiento"
        '
        'RibbonLabelUsed
        '
        Me.RibbonLabelUsed.Text = "Usado:"
        '
        'RibbonLabelAvailable
        '
        Me.RibbonLabelAvailable.Text = "Disponible:"
        '
        'RibbonSeparator8
        '
        '
        'RibbonLabelDetails
        '
        Me.RibbonLabelDetails.Text = "Detalles"
        '
        'RibbonLabelDescription
        '
        Me.RibbonLabelDescription.Text = ""
        '
        'RibbonLabelsizeDate
        '
        Me.RibbonLabelsizeDate.Text = ""
        Me.RibbonPanel33.Items.Add(Me.RibbonCrearProyecto)
        Me.RibbonPanel33.Items.Add(Me.RibbonEditarProyecto)
        Me.RibbonPanel33.Items.Add(Me.RibbonSeparator30)
        Me.RibbonPanel33.Items.Add(Me.RibbonUnirse)
        Me.RibbonPanel33.Items.Add(Me.RibbonLabel4)
        Me.RibbonPanel33.Items.Add(Me.RibbonProyectosCB)
        Me.RibbonPanel33.Items.Add(Me.RibbonLimpiarProyectos)
        Me.RibbonPanel33.Items.Add(Me.RibbonActualizarProyecto)
        Me.RibbonPanel33.Items.Add(Me.RibbonSeparator31)
        Me.RibbonPanel33.Items.Add(Me.RibbonUploadProject1)
        Me.RibbonPanel33.Items.Add(Me.RibbonSeparator32)
        Me.RibbonPanel33.Items.Add(Me.RibbonUploadToProject2)
        '
        'RibbonPanel33
        '
        Me.RibbonPanel33.Text = "Proyectos"
        '
        'RibbonCrearProyecto
        '
        Me.RibbonCrearProyecto.Text = "Crear proyecto"
        '
        'RibbonEditarProyecto
        '
        Me.RibbonEditarProyecto.Text = "Editar proyecto"
        '
        'RibbonSeparator30
        '
        '
        'RibbonUnirse
        '
        Me.RibbonUnirse.Text = "Unirse"
        '
        'RibbonLabel4
        '
        Me.RibbonLabel4.Text = "Proyecto"
        '
        'RibbonProyectosCB
        '
        Me.RibbonProyectosCB.Text = "Proyecto"
        '
        'RibbonLimpiarProyectos
        '
        Me.RibbonLimpiarProyectos.Text = "Limpiar"
        '
        'RibbonActualizarProyecto
        '
        Me.RibbonActualizarProyecto.Text = "Actualizar"
        '
        'RibbonSeparator31
        '
        '
        'RibbonUploadProject1
        '
        Me.RibbonUploadProject1.Text = "Subir al proyecto"
        '
        'RibbonSeparator32
        '
        '
        'RibbonUploadToProject2
        '
        Me.RibbonUploadToProject2.Text = "Subir a otro proyecto"
        Me.ColumnsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnStatusLabel, Me.UnitsLabel})
        '
        'ColumnStatusLabel
        '
        Me.ColumnStatusLabel.Name = "ColumnStatusLabel"
        Me.ColumnStatusLabel.Text = "Listo"
        '
        'UnitsLabel
        '
        Me.UnitsLabel.Name = "UnitsLabel"
        Me.UnitsLabel.Text = "Unidades"
        '
        'ColumnsStatus
        '
        Me.ColumnsStatus.Name = "ColumnsStatus"
        Me.ColumnsStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'Consola
        '
        Me.Consola.Name = "Consola"
        Me.Consola.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Consola.Size = New System.Drawing.Size(1280, 60)
        '
        'MainMenu
        '
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.MainMenu.Size = New System.Drawing.Size(28, 500)
        Me.MainMenu.Text = "≡"
        Me.SideMenu.Controls.Add(Me.LateralMenu)
        Me.LateralMenu.Controls.Add(Me.MenuTab1)
        Me.LateralMenu.Controls.Add(Me.TabPage11)
        Me.LateralMenu.Controls.Add(Me.TabPage12)
        Me.MenuTab1.Controls.Add(Me.FileMenu)
        Me.FileMenu.Controls.Add(Me.Cuenta)
        Me.FileMenu.Controls.Add(Me.BuscarActualizaciones)
        Me.FileMenu.Controls.Add(Me.Opciones)
        Me.FileMenu.Controls.Add(Me.RCB)
        Me.FileMenu.Controls.Add(Me.Midas19)
        Me.FileMenu.Controls.Add(Me.SAP22)
        Me.FileMenu.Controls.Add(Me.Etabs20)
        Me.FileMenu.Controls.Add(Me.Etabs19)
        Me.FileMenu.Controls.Add(Me.Etabs18)
        Me.FileMenu.Controls.Add(Me.Etabs1317)
        Me.FileMenu.Controls.Add(Me.Label70)
        Me.FileMenu.Controls.Add(Me.CargarDesde)
        Me.FileMenu.Controls.Add(Me.ArchivosRecientes)
        Me.FileMenu.Controls.Add(Me.Label51)
        Me.FileMenu.Controls.Add(Me.AbrirDisenador)
        Me.FileMenu.Controls.Add(Me.AbrirEditorDibujo)
        Me.FileMenu.Controls.Add(Me.AbrirArchivosAutoS)
        Me.FileMenu.Controls.Add(Me.Label46)
        Me.FileMenu.Controls.Add(Me.GuardarComo)
        Me.FileMenu.Controls.Add(Me.Guardar)
        Me.FileMenu.Controls.Add(Me.Abrir)
        Me.FileMenu.Controls.Add(Me.HideLateralMenu)
        Me.FileMenu.Controls.Add(Me.Panel7)
        Me.Panel7.Controls.Add(Me.PictureBox1)
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        '
        'Panel7
        '
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(250, 60)
        Me.Panel7.Location = New System.Drawing.Point(8, 8)
        Me.Panel7.Size = New System.Drawing.Size(250, 60)
        '
        'HideLateralMenu
        '
        Me.HideLateralMenu.Name = "HideLateralMenu"
        Me.HideLateralMenu.Location = New System.Drawing.Point(8, 72)
        Me.HideLateralMenu.Size = New System.Drawing.Size(110, 23)
        Me.HideLateralMenu.Text = "<"
        '
        'Abrir
        '
        Me.Abrir.Name = "Abrir"
        Me.Abrir.Location = New System.Drawing.Point(8, 99)
        Me.Abrir.AutoSize = True
        Me.Abrir.Text = "Abrir"
        Me.Abrir.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Guardar
        '
        Me.Guardar.Name = "Guardar"
        Me.Guardar.Location = New System.Drawing.Point(8, 126)
        Me.Guardar.AutoSize = True
        Me.Guardar.Text = "Guardar"
        Me.Guardar.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'GuardarComo
        '
        Me.GuardarComo.Name = "GuardarComo"
        Me.GuardarComo.Location = New System.Drawing.Point(8, 153)
        Me.GuardarComo.AutoSize = True
        Me.GuardarComo.Text = "Guardar como"
        Me.GuardarComo.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Label46
        '
        Me.Label46.Name = "Label46"
        Me.Label46.Location = New System.Drawing.Point(8, 180)
        Me.Label46.AutoSize = True
        Me.Label46.Text = ""
        '
        'AbrirArchivosAutoS
        '
        Me.AbrirArchivosAutoS.Name = "AbrirArchivosAutoS"
        Me.AbrirArchivosAutoS.Location = New System.Drawing.Point(8, 207)
        Me.AbrirArchivosAutoS.AutoSize = True
        Me.AbrirArchivosAutoS.Text = "Archivos de autoguardado"
        Me.AbrirArchivosAutoS.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'AbrirEditorDibujo
        '
        Me.AbrirEditorDibujo.Name = "AbrirEditorDibujo"
        Me.AbrirEditorDibujo.Location = New System.Drawing.Point(8, 234)
        Me.AbrirEditorDibujo.AutoSize = True
        Me.AbrirEditorDibujo.Text = "Editor de dibujo"
        Me.AbrirEditorDibujo.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'AbrirDisenador
        '
        Me.AbrirDisenador.Name = "AbrirDisenador"
        Me.AbrirDisenador.Location = New System.Drawing.Point(8, 261)
        Me.AbrirDisenador.AutoSize = True
        Me.AbrirDisenador.Text = "Diseñador de secciones"
        Me.AbrirDisenador.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Label51
        '
        Me.Label51.Name = "Label51"
        Me.Label51.Location = New System.Drawing.Point(8, 288)
        Me.Label51.AutoSize = True
        Me.Label51.Text = ""
        '
        'ArchivosRecientes
        '
        Me.ArchivosRecientes.Name = "ArchivosRecientes"
        Me.ArchivosRecientes.Location = New System.Drawing.Point(8, 315)
        Me.ArchivosRecientes.AutoSize = True
        Me.ArchivosRecientes.Text = "Archivos recientes"
        Me.ArchivosRecientes.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'CargarDesde
        '
        Me.CargarDesde.Name = "CargarDesde"
        Me.CargarDesde.Location = New System.Drawing.Point(8, 342)
        Me.CargarDesde.AutoSize = True
        Me.CargarDesde.Text = "Cargar desde"
        Me.CargarDesde.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Label70
        '
        Me.Label70.Name = "Label70"
        Me.Label70.Location = New System.Drawing.Point(8, 369)
        Me.Label70.AutoSize = True
        Me.Label70.Text = "Importar"
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Etabs1317
        '
        Me.Etabs1317.Name = "Etabs1317"
        Me.Etabs1317.Location = New System.Drawing.Point(8, 396)
        Me.Etabs1317.AutoSize = True
        Me.Etabs1317.Text = "ETABS 13-17"
        Me.Etabs1317.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Etabs18
        '
        Me.Etabs18.Name = "Etabs18"
        Me.Etabs18.Location = New System.Drawing.Point(8, 423)
        Me.Etabs18.AutoSize = True
        Me.Etabs18.Text = "ETABS 18"
        Me.Etabs18.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Etabs19
        '
        Me.Etabs19.Name = "Etabs19"
        Me.Etabs19.Location = New System.Drawing.Point(8, 450)
        Me.Etabs19.AutoSize = True
        Me.Etabs19.Text = "ETABS 19"
        Me.Etabs19.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Etabs20
        '
        Me.Etabs20.Name = "Etabs20"
        Me.Etabs20.Location = New System.Drawing.Point(8, 477)
        Me.Etabs20.AutoSize = True
        Me.Etabs20.Text = "ETABS 20"
        Me.Etabs20.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'SAP22
        '
        Me.SAP22.Name = "SAP22"
        Me.SAP22.Location = New System.Drawing.Point(8, 504)
        Me.SAP22.AutoSize = True
        Me.SAP22.Text = "SAP2000 v22"
        Me.SAP22.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Midas19
        '
        Me.Midas19.Name = "Midas19"
        Me.Midas19.Location = New System.Drawing.Point(8, 531)
        Me.Midas19.AutoSize = True
        Me.Midas19.Text = "Midas Gen"
        Me.Midas19.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'RCB
        '
        Me.RCB.Name = "RCB"
        Me.RCB.Location = New System.Drawing.Point(8, 558)
        Me.RCB.AutoSize = True
        Me.RCB.Text = "RCB"
        Me.RCB.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Opciones
        '
        Me.Opciones.Name = "Opciones"
        Me.Opciones.Location = New System.Drawing.Point(8, 585)
        Me.Opciones.AutoSize = True
        Me.Opciones.Text = "Opciones"
        Me.Opciones.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'BuscarActualizaciones
        '
        Me.BuscarActualizaciones.Name = "BuscarActualizaciones"
        Me.BuscarActualizaciones.Location = New System.Drawing.Point(8, 612)
        Me.BuscarActualizaciones.AutoSize = True
        Me.BuscarActualizaciones.Text = "Buscar actualizaciones"
        Me.BuscarActualizaciones.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Cuenta
        '
        Me.Cuenta.Name = "Cuenta"
        Me.Cuenta.Location = New System.Drawing.Point(8, 639)
        Me.Cuenta.AutoSize = True
        Me.Cuenta.Text = "Cuenta"
        Me.Cuenta.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'FileMenu
        '
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileMenu.AutoScroll = True
        '
        'MenuTab1
        '
        Me.MenuTab1.Name = "MenuTab1"
        Me.MenuTab1.Text = "Archivo"
        Me.MenuTab1.UseVisualStyleBackColor = True
        Me.TabPage11.Controls.Add(Me.BackToMain)
        Me.TabPage11.Controls.Add(Me.PictureBox3)
        Me.TabPage11.Controls.Add(Me.AccExpira)
        Me.TabPage11.Controls.Add(Me.AccPlan)
        Me.TabPage11.Controls.Add(Me.AccPlanST)
        Me.TabPage11.Controls.Add(Me.AccCorreo)
        Me.TabPage11.Controls.Add(Me.AccNombre)
        Me.TabPage11.Controls.Add(Me.PictureBox2)
        '
        'PictureBox2
        '
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        '
        'AccNombre
        '
        Me.AccNombre.Name = "AccNombre"
        Me.AccNombre.Location = New System.Drawing.Point(8, 60)
        Me.AccNombre.AutoSize = True
        Me.AccNombre.Text = "Acc nombre"
        '
        'AccCorreo
        '
        Me.AccCorreo.Name = "AccCorreo"
        Me.AccCorreo.Location = New System.Drawing.Point(8, 87)
        Me.AccCorreo.AutoSize = True
        Me.AccCorreo.Text = "Acc correo"
        '
        'AccPlanST
        '
        Me.AccPlanST.Name = "AccPlanST"
        Me.AccPlanST.Location = New System.Drawing.Point(8, 114)
        Me.AccPlanST.AutoSize = True
        Me.AccPlanST.Text = "Acc plan st"
        '
        'AccPlan
        '
        Me.AccPlan.Name = "AccPlan"
        Me.AccPlan.Location = New System.Drawing.Point(8, 141)
        Me.AccPlan.AutoSize = True
        Me.AccPlan.Text = "Acc plan"
        '
        'AccExpira
        '
        Me.AccExpira.Name = "AccExpira"
        Me.AccExpira.Location = New System.Drawing.Point(8, 168)
        Me.AccExpira.AutoSize = True
        Me.AccExpira.Text = "Acc expira"
        '
        'PictureBox3
        '
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Location = New System.Drawing.Point(8, 195)
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        '
        'BackToMain
        '
        Me.BackToMain.Name = "BackToMain"
        Me.BackToMain.Location = New System.Drawing.Point(8, 247)
        Me.BackToMain.Size = New System.Drawing.Size(110, 23)
        Me.BackToMain.Text = "Volver"
        '
        'TabPage11
        '
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Text = "Cuenta"
        Me.TabPage11.UseVisualStyleBackColor = True
        Me.TabPage12.Controls.Add(Me.HideLateralMenu2)
        Me.TabPage12.Controls.Add(Me.SendMail)
        Me.TabPage12.Controls.Add(Me.MensajeAdicional)
        Me.TabPage12.Controls.Add(Me.MensajeNuevo)
        Me.TabPage12.Controls.Add(Me.ParaTB)
        Me.TabPage12.Controls.Add(Me.ToLabel)
        Me.TabPage12.Controls.Add(Me.Label41)
        '
        'Label41
        '
        Me.Label41.Name = "Label41"
        Me.Label41.Location = New System.Drawing.Point(8, 8)
        Me.Label41.AutoSize = True
        Me.Label41.Text = "Mensaje"
        '
        'ToLabel
        '
        Me.ToLabel.Name = "ToLabel"
        Me.ToLabel.Location = New System.Drawing.Point(8, 35)
        Me.ToLabel.AutoSize = True
        Me.ToLabel.Text = "Para"
        '
        'ParaTB
        '
        Me.ParaTB.Name = "ParaTB"
        Me.ParaTB.Location = New System.Drawing.Point(8, 62)
        Me.ParaTB.Size = New System.Drawing.Size(120, 23)
        '
        'MensajeNuevo
        '
        Me.MensajeNuevo.Name = "MensajeNuevo"
        Me.MensajeNuevo.Location = New System.Drawing.Point(8, 89)
        Me.MensajeNuevo.AutoSize = True
        Me.MensajeNuevo.Text = "Mensaje nuevo"
        '
        'MensajeAdicional
        '
        Me.MensajeAdicional.Name = "MensajeAdicional"
        Me.MensajeAdicional.Location = New System.Drawing.Point(8, 116)
        Me.MensajeAdicional.Size = New System.Drawing.Size(230, 160)
        '
        'SendMail
        '
        Me.SendMail.Name = "SendMail"
        Me.SendMail.Location = New System.Drawing.Point(8, 280)
        Me.SendMail.Size = New System.Drawing.Size(110, 23)
        Me.SendMail.Text = "Enviar"
        '
        'HideLateralMenu2
        '
        Me.HideLateralMenu2.Name = "HideLateralMenu2"
        Me.HideLateralMenu2.Location = New System.Drawing.Point(8, 307)
        Me.HideLateralMenu2.Size = New System.Drawing.Size(110, 23)
        Me.HideLateralMenu2.Text = "<"
        '
        'TabPage12
        '
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Text = "Soporte"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'LateralMenu
        '
        Me.LateralMenu.Name = "LateralMenu"
        Me.LateralMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LateralMenu.SelectedIndex = 0
        '
        'SideMenu
        '
        Me.SideMenu.Name = "SideMenu"
        Me.SideMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.SideMenu.Size = New System.Drawing.Size(260, 600)
        Me.SideMenu.Visible = False
        Me.MainTab.Controls.Add(Me.InicioTab)
        Me.MainTab.Controls.Add(Me.EstructuraTab)
        Me.MainTab.Controls.Add(Me.ColumnasTab)
        Me.MainTab.Controls.Add(Me.CimentacionTab)
        Me.MainTab.Controls.Add(Me.AyudaTab)
        Me.MainTab.Controls.Add(Me.VigasTab)
        Me.InicioTab.Controls.Add(Me.GroupBox14)
        Me.InicioTab.Controls.Add(Me.RepararApp)
        Me.InicioTab.Controls.Add(Me.GroupBox16)
        Me.GroupBox16.Controls.Add(Me.CloudFileView_Project)
        Me.GroupBox16.Controls.Add(Me.SinArchivosProyecto)
        '
        'SinArchivosProyecto
        '
        Me.SinArchivosProyecto.Name = "SinArchivosProyecto"
        Me.SinArchivosProyecto.Dock = System.Windows.Forms.DockStyle.Top
        Me.SinArchivosProyecto.AutoSize = True
        Me.SinArchivosProyecto.Text = "Sin archivos"
        '
        'CloudFileView_Project
        '
        Me.CloudFileView_Project.Name = "CloudFileView_Project"
        Me.CloudFileView_Project.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloudFileView_Project.View = System.Windows.Forms.View.List
        Me.CloudFileView_Project.HideSelection = False
        Me.CloudFileView_Project.LargeImageList = Me.ImageListCloud
        Me.CloudFileView_Project.SmallImageList = Me.ImageListCloud
        '
        'GroupBox16
        '
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox16.Size = New System.Drawing.Size(450, 300)
        Me.GroupBox16.Text = "Archivos del proyecto"
        '
        'RepararApp
        '
        Me.RepararApp.Name = "RepararApp"
        Me.RepararApp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RepararApp.AutoSize = True
        Me.RepararApp.Text = "Reparar instalación"
        Me.GroupBox14.Controls.Add(Me.CloudFileView)
        Me.GroupBox14.Controls.Add(Me.SinArchivosCloud)
        '
        'SinArchivosCloud
        '
        Me.SinArchivosCloud.Name = "SinArchivosCloud"
        Me.SinArchivosCloud.Dock = System.Windows.Forms.DockStyle.Top
        Me.SinArchivosCloud.AutoSize = True
        Me.SinArchivosCloud.Text = "Sin archivos"
        '
        'CloudFileView
        '
        Me.CloudFileView.Name = "CloudFileView"
        Me.CloudFileView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloudFileView.View = System.Windows.Forms.View.List
        Me.CloudFileView.HideSelection = False
        Me.CloudFileView.LargeImageList = Me.ImageListCloud
        Me.CloudFileView.SmallImageList = Me.ImageListCloud
        '
        'GroupBox14
        '
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox14.Text = "Archivos en la nube"
        '
        'InicioTab
        '
        Me.InicioTab.Name = "InicioTab"
        Me.InicioTab.Text = "Inicio"
        Me.InicioTab.UseVisualStyleBackColor = True
        Me.EstructuraTab.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelContenedorModel)
        Me.PanelContenedorModel.Controls.Add(Me.MyModel1)
        Me.PanelContenedorModel.Controls.Add(Me.DynamicControl)
        Me.PanelContenedorModel.Controls.Add(Me.ToolStripEstructura)
        Me.ToolStripEstructura.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_LabelStruc_General, Me.TS_Snap_End, Me.TS_Snap_Perp, Me.TS_Snap_Mid, Me.TS_Snap_Inter, Me.TS_Snap_Center, Me.TS_Extension, Me.ToolStripSeparator33, Me.ToolStripStrucLabels, Me.ToolTipStrucHighlightPreSeleccion, Me.ToolStripButtonVertex})
        '
        'TS_LabelStruc_General
        '
        Me.TS_LabelStruc_General.Name = "TS_LabelStruc_General"
        Me.TS_LabelStruc_General.Text = "Referencias:"
        '
        'TS_Snap_End
        '
        Me.TS_Snap_End.Name = "TS_Snap_End"
        Me.TS_Snap_End.Text = "Extremo"
        '
        'TS_Snap_Perp
        '
        Me.TS_Snap_Perp.Name = "TS_Snap_Perp"
        Me.TS_Snap_Perp.Text = "Perpendicular"
        '
        'TS_Snap_Mid
        '
        Me.TS_Snap_Mid.Name = "TS_Snap_Mid"
        Me.TS_Snap_Mid.Text = "Medio"
        '
        'TS_Snap_Inter
        '
        Me.TS_Snap_Inter.Name = "TS_Snap_Inter"
        Me.TS_Snap_Inter.Text = "Intersección"
        '
        'TS_Snap_Center
        '
        Me.TS_Snap_Center.Name = "TS_Snap_Center"
        Me.TS_Snap_Center.Text = "Centro"
        '
        'TS_Extension
        '
        Me.TS_Extension.Name = "TS_Extension"
        Me.TS_Extension.Text = "Extensión"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        '
        'ToolStripStrucLabels
        '
        Me.ToolStripStrucLabels.Name = "ToolStripStrucLabels"
        Me.ToolStripStrucLabels.Text = "Etiquetas"
        '
        'ToolTipStrucHighlightPreSeleccion
        '
        Me.ToolTipStrucHighlightPreSeleccion.Name = "ToolTipStrucHighlightPreSeleccion"
        Me.ToolTipStrucHighlightPreSeleccion.Text = "Resaltar"
        '
        'ToolStripButtonVertex
        '
        Me.ToolStripButtonVertex.Name = "ToolStripButtonVertex"
        Me.ToolStripButtonVertex.Text = "Vértices"
        '
        'ToolStripEstructura
        '
        Me.ToolStripEstructura.Name = "ToolStripEstructura"
        Me.ToolStripEstructura.Dock = System.Windows.Forms.DockStyle.Top
        '
        'DynamicControl
        '
        Me.DynamicControl.Name = "DynamicControl"
        Me.DynamicControl.Location = New System.Drawing.Point(10, 40)
        Me.DynamicControl.Size = New System.Drawing.Size(200, 21)
        Me.DynamicControl.FormattingEnabled = True
        Me.DynamicControl.Visible = False
        '
        'MyModel1
        '
        Me.MyModel1.Name = "MyModel1"
        Me.MyModel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyModel1.ContextMenuStrip = Me.EstructuraMenuStrip
        '
        'PanelContenedorModel
        '
        Me.PanelContenedorModel.Name = "PanelContenedorModel"
        Me.PanelContenedorModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox_Capas)
        Me.GroupBox_Capas.Controls.Add(Me.layerListView)
        '
        'layerListView
        '
        Me.layerListView.Name = "layerListView"
        Me.layerListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layerListView.View = System.Windows.Forms.View.Details
        Me.layerListView.HideSelection = False
        Me.layerListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.layerName, Me.layerLineWeight})
        '
        'GroupBox_Capas
        '
        Me.GroupBox_Capas.Name = "GroupBox_Capas"
        Me.GroupBox_Capas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Capas.Text = "Capas"
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer3.Panel1.Controls.Add(Me.GroupBox_DrawProperties)
        Me.GroupBox_DrawProperties.Controls.Add(Me.propertyGrid1)
        '
        'propertyGrid1
        '
        Me.propertyGrid1.Name = "propertyGrid1"
        Me.propertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GroupBox_DrawProperties
        '
        Me.GroupBox_DrawProperties.Name = "GroupBox_DrawProperties"
        Me.GroupBox_DrawProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_DrawProperties.Text = "Propiedades de dibujo"
        Me.SplitContainer3.Panel2.Controls.Add(Me.GroupBox17)
        Me.GroupBox17.Controls.Add(Me.PropertyGrid_Struct)
        '
        'PropertyGrid_Struct
        '
        Me.PropertyGrid_Struct.Name = "PropertyGrid_Struct"
        Me.PropertyGrid_Struct.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GroupBox17
        '
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox17.Text = "Propiedades del elemento"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Size = New System.Drawing.Size(290, 330)
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer3.SplitterDistance = 200
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Size = New System.Drawing.Size(290, 560)
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.SplitterDistance = 220
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Size = New System.Drawing.Size(1200, 560)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer1.SplitterDistance = 900
        '
        'EstructuraTab
        '
        Me.EstructuraTab.Name = "EstructuraTab"
        Me.EstructuraTab.Text = "Modelador"
        Me.EstructuraTab.UseVisualStyleBackColor = True
        Me.ColumnasTab.Controls.Add(Me.ColumnDataSplitC)
        Me.ColumnDataSplitC.Panel1.Controls.Add(Me.ColPlanTabControl1)
        Me.ColPlanTabControl1.Controls.Add(Me.TabPage13)
        Me.ColPlanTabControl1.Controls.Add(Me.TabPage14)
        Me.TabPage13.Controls.Add(Me.ColumnContainer)
        Me.ColumnContainer.Controls.Add(Me.ColumnPlan)
        '
        'ColumnPlan
        '
        Me.ColumnPlan.Name = "ColumnPlan"
        Me.ColumnPlan.Location = New System.Drawing.Point(0, 0)
        Me.ColumnPlan.Size = New System.Drawing.Size(1000, 300)
        Me.ColumnPlan.BackColor = System.Drawing.Color.White
        Me.ColumnPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnPlan.ContextMenuStrip = Me.PlantaColumnasMenuStrip
        '
        'ColumnContainer
        '
        Me.ColumnContainer.Name = "ColumnContainer"
        Me.ColumnContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnContainer.BackColor = System.Drawing.Color.White
        Me.ColumnContainer.AutoScroll = True
        '
        'TabPage13
        '
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Text = "Planta"
        Me.TabPage13.UseVisualStyleBackColor = True
        Me.TabPage14.Controls.Add(Me.Model2)
        Me.TabPage14.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Top
        '
        'Model2
        '
        Me.Model2.Name = "Model2"
        Me.Model2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Model2.ContextMenuStrip = Me.PlantaColumnasMenuStrip
        '
        'TabPage14
        '
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Text = "Vista 3D"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'ColPlanTabControl1
        '
        Me.ColPlanTabControl1.Name = "ColPlanTabControl1"
        Me.ColPlanTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColPlanTabControl1.SelectedIndex = 0
        Me.ColumnDataSplitC.Panel2.Controls.Add(Me.CustomPanel3)
        Me.ColumnDataSplitC.Panel2.Controls.Add(Me.ColMainTab)
        Me.ColMainTab.Controls.Add(Me.ColGTab)
        Me.ColMainTab.Controls.Add(Me.ColActualR)
        Me.ColMainTab.Controls.Add(Me.ColActualS)
        Me.ColMainTab.Controls.Add(Me.ColLR)
        Me.ColMainTab.Controls.Add(Me.ColStirrups)
        Me.ColMainTab.Controls.Add(Me.ColDrawTab)
        Me.ColGTab.Controls.Add(Me.ColGeomDG)
        Me.ColGTab.Controls.Add(Me.Label19)
        Me.ColGTab.Controls.Add(Me.RemoveColBeam)
        '
        'RemoveColBeam
        '
        Me.RemoveColBeam.Name = "RemoveColBeam"
        Me.RemoveColBeam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RemoveColBeam.Size = New System.Drawing.Size(100, 23)
        Me.RemoveColBeam.Text = "Eliminar"
        '
        'Label19
        '
        Me.Label19.Name = "Label19"
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label19.AutoSize = True
        Me.Label19.Text = "Alturas de piso y vigas"
        '
        'ColGeomDG
        '
        Me.ColGeomDG.Name = "ColGeomDG"
        Me.ColGeomDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColGeomDG.AllowUserToAddRows = False
        Me.ColGeomDG.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ColGeomDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ColGeomDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn14, Me.Seccion})
        '
        'ColGTab
        '
        Me.ColGTab.Name = "ColGTab"
        Me.ColGTab.Text = "Geometría"
        Me.ColGTab.UseVisualStyleBackColor = True
        Me.ColActualR.Controls.Add(Me.GroupBoxColSup)
        Me.ColActualR.Controls.Add(Me.GroupBoxColInf)
        Me.ColActualR.Controls.Add(Me.AceroVerticalColocadoLB)
        Me.ColActualR.Controls.Add(Me.AceroVerticalRequeridoLb)
        Me.ColActualR.Controls.Add(Me.RightDataColTB)
        Me.ColActualR.Controls.Add(Me.Traslapo2_Vert_Lb)
        Me.ColActualR.Controls.Add(Me.LeftDataColTB)
        Me.ColActualR.Controls.Add(Me.Traslapo1_Vert_Lb)
        Me.ColActualR.Controls.Add(Me.BarLenghtColTB)
        Me.ColActualR.Controls.Add(Me.Long_Barra_Vert_Lb)
        Me.ColActualR.Controls.Add(Me.TipologiaColUD)
        Me.ColActualR.Controls.Add(Me.Label14)
        Me.ColActualR.Controls.Add(Me.Ordenada2)
        Me.ColActualR.Controls.Add(Me.Label3)
        Me.ColActualR.Controls.Add(Me.Ordenada1)
        Me.ColActualR.Controls.Add(Me.Label2)
        Me.ColActualR.Controls.Add(Me.BarraColUD)
        Me.ColActualR.Controls.Add(Me.Label1)
        Me.ColActualR.Controls.Add(Me.CantidadColUD)
        Me.ColActualR.Controls.Add(Me.Label18)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(8, 8)
        Me.Label18.AutoSize = True
        Me.Label18.Text = "Cantidad"
        '
        'CantidadColUD
        '
        Me.CantidadColUD.Name = "CantidadColUD"
        Me.CantidadColUD.Location = New System.Drawing.Point(148, 8)
        Me.CantidadColUD.Size = New System.Drawing.Size(80, 23)
        Me.CantidadColUD.DecimalPlaces = 0
        Me.CantidadColUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(8, 35)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Barra #"
        '
        'BarraColUD
        '
        Me.BarraColUD.Name = "BarraColUD"
        Me.BarraColUD.Location = New System.Drawing.Point(148, 35)
        Me.BarraColUD.Size = New System.Drawing.Size(80, 23)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(8, 62)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Ordenada inicial"
        '
        'Ordenada1
        '
        Me.Ordenada1.Name = "Ordenada1"
        Me.Ordenada1.Location = New System.Drawing.Point(148, 62)
        Me.Ordenada1.Size = New System.Drawing.Size(80, 23)
        Me.Ordenada1.DecimalPlaces = 2
        Me.Ordenada1.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Ordenada1.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(8, 89)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Ordenada final"
        '
        'Ordenada2
        '
        Me.Ordenada2.Name = "Ordenada2"
        Me.Ordenada2.Location = New System.Drawing.Point(148, 89)
        Me.Ordenada2.Size = New System.Drawing.Size(80, 23)
        Me.Ordenada2.DecimalPlaces = 2
        Me.Ordenada2.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Ordenada2.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(8, 116)
        Me.Label14.AutoSize = True
        Me.Label14.Text = "Tipología"
        '
        'TipologiaColUD
        '
        Me.TipologiaColUD.Name = "TipologiaColUD"
        Me.TipologiaColUD.Location = New System.Drawing.Point(148, 116)
        Me.TipologiaColUD.Size = New System.Drawing.Size(80, 23)
        Me.TipologiaColUD.DecimalPlaces = 0
        Me.TipologiaColUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'Long_Barra_Vert_Lb
        '
        Me.Long_Barra_Vert_Lb.Name = "Long_Barra_Vert_Lb"
        Me.Long_Barra_Vert_Lb.Location = New System.Drawing.Point(8, 143)
        Me.Long_Barra_Vert_Lb.AutoSize = True
        Me.Long_Barra_Vert_Lb.Text = "Longitud (m)"
        '
        'BarLenghtColTB
        '
        Me.BarLenghtColTB.Name = "BarLenghtColTB"
        Me.BarLenghtColTB.Location = New System.Drawing.Point(148, 143)
        Me.BarLenghtColTB.Size = New System.Drawing.Size(120, 23)
        '
        'Traslapo1_Vert_Lb
        '
        Me.Traslapo1_Vert_Lb.Name = "Traslapo1_Vert_Lb"
        Me.Traslapo1_Vert_Lb.Location = New System.Drawing.Point(8, 170)
        Me.Traslapo1_Vert_Lb.AutoSize = True
        Me.Traslapo1_Vert_Lb.Text = "Traslapo (m)"
        '
        'LeftDataColTB
        '
        Me.LeftDataColTB.Name = "LeftDataColTB"
        Me.LeftDataColTB.Location = New System.Drawing.Point(148, 170)
        Me.LeftDataColTB.Size = New System.Drawing.Size(120, 23)
        '
        'Traslapo2_Vert_Lb
        '
        Me.Traslapo2_Vert_Lb.Name = "Traslapo2_Vert_Lb"
        Me.Traslapo2_Vert_Lb.Location = New System.Drawing.Point(8, 197)
        Me.Traslapo2_Vert_Lb.AutoSize = True
        Me.Traslapo2_Vert_Lb.Text = "Traslapo (m)"
        '
        'RightDataColTB
        '
        Me.RightDataColTB.Name = "RightDataColTB"
        Me.RightDataColTB.Location = New System.Drawing.Point(148, 197)
        Me.RightDataColTB.Size = New System.Drawing.Size(120, 23)
        '
        'AceroVerticalRequeridoLb
        '
        Me.AceroVerticalRequeridoLb.Name = "AceroVerticalRequeridoLb"
        Me.AceroVerticalRequeridoLb.Location = New System.Drawing.Point(8, 224)
        Me.AceroVerticalRequeridoLb.AutoSize = True
        Me.AceroVerticalRequeridoLb.Text = "Acero vertical requerido lb"
        '
        'AceroVerticalColocadoLB
        '
        Me.AceroVerticalColocadoLB.Name = "AceroVerticalColocadoLB"
        Me.AceroVerticalColocadoLB.Location = New System.Drawing.Point(148, 224)
        Me.AceroVerticalColocadoLB.AutoSize = True
        Me.AceroVerticalColocadoLB.Text = "Acero vertical colocado lb"
        Me.GroupBoxColInf.Controls.Add(Me.Gancho2ColInfRB)
        Me.GroupBoxColInf.Controls.Add(Me.Gancho1ColInfRB)
        '
        'Gancho1ColInfRB
        '
        Me.Gancho1ColInfRB.Name = "Gancho1ColInfRB"
        Me.Gancho1ColInfRB.Location = New System.Drawing.Point(8, 20)
        Me.Gancho1ColInfRB.AutoSize = True
        Me.Gancho1ColInfRB.Text = "0°"
        '
        'Gancho2ColInfRB
        '
        Me.Gancho2ColInfRB.Name = "Gancho2ColInfRB"
        Me.Gancho2ColInfRB.Location = New System.Drawing.Point(148, 20)
        Me.Gancho2ColInfRB.AutoSize = True
        Me.Gancho2ColInfRB.Text = "90°"
        '
        'GroupBoxColInf
        '
        Me.GroupBoxColInf.Name = "GroupBoxColInf"
        Me.GroupBoxColInf.Location = New System.Drawing.Point(8, 251)
        Me.GroupBoxColInf.Size = New System.Drawing.Size(400, 50)
        Me.GroupBoxColInf.Text = "Gancho inferior"
        Me.GroupBoxColSup.Controls.Add(Me.Gancho3ColSupRB)
        Me.GroupBoxColSup.Controls.Add(Me.Gancho2ColSupRB)
        Me.GroupBoxColSup.Controls.Add(Me.Gancho1ColSupRB)
        '
        'Gancho1ColSupRB
        '
        Me.Gancho1ColSupRB.Name = "Gancho1ColSupRB"
        Me.Gancho1ColSupRB.Location = New System.Drawing.Point(8, 20)
        Me.Gancho1ColSupRB.AutoSize = True
        Me.Gancho1ColSupRB.Text = "0°"
        '
        'Gancho2ColSupRB
        '
        Me.Gancho2ColSupRB.Name = "Gancho2ColSupRB"
        Me.Gancho2ColSupRB.Location = New System.Drawing.Point(148, 20)
        Me.Gancho2ColSupRB.AutoSize = True
        Me.Gancho2ColSupRB.Text = "90°"
        '
        'Gancho3ColSupRB
        '
        Me.Gancho3ColSupRB.Name = "Gancho3ColSupRB"
        Me.Gancho3ColSupRB.Location = New System.Drawing.Point(8, 47)
        Me.Gancho3ColSupRB.AutoSize = True
        Me.Gancho3ColSupRB.Text = "Mecánico"
        '
        'GroupBoxColSup
        '
        Me.GroupBoxColSup.Name = "GroupBoxColSup"
        Me.GroupBoxColSup.Location = New System.Drawing.Point(8, 307)
        Me.GroupBoxColSup.Size = New System.Drawing.Size(400, 76)
        Me.GroupBoxColSup.Text = "Gancho superior"
        '
        'ColActualR
        '
        Me.ColActualR.Name = "ColActualR"
        Me.ColActualR.Text = "Barra actual"
        Me.ColActualR.UseVisualStyleBackColor = True
        Me.ColActualS.Controls.Add(Me.AceroTransversalColocado2Lb)
        Me.ColActualS.Controls.Add(Me.AceroTransversalRequerido2Lb)
        Me.ColActualS.Controls.Add(Me.AceroTransversalColocadoLb)
        Me.ColActualS.Controls.Add(Me.AceroTransversalRequeridoLb)
        Me.ColActualS.Controls.Add(Me.MoverEstribosCol)
        Me.ColActualS.Controls.Add(Me.CentrarEstribosCol)
        Me.ColActualS.Controls.Add(Me.UbicarInf_estribo)
        Me.ColActualS.Controls.Add(Me.UbicarSup_estribo)
        Me.ColActualS.Controls.Add(Me.DiametroGanchoColUD)
        Me.ColActualS.Controls.Add(Me.Label72)
        Me.ColActualS.Controls.Add(Me.DiametroEstriboColUD)
        Me.ColActualS.Controls.Add(Me.Label71)
        Me.ColActualS.Controls.Add(Me.Ordenada_EstribosColUD)
        Me.ColActualS.Controls.Add(Me.OrdenadaE_Vert_Lb)
        Me.ColActualS.Controls.Add(Me.SeparacionEstribosColUD)
        Me.ColActualS.Controls.Add(Me.SeparacionE_Vert_LB)
        Me.ColActualS.Controls.Add(Me.CantidadEstribosColUD)
        Me.ColActualS.Controls.Add(Me.Label4)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Cantidad"
        '
        'CantidadEstribosColUD
        '
        Me.CantidadEstribosColUD.Name = "CantidadEstribosColUD"
        Me.CantidadEstribosColUD.Location = New System.Drawing.Point(148, 8)
        Me.CantidadEstribosColUD.Size = New System.Drawing.Size(80, 23)
        Me.CantidadEstribosColUD.DecimalPlaces = 0
        Me.CantidadEstribosColUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'SeparacionE_Vert_LB
        '
        Me.SeparacionE_Vert_LB.Name = "SeparacionE_Vert_LB"
        Me.SeparacionE_Vert_LB.Location = New System.Drawing.Point(8, 35)
        Me.SeparacionE_Vert_LB.AutoSize = True
        Me.SeparacionE_Vert_LB.Text = "Separación (m)"
        '
        'SeparacionEstribosColUD
        '
        Me.SeparacionEstribosColUD.Name = "SeparacionEstribosColUD"
        Me.SeparacionEstribosColUD.Location = New System.Drawing.Point(148, 35)
        Me.SeparacionEstribosColUD.Size = New System.Drawing.Size(80, 23)
        Me.SeparacionEstribosColUD.DecimalPlaces = 2
        Me.SeparacionEstribosColUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.SeparacionEstribosColUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'OrdenadaE_Vert_Lb
        '
        Me.OrdenadaE_Vert_Lb.Name = "OrdenadaE_Vert_Lb"
        Me.OrdenadaE_Vert_Lb.Location = New System.Drawing.Point(8, 62)
        Me.OrdenadaE_Vert_Lb.AutoSize = True
        Me.OrdenadaE_Vert_Lb.Text = "Ordenada (m)"
        '
        'Ordenada_EstribosColUD
        '
        Me.Ordenada_EstribosColUD.Name = "Ordenada_EstribosColUD"
        Me.Ordenada_EstribosColUD.Location = New System.Drawing.Point(148, 62)
        Me.Ordenada_EstribosColUD.Size = New System.Drawing.Size(80, 23)
        Me.Ordenada_EstribosColUD.DecimalPlaces = 2
        Me.Ordenada_EstribosColUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Ordenada_EstribosColUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label71
        '
        Me.Label71.Name = "Label71"
        Me.Label71.Location = New System.Drawing.Point(8, 89)
        Me.Label71.AutoSize = True
        Me.Label71.Text = "Diámetro estribo (#)"
        '
        'DiametroEstriboColUD
        '
        Me.DiametroEstriboColUD.Name = "DiametroEstriboColUD"
        Me.DiametroEstriboColUD.Location = New System.Drawing.Point(148, 89)
        Me.DiametroEstriboColUD.Size = New System.Drawing.Size(80, 23)
        '
        'Label72
        '
        Me.Label72.Name = "Label72"
        Me.Label72.Location = New System.Drawing.Point(8, 116)
        Me.Label72.AutoSize = True
        Me.Label72.Text = "Diámetro ganchos (#)"
        '
        'DiametroGanchoColUD
        '
        Me.DiametroGanchoColUD.Name = "DiametroGanchoColUD"
        Me.DiametroGanchoColUD.Location = New System.Drawing.Point(148, 116)
        Me.DiametroGanchoColUD.Size = New System.Drawing.Size(80, 23)
        '
        'UbicarSup_estribo
        '
        Me.UbicarSup_estribo.Name = "UbicarSup_estribo"
        Me.UbicarSup_estribo.Location = New System.Drawing.Point(8, 143)
        Me.UbicarSup_estribo.Size = New System.Drawing.Size(110, 23)
        Me.UbicarSup_estribo.Text = "Arriba"
        '
        'UbicarInf_estribo
        '
        Me.UbicarInf_estribo.Name = "UbicarInf_estribo"
        Me.UbicarInf_estribo.Location = New System.Drawing.Point(148, 143)
        Me.UbicarInf_estribo.Size = New System.Drawing.Size(110, 23)
        Me.UbicarInf_estribo.Text = "Abajo"
        '
        'CentrarEstribosCol
        '
        Me.CentrarEstribosCol.Name = "CentrarEstribosCol"
        Me.CentrarEstribosCol.Location = New System.Drawing.Point(8, 170)
        Me.CentrarEstribosCol.Size = New System.Drawing.Size(110, 23)
        Me.CentrarEstribosCol.Text = "Centrar"
        '
        'MoverEstribosCol
        '
        Me.MoverEstribosCol.Name = "MoverEstribosCol"
        Me.MoverEstribosCol.Location = New System.Drawing.Point(148, 170)
        Me.MoverEstribosCol.Size = New System.Drawing.Size(110, 23)
        Me.MoverEstribosCol.Text = "Mover"
        '
        'AceroTransversalRequeridoLb
        '
        Me.AceroTransversalRequeridoLb.Name = "AceroTransversalRequeridoLb"
        Me.AceroTransversalRequeridoLb.Location = New System.Drawing.Point(8, 197)
        Me.AceroTransversalRequeridoLb.AutoSize = True
        Me.AceroTransversalRequeridoLb.Text = "Acero transversal requerido lb"
        '
        'AceroTransversalColocadoLb
        '
        Me.AceroTransversalColocadoLb.Name = "AceroTransversalColocadoLb"
        Me.AceroTransversalColocadoLb.Location = New System.Drawing.Point(148, 197)
        Me.AceroTransversalColocadoLb.AutoSize = True
        Me.AceroTransversalColocadoLb.Text = "Acero transversal colocado lb"
        '
        'AceroTransversalRequerido2Lb
        '
        Me.AceroTransversalRequerido2Lb.Name = "AceroTransversalRequerido2Lb"
        Me.AceroTransversalRequerido2Lb.Location = New System.Drawing.Point(8, 224)
        Me.AceroTransversalRequerido2Lb.AutoSize = True
        Me.AceroTransversalRequerido2Lb.Text = "Acero transversal requerido2 lb"
        '
        'AceroTransversalColocado2Lb
        '
        Me.AceroTransversalColocado2Lb.Name = "AceroTransversalColocado2Lb"
        Me.AceroTransversalColocado2Lb.Location = New System.Drawing.Point(148, 224)
        Me.AceroTransversalColocado2Lb.AutoSize = True
        Me.AceroTransversalColocado2Lb.Text = "Acero transversal colocado2 lb"
        '
        'ColActualS
        '
        Me.ColActualS.Name = "ColActualS"
        Me.ColActualS.Text = "Estribo actual"
        Me.ColActualS.UseVisualStyleBackColor = True
        Me.ColLR.Controls.Add(Me.ColRefuerzoColocadoDG)
        '
        'ColRefuerzoColocadoDG
        '
        Me.ColRefuerzoColocadoDG.Name = "ColRefuerzoColocadoDG"
        Me.ColRefuerzoColocadoDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColRefuerzoColocadoDG.AllowUserToAddRows = False
        Me.ColRefuerzoColocadoDG.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ColRefuerzoColocadoDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ColRefuerzoColocadoDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewComboBoxColumn1, Me.DataGridViewComboBoxColumn2, Me.DataGridViewTextBoxColumn40})
        '
        'ColLR
        '
        Me.ColLR.Name = "ColLR"
        Me.ColLR.Text = "Refuerzo longitudinal"
        Me.ColLR.UseVisualStyleBackColor = True
        Me.ColStirrups.Controls.Add(Me.EstribosColumnasDG)
        '
        'EstribosColumnasDG
        '
        Me.EstribosColumnasDG.Name = "EstribosColumnasDG"
        Me.EstribosColumnasDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EstribosColumnasDG.AllowUserToAddRows = False
        Me.EstribosColumnasDG.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.EstribosColumnasDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EstribosColumnasDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DiamGancho, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49})
        '
        'ColStirrups
        '
        Me.ColStirrups.Name = "ColStirrups"
        Me.ColStirrups.Text = "Estribos"
        Me.ColStirrups.UseVisualStyleBackColor = True
        Me.ColDrawTab.Controls.Add(Me.DrawPanel)
        Me.ColDrawTab.Controls.Add(Me.TRANSDATAGRID)
        Me.ColDrawTab.Controls.Add(Me.DrawReBarDG)
        Me.ColDrawTab.Controls.Add(Me.GeomGrid)
        Me.ColDrawTab.Controls.Add(Me.Tr_fc)
        Me.ColDrawTab.Controls.Add(Me.GruposCB)
        Me.ColDrawTab.Controls.Add(Me.ColumnsCB)
        '
        'ColumnsCB
        '
        Me.ColumnsCB.Name = "ColumnsCB"
        Me.ColumnsCB.Location = New System.Drawing.Point(8, 8)
        Me.ColumnsCB.Size = New System.Drawing.Size(160, 23)
        Me.ColumnsCB.FormattingEnabled = True
        '
        'GruposCB
        '
        Me.GruposCB.Name = "GruposCB"
        Me.GruposCB.Location = New System.Drawing.Point(8, 35)
        Me.GruposCB.Size = New System.Drawing.Size(160, 23)
        Me.GruposCB.FormattingEnabled = True
        '
        'Tr_fc
        '
        Me.Tr_fc.Name = "Tr_fc"
        Me.Tr_fc.Location = New System.Drawing.Point(8, 62)
        Me.Tr_fc.AutoSize = True
        Me.Tr_fc.Text = "Mostrar f'c"
        '
        'GeomGrid
        '
        Me.GeomGrid.Name = "GeomGrid"
        Me.GeomGrid.Location = New System.Drawing.Point(8, 89)
        Me.GeomGrid.Size = New System.Drawing.Size(500, 120)
        Me.GeomGrid.AllowUserToAddRows = False
        Me.GeomGrid.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.GeomGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GeomGrid.ColumnCount = 5
        '
        'DrawReBarDG
        '
        Me.DrawReBarDG.Name = "DrawReBarDG"
        Me.DrawReBarDG.Location = New System.Drawing.Point(8, 213)
        Me.DrawReBarDG.Size = New System.Drawing.Size(500, 120)
        Me.DrawReBarDG.AllowUserToAddRows = False
        Me.DrawReBarDG.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DrawReBarDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DrawReBarDG.ColumnCount = 4
        '
        'TRANSDATAGRID
        '
        Me.TRANSDATAGRID.Name = "TRANSDATAGRID"
        Me.TRANSDATAGRID.Location = New System.Drawing.Point(8, 337)
        Me.TRANSDATAGRID.Size = New System.Drawing.Size(500, 120)
        Me.TRANSDATAGRID.AllowUserToAddRows = False
        Me.TRANSDATAGRID.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.TRANSDATAGRID.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TRANSDATAGRID.ColumnCount = 8
        '
        'DrawPanel
        '
        Me.DrawPanel.Name = "DrawPanel"
        Me.DrawPanel.Location = New System.Drawing.Point(8, 461)
        Me.DrawPanel.Size = New System.Drawing.Size(500, 150)
        Me.DrawPanel.BackColor = System.Drawing.Color.White
        Me.DrawPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'ColDrawTab
        '
        Me.ColDrawTab.Name = "ColDrawTab"
        Me.ColDrawTab.Text = "Dibujo"
        Me.ColDrawTab.UseVisualStyleBackColor = True
        '
        'ColMainTab
        '
        Me.ColMainTab.Name = "ColMainTab"
        Me.ColMainTab.Dock = System.Windows.Forms.DockStyle.Right
        Me.ColMainTab.Size = New System.Drawing.Size(521, 400)
        Me.ColMainTab.SelectedIndex = 0
        Me.CustomPanel3.Controls.Add(Me.AceroT2ColumnasPanel)
        Me.CustomPanel3.Controls.Add(Me.AceroT1ColumnasPanel)
        Me.CustomPanel3.Controls.Add(Me.DisenoColumnaPanel)
        Me.CustomPanel3.Controls.Add(Me.AceroVColumnasPanel)
        Me.CustomPanel3.Controls.Add(Me.EsquemaColumnasPanel)
        '
        'EsquemaColumnasPanel
        '
        Me.EsquemaColumnasPanel.Name = "EsquemaColumnasPanel"
        Me.EsquemaColumnasPanel.Location = New System.Drawing.Point(0, 0)
        Me.EsquemaColumnasPanel.Size = New System.Drawing.Size(120, 400)
        Me.EsquemaColumnasPanel.BackColor = System.Drawing.Color.White
        Me.EsquemaColumnasPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EsquemaColumnasPanel.ContextMenuStrip = Me.ClickDerechoEsquemaCol
        '
        'AceroVColumnasPanel
        '
        Me.AceroVColumnasPanel.Name = "AceroVColumnasPanel"
        Me.AceroVColumnasPanel.Location = New System.Drawing.Point(120, 0)
        Me.AceroVColumnasPanel.Size = New System.Drawing.Size(90, 400)
        Me.AceroVColumnasPanel.BackColor = System.Drawing.Color.White
        Me.AceroVColumnasPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'DisenoColumnaPanel
        '
        Me.DisenoColumnaPanel.Name = "DisenoColumnaPanel"
        Me.DisenoColumnaPanel.Location = New System.Drawing.Point(210, 0)
        Me.DisenoColumnaPanel.Size = New System.Drawing.Size(220, 400)
        Me.DisenoColumnaPanel.BackColor = System.Drawing.Color.White
        Me.DisenoColumnaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DisenoColumnaPanel.ContextMenuStrip = Me.RefLongColumnasMenuStrip
        '
        'AceroT1ColumnasPanel
        '
        Me.AceroT1ColumnasPanel.Name = "AceroT1ColumnasPanel"
        Me.AceroT1ColumnasPanel.Location = New System.Drawing.Point(430, 0)
        Me.AceroT1ColumnasPanel.Size = New System.Drawing.Size(90, 400)
        Me.AceroT1ColumnasPanel.BackColor = System.Drawing.Color.White
        Me.AceroT1ColumnasPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'AceroT2ColumnasPanel
        '
        Me.AceroT2ColumnasPanel.Name = "AceroT2ColumnasPanel"
        Me.AceroT2ColumnasPanel.Location = New System.Drawing.Point(520, 0)
        Me.AceroT2ColumnasPanel.Size = New System.Drawing.Size(90, 400)
        Me.AceroT2ColumnasPanel.BackColor = System.Drawing.Color.White
        Me.AceroT2ColumnasPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'CustomPanel3
        '
        Me.CustomPanel3.Name = "CustomPanel3"
        Me.CustomPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomPanel3.BackColor = System.Drawing.Color.White
        Me.CustomPanel3.AutoScroll = True
        '
        'ColumnDataSplitC
        '
        Me.ColumnDataSplitC.Name = "ColumnDataSplitC"
        Me.ColumnDataSplitC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnDataSplitC.Size = New System.Drawing.Size(1200, 560)
        Me.ColumnDataSplitC.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.ColumnDataSplitC.SplitterDistance = 220
        '
        'ColumnasTab
        '
        Me.ColumnasTab.Name = "ColumnasTab"
        Me.ColumnasTab.Text = "Columnas y muros"
        Me.ColumnasTab.UseVisualStyleBackColor = True
        Me.CimentacionTab.Controls.Add(Me.CimPlan)
        Me.CimentacionTab.Controls.Add(Me.TabControlFun)
        Me.TabControlFun.Controls.Add(Me.TabPage1)
        Me.TabControlFun.Controls.Add(Me.TabPage2)
        Me.TabControlFun.Controls.Add(Me.TabPage4)
        Me.TabControlFun.Controls.Add(Me.TabPage10)
        Me.TabPage1.Controls.Add(Me.EsquemaZap)
        Me.TabPage1.Controls.Add(Me.AplicarZap)
        Me.TabPage1.Controls.Add(Me.GroupBox10)
        Me.TabPage1.Controls.Add(Me.GroupBox13)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.GroupBox7.Controls.Add(Me.CiclopeoZapUD)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.PED_ZAP_UD)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.FC_PED_UD)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.FC_ZapUD)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.LargoZapUD)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.BaseZapUD)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.AlturaZapUD)
        Me.GroupBox7.Controls.Add(Me.Label29)
        '
        'Label29
        '
        Me.Label29.Name = "Label29"
        Me.Label29.Location = New System.Drawing.Point(8, 20)
        Me.Label29.AutoSize = True
        Me.Label29.Text = "Altura"
        '
        'AlturaZapUD
        '
        Me.AlturaZapUD.Name = "AlturaZapUD"
        Me.AlturaZapUD.Location = New System.Drawing.Point(148, 20)
        Me.AlturaZapUD.Size = New System.Drawing.Size(80, 23)
        Me.AlturaZapUD.DecimalPlaces = 2
        Me.AlturaZapUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AlturaZapUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(8, 47)
        Me.Label31.AutoSize = True
        Me.Label31.Text = "Base"
        '
        'BaseZapUD
        '
        Me.BaseZapUD.Name = "BaseZapUD"
        Me.BaseZapUD.Location = New System.Drawing.Point(148, 47)
        Me.BaseZapUD.Size = New System.Drawing.Size(80, 23)
        Me.BaseZapUD.DecimalPlaces = 2
        Me.BaseZapUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.BaseZapUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label32
        '
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(8, 74)
        Me.Label32.AutoSize = True
        Me.Label32.Text = "Largo"
        '
        'LargoZapUD
        '
        Me.LargoZapUD.Name = "LargoZapUD"
        Me.LargoZapUD.Location = New System.Drawing.Point(148, 74)
        Me.LargoZapUD.Size = New System.Drawing.Size(80, 23)
        Me.LargoZapUD.DecimalPlaces = 2
        Me.LargoZapUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.LargoZapUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(8, 101)
        Me.Label33.AutoSize = True
        Me.Label33.Text = "f'c zapata"
        '
        'FC_ZapUD
        '
        Me.FC_ZapUD.Name = "FC_ZapUD"
        Me.FC_ZapUD.Location = New System.Drawing.Point(148, 101)
        Me.FC_ZapUD.Size = New System.Drawing.Size(80, 23)
        Me.FC_ZapUD.DecimalPlaces = 2
        Me.FC_ZapUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.FC_ZapUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label34
        '
        Me.Label34.Name = "Label34"
        Me.Label34.Location = New System.Drawing.Point(8, 128)
        Me.Label34.AutoSize = True
        Me.Label34.Text = "f'c pedestal"
        '
        'FC_PED_UD
        '
        Me.FC_PED_UD.Name = "FC_PED_UD"
        Me.FC_PED_UD.Location = New System.Drawing.Point(148, 128)
        Me.FC_PED_UD.Size = New System.Drawing.Size(80, 23)
        Me.FC_PED_UD.DecimalPlaces = 2
        Me.FC_PED_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.FC_PED_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label35
        '
        Me.Label35.Name = "Label35"
        Me.Label35.Location = New System.Drawing.Point(8, 155)
        Me.Label35.AutoSize = True
        Me.Label35.Text = "Pedestal"
        '
        'PED_ZAP_UD
        '
        Me.PED_ZAP_UD.Name = "PED_ZAP_UD"
        Me.PED_ZAP_UD.Location = New System.Drawing.Point(148, 155)
        Me.PED_ZAP_UD.Size = New System.Drawing.Size(80, 23)
        Me.PED_ZAP_UD.DecimalPlaces = 2
        Me.PED_ZAP_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.PED_ZAP_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label39
        '
        Me.Label39.Name = "Label39"
        Me.Label39.Location = New System.Drawing.Point(8, 182)
        Me.Label39.AutoSize = True
        Me.Label39.Text = "Ciclópeo"
        '
        'CiclopeoZapUD
        '
        Me.CiclopeoZapUD.Name = "CiclopeoZapUD"
        Me.CiclopeoZapUD.Location = New System.Drawing.Point(148, 182)
        Me.CiclopeoZapUD.Size = New System.Drawing.Size(80, 23)
        Me.CiclopeoZapUD.DecimalPlaces = 2
        Me.CiclopeoZapUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CiclopeoZapUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'GroupBox7
        '
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox7.Size = New System.Drawing.Size(400, 206)
        Me.GroupBox7.Text = "Dimensiones"
        Me.GroupBox13.Controls.Add(Me.Si2_Zap_UD)
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.Si1_Zap_UD)
        Me.GroupBox13.Controls.Add(Me.Label45)
        Me.GroupBox13.Controls.Add(Me.Ss2_Zap_UD)
        Me.GroupBox13.Controls.Add(Me.Label44)
        Me.GroupBox13.Controls.Add(Me.Ss1_Zap_UD)
        Me.GroupBox13.Controls.Add(Me.Label30)
        '
        'Label30
        '
        Me.Label30.Name = "Label30"
        Me.Label30.Location = New System.Drawing.Point(8, 20)
        Me.Label30.AutoSize = True
        Me.Label30.Text = "Superior 1"
        '
        'Ss1_Zap_UD
        '
        Me.Ss1_Zap_UD.Name = "Ss1_Zap_UD"
        Me.Ss1_Zap_UD.Location = New System.Drawing.Point(148, 20)
        Me.Ss1_Zap_UD.Size = New System.Drawing.Size(80, 23)
        Me.Ss1_Zap_UD.DecimalPlaces = 2
        Me.Ss1_Zap_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Ss1_Zap_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label44
        '
        Me.Label44.Name = "Label44"
        Me.Label44.Location = New System.Drawing.Point(8, 47)
        Me.Label44.AutoSize = True
        Me.Label44.Text = "Superior 2"
        '
        'Ss2_Zap_UD
        '
        Me.Ss2_Zap_UD.Name = "Ss2_Zap_UD"
        Me.Ss2_Zap_UD.Location = New System.Drawing.Point(148, 47)
        Me.Ss2_Zap_UD.Size = New System.Drawing.Size(80, 23)
        Me.Ss2_Zap_UD.DecimalPlaces = 2
        Me.Ss2_Zap_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Ss2_Zap_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label45
        '
        Me.Label45.Name = "Label45"
        Me.Label45.Location = New System.Drawing.Point(8, 74)
        Me.Label45.AutoSize = True
        Me.Label45.Text = "Inferior 1"
        '
        'Si1_Zap_UD
        '
        Me.Si1_Zap_UD.Name = "Si1_Zap_UD"
        Me.Si1_Zap_UD.Location = New System.Drawing.Point(148, 74)
        Me.Si1_Zap_UD.Size = New System.Drawing.Size(80, 23)
        Me.Si1_Zap_UD.DecimalPlaces = 2
        Me.Si1_Zap_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Si1_Zap_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label47
        '
        Me.Label47.Name = "Label47"
        Me.Label47.Location = New System.Drawing.Point(8, 101)
        Me.Label47.AutoSize = True
        Me.Label47.Text = "Inferior 2"
        '
        'Si2_Zap_UD
        '
        Me.Si2_Zap_UD.Name = "Si2_Zap_UD"
        Me.Si2_Zap_UD.Location = New System.Drawing.Point(148, 101)
        Me.Si2_Zap_UD.Size = New System.Drawing.Size(80, 23)
        Me.Si2_Zap_UD.DecimalPlaces = 2
        Me.Si2_Zap_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.Si2_Zap_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'GroupBox13
        '
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Location = New System.Drawing.Point(8, 220)
        Me.GroupBox13.Size = New System.Drawing.Size(400, 128)
        Me.GroupBox13.Text = "Recubrimientos"
        Me.GroupBox10.Controls.Add(Me.EquilibrioM_ZapAyuda)
        Me.GroupBox10.Controls.Add(Me.MyZap_UD)
        Me.GroupBox10.Controls.Add(Me.Label37)
        Me.GroupBox10.Controls.Add(Me.EquilibrioMyCB)
        Me.GroupBox10.Controls.Add(Me.MxZap_UD)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.EquilibrioMxCB)
        '
        'EquilibrioMxCB
        '
        Me.EquilibrioMxCB.Name = "EquilibrioMxCB"
        Me.EquilibrioMxCB.Location = New System.Drawing.Point(8, 20)
        Me.EquilibrioMxCB.AutoSize = True
        Me.EquilibrioMxCB.Text = "Equilibrio Mx"
        '
        'Label36
        '
        Me.Label36.Name = "Label36"
        Me.Label36.Location = New System.Drawing.Point(148, 20)
        Me.Label36.AutoSize = True
        Me.Label36.Text = "Mx"
        '
        'MxZap_UD
        '
        Me.MxZap_UD.Name = "MxZap_UD"
        Me.MxZap_UD.Location = New System.Drawing.Point(8, 47)
        Me.MxZap_UD.Size = New System.Drawing.Size(80, 23)
        Me.MxZap_UD.DecimalPlaces = 2
        Me.MxZap_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.MxZap_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'EquilibrioMyCB
        '
        Me.EquilibrioMyCB.Name = "EquilibrioMyCB"
        Me.EquilibrioMyCB.Location = New System.Drawing.Point(148, 47)
        Me.EquilibrioMyCB.AutoSize = True
        Me.EquilibrioMyCB.Text = "Equilibrio My"
        '
        'Label37
        '
        Me.Label37.Name = "Label37"
        Me.Label37.Location = New System.Drawing.Point(8, 74)
        Me.Label37.AutoSize = True
        Me.Label37.Text = "My"
        '
        'MyZap_UD
        '
        Me.MyZap_UD.Name = "MyZap_UD"
        Me.MyZap_UD.Location = New System.Drawing.Point(148, 74)
        Me.MyZap_UD.Size = New System.Drawing.Size(80, 23)
        Me.MyZap_UD.DecimalPlaces = 2
        Me.MyZap_UD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.MyZap_UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'EquilibrioM_ZapAyuda
        '
        Me.EquilibrioM_ZapAyuda.Name = "EquilibrioM_ZapAyuda"
        Me.EquilibrioM_ZapAyuda.Location = New System.Drawing.Point(8, 101)
        Me.EquilibrioM_ZapAyuda.Size = New System.Drawing.Size(110, 23)
        Me.EquilibrioM_ZapAyuda.Text = "?"
        '
        'GroupBox10
        '
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Location = New System.Drawing.Point(8, 354)
        Me.GroupBox10.Size = New System.Drawing.Size(400, 128)
        Me.GroupBox10.Text = "Equilibrio de momentos"
        '
        'AplicarZap
        '
        Me.AplicarZap.Name = "AplicarZap"
        Me.AplicarZap.Location = New System.Drawing.Point(8, 488)
        Me.AplicarZap.Size = New System.Drawing.Size(110, 23)
        Me.AplicarZap.Text = "Aplicar"
        '
        'EsquemaZap
        '
        Me.EsquemaZap.Name = "EsquemaZap"
        Me.EsquemaZap.Location = New System.Drawing.Point(8, 515)
        Me.EsquemaZap.Size = New System.Drawing.Size(110, 23)
        Me.EsquemaZap.Text = "Esquema"
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Zapata"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.GroupBox9.Controls.Add(Me.GroupBox12)
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox11.Controls.Add(Me.PunzonamientoZpLB)
        Me.GroupBox11.Controls.Add(Me.CortanteZapLB)
        Me.GroupBox11.Controls.Add(Me.EsfuerzosZapLB)
        '
        'EsfuerzosZapLB
        '
        Me.EsfuerzosZapLB.Name = "EsfuerzosZapLB"
        Me.EsfuerzosZapLB.Location = New System.Drawing.Point(8, 20)
        Me.EsfuerzosZapLB.AutoSize = True
        Me.EsfuerzosZapLB.Text = "Esfuerzos zap lb"
        '
        'CortanteZapLB
        '
        Me.CortanteZapLB.Name = "CortanteZapLB"
        Me.CortanteZapLB.Location = New System.Drawing.Point(8, 40)
        Me.CortanteZapLB.AutoSize = True
        Me.CortanteZapLB.Text = "Cortante zap lb"
        '
        'PunzonamientoZpLB
        '
        Me.PunzonamientoZpLB.Name = "PunzonamientoZpLB"
        Me.PunzonamientoZpLB.Location = New System.Drawing.Point(8, 60)
        Me.PunzonamientoZpLB.AutoSize = True
        Me.PunzonamientoZpLB.Text = "Punzonamiento zp lb"
        '
        'GroupBox11
        '
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox11.Size = New System.Drawing.Size(400, 90)
        Me.GroupBox11.Text = "Verificaciones"
        Me.GroupBox12.Controls.Add(Me.RefuerzoZapB_LB)
        Me.GroupBox12.Controls.Add(Me.RefuerzoZapL_LB)
        '
        'RefuerzoZapL_LB
        '
        Me.RefuerzoZapL_LB.Name = "RefuerzoZapL_LB"
        Me.RefuerzoZapL_LB.Location = New System.Drawing.Point(8, 20)
        Me.RefuerzoZapL_LB.AutoSize = True
        Me.RefuerzoZapL_LB.Text = "Refuerzo zap l lb"
        '
        'RefuerzoZapB_LB
        '
        Me.RefuerzoZapB_LB.Name = "RefuerzoZapB_LB"
        Me.RefuerzoZapB_LB.Location = New System.Drawing.Point(8, 42)
        Me.RefuerzoZapB_LB.AutoSize = True
        Me.RefuerzoZapB_LB.Text = "Refuerzo zap b lb"
        '
        'GroupBox12
        '
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Size = New System.Drawing.Size(400, 70)
        Me.GroupBox12.Text = "Refuerzo"
        '
        'GroupBox9
        '
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.Text = "Resultados"
        '
        'TabPage2
        '
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Resultados"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage4.Controls.Add(Me.DGZ)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.GroupBox3.Controls.Add(Me.RestComboZAP)
        Me.GroupBox3.Controls.Add(Me.RemoveComboZAP)
        Me.GroupBox3.Controls.Add(Me.AddComboZAP)
        '
        'AddComboZAP
        '
        Me.AddComboZAP.Name = "AddComboZAP"
        Me.AddComboZAP.Location = New System.Drawing.Point(8, 20)
        Me.AddComboZAP.Size = New System.Drawing.Size(110, 23)
        Me.AddComboZAP.Text = "Agregar"
        '
        'RemoveComboZAP
        '
        Me.RemoveComboZAP.Name = "RemoveComboZAP"
        Me.RemoveComboZAP.Location = New System.Drawing.Point(148, 20)
        Me.RemoveComboZAP.Size = New System.Drawing.Size(110, 23)
        Me.RemoveComboZAP.Text = "Quitar"
        '
        'RestComboZAP
        '
        Me.RestComboZAP.Name = "RestComboZAP"
        Me.RestComboZAP.Location = New System.Drawing.Point(288, 20)
        Me.RestComboZAP.Size = New System.Drawing.Size(110, 23)
        Me.RestComboZAP.Text = "Restablecer"
        '
        'GroupBox3
        '
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Size = New System.Drawing.Size(400, 50)
        Me.GroupBox3.Text = "Combinaciones"
        '
        'DGZ
        '
        Me.DGZ.Name = "DGZ"
        Me.DGZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGZ.AllowUserToAddRows = False
        Me.DGZ.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DGZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Caso, Me.AxialCol, Me.MxCol, Me.MyCol, Me.Vx, Me.Mx2, Me.My2, Me.PzPeso, Me.ex, Me.ey, Me.EsfMax})
        '
        'TabPage4
        '
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Combinaciones"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.TabPage10.Controls.Add(Me.Ri2Zap_DUP)
        Me.TabPage10.Controls.Add(Me.Label75)
        Me.TabPage10.Controls.Add(Me.Ri1Zap_DUP)
        Me.TabPage10.Controls.Add(Me.Label74)
        Me.TabPage10.Controls.Add(Me.Rs2Zap_DUP)
        Me.TabPage10.Controls.Add(Me.Label73)
        Me.TabPage10.Controls.Add(Me.Rs1Zap_DUP)
        Me.TabPage10.Controls.Add(Me.Label38)
        '
        'Label38
        '
        Me.Label38.Name = "Label38"
        Me.Label38.Location = New System.Drawing.Point(8, 8)
        Me.Label38.AutoSize = True
        Me.Label38.Text = "Rs1"
        '
        'Rs1Zap_DUP
        '
        Me.Rs1Zap_DUP.Name = "Rs1Zap_DUP"
        Me.Rs1Zap_DUP.Location = New System.Drawing.Point(148, 8)
        Me.Rs1Zap_DUP.Size = New System.Drawing.Size(80, 23)
        '
        'Label73
        '
        Me.Label73.Name = "Label73"
        Me.Label73.Location = New System.Drawing.Point(8, 35)
        Me.Label73.AutoSize = True
        Me.Label73.Text = "Rs2"
        '
        'Rs2Zap_DUP
        '
        Me.Rs2Zap_DUP.Name = "Rs2Zap_DUP"
        Me.Rs2Zap_DUP.Location = New System.Drawing.Point(148, 35)
        Me.Rs2Zap_DUP.Size = New System.Drawing.Size(80, 23)
        '
        'Label74
        '
        Me.Label74.Name = "Label74"
        Me.Label74.Location = New System.Drawing.Point(8, 62)
        Me.Label74.AutoSize = True
        Me.Label74.Text = "Ri1"
        '
        'Ri1Zap_DUP
        '
        Me.Ri1Zap_DUP.Name = "Ri1Zap_DUP"
        Me.Ri1Zap_DUP.Location = New System.Drawing.Point(148, 62)
        Me.Ri1Zap_DUP.Size = New System.Drawing.Size(80, 23)
        '
        'Label75
        '
        Me.Label75.Name = "Label75"
        Me.Label75.Location = New System.Drawing.Point(8, 89)
        Me.Label75.AutoSize = True
        Me.Label75.Text = "Ri2"
        '
        'Ri2Zap_DUP
        '
        Me.Ri2Zap_DUP.Name = "Ri2Zap_DUP"
        Me.Ri2Zap_DUP.Location = New System.Drawing.Point(148, 89)
        Me.Ri2Zap_DUP.Size = New System.Drawing.Size(80, 23)
        '
        'TabPage10
        '
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Text = "Refuerzo"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabControlFun
        '
        Me.TabControlFun.Name = "TabControlFun"
        Me.TabControlFun.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabControlFun.Size = New System.Drawing.Size(430, 500)
        Me.TabControlFun.SelectedIndex = 0
        '
        'CimPlan
        '
        Me.CimPlan.Name = "CimPlan"
        Me.CimPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CimPlan.BackColor = System.Drawing.Color.White
        Me.CimPlan.AutoScroll = True
        '
        'CimentacionTab
        '
        Me.CimentacionTab.Name = "CimentacionTab"
        Me.CimentacionTab.Text = "Cimentación"
        Me.CimentacionTab.UseVisualStyleBackColor = True
        Me.AyudaTab.Controls.Add(Me.WebView21)
        Me.AyudaTab.Controls.Add(Me.ToolStrip2)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BROWSERBACK, Me.Atras, Me.ToolStripSeparator31, Me.URLTB, Me.GOPAGE})
        '
        'BROWSERBACK
        '
        Me.BROWSERBACK.Name = "BROWSERBACK"
        Me.BROWSERBACK.Text = "Volver"
        '
        'Atras
        '
        Me.Atras.Name = "Atras"
        Me.Atras.Text = "Atrás"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        '
        'URLTB
        '
        Me.URLTB.Name = "URLTB"
        Me.URLTB.AutoSize = False
        Me.URLTB.Size = New System.Drawing.Size(400, 25)
        Me.URLTB.TextBox.MinimumSize = New System.Drawing.Size(400, 0)
        '
        'GOPAGE
        '
        Me.GOPAGE.Name = "GOPAGE"
        Me.GOPAGE.Text = "Ir"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Top
        '
        'WebView21
        '
        Me.WebView21.Name = "WebView21"
        Me.WebView21.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'AyudaTab
        '
        Me.AyudaTab.Name = "AyudaTab"
        Me.AyudaTab.Text = "Ayuda"
        Me.AyudaTab.UseVisualStyleBackColor = True
        Me.VigasTab.Controls.Add(Me.PanelInfVigas)
        Me.PanelInfVigas.Panel1.Controls.Add(Me.BeamPlanTab)
        Me.BeamPlanTab.Controls.Add(Me.BeamContainer)
        Me.BeamPlanTab.Controls.Add(Me.BeamESContainer)
        Me.BeamContainer.Controls.Add(Me.BeamPlan)
        '
        'BeamPlan
        '
        Me.BeamPlan.Name = "BeamPlan"
        Me.BeamPlan.Location = New System.Drawing.Point(0, 0)
        Me.BeamPlan.Size = New System.Drawing.Size(1000, 300)
        Me.BeamPlan.BackColor = System.Drawing.Color.White
        Me.BeamPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BeamPlan.ContextMenuStrip = Me.PlantaVigasMenuStrip
        '
        'BeamContainer
        '
        Me.BeamContainer.Name = "BeamContainer"
        Me.BeamContainer.Text = "Planta"
        Me.BeamContainer.UseVisualStyleBackColor = True
        Me.BeamContainer.AutoScroll = True
        Me.BeamESContainer.Controls.Add(Me.Model1)
        Me.BeamESContainer.Controls.Add(Me.GroupBox15)
        Me.GroupBox15.Controls.Add(Me.BeamCajaSeleccion)
        Me.GroupBox15.Controls.Add(Me.BeamPickSeleccion)
        '
        'BeamPickSeleccion
        '
        Me.BeamPickSeleccion.Name = "BeamPickSeleccion"
        Me.BeamPickSeleccion.Location = New System.Drawing.Point(8, 20)
        Me.BeamPickSeleccion.Size = New System.Drawing.Size(110, 23)
        Me.BeamPickSeleccion.Text = "Clic"
        '
        'BeamCajaSeleccion
        '
        Me.BeamCajaSeleccion.Name = "BeamCajaSeleccion"
        Me.BeamCajaSeleccion.Location = New System.Drawing.Point(148, 20)
        Me.BeamCajaSeleccion.Size = New System.Drawing.Size(110, 23)
        Me.BeamCajaSeleccion.Text = "Caja"
        '
        'GroupBox15
        '
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox15.Size = New System.Drawing.Size(96, 100)
        Me.GroupBox15.Text = "Selección"
        '
        'Model1
        '
        Me.Model1.Name = "Model1"
        Me.Model1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Model1.ContextMenuStrip = Me.ES_BeamPlan_Context
        '
        'BeamESContainer
        '
        Me.BeamESContainer.Name = "BeamESContainer"
        Me.BeamESContainer.Text = "Vista 3D"
        Me.BeamESContainer.UseVisualStyleBackColor = True
        '
        'BeamPlanTab
        '
        Me.BeamPlanTab.Name = "BeamPlanTab"
        Me.BeamPlanTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeamPlanTab.SelectedIndex = 0
        Me.PanelInfVigas.Panel2.Controls.Add(Me.PanelDisenoVigas)
        Me.PanelInfVigas.Panel2.Controls.Add(Me.BeamMainTab)
        '
        'BeamMainTab
        '
        Me.BeamMainTab.Name = "BeamMainTab"
        Me.BeamMainTab.Dock = System.Windows.Forms.DockStyle.Right
        Me.BeamMainTab.Size = New System.Drawing.Size(521, 235)
        Me.BeamMainTab.SelectedIndex = 0
        Me.PanelDisenoVigas.Controls.Add(Me.EsquemaVigaPanel)
        Me.PanelDisenoVigas.Controls.Add(Me.DisenoVigaPanel)
        Me.PanelDisenoVigas.Controls.Add(Me.MomentosVigaPanel)
        Me.PanelDisenoVigas.Controls.Add(Me.CortantesVigaPanel)
        Me.PanelDisenoVigas.Controls.Add(Me.DeflexionesVigaPanel)
        Me.PanelDisenoVigas.Controls.Add(Me.TorsionesVigaPanel)
        '
        'TorsionesVigaPanel
        '
        Me.TorsionesVigaPanel.Name = "TorsionesVigaPanel"
        Me.TorsionesVigaPanel.Size = New System.Drawing.Size(700, 110)
        Me.TorsionesVigaPanel.Location = New System.Drawing.Point(0, 720)
        Me.TorsionesVigaPanel.Size = New System.Drawing.Size(700, 110)
        Me.TorsionesVigaPanel.BackColor = System.Drawing.Color.White
        Me.TorsionesVigaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'DeflexionesVigaPanel
        '
        Me.DeflexionesVigaPanel.Name = "DeflexionesVigaPanel"
        Me.DeflexionesVigaPanel.Size = New System.Drawing.Size(700, 110)
        Me.DeflexionesVigaPanel.Location = New System.Drawing.Point(0, 610)
        Me.DeflexionesVigaPanel.Size = New System.Drawing.Size(700, 110)
        Me.DeflexionesVigaPanel.BackColor = System.Drawing.Color.White
        Me.DeflexionesVigaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'CortantesVigaPanel
        '
        Me.CortantesVigaPanel.Name = "CortantesVigaPanel"
        Me.CortantesVigaPanel.Size = New System.Drawing.Size(700, 150)
        Me.CortantesVigaPanel.Location = New System.Drawing.Point(0, 460)
        Me.CortantesVigaPanel.Size = New System.Drawing.Size(700, 150)
        Me.CortantesVigaPanel.BackColor = System.Drawing.Color.White
        Me.CortantesVigaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'MomentosVigaPanel
        '
        Me.MomentosVigaPanel.Name = "MomentosVigaPanel"
        Me.MomentosVigaPanel.Size = New System.Drawing.Size(700, 150)
        Me.MomentosVigaPanel.Location = New System.Drawing.Point(0, 310)
        Me.MomentosVigaPanel.Size = New System.Drawing.Size(700, 150)
        Me.MomentosVigaPanel.BackColor = System.Drawing.Color.White
        Me.MomentosVigaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'DisenoVigaPanel
        '
        Me.DisenoVigaPanel.Name = "DisenoVigaPanel"
        Me.DisenoVigaPanel.Size = New System.Drawing.Size(700, 220)
        Me.DisenoVigaPanel.Location = New System.Drawing.Point(0, 90)
        Me.DisenoVigaPanel.Size = New System.Drawing.Size(700, 220)
        Me.DisenoVigaPanel.BackColor = System.Drawing.Color.White
        Me.DisenoVigaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DisenoVigaPanel.ContextMenuStrip = Me.RefLongVigasMenuStrip
        '
        'EsquemaVigaPanel
        '
        Me.EsquemaVigaPanel.Name = "EsquemaVigaPanel"
        Me.EsquemaVigaPanel.Size = New System.Drawing.Size(700, 90)
        Me.EsquemaVigaPanel.Location = New System.Drawing.Point(0, 0)
        Me.EsquemaVigaPanel.Size = New System.Drawing.Size(700, 90)
        Me.EsquemaVigaPanel.BackColor = System.Drawing.Color.White
        Me.EsquemaVigaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'PanelDisenoVigas
        '
        Me.PanelDisenoVigas.Name = "PanelDisenoVigas"
        Me.PanelDisenoVigas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDisenoVigas.AutoScroll = True
        '
        'PanelInfVigas
        '
        Me.PanelInfVigas.Name = "PanelInfVigas"
        Me.PanelInfVigas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfVigas.Size = New System.Drawing.Size(1200, 560)
        Me.PanelInfVigas.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.PanelInfVigas.SplitterDistance = 220
        '
        'VigasTab
        '
        Me.VigasTab.Name = "VigasTab"
        Me.VigasTab.Text = "Vigas"
        Me.VigasTab.UseVisualStyleBackColor = True
        '
        'MainTab
        '
        Me.MainTab.Name = "MainTab"
        Me.MainTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTab.SelectedIndex = 0
        Me.PlantaColumnasMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbrirEnNuevaVentanaPlantaCol, Me.VistaTradicional3DToolStripMenuItem, Me.ToolStripSeparator30, Me.EditarCoordenadasToolStripMenuItem, Me.EditarPisoToolStripMenuItem, Me.ToolStripSeparator8, Me.EditarEjesToolStripMenuItem1, Me.OcultarEjesToolStripMenuItem1, Me.OcultarEjesToolStripMenuItem, Me.OcultarNombresToolStripMenuItem, Me.EscalaDeformadaToolStripMenuItem, Me.ToolStripSeparator10, Me.VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem, Me.VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem})
        '
        'AbrirEnNuevaVentanaPlantaCol
        '
        Me.AbrirEnNuevaVentanaPlantaCol.Name = "AbrirEnNuevaVentanaPlantaCol"
        Me.AbrirEnNuevaVentanaPlantaCol.Text = "Abrir en nueva ventana planta col"
        '
        'VistaTradicional3DToolStripMenuItem
        '
        Me.VistaTradicional3DToolStripMenuItem.Name = "VistaTradicional3DToolStripMenuItem"
        Me.VistaTradicional3DToolStripMenuItem.Text = "Vista tradicional3 d"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        '
        'EditarCoordenadasToolStripMenuItem
        '
        Me.EditarCoordenadasToolStripMenuItem.Name = "EditarCoordenadasToolStripMenuItem"
        Me.EditarCoordenadasToolStripMenuItem.Text = "Editar coordenadas"
        '
        'EditarPisoToolStripMenuItem
        '
        Me.EditarPisoToolStripMenuItem.Name = "EditarPisoToolStripMenuItem"
        Me.EditarPisoToolStripMenuItem.Text = "Editar piso"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'EditarEjesToolStripMenuItem1
        '
        Me.EditarEjesToolStripMenuItem1.Name = "EditarEjesToolStripMenuItem1"
        Me.EditarEjesToolStripMenuItem1.Text = "Editar ejes"
        '
        'OcultarEjesToolStripMenuItem1
        '
        Me.OcultarEjesToolStripMenuItem1.Name = "OcultarEjesToolStripMenuItem1"
        Me.OcultarEjesToolStripMenuItem1.Text = "Ocultar ejes"
        '
        'OcultarEjesToolStripMenuItem
        '
        Me.OcultarEjesToolStripMenuItem.Name = "OcultarEjesToolStripMenuItem"
        Me.OcultarEjesToolStripMenuItem.Text = "Ocultar ejes"
        '
        'OcultarNombresToolStripMenuItem
        '
        Me.OcultarNombresToolStripMenuItem.Name = "OcultarNombresToolStripMenuItem"
        Me.OcultarNombresToolStripMenuItem.Text = "Ocultar nombres"
        '
        'EscalaDeformadaToolStripMenuItem
        '
        Me.EscalaDeformadaToolStripMenuItem.Name = "EscalaDeformadaToolStripMenuItem"
        Me.EscalaDeformadaToolStripMenuItem.Text = "Escala deformada"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem
        '
        Me.VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem.Name = "VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem"
        Me.VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem.Text = "Ver superficie de interacción ubicación superior"
        '
        'VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem
        '
        Me.VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem.Name = "VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem"
        Me.VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem.Text = "Ver superficie de interacción ubicación inferior"
        '
        'PlantaColumnasMenuStrip
        '
        Me.PlantaColumnasMenuStrip.Name = "PlantaColumnasMenuStrip"
        Me.RefLongColumnasMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarRefuerzoColToolStrip, Me.ToolStripSeparator15, Me.MostrarEnCuadroRefuerzoColToolStrip, Me.ToolStripSeparator16, Me.DuplicarRefColToolStrip, Me.EliminarRefColToolStrip, Me.CentrarRefColToolStrip, Me.ToolStripSeparator17, Me.Gancho90InfToolStripMenuItem, Me.Gancho90SupToolStripMenuItem, Me.ToolStripSeparator18, Me.AnclarAbajoToolStrip, Me.AnclarArribaToolStrip, Me.ToolStripSeparator14, Me.ToolStripMenuItem1, Me.OcultarAdvertenciasVertical})
        '
        'AgregarRefuerzoColToolStrip
        '
        Me.AgregarRefuerzoColToolStrip.Name = "AgregarRefuerzoColToolStrip"
        Me.AgregarRefuerzoColToolStrip.Text = "Agregar refuerzo col"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'MostrarEnCuadroRefuerzoColToolStrip
        '
        Me.MostrarEnCuadroRefuerzoColToolStrip.Name = "MostrarEnCuadroRefuerzoColToolStrip"
        Me.MostrarEnCuadroRefuerzoColToolStrip.Text = "Mostrar en cuadro refuerzo col"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'DuplicarRefColToolStrip
        '
        Me.DuplicarRefColToolStrip.Name = "DuplicarRefColToolStrip"
        Me.DuplicarRefColToolStrip.Text = "Duplicar ref col"
        '
        'EliminarRefColToolStrip
        '
        Me.EliminarRefColToolStrip.Name = "EliminarRefColToolStrip"
        Me.EliminarRefColToolStrip.Text = "Eliminar ref col"
        '
        'CentrarRefColToolStrip
        '
        Me.CentrarRefColToolStrip.Name = "CentrarRefColToolStrip"
        Me.CentrarRefColToolStrip.Text = "Centrar ref col"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'Gancho90InfToolStripMenuItem
        '
        Me.Gancho90InfToolStripMenuItem.Name = "Gancho90InfToolStripMenuItem"
        Me.Gancho90InfToolStripMenuItem.Text = "Gancho90 inf"
        '
        'Gancho90SupToolStripMenuItem
        '
        Me.Gancho90SupToolStripMenuItem.Name = "Gancho90SupToolStripMenuItem"
        Me.Gancho90SupToolStripMenuItem.Text = "Gancho90 sup"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'AnclarAbajoToolStrip
        '
        Me.AnclarAbajoToolStrip.Name = "AnclarAbajoToolStrip"
        Me.AnclarAbajoToolStrip.Text = "Anclar abajo"
        '
        'AnclarArribaToolStrip
        '
        Me.AnclarArribaToolStrip.Name = "AnclarArribaToolStrip"
        Me.AnclarArribaToolStrip.Text = "Anclar arriba"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarEstriboColToolStrip, Me.ToolStripSeparator5, Me.MostrarEstriboColToolStrip, Me.MostrarOcultarBordesDeEstribosTSCol, Me.ToolStripSeparator4, Me.DuplicarEstriboColToolStrip, Me.EliminarEstriboColToolStrip, Me.CentrarEstriboColToolStrip, Me.ToolStripSeparator9, Me.UbicarArribaEstriboColToolStrip, Me.UbicarAbajoEstriboColToolStrip, Me.ToolStripSeparator11, Me.ToolStripSeparator6, Me.ToolStripMenuItem16, Me.ToolStripSeparator13, Me.EliminarTodoEstriboColToolStrip})
        '
        'AgregarEstriboColToolStrip
        '
        Me.AgregarEstriboColToolStrip.Name = "AgregarEstriboColToolStrip"
        Me.AgregarEstriboColToolStrip.Text = "Agregar estribo col"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'MostrarEstriboColToolStrip
        '
        Me.MostrarEstriboColToolStrip.Name = "MostrarEstriboColToolStrip"
        Me.MostrarEstriboColToolStrip.Text = "Mostrar estribo col"
        '
        'MostrarOcultarBordesDeEstribosTSCol
        '
        Me.MostrarOcultarBordesDeEstribosTSCol.Name = "MostrarOcultarBordesDeEstribosTSCol"
        Me.MostrarOcultarBordesDeEstribosTSCol.Text = "Mostrar ocultar bordes de estribos"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'DuplicarEstriboColToolStrip
        '
        Me.DuplicarEstriboColToolStrip.Name = "DuplicarEstriboColToolStrip"
        Me.DuplicarEstriboColToolStrip.Text = "Duplicar estribo col"
        '
        'EliminarEstriboColToolStrip
        '
        Me.EliminarEstriboColToolStrip.Name = "EliminarEstriboColToolStrip"
        Me.EliminarEstriboColToolStrip.Text = "Eliminar estribo col"
        '
        'CentrarEstriboColToolStrip
        '
        Me.CentrarEstriboColToolStrip.Name = "CentrarEstriboColToolStrip"
        Me.CentrarEstriboColToolStrip.Text = "Centrar estribo col"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'UbicarArribaEstriboColToolStrip
        '
        Me.UbicarArribaEstriboColToolStrip.Name = "UbicarArribaEstriboColToolStrip"
        Me.UbicarArribaEstriboColToolStrip.Text = "Ubicar arriba estribo col"
        '
        'UbicarAbajoEstriboColToolStrip
        '
        Me.UbicarAbajoEstriboColToolStrip.Name = "UbicarAbajoEstriboColToolStrip"
        Me.UbicarAbajoEstriboColToolStrip.Text = "Ubicar abajo estribo col"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripMenuItem16.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BordeCentroBordeColToolStripMenuItem, Me.CentroColToolStripMenuItem})
        '
        'BordeCentroBordeColToolStripMenuItem
        '
        Me.BordeCentroBordeColToolStripMenuItem.Name = "BordeCentroBordeColToolStripMenuItem"
        Me.BordeCentroBordeColToolStripMenuItem.Text = "Borde centro borde col"
        '
        'CentroColToolStripMenuItem
        '
        Me.CentroColToolStripMenuItem.Name = "CentroColToolStripMenuItem"
        Me.CentroColToolStripMenuItem.Text = "Centro col"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Text = "Distribuir estribos automaticamente"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'EliminarTodoEstriboColToolStrip
        '
        Me.EliminarTodoEstriboColToolStrip.Name = "EliminarTodoEstriboColToolStrip"
        Me.EliminarTodoEstriboColToolStrip.Text = "Eliminar todo estribo col"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Estribos"
        '
        'OcultarAdvertenciasVertical
        '
        Me.OcultarAdvertenciasVertical.Name = "OcultarAdvertenciasVertical"
        Me.OcultarAdvertenciasVertical.Text = "Ocultar advertencias"
        '
        'RefLongColumnasMenuStrip
        '
        Me.RefLongColumnasMenuStrip.Name = "RefLongColumnasMenuStrip"
        Me.ClickDerechoEsquemaCol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripAnadirPisoArriba, Me.ToolStripSeparator7, Me.ToolStripEliminarPisoCol, Me.ToolStripEliminarVigaCol})
        '
        'ToolStripAnadirPisoArriba
        '
        Me.ToolStripAnadirPisoArriba.Name = "ToolStripAnadirPisoArriba"
        Me.ToolStripAnadirPisoArriba.Text = "Anadir piso arriba"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ToolStripEliminarPisoCol
        '
        Me.ToolStripEliminarPisoCol.Name = "ToolStripEliminarPisoCol"
        Me.ToolStripEliminarPisoCol.Text = "Eliminar piso col"
        '
        'ToolStripEliminarVigaCol
        '
        Me.ToolStripEliminarVigaCol.Name = "ToolStripEliminarVigaCol"
        Me.ToolStripEliminarVigaCol.Text = "Eliminar viga col"
        '
        'ClickDerechoEsquemaCol
        '
        Me.ClickDerechoEsquemaCol.Name = "ClickDerechoEsquemaCol"
        Me.ES_BeamPlan_Context.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostrarNombresDeVigasCreadasToolStripMenuItem, Me.MostrarNombresDeVigasSinCrearToolStripMenuItem, Me.ToolStripSeparator25, Me.CajaDeSeleccionToolStripMenuItem, Me.SeleccionarConClicToolStripMenuItem, Me.ToolStripSeparator26, Me.UnirVigasToolStripMenuItem, Me.InvertirExtremosToolStripMenuItem2, Me.EditarCoordenadasDeEstePisoToolStripMenuItem, Me.EditarTodasLasCoordenadasToolStripMenuItem, Me.EditarPisoDeVigaSeleccionadaToolStripMenuItem, Me.VerEnVistaTradicionalToolStripMenuItem, Me.ToolStripSeparator27, Me.EditarEjesToolStripMenuItem2, Me.ToolStripSeparator28, Me.RangoDeTrabajoToolStripMenuItem})
        '
        'MostrarNombresDeVigasCreadasToolStripMenuItem
        '
        Me.MostrarNombresDeVigasCreadasToolStripMenuItem.Name = "MostrarNombresDeVigasCreadasToolStripMenuItem"
        Me.MostrarNombresDeVigasCreadasToolStripMenuItem.Text = "Mostrar nombres de vigas creadas"
        '
        'MostrarNombresDeVigasSinCrearToolStripMenuItem
        '
        Me.MostrarNombresDeVigasSinCrearToolStripMenuItem.Name = "MostrarNombresDeVigasSinCrearToolStripMenuItem"
        Me.MostrarNombresDeVigasSinCrearToolStripMenuItem.Text = "Mostrar nombres de vigas sin crear"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        '
        'CajaDeSeleccionToolStripMenuItem
        '
        Me.CajaDeSeleccionToolStripMenuItem.Name = "CajaDeSeleccionToolStripMenuItem"
        Me.CajaDeSeleccionToolStripMenuItem.Text = "Caja de seleccion"
        '
        'SeleccionarConClicToolStripMenuItem
        '
        Me.SeleccionarConClicToolStripMenuItem.Name = "SeleccionarConClicToolStripMenuItem"
        Me.SeleccionarConClicToolStripMenuItem.Text = "Seleccionar con clic"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        '
        'UnirVigasToolStripMenuItem
        '
        Me.UnirVigasToolStripMenuItem.Name = "UnirVigasToolStripMenuItem"
        Me.UnirVigasToolStripMenuItem.Text = "Unir vigas"
        '
        'InvertirExtremosToolStripMenuItem2
        '
        Me.InvertirExtremosToolStripMenuItem2.Name = "InvertirExtremosToolStripMenuItem2"
        Me.InvertirExtremosToolStripMenuItem2.Text = "Invertir extremos"
        '
        'EditarCoordenadasDeEstePisoToolStripMenuItem
        '
        Me.EditarCoordenadasDeEstePisoToolStripMenuItem.Name = "EditarCoordenadasDeEstePisoToolStripMenuItem"
        Me.EditarCoordenadasDeEstePisoToolStripMenuItem.Text = "Editar coordenadas de este piso"
        '
        'EditarTodasLasCoordenadasToolStripMenuItem
        '
        Me.EditarTodasLasCoordenadasToolStripMenuItem.Name = "EditarTodasLasCoordenadasToolStripMenuItem"
        Me.EditarTodasLasCoordenadasToolStripMenuItem.Text = "Editar todas las coordenadas"
        '
        'EditarPisoDeVigaSeleccionadaToolStripMenuItem
        '
        Me.EditarPisoDeVigaSeleccionadaToolStripMenuItem.Name = "EditarPisoDeVigaSeleccionadaToolStripMenuItem"
        Me.EditarPisoDeVigaSeleccionadaToolStripMenuItem.Text = "Editar piso de viga seleccionada"
        '
        'VerEnVistaTradicionalToolStripMenuItem
        '
        Me.VerEnVistaTradicionalToolStripMenuItem.Name = "VerEnVistaTradicionalToolStripMenuItem"
        Me.VerEnVistaTradicionalToolStripMenuItem.Text = "Ver en vista tradicional"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        '
        'EditarEjesToolStripMenuItem2
        '
        Me.EditarEjesToolStripMenuItem2.Name = "EditarEjesToolStripMenuItem2"
        Me.EditarEjesToolStripMenuItem2.Text = "Editar ejes"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        '
        'RangoDeTrabajoToolStripMenuItem
        '
        Me.RangoDeTrabajoToolStripMenuItem.Name = "RangoDeTrabajoToolStripMenuItem"
        Me.RangoDeTrabajoToolStripMenuItem.Text = "Rango de trabajo"
        '
        'ES_BeamPlan_Context
        '
        Me.ES_BeamPlan_Context.Name = "ES_BeamPlan_Context"
        Me.RefLongVigasMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdicionarVanoALaIzquierdaToolStripMenuItem, Me.AdicionarVanoALaDerechaToolStripMenuItem, Me.ToolStripSeparator54, Me.MostrarEnCuadroDeRefuerzoToolStripMenuItem, Me.DuplicarToolStripMenuItem, Me.CentrarToolStripMenuItem, Me.RemoveBeamBarTS, Me.ToolStripSeparator55, Me.Gancho90IzquierdoToolStripMenuItem, Me.Gancho90DerechoToolStripMenuItem, Me.AnclarALaIzquierdaToolStripMenuItem, Me.AnclarALaDerechaToolStripMenuItem, Me.UbicacionInferiorToolStripMenuItem, Me.UbicacionSuperiorToolStripMenuItem, Me.InvertirExtremosToolStripMenuItem, Me.ToolStripSeparator57, Me.EstribosToolStripMenuItem, Me.ToolStripSeparator62, Me.OcultarAdvertenciasToolStripMenuItem})
        '
        'AdicionarVanoALaIzquierdaToolStripMenuItem
        '
        Me.AdicionarVanoALaIzquierdaToolStripMenuItem.Name = "AdicionarVanoALaIzquierdaToolStripMenuItem"
        Me.AdicionarVanoALaIzquierdaToolStripMenuItem.Text = "Adicionar vano ala izquierda"
        '
        'AdicionarVanoALaDerechaToolStripMenuItem
        '
        Me.AdicionarVanoALaDerechaToolStripMenuItem.Name = "AdicionarVanoALaDerechaToolStripMenuItem"
        Me.AdicionarVanoALaDerechaToolStripMenuItem.Text = "Adicionar vano ala derecha"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        '
        'MostrarEnCuadroDeRefuerzoToolStripMenuItem
        '
        Me.MostrarEnCuadroDeRefuerzoToolStripMenuItem.Name = "MostrarEnCuadroDeRefuerzoToolStripMenuItem"
        Me.MostrarEnCuadroDeRefuerzoToolStripMenuItem.Text = "Mostrar en cuadro de refuerzo"
        '
        'DuplicarToolStripMenuItem
        '
        Me.DuplicarToolStripMenuItem.Name = "DuplicarToolStripMenuItem"
        Me.DuplicarToolStripMenuItem.Text = "Duplicar"
        '
        'CentrarToolStripMenuItem
        '
        Me.CentrarToolStripMenuItem.Name = "CentrarToolStripMenuItem"
        Me.CentrarToolStripMenuItem.Text = "Centrar"
        '
        'RemoveBeamBarTS
        '
        Me.RemoveBeamBarTS.Name = "RemoveBeamBarTS"
        Me.RemoveBeamBarTS.Text = "Remove beam bar"
        '
        'ToolStripSeparator55
        '
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        '
        'Gancho90IzquierdoToolStripMenuItem
        '
        Me.Gancho90IzquierdoToolStripMenuItem.Name = "Gancho90IzquierdoToolStripMenuItem"
        Me.Gancho90IzquierdoToolStripMenuItem.Text = "Gancho90 izquierdo"
        '
        'Gancho90DerechoToolStripMenuItem
        '
        Me.Gancho90DerechoToolStripMenuItem.Name = "Gancho90DerechoToolStripMenuItem"
        Me.Gancho90DerechoToolStripMenuItem.Text = "Gancho90 derecho"
        '
        'AnclarALaIzquierdaToolStripMenuItem
        '
        Me.AnclarALaIzquierdaToolStripMenuItem.Name = "AnclarALaIzquierdaToolStripMenuItem"
        Me.AnclarALaIzquierdaToolStripMenuItem.Text = "Anclar ala izquierda"
        '
        'AnclarALaDerechaToolStripMenuItem
        '
        Me.AnclarALaDerechaToolStripMenuItem.Name = "AnclarALaDerechaToolStripMenuItem"
        Me.AnclarALaDerechaToolStripMenuItem.Text = "Anclar ala derecha"
        '
        'UbicacionInferiorToolStripMenuItem
        '
        Me.UbicacionInferiorToolStripMenuItem.Name = "UbicacionInferiorToolStripMenuItem"
        Me.UbicacionInferiorToolStripMenuItem.Text = "Ubicacion inferior"
        '
        'UbicacionSuperiorToolStripMenuItem
        '
        Me.UbicacionSuperiorToolStripMenuItem.Name = "UbicacionSuperiorToolStripMenuItem"
        Me.UbicacionSuperiorToolStripMenuItem.Text = "Ubicacion superior"
        '
        'InvertirExtremosToolStripMenuItem
        '
        Me.InvertirExtremosToolStripMenuItem.Name = "InvertirExtremosToolStripMenuItem"
        Me.InvertirExtremosToolStripMenuItem.Text = "Invertir extremos"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.EstribosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarEstribosToolStripMenuItem, Me.DuplicarEstribosTS, Me.EliminarEstribosTS, Me.ToolStripSeparator56, Me.UbicarALaIzquierdaToolStripMenuItem, Me.UbicarALaDerechaToolStripMenuItem, Me.CentrarEstriboToolStripMenuItem, Me.ToolStripSeparator58, Me.MostrarOcultarBordesDeEstribosTS, Me.MostrarEnCuadroDeEstribosToolStripMenuItem, Me.ToolStripSeparator59, Me.DistribuirEstribosAutomaticamenteToolStripMenuItem, Me.ToolStripSeparator60, Me.EliminarEstribosDelVanoToolStripMenuItem})
        '
        'AgregarEstribosToolStripMenuItem
        '
        Me.AgregarEstribosToolStripMenuItem.Name = "AgregarEstribosToolStripMenuItem"
        Me.AgregarEstribosToolStripMenuItem.Text = "Agregar estribos"
        '
        'DuplicarEstribosTS
        '
        Me.DuplicarEstribosTS.Name = "DuplicarEstribosTS"
        Me.DuplicarEstribosTS.Text = "Duplicar estribos"
        '
        'EliminarEstribosTS
        '
        Me.EliminarEstribosTS.Name = "EliminarEstribosTS"
        Me.EliminarEstribosTS.Text = "Eliminar estribos"
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        '
        'UbicarALaIzquierdaToolStripMenuItem
        '
        Me.UbicarALaIzquierdaToolStripMenuItem.Name = "UbicarALaIzquierdaToolStripMenuItem"
        Me.UbicarALaIzquierdaToolStripMenuItem.Text = "Ubicar ala izquierda"
        '
        'UbicarALaDerechaToolStripMenuItem
        '
        Me.UbicarALaDerechaToolStripMenuItem.Name = "UbicarALaDerechaToolStripMenuItem"
        Me.UbicarALaDerechaToolStripMenuItem.Text = "Ubicar ala derecha"
        '
        'CentrarEstriboToolStripMenuItem
        '
        Me.CentrarEstriboToolStripMenuItem.Name = "CentrarEstriboToolStripMenuItem"
        Me.CentrarEstriboToolStripMenuItem.Text = "Centrar estribo"
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        '
        'MostrarOcultarBordesDeEstribosTS
        '
        Me.MostrarOcultarBordesDeEstribosTS.Name = "MostrarOcultarBordesDeEstribosTS"
        Me.MostrarOcultarBordesDeEstribosTS.Text = "Mostrar ocultar bordes de estribos"
        '
        'MostrarEnCuadroDeEstribosToolStripMenuItem
        '
        Me.MostrarEnCuadroDeEstribosToolStripMenuItem.Name = "MostrarEnCuadroDeEstribosToolStripMenuItem"
        Me.MostrarEnCuadroDeEstribosToolStripMenuItem.Text = "Mostrar en cuadro de estribos"
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.DistribuirEstribosAutomaticamenteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BordeCentroBordeToolStripMenuItem, Me.CentroToolStripMenuItem, Me.CentroBordeToolStripMenuItem, Me.BordeCentroToolStripMenuItem, Me.ToolStripSeparator61, Me.EstribosDeBordeToolStripMenuItem, Me.EstribosDeCentroToolStripMenuItem})
        '
        'BordeCentroBordeToolStripMenuItem
        '
        Me.BordeCentroBordeToolStripMenuItem.Name = "BordeCentroBordeToolStripMenuItem"
        Me.BordeCentroBordeToolStripMenuItem.Text = "Borde centro borde"
        '
        'CentroToolStripMenuItem
        '
        Me.CentroToolStripMenuItem.Name = "CentroToolStripMenuItem"
        Me.CentroToolStripMenuItem.Text = "Centro"
        '
        'CentroBordeToolStripMenuItem
        '
        Me.CentroBordeToolStripMenuItem.Name = "CentroBordeToolStripMenuItem"
        Me.CentroBordeToolStripMenuItem.Text = "Centro borde"
        '
        'BordeCentroToolStripMenuItem
        '
        Me.BordeCentroToolStripMenuItem.Name = "BordeCentroToolStripMenuItem"
        Me.BordeCentroToolStripMenuItem.Text = "Borde centro"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        '
        'EstribosDeBordeToolStripMenuItem
        '
        Me.EstribosDeBordeToolStripMenuItem.Name = "EstribosDeBordeToolStripMenuItem"
        Me.EstribosDeBordeToolStripMenuItem.Text = "Estribos de borde"
        '
        'EstribosDeCentroToolStripMenuItem
        '
        Me.EstribosDeCentroToolStripMenuItem.Name = "EstribosDeCentroToolStripMenuItem"
        Me.EstribosDeCentroToolStripMenuItem.Text = "Estribos de centro"
        '
        'DistribuirEstribosAutomaticamenteToolStripMenuItem
        '
        Me.DistribuirEstribosAutomaticamenteToolStripMenuItem.Name = "DistribuirEstribosAutomaticamenteToolStripMenuItem"
        Me.DistribuirEstribosAutomaticamenteToolStripMenuItem.Text = "Distribuir estribos automaticamente"
        '
        'ToolStripSeparator60
        '
        Me.ToolStripSeparator60.Name = "ToolStripSeparator60"
        '
        'EliminarEstribosDelVanoToolStripMenuItem
        '
        Me.EliminarEstribosDelVanoToolStripMenuItem.Name = "EliminarEstribosDelVanoToolStripMenuItem"
        Me.EliminarEstribosDelVanoToolStripMenuItem.Text = "Eliminar estribos del vano"
        '
        'EstribosToolStripMenuItem
        '
        Me.EstribosToolStripMenuItem.Name = "EstribosToolStripMenuItem"
        Me.EstribosToolStripMenuItem.Text = "Estribos"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        '
        'OcultarAdvertenciasToolStripMenuItem
        '
        Me.OcultarAdvertenciasToolStripMenuItem.Name = "OcultarAdvertenciasToolStripMenuItem"
        Me.OcultarAdvertenciasToolStripMenuItem.Text = "Ocultar advertencias"
        '
        'RefLongVigasMenuStrip
        '
        Me.RefLongVigasMenuStrip.Name = "RefLongVigasMenuStrip"
        Me.PlantaVigasMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JoinBeams2, Me.AdicionarEjesCentradosToolStripMenuItem, Me.ToolStripSeparator67, Me.DividirVanoToolStripMenuItem, Me.EliminarApoyoToolStripMenuItem, Me.ToolStripSeparator12, Me.SeleccionMultipleDeVigasToolStripMenuItem, Me.ToolStripSeparator23, Me.VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem, Me.ToolStripSeparator24, Me.NotaViga, Me.EliminarNotaViga, Me.ToolStripSeparator29, Me.EditarTodasCoordenadasVigas})
        '
        'JoinBeams2
        '
        Me.JoinBeams2.Name = "JoinBeams2"
        Me.JoinBeams2.Text = "Unir vigas"
        '
        'AdicionarEjesCentradosToolStripMenuItem
        '
        Me.AdicionarEjesCentradosToolStripMenuItem.Name = "AdicionarEjesCentradosToolStripMenuItem"
        Me.AdicionarEjesCentradosToolStripMenuItem.Text = "Adicionar ejes centrados"
        '
        'ToolStripSeparator67
        '
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        '
        'DividirVanoToolStripMenuItem
        '
        Me.DividirVanoToolStripMenuItem.Name = "DividirVanoToolStripMenuItem"
        Me.DividirVanoToolStripMenuItem.Text = "Dividir vano"
        '
        'EliminarApoyoToolStripMenuItem
        '
        Me.EliminarApoyoToolStripMenuItem.Name = "EliminarApoyoToolStripMenuItem"
        Me.EliminarApoyoToolStripMenuItem.Text = "Eliminar apoyo"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'SeleccionMultipleDeVigasToolStripMenuItem
        '
        Me.SeleccionMultipleDeVigasToolStripMenuItem.Name = "SeleccionMultipleDeVigasToolStripMenuItem"
        Me.SeleccionMultipleDeVigasToolStripMenuItem.Text = "Seleccion multiple de vigas"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        '
        'VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem
        '
        Me.VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem.Name = "VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem"
        Me.VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem.Text = "Verificar columna fuerte viga debil de este nudo"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        '
        'NotaViga
        '
        Me.NotaViga.Name = "NotaViga"
        Me.NotaViga.Text = "Nota viga"
        '
        'EliminarNotaViga
        '
        Me.EliminarNotaViga.Name = "EliminarNotaViga"
        Me.EliminarNotaViga.Text = "Eliminar nota viga"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        '
        'EditarTodasCoordenadasVigas
        '
        Me.EditarTodasCoordenadasVigas.Name = "EditarTodasCoordenadasVigas"
        Me.EditarTodasCoordenadasVigas.Text = "Editar todas coordenadas vigas"
        '
        'PlantaVigasMenuStrip
        '
        Me.PlantaVigasMenuStrip.Name = "PlantaVigasMenuStrip"
        Me.EstructuraMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RibbonStruccancel, Me.ToolStripSeparator34, Me.RibbonStrucselectbypick2})
        '
        'RibbonStruccancel
        '
        Me.RibbonStruccancel.Name = "RibbonStruccancel"
        Me.RibbonStruccancel.Text = "Cancelar"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        '
        'RibbonStrucselectbypick2
        '
        Me.RibbonStrucselectbypick2.Name = "RibbonStrucselectbypick2"
        Me.RibbonStrucselectbypick2.Text = "Selección por clic"
        '
        'EstructuraMenuStrip
        '
        Me.EstructuraMenuStrip.Name = "EstructuraMenuStrip"
        Me.GroupBox35.Controls.Add(Me.MoverEstribosViga)
        '
        'MoverEstribosViga
        '
        Me.MoverEstribosViga.Name = "MoverEstribosViga"
        Me.MoverEstribosViga.Location = New System.Drawing.Point(6, 143)
        Me.MoverEstribosViga.Size = New System.Drawing.Size(70, 23)
        Me.MoverEstribosViga.Text = "Mover"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Piso"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Alturas (m)"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "f'c (MPa)"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'Seccion
        '
        Me.Seccion.HeaderText = "Sección"
        Me.Seccion.Name = "Seccion"
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.HeaderText = "Cantidad"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.HeaderText = "Barra #"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.HeaderText = "Longitud (m)"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.HeaderText = "Yo (m)"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "Gancho inferior"
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"0", "90", "180", "Cabeza"})
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.HeaderText = "Gancho superior"
        Me.DataGridViewComboBoxColumn2.Items.AddRange(New Object() {"0", "90", "180", "Mecánico", "Cabeza"})
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.HeaderText = "Tipología"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.HeaderText = "Cantidad"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.HeaderText = "Diámetro (#)"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.HeaderText = "Separación (m)"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        '
        'DiamGancho
        '
        Me.DiamGancho.HeaderText = "Diámetro ganchos (#)"
        Me.DiamGancho.Name = "DiamGancho"
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.HeaderText = "Yo (m)"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        '
        'DataGridViewTextBoxColumn49
        '
        Me.DataGridViewTextBoxColumn49.HeaderText = "Yf (m)"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        '
        'Caso
        '
        Me.Caso.HeaderText = "Caso"
        Me.Caso.Name = "Caso"
        '
        'AxialCol
        '
        Me.AxialCol.HeaderText = "P"
        Me.AxialCol.Name = "AxialCol"
        '
        'MxCol
        '
        Me.MxCol.HeaderText = "Mx"
        Me.MxCol.Name = "MxCol"
        '
        'MyCol
        '
        Me.MyCol.HeaderText = "My"
        Me.MyCol.Name = "MyCol"
        '
        'Vx
        '
        Me.Vx.HeaderText = "V"
        Me.Vx.Name = "Vx"
        '
        'Mx2
        '
        Me.Mx2.HeaderText = "Mx2"
        Me.Mx2.Name = "Mx2"
        '
        'My2
        '
        Me.My2.HeaderText = "My2"
        Me.My2.Name = "My2"
        '
        'PzPeso
        '
        Me.PzPeso.HeaderText = "Pz peso"
        Me.PzPeso.Name = "PzPeso"
        '
        'ex
        '
        Me.ex.HeaderText = "ex"
        Me.ex.Name = "ex"
        '
        'ey
        '
        Me.ey.HeaderText = "ey"
        Me.ey.Name = "ey"
        '
        'EsfMax
        '
        Me.EsfMax.HeaderText = "Esfuerzo máximo"
        Me.EsfMax.Name = "EsfMax"
        Me.layerName.Text = "Capa"
        Me.layerName.Width = 120
        Me.layerLineWeight.Text = "Grosor"
        Me.layerLineWeight.Width = 120
        '
        'SelectionTimer_ES
        '
        Me.SelectionTimer_ES.Interval = 120
        '
        'SelectionTimer
        '
        Me.SelectionTimer.Interval = 120
        '
        'ImageList1
        '
        '
        'ImageListCloud
        '
        '
        'FormularioPpal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 760)
        Me.KeyPreview = True
        Me.Name = "FormularioPpal"
        Me.Text = "draraTro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RefLongVigasMenuStrip.ResumeLayout(False)
        Me.TorsionesVigaPanel.ResumeLayout(False)
        Me.DeflexionesVigaPanel.ResumeLayout(False)
        Me.CortantesVigaPanel.ResumeLayout(False)
        Me.MomentosVigaPanel.ResumeLayout(False)
        Me.DisenoVigaPanel.ResumeLayout(False)
        Me.EsquemaVigaPanel.ResumeLayout(False)
        Me.PanelDisenoVigas.ResumeLayout(False)
        CType(Me.PanelInfVigas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CimPlan.ResumeLayout(False)
        CType(Me.Ordenada_EstribosColUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparacionEstribosColUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CantidadEstribosColUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxColSup.ResumeLayout(False)
        Me.GroupBoxColInf.ResumeLayout(False)
        CType(Me.TipologiaColUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ordenada2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ordenada1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DrawPanel.ResumeLayout(False)
        CType(Me.TRANSDATAGRID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DrawReBarDG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeomGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColRefuerzoColocadoDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColDrawTab.ResumeLayout(False)
        Me.ColStirrups.ResumeLayout(False)
        Me.ColLR.ResumeLayout(False)
        Me.ColActualS.ResumeLayout(False)
        Me.ColActualR.ResumeLayout(False)
        Me.ColGTab.ResumeLayout(False)
        Me.DisenoColumnaPanel.ResumeLayout(False)
        Me.AceroVColumnasPanel.ResumeLayout(False)
        Me.CustomPanel3.ResumeLayout(False)
        CType(Me.ColumnDataSplitC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColumnsStatus.ResumeLayout(False)
        Me.VigasTab.ResumeLayout(False)
        Me.AyudaTab.ResumeLayout(False)
        Me.CimentacionTab.ResumeLayout(False)
        Me.ColumnasTab.ResumeLayout(False)
        Me.EstructuraTab.ResumeLayout(False)
        Me.InicioTab.ResumeLayout(False)
        Me.MainTab.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox_DrawProperties.ResumeLayout(False)
        Me.GroupBox_Capas.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripEstructura.ResumeLayout(False)
        Me.PanelContenedorModel.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.ColPlanTabControl1.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.ES_BeamPlan_Context.ResumeLayout(False)
        Me.BeamContainer.ResumeLayout(False)
        Me.BeamESContainer.ResumeLayout(False)
        Me.BeamPlanTab.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.FileMenu.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.MenuTab1.ResumeLayout(False)
        Me.LateralMenu.ResumeLayout(False)
        Me.SideMenu.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.ColMainTab.ResumeLayout(False)
        Me.AceroT1ColumnasPanel.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.AlturaZapUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FC_ZapUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FC_PED_UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaseZapUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargoZapUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CiclopeoZapUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PED_ZAP_UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.MxZap_UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyZap_UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.DGZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Si1_Zap_UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Si2_Zap_UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ss1_Zap_UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ss2_Zap_UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControlFun.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ColumnPlan.ResumeLayout(False)
        Me.ColumnContainer.ResumeLayout(False)
        Me.PlantaColumnasMenuStrip.ResumeLayout(False)
        Me.RefLongColumnasMenuStrip.ResumeLayout(False)
        CType(Me.CantidadColUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AceroT2ColumnasPanel.ResumeLayout(False)
        Me.ClickDerechoEsquemaCol.ResumeLayout(False)
        CType(Me.EstribosColumnasDG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColGeomDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EsquemaColumnasPanel.ResumeLayout(False)
        Me.PlantaVigasMenuStrip.ResumeLayout(False)
        Me.BeamPlan.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        Me.EstructuraMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ' The beam panel (geometry, current bar, current stirrup, bars, stirrups and forces) is the one
    ' FloatControl lays out: its controls become this form's members of the same name, so their
    ' Handles clauses join, and InitializeComponent puts BeamMainTab in PanelInfVigas.
    Private Sub InitializeBeamPanel()
        Dim Panel As New FloatControl()
        Dim Miembros = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
        For Each Propiedad In GetType(FloatControl).GetProperties(Miembros Or System.Reflection.BindingFlags.DeclaredOnly)
            Dim Destino = GetType(FormularioPpal).GetProperty(Propiedad.Name, Miembros Or System.Reflection.BindingFlags.IgnoreCase)
            If Destino IsNot Nothing AndAlso Destino.PropertyType.IsAssignableFrom(Propiedad.PropertyType) Then Destino.SetValue(Me, Propiedad.GetValue(Panel))
        Next
        Panel.Controls.Remove(BeamMainTab)
        ' FloatControl has scaled its layout (drawn at 6 x 13) to the font already, and this form will scale it again.
        BeamMainTab.Scale(New System.Drawing.SizeF(6 / Panel.CurrentAutoScaleDimensions.Width, 13 / Panel.CurrentAutoScaleDimensions.Height))
        ' The labels that units.vb writes stand here under other names; the bar lists are CustomUD.
        Traslapo1_Horizontal_Lb = Panel.Label68
        Traslapo2_Horizontal_Lb = Panel.Label69
        Long_Barra_Hori_Lb = Panel.Label58
        AreaAceroTorsionLb = Panel.Label83
        SeparacionE_Hori_LB = Panel.Label77
        BarraUD = ListaDeBarras(Panel.BarraUD)
        DiametroGanchosUD = ListaDeBarras(Panel.DiametroGanchosUD)
        DiametroEstriboUD = ListaDeBarras(Panel.DiametroEstriboUD)
        Panel.Dispose()
        BeamMainTab.Enabled = False
    End Sub

    ' A CustomUD in the place of one of FloatControl's NumericUpDown.
    Private Shared Function ListaDeBarras(UD As System.Windows.Forms.NumericUpDown) As CustomUD
        Dim Lista As New CustomUD With {.Anchor = UD.Anchor, .Location = UD.Location, .Name = UD.Name, .Size = UD.Size, .TabIndex = UD.TabIndex}
        Dim Padre = UD.Parent, Indice = Padre.Controls.GetChildIndex(UD)
        Padre.Controls.Add(Lista)
        Padre.Controls.SetChildIndex(Lista, Indice)
        UD.Dispose()
        Return Lista
    End Function

End Class
