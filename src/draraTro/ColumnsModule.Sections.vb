' Turns the column rows in DisCol into per-section reinforcement layouts stored in Rinfo.
' BuildSections walks DisCol in runs of consecutive rows that share the column-1 value. For each
' run it keeps every distinct column-3 section once, as a comma-joined summary in Obra, then
' writes one Rinfo row per distinct section starting at the run's first row. Rectangular sections
' get bar points spaced evenly between the covers. Circular ones get points dropped at the chord
' length while x is walked around the bar circle in 0.001 steps, and then pairs of those points
' are picked near evenly spaced lines. Sec supplies section type and dimensions, and
' Settings.RecubrimientoTXT supplies the cover.
Imports System.Math

Partial Module ColumnsModule

    Sub BuildSections()
        Try

            ' Rinfo gets one row per DisCol row and ten columns: 0 the column-5 field, 1 the group
            ' key, 2 the section name, 3 the section type, 4 and 5 the bar counts, 6 point triples
            ' x,y,tag, and 7 and 8 segment quadruples x1,y1,x2,y2; column 9 is not written here.
            ReDim Rinfo(UBound(DisCol, 1), 9)

            ' c marks the first DisCol row of the current run and bb the row being scanned; both
            ' start at 1, so row 0 of DisCol is never read.
            Dim c As Integer = 1
            Dim bb As Integer = 1
            Dim SeccionNueva As Boolean = True
            Dim Grupo(1) As Integer
            Dim Obra(1) As String
            Dim aa As Integer = 0

            ' Tag that alternates between 1 and 2 along each layout and is written as the third
            ' value of every point triple.
            Dim ContCicle As Integer = 1

            ' Each pass handles one run of consecutive rows with the same column-1 value; equal
            ' keys that are not adjacent form separate runs, so DisCol has to be grouped by that
            ' column beforehand.
            While True

                c = bb

                If bb > UBound(DisCol, 1) Then
                    Exit While
                End If

                ' Reset per run, so duplicate sections are only detected inside the run; index 0
                ' of both arrays stays unused and the loops below start at 1.
                ReDim Grupo(0)
                ReDim Obra(0)

                ' Consumes rows until column 1 changes; the end-of-table exit below also ends the
                ' outer loop on its next check.
                While DisCol(c, 1) = DisCol(bb, 1)

                    SeccionNueva = True
                    For i = 1 To UBound(Grupo, 1)
                        If Grupo(i) = DisCol(bb, 3) Then
                            SeccionNueva = False
                        End If
                    Next

                    If SeccionNueva = True Then

                        ReDim Preserve Grupo(UBound(Grupo, 1) + 1)
                        ReDim Preserve Obra(UBound(Obra, 1) + 1)
                        aa = 0

                        ' Sums the twelve columns 20, 24, ..., 64 of the first row seen for this
                        ' section only, since later duplicates are skipped; for circles the sum
                        ' becomes the bar count around the perimeter.
                        For k As Integer = 20 To 64 Step 4
                            aa += DisCol(bb, k)
                        Next

                        Grupo(UBound(Grupo, 1)) = DisCol(bb, 3)
                        ' Summary fields in order: 0 key, 1 section, 2 and 3 columns 10 and 11, 4
                        ' the sum, 5 column 5; a comma inside any value would shift the fields
                        ' after Split.
                        Obra(UBound(Obra, 1)) = DisCol(bb, 1) & "," &
                            DisCol(bb, 3) & "," &
                            DisCol(bb, 10) & "," &
                            DisCol(bb, 11) & "," &
                            aa & "," &
                            DisCol(bb, 5)

                    End If
                    bb += 1
                    If bb > UBound(DisCol, 1) Then
                        Exit While
                    End If
                End While

                ' Writes the run's distinct sections into Rinfo rows c, c+1, ...; rows of the run
                ' beyond the number of distinct sections are left empty.
                For i As Integer = 1 To UBound(Obra)

                    Dim seccionInfo() As String = Split(Obra(i), ",")

                    'Escalera Bug.
                    If seccionInfo(1) = Nothing Then
                        ' An empty section field stops the remaining sections of this run from
                        ' being written.
                        Exit For
                    End If

                    ' Empty counts become "0" so the CDbl comparisons below have a number; this
                    ' applies only to seccionInfo, not to the circle branch's own split.
                    If seccionInfo(2) = "" Then
                        seccionInfo(2) = "0"
                    End If

                    If seccionInfo(3) = "" Then
                        seccionInfo(3) = "0"
                    End If

                    Rinfo(i + c - 1, 0) = seccionInfo(5) 'cant
                    Rinfo(i + c - 1, 1) = seccionInfo(0)
                    Rinfo(i + c - 1, 2) = seccionInfo(1) 'curva
                    Rinfo(i + c - 1, 3) = Sec(seccionInfo(1), 2) 'Tipo
                    ' Sec columns 3 and 4 are scaled by 1/100 before being mixed with the cover
                    ' value, e.g. 40 and 60 give 0.40 and 0.60.
                    Dim B As Double = Sec(seccionInfo(1), 3) / 100 'B
                    Dim H As Double = Sec(seccionInfo(1), 4) / 100 'H

                    ' The larger count goes to column 4 when B is wider, else to column 5. Column
                    ' 4 is spaced along B and column 5 along H below, so the larger count lands on
                    ' the longer side. E.g. B=0.40, H=0.60, fields 3 and 2 give column 4=2 and
                    ' column 5=3.
                    If B > H Then
                        If CDbl(seccionInfo(2)) > CDbl(seccionInfo(3)) Then
                            Rinfo(i + c - 1, 4) = seccionInfo(2)
                            Rinfo(i + c - 1, 5) = seccionInfo(3)
                        Else
                            Rinfo(i + c - 1, 4) = seccionInfo(3)
                            Rinfo(i + c - 1, 5) = seccionInfo(2)
                        End If
                    Else
                        If CDbl(seccionInfo(2)) > CDbl(seccionInfo(3)) Then
                            Rinfo(i + c - 1, 4) = seccionInfo(3)
                            Rinfo(i + c - 1, 5) = seccionInfo(2)
                        Else
                            Rinfo(i + c - 1, 4) = seccionInfo(2)
                            Rinfo(i + c - 1, 5) = seccionInfo(3)
                        End If
                    End If

                    ' Restarting at 1 for every section keeps tags from carrying over between
                    ' sections.
                    ContCicle = 1
                    ' Calcula el recubrimiento Longitudinal
                    If Rinfo(i + c - 1, 3) = "Concrete Rectangular" Then
                        'El elemento es diferente a un circulo
                        Dim CoorX As Double = (H - (Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) * 2) / (Rinfo(i + c - 1, 5) + 1)
                        ' Effective cover is the setting plus 0.02. CoorX splits H minus both
                        ' covers into column-5 count + 1 gaps, and CoorY does the same for B with
                        ' column 4; e.g. H=0.60, setting 0.04, count 2 gives (0.60-0.12)/3=0.16.
                        Dim CoorY As Double = (B - (Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) * 2) / (Rinfo(i + c - 1, 4) + 1)
                        'recubrimyientos coordenadas x
                        'asigna la posición en función de su cantidad al recubrimiento

                        For k As Object = 0 To Rinfo(i + c - 1, 5) + 1

                            ' For k from 0 to count+1 this adds two points at y = cover + CoorX*k,
                            ' one on x=cover and one on x=B-cover; with the example above y runs
                            ' 0.06, 0.22, 0.38, 0.54 and x is 0.06 and 0.34, so the corners are
                            ' included.
                            Rinfo(i + c - 1, 6) = Rinfo(i + c - 1, 6) & Math.Round(Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02, 2) & "," & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorX * k), 2) & "," & ContCicle & "," & Math.Round(B - Convert.ToDouble(Settings.RecubrimientoTXT.Value) - 0.02, 2) & "," & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorX * k), 2) & "," & ContCicle & ","

                            ' Only interior steps add a segment across the section to column 7,
                            ' leaving out the two corner rows.
                            If k > 0 And k < Rinfo(i + c - 1, 5) + 1 Then
                                Rinfo(i + c - 1, 7) = Rinfo(i + c - 1, 7) & Math.Round(Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02, 2) & "," & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorX * k), 2) & "," & Math.Round(B - Convert.ToDouble(Settings.RecubrimientoTXT.Value) - 0.02, 2) & "," & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorX * k), 2) & ","
                            End If
                            ' The tag flips once per step, so both points of a step share one tag.
                            If ContCicle = 1 Then
                                ContCicle = 2
                            Else
                                ContCicle = 1
                            End If
                        Next

                        ' Adds the intermediate bars along B at x = cover + CoorY*k on y=cover and
                        ' y=H-cover. Because k runs from 1 to the count, the corners placed above
                        ' are not repeated, and each step also records its segment in column 8.
                        ' ContCicle continues from the previous loop.
                        For k As Object = 1 To Int(Rinfo(i + c - 1, 4))

                            Rinfo(i + c - 1, 6) = Rinfo(i + c - 1, 6) & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorY * k), 2) & "," & Math.Round(Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02, 2) & "," & ContCicle & "," & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorY * k), 2) & "," & Math.Round(H - (Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02), 2) & "," & ContCicle & ","

                            Rinfo(i + c - 1, 8) = Rinfo(i + c - 1, 8) & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorY * k), 2) & "," & Math.Round(Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02, 2) & "," & Math.Round((Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02) + (CoorY * k), 2) & "," & Math.Round(H - (Convert.ToDouble(Settings.RecubrimientoTXT.Value) + 0.02), 2) & ","

                            If ContCicle = 1 Then
                                ContCicle = 2
                            Else
                                ContCicle = 1
                            End If
                        Next

                    ElseIf Rinfo(i + c - 1, 3) = "Concrete Circle" Then
                        Dim CoorY As Double
                        Dim RecMenor As Double
                        Dim MaxY As Double
                        Dim matriz(,) As Double
                        ' Re-splits the raw summary, so fields 2 and 3 here keep empty values
                        ' instead of the "0" substituted above.
                        Dim Gcircle() As String = Split(Obra(i), ",")

                        Dim D As Double

                        ReDim matriz(0, 0)

                        ' D is the larger unscaled Sec dimension.
                        If Sec(Gcircle(1), 3) > Sec(Gcircle(1), 4) Then
                            D = Sec(Gcircle(1), 3)
                        Else
                            D = Sec(Gcircle(1), 4)
                        End If

                        ' A missing perimeter count is derived from D: D=60 gives
                        ' Round(50*PI/10)=Round(15.71)=16.
                        If Gcircle(4) = "" Or Gcircle(4) = "0" Then
                            Gcircle(4) = Math.Round(((D - 10) * PI) / 10, 0)
                        End If

                        ' Only when both counts are literally "0" and D is at least 60 are they
                        ' replaced from this diameter table, e.g. D=120 gives 2 and 2; otherwise
                        ' columns 4 and 5 keep the values ordered above.
                        If Gcircle(2) = "0" And Gcircle(3) = "0" And D >= 60 Then

                            If D >= 60 And D < 100 Then
                                Gcircle(2) = 1
                                Gcircle(3) = 1
                            ElseIf D >= 100 And D < 130 Then
                                Gcircle(2) = 2
                                Gcircle(3) = 2
                            ElseIf D >= 130 And D < 210 Then
                                Gcircle(2) = 3
                                Gcircle(3) = 3
                            ElseIf D >= 210 And D < 270 Then
                                Gcircle(2) = 4
                                Gcircle(3) = 4
                            ElseIf D >= 270 Then
                                Gcircle(2) = 5
                                Gcircle(3) = 5
                            End If

                            Rinfo(i + c - 1, 4) = Gcircle(3)
                            Rinfo(i + c - 1, 5) = Gcircle(2)
                        End If

                        Dim Rec As Double = 0.02 + Convert.ToDouble(Settings.RecubrimientoTXT.Value)

                        ' R is half of the scaled diameter and RecMenor is the radius of the
                        ' circle the bars sit on; D=60 with cover 0.06 gives R=0.3 and
                        ' RecMenor=0.24.
                        Dim R As Double = Math.Round(D / 200, 3)
                        RecMenor = R - Rec

                        ' sin(2π/n)/sin(π/2-π/n) equals 2·sin(π/n), so disMax is the chord between
                        ' neighbours when n points are spaced evenly on the bar circle; for n=16
                        ' and RecMenor=0.24 it is about 0.0936.
                        Dim disMax As Double = (RecMenor * (Math.Sin((1 * 2 * PI) / (Gcircle(4)))) / Math.Sin((PI / 2) - (PI / (Gcircle(4)))))

                        ' Rows 0..n hold points and column 0 is unused; Gcircle(4) is converted
                        ' implicitly, so a non-numeric value raises and lands in the Catch.
                        ReDim matriz(Gcircle(4), 2)

                        Dim q As Integer = 0

                        ' The first point is the leftmost on the bar circle: x=R-RecMenor equals
                        ' the cover and the root is zero, so y=R.
                        matriz(q, 1) = R - RecMenor

                        matriz(q, 2) = (RecMenor ^ 2 - (matriz(q, 1) - R) ^ 2) ^ 0.5 + R

                        ' Column 6 is assigned here, not appended, so the circle's point list
                        ' starts with this point.
                        Rinfo(i + c - 1, 6) = matriz(q, 1) & "," & matriz(q, 2) & "," & ContCicle & ","

                        If ContCicle = 1 Then
                            ContCicle = 2
                        Else
                            ContCicle = 1
                        End If

                        Dim inix As Double = R - RecMenor
                        Dim finX As Double = 2 * R - Rec

                        ' Walks x across the upper half, y=R+sqrt(RecMenor²-(x-R)²), and places a
                        ' new point once the straight distance from the last placed point reaches
                        ' 99% of disMax.
                        For ii As Double = inix To finX Step 0.001

                            ' Rounding the loop variable each pass keeps x on thousandths instead
                            ' of accumulating floating error from the 0.001 step.
                            ii = Math.Round(ii, 3)

                            'valor de Y
                            CoorY = (Math.Abs(RecMenor ^ 2 - (ii - R) ^ 2) ^ 0.5) + R

                            MaxY = ((ii - matriz(q, 1)) ^ 2 + (CoorY - matriz(q, 2)) ^ 2) ^ 0.5

                            If MaxY / disMax > 0.99 Then
                                q += 1
                                matriz(q, 1) = ii
                                matriz(q, 2) = CoorY
                                Rinfo(i + c - 1, 6) = Rinfo(i + c - 1, 6) & matriz(q, 1) & "," & matriz(q, 2) & "," & ContCicle & ","
                                If ContCicle = 1 Then
                                    ContCicle = 2
                                Else
                                    ContCicle = 1
                                End If
                            End If
                        Next

                        Dim iniX0 As Double = 2 * R - Rec
                        Dim FinX0 As Double = R - RecMenor

                        ' Walks back from the rightmost x to the leftmost along the lower half
                        ' with the same placement rule.
                        For ii As Double = iniX0 To FinX0 Step -0.001

                            ii = Math.Round(ii, 3)

                            'encuentra la matriz coordenada y

                            CoorY = -(Math.Abs(RecMenor ^ 2 - (ii - R) ^ 2) ^ 0.5) + R

                            MaxY = ((ii - matriz(q, 1)) ^ 2 + (CoorY - matriz(q, 2)) ^ 2) ^ 0.5

                            If MaxY / disMax > 0.99 Then
                                q += 1
                                ' Stops before index n, so this sweep never fills row n; the upper
                                ' sweep has no such check and can reach row n.
                                If q + 1 > Gcircle(4) Then
                                    Exit For
                                End If
                                matriz(q, 1) = ii
                                matriz(q, 2) = CoorY
                                Rinfo(i + c - 1, 6) = Rinfo(i + c - 1, 6) & matriz(q, 1) & "," & matriz(q, 2) & "," & ContCicle & ","
                                If ContCicle = 1 Then
                                    ContCicle = 2
                                Else
                                    ContCicle = 1
                                End If
                            End If
                        Next

                        'Encuentra la segunda coordenada
                        Dim Delta As Double = ((D / (Rinfo(i + c - 1, 4) + 1)) / 100)
                        'veces que se recubre por X
                        Dim CosVeces(,) As Double
                        ' Delta splits the scaled diameter into column-4 count + 1 equal parts,
                        ' e.g. D=60 and count 2 give lines at 0.2 and 0.4 from the section edge.
                        ' CosVeces rows 1 and 2 hold the chosen pair, and row and column 0 are
                        ' unused.
                        ReDim CosVeces(2, 2)

                        For j As Object = 1 To Int(Rinfo(i + c - 1, 4))
                            Dim Mcval As Double = Delta * j
                            Dim PMenX As Double = 9999
                            Dim PMenY As Double = 9999
                            ' Scans rows 0 to n-1 for the point whose x is closest to Mcval. It
                            ' separately tracks a close point whose x differs from the best found
                            ' so far, giving two distinct points near the vertical line; the pair
                            ' goes to column 8.
                            For k As Integer = 0 To UBound(matriz, 1) - 1
                                If (Math.Abs(matriz(k, 1) - Mcval)) < PMenX Then
                                    CosVeces(1, 1) = matriz(k, 1)
                                    CosVeces(1, 2) = matriz(k, 2)
                                    PMenX = (Math.Abs(matriz(k, 1) - Mcval))
                                End If
                                If (Math.Abs(matriz(k, 1) - Mcval)) < PMenY And CosVeces(1, 1) <> matriz(k, 1) Then
                                    CosVeces(2, 1) = matriz(k, 1)
                                    CosVeces(2, 2) = matriz(k, 2)
                                    PMenY = (Math.Abs(matriz(k, 1) - Mcval))
                                End If
                            Next
                            Rinfo(i + c - 1, 8) = Rinfo(i + c - 1, 8) & CosVeces(1, 1) & "," & CosVeces(1, 2) & "," & CosVeces(2, 1) & "," & CosVeces(2, 2) & ","

                            PMenX = 9999
                            PMenY = 9999
                            ' The same search against y writes its pair to column 7, matching the
                            ' rectangular case where column 7 holds constant-y segments and column
                            ' 8 holds constant-x ones.
                            For k As Integer = 0 To UBound(matriz, 1) - 1
                                If (Math.Abs(matriz(k, 2) - Mcval)) < PMenX Then
                                    CosVeces(1, 1) = matriz(k, 1)
                                    CosVeces(1, 2) = matriz(k, 2)
                                    PMenX = (Math.Abs(matriz(k, 2) - Mcval))
                                End If
                                If (Math.Abs(matriz(k, 2) - Mcval)) < PMenY And CosVeces(1, 2) <> matriz(k, 2) Then
                                    CosVeces(2, 1) = matriz(k, 1)
                                    CosVeces(2, 2) = matriz(k, 2)
                                    PMenY = (Math.Abs(matriz(k, 2) - Mcval))
                                End If
                            Next
                            Rinfo(i + c - 1, 7) = Rinfo(i + c - 1, 7) & CosVeces(1, 1) & "," & CosVeces(1, 2) & "," & CosVeces(2, 1) & "," & CosVeces(2, 2) & ","

                        Next

                    End If
                Next
            End While
        Catch ex As Exception
            ' Any exception ends the whole build, leaving Rinfo filled only up to the failing
            ' section, and is reported on the main form's console text.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(9) " & ex.Message & vbNewLine)
        End Try
    End Sub

End Module
