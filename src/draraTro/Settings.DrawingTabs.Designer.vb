Partial Class Settings
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.ESTRIBOSCENTROCB.Location = New System.Drawing.Point(144, 20)
        Me.ESTRIBOSCENTROCB.Name = "ESTRIBOSCENTROCB"
        Me.ESTRIBOSCENTROCB.Size = New System.Drawing.Size(208, 17)
        Me.ESTRIBOSCENTROCB.TabIndex = 5
        Me.ESTRIBOSCENTROCB.Text = "Dibujar estribos en el centro del alzado"
        Me.ESTRIBOSCENTROCB.UseVisualStyleBackColor = True
        '
        'EstribosNudosCortoCB
        '
        Me.EstribosNudosCortoCB.AutoSize = True
        Me.EstribosNudosCortoCB.Location = New System.Drawing.Point(353, 20)
        Me.EstribosNudosCortoCB.Name = "EstribosNudosCortoCB"
        Me.EstribosNudosCortoCB.Size = New System.Drawing.Size(216, 17)
        Me.EstribosNudosCortoCB.TabIndex = 7
        Me.EstribosNudosCortoCB.Text = "Ocultar separación de estribos en nudos"
        Me.EstribosNudosCortoCB.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label29)
        Me.TabPage11.Controls.Add(Me.RadioEjeSeccionUD)
        Me.TabPage11.Controls.Add(Me.SeccionAEjeUD)
        Me.TabPage11.Controls.Add(Me.Label64)
        Me.TabPage11.Controls.Add(Me.DistanciaSeccionACotaRefUD)
        Me.TabPage11.Controls.Add(Me.Label74)
        Me.TabPage11.Controls.Add(Me.Label87)
        Me.TabPage11.Controls.Add(Me.FactorEscalaSeccionCOLUD)
        Me.TabPage11.Controls.Add(Me.DistanciaSeccionACotaExternaUD)
        Me.TabPage11.Controls.Add(Me.Label73)
        Me.TabPage11.Controls.Add(Me.Label86)
        Me.TabPage11.Controls.Add(Me.EstriboABarraUD)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(576, 94)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "Secciones"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 61)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(153, 26)
        Me.Label29.TabIndex = 113
        Me.Label29.Text = "Radio del círculo que encierra los ejes de secciones (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'RadioEjeSeccionUD
        '
        Me.RadioEjeSeccionUD.DecimalPlaces = 2
        Me.RadioEjeSeccionUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RadioEjeSeccionUD.Location = New System.Drawing.Point(162, 63)
        Me.RadioEjeSeccionUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.RadioEjeSeccionUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RadioEjeSeccionUD.Name = "RadioEjeSeccionUD"
        Me.RadioEjeSeccionUD.Size = New System.Drawing.Size(69, 20)
        Me.RadioEjeSeccionUD.TabIndex = 114
        Me.RadioEjeSeccionUD.Value = New Decimal(New Integer() {6, 0, 0, 131072})
        '
        'SeccionAEjeUD
        '
        Me.SeccionAEjeUD.DecimalPlaces = 2
        Me.SeccionAEjeUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SeccionAEjeUD.Location = New System.Drawing.Point(427, 66)
        Me.SeccionAEjeUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.SeccionAEjeUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.SeccionAEjeUD.Name = "SeccionAEjeUD"
        Me.SeccionAEjeUD.Size = New System.Drawing.Size(69, 20)
        Me.SeccionAEjeUD.TabIndex = 116
        Me.SeccionAEjeUD.Value = New Decimal(New Integer() {25, 0, 0, 131072})
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(250, 68)
        Me.Label64.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(162, 13)
        Me.Label64.TabIndex = 115
        Me.Label64.Text = "Distancia de la sección al eje (m)"
        '
        'DistanciaSeccionACotaRefUD
        '
        Me.DistanciaSeccionACotaRefUD.DecimalPlaces = 2
        Me.DistanciaSeccionACotaRefUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaSeccionACotaRefUD.Location = New System.Drawing.Point(427, 33)
        Me.DistanciaSeccionACotaRefUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.DistanciaSeccionACotaRefUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaSeccionACotaRefUD.Name = "DistanciaSeccionACotaRefUD"
        Me.DistanciaSeccionACotaRefUD.Size = New System.Drawing.Size(69, 20)
        Me.DistanciaSeccionACotaRefUD.TabIndex = 112
        Me.DistanciaSeccionACotaRefUD.Value = New Decimal(New Integer() {7, 0, 0, 131072})
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(5, 29)
        Me.Label74.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(146, 26)
        Me.Label74.TabIndex = 107
        Me.Label74.Text = "Distancia típica del estribo al centro de la barra vertical (m)"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(249, 36)
        Me.Label87.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(168, 13)
        Me.Label87.TabIndex = 111
        Me.Label87.Text = "Distancia a la cota de refuerzo (m)"
        '
        'FactorEscalaSeccionCOLUD
        '
        Me.FactorEscalaSeccionCOLUD.DecimalPlaces = 2
        Me.FactorEscalaSeccionCOLUD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.FactorEscalaSeccionCOLUD.Location = New System.Drawing.Point(162, 6)
        Me.FactorEscalaSeccionCOLUD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.FactorEscalaSeccionCOLUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FactorEscalaSeccionCOLUD.Name = "FactorEscalaSeccionCOLUD"
        Me.FactorEscalaSeccionCOLUD.Size = New System.Drawing.Size(69, 20)
        Me.FactorEscalaSeccionCOLUD.TabIndex = 106
        Me.FactorEscalaSeccionCOLUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DistanciaSeccionACotaExternaUD
        '
        Me.DistanciaSeccionACotaExternaUD.DecimalPlaces = 2
        Me.DistanciaSeccionACotaExternaUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaSeccionACotaExternaUD.Location = New System.Drawing.Point(427, 6)
        Me.DistanciaSeccionACotaExternaUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.DistanciaSeccionACotaExternaUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.DistanciaSeccionACotaExternaUD.Name = "DistanciaSeccionACotaExternaUD"
        Me.DistanciaSeccionACotaExternaUD.Size = New System.Drawing.Size(69, 20)
        Me.DistanciaSeccionACotaExternaUD.TabIndex = 110
        Me.DistanciaSeccionACotaExternaUD.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(5, 8)
        Me.Label73.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(152, 13)
        Me.Label73.TabIndex = 105
        Me.Label73.Text = "Factor de escala de secciones"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(250, 8)
        Me.Label86.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(150, 13)
        Me.Label86.TabIndex = 109
        Me.Label86.Text = "Distancia a la cota externa (m)"
        '
        'EstriboABarraUD
        '
        Me.EstriboABarraUD.DecimalPlaces = 2
        Me.EstriboABarraUD.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.EstriboABarraUD.Location = New System.Drawing.Point(162, 33)
        Me.EstriboABarraUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.EstriboABarraUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.EstriboABarraUD.Name = "EstriboABarraUD"
        Me.EstriboABarraUD.Size = New System.Drawing.Size(69, 20)
        Me.EstriboABarraUD.TabIndex = 108
        Me.EstriboABarraUD.Value = New Decimal(New Integer() {2, 0, 0, 131072})
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.ExtensionMallaEBCB)
        Me.GroupBox21.Controls.Add(Me.ReducirHorizontalMurosUD)
        Me.GroupBox21.Controls.Add(Me.ExtensionMallaEBUD)
        Me.GroupBox21.Controls.Add(Me.OmitirBarrasHorizontalesMallasCB)
        Me.GroupBox21.Controls.Add(Me.OmitirBarrasVerticalesMallasCB)
        Me.GroupBox21.Controls.Add(Me.Label84)
        Me.GroupBox21.Controls.Add(Me.SuplementarioMaxUD)
        Me.GroupBox21.Controls.Add(Me.Label83)
        Me.GroupBox21.Controls.Add(Me.CAJADEMallasCB)
        Me.GroupBox21.Controls.Add(Me.AnchoCajaMallasTB)
        Me.GroupBox21.Controls.Add(Me.Label78)
        Me.GroupBox21.Controls.Add(Me.AnchoCajaSUPLMTB)
        Me.GroupBox21.Controls.Add(Me.Label77)
        Me.GroupBox21.Location = New System.Drawing.Point(3, 466)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(584, 173)
        Me.GroupBox21.TabIndex = 105
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Variables de muros"
        '
        'ReducirHorizontalMurosUD
        '
        Me.ReducirHorizontalMurosUD.DecimalPlaces = 2
        Me.ReducirHorizontalMurosUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ReducirHorizontalMurosUD.Location = New System.Drawing.Point(195, 88)
        Me.ReducirHorizontalMurosUD.Name = "ReducirHorizontalMurosUD"
        Me.ReducirHorizontalMurosUD.Size = New System.Drawing.Size(67, 20)
        Me.ReducirHorizontalMurosUD.TabIndex = 110
        Me.ReducirHorizontalMurosUD.Value = New Decimal(New Integer() {15, 0, 0, 131072})
        '
        'ExtensionMallaEBUD
        '
        Me.ExtensionMallaEBUD.DecimalPlaces = 2
        Me.ExtensionMallaEBUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ExtensionMallaEBUD.Location = New System.Drawing.Point(423, 117)
        Me.ExtensionMallaEBUD.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.ExtensionMallaEBUD.Name = "ExtensionMallaEBUD"
        Me.ExtensionMallaEBUD.Size = New System.Drawing.Size(77, 20)
        Me.ExtensionMallaEBUD.TabIndex = 115
        Me.ExtensionMallaEBUD.Value = New Decimal(New Integer() {20, 0, 0, 131072})
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(8, 90)
        Me.Label84.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(490, 13)
        Me.Label84.TabIndex = 110
        Me.Label84.Text = "Extender refuerzo suplementario hasta                         (m) del borde" & _
    " cuando hayan elementos de borde"
        '
        'SuplementarioMaxUD
        '
        Me.SuplementarioMaxUD.DecimalPlaces = 2
        Me.SuplementarioMaxUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SuplementarioMaxUD.Location = New System.Drawing.Point(261, 62)
        Me.SuplementarioMaxUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.SuplementarioMaxUD.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SuplementarioMaxUD.Name = "SuplementarioMaxUD"
        Me.SuplementarioMaxUD.Size = New System.Drawing.Size(72, 20)
        Me.SuplementarioMaxUD.TabIndex = 108
        Me.SuplementarioMaxUD.Value = New Decimal(New Integer() {1200, 0, 0, 131072})
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(8, 63)
        Me.Label83.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(227, 13)
        Me.Label83.TabIndex = 107
        Me.Label83.Text = "Longitud máxima de refuerzo suplementario (m)"
        '
        'CAJADEMallasCB
        '
        Me.CAJADEMallasCB.AutoSize = True
        Me.CAJADEMallasCB.Checked = True
        Me.CAJADEMallasCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CAJADEMallasCB.Location = New System.Drawing.Point(12, 18)
        Me.CAJADEMallasCB.Name = "CAJADEMallasCB"
        Me.CAJADEMallasCB.Size = New System.Drawing.Size(308, 17)
        Me.CAJADEMallasCB.TabIndex = 106
        Me.CAJADEMallasCB.Text = "Mostrar caja de mallas y refuerzo suplementario en el alzado"
        Me.CAJADEMallasCB.UseVisualStyleBackColor = True
        '
        'AnchoCajaMallasTB
        '
        Me.AnchoCajaMallasTB.DecimalPlaces = 2
        Me.AnchoCajaMallasTB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AnchoCajaMallasTB.Location = New System.Drawing.Point(482, 36)
        Me.AnchoCajaMallasTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AnchoCajaMallasTB.Name = "AnchoCajaMallasTB"
        Me.AnchoCajaMallasTB.Size = New System.Drawing.Size(69, 20)
        Me.AnchoCajaMallasTB.TabIndex = 11
        Me.AnchoCajaMallasTB.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(346, 39)
        Me.Label78.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(125, 13)
        Me.Label78.TabIndex = 10
        Me.Label78.Text = "Ancho caja de mallas (m)"
        '
        'AnchoCajaSUPLMTB
        '
        Me.AnchoCajaSUPLMTB.DecimalPlaces = 2
        Me.AnchoCajaSUPLMTB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AnchoCajaSUPLMTB.Location = New System.Drawing.Point(261, 36)
        Me.AnchoCajaSUPLMTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AnchoCajaSUPLMTB.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AnchoCajaSUPLMTB.Name = "AnchoCajaSUPLMTB"
        Me.AnchoCajaSUPLMTB.Size = New System.Drawing.Size(72, 20)
        Me.AnchoCajaSUPLMTB.TabIndex = 9
        Me.AnchoCajaSUPLMTB.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(8, 39)
        Me.Label77.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(249, 13)
        Me.Label77.TabIndex = 8
        Me.Label77.Text = "Ancho caja de refuerzo suplementario y estribos (m)"
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.RadioEncierraTextoUD)
        Me.GroupBox39.Controls.Add(Me.Label72)
        Me.GroupBox39.Controls.Add(Me.EncerrarTextoConvenciones)
        Me.GroupBox39.Controls.Add(Me.Label69)
        Me.GroupBox39.Controls.Add(Me.RadioConvAlzadoUD)
        Me.GroupBox39.Controls.Add(Me.RadioConvSeccionUD)
        Me.GroupBox39.Controls.Add(Me.Label71)
        Me.GroupBox39.Location = New System.Drawing.Point(3, 256)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(584, 80)
        Me.GroupBox39.TabIndex = 8
        Me.GroupBox39.TabStop = False
        Me.GroupBox39.Text = "Convenciones de refuerzo"
        '
        'RadioEncierraTextoUD
        '
        Me.RadioEncierraTextoUD.DecimalPlaces = 3
        Me.RadioEncierraTextoUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RadioEncierraTextoUD.Location = New System.Drawing.Point(327, 21)
        Me.RadioEncierraTextoUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.RadioEncierraTextoUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RadioEncierraTextoUD.Name = "RadioEncierraTextoUD"
        Me.RadioEncierraTextoUD.Size = New System.Drawing.Size(70, 20)
        Me.RadioEncierraTextoUD.TabIndex = 14
        Me.RadioEncierraTextoUD.Value = New Decimal(New Integer() {75, 0, 0, 196608})
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(211, 18)
        Me.Label72.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(112, 26)
        Me.Label72.TabIndex = 13
        Me.Label72.Text = "Radio del círculo que encierra el texto (m)"
        '
        'EncerrarTextoConvenciones
        '
        Me.EncerrarTextoConvenciones.AutoSize = True
        Me.EncerrarTextoConvenciones.Checked = True
        Me.EncerrarTextoConvenciones.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EncerrarTextoConvenciones.Location = New System.Drawing.Point(8, 53)
        Me.EncerrarTextoConvenciones.Name = "EncerrarTextoConvenciones"
        Me.EncerrarTextoConvenciones.Size = New System.Drawing.Size(215, 17)
        Me.EncerrarTextoConvenciones.TabIndex = 12
        Me.EncerrarTextoConvenciones.Text = "Encerrar convenciones que tienen texto"
        Me.EncerrarTextoConvenciones.UseVisualStyleBackColor = True
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(4, 18)
        Me.Label69.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(112, 26)
        Me.Label69.TabIndex = 8
        Me.Label69.Text = "Radio de convención en alzado (m)"
        '
        'RadioConvAlzadoUD
        '
        Me.RadioConvAlzadoUD.DecimalPlaces = 3
        Me.RadioConvAlzadoUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RadioConvAlzadoUD.Location = New System.Drawing.Point(118, 19)
        Me.RadioConvAlzadoUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.RadioConvAlzadoUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RadioConvAlzadoUD.Name = "RadioConvAlzadoUD"
        Me.RadioConvAlzadoUD.Size = New System.Drawing.Size(68, 20)
        Me.RadioConvAlzadoUD.TabIndex = 9
        Me.RadioConvAlzadoUD.Value = New Decimal(New Integer() {55, 0, 0, 196608})
        '
        'RadioConvSeccionUD
        '
        Me.RadioConvSeccionUD.DecimalPlaces = 3
        Me.RadioConvSeccionUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RadioConvSeccionUD.Location = New System.Drawing.Point(516, 19)
        Me.RadioConvSeccionUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.RadioConvSeccionUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.RadioConvSeccionUD.Name = "RadioConvSeccionUD"
        Me.RadioConvSeccionUD.Size = New System.Drawing.Size(62, 20)
        Me.RadioConvSeccionUD.TabIndex = 11
        Me.RadioConvSeccionUD.Value = New Decimal(New Integer() {15, 0, 0, 196608})
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(402, 18)
        Me.Label71.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(112, 26)
        Me.Label71.TabIndex = 10
        Me.Label71.Text = "Radio de convención en sección (m)"
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.DistanciaCotaMaterialUD)
        Me.GroupBox37.Controls.Add(Me.Label65)
        Me.GroupBox37.Controls.Add(Me.MaterialDerRB)
        Me.GroupBox37.Controls.Add(Me.MaterialIzqRB)
        Me.GroupBox37.Location = New System.Drawing.Point(297, 180)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(290, 70)
        Me.GroupBox37.TabIndex = 102
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Posición de la cota de material"
        '
        'DistanciaCotaMaterialUD
        '
        Me.DistanciaCotaMaterialUD.DecimalPlaces = 2
        Me.DistanciaCotaMaterialUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.DistanciaCotaMaterialUD.Location = New System.Drawing.Point(210, 40)
        Me.DistanciaCotaMaterialUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.DistanciaCotaMaterialUD.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.DistanciaCotaMaterialUD.Name = "DistanciaCotaMaterialUD"
        Me.DistanciaCotaMaterialUD.Size = New System.Drawing.Size(60, 20)
        Me.DistanciaCotaMaterialUD.TabIndex = 77
        Me.DistanciaCotaMaterialUD.Value = New Decimal(New Integer() {145, 0, 0, 131072})
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(31, 42)
        Me.Label65.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(175, 13)
        Me.Label65.TabIndex = 76
        Me.Label65.Text = "Distancia a la caja más cercana (m)"
        '
        'MaterialDerRB
        '
        Me.MaterialDerRB.Checked = True
        Me.MaterialDerRB.Location = New System.Drawing.Point(152, 15)
        Me.MaterialDerRB.Name = "MaterialDerRB"
        Me.MaterialDerRB.Size = New System.Drawing.Size(105, 25)
        Me.MaterialDerRB.TabIndex = 75
        Me.MaterialDerRB.TabStop = True
        Me.MaterialDerRB.Text = "Extremo derecho"
        Me.MaterialDerRB.UseVisualStyleBackColor = True
        '
        'MaterialIzqRB
        '
        Me.MaterialIzqRB.Location = New System.Drawing.Point(33, 15)
        Me.MaterialIzqRB.Name = "MaterialIzqRB"
        Me.MaterialIzqRB.Size = New System.Drawing.Size(118, 25)
        Me.MaterialIzqRB.TabIndex = 74
        Me.MaterialIzqRB.Text = "Extremo izquierdo"
        Me.MaterialIzqRB.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.Add(Me.DistanciaCotaSeccionUD)
        Me.GroupBox36.Controls.Add(Me.Label24)
        Me.GroupBox36.Controls.Add(Me.SeccionDerRB)
        Me.GroupBox36.Controls.Add(Me.SeccionIzqRB)
        Me.GroupBox36.Location = New System.Drawing.Point(3, 180)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(288, 70)
        Me.GroupBox36.TabIndex = 101
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "Posición de la cota de sección"
        '
        'DistanciaCotaSeccionUD
        '
        Me.DistanciaCotaSeccionUD.DecimalPlaces = 2
        Me.DistanciaCotaSeccionUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.DistanciaCotaSeccionUD.Location = New System.Drawing.Point(200, 40)
        Me.DistanciaCotaSeccionUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.DistanciaCotaSeccionUD.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.DistanciaCotaSeccionUD.Name = "DistanciaCotaSeccionUD"
        Me.DistanciaCotaSeccionUD.Size = New System.Drawing.Size(67, 20)
        Me.DistanciaCotaSeccionUD.TabIndex = 75
        Me.DistanciaCotaSeccionUD.Value = New Decimal(New Integer() {6, 0, 0, 65536})
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(23, 42)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(175, 13)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "Distancia a la caja más cercana (m)"
        '
        'SeccionDerRB
        '
        Me.SeccionDerRB.Checked = True
        Me.SeccionDerRB.Location = New System.Drawing.Point(145, 15)
        Me.SeccionDerRB.Name = "SeccionDerRB"
        Me.SeccionDerRB.Size = New System.Drawing.Size(105, 25)
        Me.SeccionDerRB.TabIndex = 73
        Me.SeccionDerRB.TabStop = True
        Me.SeccionDerRB.Text = "Extremo derecho"
        Me.SeccionDerRB.UseVisualStyleBackColor = True
        '
        'SeccionIzqRB
        '
        Me.SeccionIzqRB.Location = New System.Drawing.Point(26, 15)
        Me.SeccionIzqRB.Name = "SeccionIzqRB"
        Me.SeccionIzqRB.Size = New System.Drawing.Size(118, 25)
        Me.SeccionIzqRB.TabIndex = 72
        Me.SeccionIzqRB.Text = "Extremo izquierdo"
        Me.SeccionIzqRB.UseVisualStyleBackColor = True
        '
        'Prefijos_label
        '
        Me.Prefijos_label.Location = New System.Drawing.Point(602, 602)
        Me.Prefijos_label.Name = "Prefijos_label"
        Me.Prefijos_label.Size = New System.Drawing.Size(87, 17)
        Me.Prefijos_label.TabIndex = 74
        Me.Prefijos_label.Text = "Prefijo de nivel"
        Me.Prefijos_label.Visible = False
        '
        'Prefijo
        '
        Me.Prefijo.Location = New System.Drawing.Point(655, 599)
        Me.Prefijo.Name = "Prefijo"
        Me.Prefijo.Size = New System.Drawing.Size(69, 20)
        Me.Prefijo.TabIndex = 69
        Me.Prefijo.Visible = False
        '
        'AnclajeF
        '
        Me.AnclajeF.DecimalPlaces = 2
        Me.AnclajeF.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AnclajeF.Location = New System.Drawing.Point(960, 500)
        Me.AnclajeF.Name = "AnclajeF"
        Me.AnclajeF.Size = New System.Drawing.Size(49, 20)
        Me.AnclajeF.TabIndex = 96
        Me.AnclajeF.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        Me.AnclajeF.Visible = False
        '
        'HatchSeccionesVertCB
        '
        Me.HatchSeccionesVertCB.AutoSize = True
        Me.HatchSeccionesVertCB.Checked = True
        Me.HatchSeccionesVertCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HatchSeccionesVertCB.Location = New System.Drawing.Point(231, 645)
        Me.HatchSeccionesVertCB.Name = "HatchSeccionesVertCB"
        Me.HatchSeccionesVertCB.Size = New System.Drawing.Size(121, 30)
        Me.HatchSeccionesVertCB.TabIndex = 106
        Me.HatchSeccionesVertCB.Text = "Hatch en secciones" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " de columnas"
        Me.HatchSeccionesVertCB.UseVisualStyleBackColor = True
        '
        'EspesorCMCB
        '
        Me.EspesorCMCB.AutoSize = True
        Me.EspesorCMCB.Location = New System.Drawing.Point(820, 523)
        Me.EspesorCMCB.Name = "EspesorCMCB"
        Me.EspesorCMCB.Size = New System.Drawing.Size(104, 30)
        Me.EspesorCMCB.TabIndex = 96
        Me.EspesorCMCB.Text = "Mostrar espesor " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "en centímetros"
        Me.EspesorCMCB.UseVisualStyleBackColor = True
        Me.EspesorCMCB.Visible = False
        '
        'CUBIERTA
        '
        Me.CUBIERTA.Location = New System.Drawing.Point(838, 599)
        Me.CUBIERTA.Name = "CUBIERTA"
        Me.CUBIERTA.Size = New System.Drawing.Size(72, 20)
        Me.CUBIERTA.TabIndex = 70
        Me.CUBIERTA.Visible = False
        '
        'IndicativoEspesorTB
        '
        Me.IndicativoEspesorTB.Location = New System.Drawing.Point(747, 570)
        Me.IndicativoEspesorTB.Margin = New System.Windows.Forms.Padding(2)
        Me.IndicativoEspesorTB.Name = "IndicativoEspesorTB"
        Me.IndicativoEspesorTB.Size = New System.Drawing.Size(53, 20)
        Me.IndicativoEspesorTB.TabIndex = 95
        Me.IndicativoEspesorTB.Text = "e(m)="
        Me.IndicativoEspesorTB.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(825, 501)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 14)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "Anclaje en fundación (m)"
        Me.Label3.Visible = False
        '
        'NOMCUB
        '
        Me.NOMCUB.Location = New System.Drawing.Point(734, 602)
        Me.NOMCUB.Name = "NOMCUB"
        Me.NOMCUB.Size = New System.Drawing.Size(108, 17)
        Me.NOMCUB.TabIndex = 78
        Me.NOMCUB.Text = "Nombre de cubierta"
        Me.NOMCUB.Visible = False
        '
        'PrefijoMallaTB
        '
        Me.PrefijoMallaTB.Location = New System.Drawing.Point(747, 523)
        Me.PrefijoMallaTB.Margin = New System.Windows.Forms.Padding(2)
        Me.PrefijoMallaTB.Name = "PrefijoMallaTB"
        Me.PrefijoMallaTB.Size = New System.Drawing.Size(52, 20)
        Me.PrefijoMallaTB.TabIndex = 94
        Me.PrefijoMallaTB.Text = "MALLA "
        Me.PrefijoMallaTB.Visible = False
        '
        'CasillasVaciasTB
        '
        Me.CasillasVaciasTB.Location = New System.Drawing.Point(747, 547)
        Me.CasillasVaciasTB.Margin = New System.Windows.Forms.Padding(2)
        Me.CasillasVaciasTB.Name = "CasillasVaciasTB"
        Me.CasillasVaciasTB.Size = New System.Drawing.Size(53, 20)
        Me.CasillasVaciasTB.TabIndex = 93
        Me.CasillasVaciasTB.Text = "N/A"
        Me.CasillasVaciasTB.Visible = False
        '
        'Niveles2
        '
        Me.Niveles2.Location = New System.Drawing.Point(594, 622)
        Me.Niveles2.Name = "Niveles2"
        Me.Niveles2.Size = New System.Drawing.Size(166, 25)
        Me.Niveles2.TabIndex = 71
        Me.Niveles2.Text = "Generar nombres de niveles"
        Me.Niveles2.UseVisualStyleBackColor = True
        Me.Niveles2.Visible = False
        '
        'PrefijoMuroTXT
        '
        Me.PrefijoMuroTXT.Location = New System.Drawing.Point(747, 501)
        Me.PrefijoMuroTXT.Margin = New System.Windows.Forms.Padding(2)
        Me.PrefijoMuroTXT.Name = "PrefijoMuroTXT"
        Me.PrefijoMuroTXT.Size = New System.Drawing.Size(52, 20)
        Me.PrefijoMuroTXT.TabIndex = 92
        Me.PrefijoMuroTXT.Text = "M"
        Me.PrefijoMuroTXT.Visible = False
        '
        'Niveles1
        '
        Me.Niveles1.Checked = True
        Me.Niveles1.Location = New System.Drawing.Point(727, 624)
        Me.Niveles1.Name = "Niveles1"
        Me.Niveles1.Size = New System.Drawing.Size(209, 21)
        Me.Niveles1.TabIndex = 72
        Me.Niveles1.TabStop = True
        Me.Niveles1.Text = "Usar nombres de niveles del modelo"
        Me.Niveles1.UseVisualStyleBackColor = True
        Me.Niveles1.Visible = False
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(629, 571)
        Me.Label43.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(114, 18)
        Me.Label43.TabIndex = 100
        Me.Label43.Text = "Indicativo de espesor"
        Me.Label43.Visible = False
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(595, 550)
        Me.Label41.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(191, 20)
        Me.Label41.TabIndex = 98
        Me.Label41.Text = "Llenar casillas vacías del alzado con"
        Me.Label41.Visible = False
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(659, 526)
        Me.Label42.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(88, 18)
        Me.Label42.TabIndex = 99
        Me.Label42.Text = "Prefijo de mallas"
        Me.Label42.Visible = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(615, 504)
        Me.Label36.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(134, 17)
        Me.Label36.TabIndex = 97
        Me.Label36.Text = "Prefijo de nombre de muro"
        Me.Label36.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.TextoNivelSobreIndicador)
        Me.GroupBox13.Controls.Add(Me.IndicadorNivelCB)
        Me.GroupBox13.Controls.Add(Me.HatchPisoCB)
        Me.GroupBox13.Location = New System.Drawing.Point(342, 84)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(245, 90)
        Me.GroupBox13.TabIndex = 3
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Niveles"
        '
        'TextoNivelSobreIndicador
        '
        Me.TextoNivelSobreIndicador.AutoSize = True
        Me.TextoNivelSobreIndicador.Checked = True
        Me.TextoNivelSobreIndicador.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TextoNivelSobreIndicador.Location = New System.Drawing.Point(40, 40)
        Me.TextoNivelSobreIndicador.Name = "TextoNivelSobreIndicador"
        Me.TextoNivelSobreIndicador.Size = New System.Drawing.Size(133, 17)
        Me.TextoNivelSobreIndicador.TabIndex = 2
        Me.TextoNivelSobreIndicador.Text = "Texto sobre el símbolo"
        Me.TextoNivelSobreIndicador.UseVisualStyleBackColor = True
        '
        'IndicadorNivelCB
        '
        Me.IndicadorNivelCB.AutoSize = True
        Me.IndicadorNivelCB.Checked = True
        Me.IndicadorNivelCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IndicadorNivelCB.Location = New System.Drawing.Point(25, 19)
        Me.IndicadorNivelCB.Name = "IndicadorNivelCB"
        Me.IndicadorNivelCB.Size = New System.Drawing.Size(105, 17)
        Me.IndicadorNivelCB.TabIndex = 0
        Me.IndicadorNivelCB.Text = "Símbolo de nivel"
        Me.IndicadorNivelCB.UseVisualStyleBackColor = True
        '
        'HatchPisoCB
        '
        Me.HatchPisoCB.AutoSize = True
        Me.HatchPisoCB.Checked = True
        Me.HatchPisoCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HatchPisoCB.Location = New System.Drawing.Point(25, 62)
        Me.HatchPisoCB.Name = "HatchPisoCB"
        Me.HatchPisoCB.Size = New System.Drawing.Size(92, 17)
        Me.HatchPisoCB.TabIndex = 1
        Me.HatchPisoCB.Text = "Hatch de piso"
        Me.HatchPisoCB.UseVisualStyleBackColor = True
        '
        'CustomCB1
        '
        Me.CustomCB1.AutoSize = True
        Me.CustomCB1.Location = New System.Drawing.Point(814, 559)
        Me.CustomCB1.Name = "CustomCB1"
        Me.CustomCB1.Size = New System.Drawing.Size(132, 17)
        Me.CustomCB1.TabIndex = 85
        Me.CustomCB1.Text = "Formato personalizado"
        Me.CustomCB1.UseVisualStyleBackColor = True
        Me.CustomCB1.Visible = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.BordeinferiorAlRefuerzoUD)
        Me.GroupBox12.Controls.Add(Me.Label62)
        Me.GroupBox12.Controls.Add(Me.Label4)
        Me.GroupBox12.Controls.Add(Me.EntreS)
        Me.GroupBox12.Location = New System.Drawing.Point(342, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(245, 72)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Arranque y fundación"
        '
        'BordeinferiorAlRefuerzoUD
        '
        Me.BordeinferiorAlRefuerzoUD.DecimalPlaces = 2
        Me.BordeinferiorAlRefuerzoUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.BordeinferiorAlRefuerzoUD.Location = New System.Drawing.Point(168, 42)
        Me.BordeinferiorAlRefuerzoUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.BordeinferiorAlRefuerzoUD.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.BordeinferiorAlRefuerzoUD.Name = "BordeinferiorAlRefuerzoUD"
        Me.BordeinferiorAlRefuerzoUD.Size = New System.Drawing.Size(71, 20)
        Me.BordeinferiorAlRefuerzoUD.TabIndex = 3
        Me.BordeinferiorAlRefuerzoUD.Value = New Decimal(New Integer() {4, 0, 0, 65536})
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(5, 38)
        Me.Label62.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(158, 32)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "Distancia del borde inferior de la caja al refuerzo (m)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 18)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Entresuelo (m)"
        '
        'EntreS
        '
        Me.EntreS.DecimalPlaces = 2
        Me.EntreS.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EntreS.Location = New System.Drawing.Point(168, 16)
        Me.EntreS.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EntreS.Name = "EntreS"
        Me.EntreS.Size = New System.Drawing.Size(71, 20)
        Me.EntreS.TabIndex = 1
        Me.EntreS.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.CajaRefuerzoCB)
        Me.GroupBox11.Controls.Add(Me.AlturaCajaSuperiorUD)
        Me.GroupBox11.Controls.Add(Me.DistanciaATitulosUD)
        Me.GroupBox11.Controls.Add(Me.Label63)
        Me.GroupBox11.Controls.Add(Me.Label61)
        Me.GroupBox11.Controls.Add(Me.EspacioCajasTB)
        Me.GroupBox11.Controls.Add(Me.AnchoCajaEstribosTB)
        Me.GroupBox11.Controls.Add(Me.CNiv)
        Me.GroupBox11.Controls.Add(Me.Label2)
        Me.GroupBox11.Controls.Add(Me.Label16)
        Me.GroupBox11.Controls.Add(Me.CAJANIVELESCB)
        Me.GroupBox11.Controls.Add(Me.CAJAINFOCB)
        Me.GroupBox11.Controls.Add(Me.CAJAESTRIBOSCB)
        Me.GroupBox11.Controls.Add(Me.Label48)
        Me.GroupBox11.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(333, 168)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Cajas contenedoras"
        '
        'CajaRefuerzoCB
        '
        Me.CajaRefuerzoCB.AutoSize = True
        Me.CajaRefuerzoCB.Checked = True
        Me.CajaRefuerzoCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CajaRefuerzoCB.Location = New System.Drawing.Point(149, 21)
        Me.CajaRefuerzoCB.Name = "CajaRefuerzoCB"
        Me.CajaRefuerzoCB.Size = New System.Drawing.Size(65, 30)
        Me.CajaRefuerzoCB.TabIndex = 2
        Me.CajaRefuerzoCB.Text = "Caja de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "refuerzo"
        Me.CajaRefuerzoCB.UseVisualStyleBackColor = True
        '
        'AlturaCajaSuperiorUD
        '
        Me.AlturaCajaSuperiorUD.DecimalPlaces = 2
        Me.AlturaCajaSuperiorUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AlturaCajaSuperiorUD.Location = New System.Drawing.Point(267, 96)
        Me.AlturaCajaSuperiorUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AlturaCajaSuperiorUD.Name = "AlturaCajaSuperiorUD"
        Me.AlturaCajaSuperiorUD.Size = New System.Drawing.Size(60, 20)
        Me.AlturaCajaSuperiorUD.TabIndex = 11
        Me.AlturaCajaSuperiorUD.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'DistanciaATitulosUD
        '
        Me.DistanciaATitulosUD.DecimalPlaces = 2
        Me.DistanciaATitulosUD.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.DistanciaATitulosUD.Location = New System.Drawing.Point(234, 134)
        Me.DistanciaATitulosUD.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.DistanciaATitulosUD.Name = "DistanciaATitulosUD"
        Me.DistanciaATitulosUD.Size = New System.Drawing.Size(64, 20)
        Me.DistanciaATitulosUD.TabIndex = 13
        Me.DistanciaATitulosUD.Value = New Decimal(New Integer() {6, 0, 0, 65536})
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(157, 95)
        Me.Label63.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(103, 26)
        Me.Label63.TabIndex = 10
        Me.Label63.Text = "Altura de la caja de textos superiores (m)"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(68, 131)
        Me.Label61.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(161, 26)
        Me.Label61.TabIndex = 12
        Me.Label61.Text = "Distancia desde el último nivel a la caja de textos superiores (m)"
        '
        'EspacioCajasTB
        '
        Me.EspacioCajasTB.DecimalPlaces = 2
        Me.EspacioCajasTB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.EspacioCajasTB.Location = New System.Drawing.Point(87, 96)
        Me.EspacioCajasTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EspacioCajasTB.Name = "EspacioCajasTB"
        Me.EspacioCajasTB.Size = New System.Drawing.Size(60, 20)
        Me.EspacioCajasTB.TabIndex = 9
        Me.EspacioCajasTB.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'AnchoCajaEstribosTB
        '
        Me.AnchoCajaEstribosTB.DecimalPlaces = 2
        Me.AnchoCajaEstribosTB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AnchoCajaEstribosTB.Location = New System.Drawing.Point(267, 64)
        Me.AnchoCajaEstribosTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.AnchoCajaEstribosTB.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.AnchoCajaEstribosTB.Name = "AnchoCajaEstribosTB"
        Me.AnchoCajaEstribosTB.Size = New System.Drawing.Size(60, 20)
        Me.AnchoCajaEstribosTB.TabIndex = 7
        Me.AnchoCajaEstribosTB.Value = New Decimal(New Integer() {9, 0, 0, 65536})
        '
        'CNiv
        '
        Me.CNiv.DecimalPlaces = 2
        Me.CNiv.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.CNiv.Location = New System.Drawing.Point(87, 64)
        Me.CNiv.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CNiv.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNiv.Name = "CNiv"
        Me.CNiv.Size = New System.Drawing.Size(60, 20)
        Me.CNiv.TabIndex = 5
        Me.CNiv.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 60)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Ancho caja de niveles (m)"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(172, 61)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 26)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Ancho caja de estribos (m)"
        '
        'CAJANIVELESCB
        '
        Me.CAJANIVELESCB.AutoSize = True
        Me.CAJANIVELESCB.Checked = True
        Me.CAJANIVELESCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CAJANIVELESCB.Location = New System.Drawing.Point(7, 21)
        Me.CAJANIVELESCB.Name = "CAJANIVELESCB"
        Me.CAJANIVELESCB.Size = New System.Drawing.Size(65, 30)
        Me.CAJANIVELESCB.TabIndex = 0
        Me.CAJANIVELESCB.Text = "Caja de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "niveles"
        Me.CAJANIVELESCB.UseVisualStyleBackColor = True
        '
        'CAJAINFOCB
        '
        Me.CAJAINFOCB.AutoSize = True
        Me.CAJAINFOCB.Checked = True
        Me.CAJAINFOCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CAJAINFOCB.Location = New System.Drawing.Point(220, 21)
        Me.CAJAINFOCB.Name = "CAJAINFOCB"
        Me.CAJAINFOCB.Size = New System.Drawing.Size(111, 30)
        Me.CAJAINFOCB.TabIndex = 3
        Me.CAJAINFOCB.Text = "Caja superior con " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "información"
        Me.CAJAINFOCB.UseVisualStyleBackColor = True
        '
        'CAJAESTRIBOSCB
        '
        Me.CAJAESTRIBOSCB.AutoSize = True
        Me.CAJAESTRIBOSCB.Checked = True
        Me.CAJAESTRIBOSCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CAJAESTRIBOSCB.Location = New System.Drawing.Point(78, 21)
        Me.CAJAESTRIBOSCB.Name = "CAJAESTRIBOSCB"
        Me.CAJAESTRIBOSCB.Size = New System.Drawing.Size(65, 30)
        Me.CAJAESTRIBOSCB.TabIndex = 1
        Me.CAJAESTRIBOSCB.Text = "Caja de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "estribos"
        Me.CAJAESTRIBOSCB.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(6, 95)
        Me.Label48.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(75, 26)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "Espacio entre cajas (m)"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(638, 161)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(118, 29)
        Me.Label39.TabIndex = 82
        Me.Label39.Text = "Ancho caja de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "refuerzo horizontal (m)"
        '
        'AnchoRHTB
        '
        Me.AnchoRHTB.Location = New System.Drawing.Point(769, 166)
        Me.AnchoRHTB.Margin = New System.Windows.Forms.Padding(2)
        Me.AnchoRHTB.Name = "AnchoRHTB"
        Me.AnchoRHTB.Size = New System.Drawing.Size(45, 20)
        Me.AnchoRHTB.TabIndex = 62
        Me.AnchoRHTB.Text = "2.5"
        Me.AnchoRHTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AnchoEBTB
        '
        Me.AnchoEBTB.Location = New System.Drawing.Point(696, 216)
        Me.AnchoEBTB.Margin = New System.Windows.Forms.Padding(2)
        Me.AnchoEBTB.Name = "AnchoEBTB"
        Me.AnchoEBTB.Size = New System.Drawing.Size(45, 20)
        Me.AnchoEBTB.TabIndex = 63
        Me.AnchoEBTB.Text = "4"
        Me.AnchoEBTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AnchoMallasTB
        '
        Me.AnchoMallasTB.Location = New System.Drawing.Point(833, 216)
        Me.AnchoMallasTB.Margin = New System.Windows.Forms.Padding(2)
        Me.AnchoMallasTB.Name = "AnchoMallasTB"
        Me.AnchoMallasTB.Size = New System.Drawing.Size(49, 20)
        Me.AnchoMallasTB.TabIndex = 61
        Me.AnchoMallasTB.Text = "2.5"
        Me.AnchoMallasTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(600, 211)
        Me.Label40.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(118, 29)
        Me.Label40.TabIndex = 83
        Me.Label40.Text = "Ancho caja de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "elementos de borde (m)"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(753, 211)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(91, 29)
        Me.Label38.TabIndex = 81
        Me.Label38.Text = "Ancho caja de mallas (m)"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox10)
        Me.TabPage4.Controls.Add(Me.SeccionesCMCB)
        Me.TabPage4.Controls.Add(Me.GroupBox31)
        Me.TabPage4.Controls.Add(Me.GroupBox9)
        Me.TabPage4.Controls.Add(Me.GroupBox8)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.STYLEGB)
        Me.TabPage4.Controls.Add(Me.LAYERSGB)
        Me.TabPage4.Controls.Add(Me.KgCM2CB)
        Me.TabPage4.Controls.Add(Me.HEIGHTSGB)
        Me.TabPage4.Controls.Add(Me.SeparacionCMCB)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(590, 693)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Capas, notaciones y separaciones gráficas"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label90)
        Me.GroupBox10.Controls.Add(Me.Redondeo_EstriboTB)
        Me.GroupBox10.Controls.Add(Me.Label89)
        Me.GroupBox10.Controls.Add(Me.Redondeo_SeccTB)
        Me.GroupBox10.Controls.Add(Me.Label88)
        Me.GroupBox10.Controls.Add(Me.Redondeo_RefTB)
        Me.GroupBox10.Controls.Add(Me.Label49)
        Me.GroupBox10.Controls.Add(Me.RedondeoTB)
        Me.GroupBox10.Location = New System.Drawing.Point(3, 489)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(332, 136)
        Me.GroupBox10.TabIndex = 3
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Presentación de texto"
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(170, 77)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(114, 32)
        Me.Label90.TabIndex = 6
        Me.Label90.Text = "Formato de redondeo separación de estribos"
        '
        'Redondeo_EstriboTB
        '
        Me.Redondeo_EstriboTB.Location = New System.Drawing.Point(285, 80)
        Me.Redondeo_EstriboTB.Name = "Redondeo_EstriboTB"
        Me.Redondeo_EstriboTB.Size = New System.Drawing.Size(39, 20)
        Me.Redondeo_EstriboTB.TabIndex = 7
        Me.Redondeo_EstriboTB.Text = "0.000"
        Me.Redondeo_EstriboTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(7, 77)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(111, 29)
        Me.Label89.TabIndex = 4
        Me.Label89.Text = "Formato de redondeo cotas de secciones"
        '
        'Redondeo_SeccTB
        '
        Me.Redondeo_SeccTB.Location = New System.Drawing.Point(123, 80)
        Me.Redondeo_SeccTB.Name = "Redondeo_SeccTB"
        Me.Redondeo_SeccTB.Size = New System.Drawing.Size(39, 20)
        Me.Redondeo_SeccTB.TabIndex = 5
        Me.Redondeo_SeccTB.Text = "0.00"
        Me.Redondeo_SeccTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(169, 39)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(110, 32)
        Me.Label88.TabIndex = 2
        Me.Label88.Text = "Formato de redondeo longitud de refuerzo"
        '
        'Redondeo_RefTB
        '
        Me.Redondeo_RefTB.Location = New System.Drawing.Point(285, 40)
        Me.Redondeo_RefTB.Name = "Redondeo_RefTB"
        Me.Redondeo_RefTB.Size = New System.Drawing.Size(39, 20)
        Me.Redondeo_RefTB.TabIndex = 3
        Me.Redondeo_RefTB.Text = "0.00"
        Me.Redondeo_RefTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(7, 39)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(110, 26)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Formato de redondeo de luces y alturas"
        '
        'RedondeoTB
        '
        Me.RedondeoTB.Location = New System.Drawing.Point(123, 40)
        Me.RedondeoTB.Name = "RedondeoTB"
        Me.RedondeoTB.Size = New System.Drawing.Size(39, 20)
        Me.RedondeoTB.TabIndex = 1
        Me.RedondeoTB.Text = "0.00"
        Me.RedondeoTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SeccionesCMCB
        '
        Me.SeccionesCMCB.AutoSize = True
        Me.SeccionesCMCB.Checked = True
        Me.SeccionesCMCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SeccionesCMCB.Location = New System.Drawing.Point(8, 672)
        Me.SeccionesCMCB.Name = "SeccionesCMCB"
        Me.SeccionesCMCB.Size = New System.Drawing.Size(108, 17)
        Me.SeccionesCMCB.TabIndex = 5
        Me.SeccionesCMCB.Text = "Secciones en cm"
        Me.SeccionesCMCB.UseVisualStyleBackColor = True
        Me.SeccionesCMCB.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.SeparacionTXTvertTB)
        Me.GroupBox9.Controls.Add(Me.SeparacionTraslaposTB)
        Me.GroupBox9.Controls.Add(Me.Label23)
        Me.GroupBox9.Controls.Add(Me.SeparacionTLB)
        Me.GroupBox9.Location = New System.Drawing.Point(344, 461)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(243, 85)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Separaciones gráficas del refuerzo"
        '
        'SeparacionTXTvertTB
        '
        Me.SeparacionTXTvertTB.DecimalPlaces = 2
        Me.SeparacionTXTvertTB.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.SeparacionTXTvertTB.Location = New System.Drawing.Point(168, 32)
        Me.SeparacionTXTvertTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.SeparacionTXTvertTB.Name = "SeparacionTXTvertTB"
        Me.SeparacionTXTvertTB.Size = New System.Drawing.Size(69, 20)
        Me.SeparacionTXTvertTB.TabIndex = 1
        Me.SeparacionTXTvertTB.Value = New Decimal(New Integer() {13, 0, 0, 131072})
        '
        'SeparacionTraslaposTB
        '
        Me.SeparacionTraslaposTB.DecimalPlaces = 2
        Me.SeparacionTraslaposTB.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.SeparacionTraslaposTB.Location = New System.Drawing.Point(169, 58)
        Me.SeparacionTraslaposTB.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.SeparacionTraslaposTB.Name = "SeparacionTraslaposTB"
        Me.SeparacionTraslaposTB.Size = New System.Drawing.Size(69, 20)
        Me.SeparacionTraslaposTB.TabIndex = 3
        Me.SeparacionTraslaposTB.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(6, 29)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(136, 30)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Distancia entre el texto de las barras y las barras (m)"
        '
        'SeparacionTLB
        '
        Me.SeparacionTLB.AutoSize = True
        Me.SeparacionTLB.Location = New System.Drawing.Point(7, 61)
        Me.SeparacionTLB.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SeparacionTLB.Name = "SeparacionTLB"
        Me.SeparacionTLB.Size = New System.Drawing.Size(154, 13)
        Me.SeparacionTLB.TabIndex = 2
        Me.SeparacionTLB.Text = "Separación de los traslapos (m)"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ParentesisSectionCB)
        Me.GroupBox8.Controls.Add(Me.IndicativoSeccionTB)
        Me.GroupBox8.Controls.Add(Me.Label18)
        Me.GroupBox8.Controls.Add(Me.CotaMaterialCantidadTB)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Location = New System.Drawing.Point(344, 361)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(243, 94)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Notaciones de material y sección"
        '
        'ParentesisSectionCB
        '
        Me.ParentesisSectionCB.AutoSize = True
        Me.ParentesisSectionCB.Checked = True
        Me.ParentesisSectionCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ParentesisSectionCB.Location = New System.Drawing.Point(20, 73)
        Me.ParentesisSectionCB.Name = "ParentesisSectionCB"
        Me.ParentesisSectionCB.Size = New System.Drawing.Size(197, 17)
        Me.ParentesisSectionCB.TabIndex = 6
        Me.ParentesisSectionCB.Text = "Encerrar nombre de secciones en ( )"
        Me.ParentesisSectionCB.UseVisualStyleBackColor = True
        '
        'IndicativoSeccionTB
        '
        Me.IndicativoSeccionTB.Location = New System.Drawing.Point(142, 18)
        Me.IndicativoSeccionTB.Margin = New System.Windows.Forms.Padding(2)
        Me.IndicativoSeccionTB.Name = "IndicativoSeccionTB"
        Me.IndicativoSeccionTB.Size = New System.Drawing.Size(60, 20)
        Me.IndicativoSeccionTB.TabIndex = 1
        Me.IndicativoSeccionTB.Text = "SECCION"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(17, 18)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 20)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Indicativo de sección"
        '
        'CotaMaterialCantidadTB
        '
        Me.CotaMaterialCantidadTB.Location = New System.Drawing.Point(142, 44)
        Me.CotaMaterialCantidadTB.Margin = New System.Windows.Forms.Padding(2)
        Me.CotaMaterialCantidadTB.Name = "CotaMaterialCantidadTB"
        Me.CotaMaterialCantidadTB.Size = New System.Drawing.Size(60, 20)
        Me.CotaMaterialCantidadTB.TabIndex = 3
        Me.CotaMaterialCantidadTB.Text = "TRAMO(S)"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(17, 39)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(125, 27)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Indicativo de cantidad en cota de material"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LongCentimetrosCB)
        Me.GroupBox3.Controls.Add(Me.EstribosEnCajonCB)
        Me.GroupBox3.Controls.Add(Me.Label79)
        Me.GroupBox3.Controls.Add(Me.SeparadorEstriboGanchoTB)
        Me.GroupBox3.Controls.Add(Me.LongitudRectaLongitudTotal)
        Me.GroupBox3.Controls.Add(Me.GanchosEnEstribosCB)
        Me.GroupBox3.Controls.Add(Me.PulgadasCB)
        Me.GroupBox3.Controls.Add(Me.NotacionDiamTB)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.NotacionLongitudTB)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.DiametroEstriboCB)
        Me.GroupBox3.Controls.Add(Me.EstriboUnNivelCB)
        Me.GroupBox3.Controls.Add(Me.IndicativoSeparacionEstribosTB)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.NotacionDeEstriboTB)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.NotacionDeGanchoTB)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Location = New System.Drawing.Point(344, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(243, 355)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Notaciones de refuerzo"
        '
        'LongCentimetrosCB
        '
        Me.LongCentimetrosCB.AutoSize = True
        Me.LongCentimetrosCB.Checked = True
        Me.LongCentimetrosCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LongCentimetrosCB.Location = New System.Drawing.Point(17, 308)
        Me.LongCentimetrosCB.Name = "LongCentimetrosCB"
        Me.LongCentimetrosCB.Size = New System.Drawing.Size(124, 17)
        Me.LongCentimetrosCB.TabIndex = 19
        Me.LongCentimetrosCB.Text = "Denotar ft  in con ""  '"
        Me.LongCentimetrosCB.UseVisualStyleBackColor = True
        '
        'EstribosEnCajonCB
        '
        Me.EstribosEnCajonCB.AutoSize = True
        Me.EstribosEnCajonCB.Location = New System.Drawing.Point(17, 332)
        Me.EstribosEnCajonCB.Name = "EstribosEnCajonCB"
        Me.EstribosEnCajonCB.Size = New System.Drawing.Size(169, 17)
        Me.EstribosEnCajonCB.TabIndex = 18
        Me.EstribosEnCajonCB.Text = "Visualizar los estribos en cajón"
        Me.EstribosEnCajonCB.UseVisualStyleBackColor = True
        Me.EstribosEnCajonCB.Visible = False
        '
        'SeparadorEstriboGanchoTB
        '
        Me.SeparadorEstriboGanchoTB.Enabled = False
        Me.SeparadorEstriboGanchoTB.Location = New System.Drawing.Point(142, 223)
        Me.SeparadorEstriboGanchoTB.Margin = New System.Windows.Forms.Padding(2)
        Me.SeparadorEstriboGanchoTB.Name = "SeparadorEstriboGanchoTB"
        Me.SeparadorEstriboGanchoTB.Size = New System.Drawing.Size(42, 20)
        Me.SeparadorEstriboGanchoTB.TabIndex = 16
        Me.SeparadorEstriboGanchoTB.Text = "&"
        Me.SeparadorEstriboGanchoTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LongitudRectaLongitudTotal
        '
        Me.LongitudRectaLongitudTotal.AutoSize = True
        Me.LongitudRectaLongitudTotal.Location = New System.Drawing.Point(18, 274)
        Me.LongitudRectaLongitudTotal.Name = "LongitudRectaLongitudTotal"
        Me.LongitudRectaLongitudTotal.Size = New System.Drawing.Size(163, 30)
        Me.LongitudRectaLongitudTotal.TabIndex = 15
        Me.LongitudRectaLongitudTotal.Text = "Usar notación " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Longitud recta/Longitud total"
        Me.LongitudRectaLongitudTotal.UseVisualStyleBackColor = True
        '
        'GanchosEnEstribosCB
        '
        Me.GanchosEnEstribosCB.AutoSize = True
        Me.GanchosEnEstribosCB.Location = New System.Drawing.Point(18, 185)
        Me.GanchosEnEstribosCB.Name = "GanchosEnEstribosCB"
        Me.GanchosEnEstribosCB.Size = New System.Drawing.Size(200, 30)
        Me.GanchosEnEstribosCB.TabIndex = 12
        Me.GanchosEnEstribosCB.Text = "Mostrar notación de gancho en texto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de estribos"
        Me.GanchosEnEstribosCB.UseVisualStyleBackColor = True
        '
        'PulgadasCB
        '
        Me.PulgadasCB.AutoSize = True
        Me.PulgadasCB.Location = New System.Drawing.Point(18, 87)
        Me.PulgadasCB.Name = "PulgadasCB"
    End Sub

End Class
