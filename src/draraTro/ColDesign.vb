''' <summary>
''' Coloca refuerzo longitudinal de una tipología en ColRefuerzoColocadoDG, del primer piso al
''' piso Vanofinal, en barras de dos pisos empalmadas con traslapos(barra). Con Impares la
''' primera barra cubre un piso, así los empalmes de tipologías vecinas se alternan. La primera
''' barra lleva gancho de 90 abajo y la última arriba.
''' </summary>
Public Class ColDesign

    Private Sub ColDesign_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BarraUD.Items.Clear()
        For i = 0 To Settings.DG.RowCount - 1
            BarraUD.Items.Add(CStr(Settings.DG.Rows(i).Cells(1).Value))
        Next
    End Sub

    Public Sub Aplicar_Click(sender As Object, e As EventArgs) Handles Aplicar.Click
        If Cantidad.Value = 0 Or BarraUD.SelectedIndex < 0 Then Exit Sub
        GetColCoordinates(ColumnIndex)
        Dim Ultimo As Integer = Math.Min(CInt(Vanofinal.Value), UBound(CoordenadasDeEntrePisos, 1) + 1) - 1
        Dim Barra As Integer = BarraUD.SelectedIndex
        Dim Gancho As Double = Settings.DG.Rows(Barra).Cells(5).Value
        Dim Piso As Integer = 0
        Dim Tramo As Integer = If(Impares.Checked, 1, 2)
        Do While Piso <= Ultimo
            Dim PisoFin As Integer = Math.Min(Piso + Tramo, Ultimo + 1)
            Dim Inicio As Double = CoordenadasDeEntrePisos(Piso, 0)
            Dim Fin As Double
            Dim G1 As String = If(Piso = 0, "90", "0")
            Dim G2 As String = "0"
            If PisoFin > Ultimo Then
                Fin = CoordenadasDeEntrePisos(Ultimo, 1)
                G2 = "90"
            Else
                Fin = CoordenadasDeEntrePisos(PisoFin, 0) + traslapos(Barra)
            End If
            Dim Longitud As Double = Fin - Inicio + If(G1 = "90", Gancho, 0) + If(G2 = "90", Gancho, 0)
            FormularioPpal.ColRefuerzoColocadoDG.Rows.Add(Cantidad.Value, Barra, Math.Round(Longitud, 2) * IDUnitsConv(8),
                                                          Math.Round(Inicio, 2) * IDUnitsConv(0), G1, G2, Tipologia.Value)
            Piso = PisoFin
            Tramo = 2
        Loop
        FormularioPpal.RefreshAllColumns()
    End Sub

End Class
