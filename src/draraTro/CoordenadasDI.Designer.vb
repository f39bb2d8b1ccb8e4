<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CoordenadasDI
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
        Me.CoordenadasDG = New System.Windows.Forms.DataGridView()
        Me.Punto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Yi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.AddP = New System.Windows.Forms.Button()
        Me.DeleteP = New System.Windows.Forms.Button()
        CType(Me.CoordenadasDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CoordenadasDG
        '
        Me.CoordenadasDG.AllowUserToAddRows = False
        Me.CoordenadasDG.AllowUserToDeleteRows = False
        Me.CoordenadasDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CoordenadasDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CoordenadasDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CoordenadasDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Punto, Me.xi, Me.Yi})
        Me.CoordenadasDG.Location = New System.Drawing.Point(8, 12)
        Me.CoordenadasDG.Name = "CoordenadasDG"
        Me.CoordenadasDG.RowHeadersVisible = False
        Me.CoordenadasDG.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CoordenadasDG.Size = New System.Drawing.Size(326, 315)
        Me.CoordenadasDG.TabIndex = 9
        '
        'Punto
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        Me.Punto.DefaultCellStyle = DataGridViewCellStyle1
        Me.Punto.HeaderText = "Punto"
        Me.Punto.Name = "Punto"
        Me.Punto.ReadOnly = True
        Me.Punto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'xi
        '
        Me.xi.HeaderText = "X (m)"
        Me.xi.Name = "xi"
        Me.xi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Yi
        '
        Me.Yi.HeaderText = "Y (m)"
        Me.Yi.Name = "Yi"
        Me.Yi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(8, 333)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(53, 23)
        Me.Volver.TabIndex = 8
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.White
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(259, 333)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 7
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'AddP
        '
        Me.AddP.BackColor = System.Drawing.Color.White
        Me.AddP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AddP.Location = New System.Drawing.Point(168, 333)
        Me.AddP.Name = "AddP"
        Me.AddP.Size = New System.Drawing.Size(85, 23)
        Me.AddP.TabIndex = 10
        Me.AddP.Text = "Agregar punto"
        Me.AddP.UseVisualStyleBackColor = False
        '
        'DeleteP
        '
        Me.DeleteP.BackColor = System.Drawing.Color.White
        Me.DeleteP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteP.Location = New System.Drawing.Point(77, 333)
        Me.DeleteP.Name = "DeleteP"
        Me.DeleteP.Size = New System.Drawing.Size(85, 23)
        Me.DeleteP.TabIndex = 11
        Me.DeleteP.Text = "Eliminar punto"
        Me.DeleteP.UseVisualStyleBackColor = False
        '
        'CoordenadasDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(344, 361)
        Me.ControlBox = False
        Me.Controls.Add(Me.DeleteP)
        Me.Controls.Add(Me.AddP)
        Me.Controls.Add(Me.CoordenadasDG)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(360, 400)
        Me.MinimumSize = New System.Drawing.Size(360, 400)
        Me.Name = "CoordenadasDI"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Coordenadas"
        CType(Me.CoordenadasDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CoordenadasDG As System.Windows.Forms.DataGridView
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents AddP As System.Windows.Forms.Button
    Friend WithEvents DeleteP As System.Windows.Forms.Button
    Friend WithEvents Punto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Yi As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
