''' <summary>
''' A dialog where the user types the vertices of a polygonal section into a grid that starts with
''' three numbered rows and never drops below three. On accept, every X and Y cell must be numeric.
''' Then one of two paths runs. When FromColSection is True, the points go into the selected entry
''' of SeccionElementoVertical.S12 as a comma list, and Base and Altura are updated. Otherwise
''' SectionType becomes "Free", AddSides_Holes and Centroide2 run, and I_DIAG state is reset. The
''' caller must set FromColSection before the form is shown, and the column path sets it back to
''' False.
''' </summary>
Public Class CoordenadasDI
    ''' <summary>
    ''' Chooses which accept path runs. When False, Shown may also load a language.
    ''' </summary>
    Public FromColSection As Boolean = False
    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub
    Private Sub AddP_Click(sender As Object, e As EventArgs) Handles AddP.Click
        ' Grows the grid by one row and numbers the new row with its 1-based position; going from
        ' 3 to 4 rows writes 4 into column 0.
        CoordenadasDG.RowCount += 1
        CoordenadasDG.Rows(CoordenadasDG.RowCount - 1).Cells(0).Value = CoordenadasDG.RowCount
    End Sub
    Private Sub DeleteP_Click(sender As Object, e As EventArgs) Handles DeleteP.Click
        ' Keeps at least three rows, the fewest points that outline an area; the last row is the
        ' one removed.
        If CoordenadasDG.RowCount > 3 Then
            CoordenadasDG.RowCount -= 1
        Else
            MsgBox(LANG_M(223, 4), MsgBoxStyle.Exclamation, LANG_M(224, 4))
        End If
    End Sub
    Private Sub CoordenadasDI_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            If FromColSection = False Then
                ' When LANG_M(225, 4) is empty, the language code is read from the first line of
                ' TEMPEXALANG.txt in the startup folder, with "ES" used if the read fails.
                If LANG_M(225, 4) = "" Then
                    Try
                        Dim lang As Object, routelang As String = Application.StartupPath & "\TEMPEXA"
                        lang = IO.File.ReadAllLines(routelang & "LANG.txt")
                        LanguageID(lang(0))
                    Catch ex As Exception
                        LanguageID("ES")
                    End Try
                End If
            End If
            ' Setting one row first drops rows left from an earlier use, so the grid restarts with
            ' three freshly numbered rows.
            CoordenadasDG.RowCount = 1
            CoordenadasDG.RowCount = 3
            CoordenadasDG.Rows(0).Cells(0).Value = 1
            CoordenadasDG.Rows(1).Cells(0).Value = 2
            CoordenadasDG.Rows(2).Cells(0).Value = 3
            ' The X and Y headers show the unit text IDUnits(9) that entered values are read in.
            CoordenadasDG.Columns(1).HeaderCell.Value = "X (" & IDUnits(9) & ")"
            CoordenadasDG.Columns(2).HeaderCell.Value = "Y (" & IDUnits(9) & ")"
        Catch
        End Try
    End Sub
    Public Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Try
            For i = 0 To CoordenadasDG.RowCount - 1
                ' Any empty or non-numeric X or Y stops the accept and reports the 1-based row; a
                ' bad third row reports 3.
                If Not IsNumeric(CoordenadasDG.Rows(i).Cells(1).Value) Or Not IsNumeric(CoordenadasDG.Rows(i).Cells(2).Value) Or
                        CoordenadasDG.Rows(i).Cells(1).Value Is Nothing Or CoordenadasDG.Rows(i).Cells(2).Value Is Nothing Then
                    MsgBox(LANG_M(225, 4) & (i + 1), MsgBoxStyle.Critical, LANG_M(226, 4))
                    Exit Sub
                End If
            Next
            If FromColSection = True Then
                SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = Nothing
                For i = 0 To CoordenadasDG.RowCount - 1
                    ' Each value is divided by IDUnitsConv(9) and written with the invariant
                    ' culture, so decimals use "." and cannot clash with the comma separator.
                    ' Fields alternate X,Y.
                    SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex) & CDbl(CoordenadasDG.Rows(i).Cells(1).Value / IDUnitsConv(9)).ToString(Globalization.CultureInfo.InvariantCulture) & "," & CDbl(CoordenadasDG.Rows(i).Cells(2).Value / IDUnitsConv(9)).ToString(Globalization.CultureInfo.InvariantCulture) & ","
                Next
                ' Drops the trailing comma, so three points leave six fields.
                SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex).Remove(SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex).Length - 1)
                FromColSection = False
                SeccionElementoVertical.Base = 0
                SeccionElementoVertical.Altura = 0
                ' Even indexes are X and odd ones are Y. Base and Altura become the largest X and
                ' Y, starting from 0; points (0,0),(2,0),(1,3) give Base 2 and Altura 3.
                Dim P = Split(SeccionElementoVertical.S12(SeccionElementoVertical.SeccionesCB2.SelectedIndex), ",")
                For i = 0 To UBound(P) Step 2
                    If Double.Parse(P(i), Globalization.CultureInfo.InvariantCulture) > SeccionElementoVertical.Base Then SeccionElementoVertical.Base = Double.Parse(P(i), Globalization.CultureInfo.InvariantCulture)
                    If Double.Parse(P(i + 1), Globalization.CultureInfo.InvariantCulture) > SeccionElementoVertical.Altura Then SeccionElementoVertical.Altura = Double.Parse(P(i + 1), Globalization.CultureInfo.InvariantCulture)
                Next
                SeccionElementoVertical.Section_Scale = 100
                SeccionElementoVertical.Cpanel.Refresh()
                Me.Close()
                Exit Sub
            End If
            ' Restorevariables runs only when not adding a section. In the same way,
            ' AddSides_Holes gets 1 when adding and 0 otherwise.
            If Not I_DIAG.AddSectionclick = True Then
                I_DIAG.Restorevariables()
            End If
            SectionType = "Free"
            If I_DIAG.AddSectionclick = True Then
                AddSides_Holes(1)
            Else
                AddSides_Holes(0)
            End If
            Centroide2(1)
            I_DIAG.ColZoom = False
            I_DIAG.FullDiagram.Enabled = True
            ' Bar and Rbar are replaced with new single-element arrays.
            Bar = New Drawing2D.GraphicsPath(0) {}
            Rbar = New Object(0) {}
            Me.Close()
            SeccionesPredeterminadas.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, LANG_M(226, 4))
        End Try
    End Sub
    Private Sub CoordenadasDG_KeyDown(sender As Object, e As KeyEventArgs) Handles CoordenadasDG.KeyDown
        Try
            ' Delete clears every selected cell. Enter copies into each selected cell the value at
            ' the last index of SelectedCells.
            For i = 0 To CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                ' DEL KEY
                If e.KeyCode = Keys.Delete Then
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells.Item(i).RowIndex).Cells(CType(sender, DataGridView).SelectedCells.Item(i).ColumnIndex).Value = Nothing
                End If
                ' ENTER KEY
                If e.KeyCode = Keys.Enter Then
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells.Item(i).RowIndex).Cells(CType(sender, DataGridView).SelectedCells.Item(i).ColumnIndex).Value = CType(sender, DataGridView).SelectedCells.Item(CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next
            ' Ctrl+C puts the grid's clipboard content for the selection on the clipboard. Ctrl+V
            ' passes pasting to PasteUnboundRecords.
            If e.Control And e.KeyCode = Keys.C Then
                Dim dataObj As DataObject = sender.GetClipboardContent()
                Clipboard.SetDataObject(dataObj)
                e.Handled = True
            ElseIf e.Control And e.KeyCode = Keys.V Then
                PasteUnboundRecords(sender)
            End If
        Catch ex As Exception
            MsgBox(LANG_M(227, 4), MsgBoxStyle.Critical, LANG_M(226, 4))
        End Try
    End Sub
End Class
