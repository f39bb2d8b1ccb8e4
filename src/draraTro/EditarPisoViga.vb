''' <summary>
''' Moves beams to another floor: on load it lists the floor names from the main form's floor
''' dropdown, and on accept it relabels matching beams and then runs the main form's floor-change
''' handler.
''' </summary>
Public Class EditarPisoViga
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Cancelar.Click
        Me.Close()
    End Sub

    Private Sub EditarPisoViga_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ListaPisos.Items.Clear()

        ' With no floors there is nothing to choose, so the dialog closes straight away.
        If FormularioPpal.RibbonPisoViga.DropDownItems.Count = 0 Then
            MsgBox("Sin pisos", MsgBoxStyle.Exclamation)
            Me.Close()
        Else
            For i = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
                Me.ListaPisos.Items.Add(FormularioPpal.RibbonPisoViga.DropDownItems(i).Text)
            Next
        End If
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        If Me.ListaPisos.Text = "" Then
            MsgBox("Seleccione un piso", MsgBoxStyle.Exclamation)
        Else
            ' A beam is relabelled only if row 32 holds a selection number from 1 to
            ' BeamSelectionOrder and row 2 matches the floor shown in the ribbon. If
            ' BeamSelectionOrder is 0, nothing changes.
            For i = 1 To BeamSelectionOrder
                For j = 0 To UBound(DisBeams, 2)
                    If DisBeams(32, j) = i And DisBeams(2, j) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                        DisBeams(2, j) = Me.ListaPisos.Text
                    End If
                Next
            Next
            ' The handler is called directly, with the ribbon dropdown as sender, so the main form
            ' redraws for the new floor labels.
            FormularioPpal.CambioDeViga_Piso(FormularioPpal.RibbonPisoViga, EventArgs.Empty)
            Me.Close()
        End If

    End Sub
End Class
