''' <summary>
''' Collects beam start and end coordinates in the Points grid and returns OK only when every row is
''' usable. Columns 2 to 7 hold initial X, Y, Z and final X, Y, Z. On Load, their headers are
''' labelled with the unit in IDUnits(0). While editing, the key handler clears cells, fills a
''' selection from one value, and copies or pastes through the clipboard. Accepting checks the rows
''' in order and stops at the first bad cell or row, leaving the dialog open.
''' </summary>
Public Class FixBeamMissingNodes
    Private Sub Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aceptar.Click
        Try
            ' Reported indices are the grid's zero-based ones, so the Y start of the second row
            ' appears as 1,3.
            For i As Integer = 0 To Points.RowCount - 1
                For j As Integer = 2 To 7
                    ' A cell fails when it is empty or not numeric, so all six coordinates are
                    ' required.
                    If Not IsNumeric(Points.Rows(i).Cells(j).Value) Or CStr(Points.Rows(i).Cells(j).Value) = "" Then
                        MsgBox("Datos no válidos. Revise la celda " & CStr(i) & "," & CStr(j), MsgBoxStyle.Critical, "Error")
                        Exit Sub
                    End If
                Next
                ' Only X and Y are compared, so a start and an end at the same point of the plan
                ' count as repeated. Z is not compared.
                If CDbl(Points.Rows(i).Cells(2).Value) - CDbl(Points.Rows(i).Cells(5).Value) = 0 And _
                CDbl(Points.Rows(i).Cells(3).Value) - CDbl(Points.Rows(i).Cells(6).Value) = 0 Then
                    MsgBox("Coordenadas repetidas. Revise la fila " & CStr(i), MsgBoxStyle.Critical, "Error")
                    Exit Sub
                End If
            Next

            ' This is reached only after every row passes, so a caller of ShowDialog sees OK only
            ' for fully checked data.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Points3DDG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Points.KeyDown
        Try
            For i As Integer = 0 To CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                ' Delete sets each selected cell to Nothing, emptying it.
                If e.KeyCode = Keys.Delete Then CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(i).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(i).ColumnIndex).Value = Nothing
                ' Enter writes the value of the last entry in SelectedCells into every selected
                ' cell.
                If e.KeyCode = Keys.Enter Then CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(i).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(i).ColumnIndex).Value = CType(sender, DataGridView).SelectedCells(CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
            Next

            If e.Control And e.KeyCode = Keys.C Then
                'COPY
                Dim dataObj As DataObject = sender.GetClipboardContent()
                Clipboard.SetDataObject(dataObj)
                e.Handled = True
            ElseIf e.Control And e.KeyCode = Keys.V Then
                'PASTE
                PasteUnboundRecords(sender)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub FixBeamMissingNodes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Points.Columns.Item(2).HeaderText = "X inicial (" & IDUnits(0) & ")"
        Points.Columns.Item(3).HeaderText = "Y inicial (" & IDUnits(0) & ")"
        Points.Columns.Item(4).HeaderText = "Z inicial (" & IDUnits(0) & ")"
        Points.Columns.Item(5).HeaderText = "X final (" & IDUnits(0) & ")"
        Points.Columns.Item(6).HeaderText = "Y final (" & IDUnits(0) & ")"
        Points.Columns.Item(7).HeaderText = "Z final (" & IDUnits(0) & ")"
    End Sub
End Class
