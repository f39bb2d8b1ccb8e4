<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MODIFY_BARTYPES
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MODIFY_BARTYPES))
        Me.TipologiasCB = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EvenFloor = New System.Windows.Forms.RadioButton()
        Me.unEvenFloor = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EveryFloor = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Enclose = New System.Windows.Forms.CheckBox()
        Me.Ayuda = New System.Windows.Forms.Button()
        Me.charTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ConvencionesCB = New System.Windows.Forms.ComboBox()
        Me.Volver = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Mid3 = New System.Windows.Forms.RadioButton()
        Me.First3 = New System.Windows.Forms.RadioButton()
        Me.Convenciones = New System.Windows.Forms.ImageList(Me.components)
        Me.Aplicar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TipologiasCB
        '
        Me.TipologiasCB.FormattingEnabled = True
        Me.TipologiasCB.Location = New System.Drawing.Point(84, 6)
        Me.TipologiasCB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TipologiasCB.Name = "TipologiasCB"
        Me.TipologiasCB.Size = New System.Drawing.Size(112, 24)
        Me.TipologiasCB.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Tipología"
        '
        'EvenFloor
        '
        Me.EvenFloor.AutoSize = True
        Me.EvenFloor.Location = New System.Drawing.Point(8, 23)
        Me.EvenFloor.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EvenFloor.Name = "EvenFloor"
        Me.EvenFloor.Size = New System.Drawing.Size(123, 21)
        Me.EvenFloor.TabIndex = 2
        Me.EvenFloor.TabStop = True
        Me.EvenFloor.Text = "En pisos pares"
        Me.EvenFloor.UseVisualStyleBackColor = True
        '
        'unEvenFloor
        '
        Me.unEvenFloor.AutoSize = True
        Me.unEvenFloor.Location = New System.Drawing.Point(8, 52)
        Me.unEvenFloor.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.unEvenFloor.Name = "unEvenFloor"
        Me.unEvenFloor.Size = New System.Drawing.Size(137, 21)
        Me.unEvenFloor.TabIndex = 3
        Me.unEvenFloor.TabStop = True
        Me.unEvenFloor.Text = "En pisos impares"
        Me.unEvenFloor.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EveryFloor)
        Me.GroupBox1.Controls.Add(Me.EvenFloor)
        Me.GroupBox1.Controls.Add(Me.unEvenFloor)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 40)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(187, 111)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Traslapos"
        '
        'EveryFloor
        '
        Me.EveryFloor.AutoSize = True
        Me.EveryFloor.Location = New System.Drawing.Point(8, 80)
        Me.EveryFloor.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EveryFloor.Name = "EveryFloor"
        Me.EveryFloor.Size = New System.Drawing.Size(144, 21)
        Me.EveryFloor.TabIndex = 4
        Me.EveryFloor.TabStop = True
        Me.EveryFloor.Text = "En todos los pisos"
        Me.EveryFloor.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Enclose)
        Me.GroupBox2.Controls.Add(Me.Ayuda)
        Me.GroupBox2.Controls.Add(Me.charTB)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.ConvencionesCB)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 250)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(187, 156)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Convención de barra"
        '
        'Enclose
        '
        Me.Enclose.AutoSize = True
        Me.Enclose.Location = New System.Drawing.Point(9, 90)
        Me.Enclose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Enclose.Name = "Enclose"
        Me.Enclose.Size = New System.Drawing.Size(141, 21)
        Me.Enclose.TabIndex = 9
        Me.Enclose.Text = "Encerrar caracter"
        Me.Enclose.UseVisualStyleBackColor = True
        '
        'Ayuda
        '
        Me.Ayuda.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Ayuda.Location = New System.Drawing.Point(99, 118)
        Me.Ayuda.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Ayuda.Name = "Ayuda"
        Me.Ayuda.Size = New System.Drawing.Size(73, 28)
        Me.Ayuda.TabIndex = 8
        Me.Ayuda.Text = "Ayuda"
        Me.Ayuda.UseVisualStyleBackColor = True
        '
        'charTB
        '
        Me.charTB.Location = New System.Drawing.Point(77, 58)
        Me.charTB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.charTB.Name = "charTB"
        Me.charTB.Size = New System.Drawing.Size(93, 22)
        Me.charTB.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 62)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Caracter"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 27)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Símbolo"
        '
        'ConvencionesCB
        '
        Me.ConvencionesCB.FormattingEnabled = True
        Me.ConvencionesCB.Location = New System.Drawing.Point(77, 23)
        Me.ConvencionesCB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConvencionesCB.Name = "ConvencionesCB"
        Me.ConvencionesCB.Size = New System.Drawing.Size(93, 24)
        Me.ConvencionesCB.TabIndex = 0
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(11, 414)
        Me.Volver.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(88, 28)
        Me.Volver.TabIndex = 7
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Mid3)
        Me.GroupBox3.Controls.Add(Me.First3)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 156)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(187, 86)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Ubicación del traslapo"
        '
        'Mid3
        '
        Me.Mid3.AutoSize = True
        Me.Mid3.Location = New System.Drawing.Point(8, 23)
        Me.Mid3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mid3.Name = "Mid3"
        Me.Mid3.Size = New System.Drawing.Size(111, 21)
        Me.Mid3.TabIndex = 2
        Me.Mid3.TabStop = True
        Me.Mid3.Text = "Tercio medio"
        Me.Mid3.UseVisualStyleBackColor = True
        '
        'First3
        '
        Me.First3.AutoSize = True
        Me.First3.Location = New System.Drawing.Point(8, 52)
        Me.First3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.First3.Name = "First3"
        Me.First3.Size = New System.Drawing.Size(109, 21)
        Me.First3.TabIndex = 3
        Me.First3.TabStop = True
        Me.First3.Text = "Primer tercio"
        Me.First3.UseVisualStyleBackColor = True
        '
        'Convenciones
        '
        Me.Convenciones.ImageStream = CType(resources.GetObject("Convenciones.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Convenciones.TransparentColor = System.Drawing.Color.Transparent
        Me.Convenciones.Images.SetKeyName(0, "Conv1.bmp")
        Me.Convenciones.Images.SetKeyName(1, "Conv2.bmp")
        Me.Convenciones.Images.SetKeyName(2, "Conv3.bmp")
        Me.Convenciones.Images.SetKeyName(3, "Conv4.bmp")
        Me.Convenciones.Images.SetKeyName(4, "Conv5.bmp")
        Me.Convenciones.Images.SetKeyName(5, "Conv6.bmp")
        Me.Convenciones.Images.SetKeyName(6, "Conv7.bmp")
        Me.Convenciones.Images.SetKeyName(7, "Conv8.bmp")
        '
        'Aplicar
        '
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aplicar.Location = New System.Drawing.Point(109, 414)
        Me.Aplicar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(88, 28)
        Me.Aplicar.TabIndex = 6
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = True
        '
        'MODIFY_BARTYPES
        '
        Me.AcceptButton = Me.Aplicar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(209, 444)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aplicar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TipologiasCB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximumSize = New System.Drawing.Size(227, 491)
        Me.MinimumSize = New System.Drawing.Size(227, 491)
        Me.Name = "MODIFY_BARTYPES"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modificar tipologías"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TipologiasCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EvenFloor As System.Windows.Forms.RadioButton
    Friend WithEvents unEvenFloor As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents EveryFloor As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Mid3 As System.Windows.Forms.RadioButton
    Friend WithEvents First3 As System.Windows.Forms.RadioButton
    Friend WithEvents ConvencionesCB As System.Windows.Forms.ComboBox
    Friend WithEvents Convenciones As System.Windows.Forms.ImageList
    Friend WithEvents Ayuda As System.Windows.Forms.Button
    Friend WithEvents charTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Aplicar As System.Windows.Forms.Button
    Friend WithEvents Enclose As System.Windows.Forms.CheckBox
    Friend WithEvents ConvColor As System.Windows.Forms.Button
End Class
