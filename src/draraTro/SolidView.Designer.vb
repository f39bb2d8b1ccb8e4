Partial Public Class SolidView
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ActualizarSolid = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Ver = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NombresDeVigasSinCrearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NombresDeVigasCreadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ElementosVerticalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElementosHorizontalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NivelesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElementosTransparentesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PlanoDeCorteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeseleccionarTotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionarTodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnirVigas = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Navegacion = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExaminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Aerea = New System.Windows.Forms.ToolStripMenuItem()
        Me.Exportar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeleccionMultiple = New System.Windows.Forms.ToolStripButton()
        Me.SAVE_EYE = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Model1 = New devDept.Eyeshot.Model()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualizarSolid, Me.ToolStripSeparator1, Me.Ver, Me.UnirVigas, Me.ToolStripSeparator3, Me.Navegacion, Me.Exportar, Me.ToolStripSeparator5, Me.SeleccionMultiple, Me.SAVE_EYE})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(984, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        Me.ActualizarSolid.Name = "ActualizarSolid"
        Me.ActualizarSolid.Text = "Actualizar"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'Ver
        '
        Me.Ver.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NombresDeVigasSinCrearToolStripMenuItem, Me.NombresDeVigasCreadasToolStripMenuItem, Me.ToolStripSeparator2, Me.ElementosVerticalesToolStripMenuItem, Me.ElementosHorizontalesToolStripMenuItem, Me.NivelesToolStripMenuItem, Me.ElementosTransparentesToolStripMenuItem, Me.ToolStripSeparator4, Me.PlanoDeCorteToolStripMenuItem, Me.DeseleccionarTotoToolStripMenuItem, Me.SeleccionarTodoToolStripMenuItem})
        Me.Ver.Name = "Ver"
        Me.Ver.Text = "Ver"
        Me.NombresDeVigasSinCrearToolStripMenuItem.Name = "NombresDeVigasSinCrearToolStripMenuItem"
        Me.NombresDeVigasSinCrearToolStripMenuItem.Text = "Nombres de vigas sin crear"
        Me.NombresDeVigasCreadasToolStripMenuItem.Checked = True
        Me.NombresDeVigasCreadasToolStripMenuItem.Name = "NombresDeVigasCreadasToolStripMenuItem"
        Me.NombresDeVigasCreadasToolStripMenuItem.Text = "Nombres de vigas creadas"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ElementosVerticalesToolStripMenuItem.Checked = True
        Me.ElementosVerticalesToolStripMenuItem.Name = "ElementosVerticalesToolStripMenuItem"
        Me.ElementosVerticalesToolStripMenuItem.Text = "Elementos verticales"
        Me.ElementosHorizontalesToolStripMenuItem.Checked = True
        Me.ElementosHorizontalesToolStripMenuItem.Name = "ElementosHorizontalesToolStripMenuItem"
        Me.ElementosHorizontalesToolStripMenuItem.Text = "Elementos horizontales"
        Me.NivelesToolStripMenuItem.Name = "NivelesToolStripMenuItem"
        Me.NivelesToolStripMenuItem.Text = "Niveles"
        Me.ElementosTransparentesToolStripMenuItem.Name = "ElementosTransparentesToolStripMenuItem"
        Me.ElementosTransparentesToolStripMenuItem.Text = "Elementos transparentes"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.PlanoDeCorteToolStripMenuItem.Name = "PlanoDeCorteToolStripMenuItem"
        Me.PlanoDeCorteToolStripMenuItem.Text = "Plano de corte"
        Me.DeseleccionarTotoToolStripMenuItem.Name = "DeseleccionarTotoToolStripMenuItem"
        Me.DeseleccionarTotoToolStripMenuItem.Text = "Deseleccionar todo"
        Me.SeleccionarTodoToolStripMenuItem.Name = "SeleccionarTodoToolStripMenuItem"
        Me.SeleccionarTodoToolStripMenuItem.Text = "Seleccionar todo"
        Me.UnirVigas.Name = "UnirVigas"
        Me.UnirVigas.Text = "Unir vigas"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'Navegacion
        '
        Me.Navegacion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExaminarToolStripMenuItem, Me.CaminarToolStripMenuItem, Me.Aerea})
        Me.Navegacion.Name = "Navegacion"
        Me.Navegacion.Text = "Navegación"
        Me.ExaminarToolStripMenuItem.Checked = True
        Me.ExaminarToolStripMenuItem.Name = "ExaminarToolStripMenuItem"
        Me.ExaminarToolStripMenuItem.Text = "Examinar"
        Me.CaminarToolStripMenuItem.Name = "CaminarToolStripMenuItem"
        Me.CaminarToolStripMenuItem.Text = "Caminar"
        Me.Aerea.Name = "Aerea"
        Me.Aerea.Text = "Aérea"
        Me.Exportar.Name = "Exportar"
        Me.Exportar.Text = "Exportar"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.SeleccionMultiple.Name = "SeleccionMultiple"
        Me.SeleccionMultiple.Text = "Selección múltiple"
        Me.SAVE_EYE.Name = "SAVE_EYE"
        Me.SAVE_EYE.Text = "Guardar modelo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(130, 536)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pisos"
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 0
        '
        'Model1
        '
        Me.Model1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Model1.Name = "Model1"
        Me.Model1.TabIndex = 2
        '
        'SolidView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.Model1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "SolidView"
        Me.Text = "Vista 3D"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
