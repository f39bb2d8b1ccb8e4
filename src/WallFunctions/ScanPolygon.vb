''' <summary>
''' Turns line segments into drawable outlines and into ordered polylines found by scanning.
''' ScanPoints sweeps a family of parallel rays across a set of segments and keeps the hits that
''' pair up within each group. It then merges each segment's hits into continuous runs, drops
''' near-duplicate runs and chains the rest into an ordered list of "x,y" strings. FillBE places a
''' point a set distance along a segment, and its two-element result has the layout GraphicPoints,
''' GraphicPoints2, GraphicPoints3 and GraphicPoints4 read as BE1Points and BE2Points when they
''' build a 12-vertex outline in panel coordinates, whose y values Mirror can flip.
''' HookPointsFunction builds six points around a segment's ends, MeshBar returns a fixed lookup
''' table, and RemoveDuplicates trims and dedups strings; most arrays here are filled and read from
''' index 1, with index 0 left empty.
''' </summary>
Public Class ScanPolygon


    ''' <summary>
    ''' Returns a Double array whose indices 1 and 2 hold the point Depth away from one end of the
    ''' segment, measured along the segment's slope; index 0 is unused. BasePoint 1 starts from (x1,
    ''' y1) and any other value from (x2, y2). The unit direction (1, m)/sqrt(m² + 1) points toward
    ''' increasing x for positive Depth, whatever the order of the ends. Example: (0,0)-(3,4) with
    ''' Depth 5 and BasePoint 1 gives about (3, 4).
    ''' </summary>
    Public Function FillBE(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal Depth As Double, ByVal BasePoint As Integer)

        Dim Points(2) As Double
        Dim PendientePared As Double
        ' The 0.00001 added to the run keeps the division finite when x1 = x2; the slope is then
        ' very large, so the offset goes almost entirely into y, toward the side y2 lies on.
        PendientePared = (y2 - y1) / (x2 - x1 + 0.00001)
        If BasePoint = 1 Then
            Points(1) = (Depth / ((PendientePared ^ 2 + 1) ^ 0.5)) + x1
            Points(2) = (PendientePared * Depth / ((PendientePared ^ 2 + 1) ^ 0.5)) + y1
        Else
            Points(1) = (Depth / ((PendientePared ^ 2 + 1) ^ 0.5)) + x2
            Points(2) = (PendientePared * Depth / ((PendientePared ^ 2 + 1) ^ 0.5)) + y2
        End If

        FillBE = Points

    End Function

    ''' <summary>
    ''' Returns a 7x3 Object array whose rows 1-6 hold points at distance Radius around the
    ''' segment's ends, three around one end and three around the other. Column 1 is x and column 2
    ''' is y; row 0 and column 0 stay empty.
    ''' </summary>
    Public Function HookPointsFunction(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal Radius As Double)

        Dim Points(6, 2)
        Dim Pendiente1 As Double
        Dim Angle1 As Double
        Dim Angle2 As Double

        ' The slope and angles are computed before the vertical test; with Double arithmetic x1 =
        ' x2 yields an infinite or NaN slope rather than an exception, and the vertical branch
        ' never reads these values.
        Pendiente1 = (y2 - y1) / (x2 - x1)
        Angle1 = Math.Abs(Math.Atan(Pendiente1))
        ' Angle2 is the complement of Angle1, so Cos(Angle2) equals Sin(Angle1) and Sin(Angle2)
        ' equals Cos(Angle1); the second-end points use it for offsets perpendicular to the
        ' segment.
        Angle2 = Math.PI / 2 - Angle1

        ' Vertical segment: at the first end there are two points Radius to either side of x1 at
        ' y1 and one Radius below y1; at the second end two points to either side at y2 and one
        ' Radius above y2.
        If x1 = x2 Then
            If y2 > y1 Then
                Points(1, 1) = x1 + Radius
                Points(1, 2) = y1
                Points(2, 1) = x1
                Points(2, 2) = y1 - Radius
                Points(3, 1) = x1 - Radius
                Points(3, 2) = y1
                Points(4, 1) = x1 - Radius
                Points(4, 2) = y2
                Points(5, 1) = x1
                Points(5, 2) = y2 + Radius
                Points(6, 1) = x1 + Radius
                Points(6, 2) = y2
            Else
                Points(1, 1) = x1 - Radius
                Points(1, 2) = y1
                Points(2, 1) = x1
                Points(2, 2) = y1 - Radius
                Points(3, 1) = x1 + Radius
                Points(3, 2) = y1
                Points(4, 1) = x1 + Radius
                Points(4, 2) = y2
                Points(5, 1) = x1
                Points(5, 2) = y2 + Radius
                Points(6, 1) = x1 - Radius
                Points(6, 2) = y2
            End If

        ElseIf y1 = y2 Then
            If x1 < x2 Then
                Points(1, 1) = x1
                Points(1, 2) = y1 + Radius
                Points(2, 1) = x1 - Radius
                Points(2, 2) = y1
                Points(3, 1) = x1
                Points(3, 2) = y1 - Radius
                Points(4, 1) = x2
                Points(4, 2) = y2 - Radius
                Points(5, 1) = x2 + Radius
                Points(5, 2) = y2
                Points(6, 1) = x2
                Points(6, 2) = y2 + Radius
            Else
                ' With x1 > x2 the above and below offsets swap, while the cap points stay at x1 -
                ' Radius and x2 + Radius.
                Points(1, 1) = x1
                Points(1, 2) = y1 - Radius
                Points(2, 1) = x1 - Radius
                Points(2, 2) = y1
                Points(3, 1) = x1
                Points(3, 2) = y1 + Radius
                Points(4, 1) = x2
                Points(4, 2) = y2 + Radius
                Points(5, 1) = x2 + Radius
                Points(5, 2) = y2
                Points(6, 1) = x2
                Points(6, 2) = y2 - Radius
            End If
        Else
            ' Sloped segment: rows 1-3 surround the end with the smaller x and rows 4-6 the end
            ' with the larger x. Each triple is a perpendicular offset, an offset along the
            ' segment beyond that end, and the opposite perpendicular offset, so the six points
            ' trace around the segment. Example: (0,0)-(10,10) with Radius 1 gives about
            ' (0.71,-0.71), (-0.71,-0.71), (-0.71,0.71), (9.29,10.71), (10.71,10.71),
            ' (10.71,9.29).
            If Pendiente1 > 0 Then
                If x2 > x1 Then
                    Points(1, 1) = x1 + Radius * Math.Sin(Angle1)
                    Points(1, 2) = y1 - Radius * Math.Cos(Angle1)
                    Points(2, 1) = x1 - Radius * Math.Cos(Angle1)
                    Points(2, 2) = y1 - Radius * Math.Sin(Angle1)
                    Points(3, 1) = x1 - Radius * Math.Sin(Angle1)
                    Points(3, 2) = y1 + Radius * Math.Cos(Angle1)
                    Points(4, 1) = x2 - Radius * Math.Cos(Angle2)
                    Points(4, 2) = y2 + Radius * Math.Sin(Angle2)
                    Points(5, 1) = x2 + Radius * Math.Cos(Angle1)
                    Points(5, 2) = y2 + Radius * Math.Sin(Angle1)
                    Points(6, 1) = x2 + Radius * Math.Cos(Angle2)
                    Points(6, 2) = y2 - Radius * Math.Sin(Angle2)
                Else
                    Points(1, 1) = x2 - Radius * Math.Sin(Angle1)
                    Points(1, 2) = y2 + Radius * Math.Cos(Angle1)
                    Points(2, 1) = x2 - Radius * Math.Cos(Angle1)
                    Points(2, 2) = y2 - Radius * Math.Sin(Angle1)
                    Points(3, 1) = x2 + Radius * Math.Sin(Angle1)
                    Points(3, 2) = y2 - Radius * Math.Cos(Angle1)
                    Points(4, 1) = x1 + Radius * Math.Cos(Angle2)
                    Points(4, 2) = y1 - Radius * Math.Sin(Angle2)
                    Points(5, 1) = x1 + Radius * Math.Cos(Angle1)
                    Points(5, 2) = y1 + Radius * Math.Sin(Angle1)
                    Points(6, 1) = x1 - Radius * Math.Cos(Angle2)
                    Points(6, 2) = y1 + Radius * Math.Sin(Angle2)
                End If
            Else
                If x2 > x1 Then
                    Points(1, 1) = x1 + Radius * Math.Sin(Angle1)
                    Points(1, 2) = y1 + Radius * Math.Cos(Angle1)
                    Points(2, 1) = x1 - Radius * Math.Cos(Angle1)
                    Points(2, 2) = y1 + Radius * Math.Sin(Angle1)
                    Points(3, 1) = x1 - Radius * Math.Sin(Angle1)
                    Points(3, 2) = y1 - Radius * Math.Cos(Angle1)
                    Points(4, 1) = x2 - Radius * Math.Cos(Angle2)
                    Points(4, 2) = y2 - Radius * Math.Sin(Angle2)
                    Points(5, 1) = x2 + Radius * Math.Cos(Angle1)
                    Points(5, 2) = y2 - Radius * Math.Sin(Angle1)
                    Points(6, 1) = x2 + Radius * Math.Cos(Angle2)
                    Points(6, 2) = y2 + Radius * Math.Sin(Angle2)
                Else
                    Points(1, 1) = x2 - Radius * Math.Sin(Angle1)
                    Points(1, 2) = y2 - Radius * Math.Cos(Angle1)
                    Points(2, 1) = x2 - Radius * Math.Cos(Angle1)
                    Points(2, 2) = y2 + Radius * Math.Sin(Angle1)
                    Points(3, 1) = x2 + Radius * Math.Sin(Angle1)
                    Points(3, 2) = y2 + Radius * Math.Cos(Angle1)
                    Points(4, 1) = x1 + Radius * Math.Cos(Angle2)
                    Points(4, 2) = y1 + Radius * Math.Sin(Angle2)
                    Points(5, 1) = x1 + Radius * Math.Cos(Angle1)
                    Points(5, 2) = y1 - Radius * Math.Sin(Angle1)
                    Points(6, 1) = x1 - Radius * Math.Cos(Angle2)
                    Points(6, 2) = y1 - Radius * Math.Sin(Angle2)
                End If
            End If
        End If

        HookPointsFunction = Points

    End Function

    ''' <summary>
    ''' Sweeps rays across the segments in Lines and returns a String array of "x,y" vertices from
    ''' index 1. Each row of Lines, read from row 1, holds x1, y1, x2, y2 in columns 1-4 and a group
    ''' key in column 5. Alpha is the ray angle in degrees and Delta the spacing between rays; Delta
    ''' times Tolerance2 is the largest gap allowed inside one run of hits, and Tolerance1 is the
    ''' relative tolerance for treating two coordinates as the same.
    ''' </summary>
    Public Function ScanPoints(ByVal Lines(,) As Double, ByVal Alpha As Double, ByVal Delta As Double, ByVal Tolerance1 As Double, ByVal Tolerance2 As Double)

        ' The rays are the lines y = tan(Alpha)·(RayPosition − x), so each ray crosses y = 0 at x
        ' = RayPosition and all rays share one slope.
        Alpha = Alpha * Math.PI / 180
        Dim PendienteRayo As Double = (Math.Tan(Alpha))

        Dim x As Double
        Dim y As Double
        ' These start values are replaced by real endpoints only when the coordinates lie between
        ' -9999 and 9999.
        Dim Xmin As Double = 9999
        Dim Ymin As Double = 9999
        Dim Xmax As Double = -9999
        Dim Ymax As Double = -9999

        Dim Pendiente As Double
        Dim TotalPoints As Double
        ' A Decimal loop variable steps exactly by decimal values of Delta such as 0.1, with no
        ' accumulated binary rounding.
        Dim RayPosition As Decimal
        Dim Line1 As Integer
        Dim Line2 As Integer
        Dim Line3() As String = New String(0) {}
        Dim Line4() As String
        Dim Line5() As String
        Dim Line6() As String = New String(0) {}
        Dim sw3 As Boolean = False
        ' One slot per row of Lines, so each hit can be filed under its segment's row number; a
        ' slot gathers "x,y," pairs from every ray.
        Dim Puntos3() As String = New String(UBound(Lines)) {}
        Dim Index1 As Double
        Dim Index2 As Double
        Dim Temp(4) As Object

        Dim Line7() As String
        Dim UB As Double
        Dim LB As Double
        Dim Line9 As String
        Dim Distance As Double

        Dim xpendiente1 As Double
        Dim xpendiente2 As Double
        Dim xpendiente3 As Double
        Dim xpendiente4 As Double

        Dim Line10() As String
        Dim Line11 As Integer
        Dim Line11x As Integer
        Dim Line12() As String
        Dim Line12b() As String
        Dim Removed As Integer

        ' Bounding box of all endpoints; only Xmax and Ymax are used, for TotalPoints, and all
        ' four variables are later reused as per-segment ranges.
        For Line1 = 1 To UBound(Lines)
            If Lines(Line1, 1) > Xmax Then Xmax = Lines(Line1, 1)
            If Lines(Line1, 1) < Xmin Then Xmin = Lines(Line1, 1)
            If Lines(Line1, 3) > Xmax Then Xmax = Lines(Line1, 3)
            If Lines(Line1, 3) < Xmin Then Xmin = Lines(Line1, 3)

            If Lines(Line1, 2) > Ymax Then Ymax = Lines(Line1, 2)
            If Lines(Line1, 2) < Ymin Then Ymin = Lines(Line1, 2)
            If Lines(Line1, 4) > Ymax Then Ymax = Lines(Line1, 4)
            If Lines(Line1, 4) < Ymin Then Ymin = Lines(Line1, 4)
        Next

        ' A ray through (Xmax, Ymax) has intercept Xmax + Ymax/tan(Alpha), and 5% is added as
        ' margin. Example: Alpha 45, Xmax 10 and Ymax 10 give 21, so with Delta 1 rays run at 0,
        ' 1, …, 21.
        TotalPoints = (Ymax / PendienteRayo + Xmax) * 1.05

        ' Each pass handles one ray; a Delta of zero keeps the loop from ever advancing.
        For RayPosition = 0 To TotalPoints Step Delta

            ' Each per-ray list is reset to a single empty slot 0, and entries are added from
            ' index 1.
            Line2 = 0
            ReDim Line3(0), Line6(0), Line10(0)

            'Calcula todos los puntos por donde pasa una linea horizontal con un rayo
            For Line1 = 1 To UBound(Lines)

                ' Vertical segment: the hit is at the segment's x and counts only if the ray's y
                ' there lies within the segment's y range.
                If Lines(Line1, 1) = Lines(Line1, 3) Then
                    y = PendienteRayo * (RayPosition - Lines(Line1, 1))
                    If Lines(Line1, 2) > Lines(Line1, 4) Then
                        ' Ymax and Ymin now hold this segment's y range, overwriting the bounding
                        ' box.
                        Ymax = Lines(Line1, 2)
                        Ymin = Lines(Line1, 4)
                    Else
                        Ymax = Lines(Line1, 4)
                        Ymin = Lines(Line1, 2)
                    End If
                    If y >= Ymin And y <= Ymax Then
                        x = Lines(Line1, 1)
                        ReDim Preserve Line3(UBound(Line3) + 1)
                        ' Each hit is stored as "x,y,group,row" with x and y rounded to 3
                        ' decimals; later steps split these strings on commas.
                        Line3(UBound(Line3)) = Math.Round(x, 3) & "," & Math.Round(y, 3) & "," & Lines(Line1, 5) & "," & Line1
                    End If
                Else
                    ' Solving Pendiente·(x − x1) + y1 = tan(Alpha)·(RayPosition − x) for x gives
                    ' the next line. For a segment parallel to the rays the denominator is zero, x
                    ' becomes infinite or NaN, and the range test below rejects it.
                    Pendiente = (Lines(Line1, 2) - Lines(Line1, 4)) / (Lines(Line1, 1) - Lines(Line1, 3))
                    x = (RayPosition * PendienteRayo + Pendiente * Lines(Line1, 1) - Lines(Line1, 2)) / (PendienteRayo + Pendiente)

                    If Lines(Line1, 1) > Lines(Line1, 3) Then
                        Xmax = Lines(Line1, 1)
                        Xmin = Lines(Line1, 3)
                    Else
                        Xmax = Lines(Line1, 3)
                        Xmin = Lines(Line1, 1)
                    End If
                    If x >= Xmin And x <= Xmax Then
                        y = PendienteRayo * (RayPosition - x)
                        ReDim Preserve Line3(UBound(Line3) + 1)
                        Line3(UBound(Line3)) = Math.Round(x, 3) & "," & Math.Round(y, 3) & "," & Lines(Line1, 5) & "," & Line1
                    End If
                End If
            Next

            ' Exchange sort of this ray's hits by x, ascending; starting at index 1 leaves slot 0
            ' alone.
            LB = 1
            UB = UBound(Line3)
            For Index1 = LB To UB - 1
                For Index2 = Index1 + 1 To UB
                    Line5 = Split(Line3(Index2), ",")
                    Line4 = Split(Line3(Index1), ",")
                    If CDbl(Line4(0)) > CDbl(Line5(0)) Then
                        Temp(1) = Line5(0)
                        Temp(2) = Line5(1)
                        Temp(3) = Line5(2)
                        Temp(4) = Line5(3)
                        Line3(Index2) = Line3(Index1)
                        Line3(Index1) = Temp(1) & "," & Temp(2) & "," & Temp(3) & "," & Temp(4)
                    End If
                Next
            Next

            ' Line10 is a working copy in which hits are blanked by setting them to Nothing.
            ReDim Line10(UBound(Line3))
            For Line2 = 1 To UBound(Line3)
                Line10(Line2) = Line3(Line2)
            Next

            ' A hit is dropped when no other hit on this ray has the same group key. Example: hits
            ' from groups A, A, B leave only the two A hits.
            For Line1 = 1 To UBound(Line10)
                sw3 = False
                If Line10(Line1) = Nothing Then Continue For
                For Line2 = 1 To UBound(Line10)
                    If Line2 = Line1 Then Continue For
                    If Line10(Line2) = Nothing Then Continue For
                    Line5 = Split(Line10(Line2), ",")
                    Line4 = Split(Line10(Line1), ",")
                    If Line4(2) = Line5(2) Then
                        sw3 = True
                    End If
                Next
                If sw3 = False Then Line10(Line1) = Nothing
            Next

            ' Compacts the surviving hits into Line6 from index 1, and Line10 again becomes a copy
            ' of it.
            Line2 = 0
            ReDim Line6(Line2)
            For Line1 = 1 To UBound(Line10)
                If Line10(Line1) <> Nothing Then
                    Line2 += 1
                    ReDim Preserve Line6(Line2)
                    Line6(Line2) = Line10(Line1)
                End If
            Next

            ReDim Line10(UBound(Line6))
            For Line1 = 1 To UBound(Line6)
                Line10(Line1) = Line6(Line1)
            Next

            ' Pairing pass: each untagged hit looks ahead for the next hit of its own group,
            ' blanks in Line10 any hit of another group it passes, and tags that partner in Line6
            ' so the partner starts no search itself. The tag exists only in Line6, so strings
            ' later copied from Line10 carry none. Example: groups A, A, B, B all survive, with
            ' the second A tagged.
            For Line1 = 1 To UBound(Line6)
                Line4 = Split(Line6(Line1), ",")

                ' A tagged entry has "Checked" as its last field after the split.
                If Line4(UBound(Line4)) = "Checked" Then Continue For
                For Line2 = Line1 + 1 To UBound(Line6) - 1
                    Line5 = Split(Line6(Line2), ",")
                    If Line4(2) <> Line5(2) Then
                        Line10(Line2) = Nothing
                    Else
                        Line6(Line2) = Line6(Line2) & ",Checked"
                        Exit For
                    End If
                Next
            Next

            'Elimina los puntos por donde pasa mas de una vez el rayo - 2 parte
            Line2 = 1
            ' Rebuilds Line3 from the non-blank entries of Line10, starting at index 1.
            ReDim Line3(0)
            For Line1 = 1 To UBound(Line10)
                If Line10(Line1) <> Nothing Then
                    ReDim Preserve Line3(Line2)
                    Line3(Line2) = Line10(Line1)
                    Line2 = Line2 + 1
                End If
            Next

            ' On one ray y follows from x, so hits with the same x text are the same rounded
            ' point, as where two segments share an end. Only the first is kept; later ones are
            ' overwritten with "9999", which the next loop filters out.
            For Line1 = 1 To UBound(Line3)
                Line4 = Split(Line3(Line1), ",")
                If Line4(0) = "9999" Then Continue For
                For Line2 = Line1 + 1 To UBound(Line3)
                    If Line1 = Line2 Then Continue For
                    Line5 = Split(Line3(Line2), ",")
                    If Line5(0) = "9999" Then Continue For
                    If Line4(0) = Line5(0) Then
                        Line3(Line2) = "9999"
                    End If
                Next
            Next

            'Deja un solo punto - 1 parte
            Line2 = 1
            ' Compacts the unmarked hits into Line6 from index 1.
            ReDim Line6(0)
            For Line1 = 1 To UBound(Line3)
                If Line3(Line1) <> "9999" Then
                    ReDim Preserve Line6(Line2)
                    Line6(Line2) = Line3(Line1)
                    Line2 = Line2 + 1
                End If
            Next

            For Line1 = 1 To UBound(Line6)
                Line4 = Split(Line6(Line1), ",")
                ' Files each remaining hit under its segment's row, field 3 converted from text,
                ' appending "x,y," so every slot ends with a trailing comma.
                Puntos3(Line4(3)) = Puntos3(Line4(3)) & Math.Round(CDbl(Line4(0)), 4) & "," & Math.Round(CDbl(Line4(1)), 4) & ","
            Next

        Next


        '--------------------------Retires points
        ReDim Line12b(0)
        ' Line11x counts the runs stored in Line12b over all segments; Line12b(0) stays empty.
        Line11x = 0

        ' For each segment that gathered hits, the flat text is split into points, sorted along
        ' the segment and cut into runs wherever two neighbours are farther apart than
        ' Delta·Tolerance2.
        For Line1 = 1 To UBound(Puntos3)
            If Puntos3(Line1) = Nothing Then Continue For
            Line4 = Split(Puntos3(Line1), ",")
            ' The trailing comma adds an empty last field, so k points give UBound 2k and Line12
            ' gets slots 0..k. Example: "1,2,3,4," splits into five fields and yields Line12(1) =
            ' "1,2" and Line12(2) = "3,4".
            ReDim Line12(UBound(Line4) / 2)
            Line2 = 1
            For Line11 = 0 To UBound(Line4) - 1 Step 2
                Line12(Line2) = Line4(Line11) & "," & Line4(Line11 + 1)
                Line2 = Line2 + 1
            Next

            LB = 1
            UB = UBound(Line12)

            ' On a straight segment, two points with equal x mean a vertical segment, so the
            ' points are ordered by y; otherwise by x. With a single point Line4(2) is the empty
            ' field, so the x branch runs and changes nothing.
            If Line4(0) = Line4(2) Then
                For Index1 = LB To UB - 1
                    For Index2 = Index1 + 1 To UB
                        Line5 = Split(Line12(Index2), ",")
                        Line4 = Split(Line12(Index1), ",")
                        If CDbl(Line4(1)) > CDbl(Line5(1)) Then
                            Temp(1) = Line12(Index2)
                            Line12(Index2) = Line12(Index1)
                            Line12(Index1) = Temp(1)
                        End If
                    Next
                Next
            Else
                For Index1 = LB To UB - 1
                    For Index2 = Index1 + 1 To UB
                        Line5 = Split(Line12(Index2), ",")
                        Line4 = Split(Line12(Index1), ",")
                        If CDbl(Line4(0)) > CDbl(Line5(0)) Then
                            Temp(1) = Line12(Index2)
                            Line12(Index2) = Line12(Index1)
                            Line12(Index1) = Temp(1)
                        End If
                    Next
                Next
            End If

            ' Line9 holds the first point of the open run. A gap above Delta·Tolerance2 closes the
            ' run at the current point and opens one at the next point, and the last pair always
            ' closes the open run; each run is stored as "xa,ya,xb,yb". Example: Delta 1,
            ' Tolerance2 1.5 and points at x = 0, 1, 2, 5, 6 on one line give runs 0–2 and 5–6. A
            ' segment with one hit yields no run, since the loop then never runs.
            For Line11 = 1 To UBound(Line12) - 1

                If Line11 = 1 Then Line9 = Line12(Line11)

                Line4 = Split(Line12(Line11), ",")
                Line5 = Split(Line12(Line11 + 1), ",")

                Distance = ((CDbl(Line5(0)) - CDbl(Line4(0))) ^ 2 + (CDbl(Line5(1)) - CDbl(Line4(1))) ^ 2) ^ 0.5

                If Distance > Delta * Tolerance2 Then
                    Line11x = Line11x + 1
                    ReDim Preserve Line12b(Line11x)
                    Line12b(Line11x) = Line9 & "," & Line12(Line11)
                    Line9 = Line12(Line11 + 1)
                End If

                If Line11 = UBound(Line12) - 1 Then
                    Line11x = Line11x + 1
                    ReDim Preserve Line12b(Line11x)
                    Line12b(Line11x) = Line9 & "," & Line12(Line11 + 1)
                End If
            Next

        Next


        '---------------------- Retira otros puntos
        Removed = 0
        ' Drops runs that nearly repeat an earlier one, in the same or the reversed direction. All
        ' four coordinates are compared as ratios that must lie strictly between 1 − Tolerance1
        ' and 1 + Tolerance1. Example: with Tolerance1 0.05, run 10,20,30,40 removes a later run
        ' 10.2,19.9,30.1,40.3, ratios about 0.98, 1.005, 0.997 and 0.993.
        For Line11 = 1 To UBound(Line12b)
            If Line12b(Line11) = Nothing Then Continue For
            Line4 = Split(Line12b(Line11), ",")
            ' Fields within ±0.005 of zero become 0.001 before dividing, so no ratio divides by
            ' zero and two near-zero values compare as equal. The field text is converted to a
            ' number implicitly in these comparisons. Because the test is relative, larger
            ' coordinates allow larger absolute differences, and values of opposite sign never
            ' match.
            If Line4(0) <= 0.005 And Line4(0) >= -0.005 Then Line4(0) = "0.001"
            If Line4(1) <= 0.005 And Line4(1) >= -0.005 Then Line4(1) = "0.001"
            If Line4(2) <= 0.005 And Line4(2) >= -0.005 Then Line4(2) = "0.001"
            If Line4(3) <= 0.005 And Line4(3) >= -0.005 Then Line4(3) = "0.001"
            For Line11x = Line11 + 1 To UBound(Line12b)
                If Line12b(Line11x) = Nothing Then Continue For
                Line5 = Split(Line12b(Line11x), ",")
                If Line5(0) <= 0.005 And Line5(0) >= -0.005 Then Line5(0) = "0.001"
                If Line5(1) <= 0.005 And Line5(1) >= -0.005 Then Line5(1) = "0.001"
                If Line5(2) <= 0.005 And Line5(2) >= -0.005 Then Line5(2) = "0.001"
                If Line5(3) <= 0.005 And Line5(3) >= -0.005 Then Line5(3) = "0.001"
                xpendiente1 = Line4(0) / Line5(0)
                xpendiente2 = Line4(1) / Line5(1)
                xpendiente3 = Line4(2) / Line5(2)
                xpendiente4 = Line4(3) / Line5(3)
                If xpendiente1 > (1 - Tolerance1) And xpendiente1 < (1 + Tolerance1) And
                    xpendiente2 > (1 - Tolerance1) And xpendiente2 < (1 + Tolerance1) And
                    xpendiente3 > (1 - Tolerance1) And xpendiente3 < (1 + Tolerance1) And
                    xpendiente4 > (1 - Tolerance1) And xpendiente4 < (1 + Tolerance1) Then
                    ' The run is blanked rather than removed, so Line12b keeps its length; Removed
                    ' grows with each matching test and sizes Line7 below.
                    Line12b(Line11x) = Nothing
                    Removed = Removed + 1
                End If
                ' Reversed check: this run's start against the other's end and the reverse, so a
                ' run A→B matches a later run B→A.
                xpendiente1 = Line4(0) / Line5(2)
                xpendiente2 = Line4(1) / Line5(3)
                xpendiente3 = Line4(2) / Line5(0)
                xpendiente4 = Line4(3) / Line5(1)
                If xpendiente1 > (1 - Tolerance1) And xpendiente1 < (1 + Tolerance1) And
                    xpendiente2 > (1 - Tolerance1) And xpendiente2 < (1 + Tolerance1) And
                    xpendiente3 > (1 - Tolerance1) And xpendiente3 < (1 + Tolerance1) And
                    xpendiente4 > (1 - Tolerance1) And xpendiente4 < (1 + Tolerance1) Then
                    Line12b(Line11x) = Nothing
                    Removed = Removed + 1
                End If
            Next
        Next

        ' Line7 gets one slot per run left after removal, used from index 1. The first run fills
        ' slots 1 and 2, so with fewer than two runs left those indices are out of range.
        ReDim Line7(UBound(Line12b) - Removed)
        '-------------Ordena
        Line4 = Split(Line12b(1), ",")
        Line7(1) = Line4(0) & "," & Line4(1)
        Line7(2) = Line4(2) & "," & Line4(3)

        ' The first run is consumed so the search below cannot reuse it.
        Line12b(1) = Nothing
        ' Chains the rest: each slot takes the previous slot's point and searches the unused runs
        ' for one with an end matching it within Tolerance1; that run's other end fills the slot
        ' and the run is consumed. Example: after "0,0" and "10,0", a run stored as 10,10,10,0
        ' matches through its second end, so slot 3 becomes "10,10".
        For Line11 = 3 To UBound(Line7)
            Line4 = Split(Line7(Line11 - 1), ",")
            '---------------------- Retira otros puntos
            If Line4(0) <= 0.005 And Line4(0) >= -0.005 Then Line4(0) = "0.001"
            If Line4(1) <= 0.005 And Line4(1) >= -0.005 Then Line4(1) = "0.001"

            For Line11x = 1 To UBound(Line12b)
                If Line12b(Line11x) = Nothing Then Continue For
                Line5 = Split(Line12b(Line11x), ",")
                If Line5(0) <= 0.005 And Line5(0) >= -0.005 Then Line5(0) = "0.001"
                If Line5(1) <= 0.005 And Line5(1) >= -0.005 Then Line5(1) = "0.001"
                If Line5(2) <= 0.005 And Line5(2) >= -0.005 Then Line5(2) = "0.001"
                If Line5(3) <= 0.005 And Line5(3) >= -0.005 Then Line5(3) = "0.001"
                xpendiente1 = Line4(0) / Line5(0)
                xpendiente2 = Line4(1) / Line5(1)
                xpendiente3 = Line4(0) / Line5(2)
                xpendiente4 = Line4(1) / Line5(3)
                If xpendiente1 > (1 - Tolerance1) And xpendiente1 < (1 + Tolerance1) And
                    xpendiente2 > (1 - Tolerance1) And xpendiente2 < (1 + Tolerance1) Then
                    Line7(Line11) = Line5(2) & "," & Line5(3)
                    Line12b(Line11x) = Nothing
                ElseIf xpendiente3 > (1 - Tolerance1) And xpendiente3 < (1 + Tolerance1) And
                    xpendiente4 > (1 - Tolerance1) And xpendiente4 < (1 + Tolerance1) Then
                    Line7(Line11) = Line5(0) & "," & Line5(1)
                    Line12b(Line11x) = Nothing
                End If
            Next
        Next

        ' If the last vertex matches the first within Tolerance1, it is dropped so the returned
        ' outline does not repeat its start point.
        Line4 = Split(Line7(1), ",")
        Line5 = Split(Line7(UBound(Line7)), ",")
        If Line4(0) <= 0.005 And Line4(0) >= -0.005 Then Line4(0) = "0.001"
        If Line4(1) <= 0.005 And Line4(1) >= -0.005 Then Line4(1) = "0.001"
        If Line5(0) <= 0.005 And Line5(0) >= -0.005 Then Line5(0) = "0.001"
        If Line5(1) <= 0.005 And Line5(1) >= -0.005 Then Line5(1) = "0.001"

        xpendiente1 = Line4(0) / Line5(0)
        xpendiente2 = Line4(1) / Line5(1)
        If xpendiente1 > (1 - Tolerance1) And xpendiente1 < (1 + Tolerance1) And
            xpendiente2 > (1 - Tolerance1) And xpendiente2 < (1 + Tolerance1) Then
            ReDim Preserve Line7(UBound(Line7) - 1)
        End If

        ScanPoints = Line7

    End Function

    ''' <summary>
    ''' Builds a 13x3 Double array whose rows 1-12 form an outline in panel coordinates: along one
    ''' side from (x1, y1) past BE1 and BE2 to (x2, y2), then back on the other side. Near the ends
    ''' the offset is (dxB, dyB); between BE1 and BE2 the outline steps out to (dx, dy). BE1Points
    ''' and BE2Points are read at indices 1 and 2. Here the y offset always has the opposite sign to
    ''' the x offset.
    ''' </summary>
    Public Function GraphicPoints(ByVal dx As Double, ByVal dy As Double, ByVal dxB As Double, ByVal dyB As Double, ByVal Wll_Scale As Double, ByVal bwall As Double, ByVal hwall As Double, ByVal CpanelWidth As Double, ByVal CpanelHeight As Double, ByVal PierX() As Double, ByVal PierY() As Double, ByVal BE1Points() As Double, ByVal BE2Points() As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Dim Points(12, 2) As Double

        ' Each coordinate is taken relative to PierX(2) or PierY(2), scaled by Wll_Scale and
        ' shifted so a point bwall/2 (or hwall/2) past that reference lands at the panel centre.
        ' Example: PierX(2) 0, bwall 4, Wll_Scale 10, CpanelWidth 200 and dxB 0 map x = 2 to 100.
        Points(1, 1) = (x1 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(1, 2) = (y1 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(2, 1) = (BE1Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(2, 2) = (BE1Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(3, 1) = (BE1Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(3, 2) = (BE1Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(4, 1) = (BE2Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(4, 2) = (BE2Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(5, 1) = (BE2Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(5, 2) = (BE2Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(6, 1) = (x2 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(6, 2) = (y2 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        ' The return side flips the offsets: minus dxB with plus dyB.
        Points(7, 1) = (x2 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(7, 2) = (y2 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(8, 1) = (BE2Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(8, 2) = (BE2Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(9, 1) = (BE2Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(9, 2) = (BE2Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(10, 1) = (BE1Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(10, 2) = (BE1Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(11, 1) = (BE1Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(11, 2) = (BE1Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(12, 1) = (x1 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(12, 2) = (y1 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        GraphicPoints = Points

    End Function

    ''' <summary>
    ''' Same vertex order and panel mapping as GraphicPoints, but the y offsets share the sign of
    ''' the x offsets: rows 1-6 add (dxB, dyB) or (dx, dy) and rows 7-12 subtract them.
    ''' </summary>
    Public Function GraphicPoints2(ByVal dx As Double, ByVal dy As Double, ByVal dxB As Double, ByVal dyB As Double, ByVal Wll_Scale As Double, ByVal bwall As Double, ByVal hwall As Double, ByVal CpanelWidth As Double, ByVal CpanelHeight As Double, ByVal PierX() As Double, ByVal PierY() As Double, ByVal BE1Points() As Double, ByVal BE2Points() As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Dim Points(12, 2) As Double

        Points(1, 1) = (x1 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(1, 2) = (y1 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(2, 1) = (BE1Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(2, 2) = (BE1Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(3, 1) = (BE1Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(3, 2) = (BE1Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(4, 1) = (BE2Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(4, 2) = (BE2Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(5, 1) = (BE2Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(5, 2) = (BE2Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(6, 1) = (x2 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(6, 2) = (y2 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(7, 1) = (x2 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(7, 2) = (y2 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(8, 1) = (BE2Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(8, 2) = (BE2Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(9, 1) = (BE2Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(9, 2) = (BE2Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(10, 1) = (BE1Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(10, 2) = (BE1Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(11, 1) = (BE1Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(11, 2) = (BE1Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(12, 1) = (x1 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(12, 2) = (y1 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        GraphicPoints2 = Points

    End Function

    ''' <summary>
    ''' Orders the ends so x1 ≤ x2, or y1 ≤ y2 for a vertical segment, pulls each end inward by
    ''' Cover along the segment, then builds the same outline as GraphicPoints2. Only the segment
    ''' ends move; BE1Points and BE2Points are used as given. The ends are ByVal, so the swaps do
    ''' not reach the caller.
    ''' </summary>
    Public Function GraphicPoints3(ByVal dx As Double, ByVal dy As Double, ByVal dxB As Double, ByVal dyB As Double, ByVal Wll_Scale As Double, ByVal bwall As Double, ByVal hwall As Double, ByVal CpanelWidth As Double, ByVal CpanelHeight As Double, ByVal PierX() As Double, ByVal PierY() As Double, ByVal BE1Points() As Double, ByVal BE2Points() As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal Cover As Double)
        Dim Points(12, 2) As Double
        Dim Angulo As Double

        ' After this swap x1 ≤ x2, so the Cover shifts below move both ends toward each other.
        If x1 > x2 Then
            'x1, x2 = x2, x1
            'y1, y2 = y2, y1
            Dim Temp As Double = x2
            x2 = x1
            x1 = Temp
            Temp = y2
            y2 = y1
            y1 = Temp
        End If

        If x1 = x2 Then
            If y1 > y2 Then
                Dim Temp As Double
                'y1, y2 = y2, y1
                Temp = y2
                y2 = y1
                y1 = Temp
            End If
            ' Vertical case: with y1 ≤ y2, both ends move inward along y. Example: y from 0 to 100
            ' with Cover 5 becomes 5 to 95.
            y1 += Cover
            y2 -= Cover
        ElseIf y1 = y2 Then
            ' Horizontal case: x1 < x2 after the swap, so the ends move inward along x.
            x1 += Cover
            x2 -= Cover
        Else
            ' With x2 > x1 here, Atan returns an angle between −90° and 90° with a positive
            ' cosine, so for positive Cover both ends move inward whatever the sign of the slope.
            Angulo = Math.Atan((y2 - y1) / (x2 - x1))
            ' For a sloped segment each end moves Cover along it. Example: Cover 5 at 45 degrees
            ' shifts each end by about 3.54 in x and in y.
            If Angulo > 0 Then
                x1 += Math.Cos(Angulo) * Cover
                y1 += Math.Sin(Angulo) * Cover
                x2 -= Math.Cos(Angulo) * Cover
                y2 -= Math.Sin(Angulo) * Cover
            Else
                x1 += Math.Cos(Angulo) * Cover
                y1 += Math.Sin(Angulo) * Cover
                x2 -= Math.Cos(Angulo) * Cover
                y2 -= Math.Sin(Angulo) * Cover
            End If
        End If

        Points(1, 1) = (x1 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(1, 2) = (y1 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(2, 1) = (BE1Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(2, 2) = (BE1Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(3, 1) = (BE1Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(3, 2) = (BE1Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(4, 1) = (BE2Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(4, 2) = (BE2Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(5, 1) = (BE2Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(5, 2) = (BE2Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(6, 1) = (x2 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(6, 2) = (y2 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(7, 1) = (x2 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(7, 2) = (y2 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(8, 1) = (BE2Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(8, 2) = (BE2Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(9, 1) = (BE2Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(9, 2) = (BE2Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(10, 1) = (BE1Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(10, 2) = (BE1Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(11, 1) = (BE1Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(11, 2) = (BE1Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(12, 1) = (x1 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(12, 2) = (y1 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        GraphicPoints3 = Points

    End Function

    ''' <summary>
    ''' Follows GraphicPoints3 step by step, with the same ordering, the same Cover shortening and
    ''' the same 12-vertex mapping, so equal arguments give equal points.
    ''' </summary>
    Public Function GraphicPoints4(ByVal dx As Double, ByVal dy As Double, ByVal dxB As Double, ByVal dyB As Double, ByVal Wll_Scale As Double, ByVal bwall As Double, ByVal hwall As Double, ByVal CpanelWidth As Double, ByVal CpanelHeight As Double, ByVal PierX() As Double, ByVal PierY() As Double, ByVal BE1Points() As Double, ByVal BE2Points() As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal Cover As Double)
        Dim Points(12, 2) As Double
        Dim Angulo As Double

        If x1 > x2 Then
            'x1, x2 = x2, x1
            'y1, y2 = y2, y1
            Dim Temp As Double = x2
            x2 = x1
            x1 = Temp
            Temp = y2
            y2 = y1
            y1 = Temp
        End If

        If x1 = x2 Then
            If y1 > y2 Then
                Dim Temp As Double
                'y1, y2 = y2, y1
                Temp = y2
                y2 = y1
                y1 = Temp
            End If
            y1 += Cover
            y2 -= Cover
        ElseIf y1 = y2 Then
            x1 += Cover
            x2 -= Cover
        Else
            Angulo = Math.Atan((y2 - y1) / (x2 - x1))
            If Angulo > 0 Then
                x1 += Math.Cos(Angulo) * Cover
                y1 += Math.Sin(Angulo) * Cover
                x2 -= Math.Cos(Angulo) * Cover
                y2 -= Math.Sin(Angulo) * Cover
            Else
                x1 += Math.Cos(Angulo) * Cover
                y1 += Math.Sin(Angulo) * Cover
                x2 -= Math.Cos(Angulo) * Cover
                y2 -= Math.Sin(Angulo) * Cover
            End If
        End If

        Points(1, 1) = (x1 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(1, 2) = (y1 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(2, 1) = (BE1Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(2, 2) = (BE1Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(3, 1) = (BE1Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(3, 2) = (BE1Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(4, 1) = (BE2Points(1) - PierX(2) + dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(4, 2) = (BE2Points(2) - PierY(2) + dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(5, 1) = (BE2Points(1) - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(5, 2) = (BE2Points(2) - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(6, 1) = (x2 - PierX(2) + dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(6, 2) = (y2 - PierY(2) + dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(7, 1) = (x2 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(7, 2) = (y2 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(8, 1) = (BE2Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(8, 2) = (BE2Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(9, 1) = (BE2Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(9, 2) = (BE2Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(10, 1) = (BE1Points(1) - PierX(2) - dx) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(10, 2) = (BE1Points(2) - PierY(2) - dy) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(11, 1) = (BE1Points(1) - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(11, 2) = (BE1Points(2) - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2

        Points(12, 1) = (x1 - PierX(2) - dxB) * Wll_Scale + CpanelWidth / 2 - bwall * Wll_Scale / 2
        Points(12, 2) = (y1 - PierY(2) - dyB) * Wll_Scale + CpanelHeight / 2 - hwall * Wll_Scale / 2
        GraphicPoints4 = Points

    End Function

    ''' <summary>
    ''' Replaces each y from row 1 on with Reference − y, reflecting the points across y =
    ''' Reference/2; row 0 is skipped. Arrays are reference types, so the caller's array changes as
    ''' well as being returned. Example: Reference 300 turns y 100 into 200.
    ''' </summary>
    Public Function Mirror(ByVal Points(,) As Double, ByVal Reference As Double)

        Dim Index As Integer

        For Index = 1 To UBound(Points)
            Points(Index, 2) = Reference - Points(Index, 2)
        Next
        Mirror = Points
    End Function

    ''' <summary>
    ''' Returns a 51x6 Object table. Row 0 holds only a label in column 1; rows 1-10 hold a label
    ''' string in column 1 and four numbers in columns 2-5; rows 11-50 stay Nothing, so reads past
    ''' row 10 get Nothing.
    ''' </summary>
    Public Function MeshBar()
        ' in cm
        Dim Bars(50, 5)
        Bars(0, 1) = "Ninguna"
        Bars(1, 1) = "D50"
        Bars(1, 2) = 0.25
        Bars(1, 3) = 0.25
        Bars(1, 4) = 4
        Bars(1, 5) = 4
        Bars(2, 1) = "D63"
        Bars(2, 2) = 0.2
        Bars(2, 3) = 0.2
        Bars(2, 4) = 4
        Bars(2, 5) = 4
        Bars(3, 1) = "D84"
        Bars(3, 2) = 0.15
        Bars(3, 3) = 0.15
        Bars(3, 4) = 4
        Bars(3, 5) = 4
        Bars(4, 1) = "D106"
        Bars(4, 2) = 0.15
        Bars(4, 3) = 0.15
        Bars(4, 4) = 4.5
        Bars(4, 5) = 4.5
        Bars(5, 1) = "D131"
        Bars(5, 2) = 0.15
        Bars(5, 3) = 0.15
        Bars(5, 4) = 5
        Bars(5, 5) = 5
        Bars(6, 1) = "D158"
        Bars(6, 2) = 0.15
        Bars(6, 3) = 0.15
        Bars(6, 4) = 5.5
        Bars(6, 5) = 5.5
        Bars(7, 1) = "D188"
        Bars(7, 2) = 0.15
        Bars(7, 3) = 0.15
        Bars(7, 4) = 6
        Bars(7, 5) = 6
        Bars(8, 1) = "D221"
        Bars(8, 2) = 0.15
        Bars(8, 3) = 0.15
        Bars(8, 4) = 6.5
        Bars(8, 5) = 6.5
        Bars(9, 1) = "D257"
        Bars(9, 2) = 0.15
        Bars(9, 3) = 0.15
        Bars(9, 4) = 7
        Bars(9, 5) = 7
        Bars(10, 1) = "D335"
        Bars(10, 2) = 0.15
        Bars(10, 3) = 0.15
        Bars(10, 4) = 8
        Bars(10, 5) = 8
        Return Bars
    End Function

    ''' <summary>
    ''' Returns the distinct trimmed strings of items in first-seen order, as a zero-based array;
    ''' items(0) is skipped. ArrayList.Contains uses string equality, so matching is case-sensitive.
    ''' Example: {"", "a", " a ", "b"} gives {"a", "b"}. An input of length 0 or 1 gives an empty
    ''' array, and a Nothing element throws when Trim is called on it.
    ''' </summary>
    Public Function RemoveDuplicates(ByVal items As String()) As String()

        Dim noDupes As New System.Collections.ArrayList()
        Dim Index1 As Integer
        Dim result() As String

        For Index1 = 1 To items.Length - 1
            If Not noDupes.Contains(items(Index1).Trim()) Then
                noDupes.Add(items(Index1).Trim())
            End If
        Next

        ' ReDim to Count − 1 gives an empty array when nothing was collected, and CopyTo fills the
        ' result from index 0.
        ReDim result(noDupes.Count - 1)
        noDupes.CopyTo(result)

        RemoveDuplicates = result
    End Function

End Class
