<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditarCoordenadasDI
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Restaurar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.CoordenadasDG = New System.Windows.Forms.DataGridView()
        Me.Punto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Yi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Forma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeleteP = New System.Windows.Forms.Button()
        Me.AddP = New System.Windows.Forms.Button()
        CType(Me.CoordenadasDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Restaurar
        '
        Me.Restaurar.BackColor = System.Drawing.Color.White
        Me.Restaurar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Restaurar.Location = New System.Drawing.Point(214, 333)
        Me.Restaurar.Name = "Restaurar"
        Me.Restaurar.Size = New System.Drawing.Size(61, 23)
        Me.Restaurar.TabIndex = 7
        Me.Restaurar.Text = "Restaurar"
        Me.Restaurar.UseVisualStyleBackColor = False
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(8, 333)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(53, 23)
        Me.Volver.TabIndex = 5
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.White
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(281, 333)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(53, 23)
        Me.Aceptar.TabIndex = 4
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'CoordenadasDG
        '
        Me.CoordenadasDG.AllowUserToAddRows = False
        Me.CoordenadasDG.AllowUserToDeleteRows = False
        Me.CoordenadasDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CoordenadasDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CoordenadasDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CoordenadasDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Punto, Me.xi, Me.Yi, Me.Forma})
        Me.CoordenadasDG.Location = New System.Drawing.Point(8, 12)
        Me.CoordenadasDG.Name = "CoordenadasDG"
        Me.CoordenadasDG.RowHeadersVisible = False
        Me.CoordenadasDG.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.CoordenadasDG.Size = New System.Drawing.Size(326, 315)
        Me.CoordenadasDG.TabIndex = 10
        '
        'Punto
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
        Me.Punto.DefaultCellStyle = DataGridViewCellStyle3
        Me.Punto.HeaderText = "Punto"
        Me.Punto.Name = "Punto"
        Me.Punto.ReadOnly = True
        '
        'xi
        '
        Me.xi.HeaderText = "X (m)"
        Me.xi.Name = "xi"
        '
        'Yi
        '
        Me.Yi.HeaderText = "Y (m)"
        Me.Yi.Name = "Yi"
        '
        'Forma
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Silver
        Me.Forma.DefaultCellStyle = DataGridViewCellStyle4
        Me.Forma.HeaderText = "Forma #"
        Me.Forma.Name = "Forma"
        '
        'DeleteP
        '
        Me.DeleteP.BackColor = System.Drawing.Color.White
        Me.DeleteP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteP.Location = New System.Drawing.Point(85, 333)
        Me.DeleteP.Name = "DeleteP"
        Me.DeleteP.Size = New System.Drawing.Size(63, 23)
        Me.DeleteP.TabIndex = 13
        Me.DeleteP.Text = "Eliminar"
        Me.DeleteP.UseVisualStyleBackColor = False
        '
        'AddP
        '
        Me.AddP.BackColor = System.Drawing.Color.White
        Me.AddP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AddP.Location = New System.Drawing.Point(154, 333)
        Me.AddP.Name = "AddP"
        Me.AddP.Size = New System.Drawing.Size(54, 23)
        Me.AddP.TabIndex = 12
        Me.AddP.Text = "Agregar"
        Me.AddP.UseVisualStyleBackColor = False
        '
        'EditarCoordenadasDI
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
        Me.Controls.Add(Me.Restaurar)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(360, 400)
        Me.MinimumSize = New System.Drawing.Size(360, 400)
        Me.Name = "EditarCoordenadasDI"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editar coordenadas de sección"
        CType(Me.CoordenadasDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Restaurar As Button
    Friend WithEvents Volver As Button
    Friend WithEvents Aceptar As Button
    Friend WithEvents CoordenadasDG As DataGridView
    Friend WithEvents DeleteP As Button
    Friend WithEvents AddP As Button
    Friend WithEvents Punto As DataGridViewTextBoxColumn
    Friend WithEvents xi As DataGridViewTextBoxColumn
    Friend WithEvents Yi As DataGridViewTextBoxColumn
    Friend WithEvents Forma As DataGridViewTextBoxColumn
End Class
