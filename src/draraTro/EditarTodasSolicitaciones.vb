''' <summary>
''' Shows every value stored in one column of Av_Vertical as an editable grid and writes the edits
''' back. On Shown, rows 40–45 and 47–52 are unpacked into grid columns 2–13, one grid row per level
''' (underscore-separated) and combination (comma-separated), with each value multiplied by a unit
''' factor. Aceptar checks every cell, divides the factors back out, rebuilds the same strings and
''' stores them, then refreshes SolicitacionesVertical. Combos, set on Shown, is the block size
''' Aceptar depends on.
''' </summary>
Public Class EditarTodasSolicitaciones

    ''' <summary>
    ''' Number of combinations per level, taken from the first level of row 40; Aceptar walks the
    ''' grid in blocks of this many rows.
    ''' </summary>
    Public Combos As Integer

    Private Sub EditarTodasSolicitaciones_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown

        Dim strSplit() As String = Split(Av_Vertical(40, ColumnIndex), "_")
        Dim strSplit2() As String = Split(strSplit(0), ",")
        Dim ComboStr() As String = Split(Av_Vertical(4, ColumnIndex), ",")
        Dim DGRowNumber1 As Int64 = 0
        Dim DGColumnNumber1 As Integer = 2
        Dim j As Integer = 0
        Try
            Combos = UBound(strSplit2) + 1
            ' One grid row per level and combination, sized from row 40 alone. Example:
            ' "1,2_3,4_5,6" gives 3 levels × 2 combinations = 6 rows.
            DG.RowCount = (UBound(strSplit2) + 1) * (UBound(strSplit) + 1)
            Do
                If 40 + j = 46 Or 40 + j = 53 Then
                    GoTo siguiente
                End If

                strSplit = Split(Av_Vertical(40 + j, ColumnIndex), "_")

                ' Levels are read last to first, so with three levels of two, rows 0–1 hold level
                ' 2 and rows 4–5 hold level 0.
                For z = UBound(strSplit) To 0 Step -1
                    strSplit2 = Split(strSplit(z), ",")
                    For p = 0 To UBound(strSplit2)

                        ' Columns 2–4 and 8–10 use factor 3 of IDUnitsConv and the rest use factor
                        ' 4; Aceptar divides by the same factors.
                        If DGColumnNumber1 = 2 Or DGColumnNumber1 = 3 Or DGColumnNumber1 = 4 Or DGColumnNumber1 = 8 Or DGColumnNumber1 = 9 Or DGColumnNumber1 = 10 Then
                            DG.Rows(DGRowNumber1).Cells(DGColumnNumber1).Value = CDbl(strSplit2(p)) * IDUnitsConv(3)
                        Else
                            DG.Rows(DGRowNumber1).Cells(DGColumnNumber1).Value = CDbl(strSplit2(p)) * IDUnitsConv(4)
                        End If

                        ' Column 0 gets the level label from the matching entry of row 4, and
                        ' column 1 gets the combination number starting at 1.
                        DG.Rows(DGRowNumber1).Cells(0).Value = ComboStr(z)
                        DG.Rows(DGRowNumber1).Cells(1).Value = p + 1
                        DGRowNumber1 = DGRowNumber1 + 1
                    Next
                Next

siguiente: j = j + 1
                DGColumnNumber1 = DGColumnNumber1 + 1
                DGRowNumber1 = 0
                ' Jumping from 6 to 7 skips row 46, and stopping at 13 leaves out row 53, so rows
                ' 40–45 fill columns 2–7 and rows 47–52 fill columns 8–13.
                If j = 6 Then
                    j = 7
                End If
                If j = 13 Then
                    Exit Do
                End If
            Loop

        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation)
        End Try

    End Sub

    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(sender As System.Object, e As System.EventArgs) Handles Aceptar.Click
        Dim strArray1(14 - 1) As String

        Try
            Dim m As Integer

            For j As Integer = 2 To 13

                m = 1

                ' Blocks are walked bottom-up to undo the reversed fill, so level 0 comes first;
                ' with 6 rows and 2 combinations, i is 4, then 2, then 0.
                For i As Integer = DG.RowCount - Combos To 0 Step -Combos

                    m = 1

                    For k As Integer = i To i + Combos - 1

                        ' An empty or non-numeric cell selects that cell, warns with its level and
                        ' combination, and leaves without saving anything.
                        If IsNumeric(DG.Rows(k).Cells(j).Value) = False Or DG.Rows(k).Cells(j).Value Is Nothing Then
                            DG.CurrentCell = DG.Rows(k).Cells(j)
                            Call MsgBox("Revise los valores. Nivel " & DG.Rows(k).Cells(0).Value & "Combinación " & DG.Rows(k).Cells(1).Value, vbExclamation)
                            Exit Sub
                        End If

                        ' The last combination of a level ends with "_" and the others with ",",
                        ' which rebuilds the form read on Shown.
                        If m = Combos Then
                            If j = 2 Or j = 3 Or j = 4 Or j = 8 Or j = 9 Or j = 10 Then
                                strArray1(j) = strArray1(j) & DG.Rows(k).Cells(j).Value / IDUnitsConv(3) & "_"
                            Else
                                strArray1(j) = strArray1(j) & DG.Rows(k).Cells(j).Value / IDUnitsConv(4) & "_"
                            End If
                        Else

                            If j = 2 Or j = 3 Or j = 4 Or j = 8 Or j = 9 Or j = 10 Then
                                strArray1(j) = strArray1(j) & DG.Rows(k).Cells(j).Value / IDUnitsConv(3) & ","
                            Else
                                strArray1(j) = strArray1(j) & DG.Rows(k).Cells(j).Value / IDUnitsConv(4) & ","
                            End If
                        End If

                        m = m + 1
                    Next

                Next

                ' Drops the trailing "_" left after the last level.
                strArray1(j) = strArray1(j).Remove(strArray1(j).Length - 1)

            Next

            Call Cambios_Col()

            'Llenar la base de datos con el contenido de la nueva columna obtenido a partir del datagrid
            m = 2

            ' Columns 2–7 go back to rows 40–45 and columns 8–13 to rows 47–52, mirroring the
            ' mapping used on Shown.
            For i = 40 To 45

                Av_Vertical(i, ColumnIndex) = strArray1(m)
                m = m + 1

            Next

            m = 8

            For i = 47 To 52

                Av_Vertical(i, ColumnIndex) = strArray1(m)
                m = m + 1

            Next

            SolicitacionesVertical.ComboCB_SelectedIndexChanged(Nothing, EventArgs.Empty)
            Me.Close()

        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation)
        End Try
    End Sub

    Private Sub DG_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        'Override keydown event for datagridview to implement cell deletion on delete key press
        Try
            ' The flag stays set while cells change here and is cleared after the Try, even when
            ' an error is swallowed.
            FillingColData = True
            'For each selected cell, set the value to a vbNullString
            For intCounter = 0 To DirectCast(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                If e.KeyCode = Keys.Delete Then
                    DirectCast(sender, DataGridView).Rows(DirectCast(sender, DataGridView).SelectedCells(intCounter).RowIndex).Cells(DirectCast(sender, DataGridView).SelectedCells(intCounter).ColumnIndex).Value = vbNullString
                End If
                If e.KeyCode = Keys.Enter Then
                    ' Enter copies the value of the last entry in SelectedCells into every
                    ' selected cell.
                    DirectCast(sender, DataGridView).Rows(DirectCast(sender, DataGridView).SelectedCells(intCounter).RowIndex).Cells(DirectCast(sender, DataGridView).SelectedCells(intCounter).ColumnIndex).Value = DirectCast(sender, DataGridView).SelectedCells(DirectCast(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next intCounter

            ' Ctrl+C puts the selected cells on the clipboard and marks the key handled; Ctrl+V
            ' hands the grid to PasteUnboundRecords.
            If e.Control And e.KeyCode = Keys.C Then

                'copy / paste operation
                Dim objDataObj As DataObject = sender.GetClipboardContent
                Clipboard.SetDataObject(objDataObj)
                e.Handled = True

            ElseIf e.Control And e.KeyCode = Keys.V Then

                Call PasteUnboundRecords(sender)

            End If

        Catch ex As Exception

        End Try
        FillingColData = False
    End Sub
End Class
