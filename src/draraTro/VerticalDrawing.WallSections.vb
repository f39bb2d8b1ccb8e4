' Draws wall cross-sections into the DXF text buffers, one section for each entry of WallSections.
' All sections share the x origin TotalSectionsLengthv2 and are stacked upward by advancing ycol
' after each one. For each section it draws the merged outline and a title, then loops over
' WallsToDraw. For each wall it counts the stirrups inside the section's elevation range, resolves
' the confinement labels, and draws axes, stirrups (EstriboSeccion), longitudinal bars
' (DibujoConvencion), bar dimensions, supplementary bars, mesh and hooks (GanchoSeccion1/2) from
' the delimited strings stored in Av_Vertical. After all walls it chains external dimensions
' across the collected outline and axis coordinates. Every appended entity consumes the shared
' DXFid counter and every dimension also consumes DXFBlockId, while XfinalSeccion and WallLabel
' are updated as side effects.
Partial Module VerticalDrawing
    ''' <summary>
    ''' Reads Settings controls and module-level arrays and appends its output to DxfEntities,
    ''' DxfBlocks and DxfHT. WallSections, WallsToDraw, Av_Vertical and CoordenadasDeEntrePisos must
    ''' be filled before the call, and DXFid and DXFBlockId continue from whatever values they hold
    ''' when it starts.
    ''' </summary>
    Public Sub WallSectionDraw()
        ' Horizontal origin of every section: XcajaR2 plus the widths of the stirrup, mesh and
        ' supplementary boxes, later pushed further right by the dimension column width and 1.0.
        ' It stays fixed for all sections; only ycol changes between them.
        Dim TotalSectionsLengthv2 As Double = XcajaR2 + AnchoCajaEstribosVal + Settings.AnchoCajaMallasTB.Value + Settings.AnchoCajaSUPLMTB.Value
        Dim SectionColumnsWidth As Double
        ' Holds the flat x,y list returned by MergeWalls for the current section. Once the outline
        ' has been drawn, its first eight slots are reused as the scratch buffer for each
        ' stirrup's four corners.
        Dim MergedSectionColumnVertex(0) As Double
        ' Vertical origin of the section being drawn. It starts at 2.0 and after each section
        ' grows by that section's height times 2.5, or by 1.5 for short ones, so the sections
        ' stack upward.
        Dim ycol As Double = 2.0
        Dim PtIn(2), PtD(2), PtDim(2) As Double
        ' Axis coordinates collected while the walls of one section are drawn; they are merged
        ' into that section's external dimension chains and cleared before the next section.
        Dim AxisXArray As New ArrayList
        Dim AxisYArray As New ArrayList
        Dim espcotaexterna As String
        Dim SectionCount As Integer = 1
        ' Scaled positions of the bars already drawn in the current section, one column per bar
        ' (row 0 is x, row 1 is y). It is reset for each section, so a bar shared by two walls of
        ' the same section is drawn only once.
        Dim PointArray(1, 0) As Double
        ' Zero-based position of the wall inside the current section; it supplies the letter in
        ' WallLabel.
        Dim ArrayCounterA As Integer = 0
        ' Width reserved for the dimension column. It is DistanciaCotaSeccionUD when SeccionDerRB
        ' is checked, replaced by DistanciaCotaMaterialUD when MaterialDerRB is checked and that
        ' value is larger, and 0 when neither is checked. Example: 0.6 and 0.9 with both boxes
        ' checked give 0.9, so the origin moves right by 0.9 + 1.0.
        If Settings.SeccionDerRB.Checked Then SectionColumnsWidth = Settings.DistanciaCotaSeccionUD.Value
        If Settings.MaterialDerRB.Checked And SectionColumnsWidth < Settings.DistanciaCotaMaterialUD.Value Then SectionColumnsWidth = Settings.DistanciaCotaMaterialUD.Value
        TotalSectionsLengthv2 = TotalSectionsLengthv2 + SectionColumnsWidth + 1.0
        ' k is used both as a value compared against WallSections entries and as an index into
        ' per-wall arrays such as PierArray, OffsetX, OffsetY, MeshArray and SuplArray.
        For Each k In WallSections
            'Dibujo de las columnas en sección
            ReDim PointArray(1, 0)
            ' MergeWalls yields a flat list of alternating x and y values for the section outline.
            ' The loop below consumes it two values at a time, so an even length is assumed.
            MergedSectionColumnVertex = MergeWalls(k, CStr(Av_Vertical(1, ColumnIndex)))
            Dim XArray As New ArrayList
            Dim YArray As New ArrayList
            ' The extents start at opposite sentinels so that the first vertex sets them. With no
            ' vertices they keep the sentinels, and the title and dimension positions computed
            ' later use those values.
            Dim minx As Double = 999999999
            Dim maxx As Double = -999999999
            Dim miny As Double = 999999999
            Dim maxy As Double = -999999999
            ' Each pair is scaled by FactorEscalaSeccionCOLUD and shifted to the section origin in
            ' place, so the array already holds drawing coordinates when it becomes the polyline.
            ' XArray and YArray keep each distinct coordinate once, using exact Double equality; a
            ' rectangle, for example, gives two x values and two y values.
            For l = 0 To UBound(MergedSectionColumnVertex) Step 2
                MergedSectionColumnVertex(l) = MergedSectionColumnVertex(l) * Settings.FactorEscalaSeccionCOLUD.Value + TotalSectionsLengthv2
                MergedSectionColumnVertex(l + 1) = MergedSectionColumnVertex(l + 1) * Settings.FactorEscalaSeccionCOLUD.Value + ycol
                If Not XArray.Contains(MergedSectionColumnVertex(l)) Then XArray.Add(MergedSectionColumnVertex(l)) 'soluciona los valores repetidos
                If Not YArray.Contains(MergedSectionColumnVertex(l + 1)) Then YArray.Add(MergedSectionColumnVertex(l + 1))
                If MergedSectionColumnVertex(l) < minx Then minx = MergedSectionColumnVertex(l) 'extents
                If MergedSectionColumnVertex(l) > maxx Then maxx = MergedSectionColumnVertex(l)
                If MergedSectionColumnVertex(l + 1) < miny Then miny = MergedSectionColumnVertex(l + 1)
                If MergedSectionColumnVertex(l + 1) > maxy Then maxy = MergedSectionColumnVertex(l + 1)
            Next
            ' XfinalSeccion is only raised here, so after the loop it holds the largest outline x
            ' of any section.
            If XfinalSeccion < maxx Then XfinalSeccion = maxx
            ' Draws the closed outline on sectionLayer. Each entity appended in this routine is
            ' followed by DXFid += 1, so every entity gets its own id; dropping an increment would
            ' give two entities the same one.
            DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, MergedSectionColumnVertex, True, 0)))
            DXFid += 1
            ' The title is centred on the outline and placed below miny by 2.5 times the scaled
            ' external-dimension distance plus 0.3, below where the dimension chains are later
            ' drawn at that distance. Its height and offset both follow
            ' EscalaSeccion/EscalaGeneral and the section factor.
            DxfEntities.AppendText(CStr(DXF.Mtext_MidCenter(DXFid, titlelayer, (minx + maxx) / 2, miny - Settings.DistanciaSeccionACotaExternaUD.Value * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value * 2.5 - 0.3, titletextheight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, (minx + maxx) * 0.5, "SECCION " & SectionCount, TextStyle)))
            DXFid += 1
            ArrayCounterA = 0
            ' Each wall in WallsToDraw is a column of Av_Vertical whose rows hold delimited
            ' strings; some rows are split on commas and others on dashes. The rows split on
            ' dashes (13, 14, 16, 10, 17, 18, 46) are later indexed by idx, the level that matches
            ' this section's pier.
            For Each WallIndex In WallsToDraw
                Dim PierList As New ArrayList
                Dim cantestribossecc As Integer = 0
                Dim PierArray() As String = Split(Av_Vertical(8, WallIndex), ",")
                Dim LevelArray() As String = Split(Av_Vertical(9, WallIndex), "-")
                Dim StirrupCoords() As String = Split(Av_Vertical(13, WallIndex), "-")
                Dim SectionDims() As String = Split(Av_Vertical(14, WallIndex), "-")
                Dim BarCoords() As String = Split(Av_Vertical(16, WallIndex), "-")
                Dim DiameterCodes() As String = Split(Av_Vertical(10, WallIndex), "-")
                Dim HooksArray1() As String = Split(Av_Vertical(17, WallIndex), "-")
                Dim HooksArray2() As String = Split(Av_Vertical(18, WallIndex), "-")
                Dim Vcfll, VcflPier As New ArrayList
                Dim levelName As String = Nothing
                Dim levelNamePier As String = Nothing
                Dim HookLengths1 As New ArrayList
                Dim HookLengths2 As New ArrayList
                Dim ConfinedArray(5, 0) As Double
                Dim ZOPos As Integer = 0
                Dim MeshArray() As String = Split(Av_Vertical(21, WallIndex), ",")
                Dim SuplArray() As String = Split(Av_Vertical(22, WallIndex), ",")
                Dim OffsetX() As String = Split(Av_Vertical(19, WallIndex), ",")
                Dim OffsetY() As String = Split(Av_Vertical(20, WallIndex), ",")
                Dim StirrupWidth As Double = 0
                Dim JointCodes() As String = Split(Av_Vertical(34, WallIndex), ",")
                Dim PierCodeIndex As Integer = 0
                Dim SuplInfoArray() As String = Split(Av_Vertical(46, WallIndex), "-")
                Dim StoryEndPoint As Double 'punto final de cada piso
                Dim StoryBeginPoint As Double 'punto inicial de cada piso
                ' Elevation range of the section. With a single section it runs from -100 to the
                ' top of the last story row. Otherwise the section at position l starts at the
                ' bottom of its own story and ends at the top of the story just before the next
                ' section, or at the last row for the final section. Example: WallSections {0, 3,
                ' 6} with k = 3 spans the bottom of row 3 to the top of row 5.
                If WallSections.Count = 1 Then
                    StoryEndPoint = CoordenadasDeEntrePisos(UBound(CoordenadasDeEntrePisos), 1) 'cota del piso de cimentación
                    StoryBeginPoint = -100
                Else
                    For l = 0 To WallSections.Count - 1
                        If WallSections(l) = k Then
                            If l = WallSections.Count - 1 Then
                                StoryEndPoint = CoordenadasDeEntrePisos(UBound(CoordenadasDeEntrePisos), 1)
                                StoryBeginPoint = CoordenadasDeEntrePisos(WallSections(l), 0)
                            Else
                                StoryEndPoint = CoordenadasDeEntrePisos(WallSections(l + 1) - 1, 1)
                                StoryBeginPoint = CoordenadasDeEntrePisos(WallSections(l), 0)
                            End If
                            Exit For
                        End If
                    Next
                End If
                ' The first section's bottom is pushed to -1000, so stirrups below the lowest
                ' story still fall inside its range.
                If WallSections(0) = k Then
                    StoryBeginPoint = -1000 'limite inferior del piso hasta el infinito negativo - BASE
                End If

                ' After rounding to four decimals, the range is widened by 0.001 at both ends.
                ' Groups that start or end exactly on a story boundary then still pass the
                ' inclusive comparisons below.
                StoryEndPoint = Math.Round(StoryEndPoint, 4) + 0.001
                StoryBeginPoint = Math.Round(StoryBeginPoint, 4) - 0.001
                '#######################  estribos del nudo #######################
                GetJointStirrups(WallIndex, False, 0)
                Dim StirJointArray() As String = Split(EstribosVerticalNudoSTR, ",")
                PierList.Clear()

                ' JointCodes comes in groups of six: field 0 is a count, and fields 4 and 5 are
                ' the start and end elevations. Only groups lying wholly inside the widened range
                ' add their count. Splitting an empty string yields one empty element, which the
                ' guard catches so nothing is counted.
                For cont1 = 0 To UBound(JointCodes) Step 6
                    If UBound(JointCodes) = 0 And JointCodes(0) = "" Then Exit For
                    If CDbl(JointCodes(4 + cont1)) >= StoryBeginPoint And CDbl(JointCodes(5 + cont1)) <= StoryEndPoint Then cantestribossecc += CDbl(JointCodes(cont1))
                Next

                ' Joint stirrup groups use the same six-field layout. In the first section, a
                ' group ending at or below the first story's bottom plus BordeinferiorAlRefuerzoUD
                ' is counted regardless of range. Otherwise both elevations are shifted down by
                ' BordeinferiorAlRefuerzoUD before the range test.
                For cont1 = 0 To UBound(StirJointArray) Step 6
                    If UBound(StirJointArray) = 0 And StirJointArray(0) = "" Then Exit For
                    If CDbl(StirJointArray(cont1 + 5)) <= CoordenadasDeEntrePisos(0, 0) + Settings.BordeinferiorAlRefuerzoUD.Value And WallSections(0) = k Then
                        cantestribossecc += CDbl(StirJointArray(cont1))
                    ElseIf CDbl(StirJointArray(cont1 + 4)) - Settings.BordeinferiorAlRefuerzoUD.Value >= StoryBeginPoint And CDbl(StirJointArray(cont1 + 5)) - Settings.BordeinferiorAlRefuerzoUD.Value <= StoryEndPoint Then
                        cantestribossecc += CDbl(StirJointArray(cont1))
                    End If
                Next

                ' The letter comes from the wall's position: 65 is the character code of A, so
                ' positions 0, 1 and 2 give " (A)", " (B)" and " (C)". WallLabel is module level
                ' and is appended to the supplementary and mesh labels below.
                WallLabel = " (" & Convert.ToChar(ArrayCounterA + 65) & ")"
                '#######################################################################
                '                               CABECERAS
                '#######################################################################
                Vcfll.Clear()
                VcflPier.Clear()
                Dim ValuesArray() As String = Split(Av_Vertical(34, WallIndex), ",")
                ReDim ConfinedArray(5, CInt((UBound(ValuesArray) + 1) / 6))
                ' When the row has data, each six-value group is copied into one column of
                ' ConfinedArray. Then, for every story whose PierArray entry equals this section's
                ' pier name, a group whose mid-elevation lies strictly inside that story adds its
                ' field 1 to Vcfll and its field 3 to VcflPier. Each list keeps distinct values
                ' only.
                If ValuesArray(0) <> "" Then
                    For a = 0 To UBound(ValuesArray) Step 6 'cada codificación
                        For p = 0 To 5
                            ConfinedArray(p, ZOPos) = ValuesArray(a + p)
                        Next
                        ZOPos += 1
                    Next
                    For a = 0 To UBound(CoordenadasDeEntrePisos)
                        ' Stories beyond PierArray's length stop the scan. A k outside PierArray
                        ' stops it before anything is collected, leaving both lists empty.
                        If a > UBound(PierArray) Then Exit For
                        If k > UBound(PierArray) Then Exit For
                        If PierArray(a) = PierArray(k) Then
                            For c = 0 To PierList.Count - 1
                                If PierList(c) = PierArray(k) Then PierCodeIndex = c
                            Next
                            For d = 0 To UBound(ConfinedArray, 2)
                                If (ConfinedArray(4, d) + ConfinedArray(5, d)) / 2 > CoordenadasDeEntrePisos(a, 0) And (ConfinedArray(4, d) + ConfinedArray(5, d)) / 2 < CoordenadasDeEntrePisos(a, 1) Then
                                    If Not Vcfll.Contains(ConfinedArray(1, d)) Then Vcfll.Add(ConfinedArray(1, d))
                                    If Not VcflPier.Contains(ConfinedArray(3, d)) Then VcflPier.Add(ConfinedArray(3, d))
                                End If
                            Next
                        End If
                    Next
                Else 'no tienen acabados los muros, coloca unos valores por defecto en el vector de Vcfll y VcflPier para que no me vaya a marcar error
                    Vcfll.Add(3)
                    VcflPier.Add(3)
                End If
                Dim confinamientopier, confinamientostorey As Integer
                confinamientostorey = 0
                confinamientopier = 0

                '############################## CABECERA DE LOS PRINCIPALES #################################

                If Vcfll.Count > 1 Or Vcfll.Count = 0 Then
                    levelName = "VARIA"
                Else
                    levelName = Settings.DG.Rows(Vcfll(0)).Cells(6).Value
                    confinamientostorey = Vcfll(0)
                End If
                ' The pier label follows the same rule but reads column 7 of Settings.DG instead
                ' of column 6 when Seismic180CB is checked.
                If VcflPier.Count > 1 Or VcflPier.Count = 0 Then
                    levelNamePier = "VARIA"
                Else
                    confinamientopier = VcflPier(0)
                    If Settings.Seismic180CB.Checked Then
                        levelNamePier = Settings.DG.Rows(VcflPier(0)).Cells(7).Value
                    Else
                        levelNamePier = Settings.DG.Rows(VcflPier(0)).Cells(6).Value
                    End If
                End If

                ' Apart from MeshCount, these locals have no initializer, so VB keeps their
                ' value from the previous wall whenever they are not assigned again. This
                ' happens to idx when no level matches PierArray(k).
                Dim idx As Integer
                Dim ClearWidth As Double
                Dim SectionInfo() As String
                Dim GanchoHook As Double
                Dim MeshCount As Integer = 0
                Dim SuplBars(,) As Object

                ' This wall is drawn only when k indexes PierArray. Otherwise only ArrayCounterA
                ' advances, so the next wall still gets the following letter.
                If k <= UBound(PierArray) Then
                    ' idx is the first level in LevelArray whose name matches this section's pier;
                    ' it selects the entry of every per-level row used below.
                    For w = 0 To UBound(LevelArray)
                        If LevelArray(w) = PierArray(k) Then idx = w : Exit For
                    Next

                    ' The section size is stored as "AxB". Dividing by 100 gives the lengths used
                    ' with the drawing settings, and dividing by 200 gives half-lengths, which are
                    ' combined with OffsetX/OffsetY (the wall centre) to locate the faces.
                    ' Example: "20x150" gives sectionwidth 0.2, sectionlenght 1.5 and invertidos
                    ' False; "150x20" gives the same sizes with invertidos True.
                    Dim elements() As String = Split(SectionDims(idx), "x")

                    Dim sectionwidth As Double
                    Dim sectionlenght As Double
                    Dim invertidos As Boolean

                    If CDbl(elements(0)) / 100 < CDbl(elements(1)) / 100 Then
                        sectionwidth = CDbl(elements(0)) / 100
                        sectionlenght = CDbl(elements(1)) / 100
                        invertidos = False
                    Else
                        sectionwidth = CDbl(elements(1)) / 100
                        sectionlenght = CDbl(elements(0)) / 100
                        invertidos = True
                    End If

                    ' SuplInfoArray entries split on ";". Part 0 holds the axes, part 1 the
                    ' dimension sides, and part 2 the ":"-separated figuration items that the
                    ' stirrup, supplementary, mesh and hook code search.
                    If idx <= UBound(SuplInfoArray) Then
                        SectionInfo = Split(SuplInfoArray(idx), ";")
                        Dim FirstInfo() As String = Split(SectionInfo(0), ":")
                        If FirstInfo(0) <> "" Then
                            ' Each axis item is "type,label,coordinate", and the coordinate is
                            ' used unscaled. Type "1" is a horizontal axis at y = coordinate +
                            ' ycol, drawn leftward from the wall's left face by SeccionAEjeUD and
                            ' ending in a labelled circle of radius RadioEjeSeccionUD. Any other
                            ' type is a vertical axis at x = coordinate + origin, running from the
                            ' wall's top face up to maxy + SeccionAEjeUD, with the circle above
                            ' it.
                            For ax = 0 To UBound(FirstInfo)
                                Dim AxisData() As String = Split(FirstInfo(ax), ",")
                                If AxisData(0) = "1" Then
                                    ' Records the axis y once, so the vertical external dimension
                                    ' chain includes the axis.
                                    If Not AxisYArray.Contains(CDbl(AxisData(2)) * 1 + ycol) Then AxisYArray.Add(CDbl(AxisData(2)) * 1 + ycol)
                                    DxfEntities.AppendText(CStr(DXF.Line(DXFid, AxisLayer, TotalSectionsLengthv2 + (CDbl(OffsetX(k)) - CDbl(elements(0)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(AxisData(2)) * 1 + ycol, TotalSectionsLengthv2 + (CDbl(OffsetX(k)) - CDbl(elements(0)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value - Settings.SeccionAEjeUD.Value, CDbl(AxisData(2)) * 1 + ycol)))
                                    DXFid += 1
                                    DxfEntities.AppendText(CStr(DXF.Circle(DXFid, AxisLayer, TotalSectionsLengthv2 + (CDbl(OffsetX(k)) - CDbl(elements(0)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value - Settings.SeccionAEjeUD.Value - Settings.RadioEjeSeccionUD.Value, CDbl(AxisData(2)) * 1 + ycol, Settings.RadioEjeSeccionUD.Value)))
                                    DXFid += 1
                                    DxfEntities.AppendText(CStr(DXF.Mtext_MidCenter(DXFid, titlelayer, TotalSectionsLengthv2 + (CDbl(OffsetX(k)) - CDbl(elements(0)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value - Settings.SeccionAEjeUD.Value - Settings.RadioEjeSeccionUD.Value, CDbl(AxisData(2)) * 1 + ycol, titletextheight * EscalaSeccion / EscalaGeneral, Settings.RadioEjeSeccionUD.Value, AxisData(1), TextStyle)))
                                    DXFid += 1
                                Else
                                    ' Records the axis x once, so the horizontal external
                                    ' dimension chain includes the axis.
                                    If Not AxisXArray.Contains(CDbl(AxisData(2)) * 1 + TotalSectionsLengthv2) Then AxisXArray.Add(CDbl(AxisData(2)) * 1 + TotalSectionsLengthv2)
                                    DxfEntities.AppendText(CStr(DXF.Line(DXFid, AxisLayer, CDbl(AxisData(2)) * 1 + TotalSectionsLengthv2, ycol + (CDbl(OffsetY(k)) + CDbl(elements(1)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(AxisData(2)) * 1 + TotalSectionsLengthv2, maxy + Settings.SeccionAEjeUD.Value)))
                                    DXFid += 1
                                    DxfEntities.AppendText(CStr(DXF.Circle(DXFid, AxisLayer, CDbl(AxisData(2)) * 1 + TotalSectionsLengthv2, maxy + Settings.SeccionAEjeUD.Value + Settings.RadioEjeSeccionUD.Value, Settings.RadioEjeSeccionUD.Value)))
                                    DXFid += 1
                                    DxfEntities.AppendText(CStr(DXF.Mtext_MidCenter(DXFid, titlelayer, CDbl(AxisData(2)) * 1 + TotalSectionsLengthv2, maxy + Settings.SeccionAEjeUD.Value + Settings.RadioEjeSeccionUD.Value, titletextheight * EscalaSeccion / EscalaGeneral, Settings.RadioEjeSeccionUD.Value, AxisData(1), TextStyle)))
                                    DXFid += 1
                                End If
                            Next
                        End If
                        ' A well-formed entry has exactly three parts. If the third part is empty,
                        ' a console warning is printed. With any other number of parts, the array
                        ' is resized to three cleared slots and a different warning is printed, so
                        ' later reads of SectionInfo(2) stay in range.
                        If UBound(SectionInfo) = 2 Then
                            If SectionInfo(2) = "" Then FormularioPpal.Consola.AppendText("Esta sección no tiene información de figuración! Ingrese en la sección y presione Aprobar cambios" & vbCrLf)
                        Else
                            ReDim SectionInfo(2)
                            FormularioPpal.Consola.AppendText("Esta sección no tiene información de figuración! Ingrese en la sección, revise la figuración y presione Aprobar cambios" & vbCrLf)
                        End If
                        ' Stirrups are separated by "_" and each has eight values: four
                        ' corners. Each corner is pushed outward by RecubrimientoMurosTXT +
                        ' EstriboABarraUD, in the sign order (-,-), (+,-), (+,+), (-,+).
                        If StirrupCoords(idx) <> "" Then
                            ' Stirrup labels are the figuration items containing "E?", kept in
                            ' order, and stirrup q takes label q. If there are fewer labels than
                            ' stirrups, the lookup fails inside the Try below and only the console
                            ' message appears for that stirrup.
                            Dim StirrupList() As String = Split(StirrupCoords(idx), "_")
                            Dim StirrupInfo() As String = Split(SectionInfo(2), ":")
                            Dim StirrupLabels As New ArrayList
                            For ic = 0 To UBound(StirrupInfo)
                                If InStr(StirrupInfo(ic), "E?") > 0 Then StirrupLabels.Add(StirrupInfo(ic))
                            Next
                            For q = 0 To UBound(StirrupList)
                                ValuesArray = Split(StirrupList(q), ",")
                                MergedSectionColumnVertex(0) = Math.Round((CDbl(ValuesArray(0)) - (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + TotalSectionsLengthv2, 3)
                                MergedSectionColumnVertex(1) = Math.Round((CDbl(ValuesArray(1)) - (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + ycol, 3)
                                MergedSectionColumnVertex(2) = Math.Round((CDbl(ValuesArray(2)) + (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + TotalSectionsLengthv2, 3)
                                MergedSectionColumnVertex(3) = Math.Round((CDbl(ValuesArray(3)) - (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + ycol, 3)
                                MergedSectionColumnVertex(4) = Math.Round((CDbl(ValuesArray(4)) + (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + TotalSectionsLengthv2, 3)
                                MergedSectionColumnVertex(5) = Math.Round((CDbl(ValuesArray(5)) + (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + ycol, 3)
                                MergedSectionColumnVertex(6) = Math.Round((CDbl(ValuesArray(6)) - (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + TotalSectionsLengthv2, 3)
                                MergedSectionColumnVertex(7) = Math.Round((CDbl(ValuesArray(7)) + (Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value)) * Settings.FactorEscalaSeccionCOLUD.Value + ycol, 3)
                                ' EstriboSeccion receives the corner buffer, the story label and
                                ' code, and cantestribossecc as the count. Any exception is
                                ' reported on the console, and the loop continues with the next
                                ' stirrup.
                                Try
                                    EstriboSeccion(MergedSectionColumnVertex, Settings.FactorEscalaSeccionCOLUD.Value, 0, levelName, confinamientostorey, True, ycol, cantestribossecc, StirrupLabels(q), TotalSectionsLengthv2, ycol, ValuesArray)
                                Catch ex As Exception
                                    FormularioPpal.Consola.AppendText("Revise la figuración del refuerzo transversal" & vbCrLf)
                                End Try
                                ' StirrupWidth comes from the first stirrup only: its x extent
                                ' when invertidos is True, otherwise its y extent, scaled by the
                                ' factor. Example: a first stirrup with x from 0.05 to 0.45,
                                ' invertidos True and factor 1 gives 0.4. It stays 0 when there
                                ' are no stirrups, which later turns off the hook allowance and
                                ' the mesh-cover adjustment.
                                If q = 0 Then
                                    If invertidos Then
                                        StirrupWidth = Math.Abs(CDbl(ValuesArray(2)) - CDbl(ValuesArray(0))) * Settings.FactorEscalaSeccionCOLUD.Value
                                    Else
                                        StirrupWidth = Math.Abs(CDbl(ValuesArray(5)) - CDbl(ValuesArray(3))) * Settings.FactorEscalaSeccionCOLUD.Value
                                    End If
                                End If
                            Next
                        End If
                        ' MeshArray and SuplArray are replaced by this section's entry split on
                        ' "_". When k is past their end, Split(",", ",") returns two empty
                        ' strings, so element 0 is empty and both the supplementary and the mesh
                        ' drawing are skipped.
                        If k > UBound(MeshArray) Then
                            MeshArray = Split(",", ",")
                        Else
                            MeshArray = Split(MeshArray(k), "_")
                        End If
                        If k > UBound(SuplArray) Then
                            SuplArray = Split(",", ",")
                        Else
                            SuplArray = Split(SuplArray(k), "_")
                        End If
                        ' Bar coordinates come in triples: x, y and a diameter index. x and y are
                        ' scaled in place and written back as strings; the index is 1-based into
                        ' BarDiameters.
                        ValuesArray = Split(BarCoords(idx), ",")
                        Dim BarDiameters() As String = Split(DiameterCodes(idx), ",")
                        Dim DimXList As New ArrayList
                        Dim DimYList As New ArrayList
                        For bar As Integer = 0 To UBound(ValuesArray) Step 3
                            ' An empty row splits to one empty element, and this check ends the
                            ' loop before any CDbl runs.
                            If ValuesArray(0) = "" Then Exit For
                            ValuesArray(bar) = CDbl(ValuesArray(bar)) * Settings.FactorEscalaSeccionCOLUD.Value
                            ValuesArray(bar + 1) = CDbl(ValuesArray(bar + 1)) * Settings.FactorEscalaSeccionCOLUD.Value
                            Dim Repetido As Boolean = False
                            ' A bar counts as repeated when it lies closer than 0.9 times the
                            ' scaled bar symbol radius to any point already in PointArray.
                            ' Example: with radius 0.02 and factor 1, a bar 0.015 away is skipped
                            ' and one 0.02 away is drawn.
                            For rep = 0 To UBound(PointArray, 2)
                                If ((PointArray(0, rep) - CDbl(ValuesArray(bar))) ^ 2 + (PointArray(1, rep) - CDbl(ValuesArray(bar + 1))) ^ 2) ^ 0.5 < Settings.RadioConvSeccionUD.Value * Settings.FactorEscalaSeccionCOLUD.Value * 0.9 Then
                                    Repetido = True
                                    Exit For
                                End If
                            Next
                            If Not Repetido Then
                                ' ReDim Preserve can only grow the last dimension, which is why
                                ' each point is stored as a column.
                                ReDim Preserve PointArray(1, UBound(PointArray, 2) + 1)
                                PointArray(0, UBound(PointArray, 2)) = CDbl(ValuesArray(bar))
                                PointArray(1, UBound(PointArray, 2)) = CDbl(ValuesArray(bar + 1))
                                ' DistX and DistY are the bar's distances from the wall's left and
                                ' bottom faces; DistXEnd and DistYEnd are the distances that
                                ' remain to the right and top faces.
                                Dim DistX As Double = CDbl(ValuesArray(bar)) - (CDbl(OffsetX(k)) - CDbl(elements(0)) / 200)
                                Dim DistXEnd As Double = CDbl(elements(0)) / 100 - DistX
                                Dim DistY As Double = CDbl(ValuesArray(bar + 1)) - (CDbl(OffsetY(k)) - CDbl(elements(1)) / 200)
                                Dim DistYEnd As Double = CDbl(elements(1)) / 100 - DistY
                                Dim TextX, TextY As Double
                                ' Text placement in x: within (0.03 + RecubrimientoMurosTXT) *
                                ' factor of the left face, the label moves left by cover +
                                ' EstriboABarraUD + scaled RadioEncierraTextoUD + 0.01. Far enough
                                ' from both faces it stays on the bar; otherwise it moves right by
                                ' the same amount. Example: cover 0.05 and factor 1 give a 0.08
                                ' threshold, so a bar 0.06 from the left face gets its text
                                ' shifted left.
                                If DistX <= (0.03 + Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                                    TextX = CDbl(ValuesArray(bar)) + TotalSectionsLengthv2 - ((Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                                ElseIf DistX >= (0.03 + Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value And DistXEnd >= (0.03 + Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                                    TextX = CDbl(ValuesArray(bar)) + TotalSectionsLengthv2
                                Else
                                    TextX = CDbl(ValuesArray(bar)) + TotalSectionsLengthv2 + ((Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                                End If
                                ' Vertical placement uses the same thresholds against the bottom
                                ' and top faces.
                                If DistY <= (0.03 + Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                                    TextY = CDbl(ValuesArray(bar + 1)) + ycol - ((Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                                ElseIf DistY >= (0.03 + Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value And DistYEnd >= (0.03 + Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value Then
                                    TextY = CDbl(ValuesArray(bar + 1)) + ycol
                                Else
                                    TextY = CDbl(ValuesArray(bar + 1)) + ycol + ((Settings.RecubrimientoMurosTXT.Value + Settings.EstriboABarraUD.Value) + Settings.RadioEncierraTextoUD.Value * EscalaSeccion / EscalaGeneral + 0.01) * Settings.FactorEscalaSeccionCOLUD.Value
                                End If
                                ' For a wall longer in y, a bar exactly on the x centreline has
                                ' its text pushed right by twice DistX. For other walls the same
                                ' is done in y for a bar on the y centreline. Both tests use exact
                                ' equality.
                                If CDbl(elements(1)) * 1 > CDbl(elements(0)) * 1 Then
                                    If DistX = CDbl(elements(0)) / 200 Then TextX = CDbl(ValuesArray(bar)) + TotalSectionsLengthv2 + DistX * 2 * Settings.FactorEscalaSeccionCOLUD.Value
                                Else
                                    If DistY = CDbl(elements(1)) / 200 Then TextY = CDbl(ValuesArray(bar + 1)) + ycol + DistY * 2 * Settings.FactorEscalaSeccionCOLUD.Value
                                End If
                                ' Draws the bar symbol at its absolute position, with diameter
                                ' code BarDiameters(index - 1) and the scaled RadioConvSeccionUD
                                ' as radius.
                                DibujoConvencion(CDbl(ValuesArray(bar)) + TotalSectionsLengthv2, CDbl(ValuesArray(bar + 1)) + ycol, BarDiameters(CDbl(ValuesArray(bar + 2)) - 1), Settings.RadioConvSeccionUD.Value * Settings.FactorEscalaSeccionCOLUD.Value, TextX, TextY, 0, EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, True, True)
                            End If
                            ' Every bar, including skipped repeats, adds its rounded position to
                            ' the dimension lists, and each value is kept only once.
                            If Not DimXList.Contains(Math.Round(CDbl(ValuesArray(bar)) * 1 + TotalSectionsLengthv2, 3)) Then DimXList.Add(Math.Round(CDbl(ValuesArray(bar)) * 1 + TotalSectionsLengthv2, 3))
                            If Not DimYList.Contains(Math.Round(CDbl(ValuesArray(bar + 1)) * 1 + ycol, 3)) Then DimYList.Add(Math.Round(CDbl(ValuesArray(bar + 1)) * 1 + ycol, 3))
                        Next
                        ' Bar dimensions need at least two distinct x and two distinct y values,
                        ' and SectionInfo(1) must hold exactly two comma-separated fields. The
                        ' fields are passed in reverse order, second field first.
                        If DimXList.Count >= 2 And DimYList.Count >= 2 Then
                            Dim DimSides() As String = Split(SectionInfo(1), ",")
                            If UBound(DimSides) = 1 Then DibujarCotasSeccion(DimXList, DimYList, CInt(DimSides(1)), CInt(DimSides(0)), minx + (CDbl(OffsetX(k)) - CDbl(elements(0)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value, miny + (CDbl(OffsetY(k)) - CDbl(elements(1)) / 200) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value)
                        End If
                        ' ClearWidth is the wall's longer side minus twice the cover and twice
                        ' StirrupWidth, less a further 2 * GanchoHook when stirrups exist.
                        ' Example: "300x20" with cover 0.05 and StirrupWidth 0.4 gives 3.0 - 0.1 -
                        ' 0.8 - 0.2 = 1.9.
                        Dim GanchoStirrup As Double = 0
                        GanchoHook = 0.1
                        Dim GanchoCuadrado As Double = 0.75
                        If CDbl(elements(0)) > CDbl(elements(1)) Then
                            ClearWidth = CDbl(elements(0)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2 - StirrupWidth * 2
                        Else
                            ClearWidth = CDbl(elements(1)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2 - StirrupWidth * 2
                        End If
                        If StirrupWidth > 0 Then ClearWidth -= 2 * GanchoHook
                        ' Supplementary bars are drawn only when this section's SuplArray entry is
                        ' not empty. SuplData becomes the comma fields of the first figuration
                        ' item containing "S?"; without such an item it stays the ":" split.
                        If SuplArray(0) <> "" Then
                            Dim SuplData() As String = Split(SectionInfo(2), ":")
                            For js = 0 To UBound(SuplData)
                                If InStr(SuplData(js), "S?") > 0 Then
                                    SuplData = Split(SuplData(js), ",")
                                    Exit For
                                End If
                            Next
                            ' A single-element SuplData holds nothing to draw. Otherwise the bar
                            ' list is computed from SuplArray, SuplData(6) and SuplData(7).
                            If UBound(SuplData) <> 0 Then
                                Try
                                    ' A failure here prints the console message and leaves
                                    ' SuplBars with no bar columns to draw.
                                    SuplBars = CantidadElementos.ObtenerSuplementario(SuplArray, SuplData(6), CDbl(SuplData(7)), 0)
                                Catch ex As Exception
                                    ReDim SuplBars(7, 0)
                                    FormularioPpal.Consola.AppendText("Revise los refuerzos transversales (mallas y suplementario) ingrese a refuerzo suplementario y de clic en aceptar. También puede intentar restaurar la información transversal de la sección desde el editor de secciones Elemento " & Av_Vertical(3, WallIndex) & vbCrLf)
                                End Try
                                ' From here on, SuplData(3) and SuplData(4) give the anchor,
                                ' SuplData(12) divides every length before scaling, SuplData(11) =
                                ' 1 selects a horizontal run, and SuplData(10) picks the side for
                                ' a vertical run. BarX and BarY start half of SuplData(7), divided
                                ' and scaled, before the anchor.
                                If UBound(SuplData) >= 6 Then
                                    Dim SuplX As Double = TotalSectionsLengthv2 + CDbl(SuplData(3)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    Dim SuplY As Double = ycol + CDbl(SuplData(4)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    Dim BarX As Double = SuplX - CDbl(SuplData(7)) / 2 / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    Dim BarY As Double = SuplY - CDbl(SuplData(7)) / 2 / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    Dim LapTextY As Double = 0
                                    ' Empty hook lengths become 0 so the CDbl calls and the
                                    ' arithmetic below succeed.
                                    If SuplArray(5) = "" Then SuplArray(5) = 0
                                    If SuplArray(6) = "" Then SuplArray(6) = 0
                                    Dim HookText1, HookText2 As String
                                    ' With more than fifteen fields, both hook texts are "VARIA".
                                    ' Otherwise each hook length is converted with IDUnitsConv(8),
                                    ' formatted with the Redondeo_RefTB pattern and given the
                                    ' NotacionUS_Draw suffix.
                                    If UBound(SuplData) > 14 Then
                                        HookText1 = "VARIA"
                                        HookText2 = "VARIA"
                                    Else
                                        HookText1 = Double.Parse(CDbl(SuplArray(5)) * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw
                                        HookText2 = Double.Parse(CDbl(SuplArray(6)) * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw
                                    End If
                                    ' Diameter from the bar area in column 2 of the Settings.DG
                                    ' row named by SuplArray(1): d = sqrt(4A/π)/100, rounded to
                                    ' four decimals. Example: A = 1.29 gives sqrt(1.6425) =
                                    ' 1.2816, so d = 0.0128.
                                    Dim SuplDiameter As Double = Math.Round((4 * Settings.DG.Rows(SuplArray(1)).Cells(2).Value / Math.PI) ^ 0.5 / 100, 4)
                                    ' SuplBars columns from 1 onward are bars; column 0 is
                                    ' skipped. Row 2 is the total length, rows 4 and 5 are
                                    ' subtracted from it, and row 7 is the value written at
                                    ' LapTextY. Empty cells are set to "0" first. Example: 6.0 -
                                    ' 0.15 - 0.15 gives a BarLength of 5.7.
                                    For sb = 1 To UBound(SuplBars, 2)
                                        Dim Bulges(5) As Double
                                        Dim HookPoly(5) As Double
                                        If SuplBars(4, sb) = "" Then SuplBars(4, sb) = "0"
                                        If SuplBars(5, sb) = "" Then SuplBars(5, sb) = "0"
                                        Dim BarLength As Double = SuplBars(2, sb) - SuplBars(4, sb) - SuplBars(5, sb)
                                        If SuplBars(7, sb) = "" Then SuplBars(7, sb) = "0"
                                        Dim LineX, LineY As Single
                                        ' Horizontal run: each bar after the first moves BarX
                                        ' forward by its BarLength less its row-7 value, minus
                                        ' SuplArray(5) for bar 2 and plus SuplArray(6) for the
                                        ' last bar. Even bars are raised by the scaled
                                        ' SeparacionTraslaposTB, so consecutive bars sit on two
                                        ' alternating lines.
                                        If CDbl(SuplData(11)) = 1 Then
                                            If sb > 1 Then
                                                If sb = 2 Then
                                                    BarX = BarX + (BarLength - SuplBars(7, sb) - SuplArray(5)) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value
                                                ElseIf sb = UBound(SuplBars, 2) Then
                                                    BarX = BarX + (BarLength - SuplBars(7, sb) + SuplArray(6)) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value
                                                Else
                                                    BarX = BarX + (BarLength - SuplBars(7, sb)) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value
                                                End If
                                            End If
                                            BarY = SuplY
                                            If sb Mod 2 = 0 Then
                                                BarY += Settings.SeparacionTraslaposTB.Value * Settings.FactorEscalaSeccionCOLUD.Value * EscalaSeccion / EscalaGeneral
                                            Else
                                                BarY = SuplY
                                            End If
                                            ' LapTextY is set by the first bar, so every row-7
                                            ' text sits on one line, 0.01 above the level of the
                                            ' raised bars.
                                            If LapTextY = 0 Then LapTextY = BarY + Settings.SeparacionTraslaposTB.Value * Settings.FactorEscalaSeccionCOLUD.Value * EscalaSeccion / EscalaGeneral + 0.01
                                            LineY = BarY + 0.01
                                            ' Writes the BarLength text centred on the bar, 0.01
                                            ' above it; the row-7 value is written only from the
                                            ' second bar on.
                                            DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX + BarLength / 2 / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, LineY, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, Double.Parse(BarLength * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 8)))
                                            DXFid += 1
                                            If sb > 1 Then
                                                DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX + SuplBars(7, sb) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value / 2, LapTextY, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, Double.Parse(SuplBars(7, sb) * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 8)))
                                                DXFid += 1
                                            End If
                                            DxfEntities.AppendText(CStr(DXF.Line(DXFid, StirrupLayer, BarX, LineY, BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, LineY)))
                                            DXFid += 1
                                            ' Start hook, on the first bar only. "90°" draws a
                                            ' vertical leg of SuplArray(5). "180°" draws a
                                            ' three-vertex open polyline that rises 0.18 (scaled
                                            ' and divided) and then runs SuplArray(5) along x,
                                            ' with a -0.7 bulge on the second vertex. Any other
                                            ' text draws no hook.
                                            If sb = 1 Then
                                                If SuplArray(3) = "90°" Then
                                                    DxfEntities.AppendText(CStr(DXF.Line(DXFid, StirrupLayer, BarX, LineY, BarX, LineY + CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12)))))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX, LineY + CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12)) / 2, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText1, TextStyle, 7)))
                                                    DXFid += 1
                                                ElseIf SuplArray(3) = "180°" Then
                                                    Bulges(1) = -0.7
                                                    HookPoly(0) = BarX
                                                    HookPoly(1) = LineY
                                                    HookPoly(2) = BarX
                                                    HookPoly(3) = LineY + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(4) = BarX + CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(5) = LineY + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    DxfEntities.AppendText(CStr(DXF.LWpolylineB(DXFid, StirrupLayer, HookPoly, False, Bulges, 0)))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, HookPoly(2), HookPoly(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText1, TextStyle, 7)))
                                                    DXFid += 1
                                                End If
                                            End If
                                            ' The end hook on the last bar mirrors the start hook,
                                            ' using SuplArray(4) and SuplArray(6), a +0.7 bulge,
                                            ' and a return leg that runs back along the bar. A run
                                            ' of one bar gets both hooks.
                                            If sb = UBound(SuplBars, 2) Then
                                                If SuplArray(4) = "90°" Then
                                                    DxfEntities.AppendText(CStr(DXF.Line(DXFid, StirrupLayer, BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, LineY, BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, LineY + CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12)))))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, LineY + CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12)) / 2, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText2, TextStyle, 9)))
                                                    DXFid += 1
                                                ElseIf SuplArray(4) = "180°" Then
                                                    Bulges(1) = 0.7
                                                    HookPoly(0) = BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value
                                                    HookPoly(1) = LineY
                                                    HookPoly(2) = BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value
                                                    HookPoly(3) = LineY + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(4) = BarX + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value - CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(5) = LineY + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    DxfEntities.AppendText(CStr(DXF.LWpolylineB(DXFid, StirrupLayer, HookPoly, False, Bulges, 0)))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, HookPoly(4), HookPoly(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText2, TextStyle, 7)))
                                                    DXFid += 1
                                                End If
                                            End If
                                        Else
                                            ' Vertical run: the same rules apply along y, with
                                            ' even bars shifted left instead of up. When
                                            ' SuplData(10) = 0 the line is drawn 0.01 left of BarX
                                            ' and the texts use code 4; otherwise it is drawn 0.01
                                            ' right with code 6.
                                            If sb > 1 Then
                                                If sb = 2 Then
                                                    BarY = BarY + (BarLength - SuplBars(7, sb) - SuplArray(5)) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value
                                                ElseIf sb = UBound(SuplBars, 2) Then
                                                    BarY = BarY + (BarLength - SuplBars(7, sb) + SuplArray(6)) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value
                                                Else
                                                    BarY = BarY + (BarLength - SuplBars(7, sb)) / SuplData(12) * Settings.FactorEscalaSeccionCOLUD.Value
                                                End If
                                            End If
                                            BarX = SuplX
                                            If sb Mod 2 = 0 Then
                                                BarX -= Settings.SeparacionTraslaposTB.Value * Settings.FactorEscalaSeccionCOLUD.Value * EscalaSeccion / EscalaGeneral
                                            Else
                                                BarX = SuplX
                                            End If
                                            If CDbl(SuplData(10)) = 0 Then
                                                LineX = BarX - 0.01
                                                DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX, BarY + BarLength / 2 / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, Double.Parse(BarLength * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text), TextStyle, 4)))
                                                DXFid += 1
                                                If sb > 1 Then
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, SuplX, SuplY, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, Double.Parse(SuplBars(7, sb) * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 4)))
                                                    DXFid += 1
                                                End If
                                            Else
                                                LineX = BarX + 0.01
                                                DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX, BarY + BarLength / 2 / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, Double.Parse(BarLength * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text), TextStyle, 6)))
                                                DXFid += 1
                                                If sb > 1 Then
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, BarX, SuplY, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, Double.Parse(SuplBars(7, sb) * Interaction_diagram_code.IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 6)))
                                                    DXFid += 1
                                                End If
                                            End If
                                            DxfEntities.AppendText(CStr(DXF.Line(DXFid, StirrupLayer, LineX, BarY, LineX, BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value)))
                                            DXFid += 1
                                            ' Hooks of the vertical run point toward +x. "90°"
                                            ' draws a horizontal leg; "180°" draws an arc polyline
                                            ' that steps 0.18 in x and then runs SuplArray(5)
                                            ' upward. The end hook runs back down from the bar's
                                            ' end.
                                            If sb = 1 Then
                                                If SuplArray(3) = "90°" Then
                                                    DxfEntities.AppendText(CStr(DXF.Line(DXFid, StirrupLayer, LineX, BarY, LineX + CDbl(SuplArray(5)) / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, BarY)))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, LineX, BarY, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText1, TextStyle, 7)))
                                                    DXFid += 1
                                                ElseIf SuplArray(3) = "180°" Then
                                                    Bulges(1) = 0.7
                                                    HookPoly(0) = LineX
                                                    HookPoly(1) = BarY
                                                    HookPoly(2) = LineX + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(3) = BarY
                                                    HookPoly(4) = LineX + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(5) = BarY + CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    DxfEntities.AppendText(CStr(DXF.LWpolylineB(DXFid, StirrupLayer, HookPoly, False, Bulges, 0)))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, HookPoly(2), HookPoly(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText1, TextStyle, 7)))
                                                    DXFid += 1
                                                End If
                                            End If
                                            If sb = UBound(SuplBars, 2) Then
                                                If SuplArray(4) = "90°" Then
                                                    DxfEntities.AppendText(CStr(DXF.Line(DXFid, StirrupLayer, LineX, BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, LineX + CDbl(SuplArray(6)) / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value, BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value)))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, LineX, BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value - 0.01, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText2, TextStyle, 1)))
                                                    DXFid += 1
                                                ElseIf SuplArray(4) = "180°" Then
                                                    Bulges(1) = -0.7
                                                    HookPoly(0) = LineX
                                                    HookPoly(1) = BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value
                                                    HookPoly(2) = LineX + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(3) = BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value
                                                    HookPoly(4) = LineX + 0.18 * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    HookPoly(5) = BarY + BarLength / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value - CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value / CDbl(SuplData(12))
                                                    DxfEntities.AppendText(CStr(DXF.LWpolylineB(DXFid, StirrupLayer, HookPoly, False, Bulges, 0)))
                                                    DXFid += 1
                                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, HookPoly(2), HookPoly(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.1, HookText2, TextStyle, 1)))
                                                    DXFid += 1
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' Writes "SUPLEMENTARIO" plus WallLabel. It goes just under
                                    ' the anchor for a horizontal run; otherwise it goes half of
                                    ' SuplData(7), divided and scaled, below the anchor, with the
                                    ' placement code chosen by SuplData(10).
                                    If CDbl(SuplData(11)) = 1 Then
                                        DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, SuplX, SuplY - 0.03, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, "SUPLEMENTARIO " & WallLabel, TextStyle, 3)))
                                        DXFid += 1
                                    Else
                                        If CDbl(SuplData(10)) = 0 Then
                                            DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, SuplX, SuplY - CDbl(SuplData(7)) / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value / 2 - 0.03, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, "SUPLEMENTARIO " & WallLabel, TextStyle, 1)))
                                            DXFid += 1
                                        Else
                                            DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, SuplX, SuplY - CDbl(SuplData(7)) / CDbl(SuplData(12)) * Settings.FactorEscalaSeccionCOLUD.Value / 2 - 0.03, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, "SUPLEMENTARIO " & WallLabel, TextStyle, 3)))
                                            DXFid += 1
                                        End If
                                    End If
                                    ' Leader from (SuplData(1), SuplData(2)) to the anchor
                                    ' (SuplData(3), SuplData(4)), bending at a knee placed at the
                                    ' midpoint x and the anchor y.
                                    Dim SuplLine(5) As Double
                                    SuplLine(0) = TotalSectionsLengthv2 + CDbl(SuplData(1)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    SuplLine(1) = ycol + CDbl(SuplData(2)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    SuplLine(4) = TotalSectionsLengthv2 + CDbl(SuplData(3)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    SuplLine(5) = ycol + CDbl(SuplData(4)) * Settings.FactorEscalaSeccionCOLUD.Value
                                    SuplLine(2) = (SuplLine(0) + SuplLine(4)) / 2
                                    SuplLine(3) = SuplLine(5)
                                    ' SuplData(5) = 2 marks two layers. The leader start moves by
                                    ' half the wall's x size (or y size for a horizontal run) less
                                    ' the cover. After drawing, a second leader is added, shifted
                                    ' by the full size less twice the cover, plus 0.1 on the other
                                    ' coordinate.
                                    If CDbl(SuplData(5)) = 2 Then
                                        If CDbl(SuplData(11)) = 0 Then
                                            SuplLine(0) = SuplLine(0) - CDbl(elements(0)) / 200 + Settings.RecubrimientoMurosTXT.Value
                                        Else
                                            SuplLine(1) = SuplLine(1) - CDbl(elements(1)) / 200 + Settings.RecubrimientoMurosTXT.Value
                                        End If
                                    End If
                                    ' The leader end is nudged by the scaled SeparacionTraslaposTB
                                    ' toward the side given by SuplData(10); for a horizontal run,
                                    ' only SuplData(10) = 1 moves it, upward.
                                    If CDbl(SuplData(11)) = 0 Then
                                        If CDbl(SuplData(10)) = 1 Then
                                            SuplLine(4) = SuplLine(4) + Settings.SeparacionTraslaposTB.Value * Settings.FactorEscalaSeccionCOLUD.Value * EscalaSeccion / EscalaGeneral
                                        Else
                                            SuplLine(4) = SuplLine(4) - Settings.SeparacionTraslaposTB.Value * Settings.FactorEscalaSeccionCOLUD.Value * EscalaSeccion / EscalaGeneral
                                        End If
                                    Else
                                        If CDbl(SuplData(10)) = 1 Then SuplLine(5) = SuplLine(5) + Settings.SeparacionTraslaposTB.Value * Settings.FactorEscalaSeccionCOLUD.Value * EscalaSeccion / EscalaGeneral
                                    End If
                                    DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, SuplLine, False, 0)))
                                    DXFid += 1
                                    If CDbl(SuplData(5)) = 2 Then
                                        If CDbl(SuplData(11)) = 0 Then
                                            SuplLine(0) = SuplLine(0) + CDbl(elements(0)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2
                                            SuplLine(1) = SuplLine(1) + 0.1
                                            DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, SuplLine, False, 0)))
                                            DXFid += 1
                                        Else
                                            SuplLine(0) = SuplLine(0) + 0.1
                                            SuplLine(1) = SuplLine(1) + CDbl(elements(1)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2
                                            DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, SuplLine, False, 0)))
                                            DXFid += 1
                                        End If
                                        ' With two layers, RTWalls_dxf2 is called once at cover
                                        ' depth with trailing arguments (1, 2) and once at
                                        ' sectionwidth minus cover with (2, 2), both passing
                                        ' StirrupWidth. A single layer is one call at
                                        ' mid-thickness with StirrupWidth 0 and trailing (2, 1).
                                        ' Wall size, hook lengths and types, the lower-left corner
                                        ' expression and SuplData(8), (9) and (13) are passed
                                        ' through.
                                        RTWalls_dxf2(CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value, SuplArray(3), SuplArray(4), StirrupWidth, Settings.RecubrimientoMurosTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value, TotalSectionsLengthv2 + CDbl(OffsetX(k)) - CDbl(elements(0)) / 200, ycol + CDbl(OffsetY(k)) - CDbl(elements(1)) / 200, GanchoHook * Settings.FactorEscalaSeccionCOLUD.Value, SuplData(13), CDbl(SuplData(8)) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplData(9)) * Settings.FactorEscalaSeccionCOLUD.Value, 1, 2, SuplDiameter)
                                        RTWalls_dxf2(CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value, SuplArray(3), SuplArray(4), StirrupWidth, (sectionwidth - Settings.RecubrimientoMurosTXT.Value) * Settings.FactorEscalaSeccionCOLUD.Value, TotalSectionsLengthv2 + CDbl(OffsetX(k)) - CDbl(elements(0)) / 200, ycol + CDbl(OffsetY(k)) - CDbl(elements(1)) / 200, GanchoHook * Settings.FactorEscalaSeccionCOLUD.Value, SuplData(13), CDbl(SuplData(8)) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplData(9)) * Settings.FactorEscalaSeccionCOLUD.Value, 2, 2, SuplDiameter)
                                    Else
                                        RTWalls_dxf2(CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplArray(5)) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplArray(6)) * Settings.FactorEscalaSeccionCOLUD.Value, SuplArray(3), SuplArray(4), 0, sectionwidth / 2 * Settings.FactorEscalaSeccionCOLUD.Value, TotalSectionsLengthv2 + CDbl(OffsetX(k)) - CDbl(elements(0)) / 200, ycol + CDbl(OffsetY(k)) - CDbl(elements(1)) / 200, GanchoHook * Settings.FactorEscalaSeccionCOLUD.Value, SuplData(13), CDbl(SuplData(8)) * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(SuplData(9)) * Settings.FactorEscalaSeccionCOLUD.Value, 2, 1, SuplDiameter)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' The mesh block checks idx again because MeshArray is re-split only inside
                    ' the block above; it also needs a non-empty first field.
                    If idx <= UBound(SuplInfoArray) AndAlso MeshArray(0) <> "" Then
                        ' MeshData becomes the comma fields of the first item containing "M?".
                        ' Field 1 is the label text, fields 3-4 and 5-6 are the leader ends, and
                        ' field 2 = 2 marks two layers. Fields 8 and 7 choose the label placement
                        ' and which coordinate the two-layer shift changes, and field 9 is passed
                        ' to RTWalls_dxf2.
                        Dim MeshData() As String = Split(SectionInfo(2), ":")
                        For mf = 0 To UBound(MeshData)
                            If InStr(MeshData(mf), "M?") > 0 Then
                                MeshData = Split(MeshData(mf), ",")
                                Exit For
                            End If
                        Next
                        If UBound(MeshData) >= 7 Then
                            If CDbl(MeshData(8)) = 1 Then
                                DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, TotalSectionsLengthv2 + CDbl(MeshData(5)) * Settings.FactorEscalaSeccionCOLUD.Value, ycol + CDbl(MeshData(6)) * Settings.FactorEscalaSeccionCOLUD.Value, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, MeshData(1) & WallLabel, TextStyle, 6)))
                                DXFid += 1
                            Else
                                If CDbl(MeshData(7)) = 0 Then
                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, TotalSectionsLengthv2 + CDbl(MeshData(5)) * Settings.FactorEscalaSeccionCOLUD.Value, ycol + CDbl(MeshData(6)) * Settings.FactorEscalaSeccionCOLUD.Value, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, MeshData(1) & WallLabel, TextStyle, 4)))
                                    DXFid += 1
                                Else
                                    DxfEntities.AppendText(CStr(DXF.Mtext_General(DXFid, Sdrytextlayer, TotalSectionsLengthv2 + CDbl(MeshData(5)) * Settings.FactorEscalaSeccionCOLUD.Value, ycol + CDbl(MeshData(6)) * Settings.FactorEscalaSeccionCOLUD.Value, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, 0.6, MeshData(1) & WallLabel, TextStyle, 6)))
                                    DXFid += 1
                                End If
                            End If
                            ' Leader polyline with a knee at mid x, like the supplementary one.
                            ' With two layers, its start is shifted by half the wall size less the
                            ' cover, and a second leader is drawn offset by the full size less
                            ' twice the cover, plus 0.1.
                            Dim MeshLine(5) As Double
                            MeshLine(0) = TotalSectionsLengthv2 + CDbl(MeshData(3)) * Settings.FactorEscalaSeccionCOLUD.Value
                            MeshLine(1) = ycol + CDbl(MeshData(4)) * Settings.FactorEscalaSeccionCOLUD.Value
                            MeshLine(4) = TotalSectionsLengthv2 + CDbl(MeshData(5)) * Settings.FactorEscalaSeccionCOLUD.Value
                            MeshLine(5) = ycol + CDbl(MeshData(6)) * Settings.FactorEscalaSeccionCOLUD.Value
                            MeshLine(2) = (MeshLine(0) + MeshLine(4)) / 2
                            MeshLine(3) = MeshLine(5)
                            If CDbl(MeshData(2)) = 2 Then
                                If CDbl(MeshData(8)) = 0 Then
                                    MeshLine(0) = MeshLine(0) - CDbl(elements(0)) / 200 + Settings.RecubrimientoMurosTXT.Value
                                Else
                                    MeshLine(1) = MeshLine(1) - CDbl(elements(1)) / 200 + Settings.RecubrimientoMurosTXT.Value
                                End If
                            End If
                            DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, MeshLine, False, 0)))
                            DXFid += 1
                            ' The mesh end cover is RecubrimientoMurosTXT, or StirrupWidth + cover
                            ' - ExtensionMallaEBUD when stirrups exist and ExtensionMallaEBCB is
                            ' checked. Example: 0.4 + 0.05 - 0.1 = 0.35.
                            Dim MeshCover As Double = Settings.RecubrimientoMurosTXT.Value
                            If StirrupWidth > 0 Then
                                If Settings.ExtensionMallaEBCB.Checked Then MeshCover = StirrupWidth + Settings.RecubrimientoMurosTXT.Value - Settings.ExtensionMallaEBUD.Value
                            End If
                            ' MeshArray(2) selects the Mallas column; row 3 of it is the spacing,
                            ' and rows 6 to 9 are passed to RTWalls_dxf2.
                            Dim MeshSpacing As Double = Mallas(3, MeshArray(2))
                            Dim ConvOffset As Double = 0
                            ' When supplementary bars exist, the mesh lines are pushed one scaled
                            ' bar radius further in from each face.
                            If SuplArray(0) <> "" Then ConvOffset = Settings.RadioConvSeccionUD.Value * Settings.FactorEscalaSeccionCOLUD.Value
                            If CDbl(MeshData(2)) = 2 Then
                                If CDbl(MeshData(8)) = 0 Then
                                    MeshLine(0) = MeshLine(0) + CDbl(elements(0)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2
                                    MeshLine(1) = MeshLine(1) + 0.1
                                    DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, MeshLine, False, 0)))
                                    DXFid += 1
                                Else
                                    MeshLine(0) = MeshLine(0) + 0.1
                                    MeshLine(1) = MeshLine(1) + CDbl(elements(1)) / 100 - Settings.RecubrimientoMurosTXT.Value * 2
                                    DxfEntities.AppendText(CStr(DXF.LWpolyline(DXFid, sectionLayer, MeshLine, False, 0)))
                                    DXFid += 1
                                End If
                                ' Two layers: one call at cover + ConvOffset with trailing (1, 2)
                                ' and one at sectionwidth - cover - ConvOffset with (2, 2). One
                                ' layer: a single call at mid-thickness plus ConvOffset with (2,
                                ' 1) and StirrupWidth 0.
                                RTWalls_dxf2(CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(8, MeshArray(2)) * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(9, MeshArray(2)) * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(6, MeshArray(2)), Mallas(7, MeshArray(2)), StirrupWidth, (Settings.RecubrimientoMurosTXT.Value + ConvOffset) * Settings.FactorEscalaSeccionCOLUD.Value, TotalSectionsLengthv2 + CDbl(OffsetX(k)) - CDbl(elements(0)) / 200, ycol + CDbl(OffsetY(k)) - CDbl(elements(1)) / 200, GanchoHook * Settings.FactorEscalaSeccionCOLUD.Value, MeshData(9), MeshCover * Settings.FactorEscalaSeccionCOLUD.Value, MeshCover * Settings.FactorEscalaSeccionCOLUD.Value, 1, 2, 0)
                                RTWalls_dxf2(CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(8, MeshArray(2)) * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(9, MeshArray(2)) * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(6, MeshArray(2)), Mallas(7, MeshArray(2)), StirrupWidth, (sectionwidth - Settings.RecubrimientoMurosTXT.Value - ConvOffset) * Settings.FactorEscalaSeccionCOLUD.Value, TotalSectionsLengthv2 + CDbl(OffsetX(k)) - CDbl(elements(0)) / 200, ycol + CDbl(OffsetY(k)) - CDbl(elements(1)) / 200, GanchoHook * Settings.FactorEscalaSeccionCOLUD.Value, MeshData(9), MeshCover * Settings.FactorEscalaSeccionCOLUD.Value, MeshCover * Settings.FactorEscalaSeccionCOLUD.Value, 2, 2, 0)
                            Else
                                RTWalls_dxf2(CDbl(elements(0)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, CDbl(elements(1)) / 100 * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(8, MeshArray(2)) * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(9, MeshArray(2)) * Settings.FactorEscalaSeccionCOLUD.Value, Mallas(6, MeshArray(2)), Mallas(7, MeshArray(2)), 0, (sectionwidth / 2 + ConvOffset) * Settings.FactorEscalaSeccionCOLUD.Value, TotalSectionsLengthv2 + CDbl(OffsetX(k)) - CDbl(elements(0)) / 200, ycol + CDbl(OffsetY(k)) - CDbl(elements(1)) / 200, GanchoHook * Settings.FactorEscalaSeccionCOLUD.Value, MeshData(9), MeshCover * Settings.FactorEscalaSeccionCOLUD.Value, MeshCover * Settings.FactorEscalaSeccionCOLUD.Value, 2, 1, 0)
                            End If
                            ' MeshCount is set only when ClearWidth is at least 0.35; otherwise it
                            ' stays 0. It equals (ClearWidth - 0.05) / spacing + 0.5, rounded.
                            ' Example: 1.9 and 0.15 give 12.33 + 0.5 = 12.83, so 13.
                            If ClearWidth >= 0.35 Then
                                MeshCount = (ClearWidth - 0.05) / MeshSpacing + 1 - 0.5
                                MeshCount = Math.Round(MeshCount, 0)
                            End If
                            Dim MeshType As Integer = MeshArray(0)
                            ' MeshOffset moves the single central row by 0.02 less a quarter of
                            ' the bar radius, both scaled.
                            Dim MeshOffset As Double = 0.02 * Settings.FactorEscalaSeccionCOLUD.Value - Settings.RadioConvSeccionUD.Value / 4 * Settings.FactorEscalaSeccionCOLUD.Value
                            Dim MeshDirection As Integer
                            ' MeshDirection is 1 when the wall is longer in x. Type 1 draws one
                            ' row through the wall centre; other types draw two rows, each inset
                            ' from a face by the cover plus half the bar radius. Every row starts
                            ' half of ClearWidth before the centre along the long direction.
                            If CDbl(elements(0)) / 100 > CDbl(elements(1)) / 100 Then
                                MeshDirection = 1
                            Else
                                MeshDirection = 0
                            End If
                            If MeshType = 1 Then
                                If MeshDirection = 1 Then
                                    WallSteelMesh(TotalSectionsLengthv2 + CDbl(OffsetX(k)) * Settings.FactorEscalaSeccionCOLUD.Value - ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value / 2, ycol + CDbl(OffsetY(k)) * Settings.FactorEscalaSeccionCOLUD.Value + MeshOffset, MeshDirection, MeshCount, ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value, MeshSpacing * Settings.FactorEscalaSeccionCOLUD.Value)
                                Else
                                    WallSteelMesh(TotalSectionsLengthv2 + CDbl(OffsetX(k)) * Settings.FactorEscalaSeccionCOLUD.Value + MeshOffset, ycol + CDbl(OffsetY(k)) * Settings.FactorEscalaSeccionCOLUD.Value - ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value / 2, MeshDirection, MeshCount, ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value, MeshSpacing * Settings.FactorEscalaSeccionCOLUD.Value)
                                End If
                            Else
                                If MeshDirection = 1 Then
                                    WallSteelMesh(TotalSectionsLengthv2 + CDbl(OffsetX(k)) * Settings.FactorEscalaSeccionCOLUD.Value - ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value / 2, ycol + CDbl(OffsetY(k)) * Settings.FactorEscalaSeccionCOLUD.Value - CDbl(elements(1)) / 200 * Settings.FactorEscalaSeccionCOLUD.Value + Settings.RecubrimientoMurosTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value + Settings.RadioConvSeccionUD.Value / 2 * Settings.FactorEscalaSeccionCOLUD.Value, MeshDirection, MeshCount, ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value, MeshSpacing * Settings.FactorEscalaSeccionCOLUD.Value)
                                    WallSteelMesh(TotalSectionsLengthv2 + CDbl(OffsetX(k)) * Settings.FactorEscalaSeccionCOLUD.Value - ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value / 2, ycol + CDbl(OffsetY(k)) * Settings.FactorEscalaSeccionCOLUD.Value + CDbl(elements(1)) / 200 * Settings.FactorEscalaSeccionCOLUD.Value - Settings.RecubrimientoMurosTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value - Settings.RadioConvSeccionUD.Value / 2 * Settings.FactorEscalaSeccionCOLUD.Value, MeshDirection, MeshCount, ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value, MeshSpacing * Settings.FactorEscalaSeccionCOLUD.Value)
                                Else
                                    WallSteelMesh(TotalSectionsLengthv2 + CDbl(OffsetX(k)) * Settings.FactorEscalaSeccionCOLUD.Value - CDbl(elements(0)) / 200 * Settings.FactorEscalaSeccionCOLUD.Value + Settings.RecubrimientoMurosTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value + Settings.RadioConvSeccionUD.Value / 2 * Settings.FactorEscalaSeccionCOLUD.Value, ycol + CDbl(OffsetY(k)) * Settings.FactorEscalaSeccionCOLUD.Value - ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value / 2, MeshDirection, MeshCount, ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value, MeshSpacing * Settings.FactorEscalaSeccionCOLUD.Value)
                                    WallSteelMesh(TotalSectionsLengthv2 + CDbl(OffsetX(k)) * Settings.FactorEscalaSeccionCOLUD.Value + CDbl(elements(0)) / 200 * Settings.FactorEscalaSeccionCOLUD.Value - Settings.RecubrimientoMurosTXT.Value * Settings.FactorEscalaSeccionCOLUD.Value - Settings.RadioConvSeccionUD.Value / 2 * Settings.FactorEscalaSeccionCOLUD.Value, ycol + CDbl(OffsetY(k)) * Settings.FactorEscalaSeccionCOLUD.Value - ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value / 2, MeshDirection, MeshCount, ClearWidth * Settings.FactorEscalaSeccionCOLUD.Value, MeshSpacing * Settings.FactorEscalaSeccionCOLUD.Value)
                                End If
                            End If
                        End If
                    End If

                    ' Hooks come as groups of four values: x1, y1, x2, y2. Each hook length is the
                    ' segment length plus 2 * EstriboABarraUD, rounded to two decimals.
                    Dim HookCoords(3) As Double
                    HookLengths1.Clear()
                    HookLengths2.Clear()
                    Dim HookCount1 As New ArrayList
                    Dim HookCount2 As New ArrayList
                    Dim HookIndex As Integer = -1
                    Dim NewHook As Boolean = False
                    Dim HookLength As Double
                    HookLengths1.Clear()
                    HookLengths2.Clear()
                    ValuesArray = Split(HooksArray1(idx), ",")
                    If ValuesArray(0) <> "" Then
                        ' The first pass counts how many hooks share each distinct length, in
                        ' first-seen order. Example: lengths 0.45, 0.45, 0.60 give HookLengths1
                        ' {0.45, 0.60} and HookCount1 {2, 1}.
                        For h1 = 0 To UBound(ValuesArray) - 1 Step 4
                            HookCoords(0) = CDbl(ValuesArray(h1))
                            HookCoords(1) = CDbl(ValuesArray(h1 + 1))
                            HookCoords(2) = CDbl(ValuesArray(h1 + 2))
                            HookCoords(3) = CDbl(ValuesArray(h1 + 3))
                            HookLength = Math.Round(((HookCoords(2) - HookCoords(0)) ^ 2 + (HookCoords(3) - HookCoords(1)) ^ 2) ^ 0.5 + Settings.EstriboABarraUD.Value * 2, 2)
                            If Not HookLengths1.Contains(HookLength) Then
                                HookLengths1.Add(HookLength)
                                HookCount1.Add(1)
                            Else
                                For nb = 0 To HookLengths1.Count - 1
                                    If HookLengths1(nb) = HookLength Then HookCount1(nb) = HookCount1(nb) + 1
                                Next
                            End If
                        Next
                        ' The length list is rebuilt in the same order, so HookIndex in the second
                        ' pass lines up with HookCount1.
                        HookLengths1.Clear()
                        For h2 = 0 To UBound(ValuesArray) - 1 Step 4
                            HookCoords(0) = CDbl(ValuesArray(h2))
                            HookCoords(1) = CDbl(ValuesArray(h2 + 1))
                            HookCoords(2) = CDbl(ValuesArray(h2 + 2))
                            HookCoords(3) = CDbl(ValuesArray(h2 + 3))
                            HookLength = Math.Round(((HookCoords(2) - HookCoords(0)) ^ 2 + (HookCoords(3) - HookCoords(1)) ^ 2) ^ 0.5 + Settings.EstriboABarraUD.Value * 2, 2)
                            If Not HookLengths1.Contains(HookLength) Then
                                HookLengths1.Add(HookLength)
                                HookIndex += 1
                                NewHook = True
                            Else
                                NewHook = False
                            End If
                            If HookIndex = -1 Then HookIndex = 0
                            ' The first hook, and the first hook of each new length, are drawn
                            ' with the level, the length and a total of cantestribossecc times
                            ' HookCount1(HookIndex); repeats are drawn without text. With the
                            ' example above and cantestribossecc 10, the labels show 20 and 10.
                            If h2 = 0 Or NewHook Then
                                GanchoSeccion1(HookCoords, TotalSectionsLengthv2, ycol, Settings.FactorEscalaSeccionCOLUD.Value, levelNamePier, CStr(HookLength), confinamientopier, True, ycol, cantestribossecc * HookCount1(HookIndex), SectionInfo(2))
                            Else
                                GanchoSeccion1(HookCoords, TotalSectionsLengthv2, ycol, Settings.FactorEscalaSeccionCOLUD.Value, Nothing, Nothing, confinamientopier, False, 0, 0, Nothing)
                            End If
                        Next
                    End If
                    ' The second hook set repeats the same two-pass scheme with HooksArray2,
                    ' HookLengths2, HookCount2 and GanchoSeccion2; HookIndex and NewHook are reset
                    ' first.
                    ValuesArray = Split(HooksArray2(idx), ",")
                    HookIndex = -1
                    NewHook = False
                    If ValuesArray(0) <> "" Then
                        For h3 = 0 To UBound(ValuesArray) - 1 Step 4
                            HookCoords(0) = CDbl(ValuesArray(h3))
                            HookCoords(1) = CDbl(ValuesArray(h3 + 1))
                            HookCoords(2) = CDbl(ValuesArray(h3 + 2))
                            HookCoords(3) = CDbl(ValuesArray(h3 + 3))
                            HookLength = Math.Round(((HookCoords(2) - HookCoords(0)) ^ 2 + (HookCoords(3) - HookCoords(1)) ^ 2) ^ 0.5 + Settings.EstriboABarraUD.Value * 2, 2)
                            If Not HookLengths2.Contains(HookLength) Then
                                HookLengths2.Add(HookLength)
                                HookCount2.Add(1)
                            Else
                                For nn = 0 To HookLengths2.Count - 1
                                    If HookLengths2(nn) = HookLength Then HookCount2(nn) = HookCount2(nn) + 1
                                Next
                            End If
                        Next
                        HookLengths2.Clear()
                        For h4 = 0 To UBound(ValuesArray) - 1 Step 4
                            HookCoords(0) = CDbl(ValuesArray(h4))
                            HookCoords(1) = CDbl(ValuesArray(h4 + 1))
                            HookCoords(2) = CDbl(ValuesArray(h4 + 2))
                            HookCoords(3) = CDbl(ValuesArray(h4 + 3))
                            HookLength = Math.Round(((HookCoords(2) - HookCoords(0)) ^ 2 + (HookCoords(3) - HookCoords(1)) ^ 2) ^ 0.5 + Settings.EstriboABarraUD.Value * 2, 2)
                            If Not HookLengths2.Contains(HookLength) Then
                                HookLengths2.Add(HookLength)
                                NewHook = True
                                HookIndex += 1
                            Else
                                NewHook = False
                            End If
                            If HookIndex = -1 Then HookIndex = 0
                            If h4 = 0 Or NewHook Then
                                GanchoSeccion2(HookCoords, TotalSectionsLengthv2, ycol, Settings.FactorEscalaSeccionCOLUD.Value, levelNamePier, CStr(HookLength), confinamientopier, True, ycol, cantestribossecc * HookCount2(HookIndex), SectionInfo(2))
                            Else
                                GanchoSeccion2(HookCoords, TotalSectionsLengthv2, ycol, Settings.FactorEscalaSeccionCOLUD.Value, Nothing, Nothing, confinamientopier, False, 0, 0, Nothing)
                            End If
                        Next
                    End If
                End If
                ArrayCounterA += 1
            Next

            ' Axis coordinates from all walls join the outline coordinates, each value once, and
            ' both lists are sorted so that consecutive entries form the segments of the external
            ' chains.
            For nw = 0 To AxisXArray.Count - 1
                If Not XArray.Contains(AxisXArray(nw)) Then XArray.Add(AxisXArray(nw))
            Next
            For nz = 0 To AxisYArray.Count - 1
                If Not YArray.Contains(AxisYArray(nz)) Then YArray.Add(AxisYArray(nz))
            Next
            XArray.Sort()
            YArray.Sort()
            ' Horizontal chain along maxy, with the dimension line DistanciaSeccionACotaExternaUD
            ' (scaled) above it. Each text is the segment divided back by the factor, converted by
            ' IDUnitsConv(9), rounded to two decimals and formatted with Redondeo_SeccTB. Example:
            ' x values 3.0, 3.2, 4.7 with factor 1 give segments 0.2 and 1.5.
            For y = 0 To XArray.Count - 2
                PtIn(0) = XArray(y)
                PtIn(1) = maxy
                PtD(0) = XArray(y + 1)
                PtD(1) = maxy
                PtDim(0) = PtIn(0)
                PtDim(1) = PtIn(1) + Settings.DistanciaSeccionACotaExternaUD.Value * Settings.FactorEscalaSeccionCOLUD.Value
                espcotaexterna = Double.Parse(Math.Round((PtD(0) - PtIn(0)) / Settings.FactorEscalaSeccionCOLUD.Value * Interaction_diagram_code.IDUnitsConv(9), 2)).ToString(Settings.Redondeo_SeccTB.Text) & NotacionUS_Draw
                ' Each dimension writes a block record to DxfHT, a block to DxfBlocks and the
                ' entity to DxfEntities. DXFid advances by 1, 14 and 1 around them, and DXFBlockId
                ' by one per dimension, so each entity names its own block; changing these steps
                ' shifts every later id.
                DxfHT.AppendText(CStr(DXF.DimensionBlockRecord(DXFid, DXFBlockId)))
                DXFid += 1
                DxfBlocks.AppendText(CStr(DXF.DimensionBlock(DXFid, DXFBlockId, PtIn, PtD, PtDim, True, espcotaexterna, ScdryTextHeight, True)))
                DXFid += 14
                DxfEntities.AppendText(CStr(DXF.DimensionH(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, PtIn, PtD, PtDim, espcotaexterna, EscalaSeccion * Settings.FactorEscalaSeccionCOLUD.Value)))
                DXFid += 1
                DXFBlockId += 1
            Next

            ' Vertical chain along minx, with the dimension line offset to the left by the same
            ' distance; here the block flags are False.
            For y = 0 To YArray.Count - 2
                PtIn(0) = minx
                PtIn(1) = YArray(y)
                PtD(0) = minx
                PtD(1) = YArray(y + 1)
                PtDim(0) = PtIn(0) - Settings.DistanciaSeccionACotaExternaUD.Value * Settings.FactorEscalaSeccionCOLUD.Value
                PtDim(1) = PtIn(1)
                espcotaexterna = Double.Parse(Math.Round((PtD(1) - PtIn(1)) / Settings.FactorEscalaSeccionCOLUD.Value * Interaction_diagram_code.IDUnitsConv(9), 2)).ToString(Settings.Redondeo_SeccTB.Text) & NotacionUS_Draw
                DxfHT.AppendText(CStr(DXF.DimensionBlockRecord(DXFid, DXFBlockId)))
                DXFid += 1
                DxfBlocks.AppendText(CStr(DXF.DimensionBlock(DXFid, DXFBlockId, PtIn, PtD, PtDim, False, espcotaexterna, ScdryTextHeight, False)))
                DXFid += 14
                DxfEntities.AppendText(CStr(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, PtIn, PtD, PtDim, espcotaexterna, EscalaSeccion * Settings.FactorEscalaSeccionCOLUD.Value)))
                DXFid += 1
                DXFBlockId += 1
            Next

            ' The axis lists are cleared so the next section starts fresh; XArray and YArray are
            ' recreated for each section.
            AxisXArray.Clear()
            AxisYArray.Clear()
            ' Origin for the next section: 1.5 higher when this one is less than 1 tall, otherwise
            ' 2.5 times its height. Example: miny 2.0 and maxy 4.0 move ycol up by 5.0.
            If maxy - miny < 1 Then
                ycol += 1.5
            Else
                ycol += (maxy - miny) * 2.5
            End If
            SectionCount += 1
        Next
    End Sub
End Module
