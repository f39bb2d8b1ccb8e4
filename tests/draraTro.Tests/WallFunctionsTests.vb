Imports WallFunctions

Public Class WallFunctionsTests
    ' ColumnsModule keeps one ScanPolygon; its FillBE offsets a point along a wall segment.
    <Fact>
    Public Sub FillBE_OffsetsAlongTheSegmentFromTheChosenEnd()
        Dim scan As New ScanPolygon()
        Dim p = scan.FillBE(0, 0, 3, 4, 5, 1)
        Assert.Equal(3.0, CDbl(p(1)), 3)
        Assert.Equal(4.0, CDbl(p(2)), 3)
        Dim q = scan.FillBE(0, 0, 3, 4, 5, 2)
        Assert.Equal(6.0, CDbl(q(1)), 3)
        Assert.Equal(8.0, CDbl(q(2)), 3)
    End Sub
End Class
