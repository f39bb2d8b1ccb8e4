''' <summary>
''' Each of the four preset buttons passes its own code, "1" to "4", to the Settings form's
''' DefaultBarDG, calls that form's Aplicar_Click handler directly, then closes this form; Button5
''' only closes it.
''' </summary>
Public Class LibreriaBarras
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Close()
    End Sub

    Private Sub Octavos_Click(sender As Object, e As EventArgs) Handles Octavos.Click
        ' DefaultBarDG is called before Aplicar_Click, so the handler runs after the preset has
        ' been passed.
        My.Forms.Settings.DefaultBarDG("1")
        ' The handler is invoked directly, not by a click, so it gets Nothing as sender and
        ' EventArgs.Empty.
        My.Forms.Settings.Aplicar_Click(Nothing, EventArgs.Empty)
        Close()
    End Sub

    Private Sub Metrico_Click(sender As Object, e As EventArgs) Handles Metrico.Click
        My.Forms.Settings.DefaultBarDG("2")
        My.Forms.Settings.Aplicar_Click(Nothing, EventArgs.Empty)
        Close()
    End Sub

    Private Sub Pulgadas_Click(sender As Object, e As EventArgs) Handles Pulgadas.Click
        My.Forms.Settings.DefaultBarDG("3")
        My.Forms.Settings.Aplicar_Click(Nothing, EventArgs.Empty)
        Close()
    End Sub

    Private Sub Milimetradas_Click(sender As Object, e As EventArgs) Handles Milimetradas.Click
        My.Forms.Settings.DefaultBarDG("4")
        My.Forms.Settings.Aplicar_Click(Nothing, EventArgs.Empty)
        Close()
    End Sub
End Class
