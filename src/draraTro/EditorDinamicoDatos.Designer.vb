<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EditorDinamicoDatos
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditorDinamicoDatos))
        Me.EditorDG = New System.Windows.Forms.DataGridView()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Material = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.seccion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CantidadEZC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nestribo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SZC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CantCentro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Scentro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xtiesh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xtiesb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Astop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Asbot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ltotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Llibre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Piso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToExcel = New System.Windows.Forms.Button()
        Me.FromExcel = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.EditarSeccionesDG = New System.Windows.Forms.DataGridView()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NombreS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Shape = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dim1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dim2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Orientacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Ayuda = New System.Windows.Forms.Button()
        Me.Secciones = New System.Windows.Forms.GroupBox()
        Me.AplicarSecc = New System.Windows.Forms.Button()
        CType(Me.EditorDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditarSeccionesDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Secciones.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditorDG
        '
        Me.EditorDG.AllowUserToAddRows = False
        Me.EditorDG.AllowUserToDeleteRows = False
        Me.EditorDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.EditorDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EditorDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nombre, Me.Material, Me.seccion, Me.CantidadEZC, Me.Nestribo, Me.SZC, Me.CantCentro, Me.Scentro, Me.xtiesh, Me.xtiesb, Me.Astop, Me.Asbot, Me.Ltotal, Me.Llibre, Me.Piso})
        Me.EditorDG.Location = New System.Drawing.Point(12, 19)
        Me.EditorDG.Name = "EditorDG"
        Me.EditorDG.RowHeadersVisible = False
        Me.EditorDG.Size = New System.Drawing.Size(633, 283)
        Me.EditorDG.TabIndex = 0
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nombre.Width = 50
        '
        'Material
        '
        Me.Material.HeaderText = "Material (MPa)"
        Me.Material.Name = "Material"
        Me.Material.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Material.Width = 73
        '
        'seccion
        '
        Me.seccion.HeaderText = "Sección #"
        Me.seccion.Name = "seccion"
        Me.seccion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.seccion.Width = 56
        '
        'CantidadEZC
        '
        Me.CantidadEZC.HeaderText = "Cantidad de estribos en zona confinada"
        Me.CantidadEZC.Name = "CantidadEZC"
        Me.CantidadEZC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CantidadEZC.Width = 114
        '
        'Nestribo
        '
        Me.Nestribo.HeaderText = "# estribo y gancho"
        Me.Nestribo.Name = "Nestribo"
        Me.Nestribo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Nestribo.Width = 59
        '
        'SZC
        '
        Me.SZC.HeaderText = "Separación de estribos en zona confinada (m)"
        Me.SZC.Name = "SZC"
        Me.SZC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SZC.Width = 125
        '
        'CantCentro
        '
        Me.CantCentro.HeaderText = "Cantidad de estribos zona intermedia"
        Me.CantCentro.Name = "CantCentro"
        Me.CantCentro.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CantCentro.Width = 124
        '
        'Scentro
        '
        Me.Scentro.HeaderText = "Separación de estribos zona intermedia (m)"
        Me.Scentro.Name = "Scentro"
        Me.Scentro.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Scentro.Width = 135
        '
        'xtiesh
        '
        Me.xtiesh.HeaderText = "Acero transversal requerido en Y"
        Me.xtiesh.Name = "xtiesh"
        Me.xtiesh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.xtiesh.Width = 131
        '
        'xtiesb
        '
        Me.xtiesb.HeaderText = "Acero transversal requerido en X"
        Me.xtiesb.Name = "xtiesb"
        Me.xtiesb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.xtiesb.Width = 131
        '
        'Astop
        '
        Me.Astop.HeaderText = "Cantidad de acero superior (cm2)"
        Me.Astop.Name = "Astop"
        Me.Astop.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Astop.Width = 129
        '
        'Asbot
        '
        Me.Asbot.HeaderText = "Cantidad de acero inferior (cm2)"
        Me.Asbot.Name = "Asbot"
        Me.Asbot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Asbot.Width = 123
        '
        'Ltotal
        '
        Me.Ltotal.HeaderText = "Altura total (m)"
        Me.Ltotal.Name = "Ltotal"
        Me.Ltotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Ltotal.Width = 59
        '
        'Llibre
        '
        Me.Llibre.HeaderText = "Luz libre (m)"
        Me.Llibre.Name = "Llibre"
        Me.Llibre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Llibre.Width = 50
        '
        'Piso
        '
        Me.Piso.HeaderText = "Nombre de piso"
        Me.Piso.Name = "Piso"
        Me.Piso.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Piso.Width = 61
        '
        'ToExcel
        '
        Me.ToExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ToExcel.Location = New System.Drawing.Point(651, 18)
        Me.ToExcel.MaximumSize = New System.Drawing.Size(75, 23)
        Me.ToExcel.MinimumSize = New System.Drawing.Size(75, 23)
        Me.ToExcel.Name = "ToExcel"
        Me.ToExcel.Size = New System.Drawing.Size(75, 23)
        Me.ToExcel.TabIndex = 1
        Me.ToExcel.Text = "A Excel"
        Me.ToExcel.UseVisualStyleBackColor = True
        '
        'FromExcel
        '
        Me.FromExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FromExcel.Location = New System.Drawing.Point(651, 46)
        Me.FromExcel.MaximumSize = New System.Drawing.Size(75, 23)
        Me.FromExcel.MinimumSize = New System.Drawing.Size(75, 23)
        Me.FromExcel.Name = "FromExcel"
        Me.FromExcel.Size = New System.Drawing.Size(75, 23)
        Me.FromExcel.TabIndex = 2
        Me.FromExcel.Text = "Desde Excel"
        Me.FromExcel.UseVisualStyleBackColor = True
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(651, 75)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 3
        Me.Aceptar.Text = "Aplicar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'EditarSeccionesDG
        '
        Me.EditarSeccionesDG.AllowUserToAddRows = False
        Me.EditarSeccionesDG.AllowUserToDeleteRows = False
        Me.EditarSeccionesDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.EditarSeccionesDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.EditarSeccionesDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EditarSeccionesDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numero, Me.NombreS, Me.Shape, Me.Dim1, Me.Dim2, Me.Mat, Me.Area, Me.Orientacion})
        Me.EditarSeccionesDG.Location = New System.Drawing.Point(12, 19)
        Me.EditarSeccionesDG.Name = "EditarSeccionesDG"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.EditarSeccionesDG.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.EditarSeccionesDG.RowHeadersVisible = False
        Me.EditarSeccionesDG.Size = New System.Drawing.Size(633, 154)
        Me.EditarSeccionesDG.TabIndex = 5
        '
        'Numero
        '
        Me.Numero.HeaderText = "Sección #"
        Me.Numero.MinimumWidth = 70
        Me.Numero.Name = "Numero"
        Me.Numero.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Numero.Width = 70
        '
        'NombreS
        '
        Me.NombreS.HeaderText = "Nombre"
        Me.NombreS.Name = "NombreS"
        Me.NombreS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NombreS.Width = 50
        '
        'Shape
        '
        Me.Shape.HeaderText = "Forma"
        Me.Shape.MinimumWidth = 150
        Me.Shape.Name = "Shape"
        Me.Shape.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Shape.Width = 150
        '
        'Dim1
        '
        Me.Dim1.HeaderText = "Dimensión 1 (cm)"
        Me.Dim1.MinimumWidth = 80
        Me.Dim1.Name = "Dim1"
        Me.Dim1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Dim1.Width = 80
        '
        'Dim2
        '
        Me.Dim2.HeaderText = "Dimensión 2 (cm)"
        Me.Dim2.MinimumWidth = 80
        Me.Dim2.Name = "Dim2"
        Me.Dim2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Dim2.Width = 80
        '
        'Mat
        '
        Me.Mat.HeaderText = "Material Asociado"
        Me.Mat.Name = "Mat"
        Me.Mat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Mat.Width = 87
        '
        'Area
        '
        Me.Area.HeaderText = "Area (cm2)"
        Me.Area.Name = "Area"
        Me.Area.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Area.Width = 58
        '
        'Orientacion
        '
        Me.Orientacion.HeaderText = "Orientación"
        Me.Orientacion.Name = "Orientacion"
        Me.Orientacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Orientacion.Width = 67
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EditorDG)
        Me.GroupBox1.Controls.Add(Me.FromExcel)
        Me.GroupBox1.Controls.Add(Me.ToExcel)
        Me.GroupBox1.Controls.Add(Me.Aceptar)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(732, 312)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos"
        '
        'Ayuda
        '
        Me.Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Ayuda.Location = New System.Drawing.Point(651, 48)
        Me.Ayuda.Name = "Ayuda"
        Me.Ayuda.Size = New System.Drawing.Size(75, 23)
        Me.Ayuda.TabIndex = 8
        Me.Ayuda.Text = "Ayuda"
        Me.Ayuda.UseVisualStyleBackColor = True
        '
        'Secciones
        '
        Me.Secciones.Controls.Add(Me.AplicarSecc)
        Me.Secciones.Controls.Add(Me.Ayuda)
        Me.Secciones.Controls.Add(Me.EditarSeccionesDG)
        Me.Secciones.Location = New System.Drawing.Point(12, 330)
        Me.Secciones.Name = "Secciones"
        Me.Secciones.Size = New System.Drawing.Size(732, 189)
        Me.Secciones.TabIndex = 7
        Me.Secciones.TabStop = False
        Me.Secciones.Text = "Secciones"
        '
        'AplicarSecc
        '
        Me.AplicarSecc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AplicarSecc.Location = New System.Drawing.Point(651, 19)
        Me.AplicarSecc.Name = "AplicarSecc"
        Me.AplicarSecc.Size = New System.Drawing.Size(75, 23)
        Me.AplicarSecc.TabIndex = 9
        Me.AplicarSecc.Text = "Aplicar"
        Me.AplicarSecc.UseVisualStyleBackColor = True
        '
        'EditorDinamicoDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(756, 529)
        Me.Controls.Add(Me.Secciones)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditorDinamicoDatos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Editor Dinamico de Datos"
        CType(Me.EditorDG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditarSeccionesDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Secciones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents EditorDG As DataGridView
    Friend WithEvents ToExcel As Button
    Friend WithEvents FromExcel As Button
    Friend WithEvents Aceptar As Button
    Friend WithEvents EditarSeccionesDG As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Secciones As GroupBox
    Friend WithEvents Ayuda As Button
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents Material As DataGridViewTextBoxColumn
    Friend WithEvents seccion As DataGridViewTextBoxColumn
    Friend WithEvents CantidadEZC As DataGridViewTextBoxColumn
    Friend WithEvents Nestribo As DataGridViewTextBoxColumn
    Friend WithEvents SZC As DataGridViewTextBoxColumn
    Friend WithEvents CantCentro As DataGridViewTextBoxColumn
    Friend WithEvents Scentro As DataGridViewTextBoxColumn
    Friend WithEvents xtiesh As DataGridViewTextBoxColumn
    Friend WithEvents xtiesb As DataGridViewTextBoxColumn
    Friend WithEvents Astop As DataGridViewTextBoxColumn
    Friend WithEvents Asbot As DataGridViewTextBoxColumn
    Friend WithEvents Ltotal As DataGridViewTextBoxColumn
    Friend WithEvents Llibre As DataGridViewTextBoxColumn
    Friend WithEvents Piso As DataGridViewTextBoxColumn
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents NombreS As DataGridViewTextBoxColumn
    Friend WithEvents Shape As DataGridViewTextBoxColumn
    Friend WithEvents Dim1 As DataGridViewTextBoxColumn
    Friend WithEvents Dim2 As DataGridViewTextBoxColumn
    Friend WithEvents Mat As DataGridViewTextBoxColumn
    Friend WithEvents Area As DataGridViewTextBoxColumn
    Friend WithEvents Orientacion As DataGridViewTextBoxColumn
    Friend WithEvents AplicarSecc As Button
End Class
