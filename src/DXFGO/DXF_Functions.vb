''' <summary>
''' Builds an ASCII DXF drawing as text: each public builder returns one fragment of group-code and
''' value line pairs, and the caller strings the fragments together. DXF_initialize, Blocks and
''' CloseEntities wrap embedded resources around caller text, and DXF_close joins header, block and
''' entity sections in that order and appends a closing resource. The entity builders format
''' coordinates and sizes with InvariantCulture, so decimals are written with a period whatever the
''' machine locale. A dimension takes three calls sharing one BlockID: DimensionBlockRecord and
''' DimensionBlock define the anonymous block named *D plus that id, and DimensionH, DimensionHlin
''' or DimensionV reference it by that name. Every builder overwrites a public field before
''' returning it, so only the returned value stays valid after the next call.
''' </summary>
Public Class DXF_Functions
    ''' <summary>
    ''' Scratch buffer overwritten and returned by every public builder except DimensionBlockRecord
    ''' and DimensionBlock; it holds only the last fragment built, never an accumulated file, so
    ''' callers keep each return value themselves.
    ''' </summary>
    Public DXFoutput As String
    ''' <summary>
    ''' This field and the next five each hold the last result of one dimension helper
    ''' (DimensionLine, DimensionText, DimensionBlockRecord, DimensionBlock, DimensionDot,
    ''' DimensionPoint) and are replaced on every call to that helper.
    ''' </summary>
    Public DimLine As String
    Public DimText As String
    Public DimBlockRecord As String
    Public DimBlock As String
    Public DimDot As String
    Public DimPoint As String
    ''' <summary>
    ''' Layer given to the lines, dots and label that DimensionLine, DimensionDot and DimensionText
    ''' write inside a dimension block; it starts as layer 0 and can be reassigned before
    ''' DimensionBlock runs. DimensionPoint ignores it and writes Defpoints.
    ''' </summary>
    Public DimLayer As String = "0"

    ''' <summary>
    ''' Concatenates six header resources with the five style names, each name written as one line
    ''' between two resources. The names go out in the order TEXTSTYLE, EXT_DIMSTYLE, INT_DIMSTYLE,
    ''' STIRRUP_DIMSTYLE, MATERIALS_SECTIONS_DIMSTYLE, not the parameter order, so swapped arguments
    ''' put a style name in the wrong slot without any error.
    ''' </summary>
    Public Function DXF_initialize(ByVal TEXTSTYLE As String, ByVal INT_DIMSTYLE As String, ByVal EXT_DIMSTYLE As String, ByVal MATERIALS_SECTIONS_DIMSTYLE As String, ByVal STIRRUP_DIMSTYLE As String)
        DXFoutput = My.Resources._1_HEADERnTEXT & TEXTSTYLE & vbCrLf & My.Resources._1_01_HEADERnTEXT & EXT_DIMSTYLE & vbCrLf _
                    & My.Resources._1_1_HEADERnTEXT & INT_DIMSTYLE & vbCrLf _
                    & My.Resources._1_2_HEADERnTEXT & STIRRUP_DIMSTYLE & vbCrLf _
                    & My.Resources._1_2_1_HEADERnTEXT & MATERIALS_SECTIONS_DIMSTYLE & vbCrLf _
                    & My.Resources._1_3_HEADERnTEXT
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Returns the fixed block-section resource with no caller input; the *D blocks built by
    ''' DimensionBlock are not part of it. Like every function here it has no As clause, so it
    ''' returns Object holding the String.
    ''' </summary>
    Public Function Blocks()
        DXFoutput = My.Resources._3_BLOCKS
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Prefixes the entities-section resource to EntitiesText, the caller's concatenation of entity
    ''' fragments; the result fits the EntitieSection parameter of DXF_close, which appends the
    ''' closing resource after it.
    ''' </summary>
    Public Function CloseEntities(ByVal EntitiesText As String)
        DXFoutput = My.Resources._4__ENTITIES & EntitiesText
        Return DXFoutput
    End Function

    ''' <summary>
    ''' LINE entity: group 5 carries identifier as the handle, 330 a fixed owner handle, 8 the
    ''' layer, 10/20 the start and 11/21 the end point. Both z values are written as 0.0, so the
    ''' line always lies in the XY plane. identifier must be unique in the drawing, because each
    ''' builder writes it as an entity handle.
    ''' </summary>
    Public Function Line(ByVal identifier As Double, ByVal Layer As String, ByVal X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)
        DXFoutput = "  0" & vbCrLf & "LINE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbLine" & vbCrLf & _
                    " 10" & vbCrLf & X1.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y1.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 11" & vbCrLf & X2.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 21" & vbCrLf & Y2.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 31" & vbCrLf & "0.0" & vbCrLf
        Return DXFoutput
    End Function


    ''' <summary>
    ''' Same header as Line with subclass AcDbCircle; X and Y are the centre in groups 10/20 with z
    ''' fixed at 0.0, and Radius goes to group 40 unchecked, so a zero or negative radius is written
    ''' as given.
    ''' </summary>
    Public Function Circle(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Radius As Double)
        DXFoutput = "  0" & vbCrLf & "CIRCLE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbCircle" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Radius.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Single-line TEXT: Height goes to group 40, the string to group 1, Rotation to group 50 in
    ''' degrees, and Style to group 7, which must name a text style defined in the header. TextVal
    ''' must not contain line breaks, because each DXF value has to sit on exactly one line. The
    ''' second AcDbText marker at the end is the subclass DXF places after the rotation and style
    ''' groups.
    ''' </summary>
    Public Function Text(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal TextVal As String, Rotation As Double, ByVal Style As String)
        DXFoutput = "  0" & vbCrLf & "TEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    " 50" & vbCrLf & Rotation.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    "100" & vbCrLf & "AcDbText" & vbCrLf
        Return DXFoutput
    End Function

    ''' <summary>
    ''' MTEXT with attachment point 1 (top left) in group 71, so (X, Y) is the upper-left corner of
    ''' the text box. Group 41 is the reference width the text wraps to, 72 = 5 takes the drawing
    ''' direction from the style, and 73 = 1 with 44 = 1.0 sets the line spacing style and factor.
    ''' Mtext_General, Mtext_MidCenter and Mtext_MidTop differ from this only in the group 71 value.
    ''' </summary>
    Public Function Mtext(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String)
        DXFoutput = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     1" & vbCrLf & _
                    " 72" & vbCrLf & "     5" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 73" & vbCrLf & "  1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Location is written after five spaces as the group 71 attachment point, so it must be the
    ''' text of a DXF attachment number from 1 to 9; for example "5" anchors the box centre at (X,
    ''' Y) and gives the same output as Mtext_MidCenter.
    ''' </summary>
    Public Function Mtext_General(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String, Location As String)
        DXFoutput = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     " & Location & vbCrLf & _
                    " 72" & vbCrLf & "     5" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 73" & vbCrLf & "  1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Attachment point 5 centres the text box both ways on (X, Y), so a label stays centred on its
    ''' point whatever its length or line count.
    ''' </summary>
    Public Function Mtext_MidCenter(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String)
        DXFoutput = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     5" & vbCrLf & _
                    " 72" & vbCrLf & "     5" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 73" & vbCrLf & "  1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Attachment point 2 puts (X, Y) at the middle of the top edge, so the text hangs below the
    ''' point and grows downward as lines are added.
    ''' </summary>
    Public Function Mtext_MidTop(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String)
        DXFoutput = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     2" & vbCrLf & _
                    " 72" & vbCrLf & "     5" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 73" & vbCrLf & "  1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DXFoutput
    End Function
    ''' <summary>
    ''' Middle-centre MTEXT whose direction is given as a unit x-axis vector in groups 11/21 rather
    ''' than as an angle: RotationAngle in degrees is turned into radians and split into cosine and
    ''' sine. For 30 degrees that is (0.866..., 0.5); for 90 degrees the cosine comes out as a tiny
    ''' value near 6.12E-17 instead of exact zero and is written in exponent form.
    ''' </summary>
    Public Function MtextROT_MidCenter(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String, ByVal RotationAngle As Double)
        DXFoutput = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     5" & vbCrLf & _
                    " 72" & vbCrLf & "     5" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 11" & vbCrLf & Math.Cos(RotationAngle * Math.PI / 180).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 21" & vbCrLf & Math.Sin(RotationAngle * Math.PI / 180).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 31" & vbCrLf & "0.0" & vbCrLf & _
                    " 73" & vbCrLf & "  1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DXFoutput
    End Function
    ''' <summary>
    ''' Same as MtextROT_MidCenter except attachment point 1, so the box turns about its top-left
    ''' corner at (X, Y) instead of its centre.
    ''' </summary>
    Public Function MtextROT(ByVal identifier As Double, ByVal Layer As String, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String, ByVal RotationAngle As Double)
        DXFoutput = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     1" & vbCrLf & _
                    " 72" & vbCrLf & "     5" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 11" & vbCrLf & Math.Cos(RotationAngle * Math.PI / 180).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 21" & vbCrLf & Math.Sin(RotationAngle * Math.PI / 180).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 31" & vbCrLf & "0.0" & vbCrLf & _
                    " 73" & vbCrLf & "  1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DXFoutput
    End Function


    ''' <summary>
    ''' Points is a Array containing the x and y points for each vertex
    ''' Width is a Double value for the width Of this polyline
    ''' isClosed is a Boolean value defining If the polyline should be closed (True = will be closed)
    ''' </summary>
    Public Function LWpolyline(ByVal identifier As Double, ByVal Layer As String, ByVal Points() As Double, ByVal isClosed As Boolean, ByVal Width As Double)
        ' Points holds x0, y0, x1, y1, ... in pairs, so the vertex count is half the element
        ' count: 8 elements give UBound 7 and NumVertex 4. Group 90 has to agree with the number
        ' of 10/20 pairs the loop writes, which holds when the element count is even.
        Dim NumVertex As Integer = (UBound(Points, 1) + 1) / 2
        ' Group 70 flag: 1 makes readers join the last vertex back to the first, 0 leaves the
        ' polyline open, so a closed shape never repeats its first point in Points.
        Dim isClosedNum As Integer = 0
        If isClosed Then
            isClosedNum = 1
        End If
        ' Header written before any vertex: group 90 is the vertex count, 70 the closed flag and
        ' 43 one constant width applied to every segment.
        DXFoutput = "  0" & vbCrLf & "LWPOLYLINE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbPolyline" & vbCrLf & _
                    " 90" & vbCrLf & "        " & NumVertex & vbCrLf & _
                    " 70" & vbCrLf & "     " & isClosedNum & vbCrLf & _
                    " 43" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf

        ' Steps through Points two at a time and writes one 10/20 pair per vertex; for Points =
        ' {0,0, 4,0, 4,3} n takes 0, 2 and 4, giving vertices (0,0), (4,0), (4,3). An empty array
        ' has UBound -1, so NumVertex is 0 and the loop never runs.
        For n = 0 To UBound(Points, 1) - 1 Step 2
            DXFoutput = DXFoutput & " 10" & vbCrLf & Points(n).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf & Points(n + 1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        Next
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Same as LWpolyline apart from group 420 after the layer, a true-color value that overrides
    ''' the layer color. Color is concatenated without InvariantCulture, so it should be a whole
    ''' number to read as the 24-bit RGB integer DXF expects; note Color comes before Width in the
    ''' parameters.
    ''' </summary>
    Public Function LWpolylineColor(ByVal identifier As Double, ByVal Layer As String, ByVal Points() As Double, ByVal isClosed As Boolean, ByVal Color As Double, ByVal Width As Double)
        Dim NumVertex As Integer = (UBound(Points, 1) + 1) / 2
        Dim isClosedNum As Integer = 0
        If isClosed Then
            isClosedNum = 1
        End If
        DXFoutput = "  0" & vbCrLf & "LWPOLYLINE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "420" & vbCrLf & Color & vbCrLf & _
                    "100" & vbCrLf & "AcDbPolyline" & vbCrLf & _
                    " 90" & vbCrLf & "        " & NumVertex & vbCrLf & _
                    " 70" & vbCrLf & "     " & isClosedNum & vbCrLf & _
                    " 43" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf

        For n = 0 To UBound(Points, 1) - 1 Step 2
            DXFoutput = DXFoutput & " 10" & vbCrLf & Points(n).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf & Points(n + 1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        Next
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Bulged variant of LWpolyline: after each vertex it writes group 42, the bulge of the segment
    ''' starting at that vertex, which DXF defines as the tangent of a quarter of the arc's included
    ''' angle (0 straight, 1 a semicircle, the sign choosing the turn direction).
    ''' </summary>
    Public Function LWpolylineB(ByVal identifier As Double, ByVal Layer As String, ByVal Points() As Double, ByVal isClosed As Boolean, ByVal BulgeValues() As Double, ByVal Width As Double)
        Dim NumVertex As Integer = (UBound(Points, 1) + 1) / 2
        Dim isClosedNum As Integer = 0
        ' k starts at 1 and rises by 2 each pass, staying equal to n + 1, so each vertex's bulge
        ' is read from BulgeValues(n + 1), the slot that holds that vertex's y in Points.
        ' BulgeValues therefore needs as many elements as Points; for 3 vertices index 5 is read,
        ' and a shorter array throws IndexOutOfRangeException.
        Dim k As Integer = 1


        If isClosed Then
            isClosedNum = 1
        End If
        DXFoutput = "  0" & vbCrLf & "LWPOLYLINE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbPolyline" & vbCrLf & _
                    " 90" & vbCrLf & "        " & NumVertex & vbCrLf & _
                    " 70" & vbCrLf & "     " & isClosedNum & vbCrLf & _
                    " 43" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf

        For n = 0 To UBound(Points, 1) - 1 Step 2
            DXFoutput = DXFoutput & " 10" & vbCrLf & Points(n).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf & Points(n + 1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf _
                        & "42" & vbCrLf & BulgeValues(k).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
            k = k + 2
        Next

        Return DXFoutput
    End Function
    ''' <summary>
    ''' Combines LWpolylineB's bulges with LWpolylineColor's group 420 true color; the array layout
    ''' rules of both apply, and Color again precedes Width in the parameter list.
    ''' </summary>
    Public Function LWpolylineBColor(ByVal identifier As Double, ByVal Layer As String, ByVal Points() As Double, ByVal isClosed As Boolean, ByVal BulgeValues() As Double, ByVal Color As Double, ByVal Width As Double)
        Dim NumVertex As Integer = (UBound(Points, 1) + 1) / 2
        Dim isClosedNum As Integer = 0
        Dim k As Integer = 1
        If isClosed Then
            isClosedNum = 1
        End If
        DXFoutput = "  0" & vbCrLf & "LWPOLYLINE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "420" & vbCrLf & Color & vbCrLf & _
                    "100" & vbCrLf & "AcDbPolyline" & vbCrLf & _
                    " 90" & vbCrLf & "        " & NumVertex & vbCrLf & _
                    " 70" & vbCrLf & "     " & isClosedNum & vbCrLf & _
                    " 43" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf

        For n = 0 To UBound(Points, 1) - 1 Step 2
            DXFoutput = DXFoutput & " 10" & vbCrLf & Points(n).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf & Points(n + 1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf _
                        & "42" & vbCrLf & BulgeValues(k).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
            k = k + 2
        Next

        Return DXFoutput
    End Function

    ''' <summary>
    ''' HATCH whose boundary is the polygon in Points, written as straight edges (edge type 72 = 1)
    ''' between consecutive vertices. After the entity header come HATCHSQINI, the PatternName line,
    ''' HATCHSQMID, the edges and HATCHSQEND, so PatternName is one line between the two resources
    ''' and the other hatch groups come from them.
    ''' </summary>
    Public Function HatchSQ(ByVal identifier As Double, ByVal Layer As String, ByVal PatternName As String, ByVal Points() As Double)
        DXFoutput = "  0" & vbCrLf & "HATCH" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf
        DXFoutput = DXFoutput & My.Resources.HATCHSQINI
        DXFoutput = DXFoutput & PatternName & vbCrLf
        DXFoutput = DXFoutput & My.Resources.HATCHSQMID
        ' Each pass writes the edge from vertex (n, n+1) to the next vertex (n+2, n+3). When n
        ' reaches the last pair, UBound - 1, the edge runs back to Points(0), Points(1) and the
        ' loop exits, closing the boundary without a repeated first point. For a square {0,0, 2,0,
        ' 2,2, 0,2}, n = 0, 2 and 4 write three sides and n = 6 writes (0,2) to (0,0), four edges
        ' in all.
        For n = 0 To UBound(Points, 1) Step 2
            If n = UBound(Points, 1) - 1 Then
                DXFoutput = DXFoutput & " 72" & vbCrLf & "     1" & vbCrLf & " 10" & vbCrLf & Points(n).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf _
                            & Points(n + 1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 11" & vbCrLf & Points(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 21" & vbCrLf & Points(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
                Exit For
            End If
            DXFoutput = DXFoutput & " 72" & vbCrLf & "     1" & vbCrLf & " 10" & vbCrLf & Points(n).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf _
                        & Points(n + 1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 11" & vbCrLf & Points(n + 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 21" & vbCrLf & Points(n + 3).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        Next
        ' HATCHSQEND also closes HatchCircle, so editing it changes both hatch kinds.
        DXFoutput = DXFoutput & My.Resources.HATCHSQEND

        Return DXFoutput
    End Function
    ''' <summary>
    ''' Hatch filled inside one circle. A nonzero Color adds group 62 to the header after four
    ''' spaces; 0 leaves group 62 out, so the hatch falls back to the DXF default of taking its
    ''' color from the layer.
    ''' </summary>
    Public Function HatchCircle(ByVal identifier As Double, ByVal Layer As String, ByVal PatternName As String, ByVal X As Double, Y As Double, ByVal Radius As Double, ByVal Color As Integer)
        If Color <> 0 Then
            DXFoutput = "  0" & vbCrLf & "HATCH" & vbCrLf & _
                        "  5" & vbCrLf & identifier & vbCrLf & _
                        "330" & vbCrLf & "1F" & vbCrLf & _
                        "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                        "  8" & vbCrLf & Layer & vbCrLf & _
                        " 62" & vbCrLf & "    " & Color & vbCrLf
        Else
            DXFoutput = "  0" & vbCrLf & "HATCH" & vbCrLf & _
                        "  5" & vbCrLf & identifier & vbCrLf & _
                        "330" & vbCrLf & "1F" & vbCrLf & _
                        "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                        "  8" & vbCrLf & Layer & vbCrLf
        End If

        ' Reuses the square hatch's opening resource and pattern line, then uses HATCHCMID in
        ' place of HATCHSQMID, so only the boundary part differs between the two hatch kinds.
        DXFoutput = DXFoutput & My.Resources.HATCHSQINI
        DXFoutput = DXFoutput & PatternName & vbCrLf

        DXFoutput = DXFoutput & My.Resources.HATCHCMID
        ' One circular-arc edge (edge type 72 = 2): centre X, Y in 10/20, Radius in 40, start
        ' angle 0.0 and end angle 360.0 for a full circle, and 73 = 1 marking it
        ' counter-clockwise.
        DXFoutput = DXFoutput & " 72" & vbCrLf & "     2" & vbCrLf & " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 40" _
                    & vbCrLf & Radius.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & " 50" & vbCrLf & "0.0" & vbCrLf & " 51" & vbCrLf & "360.0" & vbCrLf & " 73" & vbCrLf & "     1" & vbCrLf

        DXFoutput = DXFoutput & My.Resources.HATCHSQEND

        Return DXFoutput
    End Function


    ''' <summary>
    ''' LINE used inside a dimension block: handle identifier, fixed owner handle 67B shared with
    ''' the other dimension pieces, layer from DimLayer, and fixed color (62), transparency (440)
    ''' and lineweight (370) values. It is Private and DimensionBlock is its only caller, which
    ''' fixes the handle offsets it receives.
    ''' </summary>
    Private Function DimensionLine(ByVal identifier As Double, ByVal xi As Double, ByVal yi As Double, ByVal xf As Double, ByVal yf As Double)
        DimLine = "  0" & vbCrLf & "LINE" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "67B" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & DimLayer & vbCrLf & _
                    " 62" & vbCrLf & "     1" & vbCrLf & _
                    "440" & vbCrLf & " 16777216" & vbCrLf & _
                    "370" & vbCrLf & "    -2" & vbCrLf & _
                    "100" & vbCrLf & "AcDbLine" & vbCrLf & _
                    " 10" & vbCrLf & xi.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & yi.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 11" & vbCrLf & xf.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 21" & vbCrLf & yf.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 31" & vbCrLf & "0.0" & vbCrLf
        Return DimLine
    End Function


    ''' <summary>
    ''' INSERT of the block named _Dot at (x, y), scaled by Diameter on all three axes and rotated
    ''' by Angle in degrees; the drawing must define a _Dot block for the reference to resolve.
    ''' DimensionBlock passes 0.08 with angles 270/90 for vertical and 0/180 for horizontal
    ''' dimensions.
    ''' </summary>
    Private Function DimensionDot(ByVal identifier As Double, ByVal x As Double, ByVal y As Double, ByVal Diameter As Double, ByVal Angle As Double)

        DimDot = "  0" & vbCrLf & "INSERT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "67B" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & DimLayer & vbCrLf & _
                    " 62" & vbCrLf & "     1" & vbCrLf & _
                    "440" & vbCrLf & " 16777216" & vbCrLf & _
                    "370" & vbCrLf & "    -2" & vbCrLf & _
                    "100" & vbCrLf & "AcDbBlockReference" & vbCrLf & _
                    "  2" & vbCrLf & "_Dot" & vbCrLf & _
                    " 10" & vbCrLf & x.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 20" & vbCrLf & y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 30" & vbCrLf & "0.0" & vbCrLf & _
          " 41" & vbCrLf & Diameter.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 42" & vbCrLf & Diameter.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 43" & vbCrLf & Diameter.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 50" & vbCrLf & Angle.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        Return DimDot
    End Function

    ''' <summary>
    ''' MTEXT label inside a dimension block, anchored by its centre (attachment 5) on (X, Y);
    ''' DimensionBlock passes Width 0.0, so the label gets no wrapping width.
    ''' </summary>
    Private Function DimensionText(ByVal identifier As Double, ByVal X As Double, Y As Double, Height As Double, ByVal Width As Double, ByVal TextVal As String, ByVal Style As String)
        DimText = "  0" & vbCrLf & "MTEXT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "67B" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & DimLayer & vbCrLf & _
                    " 62" & vbCrLf & "     1" & vbCrLf & _
                    "440" & vbCrLf & " 16777216" & vbCrLf & _
                    "100" & vbCrLf & "AcDbMText" & vbCrLf & _
                    " 10" & vbCrLf & X.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 20" & vbCrLf & Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 30" & vbCrLf & "0.0" & vbCrLf & _
                    " 40" & vbCrLf & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 41" & vbCrLf & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                    " 46" & vbCrLf & "0.0" & vbCrLf & _
                    " 71" & vbCrLf & "     5" & vbCrLf & _
                    " 72" & vbCrLf & "     1" & vbCrLf & _
                    "  1" & vbCrLf & TextVal & vbCrLf & _
                    "  7" & vbCrLf & Style & vbCrLf & _
                    " 73" & vbCrLf & "     1" & vbCrLf & _
                    " 44" & vbCrLf & "1.0" & vbCrLf
        Return DimText
    End Function


    ''' <summary>
    ''' POINT on layer Defpoints whatever DimLayer holds; DimensionBlock writes three of them, at
    ''' the two measured points and at a third point derived from the text position.
    ''' </summary>
    Private Function DimensionPoint(ByVal identifier As Double, ByVal x As Double, ByVal y As Double)
        DimPoint = "  0" & vbCrLf & "POINT" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "67B" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & "Defpoints" & vbCrLf & _
                    " 62" & vbCrLf & "     0" & vbCrLf & _
                    "440" & vbCrLf & " 16777216" & vbCrLf & _
                    "100" & vbCrLf & "AcDbPoint" & vbCrLf & _
                    " 10" & vbCrLf & x.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 20" & vbCrLf & y.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 30" & vbCrLf & "0.0" & vbCrLf
        Return DimPoint
    End Function


    ''' <summary>
    ''' Table record for the anonymous block named *D plus BlockID, so BlockID 3 gives *D3.
    ''' DimensionBlock and the DIMENSION entity must use the same BlockID, since they are linked by
    ''' that name. identifier is this record's handle and must lie outside the identifier to
    ''' identifier + 11 range DimensionBlock uses.
    ''' </summary>
    Public Function DimensionBlockRecord(ByVal identifier As Double, ByVal BlockID As Double)
        DimBlockRecord = "  0" & vbCrLf & "BLOCK_RECORD" & vbCrLf & _
          "  5" & vbCrLf & identifier & vbCrLf & _
          "330" & vbCrLf & "1" & vbCrLf & _
          "100" & vbCrLf & "AcDbSymbolTableRecord" & vbCrLf & _
          "100" & vbCrLf & "AcDbBlockTableRecord" & vbCrLf & _
          "  2" & vbCrLf & "*D" & BlockID & vbCrLf & _
          "340" & vbCrLf & "0" & vbCrLf & _
          " 70" & vbCrLf & "     0" & vbCrLf & _
          "280" & vbCrLf & "     1" & vbCrLf & _
          "281" & vbCrLf & "     0" & vbCrLf
        Return DimBlockRecord
    End Function


    ''' <summary>
    ''' Draws what a CAD reader shows for one linear dimension as an anonymous block: two extension
    ''' lines, a dimension line split into two halves around the label, two _Dot inserts, the MTEXT
    ''' label and three Defpoints markers. H_orientation False measures along y with the dimension
    ''' line at x = ptext(0); True measures along x with the line at y = ptext(1). Handles run from
    ''' identifier to identifier + 11, so the next free handle is identifier + 12.
    ''' </summary>
    Public Function DimensionBlock(ByVal identifier As Double, ByVal BlockID As Double, ByVal p1() As Double, ByVal p2() As Double, ByVal ptext() As Double, ByVal H_orientation As Boolean, ByVal TextVal As String, ByVal TextHeight As Double, ByVal Mirror As Boolean)
        ' Mirror flips the sign of the 0.15 offset on both ends of each extension line; in a
        ' horizontal dimension the lines run from p1(1) + 0.15 normally and from p1(1) - 0.15 when
        ' mirrored.
        Dim MirrorSign As Integer = 1
        If Mirror = True Then
            MirrorSign = -1
        End If

        ' BLOCK header: group 70 = 1 marks an anonymous block, the base point is the origin and
        ' the contents are written in the same coordinates as the measured points, group 3 repeats
        ' the name and group 1 is an empty value line.
        DimBlock = "  0" & vbCrLf & "BLOCK" & vbCrLf & _
          "  5" & vbCrLf & identifier & vbCrLf & _
          "330" & vbCrLf & "67B" & vbCrLf & _
          "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
          "  8" & vbCrLf & "0" & vbCrLf & _
          "100" & vbCrLf & "AcDbBlockBegin" & vbCrLf & _
          "  2" & vbCrLf & "*D" & BlockID & vbCrLf & _
          " 70" & vbCrLf & "     1" & vbCrLf & _
          " 10" & vbCrLf & "0.0" & vbCrLf & _
          " 20" & vbCrLf & "0.0" & vbCrLf & _
          " 30" & vbCrLf & "0.0" & vbCrLf & _
          "  3" & vbCrLf & "*D" & BlockID & vbCrLf & _
          "  1" & vbCrLf & vbCrLf
        ' Vertical case: ptext is an array, so overwriting ptext(1) with the midpoint of the two y
        ' values is visible to the caller and to a later DimensionV that gets the same array.
        If H_orientation = False Then
            ptext(1) = (p2(1) + p1(1)) / 2.0
            DimBlock = DimBlock & DimensionLine(identifier + 1, p1(0) + 0.15 * MirrorSign, p1(1), ptext(0) + 0.15 * MirrorSign, p1(1))
            DimBlock = DimBlock & DimensionLine(identifier + 2, p2(0) + 0.15 * MirrorSign, p2(1), ptext(0) + 0.15 * MirrorSign, p2(1))
            ' Example: p1 = (0, 0), p2 = (0, 3), ptext = (-1, any), Mirror False: ptext(1) becomes
            ' 1.5, the extension lines run (0.15, 0)-(-0.85, 0) and (0.15, 3)-(-0.85, 3), and the
            ' dimension line halves (-1, 0)-(-1, 1.325) and (-1, 3)-(-1, 1.675) leave a 0.35 gap
            ' for the label at (-1, 1.5).
            DimBlock = DimBlock & DimensionLine(identifier + 3, ptext(0), p1(1), ptext(0), (p2(1) + p1(1)) / 2.0 - 0.175)
            DimBlock = DimBlock & DimensionLine(identifier + 4, ptext(0), p2(1), ptext(0), (p2(1) + p1(1)) / 2.0 + 0.175)
            ' End dots sit where the dimension line meets each extension line, rotated 270 at p1
            ' and 90 at p2.
            DimBlock = DimBlock & DimensionDot(identifier + 5, ptext(0), p1(1), 0.08, 270.0)
            DimBlock = DimBlock & DimensionDot(identifier + 6, ptext(0), p2(1), 0.08, 90.0)
            DimBlock = DimBlock & DimensionText(identifier + 7, ptext(0), ptext(1), TextHeight, 0.0, "\A1;" & TextVal, "Standard")
            ' Defpoints markers at the two measured points and at (ptext(0), p2(1)), where the
            ' dimension line meets the second extension line.
            DimBlock = DimBlock & DimensionPoint(identifier + 8, p1(0), p1(1))
            DimBlock = DimBlock & DimensionPoint(identifier + 9, p2(0), p2(1))
            DimBlock = DimBlock & DimensionPoint(identifier + 10, ptext(0), p2(1))
        Else
            ' Horizontal case, again changing the caller's array: ptext(0) becomes the midpoint of
            ' the two x values. Example: p1 = (0, 0), p2 = (4, 0), ptext = (any, 1), Mirror False:
            ' ptext(0) = 2, extension lines (0, 0.15)-(0, 1.15) and (4, 0.15)-(4, 1.15), dimension
            ' line halves (0, 1)-(1.75, 1) and (4, 1)-(2.25, 1), leaving a 0.5 gap around the
            ' label at (2, 1), wider than the vertical case's 0.35.
            ptext(0) = (p2(0) + p1(0)) / 2.0
            DimBlock = DimBlock & DimensionLine(identifier + 1, p1(0), p1(1) + 0.15 * MirrorSign, p1(0), ptext(1) + 0.15 * MirrorSign)
            DimBlock = DimBlock & DimensionLine(identifier + 2, p2(0), p2(1) + 0.15 * MirrorSign, p2(0), ptext(1) + 0.15 * MirrorSign)
            DimBlock = DimBlock & DimensionLine(identifier + 3, p1(0), ptext(1), (p1(0) + p2(0)) / 2.0 - 0.25, ptext(1))
            DimBlock = DimBlock & DimensionLine(identifier + 4, p2(0), ptext(1), (p1(0) + p2(0)) / 2.0 + 0.25, ptext(1))
            ' Dots at both ends of the dimension line, rotated 0 at p1 and 180 at p2.
            DimBlock = DimBlock & DimensionDot(identifier + 5, p1(0), ptext(1), 0.08, 0.0)
            DimBlock = DimBlock & DimensionDot(identifier + 6, p2(0), ptext(1), 0.08, 180.0)
            ' \A1; is the MTEXT inline code for middle vertical alignment, prepended so the label
            ' centres on the dimension line; the text style is fixed to Standard here.
            DimBlock = DimBlock & DimensionText(identifier + 7, ptext(0), ptext(1), TextHeight, 0.0, "\A1;" & TextVal, "Standard")
            DimBlock = DimBlock & DimensionPoint(identifier + 8, p1(0), p1(1))
            DimBlock = DimBlock & DimensionPoint(identifier + 9, p2(0), p2(1))
            ' The third marker is (ptext(0), p1(1)), the midpoint between the measured points when
            ' both share the same y.
            DimBlock = DimBlock & DimensionPoint(identifier + 10, ptext(0), p1(1))
        End If
        ' ENDBLK takes handle identifier + 11 and a fixed owner handle 29A, not the 67B used
        ' above; BLOCK and ENDBLK both sit on layer 0.
        DimBlock = DimBlock & "  0" & vbCrLf & "ENDBLK" & vbCrLf & _
          "  5" & vbCrLf & identifier + 11 & vbCrLf & _
          "330" & vbCrLf & "29A" & vbCrLf & _
          "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
          "  8" & vbCrLf & "0" & vbCrLf & _
          "100" & vbCrLf & "AcDbBlockEnd" & vbCrLf
        Return DimBlock
    End Function


    ''' <summary>
    ''' DIMENSION for a horizontal measurement that names block *D plus BlockID in group 2, so a
    ''' DimensionBlock with the same BlockID and H_orientation True has to exist for it to show
    ''' graphics. Group 10 is (p1(0), ptext(1)) on the dimension line, 11/21 the text midpoint
    ''' ptext, 13/23 and 14/24 the measured points p1 and p2, group 1 the Measure text and group 3
    ''' the dimension style name.
    ''' </summary>
    Public Function DimensionH(ByVal identifier As Double, ByVal Layer As String, ByVal BlockID As Double, ByVal Style As String, ByVal p1() As Double, ByVal p2() As Double, ByVal ptext() As Double, ByVal Measure As String, ByVal Scale As Double)

        DXFoutput = "  0" & vbCrLf & "DIMENSION" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbDimension" & vbCrLf & _
                    "280" & vbCrLf & "     0" & vbCrLf & _
                    "  2" & vbCrLf & "*D" & BlockID & vbCrLf & _
                    " 10" & vbCrLf & p1(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 20" & vbCrLf & ptext(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 30" & vbCrLf & "0.0" & vbCrLf & _
          " 11" & vbCrLf & ptext(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 21" & vbCrLf & ptext(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 31" & vbCrLf & "0.0" & vbCrLf & _
          " 70" & vbCrLf & "    33" & vbCrLf & _
          "  1" & vbCrLf & Measure & vbCrLf & _
          " 71" & vbCrLf & "     5" & vbCrLf & _
          " 42" & vbCrLf & Math.Round(p2(0) - p1(0), 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 73" & vbCrLf & "     0" & vbCrLf & _
          " 74" & vbCrLf & "     0" & vbCrLf & _
          " 75" & vbCrLf & "     0" & vbCrLf & _
          "  3" & vbCrLf & Style & vbCrLf & _
          "100" & vbCrLf & "AcDbAlignedDimension" & vbCrLf & _
          " 13" & vbCrLf & p1(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 23" & vbCrLf & p1(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 33" & vbCrLf & "0.0" & vbCrLf & _
          " 14" & vbCrLf & p2(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 24" & vbCrLf & p2(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        ' Group 70 above is 33, the aligned type (1) plus the flag (32) for a block used only by
        ' this dimension, and group 42 is the signed x distance rounded to two places: p1(0) =
        ' 0.5, p2(0) = 3.956 gives 3.46. DIMENSION_CLOSE is followed straight by Scale as a value
        ' line and a 1002 closing brace, so the resource text must end where that value belongs;
        ' DimensionHlin writes a comparable ACAD DSTYLE group inline.
        DXFoutput = DXFoutput & My.Resources.DIMENSION_CLOSE
        DXFoutput = DXFoutput & Scale.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                                "1002" & vbCrLf & _
                                "}" & vbCrLf
        Return DXFoutput
    End Function


    ''' <summary>
    ''' Horizontal DIMENSION like DimensionH, but group 70 is 32, the rotated type with the
    ''' block-only flag, and it adds the AcDbRotatedDimension subclass after AcDbAlignedDimension;
    ''' with no group 50 the rotation angle defaults to 0, keeping it horizontal. Its XData is
    ''' written inline: application ACAD, a DSTYLE override list in braces with code 40 set to Scale
    ''' as a 1040 real.
    ''' </summary>
    Public Function DimensionHlin(ByVal identifier As Double, ByVal Layer As String, ByVal BlockID As Double, ByVal Style As String, ByVal p1() As Double, ByVal p2() As Double, ByVal ptext() As Double, ByVal Measure As String, ByVal Scale As Double)

        DXFoutput = "  0" & vbCrLf & "DIMENSION" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbDimension" & vbCrLf & _
                    "280" & vbCrLf & "     0" & vbCrLf & _
                    "  2" & vbCrLf & "*D" & BlockID & vbCrLf & _
                    " 10" & vbCrLf & p1(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 20" & vbCrLf & ptext(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 30" & vbCrLf & "0.0" & vbCrLf & _
          " 11" & vbCrLf & ptext(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 21" & vbCrLf & ptext(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 31" & vbCrLf & "0.0" & vbCrLf & _
          " 70" & vbCrLf & "    32" & vbCrLf & _
          " 71" & vbCrLf & "     5" & vbCrLf & _
          " 42" & vbCrLf & Math.Round(p2(0) - p1(0), 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 73" & vbCrLf & "     0" & vbCrLf & _
          " 74" & vbCrLf & "     0" & vbCrLf & _
          " 75" & vbCrLf & "     0" & vbCrLf & _
          "  3" & vbCrLf & Style & vbCrLf & _
          "100" & vbCrLf & "AcDbAlignedDimension" & vbCrLf & _
          " 13" & vbCrLf & p1(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 23" & vbCrLf & p1(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 33" & vbCrLf & "0.0" & vbCrLf & _
          " 14" & vbCrLf & p2(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 24" & vbCrLf & p2(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 34" & vbCrLf & "0.0" & vbCrLf & _
          "100" & vbCrLf & "AcDbRotatedDimension" & vbCrLf & _
          "1001" & vbCrLf & "ACAD" & vbCrLf & _
          "1000" & vbCrLf & "DSTYLE" & vbCrLf & _
          "1002" & vbCrLf & "{" & vbCrLf & _
          "1070" & vbCrLf & "    40" & vbCrLf & _
          "1040" & vbCrLf & Scale.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          "1002" & vbCrLf & "}" & vbCrLf
        Return DXFoutput
    End Function


    ''' <summary>
    ''' Vertical counterpart of DimensionH: group 10 is (ptext(0), p2(1)), where the dimension line
    ''' meets p2's extension line, and group 42 is p2(1) - p1(1) rounded to two places, so p2 above
    ''' p1 gives a positive value. It pairs with a DimensionBlock built with H_orientation False and
    ''' the same BlockID, and it ends with the same DIMENSION_CLOSE and Scale tail as DimensionH.
    ''' </summary>
    Public Function DimensionV(ByVal identifier As Double, ByVal Layer As String, ByVal BlockID As Double, ByVal Style As String, ByVal p1() As Double, ByVal p2() As Double, ByVal ptext() As Double, ByVal Measure As String, ByVal Scale As Double)

        DXFoutput = "  0" & vbCrLf & "DIMENSION" & vbCrLf & _
                    "  5" & vbCrLf & identifier & vbCrLf & _
                    "330" & vbCrLf & "1F" & vbCrLf & _
                    "100" & vbCrLf & "AcDbEntity" & vbCrLf & _
                    "  8" & vbCrLf & Layer & vbCrLf & _
                    "100" & vbCrLf & "AcDbDimension" & vbCrLf & _
                    "280" & vbCrLf & "     0" & vbCrLf & _
                    "  2" & vbCrLf & "*D" & BlockID & vbCrLf & _
                    " 10" & vbCrLf & ptext(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 20" & vbCrLf & p2(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 30" & vbCrLf & "0.0" & vbCrLf & _
          " 11" & vbCrLf & ptext(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 21" & vbCrLf & ptext(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 31" & vbCrLf & "0.0" & vbCrLf & _
          " 70" & vbCrLf & "    33" & vbCrLf & _
          "  1" & vbCrLf & Measure & vbCrLf & _
          " 71" & vbCrLf & "     5" & vbCrLf & _
          " 42" & vbCrLf & Math.Round(p2(1) - p1(1), 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 73" & vbCrLf & "     0" & vbCrLf & _
          " 74" & vbCrLf & "     0" & vbCrLf & _
          " 75" & vbCrLf & "     0" & vbCrLf & _
          "  3" & vbCrLf & Style & vbCrLf & _
          "100" & vbCrLf & "AcDbAlignedDimension" & vbCrLf & _
          " 13" & vbCrLf & p1(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 23" & vbCrLf & p1(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 33" & vbCrLf & "0.0" & vbCrLf & _
          " 14" & vbCrLf & p2(0).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
          " 24" & vbCrLf & p2(1).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf
        DXFoutput = DXFoutput & My.Resources.DIMENSION_CLOSE
        DXFoutput = DXFoutput & Scale.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCrLf & _
                                "1002" & vbCrLf & _
                                "}" & vbCrLf
        Return DXFoutput
    End Function

    ''' <summary>
    ''' Joins the three section strings in file order, header, blocks, entities, and appends the
    ''' closing resource; no separator is added, so each part must already end with a line break.
    ''' </summary>
    Public Function DXF_close(ByVal HeaderAndTextSection As String, ByVal BlockSection As String, ByVal EntitieSection As String)
        DXFoutput = HeaderAndTextSection & BlockSection & EntitieSection & My.Resources._5_CloseDXF
        Return DXFoutput
    End Function

End Class
