' Edits concrete, reinforcing-steel and wire properties and the confined zones of a section. It
' draws a steel stress–strain chart and a Mander confined and unconfined concrete curve for the
' selected zone. On Shown it fills the coefficient table, lists the zones and loads the shared
' Mander array into the inputs, multiplying stored base-unit values by IDUnitsConv. Aceptar
' divides them back, copies f'c, fy, E and β1 to shared globals and to I_DIAG's labels, and
' closes. Each zone is a row of the shared ZonasConfinadas array, found by its name in column 0.
' BuildMander writes its results for that zone into column 9.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class DIMateriales

    ''' <summary>
    ''' Number appended to the next zone name made by AñadirZC. It starts at 2 for each new form
    ''' instance and rises by one per added zone.
    ''' </summary>
    Public ZonaActual As Integer = 2
    ''' <summary>
    ''' Ratio f'cc/f'co from the last BuildMander run. The rectangular branch floors it at 1.
    ''' </summary>
    Public FactorKMander As Double

    '**************************************
    '*************** Sección ToolTip Info Web
    '**************************************
    Private Sub ManderChart_GetToolTipText(sender As Object, e As ToolTipEventArgs) Handles ManderChart.GetToolTipText
        '***************Sección Tooltip para gráficas
        Dim i As Integer
        ' The tooltip only appears when the hit test found a data point. It shows the axis values
        ' under the cursor rather than the point's stored values, rounded to 4 decimals for strain
        ' and 1 for stress. Negative readings, off the plotted area, are skipped. Any exception is
        ' ignored, so hovering never raises an error. The tip shows 20 px right of the cursor for
        ' 2000 ms.
        i = e.HitTestResult.PointIndex
        Try
            If i >= 0 Then
                'Eje X : Deformación
                If Math.Round(ManderChart.ChartAreas("ChartArea1").AxisX.PixelPositionToValue(e.X), 4) < 0.0 Then Exit Sub
                'Eje Y : Esfuerzo 
                If Math.Round(ManderChart.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(e.Y), 1) < 0.0 Then Exit Sub
                I_DIAG.TipInformation.Show("ε=" & Math.Round(ManderChart.ChartAreas("ChartArea1").AxisX.PixelPositionToValue(e.X), 4) & vbCrLf &
                                           "f'c=" & Math.Round(ManderChart.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(e.Y), 1) & " " & IDUnits(5), ManderChart, New Point(e.X + 20, e.Y), 2000)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SteelStrainChart_GetToolTipText(sender As Object, e As ToolTipEventArgs) Handles SteelStrainChart.GetToolTipText
        '***************Sección Tooltip para gráficas
        Dim i As Integer
        ' Same as the ManderChart handler, but reads SteelStrainChart and labels the stress fs.
        i = e.HitTestResult.PointIndex
        Try
            If i >= 0 Then
                'Eje X : Deformación
                If Math.Round(SteelStrainChart.ChartAreas("ChartArea1").AxisX.PixelPositionToValue(e.X), 4) < 0.0 Then Exit Sub
                'Eje Y : Esfuerzo 
                If Math.Round(SteelStrainChart.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(e.Y), 1) < 0.0 Then Exit Sub
                I_DIAG.TipInformation.Show("ε=" & Math.Round(SteelStrainChart.ChartAreas("ChartArea1").AxisX.PixelPositionToValue(e.X), 4) & vbCrLf &
                                           "fs=" & Math.Round(SteelStrainChart.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(e.Y), 1) & " " & IDUnits(5), SteelStrainChart, New Point(e.X + 20, e.Y), 2000)
            End If
        Catch ex As Exception
        End Try
    End Sub

    '**************************************
    '*************** Sección Actualizar Concreto y acero
    '**************************************
    Private Sub T1_ValueChanged(sender As Object, e As EventArgs) Handles T1.ValueChanged
        ' β1 comes from f'c in base units: 0.85 less 0.05 per 7 above 28, then clamped to
        ' 0.65–0.85. For example 35 gives 0.80, 56 gives 0.65 after the clamp, and 21 gives 0.85.
        T1A.Value = 0.85 - 0.05 * (Convert.ToDouble(T1.Value) / IDUnitsConv(5) - 28) / 7
        If Convert.ToDouble(T1A.Value) > 0.85 Then T1A.Value = 0.85
        If Convert.ToDouble(T1A.Value) < 0.65 Then T1A.Value = 0.65
        ' Ec = 4700·√f'c in base units, converted back to display units and rounded. With a factor
        ' of 1, 28 gives 24870.1. A value typed into T2 is replaced whenever f'c changes.
        T2.Value = Math.Round(4700.0 * (Convert.ToDouble(T1.Value) / IDUnitsConv(5)) ^ 0.5 * IDUnitsConv(5), 1)
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    Public Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Try
            ' CambiosDI runs first. Every step shares one Try, so if any of them throws, the error
            ' is swallowed and the form stays open.
            CambiosDI()
            ' Stresses are divided by IDUnitsConv(5) so they are stored in base units. Strains and
            ' β1 are stored as entered.
            FC = Convert.ToDouble(T1.Value) / IDUnitsConv(5)
            Fy = Convert.ToDouble(T5.Value) / IDUnitsConv(5)
            Interaction_diagram_code.E = Convert.ToDouble(T6.Value) / IDUnitsConv(5)
            B1 = Convert.ToDouble(T1A.Value)
            I_DIAG.ConcreteFC_Label.Text = "F'c = " & FC * IDUnitsConv(5) & " " & IDUnits(5)
            I_DIAG.SteelStress_label.Text = "Fy = " & Fy * IDUnitsConv(5) & " " & IDUnits(5)
            I_DIAG.Beta1_label.Text = "β1 = " & B1
            I_DIAG.E_label.Text = LANG_M(268, 4) & Interaction_diagram_code.E * IDUnitsConv(5) & " " & IDUnits(5)
            'Actualización de datos de Mander
            Mander(1) = Convert.ToDouble(T1.Value) / IDUnitsConv(5)
            ' Mander(12), the elastoplastic flag, is not written here because ElastoPlasticoCB's
            ' handler keeps it current. Slots 13–16 hold the wire values.
            Mander(2) = T1A.Value
            Mander(3) = Convert.ToDouble(T2.Value) / IDUnitsConv(5)
            Mander(4) = T3.Value
            Mander(5) = T4.Value
            Mander(6) = Convert.ToDouble(T5.Value) / IDUnitsConv(5)
            Mander(7) = Convert.ToDouble(T5A.Value) / IDUnitsConv(5)
            Mander(8) = Convert.ToDouble(T6.Value) / IDUnitsConv(5)
            Mander(9) = T7.Value
            Mander(10) = T8.Value
            Mander(11) = T9.Value
            Mander(13) = Convert.ToDouble(T5_2.Value) / IDUnitsConv(5)
            Mander(14) = Convert.ToDouble(T5A_2.Value) / IDUnitsConv(5)
            Mander(15) = Convert.ToDouble(T6_2.Value) / IDUnitsConv(5)
            Mander(16) = T8_2.Value
            ' Recomputes the selected zone's record in column 9 with the accepted values before
            ' the form closes.
            BuildMander()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Plots from the control values in display units, with no IDUnitsConv division, so they match
    ''' the stress axis. An elastic line rises to yield at (Fy/Es, Fy). Then either a plateau runs
    ''' to εsh followed by a hardening curve, or, when elastoplastic, the plateau runs to εsr. The
    ''' wire curve is drawn as well. An exception leaves the chart partly drawn.
    ''' </summary>
    Public Sub BuildSteelGraph()
        Try
            SteelStrainChart.ChartAreas("ChartArea1").AxisY.Minimum = 0
            SteelStrainChart.ChartAreas("ChartArea1").AxisX.Minimum = 0
            ' Axis limits come from the larger fu of both bar groups and εsr of bars > #2. The Y
            ' interval below uses fu of bars > #2.
            SteelStrainChart.ChartAreas("ChartArea1").AxisY.Maximum = Convert.ToDouble(Math.Max(T5A.Value, T5A_2.Value)) * 1.1
            SteelStrainChart.ChartAreas("ChartArea1").AxisX.Maximum = Convert.ToDouble(T9.Value) + 0.001
            SteelStrainChart.Series("Elastic").Points.Clear()
            SteelStrainChart.Series("Plastic").Points.Clear()
            SteelStrainChart.Series("HardSoft").Points.Clear()
            SteelStrainChart.Series("Wire").Points.Clear()
            Dim Es, Fy, Fu, esh, esu, esr, ept, pEs As Double
            Es = T6.Value
            Fy = T5.Value
            Fu = T5A.Value
            esh = T7.Value
            esu = T8.Value
            esr = T9.Value
            '       ****************Curva
            ept = Fy / Es
            ' Ticks are about a tenth of each axis range. The Y interval uses fu of the bars only.
            SteelStrainChart.ChartAreas("ChartArea1").AxisX.Interval = Math.Round(esr / 10, 2)
            SteelStrainChart.ChartAreas("ChartArea1").AxisY.Interval = Math.Round(Convert.ToDouble(T5A.Value) * 1.1 / 10, 0)
            SteelStrainChart.Series("Elastic").Points.AddXY(0, 0)
            SteelStrainChart.Series("Elastic").Points.AddXY(ept, Fy)
            SteelStrainChart.Series("Plastic").Points.AddXY(ept, Fy)
            ' False selects the strain-hardening model.
            If Mander(12) = False Then
                SteelStrainChart.Series("Plastic").Points.AddXY(esh, Fy)
                Dim inc As Double
                ' inc is 0 at εsh and 1 at εsu, so fs starts at Fy and reaches Fu exactly at εsu.
                ' Past εsu, e^(1−inc) makes the curve soften toward εsr. For example, Fy 420, Fu
                ' 630 and inc 0.5 give 420·(1+0.25·1.6487) ≈ 593.1. Points fall every 0.005 of
                ' strain, and the last one is at or before εsr.
                For ept = esh To esr Step 0.005
                    inc = (ept - esh) / (esu - esh)
                    pEs = Fy * (1 + inc * (Fu / Fy - 1) * 2.71828 ^ (1 - inc))
                    SteelStrainChart.Series("HardSoft").Points.AddXY(ept, pEs)
                Next
            Else
                SteelStrainChart.Series("Plastic").Points.AddXY(esr, Fy)
            End If
            'Cable
            For fw As Decimal = 0 To T5A_2.Value Step T5A_2.Value / 10
                ' Stress steps in tenths of fu. Strain is the elastic part fw/E plus the remaining
                ' gap to εu weighted by (fw/fu)^20. The curve stays almost linear until near fu;
                ' at half fu the weight is about 9.5e-7. At fu the strain equals εu exactly.
                SteelStrainChart.Series("Wire").Points.AddXY(fw / T6_2.Value + (T8_2.Value - fw / T6_2.Value) * (fw / T5A_2.Value) ^ 20, fw)
            Next
            SteelStrainChart.Update()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies Mander's model to the selected zone using the current controls: f'co, εco and Ec;
    ''' hoop yield from T5 and εsu from T8, in base units; spalling strain from T4; tie areas,
    ''' dimensions and spacing. It finds the lateral pressures and f'cc, then εcc and εcu, and plots
    ''' CN and UN in display units. On failure it shows a localized error box.
    ''' </summary>
    Public Sub BuildMander()
        Dim fco, eco, Ec, Ept, esp, ecap As Double
        Dim Ents, Aeh, Bc, Hc, Svc As Double
        Dim KMander1, KMander2, Cuan1, Cuan2, pcc, pcs As Double
        Dim FilaMander As Integer
        Dim Ui As Integer
        Try
            fco = Convert.ToDouble(T1.Value) / IDUnitsConv(5)
            eco = Convert.ToDouble(T3.Value)
            Ec = Convert.ToDouble(T2.Value) / IDUnitsConv(5)
            Ept = Convert.ToDouble(T5.Value) / IDUnitsConv(5)
            esp = Convert.ToDouble(T8.Value)
            ecap = Convert.ToDouble(T4.Value)
            Ents = Convert.ToDouble(AreaE.Value) / IDUnitsConv(1)
            Aeh = Convert.ToDouble(AreaG.Value) / IDUnitsConv(1)
            Bc = Convert.ToDouble(BaseE.Value) / IDUnitsConv(9)
            Hc = Convert.ToDouble(AlturaE.Value) / IDUnitsConv(9)
            Svc = Convert.ToDouble(Sv.Value) / IDUnitsConv(9)
            If Rectangular.Checked = True Then
                'Casos rectangulares
                KMander1 = (2 * Ents + Convert.ToDouble(GX.Value) * Aeh) / (Hc * Svc * 10000)
                KMander2 = (2 * Ents + Convert.ToDouble(GY.Value) * Aeh) / (Bc * Svc * 10000)
                'Revisar si los hx son diferentes o no
                Dim DumCuadro As Double
                Dim hx1, hx2, dumK1, dumK2, AreaNoConfinada As Double
                ' Each side is split into G+1 spans, less 0.018. The unconfined area sums hx²/6
                ' over 2(G+1) spans per direction. The spacing factors then reduce what remains.
                ' Defaults give hx1 0.132, hx2 0.107, an unconfined area of 0.0269 and an
                ' effective area of 0.0785.
                hx1 = Bc / Convert.ToDouble(GY.Value + 1) - 0.018
                hx2 = Hc / Convert.ToDouble(GX.Value + 1) - 0.018
                dumK1 = Convert.ToDouble((GY.Value + 1) * 2)
                dumK2 = Convert.ToDouble((GX.Value + 1) * 2)
                AreaNoConfinada = hx1 ^ 2 / 6 * dumK1 + hx2 ^ 2 / 6 * dumK2
                DumCuadro = (Bc * Hc - AreaNoConfinada) * (1 - Svc / (2 * Bc))
                DumCuadro = DumCuadro * (1 - Svc / (2 * Hc))
                '*******************CUANTIA
                Cuan1 = DumCuadro / (Bc * Hc) / Convert.ToDouble(1 - Cuantia.Value)
                '*******************
                If KMander1 < KMander2 Then
                    ' Cuan1 is the effective area over the gross area, divided by 1 − Cuantia;
                    ' defaults with Cuantia 0.015 give 0.5232/0.985 ≈ 0.531. pcc always takes the
                    ' smaller ratio and pcs the larger. With fyh 420, pcc ≈ 0.531·0.00473·420 ≈
                    ' 1.06.
                    pcc = Cuan1 * KMander1 * Ept
                    pcs = Cuan1 * KMander2 * Ept
                Else
                    pcc = Cuan1 * KMander2 * Ept
                    pcs = Cuan1 * KMander1 * Ept
                End If
                'Calculo del KMander
                Dim RelacionPresionMenor As Double
                ' Pressure ratios are rounded to two decimals and capped at 0.3, the end of the
                ' table.
                RelacionPresionMenor = Math.Round(pcc / fco, 2)
                Dim RelacionPresionMayor As Double
                RelacionPresionMayor = Math.Round(pcs / fco, 2)
                If RelacionPresionMenor > 0.3 Then RelacionPresionMenor = 0.3
                If RelacionPresionMayor > 0.3 Then RelacionPresionMayor = 0.3
                ' The row is CInt(50·ratio+1): 0 gives row 1, 0.04 gives row 3 and 0.30 gives row
                ' 16. CInt rounds halves to even, so 0.03 (2.5) gives row 2 and 0.05 (3.5) gives
                ' row 4.
                FilaMander = CInt(50 * RelacionPresionMenor + 1)
                If FilaMander < 0 Then FilaMander = 0
                ' A cubic in the larger ratio uses the row's four coefficients. With f'co 28, row
                ' 3 and a larger ratio of 0.04: 0.0029 − 0.0439 + 0.2354 + 1.0334 ≈ 1.228.
                FactorKMander = CoeficientesMander(FilaMander, 1) * RelacionPresionMayor ^ 3 + CoeficientesMander(FilaMander, 2) * RelacionPresionMayor ^ 2 + CoeficientesMander(FilaMander, 3) * RelacionPresionMayor + CoeficientesMander(FilaMander, 4)
                If FactorKMander < 1 Then FactorKMander = 1
            Else
                'Casos circulares
                If EspiralesCB.Checked = False Then
                    ' Hoops square the spacing factor and spirals use it once; both divide by 1 −
                    ' Cuantia.
                    Cuan2 = (1 - Svc / (2 * Bc)) ^ 2 / Convert.ToDouble(1 - Cuantia.Value)
                Else
                    Cuan2 = (1 - Svc / (2 * Bc)) / Convert.ToDouble(1 - Cuantia.Value)
                End If
                ' Circular sections use only Bc and GX. KMander2 is zero, so εcu sums a single
                ' ratio.
                KMander1 = 1.2732395447351628 * (Ents * Math.PI + Convert.ToDouble(GX.Value) * Aeh) / (Bc * Svc * 10000)
                KMander2 = 0
                pcc = 0.5 * Cuan2 * KMander1 * Ept
                ' Gives 1 at zero pressure: −1.254 + 2.254 − 0.
                FactorKMander = -1.254 + 2.254 * ((1 + 7.94 * pcc / fco) ^ 0.5) - 2 * pcc / fco
            End If
            Dim fcc_prima, ecu, esec, r, xes, rr, fce, eps As Double
            fcc_prima = fco * FactorKMander
            ' εcu = 0.004 + 1.4·(sum of ratios)·fyh·εsu/f'cc.
            ecu = 0.004 + 1.4 * (KMander1 + KMander2) * Ept * esp / fcc_prima
            '---------------------esec
            esec = eco * (1 + 5 * (fcc_prima / fco - 1))
            '---------------------r
            r = fcc_prima / esec
            ' εcc = εco·(1 + 5(K − 1)); for example K 1.228 and εco 0.002 give 0.00428. r is the
            ' secant modulus f'cc/εcc, and xes = Ec/(Ec − r) is the curve exponent, positive only
            ' while Ec exceeds r.
            xes = Ec / (Ec - r)
            Dim z As Integer
            ' The first row whose name matches wins. If none matches, Ui stays 0.
            For z = 0 To UBound(ZonasConfinadas, 1)
                If ZonasConfinadas(z, 0) = ZonasConfinadasCB.Text Then
                    Ui = z
                    Exit For
                End If
            Next
            ' Stored as text "f'cc,εcu,εcc,exponent" in base units, with each number formatted by
            ' the current culture.
            ZonasConfinadas(Ui, 9) = fcc_prima & "," & ecu & "," & esec & "," & xes
            ManderChart.ChartAreas("ChartArea1").AxisX.Interval = Math.Round(ecu / 10, 3)
            ManderChart.ChartAreas("ChartArea1").AxisY.Interval = Math.Round(fcc_prima * 1.1 * IDUnitsConv(5) / 10, 0)
            ManderChart.ChartAreas("ChartArea1").AxisY.Minimum = 0
            ManderChart.ChartAreas("ChartArea1").AxisX.Minimum = 0
            ManderChart.ChartAreas("ChartArea1").AxisY.Maximum = fcc_prima * 1.1 * IDUnitsConv(5)
            ManderChart.ChartAreas("ChartArea1").AxisX.Maximum = ecu * 1.05
            ManderChart.Series("CN").Points.Clear()
            ManderChart.Series("UN").Points.Clear()
            '************************* Curva confinada
            For eps = 0 To ecu Step 0.001
                ' fc = f'cc·x·n/(n − 1 + x^n), with x = ε/εcc and n = xes. At x = 1 it peaks at
                ' f'cc. Points fall every 0.001 up to εcu.
                rr = eps / esec
                fce = fcc_prima * rr * xes / (xes - 1 + rr ^ xes)
                ManderChart.Series("CN").Points.AddXY(eps, fce * IDUnitsConv(5))
            Next
            '*************** Curva sin confinar
            fcc_prima = fco
            ' The unconfined curve reuses the same equation with f'co and εco, stepping 0.0001 up
            ' to 2εco.
            esec = eco
            r = fcc_prima / esec
            xes = Ec / (Ec - r)
            For eps = 0 To 2 * eco Step 0.0001
                rr = eps / esec
                fce = fcc_prima * rr * xes / (xes - 1 + rr ^ xes)
                ManderChart.Series("UN").Points.AddXY(eps, fce * IDUnitsConv(5))
            Next
            ' Drops in a straight line to zero stress at the spalling strain.
            ManderChart.Series("UN").Points.AddXY(ecap, 0)
        Catch ex As Exception
            MsgBox(LANG_M(269, 4), MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub UpdateInfo_Click(sender As Object, e As EventArgs) Handles UpdateInfo.Click
        ' Redraws both charts from the controls; nothing is saved.
        BuildSteelGraph()
        BuildMander()
    End Sub

    Public Sub DIMateriales_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' Tabla de f'cc/f'co que BuildMander lee para las zonas rectangulares
            CuadroMander()
            'CARGA DE CASILLA DE LISTA
            ZonasConfinadasCB.Items.Clear()
            ' Only named rows are listed; empty slots are skipped.
            For z = 0 To UBound(ZonasConfinadas, 1)
                If ZonasConfinadas(z, 0) <> Nothing Then ZonasConfinadasCB.Items.Add(ZonasConfinadas(z, 0))
            Next
            ' Raises SelectedIndexChanged, which loads the first zone and draws both charts before
            ' the Mander values below are loaded. An empty list throws here, and the Catch
            ' swallows it.
            ZonasConfinadasCB.SelectedIndex = 0
            'Actualizar Idiomas
            Label19.Text = LANG_M(332, 1)
            Label20.Text = LANG_M(331, 1)
            Label1.Text = LANG_M(271, 4) & IDUnits(5) & ")"
            Label3.Text = LANG_M(272, 4) & IDUnits(5) & ")"
            Label2.Text = LANG_M(273, 4) & IDUnits(5) & ")"
            Label11.Text = LANG_M(274, 4) & IDUnits(5) & ")*"
            Label6.Text = LANG_M(275, 4) & IDUnits(5) & ")*"
            ManderChart.ChartAreas("ChartArea1").AxisY.Title = LANG_M(276, 4) & IDUnits(5)
            SteelStrainChart.ChartAreas("ChartArea1").AxisY.Title = LANG_M(276, 4) & IDUnits(5)
            ManderChart.ChartAreas("ChartArea1").AxisX.Title = LANG_M(143, 4) & " (ε)"
            SteelStrainChart.ChartAreas("ChartArea1").AxisX.Title = LANG_M(143, 4) & " (ε)"
            Label12.Text = LANG_M(277, 4) & IDUnits(9) & ")"
            Label13.Text = LANG_M(278, 4) & IDUnits(9) & ")"
            Label14.Text = LANG_M(279, 4) & IDUnits(9) & ")"
            Label17.Text = LANG_M(280, 4) & IDUnits(1) & ")"
            Label18.Text = LANG_M(281, 4) & IDUnits(1) & ")"
            ' The wire labels copy the bar labels built above.
            Label24.Text = Label2.Text
            Label29.Text = Label11.Text
            Label28.Text = Label6.Text
            Label25.Text = Label8.Text
            ' A nonzero f'c already accepted for the diagram replaces the stored one.
            If FC <> 0 Then Mander(1) = FC
            'Actualizar opciones del programa:
            'Concreto
            T1.Value = Mander(1) * IDUnitsConv(5)
            ' Setting T1 can fire T1_ValueChanged, which recomputes β1 and Ec. T2 is set
            ' afterwards, so the stored Ec wins. Mander(2) is never loaded; β1 comes from that
            ' handler.
            T2.Value = Mander(3) * IDUnitsConv(5)
            T3.Value = Mander(4)
            T4.Value = Mander(5)
            ' Acero de refuerzo
            T5.Value = Mander(6) * IDUnitsConv(5)
            T5A.Value = Mander(7) * IDUnitsConv(5)
            T6.Value = Mander(8) * IDUnitsConv(5)
            T7.Value = Mander(9)
            T8.Value = Mander(10)
            T9.Value = Mander(11)
            ' May fire CheckedChanged, which writes Mander(12) back and redraws the steel chart.
            ElastoPlasticoCB.Checked = Mander(12)
            ' T5_2's handler rewrites T5A_2; the next line restores the stored value.
            T5_2.Value = Mander(13) * IDUnitsConv(5)
            T5A_2.Value = Mander(14) * IDUnitsConv(5)
            T6_2.Value = Mander(15) * IDUnitsConv(5)
            T8_2.Value = Mander(16)
            BuildMander()
            ' Redraws both charts with the loaded values.
            UpdateInfo_Click(Nothing, System.EventArgs.Empty)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Ayuda_Click(sender As Object, e As EventArgs) Handles Ayuda.Click
        MsgBox(LANG_M(282, 4) & vbCrLf & LANG_M(283, 4) & vbCrLf & LANG_M(284, 4) & vbCrLf & LANG_M(285, 4) & vbCrLf & LANG_M(286, 4), MsgBoxStyle.Information, LANG_M(287, 4))
    End Sub

    Private Sub Circular_CheckedChanged(sender As Object, e As EventArgs) Handles Circular.CheckedChanged
        ' Circular mode hides height and GY because BuildMander's circular branch reads only Bc
        ' and GX.
        If Circular.Checked = True Then
            Label12.Text = LANG_M(288, 4) & IDUnits(9) & ")"
            Label15.Text = LANG_M(289, 4)
            Label13.Hide()
            Label16.Hide()
            AlturaE.Hide()
            GY.Hide()
            EspiralesCB.Show()
        Else
            Label12.Text = LANG_M(277, 4) & IDUnits(9) & ")"
            Label15.Text = LANG_M(291, 4)
            Label13.Show()
            Label16.Show()
            AlturaE.Show()
            GY.Show()
            EspiralesCB.Hide()
        End If
    End Sub

    Private Sub AñadirZC_Click(sender As Object, e As EventArgs) Handles AñadirZC.Click
        Dim NuevaZona As Object = Nothing
        ZonasConfinadasCB.Items.Clear()
        For u = 0 To UBound(ZonasConfinadas, 1)
            ' The first empty row gets a name and default geometry in base units. Column 9 is left
            ' for BuildMander. With no free row nothing is added, and the last listed zone is
            ' selected.
            If ZonasConfinadas(u, 0) = Nothing Then
                ZonasConfinadas(u, 0) = LANG_M(292, 4) & ZonaActual
                NuevaZona = ZonasConfinadas(u, 0)
                ZonasConfinadas(u, 1) = True
                ZonasConfinadas(u, 2) = 0.3 'BaseE
                ZonasConfinadas(u, 3) = 0.5 'AlturaE
                ZonasConfinadas(u, 4) = 0.15 'Sv
                ZonasConfinadas(u, 5) = 3 'Gx
                ZonasConfinadas(u, 6) = 1 'Gy
                ZonasConfinadas(u, 7) = 0.71 'AreaE
                ZonasConfinadas(u, 8) = 0.71 'AreaG
                ZonasConfinadas(u, 10) = 0.015 'Cuantia
                ZonasConfinadas(u, 11) = False 'Espirales
                ZonaActual = ZonaActual + 1
                Exit For
            End If
        Next
        For u = 0 To UBound(ZonasConfinadas, 1)
            If ZonasConfinadas(u, 0) <> Nothing Then ZonasConfinadasCB.Items.Add(ZonasConfinadas(u, 0))
        Next
        If NuevaZona IsNot Nothing Then
            ' Raises SelectedIndexChanged, which loads these defaults into the controls.
            ZonasConfinadasCB.SelectedIndex = ZonasConfinadasCB.Items.IndexOf(NuevaZona)
        Else
            ZonasConfinadasCB.SelectedIndex = ZonasConfinadasCB.Items.Count - 1
        End If
    End Sub

    Private Sub EliminarZC_Click(sender As Object, e As EventArgs) Handles EliminarZC.Click
        ' At least one zone always remains.
        If ZonasConfinadasCB.Items.Count = 1 Then Exit Sub
        Dim i As Integer, j As Integer
        Dim Ui As Integer
        For j = 0 To UBound(ZonasConfinadas, 1)
            If ZonasConfinadas(j, 0) = ZonasConfinadasCB.Text Then
                Ui = j
                Exit For
            End If
        Next
        ' Clears every column and leaves a gap in place, which AñadirZC later reuses; the other
        ' rows do not move.
        For i = 0 To UBound(ZonasConfinadas, 2)
            ZonasConfinadas(Ui, i) = Nothing
        Next i
        ZonasConfinadasCB.Items.Clear()
        For u = 0 To UBound(ZonasConfinadas, 1)
            If ZonasConfinadas(u, 0) <> Nothing Then ZonasConfinadasCB.Items.Add(ZonasConfinadas(u, 0))
        Next
        ZonasConfinadasCB.SelectedIndex = 0
    End Sub

    Private Sub ZonasConfinadasCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ZonasConfinadasCB.SelectedIndexChanged
        'Actualizar datos de la casilla
        Dim Ui As Integer, j As Integer
        For j = 0 To UBound(ZonasConfinadas, 1)
            If ZonasConfinadas(j, 0) = ZonasConfinadasCB.Text Then
                Ui = j
                Exit For
            End If
        Next
        Rectangular.Checked = ZonasConfinadas(Ui, 1)
        ' Rectangular and Circular are toggled together so that only the stored shape is on.
        If Rectangular.Checked = False Then Circular.Checked = True
        ' Unset dimensions (a zone with only its name) take those of the default zone.
        BaseE.Value = If(ZonasConfinadas(Ui, 2), 0.3) * IDUnitsConv(9)
        AlturaE.Value = If(ZonasConfinadas(Ui, 3), 0.5) * IDUnitsConv(9)
        Sv.Value = If(ZonasConfinadas(Ui, 4), 0.15) * IDUnitsConv(9)
        GX.Value = ZonasConfinadas(Ui, 5)
        GY.Value = ZonasConfinadas(Ui, 6)
        ' An unset or zero area shows as 0.71, written without unit conversion.
        If ZonasConfinadas(Ui, 7) * IDUnitsConv(1) = 0 Then
            AreaE.Value = 0.71
        Else
            AreaE.Value = ZonasConfinadas(Ui, 7) * IDUnitsConv(1)
        End If
        If ZonasConfinadas(Ui, 8) * IDUnitsConv(1) = 0 Then
            AreaG.Value = 0.71
        Else
            AreaG.Value = ZonasConfinadas(Ui, 8) * IDUnitsConv(1)
        End If
        ' A zero ratio shows as 0.01, while AñadirZC stores 0.015.
        If ZonasConfinadas(Ui, 10) = 0 Then
            Cuantia.Value = 0.01
        Else
            Cuantia.Value = ZonasConfinadas(Ui, 10)
        End If
        EspiralesCB.Checked = ZonasConfinadas(Ui, 11)
        If Rectangular.Checked = True Then EspiralesCB.Hide() Else EspiralesCB.Show()
        'Actualizar casillas
        BuildSteelGraph()
        BuildMander()
    End Sub

    Public Sub GuardarZ_Click(sender As Object, e As EventArgs) Handles GuardarZ.Click
        'Guardar los datos de la casilla
        Dim Ui As Integer, j As Integer
        For j = 0 To UBound(ZonasConfinadas, 1)
            If ZonasConfinadas(j, 0) = ZonasConfinadasCB.Text Then
                Ui = j
                Exit For
            End If
        Next
        ' Reverses SelectedIndexChanged, storing the controls in base units. The name and column 9
        ' are left alone.
        ZonasConfinadas(Ui, 1) = Rectangular.Checked
        ZonasConfinadas(Ui, 2) = BaseE.Value / IDUnitsConv(9)
        ZonasConfinadas(Ui, 3) = AlturaE.Value / IDUnitsConv(9)
        ZonasConfinadas(Ui, 4) = Sv.Value / IDUnitsConv(9)
        ZonasConfinadas(Ui, 5) = GX.Value
        ZonasConfinadas(Ui, 6) = GY.Value
        ZonasConfinadas(Ui, 7) = AreaE.Value / IDUnitsConv(1)
        ZonasConfinadas(Ui, 8) = AreaG.Value / IDUnitsConv(1)
        ZonasConfinadas(Ui, 10) = Cuantia.Value
        ZonasConfinadas(Ui, 11) = EspiralesCB.Checked
        'Actualizar casillas
        BuildSteelGraph()
        BuildMander()
    End Sub

    ''' <summary>
    ''' Rows 1–16 serve smaller-pressure ratios of 0, 0.02 … 0.30. Columns 1–4 hold the cubic,
    ''' quadratic, linear and constant terms used by BuildMander. Row 0 is not written.
    ''' </summary>
    Public Sub CuadroMander()
        CoeficientesMander(1, 1) = 23.865
        CoeficientesMander(2, 1) = 29.595
        CoeficientesMander(3, 1) = 45.844
        CoeficientesMander(4, 1) = 53.46
        CoeficientesMander(5, 1) = 48.437
        CoeficientesMander(6, 1) = 45.046
        CoeficientesMander(7, 1) = 38.915
        CoeficientesMander(8, 1) = 21.425
        CoeficientesMander(9, 1) = 7.6945
        CoeficientesMander(10, 1) = -1.0957
        CoeficientesMander(11, 1) = -7.4381
        CoeficientesMander(12, 1) = -9.5302
        CoeficientesMander(13, 1) = -5.6148
        CoeficientesMander(14, 1) = -0.6161
        CoeficientesMander(15, 1) = 10.671
        CoeficientesMander(16, 1) = 14.434
        '//////////////
        CoeficientesMander(1, 2) = -13.339
        CoeficientesMander(2, 2) = -17.782
        CoeficientesMander(3, 2) = -27.423
        CoeficientesMander(4, 2) = -32.714
        CoeficientesMander(5, 2) = -32.646
        CoeficientesMander(6, 2) = -32.154
        CoeficientesMander(7, 2) = -29.731
        CoeficientesMander(8, 2) = -22.15
        CoeficientesMander(9, 2) = -16.037
        CoeficientesMander(10, 2) = -11.521
        CoeficientesMander(11, 2) = -7.7567
        CoeficientesMander(12, 2) = -5.7385
        CoeficientesMander(13, 2) = -6.0956
        CoeficientesMander(14, 2) = -7.4915
        CoeficientesMander(15, 2) = -11.345
        CoeficientesMander(16, 2) = -12.732
        '//////////
        CoeficientesMander(1, 3) = 2.9511
        CoeficientesMander(2, 3) = 4.0659
        CoeficientesMander(3, 3) = 5.886
        CoeficientesMander(4, 3) = 7.1568
        CoeficientesMander(5, 3) = 7.8424
        CoeficientesMander(6, 3) = 8.328
        CoeficientesMander(7, 3) = 8.4328
        CoeficientesMander(8, 3) = 7.8625
        CoeficientesMander(9, 3) = 7.4341
        CoeficientesMander(10, 3) = 6.999
        CoeficientesMander(11, 3) = 6.5915
        CoeficientesMander(12, 3) = 6.3371
        CoeficientesMander(13, 3) = 6.2902
        CoeficientesMander(14, 3) = 6.3815
        CoeficientesMander(15, 3) = 6.7069
        CoeficientesMander(16, 3) = 6.8337
        '////////////
        CoeficientesMander(1, 4) = 0.9928
        CoeficientesMander(2, 4) = 1.0395
        CoeficientesMander(3, 4) = 1.0334
        CoeficientesMander(4, 4) = 1.0207
        CoeficientesMander(5, 4) = 1.0088
        CoeficientesMander(6, 4) = 0.9976
        CoeficientesMander(7, 4) = 0.9916
        CoeficientesMander(8, 4) = 0.9968
        CoeficientesMander(9, 4) = 0.9997
        CoeficientesMander(10, 4) = 1.0058
        CoeficientesMander(11, 4) = 1.0122
        CoeficientesMander(12, 4) = 1.0166
        CoeficientesMander(13, 4) = 1.0184
        CoeficientesMander(14, 4) = 1.0176
        CoeficientesMander(15, 4) = 1.0132
        CoeficientesMander(16, 4) = 1.0113
    End Sub

    Private Sub ElastoPlasticoCB_CheckedChanged(sender As Object, e As EventArgs) Handles ElastoPlasticoCB.CheckedChanged
        ' The flag is stored at once, unlike the other values, which wait for Aceptar.
        Mander(12) = ElastoPlasticoCB.Checked
        BuildSteelGraph()
    End Sub

    Private Sub T5_2_ValueChanged(sender As Object, e As EventArgs) Handles T5_2.ValueChanged
        ' Keeps the wire fu at fy·540/490; for example 490 gives 540.
        T5A_2.Value = T5_2.Value * 540 / 490
    End Sub

End Class
