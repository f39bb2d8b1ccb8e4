' Builds the interaction surface of one storey of a column or wall and loads it, with its design
' loads, into the diagram forms. GetInteraction turns the chosen grid row into a span index and a
' height just inside that span. It then reads the section, bar layout and load strings that
' Av_Vertical stores as delimited text for the current ColumnIndex. From these it fills the bar
' table of I_DIAG, describes the confined zones in ZonasConfinadas and ZC_Drawn, and drives the
' section, material and point forms through their handlers. The module flags Designing, DC_Check,
' PlasticSh, FromGroup and GenerandoMemorias choose the branches, and the Catch block clears them
' when anything fails.
Partial Module DataRCB
    ''' <summary>
    ''' Cellindex must be an odd row of ColGeomDG. Location 0 uses a height 0.15 above the span's
    ''' first coordinate and any other value uses one 0.15 below its last coordinate; Location also
    ''' selects which block of seven load rows is read, so only 0 and 1 fit that layout. CfOnly
    ''' fills the point table from the Cf records instead of the load combinations.
    ''' </summary>
    Sub GetInteraction(ByVal Cellindex As Integer, ByVal Location As Integer, ByVal CfOnly As Boolean)
        Dim highcell As Double = 0
        Dim factor, BarD, BarSpacing As Double
        Dim ZoneLegs, SectionIndex As Integer
        Dim WallDims() As String
        Dim Z, Cdist, i, ii, TopCount, BotCount As Integer
        Dim AmplificationFactor, avv, ring, BarAreajkG, BarAreajkW, WallOffsetX, WallOffsetY As Double
        Dim CoverX, CoverY, BarAreaj, BarAreak, TopAsp1, BotAsp1, Mp_com As Double
        Dim tmp As String
        Dim temp1(), temp4(), toi(), tms(), num1(), ZoneData(), SectionDims(), LayerCoords() As String
        Dim tmcol(), tmcolk1(), tmcol1(), sbealCol(), bmcol(), bmcolk1(), bmcol1(), tmcol2() As String
        Dim Positions(), MyLoads(), MzLoads(), PLoads(), VyLoads(), VzLoads(), CfLoads() As String
        Dim ZoneCoords(), TopBars(), BottomBars() As String
        Dim lbardistance(), ShearAs(), rebarshearg1(), peraspratios() As Double
        Dim BarLimits() As Object

        ' Converts the odd grid row into a span index counted from the other end of the grid. For
        ' example, with 9 rows, Cellindex 1 gives -0.5 + 4 - 0.5 = 3 and Cellindex 7 gives 0, so
        ' rows 1, 3, 5 and 7 map to spans 3, 2, 1 and 0. The value is declared by inference and is
        ' used as an index into every "_" or ","-separated per-span list below.
        Dim location_in_span = -Cellindex / 2 + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 - 0.5
        SinRefuerzo = False
        ' The point lists are cleared before the row check, so they are already empty when the
        ' method returns early on an even row.
        PuntosDiagrama.Amplificado_M.Clear()
        PuntosDiagrama.CF_COMBO.Clear()
        Try

            ' Only odd rows are accepted. An even index shows a warning and returns before any
            ' other state is touched.
            If Cellindex Mod 2 = 0 Then
                MsgBox("No es posible construir la superficie de interacción aquí", MsgBoxStyle.Exclamation) : Exit Sub
            End If

            '================================================================
            '= 1.-Identifica la posición del paño / muro /celda que interesa consultar
            '================================================================
            For i = 0 To UBound(CoordenadasDeEntrePisos)
                ' Column 2 of CoordenadasDeEntrePisos holds the grid row of each storey, and
                ' columns 0 and 3 hold its end coordinates. The 0.15 inset keeps highcell strictly
                ' inside the span, so the bar-length and wall-storey tests below pick this storey
                ' and not a neighbour that shares the boundary. If no row matches, highcell stays
                ' 0.
                If CoordenadasDeEntrePisos(i, 2) = Cellindex Then
                    If Location = 0 Then
                        highcell = CoordenadasDeEntrePisos(i, 0) + 0.15
                    Else
                        highcell = CoordenadasDeEntrePisos(i, 3) - 0.15
                    End If
                    Exit For
                End If
            Next

            '================================================================
            '= 2.- Carga las variables correspondientes, es decir, las coordenadas del dia, las condiciones de contorno
            '= de la geometría y  método de amplificación del momento de diseño
            '================================================================
            Z = 1 'índice para los puntos del diagrama de interacción
            Cdist = 0
            ReDim BarLimits(7)
            ' The text is converted implicitly. A non-numeric entry throws, and control goes to
            ' the Catch block.
            AmplificationFactor = Settings.MomentAmplificationTB.Text

            'Lee coordenadas del DI
            ReDim ShearAs(4)
            temp4 = Split(Av_Vertical(8, ColumnIndex), ",")
            tmp = temp4(location_in_span)
            avv = 0

            ' ZoneData, toi and tms are indexed per storey with the j found in the wall branch.
            ' toi and tms become the X and Y offsets that are subtracted from wall bar and zone
            ' coordinates.
            ZoneData = Split(Av_Vertical(21, ColumnIndex), ",")
            ring = 0
            BarAreajkG = 0
            BarAreajkW = 0

            toi = Split(Av_Vertical(19, ColumnIndex), ",") 'Longitud libre
            tms = Split(Av_Vertical(20, ColumnIndex), ",") 'Espesor losa
            WallOffsetX = 0
            WallOffsetY = 0

            'Si es cubierta con Cellindex=0 el PMM para M positivo vuelve cero y hay un problema con la extrapolación
            If (Cellindex = FormularioPpal.ColGeomDG.RowCount - 2) And (Location = 0) Then
                ' For the top storey at Location 0, the height is taken from cell 1 of the last
                ' grid row plus the same 0.15 inset, and moment amplification is switched off.
                highcell = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value + 0.15
                AmplificationFactor = 1
            End If
            ' The lowest span's upper end is also read without amplification.
            If Cellindex = 1 And Location = 1 Then AmplificationFactor = 1
            '================================================================
            '= 1.-Identifica la posición del paño / muro /celda que interesa consultar
            '================================================================
            temp4 = Split(Av_Vertical(9, ColumnIndex), "-")
            ' Replaces the section name with its position in the "-"-separated list of row 9. That
            ' position is the index used on rows 11 to 18 and in the wall branch. If the name is
            ' not found, tmp keeps the name, and the first lookup that uses it throws into Catch.
            For i = 0 To UBound(temp4)
                If tmp = temp4(i) Then
                    tmp = i : Exit For
                End If
            Next

            'ESTAS VARIABLES SON NECESARIAS PARA CALCULAR LAS PROPIEDADES DE LA ZONA CONFINADA
            '================================================================
            '= 3.-Carga información sobre cortante de la geometría
            '================================================================
            tmcol = Split(Av_Vertical(11, ColumnIndex), "-")
            tmcolk1 = Split(Av_Vertical(12, ColumnIndex), "-")
            tmcol1 = Split(Av_Vertical(13, ColumnIndex), "-")
            sbealCol = Split(Av_Vertical(14, ColumnIndex), "-")
            bmcol = Split(Av_Vertical(15, ColumnIndex), "-")
            bmcolk1 = Split(Av_Vertical(16, ColumnIndex), "-")
            bmcol1 = Split(Av_Vertical(17, ColumnIndex), "-")

            tmcol2 = Split(Av_Vertical(18, ColumnIndex), "-")
            ' Keeps only this section's entry and splits it further: tmcolk1 into polygon vertex
            ' values, tmcol1 into confined zones separated by "_", bmcol into counts, and bmcolk1
            ' into bar triples of x, y and bar type.
            tmcolk1 = Split(tmcolk1(tmp), ",")
            tmcol1 = Split(tmcol1(tmp), "_")
            bmcol = Split(bmcol(tmp), ",")
            bmcolk1 = Split(bmcolk1(tmp), ",")

            '================================================================
            '= 4.-Lee el refuerzo
            '================================================================
            ReDim infodiagrama(10)
            ' lbardistance maps a bar type number to a row of Settings.DG. The value 99 marks
            ' types with no placed bar crossing highcell.
            ReDim lbardistance(MaxNumTipCol)
            For i = 0 To UBound(lbardistance)
                lbardistance(i) = 99
            Next
            For i = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                ' When cell 4 or cell 5 of a placed-bar row reads "90", the value in cell 5 of
                ' that bar's Settings.DG row is deducted from the bar's usable length. Each of the
                ' two cells can deduct it once.
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    CoverX = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                Else
                    CoverX = 0
                End If
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    CoverY = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                Else
                    CoverY = 0
                End If
                ' Worked case: a bar that starts at 3.00 with length 3.50 and one "90" deduction
                ' of 0.30 covers heights 3.00 to 6.20. A highcell of 3.15 lies inside that range,
                ' so its type is mapped and avv grows by the Settings.DG cell 2 value times the
                ' count in cell 0.
                If highcell >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value) And highcell <= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(2).Value) - CoverX - CoverY Then
                    lbardistance(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(6).Value) = FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value
                    avv = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(2).Value * FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(0).Value + avv
                End If
            Next
            '================================================================
            '= 5.-Calcula la cantidad de refuerzo de la zona confinada
            '================================================================

            If ((Av_Vertical(1, ColumnIndex) <> "")) Then 'Wall 

                Dim tmcol5 = Split(Av_Vertical(8, ColumnIndex), ",")
                Dim tmcol6 = Split(Av_Vertical(9, ColumnIndex), "-")
                Dim tmcol3 = Split(Av_Vertical(13, ColumnIndex), "-")
                For j = 0 To UBound(CoordenadasDeEntrePisos)
                    ' Finds the wall storey containing the rounded highcell, with 0.1 of tolerance
                    ' on each side. The Exit For at the end of the body stops after the first
                    ' match.
                    If CoordenadasDeEntrePisos(j, 0) - 0.1 < Math.Round(highcell, 3) And CoordenadasDeEntrePisos(j, 3) + 0.1 > Math.Round(highcell, 3) Then 'INGRESA AL MURO
                        WallOffsetX = toi(j)
                        WallOffsetY = tms(j)

                        num1 = Split(ZoneData(j), "_")

                        'CALCULO PARA EL RETICULO DE LA CARA MÁS CERCANA AL CG==============================
                        For k = 0 To UBound(tmcol6)
                            ' Locates this storey's section name in the row 9 list. SectionIndex
                            ' stays 0 if no name matches.
                            If tmcol5(j) = tmcol6(k) Then
                                SectionIndex = k : Exit For
                            End If
                        Next

                        WallDims = Split(Av_Vertical(14, ColumnIndex), "-")
                        WallDims = Split(WallDims(SectionIndex), "x")
                        ' Wall width and height, divided by 100. Half of each is added back to bar
                        ' and zone coordinates after the storey offsets are subtracted.
                        BarAreajkG = WallDims(0) / 100 'b
                        BarAreajkW = WallDims(1) / 100 'h

                        ' Ring bars are counted only when the zone field has exactly three "_"
                        ' parts and the first is non-empty. Part 0 is the number of legs and part
                        ' 2 is the Mallas column of the mesh.
                        If num1(0) <> "" And UBound(num1) = 2 Then 'Si la zona confinada coincide con el inicio del muro
                            tmcol3 = Split(Av_Vertical(13, ColumnIndex), "-")
                            tmcol3 = Split(tmcol3(SectionIndex), "_")
                            TopAsp1 = 0
                            BotAsp1 = 0
                            BarAreaj = 0
                            BarAreak = 0
                            'CALCULOS ADICIONALES
                            '==================================================================================================================================
                            'Calcula el centróide de la primera capa de refuerzo
                            If UBound(CoordenadasDeEntrePisos) = UBound(ZoneData) Then 'corrige lectura de err
                                ' Sums and takes the maximum of the X extents (fields 0 and 2) and
                                ' the Y extents (fields 3 and 5) of the confined layers. The loop
                                ' stops at the first empty layer.
                                For ii = 0 To UBound(tmcol3)
                                    LayerCoords = Split(tmcol3(ii), ",")
                                    If LayerCoords(0) = "" Then Exit For
                                    TopAsp1 = TopAsp1 + Math.Abs(LayerCoords(2) - LayerCoords(0))
                                    BotAsp1 = BotAsp1 + Math.Abs(LayerCoords(5) - LayerCoords(3))
                                    If Math.Abs(LayerCoords(2) - LayerCoords(0)) > BarAreaj Then BarAreaj = Math.Abs(LayerCoords(2) - LayerCoords(0))
                                    If Math.Abs(LayerCoords(5) - LayerCoords(3)) > BarAreak Then BarAreak = Math.Abs(LayerCoords(5) - LayerCoords(3))

                                Next
                                ' A sum of absolute values is never smaller than its largest term,
                                ' so each value ends as the summed extent. For example, X extents
                                ' of 0.3 and 0.4 give a sum of 0.7 and a maximum of 0.4, and
                                ' BarAreaj becomes 0.7.
                                If BotAsp1 > BarAreak Then BarAreak = BotAsp1
                                If TopAsp1 > BarAreaj Then BarAreaj = TopAsp1

                                '====================================================================================================================

                                'm es el refuerzo principal longitudinal de la zona confinada
                                If CDbl(WallDims(0)) > CDbl(WallDims(1)) Then
                                    factor = (WallDims(0) / 100 - Settings.RecubrimientoMurosTXT.Value * 2 - BarAreaj)
                                    If BarAreaj > 0 Then factor = factor - 0.2
                                Else
                                    factor = (WallDims(1) / 100 - Settings.RecubrimientoMurosTXT.Value * 2 - BarAreak)
                                    If BarAreak > 0 Then factor = factor - 0.2
                                End If
                                ring = 0
                                ZoneLegs = num1(0)

                                ' Bar diameter and spacing come from rows 1 and 3 of the same
                                ' Mallas column. The diameter is divided by 10 and rounded to two
                                ' decimals.
                                BarD = Math.Round(Mallas(1, num1(2)) / 10, 2)


                                BarSpacing = Mallas(3, num1(2))

                                ' Ring bars are counted only when factor is at least 0.35;
                                ' otherwise ring stays 0. With factor 2.05 and spacing 0.2, the
                                ' count is 2.0 / 0.2 + 0.5 = 10.5, and Math.Round rounds half to
                                ' even, giving 10.
                                If factor >= 0.35 Then
                                    ring = (factor - 0.05) / Mallas(3, num1(2)) + 1 - 0.5
                                    ring = Math.Round(ring, 0)
                                End If
                                ' Adds the ring bars' area, counted once per leg, to the steel
                                ' total used by the zero-steel check and the zone ratios.
                                avv = avv + ring * Math.PI / 4 * BarD ^ 2 * ZoneLegs
                                ' These two Mander entries are set only in this branch. The second
                                ' is derived from the first by a fixed ratio.
                                Mander(13) = Settings.FyWire.Value
                                Mander(14) = Mander(13) * 540 / 490
                            End If
                        End If
                        Exit For
                    End If
                Next
            End If

            ' In design runs, every type from index 1 up that no bar covers is given row 3. The
            ' bar loop then writes an area for those types instead of skipping them; index 0 is
            ' left as it is.
            If Designing Then
                For i = 1 To UBound(lbardistance)
                    If lbardistance(i) = 99 Then lbardistance(i) = 3 'Para marcar que no va según diseño ayuda a hacer el diseño en vigueria
                Next
            ElseIf DC_Check Or PlasticSh Then
                ' In check and plastic runs, a section with no steel at this height is flagged
                ' through DCglobal and SinRefuerzo. The method returns before the diagram form is
                ' shown.
                If avv = 0 Then
                    FormularioPpal.Consola.AppendText("Sin refuerzo" & vbCrLf)
                    DCglobal = 99
                    SinRefuerzo = True
                    Exit Sub
                End If
            End If

            Z = 0

            CoordenadasDI.FromColSection = False
            ' In batch modes the form is minimised, but it is still shown because its grids are
            ' filled and read below.
            If Designing = True Then I_DIAG.WindowState = FormWindowState.Minimized
            If PlasticSh = True Then I_DIAG.WindowState = FormWindowState.Minimized
            If DC_Check = True Then I_DIAG.WindowState = FormWindowState.Minimized
            If GenerandoMemorias = True Then I_DIAG.WindowState = FormWindowState.Minimized

            I_DIAG.Show()
            I_DIAG.RDataGrid.RowCount = 0
            I_DIAG.MSpeed.Checked = True
            ' Design, plastic and check runs also check HSpeed after MSpeed has been checked.
            If Designing = True Or PlasticSh = True Or DC_Check = True Then
                I_DIAG.HSpeed.Checked = True
            End If
            PuntosDiagrama.Points3DDG.RowCount = 1
            PuntosDiagrama.Points3DDG.Rows.Clear()

            '================================================================
            '= 6.-Lee coordenadas del Diagrama de Interacción
            '================================================================

            If FromGroup = False Then
                ' The load rows start at 40, or at 58 when FromGroup is set, plus 7 per Location.
                ' The offsets are: 0 positions, 1 P, 2 Vy, 3 Vz, 4 My, 5 Mz, 6 Cf. For example,
                ' Location 1 outside a group reads rows 47 to 53. Each row is split by "_" into
                ' spans and then by "," into combinations.
                temp1 = Split(Av_Vertical(40 + 7 * Location, ColumnIndex), "_")
            Else
                temp1 = Split(Av_Vertical(58 + 7 * Location, ColumnIndex), "_")
            End If

            Positions = Split(temp1(location_in_span), ",") 'Posición
            If FromGroup = False Then
                temp1 = Split(Av_Vertical(44 + 7 * Location, ColumnIndex), "_")
            Else
                temp1 = Split(Av_Vertical(62 + 7 * Location, ColumnIndex), "_")
            End If

            MyLoads = Split(temp1(location_in_span), ",") 'My
            If FromGroup = False Then
                temp1 = Split(Av_Vertical(45 + 7 * Location, ColumnIndex), "_")
            Else
                temp1 = Split(Av_Vertical(63 + 7 * Location, ColumnIndex), "_")
            End If

            MzLoads = Split(temp1(location_in_span), ",") 'Mz
            If FromGroup = False Then
                temp1 = Split(Av_Vertical(41 + 7 * Location, ColumnIndex), "_")
            Else
                temp1 = Split(Av_Vertical(59 + 7 * Location, ColumnIndex), "_")
            End If

            PLoads = Split(temp1(location_in_span), ",") 'P
            If FromGroup = False Then
                temp1 = Split(Av_Vertical(42 + 7 * Location, ColumnIndex), "_")
            Else
                temp1 = Split(Av_Vertical(60 + 7 * Location, ColumnIndex), "_")
            End If

            VyLoads = Split(temp1(location_in_span), ",") 'Vy
            If FromGroup = False Then
                temp1 = Split(Av_Vertical(43 + 7 * Location, ColumnIndex), "_")
            Else
                temp1 = Split(Av_Vertical(61 + 7 * Location, ColumnIndex), "_")
            End If

            VzLoads = Split(temp1(location_in_span), ",") 'Vz 

            '================================================================
            '= 7.-Escribe la tabla del Diagrama de Interacción
            '================================================================
            If Positions(0) <> Nothing And CfOnly = False Then
                ' One grid row per combination. Both moments are scaled by AmplificationFactor,
                ' while position, P and Vy are copied as read. The Vz values are not written to
                ' the grid.
                PuntosDiagrama.Points3DDG.RowCount = UBound(Positions) + 1
                For i = 0 To UBound(Positions)
                    PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(0).Value = MyLoads(i) * AmplificationFactor
                    PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(1).Value = MzLoads(i) * AmplificationFactor
                    PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(2).Value = Positions(i)
                    PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(3).Value = PLoads(i)
                    PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(4).Value = VyLoads(i)
                    Cdist += 1
                Next
            Else

                ' The Cf records are read only when CfOnly is set, and they are loaded only for
                ' columns. Each record holds six values; fields 0, 1, 2, 4 and 5 fill the five
                ' grid cells, and the grid is sized for four records.
                If CfOnly = True Then
                    If FromGroup = False Then
                        temp1 = Split(Av_Vertical(46 + 7 * Location, ColumnIndex), "_")
                    Else
                        temp1 = Split(Av_Vertical(64 + 7 * Location, ColumnIndex), "_")
                    End If

                    CfLoads = Split(temp1(location_in_span), ",")
                    If CfLoads IsNot Nothing And Av_Vertical(1, ColumnIndex) = "" Then
                        If UBound(CfLoads) > 0 Then
                            Cdist = 0
                            PuntosDiagrama.Points3DDG.RowCount = 4
                            For i = 0 To UBound(CfLoads) Step 6
                                PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(0).Value = CfLoads(i + 4)
                                PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(1).Value = CfLoads(i + 5)
                                PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(2).Value = CfLoads(i)
                                PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(3).Value = CfLoads(i + 1)
                                PuntosDiagrama.Points3DDG.Rows(Cdist).Cells(4).Value = CfLoads(i + 2)
                                Cdist += 1
                            Next
                        End If
                    End If

                End If
            End If

            'enter the concrete data
            infodiagrama(1) = CDbl(FormularioPpal.ColGeomDG.Rows(Cellindex).Cells(2).Value)
            infodiagrama(2) = CDbl(Settings.FyTB.Value)
            If Settings.CB_DES.Checked And PlasticSh Then infodiagrama(2) = CDbl(Settings.FyTB.Value) * 1.25

            ' A bar layout is proposed only when the section has no bar triples and no ring bars
            ' were counted. Outside a rectangular design run, the user is warned and the method
            ' returns.
            If UBound(bmcolk1) = 0 And (bmcolk1(0) = Nothing) And ring = 0 Then
                If Designing And tmcol(tmp) = "Concrete Rectangular" Then 'REINFORCED SECTION Concrete Rectangular

                    Dim nd = Split(sbealCol(tmp), "x")
                    Dim reinparray(6) As Double
                    ' Worked case: a 40 by 60 section with cover 0.04 and stirrup 0.01 gives core
                    ' sides 0.30 and 0.50 and half sides 0.20 and 0.30. The counts are
                    ' Round(60/22) = 3 and Round(40/22) = 2, spacings are 0.25 and 0.30, and the
                    ' first bar sits at (0.05, 0.05).
                    reinparray(1) = nd(0) / 100 - Settings.RecubrimientoTXT.Value * 2 - Settings.EstriboABarraUD.Value * 2
                    reinparray(2) = nd(1) / 100 - Settings.RecubrimientoTXT.Value * 2 - Settings.EstriboABarraUD.Value * 2
                    reinparray(3) = nd(0) / 200
                    reinparray(4) = nd(1) / 200
                    ' Bar counts along each side are one per 22 cm of the section dimension, with
                    ' a minimum of 2. They are rounded to whole bars here.
                    reinparray(5) = Math.Round(nd(1) / 22)
                    reinparray(6) = Math.Round(nd(0) / 22)

                    If reinparray(5) < 2 Then reinparray(5) = 2
                    If reinparray(6) < 2 Then reinparray(6) = 2

                    Dim SpacingY, SpacingX As Double
                    SpacingY = reinparray(2) / (reinparray(5) - 1)
                    SpacingX = reinparray(1) / (reinparray(6) - 1)
                    Dim xinitial As Double
                    Dim yinitial As Double
                    xinitial = reinparray(3) - reinparray(1) / 2
                    yinitial = reinparray(4) - reinparray(2) / 2

                    'UPPER AND LOWER HORIZONTAL STEEL
                    For ii = 1 To reinparray(5)
                        I_DIAG.RDataGrid.RowCount = I_DIAG.RDataGrid.RowCount + 2
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(0).Value = Math.Round(xinitial, 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(1).Value = Math.Round(yinitial + SpacingY * (ii - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(2).Value = Settings.DG.Rows(2).Cells(2).Value
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(0).Value = Math.Round(xinitial + reinparray(1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(1).Value = Math.Round(yinitial + SpacingY * (ii - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(2).Value = Settings.DG.Rows(2).Cells(2).Value

                    Next
                    'LEFT & RIGHT VERTICAL STEEL 
                    For ii = 2 To CInt(reinparray(6)) - 1
                        I_DIAG.RDataGrid.RowCount = I_DIAG.RDataGrid.RowCount + 2
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(0).Value = Math.Round(xinitial + SpacingX * (ii - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(1).Value = Math.Round(yinitial, 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(2).Value = Settings.DG.Rows(2).Cells(2).Value
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(0).Value = Math.Round(xinitial + SpacingX * (ii - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(1).Value = Math.Round(yinitial + reinparray(2), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(2).Value = Settings.DG.Rows(2).Cells(2).Value

                    Next
                    FormularioPpal.Consola.AppendText("Esta sección no cuenta con refuerzo, se ha propuesto un arreglo para calcular la cantidad de refuerzo requerida" & vbCrLf)
                Else
                    'SINO HUBO DEFINIDO REFUERZO EN LA SECCIÓN
                    MsgBox("Esta sección no tiene refuerzo especificado. La ubicación de los refuerzos y ganchos debe definirse en el editor de secciones", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

            End If


            Z = 0
            ' The row count is reset only when stored triples exist, so a layout proposed just
            ' above is kept.
            If UBound(bmcolk1) > 0 Then I_DIAG.RDataGrid.RowCount = (UBound(bmcolk1) + 1) \ 3

            For i = 0 To UBound(bmcolk1) Step 3
                If UBound(bmcolk1) = 0 And bmcolk1(0) = "" Then
                    Exit For
                End If

                ' A bar type beyond lbardistance cannot be mapped, so the method warns and stops
                ' before writing it.
                If bmcolk1(i + 2) > UBound(lbardistance) Then
                    MsgBox("El alzado no es consistente con la sección. La tipología " & bmcolk1(i + 2) & " no existe en la sección", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' Types with no bar crossing highcell leave their row blank, but Z still advances,
                ' so grid row Z always matches triple Z. Wall bars are shifted by the storey
                ' offsets and by half the wall size.
                If lbardistance(bmcolk1(i + 2)) <> 99 Then
                    If Av_Vertical(1, ColumnIndex) <> "" Then
                        I_DIAG.RDataGrid.Rows(Z).Cells(0).Value = bmcolk1(i) - WallOffsetX + BarAreajkG / 2
                        I_DIAG.RDataGrid.Rows(Z).Cells(1).Value = bmcolk1(i + 1) - WallOffsetY + BarAreajkW / 2
                    Else
                        I_DIAG.RDataGrid.Rows(Z).Cells(0).Value = bmcolk1(i)
                        I_DIAG.RDataGrid.Rows(Z).Cells(1).Value = bmcolk1(i + 1)
                    End If

                    I_DIAG.RDataGrid.Rows(Z).Cells(2).Value = Settings.DG.Rows(lbardistance(bmcolk1(i + 2))).Cells(2).Value
                End If
                Z = Z + 1
            Next

            'Revisar si la sección tiene dovelas, de ser así debe agregarse su área al diagrama 
            '================================================================
            '= 8.-Define las coordenadas de las barras de las dovelas (si hubieran)
            '================================================================
            'el procedimiento consiste en añadir al detalle de condiciones de carga, 
            'el aporte de acero por la fuerza a corte de las dovelas al exterior de la sección
            If ring > 1 Then

                ' Centres the rings within factor. For example, factor 1.05, spacing 0.2 and 6
                ' rings give (1.05 - 1.0) / 2 = 0.025, so the bars run from 0.5 before the wall
                ' centre to 0.5 after it.
                Dim RingOffset As Double = (factor - (ring - 1) * BarSpacing) / 2
                For RingIndex As Double = 1 To ring

                    I_DIAG.RDataGrid.Rows.Add()

                    If ZoneLegs = 2 Then I_DIAG.RDataGrid.Rows.Add()

                    ' Rings run along the longer wall side. With two legs they sit one cover plus
                    ' half a bar diameter in from each face; with one leg they sit on the centre
                    ' line. The area is π/4 times BarD squared, rounded to three decimals.
                    If CDbl(WallDims(0)) > CDbl(WallDims(1)) Then
                        If ZoneLegs = 2 Then
                            I_DIAG.RDataGrid.Rows(Z).Cells(0).Value = CDbl(WallDims(0)) / 200 - factor / 2 + RingOffset + (RingIndex - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(Z).Cells(1).Value = CDbl(WallDims(1)) / 100 - Settings.RecubrimientoMurosTXT.Value - BarD / 200
                            I_DIAG.RDataGrid.Rows(Z).Cells(2).Value = Math.Round(Math.PI / 4 * BarD ^ 2, 3)
                            I_DIAG.RDataGrid.Rows(Z + 1).Cells(0).Value = CDbl(WallDims(0)) / 200 - factor / 2 + RingOffset + (RingIndex - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(Z + 1).Cells(1).Value = Settings.RecubrimientoMurosTXT.Value + BarD / 200
                            I_DIAG.RDataGrid.Rows(Z + 1).Cells(2).Value = Math.Round(Math.PI / 4 * BarD ^ 2, 3)

                        Else
                            I_DIAG.RDataGrid.Rows(Z).Cells(0).Value = CDbl(WallDims(0)) / 200 - factor / 2 + RingOffset + (RingIndex - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(Z).Cells(1).Value = CDbl(WallDims(1)) / 200
                            I_DIAG.RDataGrid.Rows(Z).Cells(2).Value = Math.Round(Math.PI / 4 * BarD ^ 2, 3)
                        End If
                    Else 'Perpendicular EStribos de muro
                        If ZoneLegs = 2 Then
                            I_DIAG.RDataGrid.Rows(Z).Cells(0).Value = Settings.RecubrimientoMurosTXT.Value + BarD / 200
                            I_DIAG.RDataGrid.Rows(Z).Cells(1).Value = CDbl(WallDims(1)) / 200 - factor / 2 + RingOffset + (RingIndex - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(Z).Cells(2).Value = Math.Round(Math.PI / 4 * BarD ^ 2, 3)
                            I_DIAG.RDataGrid.Rows(Z + 1).Cells(0).Value = CDbl(WallDims(0)) / 100 - Settings.RecubrimientoMurosTXT.Value - BarD / 200
                            I_DIAG.RDataGrid.Rows(Z + 1).Cells(1).Value = CDbl(WallDims(1)) / 200 - factor / 2 + RingOffset + (RingIndex - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(Z + 1).Cells(2).Value = Math.Round(Math.PI / 4 * BarD ^ 2, 3)

                        Else
                            I_DIAG.RDataGrid.Rows(Z).Cells(0).Value = CDbl(WallDims(0)) / 200
                            I_DIAG.RDataGrid.Rows(Z).Cells(1).Value = CDbl(WallDims(1)) / 200 - factor / 2 + RingOffset + (RingIndex - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(Z).Cells(2).Value = Math.Round(Math.PI / 4 * BarD ^ 2, 3)

                        End If
                    End If

                    ' Z moves past the one or two rows just written, so the next ring fills the
                    ' next new rows.
                    If ZoneLegs = 2 Then
                        Z = Z + 2
                    Else
                        Z = Z + 1
                    End If
                Next
            End If


            '================================================================
            '= 8.-Dibuja la superficie de interacción
            '================================================================
            I_DIAG.DiagramaAutomatico()


            '================================================================
            '= 9.-Encuentra el área de refuerzo de cortante por confinamiento y jaula, se necesita para caclular las deformaciones
            '================================================================


            If (Av_Vertical(1, ColumnIndex) = "") Then
                ' Only elements 1 to 3 of the result are used. Element 1 is compared with 10 and
                ' stored as the zone value; elements 2 and 3 are Settings.DG rows whose cell 2 is
                ' read.
                ShearAs = GetColShearAs(highcell, 1)
            Else
                ShearAs = GetWallConfineAs(highcell, 1)
            End If

            rebarshearg1 = New Double(1) {}
            peraspratios = New Double(1) {}
            '================================================================
            '= 11.-Define las propiedades de la zona confinada
            '================================================================
            'DEFINE LOS ATRIBUTOS DE LA ZONA CONFINADA (si existiera)
            '================================================================
            If tmcol(tmp) = "Concrete Rectangular" Then

                SectionDims = Split(sbealCol(tmp), "x")
                infodiagrama(9) = SectionDims(0) / 100
                infodiagrama(10) = SectionDims(1) / 100
                ' Mp_com is the product of the raw section dimensions, before the division by 100.
                ' It is the denominator of the steel ratio stored in column 10.
                Mp_com = SectionDims(0) * SectionDims(1)
                If tmcol1(0) <> "" Then

                    ' Each confined zone is a list of x,y vertex pairs, and its bounding box is
                    ' built from them. The ±999 starting values make the first pair set both the
                    ' minimum and the maximum.
                    For ii = 0 To UBound(tmcol1)
                        ZoneCoords = Split(tmcol1(ii), ",")

                        rebarshearg1 = New Double(1) {}
                        peraspratios = New Double(1) {}
                        rebarshearg1(0) = 999
                        rebarshearg1(1) = -999
                        peraspratios(0) = 999
                        peraspratios(1) = -999
                        TopCount = 0
                        BotCount = 0

                        For jj = 0 To UBound(ZoneCoords) Step 2
                            If ZoneCoords(jj) < rebarshearg1(0) Then rebarshearg1(0) = ZoneCoords(jj)
                            If ZoneCoords(jj + 1) < peraspratios(0) Then peraspratios(0) = ZoneCoords(jj + 1)
                            If ZoneCoords(jj) > rebarshearg1(1) Then rebarshearg1(1) = ZoneCoords(jj)
                            If ZoneCoords(jj + 1) > peraspratios(1) Then peraspratios(1) = ZoneCoords(jj + 1)
                        Next

                        TopBars = Split(bmcol1(tmp), ",")
                        BottomBars = Split(tmcol2(tmp), ",")
                        ' Bars are stored as four values, two ends in x and y. A bar counts for
                        ' the zone when the midpoint of its ends lies strictly inside the box, so
                        ' a bar on the edge is not counted.
                        If TopBars(0) <> Nothing Then
                            For jj = 0 To UBound(TopBars) Step 4
                                If (CDbl(TopBars(jj)) + CDbl(TopBars(jj + 2))) / 2 > rebarshearg1(0) And (CDbl(TopBars(jj)) + CDbl(TopBars(jj + 2))) / 2 < rebarshearg1(1) Then
                                    If (CDbl(TopBars(jj + 1)) + CDbl(TopBars(jj + 3))) / 2 > peraspratios(0) And (CDbl(TopBars(jj + 1)) + CDbl(TopBars(jj + 3))) / 2 < peraspratios(1) Then
                                        TopCount = TopCount + 1
                                    End If
                                End If
                            Next
                        End If
                        If BottomBars(0) <> Nothing Then
                            For jj = 0 To UBound(BottomBars) Step 4
                                If (CDbl(BottomBars(jj)) + CDbl(BottomBars(jj + 2))) / 2 > rebarshearg1(0) And (CDbl(BottomBars(jj)) + CDbl(BottomBars(jj + 2))) / 2 < rebarshearg1(1) Then
                                    If (CDbl(BottomBars(jj + 1)) + CDbl(BottomBars(jj + 3))) / 2 > peraspratios(0) And (CDbl(BottomBars(jj + 1)) + CDbl(BottomBars(jj + 3))) / 2 < peraspratios(1) Then
                                        BotCount = BotCount + 1
                                    End If
                                End If
                            Next
                        End If

                        ' A zone is written only when ShearAs(1) is below 10; otherwise row ii
                        ' keeps its previous contents. The box is widened by 0.04 on each axis.
                        ' The 0.0001 added to the ratio keeps it above zero even when the rounding
                        ' gives 0.
                        If ShearAs(1) < 10 Then
                            ZonasConfinadas(ii, 0) = "Zona " & ii + 1
                            ZonasConfinadas(ii, 1) = True
                            ZonasConfinadas(ii, 2) = rebarshearg1(1) - rebarshearg1(0) + 0.04
                            ZonasConfinadas(ii, 3) = peraspratios(1) - peraspratios(0) + 0.04

                            ZonasConfinadas(ii, 4) = ShearAs(1)
                            ZonasConfinadas(ii, 5) = TopCount
                            ZonasConfinadas(ii, 6) = BotCount

                            ZonasConfinadas(ii, 7) = Settings.DG.Rows(ShearAs(2)).Cells(2).Value
                            ZonasConfinadas(ii, 8) = Settings.DG.Rows(ShearAs(3)).Cells(2).Value
                            ZonasConfinadas(ii, 10) = Math.Round(avv / Mp_com, 4) + 0.0001

                            ZonasConfinadas(ii, 11) = False
                            ZC_Drawn(ii + 1, 0) = ZonasConfinadas(ii, 0)
                            ZC_Drawn(ii + 1, 1) = ZonasConfinadas(ii, 1)
                            ' ZC_Drawn rows are one ahead of ZonasConfinadas rows. Zone centres
                            ' are shifted like the wall bars.
                            ZC_Drawn(ii + 1, 2) = (rebarshearg1(1) + rebarshearg1(0)) / 2 - WallOffsetX + BarAreajkG / 2
                            ZC_Drawn(ii + 1, 3) = (peraspratios(1) + peraspratios(0)) / 2 - WallOffsetY + BarAreajkW / 2
                            ZC_Drawn(ii + 1, 4) = ZonasConfinadas(ii, 2)
                            ZC_Drawn(ii + 1, 5) = ZonasConfinadas(ii, 3)

                        End If
                    Next
                Else
                    ' With no zones defined, the whole section less twice the cover becomes zone
                    ' 1. Its bar counts come directly from bmcol.
                    If ShearAs(1) < 10 Then
                        ZonasConfinadas(0, 0) = "Zona 1"
                        ZonasConfinadas(0, 1) = True
                        ZonasConfinadas(0, 2) = infodiagrama(9) - Settings.RecubrimientoTXT.Text * 2
                        ZonasConfinadas(0, 3) = infodiagrama(10) - Settings.RecubrimientoTXT.Text * 2
                        ZonasConfinadas(0, 4) = ShearAs(1)
                        ZonasConfinadas(0, 5) = bmcol(0)
                        ZonasConfinadas(0, 6) = bmcol(1)
                        ZonasConfinadas(0, 7) = Settings.DG.Rows(ShearAs(2)).Cells(2).Value
                        ZonasConfinadas(0, 8) = Settings.DG.Rows(ShearAs(3)).Cells(2).Value
                        ZonasConfinadas(0, 10) = Math.Round(avv / Mp_com, 4) + 0.0001 'REINFORCEMENT
                        ZonasConfinadas(0, 11) = False
                        ZC_Drawn(1, 0) = ZonasConfinadas(0, 0)
                        ZC_Drawn(1, 1) = ZonasConfinadas(0, 1)
                        ZC_Drawn(1, 2) = infodiagrama(9) / 2
                        ZC_Drawn(1, 3) = infodiagrama(10) / 2
                        ZC_Drawn(1, 4) = ZonasConfinadas(0, 2)
                        ZC_Drawn(1, 5) = ZonasConfinadas(0, 3)

                    End If

                End If
                ' The handlers run only after the zone tables are filled. BuildMander runs once
                ' per entry, with each entry of ZonasConfinadasCB selected in turn, and the zones
                ' are then saved and accepted.
                SeccionesPredeterminadas.Rectangular_section_Click(Nothing, Nothing)
                DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
                DIMateriales.BuildSteelGraph()
                For i = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                    DIMateriales.ZonasConfinadasCB.SelectedIndex = i
                    DIMateriales.BuildMander()
                Next
                DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
                DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)

            ElseIf tmcol(tmp) = "Concrete Circle" Then

                If BarLimits(1) > BarLimits(2) Then BarLimits(2) = BarLimits(1)
                ' Circular sections store the diameter after "ɸ". Both section sizes get the
                ' diameter, and Mp_com is the circle area in raw units.
                SectionDims = Split(sbealCol(tmp), "ɸ")
                infodiagrama(9) = SectionDims(1) / 100
                infodiagrama(10) = SectionDims(1) / 100
                Mp_com = Math.PI / 4 * SectionDims(1) ^ 2

                If ShearAs(1) < 10 Then

                    ZonasConfinadas(0, 0) = "Zona 1"
                    ZonasConfinadas(0, 1) = False
                    ZonasConfinadas(0, 2) = infodiagrama(9) - Settings.RecubrimientoTXT.Text * 2
                    ZonasConfinadas(0, 3) = infodiagrama(9) - Settings.RecubrimientoTXT.Text * 2
                    ZonasConfinadas(0, 4) = ShearAs(1)
                    ' Val turns a missing or non-numeric count into 0, so the sum still succeeds.
                    ZonasConfinadas(0, 5) = Val(bmcol(0)) + Val(bmcol(1))
                    ZonasConfinadas(0, 6) = 0
                    ZonasConfinadas(0, 7) = Settings.DG.Rows(ShearAs(2)).Cells(2).Value
                    ZonasConfinadas(0, 8) = Settings.DG.Rows(ShearAs(3)).Cells(2).Value
                    ZonasConfinadas(0, 10) = Math.Round(avv / Mp_com, 4) + 0.0001 'REINFORCEMENT
                    ZonasConfinadas(0, 11) = False
                    ZC_Drawn(1, 0) = ZonasConfinadas(0, 0)
                    ZC_Drawn(1, 1) = ZonasConfinadas(0, 1)
                    ZC_Drawn(1, 2) = infodiagrama(9) / 2
                    ZC_Drawn(1, 3) = infodiagrama(10) / 2
                    ZC_Drawn(1, 4) = ZonasConfinadas(0, 2)
                    ZC_Drawn(1, 5) = ZonasConfinadas(0, 3)

                End If
                SeccionesPredeterminadas.Circular_section_Click(Nothing, Nothing)
                DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
                DIMateriales.BuildSteelGraph()
                For i = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                    DIMateriales.ZonasConfinadasCB.SelectedIndex = i
                    DIMateriales.BuildMander()
                Next
                DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
                DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)

            Else
                Z = 0
                ' tmcolk1 holds polygon vertices as x,y pairs, giving one grid row for each pair.
                CoordenadasDI.CoordenadasDG.RowCount = (UBound(tmcolk1) + 1) / 2

                ' Fewer than six values means fewer than three vertices. The section editor is
                ' opened and the method returns.
                If UBound(tmcolk1) < 5 Then
                    MsgBox("La sección no se ha definido. Las secciones personalizadas deben construirse en el editor de secciones", MsgBoxStyle.Exclamation, "Sección sin definir")
                    SeccionElementoVertical.Show()
                    Exit Sub
                End If

                For i = 0 To UBound(tmcolk1) - 1 Step 2
                    CoordenadasDI.CoordenadasDG.Rows(Z).Cells(0).Value = Z + 1
                    CoordenadasDI.CoordenadasDG.Rows(Z).Cells(1).Value = tmcolk1(i)
                    CoordenadasDI.CoordenadasDG.Rows(Z).Cells(2).Value = tmcolk1(i + 1)
                    Z = Z + 1
                Next
                CoordenadasDI.Aceptar_Click(Nothing, EventArgs.Empty)


                If tmcol1(0) <> "" Then
                    For ii = 0 To UBound(tmcol1)
                        ZoneCoords = Split(tmcol1(ii), ",")

                        rebarshearg1 = New Double(1) {}
                        peraspratios = New Double(1) {}
                        rebarshearg1(0) = 999
                        rebarshearg1(1) = -999
                        peraspratios(0) = 999
                        peraspratios(1) = -999
                        TopCount = 0
                        BotCount = 0
                        For jj = 0 To UBound(ZoneCoords) Step 2
                            If ZoneCoords(jj) < rebarshearg1(0) Then rebarshearg1(0) = ZoneCoords(jj)
                            If ZoneCoords(jj + 1) < peraspratios(0) Then peraspratios(0) = ZoneCoords(jj + 1)
                            If ZoneCoords(jj) > rebarshearg1(1) Then rebarshearg1(1) = ZoneCoords(jj)
                            If ZoneCoords(jj + 1) > peraspratios(1) Then peraspratios(1) = ZoneCoords(jj + 1)
                        Next

                        TopBars = Split(bmcol1(tmp), ",")
                        BottomBars = Split(tmcol2(tmp), ",")
                        If TopBars(0) <> Nothing Then
                            For jj = 0 To UBound(TopBars) Step 4
                                If (CDbl(TopBars(jj)) + CDbl(TopBars(jj + 2))) / 2 > rebarshearg1(0) And (CDbl(TopBars(jj)) + CDbl(TopBars(jj + 2))) / 2 < rebarshearg1(1) Then
                                    If (CDbl(TopBars(jj + 1)) + CDbl(TopBars(jj + 3))) / 2 > peraspratios(0) And (CDbl(TopBars(jj + 1)) + CDbl(TopBars(jj + 3))) / 2 < peraspratios(1) Then
                                        TopCount = TopCount + 1
                                    End If
                                End If
                            Next
                        End If
                        If BottomBars(0) <> Nothing Then
                            For jj = 0 To UBound(BottomBars) Step 4
                                If (CDbl(BottomBars(jj)) + CDbl(BottomBars(jj + 2))) / 2 > rebarshearg1(0) And (CDbl(BottomBars(jj)) + CDbl(BottomBars(jj + 2))) / 2 < rebarshearg1(1) Then
                                    If (CDbl(BottomBars(jj + 1)) + CDbl(BottomBars(jj + 3))) / 2 > peraspratios(0) And (CDbl(BottomBars(jj + 1)) + CDbl(BottomBars(jj + 3))) / 2 < peraspratios(1) Then
                                        BotCount = BotCount + 1
                                    End If
                                End If
                            Next
                        End If

                        ' Centroide2 runs for each zone before the ratio below is formed. The
                        ' ratio divides by Atotal scaled by 1,000,000 instead of Mp_com.
                        Centroide2(1)

                        If ShearAs(1) < 10 Then
                            ZonasConfinadas(ii, 0) = "Zona " & ii + 1
                            ZonasConfinadas(ii, 1) = True
                            ZonasConfinadas(ii, 2) = rebarshearg1(1) - rebarshearg1(0) + 0.04
                            ZonasConfinadas(ii, 3) = peraspratios(1) - peraspratios(0) + 0.04

                            ZonasConfinadas(ii, 4) = ShearAs(1)
                            ZonasConfinadas(ii, 5) = TopCount
                            ZonasConfinadas(ii, 6) = BotCount

                            ZonasConfinadas(ii, 7) = Settings.DG.Rows(ShearAs(2)).Cells(2).Value
                            ZonasConfinadas(ii, 8) = Settings.DG.Rows(ShearAs(3)).Cells(2).Value
                            ZonasConfinadas(ii, 10) = Math.Round(avv / (Atotal * 1000000), 4) + 0.0001
                            ZonasConfinadas(ii, 11) = False

                            ZC_Drawn(ii + 1, 0) = ZonasConfinadas(ii, 0)
                            ZC_Drawn(ii + 1, 1) = ZonasConfinadas(ii, 1)
                            ' Unlike the rectangular case, custom-section zone centres are not
                            ' shifted by the wall offsets.
                            ZC_Drawn(ii + 1, 2) = (rebarshearg1(1) + rebarshearg1(0)) / 2
                            ZC_Drawn(ii + 1, 3) = (peraspratios(1) + peraspratios(0)) / 2
                            ZC_Drawn(ii + 1, 4) = ZonasConfinadas(ii, 2)
                            ZC_Drawn(ii + 1, 5) = ZonasConfinadas(ii, 3)

                        End If

                    Next

                End If
                DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
                DIMateriales.BuildSteelGraph()
                For i = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                    DIMateriales.ZonasConfinadasCB.SelectedIndex = i
                    DIMateriales.BuildMander()
                Next
                DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
                DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)
            End If

            '================================================================
            'Graficar el diagrama de interacción
            I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
            I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)

            '================================================================
            'Define las coordenadas de las cargas de diseño del diagrama de interacción
            If ConfinamientoDialog.DesignBoundary = False Then
                If (Av_Vertical(1, ColumnIndex) = "") Then 'rectangular column
                    If Not Settings.MagnificarMColumnasCB.Checked = True Then
                        PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                    Else
                        If CfOnly = False Then
                            PuntosDiagrama.CheckMinMoments(0)
                        Else
                            PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                        End If
                    End If
                Else
                    If Not Settings.MagnificarMMurosCB.Checked = True Then
                        PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                    Else
                        If CfOnly = False Then
                            PuntosDiagrama.CheckMinMoments(0)
                        Else
                            PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                        End If
                    End If
                End If
            Else
                PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
            End If

            'End section interaction diagram 
            If Designing Then
                ' Design runs size the steel with a different argument for columns and walls.
                If (Av_Vertical(1, ColumnIndex) = "") Then
                    I_DIAG.DesignSection(0.01)
                Else
                    I_DIAG.DesignSection(0.0012)
                End If
            End If
            ' Reached only when no earlier Exit Sub or exception stopped the method.
            CurrentUndoDI = 0

        Catch ex As Exception 'No hay sección para modelar 
            ' Any failure clears the batch flags, so design, check, plastic and report runs do not
            ' continue on a section that could not be built.
            MMlocation = 0
            MsgBox("Error al construir la sección, verifique el refuerzo.", MsgBoxStyle.Exclamation)
            FormularioPpal.Consola.AppendText(ex.Message & vbCrLf)
            PlasticSh = False
            GenerandoMemorias = False
            Designing = False
            DC_Check = False
        End Try

    End Sub
End Module
