<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CloudMerge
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
        Me.components = New System.ComponentModel.Container()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeseleccionartodoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarVerticalesCB = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeseleccionarTodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodoToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeseleccionarTodoToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodoToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeseleccionarTodoToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarHorizontalesCB = New System.Windows.Forms.CheckBox()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Location = New System.Drawing.Point(1, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(519, 390)
        Me.TabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.CopiarVerticalesCB)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(511, 364)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Elementos verticales"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Location = New System.Drawing.Point(257, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(246, 329)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Elementos a adicionar/sobrescribir en el archivo de Alvenex Cloud"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Panel2.Location = New System.Drawing.Point(6, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(234, 289)
        Me.Panel2.TabIndex = 6
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodoToolStripMenuItem2, Me.DeseleccionartodoToolStripMenuItem2})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(176, 48)
        '
        'SeleccionarTodoToolStripMenuItem2
        '
        Me.SeleccionarTodoToolStripMenuItem2.Name = "SeleccionarTodoToolStripMenuItem2"
        Me.SeleccionarTodoToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.SeleccionarTodoToolStripMenuItem2.Text = "Seleccionar todo"
        '
        'DeseleccionartodoToolStripMenuItem2
        '
        Me.DeseleccionartodoToolStripMenuItem2.Name = "DeseleccionartodoToolStripMenuItem2"
        Me.DeseleccionartodoToolStripMenuItem2.Size = New System.Drawing.Size(175, 22)
        Me.DeseleccionartodoToolStripMenuItem2.Text = "Deseleccionar todo"
        '
        'CopiarVerticalesCB
        '
        Me.CopiarVerticalesCB.AutoSize = True
        Me.CopiarVerticalesCB.Location = New System.Drawing.Point(6, 6)
        Me.CopiarVerticalesCB.Name = "CopiarVerticalesCB"
        Me.CopiarVerticalesCB.Size = New System.Drawing.Size(169, 17)
        Me.CopiarVerticalesCB.TabIndex = 1
        Me.CopiarVerticalesCB.Text = "Combinar elementos verticales"
        Me.CopiarVerticalesCB.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(246, 329)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Elementos a conservar del archivo de Alvenex Cloud"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Panel1.Location = New System.Drawing.Point(6, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 289)
        Me.Panel1.TabIndex = 6
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodoToolStripMenuItem1, Me.DeseleccionarTodoToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(176, 48)
        '
        'SeleccionarTodoToolStripMenuItem1
        '
        Me.SeleccionarTodoToolStripMenuItem1.Name = "SeleccionarTodoToolStripMenuItem1"
        Me.SeleccionarTodoToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.SeleccionarTodoToolStripMenuItem1.Text = "Seleccionar todo"
        '
        'DeseleccionarTodoToolStripMenuItem1
        '
        Me.DeseleccionarTodoToolStripMenuItem1.Name = "DeseleccionarTodoToolStripMenuItem1"
        Me.DeseleccionarTodoToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.DeseleccionarTodoToolStripMenuItem1.Text = "Deseleccionar todo"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.CopiarHorizontalesCB)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(511, 364)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Elementos horizontales"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel4)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 29)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(246, 329)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Elementos a conservar del archivo de Alvenex Cloud"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.ContextMenuStrip = Me.ContextMenuStrip4
        Me.Panel4.Location = New System.Drawing.Point(6, 29)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(234, 289)
        Me.Panel4.TabIndex = 6
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodoToolStripMenuItem4, Me.DeseleccionarTodoToolStripMenuItem4})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(176, 48)
        '
        'SeleccionarTodoToolStripMenuItem4
        '
        Me.SeleccionarTodoToolStripMenuItem4.Name = "SeleccionarTodoToolStripMenuItem4"
        Me.SeleccionarTodoToolStripMenuItem4.Size = New System.Drawing.Size(175, 22)
        Me.SeleccionarTodoToolStripMenuItem4.Text = "Seleccionar todo"
        '
        'DeseleccionarTodoToolStripMenuItem4
        '
        Me.DeseleccionarTodoToolStripMenuItem4.Name = "DeseleccionarTodoToolStripMenuItem4"
        Me.DeseleccionarTodoToolStripMenuItem4.Size = New System.Drawing.Size(175, 22)
        Me.DeseleccionarTodoToolStripMenuItem4.Text = "Deseleccionar todo"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Location = New System.Drawing.Point(257, 29)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(246, 329)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Elementos a adicionar/sobrescribir en el archivo de Alvenex Cloud"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.ContextMenuStrip = Me.ContextMenuStrip3
        Me.Panel3.Location = New System.Drawing.Point(6, 29)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(234, 289)
        Me.Panel3.TabIndex = 6
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodoToolStripMenuItem3, Me.DeseleccionarTodoToolStripMenuItem3})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(176, 48)
        '
        'SeleccionarTodoToolStripMenuItem3
        '
        Me.SeleccionarTodoToolStripMenuItem3.Name = "SeleccionarTodoToolStripMenuItem3"
        Me.SeleccionarTodoToolStripMenuItem3.Size = New System.Drawing.Size(175, 22)
        Me.SeleccionarTodoToolStripMenuItem3.Text = "Seleccionar todo"
        '
        'DeseleccionarTodoToolStripMenuItem3
        '
        Me.DeseleccionarTodoToolStripMenuItem3.Name = "DeseleccionarTodoToolStripMenuItem3"
        Me.DeseleccionarTodoToolStripMenuItem3.Size = New System.Drawing.Size(175, 22)
        Me.DeseleccionarTodoToolStripMenuItem3.Text = "Deseleccionar todo"
        '
        'CopiarHorizontalesCB
        '
        Me.CopiarHorizontalesCB.AutoSize = True
        Me.CopiarHorizontalesCB.Location = New System.Drawing.Point(6, 6)
        Me.CopiarHorizontalesCB.Name = "CopiarHorizontalesCB"
        Me.CopiarHorizontalesCB.Size = New System.Drawing.Size(180, 17)
        Me.CopiarHorizontalesCB.TabIndex = 2
        Me.CopiarHorizontalesCB.Text = "Combinar elementos horizontales"
        Me.CopiarHorizontalesCB.UseVisualStyleBackColor = True
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(441, 396)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 1
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(360, 396)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 2
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 400)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nota: los elementos que no conserve serán eliminados"
        '
        'CloudMerge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(521, 425)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(537, 464)
        Me.MinimumSize = New System.Drawing.Size(537, 464)
        Me.Name = "CloudMerge"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Combinar archivos"
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CopiarVerticalesCB As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CopiarHorizontalesCB As System.Windows.Forms.CheckBox
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeleccionarTodoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeseleccionarTodoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeleccionarTodoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeseleccionartodoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeleccionarTodoToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeseleccionarTodoToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeleccionarTodoToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeseleccionarTodoToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
