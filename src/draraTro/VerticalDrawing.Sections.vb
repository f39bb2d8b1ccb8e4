' Draws the cross-section details of the current column (ColumnIndex) into the DXF output, one
' detail per distinct section key. Per-section data comes from rows of Av_Vertical, split by "-"
' into one entry per section and by "," or "_" inside each entry, all kept index-aligned through
' loopindex. Stirrup quantities come from the main form's stirrup grid and from the joint string
' EstribosVerticalNudoSTR, which is read right after GetJointStirrups runs. Each distinct key is
' summed into one total and drawn as an outline, stirrups, bars, ties and a length notation.
' Module state is shared throughout: every DXF entity appended to DxfEntities is followed by
' incrementing DXFid, and XfinalSeccion records how far right the drawing reaches.
Imports System.Math
Imports Eyeshot = devDept.Eyeshot
Partial Module VerticalDrawing


    ''' <summary>
    ''' Works in three passes: floor stirrup counts go into EstribosCountSectionsOnly, floors
    ''' sharing a key are merged into VkeyCheckList and NumberKeysList, and then one detail is drawn
    ''' per key. Each detail is placed above the previous one.
    ''' </summary>
    Public Sub SectionDraw()

        Dim Xmax As Double
        Dim Xmin As Double
        Dim Ymax As Double
        Dim Ymin As Double

        Dim CotaInferiorSec As Double
        Dim PosicionYCajaCover As Double
        Dim PosicionXCajaCover As Double
        Dim PosicionYSeccionCOL As Double
        Dim PosicionXSeccionCOL As Double

        PosicionXCajaCover = XcajaR2 + AnchoCajaEstribosVal
        PosicionYSeccionCOL = 2

        ' VkeyCheckList holds the distinct section keys in first-seen order. NumberKeysList holds,
        ' at the same index, the total stirrup count for that key and is read through
        ' sectionindex.
        Dim VkeyCheckList As New ArrayList
        Dim NumberKeysList As New ArrayList


        Dim EstribosCount() As String
        ' One entry per floor, in the same order as the rows of CoordenadasDeEntrePisos, naming
        ' that floor's section key. EstribosCountSectionsOnly has the same size and collects the
        ' number of stirrups per floor.
        EstribosCount = Split(Av_Vertical(8, ColumnIndex), ",")
        Dim EstribosCountSectionsOnly(UBound(EstribosCount)) As String

        Dim FromSTR() As String
        Dim ToSTR() As String
        Dim EstribosLayout() As String
        Dim loopindex As Integer

        ' FromSTR holds section keys, ToSTR the shape type and EstribosLayout the size text ("WxH"
        ' or "ɸD"). They share an index with every other per-section array split below.
        FromSTR = Split(Av_Vertical(9, ColumnIndex), "-")
        ToSTR = Split(Av_Vertical(11, ColumnIndex), "-")
        EstribosLayout = Split(Av_Vertical(14, ColumnIndex), "-")


        Dim SeccionREF() As String

        ' Outline coordinates used for shapes that are neither rectangular nor circular, as a flat
        ' comma list of x,y values.
        SeccionREF = Split(Av_Vertical(12, ColumnIndex), "-")

        ' Inner stirrups are separated by "_" and each holds eight numbers. Bars are x,y,id
        ' triples, where id is a 1-based index into BarrasIDSeccionSTR. Ties in Ganchos1STR and
        ' Ganchos2STR are x1,y1,x2,y2 groups.
        Dim EstribosInterioresSTR() As String = Split(Av_Vertical(13, ColumnIndex), "-")
        Dim BarrasSeccionSTR() As String = Split(Av_Vertical(16, ColumnIndex), "-")
        Dim BarrasIDSeccionSTR() As String = Split(Av_Vertical(10, ColumnIndex), "-")
        Dim DireccionCotasSTR() As String = Split(Av_Vertical(46, ColumnIndex), "-")
        Dim Ganchos1STR() As String = Split(Av_Vertical(17, ColumnIndex), "-")
        Dim Ganchos2STR() As String = Split(Av_Vertical(18, ColumnIndex), "-")

        Dim Estribosplot() As String

        Dim LegalHooksInfo() As String
        Dim LegalHooks() As String

        Dim AspSTR() As String
        Dim BarrasIDSTR() As String
        Dim SeccionTiesSTR() As String

        Dim SectionSTRCollection() As String
        Dim SeccionSTRCollection() As String

        Dim SeccionArray() As String
        Dim SeccionREFArray() As String
        Dim SeccionPoints(0) As Double

        Dim SumXmin As Double
        Dim SumXmax As Double
        Dim SumYmin As Double
        Dim SumYmax As Double

        Dim HooksList As New ArrayList
        Dim TiesList As New ArrayList
        Dim IDHooks As String

        Dim EstribosSeccionDimList As New ArrayList
        Dim TieSeccionDimList As New ArrayList
        Dim CornersList(2) As Double
        Dim PosCornersList(2) As Double
        Dim NegCornersList(2) As Double

        Dim EstribosLegalHooksSTR() As String


        Dim LineIndex As Integer = 0

        '       ======================================= verifica cambio de estribos en los nudos 

        GetJointStirrups(ColumnIndex, False, 0)

        ' Joint stirrup entries come in groups of six fields: field 0 is the count, and fields 4
        ' and 5 are the lower and upper elevations.
        LegalHooks = Split(EstribosVerticalNudoSTR, ",")

        ' Grid cells 4 and 5 are start and end elevations, converted by IDUnitsConv(0), and cell 0
        ' is the count. A row lying wholly inside a floor's range adds its count to that floor.
        ' For example, a row from 0.5 to 2.8 with floor 0 spanning 0 to 3 adds to floor 0.
        For Floor As Integer = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
            For floor2 = 0 To UBound(CoordenadasDeEntrePisos)
                If FormularioPpal.EstribosColumnasDG.Rows(Floor).Cells(4).Value / IDUnitsConv(0) >= CoordenadasDeEntrePisos(floor2, 0) And FormularioPpal.EstribosColumnasDG.Rows(Floor).Cells(5).Value / IDUnitsConv(0) <= CoordenadasDeEntrePisos(floor2, 1) Then
                    ' Multiplying by 1 makes the expression numeric, so + adds the cell value
                    ' instead of concatenating it onto the String element.
                    EstribosCountSectionsOnly(floor2) = EstribosCountSectionsOnly(floor2) * 1 + FormularioPpal.EstribosColumnasDG.Rows(Floor).Cells(0).Value
                End If

                ' Rows lying wholly at or below the base of the first floor are added to floor 0.
                ' The floor2 = 0 test ensures they are counted only once across the inner loop.
                If FormularioPpal.EstribosColumnasDG.Rows(Floor).Cells(4).Value / IDUnitsConv(0) < CoordenadasDeEntrePisos(0, 0) And FormularioPpal.EstribosColumnasDG.Rows(Floor).Cells(5).Value / IDUnitsConv(0) <= CoordenadasDeEntrePisos(0, 0) And floor2 = 0 Then
                    EstribosCountSectionsOnly(floor2) = EstribosCountSectionsOnly(floor2) * 1 + FormularioPpal.EstribosColumnasDG.Rows(Floor).Cells(0).Value
                End If
            Next
        Next

        ' Steps one joint entry (six fields) at a time.
        For nudos = 0 To UBound(LegalHooks) Step 6


            ' Splitting an empty joint string yields a single "" element, which means there are no
            ' joint stirrups.
            If UBound(LegalHooks) = 0 And LegalHooks(0) = "" Then
                Exit For
            Else

                ' Entries ending at or below the first floor's base, plus the reinforcement edge
                ' offset and a 2/100 tolerance, are credited to floor 0.
                If LegalHooks(nudos + 5) <= CoordenadasDeEntrePisos(0, 0) + Settings.BordeinferiorAlRefuerzoUD.Value + 2 / 100 Then
                    EstribosCountSectionsOnly(0) = EstribosCountSectionsOnly(0) * 1 + LegalHooks(nudos)
                End If

                For secc = 0 To UBound(CoordenadasDeEntrePisos)
                    ' Entries that fall within a floor's range, shifted by the same edge offset,
                    ' add their count to that floor. This test runs independently of the floor-0
                    ' test above.
                    If LegalHooks(nudos + 4) >= CoordenadasDeEntrePisos(secc, 0) + Settings.BordeinferiorAlRefuerzoUD.Value And LegalHooks(nudos + 5) <= CoordenadasDeEntrePisos(secc, 1) + Settings.BordeinferiorAlRefuerzoUD.Value + 2 / 100 Then
                        EstribosCountSectionsOnly(secc) = EstribosCountSectionsOnly(secc) * 1 + LegalHooks(nudos)
                    End If
                Next
            End If

        Next


        ' CotaInferiorSec becomes the section dimension distance when that option is on. It is
        ' raised to the material distance only when the material option is on and that distance is
        ' larger; otherwise it stays 0.
        If Settings.SeccionDerRB.Checked = True Then
            CotaInferiorSec = Settings.DistanciaCotaSeccionUD.Value

        End If

        If Settings.MaterialDerRB.Checked = True And CotaInferiorSec < Settings.DistanciaCotaMaterialUD.Value Then
            CotaInferiorSec = Settings.DistanciaCotaMaterialUD.Value
        End If

        PosicionXCajaCover = PosicionXCajaCover + CotaInferiorSec + 1


        ' Merges floors with the same key. For keys A, A, B with counts 4, 6, 3, VkeyCheckList
        ' becomes A, B and NumberKeysList becomes 10, 3.
        For cuantas = 0 To UBound(EstribosCount)

            If VkeyCheckList.Contains(EstribosCount(cuantas)) = False Then
                VkeyCheckList.Add(EstribosCount(cuantas))
                LineIndex = 0
                For FF = 0 To UBound(EstribosCount)
                    If EstribosCount(cuantas) = EstribosCount(FF) Then
                        LineIndex = LineIndex + EstribosCountSectionsOnly(FF)
                    End If
                Next
                NumberKeysList.Add(LineIndex)
            End If

        Next


        'dibuja estribo en seccion
        Dim sectionindex As Integer = 0

        ' One detail per distinct key; sectionindex keeps step with NumberKeysList.
        For Each MT As Object In VkeyCheckList

            HooksList.Clear()
            TiesList.Clear()

            ' Collects the distinct hook types (cell 1) and tie types (cell 3) of grid rows whose
            ' midpoint lies strictly inside any floor that carries this key.
            For PuntosGanchos = 0 To UBound(EstribosCount)
                If EstribosCount(PuntosGanchos) = MT Then
                    For FilaEstribos = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                        If (FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(4).Value / IDUnitsConv(0) + FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(5).Value / IDUnitsConv(0)) / 2 > CoordenadasDeEntrePisos(PuntosGanchos, 0) And (FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(4).Value / IDUnitsConv(0) + FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(5).Value / IDUnitsConv(0)) / 2 < CoordenadasDeEntrePisos(PuntosGanchos, 1) Then

                            If HooksList.Contains(CInt(FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(1).Value)) = False Then
                                HooksList.Add(CInt(FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(1).Value))
                            End If

                            If TiesList.Contains(CInt(FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(3).Value)) = False Then
                                TiesList.Add(CInt(FormularioPpal.EstribosColumnasDG.Rows(FilaEstribos).Cells(3).Value))
                            End If

                        End If
                    Next
                End If

            Next
            Dim Hooksindex As Integer = 0
            Dim Ties_index As Integer = 0
            Dim IDHooks_STR As String
            Dim IDties As String

            ' Only a single distinct hook type gives a concrete label and an index into
            ' Settings.DG. With none or several types, the label is "VARIA" and Hooksindex stays
            ' 0.
            If HooksList.Count > 1 Or HooksList.Count = 0 Then
                IDHooks_STR = "VARIA"
            Else
                IDHooks_STR = Settings.DG.Rows(HooksList(0)).Cells(6).Value
                Hooksindex = HooksList(0)
            End If

            ' Ties follow the same rule. When Seismic180CB is checked, the tie label is taken from
            ' DG column 7 instead of column 6.
            If TiesList.Count > 1 Or TiesList.Count = 0 Then
                IDties = "VARIA"

            Else
                Ties_index = TiesList(0)
                If Settings.Seismic180CB.Checked = True Then
                    IDties = Settings.DG.Rows(TiesList(0)).Cells(7).Value
                Else
                    IDties = Settings.DG.Rows(TiesList(0)).Cells(6).Value
                End If

            End If

            ' Extents are reset for each section before CotasExternas receives them. Xmax - Xmin
            ' is later used as the section width for the side copy and for the notations.
            Xmin = 999999999
            Xmax = -999999999
            Ymin = 999999999
            Ymax = -999999999

            ' Finds the first per-section index whose key matches. If nothing matches, loopindex
            ' keeps its previous value, which starts at 0.
            For loopEs = 0 To UBound(FromSTR)
                If FromSTR(loopEs) = MT Then
                    loopindex = loopEs
                    Exit For
                End If
            Next

            If ToSTR(loopindex) = "Concrete Rectangular" Then

                ' Width and height are split from "WxH". The first four coordinates are computed
                ' unscaled, so the dimension text shows real sizes.
                Estribosplot = Split(EstribosLayout(loopindex), "x")

                Estribosplot(0) = Estribosplot(0)
                Estribosplot(1) = Estribosplot(1)

                'Exterior
                ReDim SeccionPoints(7)
                Dim CotasSTR(7) As String
                ' Corners at (0,0), (W,0), (W,H) and (0,H), each divided by 100.
                CotasSTR(0) = 0
                CotasSTR(1) = 0
                CotasSTR(2) = (Estribosplot(0)) / 100

                CotasSTR(3) = 0
                CotasSTR(4) = (Estribosplot(0)) / 100
                CotasSTR(5) = (Estribosplot(1)) / 100

                CotasSTR(6) = 0
                CotasSTR(7) = (Estribosplot(1)) / 100
                CotasExternas(CotasSTR, PosicionXCajaCover, PosicionYSeccionCOL, Xmin, Xmax, Ymin, Ymax, DireccionCotasSTR(loopindex), False) 'cotas ortogonales 
                ' From here on sizes are scaled for drawing. For "40x60" with factor 1, the
                ' outline spans 0.4 by 0.6 from the start point.
                Estribosplot(0) = Estribosplot(0) * Settings.FactorEscalaSeccionCOLUD.Value
                Estribosplot(1) = Estribosplot(1) * Settings.FactorEscalaSeccionCOLUD.Value

                'puntos principales
                SeccionPoints(0) = PosicionXCajaCover
                SeccionPoints(1) = PosicionYSeccionCOL

                SeccionPoints(2) = SeccionPoints(0) + Estribosplot(0) / 100
                SeccionPoints(3) = SeccionPoints(1)

                SeccionPoints(4) = SeccionPoints(2)
                SeccionPoints(5) = SeccionPoints(1) + Estribosplot(1) / 100

                SeccionPoints(6) = SeccionPoints(0)
                SeccionPoints(7) = SeccionPoints(5)

                ' With no inner stirrups, the perimeter stirrup is drawn twice. The second copy is
                ' at 0.9 scale and placed section width + 0.5 to the right.
                If EstribosInterioresSTR(loopindex) = "" Then
                    EstriboSeccion(SeccionPoints, Settings.FactorEscalaSeccionCOLUD.Value, 0, IDHooks_STR, Hooksindex, False, 0, NumberKeysList(sectionindex), Nothing, 0, 0, Nothing)
                    EstriboSeccion(SeccionPoints, Settings.FactorEscalaSeccionCOLUD.Value * 0.9, Xmax - Xmin + 0.5, IDHooks_STR, Hooksindex, False, 0, NumberKeysList(sectionindex), Nothing, 0, 0, Nothing)
                Else

                    ' Only the listed stirrups are drawn. The corners run lower-left, lower-right,
                    ' upper-right, upper-left, and each coordinate moves outward by cover plus
                    ' stirrup-to-bar distance: minus on the low sides, plus on the high sides.
                    SeccionSTRCollection = Split(EstribosInterioresSTR(loopindex), "_")
                    For C = 0 To UBound(SeccionSTRCollection)

                        Estribosplot = Split(SeccionSTRCollection(C), ",")
                        'Interios
                        SeccionPoints(0) = (Estribosplot(0) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(1) = (Estribosplot(1) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL
                        SeccionPoints(2) = (Estribosplot(2) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(3) = (Estribosplot(3) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL
                        SeccionPoints(4) = (Estribosplot(4) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(5) = (Estribosplot(5) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL
                        SeccionPoints(6) = (Estribosplot(6) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(7) = (Estribosplot(7) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL

                        EstriboSeccion(SeccionPoints, Settings.FactorEscalaSeccionCOLUD.Value, 0, IDHooks_STR, Hooksindex, False, 0, NumberKeysList(sectionindex), Nothing, 0, 0, Nothing)
                        EstriboSeccion(SeccionPoints, Settings.FactorEscalaSeccionCOLUD.Value * 0.9, Xmax - Xmin + 0.5, IDHooks_STR, Hooksindex, False, 0, NumberKeysList(sectionindex), Nothing, 0, 0, Nothing)

                    Next
                End If


            ElseIf ToSTR(loopindex) = "Concrete Circle" Then
                ' Text after "ɸ" is the diameter. seccioncircularplot is its bounding square,
                ' unscaled and divided by 100, and is used for the dimensions.
                Estribosplot = Split(EstribosLayout(loopindex), "ɸ")


                Dim seccioncircularplot(7) As String

                seccioncircularplot(0) = 0
                seccioncircularplot(1) = 0
                seccioncircularplot(2) = (Estribosplot(1)) / 100
                seccioncircularplot(3) = 0
                seccioncircularplot(4) = (Estribosplot(1)) / 100
                seccioncircularplot(5) = (Estribosplot(1)) / 100
                seccioncircularplot(6) = 0
                seccioncircularplot(7) = (Estribosplot(1)) / 100

                Dim BarrasCircularesSTR() As String
                BarrasCircularesSTR = Split(BarrasSeccionSTR(loopindex), ",")

                Dim EstiboSection As Object
                ' The first call uses unscaled values; element 16 of its result is added to the
                ' stirrup length.
                EstiboSection = GanchosEstriboCircular(BarrasCircularesSTR, Estribosplot(1) / 200, Settings.RadioConvSeccionUD.Value, 1)

                Dim seccioncirculsell_dimR As Double
                Dim seccioncirculsell_dimL As String

                ' Length is π × (D − 2·cover) + element 16, rounded to 2 decimals. For D = 50 and
                ' cover 0.04, the circle term is 0.42π ≈ 1.319.
                seccioncirculsell_dimR = Math.Round((Estribosplot(1) / 100 - Settings.RecubrimientoTXT.Value * 2) * pi + EstiboSection(16), 2)

                ' The diameter is scaled only after the real length is known.
                Estribosplot(1) = Estribosplot(1) * Settings.FactorEscalaSeccionCOLUD.Value

                ' Draws three circles: the section outline, the stirrup inset by the scaled cover,
                ' and a copy of the stirrup shifted right by 0.15 + D as a side detail.
                DxfEntities.AppendText(DXF.Circle(DXFid, sectionLayer, PosicionXCajaCover + Estribosplot(1) / 200, PosicionYSeccionCOL + Estribosplot(1) / 200, Estribosplot(1) / 200))
                DXFid = DXFid + 1

                DxfEntities.AppendText(DXF.Circle(DXFid, StirrupLayer, PosicionXCajaCover + Estribosplot(1) / 200, PosicionYSeccionCOL + Estribosplot(1) / 200, Estribosplot(1) / 200 - Settings.RecubrimientoTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value))
                DXFid = DXFid + 1
                DxfEntities.AppendText(DXF.Circle(DXFid, StirrupLayer, 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + Estribosplot(1) / 200, PosicionYSeccionCOL + Estribosplot(1) / 200, Estribosplot(1) / 200 - Settings.RecubrimientoTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value))
                DXFid = DXFid + 1

                ' Recomputed with scaled radius and factor so the hook points match the drawn
                ' circles.
                EstiboSection = GanchosEstriboCircular(BarrasCircularesSTR, Estribosplot(1) / 200, Settings.RadioConvSeccionUD.Value * Settings.FactorEscalaSeccionCOLUD.Value, Settings.FactorEscalaSeccionCOLUD.Value)

                ' The label is the stirrup notation followed by diameter and length. An ambiguous
                ' hook type gives "VARIA" in place of both.
                If IDHooks_STR = "VARIA" Then
                    seccioncirculsell_dimL = Settings.NotacionDeEstriboTB.Text & Settings.NotacionDiamTB.Text & "VARIA" & Settings.NotacionLongitudTB.Text & IDHooks_STR
                Else
                    ' When the result has exactly 17 elements, the length also gains twice the
                    ' hook table's column-6 value plus element 16 again.
                    If UBound(EstiboSection) = 16 Then
                        seccioncirculsell_dimR = seccioncirculsell_dimR + Settings.DG.Rows(Hooksindex).Cells(6).Value * 2 + EstiboSection(16)
                    End If

                    ' Length is converted by IDUnitsConv(8) and formatted with the user's rounding
                    ' format string.
                    seccioncirculsell_dimL = Settings.NotacionDeEstriboTB.Text & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Hooksindex).Cells(1).Value & Settings.NotacionLongitudTB.Text & Double.Parse(CStr(seccioncirculsell_dimR * IDUnitsConv(8))).ToString(Settings.Redondeo_RefTB.Text)

                End If

                ' "\P" is an MTEXT paragraph break. The second line shows the stirrup diameter D −
                ' 2·cover, with the scale divided back out, in output units.
                seccioncirculsell_dimL = seccioncirculsell_dimL & "\P(ɸ" & Double.Parse(CStr(Math.Round((Estribosplot(1) / Settings.FactorEscalaSeccionCOLUD.Value / 100 - Decimal.Multiply(2, Settings.RecubrimientoTXT.Value)) * IDUnitsConv(8), 2))).ToString(Settings.Redondeo_RefTB.Text) & ")"
                ' The stirrup total for this key is prefixed to the label.
                seccioncirculsell_dimL = NumberKeysList(sectionindex) & seccioncirculsell_dimL

                ' The label is centred under the side copy, 0.05 scaled units below the section
                ' base.
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + Estribosplot(1) / 200, PosicionYSeccionCOL - 0.05 * Settings.FactorEscalaSeccionCOLUD.Value, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, seccioncirculsell_dimL, TextStyle))
                DXFid = DXFid + 1

                ' Each hook is a three-point open polyline built from three pairs of hook
                ' coordinates: 0/1, 4/5 and 6/7, then 8/9, 12/13 and 14/15 for the second hook.
                ' Only bulge element 1 is set, with its sign flipped between the two hooks.
                Dim ArcPts(5) As Double
                Dim bulge(5) As Double
                bulge(1) = 0.9

                ArcPts(0) = PosicionXCajaCover + EstiboSection(0)
                ArcPts(1) = PosicionYSeccionCOL + EstiboSection(1)
                ArcPts(2) = PosicionXCajaCover + EstiboSection(4)
                ArcPts(3) = PosicionYSeccionCOL + EstiboSection(5)
                ArcPts(4) = PosicionXCajaCover + EstiboSection(6)
                ArcPts(5) = PosicionYSeccionCOL + EstiboSection(7)
                DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, ArcPts, False, bulge, 0))
                DXFid = DXFid + 1

                bulge(1) = -0.9
                ArcPts(0) = PosicionXCajaCover + EstiboSection(8)
                ArcPts(1) = PosicionYSeccionCOL + EstiboSection(9)
                ArcPts(2) = PosicionXCajaCover + EstiboSection(12)
                ArcPts(3) = PosicionYSeccionCOL + EstiboSection(13)
                ArcPts(4) = PosicionXCajaCover + EstiboSection(14)
                ArcPts(5) = PosicionYSeccionCOL + EstiboSection(15)
                DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, ArcPts, False, bulge, 0))
                DXFid = DXFid + 1

                bulge(1) = 0.9
                ' The same two hooks are repeated on the side copy, offset by 0.15 + D.
                ArcPts(0) = 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + EstiboSection(0)
                ArcPts(1) = PosicionYSeccionCOL + EstiboSection(1)
                ArcPts(2) = 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + EstiboSection(4)
                ArcPts(3) = PosicionYSeccionCOL + EstiboSection(5)
                ArcPts(4) = 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + EstiboSection(6)
                ArcPts(5) = PosicionYSeccionCOL + EstiboSection(7)
                DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, ArcPts, False, bulge, 0))
                DXFid = DXFid + 1

                bulge(1) = -0.9
                ArcPts(0) = 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + EstiboSection(8)
                ArcPts(1) = PosicionYSeccionCOL + EstiboSection(9)
                ArcPts(2) = 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + EstiboSection(12)
                ArcPts(3) = PosicionYSeccionCOL + EstiboSection(13)
                ArcPts(4) = 0.15 + Estribosplot(1) / 100 + PosicionXCajaCover + EstiboSection(14)
                ArcPts(5) = PosicionYSeccionCOL + EstiboSection(15)
                DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, ArcPts, False, bulge, 0))
                DXFid = DXFid + 1

                Dim CoverCirtPts(1) As Double
                Dim CoverCirBulge(1) As Double

                ' Extents come straight from the scaled diameter. The final True argument marks
                ' the circle case for CotasExternas.
                Xmin = PosicionXCajaCover
                Xmax = PosicionXCajaCover + Estribosplot(1) / 100
                Ymin = PosicionYSeccionCOL
                Ymax = PosicionYSeccionCOL + Estribosplot(1) / 100

                CotasExternas(seccioncircularplot, PosicionXCajaCover, PosicionYSeccionCOL, Xmin, Xmax, Ymin, Ymax, DireccionCotasSTR(loopindex), True)


            Else

                ' Other shapes take their outline from SeccionREF. SeccionPoints is resized to
                ' match the outline, and the outline goes to CotasExternas for dimensioning.
                SectionSTRCollection = Split(SeccionREF(loopindex), ",")


                ReDim SeccionPoints(SectionSTRCollection.Length - 1)

                CotasExternas(SectionSTRCollection, PosicionXCajaCover, PosicionYSeccionCOL, Xmin, Xmax, Ymin, Ymax, DireccionCotasSTR(loopindex), False)

                ' Inner stirrups are offset, scaled and drawn twice, using the same corner order
                ' as the rectangular case.
                If EstribosInterioresSTR(loopindex) <> "" Then
                    SeccionSTRCollection = Split(EstribosInterioresSTR(loopindex), "_")
                    For C = 0 To UBound(SeccionSTRCollection)
                        SeccionArray = Split(SeccionSTRCollection(C), ",")

                        'Interios
                        SeccionPoints(0) = (SeccionArray(0) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(1) = (SeccionArray(1) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL
                        SeccionPoints(2) = (SeccionArray(2) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(3) = (SeccionArray(3) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL
                        SeccionPoints(4) = (SeccionArray(4) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(5) = (SeccionArray(5) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL
                        SeccionPoints(6) = (SeccionArray(6) - Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                        SeccionPoints(7) = (SeccionArray(7) + Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL

                        EstriboSeccion(SeccionPoints, Settings.FactorEscalaSeccionCOLUD.Value, 0, IDHooks_STR, Hooksindex, False, 0, NumberKeysList(sectionindex), Nothing, 0, 0, Nothing)
                        EstriboSeccion(SeccionPoints, Settings.FactorEscalaSeccionCOLUD.Value * 0.9, Xmax - Xmin + 0.5, IDHooks_STR, Hooksindex, False, 0, NumberKeysList(sectionindex), Nothing, 0, 0, Nothing)

                    Next
                End If
            End If


            'Dibuja grafica legado de las barras

            AspSTR = Split(BarrasSeccionSTR(loopindex), ",")
            ' Bar coordinates are multiplied by the scale factor in place inside the loop. The
            ' third value of each triple, minus 1, selects the bar label.
            BarrasIDSTR = Split(BarrasIDSeccionSTR(loopindex), ",")

            ' Distinct bar X and Y positions, rounded to 3 decimals, feed the dimension chains
            ' below.
            Dim StirrupCoordX As New ArrayList
            Dim StirrupCoordY As New ArrayList

            For lr = 0 To UBound(AspSTR) Step 3

                ' An empty bar string splits into a single "", meaning there are no bars.
                If UBound(AspSTR) = 0 And AspSTR(0) = "" Then
                    Exit For
                End If

                AspSTR(lr) = AspSTR(lr) * Settings.FactorEscalaSeccionCOLUD.Value
                AspSTR(lr + 1) = AspSTR(lr + 1) * Settings.FactorEscalaSeccionCOLUD.Value

                ' For circles, the label point is pushed away from the centre on each axis. The
                ' push is cover + bar symbol radius + scaled text circle radius + 0.01. A bar
                ' exactly on the centre keeps the previous label position on that axis.
                If ToSTR(loopindex) = "Concrete Circle" Then

                    If AspSTR(lr) + PosicionXCajaCover < (Xmin + Xmax) / 2 Then
                        SumXmin = (AspSTR(lr)) + PosicionXCajaCover - (Settings.RecubrimientoTXT.Value + Settings.RadioConvSeccionUD.Value + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If
                    If AspSTR(lr) + PosicionXCajaCover > (Xmin + Xmax) / 2 Then
                        SumXmin = (AspSTR(lr)) + PosicionXCajaCover + (Settings.RecubrimientoTXT.Value + Settings.RadioConvSeccionUD.Value + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If

                    If AspSTR(lr + 1) + PosicionYSeccionCOL < (Ymin + Ymax) / 2 Then
                        SumYmin = (AspSTR(lr + 1)) + PosicionYSeccionCOL - (Settings.RecubrimientoTXT.Value + Settings.RadioConvSeccionUD.Value + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If
                    If AspSTR(lr + 1) + PosicionYSeccionCOL > (Ymin + Ymax) / 2 Then
                        SumYmin = (AspSTR(lr + 1)) + PosicionYSeccionCOL + (Settings.RecubrimientoTXT.Value + Settings.RadioConvSeccionUD.Value + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If
                    DibujoConvencion(AspSTR(lr) + PosicionXCajaCover, AspSTR(lr + 1) + PosicionYSeccionCOL, BarrasIDSTR(AspSTR(lr + 2) - 1), Decimal.Multiply(Settings.RadioConvSeccionUD.Value, Settings.FactorEscalaSeccionCOLUD.Value), SumXmin, SumYmin, 0, EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, True, True)

                ElseIf ToSTR(loopindex) = "Concrete Rectangular" Then

                    ' X_dim is the bar's distance from the left edge, and x_dim_gen is its
                    ' distance from the right edge. Y_dim and y_dim_gen do the same vertically.
                    Dim X_dim As Double
                    X_dim = AspSTR(lr)

                    Dim x_dim_gen As Double
                    x_dim_gen = Xmax - Xmin - X_dim

                    Dim Y_dim As Double
                    Y_dim = AspSTR(lr + 1)

                    Dim y_dim_gen As Double
                    y_dim_gen = Ymax - Ymin - Y_dim

                    ' Bars within 0.03 + cover of the low edge get their label pushed outward
                    ' (left or down). Bars with room on both sides keep the label on the bar. The
                    ' rest are pushed right or up. With factor 1 and cover 0.04, the limit is
                    ' 0.07, so a bar at x = 0.35 in a 0.40-wide section goes right.
                    If X_dim <= (0.03 + Settings.RecubrimientoTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                        SumXmin = (AspSTR(lr)) + PosicionXCajaCover - (Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    ElseIf X_dim >= (0.03 + Settings.RecubrimientoTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value And x_dim_gen >= (0.03 + Settings.RecubrimientoTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                        SumXmin = (AspSTR(lr)) + PosicionXCajaCover
                    Else
                        SumXmin = (AspSTR(lr)) + PosicionXCajaCover + (Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If

                    If Y_dim <= (0.03 + Settings.RecubrimientoTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                        SumYmin = (AspSTR(lr + 1)) + PosicionYSeccionCOL - (Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    ElseIf Y_dim >= (0.03 + Settings.RecubrimientoTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value And y_dim_gen >= (0.03 + Settings.RecubrimientoTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                        SumYmin = (AspSTR(lr + 1)) + PosicionYSeccionCOL
                    Else
                        SumYmin = (AspSTR(lr + 1)) + PosicionYSeccionCOL + (Decimal.Add(Settings.RecubrimientoTXT.Value, Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If

                    DibujoConvencion(AspSTR(lr) + PosicionXCajaCover, AspSTR(lr + 1) + PosicionYSeccionCOL, BarrasIDSTR(AspSTR(lr + 2) - 1), Decimal.Multiply(Settings.RadioConvSeccionUD.Value, Settings.FactorEscalaSeccionCOLUD.Value), SumXmin, SumYmin, 0, EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, True, True)
                Else

                    ' Other shapes offset the label diagonally by the scaled stirrup-to-bar
                    ' distance. The last argument is False here, unlike the two branches above.
                    SumXmin = AspSTR(lr) + Settings.EstriboABarraUD.Value * Settings.FactorEscalaSeccionCOLUD.Value + PosicionXCajaCover
                    SumYmin = AspSTR(lr + 1) + Settings.EstriboABarraUD.Value * Settings.FactorEscalaSeccionCOLUD.Value + PosicionYSeccionCOL

                    DibujoConvencion(AspSTR(lr) + PosicionXCajaCover, AspSTR(lr + 1) + PosicionYSeccionCOL, BarrasIDSTR(AspSTR(lr + 2) - 1), Decimal.Multiply(Settings.RadioConvSeccionUD.Value, Settings.FactorEscalaSeccionCOLUD.Value), SumXmin, SumYmin, 0, EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, True, False)
                End If

                ' Rounding merges bars that lie on the same line, so each grid line is dimensioned
                ' once.
                If Not StirrupCoordX.Contains(Math.Round(AspSTR(lr) + PosicionXCajaCover, 3)) Then
                    StirrupCoordX.Add(Math.Round(AspSTR(lr) + PosicionXCajaCover, 3))
                End If

                If Not StirrupCoordY.Contains(Math.Round(AspSTR(lr + 1) + PosicionYSeccionCOL, 3)) Then
                    StirrupCoordY.Add(Math.Round(AspSTR(lr + 1) + PosicionYSeccionCOL, 3))
                End If

            Next


            ' Dimension chains need at least two distinct X and two distinct Y positions. They
            ' also need the second ";" part of the direction entry to hold exactly two values,
            ' which are passed in reverse order.
            If StirrupCoordX.Count >= 2 And StirrupCoordY.Count >= 2 Then
                SectionSTRCollection = Split(Av_Vertical(46, ColumnIndex), "-")


                SectionSTRCollection = Split(SectionSTRCollection(loopindex), ";")
                SeccionArray = Split(SectionSTRCollection(1), ",")

                If UBound(SeccionArray) = 1 Then
                    DibujarCotasSeccion(StirrupCoordX, StirrupCoordY, SeccionArray(1), SeccionArray(0), PosicionXCajaCover, PosicionYSeccionCOL, Xmax - Xmin, Ymax - Ymin)
                End If
            End If


            ' Four slots are needed for x1, y1, x2, y2.
            ReDim CornersList(3)
            Dim indexCounter As Integer

            Dim RealEstriboarea As Double
            Dim RealEstribodim As Double
            Dim CountStirrup As Double

            Dim StirrupCountList As New ArrayList
            Dim TieCountList As New ArrayList

            EstribosSeccionDimList.Clear()
            TieSeccionDimList.Clear()

            ' Ties are read in groups of four. Each length is the Euclidean distance rounded to 2
            ' decimals, so (0.05,0.05)–(0.35,0.05) gives 0.30.
            SeccionTiesSTR = Split(Ganchos1STR(loopindex), ",")
            If SeccionTiesSTR(0) <> "" Then
                For L = 0 To UBound(SeccionTiesSTR) - 1 Step 4

                    CornersList(0) = SeccionTiesSTR(L)
                    CornersList(1) = SeccionTiesSTR(L + 1)
                    CornersList(2) = SeccionTiesSTR(L + 2)
                    CornersList(3) = SeccionTiesSTR(L + 3)

                    RealEstribodim = Math.Round(Math.Pow(Math.Pow(CornersList(2) - CornersList(0), 2) + Math.Pow(CornersList(3) - CornersList(1), 2), 0.5), 2)


                    ' StirrupCountList counts ties per length and stays index-aligned with
                    ' EstribosSeccionDimList.
                    If Not EstribosSeccionDimList.Contains(RealEstribodim) Then
                        EstribosSeccionDimList.Add(RealEstribodim)
                        StirrupCountList.Add(1)
                    Else
                        For PP = 0 To EstribosSeccionDimList.Count - 1
                            If EstribosSeccionDimList(PP) = RealEstribodim Then
                                StirrupCountList(PP) = StirrupCountList(PP) + 1
                            End If
                        Next
                    End If

                    GanchoSeccion1(CornersList, PosicionXCajaCover, PosicionYSeccionCOL, Settings.FactorEscalaSeccionCOLUD.Value, Nothing, Nothing, Ties_index, False, 0, 0, Nothing)

                Next
            End If


            ' The second tie kind follows the same steps, drawn with GanchoSeccion2 and kept in
            ' separate lists.
            SeccionTiesSTR = Split(Ganchos2STR(loopindex), ",")

            If SeccionTiesSTR(0) <> "" Then
                For L = 0 To UBound(SeccionTiesSTR) - 1 Step 4

                    CornersList(0) = SeccionTiesSTR(L)
                    CornersList(1) = SeccionTiesSTR(L + 1)
                    CornersList(2) = SeccionTiesSTR(L + 2)
                    CornersList(3) = SeccionTiesSTR(L + 3)

                    RealEstribodim = Math.Round(Math.Pow(Math.Pow(CornersList(2) - CornersList(0), 2) + Math.Pow(CornersList(3) - CornersList(1), 2), 0.5), 2)

                    ' Second tie kind: TieCountList stays index-aligned with TieSeccionDimList.
                    If Not TieSeccionDimList.Contains(RealEstribodim) Then
                        TieSeccionDimList.Add(RealEstribodim)
                        TieCountList.Add(1)
                    Else
                        For PP = 0 To TieSeccionDimList.Count - 1
                            If TieSeccionDimList(PP) = RealEstribodim Then
                                TieCountList(PP) = TieCountList(PP) + 1
                            End If
                        Next
                    End If

                    GanchoSeccion2(CornersList, PosicionXCajaCover, PosicionYSeccionCOL, Settings.FactorEscalaSeccionCOLUD.Value, Nothing, Nothing, Ties_index, False, 0, 0, Nothing)

                Next
            End If



            '''''''''''''''''''''VERTICAL Stirrup dimension notation

            indexCounter = 1

            ' One sample per distinct length is drawn horizontally right of the side detail,
            ' stacked 0.15·factor lower each time. Its label length adds twice the stirrup-to-bar
            ' distance. Its quantity is the key total times the ties of that length, so 10 × 2
            ' gives 20.
            If EstribosSeccionDimList.Count > 0 Then

                For Each LongitudEstribo In EstribosSeccionDimList

                    CornersList(0) = 0
                    CornersList(1) = 0

                    CornersList(2) = LongitudEstribo
                    CornersList(3) = 0

                    GanchoSeccion1(CornersList, Xmax + (Xmax - Xmin) + 0.5 + 0.1 * Settings.FactorEscalaSeccionCOLUD.Value, PosicionYSeccionCOL - 0.15 * (indexCounter - 1) * Settings.FactorEscalaSeccionCOLUD.Value, Settings.FactorEscalaSeccionCOLUD.Value, IDties, LongitudEstribo + Decimal.Multiply(Settings.EstriboABarraUD.Value, 2), Ties_index, False, 0, NumberKeysList(sectionindex) * StirrupCountList(indexCounter - 1), Nothing)

                    indexCounter = indexCounter + 1

                    ' XfinalSeccion only grows here, tracking the right end of the longest sample.
                    If XfinalSeccion < Xmax + (Xmax - Xmin) + 0.5 + 0.1 * Settings.FactorEscalaSeccionCOLUD.Value + LongitudEstribo * Settings.FactorEscalaSeccionCOLUD.Value Then
                        XfinalSeccion = Xmax + (Xmax - Xmin) + 0.5 + 0.1 * Settings.FactorEscalaSeccionCOLUD.Value + LongitudEstribo * Settings.FactorEscalaSeccionCOLUD.Value
                    End If

                Next
            End If


            ' Second-kind samples are drawn vertically, stepping right 0.33·factor each.
            ' XfinalSeccion is updated after the increment, so it lands one step past the last
            ' sample.
            indexCounter = 0

            If TieSeccionDimList.Count > 0 Then
                For Each LongitudTie In TieSeccionDimList


                    CornersList(0) = 0
                    CornersList(1) = 0

                    CornersList(2) = 0
                    CornersList(3) = LongitudTie

                    GanchoSeccion2(CornersList, Xmax + (Xmax - Xmin) + 0.5 + 0.33 * (indexCounter + 1) * Settings.FactorEscalaSeccionCOLUD.Value, PosicionYSeccionCOL + 0.15 * Settings.FactorEscalaSeccionCOLUD.Value, Settings.FactorEscalaSeccionCOLUD.Value, IDties, LongitudTie + Decimal.Multiply(Settings.EstriboABarraUD.Value, 2), Ties_index, False, 0, NumberKeysList(sectionindex) * TieCountList(indexCounter), Nothing)

                    indexCounter = indexCounter + 1

                    If XfinalSeccion < Xmax + (Xmax - Xmin) + 0.5 + 0.33 * (indexCounter + 1) * Settings.FactorEscalaSeccionCOLUD.Value Then
                        XfinalSeccion = Xmax + (Xmax - Xmin) + 0.5 + 0.33 * (indexCounter + 1) * Settings.FactorEscalaSeccionCOLUD.Value
                    End If

                Next
            End If

            ' With no ties of either kind, XfinalSeccion is assigned directly instead of compared,
            ' so it can also decrease.
            If TieSeccionDimList.Count = 0 And EstribosSeccionDimList.Count = 0 Then
                XfinalSeccion = Xmax + (Xmax - Xmin) + 0.5 + 0.1 * Settings.FactorEscalaSeccionCOLUD.Value
            End If


            ' The next detail starts 2.5 section heights higher, which leaves room for this
            ' detail's dimensions and text.
            PosicionYSeccionCOL = PosicionYSeccionCOL + (Ymax - Ymin) * 2.5

            sectionindex = sectionindex + 1
        Next


    End Sub


End Module
