' Form that takes its BeamMainTab from FormularioPpal when shown.
Partial Class FloatControl
    Inherits System.Windows.Forms.Form

    Private Sub FloatControl_Shown(sender As Object, e As EventArgs)
        ' Reads FormularioPpal's value at the moment this form appears.
        BeamMainTab = FormularioPpal.BeamMainTab
    End Sub

End Class
