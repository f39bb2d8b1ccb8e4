' Collects concrete strength, steel yield stress and elastic modulus in display units and stores
' them internally after dividing by IDUnitsConv(5). On load the form fills in defaults, and
' editing f'c derives β1. Aceptar writes the values into the shared globals, the Mander array and
' the I_DIAG labels, while Avanzado opens DIMateriales modally instead.
Option Strict Off
Public Class DIMateriales_Qck

    Private Sub Volver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    Private Sub Avanzado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Avanzado.Click

        DIMateriales.ShowDialog()
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(ByVal sender As Object, ByVal ev As EventArgs) Handles Aceptar.Click

        Try


            CambiosDI()

            ' The controls hold display units, so dividing by IDUnitsConv(5) gives the internal
            ' value, which the labels below multiply back.
            FC = CDbl(T1.Value) / IDUnitsConv(5)
            Fy = CDbl(T5.Value) / IDUnitsConv(5)
            E = CDbl(T6.Value) / IDUnitsConv(5)

            B1 = CDbl(T1A.Value)


            I_DIAG.ConcreteFC_Label.Text = "F'c = " + CStr(FC * IDUnitsConv(5)) + " " + IDUnits(5)
            I_DIAG.SteelStress_label.Text = "Fy = " + CStr(Fy * IDUnitsConv(5)) + " " + IDUnits(5)
            I_DIAG.Beta1_label.Text = "β1 = " + CStr(B1)
            I_DIAG.E_label.Text = LANG_M(304, 4) + CStr(E * IDUnitsConv(5)) + " " + IDUnits(5)

            Mander(1) = CDbl(T1.Value) / IDUnitsConv(5)
            Mander(2) = T1A.Value
            Mander(6) = CDbl(T5.Value) / IDUnitsConv(5)
            Mander(8) = CDbl(T6.Value) / IDUnitsConv(5)

            Me.Close()
        Catch ex As Exception
            ' If any conversion or assignment fails, the dialog stays open and shows no message.
            Exit Sub
        End Try


    End Sub

    Private Sub T1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles T1.ValueChanged

        ' β1 falls linearly with internal f'c: 35 gives 0.85 - 0.05*7/7 = 0.80, and 56 gives 0.65.
        ' The lines below keep the result between 0.65 and 0.85.
        T1A.Value = 0.85 - 0.05 * ((CDbl(T1.Value) / IDUnitsConv(5)) - 28) / 7
        If CDbl(T1A.Value) > 0.85 Then T1A.Value = 0.85
        If CDbl(T1A.Value) < 0.65 Then T1A.Value = 0.65

    End Sub

    Private Sub DIMateriales_Qck_Load(ByVal sender As Object, ByVal ev As EventArgs) Handles MyBase.Load

        Label1.Text = LANG_M(307, 4) + IDUnits(5) + ")"
        Label3.Text = LANG_M(308, 4) + IDUnits(5) + ")"
        Label4.Text = LANG_M(309, 4) + IDUnits(5) + ")"

        ' A zero means the value was never set, so the defaults 28, 420 and 200000 apply in
        ' internal units.
        If FC = 0 Then FC = 28
        If Fy = 0 Then Fy = 420
        If E = 0 Then E = 200000

        T1.Value = CDbl(FC) * IDUnitsConv(5)
        T5.Value = CDbl(Fy) * IDUnitsConv(5)
        T6.Value = CDbl(E) * IDUnitsConv(5)


    End Sub

End Class
