' Computes the resisting bending moment at the bottom and top faces, and the torsion resistance,
' at a set of stations along one continuous beam described by the main form's grids. Results go
' into the module arrays BeamMuBottom, BeamMuTop and BeamTu as (position, value) rows starting at
' index 1. The procedure first turns the geometry grid into cumulative boundaries and the
' placed-bar grid into bar-end stations, then sizes the arrays. It then fills rows at quarter
' points of each span, at every bar station and at both ends of every stirrup zone, and finally
' sorts each array by position. Steel at a station comes from GetBottomSteel, GetTopSteel,
' GetTorsionSteel and GetShearAs, and the values come from BeamMuResistance and
' BeamTorsionResistance_1, so the grids and settings must be filled before the call.
Imports devDept.CustomControls
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics

Imports System.Math
Imports System.Windows
Imports System.Windows.Media.Media3D

Imports netDxf
Imports netDxf.Entities

Imports alvenex_solver_code.SectionDesign
Imports draraTro.Interaction_diagram_code
Imports draraTro.ColumnsModule
Imports draraTro.DraraTroass
Imports draraTro.AcademicModule
Imports devDept.Eyeshot.Rendered


Partial Module BeamsModule
    ''' <summary>
    ''' BeamGeomDG is read column by column: column 0 is a leading length, odd columns are spans
    ''' (row 0 length, rows 1 and 2 section sizes, row 5 the Lz value), and the even columns after 0
    ''' are the lengths between spans.
    ''' </summary>
    Public Sub GetBeamMn()

        Try

            Dim rr As Integer
            Dim x, y, z, Lz As Double

            ' Start position of the first span, which is the length of column 0; it is advanced
            ' span by span at the end of the sampling loop.
            Dim x1 As Double = My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)
            Dim xi As Double
            Dim j As Integer = 1
            Dim l As Integer
            Dim ms1, ms2, ms3, ms5, tu As Integer
            Dim hy As Double
            ' Bar stations are kept as strings, four per bar. Index 0 is a placeholder that the
            ' later loops skip by starting at 1, and the comparisons there convert each entry back
            ' to a number.
            Dim BBC(0) As String
            Dim BBT(0) As String
            ' BCS(k) is the position of the left edge of column k, so a span in column ms5
            ' occupies BCS(ms5) to BCS(ms5 + 1). For example, lengths 0.3, 5, 0.3 give 0, 0.3,
            ' 5.3, 5.6, and the span lies between 0.3 and 5.3.
            Dim BCS(My.Forms.FormularioPpal.BeamGeomDG.ColumnCount) As Double
            Dim bxInf, byInf As Double
            Dim supBarTorsion As Double
            Dim Ss, Sc As Double
            Dim rfcx As Double
            Dim rfcy As Double
            Dim supBar2(2) As Double
            BCS(0) = 0
            Dim dim2 As Integer
            For l = 0 To My.Forms.FormularioPpal.BeamGeomDG.ColumnCount - 1
                BCS(j) = BCS(j - 1) + My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(l).Value / IDUnitsConv(0)
                j += 1
            Next
            ' j becomes the shared row counter for the result arrays; row 0 of each array is never
            ' written.
            j = 1
            For ms1 = 0 To My.Forms.FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                rfcx = 0
                rfcy = 0
                ' Cells 4 and 5 hold the bar's end angles. "90" or "180" takes column 5 or 7 of
                ' the bar-type row (chosen by cell 1) in Settings.DG, and any other text gives 0.
                ' Both values are later subtracted from the bar's end station.
                If My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(4).Value = "90" Then
                    rfcx = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(1).Value).Cells(5).Value
                ElseIf My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(4).Value = "180" Then
                    rfcx = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(1).Value).Cells(7).Value
                Else
                    rfcx = 0
                End If
                If My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(5).Value = "90" Then
                    rfcy = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(1).Value).Cells(5).Value
                ElseIf My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(5).Value = "180" Then
                    rfcy = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(1).Value).Cells(7).Value
                Else
                    rfcy = 0
                End If

                ' hy is column 3 of the bar-type row, used as an inward offset from the bar ends.
                hy = My.Forms.Settings.DG.Rows(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(1).Value).Cells(3).Value

                ' Keeps the two offsets from overlapping. When twice hy exceeds the bar length, hy
                ' becomes 45% of the length, e.g. length 0.4 and hy 0.3 give 0.18.
                If hy * 2 > My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(2).Value / IDUnitsConv(8) Then
                    hy = My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(2).Value / IDUnitsConv(8) / 2 * 0.9
                End If

                ' Scale factors for hy: normally 2.5% of hy is applied, and the full hy is used
                ' when the controlling angle cell is "0". bxInf depends on cell 5 but shifts the
                ' end station; byInf depends on cell 4 but shifts the start station.
                bxInf = 0.025
                byInf = 0.025
                If CStr(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(5).Value) = "0" Then
                    bxInf = 1
                End If
                If CStr(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(4).Value) = "0" Then
                    byInf = 1
                End If

                ' Each bar adds four stations: inner start, inner end, 0.01 before the start and
                ' 0.01 past the end. For example, start 1.0, length 3.0, no hooks, hy 0.5 and both
                ' angles nonzero give 1.0125, 3.9875, 0.99 and 4.01. Bars marked "Superior" go to
                ' BBT, and any other value sends them to BBC.
                If My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(6).Value = "Superior" Then
                    ms3 += 1
                    ReDim Preserve BBT(UBound(BBT) + 1)
                    BBT(UBound(BBT)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) + (hy * byInf)
                    ReDim Preserve BBT(UBound(BBT) + 1)
                    BBT(UBound(BBT)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) + CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(2).Value / IDUnitsConv(8)) - rfcx - rfcy - (hy * bxInf)
                    ReDim Preserve BBT(UBound(BBT) + 1)
                    BBT(UBound(BBT)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) - 0.01
                    ReDim Preserve BBT(UBound(BBT) + 1)
                    BBT(UBound(BBT)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) + CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(2).Value / IDUnitsConv(8)) - rfcx - rfcy + 0.01
                Else
                    ms2 += 1
                    ReDim Preserve BBC(UBound(BBC) + 1)
                    BBC(UBound(BBC)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) + (hy * byInf)
                    ReDim Preserve BBC(UBound(BBC) + 1)
                    BBC(UBound(BBC)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) + CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(2).Value / IDUnitsConv(8)) - rfcx - rfcy - (hy * bxInf)
                    ReDim Preserve BBC(UBound(BBC) + 1)
                    BBC(UBound(BBC)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) - 0.01
                    ReDim Preserve BBC(UBound(BBC) + 1)
                    BBC(UBound(BBC)) = CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(3).Value / IDUnitsConv(0)) + CDbl(My.Forms.FormularioPpal.RefuerzoColocadoDG.Rows(ms1).Cells(2).Value / IDUnitsConv(8)) - rfcx - rfcy + 0.01

                End If
            Next ms1

            ' Each array gets one row per bar station plus five per span, with (ColumnCount - 1) /
            ' 2 spans; five columns give two spans and ten rows. BeamTu gets three rows per moment
            ' row plus four per stirrup row. Only the second-dimension indices 1 and 2 are used.
            ReDim BeamMuBottom(UBound(BBC) + ((My.Forms.FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2 * 5), 2)
            ReDim BeamMuTop(UBound(BBT) + ((My.Forms.FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2 * 5), 2)
            ReDim BeamTu(UBound(BeamMuBottom, 1) * 3 + UBound(BeamMuTop, 1) * 3 + My.Forms.FormularioPpal.EstribosVigasDG.RowCount * 4, 2)

            Dim tramomax As Double

            ' Visits only the odd (span) columns.
            For rr = 1 To My.Forms.FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2

                tramomax = My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(rr).Value / IDUnitsConv(0)
                Dim xf1 As Double = My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(rr).Value / IDUnitsConv(0) / 4

                ' Steps in quarters of the span length, so nominally five stations from z = 0 to z
                ' = L; e.g. L = 6 gives 0, 1.5, 3, 4.5 and 6.
                For z = 0 To tramomax Step xf1

                    ' Section sizes are scaled by 1000 after unit conversion; the same scaling is
                    ' applied to the depth fallbacks below.
                    x = (My.Forms.FormularioPpal.BeamGeomDG.Rows(1).Cells(rr).Value / IDUnitsConv(9)) * 1000
                    y = (My.Forms.FormularioPpal.BeamGeomDG.Rows(2).Cells(rr).Value / IDUnitsConv(9)) * 1000
                    Lz = (My.Forms.FormularioPpal.BeamGeomDG.Rows(5).Cells(rr).Value / IDUnitsConv(5))

                    xi = x1 + z
                    Dim supBarBottom() As Double = GetBottomSteel(xi)
                    Dim supBarTop() As Double = GetTopSteel(xi)

                    ' Fallbacks: a non-positive steel amount becomes 0.1. A missing or
                    ' non-positive depth becomes the cover text plus SysVar(12) plus 0.01, times
                    ' 1000. Cover text that is not numeric raises an error that ends in the Catch.
                    If supBarBottom(1) <= 0 Then supBarBottom(1) = 0.1
                    If supBarTop(1) <= 0 Then supBarTop(1) = 0.1
                    If Double.IsNaN(supBarBottom(2)) Then
                        supBarBottom(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                    End If
                    If Double.IsNaN(supBarTop(2)) Then
                        supBarTop(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                    End If
                    If supBarBottom(2) <= 0 Then supBarBottom(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                    If supBarTop(2) <= 0 Then supBarTop(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                    supBarTorsion = GetTorsionSteel(xi)
                    ' The torsion row records the exact station before any nudge is applied.
                    BeamTu(j, 1) = xi
                    If z = 0 Then xi += 0.1
                    If z = (My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(rr).Value / IDUnitsConv(0)) Then xi -= 0.1

                    supBar2 = GetShearAs(xi, False)
                    ' The 100 and /100 cancel, so the fourth argument is supBar2(2) times
                    ' TorsionValue(1); the shear value is scaled by 1000 like the section sizes.
                    BeamTu(j, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)
                    If z = 0 Then xi = xi - 0.1
                    If z = (My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(rr).Value / IDUnitsConv(0)) Then xi += 0.1
                    BeamMuBottom(j, 1) = xi
                    BeamMuBottom(j, 2) = BeamMuResistance(x, y - supBarBottom(2), supBarTop(2), My.Forms.Settings.FyTB.Value, 200000, Lz, supBarBottom(1), supBarTop(1), Ec)
                    BeamMuTop(j, 1) = xi
                    BeamMuTop(j, 2) = BeamMuResistance(x, y - supBarTop(2), supBarBottom(2), My.Forms.Settings.FyTB.Value, 200000, Lz, supBarTop(1), supBarBottom(1), Ec)
                    ' During span sampling, one counter indexes all three arrays, so row j in each
                    ' describes the same station.
                    j += 1

                Next

                ' The next span starts at the last station plus the following column's length,
                ' which assumes the last station landed on the span end.
                x1 = xi + (My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(rr + 1).Value / IDUnitsConv(0))

            Next

            ' rr keeps the first row after the span stations so that top-bar rows can start there
            ' too; dim2 continues as the next free BeamTu row.
            rr = j
            dim2 = j
            Dim BBC_ini = j

            ' Each bottom-bar station is matched to the span that strictly contains it. A station
            ' on a boundary, on a support or outside the beam matches nothing and gets no row, and
            ' Exit For stops after the first match.
            For l = 1 To UBound(BBC)
                For ms5 = 1 To UBound(BCS) - 1 Step 2
                    If BBC(l) > BCS(ms5) And BBC(l) < BCS(ms5 + 1) Then
                        x = (My.Forms.FormularioPpal.BeamGeomDG.Rows(1).Cells(ms5).Value / IDUnitsConv(9)) * 1000
                        y = (My.Forms.FormularioPpal.BeamGeomDG.Rows(2).Cells(ms5).Value / IDUnitsConv(9)) * 1000
                        Lz = (My.Forms.FormularioPpal.BeamGeomDG.Rows(5).Cells(ms5).Value / IDUnitsConv(5))

                        Dim supBarBottom() As Double = (GetBottomSteel(BBC(l)))
                        Dim supBarTop() As Double = (GetTopSteel(BBC(l)))

                        If supBarBottom(1) <= 0 Then supBarBottom(1) = 0.1
                        If supBarTop(1) <= 0 Then supBarTop(1) = 0.1
                        If Double.IsNaN(supBarBottom(2)) Then
                            supBarBottom(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                        End If
                        If Double.IsNaN(supBarTop(2)) Then
                            supBarTop(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                        End If
                        If supBarBottom(2) <= 0 Then supBarBottom(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                        If supBarTop(2) <= 0 Then supBarTop(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000

                        supBarTorsion = GetTorsionSteel(BBC(l))
                        ' Unlike the span sampling, these lookups pass True to GetShearAs.
                        supBar2 = GetShearAs(BBC(l), True)
                        BeamTu(dim2, 1) = BBC(l)
                        BeamTu(dim2, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                        ' Torsion is also evaluated 0.02 on either side of the bar station, giving
                        ' three BeamTu rows per station and matching the factor 3 used when
                        ' sizing.
                        supBarTorsion = GetTorsionSteel(BBC(l) - 0.02)
                        supBar2 = GetShearAs(BBC(l) - 0.02, True)

                        BeamTu(dim2 + 1, 1) = BBC(l) - 0.02
                        BeamTu(dim2 + 1, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                        supBarTorsion = GetTorsionSteel(BBC(l) + 0.02)
                        supBar2 = GetShearAs(BBC(l) + 0.02, True)
                        BeamTu(dim2 + 2, 1) = BBC(l) + 0.02
                        BeamTu(dim2 + 2, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)
                        ' Only one moment row is written per station, so j and dim2 advance at
                        ' different rates.
                        BeamMuBottom(j, 1) = (BBC(l))
                        BeamMuBottom(j, 2) = BeamMuResistance(x, y - supBarBottom(2), supBarTop(2), My.Forms.Settings.FyTB.Value, 200000, Lz, supBarBottom(1), supBarTop(1), Ec)
                        j += 1
                        dim2 = dim2 + 3
                        Exit For
                    End If
                Next
            Next

            ' Top-bar rows start at the same index as the bottom-bar rows did. BBT_ini counts them
            ' separately while dim2 keeps growing after the bottom-bar torsion rows.
            Dim BBT_ini = rr
            For l = 1 To UBound(BBT)
                For ms5 = 1 To UBound(BCS) - 1 Step 2
                    If BBT(l) > BCS(ms5) And BBT(l) < BCS(ms5 + 1) Then

                        x = (My.Forms.FormularioPpal.BeamGeomDG.Rows(1).Cells(ms5).Value / IDUnitsConv(9)) * 1000
                        y = (My.Forms.FormularioPpal.BeamGeomDG.Rows(2).Cells(ms5).Value / IDUnitsConv(9)) * 1000
                        Lz = (My.Forms.FormularioPpal.BeamGeomDG.Rows(5).Cells(ms5).Value / IDUnitsConv(5))

                        Dim supBarBottom() As Double = (GetBottomSteel(BBT(l)))
                        Dim supBarTop() As Double = (GetTopSteel(BBT(l)))
                        If supBarBottom(1) <= 0 Then supBarBottom(1) = 0.1
                        If supBarTop(1) <= 0 Then supBarTop(1) = 0.1
                        If Double.IsNaN(supBarBottom(2)) Then
                            supBarBottom(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                        End If
                        If Double.IsNaN(supBarTop(2)) Then
                            supBarTop(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                        End If
                        If supBarBottom(2) <= 0 Then supBarBottom(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000
                        If supBarTop(2) <= 0 Then supBarTop(2) = (My.Forms.Settings.RecubrimientoTXT.Text + SysVar(12) + 0.01) * 1000

                        supBarTorsion = GetTorsionSteel(BBT(l))
                        supBar2 = GetShearAs(BBT(l), True)
                        BeamTu(dim2, 1) = (BBT(l))
                        BeamTu(dim2, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                        supBarTorsion = GetTorsionSteel(BBT(l) - 0.02)
                        supBar2 = GetShearAs(BBT(l) - 0.02, True)

                        BeamTu(dim2 + 1, 1) = BBT(l) - 0.02
                        BeamTu(dim2 + 1, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                        supBarTorsion = GetTorsionSteel(BBT(l) + 0.02)
                        supBar2 = GetShearAs(BBT(l) + 0.02, True)
                        BeamTu(dim2 + 2, 1) = BBT(l) + 0.02
                        BeamTu(dim2 + 2, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)
                        ' Mirrors the bottom case, with the top steel in tension.
                        BeamMuTop(BBT_ini, 1) = (BBT(l))
                        BeamMuTop(BBT_ini, 2) = BeamMuResistance(x, y - supBarTop(2), supBarBottom(2), My.Forms.Settings.FyTB.Value, 200000, Lz, supBarTop(1), supBarBottom(1), Ec)
                        BBT_ini += 1
                        dim2 = dim2 + 3
                        Exit For
                    End If
                Next
            Next

            ' Only stirrup rows with a positive cell 8 are used. Cell 5 is the zone start and cell
            ' 7 the zone end, and the whole zone must lie strictly inside one span.
            For tu = 0 To My.Forms.FormularioPpal.EstribosVigasDG.RowCount - 1
                If My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(8).Value > 0 Then
                    For ms5 = 1 To UBound(BCS) - 1 Step 2
                        If (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0) > BCS(ms5)) And (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0) < BCS(ms5 + 1)) Then

                            x = (My.Forms.FormularioPpal.BeamGeomDG.Rows(1).Cells(ms5).Value / IDUnitsConv(9)) * 1000
                            y = (My.Forms.FormularioPpal.BeamGeomDG.Rows(2).Cells(ms5).Value / IDUnitsConv(9)) * 1000
                            Lz = (My.Forms.FormularioPpal.BeamGeomDG.Rows(5).Cells(ms5).Value / IDUnitsConv(5))

                            ' When the zone start is within 0.1 of the span's left edge, shear is
                            ' read at the start itself rather than 0.01 before it, so the lookup
                            ' stays inside the span. The row is still recorded at start minus
                            ' 0.01.
                            If (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0)) - 0.1 <= BCS(ms5) Then
                                supBar2 = GetShearAs(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0)), True)
                            Else
                                supBar2 = GetShearAs(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0) - 0.01), True)
                            End If

                            ' Both start samples use the torsion steel at the start; only their
                            ' shear lookups differ.
                            supBarTorsion = GetTorsionSteel(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0)))
                            BeamTu(dim2, 1) = (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0)) - 0.01
                            BeamTu(dim2, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                            supBarTorsion = GetTorsionSteel(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0)))
                            supBar2 = GetShearAs(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0) + 0.01), True)

                            BeamTu(dim2 + 1, 1) = (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(5).Value / IDUnitsConv(0)) + 0.01
                            BeamTu(dim2 + 1, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                            supBarTorsion = GetTorsionSteel(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0)))
                            supBar2 = GetShearAs(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0) - 0.01), True)

                            BeamTu(dim2 + 2, 1) = (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0)) - 0.01
                            BeamTu(dim2 + 2, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                            ' Right-edge counterpart: near the span end, shear is read at the zone
                            ' end instead of 0.01 beyond it.
                            If (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0)) + 0.1 >= BCS(ms5 + 1) Then
                                supBar2 = GetShearAs(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0)), True)
                            Else
                                supBar2 = GetShearAs(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0) + 0.01), True)
                            End If

                            supBarTorsion = GetTorsionSteel(CDbl(My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0)))
                            BeamTu(dim2 + 3, 1) = (My.Forms.FormularioPpal.EstribosVigasDG.Rows(tu).Cells(7).Value / IDUnitsConv(0)) + 0.01
                            BeamTu(dim2 + 3, 2) = BeamTorsionResistance_1(x, y, supBarTorsion, 100 * supBar2(2) * TorsionValue(1) / 100, supBar2(1) * 1000, Lz, My.Forms.Settings.FyTB.Value)

                            ' Four rows per stirrup zone, matching the factor 4 in the BeamTu
                            ' sizing.
                            dim2 = dim2 + 4
                            Exit For
                        End If
                    Next
                End If
            Next

            '//////////////////////////ordenando resultados/////////////////////////////////
            Dim i, k As Double
            Dim m, n As Double
            Dim Temp As Double = 0
            Dim a(2) As Double
            i = 1
            ' Exchange sort, ascending by position, over rows 1 to the upper bound, moving the
            ' value with its position. Rows never written stay (0, 0) because ReDim zeroes them,
            ' so they move ahead of every positive station.
            m = UBound(BeamMuBottom)
            While (i <= m - 1)
                k = i + 1
                n = m
                While (k <= n)
                    If (BeamMuBottom(i, 1) > BeamMuBottom(k, 1)) Then
                        Temp = BeamMuBottom(k, 1)
                        Ss = BeamMuBottom(k, 2)
                        BeamMuBottom(k, 1) = BeamMuBottom(i, 1)
                        BeamMuBottom(k, 2) = BeamMuBottom(i, 2)
                        BeamMuBottom(i, 1) = Temp
                        BeamMuBottom(i, 2) = Ss
                    End If
                    k = k + 1
                End While
                i = i + 1
            End While


            i = 1
            ' Same ordering for the top-face array.
            m = UBound(BeamMuTop)
            While (i <= m - 1)
                k = i + 1
                n = m
                While (k <= n)
                    If (BeamMuTop(i, 1) > BeamMuTop(k, 1)) Then
                        Temp = BeamMuTop(k, 1)
                        Sc = BeamMuTop(k, 2)
                        BeamMuTop(k, 1) = BeamMuTop(i, 1)
                        BeamMuTop(k, 2) = BeamMuTop(i, 2)
                        BeamMuTop(i, 1) = Temp
                        BeamMuTop(i, 2) = Sc
                    End If
                    k = k + 1
                End While
                i = i + 1
            End While


            i = 1
            m = UBound(BeamTu)
            While (i <= m - 1)
                k = i + 1
                n = m
                While (k <= n)
                    ' Equal positions are also swapped. Before the swap, both rows take the larger
                    ' value, e.g. (2.0, 5) and (2.0, 8) both become 8, so duplicate stations end
                    ' up with the maximum. When positions differ, Tmax is computed but not stored.
                    If BeamTu(i, 1) >= BeamTu(k, 1) Then
                        Dim Tmax As Double
                        If BeamTu(i, 2) > BeamTu(k, 2) Then
                            Tmax = BeamTu(i, 2)
                        Else
                            Tmax = BeamTu(k, 2)
                        End If
                        If BeamTu(i, 1) = BeamTu(k, 1) Then
                            BeamTu(i, 2) = Tmax
                            BeamTu(k, 2) = Tmax
                        End If
                        ' Swaps the position and value columns of rows i and k, using a as the
                        ' temporary.
                        Dim jj As Integer = 1
                        While jj <= 2
                            a(jj) = BeamTu(k, jj)
                            BeamTu(k, jj) = BeamTu(i, jj)
                            BeamTu(i, jj) = a(jj)
                            jj += 1
                        End While
                    End If
                    k += 1
                End While
                i += 1
            End While

        Catch ex As Exception
            ' Any error ends the whole procedure and only writes this console message. The arrays
            ' keep whatever rows were written up to that point, unsorted, or their earlier
            ' contents if the failure came before the ReDim.
            My.Forms.FormularioPpal.Consola.AppendText("No fue  posible calcular las resistencias a momento" & vbNewLine)
        End Try

    End Sub

End Module
