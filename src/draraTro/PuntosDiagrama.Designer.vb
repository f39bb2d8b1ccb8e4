<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PuntosDiagrama
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Points3DDG = New System.Windows.Forms.DataGridView()
        Me.MxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MyCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VyCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Add3Dpoint = New System.Windows.Forms.Button()
        Me.AplicarPtos3D = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioXYLB = New System.Windows.Forms.Label()
        Me.RadioTB = New System.Windows.Forms.TextBox()
        Me.Zcamera = New System.Windows.Forms.Label()
        Me.ZcamTB = New System.Windows.Forms.TextBox()
        Me.LimiteZP = New System.Windows.Forms.Label()
        Me.LimZPTB = New System.Windows.Forms.TextBox()
        Me.LimiteZN = New System.Windows.Forms.Label()
        Me.LimZNTB = New System.Windows.Forms.TextBox()
        Me.LimiteXYP = New System.Windows.Forms.Label()
        Me.LimXYPTB = New System.Windows.Forms.TextBox()
        Me.LimiteXYN = New System.Windows.Forms.Label()
        Me.LimXYNTB = New System.Windows.Forms.TextBox()
        Me.LimiteX = New System.Windows.Forms.Label()
        Me.LimXTB = New System.Windows.Forms.TextBox()
        Me.LimiteYP = New System.Windows.Forms.Label()
        Me.LimYPTB = New System.Windows.Forms.TextBox()
        Me.LimiteYn = New System.Windows.Forms.Label()
        Me.LimYNTB = New System.Windows.Forms.TextBox()
        Me.DeltaGLB = New System.Windows.Forms.Label()
        Me.DeltaTB = New System.Windows.Forms.TextBox()
        Me.AplicarRZ = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()

        CType(Me.Points3DDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Points3DDG)
        Me.GroupBox2.Controls.Add(Me.Add3Dpoint)
        Me.GroupBox2.Controls.Add(Me.AplicarPtos3D)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 330)
        Me.GroupBox2.Text = "Solicitaciones"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Unidades"
        Me.Label10.AutoSize = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(200, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "(Compresión positivo)"
        Me.Label1.AutoSize = True
        '
        'Points3DDG
        '
        Me.Points3DDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MxCol, Me.MyCol, Me.PCol, Me.VxCol, Me.VyCol})
        Me.Points3DDG.Location = New System.Drawing.Point(10, 40)
        Me.Points3DDG.Name = "Points3DDG"
        Me.Points3DDG.Size = New System.Drawing.Size(500, 245)
        Me.Points3DDG.AllowUserToAddRows = False
        Me.Points3DDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Points3DDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'MxCol
        '
        Me.MxCol.Name = "MxCol"
        Me.MxCol.HeaderText = "Mx"
        '
        'MyCol
        '
        Me.MyCol.Name = "MyCol"
        Me.MyCol.HeaderText = "My"
        '
        'PCol
        '
        Me.PCol.Name = "PCol"
        Me.PCol.HeaderText = "P (Axial)"
        '
        'VxCol
        '
        Me.VxCol.Name = "VxCol"
        Me.VxCol.HeaderText = "Vx"
        '
        'VyCol
        '
        Me.VyCol.Name = "VyCol"
        Me.VyCol.HeaderText = "Vy"
        '
        'Add3Dpoint
        '
        Me.Add3Dpoint.Location = New System.Drawing.Point(10, 292)
        Me.Add3Dpoint.Name = "Add3Dpoint"
        Me.Add3Dpoint.Size = New System.Drawing.Size(120, 28)
        Me.Add3Dpoint.Text = "Añadir punto"
        '
        'AplicarPtos3D
        '
        Me.AplicarPtos3D.Location = New System.Drawing.Point(390, 292)
        Me.AplicarPtos3D.Name = "AplicarPtos3D"
        Me.AplicarPtos3D.Size = New System.Drawing.Size(120, 28)
        Me.AplicarPtos3D.Text = "Aplicar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioXYLB)
        Me.GroupBox1.Controls.Add(Me.RadioTB)
        Me.GroupBox1.Controls.Add(Me.Zcamera)
        Me.GroupBox1.Controls.Add(Me.ZcamTB)
        Me.GroupBox1.Controls.Add(Me.LimiteZP)
        Me.GroupBox1.Controls.Add(Me.LimZPTB)
        Me.GroupBox1.Controls.Add(Me.LimiteZN)
        Me.GroupBox1.Controls.Add(Me.LimZNTB)
        Me.GroupBox1.Controls.Add(Me.LimiteXYP)
        Me.GroupBox1.Controls.Add(Me.LimXYPTB)
        Me.GroupBox1.Controls.Add(Me.LimiteXYN)
        Me.GroupBox1.Controls.Add(Me.LimXYNTB)
        Me.GroupBox1.Controls.Add(Me.LimiteX)
        Me.GroupBox1.Controls.Add(Me.LimXTB)
        Me.GroupBox1.Controls.Add(Me.LimiteYP)
        Me.GroupBox1.Controls.Add(Me.LimYPTB)
        Me.GroupBox1.Controls.Add(Me.LimiteYn)
        Me.GroupBox1.Controls.Add(Me.LimYNTB)
        Me.GroupBox1.Controls.Add(Me.DeltaGLB)
        Me.GroupBox1.Controls.Add(Me.DeltaTB)
        Me.GroupBox1.Controls.Add(Me.AplicarRZ)
        Me.GroupBox1.Location = New System.Drawing.Point(540, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 330)
        Me.GroupBox1.Text = "Vistas"
        '
        'RadioXYLB
        '
        Me.RadioXYLB.Location = New System.Drawing.Point(10, 22)
        Me.RadioXYLB.Name = "RadioXYLB"
        Me.RadioXYLB.Text = "RadioXY"
        Me.RadioXYLB.AutoSize = True
        '
        'RadioTB
        '
        Me.RadioTB.Location = New System.Drawing.Point(150, 19)
        Me.RadioTB.Name = "RadioTB"
        Me.RadioTB.Size = New System.Drawing.Size(90, 20)
        Me.RadioTB.Text = ""
        '
        'Zcamera
        '
        Me.Zcamera.Location = New System.Drawing.Point(10, 48)
        Me.Zcamera.Name = "Zcamera"
        Me.Zcamera.Text = "Z cámara"
        Me.Zcamera.AutoSize = True
        '
        'ZcamTB
        '
        Me.ZcamTB.Location = New System.Drawing.Point(150, 45)
        Me.ZcamTB.Name = "ZcamTB"
        Me.ZcamTB.Size = New System.Drawing.Size(90, 20)
        Me.ZcamTB.Text = ""
        '
        'LimiteZP
        '
        Me.LimiteZP.Location = New System.Drawing.Point(10, 74)
        Me.LimiteZP.Name = "LimiteZP"
        Me.LimiteZP.Text = "Límite Z(+)"
        Me.LimiteZP.AutoSize = True
        '
        'LimZPTB
        '
        Me.LimZPTB.Location = New System.Drawing.Point(150, 71)
        Me.LimZPTB.Name = "LimZPTB"
        Me.LimZPTB.Size = New System.Drawing.Size(90, 20)
        Me.LimZPTB.Text = ""
        '
        'LimiteZN
        '
        Me.LimiteZN.Location = New System.Drawing.Point(10, 100)
        Me.LimiteZN.Name = "LimiteZN"
        Me.LimiteZN.Text = "Límite Z(-)"
        Me.LimiteZN.AutoSize = True
        '
        'LimZNTB
        '
        Me.LimZNTB.Location = New System.Drawing.Point(150, 97)
        Me.LimZNTB.Name = "LimZNTB"
        Me.LimZNTB.Size = New System.Drawing.Size(90, 20)
        Me.LimZNTB.Text = ""
        '
        'LimiteXYP
        '
        Me.LimiteXYP.Location = New System.Drawing.Point(10, 126)
        Me.LimiteXYP.Name = "LimiteXYP"
        Me.LimiteXYP.Text = "Límite XY(+)"
        Me.LimiteXYP.AutoSize = True
        '
        'LimXYPTB
        '
        Me.LimXYPTB.Location = New System.Drawing.Point(150, 123)
        Me.LimXYPTB.Name = "LimXYPTB"
        Me.LimXYPTB.Size = New System.Drawing.Size(90, 20)
        Me.LimXYPTB.Text = ""
        '
        'LimiteXYN
        '
        Me.LimiteXYN.Location = New System.Drawing.Point(10, 152)
        Me.LimiteXYN.Name = "LimiteXYN"
        Me.LimiteXYN.Text = "Límite XY(-)"
        Me.LimiteXYN.AutoSize = True
        '
        'LimXYNTB
        '
        Me.LimXYNTB.Location = New System.Drawing.Point(150, 149)
        Me.LimXYNTB.Name = "LimXYNTB"
        Me.LimXYNTB.Size = New System.Drawing.Size(90, 20)
        Me.LimXYNTB.Text = ""
        '
        'LimiteX
        '
        Me.LimiteX.Location = New System.Drawing.Point(10, 178)
        Me.LimiteX.Name = "LimiteX"
        Me.LimiteX.Text = "Límite X corte radial"
        Me.LimiteX.AutoSize = True
        '
        'LimXTB
        '
        Me.LimXTB.Location = New System.Drawing.Point(150, 175)
        Me.LimXTB.Name = "LimXTB"
        Me.LimXTB.Size = New System.Drawing.Size(90, 20)
        Me.LimXTB.Text = ""
        '
        'LimiteYP
        '
        Me.LimiteYP.Location = New System.Drawing.Point(10, 204)
        Me.LimiteYP.Name = "LimiteYP"
        Me.LimiteYP.Text = "Límite Y(+) corte radial"
        Me.LimiteYP.AutoSize = True
        '
        'LimYPTB
        '
        Me.LimYPTB.Location = New System.Drawing.Point(150, 201)
        Me.LimYPTB.Name = "LimYPTB"
        Me.LimYPTB.Size = New System.Drawing.Size(90, 20)
        Me.LimYPTB.Text = ""
        '
        'LimiteYn
        '
        Me.LimiteYn.Location = New System.Drawing.Point(10, 230)
        Me.LimiteYn.Name = "LimiteYn"
        Me.LimiteYn.Text = "Límite Y(-) corte radial"
        Me.LimiteYn.AutoSize = True
        '
        'LimYNTB
        '
        Me.LimYNTB.Location = New System.Drawing.Point(150, 227)
        Me.LimYNTB.Name = "LimYNTB"
        Me.LimYNTB.Size = New System.Drawing.Size(90, 20)
        Me.LimYNTB.Text = ""
        '
        'DeltaGLB
        '
        Me.DeltaGLB.Location = New System.Drawing.Point(10, 256)
        Me.DeltaGLB.Name = "DeltaGLB"
        Me.DeltaGLB.Text = "Delta de giro"
        Me.DeltaGLB.AutoSize = True
        '
        'DeltaTB
        '
        Me.DeltaTB.Location = New System.Drawing.Point(150, 253)
        Me.DeltaTB.Name = "DeltaTB"
        Me.DeltaTB.Size = New System.Drawing.Size(90, 20)
        Me.DeltaTB.Text = ""
        '
        'AplicarRZ
        '
        Me.AplicarRZ.Location = New System.Drawing.Point(150, 287)
        Me.AplicarRZ.Name = "AplicarRZ"
        Me.AplicarRZ.Size = New System.Drawing.Size(90, 28)
        Me.AplicarRZ.Text = "Aplicar"
        '
        'Volver
        '
        Me.Volver.Location = New System.Drawing.Point(670, 350)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(120, 28)
        Me.Volver.Text = "Volver"
        '
        'PuntosDiagrama
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 390)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "PuntosDiagrama"
        Me.Text = "Superficie de interacción"
        CType(Me.Points3DDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Points3DDG As System.Windows.Forms.DataGridView
    Friend WithEvents MxCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MyCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VxCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VyCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Add3Dpoint As System.Windows.Forms.Button
    Friend WithEvents AplicarPtos3D As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioXYLB As System.Windows.Forms.Label
    Friend WithEvents RadioTB As System.Windows.Forms.TextBox
    Friend WithEvents Zcamera As System.Windows.Forms.Label
    Friend WithEvents ZcamTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteZP As System.Windows.Forms.Label
    Friend WithEvents LimZPTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteZN As System.Windows.Forms.Label
    Friend WithEvents LimZNTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteXYP As System.Windows.Forms.Label
    Friend WithEvents LimXYPTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteXYN As System.Windows.Forms.Label
    Friend WithEvents LimXYNTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteX As System.Windows.Forms.Label
    Friend WithEvents LimXTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteYP As System.Windows.Forms.Label
    Friend WithEvents LimYPTB As System.Windows.Forms.TextBox
    Friend WithEvents LimiteYn As System.Windows.Forms.Label
    Friend WithEvents LimYNTB As System.Windows.Forms.TextBox
    Friend WithEvents DeltaGLB As System.Windows.Forms.Label
    Friend WithEvents DeltaTB As System.Windows.Forms.TextBox
    Friend WithEvents AplicarRZ As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button

End Class
