Partial Class FloatControl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FloatControl))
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
        Me.Label69 = New System.Windows.Forms.Label()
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
        Me.Label68 = New System.Windows.Forms.Label()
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
        Me.BarraUD = New System.Windows.Forms.NumericUpDown()
        Me.ModifyLRight = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ModifyLLeft = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.BarLenghtBeamTB = New System.Windows.Forms.TextBox()
        Me.BeamActualS = New System.Windows.Forms.TabPage()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TorsionRbarTB = New System.Windows.Forms.TextBox()
        Me.TipoEstriboCB = New System.Windows.Forms.ComboBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TorsionHelp = New System.Windows.Forms.Button()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TorsionUD = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.UbicarIZQ_estribo = New System.Windows.Forms.Button()
        Me.DiametroGanchosUD = New System.Windows.Forms.NumericUpDown()
        Me.Abscisa_EstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.CentrarEstribos = New System.Windows.Forms.Button()
        Me.UbicarDER_estribo = New System.Windows.Forms.Button()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.DuplicarEstribo = New System.Windows.Forms.Button()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.EliminarEstribo = New System.Windows.Forms.Button()
        Me.RamasEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.SeparacionEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.CantidadEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.DiametroEstriboUD = New System.Windows.Forms.NumericUpDown()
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
        CType(Me.BarraUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamActualS.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        CType(Me.TorsionUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox35.SuspendLayout()
        CType(Me.DiametroGanchosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abscisa_EstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RamasEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparacionEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CantidadEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiametroEstriboUD, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SuspendLayout()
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
        Me.GroupBox25.Controls.Add(Me.Label69)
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
        'Label69
        '
        Me.Label69.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(2, 19)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(65, 13)
        Me.Label69.TabIndex = 15
        Me.Label69.Text = "Traslapo (m)"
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
        Me.GroupBox24.Controls.Add(Me.Label68)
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
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(3, 21)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(65, 13)
        Me.Label68.TabIndex = 12
        Me.Label68.Text = "Traslapo (m)"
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
        Me.Panel1.Controls.Add(Me.Label58)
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
        Me.RoundBeamBar.Image = CType(resources.GetObject("RoundBeamBar.Image"), System.Drawing.Image)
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
        Me.DuplicarBarra.Image = CType(resources.GetObject("DuplicarBarra.Image"), System.Drawing.Image)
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
        Me.CentrarBarra.Image = CType(resources.GetObject("CentrarBarra.Image"), System.Drawing.Image)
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
        Me.EliminarBarra.Image = CType(resources.GetObject("EliminarBarra.Image"), System.Drawing.Image)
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
        Me.ModifyRLenghtBeam.Image = CType(resources.GetObject("ModifyRLenghtBeam.Image"), System.Drawing.Image)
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
        Me.BarraUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BarraUD.Name = "BarraUD"
        Me.BarraUD.Size = New System.Drawing.Size(34, 20)
        Me.BarraUD.TabIndex = 20
        Me.BarraUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ModifyLRight
        '
        Me.ModifyLRight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ModifyLRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyLRight.Image = CType(resources.GetObject("ModifyLRight.Image"), System.Drawing.Image)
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
        Me.ModifyLLeft.Image = CType(resources.GetObject("ModifyLLeft.Image"), System.Drawing.Image)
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
        'Label58
        '
        Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(29, 6)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(65, 13)
        Me.Label58.TabIndex = 3
        Me.Label58.Text = "Longitud (m)"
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
        Me.GroupBox36.Controls.Add(Me.Label83)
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
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(6, 92)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(122, 26)
        Me.Label83.TabIndex = 34
        Me.Label83.Text = "Acero longitudinal " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "adicional requerido (cm" & Global.Microsoft.VisualBasic.ChrW(178) & ")"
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
        Me.GroupBox35.Controls.Add(Me.Label77)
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
        Me.UbicarIZQ_estribo.Image = CType(resources.GetObject("UbicarIZQ_estribo.Image"), System.Drawing.Image)
        Me.UbicarIZQ_estribo.Location = New System.Drawing.Point(61, 119)
        Me.UbicarIZQ_estribo.Name = "UbicarIZQ_estribo"
        Me.UbicarIZQ_estribo.Size = New System.Drawing.Size(32, 20)
        Me.UbicarIZQ_estribo.TabIndex = 7
        Me.UbicarIZQ_estribo.UseVisualStyleBackColor = True
        '
        'DiametroGanchosUD
        '
        Me.DiametroGanchosUD.Location = New System.Drawing.Point(144, 94)
        Me.DiametroGanchosUD.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.DiametroGanchosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DiametroGanchosUD.Name = "DiametroGanchosUD"
        Me.DiametroGanchosUD.Size = New System.Drawing.Size(49, 20)
        Me.DiametroGanchosUD.TabIndex = 32
        Me.DiametroGanchosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        Me.CentrarEstribos.Image = CType(resources.GetObject("CentrarEstribos.Image"), System.Drawing.Image)
        Me.CentrarEstribos.Location = New System.Drawing.Point(100, 119)
        Me.CentrarEstribos.Name = "CentrarEstribos"
        Me.CentrarEstribos.Size = New System.Drawing.Size(34, 20)
        Me.CentrarEstribos.TabIndex = 5
        Me.CentrarEstribos.UseVisualStyleBackColor = True
        '
        'UbicarDER_estribo
        '
        Me.UbicarDER_estribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UbicarDER_estribo.Image = CType(resources.GetObject("UbicarDER_estribo.Image"), System.Drawing.Image)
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
        Me.DuplicarEstribo.Image = CType(resources.GetObject("DuplicarEstribo.Image"), System.Drawing.Image)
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
        Me.EliminarEstribo.Image = CType(resources.GetObject("EliminarEstribo.Image"), System.Drawing.Image)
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
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(93, 19)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(78, 13)
        Me.Label77.TabIndex = 25
        Me.Label77.Text = "Separación (m)"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.DiametroEstriboUD.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.DiametroEstriboUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DiametroEstriboUD.Name = "DiametroEstriboUD"
        Me.DiametroEstriboUD.Size = New System.Drawing.Size(49, 20)
        Me.DiametroEstriboUD.TabIndex = 28
        Me.DiametroEstriboUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        Me.Controls.Add(Me.BeamMainTab)
        Me.MinimumSize = New System.Drawing.Size(537, 274)
        Me.Name = "FloatControl"
        Me.Text = "FloatControl"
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
        CType(Me.BarraUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamActualS.ResumeLayout(False)
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        CType(Me.TorsionUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        CType(Me.DiametroGanchosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abscisa_EstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RamasEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparacionEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CantidadEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiametroEstriboUD, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.ResumeLayout(False)

    End Sub

End Class
