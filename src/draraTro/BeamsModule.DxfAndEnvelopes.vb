' Builds DXF drawings of beams and computes design envelopes from beam force results. The two
' print routines share one flow. They reset the header, block and entity text buffers and the id
' counters, then select each beam in the ribbon and refresh the form before calling the drawing
' routines. Each beam's drawing is stacked at its own offset, then the entity section is closed,
' the file is assembled, and the user picks where to save and open it. The two envelope routines
' scan combination rows of DisBeams or Av_Beams in pairs, skipping combinations flagged in
' EQ_Select.UnusedCombo_Viga. They write comma-separated minimum, maximum and largest-magnitude
' values per station back into fixed rows of the same array.
Imports System.IO
Imports System.Threading
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports DraftingDemo.DXF
Imports DraftingDemo.DXF.Blocks
Imports DraftingDemo.DXF.Entities

Partial Module BeamsModule

    ''' <summary>
    ''' Draws every beam listed in RibbonVigaActual into one DXF. Nothing is produced unless a beam
    ''' name is shown and BeamGeomDG has rows.
    ''' </summary>
    Sub PrintDXFBeamsFloor()
        Try
            If FormularioPpal.RibbonVigaActual.TextBoxText = "" Then
                MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Sin datos")
                Exit Sub
            End If

            If FormularioPpal.BeamGeomDG.RowCount = 0 Then
                MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Sin datos")
                Exit Sub
            Else
            End If
            Dim CNT As Integer = FormularioPpal.RibbonVigaActual.DropDownItems.Count
            ' Spacing per beam is the box height, the box-to-axis distance, the axis diameter and
            ' the dimension distance above and below, plus 0.82 of fixed clearance. With
            ' MargenBeams = 2 and CNT = 3 the beams are drawn at 4, 2 and 0.
            Dim MargenBeams = CDbl(Settings.AlturaCajaViga.Value + Settings.CajaAEjeViga.Value + Settings.RadioEjeViga.Value * 2 + Settings.DistanciaVerticalCotasVigasUD.Value * 2) + 0.5 + 0.32

            DxfHT.Clear()
            DxfBlocks.Clear()
            DxfEntities.Clear()
            DXFfile.Clear()

            ' The counters used by the DXF helpers restart at fixed values on each export, so
            ' repeated exports number the same way.
            DXFid = 400
            DXFBlockId = 100

            ' Header and tables go into one buffer and blocks into another; both stay apart from
            ' the entities until DXF_close joins the three.
            DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
            DxfBlocks.AppendText(DXF.Blocks())

            For i As Integer = 1 To CNT

                ' Selecting the item changes the ribbon's current beam; Update repaints the form
                ' and the pause gives it time before the drawing routines run.
                FormularioPpal.RibbonVigaActual.SelectedItem = FormularioPpal.RibbonVigaActual.DropDownItems(i - 1)
                FormularioPpal.Update()
                Thread.Sleep(100)
                ' i = 1 gets the highest offset, so beams appear top to bottom in list order, with
                ' the last one at 0.
                Call BeamDrawing.DrawBeamBoxAndSupports(0, MargenBeams * (CNT - i))
                ' The longitudinal reinforcement routine runs twice, once for each value of its
                ' last flag.
                Call BeamDrawing.DrawBeamLongReinf(0, MargenBeams * (CNT - i), False)
                Call BeamDrawing.DrawBeamLongReinf(0, MargenBeams * (CNT - i), True)
                Call BeamDrawing.StirrupDraw(0, MargenBeams * (CNT - i))

            Next

            ' CloseEntities must wrap the collected entities before DXF_close assembles header,
            ' blocks and entities into DXFfile.
            DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
            DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))

        Catch ex As Exception
            ' A failure while building returns before the save dialog is shown, so no partial file
            ' is written.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (24)" & ex.Message & vbNewLine)
            Exit Sub
        End Try

        Dim svfd As SaveFileDialog = New SaveFileDialog
        svfd.DefaultExt = "*.dxf"
        svfd.Filter = "dxf Files|*.dxf"
        Try
            ' Nothing is saved or opened if the dialog is cancelled.
            If svfd.ShowDialog() = DialogResult.OK And svfd.FileName.Length > 0 Then
                Dim matriz() As String = DXFfile.Lines
                File.WriteAllLines(svfd.FileName, matriz)
                ' With BarrasAColorCB unchecked the file opens in the DraftingDemo viewer;
                ' otherwise Process.Start hands it to the application associated with .dxf files.
                If Not Settings.BarrasAColorCB.Checked Then
                    Dim FormX As New DraftingDemo.Form1
                    FormX.Show()
                    FormX.OpenFromCL(svfd.FileName)
                Else
                    Process.Start(Path.GetFullPath(svfd.FileName))
                End If

                FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(svfd.FileName) & vbNewLine)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
        svfd.Dispose()
    End Sub

    ''' <summary>
    ''' Draws all beams of all floors into one DXF. Each floor is a column of stacked beams, and
    ''' each later floor is moved along by Mover through the first drawing argument.
    ''' </summary>
    Sub PrintDXFAllBeams()
        Try

            ' Same spacing as the single-floor export, but without the extra 0.32.
            Dim MargenBeams = CDbl(Settings.AlturaCajaViga.Value + Settings.CajaAEjeViga.Value + Settings.RadioEjeViga.Value * 2 + Settings.DistanciaVerticalCotasVigasUD.Value * 2) + 0.5
            Dim piso_CNT As Integer = 0
            Dim longmax As Double = 0
            Dim Mover As Double = 0

            DxfHT.Clear()
            DxfBlocks.Clear()
            DxfEntities.Clear()
            DXFfile.Clear()

            DXFid = 400
            DXFBlockId = 100

            DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
            DxfBlocks.AppendText(DXF.Blocks())
            piso_CNT = FormularioPpal.RibbonPisoViga.DropDownItems.Count
            For i As Integer = 1 To piso_CNT

                FormularioPpal.RibbonPisoViga.SelectedItem = FormularioPpal.RibbonPisoViga.DropDownItems(i - 1)
                ' The beam list is read after the floor is selected. A floor with no beams is
                ' reported and skipped without changing Mover.
                If FormularioPpal.RibbonVigaActual.DropDownItems.Count = 0 Then
                    FormularioPpal.Consola.AppendText("Nada para imprimir en nivel " & FormularioPpal.RibbonPisoViga.TextBoxText & vbNewLine)
                    Continue For
                End If
                Dim CNT As Integer = FormularioPpal.RibbonVigaActual.DropDownItems.Count
                For j As Integer = 1 To CNT
                    FormularioPpal.RibbonVigaActual.SelectedItem = FormularioPpal.RibbonVigaActual.DropDownItems(j - 1)
                    FormularioPpal.Update()
                    System.Threading.Thread.Sleep(100)
                    ' LongCajas is reset so the value read after drawing belongs to this beam
                    ' alone.
                    BeamDrawing.LongCajas = 0
                    Call BeamDrawing.DrawBeamBoxAndSupports(Mover, MargenBeams * (CNT - j))
                    Call BeamDrawing.DrawBeamLongReinf(Mover, MargenBeams * (CNT - j), False)
                    Call BeamDrawing.DrawBeamLongReinf(Mover, MargenBeams * (CNT - j), True)
                    Call BeamDrawing.StirrupDraw(Mover, MargenBeams * (CNT - j))
                    If BeamDrawing.LongCajas > longmax Then
                        longmax = BeamDrawing.LongCajas
                    End If
                Next
                ' longmax is kept across floors, so the shift uses the longest beam seen so far
                ' plus a gap of 3. Floors whose longest beams are 12 and then 10 give Mover 15 and
                ' then 30.
                Mover += longmax + 3
            Next

            DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
            DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (25)" & ex.Message & vbNewLine)
            Exit Sub
        End Try

        Dim svfd As SaveFileDialog = New SaveFileDialog
        svfd.DefaultExt = "*.dxf"
        svfd.Filter = "dxf Files|*.dxf"
        Try
            If svfd.ShowDialog() = DialogResult.OK And svfd.FileName.Length > 0 Then
                Dim matriz() As String = DXFfile.Lines
                File.WriteAllLines(svfd.FileName, matriz)
                If Not Settings.BarrasAColorCB.Checked Then
                    Dim FormX As New DraftingDemo.Form1
                    FormX.Show()
                    FormX.OpenFromCL(svfd.FileName)
                Else
                    Process.Start(Path.GetFullPath(svfd.FileName))
                End If

                FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(svfd.FileName) & vbNewLine)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
        svfd.Dispose()

    End Sub

    ''' <summary>
    ''' For each column of DisBeams, builds three 11-station envelopes from combination rows 34
    ''' onward and stores them as text in rows 12, 13 and 16.
    ''' </summary>
    Sub CrearEnvDisBeam()
        Try

            ' Rows up to 33 hold other data, so at least row 34 must exist.
            If UBound(DisBeams, 1) <= 33 Then
                MsgBox("No hay combinaciones!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                Exit Sub
            Else
            End If
            Dim aux() As String
            Dim combos(10) As Double
            Dim combos1(10) As Double
            Dim combos2(10) As Double
            Dim nn As Integer
            Dim mgs As MsgBoxResult
            For n As Integer = 0 To UBound(DisBeams, 2)
                ' Arrays are cleared for each column so envelopes never carry over between beams.
                ' Max and min start at 0, so the stored maximum is never below 0 and the minimum
                ' never above 0.
                ReDim combos(10)
                ReDim combos1(10)
                ReDim combos2(10)
                nn = 0
                ' The even row of each pair feeds max and min, and the odd row feeds the largest
                ' magnitude. nn advances after each odd row, so rows 34 and 35 use nn 0, and rows
                ' 36 and 37 use nn 1.
                For i As Integer = 34 To UBound(DisBeams, 1)
                    If EQ_Select.UnusedCombo_Viga(nn) = 1 Then

                    Else
                        aux = Split(CStr(DisBeams(i, n)), ",")
                        ' At least 11 comma-separated values are needed; any extra values are
                        ' ignored.
                        If UBound(aux) < 10 Then
                            MsgBox("Estaciones incorrectas. No se cuenta con el número correcto de solicitaciones", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                            ' Returning here leaves earlier columns already rewritten and later
                            ' ones untouched.
                            Exit Sub
                        End If
                        For j As Integer = 0 To 10
                            If aux(j) = "" Then
                                ' Answering Yes substitutes 0.1 for the empty station and carries
                                ' on.
                                mgs = MsgBox("La viga " & DisBeams(1, n) & " piso " & DisBeams(2, n) & " presenta problemas al leer las solicitaciones!" & vbNewLine & "no se puede determinar el valor de la estación " & j & "¿Desea continuar? En caso afirmativo se asignará un valor de 0.1 a la solicitación.", MsgBoxStyle.YesNo + MsgBoxStyle.OkOnly)
                                If mgs = MsgBoxResult.No Then
                                    Exit Sub
                                End If
                                aux(j) = "0.1"
                            End If
                            If i Mod 2 = 0 Then
                                If CDbl(aux(j)) > combos(j) Then combos(j) = CDbl(aux(j))
                                If CDbl(aux(j)) < combos1(j) Then combos1(j) = CDbl(aux(j))
                            Else
                                ' The sign is kept: station values of -7 and 4 store -7.
                                If Math.Abs(CDbl(aux(j))) > Math.Abs(combos2(j)) Then combos2(j) = CDbl(aux(j))
                            End If
                        Next
                    End If

                    If i Mod 2 <> 0 Then
                        nn = nn + 1
                    End If
                Next
                ' Row 12 gets the minima, row 13 the maxima and row 16 the largest-magnitude
                ' values, each joined with commas, and the trailing comma is then removed.
                DisBeams(12, n) = Nothing
                DisBeams(13, n) = Nothing
                DisBeams(16, n) = Nothing
                For j As Integer = 0 To 10
                    DisBeams(12, n) = DisBeams(12, n) & combos1(j) & ","
                    DisBeams(13, n) = DisBeams(13, n) & combos(j) & ","
                    DisBeams(16, n) = DisBeams(16, n) & combos2(j) & ","
                Next
                DisBeams(12, n) = DisBeams(12, n).remove(DisBeams(12, n).Length - 1)
                DisBeams(13, n) = DisBeams(13, n).remove(DisBeams(13, n).Length - 1)
                DisBeams(16, n) = DisBeams(16, n).remove(DisBeams(16, n).Length - 1)
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (26): crear envolvente de diseño de tramos de vigas" & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the envelope only for the Av_Beams column whose row 1 matches the current beam and
    ''' row 3 the current floor. It then adjusts the envelope by the chosen design setting and
    ''' writes rows 14, 15 and 16.
    ''' </summary>
    Sub CrearEnvAvBeam()
        Try

            ' Combination data starts at row 18.
            If UBound(Av_Beams, 1) <= 18 Then
                MsgBox("No hay combinaciones!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                Exit Sub
            Else
            End If
            Dim aux() As String
            Dim combos(10) As Double
            Dim combos1(10) As Double
            Dim combos2(10) As Double
            Dim nn As Integer = 0
            Dim FilaDelPar As Double = 1
            Dim mgs As MsgBoxResult

            For n As Integer = 0 To UBound(Av_Beams, 2)
                If FormularioPpal.RibbonVigaActual.TextBoxText = Av_Beams(1, n) And FormularioPpal.RibbonPisoViga.TextBoxText = Av_Beams(3, n) Then
                    ' Arrays start with one slot and are sized from the first used row, so the
                    ' station count follows the data instead of being fixed at 11.
                    ReDim combos(0)
                    ReDim combos1(0)
                    ReDim combos2(0)
                    For i As Integer = 18 To UBound(Av_Beams, 1)
                        If EQ_Select.UnusedCombo_Viga(nn) = 1 Then

                        Else
                            aux = Split(CStr(Av_Beams(i, n)), ",")
                            If UBound(combos) = 0 Then
                                ReDim combos(UBound(aux))
                                ReDim combos1(UBound(aux))
                                ReDim combos2(UBound(aux))
                            End If

                            If UBound(aux) < 10 Then
                                MsgBox("Estaciones incorrectas. No se cuenta con el número correcto de solicitaciones", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                                Exit Sub
                            End If
                            For j As Integer = 0 To UBound(aux)
                                If aux(j) = "" Then
                                    mgs = MsgBox("La viga actual presenta problemas al leer las solicitaciones!" & vbNewLine & "no se puede determinar el valor de la estación " & j & "¿Desea continuar? En caso afirmativo se asignará un valor de 0.1 a la solicitación.", MsgBoxStyle.YesNo + MsgBoxStyle.OkOnly)
                                    If mgs = MsgBoxResult.No Then
                                        Exit Sub
                                    End If
                                    aux(j) = "0.1"
                                End If
                                If i Mod 2 = 0 Then
                                    If CDbl(aux(j)) > combos(j) Then combos(j) = CDbl(aux(j))
                                    If CDbl(aux(j)) < combos1(j) Then combos1(j) = CDbl(aux(j))
                                Else
                                    If Math.Abs(CDbl(aux(j))) > Math.Abs(combos2(j)) Then combos2(j) = CDbl(aux(j))
                                End If
                            Next
                        End If
                        ' FilaDelPar counts the two rows of each combination, so nn moves on every second
                        ' row.
                        If FilaDelPar = 2 Then
                            FilaDelPar = 1
                            nn = nn + 1
                        Else
                            FilaDelPar += 1
                        End If
                    Next

                    ' The ratios depend on CB_DMO or CB_DES; with neither, 99 makes both
                    ' adjustments almost vanish.
                    Dim Maximo As Double = 0
                    Dim DIV_RED As Double
                    Dim DIV_AUM As Double
                    If Settings.CB_DMO.Checked Then
                        DIV_RED = 3
                        DIV_AUM = 5
                    ElseIf Settings.CB_DES.Checked Then
                        DIV_RED = 2
                        DIV_AUM = 4
                    Else
                        DIV_RED = 99
                        DIV_AUM = 99
                    End If
                    ' Stations are handled in groups of 11, reading j to j+10, so each group needs
                    ' all 11 entries present.
                    For j As Integer = 0 To UBound(combos1) Step 11
                        Maximo = 0
                        For k As Integer = j To j + 10
                            ' At the group's first and last station the maximum is raised to at
                            ' least |minimum|/DIV_RED. With DIV_RED = 3, a minimum of -30 and a
                            ' maximum of 4 give a maximum of 10.
                            If k = j Or k = j + 10 Then
                                If Math.Abs(combos1(k) / DIV_RED) > combos(k) Then
                                    combos(k) = Math.Abs(combos1(k) / DIV_RED)
                                End If
                            End If
                            ' Maximo ends as the largest of |min| and max across the group, taking
                            ' the raised end values into account.
                            If Math.Abs(combos1(k)) > Maximo Then
                                Maximo = Math.Abs(combos1(k))
                            End If
                            If combos(k) > Maximo Then
                                Maximo = combos(k)
                            End If
                        Next
                        For k As Integer = j To j + 10
                            ' Every station is brought to at least Maximo/DIV_AUM on both sides.
                            ' With Maximo 30 and DIV_AUM 5, a maximum of 2 becomes 6, and a
                            ' minimum with magnitude below 6 becomes -6.
                            If Math.Abs(combos1(k)) < Maximo / DIV_AUM Then
                                combos1(k) = -Maximo / DIV_AUM
                            End If
                            If combos(k) < Maximo / DIV_AUM Then
                                combos(k) = Maximo / DIV_AUM
                            End If

                        Next
                    Next

                    ' Unlike CrearEnvDisBeam, results go to rows 14 (min), 15 (max) and 16
                    ' (largest magnitude).
                    Av_Beams(14, n) = Nothing
                    Av_Beams(15, n) = Nothing
                    Av_Beams(16, n) = Nothing
                    For j As Integer = 0 To UBound(combos)
                        Av_Beams(14, n) = Av_Beams(14, n) & combos1(j) & ","
                        Av_Beams(15, n) = Av_Beams(15, n) & combos(j) & ","
                        Av_Beams(16, n) = Av_Beams(16, n) & combos2(j) & ","
                    Next
                    Av_Beams(14, n) = Av_Beams(14, n).remove(Av_Beams(14, n).Length - 1)
                    Av_Beams(15, n) = Av_Beams(15, n).remove(Av_Beams(15, n).Length - 1)
                    Av_Beams(16, n) = Av_Beams(16, n).remove(Av_Beams(16, n).Length - 1)
                    ' Only the first matching column is processed.
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (27): crear envolvente de diseño de vigas" & ex.Message & vbNewLine)
        End Try
    End Sub

End Module
