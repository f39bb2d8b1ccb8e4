''' <summary>
''' Edits the note of the current beam or column, chosen by the open main tab: index 5 for beams, 2
''' for columns. On show it loads the existing note and appends a stamp with email and today's date.
''' Aceptar calls the matching change routine before writing the text back.
''' </summary>
Public Class NOTAS

    Private Sub Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Aceptar.Click
        If FormularioPpal.MainTab.SelectedIndex = 5 Then
            ' The beam record is colon-separated, and the note is its fourth field, index 3.
            Dim splitVec() As String = Split(Av_Beams(0, BeamIndex), ":")
            splitVec(3) = Nota.Text
            ' A colon in the note would add a field when the record is split again.
            If InStr(splitVec(3), ":") > 0 Then
                MsgBox("No se permite el caracter ':'", MsgBoxStyle.Critical)
            Else
                Call Cambios_Beam()
                Av_Beams(0, BeamIndex) = ""
                For i As Integer = 0 To UBound(splitVec)
                    Av_Beams(0, BeamIndex) = Av_Beams(0, BeamIndex) & splitVec(i) & ":"
                Next i
                ' Joining puts a colon after every part, so the last one is cut: "a:b:c:old" with
                ' note "new" becomes "a:b:c:new".
                Av_Beams(0, BeamIndex) = Av_Beams(0, BeamIndex).remove(Av_Beams(0, BeamIndex).length - 1)
                Me.Close()
            End If
        ElseIf FormularioPpal.MainTab.SelectedIndex = 2 Then
            Call Cambios_Col()
            Av_Vertical(2, ColumnIndex) = Nota.Text
            Me.Close()
        End If
    End Sub

    Private Sub Volver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    Private Sub NOTAS_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If FormularioPpal.MainTab.SelectedIndex = 5 Then
            Me.Nota.Text = ""
            Dim splitVec() As String = Split(Av_Beams(0, BeamIndex), ":")
            Me.Nota.Text = splitVec(3)
            ' An existing note gets a blank line before the new stamp; an empty one gets only the
            ' stamp.
            If Me.Nota.Text = "" Then Me.Nota.Text = "(" & email & ") " & Now.Date Else Me.Nota.Text = Me.Nota.Text & ControlChars.CrLf & ControlChars.CrLf & "(" & email & ") " & Now.Date
        ElseIf FormularioPpal.MainTab.SelectedIndex = 2 Then
            Me.Nota.Text = ""
            Me.Nota.Text = Av_Vertical(2, ColumnIndex)
            If Me.Nota.Text = "" Then Me.Nota.Text = "(" & email & ") " & Now.Date Else Me.Nota.Text = Me.Nota.Text & ControlChars.CrLf & ControlChars.CrLf & "(" & email & ") " & Now.Date
        Else
            Me.Nota.Text = "Adicionar descripción"
        End If
    End Sub
End Class
