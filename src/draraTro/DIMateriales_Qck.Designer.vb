<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DIMateriales_Qck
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.T6 = New System.Windows.Forms.NumericUpDown()
        Me.T5 = New System.Windows.Forms.NumericUpDown()
        Me.T1A = New System.Windows.Forms.NumericUpDown()
        Me.T1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Avanzado = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.T6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T1A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 26)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "f'c (Resistencia a la compresión del concreto) (MPa)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "fy (Esfuerzo de fluencia del acero) (MPa)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Es (Módulo de elasticidad del acero) (MPa)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.T6)
        Me.GroupBox1.Controls.Add(Me.T5)
        Me.GroupBox1.Controls.Add(Me.T1A)
        Me.GroupBox1.Controls.Add(Me.T1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(289, 144)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Materiales"
        '
        'T6
        '
        Me.T6.Location = New System.Drawing.Point(216, 114)
        Me.T6.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.T6.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(67, 20)
        Me.T6.TabIndex = 34
        Me.T6.Value = New Decimal(New Integer() {200000, 0, 0, 0})
        '
        'T5
        '
        Me.T5.DecimalPlaces = 1
        Me.T5.Location = New System.Drawing.Point(216, 85)
        Me.T5.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.T5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(67, 20)
        Me.T5.TabIndex = 33
        Me.T5.Value = New Decimal(New Integer() {420, 0, 0, 0})
        '
        'T1A
        '
        Me.T1A.DecimalPlaces = 2
        Me.T1A.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.T1A.Location = New System.Drawing.Point(216, 56)
        Me.T1A.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.T1A.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.T1A.Name = "T1A"
        Me.T1A.Size = New System.Drawing.Size(67, 20)
        Me.T1A.TabIndex = 32
        Me.T1A.Value = New Decimal(New Integer() {85, 0, 0, 131072})
        '
        'T1
        '
        Me.T1.DecimalPlaces = 1
        Me.T1.Location = New System.Drawing.Point(216, 26)
        Me.T1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.T1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(67, 20)
        Me.T1.TabIndex = 31
        Me.T1.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Factor β1 de esfuezo equivalente"
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(139, 162)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 28
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Aceptar
        '
        Me.Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(220, 162)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 29
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Avanzado
        '
        Me.Avanzado.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.Avanzado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Avanzado.Location = New System.Drawing.Point(6, 162)
        Me.Avanzado.Name = "Avanzado"
        Me.Avanzado.Size = New System.Drawing.Size(75, 23)
        Me.Avanzado.TabIndex = 30
        Me.Avanzado.Text = "Avanzado..."
        Me.Avanzado.UseVisualStyleBackColor = True
        '
        'DIMateriales_Qck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(301, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.Avanzado)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(317, 235)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(317, 235)
        Me.Name = "DIMateriales_Qck"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Materiales"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.T6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T1A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Avanzado As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents T6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents T1A As System.Windows.Forms.NumericUpDown
    Friend WithEvents T1 As System.Windows.Forms.NumericUpDown
End Class
