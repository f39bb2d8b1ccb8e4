''' <summary>
''' Edits or removes one entry of the shared Rbar array, selected by CurrentBar_ModidyDeleteBar,
''' which must be set before the form is shown. Entries are "x;y;value" strings. After either
''' change, I_DIAG redraws its panel, refreshes its grid and reruns its update handler, and then
''' this form closes.
''' </summary>
Public Class ModifyDeleteBar
    ''' <summary>
    ''' Index into Rbar. The loops here start at 1, so element 0 is unused.
    ''' </summary>
    Public CurrentBar_ModidyDeleteBar As Integer
    Private Sub ApplyBar_Click(sender As Object, e As EventArgs) Handles ApplyBar.Click
        Try
            If Not IsNumeric(Xbartxtbox.Text) Or Not IsNumeric(Ybartxtbox.Text) Or Not IsNumeric(BarDiametertextbox.Text) Then
                MsgBox("Check values", 16)
                Return
            End If
            CambiosDI()
            ' Coordinates are divided by IDUnitsConv(9) before they are stored, while the third
            ' field keeps the text as typed.
            Rbar(CurrentBar_ModidyDeleteBar) = CStr(CDbl(Xbartxtbox.Text) / IDUnitsConv(9)) + ";" + CStr(CDbl(Ybartxtbox.Text) / IDUnitsConv(9)) + ";" + BarDiametertextbox.Text
            Dfont = New Font("Lucida Console", CSng(textsizeTB.Text))
            I_DIAG.Cpanel.Refresh()
            I_DIAG.UpdateDataGridR()
            I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DeleteBar_Click(sender As Object, e As EventArgs) Handles DeleteBar.Click
        Dim Rbar_new() As String
        Dim counterl As Integer
        Dim i As Integer
        counterl = 1
        Try
            ReDim Rbar_new(UBound(Rbar))
            For i = 1 To UBound(Rbar)
                Rbar_new(i) = Rbar(i)
            Next
            ' Blanks the chosen slot so the compaction below drops it: with three bars and index
            ' 2, Rbar ends at upper bound 2, holding old bars 1 and 3 in order.
            Rbar_new(CurrentBar_ModidyDeleteBar) = Nothing
            CambiosDI()
            ReDim Rbar(UBound(Rbar_new) - 1)
            For i = 1 To UBound(Rbar_new)
                If Rbar_new(i) <> Nothing Then
                    Rbar(counterl) = Rbar_new(i)
                    counterl = counterl + 1
                End If
            Next
            ' Keeps Bar the same size as Rbar.
            ReDim Bar(UBound(Rbar))
            I_DIAG.Cpanel.Refresh()
            I_DIAG.UpdateDataGridR()
            I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on Shown and puts unit names from IDUnits into the labels.
    ''' </summary>
    Private Sub ModifyDeleteBar_Load(sender As Object, e As EventArgs) Handles MyBase.Shown
        xbar_label.Text = "x (" + IDUnits(9) + ")"
        ybar_label.Text = "y (" + IDUnits(9) + ")"
        Dbar_label.Text = "Area (" + IDUnits(1) + ")"
    End Sub
End Class
