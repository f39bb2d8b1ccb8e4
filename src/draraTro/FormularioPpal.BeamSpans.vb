Imports System.Drawing.Drawing2D, System.Math
Imports System.Drawing.Text
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Newtonsoft.Json


Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    Friend WithEvents SolicitacionesVigasDG_ENV As System.Windows.Forms.DataGridView
    Friend WithEvents SolicitacionesVigasDG As System.Windows.Forms.DataGridView
    Friend WithEvents UpdateGeomLB As System.Windows.Forms.LinkLabel

    Public Sub AddRemoveSpanRight_Click(sender As String)
        Dim n, m, cod As Integer
        Try

            ' Row headers stay hidden while columns are rebuilt and are shown again only after the
            ' save steps. An exception that reaches the Catch leaves them hidden.
            SolicitacionesVigasDG_ENV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            SolicitacionesVigasDG_ENV.RowHeadersVisible = False
            SolicitacionesVigasDG.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            SolicitacionesVigasDG.RowHeadersVisible = False

            ' The grids are copied first, indexed (column, row), because the shifts below
            ' overwrite cells in place. Without the copy, a moved column would read values that
            ' were already overwritten.
            Dim DatosGrillaGeomTemp(BeamGeomDG.ColumnCount - 1, BeamGeomDG.RowCount - 1), DatosGrillaCargasTemp_ENV(SolicitacionesVigasDG_ENV.ColumnCount - 1, SolicitacionesVigasDG_ENV.RowCount - 1), DatosGrillaCargasTemp(SolicitacionesVigasDG.ColumnCount - 1, SolicitacionesVigasDG.RowCount - 1) As Object 'Matrices temporales donde se copian los datos a mover la grilla
            Dim ColumnaActual As Integer = BeamGeomDG.CurrentCell.ColumnIndex 'Retorna la columna acutal de la grilla
            Dim NumeroEstacion As Integer = 1 'Número de estación de los encabezados x1 a x11 de las grillas de solicitaciones
            ' span0 counts the spans to the left of the selected column: support column 2k and
            ' span column 2k+1 both give k, so column 4 gives 2 and column 5 gives 2.
            Dim span0 As Integer = ColumnaActual \ 2
            Dim SpanAvB As Integer 'Posición en el arreglo de apoyos
            Dim AvBForm() As String = Split(Av_Beams(4, BeamIndex), ",") 'Areglo dinámico de dimensión 1 que guarda los apoyos de las vigas
            Dim AvBFormTemp() As String = Split(Av_Beams(4, BeamIndex), ",") 'Areglo dinámico de dimensión 1 que guarda los apoyos de las vigas

            If MultiSelectionBeams.SeleccionPisoMultiple = True Then
                ' Only ColumnaActual takes this value. span0 has already been computed, and SpanAvB reads
                ' the grid's current cell.
                ColumnaActual = MultiSelectionBeams.ParametrosCreacionVigasMultiples(0)
            End If

            For n = 0 To BeamGeomDG.ColumnCount - 1
                For m = 0 To BeamGeomDG.RowCount - 1
                    DatosGrillaGeomTemp(n, m) = BeamGeomDG.Rows(m).Cells(n).Value
                Next
            Next

            For n = 0 To SolicitacionesVigasDG_ENV.ColumnCount - 1
                For m = 0 To SolicitacionesVigasDG_ENV.RowCount - 1
                    DatosGrillaCargasTemp_ENV(n, m) = SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value
                Next
            Next

            For n = 0 To SolicitacionesVigasDG.ColumnCount - 1
                For m = 0 To SolicitacionesVigasDG.RowCount - 1
                    DatosGrillaCargasTemp(n, m) = SolicitacionesVigasDG.Rows(m).Cells(n).Value
                Next
            Next

            ' This flag is set before the selection checks; Finally clears it on every exit.
            FillingBeamData = True
            If sender = "AddSpanRight" Then
                ' Geometry columns alternate: even indexes are supports and odd indexes are spans,
                ' so the column count is always odd.
                If ColumnaActual Mod 2 <> 0 Then 'significa que el usuario selecciono una columna con el nombre del piso, si es ParImparpar [0]
                    MsgBox("Seleccione un apoyo primero", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                ' For support column 2k this gives k, the selected support's index in AvBForm. The
                ' new support at k+1 copies entry k, and the later entries move up one.
                SpanAvB = (BeamGeomDG.CurrentCell.ColumnIndex + 1) / 2 + 0.5 - 1
                ReDim Preserve AvBForm(UBound(AvBForm) + 1)

                If SpanAvB + 1 > UBound(AvBForm) Then
                    AvBForm(SpanAvB) = AvBForm(SpanAvB - 1)
                Else
                    AvBForm(SpanAvB + 1) = ""
                    For n = SpanAvB + 2 To UBound(AvBForm)
                        AvBForm(n) = AvBFormTemp(n - 1)
                    Next n

                    AvBForm(SpanAvB + 1) = AvBForm(SpanAvB)
                End If

                BeamGeomDG.ColumnCount += 2

                BeamGeomDG.Columns(BeamGeomDG.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico
                BeamGeomDG.Columns(BeamGeomDG.ColumnCount - 2).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico

                ' The selected support stays at ColumnaActual, the new span goes to ColumnaActual+1 and the new
                ' support to ColumnaActual+2. Everything after that moves right by two.
                For n = 0 To ColumnaActual
                    For m = 0 To BeamGeomDG.RowCount - 1
                        BeamGeomDG.Rows(m).Cells(n).Value = DatosGrillaGeomTemp(n, m)
                    Next
                Next

                ' Column ColumnaActual+2 is not written by this loop, so its rows below row 0 keep whatever
                ' that column held before the insert.
                For n = ColumnaActual + 3 To BeamGeomDG.ColumnCount - 1
                    For m = 0 To BeamGeomDG.RowCount - 1
                        BeamGeomDG.Rows(m).Cells(n).Value = DatosGrillaGeomTemp(n - 2, m)
                    Next
                Next

                For m = 0 To BeamGeomDG.RowCount - 1
                    BeamGeomDG.Rows(m).Cells(ColumnaActual + 1).Value = Nothing 'La celda de la grilla se pone vacia
                Next

                BeamGeomDG.Rows(0).Cells(ColumnaActual + 1).Value = 1.0 * IDUnitsConv(0) 'Espacio de pista
                BeamGeomDG.Rows(0).Cells(ColumnaActual + 2).Value = 0.3 * IDUnitsConv(0) 'ancho del vano

                ' The column count is odd, so the loop ends on a support and exits before naming a
                ' span past the last column.
                For n = 0 To BeamGeomDG.ColumnCount - 1 Step 2 'Se renombran los encabezados de la grilla
                    BeamGeomDG.Columns(n).HeaderText = "Apoyo"
                    BeamGeomDG.Columns(n).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    If n = BeamGeomDG.ColumnCount - 1 Then Exit For
                    BeamGeomDG.Columns(n + 1).HeaderText = "Vano"
                    BeamGeomDG.Columns(n + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next n

                ' +++++++++++++ ^^^^^^^^^^--------------- +++++++++++++++++++++++++++++
                SolicitacionesVigasDG_ENV.ColumnCount += 11 'se crean 11 columnas nuevas
                ' The plain grid is kept at the envelope grid's column count so that the same
                ' column indexes address both grids.
                SolicitacionesVigasDG.ColumnCount = SolicitacionesVigasDG_ENV.ColumnCount
                ' Headers are renumbered x1 to x11 over every column, because inserting 11 columns
                ' in the middle shifts positions. Each span owns one block of 11.
                For n = 0 To SolicitacionesVigasDG_ENV.ColumnCount - 1
                    SolicitacionesVigasDG_ENV.Columns(n).HeaderText = "x" + CStr(NumeroEstacion)
                    SolicitacionesVigasDG_ENV.Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico

                    SolicitacionesVigasDG.Columns(n).HeaderText = "x" + CStr(NumeroEstacion)
                    SolicitacionesVigasDG.Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico

                    NumeroEstacion += 1
                    If NumeroEstacion = 12 Then NumeroEstacion = 1
                Next

                For n = 0 To (span0 * 11) - 1
                    For m = 0 To SolicitacionesVigasDG_ENV.RowCount - 1
                        SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value = DatosGrillaCargasTemp_ENV(n, m)
                    Next
                    For m = 0 To SolicitacionesVigasDG.RowCount - 1
                        SolicitacionesVigasDG.Rows(m).Cells(n).Value = DatosGrillaCargasTemp(n, m)
                    Next
                Next

                ' The new span sits at span index span0 whether it is added to the right or the
                ' left, so its 11 load columns start at span0*11. With span0 = 2 these are columns
                ' 22 to 32, and both grids get 0.1 there.
                For n = (span0 * 11) To ((span0 * 11) + 10)  ' se debe crear las cagas en las nuevas pistas (pistas con dimensión de 10cm2)
                    For m = 0 To SolicitacionesVigasDG_ENV.RowCount - 1
                        SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value = 0.1
                    Next
                    For m = 0 To SolicitacionesVigasDG.RowCount - 1
                        SolicitacionesVigasDG.Rows(m).Cells(n).Value = 0.1
                    Next
                Next

                ' Old load columns from span0*11 onward move right by 11 to make room for the new
                ' block.
                For n = ((span0 * 11) + 11) To SolicitacionesVigasDG_ENV.ColumnCount - 1
                    For m = 0 To SolicitacionesVigasDG_ENV.RowCount - 1
                        SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value = DatosGrillaCargasTemp_ENV(n - 11, m)
                    Next
                    For m = 0 To SolicitacionesVigasDG.RowCount - 1
                        SolicitacionesVigasDG.Rows(m).Cells(n).Value = DatosGrillaCargasTemp(n - 11, m)
                    Next
                Next
                ' +++++++++++++ vvvvvvvvvvv--------------- +++++++++++++++++++++++++++++
            ElseIf sender = "AddSpanLeft" Then 'Se agrega un vano a la izquierda del apoyo actualmente en cuestion
                If ColumnaActual Mod 2 <> 0 Then 'significa que el usuario selecciono una columna con el nombre del piso, si es ParImparpar [0]
                    MsgBox("Seleccione un apoyo primero", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                ' For support column 2k this gives k-1, the left neighbour's index, and column 0
                ' gives -1. The new support takes index k with a copy of entry k-1, and entries
                ' from the old k onward move up one.
                SpanAvB = (BeamGeomDG.CurrentCell.ColumnIndex - 1) / 2 + 0.5 - 1
                ReDim Preserve AvBForm(UBound(AvBForm) + 1)

                ' With no left neighbour, every entry moves up one and entry 0 keeps its old
                ' value, so the new first support copies the old first support.
                If SpanAvB = -1 Then 'Se agrega vano antes del primer apoyo
                    AvBForm(0) = AvBForm(0)
                    For n = 0 To UBound(AvBFormTemp)
                        AvBForm(n + 1) = AvBFormTemp(n)
                    Next n
                Else
                    AvBForm(SpanAvB + 1) = ""
                    For n = SpanAvB + 2 To UBound(AvBForm)
                        AvBForm(n) = AvBFormTemp(n - 1)
                    Next n

                    AvBForm(SpanAvB + 1) = AvBForm(SpanAvB)
                End If

                BeamGeomDG.ColumnCount += 2

                BeamGeomDG.Columns(BeamGeomDG.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico
                BeamGeomDG.Columns(BeamGeomDG.ColumnCount - 2).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico

                ' The new support goes to column ColumnaActual and the new span to ColumnaActual+1. The selected
                ' support ends up at ColumnaActual+2, so every column from ColumnaActual on shifts right by two.
                For n = 0 To ColumnaActual - 1
                    For m = 0 To BeamGeomDG.RowCount - 1
                        BeamGeomDG.Rows(m).Cells(n).Value = DatosGrillaGeomTemp(n, m)
                    Next
                Next

                For n = ColumnaActual + 2 To BeamGeomDG.ColumnCount - 1
                    For m = 0 To BeamGeomDG.RowCount - 1
                        BeamGeomDG.Rows(m).Cells(n).Value = DatosGrillaGeomTemp(n - 2, m)
                    Next
                Next

                For m = 0 To BeamGeomDG.RowCount - 1
                    BeamGeomDG.Rows(m).Cells(ColumnaActual + 1).Value = Nothing 'La celda de la grilla se pone vacia
                Next

                BeamGeomDG.Rows(0).Cells(ColumnaActual + 1).Value = 1.0 * IDUnitsConv(0) 'Espacio de pista
                BeamGeomDG.Rows(0).Cells(ColumnaActual).Value = 0.3 * IDUnitsConv(0) 'ancho del vano, se coloca en la columna inmediatamente anterior

                For n = 0 To BeamGeomDG.ColumnCount - 1 Step 2 'Se renombran los encabezados de la grilla
                    BeamGeomDG.Columns(n).HeaderText = "Apoyo"
                    BeamGeomDG.Columns(n).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    If n = BeamGeomDG.ColumnCount - 1 Then Exit For
                    BeamGeomDG.Columns(n + 1).HeaderText = "Vano"
                    BeamGeomDG.Columns(n + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next n

                ' +++++++++++++ -------------- +++++++++++++++++++++++++++++
                SolicitacionesVigasDG_ENV.ColumnCount += 11 'se crean 11 columnas nuevas
                SolicitacionesVigasDG.ColumnCount = SolicitacionesVigasDG_ENV.ColumnCount
                For n = 0 To SolicitacionesVigasDG_ENV.ColumnCount - 1
                    SolicitacionesVigasDG_ENV.Columns(n).HeaderText = "x" + CStr(NumeroEstacion)
                    SolicitacionesVigasDG_ENV.Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico
                    SolicitacionesVigasDG_ENV.Columns(n).Width = 42

                    SolicitacionesVigasDG.Columns(n).HeaderText = "x" + CStr(NumeroEstacion)
                    SolicitacionesVigasDG.Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable 'Se quita el modo de ordenamiento automatico
                    SolicitacionesVigasDG.Columns(n).Width = 42

                    NumeroEstacion += 1
                    If NumeroEstacion = 12 Then NumeroEstacion = 1
                Next

                For n = 0 To (span0 * 11) - 1
                    For m = 0 To SolicitacionesVigasDG_ENV.RowCount - 1
                        SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value = DatosGrillaCargasTemp_ENV(n, m)
                    Next

                    For m = 0 To SolicitacionesVigasDG.RowCount - 1
                        SolicitacionesVigasDG.Rows(m).Cells(n).Value = DatosGrillaCargasTemp(n, m)
                    Next
                Next

                For n = (span0 * 11) To ((span0 * 11) + 10)
                    For m = 0 To SolicitacionesVigasDG_ENV.RowCount() - 1
                        SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value = 0.1
                    Next m

                    For m = 0 To SolicitacionesVigasDG.RowCount() - 1
                        SolicitacionesVigasDG.Rows(m).Cells(n).Value = 0.1
                    Next m
                Next

                For n = ((span0 * 11) + 11) To SolicitacionesVigasDG_ENV.ColumnCount - 1
                    For m = 0 To SolicitacionesVigasDG_ENV.RowCount - 1
                        SolicitacionesVigasDG_ENV.Rows(m).Cells(n).Value = DatosGrillaCargasTemp_ENV(n - 11, m)
                    Next

                    For m = 0 To SolicitacionesVigasDG.RowCount - 1
                        SolicitacionesVigasDG.Rows(m).Cells(n).Value = DatosGrillaCargasTemp(n - 11, m)
                    Next
                Next

            ElseIf sender = "RemoveSpan" Then 'Se elimina el vano y el apoyo a la derecha
                If ColumnaActual Mod 2 = 0 Then 'Significa que el usuario selecciono una columna con a pista es para par [1] o impar[0]
                    MsgBox("Seleccione un vano primero", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                ' Three columns means support, span, support, so the last remaining span is never
                ' removed.
                If BeamGeomDG.ColumnCount = 3 Then 'si solo queda un apoyo en la viga no permite borrar.
                    Exit Sub
                End If

                ' Both calls remove index ColumnaActual. The first drops the span, and the second drops the
                ' support that slid into its place.
                BeamGeomDG.Columns.Remove(BeamGeomDG.Columns(ColumnaActual)) 'Se elimina la columna actual
                BeamGeomDG.Columns.Remove(BeamGeomDG.Columns(ColumnaActual)) 'Se elimina la columna actual
                ReDim Preserve AvBForm(UBound(AvBForm) - 1)

                If ColumnaActual = BeamGeomDG.ColumnCount Then 'Se seleccionó el último vano para borrar
                    'no se hace nada
                ElseIf ColumnaActual = 1 Then 'Se seleccionó el primer vano para borrar
                    For n = 1 To UBound(AvBFormTemp)
                        AvBForm(n - 1) = AvBFormTemp(n)
                    Next n
                Else
                    For n = 0 To span0 - 1
                        AvBForm(n) = AvBFormTemp(n)
                    Next n

                    For n = span0 + 1 To UBound(AvBFormTemp)
                        AvBForm(n - 1) = AvBFormTemp(n)
                    Next
                End If

                ' Span column 2j+1 gives 5.5*2j = 11j, the first of that span's 11 load columns,
                ' so column 3 gives 11. Removing at the same index eleven times works because each
                ' Remove shifts the later columns left.
                Dim ColumnaCargas As Integer = 5.5 * (ColumnaActual - 1)
                For n = ColumnaCargas To ColumnaCargas + 10
                    SolicitacionesVigasDG_ENV.Columns.Remove(SolicitacionesVigasDG_ENV.Columns(ColumnaCargas))
                    SolicitacionesVigasDG.Columns.Remove(SolicitacionesVigasDG.Columns(ColumnaCargas))
                Next n
            End If

            For n = 0 To SolicitacionesVigasDG_ENV.ColumnCount - 1 'La medida de las columnas debe ser 42
                SolicitacionesVigasDG_ENV.Columns(n).Width = 42
            Next n

            FillingBeamData = False


            ' Returning here skips saving the support list and grids, and leaves the load grids'
            ' row headers hidden.
            If AbortBeamUndo = True Then Exit Sub
            If MultiSelectionBeams.SeleccionPisoMultiple = False Then
                Cambios_Beam()
            End If
            Av_Beams(4, BeamIndex) = ""

            For cod = 0 To UBound(AvBForm)
                Av_Beams(4, BeamIndex) &= AvBForm(cod) & ","
            Next

            ' Each entry was written with a trailing comma, so dropping the last character turns
            ' "a,b," into "a,b".
            Av_Beams(4, BeamIndex) = Av_Beams(4, BeamIndex).remove(Av_Beams(4, BeamIndex).length - 1)

            WriteBeamGeom()
            WriteForces()
            RefreshAllBeam()
            UpdateGrapLB_LinkClicked(UpdateGeomLB, Nothing)

            SolicitacionesVigasDG_ENV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            SolicitacionesVigasDG_ENV.RowHeadersVisible = True
            SolicitacionesVigasDG.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            SolicitacionesVigasDG.RowHeadersVisible = True
        Catch ex As Exception
            Consola.AppendText("Error al ejecutar la operación " & ex.Message & vbNewLine)
        Finally
            FillingBeamData = False
        End Try
    End Sub
End Class
