Partial Module ColumnsModule

    'Notación de cada número de barra en los dibujos (la llena Ganchos_Traslapos)
    Public NotacionRefuerzo(20), NotacionRefuerzo1(20), NotacionRefuerzo2(20) As String

    'Secciones y materiales del modelador de estructura (PlanStructureModule)
    Public SeccionesVertEstructura(11) As String
    Public MaterialesEstructura(10) As String

    ''' <summary>
    ''' Acero longitudinal de la viga Av_Beams(.., Z) en la cara "Superior" o "Inferior" que pasa
    ''' por la abscisa X (m). Los registros de Av_Beams(12, Z) tienen 10 campos: cantidad, barra,
    ''' longitud, inicio, gancho inicial, gancho final, cara, ..., y el campo 9 en 1 para las
    ''' barras que no cuentan a flexión. Una barra cuenta entre su inicio y su final menos los
    ''' ganchos. Devuelve (0) el número de barras y (1) el área en mm².
    ''' </summary>
    Function Index_GetSteel(ByVal X As Double, ByVal Z As Integer, ByVal Cara As String) As Double()
        Dim Res(1) As Double
        Dim Reg() As String = Split(Av_Beams(12, Z), ",")
        If UBound(Reg) < 9 Then Return Res
        For i As Integer = 0 To UBound(Reg) - 9 Step 10
            If Reg(i + 6) <> Cara Or Reg(i + 9) = "1" Then Continue For
            Dim Gancho As Double = 0
            If Reg(i + 4) = "90" Then Gancho += Settings.DG.Rows(CInt(Reg(i + 1))).Cells(5).Value
            If Reg(i + 4) = "180" Then Gancho += Settings.DG.Rows(CInt(Reg(i + 1))).Cells(7).Value
            If Reg(i + 5) = "90" Then Gancho += Settings.DG.Rows(CInt(Reg(i + 1))).Cells(5).Value
            If Reg(i + 5) = "180" Then Gancho += Settings.DG.Rows(CInt(Reg(i + 1))).Cells(7).Value
            Dim Inicio As Double = CDbl(Reg(i + 3))
            If X >= Inicio And X <= Inicio + CDbl(Reg(i + 2)) - Gancho Then
                Res(0) += CDbl(Reg(i))
                Res(1) += CDbl(Reg(i)) * Settings.DG.Rows(CInt(Reg(i + 1))).Cells(2).Value * 100
            End If
        Next
        Return Res
    End Function

End Module
