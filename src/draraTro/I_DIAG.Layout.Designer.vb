Partial Class I_DIAG
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(I_DIAG))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.Circular, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CType(CancelToolBarButton1, devDept.Eyeshot.ToolBarButton), False, 0.1R, True)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.CubicGradient, System.Drawing.Color.White, System.Drawing.Color.DodgerBlue, System.Drawing.Color.White, 0.75R, Nothing, devDept.Graphics.colorThemeType.Auto, 0.33R)
        Dim Camera2 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0R, 0R, 45.00000000000001R), 380.0R, New devDept.Geometry.Quaternion(0.018434349666532526R, 0.03953259043497208R, 0.4222160228000619R, 0.9054451828447543R), devDept.Graphics.projectionType.Perspective, 40.0R, 2.3799994380703935R, False, 0.001R)
        Dim HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar4 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.HorizontalTopCenter, False, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid7 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point2D(-1000.0R, -1000.0R), New devDept.Geometry.Point2D(1000.0R, 1000.0R), 300.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), False, True, False, False, 10, 10, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False, System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.ViewportCenter, New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Control), 25, True, devDept.Eyeshot.zoomStyleType.ViewportCenter, False, 1.0R, System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, False, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport2 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(482, 238), BackgroundSettings1, Camera2, New devDept.Eyeshot.ToolBar() {ToolBar4}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid7}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Trimetric)
        Dim CoordinateSystemIcon3 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.Black, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 50, True)
        Dim OriginSymbol3 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "", "X", "Y", "Z", True, Nothing, False)
        Dim ViewCubeIcon2 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(147, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"C, "N"C, "W"C, "E"C, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Me.SectionContainer = New System.Windows.Forms.Panel()
        Me.Cpanel = New draraTro.CustomPanel()
        Me.RightClickMenuDI = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoverPuntosSeleccionado = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopiarRefuerzoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoverRefuerzoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EspejoDeRefuerzoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambiarDeBarraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarRefuerzoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.MostrarOcultarBarra = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarCoordenadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambiarTamañoDelTextoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarTextosDeBarrasInferiores = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Nav = New System.Windows.Forms.ToolStripButton()
        Me.Open = New System.Windows.Forms.ToolStripButton()
        Me.Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Undo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Zin = New System.Windows.Forms.ToolStripButton()
        Me.Zout = New System.Windows.Forms.ToolStripButton()
        Me.ZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Materials = New System.Windows.Forms.ToolStripButton()
        Me.Strains = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Seccion_dropdown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RectangularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CircularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IrregularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RectangularToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CircularToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IrregularToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Refuerzo_dropdown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LibreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArregloCircularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArregloRectangularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MirrorBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypeBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FullDiagram = New System.Windows.Forms.ToolStripButton()
        Me.DesignButton = New System.Windows.Forms.ToolStripButton()
        Me.Angle_left = New System.Windows.Forms.ToolStripButton()
        Me.Angle_right = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddZC = New System.Windows.Forms.ToolStripButton()
        Me.MomentCurvature = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.GeomProp = New System.Windows.Forms.GroupBox()
        Me.H_label = New System.Windows.Forms.Label()
        Me.B_label = New System.Windows.Forms.Label()
        Me.SteelAreaLabel = New System.Windows.Forms.Label()
        Me.Area_label = New System.Windows.Forms.Label()
        Me.Centroid_X_label = New System.Windows.Forms.Label()
        Me.Inertia_X_label = New System.Windows.Forms.Label()
        Me.Inertia_Y_label = New System.Windows.Forms.Label()
        Me.Centroid_Y_label = New System.Windows.Forms.Label()
        Me.MaterialsBox = New System.Windows.Forms.GroupBox()
        Me.Beta1_label = New System.Windows.Forms.Label()
        Me.ConcreteFC_Label = New System.Windows.Forms.Label()
        Me.E_label = New System.Windows.Forms.Label()
        Me.SteelStress_label = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.IDToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PicToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.UnitsLB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RDataGrid = New System.Windows.Forms.DataGridView()
        Me.X_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barsize_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Update_R = New System.Windows.Forms.Button()
        Me.RefuerzoGB = New System.Windows.Forms.GroupBox()
        Me.FastAdd = New System.Windows.Forms.Button()
        Me.TipInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MxmaxLB = New System.Windows.Forms.Label()
        Me.MymaxLB = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MaxCLB = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DCLB = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StressLB = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.VcmaxLB = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PhiRB = New System.Windows.Forms.RadioButton()
        Me.NoPhiRB = New System.Windows.Forms.RadioButton()
        Me.LSpeed = New System.Windows.Forms.RadioButton()
        Me.HSpeed = New System.Windows.Forms.RadioButton()
        Me.MSpeed = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ExportToExcelStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TodosLosDatosDI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoloCurva = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report = New System.Windows.Forms.Button()
        Me.Results = New System.Windows.Forms.Button()
        Me.MP = New System.Windows.Forms.Button()
        Me.TriDimensionalView = New System.Windows.Forms.Button()
        Me.MM = New System.Windows.Forms.Button()
        Me.Resize2 = New System.Windows.Forms.Button()
        Me.Resize1 = New System.Windows.Forms.Button()
        Me.FailLB = New System.Windows.Forms.Label()
        Me.IDoptions = New System.Windows.Forms.Button()
        Me.P_Label = New System.Windows.Forms.Label()
        Me.My_Label = New System.Windows.Forms.Label()
        Me.Mx_Label = New System.Windows.Forms.Label()
        Me.Clock = New System.Windows.Forms.Button()
        Me.CounterClock = New System.Windows.Forms.Button()
        Me.D3D = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.MCoordinates = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ReportDLG = New System.Windows.Forms.OpenFileDialog()
        Me.SelectionTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SurfaceTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Model1 = New devDept.Eyeshot.Model()
        Me.EyeS_SurfaceContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CorteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperponerCurvasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SGB = New System.Windows.Forms.GroupBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.Nav2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
        Me.Save2 = New System.Windows.Forms.RibbonButton()
        Me.Open2 = New System.Windows.Forms.RibbonButton()
        Me.SEP2 = New System.Windows.Forms.RibbonSeparator()
        Me.Undo2 = New System.Windows.Forms.RibbonButton()
        Me.Tab1 = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.Zin2 = New System.Windows.Forms.RibbonButton()
        Me.Zout2 = New System.Windows.Forms.RibbonButton()
        Me.ZoomAll2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.Materials2 = New System.Windows.Forms.RibbonButton()
        Me.Strains2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonButton12 = New System.Windows.Forms.RibbonButton()
        Me.RectangularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.CircularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.IrregularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton13 = New System.Windows.Forms.RibbonButton()
        Me.RectangularToolStripMenuItem12 = New System.Windows.Forms.RibbonButton()
        Me.CircularToolStripMenuItem12 = New System.Windows.Forms.RibbonButton()
        Me.IrregularToolStripMenuItem12 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton14 = New System.Windows.Forms.RibbonButton()
        Me.LibreToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.ArregloCircularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.ArregloRectangularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.FullDiagram2 = New System.Windows.Forms.RibbonButton()
        Me.DesignButton2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator3 = New System.Windows.Forms.RibbonSeparator()
        Me.AddZC2 = New System.Windows.Forms.RibbonButton()
        Me.MomentCurvature2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel5 = New System.Windows.Forms.RibbonPanel()
        Me.Angle_left2 = New System.Windows.Forms.RibbonButton()
        Me.Angle_right2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonLabel7 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonPanel6 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonLabel1 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabel2 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabel3 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabel4 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabel5 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonLabel6 = New System.Windows.Forms.RibbonLabel()
        Me.RibbonButton1 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton3 = New System.Windows.Forms.RibbonButton()
        Me.Angle_val2 = New System.Windows.Forms.TextBox()
        Me.NavPanel = New draraTro.CustomPanel()
        Me.UserLB2 = New System.Windows.Forms.Label()
        Me.UserLB = New System.Windows.Forms.Label()
        Me.TutoLB = New System.Windows.Forms.LinkLabel()
        Me.Wizard = New System.Windows.Forms.LinkLabel()
        Me.LangLB = New System.Windows.Forms.LinkLabel()
        Me.SectionContainer.SuspendLayout()
        Me.RightClickMenuDI.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GeomProp.SuspendLayout()
        Me.MaterialsBox.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.RDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RefuerzoGB.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ExportToExcelStrip.SuspendLayout()
        CType(Me.D3D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SurfaceTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Model1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EyeS_SurfaceContext.SuspendLayout()
        Me.SGB.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.NavPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SectionContainer
        '
        Me.SectionContainer.AutoScroll = True
        Me.SectionContainer.BackColor = System.Drawing.Color.White
        Me.SectionContainer.Controls.Add(Me.Cpanel)
        Me.SectionContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SectionContainer.Location = New System.Drawing.Point(3, 16)
        Me.SectionContainer.Name = "SectionContainer"
        Me.SectionContainer.Size = New System.Drawing.Size(420, 448)
        Me.SectionContainer.TabIndex = 8
        '
        'Cpanel
        '
        Me.Cpanel.ContextMenuStrip = Me.RightClickMenuDI
        Me.Cpanel.Location = New System.Drawing.Point(3, 3)
        Me.Cpanel.Name = "Cpanel"
        Me.Cpanel.Size = New System.Drawing.Size(414, 443)
        Me.Cpanel.TabIndex = 0
        '
        'RightClickMenuDI
        '
        Me.RightClickMenuDI.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoverPuntosSeleccionado, Me.ToolStripSeparator10, Me.CopiarRefuerzoToolStripMenuItem, Me.MoverRefuerzoToolStripMenuItem, Me.EspejoDeRefuerzoToolStripMenuItem, Me.CambiarDeBarraToolStripMenuItem, Me.EliminarRefuerzoToolStripMenuItem, Me.ToolStripSeparator11, Me.MostrarOcultarBarra, Me.ModificarCoordenadasToolStripMenuItem, Me.CambiarTamañoDelTextoToolStripMenuItem, Me.OcultarTextosDeBarrasInferiores, Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem})
        Me.RightClickMenuDI.Name = "RightClickMenuDI"
        Me.RightClickMenuDI.Size = New System.Drawing.Size(277, 258)
        '
        'MoverPuntosSeleccionado
        '
        Me.MoverPuntosSeleccionado.Enabled = False
        Me.MoverPuntosSeleccionado.Image = CType(resources.GetObject("MoverPuntosSeleccionado.Image"), System.Drawing.Image)
        Me.MoverPuntosSeleccionado.Name = "MoverPuntosSeleccionado"
        Me.MoverPuntosSeleccionado.Size = New System.Drawing.Size(276, 22)
        Me.MoverPuntosSeleccionado.Text = "Mover puntos seleccionados"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(273, 6)
        '
        'CopiarRefuerzoToolStripMenuItem
        '
        Me.CopiarRefuerzoToolStripMenuItem.Enabled = False
        Me.CopiarRefuerzoToolStripMenuItem.Image = CType(resources.GetObject("CopiarRefuerzoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopiarRefuerzoToolStripMenuItem.Name = "CopiarRefuerzoToolStripMenuItem"
        Me.CopiarRefuerzoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.CopiarRefuerzoToolStripMenuItem.Text = "Copiar refuerzo"
        '
        'MoverRefuerzoToolStripMenuItem
        '
        Me.MoverRefuerzoToolStripMenuItem.Enabled = False
        Me.MoverRefuerzoToolStripMenuItem.Image = CType(resources.GetObject("MoverRefuerzoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoverRefuerzoToolStripMenuItem.Name = "MoverRefuerzoToolStripMenuItem"
        Me.MoverRefuerzoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.MoverRefuerzoToolStripMenuItem.Text = "Mover refuerzo"
        '
        'EspejoDeRefuerzoToolStripMenuItem
        '
        Me.EspejoDeRefuerzoToolStripMenuItem.Enabled = False
        Me.EspejoDeRefuerzoToolStripMenuItem.Image = CType(resources.GetObject("EspejoDeRefuerzoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EspejoDeRefuerzoToolStripMenuItem.Name = "EspejoDeRefuerzoToolStripMenuItem"
        Me.EspejoDeRefuerzoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.EspejoDeRefuerzoToolStripMenuItem.Text = "Espejo de refuerzo"
        '
        'CambiarDeBarraToolStripMenuItem
        '
        Me.CambiarDeBarraToolStripMenuItem.Enabled = False
        Me.CambiarDeBarraToolStripMenuItem.Image = CType(resources.GetObject("CambiarDeBarraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CambiarDeBarraToolStripMenuItem.Name = "CambiarDeBarraToolStripMenuItem"
        Me.CambiarDeBarraToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.CambiarDeBarraToolStripMenuItem.Text = "Cambiar área de barras"
        '
        'EliminarRefuerzoToolStripMenuItem
        '
        Me.EliminarRefuerzoToolStripMenuItem.Enabled = False
        Me.EliminarRefuerzoToolStripMenuItem.Image = CType(resources.GetObject("EliminarRefuerzoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminarRefuerzoToolStripMenuItem.Name = "EliminarRefuerzoToolStripMenuItem"
        Me.EliminarRefuerzoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.EliminarRefuerzoToolStripMenuItem.Text = "Eliminar refuerzo"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(273, 6)
        '
        'MostrarOcultarBarra
        '
        Me.MostrarOcultarBarra.Name = "MostrarOcultarBarra"
        Me.MostrarOcultarBarra.Size = New System.Drawing.Size(276, 22)
        Me.MostrarOcultarBarra.Text = "Mostrar/Ocultar # de barras"
        '
        'ModificarCoordenadasToolStripMenuItem
        '
        Me.ModificarCoordenadasToolStripMenuItem.Name = "ModificarCoordenadasToolStripMenuItem"
        Me.ModificarCoordenadasToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ModificarCoordenadasToolStripMenuItem.Text = "Modificar coordenadas..."
        '
        'CambiarTamañoDelTextoToolStripMenuItem
        '
        Me.CambiarTamañoDelTextoToolStripMenuItem.Name = "CambiarTamañoDelTextoToolStripMenuItem"
        Me.CambiarTamañoDelTextoToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.CambiarTamañoDelTextoToolStripMenuItem.Text = "Cambiar tamaño del texto"
        '
        'OcultarTextosDeBarrasInferiores
        '
        Me.OcultarTextosDeBarrasInferiores.Checked = True
        Me.OcultarTextosDeBarrasInferiores.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OcultarTextosDeBarrasInferiores.Name = "OcultarTextosDeBarrasInferiores"
        Me.OcultarTextosDeBarrasInferiores.Size = New System.Drawing.Size(276, 22)
        Me.OcultarTextosDeBarrasInferiores.Text = "Ocultar textos de barras inferiores a #2"
        '
        'ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem
        '
        Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Checked = True
        Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Name = "ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem"
        Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Text = "Convertir barras inferiores a 1/4'' a M"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Nav, Me.Open, Me.Save, Me.ToolStripSeparator7, Me.Undo, Me.ToolStripSeparator9, Me.Zin, Me.Zout, Me.ZoomAll, Me.ToolStripSeparator6, Me.Materials, Me.Strains, Me.ToolStripSeparator1, Me.Seccion_dropdown, Me.ToolStripDropDownButton1, Me.ToolStripSeparator2, Me.Refuerzo_dropdown, Me.ToolStripSeparator3, Me.FullDiagram, Me.DesignButton, Me.Angle_left, Me.Angle_right, Me.ToolStripSeparator4, Me.AddZC, Me.MomentCurvature, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1122, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'Nav
        '
        Me.Nav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Nav.Image = CType(resources.GetObject("Nav.Image"), System.Drawing.Image)
        Me.Nav.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Nav.Name = "Nav"
        Me.Nav.Size = New System.Drawing.Size(23, 22)
        '
        'Open
        '
        Me.Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Open.Image = CType(resources.GetObject("Open.Image"), System.Drawing.Image)
        Me.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Open.Name = "Open"
        Me.Open.Size = New System.Drawing.Size(23, 22)
        Me.Open.Text = "Abrir sección"
        '
        'Save
        '
        Me.Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Save.Image = CType(resources.GetObject("Save.Image"), System.Drawing.Image)
        Me.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(23, 22)
        Me.Save.Text = "Guardar sección"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'Undo
        '
        Me.Undo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Undo.Image = CType(resources.GetObject("Undo.Image"), System.Drawing.Image)
        Me.Undo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Undo.Name = "Undo"
        Me.Undo.Size = New System.Drawing.Size(23, 22)
        Me.Undo.Text = "Deshacer"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'Zin
        '
        Me.Zin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Zin.Image = CType(resources.GetObject("Zin.Image"), System.Drawing.Image)
        Me.Zin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Zin.Name = "Zin"
        Me.Zin.Size = New System.Drawing.Size(23, 22)
        Me.Zin.Text = "Acercar"
        '
        'Zout
        '
        Me.Zout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Zout.Image = CType(resources.GetObject("Zout.Image"), System.Drawing.Image)
        Me.Zout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Zout.Name = "Zout"
        Me.Zout.Size = New System.Drawing.Size(23, 22)
        Me.Zout.Text = "Alejar"
        '
        'ZoomAll
        '
        Me.ZoomAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomAll.Image = CType(resources.GetObject("ZoomAll.Image"), System.Drawing.Image)
        Me.ZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomAll.Name = "ZoomAll"
        Me.ZoomAll.Size = New System.Drawing.Size(23, 22)
        Me.ZoomAll.Text = "Extender"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'Materials
        '
        Me.Materials.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Materials.Image = CType(resources.GetObject("Materials.Image"), System.Drawing.Image)
        Me.Materials.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Materials.Name = "Materials"
        Me.Materials.Size = New System.Drawing.Size(23, 22)
        Me.Materials.Text = "Materiales"
        '
        'Strains
        '
        Me.Strains.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Strains.Image = CType(resources.GetObject("Strains.Image"), System.Drawing.Image)
        Me.Strains.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Strains.Name = "Strains"
        Me.Strains.Size = New System.Drawing.Size(23, 22)
        Me.Strains.Text = "Deformaciones y reducción de resistencia"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Seccion_dropdown
        '
        Me.Seccion_dropdown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Seccion_dropdown.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RectangularToolStripMenuItem, Me.CircularToolStripMenuItem, Me.IrregularToolStripMenuItem})
        Me.Seccion_dropdown.Image = CType(resources.GetObject("Seccion_dropdown.Image"), System.Drawing.Image)
        Me.Seccion_dropdown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Seccion_dropdown.Name = "Seccion_dropdown"
        Me.Seccion_dropdown.Size = New System.Drawing.Size(29, 22)
        Me.Seccion_dropdown.Text = "Sección principal"
        '
        'RectangularToolStripMenuItem
        '
        Me.RectangularToolStripMenuItem.Name = "RectangularToolStripMenuItem"
        Me.RectangularToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.RectangularToolStripMenuItem.Text = "Rectangular"
        '
        'CircularToolStripMenuItem
        '
        Me.CircularToolStripMenuItem.Name = "CircularToolStripMenuItem"
        Me.CircularToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.CircularToolStripMenuItem.Text = "Circular"
        '
        'IrregularToolStripMenuItem
        '
        Me.IrregularToolStripMenuItem.Name = "IrregularToolStripMenuItem"
        Me.IrregularToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.IrregularToolStripMenuItem.Text = "Irregular"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RectangularToolStripMenuItem1, Me.CircularToolStripMenuItem1, Me.IrregularToolStripMenuItem1})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "Añadir secciones o aberturas"
        '
        'RectangularToolStripMenuItem1
        '
        Me.RectangularToolStripMenuItem1.Name = "RectangularToolStripMenuItem1"
        Me.RectangularToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.RectangularToolStripMenuItem1.Text = "Rectangular"
        '
        'CircularToolStripMenuItem1
        '
        Me.CircularToolStripMenuItem1.Name = "CircularToolStripMenuItem1"
        Me.CircularToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.CircularToolStripMenuItem1.Text = "Circular"
        '
        'IrregularToolStripMenuItem1
        '
        Me.IrregularToolStripMenuItem1.Name = "IrregularToolStripMenuItem1"
        Me.IrregularToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.IrregularToolStripMenuItem1.Text = "Irregular"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Refuerzo_dropdown
        '
        Me.Refuerzo_dropdown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Refuerzo_dropdown.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LibreToolStripMenuItem, Me.ArregloCircularToolStripMenuItem, Me.ArregloRectangularToolStripMenuItem, Me.ToolStripSeparator8, Me.CopyBar, Me.MoveBar, Me.MirrorBar, Me.TypeBar, Me.DeleteBar})
        Me.Refuerzo_dropdown.Image = CType(resources.GetObject("Refuerzo_dropdown.Image"), System.Drawing.Image)
        Me.Refuerzo_dropdown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Refuerzo_dropdown.Name = "Refuerzo_dropdown"
        Me.Refuerzo_dropdown.Size = New System.Drawing.Size(29, 22)
        Me.Refuerzo_dropdown.Text = "Agregar refuerzo"
        '
        'LibreToolStripMenuItem
        '
        Me.LibreToolStripMenuItem.Name = "LibreToolStripMenuItem"
        Me.LibreToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LibreToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.LibreToolStripMenuItem.Text = "Libre"
        '
        'ArregloCircularToolStripMenuItem
        '
        Me.ArregloCircularToolStripMenuItem.Name = "ArregloCircularToolStripMenuItem"
        Me.ArregloCircularToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ArregloCircularToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ArregloCircularToolStripMenuItem.Text = "Arreglo circular"
        '
        'ArregloRectangularToolStripMenuItem
        '
        Me.ArregloRectangularToolStripMenuItem.Name = "ArregloRectangularToolStripMenuItem"
        Me.ArregloRectangularToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ArregloRectangularToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ArregloRectangularToolStripMenuItem.Text = "Arreglo rectangular"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(226, 6)
        '
        'CopyBar
        '
        Me.CopyBar.Enabled = False
        Me.CopyBar.Image = CType(resources.GetObject("CopyBar.Image"), System.Drawing.Image)
        Me.CopyBar.Name = "CopyBar"
        Me.CopyBar.Size = New System.Drawing.Size(229, 22)
        Me.CopyBar.Text = "Copiar refuerzo             C"
        '
        'MoveBar
        '
        Me.MoveBar.Enabled = False
        Me.MoveBar.Image = CType(resources.GetObject("MoveBar.Image"), System.Drawing.Image)
        Me.MoveBar.Name = "MoveBar"
        Me.MoveBar.Size = New System.Drawing.Size(229, 22)
        Me.MoveBar.Text = "Mover refuerzo             M"
        '
        'MirrorBar
        '
        Me.MirrorBar.Enabled = False
        Me.MirrorBar.Image = CType(resources.GetObject("MirrorBar.Image"), System.Drawing.Image)
        Me.MirrorBar.Name = "MirrorBar"
        Me.MirrorBar.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MirrorBar.Size = New System.Drawing.Size(229, 22)
        Me.MirrorBar.Text = "Espejo de refuerzo"
        '
        'TypeBar
        '
        Me.TypeBar.Enabled = False
        Me.TypeBar.Image = CType(resources.GetObject("TypeBar.Image"), System.Drawing.Image)
        Me.TypeBar.Name = "TypeBar"
        Me.TypeBar.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.TypeBar.Size = New System.Drawing.Size(229, 22)
        Me.TypeBar.Text = "Cambiar área de barra"
        '
        'DeleteBar
        '
        Me.DeleteBar.Enabled = False
        Me.DeleteBar.Image = CType(resources.GetObject("DeleteBar.Image"), System.Drawing.Image)
        Me.DeleteBar.Name = "DeleteBar"
        Me.DeleteBar.Size = New System.Drawing.Size(229, 22)
        Me.DeleteBar.Text = "Eliminar refuerzo         Del."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'FullDiagram
        '
        Me.FullDiagram.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FullDiagram.Image = CType(resources.GetObject("FullDiagram.Image"), System.Drawing.Image)
        Me.FullDiagram.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FullDiagram.Name = "FullDiagram"
        Me.FullDiagram.Size = New System.Drawing.Size(23, 22)
        Me.FullDiagram.Text = "Generar"
        Me.FullDiagram.ToolTipText = "Generar diagrama de interacción"
        '
        'DesignButton
        '
        Me.DesignButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DesignButton.Image = CType(resources.GetObject("DesignButton.Image"), System.Drawing.Image)
        Me.DesignButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DesignButton.Name = "DesignButton"
        Me.DesignButton.Size = New System.Drawing.Size(23, 22)
        Me.DesignButton.Text = "Diseñar refuerzo"
        '
        'Angle_left
        '
        Me.Angle_left.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Angle_left.Image = My.Resources.Resources.if_double_arrow_left
        Me.Angle_left.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Angle_left.Name = "Angle_left"
        Me.Angle_left.Size = New System.Drawing.Size(23, 22)
        Me.Angle_left.ToolTipText = "Ángulo de corte"
        '
        'Angle_right
        '
        Me.Angle_right.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Angle_right.Image = My.Resources.Resources.if_double_arrow_right
        Me.Angle_right.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Angle_right.Name = "Angle_right"
        Me.Angle_right.Size = New System.Drawing.Size(23, 22)
        Me.Angle_right.ToolTipText = "Ángulo de corte"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'AddZC
        '
        Me.AddZC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddZC.Image = CType(resources.GetObject("AddZC.Image"), System.Drawing.Image)
        Me.AddZC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddZC.Name = "AddZC"
        Me.AddZC.Size = New System.Drawing.Size(23, 22)
        Me.AddZC.Text = "Agregar zonas confinadas"
        '
        'MomentCurvature
        '
        Me.MomentCurvature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MomentCurvature.Image = CType(resources.GetObject("MomentCurvature.Image"), System.Drawing.Image)
        Me.MomentCurvature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MomentCurvature.Name = "MomentCurvature"
        Me.MomentCurvature.Size = New System.Drawing.Size(23, 22)
        Me.MomentCurvature.Text = "Diagrama momento curvatura"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'GeomProp
        '
        Me.GeomProp.Controls.Add(Me.H_label)
        Me.GeomProp.Controls.Add(Me.B_label)
        Me.GeomProp.Controls.Add(Me.SteelAreaLabel)
        Me.GeomProp.Controls.Add(Me.Area_label)
        Me.GeomProp.Controls.Add(Me.Centroid_X_label)
        Me.GeomProp.Controls.Add(Me.Inertia_X_label)
        Me.GeomProp.Controls.Add(Me.Inertia_Y_label)
        Me.GeomProp.Controls.Add(Me.Centroid_Y_label)
        Me.GeomProp.Location = New System.Drawing.Point(4, 129)
        Me.GeomProp.Name = "GeomProp"
        Me.GeomProp.Size = New System.Drawing.Size(181, 213)
        Me.GeomProp.TabIndex = 14
        Me.GeomProp.TabStop = False
        Me.GeomProp.Text = "Propiedades Geométricas"
        '
        'H_label
        '
        Me.H_label.AutoSize = True
        Me.H_label.Location = New System.Drawing.Point(7, 64)
        Me.H_label.Name = "H_label"
        Me.H_label.Size = New System.Drawing.Size(21, 13)
        Me.H_label.TabIndex = 17
        Me.H_label.Text = "H="
        '
        'B_label
        '
        Me.B_label.AutoSize = True
        Me.B_label.Location = New System.Drawing.Point(7, 40)
        Me.B_label.Name = "B_label"
        Me.B_label.Size = New System.Drawing.Size(20, 13)
        Me.B_label.TabIndex = 16
        Me.B_label.Text = "B="
        '
        'SteelAreaLabel
        '
        Me.SteelAreaLabel.AutoSize = True
        Me.SteelAreaLabel.Location = New System.Drawing.Point(7, 192)
        Me.SteelAreaLabel.Name = "SteelAreaLabel"
        Me.SteelAreaLabel.Size = New System.Drawing.Size(91, 13)
        Me.SteelAreaLabel.TabIndex = 15
        Me.SteelAreaLabel.Text = "Area de refuerzo="
        '
        'Area_label
        '
        Me.Area_label.AutoSize = True
        Me.Area_label.Location = New System.Drawing.Point(7, 16)
        Me.Area_label.Name = "Area_label"
        Me.Area_label.Size = New System.Drawing.Size(35, 13)
        Me.Area_label.TabIndex = 13
        Me.Area_label.Text = "Area="
        '
        'Centroid_X_label
        '
        Me.Centroid_X_label.AutoSize = True
        Me.Centroid_X_label.Location = New System.Drawing.Point(7, 87)
        Me.Centroid_X_label.Name = "Centroid_X_label"
        Me.Centroid_X_label.Size = New System.Drawing.Size(68, 13)
        Me.Centroid_X_label.TabIndex = 11
        Me.Centroid_X_label.Text = "Centroide X="
        '
        'Inertia_X_label
        '
        Me.Inertia_X_label.AutoSize = True
        Me.Inertia_X_label.Location = New System.Drawing.Point(7, 167)
        Me.Inertia_X_label.Name = "Inertia_X_label"
        Me.Inertia_X_label.Size = New System.Drawing.Size(55, 13)
        Me.Inertia_X_label.TabIndex = 13
        Me.Inertia_X_label.Text = "Inercia Y="
        '
        'Inertia_Y_label
        '
        Me.Inertia_Y_label.AutoSize = True
        Me.Inertia_Y_label.Location = New System.Drawing.Point(7, 140)
        Me.Inertia_Y_label.Name = "Inertia_Y_label"
        Me.Inertia_Y_label.Size = New System.Drawing.Size(55, 13)
        Me.Inertia_Y_label.TabIndex = 14
        Me.Inertia_Y_label.Text = "Inercia X="
        '
        'Centroid_Y_label
        '
        Me.Centroid_Y_label.AutoSize = True
        Me.Centroid_Y_label.Location = New System.Drawing.Point(7, 114)
        Me.Centroid_Y_label.Name = "Centroid_Y_label"
        Me.Centroid_Y_label.Size = New System.Drawing.Size(68, 13)
        Me.Centroid_Y_label.TabIndex = 12
        Me.Centroid_Y_label.Text = "Centroide Y="
        '
        'MaterialsBox
        '
        Me.MaterialsBox.Controls.Add(Me.Beta1_label)
        Me.MaterialsBox.Controls.Add(Me.ConcreteFC_Label)
        Me.MaterialsBox.Controls.Add(Me.E_label)
        Me.MaterialsBox.Controls.Add(Me.SteelStress_label)
        Me.MaterialsBox.Location = New System.Drawing.Point(4, 346)
        Me.MaterialsBox.Name = "MaterialsBox"
        Me.MaterialsBox.Size = New System.Drawing.Size(181, 123)
        Me.MaterialsBox.TabIndex = 0
        Me.MaterialsBox.TabStop = False
        Me.MaterialsBox.Text = "Materiales"
        '
        'Beta1_label
        '
        Me.Beta1_label.AutoSize = True
        Me.Beta1_label.Location = New System.Drawing.Point(7, 48)
        Me.Beta1_label.Name = "Beta1_label"
        Me.Beta1_label.Size = New System.Drawing.Size(28, 13)
        Me.Beta1_label.TabIndex = 18
        Me.Beta1_label.Text = "β1 ="
        '
        'ConcreteFC_Label
        '
        Me.ConcreteFC_Label.AutoSize = True
        Me.ConcreteFC_Label.Location = New System.Drawing.Point(6, 23)
        Me.ConcreteFC_Label.Name = "ConcreteFC_Label"
        Me.ConcreteFC_Label.Size = New System.Drawing.Size(30, 13)
        Me.ConcreteFC_Label.TabIndex = 15
        Me.ConcreteFC_Label.Text = "F'c ="
        '
        'E_label
        '
        Me.E_label.AutoSize = True
        Me.E_label.Location = New System.Drawing.Point(6, 101)
        Me.E_label.Name = "E_label"
        Me.E_label.Size = New System.Drawing.Size(61, 13)
        Me.E_label.TabIndex = 17
        Me.E_label.Text = "Es(acero) ="
        '
        'SteelStress_label
        '
        Me.SteelStress_label.AutoSize = True
        Me.SteelStress_label.Location = New System.Drawing.Point(6, 76)
        Me.SteelStress_label.Name = "SteelStress_label"
        Me.SteelStress_label.Size = New System.Drawing.Size(27, 13)
        Me.SteelStress_label.TabIndex = 16
        Me.SteelStress_label.Text = "Fy ="
        '
        'Chart1
        '
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Navy
        ChartArea1.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX.Title = "Momento"
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Navy
        ChartArea1.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisY.Title = "Carga Axial"
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(3, 16)
        Me.Chart1.Name = "Chart1"
        Series1.BorderColor = System.Drawing.Color.Red
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series1.Color = System.Drawing.Color.Red
        Series1.LabelBorderWidth = 2
        Series1.Name = "Points"
        Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Series2.BorderWidth = 3
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Series2.LabelBorderWidth = 2
        Series2.MarkerBorderWidth = 2
        Series2.Name = "Cut"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(490, 250)
        Me.Chart1.TabIndex = 1
        Me.Chart1.Text = "Chart1"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.Silver
        Me.RichTextBox1.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.HideSelection = False
        Me.RichTextBox1.Location = New System.Drawing.Point(5, 473)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(421, 72)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.ZoomFactor = 0.852!
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.White
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IDToolStripStatusLabel, Me.PicToolStripStatusLabel, Me.ToolStripStatusLabel1, Me.UnitsLB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 680)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1122, 22)
        Me.StatusStrip1.TabIndex = 16
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'IDToolStripStatusLabel
        '
        Me.IDToolStripStatusLabel.Name = "IDToolStripStatusLabel"
        Me.IDToolStripStatusLabel.Size = New System.Drawing.Size(32, 17)
        Me.IDToolStripStatusLabel.Text = "Listo"
        '
        'PicToolStripStatusLabel
        '
        Me.PicToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PicToolStripStatusLabel.Image = My.Resources.Resources.Loading4
        Me.PicToolStripStatusLabel.Name = "PicToolStripStatusLabel"
        Me.PicToolStripStatusLabel.Size = New System.Drawing.Size(16, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(1025, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "Unidades:"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitsLB
        '
        Me.UnitsLB.Name = "UnitsLB"
        Me.UnitsLB.Size = New System.Drawing.Size(34, 17)
        Me.UnitsLB.Text = "Units"
        '
        'RDataGrid
        '
        Me.RDataGrid.AllowUserToAddRows = False
        Me.RDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.RDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.RDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.X_column, Me.Y_column, Me.Barsize_column})
        Me.RDataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RDataGrid.Location = New System.Drawing.Point(3, 16)
        Me.RDataGrid.Name = "RDataGrid"
        Me.RDataGrid.RowHeadersVisible = False
        Me.RDataGrid.Size = New System.Drawing.Size(175, 150)
        Me.RDataGrid.TabIndex = 0
        '
        'X_column
        '
        Me.X_column.FillWeight = 75.0!
        Me.X_column.HeaderText = "X (m)"
        Me.X_column.Name = "X_column"
        Me.X_column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Y_column
        '
        Me.Y_column.FillWeight = 75.0!
        Me.Y_column.HeaderText = "Y (m)"
        Me.Y_column.Name = "Y_column"
        Me.Y_column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Barsize_column
        '
        Me.Barsize_column.FillWeight = 110.0!
        Me.Barsize_column.HeaderText = "Area (cm2)"
        Me.Barsize_column.Name = "Barsize_column"
        Me.Barsize_column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Update_R
        '
        Me.Update_R.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Update_R.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Update_R.Location = New System.Drawing.Point(120, 650)
        Me.Update_R.Name = "Update_R"
        Me.Update_R.Size = New System.Drawing.Size(61, 23)
        Me.Update_R.TabIndex = 5
        Me.Update_R.Text = "Aplicar"
        Me.Update_R.UseVisualStyleBackColor = True
        '
        'RefuerzoGB
        '
        Me.RefuerzoGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RefuerzoGB.Controls.Add(Me.RDataGrid)
        Me.RefuerzoGB.Location = New System.Drawing.Point(4, 475)
        Me.RefuerzoGB.Name = "RefuerzoGB"
        Me.RefuerzoGB.Size = New System.Drawing.Size(181, 169)
        Me.RefuerzoGB.TabIndex = 6
        Me.RefuerzoGB.TabStop = False
        Me.RefuerzoGB.Text = "Refuerzo"
        '
        'FastAdd
        '
        Me.FastAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FastAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FastAdd.Location = New System.Drawing.Point(9, 650)
        Me.FastAdd.Name = "FastAdd"
        Me.FastAdd.Size = New System.Drawing.Size(107, 23)
        Me.FastAdd.TabIndex = 4
        Me.FastAdd.Text = "Añadir refuerzo"
        Me.FastAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Mx max"
        Me.TipInfo.SetToolTip(Me.Label1, "Máximo momento nominal que se puede desarrollar en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dirección X para las cargas existentes y considerando fy=fu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'MxmaxLB
        '
        Me.MxmaxLB.AutoSize = True
        Me.MxmaxLB.Location = New System.Drawing.Point(5, 103)
        Me.MxmaxLB.Name = "MxmaxLB"
        Me.MxmaxLB.Size = New System.Drawing.Size(28, 13)
        Me.MxmaxLB.TabIndex = 34
        Me.MxmaxLB.Text = "0.00"
        Me.TipInfo.SetToolTip(Me.MxmaxLB, "Máximo momento nominal que se puede desarrollar en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dirección X para las cargas existentes y considerando fy=fu")
        '
        'MymaxLB
        '
        Me.MymaxLB.AutoSize = True
        Me.MymaxLB.Location = New System.Drawing.Point(5, 139)
        Me.MymaxLB.Name = "MymaxLB"
        Me.MymaxLB.Size = New System.Drawing.Size(28, 13)
        Me.MymaxLB.TabIndex = 36
        Me.MymaxLB.Text = "0.00"
        Me.TipInfo.SetToolTip(Me.MymaxLB, "Máximo momento nominal que se puede desarrollar en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dirección Y para las cargas existentes y considerando fy=fu")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "My max"
        Me.TipInfo.SetToolTip(Me.Label3, "Máximo momento nominal que se puede desarrollar en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dirección Y para las cargas existentes y considerando fy=fu")
        '
        'MaxCLB
        '
        Me.MaxCLB.AutoSize = True
        Me.MaxCLB.Location = New System.Drawing.Point(5, 69)
        Me.MaxCLB.Name = "MaxCLB"
        Me.MaxCLB.Size = New System.Drawing.Size(28, 13)
        Me.MaxCLB.TabIndex = 38
        Me.MaxCLB.Text = "0.00"
        Me.TipInfo.SetToolTip(Me.MaxCLB, "Máxima profundidad de eje neutro " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "para las solicitaciones especificadas")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "C"
        Me.TipInfo.SetToolTip(Me.Label6, "Máxima profundidad de eje neutro " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "para las solicitaciones especificadas")
        '
        'DCLB
        '
        Me.DCLB.AutoSize = True
        Me.DCLB.Location = New System.Drawing.Point(5, 175)
        Me.DCLB.Name = "DCLB"
        Me.DCLB.Size = New System.Drawing.Size(31, 13)
        Me.DCLB.TabIndex = 40
        Me.DCLB.Text = "0.00 "
        Me.TipInfo.SetToolTip(Me.DCLB, "Máximo índice demanda/capacidad para las " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "solicitaciones actuales; combinación")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "D/C"
        Me.TipInfo.SetToolTip(Me.Label4, "Máximo índice demanda/capacidad para las " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "solicitaciones actuales; combinación")
        '
        'StressLB
        '
        Me.StressLB.AutoSize = True
        Me.StressLB.Location = New System.Drawing.Point(5, 208)
        Me.StressLB.Name = "StressLB"
        Me.StressLB.Size = New System.Drawing.Size(28, 13)
        Me.StressLB.TabIndex = 42
        Me.StressLB.Text = "0.00"
        Me.TipInfo.SetToolTip(Me.StressLB, "Esfuerzo elástico máximo en compresión " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "causado por las solicitaciones actuales")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "σ max"
        Me.TipInfo.SetToolTip(Me.Label5, "Esfuerzo elástico máximo en compresión " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "causado por las solicitaciones actuales")
        '
        'VcmaxLB
        '
        Me.VcmaxLB.AutoSize = True
        Me.VcmaxLB.Location = New System.Drawing.Point(5, 34)
        Me.VcmaxLB.Name = "VcmaxLB"
        Me.VcmaxLB.Size = New System.Drawing.Size(28, 13)
        Me.VcmaxLB.TabIndex = 44
        Me.VcmaxLB.Text = "0.00"
        Me.TipInfo.SetToolTip(Me.VcmaxLB, "Resistencia a cortante mínima que aporta " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "el concreto para las cargas existentes ")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Vc"
        Me.TipInfo.SetToolTip(Me.Label7, "Resistencia a cortante mínima que aporta " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "el concreto para las cargas existentes ")
        '
        'PhiRB
        '
        Me.PhiRB.AutoSize = True
        Me.PhiRB.BackColor = System.Drawing.Color.White
        Me.PhiRB.Location = New System.Drawing.Point(6, 34)
        Me.PhiRB.Name = "PhiRB"
        Me.PhiRB.Size = New System.Drawing.Size(40, 17)
        Me.PhiRB.TabIndex = 1
        Me.PhiRB.Text = "Phi"
        Me.PhiRB.UseVisualStyleBackColor = False
        '
        'NoPhiRB
        '
        Me.NoPhiRB.AutoSize = True
        Me.NoPhiRB.BackColor = System.Drawing.Color.White
        Me.NoPhiRB.Location = New System.Drawing.Point(7, 9)
        Me.NoPhiRB.Name = "NoPhiRB"
        Me.NoPhiRB.Size = New System.Drawing.Size(58, 17)
        Me.NoPhiRB.TabIndex = 0
        Me.NoPhiRB.Text = "Sin Phi"
        Me.NoPhiRB.UseVisualStyleBackColor = False
        '
        'LSpeed
        '
        Me.LSpeed.AutoSize = True
        Me.LSpeed.BackColor = System.Drawing.Color.White
        Me.LSpeed.Location = New System.Drawing.Point(5, 8)
        Me.LSpeed.Name = "LSpeed"
        Me.LSpeed.Size = New System.Drawing.Size(80, 17)
        Me.LSpeed.TabIndex = 0
        Me.LSpeed.Text = "Calidad alta"
        Me.LSpeed.UseVisualStyleBackColor = False
        '
        'HSpeed
        '
        Me.HSpeed.AutoSize = True
        Me.HSpeed.BackColor = System.Drawing.Color.White
        Me.HSpeed.Location = New System.Drawing.Point(5, 48)
        Me.HSpeed.Name = "HSpeed"
        Me.HSpeed.Size = New System.Drawing.Size(83, 17)
        Me.HSpeed.TabIndex = 2
        Me.HSpeed.Text = "Calidad baja"
        Me.HSpeed.UseVisualStyleBackColor = False
        '
        'MSpeed
        '
        Me.MSpeed.AutoSize = True
        Me.MSpeed.BackColor = System.Drawing.Color.White
        Me.MSpeed.Location = New System.Drawing.Point(5, 29)
        Me.MSpeed.Name = "MSpeed"
        Me.MSpeed.Size = New System.Drawing.Size(91, 17)
        Me.MSpeed.TabIndex = 1
        Me.MSpeed.Text = "Calidad media"
        Me.MSpeed.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.ContextMenuStrip = Me.ExportToExcelStrip
        Me.GroupBox3.Controls.Add(Me.Report)
        Me.GroupBox3.Controls.Add(Me.Results)
        Me.GroupBox3.Controls.Add(Me.VcmaxLB)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.StressLB)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.DCLB)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.MaxCLB)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.MymaxLB)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.MxmaxLB)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.MP)
        Me.GroupBox3.Controls.Add(Me.TriDimensionalView)
        Me.GroupBox3.Controls.Add(Me.MM)
        Me.GroupBox3.Controls.Add(Me.Resize2)
        Me.GroupBox3.Controls.Add(Me.Resize1)
        Me.GroupBox3.Controls.Add(Me.FailLB)
        Me.GroupBox3.Controls.Add(Me.IDoptions)
        Me.GroupBox3.Controls.Add(Me.P_Label)
        Me.GroupBox3.Controls.Add(Me.My_Label)
        Me.GroupBox3.Controls.Add(Me.Mx_Label)
        Me.GroupBox3.Controls.Add(Me.Clock)
        Me.GroupBox3.Controls.Add(Me.CounterClock)
        Me.GroupBox3.Controls.Add(Me.D3D)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(482, 238)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Superficie de falla"
        '
        'ExportToExcelStrip
        '
        Me.ExportToExcelStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TodosLosDatosDI, Me.SoloCurva})
        Me.ExportToExcelStrip.Name = "RightClickMenuDI"
        Me.ExportToExcelStrip.Size = New System.Drawing.Size(272, 48)
        '
        'TodosLosDatosDI
        '
        Me.TodosLosDatosDI.Name = "TodosLosDatosDI"
        Me.TodosLosDatosDI.Size = New System.Drawing.Size(271, 22)
        Me.TodosLosDatosDI.Text = "Exportar a Excel datos de la superficie"
        '
        'SoloCurva
        '
        Me.SoloCurva.Name = "SoloCurva"
        Me.SoloCurva.Size = New System.Drawing.Size(271, 22)
        Me.SoloCurva.Text = "Exportar a Excel corte actual"
        '
        'Report
        '
        Me.Report.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Report.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Report.Image = CType(resources.GetObject("Report.Image"), System.Drawing.Image)
        Me.Report.Location = New System.Drawing.Point(446, 208)
        Me.Report.Name = "Report"
        Me.Report.Size = New System.Drawing.Size(29, 23)
        Me.Report.TabIndex = 46
        Me.Report.UseVisualStyleBackColor = True
        '
        'Results
        '
        Me.Results.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Results.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Results.Image = CType(resources.GetObject("Results.Image"), System.Drawing.Image)
        Me.Results.Location = New System.Drawing.Point(446, 181)
        Me.Results.Name = "Results"
        Me.Results.Size = New System.Drawing.Size(29, 23)
        Me.Results.TabIndex = 45
        Me.Results.UseVisualStyleBackColor = True
        '
        'MP
        '
        Me.MP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MP.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MP.Image = CType(resources.GetObject("MP.Image"), System.Drawing.Image)
        Me.MP.Location = New System.Drawing.Point(446, 97)
        Me.MP.Name = "MP"
        Me.MP.Size = New System.Drawing.Size(29, 23)
        Me.MP.TabIndex = 5
        Me.MP.UseVisualStyleBackColor = True
        '
        'TriDimensionalView
        '
        Me.TriDimensionalView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TriDimensionalView.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TriDimensionalView.Image = CType(resources.GetObject("TriDimensionalView.Image"), System.Drawing.Image)
        Me.TriDimensionalView.Location = New System.Drawing.Point(446, 125)
        Me.TriDimensionalView.Name = "TriDimensionalView"
        Me.TriDimensionalView.Size = New System.Drawing.Size(29, 23)
        Me.TriDimensionalView.TabIndex = 6
        Me.TriDimensionalView.UseVisualStyleBackColor = True
        '
        'MM
        '
        Me.MM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MM.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MM.Image = CType(resources.GetObject("MM.Image"), System.Drawing.Image)
        Me.MM.Location = New System.Drawing.Point(446, 69)
        Me.MM.Name = "MM"
        Me.MM.Size = New System.Drawing.Size(29, 23)
        Me.MM.TabIndex = 4
        Me.MM.UseVisualStyleBackColor = True
        '
        'Resize2
        '
        Me.Resize2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Resize2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Resize2.Image = CType(resources.GetObject("Resize2.Image"), System.Drawing.Image)
        Me.Resize2.Location = New System.Drawing.Point(414, 41)
        Me.Resize2.Name = "Resize2"
        Me.Resize2.Size = New System.Drawing.Size(29, 23)
        Me.Resize2.TabIndex = 3
        Me.Resize2.UseVisualStyleBackColor = True
        '
        'Resize1
        '
        Me.Resize1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Resize1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Resize1.Image = CType(resources.GetObject("Resize1.Image"), System.Drawing.Image)
        Me.Resize1.Location = New System.Drawing.Point(446, 41)
        Me.Resize1.Name = "Resize1"
        Me.Resize1.Size = New System.Drawing.Size(29, 23)
        Me.Resize1.TabIndex = 2
        Me.Resize1.UseVisualStyleBackColor = True
        '
        'FailLB
        '
        Me.FailLB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FailLB.AutoSize = True
        Me.FailLB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FailLB.ForeColor = System.Drawing.Color.Red
        Me.FailLB.Location = New System.Drawing.Point(363, 21)
        Me.FailLB.Name = "FailLB"
        Me.FailLB.Size = New System.Drawing.Size(0, 13)
        Me.FailLB.TabIndex = 18
        Me.FailLB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IDoptions
        '
        Me.IDoptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IDoptions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.IDoptions.Image = My.Resources.Resources.Settings
        Me.IDoptions.Location = New System.Drawing.Point(446, 153)
        Me.IDoptions.Name = "IDoptions"
        Me.IDoptions.Size = New System.Drawing.Size(29, 23)
        Me.IDoptions.TabIndex = 7
        Me.IDoptions.UseVisualStyleBackColor = True
        '
        'P_Label
        '
        Me.P_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.P_Label.AutoSize = True
        Me.P_Label.ForeColor = System.Drawing.Color.Blue
        Me.P_Label.Location = New System.Drawing.Point(56, 220)
        Me.P_Label.Name = "P_Label"
        Me.P_Label.Size = New System.Drawing.Size(14, 13)
        Me.P_Label.TabIndex = 27
        Me.P_Label.Text = "P"
        '
        'My_Label
        '
        Me.My_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.My_Label.AutoSize = True
        Me.My_Label.ForeColor = System.Drawing.Color.Green
        Me.My_Label.Location = New System.Drawing.Point(29, 220)
        Me.My_Label.Name = "My_Label"
        Me.My_Label.Size = New System.Drawing.Size(21, 13)
        Me.My_Label.TabIndex = 26
        Me.My_Label.Text = "My"
        '
        'Mx_Label
        '
        Me.Mx_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Mx_Label.AutoSize = True
        Me.Mx_Label.ForeColor = System.Drawing.Color.Red
        Me.Mx_Label.Location = New System.Drawing.Point(4, 220)
        Me.Mx_Label.Name = "Mx_Label"
        Me.Mx_Label.Size = New System.Drawing.Size(21, 13)
        Me.Mx_Label.TabIndex = 25
        Me.Mx_Label.Text = "Mx"
        '
        'Clock
        '
        Me.Clock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Clock.BackColor = System.Drawing.Color.White
        Me.Clock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Clock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Clock.Image = My.Resources.Resources.if_double_arrow_left
        Me.Clock.Location = New System.Drawing.Point(414, 13)
        Me.Clock.Name = "Clock"
        Me.Clock.Size = New System.Drawing.Size(29, 23)
        Me.Clock.TabIndex = 1
        Me.Clock.UseVisualStyleBackColor = False
        '
        'CounterClock
        '
        Me.CounterClock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CounterClock.BackColor = System.Drawing.Color.White
        Me.CounterClock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CounterClock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CounterClock.Image = My.Resources.Resources.if_double_arrow_right
        Me.CounterClock.Location = New System.Drawing.Point(446, 13)
        Me.CounterClock.Name = "CounterClock"
        Me.CounterClock.Size = New System.Drawing.Size(29, 23)
        Me.CounterClock.TabIndex = 23
        Me.CounterClock.UseVisualStyleBackColor = False
        '
        'D3D
        '
        Me.D3D.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea2.AxisX.LineColor = System.Drawing.Color.White
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorTickMark.Enabled = False
        ChartArea2.AxisX2.LineColor = System.Drawing.Color.White
        ChartArea2.AxisX2.MajorGrid.Enabled = False
        ChartArea2.AxisX2.MajorTickMark.Enabled = False
        ChartArea2.AxisY.LineColor = System.Drawing.Color.White
        ChartArea2.AxisY.MajorGrid.Enabled = False
        ChartArea2.AxisY.MajorTickMark.Enabled = False
        ChartArea2.AxisY2.LineColor = System.Drawing.Color.White
        ChartArea2.AxisY2.MajorGrid.Enabled = False
        ChartArea2.AxisY2.MajorTickMark.Enabled = False
        ChartArea2.BorderColor = System.Drawing.Color.White
        ChartArea2.Name = "ChartArea1"
        Me.D3D.ChartAreas.Add(ChartArea2)
        Me.D3D.Location = New System.Drawing.Point(13, 19)
        Me.D3D.Name = "D3D"
        Me.D3D.Size = New System.Drawing.Size(450, 202)
        Me.D3D.TabIndex = 0
        '
        'MCoordinates
        '
        Me.MCoordinates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MCoordinates.BackColor = System.Drawing.Color.White
        Me.MCoordinates.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MCoordinates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MCoordinates.Location = New System.Drawing.Point(1028, 6)
        Me.MCoordinates.Name = "MCoordinates"
        Me.MCoordinates.Size = New System.Drawing.Size(85, 13)
        Me.MCoordinates.TabIndex = 36
        Me.MCoordinates.Text = "(00.00, 00.00)"
        Me.MCoordinates.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.ContextMenuStrip = Me.ExportToExcelStrip
        Me.GroupBox4.Controls.Add(Me.Chart1)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(496, 269)
        Me.GroupBox4.TabIndex = 24
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Corte radial"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.PhiRB)
        Me.GroupBox2.Controls.Add(Me.NoPhiRB)
        Me.GroupBox2.Location = New System.Drawing.Point(897, 36)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(69, 57)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.LSpeed)
        Me.GroupBox5.Controls.Add(Me.MSpeed)
        Me.GroupBox5.Controls.Add(Me.HSpeed)
        Me.GroupBox5.Location = New System.Drawing.Point(969, 30)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(98, 68)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        '
        'ReportDLG
        '
        Me.ReportDLG.FileName = "ReportDLG"
        '
        'SelectionTimer
        '
        Me.SelectionTimer.Interval = 120
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SurfaceTab)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Size = New System.Drawing.Size(496, 543)
        Me.SplitContainer1.SplitterDistance = 270
        Me.SplitContainer1.TabIndex = 37
        '
        'SurfaceTab
        '
        Me.SurfaceTab.Controls.Add(Me.TabPage1)
        Me.SurfaceTab.Controls.Add(Me.TabPage2)
        Me.SurfaceTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurfaceTab.Location = New System.Drawing.Point(0, 0)
        Me.SurfaceTab.Name = "SurfaceTab"
        Me.SurfaceTab.SelectedIndex = 0
        Me.SurfaceTab.Size = New System.Drawing.Size(496, 270)
        Me.SurfaceTab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(488, 244)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Wire surface"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Model1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(488, 244)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Immersive surface"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Model1
        '
        Me.Model1.ContextMenuStrip = Me.EyeS_SurfaceContext
        Me.Model1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Model1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Model1.Location = New System.Drawing.Point(3, 3)
        Me.Model1.Name = "Model1"
        Me.Model1.ProgressBar = ProgressBar1
        Me.Model1.Size = New System.Drawing.Size(482, 238)
        Me.Model1.TabIndex = 92
        Me.Model1.Text = "Model1"
        Me.Model1.ViewportBorder = New devDept.Eyeshot.BorderSettings(System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer)), 0, False)
        CoordinateSystemIcon3.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport2.CoordinateSystemIcon = CoordinateSystemIcon3
        Viewport2.Legends = New devDept.Eyeshot.Legend(-1) {}
        OriginSymbol3.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport2.OriginSymbol = OriginSymbol3
        ViewCubeIcon2.Font = Nothing
        ViewCubeIcon2.InitialRotation = New devDept.Geometry.Quaternion(0R, 0R, 0R, 1.0R)
        Viewport2.ViewCubeIcon = ViewCubeIcon2
        Me.Model1.Viewports.Add(Viewport2)
        '
        'EyeS_SurfaceContext
        '
        Me.EyeS_SurfaceContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CorteToolStripMenuItem, Me.SuperponerCurvasToolStripMenuItem})
        Me.EyeS_SurfaceContext.Name = "ContextMenuStrip1"
        Me.EyeS_SurfaceContext.Size = New System.Drawing.Size(173, 48)
        '
        'CorteToolStripMenuItem
        '
        Me.CorteToolStripMenuItem.Name = "CorteToolStripMenuItem"
        Me.CorteToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CorteToolStripMenuItem.Text = "Corte"
        '
        'SuperponerCurvasToolStripMenuItem
        '
        Me.SuperponerCurvasToolStripMenuItem.Name = "SuperponerCurvasToolStripMenuItem"
        Me.SuperponerCurvasToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SuperponerCurvasToolStripMenuItem.Text = "Superponer curvas"
        '
        'SGB
        '
        Me.SGB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SGB.Controls.Add(Me.SectionContainer)
        Me.SGB.Location = New System.Drawing.Point(3, 2)
        Me.SGB.Name = "SGB"
        Me.SGB.Size = New System.Drawing.Size(426, 467)
        Me.SGB.TabIndex = 0
        Me.SGB.TabStop = False
        Me.SGB.Text = "Sección"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(188, 127)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SGB)
        Me.SplitContainer2.Panel1.Controls.Add(Me.RichTextBox1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(934, 550)
        Me.SplitContainer2.SplitterDistance = 433
        Me.SplitContainer2.TabIndex = 38
        '
        'Ribbon1
        '
        Me.Ribbon1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        '
        '
        '
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(527, 447)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2013
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.QuickAccessToolbar.Image = CType(resources.GetObject("Ribbon1.QuickAccessToolbar.Image"), System.Drawing.Image)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.Nav2)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.RibbonSeparator1)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.Save2)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.Open2)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.SEP2)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.Undo2)
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Ribbon1.Size = New System.Drawing.Size(1122, 123)
        Me.Ribbon1.TabIndex = 39
        Me.Ribbon1.Tabs.Add(Me.Tab1)
        Me.Ribbon1.TabSpacing = 4
        Me.Ribbon1.Text = "Ribbon1"
        '
        'Nav2
        '
        Me.Nav2.Image = CType(resources.GetObject("Nav2.Image"), System.Drawing.Image)
        Me.Nav2.LargeImage = CType(resources.GetObject("Nav2.LargeImage"), System.Drawing.Image)
        Me.Nav2.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.Nav2.Name = "Nav2"
        Me.Nav2.SmallImage = CType(resources.GetObject("Nav2.SmallImage"), System.Drawing.Image)
        Me.Nav2.Text = ""
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'Save2
        '
        Me.Save2.Image = CType(resources.GetObject("Save2.Image"), System.Drawing.Image)
        Me.Save2.LargeImage = CType(resources.GetObject("Save2.LargeImage"), System.Drawing.Image)
        Me.Save2.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.Save2.Name = "Save2"
        Me.Save2.SmallImage = CType(resources.GetObject("Save2.SmallImage"), System.Drawing.Image)
        '
        'Open2
        '
        Me.Open2.Image = CType(resources.GetObject("Open2.Image"), System.Drawing.Image)
        Me.Open2.LargeImage = CType(resources.GetObject("Open2.LargeImage"), System.Drawing.Image)
        Me.Open2.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.Open2.Name = "Open2"
        Me.Open2.SmallImage = CType(resources.GetObject("Open2.SmallImage"), System.Drawing.Image)
        Me.Open2.Text = "RibbonButton4"
        '
        'SEP2
        '
        Me.SEP2.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.SEP2.Name = "SEP2"
        '
        'Undo2
        '
        Me.Undo2.Image = CType(resources.GetObject("Undo2.Image"), System.Drawing.Image)
        Me.Undo2.LargeImage = CType(resources.GetObject("Undo2.LargeImage"), System.Drawing.Image)
        Me.Undo2.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.Undo2.Name = "Undo2"
        Me.Undo2.SmallImage = CType(resources.GetObject("Undo2.SmallImage"), System.Drawing.Image)
        Me.Undo2.Text = "RibbonButton5"
        '
        'Tab1
        '
        Me.Tab1.Name = "Tab1"
        Me.Tab1.Panels.Add(Me.RibbonPanel1)
        Me.Tab1.Panels.Add(Me.RibbonPanel2)
        Me.Tab1.Panels.Add(Me.RibbonPanel3)
        Me.Tab1.Panels.Add(Me.RibbonPanel4)
        Me.Tab1.Panels.Add(Me.RibbonPanel5)
        Me.Tab1.Panels.Add(Me.RibbonPanel6)
        Me.Tab1.Text = ""
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Items.Add(Me.Zin2)
        Me.RibbonPanel1.Items.Add(Me.Zout2)
        Me.RibbonPanel1.Items.Add(Me.ZoomAll2)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Text = "Zoom"
        '
        'Zin2
        '
        Me.Zin2.Image = CType(resources.GetObject("Zin2.Image"), System.Drawing.Image)
        Me.Zin2.LargeImage = CType(resources.GetObject("Zin2.LargeImage"), System.Drawing.Image)
        Me.Zin2.Name = "Zin2"
        Me.Zin2.SmallImage = CType(resources.GetObject("Zin2.SmallImage"), System.Drawing.Image)
        Me.Zin2.Text = "Zoom in"
        '
        'Zout2
        '
        Me.Zout2.Image = CType(resources.GetObject("Zout2.Image"), System.Drawing.Image)
        Me.Zout2.LargeImage = CType(resources.GetObject("Zout2.LargeImage"), System.Drawing.Image)
        Me.Zout2.Name = "Zout2"
        Me.Zout2.SmallImage = CType(resources.GetObject("Zout2.SmallImage"), System.Drawing.Image)
        Me.Zout2.Text = "Zoom out"
        '
        'ZoomAll2
        '
        Me.ZoomAll2.Image = CType(resources.GetObject("ZoomAll2.Image"), System.Drawing.Image)
        Me.ZoomAll2.LargeImage = CType(resources.GetObject("ZoomAll2.LargeImage"), System.Drawing.Image)
        Me.ZoomAll2.Name = "ZoomAll2"
        Me.ZoomAll2.SmallImage = CType(resources.GetObject("ZoomAll2.SmallImage"), System.Drawing.Image)
        Me.ZoomAll2.Text = "Extender"
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Items.Add(Me.Materials2)
        Me.RibbonPanel2.Items.Add(Me.Strains2)
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Text = "Materiales y resistencia"
        '
        'Materials2
        '
        Me.Materials2.Image = CType(resources.GetObject("Materials2.Image"), System.Drawing.Image)
        Me.Materials2.LargeImage = CType(resources.GetObject("Materials2.LargeImage"), System.Drawing.Image)
        Me.Materials2.Name = "Materials2"
        Me.Materials2.SmallImage = CType(resources.GetObject("Materials2.SmallImage"), System.Drawing.Image)
        Me.Materials2.Text = "Definir materiales"
        '
        'Strains2
        '
        Me.Strains2.Image = CType(resources.GetObject("Strains2.Image"), System.Drawing.Image)
        Me.Strains2.LargeImage = CType(resources.GetObject("Strains2.LargeImage"), System.Drawing.Image)
        Me.Strains2.Name = "Strains2"
        Me.Strains2.SmallImage = CType(resources.GetObject("Strains2.SmallImage"), System.Drawing.Image)
        Me.Strains2.Text = "Límites de resistencia"
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Items.Add(Me.RibbonButton12)
        Me.RibbonPanel3.Items.Add(Me.RibbonButton13)
        Me.RibbonPanel3.Items.Add(Me.RibbonButton14)
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Text = "Secciones/refuerzo"
        '
        'RibbonButton12
        '
        Me.RibbonButton12.DropDownItems.Add(Me.RectangularToolStripMenuItem2)
        Me.RibbonButton12.DropDownItems.Add(Me.CircularToolStripMenuItem2)
        Me.RibbonButton12.DropDownItems.Add(Me.IrregularToolStripMenuItem2)
        Me.RibbonButton12.Image = CType(resources.GetObject("RibbonButton12.Image"), System.Drawing.Image)
        Me.RibbonButton12.LargeImage = CType(resources.GetObject("RibbonButton12.LargeImage"), System.Drawing.Image)
        Me.RibbonButton12.Name = "RibbonButton12"
        Me.RibbonButton12.SmallImage = CType(resources.GetObject("RibbonButton12.SmallImage"), System.Drawing.Image)
        Me.RibbonButton12.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RibbonButton12.Text = "Sección principal"
        '
        'RectangularToolStripMenuItem2
        '
        Me.RectangularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.RectangularToolStripMenuItem2.Image = CType(resources.GetObject("RectangularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.RectangularToolStripMenuItem2.LargeImage = CType(resources.GetObject("RectangularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.RectangularToolStripMenuItem2.Name = "RectangularToolStripMenuItem2"
        Me.RectangularToolStripMenuItem2.SmallImage = CType(resources.GetObject("RectangularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.RectangularToolStripMenuItem2.Text = "Rectangular"
        '
        'CircularToolStripMenuItem2
        '
        Me.CircularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.CircularToolStripMenuItem2.Image = CType(resources.GetObject("CircularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.CircularToolStripMenuItem2.LargeImage = CType(resources.GetObject("CircularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.CircularToolStripMenuItem2.Name = "CircularToolStripMenuItem2"
        Me.CircularToolStripMenuItem2.SmallImage = CType(resources.GetObject("CircularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.CircularToolStripMenuItem2.Text = "Circular"
        '
        'IrregularToolStripMenuItem2
        '
        Me.IrregularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.IrregularToolStripMenuItem2.Image = CType(resources.GetObject("IrregularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.IrregularToolStripMenuItem2.LargeImage = CType(resources.GetObject("IrregularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.IrregularToolStripMenuItem2.Name = "IrregularToolStripMenuItem2"
        Me.IrregularToolStripMenuItem2.SmallImage = CType(resources.GetObject("IrregularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.IrregularToolStripMenuItem2.Text = "Irregular"
        '
        'RibbonButton13
        '
        Me.RibbonButton13.DropDownItems.Add(Me.RectangularToolStripMenuItem12)
        Me.RibbonButton13.DropDownItems.Add(Me.CircularToolStripMenuItem12)
        Me.RibbonButton13.DropDownItems.Add(Me.IrregularToolStripMenuItem12)
        Me.RibbonButton13.Image = CType(resources.GetObject("RibbonButton13.Image"), System.Drawing.Image)
        Me.RibbonButton13.LargeImage = CType(resources.GetObject("RibbonButton13.LargeImage"), System.Drawing.Image)
        Me.RibbonButton13.Name = "RibbonButton13"
        Me.RibbonButton13.SmallImage = CType(resources.GetObject("RibbonButton13.SmallImage"), System.Drawing.Image)
        Me.RibbonButton13.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RibbonButton13.Text = "Agregar sección/ abertura"
        '
        'RectangularToolStripMenuItem12
        '
        Me.RectangularToolStripMenuItem12.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.RectangularToolStripMenuItem12.Image = CType(resources.GetObject("RectangularToolStripMenuItem12.Image"), System.Drawing.Image)
        Me.RectangularToolStripMenuItem12.LargeImage = CType(resources.GetObject("RectangularToolStripMenuItem12.LargeImage"), System.Drawing.Image)
        Me.RectangularToolStripMenuItem12.Name = "RectangularToolStripMenuItem12"
        Me.RectangularToolStripMenuItem12.SmallImage = CType(resources.GetObject("RectangularToolStripMenuItem12.SmallImage"), System.Drawing.Image)
        Me.RectangularToolStripMenuItem12.Text = "Rectangular"
        '
        'CircularToolStripMenuItem12
        '
        Me.CircularToolStripMenuItem12.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.CircularToolStripMenuItem12.Image = CType(resources.GetObject("CircularToolStripMenuItem12.Image"), System.Drawing.Image)
        Me.CircularToolStripMenuItem12.LargeImage = CType(resources.GetObject("CircularToolStripMenuItem12.LargeImage"), System.Drawing.Image)
        Me.CircularToolStripMenuItem12.Name = "CircularToolStripMenuItem12"
        Me.CircularToolStripMenuItem12.SmallImage = CType(resources.GetObject("CircularToolStripMenuItem12.SmallImage"), System.Drawing.Image)
        Me.CircularToolStripMenuItem12.Text = "Circular"
        '
        'IrregularToolStripMenuItem12
        '
        Me.IrregularToolStripMenuItem12.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.IrregularToolStripMenuItem12.Image = CType(resources.GetObject("IrregularToolStripMenuItem12.Image"), System.Drawing.Image)
        Me.IrregularToolStripMenuItem12.LargeImage = CType(resources.GetObject("IrregularToolStripMenuItem12.LargeImage"), System.Drawing.Image)
        Me.IrregularToolStripMenuItem12.Name = "IrregularToolStripMenuItem12"
        Me.IrregularToolStripMenuItem12.SmallImage = CType(resources.GetObject("IrregularToolStripMenuItem12.SmallImage"), System.Drawing.Image)
        Me.IrregularToolStripMenuItem12.Text = "Irregular"
        '
        'RibbonButton14
        '
        Me.RibbonButton14.DropDownItems.Add(Me.LibreToolStripMenuItem2)
        Me.RibbonButton14.DropDownItems.Add(Me.ArregloCircularToolStripMenuItem2)
        Me.RibbonButton14.DropDownItems.Add(Me.ArregloRectangularToolStripMenuItem2)
        Me.RibbonButton14.Image = CType(resources.GetObject("RibbonButton14.Image"), System.Drawing.Image)
        Me.RibbonButton14.LargeImage = CType(resources.GetObject("RibbonButton14.LargeImage"), System.Drawing.Image)
        Me.RibbonButton14.Name = "RibbonButton14"
        Me.RibbonButton14.SmallImage = CType(resources.GetObject("RibbonButton14.SmallImage"), System.Drawing.Image)
        Me.RibbonButton14.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RibbonButton14.Text = "Refuerzo"
        '
        'LibreToolStripMenuItem2
        '
        Me.LibreToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.LibreToolStripMenuItem2.Image = CType(resources.GetObject("LibreToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.LibreToolStripMenuItem2.LargeImage = CType(resources.GetObject("LibreToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.LibreToolStripMenuItem2.Name = "LibreToolStripMenuItem2"
        Me.LibreToolStripMenuItem2.SmallImage = CType(resources.GetObject("LibreToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.LibreToolStripMenuItem2.Text = "Libre"
        '
        'ArregloCircularToolStripMenuItem2
        '
        Me.ArregloCircularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.ArregloCircularToolStripMenuItem2.Image = CType(resources.GetObject("ArregloCircularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ArregloCircularToolStripMenuItem2.LargeImage = CType(resources.GetObject("ArregloCircularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.ArregloCircularToolStripMenuItem2.Name = "ArregloCircularToolStripMenuItem2"
        Me.ArregloCircularToolStripMenuItem2.SmallImage = CType(resources.GetObject("ArregloCircularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.ArregloCircularToolStripMenuItem2.Text = "Arreglo circular"
        '
        'ArregloRectangularToolStripMenuItem2
        '
        Me.ArregloRectangularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.ArregloRectangularToolStripMenuItem2.Image = CType(resources.GetObject("ArregloRectangularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ArregloRectangularToolStripMenuItem2.LargeImage = CType(resources.GetObject("ArregloRectangularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.ArregloRectangularToolStripMenuItem2.Name = "ArregloRectangularToolStripMenuItem2"
        Me.ArregloRectangularToolStripMenuItem2.SmallImage = CType(resources.GetObject("ArregloRectangularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.ArregloRectangularToolStripMenuItem2.Text = "Arreglo rectangular"
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Items.Add(Me.FullDiagram2)
        Me.RibbonPanel4.Items.Add(Me.DesignButton2)
        Me.RibbonPanel4.Items.Add(Me.RibbonSeparator3)
        Me.RibbonPanel4.Items.Add(Me.AddZC2)
        Me.RibbonPanel4.Items.Add(Me.MomentCurvature2)
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.Text = "Análisis y diseño"
        '
        'FullDiagram2
        '
        Me.FullDiagram2.Image = CType(resources.GetObject("FullDiagram2.Image"), System.Drawing.Image)
        Me.FullDiagram2.LargeImage = CType(resources.GetObject("FullDiagram2.LargeImage"), System.Drawing.Image)
        Me.FullDiagram2.Name = "FullDiagram2"
        Me.FullDiagram2.SmallImage = CType(resources.GetObject("FullDiagram2.SmallImage"), System.Drawing.Image)
        Me.FullDiagram2.Text = "Superficie de interacción             ."
        '
        'DesignButton2
        '
        Me.DesignButton2.Image = CType(resources.GetObject("DesignButton2.Image"), System.Drawing.Image)
        Me.DesignButton2.LargeImage = CType(resources.GetObject("DesignButton2.LargeImage"), System.Drawing.Image)
        Me.DesignButton2.Name = "DesignButton2"
        Me.DesignButton2.SmallImage = CType(resources.GetObject("DesignButton2.SmallImage"), System.Drawing.Image)
        Me.DesignButton2.Text = "Diseñar"
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'AddZC2
        '
        Me.AddZC2.Image = CType(resources.GetObject("AddZC2.Image"), System.Drawing.Image)
        Me.AddZC2.LargeImage = CType(resources.GetObject("AddZC2.LargeImage"), System.Drawing.Image)
        Me.AddZC2.Name = "AddZC2"
        Me.AddZC2.SmallImage = CType(resources.GetObject("AddZC2.SmallImage"), System.Drawing.Image)
        Me.AddZC2.Text = "Zonas confinadas"
        '
        'MomentCurvature2
        '
        Me.MomentCurvature2.Image = CType(resources.GetObject("MomentCurvature2.Image"), System.Drawing.Image)
        Me.MomentCurvature2.LargeImage = CType(resources.GetObject("MomentCurvature2.LargeImage"), System.Drawing.Image)
        Me.MomentCurvature2.Name = "MomentCurvature2"
        Me.MomentCurvature2.SmallImage = CType(resources.GetObject("MomentCurvature2.SmallImage"), System.Drawing.Image)
        Me.MomentCurvature2.Text = "Momento  curvatura"
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Items.Add(Me.Angle_left2)
        Me.RibbonPanel5.Items.Add(Me.Angle_right2)
        Me.RibbonPanel5.Items.Add(Me.RibbonLabel7)
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.Text = "Corte radial"
        '
        'Angle_left2
        '
        Me.Angle_left2.Image = CType(resources.GetObject("Angle_left2.Image"), System.Drawing.Image)
        Me.Angle_left2.LargeImage = CType(resources.GetObject("Angle_left2.LargeImage"), System.Drawing.Image)
        Me.Angle_left2.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.Angle_left2.Name = "Angle_left2"
        Me.Angle_left2.SmallImage = CType(resources.GetObject("Angle_left2.SmallImage"), System.Drawing.Image)
        Me.Angle_left2.Text = ""
        Me.Angle_left2.TextAlignment = System.Windows.Forms.RibbonItem.RibbonItemTextAlignment.Center
        '
        'Angle_right2
        '
        Me.Angle_right2.Image = CType(resources.GetObject("Angle_right2.Image"), System.Drawing.Image)
        Me.Angle_right2.LargeImage = CType(resources.GetObject("Angle_right2.LargeImage"), System.Drawing.Image)
        Me.Angle_right2.Name = "Angle_right2"
        Me.Angle_right2.SmallImage = CType(resources.GetObject("Angle_right2.SmallImage"), System.Drawing.Image)
        Me.Angle_right2.Text = ""
        '
        'RibbonLabel7
        '
        Me.RibbonLabel7.Name = "RibbonLabel7"
        Me.RibbonLabel7.Text = "........     ."
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.Items.Add(Me.RibbonLabel1)
        Me.RibbonPanel6.Items.Add(Me.RibbonLabel2)
        Me.RibbonPanel6.Items.Add(Me.RibbonLabel3)
        Me.RibbonPanel6.Items.Add(Me.RibbonLabel4)
        Me.RibbonPanel6.Items.Add(Me.RibbonLabel5)
        Me.RibbonPanel6.Items.Add(Me.RibbonLabel6)
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.RibbonPanel6.Text = "Gráfica 3D"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "  ..........        ."
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "  ..........        ."
        '
        'RibbonLabel3
        '
        Me.RibbonLabel3.Name = "RibbonLabel3"
        Me.RibbonLabel3.Text = "  ..........        ."
        '
        'RibbonLabel4
        '
        Me.RibbonLabel4.Name = "RibbonLabel4"
        Me.RibbonLabel4.Text = "  ..........              ."
        '
        'RibbonLabel5
        '
        Me.RibbonLabel5.Name = "RibbonLabel5"
        Me.RibbonLabel5.Text = "  ..........              ."
        '
        'RibbonLabel6
        '
        Me.RibbonLabel6.Name = "RibbonLabel6"
        Me.RibbonLabel6.Text = "  ..........              ."
        '
        'RibbonButton1
        '
        Me.RibbonButton1.Image = CType(resources.GetObject("RibbonButton1.Image"), System.Drawing.Image)
        Me.RibbonButton1.LargeImage = CType(resources.GetObject("RibbonButton1.LargeImage"), System.Drawing.Image)
        Me.RibbonButton1.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.RibbonButton1.Name = "RibbonButton1"
        Me.RibbonButton1.SmallImage = CType(resources.GetObject("RibbonButton1.SmallImage"), System.Drawing.Image)
        Me.RibbonButton1.Text = "RibbonButton1"
        '
        'RibbonButton3
        '
        Me.RibbonButton3.Image = CType(resources.GetObject("RibbonButton3.Image"), System.Drawing.Image)
        Me.RibbonButton3.LargeImage = CType(resources.GetObject("RibbonButton3.LargeImage"), System.Drawing.Image)
        Me.RibbonButton3.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.RibbonButton3.Name = "RibbonButton3"
        Me.RibbonButton3.SmallImage = CType(resources.GetObject("RibbonButton3.SmallImage"), System.Drawing.Image)
        Me.RibbonButton3.Text = "RibbonButton3"
        '
        'Angle_val2
        '
        Me.Angle_val2.Location = New System.Drawing.Point(835, 57)
        Me.Angle_val2.Name = "Angle_val2"
        Me.Angle_val2.Size = New System.Drawing.Size(50, 20)
        Me.Angle_val2.TabIndex = 47
        Me.Angle_val2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NavPanel
        '
        Me.NavPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NavPanel.BackColor = System.Drawing.Color.White
        Me.NavPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NavPanel.Controls.Add(Me.UserLB2)
        Me.NavPanel.Controls.Add(Me.UserLB)
        Me.NavPanel.Controls.Add(Me.TutoLB)
        Me.NavPanel.Controls.Add(Me.Wizard)
        Me.NavPanel.Controls.Add(Me.LangLB)
        Me.NavPanel.Location = New System.Drawing.Point(2, 126)
        Me.NavPanel.Name = "NavPanel"
        Me.NavPanel.Size = New System.Drawing.Size(185, 551)
        Me.NavPanel.TabIndex = 0
        '
        'UserLB2
        '
        Me.UserLB2.AutoSize = True
        Me.UserLB2.Location = New System.Drawing.Point(14, 36)
        Me.UserLB2.Name = "UserLB2"
        Me.UserLB2.Size = New System.Drawing.Size(29, 13)
        Me.UserLB2.TabIndex = 8
        Me.UserLB2.Text = "User"
        '
        'UserLB
        '
        Me.UserLB.AutoSize = True
        Me.UserLB.Location = New System.Drawing.Point(14, 15)
        Me.UserLB.Name = "UserLB"
        Me.UserLB.Size = New System.Drawing.Size(46, 13)
        Me.UserLB.TabIndex = 0
        Me.UserLB.Text = "Usuario:"
        '
        'TutoLB
        '
        Me.TutoLB.AutoSize = True
        Me.TutoLB.Location = New System.Drawing.Point(7, 153)
        Me.TutoLB.Name = "TutoLB"
        Me.TutoLB.Size = New System.Drawing.Size(53, 13)
        Me.TutoLB.TabIndex = 7
        Me.TutoLB.TabStop = True
        Me.TutoLB.Text = "Tutoriales"
        '
        'Wizard
        '
        Me.Wizard.AutoSize = True
        Me.Wizard.Location = New System.Drawing.Point(7, 81)
        Me.Wizard.Name = "Wizard"
        Me.Wizard.Size = New System.Drawing.Size(116, 13)
        Me.Wizard.TabIndex = 6
        Me.Wizard.TabStop = True
        Me.Wizard.Text = "Asistente de secciones"
        '
        'LangLB
        '
        Me.LangLB.AutoSize = True
        Me.LangLB.Location = New System.Drawing.Point(7, 173)
        Me.LangLB.Name = "LangLB"
        Me.LangLB.Size = New System.Drawing.Size(78, 13)
        Me.LangLB.TabIndex = 0
        Me.LangLB.TabStop = True
        Me.LangLB.Text = "Cambiar idioma"
        '
        'I_DIAG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1122, 702)
        Me.Controls.Add(Me.NavPanel)
        Me.Controls.Add(Me.Angle_val2)
        Me.Controls.Add(Me.MCoordinates)
        Me.Controls.Add(Me.GeomProp)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Ribbon1)
        Me.Controls.Add(Me.MaterialsBox)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.FastAdd)
        Me.Controls.Add(Me.RefuerzoGB)
        Me.Controls.Add(Me.Update_R)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1138, 741)
        Me.Name = "I_DIAG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Diseñar sección"
        Me.SectionContainer.ResumeLayout(False)
        Me.RightClickMenuDI.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GeomProp.ResumeLayout(False)
        Me.GeomProp.PerformLayout()
        Me.MaterialsBox.ResumeLayout(False)
        Me.MaterialsBox.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.RDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RefuerzoGB.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ExportToExcelStrip.ResumeLayout(False)
        CType(Me.D3D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SurfaceTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Model1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EyeS_SurfaceContext.ResumeLayout(False)
        Me.SGB.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.NavPanel.ResumeLayout(False)
        Me.NavPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
