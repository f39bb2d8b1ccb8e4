''' <summary>
''' Valor de cada tipología de barras de la sección actual del editor: S10 guarda un valor por
''' tipología separado por ",". BarTypes_Click llena TipologiasCB con las tipologías 1 a n.
''' </summary>
Public Class TipologiasVerticales

    Private Function Valores() As String()
        Return Split(SeccionElementoVertical.S10(SeccionElementoVertical.SeccionesCB2.SelectedIndex), ",")
    End Function

    Private Sub TipologiasVerticales_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If TipologiasCB.Items.Count > 0 Then TipologiasCB.SelectedIndex = 0
    End Sub

    Private Sub TipologiasCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipologiasCB.SelectedIndexChanged
        Dim v() As String = Valores()
        If TipologiasCB.SelectedIndex <= UBound(v) Then ValorTB.Text = v(TipologiasCB.SelectedIndex)
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Dim v() As String = Valores()
        If TipologiasCB.SelectedIndex < 0 Or TipologiasCB.SelectedIndex > UBound(v) Then Exit Sub
        v(TipologiasCB.SelectedIndex) = Trim(ValorTB.Text)
        SeccionElementoVertical.S10(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = Join(v, ",")
        SeccionElementoVertical.Cpanel.Refresh()
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Close()
    End Sub

End Class
