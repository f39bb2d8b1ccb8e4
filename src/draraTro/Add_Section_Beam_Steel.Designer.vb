<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_Section_Beam_Steel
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
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.OnlyImage, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.PercentageAndText, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CType(CancelToolBarButton1, devDept.Eyeshot.ToolBarButton), False, 0.1R, True)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.Solid, System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, 0.75, Nothing, devDept.Graphics.colorThemeType.System, 0.33R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0.0R, 0.0R, 45.00000000000001R), 380.0R, New devDept.Geometry.Quaternion(0.018434349666532526R, 0.03953259043497208R, 0.4222160228000619R, 0.9054451828447543R), devDept.Graphics.projectionType.Perspective, 40.0R, 2.889999641456469R, False, 0.001R)
        Dim HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.OnlyGlyph, True, True)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.OnlyImage, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.OnlyImage, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.OnlyImage, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.OnlyImage, True, True)
        Dim RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.OnlyImage, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.OnlyGlyph, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.Right, True, New devDept.Eyeshot.ToolBarButton() {CType(HomeToolBarButton1, devDept.Eyeshot.ToolBarButton), CType(MagnifyingGlassToolBarButton1, devDept.Eyeshot.ToolBarButton), CType(ZoomWindowToolBarButton1, devDept.Eyeshot.ToolBarButton), CType(ZoomToolBarButton1, devDept.Eyeshot.ToolBarButton), CType(PanToolBarButton1, devDept.Eyeshot.ToolBarButton), CType(RotateToolBarButton1, devDept.Eyeshot.ToolBarButton), CType(ZoomFitToolBarButton1, devDept.Eyeshot.ToolBarButton)})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0.0R), New devDept.Geometry.Point3D(100.0R, 100.0R, 0.0R), 10.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), False, False, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False, System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.MiddleButton, devDept.Eyeshot.modifierKeys.Shift), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.FocusAndViewCube, devDept.Eyeshot.rotationCenterType.WorldOrigin, New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.MiddleButton, devDept.Eyeshot.modifierKeys.Control), 25, True, devDept.Eyeshot.zoomStyleType.DynamicHorizontally, False, 1.0R, System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.Wide, False, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.MiddleButton, devDept.Eyeshot.modifierKeys.None), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.FreeOrbit, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.LeftButton, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(364, 289), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {CType(ToolBar1, devDept.Eyeshot.ToolBar)}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {CType(Grid1, devDept.Eyeshot.Grid)}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Isometric)
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.TopLeft, 37, False)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Cross, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, False)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(147, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Me.ListaCB = New System.Windows.Forms.ComboBox()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aplicar = New System.Windows.Forms.Button()
        Me.Add = New System.Windows.Forms.Button()
        Me.Eliminar = New System.Windows.Forms.Button()
        Me.BaseUD_1 = New System.Windows.Forms.NumericUpDown()
        Me.Nombre_5 = New System.Windows.Forms.TextBox()
        Me.NombreLB = New System.Windows.Forms.Label()
        Me.BaseLB = New System.Windows.Forms.Label()
        Me.AlturaLB = New System.Windows.Forms.Label()
        Me.AlturaUD_2 = New System.Windows.Forms.NumericUpDown()
        Me.AlmaLB = New System.Windows.Forms.Label()
        Me.AlmaUD_3 = New System.Windows.Forms.NumericUpDown()
        Me.AletaLB = New System.Windows.Forms.Label()
        Me.AletaUD_4 = New System.Windows.Forms.NumericUpDown()
        Me.TipoCB_0 = New System.Windows.Forms.ComboBox()
        Me.TipoLB = New System.Windows.Forms.Label()
        Me.Model1 = New devDept.Eyeshot.Model()
        CType(Me.BaseUD_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlturaUD_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlmaUD_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AletaUD_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Model1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListaCB
        '
        Me.ListaCB.FormattingEnabled = True
        Me.ListaCB.Location = New System.Drawing.Point(15, 12)
        Me.ListaCB.Name = "ListaCB"
        Me.ListaCB.Size = New System.Drawing.Size(167, 21)
        Me.ListaCB.TabIndex = 0
        '
        'Volver
        '
        Me.Volver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(15, 278)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 180
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Aplicar
        '
        Me.Aplicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aplicar.Location = New System.Drawing.Point(107, 278)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(75, 23)
        Me.Aplicar.TabIndex = 179
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = True
        '
        'Add
        '
        Me.Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Add.Location = New System.Drawing.Point(15, 39)
        Me.Add.Name = "Add"
        Me.Add.Size = New System.Drawing.Size(75, 23)
        Me.Add.TabIndex = 181
        Me.Add.Text = "Agregar"
        Me.Add.UseVisualStyleBackColor = True
        '
        'Eliminar
        '
        Me.Eliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Eliminar.Location = New System.Drawing.Point(105, 39)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.Size = New System.Drawing.Size(77, 23)
        Me.Eliminar.TabIndex = 182
        Me.Eliminar.Text = "Eliminar"
        Me.Eliminar.UseVisualStyleBackColor = True
        '
        'BaseUD_1
        '
        Me.BaseUD_1.DecimalPlaces = 3
        Me.BaseUD_1.Location = New System.Drawing.Point(94, 147)
        Me.BaseUD_1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.BaseUD_1.Name = "BaseUD_1"
        Me.BaseUD_1.Size = New System.Drawing.Size(88, 20)
        Me.BaseUD_1.TabIndex = 183
        '
        'Nombre_5
        '
        Me.Nombre_5.Location = New System.Drawing.Point(94, 94)
        Me.Nombre_5.Name = "Nombre_5"
        Me.Nombre_5.Size = New System.Drawing.Size(88, 20)
        Me.Nombre_5.TabIndex = 184
        '
        'NombreLB
        '
        Me.NombreLB.AutoSize = True
        Me.NombreLB.Location = New System.Drawing.Point(14, 97)
        Me.NombreLB.Name = "NombreLB"
        Me.NombreLB.Size = New System.Drawing.Size(44, 13)
        Me.NombreLB.TabIndex = 185
        Me.NombreLB.Text = "Nombre"
        '
        'BaseLB
        '
        Me.BaseLB.AutoSize = True
        Me.BaseLB.Location = New System.Drawing.Point(14, 149)
        Me.BaseLB.Name = "BaseLB"
        Me.BaseLB.Size = New System.Drawing.Size(31, 13)
        Me.BaseLB.TabIndex = 186
        Me.BaseLB.Text = "Base"
        '
        'AlturaLB
        '
        Me.AlturaLB.AutoSize = True
        Me.AlturaLB.Location = New System.Drawing.Point(14, 175)
        Me.AlturaLB.Name = "AlturaLB"
        Me.AlturaLB.Size = New System.Drawing.Size(34, 13)
        Me.AlturaLB.TabIndex = 188
        Me.AlturaLB.Text = "Altura"
        '
        'AlturaUD_2
        '
        Me.AlturaUD_2.DecimalPlaces = 3
        Me.AlturaUD_2.Location = New System.Drawing.Point(94, 173)
        Me.AlturaUD_2.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.AlturaUD_2.Name = "AlturaUD_2"
        Me.AlturaUD_2.Size = New System.Drawing.Size(88, 20)
        Me.AlturaUD_2.TabIndex = 187
        '
        'AlmaLB
        '
        Me.AlmaLB.AutoSize = True
        Me.AlmaLB.Location = New System.Drawing.Point(14, 201)
        Me.AlmaLB.Name = "AlmaLB"
        Me.AlmaLB.Size = New System.Drawing.Size(70, 13)
        Me.AlmaLB.TabIndex = 190
        Me.AlmaLB.Text = "Espesor alma"
        '
        'AlmaUD_3
        '
        Me.AlmaUD_3.DecimalPlaces = 3
        Me.AlmaUD_3.Location = New System.Drawing.Point(94, 199)
        Me.AlmaUD_3.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.AlmaUD_3.Name = "AlmaUD_3"
        Me.AlmaUD_3.Size = New System.Drawing.Size(88, 20)
        Me.AlmaUD_3.TabIndex = 189
        '
        'AletaLB
        '
        Me.AletaLB.AutoSize = True
        Me.AletaLB.Location = New System.Drawing.Point(14, 227)
        Me.AletaLB.Name = "AletaLB"
        Me.AletaLB.Size = New System.Drawing.Size(71, 13)
        Me.AletaLB.TabIndex = 192
        Me.AletaLB.Text = "Espesor aleta"
        '
        'AletaUD_4
        '
        Me.AletaUD_4.DecimalPlaces = 3
        Me.AletaUD_4.Location = New System.Drawing.Point(94, 225)
        Me.AletaUD_4.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.AletaUD_4.Name = "AletaUD_4"
        Me.AletaUD_4.Size = New System.Drawing.Size(88, 20)
        Me.AletaUD_4.TabIndex = 191
        '
        'TipoCB_0
        '
        Me.TipoCB_0.FormattingEnabled = True
        Me.TipoCB_0.Items.AddRange(New Object() {"Rectangular", "Circular", "I Section", "C Section", "U Section", "L Section", "HCS", "HSS"})
        Me.TipoCB_0.Location = New System.Drawing.Point(94, 120)
        Me.TipoCB_0.Name = "TipoCB_0"
        Me.TipoCB_0.Size = New System.Drawing.Size(88, 21)
        Me.TipoCB_0.TabIndex = 194
        '
        'TipoLB
        '
        Me.TipoLB.AutoSize = True
        Me.TipoLB.Location = New System.Drawing.Point(14, 123)
        Me.TipoLB.Name = "TipoLB"
        Me.TipoLB.Size = New System.Drawing.Size(28, 13)
        Me.TipoLB.TabIndex = 195
        Me.TipoLB.Text = "Tipo"
        '
        'Model1
        '
        Me.Model1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Model1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Model1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Model1.Location = New System.Drawing.Point(188, 12)
        Me.Model1.Name = "Model1"
        Me.Model1.ProgressBar = ProgressBar1
        Me.Model1.Size = New System.Drawing.Size(364, 289)
        Me.Model1.TabIndex = 196
        Me.Model1.Text = "Model1"
        Me.Model1.Viewports.Add(Viewport1)
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend(-1) {}
        OriginSymbol1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        '
        'Add_Section_Beam_Steel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(564, 313)
        Me.Controls.Add(Me.Model1)
        Me.Controls.Add(Me.TipoLB)
        Me.Controls.Add(Me.TipoCB_0)
        Me.Controls.Add(Me.AletaLB)
        Me.Controls.Add(Me.AletaUD_4)
        Me.Controls.Add(Me.AlmaLB)
        Me.Controls.Add(Me.AlmaUD_3)
        Me.Controls.Add(Me.AlturaLB)
        Me.Controls.Add(Me.AlturaUD_2)
        Me.Controls.Add(Me.BaseLB)
        Me.Controls.Add(Me.NombreLB)
        Me.Controls.Add(Me.Nombre_5)
        Me.Controls.Add(Me.BaseUD_1)
        Me.Controls.Add(Me.Eliminar)
        Me.Controls.Add(Me.Add)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aplicar)
        Me.Controls.Add(Me.ListaCB)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(580, 352)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 352)
        Me.Name = "Add_Section_Beam_Steel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.BaseUD_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlturaUD_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlmaUD_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AletaUD_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Model1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListaCB As System.Windows.Forms.ComboBox
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents Aplicar As System.Windows.Forms.Button
    Friend WithEvents Add As System.Windows.Forms.Button
    Friend WithEvents Eliminar As System.Windows.Forms.Button
    Friend WithEvents BaseUD_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nombre_5 As System.Windows.Forms.TextBox
    Friend WithEvents NombreLB As System.Windows.Forms.Label
    Friend WithEvents BaseLB As System.Windows.Forms.Label
    Friend WithEvents AlturaLB As System.Windows.Forms.Label
    Friend WithEvents AlturaUD_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents AlmaLB As System.Windows.Forms.Label
    Friend WithEvents AlmaUD_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents AletaLB As System.Windows.Forms.Label
    Friend WithEvents AletaUD_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TipoCB_0 As System.Windows.Forms.ComboBox
    Friend WithEvents TipoLB As System.Windows.Forms.Label
    Public WithEvents Model1 As devDept.Eyeshot.Model
End Class
