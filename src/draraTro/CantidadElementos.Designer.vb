Partial Class CantidadElementos
  Inherits System.Windows.Forms.Form

  'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
  'Se puede modificar usando el Diseñador de Windows Forms.  
  'No lo modifique con el editor de código.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CantidadElementos))
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.DG1 = New System.Windows.Forms.DataGridView()
    Me.Piso1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Columna = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.EJELOCAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.C = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DIAM = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.LONGIT = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Conv_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.C_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.FIG = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DG2 = New System.Windows.Forms.DataGridView()
    Me.Piso2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.CANT = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DIAM_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.LONG_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.CONV = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.A__ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.B__ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.C__ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
    Me.ExportarAAlvenexQtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ExportarPisoAAlvenexQTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PisoAQT = New System.Windows.Forms.ToolStripComboBox()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
    Me.LosetaAcompresion = New System.Windows.Forms.ToolStripMenuItem()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.TextPanel = New System.Windows.Forms.Panel()
    Me.GroupBox4 = New System.Windows.Forms.GroupBox()
    Me.DG_CONCRETO = New System.Windows.Forms.DataGridView()
    Me.Piso_Concreto = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    CType(Me.DG1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DG2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ToolStrip1.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    CType(Me.DG_CONCRETO, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'DG1
    '
    Me.DG1.AllowUserToAddRows = False
    Me.DG1.AllowUserToDeleteRows = False
    Me.DG1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.DG1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.DG1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DG1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Piso1, Me.Columna, Me.Column1, Me.EJELOCAL, Me.C, Me.DIAM, Me.LONGIT, Me.Conv_, Me.C_, Me.FIG})
    Me.DG1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DG1.Location = New System.Drawing.Point(3, 16)
    Me.DG1.Name = "DG1"
    Me.DG1.RowHeadersVisible = False
    Me.DG1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.DG1.Size = New System.Drawing.Size(414, 387)
    Me.DG1.TabIndex = 3
    '
    'Piso1
    '
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
    Me.Piso1.DefaultCellStyle = DataGridViewCellStyle1
    Me.Piso1.FillWeight = 50.0!
    Me.Piso1.HeaderText = "Piso"
    Me.Piso1.Name = "Piso1"
    Me.Piso1.ReadOnly = True
    Me.Piso1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'Columna
    '
    DataGridViewCellStyle2.BackColor = System.Drawing.Color.Silver
    Me.Columna.DefaultCellStyle = DataGridViewCellStyle2
    Me.Columna.HeaderText = "Elemento"
    Me.Columna.Name = "Columna"
    Me.Columna.ReadOnly = True
    Me.Columna.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'Column1
    '
    Me.Column1.HeaderText = "Refuerzo"
    Me.Column1.Name = "Column1"
    Me.Column1.ReadOnly = True
    Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'EJELOCAL
    '
    Me.EJELOCAL.HeaderText = "Peso (kg)"
    Me.EJELOCAL.Name = "EJELOCAL"
    Me.EJELOCAL.ReadOnly = True
    Me.EJELOCAL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'C
    '
    Me.C.HeaderText = "CANT"
    Me.C.Name = "C"
    Me.C.Visible = False
    '
    'DIAM
    '
    Me.DIAM.HeaderText = "DIAM"
    Me.DIAM.Name = "DIAM"
    Me.DIAM.Visible = False
    '
    'LONGIT
    '
    Me.LONGIT.HeaderText = "LONG"
    Me.LONGIT.Name = "LONGIT"
    Me.LONGIT.Visible = False
    '
    'Conv_
    '
    Me.Conv_.HeaderText = "CONV"
    Me.Conv_.Name = "Conv_"
    Me.Conv_.Visible = False
    '
    'C_
    '
    Me.C_.HeaderText = "C"
    Me.C_.Name = "C_"
    Me.C_.Visible = False
    '
    'FIG
    '
    Me.FIG.HeaderText = "FIG"
    Me.FIG.Name = "FIG"
    Me.FIG.Visible = False
    '
    'DG2
    '
    Me.DG2.AllowUserToAddRows = False
    Me.DG2.AllowUserToDeleteRows = False
    Me.DG2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.DG2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.DG2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DG2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Piso2, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.CANT, Me.DIAM_, Me.LONG_, Me.CONV, Me.A__, Me.B__, Me.C__})
    Me.DG2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DG2.Location = New System.Drawing.Point(3, 16)
    Me.DG2.Name = "DG2"
    Me.DG2.RowHeadersVisible = False
    Me.DG2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.DG2.Size = New System.Drawing.Size(414, 387)
    Me.DG2.TabIndex = 4
    '
    'Piso2
    '
    DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
    Me.Piso2.DefaultCellStyle = DataGridViewCellStyle3
    Me.Piso2.FillWeight = 50.0!
    Me.Piso2.HeaderText = "Piso"
    Me.Piso2.Name = "Piso2"
    Me.Piso2.ReadOnly = True
    Me.Piso2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'DataGridViewTextBoxColumn1
    '
    DataGridViewCellStyle4.BackColor = System.Drawing.Color.Silver
    Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
    Me.DataGridViewTextBoxColumn1.FillWeight = 50.0!
    Me.DataGridViewTextBoxColumn1.HeaderText = "Elemento"
    Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
    Me.DataGridViewTextBoxColumn1.ReadOnly = True
    Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'DataGridViewTextBoxColumn2
    '
    Me.DataGridViewTextBoxColumn2.FillWeight = 120.0!
    Me.DataGridViewTextBoxColumn2.HeaderText = "Refuerzo"
    Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
    Me.DataGridViewTextBoxColumn2.ReadOnly = True
    Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'DataGridViewTextBoxColumn3
    '
    Me.DataGridViewTextBoxColumn3.FillWeight = 70.0!
    Me.DataGridViewTextBoxColumn3.HeaderText = "Peso (kg)"
    Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
    Me.DataGridViewTextBoxColumn3.ReadOnly = True
    Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'CANT
    '
    Me.CANT.HeaderText = "CANT"
    Me.CANT.Name = "CANT"
    Me.CANT.Visible = False
    '
    'DIAM_
    '
    Me.DIAM_.HeaderText = "DIAM"
    Me.DIAM_.Name = "DIAM_"
    Me.DIAM_.Visible = False
    '
    'LONG_
    '
    Me.LONG_.HeaderText = "LONG"
    Me.LONG_.Name = "LONG_"
    Me.LONG_.Visible = False
    '
    'CONV
    '
    Me.CONV.HeaderText = "CONV"
    Me.CONV.Name = "CONV"
    Me.CONV.Visible = False
    '
    'A__
    '
    Me.A__.HeaderText = "A"
    Me.A__.Name = "A__"
    Me.A__.Visible = False
    '
    'B__
    '
    Me.B__.HeaderText = "B"
    Me.B__.Name = "B__"
    Me.B__.Visible = False
    '
    'C__
    '
    Me.C__.HeaderText = "C"
    Me.C__.Name = "C__"
    Me.C__.Visible = False
    '
    'ToolStrip1
    '
    Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripSeparator1, Me.ToolStripDropDownButton3})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.Size = New System.Drawing.Size(1126, 25)
    Me.ToolStrip1.TabIndex = 5
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'ToolStripDropDownButton1
    '
    Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarAAlvenexQtToolStripMenuItem, Me.ExportarPisoAAlvenexQTToolStripMenuItem})
    Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
    Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
    Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(64, 22)
    Me.ToolStripDropDownButton1.Text = "Exportar"
    '
    'ExportarAAlvenexQtToolStripMenuItem
    '
    Me.ExportarAAlvenexQtToolStripMenuItem.Name = "ExportarAAlvenexQtToolStripMenuItem"
    Me.ExportarAAlvenexQtToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
    Me.ExportarAAlvenexQtToolStripMenuItem.Text = "Exportar todo a alvenex qT"
    '
    'ExportarPisoAAlvenexQTToolStripMenuItem
    '
    Me.ExportarPisoAAlvenexQTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PisoAQT})
    Me.ExportarPisoAAlvenexQTToolStripMenuItem.Name = "ExportarPisoAAlvenexQTToolStripMenuItem"
    Me.ExportarPisoAAlvenexQTToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
    Me.ExportarPisoAAlvenexQTToolStripMenuItem.Text = "Exportar piso a alvenex qT"
    '
    'PisoAQT
    '
    Me.PisoAQT.Name = "PisoAQT"
    Me.PisoAQT.Size = New System.Drawing.Size(121, 23)
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
    '
    'ToolStripDropDownButton3
    '
    Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LosetaAcompresion})
    Me.ToolStripDropDownButton3.Image = CType(resources.GetObject("ToolStripDropDownButton3.Image"), System.Drawing.Image)
    Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
    Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(133, 22)
    Me.ToolStripDropDownButton3.Text = "Volumen de concreto"
    '
    'LosetaAcompresion
    '
    Me.LosetaAcompresion.Name = "LosetaAcompresion"
    Me.LosetaAcompresion.Size = New System.Drawing.Size(199, 22)
    Me.LosetaAcompresion.Text = "Definir losa de concreto"
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.DG1)
    Me.GroupBox1.Location = New System.Drawing.Point(2, 28)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(420, 406)
    Me.GroupBox1.TabIndex = 6
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Refuerzo longitudinal"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.DG2)
    Me.GroupBox2.Location = New System.Drawing.Point(428, 28)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(420, 406)
    Me.GroupBox2.TabIndex = 7
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Refuerzo transversal, suplementario y mallas"
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.TextPanel)
    Me.GroupBox3.Location = New System.Drawing.Point(851, 28)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(271, 406)
    Me.GroupBox3.TabIndex = 8
    Me.GroupBox3.TabStop = False
    Me.GroupBox3.Text = "Figura"
    '
    'TextPanel
    '
    Me.TextPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
    Me.TextPanel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TextPanel.Location = New System.Drawing.Point(3, 16)
    Me.TextPanel.Name = "TextPanel"
    Me.TextPanel.Size = New System.Drawing.Size(265, 387)
    Me.TextPanel.TabIndex = 0
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.DG_CONCRETO)
    Me.GroupBox4.Location = New System.Drawing.Point(2, 437)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(1120, 250)
    Me.GroupBox4.TabIndex = 9
    Me.GroupBox4.TabStop = False
    Me.GroupBox4.Text = "Volumen de concreto"
    '
    'DG_CONCRETO
    '
    Me.DG_CONCRETO.AllowUserToAddRows = False
    Me.DG_CONCRETO.AllowUserToDeleteRows = False
    Me.DG_CONCRETO.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.DG_CONCRETO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.DG_CONCRETO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DG_CONCRETO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Piso_Concreto, Me.DataGridViewTextBoxColumn5})
    Me.DG_CONCRETO.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DG_CONCRETO.Location = New System.Drawing.Point(3, 16)
    Me.DG_CONCRETO.Name = "DG_CONCRETO"
    Me.DG_CONCRETO.RowHeadersVisible = False
    Me.DG_CONCRETO.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.DG_CONCRETO.Size = New System.Drawing.Size(1114, 231)
    Me.DG_CONCRETO.TabIndex = 4
    '
    'Piso_Concreto
    '
    DataGridViewCellStyle5.BackColor = System.Drawing.Color.Silver
    Me.Piso_Concreto.DefaultCellStyle = DataGridViewCellStyle5
    Me.Piso_Concreto.FillWeight = 50.0!
    Me.Piso_Concreto.HeaderText = "Piso"
    Me.Piso_Concreto.Name = "Piso_Concreto"
    Me.Piso_Concreto.ReadOnly = True
    Me.Piso_Concreto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'DataGridViewTextBoxColumn5
    '
    DataGridViewCellStyle6.BackColor = System.Drawing.Color.Silver
    Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle6
    Me.DataGridViewTextBoxColumn5.HeaderText = "Elemento"
    Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
    Me.DataGridViewTextBoxColumn5.ReadOnly = True
    Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'CantidadElementos
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(1126, 691)
    Me.Controls.Add(Me.GroupBox4)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.ToolStrip1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(1142, 730)
    Me.Name = "CantidadElementos"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    CType(Me.DG1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DG2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox4.ResumeLayout(False)
    CType(Me.DG_CONCRETO, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents DG1 As DataGridView
  Friend WithEvents DG2 As DataGridView
  Friend WithEvents ToolStrip1 As ToolStrip
  Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
  Friend WithEvents ExportarAAlvenexQtToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents ExportarPisoAAlvenexQTToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents PisoAQT As ToolStripComboBox
  Friend WithEvents Piso1 As DataGridViewTextBoxColumn
  Friend WithEvents Columna As DataGridViewTextBoxColumn
  Friend WithEvents Column1 As DataGridViewTextBoxColumn
  Friend WithEvents EJELOCAL As DataGridViewTextBoxColumn
  Friend WithEvents C As DataGridViewTextBoxColumn
  Friend WithEvents DIAM As DataGridViewTextBoxColumn
  Friend WithEvents LONGIT As DataGridViewTextBoxColumn
  Friend WithEvents Conv_ As DataGridViewTextBoxColumn
  Friend WithEvents C_ As DataGridViewTextBoxColumn
  Friend WithEvents FIG As DataGridViewTextBoxColumn
  Friend WithEvents Piso2 As DataGridViewTextBoxColumn
  Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
  Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
  Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
  Friend WithEvents CANT As DataGridViewTextBoxColumn
  Friend WithEvents DIAM_ As DataGridViewTextBoxColumn
End Class
