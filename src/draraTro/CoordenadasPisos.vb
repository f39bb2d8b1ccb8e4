' Shows the comma-separated lists stored for the current column in Av_Vertical rows 4, 26, 27 and
' 25 as grid rows, and lets the user edit the last three grid columns before writing them back.
' Rows 26 and 27 are multiplied by IDUnitsConv(0) for display and divided by it again on accept,
' so the stored values keep their original units. Accepting calls Cambios_Col before overwriting
' rows 25 to 29, then redraws the column plan.
Imports devDept.Eyeshot

Public Class CoordenadasPisos

    Private Sub Coordenadas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An empty selection box means no column is active, so the form closes before ColumnIndex
        ' is used.
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Seleccione un elemento", MsgBoxStyle.Exclamation)
            Close()
            Exit Sub
        Else
            Me.DG.Rows.Clear()
            Dim ux() As String = Split(ColumnsModule.Av_Vertical(4, ColumnIndex), ",")
            Dim uy() As String = Split(ColumnsModule.Av_Vertical(26, ColumnIndex), ",")
            Dim vy() As String = Split(ColumnsModule.Av_Vertical(27, ColumnIndex), ",")
            Dim angulo() As String = Split(ColumnsModule.Av_Vertical(25, ColumnIndex), ",")
            ' The loop bound comes from uy, so ux, vy and angulo must hold at least as many
            ' entries or the indexing throws.
            For i = 0 To UBound(uy)
                Me.DG.Rows.Add()
                Me.DG.Rows(i).Cells(0).Value = ux(i)
                ' For example, a stored 0.5 with IDUnitsConv(0) = 100 displays as 50.
                Me.DG.Rows(i).Cells(1).Value = CDbl(uy(i)) * Interaction_diagram_code.IDUnitsConv(0)
                Me.DG.Rows(i).Cells(2).Value = CDbl(vy(i)) * Interaction_diagram_code.IDUnitsConv(0)
                Me.DG.Rows(i).Cells(3).Value = angulo(i)
            Next
        End If
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click

        ' With no rows there is nothing to save, and this check also guarantees that each joined
        ' string below is non-empty before its trailing comma is removed.
        If Me.DG.RowCount = 0 Then
            Close()
            Exit Sub
        End If

        ' Control de valores nulos o vacíos
        For i = 0 To Me.DG.RowCount - 1
            ' Column 0 is display-only, so it is neither validated nor saved.
            For j = 1 To 3
                If Me.DG.Rows(i).Cells(j).Value Is Nothing OrElse Me.DG.Rows(i).Cells(j).Value.ToString() = "" Then
                    MsgBox("Existen celdas vacías", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If Not IsNumeric(Me.DG.Rows(i).Cells(j).Value) Then
                    MsgBox("Valores no numéricos", 16)
                    Exit Sub
                End If
            Next
        Next

        Dim Strings(3) As String

        For i = 0 To Me.DG.RowCount - 1
            For j = 1 To 3
                If j = 1 Or j = 2 Then
                    ' Reverses the display scaling, so 50 / 100 writes back 0.5.
                    Strings(j) = Strings(j) & Me.DG.Rows(i).Cells(j).Value / IDUnitsConv(0) & ","
                Else
                    Strings(j) = Strings(j) & Me.DG.Rows(i).Cells(j).Value & ","
                End If
            Next
        Next
        For j = 1 To 3
            Strings(j) = Strings(j).Remove(Strings(j).Length - 1)
        Next

        Cambios_Col()
        Av_Vertical(25, ColumnIndex) = Strings(3)
        Av_Vertical(26, ColumnIndex) = Strings(1)
        Av_Vertical(27, ColumnIndex) = Strings(2)
        ' Rows 28 and 29 receive the same lists as rows 26 and 27.
        Av_Vertical(28, ColumnIndex) = Strings(1)
        Av_Vertical(29, ColumnIndex) = Strings(2)
        FormularioPpal.ColumnPlan.Refresh()
        FormularioPpal.ES_ColumnPlan(FormularioPpal.Model2)
        Close()
    End Sub

    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG.KeyDown

        Try
            For x = 0 To CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                If e.KeyCode = Keys.Delete Then
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(x).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(x).ColumnIndex).Value = Nothing
                End If
                If e.KeyCode = Keys.Enter Then
                    ' Enter fills every selected cell with the value of the last entry in
                    ' SelectedCells.
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(x).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(x).ColumnIndex).Value = CType(sender, DataGridView).SelectedCells(CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next

            'copying to clipboard
            If e.Control And e.KeyCode = Keys.C Then
                Dim dataObj As DataObject = sender.GetClipboardContent()
                Clipboard.SetDataObject(dataObj)
                e.Handled = True
            ElseIf e.Control And e.KeyCode = Keys.V Then
                PasteUnboundRecords(sender)
            End If

        Catch ex As Exception
            ' Any failure while editing, copying or pasting is reported in a message box instead
            ' of propagating.
            MsgBox(LANG_M(227, 4), 16, LANG_M(226, 4))
        End Try


    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub
End Class
