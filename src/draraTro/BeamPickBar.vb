' Lets the user pick one bar from a list and passes the choice back in the shared PickOneBar
' value: its 1-based list position, or 0 when cancelled.
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports Microsoft.VisualBasic.ApplicationServices
Imports Newtonsoft.Json
Partial Public Class BeamPickBar
    Public Sub New()


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Cancelar_Click(sender As System.Object, e As System.EventArgs) Handles Cancelar.Click
        PickOneBar = 0
        Me.Close()

    End Sub
    Private Sub BarsList_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles BarsList.Click
        Try
            PickOneBar = 0
            ' A click that selects nothing gives index -1, so PickOneBar becomes 0, as on cancel,
            ' and the form stays open.
            PickOneBar = CType(sender, ListBox).SelectedIndex + 1
            If CType(sender, ListBox).SelectedIndex = -1 Then
            Else
                Me.Close()
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
