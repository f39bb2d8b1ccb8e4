''' <summary>
''' Deformaciones límite y factores de reducción del diagrama de interacción (E1, E2, phi1, phi2,
''' Ec, FcRed, FcExcentricity de Interaction_diagram_code).
''' </summary>
Public Class Strain

    Private Sub Strain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        E1TB.Text = E1
        E2TB.Text = E2
        Phi1TB.Text = phi1
        Phi2TB.Text = phi2
        EcTB.Text = Ec
        FcRedTB.Text = FcRed
        FcExcTB.Text = FcExcentricity
    End Sub

    Private Sub Update_strainRed_Click(sender As Object, e As EventArgs) Handles Update_strainRed.Click
        For Each Caja As TextBox In New TextBox() {E1TB, E2TB, Phi1TB, Phi2TB, EcTB, FcRedTB, FcExcTB}
            If Not IsNumeric(Caja.Text) OrElse CDbl(Caja.Text) <= 0 Then
                MsgBox(LANG_M(94, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
                Exit Sub
            End If
        Next
        If CDbl(E2TB.Text) <= CDbl(E1TB.Text) Then
            MsgBox(LANG_M(94, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        CambiosDI()
        E1 = E1TB.Text
        E2 = E2TB.Text
        phi1 = Phi1TB.Text
        phi2 = Phi2TB.Text
        Ec = EcTB.Text
        FcRed = FcRedTB.Text
        FcExcentricity = FcExcTB.Text
        Me.Close()
    End Sub

    'Valores de ACI 318: transición de 0.002 a 0.005, ɸ 0.65 a 0.90, εcu 0.003, 0.85 f'c y η 0.80
    Public Sub DefaultVal_Click(sender As Object, e As EventArgs) Handles DefaultVal.Click
        E1 = 0.002 : E2 = 0.005 : phi1 = 0.65 : phi2 = 0.9 : Ec = 0.003 : FcRed = 0.85 : FcExcentricity = 0.8
        Strain_Load(Nothing, EventArgs.Empty)
    End Sub

    Private Sub Close_Strain_Click(sender As Object, e As EventArgs) Handles Close_Strain.Click
        Me.Close()
    End Sub
End Class
