<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RESULTS_ID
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Combos = New System.Windows.Forms.Button()
        Me.UnitsLB = New System.Windows.Forms.Label()
        Me.ResultsDG = New System.Windows.Forms.DataGridView()
        Me.VcCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DCCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SigmaMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FCrelation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mmax1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mmax2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ResultsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Combos)
        Me.GroupBox2.Controls.Add(Me.UnitsLB)
        Me.GroupBox2.Controls.Add(Me.ResultsDG)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(503, 310)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Combos."
        '
        'Combos
        '
        Me.Combos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Combos.Location = New System.Drawing.Point(421, 280)
        Me.Combos.Name = "Combos"
        Me.Combos.Size = New System.Drawing.Size(75, 24)
        Me.Combos.TabIndex = 8
        Me.Combos.Text = "Combos..."
        Me.Combos.UseVisualStyleBackColor = True
        '
        'UnitsLB
        '
        Me.UnitsLB.AutoSize = True
        Me.UnitsLB.Location = New System.Drawing.Point(6, 287)
        Me.UnitsLB.Name = "UnitsLB"
        Me.UnitsLB.Size = New System.Drawing.Size(31, 13)
        Me.UnitsLB.TabIndex = 7
        Me.UnitsLB.Text = "Units"
        '
        'ResultsDG
        '
        Me.ResultsDG.AllowUserToAddRows = False
        Me.ResultsDG.AllowUserToDeleteRows = False
        Me.ResultsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResultsDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResultsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VcCol, Me.CCol, Me.DCCol, Me.SigmaMax, Me.FCrelation, Me.Mmax1, Me.Mmax2})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResultsDG.DefaultCellStyle = DataGridViewCellStyle2
        Me.ResultsDG.EnableHeadersVisualStyles = False
        Me.ResultsDG.Location = New System.Drawing.Point(6, 19)
        Me.ResultsDG.Name = "ResultsDG"
        Me.ResultsDG.ReadOnly = True
        Me.ResultsDG.RowHeadersWidth = 50
        Me.ResultsDG.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ResultsDG.Size = New System.Drawing.Size(490, 255)
        Me.ResultsDG.TabIndex = 0
        '
        'VcCol
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.VcCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.VcCol.FillWeight = 80.0!
        Me.VcCol.HeaderText = "Vc"
        Me.VcCol.Name = "VcCol"
        Me.VcCol.ReadOnly = True
        Me.VcCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.VcCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CCol
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.CCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.CCol.FillWeight = 80.0!
        Me.CCol.HeaderText = "C"
        Me.CCol.Name = "CCol"
        Me.CCol.ReadOnly = True
        Me.CCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DCCol
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DCCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.DCCol.FillWeight = 80.0!
        Me.DCCol.HeaderText = "D/C"
        Me.DCCol.Name = "DCCol"
        Me.DCCol.ReadOnly = True
        Me.DCCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DCCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SigmaMax
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.SigmaMax.DefaultCellStyle = DataGridViewCellStyle6
        Me.SigmaMax.FillWeight = 80.0!
        Me.SigmaMax.HeaderText = "σ max"
        Me.SigmaMax.Name = "SigmaMax"
        Me.SigmaMax.ReadOnly = True
        Me.SigmaMax.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SigmaMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FCrelation
        '
        Me.FCrelation.FillWeight = 80.0!
        Me.FCrelation.HeaderText = "F'c/σ"
        Me.FCrelation.Name = "FCrelation"
        Me.FCrelation.ReadOnly = True
        '
        'Mmax1
        '
        Me.Mmax1.FillWeight = 130.0!
        Me.Mmax1.HeaderText = "Mnx (max)"
        Me.Mmax1.Name = "Mmax1"
        Me.Mmax1.ReadOnly = True
        '
        'Mmax2
        '
        Me.Mmax2.FillWeight = 130.0!
        Me.Mmax2.HeaderText = "Mny (max)"
        Me.Mmax2.Name = "Mmax2"
        Me.Mmax2.ReadOnly = True
        '
        'RESULTS_ID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(526, 322)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximumSize = New System.Drawing.Size(542, 361)
        Me.MinimumSize = New System.Drawing.Size(542, 361)
        Me.Name = "RESULTS_ID"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ResultsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents UnitsLB As Label
    Friend WithEvents ResultsDG As DataGridView
    Friend WithEvents Combos As Button
    Friend WithEvents VcCol As DataGridViewTextBoxColumn
    Friend WithEvents CCol As DataGridViewTextBoxColumn
    Friend WithEvents DCCol As DataGridViewTextBoxColumn
    Friend WithEvents SigmaMax As DataGridViewTextBoxColumn
    Friend WithEvents FCrelation As DataGridViewTextBoxColumn
    Friend WithEvents Mmax1 As DataGridViewTextBoxColumn
    Friend WithEvents Mmax2 As DataGridViewTextBoxColumn
End Class
