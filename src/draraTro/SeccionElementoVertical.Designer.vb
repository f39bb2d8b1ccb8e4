Partial Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SeccionElementoVertical))
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MCoordinates = New System.Windows.Forms.ToolStripLabel()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.EliminarGancho = New System.Windows.Forms.Button()
        Me.FastAddHook = New System.Windows.Forms.Button()
        Me.HDataGrid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.X2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Contenedor1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EliminarBarra = New System.Windows.Forms.Button()
        Me.TotalBarrasLB = New System.Windows.Forms.Label()
        Me.RDataGrid = New System.Windows.Forms.DataGridView()
        Me.X_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barsize_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FastAdd = New System.Windows.Forms.Button()
        Me.SectioGB = New System.Windows.Forms.GroupBox()
        Me.SectionContainer = New System.Windows.Forms.Panel()
        Me.Cpanel = New draraTro.CustomPanel()
        Me.ClickDerechoSeccion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CambiarTamañoDeTextoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarEnMiniaturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MirrorBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypeBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarFiguracion = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.MCoordinates2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.Zin = New System.Windows.Forms.ToolStripButton()
        Me.Zout = New System.Windows.Forms.ToolStripButton()
        Me.ZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Copy = New System.Windows.Forms.ToolStripButton()
        Me.BarTypes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LibreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArregloRectangularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArregloCircularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddHook = New System.Windows.Forms.ToolStripButton()
        Me.AddHook2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EditarPuntosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarDimensionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Crear = New System.Windows.Forms.ToolStripButton()
        Me.Estribos = New System.Windows.Forms.ToolStripButton()
        Me.EliminarSeccion = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Approve = New System.Windows.Forms.ToolStripButton()
        Me.SelectionTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonTab1 = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.Zin2 = New System.Windows.Forms.RibbonButton()
        Me.Zout2 = New System.Windows.Forms.RibbonButton()
        Me.ZoomAll2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.Copy2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator2 = New System.Windows.Forms.RibbonSeparator()
        Me.BarTypes2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonButton6 = New System.Windows.Forms.RibbonButton()
        Me.LibreToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.ArregloRectangularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.ArregloCircularToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.AddHookR = New System.Windows.Forms.RibbonButton()
        Me.AddHookR2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator3 = New System.Windows.Forms.RibbonSeparator()
        Me.Estribos2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonButton14 = New System.Windows.Forms.RibbonButton()
        Me.EditarPuntosToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.EditarDimensionesToolStripMenuItem2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator4 = New System.Windows.Forms.RibbonSeparator()
        Me.Cotas_Ejes = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator5 = New System.Windows.Forms.RibbonSeparator()
        Me.RestaurarFiguracionTrans = New System.Windows.Forms.RibbonButton()
        Me.Crear2 = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel5 = New System.Windows.Forms.RibbonPanel()
        Me.EliminarSeccion2 = New System.Windows.Forms.RibbonButton()
        Me.Approve2 = New System.Windows.Forms.RibbonButton()
        Me.SeccionesCB2 = New System.Windows.Forms.ComboBox()
        Me.ColName = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        CType(Me.HDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Contenedor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Contenedor1.Panel1.SuspendLayout()
        Me.Contenedor1.Panel2.SuspendLayout()
        Me.Contenedor1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.RDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SectioGB.SuspendLayout()
        Me.SectionContainer.SuspendLayout()
        Me.ClickDerechoSeccion.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripLabel1.Text = "Secciones:"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'MCoordinates
        '
        Me.MCoordinates.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.MCoordinates.Name = "MCoordinates"
        Me.MCoordinates.Size = New System.Drawing.Size(75, 22)
        Me.MCoordinates.Text = "(00.00, 00.00)"
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(32, 17)
        Me.StatusLabel.Text = "Listo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.EliminarGancho)
        Me.GroupBox2.Controls.Add(Me.FastAddHook)
        Me.GroupBox2.Controls.Add(Me.HDataGrid)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 273)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(283, 245)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Refuerzo transversal"
        '
        'EliminarGancho
        '
        Me.EliminarGancho.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EliminarGancho.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarGancho.Location = New System.Drawing.Point(98, 216)
        Me.EliminarGancho.Name = "EliminarGancho"
        Me.EliminarGancho.Size = New System.Drawing.Size(56, 23)
        Me.EliminarGancho.TabIndex = 38
        Me.EliminarGancho.Text = "Eliminar"
        Me.EliminarGancho.UseVisualStyleBackColor = True
        '
        'FastAddHook
        '
        Me.FastAddHook.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FastAddHook.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FastAddHook.Location = New System.Drawing.Point(3, 217)
        Me.FastAddHook.Name = "FastAddHook"
        Me.FastAddHook.Size = New System.Drawing.Size(89, 23)
        Me.FastAddHook.TabIndex = 36
        Me.FastAddHook.Text = "Añadir gancho"
        Me.FastAddHook.UseVisualStyleBackColor = True
        '
        'HDataGrid
        '
        Me.HDataGrid.AllowUserToAddRows = False
        Me.HDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.HDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.HDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.X2, Me.Y2, Me.DataGridViewTextBoxColumn3})
        Me.HDataGrid.Location = New System.Drawing.Point(3, 16)
        Me.HDataGrid.Name = "HDataGrid"
        Me.HDataGrid.RowHeadersVisible = False
        Me.HDataGrid.Size = New System.Drawing.Size(277, 198)
        Me.HDataGrid.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "X1(m)"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Y1(m)"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'X2
        '
        Me.X2.HeaderText = "X2(m)"
        Me.X2.Name = "X2"
        Me.X2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Y2
        '
        Me.Y2.HeaderText = "Y2(m)"
        Me.Y2.Name = "Y2"
        Me.Y2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Dirección"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Contenedor1
        '
        Me.Contenedor1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Contenedor1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.Contenedor1.Location = New System.Drawing.Point(0, 129)
        Me.Contenedor1.Name = "Contenedor1"
        '
        'Contenedor1.Panel1
        '
        Me.Contenedor1.Panel1.Controls.Add(Me.GroupBox1)
        Me.Contenedor1.Panel1.Controls.Add(Me.GroupBox2)
        '
        'Contenedor1.Panel2
        '
        Me.Contenedor1.Panel2.Controls.Add(Me.SectioGB)
        Me.Contenedor1.Size = New System.Drawing.Size(828, 521)
        Me.Contenedor1.SplitterDistance = 295
        Me.Contenedor1.TabIndex = 43
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.EliminarBarra)
        Me.GroupBox1.Controls.Add(Me.TotalBarrasLB)
        Me.GroupBox1.Controls.Add(Me.RDataGrid)
        Me.GroupBox1.Controls.Add(Me.FastAdd)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(283, 264)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Refuerzo longitudinal"
        '
        'EliminarBarra
        '
        Me.EliminarBarra.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EliminarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarBarra.Location = New System.Drawing.Point(98, 235)
        Me.EliminarBarra.Name = "EliminarBarra"
        Me.EliminarBarra.Size = New System.Drawing.Size(56, 23)
        Me.EliminarBarra.TabIndex = 37
        Me.EliminarBarra.Text = "Eliminar"
        Me.EliminarBarra.UseVisualStyleBackColor = True
        '
        'TotalBarrasLB
        '
        Me.TotalBarrasLB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalBarrasLB.AutoSize = True
        Me.TotalBarrasLB.Location = New System.Drawing.Point(160, 240)
        Me.TotalBarrasLB.Name = "TotalBarrasLB"
        Me.TotalBarrasLB.Size = New System.Drawing.Size(81, 13)
        Me.TotalBarrasLB.TabIndex = 36
        Me.TotalBarrasLB.Text = "Total de barras:"
        '
        'RDataGrid
        '
        Me.RDataGrid.AllowUserToAddRows = False
        Me.RDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.RDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.RDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.X_column, Me.Y_column, Me.Barsize_column})
        Me.RDataGrid.Location = New System.Drawing.Point(3, 16)
        Me.RDataGrid.Name = "RDataGrid"
        Me.RDataGrid.RowHeadersVisible = False
        Me.RDataGrid.Size = New System.Drawing.Size(277, 213)
        Me.RDataGrid.TabIndex = 0
        '
        'X_column
        '
        Me.X_column.HeaderText = "X(m)"
        Me.X_column.Name = "X_column"
        Me.X_column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Y_column
        '
        Me.Y_column.HeaderText = "Y(m)"
        Me.Y_column.Name = "Y_column"
        Me.Y_column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Barsize_column
        '
        Me.Barsize_column.HeaderText = "Tipología"
        Me.Barsize_column.Name = "Barsize_column"
        Me.Barsize_column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FastAdd
        '
        Me.FastAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FastAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FastAdd.Location = New System.Drawing.Point(3, 235)
        Me.FastAdd.Name = "FastAdd"
        Me.FastAdd.Size = New System.Drawing.Size(89, 23)
        Me.FastAdd.TabIndex = 35
        Me.FastAdd.Text = "Añadir refuerzo"
        Me.FastAdd.UseVisualStyleBackColor = True
        '
        'SectioGB
        '
        Me.SectioGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SectioGB.Controls.Add(Me.SectionContainer)
        Me.SectioGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SectioGB.Location = New System.Drawing.Point(0, 0)
        Me.SectioGB.Name = "SectioGB"
        Me.SectioGB.Size = New System.Drawing.Size(529, 521)
        Me.SectioGB.TabIndex = 30
        Me.SectioGB.TabStop = False
        Me.SectioGB.Text = "Sección"
        '
        'SectionContainer
        '
        Me.SectionContainer.AutoScroll = True
        Me.SectionContainer.BackColor = System.Drawing.Color.White
        Me.SectionContainer.Controls.Add(Me.Cpanel)
        Me.SectionContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SectionContainer.Location = New System.Drawing.Point(3, 16)
        Me.SectionContainer.Name = "SectionContainer"
        Me.SectionContainer.Size = New System.Drawing.Size(523, 502)
        Me.SectionContainer.TabIndex = 9
        '
        'Cpanel
        '
        Me.Cpanel.AutoScroll = True
        Me.Cpanel.ContextMenuStrip = Me.ClickDerechoSeccion
        Me.Cpanel.Location = New System.Drawing.Point(3, 3)
        Me.Cpanel.Name = "Cpanel"
        Me.Cpanel.Size = New System.Drawing.Size(517, 493)
        Me.Cpanel.TabIndex = 0
        '
        'ClickDerechoSeccion
        '
        Me.ClickDerechoSeccion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambiarTamañoDeTextoToolStripMenuItem, Me.MostrarEnMiniaturaToolStripMenuItem, Me.ToolStripSeparator4, Me.CopyBar, Me.MoveBar, Me.MirrorBar, Me.DeleteBar, Me.TypeBar, Me.OcultarFiguracion})
        Me.ClickDerechoSeccion.Name = "ClickDerechoSeccion"
        Me.ClickDerechoSeccion.Size = New System.Drawing.Size(210, 186)
        '
        'CambiarTamañoDeTextoToolStripMenuItem
        '
        Me.CambiarTamañoDeTextoToolStripMenuItem.Name = "CambiarTamañoDeTextoToolStripMenuItem"
        Me.CambiarTamañoDeTextoToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CambiarTamañoDeTextoToolStripMenuItem.Text = "Cambiar tamaño de texto"
        '
        'MostrarEnMiniaturaToolStripMenuItem
        '
        Me.MostrarEnMiniaturaToolStripMenuItem.Name = "MostrarEnMiniaturaToolStripMenuItem"
        Me.MostrarEnMiniaturaToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.MostrarEnMiniaturaToolStripMenuItem.Text = "Mostrar en miniatura"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(206, 6)
        '
        'CopyBar
        '
        Me.CopyBar.Enabled = False
        Me.CopyBar.Name = "CopyBar"
        Me.CopyBar.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyBar.Size = New System.Drawing.Size(209, 22)
        Me.CopyBar.Text = "Copiar barras"
        '
        'MoveBar
        '
        Me.MoveBar.Enabled = False
        Me.MoveBar.Name = "MoveBar"
        Me.MoveBar.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MoveBar.Size = New System.Drawing.Size(209, 22)
        Me.MoveBar.Text = "Mover barras"
        '
        'MirrorBar
        '
        Me.MirrorBar.Enabled = False
        Me.MirrorBar.Name = "MirrorBar"
        Me.MirrorBar.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.MirrorBar.Size = New System.Drawing.Size(209, 22)
        Me.MirrorBar.Text = "Espejo de barras"
        '
        'DeleteBar
        '
        Me.DeleteBar.Enabled = False
        Me.DeleteBar.Name = "DeleteBar"
        Me.DeleteBar.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteBar.Size = New System.Drawing.Size(209, 22)
        Me.DeleteBar.Text = "Eliminar barras"
        '
        'TypeBar
        '
        Me.TypeBar.Enabled = False
        Me.TypeBar.Name = "TypeBar"
        Me.TypeBar.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TypeBar.Size = New System.Drawing.Size(209, 22)
        Me.TypeBar.Text = "Cambiar tipología"
        '
        'OcultarFiguracion
        '
        Me.OcultarFiguracion.Name = "OcultarFiguracion"
        Me.OcultarFiguracion.Size = New System.Drawing.Size(209, 22)
        Me.OcultarFiguracion.Text = "Ocultar figuración"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.MCoordinates2})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 653)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(828, 22)
        Me.StatusStrip.TabIndex = 42
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'MCoordinates2
        '
        Me.MCoordinates2.Name = "MCoordinates2"
        Me.MCoordinates2.Size = New System.Drawing.Size(781, 17)
        Me.MCoordinates2.Spring = True
        Me.MCoordinates2.Text = "(00.00, 00.00)"
        Me.MCoordinates2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zin, Me.Zout, Me.ZoomAll, Me.ToolStripSeparator3, Me.Copy, Me.BarTypes, Me.ToolStripDropDownButton1, Me.AddHook, Me.AddHook2, Me.ToolStripSeparator8, Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.MCoordinates, Me.ToolStripDropDownButton2, Me.Crear, Me.Estribos, Me.EliminarSeccion, Me.ToolStripSeparator2, Me.Approve})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(828, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip1"
        Me.ToolStrip.Visible = False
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
        Me.Zout.ToolTipText = "Alejar"
        '
        'ZoomAll
        '
        Me.ZoomAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomAll.Image = CType(resources.GetObject("ZoomAll.Image"), System.Drawing.Image)
        Me.ZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomAll.Name = "ZoomAll"
        Me.ZoomAll.Size = New System.Drawing.Size(23, 22)
        Me.ZoomAll.Text = "Extender"
        Me.ZoomAll.ToolTipText = "Extender"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Copy
        '
        Me.Copy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Copy.Image = CType(resources.GetObject("Copy.Image"), System.Drawing.Image)
        Me.Copy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Copy.Name = "Copy"
        Me.Copy.Size = New System.Drawing.Size(23, 22)
        Me.Copy.Text = "Copiar de..."
        '
        'BarTypes
        '
        Me.BarTypes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BarTypes.Image = CType(resources.GetObject("BarTypes.Image"), System.Drawing.Image)
        Me.BarTypes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BarTypes.Name = "BarTypes"
        Me.BarTypes.Size = New System.Drawing.Size(23, 22)
        Me.BarTypes.Text = "Simbolos de barras"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LibreToolStripMenuItem, Me.ArregloRectangularToolStripMenuItem, Me.ArregloCircularToolStripMenuItem, Me.ToolStripSeparator5, Me.AgregarBarrasDeOtrosElementosToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "Añadir barra"
        '
        'LibreToolStripMenuItem
        '
        Me.LibreToolStripMenuItem.Name = "LibreToolStripMenuItem"
        Me.LibreToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.LibreToolStripMenuItem.Text = "Libre"
        '
        'ArregloRectangularToolStripMenuItem
        '
        Me.ArregloRectangularToolStripMenuItem.Name = "ArregloRectangularToolStripMenuItem"
        Me.ArregloRectangularToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ArregloRectangularToolStripMenuItem.Text = "Arreglo rectangular"
        '
        'ArregloCircularToolStripMenuItem
        '
        Me.ArregloCircularToolStripMenuItem.Name = "ArregloCircularToolStripMenuItem"
        Me.ArregloCircularToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ArregloCircularToolStripMenuItem.Text = "Arreglo circular"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(252, 6)
        '
        'AgregarBarrasDeOtrosElementosToolStripMenuItem
        '
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem.Checked = True
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem.Name = "AgregarBarrasDeOtrosElementosToolStripMenuItem"
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem.Text = "Agregar barras de otros elementos"
        '
        'AddHook
        '
        Me.AddHook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddHook.Image = CType(resources.GetObject("AddHook.Image"), System.Drawing.Image)
        Me.AddHook.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddHook.Name = "AddHook"
        Me.AddHook.Size = New System.Drawing.Size(23, 22)
        Me.AddHook.Text = "Añadir gancho para Ash1 (perpendicular al eje rojo)"
        Me.AddHook.ToolTipText = "Añadir gancho para Ash1 (paralelo al eje rojo)"
        '
        'AddHook2
        '
        Me.AddHook2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddHook2.Image = CType(resources.GetObject("AddHook2.Image"), System.Drawing.Image)
        Me.AddHook2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddHook2.Name = "AddHook2"
        Me.AddHook2.Size = New System.Drawing.Size(23, 22)
        Me.AddHook2.Text = "Añadir gancho para Ash2 (perpendicular al eje verde)"
        Me.AddHook2.ToolTipText = "Añadir gancho para Ash2 (paralelo al eje verde)"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditarPuntosToolStripMenuItem, Me.EditarDimensionesToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(29, 22)
        '
        'EditarPuntosToolStripMenuItem
        '
        Me.EditarPuntosToolStripMenuItem.Name = "EditarPuntosToolStripMenuItem"
        Me.EditarPuntosToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.EditarPuntosToolStripMenuItem.Text = "Editar puntos"
        '
        'EditarDimensionesToolStripMenuItem
        '
        Me.EditarDimensionesToolStripMenuItem.Name = "EditarDimensionesToolStripMenuItem"
        Me.EditarDimensionesToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.EditarDimensionesToolStripMenuItem.Text = "Editar dimensiones"
        '
        'Crear
        '
        Me.Crear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Crear.Image = CType(resources.GetObject("Crear.Image"), System.Drawing.Image)
        Me.Crear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Crear.Name = "Crear"
        Me.Crear.Size = New System.Drawing.Size(23, 22)
        Me.Crear.Text = "Crear"
        '
        'Estribos
        '
        Me.Estribos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Estribos.Image = CType(resources.GetObject("Estribos.Image"), System.Drawing.Image)
        Me.Estribos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Estribos.Name = "Estribos"
        Me.Estribos.Size = New System.Drawing.Size(23, 22)
        Me.Estribos.Text = "Estribos"
        '
        'EliminarSeccion
        '
        Me.EliminarSeccion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminarSeccion.Image = CType(resources.GetObject("EliminarSeccion.Image"), System.Drawing.Image)
        Me.EliminarSeccion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminarSeccion.Name = "EliminarSeccion"
        Me.EliminarSeccion.Size = New System.Drawing.Size(23, 22)
        Me.EliminarSeccion.Text = "Eliminar sección"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Approve
        '
        Me.Approve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Approve.Image = CType(resources.GetObject("Approve.Image"), System.Drawing.Image)
        Me.Approve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Approve.Name = "Approve"
        Me.Approve.Size = New System.Drawing.Size(23, 22)
        Me.Approve.Text = "Aprobar sección (guarda los cambios realizados)"
        '
        'SelectionTimer
        '
        Me.SelectionTimer.Interval = 120
        '
        'Ribbon1
        '
        Me.Ribbon1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.75!)
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        '
        '
        '
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(527, 72)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2013
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.QuickAccessToolbar.DropDownButtonVisible = False
        Me.Ribbon1.QuickAccessToolbar.Enabled = False
        Me.Ribbon1.QuickAccessToolbar.Visible = False
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.75!)
        Me.Ribbon1.Size = New System.Drawing.Size(828, 123)
        Me.Ribbon1.TabIndex = 44
        Me.Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.Ribbon1.TabSpacing = 4
        Me.Ribbon1.Text = "Ribbon1"
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Name = "RibbonTab1"
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel1)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel3)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel2)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel4)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel5)
        Me.RibbonTab1.Text = ""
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
        Me.Zin2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.Zin2.Name = "Zin2"
        Me.Zin2.SmallImage = CType(resources.GetObject("Zin2.SmallImage"), System.Drawing.Image)
        Me.Zin2.Text = "Acercar"
        '
        'Zout2
        '
        Me.Zout2.Image = CType(resources.GetObject("Zout2.Image"), System.Drawing.Image)
        Me.Zout2.LargeImage = CType(resources.GetObject("Zout2.LargeImage"), System.Drawing.Image)
        Me.Zout2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.Zout2.Name = "Zout2"
        Me.Zout2.SmallImage = CType(resources.GetObject("Zout2.SmallImage"), System.Drawing.Image)
        Me.Zout2.Text = "Alejar"
        '
        'ZoomAll2
        '
        Me.ZoomAll2.Image = CType(resources.GetObject("ZoomAll2.Image"), System.Drawing.Image)
        Me.ZoomAll2.LargeImage = CType(resources.GetObject("ZoomAll2.LargeImage"), System.Drawing.Image)
        Me.ZoomAll2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.ZoomAll2.Name = "ZoomAll2"
        Me.ZoomAll2.SmallImage = CType(resources.GetObject("ZoomAll2.SmallImage"), System.Drawing.Image)
        Me.ZoomAll2.Text = "Centrar"
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Text = "Secciones"
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Items.Add(Me.Copy2)
        Me.RibbonPanel2.Items.Add(Me.RibbonSeparator2)
        Me.RibbonPanel2.Items.Add(Me.BarTypes2)
        Me.RibbonPanel2.Items.Add(Me.RibbonButton6)
        Me.RibbonPanel2.Items.Add(Me.AddHookR)
        Me.RibbonPanel2.Items.Add(Me.AddHookR2)
        Me.RibbonPanel2.Items.Add(Me.RibbonSeparator3)
        Me.RibbonPanel2.Items.Add(Me.Estribos2)
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Text = "Edición de refuerzo"
        '
        'Copy2
        '
        Me.Copy2.Image = CType(resources.GetObject("Copy2.Image"), System.Drawing.Image)
        Me.Copy2.LargeImage = CType(resources.GetObject("Copy2.LargeImage"), System.Drawing.Image)
        Me.Copy2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.Copy2.Name = "Copy2"
        Me.Copy2.SmallImage = CType(resources.GetObject("Copy2.SmallImage"), System.Drawing.Image)
        Me.Copy2.Text = "Copiar de"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'BarTypes2
        '
        Me.BarTypes2.Image = CType(resources.GetObject("BarTypes2.Image"), System.Drawing.Image)
        Me.BarTypes2.LargeImage = CType(resources.GetObject("BarTypes2.LargeImage"), System.Drawing.Image)
        Me.BarTypes2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.BarTypes2.Name = "BarTypes2"
        Me.BarTypes2.SmallImage = CType(resources.GetObject("BarTypes2.SmallImage"), System.Drawing.Image)
        Me.BarTypes2.Text = "Simbologías"
        '
        'RibbonButton6
        '
        Me.RibbonButton6.DropDownItems.Add(Me.LibreToolStripMenuItem2)
        Me.RibbonButton6.DropDownItems.Add(Me.ArregloRectangularToolStripMenuItem2)
        Me.RibbonButton6.DropDownItems.Add(Me.ArregloCircularToolStripMenuItem2)
        Me.RibbonButton6.DropDownItems.Add(Me.RibbonSeparator1)
        Me.RibbonButton6.DropDownItems.Add(Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2)
        Me.RibbonButton6.Image = CType(resources.GetObject("RibbonButton6.Image"), System.Drawing.Image)
        Me.RibbonButton6.LargeImage = CType(resources.GetObject("RibbonButton6.LargeImage"), System.Drawing.Image)
        Me.RibbonButton6.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.RibbonButton6.Name = "RibbonButton6"
        Me.RibbonButton6.SmallImage = CType(resources.GetObject("RibbonButton6.SmallImage"), System.Drawing.Image)
        Me.RibbonButton6.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RibbonButton6.Text = "Agregar refuerzo"
        '
        'LibreToolStripMenuItem2
        '
        Me.LibreToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.LibreToolStripMenuItem2.Image = CType(resources.GetObject("LibreToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.LibreToolStripMenuItem2.LargeImage = CType(resources.GetObject("LibreToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.LibreToolStripMenuItem2.Name = "LibreToolStripMenuItem2"
        Me.LibreToolStripMenuItem2.SmallImage = CType(resources.GetObject("LibreToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.LibreToolStripMenuItem2.Text = "Libre"
        '
        'ArregloRectangularToolStripMenuItem2
        '
        Me.ArregloRectangularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.ArregloRectangularToolStripMenuItem2.Image = CType(resources.GetObject("ArregloRectangularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ArregloRectangularToolStripMenuItem2.LargeImage = CType(resources.GetObject("ArregloRectangularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.ArregloRectangularToolStripMenuItem2.Name = "ArregloRectangularToolStripMenuItem2"
        Me.ArregloRectangularToolStripMenuItem2.SmallImage = CType(resources.GetObject("ArregloRectangularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.ArregloRectangularToolStripMenuItem2.Text = "Arreglo rectangular"
        '
        'ArregloCircularToolStripMenuItem2
        '
        Me.ArregloCircularToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.ArregloCircularToolStripMenuItem2.Image = CType(resources.GetObject("ArregloCircularToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ArregloCircularToolStripMenuItem2.LargeImage = CType(resources.GetObject("ArregloCircularToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.ArregloCircularToolStripMenuItem2.Name = "ArregloCircularToolStripMenuItem2"
        Me.ArregloCircularToolStripMenuItem2.SmallImage = CType(resources.GetObject("ArregloCircularToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.ArregloCircularToolStripMenuItem2.Text = "Arreglo circular"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'AgregarBarrasDeOtrosElementosToolStripMenuItem2
        '
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.Checked = True
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.Image = CType(resources.GetObject("AgregarBarrasDeOtrosElementosToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.LargeImage = CType(resources.GetObject("AgregarBarrasDeOtrosElementosToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.Name = "AgregarBarrasDeOtrosElementosToolStripMenuItem2"
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.SmallImage = CType(resources.GetObject("AgregarBarrasDeOtrosElementosToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.AgregarBarrasDeOtrosElementosToolStripMenuItem2.Text = "Agregar barras de otros elementos"
        '
        'AddHookR
        '
        Me.AddHookR.Image = CType(resources.GetObject("AddHookR.Image"), System.Drawing.Image)
        Me.AddHookR.LargeImage = CType(resources.GetObject("AddHookR.LargeImage"), System.Drawing.Image)
        Me.AddHookR.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.AddHookR.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.AddHookR.Name = "AddHookR"
        Me.AddHookR.SmallImage = CType(resources.GetObject("AddHookR.SmallImage"), System.Drawing.Image)
        Me.AddHookR.Text = "Agregar gancho eje 1"
        '
        'AddHookR2
        '
        Me.AddHookR2.Image = CType(resources.GetObject("AddHookR2.Image"), System.Drawing.Image)
        Me.AddHookR2.LargeImage = CType(resources.GetObject("AddHookR2.LargeImage"), System.Drawing.Image)
        Me.AddHookR2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.AddHookR2.Name = "AddHookR2"
        Me.AddHookR2.SmallImage = CType(resources.GetObject("AddHookR2.SmallImage"), System.Drawing.Image)
        Me.AddHookR2.Text = "Agregar gancho eje 2"
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'Estribos2
        '
        Me.Estribos2.Image = CType(resources.GetObject("Estribos2.Image"), System.Drawing.Image)
        Me.Estribos2.LargeImage = CType(resources.GetObject("Estribos2.LargeImage"), System.Drawing.Image)
        Me.Estribos2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.Estribos2.Name = "Estribos2"
        Me.Estribos2.SmallImage = CType(resources.GetObject("Estribos2.SmallImage"), System.Drawing.Image)
        Me.Estribos2.Text = "Estribos  "
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Items.Add(Me.RibbonButton14)
        Me.RibbonPanel4.Items.Add(Me.Crear2)
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.Text = "Editar secciones"
        '
        'RibbonButton14
        '
        Me.RibbonButton14.DropDownItems.Add(Me.EditarPuntosToolStripMenuItem2)
        Me.RibbonButton14.DropDownItems.Add(Me.EditarDimensionesToolStripMenuItem2)
        Me.RibbonButton14.DropDownItems.Add(Me.RibbonSeparator4)
        Me.RibbonButton14.DropDownItems.Add(Me.Cotas_Ejes)
        Me.RibbonButton14.DropDownItems.Add(Me.RibbonSeparator5)
        Me.RibbonButton14.DropDownItems.Add(Me.RestaurarFiguracionTrans)
        Me.RibbonButton14.Image = CType(resources.GetObject("RibbonButton14.Image"), System.Drawing.Image)
        Me.RibbonButton14.LargeImage = CType(resources.GetObject("RibbonButton14.LargeImage"), System.Drawing.Image)
        Me.RibbonButton14.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.RibbonButton14.Name = "RibbonButton14"
        Me.RibbonButton14.SmallImage = CType(resources.GetObject("RibbonButton14.SmallImage"), System.Drawing.Image)
        Me.RibbonButton14.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RibbonButton14.Text = "Editar"
        '
        'EditarPuntosToolStripMenuItem2
        '
        Me.EditarPuntosToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.EditarPuntosToolStripMenuItem2.Image = CType(resources.GetObject("EditarPuntosToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.EditarPuntosToolStripMenuItem2.LargeImage = CType(resources.GetObject("EditarPuntosToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.EditarPuntosToolStripMenuItem2.Name = "EditarPuntosToolStripMenuItem2"
        Me.EditarPuntosToolStripMenuItem2.SmallImage = CType(resources.GetObject("EditarPuntosToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.EditarPuntosToolStripMenuItem2.Text = "Editar puntos"
        '
        'EditarDimensionesToolStripMenuItem2
        '
        Me.EditarDimensionesToolStripMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.EditarDimensionesToolStripMenuItem2.Image = CType(resources.GetObject("EditarDimensionesToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.EditarDimensionesToolStripMenuItem2.LargeImage = CType(resources.GetObject("EditarDimensionesToolStripMenuItem2.LargeImage"), System.Drawing.Image)
        Me.EditarDimensionesToolStripMenuItem2.Name = "EditarDimensionesToolStripMenuItem2"
        Me.EditarDimensionesToolStripMenuItem2.SmallImage = CType(resources.GetObject("EditarDimensionesToolStripMenuItem2.SmallImage"), System.Drawing.Image)
        Me.EditarDimensionesToolStripMenuItem2.Text = "Editar dimensiones"
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'Cotas_Ejes
        '
        Me.Cotas_Ejes.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.Cotas_Ejes.Image = CType(resources.GetObject("Cotas_Ejes.Image"), System.Drawing.Image)
        Me.Cotas_Ejes.LargeImage = CType(resources.GetObject("Cotas_Ejes.LargeImage"), System.Drawing.Image)
        Me.Cotas_Ejes.Name = "Cotas_Ejes"
        Me.Cotas_Ejes.SmallImage = CType(resources.GetObject("Cotas_Ejes.SmallImage"), System.Drawing.Image)
        Me.Cotas_Ejes.Text = "Editar cotas y ejes"
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'RestaurarFiguracionTrans
        '
        Me.RestaurarFiguracionTrans.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RestaurarFiguracionTrans.Image = CType(resources.GetObject("RestaurarFiguracionTrans.Image"), System.Drawing.Image)
        Me.RestaurarFiguracionTrans.LargeImage = CType(resources.GetObject("RestaurarFiguracionTrans.LargeImage"), System.Drawing.Image)
        Me.RestaurarFiguracionTrans.Name = "RestaurarFiguracionTrans"
        Me.RestaurarFiguracionTrans.SmallImage = CType(resources.GetObject("RestaurarFiguracionTrans.SmallImage"), System.Drawing.Image)
        Me.RestaurarFiguracionTrans.Text = "Restaurar figuración de ref. tranversal"
        '
        'Crear2
        '
        Me.Crear2.Image = CType(resources.GetObject("Crear2.Image"), System.Drawing.Image)
        Me.Crear2.LargeImage = CType(resources.GetObject("Crear2.LargeImage"), System.Drawing.Image)
        Me.Crear2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.Crear2.Name = "Crear2"
        Me.Crear2.SmallImage = CType(resources.GetObject("Crear2.SmallImage"), System.Drawing.Image)
        Me.Crear2.Text = "Agregar sección"
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Items.Add(Me.EliminarSeccion2)
        Me.RibbonPanel5.Items.Add(Me.Approve2)
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.Text = "Finalizar edición"
        '
        'EliminarSeccion2
        '
        Me.EliminarSeccion2.Image = CType(resources.GetObject("EliminarSeccion2.Image"), System.Drawing.Image)
        Me.EliminarSeccion2.LargeImage = CType(resources.GetObject("EliminarSeccion2.LargeImage"), System.Drawing.Image)
        Me.EliminarSeccion2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.EliminarSeccion2.Name = "EliminarSeccion2"
        Me.EliminarSeccion2.SmallImage = CType(resources.GetObject("EliminarSeccion2.SmallImage"), System.Drawing.Image)
        Me.EliminarSeccion2.Text = "Eliminar sección"
        '
        'Approve2
        '
        Me.Approve2.Image = CType(resources.GetObject("Approve2.Image"), System.Drawing.Image)
        Me.Approve2.LargeImage = CType(resources.GetObject("Approve2.LargeImage"), System.Drawing.Image)
        Me.Approve2.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.Approve2.Name = "Approve2"
        Me.Approve2.SmallImage = CType(resources.GetObject("Approve2.SmallImage"), System.Drawing.Image)
        Me.Approve2.Text = "Aprobar cambios    ."
        '
        'SeccionesCB2
        '
        Me.SeccionesCB2.BackColor = System.Drawing.SystemColors.Window
        Me.SeccionesCB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SeccionesCB2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SeccionesCB2.FormattingEnabled = True
        Me.SeccionesCB2.Location = New System.Drawing.Point(154, 47)
        Me.SeccionesCB2.Name = "SeccionesCB2"
        Me.SeccionesCB2.Size = New System.Drawing.Size(74, 21)
        Me.SeccionesCB2.TabIndex = 0
        '
        'ColName
        '
        Me.ColName.FlatAppearance.BorderSize = 0
        Me.ColName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColName.Image = CType(resources.GetObject("ColName.Image"), System.Drawing.Image)
        Me.ColName.Location = New System.Drawing.Point(179, 75)
        Me.ColName.Name = "ColName"
        Me.ColName.Size = New System.Drawing.Size(23, 23)
        Me.ColName.TabIndex = 0
        Me.ColName.UseVisualStyleBackColor = True
        '
        'SeccionElementoVertical
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(828, 675)
        Me.Controls.Add(Me.ColName)
        Me.Controls.Add(Me.SeccionesCB2)
        Me.Controls.Add(Me.Ribbon1)
        Me.Controls.Add(Me.Contenedor1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(844, 714)
        Me.Name = "SeccionElementoVertical"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Secciones"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.HDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Contenedor1.Panel1.ResumeLayout(False)
        Me.Contenedor1.Panel2.ResumeLayout(False)
        CType(Me.Contenedor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Contenedor1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.RDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SectioGB.ResumeLayout(False)
        Me.SectionContainer.ResumeLayout(False)
        Me.ClickDerechoSeccion.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
