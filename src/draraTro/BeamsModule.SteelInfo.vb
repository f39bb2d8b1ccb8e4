' Works out, for one position X along a beam, the longitudinal bar and stirrup data that apply
' there, and packs the results into a 20-slot Double array. It reads the placed-reinforcement grid
' on the main form and the bar table in Settings. Reinforcement grid rows feed two per-slot
' matrices and running sums. Those matrices are then reduced to bar counts, widths and areas, and
' the stirrup grid supplies leg counts, spacing and area per length. Any failure is written to the
' main form's console instead of being raised.
Option Explicit On
Imports draraTro.FormularioPpal
Imports draraTro.ColumnsModule
Partial Module BeamsModule

    ''' <summary>
    ''' Returns an Object holding the Double array, or Nothing when an exception reaches the Catch.
    ''' Every bar number read from the grids is used directly as a row index into Settings.DG, and
    ''' column 2 of that table is read as the bar area.
    ''' </summary>
    Public Function GetSteel_Info(ByVal X As Double)
        Try
            ' Slot meanings come from the assignments below: 0–5 hold top and bottom widths, areas
            ' and centroid depths; 6 and 7 hold the smallest and largest bar diameters; 8–12 and
            ' 15 hold stirrup data; 13 and 14 hold bar counts; 16–19 hold area sums.
            Dim Beam_SteelInfo(19) As Double
            Dim LongSuperior As Integer
            Dim LongInferior As Integer
            ' Each matrix row is keyed by cell 7 of a reinforcement row, with columns (count, bar
            ' number, layer). Rows run 0..RenglonesUpDown, so a cell 7 value outside that range
            ' throws and lands in the Catch.
            Dim NoBarrasMatrix(Settings.RenglonesUpDown.Value, 2), NoBarrasMatrixInf(Settings.RenglonesUpDown.Value, 2) As Double
            ' Sentinels for the min and max search below; they stay at 999 and -999 only if no bar
            ' covers X.
            Beam_SteelInfo(6) = 999
            Beam_SteelInfo(7) = -999
            For ReinfIdx = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                Dim Dist1Stl, Dist2Stl As Double
                ' A "90" or "180" hook at either end shortens the usable length by the bar table's
                ' column 5 or column 7 value. Any other text deducts nothing.
                If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(4).Value = "90" Then
                    Dist1Stl = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(5).Value
                ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(4).Value = "180" Then
                    Dist1Stl = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(7).Value
                Else
                    Dist1Stl = 0
                End If
                If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(5).Value = "90" Then
                    Dist2Stl = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(5).Value
                ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(5).Value = "180" Then
                    Dist2Stl = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(7).Value
                Else
                    Dist2Stl = 0
                End If
                ' Rows whose cell 9 equals 1 are skipped entirely, in both the Inferior and the
                ' Superior branch.
                If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(6).Value = "Inferior" And FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(9).Value <> 1 Then 'Bloque para medir refuerzo longitudinal inferior
                    ' X must lie between the start (cell 3) and start plus length (cell 2) less
                    ' both hook deductions. For example, start 2, length 6, hooks 0.3 and 0 give a
                    ' range from 2 to 7.7, with both conversions set to 1.
                    If X >= FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(3).Value / IDUnitsConv(0) And X <= FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(3).Value / IDUnitsConv(0) + FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(2).Value / IDUnitsConv(8) - Dist1Stl - Dist2Stl Then
                        ' When several rows share a slot, only the row with the largest bar number
                        ' is kept, together with its count and layer. A slot that is still empty
                        ' holds bar number 0, so any positive bar number fills it.
                        If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value > NoBarrasMatrix(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 1) Then
                            NoBarrasMatrix(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 0) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(0).Value
                            NoBarrasMatrix(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 1) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value
                            NoBarrasMatrix(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 2) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(8).Value
                        End If
                        If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value < Beam_SteelInfo(6) Then
                            Beam_SteelInfo(6) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value
                        End If
                        If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value > Beam_SteelInfo(7) Then
                            Beam_SteelInfo(7) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value
                        End If

                        ' Diameter from area: sqrt(4A/π), rounded to 2 decimals, then divided by
                        ' 100. For example, A = 1.27 gives 1.27 and then 0.0127.
                        Dim BarDiameter As Double = Math.Round((4 * Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(2).Value / Math.PI) ^ (1 / 2), 2) / 100
                        Beam_SteelInfo(16) = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(2).Value * FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(0).Value + Beam_SteelInfo(16) 'Suma el área de estribos para toda la sección independientemente de si es o no acero de refuerzo
                        Beam_SteelInfo(2) = (Settings.RecubrimientoVigasTXT.Text + ColumnsModule.SysVar(12) + BarDiameter / 2 + (FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(8).Value - 1) * ColumnsModule.SysVar(13)) * Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(2).Value * FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(0).Value + Beam_SteelInfo(2) 'Suma la distancia al centroide de las barras de refuerzo
                    End If
                ElseIf FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(6).Value = "Superior" And FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(9).Value <> 1 Then 'Bloque para medir refuerzo longitudinal superior
                    ' Same steps as the Inferior branch, but this branch fills NoBarrasMatrixInf
                    ' and slots 17 and 5 instead of NoBarrasMatrix and slots 16 and 2.
                    If X >= FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(3).Value / IDUnitsConv(0) And X <= FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(3).Value / IDUnitsConv(0) + FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(2).Value / IDUnitsConv(8) - Dist1Stl - Dist2Stl Then
                        If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value > NoBarrasMatrixInf(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 1) Then
                            NoBarrasMatrixInf(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 0) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(0).Value
                            NoBarrasMatrixInf(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 1) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value
                            NoBarrasMatrixInf(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(7).Value, 2) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(8).Value
                        End If
                        If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value < Beam_SteelInfo(6) Then
                            Beam_SteelInfo(6) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value
                        End If
                        If FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value > Beam_SteelInfo(7) Then
                            Beam_SteelInfo(7) = FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value
                        End If

                        Dim BarDiameter As Double = Math.Round((4 * Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(2).Value / Math.PI) ^ (1 / 2), 2) / 100
                        Beam_SteelInfo(17) = Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(2).Value * FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(0).Value + Beam_SteelInfo(17) 'Suma el área de estribos para toda la sección independientemente de si es o no acero de refuerzo
                        Beam_SteelInfo(5) = (Settings.RecubrimientoVigasTXT.Text + ColumnsModule.SysVar(12) + BarDiameter / 2 + (FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(8).Value - 1) * ColumnsModule.SysVar(13)) * Settings.DG.Rows(FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(1).Value).Cells(2).Value * FormularioPpal.RefuerzoColocadoDG.Rows(ReinfIdx).Cells(0).Value + Beam_SteelInfo(5) 'Suma la distancia al centroide de las barras de refuerzo
                    End If
                End If
            Next
            ' Starts at 1, so matrix slot 0 never contributes to counts or areas. NoBarrasMatrix,
            ' filled from Inferior rows, feeds LongSuperior and slots 0 and 1; NoBarrasMatrixInf
            ' feeds LongInferior and slots 3 and 4.
            For i = 1 To Settings.RenglonesUpDown.Value 'Crea la matriz de número de barras por refuerzo longitudinal y cuenta por aparte las longitudinales superiores e inferiores para revisar el pitch
                ' Only slots whose kept row is in layer 1 count toward the bar count, the width
                ' sum and the area.
                If NoBarrasMatrix(i, 2) = 1 Then
                    LongSuperior = LongSuperior + NoBarrasMatrix(i, 0)
                    Beam_SteelInfo(0) = Beam_SteelInfo(0) + NoBarrasMatrix(i, 0) * (4 * Settings.DG.Rows(NoBarrasMatrix(i, 1)).Cells(2).Value / Math.PI) ^ (1 / 2) / 100
                    Beam_SteelInfo(1) = Settings.DG.Rows(NoBarrasMatrix(i, 1)).Cells(2).Value * NoBarrasMatrix(i, 0) + Beam_SteelInfo(1)
                End If
                If NoBarrasMatrixInf(i, 2) = 1 Then
                    LongInferior = LongInferior + NoBarrasMatrixInf(i, 0)
                    Beam_SteelInfo(3) = Beam_SteelInfo(3) + NoBarrasMatrixInf(i, 0) * (4 * Settings.DG.Rows(NoBarrasMatrixInf(i, 1)).Cells(2).Value / Math.PI) ^ (1 / 2) / 100
                    Beam_SteelInfo(4) = Settings.DG.Rows(NoBarrasMatrixInf(i, 1)).Cells(2).Value * NoBarrasMatrixInf(i, 0) + Beam_SteelInfo(4)
                End If
                ' Slots 18 and 19 sum area × count over all layers. An empty slot points at bar
                ' row 0 with a count of 0, so it adds nothing.
                Beam_SteelInfo(18) = Settings.DG.Rows(NoBarrasMatrix(i, 1)).Cells(2).Value * NoBarrasMatrix(i, 0) + Beam_SteelInfo(18)
                Beam_SteelInfo(19) = Settings.DG.Rows(NoBarrasMatrixInf(i, 1)).Cells(2).Value * NoBarrasMatrixInf(i, 0) + Beam_SteelInfo(19)
            Next
            For StlIdx = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                ' A stirrup row applies when X lies between its cell 5 and cell 7 positions. If
                ' several rows match, the last one overwrites slots 8–12 and 15.
                If FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(5).Value / IDUnitsConv(0) <= X And FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(7).Value / IDUnitsConv(0) >= X Then
                    Dim NoRows, NoCols As Integer
                    ' Three or more legs give NoCols 1 and NoRows of legs−2; two legs give NoRows
                    ' 0. For a cell 3 value below 1, neither branch runs, and the loop-scoped
                    ' variables keep the previous iteration's values, or 0 on the first.
                    If FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(3).Value >= 2 Then
                        NoRows = FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(3).Value - 2
                        NoCols = 1
                    End If
                    If FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(3).Value = 1 Then
                        NoRows = 1
                        NoCols = 0
                    End If
                    Beam_SteelInfo(8) = NoCols
                    Beam_SteelInfo(9) = NoRows
                    Beam_SteelInfo(10) = FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(0).Value 'Número de estribos en cada grupo
                    Beam_SteelInfo(11) = FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(1).Value 'Numero de barra de refuerzo
                    ' Leg area per unit length. Adding 0.001 to the spacing keeps a zero spacing
                    ' from dividing by zero. For example, NoCols 1 with area 0.71, NoRows 1 with
                    ' area 0.71, and spacing 0.2 give 1.42 / 0.201 ≈ 7.06.
                    Beam_SteelInfo(15) = (NoCols * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(1).Value).Cells(2).Value + NoRows * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(4).Value).Cells(2).Value) / (FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(2).Value / IDUnitsConv(7) + 0.001) 'Área de todos los estribos por metro lineal de viga
                    Beam_SteelInfo(12) = FormularioPpal.EstribosVigasDG.Rows(StlIdx).Cells(2).Value / IDUnitsConv(7) 'Separación intermedia
                End If
            Next
            If Beam_SteelInfo(1) < 0.1 Then
                Beam_SteelInfo(1) = 0.2
            End If
            If Beam_SteelInfo(2) < 0.1 Then
                Beam_SteelInfo(2) = 0.2
            End If
            ' The weighted sum divided by the total area gives the centroid depth, which is then
            ' multiplied by 1000. When no bars cover X, the division is skipped to avoid dividing
            ' by zero.
            If Beam_SteelInfo(16) > 0 Then Beam_SteelInfo(2) = Beam_SteelInfo(2) / Beam_SteelInfo(16) * 1000 'Ahora el Bar Spacing Top es la suma de toda la longitud de los estribos por metro lineal
            Beam_SteelInfo(1) = Beam_SteelInfo(1) * 100
            If Beam_SteelInfo(17) > 0 Then Beam_SteelInfo(5) = Beam_SteelInfo(5) / Beam_SteelInfo(17) * 1000 'Ahora el Bar Spacing Bottom es la suma de toda la longitud de los estribos por metro lineal
            Beam_SteelInfo(4) = Beam_SteelInfo(4) * 100
            ' Bundle width is the sum of the diameters plus 0.0254 for each gap between bars. For
            ' example, three bars of 0.0159 give 0.0477 + 2 × 0.0254 = 0.0985; with no bars,
            ' Math.Max keeps the gap term at 0.
            Beam_SteelInfo(0) = Beam_SteelInfo(0) + Math.Max(LongSuperior - 1, 0) * 0.0254 'Se calcula el ancho del haz de barras longitudinales superiores y se suma al área
            Beam_SteelInfo(3) = Beam_SteelInfo(3) + Math.Max(LongInferior - 1, 0) * 0.0254 'Se calcula el ancho del haz de barras longitudinales inferiores y se suma al área
            If Beam_SteelInfo(6) = 999 Then
                Beam_SteelInfo(6) = 2
            End If
            If Beam_SteelInfo(7) = -999 Then
                Beam_SteelInfo(7) = 2
            End If
            Beam_SteelInfo(6) = Math.Round((4 * Settings.DG.Rows(Beam_SteelInfo(6)).Cells(2).Value / Math.PI) ^ (1 / 2), 2) / 100
            Beam_SteelInfo(7) = Math.Round((4 * Settings.DG.Rows(Beam_SteelInfo(7)).Cells(2).Value / Math.PI) ^ (1 / 2), 2) / 100
            Beam_SteelInfo(13) = LongSuperior
            Beam_SteelInfo(14) = LongInferior
            Return Beam_SteelInfo
        Catch ex As Exception
            ' Any exception, such as a bad index or non-numeric cell, is logged here, and the
            ' function then returns Nothing, so callers get no array.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (32): obtener información de acero para obtener consistencia " & ex.Message & vbCrLf)
        End Try
    End Function
End Module
