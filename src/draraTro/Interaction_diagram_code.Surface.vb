' Builds a biaxial interaction diagram for a reinforced section. For each neutral-axis angle and
' each offset of the neutral-axis line, it adds the concrete block and the force of each bar into
' an axial load and two moments. Each point becomes one space-separated row in Design and one
' tab-separated line in TextoResultados. Unless the optimized option applies, the angle sweep runs
' four times, with Mirror calls around the second to fourth passes and sign flips that map the
' moments into each quadrant; with the option on, one pass runs and its rows are copied into the
' other three quadrants. Design is then parsed into DMatrix, where each curve holds
' d1_limit1*d1_limit2 rows and its moment-angle range goes into CurvasAngulos. Each load in the
' PuntosDiagrama grid is then matched against the curves to get neutral-axis depths and the Mx and
' My capacities of the 0 and 90 degree cuts, which are shown on I_DIAG and used for the 3D view
' limits.
Partial Module Interaction_diagram_code

    Sub Diagram()

        ' Inside the sweep, i accumulates the axial load, j the moment from y offsets, k the
        ' moment from x offsets, and y the largest bar strain of the current point.
        Dim cc As Integer, C As Double, Cs As Double, NA_Depth As Double,
         i As Double, j As Double, k As Double, n As String, o As Double,
         StrainTarget As Double, Stress As Double, y As Double
        Dim xs1 As Double, ys1 As Double, As1 As Double, a1 As Double, WW As Double, STRMAX As Double, PhiP As Double
        Dim p1 As Long, Col As Integer
        Dim a3 As Double
        Dim jj As Object
        Dim Angle2 As Double
        Dim hh As Integer
        Dim Counter As Integer
        ' Almacenador, o, Counter and the other scalars are procedure locals, while d1, alpha, A,
        ' Design, DMatrix and the other results are shared module state that later code reads.
        Dim Almacenador() As Double = New Double(90) {}

        Dim Str_Areglos() As String
        Dim TextoResultados As String = Nothing
        Dim Cargas_C(0 To 0) As Double
        Dim d1_b(0 To 0) As Double
        ' Section_Angles is the number of quadrant passes; it drops to 1 only when the single-pass
        ' option below applies, and E_θα then triggers the copying of rows into the other
        ' quadrants.
        Dim Section_Angles As Integer = 4
        Dim θα(0 To 0) As Double
        Dim E_θα As Boolean = False
        Dim i_alpha As Double
        Dim Stop1 As Boolean = False

        'Option for optimized sections case

        If SectionType = "Rectangular" Or SectionType = "Circular" Then
            ' The single pass is used only for rectangular or circular sections, only when the
            ' optimize setting is checked and only outside detail design.
            If Settings.OptimizarSecciones.Checked And DetailDesign = False Then
                E_θα = True
                Section_Angles = 1
            End If
        End If

        'Initializations
        Design = New String(0) {} 'Clear the array of the design
        ' DMatrix, MMC and DI_C_Results are rebuilt on each run, so earlier results are discarded;
        ' DI_C_Results gets one slot per grid row plus an unused slot 0.
        DMatrix = New Double(0, 0) {} 'Initializes the matrices
        MMC = New Double(3) {}
        ReDim DI_C_Results(PuntosDiagrama.Points3DDG.RowCount)

        '********************
        'Beggins with diagram
        '********************

        If FC = 0 Or Fy = 0 Or E = 0 Then
            ' With a zero strength or modulus the routine stops before scaling, so FC, Fy and E
            ' keep their entry values.
            MsgBox(LANG_M(92, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        Else

            'PROCEDURES
            '"*********************************************************

            'calculates the maximum tensile and compressive force under pure axial
            'forces = and adds the resistance of reinforcing bars

            FC = FC * 100 'Change units for rebar
            ' These three are multiplied here and divided by 100 again near the end; any exit
            ' between the two points would leave them scaled.
            Fy = Fy * 100
            E = E * 100

            ' WW is the total bar area; each Rbar entry is split on ";" into x, y and area, with
            ' the area divided by IDUnitsConv(1) and 10000. WW gives the pure-tension limit Tmax =
            ' WW*Fy and the pure-compression limit Pmax, which counts concrete only over Atotal
            ' minus the steel.
            WW = 0 'Steal rebar area (cm2)
            For hh = 1 To UBound(Rbar)
                If Rbar(hh) <> Nothing Then
                    jj = Split(Rbar(hh), ";")
                    WW = WW + (jj(2) / IDUnitsConv(1)) / 10000 'Area in cm2 of each rebar
                End If
            Next hh


            'Maximum tensile
            Tmax = Math.Round(WW * Fy, 3) 'This value contemplates Compressive Forces

            'Maximum Compresive
            Pmax = Math.Round(FcRed * FC * (Atotal - WW) + WW * Fy, 3)

            'Save rows
            TextoResultados = TextoResultados & "Complete interaction results" & vbCrLf
            TextoResultados = TextoResultados & "ɸ: Reduction factor" & vbCrLf
            ' Header of the text report; each later line lists Mx, My, P, neutral-axis depth,
            ' angle, ɸ and the reduced values in display units.
            TextoResultados = TextoResultados & "Mx" & vbTab & "My" & vbTab & "P" & vbTab & "C" & vbTab & "α[°]" & vbTab & "ɸ" & vbTab & "ɸMx" & vbTab & "ɸMy" & vbTab & "ɸP" & vbCrLf

            ' Mmax starts far below any value so that the first |j| or |k| replaces it; it later
            ' sets DeltaGiro and the 3D view size.
            Mmax = -9999999999.0#

            MMC(1) = 0
            MMC(2) = 0
            MMC(3) = 0


            'NEUTRAL AXIS COINCIDES WITH THE LAMINA THAT CONTAINS THE ENDS OF THE BASE OF THE SECTION
            '*****************************************************************************************
            C_Dep_Seismic_Wall = 0
            ' Pass OO1 selects the quadrant: 1 uses the section as it is, while 2, 3 and 4 call
            ' Mirror with "x", "y" and "xy" here and again with the same argument when the pass
            ' ends.
            For OO1 As Integer = 1 To Section_Angles 'Measure angles for each section, this when the section is optimized

                If OO1 = 2 Then
                    Mirror("x")
                End If
                If OO1 = 3 Then
                    Mirror("y")
                End If
                If OO1 = 4 Then
                    Mirror("xy")
                End If

                ' The factor is π/180, so alpha sweeps from 0 to Alpha_limit1 degrees in steps of
                ' Alpha_limit2 degrees, in radians.
                For alpha = 0 To 0.017453292519943295 * Alpha_limit1 Step 0.017453292519943295 * Alpha_limit2
                    TanAlpha = Math.Tan(alpha)
                    SinAlpha = Math.Sin(alpha)

                    ' At alpha = 0 the tangent and sine would be zero and the divisions below
                    ' would fail; 0.00001 turns h/TanAlpha into h*100000, which puts the
                    ' neutral-axis line almost parallel to the x axis.
                    If TanAlpha = 0 Then
                        TanAlpha = 0.00001
                    End If
                    If SinAlpha = 0 Then
                        SinAlpha = 0.00001
                    End If

                    'Results with the neutral axis coincides with the bottom
                    '*******************************************************
                    cc = 1
                    ' The two lists are restarted for each angle, so each angle's depth lookup
                    ' sees only that angle's curve; cc counts its points.
                    ReDim Cargas_C(0)
                    ReDim d1_b(0)

                    Counter = 0
                    ' The For loop should give d1_limit1*d1_limit2 points, but the floating-point
                    ' steps can give fewer. In that case Stop1 is set and each later pass of the
                    ' While computes one extra point one step further out, until Counter reaches
                    ' the target. For example, with a target of 50 and 49 points from the For
                    ' loop, one extra pass runs.
                    While True

                        ' d1 is where the neutral-axis line crosses the x axis; the range grows
                        ' with h/TanAlpha + b, so small angles spread the offsets over a much
                        ' wider span.
                        For d1 = 0.01 To Math.Abs(h / TanAlpha + b) * d1_limit1 Step Math.Abs(h / TanAlpha + b) / d1_limit2

                            'Valores para usar angulos constantes

                            If Stop1 Then
                                ' In a catch-up pass, d1 is forced to the next offset beyond the
                                ' last one computed, and the Exit For below ends the pass after
                                ' this one point.
                                d1 = i_alpha
                            End If

                            NA_Depth = 0 'Neutral Axis dimsion
                            ' A is zeroed before Centroide2(0) is called; C below uses A, Xc and
                            ' Yc as they are after that call.
                            A = 0  'Define the area in 0 for recalulation

                            Centroide2(0) 'Get New center for the colum
                            For Col = 1 To UBound(Column_Sides)
                                ' NA_Depth becomes the largest signed perpendicular distance, (d1
                                ' - x - y/TanAlpha)*SinAlpha, from the line to the two coordinate
                                ' pairs of each Column_Sides row; if no point lies on the positive
                                ' side it stays 0.
                                If (d1 - Column_Sides(Col, 1) - Column_Sides(Col, 2) / TanAlpha) * SinAlpha > NA_Depth Then
                                    NA_Depth = (d1 - Column_Sides(Col, 1) - Column_Sides(Col, 2) / TanAlpha) * SinAlpha
                                End If
                                If (d1 - Column_Sides(Col, 3) - Column_Sides(Col, 4) / TanAlpha) * SinAlpha > NA_Depth Then
                                    NA_Depth = (d1 - Column_Sides(Col, 3) - Column_Sides(Col, 4) / TanAlpha) * SinAlpha
                                End If
                            Next Col

                            'Calculation of the compresive strain Reaction 
                            '*********************************************
                            C = (FcRed * FC * A)
                            ' The concrete force starts the axial total, and its moments use the
                            ' offsets of Xc and Yc from the section centroid.
                            i = C
                            o = C
                            j = C * (Yc - Ycentroid)
                            k = C * (Xc - Xcentroid)

                            ' The -9999 start makes sure the first bar strain replaces it, so y
                            ' ends as the largest bar strain.
                            y = -9999

                            '2. pasos = Reaction of the steel bars
                            '**************************************


                            For Wrb As Integer = 1 To UBound(Rbar)
                                If Rbar(Wrb) <> Nothing Then
                                    jj = Split(Rbar(Wrb), ";")
                                    xs1 = jj(0)
                                    ys1 = jj(1)
                                    ' The bar area is converted the same way as in the WW total,
                                    ' so the per-bar forces add up to the Tmax and Pmax limits.
                                    As1 = (jj(2) / IDUnitsConv(1)) / 10000

                                    ' Cs is the bar's signed distance from the neutral-axis line,
                                    ' measured the same way as NA_Depth; a positive value marks
                                    ' the bar "T" and zero or negative marks it "C".
                                    Cs = ((xs1 - d1 + ys1 / TanAlpha) * SinAlpha)
                                    If Cs > 0 Then
                                        n = "T"
                                    Else
                                        n = "C"
                                    End If
                                    ' The strain varies linearly, scaling Ec by Cs/NA_Depth; if
                                    ' NA_Depth is 0 the division gives infinity or NaN, and the
                                    ' infinite case is replaced further down.
                                    StrainTarget = (Ec * Cs / NA_Depth)

                                    If StrainTarget > y Then
                                        y = StrainTarget
                                    End If

                                    'grafica tolerancia de fluencia
                                    If As1 > 0.000057 Then
                                        ' Bars above the 0.000057 area threshold use E with Fy as
                                        ' the limit in both signs; smaller areas use
                                        ' Mander(15)*100 with Mander(13)*100 as the limit.
                                        Stress = (StrainTarget * E)
                                        If Stress < 0 Then
                                            If (Math.Abs(Stress) > Fy) Then
                                                Stress = -Fy
                                            End If
                                        Else
                                            If Stress > Fy Then
                                                Stress = Fy
                                            End If
                                        End If
                                    Else
                                        Stress = (StrainTarget * Mander(15) * 100)
                                        If Stress < 0 Then
                                            If Math.Abs(Stress) > (Mander(13) * 100) Then
                                                Stress = -Mander(13) * 100
                                            End If
                                        Else
                                            If Stress > (Mander(13) * 100) Then
                                                Stress = Mander(13) * 100
                                            End If
                                        End If
                                    End If


                                    'Translations of forces and moments towards the neutral axis

                                    i = i - (As1 * Stress)
                                    ' A compressed bar (negative stress) inside a nonzero
                                    ' compressed area also removes As1*FC from the axial total.
                                    If A > 0 Then
                                        If -As1 * Stress > 0 Then
                                            i = i - (As1 * FC)
                                        End If
                                    End If
                                    ' The moment sign depends on which side of the centroid the
                                    ' bar lies and on whether it is in compression or tension; a
                                    ' compressed bar at x > Xcentroid adds to k, and a tensioned
                                    ' bar there subtracts from it.
                                    If n = "C" Then  'Compresion case
                                        If xs1 < Xcentroid Then
                                            k = k - (As1 * Math.Abs(Stress) * Math.Abs((xs1 - Xcentroid)))
                                        End If
                                        If xs1 > Xcentroid Then
                                            k = k + (As1 * Math.Abs(Stress) * Math.Abs((xs1 - Xcentroid)))
                                        End If
                                        If ys1 < Ycentroid Then
                                            j = j - (As1 * Math.Abs(Stress) * Math.Abs((ys1 - Ycentroid)))
                                        End If
                                        If ys1 > Ycentroid Then
                                            j = j + (As1 * Math.Abs(Stress) * Math.Abs((ys1 - Ycentroid)))
                                        End If
                                    Else  'Traction Case
                                        If xs1 < Xcentroid Then
                                            k = k + (As1 * Math.Abs(Stress) * Math.Abs((xs1 - Xcentroid)))
                                        End If
                                        If xs1 > Xcentroid Then
                                            k = k - (As1 * Math.Abs(Stress) * Math.Abs((xs1 - Xcentroid)))
                                        End If
                                        If ys1 < Ycentroid Then
                                            j = j + (As1 * Math.Abs(Stress) * Math.Abs((ys1 - Ycentroid)))
                                        End If
                                        If ys1 > Ycentroid Then
                                            j = j - (As1 * Math.Abs(Stress) * Math.Abs((ys1 - Ycentroid)))
                                        End If

                                    End If
                                End If
                            Next Wrb
                            'Calculation for optimization
                            If OO1 = 1 Then
                                ' These flips undo the Mirror applied for each quadrant: pass 1
                                ' negates j, pass 2 keeps both, pass 3 negates both and pass 4
                                ' negates k.
                                k = k
                                j = -j
                            ElseIf OO1 = 2 Then
                                k = k
                                j = j
                            ElseIf OO1 = 3 Then
                                k = -k
                                j = -j
                            ElseIf OO1 = 4 Then
                                k = -k
                                j = j
                            End If

                            ' The first point of each angle is forced to pure tension, and the
                            ' point numbered d1_limit1*d1_limit2 is forced to Pmax, so every curve
                            ' ends exactly at the two axial limits with zero moments.
                            If cc = 1 Then
                                j = 0
                                k = 0
                                i = -Tmax
                            End If

                            If cc = d1_limit1 * d1_limit2 Then
                                i = Pmax
                                j = 0
                                k = 0
                            End If

                            ' Rounding is done before the -Tmax clamp; any load below pure tension
                            ' is clipped to it with zero moments.
                            i = Math.Round(i, 3)
                            NA_Depth = Math.Round(NA_Depth, 3)
                            If i < -Tmax Then
                                i = -Tmax
                                j = 0
                                k = 0
                            End If

                            ' STRMAX is the axial load capped at Pmax*FcExcentricity; it is the
                            ' value scaled by Phi, while i is stored unreduced.
                            STRMAX = i
                            If STRMAX > (Pmax * FcExcentricity) Then
                                STRMAX = Pmax * FcExcentricity
                            End If


                            ' Phi, used below, is read after this call, which receives the
                            ' absolute value of the largest bar strain.
                            StrenghtReduction(Math.Abs(y))

                            'X-Axis Flip
                            If OO1 = 1 Then
                                ' This is the angle label for each quadrant; for alpha = 30° the
                                ' passes give 330, 210, 30 and 150.
                                Angle2 = 360 - Math.Round(alpha * 180 / Math.PI, 2)
                            ElseIf OO1 = 2 Then
                                Angle2 = 180 + Math.Round(alpha * 180 / Math.PI, 2)
                            ElseIf OO1 = 3 Then
                                Angle2 = Math.Round(alpha * 180 / Math.PI, 2)
                            Else
                                Angle2 = 180 - Math.Round(alpha * 180 / Math.PI, 2)
                            End If

                            If E_θα Then
                                ' θα gets one entry per Design row, starting at index 1, which
                                ' lets the quadrant copy below pair Design(n) with θα(n+1).
                                ReDim Preserve θα(UBound(θα) + 1)
                                θα(UBound(θα)) = Math.Round(alpha * 180 / Math.PI, 2)
                            End If

                            ' An infinite largest strain, which comes from a zero NA_Depth, is
                            ' replaced by Mander(11) so that the Design row holds a number.
                            If Double.IsInfinity(y) Then
                                y = Mander(11)
                            End If

                            'Print results array "Design Matrix" NA bottom
                            Design(UBound(Design)) = CStr(i) & " " & CStr(NA_Depth) & " " & CStr(Angle2) & " " & CStr(Phi) & " " & CStr(Math.Round(Phi * STRMAX, 3)) & " " & CStr(j) & " " & CStr(k) & " " & CStr(Math.Round(Phi * j, 3)) & " " & CStr(Math.Round(Phi * k, 3)) & " " & CStr(y)
                            ' Design always keeps one empty slot at its end; the fields before it
                            ' are P, depth, angle, Phi, ΦP, Mx, My, ΦMx, ΦMy and the maximum
                            ' strain, in that order.
                            ReDim Preserve Design(UBound(Design) + 1)

                            ' The report line uses a second cap of Pmax*phi1*FcExcentricity on ΦP;
                            ' the Design row keeps only the first cap.
                            PhiP = ((Phi * STRMAX))

                            If PhiP > (Pmax * phi1 * FcExcentricity) Then
                                PhiP = Pmax * phi1 * FcExcentricity
                            End If

                            ' The report line is converted to display units: IDUnitsConv(4) for
                            ' moments, (3) for loads and (9) for depth.
                            TextoResultados = TextoResultados & CStr(Math.Round(j * IDUnitsConv(4), 2)) & vbTab & CStr(Math.Round(k * IDUnitsConv(4), 2)) & vbTab & CStr(Math.Round(i * IDUnitsConv(3), 2)) & vbTab & CStr(Math.Round(NA_Depth * IDUnitsConv(9), 2)) & vbTab & CStr(Angle2) & vbTab & CStr(Math.Round(Phi, 2)) & vbTab & CStr(Math.Round(Phi * j * IDUnitsConv(4), 2)) & vbTab & CStr(Math.Round(Phi * k * IDUnitsConv(4), 2)) & vbTab & CStr(Math.Round(PhiP * IDUnitsConv(3), 2)) & vbCrLf

                            If Math.Abs(j) > Mmax Then    'Update Mmax flexacion
                                Mmax = Math.Abs(j)
                            End If

                            If Math.Abs(k) > Mmax Then    'Update Mmax flexacion
                                Mmax = Math.Abs(k)
                            End If

                            ' Both lists grow together, and index 0 is an unused placeholder.
                            ' Despite the names, d1_b holds the axial load i and Cargas_C holds
                            ' the neutral-axis depth of each point.
                            ReDim Preserve d1_b(UBound(d1_b) + 1) 'Diagram vector for Bac use
                            ReDim Preserve Cargas_C(UBound(Cargas_C) + 1) 'Diagram vector for Bac use
                            d1_b(UBound(Cargas_C)) = i
                            Cargas_C(UBound(Cargas_C)) = NA_Depth

                            cc = cc + 1

                            Counter = Counter + 1


                            If Stop1 = True Then
                                Exit For
                            End If

                        Next d1

                        ' The While ends once enough points exist; otherwise the next offset is
                        ' computed. After a full For run, d1 is already one step past its last
                        ' value, and after a catch-up pass the step is added by hand.
                        If Counter >= d1_limit1 * d1_limit2 Then
                            Exit While
                        End If

                        If Stop1 Then
                            i_alpha = d1 + Math.Abs(h / TanAlpha + b) / d1_limit2
                        Else
                            i_alpha = d1
                        End If

                        ' Stop1 is reset after the While so that the next angle starts with a full
                        ' For sweep.
                        Stop1 = True

                    End While
                    '****************************************************************************************
                    Stop1 = False

                    ' For each grid load, the code finds consecutive curve points with d1_b(Col-1)
                    ' ≤ P ≤ d1_b(Col) and takes the mean of their depths. For loads 100 and 150
                    ' with depths 20 and 24, a load of 120 gives 22. Only rising pairs can match,
                    ' and across all angles the largest mean is kept.
                    For DC_R As Integer = 0 To PuntosDiagrama.Points3DDG.RowCount - 1
                        If PuntosDiagrama.Points3DDG.RowCount = 0 Then Exit For
                        For Col = 2 To UBound(d1_b)

                            If PuntosDiagrama.Points3DDG.Rows.Item(DC_R).Cells(2).Value / IDUnitsConv(3) >= (d1_b(Col - 1)) And PuntosDiagrama.Points3DDG.Rows.Item(DC_R).Cells(2).Value / IDUnitsConv(3) <= (d1_b(Col)) Then

                                ' MMC(3) is the largest depth over all grid loads, and
                                ' DI_C_Results(DC_R + 1) is the largest depth for that grid row.
                                If (Cargas_C(Col - 1) + Cargas_C(Col)) / 2 > MMC(3) Then
                                    MMC(3) = Math.Round((Cargas_C(Col - 1) + Cargas_C(Col)) / 2, 2)
                                End If
                                If (Cargas_C(Col - 1) + Cargas_C(Col)) / 2 > DI_C_Results(DC_R + 1) Then
                                    DI_C_Results(DC_R + 1) = Math.Round((Cargas_C(Col - 1) + Cargas_C(Col)) / 2, 4)
                                End If

                            End If
                        Next Col
                    Next DC_R

                Next alpha


                ' In single-pass mode, p1 is the index of the empty trailing slot, which equals
                ' the number of real rows; the slot is dropped, three mirrored copies of those
                ' rows are added, and a new empty slot is added at the end.
                If E_θα Then
                    p1 = UBound(Design)
                    ReDim Preserve Design(UBound(Design) - 1)
                    For Cuadrants As Integer = 2 To 4
                        For Anguls As Long = 0 To p1 - 1
                            ReDim Preserve Design(UBound(Design) + 1)
                            Str_Areglos = Split(Design(Anguls), " ")

                            If Cuadrants = 2 Then

                                ' The copies relabel the angle and flip signs relative to the
                                ' pass-1 rows, whose Mx was negated. Quadrant 2 uses 180+θ and
                                ' negates Mx and ΦMx, quadrant 3 uses θ and negates My and ΦMy,
                                ' and quadrant 4 uses 180−θ and negates all four. For θ = 30 the
                                ' labels are 210, 30 and 150.
                                Str_Areglos(2) = 180 + θα(Anguls + 1)
                                Design(UBound(Design)) = Str_Areglos(0) & " " & Str_Areglos(1) & " " & Str_Areglos(2) & " " & Str_Areglos(3) & " " & Str_Areglos(4) & " " & Str_Areglos(5) * -1 & " " & Str_Areglos(6) & " " & Str_Areglos(7) * -1 & " " & Str_Areglos(8) & " " & Str_Areglos(9)

                            ElseIf Cuadrants = 3 Then

                                Str_Areglos(2) = θα(Anguls + 1)
                                Design(UBound(Design)) = Str_Areglos(0) & " " & Str_Areglos(1) & " " & Str_Areglos(2) & " " & Str_Areglos(3) & " " & Str_Areglos(4) & " " & Str_Areglos(5) & " " & Str_Areglos(6) * -1 & " " & Str_Areglos(7) & " " & Str_Areglos(8) * -1 & " " & Str_Areglos(9)

                            Else

                                Str_Areglos(2) = 180 - θα(Anguls + 1)
                                Design(UBound(Design)) = Str_Areglos(0) & " " & Str_Areglos(1) & " " & Str_Areglos(2) & " " & Str_Areglos(3) & " " & Str_Areglos(4) & " " & Str_Areglos(5) * -1 & " " & Str_Areglos(6) * -1 & " " & Str_Areglos(7) * -1 & " " & Str_Areglos(8) * -1 & " " & Str_Areglos(9)

                            End If
                        Next Anguls
                    Next Cuadrants
                    ReDim Preserve Design(UBound(Design) + 1)

                End If


                ' The same Mirror argument used at the start of the pass is applied again here,
                ' after all angles of the pass.
                If OO1 = 2 Then
                    Mirror("x")
                End If
                If OO1 = 3 Then
                    Mirror("y")
                End If
                If OO1 = 4 Then
                    Mirror("xy")
                End If

            Next OO1

            DeltaGiro = Math.Round(Mmax, 0)

            ' BussyDiagram stays True while DMatrix and CurvasAngulos are being rebuilt, and is
            ' set back to False after the grid capacity lookups.
            BussyDiagram = True

            'Erase previous values

            DMatrix = New Double(UBound(Design), 13) {}

            ' RC numbers the curve that each DMatrix row belongs to; AX counts rows within the
            ' current curve; Min and Max track that curve's moment-vector angle range and the
            ' quadrant at each end.
            Dim Z As Integer, Fila As Object, RC As Long = 1 'Save curve update angles
            Dim AX As Integer = 1
            Dim Min As Double = +999.0#
            Dim Max As Double = -999.0#
            Dim CuadranteMin As Integer
            Dim CuadranteMax As Integer


            ' CurvasAngulos gets one row per block of d1_limit1*d1_limit2 Design rows, because
            ' each angle contributes one block; row 0 is left empty.
            CurvasAngulos = New Object(CInt(UBound(Design) / (d1_limit1 * d1_limit2)), 4) {}

            'SECTIONS LOADS COLOR DEFINITION
            '*******************************
            For Z = 1 To UBound(Design) - 1


                'Position vectors calcululation
                Fila = Split(Design(Z - 1), " ")
                ' DMatrix row Z is filled from Design(Z - 1), so row 0 of DMatrix stays unused and
                ' the columns follow the Design field order.
                DMatrix(Z, 1) = Fila(0) ' Load Value "P"

                DMatrix(Z, 2) = Fila(1) ' Neutral axis depth

                DMatrix(Z, 3) = Fila(2) 'Angle in degrees

                DMatrix(Z, 4) = Fila(3) 'Reduction factor to strength

                DMatrix(Z, 5) = Fila(4) 'Reduced axial load

                ' This is the same ΦP cap used in the report, applied now to the stored reduced
                ' load.
                If DMatrix(Z, 5) > (Pmax * phi1 * FcExcentricity) Then
                    DMatrix(Z, 5) = Pmax * phi1 * FcExcentricity
                End If

                DMatrix(Z, 6) = Fila(5) 'Moment Mx

                DMatrix(Z, 7) = Fila(6) 'Moment My

                DMatrix(Z, 8) = Fila(7) 'Reduced moment Mx

                DMatrix(Z, 9) = Fila(8) 'Reduced moment My


                '**************************************************************
                If DMatrix(Z, 6) <> 0 And DMatrix(Z, 7) <> 0 And DMatrix(Z, 1) = -Tmax Then
                    ' A row that is at pure tension yet has both moments nonzero gets the previous
                    ' row's load plus 0.05; for Z = 1 the previous row is the unused row 0, which
                    ' gives 0.05.
                    DMatrix(Z, 1) = DMatrix(Z - 1, 1) + 0.05
                End If

                'ROW Defenition (TRACTION OR COMPRESSION)
                DMatrix(Z, 11) = RC

                ' Column 11 holds the curve number RC, and column 12 holds the maximum strain from
                ' the Design row.
                DMatrix(Z, 12) = Fila(9) 'Maximum strain of the section

                ' Column 10 is the angle of the moment vector (Mx, My) in degrees, and column 13
                ' is its quadrant; for Mx = -10 and My = 10 the second branch gives 135° in
                ' quadrant 2. The first branch checks for the zero vector first, so no 0/0 is
                ' taken there.
                If DMatrix(Z, 6) >= 0 And DMatrix(Z, 7) >= 0 Then

                    If DMatrix(Z, 6) = 0 And DMatrix(Z, 7) = 0 Then
                        DMatrix(Z, 10) = 0
                    Else
                        DMatrix(Z, 10) = Math.Atan(DMatrix(Z, 7) / DMatrix(Z, 6)) * 180 / Math.PI
                    End If

                    DMatrix(Z, 13) = 1
                ElseIf DMatrix(Z, 6) <= 0 And DMatrix(Z, 7) >= 0 Then
                    DMatrix(Z, 10) = 180 - (Math.Atan(Math.Abs(DMatrix(Z, 7) / DMatrix(Z, 6))) * 180 / Math.PI)
                    DMatrix(Z, 13) = 2
                ElseIf DMatrix(Z, 6) <= 0 And DMatrix(Z, 7) <= 0 Then
                    DMatrix(Z, 10) = 180 + (Math.Atan(Math.Abs(DMatrix(Z, 7) / DMatrix(Z, 6))) * 180 / Math.PI)
                    DMatrix(Z, 13) = 3
                ElseIf DMatrix(Z, 6) >= 0 And DMatrix(Z, 7) <= 0 Then
                    DMatrix(Z, 10) = 360 - (Math.Atan(Math.Abs(DMatrix(Z, 7) / DMatrix(Z, 6))) * 180 / Math.PI)
                    DMatrix(Z, 13) = 4
                End If

                ' Only rows with a load between 0 and 0.87*Pmax count toward a curve's angle
                ' range.
                If DMatrix(Z, 1) < (0.87 * Pmax) And DMatrix(Z, 1) > 0 Then
                    If DMatrix(Z, 10) < Min Then
                        Min = DMatrix(Z, 10)
                        CuadranteMin = DMatrix(Z, 13)
                    End If
                    If DMatrix(Z, 10) > Max Then
                        Max = DMatrix(Z, 10)
                        CuadranteMax = DMatrix(Z, 13)
                    End If
                End If

                ' At the end of each block, or at the last row, the curve's minimum, maximum,
                ' midpoint and end quadrants are stored under RC, and the trackers are reset; AX
                ' is set to 0 because the line after this block adds 1 to it.
                If AX = d1_limit1 * d1_limit2 Or Z = (UBound(Design) - 1) Then
                    Dim DD33(1) As Integer
                    CurvasAngulos(RC, 0) = Min
                    CurvasAngulos(RC, 1) = Max
                    CurvasAngulos(RC, 2) = (Max + Min) / 2
                    CurvasAngulos(RC, 3) = CuadranteMin
                    CurvasAngulos(RC, 4) = CuadranteMax

                    AX = 0
                    RC = RC + 1
                    Min = 999
                    Max = -999
                End If

                AX = AX + 1

            Next Z


            'Loads diagrama envolvente
            '*************************
            ReDim MMxv1(PuntosDiagrama.Points3DDG.RowCount, 1)
            ' Each grid row gets two moment slots; the results are written at index MMlocation.
            ReDim MMyv1(PuntosDiagrama.Points3DDG.RowCount, 1)
            If PuntosDiagrama.Points3DDG.RowCount - 1 > UBound(MMxv1) Then
                ReDim MMxv1(PuntosDiagrama.Points3DDG.RowCount, 1)
                ReDim MMyv1(PuntosDiagrama.Points3DDG.RowCount, 1)
            End If

            ' M_P as it stands after AngleCut(0, "nophi") is searched for each grid load: column 1
            ' is read as load, column 0 as moment, and the first bracketing pair is used.
            AngleCut(0, "nophi")
            For pt As Integer = 0 To PuntosDiagrama.Points3DDG.RowCount - 1
                If PuntosDiagrama.Points3DDG.RowCount = 0 Then Exit For
                For Col = 1 To UBound(M_P)

                    If PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3) >= (M_P(Col - 1, 1)) And PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3) <= (M_P(Col, 1)) Then

                        'x = x1 + (x2 - x1) * ((y - y1) / (y2 - y1))
                        a1 = (M_P(Col, 0) - M_P(Col - 1, 0)) / (M_P(Col, 1) - M_P(Col - 1, 1)) * (PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3) - M_P(Col - 1, 1)) + M_P(Col - 1, 0)
                        ' The moment is linearly interpolated at the load; for pairs (50, 100) and
                        ' (70, 200) a load of 150 gives 60. The absolute value, rounded to 0.1, is
                        ' stored, and MMC(1) keeps the largest value over all grid rows.
                        MMxv1(pt, MMlocation) = Math.Round(Math.Abs(a1), 1)

                        If MMxv1(pt, MMlocation) > MMC(1) Then
                            MMC(1) = MMxv1(pt, MMlocation)
                        End If
                        Exit For
                    End If
                Next Col
            Next pt

            ' This repeats the lookup on the 90° cut to get the My capacity of each grid load and
            ' its maximum in MMC(2).
            AngleCut(90, "nophi")
            For pt As Integer = 0 To PuntosDiagrama.Points3DDG.RowCount - 1
                If PuntosDiagrama.Points3DDG.RowCount = 0 Then Exit For
                For Col = 1 To UBound(M_P)
                    Dim P_Value As Object = PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3)
                    If PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3) >= (M_P(Col - 1, 1)) And PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3) <= (M_P(Col, 1)) Then

                        'x = x1 + (x2 - x1) * ((y - y1) / (y2 - y1))
                        a3 = (M_P(Col, 0) - M_P(Col - 1, 0)) / (M_P(Col, 1) - M_P(Col - 1, 1)) * (PuntosDiagrama.Points3DDG.Rows.Item(pt).Cells(2).Value / IDUnitsConv(3) - M_P(Col - 1, 1)) + M_P(Col - 1, 0)
                        MMyv1(pt, MMlocation) = Math.Round(Math.Abs(a3), 1)

                        If MMyv1(pt, MMlocation) > MMC(2) Then
                            MMC(2) = MMyv1(pt, MMlocation)
                        End If
                        Exit For
                    End If
                Next Col
            Next pt


            BussyDiagram = False

            ' The units are restored only here, after every step that used the scaled FC, Fy and
            ' E.
            I_DIAG.PhiRB.Checked = True
            FC = FC / 100 'Change units for rebar
            Fy = Fy / 100
            E = E / 100

            'Activa menu rotacion
            I_DIAG.Angle_left.Enabled = True
            I_DIAG.Angle_right.Enabled = True

            'Imprime datos en resumen
            I_DIAG.RichTextBox1.Text = TextoResultados
            ' The maxima are converted to display units, and each is shown with its unit label.
            I_DIAG.MxmaxLB.Text = CStr(MMC(1) * IDUnitsConv(4)) & " " & IDUnits(4)
            I_DIAG.MymaxLB.Text = CStr(MMC(2) * IDUnitsConv(4)) & " " & IDUnits(4)
            I_DIAG.MaxCLB.Text = CStr(MMC(3) * IDUnitsConv(9)) & " " & IDUnits(9)
            Signo1 = 1
            Signo2 = 1

            ' The 3D view radius, camera position and axis limits are scaled from Mmax, Tmax and
            ' Pmax, so they follow the size of the diagram just built.
            Radio3D = Mmax * 12.5
            Xcamara = (Radio3D / 2)
            Zcamara = (Pmax * 4 / 3)

            limites3D(1) = CInt(-Tmax * 1.5)
            limites3D(2) = CInt(-Mmax * 2)
            limites3D(3) = CInt(Pmax / 1.2)
            limites3D(4) = CInt(Mmax * 2)

            ' Stress1 runs last, after DMatrix, the capacities and the restored units are all in
            ' place.
            Stress1() 'Calcula los esfuerzos en cada punto del diagrama

        End If

    End Sub

End Module
