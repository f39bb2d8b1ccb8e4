' Builds an interaction surface for a wall made of several vertical elements at one story, at the
' start or end of that story's height range. FullWallInteraction gathers every element of the wall
' from Av_Vertical, sums their per-point values and collects their bar, hoop and mesh geometry. It
' then fills the I_DIAG bar grid, the CoordenadasDI outline and the confinement-zone arrays, and
' rebuilds the DIMateriales materials. Finally it writes combined points, shifted to the common
' centroid, into PuntosDiagrama. The steps are a fixed sequence of form button handlers that share
' module-level state such as ZonasConfinadas, ZC_Drawn, Mander, Atotal and the centroids.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports draraTro.Interaction_diagram_code
Imports DraftingDemo
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Geometry.Curve
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Windows
Imports System.Math
Partial Module ColumnsModule
    ''' <summary>
    ''' Cellindex is a row of ColGeomDG and must be odd. Location 0 picks the lower end of the story
    ''' range and data fields 40–45; any other value picks the upper end and fields 47–52. Any
    ''' exception inside the Try ends in a message and a console log instead of propagating.
    ''' </summary>
    Sub FullWallInteraction(ByVal Cellindex As Integer, ByVal Location As Integer)
        Dim Midpoint As Double
        ' Maps the odd grid row to a story index counted from the bottom of the grid. For example,
        ' with 11 rows, Cellindex 3 gives -1.5 + 5 - 0.5 = 3, and Cellindex 9 gives 0. The row
        ' just above the last one always maps to 0.
        Dim jstory As Double = ((-Cellindex / 2) + (FormularioPpal.ColGeomDG.RowCount - 1) / 2) - 0.5
        Dim VerticalElementList As New ArrayList
        Dim ListOfIDs As String()
        ' The wall identifier is taken from the element at ColumnIndex, not from Cellindex. Every
        ' element sharing this identifier is gathered below.
        Dim WallId As String = Av_Vertical(1, ColumnIndex)
        ' Resets the reinforcement flag and clears the amplified-moment and combination lists so
        ' that results from a previous diagram do not mix with this one.
        SinRefuerzo = False
        PuntosDiagrama.Amplificado_M.Clear()
        PuntosDiagrama.CF_COMBO.Clear()
        Dim Jpoints As Integer
        Dim RebarY As String()
        Dim Rebar1 As String()
        Dim Rebar2 As String()
        Dim Sfibras1 As String()
        Dim FX As String()
        Dim FY As String()
        Dim AX As String()
        Dim AlpaPoints(,) As Double
        Dim ElementCentroids(,) As Double
        Dim c3 As Double
        Dim c4 As Double
        Dim SfibrasX As String()
        Dim MeshIDs As String()
        Dim MeshData As String()
        Dim len As Double
        Dim FiberNumber As Integer
        Dim ASrH As Double
        Dim dsh As Double
        Dim WallDims As String()
        Dim CentersX As String()
        Dim CentersY As String()
        Dim ListOfAcen As String()
        Dim PosSeccion As String
        Dim RebarsD As String()
        Dim BarsList As String()
        Dim HoopsList As String()
        Dim SbList As String()
        Dim HooksList As String()
        Dim StoryTypes As String()
        Dim TypeList As String()
        Dim HoopsData As String()
        Dim hoops As String()
        Dim Lbase As Double
        Dim lp2 As Double
        Dim lbase1 As Double
        Dim labase1 As Double
        Dim scX As Double
        Dim ZoneCoords As String()
        Dim Cumple As Integer
        Dim cumple2 As Integer
        ' An empty identifier means the selected element is not part of a wall, so nothing is
        ' built.
        If WallId = "" Then
            MsgBox("Este elemento no pertence a un muro", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            ' Even rows are rejected because only odd rows map to a story through jstory.
            If Cellindex Mod 2 = 0 Then
                MsgBox("No es posible construir la superficie de interacción aquí", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Finds the story range whose column 2 matches the grid row. The section is then cut
            ' 0.15 above the range start (Location 0) or 0.15 below its end. If no row matches,
            ' Midpoint stays 0.
            For It = 0 To UBound(CoordenadasDeEntrePisos, 1)

                If CoordenadasDeEntrePisos(It, 2) = Cellindex Then
                    If Location = 0 Then
                        Midpoint = CoordenadasDeEntrePisos(It, 0) + 0.15
                        Exit For
                    Else
                        Midpoint = CoordenadasDeEntrePisos(It, 3) - 0.15
                        Exit For
                    End If

                End If
            Next
            ' Keeps each element of the same wall whose field 7 list has an entry for jstory, so
            ' elements that stop below this story are left out. The Contains check prevents
            ' duplicates.
            For j = 0 To UBound(Av_Vertical, 2)

                If Av_Vertical(1, j) = WallId Then
                    ListOfIDs = Split(Av_Vertical(7, j), ",")
                    If jstory <= UBound(ListOfIDs, 1) Then
                        If Not VerticalElementList.Contains(j) Then
                            VerticalElementList.Add(j)
                        End If
                    End If
                End If
            Next

            ' A single element is rejected here because this routine exists to merge several
            ' elements. Zero matches are not stopped here.
            If VerticalElementList.Count = 1 Then
                MsgBox("Este muro está compuesto por un solo elemento, use el comando 'Ver superficie de interacción' en su lugar", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' For the bottom story at Location 0, the cut height comes from the last grid row's
            ' value converted by IDUnitsConv(0), plus the same 0.15 offset.
            If Cellindex = FormularioPpal.ColGeomDG.RowCount - 2 And Location = 0 Then
                Midpoint = (FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0)) + 0.15
            End If

            Jpoints = 0
            ' Placeholder sizes; the first element resizes both arrays once the point count is
            ' known.
            ReDim AlpaPoints(0, 0), ElementCentroids(1, 0)
            Dim Aflejes(7) As Object
            Dim ConfineSteel(4) As Double
            ' for each element of wallID find Rebar and Fiber geometry and 
            ' Find Common Centroid in section (Axisymmetric only)
            Dim Asw As Double = 0
            Dim numshear As Double = 0
            Dim dwall As Double = 0
            Dim tfwall As Double = 0
            Dim XD As Double = 0
            Dim YD As Double = 0
            Dim Lhx As Double
            Dim Lhy As Double
            Dim LBarr As String = Nothing
            Dim PBarr As String = Nothing
            Dim SfibrasY As String = Nothing
            Dim sbx As String = Nothing
            Dim LHooksX As String = Nothing
            ' FibraX holds the merged wall outline as alternating x,y values. It is read later to
            ' fill CoordenadasDG and must hold at least three points.
            Dim FibraX() As Double = MergeWalls(jstory, WallId)
            ' Eleven slots. Only indices 1 and 2 are written in this method.
            infodiagrama = New Object(2 + 3 + 5) {}
            ' Get grid info for the defined rebar layout
            Dim AfbArray() As Double = New Double(999) {}
            For j = 0 To UBound(AfbArray, 1)
                AfbArray(j) = 99
            Next
            ' Each element contributes its centroid (fields 19/20 at jstory), its per-point values
            ' and its reinforcement strings. The order of VerticalElementList sets the row order
            ' in AlpaPoints and ElementCentroids.
            For Each Elem In VerticalElementList
                CentersX = Split(Av_Vertical(19, Elem), ",")
                CentersY = Split(Av_Vertical(20, Elem), ",")
                XD = CentersX(jstory)
                YD = CentersY(jstory)
                ' The first element seeds the six running arrays from its own story entry. Each
                ' field is split per story by "_" and per point by ",". Its point count fixes the
                ' size of every later loop.
                If Elem = VerticalElementList(0) Then
                    SfibrasX = Split(Av_Vertical(40 + (7 * Location), Elem), "_")
                    RebarY = Split(SfibrasX(jstory), ",")
                    SfibrasX = Split(Av_Vertical(44 + (7 * Location), Elem), "_")
                    Rebar1 = Split(SfibrasX(jstory), ",")
                    SfibrasX = Split(Av_Vertical(45 + (7 * Location), Elem), "_")
                    Rebar2 = Split(SfibrasX(jstory), ",")
                    SfibrasX = Split(Av_Vertical(41 + (7 * Location), Elem), "_")
                    Sfibras1 = Split(SfibrasX(jstory), ",")
                    SfibrasX = Split(Av_Vertical(42 + (7 * Location), Elem), "_")
                    FX = Split(SfibrasX(jstory), ",")
                    SfibrasX = Split(Av_Vertical(43 + (7 * Location), Elem), "_")
                    FY = Split(SfibrasX(jstory), ",")
                    ' One AlpaPoints row per element holds that element's field-40 values per
                    ' point. This lets the final step shift moments from each element's centroid
                    ' to the common one.
                    ReDim AlpaPoints(VerticalElementList.Count - 1, UBound(RebarY, 1)), ElementCentroids(VerticalElementList.Count - 1, 1)
                    For j = 0 To UBound(RebarY, 1)
                        If RebarY(j) = "" Then
                            AlpaPoints(Jpoints, j) = 0
                        Else
                            AlpaPoints(Jpoints, j) = CDbl(RebarY(j))
                        End If

                    Next
                    ElementCentroids(Jpoints, 0) = XD
                    ElementCentroids(Jpoints, 1) = YD
                    Jpoints += 1
                Else

                    ' Later elements add their values point by point into the running arrays.
                    ' Blank entries count as 0, so RebarY ends as the sum of field 40 over all
                    ' elements.
                    SfibrasX = Split(Av_Vertical(40 + (7 * Location), Elem), "_")
                    AX = Split(SfibrasX(jstory), ",")
                    For j = 0 To UBound(RebarY, 1)
                        If RebarY(j) = "" Then
                            RebarY(j) = 0
                        End If
                        If Not AX(j) = "" Then
                            RebarY(j) += CDbl(AX(j))
                        End If
                    Next
                    ' Stores this element's own field-40 values unsummed, for the centroid
                    ' transfer at the end.
                    For j = 0 To UBound(AX, 1)
                        If AX(j) = "" Then
                            AlpaPoints(Jpoints, j) = 0
                        Else
                            AlpaPoints(Jpoints, j) = CDbl(AX(j))
                        End If
                    Next
                    ElementCentroids(Jpoints, 0) = XD
                    ElementCentroids(Jpoints, 1) = YD
                    Jpoints += 1
                    SfibrasX = Split(Av_Vertical(44 + (7 * Location), Elem), "_")
                    AX = Split(SfibrasX(jstory), ",")
                    For j = 0 To UBound(Rebar1, 1)
                        If Rebar1(j) = "" Then
                            Rebar1(j) = 0
                        End If
                        If Not AX(j) = "" Then Rebar1(j) += CDbl(AX(j))

                    Next
                    SfibrasX = Split(Av_Vertical(45 + (7 * Location), Elem), "_")
                    AX = Split(SfibrasX(jstory), ",")

                    For j = 0 To UBound(Rebar2, 1)
                        If Rebar2(j) = "" Then
                            Rebar2(j) = 0
                        End If
                        If Not AX(j) = "" Then Rebar2(j) += CDbl(AX(j))

                    Next

                    SfibrasX = Split(Av_Vertical(41 + (7 * Location), Elem), "_")
                    AX = Split(SfibrasX(jstory), ",")
                    For j = 0 To UBound(Sfibras1, 1)
                        If Sfibras1(j) = "" Then
                            Sfibras1(j) = 0
                        End If
                        If Not AX(j) = "" Then Sfibras1(j) += CDbl(AX(j))

                    Next
                    SfibrasX = Split(Av_Vertical(42 + (7 * Location), Elem), "_")
                    AX = Split(SfibrasX(jstory), ",")
                    For j = 0 To UBound(FX, 1)
                        If FX(j) = "" Then
                            FX(j) = 0
                        End If
                        If Not AX(j) = "" Then FX(j) += CDbl(AX(j))

                    Next
                    SfibrasX = Split(Av_Vertical(43 + (7 * Location), Elem), "_")
                    AX = Split(SfibrasX(jstory), ",")
                    For j = 0 To UBound(FY, 1)
                        If FY(j) = "" Then
                            FY(j) = 0
                        End If
                        If Not AX(j) = "" Then FY(j) += CDbl(AX(j))
                    Next

                End If


                ' Looks up the section type used at jstory (field 8) inside the element's type
                ' list (field 9). PosSeccion becomes its position, which indexes the
                ' dash-separated per-section lists below.
                ListOfAcen = Split(Av_Vertical(8, Elem), ",")
                PosSeccion = ListOfAcen(jstory)

                ListOfAcen = Split(Av_Vertical(9, Elem), "-")
                For j = 0 To UBound(ListOfAcen, 1)
                    If PosSeccion = ListOfAcen(j) Then
                        PosSeccion = j
                        Exit For
                    End If
                Next

                MeshIDs = Split(Av_Vertical(21, Elem), ",")
                ' Section dimensions are stored as "AxB". A is compared with B to decide which
                ' direction is the wall length, and both are divided by 100 when used as lengths.
                WallDims = Split(Av_Vertical(14, Elem), "-")
                WallDims = Split(WallDims(PosSeccion), "x")

                RebarsD = Split(Av_Vertical(33, Elem), ",")
                BarsList = Split(Av_Vertical(16, Elem), "-")
                BarsList = Split(BarsList(PosSeccion), ",")

                HoopsList = Split(Av_Vertical(13, Elem), "-")
                HoopsList = Split(HoopsList(PosSeccion), "_")

                SbList = Split(Av_Vertical(17, Elem), "-")
                SbList = Split(SbList(PosSeccion), ",")

                HooksList = Split(Av_Vertical(18, Elem), "-")
                HooksList = Split(HooksList(PosSeccion), ",")


                ' Bars, hoops, separate bars and hooks from all elements are appended into single
                ' strings with trailing separators. The separators are trimmed after the loop so
                ' that a later Split produces no empty last item.
                For j = 0 To UBound(BarsList, 1)
                    If Not BarsList(j) = "" Then
                        PBarr = PBarr & BarsList(j) & ","
                    End If
                Next

                For j = 0 To UBound(HoopsList, 1)
                    If Not HoopsList(j) = "" Then
                        LBarr = LBarr & HoopsList(j) & "_"
                    End If
                Next
                For j = 0 To UBound(SbList, 1)
                    If Not SbList(j) = "" Then
                        sbx = sbx & SbList(j) & ","
                    End If
                Next
                For j = 0 To UBound(HooksList, 1)
                    If Not HooksList(j) = "" Then
                        LHooksX = LHooksX & HooksList(j) & ","
                    End If
                Next
                ' RebarsD is read in groups of 7: count, Settings.DG row, length, start height,
                ' two hook flags and typology. At least one full group is needed before reading.
                If UBound(RebarsD, 1) > 5 Then
                    For j = 0 To UBound(RebarsD, 1) Step 7

                        ' A "90" flag means a 90° hook in that direction. Its length from
                        ' Settings.DG column 5 is taken off the bar's usable length.
                        If RebarsD(j + 4) = "90" Then
                            Lhx = CDbl(Settings.DG.Rows(RebarsD(j + 1)).Cells(5).Value())
                        Else
                            Lhx = 0
                        End If
                        If RebarsD(j + 5) = "90" Then
                            Lhy = CDbl(Settings.DG.Rows(RebarsD(j + 1)).Cells(5).Value())
                        Else
                            Lhy = 0
                        End If
                        ' A bar counts only if Midpoint lies between its start and start + length
                        ' - hooks. For example, start 0, length 3.5 and one hook of 0.3 cover
                        ' Midpoint values up to 3.2. Asw accumulates area (DG column 2) times
                        ' count.
                        If Midpoint >= RebarsD(j + 3) And Midpoint <= (CDbl(RebarsD(j + 3)) + CDbl(RebarsD(j + 2)) - Lhx - Lhy) Then
                            AfbArray(RebarsD(j + 6)) = RebarsD(j + 1)
                            Asw = Asw + ((Settings.DG.Rows(RebarsD(j + 1)).Cells(2).Value) * (RebarsD(j)))
                        End If
                    Next

                End If

                StoryTypes = Split(Av_Vertical(8, Elem), ",")
                TypeList = Split(Av_Vertical(9, Elem), "-")
                HoopsData = Split(Av_Vertical(13, Elem), "-")
                ' Reset per element, so a mesh found for a previous element is not placed again
                ' for this one.
                numshear = 0
                ' get hoops identifiers to assign diameter
                For k = 0 To UBound(CoordenadasDeEntrePisos, 1)
                    ' Finds the story whose range, widened by 0.1 at both ends, contains the
                    ' rounded cut height. Only the first such story is used, because of the Exit
                    ' For.
                    If CoordenadasDeEntrePisos(k, 0) - 0.1 < Round(Midpoint, 3) And CoordenadasDeEntrePisos(k, 3) + 0.1 > Round(Midpoint, 3) Then
                        MeshData = Split(MeshIDs(k), "_")
                        dwall = WallDims(0) / 100
                        tfwall = WallDims(1) / 100
                        ' A mesh entry must have exactly three "_" parts with a non-empty first
                        ' part. Part 0 is the number of layers and part 2 indexes the Mallas
                        ' table.
                        If Not MeshData(0) = "" And UBound(MeshData, 1) = 2 Then
                            HoopsData = Split(Av_Vertical(13, Elem), "-")
                            HoopsData = Split(HoopsData(PosSeccion), "_")
                            ' find length of wall without reinforcement
                            Lbase = 0
                            lp2 = 0
                            lbase1 = 0
                            labase1 = 0
                            If k <= UBound(MeshIDs, 1) Then

                                ' For each hoop record, sums and takes the maximum of |h2-h0| and
                                ' |h5-h3|. A blank record ends the scan.
                                For l = 0 To UBound(HoopsData, 1)
                                    hoops = Split(HoopsData(l), ",")
                                    If hoops(0) = "" Then
                                        Exit For
                                    End If
                                    Lbase = Lbase + (Abs(CDbl(hoops(2)) - CDbl(hoops(0))))
                                    lp2 = lp2 + Abs(CDbl(hoops(5)) - CDbl(hoops(3)))
                                    If Abs(CDbl(hoops(2)) - CDbl(hoops(0))) > lbase1 Then
                                        lbase1 = Abs(CDbl(hoops(2)) - CDbl(hoops(0)))
                                    End If
                                    If Abs(CDbl(hoops(5)) - CDbl(hoops(3))) > labase1 Then
                                        labase1 = Abs(CDbl(hoops(5)) - CDbl(hoops(3)))
                                    End If
                                Next
                                ' Each term is non-negative, so a sum is never below its maximum.
                                ' Both lbase1 and labase1 therefore end as the totals whenever
                                ' they are positive.
                                If lp2 > labase1 Then
                                    labase1 = lp2
                                End If
                                If Lbase > lbase1 Then
                                    lbase1 = Lbase
                                End If
                                ' compute effective length 
                                If CDbl(WallDims(0)) > CDbl(WallDims(1)) Then
                                    len = (WallDims(0) / 100) - (Settings.RecubrimientoMurosTXT.Value * 2) - lbase1
                                    If lbase1 > 0 Then
                                        len = len - 0.2
                                    End If
                                Else
                                    len = (WallDims(1) / 100) - (Settings.RecubrimientoMurosTXT.Value * 2) - labase1
                                    If labase1 > 0 Then
                                        len = len - 0.2
                                    End If
                                End If
                                numshear = 0
                                FiberNumber = MeshData(0)
                                ' ASrH is Mallas row 1 divided by 10 and rounded to 2 decimals.
                                ' dsh is the spacing from Mallas row 3.
                                ASrH = Round((Mallas(1, MeshData(2)) / 10), 2)
                                dsh = Mallas(3, MeshData(2))

                                ' Lengths below 0.35 get no mesh bars. Otherwise the count is
                                ' Round((len - 0.05)/dsh + 0.5); for len 1.94 and dsh 0.2 that is
                                ' Round(9.95) = 10.
                                If (len) >= 0.35 Then
                                    numshear = (((len - 0.05) / Mallas(3, MeshData(2))) + 1 - 0.5)

                                    numshear = Round(numshear, 0)
                                End If
                                Mander(13) = Settings.FyWire.Value
                                ' Sets Mander entry 14 to 540/490 of the wire yield value in entry
                                ' 13.
                                Mander(14) = Mander(13) * 540 / 490
                            End If
                        End If
                        If numshear > 1 Then
                            ' scX centres the bar row in the free length. With 10 bars at 0.2 over
                            ' 1.94 it is (1.94 - 1.8)/2 = 0.07 at each end.
                            scX = (len - ((numshear - 1) * dsh)) / 2

                            For cs As Double = 1 To numshear
                                I_DIAG.RDataGrid.Rows.Add()
                                If FiberNumber = 2 Then
                                    I_DIAG.RDataGrid.Rows.Add()
                                End If
                                ' Each bar adds an x,y,size triplet. The long-axis coordinate
                                ' reduces to centroid - len/2 + scX + (cs-1)·dsh. Two layers sit
                                ' at ±(half thickness - cover - ASrH/200) from the centroid; one
                                ' layer sits on the centroid line.
                                If CDbl(WallDims(0)) > CDbl(WallDims(1)) Then
                                    If FiberNumber = 2 Then
                                        SfibrasY = SfibrasY & ((WallDims(0) / 200) - (len / 2) + scX + ((cs - 1) * dsh) + XD - (WallDims(0) / 200)) & ","
                                        SfibrasY = SfibrasY & ((WallDims(1) / 100) - Settings.RecubrimientoMurosTXT.Value - (ASrH / 200) + YD - (WallDims(1) / 200)) & ","
                                        SfibrasY = SfibrasY & ASrH & ","
                                        ' SECOND FIBER
                                        SfibrasY = SfibrasY & ((WallDims(0) / 200) - (len / 2) + scX + ((cs - 1) * dsh) + XD - (WallDims(0) / 200)) & ","
                                        SfibrasY = SfibrasY & (Settings.RecubrimientoMurosTXT.Value + (ASrH / 200) + YD - (WallDims(1) / 200)) & ","
                                        SfibrasY = SfibrasY & ASrH & ","
                                    Else
                                        SfibrasY = SfibrasY & ((WallDims(0) / 200) - (len / 2) + scX + ((cs - 1) * dsh) + XD - (WallDims(0) / 200)) & ","
                                        SfibrasY = SfibrasY & ((WallDims(1) / 200) + YD - (WallDims(1) / 200)) & ","
                                        SfibrasY = SfibrasY & ASrH & ","
                                    End If

                                Else
                                    If FiberNumber = 2 Then
                                        ' reinforcement layer in x direction
                                        SfibrasY = SfibrasY & (Settings.RecubrimientoMurosTXT.Value + (ASrH / 200) + XD - (WallDims(0) / 200)) & ","
                                        SfibrasY = SfibrasY & ((WallDims(1) / 200) - (len / 2) + scX + ((cs - 1) * dsh) + YD - (WallDims(1) / 200)) & ","
                                        SfibrasY = SfibrasY & ASrH & ","
                                        SfibrasY = SfibrasY & ((WallDims(0) / 100) - Settings.RecubrimientoMurosTXT.Value - (ASrH / 200) + XD - (WallDims(0) / 200)) & ","
                                        SfibrasY = SfibrasY & ((WallDims(1) / 200) - (len / 2) + scX + ((cs - 1) * dsh) + YD - (WallDims(1) / 200)) & ","
                                        SfibrasY = SfibrasY & ASrH & ","
                                    Else
                                        SfibrasY = SfibrasY & ((WallDims(0) / 200) + XD - (WallDims(0) / 200)) & ","
                                        SfibrasY = SfibrasY & ((WallDims(1) / 200) - (len / 2) + scX + ((cs - 1) * dsh) + YD - (WallDims(1) / 200)) & ","
                                        SfibrasY = SfibrasY & ASrH & ","
                                    End If

                                End If

                            Next
                        End If
                        ' Ends the story search after the first matching range.
                        Exit For

                    End If
                Next

            Next

            ' Removes the trailing separator added by the accumulation loops.
            If Not LBarr = Nothing Then
                LBarr = LBarr.Remove(LBarr.Length - 1)
            End If
            If Not sbx = Nothing Then
                sbx = sbx.Remove(sbx.Length - 1)
            End If
            If Not LHooksX = Nothing Then
                LHooksX = LHooksX.Remove(LHooksX.Length - 1)
            End If
            If Not PBarr = Nothing Then
                PBarr = PBarr.Remove(PBarr.Length - 1)
            End If
            If Not SfibrasY = Nothing Then
                SfibrasY = SfibrasY.Remove(SfibrasY.Length - 1)
            End If

            ' Splitting an empty accumulator yields a single empty item. The checks below rely on
            ' this when they test item 0 and the upper bound.
            Dim TotalFibers() As String = Split(LBarr, "_")
            Dim FiberareaT() As String = Split(sbx, ",")
            Dim Fiberareay() As String = Split(LHooksX, ",")
            Dim FibrasT() As String = Split(PBarr, ",")
            Dim HoopFibers() As String = Split(SfibrasY, ",")
            CoordenadasDI.FromColSection = False
            I_DIAG.Show()
            ' Clears the bar grid, including rows added during mesh placement, before the real
            ' rows are written.
            I_DIAG.RDataGrid.RowCount = 0
            '' AGREGAR INFO DE DIAGRAMA -----------

            ' Sections with no reinforcement are skipped ------------------

            I_DIAG.MSpeed.Checked = True
            ' Slot 1 takes the grid row's column 2 value converted by IDUnitsConv(5). Slot 2 takes
            ' the steel yield value.
            infodiagrama(1) = CDbl(FormularioPpal.ColGeomDG.Rows(Cellindex).Cells(2).Value / IDUnitsConv(5))
            infodiagrama(2) = CDbl(Settings.FyTB.Value)
            ' When both the CB_DES option and PlasticSh are set, the yield value is raised by 25%.
            If Settings.CB_DES.Checked And PlasticSh = True Then
                infodiagrama(2) = CDbl(Settings.FyTB.Value) * 1.25
            End If
            ' Stops when there are neither longitudinal bars nor mesh bars.
            If UBound(FibrasT, 1) = 0 And FibrasT(0) = Nothing And UBound(HoopFibers, 1) = 0 Then
                MsgBox("Esta sección no tiene refuerzo especificado. La ubicación de los refuerzos y ganchos debe definirse en el editor de secciones", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim t As Integer = 0
            If UBound(FibrasT, 1) > 0 Then
                ' Define diagram's stirrup data (no seismic loop)
                I_DIAG.RDataGrid.RowCount = UBound(FibrasT, 1) + 1
                ' FibrasT is read as x, y, typology triplets. The area comes from the Settings.DG
                ' row recorded for the typology in AfbArray.
                For ii = 0 To UBound(FibrasT, 1) Step 3
                    ' A typology above 999 cannot index AfbArray, so the elevation and section
                    ' data are reported as inconsistent.
                    If FibrasT(ii + 2) > UBound(AfbArray, 1) Then
                        MsgBox("El alzado no es consistente con la sección. La tipología " & FibrasT(ii + 2) & " no existe en la sección", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    ' Typologies left at 99 had no bar at Midpoint. Their row is skipped, but t
                    ' still advances so that rows keep their positions.
                    If AfbArray(FibrasT(ii + 2)) = 99 Then
                        t += 1
                        Continue For
                    End If
                    I_DIAG.RDataGrid.Rows(t).Cells(0).Value = FibrasT(ii)
                    I_DIAG.RDataGrid.Rows(t).Cells(1).Value = FibrasT(ii + 1)
                    I_DIAG.RDataGrid.Rows(t).Cells(2).Value = Settings.DG.Rows(AfbArray(FibrasT(ii + 2))).Cells(2).Value
                    t += 1
                Next
            End If
            ' MARK REPEATED BARS. IF CONFINEMENT THEN LIST ONLY ONE.
            Dim BarstoRemove As New ArrayList
            Dim BarstoReview As New ArrayList
            For j = 0 To I_DIAG.RDataGrid.RowCount - 1

                For l = 0 To I_DIAG.RDataGrid.RowCount - 1

                    If Not l = j Then

                        ' Two bars overlap when their centres are closer than 0.9 × half the
                        ' diameter of a circle of their combined area (cm² converted to m²). For
                        ' two 5.07 cm² bars: sqrt(4·0.001014/π)/2·0.9 ≈ 0.0162, so centres nearer
                        ' than about 16 mm overlap. The bar met first as j is kept.
                        If (((I_DIAG.RDataGrid.Rows(j).Cells(0).Value - I_DIAG.RDataGrid.Rows(l).Cells(0).Value) ^ 2) + ((I_DIAG.RDataGrid.Rows(j).Cells(1).Value - I_DIAG.RDataGrid.Rows(l).Cells(1).Value) ^ 2)) ^ (1 / 2) < ((4 * ((I_DIAG.RDataGrid.Rows(j).Cells(2).Value / 10000) + (I_DIAG.RDataGrid.Rows(l).Cells(2).Value / 10000)) / Math.PI) ^ (1 / 2)) / 2 * 0.9 Then
                            If Not BarstoRemove.Contains(l) And Not BarstoReview.Contains(l) Then
                                BarstoRemove.Add(l)
                            End If
                            If Not BarstoReview.Contains(j) Then
                                BarstoReview.Add(j)
                            End If
                        End If

                    End If

                Next

            Next

            ' Marks overlapping duplicates by blanking their x cell instead of deleting rows, so
            ' that row indices stay unchanged.
            For Each Fiber In BarstoRemove
                I_DIAG.RDataGrid.Rows(Fiber).Cells(0).Value = Nothing
            Next
            ' Mesh bars are appended as x, y, size triplets after the longitudinal rows. The
            ' condition needs at least two triplets.
            If UBound(HoopFibers, 1) > 2 Then
                ' Define diagram's seismic stirrup data (seismic loop)
                For ii = 0 To UBound(HoopFibers, 1) Step 3
                    I_DIAG.RDataGrid.Rows.Add()
                    I_DIAG.RDataGrid.Rows(t).Cells(0).Value = HoopFibers(ii)
                    I_DIAG.RDataGrid.Rows(t).Cells(1).Value = HoopFibers(ii + 1)
                    ' Area is π/4 times the squared size rounded to 3 decimals, then rounded to 2;
                    ' a size of 0.8 gives 0.50.
                    I_DIAG.RDataGrid.Rows(t).Cells(2).Value = Round(((Math.PI / 4) * (Round(CDbl(HoopFibers(ii + 2)), 3) ^ 2)), 2)
                    t += 1
                Next
            End If

            ' Builds the diagram from the bar grid just filled, before the outline and confinement
            ' data are set.
            I_DIAG.DiagramaAutomatico()
            ' DEFINE CONFINEMENT ZONES

            ConfineSteel = GetWallConfineAs(Midpoint, 1)

            ' Reset confinement zones lists
            Dim ConfConcret(1) As Double
            Dim RangoY(1) As Double

            ' Reset number of confinement zones created
            t = 0
            ' Define diagram's confinement zones
            CoordenadasDI.CoordenadasDG.RowCount = (UBound(FibraX, 1) + 1) / 2
            ' The outline needs at least three x,y points. Without them the user is sent to the
            ' section editor.
            If UBound(FibraX, 1) < 5 Then
                MsgBox("La sección no se ha definido. Las secciones personalizadas deben construirse en el editor de secciones", MsgBoxStyle.Exclamation, "Sección sin definir")
                SeccionElementoVertical.Show()
                Exit Sub
            End If
            Dim cn As Integer
            ' Each outline point becomes a numbered CoordenadasDG row.
            For cn = 0 To UBound(FibraX, 1) - 1 Step 2
                CoordenadasDI.CoordenadasDG.Rows(t).Cells(0).Value = t + 1
                CoordenadasDI.CoordenadasDG.Rows(t).Cells(1).Value = FibraX(cn)
                CoordenadasDI.CoordenadasDG.Rows(t).Cells(2).Value = FibraX(cn + 1)
                t += 1

            Next
            ' Applies the outline through the form's own accept handler, as if the user had
            ' pressed it.
            CoordenadasDI.Aceptar_Click(Nothing, EventArgs.Empty)

            ' Each hoop record in TotalFibers is one confinement zone. Its comma list is read as
            ' alternating x,y values.
            If Not TotalFibers(0) = "" Then

                ' READ FIBER GEOMETRY TO ASSIGN TO ZONE
                ' for each confinement zone defined

                For cz = 0 To UBound(TotalFibers, 1)


                    ZoneCoords = Split(TotalFibers(cz), ",")
                    ' The 999/-999 sentinels limit zone coordinates to within ±999. ConfConcret is
                    ' the zone's x range and RangoY its y range.
                    ReDim ConfConcret(1), RangoY(1)
                    ConfConcret(0) = 999
                    ConfConcret(1) = -999
                    RangoY(0) = 999
                    RangoY(1) = -999
                    ' Reset number of fibers in zones
                    Cumple = 0
                    cumple2 = 0
                    ' Compute zone geometry (x and y)
                    For j = 0 To UBound(ZoneCoords, 1) Step 2
                        If ZoneCoords(j) < ConfConcret(0) Then
                            ConfConcret(0) = (ZoneCoords(j))
                        End If
                        If ZoneCoords(j + 1) < RangoY(0) Then
                            RangoY(0) = (ZoneCoords(j + 1))
                        End If
                        If ZoneCoords(j) > ConfConcret(1) Then
                            ConfConcret(1) = (ZoneCoords(j))
                        End If
                        If ZoneCoords(j + 1) > RangoY(1) Then
                            RangoY(1) = (ZoneCoords(j + 1))
                        End If
                    Next

                    If Not FiberareaT(0) = Nothing Then
                        ' Separate-bar records are x1,y1,x2,y2. A record counts when its midpoint
                        ' lies strictly inside the zone box. The hook records below are counted
                        ' the same way into cumple2.
                        For j = 0 To UBound(FiberareaT, 1) Step 4
                            If ((CDbl(FiberareaT(j)) + CDbl(FiberareaT(j + 2))) / 2) > ConfConcret(0) And ((CDbl(FiberareaT(j)) + CDbl(FiberareaT(j + 2))) / 2) < ConfConcret(1) Then
                                If ((CDbl(FiberareaT(j + 1)) + CDbl(FiberareaT(j + 3))) / 2) > RangoY(0) And ((CDbl(FiberareaT(j + 1)) + CDbl(FiberareaT(j + 3))) / 2) < RangoY(1) Then
                                    ' The longitudinal reinforcement bar (or fiber layer) is considered to be within the confinemente steel
                                    Cumple += 1
                                End If
                            End If
                        Next
                    End If
                    If Not Fiberareay(0) = Nothing Then
                        For j = 0 To UBound(Fiberareay, 1) Step 4
                            If ((CDbl(Fiberareay(j)) + CDbl(Fiberareay(j + 2))) / 2) > ConfConcret(0) And ((CDbl(Fiberareay(j)) + CDbl(Fiberareay(j + 2))) / 2) < ConfConcret(1) Then
                                If ((CDbl(Fiberareay(j + 1)) + CDbl(Fiberareay(j + 3))) / 2) > RangoY(0) And ((CDbl(Fiberareay(j + 1)) + CDbl(Fiberareay(j + 3))) / 2) < RangoY(1) Then
                                    ' The longitudinal reinforcement bar (or fiber layer) is considered to be within the confinemente steel
                                    cumple2 += 1
                                End If
                            End If
                        Next
                    End If

                    ' Runs before the zone record is written; the steel ratio below reads Atotal
                    ' after this call.
                    Centroide2(1)
                    ' A zone is recorded only when GetWallConfineAs returned an entry 1 below 10.
                    ' Entries 2 and 3 select the Settings.DG rows whose column 2 areas are stored.
                    If ConfineSteel(1) < 10 Then
                        ZonasConfinadas(cz, 0) = "Zona " & cz + 1
                        ZonasConfinadas(cz, 1) = True
                        ' Box width and height are each enlarged by 0.04. A box from -0.5 to -0.1
                        ' gives a size of 0.44 and a centre of -0.3 in ZC_Drawn.
                        ZonasConfinadas(cz, 2) = (ConfConcret(1) - ConfConcret(0) + 0.04)
                        ZonasConfinadas(cz, 3) = (RangoY(1) - RangoY(0) + 0.04)
                        ZonasConfinadas(cz, 4) = ConfineSteel(1)
                        ZonasConfinadas(cz, 5) = Cumple
                        ZonasConfinadas(cz, 6) = cumple2
                        ZonasConfinadas(cz, 7) = Settings.DG.Rows(ConfineSteel(2)).Cells(2).Value
                        ZonasConfinadas(cz, 8) = Settings.DG.Rows(ConfineSteel(3)).Cells(2).Value
                        ' Asw divided by Atotal·1,000,000, rounded to 4 decimals and raised by
                        ' 0.0001, so the stored ratio is never 0.
                        ZonasConfinadas(cz, 10) = Round((Asw / (Atotal * 1000000)), 4) + 0.0001
                        ZonasConfinadas(cz, 11) = False
                        ' ZC_Drawn is indexed from 1, one row ahead of ZonasConfinadas.
                        ZC_Drawn(cz + 1, 0) = ZonasConfinadas(cz, 0)
                        ZC_Drawn(cz + 1, 1) = ZonasConfinadas(cz, 1)
                        ZC_Drawn(cz + 1, 2) = (ConfConcret(1) + ConfConcret(0)) / 2
                        ZC_Drawn(cz + 1, 3) = (RangoY(1) + RangoY(0)) / 2
                        ZC_Drawn(cz + 1, 4) = ZonasConfinadas(cz, 2)
                        ZC_Drawn(cz + 1, 5) = ZonasConfinadas(cz, 3)
                    End If
                Next
            End If



            ' The materials form is initialised and the steel curve is built before each zone is
            ' selected in turn. This lets BuildMander compute a confined-concrete curve per zone;
            ' the zones are then saved and accepted.
            DIMateriales.DIMateriales_Shown(Nothing, EventArgs.Empty)
            DIMateriales.BuildSteelGraph()


            For cz = 0 To DIMateriales.ZonasConfinadasCB.Items.Count - 1
                DIMateriales.ZonasConfinadasCB.SelectedIndex = cz
                DIMateriales.BuildMander()
            Next
            DIMateriales.GuardarZ_Click(Nothing, EventArgs.Empty)
            DIMateriales.Aceptar_Click(Nothing, EventArgs.Empty)

            ' Recomputes the bar data from the updated grids before the 3D points are written.
            I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
            PuntosDiagrama.Points3DDG.RowCount = 1
            PuntosDiagrama.Points3DDG.Rows.Clear()
            ' Skipped when the first summed point is blank. Otherwise one row is written per
            ' point.
            If Not RebarY(0) = Nothing Then
                PuntosDiagrama.Points3DDG.RowCount = UBound(RebarY, 1) + 1
                For jj = 0 To UBound(RebarY, 1)
                    c3 = 0
                    c4 = 0
                    ' c3 and c4 add, for each element, its field-40 value times its offset from
                    ' the common centroid. For example, a value of 100 at element y 0.5 with
                    ' Ycentroid 1.0 adds 50 to c3.
                    For j = 0 To UBound(ElementCentroids, 1)
                        c3 += AlpaPoints(j, jj) * (Ycentroid - ElementCentroids(j, 1))
                        c4 += AlpaPoints(j, jj) * (Xcentroid - ElementCentroids(j, 0))
                    Next

                    ' Column 0 pairs the field-44 sum with the y shift and column 1 pairs the
                    ' field-45 sum with the x shift, both converted by IDUnitsConv(4). The
                    ' unshifted sums use IDUnitsConv(3).
                    PuntosDiagrama.Points3DDG.Rows(jj).Cells(0).Value = (CDbl(Rebar1(jj)) + c3) * IDUnitsConv(4)
                    PuntosDiagrama.Points3DDG.Rows(jj).Cells(1).Value = (CDbl(Rebar2(jj)) + c4) * IDUnitsConv(4)

                    PuntosDiagrama.Points3DDG.Rows(jj).Cells(2).Value = CDbl(RebarY(jj)) * IDUnitsConv(3)
                    PuntosDiagrama.Points3DDG.Rows(jj).Cells(3).Value = CDbl(Sfibras1(jj)) * IDUnitsConv(3)
                    PuntosDiagrama.Points3DDG.Rows(jj).Cells(4).Value = CDbl(FX(jj)) * IDUnitsConv(3)
                Next
            End If


            ' Draws the full diagram and then applies the 3D points. The undo counter is reset so
            ' that earlier edits cannot be undone into this new diagram.
            I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)

            PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
            CurrentUndoDI = 0
        Catch ex As Exception
            ' Any failure in the steps above lands here. MMlocation is reset, and the exception
            ' text is appended to the console with a CR/LF.
            MMlocation = 0
            MsgBox("Error al construir la sección, verifique el refuerzo.", MsgBoxStyle.Exclamation)
            FormularioPpal.Consola.AppendText(ex.Message & Chr(13) + Chr(10))
        End Try

    End Sub
End Module
