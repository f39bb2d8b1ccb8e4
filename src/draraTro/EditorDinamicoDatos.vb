''' <summary>
''' Loads the shared arrays ColumnsModule.DisCol and ColumnsModule.Sec into the grids EditorDG and
''' EditarSeccionesDG when the form is shown. It writes them back only when the user presses Aceptar
''' or AplicarSecc. Both arrays are read from index 1, and grid row i-1 holds array row i. Each
''' DisCol row maps onto grid cells in one of two layouts, chosen by whether column 7 is empty, and
''' Aceptar reverses that same layout, so the two methods must change together. Saving calls
''' CambioColumna or BuildSections after the arrays are updated, and the Excel export copies the
''' grid below a header row.
''' </summary>
Public Class EditorDinamicoDatos
    Private Sub EditorDinamicoDatos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        FormularioPpal.DrawPanel.Refresh() 'Para que se recargue la tabla de la columna
        ' Rows run from 1 to UBound-1, so the last DisCol row is never shown; Aceptar uses the
        ' same bound.
        EditorDG.RowCount = UBound(ColumnsModule.DisCol) - 1
        Dim J As Integer
        Dim i As Integer
        Dim K As Integer
        For i = 1 To UBound(ColumnsModule.DisCol) - 1
            For J = 1 To 3 'Llena columnas 1 a 3
                EditorDG.Rows(i - 1).Cells(J - 1).Value = ColumnsModule.DisCol(i, J)
            Next
            'Llena las columnas para todos los estilos de Dise
            EditorDG.Rows(i - 1).Cells(4).Value = ColumnsModule.DisCol(i, 5)
            ' When DisCol(i,7) is empty there is only one set of stirrup values, so they go in
            ' cells 6 and 7 and cells 3 and 5 stay empty. Otherwise values 4 and 6 go to cells 3
            ' and 5, and values 7 and 9 go to cells 6 and 7. Spacings are divided by 100, so 15 is
            ' shown as 0.15, in metres as the export header says.
            If ColumnsModule.DisCol(i, 7) = Nothing Then
                EditorDG.Rows(i - 1).Cells(6).Value = ColumnsModule.DisCol(i, 4)
                EditorDG.Rows(i - 1).Cells(7).Value = ColumnsModule.DisCol(i, 6) / 100
            Else
                EditorDG.Rows(i - 1).Cells(3).Value = ColumnsModule.DisCol(i, 4)
                EditorDG.Rows(i - 1).Cells(5).Value = ColumnsModule.DisCol(i, 6) / 100
                EditorDG.Rows(i - 1).Cells(6).Value = ColumnsModule.DisCol(i, 7)
                EditorDG.Rows(i - 1).Cells(7).Value = ColumnsModule.DisCol(i, 9) / 100
            End If
            Dim DatosSpliteados() As String
            ' DisCol(i,8) must hold two parts joined by " / "; without the separator
            ' DatosSpliteados(1) is out of range and the handler fails.
            DatosSpliteados = Split(ColumnsModule.DisCol(i, 8), " / ")
            EditorDG.Rows(i - 1).Cells(8).Value = DatosSpliteados(0)
            EditorDG.Rows(i - 1).Cells(9).Value = DatosSpliteados(1)
            ' Array columns 12 to 16 land in cells 10 to 14, two cells lower.
            For K = 12 To 16 'Llena columnas 12 a 16
                EditorDG.Rows(i - 1).Cells(K - 2).Value = ColumnsModule.DisCol(i, K)
            Next
        Next
        ' Sec rows fill columns 0 to 7, and every Sec row up to UBound is shown, unlike DisCol.
        EditarSeccionesDG.RowCount = UBound(ColumnsModule.Sec)
        For i = 1 To UBound(ColumnsModule.Sec)
            For J = 0 To 7
                EditarSeccionesDG.Rows(i - 1).Cells(J).Value = ColumnsModule.Sec(i, J)
            Next
        Next
    End Sub

    Private Sub EditarSeccionesDG_KeyDown(sender As Object, e As KeyEventArgs) Handles EditarSeccionesDG.KeyDown
        Try
            Dim I As Integer
            ' The loop runs for any key but acts only for Delete or Enter, once per selected cell.
            For I = 0 To CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                If e.KeyCode = Keys.Delete Then
                    'Borra el contenido en las celdas seleccionadas
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(I).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(I).ColumnIndex).Value = Nothing
                End If
                ' The source is the last entry of SelectedCells. With three selected cells, the
                ' value of the third entry is copied into the first two.
                If e.KeyCode = Keys.Enter Then
                    'FEO: obliga a las otras celdas a tomar el valor de la primera celda
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(I).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(I).ColumnIndex).Value = CType(sender, DataGridView).SelectedCells(CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next
            ' In VB the comparison binds tighter than And, so this reads Control And (KeyCode =
            ' C).
            If e.Control And e.KeyCode = Keys.C Then
                Dim dataObj As DataObject = sender.GetClipboardContent()
                Clipboard.SetDataObject(dataObj)
                e.Handled = True
            ElseIf e.Control And e.KeyCode = Keys.V Then
                PasteUnboundRecords(sender)
            End If
        Catch ex As Exception
            MsgBox("Error en los datos", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub ToExcel_Click(sender As Object, e As EventArgs) Handles ToExcel.Click
        ' Row 0 of ExcelData holds the headers and grid row i goes to row i+1. The array is
        ' resized before the prompt, so cancelling still leaves it resized.
        ReDim ColumnsModule.ExcelData(0 To EditorDG.RowCount, 0 To EditorDG.ColumnCount)
        ' Only grids with more than 900 rows ask for confirmation.
        If EditorDG.RowCount > 900 Then
            Dim Answer = MsgBox("Esta operación tardará unos minutos, ¿desea continuar? (Los datos también pueden ser editados desde la tabla)", MsgBoxStyle.YesNo, "Datos a Excel")
            If Answer = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        For i = 0 To EditorDG.RowCount - 1
            For j = 0 To EditorDG.ColumnCount - 1
                ColumnsModule.ExcelData(i + 1, j) = EditorDG.Rows(i).Cells(j).Value
            Next
        Next
        ' Headers are written after the data and cover columns 0 to 14, matching the grid layout
        ' filled by the Shown handler.
        ColumnsModule.ExcelData(0, 0) = "Nombre"
        ColumnsModule.ExcelData(0, 1) = "f'c (MPa)"
        ColumnsModule.ExcelData(0, 2) = "Sección #"
        ColumnsModule.ExcelData(0, 3) = "Cantidad de estribos en zona confinada"
        ColumnsModule.ExcelData(0, 4) = "# de estribo y gancho"
        ColumnsModule.ExcelData(0, 5) = "Separación estribos zona confinada (m)"
        ColumnsModule.ExcelData(0, 6) = "Cantidad de estribos en zona intermedia"
        ColumnsModule.ExcelData(0, 7) = "Separación estribos zona intermedia (m)"
        ColumnsModule.ExcelData(0, 8) = "Acero transversal requerido en Y (cm2/m)"
        ColumnsModule.ExcelData(0, 9) = "Acero transversal requerido en X (cm2/m)"
        ColumnsModule.ExcelData(0, 10) = "Acero en la parte superior (cm2)"
        ColumnsModule.ExcelData(0, 11) = "Acero en la parte inferior (cm2)"
        ColumnsModule.ExcelData(0, 12) = "Altura total (m)"
        ColumnsModule.ExcelData(0, 13) = "Altura libre (m)"
        ColumnsModule.ExcelData(0, 14) = "Nombre del piso"
        ColumnsModule.ExportToExcel("DATA", 3)
    End Sub

    Private Sub FromExcel_Click(sender As Object, e As EventArgs) Handles FromExcel.Click
        ColumnsModule.ReadFromExcel()
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        ' DisCol(i,1) is never written back, so edits to the first grid cell are discarded.
        For i = 1 To UBound(ColumnsModule.DisCol) - 1
            For j = 2 To 5 'Llena columnas 2 a 5
                ColumnsModule.DisCol(i, j) = EditorDG.Rows(i - 1).Cells(j - 1).Value
            Next
            ' Cell 3 has just been copied into DisCol(i,4). Empty or zero means the single-set
            ' layout from the Shown handler, so cells 6 and 7 fill columns 4 and 6, and columns 7
            ' and 9 are cleared.
            If ColumnsModule.DisCol(i, 4) = Nothing Or ColumnsModule.DisCol(i, 4) = 0 Then 'Si es un subcolumn
                'llena las columnas para todos los estilos de Dise
                ColumnsModule.DisCol(i, 4) = EditorDG.Rows(i - 1).Cells(6).Value
                ColumnsModule.DisCol(i, 6) = EditorDG.Rows(i - 1).Cells(7).Value * 100
                ColumnsModule.DisCol(i, 7) = Nothing
                ColumnsModule.DisCol(i, 9) = Nothing
            Else
                'Llena las columnas para todos los estilos de Dise
                ColumnsModule.DisCol(i, 6) = EditorDG.Rows(i - 1).Cells(5).Value * 100
                ' Multiplying by 100 reverses the division done on load, turning 0.15 back into
                ' 15.
                ColumnsModule.DisCol(i, 7) = EditorDG.Rows(i - 1).Cells(6).Value
                ColumnsModule.DisCol(i, 9) = EditorDG.Rows(i - 1).Cells(7).Value * 100
            End If
            ' Rejoins cells 8 and 9 with " / " so the next load can split them again.
            ColumnsModule.DisCol(i, 8) = EditorDG.Rows(i - 1).Cells(8).Value & " / " & EditorDG.Rows(i - 1).Cells(9).Value

            For K = 12 To 16 'Llena columnas 12 a 16
                ColumnsModule.DisCol(i, K) = EditorDG.Rows(i - 1).Cells(K - 2).Value
            Next
            ' Every saved row gets column 17 set to "1" before CambioColumna runs.
            ColumnsModule.DisCol(i, 17) = "1"
        Next
        ' Runs only after all rows are copied, so it sees the fully updated array.
        ZZZ_Otros_parametros.CambioColumna()
        MsgBox("Cambios guardados", MsgBoxStyle.Information)
    End Sub

    Private Sub Ayuda_Click(sender As Object, e As EventArgs) Handles Ayuda.Click
        MsgBox("Las formas de las secciones pueden ser Concrete Rectangular, Concrete Circle o personalizada. La
orientación de columna es 1 si el lado más pequeño es la base y es 2 si el lado más grande es la base.", MsgBoxStyle.Information, "Secciones")
    End Sub

    Private Sub AplicarSecc_Click(sender As Object, e As EventArgs) Handles AplicarSecc.Click
        Dim Answer As MsgBoxResult
        Answer = MsgBox("Se restaurarán todas las secciones ¿Desea continuar?", vbYesNo)
        ' Answering No leaves Sec unchanged, and BuildSections is not called.
        If Answer = vbNo Then Exit Sub
        For i = 1 To UBound(ColumnsModule.Sec)
            For J = 0 To 7
                ColumnsModule.Sec(i, J) = EditarSeccionesDG.Rows(i - 1).Cells(J).Value
            Next
        Next
        ' Called only after every Sec row has been replaced by the grid values.
        BuildSections()
    End Sub
End Class
