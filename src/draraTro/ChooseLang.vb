''' <summary>
''' Closes only after ComboBox1 holds a non-empty language choice.
''' </summary>
Public Class ChooseLang
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If ComboBox1.Text = "" Then Exit Sub
        Me.Close()

    End Sub
End Class
