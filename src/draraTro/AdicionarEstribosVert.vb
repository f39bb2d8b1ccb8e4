''' <summary>
''' Shows the stirrups of the section selected in SeccionElementoVertical.SeccionesCB2 and lets the
''' user add or delete them. Each section's stirrups live in S13 as one string: stirrups are
''' separated by "_", and each stirrup is a list of comma-separated coordinates. The grid shows
''' these coordinates multiplied by IDUnitsConv(9), and deletion divides them back before rebuilding
''' S13. Adding only raises AddStirrup and hands focus to the section form, where the bars are
''' picked.
''' </summary>
Public Class AdicionarEstribosVert
    Private Sub AdicionarEstribosVert_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try

            DG.Rows.Clear()

            Dim A() As String
            A = Split(SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex), "_")

            ' An empty or Nothing S13 entry splits into a single "" element, which equals Nothing
            ' in VB, so no rows are created.
            If A(0) <> Nothing Then
                Dim i As Integer
                Dim J As Integer
                DG.RowCount = UBound(A) + 1

                For i = 0 To UBound(A)
                    Dim Coord() As String
                    Coord = Split(A(i), ",")
                    Dim CoordString As String = Nothing

                    For J = 0 To UBound(Coord)
                        ' Each stored value is scaled for display; for example, if IDUnitsConv(9)
                        ' is 100, "0.1,0.2" becomes "10,20".
                        CoordString += Coord(J) * IDUnitsConv(9) & ","
                    Next

                    ' Drops the trailing comma left by the loop.
                    CoordString = CoordString.Remove(CoordString.Length - 1)
                    DG.Rows(i).Cells(0).Value = i + 1
                    DG.Rows(i).Cells(1).Value = CoordString
                Next
            End If


        Catch

        End Try
    End Sub

    Private Sub Adicionar_Click(sender As Object, e As EventArgs) Handles Adicionar.Click
        Try


            ' A zero row count compares equal to Nothing, so this blocks stirrups when there are
            ' no longitudinal bars.
            If SeccionElementoVertical.RDataGrid.RowCount = Nothing Then
                MsgBox("No hay refuerzo longitudinal", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If DG.RowCount = 10 Then
                MsgBox("No se permiten más estribos", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            DG.Rows.Add()
            ' After the add, RowCount equals the new row's 1-based number.
            DG.Rows(DG.RowCount - 1).Cells(0).Value = DG.RowCount
            MsgBox("Seleccione las barras que abraza el estribo (en sentido antihorario). Sólo se permiten estribos rectangulares. Presione ESC para cancelar", MsgBoxStyle.Information)

            SeccionElementoVertical.AddStirrup = True
            ' A fresh list collects the bars picked on the section form for this stirrup.
            SeccionElementoVertical.AddStirrupList = New ArrayList

            SeccionElementoVertical.StatusLabel.Text = "Adicionando estribo. Presione ESC para cancelar"
            SeccionElementoVertical.Activate()

        Catch

        End Try
    End Sub

    Private Sub Eliminar_Click(sender As Object, e As EventArgs) Handles Eliminar.Click
        Try


            If DG.RowCount > 0 Then
                DG.Rows.Remove(DG.Rows(DG.CurrentCell.RowIndex))
                ' S13 is rebuilt from the remaining rows, and the rows are renumbered from 1.
                SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = Nothing

                Dim I As Integer
                For I = 0 To DG.RowCount - 1
                    Dim Coord() As String
                    Coord = Split(DG.Rows(I).Cells(1).Value, ",")
                    DG.Rows(I).Cells(0).Value = I + 1
                    Dim CoordString As String = Nothing
                    Dim J As Integer

                    For J = 0 To UBound(Coord)
                        CoordString += Coord(J) / IDUnitsConv(9) & ","
                    Next
                    SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex) + CoordString.Remove(CoordString.Length - 1) + "_"
                Next

                ' With no rows left, S13 stays Nothing and this test is false, so the trailing "_"
                ' is only trimmed when something was appended.
                If SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex) <> "" Then
                    SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex).Remove(SeccionElementoVertical.S13(SeccionElementoVertical.SeccionesCB2.SelectedIndex).Length - 1)
                End If

                ' Redraws the section so the deleted stirrup disappears.
                SeccionElementoVertical.Cpanel.Refresh()
            End If

        Catch

        End Try
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        ' Finds the auxiliary wall section whose index-9 value matches this element's and reloads
        ' its transversal data before closing.
        For i = 0 To UBound(SeccionElementoVertical.AuxiliarWallSections, 2)
            If SeccionElementoVertical.AuxiliarWallSections(9, i) = Av_Vertical(3, ColumnIndex) Then
                SeccionElementoVertical.InitializeTransversalInfo(i)
                Exit For
            End If
        Next

        Me.Close()
    End Sub
End Class
