' Imports the Eyeshot geometry and serialization namespaces together with System.IO, and extends
' BeamsModule with routines that work on the shared beam tables Av_Beams and DisBeams and on the
' main form's grids. joinBeams reads a beam table from an .EXC file and appends it as new columns
' of Av_Beams. SeleccionMultipleAltura copies the value in row 32 from beams on the current floor
' to matching beams on other selected floors, and records those beams in VigasDelRango.
' RemoveBeamsRange deletes every Av_Beams column of one floor. FixTextPosition fills TextLocations
' with label positions: it averages near-equal positions and then pushes labels out of bar overlap
' zones.
Imports devDept.Eyeshot.Entities
Imports System.IO
Imports devDept.Geometry
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot
Imports devDept.Serialization
Imports devDept.Graphics
Imports devDept.Eyeshot.Control
Partial Module BeamsModule
    ''' <summary>
    ''' Holds one "floor_name" key per match that SeleccionMultipleAltura finds; a beam that matches
    ''' several current-floor beams is added once for each match.
    ''' </summary>
    Public VigasDelRango As New ArrayList
    ''' <summary>
    ''' One row per grid row: 0 is the label position, 1 the grouping key, 2 a second key, 3 the
    ''' group leader index (-1 if none), and 4 the original position.
    ''' </summary>
    Public TextLocations As String(,)
    ''' <summary>
    ''' Columns of Av_Beams are beams and rows are attributes, so each data line of the file fills
    ''' one attribute row across the appended beams.
    ''' </summary>
    Public Sub joinBeams()
        Dim FilesArray(0), f1line, line_data_1(), current_beam() As String
        Dim kj As Long, jt As Long, i_line As Integer = 1, IND As Integer = 2, isjoined As Boolean = False, resized As Boolean = False
        Dim tb_temp(,)
        Dim JoinFilePath As String
        Dim DL_BT As New OpenFileDialog With {.DefaultExt = "*.EXC", .Filter = "EXC Files|*.EXC"}

        Try

            If DL_BT.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            JoinFilePath = System.IO.Path.GetFullPath(DL_BT.FileName)


            ' Lines are stored from index 1, which leaves FilesArray(0) empty, so the scan below
            ' starts at 1 and i+1 points to the next line.
            Dim Rstr2 As New System.IO.StreamReader(JoinFilePath)
            Do While Not Rstr2.Peek = -1 ' Hacemos hasta que el archivo no llegue a su fin
                f1line = Rstr2.ReadLine()
                ReDim Preserve FilesArray(i_line)
                FilesArray(i_line) = f1line
                i_line += 1
            Loop
            Rstr2.Close()


            For i = 1 To UBound(FilesArray)
                If FilesArray(i) = "CURRENT_BEAMS" Then
                    ' The line after the marker holds "rowUpperBound,columnUpperBound"; for
                    ' example "40,2" gives 41 attribute lines of 3 beams each.
                    line_data_1 = Split(FilesArray(i + 1), ",")
                    ReDim tb_temp(line_data_1(0), line_data_1(1))
                    If CInt(line_data_1(1)) > 0 Then
                        For j = 0 To CInt(line_data_1(0))
                            current_beam = Split(FilesArray(i + j + 2), ";")
                            ' The last split field is skipped because it follows a trailing ";"
                            ' separator.
                            For k = 0 To UBound(current_beam) - 1
                                ' Fields past the declared column bound are not stored; each one
                                ' is reported on the console instead.
                                If k < CInt(line_data_1(1)) + 1 Then
                                    If current_beam(k) <> "" Then
                                        tb_temp(j, k) = current_beam(k)
                                    End If
                                Else
                                    FormularioPpal.Consola.AppendText("Error en el archivo! la viga " & k & " fila " & j & " tiene inconsistencias" & vbNewLine)

                                End If
                            Next
                        Next
                    End If
                    isjoined = True
                End If
            Next

            ' kj keeps the old last column so that the Catch can shrink Av_Beams back to it.
            kj = UBound(Av_Beams, 2)

            jt = 0

            ' ReDim Preserve may only grow the last dimension, which is why beams are columns;
            ' UBound(tb_temp,2)+1 columns are added. If no CURRENT_BEAMS marker was found, tb_temp
            ' is Nothing and UBound throws here, before resized is set.
            ReDim Preserve Av_Beams(UBound(Av_Beams, 1),
                                UBound(Av_Beams, 2) + UBound(tb_temp, 2) + 1)
            resized = True
            For i = kj + 1 To UBound(Av_Beams, 2)
                For j2 = 0 To UBound(Av_Beams, 1)
                    ' This copies as many rows as Av_Beams has. If the file table has fewer rows,
                    ' the index error reaches the Catch, which removes the added columns again.
                    Av_Beams(j2, i) = tb_temp(j2, jt)
                Next
                jt += 1
            Next
        Catch ex As Exception
            ' Only a resize that has already happened is undone, so a failed join leaves Av_Beams
            ' at its old width.
            If resized Then
                ReDim Preserve Av_Beams(UBound(Av_Beams, 1), kj)
            End If
            MsgBox("Error al unir el archivo")
        End Try
    End Sub
    'funcion para la selleccion mutiple dependiendo de la linea de lascolumnas
    Public Sub SeleccionMultipleAltura()
        ' The floor currently typed in the ribbon is the source; the floors flagged in the
        ' multi-selection are the targets.
        Dim SeleccionComponentes As New ArrayList
        Dim pisoselect As New ArrayList

        ' VigasDelRango is rebuilt on every call.
        VigasDelRango.Clear()
        ' The flags are aligned by index with the ribbon drop-down items, so flag i selects the
        ' text of item i.
        For i = 0 To UBound(MultiSelectionBeams.SeleccionPisoMultiple_Vals)
            If MultiSelectionBeams.SeleccionPisoMultiple_Vals(i) = 1 Then
                pisoselect.Add(FormularioPpal.RibbonPisoViga.DropDownItems.Item(i).Text)
            End If
        Next
        ' Only beams on the current floor with a nonzero row 32 can serve as sources.
        For j = 0 To UBound(DisBeams, 2)
            If (DisBeams(2, j) = FormularioPpal.RibbonPisoViga.TextBoxText) And (DisBeams(32, j) <> 0) Then
                SeleccionComponentes.Add(j)
            End If
        Next

        For i = 0 To UBound(DisBeams, 2)
            'revisamos que no sea del mismo piso y que este colocado encima del edificio
            If (DisBeams(2, i) <> FormularioPpal.RibbonPisoViga.TextBoxText) And pisoselect.Contains(DisBeams(2, i)) Then
                ' A target beam whose name appears in the comma-separated list in Av_Beams row 2,
                ' for the same floor in row 3, is marked in row 33 and skipped through ENDSS
                ' without being matched.
                For k = 0 To UBound(Av_Beams, 2)
                    Dim VarSplit() As String = Split(Av_Beams(2, k), ",")
                    'revisamos que sea exactamente el mismo piso ya que todas las vigas de un piso tendran el mismo nombre y el mismo punto
                    For k1 = 0 To UBound(VarSplit)
                        If (DisBeams(1, i) = VarSplit(k1)) And (DisBeams(2, i) = Av_Beams(3, k)) Then
                            DisBeams(33, i) = 1
                            GoTo ENDSS
                        End If
                    Next
                Next
                'order for length and angle and install location
                For Each Index In SeleccionComponentes
                    ' A match needs rows 20, 21, 23 and 24 to be equal. If several source beams
                    ' match, the last one's row 32 is kept, but every match adds a key.
                    If (DisBeams(20, i) = DisBeams(20, Index)) And (DisBeams(21, i) = DisBeams(21, Index)) And
                        (DisBeams(23, i) = DisBeams(23, Index)) And (DisBeams(24, i) = DisBeams(24, Index)) Then
                        DisBeams(32, i) = DisBeams(32, Index)
                        VigasDelRango.Add(DisBeams(2, i) & "_" & DisBeams(1, i))
                    End If
                Next
            End If
ENDSS:
        Next
    End Sub
    ''' <summary>
    ''' Takes the floor name from an input box and compares it with row 3 of each beam.
    ''' </summary>
    Public Sub RemoveBeamsRange()

        Dim piso_a_eliminar = InputBox("Piso a eliminar")

        ' After each DeleteBeam the scan starts again at column 0, because the column indexes and
        ' the upper bound have changed. The loop ends after a full pass deletes nothing.
        While 1 = 1
            For k = 0 To UBound(Av_Beams, 2)
                If Av_Beams(3, k) = piso_a_eliminar Then
                    DeleteBeam(Av_Beams, True, k)
                    Continue While
                End If
            Next
            Exit While
        End While

    End Sub

    ''' <summary>
    ''' DG_Index1 and DG_Index2 select the grid columns that are copied into TextLocations columns 1
    ''' and 2.
    ''' </summary>
    Public Sub FixTextPosition(ByVal DG As DataGridView, ByVal DG_Index1 As Integer, ByVal DG_Index2 As Integer)
        Dim m As Integer, n_val As Double
        ReDim TextLocations(DG.RowCount - 1, 4)
        For i = 0 To DG.RowCount - 1
            ' The label sits midway between the bar start (cell 3) and the end returned by
            ' CoordenadaFinalBarra; each value is converted with IDUnitsConv.
            TextLocations(i, 0) = (DG.Rows(i).Cells(3).Value / IDUnitsConv(0) + BeamDesign.CoordenadaFinalBarra(DG.Rows(i).Cells(3).Value / IDUnitsConv(0), DG.Rows(i).Cells(2).Value / IDUnitsConv(8),
                                                   DG.Rows(i).Cells(1).Value, DG.Rows(i).Cells(4).Value, DG.Rows(i).Cells(5).Value)) / 2
            TextLocations(i, 1) = DG.Rows(i).Cells(DG_Index1).Value
            TextLocations(i, 2) = DG.Rows(i).Cells(DG_Index2).Value
            ' -1 marks a row that no group has taken yet; column 4 keeps the unaveraged position
            ' for the sums below.
            TextLocations(i, 3) = -1
            TextLocations(i, 4) = TextLocations(i, 0)
        Next
        ' Each untaken row i leads a group. It gathers later untaken rows with the same key in
        ' column 1 and a column-2 value not yet in the group, so each column-2 value appears at
        ' most once per group.
        For i = 0 To UBound(TextLocations) - 1
            n_val = TextLocations(i, 4)
            m = 1
            Dim SavedLocations As New ArrayList
            SavedLocations.Add(TextLocations(i, 2))
            If TextLocations(i, 3) = -1 Then
                For j = i To UBound(TextLocations)
                    If TextLocations(j, 3) = -1 And TextLocations(i, 1) = TextLocations(j, 1) And i <> j And Not SavedLocations.Contains(TextLocations(j, 2)) Then
                        Dim x1, x2 As Double
                        If TextLocations(j, 0) * 1 > TextLocations(i, 0) * 1 Then
                            x1 = TextLocations(j, 0)
                            x2 = TextLocations(i, 0)
                        Else
                            x2 = TextLocations(j, 0)
                            x1 = TextLocations(i, 0)
                        End If

                        ' Rows join when the ratio of the smaller position to the larger one is
                        ' above 0.95; for example, 97/100 = 0.97 joins, and the leader moves to
                        ' (100+97)/2 = 98.5.
                        If x2 / x1 > 0.95 Then
                            TextLocations(j, 3) = i
                            TextLocations(i, 3) = i
                            m += 1
                            n_val = n_val + TextLocations(j, 4) * 1
                            SavedLocations.Add(TextLocations(j, 2))
                        End If
                    End If
                Next
                ' Only the leader's position is averaged; the members keep their own positions and
                ' are only tagged with the leader's index.
                TextLocations(i, 0) = n_val / m
            End If
        Next

        ' DATA_SET_1 is always one column ahead, so its last column is the empty slot for the next
        ' overlap record.
        Dim acu_dist_r(FormularioPpal.RefuerzoColocadoDG.RowCount - 1) As Double, DATA_SET_1(4, 0) As String

        Dim acu_dist_1 As Double, acu_dist_2 As Double
        For i = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
            acu_dist_1 = 0
            If FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                acu_dist_1 = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(4).Value = "180" Then
                acu_dist_1 = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(7).Value
            End If

            If FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                acu_dist_1 += Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value

            ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(5).Value = "180" Then
                acu_dist_1 += Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(7).Value

            End If
            ' Bar j covers from its start to start + length - hooks. For example, with start 0,
            ' length 600 and hooks 30 it covers 0..570. A bar i with equal cells 6 and 7 that
            ' starts at 500 gets an overlap of 70, recorded as 500..570.
            For j = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                acu_dist_2 = 0
                ' Each end marked "90" or "180" adds the hook length of the Settings.DG row chosen
                ' by cell 1 (column 5 for 90, column 7 for 180).
                If FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(4).Value = "90" Then
                    acu_dist_2 = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(4).Value = "180" Then
                    acu_dist_2 = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(7).Value
                End If

                If FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(5).Value = "90" Then
                    acu_dist_2 += Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(5).Value = "180" Then
                    acu_dist_2 += Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(7).Value
                End If

                If j <> i Then
                    If (FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(7).Value = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(7).Value) And (FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(6).Value = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(6).Value) Then
                        If ((FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) >= FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) And
                        (FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) <= CDbl(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - acu_dist_2)) Then
                            acu_dist_r(i) = CDbl(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.RefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - CDbl(FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) - acu_dist_2
                            DATA_SET_1(0, UBound(DATA_SET_1, 2)) = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)
                            DATA_SET_1(1, UBound(DATA_SET_1, 2)) = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) + acu_dist_r(i) * 1
                            DATA_SET_1(2, UBound(DATA_SET_1, 2)) = acu_dist_r(i)
                            DATA_SET_1(3, UBound(DATA_SET_1, 2)) = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(6).Value
                            DATA_SET_1(4, UBound(DATA_SET_1, 2)) = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(7).Value
                            ReDim Preserve DATA_SET_1(4, UBound(DATA_SET_1, 2) + 1)
                        End If
                    End If
                End If
            Next
        Next
        ' tx_o is the label width; p1 and p2 are its edges around the position.
        Dim tx_o = 1.65
        For i = 0 To UBound(TextLocations)
            Dim p1 = TextLocations(i, 0) - tx_o / 2
            Dim p2 = TextLocations(i, 0) + tx_o / 2
            For j = 0 To UBound(DATA_SET_1, 2)
                If DATA_SET_1(3, j) = TextLocations(i, 1) Then
                    ' The three tests detect any intersection between the label span and the
                    ' overlap range, including a label that covers the whole range.
                    If ((p1 >= DATA_SET_1(0, j)) And (p1 <= DATA_SET_1(1, j))) Or ((p2 >= DATA_SET_1(0, j)) And (p1 <= DATA_SET_1(1, j))) Or ((p1 <= DATA_SET_1(0, j)) And (p2 >= DATA_SET_1(1, j))) Then
                        ' Only overlaps whose cell-7 value differs by exactly 1 from the label's
                        ' column 2 push the label.
                        If (Math.Abs(DATA_SET_1(4, j) - TextLocations(i, 2)) = 1) Then
                            Dim d1 = DATA_SET_1(1, j) - p1
                            Dim d2 = DATA_SET_1(0, j) - p2
                            ' d1 moves the label right to the end of the overlap, and d2 moves it
                            ' left to the start of the overlap; the shorter move is taken. For
                            ' example, a label at 5 with an overlap of 5..6 gives d1 = 1.825 and
                            ' d2 = -0.825, so the label moves to 4.175.
                            If d1 < Math.Abs(d2) Then
                                TextLocations(i, 0) = TextLocations(i, 0) * 1 + d1
                            Else
                                TextLocations(i, 0) = TextLocations(i, 0) * 1 + d2
                            End If

                            ' A label that was pushed counts as handled: it becomes its own group
                            ' leader if it had none.
                            If TextLocations(i, 3) = -1 Then
                                TextLocations(i, 3) = i
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Sub
End Module
