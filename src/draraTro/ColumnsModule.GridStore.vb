' Copies edited grid values from the column forms back into the shared Av_Vertical table, whose
' first index picks a property row and whose second index picks a column or wall. Each writer
' joins grid cells into one comma-separated string, dividing some cells by IDUnitsConv factors.
' The string is stored for ColumnIndex or for every column named in the ribbon group box.
' WriteColGeom calls ActualizarZ after storing lengths so row 30 is rebuilt from them, and errors
' go to the form console instead of being raised.
Imports System.Windows.Forms
Imports System.Diagnostics.CodeAnalysis
Imports System.Drawing.Text
Partial Module ColumnsModule
	

	''' <summary>
	''' Reads every cell row by row, stores the joined string in Av_Vertical row 33 + RType, then
	''' reruns the weight update. A 2-by-2 grid holding 1,2 / 3,4 is stored as 1,2,3,4.
	''' </summary>
	Public Sub WriteColReinforcement(DG As Object, RType As Integer)

        Try
			Dim ReinfColocado As String
			ReinfColocado = Nothing
			Dim row, col
			For row = 0 To DG.RowCount - 1
				For col = 0 To DG.ColumnCount - 1
					' Column 6 is not checked. Any other cell that is not numeric and not the text
					' Mecánico stops the whole write, leaving Av_Vertical unchanged.
					If col <> 6 Then
                        If Not IsNumeric(DG.Rows(row).Cells(col).Value) Then
                            If DG.Rows(row).Cells(col).Value <> "Mecánico" Then
                                MsgBox("Valor no numérico, revise la tabla de refuerzo colocado. Valor " & DG.Rows(row).Cells(col).Value, MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                        End If
                    End If

					If RType = 0 Then
						If col = 2 Then
							ReinfColocado = ReinfColocado & DG.Rows(row).Cells(col).Value / IDUnitsConv(8) & ","
						ElseIf col = 3 Then
							ReinfColocado = ReinfColocado & DG.Rows(row).Cells(col).Value / IDUnitsConv(0) & ","
						Else
							ReinfColocado = ReinfColocado & DG.Rows(row).Cells(col).Value & ","
						End If
					Else
						If col = 2 Then
							ReinfColocado = ReinfColocado & DG.Rows(row).Cells(col).Value / IDUnitsConv(7) & ","
						ElseIf col = 4 Or col = 5 Then
							ReinfColocado = ReinfColocado & DG.Rows(row).Cells(col).Value / IDUnitsConv(0) & ","
						Else
							ReinfColocado = ReinfColocado & DG.Rows(row).Cells(col).Value & ","

						End If
					End If
				Next
			Next

			' Removes the trailing comma left by the loop; an empty grid leaves the string
			' Nothing.
			If ReinfColocado <> Nothing Then
				ReinfColocado = ReinfColocado.Remove(ReinfColocado.Length - 1)
			End If

			' When row 1 of the current entry is empty, the target is the ribbon group or
			' ColumnIndex; otherwise the placed-reinforcement grid writes to every index in
			' ActualWallIndexes.
			If Av_Vertical(1, ColumnIndex) = "" Then
                'Revisar si hay un grupo de columnas seleccionado
                If FormularioPpal.RibbonGrupoColActual.TextBoxText <> "" Then
                    Dim ColumnsList() As String
                    ColumnsList = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
                    For i As Integer = 0 To UBound(ColumnsList)
                        Dim n As Integer
                        For n = 0 To UBound(Av_Vertical, 2)
                            ' Group members are matched by the name held in row 3; names with no
                            ' match are skipped.
                            If Av_Vertical(3, n) = ColumnsList(i) Then
                                Av_Vertical(33 + RType, n) = ReinfColocado
                                Exit For
                            End If
                        Next
                    Next
                Else
                    Av_Vertical(33 + RType, ColumnIndex) = ReinfColocado
                End If
            Else
                If DG.name = "ColRefuerzoColocadoDG" Then
                    For Each i In ActualWallIndexes
                        Av_Vertical(33 + RType, i) = ReinfColocado
                    Next
                Else
                    Av_Vertical(33 + RType, ColumnIndex) = ReinfColocado
                End If
            End If

			FormularioPpal.RibbonActualizarPeso_Click(FormularioPpal.RibbonActualizarPeso1, EventArgs.Empty)


		Catch ex As Exception
			FormularioPpal.Consola.AppendText("Error al ejecutar la operación(15) " & ex.Message & vbCrLf)
		End Try
	End Sub

	Public Sub WriteColGeom()

        Try

            Dim DGLX As String = Nothing
            Dim DGYZ As String = Nothing
            Dim r0 As String = Nothing
            Dim LX_Estacas As String = Nothing
            Dim xStr() As String = Split(Av_Vertical(9, ColumnIndex), "-")
            Dim i As Integer
            ' Rows are read from last to first, so the bottom grid row becomes the first length in
            ' row 6.
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 0 Step -1
                DGLX = DGLX & FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0) & ","
            Next

            If DGLX <> Nothing Then DGLX = DGLX.Remove(DGLX.Length - 1)

            ' Walks alternate rows upward: row i gives a row 4 value, and row i - 1 gives an r0
            ' value and a support index. With 5 rows, i is 4 then 2, reading rows 3 and 1 for r0.
            ' Row 0 is appended after the loop, giving three row 4 values and two r0 values.
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 1 Step -2
                DGYZ = DGYZ & FormularioPpal.ColGeomDG.Rows(i).Cells(0).Value & ","
                r0 = r0 & FormularioPpal.ColGeomDG.Rows(i - 1).Cells(2).Value / IDUnitsConv(5) & ","

                Dim xxStr() As String = Split(FormularioPpal.ColGeomDG.Rows(i - 1).Cells(3).Value, " ")

                ' The cell's first space-separated token is a 1-based position in the
                ' dash-separated list from row 9 of the current column, so a token of 2 picks its
                ' second item.
                LX_Estacas = LX_Estacas & xStr(xxStr(0) - 1) & ","
            Next

            DGYZ = DGYZ & FormularioPpal.ColGeomDG.Rows(0).Cells(0).Value & ","

            If DGYZ <> Nothing Then DGYZ = DGYZ.Remove(DGYZ.Length - 1)
            If r0 <> Nothing Then r0 = r0.Remove(r0.Length - 1)
            If LX_Estacas <> Nothing Then LX_Estacas = LX_Estacas.Remove(LX_Estacas.Length - 1)

            'Revisar si hay un grupo de columnas seleccionado
            If FormularioPpal.RibbonGrupoColActual.TextBoxText <> "" Then
                Dim ColumnsList() As String
                ColumnsList = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
                For i2 As Integer = 0 To UBound(ColumnsList)
                    Dim j As Integer
                    For j = 0 To UBound(Av_Vertical, 2)
                        If Av_Vertical(3, j) = ColumnsList(i2) Then

                            Av_Vertical(4, j) = DGYZ
                            Av_Vertical(6, j) = DGLX
                            Av_Vertical(7, j) = r0
                            Av_Vertical(8, j) = LX_Estacas
                            ActualizarZ(j)

                            ' Group members also get rows 9 to 18 copied from the current column.
                            For col = 9 To 18
                                Av_Vertical(col, j) = Av_Vertical(col, ColumnIndex)
                            Next

                            Exit For
                        End If
                    Next
                Next
            Else

                Av_Vertical(4, ColumnIndex) = DGYZ
                Av_Vertical(6, ColumnIndex) = DGLX
                Av_Vertical(7, ColumnIndex) = r0
                Av_Vertical(8, ColumnIndex) = LX_Estacas
                ActualizarZ(ColumnIndex)

            End If

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(16) " & ex.Message & vbCrLf)
        End Try
    End Sub
	
	''' <summary>
	''' Rebuilds row 30 as running totals: it keeps its first value, then adds each pair of row 6
	''' entries after the first. If row 30 starts at 10 and row 6 holds 1,2,3,4,5, the result is
	''' 10,15,24 with a trailing comma.
	''' </summary>
	Public Sub ActualizarZ(Index As integer)
		Dim Xz_Str() As String = Split(Av_Vertical(30, Index), ",")
		Av_Vertical(30, Index) = Xz_Str(0)
		Dim LZ As Double = Xz_Str(0)
		Av_Vertical(30, Index) = LZ & ","
		Dim strr As String() = Split(Av_Vertical(6, Index), ",")
		For I = 1 To UBound(strr) Step 2
            LZ = LZ + strr(I) + strr(I+1)
            Av_Vertical(30, Index) = Av_Vertical(30, Index) & LZ & ","
		Next
	End Sub
		
End Module
