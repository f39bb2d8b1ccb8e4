<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComboServicioFun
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DG = New System.Windows.Forms.DataGridView()
        Me.MxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MyCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AxialCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mx2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Restaurar = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Add = New System.Windows.Forms.Button()
        Me.DEL = New System.Windows.Forms.Button()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MxCol, Me.MyCol, Me.AxialCol, Me.Vx, Me.Mx2})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DG.DefaultCellStyle = DataGridViewCellStyle5
        Me.DG.EnableHeadersVisualStyles = False
        Me.DG.Location = New System.Drawing.Point(12, 12)
        Me.DG.Name = "DG"
        Me.DG.RowHeadersVisible = False
        Me.DG.RowHeadersWidth = 50
        Me.DG.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DG.Size = New System.Drawing.Size(361, 365)
        Me.DG.TabIndex = 9
        '
        'MxCol
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.MxCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.MxCol.FillWeight = 90.0!
        Me.MxCol.HeaderText = "Combo"
        Me.MxCol.Name = "MxCol"
        Me.MxCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MxCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MyCol
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.MyCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.MyCol.FillWeight = 90.0!
        Me.MyCol.HeaderText = "LL"
        Me.MyCol.Name = "MyCol"
        Me.MyCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MyCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AxialCol
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.AxialCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.AxialCol.FillWeight = 90.0!
        Me.AxialCol.HeaderText = "DL"
        Me.AxialCol.Name = "AxialCol"
        Me.AxialCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AxialCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Vx
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Vx.DefaultCellStyle = DataGridViewCellStyle3
        Me.Vx.FillWeight = 90.0!
        Me.Vx.HeaderText = "EQx"
        Me.Vx.Name = "Vx"
        Me.Vx.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Vx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Mx2
        '
        Me.Mx2.HeaderText = "EQy"
        Me.Mx2.Name = "Mx2"
        Me.Mx2.ReadOnly = True
        Me.Mx2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Mx2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(312, 383)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(61, 23)
        Me.Aceptar.TabIndex = 10
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Restaurar
        '
        Me.Restaurar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Restaurar.Location = New System.Drawing.Point(12, 383)
        Me.Restaurar.Name = "Restaurar"
        Me.Restaurar.Size = New System.Drawing.Size(63, 23)
        Me.Restaurar.TabIndex = 11
        Me.Restaurar.Text = "Restaurar"
        Me.Restaurar.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(250, 383)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Cerrar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Add
        '
        Me.Add.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Add.Location = New System.Drawing.Point(81, 383)
        Me.Add.Name = "Add"
        Me.Add.Size = New System.Drawing.Size(56, 23)
        Me.Add.TabIndex = 13
        Me.Add.Text = "Añadir"
        Me.Add.UseVisualStyleBackColor = True
        '
        'DEL
        '
        Me.DEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.DEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DEL.Location = New System.Drawing.Point(143, 383)
        Me.DEL.Name = "DEL"
        Me.DEL.Size = New System.Drawing.Size(56, 23)
        Me.DEL.TabIndex = 14
        Me.DEL.Text = "Eliminar"
        Me.DEL.UseVisualStyleBackColor = True
        '
        'ComboServicioFun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(385, 414)
        Me.Controls.Add(Me.DEL)
        Me.Controls.Add(Me.Add)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Restaurar)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.DG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ComboServicioFun"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DG As DataGridView
    Friend WithEvents MxCol As DataGridViewTextBoxColumn
    Friend WithEvents MyCol As DataGridViewTextBoxColumn
    Friend WithEvents AxialCol As DataGridViewTextBoxColumn
    Friend WithEvents Vx As DataGridViewTextBoxColumn
    Friend WithEvents Mx2 As DataGridViewTextBoxColumn
    Friend WithEvents Aceptar As Button
    Friend WithEvents Restaurar As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Add As Button
    Friend WithEvents DEL As Button
End Class
