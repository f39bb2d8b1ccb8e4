' Builds a new beam record by chaining the spans the user picked on one level, in pick order, into
' a new column of the shared Av_Beams table. It asks for a name, or in a multi-level run reuses
' the one cached on the first call, and rejects names with separators or names already used on
' that level. On the first beam ever it asks how many load combinations to allocate, which fixes
' the table's row count. For each picked DisBeams span it gathers geometry and per-span fields,
' sizes the outer supports from a matching column in Av_Vertical, and merges shared supports into
' one alternating support/span list. When an axis direction was chosen it labels each support with
' a grid line, then refreshes the beam list, selects the new beam and redraws the plan.
Partial Module BeamsModule

    ''' <summary>
    ''' PisoAUsar is the level label; it is matched against DisBeams row 2 and Av_Beams row 3, and
    ''' stored in row 3 of the new column. Each picked DisBeams column must carry its 1-based pick
    ''' number in row 32, and BeamSelectionOrder must hold the highest pick number.
    ''' </summary>
    Public Sub CrearViga(PisoAUsar As String)
        Dim NewName As String
        Dim BeamLoadCase As Boolean
        'SI EL USUARIO NO SELECCIONA UN NIVEL EL PROGRAMA LE INDICA ESTO.
        If PisoAUsar = "" Then
            MsgBox("Seleccione un nivel.", MsgBoxStyle.Information, "Sin nivel")
        Else
            'Seleccionar el eje al que pertenece la viga. Ubicar subrutina correspondientedeviga
            If BeamSelectionOrder = 0 Then
                MsgBox("Ningún elemento seleccionado. Seleccione el tramo o tramos para crear un nuevo elemento.", MsgBoxStyle.Information, Nothing)
            Else
' Restart point after a rejected name; the dialog defaults are reset each time, so the user starts
' again from "V-" with no axis direction.
Recomienzo:
                'FORMULARIO PARA ESCRIBIR NOMBRE DEL ELEMENTO
                NombrarViga.EjeViga = "Ninguno"
                NombrarViga.TextBox.Text = "V-"
                NewName = Nothing
                ' BeamLoadCase stays True unless a cached multi-level name is reused, and it
                ' decides below whether Cambios_Beam runs.
                BeamLoadCase = True
                ' In single-level mode the dialog is shown on every call, and Cancel leaves before
                ' any table is touched.
                If MultiSelectionBeams.SeleccionPisoMultiple = False Then
                    Select Case NombrarViga.ShowDialog
                        Case DialogResult.Cancel
                            Exit Sub
                        Case DialogResult.OK
                            NewName = NombrarViga.TextBox.Text
                    End Select
                Else
                    ' In multi-level mode the dialog appears only while slot 0 is empty; its name
                    ' and axis choice are then cached in slots 0 and 1, so later calls get the
                    ' same name and axis without asking.
                    If MultiSelectionBeams.ParametrosCreacionVigasMultiples(0) = Nothing Then
                        Select Case NombrarViga.ShowDialog
                            Case DialogResult.Cancel
                                Exit Sub
                            Case DialogResult.OK
                                NewName = NombrarViga.TextBox.Text
                        End Select
                        MultiSelectionBeams.ParametrosCreacionVigasMultiples(0) = NombrarViga.TextBox.Text
                        MultiSelectionBeams.ParametrosCreacionVigasMultiples(1) = NombrarViga.EjeViga
                    Else
                        ' Cached parameters are reused, so the dialog is not shown and
                        ' Cambios_Beam is skipped.
                        BeamLoadCase = False
                        NombrarViga.TextBox.Text = MultiSelectionBeams.ParametrosCreacionVigasMultiples(0)
                        NombrarViga.EjeViga = MultiSelectionBeams.ParametrosCreacionVigasMultiples(1)
                        NewName = NombrarViga.TextBox.Text
                    End If
                End If

                'VERIFICAR QUE EL NOMBRE NO TIENE , ; O :
                If InStr(NewName, ",") > 0 Or InStr(NewName, ";") > 0 Or InStr(NewName, ":") > 0 Then
                    MsgBox("Nombre no permitido", MsgBoxStyle.Critical)
                    ' In multi-level mode the call ends instead of restarting, because the name is
                    ' already cached and a restart would reuse it without the dialog and fail the
                    ' same check again.
                    If MultiSelectionBeams.SeleccionPisoMultiple = True Then Exit Sub
                    GoTo Recomienzo
                ElseIf NewName = "" Then
                    Exit Sub
                Else

                    'VERIFICAR QUE EL ELEMENTO NO EXISTE. EN CASO TAL DE QUE EXISTA SE DEBE INTRODUCIR NUEVAMENTE EL NOMBRE
                    If UBound(Av_Beams, 2) > 0 Then
                        For IBeamName As Integer = 0 To UBound(Av_Beams, 2)
                            If Av_Beams(3, IBeamName) = PisoAUsar And Av_Beams(1, IBeamName) = NewName Then
                                MsgBox("El elemento ya existe en el nivel", MsgBoxStyle.Exclamation, "Error")
                                If MultiSelectionBeams.SeleccionPisoMultiple = True Then Exit Sub
                                GoTo Recomienzo

                            End If
                        Next
                    End If

                    ' Cambios_Beam runs once per creation in single-level mode, and only on the
                    ' call that showed the dialog in a multi-level run.
                    If MultiSelectionBeams.SeleccionPisoMultiple = False Then
                        Cambios_Beam()
                    Else
                        If BeamLoadCase = True Then Cambios_Beam()
                    End If

                    Dim NCasos As String
                    ' Zero means no combination count is fixed yet; the count N chosen here sets
                    ' the table height to 18 + 2N rows, two rows per combination from row 18 on.
                    ' For example, the default 2 gives rows 0 to 21.
                    If Num_Combos(2) = 0 Then
                        'preguntar el número de combinaciones, ingresar mínimo 1
                        'Le decimos al usuario que escoja el número de combinaciones de carga que desea asignarle al 
                        NCasos = InputBox("No existen combinaciones de carga. ¿Cuántos casos desea agregar? Este valor no puede cambiarse posteriormente", "Combinaciones de carga", CStr(2))
                        ' Empty input (InputBox also returns empty on Cancel) or non-numeric text
                        ' falls back to 2.
                        If NCasos = "" Or IsNumeric(NCasos) = False Then
                            Num_Combos(2) = 2
                        Else
                            Num_Combos(2) = CInt(NCasos)
                        End If
                        ' ReDim Preserve can grow only the last dimension, so changing the row
                        ' count needs a fresh array and a manual copy; Math.Min keeps the row
                        ' index inside both arrays.
                        Dim OldBeams As Array = Av_Beams
                        ReDim Av_Beams(17 + Num_Combos(2) * 2, UBound(OldBeams, 2))
                        For r = 0 To Math.Min(UBound(OldBeams, 1), UBound(Av_Beams, 1))
                            For c = 0 To UBound(OldBeams, 2)
                                Av_Beams(r, c) = OldBeams.GetValue(r, c)
                            Next
                        Next
                    End If

                    Dim StrengthBeam As String = Nothing
                    Dim StartAreaBeam As String = Nothing
                    Dim VerticalSection As String = Nothing
                    Dim HorizontalSection As String = Nothing
                    Dim BeamStartX As Double
                    Dim BeamStartY As Double
                    Dim BeamFinalX As Double
                    Dim BeamFinalY As Double
                    Dim AxisXInitial As Double
                    Dim AxisXEnd As Double
                    Dim AxisYInitial As Double
                    Dim AxisYEnd As Double
                    Dim Slop As Double
                    Dim BeamSlope As Double
                    Dim BeamAngle As Double
                    Dim XAxis As ArrayList = New ArrayList
                    Dim YAxis As ArrayList = New ArrayList
                    Dim XCoordinate As ArrayList = New ArrayList
                    Dim YCoordinate As ArrayList = New ArrayList
                    ' Slop is the relative tolerance for coordinate matching: a ratio between 0.99
                    ' and 1.01 counts as equal.
                    Slop = 0.01
                    Dim Section As Double


                    'dimension array to be able to input the new element
                    ReDim Preserve Av_Beams(17 + Num_Combos(2) * 2, UBound(Av_Beams, 2) + 1)

                    Av_Beams(1, UBound(Av_Beams, 2)) = NewName
                    ' Row 0 of the new column starts as three colons.
                    For j = 0 To 3 - 1
                        Av_Beams(0, UBound(Av_Beams, 2)) &= ":"
                    Next

                    ' Spans are visited by pick number, so the record lists them in click order
                    ' rather than table order. For each number, only the first DisBeams column on
                    ' this level carrying it is used, because of the Exit For at the end.
                    For B = 1 To BeamSelectionOrder
                        For i = 0 To UBound(DisBeams, 2)
                            If DisBeams(32, i) = B And DisBeams(2, i) = PisoAUsar Then
                                ' The default support widths are the span's own rows 4 and 8; they
                                ' change only if a matching column is found below.
                                AxisXInitial = DisBeams(4, i)
                                AxisXEnd = DisBeams(8, i)
                                ' Only the first picked span's start is looked up here. Inner
                                ' supports keep their DisBeams values and are merged later.
                                If DisBeams(4, i) <> 0 And B = 1 Then
                                    If UBound(Av_Vertical, 2) >= 1 Then
                                        For jx = 0 To UBound(Av_Vertical, 2)
                                            ' Each Av_Vertical column packs several supports as
                                            ' parallel comma lists: rows 28, 29 and 30 are
                                            ' coordinates, row 25 an angle in degrees and row 8
                                            ' ids. Row 6 holds two entries per support, read at k
                                            ' and k+1, which is why k starts at 1 and steps by 2.
                                            ' Rows 9 and 14 are dash lists of ids and section text
                                            ' matched by position.
                                            Dim AxisStartCoordinates() As String = Split(Av_Vertical(28, jx), ",")
                                            Dim AxisEndCoordinates() As String = Split(Av_Vertical(29, jx), ",")
                                            Dim CoordinateAxisX() As String = Split(Av_Vertical(30, jx), ",")
                                            Dim AxisName() As String = Split(Av_Vertical(25, jx), ",")
                                            Dim AxisPoint() As String = Split(Av_Vertical(6, jx), ",")
                                            Dim ColumnId() As String = Split(Av_Vertical(8, jx), ",")
                                            Dim ColumnDimens() As String = Split(Av_Vertical(9, jx), "-")
                                            Dim ColumnSection() As String = Split(Av_Vertical(14, jx), "-")
                                            Dim k As Integer = 1
                                            'BUSCAR LA COORDENADA PARA ASIGNARLE EL EJE AL EXTREMO INICIAL. LUEGO BUSCAR EL EJE DEL FINAL.
                                            For ix = 0 To UBound(AxisStartCoordinates)
                                                ' Coordinates are compared by ratio with 1e-6 added
                                                ' to both sides, so a zero does not divide by zero.
                                                ' For example, 5.00 against 5.03 gives about 0.994,
                                                ' inside the band, while 5.00 against 5.10 gives
                                                ' about 0.980 and fails.
                                                If (CDbl(AxisStartCoordinates(ix)) + 0.000001) / (DisBeams(20, i) + 0.000001) > (1.0 - Slop) And (CDbl(AxisStartCoordinates(ix)) + 0.000001) / (DisBeams(20, i) + 0.000001) < (1.0 + Slop) Then
                                                    If (CDbl(AxisEndCoordinates(ix)) + 0.000001) / (DisBeams(21, i) + 0.000001) > (1.0 - Slop) And (CDbl(AxisEndCoordinates(ix)) + 0.000001) / (DisBeams(21, i) + 0.000001) < (1.0 + Slop) Then
                                                        'Find out if the coordinates are inside the grid axis
                                                        If (CDbl(CoordinateAxisX(ix)) + CDbl(AxisPoint(k)) + CDbl(AxisPoint(k + 1)) + 0.000001) / (DisBeams(22, i) + 0.000001) > (1.0 - Slop) And (CDbl(CoordinateAxisX(ix)) + CDbl(AxisPoint(k)) + CDbl(AxisPoint(k + 1)) + 0.000001) / (DisBeams(22, i) + 0.000001) < (1.0 + Slop) Then
                                                            ' Plan angle of the span in degrees, from its start
                                                            ' (rows 20, 21) to its end (rows 23, 24). The 1e-5
                                                            ' added to dx keeps a vertical span from dividing by
                                                            ' zero and yields about ±90.
                                                            BeamSlope = Math.Atan(((DisBeams(24, i) - DisBeams(21, i)) / (DisBeams(23, i) - DisBeams(20, i) + 0.00001))) * 180 / Math.PI
                                                            Section = Math.Abs(CDbl(AxisName(ix)))
                                                            ' BeamAngle is the difference between the span angle
                                                            ' and the support's angle. Slope 30 with 90 gives
                                                            ' 60, slope -30 with 90 gives 120, and slope 100
                                                            ' with 90 gives 10.
                                                            If BeamSlope < 0 Then
                                                                BeamAngle = Section - BeamSlope
                                                            ElseIf BeamSlope <= Section Then
                                                                BeamAngle = Section - BeamSlope
                                                            ElseIf BeamSlope >= Section Then
                                                                BeamAngle = BeamSlope - Section
                                                            End If
                                                            BeamAngle = BeamAngle * Math.PI / 180
                                                            For j2X = 0 To UBound(ColumnDimens)
                                                                If ColumnId(ix) = ColumnDimens(j2X) Then
                                                                    ' A "bxh" section gives the width seen along the
                                                                    ' span, b·|cos| + h·|sin|, divided by 100, so 30x50
                                                                    ' gives 0.30 at 0 degrees and 0.50 at 90. A ɸ
                                                                    ' section uses the number after the symbol divided
                                                                    ' by 100, and any other text gives 0.3.
                                                                    If InStr(ColumnSection(j2X), "x") > 0 Then
                                                                        Dim ColumnVector() As String = Split(ColumnSection(j2X), "x")
                                                                        AxisXInitial = ((ColumnVector(0) * Math.Abs(Math.Cos(BeamAngle)) + ColumnVector(1) * Math.Abs(Math.Sin(BeamAngle))) / 100)
                                                                    ElseIf InStr(ColumnSection(j2X), "ɸ") > 0 Then
                                                                        Dim ColumnVector() As String = Split(ColumnSection(j2X), "ɸ")
                                                                        AxisXInitial = ColumnVector(1) / 100
                                                                    Else
                                                                        AxisXInitial = 0.3
                                                                    End If
                                                                End If
                                                            Next
                                                            ' Stops at the first matching support in this
                                                            ' Av_Vertical column, but the outer loop keeps
                                                            ' scanning other columns, so a later match
                                                            ' overwrites the width.
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                                ' k advances for every support, matched or not, to
                                                ' stay aligned with the row 6 pairs.
                                                k += 2
                                            Next
                                        Next
                                    End If
                                End If
                                ' Same search as for the start support, but matched against the
                                ' span's end point (23,24,25) and applied only to the last span in
                                ' selection order.
                                If DisBeams(8, i) <> 0 And B = BeamSelectionOrder Then
                                    If UBound(Av_Vertical, 2) >= 1 Then
                                        For jx = 0 To UBound(Av_Vertical, 2)
                                            Dim AxisStartCoordinates() As String = Split(Av_Vertical(28, jx), ",")
                                            Dim AxisEndCoordinates() As String = Split(Av_Vertical(29, jx), ",")
                                            Dim CoordinateAxisX() As String = Split(Av_Vertical(30, jx), ",")
                                            Dim AxisName() As String = Split(Av_Vertical(25, jx), ",")
                                            Dim AxisPoint() As String = Split(Av_Vertical(6, jx), ",")
                                            Dim ColumnId() As String = Split(Av_Vertical(8, jx), ",")
                                            Dim ColumnDimens() As String = Split(Av_Vertical(9, jx), "-")
                                            Dim ColumnSection() As String = Split(Av_Vertical(14, jx), "-")
                                            Dim k As Integer = 1
                                            For ix = 0 To UBound(AxisStartCoordinates)
                                                If (CDbl(AxisStartCoordinates(ix)) + 0.000001) / (DisBeams(23, i) + 0.000001) > (1.0 - Slop) And (CDbl(AxisStartCoordinates(ix)) + 0.000001) / (DisBeams(23, i) + 0.000001) < (1.0 + Slop) Then
                                                    If (CDbl(AxisEndCoordinates(ix)) + 0.000001) / (DisBeams(24, i) + 0.000001) > (1.0 - Slop) And (CDbl(AxisEndCoordinates(ix)) + 0.000001) / (DisBeams(24, i) + 0.000001) < (1.0 + Slop) Then
                                                        'Find out if the coordinates are inside the grid axis
                                                        If (CDbl(CoordinateAxisX(ix)) + CDbl(AxisPoint(k)) + CDbl(AxisPoint(k + 1)) + 0.000001) / (DisBeams(25, i) + 0.000001) > (1.0 - Slop) And (CDbl(CoordinateAxisX(ix)) + CDbl(AxisPoint(k)) + CDbl(AxisPoint(k + 1)) + 0.000001) / (DisBeams(25, i) + 0.000001) < (1.0 + Slop) Then
                                                            BeamSlope = Math.Atan(((DisBeams(24, i) - DisBeams(21, i)) / (DisBeams(23, i) - DisBeams(20, i) + 0.00001))) * 180 / Math.PI
                                                            Section = Math.Abs(CDbl(AxisName(ix)))
                                                            If BeamSlope < 0 Then
                                                                BeamAngle = Section - BeamSlope
                                                            ElseIf BeamSlope <= Section Then
                                                                BeamAngle = Section - BeamSlope
                                                            ElseIf BeamSlope >= Section Then
                                                                BeamAngle = BeamSlope - Section
                                                            End If
                                                            BeamAngle = BeamAngle * Math.PI / 180
                                                            For j2X = 0 To UBound(ColumnDimens)
                                                                If ColumnId(ix) = ColumnDimens(j2X) Then
                                                                    If InStr(ColumnSection(j2X), "x") > 0 Then
                                                                        Dim ColumnVector() As String = Split(ColumnSection(j2X), "x")
                                                                        AxisXEnd = ((ColumnVector(0) * Math.Abs(Math.Cos(BeamAngle)) + ColumnVector(1) * Math.Abs(Math.Sin(BeamAngle))) / 100)
                                                                    ElseIf InStr(ColumnSection(j2X), "ɸ") > 0 Then
                                                                        Dim ColumnVector() As String = Split(ColumnSection(j2X), "ɸ")
                                                                        AxisXEnd = ColumnVector(1) / 100
                                                                    Else
                                                                        AxisXEnd = 0.3
                                                                    End If
                                                                End If
                                                            Next
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                                k += 2
                                            Next
                                        Next
                                    End If
                                End If
                                ' Appends the span id to row 2 and sets the span's row 33 to 1.
                                Av_Beams(2, UBound(Av_Beams, 2)) = (Av_Beams(2, UBound(Av_Beams, 2)) & DisBeams(1, i) & ",") : DisBeams(33, i) = 1
                                ' Three entries per span: start support width, row 7 value, end
                                ' support width; these triples are merged further down.
                                StrengthBeam = StrengthBeam & CStr(AxisXInitial) & "," & DisBeams(7, i) & "," & AxisXEnd & ","
                                StartAreaBeam = StartAreaBeam & DisBeams(5, i) & ","
                                VerticalSection = VerticalSection & DisBeams(9, i) & ","
                                HorizontalSection = HorizontalSection & DisBeams(10, i) & ","
                                'TAKE AXIS TO OBTAIN LENGTH OF THE ELEMENT AND SELECT AXIS TO AVOID THIS PROCEDURE
                                XAxis.Add(CDbl(DisBeams(20, i)))
                                YAxis.Add(CDbl(DisBeams(21, i)))
                                XCoordinate.Add(CDbl(DisBeams(23, i)))
                                YCoordinate.Add(CDbl(DisBeams(24, i)))
                                'create arrays for each field different in DisBeams
                                If DisBeams(12, i) = Nothing Then DisBeams(12, i) = "-1,-1,-1,-1,-1,-1,-1,-1,-1,-1,-1"
                                If DisBeams(13, i) = Nothing Then DisBeams(13, i) = "1,1,1,1,1,1,1,1,1,1,1"
                                If DisBeams(16, i) = Nothing Then DisBeams(16, i) = "1,1,1,1,1,1,1,1,1,1,1"
                                If DisBeams(17, i) = Nothing Then DisBeams(17, i) = "0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01"
                                Av_Beams(14, UBound(Av_Beams, 2)) = Av_Beams(14, UBound(Av_Beams, 2)) & DisBeams(12, i) & ","
                                Av_Beams(15, UBound(Av_Beams, 2)) = Av_Beams(15, UBound(Av_Beams, 2)) & DisBeams(13, i) & ","
                                Av_Beams(16, UBound(Av_Beams, 2)) = Av_Beams(16, UBound(Av_Beams, 2)) & DisBeams(16, i) & ","
                                Av_Beams(17, UBound(Av_Beams, 2)) = Av_Beams(17, UBound(Av_Beams, 2)) & DisBeams(17, i) & ","
                                ' Rows 18 to 17+2N copy DisBeams rows 34 to 33+2N, two per load
                                ' combination, using the N fixed above.
                                For j = 1 To 2 * Num_Combos(2)
                                    Av_Beams(17 + j, UBound(Av_Beams, 2)) = Av_Beams(17 + j, UBound(Av_Beams, 2)) & DisBeams(33 + j, i) & ","
                                Next
                                Exit For
                            End If
                        Next
                    Next

                    'RESET THE ID FIELD IN DISBEAMS(32) TO CERO AGAIN FOR BEAMS TO BE SELECTED. IF A LOOP IS DONE ONLY THE LAST SELECTED IS CHECKED OTHERWISE
                    If MultiSelectionBeams.SeleccionPisoMultiple = False Then
                        For i = 0 To UBound(DisBeams, 2)
                            DisBeams(32, i) = 0
                        Next
                    End If
                    ' Trims the trailing commas left by the append steps.
                    StrengthBeam = StrengthBeam.Remove(StrengthBeam.Length - 1)
                    Av_Beams(2, UBound(Av_Beams, 2)) = Av_Beams(2, UBound(Av_Beams, 2)).Remove(Av_Beams(2, UBound(Av_Beams, 2)).Length - 1)
                    ' Row 4 starts as a copy of the span id list in row 2.
                    Av_Beams(4, UBound(Av_Beams, 2)) = Av_Beams(2, UBound(Av_Beams, 2))
                    'TO DEFINE THE LEVEL
                    Av_Beams(3, UBound(Av_Beams, 2)) = PisoAUsar

                    Dim Vectorx() As String = Split(StrengthBeam, ",")
                    ' Merges shared supports: every third entry (a span's start width) is added to
                    ' the entry before it (the previous span's end width) and then blanked. For
                    ' example, "0.3,5,0.15,0.2,4,0.3" becomes "0.3,5,0.35,4,0.3", so n spans end
                    ' as 2n+1 entries alternating support, span, support.
                    For OnIt = 0 To UBound(Vectorx)
                        If OnIt Mod 3 = 0 And OnIt > 0 Then
                            Vectorx(OnIt - 1) = CDbl(Vectorx(OnIt - 1)) + CDbl(Vectorx(OnIt))
                            Vectorx(OnIt) = Nothing
                        End If
                    Next
                    StrengthBeam = Nothing
                    For OnIt = 0 To UBound(Vectorx)
                        If Vectorx(OnIt) <> Nothing Then StrengthBeam = (StrengthBeam) & Vectorx(OnIt) & ","
                    Next
                    StrengthBeam = StrengthBeam.Remove(StrengthBeam.Length - 1)

                    ' Row 6 holds the merged support/span list, which the axis step below reads.
                    Av_Beams(6, UBound(Av_Beams, 2)) = StrengthBeam
                    Try
                        ' Axis labelling runs only when the dialog chose a direction; any
                        ' exception inside it is logged and the beam is still stored without
                        ' labels.
                        If NombrarViga.EjeViga <> "Ninguno" Then
                            ' Each list is sorted on its own, and the largest end coordinate is
                            ' appended so the start lists hold one entry per support.
                            XAxis.Sort()
                            YAxis.Sort()
                            XCoordinate.Sort()
                            YCoordinate.Sort()
                            XAxis.Add(XCoordinate(XCoordinate.Count - 1))
                            YAxis.Add(YCoordinate(YCoordinate.Count - 1))
                            ' Even entries of the row 6 list are supports, so the arrays get one
                            ' row per support: UBound/2 is n for 2n+1 entries.
                            Dim EjesTramos() As String = Split(StrengthBeam, ",")
                            Dim TotalDist As Double = 0
                            Dim Distances(UBound(EjesTramos) / 2, 1) As Double
                            Dim Rangos(UBound(EjesTramos) / 2, 1) As Double
                            Dim Ejes(UBound(EjesTramos) / 2, 1) As String
                            Dim atExit As Integer = 0
                            Dim varAxis() As String
                            If NombrarViga.EjeViga = "EjeX" Then

                                ' For an EjeX beam, each support gets a window centred on the
                                ' YAxis entry at its index, with half the support width on each
                                ' side; for example, 4.0 and width 0.4 give 3.8 to 4.2. TotalDist
                                ' adds support plus span lengths along the beam.
                                For k = 0 To UBound(EjesTramos) Step 2
                                    Distances(atExit, 0) = TotalDist
                                    Distances(atExit, 1) = TotalDist + CDbl(EjesTramos(k))
                                    Rangos(atExit, 0) = YAxis(atExit) - (CDbl(EjesTramos(k)) / 2)
                                    Rangos(atExit, 1) = YAxis(atExit) + (CDbl(EjesTramos(k)) / 2)
                                    If k = UBound(EjesTramos) Then Exit For
                                    TotalDist = TotalDist + CDbl(EjesTramos(k)) + CDbl(EjesTramos(k + 1))
                                    atExit += 1
                                Next
                                ' Each support takes the first AxisX entry, split into label and
                                ' coordinate, whose coordinate falls in its window. It stores the
                                ' label and the distance from the smallest Y; a support with no
                                ' match keeps empty fields.
                                For c = 0 To atExit
                                    For l = 0 To AxisX.Count - 1
                                        varAxis = Split(AxisX(l), ",")
                                        If Rangos(c, 0) <= CDbl(varAxis(1)) And Rangos(c, 1) >= CDbl(varAxis(1)) And Ejes(c, 0) = "" Then
                                            Ejes(c, 0) = varAxis(0)
                                            Ejes(c, 1) = Math.Abs(CDbl(varAxis(1)) - YAxis(0))
                                            Exit For
                                        End If
                                    Next
                                Next
                            ElseIf NombrarViga.EjeViga = "EjeY" Then
                                ' Mirror of the EjeX case, using X coordinates and the AxisY list.
                                For k = 0 To UBound(EjesTramos) Step 2
                                    Distances(atExit, 0) = TotalDist
                                    Distances(atExit, 1) = TotalDist + CDbl(EjesTramos(k))
                                    Rangos(atExit, 0) = XAxis(atExit) - (CDbl(EjesTramos(k)) / 2)
                                    Rangos(atExit, 1) = XAxis(atExit) + (CDbl(EjesTramos(k)) / 2)
                                    If k = UBound(EjesTramos) Then Exit For
                                    TotalDist = TotalDist + CDbl(EjesTramos(k)) + CDbl(EjesTramos(k + 1))
                                    atExit += 1
                                Next
                                For c = 0 To atExit
                                    For l = 0 To AxisY.Count - 1
                                        varAxis = Split(AxisY(l), ",")
                                        If Rangos(c, 0) <= CDbl(varAxis(1)) And Rangos(c, 1) >= CDbl(varAxis(1)) And Ejes(c, 0) = "" Then
                                            Ejes(c, 0) = varAxis(0)
                                            Ejes(c, 1) = Math.Abs(CDbl(varAxis(1)) - XAxis(0))
                                            Exit For
                                        End If
                                    Next
                                Next
                            End If
                            For c = 0 To atExit
                                ' Labels and offsets are joined with ",," so each support is
                                ' followed by an empty field, matching the support/span positions
                                ' of row 6; for example, "A,,B,,C" after the last two characters
                                ' are trimmed.
                                Av_Beams(9, UBound(Av_Beams, 2)) = Av_Beams(9, UBound(Av_Beams, 2)) & Ejes(c, 0) & ",,"
                                Av_Beams(10, UBound(Av_Beams, 2)) = Av_Beams(10, UBound(Av_Beams, 2)) & Ejes(c, 1) & ",,"
                            Next
                            Av_Beams(9, UBound(Av_Beams, 2)) = Av_Beams(9, UBound(Av_Beams, 2)).Remove(Av_Beams(9, UBound(Av_Beams, 2)).Length - 2)
                            Av_Beams(10, UBound(Av_Beams, 2)) = Av_Beams(10, UBound(Av_Beams, 2)).Remove(Av_Beams(10, UBound(Av_Beams, 2)).Length - 2)
                        End If
                    Catch ex As Exception
                        FormularioPpal.Consola.AppendText("No fue posible obtener los ejes" & vbNewLine)
                    End Try

                    ' Each span value is written as ",value,", so after the final comma is trimmed
                    ' the values sit at odd positions with empty fields at the even, support
                    ' positions, as in row 6.
                    Dim Bases() As String = Split(StartAreaBeam, ",")
                    For OnIt = 0 To UBound(Bases)
                        Av_Beams(7, UBound(Av_Beams, 2)) = (Av_Beams(7, UBound(Av_Beams, 2)) & "," & Bases(OnIt) & ",")
                    Next

                    Av_Beams(7, UBound(Av_Beams, 2)) = Av_Beams(7, UBound(Av_Beams, 2)).Remove(Av_Beams(7, UBound(Av_Beams, 2)).Length - 1)

                    Dim VerticalSectionBeam() As String = Split(VerticalSection, ",")
                    For OnIt = 0 To UBound(VerticalSectionBeam)
                        Av_Beams(8, UBound(Av_Beams, 2)) = (Av_Beams(8, UBound(Av_Beams, 2)) & "," & VerticalSectionBeam(OnIt) & ",")
                    Next

                    Av_Beams(8, UBound(Av_Beams, 2)) = Av_Beams(8, UBound(Av_Beams, 2)).Remove(Av_Beams(8, UBound(Av_Beams, 2)).Length - 1)

                    Dim HorizontalSectionBeam() As String = Split(HorizontalSection, ",")
                    For OnIt = 0 To UBound(HorizontalSectionBeam)
                        Av_Beams(11, UBound(Av_Beams, 2)) = (Av_Beams(11, UBound(Av_Beams, 2)) & "," & HorizontalSectionBeam(OnIt) & ",")
                    Next

                    Av_Beams(11, UBound(Av_Beams, 2)) = Av_Beams(11, UBound(Av_Beams, 2)).Remove(Av_Beams(11, UBound(Av_Beams, 2)).Length - 1)
                    ' Rows 14 to 17 and the combination rows lose the trailing comma left by the
                    ' per-span appends.
                    Av_Beams(14, UBound(Av_Beams, 2)) = Av_Beams(14, UBound(Av_Beams, 2)).Remove(Av_Beams(14, UBound(Av_Beams, 2)).Length - 1)
                    Av_Beams(15, UBound(Av_Beams, 2)) = Av_Beams(15, UBound(Av_Beams, 2)).Remove(Av_Beams(15, UBound(Av_Beams, 2)).Length - 1)
                    Av_Beams(16, UBound(Av_Beams, 2)) = Av_Beams(16, UBound(Av_Beams, 2)).Remove(Av_Beams(16, UBound(Av_Beams, 2)).Length - 1)
                    Av_Beams(17, UBound(Av_Beams, 2)) = Av_Beams(17, UBound(Av_Beams, 2)).Remove(Av_Beams(17, UBound(Av_Beams, 2)).Length - 1)
                    For j = 1 To 2 * Num_Combos(2)
                        Av_Beams(17 + j, UBound(Av_Beams, 2)) = Av_Beams(17 + j, UBound(Av_Beams, 2)).Remove(Av_Beams(17 + j, UBound(Av_Beams, 2)).Length - 1)
                    Next

                    ' Repopulates the beam list, then the loop selects the new beam by matching
                    ' its name.
                    FillVigasCB()

                    For n = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                        If FormularioPpal.RibbonVigaActual.DropDownItems(n).Text = NewName Then FormularioPpal.RibbonVigaActual.SelectedItem = FormularioPpal.RibbonVigaActual.DropDownItems(n)
                    Next

                    'GIVE PERMISSION TO CONTINUE WORK
                    If Accesovb.ReviewMode = False Then FormularioPpal.BeamMainTab.Enabled = True
                    ' Deflection drawing is switched off and the plan is redrawn so the new beam
                    ' appears.
                    DrawDeflection = False
                    If PlantaVigas.Visible = True Then PlantaVigas.BeamPlan.Refresh()
                    FormularioPpal.ES_BeamPlan(FormularioPpal.Model1)
                End If
            End If
        End If
    End Sub

End Module
