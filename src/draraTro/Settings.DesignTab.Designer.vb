Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PulgadasCB.Size = New System.Drawing.Size(168, 17)
        Me.PulgadasCB.TabIndex = 0
        Me.PulgadasCB.Text = "Usar ∅ para denotar diámetro"
        Me.PulgadasCB.UseVisualStyleBackColor = True
        '
        'NotacionDiamTB
        '
        Me.NotacionDiamTB.Location = New System.Drawing.Point(142, 63)
        Me.NotacionDiamTB.Margin = New System.Windows.Forms.Padding(2)
        Me.NotacionDiamTB.Name = "NotacionDiamTB"
        Me.NotacionDiamTB.Size = New System.Drawing.Size(42, 20)
        Me.NotacionDiamTB.TabIndex = 5
        Me.NotacionDiamTB.Text = "#"
        Me.NotacionDiamTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(18, 66)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(108, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Notación de diámetro"
        '
        'NotacionLongitudTB
        '
        Me.NotacionLongitudTB.Location = New System.Drawing.Point(142, 108)
        Me.NotacionLongitudTB.Margin = New System.Windows.Forms.Padding(2)
        Me.NotacionLongitudTB.Name = "NotacionLongitudTB"
        Me.NotacionLongitudTB.Size = New System.Drawing.Size(42, 20)
        Me.NotacionLongitudTB.TabIndex = 7
        Me.NotacionLongitudTB.Text = " L="
        Me.NotacionLongitudTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(18, 111)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(105, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Notación de longitud"
        '
        'DiametroEstriboCB
        '
        Me.DiametroEstriboCB.AutoSize = True
        Me.DiametroEstriboCB.Checked = True
        Me.DiametroEstriboCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DiametroEstriboCB.Location = New System.Drawing.Point(18, 19)
        Me.DiametroEstriboCB.Name = "DiametroEstriboCB"
        Me.DiametroEstriboCB.Size = New System.Drawing.Size(152, 17)
        Me.DiametroEstriboCB.TabIndex = 1
        Me.DiametroEstriboCB.Text = "Indicar diámetro del estribo"
        Me.DiametroEstriboCB.UseVisualStyleBackColor = True
        '
        'EstriboUnNivelCB
        '
        Me.EstriboUnNivelCB.AutoSize = True
        Me.EstriboUnNivelCB.Location = New System.Drawing.Point(18, 42)
        Me.EstriboUnNivelCB.Name = "EstriboUnNivelCB"
        Me.EstriboUnNivelCB.Size = New System.Drawing.Size(168, 17)
        Me.EstriboUnNivelCB.TabIndex = 3
        Me.EstriboUnNivelCB.Text = "Texto de estribos en una linea"
        Me.EstriboUnNivelCB.UseVisualStyleBackColor = True
        '
        'IndicativoSeparacionEstribosTB
        '
        Me.IndicativoSeparacionEstribosTB.Location = New System.Drawing.Point(142, 250)
        Me.IndicativoSeparacionEstribosTB.Margin = New System.Windows.Forms.Padding(2)
        Me.IndicativoSeparacionEstribosTB.Name = "IndicativoSeparacionEstribosTB"
        Me.IndicativoSeparacionEstribosTB.Size = New System.Drawing.Size(42, 20)
        Me.IndicativoSeparacionEstribosTB.TabIndex = 14
        Me.IndicativoSeparacionEstribosTB.Text = "A"
        Me.IndicativoSeparacionEstribosTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(18, 253)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Indicativo de separación"
        '
        'NotacionDeEstriboTB
        '
        Me.NotacionDeEstriboTB.Location = New System.Drawing.Point(142, 133)
        Me.NotacionDeEstriboTB.Margin = New System.Windows.Forms.Padding(2)
        Me.NotacionDeEstriboTB.Name = "NotacionDeEstriboTB"
        Me.NotacionDeEstriboTB.Size = New System.Drawing.Size(42, 20)
        Me.NotacionDeEstriboTB.TabIndex = 9
        Me.NotacionDeEstriboTB.Text = "E"
        Me.NotacionDeEstriboTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(18, 136)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 13)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Notación de estribo"
        '
        'NotacionDeGanchoTB
        '
        Me.NotacionDeGanchoTB.Location = New System.Drawing.Point(142, 158)
        Me.NotacionDeGanchoTB.Margin = New System.Windows.Forms.Padding(2)
        Me.NotacionDeGanchoTB.Name = "NotacionDeGanchoTB"
        Me.NotacionDeGanchoTB.Size = New System.Drawing.Size(42, 20)
        Me.NotacionDeGanchoTB.TabIndex = 11
        Me.NotacionDeGanchoTB.Text = "g"
        Me.NotacionDeGanchoTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(18, 161)
        Me.Label44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(104, 13)
        Me.Label44.TabIndex = 10
        Me.Label44.Text = "Notación de gancho"
        '
        'STYLEGB
        '
        Me.STYLEGB.Controls.Add(Me.STYLE1LB)
        Me.STYLEGB.Controls.Add(Me.STYLE2LB)
        Me.STYLEGB.Location = New System.Drawing.Point(3, 372)
        Me.STYLEGB.Name = "STYLEGB"
        Me.STYLEGB.Size = New System.Drawing.Size(332, 111)
        Me.STYLEGB.TabIndex = 2
        Me.STYLEGB.TabStop = False
        Me.STYLEGB.Text = "Estilos de textos, dimensiones y hatch de CAD"
        '
        'STYLE1LB
        '
        Me.STYLE1LB.Enabled = False
        Me.STYLE1LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STYLE1LB.FormattingEnabled = True
        Me.STYLE1LB.Items.AddRange(New Object() {"Cotas principales", "Cotas secundarias", "Cotas de material y sección", "Cotas de estribos", "Estilo de texto", "Patrón de hatch"})
        Me.STYLE1LB.Location = New System.Drawing.Point(5, 19)
        Me.STYLE1LB.Name = "STYLE1LB"
        Me.STYLE1LB.Size = New System.Drawing.Size(170, 82)
        Me.STYLE1LB.TabIndex = 0
        '
        'STYLE2LB
        '
        Me.STYLE2LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STYLE2LB.FormattingEnabled = True
        Me.STYLE2LB.Items.AddRange(New Object() {"MainDim", "SecDim", "MatAndSec", "StirrupDim", "ROMANS", "SOLID"})
        Me.STYLE2LB.Location = New System.Drawing.Point(181, 19)
        Me.STYLE2LB.Name = "STYLE2LB"
        Me.STYLE2LB.Size = New System.Drawing.Size(145, 82)
        Me.STYLE2LB.TabIndex = 1
        '
        'LAYERSGB
        '
        Me.LAYERSGB.Controls.Add(Me.LAYERS1LB)
        Me.LAYERSGB.Controls.Add(Me.LAYERS2LB)
        Me.LAYERSGB.Location = New System.Drawing.Point(3, 3)
        Me.LAYERSGB.Name = "LAYERSGB"
        Me.LAYERSGB.Size = New System.Drawing.Size(332, 248)
        Me.LAYERSGB.TabIndex = 0
        Me.LAYERSGB.TabStop = False
        Me.LAYERSGB.Text = "Capas CAD"
        '
        'LAYERS1LB
        '
        Me.LAYERS1LB.Enabled = False
        Me.LAYERS1LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAYERS1LB.FormattingEnabled = True
        Me.LAYERS1LB.Items.AddRange(New Object() {"Refuerzo", "Refuerzo en segunda fila", "Cajas", "Hatch", "Textos", "Linea de piso y de apoyos", "Tipología de barra", "Cota de refuerzo y de luces", "Cota de niveles y de ejes", "Texto secundarios y de estribos", "Títulos", "Secciones", "Ganchos y mallas de secciones", "Estribos de secciones", "Refuerzo de secciones", "Ejes", "Texto de ejes"})
        Me.LAYERS1LB.Location = New System.Drawing.Point(5, 16)
        Me.LAYERS1LB.Name = "LAYERS1LB"
        Me.LAYERS1LB.Size = New System.Drawing.Size(167, 225)
        Me.LAYERS1LB.TabIndex = 0
        '
        'LAYERS2LB
        '
        Me.LAYERS2LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LAYERS2LB.FormattingEnabled = True
        Me.LAYERS2LB.Items.AddRange(New Object() {"Rbar", "Rbar2ND", "Box", "Hatch", "MainTxt", "FloorLine", "BarType", "RDim", "LDim", "SecTxt", "TitleTxt", "Sections", "Hooks", "Stirrup", "SecBar", "Axis", "AxisTxt"})
        Me.LAYERS2LB.Location = New System.Drawing.Point(178, 16)
        Me.LAYERS2LB.Name = "LAYERS2LB"
        Me.LAYERS2LB.Size = New System.Drawing.Size(148, 225)
        Me.LAYERS2LB.TabIndex = 1
        '
        'KgCM2CB
        '
        Me.KgCM2CB.AutoSize = True
        Me.KgCM2CB.Location = New System.Drawing.Point(8, 651)
        Me.KgCM2CB.Name = "KgCM2CB"
        Me.KgCM2CB.Size = New System.Drawing.Size(121, 17)
        Me.KgCM2CB.TabIndex = 4
        Me.KgCM2CB.Text = "Concreto en kg/cm²"
        Me.KgCM2CB.UseVisualStyleBackColor = True
        Me.KgCM2CB.Visible = False
        '
        'HEIGHTSGB
        '
        Me.HEIGHTSGB.Controls.Add(Me.HEIGHT1LB)
        Me.HEIGHTSGB.Controls.Add(Me.HEIGHT2LB)
        Me.HEIGHTSGB.Location = New System.Drawing.Point(3, 257)
        Me.HEIGHTSGB.Name = "HEIGHTSGB"
        Me.HEIGHTSGB.Size = New System.Drawing.Size(332, 109)
        Me.HEIGHTSGB.TabIndex = 1
        Me.HEIGHTSGB.TabStop = False
        Me.HEIGHTSGB.Text = "Alturas de textos y dimensiones de CAD"
        '
        'HEIGHT1LB
        '
        Me.HEIGHT1LB.Enabled = False
        Me.HEIGHT1LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HEIGHT1LB.FormattingEnabled = True
        Me.HEIGHT1LB.Items.AddRange(New Object() {"Texto de niveles y refuerzo", "Texto secundario y estribos", "Texto de títulos", "Escala general                           1:", "Escala de secciones                  1:", "Texto de ejes"})
        Me.HEIGHT1LB.Location = New System.Drawing.Point(5, 19)
        Me.HEIGHT1LB.Name = "HEIGHT1LB"
        Me.HEIGHT1LB.Size = New System.Drawing.Size(167, 82)
        Me.HEIGHT1LB.TabIndex = 0
        '
        'HEIGHT2LB
        '
        Me.HEIGHT2LB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HEIGHT2LB.FormattingEnabled = True
        Me.HEIGHT2LB.Items.AddRange(New Object() {"0.15", "0.1325", "0.2", "100", "20", "0.2"})
        Me.HEIGHT2LB.Location = New System.Drawing.Point(178, 19)
        Me.HEIGHT2LB.Name = "HEIGHT2LB"
        Me.HEIGHT2LB.Size = New System.Drawing.Size(148, 82)
        Me.HEIGHT2LB.TabIndex = 1
        '
        'SeparacionCMCB
        '
        Me.SeparacionCMCB.AutoSize = True
        Me.SeparacionCMCB.Location = New System.Drawing.Point(122, 672)
        Me.SeparacionCMCB.Name = "SeparacionCMCB"
        Me.SeparacionCMCB.Size = New System.Drawing.Size(208, 17)
        Me.SeparacionCMCB.TabIndex = 2
        Me.SeparacionCMCB.Text = "Separación de estribos en centímetros"
        Me.SeparacionCMCB.UseVisualStyleBackColor = True
        Me.SeparacionCMCB.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GANCHOS_E2LB)
        Me.TabPage1.Controls.Add(Me.GANCHOS_180_2LB)
        Me.TabPage1.Controls.Add(Me.EMPALMES1LB)
        Me.TabPage1.Controls.Add(Me.GANCHOS2LB)
        Me.TabPage1.Controls.Add(Me.EMPALMES3LB)
        Me.TabPage1.Controls.Add(Me.EMPALMES2LB)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox28)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox26)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(590, 693)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Diseño y refuerzo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GANCHOS_E2LB
        '
        Me.GANCHOS_E2LB.FormattingEnabled = True
        Me.GANCHOS_E2LB.Items.AddRange(New Object() {"0.09", "0.1", "0.11", "0.135", "0.16"})
        Me.GANCHOS_E2LB.Location = New System.Drawing.Point(882, 232)
        Me.GANCHOS_E2LB.Name = "GANCHOS_E2LB"
        Me.GANCHOS_E2LB.Size = New System.Drawing.Size(43, 134)
        Me.GANCHOS_E2LB.TabIndex = 1
        '
        'GANCHOS_180_2LB
        '
        Me.GANCHOS_180_2LB.FormattingEnabled = True
        Me.GANCHOS_180_2LB.Items.AddRange(New Object() {"0.11", "0.13", "0.15", "0.17", "0.19"})
        Me.GANCHOS_180_2LB.Location = New System.Drawing.Point(836, 232)
        Me.GANCHOS_180_2LB.Name = "GANCHOS_180_2LB"
        Me.GANCHOS_180_2LB.Size = New System.Drawing.Size(40, 134)
        Me.GANCHOS_180_2LB.TabIndex = 1
        '
        'EMPALMES1LB
        '
        Me.EMPALMES1LB.Enabled = False
        Me.EMPALMES1LB.FormattingEnabled = True
        Me.EMPALMES1LB.Items.AddRange(New Object() {"#2", "#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11"})
        Me.EMPALMES1LB.Location = New System.Drawing.Point(630, 232)
        Me.EMPALMES1LB.Name = "EMPALMES1LB"
        Me.EMPALMES1LB.Size = New System.Drawing.Size(45, 212)
        Me.EMPALMES1LB.TabIndex = 0
        '
        'GANCHOS2LB
        '
        Me.GANCHOS2LB.FormattingEnabled = True
        Me.GANCHOS2LB.Items.AddRange(New Object() {"0.13", "0.13", "0.18", "0.23", "0.25", "0.3", "0.35", "0.4", "0.45", "0.5"})
        Me.GANCHOS2LB.Location = New System.Drawing.Point(783, 232)
        Me.GANCHOS2LB.Name = "GANCHOS2LB"
        Me.GANCHOS2LB.Size = New System.Drawing.Size(47, 134)
        Me.GANCHOS2LB.TabIndex = 1
        '
        'EMPALMES3LB
        '
        Me.EMPALMES3LB.FormattingEnabled = True
        Me.EMPALMES3LB.Items.AddRange(New Object() {"0.4", "0.4", "0.5", "0.65", "0.8", "0.9", "1.05", "1.2", "1.3", "1.5"})
        Me.EMPALMES3LB.Location = New System.Drawing.Point(732, 232)
        Me.EMPALMES3LB.Name = "EMPALMES3LB"
        Me.EMPALMES3LB.Size = New System.Drawing.Size(45, 212)
        Me.EMPALMES3LB.TabIndex = 1
        '
        'EMPALMES2LB
        '
        Me.EMPALMES2LB.FormattingEnabled = True
        Me.EMPALMES2LB.Items.AddRange(New Object() {"0.7", "0.7", "0.7", "0.7", "0.85", "1.25", "1.4", "1.6", "1.8", "2"})
        Me.EMPALMES2LB.Location = New System.Drawing.Point(681, 232)
        Me.EMPALMES2LB.Name = "EMPALMES2LB"
        Me.EMPALMES2LB.Size = New System.Drawing.Size(45, 212)
        Me.EMPALMES2LB.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Recubrimiento2VigasTB)
        Me.GroupBox2.Controls.Add(Me.RecubrimientoMurosTXT)
        Me.GroupBox2.Controls.Add(Me.RecubrimientoTXT)
        Me.GroupBox2.Controls.Add(Me.RecubrimientoGanchoTB)
        Me.GroupBox2.Controls.Add(Me.RecubrimientoVigasTXT)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.Label59)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.RecubrimientoGanchoLB)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 216)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(581, 88)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Recubrimientos"
        '
        'Recubrimiento2VigasTB
        '
        Me.Recubrimiento2VigasTB.DecimalPlaces = 3
        Me.Recubrimiento2VigasTB.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Recubrimiento2VigasTB.Location = New System.Drawing.Point(497, 24)
        Me.Recubrimiento2VigasTB.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.Recubrimiento2VigasTB.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Recubrimiento2VigasTB.Name = "Recubrimiento2VigasTB"
        Me.Recubrimiento2VigasTB.Size = New System.Drawing.Size(63, 20)
        Me.Recubrimiento2VigasTB.TabIndex = 7
        Me.Recubrimiento2VigasTB.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'RecubrimientoMurosTXT
        '
        Me.RecubrimientoMurosTXT.DecimalPlaces = 3
        Me.RecubrimientoMurosTXT.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoMurosTXT.Location = New System.Drawing.Point(214, 62)
        Me.RecubrimientoMurosTXT.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.RecubrimientoMurosTXT.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoMurosTXT.Name = "RecubrimientoMurosTXT"
        Me.RecubrimientoMurosTXT.Size = New System.Drawing.Size(68, 20)
        Me.RecubrimientoMurosTXT.TabIndex = 60
        Me.RecubrimientoMurosTXT.Value = New Decimal(New Integer() {4, 0, 0, 131072})
        '
        'RecubrimientoTXT
        '
        Me.RecubrimientoTXT.DecimalPlaces = 3
        Me.RecubrimientoTXT.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoTXT.Location = New System.Drawing.Point(214, 16)
        Me.RecubrimientoTXT.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.RecubrimientoTXT.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoTXT.Name = "RecubrimientoTXT"
        Me.RecubrimientoTXT.Size = New System.Drawing.Size(68, 20)
        Me.RecubrimientoTXT.TabIndex = 1
        Me.RecubrimientoTXT.Value = New Decimal(New Integer() {4, 0, 0, 131072})
        '
        'RecubrimientoGanchoTB
        '
        Me.RecubrimientoGanchoTB.DecimalPlaces = 3
        Me.RecubrimientoGanchoTB.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoGanchoTB.Location = New System.Drawing.Point(497, 52)
        Me.RecubrimientoGanchoTB.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.RecubrimientoGanchoTB.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoGanchoTB.Name = "RecubrimientoGanchoTB"
        Me.RecubrimientoGanchoTB.Size = New System.Drawing.Size(63, 20)
        Me.RecubrimientoGanchoTB.TabIndex = 5
        Me.RecubrimientoGanchoTB.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'RecubrimientoVigasTXT
        '
        Me.RecubrimientoVigasTXT.DecimalPlaces = 3
        Me.RecubrimientoVigasTXT.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoVigasTXT.Location = New System.Drawing.Point(214, 39)
        Me.RecubrimientoVigasTXT.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.RecubrimientoVigasTXT.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RecubrimientoVigasTXT.Name = "RecubrimientoVigasTXT"
        Me.RecubrimientoVigasTXT.Size = New System.Drawing.Size(68, 20)
        Me.RecubrimientoVigasTXT.TabIndex = 3
        Me.RecubrimientoVigasTXT.Value = New Decimal(New Integer() {4, 0, 0, 131072})
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(5, 64)
        Me.Label34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(187, 17)
        Me.Label34.TabIndex = 59
        Me.Label34.Text = "Recubrimiento al estribo en muros (m)"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.TipoBVigas)
        Me.GroupBox28.Controls.Add(Me.TipoAVigas)
        Me.GroupBox28.Location = New System.Drawing.Point(298, 648)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(289, 38)
        Me.GroupBox28.TabIndex = 4
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Tipo de traslapo en vigas"
        '
        'TipoBVigas
        '
        Me.TipoBVigas.AutoSize = True
        Me.TipoBVigas.Checked = True
        Me.TipoBVigas.Location = New System.Drawing.Point(137, 15)
        Me.TipoBVigas.Name = "TipoBVigas"
        Me.TipoBVigas.Size = New System.Drawing.Size(61, 17)
        Me.TipoBVigas.TabIndex = 1
        Me.TipoBVigas.TabStop = True
        Me.TipoBVigas.Text = "Clase B"
        Me.TipoBVigas.UseVisualStyleBackColor = True
        '
        'TipoAVigas
        '
        Me.TipoAVigas.AutoSize = True
        Me.TipoAVigas.Location = New System.Drawing.Point(75, 15)
        Me.TipoAVigas.Name = "TipoAVigas"
        Me.TipoAVigas.Size = New System.Drawing.Size(61, 17)
        Me.TipoAVigas.TabIndex = 0
        Me.TipoAVigas.Text = "Clase A"
        Me.TipoAVigas.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox27)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox32)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(581, 204)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Diseño"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.White
        Me.GroupBox6.Controls.Add(Me.CFVD_Muros)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.FyWire)
        Me.GroupBox6.Controls.Add(Me.FyTB)
        Me.GroupBox6.Controls.Add(Me.Label75)
        Me.GroupBox6.Controls.Add(Me.MomentAmplificationTB)
        Me.GroupBox6.Controls.Add(Me.VertexTB)
        Me.GroupBox6.Location = New System.Drawing.Point(302, 14)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(279, 185)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Otros valores de diseño"
        '
        'CFVD_Muros
        '
        Me.CFVD_Muros.AutoSize = True
        Me.CFVD_Muros.Location = New System.Drawing.Point(8, 140)
        Me.CFVD_Muros.Name = "CFVD_Muros"
        Me.CFVD_Muros.Size = New System.Drawing.Size(203, 30)
        Me.CFVD_Muros.TabIndex = 13
        Me.CFVD_Muros.Text = "Verificar columna fuerte-viga débil en " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "elementos tipo muro"
        Me.CFVD_Muros.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Esfuerzo de fluencia del acero fy (MPa)"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(3, 96)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(182, 29)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "Número de vértices de secciones circulares"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 73)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(185, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Factor de amplificación de momentos "
        '
        'FyWire
        '
        Me.FyWire.Location = New System.Drawing.Point(199, 43)
        Me.FyWire.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.FyWire.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FyWire.Name = "FyWire"
        Me.FyWire.Size = New System.Drawing.Size(74, 20)
        Me.FyWire.TabIndex = 9
        Me.FyWire.Value = New Decimal(New Integer() {490, 0, 0, 0})
        '
        'FyTB
        '
        Me.FyTB.Location = New System.Drawing.Point(199, 17)
        Me.FyTB.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.FyTB.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FyTB.Name = "FyTB"
        Me.FyTB.Size = New System.Drawing.Size(74, 20)
        Me.FyTB.TabIndex = 3
        Me.FyTB.Value = New Decimal(New Integer() {420, 0, 0, 0})
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(3, 46)
        Me.Label75.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(194, 13)
        Me.Label75.TabIndex = 8
        Me.Label75.Text = "Esfuerzo de fluencia de alambres (MPa)"
        '
        'MomentAmplificationTB
        '
        Me.MomentAmplificationTB.DecimalPlaces = 2
        Me.MomentAmplificationTB.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.MomentAmplificationTB.Location = New System.Drawing.Point(199, 70)
        Me.MomentAmplificationTB.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.MomentAmplificationTB.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.MomentAmplificationTB.Name = "MomentAmplificationTB"
        Me.MomentAmplificationTB.Size = New System.Drawing.Size(74, 20)
        Me.MomentAmplificationTB.TabIndex = 5
        Me.MomentAmplificationTB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'VertexTB
        '
        Me.VertexTB.Location = New System.Drawing.Point(199, 100)
        Me.VertexTB.Minimum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.VertexTB.Name = "VertexTB"
        Me.VertexTB.Size = New System.Drawing.Size(74, 20)
        Me.VertexTB.TabIndex = 7
        Me.VertexTB.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.Ayuda3)
        Me.GroupBox4.Controls.Add(Me.MagnificarMMurosCB)
        Me.GroupBox4.Controls.Add(Me.MagnificarMColumnasCB)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 157)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 42)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Magnificar momentos por excentricidad mínima"
        '
        'Ayuda3
        '
        Me.Ayuda3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ayuda3.Location = New System.Drawing.Point(258, 13)
        Me.Ayuda3.Name = "Ayuda3"
        Me.Ayuda3.Size = New System.Drawing.Size(22, 23)
        Me.Ayuda3.TabIndex = 13
        Me.Ayuda3.Text = "?"
        Me.Ayuda3.UseVisualStyleBackColor = True
        '
        'MagnificarMMurosCB
        '
        Me.MagnificarMMurosCB.AutoSize = True
        Me.MagnificarMMurosCB.Location = New System.Drawing.Point(102, 17)
        Me.MagnificarMMurosCB.Name = "MagnificarMMurosCB"
        Me.MagnificarMMurosCB.Size = New System.Drawing.Size(70, 17)
        Me.MagnificarMMurosCB.TabIndex = 12
        Me.MagnificarMMurosCB.Text = "En muros"
        Me.MagnificarMMurosCB.UseVisualStyleBackColor = True
        '
        'MagnificarMColumnasCB
        '
        Me.MagnificarMColumnasCB.AutoSize = True
        Me.MagnificarMColumnasCB.Checked = True
        Me.MagnificarMColumnasCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MagnificarMColumnasCB.Location = New System.Drawing.Point(9, 17)
        Me.MagnificarMColumnasCB.Name = "MagnificarMColumnasCB"
        Me.MagnificarMColumnasCB.Size = New System.Drawing.Size(87, 17)
        Me.MagnificarMColumnasCB.TabIndex = 11
        Me.MagnificarMColumnasCB.Text = "En columnas"
        Me.MagnificarMColumnasCB.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.BackColor = System.Drawing.Color.White
        Me.GroupBox27.Controls.Add(Me.Ayuda1)
        Me.GroupBox27.Controls.Add(Me.OptimizarSecciones)
        Me.GroupBox27.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(290, 49)
        Me.GroupBox27.TabIndex = 10
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Diagramas de interacción"
        '
        'Ayuda1
        '
        Me.Ayuda1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ayuda1.Location = New System.Drawing.Point(258, 16)
        Me.Ayuda1.Name = "Ayuda1"
        Me.Ayuda1.Size = New System.Drawing.Size(22, 23)
        Me.Ayuda1.TabIndex = 5
        Me.Ayuda1.Text = "?"
        Me.Ayuda1.UseVisualStyleBackColor = True
        '
        'OptimizarSecciones
        '
        Me.OptimizarSecciones.AutoSize = True
        Me.OptimizarSecciones.Checked = True
        Me.OptimizarSecciones.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptimizarSecciones.Location = New System.Drawing.Point(9, 20)
        Me.OptimizarSecciones.Name = "OptimizarSecciones"
        Me.OptimizarSecciones.Size = New System.Drawing.Size(243, 17)
        Me.OptimizarSecciones.TabIndex = 0
        Me.OptimizarSecciones.Text = "Optimizar secciones rectangulares y circulares"
        Me.OptimizarSecciones.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.OverStrenghtUD)
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.CB_DMI)
        Me.GroupBox5.Controls.Add(Me.CB_DES)
        Me.GroupBox5.Controls.Add(Me.CB_DMO)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 14)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(290, 42)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Disipación de energía y sobrerresistencia"
        '
        'OverStrenghtUD
        '
        Me.OverStrenghtUD.DecimalPlaces = 1
        Me.OverStrenghtUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.OverStrenghtUD.Location = New System.Drawing.Point(244, 16)
        Me.OverStrenghtUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.OverStrenghtUD.Name = "OverStrenghtUD"
        Me.OverStrenghtUD.Size = New System.Drawing.Size(39, 20)
        Me.OverStrenghtUD.TabIndex = 4
        Me.OverStrenghtUD.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(221, 19)
        Me.Label70.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(22, 15)
        Me.Label70.TabIndex = 3
        Me.Label70.Text = "Ωo"
        '
        'CB_DMI
        '
        Me.CB_DMI.AutoSize = True
        Me.CB_DMI.Location = New System.Drawing.Point(163, 17)
        Me.CB_DMI.Name = "CB_DMI"
        Me.CB_DMI.Size = New System.Drawing.Size(60, 17)
        Me.CB_DMI.TabIndex = 2
        Me.CB_DMI.Text = "Mínima"
        Me.CB_DMI.UseVisualStyleBackColor = True
        '
        'CB_DES
        '
        Me.CB_DES.AutoSize = True
        Me.CB_DES.Location = New System.Drawing.Point(9, 16)
        Me.CB_DES.Name = "CB_DES"
        Me.CB_DES.Size = New System.Drawing.Size(65, 17)
        Me.CB_DES.TabIndex = 0
        Me.CB_DES.Text = "Especial"
        Me.CB_DES.UseVisualStyleBackColor = True
        '
        'CB_DMO
        '
        Me.CB_DMO.AutoSize = True
        Me.CB_DMO.Checked = True
        Me.CB_DMO.Location = New System.Drawing.Point(83, 16)
        Me.CB_DMO.Name = "CB_DMO"
        Me.CB_DMO.Size = New System.Drawing.Size(74, 17)
        Me.CB_DMO.TabIndex = 1
        Me.CB_DMO.TabStop = True
        Me.CB_DMO.Text = "Intermedia"
        Me.CB_DMO.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.phi2TB)
        Me.GroupBox32.Controls.Add(Me.phi1TB)
        Me.GroupBox32.Controls.Add(Me.ReductionFactor)
        Me.GroupBox32.Controls.Add(Me.Label45)
        Me.GroupBox32.Controls.Add(Me.Label46)
        Me.GroupBox32.Location = New System.Drawing.Point(6, 62)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(290, 42)
        Me.GroupBox32.TabIndex = 1
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Reducción de resistencia"
        '
        'phi2TB
        '
        Me.phi2TB.DecimalPlaces = 2
        Me.phi2TB.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.phi2TB.Location = New System.Drawing.Point(218, 16)
        Me.phi2TB.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.phi2TB.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.phi2TB.Name = "phi2TB"
        Me.phi2TB.Size = New System.Drawing.Size(41, 20)
        Me.phi2TB.TabIndex = 3
        Me.phi2TB.Value = New Decimal(New Integer() {6, 0, 0, 65536})
        '
        'phi1TB
        '
        Me.phi1TB.DecimalPlaces = 2
        Me.phi1TB.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.phi1TB.Location = New System.Drawing.Point(88, 16)
        Me.phi1TB.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.phi1TB.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.phi1TB.Name = "phi1TB"
        Me.phi1TB.Size = New System.Drawing.Size(41, 20)
        Me.phi1TB.TabIndex = 1
        Me.phi1TB.Value = New Decimal(New Integer() {75, 0, 0, 131072})
        '
        'ReductionFactor
        '
        Me.ReductionFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReductionFactor.Image = CType(resources.GetObject("ReductionFactor.Image"), System.Drawing.Image)
        Me.ReductionFactor.Location = New System.Drawing.Point(263, 17)
        Me.ReductionFactor.Name = "ReductionFactor"
        Me.ReductionFactor.Size = New System.Drawing.Size(22, 18)
        Me.ReductionFactor.TabIndex = 4
        Me.ReductionFactor.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(2, 18)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(87, 18)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Cortante estático"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(134, 18)
        Me.Label46.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(88, 17)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "Cortante sísmico"
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.TipoBCol)
        Me.GroupBox26.Controls.Add(Me.TipoACol)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 648)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(286, 38)
        Me.GroupBox26.TabIndex = 3
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Tipo de traslapo en elementos vericales"
        '
        'TipoBCol
        '
        Me.TipoBCol.AutoSize = True
        Me.TipoBCol.Location = New System.Drawing.Point(128, 15)
        Me.TipoBCol.Name = "TipoBCol"
        Me.TipoBCol.Size = New System.Drawing.Size(61, 17)
        Me.TipoBCol.TabIndex = 1
        Me.TipoBCol.Text = "Clase B"
        Me.TipoBCol.UseVisualStyleBackColor = True
        '
        'TipoACol
        '
        Me.TipoACol.AutoSize = True
        Me.TipoACol.Checked = True
        Me.TipoACol.Location = New System.Drawing.Point(66, 15)
        Me.TipoACol.Name = "TipoACol"
        Me.TipoACol.Size = New System.Drawing.Size(61, 17)
        Me.TipoACol.TabIndex = 0
        Me.TipoACol.TabStop = True
        Me.TipoACol.Text = "Clase A"
        Me.TipoACol.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ImprimirGrosorCB)
        Me.GroupBox7.Controls.Add(Me.RestaurarColores)
        Me.GroupBox7.Controls.Add(Me.BarrasAColorCB)
        Me.GroupBox7.Controls.Add(Me.Libreria)
        Me.GroupBox7.Controls.Add(Me.Aplicar)
        Me.GroupBox7.Controls.Add(Me.DG)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 309)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(581, 333)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Notaciones y longitudes de refuerzo"
        '
        'ImprimirGrosorCB
        '
        Me.ImprimirGrosorCB.AutoSize = True
        Me.ImprimirGrosorCB.Location = New System.Drawing.Point(250, 302)
        Me.ImprimirGrosorCB.Name = "ImprimirGrosorCB"
        Me.ImprimirGrosorCB.Size = New System.Drawing.Size(140, 17)
        Me.ImprimirGrosorCB.TabIndex = 14
        Me.ImprimirGrosorCB.Text = "Imprimir grosor de barras"
        Me.ImprimirGrosorCB.UseVisualStyleBackColor = True
        '
        'RestaurarColores
        '
        Me.RestaurarColores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RestaurarColores.Location = New System.Drawing.Point(415, 298)
        Me.RestaurarColores.Name = "RestaurarColores"
        Me.RestaurarColores.Size = New System.Drawing.Size(104, 23)
        Me.RestaurarColores.TabIndex = 13
        Me.RestaurarColores.Text = "Restaurar colores"
        Me.RestaurarColores.UseVisualStyleBackColor = True
        '
        'BarrasAColorCB
        '
        Me.BarrasAColorCB.AutoSize = True
        Me.BarrasAColorCB.Location = New System.Drawing.Point(116, 302)
        Me.BarrasAColorCB.Name = "BarrasAColorCB"
        Me.BarrasAColorCB.Size = New System.Drawing.Size(128, 17)
        Me.BarrasAColorCB.TabIndex = 12
        Me.BarrasAColorCB.Text = "Imprimir barras a color"
        Me.BarrasAColorCB.UseVisualStyleBackColor = True
        '
        'Libreria
        '
        Me.Libreria.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Libreria.Location = New System.Drawing.Point(6, 298)
        Me.Libreria.Name = "Libreria"
        Me.Libreria.Size = New System.Drawing.Size(104, 23)
        Me.Libreria.TabIndex = 11
        Me.Libreria.Text = "Libreria de barras"
        Me.Libreria.UseVisualStyleBackColor = True
        '
        'Aplicar
        '
        Me.Aplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aplicar.Location = New System.Drawing.Point(525, 298)
        Me.Aplicar.Name = "Aplicar"
        Me.Aplicar.Size = New System.Drawing.Size(53, 23)
        Me.Aplicar.TabIndex = 10
        Me.Aplicar.Text = "Aplicar"
        Me.Aplicar.UseVisualStyleBackColor = True
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Indice, Me.Barra, Me.Area, Me.LdT, Me.LdC, Me.Gancho90, Me.Gancho135, Me.Gancho180, Me.Ldh_DG, Me.ColorCol})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DG.DefaultCellStyle = DataGridViewCellStyle22
        Me.DG.EnableHeadersVisualStyles = False
        Me.DG.Location = New System.Drawing.Point(7, 17)
        Me.DG.Name = "DG"
        Me.DG.RowHeadersVisible = False
        Me.DG.RowHeadersWidth = 10
        Me.DG.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DG.Size = New System.Drawing.Size(571, 277)
        Me.DG.TabIndex = 9
        '
        'Indice
        '
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.Silver
        Me.Indice.DefaultCellStyle = DataGridViewCellStyle23
        Me.Indice.FillWeight = 40.0!
        Me.Indice.HeaderText = "Indice"
        Me.Indice.Name = "Indice"
        Me.Indice.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Indice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Barra
        '
        Me.Barra.FillWeight = 61.53628!
        Me.Barra.HeaderText = "Barra (nombre)"
        Me.Barra.Name = "Barra"
        Me.Barra.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Barra.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Area
        '
        Me.Area.FillWeight = 60.0!
        Me.Area.HeaderText = "Area (cm²)"
        Me.Area.Name = "Area"
        Me.Area.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Area.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LdT
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.LdT.DefaultCellStyle = DataGridViewCellStyle24
        Me.LdT.FillWeight = 93.0!
        Me.LdT.HeaderText = "Longitud (m) de desarrollo a tracción f'c=21MPa"
        Me.LdT.Name = "LdT"
        Me.LdT.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LdT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LdC
        '
        Me.LdC.FillWeight = 93.71032!
        Me.LdC.HeaderText = "Longitud (m) de desarrollo a compresión f'c=21MPa"
        Me.LdC.Name = "LdC"
        Me.LdC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Gancho90
        '
        Me.Gancho90.FillWeight = 54.0!
        Me.Gancho90.HeaderText = "Gancho (m)   90°  "
        Me.Gancho90.MinimumWidth = 8
        Me.Gancho90.Name = "Gancho90"
        Me.Gancho90.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Gancho135
        '
        Me.Gancho135.FillWeight = 56.74815!
        Me.Gancho135.HeaderText = "Gancho (m) 135°"
        Me.Gancho135.Name = "Gancho135"
        Me.Gancho135.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Gancho180
        '
        Me.Gancho180.FillWeight = 55.66928!
        Me.Gancho180.HeaderText = "Gancho (m) 180°"
        Me.Gancho180.Name = "Gancho180"
        Me.Gancho180.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Ldh_DG
        '
        Me.Ldh_DG.FillWeight = 73.0!
        Me.Ldh_DG.HeaderText = "Anclaje con gancho Ldh (m)"
        Me.Ldh_DG.Name = "Ldh_DG"
        '
        'ColorCol
        '
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.Transparent
        Me.ColorCol.DefaultCellStyle = DataGridViewCellStyle25
        Me.ColorCol.FillWeight = 50.0!
        Me.ColorCol.HeaderText = "Color"
        Me.ColorCol.Name = "ColorCol"
        Me.ColorCol.ReadOnly = True
        Me.ColorCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColorCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Seismic180CB
        '
        Me.Seismic180CB.AutoSize = True
        Me.Seismic180CB.Location = New System.Drawing.Point(67, 3)
        Me.Seismic180CB.Name = "Seismic180CB"
        Me.Seismic180CB.Size = New System.Drawing.Size(197, 17)
        Me.Seismic180CB.TabIndex = 8
        Me.Seismic180CB.Text = "Emplear doblez de 180° en ganchos" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Seismic180CB.UseVisualStyleBackColor = True
        Me.Seismic180CB.Visible = False
        '
        'SettingsTab
        '
        Me.SettingsTab.Controls.Add(Me.TabPage1)
        Me.SettingsTab.Controls.Add(Me.TabPage4)
        Me.SettingsTab.Controls.Add(Me.TabPage2)
        Me.SettingsTab.Controls.Add(Me.TabPage3)
        Me.SettingsTab.Controls.Add(Me.TabPage5)
        Me.SettingsTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsTab.ItemSize = New System.Drawing.Size(90, 18)
        Me.SettingsTab.Location = New System.Drawing.Point(0, 24)
        Me.SettingsTab.Multiline = True
        Me.SettingsTab.Name = "SettingsTab"
        Me.SettingsTab.SelectedIndex = 0
        Me.SettingsTab.Size = New System.Drawing.Size(598, 719)
        Me.SettingsTab.TabIndex = 0
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(598, 743)
        Me.Controls.Add(Me.Seismic180CB)
        Me.Controls.Add(Me.SettingsTab)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(614, 782)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(614, 782)
        Me.Name = "Settings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Opciones"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.AlturaFlechaEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnchoFlechaEstribosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmitirCotaBeamUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanciaVerticalCotasVigasUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        CType(Me.AutoSaveInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox41.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TempFilesGB.ResumeLayout(False)
        Me.TempFilesGB.PerformLayout()
        Me.GroupBoxChecks.ResumeLayout(False)
        Me.GroupBoxChecks.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabControlSettings.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox44.PerformLayout()
        CType(Me.RadioEjeViga, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CajaAEjeViga, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        CType(Me.EscalaSeccionesVigaUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        CType(Me.Dist1Vigas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlturaCajaViga, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SuaveVigasUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox43.PerformLayout()
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.DistanciaCotaATraslapoINFUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanciaCotaATraslapoSUPUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CajaACotaRefInfUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CajaACotaRefSupUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        CType(Me.DesfaceEstribosVigasUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GanchoFalsoVigaUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparacionBarrasVigas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CajaARefSupUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CajaARefInfUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.C4UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.Defl_Reduction_ValueUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.C3UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ModuloE_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.RenglonesUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        CType(Me.DistanciaCotaATraslapoUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBVerticalesTB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        CType(Me.RadioEjeSeccionUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeccionAEjeUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanciaSeccionACotaRefUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FactorEscalaSeccionCOLUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanciaSeccionACotaExternaUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EstriboABarraUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        CType(Me.ReducirHorizontalMurosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExtensionMallaEBUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SuplementarioMaxUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnchoCajaMallasTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnchoCajaSUPLMTB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox39.PerformLayout()
        CType(Me.RadioEncierraTextoUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioConvAlzadoUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioConvSeccionUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        CType(Me.DistanciaCotaMaterialUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        CType(Me.DistanciaCotaSeccionUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnclajeF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.BordeinferiorAlRefuerzoUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntreS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.AlturaCajaSuperiorUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanciaATitulosUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EspacioCajasTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnchoCajaEstribosTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CNiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.SeparacionTXTvertTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparacionTraslaposTB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.STYLEGB.ResumeLayout(False)
        Me.LAYERSGB.ResumeLayout(False)
        Me.HEIGHTSGB.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Recubrimiento2VigasTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecubrimientoMurosTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecubrimientoTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecubrimientoGanchoTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecubrimientoVigasTXT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.FyWire, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FyTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MomentAmplificationTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VertexTB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.OverStrenghtUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox32.ResumeLayout(False)
        CType(Me.phi2TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phi1TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsTab.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
