''' <summary>
''' Ejes de la sección actual del editor de secciones: primer grupo ";" de S46, con entradas
''' "tipo,etiqueta,distancia" separadas por ":". Tipo 1 es un eje horizontal y otro valor uno
''' vertical (CotasExternas los dibuja).
''' </summary>
Public Class CotasEjesCol

    Private Sub CotasEjesCol_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        DG.Rows.Clear()
        Dim Grupos() As String = Split(SeccionElementoVertical.S46(SeccionElementoVertical.SeccionesCB2.SelectedIndex), ";")
        If Grupos(0) = "" Then Exit Sub
        For Each Eje As String In Split(Grupos(0), ":")
            Dim t() As String = Split(Eje, ",")
            If UBound(t) < 2 Then Continue For
            ' Each entry "tipo,etiqueta,distancia" becomes one row; for example "1,A,2.5" shows as
            ' Horizontal, A, 2.5. Entries with fewer than three fields are skipped.
            DG.Rows.Add(If(t(0) = "1", "Horizontal", "Vertical"), t(1), t(2))
        Next
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Dim Ejes As String = ""
        For i = 0 To DG.RowCount - 1
            If DG.Rows(i).IsNewRow Then Continue For
            If Not IsNumeric(DG.Rows(i).Cells(2).Value) Then Continue For
            ' Rows whose distance is not numeric are dropped, and any type other than "Horizontal"
            ' is saved as "0".
            Ejes &= If(DG.Rows(i).Cells(0).Value = "Horizontal", "1", "0") & "," & DG.Rows(i).Cells(1).Value & "," & CDbl(DG.Rows(i).Cells(2).Value) & ":"
        Next
        If Ejes <> "" Then Ejes = Ejes.Remove(Ejes.Length - 1)
        Dim Idx As Integer = SeccionElementoVertical.SeccionesCB2.SelectedIndex
        Dim Grupos() As String = Split(SeccionElementoVertical.S46(Idx), ";")
        ' Pads to three groups so the rewrite keeps the ";" layout; an empty S46 entry becomes
        ' "Ejes;;". Only group 0 is replaced.
        If UBound(Grupos) < 2 Then ReDim Preserve Grupos(2)
        Grupos(0) = Ejes
        SeccionElementoVertical.S46(Idx) = Join(Grupos, ";")
        ' For columns, every section's S46 entry is joined with "-" into row 46 of Av_Vertical.
        If SeccionElementoVertical.ParentForm = "Columnas" Then Av_Vertical(46, ColumnIndex) = Join(SeccionElementoVertical.S46, "-")
        Close()
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Close()
    End Sub

End Class
