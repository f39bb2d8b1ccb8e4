' Draws one beam's elevation into DXF text buffers. It draws an outer box, the beam's columns and
' axis markers along it, the title and a list of sections, and chains of dimensions for column
' lengths, axes, section changes and concrete materials. Stirrup and crosstie details and
' cross-section cuts are then placed to the right of the beam. The data comes from the BeamGeomDG
' and EstribosVigasDG grids and the Settings form, scaled through IDUnitsConv, and is appended to
' DxfEntities, DxfBlocks and DxfHT. The box width is fixed first from the space the later details
' will use, so that reservation and the detail placement must change together. The shared counters
' DXFid and DXFBlockId advance after every emitted item.
Imports System.Math
Imports System.Windows.Forms
Imports System.Linq
Imports System.Drawing.Drawing2D
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System.Reflection
Partial Module BeamDrawing

    ''' <summary>
    ''' Sx and Sy are the lower-left corner of the box, and every coordinate below is offset from
    ''' them. The method works in phases: it groups stirrup rows into distinct keys, maps support
    ''' cut positions to grid columns, sizes and draws the box, walks the columns, writes titles,
    ''' draws the section and material chains, draws stirrup details, and finally draws the
    ''' cross-section cuts. Later phases read arrays filled by earlier ones, so the phase order
    ''' matters.
    ''' </summary>
    Public Sub DrawBeamBoxAndSupports(ByVal Sx As Double, ByVal Sy As Double)

        ' StirrupCounts starts with one unused slot at index 0. Entry k (from 1) holds the summed
        ' quantity for the k-th key in BeamSectionsArranged, so both lists must grow together.
        Dim FilletXY(16), StirrupCounts(0), SectionScale As Double, LugF, Lug2 As Double

        ' Eight vertices as sixteen x,y values, two per corner, listed counterclockwise from the
        ' left edge near the bottom-left corner.
        Dim LugC(15) As Double

        Dim Dist1, MarkLenght As Double

        Dim section2 As String

        Dim BeamSectionsArranged As ArrayList

        Dim HookAndInstruction As String

        ' Box height. It is used for the box outline and for the vertical centring of every
        ' stirrup and section detail.
        Dim BOXHeight As Double = draraTro.Settings.AlturaCajaViga.Value

        Dist1 = draraTro.Settings.Dist1Vigas.Value

        ' Three-element x,y,z points reused by every dimension in this method: LugF_i is the first
        ' measured point, LugL_i the second, and LugL_ii sets where the dimension line sits. Each
        ' dimension overwrites all the slots it needs before it is emitted.
        Dim LugF_i(2), LugL_i(2), LugL_ii(2) As Double

        ' Vertical step between stacked dimension chains. It separates the span chain, the section
        ' chain and the material chain from the box and from each other.
        Dim CHAINDIMStyleoffset As Double = draraTro.Settings.DistanciaVerticalCotasVigasUD.Value

        ' Av_Beams(0, BeamIndex) holds text with an optional ":" part. The part after ":" is the
        ' list of cut positions used for the cross sections at the end.
        Dim BeamSectionSupp() As String = Split(Av_Beams(0, BeamIndex), ":")

        Dim BeamSectionSuppWidth As Double

        Dim Beam_Supports(0) As Double

        Dim NumericSection1, NumericSection2 As Double

        ' Horizontal gap added after each stirrup detail of a two-leg key and after each support
        ' cut when the widths to reserve in the box are summed.
        Dim ARMheightforlugs As Double = 0.8

        ' Without a ":" the split gives a single element, and index 1 is read on the next line.
        ' Growing the array keeps that read in range, and the empty entry then splits into one
        ' empty position, which the checks before the support mapping and at the start of the cut
        ' loop treat as no cuts.
        If UBound(BeamSectionSupp) = 0 Then ReDim Preserve BeamSectionSupp(1)

        ' Positions are separated by "_". Each one is later compared numerically against column
        ' coordinates.
        Dim BeamSectionSuppHeigt() As String = Split(BeamSectionSupp(1), "_")

        ' Only slots 1, 5, 9 and 13 of FilletXY are set. The array goes with LugC to LWpolylineB
        ' only when box smoothing is on.
        FilletXY(1) = 0.4

        FilletXY(5) = 0.4

        FilletXY(9) = 0.4

        FilletXY(13) = 0.4

        ' Called before BeamLenght is read when the box width is computed.
        GetBeamLenght()

        BeamSectionsArranged = New ArrayList

        Dim CurrentLenght As Double = 0

        Dim NextLenght As Double = 0

        Dim StirrupCoord As Double

        Dim StirrupReference As String

        Dim BeamSectionsRebar As Double = 0

        Dim RebarThickness As Double

        ' Assigns every stirrup row to the first odd grid column whose length range contains the
        ' row's coordinate (cell 5). It builds a list of distinct keys, one quantity total per
        ' key, and the box width reserved for drawing each key's detail. A row whose coordinate
        ' falls in no odd column is ignored.
        For i = 0 To draraTro.FormularioPpal.EstribosVigasDG.RowCount - 1

            StirrupCoord = draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0) ' Coordenadas del refuerzo

            ' Column 0 of row 0 is an initial length, so the first odd column starts after it.
            CurrentLenght = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)

            ' Odd columns carry a length plus a width (row 1) and a height (row 2). The even
            ' column after each one is a gap that is added when moving on.
            For j = 1 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2

                NextLenght = CurrentLenght + draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(j).Value / IDUnitsConv(0)

                ' A tolerance of 0.05 on both ends lets coordinates slightly outside the column
                ' still match. For a column from 0.3 to 5.3, a coordinate of 5.32 matches because
                ' 5.32 − 0.05 = 5.27 ≤ 5.3.
                If StirrupCoord + 0.05 >= CurrentLenght And StirrupCoord - 0.05 <= NextLenght Then

                    ' The key joins the column's width and height with stirrup cells 3, 1 and 4.
                    ' The stirrup drawing later splits it on "," and reads the parts by position,
                    ' so this order must not change.
                    StirrupReference = draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(j).Value & "," & draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(j).Value & "," & draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value & "," & draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(1).Value & "," & draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(4).Value

                    ' A new key reserves detail space once and opens a new quantity slot. A
                    ' repeated key only adds its quantity to the existing slot.
                    If Not BeamSectionsArranged.Contains(StirrupReference) Then

                        BeamSectionsArranged.Add(StirrupReference)

                        ' Cell 3 picks the detail form. A value of 2 reserves scaled width plus
                        ' 0.8. Values above 2 reserve scaled width plus 0.8 × 1.8 = 1.44. Anything
                        ' else reserves a flat 0.65. With width/IDUnitsConv(9) = 0.3 and scale 10,
                        ' a value of 2 reserves 3.8.
                        If draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value = 2 Then

                            BeamSectionsRebar = BeamSectionsRebar + (draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(j).Value / IDUnitsConv(9)) * draraTro.Settings.EscalaSeccionesVigaUD.Value + ARMheightforlugs

                        ElseIf draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value > 2 Then

                            BeamSectionsRebar = BeamSectionsRebar + (draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(j).Value / IDUnitsConv(9)) * draraTro.Settings.EscalaSeccionesVigaUD.Value + ARMheightforlugs * 1.8

                        Else

                            BeamSectionsRebar += 0.65

                        End If

                        ' Keeps StirrupCounts one slot longer than the key list, so the new key's
                        ' quantity lands at the index equal to its 1-based position.
                        ReDim Preserve StirrupCounts(UBound(StirrupCounts) + 1)

                        StirrupCounts(UBound(StirrupCounts)) = draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(0).Value

                    Else

                        ' m starts at 1 so it points at the StirrupCounts slot that matches the
                        ' key's position in BeamSectionsArranged.
                        Dim m As Integer = 1

                        For Each ArrangedSection As Object In BeamSectionsArranged

                            If StirrupReference = ArrangedSection Then

                                StirrupCounts(m) += draraTro.FormularioPpal.EstribosVigasDG.Rows(i).Cells(0).Value

                                Exit For

                            End If

                            m = m + 1

                        Next

                    End If

                    ' Stops at the first matching column, so a coordinate on the shared edge of
                    ' two columns counts only for the earlier one.
                    Exit For

                Else

                    ' Moves the start past the odd column and the even gap that follows it.
                    CurrentLenght = NextLenght + draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(j + 1).Value / IDUnitsConv(0)

                End If

            Next

        Next

        ' Maps each cut position to the odd column that contains it. This gives Beam_Supports,
        ' which the cut loop uses to read that column's width and height, and
        ' BeamSectionSuppWidth, the box space reserved for the cuts.
        If BeamSectionSuppHeigt(0) <> "" Then

            If BeamSectionSuppHeigt(0) <> Nothing Or BeamSectionSuppHeigt(0) <> "" Then

                ' One slot per position. A position that matches no column keeps 0 and reserves no
                ' width.
                ReDim Beam_Supports(UBound(BeamSectionSuppHeigt))

                For i = 0 To UBound(BeamSectionSuppHeigt)

                    NumericSection1 = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)

                    ' Stops at ColumnCount − 2 because the else branch reads column j + 1.
                    For j = 1 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 2 Step 2

                        NumericSection2 = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(j).Value / IDUnitsConv(0)

                        ' The string position is converted to a number for the comparison. The
                        ' range is inclusive at both ends: [start, start + column length].
                        If BeamSectionSuppHeigt(i) >= NumericSection1 And BeamSectionSuppHeigt(i) <= NumericSection1 + NumericSection2 Then

                            Beam_Supports(i) = j

                            ' Each cut reserves scaled width plus the 0.8 gap, the same rule used
                            ' for two-leg stirrup keys.
                            BeamSectionSuppWidth = BeamSectionSuppWidth + (draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(j).Value / IDUnitsConv(9)) * draraTro.Settings.EscalaSeccionesVigaUD.Value + ARMheightforlugs

                            Exit For

                        Else

                            ' Adds the odd column and the following even gap to reach the next odd
                            ' column's start.
                            NumericSection1 = NumericSection1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(j).Value / IDUnitsConv(0)) + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(j + 1).Value / IDUnitsConv(0))

                        End If

                    Next

                Next

            End If

        End If

        ' Adds one 0.25 margin when at least one cut reserved space.
        If BeamSectionSuppWidth > 0 Then BeamSectionSuppWidth = BeamSectionSuppWidth + 0.25

        ' With stirrups hidden, the stirrup reservation is replaced by a fixed 0.15.
        If draraTro.Settings.MostrarEstribosVigaCB.Checked = False Then BeamSectionsRebar = 0.15

        ' Box width = Dist1 + beam length + 1 + stirrup space + cut space. For example, 2 + 20 + 1
        ' + 3.8 + 0 = 26.8. This value is also stored in LongCajas at the end.
        MarkLenght = draraTro.Settings.Dist1Vigas.Value + BeamLenght + 1 + BeamSectionsRebar + BeamSectionSuppWidth 'Longitud de aletas - Dist1Vigas =Distancia horizontal del viga a la primer aleta  ' BEAM_Lenght - Longitud del viga

        ' Lug2 is the corner cut. When smoothing is off it stays 0, so each corner's two vertices
        ' coincide and the outline is a plain rectangle.
        If draraTro.Settings.SuavizarCajaVigas.Checked = True Then Lug2 = draraTro.Settings.SuaveVigasUD.Value

        ' Each corner gets two vertices set back by Lug2, one on each adjoining edge. The pairs
        ' are what LWpolylineB joins at the corners when smoothing is on.
        LugC(0) = Sx
        LugC(1) = Sy + Lug2

        LugC(2) = Sx + Lug2
        LugC(3) = Sy

        LugC(4) = Sx + MarkLenght - Lug2
        LugC(5) = Sy

        LugC(6) = Sx + MarkLenght
        LugC(7) = Sy + Lug2

        LugC(8) = Sx + MarkLenght
        LugC(9) = Sy + BOXHeight - Lug2

        LugC(10) = Sx + MarkLenght - Lug2
        LugC(11) = Sy + BOXHeight

        LugC(12) = Sx + Lug2
        LugC(13) = Sy + BOXHeight

        LugC(14) = Sx
        LugC(15) = Sy + BOXHeight - Lug2

        ' The box is drawn only when the CajasViga option is checked. The smoothed variant passes
        ' FilletXY, the plain one does not.
        If draraTro.Settings.CajasViga.Checked = True Then '- Se indica si se quiere dibujar las cajas del Beam

            If draraTro.Settings.SuavizarCajaVigas.Checked = True Then

                DxfEntities.AppendText(DXF.LWpolylineB(DXFid, Boxlayer, LugC, True, FilletXY, 0))

                DXFid = DXFid + 1

            Else

                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Boxlayer, LugC, True, 0))

                DXFid = DXFid + 1

            End If

        End If

        ' LugF is the running x position along the beam. It starts Dist1 right of the box edge and
        ' advances by one even plus one odd column per iteration.
        LugF = Sx + Dist1

        ' Walks the even columns. Each iteration handles the even column at i and, through i + 1,
        ' the odd column after it.
        For i = 0 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2

            ' An even column with positive length is drawn as two vertical lines across the box,
            ' optionally hatched between them, and optionally dimensioned.
            If draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) > 0 Then 'Localización del palillaje de vigas

                DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, LugF, Sy, LugF, Sy + BOXHeight)) 'Linea Vertical de Beam
                DXFid = DXFid + 1

                DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)), Sy, LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)), Sy + BOXHeight)) 'Linea Vertical de Beam
                DXFid = DXFid + 1

                ' The hatch uses the same four corners as the two vertical lines, so it fills
                ' exactly the even column's band.
                If draraTro.Settings.HatchVigas.Checked = True Then

                    Dim LugHatch(7) As Double

                    LugHatch(0) = LugF
                    LugHatch(1) = Sy
                    LugHatch(2) = LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0))
                    LugHatch(3) = Sy
                    LugHatch(4) = LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0))
                    LugHatch(5) = Sy + BOXHeight
                    LugHatch(6) = LugF
                    LugHatch(7) = Sy + BOXHeight

                    DxfEntities.AppendText(DXF.HatchSQ(DXFid, hatchlayer, patternName, LugHatch))
                    DXFid = DXFid + 1

                End If

                If draraTro.Settings.AcotarLucesApoyosCB.Checked = True And draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) > 0 Then

                    LugF_i(0) = LugF
                    LugL_i(0) = LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0))
                    LugF_i(1) = Sy
                    LugL_i(1) = Sy
                    LugL_ii(0) = LugF_i(0)
                    LugL_ii(1) = LugF_i(1) - CHAINDIMStyleoffset

                    ' Moves the dimension from below the box (Sy, line at −offset) to above it
                    ' (top edge, line at +offset).
                    If draraTro.Settings.CotaApoyoVigaSobreCajaCB.Checked = True Then
                        LugF_i(1) = Sy + BOXHeight
                        LugL_i(1) = Sy + BOXHeight
                        LugL_ii(1) = LugF_i(1) + CHAINDIMStyleoffset

                    End If

                    ' Dimensions shorter than OmitirCotaBeamUD are skipped. The same threshold
                    ' applies to axis dimensions and odd-column dimensions.
                    If Abs(LugL_i(0) - LugF_i(0)) >= draraTro.Settings.OmitirCotaBeamUD.Value Then

                        ' Each dimension is three pieces sharing one DXFBlockId: a block record in
                        ' DxfHT, a block in DxfBlocks and the dimension entity in DxfEntities.
                        ' DXFid advances by 1, 14 and 1 around them, and DXFBlockId advances once
                        ' afterwards so the next dimension gets its own block.
                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))

                        DXFid = DXFid + 1

                        ' The label is the measured length rounded to two places, then parsed back
                        ' and formatted with the pattern typed in RedondeoTB.
                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, Double.Parse(Math.Round(LugL_i(0) - LugF_i(0), 2)).ToString(draraTro.Settings.RedondeoTB.Text), ScdryTextHeight, True))

                        DXFid = DXFid + 14

                        DxfEntities.AppendText(DXF.DimensionHlin(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, LugF_i, LugL_i, LugL_ii, "", EscalaGeneral))

                        DXFid = DXFid + 1

                        DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada

                    End If

                End If

            End If

            ' An even column of zero length at either end of the grid gets a single line on
            ' AxisLayer at LugF instead of the two-line band.
            If draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value = 0 Then

                If i = 0 Or i = draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 1 Then

                    DxfEntities.AppendText(DXF.Line(DXFid, AxisLayer, LugF, Sy, LugF, Sy + BOXHeight)) 'Linea Vertical de Beam
                    DXFid = DXFid + 1

                End If

            End If

            ' A nonzero row 4 is an axis position measured from the Dist1 origin. The axis line
            ' runs from the box bottom to CajaAEjeViga above the box top, with a marker and the
            ' row 3 label at its end.
            If draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value <> 0 Then '- Eje Del Beam

                DxfEntities.AppendText(DXF.Line(DXFid, AxisLayer, Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)), Sy, Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)), Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value)) 'Linea Vertical de Beam
                DXFid = DXFid + 1

                If draraTro.Settings.BEAMAXIS1.Checked = True Then

                    ' The circle sits on the axis line, its centre one radius above the line's top
                    ' end, so it touches the line.
                    DxfEntities.AppendText((DXF.Circle(DXFid, AxisLayer, Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)), Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value, draraTro.Settings.RadioEjeViga.Value)))
                    DXFid = DXFid + 1

                ElseIf draraTro.Settings.BEAMAXIS3.Checked = True Then

                    ' Six vertices at heights 0, 2/3r, 4/3r and 2r above the axis line's top, with
                    ' x offsets of 0 and ±r. This gives a closed hexagon with the same height as
                    ' the circle option.
                    Dim LugCS(11) As Double  '- Se dibuja el simbolo en cruz

                    LugCS(0) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0))
                    LugCS(1) = Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value
                    LugCS(2) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)) + draraTro.Settings.RadioEjeViga.Value
                    LugCS(3) = Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value * 2 / 3
                    LugCS(4) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)) + draraTro.Settings.RadioEjeViga.Value
                    LugCS(5) = Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value * 4 / 3
                    LugCS(6) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0))
                    LugCS(7) = Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value * 2
                    LugCS(8) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)) - draraTro.Settings.RadioEjeViga.Value
                    LugCS(9) = Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value * 4 / 3
                    LugCS(10) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)) - draraTro.Settings.RadioEjeViga.Value
                    LugCS(11) = Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value * 2 / 3

                    DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, LugCS, True, 0))
                    DXFid = DXFid + 1

                End If

                ' The label is centred at the marker's centre, one radius above the axis line's
                ' end, for both marker shapes.
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)), Sy + BOXHeight + draraTro.Settings.CajaAEjeViga.Value + draraTro.Settings.RadioEjeViga.Value, AxisTextHeight, 0.1, draraTro.FormularioPpal.BeamGeomDG.Rows(3).Cells(i).Value, TextStyle))  '- Se agrega el identificador del Beam
                DXFid = DXFid + 1

            End If

            ' Everything below reads column i + 1, so it runs only when that column exists, which
            ' skips the last even column.
            If i + 1 <= draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 1 Then

                If draraTro.Settings.AcotarEjesVigas.Checked = True Then

                    ' Axis-to-axis dimension from this column's row 4 position to that of column i
                    ' + 2.
                    LugF_i(0) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0))
                    LugL_i(0) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i + 2).Value / IDUnitsConv(0))

                    ' Past the first column, a column with no axis position draws no axis
                    ' dimension.
                    If i > 0 And draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(i).Value = Nothing Then

                    Else

                        ' If the next axis lies left of this one, the following even columns are
                        ' searched for the first axis to the right. If none is found, the beam end
                        ' Sx + BeamLenght + Dist1 is used.
                        If LugF_i(0) > LugL_i(0) Then

                            For j = i + 2 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2

                                LugL_i(0) = Sx + Dist1 + (draraTro.FormularioPpal.BeamGeomDG.Rows(4).Cells(j).Value / IDUnitsConv(0))

                                If LugF_i(0) < LugL_i(0) Then Exit For

                            Next

                        End If

                        If LugF_i(0) > LugL_i(0) Then LugL_i(0) = Sx + BeamLenght + draraTro.Settings.Dist1Vigas.Value

                        LugF_i(1) = Sy + BOXHeight
                        LugL_i(1) = Sy + BOXHeight
                        LugL_ii(0) = LugF_i(0)
                        ' The axis chain sits 0.625 × CajaAEjeViga above the box top. With the
                        ' above-box option, the points are raised by one offset and the line by
                        ' another.
                        LugL_ii(1) = LugF_i(1) + draraTro.Settings.CajaAEjeViga.Value * 0.625

                        If draraTro.Settings.CotaApoyoVigaSobreCajaCB.Checked = True Then
                            LugF_i(1) = Sy + BOXHeight + CHAINDIMStyleoffset
                            LugL_i(1) = Sy + BOXHeight + CHAINDIMStyleoffset
                            LugL_ii(1) = LugF_i(1) + CHAINDIMStyleoffset
                        End If

                        If Abs(LugL_i(0) - LugF_i(0)) >= draraTro.Settings.OmitirCotaBeamUD.Value Then
                            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                            DXFid = DXFid + 1
                            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, Double.Parse(Math.Round(LugL_i(0) - LugF_i(0), 2)).ToString(draraTro.Settings.RedondeoTB.Text), ScdryTextHeight, True))
                            DXFid = DXFid + 14
                            DxfEntities.AppendText(DXF.DimensionH(DXFid, LevelDimlayer, DXFBlockId, ExternalDimStyle, LugF_i, LugL_i, LugL_ii, "", EscalaGeneral))
                            DXFid = DXFid + 1
                            DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada
                        End If

                    End If

                End If

                ' Dimensions the odd column i + 1, from the end of even column i to the end of the
                ' odd column, placed with the same below/above rule as the even columns.
                If draraTro.Settings.AcotarLucesApoyosCB.Checked = True And draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value > 0 Then

                    LugF_i(0) = LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0))
                    LugL_i(0) = LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)) + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0))
                    LugF_i(1) = Sy
                    LugL_i(1) = Sy
                    LugL_ii(0) = LugF_i(0)
                    LugL_ii(1) = LugF_i(1) - CHAINDIMStyleoffset

                    If draraTro.Settings.CotaApoyoVigaSobreCajaCB.Checked = True Then
                        LugF_i(1) = Sy + BOXHeight
                        LugL_i(1) = Sy + BOXHeight
                        LugL_ii(1) = LugF_i(1) + CHAINDIMStyleoffset

                    End If

                    If Abs(LugL_i(0) - LugF_i(0)) >= draraTro.Settings.OmitirCotaBeamUD.Value Then

                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))

                        DXFid = DXFid + 1

                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, Double.Parse(Math.Round(LugL_i(0) - LugF_i(0), 2)).ToString(draraTro.Settings.RedondeoTB.Text), ScdryTextHeight, True))

                        DXFid = DXFid + 14

                        DxfEntities.AppendText(DXF.DimensionHlin(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, LugF_i, LugL_i, LugL_ii, "", EscalaGeneral))

                        DXFid = DXFid + 1

                        DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada

                    End If

                End If

                ' Advances past even column i and odd column i + 1, so LugF lands on the start of
                ' the next even column.
                LugF = LugF + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)) + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0))

            End If

        Next

        Dim FloorText As String = Nothing

        ' Both ribbon controls are cast to RibbonTextBox to read their text. The first becomes the
        ' title and the second the line under it.
        Dim VigaActualText As String = CType(draraTro.FormularioPpal.RibbonVigaActual, RibbonTextBox).TextBoxText

        Dim PisoVigaText As String = CType(draraTro.FormularioPpal.RibbonPisoViga, RibbonTextBox).TextBoxText

        ' "%%U" is the AutoCAD text control code that switches on underlining for the title.
        If draraTro.Settings.SubrayarVigaCB.Checked = True Then
            FloorText = "%%U"
        Else
            FloorText = Nothing
        End If

        ' The title and the floor line sit at 0.15 × Dist1 from the box edge. The title is at 0.6
        ' × box height, and the floor line is one main text height below 0.56 × box height.
        DxfEntities.AppendText(DXF.Text(DXFid, titlelayer, Sx + 0.15 * Dist1, Sy + 0.6 * BOXHeight, titletextheight, FloorText & VigaActualText, 0, TextStyle))

        DXFid = DXFid + 1

        DxfEntities.AppendText(DXF.Text(DXFid, textlayer, Sx + 0.15 * Dist1, Sy + 0.56 * BOXHeight - Maintextheight, Maintextheight, PisoVigaText, 0, TextStyle))

        DXFid = DXFid + 1

        ' Secc collects distinct section labels and SpanMaterials collects distinct row 5
        ' materials from the odd columns. Their counts later decide whether the section and
        ' material chains are drawn and how far down the cut markers go.
        Dim Secc As ArrayList = New ArrayList
        Dim SpanMaterials As ArrayList = New ArrayList
        Dim sectionstyle(1) As String
        ' The section list starts three main text heights below 0.56 × box height and steps down
        ' 1.7 text heights per new label.
        Dim currentLevel As Double = Sy + 0.56 * BOXHeight - Maintextheight * 3
        Dim GanchoSeccionVig As String

        ' When the parenthesis option is unchecked, both entries stay Nothing and concatenate as
        ' no text.
        If draraTro.Settings.ParentesisSectionCB.Checked = True Then
            sectionstyle(0) = "("
            sectionstyle(1) = ")"

        End If

        For i = 1 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 2 Step 2

            ' CDbl turns each cell into a number before joining, so cells holding the same value
            ' in different text forms give one label.
            GanchoSeccionVig = sectionstyle(0) & CDbl(draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(i).Value) & "x" & CDbl(draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(i).Value) & sectionstyle(1)

            If Not Secc.Contains(GanchoSeccionVig) Then
                Secc.Add(GanchoSeccionVig)
                DxfEntities.AppendText(DXF.Text(DXFid, textlayer, Sx + 0.15 * Dist1, currentLevel, Maintextheight, GanchoSeccionVig, 0, TextStyle))
                DXFid = DXFid + 1
                currentLevel = currentLevel - Maintextheight * 1.7
            End If

            If Not SpanMaterials.Contains(draraTro.FormularioPpal.BeamGeomDG.Rows(5).Cells(i).Value) Then SpanMaterials.Add(draraTro.FormularioPpal.BeamGeomDG.Rows(5).Cells(i).Value)

        Next

        ' Section-change chain: JumpCoord is the start of the current odd column and
        ' SeccPreviousCoord is the start of the current run of equal sections. A dimension is
        ' emitted for each run that ends, labelled with that run's section.
        Dim SeccPreviousCoord, JumpCoord As Double

        JumpCoord = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)

        SeccPreviousCoord = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)

        Dim StartingSection As String = draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(1).Value & "x" & draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(1).Value

        Dim Concrete_materialA As String = draraTro.FormularioPpal.BeamGeomDG.Rows(5).Cells(1).Value

        Dim Concrete_materialCount As Integer

        Dim SectionRangeLenght As Double = 0

        ' Drawn only when there are at least two distinct sections. SectionRangeLenght then pushes
        ' the material chain down by one offset so the two chains do not overlap.
        If Secc.Count > 1 Then

            SectionRangeLenght = CHAINDIMStyleoffset

            For i = 1 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 2 Step 2

                If draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(i).Value & "x" & draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(i).Value <> StartingSection Then

                    ' The run spans from its start to the end of the previous odd column, found as
                    ' JumpCoord minus the even gap before column i. For lengths [0.3, 5, 0.3, 4,
                    ' 0.3] with different sections in columns 1 and 3, this gives 0.3 to 5.3, a
                    ' length of 5.
                    LugF_i(0) = SeccPreviousCoord + Sx + Dist1

                    If i = 1 Then

                        LugL_i(0) = JumpCoord - (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)) + Sx + Dist1

                    Else

                        LugL_i(0) = JumpCoord - (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i - 1).Value / IDUnitsConv(0)) + Sx + Dist1

                    End If

                    ' The chain's points sit one offset below the box and its line two offsets
                    ' below.
                    LugF_i(1) = Sy - CHAINDIMStyleoffset
                    LugL_i(1) = Sy - CHAINDIMStyleoffset
                    LugL_ii(0) = LugF_i(0)
                    LugL_ii(1) = Sy - CHAINDIMStyleoffset * 2

                    ' The label describes the run that just ended, read from column i − 2.
                    GanchoSeccionVig = sectionstyle(0) & draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(i - 2).Value & "x" & draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(i - 2).Value & sectionstyle(1)

                    ' \A1; is the MTEXT code for middle alignment and \P is the MTEXT paragraph
                    ' break. With the option checked, the prefix text and the section go on
                    ' separate lines.
                    If draraTro.Settings.IndicativoSeccionTB.Text = "" Then

                        section2 = "\A1;" & draraTro.Settings.IndicativoSeccionTB.Text & GanchoSeccionVig

                    ElseIf draraTro.Settings.SeccionesvigasCB.Checked = True Then

                        section2 = "\A1;" & draraTro.Settings.IndicativoSeccionTB.Text & "\P" & GanchoSeccionVig

                    Else

                        section2 = GanchoSeccionVig

                    End If

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, section2, ScdryTextHeight, True))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionH(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, LugF_i, LugL_i, LugL_ii, section2, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada
                    ' A new run starts at column i with its section as the new reference.
                    SeccPreviousCoord = JumpCoord
                    StartingSection = draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(i).Value & "x" & draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(i).Value

                End If

                ' Moves JumpCoord to the start of the next odd column.
                JumpCoord = JumpCoord + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)) + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0))

                ' With the grid ending on an even column, ColumnCount is odd, so ColumnCount − 2
                ' is the last odd column. The final run is closed there. In the earlier example it
                ' runs from 5.6 to 9.9 − 0.3 = 9.6, a length of 4.
                If i = draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 2 Then

                    LugF_i(0) = SeccPreviousCoord + Sx + Dist1

                    LugL_i(0) = JumpCoord - (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)) + Sx + Dist1

                    LugF_i(1) = Sy - CHAINDIMStyleoffset
                    LugL_i(1) = Sy - CHAINDIMStyleoffset
                    LugL_ii(0) = LugF_i(0)
                    LugL_ii(1) = Sy - CHAINDIMStyleoffset * 2

                    GanchoSeccionVig = sectionstyle(0) & draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(i).Value & "x" & draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(i).Value & sectionstyle(1)

                    If draraTro.Settings.IndicativoSeccionTB.Text = "" Then

                        section2 = "\A1;" & draraTro.Settings.IndicativoSeccionTB.Text & GanchoSeccionVig

                    ElseIf draraTro.Settings.SeccionesvigasCB.Checked = True Then

                        section2 = "\A1;" & draraTro.Settings.IndicativoSeccionTB.Text & "\P" & GanchoSeccionVig

                    Else

                        section2 = GanchoSeccionVig

                    End If

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))

                    DXFid = DXFid + 1

                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, section2, ScdryTextHeight, True))

                    DXFid = DXFid + 14

                    DxfEntities.AppendText(DXF.DimensionH(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, LugF_i, LugL_i, LugL_ii, section2, EscalaGeneral))

                    DXFid = DXFid + 1

                    DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada

                End If

            Next

        End If

        '_________ ++ NUMERO DE SECCIONES _________+++

        JumpCoord = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)

        ' Resets both markers to the start of the first odd column for the material chain, which
        ' follows the same run logic as the section chain.
        SeccPreviousCoord = draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)

        Dim MaxMaterWord, MinMaterWord, MaterRange, RangeText, CurrentUnits As String

        ' InStr returns 0 when there is no "(", so the whole text is used as both the singular and
        ' plural wording.
        If InStr(draraTro.Settings.CotaMaterialCantidadTB.Text, "(") - 1 < 0 Then

            MinMaterWord = draraTro.Settings.CotaMaterialCantidadTB.Text

            MaterRange = MinMaterWord

        Else

            ' Splits text of the form word(suffix): the part before "(" is the singular form, and
            ' the text after "(" without its last character is appended to make the plural. For
            ' example, "abc(de)" gives "abc" and "abcde".
            MinMaterWord = Left(draraTro.Settings.CotaMaterialCantidadTB.Text, InStr(draraTro.Settings.CotaMaterialCantidadTB.Text, "(") - 1)

            MaxMaterWord = Right(draraTro.Settings.CotaMaterialCantidadTB.Text, Len(draraTro.Settings.CotaMaterialCantidadTB.Text) - InStr(draraTro.Settings.CotaMaterialCantidadTB.Text, "("))

            MaxMaterWord = Left(MaxMaterWord, Len(MaxMaterWord) - 1)

            MaterRange = MinMaterWord & MaxMaterWord

        End If


        ' The "kg/cm²" unit text is replaced by "kg/cm". Any other unit in IDUnits(5) is used
        ' unchanged.
        If IDUnits(5) = "kg/cm²" Then
            CurrentUnits = "kg/cm"
        Else
            CurrentUnits = IDUnits(5)
        End If

        ' Drawn only when the odd columns use at least two distinct materials. It works like the
        ' section chain, one offset lower when that chain is present.
        If SpanMaterials.Count > 1 Then

            For i = 1 To draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 2 Step 2

                If draraTro.FormularioPpal.BeamGeomDG.Rows(5).Cells(i).Value <> Concrete_materialA Then

                    LugF_i(0) = SeccPreviousCoord + Sx + Dist1

                    If i = 1 Then

                        LugL_i(0) = JumpCoord - (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)) + Sx + Dist1

                    Else

                        LugL_i(0) = JumpCoord - (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i - 1).Value / IDUnitsConv(0)) + Sx + Dist1

                    End If

                    LugF_i(1) = Sy - CHAINDIMStyleoffset - SectionRangeLenght
                    LugL_i(1) = Sy - CHAINDIMStyleoffset - SectionRangeLenght
                    LugL_ii(0) = LugF_i(0)
                    LugL_ii(1) = Sy - CHAINDIMStyleoffset * 2 - SectionRangeLenght

                    ' Concrete_materialCount is the number of odd columns in the run that is
                    ' ending. A count of 1 uses the singular wording, anything else the plural.
                    If Concrete_materialCount = 1 Then
                        RangeText = " " & MinMaterWord
                    Else
                        RangeText = " " & MaterRange
                    End If

                    ' With TramosFCvigasCB checked, a second line shows the column count and its
                    ' wording in parentheses.
                    If draraTro.Settings.TramosFCvigasCB.Checked = True Then
                        section2 = "\A1;" & "f'c=" & Concrete_materialA & CurrentUnits & "\P" & "(" & Concrete_materialCount & RangeText & ")"
                    Else
                        section2 = "\A1;" & "f'c=" & Concrete_materialA & CurrentUnits
                    End If

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, section2, Maintextheight, False))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionH(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, LugF_i, LugL_i, LugL_ii, section2, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada
                    SeccPreviousCoord = JumpCoord
                    ' The counter resets to 0 and is raised to 1 just below, which counts column i
                    ' as the first of the new run.
                    Concrete_materialA = draraTro.FormularioPpal.BeamGeomDG.Rows(5).Cells(i).Value
                    Concrete_materialCount = 0

                End If

                Concrete_materialCount = Concrete_materialCount + 1

                JumpCoord = JumpCoord + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)) + (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0))

                ' The last odd column closes the final material run, as in the section chain.
                If i = draraTro.FormularioPpal.BeamGeomDG.ColumnCount - 2 Then

                    LugF_i(0) = SeccPreviousCoord + Sx + Dist1

                    LugL_i(0) = JumpCoord - (draraTro.FormularioPpal.BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)) + Sx + Dist1

                    LugF_i(1) = Sy - CHAINDIMStyleoffset - SectionRangeLenght
                    LugL_i(1) = Sy - CHAINDIMStyleoffset - SectionRangeLenght
                    LugL_ii(0) = LugF_i(0)
                    LugL_ii(1) = Sy - CHAINDIMStyleoffset * 2 - SectionRangeLenght

                    If Concrete_materialCount = 1 Then
                        RangeText = " " & MinMaterWord
                    Else
                        RangeText = " " & MaterRange
                    End If

                    If draraTro.Settings.TramosFCvigasCB.Checked = True Then
                        section2 = "\A1;" & "f'c=" & Concrete_materialA & CurrentUnits & "\P" & "(" & Concrete_materialCount & RangeText & ")"
                    Else
                        section2 = "\A1;" & "f'c=" & Concrete_materialA & CurrentUnits
                    End If

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, section2, Maintextheight, False))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionH(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, LugF_i, LugL_i, LugL_ii, section2, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1 'Indica que la cota de esta nave fue creada
                End If

            Next

        End If

        '_____ GANCHOS Y ETIQUETAS LONGITUDINALES ____

        Dim PlacedBarPosition As Double = 0, BarHookLissCoords(12) As Double

        ' Slots 3, 7, 11, 15 and 19 are set and the rest stay 0. The array goes to LWpolylineB
        ' with every closed stirrup outline.
        Dim BarHookENDSTIRRUP(24) As Double

        ' Starts at 1 to match the first used slot of StirrupCounts and the first key in
        ' BeamSectionsArranged.
        Dim IndexBarHookENDSTIRRUP As Integer = 1

        Dim StirrupNotation, RebarNotationHook As String

        Dim RebarNotationSLabel As String = draraTro.Settings.NotacionDiamTB.Text

        Dim HookInstruction As String = ""

        ' The first stirrup detail starts 0.9 right of the beam end. PlacedBarPosition then shifts
        ' each later detail.
        Dim StirrupOffset As Double = 0.9

        Dim BeamSectionSuppW() As String

        Dim CoordToSectionRebar, ReferenceToSectionRebar As Double

        Dim FinalStirrupB, StarStirrupC As Double

        Dim StirrupCoords() As Double

        Dim StirrupLenght, StirrupLenghttotal, HookLenghttotal As Double

        Dim StirrupLabelX As Double

        BarHookENDSTIRRUP(3) = 0.7

        BarHookENDSTIRRUP(7) = 0.4

        BarHookENDSTIRRUP(11) = 0.4

        BarHookENDSTIRRUP(15) = 0.4

        BarHookENDSTIRRUP(19) = 0.7

        ' Slots 3 and 7 go to LWpolylineB with every hook polyline. GanchoenSCB flips the sign of
        ' slot 3 only.
        BarHookLissCoords(3) = -0.9

        BarHookLissCoords(7) = -0.9

        If draraTro.Settings.GanchoenSCB.Checked = True Then BarHookLissCoords(3) = 0.9


        ' One detail per distinct key, drawn left to right from the beam end in the order the keys
        ' were found.
        If draraTro.Settings.MostrarEstribosVigaCB.Checked = True Then

            For Each ArrangedSection As Object In BeamSectionsArranged

                HookInstruction = ""

                ' A numbered tag built from PrefijoEstriboVigas and the key's index is added to
                ' labels only when there is more than one key.
                If BeamSectionsArranged.Count > 1 Then HookInstruction = "(" & draraTro.Settings.PrefijoEstriboVigas.Text & IndexBarHookENDSTIRRUP & ")"

                ' Key parts: 0 width, 1 height, 2 the form value, 3 and 4 the Settings.DG rows for
                ' the stirrup bar and the hook bar.
                BeamSectionSuppW = Split(ArrangedSection, ",")

                CoordToSectionRebar = CDbl(BeamSectionSuppW(0)) / IDUnitsConv(9)

                ReferenceToSectionRebar = CDbl(BeamSectionSuppW(1)) / IDUnitsConv(9)

                ' A form value of 2 or more draws a closed stirrup; values above 2 also add
                ' crossties. Lower values draw a single hook.
                If CDbl(BeamSectionSuppW(2)) >= 2 Then

                    Dim YHook(11) As Double

                    ' If the scaled height plus 1 exceeds the box height, both dimensions are
                    ' scaled so the height becomes 0.75 of the box and the proportions are kept.
                    ' With box 3, scale 10, width 0.3 and height 0.5, they become 0.135 and 0.225.
                    If ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 1 > draraTro.Settings.AlturaCajaViga.Value Then

                        CoordToSectionRebar = CoordToSectionRebar * draraTro.Settings.AlturaCajaViga.Value * 0.75 / (ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value)

                        ReferenceToSectionRebar = draraTro.Settings.AlturaCajaViga.Value * 0.75 / draraTro.Settings.EscalaSeccionesVigaUD.Value

                    End If

                    ' The bar diameter comes from the area in DG column 2 using d = √(4A/π),
                    ' divided by 100 and rounded to four places. It is used as the polyline width,
                    ' or 0 when ImprimirGrosorCB is unchecked.
                    RebarThickness = Math.Round((4 * draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(3))).Cells(2).Value / Math.PI) ^ 0.5 / 100, 4)

                    If Not draraTro.Settings.ImprimirGrosorCB.Checked Then RebarThickness = 0

                    ' Centres the scaled height vertically in the box. The +0.3 added below lifts
                    ' every stirrup drawing by the same amount.
                    FinalStirrupB = Sy + (draraTro.Settings.AlturaCajaViga.Value - ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value) / 2

                    StarStirrupC = Sx + draraTro.Settings.Dist1Vigas.Value + BeamLenght + StirrupOffset + PlacedBarPosition

                    StirrupCoords = StirrupPoints(StarStirrupC, FinalStirrupB + 0.3, CoordToSectionRebar, ReferenceToSectionRebar, draraTro.Settings.EscalaSeccionesVigaUD.Value)

                    DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, StirrupCoords, False, BarHookENDSTIRRUP, RebarThickness))
                    DXFid = DXFid + 1

                    ' Height and width labels subtract twice the cover (RecubrimientoVigasTXT)
                    ' from the section dimension and convert with IDUnitsConv(8), formatted by
                    ' Redondeo_RefTB.
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC - 0.4, FinalStirrupB + 0.3 + (ReferenceToSectionRebar - 2 * draraTro.Settings.RecubrimientoVigasTXT.Value) * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2, ScdryTextHeight, Double.Parse(Math.Round(((ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * IDUnitsConv(8)), 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))
                    DXFid = DXFid + 1

                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2 - 0.25, FinalStirrupB + 0.3 + 0.25 + ((ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * draraTro.Settings.EscalaSeccionesVigaUD.Value), ScdryTextHeight, Double.Parse(Math.Round(((CoordToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * IDUnitsConv(8)), 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))
                    DXFid = DXFid + 1

                    ' This label shows column 6 of the stirrup bar's DG row. The same value enters
                    ' the stirrup length below.
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC, FinalStirrupB - 0.15 + 0.3, ScdryTextHeight, Math.Round(draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(3))).Cells(6).Value * IDUnitsConv(8), 3) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))   ' Estribo separación
                    DXFid = DXFid + 1


                    StirrupNotation = draraTro.Settings.NotacionDeEstriboTB.Text & RebarNotationSLabel & draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(3))).Cells(1).Value

                    RebarNotationHook = draraTro.Settings.NotacionDeGanchoTB.Text & RebarNotationSLabel & draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(1).Value

                    ' Stirrup length = 2 × ((height − 2·cover) + (width − 2·cover) + column 6).
                    ' With 0.5, 0.3, cover 0.04 and 0.1, this is 2 × (0.42 + 0.22 + 0.1) = 1.48
                    ' before IDUnitsConv(8).
                    StirrupLenght = Double.Parse(Math.Round((ReferenceToSectionRebar - 2 * draraTro.Settings.RecubrimientoVigasTXT.Value + CoordToSectionRebar - 2 * draraTro.Settings.RecubrimientoVigasTXT.Value + draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(3))).Cells(6).Value) * 2 * IDUnitsConv(8), 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text)

                    ' Crosstie length = (height − 2·cover) + 2 × column 6 of the hook bar's row.
                    StirrupLenghttotal = Double.Parse(Math.Round((((ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) + (draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(6).Value * 2)) * IDUnitsConv(8)), 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text)

                    HookAndInstruction = ""

                    If CDbl(BeamSectionSuppW(2)) = 2 Then

                        StirrupLabelX = (StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2 - (draraTro.Settings.RecubrimientoVigasTXT.Value * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2))

                    ElseIf CDbl(BeamSectionSuppW(2)) > 2 Then

                        StirrupLabelX = (StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2 + 0.3 - (draraTro.Settings.RecubrimientoVigasTXT.Value * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2))

                        ' With more than two legs, a second line lists the crossties: the key's
                        ' quantity × (form value − 2), with the hook bar and its length.
                        HookAndInstruction = "\P" & StirrupCounts(IndexBarHookENDSTIRRUP) * (CDbl(BeamSectionSuppW(2)) - 2) & RebarNotationHook & HookInstruction & draraTro.Settings.NotacionLongitudTB.Text & StirrupLenghttotal & VerticalDrawing.NotacionUS_Draw

                    End If

                    ' The label is MTEXT wrapped to the drawn stirrup width and placed under the
                    ' stirrup at FinalStirrupB.
                    DxfEntities.AppendText(DXF.Mtext_MidTop(DXFid, Sdrytextlayer, StirrupLabelX, FinalStirrupB, ScdryTextHeight, CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value, StirrupCounts(IndexBarHookENDSTIRRUP) & StirrupNotation & HookInstruction & draraTro.Settings.NotacionLongitudTB.Text & StirrupLenght & VerticalDrawing.NotacionUS_Draw & HookAndInstruction, TextStyle))
                    DXFid = DXFid + 1

                    ' Moves right by the drawn width plus the same 0.8 used when the box width was
                    ' reserved.
                    If CDbl(BeamSectionSuppW(2)) = 2 Then

                        PlacedBarPosition = PlacedBarPosition + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + ARMheightforlugs

                    ElseIf CDbl(BeamSectionSuppW(2)) > 2 Then

                        RebarThickness = Math.Round((4 * draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(2).Value / Math.PI) ^ 0.5 / 100, 4)

                        If Not draraTro.Settings.ImprimirGrosorCB.Checked Then RebarThickness = 0

                        ' Draws form value − 2 crossties evenly spaced inside the stirrup, at
                        ' fractions k/(n − 1) of the drawn width. With n = 4 and a width of 3,
                        ' they fall at 1 and 2.
                        For HookIndex As Integer = 1 To CInt(BeamSectionSuppW(2)) - 2

                            YHook = HookPoints(StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value / (CInt(BeamSectionSuppW(2)) - 1) * HookIndex, FinalStirrupB + 0.3, ReferenceToSectionRebar, draraTro.Settings.EscalaSeccionesVigaUD.Value)

                            DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, YHook, False, BarHookLissCoords, RebarThickness))

                            DXFid = DXFid + 1

                        Next

                        ' One more crosstie is drawn 0.3 right of the stirrup as a separate
                        ' detail, and its labels are placed beside it.
                        YHook = HookPoints(StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 0.3, FinalStirrupB + 0.3, ReferenceToSectionRebar, draraTro.Settings.EscalaSeccionesVigaUD.Value)

                        DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, YHook, False, BarHookLissCoords, RebarThickness))

                        DXFid = DXFid + 1

                        FinalStirrupB = Sy + (draraTro.Settings.AlturaCajaViga.Value - ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value) / 2

                        StarStirrupC = Sx + draraTro.Settings.Dist1Vigas.Value + BeamLenght + StirrupOffset + PlacedBarPosition

                        DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 0.3, FinalStirrupB + 0.3 + (ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2, ScdryTextHeight, Double.Parse(Math.Round(((ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * IDUnitsConv(8)), 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))
                        DXFid = DXFid + 1

                        ' Estribo separación - contador de layout número de lechos 2
                        DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 0.3, FinalStirrupB + 0.3 - 0.05, ScdryTextHeight, Math.Round(draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(6).Value * IDUnitsConv(8), 3) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))

                        DXFid = DXFid + 1

                        DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 0.3, FinalStirrupB + 0.3 + (ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * draraTro.Settings.EscalaSeccionesVigaUD.Value + 0.15, ScdryTextHeight, Math.Round(draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(6).Value * IDUnitsConv(8), 3) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))

                        DXFid = DXFid + 1

                        ' Advances by drawn width plus 1.35, which covers the extra crosstie
                        ' detail beside the stirrup.
                        PlacedBarPosition = PlacedBarPosition + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 1.35

                    End If

                Else

                    Dim HookCoords(11) As Double

                    ' Unlike the other branches, the height is taken straight from the key without
                    ' dividing by IDUnitsConv(9) or converting by IDUnitsConv(8).
                    HookLenghttotal = Double.Parse(Math.Round(CDbl(BeamSectionSuppW(1)) * 1 - 2 * draraTro.Settings.RecubrimientoVigasTXT.Value + draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(6).Value * 2, 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text)  'Ya se trabaja en metros

                    RebarThickness = Math.Round((4 * draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(2).Value / Math.PI) ^ 0.5 / 100, 4)

                    If Not draraTro.Settings.ImprimirGrosorCB.Checked Then RebarThickness = 0

                    ' The hook-only detail shrinks to 0.8 of the box height when the scaled height
                    ' plus 1 does not fit. It starts 0.5 right of the beam end, not 0.9.
                    If ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value + 1 > draraTro.Settings.AlturaCajaViga.Value Then

                        ReferenceToSectionRebar = draraTro.Settings.AlturaCajaViga.Value * 0.8 / draraTro.Settings.EscalaSeccionesVigaUD.Value

                    End If

                    FinalStirrupB = Sy + (draraTro.Settings.AlturaCajaViga.Value - ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value) / 2

                    StarStirrupC = Sx + draraTro.Settings.Dist1Vigas.Value + BeamLenght + 0.5 + PlacedBarPosition

                    HookCoords = HookPoints(StarStirrupC, FinalStirrupB, ReferenceToSectionRebar, draraTro.Settings.EscalaSeccionesVigaUD.Value)

                    DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, HookCoords, False, BarHookLissCoords, RebarThickness))

                    DXFid = DXFid + 1

                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC, FinalStirrupB + (ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2, ScdryTextHeight, Double.Parse(Math.Round(((ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * IDUnitsConv(8)), 3)).ToString(draraTro.Settings.Redondeo_RefTB.Text) & VerticalDrawing.NotacionUS_Draw, 0, TextStyle))

                    DXFid = DXFid + 1

                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + 0.15, FinalStirrupB - 0.05, ScdryTextHeight, Math.Round(draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(6).Value * IDUnitsConv(8), 3), 0, TextStyle))

                    DXFid = DXFid + 1

                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + 0.15, FinalStirrupB + (ReferenceToSectionRebar - (2 * draraTro.Settings.RecubrimientoVigasTXT.Value)) * draraTro.Settings.EscalaSeccionesVigaUD.Value + 0.15, ScdryTextHeight, Math.Round(draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(6).Value * IDUnitsConv(8), 3), 0, TextStyle))

                    DXFid = DXFid + 1

                    RebarNotationHook = draraTro.Settings.NotacionDeGanchoTB.Text & RebarNotationSLabel & draraTro.Settings.DG.Rows(CInt(BeamSectionSuppW(4))).Cells(1).Value

                    ' With DiametroEstriboCB unchecked, the bar notation is left out of the label
                    ' and only the quantity, tag and length remain.
                    If Not draraTro.Settings.DiametroEstriboCB.Checked Then RebarNotationHook = ""

                    HookAndInstruction = StirrupCounts(IndexBarHookENDSTIRRUP) & RebarNotationHook & HookInstruction & draraTro.Settings.NotacionLongitudTB.Text & HookLenghttotal

                    StirrupLabelX = StarStirrupC + CoordToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value / 2 - 0.4

                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StirrupLabelX, FinalStirrupB - 0.35, ScdryTextHeight, HookAndInstruction, 0, TextStyle))

                    DXFid = DXFid + 1

                    ' Hook-only details take a fixed step of 1 in PlacedBarPosition.
                    PlacedBarPosition = PlacedBarPosition + 1

                End If
                ' Advances on every key, including hook-only ones, so it stays aligned with
                ' StirrupCounts, which was filled in the same order.
                IndexBarHookENDSTIRRUP = IndexBarHookENDSTIRRUP + 1

            Next

        End If

        '____________LONGITUDINAL DE BARRAS ENDSTIRRUP Y REFUERZO____________

        StarStirrupC = Sx + draraTro.Settings.Dist1Vigas.Value + BeamLenght + 0.5 + PlacedBarPosition + 0.5

        ' Cross sections start 0.5 + 0.5 right of the last stirrup detail. One cut is drawn per
        ' entry of Beam_Supports, lettered A, B, C… in order (65 + i is the character code of "A"
        ' plus i).
        For i = 0 To UBound(Beam_Supports)

            ' The single-empty-entry case from the ":" split means no cuts, so the loop ends
            ' before drawing anything.
            If UBound(BeamSectionSuppHeigt) = 0 And BeamSectionSuppHeigt(0) = "" Then Exit For

            ' Width and height come from the odd column that the cut position was mapped to,
            ' divided by IDUnitsConv(9).
            CoordToSectionRebar = draraTro.FormularioPpal.BeamGeomDG.Rows(1).Cells(CInt(Beam_Supports(i))).Value / IDUnitsConv(9)

            ReferenceToSectionRebar = draraTro.FormularioPpal.BeamGeomDG.Rows(2).Cells(CInt(Beam_Supports(i))).Value / IDUnitsConv(9)

            ' BeamSection is shown and its Shown handler is called directly before DrawSection.
            ' Its hook and bar coordinate arrays are read only after these three calls, and the
            ' form is closed at the end of each iteration.
            draraTro.BeamSection.Show()

            draraTro.BeamSection.BeamSection_Shown(Nothing, EventArgs.Empty)

            draraTro.BeamSection.DrawSection(CDbl(BeamSectionSuppHeigt(i)), CoordToSectionRebar, ReferenceToSectionRebar, Beam_Supports(i))

            ' A seven-point cut marker: a vertical tick of 0.3 at the cut position, then a short
            ' right-pointing arrow head. One copy goes above the axis line level and a mirrored
            ' copy goes below the box.
            Dim SectionStirrups_() As Double = New Double(13) {}

            Dim BeamSLayerCoord As Double = draraTro.Settings.DistanciaVerticalCotasVigasUD.Value + 0.1

            SectionStirrups_(0) = Sx + Dist1 + BeamSectionSuppHeigt(i)

            SectionStirrups_(1) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value

            SectionStirrups_(2) = Sx + Dist1 + BeamSectionSuppHeigt(i)

            SectionStirrups_(3) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value + 0.3

            SectionStirrups_(4) = Sx + Dist1 + BeamSectionSuppHeigt(i) + 0.3

            SectionStirrups_(5) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value + 0.3

            SectionStirrups_(6) = Sx + Dist1 + BeamSectionSuppHeigt(i) + 0.3

            SectionStirrups_(7) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value + 0.25

            SectionStirrups_(8) = Sx + Dist1 + BeamSectionSuppHeigt(i) + 0.4

            SectionStirrups_(9) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value + 0.3

            SectionStirrups_(10) = Sx + Dist1 + BeamSectionSuppHeigt(i) + 0.3

            SectionStirrups_(11) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value + 0.35

            SectionStirrups_(12) = Sx + Dist1 + BeamSectionSuppHeigt(i) + 0.3

            SectionStirrups_(13) = Sy + draraTro.Settings.AlturaCajaViga.Value + draraTro.Settings.CajaAEjeViga.Value + 0.3

            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, SectionStirrups_, False, 0))

            DXFid = DXFid + 1

            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, SectionStirrups_(8) + 0.05, SectionStirrups_(9) - 0.05, ScdryTextHeight, Convert.ToChar(65 + i), 0, TextStyle))

            DXFid = DXFid + 1

            ' The lower marker drops by one more offset for each chain drawn below the box. With
            ' offset 0.5 and both chains, it sits 0.6 + 0.5 + 0.5 = 1.6 below Sy.
            If SpanMaterials.Count > 1 Then

                BeamSLayerCoord += draraTro.Settings.DistanciaVerticalCotasVigasUD.Value

            End If

            If Secc.Count > 1 Then
                BeamSLayerCoord += draraTro.Settings.DistanciaVerticalCotasVigasUD.Value
            End If

            ' Only the y values are rewritten. The x values are kept from the upper marker, so
            ' both markers line up vertically.
            SectionStirrups_(1) = Sy - BeamSLayerCoord

            SectionStirrups_(3) = Sy - BeamSLayerCoord - 0.3

            SectionStirrups_(5) = Sy - BeamSLayerCoord - 0.3

            SectionStirrups_(7) = Sy - BeamSLayerCoord - 0.25

            SectionStirrups_(9) = Sy - BeamSLayerCoord - 0.3

            SectionStirrups_(11) = Sy - BeamSLayerCoord - 0.35

            SectionStirrups_(13) = Sy - BeamSLayerCoord - 0.3

            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, SectionStirrups_, False, 0))

            DXFid = DXFid + 1

            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, SectionStirrups_(8) + 0.05, SectionStirrups_(9) - 0.05, ScdryTextHeight, Convert.ToChar(65 + i), 0, TextStyle))

            DXFid = DXFid + 1

            Dim SectionOutline(7), HookPolyline(11) As Double

            ' Scale used for every part of this cross-section. When the scaled height passes the
            ' box height it becomes box × 0.8 / height. Box 3, scale 10, height 0.5 give
            ' 4.8 and a drawn height of 2.4.
            If ReferenceToSectionRebar * draraTro.Settings.EscalaSeccionesVigaUD.Value > draraTro.Settings.AlturaCajaViga.Value Then

                SectionScale = draraTro.Settings.AlturaCajaViga.Value * 0.8 / ReferenceToSectionRebar

            Else

                SectionScale = draraTro.Settings.EscalaSeccionesVigaUD.Value

            End If

            ' Centres the section vertically in the box with the scale chosen above, and adds 0.3,
            ' as for the stirrup details.
            FinalStirrupB = Sy + (draraTro.Settings.AlturaCajaViga.Value - ReferenceToSectionRebar * SectionScale) / 2

            SectionOutline(0) = StarStirrupC

            SectionOutline(1) = FinalStirrupB + 0.3

            SectionOutline(2) = StarStirrupC + CoordToSectionRebar * SectionScale

            SectionOutline(3) = FinalStirrupB + 0.3

            SectionOutline(4) = StarStirrupC + CoordToSectionRebar * SectionScale

            SectionOutline(5) = FinalStirrupB + ReferenceToSectionRebar * SectionScale + 0.3

            SectionOutline(6) = StarStirrupC

            SectionOutline(7) = FinalStirrupB + ReferenceToSectionRebar * SectionScale + 0.3

            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, SectionOutline, True, 0))

            DXFid = DXFid + 1

            LugF_i(0) = SectionOutline(0)

            LugF_i(1) = SectionOutline(1)

            LugF_i(2) = 0

            LugL_i(0) = SectionOutline(2)

            LugL_i(1) = SectionOutline(3)

            LugL_i(2) = 0

            LugL_ii(0) = (SectionOutline(0) + SectionOutline(2)) / 2

            LugL_ii(1) = SectionOutline(3) - 0.2

            LugL_ii(2) = 0

            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))

            DXFid = DXFid + 1

            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, True, CoordToSectionRebar, Maintextheight, False))

            DXFid = DXFid + 14

            DxfEntities.AppendText(DXF.DimensionH(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, LugF_i, LugL_i, LugL_ii, Double.Parse(Math.Round((CoordToSectionRebar * IDUnitsConv(9)), 3)).ToString(draraTro.Settings.Redondeo_SeccTB.Text), EscalaGeneral))

            DXFid = DXFid + 1

            DXFBlockId = DXFBlockId + 1

            LugF_i(0) = SectionOutline(2)

            LugF_i(1) = SectionOutline(3)

            LugF_i(2) = 0

            LugL_i(0) = SectionOutline(4)

            LugL_i(1) = SectionOutline(5)

            LugL_i(2) = 0

            LugL_ii(0) = SectionOutline(2) + 0.25

            LugL_ii(1) = (SectionOutline(3) + SectionOutline(5)) / 2

            LugL_ii(2) = 0

            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))

            DXFid = DXFid + 1

            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LugF_i, LugL_i, LugL_ii, False, ReferenceToSectionRebar, Maintextheight, False))

            DXFid = DXFid + 14

            DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, LugF_i, LugL_i, LugL_ii, Double.Parse(Math.Round((ReferenceToSectionRebar * IDUnitsConv(9)), 3)).ToString(draraTro.Settings.Redondeo_SeccTB.Text), EscalaGeneral))

            DXFid = DXFid + 1

            DXFBlockId = DXFBlockId + 1

            ' Centres the "SECCION X-X" caption under the outline by subtracting half a text width
            ' estimated from ScdryTextHeight from half the drawn width.
            Dim SecTextCoordX As Double = (CoordToSectionRebar * SectionScale) / 2 - (1.4 * ScdryTextHeight / 0.1325) / 2

            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, StarStirrupC + SecTextCoordX + 0.1, FinalStirrupB - 0.8 + 0.4, ScdryTextHeight, "SECCION" & " " & Convert.ToChar(65 + i) & "-" & Convert.ToChar(65 + i), 0, TextStyle))

            DXFid = DXFid + 1

            ' The closed stirrup is drawn only when the first entry of BeamSectionHookCoordinates
            ' is 1.
            If draraTro.BeamSection.BeamSectionHookCoordinates(0) = 1 Then

                StirrupCoords = StirrupPoints(StarStirrupC, FinalStirrupB + 0.3, CoordToSectionRebar, ReferenceToSectionRebar, SectionScale)

                DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, StirrupCoords, False, BarHookENDSTIRRUP, 0))

                DXFid = DXFid + 1

            End If

            Dim ETCEstCoords() As String

            '- HOOK

            If UBound(draraTro.BeamSection.BeamSectionHookCoordinates) > 0 Then

                ' Entries from index 1 on are hooks. Each is text "x1,y1,x2,y2" in section units,
                ' scaled and offset from the outline's lower-left corner.
                For k = 1 To UBound(draraTro.BeamSection.BeamSectionHookCoordinates)

                    ETCEstCoords = Split(draraTro.BeamSection.BeamSectionHookCoordinates(k), ",")

                    HookPolyline = HookPointsFull(StarStirrupC + (ETCEstCoords(0) * SectionScale), FinalStirrupB + 0.3 + (ETCEstCoords(1) * SectionScale), StarStirrupC + (ETCEstCoords(2) * SectionScale), FinalStirrupB + 0.3 + (ETCEstCoords(3) * SectionScale), SectionScale)

                    DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, HookPolyline, False, BarHookLissCoords, 0))

                    DXFid = DXFid + 1

                Next

            End If

            '- BARS

            For k = 1 To UBound(draraTro.BeamSection.BeamSectionBarCoordinates)

                ' Bar entries start at index 1. Each is "x,y" in section units, drawn as a circle
                ' of radius 0.012 × SectionScale.
                ETCEstCoords = Split(draraTro.BeamSection.BeamSectionBarCoordinates(k), ",")

                DxfEntities.AppendText(DXF.Circle(DXFid, Reinforcementlayer, StarStirrupC + (ETCEstCoords(0) * SectionScale), FinalStirrupB + 0.3 + (ETCEstCoords(1) * SectionScale), 0.012 * SectionScale))

                DXFid = DXFid + 1

            Next

            ' The next cut starts 0.8 right of this one's drawn width.
            StarStirrupC = StarStirrupC + CoordToSectionRebar * SectionScale + 0.8

            draraTro.BeamSection.Close()

        Next

        ' LongCajas, which is not declared in this method, receives the box width computed before
        ' the box was drawn.
        LongCajas = MarkLenght

    End Sub

End Module
