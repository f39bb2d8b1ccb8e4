''' <summary>
''' Lets the user assign a foundation to each element listed in Av_Vertical and edit its position
''' within the record held in Av_Vertical row 24. On load, each element with a non-empty
''' Av_Vertical(3, i) gets a grid row, and column 2 keeps i so both handlers can find the element
''' again. The foundation choices offered are the entries of Zapatas, Caisson and Pilotes.
''' Aceptar_Click writes each row back into the underscore-separated record, then refreshes
''' FormularioPpal.CimPlan and closes. The grid's key handler adds bulk clear, fill, copy and paste.
''' </summary>
Public Class AsgnarCim
    Private Sub Cerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cerrar.Click

        Me.Close()

    End Sub

    Private Sub AsgnarCim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Rows and combo items are rebuilt on every load, so the options always match the current
        ' Zapatas, Caisson and Pilotes contents.
        DG_2.Rows.Clear()
        Dim Coltipo As DataGridViewComboBoxColumn = DirectCast(DG_2.Columns(1), DataGridViewComboBoxColumn)
        Coltipo.Items.Clear()
        Dim CIM() As String
        ' Only the first entry is tested, so an array whose first entry is empty adds no options;
        ' entries are offered by position as "Zapatas 0", "Zapatas 1" and so on.
        If Zapatas(0) <> "" Then
            For i = 0 To UBound(Zapatas)
                CIM = Split(Zapatas(i), ",")
                Coltipo.Items.Add("Zapatas" & " " & CStr(i))
            Next
        End If
        If Caisson(0) <> "" Then
            For i = 0 To UBound(Caisson)
                CIM = Split(Caisson(i), ",")
                Coltipo.Items.Add("Caisson" & " " & CStr(i))
            Next
        End If

        If Pilotes.Count > 0 Then
            Dim itement As Object
            For Each itement In Pilotes
                ' A Pilotes item contributes only its text before the first underscore, which is
                ' also how field 0 of a record names it.
                CIM = Split(itement, "_")
                If CIM(0) <> "" Then Coltipo.Items.Add(CIM(0))
            Next
        End If
        Dim Punt_Aux1() As String, Punt_Aux2() As String
        ' Elements are skipped when their label is empty, so grid row numbers differ from element
        ' indexes; column 2 carries the index instead.
        For i = 0 To UBound(Av_Vertical, 2)
            If Av_Vertical(3, i) <> "" Then
                DG_2.Rows.Add()
                DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(0).Value = Av_Vertical(3, i)
                DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(2).Value = i
                Punt_Aux1 = Split(Av_Vertical(26, i), ",") ' Obtiene los puntos del elemento
                Punt_Aux2 = Split(Av_Vertical(27, i), ",")
                If Av_Vertical(24, i) <> "" Then
                    CIM = Split(Av_Vertical(24, i), "_")
                    If CIM(0) <> "" Then
                        ' A stored name that is no longer offered is shown blank and reported in
                        ' the console, so accepting will clear that element's record.
                        If Coltipo.Items.Contains(CIM(0)) Then
                            DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(1).Value = CIM(0)
                        Else
                            DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(1).Value = ""
                            FormularioPpal.Consola.AppendText("La cimentación " & CIM(0) & " No se encuentra disponible!" & vbCrLf)
                        End If
                        If IsNumeric(CIM(4)) Then
                            DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(3).Value = CIM(4)
                        End If
                        ' Fields 5 and 6 are absolute coordinates, shown as offsets from the
                        ' element's first point; for example, field 5 of 4.0 with Av_Vertical(26,
                        ' i) starting "2.5," shows 1.5.
                        If IsNumeric(CIM(5)) Then DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(4).Value = CDbl(CIM(5)) - CDbl(Punt_Aux1(0))
                        If IsNumeric(CIM(6)) Then DG_2.Rows.Item(DG_2.RowCount - 1).Cells.Item(5).Value = CDbl(CIM(6)) - CDbl(Punt_Aux2(0))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cambios_Col runs before any row is read.
    ''' </summary>
    Private Sub Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aceptar.Click
        Cambios_Col()
        Dim Punt_Aux1() As String, Punt_Aux2() As String, Punt_Aux3() As String, DC() As String, Punt As String = Nothing, DATA() As String, ty As String
        For i = 0 To DG_2.RowCount - 1
            Punt_Aux1 = Split(Av_Vertical(26, DG_2.Rows.Item(i).Cells.Item(2).Value), ",") ' Obtiene los puntos del elemento
            Punt_Aux2 = Split(Av_Vertical(27, DG_2.Rows.Item(i).Cells.Item(2).Value), ",")
            Punt_Aux3 = Split(Av_Vertical(25, DG_2.Rows.Item(i).Cells.Item(2).Value), ",")
            DC = Split(Av_Vertical(7, DG_2.Rows.Item(i).Cells.Item(2).Value), ",")
            DATA = Split(Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value), "_")
            ty = CimSoli(DG_2.Rows.Item(i).Cells.Item(2).Value)

            If InStr(CStr(DG_2.Rows.Item(i).Cells.Item(1).Value), "Zapatas") > 0 Then
                ' A default record is built when the old one is not a Zapatas record or has fewer
                ' than 21 fields; ReDim DATA(0) then makes the edit and join steps below skip it,
                ' so it keeps offsets 0 from the element's points.
                If InStr(DATA(0), "Zapatas") = 0 Or UBound(DATA) < 20 Then
                    Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value) = DG_2.Rows.Item(i).Cells.Item(1).Value & "_" & DC(0) & "_" & DC(0) & "_" & "0:False,0:False" & "_" & Punt_Aux3(0) & "_" & Punt_Aux1(0) & "_" & Punt_Aux2(0) & "_" & "0.45_6_0.3_2@0.15_2@0.15_2@0.15_2@0.15_0_0_0_2_3_0_0.05" & "_" & ty
                    ReDim DATA(0)
                Else
                    ' An existing full Zapatas record only gets its name replaced, keeping its
                    ' other fields.
                    DATA(0) = CStr(DG_2.Rows.Item(i).Cells.Item(1).Value)
                End If
            ElseIf InStr(CStr(DG_2.Rows.Item(i).Cells.Item(1).Value), "Caisson") > 0 Then
                If InStr(DATA(0), "Caisson") = 0 Or UBound(DATA) < 20 Then
                    Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value) = DG_2.Rows.Item(i).Cells.Item(1).Value & "_" & DC(0) & "_" & DC(0) & "_" & DC(0) & "_" & Punt_Aux3(0) & "_" & Punt_Aux1(0) & "_" & Punt_Aux2(0) & "_" & "0.45_6_0.3_2@0.15_2@0.15_2@0.15_2@0.15_20:4_2@0.075:2_1@0.30:0_0_0.3_60_0.05" & "_" & ty
                    ReDim DATA(0)
                Else
                    DATA(0) = CStr(DG_2.Rows.Item(i).Cells.Item(1).Value)
                End If
            ElseIf DG_2.Rows.Item(i).Cells.Item(1).Value <> "" Then
                ' Any other non-empty choice is treated as a Pilotes entry and rebuilt from
                ' defaults if the old record was Zapatas or Caisson type.
                If InStr(DATA(0), "Caisson") > 0 Or InStr(DATA(0), "Zapatas") > 0 Or UBound(DATA) < 20 Then
                    Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value) = DG_2.Rows.Item(i).Cells.Item(1).Value & "_" & DC(0) & "_" & DC(0) & "_" & DC(0) & "_" & Punt_Aux3(0) & "_" & Punt_Aux1(0) & "_" & Punt_Aux2(0) & "_" & "0.45_6_0.3_2@0.15_2@0.15_2@0.15_2@0.15_20:4_2@0.075:2_1@0.30:0_0_0.3_60_0.05" & "_" & ty
                    ReDim DATA(0)
                Else
                    DATA(0) = CStr(DG_2.Rows.Item(i).Cells.Item(1).Value)
                End If
            ElseIf DG_2.Rows.Item(i).Cells.Item(1).Value = "" Then
                Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value) = ""
                ' Split of an empty string yields one empty element, so the steps below leave the
                ' cleared record as it is.
                DATA = Split(Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value), "_")
            End If
            ' Reverses the load conversion: with Av_Vertical(27, i) starting "1," and an offset of
            ' 0.5 in column 5, field 6 becomes 1.5; blank offsets restore the point itself.
            If UBound(DATA) > 10 Then
                ' Modificar dx y dy
                If IsNumeric(DG_2.Rows.Item(i).Cells.Item(3).Value) = False Then
                    DATA(4) = 0
                Else
                    DATA(4) = DG_2.Rows.Item(i).Cells.Item(3).Value
                End If
                If IsNumeric(DG_2.Rows.Item(i).Cells.Item(4).Value) = False Then
                    DATA(5) = Punt_Aux1(0)
                Else
                    DATA(5) = CDbl(Punt_Aux1(0)) + (DG_2.Rows.Item(i).Cells.Item(4).Value)
                End If
                If IsNumeric(DG_2.Rows.Item(i).Cells.Item(5).Value) = False Then
                    DATA(6) = Punt_Aux2(0)
                Else
                    DATA(6) = CDbl(Punt_Aux2(0)) + (DG_2.Rows.Item(i).Cells.Item(5).Value)
                End If
            End If
            Punt = Nothing
            ' Every field is joined back, so a record keeps its trailing fields.
            If UBound(DATA) >= 20 Then
                For hj = 0 To UBound(DATA)
                    Punt = Punt & CStr(DATA(hj)) & "_"
                Next
                Punt = Punt.Remove(Punt.Length - 1)
                Av_Vertical(24, DG_2.Rows.Item(i).Cells.Item(2).Value) = Punt
            End If
        Next

        FormularioPpal.CimPlan.Refresh()

        Me.Close()

    End Sub

    Private Sub DG_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DG_2.KeyDown
        Try
            For c = 0 To DirectCast(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                ' Delete clears every selected cell.
                If e.KeyCode = Keys.Delete Then DirectCast(sender, DataGridView).Rows(DirectCast(sender, DataGridView).SelectedCells(c).RowIndex).Cells(DirectCast(sender, DataGridView).SelectedCells(c).ColumnIndex).Value = Nothing
                ' Return copies the value of the last entry in SelectedCells into every selected
                ' cell.
                If e.KeyCode = Keys.Return Then DirectCast(sender, DataGridView).Rows(DirectCast(sender, DataGridView).SelectedCells(c).RowIndex).Cells(DirectCast(sender, DataGridView).SelectedCells(c).ColumnIndex).Value = DirectCast(sender, DataGridView).SelectedCells(DirectCast(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
            Next
            If e.Control And e.KeyCode = Keys.C Then
                ' Copy to clipboard
                Dim dataObj As DataObject = CType(sender.GetClipboardContent, DataObject)
                Clipboard.SetDataObject(dataObj)
                e.Handled = True
            ElseIf e.Control And e.KeyCode = Keys.V Then
                PasteUnboundRecords(sender)
            End If
        Catch ex As Exception
            ' Any exception raised while editing, copying or pasting is shown as a localized
            ' message rather than propagated.
            MsgBox(LANG_M(227, 4), MsgBoxStyle.Critical, LANG_M(226, 4))
        End Try
    End Sub

End Class
