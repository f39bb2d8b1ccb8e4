' A dialog that copies, moves, mirrors or retypes selected bars, each held as a delimited string
' "first<sep>second<sep>type", and then writes the result back. The caller sets ModifyType,
' MainSender, BarsVector and SenderChar before showing it. A SenderChar of ";" sends the result to
' Interaction_diagram_code.Rbar and the I_DIAG grid, and any other separator fills
' SeccionElementoVertical.RDataGrid. Aceptar_Click does the work and closes the dialog on success,
' and it shows any exception in a message box.
Imports System.Windows.Forms

Public Class CopyMoveMirror
    ''' <summary>
    ''' BarsVector(i) marks MainSender(i) as selected, so it needs an entry for every index of the
    ''' original MainSender.
    ''' </summary>
    Public ModifyType, MainSender() As Object, BarsVector() As Boolean, SenderChar As String

    Private Sub Volver_Click(sender As System.Object, e As System.EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(sender As System.Object, e As System.EventArgs) Handles Aceptar.Click
        Try
            If SenderChar = ";" Then Interaction_diagram_code.CambiosDI()

            Dim ArrayLine() As String
            If ModifyType = "CopyBar" Then
                ' The For bound is read once, so copies appended inside the loop are never copied
                ' again or checked against BarsVector.
                For i As Integer = 0 To UBound(MainSender)
                    If BarsVector(i) Then
                        ArrayLine = Split(MainSender(i), SenderChar)
                        For j As Integer = 1 To NumeroCopias.Value
                            ReDim Preserve MainSender(UBound(MainSender) + 1)
                            ' Copy j shifts both coordinates by j times the offset divided by
                            ' IDUnitsConv(9). For example, dx=10, a factor of 100 and j=2 add 0.2.
                            ' The string + number adds numerically, and & then joins the fields.
                            MainSender(UBound(MainSender)) = ArrayLine(0) + (DxCopy.Value / Interaction_diagram_code.IDUnitsConv(9) * j) & SenderChar & ArrayLine(1) + (DyCopy.Value / Interaction_diagram_code.IDUnitsConv(9) * j) & SenderChar & ArrayLine(2)
                        Next
                    End If
                Next

            ElseIf ModifyType = "MoveBar" Then
                For i As Integer = 0 To UBound(MainSender)
                    If BarsVector(i) Then
                        ArrayLine = Split(MainSender(i), SenderChar)
                        ' Moves the bar in place by the same offset that the first copy would get.
                        MainSender(i) = ArrayLine(0) + (DxCopy.Value / Interaction_diagram_code.IDUnitsConv(9) * 1) & SenderChar & ArrayLine(1) + (DyCopy.Value / Interaction_diagram_code.IDUnitsConv(9) * 1) & SenderChar & ArrayLine(2)
                    End If
                Next

            ElseIf ModifyType = "MoverPuntosSeleccionado" Then
                ' Running the editor's Shown handler first loads CoordenadasDG, so the selected
                ' rows exist before they are shifted.
                EditarCoordenadasDI.EditarCoordenadasDI_Shown(Nothing, System.EventArgs.Empty)
                For i As Integer = 0 To UBound(Interaction_diagram_code.SidesInfo)
                    If I_DIAG.SelectedEdge(i, 0) = True Then
                        ' SelectedEdge index i matches grid row i-1.
                        EditarCoordenadasDI.CoordenadasDG.Rows(i - 1).Cells(1).Value += DxCopy.Value / Interaction_diagram_code.IDUnitsConv(9) * 1
                        EditarCoordenadasDI.CoordenadasDG.Rows(i - 1).Cells(2).Value += DyCopy.Value / Interaction_diagram_code.IDUnitsConv(9) * 1
                    End If
                Next
                ' Committing through the editor's Aceptar_Click applies the shifted coordinates.
                ' Replacing SelectedEdge afterwards drops the selection.
                EditarCoordenadasDI.Aceptar_Click(Nothing, System.EventArgs.Empty)
                I_DIAG.SelectedEdge = New Object(UBound(Interaction_diagram_code.SidesInfo), 1) {}

            ElseIf ModifyType = "MirrorBar" Then
                For i As Integer = 0 To UBound(MainSender)
                    If BarsVector(i) Then
                        ArrayLine = Split(MainSender(i), SenderChar)
                        If XmirrorRadioButton.Checked = True Then
                            ReDim Preserve MainSender(UBound(MainSender) + 1)
                            ' Appends a mirrored copy, y' = 2m - y, and keeps the original. For
                            ' example, m=5 and y=3 give 7.
                            MainSender(UBound(MainSender)) = ArrayLine(0) & SenderChar & (2 * MirrorX.Value / Interaction_diagram_code.IDUnitsConv(9) - ArrayLine(1)) & SenderChar & ArrayLine(2)
                        Else
                            ReDim Preserve MainSender(UBound(MainSender) + 1)
                            ' Same reflection applied to the first field, using MirrorY.
                            MainSender(UBound(MainSender)) = (2 * MirrorY.Value / Interaction_diagram_code.IDUnitsConv(9) - ArrayLine(0)) & SenderChar & ArrayLine(1) & SenderChar & ArrayLine(2)
                        End If
                    End If
                Next

            ElseIf ModifyType = "TypeBar" Then
                For i As Integer = 0 To UBound(MainSender)
                    If BarsVector(i) Then
                        ArrayLine = Split(MainSender(i), SenderChar)
                        ' Keeps both coordinates and overwrites only the type field.
                        MainSender(i) = ArrayLine(0) & SenderChar & ArrayLine(1) & SenderChar & Tipologia.Text
                    End If
                Next
            End If

            If SenderChar = ";" Then 'Diagram.Interaction
                ' The point-move path edits the grid, not MainSender, so Rbar is left unchanged.
                If ModifyType <> "MoverPuntosSeleccionado" Then Interaction_diagram_code.Rbar = MainSender
                I_DIAG.UpdateDataGridR()
            Else 'Section.Vertical
                SeccionElementoVertical.RDataGrid.RowCount = UBound(MainSender) + 1
                For i As Integer = 0 To UBound(MainSender)
                    ' This branch always splits on ",", whatever SenderChar is.
                    ArrayLine = Split(MainSender(i), ",")
                    SeccionElementoVertical.RDataGrid.Rows(i).Cells(0).Value = ArrayLine(0)
                    SeccionElementoVertical.RDataGrid.Rows(i).Cells(1).Value = ArrayLine(1)
                    SeccionElementoVertical.RDataGrid.Rows(i).Cells(2).Value = ArrayLine(2)
                Next
            End If

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CopyMoveMirror_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        If SenderChar = "," Then
            Label2.Text = Interaction_diagram_code.LANG_M(423, 4)
        Else
            ' The label shows the unit from IDUnits(1), and the offset and mirror labels show
            ' IDUnits(9).
            Label2.Text = Interaction_diagram_code.LANG_M(424, 4) + "(" + Interaction_diagram_code.IDUnits(1) + ")"
        End If
        Label4.Text = "dx (" + Interaction_diagram_code.IDUnits(9) & ")"
        Label1.Text = "dy (" + Interaction_diagram_code.IDUnits(9) & ")"

        Label6.Text = Interaction_diagram_code.LANG_M(425, 4) + Interaction_diagram_code.IDUnits(9) & ")"
        Label7.Text = Interaction_diagram_code.LANG_M(426, 4) + Interaction_diagram_code.IDUnits(9) & ")"
    End Sub
End Class
