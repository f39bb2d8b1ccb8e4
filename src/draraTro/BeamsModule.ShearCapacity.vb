' Builds two module-level tables for beam design from the grids on the main form: BeamVu, a list
' of stations along the beam with the shear resistance at each, and BeamDesignENV, eleven sampled
' envelope values per span. GetBeamVn reads span geometry and stirrup zones and trims overlapping
' zones so that the zone with the larger GetShearAs ratio keeps the shared length. It then samples
' each span at its ends and middle outside the zones and adds points at zone and span boundaries.
' Each point's value comes from ShearPhiBeams feeding BeamShearResistance, and the table is
' finally sorted by station. Both routines log any exception to the console box instead of
' throwing, so a failure can leave the tables partly filled.
Imports System.Math
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Partial Module BeamsModule

    ''' <summary>
    ''' Rows from index 1 hold a station in column 1 and the shear resistance computed there in
    ''' column 2; GetBeamVn leaves row 0 and column 0 unused.
    ''' </summary>
    Public BeamVu(,) As Double
    ''' <summary>
    ''' One row per envelope grid column: column 0 is the station, and columns 1 to 4 copy rows 1 to
    ''' 4 of that grid column.
    ''' </summary>
    Public BeamDesignENV(,) As Double

#Region "Beams Utilities"

    ''' <summary>
    ''' Fills BeamVu. Geometry columns alternate: odd columns are treated as spans and even ones as
    ''' the gaps between them, which both the sampling loop and SpanBounds assume.
    ''' </summary>
    Public Sub GetBeamVn()
        Try
            Dim Station As Double
            Dim Axis As Integer = 1
            ' Holds ColumnCount+1 cumulative positions, with index 0 as the beam origin.
            Dim SpanBounds(FormularioPpal.BeamGeomDG.ColumnCount) As Double
            ' Per stirrup zone: 0 start, 1 midpoint, 2 end, 3 the ratio used to rank overlapping
            ' zones, 4 and 5 flags set when the start or end was adjusted against a neighbour or a
            ' span edge. It keeps one all-zero row when the grid is empty, and no station can fall
            ' strictly inside that row.
            Dim EstribosVigasDGval(0, 5) As Double
            Dim valAgrup(0) As Double
            ' The first span starts after the first geometry column, the same place as
            ' SpanBounds(1).
            Dim SpanStart As Double = FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / Interaction_diagram_code.IDUnitsConv(0)
            Dim SA(1) As Double
            Dim bN As Double
            Dim hN As Double
            Dim d_bN As Double

            Dim Nu_beams As Double
            Dim aux_s As Integer = 1
            Dim Results_beams(1) As Double

            If FormularioPpal.EstribosVigasDG.RowCount - 1 >= 0 Then
                ReDim EstribosVigasDGval(FormularioPpal.EstribosVigasDG.RowCount - 1, 5)
            End If
            SpanBounds(0) = 0.0
            ' SpanBounds(k) is the running sum of the first k geometry cells. For an odd column G,
            ' SpanBounds(G) is where that span starts and SpanBounds(G+1) is where it ends.
            For G = 0 To FormularioPpal.BeamGeomDG.ColumnCount - 1
                SpanBounds(Axis) = SpanBounds(Axis - 1) + FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0)
                Axis += 1
            Next
            For G = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                ' Zone start is cell 5 minus cell 2 and zone end is cell 7 plus cell 2, each
                ' rounded to two decimals; the midpoint uses only cells 5 and 7.
                EstribosVigasDGval(G, 0) = Round(FormularioPpal.EstribosVigasDG.Rows(G).Cells(5).Value / Interaction_diagram_code.IDUnitsConv(0) - FormularioPpal.EstribosVigasDG.Rows(G).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(7), 2)
                EstribosVigasDGval(G, 1) = Round((FormularioPpal.EstribosVigasDG.Rows(G).Cells(5).Value / Interaction_diagram_code.IDUnitsConv(0) + FormularioPpal.EstribosVigasDG.Rows(G).Cells(7).Value / Interaction_diagram_code.IDUnitsConv(0)) / 2, 2)
                EstribosVigasDGval(G, 2) = Round(FormularioPpal.EstribosVigasDG.Rows(G).Cells(7).Value / Interaction_diagram_code.IDUnitsConv(0) + FormularioPpal.EstribosVigasDG.Rows(G).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(7), 2)
                SA = GetShearAs(EstribosVigasDGval(G, 1), False)
                ' Clamping keeps the divisor positive so the ratio below never divides by zero; a
                ' zero first value gives a small positive ratio, and a zero second value makes the
                ' ratio tiny.
                If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                If SA(1) <= 0 Then : SA(1) = 99999 : End If
                EstribosVigasDGval(G, 3) = SA(0) / SA(1)
                EstribosVigasDGval(G, 4) = 0
                EstribosVigasDGval(G, 5) = 0
            Next
            ' Resolves overlaps pairwise: where one zone's start or end lies inside another zone,
            ' the zone with the larger column 3 ratio keeps the overlap and the other is cut back
            ' to leave a 0.01 gap. Example: A spans 1.00 to 3.00 with ratio 0.5 and B spans 2.50
            ' to 4.00 with ratio 0.8. B's start is inside A and B wins, so A now ends at 2.49, and
            ' A's end flag and B's start flag are set.
            For G = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                For i = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                    If G = i Then

                    Else
                        ' On equal ratios the else branch runs, so zone G is the one cut back.
                        If EstribosVigasDGval(G, 0) >= EstribosVigasDGval(i, 0) And EstribosVigasDGval(G, 0) <= EstribosVigasDGval(i, 2) Then

                            If EstribosVigasDGval(G, 3) > EstribosVigasDGval(i, 3) Then
                                EstribosVigasDGval(i, 2) = EstribosVigasDGval(G, 0) - 0.01
                            Else
                                EstribosVigasDGval(G, 0) = EstribosVigasDGval(i, 2) + 0.01
                            End If
                            EstribosVigasDGval(G, 4) = 1
                            EstribosVigasDGval(i, 5) = 1
                        End If
                        If EstribosVigasDGval(G, 2) >= EstribosVigasDGval(i, 0) And EstribosVigasDGval(G, 2) <= EstribosVigasDGval(i, 2) Then
                            If EstribosVigasDGval(G, 3) > EstribosVigasDGval(i, 3) Then
                                EstribosVigasDGval(i, 0) = EstribosVigasDGval(G, 2) + 0.01
                            Else
                                EstribosVigasDGval(G, 2) = EstribosVigasDGval(i, 0) - 0.01
                            End If
                            EstribosVigasDGval(G, 5) = 1
                            EstribosVigasDGval(i, 4) = 1
                        End If
                    End If
                Next
            Next

            Axis = 1

            ' Leaves room for up to four boundary points per zone and three samples per span;
            ' BeamVu row 0 stays unused because Axis starts at 1.
            Dim NumDataV = (UBound(EstribosVigasDGval, 1) + 1) * 4 + (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2 * 3

            ReDim BeamVu(NumDataV, 2)

            For [me] = 1 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
                Dim SpanLength As Double = FormularioPpal.BeamGeomDG.Rows(0).Cells([me]).Value / Interaction_diagram_code.IDUnitsConv(0)
                ' Stepping by half the span samples each span at its start, middle and end;
                ' halving is exact in binary, so j lands exactly on SpanLength.
                Dim deltaX As Double = FormularioPpal.BeamGeomDG.Rows(0).Cells([me]).Value / Interaction_diagram_code.IDUnitsConv(0) / 2

                ' With a negative width the step is negative, so the loop test flips to keep
                ' walking toward SpanLength.
                Dim signWidth As Boolean = (deltaX >= 0)

                Dim j = 0.0

                Do While If(signWidth, j <= SpanLength, j >= SpanLength)
                    ' Width and depth are scaled by 1000; the depth first subtracts the cover from
                    ' the settings form and a further 0.03.
                    bN = FormularioPpal.BeamGeomDG.Rows(1).Cells([me]).Value / Interaction_diagram_code.IDUnitsConv(9) * 1000
                    hN = (FormularioPpal.BeamGeomDG.Rows(2).Cells([me]).Value / Interaction_diagram_code.IDUnitsConv(9) - My.Forms.Settings.RecubrimientoVigasTXT.Text - 0.03) * 1000
                    d_bN = (FormularioPpal.BeamGeomDG.Rows(5).Cells([me]).Value / Interaction_diagram_code.IDUnitsConv(5))

                    Station = SpanStart + j

                    ' Points strictly inside a stirrup zone are skipped here, and the remainder
                    ' loop adds that zone's own points instead.
                    Dim insideStirrupZone As Boolean = False
                    For k = 0 To UBound(EstribosVigasDGval, 1)
                        If Station > EstribosVigasDGval(k, 0) And Station < EstribosVigasDGval(k, 2) Then
                            insideStirrupZone = True
                            Exit For
                        End If
                    Next

                    If Not insideStirrupZone Then
                        SA = GetShearAs(Station, False)
                        If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                        If SA(1) <= 0 Then : SA(1) = 99999 : End If


                        BeamVu(Axis, 1) = Station


                        ' aux_s is the 1-based span counter passed with the span length; the last
                        ' argument reduces the resistance by the percentage held in
                        ' TorsionValue(1).
                        Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells([me]).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                        BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                        Axis += 1
                    End If
                    j += deltaX
                    ' Without this exit a zero-length span would loop forever; such a span
                    ' contributes only its start point.
                    If deltaX = 0 Then Exit Do
                Loop
                ' Station still holds the span's end point here, even when that point was skipped,
                ' so adding the next even column's length gives the following span's start.
                SpanStart = Station + (FormularioPpal.BeamGeomDG.Rows(0).Cells([me] + 1).Value / Interaction_diagram_code.IDUnitsConv(0))
                aux_s = aux_s + 1
            Next
            'Remaider puntos vigas
            For j = 0 To UBound(EstribosVigasDGval, 1)
                aux_s = 1
                ' Finds the span whose interior strictly contains the zone midpoint. aux_s counts
                ' spans as G advances, so it matches the span number on a hit. Exit For ties each
                ' zone to at most one span, and a midpoint on a span edge or between spans adds no
                ' points.
                For G As Integer = 1 To UBound(SpanBounds) - 1 Step 2
                    If EstribosVigasDGval(j, 1) > SpanBounds(G) And EstribosVigasDGval(j, 1) < SpanBounds(G + 1) Then
                        bN = FormularioPpal.BeamGeomDG.Rows(1).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(9) * 1000
                        hN = (FormularioPpal.BeamGeomDG.Rows(2).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(9) - My.Forms.Settings.RecubrimientoVigasTXT.Text - 0.03) * 1000
                        ' Sets the shared full depth in the interaction diagram module; unlike hN,
                        ' it does not subtract the cover.
                        Interaction_diagram_code.h = FormularioPpal.BeamGeomDG.Rows(2).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(9) * 1000
                        d_bN = (FormularioPpal.BeamGeomDG.Rows(5).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(5))

                        ' A zone reaching back over the span start gets a point at the span edge,
                        ' and its start flag is set so that no point is added just before it.
                        If EstribosVigasDGval(j, 0) <= SpanBounds(G) Then
                            SA = GetShearAs(EstribosVigasDGval(j, 1) + 0.01, False)
                            If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                            If SA(1) <= 0 Then : SA(1) = 99999 : End If
                            BeamVu(Axis, 1) = SpanBounds(G)

                            Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                            BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                            Axis += 1
                            EstribosVigasDGval(j, 4) = 1
                        End If
                        If EstribosVigasDGval(j, 2) >= SpanBounds(G + 1) Then
                            SA = GetShearAs(EstribosVigasDGval(j, 1), False)
                            If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                            If SA(1) <= 0 Then : SA(1) = 99999 : End If
                            BeamVu(Axis, 1) = SpanBounds(G + 1)

                            Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                            BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                            Axis += 1
                            EstribosVigasDGval(j, 5) = 1
                        End If
                        ' A zone starting inside the span gets a point 0.015 before its start,
                        ' using the value at the start itself, unless a neighbour already abuts
                        ' there. It then gets a point at its start, using the midpoint value. When
                        ' the start equals the span start, both this branch and the edge branch
                        ' run, giving two points at one station that the sort merges.
                        If EstribosVigasDGval(j, 0) >= SpanBounds(G) Then
                            If EstribosVigasDGval(j, 4) = 0 Then
                                SA = GetShearAs(EstribosVigasDGval(j, 0), False)
                                If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                                If SA(1) <= 0 Then : SA(1) = 99999 : End If
                                BeamVu(Axis, 1) = EstribosVigasDGval(j, 0) - 0.015

                                Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                                BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                                Axis += 1
                            End If
                            SA = GetShearAs(EstribosVigasDGval(j, 1), False)
                            If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                            If SA(1) <= 0 Then : SA(1) = 99999 : End If
                            BeamVu(Axis, 1) = EstribosVigasDGval(j, 0)

                            Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                            BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                            Axis += 1
                        End If
                        ' Mirrors the start case: a point at the zone end uses the midpoint value,
                        ' then a point 0.015 after it uses the value at the end, unless the end
                        ' flag is set.
                        If EstribosVigasDGval(j, 2) <= SpanBounds(G + 1) Then
                            SA = GetShearAs(EstribosVigasDGval(j, 1), False)
                            If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                            If SA(1) <= 0 Then : SA(1) = 99999 : End If
                            BeamVu(Axis, 1) = EstribosVigasDGval(j, 2)

                            Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                            BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                            Axis += 1
                            If EstribosVigasDGval(j, 5) = 0 Then
                                SA = GetShearAs(EstribosVigasDGval(j, 2), False)
                                If SA(0) <= 0 Then : SA(0) = 0.1 : End If
                                If SA(1) <= 0 Then : SA(1) = 99999 : End If
                                BeamVu(Axis, 1) = EstribosVigasDGval(j, 2) + 0.015

                                Results_beams = ShearPhiBeams(aux_s, FormularioPpal.BeamGeomDG.Rows(0).Cells(G).Value / Interaction_diagram_code.IDUnitsConv(0), bN, hN, d_bN, Convert.ToDouble(My.Forms.Settings.FyTB.Value))
                                BeamVu(Axis, 2) = BeamShearResistance(bN, hN, Convert.ToDouble(My.Forms.Settings.FyTB.Value), d_bN, SA(0), SA(1), Results_beams(0), Results_beams(1), 1 - TorsionValue(1) / 100)

                                Axis += 1
                            End If
                        End If

                        Exit For
                    End If
                    aux_s = aux_s + 1
                Next
            Next

            'Verificacion orden puntos vigas

            Dim StartFor As Double = 1
            Dim FinFor As Double = UBound(BeamVu, 1)
            Dim aux2(2) As Double
            Dim aux3 As Double

            ' Exchange sort by station over rows 1 to the last. Rows with equal stations are not
            ' swapped, but both take the larger resistance. Example: (3,50),(1,40),(1,60) becomes
            ' (1,60),(1,60),(3,50). Unfilled rows keep station 0 and value 0 and are sorted like
            ' any other row.
            For f = StartFor To FinFor - 1
                For g = f + 1 To FinFor
                    If BeamVu(f, 1) >= BeamVu(g, 1) Then
                        For k = 1 To 2
                            aux2(k) = BeamVu(g, k)
                            If BeamVu(f, 1) = BeamVu(g, 1) Then
                                If BeamVu(f, 2) > BeamVu(g, 2) Then
                                    aux3 = BeamVu(f, 2)
                                Else
                                    aux3 = BeamVu(g, 2)
                                End If
                                BeamVu(f, 2) = aux3
                                BeamVu(g, 2) = aux3
                            Else
                                BeamVu(g, k) = BeamVu(f, k)
                                BeamVu(f, k) = aux2(k)
                            End If
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            ' The exception message goes to the console box, and BeamVu keeps whatever rows were
            ' already written.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (7): obtener cortantes" + ex.Message & vbNewLine)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Fills BeamDesignENV from the envelope grid, taking eleven consecutive columns per span from
    ''' the list that GetBeamSpans builds.
    ''' </summary>
    Public Sub GetAllResults()
        Try
            Dim a = 0
            Dim aux = 0
            ReDim BeamDesignENV(FormularioPpal.SolicitacionesVigasDG_ENV.ColumnCount - 1, 4)
            GetBeamSpans()

            For G = 0 To UBound(BeamSpans)
                For i = 0 To 10
                    ' Column 1 of BeamSpans is used as the span start and column 2 as its length,
                    ' so i steps in tenths: with start 2.0 and length 5.0, i = 3 gives 3.5. aux
                    ' always equals G.
                    BeamDesignENV(a, 0) = BeamSpans(aux, 1) + BeamSpans(aux, 2) * (i) / 10
                    ' Column i + 11*G holds point i of span G; a grid with fewer columns raises an
                    ' exception that the Catch logs.
                    BeamDesignENV(a, 1) = FormularioPpal.SolicitacionesVigasDG_ENV.Rows(1).Cells(i + 11 * G).Value
                    BeamDesignENV(a, 2) = FormularioPpal.SolicitacionesVigasDG_ENV.Rows(2).Cells(i + 11 * G).Value
                    BeamDesignENV(a, 3) = FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(i + 11 * G).Value
                    BeamDesignENV(a, 4) = FormularioPpal.SolicitacionesVigasDG_ENV.Rows(4).Cells(i + 11 * G).Value
                    a += 1
                Next
                aux += 1
            Next

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (8): obtener envolvente" + ex.Message & vbNewLine)
        End Try
    End Sub


End Module
