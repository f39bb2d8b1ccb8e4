<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditarInfoTransversal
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
        Me.Yf = New System.Windows.Forms.NumericUpDown()
        Me.Xf = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Xo = New System.Windows.Forms.NumericUpDown()
        Me.Yo = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Ayuda = New System.Windows.Forms.Button()
        Me.Escala = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.P1 = New System.Windows.Forms.NumericUpDown()
        Me.P2 = New System.Windows.Forms.NumericUpDown()
        Me.LabelP1 = New System.Windows.Forms.Label()
        Me.LabelP2 = New System.Windows.Forms.Label()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        CType(Me.Yf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Xf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Xo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Yo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Escala, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Yf
        '
        Me.Yf.DecimalPlaces = 3
        Me.Yf.Location = New System.Drawing.Point(176, 19)
        Me.Yf.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Yf.Name = "Yf"
        Me.Yf.Size = New System.Drawing.Size(47, 20)
        Me.Yf.TabIndex = 17
        '
        'Xf
        '
        Me.Xf.DecimalPlaces = 3
        Me.Xf.Location = New System.Drawing.Point(41, 19)
        Me.Xf.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Xf.Name = "Xf"
        Me.Xf.Size = New System.Drawing.Size(47, 20)
        Me.Xf.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(131, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Y:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "X:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Xf)
        Me.GroupBox1.Controls.Add(Me.Yf)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(231, 51)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Localización de la figura"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Xo)
        Me.GroupBox2.Controls.Add(Me.Yo)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 61)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(231, 51)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Localización de flechas"
        '
        'Xo
        '
        Me.Xo.DecimalPlaces = 3
        Me.Xo.Location = New System.Drawing.Point(41, 19)
        Me.Xo.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Xo.Name = "Xo"
        Me.Xo.Size = New System.Drawing.Size(47, 20)
        Me.Xo.TabIndex = 16
        '
        'Yo
        '
        Me.Yo.DecimalPlaces = 3
        Me.Yo.Location = New System.Drawing.Point(176, 19)
        Me.Yo.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Yo.Name = "Yo"
        Me.Yo.Size = New System.Drawing.Size(47, 20)
        Me.Yo.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "X:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(131, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Y:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Ayuda)
        Me.GroupBox3.Controls.Add(Me.Escala)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.P1)
        Me.GroupBox3.Controls.Add(Me.P2)
        Me.GroupBox3.Controls.Add(Me.LabelP1)
        Me.GroupBox3.Controls.Add(Me.LabelP2)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 118)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(231, 71)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Otros parámetros"
        '
        'Ayuda
        '
        Me.Ayuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Ayuda.Location = New System.Drawing.Point(166, 42)
        Me.Ayuda.Name = "Ayuda"
        Me.Ayuda.Size = New System.Drawing.Size(57, 23)
        Me.Ayuda.TabIndex = 22
        Me.Ayuda.Text = "Ayuda"
        Me.Ayuda.UseVisualStyleBackColor = True
        '
        'Escala
        '
        Me.Escala.DecimalPlaces = 3
        Me.Escala.Location = New System.Drawing.Point(88, 42)
        Me.Escala.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Escala.Name = "Escala"
        Me.Escala.Size = New System.Drawing.Size(47, 20)
        Me.Escala.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Escala gráfica"
        '
        'P1
        '
        Me.P1.DecimalPlaces = 3
        Me.P1.Location = New System.Drawing.Point(63, 16)
        Me.P1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(47, 20)
        Me.P1.TabIndex = 16
        '
        'P2
        '
        Me.P2.DecimalPlaces = 3
        Me.P2.Location = New System.Drawing.Point(176, 16)
        Me.P2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(47, 20)
        Me.P2.TabIndex = 17
        '
        'LabelP1
        '
        Me.LabelP1.AutoSize = True
        Me.LabelP1.Location = New System.Drawing.Point(4, 19)
        Me.LabelP1.Name = "LabelP1"
        Me.LabelP1.Size = New System.Drawing.Size(56, 13)
        Me.LabelP1.TabIndex = 14
        Me.LabelP1.Text = "Desface 1"
        '
        'LabelP2
        '
        Me.LabelP2.AutoSize = True
        Me.LabelP2.Location = New System.Drawing.Point(117, 19)
        Me.LabelP2.Name = "LabelP2"
        Me.LabelP2.Size = New System.Drawing.Size(56, 13)
        Me.LabelP2.TabIndex = 15
        Me.LabelP2.Text = "Desface 2"
        '
        'Aceptar
        '
        Me.Aceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(179, 195)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(57, 23)
        Me.Aceptar.TabIndex = 21
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(116, 195)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(57, 23)
        Me.Volver.TabIndex = 22
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'EditarInfoTransversal
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(240, 224)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(256, 263)
        Me.MinimumSize = New System.Drawing.Size(256, 263)
        Me.Name = "EditarInfoTransversal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.Yf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Xf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Xo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Yo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Escala, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Yf As System.Windows.Forms.NumericUpDown
    Friend WithEvents Xf As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Xo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Yo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents P1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents P2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelP1 As System.Windows.Forms.Label
    Friend WithEvents LabelP2 As System.Windows.Forms.Label
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents Ayuda As System.Windows.Forms.Button
    Friend WithEvents Escala As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
