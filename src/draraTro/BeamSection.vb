''' <summary>
''' Sección transversal de la viga actual en una abscisa: DrawSection ubica estribo, ganchos y barras
''' en coordenadas (m) desde la esquina inferior izquierda de la sección, y el panel las dibuja.
''' BeamSectionHookCoordinates(0) es 1 si hay estribo cerrado; desde 1 cada gancho es "x1,y1,x2,y2".
''' BeamSectionBarCoordinates desde 1 guarda cada barra como "x,y".
''' </summary>
Public Class BeamSection

    ''' <summary>
    ''' Defaults to no closed stirrup and no hooks, so the panel draws only the outline until
    ''' DrawSection runs.
    ''' </summary>
    Public BeamSectionHookCoordinates() As String = {"0"}
    Public BeamSectionBarCoordinates() As String = {""}
    ''' <summary>
    ''' Both stay zero until DrawSection sets them, and the paint handler draws nothing while either
    ''' is not positive.
    ''' </summary>
    Private AnchoSeccion, AltoSeccion As Double

    Public Sub BeamSection_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SeccionPanel.Refresh()
    End Sub

    ''' <summary>
    ''' Takes the leg count and diameter from the first stirrup row whose range covers X, groups the
    ''' placed bars that reach X by side and layer, and spaces each layer evenly across the width.
    ''' </summary>
    Public Sub DrawSection(X As Double, b As Double, h As Double, Vano As Integer)
        AnchoSeccion = b
        AltoSeccion = h
        Dim r As Double = CDbl(Settings.RecubrimientoVigasTXT.Value)
        ' Kept when no stirrup row covers X; Ramas then stays 0, so no stirrup is drawn.
        Dim dbe As Double = ColumnsModule.SysVar(12)
        Dim Ramas As Integer = 0
        For Each Fila As DataGridViewRow In FormularioPpal.EstribosVigasDG.Rows
            If X >= Fila.Cells(5).Value / IDUnitsConv(0) And X <= Fila.Cells(7).Value / IDUnitsConv(0) Then
                Ramas = Fila.Cells(3).Value
                ' The diameter is recovered from the bar area in Settings.DG column 2 and divided
                ' by 100; an area of 2.85 gives about 0.0190.
                dbe = Math.Sqrt(4 * Settings.DG.Rows(Fila.Cells(1).Value).Cells(2).Value / Math.PI) / 100
                Exit For
            End If
        Next
        Dim Ganchos As New List(Of String) From {If(Ramas >= 2, "1", "0")}
        Dim Barras As New List(Of String) From {""}
        Dim Capas As New Dictionary(Of String, Double())
        For i = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
            With FormularioPpal.RefuerzoColocadoDG.Rows(i)
                If X < .Cells(3).Value / IDUnitsConv(0) Or X > BeamDesign.CoordenadaFinalBarra(.Cells(3).Value / IDUnitsConv(0), .Cells(2).Value / IDUnitsConv(8), .Cells(1).Value, .Cells(4).Value, .Cells(5).Value) Then Continue For
                Dim Clave As String = CStr(.Cells(6).Value) & "|" & Val(.Cells(8).Value)
                Dim db As Double = Math.Sqrt(4 * Settings.DG.Rows(.Cells(1).Value).Cells(2).Value / Math.PI) / 100
                If Not Capas.ContainsKey(Clave) Then Capas(Clave) = {0, 0}
                Capas(Clave)(0) += .Cells(0).Value
                ' Counts are summed, but only the largest diameter is kept, so the thickest bar in
                ' a layer sets where that layer sits.
                Capas(Clave)(1) = Math.Max(Capas(Clave)(1), db)
            End With
        Next
        Dim yInf As Double = r + dbe, ySup As Double = h - r - dbe
        For Each Capa In Capas
            Dim Partes() As String = Split(Capa.Key, "|")
            Dim n As Integer = Capa.Value(0), db As Double = Capa.Value(1)
            ' Desde is the centre of the outer bars. With r 0.04, dbe 0.01, db 0.02 and b 0.30,
            ' three bars land at 0.06, 0.15 and 0.24.
            Dim Desde As Double = r + dbe + db / 2, Ancho As Double = b - 2 * Desde
            Dim y As Double = r + dbe + db / 2 + (CDbl(Partes(1)) - 1) * ColumnsModule.SysVar(13)
            ' Top layers use the same offset, measured down from the top face.
            If Partes(0) = "Superior" Then y = h - y
            For k = 0 To n - 1
                Barras.Add(Math.Round(Desde + If(n = 1, Ancho / 2, Ancho * k / (n - 1)), 4) & "," & Math.Round(y, 4))
            Next
        Next
        ' Ramas interiores: ganchos verticales repartidos entre los extremos del estribo.
        If Ramas = 1 Then Ganchos.Add(Math.Round(b / 2, 4) & "," & Math.Round(yInf, 4) & "," & Math.Round(b / 2, 4) & "," & Math.Round(ySup, 4))
        For k = 1 To Ramas - 2
            ' With Ramas 4, r+dbe 0.05 and b 0.30, the two inner legs fall at about 0.1167 and
            ' 0.1833.
            Dim xg As Double = Math.Round(r + dbe + (b - 2 * (r + dbe)) * k / (Ramas - 1), 4)
            Ganchos.Add(xg & "," & Math.Round(yInf, 4) & "," & xg & "," & Math.Round(ySup, 4))
        Next
        BeamSectionHookCoordinates = Ganchos.ToArray()
        BeamSectionBarCoordinates = Barras.ToArray()
        SeccionPanel.Refresh()
    End Sub

    Private Sub SeccionPanel_Paint(sender As Object, e As PaintEventArgs) Handles SeccionPanel.Paint
        If AnchoSeccion <= 0 Or AltoSeccion <= 0 Then Exit Sub
        ' Fits the section into the panel with a 10 px margin on each side; P flips y because
        ' panel y grows downward.
        Dim Escala As Single = CSng(Math.Min((SeccionPanel.Width - 20) / AnchoSeccion, (SeccionPanel.Height - 20) / AltoSeccion))
        Dim P = Function(x As Double, y As Double) New PointF(CSng(10 + x * Escala), CSng(SeccionPanel.Height - 10 - y * Escala))
        e.Graphics.DrawRectangle(Pens.Black, 10, CSng(SeccionPanel.Height - 10 - AltoSeccion * Escala), CSng(AnchoSeccion * Escala), CSng(AltoSeccion * Escala))
        Dim r As Double = Settings.RecubrimientoVigasTXT.Value
        ' The outline is inset by cover only, and its top-left corner is the point at height
        ' AltoSeccion - r.
        If BeamSectionHookCoordinates(0) = "1" Then e.Graphics.DrawRectangle(Pens.Sienna, P(r, AltoSeccion - r).X, P(r, AltoSeccion - r).Y, CSng((AnchoSeccion - 2 * r) * Escala), CSng((AltoSeccion - 2 * r) * Escala))
        For k = 1 To UBound(BeamSectionHookCoordinates)
            Dim v() As String = Split(BeamSectionHookCoordinates(k), ",")
            e.Graphics.DrawLine(Pens.Sienna, P(v(0), v(1)), P(v(2), v(3)))
        Next
        For k = 1 To UBound(BeamSectionBarCoordinates)
            Dim v() As String = Split(BeamSectionBarCoordinates(k), ",")
            Dim c As PointF = P(v(0), v(1))
            ' Every bar is drawn as a 6 px dot, whatever its diameter.
            e.Graphics.FillEllipse(Brushes.Navy, c.X - 3, c.Y - 3, 6, 6)
        Next
    End Sub

End Class
