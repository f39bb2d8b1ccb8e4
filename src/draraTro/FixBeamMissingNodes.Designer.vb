<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FixBeamMissingNodes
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Points = New System.Windows.Forms.DataGridView()
        Me.Viga = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Piso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Xini = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Yini = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Xfin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Yfin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zfin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cancelar = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        CType(Me.Points, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Points
        '
        Me.Points.AllowUserToAddRows = False
        Me.Points.AllowUserToDeleteRows = False
        Me.Points.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Points.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.Points.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Points.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Viga, Me.Piso, Me.Xini, Me.Yini, Me.Vy, Me.Xfin, Me.Yfin, Me.Zfin})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Points.DefaultCellStyle = DataGridViewCellStyle5
        Me.Points.EnableHeadersVisualStyles = False
        Me.Points.Location = New System.Drawing.Point(10, 12)
        Me.Points.Name = "Points"
        Me.Points.RowHeadersWidth = 100
        Me.Points.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Points.Size = New System.Drawing.Size(624, 260)
        Me.Points.TabIndex = 1
        '
        'Viga
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Viga.DefaultCellStyle = DataGridViewCellStyle1
        Me.Viga.HeaderText = "Viga"
        Me.Viga.Name = "Viga"
        Me.Viga.ReadOnly = True
        Me.Viga.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Viga.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Piso
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Piso.DefaultCellStyle = DataGridViewCellStyle2
        Me.Piso.HeaderText = "Piso"
        Me.Piso.Name = "Piso"
        Me.Piso.ReadOnly = True
        Me.Piso.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Piso.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Xini
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Xini.DefaultCellStyle = DataGridViewCellStyle3
        Me.Xini.HeaderText = "X inicial (m)"
        Me.Xini.Name = "Xini"
        Me.Xini.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Xini.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Yini
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Yini.DefaultCellStyle = DataGridViewCellStyle6
        Me.Yini.FillWeight = 90.0!
        Me.Yini.HeaderText = "Y inicial (m)"
        Me.Yini.Name = "Yini"
        Me.Yini.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Yini.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Vy
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Vy.DefaultCellStyle = DataGridViewCellStyle7
        Me.Vy.FillWeight = 90.0!
        Me.Vy.HeaderText = "Z inicial (m)"
        Me.Vy.Name = "Vy"
        Me.Vy.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Vy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Xfin
        '
        Me.Xfin.HeaderText = "X final (m)"
        Me.Xfin.Name = "Xfin"
        Me.Xfin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Yfin
        '
        Me.Yfin.HeaderText = "Y final (m)"
        Me.Yfin.Name = "Yfin"
        Me.Yfin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Zfin
        '
        Me.Zfin.HeaderText = "Z final (m)"
        Me.Zfin.Name = "Zfin"
        Me.Zfin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Cancelar
        '
        Me.Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancelar.Location = New System.Drawing.Point(478, 278)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Cancelar.TabIndex = 2
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(559, 278)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 3
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'FixBeamMissingNodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancelar
        Me.ClientSize = New System.Drawing.Size(645, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cancelar)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.Points)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(661, 347)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(661, 347)
        Me.Name = "FixBeamMissingNodes"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nodos"
        CType(Me.Points, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Points As System.Windows.Forms.DataGridView
    Friend WithEvents Cancelar As System.Windows.Forms.Button
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Viga As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Piso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Xini As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Yini As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Xfin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Yfin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zfin As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
