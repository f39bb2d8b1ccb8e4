' Checks wall shear for each anchorage segment of the current column and fills a results grid,
' then shows the grid. It also computes required steel per spacing from a shear demand, and
' exports the current column or column group as a DXF file. VerificarCortanteMuro takes packed
' strings from Av_Vertical for ColumnIndex and reduces each segment's combination values to a peak
' positive and negative demand. It derives the section from the matching wall type, computes
' required ratios and capacities, and writes one grid row and one summary line per segment.
' PrintColumn resets the shared DXF buffers and counters, builds header, blocks and entities in
' that order, assembles them and saves the result.
Imports System.IO

Partial Module ColumnsModule

    Sub VerificarCortanteMuro()
        ' Splitting on "_" gives one entry per segment, indexed by a below; each entry is later
        ' split on commas into one numeric value per combination, parsed with CDbl.
        Dim CombosCortanteMuro() As String = Split(Av_Vertical(41, ColumnIndex), "_") 'ID combinaciones con cortante positivo muro
        Dim CombosCortanteNegMuro() As String = Split(Av_Vertical(42, ColumnIndex), "_") 'ID combinaciones con cortante negativo muro
        Dim CombosAxialMuro() As String = Split(Av_Vertical(48, ColumnIndex), "_") 'ID combinaciones con axial positivo muro
        Dim CombosAxialNegMuro() As String = Split(Av_Vertical(49, ColumnIndex), "_") 'ID combinaciones con axial negativo muro
        Dim anclajeMuro() As String = Split(Av_Vertical(4, ColumnIndex), ",") 'Anclaje muro
        Dim separacionMuro() As String = Split(Av_Vertical(8, ColumnIndex), ",") 'Separacion muro
        Dim SeparacionDelTipoMuro() As String = Split(Av_Vertical(9, ColumnIndex), "-") 'Separacion de cada tipo de muro
        Dim SeccionDelTipoMuro() As String = Split(Av_Vertical(14, ColumnIndex), "-") 'Seccion de cada tipo de muro
        Dim fprimaMuro() As String = Split(Av_Vertical(7, ColumnIndex), ",") 'Resistencia muro
        Dim SeccionMuroStr() As String
        Dim index As Integer
        ' The upper bound is one less than anclajeMuro's, and the loop stops at the same bound, so
        ' the last comma-separated anchorage entry is not processed; "M1,M2," splits into three
        ' items, these arrays get two slots and a runs 0 to 1.
        Dim CortanteActuanteMuro() As Double = New Double((UBound(anclajeMuro, 1) - 1)) {}
        Dim CortanteActuanteNegMuro() As Double = New Double((UBound(anclajeMuro, 1) - 1)) {}
        Dim AreaMuro As Double
        Dim LMuroMETROS As Double
        Dim EspMuroMETROS As Double
        Dim alturaPisos As Double
        Dim ColumnaLigada As Double
        ' Starts at -1 so the first Rows.Add followed by the increment addresses row 0.
        Dim cont As Integer = -1
        Dim IndiceCombosMuroFlexocortante As Integer
        Dim IndiceCombosMuroCargaAxial As Integer
        Dim Combosd() As String
        Dim Combose() As String


        Dim phi As Double
        ' phi2TB is the default strength factor; phi1TB replaces it when CB_DMI is checked.
        phi = My.Forms.Settings.phi2TB.Value
        If My.Forms.Settings.CB_DMI.Checked = True Then phi = My.Forms.Settings.phi1TB.Value
        ' Clearing first keeps the row index cont aligned with the rows added in this run.
        My.Forms.WallShearData.ResultsDGTop.Rows.Clear()

        Try
            For a = 0 To UBound(anclajeMuro, 1) - 1
                ' Reset per segment, so each index refers only to the current segment's lists.
                IndiceCombosMuroFlexocortante = 0
                IndiceCombosMuroCargaAxial = 0
                Combosd = Split(CombosCortanteMuro(a), ",")
                For i = 0 To UBound(Combosd, 1)
                    ' Combinations flagged 1 in UnusedCombo_Muro count as zero; the modulo wraps
                    ' the position, so with four flags the value at i = 5 uses flag 1.
                    If My.Forms.EQ_Select.UnusedCombo_Muro(i Mod (UBound(My.Forms.EQ_Select.UnusedCombo_Muro) + 1)) = 1 Then Combosd(i) = 0
                    ' Keeps the largest absolute value and its position; the strict comparison
                    ' keeps the first of equal values, and if every value is zero the index stays
                    ' 0.
                    If Math.Abs(CDbl(Combosd(i))) > CortanteActuanteMuro(a) Then
                        CortanteActuanteMuro(a) = Math.Abs(CDbl(Combosd(i)))
                        IndiceCombosMuroFlexocortante = i
                    End If
                Next i
                ' The axial list is compared against the same running maximum, so
                ' CortanteActuanteMuro(a) ends as the largest magnitude over both lists, and the
                ' index is a position in whichever list supplied it.
                Combosd = Split(CombosAxialMuro(a), ",")
                For i = 0 To UBound(Combosd, 1)
                    If My.Forms.EQ_Select.UnusedCombo_Muro(i Mod (UBound(My.Forms.EQ_Select.UnusedCombo_Muro) + 1)) = 1 Then Combosd(i) = 0
                    If Math.Abs(CDbl(Combosd(i))) > CortanteActuanteMuro(a) Then
                        CortanteActuanteMuro(a) = Math.Abs(CDbl(Combosd(i)))
                        IndiceCombosMuroFlexocortante = i
                    End If
                Next i
                ' The negative lists go through the same zeroing and maximum search, into
                ' CortanteActuanteNegMuro and IndiceCombosMuroCargaAxial.
                Combose = Split(CombosCortanteNegMuro(a), ",")
                For i = 0 To UBound(Combose, 1)
                    If My.Forms.EQ_Select.UnusedCombo_Muro(i Mod (UBound(My.Forms.EQ_Select.UnusedCombo_Muro) + 1)) = 1 Then Combose(i) = 0
                    If Math.Abs(CDbl(Combose(i))) > CortanteActuanteNegMuro(a) Then
                        CortanteActuanteNegMuro(a) = Math.Abs(CDbl(Combose(i)))
                        IndiceCombosMuroCargaAxial = i
                    End If
                Next i
                Combose = Split(CombosAxialNegMuro(a), ",")
                For i = 0 To UBound(Combose, 1)
                    If My.Forms.EQ_Select.UnusedCombo_Muro(i Mod (UBound(My.Forms.EQ_Select.UnusedCombo_Muro) + 1)) = 1 Then Combose(i) = 0
                    If Math.Abs(CDbl(Combose(i))) > CortanteActuanteNegMuro(a) Then
                        CortanteActuanteNegMuro(a) = Math.Abs(CDbl(Combose(i)))
                        IndiceCombosMuroCargaAxial = i
                    End If
                Next i

                ' Takes the first wall type whose spacing text equals this segment's spacing; if
                ' none matches, index keeps its previous value.
                For i = 0 To UBound(SeparacionDelTipoMuro, 1)
                    If SeparacionDelTipoMuro(i) = separacionMuro(a) Then
                        index = i
                        Exit For
                    End If
                Next i
                ' The section must be written as two dimensions joined by "x"; any other shape
                ' ends the routine before the dialog is shown, leaving rows already added in the
                ' grid.
                SeccionMuroStr = Split(SeccionDelTipoMuro(index), "x")
                If UBound(SeccionMuroStr) <> 1 Then
                    MsgBox("La sección debe ser rectangular", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' The division by 100 below treats the dimensions as centimetres, so this product
                ' is in square millimetres; "20x300" gives 600000.
                AreaMuro = SeccionMuroStr(0) * SeccionMuroStr(1) * 100

                ' The longer dimension is always taken as the length and the shorter as the
                ' thickness, whatever order they are written in.
                If CDbl(SeccionMuroStr(0)) > CDbl(SeccionMuroStr(1)) Then
                    LMuroMETROS = SeccionMuroStr(0) / 100
                    EspMuroMETROS = SeccionMuroStr(1) / 100
                Else
                    LMuroMETROS = SeccionMuroStr(1) / 100
                    EspMuroMETROS = SeccionMuroStr(0) / 100
                End If
                ' The height is read from the last row of CoordenadasDeEntrePisos, so every
                ' segment uses the same value.
                alturaPisos = CoordenadasDeEntrePisos(UBound(CoordenadasDeEntrePisos, 1), 1)

                ' The coefficient is 0.25 up to a height-to-length ratio of 1.5 and 0.17 from 2
                ' upward, interpolated linearly between them; ratio 1.75 gives -0.16*1.75+0.49 =
                ' 0.21.
                If (alturaPisos / LMuroMETROS) <= 1.5 Then
                    ColumnaLigada = 0.25
                ElseIf (alturaPisos / LMuroMETROS) >= 2 Then
                    ColumnaLigada = 0.17
                Else
                    ColumnaLigada = -0.16 * alturaPisos / LMuroMETROS + 0.49
                End If
                Dim cuantiaBase As Double
                ' Upper limit on the required ratio used for the status; with coefficient 0.25,
                ' f'c 28 and Fy 420 it is 0.41*5.29/420 ≈ 0.00517.
                cuantiaBase = (0.66 - ColumnaLigada) * (fprimaMuro(a)) ^ (0.5) / My.Forms.Settings.FyTB.Value
                Dim ColRevisar As Double
                ' -99 means no placed bar covers either height checked below.
                ColRevisar = -99
                Dim ChequeoAlturas As Double
                Dim DGMuroLigadoQuery As Double
                Dim DGMuroLigadoQuery2 As Double

                ' Tests both heights stored for this segment, columns 0 and 3 of its
                ' CoordenadasDeEntrePisos row.
                For alturaCol = 0 To 1
                    If alturaCol = 0 Then
                        ChequeoAlturas = CoordenadasDeEntrePisos(a, 0)
                    Else
                        ChequeoAlturas = CoordenadasDeEntrePisos(a, 3)
                    End If

                    ' A placed bar covers a height from its start (cell 3) to start plus length
                    ' (cell 2), after unit conversion and minus the cell-5 value of its DG row for
                    ' each end marked "90"; the largest bar index (cell 1) covering either height
                    ' is kept.
                    For Colocados = 0 To My.Forms.FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                        If My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(4).Value = "90" Then
                            DGMuroLigadoQuery = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(1).Value).Cells(5).Value
                        Else
                            DGMuroLigadoQuery = 0
                        End If

                        If My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(5).Value = "90" Then
                            DGMuroLigadoQuery2 = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(1).Value).Cells(5).Value
                        Else
                            DGMuroLigadoQuery2 = 0
                        End If
                        If ChequeoAlturas >= (My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(3).Value / IDUnitsConv(0)) And ChequeoAlturas <= (My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(3).Value / IDUnitsConv(0)) + (My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(2).Value / IDUnitsConv(8)) - DGMuroLigadoQuery - DGMuroLigadoQuery2 Then
                            If My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(1).Value > ColRevisar Then
                                ColRevisar = My.Forms.FormularioPpal.ColRefuerzoColocadoDG.Rows(Colocados).Cells(1).Value
                            End If
                        End If
                    Next
                Next
                ' Converts the bar's area in DG column 2 to an equivalent diameter, sqrt(4A/π)
                ' rounded to two places; an area of 1.99 gives 1.59. With no bar found, -99 stays
                ' and falls in the 1.59-or-less case below.
                If ColRevisar <> -99 Then ColRevisar = Math.Round(((4 * My.Forms.Settings.DG.Rows(ColRevisar).Cells(2).Value) / (Math.PI)) ^ (0.5), 2)

                Dim CoeficienteAciero As Double
                Dim CoeficienteAciero2 As Double
                Dim cuantia As Double
                Dim cuantiaMinimaMuro As Double
                Dim cuantiapendiente As Double = 0
                Dim CortantePMuro As Double
                Dim CortantePMuroNeg As Double
                Dim QueryCombosIn As Integer
                Dim QueryCombosOut As Integer

                ' The larger of the two peak demands governs the in-plane check; on a tie the
                ' negative branch is used.
                If CortanteActuanteMuro(a) > CortanteActuanteNegMuro(a) Then
                    'Revisión positivo
                    CoeficienteAciero = (CortanteActuanteMuro(a) * 10000 / (phi * AreaMuro * My.Forms.Settings.FyTB.Value)) - ((ColumnaLigada * (fprimaMuro(a)) ^ (0.5)) / My.Forms.Settings.FyTB.Value)
                    ' The other direction's demand is checked with the 0.17 coefficient against
                    ' length times thickness in millimetres.
                    CoeficienteAciero2 = (CortanteActuanteNegMuro(a) * 10000 / (phi * LMuroMETROS * 1000 * EspMuroMETROS * 1000 * My.Forms.Settings.FyTB.Value)) - ((0.17 * (fprimaMuro(a)) ^ (0.5)) / My.Forms.Settings.FyTB.Value)

                    ' Below 0.083*sqrt(f'c)*A/10000 the lower ratios apply, and the minimum
                    ' depends on whether the bar diameter exceeds 1.59.
                    If CortanteActuanteMuro(a) < (0.083 * AreaMuro * (fprimaMuro(a)) ^ (0.5) / 10000) Then
                        cuantia = 0.002
                        If ColRevisar <= 1.59 Then
                            cuantiaMinimaMuro = 0.0012
                        Else
                            cuantiaMinimaMuro = 0.0015
                        End If
                    Else
                        cuantia = 0.0025
                        cuantiaMinimaMuro = 0.0025
                        ' cuantiapendiente is reset to 0 for each segment by its declaration; with
                        ' ratio 1.5 and a required 0.004 it is 0.0025+0.5*1.0*0.0015 = 0.00325,
                        ' raising the minimum above 0.0025.
                        If CoeficienteAciero > 0.0025 Then cuantiapendiente = 0.0025 + 0.5 * (2.5 - (alturaPisos / LMuroMETROS)) * (CoeficienteAciero - 0.0025)
                        If cuantiapendiente > cuantiaMinimaMuro Then cuantiaMinimaMuro = cuantiapendiente
                    End If

                    ' Records the governing and secondary demands and their combination positions
                    ' for the grid and summary.
                    CortantePMuro = CortanteActuanteMuro(a)
                    CortantePMuroNeg = CortanteActuanteNegMuro(a)
                    QueryCombosIn = IndiceCombosMuroFlexocortante
                    QueryCombosOut = IndiceCombosMuroCargaAxial
                Else
                    ' Mirror of the branch above, with the negative demand governing.
                    CoeficienteAciero = (CortanteActuanteNegMuro(a) * 10000 / (phi * AreaMuro * My.Forms.Settings.FyTB.Value)) - ((ColumnaLigada * (fprimaMuro(a)) ^ (0.5)) / My.Forms.Settings.FyTB.Value)
                    CoeficienteAciero2 = (CortanteActuanteMuro(a) * 10000 / (phi * LMuroMETROS * 1000 * EspMuroMETROS * 1000 * My.Forms.Settings.FyTB.Value)) - ((0.17 * (fprimaMuro(a)) ^ (0.5)) / My.Forms.Settings.FyTB.Value)

                    If CortanteActuanteNegMuro(a) < (0.083 * AreaMuro * (fprimaMuro(a)) ^ (0.5) / 10000) Then
                        cuantia = 0.002
                        If ColRevisar <= 1.59 Then
                            cuantiaMinimaMuro = 0.0012
                        Else
                            cuantiaMinimaMuro = 0.0015
                        End If
                    Else
                        cuantia = 0.0025
                        cuantiaMinimaMuro = 0.0025
                        If CoeficienteAciero > 0.0025 Then cuantiapendiente = 0.0025 + 0.5 * (2.5 - (alturaPisos / LMuroMETROS)) * (CoeficienteAciero - 0.0025)

                        If cuantiapendiente > cuantiaMinimaMuro Then cuantiaMinimaMuro = cuantiapendiente
                    End If

                    CortantePMuro = CortanteActuanteNegMuro(a)
                    CortantePMuroNeg = CortanteActuanteMuro(a)
                    QueryCombosIn = IndiceCombosMuroCargaAxial
                    QueryCombosOut = IndiceCombosMuroFlexocortante
                End If

                ' The in-plane ratio is floored at the base ratio and the secondary ratio at zero.
                If CoeficienteAciero < cuantia Then CoeficienteAciero = cuantia
                If CoeficienteAciero2 < 0 Then CoeficienteAciero2 = 0
                ' For height-to-length ratios up to 2 the minimum ratio is raised to the in-plane
                ' ratio.
                If alturaPisos / LMuroMETROS <= 2 Then
                    If cuantiaMinimaMuro < CoeficienteAciero Then cuantiaMinimaMuro = CoeficienteAciero
                End If

                My.Forms.WallShearData.ResultsDGTop.Rows.Add()
                cont = cont + 1
                Dim estado As String = "OK"
                ' Compared after flooring, so a floored ratio above cuantiaBase also marks the
                ' section insufficient.
                If CoeficienteAciero > cuantiaBase Then estado = "Sección insuficiente"

                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(0).Value = anclajeMuro(a)
                ' In-plane capacity is phi*A*(coefficient*sqrt(f'c) + ratio*Fy)/10000, rounded
                ' before the unit factor IDUnitsConv(3) is applied.
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(1).Value = Math.Round(((phi * AreaMuro * ((ColumnaLigada * (fprimaMuro(a)) ^ (0.5)) + (CoeficienteAciero * My.Forms.Settings.FyTB.Value))) / 10000), 2) * IDUnitsConv(3)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(2).Value = Math.Round((phi * ((0.17 * (fprimaMuro(a)) ^ (0.5)) * LMuroMETROS * 1000 * EspMuroMETROS * 1000 + CoeficienteAciero2 * (My.Forms.Settings.FyTB.Value) * LMuroMETROS * 1000 * EspMuroMETROS * 1000) / 10000), 2) * IDUnitsConv(3)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(3).Value = phi
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(4).Value = CortantePMuro * IDUnitsConv(3)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(5).Value = CortantePMuroNeg * IDUnitsConv(3)
                ' Cell 6 is 2 when thickness plus 0.02 plus cover reaches 0.25, or when the demand
                ' exceeds 0.17*sqrt(f'c)*A/10000; otherwise it is 1.
                If EspMuroMETROS + 0.02 + My.Forms.Settings.RecubrimientoMurosTXT.Value >= 0.25 Then
                    My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(6).Value = 2
                Else
                    If CortantePMuro > (0.17 * (fprimaMuro(a)) ^ (0.5) * AreaMuro) / 10000 Then
                        My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(6).Value = 2
                    Else
                        My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(6).Value = 1
                    End If
                End If
                If CortantePMuro > (0.17 * (fprimaMuro(a)) ^ (0.5) * AreaMuro) / 10000 Then
                    My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(7).Value = "Si"
                Else
                    My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(7).Value = "No"
                End If
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(8).Value = Math.Round(CoeficienteAciero, 4)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(9).Value = Math.Round(CoeficienteAciero2, 4)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(10).Value = Math.Round(cuantiaMinimaMuro, 4)
                ' Demand-over-capacity ratios are rounded to one decimal and summed; 50/100 and
                ' 80/100 give 0.5+0.8 = 1.3.
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(11).Value = Math.Round(My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(4).Value / My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(1).Value, 1)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(12).Value = Math.Round(My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(5).Value / My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(2).Value, 1)
                My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(13).Value = My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(11).Value + My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(12).Value

                ' Only replaces "OK", so an insufficient section keeps that status.
                If My.Forms.WallShearData.ResultsDGTop.Rows(cont).Cells(13).Value > 1.5 And estado = "OK" Then estado = "Interacción de corte > 1.5!"
                My.Forms.WallShearData.Resumen.Items.Add(anclajeMuro(a) & " revisado. Combinaciones: In-P: " & QueryCombosIn & " Out-P: " & QueryCombosOut & " Estado: " & estado)

            Next a
            ' Shown once after all segments; any exception in the loop goes to the generic message
            ' and the dialog is not shown.
            My.Forms.WallShearData.ShowDialog()
        Catch ex As Exception
            MsgBox("No se pudo completar la operación", MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Computes ((Vu/phi)-Vc)/(Fy*d) rounded to two places, floored at Asmin; Vu 100, phi 0.75, Vc
    ''' 80, Fy 420, d 0.5 gives 53.33/210 ≈ 0.25, and with Asmin 0.3 the result is 0.3.
    ''' </summary>
    Function DisenoCortante(Vu As Double, Vc As Double, Fy As Double, d As Double, phi As Double, Asmin As Double)
        Dim s As Double
        s = Math.Round(((Vu / phi) - Vc) / (Fy * d), 2)
        If s < 0 Or s < Asmin Then s = Asmin
        Return s
    End Function
    Public Sub PrintColumn()
        ' With no current column name nothing is built or saved.
        If My.Forms.FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation, "Sin datos")
            Exit Sub
        End If

        Dim namecol As String = My.Forms.FormularioPpal.RibbonColActual.TextBoxText
        namecol = "COLUMNA " & namecol & " (ES 1)"
        ' Reset so an answer from an earlier export is not kept when no group is set.
        GroupDraw = Nothing
        If My.Forms.FormularioPpal.RibbonGrupoColActual.TextBoxText <> "" Then
            ' Yes titles the drawing with the group, No keeps the single-column title, Cancel
            ' exports nothing.
            GroupDraw = MsgBox("¿Desea dibujar el grupo de columnas?", vbYesNoCancel, "Tipo de dibujo")
            Dim GroupColumnHolder As String()
            GroupColumnHolder = Split(My.Forms.FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
            ' Counts comma-separated names; "C1,C2,C3" gives 3 and the title ends "(SON 3)".
            Dim GroupCount As Integer = UBound(GroupColumnHolder, 1) + 1
            If GroupDraw = vbYes Then
                namecol = My.Forms.FormularioPpal.RibbonGrupoColActual.TextBoxText
                If namecol = "" Then namecol = My.Forms.FormularioPpal.RibbonColActual.TextBoxText
                If GroupCount = 1 Then
                    namecol = "COLUMNAS " & namecol & " (ES 1)"
                Else
                    namecol = "COLUMNAS " & namecol & " (SON " & GroupCount & ")"
                End If


            ElseIf GroupDraw = vbCancel Then
                Exit Sub
            End If
        End If

        ' Buffers and counters are shared, so they are cleared and the ids restarted at 400 and
        ' 100 before each export.
        WallsToDraw.Clear()
        DxfHT.Clear()
        DxfBlocks.Clear()
        DxfEntities.Clear()
        DXFfile.Clear()
        DXFid = 400
        DXFBlockId = 100
        XfinalSeccion = 0

        ' The header and block sections are written first, then DrawVerticalBoxAndBeams fills the
        ' entities, which are closed before DXF_close joins the three texts.
        DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
        DxfBlocks.AppendText(DXF.Blocks)

        DrawVerticalBoxAndBeams(0, namecol)

        DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)

        DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))

        Dim saveFileDialog1 As New SaveFileDialog
        saveFileDialog1.DefaultExt = "*.dxf"
        saveFileDialog1.Filter = "dxf Files|*.dxf"
        Try
            ' Writes the assembled lines and opens the file in the built-in viewer when
            ' BarrasAColorCB is unchecked, otherwise with the program associated with its
            ' extension.
            If saveFileDialog1.ShowDialog = DialogResult.OK And saveFileDialog1.FileName.Length > 0 Then
                System.IO.File.WriteAllLines(saveFileDialog1.FileName, DXFfile.Lines)
                If My.Forms.Settings.BarrasAColorCB.Checked = False Then
                    Dim Formulario As New DraftingDemo.Form1
                    Formulario.Show()
                    Formulario.OpenFromCL(saveFileDialog1.FileName)
                Else
                    System.Diagnostics.Process.Start(Path.GetFullPath(saveFileDialog1.FileName))
                End If

                ' Logs the full path of the written file to the console.
                My.Forms.FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(saveFileDialog1.FileName) & vbNewLine)

            End If
        Catch ex As Exception
            ' Write or open failures are reported with the exception's message instead of ending
            ' the export silently.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
End Module
