''' <summary>
''' Ajuste automático de empalmes del refuerzo longitudinal de la viga actual (comando "beamsplice"
''' de la consola).
''' </summary>
Module BeamAutoReinf

    ''' <summary>
    ''' Rehace los traslapos entre barras consecutivas de la misma cara y renglón de
    ''' RefuerzoColocadoDG. La longitud es la de desarrollo de la barra mayor (Settings.DG columna 3
    ''' a tracción si Tipo es "3", columna 4 a compresión si es "4") por el factor de clase y, en la
    ''' cara superior, por el factor de barra alta. El traslapo se centra en el vano del empalme
    ''' ("Centro") o se pega a 5 cm de su cara derecha o izquierda ("Derecha", "Izquierda").
    ''' </summary>
    Public Sub FixBeamsSplice(Ubicacion As String, Tipo As String, FactorClase As Double, FactorBarraAlta As Double)
        If BeamIndex < 0 Then Exit Sub
        Dim DG As DataGridView = FormularioPpal.RefuerzoColocadoDG
        GetBeamSpans()
        Cambios_Beam()
        Dim Filas = From i In Enumerable.Range(0, DG.RowCount) Where Not DG.Rows(i).IsNewRow
                    Group By Cara = CStr(DG.Rows(i).Cells(6).Value), Renglon = Val(DG.Rows(i).Cells(7).Value) Into Grupo = Group
        For Each g In Filas
            Dim Orden = g.Grupo.OrderBy(Function(i) CDbl(DG.Rows(i).Cells(3).Value)).ToList()
            For k = 0 To Orden.Count - 2
                Dim A As DataGridViewRow = DG.Rows(Orden(k)), B As DataGridViewRow = DG.Rows(Orden(k + 1))
                Dim FinA As Double = BeamDesign.CoordenadaFinalBarra(A.Cells(3).Value / IDUnitsConv(0), A.Cells(2).Value / IDUnitsConv(8), A.Cells(1).Value, A.Cells(4).Value, A.Cells(5).Value)
                Dim FinB As Double = BeamDesign.CoordenadaFinalBarra(B.Cells(3).Value / IDUnitsConv(0), B.Cells(2).Value / IDUnitsConv(8), B.Cells(1).Value, B.Cells(4).Value, B.Cells(5).Value)
                Dim Barra As Integer = Math.Max(CInt(A.Cells(1).Value), CInt(B.Cells(1).Value))
                Dim Ls As Double = Settings.DG.Rows(Barra).Cells(If(Tipo = "4", 4, 3)).Value * FactorClase * If(g.Cara = "Superior", FactorBarraAlta, 1)
                Dim Junta As Double = (FinA + B.Cells(3).Value / IDUnitsConv(0)) / 2
                Dim Centro As Double = Junta
                For v = 0 To UBound(BeamSpans, 1)
                    Dim Xi As Double = BeamSpans(v, 1), Xf As Double = BeamSpans(v, 1) + BeamSpans(v, 2)
                    If Junta >= Xi - 0.5 And Junta <= Xf + 0.5 Then
                        Centro = If(Ubicacion = "Derecha", Xf - 0.05 - Ls / 2, If(Ubicacion = "Izquierda", Xi + 0.05 + Ls / 2, (Xi + Xf) / 2))
                        Exit For
                    End If
                Next
                ' A termina en Centro + Ls/2 conservando su inicio; B empieza en Centro - Ls/2 conservando su fin.
                A.Cells(2).Value = Math.Round((A.Cells(2).Value / IDUnitsConv(8) + Centro + Ls / 2 - FinA) * IDUnitsConv(8), 3)
                Dim NuevoInicioB As Double = Centro - Ls / 2
                B.Cells(2).Value = Math.Round((B.Cells(2).Value / IDUnitsConv(8) + B.Cells(3).Value / IDUnitsConv(0) - NuevoInicioB) * IDUnitsConv(8), 3)
                B.Cells(3).Value = Math.Round(NuevoInicioB * IDUnitsConv(0), 3)
            Next
        Next
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

End Module
