''' <summary>
''' Lets the user pick several floor levels from the main form's level dropdown, and keeps that
''' choice between openings of the window. On load it builds one checkbox per dropdown entry in
''' Panel1 and restores each from the saved flags; the master checkbox enables or disables them all.
''' Aceptar saves the flags and needs two checked levels when multiple selection is on. Both buttons
''' set RibbonCopiarAlRango from the saved flag.
''' </summary>
Public Class MultiSelectionBeams

    ''' <summary>
    ''' Each column is one level. Row 0 holds the entry text, rows 2 to 5 start at 999 or -999, and
    ''' row 6 holds the level's checkbox.
    ''' </summary>
    Public PisosMultiSeleccion As Object(,) = New Object(6, 0) {}
    Public SeleccionPisoMultiple As Boolean
    ''' <summary>
    ''' Holds one entry per level: 1 if it was checked at the last accepted close, 0 if not. It
    ''' outlives the window, so the next load can restore the boxes.
    ''' </summary>
    Public SeleccionPisoMultiple_Vals(0) As Integer
    Public ParametrosCreacionVigasMultiples(1) As Object


    Private Sub MultiSelectionBeams_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The list is built only when DisBeams has at least three columns in its second
            ' dimension; otherwise the window warns and closes.
            If UBound(DisBeams, 2) > 1 Then
                SeleccionMultipleCB.Checked = SeleccionPisoMultiple
                Dim i As Integer
                Panel1.Controls.Clear()
                ReDim Me.PisosMultiSeleccion(6, 0)
                For Each RibbonBtn As RibbonItem In FormularioPpal.RibbonPisoViga.DropDownItems
                    ' The column grows before the empty-text check, so a skipped entry leaves i
                    ' unchanged and the next entry fills that same column.
                    ReDim Preserve PisosMultiSeleccion(6, i)
                    If RibbonBtn.Text = "" Then Continue For
                    Me.PisosMultiSeleccion(0, i) = RibbonBtn.Text
                    Me.PisosMultiSeleccion(2, i) = 999
                    Me.PisosMultiSeleccion(3, i) = 999
                    Me.PisosMultiSeleccion(4, i) = -999
                    Me.PisosMultiSeleccion(5, i) = -999
                    Me.PisosMultiSeleccion(6, i) = New CheckBox
                    Me.PisosMultiSeleccion(6, i).Text = RibbonBtn.Text
                    Me.PisosMultiSeleccion(6, i).Width = 100
                    ' Boxes stack 21 pixels apart, so the third level (i = 2) sits at y = 42.
                    Me.PisosMultiSeleccion(6, i).Location = New System.Drawing.Point(3, 21 * i)
                    Panel1.Controls.Add(Me.PisosMultiSeleccion(6, i))
                    Me.PisosMultiSeleccion(6, i).enabled = SeleccionMultipleCB.Checked
                    ' Saved flags are applied by position. Levels past the end of the saved array
                    ' keep a new box's unchecked default.
                    If i <= UBound(SeleccionPisoMultiple_Vals) Then
                        If SeleccionPisoMultiple_Vals(i) = 1 Then
                            Me.PisosMultiSeleccion(6, i).checked = True
                            Me.PisosMultiSeleccion(6, i).CheckState = CheckState.Checked
                        Else
                            Me.PisosMultiSeleccion(6, i).checked = False
                            Me.PisosMultiSeleccion(6, i).CheckState = CheckState.Unchecked
                        End If
                    End If
                    i += 1
                Next
            Else : MsgBox("Sin vigas base para trabajar", MsgBoxStyle.Exclamation) : Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SeleccionMultipleCB_CheckedChanged(sender As Object, e As EventArgs) Handles SeleccionMultipleCB.CheckedChanged
        Try
            For i As Integer = 0 To UBound(Me.PisosMultiSeleccion, 2)
                Me.PisosMultiSeleccion(6, i).enabled = SeleccionMultipleCB.Checked
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        ' Leaving without accepting keeps the saved flags and only syncs the copy button to them.
        FormularioPpal.RibbonCopiarAlRango.Enabled = SeleccionPisoMultiple
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Dim i As Integer, conta As Integer = 0, Index As Integer = -1
        ' Keeping the old reference works because the ReDim below makes a new array rather than
        ' changing this one.
        Dim ValsPrevios() As Integer = SeleccionPisoMultiple_Vals, SeleccionPrevia As Boolean = SeleccionPisoMultiple
        Try
            ReDim Me.SeleccionPisoMultiple_Vals(UBound(Me.PisosMultiSeleccion, 2))
            SeleccionPisoMultiple = SeleccionMultipleCB.Checked
            For i = 0 To UBound(Me.PisosMultiSeleccion, 2)
                If Me.PisosMultiSeleccion(6, i).checked = True Then
                    SeleccionPisoMultiple_Vals(i) = 1
                    conta += 1
                    If Index = -1 Then Index = i
                Else
                    SeleccionPisoMultiple_Vals(i) = 0
                End If
            Next
            ' Exit Sub keeps the window open, and the saved state goes back to the last accepted one.
            If conta < 2 And SeleccionMultipleCB.Checked Then MsgBox("Se necesitan 2 niveles mínimo", MsgBoxStyle.Exclamation) : SeleccionPisoMultiple_Vals = ValsPrevios : SeleccionPisoMultiple = SeleccionPrevia : Exit Sub
            If SeleccionPisoMultiple Then
                ' Each checked level is selected in turn. With levels 1, 3 and 4 checked this ends
                ' on 4, and the step below then moves back to 1, the first checked.
                For i = 0 To UBound(SeleccionPisoMultiple_Vals)
                    If SeleccionPisoMultiple_Vals(i) = 1 Then
                        FormularioPpal.RibbonPisoViga.SelectedItem = FormularioPpal.RibbonPisoViga.DropDownItems.Item(i)
                    End If
                Next
                If conta >= 2 And SeleccionMultipleCB.Checked Then
                    FormularioPpal.RibbonPisoViga.SelectedItem = FormularioPpal.RibbonPisoViga.DropDownItems.Item(Index)
                End If
            End If
            FormularioPpal.RibbonCopiarAlRango.Enabled = SeleccionPisoMultiple
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
