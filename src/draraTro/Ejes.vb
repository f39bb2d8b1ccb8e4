''' <summary>
''' Edita los ejes del proyecto: AxisX y AxisY guardan "nombre,coordenada" de cada eje, y CrearViga
''' los usa para asignar ejes a los apoyos de una viga nueva.
''' </summary>
Public Class Ejes

    Private Sub Ejes_Load(sender As Object, e As EventArgs) Handles Me.Load
        Llenar(EjesXDG, AxisX)
        Llenar(EjesYDG, AxisY)
    End Sub

    Private Sub Llenar(DG As DataGridView, Lista As ArrayList)
        DG.Rows.Clear()
        For Each Eje As String In Lista
            Dim v() As String = Split(Eje, ",")
            DG.Rows.Add(v(0), If(UBound(v) > 0, v(1), ""))
        Next
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Guardar(EjesXDG, AxisX)
        Guardar(EjesYDG, AxisY)
    End Sub

    ' Solo se guardan filas con nombre sin comas y coordenada numérica.
    Private Sub Guardar(DG As DataGridView, Lista As ArrayList)
        Lista.Clear()
        For Each Fila As DataGridViewRow In DG.Rows
            If Fila.IsNewRow Then Continue For
            Dim Nombre As String = CStr(Fila.Cells(0).Value)
            If Nombre = "" Or InStr(Nombre, ",") > 0 Or Not IsNumeric(Fila.Cells(1).Value) Then Continue For
            Lista.Add(Nombre & "," & CDbl(Fila.Cells(1).Value))
        Next
    End Sub

End Class
