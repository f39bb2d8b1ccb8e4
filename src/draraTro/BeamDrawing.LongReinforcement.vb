' Writes the longitudinal bars of a continuous beam elevation, for either the top or the bottom
' face, as DXF text appended to DxfEntities, DxfBlocks and DxfHT. Every handle comes from the
' shared DXFid counter, and every dimension block is numbered by DXFBlockId. DrawBeamLongReinf
' reads gap and span widths from FormularioPpal.BeamGeomDG and one bar per row of
' FormularioPpal.RefuerzoColocadoDG, and looks up hook lengths, area and name in Settings.DG by
' the bar's diameter index. It runs in three passes: optional markers at each span start, then
' each bar's polyline with hooks, laps and label, then dimension chains or coordinate labels for
' bars grouped by support. The lap pass records points in Pointb, and the last pass reads them so
' it does not dimension the same point twice.
Imports devDept.Geometry
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports System.Math
Imports Eyeshot_Help_Fucntions
Imports DXFGO
Imports draraTro.VerticalDrawing
Imports draraTro.ColumnsModule
Imports draraTro.AlvenexModule
Imports draraTro.FormPropertiesModule

Partial Module BeamDrawing

    ''' <summary>
    ''' Sx and Sy are the origin of the beam box. IsTop selects the face, and rows whose column 6
    ''' names the other face are skipped. Grid positions are divided by IDUnitsConv(0) and bar
    ''' lengths by IDUnitsConv(8), and every drawn x also adds Settings.Dist1Vigas.
    ''' </summary>
    Public Sub DrawBeamLongReinf(ByVal Sx As Double, ByVal Sy As Double, ByVal IsTop As Boolean)

        Dim id As String = Settings.NotacionDiamTB.Text
        Dim rl As Double
        Dim leftrec As Double
        Dim a As Double
        ' b holds the bar polyline as flat x,y pairs. It starts with four slots for the start
        ' point and the straight end point, and each hook, head or lap grows it with ReDim
        ' Preserve.
        Dim b(3) As Double
        Dim s As Double
        Dim hr1 As Double
        Dim hr2 As Double
        Dim c As Double
        Dim Ldot As Double
        Dim b1(1) As Double
        Dim d As Double
        Dim TextoFila As String = Nothing
        Dim Ts(2) As Double
        Dim Pointb0(2) As Double
        Dim Pointb1(2) As Double
        Dim ArrayL(FormularioPpal.RefuerzoColocadoDG.RowCount - 1) As Double
        ' One row per span: column 0 is the span's start along the beam and column 1 its length.
        ' With 5 grid columns the bound is (5-1)/2-1 = 1, so there are two spans.
        Dim GeomArray((FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2 - 1, 1) As Double
        ' Traslapo(n) = 1 marks a bar that must sit one lap separation off its layer. Along a
        ' chain of laps the flag alternates.
        Dim Traslapo(FormularioPpal.RefuerzoColocadoDG.RowCount - 1) As Integer
        Dim Cota As Double
        ' Index of the next GeomArray row to fill.
        Dim ctNbeam As Integer = 1
        Dim TextLoc(11) As Double
        ' Collects lap start points as (x, y) columns. Column 0 is never written and stays (0,0).
        Dim Pointb(1, 0) As Double
        Dim Grosor As Double
        ' Array passed to the polyline writers. Only the entries that 180° hooks set to +0.9 or
        ' -0.9 are non-zero.
        Dim FilDash(12) As Double

        ' BeamGeomDG row 0 alternates widths. Even columns are the gaps before and between spans,
        ' and odd columns are span lengths, so span 0 starts at column 0 and runs for column 1.
        GeomArray(0, 0) = FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)
        GeomArray(0, 1) = FormularioPpal.BeamGeomDG.Rows(0).Cells(1).Value / IDUnitsConv(0)

        ' Draws a right-pointing arrow at the span start, 0.4 above the box mid-height: a 0.23
        ' stem, then a head 0.07 long and 0.08 tall.
        If Settings.AcotarCoordenadasVigaCB.Checked = True Then
            TextLoc(0) = GeomArray(0, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
            TextLoc(1) = Sy + CDbl(Settings.AlturaCajaViga.Value / 2) + 0.4

            TextLoc(2) = TextLoc(0) + 0.23
            TextLoc(3) = TextLoc(1)

            TextLoc(4) = TextLoc(0) + 0.23
            TextLoc(5) = TextLoc(1) - 0.04

            TextLoc(6) = TextLoc(0) + 0.3
            TextLoc(7) = TextLoc(1)

            TextLoc(8) = TextLoc(0) + 0.23
            TextLoc(9) = TextLoc(1) + 0.04

            TextLoc(10) = TextLoc(0) + 0.23
            TextLoc(11) = TextLoc(1)

            DxfEntities.AppendText(DXF.LWpolyline(DXFid, ReinfDimlayer, TextLoc, False, 0))
            DXFid += 1
        End If

        ' Each span starts after the previous start, the previous length (column i-1) and the gap
        ' in column i. Example: columns 0.3, 5, 0.4, 6, 0.3 give spans (0.3, 5) and (5.7, 6).
        For i = 2 To FormularioPpal.BeamGeomDG.ColumnCount - 3 Step 2

            GeomArray(ctNbeam, 0) = GeomArray(ctNbeam - 1, 0) + FormularioPpal.BeamGeomDG.Rows(0).Cells(i - 1).Value / IDUnitsConv(0) + FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)
            GeomArray(ctNbeam, 1) = FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)

            If Settings.AcotarCoordenadasVigaCB.Checked = True Then
                TextLoc(0) = GeomArray(ctNbeam, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                TextLoc(1) = Sy + CDbl(Settings.AlturaCajaViga.Value / 2) + 0.4

                TextLoc(2) = TextLoc(0) + 0.23
                TextLoc(3) = TextLoc(1)

                TextLoc(4) = TextLoc(0) + 0.23
                TextLoc(5) = TextLoc(1) - 0.04

                TextLoc(6) = TextLoc(0) + 0.3
                TextLoc(7) = TextLoc(1)

                TextLoc(8) = TextLoc(0) + 0.23
                TextLoc(9) = TextLoc(1) + 0.04

                TextLoc(10) = TextLoc(0) + 0.23
                TextLoc(11) = TextLoc(1)

                DxfEntities.AppendText(DXF.LWpolyline(DXFid, ReinfDimlayer, TextLoc, True, 0))
                DXFid += 1
            End If

            ctNbeam += 1

        Next

        ' Second pass: one polyline and one label per bar row of the selected face.
        For n = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1

            ' Diameter from the area in Settings.DG column 2, as sqrt(4A/π) divided by 100 and
            ' rounded to 4 places. An area of 2.0 gives sqrt(2.546) = 1.596, so the width is
            ' 0.016. The width is set to zero when thickness printing is off.
            Grosor = Round((4 * Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(2).Value / 3.141592653589793) ^ 0.5 / 100, 4)

            If Not Settings.ImprimirGrosorCB.Checked Then
                Grosor = 0
            End If
            If IsTop = True Then
                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then
                    Continue For
                End If
            Else
                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Superior" Then
                    Continue For
                End If
            End If
            ' Every per-bar value is reset, because the previous row grew b with ReDim Preserve
            ' and its hook values must not carry over.
            hr2 = 0
            hr1 = 0
            b = New Double(3) {}
            a = 0
            leftrec = 0
            rl = 0
            Ldot = 0
            b1 = New Double(1) {}
            d = 0
            s = 0
            c = 0
            TextoFila = Nothing
            FilDash = New Double(12) {}

            ' s is the bar's start x in drawing space; column 3 is its position along the beam.
            s = Sx + CDbl(Settings.Dist1Vigas.Value) + FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0)

            ' c is the y of the bar layer. Column 7 is a 1-based layer index, and each extra layer
            ' sits SeparacionBarrasVigas further inside the box. Bottom bars count up from Sy plus
            ' the bottom cover, and top bars count down from the box top minus the top cover.
            ' Example: layer 2, separation 0.05 and cover 0.06 give Sy + 0.11 for a bottom bar.
            If IsTop = False Then

                c = Sy + (FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(7).Value - 1) * Settings.SeparacionBarrasVigas.Value + Settings.CajaARefInfUD.Value
            Else
                c = Sy + CDbl(Settings.AlturaCajaViga.Value) - ((FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(7).Value - 1) * Settings.SeparacionBarrasVigas.Value + Settings.CajaARefSupUD.Value)
            End If

            b(0) = s
            b(1) = c

            'Bend measures

            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(4).Value = "90" Then
                ' Left end, column 4. hr1 keeps the table hook length from Settings.DG column 5
                ' for the length sums. rl is the leg that is drawn, and GanchoFalsoVigaUD replaces
                ' it when a false hook is set.
                hr1 = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value
                If Settings.GanchoFalsoViga.Checked = True Then
                    rl = System.Convert.ToDouble(Settings.GanchoFalsoVigaUD.Value)
                Else
                    rl = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value
                End If

                ' Top-face hooks point down, so the leg is negated.
                If IsTop = True Then
                    rl *= (-1)
                End If
                ' Two more slots: the hook tip (s, c+rl) comes first, then the corner (s, c). The
                ' end point fills the last two slots later.
                ReDim Preserve b(UBound(b) + 2)

                b(0) = s
                b(1) = c + rl
                b(2) = s
                b(3) = c

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(4).Value = "180" Then
                ' For a 180° hook, both hr1 and the drawn leg come from Settings.DG column 7.
                hr1 = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(7).Value
                If Settings.GanchoFalsoViga.Checked = True Then
                    rl = System.Convert.ToDouble(Settings.GanchoFalsoVigaUD.Value)
                Else
                    rl = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(7).Value
                End If

                If IsTop = True Then
                    rl *= (-1)
                End If
                ReDim Preserve b(UBound(b) + 4)

                ' The tip is at s+0.18+|2rl/3|+0.45rl, and the corner and the straight start are
                ' at s+0.18+0.45rl. With a bottom leg rl = 0.2, the tip is at s+0.403 and the
                ' corner at s+0.27. For top bars rl is negative, so the 0.45rl term pulls both
                ' points back.
                b(0) = s + 0.18 + Abs(rl * 2 / 3) + rl * 0.45
                b(1) = c + rl
                b(2) = s + 0.18 + rl * 0.45
                b(3) = c + rl
                b(4) = s + 0.18 + rl * 0.45
                b(5) = c

                ' The sign of entry 3 follows the face: +0.9 for bottom bars and -0.9 for top
                ' bars.
                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then
                    FilDash(3) = 0.9
                Else
                    FilDash(3) = -0.9
                End If

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(4).Value = "Cabeza" Then
                ' A head is a vertical tick one bar separation tall, centred on c, ending back at
                ' (s, c) so the bar continues from there. hr1 stays 0, so a head adds no length.
                ReDim Preserve b(UBound(b) + 4)

                b(0) = s
                b(1) = c + Convert.ToDouble(Settings.SeparacionBarrasVigas.Value / 2)
                b(2) = s
                b(3) = c - Convert.ToDouble(Settings.SeparacionBarrasVigas.Value / 2)
                b(4) = s
                b(5) = c

            End If

            ' Right end, column 5. Only the slots are added here; they are filled once d is known.
            ' ldot and leftrec mirror hr1 and rl.
            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "90" Then
                'Bend measures
                ReDim Preserve b(UBound(b) + 2)
                ldot = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value
                If Settings.GanchoFalsoViga.Checked = True Then
                    leftrec = Convert.ToDouble(Settings.GanchoFalsoVigaUD.Value)
                Else
                    leftrec = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value
                End If

                If IsTop = True Then
                    leftrec *= -1
                End If

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "180" Then

                ReDim Preserve b(UBound(b) + 4)

                ldot = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(7).Value
                If Settings.GanchoFalsoViga.Checked = True Then
                    leftrec = Convert.ToDouble(Settings.GanchoFalsoVigaUD.Value)
                Else
                    leftrec = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(7).Value
                End If

                If IsTop = True Then
                    leftrec *= -1
                End If
            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "Cabeza" Then
                ' Four extra slots plus the two end slots hold the three head points (d,c),
                ' (d,c+sep/2) and (d,c-sep/2).
                ReDim Preserve b(UBound(b) + 4)
            End If

            ' a is the straight run: the total length in column 2 minus the table hook lengths.
            ' Example: 6.00 with a 0.25 left hook and no right hook gives a = 5.75 and d = s +
            ' 5.75. A false hook changes only the drawn leg, not a.
            a = FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(2).Value / IDUnitsConv(8) - Abs(hr1) - Abs(ldot)

            d = s + a
            ArrayL(n) = d
            ' The last slots are written from the end backwards, so the polyline finishes at the
            ' hook tip.
            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "90" Then

                b(UBound(b)) = c + leftrec
                b(UBound(b) - 1) = d
                b(UBound(b) - 2) = c
                b(UBound(b) - 3) = d

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "180" Then

                b(UBound(b)) = c + leftrec
                ' Mirror of the left 180° hook, measured back from d, so the straight run ends at
                ' d-0.45·leftrec-0.18.
                b(UBound(b) - 1) = d - Abs(leftrec * 2 / 3) - leftrec * 0.45 - 0.18
                b(UBound(b) - 2) = c + leftrec
                b(UBound(b) - 3) = d - leftrec * 0.45 - 0.18
                b(UBound(b) - 4) = c
                b(UBound(b) - 5) = d - leftrec * 0.45 - 0.18

                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then
                    FilDash(UBound(b) - 4) = 0.9
                Else
                    FilDash(UBound(b) - 4) = -0.9
                End If

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "Cabeza" Then


                b(UBound(b)) = c - Convert.ToDouble(Settings.SeparacionBarrasVigas.Value / 2)
                b(UBound(b) - 1) = d
                b(UBound(b) - 2) = c + Convert.ToDouble(Settings.SeparacionBarrasVigas.Value / 2)
                b(UBound(b) - 3) = d
                b(UBound(b) - 4) = c
                b(UBound(b) - 5) = d
            Else
                ' Straight, mechanical or unknown right end: the final point is (d, c).
                b(UBound(b)) = c
                b(UBound(b) - 1) = d
            End If

            ' Lap search. The first other row in grid order on the same face and layer overlaps
            ' this bar if it starts after this bar and no later than its end (d taken back to grid
            ' units). lapspan is the overlap length.
            For traslp = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1

                If d - CDbl(Settings.Dist1Vigas.Value) - Sx >= FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(3).Value / IDUnitsConv(0) And n <> traslp And FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(7).Value = FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(7).Value _
                  And FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(6).Value = FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value And FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(3).Value > FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value Then
                    Dim lapspan As Double
                    lapspan = (d - FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(3).Value / IDUnitsConv(0) - Settings.Dist1Vigas.Value - Sx)

                    'Referencia 0

                    If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value <> "0" Then
                        ' Only a straight right end ("0") gets a lap, and an overlap under 0.05 is
                        ' ignored. In both cases the search stops.
                        Exit For
                    ElseIf lapspan < 0.05 Then
                        Exit For
                    End If

                    ' With EmpalmeVigaSinQuiebre the whole bar is shifted later instead of being
                    ' cranked here.
                    If Settings.EmpalmeVigaSinQuiebre.Checked = True Then

                        'Referernecia 1

                    Else

                        ' Crank: four more slots are added and the old end point (d, c) is
                        ' overwritten. The bar now runs to (d-lapspan-sep, c), rises to
                        ' (d-lapspan, c+sep) and continues to (d, c+sep). Example: d = 10, lapspan
                        ' = 0.6 and sep = 0.05 give x values 9.35, 9.40 and 10.
                        ReDim Preserve b(UBound(b) + 4)

                        b(UBound(b)) = c + CDbl(Settings.SeparacionTraslaposTB.Value)
                        b(UBound(b) - 1) = d
                        b(UBound(b) - 2) = b(UBound(b))
                        b(UBound(b) - 3) = b(UBound(b) - 1) - lapspan
                        b(UBound(b) - 4) = c

                        b(UBound(b) - 5) = b(UBound(b) - 1) - lapspan - CDbl(Settings.SeparacionTraslaposTB.Value)

                    End If

                    ' The lapping bar gets the opposite flag to this one, so successive bars in a
                    ' chain alternate between the layer and the offset position.
                    If Traslapo(n) = 1 Then
                        Traslapo(traslp) = 0
                    Else
                        Traslapo(traslp) = 1
                    End If


                    If (Settings.CotaTraslapoVigasCB.Checked = True) Then


                        ' Lap dimension between the overlap ends, at the final y of the polyline.
                        ' The text line moves down by the top-face distance, or up by the
                        ' bottom-face distance when the other bar is Inferior.
                        Pointb0(0) = d - lapspan
                        Pointb1(0) = d

                        Pointb0(1) = b(UBound(b))
                        Pointb1(1) = b(UBound(b))

                        Ts(0) = Pointb0(0)
                        Ts(1) = b(UBound(b)) - CDbl(Settings.DistanciaCotaATraslapoSUPUD.Value)

                        If FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(6).Value = "Inferior" Then


                            Ts(1) = b(UBound(b)) + CDbl(Settings.DistanciaCotaATraslapoINFUD.Value)

                        End If

                        ' Overlaps shorter than OmitirCotaBeamUD get no dimension.
                        If Abs(Pointb1(0) - Pointb0(0)) >= Convert.ToDouble(Settings.OmitirCotaBeamUD.Value) Then

                            If Settings.TraslaposSinCotaCB.Checked = True Then

                                ' Text-only mode writes the overlap length, converted with
                                ' IDUnitsConv(8), at the overlap's mid x.
                                DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, (Pointb0(0) + Pointb1(0)) / 2, Ts(1), ScdryTextHeight, 0.1, Double.Parse(Round((Pointb1(0) - Pointb0(0)) * IDUnitsConv(8), 2)).ToString(Settings.Redondeo_RefTB.Text) + NotacionUS_Draw, TextStyle, 4))
                                DXFid += 1

                            Else

                                ' A dimension needs a block record, the block and the dimension
                                ' entity, all sharing DXFBlockId. DXFid moves on by 14 after the
                                ' block, before the entity takes its id.
                                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                                DXFid += 1

                                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, Pointb0, Pointb1, Ts, True,
                                       Double.Parse(Round(Pointb1(0) - Pointb0(0), 2)).ToString(Settings.Redondeo_RefTB.Text), ScdryTextHeight, True))

                                DXFid += 14

                                DxfEntities.AppendText(DXF.DimensionHlin(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, Pointb0, Pointb1, Ts, "", EscalaGeneral))

                                DXFid += 1

                                DXFBlockId += 1
                            End If

                            ' With reference chains off, the lapping bar's start is recorded. The
                            ' chain pass then skips a segment ending at that x on the uncranked
                            ' layer, one separation lower.
                            If Settings.CotaRefVigasCB.Checked = False Then
                                ReDim Preserve Pointb(1, UBound(Pointb, 2) + 1)
                                Pointb(0, UBound(Pointb, 2)) = FormularioPpal.RefuerzoColocadoDG.Rows(traslp).Cells(3).Value / IDUnitsConv(0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                                Pointb(1, UBound(Pointb, 2)) = Pointb0(1)
                            End If
                        End If

                    End If
                    ' Only the first overlapping row is handled for each bar.
                    Exit For
                End If
            Next

            ' The label x defaults to the bar's midpoint. After FixTextPosition fills
            ' TextLocations, a row whose entry 3 is not -1 takes the x stored for the row that
            ' entry points to, but only when TextLocations has one entry per grid row.
            b1(0) = (s + d) / 2
            FixTextPosition(FormularioPpal.RefuerzoColocadoDG, 6, 7)
            If UBound(TextLocations) = FormularioPpal.RefuerzoColocadoDG.RowCount - 1 Then
                If TextLocations(n, 3) <> -1 Then
                    b1(0) = Sx + CDbl(Settings.Dist1Vigas.Value) + TextLocations(CInt(TextLocations(n, 3)), 0)
                End If
            End If
            b1(1) = c + CDbl(Settings.SeparacionTXTvertTB.Value)

            ' Total length for the label: the hooks rounded to two places plus the straight run,
            ' e.g. 0.25 + 0 + 5.746 = 5.996 for hr1 = 0.254.
            hr2 = Round(hr1, 2) + Round(ldot, 2) + a
            ' Flat-lap mode: a flagged bar has every y (odd indexes of b) raised by one lap
            ' separation, and its label follows through Cota.
            If Settings.EmpalmeVigaSinQuiebre.Checked = True Then
                If Traslapo(n) = 1 Then
                    Cota = Settings.SeparacionTraslaposTB.Value
                Else
                    Cota = 0
                End If

                For p = 1 To UBound(b) Step 2
                    b(p) = b(p) + Cota
                Next

            Else
                Cota = 0
            End If

            ' Rows numbered above 1 in column 8 go to the second reinforcement layer, with the row
            ' prefix and, when enabled, the row number.
            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(8).Value > 1 Then

                'Referencia 2

                TextoFila = Settings.PrefijoFilasVigas.Text
                If Settings.ShowRowNBeam.Checked = True Then
                    TextoFila &= FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(8).Value
                End If

                If Settings.BarrasAColorCB.Checked = True Then
                    ' The bar colour comes from Settings.BarColors by diameter index.
                    DxfEntities.AppendText(DXF.LWpolylineBColor(DXFid, Reinforcementlayer2, b, False, FilDash, Settings.BarColors(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).ToArgb, Grosor))

                    DXFid += 1
                Else
                    DxfEntities.AppendText(DXF.LWpolylineB(DXFid, Reinforcementlayer2, b, False, FilDash, Grosor))
                    DXFid += 1
                End If
            Else
                If Settings.BarrasAColorCB.Checked = True Then
                    DxfEntities.AppendText(DXF.LWpolylineBColor(DXFid, Reinforcementlayer, b, False, FilDash, Settings.BarColors(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).ToArgb, Grosor))

                    DXFid += 1
                Else
                    DxfEntities.AppendText(DXF.LWpolylineB(DXFid, Reinforcementlayer, b, False, FilDash, Grosor))
                    DXFid += 1
                End If
            End If

            ' Hook-length labels. Yls is b(3) for bottom bars and b(1) for top bars. The texts
            ' show the Settings.DG column 5 value even when a false hook is drawn.
            If (Settings.GanchoVigasCB.Checked = True) Then
                Dim Yls As Double
                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then
                    Yls = b(3)
                Else
                    Yls = b(1)
                End If
                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(4).Value = "90" Then
                    ' Placed left of the first vertex, offset by 0.1 plus 2.6 text heights.
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, b(0) - 0.1 - 2.6 * ScdryTextHeight, Yls, ScdryTextHeight, Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value, 0, TextStyle))
                    DXFid += 1
                End If

                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "90" Then
                    ' Placed just right of the last vertex.
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, b(UBound(b) - 1) + 0.05, Yls,
                                           ScdryTextHeight, Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value, 0, TextStyle))
                    DXFid += 1
                End If

            End If

            Dim ProtecTXT = ""
            ' Column 9 adds the (T) prefix only when it holds a number above zero.
            If IsNumeric(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(9).Value) Then
                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(9).Value > 0 Then

                    ProtecTXT = "(T)"
                End If
            End If

            Dim LongitudRectaTXT As String = Nothing
            If Settings.LongitudRectaLongitudTotal.Checked = True Then
                If hr1 <> 0 Or ldot <> 0 Then   'como uso los ganchos de d, lo tengo que tomar como la long-recta
                    ' The straight run, converted with IDUnitsConv(8) and followed by a slash,
                    ' goes before the total length.
                    LongitudRectaTXT = Double.Parse(a * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) + "/"
                End If
            End If

            ' The label joins (T), bar count, diameter notation and name, length notation,
            ' optional straight length, total length with units, and row text. It is raised by
            ' Cota in flat-lap mode.
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, textlayer, b1(0), b1(1) + Cota, Maintextheight, MtextWidth, _
                                                   ProtecTXT & FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(0).Value & id & _
                                                    Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(1).Value & _
                                                    Settings.NotacionLongitudTB.Text & LongitudRectaTXT & Double.Parse((hr2 * IDUnitsConv(8))).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw & TextoFila & " ", TextStyle))

            DXFid += 1

            ' Mechanical splice: a hatched 0.2 × 0.1 rectangle to the right of the last vertex,
            ' centred on its y. With d = 10 and c = 0.5 it spans x 10 to 10.2 and y 0.45 to 0.55.
            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(5).Value = "Mecánico" Then
                Dim PointA() As Double = New Double(7) {}


                PointA(0) = b(UBound(b) - 1)
                PointA(1) = b(UBound(b)) - 0.05
                PointA(2) = b(UBound(b) - 1) + 0.2
                PointA(3) = b(UBound(b)) - 0.05

                PointA(4) = b(UBound(b) - 1) + 0.2
                PointA(5) = b(UBound(b)) + 0.05

                PointA(6) = b(UBound(b) - 1)
                PointA(7) = b(UBound(b)) + 0.05

                DxfEntities.AppendText(DXF.HatchSQ(DXFid, Reinforcementlayer, patternName, PointA))

                DXFid += 1

            End If

        Next

        ' Third pass, once per even grid column (support). RowsXE(k) is the reference x of support
        ' k, counted from 1, and AcumXE is the start of the current support along the beam.
        Dim NumRows = (FormularioPpal.BeamGeomDG.ColumnCount + 1) / 2

        Dim RowsXE(NumRows) As Double

        Dim ctBeamNumber As Double = 1
        Dim AcumXE As Double = 0
        Dim CoordsR(0, 0) As Double
        Dim SubCoordsR(0, 0) As Double
        Dim CoordsTS As New ArrayList
        Dim CoordsTI As New ArrayList
        Dim PlacedRows As New ArrayList
        Dim con As Integer = 0

        For i = 0 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
            ' Row 4 of the geometry grid gives a reference position. It is used only when
            ' AcotarAejes is on, the value is non-zero and it lies within the support width;
            ' otherwise the support start is used. Example: for a support starting at 5.0 and 0.4
            ' wide, 5.2 is accepted and 5.6 is not.
            If FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0) <> 0 And Settings.AcotarAejes.Checked = True Then
                If FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0) >= AcumXE And FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0) <= AcumXE + FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) Then
                    RowsXE(ctBeamNumber) = FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)
                Else
                    RowsXE(ctBeamNumber) = AcumXE
                End If
            Else
                RowsXE(ctBeamNumber) = AcumXE
            End If

            CoordsTS.Clear()
            CoordsTI.Clear()

            ' Places each bar in the first group that takes it. PlacedRows holds the rows already
            ' placed, so no bar is dimensioned twice. On the last column, rows outside the
            ' boundaries are left out.
            For n = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                If PlacedRows.Contains(n) Then Continue For
                If ctBeamNumber = 1 Then
                    ' For the first support, a bar joins the group if it starts before the
                    ' reference x or within twice Recubrimiento2VigasTB of the beam start. For
                    ' later supports it must start strictly between the previous and current
                    ' reference x. Failing that, a bar starting before the middle of the following
                    ' span is still taken.
                    If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) < RowsXE(ctBeamNumber) Or FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) < Settings.Recubrimiento2VigasTB.Value * 2 Then
                        If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then

                            CoordsTI.Add(n)
                        End If
                        If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Superior" Then
                            CoordsTS.Add(n)
                        End If
                        PlacedRows.Add(n)
                    Else
                        If i <> FormularioPpal.BeamGeomDG.ColumnCount - 1 Then
                            ' Midpoint of the next span: support start plus support width plus
                            ' half the span. Example: AcumXE 5.0, support 0.4 and span 6 give 8.4.
                            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) < AcumXE + FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) + FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0) / 2 Then
                                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then

                                    CoordsTI.Add(n)
                                End If
                                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Superior" Then
                                    CoordsTS.Add(n)
                                End If
                                PlacedRows.Add(n)
                            Else
                                Continue For
                            End If
                        End If
                    End If
                Else
                    If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) < RowsXE(ctBeamNumber) And FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) > RowsXE(ctBeamNumber - 1) Then
                        If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then
                            CoordsTI.Add(n)
                        End If
                        If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Superior" Then
                            CoordsTS.Add(n)
                        End If
                        PlacedRows.Add(n)
                    Else
                        If i <> FormularioPpal.BeamGeomDG.ColumnCount - 1 Then
                            If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) < AcumXE + FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) + FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0) / 2 Then
                                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Inferior" Then
                                    CoordsTI.Add(n)
                                End If
                                If FormularioPpal.RefuerzoColocadoDG.Rows(n).Cells(6).Value = "Superior" Then
                                    CoordsTS.Add(n)
                                End If
                                PlacedRows.Add(n)
                            Else
                                Continue For
                            End If
                        Else
                            Continue For
                        End If
                    End If
                End If
            Next
            ' Each array has one row more than its bar list. That last row holds the support
            ' reference point used as a chain end.
            ReDim CoordsR(CoordsTI.Count, 2)
            ReDim SubCoordsR(CoordsTS.Count, 2)
            con = 0

            For Each index As Object In CoordsTI

                CoordsR(con, 0) = FormularioPpal.RefuerzoColocadoDG.Rows(index).Cells(3).Value / IDUnitsConv(0)
                CoordsR(con, 1) = Sy + (FormularioPpal.RefuerzoColocadoDG.Rows(index).Cells(7).Value - 1) * Settings.SeparacionBarrasVigas.Value + Settings.CajaARefInfUD.Value
                CoordsR(con, 2) = index
                con += 1
            Next


            con = 0
            For Each index As Object In CoordsTS


                SubCoordsR(con, 0) = FormularioPpal.RefuerzoColocadoDG.Rows(index).Cells(3).Value / IDUnitsConv(0)
                SubCoordsR(con, 1) = Sy + CDbl(Settings.AlturaCajaViga.Value) - ((FormularioPpal.RefuerzoColocadoDG.Rows(index).Cells(7).Value - 1) * Settings.SeparacionBarrasVigas.Value + Settings.CajaARefSupUD.Value)
                SubCoordsR(con, 2) = index
                con += 1
            Next
            ' Chain mode puts the reference point in the last row and sorts the rows by x with an
            ' exchange sort. Only x and y are swapped; column 2 keeps the unsorted row index,
            ' which is read only in coordinate mode, where no sort runs.
            If Settings.AcotarCoordenadasVigaCB.Checked = False Then

                CoordsR(UBound(CoordsR), 0) = RowsXE(ctBeamNumber)
                CoordsR(UBound(CoordsR), 1) = Sy + CDbl(Settings.CajaARefInfUD.Value)

                SubCoordsR(UBound(SubCoordsR), 0) = RowsXE(ctBeamNumber)
                SubCoordsR(UBound(SubCoordsR), 1) = Sy + CDbl(Settings.AlturaCajaViga.Value) - CDbl(Settings.CajaARefSupUD.Value)

                For j = 0 To UBound(CoordsR) - 1
                    For k = j + 1 To UBound(CoordsR)
                        If CoordsR(j, 0) > CoordsR(k, 0) Then
                            Dim tmpx As Double = CoordsR(k, 0)
                            Dim tmpy As Double = CoordsR(k, 1)
                            CoordsR(k, 0) = CoordsR(j, 0)
                            CoordsR(k, 1) = CoordsR(j, 1)
                            CoordsR(j, 0) = tmpx
                            CoordsR(j, 1) = tmpy
                        End If
                    Next
                Next

                For j = 0 To UBound(SubCoordsR) - 1
                    For k = j + 1 To UBound(SubCoordsR)
                        If SubCoordsR(j, 0) > SubCoordsR(k, 0) Then
                            Dim tmpx As Double = SubCoordsR(k, 0)
                            Dim tmpy As Double = SubCoordsR(k, 1)
                            SubCoordsR(k, 0) = SubCoordsR(j, 0)
                            SubCoordsR(k, 1) = SubCoordsR(j, 1)
                            SubCoordsR(j, 0) = tmpx
                            SubCoordsR(j, 1) = tmpy
                        End If
                    Next
                Next

            End If
            Dim arrowlength(5) As Double

            ' Dimensions run between consecutive rows, so a group of n bars gives n segments, the
            ' last one ending at the reference point in chain mode.
            If Settings.CotaRefVigasCB.Checked = True Or Settings.CotaTraslapoVigasCB.Checked = True Then
                If IsTop = False Then
                    For j As Integer = 0 To UBound(CoordsR) - 1

                        Pointb0(0) = CoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                        Pointb1(0) = CoordsR(j + 1, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                        Pointb0(1) = CoordsR(j, 1)
                        Pointb1(1) = CoordsR(j + 1, 1)
                        Ts(0) = Pointb0(0)
                        Ts(1) = Sy + CDbl(Settings.CajaACotaRefInfUD.Value)

                        If Settings.AcotarCoordenadasVigaCB.Checked = True Then
                            ' Coordinate mode labels each bar's start, and the end from
                            ' BeamDesign.CoordenadaFinalBarra, with its distance from the start of
                            ' the span holding it, converted by IDUnitsConv(0) and rounded to 3
                            ' places. Example: 5.25 in a span starting at 0.3 gives 4.95.
                            Dim tmpdist As Double = BeamDesign.CoordenadaFinalBarra(FormularioPpal.RefuerzoColocadoDG.Rows(CoordsR(j, 2)).Cells(3).Value / IDUnitsConv(0), FormularioPpal.RefuerzoColocadoDG.Rows(CoordsR(j, 2)).Cells(2).Value / IDUnitsConv(8), FormularioPpal.RefuerzoColocadoDG.Rows(CoordsR(j, 2)).Cells(1).Value, FormularioPpal.RefuerzoColocadoDG.Rows(CoordsR(j, 2)).Cells(4).Value, FormularioPpal.RefuerzoColocadoDG.Rows(CoordsR(j, 2)).Cells(5).Value)
                            For u = 0 To UBound(GeomArray, 1)
                                If CoordsR(j, 0) >= GeomArray(u, 0) And CoordsR(j, 0) <= GeomArray(u, 0) + GeomArray(u, 1) Then
                                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, CoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.04, Pointb0(1) - ScdryTextHeight - 0.02, ScdryTextHeight, Double.Parse(Round((CoordsR(j, 0) - GeomArray(u, 0)) * IDUnitsConv(0), 3)).ToString(Settings.RedondeoTB.Text), 0, TextStyle))
                                    DXFid += 1
                                    ' Marker triangle under the point: a base 0.06 wide sitting
                                    ' 0.1 below the bar, with its tip at the bar.
                                    arrowlength(0) = CoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value) - 0.03
                                    arrowlength(1) = Pointb0(1) - 0.1
                                    arrowlength(2) = CoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.03
                                    arrowlength(3) = Pointb0(1) - 0.1
                                    arrowlength(4) = CoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                                    arrowlength(5) = Pointb0(1)

                                    DxfEntities.AppendText(DXF.LWpolyline(DXFid, ReinfDimlayer, arrowlength, True, 0))
                                    DXFid += 1
                                End If
                                If tmpdist >= GeomArray(u, 0) And tmpdist <= GeomArray(u, 0) + GeomArray(u, 1) Then
                                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.04, Pointb0(1) - ScdryTextHeight - 0.02, ScdryTextHeight, Double.Parse(Round((tmpdist - GeomArray(u, 0)) * IDUnitsConv(0), 3)).ToString(Settings.RedondeoTB.Text), 0, TextStyle))
                                    DXFid += 1
                                    arrowlength(0) = tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value) - 0.03
                                    arrowlength(1) = Pointb0(1) - 0.1
                                    arrowlength(2) = tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.03
                                    arrowlength(3) = Pointb0(1) - 0.1
                                    arrowlength(4) = tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value)
                                    arrowlength(5) = Pointb0(1)

                                    DxfEntities.AppendText(DXF.LWpolyline(DXFid, ReinfDimlayer, arrowlength, True, 0))
                                    DXFid += 1
                                End If
                            Next
                        Else

                            ' Segments shorter than OmitirCotaBeamUD are skipped. A segment ending
                            ' at a recorded lap start one separation above it is also skipped,
                            ' through the jump to endSub.
                            If Abs(Pointb1(0) - Pointb0(0)) >= Convert.ToDouble(Settings.OmitirCotaBeamUD.Value) Then
                                ' h starts at 1 because column 0 of Pointb is the unwritten (0,0).
                                For h = 1 To UBound(Pointb, 2)
                                    If Pointb(0, h) = Pointb1(0) And Pointb(1, h) = Pointb1(1) + Convert.ToDouble(Settings.SeparacionTraslaposTB.Value) Then
                                        GoTo endSub
                                    End If
                                Next
                                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                                DXFid += 1

                                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, Pointb0, Pointb1, Ts, True,
                                Double.Parse(Round(Pointb1(0) - Pointb0(0), 2)).ToString(Settings.RedondeoTB.Text), ScdryTextHeight, True))

                                DXFid += 14

                                DxfEntities.AppendText(DXF.DimensionHlin(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, Pointb0, Pointb1, Ts, "", EscalaGeneral))

                                DXFid += 1

                                DXFBlockId += 1
endSub:
                            End If
                        End If

                    Next
                Else

                    ' Top face: the same drawing with SubCoordsR, with the text line measured down
                    ' from the box top.
                    For j As Integer = 0 To UBound(SubCoordsR) - 1

                        Pointb0(0) = SubCoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                        Pointb1(0) = SubCoordsR(j + 1, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                        Pointb0(1) = SubCoordsR(j, 1)
                        Pointb1(1) = SubCoordsR(j + 1, 1)
                        Ts(0) = Pointb0(0)
                        Ts(1) = Sy + CDbl(Settings.AlturaCajaViga.Value) - CDbl(Settings.CajaACotaRefSupUD.Value)

                        If Settings.AcotarCoordenadasVigaCB.Checked = True Then
                            Dim tmpdist As Double = BeamDesign.CoordenadaFinalBarra(FormularioPpal.RefuerzoColocadoDG.Rows(SubCoordsR(j, 2)).Cells(3).Value / IDUnitsConv(0), FormularioPpal.RefuerzoColocadoDG.Rows(SubCoordsR(j, 2)).Cells(2).Value / IDUnitsConv(8), FormularioPpal.RefuerzoColocadoDG.Rows(SubCoordsR(j, 2)).Cells(1).Value, FormularioPpal.RefuerzoColocadoDG.Rows(SubCoordsR(j, 2)).Cells(4).Value, FormularioPpal.RefuerzoColocadoDG.Rows(SubCoordsR(j, 2)).Cells(5).Value)
                            For u = 0 To UBound(GeomArray, 1)
                                If SubCoordsR(j, 0) >= GeomArray(u, 0) And SubCoordsR(j, 0) <= GeomArray(u, 0) + GeomArray(u, 1) Then
                                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, SubCoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.04, Pointb0(1) - ScdryTextHeight - 0.02, ScdryTextHeight, Double.Parse(Round((SubCoordsR(j, 0) - GeomArray(u, 0)) * IDUnitsConv(0), 3)).ToString(Settings.RedondeoTB.Text), 0, TextStyle))
                                    DXFid += 1
                                    arrowlength(0) = SubCoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value) - 0.03
                                    arrowlength(1) = Pointb0(1) - 0.1
                                    arrowlength(2) = SubCoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.03
                                    arrowlength(3) = Pointb0(1) - 0.1
                                    arrowlength(4) = SubCoordsR(j, 0) + Sx + CDbl(Settings.Dist1Vigas.Value)
                                    arrowlength(5) = Pointb0(1)

                                    DxfEntities.AppendText(DXF.LWpolyline(DXFid, ReinfDimlayer, arrowlength, True, 0))
                                    DXFid += 1
                                End If
                                If tmpdist >= GeomArray(u, 0) And tmpdist <= GeomArray(u, 0) + GeomArray(u, 1) Then
                                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.04, Pointb0(1) - ScdryTextHeight - 0.02, ScdryTextHeight, Double.Parse(Round((tmpdist - GeomArray(u, 0)) * IDUnitsConv(0), 3)).ToString(Settings.RedondeoTB.Text), 0, TextStyle))
                                    DXFid += 1
                                    arrowlength(0) = tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value) - 0.03
                                    arrowlength(1) = Pointb0(1) - 0.1
                                    arrowlength(2) = tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value) + 0.03
                                    arrowlength(3) = Pointb0(1) - 0.1
                                    arrowlength(4) = tmpdist + Sx + CDbl(Settings.Dist1Vigas.Value)
                                    arrowlength(5) = Pointb0(1)

                                    DxfEntities.AppendText(DXF.LWpolyline(DXFid, ReinfDimlayer, arrowlength, True, 0))
                                    DXFid += 1
                                End If
                            Next

                        Else
                            'Para las cotas, tuve que sacar el IDUnitsConv de Pointb(0, 1) y Pointb(0, 0), pues me di un dolor de cabeza número uno para construir
                            'el rebar length for shear cap.
                            If Abs(Pointb1(0) - Pointb0(0)) >= Convert.ToDouble(Settings.OmitirCotaBeamUD.Value) Then
                                ' Same skip rule as the bottom chain, here checking every column
                                ' of Pointb.
                                For h = 0 To UBound(Pointb, 2)
                                    If Pointb(0, h) = Pointb1(0) And Pointb(1, h) = Pointb1(1) + Convert.ToDouble(Settings.SeparacionTraslaposTB.Value) Then
                                        GoTo BreakSub
                                    End If
                                Next

                                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                                DXFid += 1

                                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, Pointb0, Pointb1, Ts, True,
                                       Double.Parse(Round(Pointb1(0) - Pointb0(0), 2)).ToString(Settings.RedondeoTB.Text), ScdryTextHeight, True))

                                DXFid += 14

                                DxfEntities.AppendText(DXF.DimensionHlin(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, Pointb0, Pointb1, Ts, "", EscalaGeneral))

                                DXFid += 1

                                DXFBlockId += 1
BreakSub:
                            End If
                        End If

                    Next

                End If
            End If
            ' Moves AcumXE to the next support start. The last support has no span after it, so
            ' this step is skipped there to keep i+1 inside the grid.
            If i <> FormularioPpal.BeamGeomDG.ColumnCount - 1 Then
                AcumXE = AcumXE + FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) + FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)
            End If

            ctBeamNumber += 1
        Next

    End Sub

End Module
