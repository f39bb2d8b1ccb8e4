''' <summary>
''' Pantalla de presentación (My.Application la muestra al menos 4.8 s antes de Accesovb).
''' </summary>
Public NotInheritable Class SplashScreen

    Private Sub SplashScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Version.Text = "Versión " & My.Application.Info.Version.ToString
    End Sub

End Class
