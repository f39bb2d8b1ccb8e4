<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MemoriasVigas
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ReporteGraficoRB = New System.Windows.Forms.RadioButton()
        Me.ReporteTextoRB = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NivelActualRB = New System.Windows.Forms.RadioButton()
        Me.TodosNivelesRB = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PlantaCB = New System.Windows.Forms.CheckBox()
        Me.DeflexionesCB = New System.Windows.Forms.CheckBox()
        Me.TorsionesCB = New System.Windows.Forms.CheckBox()
        Me.CortantesCB = New System.Windows.Forms.CheckBox()
        Me.DisenoCB = New System.Windows.Forms.CheckBox()
        Me.MomentosCB = New System.Windows.Forms.CheckBox()
        Me.Esquema = New System.Windows.Forms.CheckBox()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ReporteGraficoRB)
        Me.GroupBox1.Controls.Add(Me.ReporteTextoRB)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(223, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tipo de reporte"
        '
        'ReporteGraficoRB
        '
        Me.ReporteGraficoRB.AutoSize = True
        Me.ReporteGraficoRB.Checked = True
        Me.ReporteGraficoRB.Location = New System.Drawing.Point(116, 19)
        Me.ReporteGraficoRB.Name = "ReporteGraficoRB"
        Me.ReporteGraficoRB.Size = New System.Drawing.Size(98, 17)
        Me.ReporteGraficoRB.TabIndex = 1
        Me.ReporteGraficoRB.TabStop = True
        Me.ReporteGraficoRB.Text = "Reporte gráfico"
        Me.ReporteGraficoRB.UseVisualStyleBackColor = True
        '
        'ReporteTextoRB
        '
        Me.ReporteTextoRB.AutoSize = True
        Me.ReporteTextoRB.Location = New System.Drawing.Point(6, 19)
        Me.ReporteTextoRB.Name = "ReporteTextoRB"
        Me.ReporteTextoRB.Size = New System.Drawing.Size(104, 17)
        Me.ReporteTextoRB.TabIndex = 0
        Me.ReporteTextoRB.Text = "Reporte de texto"
        Me.ReporteTextoRB.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NivelActualRB)
        Me.GroupBox2.Controls.Add(Me.TodosNivelesRB)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 50)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tipo de reporte"
        '
        'NivelActualRB
        '
        Me.NivelActualRB.AutoSize = True
        Me.NivelActualRB.Location = New System.Drawing.Point(116, 19)
        Me.NivelActualRB.Name = "NivelActualRB"
        Me.NivelActualRB.Size = New System.Drawing.Size(81, 17)
        Me.NivelActualRB.TabIndex = 1
        Me.NivelActualRB.Text = "Nivel actual"
        Me.NivelActualRB.UseVisualStyleBackColor = True
        '
        'TodosNivelesRB
        '
        Me.TodosNivelesRB.AutoSize = True
        Me.TodosNivelesRB.Checked = True
        Me.TodosNivelesRB.Location = New System.Drawing.Point(6, 19)
        Me.TodosNivelesRB.Name = "TodosNivelesRB"
        Me.TodosNivelesRB.Size = New System.Drawing.Size(107, 17)
        Me.TodosNivelesRB.TabIndex = 0
        Me.TodosNivelesRB.TabStop = True
        Me.TodosNivelesRB.Text = "Todos los niveles"
        Me.TodosNivelesRB.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PlantaCB)
        Me.GroupBox3.Controls.Add(Me.DeflexionesCB)
        Me.GroupBox3.Controls.Add(Me.TorsionesCB)
        Me.GroupBox3.Controls.Add(Me.CortantesCB)
        Me.GroupBox3.Controls.Add(Me.DisenoCB)
        Me.GroupBox3.Controls.Add(Me.MomentosCB)
        Me.GroupBox3.Controls.Add(Me.Esquema)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 124)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(223, 113)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Contenido del reporte gráfico"
        '
        'PlantaCB
        '
        Me.PlantaCB.AutoSize = True
        Me.PlantaCB.Checked = True
        Me.PlantaCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PlantaCB.Location = New System.Drawing.Point(6, 88)
        Me.PlantaCB.Name = "PlantaCB"
        Me.PlantaCB.Size = New System.Drawing.Size(56, 17)
        Me.PlantaCB.TabIndex = 10
        Me.PlantaCB.Text = "Planta"
        Me.PlantaCB.UseVisualStyleBackColor = True
        '
        'DeflexionesCB
        '
        Me.DeflexionesCB.AutoSize = True
        Me.DeflexionesCB.Location = New System.Drawing.Point(116, 65)
        Me.DeflexionesCB.Name = "DeflexionesCB"
        Me.DeflexionesCB.Size = New System.Drawing.Size(81, 17)
        Me.DeflexionesCB.TabIndex = 9
        Me.DeflexionesCB.Text = "Deflexiones"
        Me.DeflexionesCB.UseVisualStyleBackColor = True
        '
        'TorsionesCB
        '
        Me.TorsionesCB.AutoSize = True
        Me.TorsionesCB.Location = New System.Drawing.Point(6, 65)
        Me.TorsionesCB.Name = "TorsionesCB"
        Me.TorsionesCB.Size = New System.Drawing.Size(72, 17)
        Me.TorsionesCB.TabIndex = 8
        Me.TorsionesCB.Text = "Torsiones"
        Me.TorsionesCB.UseVisualStyleBackColor = True
        '
        'CortantesCB
        '
        Me.CortantesCB.AutoSize = True
        Me.CortantesCB.Checked = True
        Me.CortantesCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CortantesCB.Location = New System.Drawing.Point(116, 42)
        Me.CortantesCB.Name = "CortantesCB"
        Me.CortantesCB.Size = New System.Drawing.Size(71, 17)
        Me.CortantesCB.TabIndex = 7
        Me.CortantesCB.Text = "Cortantes"
        Me.CortantesCB.UseVisualStyleBackColor = True
        '
        'DisenoCB
        '
        Me.DisenoCB.AutoSize = True
        Me.DisenoCB.Checked = True
        Me.DisenoCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisenoCB.Location = New System.Drawing.Point(6, 42)
        Me.DisenoCB.Name = "DisenoCB"
        Me.DisenoCB.Size = New System.Drawing.Size(69, 17)
        Me.DisenoCB.TabIndex = 6
        Me.DisenoCB.Text = "Refuerzo"
        Me.DisenoCB.UseVisualStyleBackColor = True
        '
        'MomentosCB
        '
        Me.MomentosCB.AutoSize = True
        Me.MomentosCB.Checked = True
        Me.MomentosCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MomentosCB.Location = New System.Drawing.Point(116, 19)
        Me.MomentosCB.Name = "MomentosCB"
        Me.MomentosCB.Size = New System.Drawing.Size(75, 17)
        Me.MomentosCB.TabIndex = 5
        Me.MomentosCB.Text = "Momentos"
        Me.MomentosCB.UseVisualStyleBackColor = True
        '
        'Esquema
        '
        Me.Esquema.AutoSize = True
        Me.Esquema.Checked = True
        Me.Esquema.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Esquema.Location = New System.Drawing.Point(6, 19)
        Me.Esquema.Name = "Esquema"
        Me.Esquema.Size = New System.Drawing.Size(70, 17)
        Me.Esquema.TabIndex = 4
        Me.Esquema.Text = "Esquema"
        Me.Esquema.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.Transparent
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(79, 243)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 5
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(160, 243)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 4
        Me.Aceptar.Text = "Generar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'MemoriasVigas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(247, 281)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(263, 320)
        Me.MinimumSize = New System.Drawing.Size(263, 320)
        Me.Name = "MemoriasVigas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents ReporteGraficoRB As Windows.Forms.RadioButton
    Friend WithEvents ReporteTextoRB As Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents NivelActualRB As Windows.Forms.RadioButton
    Friend WithEvents TodosNivelesRB As Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As Windows.Forms.GroupBox
    Friend WithEvents DeflexionesCB As Windows.Forms.CheckBox
    Friend WithEvents TorsionesCB As Windows.Forms.CheckBox
    Friend WithEvents CortantesCB As Windows.Forms.CheckBox
    Friend WithEvents DisenoCB As Windows.Forms.CheckBox
    Friend WithEvents MomentosCB As Windows.Forms.CheckBox
    Friend WithEvents Esquema As Windows.Forms.CheckBox
    Friend WithEvents Volver As Windows.Forms.Button
    Friend WithEvents Aceptar As Windows.Forms.Button
    Friend WithEvents PlantaCB As Windows.Forms.CheckBox
End Class
