''' <summary>
''' Lets the user tie a beam to the X axes, the Y axes or none, and stores the choice in EjeViga as
''' "Ninguno", "EjeX" or "EjeY". ValidarEjes enables each axis option only while AxisX or AxisY
''' holds entries. It runs on load and again after the Ejes dialog returns.
''' </summary>
Public Class NombrarViga

    Public EjeViga As String

    Private Sub Ejes_Click(sender As Object, e As EventArgs) Handles Ejes1.Click
        Ejes.ShowDialog()
        ValidarEjes()
    End Sub

    Private Sub NombrarViga_Load(sender As Object, e As EventArgs) Handles Me.Load
        EjeViga = "Ninguno"
        ValidarEjes()
        Ninguno.Checked = True

    End Sub

    Public Sub ValidarEjes()
        If AxisX.Count > 0 Then
            EjesX.Enabled = True
        Else
            EjesX.Enabled = False
        End If
        If AxisY.Count > 0 Then
            EjesY.Enabled = True
        Else
            EjesY.Enabled = False
        End If
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click

        ' If none of the three options is checked, EjeViga keeps its earlier value, and this
        ' handler does not close the form.
        If Ninguno.Checked Then
            EjeViga = "Ninguno"
        Else
            If EjesX.Checked = True Then
                EjeViga = "EjeX"
            ElseIf EjesY.Checked = True Then
                EjeViga = "EjeY"
            End If
        End If

    End Sub

End Class
