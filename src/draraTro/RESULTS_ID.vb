''' <summary>
''' When the form is shown, it fills a grid with one row per element of D_C and reads each row's
''' other values from shared arrays at one-based index I + 1. Two columns turn red when their values
''' pass a limit. The Combos button opens PuntosDiagrama as a modal dialog.
''' </summary>
Public Class RESULTS_ID

    Public Sub RESULTS_ID_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Try



            ResultsDG.Rows.Clear()


            ' An array holding only one empty string counts as no results, so the form closes
            ' before any rows are built.
            If UBound(D_C) = 0 And D_C(0) = "" Then
                MsgBox("No data", MsgBoxStyle.Information, "Error")

                Me.Close()

                Exit Sub

            End If


            ' The row count follows D_C's upper bound, so the arrays read at I + 1 need at least
            ' that many entries.
            ResultsDG.RowCount = (UBound(D_C) + 1)

            'display data
            For I As Integer = 0 To ResultsDG.RowCount - 1

                ResultsDG.Rows(I).HeaderCell.Value = CStr(I + 1)

                ResultsDG.Rows(I).Cells(0).Value = DI_VC_S_Results(I + 1, 2)

                ResultsDG.Rows(I).Cells(1).Value = DI_C_Results(I + 1) * IDUnitsConv(9)
                ResultsDG.Rows(I).Cells(2).Value = D_C(I)
                ' A value above 1.02 shows in red, so 1.03 is red and 1.02 stays black.
                If D_C(I) > 1.02 Then
                    ResultsDG.Rows(I).Cells(2).Style.ForeColor = Color.Red
                Else
                    ResultsDG.Rows(I).Cells(2).Style.ForeColor = Color.Black
                End If

                ResultsDG.Rows(I).Cells(3).Value = DI_VC_S_Results(I + 1, 1)
                ' The value in column 3 is divided by IDUnitsConv(5) and then by FC, and the
                ' result is rounded to two places.
                ResultsDG.Rows(I).Cells(4).Value = Math.Round((DI_VC_S_Results(I + 1, 1) / IDUnitsConv(5)) / FC, 2)

                ' MMlocation picks the same column of MMxv1 and MMyv1 for every row.
                ResultsDG.Rows(I).Cells(5).Value = Math.Round(MMxv1(I, MMlocation), 2)
                ResultsDG.Rows(I).Cells(6).Value = Math.Round(MMyv1(I, MMlocation), 2)

                ' This check repeats the division unrounded, so 1.004 shows as 1 but is still red.
                If ((DI_VC_S_Results(I + 1, 1) / IDUnitsConv(5)) / FC) > 1 Then
                    ResultsDG.Rows(I).Cells(4).Style.ForeColor = Color.Red
                Else
                    ResultsDG.Rows(I).Cells(4).Style.ForeColor = Color.Black
                End If

            Next


            UnitsLB.Text = I_DIAG.UnitsLB.Text


        Catch ex As Exception
            ' Any failure, such as an index past an array's bounds, shows its message and leaves
            ' the rows built so far in the grid.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try


    End Sub

    Private Sub Combos_Click(sender As Object, e As EventArgs) Handles Combos.Click
        PuntosDiagrama.ShowDialog()
    End Sub
End Class
