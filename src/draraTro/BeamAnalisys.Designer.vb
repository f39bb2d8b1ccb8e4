<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeamAnalisys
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
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.Button, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.LinearDetail, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CType(CancelToolBarButton1, devDept.Eyeshot.ToolBarButton), False, 0.1R, True)
        Dim BackgroundSettings8 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.Solid, System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer)), System.Drawing.Color.DodgerBlue, System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer)), 0.75R, Nothing, devDept.Graphics.colorThemeType.UseWindowsTheme, 0.33R)
        Dim Camera8 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0.0R, 0.0R, 45.00000000000001R), 380.0R, New devDept.Geometry.Quaternion(0.018434349666532526R, 0.03953259043497208R, 0.4222160228000619R, 0.9054451828447543R), devDept.Graphics.projectionType.Perspective, 40.0R, 5.479999819873657R, False, 0.001R)
        Dim HomeToolBarButton5 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.DropDownButton, True, True)
        Dim MagnifyingGlassToolBarButton5 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.Button, True, True)
        Dim ZoomWindowToolBarButton5 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.Button, True, True)
        Dim ZoomToolBarButton5 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.Button, True, True)
        Dim PanToolBarButton5 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.Button, True, True)
        Dim RotateToolBarButton5 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.Button, True, True)
        Dim ZoomFitToolBarButton5 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.DropDownButton, True, True)
        Dim ToolBar7 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.TopLeft, False, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton5, MagnifyingGlassToolBarButton5, ZoomWindowToolBarButton5, ZoomToolBarButton5, PanToolBarButton5, RotateToolBarButton5, ZoomFitToolBarButton5})
        Dim Grid10 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0R), New devDept.Geometry.Point3D(100.0R, 100.0R, 0R), 10.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), False, True, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False, System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim RotateSettings2 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Turntable, devDept.Eyeshot.rotationCenterType.CursorRelative, New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings2 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Control), 25, True, devDept.Eyeshot.zoomStyleType.VerticalMovement, False, 1.0R, System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.Zoom, False, 10, True)
        Dim PanSettings2 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 25, True)
        Dim NavigationSettings2 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager7 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport7 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(986, 548), BackgroundSettings8, Camera8, New devDept.Eyeshot.ToolBar() {ToolBar7}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid10}, False, RotateSettings2, ZoomSettings2, PanSettings2, NavigationSettings2, SavedViewsManager7, devDept.Eyeshot.viewType.Trimetric)
        Dim CoordinateSystemIcon7 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", False, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, False)
        Dim Legend7 As devDept.Eyeshot.Legend = New devDept.Eyeshot.Legend(0.0R, 100.0R, "Title", "", New System.Drawing.Point(24, 24), New System.Drawing.Size(10, 30), True, True, False, "{0:+0.###;-0.###;0}", System.Drawing.Color.Transparent, System.Drawing.Color.Black, System.Drawing.Color.Black, New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}, False, False)
        Dim OriginSymbol7 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", False, Nothing, False)
        Dim ViewCubeIcon7 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(147, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeamAnalisys))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Simulation1 = New devDept.Eyeshot.Simulation()
        Me.DG1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Capas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gancho2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AddCombo = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveCombo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CombosCB = New System.Windows.Forms.ToolStripComboBox()
        Me.Analizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DG2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DG3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.femScalingGroupBox = New System.Windows.Forms.GroupBox()
        Me.amplificationFactorTrackBar = New System.Windows.Forms.TrackBar()
        Me.femPlotGroupBox = New System.Windows.Forms.GroupBox()
        Me.ExportarSoli = New System.Windows.Forms.Button()
        Me.Vertices = New System.Windows.Forms.CheckBox()
        Me.numericResultsButton = New System.Windows.Forms.Button()
        Me.plotTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.contourPlotCheckBox = New System.Windows.Forms.CheckBox()
        Me.nodalAveragesCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.Simulation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DG1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DG2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DG3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.femScalingGroupBox.SuspendLayout()
        CType(Me.amplificationFactorTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.femPlotGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Simulation1
        '
        Me.Simulation1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Simulation1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Simulation1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Simulation1.Location = New System.Drawing.Point(361, 27)
        Me.Simulation1.Name = "Simulation1"
        Me.Simulation1.ProgressBar = ProgressBar1
        Me.Simulation1.Size = New System.Drawing.Size(986, 548)
        Me.Simulation1.TabIndex = 0
        Me.Simulation1.Text = "Simulation1"
        CoordinateSystemIcon7.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport7.CoordinateSystemIcon = CoordinateSystemIcon7
        Legend7.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend7.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.375!, System.Drawing.FontStyle.Bold)
        Viewport7.Legends = New devDept.Eyeshot.Legend() {Legend7}
        OriginSymbol7.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport7.OriginSymbol = OriginSymbol7
        ViewCubeIcon7.Font = Nothing
        ViewCubeIcon7.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport7.ViewCubeIcon = ViewCubeIcon7
        Me.Simulation1.Viewports.Add(Viewport7)
        '
        'DG1
        '
        Me.DG1.AllowUserToAddRows = False
        Me.DG1.AllowUserToDeleteRows = False
        Me.DG1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DG1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.Capas, Me.Gancho2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.DG1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DG1.Location = New System.Drawing.Point(3, 16)
        Me.DG1.Name = "DG1"
        Me.DG1.RowHeadersVisible = False
        Me.DG1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DG1.Size = New System.Drawing.Size(345, 180)
        Me.DG1.TabIndex = 8
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.DarkGray
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn2.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Vano #"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Capas
        '
        Me.Capas.FillWeight = 80.0!
        Me.Capas.HeaderText = "Carga muerta"
        Me.Capas.Name = "Capas"
        Me.Capas.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Capas.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Gancho2
        '
        Me.Gancho2.FillWeight = 80.0!
        Me.Gancho2.HeaderText = "Carga viva"
        Me.Gancho2.Name = "Gancho2"
        Me.Gancho2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Gancho2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.HeaderText = "Luz"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "B"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.HeaderText = "H"
        Me.Column5.Name = "Column5"
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.HeaderText = "E"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddCombo, Me.RemoveCombo, Me.ToolStripMenuItem1, Me.CombosCB, Me.Analizar})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1359, 27)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AddCombo
        '
        Me.AddCombo.Name = "AddCombo"
        Me.AddCombo.Size = New System.Drawing.Size(143, 23)
        Me.AddCombo.Text = "Adicionar combinación"
        '
        'RemoveCombo
        '
        Me.RemoveCombo.Name = "RemoveCombo"
        Me.RemoveCombo.Size = New System.Drawing.Size(135, 23)
        Me.RemoveCombo.Text = "Eliminar combinación"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(126, 23)
        Me.ToolStripMenuItem1.Text = "Combinación actual"
        '
        'CombosCB
        '
        Me.CombosCB.Name = "CombosCB"
        Me.CombosCB.Size = New System.Drawing.Size(121, 23)
        '
        'Analizar
        '
        Me.Analizar.Image = CType(resources.GetObject("Analizar.Image"), System.Drawing.Image)
        Me.Analizar.Name = "Analizar"
        Me.Analizar.Size = New System.Drawing.Size(77, 23)
        Me.Analizar.Text = "Analizar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DG1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 199)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cargas uniformemente distribuidas"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DG2)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(351, 199)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cargas puntuales"
        '
        'DG2
        '
        Me.DG2.AllowUserToAddRows = False
        Me.DG2.AllowUserToDeleteRows = False
        Me.DG2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DG2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DG2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column2})
        Me.DG2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DG2.Location = New System.Drawing.Point(3, 16)
        Me.DG2.Name = "DG2"
        Me.DG2.RowHeadersVisible = False
        Me.DG2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DG2.Size = New System.Drawing.Size(345, 180)
        Me.DG2.TabIndex = 8
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.DarkGray
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn1.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tramo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 92
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewTextBoxColumn3.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "Carga muerta"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 68
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewTextBoxColumn4.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn4.Frozen = True
        Me.DataGridViewTextBoxColumn4.HeaderText = "Carga viva"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 58
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.FillWeight = 90.0!
        Me.Column2.HeaderText = "X (relativo 0 a L)"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 110
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DG3)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 437)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(351, 196)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Combinaciones de carga"
        '
        'DG3
        '
        Me.DG3.AllowUserToAddRows = False
        Me.DG3.AllowUserToDeleteRows = False
        Me.DG3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DG3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7})
        Me.DG3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DG3.Location = New System.Drawing.Point(3, 16)
        Me.DG3.Name = "DG3"
        Me.DG3.RowHeadersVisible = False
        Me.DG3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DG3.Size = New System.Drawing.Size(345, 177)
        Me.DG3.TabIndex = 8
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.DarkGray
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn5.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Combo #"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "DL"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "LL"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'femScalingGroupBox
        '
        Me.femScalingGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.femScalingGroupBox.Controls.Add(Me.amplificationFactorTrackBar)
        Me.femScalingGroupBox.Location = New System.Drawing.Point(361, 581)
        Me.femScalingGroupBox.Name = "femScalingGroupBox"
        Me.femScalingGroupBox.Size = New System.Drawing.Size(388, 52)
        Me.femScalingGroupBox.TabIndex = 92
        Me.femScalingGroupBox.TabStop = False
        Me.femScalingGroupBox.Text = "Escala"
        '
        'amplificationFactorTrackBar
        '
        Me.amplificationFactorTrackBar.AutoSize = False
        Me.amplificationFactorTrackBar.Location = New System.Drawing.Point(6, 16)
        Me.amplificationFactorTrackBar.Maximum = 4
        Me.amplificationFactorTrackBar.Minimum = -1
        Me.amplificationFactorTrackBar.Name = "amplificationFactorTrackBar"
        Me.amplificationFactorTrackBar.Size = New System.Drawing.Size(376, 30)
        Me.amplificationFactorTrackBar.TabIndex = 76
        Me.amplificationFactorTrackBar.Value = 1
        '
        'femPlotGroupBox
        '
        Me.femPlotGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.femPlotGroupBox.Controls.Add(Me.ExportarSoli)
        Me.femPlotGroupBox.Controls.Add(Me.Vertices)
        Me.femPlotGroupBox.Controls.Add(Me.numericResultsButton)
        Me.femPlotGroupBox.Controls.Add(Me.plotTypeComboBox)
        Me.femPlotGroupBox.Location = New System.Drawing.Point(755, 581)
        Me.femPlotGroupBox.Name = "femPlotGroupBox"
        Me.femPlotGroupBox.Size = New System.Drawing.Size(592, 52)
        Me.femPlotGroupBox.TabIndex = 93
        Me.femPlotGroupBox.TabStop = False
        Me.femPlotGroupBox.Text = "Tipo de gráfica"
        '
        'ExportarSoli
        '
        Me.ExportarSoli.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExportarSoli.Location = New System.Drawing.Point(381, 19)
        Me.ExportarSoli.Name = "ExportarSoli"
        Me.ExportarSoli.Size = New System.Drawing.Size(192, 23)
        Me.ExportarSoli.TabIndex = 125
        Me.ExportarSoli.Text = "Exportar solicitaciones a viga actual"
        Me.ExportarSoli.UseVisualStyleBackColor = True
        '
        'Vertices
        '
        Me.Vertices.AutoSize = True
        Me.Vertices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Vertices.Location = New System.Drawing.Point(163, 21)
        Me.Vertices.Name = "Vertices"
        Me.Vertices.Size = New System.Drawing.Size(93, 17)
        Me.Vertices.TabIndex = 124
        Me.Vertices.Text = "Mostrar nodos"
        Me.Vertices.UseVisualStyleBackColor = True
        '
        'numericResultsButton
        '
        Me.numericResultsButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.numericResultsButton.Enabled = False
        Me.numericResultsButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.numericResultsButton.Location = New System.Drawing.Point(268, 19)
        Me.numericResultsButton.Name = "numericResultsButton"
        Me.numericResultsButton.Size = New System.Drawing.Size(101, 22)
        Me.numericResultsButton.TabIndex = 123
        Me.numericResultsButton.Text = "Ver resultados"
        Me.numericResultsButton.UseVisualStyleBackColor = True
        '
        'plotTypeComboBox
        '
        Me.plotTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.plotTypeComboBox.FormattingEnabled = True
        Me.plotTypeComboBox.Items.AddRange(New Object() {"Mesh", "Displacement X", "Displacement Y", "Displacement Z", "Displacement Magnitude", "X Stress", "Y Stress", "Z Stress", "XY Shear", "YZ Shear", "XZ Shear", "Maximum Principal", "Intermediate Principal", "Minimum Principal", "Von Mises", "Tresca"})
        Me.plotTypeComboBox.Location = New System.Drawing.Point(6, 19)
        Me.plotTypeComboBox.Name = "plotTypeComboBox"
        Me.plotTypeComboBox.Size = New System.Drawing.Size(151, 21)
        Me.plotTypeComboBox.TabIndex = 86
        '
        'contourPlotCheckBox
        '
        Me.contourPlotCheckBox.AutoSize = True
        Me.contourPlotCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.contourPlotCheckBox.Location = New System.Drawing.Point(988, 4)
        Me.contourPlotCheckBox.Name = "contourPlotCheckBox"
        Me.contourPlotCheckBox.Size = New System.Drawing.Size(119, 17)
        Me.contourPlotCheckBox.TabIndex = 89
        Me.contourPlotCheckBox.Text = "Contorno de gráfica"
        Me.contourPlotCheckBox.UseVisualStyleBackColor = True
        Me.contourPlotCheckBox.Visible = False
        '
        'nodalAveragesCheckBox
        '
        Me.nodalAveragesCheckBox.AutoSize = True
        Me.nodalAveragesCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nodalAveragesCheckBox.Location = New System.Drawing.Point(865, 4)
        Me.nodalAveragesCheckBox.Name = "nodalAveragesCheckBox"
        Me.nodalAveragesCheckBox.Size = New System.Drawing.Size(115, 17)
        Me.nodalAveragesCheckBox.TabIndex = 88
        Me.nodalAveragesCheckBox.Text = "Promedios nodales"
        Me.nodalAveragesCheckBox.UseVisualStyleBackColor = True
        Me.nodalAveragesCheckBox.Visible = False
        '
        'BeamAnalisys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1359, 640)
        Me.Controls.Add(Me.femPlotGroupBox)
        Me.Controls.Add(Me.femScalingGroupBox)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.contourPlotCheckBox)
        Me.Controls.Add(Me.nodalAveragesCheckBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Simulation1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BeamAnalisys"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Analisis de vigas"
        CType(Me.Simulation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DG1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DG2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DG3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.femScalingGroupBox.ResumeLayout(False)
        CType(Me.amplificationFactorTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.femPlotGroupBox.ResumeLayout(False)
        Me.femPlotGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Simulation1 As devDept.Eyeshot.Simulation
    Friend WithEvents DG1 As DataGridView
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Analizar As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DG2 As DataGridView
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents DG3 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents AddCombo As ToolStripMenuItem
    Friend WithEvents RemoveCombo As ToolStripMenuItem
    Friend WithEvents CombosCB As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents femScalingGroupBox As Windows.Forms.GroupBox
    Private WithEvents amplificationFactorTrackBar As Windows.Forms.TrackBar
    Private WithEvents femPlotGroupBox As Windows.Forms.GroupBox
    Private WithEvents numericResultsButton As Windows.Forms.Button
    Private WithEvents plotTypeComboBox As Windows.Forms.ComboBox
    Private WithEvents contourPlotCheckBox As Windows.Forms.CheckBox
    Private WithEvents nodalAveragesCheckBox As Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents Capas As DataGridViewTextBoxColumn
    Friend WithEvents Gancho2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Private WithEvents Vertices As CheckBox
    Private WithEvents ExportarSoli As Button
End Class
