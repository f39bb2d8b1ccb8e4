''' <summary>
''' Añade barras a la sección de I_DIAG en arreglo rectangular (barras en el perímetro de un
''' rectángulo de filas x columnas) o circular (Modo = "Circular": barras sobre una
''' circunferencia), girado alrededor de (0,0).
''' </summary>
Public Class Arreglo_barras

    Public Modo As String = "Rectangular"

    Private Sub Arreglo_barras_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        BarraCMB.Items.Clear()
        For k = 0 To Settings.DG.RowCount - 1
            BarraCMB.Items.Add(Settings.DG.Rows(k).Cells(1).Value)
        Next
        If BarraCMB.Items.Count > 0 Then BarraCMB.SelectedIndex = Math.Min(4, BarraCMB.Items.Count - 1)
        Dim Circular As Boolean = (Modo = "Circular")
        Label1.Text = If(Circular, LANG_M(165, 4), LANG_M(167, 4)) & IDUnits(9) & ")"
        Label2.Text = LANG_M(168, 4) & IDUnits(9) & ")"
        Label3.Text = LANG_M(155, 3) & "(" & IDUnits(9) & ")"
        Label4.Text = LANG_M(156, 3) & "(" & IDUnits(9) & ")"
        Label5.Text = If(Circular, LANG_M(166, 4), LANG_M(169, 4))
        Label2.Visible = Not Circular : AlturaTB.Visible = Not Circular
        Label6.Visible = Not Circular : ColumnasUD.Visible = Not Circular
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        If Not IsNumeric(BaseTB.Text) Or Not IsNumeric(AlturaTB.Text) Or Not IsNumeric(CentroXTB.Text) Or Not IsNumeric(CentroYTB.Text) Or Not IsNumeric(RotacionTB.Text) Or BarraCMB.SelectedIndex < 0 Then
            MsgBox(LANG_M(172, 4), MsgBoxStyle.Exclamation, LANG_M(173, 4))
            Exit Sub
        End If
        Dim Area As Double = Settings.DG.Rows(BarraCMB.SelectedIndex).Cells(2).Value * IDUnitsConv(1)
        Dim Base As Double = BaseTB.Text, Altura As Double = AlturaTB.Text, cx As Double = CentroXTB.Text, cy As Double = CentroYTB.Text
        Dim Giro As Double = CDbl(RotacionTB.Text) * Math.PI / 180
        Dim Puntos As New List(Of Double())
        If Modo = "Circular" Then
            ' Circular mode places FilasUD bars evenly on a circle of diameter Base about (cx,
            ' cy), starting at angle 0; four bars with Base 0.4 and centre (0,0) land at (0.2,0),
            ' (0,0.2), (−0.2,0) and (0,−0.2).
            For i = 0 To FilasUD.Value - 1
                Dim t As Double = 2 * Math.PI * i / FilasUD.Value
                Puntos.Add(New Double() {cx + Base / 2 * Math.Cos(t), cy + Base / 2 * Math.Sin(t)})
            Next
        Else
            Dim nc As Integer = ColumnasUD.Value, nf As Integer = FilasUD.Value
            ' Only grid points on the outer rows or columns are kept, so the rectangle's perimeter
            ' gets bars and the inside stays empty; 3 columns by 3 rows give 8 bars, with none in
            ' the middle.
            For i = 0 To nc - 1
                For j = 0 To nf - 1
                    If i = 0 Or i = nc - 1 Or j = 0 Or j = nf - 1 Then Puntos.Add(New Double() {cx - Base / 2 + i * Base / (nc - 1), cy - Altura / 2 + j * Altura / (nf - 1)})
                Next
            Next
        End If
        CambiosDI()
        For Each p In Puntos
            ' The rotation is about the origin, not about (cx, cy), so a non-zero centre also
            ' swings around (0,0); at 90°, the point (1,0) goes to (0,1).
            Dim x As Double = p(0) * Math.Cos(Giro) - p(1) * Math.Sin(Giro), y As Double = p(0) * Math.Sin(Giro) + p(1) * Math.Cos(Giro)
            I_DIAG.RDataGrid.Rows.Add(Math.Round(x, 4), Math.Round(y, 4), Area)
        Next
        ' The diagram refresh runs once, after all rows have been added.
        I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
        Me.Close()
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub
End Class
