''' <summary>
''' Its only behaviour is closing itself when Volver is clicked.
''' </summary>
Public Class ShearData

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Close()
    End Sub

End Class
