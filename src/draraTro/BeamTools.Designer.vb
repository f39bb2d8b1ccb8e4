<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeamTools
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeamTools))
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BeamMainTab = New System.Windows.Forms.TabControl()
        Me.BeamGTab = New System.Windows.Forms.TabPage()
        Me.CopyBeamGeom = New System.Windows.Forms.Button()
        Me.RemoveSupport2 = New System.Windows.Forms.Button()
        Me.RemoveSupport = New System.Windows.Forms.Button()
        Me.MoveAxis = New System.Windows.Forms.Button()
        Me.UpdateGeomLB = New System.Windows.Forms.LinkLabel()
        Me.AddSpanLeft = New System.Windows.Forms.Button()
        Me.RemoveSpan = New System.Windows.Forms.Button()
        Me.AddSpanRight = New System.Windows.Forms.Button()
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
        Me.AmpliarBeamDer = New System.Windows.Forms.Button()
        Me.RightDataBeamTB = New System.Windows.Forms.TextBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.Gancho5DerRB = New System.Windows.Forms.RadioButton()
        Me.Gancho4DerRB = New System.Windows.Forms.RadioButton()
        Me.Gancho3DerRB = New System.Windows.Forms.RadioButton()
        Me.Gancho2DerRB = New System.Windows.Forms.RadioButton()
        Me.AnclarBeam2 = New System.Windows.Forms.Button()
        Me.Gancho1DerRB = New System.Windows.Forms.RadioButton()
        Me.Label69 = New System.Windows.Forms.Label()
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
        Me.UseRLTorsionCB = New System.Windows.Forms.CheckBox()
        Me.InferiorRB = New System.Windows.Forms.RadioButton()
        Me.RenglonBeamUpDown = New System.Windows.Forms.NumericUpDown()
        Me.FilaRBeamUpDown = New System.Windows.Forms.NumericUpDown()
        Me.DuplicarBarra = New System.Windows.Forms.Button()
        Me.BarraUD = New System.Windows.Forms.NumericUpDown()
        Me.EliminarBarra = New System.Windows.Forms.Button()
        Me.CentrarBarra = New System.Windows.Forms.Button()
        Me.CantidadUD = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.SuperiorRB = New System.Windows.Forms.RadioButton()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ModifyRLenghtBeam = New System.Windows.Forms.Button()
        Me.ModifyLRight = New System.Windows.Forms.Button()
        Me.ModifyLLeft = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.BarLenghtBeamTB = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.BeamActualS = New System.Windows.Forms.TabPage()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.TorsionRbarTB = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TorsionHelp = New System.Windows.Forms.Button()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TorsionUD = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Abscisa_EstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.DuplicarEstribo = New System.Windows.Forms.Button()
        Me.DiametroGanchosUD = New System.Windows.Forms.NumericUpDown()
        Me.EliminarEstribo = New System.Windows.Forms.Button()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.UbicarDER_estribo = New System.Windows.Forms.Button()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.UbicarIZQ_estribo = New System.Windows.Forms.Button()
        Me.CentrarEstribos = New System.Windows.Forms.Button()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.RamasEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.TipoEstriboCB = New System.Windows.Forms.ComboBox()
        Me.SeparacionEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.CantidadEstribosUD = New System.Windows.Forms.NumericUpDown()
        Me.DiametroEstriboUD = New System.Windows.Forms.NumericUpDown()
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
        CType(Me.BarraUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CantidadUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BeamActualS.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        CType(Me.TorsionUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox35.SuspendLayout()
        CType(Me.Abscisa_EstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiametroGanchosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RamasEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparacionEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CantidadEstribosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiametroEstriboUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BeamMainTab
        '
        Me.BeamMainTab.Controls.Add(Me.BeamGTab)
        Me.BeamMainTab.Controls.Add(Me.BeamActualR)
        Me.BeamMainTab.Controls.Add(Me.BeamActualS)
        Me.BeamMainTab.Enabled = False
        Me.BeamMainTab.ItemSize = New System.Drawing.Size(1, 15)
        Me.BeamMainTab.Location = New System.Drawing.Point(1, 1)
        Me.BeamMainTab.Name = "BeamMainTab"
        Me.BeamMainTab.SelectedIndex = 0
        Me.BeamMainTab.Size = New System.Drawing.Size(604, 223)
        Me.BeamMainTab.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.BeamMainTab.TabIndex = 3
        '
        'BeamGTab
        '
        Me.BeamGTab.AutoScroll = True
        Me.BeamGTab.Controls.Add(Me.CopyBeamGeom)
        Me.BeamGTab.Controls.Add(Me.RemoveSupport2)
        Me.BeamGTab.Controls.Add(Me.RemoveSupport)
        Me.BeamGTab.Controls.Add(Me.MoveAxis)
        Me.BeamGTab.Controls.Add(Me.UpdateGeomLB)
        Me.BeamGTab.Controls.Add(Me.AddSpanLeft)
        Me.BeamGTab.Controls.Add(Me.RemoveSpan)
        Me.BeamGTab.Controls.Add(Me.AddSpanRight)
        Me.BeamGTab.Controls.Add(Me.BeamGeomDG)
        Me.BeamGTab.Location = New System.Drawing.Point(4, 19)
        Me.BeamGTab.Name = "BeamGTab"
        Me.BeamGTab.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamGTab.Size = New System.Drawing.Size(596, 200)
        Me.BeamGTab.TabIndex = 0
        Me.BeamGTab.Text = "Geometría"
        Me.BeamGTab.UseVisualStyleBackColor = True
        '
        'CopyBeamGeom
        '
        Me.CopyBeamGeom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CopyBeamGeom.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CopyBeamGeom.Location = New System.Drawing.Point(397, 166)
        Me.CopyBeamGeom.Name = "CopyBeamGeom"
        Me.CopyBeamGeom.Size = New System.Drawing.Size(61, 23)
        Me.CopyBeamGeom.TabIndex = 14
        Me.CopyBeamGeom.Text = "Copiar..."
        Me.CopyBeamGeom.UseVisualStyleBackColor = True
        '
        'RemoveSupport2
        '
        Me.RemoveSupport2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveSupport2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RemoveSupport2.Location = New System.Drawing.Point(263, 166)
        Me.RemoveSupport2.Name = "RemoveSupport2"
        Me.RemoveSupport2.Size = New System.Drawing.Size(128, 23)
        Me.RemoveSupport2.TabIndex = 13
        Me.RemoveSupport2.Text = "Eliminar apoyos vacíos"
        Me.RemoveSupport2.UseVisualStyleBackColor = True
        '
        'RemoveSupport
        '
        Me.RemoveSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveSupport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RemoveSupport.Location = New System.Drawing.Point(172, 166)
        Me.RemoveSupport.Name = "RemoveSupport"
        Me.RemoveSupport.Size = New System.Drawing.Size(85, 23)
        Me.RemoveSupport.TabIndex = 12
        Me.RemoveSupport.Text = "Eliminar apoyo"
        Me.RemoveSupport.UseVisualStyleBackColor = True
        '
        'MoveAxis
        '
        Me.MoveAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MoveAxis.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoveAxis.Location = New System.Drawing.Point(505, 166)
        Me.MoveAxis.Name = "MoveAxis"
        Me.MoveAxis.Size = New System.Drawing.Size(85, 23)
        Me.MoveAxis.TabIndex = 11
        Me.MoveAxis.Text = "Deplazar ejes"
        Me.MoveAxis.UseVisualStyleBackColor = True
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
        'AddSpanLeft
        '
        Me.AddSpanLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddSpanLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AddSpanLeft.Image = CType(resources.GetObject("AddSpanLeft.Image"), System.Drawing.Image)
        Me.AddSpanLeft.Location = New System.Drawing.Point(4, 166)
        Me.AddSpanLeft.Name = "AddSpanLeft"
        Me.AddSpanLeft.Size = New System.Drawing.Size(34, 23)
        Me.AddSpanLeft.TabIndex = 5
        Me.AddSpanLeft.UseVisualStyleBackColor = True
        '
        'RemoveSpan
        '
        Me.RemoveSpan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveSpan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RemoveSpan.Location = New System.Drawing.Point(84, 166)
        Me.RemoveSpan.Name = "RemoveSpan"
        Me.RemoveSpan.Size = New System.Drawing.Size(82, 23)
        Me.RemoveSpan.TabIndex = 4
        Me.RemoveSpan.Text = "Eliminar vano"
        Me.RemoveSpan.UseVisualStyleBackColor = True
        '
        'AddSpanRight
        '
        Me.AddSpanRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddSpanRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AddSpanRight.Image = CType(resources.GetObject("AddSpanRight.Image"), System.Drawing.Image)
        Me.AddSpanRight.Location = New System.Drawing.Point(44, 166)
        Me.AddSpanRight.Name = "AddSpanRight"
        Me.AddSpanRight.Size = New System.Drawing.Size(34, 23)
        Me.AddSpanRight.TabIndex = 3
        Me.AddSpanRight.UseVisualStyleBackColor = True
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
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BeamGeomDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.BeamGeomDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BeamGeomDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        Me.BeamGeomDG.Location = New System.Drawing.Point(4, 3)
        Me.BeamGeomDG.Margin = New System.Windows.Forms.Padding(2)
        Me.BeamGeomDG.Name = "BeamGeomDG"
        Me.BeamGeomDG.RowHeadersWidth = 160
        Me.BeamGeomDG.RowTemplate.Height = 28
        Me.BeamGeomDG.Size = New System.Drawing.Size(588, 158)
        Me.BeamGeomDG.TabIndex = 1
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn15.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Apoyo"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Width = 43
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn16.HeaderText = "Vano"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Width = 38
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle17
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
        Me.BeamActualR.Location = New System.Drawing.Point(4, 19)
        Me.BeamActualR.Name = "BeamActualR"
        Me.BeamActualR.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamActualR.Size = New System.Drawing.Size(596, 200)
        Me.BeamActualR.TabIndex = 1
        Me.BeamActualR.Text = "Refuerzo seleccionado"
        Me.BeamActualR.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.GroupBox25)
        Me.Panel3.Location = New System.Drawing.Point(412, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(170, 190)
        Me.Panel3.TabIndex = 9
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Abscisa2)
        Me.GroupBox25.Controls.Add(Me.Label66)
        Me.GroupBox25.Controls.Add(Me.MoverBeamDer)
        Me.GroupBox25.Controls.Add(Me.AmpliarBeamDer)
        Me.GroupBox25.Controls.Add(Me.RightDataBeamTB)
        Me.GroupBox25.Controls.Add(Me.GroupBox34)
        Me.GroupBox25.Controls.Add(Me.Label69)
        Me.GroupBox25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox25.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(170, 190)
        Me.GroupBox25.TabIndex = 6
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Extremo derecho"
        '
        'Abscisa2
        '
        Me.Abscisa2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Abscisa2.DecimalPlaces = 2
        Me.Abscisa2.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Abscisa2.Location = New System.Drawing.Point(62, 164)
        Me.Abscisa2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Abscisa2.Name = "Abscisa2"
        Me.Abscisa2.Size = New System.Drawing.Size(53, 20)
        Me.Abscisa2.TabIndex = 14
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(12, 167)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(44, 13)
        Me.Label66.TabIndex = 13
        Me.Label66.Text = "Abscisa"
        '
        'MoverBeamDer
        '
        Me.MoverBeamDer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoverBeamDer.Location = New System.Drawing.Point(102, 87)
        Me.MoverBeamDer.Name = "MoverBeamDer"
        Me.MoverBeamDer.Size = New System.Drawing.Size(50, 21)
        Me.MoverBeamDer.TabIndex = 12
        Me.MoverBeamDer.Text = "Mover"
        Me.MoverBeamDer.UseVisualStyleBackColor = True
        '
        'AmpliarBeamDer
        '
        Me.AmpliarBeamDer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AmpliarBeamDer.Location = New System.Drawing.Point(102, 64)
        Me.AmpliarBeamDer.Name = "AmpliarBeamDer"
        Me.AmpliarBeamDer.Size = New System.Drawing.Size(50, 21)
        Me.AmpliarBeamDer.TabIndex = 11
        Me.AmpliarBeamDer.Text = "Ampliar"
        Me.AmpliarBeamDer.UseVisualStyleBackColor = True
        '
        'RightDataBeamTB
        '
        Me.RightDataBeamTB.Location = New System.Drawing.Point(102, 42)
        Me.RightDataBeamTB.Name = "RightDataBeamTB"
        Me.RightDataBeamTB.Size = New System.Drawing.Size(50, 20)
        Me.RightDataBeamTB.TabIndex = 10
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.Gancho5DerRB)
        Me.GroupBox34.Controls.Add(Me.Gancho4DerRB)
        Me.GroupBox34.Controls.Add(Me.Gancho3DerRB)
        Me.GroupBox34.Controls.Add(Me.Gancho2DerRB)
        Me.GroupBox34.Controls.Add(Me.AnclarBeam2)
        Me.GroupBox34.Controls.Add(Me.Gancho1DerRB)
        Me.GroupBox34.Location = New System.Drawing.Point(9, 18)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(80, 145)
        Me.GroupBox34.TabIndex = 2
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Gancho"
        '
        'Gancho5DerRB
        '
        Me.Gancho5DerRB.AutoSize = True
        Me.Gancho5DerRB.Location = New System.Drawing.Point(6, 98)
        Me.Gancho5DerRB.Name = "Gancho5DerRB"
        Me.Gancho5DerRB.Size = New System.Drawing.Size(72, 17)
        Me.Gancho5DerRB.TabIndex = 8
        Me.Gancho5DerRB.TabStop = True
        Me.Gancho5DerRB.Text = "Mecánico"
        Me.Gancho5DerRB.UseVisualStyleBackColor = True
        '
        'Gancho4DerRB
        '
        Me.Gancho4DerRB.AutoSize = True
        Me.Gancho4DerRB.Location = New System.Drawing.Point(6, 77)
        Me.Gancho4DerRB.Name = "Gancho4DerRB"
        Me.Gancho4DerRB.Size = New System.Drawing.Size(61, 17)
        Me.Gancho4DerRB.TabIndex = 3
        Me.Gancho4DerRB.TabStop = True
        Me.Gancho4DerRB.Text = "Cabeza"
        Me.Gancho4DerRB.UseVisualStyleBackColor = True
        '
        'Gancho3DerRB
        '
        Me.Gancho3DerRB.AutoSize = True
        Me.Gancho3DerRB.Location = New System.Drawing.Point(6, 57)
        Me.Gancho3DerRB.Name = "Gancho3DerRB"
        Me.Gancho3DerRB.Size = New System.Drawing.Size(47, 17)
        Me.Gancho3DerRB.TabIndex = 2
        Me.Gancho3DerRB.TabStop = True
        Me.Gancho3DerRB.Text = "180°"
        Me.Gancho3DerRB.UseVisualStyleBackColor = True
        '
        'Gancho2DerRB
        '
        Me.Gancho2DerRB.AutoSize = True
        Me.Gancho2DerRB.Location = New System.Drawing.Point(6, 36)
        Me.Gancho2DerRB.Name = "Gancho2DerRB"
        Me.Gancho2DerRB.Size = New System.Drawing.Size(41, 17)
        Me.Gancho2DerRB.TabIndex = 1
        Me.Gancho2DerRB.TabStop = True
        Me.Gancho2DerRB.Text = "90°"
        Me.Gancho2DerRB.UseVisualStyleBackColor = True
        '
        'AnclarBeam2
        '
        Me.AnclarBeam2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AnclarBeam2.Location = New System.Drawing.Point(6, 119)
        Me.AnclarBeam2.Name = "AnclarBeam2"
        Me.AnclarBeam2.Size = New System.Drawing.Size(64, 20)
        Me.AnclarBeam2.TabIndex = 7
        Me.AnclarBeam2.Text = "Anclar"
        Me.AnclarBeam2.UseVisualStyleBackColor = True
        '
        'Gancho1DerRB
        '
        Me.Gancho1DerRB.AutoSize = True
        Me.Gancho1DerRB.Location = New System.Drawing.Point(6, 16)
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
        Me.Label69.Location = New System.Drawing.Point(96, 21)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(65, 13)
        Me.Label69.TabIndex = 15
        Me.Label69.Text = "Traslapo (m)"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.GroupBox24)
        Me.Panel2.Location = New System.Drawing.Point(6, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(170, 192)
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
        Me.GroupBox24.Size = New System.Drawing.Size(170, 192)
        Me.GroupBox24.TabIndex = 5
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Extremo izquierdo"
        '
        'Abscisa1
        '
        Me.Abscisa1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Abscisa1.DecimalPlaces = 2
        Me.Abscisa1.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Abscisa1.Location = New System.Drawing.Point(104, 165)
        Me.Abscisa1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Abscisa1.Name = "Abscisa1"
        Me.Abscisa1.Size = New System.Drawing.Size(53, 20)
        Me.Abscisa1.TabIndex = 11
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(54, 168)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(44, 13)
        Me.Label65.TabIndex = 10
        Me.Label65.Text = "Abscisa"
        '
        'MoverBeamIzq
        '
        Me.MoverBeamIzq.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoverBeamIzq.Location = New System.Drawing.Point(14, 87)
        Me.MoverBeamIzq.Name = "MoverBeamIzq"
        Me.MoverBeamIzq.Size = New System.Drawing.Size(50, 21)
        Me.MoverBeamIzq.TabIndex = 9
        Me.MoverBeamIzq.Text = "Mover"
        Me.MoverBeamIzq.UseVisualStyleBackColor = True
        '
        'AmpliarBeamIzq
        '
        Me.AmpliarBeamIzq.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AmpliarBeamIzq.Location = New System.Drawing.Point(14, 64)
        Me.AmpliarBeamIzq.Name = "AmpliarBeamIzq"
        Me.AmpliarBeamIzq.Size = New System.Drawing.Size(50, 21)
        Me.AmpliarBeamIzq.TabIndex = 8
        Me.AmpliarBeamIzq.Text = "Ampliar"
        Me.AmpliarBeamIzq.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AmpliarBeamIzq.UseVisualStyleBackColor = True
        '
        'LeftDataBeamTB
        '
        Me.LeftDataBeamTB.Location = New System.Drawing.Point(14, 42)
        Me.LeftDataBeamTB.Name = "LeftDataBeamTB"
        Me.LeftDataBeamTB.Size = New System.Drawing.Size(50, 20)
        Me.LeftDataBeamTB.TabIndex = 7
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.Gancho4IzqRB)
        Me.GroupBox33.Controls.Add(Me.Gancho3IzqRB)
        Me.GroupBox33.Controls.Add(Me.Gancho2IzqRB)
        Me.GroupBox33.Controls.Add(Me.Gancho1IzqRB)
        Me.GroupBox33.Controls.Add(Me.AnclarBeam1)
        Me.GroupBox33.Location = New System.Drawing.Point(77, 18)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(80, 130)
        Me.GroupBox33.TabIndex = 1
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Gancho"
        '
        'Gancho4IzqRB
        '
        Me.Gancho4IzqRB.AutoSize = True
        Me.Gancho4IzqRB.Location = New System.Drawing.Point(6, 78)
        Me.Gancho4IzqRB.Name = "Gancho4IzqRB"
        Me.Gancho4IzqRB.Size = New System.Drawing.Size(61, 17)
        Me.Gancho4IzqRB.TabIndex = 3
        Me.Gancho4IzqRB.TabStop = True
        Me.Gancho4IzqRB.Text = "Cabeza"
        Me.Gancho4IzqRB.UseVisualStyleBackColor = True
        '
        'Gancho3IzqRB
        '
        Me.Gancho3IzqRB.AutoSize = True
        Me.Gancho3IzqRB.Location = New System.Drawing.Point(6, 57)
        Me.Gancho3IzqRB.Name = "Gancho3IzqRB"
        Me.Gancho3IzqRB.Size = New System.Drawing.Size(47, 17)
        Me.Gancho3IzqRB.TabIndex = 2
        Me.Gancho3IzqRB.TabStop = True
        Me.Gancho3IzqRB.Text = "180°"
        Me.Gancho3IzqRB.UseVisualStyleBackColor = True
        '
        'Gancho2IzqRB
        '
        Me.Gancho2IzqRB.AutoSize = True
        Me.Gancho2IzqRB.Location = New System.Drawing.Point(6, 37)
        Me.Gancho2IzqRB.Name = "Gancho2IzqRB"
        Me.Gancho2IzqRB.Size = New System.Drawing.Size(41, 17)
        Me.Gancho2IzqRB.TabIndex = 1
        Me.Gancho2IzqRB.TabStop = True
        Me.Gancho2IzqRB.Text = "90°"
        Me.Gancho2IzqRB.UseVisualStyleBackColor = True
        '
        'Gancho1IzqRB
        '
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
        Me.AnclarBeam1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AnclarBeam1.Location = New System.Drawing.Point(6, 101)
        Me.AnclarBeam1.Name = "AnclarBeam1"
        Me.AnclarBeam1.Size = New System.Drawing.Size(67, 20)
        Me.AnclarBeam1.TabIndex = 6
        Me.AnclarBeam1.Text = "Anclar"
        Me.AnclarBeam1.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(8, 21)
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
        Me.Panel1.Controls.Add(Me.UseRLTorsionCB)
        Me.Panel1.Controls.Add(Me.InferiorRB)
        Me.Panel1.Controls.Add(Me.RenglonBeamUpDown)
        Me.Panel1.Controls.Add(Me.FilaRBeamUpDown)
        Me.Panel1.Controls.Add(Me.DuplicarBarra)
        Me.Panel1.Controls.Add(Me.BarraUD)
        Me.Panel1.Controls.Add(Me.EliminarBarra)
        Me.Panel1.Controls.Add(Me.CentrarBarra)
        Me.Panel1.Controls.Add(Me.CantidadUD)
        Me.Panel1.Controls.Add(Me.Label63)
        Me.Panel1.Controls.Add(Me.SuperiorRB)
        Me.Panel1.Controls.Add(Me.Label61)
        Me.Panel1.Controls.Add(Me.ModifyRLenghtBeam)
        Me.Panel1.Controls.Add(Me.ModifyLRight)
        Me.Panel1.Controls.Add(Me.ModifyLLeft)
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Controls.Add(Me.BarLenghtBeamTB)
        Me.Panel1.Controls.Add(Me.Label64)
        Me.Panel1.Controls.Add(Me.Label62)
        Me.Panel1.Location = New System.Drawing.Point(186, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(217, 193)
        Me.Panel1.TabIndex = 7
        '
        'RoundBeamBar
        '
        Me.RoundBeamBar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RoundBeamBar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RoundBeamBar.Image = CType(resources.GetObject("RoundBeamBar.Image"), System.Drawing.Image)
        Me.RoundBeamBar.Location = New System.Drawing.Point(153, 3)
        Me.RoundBeamBar.Name = "RoundBeamBar"
        Me.RoundBeamBar.Size = New System.Drawing.Size(30, 20)
        Me.RoundBeamBar.TabIndex = 23
        Me.RoundBeamBar.UseVisualStyleBackColor = True
        '
        'UseRLTorsionCB
        '
        Me.UseRLTorsionCB.AutoSize = True
        Me.UseRLTorsionCB.Location = New System.Drawing.Point(66, 143)
        Me.UseRLTorsionCB.Name = "UseRLTorsionCB"
        Me.UseRLTorsionCB.Size = New System.Drawing.Size(91, 17)
        Me.UseRLTorsionCB.TabIndex = 1
        Me.UseRLTorsionCB.Text = "Usar a torsión"
        Me.UseRLTorsionCB.UseVisualStyleBackColor = True
        '
        'InferiorRB
        '
        Me.InferiorRB.AutoSize = True
        Me.InferiorRB.Location = New System.Drawing.Point(119, 116)
        Me.InferiorRB.Name = "InferiorRB"
        Me.InferiorRB.Size = New System.Drawing.Size(57, 17)
        Me.InferiorRB.TabIndex = 18
        Me.InferiorRB.TabStop = True
        Me.InferiorRB.Text = "Inferior"
        Me.InferiorRB.UseVisualStyleBackColor = True
        '
        'RenglonBeamUpDown
        '
        Me.RenglonBeamUpDown.Location = New System.Drawing.Point(159, 84)
        Me.RenglonBeamUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RenglonBeamUpDown.Name = "RenglonBeamUpDown"
        Me.RenglonBeamUpDown.Size = New System.Drawing.Size(34, 20)
        Me.RenglonBeamUpDown.TabIndex = 22
        Me.RenglonBeamUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'FilaRBeamUpDown
        '
        Me.FilaRBeamUpDown.Location = New System.Drawing.Point(159, 58)
        Me.FilaRBeamUpDown.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.FilaRBeamUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FilaRBeamUpDown.Name = "FilaRBeamUpDown"
        Me.FilaRBeamUpDown.Size = New System.Drawing.Size(34, 20)
        Me.FilaRBeamUpDown.TabIndex = 21
        Me.FilaRBeamUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DuplicarBarra
        '
        Me.DuplicarBarra.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DuplicarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DuplicarBarra.Image = CType(resources.GetObject("DuplicarBarra.Image"), System.Drawing.Image)
        Me.DuplicarBarra.Location = New System.Drawing.Point(63, 166)
        Me.DuplicarBarra.Name = "DuplicarBarra"
        Me.DuplicarBarra.Size = New System.Drawing.Size(30, 20)
        Me.DuplicarBarra.TabIndex = 0
        Me.DuplicarBarra.UseVisualStyleBackColor = True
        '
        'BarraUD
        '
        Me.BarraUD.Location = New System.Drawing.Point(66, 82)
        Me.BarraUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BarraUD.Name = "BarraUD"
        Me.BarraUD.Size = New System.Drawing.Size(34, 20)
        Me.BarraUD.TabIndex = 20
        Me.BarraUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EliminarBarra
        '
        Me.EliminarBarra.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.EliminarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarBarra.Image = CType(resources.GetObject("EliminarBarra.Image"), System.Drawing.Image)
        Me.EliminarBarra.Location = New System.Drawing.Point(95, 166)
        Me.EliminarBarra.Name = "EliminarBarra"
        Me.EliminarBarra.Size = New System.Drawing.Size(30, 20)
        Me.EliminarBarra.TabIndex = 1
        Me.EliminarBarra.UseVisualStyleBackColor = True
        '
        'CentrarBarra
        '
        Me.CentrarBarra.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CentrarBarra.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CentrarBarra.Image = CType(resources.GetObject("CentrarBarra.Image"), System.Drawing.Image)
        Me.CentrarBarra.Location = New System.Drawing.Point(127, 166)
        Me.CentrarBarra.Name = "CentrarBarra"
        Me.CentrarBarra.Size = New System.Drawing.Size(30, 20)
        Me.CentrarBarra.TabIndex = 4
        Me.CentrarBarra.UseVisualStyleBackColor = True
        '
        'CantidadUD
        '
        Me.CantidadUD.Location = New System.Drawing.Point(66, 56)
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
        Me.Label63.Location = New System.Drawing.Point(126, 60)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(23, 13)
        Me.Label63.TabIndex = 14
        Me.Label63.Text = "Fila"
        '
        'SuperiorRB
        '
        Me.SuperiorRB.AutoSize = True
        Me.SuperiorRB.Location = New System.Drawing.Point(48, 116)
        Me.SuperiorRB.Name = "SuperiorRB"
        Me.SuperiorRB.Size = New System.Drawing.Size(64, 17)
        Me.SuperiorRB.TabIndex = 17
        Me.SuperiorRB.TabStop = True
        Me.SuperiorRB.Text = "Superior"
        Me.SuperiorRB.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(20, 84)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(42, 13)
        Me.Label61.TabIndex = 9
        Me.Label61.Text = "Barra #"
        '
        'ModifyRLenghtBeam
        '
        Me.ModifyRLenghtBeam.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyRLenghtBeam.Image = CType(resources.GetObject("ModifyRLenghtBeam.Image"), System.Drawing.Image)
        Me.ModifyRLenghtBeam.Location = New System.Drawing.Point(101, 28)
        Me.ModifyRLenghtBeam.Name = "ModifyRLenghtBeam"
        Me.ModifyRLenghtBeam.Size = New System.Drawing.Size(32, 18)
        Me.ModifyRLenghtBeam.TabIndex = 7
        Me.ModifyRLenghtBeam.UseVisualStyleBackColor = True
        '
        'ModifyLRight
        '
        Me.ModifyLRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyLRight.Image = CType(resources.GetObject("ModifyLRight.Image"), System.Drawing.Image)
        Me.ModifyLRight.Location = New System.Drawing.Point(139, 28)
        Me.ModifyLRight.Name = "ModifyLRight"
        Me.ModifyLRight.Size = New System.Drawing.Size(32, 18)
        Me.ModifyLRight.TabIndex = 6
        Me.ModifyLRight.UseVisualStyleBackColor = True
        '
        'ModifyLLeft
        '
        Me.ModifyLLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyLLeft.Image = CType(resources.GetObject("ModifyLLeft.Image"), System.Drawing.Image)
        Me.ModifyLLeft.Location = New System.Drawing.Point(63, 28)
        Me.ModifyLLeft.Name = "ModifyLLeft"
        Me.ModifyLLeft.Size = New System.Drawing.Size(32, 18)
        Me.ModifyLLeft.TabIndex = 5
        Me.ModifyLLeft.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(26, 6)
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
        Me.BarLenghtBeamTB.Size = New System.Drawing.Size(53, 20)
        Me.BarLenghtBeamTB.TabIndex = 2
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(106, 84)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(47, 13)
        Me.Label64.TabIndex = 16
        Me.Label64.Text = "Renglón"
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(19, 60)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(49, 13)
        Me.Label62.TabIndex = 11
        Me.Label62.Text = "Cantidad"
        '
        'BeamActualS
        '
        Me.BeamActualS.Controls.Add(Me.GroupBox36)
        Me.BeamActualS.Controls.Add(Me.GroupBox35)
        Me.BeamActualS.Location = New System.Drawing.Point(4, 19)
        Me.BeamActualS.Name = "BeamActualS"
        Me.BeamActualS.Padding = New System.Windows.Forms.Padding(3)
        Me.BeamActualS.Size = New System.Drawing.Size(596, 200)
        Me.BeamActualS.TabIndex = 6
        Me.BeamActualS.Text = "Estribos seleccionados"
        Me.BeamActualS.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox36.Controls.Add(Me.TorsionRbarTB)
        Me.GroupBox36.Controls.Add(Me.Label83)
        Me.GroupBox36.Controls.Add(Me.TorsionHelp)
        Me.GroupBox36.Controls.Add(Me.Label82)
        Me.GroupBox36.Controls.Add(Me.TorsionUD)
        Me.GroupBox36.Location = New System.Drawing.Point(362, 6)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(214, 192)
        Me.GroupBox36.TabIndex = 34
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "Aporte a torsión"
        '
        'TorsionRbarTB
        '
        Me.TorsionRbarTB.BackColor = System.Drawing.SystemColors.Control
        Me.TorsionRbarTB.Enabled = False
        Me.TorsionRbarTB.Location = New System.Drawing.Point(152, 90)
        Me.TorsionRbarTB.Name = "TorsionRbarTB"
        Me.TorsionRbarTB.Size = New System.Drawing.Size(48, 20)
        Me.TorsionRbarTB.TabIndex = 35
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(16, 88)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(122, 26)
        Me.Label83.TabIndex = 34
        Me.Label83.Text = "Acero longitudinal " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "adicional requerido (cm²)"
        '
        'TorsionHelp
        '
        Me.TorsionHelp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TorsionHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TorsionHelp.Location = New System.Drawing.Point(152, 125)
        Me.TorsionHelp.Name = "TorsionHelp"
        Me.TorsionHelp.Size = New System.Drawing.Size(48, 22)
        Me.TorsionHelp.TabIndex = 33
        Me.TorsionHelp.Text = "Ayuda"
        Me.TorsionHelp.UseVisualStyleBackColor = True
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(16, 37)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(116, 39)
        Me.Label82.TabIndex = 31
        Me.Label82.Text = "Porcentaje de refuerzo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a cortante destinado a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "resistir torsión"
        '
        'TorsionUD
        '
        Me.TorsionUD.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TorsionUD.Location = New System.Drawing.Point(152, 44)
        Me.TorsionUD.Name = "TorsionUD"
        Me.TorsionUD.Size = New System.Drawing.Size(48, 20)
        Me.TorsionUD.TabIndex = 32
        '
        'GroupBox35
        '
        Me.GroupBox35.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox35.Controls.Add(Me.Label84)
        Me.GroupBox35.Controls.Add(Me.Abscisa_EstribosUD)
        Me.GroupBox35.Controls.Add(Me.Label80)
        Me.GroupBox35.Controls.Add(Me.DuplicarEstribo)
        Me.GroupBox35.Controls.Add(Me.DiametroGanchosUD)
        Me.GroupBox35.Controls.Add(Me.EliminarEstribo)
        Me.GroupBox35.Controls.Add(Me.Label79)
        Me.GroupBox35.Controls.Add(Me.UbicarDER_estribo)
        Me.GroupBox35.Controls.Add(Me.Label81)
        Me.GroupBox35.Controls.Add(Me.UbicarIZQ_estribo)
        Me.GroupBox35.Controls.Add(Me.CentrarEstribos)
        Me.GroupBox35.Controls.Add(Me.Label78)
        Me.GroupBox35.Controls.Add(Me.RamasEstribosUD)
        Me.GroupBox35.Controls.Add(Me.Label76)
        Me.GroupBox35.Controls.Add(Me.Label77)
        Me.GroupBox35.Controls.Add(Me.TipoEstriboCB)
        Me.GroupBox35.Controls.Add(Me.SeparacionEstribosUD)
        Me.GroupBox35.Controls.Add(Me.CantidadEstribosUD)
        Me.GroupBox35.Controls.Add(Me.DiametroEstriboUD)
        Me.GroupBox35.Location = New System.Drawing.Point(17, 6)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(339, 192)
        Me.GroupBox35.TabIndex = 33
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Disposición de refuerzo"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(204, 115)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(61, 13)
        Me.Label84.TabIndex = 33
        Me.Label84.Text = "Abscisa (m)"
        '
        'Abscisa_EstribosUD
        '
        Me.Abscisa_EstribosUD.DecimalPlaces = 3
        Me.Abscisa_EstribosUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Abscisa_EstribosUD.Location = New System.Drawing.Point(266, 112)
        Me.Abscisa_EstribosUD.Minimum = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.Abscisa_EstribosUD.Name = "Abscisa_EstribosUD"
        Me.Abscisa_EstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.Abscisa_EstribosUD.TabIndex = 34
        Me.Abscisa_EstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(62, 28)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(49, 13)
        Me.Label80.TabIndex = 24
        Me.Label80.Text = "Cantidad"
        '
        'DuplicarEstribo
        '
        Me.DuplicarEstribo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DuplicarEstribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DuplicarEstribo.Image = CType(resources.GetObject("DuplicarEstribo.Image"), System.Drawing.Image)
        Me.DuplicarEstribo.Location = New System.Drawing.Point(261, 84)
        Me.DuplicarEstribo.Name = "DuplicarEstribo"
        Me.DuplicarEstribo.Size = New System.Drawing.Size(34, 20)
        Me.DuplicarEstribo.TabIndex = 10
        Me.DuplicarEstribo.UseVisualStyleBackColor = True
        '
        'DiametroGanchosUD
        '
        Me.DiametroGanchosUD.Location = New System.Drawing.Point(123, 123)
        Me.DiametroGanchosUD.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.DiametroGanchosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DiametroGanchosUD.Name = "DiametroGanchosUD"
        Me.DiametroGanchosUD.Size = New System.Drawing.Size(49, 20)
        Me.DiametroGanchosUD.TabIndex = 32
        Me.DiametroGanchosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'EliminarEstribo
        '
        Me.EliminarEstribo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.EliminarEstribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EliminarEstribo.Image = CType(resources.GetObject("EliminarEstribo.Image"), System.Drawing.Image)
        Me.EliminarEstribo.Location = New System.Drawing.Point(223, 84)
        Me.EliminarEstribo.Name = "EliminarEstribo"
        Me.EliminarEstribo.Size = New System.Drawing.Size(34, 20)
        Me.EliminarEstribo.TabIndex = 9
        Me.EliminarEstribo.UseVisualStyleBackColor = True
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(24, 76)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(90, 13)
        Me.Label79.TabIndex = 26
        Me.Label79.Text = "Número de ramas"
        '
        'UbicarDER_estribo
        '
        Me.UbicarDER_estribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UbicarDER_estribo.Image = CType(resources.GetObject("UbicarDER_estribo.Image"), System.Drawing.Image)
        Me.UbicarDER_estribo.Location = New System.Drawing.Point(282, 54)
        Me.UbicarDER_estribo.Name = "UbicarDER_estribo"
        Me.UbicarDER_estribo.Size = New System.Drawing.Size(32, 20)
        Me.UbicarDER_estribo.TabIndex = 8
        Me.UbicarDER_estribo.UseVisualStyleBackColor = True
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(8, 126)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(111, 13)
        Me.Label81.TabIndex = 31
        Me.Label81.Text = "Diámetro Ganchos (#)"
        '
        'UbicarIZQ_estribo
        '
        Me.UbicarIZQ_estribo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UbicarIZQ_estribo.Image = CType(resources.GetObject("UbicarIZQ_estribo.Image"), System.Drawing.Image)
        Me.UbicarIZQ_estribo.Location = New System.Drawing.Point(204, 54)
        Me.UbicarIZQ_estribo.Name = "UbicarIZQ_estribo"
        Me.UbicarIZQ_estribo.Size = New System.Drawing.Size(32, 20)
        Me.UbicarIZQ_estribo.TabIndex = 7
        Me.UbicarIZQ_estribo.UseVisualStyleBackColor = True
        '
        'CentrarEstribos
        '
        Me.CentrarEstribos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CentrarEstribos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CentrarEstribos.Image = CType(resources.GetObject("CentrarEstribos.Image"), System.Drawing.Image)
        Me.CentrarEstribos.Location = New System.Drawing.Point(242, 54)
        Me.CentrarEstribos.Name = "CentrarEstribos"
        Me.CentrarEstribos.Size = New System.Drawing.Size(34, 20)
        Me.CentrarEstribos.TabIndex = 5
        Me.CentrarEstribos.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(17, 101)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(100, 13)
        Me.Label78.TabIndex = 23
        Me.Label78.Text = "Diámetro Estribo (#)"
        '
        'RamasEstribosUD
        '
        Me.RamasEstribosUD.Location = New System.Drawing.Point(123, 73)
        Me.RamasEstribosUD.Name = "RamasEstribosUD"
        Me.RamasEstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.RamasEstribosUD.TabIndex = 30
        Me.RamasEstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(17, 155)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(77, 13)
        Me.Label76.TabIndex = 1
        Me.Label76.Text = "Tipo de estribo"
        Me.Label76.Visible = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(34, 52)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(78, 13)
        Me.Label77.TabIndex = 25
        Me.Label77.Text = "Separación (m)"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TipoEstriboCB
        '
        Me.TipoEstriboCB.FormattingEnabled = True
        Me.TipoEstriboCB.Items.AddRange(New Object() {"Borde", "Centro"})
        Me.TipoEstriboCB.Location = New System.Drawing.Point(100, 152)
        Me.TipoEstriboCB.Name = "TipoEstriboCB"
        Me.TipoEstriboCB.Size = New System.Drawing.Size(72, 21)
        Me.TipoEstriboCB.TabIndex = 0
        Me.TipoEstriboCB.Visible = False
        '
        'SeparacionEstribosUD
        '
        Me.SeparacionEstribosUD.DecimalPlaces = 3
        Me.SeparacionEstribosUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.SeparacionEstribosUD.Location = New System.Drawing.Point(123, 49)
        Me.SeparacionEstribosUD.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SeparacionEstribosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.SeparacionEstribosUD.Name = "SeparacionEstribosUD"
        Me.SeparacionEstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.SeparacionEstribosUD.TabIndex = 29
        Me.SeparacionEstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CantidadEstribosUD
        '
        Me.CantidadEstribosUD.Location = New System.Drawing.Point(123, 25)
        Me.CantidadEstribosUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CantidadEstribosUD.Name = "CantidadEstribosUD"
        Me.CantidadEstribosUD.Size = New System.Drawing.Size(49, 20)
        Me.CantidadEstribosUD.TabIndex = 27
        Me.CantidadEstribosUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DiametroEstriboUD
        '
        Me.DiametroEstriboUD.Location = New System.Drawing.Point(123, 98)
        Me.DiametroEstriboUD.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.DiametroEstriboUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DiametroEstriboUD.Name = "DiametroEstriboUD"
        Me.DiametroEstriboUD.Size = New System.Drawing.Size(49, 20)
        Me.DiametroEstriboUD.TabIndex = 28
        Me.DiametroEstriboUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BeamTools
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 226)
        Me.Controls.Add(Me.BeamMainTab)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BeamTools"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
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
        CType(Me.BarraUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CantidadUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BeamActualS.ResumeLayout(False)
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        CType(Me.TorsionUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        CType(Me.Abscisa_EstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiametroGanchosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RamasEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparacionEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CantidadEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiametroEstriboUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BeamMainTab As TabControl
    Friend WithEvents BeamGTab As TabPage
    Friend WithEvents CopyBeamGeom As Button
    Friend WithEvents RemoveSupport2 As Button
    Friend WithEvents RemoveSupport As Button
    Friend WithEvents MoveAxis As Button
    Friend WithEvents UpdateGeomLB As LinkLabel
    Friend WithEvents AddSpanLeft As Button
    Friend WithEvents RemoveSpan As Button
    Friend WithEvents AddSpanRight As Button
    Friend WithEvents BeamGeomDG As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents BeamActualR As TabPage
    Friend WithEvents Panel3 As Panel
    Friend WithEvents GroupBox25 As GroupBox
    Friend WithEvents Abscisa2 As NumericUpDown
    Friend WithEvents Label66 As Label
    Friend WithEvents MoverBeamDer As Button
    Friend WithEvents AmpliarBeamDer As Button
    Friend WithEvents RightDataBeamTB As TextBox
    Friend WithEvents GroupBox34 As GroupBox
    Friend WithEvents Gancho5DerRB As RadioButton
    Friend WithEvents Gancho4DerRB As RadioButton
    Friend WithEvents Gancho3DerRB As RadioButton
    Friend WithEvents Gancho2DerRB As RadioButton
    Friend WithEvents AnclarBeam2 As Button
    Friend WithEvents Gancho1DerRB As RadioButton
    Friend WithEvents Label69 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBox24 As GroupBox
    Friend WithEvents Abscisa1 As NumericUpDown
    Friend WithEvents Label65 As Label
    Friend WithEvents MoverBeamIzq As Button
    Friend WithEvents AmpliarBeamIzq As Button
    Friend WithEvents LeftDataBeamTB As TextBox
    Friend WithEvents GroupBox33 As GroupBox
    Friend WithEvents Gancho4IzqRB As RadioButton
    Friend WithEvents Gancho3IzqRB As RadioButton
    Friend WithEvents Gancho2IzqRB As RadioButton
    Friend WithEvents Gancho1IzqRB As RadioButton
    Friend WithEvents AnclarBeam1 As Button
    Friend WithEvents Label68 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RoundBeamBar As Button
    Friend WithEvents UseRLTorsionCB As CheckBox
    Friend WithEvents InferiorRB As RadioButton
    Friend WithEvents RenglonBeamUpDown As NumericUpDown
    Friend WithEvents FilaRBeamUpDown As NumericUpDown
    Friend WithEvents DuplicarBarra As Button
    Friend WithEvents BarraUD As NumericUpDown
    Friend WithEvents EliminarBarra As Button
    Friend WithEvents CentrarBarra As Button
    Friend WithEvents CantidadUD As NumericUpDown
    Friend WithEvents Label63 As Label
    Friend WithEvents SuperiorRB As RadioButton
    Friend WithEvents Label61 As Label
    Friend WithEvents ModifyRLenghtBeam As Button
    Friend WithEvents ModifyLRight As Button
    Friend WithEvents ModifyLLeft As Button
    Friend WithEvents Label58 As Label
    Friend WithEvents BarLenghtBeamTB As TextBox
    Friend WithEvents Label64 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents BeamActualS As TabPage
    Friend WithEvents GroupBox36 As GroupBox
    Friend WithEvents TorsionRbarTB As TextBox
    Friend WithEvents Label83 As Label
    Friend WithEvents TorsionHelp As Button
    Friend WithEvents Label82 As Label
    Friend WithEvents TorsionUD As NumericUpDown
    Friend WithEvents GroupBox35 As GroupBox
    Friend WithEvents Label84 As Label
    Friend WithEvents Abscisa_EstribosUD As NumericUpDown
    Friend WithEvents Label80 As Label
    Friend WithEvents DuplicarEstribo As Button
    Friend WithEvents DiametroGanchosUD As NumericUpDown
    Friend WithEvents EliminarEstribo As Button
    Friend WithEvents Label79 As Label
    Friend WithEvents UbicarDER_estribo As Button
    Friend WithEvents Label81 As Label
    Friend WithEvents UbicarIZQ_estribo As Button
    Friend WithEvents CentrarEstribos As Button
    Friend WithEvents Label78 As Label
    Friend WithEvents RamasEstribosUD As NumericUpDown
    Friend WithEvents Label76 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents TipoEstriboCB As ComboBox
    Friend WithEvents SeparacionEstribosUD As NumericUpDown
    Friend WithEvents CantidadEstribosUD As NumericUpDown
    Friend WithEvents DiametroEstriboUD As NumericUpDown
End Class
