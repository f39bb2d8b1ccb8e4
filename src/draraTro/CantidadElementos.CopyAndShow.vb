' Lets users copy the selected cells of the three grids with Ctrl+C, and when the form first
' appears puts the unit from IDUnitsConv(10) in the weight column headers, zeroes
' LosetaAcompresionTemp, then runs ObtenerCantidades and VolumenConcreto in that order.
Partial Public Class CantidadElementos
    Inherits System.Windows.Forms.Form

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG_CONCRETO.KeyDown, DG1.KeyDown, DG2.KeyDown
        Try
            If e.Control = True And e.KeyCode = Keys.C Then
                ' sender is late-bound, so this takes the content of whichever grid raised the
                ' key.
                Dim objDO As DataObject = sender.GetClipboardContent()
                Clipboard.SetDataObject(objDO)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CantidadVigas_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        DG1.Columns.Item(3).HeaderText = "Peso" & " (" & IDUnitsConv(10) & ")"
        DG2.Columns.Item(3).HeaderText = "Peso" & " (" & IDUnitsConv(10) & ")"

        LosetaAcompresionTemp = 0

        ObtenerCantidades()
        VolumenConcreto()

    End Sub
End Class
