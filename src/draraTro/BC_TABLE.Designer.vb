<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BC_TABLE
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ResultsDGTop = New System.Windows.Forms.DataGridView()
        Me.Piso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Combo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VcCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acero2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VnCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VnY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VpY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Phi1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Phi2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CV1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CV2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.No_BC = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentoWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TablaDeMSExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.No_BC2 = New System.Windows.Forms.ListBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ResultsDGTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ResultsDGTop)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(937, 355)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos de diseño"
        '
        'ResultsDGTop
        '
        Me.ResultsDGTop.AllowUserToAddRows = False
        Me.ResultsDGTop.AllowUserToDeleteRows = False
        Me.ResultsDGTop.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsDGTop.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.ResultsDGTop.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsDGTop.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Piso, Me.Combo, Me.VcCol, Me.Acero, Me.Acero2, Me.VnCol, Me.VnY, Me.Vp, Me.VpY, Me.Phi1, Me.Phi2, Me.Column1, Me.Column4, Me.Column5, Me.Column2, Me.Column3, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.CV1, Me.CV2})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResultsDGTop.DefaultCellStyle = DataGridViewCellStyle6
        Me.ResultsDGTop.EnableHeadersVisualStyles = False
        Me.ResultsDGTop.Location = New System.Drawing.Point(6, 19)
        Me.ResultsDGTop.Name = "ResultsDGTop"
        Me.ResultsDGTop.ReadOnly = True
        Me.ResultsDGTop.RowHeadersWidth = 40
        Me.ResultsDGTop.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ResultsDGTop.Size = New System.Drawing.Size(925, 330)
        Me.ResultsDGTop.TabIndex = 1
        '
        'Piso
        '
        Me.Piso.FillWeight = 45.0!
        Me.Piso.HeaderText = "Nudo"
        Me.Piso.Name = "Piso"
        Me.Piso.ReadOnly = True
        Me.Piso.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Piso.Width = 39
        '
        'Combo
        '
        Me.Combo.FillWeight = 45.0!
        Me.Combo.HeaderText = "Piso"
        Me.Combo.Name = "Combo"
        Me.Combo.ReadOnly = True
        Me.Combo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Combo.Width = 33
        '
        'VcCol
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.VcCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.VcCol.FillWeight = 35.61573!
        Me.VcCol.HeaderText = "Vigas que llegan al nodo"
        Me.VcCol.Name = "VcCol"
        Me.VcCol.ReadOnly = True
        Me.VcCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VcCol.Width = 71
        '
        'Acero
        '
        Me.Acero.HeaderText = "Acero superior de vigas (cm²)"
        Me.Acero.Name = "Acero"
        Me.Acero.ReadOnly = True
        Me.Acero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Acero.Width = 76
        '
        'Acero2
        '
        Me.Acero2.HeaderText = "Acero inferior de vigas (cm²)"
        Me.Acero2.Name = "Acero2"
        Me.Acero2.ReadOnly = True
        Me.Acero2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Acero2.Width = 71
        '
        'VnCol
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.VnCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.VnCol.FillWeight = 35.61573!
        Me.VnCol.HeaderText = "Angulos de llegada (°)"
        Me.VnCol.Name = "VnCol"
        Me.VnCol.ReadOnly = True
        Me.VnCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VnCol.Width = 62
        '
        'VnY
        '
        Me.VnY.FillWeight = 44.51966!
        Me.VnY.HeaderText = "ΣMx (global) horario (ton-m)"
        Me.VnY.Name = "VnY"
        Me.VnY.ReadOnly = True
        Me.VnY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VnY.Width = 72
        '
        'Vp
        '
        Me.Vp.FillWeight = 44.51966!
        Me.Vp.HeaderText = "ΣMx (global) antihorario (ton-m)"
        Me.Vp.Name = "Vp"
        Me.Vp.ReadOnly = True
        Me.Vp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Vp.Width = 87
        '
        'VpY
        '
        Me.VpY.FillWeight = 44.51966!
        Me.VpY.HeaderText = "ΣMy (global) horario (ton-m)"
        Me.VpY.Name = "VpY"
        Me.VpY.ReadOnly = True
        Me.VpY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VpY.Width = 72
        '
        'Phi1
        '
        Me.Phi1.FillWeight = 44.51966!
        Me.Phi1.HeaderText = "ΣMy (global) antihorario (ton-m)"
        Me.Phi1.Name = "Phi1"
        Me.Phi1.ReadOnly = True
        Me.Phi1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Phi1.Width = 87
        '
        'Phi2
        '
        Me.Phi2.FillWeight = 44.51966!
        Me.Phi2.HeaderText = "Carga axial max. Bajo el nudo (ton)"
        Me.Phi2.Name = "Phi2"
        Me.Phi2.ReadOnly = True
        Me.Phi2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Phi2.Width = 86
        '
        'Column1
        '
        Me.Column1.FillWeight = 44.51966!
        Me.Column1.HeaderText = "Carga axial min. Bajo el nudo (ton)"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 86
        '
        'Column4
        '
        Me.Column4.HeaderText = "Carga axial max. Sobre el nudo (ton)"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 72
        '
        'Column5
        '
        Me.Column5.HeaderText = "Carga axial min. Sobre el nudo (ton)"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 81
        '
        'Column2
        '
        Me.Column2.HeaderText = "Momento de vigas al rededor del eje 1 (ton-m)"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 93
        '
        'Column3
        '
        Me.Column3.HeaderText = "Momento de vigas al rededor del eje 2 (ton-m)"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 93
        '
        'Column6
        '
        Me.Column6.HeaderText = "Momento de columna al rededor del eje 1 bajo el nudo (ton-m) "
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 116
        '
        'Column7
        '
        Me.Column7.HeaderText = "Momento de columna al rededor del eje 1 sobre el nudo (ton-m)"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 122
        '
        'Column8
        '
        Me.Column8.HeaderText = "Momento de columna al rededor del eje 2 bajo el nudo (ton-m)"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 116
        '
        'Column9
        '
        Me.Column9.HeaderText = "Momento de columna al rededor del eje 2 sobre el nudo (ton-m)"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 122
        '
        'CV1
        '
        Me.CV1.HeaderText = "C/V X"
        Me.CV1.Name = "CV1"
        Me.CV1.ReadOnly = True
        Me.CV1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CV1.Width = 32
        '
        'CV2
        '
        Me.CV2.HeaderText = "C/V Y"
        Me.CV2.Name = "CV2"
        Me.CV2.ReadOnly = True
        Me.CV2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CV2.Width = 32
        '
        'No_BC
        '
        Me.No_BC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.No_BC.FormattingEnabled = True
        Me.No_BC.Location = New System.Drawing.Point(3, 16)
        Me.No_BC.Name = "No_BC"
        Me.No_BC.Size = New System.Drawing.Size(463, 66)
        Me.No_BC.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.No_BC)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 388)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(469, 85)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Columnas sin solicitaciones columna fuerte-viga débil disponible"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(962, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentoWordToolStripMenuItem, Me.TablaDeMSExcelToolStripMenuItem})
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.ExportarToolStripMenuItem.Text = "Exportar"
        '
        'DocumentoWordToolStripMenuItem
        '
        Me.DocumentoWordToolStripMenuItem.Name = "DocumentoWordToolStripMenuItem"
        Me.DocumentoWordToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.DocumentoWordToolStripMenuItem.Text = "Documento MS Word"
        '
        'TablaDeMSExcelToolStripMenuItem
        '
        Me.TablaDeMSExcelToolStripMenuItem.Name = "TablaDeMSExcelToolStripMenuItem"
        Me.TablaDeMSExcelToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.TablaDeMSExcelToolStripMenuItem.Text = "Tabla de MS Excel"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.No_BC2)
        Me.GroupBox3.Location = New System.Drawing.Point(484, 388)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(465, 85)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Columnas que no cumplen requisito"
        '
        'No_BC2
        '
        Me.No_BC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.No_BC2.FormattingEnabled = True
        Me.No_BC2.Location = New System.Drawing.Point(3, 16)
        Me.No_BC2.Name = "No_BC2"
        Me.No_BC2.Size = New System.Drawing.Size(459, 66)
        Me.No_BC2.TabIndex = 4
        '
        'BC_TABLE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(962, 482)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BC_TABLE"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solicitaciones Columna fuerte - Viga débil"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ResultsDGTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ResultsDGTop As DataGridView
    Friend WithEvents No_BC As ListBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ExportarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DocumentoWordToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TablaDeMSExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Piso As DataGridViewTextBoxColumn
    Friend WithEvents Combo As DataGridViewTextBoxColumn
    Friend WithEvents VcCol As DataGridViewTextBoxColumn
    Friend WithEvents Acero As DataGridViewTextBoxColumn
    Friend WithEvents Acero2 As DataGridViewTextBoxColumn
    Friend WithEvents VnCol As DataGridViewTextBoxColumn
    Friend WithEvents VnY As DataGridViewTextBoxColumn
    Friend WithEvents Vp As DataGridViewTextBoxColumn
    Friend WithEvents VpY As DataGridViewTextBoxColumn
    Friend WithEvents Phi1 As DataGridViewTextBoxColumn
    Friend WithEvents Phi2 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents CV1 As DataGridViewTextBoxColumn
    Friend WithEvents CV2 As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents No_BC2 As ListBox
End Class
