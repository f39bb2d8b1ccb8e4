' Edits the beam table DisBeams in place. InvertirVigas reverses each beam whose selection rank in
' row 32 lies between 1 and BeamSelectionOrder by swapping its start and end data. FixBeamSupports
' finds a column in DisCol whose point (entries 77–79) coincides with a beam end, sets that end's
' offset in row 4 or 8 from the column's section in Sec, and shortens row 7 by it. Both methods
' use rows 4, 8 and 20–25, so an inversion after trimming carries each offset to the swapped end.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Reflection
Imports devDept.Eyeshot.Translators
Imports System.Math

Partial Module BeamsModule

    ''' <summary>
    ''' Highest selection rank given out. InvertirVigas visits ranks 1 through this value, so it
    ''' leaves alone a beam whose row 32 is 0 or above this value.
    ''' </summary>
    Public BeamSelectionOrder As Integer

    Public Sub InvertirVigas()

        Try
            FormularioPpal.Consola.AppendText("Este cambio no se puede deshacer" & vbNewLine)
            Dim Temp2 As Object
            Dim Temp1(5), Temp3(3) As Object
            Dim ArrSplit() As String

            ' Each rank i is compared with row 32 of every beam, so a beam with a given rank is
            ' inverted once per call.
            For i = 1 To BeamSelectionOrder
                For j = 0 To UBound(DisBeams, 2)
                    If DisBeams(32, j) = i Then

                        Temp2 = DisBeams(4, j)
                        DisBeams(4, j) = DisBeams(8, j)
                        DisBeams(8, j) = Temp2

                        ' Rows 12, 13, 16 and 17 hold comma lists; rows 14 and 15 are skipped. For
                        ' example, "3,5,9" is rebuilt as "9,5,3,", and the trailing comma is then
                        ' removed.
                        For k = 12 To 17
                            If k = 14 Or k = 15 Then CONTINUE For
                            ArrSplit = Split(DisBeams(k, j), ",")
                            DisBeams(k, j) = Nothing
                            For L = UBound(ArrSplit) To 0 Step -1
                                DisBeams(k, j) = DisBeams(k, j) & ArrSplit(L) & ","
                            Next L
                            DisBeams(k, j) = DisBeams(k, j).Remove(DisBeams(k, j).Length - 1)
                        Next k

                        For k = 20 To 25
                            Temp1(k - 20) = DisBeams(k, j)
                        Next k

                        For k = 27 To 30
                            Temp3(k - 27) = DisBeams(k, j)
                        Next k

                        ' The start triple 20–22 and the end triple 23–25 trade places, and the
                        ' pairs 27–28 and 29–30 swap the same way.
                        DisBeams(20, j) = Temp1(3)
                        DisBeams(21, j) = Temp1(4)
                        DisBeams(22, j) = Temp1(5)
                        DisBeams(23, j) = Temp1(0)
                        DisBeams(24, j) = Temp1(1)
                        DisBeams(25, j) = Temp1(2)
                        DisBeams(27, j) = Temp3(2)
                        DisBeams(28, j) = Temp3(3)
                        DisBeams(29, j) = Temp3(0)
                        DisBeams(30, j) = Temp3(1)

                        ' Every row from 34 to the last row is reversed as a comma list.
                        For k = 34 To UBound(DisBeams, 1)
                            ArrSplit = Split(DisBeams(k, j), ",")
                            DisBeams(k, j) = Nothing
                            For L = UBound(ArrSplit) To 0 Step -1
                                DisBeams(k, j) = DisBeams(k, j) & ArrSplit(L) & ","
                            Next L
                            DisBeams(k, j) = DisBeams(k, j).Remove(DisBeams(k, j).Length - 1)
                        Next k

                    End If
                Next
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (31): invertir vigas" & ex.Message & vbNewLine)
        End Try

    End Sub
    Public Sub FixBeamSupports()

        Dim Toler As Double
        Dim Beta1 As Double
        Dim Beta2 As Double
        Dim Beta3 As Double

        ' An exception ends the pass without a console message, and beams already processed keep
        ' their new values.
        Try
            ' Coordinates match when their ratio is strictly between 0.99 and 1.01. Adding 1e-6 to
            ' both sides lets two zeros give a ratio of 1. For example, 5.00 against 5.04 gives
            ' about 0.992, which is a match. Opposite signs give a negative ratio and never match.
            Toler = 0.01

            For i = 0 To UBound(DisBeams, 2)
                ' DisCol is indexed with the column first, and entry 0 is never scanned.
                If UBound(DisCol, 1) < 1 Then CONTINUE For
                For j = 1 To UBound(DisCol, 1)
                    If (DisCol(j, 77) + 0.000001) / (DisBeams(20, i) + 0.000001) > 1 - Toler And (DisCol(j, 77) + 0.000001) / (DisBeams(20, i) + 0.000001) < 1 + Toler Then
                        If (DisCol(j, 78) + 0.000001) / (DisBeams(21, i) + 0.000001) > 1 - Toler And (DisCol(j, 78) + 0.000001) / (DisBeams(21, i) + 0.000001) < 1 + Toler Then
                            If (DisCol(j, 79) + 0.000001) / (DisBeams(22, i) + 0.000001) > 1 - Toler And (DisCol(j, 79) + 0.000001) / (DisBeams(22, i) + 0.000001) < 1 + Toler Then
                                ' Plan angle of the beam from start to end, in degrees between −90
                                ' and 90. The 1e-5 keeps the denominator from being zero when
                                ' start and end share the first coordinate.
                                Beta1 = Math.Atan((DisBeams(24, i) - DisBeams(21, i)) / (DisBeams(23, i) - DisBeams(20, i) + 0.00001)) * 180 / PI
                                Beta2 = Math.Abs(DisCol(j, 74))
                                ' Beta3 is Beta2 minus Beta1 when Beta1 is negative, and otherwise
                                ' the absolute difference. For example, Beta1 30 and Beta2 90 give
                                ' 60.
                                If Beta1 < 0 Then
                                    Beta3 = Beta2 - Beta1
                                ElseIf Beta1 <= Beta2 Then
                                    Beta3 = Beta2 - Beta1
                                ElseIf Beta1 >= Beta2 Then
                                    Beta3 = Beta1 - Beta2
                                End If
                                Beta3 = Beta3 * PI / 180
                                ' Flag 7 decides which of dimensions 3 and 4 is projected with the
                                ' cosine, and the sum is divided by 200. For example, dimensions
                                ' 40 and 60 with Beta3 0 and flag 1 give 0.2.
                                If Sec(DisCol(j, 3), 7) = 1 Then
                                    DisBeams(4, i) = ((Sec(DisCol(j, 3), 3) * Math.Abs(Math.Cos(Beta3))) + (Sec(DisCol(j, 3), 4) * Math.Abs(Math.Sin(Beta3)))) / 200
                                Else
                                    DisBeams(4, i) = ((Sec(DisCol(j, 3), 4) * Math.Abs(Math.Cos(Beta3))) + (Sec(DisCol(j, 3), 3) * Math.Abs(Math.Sin(Beta3)))) / 200
                                End If
                                ' A circular section uses dimension 3 over 200, whatever the
                                ' angle.
                                If Sec(DisCol(j, 3), 2) = "Concrete Circle" Then
                                    DisBeams(4, i) = Sec(DisCol(j, 3), 3) / 200
                                End If
                                ' A negative result becomes 1, not 0. Only the first matching
                                ' column applies.
                                DisBeams(7, i) = DisBeams(7, i) - DisBeams(4, i)
                                If DisBeams(7, i) < 0 Then DisBeams(7, i) = 1
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' Same search at the end point 23–25, which writes row 8. Beta1 is computed the
                ' same way as at the start.
                If UBound(DisCol, 1) < 1 Then CONTINUE For
                For j = 1 To UBound(DisCol, 1)
                    If (DisCol(j, 77) + 0.000001) / (DisBeams(23, i) + 0.000001) > 1 - Toler And (DisCol(j, 77) + 0.000001) / (DisBeams(23, i) + 0.000001) < 1 + Toler Then
                        If (DisCol(j, 78) + 0.000001) / (DisBeams(24, i) + 0.000001) > 1 - Toler And (DisCol(j, 78) + 0.000001) / (DisBeams(24, i) + 0.000001) < 1 + Toler Then
                            If (DisCol(j, 79) + 0.000001) / (DisBeams(25, i) + 0.000001) > 1 - Toler And (DisCol(j, 79) + 0.000001) / (DisBeams(25, i) + 0.000001) < 1 + Toler Then
                                Beta1 = Math.Atan((DisBeams(24, i) - DisBeams(21, i)) / (DisBeams(23, i) - DisBeams(20, i) + 0.00001)) * 180 / PI
                                Beta2 = Math.Abs(DisCol(j, 74))
                                If Beta1 < 0 Then
                                    Beta3 = Beta2 - Beta1
                                ElseIf Beta1 <= Beta2 Then
                                    Beta3 = Beta2 - Beta1
                                ElseIf Beta1 >= Beta2 Then
                                    Beta3 = Beta1 - Beta2
                                End If
                                Beta3 = Beta3 * PI / 180
                                If Sec(DisCol(j, 3), 7) = 1 Then
                                    DisBeams(8, i) = ((Sec(DisCol(j, 3), 3) * Math.Abs(Math.Cos(Beta3))) + (Sec(DisCol(j, 3), 4) * Math.Abs(Math.Sin(Beta3)))) / 200
                                Else
                                    DisBeams(8, i) = ((Sec(DisCol(j, 3), 4) * Math.Abs(Math.Cos(Beta3))) + (Sec(DisCol(j, 3), 3) * Math.Abs(Math.Sin(Beta3)))) / 200
                                End If
                                If Sec(DisCol(j, 3), 2) = "Concrete Circle" Then
                                    DisBeams(8, i) = Sec(DisCol(j, 3), 3) / 200
                                End If
                                ' Row 7 is reduced again, so it drops by both offsets when both
                                ' ends sit on columns.
                                DisBeams(7, i) = DisBeams(7, i) - DisBeams(8, i)
                                If DisBeams(7, i) < 0 Then DisBeams(7, i) = 1
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
        End Try

    End Sub

End Module
