' Builds and runs the interaction diagram in the I_DIAG form for one storey cell of the current
' column or wall, where a wall is an element whose Av_Vertical(1, ColumnIndex) is not empty.
' GetInteraction first turns the grid row into a height (eccnty) and a section. It then finds
' which bar types from ColRefuerzoColocadoDG lie at that height and, for walls, adds a distributed
' mesh run, writing bar coordinates and areas into I_DIAG.RDataGrid. When an unreinforced
' rectangular section may be built, it proposes a perimeter layout instead. Demand points per load
' combination go to PuntosDiagrama.Points3DDG, and confined zones go to the shared ZonasConfinadas
' and ZC_Drawn tables. The section and materials forms are then driven through their handlers
' before the diagram is drawn and the points applied, all through module-level state such as
' Av_Vertical, ColumnIndex and the mode flags Designing, DC_Check, PlasticSh and
' GenerandoMemorias.
Partial Module ColumnsModule

    ''' <summary>
    ''' Cellindex is a ColGeomDG row and only odd rows are accepted. Location 0 or 1 picks the end
    ''' of the storey that is checked and the block of demand fields that is read. CfOnly replaces
    ''' the combination points with the axial loads in Cf_Axial. BuildSection allows a bar layout to
    ''' be proposed for an unreinforced rectangular section. A non-zero SectionAs is spread over
    ''' those proposed bars, skips the placed-bar loop and lets the check modes run without placed
    ''' steel. The early exits leave the mode flags as they were; only the Catch clears them.
    ''' </summary>
    Sub GetInteraction(Cellindex As Integer, Location As Integer, CfOnly As Boolean, Cf_Axial As Object, BuildSection As Boolean, SectionAs As Double)

        Dim eccnty, location_z, Db, BarSpacing As Double
        Dim Layers, SecIdx As Integer
        Dim newcoords As String()
        Dim xi As Double
        ' xi maps the odd grid row to an index into the per-storey lists of Av_Vertical, counting
        ' in reverse. With RowCount 9, Cellindex 1 gives -0.5 + 4 - 0.5 = 3 and Cellindex 7 gives
        ' 0. With an odd RowCount and an odd Cellindex the result is a whole number, and it is
        ' used directly as an array index below.
        xi = (-Cellindex) / 2 + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 - 0.5
        ' SinRefuerzo is cleared first so that it is True only after the check-mode exit further
        ' down. The two PuntosDiagrama lists are emptied for this run.
        SinRefuerzo = False
        PuntosDiagrama.Amplificado_M.Clear()
        PuntosDiagrama.CF_COMBO.Clear()
        Try
            ' Only odd rows map to a storey index through xi, so even rows are refused with a
            ' message.
            If Cellindex Mod 2 = 0 Then
                MsgBox("No es posible construir la superficie de interacción aquí", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim vv As Integer, ColDrgridIndex As Integer
            Dim custom_funcl As Object()
            Dim AmpFactor As Double
            Dim ms As Double()
            Dim llaves, URef, CentersX, CentersY As String()
            Dim PosSeccion As String
            Dim Conf_Self_Length, NumBars, MDCD, MDZCD, BLX, BLY As Double

            ' Finds the storey row whose column 2 equals Cellindex. For Location 0, eccnty is set
            ' 0.15 above its start in column 0; for Location 1, it is set 0.15 below its end in
            ' column 3. If no row matches, eccnty keeps its default of 0.
            For w As Integer = 0 To UBound(CoordenadasDeEntrePisos, 1)

                If CoordenadasDeEntrePisos(w, 2) = Cellindex Then
                    If Location = 0 Then
                        eccnty = CoordenadasDeEntrePisos(w, 0) + 0.15
                        Exit For
                    Else
                        eccnty = CoordenadasDeEntrePisos(w, 3) - 0.15
                        Exit For
                    End If
                End If
            Next
            vv = 1
            ColDrgridIndex = 0
            custom_funcl = New Object(7) {}
            ' AmpFactor scales only Points3DDG columns 0 and 1 below, and the two end cases that
            ' follow force it to 1.
            AmpFactor = CDbl(Settings.MomentAmplificationTB.Text)
            ms = New Double(4) {}
            ' Field 8 holds one section name per storey, comma separated, and xi picks this
            ' storey's name.
            llaves = Split(Av_Vertical(8, ColumnIndex), ",")
            PosSeccion = llaves(xi)
            Conf_Self_Length = 0
            URef = Split(Av_Vertical(21, ColumnIndex), ",")
            NumBars = 0
            MDCD = 0
            MDZCD = 0
            CentersX = Split(Av_Vertical(19, ColumnIndex), ",")
            CentersY = Split(Av_Vertical(20, ColumnIndex), ",")
            BLX = 0
            BLY = 0
            ' For the last odd grid row at Location 0, eccnty comes from cell 1 of the final
            ' ColGeomDG row rather than from the storey table, and amplification is switched off.
            If Cellindex = FormularioPpal.ColGeomDG.RowCount - 2 And Location = 0 Then
                eccnty = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0) + 0.15
                AmpFactor = 1
            End If

            ' Cellindex 1 at Location 1 is the other end case that runs without amplification.
            If Cellindex = 1 And Location = 1 Then
                AmpFactor = 1
            End If

            llaves = Split(Av_Vertical(9, ColumnIndex), "-")
            For w As Integer = 0 To UBound(llaves, 1)
                ' Replaces the section name with its position in field 9. If the name is absent,
                ' PosSeccion keeps the text, and the lookups below throw into the Catch unless that
                ' text is numeric.
                If PosSeccion = llaves(w) Then
                    PosSeccion = w
                    Exit For
                End If
            Next
            Dim WCombo, mp, Mo, vh, Cm, d1, LRef, TRef As String()
            ' Fields 11 to 18 each hold one entry per section, separated by "-", in the order of
            ' the names in field 9, so PosSeccion indexes all of them. After the splits below, mp
            ' is a comma list of x,y pairs, Mo is a "_" list of zone outlines, Cm is a comma list
            ' whose first two values are stored as zone counts, and d1 is a comma list of bar
            ' triples x, y, typology.
            WCombo = Split(Av_Vertical(11, ColumnIndex), "-")
            mp = Split(Av_Vertical(12, ColumnIndex), "-")
            Mo = Split(Av_Vertical(13, ColumnIndex), "-")
            vh = Split(Av_Vertical(14, ColumnIndex), "-")
            Cm = Split(Av_Vertical(15, ColumnIndex), "-")
            d1 = Split(Av_Vertical(16, ColumnIndex), "-")
            LRef = Split(Av_Vertical(17, ColumnIndex), "-")
            TRef = Split(Av_Vertical(18, ColumnIndex), "-")
            mp = Split(mp(PosSeccion), ",")
            Mo = Split(Mo(PosSeccion), "_")
            Cm = Split(Cm(PosSeccion), ",")
            d1 = Split(d1(PosSeccion), ",")
            ' infodiagrama is recreated with 11 slots on every call, and this method fills slots
            ' 1, 2, 9 and 10.
            infodiagrama = New Object(10) {}

            'Lee el refuerzo de la sección
            Dim tips As Double() = New Double(MaxNumTipCol) {}
            ' tips maps a typology number to the Settings.DG row of the bar placed at eccnty. The
            ' value 99 marks a typology with no bar at this height, and later steps either skip it
            ' or replace it.
            For i As Integer = 0 To UBound(tips, 1)
                tips(i) = 99
            Next

            ' Each placed-bar row covers a height range from cell 3 / IDUnitsConv(0) up to that
            ' start plus cell 2 / IDUnitsConv(8), shortened by the Settings.DG column 5 value for
            ' each end marked "90". Only rows whose range contains eccnty register their bar type
            ' (cell 1) under typology cell 6. They also add Settings.DG column 2 times the count
            ' in cell 0 to Conf_Self_Length. A later row with the same typology overwrites tips,
            ' but both rows add to the sum.
            For i As Integer = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                Dim hc_x As Double

                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    hc_x = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                Else
                    hc_x = 0
                End If

                Dim hc_y As Double
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    hc_y = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                Else
                    hc_y = 0
                End If

                If eccnty >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) And eccnty <= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8)) - hc_x - hc_y Then
                    tips(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(6).Value) = FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value
                    Conf_Self_Length += (Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(2).Value * FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(0).Value())
                End If
            Next

            ' Wall branch: the first storey whose range contains the rounded eccnty, with 0.1 of
            ' slack at each end, supplies the centre offsets BLX/BLY, its mesh entry from field 21
            ' and the section index SecIdx. If no storey matches, MDCD, MDZCD and NumBars stay 0.
            If Av_Vertical(1, ColumnIndex) <> "" Then

                ' Fields 8 and 9 are read again here so that the storey's section name can be
                ' matched to its position, which becomes SecIdx.
                Dim StoreySections As String() = Split(Av_Vertical(8, ColumnIndex), ",")
                Dim vertasc As String() = Split(Av_Vertical(9, ColumnIndex), "-")
                Dim vertasd, wallbar As String()

                Dim FromRefDBArray As String() = Split(Av_Vertical(13, ColumnIndex), "-")
                For w As Integer = 0 To UBound(CoordenadasDeEntrePisos, 1)
                    If CoordenadasDeEntrePisos(w, 0) - 0.1 < Math.Round(eccnty, 3) And CoordenadasDeEntrePisos(w, 3) + 0.1 > Math.Round(eccnty, 3) Then
                        BLX = CentersX(w)
                        BLY = CentersY(w)
                        ' URef may have fewer entries than the storey table, and a missing entry
                        ' gives an empty list that skips the mesh.
                        vertasd = Split(If(w <= UBound(URef), URef(w), ""), "_")
                        For reed As Integer = 0 To UBound(vertasc, 1)
                            If StoreySections(w) = vertasc(reed) Then
                                SecIdx = reed
                                Exit For
                            End If
                        Next
                        ''Determina cuál es el height del pier para construirlo
                        newcoords = Split(Av_Vertical(14, ColumnIndex), "-")
                        ' Field 14 at SecIdx holds two dimensions separated by "x". Divided by 100
                        ' they become MDCD and MDZCD, the half-offsets later added to wall bar and
                        ' zone coordinates.
                        newcoords = Split(newcoords(SecIdx), "x")
                        MDCD = CDbl(newcoords(0)) / 100
                        MDZCD = CDbl(newcoords(1)) / 100

                        ''Define la correspondiente armadura longitudinal del elemento muro para calcular el aporte del acero a la resistencia
                        If vertasd(0) <> "" And UBound(vertasd, 1) = 2 Then

                            ' Reached only when the mesh entry has exactly three "_" parts and a
                            ' non-empty first part. The first part is the layer count and the
                            ' third is the Mallas column used below.
                            FromRefDBArray = Split(Av_Vertical(13, ColumnIndex), "-")

                            FromRefDBArray = Split(FromRefDBArray(SecIdx), "_")
                            Dim cover_x, cover_y, sum_x, sum_y As Double
                            sum_x = 0
                            sum_y = 0
                            cover_x = 0
                            cover_y = 0

                            ' Mesh bars are counted only when URef has exactly one entry per
                            ' storey row.
                            If UBound(CoordenadasDeEntrePisos, 1) = UBound(URef, 1) Then

                                ' Each "_" item of field 13 at SecIdx is a comma list whose items
                                ' 0 and 2 give an x extent and items 3 and 5 a y extent. The loop
                                ' stops at the first empty item.
                                For as1 As Integer = 0 To UBound(FromRefDBArray, 1)
                                    wallbar = Split(FromRefDBArray(as1), ",")

                                    If wallbar(0) = "" Then Exit For
                                    sum_x += Math.Abs(wallbar(2) - wallbar(0))
                                    sum_y += Math.Abs(wallbar(5) - wallbar(3))
                                    If Math.Abs(wallbar(2) - wallbar(0)) > cover_x Then cover_x = Math.Abs(wallbar(2) - wallbar(0))
                                    If Math.Abs(wallbar(5) - wallbar(3)) > cover_y Then cover_y = Math.Abs(wallbar(5) - wallbar(3))
                                Next

                                ' Every span is an absolute value, so the running sum is never
                                ' below the largest single span. After these two checks, cover_x
                                ' and cover_y therefore hold the sums.
                                If sum_y > cover_y Then cover_y = sum_y
                                If sum_x > cover_x Then cover_x = sum_x

                                ' location_z is the length left for mesh bars along the longer
                                ' dimension. It is that side / 100, minus two wall covers, minus
                                ' the summed spans, and a further 0.2 is taken off when any span
                                ' exists.
                                If CDbl(newcoords(0)) > CDbl(newcoords(1)) Then
                                    location_z = CDbl(newcoords(0)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2 - cover_x
                                    If cover_x > 0 Then location_z -= 0.2
                                Else
                                    location_z = CDbl(newcoords(1)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2 - cover_y
                                    If cover_y > 0 Then location_z -= 0.2
                                End If

                                NumBars = 0
                                Layers = CInt(vertasd(0))
                                ' Db is Mallas row 1 divided by 10 and rounded to two places, and
                                ' BarSpacing is Mallas row 3, both taken at the column named by
                                ' the third mesh part.
                                Db = Math.Round(Mallas(1, CInt(vertasd(2))) / 10, 2)
                                BarSpacing = Mallas(3, CInt(vertasd(2)))

                                ' Mesh bars are placed only when at least 0.35 remains. Math.Round
                                ' rounds ties to even: with location_z 1.3 and spacing 0.2, 1.25 /
                                ' 0.2 + 1 - 0.5 = 6.75, which gives 7 bars.
                                If location_z >= 0.35 Then
                                    NumBars = ((location_z - 0.05) / Mallas(3, CInt(vertasd(2)))) + 1 - 0.5
                                    NumBars = Math.Round(NumBars, 0)

                                End If

                                ' Adds the mesh steel as NumBars circles of diameter Db per layer.
                                ' When NumBars is 0 this adds nothing.
                                Conf_Self_Length += (NumBars * Math.PI / 4 * (Db ^ 2) * Layers)

                                ' Mander(14) is derived from the wire yield in Mander(13) by the
                                ' fixed ratio 540/490. Both shared slots are set only when a mesh
                                ' entry is processed.
                                Interaction_diagram_code.Mander(13) = Settings.FyWire.Value
                                Interaction_diagram_code.Mander(14) = Interaction_diagram_code.Mander(13) * 540 / 490

                            End If
                        End If
                        Exit For
                    End If
                Next
            End If

            ' In design mode, every typology from 1 upward with no bar at this height gets bar
            ' type 3, so the bar loop writes every bar; index 0 stays at 99. In the check modes, a
            ' section with no placed steel and no SectionAs is flagged through DCglobal 99 and
            ' SinRefuerzo, and abandoned before any form is shown.
            If Designing = True Then
                For k As Integer = 1 To UBound(tips)
                    If tips(k) = 99 Then tips(k) = 3
                Next
            ElseIf DC_Check = True Or PlasticSh = True Then
                If Conf_Self_Length = 0 And SectionAs = 0 Then
                    FormularioPpal.Consola.AppendText("Sin refuerzo" & vbCrLf)
                    Interaction_diagram_code.DCglobal = 99
                    SinRefuerzo = True
                    Exit Sub
                End If
            End If
            vv = 0
            ' FromColSection is cleared before any section handler below runs.
            CoordenadasDI.FromColSection = False

            ' I_DIAG is shown minimized whenever any of the four mode flags is set. RDataGrid is
            ' then emptied so the bar rows written below start at row 0.
            If Designing Then
                I_DIAG.WindowState = FormWindowState.Minimized
            End If
            If PlasticSh Then
                I_DIAG.WindowState = FormWindowState.Minimized
            End If
            If DC_Check Then
                I_DIAG.WindowState = FormWindowState.Minimized
            End If
            If GenerandoMemorias Then
                I_DIAG.WindowState = FormWindowState.Minimized
            End If

            I_DIAG.Show()
            I_DIAG.RDataGrid.RowCount = 0
            I_DIAG.MSpeed.Checked = True
            ' HSpeed replaces MSpeed in design, plastic and check modes, but not when only
            ' GenerandoMemorias is set.
            If Designing = True Or PlasticSh = True Or DC_Check = True Then
                I_DIAG.HSpeed.Checked = True
            End If
            ' Points3DDG is cleared before the combination rows for this storey are written.
            PuntosDiagrama.Points3DDG.RowCount = 1
            PuntosDiagrama.Points3DDG.Rows.Clear()
            Dim vertasf As String()
            ' Demand fields come in blocks of seven per Location, starting at 40, or at 58 when
            ' FromGroup is set. Offsets 0, 4, 5, 1, 2 and 3 give the six lists read here. Each
            ' field is split by "_" per storey and indexed by xi, then split by "," per
            ' combination. For example, Location 1 without a group reads VL_LOC_B from field 47.
            If FromGroup = False Then
                vertasf = Split(Av_Vertical(40 + 7 * Location, ColumnIndex), "_")
            Else
                vertasf = Split(Av_Vertical(58 + 7 * Location, ColumnIndex), "_")
            End If
            Dim VL_LOC_B = Split(vertasf(xi), ",")
            If FromGroup = False Then
                vertasf = Split(Av_Vertical(44 + 7 * Location, ColumnIndex), "_")
            Else
                vertasf = Split(Av_Vertical(62 + 7 * Location, ColumnIndex), "_")
            End If
            Dim VX_LOC_B = Split(vertasf(xi), ",")
            If FromGroup = False Then
                vertasf = Split(Av_Vertical(45 + 7 * Location, ColumnIndex), "_")
            Else
                vertasf = Split(Av_Vertical(63 + 7 * Location, ColumnIndex), "_")
            End If
            Dim VY_LOC_B = Split(vertasf(xi), ",")
            If FromGroup = False Then
                vertasf = Split(Av_Vertical(41 + 7 * Location, ColumnIndex), "_")
            Else
                vertasf = Split(Av_Vertical(59 + 7 * Location, ColumnIndex), "_")
            End If
            Dim VXm_L_B = Split(vertasf(xi), ",")
            If FromGroup = False Then
                vertasf = Split(Av_Vertical(42 + 7 * Location, ColumnIndex), "_")
            Else
                vertasf = Split(Av_Vertical(60 + 7 * Location, ColumnIndex), "_")
            End If
            Dim VYm_L_B = Split(vertasf(xi), ",")
            If FromGroup = False Then
                vertasf = Split(Av_Vertical(43 + 7 * Location, ColumnIndex), "_")
            Else
                vertasf = Split(Av_Vertical(61 + 7 * Location, ColumnIndex), "_")
            End If
            Dim VZm_L_B = Split(vertasf(xi), ",")

            ' In VB an empty string compares equal to Nothing, so an empty axial list writes no
            ' points. Each combination becomes one row: columns 0 and 1 are VX and VY amplified
            ' and multiplied by IDUnitsConv(4); columns 2 to 4 are VL, VXm and VYm multiplied by
            ' IDUnitsConv(3).
            If VL_LOC_B(0) <> Nothing And CfOnly = False Then
                PuntosDiagrama.Points3DDG.RowCount = UBound(VL_LOC_B, 1) + 1
                Dim indexR As Integer = 0
                For i As Integer = 0 To UBound(VL_LOC_B, 1)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(0).Value = VX_LOC_B(i) * AmpFactor * IDUnitsConv(4)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(1).Value = VY_LOC_B(i) * AmpFactor * IDUnitsConv(4)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(2).Value = VL_LOC_B(i) * IDUnitsConv(3)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(3).Value = VXm_L_B(i) * IDUnitsConv(3)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(4).Value = VYm_L_B(i) * IDUnitsConv(3)

                    If Av_Vertical(1, ColumnIndex) <> "" Then

                        ' Combinations flagged 1 in the wall or column UnusedCombo list are kept
                        ' as zeroed rows, so row positions still follow combination order. indexR
                        ' wraps to 0 when that list is shorter than the number of combinations.
                        If indexR > UBound(EQ_Select.UnusedCombo_Muro, 1) Then indexR = 0

                        If EQ_Select.UnusedCombo_Muro(indexR) = 1 Then

                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(0).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(1).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(2).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(3).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(4).Value = 0
                        End If
                    Else
                        If indexR > UBound(EQ_Select.UnusedCombo_Col, 1) Then indexR = 0

                        If EQ_Select.UnusedCombo_Col(indexR) = 1 Then

                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(0).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(1).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(2).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(3).Value = 0
                            PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(4).Value = 0
                        End If
                    End If

                    indexR += 1
                    ColDrgridIndex += 1
                Next
            ElseIf CfOnly = True Then
                PuntosDiagrama.Points3DDG.RowCount = 2
                For mm As Integer = 0 To UBound(Cf_Axial)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(0).Value = 0
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(1).Value = 0
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(2).Value = Cf_Axial(mm) * IDUnitsConv(3)
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(3).Value = 0
                    PuntosDiagrama.Points3DDG.Rows(ColDrgridIndex).Cells(4).Value = 0
                    ColDrgridIndex += 1
                Next
            End If

            ' infodiagrama(1) is cell 2 of this storey row divided by IDUnitsConv(5).
            ' infodiagrama(2) is the steel yield, multiplied by 1.25 when CB_DES is checked in
            ' plastic mode.
            infodiagrama(1) = CDbl(FormularioPpal.ColGeomDG.Rows(Cellindex).Cells(2).Value / IDUnitsConv(5))
            infodiagrama(2) = CDbl(Settings.FyTB.Value)

            If Settings.CB_DES.Checked = True Then
                If PlasticSh Then
                    infodiagrama(2) = CDbl(Settings.FyTB.Value) * 1.25
                End If
            End If

            ' This path is taken only when d1 holds a single empty entry and no mesh bars were
            ' counted. A rectangular section with BuildSection set gets a generated perimeter
            ' layout; any other case stops with a message.
            If UBound(d1, 1) = 0 And d1(0) = Nothing And NumBars = 0 Then
                If BuildSection = True And WCombo(PosSeccion) = "Concrete Rectangular" Then


                    Dim cv = Split(vh(PosSeccion), "x")
                    Dim sectray(6) As Double
                    Dim dx As Double
                    Dim dy As Double
                    Dim BarrasPerimetro As Integer
                    Dim LayoutIdx As Integer = 0
                    ' sectray(1) and (2) are the distances between the outer bar lines in x and y:
                    ' the side/100 minus two covers minus two stirrup-to-bar distances. (3) and
                    ' (4) are half sides. (5) and (6) are the bar counts along y and x, one per 22
                    ' of side rounded to whole bars, and at least 2.
                    sectray(1) = CDbl(cv(0)) / 100 - CDbl(Settings.RecubrimientoMurosTXT.Value * 2) - CDbl(Settings.EstriboABarraUD.Value * 2)
                    sectray(2) = CDbl(cv(1)) / 100 - CDbl(Settings.RecubrimientoMurosTXT.Value * 2) - CDbl(Settings.EstriboABarraUD.Value * 2)
                    sectray(3) = CDbl(cv(0)) / 200
                    sectray(4) = CDbl(cv(1)) / 200
                    sectray(5) = Math.Round(CDbl(cv(1)) / 22)
                    sectray(6) = Math.Round(CDbl(cv(0)) / 22)
                    If sectray(5) < 2 Then sectray(5) = 2
                    If sectray(6) < 2 Then sectray(6) = 2
                    ' BarrasPerimetro counts the perimeter bars: two per bar row along y, plus two per
                    ' interior position along x. For a 50x60 section, 2.27 and 2.73 round to
                    ' sectray(6) = 2 and sectray(5) = 3, so there are 6 bars, and the spacings
                    ' below divide by the same whole counts. The loops fill exactly BarrasPerimetro*3 layout
                    ' entries.
                    BarrasPerimetro = CInt(sectray(5)) * 2
                    If sectray(6) > 2 Then BarrasPerimetro = CInt(sectray(5)) * 2 + (CInt(sectray(6)) - 2) * 2
                    Dim As_Av As Double
                    ' With SectionAs 0, every proposed bar takes the area in Settings.DG row 2,
                    ' column 2. Otherwise SectionAs is split evenly, so 30 over 6 bars gives 5 per
                    ' bar.
                    If SectionAs = 0 Then
                        As_Av = Settings.DG.Rows(2).Cells(2).Value
                    Else
                        As_Av = Math.Round(SectionAs / BarrasPerimetro, 2)
                    End If

                    ' Worked example for a 50x60 section with cover 0.04 and stirrup distance
                    ' 0.01: sectray(1) = 0.40 and sectray(2) = 0.50, so dx = 0.40 / 1 = 0.40 and
                    ' dy = 0.50 / 2 = 0.25. Then ledgedist = 0.25 - 0.20 = 0.05 and belowdist =
                    ' 0.30 - 0.25 = 0.05, which centres the bar block. Both divisors are at least
                    ' 1 because the counts were raised to 2.
                    dy = (sectray(2) / (sectray(5) - 1))
                    dx = (sectray(1) / (sectray(6) - 1))
                    Dim ledgedist = sectray(3) - sectray(1) / 2
                    Dim belowdist = sectray(4) - sectray(2) / 2

                    ' AutoReBarLayout holds x, y and area for each proposed bar, in the same order
                    ' as the rows added to RDataGrid.
                    ReDim ConfinamientoDialog.AutoReBarLayout(BarrasPerimetro * 3 - 1)

                    ' First loop: places a bar on the left and on the right bar line at each of
                    ' the sectray(5) heights. In the example these heights are y = 0.05, 0.30 and
                    ' 0.55.
                    For i As Integer = 1 To sectray(5)
                        I_DIAG.RDataGrid.RowCount += 2
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(0).Value = Math.Round(ledgedist, 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(1).Value = Math.Round(belowdist + dy * (i - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(2).Value = As_Av
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(0).Value = Math.Round(ledgedist + sectray(1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(1).Value = Math.Round(belowdist + dy * (i - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(2).Value = As_Av

                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx) = Math.Round(ledgedist, 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 1) = Math.Round(belowdist + dy * (i - 1), 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 2) = As_Av

                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 3) = Math.Round(ledgedist + sectray(1), 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 4) = Math.Round(belowdist + dy * (i - 1), 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 5) = As_Av
                        LayoutIdx += 6
                    Next
                    ' Second loop: places bars on the bottom and top bar lines at each interior x
                    ' position. It runs zero times when sectray(6) is 2.
                    For i As Integer = 2 To CInt(sectray(6)) - 1

                        I_DIAG.RDataGrid.RowCount += 2
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(0).Value = Math.Round(ledgedist + dx * (i - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(1).Value = Math.Round(belowdist, 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 2).Cells(2).Value = As_Av
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(0).Value = Math.Round(ledgedist + dx * (i - 1), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(1).Value = Math.Round(belowdist + sectray(2), 3)
                        I_DIAG.RDataGrid.Rows(I_DIAG.RDataGrid.RowCount - 1).Cells(2).Value = As_Av
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx) = Math.Round(ledgedist + dx * (i - 1), 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 1) = Math.Round(belowdist, 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 2) = As_Av
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 3) = Math.Round(ledgedist + dx * (i - 1), 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 4) = Math.Round(belowdist + sectray(2), 3)
                        ConfinamientoDialog.AutoReBarLayout(LayoutIdx + 5) = As_Av
                        LayoutIdx += 6
                    Next
                    ' tips is replaced by a two-entry array with typology 1 mapped to bar type 2.
                    ' Because d1 is still empty, the bar loop below adds nothing after the
                    ' proposed rows.
                    ReDim tips(1)
                    tips(1) = 2

                    FormularioPpal.Consola.AppendText("Esta sección no cuenta con refuerzo, se ha propuesto un arreglo para proceder" & vbCrLf)
                Else 'hay que construirla manualmente
                    MsgBox("Esta sección no tiene refuerzo especificado. La ubicación de los refuerzos y ganchos debe definirse en el editor de secciones", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
            vv = 0
            ' d1 holds three values per bar, so 12 values give 4 rows. The rows are sized here
            ' because the loop writes to them by index.
            If UBound(d1, 1) > 0 Then I_DIAG.RDataGrid.RowCount = (UBound(d1, 1) + 1) \ 3
            If SectionAs = 0 Then
                ' Runs only when SectionAs is 0. vv also advances for typologies with no bar at
                ' this height, so such a bar leaves an empty row in its place. A typology beyond
                ' the tips array ends the whole call.
                For i As Integer = 0 To UBound(d1, 1) Step 3 'Coordenadas del refuerzo longitudinal
                    If UBound(d1, 1) = 0 And d1(0) = "" Then
                        Exit For
                        'No se cuenta refuerzo longitudinal
                    End If
                    If CDbl(d1(i + 2)) > UBound(tips, 1) Then
                        MsgBox("El alzado no es consistente con la sección. La tipología " & d1(i + 2) & " no existe en la sección", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    If tips(d1(i + 2)) = 99 Then
                        vv += 1
                        Continue For
                    End If
                    ' Wall bar coordinates are moved by the storey centre BLX/BLY and by half the
                    ' section dimensions MDCD/MDZCD; column coordinates are used as stored.
                    If Av_Vertical(1, ColumnIndex) <> "" Then
                        I_DIAG.RDataGrid.Rows(vv).Cells(0).Value = CDbl(d1(i)) - BLX + MDCD / 2
                        I_DIAG.RDataGrid.Rows(vv).Cells(1).Value = CDbl(d1(i + 1)) - BLY + MDZCD / 2
                    Else
                        I_DIAG.RDataGrid.Rows(vv).Cells(0).Value = d1(i)
                        I_DIAG.RDataGrid.Rows(vv).Cells(1).Value = d1(i + 1)
                    End If
                    I_DIAG.RDataGrid.Rows(vv).Cells(2).Value = Settings.DG.Rows(tips(d1(i + 2))).Cells(2).Value
                    vv += 1
                Next
            End If
            ' Mesh bars are appended after the rows above, continuing from vv. centroid1 is the
            ' margin left at each end of the run: location_z 1.3 with 7 bars at 0.2 gives (1.3 -
            ' 1.2) / 2 = 0.05. Along a side of 150 the bars then run from 0.75 - 0.65 + 0.05 =
            ' 0.15 to 1.35, symmetric about 0.75.
            If NumBars > 1 Then
                Dim centroid1 As Double = (location_z - (NumBars - 1) * BarSpacing) / 2
                For key1 As Double = 1 To NumBars
                    I_DIAG.RDataGrid.Rows.Add()
                    If Layers = 2 Then
                        I_DIAG.RDataGrid.Rows.Add()
                    End If
                    ' The longer section dimension sets the direction of the run. With two layers,
                    ' each position gets a bar near each face, at the wall cover plus Db/200 from
                    ' it; with one layer, a single bar sits at mid-thickness. Each bar's area is
                    ' π/4·Db² rounded to three places.
                    If CDbl(newcoords(0)) > CDbl(newcoords(1)) Then
                        If Layers = 2 Then
                            I_DIAG.RDataGrid.Rows(vv).Cells(0).Value = CDbl(newcoords(0)) / 200 - location_z / 2 + centroid1 + (key1 - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(vv).Cells(1).Value = CDbl(newcoords(1)) / 100 - CDbl(Settings.RecubrimientoMurosTXT.Value) - Db / 200
                            I_DIAG.RDataGrid.Rows(vv).Cells(2).Value = Math.Round(((Math.PI / 4) * (Db ^ 2)), 3)
                            I_DIAG.RDataGrid.Rows(vv + 1).Cells(0).Value = CDbl(newcoords(0)) / 200 - location_z / 2 + centroid1 + (key1 - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(vv + 1).Cells(1).Value = CDbl(Settings.RecubrimientoMurosTXT.Value) + Db / 200
                            I_DIAG.RDataGrid.Rows(vv + 1).Cells(2).Value = Math.Round(((Math.PI / 4) * (Db ^ 2)), 3)
                        Else
                            I_DIAG.RDataGrid.Rows(vv).Cells(0).Value = CDbl(newcoords(0)) / 200 - location_z / 2 + centroid1 + (key1 - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(vv).Cells(1).Value = CDbl(newcoords(1)) / 200
                            I_DIAG.RDataGrid.Rows(vv).Cells(2).Value = Math.Round(((Math.PI / 4) * (Db ^ 2)), 3)
                        End If
                    Else
                        If Layers = 2 Then
                            I_DIAG.RDataGrid.Rows(vv).Cells(0).Value = CDbl(Settings.RecubrimientoMurosTXT.Value) + Db / 200
                            I_DIAG.RDataGrid.Rows(vv).Cells(1).Value = CDbl(newcoords(1)) / 200 - location_z / 2 + centroid1 + (key1 - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(vv).Cells(2).Value = Math.Round(((Math.PI / 4) * (Db ^ 2)), 3)
                            I_DIAG.RDataGrid.Rows(vv + 1).Cells(0).Value = CDbl(newcoords(0)) / 100 - CDbl(Settings.RecubrimientoMurosTXT.Value) - Db / 200
                            I_DIAG.RDataGrid.Rows(vv + 1).Cells(1).Value = CDbl(newcoords(1)) / 200 - location_z / 2 + centroid1 + (key1 - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(vv + 1).Cells(2).Value = Math.Round(((Math.PI / 4) * (Db ^ 2)), 3)
                        Else
                            I_DIAG.RDataGrid.Rows(vv).Cells(0).Value = CDbl(newcoords(0)) / 200
                            I_DIAG.RDataGrid.Rows(vv).Cells(1).Value = CDbl(newcoords(1)) / 200 - location_z / 2 + centroid1 + (key1 - 1) * BarSpacing
                            I_DIAG.RDataGrid.Rows(vv).Cells(2).Value = Math.Round(((Math.PI / 4) * (Db ^ 2)), 3)
                        End If

                    End If
                    If Layers = 2 Then
                        vv += 2
                    Else
                        vv += 1
                    End If
                Next

            End If

            ' DiagramaAutomatico runs once every bar row exists. The routine chosen for columns or
            ' walls returns ms: ms(1) must be below 10 for zones to be recorded, and ms(2) and
            ' ms(3) are Settings.DG rows whose column 2 values are stored in each zone.
            I_DIAG.DiagramaAutomatico()
            If Av_Vertical(1, ColumnIndex) = "" Then
                ms = GetColShearAs(eccnty, 1)
            Else
                ms = GetWallConfineAs(eccnty, 1)
            End If

            Dim Sw_Cent As Double() = New Double(1) {}
            Dim Sh_Cent As Double() = New Double(1) {}
            Dim vc, abeam, aprevbeam As String()
            Dim prev_cov_pos, cov_pos As Integer

            ' Rectangular sections: infodiagrama(9) and (10) are the two sides divided by 100.
            ' AreaBruta is the product of the unscaled sides and is the divisor of the steel ratio
            ' in zone column 10.
            If WCombo(PosSeccion) = "Concrete Rectangular" Then
                Dim q = Split(vh(PosSeccion), "x")
                infodiagrama(9) = CDbl(q(0)) / 100
                infodiagrama(10) = CDbl(q(1)) / 100
                Dim AreaBruta = CDbl(q(0)) * CDbl(q(1))
                If Mo(0) <> "" Then
                    ' Each Mo entry is a zone outline of x,y pairs. Its bounding box starts at
                    ' 999/-999, so the first point sets it.
                    For nd As Integer = 0 To UBound(Mo, 1)
                        vc = Split(Mo(nd), ",")
                        ReDim Sw_Cent(1)
                        ReDim Sh_Cent(1)
                        Sw_Cent(0) = 999
                        Sw_Cent(1) = -999
                        Sh_Cent(0) = 999
                        Sh_Cent(1) = -999
                        prev_cov_pos = 0
                        cov_pos = 0
                        For nn As Integer = 0 To UBound(vc, 1) Step 2
                            If CDbl(vc(nn)) < Sw_Cent(0) Then Sw_Cent(0) = CDbl(vc(nn))
                            If CDbl(vc(nn + 1)) < Sh_Cent(0) Then Sh_Cent(0) = CDbl(vc(nn + 1))
                            If CDbl(vc(nn)) > Sw_Cent(1) Then Sw_Cent(1) = CDbl(vc(nn))
                            If CDbl(vc(nn + 1)) > Sh_Cent(1) Then Sh_Cent(1) = CDbl(vc(nn + 1))
                        Next
                        ' LRef and TRef entries come in groups of four, read as two x,y corners. A
                        ' group counts toward prev_cov_pos or cov_pos when its midpoint lies
                        ' strictly inside the zone box.
                        abeam = Split(LRef(PosSeccion), ",")
                        aprevbeam = Split(TRef(PosSeccion), ",")
                        If abeam(0) <> Nothing Then
                            For i1 As Integer = 0 To UBound(abeam, 1) Step 4 'Leyendo cada elemento confinado
                                If (CDbl(abeam(i1)) + CDbl(abeam(i1 + 2))) / 2 > Sw_Cent(0) And (CDbl(abeam(i1)) + CDbl(abeam(i1 + 2))) / 2 < Sw_Cent(1) Then 'Parte del pier que contiene al elemento
                                    If (CDbl(abeam(i1 + 1)) + CDbl(abeam(i1 + 3))) / 2 > Sh_Cent(0) And (CDbl(abeam(i1 + 1)) + CDbl(abeam(i1 + 3))) / 2 < Sh_Cent(1) Then
                                        prev_cov_pos += 1
                                    End If
                                End If
                            Next
                        End If
                        If aprevbeam(0) <> Nothing Then
                            For i1 As Integer = 0 To UBound(aprevbeam, 1) Step 4 'Leyendo cada elemento confinado
                                If (CDbl(aprevbeam(i1)) + CDbl(aprevbeam(i1 + 2))) / 2 > Sw_Cent(0) And (CDbl(aprevbeam(i1)) + CDbl(aprevbeam(i1 + 2))) / 2 < Sw_Cent(1) Then 'Parte del pier que contiene al elemento
                                    If (CDbl(aprevbeam(i1 + 1)) + CDbl(aprevbeam(i1 + 3))) / 2 > Sh_Cent(0) And (CDbl(aprevbeam(i1 + 1)) + CDbl(aprevbeam(i1 + 3))) / 2 < Sh_Cent(1) Then
                                        cov_pos += 1
                                    End If
                                End If
                            Next
                        End If
                        ' Zone nd is written to ZonasConfinadas row nd and to ZC_Drawn row nd + 1.
                        ' The box is grown by 0.04 and its centre shifted like the wall bars.
                        ' Column 10 is Conf_Self_Length / AreaBruta rounded to four places plus
                        ' 0.0001, so a section with no placed steel still stores 0.0001.
                        If ms(1) < 10 Then 'Sólo grafica con distribución propuesta
                            ZonasConfinadas(nd, 0) = "Zona " & nd + 1
                            ZonasConfinadas(nd, 1) = True
                            ZonasConfinadas(nd, 2) = Sw_Cent(1) - Sw_Cent(0) + 0.04
                            ZonasConfinadas(nd, 3) = Sh_Cent(1) - Sh_Cent(0) + 0.04
                            ZonasConfinadas(nd, 4) = ms(1)
                            ZonasConfinadas(nd, 5) = prev_cov_pos
                            ZonasConfinadas(nd, 6) = cov_pos
                            ZonasConfinadas(nd, 7) = Settings.DG.Rows(ms(2)).Cells(2).Value
                            ZonasConfinadas(nd, 8) = Settings.DG.Rows(ms(3)).Cells(2).Value
                            ZonasConfinadas(nd, 10) = Math.Round(Conf_Self_Length / AreaBruta, 4) + 0.0001
                            ZonasConfinadas(nd, 11) = False
                            ZC_Drawn(nd + 1, 0) = ZonasConfinadas(nd, 0)
                            ZC_Drawn(nd + 1, 1) = ZonasConfinadas(nd, 1)
                            ZC_Drawn(nd + 1, 2) = (Sw_Cent(1) + Sw_Cent(0)) / 2 - BLX + MDCD / 2
                            ZC_Drawn(nd + 1, 3) = (Sh_Cent(1) + Sh_Cent(0)) / 2 - BLY + MDZCD / 2
                            ZC_Drawn(nd + 1, 4) = ZonasConfinadas(nd, 2)
                            ZC_Drawn(nd + 1, 5) = ZonasConfinadas(nd, 3)
                        End If
                    Next
                Else
                    ' Without zone outlines, a single zone covers the section less twice
                    ' RecubrimientoTXT. It is centred at half the sides and takes its two counts
                    ' from Cm.
                    If ms(1) < 10 Then 'Sólo grafica con distribución propuesta
                        ZonasConfinadas(0, 0) = "Zona 1"
                        ZonasConfinadas(0, 1) = True
                        ZonasConfinadas(0, 2) = infodiagrama(9) - CDbl(Settings.RecubrimientoTXT.Text) * 2
                        ZonasConfinadas(0, 3) = infodiagrama(10) - CDbl(Settings.RecubrimientoTXT.Text) * 2
                        ZonasConfinadas(0, 4) = ms(1)
                        ZonasConfinadas(0, 5) = Cm(0)
                        ZonasConfinadas(0, 6) = Cm(1)
                        ZonasConfinadas(0, 7) = Settings.DG.Rows(ms(2)).Cells(2).Value
                        ZonasConfinadas(0, 8) = Settings.DG.Rows(ms(3)).Cells(2).Value
                        ZonasConfinadas(0, 10) = Math.Round(Conf_Self_Length / AreaBruta, 4) + 0.0001
                        ZonasConfinadas(0, 11) = False
                        ZC_Drawn(1, 0) = ZonasConfinadas(0, 0)
                        ZC_Drawn(1, 1) = ZonasConfinadas(0, 1)
                        ZC_Drawn(1, 2) = infodiagrama(9) / 2
                        ZC_Drawn(1, 3) = infodiagrama(10) / 2
                        ZC_Drawn(1, 4) = ZonasConfinadas(0, 2)
                        ZC_Drawn(1, 5) = ZonasConfinadas(0, 3)
                    End If
                End If
                ' Once the tables are filled, the section and materials forms are driven through
                ' their handlers in a fixed order. The section is built, the materials form is
                ' shown and the steel curve drawn, then one Mander curve is built per zone by
                ' selecting it in ZonasConfinadasCB, and the result is saved and accepted.
                SeccionesPredeterminadas.Rectangular_section_Click(Nothing, Nothing)
                DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
                DIMateriales.BuildSteelGraph()
                For as1 As Integer = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                    DIMateriales.ZonasConfinadasCB.SelectedIndex = as1
                    DIMateriales.BuildMander()
                Next
                DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
                DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)
            ElseIf WCombo(PosSeccion) = "Concrete Circle" Then
                If custom_funcl(1) > custom_funcl(2) Then custom_funcl(2) = custom_funcl(1)

                ' Circular sections keep the diameter after "ɸ" in vh, and both sides of
                ' infodiagrama and of the single zone use it. Column 1 is False here rather than
                ' True. Column 5 sums the two Cm values through Val, so a missing value counts as
                ' 0.
                Dim d = Split(vh(PosSeccion), "ɸ")
                infodiagrama(9) = CDbl(d(1)) / 100
                infodiagrama(10) = CDbl(d(1)) / 100
                Dim AreaBruta = Math.PI / 4 * (CDbl(d(1)) ^ 2)
                If ms(1) < 10 Then 'Calculado
                    ZonasConfinadas(0, 0) = "Zona 1"
                    ZonasConfinadas(0, 1) = False
                    ZonasConfinadas(0, 2) = infodiagrama(9) - CDbl(Settings.RecubrimientoTXT.Text) * 2
                    ZonasConfinadas(0, 3) = infodiagrama(9) - CDbl(Settings.RecubrimientoTXT.Text) * 2
                    ZonasConfinadas(0, 4) = ms(1)
                    ZonasConfinadas(0, 5) = Val(Cm(0)) + Val(Cm(1))
                    ZonasConfinadas(0, 6) = 0
                    ZonasConfinadas(0, 7) = Settings.DG.Rows(ms(2)).Cells(2).Value
                    ZonasConfinadas(0, 8) = Settings.DG.Rows(ms(3)).Cells(2).Value
                    ZonasConfinadas(0, 10) = Math.Round(Conf_Self_Length / AreaBruta, 4) + 0.0001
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
                For as1 As Integer = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                    DIMateriales.ZonasConfinadasCB.SelectedIndex = as1
                    DIMateriales.BuildMander()
                Next
                DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
                DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)
            Else
                ' Any other section is built from the x,y pairs in mp through CoordenadasDI. Fewer
                ' than six values, which means fewer than three points, stops the call with a
                ' message and opens the section editor.
                vv = 0
                CoordenadasDI.CoordenadasDG.RowCount = (UBound(mp, 1) + 1) / 2
                If UBound(mp, 1) < 5 Then
                    MsgBox("La sección no se ha definido. Las secciones personalizadas deben construirse en el editor de secciones", MsgBoxStyle.Exclamation, "Sección sin definir")
                    SeccionElementoVertical.Show()
                    Exit Sub
                End If

                For i As Integer = 0 To UBound(mp, 1) - 1 Step 2
                    CoordenadasDI.CoordenadasDG.Rows(vv).Cells(0).Value = vv + 1
                    CoordenadasDI.CoordenadasDG.Rows(vv).Cells(1).Value = mp(i)
                    CoordenadasDI.CoordenadasDG.Rows(vv).Cells(2).Value = mp(i + 1)
                    vv += 1

                Next

                ' The outline is committed with Aceptar_Click before the zones are read and before
                ' Centroide2 is called.
                CoordenadasDI.Aceptar_Click(Nothing, EventArgs.Empty)
                'FIN LECTURA DE LA SECCIÓN GENÉRICA

                If Mo(0) <> "" Then
                    For i As Integer = 0 To UBound(Mo, 1)
                        vc = Split(Mo(i), ",")
                        ReDim Sw_Cent(1)
                        ReDim Sh_Cent(1)
                        Sw_Cent(0) = 999
                        Sw_Cent(1) = -999
                        Sh_Cent(0) = 999
                        Sh_Cent(1) = -999
                        prev_cov_pos = 0
                        cov_pos = 0
                        For qw As Integer = 0 To UBound(vc, 1) Step 2
                            If CDbl(vc(qw)) < Sw_Cent(0) Then Sw_Cent(0) = CDbl(vc(qw))
                            If CDbl(vc(qw + 1)) < Sh_Cent(0) Then Sh_Cent(0) = CDbl(vc(qw + 1))
                            If CDbl(vc(qw)) > Sw_Cent(1) Then Sw_Cent(1) = CDbl(vc(qw))
                            If CDbl(vc(qw + 1)) > Sh_Cent(1) Then Sh_Cent(1) = CDbl(vc(qw + 1))
                        Next

                        abeam = Split(LRef(PosSeccion), ",")
                        aprevbeam = Split(TRef(PosSeccion), ",")
                        If abeam(0) <> Nothing Then
                            For i1 As Integer = 0 To UBound(abeam, 1) Step 4 'Leyendo cada elemento confinado
                                If (CDbl(abeam(i1)) + CDbl(abeam(i1 + 2))) / 2 > Sw_Cent(0) And (CDbl(abeam(i1)) + CDbl(abeam(i1 + 2))) / 2 < Sw_Cent(1) Then 'Parte del pier que contiene al elemento
                                    If (CDbl(abeam(i1 + 1)) + CDbl(abeam(i1 + 3))) / 2 > Sh_Cent(0) And (CDbl(abeam(i1 + 1)) + CDbl(abeam(i1 + 3))) / 2 < Sh_Cent(1) Then
                                        prev_cov_pos += 1
                                    End If
                                End If
                            Next
                        End If
                        If aprevbeam(0) <> Nothing Then
                            For i1 As Integer = 0 To UBound(aprevbeam, 1) Step 4 'Leyendo cada elemento confinado
                                If (CDbl(aprevbeam(i1)) + CDbl(aprevbeam(i1 + 2))) / 2 > Sw_Cent(0) And (CDbl(aprevbeam(i1)) + CDbl(aprevbeam(i1 + 2))) / 2 < Sw_Cent(1) Then 'Parte del pier que contiene al elemento
                                    If (CDbl(aprevbeam(i1 + 1)) + CDbl(aprevbeam(i1 + 3))) / 2 > Sh_Cent(0) And (CDbl(aprevbeam(i1 + 1)) + CDbl(aprevbeam(i1 + 3))) / 2 < Sh_Cent(1) Then
                                        cov_pos += 1
                                    End If
                                End If
                            Next
                        End If
                        ' Centroide2(1) is called once per zone, before column 10 is computed from
                        ' Atotal times 1000^2.
                        Centroide2(1)

                        'Integrar al dibujo
                        If ms(1) < 10 Then 'Sólo grafica con distribución propuesta
                            ZonasConfinadas(i, 0) = "Zona " & i + 1
                            ZonasConfinadas(i, 1) = True
                            ZonasConfinadas(i, 2) = Sw_Cent(1) - Sw_Cent(0) + 0.04
                            ZonasConfinadas(i, 3) = Sh_Cent(1) - Sh_Cent(0) + 0.04
                            ZonasConfinadas(i, 4) = ms(1)
                            ZonasConfinadas(i, 5) = prev_cov_pos
                            ZonasConfinadas(i, 6) = cov_pos
                            ZonasConfinadas(i, 7) = Settings.DG.Rows(ms(2)).Cells(2).Value
                            ZonasConfinadas(i, 8) = Settings.DG.Rows(ms(3)).Cells(2).Value
                            ZonasConfinadas(i, 10) = Math.Round(Conf_Self_Length / (Atotal * 1000 ^ 2), 4) + 0.0001
                            ZonasConfinadas(i, 11) = False

                            ZC_Drawn(i + 1, 0) = ZonasConfinadas(i, 0)
                            ZC_Drawn(i + 1, 1) = ZonasConfinadas(i, 1)
                            ' Generic-section zones are drawn at the centre of their box, without
                            ' the BLX/BLY shift used for rectangles.
                            ZC_Drawn(i + 1, 2) = (Sw_Cent(1) + Sw_Cent(0)) / 2
                            ZC_Drawn(i + 1, 3) = (Sh_Cent(1) + Sh_Cent(0)) / 2
                            ZC_Drawn(i + 1, 4) = ZonasConfinadas(i, 2)
                            ZC_Drawn(i + 1, 5) = ZonasConfinadas(i, 3)
                        End If
                    Next
                End If
                DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
                DIMateriales.BuildSteelGraph()
                For as1 As Integer = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                    DIMateriales.ZonasConfinadasCB.SelectedIndex = as1
                    DIMateriales.BuildMander()
                Next
                DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
                DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)


            End If

            ' With the section and materials set, the units are applied to I_DIAG, the rebar rows
            ' are refreshed and the full diagram is drawn, in that order, before the demand points
            ' are applied.
            UNITS.CambiarInterfaceI_DIag()

            I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
            I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)

            ' Points are applied directly unless moment magnification is checked for this kind of
            ' element and CfOnly is off; in that case CheckMinMoments(0) handles them.
            ' DesignBoundary always forces the direct path.
            If ConfinamientoDialog.DesignBoundary = False Then
                If Av_Vertical(1, ColumnIndex) = "" Then 'Col
                    If Settings.MagnificarMColumnasCB.Checked = False Then
                        PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                    Else
                        If CfOnly = False Then
                            PuntosDiagrama.CheckMinMoments(0)
                        Else
                            PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                        End If
                    End If
                Else
                    If Settings.MagnificarMMurosCB.Checked = False Then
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

            ' In design mode the section is then sized, with 0.01 passed for columns and 0.0012
            ' for walls.
            If Designing = True Then
                If Av_Vertical(1, ColumnIndex) = "" Then
                    I_DIAG.DesignSection(0.01)
                Else
                    I_DIAG.DesignSection(0.0012)
                End If
            End If
            ' CurrentUndoDI is reset only when the whole build succeeds.
            CurrentUndoDI = 0
        Catch ex As Exception
            ' Any failure resets MMlocation and clears all four mode flags, so the next call
            ' starts in none of those modes. The exception text is always written to the console.
            Interaction_diagram_code.MMlocation = 0

            ' An I_DIAG that refused access closed itself in its Load, so Show threw; it already said why.
            If Not TypeOf ex Is ObjectDisposedException Then MsgBox("Error al construir la sección, verifique el refuerzo.", MsgBoxStyle.Exclamation)
            FormularioPpal.Consola.AppendText(ex.Message & vbCrLf)
            PlasticSh = False
            GenerandoMemorias = False
            Designing = False
            DC_Check = False
        End Try

    End Sub
End Module
