' Packs every vertical element into one column of the module-level Av_Vertical array, whose rows
' are numbered fields holding delimited strings with one entry per segment. Column elements come
' first: rows of DisCol are read from the bottom up and grouped by name. Wall elements follow at
' the next free index, with one WallMain column per segment. SetNewColumnSections and then
' FillColumnas run only once both passes have finished. Any exception skips both calls and shows a
' message box instead.
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports devDept.Eyeshot
Imports devDept.Data
Imports devDept.CustomControls
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.ConstrainedExecution
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports devDept.Eyeshot.Translators.IGESEnums
Imports System.Security.Permissions

Partial Module ColumnsModule
    ''' <summary>
    ''' Reads DisCol, MurosDisponibles, WallMain, Columnas, AvLimit and the AnclajeF setting, which
    ''' must already be set. Because ReDim has no Preserve, Av_Vertical is rebuilt from scratch on
    ''' every call.
    ''' </summary>
    Public Sub SetColumns()

        Try

            '===============================================================================================
            '||    COLUMNAS DE PAÑO                                                                       ||
            '===============================================================================================
            Dim idxAv As Long

            ' Stops only when both sources are empty. That means DisCol has a row upper bound of 1
            ' or less and there are no walls; either source alone is enough to continue.
            If UBound(DisCol, 1) <= 1 And MurosDisponibles.Count = 0 Then
                FormularioPpal.Consola.AppendText("Sin elementos verticales suficientes" & vbNewLine)
                Exit Sub
            End If

            ' Without Columnas there is one slot per wall. Otherwise the upper bound is
            ' UBound(Columnas, 1) - 1 plus the wall count, so wall entries start after however
            ' many column groups were written.
            If Columnas Is Nothing Then
                ReDim Av_Vertical(AvLimit, MurosDisponibles.Count - 1)
            Else
                ReDim Av_Vertical(AvLimit, UBound(Columnas, 1) - 1 + MurosDisponibles.Count)
            End If

            Dim i, m As Long
            Dim cmro1 As String
            Dim ss() As String
            Dim kq, gh, dx As Integer

            cmro1 = Nothing
            idxAv = 0
            ' Rows are scanned downward from UBound - 1, and consecutive rows sharing the name in
            ' field 1 become one element. For example, rows 5 to 3 named C1 and row 2 named C2
            ' give two elements: C1 first, then C2.
            If UBound(DisCol, 1) > 1 Then
                i = UBound(DisCol, 1) - 1
                m = 0
                Do
                    cmro1 = DisCol(i, 1)
                    ' Comparing a String to Nothing with = is also true for an empty string, so
                    ' unnamed rows are skipped one at a time.
                    If cmro1 = Nothing Then
                        i = i - 1
                    Else
                        Av_Vertical(3, idxAv) = cmro1
                        ' Field 6 starts with the anchor value, and each row then adds a pair of
                        ' numbers.
                        Av_Vertical(6, idxAv) = My.Forms.Settings.AnclajeF.Value & ","
                        ' columns concrete
                        For m = i To 0 Step -1
                            If DisCol(m, 1) <> cmro1 Then Exit For
                            Av_Vertical(4, idxAv) = Av_Vertical(4, idxAv) & DisCol(m, 16) & ","
                            ' The pair is field 15 and then field 14 minus field 15. For example,
                            ' 0.5 and 3.5 append "0.5,3,".
                            Av_Vertical(6, idxAv) = Av_Vertical(6, idxAv) & DisCol(m, 15) & "," & DisCol(m, 14) - DisCol(m, 15) & ","
                            Av_Vertical(7, idxAv) = Av_Vertical(7, idxAv) & DisCol(m, 2) & ","
                            Av_Vertical(8, idxAv) = Av_Vertical(8, idxAv) & DisCol(m, 3) & ","
                            For k = 0 To 5
                                Av_Vertical(25 + k, idxAv) = Av_Vertical(25 + k, idxAv) & DisCol(m, 74 + k) & ","
                            Next
                            Av_Vertical(36, idxAv) = Av_Vertical(36, idxAv) & DisCol(m, 13) & ","
                            Av_Vertical(37, idxAv) = Av_Vertical(37, idxAv) & DisCol(m, 12) & ","
                            ' A value such as "2 / 3" puts 2 in field 38 and 3 in field 39. A
                            ' value without " / " puts 1 in both.
                            ss = Split(DisCol(m, 8), " / ")
                            If UBound(ss) > 0 Then
                                Av_Vertical(38, idxAv) = Av_Vertical(38, idxAv) & ss(0) & ","
                                Av_Vertical(39, idxAv) = Av_Vertical(39, idxAv) & ss(1) & ","
                            Else
                                Av_Vertical(38, idxAv) = Av_Vertical(38, idxAv) & 1 & ","
                                Av_Vertical(39, idxAv) = Av_Vertical(39, idxAv) & 1 & ","
                            End If
                            ' Field 0 is read in blocks of 12 comma-separated values. The first
                            ' six of each block go to fields 40 to 45 and the next six go to 47 to
                            ' 52. Nothing is added unless the text contains at least one comma.
                            ss = Split(DisCol(m, 0), ",")
                            If UBound(ss) > 0 Then
                                For kq = 0 To UBound(ss) Step 12
                                    For gh = 40 To 45
                                        Av_Vertical(gh, idxAv) = Av_Vertical(gh, idxAv) & ss(kq + gh - 40) & ","
                                    Next
                                    For dx = 47 To 52
                                        Av_Vertical(dx, idxAv) = Av_Vertical(dx, idxAv) & ss(kq + 6 + dx - 47) & ","
                                    Next
                                Next
                            End If

                            ' The trailing comma of this row's values is dropped and "_" is
                            ' appended. Each row therefore ends up as one "_"-separated entry,
                            ' such as "a,b_c,d_".
                            For k = 40 To 45
                                If Av_Vertical(k, idxAv) <> Nothing Then Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                            Next

                            For k = 47 To 52
                                If Av_Vertical(k, idxAv) <> Nothing Then Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                            Next

                            For k = 40 To 45
                                Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv) & "_"
                            Next
                            For k = 47 To 52
                                Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv) & "_"
                            Next
                        Next

                        ' Drops the final separator after the whole group. For fields 40 to 45 and
                        ' 47 to 52, that separator is the last "_".
                        Av_Vertical(4, idxAv) = Av_Vertical(4, idxAv).Remove(Av_Vertical(4, idxAv).Length - 1)
                        Av_Vertical(6, idxAv) = Av_Vertical(6, idxAv).Remove(Av_Vertical(6, idxAv).Length - 1)
                        Av_Vertical(7, idxAv) = Av_Vertical(7, idxAv).Remove(Av_Vertical(7, idxAv).Length - 1)
                        Av_Vertical(8, idxAv) = Av_Vertical(8, idxAv).Remove(Av_Vertical(8, idxAv).Length - 1)
                        For k = 25 To 30
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        For k = 36 To 45
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        For k = 47 To 52
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        idxAv = idxAv + 1
                        ' Scanning resumes at the row where the name changed, so that row starts
                        ' the next group.
                        i = m
                    End If
                Loop Until i <= 0
            End If

            ' Each wall in MurosDisponibles gets one Av_Vertical column, starting at the index
            ' where the column pass stopped.
            If MurosDisponibles.Count > 0 Then

                Dim todo, horvert, sss() As String
                Dim zh As Double
                Dim ns As Double
                Dim jk As Double
                Dim Dirt As ArrayList
                ' Fixed value written as the second member of every field 6 pair.
                Dim hght As Double = 0.1

                ' Holds this wall's distinct section sizes. A size's position in the list is the
                ' section number written to field 8, and the list is cleared for each wall.
                Dirt = New ArrayList
                i = 0
                m = 1
                Do
                    ' Leaves the loop once every wall is written, even if sizing from Columnas
                    ' left spare slots.
                    If i > MurosDisponibles.Count - 1 Then
                        Exit Do
                    Else
                        cmro1 = MurosDisponibles.Item(i)
                        Av_Vertical(3, idxAv) = cmro1
                        Av_Vertical(1, idxAv) = cmro1 'Muro: el campo 1 lleva su nombre
                        Av_Vertical(6, idxAv) = My.Forms.Settings.AnclajeF.Value & ","
                        Dirt.Clear()
                        ' WallMain column 0 is skipped. Every later column whose field 0 matches
                        ' the wall name is one segment, appended in column order.
                        For m = 1 To UBound(WallMain, 2)
                            If WallMain(0, m) = cmro1 Then
                                ' Fields 14 and 15 hold the start point and fields 16 and 17 the
                                ' end point. ns is the change in x and jk the change in y, each
                                ' rounded to 2 decimals.
                                ns = Math.Round(WallMain(16, m) - WallMain(14, m), 2)
                                jk = Math.Round(WallMain(17, m) - WallMain(15, m), 2)

                                ' An x change within 0.05 means Verti and a y change within 0.05
                                ' means Hori, both at angle 0. Otherwise the angle decides. For
                                ' ends (0,0) to (4,1), atan(1/4) is 14.0 degrees, which is 45 or
                                ' less, so the segment is Hori at 14.
                                If Math.Abs(ns) <= 0.05 Then
                                    horvert = "Verti"
                                    zh = 0
                                ElseIf Math.Abs(jk) <= 0.05 Then
                                    horvert = "Hori"
                                    zh = 0
                                Else
                                    zh = Math.Round(Math.Atan(jk / ns) * 180 / Math.PI, 1)
                                    If Math.Abs(zh) > 45 Then
                                        horvert = "Verti"
                                        ' For ends (0,0) to (1,4), atan(4) is 76.0 degrees, so the
                                        ' segment becomes Verti and the angle is recomputed as
                                        ' atan(-1/4), giving -14.
                                        zh = Math.Round(Math.Atan(ns / jk * -1) * 180 / Math.PI, 1)

                                    Else
                                        horvert = "Hori"
                                    End If
                                End If

                                ' The size is written with fields 19 and 21 swapped by
                                ' orientation, so the same section gives the same text whichever
                                ' way the wall runs.
                                If horvert = "Hori" Then
                                    todo = WallMain(19, m) & "x" & WallMain(21, m)
                                Else
                                    todo = WallMain(21, m) & "x" & WallMain(19, m)
                                End If
                                ' Only new sizes are added, so Dirt never holds duplicates.
                                If Dirt.Contains(todo) = False Then Dirt.Add(todo)

                                Av_Vertical(4, idxAv) = Av_Vertical(4, idxAv) & WallMain(1, m) & ","
                                Av_Vertical(5, idxAv) = Av_Vertical(5, idxAv) & WallMain(27, m) & ","

                                ' For example, field 20 = 3 appends "2.9,0.1,".
                                Av_Vertical(6, idxAv) = Av_Vertical(6, idxAv) & WallMain(20, m) - hght & "," & hght & ","
                                Av_Vertical(7, idxAv) = Av_Vertical(7, idxAv) & WallMain(22, m) & ","
                                ' Dirt is distinct, so exactly one index matches and each segment
                                ' adds one section number.
                                For j = 0 To Dirt.Count - 1
                                    If Dirt.Item(j) = todo Then Av_Vertical(8, idxAv) = Av_Vertical(8, idxAv) & j & ","
                                Next
                                ' Field 27 written as "3-5" appends "3,3,". Any value that does
                                ' not split into exactly two parts appends "0,0,".
                                sss = Split(WallMain(27, m), "-")
                                If UBound(sss) = 1 Then
                                    Av_Vertical(23, idxAv) = Av_Vertical(23, idxAv) & sss(0) & "," & sss(0) & ","
                                Else
                                    Av_Vertical(23, idxAv) = Av_Vertical(23, idxAv) & "0,0,"
                                End If
                                ' The rounded angle from above goes here, with one entry per
                                ' segment.
                                Av_Vertical(25, idxAv) = Av_Vertical(25, idxAv) & zh & ","
                                ' The midpoint is written to 26/27, 28/29 and 19/20 (the centre
                                ' per storey that the wall routines read). Ends (0,0)-(4,1) give
                                ' 2 and 0.5.
                                Av_Vertical(26, idxAv) = Av_Vertical(26, idxAv) & Math.Round((CDbl(WallMain(16, m)) + CDbl(WallMain(14, m))) / 2, 2) & ","
                                Av_Vertical(27, idxAv) = Av_Vertical(27, idxAv) & Math.Round((CDbl(WallMain(17, m)) + CDbl(WallMain(15, m))) / 2, 2) & ","
                                Av_Vertical(28, idxAv) = Av_Vertical(28, idxAv) & Math.Round((CDbl(WallMain(16, m)) + CDbl(WallMain(14, m))) / 2, 2) & ","
                                Av_Vertical(29, idxAv) = Av_Vertical(29, idxAv) & Math.Round((CDbl(WallMain(17, m)) + CDbl(WallMain(15, m))) / 2, 2) & ","
                                Av_Vertical(19, idxAv) = Av_Vertical(19, idxAv) & Math.Round((CDbl(WallMain(16, m)) + CDbl(WallMain(14, m))) / 2, 2) & ","
                                Av_Vertical(20, idxAv) = Av_Vertical(20, idxAv) & Math.Round((CDbl(WallMain(17, m)) + CDbl(WallMain(15, m))) / 2, 2) & ","
                                Av_Vertical(30, idxAv) = Av_Vertical(30, idxAv) & CDbl(WallMain(18, m)) & ","
                                Av_Vertical(35, idxAv) = Av_Vertical(35, idxAv) & WallMain(26, m) & "," & WallMain(29, m) & ","
                                Av_Vertical(36, idxAv) = Av_Vertical(36, idxAv) & WallMain(25, m) & ","
                                Av_Vertical(37, idxAv) = Av_Vertical(37, idxAv) & WallMain(28, m) & ","

                                'columns
                                If horvert = "Hori" Then 'hori
                                    ' Field 23 times field 21 times 100, rounded to 1 decimal,
                                    ' goes to field 38 for Hori and to field 39 for Verti, with 0
                                    ' in the other. For example, 0.01 and 0.3 give 0.3.
                                    Av_Vertical(38, idxAv) = Av_Vertical(38, idxAv) & Math.Round(WallMain(23, m) * WallMain(21, m) * 100, 1) & ","
                                    Av_Vertical(39, idxAv) = Av_Vertical(39, idxAv) & "0,"
                                    ' In the Hori order, WallMain fields 3/8 and 9/4 fill fields
                                    ' 41/42 and 44/45, and 6/11 and 12/7 fill 48/49 and 51/52. The
                                    ' Verti branch swaps each of these pairs, while fields 43 and
                                    ' 50 are the same in both.
                                    Av_Vertical(41, idxAv) = Av_Vertical(41, idxAv) & WallMain(3, m) & "_"
                                    Av_Vertical(42, idxAv) = Av_Vertical(42, idxAv) & WallMain(8, m) & "_"  'Rev1
                                    Av_Vertical(43, idxAv) = Av_Vertical(43, idxAv) & WallMain(10, m) & "_" 'Rev2
                                    Av_Vertical(44, idxAv) = Av_Vertical(44, idxAv) & WallMain(9, m) & "_" 'Rev3
                                    Av_Vertical(45, idxAv) = Av_Vertical(45, idxAv) & WallMain(4, m) & "_" 'Recub
                                    '---------------------------------- enviar al codigo de colores
                                    Av_Vertical(48, idxAv) = Av_Vertical(48, idxAv) & WallMain(6, m) & "_" 'Rev1
                                    Av_Vertical(49, idxAv) = Av_Vertical(49, idxAv) & WallMain(11, m) & "_" 'Rev2
                                    Av_Vertical(50, idxAv) = Av_Vertical(50, idxAv) & WallMain(13, m) & "_" 'Rev3
                                    Av_Vertical(51, idxAv) = Av_Vertical(51, idxAv) & WallMain(12, m) & "_" 'Recub
                                    Av_Vertical(52, idxAv) = Av_Vertical(52, idxAv) & WallMain(7, m) & "_"
                                Else
                                    Av_Vertical(38, idxAv) = Av_Vertical(38, idxAv) & "0,"
                                    Av_Vertical(39, idxAv) = Av_Vertical(39, idxAv) & Math.Round(WallMain(23, m) * WallMain(21, m) * 100, 1) & ","
                                    Av_Vertical(41, idxAv) = Av_Vertical(41, idxAv) & WallMain(8, m) & "_"
                                    Av_Vertical(42, idxAv) = Av_Vertical(42, idxAv) & WallMain(3, m) & "_"  'Rev1
                                    Av_Vertical(43, idxAv) = Av_Vertical(43, idxAv) & WallMain(10, m) & "_" 'Rev2
                                    Av_Vertical(44, idxAv) = Av_Vertical(44, idxAv) & WallMain(4, m) & "_" 'Rev3
                                    Av_Vertical(45, idxAv) = Av_Vertical(45, idxAv) & WallMain(9, m) & "_" 'Recub
                                    '---------------------------------- enviar al codigo de colores
                                    Av_Vertical(48, idxAv) = Av_Vertical(48, idxAv) & WallMain(11, m) & "_" 'Rev1
                                    Av_Vertical(49, idxAv) = Av_Vertical(49, idxAv) & WallMain(6, m) & "_" 'Rev2
                                    Av_Vertical(50, idxAv) = Av_Vertical(50, idxAv) & WallMain(13, m) & "_" 'Rev3
                                    Av_Vertical(51, idxAv) = Av_Vertical(51, idxAv) & WallMain(7, m) & "_" 'Recub
                                    Av_Vertical(52, idxAv) = Av_Vertical(52, idxAv) & WallMain(12, m) & "_"
                                End If
                                ' Fields 40 and 47 come from WallMain 2 and 5 whatever the
                                ' orientation. Their entries, like those of 41 to 52, end in "_".
                                Av_Vertical(40, idxAv) = Av_Vertical(40, idxAv) & WallMain(2, m) & "_"
                                Av_Vertical(47, idxAv) = Av_Vertical(47, idxAv) & WallMain(5, m) & "_"
                            End If
                        Next
                        ' Builds this wall's section table with one "-"-terminated entry per
                        ' distinct size: its index, the type text and the size in field 14. The
                        ' other section fields get empty entries.
                        For ey = 0 To Dirt.Count - 1
                            Av_Vertical(9, idxAv) = Av_Vertical(9, idxAv) & ey & "-"
                            Av_Vertical(10, idxAv) = Av_Vertical(10, idxAv) & "-"
                            Av_Vertical(11, idxAv) = Av_Vertical(11, idxAv) & "Concrete Rectangular" & "-" 'tipo
                            Av_Vertical(12, idxAv) = Av_Vertical(12, idxAv) & "-"
                            Av_Vertical(13, idxAv) = Av_Vertical(13, idxAv) & "-"
                            Av_Vertical(14, idxAv) = Av_Vertical(14, idxAv) & Dirt.Item(ey) & "-" 'Size
                            Av_Vertical(15, idxAv) = Av_Vertical(15, idxAv) & "-"  'Rev1
                            Av_Vertical(16, idxAv) = Av_Vertical(16, idxAv) & "-" 'Rev2
                            Av_Vertical(17, idxAv) = Av_Vertical(17, idxAv) & "-" 'Rev3
                            Av_Vertical(18, idxAv) = Av_Vertical(18, idxAv) & "-" 'Recu
                            Av_Vertical(46, idxAv) = Av_Vertical(46, idxAv) & "-"
                        Next
                        ' Fields 4-8 and 19-20 end in "," and 9-18 in "-". A wall name with no matching
                        ' WallMain column leaves these Nothing, so Remove throws and the Catch
                        ' reports it.
                        For k = 4 To 20
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        ' Appended after trimming, so field 4 ends with one more entry than the
                        ' wall has segments.
                        Av_Vertical(4, idxAv) = Av_Vertical(4, idxAv) & ",Cubierta"
                        Av_Vertical(23, idxAv) = Av_Vertical(23, idxAv).Remove(Av_Vertical(23, idxAv).Length - 1)
                        Av_Vertical(46, idxAv) = Av_Vertical(46, idxAv).Remove(Av_Vertical(46, idxAv).Length - 1)
                        For k = 25 To 30
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        ' Trims the last separator from fields 35 to 45, which includes the "_"
                        ' ending fields 40 to 45.
                        For k = 35 To 45
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        For k = 47 To 52
                            Av_Vertical(k, idxAv) = Av_Vertical(k, idxAv).Remove(Av_Vertical(k, idxAv).Length - 1)
                        Next
                        ' Moves to the next wall name and the next Av_Vertical slot together.
                        i = i + 1
                        idxAv = idxAv + 1
                    End If
                Loop Until idxAv > UBound(Av_Vertical, 2)
            End If

            ' Runs only after both passes, so it sees the finished Av_Vertical.
            SetNewColumnSections()


            FillColumnas()

        Catch ex As Exception
            ' Any failure above, including a Remove on a field left Nothing, ends here with
            ' Av_Vertical partly filled, and neither follow-up call runs.
            MsgBox("Error al organizar el elemento " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub


End Module
