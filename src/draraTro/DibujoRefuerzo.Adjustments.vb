' Draws the reinforcement bars recorded in one column of the data grid into the active AutoCAD
' drawing. It draws their laps, hooks, labels and dimensions, and passes each drawn length to
' PesoRef. Ajustes first builds cumulative floor heights from the geometry grid. It then groups
' consecutive non-zero rows of column celda into runs, stored bottom-up in Contador. For each run
' it collects bar sizes and counts from the rows picked by Mode, computes each lap length, and
' draws a first piece, the middle pieces with hooks where counts drop, and a closing hook or
' straight end. It writes module-level arrays such as barras, Cantidad, Tausar and
' alturaAcumulada, plus PisoFinal2 and AlturaFinal, so they keep the last run's values.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Partial Module DibujoRefuerzo

    ''''''''''''Ajustes
    Public Sub Ajustes(Mode As String, celda As Integer, convencion As String, ubicacion As Integer, DataGridSender As Object, GeomGridSender As Object)
        ' This is paired with Revoke at the end of the procedure, or in fallo on a run-time error.
        OleMessageFilter.Register()
        ' From here a run-time error jumps to fallo, which revokes the filter and rethrows the
        ' exception to the caller.
        On Error GoTo fallo
        Dim A, i, j, k, h, l, ll As Integer
        ' Contador(run, field) describes each run of consecutive non-zero rows: 1 is its lowest
        ' row (highest index), 2 its highest row, 3 and 4 their labels, and 5 and 6 their floor
        ' numbers. Runs use indices 1 to 9.
        Dim Contador(9, 6) As Object
        Dim e As Integer
        Dim DimAcotaTraslape As Autodesk.AutoCAD.Interop.Common.AcadDimAligned = Nothing
        Dim NuevoGancho(5) As Double
        Dim LPNuevoGancho(2) As Double
        Dim PuntoDimini(2) As Double
        Dim PuntoDimfin(2) As Double
        Dim OffsetCoordenadas(2) As Double
        Dim PuntoLineaBB(2) As Double
        Dim LPBB As Autodesk.AutoCAD.Interop.Common.AcadLWPolyline = Nothing
        Dim LineaBB As Autodesk.AutoCAD.Interop.Common.AcadLine = Nothing
        Dim PuntoDimetiqini(2) As Double
        Dim LETEXT As Autodesk.AutoCAD.Interop.Common.AcadText = Nothing
        Dim OffsetTexto As Double
        Dim LongitudDiferencia As Integer
        Dim IteraDif As Integer
        Dim AjusteContinuo As Boolean = False
        ReDim alturaAcumulada(GeomGridSender.RowCount - 1)
        ' alturaAcumulada(n) accumulates floor heights from the bottom. In entry 0, late binding
        ' converts the two Settings text values to numbers before adding them to 0.4.
        alturaAcumulada(0) = 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text
        ' The geometry grid lists the top floor first, so the sum walks its rows from the last one
        ' upward. i finishes at 0, which is why the first run below gets index 1.
        i = GeomGridSender.RowCount - 1
        For A = 0 To GeomGridSender.RowCount - 2
            alturaAcumulada(A + 1) = alturaAcumulada(A) + GeomGridSender.Rows(i).Cells(2).Value + GeomGridSender.Rows(i).Cells(1).Value
            i -= 1
        Next
        ' Finds the zero or empty cell nearest the bottom of the grid; rows below it never become
        ' runs. If there is none, A ends at -1 and nothing is drawn.
        For A = DataGridSender.RowCount - 1 To 0 Step -1
            If DataGridSender.Rows(A).Cells(celda).Value = 0 Or DataGridSender.Rows(A).Cells(celda).Value = Nothing Then
                Exit For
            End If
        Next
        ' Each lap of this loop skips one zero row or records one run, moving A toward row 0. Row
        ' k maps to floor (RowCount - k) / 2 for even k and (RowCount - k + 1) / 2 for odd k. With
        ' 10 rows, rows 9 and 8 are floor 1 and rows 1 and 0 are floor 5.
        While True
            If A < 0 Then
                Exit While
            End If
            If DataGridSender.Rows(A).Cells(celda).Value <> 0 Then
                i += 1
                Contador(i, 1) = A
                Contador(i, 3) = DataGridSender.Rows(A).Cells(1).Value
                If A Mod 2 = 0 Then
                    Contador(i, 5) = (DataGridSender.RowCount - Contador(i, 1)) / 2
                Else
                    Contador(i, 5) = (DataGridSender.RowCount - Contador(i, 1) + 1) / 2
                End If
            End If
            ' k and A move together, and ll is 1 inside a run. A zero then closes the run at A +
            ' 1, the last non-zero row, without moving A. The next lap steps past that zero and
            ' starts the following run.
            For k = A To 0 Step -1
                If DataGridSender.Rows(k).Cells(celda).Value = 0 Then
                    If ll = 0 Then
                        A -= 1
                    Else
                        ll = 0
                        Contador(i, 2) = A + 1
                        Contador(i, 4) = DataGridSender.Rows(A + 1).Cells(1).Value
                        If Contador(i, 2) Mod 2 = 0 Then
                            Contador(i, 6) = (DataGridSender.RowCount - Contador(i, 2)) / 2
                        Else
                            Contador(i, 6) = (DataGridSender.RowCount - Contador(i, 2) + 1) / 2
                        End If
                    End If

                    GoTo IniciaRecorrido
                Else
                    A -= 1
                    ll = 1
                End If
            Next
IniciaRecorrido:
            ' Reached with ll = 1 only after stepping past row 0 inside a run. The run then ends
            ' at row 0, and A is -1, which stops the while loop.
            If A <= 0 And ll = 1 Then
                Contador(i, 2) = 0
                Contador(i, 4) = DataGridSender.Rows(0).Cells(1).Value
                Contador(i, 6) = (DataGridSender.RowCount - Contador(i, 2)) / 2
            End If
        End While
        ' j is the number of runs found.
        j = i
        Dim n1 As Integer
        ' n1 is the row step between picked rows: two rows make one floor, four rows make two
        ' floors.
        If Mode = "todos" Then n1 = 2 Else n1 = 4
        For i = 1 To j
            ' These module-level arrays are rebuilt for each run; index 0 always comes from the
            ' run's lowest row.
            ReDim Tausar(0)
            ReDim barras(0)
            ReDim Cantidad(0)
            LongitudDiferencia = 0
            ' l is the row offset from the run's lowest row to the first picked row above it. It
            ' depends on Mode, the floor's parity and the row label, so "par" and "impar" pick
            ' alternating floors.
            If Mode = "impar" Then
                If Contador(i, 5) Mod 2 = 0 Then
                    If Contador(i, 3) = "Inferior" Then
                        l = 3
                    Else
                        l = 2
                    End If
                Else
                    If Contador(i, 3) = "Inferior" Then
                        l = 1
                    Else
                        l = 4
                    End If
                End If
            ElseIf Mode = "par" Then
                If Contador(i, 5) Mod 2 = 0 Then
                    If Contador(i, 3) = "Inferior" Then
                        l = 1
                    Else
                        l = 4
                    End If
                Else
                    If Contador(i, 3) = "Inferior" Then
                        l = 3
                    Else
                        l = 2
                    End If
                End If
            ElseIf Mode = "todos" Then
                If Contador(i, 3) = "Inferior" Then
                    l = 1
                Else
                    l = 2
                End If
            End If
            ' barras, Cantidad and Tausar grow in step: entry A holds the A-th picked row, and
            ' Tausar(A) is the lap between bars A - 1 and A.
            A = 1
            barras(A - 1) = DataGridSender.Rows(Contador(i, 1)).Cells(celda + 1).Value
            Cantidad(A - 1) = DataGridSender.Rows(Contador(i, 1)).Cells(celda).Value
            ' Picks every n1-th row upward until the run's top row, row 0, or a zero or empty
            ' cell.
            For k = Contador(i, 1) - l To Contador(i, 2) Step -n1
                If k < 0 Then
                    Exit For
                End If
                If DataGridSender.Rows(k).Cells(celda).Value = 0 Or DataGridSender.Rows(k).Cells(celda).Value = Nothing Then
                    Exit For
                End If
                If k Mod 2 = 0 Then
                    e = (DataGridSender.RowCount - k) / 2
                Else
                    e = (DataGridSender.RowCount - k + 1) / 2
                End If
                ReDim Preserve barras(UBound(barras) + 1)
                ReDim Preserve Cantidad(UBound(Cantidad) + 1)
                barras(A) = DataGridSender.Rows(k).Cells(celda + 1).Value
                Cantidad(A) = DataGridSender.Rows(k).Cells(celda).Value
                ReDim Preserve Tausar(UBound(Tausar) + 1)
                ' The lap takes the larger traslapos of the two bars and scales it by √(21 /
                ' fc_bars(e)) and ClaseTraslapoC. For example, 0.6 with fc_bars(e) = 28 and
                ' ClaseTraslapoC = 1.3 gives 0.6 × 0.866 × 1.3 ≈ 0.68.
                If traslapos(barras(A)) > traslapos(barras(A - 1)) Then
                    Tausar(A) = traslapos(barras(A)) * (21 / fc_bars(e)) ^ 0.5 * ClaseTraslapoC
                Else
                    Tausar(A) = traslapos(barras(A - 1)) * (21 / fc_bars(e)) ^ 0.5 * ClaseTraslapoC
                End If
                A += 1
            Next
            ' A spare entry, so that Cantidad(A + 1) exists when the hook check below reaches the
            ' last bar.
            ReDim Preserve Cantidad(UBound(Cantidad) + 1)
            ' The first piece is drawn 0.1 left of RebarStartPoint; OffsetCoordenadas places the
            ' dimension lines to the right.
            LPNuevoGancho(0) = RebarStartPoint(0) - 0.1
            PuntoDimfin(0) = LPNuevoGancho(0)
            OffsetCoordenadas(0) = RebarStartPoint(0) + 0.35

            PuntoDimetiqini(0) = RebarStartPoint(0) + 0.25 + Settings.SeparacionTXTvertTB.Text
            ' An "Inferior" run starts one traslapos length below the base of its first floor. A
            ' "Superior" run starts alturasV, half of alturas and half a traslapos below the top
            ' of that floor. PuntoDimini keeps the reference height used by later dimensions.
            If Contador(i, 3) = "Inferior" Then
                LPNuevoGancho(1) = alturaAcumulada(Contador(i, 5) - 1) - traslapos(barras(0))
                PuntoDimini(1) = alturaAcumulada(Contador(i, 5) - 1)
            Else
                LPNuevoGancho(1) = alturaAcumulada(Contador(i, 5)) - alturasV(Contador(i, 5)) - alturas(Contador(i, 5)) / 2 - traslapos(barras(0)) / 2
                PuntoDimini(1) = alturaAcumulada(Contador(i, 5))
            End If
            ' With more than one bar, the first piece ends at the first lap's upper end, and the
            ' branches differ only in which floor's base and height they use. With ubicacion 0 the
            ' end is base + alturas/2 + lap/2, which centres the lap at mid-height. With ubicacion
            ' 1 the end is base + lap.
            If UBound(barras) > 0 Then
                If Mode = "impar" And Contador(i, 5) Mod 2 = 0 Then
                    PuntoDimfin(1) = alturaAcumulada(Contador(i, 5)) + alturas(Contador(i, 5) + 1) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "impar" And Contador(i, 5) Mod 2 <> 0 Then
                    PuntoDimfin(1) = alturaAcumulada(Contador(i, 5) - 1) + alturas(Contador(i, 5)) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "par" And Contador(i, 5) Mod 2 = 0 Then
                    PuntoDimfin(1) = alturaAcumulada(Contador(i, 5) - 1) + alturas(Contador(i, 5)) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "par" And Contador(i, 5) Mod 2 <> 0 Then
                    PuntoDimfin(1) = alturaAcumulada(Contador(i, 5)) + alturas(Contador(i, 5) + 1) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "todos" And Contador(i, 3) = "Inferior" Then
                    PuntoDimfin(1) = alturaAcumulada(Contador(i, 5) - 1) + alturas(Contador(i, 5)) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "todos" And Contador(i, 3) = "Superior" Then
                    PuntoDimfin(1) = alturaAcumulada(Contador(i, 5)) + alturas(Contador(i, 5) + 1) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                End If

                ' Rounds the piece's length, not its end height, to 0.1. A start of 2.35 and an
                ' end of 5.62 give length 3.27, so the end becomes 2.35 + 3.3 = 5.65.
                PuntoDimfin(1) = Math.Round(PuntoDimfin(1) - LPNuevoGancho(1), 1) + LPNuevoGancho(1)
                LineaBB = Acadapp.ActiveDocument.ModelSpace.AddLine(LPNuevoGancho, PuntoDimfin)
                LineaBB.Layer = Reinforcementlayer
                ' PesoRef gets each drawn length with its bar size and count; the last argument is
                ' True only for hooked polylines.
                PesoRef(LineaBB.Length, barras(0), Cantidad(0) - LongitudDiferencia, False, False)
                PuntoDimetiqini(1) = LPNuevoGancho(1) + LineaBB.Length / 2 - 0.4
                ' The label joins count, diameter notation, bar notation, length notation and the
                ' length formatted with RedondeoTB. It is placed at the piece's middle and turned
                ' 90 degrees.
                LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(Cantidad(0) - LongitudDiferencia & Settings.NotacionDiamTB.Text & NotacionRefuerzo(barras(0)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LineaBB.Length, 1)).ToString(Settings.RedondeoTB.Text), PuntoDimetiqini, Maintextheight)
                LETEXT.Layer = textlayer
                LETEXT.Rotation = 1.570796326794895
                DibujoConvencion(PuntoDimetiqini(0) - LETEXT.Height / 2, PuntoDimetiqini(1) - LETEXT.Height, convencion)

                'dimension
                PuntoDimini(0) = LPNuevoGancho(0)
                ' This dimension spans from the first piece's start up to the PuntoDimini
                ' reference height.
                DimAcotaTraslape = Acadapp.ActiveDocument.ModelSpace.AddDimAligned(LPNuevoGancho, PuntoDimini, OffsetCoordenadas)
                DimAcotaTraslape.StyleName = InternalDimstyle
                DimAcotaTraslape.ScaleFactor = EscalaGeneral
                DimAcotaTraslape.Layer = ReinfDimlayer

                ' LPNuevoGancho and PuntoDimfin now bound the first lap: it starts Tausar(1) below
                ' the first piece's end, which PuntoDimfin keeps.
                LPNuevoGancho(1) = PuntoDimfin(1) - Tausar(1)
                PuntoDimfin(1) = LPNuevoGancho(1) + Tausar(1)
            Else
                ' A single bar gets a provisional end one Tausar(0) above its start; the loop
                ' below does not run, and the end step draws it.
                PuntoDimfin(1) = LPNuevoGancho(1) + Tausar(0)
            End If
            ' Later pieces start at RebarStartPoint itself, not 0.1 to its left.
            LPNuevoGancho(0) = RebarStartPoint(0)
            PuntoDimfin(0) = LPNuevoGancho(0)
            PuntoDimetiqini(0) = RebarStartPoint(0) + 0.25

            ' e tracks the current bar's floor and h its index in barras; h stays 0 when the run
            ' has a single bar.
            e = Contador(i, 5)
            PisoFinal2 = Contador(i, 6)
            h = 1
            If UBound(barras) = 0 Then
                h = 0
            End If
            ' Each lap may hook off bars that stop, then dimensions the lap ending at PuntoDimfin,
            ' then draws bar h up to the next lap. The last bar is left to the end step.
            For A = 1 To UBound(barras)
                LongitudDiferencia = 0
                IteraDif = 0
                ' PisoFinal2 holds the last floor of this run, set above.
                If e <> PisoFinal2 And Cantidad(A) - Cantidad(A + 1) > 0 Then
                    ' Scans four rows, starting at RowCount - 2e (the upper row of floor e), and
                    ' compares each with the row above. The first change sets LongitudDiferencia
                    ' to the number of bars that stop, but a change to zero or an increase gives
                    ' no hook. IteraDif counts the unchanged rows passed and reaches 4 when none
                    ' changed.
                    For l = -2 * e + DataGridSender.RowCount To -2 * e + DataGridSender.RowCount - 3 Step -1
                        ' While this scan runs, a run-time error jumps to L1 and skips the rest
                        ' of that lap's hook work.
                        On Error GoTo L1
                        If DataGridSender.Rows(l).Cells(celda).Value <> DataGridSender.Rows(l - 1).Cells(celda).Value Then
                            LongitudDiferencia = DataGridSender.Rows(l).Cells(celda).Value - DataGridSender.Rows(l - 1).Cells(celda).Value
                            If DataGridSender.Rows(l - 1).Cells(celda).Value = 0 Then
                                LongitudDiferencia = 0
                                GoTo L1
                            ElseIf LongitudDiferencia < 0 Then
                                LongitudDiferencia = 0
                                GoTo L1
                            Else
                                Exit For
                            End If
                        End If
                        IteraDif += +1
                    Next
                    ' Restores the fallo handler once the scan ends without an error.
                    On Error GoTo fallo
                    ' Hooks alternate between 0.2 to the left of the bar for even A after the
                    ' first, and 0.1 for the others.
                    If A <> 1 And A Mod 2 = 0 Then
                        NuevoGancho(0) = LPNuevoGancho(0) - 0.2
                    Else
                        NuevoGancho(0) = LPNuevoGancho(0) - 0.1
                    End If
                    NuevoGancho(1) = LPNuevoGancho(1)
                    NuevoGancho(2) = NuevoGancho(0)
                    ' The hook rises to the cover below the top of floor e when the first scanned
                    ' row changed. It rises to the top of floor e + 1 when IteraDif is 1 to 3, and
                    ' no hook is drawn when it is 4.
                    If IteraDif = 0 Then
                        NuevoGancho(3) = alturaAcumulada(e) - Settings.RecubrimientoGanchoTB.Text
                    ElseIf IteraDif <= 3 Then
                        NuevoGancho(3) = alturaAcumulada(e + 1) - Settings.RecubrimientoGanchoTB.Text
                    Else
                        LongitudDiferencia = 0
                        GoTo L1
                    End If
                    ' NuevoGancho is a three-point polyline: straight up from the bar start, then
                    ' ganchos(barras(A)) to the left at the top.
                    NuevoGancho(4) = NuevoGancho(2) - ganchos(barras(A))
                    NuevoGancho(5) = NuevoGancho(3)
                    ' Shifts the start so that rise minus hook length becomes a multiple of 0.1. A
                    ' rise of 2.83 and a hook of 0.30 give 2.53, which rounds to 2.5, so the start
                    ' moves up 0.03 and the rise becomes 2.80.
                    NuevoGancho(1) += (NuevoGancho(3) - NuevoGancho(1) + NuevoGancho(4) - NuevoGancho(2) - Math.Round(NuevoGancho(3) - NuevoGancho(1) + NuevoGancho(4) - NuevoGancho(2), 1))
                    ' If rounding pushed the start above the hook top, the bar restarts from the
                    ' first bar's start, 0.1 further left. AjusteContinuo is cleared at L1.
                    If NuevoGancho(1) > NuevoGancho(3) Then
                        FormularioPpal.Consola.AppendText("No fue posible rematar correctamente el ajuste en la columna " & FormularioPpal.ColumnsCB.Text & vbNewLine)
                        If Contador(i, 3) = "Inferior" Then
                            LPNuevoGancho(1) = alturaAcumulada(Contador(i, 5) - 1) - traslapos(barras(0))
                        Else
                            LPNuevoGancho(1) = alturaAcumulada(Contador(i, 5)) - alturasV(Contador(i, 5)) - alturas(Contador(i, 5)) / 2 - traslapos(barras(0)) / 2
                        End If
                        NuevoGancho(1) = LPNuevoGancho(1)
                        NuevoGancho(0) -= 0.1
                        NuevoGancho(2) = NuevoGancho(0)
                        NuevoGancho(4) -= 0.1
                        PuntoDimetiqini(1) = NuevoGancho(1)
                        LPNuevoGancho(1) = NuevoGancho(1)
                        AjusteContinuo = True
                    End If
                    LPBB = Acadapp.ActiveDocument.ModelSpace.AddLightWeightPolyline(NuevoGancho)
                    LPBB.Layer = Reinforcementlayer
                    ' The hooked polyline is weighed with LongitudDiferencia, the count of bars
                    ' that stop, as its count.
                    PesoRef(LPBB.Length, barras(h), LongitudDiferencia, False, True)
                    PuntoDimetiqini(0) = NuevoGancho(4) - 0.1
                    PuntoDimetiqini(1) = NuevoGancho(5) + Settings.SeparacionTXTvertTB.Text
                    ' The hook length goes at the hook end. The main label goes beside the hooked
                    ' bar, near its start when IteraDif is 0 and at mid-length otherwise.
                    LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(Double.Parse(ganchos(barras(A))).ToString(Settings.RedondeoTB.Text), PuntoDimetiqini, ScdryTextHeight)
                    LETEXT.Layer = Sdrytextlayer
                    If IteraDif = 0 Then
                        PuntoDimetiqini(1) = LPNuevoGancho(1) + 0.2
                    Else
                        PuntoDimetiqini(1) = LPNuevoGancho(1) + LPBB.Length / 2
                    End If
                    PuntoDimetiqini(0) = NuevoGancho(4) + Settings.SeparacionTXTvertTB.Text
                    OffsetTexto = PuntoDimetiqini(0)
                    LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(LongitudDiferencia & Settings.NotacionDiamTB.Text & NotacionRefuerzo(barras(h)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LPBB.Length, 1)).ToString(Settings.RedondeoTB.Text) & " ", PuntoDimetiqini, Maintextheight)
                    LETEXT.Layer = textlayer
                    LETEXT.Rotation = 1.570796326794895
                    DibujoConvencion(PuntoDimetiqini(0) - LETEXT.Height / 2, PuntoDimetiqini(1) - LETEXT.Height, convencion)
                    PuntoDimetiqini(0) = RebarStartPoint(0) + 0.3
                End If
L1:
                ' On Error GoTo -1 clears an error that jumped here from the scan. Without it the
                ' error would stay active, and later errors would bypass fallo.
                On Error GoTo -1
                On Error GoTo fallo
                ' After that fallback, this lap drops the bar reduction and starts one lap below
                ' the current end.
                If AjusteContinuo = True Then LongitudDiferencia = 0 : LPNuevoGancho(1) = PuntoDimfin(1) - Tausar(1) : AjusteContinuo = False
                ' Dimensions the lap between LPNuevoGancho and PuntoDimfin. When AcotarTraslaposCB
                ' is unchecked the dimension is deleted at once, yet DimAcotaTraslape still refers
                ' to it, which affects the end step's Is Nothing test.
                DimAcotaTraslape = Acadapp.ActiveDocument.ModelSpace.AddDimAligned(LPNuevoGancho, PuntoDimfin, OffsetCoordenadas)
                DimAcotaTraslape.StyleName = InternalDimstyle
                DimAcotaTraslape.ScaleFactor = EscalaGeneral
                DimAcotaTraslape.Layer = ReinfDimlayer
                If Settings.AcotarTraslaposCB.Checked = False Then
                    DimAcotaTraslape.Delete()
                End If
                ' The last bar is drawn by the end step, so no further piece is computed.
                If A = UBound(barras) Then Exit For
                If Mode = "todos" Then
                    PuntoDimfin(1) = LPNuevoGancho(1) + Tausar(h) / 2 + alturas(e) / 2 + alturasV(e) + alturas(e + 1) / 2 + Tausar(h + 1) / 2
                Else
                    PuntoDimfin(1) = LPNuevoGancho(1) + Tausar(h) / 2 + alturas(e) / 2 + alturasV(e) + alturas(e + 1) + alturasV(e + 1) + alturas(e + 2) / 2 + Tausar(h + 1) / 2
                End If
                ' With ubicacion 1 the end is instead one full alturas plus alturasV above the
                ' current start (two floors for "par"/"impar"), plus the next lap.
                If ubicacion = 1 And Mode = "todos" Then PuntoDimfin(1) = LPNuevoGancho(1) + alturas(e) + alturasV(e) + Tausar(h + 1)
                If ubicacion = 1 And Mode <> "todos" Then PuntoDimfin(1) = LPNuevoGancho(1) + alturas(e) + alturasV(e) + alturas(e + 1) + alturasV(e + 1) + Tausar(h + 1)

                ' The length is rounded to 0.01 here, not 0.1 as for the first and last pieces.
                PuntoDimfin(1) = Math.Round(PuntoDimfin(1) - LPNuevoGancho(1), 2) + LPNuevoGancho(1)
                LineaBB = Acadapp.ActiveDocument.ModelSpace.AddLine(LPNuevoGancho, PuntoDimfin)
                LineaBB.Layer = Reinforcementlayer
                ' The count leaves out the LongitudDiferencia bars that the hook above stopped.
                PesoRef(LineaBB.Length, barras(h), Cantidad(h) - LongitudDiferencia, False, False)
                PuntoDimetiqini(1) = LPNuevoGancho(1) + LineaBB.Length / 2 - 0.4
                LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(Cantidad(h) - LongitudDiferencia & Settings.NotacionDiamTB.Text & NotacionRefuerzo(barras(h)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LineaBB.Length, 1)).ToString(Settings.RedondeoTB.Text), PuntoDimetiqini, Maintextheight)
                LETEXT.Layer = textlayer
                LETEXT.Rotation = 1.570796326794895
                DibujoConvencion(PuntoDimetiqini(0) - LETEXT.Height / 2, PuntoDimetiqini(1) - LETEXT.Height, convencion)

                ' Successive bars alternate between RebarStartPoint and an offset of
                ' SeparacionTraslaposTB, and their label position switches along with them.
                If h Mod 2 = 0 Then
                    LPNuevoGancho(0) = RebarStartPoint(0)
                    PuntoDimetiqini(0) = RebarStartPoint(0) + 0.25
                Else
                    LPNuevoGancho(0) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                    PuntoDimetiqini(0) = RebarStartPoint(0)
                End If
                PuntoDimfin(0) = LPNuevoGancho(0)
                ' The next piece starts one lap below the end just drawn, rounded to 0.01; h and e
                ' then advance to the next bar and floor.
                LPNuevoGancho(1) = Math.Round(PuntoDimfin(1) - Tausar(h + 1), 2)
                h += 1
                If Mode = "todos" Then e += 1 Else e += 2
            Next
            ' The end step below reads these.
            PisoFinal2 = Contador(i, 6)
            AlturaFinal = alturaAcumulada(PisoFinal2)
            ' The top row's label decides how the run ends. "Superior" closes with a hook rising
            ' to the cover below AlturaFinal and turning right. "Inferior" closes with a straight
            ' piece ending alturas/2 plus alturasV below AlturaFinal. h equals UBound(barras)
            ' here, so barras(h) is the last bar.
            If Contador(i, 4) = "Superior" Then
                NuevoGancho(0) = LPNuevoGancho(0)
                NuevoGancho(1) = PuntoDimfin(1) - Tausar(UBound(Tausar))
                NuevoGancho(2) = LPNuevoGancho(0)
                NuevoGancho(3) = AlturaFinal - Settings.RecubrimientoGanchoTB.Text
                NuevoGancho(4) = LPNuevoGancho(0) + ganchos(barras(UBound(barras)))
                NuevoGancho(5) = NuevoGancho(3)
                ' This hook turns right, so the shift makes rise plus hook length a multiple of
                ' 0.1.
                NuevoGancho(1) += (NuevoGancho(3) - NuevoGancho(1) + NuevoGancho(4) - NuevoGancho(2) - Math.Round(NuevoGancho(3) - NuevoGancho(1) + NuevoGancho(4) - NuevoGancho(2), 1))
                LPNuevoGancho(1) = NuevoGancho(1)
                ' DimAcotaTraslape is shared by all runs, so it is Nothing only when this run has
                ' one bar and no earlier run created a dimension.
                If DimAcotaTraslape Is Nothing Then
                    'dimension
                    LPNuevoGancho(1) = alturaAcumulada(Contador(i, 5)) - alturasV(Contador(i, 5))
                    DimAcotaTraslape = Acadapp.ActiveDocument.ModelSpace.AddDimAligned(LPNuevoGancho, PuntoDimfin, OffsetCoordenadas)
                    DimAcotaTraslape.StyleName = InternalDimstyle
                    DimAcotaTraslape.ScaleFactor = EscalaGeneral
                    DimAcotaTraslape.Layer = ReinfDimlayer

                    PuntoLineaBB(0) = LPNuevoGancho(0)
                    PuntoLineaBB(1) = NuevoGancho(1)
                    If PuntoDimini(0) <> 0.0 Then
                        DimAcotaTraslape = Acadapp.ActiveDocument.ModelSpace.AddDimAligned(PuntoDimini, PuntoLineaBB, OffsetCoordenadas)
                        DimAcotaTraslape.StyleName = InternalDimstyle
                        DimAcotaTraslape.ScaleFactor = EscalaGeneral
                        DimAcotaTraslape.Layer = ReinfDimlayer
                        If Settings.AcotarTraslaposCB.Checked = False Then
                            DimAcotaTraslape.Delete()
                        End If
                    End If
                Else
                    ' Otherwise, for every run but the last, the first extension point of the
                    ' latest dimension moves to the adjusted hook start.
                    If i <> j Then DimAcotaTraslape.ExtLine1Point = LPNuevoGancho
                End If
                LPBB = Acadapp.ActiveDocument.ModelSpace.AddLightWeightPolyline(NuevoGancho)
                LPBB.Layer = Reinforcementlayer
                PesoRef(LPBB.Length, barras(h), Cantidad(h) - LongitudDiferencia, False, True)
                PuntoDimetiqini(0) = NuevoGancho(2)
                PuntoDimetiqini(1) = NuevoGancho(5) + Settings.RecubrimientoGanchoTB.Text + 0.05
                LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(Double.Parse(ganchos(barras(UBound(barras)))).ToString(Settings.RedondeoTB.Text), PuntoDimetiqini, ScdryTextHeight)
                LETEXT.Layer = Sdrytextlayer
                ' The main label sits just above the start when the last bar begins on the top
                ' floor, and at mid-length otherwise. It sits near the hook start when
                ' PuntoDimini's x is still 0.0, and moves 0.1 further left when it lies below
                ' PuntoDimfin.
                If e = PisoFinal2 Then
                    PuntoDimetiqini(1) = LPNuevoGancho(1) + 0.2
                Else
                    PuntoDimetiqini(1) = LPNuevoGancho(1) + LPBB.Length / 2
                End If
                If PuntoDimini(0) = 0.0 Then PuntoDimetiqini(1) = NuevoGancho(1) + 0.2
                PuntoDimetiqini(0) = LPNuevoGancho(0) - 0.08
                If PuntoDimetiqini(1) < PuntoDimfin(1) Then PuntoDimetiqini(0) = PuntoDimetiqini(0) - 0.1
                LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(Cantidad(h) - LongitudDiferencia & Settings.NotacionDiamTB.Text & NotacionRefuerzo(barras(h)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LPBB.Length, 1)).ToString(Settings.RedondeoTB.Text) & " ", PuntoDimetiqini, Maintextheight)
                LETEXT.Layer = textlayer
                LETEXT.Rotation = 1.570796326794895
                DibujoConvencion(PuntoDimetiqini(0) - LETEXT.Height / 2, PuntoDimetiqini(1) - LETEXT.Height, convencion)
            ElseIf Contador(i, 4) = "Inferior" Then
                ' The straight end's length is rounded to 0.1, like the first piece.
                PuntoDimfin(1) = AlturaFinal - alturas(PisoFinal2) / 2 - alturasV(PisoFinal2)
                PuntoDimfin(1) = Math.Round(PuntoDimfin(1) - LPNuevoGancho(1), 1) + LPNuevoGancho(1)
                LineaBB = Acadapp.ActiveDocument.ModelSpace.AddLine(LPNuevoGancho, PuntoDimfin)
                LineaBB.Layer = Reinforcementlayer
                PesoRef(LineaBB.Length, barras(h), Cantidad(h) - LongitudDiferencia, False, False)
                PuntoDimetiqini(1) = LPNuevoGancho(1) + LineaBB.Length / 2
                LETEXT = Acadapp.ActiveDocument.ModelSpace.AddText(Cantidad(h) - LongitudDiferencia & Settings.NotacionDiamTB.Text & NotacionRefuerzo(barras(h)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LineaBB.Length, 1)).ToString(Settings.RedondeoTB.Text), PuntoDimetiqini, Maintextheight)
                LETEXT.Layer = textlayer
                LETEXT.Rotation = 1.570796326794895
                DibujoConvencion(PuntoDimetiqini(0) - LETEXT.Height / 2, PuntoDimetiqini(1) - LETEXT.Height, convencion)

                'dimension
                PuntoDimini(0) = LPNuevoGancho(0)
                DimAcotaTraslape = Acadapp.ActiveDocument.ModelSpace.AddDimAligned(PuntoDimini, LPNuevoGancho, OffsetCoordenadas)
                DimAcotaTraslape.StyleName = InternalDimstyle
                DimAcotaTraslape.ScaleFactor = EscalaGeneral
                DimAcotaTraslape.Layer = ReinfDimlayer
                If Settings.AcotarTraslaposCB.Checked = False Then
                    DimAcotaTraslape.Delete()
                End If
            Else
                ' With any other top label no end piece is drawn, and the latest dimension is
                ' removed only when AcotarTraslaposCB is checked.
                If Settings.AcotarTraslaposCB.Checked = True Then
                    DimAcotaTraslape.Delete()
                End If
            End If
        Next
        ' The normal exit releases the message filter too.
        OleMessageFilter.Revoke()
        Exit Sub

fallo:
        ' Err.GetException keeps the original exception, so it can be rethrown after Revoke.
        Dim errorDibujo As Exception = Err.GetException()
        OleMessageFilter.Revoke()
        Throw errorDibujo
    End Sub

End Module
