' Checks the shear reinforcement of the current column level by level and writes the results to a
' grid, a summary list, the console and back into Av_Vertical. VerificarCortante reads
' comma-separated shear demands per combination from Av_Vertical. It runs GetInteraction twice per
' level to fill the four value arrays, then picks a design shear for each combination according to
' which of CB_DMI, CB_DMO or CB_DES is checked, and asks DisenoCortante for a steel area. The
' largest area per direction and level is appended to two strings that are stored back in
' Av_Vertical before ShearData is shown modally. GetInteraction must run before each level's
' combination loop, because that loop reads the MMxv1 and MMyv1 values the calls leave behind.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports DXFLibrary
Imports System.Windows.Forms.DataVisualization.Charting
Imports Color = System.Drawing.Color

Partial Module ColumnsModule


    ''' <summary>
    ''' Runs the whole check in one pass and handles its own errors in the Catch at the end. It
    ''' needs at least five comma-separated entries in the first level's demand string. It reads one
    ''' '_'-separated segment of each demand string for every pair of rows in ColGeomDG.
    ''' </summary>
    Sub VerificarCortante()
        Try
            Dim Vc As Double
            Dim Lu As Double
            Dim Fc As Double
            Dim Vn1() As String
            Dim Vn2() As String
            Dim DI_InX1 As Double
            Dim DI_InX2 As Double
            Dim DI_OutY1 As Double
            Dim DI_OutY2 As Double
            Dim DI_Lvl_X As Double
            Dim DI_Lvl_Y As Double
            Dim Vmax1 As Double
            Dim Vmax2 As Double
            Dim Av1 As Double
            Dim Av2 As Double
            Dim R1 As Double
            Dim R2 As Double

            ' Holds the factor reported for the governing combination of each direction: index 0
            ' for direction 1 and index 1 for direction 2. It is reset to phi1 at the start of
            ' every level.
            Dim phi_c() As Double
            ReDim phi_c(1)
            Dim N_Row As Long
            N_Row = 0
            Dim E1 As Double
            Dim E2 As Double
            Dim DI_Code As String
            Dim Pts1_C As String
            Dim Pts2_C As String

            ' The same ribbon text test picks the source entries here (48/49 or 59/60) and the
            ' target entries at the end (38/39 or 56/57), so the two choices stay paired.
            If FormularioPpal.RibbonGrupoColActual.TextBoxText = "" Then
                ' Each string holds one segment per level, separated by '_', and each segment
                ' holds one value per combination, separated by ','.
                Vn1 = Split(Av_Vertical(48, ColumnIndex), "_")
                Vn2 = Split(Av_Vertical(49, ColumnIndex), "_")
            Else
                Vn1 = Split(Av_Vertical(59, ColumnIndex), "_")
                Vn2 = Split(Av_Vertical(60, ColumnIndex), "_")
            End If
            Dim vu1_ValAx() As String = Split(Vn1(0), ",")
            ' cycles_qty is the highest combination index, one less than the count; for example
            ' '1,2,3,4,5' gives 4, the smallest value that passes the next check.
            Dim cycles_qty As Integer = UBound(vu1_ValAx)
            ' Too few combinations stops the check before the grid is cleared or anything is
            ' computed.
            If cycles_qty < 4 Then
                MsgBox("No hay combinaciones suficientes", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' vu1_ValAx is reused for a different string; only its entry count is kept, as comsS,
            ' to size the second dimension of the four arrays below.
            vu1_ValAx = Split(Av_Vertical(4, ColumnIndex), ",")
            Dim Levels_Qty As Integer
            Dim comsS As Integer = UBound(vu1_ValAx) + 1
            ' The grid and summary list are cleared once, before all levels, so rows from every
            ' level accumulate in them.
            ShearData.ResultsDGTop.Rows.Clear()
            ShearData.Resumen.Items.Clear()

            ' Column 0 of each array holds a flag per combination, and column Cyc holds the values
            ' of the Cyc-th level processed.
            Dim Vux(cycles_qty, comsS) As Double  'Matriz para cortantes Mny de combinaciones no sísmicas
            Dim Vuy(cycles_qty, comsS) As Double  'Matriz para cortantes Mnx de combinaciones no sísmicas
            Dim Muy(cycles_qty, comsS) As Double  'Matriz para cortantes Muy de combinaciones no sísmicas
            Dim Mux(cycles_qty, comsS) As Double  'Matriz para cortantes Mux de combinaciones no sísmicas

            ' cyc_qty counts how many complete passes over NonSeismicCases_Col the combination
            ' list makes; Cyc is the position within the current pass.
            Dim cyc_qty As Integer = 0
            Dim Cyc As Integer = 0

            ' Column 0 gets NonSeismicCases_Col repeated end to end. For example, with 10 entries
            ' in that list and 20 combinations (cycles_qty = 19), the list wraps after combination
            ' 9 and again after 19, so cyc_qty ends at 2.
            For I_802 As Integer = 0 To cycles_qty

                Vux(I_802, 0) = EQ_Select.NonSeismicCases_Col(Cyc) 'Combinaciones no sísmicas
                Vuy(I_802, 0) = EQ_Select.NonSeismicCases_Col(Cyc)
                Muy(I_802, 0) = EQ_Select.NonSeismicCases_Col(Cyc)
                Mux(I_802, 0) = EQ_Select.NonSeismicCases_Col(Cyc)

                Cyc += 1
                If Cyc > UBound(EQ_Select.NonSeismicCases_Col) Then
                    Cyc = 0
                    cyc_qty += 1
                End If

            Next

            ' With fewer combinations than entries in NonSeismicCases_Col the list never wraps.
            ' Forcing 1 avoids a division by zero below and makes Levels_Qty equal to the
            ' combination count.
            If cyc_qty = 0 Then
                cyc_qty = 1
            End If

            ' Levels_Qty is the number of combinations in each pass: 20 / 2 = 10 in the example
            ' above. The Double quotient is rounded on assignment to Integer when the count does
            ' not divide evenly.
            Levels_Qty = (cycles_qty + 1) / cyc_qty


            ' Lvl is declared outside the level loop, so label numbering continues from one
            ' level's rows into the next instead of restarting at 1.
            Dim Lvl As Integer = 1

            PlasticSh = True

            ' Cyc is now reused as the 1-based level counter: it selects the array column and, as
            ' Cyc - 1, the segment of Vn1 and Vn2.
            Cyc = 1
            ' Rows are visited from the bottom in steps of two, so each level occupies a pair of
            ' grid rows: IND_CI supplies the geometry values and IND_CI + 1 the name shown in the
            ' results. The strings built at the end therefore list levels in this bottom-up order.
            For IND_CI = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2
                ' Every tracker is reset so that the maxima and the governing combination reported
                ' for a level come only from that level's combinations.
                DI_InX1 = 0
                DI_InX2 = 0
                DI_Lvl_X = 0
                DI_Lvl_Y = 0
                Vmax1 = 0
                Vmax2 = 0
                Av1 = 0
                Av2 = 0
                DI_OutY1 = 0
                DI_OutY2 = 0

                ' DI_Code is overwritten by any warning found during the combination loop. The
                ' final 'no combination dominates' messages apply only if it is still exactly
                ' "OK".
                DI_Code = "OK"
                phi_c(0) = Settings.phi1TB.Value
                phi_c(1) = Settings.phi1TB.Value

                '---Check for Interaction Diagram---


                FormularioPpal.ColGeomDG.CurrentCell = FormularioPpal.ColGeomDG.Rows(IND_CI).Cells(0)
                ' Lu and Fc are divided by IDUnitsConv factors to reach the internal units; grid
                ' values are multiplied back by the matching factors for display.
                Lu = FormularioPpal.ColGeomDG.Rows(IND_CI).Cells(1).Value / IDUnitsConv(0)
                Fc = FormularioPpal.ColGeomDG.Rows(IND_CI).Cells(2).Value / IDUnitsConv(5)

                ' The diagram form is closed and DC_Check raised before each call; a False
                ' DC_Check afterwards means the call failed, and the check stops.
                ReDim MMC(3)
                I_DIAG.Close()
                DC_Check = True
                GetInteraction(IND_CI, 0, False, 0, False, 0) 'Crear diagrama de Interacción, d2
                If Not DC_Check Then Exit Sub 'El Catch de GetInteraction lo apaga (I_DIAG se negó)
                ' A DCglobal above 1.05 after the diagram abandons the shear check, clears the
                ' design flags and reports that sections lack flexural reinforcement or capacity.
                If DCglobal > 1.05 Then
                    PlasticSh = False
                    Designing = False
                    DC_Check = False
                    MsgBox("No se puede proceder. Existen tramos sin refuerzo a flexión o con sección insuficiente", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                '----Decision Capacities for non-seismic combinations for major axis 3----

                For I2_802 As Integer = 0 To cycles_qty

                    ' The first diagram run fills column Cyc of Vux and Vuy from MMxv1 and MMyv1,
                    ' one entry per combination.
                    Vux(I2_802, Cyc) = MMxv1(I2_802, 0)
                    Vuy(I2_802, Cyc) = MMyv1(I2_802, 0)
                Next

                '-----------------------------------------------------------------------------------

                I_DIAG.Close()
                DC_Check = True
                GetInteraction(IND_CI, 1, False, 0, False, 0) 'Crear diagrama de Interacción, d2
                If DCglobal > 1.05 Then
                    PlasticSh = False
                    Designing = False
                    DC_Check = False
                    MsgBox("No se puede proceder. Existen tramos sin refuerzo a flexión o con sección insuficiente", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                '----Decision Capacities for non-seismic combinations for major axis 2----

                For I2_802 As Integer = 0 To cycles_qty

                    ' The second run, with second argument 1, refills MMxv1 and MMyv1 for Muy and
                    ' Mux. Both pairs feed CorteXY columns 9 and 10.
                    Muy(I2_802, Cyc) = MMxv1(I2_802, 0)
                    Mux(I2_802, Cyc) = MMyv1(I2_802, 0)
                Next

                '---Check for Interaction Diagram---
                '-----------------------------------------------------------------------------------

                If Math.Pow(Fc, 0.5) * 0.062 > 0.35 Then
                    ' Vc is 0.062·sqrt(Fc) with a floor of 0.35. For Fc = 28 the root is 5.29 and
                    ' 0.062 × 5.29 = 0.328, so 0.35 applies; for Fc = 49 it gives 0.062 × 7 =
                    ' 0.434.
                    Vc = 0.062 * Math.Pow(Fc, 0.5)
                Else
                    Vc = 0.35
                End If

                Dim SS As Decimal
                SS = Settings.FyTB.Value
                ' E1 and E2 are the last argument of every DisenoCortante call for their
                ' direction. After the loop, a level whose largest area equals them exactly is
                ' reported as having no dominant combination. For example, Vc = 0.35, H = 0.5 and
                ' Fy = 420 give E1 = round(0.35 × 500 / 420, 2) = 0.42.
                E2 = Math.Round(Vc * (B * 1000) / Settings.FyTB.Value, 2)
                E1 = Math.Round(Vc * (H * 1000) / Settings.FyTB.Value, 2)

                ' CorteX and CorteY hold this level's demands for the two directions, one entry
                ' per combination.
                Dim CorteX() As String = Split(Vn1(Cyc - 1), ",")
                Dim CorteY() As String = Split(Vn2(Cyc - 1), ",")

                ' Index runs from 1 to Levels_Qty and Index1 counts completed passes, so together
                ' they locate the block of Levels_Qty combinations that IdxCombo belongs to.
                Dim Index, Index1 As Integer
                Index = 0
                Index1 = 0

                ' CorteXY columns: 0 to 3 hold the two selected block entries in each direction,
                ' times 10; 4 and 5 their combination per direction; 6 a value from
                ' DI_VC_S_Results; 7 and 8 the absolute demands; 9 and 10 the diagram sums over
                ' Lu; 11 and 12 the amplified demands.
                Dim CorteXY(UBound(CorteX), 12) As Double
                Dim SS1 As Integer = 0
                Dim SScheck As String = ""

                For IdxCombo = 0 To UBound(CorteX)
                    ' SS1 walks UnusedCombo_Col in step with the combinations and wraps to 0 past
                    ' its end, so a shorter list repeats over the combination list.
                    If SS1 > UBound(EQ_Select.UnusedCombo_Col) Then
                        SS1 = 0
                    End If

                    DI_InX1 = 0
                    DI_InX2 = 0
                    Av1 = 0
                    Av2 = 0
                    R1 = 0
                    R2 = 0

                    Index += 1
                    If Index > Levels_Qty Then
                        Index1 += 1
                        Index = 1
                    End If

                    ' Ax and Ay are fixed offsets from SeismicSpecial_Col, shifted into the
                    ' current block. With Levels_Qty = 10 and SeismicSpecial_Col(3) = 6,
                    ' combinations 0 to 9 read entry 6 and combinations 10 to 19 read entry 16.
                    Dim Ax As Integer = EQ_Select.SeismicSpecial_Col(3) + Levels_Qty * Index1
                    Dim Ay As Integer = EQ_Select.SeismicSpecial_Col(4) + Levels_Qty * Index1

                    CorteXY(IdxCombo, 0) = CorteX(Ax) * 10
                    CorteXY(IdxCombo, 1) = CorteX(Ay) * 10
                    CorteXY(IdxCombo, 2) = CorteY(Ax) * 10
                    CorteXY(IdxCombo, 3) = CorteY(Ay) * 10

                    ' When BidireccionalEff is 0, the two entries are combined as a weighted sum
                    ' of absolute values using BidireccionalEffValues(1) and (2). Any other value
                    ' uses the square root of the sum of squares; for example, 3 and 4 give 5.
                    If EQ_Select.BidireccionalEff = 0 Then
                        CorteXY(IdxCombo, 4) = (Math.Abs(CorteXY(IdxCombo, 0)) * EQ_Select.BidireccionalEffValues(1) + Math.Abs(CorteXY(IdxCombo, 1)) * EQ_Select.BidireccionalEffValues(2)) 'A CorteX
                        CorteXY(IdxCombo, 5) = (Math.Abs(CorteXY(IdxCombo, 2)) * EQ_Select.BidireccionalEffValues(1) + Math.Abs(CorteXY(IdxCombo, 3)) * EQ_Select.BidireccionalEffValues(2)) 'A CorteY
                    Else
                        CorteXY(IdxCombo, 4) = Math.Pow((Math.Pow(CorteXY(IdxCombo, 0), 2) + Math.Pow(CorteXY(IdxCombo, 1), 2)), 0.5) 'A CorteX
                        CorteXY(IdxCombo, 5) = Math.Pow((Math.Pow(CorteXY(IdxCombo, 2), 2) + Math.Pow(CorteXY(IdxCombo, 3), 2)), 0.5) 'A CorteY
                    End If

                    ' The row index is IdxCombo + 1, so DI_VC_S_Results is read from row 1 onward.
                    ' This value is the fixed term of every resistance R computed below.
                    CorteXY(IdxCombo, 6) = DI_VC_S_Results(IdxCombo + 1, 2) / IDUnitsConv(3)

                    CorteXY(IdxCombo, 7) = Math.Abs(CDbl(CorteX(IdxCombo)))
                    CorteXY(IdxCombo, 8) = Math.Abs(CDbl(CorteY(IdxCombo)))

                    ' The two values copied from the diagram runs for this combination are added
                    ' and divided by Lu, pairing Mux with Vuy and Muy with Vux.
                    CorteXY(IdxCombo, 9) = Math.Round((Mux(IdxCombo, Cyc) + Vuy(IdxCombo, Cyc)) / Lu, 2)
                    CorteXY(IdxCombo, 10) = Math.Round((Muy(IdxCombo, Cyc) + Vux(IdxCombo, Cyc)) / Lu, 2)
                    ' The demand is raised by the column 4 value times (OverStrenghtUD - 1). A
                    ' demand of 10, a column 4 of 8 and OverStrenghtUD = 3 give 10 + 8 × 2 = 26.
                    CorteXY(IdxCombo, 11) = Math.Abs(CDbl(CorteX(IdxCombo))) + Math.Abs(CorteXY(IdxCombo, 4)) * (Settings.OverStrenghtUD.Value - 1)
                    CorteXY(IdxCombo, 12) = Math.Abs(CDbl(CorteY(IdxCombo))) + Math.Abs(CorteXY(IdxCombo, 5)) * (Settings.OverStrenghtUD.Value - 1)


                    ' Combinations flagged 1 in UnusedCombo_Col get zero in every column used for
                    ' design, so they never set a maximum; their grid cells become N/A further
                    ' down.
                    If EQ_Select.UnusedCombo_Col(SS1) = 1 Then
                        CorteXY(IdxCombo, 7) = 0
                        CorteXY(IdxCombo, 8) = 0
                        CorteXY(IdxCombo, 9) = 0
                        CorteXY(IdxCombo, 10) = 0
                        CorteXY(IdxCombo, 11) = 0
                        CorteXY(IdxCombo, 12) = 0
                    End If


                    ' The grid was cleared only once, so each new row is addressed by the running
                    ' N_Row index, which keeps counting across levels.
                    ShearData.ResultsDGTop.Rows.Add()
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(0).Value = FormularioPpal.ColGeomDG.Rows(IND_CI + 1).Cells(0).Value

                    ' When the non-seismic list wraps more than once, the label shows the position
                    ' within the pass followed by the combination number in brackets; otherwise it
                    ' shows only the number.
                    If cyc_qty > 1 Then
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(1).Value = CStr(Lvl) & "(" & CStr(IdxCombo + 1) & ")"
                        Lvl += 1
                        If Lvl > Levels_Qty Then
                            Lvl = 1
                        End If
                    Else
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(1).Value = IdxCombo + 1
                    End If

                    ' Values are multiplied by IDUnitsConv(3) for display only; CorteXY stays in
                    ' internal units for the calculations.
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(2).Value = CorteXY(IdxCombo, 6) * IDUnitsConv(3)

                    ShearData.ResultsDGTop.Rows(N_Row).Cells(5).Value = CorteXY(IdxCombo, 9) * IDUnitsConv(3)
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(6).Value = CorteXY(IdxCombo, 10) * IDUnitsConv(3)

                    ' Cells 7 and 8 start as phi1, and only the DMO branch may replace them with
                    ' phi2. Cells 15 and 16 later read these cells back as the factor.
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value = Settings.phi1TB.Value
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value = Settings.phi1TB.Value

                    ShearData.ResultsDGTop.Rows(N_Row).Cells(9).Value = Math.Round(CorteXY(IdxCombo, 11), 2) * IDUnitsConv(3)
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(10).Value = Math.Round(CorteXY(IdxCombo, 12), 2) * IDUnitsConv(3)
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(11).Value = Math.Round(CorteXY(IdxCombo, 7), 2) * IDUnitsConv(3)
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(12).Value = Math.Round(CorteXY(IdxCombo, 8), 2) * IDUnitsConv(3)

                    '----Decision Capacities for seismic combinations----


                    If Vux(IdxCombo, 0) = 1 Or Settings.CB_DMI.Checked = True Then
                        ' Column 0 of Vux holds the NonSeismicCases_Col flag, so a flag of 1 or a
                        ' checked CB_DMI designs for the plain demand of columns 7 and 8 and marks
                        ' the capacity-derived cells N/A. A seismic combination with none of the
                        ' three boxes checked runs no branch, and Av and R keep the 0 set at the
                        ' start of the iteration.
                        CorteXY(IdxCombo, 9) = 0
                        CorteXY(IdxCombo, 10) = 0
                        CorteXY(IdxCombo, 11) = 0
                        CorteXY(IdxCombo, 12) = 0
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(5).Value = "N/A"
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(6).Value = "N/A"
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(9).Value = "N/A"
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(10).Value = "N/A"

                        DI_InX1 = CorteXY(IdxCombo, 7)
                        DI_InX2 = CorteXY(IdxCombo, 8)
                        ' Demands and the column 6 value are multiplied by 10000, and the
                        ' dimension less cover and 0.02 by 1000, before DisenoCortante. Direction
                        ' 1 uses B with E1, and direction 2 uses H with E2.
                        Av1 = DisenoCortante(DI_InX1 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (B - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E1)
                        Av2 = DisenoCortante(DI_InX2 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (H - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E2)
                        ' R adds the steel term Av·Fy·(dimension - cover - 0.02)/10 to column 6
                        ' and is shown as the resistance in cells 3 and 4.
                        R1 = CorteXY(IdxCombo, 6) + Av1 * Settings.FyTB.Value * (B - Settings.RecubrimientoTXT.Value - 0.02) / 10
                        R2 = CorteXY(IdxCombo, 6) + Av2 * Settings.FyTB.Value * (H - Settings.RecubrimientoTXT.Value - 0.02) / 10

                        ' Strictly greater keeps the first combination on ties. DI_Lvl_X is the
                        ' 1-based combination number shown in the summary.
                        If Av1 > DI_OutY1 Then
                            DI_OutY1 = Av1
                            phi_c(0) = Settings.phi1TB.Value
                            DI_Lvl_X = IdxCombo + 1
                            Vmax1 = DI_InX1
                        End If
                        If Av2 > DI_OutY2 Then
                            DI_OutY2 = Av2
                            phi_c(1) = Settings.phi1TB.Value
                            DI_Lvl_Y = IdxCombo + 1
                            Vmax2 = DI_InX2
                        End If

                        ShearData.ResultsDGTop.Rows(N_Row).Cells(3).Value = R1 * IDUnitsConv(3)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(4).Value = R2 * IDUnitsConv(3)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(13).Value = Av1 * 10 * IDUnitsConv(1) / IDUnitsConv(0)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(14).Value = Av2 * 10 * IDUnitsConv(1) / IDUnitsConv(0)

                    ElseIf Settings.CB_DMO.Checked = True Then

                        ' The design shear here is the smaller of the column 9 value and the
                        ' amplified demand, but never below the plain demand. A demand of 12 with
                        ' column 9 = 40 and column 11 = 26 gives min(40, 26) = 26, which stays
                        ' above 12.
                        If CorteXY(IdxCombo, 9) < CorteXY(IdxCombo, 11) Then
                            DI_InX1 = CorteXY(IdxCombo, 9)
                        Else
                            DI_InX1 = CorteXY(IdxCombo, 11)
                        End If

                        If CorteXY(IdxCombo, 10) < CorteXY(IdxCombo, 12) Then
                            DI_InX2 = CorteXY(IdxCombo, 10)
                        Else
                            DI_InX2 = CorteXY(IdxCombo, 12)
                        End If

                        If DI_InX1 < CorteXY(IdxCombo, 7) Then
                            DI_InX1 = CorteXY(IdxCombo, 7)
                        End If

                        If DI_InX2 < CorteXY(IdxCombo, 8) Then
                            DI_InX2 = CorteXY(IdxCombo, 8)
                        End If

                        Av1 = DisenoCortante(DI_InX1 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (B - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E1)
                        Av2 = DisenoCortante(DI_InX2 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (H - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E2)
                        R1 = CorteXY(IdxCombo, 6) + Av1 * Settings.FyTB.Value * (B - Settings.RecubrimientoTXT.Value - 0.02) / 10
                        R2 = CorteXY(IdxCombo, 6) + Av2 * Settings.FyTB.Value * (H - Settings.RecubrimientoTXT.Value - 0.02) / 10

                        If Av1 > DI_OutY1 Then
                            DI_OutY1 = Av1
                            phi_c(0) = Settings.phi1TB.Value
                            DI_Lvl_X = IdxCombo + 1
                            Vmax1 = DI_InX1
                        End If

                        If Av2 > DI_OutY2 Then
                            DI_OutY2 = Av2
                            phi_c(1) = Settings.phi1TB.Value
                            DI_Lvl_Y = IdxCombo + 1
                            Vmax2 = DI_InX2
                        End If


                        ' Nueva rutina
                        If R1 < CorteXY(IdxCombo, 9) Then
                            ' If the resistance still falls short of column 9, two areas are
                            ' tried: the current design shear with phi2, and the column 9 value
                            ' with phi1. The smaller area is kept and its factor is written to
                            ' cell 7. The running maximum already took the first Av1 above, so a
                            ' smaller area here does not lower DI_OutY1.
                            Dim pruebavac1 As Double
                            pruebavac1 = DisenoCortante(DI_InX1 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (B - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi2TB.Value, E1)
                            Av1 = DisenoCortante(CorteXY(IdxCombo, 9) * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (B - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E1)
                            If pruebavac1 < Av1 Then
                                Av1 = pruebavac1
                                ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value = Settings.phi2TB.Value
                                If Av1 > DI_OutY1 Then
                                    DI_OutY1 = Av1
                                    phi_c(0) = Settings.phi2TB.Value
                                    DI_Lvl_X = IdxCombo + 1
                                    Vmax1 = DI_InX1
                                End If
                            Else
                                ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value = Settings.phi1TB.Value
                                If Av1 > DI_OutY1 Then
                                    DI_OutY1 = Av1
                                    phi_c(0) = Settings.phi1TB.Value
                                    DI_Lvl_X = IdxCombo + 1
                                    Vmax1 = CorteXY(IdxCombo, 9)
                                End If
                            End If
                            ' R1 is recomputed with the chosen area so that cells 3 and 15 reflect
                            ' it.
                            R1 = CorteXY(IdxCombo, 6) + Av1 * Settings.FyTB.Value * (B - Settings.RecubrimientoTXT.Value - 0.02) / 10
                        End If

                        ' Direction 2 repeats the procedure, comparing with column 10 and writing
                        ' the factor to cell 8.
                        If R2 < CorteXY(IdxCombo, 10) Then
                            Dim pruebavac2 As Double
                            pruebavac2 = DisenoCortante(DI_InX2 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (H - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi2TB.Value, E2)
                            Av2 = DisenoCortante(CorteXY(IdxCombo, 10) * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (H - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E2)

                            If pruebavac2 < Av2 Then
                                Av2 = pruebavac2
                                ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value = Settings.phi2TB.Value
                                If Av2 > DI_OutY2 Then
                                    DI_OutY2 = Av2
                                    phi_c(1) = Settings.phi2TB.Value
                                    DI_Lvl_Y = IdxCombo + 1
                                    Vmax2 = DI_InX2
                                End If
                            Else
                                ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value = Settings.phi1TB.Value
                                If Av2 > DI_OutY2 Then
                                    DI_OutY2 = Av2
                                    phi_c(1) = Settings.phi1TB.Value
                                    DI_Lvl_Y = IdxCombo + 1
                                    Vmax2 = CorteXY(IdxCombo, 10)
                                End If
                            End If
                            R2 = CorteXY(IdxCombo, 6) + Av2 * Settings.FyTB.Value * (H - Settings.RecubrimientoTXT.Value - 0.02) / 10
                        End If

                        ShearData.ResultsDGTop.Rows(N_Row).Cells(3).Value = R1 * IDUnitsConv(3)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(4).Value = R2 * IDUnitsConv(3)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(13).Value = Av1 * 10 * IDUnitsConv(1) / IDUnitsConv(0)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(14).Value = Av2 * 10 * IDUnitsConv(1) / IDUnitsConv(0)

                    ElseIf Settings.CB_DES.Checked = True Then

                        ' This branch designs for the larger of the plain demand and the column 9
                        ' or 10 value, always with phi1; the amplified cells 9 and 10 are shown as
                        ' N/A.
                        If CorteXY(IdxCombo, 7) > CorteXY(IdxCombo, 9) Then
                            DI_InX1 = CorteXY(IdxCombo, 7)
                        Else
                            DI_InX1 = CorteXY(IdxCombo, 9)
                        End If
                        If CorteXY(IdxCombo, 8) > CorteXY(IdxCombo, 10) Then
                            DI_InX2 = CorteXY(IdxCombo, 8)
                        Else
                            DI_InX2 = CorteXY(IdxCombo, 10)
                        End If

                        Av1 = DisenoCortante(DI_InX1 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (B - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E1)
                        Av2 = DisenoCortante(DI_InX2 * 10000, CorteXY(IdxCombo, 6) * 10000, Settings.FyTB.Value, (H - Settings.RecubrimientoTXT.Value - 0.02) * 1000, Settings.phi1TB.Value, E2)
                        R1 = CorteXY(IdxCombo, 6) + Av1 * Settings.FyTB.Value * (B - Settings.RecubrimientoTXT.Value - 0.02) / 10
                        R2 = CorteXY(IdxCombo, 6) + Av2 * Settings.FyTB.Value * (H - Settings.RecubrimientoTXT.Value - 0.02) / 10

                        If Av1 > DI_OutY1 Then
                            DI_OutY1 = Av1
                            phi_c(0) = Settings.phi1TB.Value
                            DI_Lvl_X = IdxCombo + 1
                            Vmax1 = DI_InX1
                        End If

                        If Av2 > DI_OutY2 Then
                            DI_OutY2 = Av2
                            phi_c(1) = Settings.phi1TB.Value
                            DI_Lvl_Y = IdxCombo + 1
                            Vmax2 = DI_InX2
                        End If

                        ShearData.ResultsDGTop.Rows(N_Row).Cells(9).Value = "N/A"
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(10).Value = "N/A"
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(3).Value = R1 * IDUnitsConv(3)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(4).Value = R2 * IDUnitsConv(3)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value = Settings.phi1TB.Value
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value = Settings.phi1TB.Value
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(13).Value = Av1 * 10 * IDUnitsConv(1) / IDUnitsConv(0)
                        ShearData.ResultsDGTop.Rows(N_Row).Cells(14).Value = Av2 * 10 * IDUnitsConv(1) / IDUnitsConv(0)
                    End If
                    ' Cells 15 and 16 hold demand over factored resistance, rounded to one
                    ' decimal, and the added 0.1 keeps the divisor above zero when R is 0. A
                    ' demand of 20 with phi 0.75 and R = 40 gives 20 / 30.1 = 0.66, shown as 0.7.
                    ' Cell 17 adds both directions.
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(15).Value = Math.Round(CorteXY(IdxCombo, 7) / (ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value * (R1) + 0.1), 1)
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(16).Value = Math.Round(CorteXY(IdxCombo, 8) / (ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value * (R2) + 0.1), 1)
                    ShearData.ResultsDGTop.Rows(N_Row).Cells(17).Value = ShearData.ResultsDGTop.Rows(N_Row).Cells(16).Value + ShearData.ResultsDGTop.Rows(N_Row).Cells(15).Value

                    ' Unused combinations overwrite result cells 2 to 17 with N/A, which the
                    ' IsNumeric tests below then skip.
                    If EQ_Select.UnusedCombo_Col(SS1) = 1 Then

                        For I_1108 As Integer = 2 To 17
                            ShearData.ResultsDGTop.Rows(N_Row).Cells(I_1108).Value = "N/A"
                        Next
                    End If

                    If IsNumeric(ShearData.ResultsDGTop.Rows(N_Row).Cells(17).Value) = True And
                   IsNumeric(ShearData.ResultsDGTop.Rows(N_Row).Cells(15).Value) = True And
                   IsNumeric(ShearData.ResultsDGTop.Rows(N_Row).Cells(16).Value) = True Then

                        ' The flag is raised only when the sum exceeds 1.5 and each direction
                        ' exceeds 0.5.
                        If ShearData.ResultsDGTop.Rows(N_Row).Cells(17).Value > 1.5 And ShearData.ResultsDGTop.Rows(N_Row).Cells(15).Value > 0.5 And ShearData.ResultsDGTop.Rows(N_Row).Cells(16).Value > 0.5 Then
                            DI_Code = "Interacción de corte > 1.5! (ACI 318-19 22.5.1.10)"
                        End If
                    End If

                    ' Each area is compared with 0.66·sqrt(Fc)/Fy times a section dimension scaled
                    ' by 1000. Each match overwrites DI_Code, so the last applicable message wins,
                    ' and nothing resets DI_Code within the level, so any combination's warning
                    ' reaches the final status.
                    If Av1 > 0.66 * Math.Pow(Fc, 0.5) / Settings.FyTB.Value * H * 1000 Then
                        DI_Code = "Sección insuficiente. As1>AsMax! (NSR-10 C.11.4.7.9) (ACI 318-19 22.5.1.2)"
                    End If
                    If Av2 > 0.66 * Math.Pow(Fc, 0.5) / Settings.FyTB.Value * B * 1000 Then
                        DI_Code = "Sección insuficiente. As2>AsMax! (NSR-10 C.11.4.7.9) (ACI 318-19 22.5.1.2)"
                    End If
                    If Av1 > 0.66 * Math.Pow(Fc, 0.5) / Settings.FyTB.Value * H * 1000 And Av2 > 0.66 * Math.Pow(Fc, 0.5) / Settings.FyTB.Value * B * 1000 Then
                        DI_Code = "Sección insuficiente. As1>AsMax!, As2>AsMax! (NSR-10 C.11.4.7.9) (ACI 318-19 22.5.1.2)"
                    End If


                    ' If the demand minus the column 6 value times the factor exceeds
                    ' 0.33·sqrt(Fc)·(B·1000)·(H·1000)·0.8/10000, the area cell gets a trailing '*'
                    ' and the spacing note is stored. The IsNumeric test skips rows whose factor
                    ' cell holds N/A.
                    If IsNumeric(ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value) = True Then
                        If DI_InX1 - (CorteXY(IdxCombo, 6) * (ShearData.ResultsDGTop.Rows(N_Row).Cells(7).Value)) > 0.33 * Math.Pow(Fc, 0.5) * (B * 1000) * (H * 1000) * 0.8 / 10000 Then
                            ShearData.ResultsDGTop.Rows(N_Row).Cells(13).Value = ShearData.ResultsDGTop.Rows(N_Row).Cells(13).Value & "*"
                            SScheck = ". La separación del refuerzo no podrá ser mayor que d/4 o" & (0.3 * IDUnitsConv(7)) & IDUnits(7) & "! (NSR-10 C.11.4.5.3) (ACI 318-19 9.7.6.2.2)"
                        End If
                    End If
                    If IsNumeric(ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value) = True Then
                        If DI_InX2 - (CorteXY(IdxCombo, 6) * (ShearData.ResultsDGTop.Rows(N_Row).Cells(8).Value)) > 0.33 * Math.Pow(Fc, 0.5) * (B * 1000) * (H * 1000) * 0.8 / 10000 Then
                            ShearData.ResultsDGTop.Rows(N_Row).Cells(14).Value = ShearData.ResultsDGTop.Rows(N_Row).Cells(14).Value & "*"
                            ' Direction 2 sets the note only when direction 1 has not, so it
                            ' appears once per level.
                            If SScheck = "" Then
                                SScheck = ". La separación del refuerzo no podrá ser mayor que d/4 o" & (0.3 * IDUnitsConv(7)) & IDUnits(7) & "! (NSR-10 C.11.4.5.3) (ACI 318-19 9.7.6.2.2)"
                            End If
                        End If
                    End If

                    ' N_Row and SS1 advance together once per combination; Index and Index1 were
                    ' advanced at the top of the iteration.
                    N_Row += 1
                    SS1 += 1
                Next

                ' The spacing note is appended to whatever status was reached, so a level carrying
                ' it is no longer exactly "OK".
                DI_Code = DI_Code & SScheck

                ' These tests run in order, and each requires DI_Code to be exactly "OK". When
                ' both directions equal their E value, the first message is kept and the two
                ' single-direction messages are skipped.
                If DI_OutY1 = E1 And DI_OutY2 = E2 And DI_Code = "OK" Then
                    DI_Code = "OK. Ninguna combinación domina en Dir1 ni Dir2"
                End If
                If DI_OutY1 = E1 And DI_Code = "OK" Then
                    DI_Code = "OK. Ninguna combinación domina en Dir1"
                End If
                If DI_OutY2 = E2 And DI_Code = "OK" Then
                    DI_Code = "OK. Ninguna combinación domina en Dir2"
                End If

                ' Advancing Cyc moves the next level to the next array column and the next '_'
                ' segment.
                Cyc += 1

                ' The same summary goes to the console, prefixed with 'Nivel' and ending with a
                ' line break, and to the Resumen list. Areas are scaled by 10 and the unit
                ' factors, as in cells 13 and 14.
                FormularioPpal.Consola.AppendText("Nivel " & FormularioPpal.ColGeomDG.Rows(IND_CI + 1).Cells(0).Value & " revisado. Cortantes: V1 = " & Math.Round(Vmax1 * IDUnitsConv(3), 2) & IDUnits(3) & " V2 = " & Math.Round(Vmax2 * IDUnitsConv(3), 2) & IDUnits(3) & " Combinaciones: Dir1: " & DI_Lvl_X & " Dir2: " & DI_Lvl_Y & " ɸ1=" & phi_c(0) & " ɸ2=" & phi_c(1) & " As1(" & IDUnits(1) & "/" & IDUnits(0) & ")=" & Math.Round(DI_OutY1 * 10 * IDUnitsConv(1) / IDUnitsConv(0), 1) & " As2(" & IDUnits(1) & "/" & IDUnits(0) & ")=" & Math.Round(DI_OutY2 * 10 * IDUnitsConv(1) / IDUnitsConv(0), 1) & " Estado: " & DI_Code & vbCrLf)
                ShearData.Resumen.Items.Add(FormularioPpal.ColGeomDG.Rows(IND_CI + 1).Cells(0).Value & " revisado. Cortantes: V1 = " & Math.Round(Vmax1 * IDUnitsConv(3), 2) & IDUnits(3) & " V2 = " & Math.Round(Vmax2 * IDUnitsConv(3), 2) & IDUnits(3) & " Combinaciones: Dir1: " & DI_Lvl_X & " Dir2: " & DI_Lvl_Y & " ɸ1=" & phi_c(0) & " ɸ2=" & phi_c(1) & " As1(" & IDUnits(1) & "/" & IDUnits(0) & ")=" & Math.Round(DI_OutY1 * 10 * IDUnitsConv(1) / IDUnitsConv(0), 1) & " As2(" & IDUnits(1) & "/" & IDUnits(0) & ")=" & Math.Round(DI_OutY2 * 10 * IDUnitsConv(1) / IDUnitsConv(0), 1) & " Estado: " & DI_Code)

                ' The largest area of each direction, times 10 and rounded to one decimal, is
                ' appended with a trailing comma. The strings start as Nothing, which
                ' concatenation treats as empty.
                Pts1_C = Pts1_C & Math.Round(DI_OutY1 * 10, 1) & ","
                Pts2_C = Pts2_C & Math.Round(DI_OutY2 * 10, 1) & ","

            Next


            ' Removing the last character drops the trailing comma. If no level was processed, the
            ' strings are still Nothing, this call throws, and the Catch logs the error instead of
            ' storing results.
            Pts1_C = Pts1_C.Remove(Pts1_C.Length - 1)
            Pts2_C = Pts2_C.Remove(Pts2_C.Length - 1)

            Cambios_Col()
            ' Results go to the pair of Av_Vertical entries that matches the source chosen at the
            ' top by the same ribbon test.
            If FormularioPpal.RibbonGrupoColActual.TextBoxText = "" Then
                Av_Vertical(38, ColumnIndex) = Pts1_C  ' Asignar resultados Corte DinV1
                Av_Vertical(39, ColumnIndex) = Pts2_C  ' Asignar resultados Corte DinV2

            Else
                Av_Vertical(56, ColumnIndex) = Pts1_C  ' Asignar resultados Corte DinV1
                Av_Vertical(57, ColumnIndex) = Pts2_C  ' Asignar resultados Corte DinV2
            End If

            ' ShowDialog blocks until the results form is closed; only then are the flags cleared,
            ' the diagram form closed and all columns refreshed.
            ShearData.ShowDialog()

            Designing = False
            DC_Check = False
            PlasticSh = False
            I_DIAG.Close()
            FormularioPpal.RefreshAllColumns()

        Catch ex As Exception
            ' Any exception, including an index outside the arrays or a non-numeric entry read
            ' through CDbl, ends here with only a console message, and the flags are not cleared
            ' on this path.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(22) " & ex.Message & vbCrLf)
        End Try

    End Sub

End Module
