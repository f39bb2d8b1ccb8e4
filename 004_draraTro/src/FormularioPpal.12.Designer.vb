' Layout of the main window: creates every control that FormularioPpal's designer pieces and
' FormularioPpal.13.Designer.vb declare. The beam panel (BeamMainTab) is the one laid out in
' FloatControl.2.Designer.vb, joined here.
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
        Me.RibbonPanel4.Items.Add(Me.RibbonAddOnTop)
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
        Me.CloudFileView_Project.View = System.Windows.Forms.View.Details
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
        Me.CloudFileView.View = System.Windows.Forms.View.Details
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
        Me.CortanteZapLB.Location = New System.Drawing.Point(148, 20)
        Me.CortanteZapLB.AutoSize = True
        Me.CortanteZapLB.Text = "Cortante zap lb"
        '
        'PunzonamientoZpLB
        '
        Me.PunzonamientoZpLB.Name = "PunzonamientoZpLB"
        Me.PunzonamientoZpLB.Location = New System.Drawing.Point(8, 47)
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
        Me.RefuerzoZapB_LB.Location = New System.Drawing.Point(148, 20)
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
        Me.RestComboZAP.Location = New System.Drawing.Point(8, 47)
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
        Me.ToolStripMenuItem16.Text = ""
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
        Me.ToolStripMenuItem1.Text = ""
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
        Me.JoinBeams2.Text = "Join beams2"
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
        Me.MoverEstribosViga.Location = New System.Drawing.Point(6, 195)
        Me.MoverEstribosViga.Size = New System.Drawing.Size(110, 23)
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

    ' The beam panel (geometry, current bar, current stirrup, bars, stirrups and forces), as laid
    ' out in FloatControl.2.Designer.vb.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeBeamPanel()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BeamMainTab = New System.Windows.Forms.TabControl()
        Me.BeamGTab = New System.Windows.Forms.TabPage()
        Me.MoveAxis = New System.Windows.Forms.Button()
        Me.CopyBeamGeom = New System.Windows.Forms.Button()
        Me.UpdateGeomLB = New System.Windows.Forms.LinkLabel()
        Me.BeamGeomDG = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BeamActualR = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Abscisa2 = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.MoverBeamDer = New System.Windows.Forms.Button()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.Gancho5DerRB = New System.Windows.Forms.RadioButton()
        Me.Gancho4DerRB = New System.Windows.Forms.RadioButton()
        Me.Gancho3DerRB = New System.Windows.Forms.RadioButton()
        Me.Gancho2DerRB = New System.Windows.Forms.RadioButton()
        Me.AnclarBeam2 = New System.Windows.Forms.Button()
        Me.Gancho1DerRB = New System.Windows.Forms.RadioButton()
        Me.Traslapo2_Horizontal_Lb = New System.Windows.Forms.Label()
        Me.AmpliarBeamDer = New System.Windows.Forms.Button()
        Me.RightDataBeamTB = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Abscisa1 = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.MoverBeamIzq = New System.Windows.Forms.Button()
        Me.AmpliarBeamIzq = New System.Windows.Forms.Button()
        Me.LeftDataBeamTB = New System.Windows.Forms.TextBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.Gancho4IzqRB = New System.Windows.Forms.RadioButton()
        Me.Gancho3IzqRB = New System.Windows.Forms.RadioButton()
        Me.Gancho2IzqRB = New System.Windows.Forms.RadioButton()
        Me.Gancho1IzqRB = New System.Windows.Forms.RadioButton()
        Me.AnclarBeam1 = New System.Windows.Forms.Button()
        Me.Traslapo1_Horizontal_Lb = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RoundBeamBar = New System.Windows.Forms.Button()
        Me.DuplicarBarra = New System.Windows.Forms.Button()
        Me.UseRLTorsionCB = New System.Windows.Forms.CheckBox()
        Me.CentrarBarra = New System.Windows.Forms.Button()
        Me.EliminarBarra = New System.Windows.Forms.Button()
        Me.RenglonBeamUpDown = New System.Windows.Forms.NumericUpDown()
        Me.SuperiorRB = New System.Windows.Forms.RadioButton()
        Me.InferiorRB = New System.Windows.Forms.RadioButton()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.ModifyRLenghtBeam = New System.Windows.Forms.Button()
        Me.FilaRBeamUpDown = New System.Windows.Forms.NumericUpDown()
        Me.CantidadUD = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.BarraUD = New draraTro.CustomUD()
        Me.ModifyLRight = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ModifyLLeft = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Long_Barra_Hori_Lb = New System.Windows.Forms.Label()
        Me.BarLenghtBeamTB = New System.Windows.Forms.TextBox()
        Me.BeamActualS = New System.Windows.Forms.TabPage()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TorsionRbarTB = New System.Windows.Forms.TextBox()
        Me.TipoEstriboCB = New System.Windows.Forms.ComboBox()
        Me.AreaAceroTorsionLb = New System.Windows.Forms.Label()
        Me.TorsionHelp = New System.Windows.Forms.Button()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TorsionUD = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.UbicarIZQ_estribo = New System.Windows.Forms.Button()
        Me.DiametroGanchosUD = New draraTro.CustomUD()
        Me.Abscisa_EstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.CentrarEstribos = New System.Windows.Forms.Button()
        Me.UbicarDER_estribo = New System.Windows.Forms.Button()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.DuplicarEstribo = New System.Windows.Forms.Button()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.EliminarEstribo = New System.Windows.Forms.Button()
        Me.RamasEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.SeparacionE_Hori_LB = New System.Windows.Forms.Label()
        Me.SeparacionEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.CantidadEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.DiametroEstriboUD = New draraTro.CustomUD()
        Me.BeamLR = New System.Windows.Forms.TabPage()
        Me.CopyBeamBar = New System.Windows.Forms.Button()
        Me.ActualizarRefLongVigas = New System.Windows.Forms.Button()
        Me.MoveAllRBeams = New System.Windows.Forms.Button()
        Me.RemoveBeamR = New System.Windows.Forms.Button()
        Me.AddBeamR = New System.Windows.Forms.Button()
        Me.RefuerzoColocadoDG = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoG1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TipoG2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PosicionRB = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FilaR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fila = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T_R = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BeamStirrups = New System.Windows.Forms.TabPage()
        Me.CopyBeamST = New System.Windows.Forms.Button()
        Me.ActualizarRefTransVigas = New System.Windows.Forms.Button()
        Me.RemoveStirrup = New System.Windows.Forms.Button()
        Me.AddStirrup = New System.Windows.Forms.Button()
        Me.EstribosVigasDG = New System.Windows.Forms.DataGridView()
        Me.CantidadE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Diametro1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Separacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ramas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Diametro2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XoE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoE = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.XfE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AporteTorsion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BeamForces = New System.Windows.Forms.TabPage()
        Me.SOLICITACIONESTAB = New System.Windows.Forms.TabControl()
        Me.Env_Tab = New System.Windows.Forms.TabPage()
        Me.UpdateGrapLB = New System.Windows.Forms.LinkLabel()
        Me.SolicitacionesVigasDG_ENV = New System.Windows.Forms.DataGridView()
        Me.x_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x_10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Solo_Comb = New System.Windows.Forms.TabPage()
        Me.UpdateGrapLB2 = New System.Windows.Forms.LinkLabel()
        Me.SolicitacionesVigasDG = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BeamMainTab.SuspendLayout()
        Me.BeamGTab.SuspendLayout()
        CType(Me.BeamGeomDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamActualR.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        CType(Me.Abscisa2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox34.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.Abscisa1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox33.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.RenglonBeamUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilaRBeamUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CantidadUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamActualS.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        CType(Me.TorsionUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox35.SuspendLayout()
        CType(Me.Abscisa_EstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RamasEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparacionEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CantidadEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamLR.SuspendLayout()
        CType(Me.RefuerzoColocadoDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamStirrups.SuspendLayout()
        CType(Me.EstribosVigasDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamForces.SuspendLayout()
        Me.SOLICITACIONESTAB.SuspendLayout()
        Me.Env_Tab.SuspendLayout()
        CType(Me.SolicitacionesVigasDG_ENV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Solo_Comb.SuspendLayout()
        CType(Me.SolicitacionesVigasDG, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'BeamMainTab
        '
        Me.BeamMainTab.Controls.Add(Me.BeamGTab)
        Me.BeamMainTab.Controls.Add(Me.BeamActualR)
        Me.BeamMainTab.Controls.Add(Me.BeamActualS)
        Me.BeamMainTab.Controls.Add(Me.BeamLR)
        Me.BeamMainTab.Controls.Add(Me.BeamStirrups)
        Me.BeamMainTab.Controls.Add(Me.BeamForces)
        Me.BeamMainTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeamMainTab.ItemSize = New System.Drawing.Size(1, 16)
        Me.BeamMainTab.Location = New System.Drawing.Point(0, 0)
        Me.BeamMainTab.Name = "BeamMainTab"
        Me.BeamMainTab.SelectedIndex = 0
        Me.BeamMainTab.Size = New System.Drawing.Size(521, 235)
        Me.BeamMainTab.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.BeamMainTab.TabIndex = 3
        '
        'BeamGTab
        '
        Me.BeamGTab.AutoScroll = True
        Me.BeamGTab.Controls.Add(Me.MoveAxis)
        Me.BeamGTab.Controls.Add(Me.CopyBeamGeom)
        Me.BeamGTab.Controls.Add(Me.UpdateGeomLB)
        Me.BeamGTab.Controls.Add(Me.BeamGeomDG)
        Me.BeamGTab.Location = New System.Drawing.Point(4, 20)
        Me.BeamGTab.Name = "BeamGTab"
        Me.BeamGTab.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamGTab.Size = New System.Drawing.Size(513, 211)
        Me.BeamGTab.TabIndex = 0
        Me.BeamGTab.Text = "Geometría"
        Me.BeamGTab.UseVisualStyleBackColor = True
        '
        'MoveAxis
        '
        Me.MoveAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MoveAxis.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoveAxis.Location = New System.Drawing.Point(73, 182)
        Me.MoveAxis.Name = "MoveAxis"
        Me.MoveAxis.Size = New System.Drawing.Size(85, 23)
        Me.MoveAxis.TabIndex = 11
        Me.MoveAxis.Text = "Deplazar ejes"
        Me.MoveAxis.UseVisualStyleBackColor = True
        '
        'CopyBeamGeom
        '
        Me.CopyBeamGeom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CopyBeamGeom.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CopyBeamGeom.Location = New System.Drawing.Point(6, 182)
        Me.CopyBeamGeom.Name = "CopyBeamGeom"
        Me.CopyBeamGeom.Size = New System.Drawing.Size(61, 23)
        Me.CopyBeamGeom.TabIndex = 14
        Me.CopyBeamGeom.Text = "Copiar..."
        Me.CopyBeamGeom.UseVisualStyleBackColor = True
        '
        'UpdateGeomLB
        '
        Me.UpdateGeomLB.AutoSize = True
        Me.UpdateGeomLB.LinkColor = System.Drawing.Color.DodgerBlue
        Me.UpdateGeomLB.Location = New System.Drawing.Point(43, 8)
        Me.UpdateGeomLB.Name = "UpdateGeomLB"
        Me.UpdateGeomLB.Size = New System.Drawing.Size(53, 13)
        Me.UpdateGeomLB.TabIndex = 10
        Me.UpdateGeomLB.TabStop = True
        Me.UpdateGeomLB.Text = "Actualizar"
        '
        'BeamGeomDG
        '
        Me.BeamGeomDG.AllowUserToAddRows = False
        Me.BeamGeomDG.AllowUserToDeleteRows = False
        Me.BeamGeomDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BeamGeomDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.BeamGeomDG.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.BeamGeomDG.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.BeamGeomDG.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BeamGeomDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BeamGeomDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BeamGeomDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        Me.BeamGeomDG.Location = New System.Drawing.Point(4, 3)
        Me.BeamGeomDG.Margin = New System.Windows.Forms.Padding(2)
        Me.BeamGeomDG.Name = "BeamGeomDG"
        Me.BeamGeomDG.RowHeadersWidth = 160
        Me.BeamGeomDG.RowTemplate.Height = 28
        Me.BeamGeomDG.Size = New System.Drawing.Size(505, 174)
        Me.BeamGeomDG.TabIndex = 1
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn15.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Apoyo"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Width = 43
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn16.HeaderText = "Vano"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Width = 38
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn17.HeaderText = "Apoyo"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Width = 43
        '
        'BeamActualR
        '
        Me.BeamActualR.AutoScroll = True
        Me.BeamActualR.Controls.Add(Me.Panel3)
        Me.BeamActualR.Controls.Add(Me.Panel2)
        Me.BeamActualR.Controls.Add(Me.Panel1)
        Me.BeamActualR.Location = New System.Drawing.Point(4, 20)
        Me.BeamActualR.Name = "BeamActualR"
        Me.BeamActualR.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamActualR.Size = New System.Drawing.Size(513, 211)
        Me.BeamActualR.TabIndex = 1
        Me.BeamActualR.Text = "Refuerzo seleccionado"
        Me.BeamActualR.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.GroupBox25)
        Me.Panel3.Location = New System.Drawing.Point(347, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(120, 199)
        Me.Panel3.TabIndex = 9
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Abscisa2)
        Me.GroupBox25.Controls.Add(Me.Label66)
        Me.GroupBox25.Controls.Add(Me.MoverBeamDer)
        Me.GroupBox25.Controls.Add(Me.GroupBox34)
        Me.GroupBox25.Controls.Add(Me.Traslapo2_Horizontal_Lb)
        Me.GroupBox25.Controls.Add(Me.AmpliarBeamDer)
        Me.GroupBox25.Controls.Add(Me.RightDataBeamTB)
        Me.GroupBox25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox25.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(120, 199)
        Me.GroupBox25.TabIndex = 6
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Extremo derecho"
        '
        'Abscisa2
        '
        Me.Abscisa2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Abscisa2.DecimalPlaces = 2
        Me.Abscisa2.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Abscisa2.Location = New System.Drawing.Point(62, 174)
        Me.Abscisa2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Abscisa2.Name = "Abscisa2"
        Me.Abscisa2.Size = New System.Drawing.Size(53, 20)
        Me.Abscisa2.TabIndex = 14
        '
        'Label66
        '
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(12, 177)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(44, 13)
        Me.Label66.TabIndex = 13
        Me.Label66.Text = "Abscisa"
        '
        'MoverBeamDer
        '
        Me.MoverBeamDer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.MoverBeamDer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoverBeamDer.Location = New System.Drawing.Point(4, 38)
        Me.MoverBeamDer.Name = "MoverBeamDer"
        Me.MoverBeamDer.Size = New System.Drawing.Size(49, 21)
        Me.MoverBeamDer.TabIndex = 12
        Me.MoverBeamDer.Text = "Mover"
        Me.MoverBeamDer.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.Gancho5DerRB)
        Me.GroupBox34.Controls.Add(Me.Gancho4DerRB)
        Me.GroupBox34.Controls.Add(Me.Gancho3DerRB)
        Me.GroupBox34.Controls.Add(Me.Gancho2DerRB)
        Me.GroupBox34.Controls.Add(Me.AnclarBeam2)
        Me.GroupBox34.Controls.Add(Me.Gancho1DerRB)
        Me.GroupBox34.Location = New System.Drawing.Point(4, 64)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(112, 105)
        Me.GroupBox34.TabIndex = 2
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Gancho"
        '
        'Gancho5DerRB
        '
        Me.Gancho5DerRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho5DerRB.AutoSize = True
        Me.Gancho5DerRB.Location = New System.Drawing.Point(6, 61)
        Me.Gancho5DerRB.Name = "Gancho5DerRB"
        Me.Gancho5DerRB.Size = New System.Drawing.Size(72, 17)
        Me.Gancho5DerRB.TabIndex = 8
        Me.Gancho5DerRB.TabStop = True
        Me.Gancho5DerRB.Text = "Mecánico"
        Me.Gancho5DerRB.UseVisualStyleBackColor = True
        '
        'Gancho4DerRB
        '
        Me.Gancho4DerRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho4DerRB.AutoSize = True
        Me.Gancho4DerRB.Location = New System.Drawing.Point(53, 38)
        Me.Gancho4DerRB.Name = "Gancho4DerRB"
        Me.Gancho4DerRB.Size = New System.Drawing.Size(61, 17)
        Me.Gancho4DerRB.TabIndex = 3
        Me.Gancho4DerRB.TabStop = True
        Me.Gancho4DerRB.Text = "Cabeza"
        Me.Gancho4DerRB.UseVisualStyleBackColor = True
        '
        'Gancho3DerRB
        '
        Me.Gancho3DerRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho3DerRB.AutoSize = True
        Me.Gancho3DerRB.Location = New System.Drawing.Point(6, 38)
        Me.Gancho3DerRB.Name = "Gancho3DerRB"
        Me.Gancho3DerRB.Size = New System.Drawing.Size(47, 17)
        Me.Gancho3DerRB.TabIndex = 2
        Me.Gancho3DerRB.TabStop = True
        Me.Gancho3DerRB.Text = "180°"
        Me.Gancho3DerRB.UseVisualStyleBackColor = True
        '
        'Gancho2DerRB
        '
        Me.Gancho2DerRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho2DerRB.AutoSize = True
        Me.Gancho2DerRB.Location = New System.Drawing.Point(53, 15)
        Me.Gancho2DerRB.Name = "Gancho2DerRB"
        Me.Gancho2DerRB.Size = New System.Drawing.Size(41, 17)
        Me.Gancho2DerRB.TabIndex = 1
        Me.Gancho2DerRB.TabStop = True
        Me.Gancho2DerRB.Text = "90°"
        Me.Gancho2DerRB.UseVisualStyleBackColor = True
        '
        'AnclarBeam2
        '
        Me.AnclarBeam2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.AnclarBeam2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AnclarBeam2.Location = New System.Drawing.Point(52, 80)
        Me.AnclarBeam2.Name = "AnclarBeam2"
        Me.AnclarBeam2.Size = New System.Drawing.Size(54, 20)
        Me.AnclarBeam2.TabIndex = 7
        Me.AnclarBeam2.Text = "Anclar"
        Me.AnclarBeam2.UseVisualStyleBackColor = True
        '
        'Gancho1DerRB
        '
        Me.Gancho1DerRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho1DerRB.AutoSize = True
        Me.Gancho1DerRB.Location = New System.Drawing.Point(6, 15)
        Me.Gancho1DerRB.Name = "Gancho1DerRB"
        Me.Gancho1DerRB.Size = New System.Drawing.Size(35, 17)
        Me.Gancho1DerRB.TabIndex = 0
        Me.Gancho1DerRB.TabStop = True
        Me.Gancho1DerRB.Text = "0°"
        Me.Gancho1DerRB.UseVisualStyleBackColor = True
        '
        'Traslapo2_Horizontal_Lb
        '
        Me.Traslapo2_Horizontal_Lb.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Traslapo2_Horizontal_Lb.AutoSize = True
        Me.Traslapo2_Horizontal_Lb.Location = New System.Drawing.Point(2, 19)
        Me.Traslapo2_Horizontal_Lb.Name = "Traslapo2_Horizontal_Lb"
        Me.Traslapo2_Horizontal_Lb.Size = New System.Drawing.Size(65, 13)
        Me.Traslapo2_Horizontal_Lb.TabIndex = 15
        Me.Traslapo2_Horizontal_Lb.Text = "Traslapo (m)"
        '
        'AmpliarBeamDer
        '
        Me.AmpliarBeamDer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.AmpliarBeamDer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AmpliarBeamDer.Location = New System.Drawing.Point(55, 38)
        Me.AmpliarBeamDer.Name = "AmpliarBeamDer"
        Me.AmpliarBeamDer.Size = New System.Drawing.Size(59, 21)
        Me.AmpliarBeamDer.TabIndex = 11
        Me.AmpliarBeamDer.Text = "Extender"
        Me.AmpliarBeamDer.UseVisualStyleBackColor = True
        '
        'RightDataBeamTB
        '
        Me.RightDataBeamTB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RightDataBeamTB.Location = New System.Drawing.Point(70, 16)
        Me.RightDataBeamTB.Name = "RightDataBeamTB"
        Me.RightDataBeamTB.Size = New System.Drawing.Size(45, 20)
        Me.RightDataBeamTB.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.GroupBox24)
        Me.Panel2.Location = New System.Drawing.Point(46, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(120, 201)
        Me.Panel2.TabIndex = 8
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Abscisa1)
        Me.GroupBox24.Controls.Add(Me.Label65)
        Me.GroupBox24.Controls.Add(Me.MoverBeamIzq)
        Me.GroupBox24.Controls.Add(Me.AmpliarBeamIzq)
        Me.GroupBox24.Controls.Add(Me.LeftDataBeamTB)
        Me.GroupBox24.Controls.Add(Me.GroupBox33)
        Me.GroupBox24.Controls.Add(Me.Traslapo1_Horizontal_Lb)
        Me.GroupBox24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox24.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(120, 201)
        Me.GroupBox24.TabIndex = 5
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Extremo izquierdo"
        '
        'Abscisa1
        '
        Me.Abscisa1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Abscisa1.DecimalPlaces = 2
        Me.Abscisa1.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Abscisa1.Location = New System.Drawing.Point(61, 173)
        Me.Abscisa1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Abscisa1.Name = "Abscisa1"
        Me.Abscisa1.Size = New System.Drawing.Size(53, 20)
        Me.Abscisa1.TabIndex = 11
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(11, 176)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(44, 13)
        Me.Label65.TabIndex = 10
        Me.Label65.Text = "Abscisa"
        '
        'MoverBeamIzq
        '
        Me.MoverBeamIzq.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.MoverBeamIzq.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoverBeamIzq.Location = New System.Drawing.Point(65, 40)
        Me.MoverBeamIzq.Name = "MoverBeamIzq"
        Me.MoverBeamIzq.Size = New System.Drawing.Size(49, 21)
        Me.MoverBeamIzq.TabIndex = 9
        Me.MoverBeamIzq.Text = "Mover"
        Me.MoverBeamIzq.UseVisualStyleBackColor = True
        '
        'AmpliarBeamIzq
        '
        Me.AmpliarBeamIzq.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.AmpliarBeamIzq.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AmpliarBeamIzq.Location = New System.Drawing.Point(4, 40)
        Me.AmpliarBeamIzq.Name = "AmpliarBeamIzq"
        Me.AmpliarBeamIzq.Size = New System.Drawing.Size(59, 21)
        Me.AmpliarBeamIzq.TabIndex = 8
        Me.AmpliarBeamIzq.Text = "Extender"
        Me.AmpliarBeamIzq.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AmpliarBeamIzq.UseVisualStyleBackColor = True
        '
        'LeftDataBeamTB
        '
        Me.LeftDataBeamTB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LeftDataBeamTB.Location = New System.Drawing.Point(69, 18)
        Me.LeftDataBeamTB.Name = "LeftDataBeamTB"
        Me.LeftDataBeamTB.Size = New System.Drawing.Size(45, 20)
        Me.LeftDataBeamTB.TabIndex = 7
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.Gancho4IzqRB)
        Me.GroupBox33.Controls.Add(Me.Gancho3IzqRB)
        Me.GroupBox33.Controls.Add(Me.Gancho2IzqRB)
        Me.GroupBox33.Controls.Add(Me.Gancho1IzqRB)
        Me.GroupBox33.Controls.Add(Me.AnclarBeam1)
        Me.GroupBox33.Location = New System.Drawing.Point(4, 66)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(110, 87)
        Me.GroupBox33.TabIndex = 1
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Gancho"
        '
        'Gancho4IzqRB
        '
        Me.Gancho4IzqRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho4IzqRB.AutoSize = True
        Me.Gancho4IzqRB.Location = New System.Drawing.Point(51, 37)
        Me.Gancho4IzqRB.Name = "Gancho4IzqRB"
        Me.Gancho4IzqRB.Size = New System.Drawing.Size(61, 17)
        Me.Gancho4IzqRB.TabIndex = 3
        Me.Gancho4IzqRB.TabStop = True
        Me.Gancho4IzqRB.Text = "Cabeza"
        Me.Gancho4IzqRB.UseVisualStyleBackColor = True
        '
        'Gancho3IzqRB
        '
        Me.Gancho3IzqRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho3IzqRB.AutoSize = True
        Me.Gancho3IzqRB.Location = New System.Drawing.Point(6, 37)
        Me.Gancho3IzqRB.Name = "Gancho3IzqRB"
        Me.Gancho3IzqRB.Size = New System.Drawing.Size(47, 17)
        Me.Gancho3IzqRB.TabIndex = 2
        Me.Gancho3IzqRB.TabStop = True
        Me.Gancho3IzqRB.Text = "180°"
        Me.Gancho3IzqRB.UseVisualStyleBackColor = True
        '
        'Gancho2IzqRB
        '
        Me.Gancho2IzqRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho2IzqRB.AutoSize = True
        Me.Gancho2IzqRB.Location = New System.Drawing.Point(51, 16)
        Me.Gancho2IzqRB.Name = "Gancho2IzqRB"
        Me.Gancho2IzqRB.Size = New System.Drawing.Size(41, 17)
        Me.Gancho2IzqRB.TabIndex = 1
        Me.Gancho2IzqRB.TabStop = True
        Me.Gancho2IzqRB.Text = "90°"
        Me.Gancho2IzqRB.UseVisualStyleBackColor = True
        '
        'Gancho1IzqRB
        '
        Me.Gancho1IzqRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Gancho1IzqRB.AutoSize = True
        Me.Gancho1IzqRB.Location = New System.Drawing.Point(6, 16)
        Me.Gancho1IzqRB.Name = "Gancho1IzqRB"
        Me.Gancho1IzqRB.Size = New System.Drawing.Size(35, 17)
        Me.Gancho1IzqRB.TabIndex = 0
        Me.Gancho1IzqRB.TabStop = True
        Me.Gancho1IzqRB.Text = "0°"
        Me.Gancho1IzqRB.UseVisualStyleBackColor = True
        '
        'AnclarBeam1
        '
        Me.AnclarBeam1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.AnclarBeam1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AnclarBeam1.Location = New System.Drawing.Point(6, 61)
        Me.AnclarBeam1.Name = "AnclarBeam1"
        Me.AnclarBeam1.Size = New System.Drawing.Size(54, 20)
        Me.AnclarBeam1.TabIndex = 6
        Me.AnclarBeam1.Text = "Anclar"
        Me.AnclarBeam1.UseVisualStyleBackColor = True
        '
        'Traslapo1_Horizontal_Lb
        '
        Me.Traslapo1_Horizontal_Lb.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Traslapo1_Horizontal_Lb.AutoSize = True
        Me.Traslapo1_Horizontal_Lb.Location = New System.Drawing.Point(3, 21)
        Me.Traslapo1_Horizontal_Lb.Name = "Traslapo1_Horizontal_Lb"
        Me.Traslapo1_Horizontal_Lb.Size = New System.Drawing.Size(65, 13)
        Me.Traslapo1_Horizontal_Lb.TabIndex = 12
        Me.Traslapo1_Horizontal_Lb.Text = "Traslapo (m)"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.RoundBeamBar)
        Me.Panel1.Controls.Add(Me.DuplicarBarra)
        Me.Panel1.Controls.Add(Me.UseRLTorsionCB)
        Me.Panel1.Controls.Add(Me.CentrarBarra)
        Me.Panel1.Controls.Add(Me.EliminarBarra)
        Me.Panel1.Controls.Add(Me.RenglonBeamUpDown)
        Me.Panel1.Controls.Add(Me.SuperiorRB)
        Me.Panel1.Controls.Add(Me.InferiorRB)
        Me.Panel1.Controls.Add(Me.Label64)
        Me.Panel1.Controls.Add(Me.ModifyRLenghtBeam)
        Me.Panel1.Controls.Add(Me.FilaRBeamUpDown)
        Me.Panel1.Controls.Add(Me.CantidadUD)
        Me.Panel1.Controls.Add(Me.Label63)
        Me.Panel1.Controls.Add(Me.BarraUD)
        Me.Panel1.Controls.Add(Me.ModifyLRight)
        Me.Panel1.Controls.Add(Me.Label61)
        Me.Panel1.Controls.Add(Me.ModifyLLeft)
        Me.Panel1.Controls.Add(Me.Label62)
        Me.Panel1.Controls.Add(Me.Long_Barra_Hori_Lb)
        Me.Panel1.Controls.Add(Me.BarLenghtBeamTB)
        Me.Panel1.Location = New System.Drawing.Point(169, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(174, 198)
        Me.Panel1.TabIndex = 7
        '
        'RoundBeamBar
        '
        Me.RoundBeamBar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RoundBeamBar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RoundBeamBar.Location = New System.Drawing.Point(73, 26)
        Me.RoundBeamBar.Name = "RoundBeamBar"
        Me.RoundBeamBar.Size = New System.Drawing.Size(32, 18)
        Me.RoundBeamBar.TabIndex = 23
        Me.RoundBeamBar.UseVisualStyleBackColor = True
        '
        'DuplicarBarra
        '
        Me.DuplicarBarra.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DuplicarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DuplicarBarra.Location = New System.Drawing.Point(39, 167)
        Me.DuplicarBarra.Name = "DuplicarBarra"
        Me.DuplicarBarra.Size = New System.Drawing.Size(30, 20)
        Me.DuplicarBarra.TabIndex = 0
        Me.DuplicarBarra.UseVisualStyleBackColor = True
        '
        'UseRLTorsionCB
        '
        Me.UseRLTorsionCB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.UseRLTorsionCB.AutoSize = True
        Me.UseRLTorsionCB.Location = New System.Drawing.Point(42, 147)
        Me.UseRLTorsionCB.Name = "UseRLTorsionCB"
        Me.UseRLTorsionCB.Size = New System.Drawing.Size(91, 17)
        Me.UseRLTorsionCB.TabIndex = 1
        Me.UseRLTorsionCB.Text = "Usar a torsión"
        Me.UseRLTorsionCB.UseVisualStyleBackColor = True
        '
        'CentrarBarra
        '
        Me.CentrarBarra.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CentrarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CentrarBarra.Location = New System.Drawing.Point(103, 167)
        Me.CentrarBarra.Name = "CentrarBarra"
        Me.CentrarBarra.Size = New System.Drawing.Size(30, 20)
        Me.CentrarBarra.TabIndex = 4
        Me.CentrarBarra.UseVisualStyleBackColor = True
        '
        'EliminarBarra
        '
        Me.EliminarBarra.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.EliminarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarBarra.Location = New System.Drawing.Point(71, 167)
        Me.EliminarBarra.Name = "EliminarBarra"
        Me.EliminarBarra.Size = New System.Drawing.Size(30, 20)
        Me.EliminarBarra.TabIndex = 1
        Me.EliminarBarra.UseVisualStyleBackColor = True
        '
        'RenglonBeamUpDown
        '
        Me.RenglonBeamUpDown.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RenglonBeamUpDown.Location = New System.Drawing.Point(134, 98)
        Me.RenglonBeamUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RenglonBeamUpDown.Name = "RenglonBeamUpDown"
        Me.RenglonBeamUpDown.Size = New System.Drawing.Size(34, 20)
        Me.RenglonBeamUpDown.TabIndex = 22
        Me.RenglonBeamUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SuperiorRB
        '
        Me.SuperiorRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SuperiorRB.AutoSize = True
        Me.SuperiorRB.Location = New System.Drawing.Point(26, 126)
        Me.SuperiorRB.Name = "SuperiorRB"
        Me.SuperiorRB.Size = New System.Drawing.Size(64, 17)
        Me.SuperiorRB.TabIndex = 17
        Me.SuperiorRB.TabStop = True
        Me.SuperiorRB.Text = "Superior"
        Me.SuperiorRB.UseVisualStyleBackColor = True
        '
        'InferiorRB
        '
        Me.InferiorRB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.InferiorRB.AutoSize = True
        Me.InferiorRB.Location = New System.Drawing.Point(91, 126)
        Me.InferiorRB.Name = "InferiorRB"
        Me.InferiorRB.Size = New System.Drawing.Size(57, 17)
        Me.InferiorRB.TabIndex = 18
        Me.InferiorRB.TabStop = True
        Me.InferiorRB.Text = "Inferior"
        Me.InferiorRB.UseVisualStyleBackColor = True
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(90, 100)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(47, 13)
        Me.Label64.TabIndex = 16
        Me.Label64.Text = "Renglón"
        '
        'ModifyRLenghtBeam
        '
        Me.ModifyRLenghtBeam.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ModifyRLenghtBeam.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyRLenghtBeam.Location = New System.Drawing.Point(73, 47)
        Me.ModifyRLenghtBeam.Name = "ModifyRLenghtBeam"
        Me.ModifyRLenghtBeam.Size = New System.Drawing.Size(32, 18)
        Me.ModifyRLenghtBeam.TabIndex = 7
        Me.ModifyRLenghtBeam.UseVisualStyleBackColor = True
        '
        'FilaRBeamUpDown
        '
        Me.FilaRBeamUpDown.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.FilaRBeamUpDown.Location = New System.Drawing.Point(51, 98)
        Me.FilaRBeamUpDown.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.FilaRBeamUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FilaRBeamUpDown.Name = "FilaRBeamUpDown"
        Me.FilaRBeamUpDown.Size = New System.Drawing.Size(34, 20)
        Me.FilaRBeamUpDown.TabIndex = 21
        Me.FilaRBeamUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CantidadUD
        '
        Me.CantidadUD.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CantidadUD.Location = New System.Drawing.Point(51, 72)
        Me.CantidadUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CantidadUD.Name = "CantidadUD"
        Me.CantidadUD.Size = New System.Drawing.Size(34, 20)
        Me.CantidadUD.TabIndex = 19
        Me.CantidadUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(24, 101)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(23, 13)
        Me.Label63.TabIndex = 14
        Me.Label63.Text = "Fila"
        '
        'BarraUD
        '
        Me.BarraUD.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BarraUD.Location = New System.Drawing.Point(134, 72)
        Me.BarraUD.Name = "BarraUD"
        Me.BarraUD.Size = New System.Drawing.Size(34, 20)
        Me.BarraUD.TabIndex = 20
        '
        'ModifyLRight
        '
        Me.ModifyLRight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ModifyLRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyLRight.Location = New System.Drawing.Point(111, 47)
        Me.ModifyLRight.Name = "ModifyLRight"
        Me.ModifyLRight.Size = New System.Drawing.Size(32, 18)
        Me.ModifyLRight.TabIndex = 6
        Me.ModifyLRight.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(92, 75)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(42, 13)
        Me.Label61.TabIndex = 9
        Me.Label61.Text = "Barra #"
        '
        'ModifyLLeft
        '
        Me.ModifyLLeft.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ModifyLLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyLLeft.Location = New System.Drawing.Point(35, 47)
        Me.ModifyLLeft.Name = "ModifyLLeft"
        Me.ModifyLLeft.Size = New System.Drawing.Size(32, 18)
        Me.ModifyLLeft.TabIndex = 5
        Me.ModifyLLeft.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(2, 75)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(49, 13)
        Me.Label62.TabIndex = 11
        Me.Label62.Text = "Cantidad"
        '
        'Long_Barra_Hori_Lb
        '
        Me.Long_Barra_Hori_Lb.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Long_Barra_Hori_Lb.AutoSize = True
        Me.Long_Barra_Hori_Lb.Location = New System.Drawing.Point(29, 6)
        Me.Long_Barra_Hori_Lb.Name = "Long_Barra_Hori_Lb"
        Me.Long_Barra_Hori_Lb.Size = New System.Drawing.Size(65, 13)
        Me.Long_Barra_Hori_Lb.TabIndex = 3
        Me.Long_Barra_Hori_Lb.Text = "Longitud (m)"
        '
        'BarLenghtBeamTB
        '
        Me.BarLenghtBeamTB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BarLenghtBeamTB.Location = New System.Drawing.Point(94, 3)
        Me.BarLenghtBeamTB.Name = "BarLenghtBeamTB"
        Me.BarLenghtBeamTB.Size = New System.Drawing.Size(50, 20)
        Me.BarLenghtBeamTB.TabIndex = 2
        '
        'BeamActualS
        '
        Me.BeamActualS.Controls.Add(Me.GroupBox36)
        Me.BeamActualS.Controls.Add(Me.GroupBox35)
        Me.BeamActualS.Location = New System.Drawing.Point(4, 20)
        Me.BeamActualS.Name = "BeamActualS"
        Me.BeamActualS.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamActualS.Size = New System.Drawing.Size(513, 211)
        Me.BeamActualS.TabIndex = 6
        Me.BeamActualS.Text = "Estribos seleccionados"
        Me.BeamActualS.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox36.Controls.Add(Me.Label76)
        Me.GroupBox36.Controls.Add(Me.TorsionRbarTB)
        Me.GroupBox36.Controls.Add(Me.TipoEstriboCB)
        Me.GroupBox36.Controls.Add(Me.AreaAceroTorsionLb)
        Me.GroupBox36.Controls.Add(Me.TorsionHelp)
        Me.GroupBox36.Controls.Add(Me.Label82)
        Me.GroupBox36.Controls.Add(Me.TorsionUD)
        Me.GroupBox36.Location = New System.Drawing.Point(279, 6)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(187, 198)
        Me.GroupBox36.TabIndex = 34
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "Aporte a torsión"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(26, 161)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(77, 13)
        Me.Label76.TabIndex = 1
        Me.Label76.Text = "Tipo de estribo"
        Me.Label76.Visible = False
        '
        'TorsionRbarTB
        '
        Me.TorsionRbarTB.BackColor = System.Drawing.SystemColors.Control
        Me.TorsionRbarTB.Enabled = False
        Me.TorsionRbarTB.Location = New System.Drawing.Point(133, 94)
        Me.TorsionRbarTB.Name = "TorsionRbarTB"
        Me.TorsionRbarTB.Size = New System.Drawing.Size(48, 20)
        Me.TorsionRbarTB.TabIndex = 35
        '
        'TipoEstriboCB
        '
        Me.TipoEstriboCB.FormattingEnabled = True
        Me.TipoEstriboCB.Items.AddRange(New Object() {"Borde", "Centro"})
        Me.TipoEstriboCB.Location = New System.Drawing.Point(109, 158)
        Me.TipoEstriboCB.Name = "TipoEstriboCB"
        Me.TipoEstriboCB.Size = New System.Drawing.Size(72, 21)
        Me.TipoEstriboCB.TabIndex = 0
        Me.TipoEstriboCB.Visible = False
        '
        'AreaAceroTorsionLb
        '
        Me.AreaAceroTorsionLb.AutoSize = True
        Me.AreaAceroTorsionLb.Location = New System.Drawing.Point(6, 92)
        Me.AreaAceroTorsionLb.Name = "AreaAceroTorsionLb"
        Me.AreaAceroTorsionLb.Size = New System.Drawing.Size(122, 26)
        Me.AreaAceroTorsionLb.TabIndex = 34
        Me.AreaAceroTorsionLb.Text = "Acero longitudinal " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "adicional requerido (cm" & Global.Microsoft.VisualBasic.ChrW(178) & ")"
        '
        'TorsionHelp
        '
        Me.TorsionHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TorsionHelp.Location = New System.Drawing.Point(133, 130)
        Me.TorsionHelp.Name = "TorsionHelp"
        Me.TorsionHelp.Size = New System.Drawing.Size(48, 22)
        Me.TorsionHelp.TabIndex = 33
        Me.TorsionHelp.Text = "Ayuda"
        Me.TorsionHelp.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(6, 41)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(116, 39)
        Me.Label82.TabIndex = 31
        Me.Label82.Text = "Porcentaje de refuerzo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a cortante destinado a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "resistir torsión"
        '
        'TorsionUD
        '
        Me.TorsionUD.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TorsionUD.Location = New System.Drawing.Point(133, 48)
        Me.TorsionUD.Name = "TorsionUD"
        Me.TorsionUD.Size = New System.Drawing.Size(48, 20)
        Me.TorsionUD.TabIndex = 32
        '
        'GroupBox35
        '
        Me.GroupBox35.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox35.Controls.Add(Me.Label84)
        Me.GroupBox35.Controls.Add(Me.Label80)
        Me.GroupBox35.Controls.Add(Me.UbicarIZQ_estribo)
        Me.GroupBox35.Controls.Add(Me.DiametroGanchosUD)
        Me.GroupBox35.Controls.Add(Me.Abscisa_EstribosUD)
        Me.GroupBox35.Controls.Add(Me.Label79)
        Me.GroupBox35.Controls.Add(Me.CentrarEstribos)
        Me.GroupBox35.Controls.Add(Me.UbicarDER_estribo)
        Me.GroupBox35.Controls.Add(Me.Label81)
        Me.GroupBox35.Controls.Add(Me.DuplicarEstribo)
        Me.GroupBox35.Controls.Add(Me.Label78)
        Me.GroupBox35.Controls.Add(Me.EliminarEstribo)
        Me.GroupBox35.Controls.Add(Me.RamasEstribosUD)
        Me.GroupBox35.Controls.Add(Me.SeparacionE_Hori_LB)
        Me.GroupBox35.Controls.Add(Me.SeparacionEstribosUD)
        Me.GroupBox35.Controls.Add(Me.CantidadEstribosUD)
        Me.GroupBox35.Controls.Add(Me.DiametroEstriboUD)
        Me.GroupBox35.Location = New System.Drawing.Point(45, 6)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(228, 198)
        Me.GroupBox35.TabIndex = 33
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Disposición de refuerzo"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(57, 174)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(61, 13)
        Me.Label84.TabIndex = 33
        Me.Label84.Text = "Abscisa (m)"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(4, 19)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(49, 13)
        Me.Label80.TabIndex = 24
        Me.Label80.Text = "Cantidad"
        '
        'UbicarIZQ_estribo
        '
        Me.UbicarIZQ_estribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UbicarIZQ_estribo.Location = New System.Drawing.Point(61, 119)
        Me.UbicarIZQ_estribo.Name = "UbicarIZQ_estribo"
        Me.UbicarIZQ_estribo.Size = New System.Drawing.Size(32, 20)
        Me.UbicarIZQ_estribo.TabIndex = 7
        Me.UbicarIZQ_estribo.UseVisualStyleBackColor = True
        '
        'DiametroGanchosUD
        '
        Me.DiametroGanchosUD.Location = New System.Drawing.Point(144, 94)
        Me.DiametroGanchosUD.Name = "DiametroGanchosUD"
        Me.DiametroGanchosUD.Size = New System.Drawing.Size(49, 20)
        Me.DiametroGanchosUD.TabIndex = 32
        '
        'Abscisa_EstribosUD
        '
        Me.Abscisa_EstribosUD.DecimalPlaces = 3
        Me.Abscisa_EstribosUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Abscisa_EstribosUD.Location = New System.Drawing.Point(119, 171)
        Me.Abscisa_EstribosUD.Minimum = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.Abscisa_EstribosUD.Name = "Abscisa_EstribosUD"
        Me.Abscisa_EstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.Abscisa_EstribosUD.TabIndex = 34
        Me.Abscisa_EstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(45, 47)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(90, 13)
        Me.Label79.TabIndex = 26
        Me.Label79.Text = "Número de ramas"
        '
        'CentrarEstribos
        '
        Me.CentrarEstribos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CentrarEstribos.Location = New System.Drawing.Point(100, 119)
        Me.CentrarEstribos.Name = "CentrarEstribos"
        Me.CentrarEstribos.Size = New System.Drawing.Size(34, 20)
        Me.CentrarEstribos.TabIndex = 5
        Me.CentrarEstribos.UseVisualStyleBackColor = True
        '
        'UbicarDER_estribo
        '
        Me.UbicarDER_estribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UbicarDER_estribo.Location = New System.Drawing.Point(139, 119)
        Me.UbicarDER_estribo.Name = "UbicarDER_estribo"
        Me.UbicarDER_estribo.Size = New System.Drawing.Size(32, 20)
        Me.UbicarDER_estribo.TabIndex = 8
        Me.UbicarDER_estribo.UseVisualStyleBackColor = True
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(29, 97)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(111, 13)
        Me.Label81.TabIndex = 31
        Me.Label81.Text = "Diámetro Ganchos (#)"
        '
        'DuplicarEstribo
        '
        Me.DuplicarEstribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DuplicarEstribo.Location = New System.Drawing.Point(119, 145)
        Me.DuplicarEstribo.Name = "DuplicarEstribo"
        Me.DuplicarEstribo.Size = New System.Drawing.Size(34, 20)
        Me.DuplicarEstribo.TabIndex = 10
        Me.DuplicarEstribo.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(38, 72)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(100, 13)
        Me.Label78.TabIndex = 23
        Me.Label78.Text = "Diámetro Estribo (#)"
        '
        'EliminarEstribo
        '
        Me.EliminarEstribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarEstribo.Location = New System.Drawing.Point(81, 145)
        Me.EliminarEstribo.Name = "EliminarEstribo"
        Me.EliminarEstribo.Size = New System.Drawing.Size(34, 20)
        Me.EliminarEstribo.TabIndex = 9
        Me.EliminarEstribo.UseVisualStyleBackColor = True
        '
        'RamasEstribosUD
        '
        Me.RamasEstribosUD.Location = New System.Drawing.Point(144, 44)
        Me.RamasEstribosUD.Name = "RamasEstribosUD"
        Me.RamasEstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.RamasEstribosUD.TabIndex = 30
        Me.RamasEstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SeparacionE_Hori_LB
        '
        Me.SeparacionE_Hori_LB.AutoSize = True
        Me.SeparacionE_Hori_LB.Location = New System.Drawing.Point(93, 19)
        Me.SeparacionE_Hori_LB.Name = "SeparacionE_Hori_LB"
        Me.SeparacionE_Hori_LB.Size = New System.Drawing.Size(78, 13)
        Me.SeparacionE_Hori_LB.TabIndex = 25
        Me.SeparacionE_Hori_LB.Text = "Separación (m)"
        Me.SeparacionE_Hori_LB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SeparacionEstribosUD
        '
        Me.SeparacionEstribosUD.DecimalPlaces = 3
        Me.SeparacionEstribosUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.SeparacionEstribosUD.Location = New System.Drawing.Point(173, 16)
        Me.SeparacionEstribosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.SeparacionEstribosUD.Name = "SeparacionEstribosUD"
        Me.SeparacionEstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.SeparacionEstribosUD.TabIndex = 29
        Me.SeparacionEstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CantidadEstribosUD
        '
        Me.CantidadEstribosUD.Location = New System.Drawing.Point(55, 16)
        Me.CantidadEstribosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CantidadEstribosUD.Name = "CantidadEstribosUD"
        Me.CantidadEstribosUD.Size = New System.Drawing.Size(33, 20)
        Me.CantidadEstribosUD.TabIndex = 27
        Me.CantidadEstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DiametroEstriboUD
        '
        Me.DiametroEstriboUD.Location = New System.Drawing.Point(144, 69)
        Me.DiametroEstriboUD.Name = "DiametroEstriboUD"
        Me.DiametroEstriboUD.Size = New System.Drawing.Size(49, 20)
        Me.DiametroEstriboUD.TabIndex = 28
        '
        'BeamLR
        '
        Me.BeamLR.Controls.Add(Me.CopyBeamBar)
        Me.BeamLR.Controls.Add(Me.ActualizarRefLongVigas)
        Me.BeamLR.Controls.Add(Me.MoveAllRBeams)
        Me.BeamLR.Controls.Add(Me.RemoveBeamR)
        Me.BeamLR.Controls.Add(Me.AddBeamR)
        Me.BeamLR.Controls.Add(Me.RefuerzoColocadoDG)
        Me.BeamLR.Location = New System.Drawing.Point(4, 20)
        Me.BeamLR.Name = "BeamLR"
        Me.BeamLR.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamLR.Size = New System.Drawing.Size(513, 211)
        Me.BeamLR.TabIndex = 2
        Me.BeamLR.Text = "Refuerzo longitudinal"
        Me.BeamLR.UseVisualStyleBackColor = True
        '
        'CopyBeamBar
        '
        Me.CopyBeamBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CopyBeamBar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CopyBeamBar.Location = New System.Drawing.Point(267, 185)
        Me.CopyBeamBar.Name = "CopyBeamBar"
        Me.CopyBeamBar.Size = New System.Drawing.Size(61, 23)
        Me.CopyBeamBar.TabIndex = 38
        Me.CopyBeamBar.Text = "Copiar..."
        Me.CopyBeamBar.UseVisualStyleBackColor = True
        '
        'ActualizarRefLongVigas
        '
        Me.ActualizarRefLongVigas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ActualizarRefLongVigas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ActualizarRefLongVigas.Location = New System.Drawing.Point(191, 185)
        Me.ActualizarRefLongVigas.Name = "ActualizarRefLongVigas"
        Me.ActualizarRefLongVigas.Size = New System.Drawing.Size(71, 23)
        Me.ActualizarRefLongVigas.TabIndex = 37
        Me.ActualizarRefLongVigas.Text = "Actualizar"
        Me.ActualizarRefLongVigas.UseVisualStyleBackColor = True
        '
        'MoveAllRBeams
        '
        Me.MoveAllRBeams.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveAllRBeams.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoveAllRBeams.Location = New System.Drawing.Point(455, 185)
        Me.MoveAllRBeams.Name = "MoveAllRBeams"
        Me.MoveAllRBeams.Size = New System.Drawing.Size(54, 23)
        Me.MoveAllRBeams.TabIndex = 36
        Me.MoveAllRBeams.Text = "Mover..."
        Me.MoveAllRBeams.UseVisualStyleBackColor = True
        '
        'RemoveBeamR
        '
        Me.RemoveBeamR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveBeamR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RemoveBeamR.Location = New System.Drawing.Point(96, 185)
        Me.RemoveBeamR.Name = "RemoveBeamR"
        Me.RemoveBeamR.Size = New System.Drawing.Size(90, 23)
        Me.RemoveBeamR.TabIndex = 35
        Me.RemoveBeamR.Text = "Eliminar actual"
        Me.RemoveBeamR.UseVisualStyleBackColor = True
        '
        'AddBeamR
        '
        Me.AddBeamR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddBeamR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AddBeamR.Location = New System.Drawing.Point(4, 185)
        Me.AddBeamR.Name = "AddBeamR"
        Me.AddBeamR.Size = New System.Drawing.Size(87, 23)
        Me.AddBeamR.TabIndex = 34
        Me.AddBeamR.Text = "Añadir refuerzo"
        Me.AddBeamR.UseVisualStyleBackColor = True
        '
        'RefuerzoColocadoDG
        '
        Me.RefuerzoColocadoDG.AllowUserToAddRows = False
        Me.RefuerzoColocadoDG.AllowUserToDeleteRows = False
        Me.RefuerzoColocadoDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefuerzoColocadoDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.RefuerzoColocadoDG.BackgroundColor = System.Drawing.Color.White
        Me.RefuerzoColocadoDG.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RefuerzoColocadoDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.RefuerzoColocadoDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RefuerzoColocadoDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.TipoG1, Me.TipoG2, Me.PosicionRB, Me.FilaR, Me.Fila, Me.T_R})
        Me.RefuerzoColocadoDG.Location = New System.Drawing.Point(4, 3)
        Me.RefuerzoColocadoDG.Margin = New System.Windows.Forms.Padding(2)
        Me.RefuerzoColocadoDG.Name = "RefuerzoColocadoDG"
        Me.RefuerzoColocadoDG.RowHeadersVisible = False
        Me.RefuerzoColocadoDG.RowTemplate.Height = 28
        Me.RefuerzoColocadoDG.Size = New System.Drawing.Size(505, 177)
        Me.RefuerzoColocadoDG.TabIndex = 1
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn18.FillWeight = 18.83204!
        Me.DataGridViewTextBoxColumn18.HeaderText = "Cant."
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn19.FillWeight = 20.24585!
        Me.DataGridViewTextBoxColumn19.HeaderText = "Diám. (#)"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn20.FillWeight = 20.31081!
        Me.DataGridViewTextBoxColumn20.HeaderText = "Long. (m)"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn21.FillWeight = 14.16512!
        Me.DataGridViewTextBoxColumn21.HeaderText = "Xo (m)"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TipoG1
        '
        Me.TipoG1.FillWeight = 20.0!
        Me.TipoG1.HeaderText = "G.Izq"
        Me.TipoG1.Items.AddRange(New Object() {"0", "90", "180", "Cabeza"})
        Me.TipoG1.Name = "TipoG1"
        Me.TipoG1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'TipoG2
        '
        Me.TipoG2.FillWeight = 26.30207!
        Me.TipoG2.HeaderText = "G.Der"
        Me.TipoG2.Items.AddRange(New Object() {"0", "90", "180", "Mecánico", "Cabeza"})
        Me.TipoG2.Name = "TipoG2"
        Me.TipoG2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PosicionRB
        '
        Me.PosicionRB.FillWeight = 35.0!
        Me.PosicionRB.HeaderText = "Posición"
        Me.PosicionRB.Items.AddRange(New Object() {"Inferior", "Superior"})
        Me.PosicionRB.Name = "PosicionRB"
        Me.PosicionRB.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'FilaR
        '
        Me.FilaR.FillWeight = 27.17843!
        Me.FilaR.HeaderText = "Renglón"
        Me.FilaR.Name = "FilaR"
        Me.FilaR.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FilaR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Fila
        '
        Me.Fila.FillWeight = 11.83205!
        Me.Fila.HeaderText = "Fila"
        Me.Fila.Name = "Fila"
        '
        'T_R
        '
        Me.T_R.HeaderText = "T%"
        Me.T_R.Name = "T_R"
        Me.T_R.ReadOnly = True
        Me.T_R.Visible = False
        '
        'BeamStirrups
        '
        Me.BeamStirrups.Controls.Add(Me.CopyBeamST)
        Me.BeamStirrups.Controls.Add(Me.ActualizarRefTransVigas)
        Me.BeamStirrups.Controls.Add(Me.RemoveStirrup)
        Me.BeamStirrups.Controls.Add(Me.AddStirrup)
        Me.BeamStirrups.Controls.Add(Me.EstribosVigasDG)
        Me.BeamStirrups.Location = New System.Drawing.Point(4, 20)
        Me.BeamStirrups.Name = "BeamStirrups"
        Me.BeamStirrups.Size = New System.Drawing.Size(513, 211)
        Me.BeamStirrups.TabIndex = 3
        Me.BeamStirrups.Text = "Estribos"
        Me.BeamStirrups.UseVisualStyleBackColor = True
        '
        'CopyBeamST
        '
        Me.CopyBeamST.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CopyBeamST.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CopyBeamST.Location = New System.Drawing.Point(270, 185)
        Me.CopyBeamST.Name = "CopyBeamST"
        Me.CopyBeamST.Size = New System.Drawing.Size(61, 23)
        Me.CopyBeamST.TabIndex = 39
        Me.CopyBeamST.Text = "Copiar..."
        Me.CopyBeamST.UseVisualStyleBackColor = True
        '
        'ActualizarRefTransVigas
        '
        Me.ActualizarRefTransVigas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ActualizarRefTransVigas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ActualizarRefTransVigas.Location = New System.Drawing.Point(193, 185)
        Me.ActualizarRefTransVigas.Name = "ActualizarRefTransVigas"
        Me.ActualizarRefTransVigas.Size = New System.Drawing.Size(71, 23)
        Me.ActualizarRefTransVigas.TabIndex = 38
        Me.ActualizarRefTransVigas.Text = "Actualizar"
        Me.ActualizarRefTransVigas.UseVisualStyleBackColor = True
        '
        'RemoveStirrup
        '
        Me.RemoveStirrup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveStirrup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RemoveStirrup.Location = New System.Drawing.Point(97, 185)
        Me.RemoveStirrup.Name = "RemoveStirrup"
        Me.RemoveStirrup.Size = New System.Drawing.Size(90, 23)
        Me.RemoveStirrup.TabIndex = 37
        Me.RemoveStirrup.Text = "Eliminar actual"
        Me.RemoveStirrup.UseVisualStyleBackColor = True
        '
        'AddStirrup
        '
        Me.AddStirrup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddStirrup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AddStirrup.Location = New System.Drawing.Point(4, 185)
        Me.AddStirrup.Name = "AddStirrup"
        Me.AddStirrup.Size = New System.Drawing.Size(87, 23)
        Me.AddStirrup.TabIndex = 36
        Me.AddStirrup.Text = "Añadir estribos"
        Me.AddStirrup.UseVisualStyleBackColor = True
        '
        'EstribosVigasDG
        '
        Me.EstribosVigasDG.AllowUserToAddRows = False
        Me.EstribosVigasDG.AllowUserToDeleteRows = False
        Me.EstribosVigasDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EstribosVigasDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.EstribosVigasDG.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.EstribosVigasDG.BackgroundColor = System.Drawing.Color.White
        Me.EstribosVigasDG.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.EstribosVigasDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.EstribosVigasDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EstribosVigasDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CantidadE, Me.Diametro1, Me.Separacion, Me.Ramas, Me.Diametro2, Me.XoE, Me.TipoE, Me.XfE, Me.AporteTorsion})
        Me.EstribosVigasDG.Location = New System.Drawing.Point(4, 3)
        Me.EstribosVigasDG.Margin = New System.Windows.Forms.Padding(2)
        Me.EstribosVigasDG.Name = "EstribosVigasDG"
        Me.EstribosVigasDG.RowHeadersVisible = False
        Me.EstribosVigasDG.RowHeadersWidth = 160
        Me.EstribosVigasDG.RowTemplate.Height = 28
        Me.EstribosVigasDG.Size = New System.Drawing.Size(505, 177)
        Me.EstribosVigasDG.TabIndex = 34
        '
        'CantidadE
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CantidadE.DefaultCellStyle = DataGridViewCellStyle11
        Me.CantidadE.FillWeight = 65.0!
        Me.CantidadE.HeaderText = "Cantidad"
        Me.CantidadE.Name = "CantidadE"
        Me.CantidadE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CantidadE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Diametro1
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Diametro1.DefaultCellStyle = DataGridViewCellStyle12
        Me.Diametro1.FillWeight = 80.0!
        Me.Diametro1.HeaderText = "Diámetro estribo (#)"
        Me.Diametro1.Name = "Diametro1"
        Me.Diametro1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Diametro1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Separacion
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Separacion.DefaultCellStyle = DataGridViewCellStyle13
        Me.Separacion.FillWeight = 75.0!
        Me.Separacion.HeaderText = "Separación (m)"
        Me.Separacion.Name = "Separacion"
        Me.Separacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Ramas
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ramas.DefaultCellStyle = DataGridViewCellStyle14
        Me.Ramas.FillWeight = 65.0!
        Me.Ramas.HeaderText = "Número de ramas"
        Me.Ramas.Name = "Ramas"
        Me.Ramas.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Diametro2
        '
        Me.Diametro2.FillWeight = 85.0!
        Me.Diametro2.HeaderText = "Diámetro ganchos (#)"
        Me.Diametro2.Name = "Diametro2"
        Me.Diametro2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'XoE
        '
        Me.XoE.FillWeight = 40.0!
        Me.XoE.HeaderText = "Xo (m)"
        Me.XoE.Name = "XoE"
        Me.XoE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TipoE
        '
        Me.TipoE.FillWeight = 70.0!
        Me.TipoE.HeaderText = "Tipo de estribos"
        Me.TipoE.Items.AddRange(New Object() {"Borde", "Centro"})
        Me.TipoE.Name = "TipoE"
        Me.TipoE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TipoE.ToolTipText = "Seleccione ""Borde"" si los estribos se encuentran cerca a un apoyo"
        Me.TipoE.Visible = False
        '
        'XfE
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.Silver
        Me.XfE.DefaultCellStyle = DataGridViewCellStyle15
        Me.XfE.FillWeight = 40.0!
        Me.XfE.HeaderText = "Xf (m)"
        Me.XfE.Name = "XfE"
        Me.XfE.ReadOnly = True
        Me.XfE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AporteTorsion
        '
        Me.AporteTorsion.FillWeight = 85.0!
        Me.AporteTorsion.HeaderText = "Aporte a torsión (%)"
        Me.AporteTorsion.Name = "AporteTorsion"
        Me.AporteTorsion.Visible = False
        '
        'BeamForces
        '
        Me.BeamForces.AutoScroll = True
        Me.BeamForces.Controls.Add(Me.SOLICITACIONESTAB)
        Me.BeamForces.Location = New System.Drawing.Point(4, 20)
        Me.BeamForces.Name = "BeamForces"
        Me.BeamForces.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamForces.Size = New System.Drawing.Size(513, 211)
        Me.BeamForces.TabIndex = 5
        Me.BeamForces.UseVisualStyleBackColor = True
        '
        'SOLICITACIONESTAB
        '
        Me.SOLICITACIONESTAB.Controls.Add(Me.Env_Tab)
        Me.SOLICITACIONESTAB.Controls.Add(Me.Solo_Comb)
        Me.SOLICITACIONESTAB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SOLICITACIONESTAB.ItemSize = New System.Drawing.Size(62, 15)
        Me.SOLICITACIONESTAB.Location = New System.Drawing.Point(3, 3)
        Me.SOLICITACIONESTAB.Name = "SOLICITACIONESTAB"
        Me.SOLICITACIONESTAB.SelectedIndex = 0
        Me.SOLICITACIONESTAB.Size = New System.Drawing.Size(507, 205)
        Me.SOLICITACIONESTAB.TabIndex = 0
        Me.SOLICITACIONESTAB.Visible = False
        '
        'Env_Tab
        '
        Me.Env_Tab.Controls.Add(Me.UpdateGrapLB)
        Me.Env_Tab.Controls.Add(Me.SolicitacionesVigasDG_ENV)
        Me.Env_Tab.Location = New System.Drawing.Point(4, 19)
        Me.Env_Tab.Name = "Env_Tab"
        Me.Env_Tab.Padding = New System.Windows.Forms.Padding(3)
        Me.Env_Tab.Size = New System.Drawing.Size(499, 182)
        Me.Env_Tab.TabIndex = 0
        Me.Env_Tab.Text = "Envolvente"
        Me.Env_Tab.UseVisualStyleBackColor = True
        '
        'UpdateGrapLB
        '
        Me.UpdateGrapLB.AutoSize = True
        Me.UpdateGrapLB.LinkColor = System.Drawing.Color.DodgerBlue
        Me.UpdateGrapLB.Location = New System.Drawing.Point(22, 6)
        Me.UpdateGrapLB.Name = "UpdateGrapLB"
        Me.UpdateGrapLB.Size = New System.Drawing.Size(53, 13)
        Me.UpdateGrapLB.TabIndex = 9
        Me.UpdateGrapLB.TabStop = True
        Me.UpdateGrapLB.Text = "Actualizar"
        '
        'SolicitacionesVigasDG_ENV
        '
        Me.SolicitacionesVigasDG_ENV.AllowUserToAddRows = False
        Me.SolicitacionesVigasDG_ENV.AllowUserToDeleteRows = False
        Me.SolicitacionesVigasDG_ENV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SolicitacionesVigasDG_ENV.BackgroundColor = System.Drawing.Color.White
        Me.SolicitacionesVigasDG_ENV.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SolicitacionesVigasDG_ENV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.SolicitacionesVigasDG_ENV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SolicitacionesVigasDG_ENV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.x_1, Me.x_2, Me.x_3, Me.x_4, Me.x_5, Me.x_6, Me.x_7, Me.x_8, Me.x_9, Me.x_10, Me.x11})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SolicitacionesVigasDG_ENV.DefaultCellStyle = DataGridViewCellStyle17
        Me.SolicitacionesVigasDG_ENV.Location = New System.Drawing.Point(3, 1)
        Me.SolicitacionesVigasDG_ENV.Margin = New System.Windows.Forms.Padding(2)
        Me.SolicitacionesVigasDG_ENV.Name = "SolicitacionesVigasDG_ENV"
        Me.SolicitacionesVigasDG_ENV.RowHeadersWidth = 90
        Me.SolicitacionesVigasDG_ENV.RowTemplate.Height = 28
        Me.SolicitacionesVigasDG_ENV.Size = New System.Drawing.Size(493, 180)
        Me.SolicitacionesVigasDG_ENV.TabIndex = 2
        '
        'x_1
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_1.DefaultCellStyle = DataGridViewCellStyle18
        Me.x_1.HeaderText = "x1"
        Me.x_1.Name = "x_1"
        Me.x_1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_1.Width = 44
        '
        'x_2
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_2.DefaultCellStyle = DataGridViewCellStyle19
        Me.x_2.HeaderText = "x2"
        Me.x_2.Name = "x_2"
        Me.x_2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_2.Width = 44
        '
        'x_3
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_3.DefaultCellStyle = DataGridViewCellStyle20
        Me.x_3.HeaderText = "x3"
        Me.x_3.Name = "x_3"
        Me.x_3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_3.Width = 44
        '
        'x_4
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_4.DefaultCellStyle = DataGridViewCellStyle21
        Me.x_4.HeaderText = "x4"
        Me.x_4.Name = "x_4"
        Me.x_4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_4.Width = 44
        '
        'x_5
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_5.DefaultCellStyle = DataGridViewCellStyle22
        Me.x_5.HeaderText = "x5"
        Me.x_5.Name = "x_5"
        Me.x_5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_5.Width = 44
        '
        'x_6
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_6.DefaultCellStyle = DataGridViewCellStyle23
        Me.x_6.HeaderText = "x6"
        Me.x_6.Name = "x_6"
        Me.x_6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_6.Width = 44
        '
        'x_7
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_7.DefaultCellStyle = DataGridViewCellStyle24
        Me.x_7.HeaderText = "x7"
        Me.x_7.Name = "x_7"
        Me.x_7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_7.Width = 44
        '
        'x_8
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_8.DefaultCellStyle = DataGridViewCellStyle25
        Me.x_8.HeaderText = "x8"
        Me.x_8.Name = "x_8"
        Me.x_8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_8.Width = 44
        '
        'x_9
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_9.DefaultCellStyle = DataGridViewCellStyle26
        Me.x_9.HeaderText = "x9"
        Me.x_9.Name = "x_9"
        Me.x_9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_9.Width = 44
        '
        'x_10
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.x_10.DefaultCellStyle = DataGridViewCellStyle27
        Me.x_10.HeaderText = "x10"
        Me.x_10.Name = "x_10"
        Me.x_10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x_10.Width = 44
        '
        'x11
        '
        Me.x11.HeaderText = "x11"
        Me.x11.Name = "x11"
        Me.x11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.x11.Width = 44
        '
        'Solo_Comb
        '
        Me.Solo_Comb.Controls.Add(Me.UpdateGrapLB2)
        Me.Solo_Comb.Controls.Add(Me.SolicitacionesVigasDG)
        Me.Solo_Comb.Location = New System.Drawing.Point(4, 19)
        Me.Solo_Comb.Name = "Solo_Comb"
        Me.Solo_Comb.Padding = New System.Windows.Forms.Padding(3)
        Me.Solo_Comb.Size = New System.Drawing.Size(672, 397)
        Me.Solo_Comb.TabIndex = 1
        Me.Solo_Comb.Text = "Combinaciones individuales"
        Me.Solo_Comb.UseVisualStyleBackColor = True
        '
        'UpdateGrapLB2
        '
        Me.UpdateGrapLB2.AutoSize = True
        Me.UpdateGrapLB2.LinkColor = System.Drawing.Color.DodgerBlue
        Me.UpdateGrapLB2.Location = New System.Drawing.Point(20, 7)
        Me.UpdateGrapLB2.Name = "UpdateGrapLB2"
        Me.UpdateGrapLB2.Size = New System.Drawing.Size(53, 13)
        Me.UpdateGrapLB2.TabIndex = 10
        Me.UpdateGrapLB2.TabStop = True
        Me.UpdateGrapLB2.Text = "Actualizar"
        '
        'SolicitacionesVigasDG
        '
        Me.SolicitacionesVigasDG.AllowUserToAddRows = False
        Me.SolicitacionesVigasDG.AllowUserToDeleteRows = False
        Me.SolicitacionesVigasDG.BackgroundColor = System.Drawing.Color.White
        Me.SolicitacionesVigasDG.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SolicitacionesVigasDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.SolicitacionesVigasDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SolicitacionesVigasDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32})
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SolicitacionesVigasDG.DefaultCellStyle = DataGridViewCellStyle29
        Me.SolicitacionesVigasDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SolicitacionesVigasDG.Location = New System.Drawing.Point(3, 3)
        Me.SolicitacionesVigasDG.Margin = New System.Windows.Forms.Padding(2)
        Me.SolicitacionesVigasDG.Name = "SolicitacionesVigasDG"
        Me.SolicitacionesVigasDG.RowHeadersWidth = 90
        Me.SolicitacionesVigasDG.RowTemplate.Height = 28
        Me.SolicitacionesVigasDG.Size = New System.Drawing.Size(666, 391)
        Me.SolicitacionesVigasDG.TabIndex = 3
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn22.HeaderText = "x1"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn22.Width = 44
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn23.HeaderText = "x2"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn23.Width = 44
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn24.HeaderText = "x3"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn24.Width = 44
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn25.HeaderText = "x4"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.Width = 44
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn26.HeaderText = "x5"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn26.Width = 44
        '
        'DataGridViewTextBoxColumn27
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn27.HeaderText = "x6"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.Width = 44
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn28.HeaderText = "x7"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn28.Width = 44
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn29.HeaderText = "x8"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn29.Width = 44
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn30.HeaderText = "x9"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn30.Width = 44
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn31.HeaderText = "x10"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn31.Width = 44
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.HeaderText = "x11"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn32.Width = 44
        '
        'FloatControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 235)
        Me.MinimumSize = New System.Drawing.Size(537, 274)
        Me.BeamMainTab.ResumeLayout(False)
        Me.BeamGTab.ResumeLayout(False)
        Me.BeamGTab.PerformLayout()
        CType(Me.BeamGeomDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamActualR.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        CType(Me.Abscisa2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.Abscisa1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.RenglonBeamUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilaRBeamUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CantidadUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamActualS.ResumeLayout(False)
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        CType(Me.TorsionUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        CType(Me.Abscisa_EstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RamasEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparacionEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CantidadEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamLR.ResumeLayout(False)
        CType(Me.RefuerzoColocadoDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamStirrups.ResumeLayout(False)
        CType(Me.EstribosVigasDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamForces.ResumeLayout(False)
        Me.SOLICITACIONESTAB.ResumeLayout(False)
        Me.Env_Tab.ResumeLayout(False)
        Me.Env_Tab.PerformLayout()
        CType(Me.SolicitacionesVigasDG_ENV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Solo_Comb.ResumeLayout(False)
        Me.Solo_Comb.PerformLayout()
        CType(Me.SolicitacionesVigasDG, System.ComponentModel.ISupportInitialize).EndInit()

        Me.BeamMainTab.Dock = System.Windows.Forms.DockStyle.Right
        Me.BeamMainTab.Size = New System.Drawing.Size(521, 235)
        Me.BeamMainTab.Enabled = False
    End Sub

End Class
