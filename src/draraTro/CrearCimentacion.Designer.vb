<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CrearCimentacion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AplicarZ = New System.Windows.Forms.Button()
        Me.EliminarZ = New System.Windows.Forms.Button()
        Me.AgregarZ = New System.Windows.Forms.Button()
        Me.DGZ = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.AplicarC = New System.Windows.Forms.Button()
        Me.EliminarC = New System.Windows.Forms.Button()
        Me.AgregarC = New System.Windows.Forms.Button()
        Me.DGC = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.AplicarP = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.AlturaUD = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Actualizar = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PlantaEncepado = New draraTro.CustomPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ProfUD = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DiametroUD = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PilotesUD = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CoordPilotes = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LadosUD = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CoordLAdos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EliminarEncepado = New System.Windows.Forms.Button()
        Me.CrearEncepado = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboEncepados = New System.Windows.Forms.ComboBox()
        Me.MxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MyCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AxialCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DGZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.AlturaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ProfUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiametroUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PilotesUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordPilotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.LadosUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordLAdos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TabControl1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 373)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cimentaciones disponibles"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.ItemSize = New System.Drawing.Size(500, 15)
        Me.TabControl1.Location = New System.Drawing.Point(6, 13)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(10, 1)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(850, 354)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.AplicarZ)
        Me.TabPage1.Controls.Add(Me.EliminarZ)
        Me.TabPage1.Controls.Add(Me.AgregarZ)
        Me.TabPage1.Controls.Add(Me.DGZ)
        Me.TabPage1.Location = New System.Drawing.Point(4, 19)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(842, 331)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zapatas"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'AplicarZ
        '
        Me.AplicarZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AplicarZ.Location = New System.Drawing.Point(764, 302)
        Me.AplicarZ.Name = "AplicarZ"
        Me.AplicarZ.Size = New System.Drawing.Size(75, 23)
        Me.AplicarZ.TabIndex = 3
        Me.AplicarZ.Text = "Aplicar"
        Me.AplicarZ.UseVisualStyleBackColor = True
        '
        'EliminarZ
        '
        Me.EliminarZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EliminarZ.Location = New System.Drawing.Point(4, 302)
        Me.EliminarZ.Name = "EliminarZ"
        Me.EliminarZ.Size = New System.Drawing.Size(75, 23)
        Me.EliminarZ.TabIndex = 3
        Me.EliminarZ.Text = "Eliminar"
        Me.EliminarZ.UseVisualStyleBackColor = True
        '
        'AgregarZ
        '
        Me.AgregarZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AgregarZ.Location = New System.Drawing.Point(85, 302)
        Me.AgregarZ.Name = "AgregarZ"
        Me.AgregarZ.Size = New System.Drawing.Size(75, 23)
        Me.AgregarZ.TabIndex = 2
        Me.AgregarZ.Text = "Agregar"
        Me.AgregarZ.UseVisualStyleBackColor = True
        '
        'DGZ
        '
        Me.DGZ.AllowUserToAddRows = False
        Me.DGZ.AllowUserToDeleteRows = False
        Me.DGZ.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGZ.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGZ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MxCol, Me.MyCol, Me.AxialCol})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGZ.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGZ.EnableHeadersVisualStyles = False
        Me.DGZ.Location = New System.Drawing.Point(4, 3)
        Me.DGZ.Name = "DGZ"
        Me.DGZ.RowHeadersWidth = 50
        Me.DGZ.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGZ.Size = New System.Drawing.Size(835, 293)
        Me.DGZ.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.AplicarC)
        Me.TabPage2.Controls.Add(Me.EliminarC)
        Me.TabPage2.Controls.Add(Me.AgregarC)
        Me.TabPage2.Controls.Add(Me.DGC)
        Me.TabPage2.Location = New System.Drawing.Point(4, 19)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(842, 331)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Caissons"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'AplicarC
        '
        Me.AplicarC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AplicarC.Location = New System.Drawing.Point(764, 302)
        Me.AplicarC.Name = "AplicarC"
        Me.AplicarC.Size = New System.Drawing.Size(75, 23)
        Me.AplicarC.TabIndex = 7
        Me.AplicarC.Text = "Aplicar"
        Me.AplicarC.UseVisualStyleBackColor = True
        '
        'EliminarC
        '
        Me.EliminarC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EliminarC.Location = New System.Drawing.Point(4, 302)
        Me.EliminarC.Name = "EliminarC"
        Me.EliminarC.Size = New System.Drawing.Size(75, 23)
        Me.EliminarC.TabIndex = 6
        Me.EliminarC.Text = "Eliminar"
        Me.EliminarC.UseVisualStyleBackColor = True
        '
        'AgregarC
        '
        Me.AgregarC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AgregarC.Location = New System.Drawing.Point(85, 302)
        Me.AgregarC.Name = "AgregarC"
        Me.AgregarC.Size = New System.Drawing.Size(75, 23)
        Me.AgregarC.TabIndex = 5
        Me.AgregarC.Text = "Agregar"
        Me.AgregarC.UseVisualStyleBackColor = True
        '
        'DGC
        '
        Me.DGC.AllowUserToAddRows = False
        Me.DGC.AllowUserToDeleteRows = False
        Me.DGC.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Pf, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn4, Me.Lf, Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGC.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGC.EnableHeadersVisualStyles = False
        Me.DGC.Location = New System.Drawing.Point(4, 3)
        Me.DGC.Name = "DGC"
        Me.DGC.RowHeadersWidth = 50
        Me.DGC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGC.Size = New System.Drawing.Size(835, 293)
        Me.DGC.TabIndex = 4
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn1.HeaderText = "Presión admisible por punta (Pa) (tonf/m²)"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Pf
        '
        Me.Pf.HeaderText = "Esfuerzo admisible por fricción (Pf) (tonf/m²)"
        Me.Pf.Name = "Pf"
        Me.Pf.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Pf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn2.HeaderText = "Longitud total (m)"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn4.FillWeight = 90.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Diámetro del fuste (m)"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Lf
        '
        Me.Lf.HeaderText = "Longitud de fricción (m)"
        Me.Lf.Name = "Lf"
        Me.Lf.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Lf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn3.HeaderText = "Incremento de Pa y Pf para cargas dinámicas (%)"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.AplicarP)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Actualizar)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.EliminarEncepado)
        Me.TabPage3.Controls.Add(Me.CrearEncepado)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.ComboEncepados)
        Me.TabPage3.Location = New System.Drawing.Point(4, 19)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(842, 331)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Encepados con pilotes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'AplicarP
        '
        Me.AplicarP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AplicarP.Location = New System.Drawing.Point(764, 304)
        Me.AplicarP.Name = "AplicarP"
        Me.AplicarP.Size = New System.Drawing.Size(75, 23)
        Me.AplicarP.TabIndex = 13
        Me.AplicarP.Text = "Aplicar"
        Me.AplicarP.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.AlturaUD)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(137, 264)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(143, 63)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Geometría"
        '
        'AlturaUD
        '
        Me.AlturaUD.DecimalPlaces = 2
        Me.AlturaUD.Location = New System.Drawing.Point(84, 27)
        Me.AlturaUD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.AlturaUD.Minimum = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.AlturaUD.Name = "AlturaUD"
        Me.AlturaUD.Size = New System.Drawing.Size(53, 20)
        Me.AlturaUD.TabIndex = 10
        Me.AlturaUD.Value = New Decimal(New Integer() {125, 0, 0, 131072})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Altura del" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "encepado (m)"
        '
        'Actualizar
        '
        Me.Actualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Actualizar.Location = New System.Drawing.Point(6, 91)
        Me.Actualizar.Name = "Actualizar"
        Me.Actualizar.Size = New System.Drawing.Size(125, 23)
        Me.Actualizar.TabIndex = 11
        Me.Actualizar.Text = "Actualizar planta"
        Me.Actualizar.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PlantaEncepado)
        Me.GroupBox5.Location = New System.Drawing.Point(463, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 296)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Planta"
        '
        'PlantaEncepado
        '
        Me.PlantaEncepado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlantaEncepado.Location = New System.Drawing.Point(3, 16)
        Me.PlantaEncepado.Name = "PlantaEncepado"
        Me.PlantaEncepado.Size = New System.Drawing.Size(370, 277)
        Me.PlantaEncepado.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ProfUD)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.DiametroUD)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.PilotesUD)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.CoordPilotes)
        Me.GroupBox4.Location = New System.Drawing.Point(286, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(171, 321)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Coordenadas de los pilotes"
        '
        'ProfUD
        '
        Me.ProfUD.DecimalPlaces = 2
        Me.ProfUD.Location = New System.Drawing.Point(105, 287)
        Me.ProfUD.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ProfUD.Name = "ProfUD"
        Me.ProfUD.Size = New System.Drawing.Size(60, 20)
        Me.ProfUD.TabIndex = 15
        Me.ProfUD.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 284)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 26)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Profundidad " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de pilotes (m)"
        '
        'DiametroUD
        '
        Me.DiametroUD.DecimalPlaces = 2
        Me.DiametroUD.Location = New System.Drawing.Point(119, 258)
        Me.DiametroUD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.DiametroUD.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.DiametroUD.Name = "DiametroUD"
        Me.DiametroUD.Size = New System.Drawing.Size(46, 20)
        Me.DiametroUD.TabIndex = 12
        Me.DiametroUD.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 261)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Diámetro de pilotes (m)"
        '
        'PilotesUD
        '
        Me.PilotesUD.Location = New System.Drawing.Point(119, 232)
        Me.PilotesUD.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.PilotesUD.Name = "PilotesUD"
        Me.PilotesUD.Size = New System.Drawing.Size(46, 20)
        Me.PilotesUD.TabIndex = 10
        Me.PilotesUD.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(75, 236)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Pilotes"
        '
        'CoordPilotes
        '
        Me.CoordPilotes.AllowUserToAddRows = False
        Me.CoordPilotes.AllowUserToDeleteRows = False
        Me.CoordPilotes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CoordPilotes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.CoordPilotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CoordPilotes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CoordPilotes.DefaultCellStyle = DataGridViewCellStyle10
        Me.CoordPilotes.EnableHeadersVisualStyles = False
        Me.CoordPilotes.Location = New System.Drawing.Point(6, 16)
        Me.CoordPilotes.Name = "CoordPilotes"
        Me.CoordPilotes.RowHeadersVisible = False
        Me.CoordPilotes.RowHeadersWidth = 50
        Me.CoordPilotes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CoordPilotes.Size = New System.Drawing.Size(159, 211)
        Me.CoordPilotes.TabIndex = 6
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn7.HeaderText = "X (m)"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Y (m)"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LadosUD)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.CoordLAdos)
        Me.GroupBox3.Location = New System.Drawing.Point(137, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(143, 252)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Coordenadas de los vértices del encepado"
        '
        'LadosUD
        '
        Me.LadosUD.Location = New System.Drawing.Point(75, 223)
        Me.LadosUD.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.LadosUD.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.LadosUD.Name = "LadosUD"
        Me.LadosUD.Size = New System.Drawing.Size(62, 20)
        Me.LadosUD.TabIndex = 8
        Me.LadosUD.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 225)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Lados"
        '
        'CoordLAdos
        '
        Me.CoordLAdos.AllowUserToAddRows = False
        Me.CoordLAdos.AllowUserToDeleteRows = False
        Me.CoordLAdos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CoordLAdos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.CoordLAdos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CoordLAdos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CoordLAdos.DefaultCellStyle = DataGridViewCellStyle13
        Me.CoordLAdos.EnableHeadersVisualStyles = False
        Me.CoordLAdos.Location = New System.Drawing.Point(6, 28)
        Me.CoordLAdos.Name = "CoordLAdos"
        Me.CoordLAdos.RowHeadersVisible = False
        Me.CoordLAdos.RowHeadersWidth = 50
        Me.CoordLAdos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CoordLAdos.Size = New System.Drawing.Size(131, 189)
        Me.CoordLAdos.TabIndex = 6
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn5.HeaderText = "X (m)"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Y (m)"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EliminarEncepado
        '
        Me.EliminarEncepado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EliminarEncepado.Location = New System.Drawing.Point(6, 62)
        Me.EliminarEncepado.Name = "EliminarEncepado"
        Me.EliminarEncepado.Size = New System.Drawing.Size(125, 23)
        Me.EliminarEncepado.TabIndex = 5
        Me.EliminarEncepado.Text = "Eliminar actual"
        Me.EliminarEncepado.UseVisualStyleBackColor = True
        '
        'CrearEncepado
        '
        Me.CrearEncepado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CrearEncepado.Location = New System.Drawing.Point(6, 33)
        Me.CrearEncepado.Name = "CrearEncepado"
        Me.CrearEncepado.Size = New System.Drawing.Size(125, 23)
        Me.CrearEncepado.TabIndex = 4
        Me.CrearEncepado.Text = "Crear nuevo"
        Me.CrearEncepado.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 26)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Encepado" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "actual"
        '
        'ComboEncepados
        '
        Me.ComboEncepados.FormattingEnabled = True
        Me.ComboEncepados.Location = New System.Drawing.Point(65, 6)
        Me.ComboEncepados.Name = "ComboEncepados"
        Me.ComboEncepados.Size = New System.Drawing.Size(66, 21)
        Me.ComboEncepados.TabIndex = 0
        '
        'MxCol
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.MxCol.DefaultCellStyle = DataGridViewCellStyle15
        Me.MxCol.HeaderText = "Presión admisible del suelo (Pa) (tonf/m²)"
        Me.MxCol.Name = "MxCol"
        Me.MxCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MxCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MyCol
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.MyCol.DefaultCellStyle = DataGridViewCellStyle16
        Me.MyCol.HeaderText = "Profundidad de desplante (m)"
        Me.MyCol.Name = "MyCol"
        Me.MyCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MyCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AxialCol
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.AxialCol.DefaultCellStyle = DataGridViewCellStyle17
        Me.AxialCol.HeaderText = "Incremento de Pa para cargas dinámicas (%)"
        Me.AxialCol.Name = "AxialCol"
        Me.AxialCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AxialCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CrearCimentacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(886, 392)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CrearCimentacion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crear cimentacion"
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DGZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DGC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.AlturaUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ProfUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiametroUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PilotesUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordPilotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.LadosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordLAdos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents DGZ As DataGridView
    Friend WithEvents EliminarZ As Button
    Friend WithEvents AgregarZ As Button
    Friend WithEvents EliminarC As Button
    Friend WithEvents AgregarC As Button
    Friend WithEvents DGC As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents Pf As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents Lf As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboEncepados As ComboBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents PlantaEncepado As CustomPanel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents CoordPilotes As DataGridView
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents CoordLAdos As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents EliminarEncepado As Button
    Friend WithEvents CrearEncepado As Button
    Friend WithEvents Actualizar As Button
    Friend WithEvents PilotesUD As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents LadosUD As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents AplicarZ As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents AlturaUD As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents AplicarC As Button
    Friend WithEvents AplicarP As Button
    Friend WithEvents DiametroUD As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents ProfUD As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents MxCol As DataGridViewTextBoxColumn
    Friend WithEvents MyCol As DataGridViewTextBoxColumn
    Friend WithEvents AxialCol As DataGridViewTextBoxColumn
End Class
