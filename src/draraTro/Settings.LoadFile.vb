' Restores the settings form from a saved settings file that has already been split into lines.
' LoadSettings scans the lines, and each line that matches a section marker is followed by one or
' more semicolon-separated data lines. The fields of those lines are assigned by position to form
' controls, shared values or arrays. Visual Basic's implicit conversion turns each string field
' into a Boolean, number or color when it is assigned, so a malformed or out-of-range field
' throws. Each section has its own Try block, so a bad section stops partway and keeps the fields
' it already assigned, while later sections still load. Sections apply in file order, which
' matters because the Colors section sizes itself from the grid row count that the bar-table
' section sets.
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FullFile is untyped and is used as an array of lines. Markers may appear in any order, and a
    ''' repeated marker overwrites the earlier values. A data line read past the end of the array
    ''' throws inside that section's Try, so only that section is abandoned.
    ''' </summary>
    Public Sub LoadSettings(FullFile)
        ' This flag is cleared only when the SETTINGS_PAGE1_NEW_RBAR section reaches salirbar. If
        ' that section is absent or throws, the flag stays True after loading.
        OldBars = True
        Dim myArray As String()
        ' Every line is tested against the markers, including the data lines themselves. A data
        ' line only matters here if its whole text equals a marker string.
        For i = 0 To UBound(FullFile)
            If FullFile(i) = "SETTINGS_PAGE1" Then
                Try

                    myArray = Split(FullFile(i + 1), ";")
                    ' Strings such as "True" or "False" convert to Boolean on assignment. Any
                    ' other text throws InvalidCastException, which is caught below and skips the
                    ' rest of this section.
                    CB_DMO.Checked = myArray(0)
                    CB_DES.Checked = myArray(1)
                    CB_DMI.Checked = myArray(2)
                    ' NumericUpDown throws when the value lies outside its Minimum and Maximum, so
                    ' a file saved with other limits stops the section at this point.
                    OverStrenghtUD.Value = myArray(3)
                    FyTB.Value = myArray(4)
                    MomentAmplificationTB.Value = myArray(5)
                    VertexTB.Value = myArray(6)
                    phi1TB.Value = myArray(7)
                    phi2TB.Value = myArray(8)
                    RecubrimientoTXT.Value = myArray(9)
                    RecubrimientoVigasTXT.Value = myArray(10)
                    RecubrimientoGanchoTB.Value = myArray(11)
                    Recubrimiento2VigasTB.Value = myArray(12)
                    TipoACol.Checked = myArray(13)
                    TipoBCol.Checked = myArray(14)
                    TipoAVigas.Checked = myArray(15)
                    TipoBVigas.Checked = myArray(16)
                    Seismic180CB.Checked = myArray(17)
                    RecubrimientoMurosTXT.Value = myArray(18)
                    FyWire.Value = myArray(19)
                    OptimizarSecciones.Checked = myArray(20)
                    ' The handlers are called directly with a Nothing sender because
                    ' CheckedChanged fires only when the value actually changes. The call makes
                    ' the dependent controls update even when the loaded state equals the current
                    ' one.
                    TipoACol_CheckedChanged(Nothing, EventArgs.Empty)
                    TipoBVigas_CheckedChanged(Nothing, EventArgs.Empty)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración pestaña Diseño y Refuerzo (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_STRAIN" Then
                Try
                    ' Fields 0 to 6 go straight into shared values, without any range check.
                    myArray = Split(FullFile(i + 1), ";")
                    Interaction_diagram_code.phi1 = myArray(0)
                    Interaction_diagram_code.phi2 = myArray(1)
                    Interaction_diagram_code.E1 = myArray(2)
                    Interaction_diagram_code.E2 = myArray(3)
                    Interaction_diagram_code.Ec = myArray(4)
                    Interaction_diagram_code.FcRed = myArray(5)
                    Interaction_diagram_code.FcExcentricity = myArray(6)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración valores de deformación unitaria (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE1_RBAR" Then
                Try
                    myArray = Split(FullFile(i + 1), ";")
                    ' Fields 0 to 19 fill traslapos(0) to traslapos(19). The p1 - 2 offset only
                    ' shifts the loop counter; for example, p1 = 2 reads field 0.
                    For p1 = 2 To 21
                        traslapos(p1 - 2) = myArray(p1 - 2)
                    Next
                    ' traslaposComp(0) to traslaposComp(7) take fields 12 to 19 of the same line.
                    ' For example, p1 = 12 stores field 12 into index 0, so these entries repeat
                    ' the last eight traslapos values.
                    For p1 = 12 To 19
                        traslaposComp(p1 - 12) = myArray(p1)
                    Next
                    ' The section spans four data lines in a fixed order. Line i+2 gives ten
                    ' ganchos values, and lines i+3 and i+4 give five values each for ganchos135
                    ' and ganchos180.
                    myArray = Split(FullFile(i + 2), ";")
                    For p1 = 2 To 11
                        ganchos(p1 - 2) = myArray(p1 - 2)
                    Next
                    myArray = Split(FullFile(i + 3), ";")
                    For p1 = 2 To 6
                        ganchos135(p1 - 2) = myArray(p1 - 2)
                    Next
                    myArray = Split(FullFile(i + 4), ";")
                    For p1 = 2 To 6
                        ganchos180(p1 - 2) = myArray(p1 - 2)
                    Next
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración traslapos y ganchos (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE1_NEW_RBAR" Then
                Try
                    ' The row count comes from the line right after the marker. Row p1 is then
                    ' read from line i + p1 + 2; for example, row 0 is read from line i+2.
                    DG.RowCount = FullFile(i + 1)
                    ' A table with fewer than 15 rows is discarded and replaced by the defaults,
                    ' so no bar rows are read from the file.
                    If DG.RowCount < 15 Then
                        DefaultBarDG("1")
                    Else
                        For p1 = 0 To DG.RowCount - 1
                            myArray = Split(FullFile(i + p1 + 2), ";")
                            Dim _num As Integer = 8
                            ' A row with exactly seven fields (UBound 6) fills cells 1 to 7, and
                            ' any longer row fills cells 1 to 8. Extra fields are ignored, and a
                            ' row with fewer than seven fields throws, which reaches the Catch.
                            ' Cell 0 is never loaded here.
                            If UBound(myArray) = 6 Then _num = 7
                            For p12 = 1 To _num
                                ' The cell is written before the empty check, but DefaultBarDG
                                ' runs right after an empty field anyway.
                                DG.Rows.Item(p1).Cells(p12).Value = myArray(p12 - 1)
                                ' A single empty field makes the whole table fall back to
                                ' defaults, and the jump skips every remaining row.
                                If myArray(p12 - 1) = "" Then
                                    DefaultBarDG("1")
                                    GoTo salirbar
                                End If
                            Next
                        Next
                    End If
salirbar:
                    ' The defaults path also reaches this label, so OldBars is cleared and
                    ' AddBarsToUD runs whether the table came from the file or from DefaultBarDG.
                    OldBars = False
                    AddBarsToUD()
                Catch ex As Exception
                    ' On failure OldBars stays True and AddBarsToUD is skipped; Ganchos_Traslapos
                    ' is called before the message.
                    DibujoRefuerzo.Ganchos_Traslapos()
                    MsgBox("No fue posible cargar la tabla de notaciones y longitudes de refuerzo (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE2_ACAD_INFO" Then
                Try
                    ' Fields 0 to 28 are assigned by position to shared layer, style, pattern,
                    ' height and scale values. A line with fewer fields throws at the first
                    ' missing index and keeps the earlier ones.
                    myArray = Split(FullFile(i + 1), ";")
                    Reinforcementlayer = myArray(0)
                    Reinforcementlayer2 = myArray(1)
                    Boxlayer = myArray(2)
                    hatchlayer = myArray(3)
                    textlayer = myArray(4)
                    HatchBoundaryLayer = myArray(5)
                    Barnotationlayer = myArray(6)
                    ReinfDimlayer = myArray(7)
                    LevelDimlayer = myArray(8)
                    Sdrytextlayer = myArray(9)
                    titlelayer = myArray(10)
                    sectionLayer = myArray(11)
                    HookLayer = myArray(12)
                    StirrupLayer = myArray(13)
                    SectionBarLayer = myArray(14)
                    AxisLayer = myArray(15)
                    AxisTextLayer = myArray(16)
                    ExternalDimStyle = myArray(17)
                    InternalDimstyle = myArray(18)
                    SectionNmaterialDimStyle = myArray(19)
                    StirrupDimStyle = myArray(20)
                    TextStyle = myArray(21)
                    patternName = myArray(22)
                    Maintextheight = myArray(23)
                    ScdryTextHeight = myArray(24)
                    titletextheight = myArray(25)
                    EscalaGeneral = myArray(26)
                    EscalaSeccion = myArray(27)
                    AxisTextHeight = myArray(28)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración capas y estilos (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE2" Then
                Try
                    myArray = Split(FullFile(i + 1), ";")
                    PulgadasCB.Checked = myArray(0)
                    DiametroEstriboCB.Checked = myArray(1)
                    SeparacionCMCB.Checked = myArray(2)
                    EstriboUnNivelCB.Checked = myArray(3)
                    ' Both stored forms "?" and "%%c" are shown as the ∅ character in the text
                    ' box. Any other text is kept as written.
                    If myArray(4) = "?" Or myArray(4) = "%%c" Then
                        NotacionDiamTB.Text = "∅"
                    Else
                        NotacionDiamTB.Text = myArray(4)
                    End If
                    NotacionLongitudTB.Text = myArray(5)
                    NotacionDeEstriboTB.Text = myArray(6)
                    NotacionDeGanchoTB.Text = myArray(7)
                    GanchosEnEstribosCB.Checked = myArray(8)
                    IndicativoSeparacionEstribosTB.Text = myArray(9)
                    IndicativoSeccionTB.Text = myArray(10)
                    CotaMaterialCantidadTB.Text = myArray(11)
                    KgCM2CB.Checked = myArray(12)
                    SeccionesCMCB.Checked = myArray(13)
                    ParentesisSectionCB.Checked = myArray(14)
                    SeparacionTXTvertTB.Text = myArray(15)
                    SeparacionTraslaposTB.Text = myArray(16)
                    RedondeoTB.Text = myArray(17)
                    LongitudRectaLongitudTotal.Checked = myArray(18)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración pestaña capas, notaciones y separaciones gráficas (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE3" Then
                Try
                    ' This line carries 44 fields (indices 0 to 43), mixing NumericUpDown values,
                    ' check states and plain text.
                    myArray = Split(FullFile(i + 1), ";")
                    CNiv.Value = myArray(0)
                    AnchoCajaEstribosTB.Value = myArray(1)
                    EspacioCajasTB.Value = myArray(2)
                    CAJANIVELESCB.Checked = myArray(3)
                    CAJAESTRIBOSCB.Checked = myArray(4)
                    CAJAINFOCB.Checked = myArray(5)
                    EntreS.Value = myArray(6)
                    AnclajeF.Value = myArray(7)
                    Prefijo.Text = myArray(8)
                    CUBIERTA.Text = myArray(9)
                    Niveles2.Checked = myArray(10)
                    Niveles1.Checked = myArray(11)
                    IndicadorNivelCB.Checked = myArray(12)
                    HatchPisoCB.Checked = myArray(13)
                    AcotarTraslaposCB.Checked = myArray(14)
                    CotaRefNivelColCB.Checked = myArray(15)
                    SBVerticalesTB.Value = myArray(16)
                    TextoEstribos90Cl.Checked = myArray(17)
                    ESTRIBOSCENTROCB.Checked = myArray(18)
                    CotasEstribosColCB.Checked = myArray(19)
                    EstribosNudosCortoCB.Checked = myArray(20)
                    DistanciaATitulosUD.Value = myArray(21)
                    BordeinferiorAlRefuerzoUD.Value = myArray(22)
                    AlturaCajaSuperiorUD.Value = myArray(23)
                    CajaRefuerzoCB.Checked = myArray(24)
                    TextoNivelSobreIndicador.Checked = myArray(25)
                    SeccionDerRB.Checked = myArray(26)
                    DistanciaCotaSeccionUD.Value = myArray(27)
                    MaterialDerRB.Checked = myArray(28)
                    DistanciaCotaMaterialUD.Value = myArray(29)
                    AnchoFlechaEstribosUD.Value = myArray(30)
                    AlternarTextoCol.Checked = myArray(31)
                    EmpalmeSinQuiebreCOl.Checked = myArray(32)
                    TextoLongitudGanchos.Checked = myArray(33)
                    GanchosHaciaUnLado.Checked = myArray(34)
                    RadioConvAlzadoUD.Value = myArray(35)
                    RadioConvSeccionUD.Value = myArray(36)
                    EncerrarTextoConvenciones.Checked = myArray(37)
                    RadioEncierraTextoUD.Value = myArray(38)
                    FactorEscalaSeccionCOLUD.Value = myArray(39)
                    EstriboABarraUD.Value = myArray(40)
                    CAJADEMallasCB.Checked = myArray(41)
                    AnchoCajaSUPLMTB.Value = myArray(42)
                    AnchoCajaMallasTB.Value = myArray(43)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración pestaña elementos verticales (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE4" Then
                Try
                    myArray = Split(FullFile(i + 1), ";")
                    ' SelectedIndex converts the field to an integer, and an index outside the
                    ' combo box's item range throws.
                    LoadTimeBeamsCB.SelectedIndex = myArray(0)
                    C1UD.Value = myArray(1)
                    C2UD.Value = myArray(2)
                    C3UD.Value = myArray(3)
                    LLDefl_CB.Checked = myArray(4)
                    C4UD.Value = myArray(5)
                    ReductionDfl_CB.Checked = myArray(6)
                    Defl_Reduction_ValueUD.Value = myArray(7)
                    RenglonesUpDown.Value = myArray(8)
                    TraslapoVigasEnEsquema.Checked = myArray(9)
                    PrefijoFilasVigas.Text = myArray(10)
                    ShowRowNBeam.Checked = myArray(11)
                    CajasViga.Checked = myArray(12)
                    HatchVigas.Checked = myArray(13)
                    SubrayarVigaCB.Checked = myArray(14)
                    SuavizarCajaVigas.Checked = myArray(15)
                    SuaveVigasUD.Value = myArray(16)
                    AlturaCajaViga.Value = myArray(17)
                    Dist1Vigas.Value = myArray(18)
                    RadioEjeViga.Value = myArray(19)
                    CajaAEjeViga.Value = myArray(20)
                    BEAMAXIS1.Checked = myArray(21)
                    BEAMAXIS2.Checked = myArray(22)
                    CotaRefVigasCB.Checked = myArray(23)
                    CotaTraslapoVigasCB.Checked = myArray(24)
                    AcotarEjesVigas.Checked = myArray(25)
                    AcotarLucesApoyosCB.Checked = myArray(26)
                    AcotarCoordenadasVigaCB.Checked = myArray(27)
                    TramosFCvigasCB.Checked = myArray(28)
                    SeccionesvigasCB.Checked = myArray(29)
                    DistanciaVerticalCotasVigasUD.Value = myArray(30)
                    OmitirCotaBeamUD.Value = myArray(31)
                    GanchoFalsoViga.Checked = myArray(32)
                    GanchoFalsoVigaUD.Value = myArray(33)
                    GanchoRealViga.Checked = myArray(34)
                    CajaARefInfUD.Value = myArray(35)
                    CajaARefSupUD.Value = myArray(36)
                    CajaACotaRefInfUD.Value = myArray(37)
                    CajaACotaRefSupUD.Value = myArray(38)
                    SeparacionBarrasVigas.Value = myArray(39)
                    AlturaFlechaEstribosUD.Value = myArray(40)
                    EscalaSeccionesVigaUD.Value = myArray(41)
                    EmpalmeVigaSinQuiebre.Checked = myArray(42)
                    AcotarAejes.Checked = myArray(43)
                    PrefijoEstriboVigas.Text = myArray(44)
                    GanchoVigasCB.Checked = myArray(45)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración pestaña Vigas (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_PAGE5" Then
                Try
                    ' Text fields take the strings as they are, so only fields 3 and 4 can make
                    ' this section fail.
                    myArray = Split(FullFile(i + 1), ";")
                    RutaSysvar.Text = myArray(0)
                    Tolerancia1.Text = myArray(1)
                    Tolerancia2.Text = myArray(2)
                    FillDiagrams.Checked = myArray(3)
                    AutoSaveInterval.Value = myArray(4)
                Catch ex As Exception
                    MsgBox("No fue posible cargar el archivo de configuración pestaña Otros valores (Puede ocurrir por el cambio de versión)", MsgBoxStyle.Critical)
                End Try
            ElseIf FullFile(i) = "SETTINGS_V20113" Then
                Try
                    ' Unlike the other sections, a failure here shows no message. Fields assigned
                    ' before the failing index still keep their values.
                    myArray = Split(FullFile(i + 1), ";")
                    MagnificarMColumnasCB.Checked = myArray(0)
                    MagnificarMMurosCB.Checked = myArray(1)
                    SeparadorEstriboGanchoTB.Text = myArray(2)
                    EstribosEnCajonCB.Checked = myArray(3)
                    TraslaposSinCotaCB.Checked = myArray(4)
                    DistanciaCotaATraslapoUD.Value = myArray(5)
                    BarrasAColorCB.Checked = myArray(6)
                    FcEsquemaVigasCB.Checked = myArray(7)
                    DistanciaCotaATraslapoSUPUD.Value = myArray(8)
                    DistanciaCotaATraslapoINFUD.Value = myArray(9)
                    HatchSeccionesVertCB.Checked = myArray(10)
                    CotaApoyoVigaSobreCajaCB.Checked = myArray(11)
                    CotaApoyoVigaSobreCajaCB.Checked = myArray(12)
                    MostrarEstribosVigaCB.Checked = myArray(13)
                    SuplementarioMaxUD.Value = myArray(14)
                    ReducirHorizontalMurosUD.Value = myArray(15)
                    ImprimirGrosorCB.Checked = myArray(16)
                    LongCentimetrosCB.Checked = myArray(17)
                    GanchoenSCB.Checked = myArray(18)
                    DesfaceEstribosVigasUD.Value = myArray(19)
                    CFVD_Muros.Checked = myArray(20)
                    BEAMAXIS3.Checked = myArray(21)

                Catch ex As Exception

                End Try

            ElseIf FullFile(i) = "Colors" Then
                Try

                    ' ReDim without Preserve replaces BarColors with a new array of one entry per
                    ' grid row. That row count is whatever the grid holds at this point in the
                    ' file.
                    ReDim BarColors(DG.RowCount - 1)
                    For n As Integer = 0 To DG.RowCount - 1
                        ' A row line containing "Empty" switches the whole palette to defaults and
                        ' stops reading. Colors for earlier rows were already set, and
                        ' SetDefColors then runs over them.
                        If InStr(FullFile(i + n + 1), "Empty") > 0 Then
                            SetDefColors()
                            Exit For
                        End If
                        ' Each row line holds one integer ARGB value. For example, "-65536"
                        ' converts to FromArgb(-65536), which is 0xFFFF0000, opaque red. Cell 9
                        ' shows the color, and BarColors keeps it at the same index.
                        DG.Rows.Item(n).Cells(9).Style.BackColor = Color.FromArgb(FullFile(i + n + 1))
                        BarColors(n) = Color.FromArgb(FullFile(i + n + 1))
                    Next
                Catch ex As Exception
                    ' A missing line or a non-numeric value falls back to the default colors
                    ' instead of leaving a partly filled palette unexplained.
                    SetDefColors()
                End Try

            End If
        Next

        ' This runs once after all sections, whichever ones were found or failed.
        SetListBoxes()
        ' UNITS.CambiarInterfaceSettings is called only while the form is shown, so a load done on
        ' a hidden form does not trigger it.
        If Me.Visible = True Then
            UNITS.CambiarInterfaceSettings()
        End If

    End Sub


End Class
