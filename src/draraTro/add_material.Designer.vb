<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add_material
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
        Me.TipoLB = New System.Windows.Forms.Label()
        Me.TipoCB_1 = New System.Windows.Forms.ComboBox()
        Me.e2LB = New System.Windows.Forms.Label()
        Me.def_5 = New System.Windows.Forms.NumericUpDown()
        Me.e1LB = New System.Windows.Forms.Label()
        Me.def_4 = New System.Windows.Forms.NumericUpDown()
        Me.R2LB = New System.Windows.Forms.Label()
        Me.RupturaUD_3 = New System.Windows.Forms.NumericUpDown()
        Me.R1LB = New System.Windows.Forms.Label()
        Me.NombreLB = New System.Windows.Forms.Label()
        Me.Nombre_0 = New System.Windows.Forms.TextBox()
        Me.FluenciaUD_2 = New System.Windows.Forms.NumericUpDown()
        Me.Eliminar = New System.Windows.Forms.Button()
        Me.Add = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aplicar = New System.Windows.Forms.Button()
        Me.ListaCB = New System.Windows.Forms.ComboBox()
        Me.e3LB = New System.Windows.Forms.Label()
        Me.def_6 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.E_7 = New System.Windows.Forms.NumericUpDown()
        Me.AlphaLB = New System.Windows.Forms.Label()
        Me.Alfa_9 = New System.Windows.Forms.NumericUpDown()
        Me.DensidadLB = New System.Windows.Forms.Label()
        Me.Densidad_10 = New System.Windows.Forms.NumericUpDown()
        Me.PoissonLb = New System.Windows.Forms.Label()
        Me.Poisson_8 = New System.Windows.Forms.NumericUpDown()
        CType(Me.def_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.def_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RupturaUD_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FluenciaUD_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.def_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.E_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Alfa_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Densidad_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Poisson_8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TipoLB
        '
        Me.TipoLB.AutoSize = True
        Me.TipoLB.Location = New System.Drawing.Point(11, 123)
        Me.TipoLB.Name = "TipoLB"
        Me.TipoLB.Size = New System.Drawing.Size(28, 13)
        Me.TipoLB.TabIndex = 212
        Me.TipoLB.Text = "Tipo"
        '
        'TipoCB_1
        '
        Me.TipoCB_1.FormattingEnabled = True
        Me.TipoCB_1.Items.AddRange(New Object() {"Concrete", "Steel/general"})
        Me.TipoCB_1.Location = New System.Drawing.Point(91, 120)
        Me.TipoCB_1.Name = "TipoCB_1"
        Me.TipoCB_1.Size = New System.Drawing.Size(88, 21)
        Me.TipoCB_1.TabIndex = 211
        '
        'e2LB
        '
        Me.e2LB.AutoSize = True
        Me.e2LB.Location = New System.Drawing.Point(11, 227)
        Me.e2LB.Name = "e2LB"
        Me.e2LB.Size = New System.Drawing.Size(30, 13)
        Me.e2LB.TabIndex = 210
        Me.e2LB.Text = "Def2"
        '
        'def_5
        '
        Me.def_5.DecimalPlaces = 5
        Me.def_5.Location = New System.Drawing.Point(91, 225)
        Me.def_5.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.def_5.Name = "def_5"
        Me.def_5.Size = New System.Drawing.Size(88, 20)
        Me.def_5.TabIndex = 209
        '
        'e1LB
        '
        Me.e1LB.AutoSize = True
        Me.e1LB.Location = New System.Drawing.Point(11, 201)
        Me.e1LB.Name = "e1LB"
        Me.e1LB.Size = New System.Drawing.Size(30, 13)
        Me.e1LB.TabIndex = 208
        Me.e1LB.Text = "Def1"
        '
        'def_4
        '
        Me.def_4.DecimalPlaces = 5
        Me.def_4.Location = New System.Drawing.Point(91, 199)
        Me.def_4.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.def_4.Name = "def_4"
        Me.def_4.Size = New System.Drawing.Size(88, 20)
        Me.def_4.TabIndex = 207
        '
        'R2LB
        '
        Me.R2LB.AutoSize = True
        Me.R2LB.Location = New System.Drawing.Point(11, 175)
        Me.R2LB.Name = "R2LB"
        Me.R2LB.Size = New System.Drawing.Size(62, 13)
        Me.R2LB.TabIndex = 206
        Me.R2LB.Text = "Resistencia"
        '
        'RupturaUD_3
        '
        Me.RupturaUD_3.DecimalPlaces = 3
        Me.RupturaUD_3.Location = New System.Drawing.Point(91, 173)
        Me.RupturaUD_3.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.RupturaUD_3.Name = "RupturaUD_3"
        Me.RupturaUD_3.Size = New System.Drawing.Size(88, 20)
        Me.RupturaUD_3.TabIndex = 205
        '
        'R1LB
        '
        Me.R1LB.AutoSize = True
        Me.R1LB.Location = New System.Drawing.Point(11, 149)
        Me.R1LB.Name = "R1LB"
        Me.R1LB.Size = New System.Drawing.Size(47, 13)
        Me.R1LB.TabIndex = 204
        Me.R1LB.Text = "Fluencia"
        '
        'NombreLB
        '
        Me.NombreLB.AutoSize = True
        Me.NombreLB.Location = New System.Drawing.Point(11, 97)
        Me.NombreLB.Name = "NombreLB"
        Me.NombreLB.Size = New System.Drawing.Size(44, 13)
        Me.NombreLB.TabIndex = 203
        Me.NombreLB.Text = "Nombre"
        '
        'Nombre_0
        '
        Me.Nombre_0.Location = New System.Drawing.Point(91, 94)
        Me.Nombre_0.Name = "Nombre_0"
        Me.Nombre_0.Size = New System.Drawing.Size(88, 20)
        Me.Nombre_0.TabIndex = 202
        '
        'FluenciaUD_2
        '
        Me.FluenciaUD_2.DecimalPlaces = 3
        Me.FluenciaUD_2.Location = New System.Drawing.Point(91, 147)
        Me.FluenciaUD_2.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.FluenciaUD_2.Name = "FluenciaUD_2"
        Me.FluenciaUD_2.Size = New System.Drawing.Size(88, 20)
        Me.FluenciaUD_2.TabIndex = 201
        '
        'Eliminar
        '
        Me.Eliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Eliminar.Location = New System.Drawing.Point(102, 39)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.Size = New System.Drawing.Size(77, 23)
        Me.Eliminar.TabIndex = 200
        Me.Eliminar.Text = "Eliminar"
        Me.Eliminar.UseVisualStyleBackColor = True
        '
        'Add
        '
        Me.Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Add.Location = New System.Drawing.Point(12, 39)
        Me.Add.Name = "Add"
        Me.Add.Size = New System.Drawing.Size(75, 23)
        Me.Add.TabIndex = 199
        Me.Add.Text = "Agregar"
        Me.Add.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(12, 397)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 198
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Aplicar
        '
        Me.Aplicar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aplicar.Location = New System.Drawing.Point(104, 397)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(75, 23)
        Me.Aplicar.TabIndex = 197
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = True
        '
        'ListaCB
        '
        Me.ListaCB.FormattingEnabled = True
        Me.ListaCB.Location = New System.Drawing.Point(12, 12)
        Me.ListaCB.Name = "ListaCB"
        Me.ListaCB.Size = New System.Drawing.Size(167, 21)
        Me.ListaCB.TabIndex = 196
        '
        'e3LB
        '
        Me.e3LB.AutoSize = True
        Me.e3LB.Location = New System.Drawing.Point(11, 253)
        Me.e3LB.Name = "e3LB"
        Me.e3LB.Size = New System.Drawing.Size(21, 13)
        Me.e3LB.TabIndex = 214
        Me.e3LB.Text = "εsr"
        '
        'def_6
        '
        Me.def_6.DecimalPlaces = 5
        Me.def_6.Location = New System.Drawing.Point(91, 251)
        Me.def_6.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.def_6.Name = "def_6"
        Me.def_6.Size = New System.Drawing.Size(88, 20)
        Me.def_6.TabIndex = 213
        Me.def_6.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 279)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 216
        Me.Label1.Text = "E"
        '
        'E_7
        '
        Me.E_7.DecimalPlaces = 3
        Me.E_7.Location = New System.Drawing.Point(91, 277)
        Me.E_7.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.E_7.Name = "E_7"
        Me.E_7.Size = New System.Drawing.Size(88, 20)
        Me.E_7.TabIndex = 215
        '
        'AlphaLB
        '
        Me.AlphaLB.AutoSize = True
        Me.AlphaLB.Location = New System.Drawing.Point(11, 334)
        Me.AlphaLB.Name = "AlphaLB"
        Me.AlphaLB.Size = New System.Drawing.Size(25, 13)
        Me.AlphaLB.TabIndex = 218
        Me.AlphaLB.Text = "Alfa"
        '
        'Alfa_9
        '
        Me.Alfa_9.DecimalPlaces = 6
        Me.Alfa_9.Location = New System.Drawing.Point(91, 332)
        Me.Alfa_9.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Alfa_9.Name = "Alfa_9"
        Me.Alfa_9.Size = New System.Drawing.Size(88, 20)
        Me.Alfa_9.TabIndex = 217
        '
        'DensidadLB
        '
        Me.DensidadLB.AutoSize = True
        Me.DensidadLB.Location = New System.Drawing.Point(11, 360)
        Me.DensidadLB.Name = "DensidadLB"
        Me.DensidadLB.Size = New System.Drawing.Size(52, 13)
        Me.DensidadLB.TabIndex = 220
        Me.DensidadLB.Text = "Densidad"
        '
        'Densidad_10
        '
        Me.Densidad_10.DecimalPlaces = 3
        Me.Densidad_10.Location = New System.Drawing.Point(91, 358)
        Me.Densidad_10.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.Densidad_10.Name = "Densidad_10"
        Me.Densidad_10.Size = New System.Drawing.Size(88, 20)
        Me.Densidad_10.TabIndex = 219
        '
        'PoissonLb
        '
        Me.PoissonLb.AutoSize = True
        Me.PoissonLb.Location = New System.Drawing.Point(11, 308)
        Me.PoissonLb.Name = "PoissonLb"
        Me.PoissonLb.Size = New System.Drawing.Size(44, 13)
        Me.PoissonLb.TabIndex = 222
        Me.PoissonLb.Text = "Poisson"
        '
        'Poisson_8
        '
        Me.Poisson_8.DecimalPlaces = 3
        Me.Poisson_8.Location = New System.Drawing.Point(91, 306)
        Me.Poisson_8.Maximum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Poisson_8.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Poisson_8.Name = "Poisson_8"
        Me.Poisson_8.Size = New System.Drawing.Size(88, 20)
        Me.Poisson_8.TabIndex = 221
        Me.Poisson_8.Value = New Decimal(New Integer() {25, 0, 0, 131072})
        '
        'Add_material
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(193, 432)
        Me.Controls.Add(Me.PoissonLb)
        Me.Controls.Add(Me.Poisson_8)
        Me.Controls.Add(Me.DensidadLB)
        Me.Controls.Add(Me.Densidad_10)
        Me.Controls.Add(Me.AlphaLB)
        Me.Controls.Add(Me.Alfa_9)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.E_7)
        Me.Controls.Add(Me.e3LB)
        Me.Controls.Add(Me.def_6)
        Me.Controls.Add(Me.TipoLB)
        Me.Controls.Add(Me.TipoCB_1)
        Me.Controls.Add(Me.e2LB)
        Me.Controls.Add(Me.def_5)
        Me.Controls.Add(Me.e1LB)
        Me.Controls.Add(Me.def_4)
        Me.Controls.Add(Me.R2LB)
        Me.Controls.Add(Me.RupturaUD_3)
        Me.Controls.Add(Me.R1LB)
        Me.Controls.Add(Me.NombreLB)
        Me.Controls.Add(Me.Nombre_0)
        Me.Controls.Add(Me.FluenciaUD_2)
        Me.Controls.Add(Me.Eliminar)
        Me.Controls.Add(Me.Add)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aplicar)
        Me.Controls.Add(Me.ListaCB)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(209, 471)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(209, 471)
        Me.Name = "Add_material"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.def_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.def_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RupturaUD_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FluenciaUD_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.def_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.E_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Alfa_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Densidad_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Poisson_8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TipoLB As System.Windows.Forms.Label
    Friend WithEvents TipoCB_1 As System.Windows.Forms.ComboBox
    Friend WithEvents e2LB As Label
    Friend WithEvents def_5 As NumericUpDown
    Friend WithEvents e1LB As Label
    Friend WithEvents def_4 As NumericUpDown
    Friend WithEvents R2LB As Label
    Friend WithEvents RupturaUD_3 As NumericUpDown
    Friend WithEvents R1LB As Label
    Friend WithEvents NombreLB As Label
    Friend WithEvents Nombre_0 As TextBox
    Friend WithEvents FluenciaUD_2 As NumericUpDown
    Friend WithEvents Eliminar As Button
    Friend WithEvents Add As Button
    Friend WithEvents Volver As Button
    Friend WithEvents Aplicar As Button
    Friend WithEvents ListaCB As ComboBox
    Friend WithEvents e3LB As Label
    Friend WithEvents def_6 As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents E_7 As NumericUpDown
    Friend WithEvents AlphaLB As Label
    Friend WithEvents Alfa_9 As NumericUpDown
    Friend WithEvents DensidadLB As Label
    Friend WithEvents Densidad_10 As NumericUpDown
    Friend WithEvents PoissonLb As Label
    Friend WithEvents Poisson_8 As NumericUpDown
End Class
