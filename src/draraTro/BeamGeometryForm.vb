''' <summary>
''' Edits one column of the main form's beam geometry grid, chosen by CurrentSpan, which the caller
''' must set before showing the form. On Apply, an enabled Base field means a column element, so
''' length, base, height and f'c go to grid rows 0, 1, 2 and 5; otherwise only length goes to row 0.
''' Load adds unit suffixes from IDUnits to the labels.
''' </summary>
Public Class BeamGeometryForm

    Public CurrentSpan As Integer


    Private Sub Cerrar_Click(sender As Object, e As EventArgs) Handles Cerrar.Click
        Close()
    End Sub

    Private Sub Aplicar_Click(sender As Object, e As EventArgs) Handles Aplicar.Click
        Try
            'Columnas
            If Base.Enabled Then
                FormularioPpal.BeamGeomDG.Rows(0).Cells(CurrentSpan).Value = Longitud.Value
                FormularioPpal.BeamGeomDG.Rows(1).Cells(CurrentSpan).Value = Base.Value
                FormularioPpal.BeamGeomDG.Rows(2).Cells(CurrentSpan).Value = Altura.Value
                FormularioPpal.BeamGeomDG.Rows(5).Cells(CurrentSpan).Value = fc.Value
            Else
                'Vigas
                FormularioPpal.BeamGeomDG.Rows(0).Cells(CurrentSpan).Value = Longitud.Value
            End If


            ' The form closes only after every grid write succeeds; if a write throws, the form
            ' stays open and no message is shown.
            Close()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub BeamGeometryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Label1.Text = "Base (" & IDUnits(9) & ")"
        Label2.Text = "Altura (" & IDUnits(9) & ")"
        Label3.Text = "Longitud (" & IDUnits(0) & ")"
        Label4.Text = "F'c (" & IDUnits(5) & ")"
    End Sub
End Class
