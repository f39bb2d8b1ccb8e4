' Builds one interaction surface for a wall made of several piers, at one story and one end of a
' grid cell. It merges every pier's data from the Av_Vertical table into the shared diagram forms
' and drives those forms through their own handlers. The routine sums each pier's stored diagram
' points and gathers rebar, mesh wire, connector and zone-outline lists into delimited strings. It
' then loads bars into I_DIAG after dropping overlapping ones, loads the merged outline into
' CoordenadasDI and fills confined-zone data in Interaction_diagram_code. Material curves are
' rebuilt through DIMateriales, and the summed points are written, shifted to the combined
' centroid, into PuntosDiagrama. Any exception is shown to the user and its message is appended to
' the main form's console.
Imports System.Math

Partial Module DataRCB
    ''' <summary>
    ''' Genera superficie de interacción para la pared y la ubicación recibida 
    ''' </summary>
    ''' <param name="Cellindex"></param>
    ''' <param name="Location"></param>
    Public Sub FullWallInteraction(ByVal Cellindex As Integer, ByVal Location As Integer)
        Dim CoordX As Double
        ' Turns the grid row into a story index counted from the bottom of the grid. With 9 rows,
        ' Cellindex 7 gives -3.5 + 4 - 0.5 = 0 and Cellindex 3 gives 2, while an even Cellindex
        ' gives a half value such as 1.5. That is why even rows are rejected below.
        Dim Entrepiso_counter As Double = (0 - Cellindex) / 2 + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 - 0.5
        Dim ColumnRows As ArrayList = New ArrayList
        Dim ColRows() As String
        ' Row 1 of the current pier's column holds the wall name, and every pier sharing that name
        ' is merged; an empty name means the element is not part of a wall.
        Dim WallName As String = Av_Vertical(1, ColumnIndex)
        SinRefuerzo = False
        ' Both lists are cleared so points from an earlier diagram do not mix with this one.
        PuntosDiagrama.Amplificado_M.Clear()
        PuntosDiagrama.CF_COMBO.Clear()
        Dim ColRow() As String, CoordY() As String, CoordZ() As String, CoordXs() As String, CoordZC() As String
        Dim DiagramSecondPointX() As String, DiagramSecondPointY() As String, DiagramSecondPointLocation() As String
        Dim COORD(,) As Double, wirecoordinate(,) As Double, Sec1 As Double, Sec2 As Double
        Dim Repetitions() As Object, Xcftooloth() As Double, LayersWireLocations() As Double
        Dim n As Object, c As Integer, segw As Double, moment As Double, s2 As Double, r1 As Double, r As Double
        Dim ColReinf() As String, ColRowThetVW() As String, AuxV As Double, Theta As Double
        Dim ColSection() As String, ColumnReinf As String, Distancesl() As String, ColRowIndexes() As String
        Dim wirediameter0() As String, wire As Double, available As Double, RCw() As String
        Dim WallSegmentedDistances() As String, WallLayers() As String, ColReinfV() As String, ColConnectors() As String
        Dim SectionList() As String, DiameterList() As String, ColumnRows2() As String
        Dim linespacingR1 As Double, Space As Double, check3 As Integer, WireFinal As Double, Spacing As Double
        Dim SegmentedWallCoordi() As String, RebarCoordinates() As String, wirecoordinates() As String
        Dim RCR1As() As String, BarDiameters() As String, inrebar As Integer, inconnector As Integer
        If WallName = "" Then
            MsgBox("Este elemento no pertence a un muro", vbExclamation)
            Exit Sub
        End If
        Try
            ' Only odd rows map to a whole story index and can carry a diagram.
            If Cellindex Mod 2 = 0 Then 'sólo las posiciones medias y de repetición están permitidas
                MsgBox("No es posible construir la superficie de interacción aquí", vbExclamation)
                Exit Sub
            Else 'buscar la Cx para esa ubicación:
                ' The span whose column 2 matches the row gives the X of the section: 0.15 inside
                ' its start (column 0) for Location 0, or 0.15 inside its end (column 3)
                ' otherwise. If no span matches, CoordX stays 0.
                For cc = 0 To UBound(CoordenadasDeEntrePisos)
                    If CoordenadasDeEntrePisos(cc, 2) = Cellindex Then
                        If Location = 0 Then
                            CoordX = CoordenadasDeEntrePisos(cc, 0) + 0.15
                        Else
                            CoordX = CoordenadasDeEntrePisos(cc, 3) - 0.15
                        End If
                        Exit For
                    End If
                Next
            End If
            'Contar el número de pilas:
            For ipier = 0 To UBound(Av_Vertical, 2)
                ' A pier counts only if its field-7 list has an entry for this story, so piers
                ' that stop below it are left out.
                If Av_Vertical(1, ipier) = WallName Then
                    ColRows = Split(Av_Vertical(7, ipier), ",")
                    If Entrepiso_counter <= UBound(ColRows) Then
                        If Not ColumnRows.Contains(ipier) Then ColumnRows.Add(ipier)
                    End If
                End If
            Next

            ' A single pier is sent to the single-element command; with no piers at all the
            ' routine carries on.
            If ColumnRows.Count = 1 Then
                MsgBox("Este muro está compuesto por un solo elemento, use el comando 'Ver superficie de interacción' en su lugar", vbExclamation)
                Exit Sub
            End If

            ' For the row just above the last one, the start X is taken from cell 1 of the last
            ' grid row instead of the span table.
            If Cellindex = FormularioPpal.ColGeomDG.RowCount - 2 And Location = 0 Then CoordX = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value + 0.15

            Dim contador0 As Integer = 0
            ReDim COORD(0, 0)
            ReDim wirecoordinate(1, 0)
            ReDim Repetitions(7)
            ReDim Xcftooloth(4)
            Dim Wjj As Double = 0
            Space = 0
            wire = 0
            available = 0
            AuxV = 0
            Theta = 0
            Dim distsR1 As String = Nothing
            Dim distsR2 As String = Nothing
            Dim ColRCW As String = Nothing
            Dim ReinFyFuncR1 As String = Nothing
            Dim ColFyFuncR2 As String = Nothing
            ' Flat list of x,y values for the merged outline, read in pairs when CoordenadasDG is
            ' filled.
            LayersWireLocations = MergeWalls(Entrepiso_counter, WallName)
            ReDim infodiagrama(10)
            ' Each slot is a section typology index, and 99 marks a typology with no confinement
            ' entry; rebar of such typologies is skipped when the bar grid is filled.
            Dim ConfinedAs(999) As Double
            For k = 0 To UBound(ConfinedAs)
                ConfinedAs(k) = 99
            Next
            For Each n In ColumnRows
                ColReinf = Split(Av_Vertical(19, n), ",")
                ColRowThetVW = Split(Av_Vertical(20, n), ",")
                ' Fields 19 and 20 give this pier's x and y offset inside the merged section. They
                ' shift its mesh wires and later weight its diagram values against the combined
                ' centroid.
                AuxV = ColReinf(Entrepiso_counter)
                Theta = ColRowThetVW(Entrepiso_counter)
                ' The first pier seeds the six point lists; every later pier is added onto them
                ' point by point.
                If n = ColumnRows(0) Then
                    ' Location selects a block of seven fields: 40–45 for Location 0 and 47–52 for
                    ' Location 1. Each field holds one "_"-separated entry per story, and each
                    ' entry is a comma list of point values.
                    ColRow = Split(Av_Vertical(40 + 7 * Location, n), "_")
                    CoordY = Split(ColRow(Entrepiso_counter), ",")
                    ColRow = Split(Av_Vertical(44 + 7 * Location, n), "_")
                    CoordZ = Split(ColRow(Entrepiso_counter), ",")
                    ColRow = Split(Av_Vertical(45 + 7 * Location, n), "_")
                    CoordXs = Split(ColRow(Entrepiso_counter), ",")
                    ColRow = Split(Av_Vertical(41 + 7 * Location, n), "_")
                    DiagramSecondPointX = Split(ColRow(Entrepiso_counter), ",")
                    ColRow = Split(Av_Vertical(42 + 7 * Location, n), "_")
                    DiagramSecondPointY = Split(ColRow(Entrepiso_counter), ",")
                    ColRow = Split(Av_Vertical(43 + 7 * Location, n), "_")
                    DiagramSecondPointLocation = Split(ColRow(Entrepiso_counter), ",")

                    ' One COORD row per pier and one column per point, so the field-40 values of
                    ' each pier stay separate for the centroid shift at the end.
                    ReDim COORD(ColumnRows.Count - 1, UBound(CoordY))
                    ReDim wirecoordinate(ColumnRows.Count - 1, 1)

                    For ll = 0 To UBound(CoordY)
                        If CoordY(ll) = "" Then
                            COORD(contador0, ll) = 0
                        Else
                            COORD(contador0, ll) = CoordY(ll)
                        End If
                    Next
                    wirecoordinate(contador0, 0) = AuxV
                    wirecoordinate(contador0, 1) = Theta
                    contador0 += 1


                Else
                    ColRow = Split(Av_Vertical(40 + 7 * Location, n), "_")
                    CoordZC = Split(ColRow(Entrepiso_counter), ",")

                    ' The running totals treat empty entries as zero, so after the last pier each
                    ' list holds the sum over all piers for every point.
                    For ll = 0 To UBound(CoordY)
                        If CoordY(ll) = "" Then CoordY(ll) = 0
                        CoordY(ll) = CDbl(CoordY(ll)) + CDbl(CoordZC(ll))
                    Next

                    ' The pier's own field-40 values are kept in its COORD row before the running
                    ' totals absorb it.
                    For ll = 0 To UBound(CoordZC)
                        If CoordZC(ll) = "" Then
                            COORD(contador0, ll) = 0
                        Else
                            COORD(contador0, ll) = CoordZC(ll)
                        End If
                    Next

                    wirecoordinate(contador0, 0) = AuxV
                    wirecoordinate(contador0, 1) = Theta
                    contador0 += 1


                    ColRow = Split(Av_Vertical(44 + 7 * Location, n), "_")
                    CoordZC = Split(ColRow(Entrepiso_counter), ",")


                    For ll = 0 To UBound(CoordZ)
                        If CoordZ(ll) = "" Then CoordZ(ll) = 0
                        CoordZ(ll) = CDbl(CoordZ(ll)) + CDbl(CoordZC(ll))
                    Next
                    ColRow = Split(Av_Vertical(45 + 7 * Location, n), "_")
                    CoordZC = Split(ColRow(Entrepiso_counter), ",")


                    For ll = 0 To UBound(CoordXs)
                        If CoordXs(ll) = "" Then CoordXs(ll) = 0
                        CoordXs(ll) = CDbl(CoordXs(ll)) + CDbl(CoordZC(ll))
                    Next
                    ColRow = Split(Av_Vertical(41 + 7 * Location, n), "_")
                    CoordZC = Split(ColRow(Entrepiso_counter), ",")


                    For ll = 0 To UBound(DiagramSecondPointX)
                        If DiagramSecondPointX(ll) = "" Then DiagramSecondPointX(ll) = 0
                        DiagramSecondPointX(ll) = CDbl(DiagramSecondPointX(ll)) + CDbl(CoordZC(ll))
                    Next
                    ColRow = Split(Av_Vertical(42 + 7 * Location, n), "_")
                    CoordZC = Split(ColRow(Entrepiso_counter), ",")


                    For ll = 0 To UBound(DiagramSecondPointY)
                        If DiagramSecondPointY(ll) = "" Then DiagramSecondPointY(ll) = 0
                        DiagramSecondPointY(ll) = CDbl(DiagramSecondPointY(ll)) + CDbl(CoordZC(ll))
                    Next
                    ColRow = Split(Av_Vertical(43 + 7 * Location, n), "_")
                    CoordZC = Split(ColRow(Entrepiso_counter), ",")


                    For ll = 0 To UBound(DiagramSecondPointLocation)
                        If DiagramSecondPointLocation(ll) = "" Then DiagramSecondPointLocation(ll) = 0
                        DiagramSecondPointLocation(ll) = CDbl(DiagramSecondPointLocation(ll)) + CDbl(CoordZC(ll))
                    Next
                End If
                ' The story's section name is replaced by its position in the "-" list of field 9.
                ' That position then selects the matching entry of fields 13, 14, 16, 17 and 18.
                ' If the name is not found, the name itself is kept.
                ColSection = Split(Av_Vertical(8, n), ",")
                ColumnReinf = ColSection(Entrepiso_counter)
                ColSection = Split(Av_Vertical(9, n), "-")
                For indx = 0 To UBound(ColSection)
                    If ColumnReinf = ColSection(indx) Then
                        ColumnReinf = indx
                        Exit For
                    End If
                Next
                Distancesl = Split(Av_Vertical(21, n), ",")
                wirediameter0 = Split(Av_Vertical(14, n), "-")
                ' Two section dimensions separated by "x"; they are divided by 100 wherever they
                ' enter lengths.
                wirediameter0 = Split(wirediameter0(ColumnReinf), "x")
                RCw = Split(Av_Vertical(33, n), ",")
                WallSegmentedDistances = Split(Av_Vertical(16, n), "-")
                WallSegmentedDistances = Split(WallSegmentedDistances(ColumnReinf), ",")
                WallLayers = Split(Av_Vertical(13, n), "-")
                WallLayers = Split(WallLayers(ColumnReinf), "_")
                ColReinfV = Split(Av_Vertical(17, n), "-")
                ColReinfV = Split(ColReinfV(ColumnReinf), ",")
                ColConnectors = Split(Av_Vertical(18, n), "-")
                ColConnectors = Split(ColConnectors(ColumnReinf), ",")
                c = 0
                Do While c <= UBound(WallSegmentedDistances)
                    ' Lists from all piers are concatenated into single strings, with each entry
                    ' followed by its separator. The last separator is trimmed after the loop.
                    If Not WallSegmentedDistances(c) = "" Then distsR2 += WallSegmentedDistances(c) + ","
                    c = c + 1
                Loop
                c = 0
                Do While c <= UBound(WallLayers)
                    If Not WallLayers(c) = "" Then distsR1 += WallLayers(c) + "_"
                    c = c + 1
                Loop
                c = 0
                Do While c <= UBound(ColReinfV)
                    If Not ColReinfV(c) = "" Then ReinFyFuncR1 += ColReinfV(c) + ","
                    c = c + 1
                Loop
                c = 0
                Do While c <= UBound(ColConnectors)
                    If Not ColConnectors(c) = "" Then ColFyFuncR2 += ColConnectors(c) + ","
                    c = c + 1
                Loop
                ' Field 33 is read in groups of seven: count, Settings.DG row, length, start, two
                ' "90" flags, and typology index. At least seven entries are needed for one group.
                If UBound(RCw) > 5 Then
                    For x = 0 To UBound(RCw) Step 7
                        ' Each "90" flag shortens the usable length by cell 5 of that Settings.DG
                        ' row.
                        If RCw(x + 4) = "90" Then segw = Settings.DG.Rows(RCw(x + 1)).Cells(5).Value Else segw = 0
                        If RCw(x + 5) = "90" Then moment = Settings.DG.Rows(RCw(x + 1)).Cells(5).Value Else moment = 0
                        ' Example: start 2.0, length 0.6 and one flag with a 0.1 deduction give
                        ' the range 2.0 to 2.5. A CoordX of 2.15 falls inside, so the typology
                        ' gets that row and Wjj grows by cell 2 times the count.
                        If CoordX >= RCw(x + 3) And CoordX <= CDbl(RCw(x + 3)) + CDbl(RCw(x + 2)) - segw - moment Then
                            ConfinedAs(RCw(x + 6)) = RCw(x + 1)
                            Wjj = Settings.DG.Rows(RCw(x + 1)).Cells(2).Value * RCw(x) + Wjj
                        End If
                    Next
                End If

                SectionList = Split(Av_Vertical(8, n), ",")
                DiameterList = Split(Av_Vertical(9, n), "-")
                ColumnRows2 = Split(Av_Vertical(13, n), "-")
                Space = 0
                For indx = 0 To UBound(CoordenadasDeEntrePisos)
                    ' The span containing CoordX, with 0.1 tolerance on each side, picks which
                    ' field-21 entry describes the mesh for this pier.
                    If CoordenadasDeEntrePisos(indx, 0) - 0.1 < Round(CoordX, 3) And CoordenadasDeEntrePisos(indx, 3) + 0.1 > Round(CoordX, 3) Then
                        ColRowIndexes = Split(Distancesl(indx), "_")
                        wire = wirediameter0(0) / 100
                        available = wirediameter0(1) / 100
                        ' A mesh entry needs exactly three "_" parts: the layer count, an unused
                        ' middle part, and the Mallas column index.
                        If Not ColRowIndexes(0) = "" And UBound(ColRowIndexes) = 2 Then
                            ColumnRows2 = Split(Av_Vertical(13, n), "-")
                            ColumnRows2 = Split(ColumnRows2(ColumnReinf), "_")
                            segw = 0
                            moment = 0
                            s2 = 0
                            r1 = 0
                            If Not indx > UBound(Distancesl) Then
                                ' Adds up the x extents (parts 0 and 2) and y extents (parts 3 and
                                ' 5) of each zone outline. Because a sum of absolute values is
                                ' never below its largest term, s2 and r1 end up as those sums.
                                For sec2 = 0 To UBound(ColumnRows2)
                                    ColRow = Split(ColumnRows2(sec2), ",")
                                    If ColRow(0) = "" Then Exit For
                                    segw = segw + Abs(ColRow(2) - ColRow(0))  'Hallar las separaciones
                                    moment = moment + Abs(ColRow(5) - ColRow(3))  'Hallar las separaciones
                                    If Abs(ColRow(2) - ColRow(0)) > s2 Then s2 = Abs(ColRow(2) - ColRow(0))
                                    If Abs(ColRow(5) - ColRow(3)) > r1 Then r1 = Abs(ColRow(5) - ColRow(3))
                                Next
                                If moment > r1 Then r1 = moment
                                If segw > s2 Then s2 = segw
                                ' The mesh runs along the larger dimension. Its free length is
                                ' that dimension minus two covers and the zone extents along it,
                                ' minus another 0.2 when any zone exists.
                                If CDbl(wirediameter0(0)) > CDbl(wirediameter0(1)) Then
                                    linespacingR1 = wirediameter0(0) / 100 - (Settings.RecubrimientoMurosTXT.Value * 2) - s2
                                    If s2 > 0 Then linespacingR1 = linespacingR1 - 0.2 'respetar recubrimientos
                                Else
                                    linespacingR1 = wirediameter0(1) / 100 - (Settings.RecubrimientoMurosTXT.Value * 2) - r1
                                    If r1 > 0 Then linespacingR1 = linespacingR1 - 0.2 'respetar recubrimientos
                                End If

                                Space = 0
                                ' A layer count of 2 places a wire near each face; any other value
                                ' places a single wire on the pier axis.
                                check3 = ColRowIndexes(0)
                                WireFinal = Round(Mallas(1, ColRowIndexes(2)) / 10, 2)
                                Spacing = Mallas(3, ColRowIndexes(2))

                                ' Example: a free length of 1.30 and a spacing of 0.15 give 1.25 /
                                ' 0.15 + 1 - 0.5 = 8.83, which rounds to 9 wires. Free lengths
                                ' under 0.35 get no mesh.
                                If linespacingR1 >= 0.35 Then
                                    Space = (((linespacingR1 - 0.05) / Mallas(3, ColRowIndexes(2))) + 1) - 0.5
                                    Space = Round(Space, 0)
                                End If
                                Interaction_diagram_code.Mander(13) = Settings.FyWire.Value
                                ' The second value is the first scaled by the fixed ratio 540/490.
                                Interaction_diagram_code.Mander(14) = Interaction_diagram_code.Mander(13) * 540 / 490
                            End If
                        End If
                        If Space > 1 Then
                            ' r is the equal margin left at both ends. With 9 wires at 0.15 over
                            ' 1.30 it is (1.30 - 1.2) / 2 = 0.05, so the wires run from -0.60 to
                            ' 0.60 about the pier offset.
                            r = (linespacingR1 - ((Space - 1) * Spacing)) / 2
                            For rr = 1 To Space
                                I_DIAG.RDataGrid.Rows.Add()
                                If check3 = 2 Then I_DIAG.RDataGrid.Rows.Add()
                                ' The dimension/200 terms cancel, so every position is measured
                                ' from the pier centre plus its AuxV/Theta offset. Each wire adds
                                ' an x, y, diameter triple.
                                If CDbl(wirediameter0(0)) > CDbl(wirediameter0(1)) Then
                                    If check3 = 2 Then
                                        ColRCW += (wirediameter0(0) / 200) - (linespacingR1 / 2) + r + ((rr - 1) * Spacing) + AuxV - (wirediameter0(0) / 200) & ","
                                        ' For two layers, the faces sit at half the thickness
                                        ' minus cover minus half the wire diameter, on each side
                                        ' of Theta.
                                        ColRCW += wirediameter0(1) / 100 - Settings.RecubrimientoMurosTXT.Value - (WireFinal / 200) + Theta - (wirediameter0(1) / 200) & ","
                                        ColRCW += WireFinal & ","
                                        ColRCW += (wirediameter0(0) / 200) - (linespacingR1 / 2) + r + ((rr - 1) * Spacing) + AuxV - (wirediameter0(0) / 200) & ","

                                        ColRCW += Settings.RecubrimientoMurosTXT.Value + (WireFinal / 200) + Theta - (wirediameter0(1) / 200) & ","
                                        ColRCW += WireFinal & ","
                                    Else
                                        ColRCW += (wirediameter0(0) / 200) - (linespacingR1 / 2) + r + ((rr - 1) * Spacing) + AuxV - (wirediameter0(0) / 200) & ","
                                        ' For a single layer, the wire lies on Theta itself.
                                        ColRCW += (wirediameter0(1) / 200) + Theta - (wirediameter0(1) / 200) & ","
                                        ColRCW += WireFinal & ","
                                    End If
                                Else
                                    If check3 = 2 Then
                                        ColRCW += Settings.RecubrimientoMurosTXT.Value + (WireFinal / 200) + AuxV - (wirediameter0(0) / 200) & ","
                                        ColRCW += (wirediameter0(1) / 200) - (linespacingR1 / 2) + r + ((rr - 1) * Spacing) + Theta - (wirediameter0(1) / 200) & ","
                                        ColRCW += WireFinal & ","

                                        ColRCW += (wirediameter0(0) / 100) - Settings.RecubrimientoMurosTXT.Value - (WireFinal / 200) + AuxV - (wirediameter0(0) / 200) & ","
                                        ColRCW += (wirediameter0(1) / 200) - (linespacingR1 / 2) + r + ((rr - 1) * Spacing) + Theta - (wirediameter0(1) / 200) & ","
                                        ColRCW += WireFinal & ","
                                    Else
                                        ColRCW += (wirediameter0(0) / 200) + AuxV - (wirediameter0(0) / 200) & ","
                                        ColRCW += (wirediameter0(1) / 200) - (linespacingR1 / 2) + r + ((rr - 1) * Spacing) + Theta - (wirediameter0(1) / 200) & ","
                                        ColRCW += WireFinal & ","
                                    End If
                                End If
                            Next
                        End If
                        ' Only the first span matching CoordX is used for each pier.
                        Exit For
                    End If
                Next
            Next

            ' Comparing a string with Nothing also matches an empty string, so unset lists are
            ' left alone and filled ones lose their trailing separator.
            If Not distsR1 = Nothing Then distsR1 = distsR1.Remove(distsR1.Length - 1)
            If Not ReinFyFuncR1 = Nothing Then ReinFyFuncR1 = ReinFyFuncR1.Remove(ReinFyFuncR1.Length - 1)
            If Not ColFyFuncR2 = Nothing Then ColFyFuncR2 = ColFyFuncR2.Remove(ColFyFuncR2.Length - 1)
            If Not distsR2 = Nothing Then distsR2 = distsR2.Remove(distsR2.Length - 1) 'Eliminar la última coma
            If Not ColRCW = Nothing Then ColRCW = ColRCW.Remove(ColRCW.Length - 1) 'Eliminar la última coma
            ' Zone outlines split on "_" into comma x,y lists. Rebar and connectors come in groups
            ' of four values, field-16 bars as x, y, typology triples, and mesh wires as x, y,
            ' diameter triples.
            SegmentedWallCoordi = Split(distsR1, "_")
            RebarCoordinates = Split(ReinFyFuncR1, ",")
            wirecoordinates = Split(ColFyFuncR2, ",")
            RCR1As = Split(distsR2, ",")
            BarDiameters = Split(ColRCW, ",")

            CoordenadasDI.FromColSection = False
            I_DIAG.Show()
            I_DIAG.RDataGrid.RowCount = 0
            I_DIAG.MSpeed.Checked = True
            ' Slot 1 takes the section height from cell 2 of the chosen row, and slot 2 takes the
            ' steel yield value.
            infodiagrama(1) = CDbl(FormularioPpal.ColGeomDG.Rows(Cellindex).Cells(2).Value) 'Section Height
            infodiagrama(2) = CDbl(Settings.FyTB.Value)  'Steel Fy
            ' The yield value is raised by 25% only when both the Settings option and the
            ' PlasticSh flag are set.
            If Settings.CB_DES.Checked And Interaction_diagram_code.PlasticSh = True Then infodiagrama(2) = CDbl(Settings.FyTB.Value) * 1.25
            ' An unset string splits into a one-element empty array, so this test catches a wall
            ' with neither bars nor mesh.
            If UBound(RCR1As) = 0 And RCR1As(0) = Nothing And UBound(BarDiameters) = 0 Then
                MsgBox("Esta sección no tiene refuerzo especificado. La ubicación de los refuerzos y ganchos debe definirse en el editor de secciones", vbExclamation)
                Exit Sub
            End If

            contador0 = 0
            ' One grid row is reserved per value, not per triple, and contador0 advances on every
            ' triple, so bars without confinement leave an empty row in place.
            If UBound(RCR1As) > 0 Then 'Aggregate all rebar coords:
                I_DIAG.RDataGrid.RowCount = UBound(RCR1As) + 1
                For x = 0 To UBound(RCR1As) Step 3
                    If Not ConfinedAs(RCR1As(x + 2)) = 99 Then
                        I_DIAG.RDataGrid.Rows(contador0).Cells(0).Value = RCR1As(x)
                        I_DIAG.RDataGrid.Rows(contador0).Cells(1).Value = RCR1As(x + 1)
                        If RCR1As(x + 2) > UBound(ConfinedAs) Then
                            MsgBox("El alzado no es consistente con la sección. La tipología " & RCR1As(x + 2) & " no existe en la sección", vbCritical)
                            Exit Sub
                        End If
                        ' The bar area comes from cell 2 of the Settings.DG row assigned to its
                        ' typology.
                        I_DIAG.RDataGrid.Rows(contador0).Cells(2).Value = Settings.DG.Rows(ConfinedAs(RCR1As(x + 2))).Cells(2).Value
                    End If
                    contador0 += 1
                Next

            End If


            Dim testColl As ArrayList = New ArrayList
            Dim keys As ArrayList = New ArrayList

            For j = 0 To I_DIAG.RDataGrid.RowCount - 1
                For k = 0 To I_DIAG.RDataGrid.RowCount - 1
                    If k <> j Then
                        ' Two bars overlap when their centres are closer than 0.9 times the radius
                        ' of one bar holding both areas (cm² turned to m²). Example: two 2.84 cm²
                        ' bars give a combined 5.68e-4 m², a diameter of 0.0269 and a limit of
                        ' about 0.0121 m.
                        If ((I_DIAG.RDataGrid.Rows(j).Cells(0).Value - I_DIAG.RDataGrid.Rows(k).Cells(0).Value) ^ 2 + (I_DIAG.RDataGrid.Rows(j).Cells(1).Value - I_DIAG.RDataGrid.Rows(k).Cells(1).Value) ^ 2) ^ 0.5 < (((4 * ((I_DIAG.RDataGrid.Rows(j).Cells(2).Value / 10000) + (I_DIAG.RDataGrid.Rows(k).Cells(2).Value / 10000)) / 3.141592653589793) ^ 0.5) / 2) * 0.9 Then
                            ' The first bar of an overlapping pair becomes a key and is never
                            ' marked, so exactly one bar of each pair survives.
                            If Not testColl.Contains(k) And Not keys.Contains(k) Then testColl.Add(k)
                            If Not keys.Contains(j) Then keys.Add(j)
                        End If
                    End If
                Next
            Next

            For Each it In testColl
                ' Clearing the x cell of each marked row removes that bar's position.
                I_DIAG.RDataGrid.Rows(it).Cells(0).Value = vbNullString
            Next

            ' Mesh wires are appended after the field-16 bars as x, y, area rows.
            If UBound(BarDiameters) > 2 Then
                For x = 0 To UBound(BarDiameters) Step 3
                    I_DIAG.RDataGrid.Rows.Add()
                    I_DIAG.RDataGrid.Rows(contador0).Cells(0).Value = BarDiameters(x)
                    I_DIAG.RDataGrid.Rows(contador0).Cells(1).Value = BarDiameters(x + 1)
                    ' The area is π/4·d² rounded to two places; for example, a diameter of 0.8
                    ' gives 0.5027, which rounds to 0.50.
                    I_DIAG.RDataGrid.Rows(contador0).Cells(2).Value = Round(PI / 4 * (Round(CDbl(BarDiameters(x + 2)), 3) ^ 2), 2)
                    contador0 += 1
                Next
            End If

            I_DIAG.DiagramaAutomatico()
            ' Index 1 of the result gates the confined-zone rows below, and indices 2 and 3 are
            ' Settings.DG rows whose cell 2 values are copied into each zone.
            Xcftooloth = GetWallConfineAs(CoordX, 1)
            Dim LimTransv1(1) As Double
            Dim LimTransv2(1) As Double
            contador0 = 0
            CoordenadasDI.CoordenadasDG.RowCount = (UBound(LayersWireLocations) + 1) / 2
            ' Fewer than six values means fewer than three outline points, so the user is sent to
            ' the section editor instead.
            If UBound(LayersWireLocations) < 5 Then
                MsgBox("La sección no se ha definido. Las secciones personalizadas deben construirse en el editor de secciones", vbExclamation + vbOKOnly, "Sección sin definir")
                SeccionElementoVertical.Show()
                Exit Sub
            End If
            For i = 0 To UBound(LayersWireLocations) - 1 Step 2
                ' Each row holds a 1-based point number and one x,y pair.
                CoordenadasDI.CoordenadasDG.Rows(contador0).Cells(0).Value = contador0 + 1
                CoordenadasDI.CoordenadasDG.Rows(contador0).Cells(1).Value = LayersWireLocations(i)
                CoordenadasDI.CoordenadasDG.Rows(contador0).Cells(2).Value = LayersWireLocations(i + 1)
                contador0 = contador0 + 1
            Next
            ' Runs the form's accept handler directly, so the outline is applied before zone data
            ' and centroids are read.
            CoordenadasDI.Aceptar_Click(Nothing, EventArgs.Empty)

            If Not SegmentedWallCoordi(0) = "" Then
                For j = 0 To UBound(SegmentedWallCoordi)
                    Dim strarray As String() = Split(SegmentedWallCoordi(j), ",")
                    ReDim LimTransv1(1)
                    ReDim LimTransv2(1)
                    LimTransv1(0) = 999
                    LimTransv1(1) = -999
                    LimTransv2(0) = 999
                    LimTransv2(1) = -999
                    inrebar = 0
                    inconnector = 0
                    ' Each outline's bounding box starts from the 999/-999 sentinels and is
                    ' tightened over its x,y pairs.
                    For k = 0 To UBound(strarray) Step 2
                        If strarray(k) < LimTransv1(0) Then LimTransv1(0) = strarray(k)
                        If strarray(k + 1) < LimTransv2(0) Then LimTransv2(0) = strarray(k + 1)
                        If strarray(k) > LimTransv1(1) Then LimTransv1(1) = strarray(k)
                        If strarray(k + 1) > LimTransv2(1) Then LimTransv2(1) = strarray(k + 1)
                    Next
                    If Not RebarCoordinates(0) = Nothing Then
                        For ri = 0 To UBound(RebarCoordinates) Step 4
                            ' A rebar or connector counts for a zone when the midpoint of its two
                            ' end points lies strictly inside the box.
                            If ((CDbl(RebarCoordinates(ri)) + CDbl(RebarCoordinates(ri + 2))) / 2 > LimTransv1(0)) And ((CDbl(RebarCoordinates(ri)) + CDbl(RebarCoordinates(ri + 2))) / 2 < LimTransv1(1)) Then
                                If ((CDbl(RebarCoordinates(ri + 1)) + CDbl(RebarCoordinates(ri + 3))) / 2 > LimTransv2(0)) And ((CDbl(RebarCoordinates(ri + 1)) + CDbl(RebarCoordinates(ri + 3))) / 2 < LimTransv2(1)) Then
                                    inrebar = inrebar + 1
                                End If
                            End If
                        Next
                    End If
                    If Not wirecoordinates(0) = Nothing Then
                        For wi = 0 To UBound(wirecoordinates) Step 4
                            If ((CDbl(wirecoordinates(wi)) + CDbl(wirecoordinates(wi + 2))) / 2 > LimTransv1(0)) And ((CDbl(wirecoordinates(wi)) + CDbl(wirecoordinates(wi + 2))) / 2 < LimTransv1(1)) Then
                                If ((CDbl(wirecoordinates(wi + 1)) + CDbl(wirecoordinates(wi + 3))) / 2 > LimTransv2(0)) And ((CDbl(wirecoordinates(wi + 1)) + CDbl(wirecoordinates(wi + 3))) / 2 < LimTransv2(1)) Then
                                    inconnector = inconnector + 1
                                End If
                            End If
                        Next
                    End If
                    Interaction_diagram_code.Centroide2(1)
                    ' Zone rows are written only when index 1 of the confinement result is below
                    ' 10.
                    If Xcftooloth(1) < 10 Then
                        Interaction_diagram_code.ZonasConfinadas(j, 0) = "Zona " & (j + 1)
                        Interaction_diagram_code.ZonasConfinadas(j, 1) = True
                        ' Box sizes are padded by 0.04. An outline from (0,0) to (0.4,0.2) gives
                        ' 0.44 by 0.24, centred at (0.2, 0.1).
                        Interaction_diagram_code.ZonasConfinadas(j, 2) = LimTransv1(1) - LimTransv1(0) + 0.04
                        Interaction_diagram_code.ZonasConfinadas(j, 3) = LimTransv2(1) - LimTransv2(0) + 0.04
                        Interaction_diagram_code.ZonasConfinadas(j, 4) = Xcftooloth(1)
                        Interaction_diagram_code.ZonasConfinadas(j, 5) = inrebar
                        Interaction_diagram_code.ZonasConfinadas(j, 6) = inconnector
                        Interaction_diagram_code.ZonasConfinadas(j, 7) = Settings.DG.Rows(Xcftooloth(2)).Cells(2).Value
                        Interaction_diagram_code.ZonasConfinadas(j, 8) = Settings.DG.Rows(Xcftooloth(3)).Cells(2).Value
                        ' Wjj summed over every pier is divided by the gross area times 1e6, then
                        ' rounded and nudged up by 0.0001. For example, 1200 over an area of 0.5
                        ' gives 0.0024 + 0.0001 = 0.0025; every zone gets the same value.
                        Interaction_diagram_code.ZonasConfinadas(j, 10) = Round(Wjj / (Interaction_diagram_code.Atotal * 1000000), 4) + 0.0001
                        Interaction_diagram_code.ZonasConfinadas(j, 11) = False
                        ' The drawn-zone table is offset by one row, so zone j is drawn from row
                        ' j+1.
                        Interaction_diagram_code.ZC_Drawn(j + 1, 0) = Interaction_diagram_code.ZonasConfinadas(j, 0)
                        Interaction_diagram_code.ZC_Drawn(j + 1, 1) = Interaction_diagram_code.ZonasConfinadas(j, 1)
                        Interaction_diagram_code.ZC_Drawn(j + 1, 2) = (LimTransv1(1) + LimTransv1(0)) / 2
                        Interaction_diagram_code.ZC_Drawn(j + 1, 3) = (LimTransv2(1) + LimTransv2(0)) / 2
                        Interaction_diagram_code.ZC_Drawn(j + 1, 4) = Interaction_diagram_code.ZonasConfinadas(j, 2)
                        Interaction_diagram_code.ZC_Drawn(j + 1, 5) = Interaction_diagram_code.ZonasConfinadas(j, 3)
                    End If
                Next
            End If

            ' The material form's handlers are driven directly: load, steel curve, one confined
            ' curve per zone, then save and accept.
            DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
            DIMateriales.BuildSteelGraph()

            For i = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                ' Selecting each zone in the combo box is what tells BuildMander which zone to
                ' build.
                DIMateriales.ZonasConfinadasCB.SelectedIndex = i
                DIMateriales.BuildMander()
            Next
            DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
            DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)
            I_DIAG.Update_R_Click(Nothing, EventArgs.Empty) 'Graficar las curvas
            ' Rows are cleared before the summed points are written back.
            PuntosDiagrama.Points3DDG.RowCount = 1
            PuntosDiagrama.Points3DDG.Rows.Clear()
            If Not CoordY(0) = Nothing Then
                PuntosDiagrama.Points3DDG.RowCount = UBound(CoordY) + 1

                For p = 0 To UBound(CoordY)
                    Sec1 = 0
                    Sec2 = 0
                    ' Loops over piers, adding each pier's field-40 value times its offset from
                    ' the combined centroid. This moves every pier's contribution onto the merged
                    ' section's axes.
                    For k = 0 To UBound(wirecoordinate)
                        Sec1 += COORD(k, p) * (Interaction_diagram_code.Ycentroid - wirecoordinate(k, 1))
                        Sec2 += COORD(k, p) * (Interaction_diagram_code.Xcentroid - wirecoordinate(k, 0))
                    Next
                    PuntosDiagrama.Points3DDG.Rows(p).Cells(0).Value = CDbl(CoordZ(p)) + Sec1
                    PuntosDiagrama.Points3DDG.Rows(p).Cells(1).Value = CDbl(CoordXs(p)) + Sec2
                    ' The third column keeps the summed field-40 values unchanged.
                    PuntosDiagrama.Points3DDG.Rows(p).Cells(2).Value = CoordY(p)
                    PuntosDiagrama.Points3DDG.Rows(p).Cells(3).Value = DiagramSecondPointX(p)
                    PuntosDiagrama.Points3DDG.Rows(p).Cells(4).Value = DiagramSecondPointY(p)

                Next
            End If

            ' The full diagram is drawn, the 3D points are applied, and the undo position returns
            ' to zero for the new surface.
            I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)
            PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
            Interaction_diagram_code.CurrentUndoDI = 0

        Catch ex As Exception
            ' Any failure in the steps above ends here, resetting MMlocation and appending the
            ' exception text to the console.
            Interaction_diagram_code.MMlocation = 0
            MsgBox("Error al construir la sección, verifique el refuerzo.", vbExclamation)
            FormularioPpal.Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub

End Module
