''' <summary>
''' Selección, escritura, eliminación e historial de la viga actual. Una viga es la columna
''' BeamIndex de Av_Beams: 1 nombre, 3 piso, 6 luces y apoyos, 7 b, 8 h, 9 ejes, 10 abscisas de
''' ejes, 11 f'c, 12 refuerzo (10 campos por barra), 13 estribos (9 campos por grupo), 14 a 17
''' envolvente (M-, M+, V, T) y desde 18 dos filas (M, V) por combinación.
''' </summary>
Partial Module BeamsModule

    ''' <summary>
    ''' Splits the comma-separated cell and returns field i. A row with fewer fields gives "", so a
    ''' missing field reads the same as an empty one; for example "3,4" with i = 5 gives "".
    ''' </summary>
    Private Function CampoViga(Fila As Object, i As Integer) As String
        Dim v() As String = Split(CStr(Fila), ",")
        If i <= UBound(v) Then Return v(i)
        Return ""
    End Function

    ''' <summary>
    ''' Numeric text comes back as a Double times Factor, and other non-empty text comes back
    ''' unchanged. Reading passes the display factor and writing passes 1/factor, so a value
    ''' round-trips through the grids.
    ''' </summary>
    Private Function EscalarViga(Texto As String, Factor As Double) As Object
        If IsNumeric(Texto) Then Return CDbl(Texto) * Factor
        ' Una celda vacía queda en Nothing, como la leen los dibujos (ejes, apoyos secundarios).
        If Texto = "" Then Return Nothing
        Return Texto
    End Function

    ''' <summary>Carga en las grillas la viga de RibbonVigaActual en el piso de RibbonPisoViga.</summary>
    Public Sub SelectBeam()
        Try
            ' Reset first so a failed search leaves no beam selected. The early exit below then
            ' leaves the grids as they were.
            BeamIndex = -1
            For n = 0 To UBound(Av_Beams, 2)
                ' Name and floor must both match the ribbon boxes. Columns with an empty name,
                ' such as the blank column DeleteBeam leaves when the last beam is removed, never
                ' match.
                If Av_Beams(1, n) = FormularioPpal.RibbonVigaActual.TextBoxText And Av_Beams(3, n) = FormularioPpal.RibbonPisoViga.TextBoxText And CStr(Av_Beams(1, n)) <> "" Then
                    BeamIndex = n
                    Exit For
                End If
            Next
            If BeamIndex = -1 Then Exit Sub
            ' While these flags are set, Cambios_Beam returns without taking a snapshot. The Catch
            ' clears them too, so an exception cannot leave undo disabled.
            FillingBeamData = True
            DisableUndoBeams = True
            With FormularioPpal
                'Geometría
                Dim Luces() As String = Split(CStr(Av_Beams(6, BeamIndex)), ",")
                ' One factor per geometry row, indexed like Nombres and Av_Beams(6 + r). The Eje
                ' row is not scaled. WriteBeamGeom divides by the same array, so the two must stay
                ' in step.
                Dim Conv() As Double = {IDUnitsConv(0), IDUnitsConv(9), IDUnitsConv(9), 1, IDUnitsConv(0), IDUnitsConv(5)}
                Dim Nombres() As String = {"L", "b", "h", "Eje", "X eje", "f'c"}
                .BeamGeomDG.Rows.Clear()
                .BeamGeomDG.Columns.Clear()
                ' The number of columns comes from the field count of row 6, and columns alternate
                ' support and span. Five fields give supports at 0, 2 and 4 and spans at 1 and 3.
                For c = 0 To UBound(Luces)
                    .BeamGeomDG.Columns.Add("C" & c, If(c Mod 2 = 0, "Apoyo", "Vano"))
                    .BeamGeomDG.Columns(c).Width = 50
                    .BeamGeomDG.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                .BeamGeomDG.RowCount = 6
                ' Starts on the first span column, or on column 0 when the beam has a single
                ' field.
                .BeamGeomDG.CurrentCell = .BeamGeomDG.Rows(0).Cells(Math.Min(1, UBound(Luces)))
                For r = 0 To 5
                    .BeamGeomDG.Rows(r).HeaderCell.Value = Nombres(r)
                    For c = 0 To UBound(Luces)
                        ' Row r reads Av_Beams(6 + r). Fields past the end of that row's text are
                        ' left as Nothing.
                        .BeamGeomDG.Rows(r).Cells(c).Value = EscalarViga(CampoViga(Av_Beams(6 + r, BeamIndex), c), Conv(r))
                    Next
                Next
                'Refuerzo longitudinal y estribos
                LlenarGrillaViga(.RefuerzoColocadoDG, Av_Beams(12, BeamIndex), 10, New Dictionary(Of Integer, Double) From {{2, IDUnitsConv(8)}, {3, IDUnitsConv(0)}})
                LlenarGrillaViga(.EstribosVigasDG, Av_Beams(13, BeamIndex), 9, New Dictionary(Of Integer, Double) From {{2, IDUnitsConv(7)}, {5, IDUnitsConv(0)}, {7, IDUnitsConv(0)}})
                'Solicitaciones
                Dim NCols As Integer = (UBound(Luces) / 2) * 11
                LlenarFuerzasViga(.SolicitacionesVigasDG_ENV, 14, 4, NCols, {"", "M(-)", "M(+)", "V", "T"})
                ' One grid row per Av_Beams row from 18 to the last row. Enc(0) stays unused
                ' because grid row 0 is left for headers.
                Dim NComb As Integer = UBound(Av_Beams, 1) - 17
                Dim Enc(NComb) As String
                ' Rows alternate moment and shear per combination: k = 1 gives "M C1", k = 2 "V
                ' C1", k = 3 "M C2".
                For k = 1 To NComb
                    Enc(k) = If(k Mod 2 = 1, "M", "V") & " C" & (k + 1) \ 2
                Next
                LlenarFuerzasViga(.SolicitacionesVigasDG, 18, NComb, NCols, Enc)
            End With
            ' Length and spans are computed before the flags are cleared. RefreshAllBeam then
            ' redoes them together with the strengths.
            GetBeamLenght()
            GetBeamSpans()
            FillingBeamData = False
            DisableUndoBeams = False
            RefreshAllBeam()
        Catch ex As Exception
            FillingBeamData = False
            DisableUndoBeams = False
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (40): seleccionar viga " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub LlenarGrillaViga(DG As DataGridView, Datos As Object, NCampos As Integer, Conv As Dictionary(Of Integer, Double))
        DG.Rows.Clear()
        Dim v() As String = Split(CStr(Datos), ",")
        ' If there are fewer fields than one record, the grid is left empty. The loop steps one
        ' record at a time and drops a trailing partial record: 25 fields with NCampos 10 give two
        ' rows and ignore the last 5.
        If UBound(v) < NCampos - 1 Then Exit Sub
        For i = 0 To UBound(v) - NCampos + 1 Step NCampos
            Dim r As Integer = DG.Rows.Add()
            For k = 0 To NCampos - 1
                ' CObj gives both branches of If the common type Object.
                DG.Rows(r).Cells(k).Value = If(Conv.ContainsKey(k), EscalarViga(v(i + k), Conv(k)), CObj(v(i + k)))
            Next
        Next
        ' Los paneles de diseño dibujan resaltada la fila actual.
        If DG.RowCount > 0 Then DG.CurrentCell = DG.Rows(0).Cells(0)
    End Sub

    ''' <summary>Filas 1..NFilas de DG desde Av_Beams(FilaAv, …); la fila 0 queda para encabezados.</summary>
    Private Sub LlenarFuerzasViga(DG As DataGridView, FilaAv As Integer, NFilas As Integer, NCols As Integer, Encabezados() As String)
        DG.Rows.Clear()
        ' Headers repeat x1..x11 for each span; column 13 shows "x3".
        DG.ColumnCount = NCols
        For c = 0 To NCols - 1
            DG.Columns(c).HeaderText = "x" & (c Mod 11) + 1
            DG.Columns(c).Width = 42
            DG.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' One extra row because row 0 is left for headers.
        DG.RowCount = NFilas + 1
        For r = 1 To NFilas
            DG.Rows(r).HeaderCell.Value = Encabezados(r)
            ' Combination rows beyond Av_Beams still get a header but no values.
            If FilaAv + r - 1 > UBound(Av_Beams, 1) Then Continue For
            For c = 0 To NCols - 1
                ' Factor 1, so forces are shown in stored units and only numeric text becomes
                ' Double.
                DG.Rows(r).Cells(c).Value = EscalarViga(CampoViga(Av_Beams(FilaAv + r - 1, BeamIndex), c), 1)
            Next
        Next
    End Sub

    ''' <summary>Guarda en Av_Beams la geometría, el refuerzo y los estribos de las grillas.</summary>
    Public Sub WriteBeamGeom()
        Try
            ' BeamIndex is -1 when no beam is selected, so writing stops here.
            If BeamIndex < 0 Or BeamIndex > UBound(Av_Beams, 2) Then Exit Sub
            With FormularioPpal
                Dim Conv() As Double = {IDUnitsConv(0), IDUnitsConv(9), IDUnitsConv(9), 1, IDUnitsConv(0), IDUnitsConv(5)}
                ' Writes at most six rows, and fewer if the grid has fewer.
                For r = 0 To Math.Min(5, .BeamGeomDG.RowCount - 1)
                    Dim Fila As String = ""
                    For c = 0 To .BeamGeomDG.ColumnCount - 1
                        ' Dividing by the reading factor restores stored units. An empty cell
                        ' becomes Nothing and then "", so its field slot remains and field
                        ' positions stay aligned.
                        Fila &= CStr(EscalarViga(CStr(.BeamGeomDG.Rows(r).Cells(c).Value), 1 / Conv(r))) & If(c < .BeamGeomDG.ColumnCount - 1, ",", "")
                    Next
                    Av_Beams(6 + r, BeamIndex) = Fila
                Next
                Av_Beams(12, BeamIndex) = GrillaATextoViga(.RefuerzoColocadoDG, 10, New Dictionary(Of Integer, Double) From {{2, IDUnitsConv(8)}, {3, IDUnitsConv(0)}})
                Av_Beams(13, BeamIndex) = GrillaATextoViga(.EstribosVigasDG, 9, New Dictionary(Of Integer, Double) From {{2, IDUnitsConv(7)}, {5, IDUnitsConv(0)}, {7, IDUnitsConv(0)}})
            End With
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (41): guardar geometría de viga " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Function GrillaATextoViga(DG As DataGridView, NCampos As Integer, Conv As Dictionary(Of Integer, Double)) As String
        Dim Campos As New List(Of String)
        For Each Fila As DataGridViewRow In DG.Rows
            ' The editing placeholder row is skipped. Otherwise it would add a blank record and
            ' shift the record stride.
            If Fila.IsNewRow Then Continue For
            For k = 0 To NCampos - 1
                ' Each row always contributes exactly NCampos fields, which matches the stride
                ' LlenarGrillaViga reads.
                Campos.Add(CStr(If(Conv.ContainsKey(k), EscalarViga(CStr(Fila.Cells(k).Value), 1 / Conv(k)), Fila.Cells(k).Value)))
            Next
        Next
        Return String.Join(",", Campos)
    End Function

    ''' <summary>Guarda en Av_Beams la envolvente (filas 14 a 17) y las combinaciones (desde 18).</summary>
    Public Sub WriteForces()
        Try
            If BeamIndex < 0 Or BeamIndex > UBound(Av_Beams, 2) Then Exit Sub
            With FormularioPpal
                ' Envelope grid rows 1..4 map to Av_Beams rows 14..17. Row 0 holds headers and is
                ' skipped.
                For r = 1 To Math.Min(4, .SolicitacionesVigasDG_ENV.RowCount - 1)
                    Av_Beams(13 + r, BeamIndex) = FilaATextoViga(.SolicitacionesVigasDG_ENV.Rows(r))
                Next
                ' Combination row r goes to Av_Beams(17 + r), which mirrors the read of FilaAv + r
                ' - 1 with FilaAv 18. No rows are ever added to Av_Beams here.
                For r = 1 To Math.Min(UBound(Av_Beams, 1) - 17, .SolicitacionesVigasDG.RowCount - 1)
                    Av_Beams(17 + r, BeamIndex) = FilaATextoViga(.SolicitacionesVigasDG.Rows(r))
                Next
            End With
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (42): guardar solicitaciones de viga " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Every cell is written without unit conversion, matching the factor of 1 used when reading.
    ''' Empty cells become empty fields.
    ''' </summary>
    Private Function FilaATextoViga(Fila As DataGridViewRow) As String
        Dim v As New List(Of String)
        For Each c As DataGridViewCell In Fila.Cells
            v.Add(CStr(c.Value))
        Next
        Return String.Join(",", v)
    End Function

    ''' <summary>Recalcula las resistencias de la viga actual y redibuja sus paneles y la planta.</summary>
    Public Sub RefreshAllBeam()
        Try
            ' Stops when no beam is selected or the geometry grid has no rows.
            If BeamIndex < 0 Or FormularioPpal.BeamGeomDG.RowCount = 0 Then Exit Sub

            ' All calculations run before any panel Refresh, so the redraws see the recomputed
            ' values.
            GetBeamLenght()
            GetBeamSpans()
            GetBeamMn()
            GetBeamVn()
            GetAllResults()
            FormularioPpal.ConstruirVanosEsquemaVigas()
            FormularioPpal.EsquemaVigaPanel.Refresh()
            FormularioPpal.DisenoVigaPanel.Refresh()
            FormularioPpal.MomentosVigaPanel.Refresh()
            FormularioPpal.CortantesVigaPanel.Refresh()
            FormularioPpal.TorsionesVigaPanel.Refresh()
            FormularioPpal.DeflexionesVigaPanel.Refresh()
            If PlantaVigas.Visible Then PlantaVigas.BeamPlan.Refresh()
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (43): actualizar viga " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Guarda una copia de Av_Beams para deshacer (Deshacer_Beam / Rehacer_Beam).</summary>
    Public Sub Cambios_Beam()
        Try
            ' SelectBeam sets this flag, so loading a beam never creates an undo step.
            If DisableUndoBeams Then Exit Sub
            ' The counter is clamped to 0 and then incremented, so the first snapshot lands in
            ' UndoB(1). ReDim Preserve to the new position drops any snapshots above it,
            ' discarding redo history.
            If CurrentUndo_Beam < 0 Then CurrentUndo_Beam = 0
            CurrentUndo_Beam += 1
            ReDim Preserve UndoB(CurrentUndo_Beam)
            ' Clone copies the array, so later writes to Av_Beams do not change this snapshot.
            UndoB(CurrentUndo_Beam) = Av_Beams.Clone()
            RedoBeam = False
            FormularioPpal.LastSave(2) = "Archivo"
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (44): guardar cambios de vigas " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Elimina la viga Index de Origen y libera sus tramos en DisBeams.</summary>
    Public Sub DeleteBeam(ByRef Origen(,) As Object, ByVal GUI As Boolean, ByVal Index As Integer)
        Try
            ' An out-of-range index returns with Origen unchanged.
            If Index < 0 Or Index > UBound(Origen, 2) Then Exit Sub
            If GUI Then
                ' Only GUI mode asks for confirmation. The snapshot is taken before any change so
                ' undo can restore the beam.
                If MessageBox.Show("¿Eliminar " & Origen(1, Index) & " (" & Origen(3, Index) & ")?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
                Cambios_Beam()
            End If
            ' Origen row 2 holds the comma-separated names of the beam's segments. DisBeams
            ' entries on the same floor (their row 2 against Origen row 3) whose name in row 1 is
            ' in that list get field 33 set to 0.
            Dim Tramos() As String = Split(CStr(Origen(2, Index)), ",")
            If DisBeams IsNot Nothing Then
                For i = 0 To UBound(DisBeams, 2)
                    If DisBeams(2, i) = Origen(3, Index) AndAlso Array.IndexOf(Tramos, CStr(DisBeams(1, i))) >= 0 Then DisBeams(33, i) = 0
                Next
            End If
            ' Temp is one column smaller. Math.Max keeps one column when the only beam is deleted,
            ' so that column stays all Nothing and SelectBeam skips it.
            Dim Temp(UBound(Origen, 1), Math.Max(UBound(Origen, 2) - 1, 0)) As Object
            Dim jj As Integer = 0
            For j = 0 To UBound(Origen, 2)
                If j = Index Then Continue For
                For i = 0 To UBound(Origen, 1)
                    Temp(i, jj) = Origen(i, j)
                Next
                jj += 1
            Next
            ' Origen is ByRef, so the caller's array is replaced by the shrunk copy.
            Origen = Temp
            If GUI Then
                BeamIndex = -1
                FillVigasCB()
                FormularioPpal.BeamGeomDG.Columns.Clear()
                FormularioPpal.RefuerzoColocadoDG.Rows.Clear()
                FormularioPpal.EstribosVigasDG.Rows.Clear()
                FormularioPpal.RibbonVigaActual.TextBoxText = ""
                If PlantaVigas.Visible Then PlantaVigas.BeamPlan.Refresh()
            End If
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (45): eliminar viga " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Dimensiona los arreglos de FastMPhi / GetDeflections y toma C1..C4 y el % de peso propio de Settings.</summary>
    Public Sub PrepararMPhiViga()
        ' Index 0 holds 0, so C1..C4 sit at indices 1..4 and the deflection reduction value at
        ' index 5.
        C123 = New Double() {0, Settings.C1UD.Value, Settings.C2UD.Value, Settings.C3UD.Value, Settings.C4UD.Value, Settings.Defl_Reduction_ValueUD.Value}
        ReDim FMC(10, 1)
        ReDim MPhi_Reduction_Factor(1)
    End Sub

    ''' <summary>
    ''' Filled by ConsistenciaBeams with three rows per span and three columns. It must already be
    ''' allocated, because the routine only stops at its row limit and never resizes it.
    ''' </summary>
    Public WarningHorizontal(,) As Object

    ''' <summary>
    ''' Revisa la viga actual al inicio, centro y final de cada vano. WarningHorizontal(3k + m) guarda
    ''' {abscisa, aviso de torsión, aviso de refuerzo}; un aviso es un GraphicsPath vacío que el panel
    ''' dibuja, o Nothing. Refuerzo (L!): cara a tracción (superior en los extremos, inferior al
    ''' centro) con menos de ρmin = max(0.25√fc, 1.4)/fy (C.10.5.1), cualquier cara con más de
    ''' ρ = 0.025 (C.21.3.2, C.21.5.2.1) o barras que no caben en el ancho libre. Torsión (T!): Tu
    ''' mayor que φ·0.083·√fc·Acp²/pcp (C.11.5.1) sin barras de torsión, o mayor que φTn.
    ''' </summary>
    Public Sub ConsistenciaBeams()
        ' Refreshes BeamSpans, whose columns 1 and 2 give the start and the length of each span
        ' used for the stations below.
        GetBeamSpans()
        Dim fy As Double = Settings.FyTB.Value
        Dim phi As Double = Settings.phi1TB.Value
        Dim rec As Double = Settings.RecubrimientoVigasTXT.Value
        For k = 0 To UBound(BeamSpans, 1)
            ' Column 2k + 1 is span k in the geometry grid, between supports 2k and 2k + 2.
            Dim c As Integer = 2 * k + 1
            ' Dividing by the display factor undoes SelectBeam's scaling before the ×1000. d below
            ' uses the same ×1000 on the cover plus 0.03.
            Dim b As Double = FormularioPpal.BeamGeomDG.Rows(1).Cells(c).Value / IDUnitsConv(9) * 1000
            Dim h As Double = FormularioPpal.BeamGeomDG.Rows(2).Cells(c).Value / IDUnitsConv(9) * 1000
            Dim fc As Double = FormularioPpal.BeamGeomDG.Rows(5).Cells(c).Value / IDUnitsConv(5)
            Dim d As Double = h - (rec + 0.03) * 1000
            ' With fc = 21, 0.25√fc ≈ 1.15 < 1.4, so 1.4 governs. With fy = 420, b = 300 and d =
            ' 440, AsMin = 1.4/420·300·440 = 440.
            Dim AsMin As Double = Math.Max(0.25 * Math.Sqrt(fc), 1.4) / fy * b * d
            ' Acp = b·h and pcp = 2(b + h). The 1e7 divisor scales the result to the units of the
            ' envelope T row.
            Dim Tth As Double = phi * 0.083 * Math.Sqrt(fc) * (b * h) ^ 2 / (2 * (b + h)) / 10000000
            For m = 0 To 2
                ' A WarningHorizontal with too few rows ends the whole check here, not just this
                ' span.
                If 3 * k + m > UBound(WarningHorizontal, 1) Then Exit Sub
                ' Checks 0.05 after the start, at midspan and 0.05 before the end. A span starting
                ' at 3 with length 5 gives 3.05, 5.5 and 7.95.
                Dim X As Double = BeamSpans(k, 1) + Choose(m + 1, 0.05, BeamSpans(k, 2) / 2, BeamSpans(k, 2) - 0.05)
                WarningHorizontal(3 * k + m, 0) = X
                Dim AsInf As Double = GetBottomSteel(X)(1), AsSup As Double = GetTopSteel(X)(1)
                Dim Info() As Double = GetSteel_Info(X)
                Dim AnchoLibre As Double = b / 1000 - 2 * (rec + SysVar(12))
                ' At midspan (m = 1) the bottom steel is the tension face; at the ends it is the
                ' top steel. The 0.025·b·d limit applies to whichever face has more steel.
                Dim Refuerzo As Boolean = If(m = 1, AsInf, AsSup) < AsMin Or Math.Max(AsInf, AsSup) > 0.025 * b * d
                ' GetSteel_Info may return Nothing, and then the width check is skipped.
                If Info IsNot Nothing Then Refuerzo = Refuerzo Or Info(0) > AnchoLibre Or Info(3) > AnchoLibre
                WarningHorizontal(3 * k + m, 2) = If(Refuerzo, New Drawing2D.GraphicsPath, Nothing)
                ' Stations 0, 5 and 10 of the span's 11 envelope columns (x1, x6, x11) line up
                ' with the three checks. Row 4 holds T, and Val turns an empty cell into 0.
                Dim Tu As Double = Math.Abs(Val(FormularioPpal.SolicitacionesVigasDG_ENV.Rows(4).Cells(11 * k + 5 * m).Value))
                Dim Estribos() As Double = GetShearAs(X, True)
                Dim Al As Double = GetTorsionSteel(X)
                Dim phiTn As Double = BeamTorsionResistance_1(b, h, Al, 100 * Estribos(2) * TorsionValue(1) / 100, Estribos(1) * 1000, fc, fy)
                ' A warning is drawn only when Tu exceeds the threshold and either there is no
                ' torsion steel or Tu exceeds φTn.
                WarningHorizontal(3 * k + m, 1) = If(Tu > Tth And (Al = 0 Or Tu > phiTn), New Drawing2D.GraphicsPath, Nothing)
            Next
        Next
    End Sub

End Module
