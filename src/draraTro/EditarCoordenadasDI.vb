''' <summary>
''' Lets the user edit a list of points held in the shared Column_Sides array through the
''' CoordenadasDG grid. On Shown the grid is filled from Column_Sides, and a snapshot is kept in
''' RestaurarCoordenadas. Aceptar_Click rebuilds Column_Sides, SidesInfo, the bounding box and b/h
''' from the grid, then redraws I_DIAG.Cpanel. Restaurar_Click writes the snapshot back and reruns
''' Aceptar_Click. Grid rows are 0-based while Column_Sides rows start at 1, so grid row i maps to
''' Column_Sides(i + 1, ...).
''' </summary>
Public Class EditarCoordenadasDI

    ''' <summary>
    ''' Snapshot of Column_Sides taken each time the form is shown, with the same bounds and the
    ''' same 1-based rows; Restaurar_Click copies it back.
    ''' </summary>
    Public RestaurarCoordenadas(0, 0)

    Public Sub EditarCoordenadasDI_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            With CoordenadasDG

                ' Row 0 of Column_Sides is never filled, so its upper bound equals the number of
                ' points.
                .RowCount = UBound(Column_Sides)

                Aceptar.Enabled = True
                Restaurar.Enabled = True

                ' With no points there is nothing to accept or restore, so both buttons stay
                ' disabled and no snapshot is taken.
                If CoordenadasDG.RowCount = 0 Then
                    Aceptar.Enabled = False
                    Restaurar.Enabled = False
                    Exit Sub
                End If

                ReDim RestaurarCoordenadas(UBound(Column_Sides), UBound(Column_Sides, 2))

                Dim i As Integer = 0
                While (i < UBound(Column_Sides))

                    .Rows(i).Cells(0).Value = i + 1
                    ' The grid shows values multiplied by IDUnitsConv(9). Aceptar_Click divides by
                    ' the same factor, so Column_Sides keeps its own unit whatever unit is
                    ' displayed.
                    .Rows(i).Cells(1).Value = Column_Sides(i + 1, 1) * IDUnitsConv(9)
                    .Rows(i).Cells(2).Value = Column_Sides(i + 1, 2) * IDUnitsConv(9)
                    ' Column 5 is shown unscaled because it is a group key. Aceptar_Click compares
                    ' it between neighbouring rows to decide where each closed outline ends.
                    .Rows(i).Cells(3).Value = Column_Sides(i + 1, 5)

                    RestaurarCoordenadas(i + 1, 1) = Column_Sides(i + 1, 1)
                    RestaurarCoordenadas(i + 1, 2) = Column_Sides(i + 1, 2)
                    RestaurarCoordenadas(i + 1, 3) = Column_Sides(i + 1, 3)
                    RestaurarCoordenadas(i + 1, 4) = Column_Sides(i + 1, 4)
                    RestaurarCoordenadas(i + 1, 5) = Column_Sides(i + 1, 5)

                    i = i + 1
                End While

                ' The X and Y headers are relabelled with the unit name IDUnits(9) that matches
                ' the scaling above.
                .Columns(1).HeaderCell.Value = "X (" & IDUnits(9) & ")"
                .Columns(2).HeaderCell.Value = "Y (" & IDUnits(9) & ")"

            End With
        Catch
        End Try

    End Sub

    Public Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click

        ' ReDim below allocates new arrays, so these references still point to the previous data
        ' for the rollback in the Catch.
        Dim oldSides = Column_Sides
        Dim oldInfo = SidesInfo
        Dim oldXLeftDown = XLeftDown
        Dim oldYLeftDown = YLeftDown
        Dim oldXUpRight = XUpRight
        Dim oldYUpRight = YUpRight

        Try

            Dim xx1 As Double
            Dim yy1 As Double

            ' Sentinels that the first endpoint compared always replaces, as long as the
            ' coordinates lie inside ±999999.
            XLeftDown = 999999
            YLeftDown = 999999
            XUpRight = -999999
            YUpRight = -999999

            CambiosDI()

            ReDim Column_Sides(CoordenadasDG.RowCount, 5)
            ReDim SidesInfo(CoordenadasDG.RowCount)

            Dim i As Integer = 0
            While (i < CoordenadasDG.RowCount)

                ' xx1/yy1 hold the first point of the group currently being walked, so that
                ' group's last side can close back to it.
                If i = 0 Then
                    xx1 = CoordenadasDG.Rows(0).Cells(1).Value / IDUnitsConv(9)
                    yy1 = CoordenadasDG.Rows(0).Cells(2).Value / IDUnitsConv(9)
                End If

                Column_Sides(i + 1, 1) = CoordenadasDG.Rows(i).Cells(1).Value / IDUnitsConv(9)
                Column_Sides(i + 1, 2) = CoordenadasDG.Rows(i).Cells(2).Value / IDUnitsConv(9)
                Column_Sides(i + 1, 5) = CoordenadasDG.Rows(i).Cells(3).Value

                ' Each row's end point is the next row's point while the group key stays the same.
                ' When the key changes, the end point is the group's first point, and xx1/yy1 move
                ' to the next row. Example: rows (0,0,1) (10,0,1) (10,5,1) (20,20,2) give row 3
                ' the end point (0,0) and start group 2 at (20,20).
                If i <> CoordenadasDG.RowCount - 1 Then
                    If CoordenadasDG.Rows(i).Cells(3).Value = CoordenadasDG.Rows(i + 1).Cells(3).Value Then
                        Column_Sides(i + 1, 3) = CoordenadasDG.Rows(i + 1).Cells(1).Value / IDUnitsConv(9)
                        Column_Sides(i + 1, 4) = CoordenadasDG.Rows(i + 1).Cells(2).Value / IDUnitsConv(9)
                    Else
                        Column_Sides(i + 1, 3) = xx1
                        Column_Sides(i + 1, 4) = yy1
                        xx1 = CoordenadasDG.Rows(i + 1).Cells(1).Value / IDUnitsConv(9)
                        yy1 = CoordenadasDG.Rows(i + 1).Cells(2).Value / IDUnitsConv(9)
                    End If
                Else
                    Column_Sides(i + 1, 3) = xx1
                    Column_Sides(i + 1, 4) = yy1
                End If

                ' Both endpoints of every side are included in the bounding box.
                If Column_Sides(i + 1, 1) < XLeftDown Then XLeftDown = Column_Sides(i + 1, 1)
                If Column_Sides(i + 1, 3) < XLeftDown Then XLeftDown = Column_Sides(i + 1, 3)
                If Column_Sides(i + 1, 1) > XUpRight Then XUpRight = Column_Sides(i + 1, 1)
                If Column_Sides(i + 1, 3) > XUpRight Then XUpRight = Column_Sides(i + 1, 3)
                If Column_Sides(i + 1, 2) < YLeftDown Then YLeftDown = Column_Sides(i + 1, 2)
                If Column_Sides(i + 1, 4) < YLeftDown Then YLeftDown = Column_Sides(i + 1, 4)
                If Column_Sides(i + 1, 2) > YUpRight Then YUpRight = Column_Sides(i + 1, 2)
                If Column_Sides(i + 1, 4) > YUpRight Then YUpRight = Column_Sides(i + 1, 4)

                ' Each side is also stored as the text "x1;y1;x2;y2;group" in SidesInfo.
                SidesInfo(i + 1) = Column_Sides(i + 1, 1) & ";" & Column_Sides(i + 1, 2) & ";" & Column_Sides(i + 1, 3) & ";" & Column_Sides(i + 1, 4) & ";" & Column_Sides(i + 1, 5)

                i = i + 1
            End While

            ' b and h are the width and height of the bounding box just found.
            b = XUpRight - XLeftDown
            h = YUpRight - YLeftDown

            Centroide2(1)

            I_DIAG.Cpanel.Refresh()

        Catch ex As Exception
            ' Any exception, such as a non-numeric cell, puts back the previous arrays and bounds
            ' before the message is shown.
            Column_Sides = oldSides
            SidesInfo = oldInfo
            XLeftDown = oldXLeftDown
            YLeftDown = oldYLeftDown
            XUpRight = oldXUpRight
            YUpRight = oldYUpRight
            MsgBox(LANG_M(210, 4), MsgBoxStyle.Critical, LANG_M(211, 4))
            Exit Sub
        End Try

    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click

        Me.Close()

    End Sub

    Private Sub CoordenadasDG_KeyDown(sender As Object, e As KeyEventArgs) Handles CoordenadasDG.KeyDown
        Try
            Dim c As Integer
            ' The key is applied to every selected cell in turn.
            For c = 0 To CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                If e.KeyCode = Keys.Delete Then
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(c).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(c).ColumnIndex).Value = Nothing
                End If
                If e.KeyCode = Keys.Enter Then
                    ' Enter fills each selected cell with the value of the last entry in
                    ' SelectedCells.
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells(c).RowIndex).Cells(CType(sender, DataGridView).SelectedCells(c).ColumnIndex).Value = CType(sender, DataGridView).SelectedCells(CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next

            ' Ctrl+C copies the selection in the grid's clipboard format. Ctrl+V hands the grid to
            ' PasteUnboundRecords.
            If (e.Control And e.KeyCode = Keys.C) Then
                Dim currentClipboardContent As DataObject = sender.GetClipboardContent
                Clipboard.SetDataObject(currentClipboardContent)
                e.Handled = True
            ElseIf (e.Control And e.KeyCode = Keys.V) Then
                PasteUnboundRecords(sender)
            End If
        Catch ex As Exception
            MsgBox(LANG_M(212, 4), MsgBoxStyle.Critical, LANG_M(211, 4))
            Exit Sub
        End Try
    End Sub

    Private Sub Restaurar_Click(sender As Object, e As EventArgs) Handles Restaurar.Click

        Try

            ' The grid is resized to the snapshot's point count before the cells are refilled.
            CoordenadasDG.RowCount = UBound(RestaurarCoordenadas)

            ReDim Column_Sides(UBound(RestaurarCoordenadas), 5)

            Dim i As Integer
            For i = 1 To UBound(Column_Sides)
                Column_Sides(i, 1) = RestaurarCoordenadas(i, 1)
                Column_Sides(i, 2) = RestaurarCoordenadas(i, 2)
                Column_Sides(i, 3) = RestaurarCoordenadas(i, 3)
                Column_Sides(i, 4) = RestaurarCoordenadas(i, 4)
                Column_Sides(i, 5) = RestaurarCoordenadas(i, 5)
            Next

            i = 0
            While (i < UBound(Column_Sides))

                With CoordenadasDG
                    .Rows(i).Cells(0).Value = i + 1
                    .Rows(i).Cells(1).Value = Column_Sides(i + 1, 1) * IDUnitsConv(9)
                    .Rows(i).Cells(2).Value = Column_Sides(i + 1, 2) * IDUnitsConv(9)
                    .Rows(i).Cells(3).Value = Column_Sides(i + 1, 5)
                End With

                i = i + 1
            End While

            ' Aceptar_Click recomputes the end points, bounds, SidesInfo and the redraw from the
            ' refilled grid.
            Aceptar_Click(Nothing, EventArgs.Empty)

        Catch
        End Try

    End Sub

    Private Sub AddP_Click(sender As Object, e As EventArgs) Handles AddP.Click

        CoordenadasDG.RowCount = CoordenadasDG.RowCount + 1
        ' A new row only receives its sequence number; its coordinates and group are left for the
        ' user to enter.
        CoordenadasDG.Rows(CoordenadasDG.RowCount - 1).Cells(0).Value = CoordenadasDG.RowCount

    End Sub

    Private Sub DeleteP_Click(sender As Object, e As EventArgs) Handles DeleteP.Click

        ' Only the last row can be removed, and never below three points.
        If CoordenadasDG.RowCount > 3 Then
            CoordenadasDG.RowCount = CoordenadasDG.RowCount - 1
        Else
            MsgBox(LANG_M(213, 4), MsgBoxStyle.Exclamation, LANG_M(214, 4))
        End If

    End Sub
End Class
