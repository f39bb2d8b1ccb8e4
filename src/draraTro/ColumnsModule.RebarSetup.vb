' Works out the reinforcement layout for row j of the DisCol table and writes each result back
' into that row. The section type text in Sec picks the path. For rectangular and circular
' sections, a loop lowers the spacing in column 6, or moves the bar row in column 5 from 3 to 4,
' until DibujoRefuerzo stops returning "*". Other sections get their counts and spacing set
' directly. Then minimum steel areas, bar counts and spacings fill columns 4, 7, 8 and 9,
' per-layer values fill columns 20 onward, and columns 8, 12 and 13 are copied into 84–86. Any
' exception is written to the main form's console, and columns already written keep their new
' values.
Partial Module ColumnsModule
    Public Sub SetUpDisCol(ByVal j As Integer, ByVal AsMajor As Double, ByVal AsMinor As Double)
        Try
            Dim Recub As Double
            Dim Bw As Double, H As Double, GammaC As Double
            Dim Mensaje4 As String = Nothing
            Dim estribos As Integer, incremento As Integer, mitad As Integer

            Recub = 0.35
            GammaC = SysVar(9)
            If (0.062 * (DisCol(j, 2) / 10) ^ 0.5) > Recub Then Recub = 0.062 * (DisCol(j, 2) / 10) ^ 0.5
            If Sec(DisCol(j, 3), 2) = "Concrete Rectangular" Then
                ' H takes the smaller Sec dimension and Bw the larger one. When both are equal,
                ' the Else branch assigns them.
                If Sec(DisCol(j, 3), 3) > Sec(DisCol(j, 3), 4) Then
                    H = Sec(DisCol(j, 3), 4)
                    Bw = Sec(DisCol(j, 3), 3)
                Else
                    H = Sec(DisCol(j, 3), 3)
                    Bw = Sec(DisCol(j, 3), 4)
                End If
                ' Sections shallower than 30 use half the depth in place of SysVar(9). For
                ' example, H=25 gives 12.5.
                If H < 30 Then GammaC = H / 2
                Do While True
                    ' Math.Round rounds halves to even, so 0.5 gives 0 and 1.5 gives 2. For
                    ' example, H=40, SysVar(3)=10 and GammaC=15 give (30/15)-1=1. Negative results
                    ' are clamped to 0 below.
                    DisCol(j, 10) = Math.Round(((H - SysVar(3)) / GammaC) - 1, 0)
                    DisCol(j, 11) = Math.Round(((Bw - SysVar(3)) / GammaC) - 1, 0)

                    If DisCol(j, 10) < 0 Then DisCol(j, 10) = 0
                    If DisCol(j, 11) < 0 Then DisCol(j, 11) = 0

                    ' This cap only ever lowers the spacing. For example, with CB_DMO checked,
                    ' H=40 gives 13.33<15, so the spacing is capped at 13. Because of the ElseIf,
                    ' CB_DES can still apply when CB_DMO is checked but H/3 is at least 15.
                    If H / 3 < 15 And Settings.CB_DMO.Checked Then
                        If DisCol(j, 6) > Math.Round(H / 3, 0) Then DisCol(j, 6) = Math.Round(H / 3, 0)
                    ElseIf H / 4 < 15 And Settings.CB_DES.Checked Then
                        If DisCol(j, 6) > Math.Round(H / 4, 0) Then DisCol(j, 6) = Math.Round(H / 4, 0)
                    End If

                    Mensaje4 = Nothing
                    ' The size is passed as the text "HxBw", with column 11 placed before column
                    ' 10.
                    Mensaje4 = DibujoRefuerzo.AlertaConfinamientoRec(CStr(H) & "x" & CStr(Bw), DisCol(j, 6), DisCol(j, 2), DisCol(j, 11), DisCol(j, 10), DisCol(j, 5))
                    ' While the alert returns "*", the spacing drops by 1 down to 7.5. Bar row 3
                    ' then moves to bar row 4 and restarts at 15. Any other result,
                    ' including "*" with another bar row at 7.5 or less, ends the loop.
                    If Mensaje4 = "*" And DisCol(j, 6) > 7.5 Then
                        DisCol(j, 6) -= 1
                    ElseIf Mensaje4 = "*" And DisCol(j, 6) <= 7.5 And DisCol(j, 5) = 3 Then
                        DisCol(j, 5) = 4
                        DisCol(j, 6) = 15
                    Else
                        Exit Do
                    End If
                Loop

            ElseIf Sec(DisCol(j, 3), 2) = "Concrete Circle" Then

                If DisCol(j, 2) > 35 Then
                    DisCol(j, 10) += 1
                    DisCol(j, 11) += 1
                End If
                Do While True
                    Bw = Sec(DisCol(j, 3), 3)

                    If Bw / 3 < 15 And Settings.CB_DMO.Checked Then
                        If DisCol(j, 6) > Math.Round(Bw / 3, 0) Then DisCol(j, 6) = Math.Round(Bw / 3, 0)
                    ElseIf Bw / 4 < 15 And Settings.CB_DES.Checked Then
                        If DisCol(j, 6) > Math.Round(Bw / 4, 0) Then DisCol(j, 6) = Math.Round(Bw / 4, 0)
                    End If
                    ' The thresholds rise in order, so the last one that matches wins. For
                    ' example, Bw=150 gives 3.
                    If Bw >= 60 Then
                        DisCol(j, 10) = 1
                        DisCol(j, 11) = 1
                    End If
                    If Bw >= 100 Then
                        DisCol(j, 10) = 2
                        DisCol(j, 11) = 2
                    End If
                    If Bw >= 130 Then
                        DisCol(j, 10) = 3
                        DisCol(j, 11) = 3
                    End If
                    If Bw >= 210 Then
                        DisCol(j, 10) = 4
                        DisCol(j, 11) = 4
                    End If
                    If Bw >= 270 Then
                        DisCol(j, 10) = 5
                        DisCol(j, 11) = 5
                    End If

                    ' Setting H to the diameter lets the minimum-area and bar-count steps below
                    ' use it in both directions.
                    H = Bw

                    Mensaje4 = Nothing
                    Mensaje4 = DibujoRefuerzo.AlertaConfinamientoCirc(CDbl(Sec(DisCol(j, 3), 3)), DisCol(j, 2), DisCol(j, 11) + DisCol(j, 10), DisCol(j, 6), DisCol(j, 5))
                    If Mensaje4 = "*" And DisCol(j, 6) > 7.5 Then
                        DisCol(j, 6) -= 1
                    ElseIf Mensaje4 = "*" And DisCol(j, 6) <= 7.5 And DisCol(j, 5) = 3 Then
                        DisCol(j, 5) = 4
                        DisCol(j, 6) = 15
                    Else
                        Exit Do
                    End If
                Loop

            Else
                ' For other sections, the spacing is set outright rather than capped, and no alert
                ' is consulted.
                If Sec(DisCol(j, 3), 3) > Sec(DisCol(j, 3), 4) Then
                    H = Sec(DisCol(j, 3), 4)
                    Bw = Sec(DisCol(j, 3), 3)
                Else
                    H = Sec(DisCol(j, 3), 3)
                    Bw = Sec(DisCol(j, 3), 4)
                End If
                If (H * Bw) / ((H - (SysVar(3) / 2)) * (Bw - (SysVar(3) / 2))) Then GammaC = 14

                DisCol(j, 10) = Math.Round(((H - SysVar(3)) / GammaC) - 1, 0)
                DisCol(j, 11) = Math.Round(((Bw - SysVar(3)) / GammaC) - 1, 0)

                If H / 3 < 15 And Settings.CB_DMO.Checked Then
                    DisCol(j, 6) = Math.Round(H / 3, 0)
                ElseIf H / 4 < 15 And Settings.CB_DES.Checked Then
                    DisCol(j, 6) = Math.Round(H / 4, 0)
                End If
            End If

            ' AsMajor and AsMinor are ByVal, so raising them to Recub·Bw/FyTB or Recub·H/FyTB
            ' stays local. For example, 0.35·40/420 rounds to 0.03.
            If AsMajor < ((Recub * Bw) / CDbl(Settings.FyTB.Value)) Then

                AsMajor = Math.Round(((Recub * Bw) / CDbl(Settings.FyTB.Value)), 2)
            End If

            If AsMinor < ((Recub * H) / CDbl(Settings.FyTB.Value)) Then
                AsMinor = Math.Round(((Recub * H) / CDbl(Settings.FyTB.Value)), 2)
            End If


            ' A value of 1 in Sec column 7 swaps the two required areas before bars are checked
            ' against them.
            If Sec(DisCol(j, 3), 7) = 1 Then
                Dim Temp As Double
                Temp = AsMajor
                AsMajor = AsMinor
                AsMinor = Temp
            End If

            ' Column 9 starts at twice the spacing. Column 10 plus 2 bars, each with the area in
            ' DG row DisCol(j,5) cell 2, gives the provided area per unit spacing. When that falls
            ' short, a new spacing is computed. For example, 3 bars of area 2 with AsMajor 0.5
            ' give round(12.2)=12. If the new spacing is not above column 6, it replaces column 6,
            ' and columns 7 and 9 are cleared.
            DisCol(j, 9) = DisCol(j, 6) * 2
            If ((DisCol(j, 10) + 2) * Settings.DG.Rows(DisCol(j, 5)).Cells(2).Value / DisCol(j, 9)) < AsMajor Then
                DisCol(j, 9) = Math.Round((((DisCol(j, 10) + 2) * Settings.DG.Rows(DisCol(j, 5)).Cells(2).Value / AsMajor) + 0.2), 0)
                If DisCol(j, 9) <= DisCol(j, 6) Then
                    DisCol(j, 7) = Nothing
                    DisCol(j, 6) = DisCol(j, 9)
                    DisCol(j, 9) = Nothing
                End If
            End If
            If ((DisCol(j, 11) + 2) * Settings.DG.Rows(DisCol(j, 5)).Cells(2).Value / If(DisCol(j, 9) = Nothing, DisCol(j, 6), DisCol(j, 9))) < AsMinor Then
                DisCol(j, 9) = Math.Round((((DisCol(j, 11) + 2) * Settings.DG.Rows(DisCol(j, 5)).Cells(2).Value / AsMinor) + 0.2), 0)
                If DisCol(j, 9) < DisCol(j, 6) Then
                    DisCol(j, 7) = Nothing
                    DisCol(j, 6) = DisCol(j, 9)
                    DisCol(j, 9) = Nothing
                End If
            End If

            ' Stores the two areas as text "a / b", multiplied by 100 and rounded to one decimal.
            DisCol(j, 8) = Math.Round(AsMajor * 100, 1) & " / " & Math.Round(AsMinor * 100, 1)

            If (DisCol(j, 15) / 6 * Unidades(5) > Bw) Then
                DisCol(j, 4) = Math.Round(((DisCol(j, 15) / 6 * Unidades(5) / DisCol(j, 6)) + 1), 0)
            Else
                DisCol(j, 4) = Math.Round(((Bw + 5) / DisCol(j, 6)) + 1, 0)
            End If

            If Math.Round(((50 / DisCol(j, 6)) + 1), 0) > DisCol(j, 4) Then
                DisCol(j, 4) = Math.Round(((50 / DisCol(j, 6)) + 1), 0)
            End If

            ' With L = DisCol(j,15)·Unidades(5), each end zone is (count−1)·spacing+5. For
            ' example, L=300, count 6, spacing 10 and column 9 equal to 20 leave 190. Then
            ' (190−20)/20=8.5 rounds to 8, and 190/9 gives 21.11 for column 9. Without column 9,
            ' column 4 spans the full length: round(290/10+1)=30.
            If DisCol(j, 9) <> Nothing Then
                DisCol(j, 7) = Math.Round(((DisCol(j, 15) * Unidades(5)) - ((((DisCol(j, 4) - 1) * DisCol(j, 6)) + 5) * 2) - DisCol(j, 9)) / DisCol(j, 9), 0)
                If DisCol(j, 7) = 0 Then DisCol(j, 7) = 1
                DisCol(j, 9) = Math.Round(((DisCol(j, 15) * Unidades(5)) - ((((DisCol(j, 4) - 1) * DisCol(j, 6)) + 5) * 2)) / (DisCol(j, 7) + 1), 2)
            Else
                DisCol(j, 4) = Math.Round(((DisCol(j, 15) * Unidades(5)) - 10) / DisCol(j, 6) + 1, 0)
            End If

            ' A negative count or spacing clears both columns 7 and 9.
            If DisCol(j, 7) < 0 Or DisCol(j, 9) < 0 Then
                DisCol(j, 7) = Nothing
                DisCol(j, 9) = Nothing
            End If

            If Sec(DisCol(j, 3), 2) <> "Concrete Circle" And Sec(DisCol(j, 3), 2) <> "Concrete Rectangular" Then
            Else
                If Sec(DisCol(j, 3), 2) = "Concrete Rectangular" Then
                    DisCol(j, 19) = 2
                    ' The count is 4+2·col10+2·col11, split over 2 layers, and the half is forced
                    ' even. For example, 6 becomes 3, then 4.
                    estribos = (4 + (2 * DisCol(j, 10)) + (2 * DisCol(j, 11)))
                    incremento = estribos
                    mitad = Math.Round(incremento / DisCol(j, 19), 0)
                    If mitad Mod 2 <> 0 Then mitad = mitad + 1

                ElseIf Sec(DisCol(j, 3), 2) = "Concrete Circle" Then
                    ' For example, a diameter of 60 gives round(50π/10)=16, so each half is 8.
                    estribos = Math.Round(((Sec(DisCol(j, 3), 3) - 10) * Math.PI) / 10, 0)
                    If estribos Mod 2 <> 0 Then
                        estribos = estribos + 1
                    End If
                    DisCol(j, 19) = 2
                    incremento = estribos
                    mitad = Math.Round(incremento / DisCol(j, 19), 0)
                End If
                Dim multAs(1) As Double

                For k As Object = 1 To DisCol(j, 19)
                    If (20 + ((k - 1) * 4)) >= 84 Then Exit For
                    DisCol(j, 20 + ((k - 1) * 4)) = mitad
                    DisCol(j, 21 + ((k - 1) * 4)) = mitad
                    DisCol(j, 22 + ((k - 1) * 4)) = Math.Round((2 * ((DisCol(j, 13) * Math.PI) / incremento) ^ (1 / 2)), 0)
                    DisCol(j, 23 + ((k - 1) * 4)) = Math.Round((2 * ((DisCol(j, 12) * Math.PI) / incremento) ^ (1 / 2)), 0)

                    If DisCol(j, 22 + ((k - 1) * 4)) = 9 Or DisCol(j, 22 + ((k - 1) * 4)) > 11 Then DisCol(j, 22 + ((k - 1) * 4)) = 10
                    If DisCol(j, 23 + ((k - 1) * 4)) = 9 Or DisCol(j, 23 + ((k - 1) * 4)) > 11 Then DisCol(j, 23 + ((k - 1) * 4)) = 10
                    multAs(0) += (mitad * Settings.DG.Rows(DisCol(j, 22 + ((k - 1) * 4))).Cells(2).Value)
                    multAs(1) += (mitad * Settings.DG.Rows(DisCol(j, 23 + ((k - 1) * 4))).Cells(2).Value)

                    If k = DisCol(j, 19) Then
                        DisCol(j, 20 + ((k - 1) * 4)) = estribos
                        DisCol(j, 21 + ((k - 1) * 4)) = estribos
                    End If

                    If k < DisCol(j, 19) Then
                        estribos = estribos - mitad
                    End If

                Next

                If multAs(0) < DisCol(j, 13) And DisCol(j, 22) = 8 Then
                    DisCol(j, 22) = DisCol(j, 22) + 2
                ElseIf multAs(0) < DisCol(j, 13) And DisCol(j, 22) < 10 Then
                    DisCol(j, 22) = DisCol(j, 22) + 1
                End If

                If multAs(1) < DisCol(j, 12) And DisCol(j, 23) = 8 Then
                    DisCol(j, 23) = DisCol(j, 23) + 2
                ElseIf multAs(1) < DisCol(j, 12) And DisCol(j, 23) < 10 Then
                    DisCol(j, 23) = DisCol(j, 23) + 1
                End If
            End If

            DisCol(j, 84) = DisCol(j, 8)
            DisCol(j, 85) = DisCol(j, 12)
            DisCol(j, 86) = DisCol(j, 13)

        Catch ex As Exception
            ' The exception is swallowed, so the caller cannot tell that the row was only partly
            ' updated.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(2) " & ex.Message & vbNewLine)
        End Try

    End Sub

End Module
