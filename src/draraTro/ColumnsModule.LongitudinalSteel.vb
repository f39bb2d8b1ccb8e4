' Computes longitudinal steel areas for the element at ColumnIndex at a height Y, reading its
' encoded fields from Av_Vertical, the placed-bar grid FormularioPpal.ColRefuerzoColocadoDG and
' the per-size table Settings.DG. GetColSteel adds up every placed bar whose vertical range covers
' Y, plus a mesh term when Av_Vertical field 1 is set. GetWallEndSteel counts bars by type near
' each end of the wall and returns the smaller end area. Both functions find the floor from
' CoordenadasDeEntrePisos with a 0.1 margin and turn it into an index Rtd through the Level and
' SppV lists. ColumnIndex must be set first, and GetWallEndSteel may read
' ConfinamientoDialog.AutoReBarLayout.
Partial Module ColumnsModule


    ''' <summary>
    ''' Returns the total steel area at height Y. It is the sum of Settings.DG column 2 times the
    ''' bar count for each grid row that covers Y, or a splice value from BarrasEmpalmaCon instead,
    ''' plus a mesh term for walls.
    ''' </summary>
    Function GetColSteel(ByVal Y As Double, ByVal VectorPosition As Integer)

        Dim TotalSteel As Double
        Dim Rtd As Integer
        ' Holds the grid row indices already counted, including both rows of a splice, so that
        ' neither row is added again.
        Dim StPos As New ArrayList
        Dim Spl() As String = Split(Av_Vertical(21, ColumnIndex), ",")
        Dim SppV2() As String
        Dim Level() As String = Split(Av_Vertical(8, ColumnIndex), ",")
        Dim SppV() As String = Split(Av_Vertical(9, ColumnIndex), "-")
        Dim DimCol() As String
        Dim AreaSlope() As String = Split(Av_Vertical(13, ColumnIndex), "-")
        Dim TypeCount As Integer
        Dim h_a, h_f As Double
        Dim A_Slope, B_Slope As Double
        Dim BigVarYS, BigVarXS As Double
        Dim SrcTypContNumCol() As String
        ' Holds the bar types (grid cell 6) whose count was capped by RefuerzoVertDisponible.
        ' After a type is capped, later rows of that type add nothing.
        Dim TestTypes As New ArrayList

        Y = Math.Round(Y, 4)

        Try

            For R = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                ' When cell 4 or cell 5 is "90", column 5 of the Settings.DG row chosen by cell 1
                ' is taken off the row's usable top, once for each cell.
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(4).Value = "90" Then
                    h_a = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(1).Value).Cells(5).Value
                Else
                    h_a = 0
                End If
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(5).Value = "90" Then
                    h_f = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(1).Value).Cells(5).Value
                Else
                    h_f = 0
                End If

                ' Both ends are inclusive. For example, a start of 3.0 and a length of 3.0 with
                ' one "90" deduction of 0.3 covers Y from 3.0 to 5.7.
                If Y >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(3).Value / IDUnitsConv(0)) And Y <= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(3).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(2).Value / IDUnitsConv(8)) - h_a - h_f Then
                    If Not StPos.Contains(R) Then
                        ' Splices are checked only when field 1 is empty, which means the mesh
                        ' branch below is not used.
                        If Av_Vertical(1, ColumnIndex) = "" Then
                            For ST = 0 To UBound(BarrasEmpalmaCon, 1)
                                ' The splice zone is open at both ends, so a Y exactly on column 2
                                ' or column 3 falls through to the normal per-row sum.
                                If Y > BarrasEmpalmaCon(ST, 2) And Y < BarrasEmpalmaCon(ST, 3) Then

                                    If R = ST Or R = BarrasEmpalmaCon(ST, 0) Then
                                        TotalSteel = TotalSteel + BarrasEmpalmaCon(ST, 1)
                                        StPos.Add(CInt(BarrasEmpalmaCon(ST, 0)))
                                        StPos.Add(ST)
                                        ' Skips the normal addition, so the spliced pair adds only
                                        ' BarrasEmpalmaCon column 1.
                                        GoTo lbl
                                    End If
                                End If
                            Next
                        End If

                        TypeCount = FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(0).Value
                        If TestTypes.Contains(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(6).Value) Then
                        Else
                            ' For example, 8 bars of a type with 6 available gives TypeCount 6,
                            ' and the type is recorded. With 4 bars the type is not recorded, so a
                            ' later row of the same type adds its bars again.
                            If TypeCount >= RefuerzoVertDisponible(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(6).Value, VectorPosition) Then
                                TypeCount = RefuerzoVertDisponible(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(6).Value, VectorPosition)
                                TestTypes.Add(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(6).Value)
                            End If
                            TotalSteel = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(R).Cells(1).Value).Cells(2).Value * TypeCount + TotalSteel
                            StPos.Add(R)
                        End If
lbl:
                    End If
                End If
            Next

            ' Mesh term. It is added only when field 1 is not empty and the count of floors
            ' matches the count of Spl entries.
            If Av_Vertical(1, ColumnIndex) <> "" Then

                If UBound(CoordenadasDeEntrePisos, 1) = UBound(Spl, 1) Then
                    For PisoCont = 0 To UBound(CoordenadasDeEntrePisos, 1)
                        ' Y, rounded to 3 places, must lie strictly between the floor's column 0
                        ' minus 0.1 and column 3 plus 0.1.
                        If CoordenadasDeEntrePisos(PisoCont, 0) - 0.1 < Math.Round(Y, 3) And CoordenadasDeEntrePisos(PisoCont, 3) + 0.1 > Math.Round(Y, 3) Then
                            SppV2 = Split(Spl(PisoCont), "_")
                            ' The Spl entry for the floor must have exactly three "_" parts. Part
                            ' 0 multiplies the area and part 2 selects the Mallas column.
                            If SppV2(0) <> "" And UBound(SppV2, 1) = 2 Then

                                For B = 0 To UBound(SppV, 1)
                                    ' If no entry matches, Rtd keeps its default of 0, so entry 0
                                    ' of fields 13 and 14 is used.
                                    If Level(PisoCont) = SppV(B) Then
                                        Rtd = B
                                        Exit For
                                    End If
                                Next

                                SrcTypContNumCol = Split(Av_Vertical(14, ColumnIndex), "-")

                                SrcTypContNumCol = Split(SrcTypContNumCol(Rtd), "x")

                                AreaSlope = Split(Av_Vertical(13, ColumnIndex), "-")
                                AreaSlope = Split(AreaSlope(Rtd), "_")

                                A_Slope = 0
                                B_Slope = 0
                                BigVarXS = 0
                                BigVarYS = 0

                                For J = 0 To UBound(AreaSlope, 1)

                                    DimCol = Split(AreaSlope(J), ",")

                                    ' Each segment with at least three values adds the length of
                                    ' its X run (values 2 and 0) and of its Y run (values 5 and
                                    ' 3).
                                    If UBound(DimCol, 1) >= 2 Then
                                        A_Slope = A_Slope + Math.Abs(DimCol(2) - DimCol(0))
                                        B_Slope = B_Slope + Math.Abs(DimCol(5) - DimCol(3))

                                        If Math.Abs(DimCol(2) - DimCol(0)) > BigVarXS Then
                                            BigVarXS = Math.Abs(DimCol(2) - DimCol(0))
                                        End If
                                        If Math.Abs(DimCol(5) - DimCol(3)) > BigVarYS Then
                                            BigVarYS = Math.Abs(DimCol(5) - DimCol(3))
                                        End If
                                    End If
                                Next

                                ' The values are non-negative, so each sum is at least the largest
                                ' single run, and the sums are what is finally taken off.
                                If B_Slope > BigVarYS Then BigVarYS = B_Slope
                                If A_Slope > BigVarXS Then BigVarXS = A_Slope

                                Dim MeshLength As Double

                                ' The longer of the two side lengths is used, in cm, divided by
                                ' 100. For example, a 300x20 section with cover 0.05 and an X run
                                ' of 0.4 gives 3.0 - 0.1 - 0.4 - 0.2 = 2.3.
                                If CDbl(SrcTypContNumCol(0)) > CDbl(SrcTypContNumCol(1)) Then
                                    MeshLength = SrcTypContNumCol(0) / 100 - (Settings.RecubrimientoMurosTXT.Value * 2) - BigVarXS
                                    If BigVarXS > 0 Then MeshLength = MeshLength - 0.2
                                Else
                                    MeshLength = SrcTypContNumCol(1) / 100 - (Settings.RecubrimientoMurosTXT.Value * 2) - BigVarYS
                                    If BigVarYS > 0 Then MeshLength = MeshLength - 0.2
                                End If

                                Dim BarInHoop As Double = 0

                                ' A MeshLength under 0.35 leaves BarInHoop at 0, so the mesh adds
                                ' nothing.
                                If MeshLength >= 0.35 Then
                                    ' Worked example: MeshLength 2.9, wall cover 0.05 and spacing 0.2
                                    ' give (2.8 / 0.2) + 1 - 0.5 = 14.5. Math.Round rounds half to
                                    ' even, so the count is 14 bars. The cover is taken off again
                                    ' here, on top of the two covers already in MeshLength.
                                    BarInHoop = (((MeshLength - (Settings.RecubrimientoMurosTXT.Value * 2)) / Mallas(3, SppV2(2))) + 1) - 0.5
                                    BarInHoop = Math.Round(BarInHoop, 0)
                                End If

                                ' Each bar adds pi/4 times the square of (Mallas row 1 / 10). For
                                ' example, 14 bars with a value of 10 give about 11.0, and a
                                ' multiplier of 2 gives 22.0.
                                TotalSteel = TotalSteel + (BarInHoop * Math.PI / 4) * ((Mallas(1, SppV2(2)) / 10) ^ 2) * SppV2(0)

                            End If


                            ' Only the first floor that matches is used, even when its Spl entry
                            ' failed the three-part test.
                            Exit For
                        End If
                    Next
                End If
            End If

            ' This never returns zero: an empty result gives 0.1. An exception is passed on to
            ' the caller.
            If TotalSteel = 0 Then TotalSteel = 0.1

            ' The result is untyped, so callers get a Double inside an Object.
            GetColSteel = TotalSteel

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the steel area at the weaker end of the wall. Bars within D_end of either end are
    ''' sorted into a start group and an end group, and the smaller total is returned. The result is
    ''' 0 when no floor matches Y.
    ''' </summary>
    Function GetWallEndSteel(ByVal Y As Double, ByVal D_end As Double, ByVal SectionAs As Double)

        Dim Ast, A1, A2, h_a, h_f As Double
        Dim Rtd As Integer
        Dim SppV(), Level(), confinement() As String
        ' TypeCount and AreaSlope are used here as per-type bar counts for the start end and the
        ' far end, indexed by bar type up to MaxNumTipCol.
        Dim TypeCount(), AreaSlope() As Integer
        Dim CentersX(), CentersY() As String
        Dim SrcTypContNumCol() As String

        Level = Split(Av_Vertical(8, ColumnIndex), ",")
        SppV = Split(Av_Vertical(9, ColumnIndex), "-")
        ReDim TypeCount(MaxNumTipCol)
        ReDim AreaSlope(MaxNumTipCol)
        CentersX = Split(Av_Vertical(19, ColumnIndex), ",")
        CentersY = Split(Av_Vertical(20, ColumnIndex), ",")

        Try

            For PisoCont = 0 To UBound(CoordenadasDeEntrePisos, 1)
                If CoordenadasDeEntrePisos(PisoCont, 0) - 0.1 < Math.Round(Y, 3) And CoordenadasDeEntrePisos(PisoCont, 3) + 0.1 > Math.Round(Y, 3) Then
                    For J = 0 To UBound(SppV, 1)
                        If Level(PisoCont) = SppV(J) Then
                            Rtd = J
                            Exit For
                        End If
                    Next

                    SrcTypContNumCol = Split(Av_Vertical(14, ColumnIndex), "-")
                    SrcTypContNumCol = Split(SrcTypContNumCol(Rtd), "x")

                    confinement = Split(Av_Vertical(16, ColumnIndex), "-")
                    confinement = Split(confinement(Rtd), ",")

                    ' Fewer than three values means no bar layout is stored for this floor.
                    If UBound(confinement) < 2 Then

                        If SectionAs = 0 Then
                            ' Leaves with both count arrays at zero, so the grid loop below adds
                            ' nothing and the function returns 0.
                            Exit For
                        End If

                        confinement = ConfinamientoDialog.AutoReBarLayout

                        ' Each triple is x, y and a value that is added straight to A1 or A2. The
                        ' coordinates are used without the DisX/DisY shift.
                        For Bar As Integer = 0 To UBound(confinement, 1) Step 3
                            If CDbl(SrcTypContNumCol(0)) > CDbl(SrcTypContNumCol(1)) Then
                                ' Only the longer side is checked. For example, a length of 300 cm
                                ' and a D_end of 0.5 put coordinates below 0.5 at the start and
                                ' above 2.5 at the end. Bars in between are not counted.
                                If confinement(Bar) < D_end Then
                                    A1 = A1 + confinement(Bar + 2)
                                ElseIf confinement(Bar) > (SrcTypContNumCol(0) / 100) - D_end Then
                                    A2 = A2 + confinement(Bar + 2)
                                End If
                            Else
                                If confinement(Bar + 1) < D_end Then
                                    A1 = A1 + confinement(Bar + 2)
                                ElseIf confinement(Bar + 1) > (SrcTypContNumCol(1) / 100) - D_end Then
                                    A2 = A2 + confinement(Bar + 2)
                                End If
                            End If
                        Next

                        If A1 < A2 Then
                            Ast = A1
                        Else
                            Ast = A2
                        End If

                        GetWallEndSteel = Ast
                        ' Returns at once, skipping the grid loop, so only the layout values are
                        ' summed.
                        Exit Function


                    Else

                        Dim DisX, DisY As Double

                        ' This shifts coordinates so that 0 falls half a side (cm / 200) before
                        ' CentersX, which makes 0 the wall's start.
                        DisX = CentersX(PisoCont) - SrcTypContNumCol(0) / 200
                        DisY = CentersY(PisoCont) - SrcTypContNumCol(1) / 200

                        ' Here the third value of each triple is a bar type index, not an area. It
                        ' is counted per end and turned into an area from the grid below.
                        For Bar As Integer = 0 To UBound(confinement, 1) Step 3

                            If CDbl(SrcTypContNumCol(0)) > CDbl(SrcTypContNumCol(1)) Then
                                If confinement(Bar) - DisX < D_end Then
                                    TypeCount(confinement(Bar + 2)) = TypeCount(confinement(Bar + 2)) + 1
                                ElseIf confinement(Bar) - DisX > SrcTypContNumCol(0) / 100 - D_end Then
                                    AreaSlope(confinement(Bar + 2)) = AreaSlope(confinement(Bar + 2)) + 1
                                End If
                            Else
                                If confinement(Bar + 1) - DisY < D_end Then
                                    TypeCount(confinement(Bar + 2)) = TypeCount(confinement(Bar + 2)) + 1
                                ElseIf confinement(Bar + 1) - DisY > SrcTypContNumCol(1) / 100 - D_end Then
                                    AreaSlope(confinement(Bar + 2)) = AreaSlope(confinement(Bar + 2)) + 1
                                End If
                            End If

                        Next

                    End If
                    ' Only the first matching floor is processed.
                    Exit For
                End If
            Next

            ' Each grid row covering Y adds its per-bar area times the count of its type at each
            ' end. Rows are not deduplicated as they are in GetColSteel.
            For J = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(4).Value = "90" Then
                    h_a = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(1).Value).Cells(5).Value
                Else
                    h_a = 0
                End If
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(5).Value = "90" Then
                    h_f = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(1).Value).Cells(5).Value
                Else
                    h_f = 0
                End If
                If Y >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(3).Value / IDUnitsConv(0)) And Y <= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(3).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(2).Value / IDUnitsConv(8)) - h_a - h_f Then

                    A1 = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(1).Value).Cells(2).Value * TypeCount(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(6).Value) + A1
                    A2 = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(1).Value).Cells(2).Value * AreaSlope(FormularioPpal.ColRefuerzoColocadoDG.Rows(J).Cells(6).Value) + A2

                End If
            Next

            If A1 < A2 Then
                Ast = A1
            Else
                Ast = A2
            End If

            ' Unlike GetColSteel, no 0.1 floor is applied, so 0 can be returned.
            GetWallEndSteel = Ast

        Catch ex As Exception

            ' A failure is passed on to the caller.
            Throw

        End Try

    End Function


End Module
