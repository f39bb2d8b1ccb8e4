''' <summary>
''' Solicitaciones del elemento vertical actual para una combinación: Av_Vertical(40 a 45) arriba y
''' (47 a 52) abajo (P, V1, V2, T, M1, M2), con un grupo "_" por piso y un valor "," por
''' combinación, como las edita EditarTodasSolicitaciones.
''' </summary>
Public Class SolicitacionesVertical

    Private Sub SolicitacionesVertical_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ComboCB.Items.Clear()
        Dim Pisos() As String = Split(Av_Vertical(40, ColumnIndex), "_")
        For i = 0 To UBound(Split(Pisos(0), ","))
            ComboCB.Items.Add(i + 1)
        Next
        If ComboCB.Items.Count > 0 Then ComboCB.SelectedIndex = 0
    End Sub

    Public Sub ComboCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboCB.SelectedIndexChanged
        DG.Rows.Clear()
        If ComboCB.SelectedIndex < 0 Then Exit Sub
        Dim Niveles() As String = Split(Av_Vertical(4, ColumnIndex), ",")
        Dim Campos() As Integer = {40, 41, 42, 43, 44, 45, 47, 48, 49, 50, 51, 52}
        Dim NPisos As Integer = UBound(Split(Av_Vertical(40, ColumnIndex), "_"))
        For z = NPisos To 0 Step -1
            Dim Fila(12) As Object
            If z <= UBound(Niveles) Then Fila(0) = Niveles(z)
            For c = 0 To 11
                Dim Grupos() As String = Split(Av_Vertical(Campos(c), ColumnIndex), "_")
                If z > UBound(Grupos) Then Continue For
                Dim Valores() As String = Split(Grupos(z), ",")
                If ComboCB.SelectedIndex > UBound(Valores) OrElse Not IsNumeric(Valores(ComboCB.SelectedIndex)) Then Continue For
                ' P, V1 y V2 usan el factor de fuerza (3); T, M1 y M2 el de momento (4).
                Fila(c + 1) = Math.Round(CDbl(Valores(ComboCB.SelectedIndex)) * IDUnitsConv(If(c Mod 6 < 3, 3, 4)), 3)
            Next
            DG.Rows.Add(Fila)
        Next
    End Sub

    Private Sub EditarTodas_Click(sender As Object, e As EventArgs) Handles EditarTodas.Click
        EditarTodasSolicitaciones.ShowDialog()
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Close()
    End Sub

End Class
