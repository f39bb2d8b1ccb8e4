<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsgnarCim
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DG_2 = New System.Windows.Forms.DataGridView()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Index = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DG_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DG_2)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 419)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Elementos/ cimentaciones disponibles"
        '
        'DG_2
        '
        Me.DG_2.AllowUserToAddRows = False
        Me.DG_2.AllowUserToDeleteRows = False
        Me.DG_2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DG_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG_2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Index, Me.Rot, Me.dx, Me.dy})
        Me.DG_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DG_2.Location = New System.Drawing.Point(3, 16)
        Me.DG_2.Name = "DG_2"
        Me.DG_2.RowHeadersVisible = False
        Me.DG_2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DG_2.Size = New System.Drawing.Size(389, 400)
        Me.DG_2.TabIndex = 7
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(325, 437)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 3
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Cerrar
        '
        Me.Cerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cerrar.Location = New System.Drawing.Point(244, 437)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(75, 23)
        Me.Cerrar.TabIndex = 4
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkGray
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn2.FillWeight = 70.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Elemento"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Tipo de cimentación"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Index
        '
        Me.Index.HeaderText = "Index"
        Me.Index.Name = "Index"
        Me.Index.Visible = False
        '
        'Rot
        '
        Me.Rot.FillWeight = 120.0!
        Me.Rot.HeaderText = "Rotación en planta (°)"
        Me.Rot.Name = "Rot"
        Me.Rot.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Rot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dx
        '
        Me.dx.FillWeight = 50.0!
        Me.dx.HeaderText = "dx (m)"
        Me.dx.Name = "dx"
        Me.dx.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dy
        '
        Me.dy.FillWeight = 50.0!
        Me.dy.HeaderText = "dy (m)"
        Me.dy.Name = "dy"
        Me.dy.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AsgnarCim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(406, 472)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximumSize = New System.Drawing.Size(422, 511)
        Me.MinimumSize = New System.Drawing.Size(422, 511)
        Me.Name = "AsgnarCim"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Asignar"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DG_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DG_2 As DataGridView
    Friend WithEvents Aceptar As Button
    Friend WithEvents Cerrar As Button
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewComboBoxColumn
    Friend WithEvents Index As DataGridViewTextBoxColumn
    Friend WithEvents Rot As DataGridViewTextBoxColumn
    Friend WithEvents dx As DataGridViewTextBoxColumn
    Friend WithEvents dy As DataGridViewTextBoxColumn
End Class
