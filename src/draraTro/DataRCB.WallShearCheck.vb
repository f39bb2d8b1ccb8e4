' Checks wall shear story by story, sizes shear steel, and exports the current column drawing to
' DXF. VerificarCortanteMuro reads per-story shear demands, section sizes and Nu values from one
' column of Av_Vertical. From these it derives in-plane and out-of-plane capacities and
' reinforcement ratios, writes one grid row and one summary line per story, then shows
' WallShearData. DisenoCortante turns a shear demand into required steel area with a minimum
' floor. PrintColumn resets the shared DXF buffers and id counters, builds header, blocks and
' entities in that order, joins them with DXF_close and saves the result.
Partial Module DataRCB


    ''' <summary>
    ''' Rows 41, 42, 48 and 49 of Av_Vertical each hold one "_"-separated chunk per story; each
    ''' chunk is a ","-separated list with one value per load combination.
    ''' </summary>
    Sub VerificarCortanteMuro()
        Dim Av_TL() As String = Split(Av_Vertical(41, ColumnIndex), "_")
        Dim Av_ML() As String = Split(Av_Vertical(42, ColumnIndex), "_")
        Dim Av_TR() As String = Split(Av_Vertical(48, ColumnIndex), "_")
        Dim Av_MR() As String = Split(Av_Vertical(49, ColumnIndex), "_")

        ' Story, tb_name and Nu share the story index Rows, while tb_titles and tb_sections are
        ' parallel lists matched by section name.
        Dim Story() As String = Split(Av_Vertical(4, ColumnIndex), ",")
        Dim tb_name() As String = Split(Av_Vertical(8, ColumnIndex), ",")
        Dim tb_titles() As String = Split(Av_Vertical(9, ColumnIndex), "-")
        Dim tb_sections() As String = Split(Av_Vertical(14, ColumnIndex), "-")
        Dim Nu() As String = Split(Av_Vertical(7, ColumnIndex), ",")

        'Force combinations
        Dim m, n, o As String()


        'Loop variables_____________________________

        'Materials
        Dim ind As Integer

        'Force results
        Dim Top_FirstFace(UBound(Story) - 1) As Double              'Top: Mayor valor de fuerza en la primera cara superior
        Dim Top_SecondFace(UBound(Story) - 1) As Double             'Top: Mayor valor de fuerza en la segunda cara superior
        Dim Vu_In, Vu_Out As Double                                 'Top: Fuerza critica InPlane y OutPlane
        Dim In_P, Out_P As Integer                                  'Top: Combinación critica InPlane y OutPlane                             

        'Constructive and geometry variables_______________
        Dim t_t As Double                                   'Top: Sección total


        'Flags
        Dim state As Integer = -1                           'Cambia la posción de escritura en el dataGrid
        Dim Comment As String                               'Incumplimientos
        Dim In_P_F As Integer
        Dim Out_P_F As Integer

        ' phi1TB replaces phi2TB when CB_DMI is checked; phiT then enters every ratio and capacity
        ' below and is shown in cell 3.
        Dim phiT As Double = Settings.phi2TB.Value
        If Settings.CB_DMI.Checked Then phiT = Settings.phi1TB.Value

        ' Clearing first keeps state, which starts at -1 and is bumped before each write, aligned
        ' with the rows added in this run.
        WallShearData.ResultsDGTop.Rows.Clear()

        Try

            ' The loop stops one short of UBound(Story), so the last split element gets no row;
            ' the face arrays are sized to match.
            For Rows As Integer = 0 To UBound(Story) - 1

                In_P_F = 0
                Out_P_F = 0

                ' TL and TR feed one running maximum, so Top_FirstFace ends as the largest
                ' absolute value across both, and In_P_F is its index within whichever list held
                ' it; if all values are zero both stay 0.
                n = Split(Av_TL(Rows), ",")
                For i As Integer = 0 To UBound(n)
                    If Math.Abs(CDbl(n(i))) > Top_FirstFace(Rows) Then
                        Top_FirstFace(Rows) = Math.Abs(CDbl(n(i)))
                        In_P_F = i

                    End If
                Next

                n = Split(Av_TR(Rows), ",")
                For i As Integer = 0 To UBound(n)
                    If Math.Abs(CDbl(n(i))) > Top_FirstFace(Rows) Then
                        Top_FirstFace(Rows) = Math.Abs(CDbl(n(i)))
                        In_P_F = i

                    End If
                Next

                ' ML and MR are merged the same way into Top_SecondFace and Out_P_F.
                o = Split(Av_ML(Rows), ",")
                For i As Integer = 0 To UBound(o)
                    If Math.Abs(CDbl(o(i))) > Top_SecondFace(Rows) Then
                        Top_SecondFace(Rows) = Math.Abs(CDbl(o(i)))
                        Out_P_F = i

                    End If
                Next

                o = Split(Av_MR(Rows), ",")
                For i As Integer = 0 To UBound(o)
                    If Math.Abs(CDbl(o(i))) > Top_SecondFace(Rows) Then
                        Top_SecondFace(Rows) = Math.Abs(CDbl(o(i)))
                        Out_P_F = i

                    End If
                Next


                ' If no title matches, ind keeps its value from the previous story (0 on the
                ' first), and that section is used.
                For j As Integer = 0 To UBound(tb_titles)
                    If tb_titles(j) = tb_name(Rows) Then
                        ind = j
                        Exit For
                    End If
                Next
                ' Entries are expected as "AxB"; any other part count stops the whole check,
                ' leaving rows already written and never showing the dialog.
                m = Split(tb_sections(ind), "x")


                If UBound(m) <> 1 Then
                    MsgBox("La sección debe ser rectangular", vbExclamation)
                    Exit Sub
                Else
                    t_t = m(0) * m(1) * 100
                End If

                Dim t_inf As Double             't: alto del muro, L: ancho
                Dim L_inf As Double
                ' The larger dimension becomes t_inf and the smaller L_inf, both divided by 100;
                ' "200x20" gives t_inf 2 and L_inf 0.2.
                If CDbl(m(0)) > CDbl(m(1)) Then
                    t_inf = m(0) / 100
                    L_inf = m(1) / 100
                Else
                    t_inf = m(1) / 100
                    L_inf = m(0) / 100
                End If

                Dim hw As Double
                ' hw is column 1 of the last row of CoordenadasDeEntrePisos, so every story uses
                ' the same height.
                hw = CoordenadasDeEntrePisos(UBound(CoordenadasDeEntrePisos), 1)
                Dim alp_c As Double
                ' alp_c falls linearly from 0.25 at hw/t_inf = 1.5 to 0.17 at 2.0; a ratio of 1.75
                ' gives -0.16*1.75+0.49 = 0.21.
                If hw / t_inf <= 1.5 Then
                    alp_c = 0.25
                ElseIf hw / t_inf >= 2.0 Then
                    alp_c = 0.17
                Else
                    alp_c = -0.16 * hw / t_inf + 0.49
                End If


                Dim rho_n_min As Double
                ' With this ratio, alp_c*sqrt(Nu) + rho*Fy equals 0.66*sqrt(Nu); a required rho_n1
                ' above it marks the section insufficient.
                rho_n_min = (0.66 - alp_c) * Math.Pow(Nu(Rows), 0.5) / Settings.FyTB.Value

                Dim top_start As Double
                Dim pos_nV1 As Double
                Dim pos_nV2 As Double
                ' -99 means no covering bar was found; the variable first holds a Settings.DG row
                ' index and is later overwritten with a diameter.
                Dim bar_diameter_top_nStart As Double = -99



                ' Both story levels (columns 0 and 3) are tested, and the largest bar index
                ' covering either is kept.
                For j As Integer = 0 To 1
                    If j = 0 Then
                        top_start = CoordenadasDeEntrePisos(Rows, 0)
                    Else
                        top_start = CoordenadasDeEntrePisos(Rows, 3)
                    End If

                    For k = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                        ' A "90" in cell 4 or 5 subtracts the Settings.DG cell 5 value for that
                        ' bar size from the covered range, which runs from cell 3 to cell 3 + cell
                        ' 2 minus those deductions.
                        If FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(4).Value = "90" Then pos_nV1 = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(1).Value).Cells(5).Value Else pos_nV1 = 0
                        If FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(5).Value = "90" Then pos_nV2 = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(1).Value).Cells(5).Value Else pos_nV2 = 0
                        If (top_start >= FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(3).Value) And (top_start <= (FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(3).Value + FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(2).Value - pos_nV1 - pos_nV2)) Then
                            If FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(1).Value > bar_diameter_top_nStart Then bar_diameter_top_nStart = FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(1).Value
                        End If
                    Next
                Next


                ' The row's area (cell 2) becomes a diameter sqrt(4A/pi) rounded to 2 places; an
                ' area of 1.99 gives 1.59. With no bar, -99 stays and passes the <= 1.59 test
                ' below.
                If bar_diameter_top_nStart <> -99 Then bar_diameter_top_nStart = Math.Round((4 * Settings.DG.Rows(bar_diameter_top_nStart).Cells(2).Value / Math.PI) ^ (0.5), 2)
                Dim x As Double         'Dummy variables

                'Cálculo de la cuantía dependiendo de cara exterior e interna: rho_n

                'nxx: Cuantía (n: in plane ó out plane, xx: número de cara)____________________ 
                Dim rho_n1 As Double    'Resistencia a lo mínimo de resistencia (p=1.09,fye<=1.17*fy)
                Dim rho_n2 As Double    'Resistencia con cuantía máxima del concreto (phi=1, 0.85fc)

                'nxx: Cuantía minima horizontal y vertical (n: in plane ó out plane, xx: wh (cuantía minima horizontal) ó wv (cuantía minima vertical))____________________ 
                Dim rho_w1 As Double

                Dim rho_w1_c As Double = 0  'rho_w1 calculada
                ' The face with the larger peak is taken as in-plane and drives rho_n1 with alp_c
                ' over t_t; the other drives rho_n2 with a fixed 0.17. On a tie the Else branch
                ' runs.
                If Top_FirstFace(Rows) > Top_SecondFace(Rows) Then
                    rho_n1 = Top_FirstFace(Rows) * 10000 / (phiT * t_t * Settings.FyTB.Value) - alp_c * Math.Pow(Nu(Rows), 0.5) / Settings.FyTB.Value
                    rho_n2 = Top_SecondFace(Rows) * 10000 / (phiT * t_inf * 1000 * L_inf * 1000 * Settings.FyTB.Value) - 0.17 * Math.Pow(Nu(Rows), 0.5) / Settings.FyTB.Value

                    ' Below the 0.083*sqrt(Nu) demand threshold rho_w1 is 0.002 and x is 0.0012,
                    ' or 0.0015 for a diameter above 1.59; otherwise both start at 0.0025.
                    If Top_FirstFace(Rows) < 0.083 * t_t * Math.Pow(Nu(Rows), 0.5) / 10000 Then
                        rho_w1 = 0.002
                        If bar_diameter_top_nStart <= 1.59 Then x = 0.0012 Else x = 0.0015
                    Else
                        rho_w1 = 0.0025
                        x = 0.0025
                        ' x can grow with rho_n1: hw/t_inf = 2 and rho_n1 = 0.0045 give 0.0025 +
                        ' 0.5*0.5*0.002 = 0.003.
                        If rho_n1 > 0.0025 Then rho_w1_c = 0.0025 + 0.5 * (2.5 - hw / t_inf) * (rho_n1 - 0.0025)
                        If rho_w1_c > x Then x = rho_w1_c
                    End If
                    Vu_In = Top_FirstFace(Rows)
                    Vu_Out = Top_SecondFace(Rows)
                    In_P = In_P_F
                    Out_P = Out_P_F
                Else
                    ' Mirror of the branch above with faces and combination indices swapped; keep
                    ' both in step when editing a formula.
                    rho_n1 = Top_SecondFace(Rows) * 10000 / (phiT * t_t * Settings.FyTB.Value) - alp_c * Math.Pow(Nu(Rows), 0.5) / Settings.FyTB.Value
                    rho_n2 = Top_FirstFace(Rows) * 10000 / (phiT * t_inf * 1000 * L_inf * 1000 * Settings.FyTB.Value) - 0.17 * Math.Pow(Nu(Rows), 0.5) / Settings.FyTB.Value
                    If Top_SecondFace(Rows) < 0.083 * t_t * Math.Pow(Nu(Rows), 0.5) / 10000 Then
                        rho_w1 = 0.002
                        If bar_diameter_top_nStart <= 1.59 Then x = 0.0012 Else x = 0.0015
                    Else
                        rho_w1 = 0.0025
                        x = 0.0025
                        If rho_n1 > 0.0025 Then rho_w1_c = 0.0025 + 0.5 * (2.5 - hw / t_inf) * (rho_n1 - 0.0025)
                        If rho_w1_c > x Then x = rho_w1_c
                    End If
                    Vu_In = Top_SecondFace(Rows)
                    Vu_Out = Top_FirstFace(Rows)
                    In_P = Out_P_F
                    Out_P = In_P_F
                End If

                ' rho_n1 is raised to the rho_w1 minimum, and a negative rho_n2, which occurs when
                ' the 0.17 term alone covers the demand, is clamped to 0 before the capacities are
                ' rebuilt.
                If rho_n1 < rho_w1 Then rho_n1 = rho_w1
                If rho_n2 < 0 Then rho_n2 = 0

                ' Cuantía minima de refuerzo cortante horizontal

                If hw / t_inf <= 2.0 Then

                    ' When hw/t_inf <= 2, x is raised to at least rho_n1.
                    If x < rho_n1 Then
                        x = rho_n1
                    End If

                End If

                WallShearData.ResultsDGTop.Rows.Add()
                state = state + 1

                Comment = "OK"
                ' This status is set first and is not replaced by the interaction check on cell
                ' 13.
                If rho_n1 > rho_n_min Then Comment = "Sección insuficiente"
                WallShearData.ResultsDGTop.Rows(state).Cells(0).Value = Story(Rows)
                ' Capacities are rebuilt from the clamped ratios with the same terms as the ratio
                ' formulas, so cells 11 and 12 compare demand to these values.
                WallShearData.ResultsDGTop.Rows(state).Cells(1).Value = Math.Round(phiT * t_t * (alp_c * Math.Pow(Nu(Rows), 0.5) + rho_n1 * Settings.FyTB.Value) / 10000, 2)
                WallShearData.ResultsDGTop.Rows(state).Cells(2).Value = Math.Round(phiT * (0.17 * Math.Pow(Nu(Rows), 0.5) * t_inf * 1000 * L_inf * 1000 + rho_n2 * Settings.FyTB.Value * t_inf * 1000 * L_inf * 1000) / 10000, 2)
                WallShearData.ResultsDGTop.Rows(state).Cells(3).Value = phiT
                WallShearData.ResultsDGTop.Rows(state).Cells(4).Value = Vu_In
                WallShearData.ResultsDGTop.Rows(state).Cells(5).Value = Vu_Out

                ' Cell 6 is 2 when L_inf + 0.02 + wall cover reaches 0.25 or the in-plane demand
                ' exceeds 0.17*sqrt(Nu)*t_t/10000, else 1; cell 7 repeats that shear test as
                ' "Si"/"No".
                If L_inf + 0.02 + Settings.RecubrimientoMurosTXT.Value >= 0.25 Then
                    WallShearData.ResultsDGTop.Rows(state).Cells(6).Value = 2
                ElseIf Vu_In > 0.17 * Math.Pow(Nu(Rows), 0.5) * t_t / 10000 Then
                    WallShearData.ResultsDGTop.Rows(state).Cells(6).Value = 2
                Else
                    WallShearData.ResultsDGTop.Rows(state).Cells(6).Value = 1
                End If
                If Vu_In > 0.17 * Math.Pow(Nu(Rows), 0.5) * t_t / 10000 Then
                    WallShearData.ResultsDGTop.Rows(state).Cells(7).Value = "Si"
                Else
                    WallShearData.ResultsDGTop.Rows(state).Cells(7).Value = "No"
                End If
                WallShearData.ResultsDGTop.Rows(state).Cells(8).Value = Math.Round(rho_n1, 4)
                WallShearData.ResultsDGTop.Rows(state).Cells(9).Value = Math.Round(rho_n2, 4)
                WallShearData.ResultsDGTop.Rows(state).Cells(10).Value = Math.Round(x, 4)
                ' Cells 11 and 12 are demand over capacity rounded to 0.1, read back from cells
                ' 4/1 and 5/2, and cell 13 is their sum.
                WallShearData.ResultsDGTop.Rows(state).Cells(11).Value = Math.Round(WallShearData.ResultsDGTop.Rows(state).Cells(4).Value / WallShearData.ResultsDGTop.Rows(state).Cells(1).Value, 1)
                WallShearData.ResultsDGTop.Rows(state).Cells(12).Value = Math.Round(WallShearData.ResultsDGTop.Rows(state).Cells(5).Value / WallShearData.ResultsDGTop.Rows(state).Cells(2).Value, 1)
                WallShearData.ResultsDGTop.Rows(state).Cells(13).Value = WallShearData.ResultsDGTop.Rows(state).Cells(11).Value + WallShearData.ResultsDGTop.Rows(state).Cells(12).Value
                If WallShearData.ResultsDGTop.Rows(state).Cells(13).Value > 1.5 And Comment = "OK" Then Comment = "Interacción de corte > 1.5!"
                ' Combination indices are 0-based positions within the face lists.
                WallShearData.Resumen.Items.Add(Story(Rows) & " revisado. Combinaciones: In-P: " & In_P & " Out-P: " & Out_P & " Estado: " & Comment)
            Next

            ' The dialog opens only after every story is processed; any error in the loop, such as
            ' an unparsable number, goes to the Catch instead.
            WallShearData.ShowDialog()

        Catch ex As Exception
            MsgBox("No se pudo completar la operación", vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' Rounding happens before the minimum check: Vu 90, phi 0.75, Vc 100, Fy 420 and d 0.5 give
    ''' (120-100)/210 = 0.095, rounded to 0.1; anything below Asmin or zero returns Asmin.
    ''' </summary>
    Function DisenoCortante(Vu As Double, Vc As Double, Fy As Double, d As Double, phi As Double, Asmin As Double)
        Dim As_1 As Double = Math.Round(((Vu / phi) - Vc) / (Fy * d), 2)
        If As_1 < 0 Or As_1 < Asmin Then As_1 = Asmin
        Return As_1
    End Function

    ''' <summary>
    ''' Nothing is drawn without a current column name, which defaults to the title "COLUMNA name
    ''' (ES 1)".
    ''' </summary>
    Sub PrintColumn()
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", vbExclamation, "Sin datos")
            Exit Sub
        End If

        Dim ColName As String
        Dim rtb As SaveFileDialog
        ColName = FormularioPpal.RibbonColActual.TextBoxText
        ColName = "COLUMNA " & ColName & " (ES 1)"
        If FormularioPpal.RibbonGrupoColActual.TextBoxText <> "" Then

            ' Yes titles the drawing with the group list, No keeps the single-column title, and
            ' Cancel exits before any buffer is reset; the answer stays in GroupDraw.
            GroupDraw = MsgBox("¿Desea dibujar el grupo de columnas?", vbYesNoCancel, "Tipo de dibujo")
            Dim nCol() As String = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
            ' The count is the number of comma-separated entries, so "C1,C2,C3" gives "(SON 3)".
            Dim ColumnNumber As Integer = UBound(nCol) + 1

            If GroupDraw = vbYes Then
                ColName = FormularioPpal.RibbonGrupoColActual.TextBoxText
                If ColName = "" Then ColName = FormularioPpal.RibbonColActual.TextBoxText

                If ColumnNumber = 1 Then
                    ColName = "COLUMNAS " & ColName & " (ES 1)"
                Else
                    ColName = "COLUMNAS " & ColName & " (SON " & ColumnNumber & ")"
                End If
            ElseIf GroupDraw = vbCancel Then
                Exit Sub
            End If
        End If

        ' Wall list, DXF buffers, id counters (400 and 100) and the section x offset are reset so
        ' each export starts from the same numbering.
        VerticalDrawing.WallsToDraw.Clear()

        DxfHT.Clear()
        DxfBlocks.Clear()
        DxfEntities.Clear()
        DXFfile.Clear()


        DXFid = 400
        DXFBlockId = 100

        VerticalDrawing.XfinalSeccion = 0


        ' Order matters: header and blocks first, then the drawing, then CloseEntities on the
        ' entity text, and only then DXF_close joins the three parts.
        DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
        DxfBlocks.AppendText(DXF.Blocks())
        VerticalDrawing.DrawVerticalBoxAndBeams(0, ColName)

        DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)

        DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))



        rtb = New SaveFileDialog()
        rtb.DefaultExt = "*.dxf"
        rtb.Filter = "dxf Files|*.dxf"


        Try
            ' The file is written only when the user confirms a non-empty name.
            If rtb.ShowDialog = Windows.Forms.DialogResult.OK And rtb.FileName.Length > 0 Then
                Dim Content() As String = DXFfile.Lines
                IO.File.WriteAllLines(rtb.FileName, Content)
                ' Unchecked, the file opens in the DraftingDemo viewer; checked, Process.Start
                ' hands it to the program associated with .dxf.
                If Not Settings.BarrasAColorCB.Checked Then
                    Dim frm = New DraftingDemo.Form1()
                    frm.Show()
                    frm.OpenFromCL(rtb.FileName)
                Else
                    System.Diagnostics.Process.Start(System.IO.Path.GetFullPath(rtb.FileName))
                End If

                FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & System.IO.Path.GetFullPath(rtb.FileName) & vbCrLf)
            End If
        Catch ex As Exception
            ' Write or open failures show the exception message; the built DXF buffers are kept.
            MsgBox(ex.Message, vbCritical, "Error")
        End Try

    End Sub
End Module
