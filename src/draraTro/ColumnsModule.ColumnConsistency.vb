' Checks the reinforcement placed in the current column against the section data stored in
' Av_Vertical for it, and collects warnings per story in WarningVertical. First it builds, per
' story, the available bar count for each typology, the section dimensions and the spacing-related
' values. Then it counts the longitudinal bars in ColRefuerzoColocadoDG that cross points 0.15
' above the story bottom and 0.15 below its top. Finally it looks up the stirrup zones in
' EstribosColumnasDG at the bottom, middle and top of each story and applies the spacing,
' confined-length and shear-cap checks, choosing the limits by section shape and by the DES or DMO
' setting.
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Module ColumnsModule

    ''' <summary>
    ''' Needs ColumnIndex, MaxNumTipCol, CoordenadasDeEntrePisos, BarrasEmpalmaCon and
    ''' RefuerzosActualesCol to be filled first. Story rows of CoordenadasDeEntrePisos are matched
    ''' by position to rows of IndicesEntrePisos, so both must hold the same stories in the same
    ''' order.
    ''' </summary>
    Public Sub Consistencia()
        Try
            Dim MasBarras() As String = Split(Av_Vertical(8, ColumnIndex), ",")
            Dim EntrePisos() As String = Split(Av_Vertical(9, ColumnIndex), "-")
            ' Per-story row layout: columns 1..MaxNumTipCol hold available bars per typology, +1
            ' the total, +2/+3 the two Hpos values, +4 the section text, +5 the DeltaC value, +6
            ' the DeltaL value and +7 the smallest bar row index found. Column 0 is never checked.
            ' Declared as Object because it mixes counts and strings.
            Dim IndicesEntrePisos(UBound(MasBarras), MaxNumTipCol + 7) As Object
            Dim TraslapesPiso() As String = Split(Av_Vertical(16, ColumnIndex), "-")
            Dim Hpos() As String
            Dim IndiceP As Integer
            Dim Refs() As String
            ' Refe, RefePiso and TraslapesPiso are read with the same index c as EntrePisos, so
            ' their "-" separated entries must line up one to one.
            Dim Refe() As String = Split(Av_Vertical(15, ColumnIndex), "-")
            Dim RefePiso() As String = Split(Av_Vertical(14, ColumnIndex), "-")
            Dim SeccionesPiso() As String
            ' DeltaC is indexed by story position z. DeltaL is read through i, which starts at 1
            ' and advances by 2 per story, so only its odd entries (1, 3, 5, ...) are used.
            Dim DeltaC() As String = Split(Av_Vertical(7, ColumnIndex), ",")
            Dim DeltaL() As String = Split(Av_Vertical(6, ColumnIndex), ",")
            Dim i As Integer = 1
            Dim IndiceLocal(MaxNumTipCol) As Integer
            Dim LugarPiso As String
            Dim FaltaRefCol As Boolean
            Dim GanchoInf As Double
            Dim GanchoSup As Double
            Dim RefConfC As Double
            Dim DiametroIndicativo As String
            Dim Ash As Integer
            Dim bc As Integer
            Dim Sc As Double
            ' Without typologies, columns 1..MaxNumTipCol do not exist and the offsets below would
            ' overlap, so the routine stops before any warning is written.
            If MaxNumTipCol = 0 Then
                FormularioPpal.Consola.AppendText("Error al determinar las tipologías, verifique la sección" & vbCrLf)
                Exit Sub
            End If

            ' i is advanced after the inner search whether or not a matching story label is found.
            ' A story without a match keeps its DeltaL slot skipped and its counts left as
            ' Nothing.
            For z As Integer = 0 To UBound(MasBarras)
                IndicesEntrePisos(z, MaxNumTipCol + 5) = DeltaC(z)
                ' Starts at 11 so that the lower-only comparison at 88 can replace it with any
                ' smaller bar row index found at this story.
                IndicesEntrePisos(z, MaxNumTipCol + 7) = 11
                For c As Integer = 0 To UBound(EntrePisos)
                    If MasBarras(z) = EntrePisos(c) Then
                        SeccionesPiso = Split(TraslapesPiso(c), ",")
                        Hpos = Split(Refe(c), ",")
                        IndicesEntrePisos(z, MaxNumTipCol + 2) = Hpos(0)
                        IndicesEntrePisos(z, MaxNumTipCol + 3) = Hpos(1)
                        IndicesEntrePisos(z, MaxNumTipCol + 4) = RefePiso(c)
                        IndicesEntrePisos(z, MaxNumTipCol + 6) = DeltaL(i)
                        ' TraslapesPiso entries are read in triples, and every third item (indices
                        ' 2, 5, 8, ...) is a typology number. For example, "a,b,2,c,d,1" adds one
                        ' to typology 2, one to typology 1 and two to the total. The Nothing
                        ' entries of the Object array become 1 on the first += by late binding.
                        For e As Integer = 2 To UBound(SeccionesPiso) Step 3
                            IndicesEntrePisos(z, MaxNumTipCol + 1) += 1
                            IndicesEntrePisos(z, SeccionesPiso(e)) += 1
                        Next
                        Exit For
                    End If
                Next
                i += 2
            Next

            For w As Integer = 0 To UBound(CoordenadasDeEntrePisos)
                LugarPiso = "inferior"
                RefConfC = CoordenadasDeEntrePisos(w, 0) + 0.15
                ' Slot 0 keeps the story mid-height. Slot 2 gets a new GraphicsPath whenever a
                ' longitudinal message is appended to slot 4.
                WarningVertical(w, 0) = (CoordenadasDeEntrePisos(w, 0) + CoordenadasDeEntrePisos(w, 3)) / 2
' The probe counts are reset at each pass, so the upper point is compared against the same
' available counts without carrying the lower totals over.
Rep:
                IndiceP = 0
                ReDim IndiceLocal(MaxNumTipCol)
                For f As Integer = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                    ' A "90" in cell 4 (bottom) or cell 5 (top) means a hook at that end. Its
                    ' length is taken from column 5 of the Settings.DG row indexed by the bar code
                    ' in cell 1, and it shortens the covered range tested at 77.
                    If FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(4).Value = "90" Then
                        GanchoInf = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(1).Value).Cells(5).Value
                    Else
                        GanchoInf = 0
                    End If
                    If FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(5).Value = "90" Then
                        GanchoSup = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(1).Value).Cells(5).Value
                    Else
                        GanchoSup = 0
                    End If

                    ' A bar counts at RefConfC when the point lies between its start (cell 3) and
                    ' its start plus its length (cell 2) minus the hook lengths. Both ends are
                    ' inclusive, and each cell is scaled by its own IDUnitsConv factor.
                    If RefConfC >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(3).Value / IDUnitsConv(0)) And RefConfC <= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(3).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(2).Value / IDUnitsConv(8)) - GanchoInf - GanchoSup Then
                        For n As Integer = 0 To UBound(BarrasEmpalmaCon)
                            If BarrasEmpalmaCon(n, 0) = f Then
                                ' Inside a splice range of BarrasEmpalmaCon (bounds exclusive),
                                ' bar f is left out of every count when grid row n starts higher
                                ' than bar f. The GoTo jumps past all the accumulations below.
                                If RefConfC > BarrasEmpalmaCon(n, 2) And RefConfC < BarrasEmpalmaCon(n, 3) Then
                                    If CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0)) > CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(3).Value / IDUnitsConv(0)) Then
                                        GoTo SiguienteBarra
                                    End If
                                End If
                            End If
                        Next
                        ' Cell 6 is the typology index and cell 0 the bar quantity. The same
                        ' quantity also goes into the total IndiceP at 91.
                        IndiceLocal(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(6).Value) += FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(0).Value
                        ' Keeps the lowest bar row index crossing either probe point of story w.
                        ' Pass 3 uses that row's area to get the longitudinal diameter.
                        If CInt(IndicesEntrePisos(w, MaxNumTipCol + 7)) > CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(1).Value) Then
                            IndicesEntrePisos(w, MaxNumTipCol + 7) = FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(1).Value
                        End If
                        IndiceP += FormularioPpal.ColRefuerzoColocadoDG.Rows(f).Cells(0).Value
                    End If
SiguienteBarra:
                Next

                For j As Integer = 1 To UBound(IndiceLocal)
                    If IndiceLocal(j) <> IndicesEntrePisos(w, j) Then
                        If IndicesEntrePisos(w, j) = Nothing Then IndicesEntrePisos(w, j) = 0
                        WarningVertical(w, 2) = New GraphicsPath
                        WarningVertical(w, 4) = WarningVertical(w, 4) & "Cantidad de la tipología " & j & " inconsistente con la sección en la ubicación " & LugarPiso & " (Colocado/Disponible) " & IndiceLocal(j) & "/" & IndicesEntrePisos(w, j) & vbCrLf & vbCrLf
                    End If
                Next

                ' Unlike the per-typology check, the total only warns when fewer bars are placed
                ' than are available.
                If IndiceP < IndicesEntrePisos(w, MaxNumTipCol + 1) Then
                    WarningVertical(w, 2) = New GraphicsPath
                    WarningVertical(w, 4) = WarningVertical(w, 4) & " Cantidad total de refuerzo incompleta (Colocado/Disponible) " & IndiceP & "/" & IndicesEntrePisos(w, MaxNumTipCol + 1) & vbCrLf & vbCrLf
                End If
                ' The LugarPiso test ends the repeat. Even when the story is exactly 0.30 tall, so
                ' that the upper point equals the lower one, the second pass does not loop again.
                If RefConfC = CoordenadasDeEntrePisos(w, 0) + 0.15 And LugarPiso = "inferior" Then
                    RefConfC = CoordenadasDeEntrePisos(w, 3) - 0.15
                    LugarPiso = "superior"
                    GoTo Rep
                End If
            Next
            FaltaRefCol = False

            Dim AdjRatioE, AdjRatioC As Double
            ' bo starts at the last column of RefuerzosActualesCol and drops by 2 per story. Story
            ' t writes row 3 of columns bo and bo-1, so story 0 owns the last pair.
            Dim bo As Integer = UBound(RefuerzosActualesCol, 2)
            For t As Integer = 0 To UBound(CoordenadasDeEntrePisos)
                ' Both spacings are reset only per story, not per point. At s = 2, AdjRatioC still
                ' holds the middle spacing from s = 1, which the central-zone checks at 190 rely
                ' on.
                AdjRatioC = 0
                AdjRatioE = 0
                ' Equivalent diameter from the bar area, sqrt(4A/π), rounded to 2 decimals. For
                ' example, an area of 2.84 gives sqrt(3.616) ≈ 1.90. If no bar crossed the probes,
                ' the row index stays at 11.
                Dim rhoMaxE As Double = Round((4 * Settings.DG.Rows(CInt(IndicesEntrePisos(t, MaxNumTipCol + 7))).Cells(2).Value / PI) ^ 0.5, 2)
                For s As Integer = 0 To 2
                    If s = 0 Then RefConfC = CoordenadasDeEntrePisos(t, 0) + 0.15 : LugarPiso = "en zona inferior"
                    If s = 1 Then RefConfC = (CoordenadasDeEntrePisos(t, 0) + CoordenadasDeEntrePisos(t, 3)) / 2 : LugarPiso = "en zona central"
                    If s = 2 Then RefConfC = CoordenadasDeEntrePisos(t, 3) - 0.15 : LugarPiso = "en zona superior"
                    FaltaRefCol = False
                    For c As Integer = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                        ' Takes the first stirrup row whose [cell 4, cell 5] range contains the
                        ' point. Despite its name, FaltaRefCol = True means a stirrup zone was
                        ' found. Sc becomes that zone's length.
                        If RefConfC >= CDbl(FormularioPpal.EstribosColumnasDG.Rows(c).Cells(4).Value / IDUnitsConv(0)) And RefConfC <= CDbl(FormularioPpal.EstribosColumnasDG.Rows(c).Cells(5).Value / IDUnitsConv(0)) Then
                            FaltaRefCol = True
                            ' End-point spacing goes to AdjRatioE and mid-point spacing to
                            ' AdjRatioC. Ash (cell 1) and bc (cell 3) are later used as
                            ' Settings.DG row indices for their bar areas.
                            If s = 0 Or s = 2 Then AdjRatioE = FormularioPpal.EstribosColumnasDG.Rows(c).Cells(2).Value / IDUnitsConv(7)
                            If s = 1 Then AdjRatioC = FormularioPpal.EstribosColumnasDG.Rows(c).Cells(2).Value / IDUnitsConv(7)
                            Ash = FormularioPpal.EstribosColumnasDG.Rows(c).Cells(1).Value
                            bc = FormularioPpal.EstribosColumnasDG.Rows(c).Cells(3).Value
                            Sc = Abs(FormularioPpal.EstribosColumnasDG.Rows(c).Cells(5).Value - FormularioPpal.EstribosColumnasDG.Rows(c).Cells(4).Value) / IDUnitsConv(0)
                            Exit For
                        End If
                    Next
                    ' A point with no stirrup zone only adds a message and skips its checks. The
                    ' other points of the story are still evaluated.
                    If FaltaRefCol = False Then
                        WarningVertical(t, 1) = New GraphicsPath
                        WarningVertical(t, 3) = WarningVertical(t, 3) & " Sin estribos " & LugarPiso & vbCrLf & vbCrLf
                        Continue For
                    End If

                    ' The middle point s = 1 only records AdjRatioC. All checks run at the two end
                    ' points.
                    If s = 0 Or s = 2 Then

                        ' The section text in column +4 picks the branch. "x" means two
                        ' dimensions, "ɸ" means a diameter in Refs(1), and anything else means
                        ' confinement is not checked.
                        If InStr(IndicesEntrePisos(t, MaxNumTipCol + 4), "x") > 0 Then
                            Dim d As Double
                            Dim Ratio() As String

                            Refs = Split(IndicesEntrePisos(t, MaxNumTipCol + 4), "x")
                            ' When the zone covers nearly the whole story (more than height −
                            ' 0.15), a section dimension larger than the height replaces Sc at
                            ' 1.05 times its value. For example, height 2.5, Sc 2.45 and Refs(0) =
                            ' 300 give Sc = 3.15, which then passes the length check at 216.
                            If Sc > IndicesEntrePisos(t, MaxNumTipCol + 6) - 0.15 Then
                                If Refs(0) / 100 > IndicesEntrePisos(t, MaxNumTipCol + 6) Then
                                    Sc = Refs(0) / 100 * 1.05
                                ElseIf Refs(1) / 100 > IndicesEntrePisos(t, MaxNumTipCol + 6) Then
                                    Sc = Refs(1) / 100 * 1.05
                                End If
                            End If

                            d = GetConfine(Refs(0), Refs(1), "Rectangular", AdjRatioE * 100, IndicesEntrePisos(t, MaxNumTipCol + 5), IndicesEntrePisos(t, MaxNumTipCol + 2), IndicesEntrePisos(t, MaxNumTipCol + 3), Ash, bc, False)
                            Ratio = Split(RefConfinamientoActual, "/")
                            ' Both columns of the story's pair get the same text. Since s = 0 and
                            ' s = 2 both write here, the top zone's result is the one left.
                            RefuerzosActualesCol(3, bo) = CStr(Round(Ratio(0) * IDUnitsConv(1) / IDUnitsConv(0), 1)) & "/" & CStr(Round(Ratio(1) * IDUnitsConv(1) / IDUnitsConv(0), 1))
                            RefuerzosActualesCol(3, bo - 1) = CStr(Round(Ratio(0) * IDUnitsConv(1) / IDUnitsConv(0), 1)) & "/" & CStr(Round(Ratio(1) * IDUnitsConv(1) / IDUnitsConv(0), 1))
                            ' When neither DES nor DMO is checked, DiametroIndicativo keeps its
                            ' previous text, which is empty on first use.
                            If Settings.CB_DES.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.6.4) (ACI 318-19 18.7.5) "
                            ElseIf Settings.CB_DMO.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.3.5.5, a C.21.3.5.10) (ACI 318-19 18.4.3) "
                            End If

                            ' The rectangular branch warns below 0.935 and the circular branch
                            ' below 0.94.
                            If d < 0.935 Then
                                WarningVertical(t, 1) = New GraphicsPath
                                WarningVertical(t, 3) = WarningVertical(t, 3) & " Acero de confinamiento insuficiente " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                            End If
                            If Settings.CB_DMO.Checked Then
                                ' Spacing, scaled ×100 to section-dimension units, is compared
                                ' against 8 longitudinal diameters, 16 stirrup diameters, one
                                ' third of each dimension and 15. For example, spacing 0.12 gives
                                ' 12, which exceeds 40/3 ≈ 13.3? No, but exceeds 8×1.27 = 10.2, so
                                ' the message is added.
                                If AdjRatioE * 100 > 8 * rhoMaxE Or AdjRatioE * 100 > 16 * (Round((4 * Settings.DG.Rows(Ash).Cells(2).Value / PI) ^ 0.5, 2)) Or AdjRatioE * 100 > Refs(0) / 3 Or AdjRatioE * 100 > Refs(1) / 3 Or AdjRatioE * 100 > 15 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " Separación de estribos en las zonas confinadas supera el máximo permitido " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            ElseIf Settings.CB_DES.Checked Then
                                ' DES limits: 6 longitudinal diameters, one quarter of each
                                ' dimension and 15. For example, spacing 0.10 gives 10, which
                                ' equals 40/4 and does not warn.
                                If AdjRatioE * 100 > 6 * rhoMaxE Or AdjRatioE * 100 > Refs(0) / 4 Or AdjRatioE * 100 > Refs(1) / 4 Or AdjRatioE * 100 > 15 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " Separación de estribos en las zonas confinadas supera el máximo permitido " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            End If

                            If Settings.CB_DES.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.6.4.5) (ACI 318-19 18.7.5.5) "
                            ElseIf Settings.CB_DMO.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.3.5.5, a C.21.3.5.10) (ACI 318-19 18.4.3.5) "
                            End If
                            ' The central checks run only at s = 2, when AdjRatioC (middle) and
                            ' AdjRatioE (top zone) are both set. The 2.02 factor allows 1% over
                            ' twice the confined spacing.
                            If s = 2 Then
                                If AdjRatioC > 2.02 * AdjRatioE Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La separación de estribos en la zona central es mayor a dos veces la separación de la zona confinada " & DiametroIndicativo & vbCrLf & vbCrLf
                                End If

                                DiametroIndicativo = "(NSR-10 C.7.10.5.2) "
                                If AdjRatioC * 100 > Refs(0) * 1 Or AdjRatioC * 100 > Refs(1) * 1 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La separación de estribos en la zona central es mayor a la menor dimensión del elemento " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If

                                DiametroIndicativo = "(ACI 318-19 10.7.6.5.2) "
                                If AdjRatioC * 100 > Refs(0) / 2 Or AdjRatioC * 100 > Refs(1) / 2 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La separación de estribos en la zona central es mayor a la mitad de la menor dimensión del elemento " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            End If

                            If Settings.CB_DES.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.6.4.1) (ACI 318-19 18.7.5.1) "
                            ElseIf Settings.CB_DMO.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.3.5.6) (ACI 318-19 18.4.3.3) "
                            End If

                            If s = 0 Or s = 2 Then
                                ' A confined zone is short when it is under 95% of either
                                ' dimension, under 95% of one sixth of the DeltaL value, or under
                                ' 0.47 (Sc + 0.03 < 0.5). The circular branch uses the same tests
                                ' without the 95% factor.
                                If Sc * 100 < Refs(0) * 0.95 Or Sc * 100 < Refs(1) * 0.95 Or Sc < IndicesEntrePisos(t, MaxNumTipCol + 6) / 6 * 0.95 Or Sc + 0.03 < 0.5 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La altura de la zona confinada es menor que la requerida " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            End If

                            ' A Double never holds Nothing, so these lines test for 0. When one
                            ' zone's spacing was not found, the other's is used, which keeps the
                            ' division below finite when AdjRatioE > 0.
                            If AdjRatioC = Nothing Then AdjRatioC = AdjRatioE
                            If AdjRatioE = Nothing Then AdjRatioE = AdjRatioC
                            DiametroIndicativo = "(NSR-10 C.11.4.7.9) (ACI 318-19 10.7.6.5) "
                            If AdjRatioE > 0 Then
                                ' Steel per spacing is two legs of the Ash bar plus the Hpos count
                                ' times the bc bar area, for each direction. It is compared with
                                ' 0.66·sqrt(DeltaC value)/Fy times the other dimension ×100.
                                If (Settings.DG.Rows(Ash).Cells(2).Value * 2 + Settings.DG.Rows(bc).Cells(2).Value * IndicesEntrePisos(t, MaxNumTipCol + 2)) / AdjRatioE > 0.66 * (IndicesEntrePisos(t, MaxNumTipCol + 5)) ^ 0.5 / Settings.FyTB.Value * Refs(1) * 100 Or (Settings.DG.Rows(Ash).Cells(2).Value * 2 + Settings.DG.Rows(bc).Cells(2).Value * IndicesEntrePisos(t, MaxNumTipCol + 3)) / AdjRatioE > 0.66 * (IndicesEntrePisos(t, MaxNumTipCol + 5)) ^ 0.5 / Settings.FyTB.Value * Refs(0) * 100 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " Se supera la cantidad de refuerzo a cortante máxima. El exceso de resistencia no se tendrá en cuenta en el diseño a cortante. " & DiametroIndicativo & vbCrLf & vbCrLf
                                End If
                            End If

                        ElseIf InStr(IndicesEntrePisos(t, MaxNumTipCol + 4), "ɸ") > 0 Then
                            Dim d As Double
                            Dim Ratio() As String

                            ' The text after "ɸ" is the diameter, so Refs(1) is passed as both
                            ' dimensions to GetConfine and used for every dimension limit below.
                            Refs = Split(IndicesEntrePisos(t, MaxNumTipCol + 4), "ɸ")
                            d = GetConfine(Refs(1), Refs(1), "Circular", AdjRatioE * 100, IndicesEntrePisos(t, MaxNumTipCol + 5), IndicesEntrePisos(t, MaxNumTipCol + 2), IndicesEntrePisos(t, MaxNumTipCol + 3), Ash, bc, False)
                            Ratio = Split(RefConfinamientoActual, "/")
                            RefuerzosActualesCol(3, bo) = CStr(Round(Ratio(0) * IDUnitsConv(1) / IDUnitsConv(0), 1)) & "/" & CStr(Round(Ratio(1) * IDUnitsConv(1) / IDUnitsConv(0), 1))
                            RefuerzosActualesCol(3, bo - 1) = CStr(Round(Ratio(0) * IDUnitsConv(1) / IDUnitsConv(0), 1)) & "/" & CStr(Round(Ratio(1) * IDUnitsConv(1) / IDUnitsConv(0), 1))
                            If Settings.CB_DES.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.6.4) (ACI 318-19 18.7.5) "
                            ElseIf Settings.CB_DMO.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.3.5.5, a C.21.3.5.10) (ACI 318-19 18.4.3) "
                            End If

                            ' Same whole-story adjustment as 151, with only the diameter.
                            ' GetConfine does not receive Sc, so running this after it changes no
                            ' result.
                            If Sc > IndicesEntrePisos(t, MaxNumTipCol + 6) - 0.15 Then
                                If Refs(1) / 100 > IndicesEntrePisos(t, MaxNumTipCol + 6) Then
                                    Sc = Refs(1) / 100 * 1.05
                                End If
                            End If

                            If d < 0.94 Then
                                WarningVertical(t, 1) = New GraphicsPath
                                WarningVertical(t, 3) = WarningVertical(t, 3) & " Acero de confinamiento insuficiente " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                            End If

                            If Settings.CB_DMO.Checked Then
                                If AdjRatioE * 100 > 8 * rhoMaxE Or AdjRatioE * 100 > 16 * (Round((4 * Settings.DG.Rows(Ash).Cells(2).Value / PI) ^ 0.5, 2)) Or AdjRatioE * 100 > Refs(1) / 3 Or AdjRatioE * 100 > 15 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " Separación de estribos en las zonas confinadas supera el máximo permitido " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            ElseIf Settings.CB_DES.Checked Then
                                ' The circular DES limits match the rectangular ones but use only
                                ' the diameter: 6 longitudinal diameters, diameter/4 and 15.
                                If AdjRatioE * 100 > 6 * rhoMaxE Or AdjRatioE * 100 > Refs(1) / 4 Or AdjRatioE * 100 > 15 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " Separación de estribos en las zonas confinadas supera el máximo permitido " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            End If

                            If Settings.CB_DES.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.6.4.5) (ACI 318-19 18.7.5.5) "
                            ElseIf Settings.CB_DMO.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.3.5.5, a C.21.3.5.10) (ACI 318-19 18.4.3.5) "
                            End If

                            If s = 2 Then
                                If AdjRatioC > 2.02 * AdjRatioE Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La separación de estribos en la zona central es mayor a dos veces la separación de la zona confinada " & DiametroIndicativo & vbCrLf & vbCrLf
                                End If

                                If AdjRatioC * 100 > Refs(1) * 1 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La separación de estribos en la zona central es mayor al diámetro del elemento " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            End If

                            If Settings.CB_DES.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.6.4.1) (ACI 318-19 18.7.5.1) "
                            ElseIf Settings.CB_DMO.Checked Then
                                DiametroIndicativo = "(NSR-10 C.21.3.5.6) (ACI 318-19 18.4.3.3) "
                            End If

                            If s = 0 Or s = 2 Then
                                ' Unlike the rectangular branch, there is no 95% tolerance here.
                                ' For example, diameter 50 needs Sc ≥ 0.50.
                                If Sc * 100 < Refs(1) * 1 Or Sc < IndicesEntrePisos(t, MaxNumTipCol + 6) / 6 Or Sc + 0.03 < 0.5 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " La altura de la zona confinada es menor que la requerida " & DiametroIndicativo & LugarPiso & vbCrLf & vbCrLf
                                End If
                            End If

                            If AdjRatioC = Nothing Then AdjRatioC = AdjRatioE
                            If AdjRatioE = Nothing Then AdjRatioE = AdjRatioC
                            DiametroIndicativo = "(NSR-10 C.11.4.7.9) (ACI 318-19 10.7.6.5) "
                            If AdjRatioE > 0 Then
                                ' Both direction terms are compared against the diameter Refs(1),
                                ' using Hpos values +2 and +3 for the bc leg counts.
                                If (Settings.DG.Rows(Ash).Cells(2).Value * 2 + Settings.DG.Rows(bc).Cells(2).Value * IndicesEntrePisos(t, MaxNumTipCol + 2)) / AdjRatioE > 0.66 * (IndicesEntrePisos(t, MaxNumTipCol + 5)) ^ 0.5 / Settings.FyTB.Value * Refs(1) * 100 Or (Settings.DG.Rows(Ash).Cells(2).Value * 2 + Settings.DG.Rows(bc).Cells(2).Value * IndicesEntrePisos(t, MaxNumTipCol + 3)) / AdjRatioE > 0.66 * (IndicesEntrePisos(t, MaxNumTipCol + 5)) ^ 0.5 / Settings.FyTB.Value * Refs(1) * 100 Then
                                    WarningVertical(t, 1) = New GraphicsPath
                                    WarningVertical(t, 3) = WarningVertical(t, 3) & " Se supera la cantidad de refuerzo a cortante máxima. El exceso de resistencia no se tendrá en cuenta en el diseño a cortante. " & DiametroIndicativo & vbCrLf & vbCrLf
                                End If
                            End If
                        Else
                            ' Plain assignment replaces, rather than appends to, any earlier
                            ' transverse messages for this story.
                            WarningVertical(t, 1) = New GraphicsPath
                            WarningVertical(t, 3) = "No se verifican condiciones de confinamiento"
                        End If
                    End If
                Next
                ' Steps to the previous column pair for the next story, matching the layout
                ' described at 117.
                bo -= 2
            Next

        Catch ex As Exception
            ' Any failure, such as a missing split item or a non-numeric cell, ends the whole
            ' check. Warnings already written for earlier stories are kept.
            FormularioPpal.Consola.AppendText("Error al evaluar la consistencia del alzado(7) " & ex.Message & vbCrLf)
        End Try

    End Sub

End Module
