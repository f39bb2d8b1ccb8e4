' Computes capacity-design shear for each beam span and shows the results in the ShearDesignBeams
' dialog. VPlasticBeam first checks the energy-dissipation options and the four chosen load
' combinations. It then walks the geometry grid, where odd columns are spans and the even columns
' between them hold widths; together with the span lengths, these widths advance a running
' position along the beam. At both ends of each span it reads the reinforcement, gets flexural
' strengths from BeamMnResistance and turns the larger pair of end strengths into a plastic shear.
' For eleven stations per span it combines that shear with the combination shears, fills the
' dialog grid and raises the main envelope shear row where the new value is larger.
Option Explicit On
Imports System
Imports System.Math
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Application
Imports System.Windows.Forms.MessageBox
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevDept.Eyeshot
Imports DevDept.Eyeshot.Entities
Imports DevDept.Geometry
Imports DevDept.Graphics

Partial Module BeamsModule

    Sub VPlasticBeam()
        Try

            Dim help() As Double
            Dim bb As Integer = 1
            Dim fj As Double
            Dim Lsopt As Double
            Dim Mpl(1) As Double
            Dim Mop(1) As Double
            Dim VSd As Double
            Dim VSd2f As Double
            Dim VSd2t As Double
            Dim VSd2 As Double
            Dim MBW As Double
            Dim VSdTemp(4) As Integer
            Dim VPlast(0 To 8) As Double
            Dim VO As Double
            Dim AsBot(2) As Double
            Dim AsTop(2) As Double
            Dim FyV As Double
            Dim Len As Double
            Dim Colx As Integer
            Dim Xsec As Double

            Dim minor As Boolean = False
            Dim VUFinal As Double

            FyV = CDbl(Settings.FyTB.Value)

            ' Xsec is the running position along the beam, in grid units divided by
            ' IDUnitsConv(0). It starts at the width in column 0, so it marks the left end of the
            ' first span.
            Xsec = CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value) / IDUnitsConv(0)
            ' da is the span count. For example, 7 geometry columns give (7 - 1) / 2 = 3 spans and
            ' an envelope grid of 33 columns.
            Dim da As Integer = CInt((FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2)

            ' The DMI option ends the routine before any grid is touched, so the dialog is not
            ' shown.
            If Settings.CB_DMI.Checked Then
                FormularioPpal.Consola.AppendText(
                    "Este nivel de disipación de energía no requiere verificación" + Chr(13) + Chr(10))
                Exit Sub
            End If

            If Settings.CB_DES.Checked Then
                FyV = FyV * 1.25
            End If

            ' Combinations 3 and 4 become the two seismic components mixed below, so a setup where
            ' both point to the same combination is rejected.
            If EQ_Select.SeismicSpecial_Viga(3) = EQ_Select.SeismicSpecial_Viga(4) Then
                FormularioPpal.Consola.AppendText("Las combinaciones no están configuradas correctamente" + Chr(13) +
                                                  Chr(10))
                Exit Sub
            End If

            For i = 1 To 4
                ' A selected combination index k maps to row 2k + 2 of SolicitacionesVigasDG, so k
                ' = 3 reads row 8. A row past the last one stops the routine before anything is
                ' written.
                VSdTemp(i) = EQ_Select.SeismicSpecial_Viga(i) * 2 + 2
                If VSdTemp(i) > FormularioPpal.SolicitacionesVigasDG.RowCount - 1 Then
                    FormularioPpal.Consola.AppendText(
                        "Número incorrecto de solicitaciones! recuerde que debe configurar 4 combinaciones mínimo" +
                        Chr(13) + Chr(10))
                    Exit Sub
                End If
            Next

            Cambios_Beam()

            ' Row 0 keeps no header and no values. Rows 1 to 8 receive the per-station results
            ' written in the span loop.
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows.Clear()
            ShearDesignBeams.SolicitacionesVigasDG_ENV.RowCount = 9
            ShearDesignBeams.SolicitacionesVigasDG_ENV.ColumnCount = da * 11
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(1).HeaderCell.Value = "V LL"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(2).HeaderCell.Value = "V DL"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(3).HeaderCell.Value = "V EQ"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(4).HeaderCell.Value = "Vp"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(5).HeaderCell.Value = "Vu(Ωo)"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(6).HeaderCell.Value = "Vu(Vp)"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(7).HeaderCell.Value = "Vu(An)"
            ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(8).HeaderCell.Value = "ɸ"
            Dim ii As Integer
            Colx = 1
            ' Headers repeat x1 to x11 for each span, matching the eleven stations per span
            ' written below.
            For ii = 0 To 11 * da - 1
                ShearDesignBeams.SolicitacionesVigasDG_ENV.Columns(ii).HeaderText = "x" & Colx
                ShearDesignBeams.SolicitacionesVigasDG_ENV.Columns(ii).Width = 42
                ShearDesignBeams.SolicitacionesVigasDG_ENV.Columns(ii).HeaderText = "x" & Colx
                ShearDesignBeams.SolicitacionesVigasDG_ENV.Columns(ii).Width = 42
                Colx = Colx + 1
                If Colx = 12 Then Colx = 1
            Next


            ' ii visits only odd geometry columns. ii - 1 and ii + 1 are the flanking columns,
            ' whose row-0 widths flag short supports and advance Xsec.
            For ii = 1 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
                minor = False
                ' Rows 1 and 2 are scaled by 1000 after unit conversion. Together with row 5, they
                ' feed both ShearPhiBeams and BeamMnResistance.
                Len = CDbl(FormularioPpal.BeamGeomDG.Rows(1).Cells(ii).Value) / IDUnitsConv(9) * 1000
                Lsopt = CDbl(FormularioPpal.BeamGeomDG.Rows(2).Cells(ii).Value) / IDUnitsConv(9) * 1000
                fj = CDbl(FormularioPpal.BeamGeomDG.Rows(5).Cells(ii).Value) / IDUnitsConv(5)
                ' Only element 0 of the returned array is used, and it is copied into row 8 at
                ' every station.
                VPlast = ShearPhiBeams(bb, CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0),
                                       Len, Lsopt - CDbl(Settings.RecubrimientoVigasTXT.Value * 1000),
                                       fj, CDbl(Settings.FyTB.Value))
                ' A converted span length below 0.4 marks the span as minor, which later zeroes
                ' its plastic shear.
                If CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0) < 0.4 Then
                    minor = True
                End If
                'Al inicio de la vista se cargan los aceros izquierda
                AsBot = GetBottomSteel(Xsec)
                AsTop = GetTopSteel(Xsec)

                ' A non-positive area becomes 0.1, and a NaN or non-positive depth value becomes
                ' the cover plus SysVar(12) plus 0.01, so BeamMnResistance is not handed a zero
                ' area or NaN.
                If AsBot(1) <= 0 Then AsBot(1) = 0.1
                If AsTop(1) <= 0 Then AsTop(1) = 0.1



                If Double.IsNaN(AsBot(2)) Then AsBot(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)
                If Double.IsNaN(AsTop(2)) Then AsTop(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)
                If AsBot(2) <= 0 Then AsBot(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)
                If AsTop(2) <= 0 Then AsTop(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)

                ' Each end gets two strengths. Element 0 treats the bottom steel as tension, using
                ' depth Lsopt minus its index-2 value; element 1 swaps the two layers. Results are
                ' divided by 10000000. If neither DMO nor DES is checked, Mpl and Mop keep the
                ' previous span's values, or zero for the first span.
                If Settings.CB_DMO.Checked Then
                    help = BeamMnResistance(Len, Lsopt - AsBot(2), AsTop(2), CDbl(Settings.FyTB.Value), 200000,
                                            fj, AsBot(1), AsTop(1), Ec)
                    Mpl(0) = help(0) / 10000000
                    help = BeamMnResistance(Len, Lsopt - AsTop(2), AsBot(2), CDbl(Settings.FyTB.Value), 200000,
                                            fj, AsTop(1), AsBot(1), Ec)
                    Mpl(1) = help(0) / 10000000

                ElseIf Settings.CB_DES.Checked Then
                    ' DES multiplies the yield stress by 1.25 before computing the strengths.
                    help = BeamMnResistance(Len, Lsopt - AsBot(2), AsTop(2), CDbl(Settings.FyTB.Value) * 1.25,
                                            200000, fj, AsBot(1), AsTop(1), Ec)
                    Mpl(0) = help(0) / 10000000
                    help = BeamMnResistance(Len, Lsopt - AsTop(2), AsBot(2), CDbl(Settings.FyTB.Value) * 1.25,
                                            200000, fj, AsTop(1), AsBot(1), Ec)
                    Mpl(1) = help(0) / 10000000
                End If

                ' The same steps repeat at the right end, located by adding the span length to
                ' Xsec.
                AsBot = GetBottomSteel(Xsec + CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0))
                AsTop = GetTopSteel(Xsec + CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0))

                If AsBot(1) <= 0 Then AsBot(1) = 0.1
                If AsTop(1) <= 0 Then AsTop(1) = 0.1



                If Double.IsNaN(AsBot(2)) Then AsBot(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)
                If Double.IsNaN(AsTop(2)) Then AsTop(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)
                If AsBot(2) <= 0 Then AsBot(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)
                If AsTop(2) <= 0 Then AsTop(2) = Settings.RecubrimientoTXT.Text + SysVar(12) + CDbl(0.01)

                If Settings.CB_DMO.Checked Then
                    help = BeamMnResistance(Len, Lsopt - AsBot(2), AsTop(2), CDbl(Settings.FyTB.Value), 200000,
                                            fj, AsBot(1), AsTop(1), Ec)
                    Mop(0) = help(0) / 10000000
                    help = BeamMnResistance(Len, Lsopt - AsTop(2), AsBot(2), CDbl(Settings.FyTB.Value), 200000,
                                            fj, AsTop(1), AsBot(1), Ec)
                    Mop(1) = help(0) / 10000000
                ElseIf Settings.CB_DES.Checked Then
                    help = BeamMnResistance(Len, Lsopt - AsBot(2), AsTop(2), CDbl(Settings.FyTB.Value) * 1.25,
                                            200000, fj, AsBot(1), AsTop(1), Ec)
                    Mop(0) = help(0) / 10000000
                    help = BeamMnResistance(Len, Lsopt - AsTop(2), AsBot(2), CDbl(Settings.FyTB.Value) * 1.25,
                                            200000, fj, AsTop(1), AsBot(1), Ec)
                    Mop(1) = help(0) / 10000000
                End If

                ' The span is also minor when either flanking column's width is 0.2 or less.
                If CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii - 1).Value) / IDUnitsConv(0) <= 0.2 Or
                    CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii + 1).Value) / IDUnitsConv(0) <= 0.2 Then
                    minor = True
                End If
                ' VO is the larger of two sums, each pairing one end's bottom-tension strength
                ' with the other end's top-tension strength, divided by span length plus 0.01 so a
                ' zero length cannot divide by zero. For example, Mpl = (30, 25), Mop = (35, 20)
                ' and length 5 give 50/5.01 ≈ 9.98 and 60/5.01 ≈ 11.98, so VO ≈ 11.98.
                VO = (Mpl(0) + Mop(1)) / (CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0) + 0.01)
                If (Mpl(1) + Mop(0)) / (CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0) + 0.01) > VO Then
                    VO = (Mpl(1) + Mop(0)) / (CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0) + 0.01)
                End If
                If minor Then VO = 0

                ' j covers the 11 stations of span bb. Column (bb - 1) * 11 + j addresses the
                ' combination grid and both envelope grids alike; for example, span 2 station 0 is
                ' column 11.
                For j = 0 To 10

                    VSd = Math.Abs(FormularioPpal.SolicitacionesVigasDG.Rows(VSdTemp(1)).Cells(((bb - 1) * 11) + j).Value)
                    VSd2f = Math.Abs(FormularioPpal.SolicitacionesVigasDG.Rows(VSdTemp(2)).Cells(((bb - 1) * 11) + j).Value)
                    ' Combinations 3 and 4 are multiplied by 10 before use, while combinations 1
                    ' and 2 are taken as read.
                    VSd2t = Math.Abs(FormularioPpal.SolicitacionesVigasDG.Rows(VSdTemp(3)).Cells(((bb - 1) * 11) + j).Value) *
                            10

                    MBW = Math.Abs(FormularioPpal.SolicitacionesVigasDG.Rows(VSdTemp(4)).Cells(((bb - 1) * 11) + j).Value) *
                          10
                    VSd2 = 0
                    VUFinal = 0
                    ' With BidireccionalEff = 0, the larger of the two weighted sums is used;
                    ' otherwise the square root of the sum of squares is used. For example,
                    ' weights 1 and 0.3 with VSd2t = 10 and MBW = 4 give 11.2 against 7, so 11.2.
                    ' The other branch would give √116 ≈ 10.77.
                    If EQ_Select.BidireccionalEff = 0 Then
                        Dim V1 As Double = EQ_Select.BidireccionalEffValues(1) * VSd2t +
                                           EQ_Select.BidireccionalEffValues(2) * MBW
                        Dim V2 As Double = EQ_Select.BidireccionalEffValues(1) * MBW +
                                           EQ_Select.BidireccionalEffValues(2) * VSd2t
                        If V1 > V2 Then
                            VSd2 = V1
                        Else
                            VSd2 = V2
                        End If
                    Else
                        VSd2 = (VSd2t ^ 2 + MBW ^ 2) ^ 0.5
                    End If

                    ' The capacity shear is 1.2 times combination 2, plus combination 1, plus the
                    ' plastic shear. It goes into row 6 before any cap is applied.
                    VUFinal = 1.2 * VSd2f + 1 * VSd + VO

                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(6).Cells(((bb - 1) * 11) + j).Value =
                        Round(VUFinal * IDUnitsConv(3), 2)

                    ' Under DMO, the design shear is capped by the value using 2 × VSd2. For
                    ' example, VUFinal = 50 and VUOmega = 42 leave 42, while row 6 still shows 50.
                    If Settings.CB_DMO.Checked Then
                        Dim VUOmega As Double = 1.2 * VSd2f + 1 * VSd + 2 * VSd2
                        If VUFinal > VUOmega Then VUFinal = VUOmega
                        ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(5).Cells(((bb - 1) * 11) + j).Value =
                            Round(VUOmega * IDUnitsConv(3), 2)
                    Else
                        ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(5).Cells(((bb - 1) * 11) + j).Value = "N/A"
                    End If

                    If Settings.CB_DMI.Checked Then
                        VUFinal = 0
                    End If
                    ' For minor spans VO is already zero, so VUFinal reduces to 1.2 VSd2f + VSd
                    ' (capped under DMO), while rows 5 and 6 only show N/A.
                    If minor Then
                        VO = 0
                        ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(5).Cells(((bb - 1) * 11) + j).Value = "N/A"
                        ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(6).Cells(((bb - 1) * 11) + j).Value = "N/A"
                    End If

                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(1).Cells(((bb - 1) * 11) + j).Value =
                        Round(VSd * IDUnitsConv(3), 2)
                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(2).Cells(((bb - 1) * 11) + j).Value =
                        Round(VSd2f * IDUnitsConv(3), 2)
                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(3).Cells(((bb - 1) * 11) + j).Value =
                        Round(VSd2 * IDUnitsConv(3), 2)
                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(4).Cells(((bb - 1) * 11) + j).Value =
                        Round(VO * IDUnitsConv(3), 2)

                    ' Row 7 shows the main envelope shear as it stood before the comparison below
                    ' can raise it.
                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(7).Cells(((bb - 1) * 11) + j).Value =
                        Round(Math.Abs(FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(((bb - 1) * 11) + j).Value) *
                              IDUnitsConv(3), 2)
                    ShearDesignBeams.SolicitacionesVigasDG_ENV.Rows(8).Cells(((bb - 1) * 11) + j).Value = VPlast(0)
                    ' The main envelope keeps the larger magnitude. The comparison and the stored
                    ' value are in internal units, unlike the converted dialog rows.
                    If VUFinal > Math.Abs(FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(((bb - 1) * 11) + j).Value) Then
                        FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(((bb - 1) * 11) + j).Value = Round(VUFinal, 1)
                    End If
                Next
                ' Xsec moves past this span and the following support width, so the next span's
                ' ends are read at the right positions.
                Xsec = CDbl(Xsec + CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii).Value) / IDUnitsConv(0) +
                          CDbl(FormularioPpal.BeamGeomDG.Rows(0).Cells(ii + 1).Value) / IDUnitsConv(0))
                bb = bb + 1
            Next

            ' The dialog opens modally once every span has been filled.
            ShearDesignBeams.ShowDialog()

        Catch ex As Exception
            ' Any exception, such as a non-numeric cell, ends the whole run with this message.
            ' Rows already written stay in both grids.
            FormularioPpal.Consola.AppendText(
                "Error al ejecutar la operación (30): obtener cortantes plásticos" & ex.Message + Chr(13) + Chr(10))
        End Try
    End Sub

End Module
