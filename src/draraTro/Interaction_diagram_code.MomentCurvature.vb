' Builds a moment–curvature curve for a fiber-discretized column section under a fixed axial load
' AxialMPHI, bending at the angle AnguloMPHI. Curvature SumP grows by Tasa_phi on each outer pass.
' For each value, an inner loop moves the neutral-axis position d1 until the summed fiber force M
' lands within about 8% of AxialMPHI. Fiber stresses come from curves whose parameters sit in the
' shared Mander array and in ZonasConfinadas. Each accepted step records limit states and
' damage-state curvatures and moments, appends a point to PuntosMPHI and the M_PHI chart, and
' applies the stopping rules chosen on the form. Angles from 0 to 360 are reduced to a
' first-quadrant alpha by mirroring the section, and the same Mirror call is repeated on every
' exit path.
Imports System.Math

Partial Module Interaction_diagram_code
    ''' <summary>
    ''' Reads and writes module-level state (Fibras, Mander, Column_Sides, alpha, TerminarIteracion,
    ''' PuntosMPHI, DamageState, Mmax) and the M_PHI controls, so those must describe the current
    ''' section before this is called.
    ''' </summary>
    Sub DiagramaMPHI()
        Const cc = 4
        ' Tasa_phi is the curvature increment added on each outer pass; the Text value is
        ' converted implicitly to Double.
        Dim Tasa_phi As Double = M_PHI.TasaPhi.Text
        Dim SumP As Double
        Dim M, P As Double
        Dim MU As Double
        Dim MomZ, MomY As Double
        Dim I, ii As Integer
        Dim FIBRA As String
        Dim EC, ES, Y, Z, phiB As Double
        Dim FS_Estados_Concrt, FS_Concr, FH_Concr_Corp As String
        Dim phit, phiC As Double
        ' FI_Estados rows 1–6 are cracking, concrete compression yield, steel tension yield, steel
        ' compression yield, concrete nominal and steel nominal; column 2 holds the curvature at
        ' which the state appeared and column 1 the moment.
        Dim FI_Estados(6, 2) As Double
        ' DS_Values row M_PHI.DatosMPHI keeps, in odd columns 1–15, the curvature SumP at which
        ' each damage-state strain limit was first met.
        Dim DS_Values(10, 16) As Double
        Dim veces As Integer
        Dim arreglo2() As String
        Dim Distancia As Double
        Dim Rs As Double
        Dim ES1, ES2, ES3 As Double
        Dim ESi As Object
        ' subrutina para realizar el diagrama de interaccion de columnas con su momento
        ' y carga axial presentando el diagrama en el picture del formulario M-Phi
        M_PHI.StatusLabel.Text = LANG_M(112, cc)
        ' Early increments are capped at 0.00005 for a finer start; the full form value is
        ' reloaded once cracking is recorded below.
        If Tasa_phi > 0.00005 Then Tasa_phi = 0.00005
        ' These boxes must start empty because the state-recording chain further down records each
        ' state only while its box is "".
        M_PHI.MCR.Text = ""
        M_PHI.PHICR.Text = ""
        M_PHI.MYN.Text = ""
        M_PHI.PHIYN.Text = ""
        M_PHI.MN.Text = ""
        M_PHI.PHIN.Text = ""
        M_PHI.MU.Text = ""
        M_PHI.PHIU.Text = ""
        M_PHI.MMAX.Text = ""
        M_PHI.PHIMAX.Text = ""
        M_PHI.MFALLA.Text = ""
        M_PHI.PHIFALLA.Text = ""
        DibujarPerfil = True
        M_PHI.MMAX.Text = 0
        AnguloCurvatura = 0
        TerminarIteracion = False
        ' A very negative sentinel, so the first real moment compared replaces it.
        Mmax = -9999999999.0#
        MMC(1) = -9999999999.0#
        MMC(2) = -9999999999.0#
        MMC(3) = 0
        Dim FLAG_THETA As Integer
        ' Examples: 300° gives FLAG_THETA 1 and alpha 60°; 135° gives FLAG_THETA 4 and alpha 45°.
        ' Shared boundaries take the first matching branch, so 270 → 1, 180 → 2 and 90 → 3.
        ' Outside 0–360 no branch matches: FLAG_THETA stays 0 and alpha keeps its prior value.
        If AnguloMPHI >= 270 And AnguloMPHI <= 360 Then
            FLAG_THETA = 1
            alpha = 360 - AnguloMPHI
        ElseIf AnguloMPHI >= 180 And AnguloMPHI <= 270 Then
            FLAG_THETA = 2
            alpha = AnguloMPHI - 180
        ElseIf AnguloMPHI >= 0 And AnguloMPHI <= 90 Then
            FLAG_THETA = 3
            alpha = AnguloMPHI
        ElseIf AnguloMPHI >= 90 And AnguloMPHI <= 180 Then
            FLAG_THETA = 4
            alpha = 180 - AnguloMPHI
        End If
        alpha = alpha * PI / 180
        ' Mirrors the section so the rest of the analysis works with a first-quadrant alpha; each
        ' exit path repeats the same call for the same FLAG_THETA.
        If FLAG_THETA = 2 Then Mirror("x")
        If FLAG_THETA = 3 Then Mirror("y")
        If FLAG_THETA = 4 Then Mirror("xy")
        ' When a fiber mesh already exists, the user may rebuild it with ModeloFibras; if they
        ' decline, the existing Fibras are used.
        If Fibras(0, 0) <> Nothing Then
            Dim RR = MsgBox(LANG_M(113, cc), MsgBoxStyle.YesNo, "M-Phi")
            If RR = vbYes Then ModeloFibras()
        End If
        TanAlpha = Tan(alpha)
        SinAlpha = Sin(alpha)
        CosAlpha = Cos(alpha)
        ' Guards the divisions by TanAlpha in the distance formulas when alpha is 0 (angles 0, 180
        ' and 360).
        If TanAlpha = 0 Then TanAlpha = 0.00001
        If SinAlpha = 0 Then SinAlpha = 0.00001
        M_PHI.estadoLB.Text = LANG_M(114, cc)
        M_PHI.fallaLB.Text = "-"
        ' Outer loop, one pass per curvature increment. It ends here when the state label shows
        ' the LANG_M(115) text and Condicion2RB is chosen, or through the Exit Do branches below.
        Do Until (M_PHI.estadoLB.Text = LANG_M(115, cc) And M_PHI.Condicion2RB.Checked = True)
            Dim PS, argument As Double
            Dim ECM(3) As Double
            SumP += Tasa_phi
            ' Condicion1 stops at a user curvature, converted to the internal unit with
            ' IDUnitsConv(9); displayed curvatures divide by the same factor. Otherwise the run
            ' ends once an accepted step has raised TerminarIteracion.
            If M_PHI.Condicion1RB.Checked = True Then
                If SumP >= M_PHI.Condicion1TB.Text * IDUnitsConv(9) Then
                    M_PHI.estadoLB.Text = LANG_M(116, cc)
                    Exit Do
                End If
            Else
                If TerminarIteracion = True Then Exit Do
            End If
            If M_PHI.DeformedCB.Checked = True And TerminarIteracion = True Then Exit Do
            ' Each curvature step restarts the neutral-axis search from d1 = 0.01, with step PS
            ' equal to a third of |h/TanAlpha + b|, and clears the bracketing points in ECM.
            d1 = 0.01
            PS = Abs(h / TanAlpha + b) / 3
            ECM = New Double(3) {}
            veces = 0
            ' calculo de la profundidad del eje neutro
            Do
                P = 0
                ' P becomes the largest perpendicular distance from the neutral-axis line through
                ' d1 to any section corner on the compression side. Each Column_Sides row holds
                ' two corners, in columns 1–2 and 3–4, and NeutralX/NeutralY keep the winning
                ' corner. Only positive distances replace P, which starts at 0.
                For ideC = 1 To UBound(Column_Sides)
                    If ((d1 - Column_Sides(ideC, 1) - Column_Sides(ideC, 2) / TanAlpha) * SinAlpha) > P Then
                        P = (d1 - Column_Sides(ideC, 1) - Column_Sides(ideC, 2) / TanAlpha) * SinAlpha
                        NeutralX = Column_Sides(ideC, 1)
                        NeutralY = Column_Sides(ideC, 2)
                    End If
                    If ((d1 - Column_Sides(ideC, 3) - Column_Sides(ideC, 4) / TanAlpha) * SinAlpha) > P Then
                        P = (d1 - Column_Sides(ideC, 3) - Column_Sides(ideC, 4) / TanAlpha) * SinAlpha
                        NeutralX = Column_Sides(ideC, 3)
                        NeutralY = Column_Sides(ideC, 4)
                    End If
                Next
                ' MU = SumP·P is the strain at that extreme compression corner; for example, SumP
                ' 0.002 and P 0.25 give MU 0.0005. In the second load stage of a deformed run, the
                ' strain left by stage one (Last_ec) is added.
                MU = SumP * P
                If M_PHI.DeformedCB.Checked = True Then If M_PHI.LoadStep = 1 Then MU += M_PHI.Last_ec
                M = 0
                MomZ = 0
                MomY = 0
                phit = 0
                phiB = 0
                phiC = 0
                FI_Estados = New Double(6, 2) {}
                For I = 0 To UBound(Fibras)
                    Y = Fibras(I, 1)
                    Z = Fibras(I, 2)
                    ' Signed distance from the neutral axis: positive means the tension side
                    ' ("T"), zero or negative means compression. EC = MU·Distancia/P equals
                    ' SumP·Distancia, so strain varies linearly across the section and is positive
                    ' in tension.
                    Distancia = (Y - d1 + Z / TanAlpha) * SinAlpha
                    If Distancia > 0 Then FIBRA = "T" Else FIBRA = "C"
                    EC = MU * Distancia / P
                    If FIBRA = "T" And Fibras(I, 3) = "Acero" Then
                        ' Deformacion inicial del concreto zona traccionada (Considera las deformaciones debido a la carga axial y gravedad)
                        If M_PHI.DeformedCB.Checked = True Then If M_PHI.LoadStep = 1 Then EC += M_PHI.einicial.Text
                    End If
                    If Fibras(I, 3) = "Acero" Then '  Para barras de acero
                        ' Bars whose Fibras(I,8)·8/0.0254 exceeds 2 use the piecewise curve built
                        ' from Mander(6)–Mander(12); others use the scanned curve in the Else
                        ' branch. For Fibras(I,8) = 0.0127 the value is 4, so the piecewise curve
                        ' applies.
                        If (Fibras(I, 8) * 8 / 0.0254) > 2 Then
                            ' Piecewise steel: stress is E·strain up to Mander(6)/E, stays flat at
                            ' Mander(6) up to strain Mander(9), then hardens up to Mander(11).
                            ' Beyond that the stress drops to 0 and the run is flagged to end.
                            If Abs(EC) <= Mander(6) / E Then
                                ES = Abs(EC) * E
                            ElseIf Abs(EC) <= Mander(9) Then
                                ES = Mander(6)
                            ElseIf Abs(EC) <= Mander(11) Then
                                ' When Mander(12) is True, the stress stays at Mander(6) past the
                                ' plateau instead of hardening.
                                If Mander(12) = True Then ' bandera si existe pandeo
                                    ES = Mander(6)
                                Else
                                    ' relacion esfuerzo-deformacion con esfuerzo ultimo cuando las barras han pandeado
                                    Dim Def_unitaria As Double = (Abs(EC) - Mander(9)) / (Mander(10) - Mander(9))
                                    ES = Mander(6) * (1 + Def_unitaria * ((Mander(7) / Mander(6)) - 1) * 2.71828 ^ (1 - Def_unitaria))
                                End If
                            Else
                                ES = 0
                                TerminarIteracion = True
                                FS_Concr = LANG_M(117, cc)
                                FH_Concr_Corp = LANG_M(118, cc)
                                ' Records the curvature at bar rupture in damage-state column 15.
                                DS_Values(M_PHI.DatosMPHI, 15) = SumP
                            End If
                        Else
                            ' Inverts a strain-from-stress curve. Stress ESi is scanned from 0 to
                            ' Mander(14) in ten steps; at the first point whose strain exceeds
                            ' |EC|, the stress is interpolated linearly between that point and the
                            ' previous one. At ESi = Mander(14) the curve gives strain Mander(16),
                            ' the upper limit tested here.
                            If Abs(EC) <= Mander(16) Then
                                For ESi = 0 To Mander(14) Step Mander(14) / 10
                                    If ESi / Mander(15) + (Mander(16) - ESi / Mander(15)) * (ESi / Mander(14)) ^ 20 > Abs(EC) Then
                                        ES1 = ESi - Mander(14) / 10
                                        ES2 = ES1 / Mander(15) + (Mander(16) - ES1 / Mander(15)) * (ES1 / Mander(14)) ^ 20
                                        ES3 = ESi / Mander(15) + (Mander(16) - ESi / Mander(15)) * (ESi / Mander(14)) ^ 20
                                        ES = (Abs(EC) - ES2) * (ESi - ES1) / (ES3 - ES2) + ES1
                                        GoTo EncontroES
                                    End If
                                Next
                            Else
                                ES = 0
                                TerminarIteracion = True
                                FS_Concr = LANG_M(117, cc)
                                FH_Concr_Corp = LANG_M(118, cc)
                                DS_Values(M_PHI.DatosMPHI, 15) = SumP
                            End If
' Target of the GoTo once an interpolated stress is found.
EncontroES:
                        End If

                        ' Optional user strain limits, compared with the text box values:
                        ' Condicion5 applies to compressed bars and Condicion6 to tensioned bars.
                        If M_PHI.Condicion5RB.Checked = True And FIBRA = "C" Then
                            If Abs(EC) > M_PHI.Condicion5TB.Text Then TerminarIteracion = True
                        End If
                        If M_PHI.Condicion6RB.Checked = True And FIBRA = "T" Then
                            If Abs(EC) > M_PHI.Condicion6TB.Text Then TerminarIteracion = True
                        End If
                        ' Stress is scaled by 100 and then multiplied by the fiber area
                        ' Fibras(I,6). M sums axial force with compression positive and tension
                        ' negative; phit and phiB keep the tension and compression steel totals.
                        ES *= 100
                        If FIBRA = "T" Then
                            M -= Abs(Fibras(I, 6) * ES)
                            phit += Abs(Fibras(I, 6) * ES)
                        Else
                            M += Abs(Fibras(I, 6) * ES)
                            phiB += Abs(Fibras(I, 6) * ES)
                        End If

                    ElseIf Fibras(I, 3) = "Concreto" And FIBRA = "C" Then
                        ' Fibers with no zone id in Fibras(I,4) use the unconfined curve ES =
                        ' Mander(1)·x·Rs/(Rs−1+x^Rs) with x = |EC|/Mander(4), which peaks at
                        ' Mander(1) when x = 1. Past 2·Mander(4), the stress at x = 2 falls
                        ' linearly to 0 at strain Mander(5) and is clipped at 0.
                        If Fibras(I, 4) = Nothing Then ' Para el concreto no confinado
                            If Abs(EC) <= 2 * Mander(4) Then
                                ' Example: Mander(3) 25000, Mander(1) 30 and Mander(4) 0.002 give
                                ' 25000/(25000 − 15000) = 2.5.
                                Rs = Mander(3) / (Mander(3) - Mander(1) / Mander(4))
                                argument = Abs(EC) / Mander(4)
                                ES = Mander(1) * argument * Rs / (Rs - 1 + argument ^ Rs)
                            Else
                                Rs = Mander(3) / (Mander(3) - Mander(1) / Mander(4))
                                argument = 2
                                ES = Mander(1) * argument * Rs / (Rs - 1 + argument ^ Rs)
                                ES = (Mander(5) - Abs(EC)) * ES / (Mander(5) - 2 * Mander(4))
                                If ES < 0 Then ES = 0
                            End If
                        Else ' Para el concreto confinado
                            ' Confined fibers find their zone by matching the id against
                            ' ZonasConfinadas column 0. Column 9 is a comma list used as peak
                            ' stress, ultimate strain, strain at peak and exponent, in that order.
                            ' If no zone matches, arreglo2 keeps the list from an earlier fiber.
                            For kC = 0 To UBound(ZonasConfinadas)
                                If Fibras(I, 4) = ZonasConfinadas(kC, 0) Then
                                    arreglo2 = Split(ZonasConfinadas(kC, 9), ",")
                                    Exit For
                                End If
                            Next
                            ' With fewer than four entries, the whole analysis jumps to FinMPHI,
                            ' which still repeats the Mirror call.
                            If UBound(arreglo2) < 3 Then
                                MsgBox("Check confined zones!", MsgBoxStyle.Critical)
                                GoTo FinMPHI
                            End If
                            Rs = arreglo2(3)
                            argument = Abs(EC) / arreglo2(2)
                            ES = arreglo2(0) * argument * Rs / (Rs - 1 + argument ^ Rs)
                            ' fin relacion esfuerzo-deformacion del concreto confinado
                            If Abs(EC) > arreglo2(1) Then
                                TerminarIteracion = True
                                ES = 0
                                If M_PHI.Condicion2RB.Checked = True Then
                                    FS_Concr = LANG_M(119, cc)
                                    FH_Concr_Corp = LANG_M(120, cc)
                                End If
                                If DS_Values(M_PHI.DatosMPHI, 7) = Nothing Then ' guarda el valor de suma de P para el estado limite de la deformacion del concreto confinado
                                    DS_Values(M_PHI.DatosMPHI, 7) = SumP
                                End If
                            End If
                        End If
                        ES *= 100
                        M += Abs(Fibras(I, 6) * ES)
                        phiC += Abs(Fibras(I, 6) * ES)
                    ElseIf (Fibras(I, 3) = "Concreto" And FIBRA = "T") Then
                        ' Concrete in tension with EC up to ECCRACK carries Mander(3)·strain,
                        ' which is subtracted from M; beyond that limit the fiber carries 0.
                        If (EC <= M_PHI.ECCRACK.Text) Then
                            ES = Abs(EC) * Mander(3) * 100
                            M -= Abs(Fibras(I, 6) * ES)
                        Else
                            ES = 0
                        End If
                    End If

                    ' Optional concrete strain limits: Condicion3 for compression and Condicion4
                    ' for tension.
                    If Fibras(I, 3) = "Concreto" And M_PHI.Condicion3RB.Checked = True And FIBRA = "C" Then
                        If Abs(EC) > M_PHI.Condicion3TB.Text Then
                            TerminarIteracion = True
                            FS_Concr = LANG_M(121, cc)
                        End If
                    End If
                    If Fibras(I, 3) = "Concreto" And M_PHI.Condicion4RB.Checked = True And FIBRA = "T" Then
                        If Abs(EC) > M_PHI.Condicion4TB.Text Then
                            TerminarIteracion = True
                            FS_Estados_Concrt = LANG_M(115, cc)
                            FS_Concr = LANG_M(121, cc)
                        End If
                    End If
                    ' Centroidal moments use area·|ES|·arm, with the sign set by side. A
                    ' compressed fiber above the centroid adds and one below subtracts; tension
                    ' fibers take the opposite signs. Example: compressed area 2, ES 10, Y 0.3 and
                    ' Xcentroid 0.2 add 2 to MomY.
                    If FIBRA = "C" Then
                        If Y < Xcentroid Then
                            MomY -= Fibras(I, 6) * Abs(ES) * Abs(Y - Xcentroid)
                        End If
                        If Y > Xcentroid Then
                            MomY += Fibras(I, 6) * Abs(ES) * Abs(Y - Xcentroid)
                        End If
                        If Z < Ycentroid Then
                            MomZ -= Fibras(I, 6) * Abs(ES) * Abs(Z - Ycentroid)
                        End If
                        If Z > Ycentroid Then
                            MomZ += Fibras(I, 6) * Abs(ES) * Abs(Z - Ycentroid)
                        End If
                    Else
                        If Y < Xcentroid Then
                            MomY += Fibras(I, 6) * Abs(ES) * Abs(Y - Xcentroid)
                        End If
                        If Y > Xcentroid Then
                            MomY -= Fibras(I, 6) * Abs(ES) * Abs(Y - Xcentroid)
                        End If
                        If Z < Ycentroid Then
                            MomZ += Fibras(I, 6) * Abs(ES) * Abs(Z - Ycentroid)
                        End If
                        If Z > Ycentroid Then
                            MomZ -= Fibras(I, 6) * Abs(ES) * Abs(Z - Ycentroid)
                        End If
                    End If

                    ' These state texts and FI_Estados curvatures are set whenever any fiber
                    ' passes its limit. FI_Estados is cleared at the start of every inner pass, so
                    ' the values describe only the current d1; the moments are filled in on
                    ' acceptance.
                    If Fibras(I, 3) = "Concreto" And FIBRA = "T" Then
                        If Abs(EC) >= ecfisuracion Then
                            FS_Estados_Concrt = LANG_M(123, cc)
                            ' valores de mom y curv cuando se fisura el concreto
                            FI_Estados(1, 1) = (MomZ ^ 2 + MomY ^ 2) ^ (1 / 2)
                            FI_Estados(1, 2) = SumP
                        End If
                    End If
                    If Fibras(I, 3) = "Concreto" And FIBRA = "C" Then
                        If Abs(EC) >= ecfluencia Then
                            FS_Estados_Concrt = LANG_M(124, cc)
                            ' valores de mom y curv cuando se genera la fluencia por compresion en el concreto
                            FI_Estados(2, 2) = SumP
                        End If
                    End If
                    If Fibras(I, 3) = "Acero" And FIBRA = "T" Then
                        If Abs(EC) >= esfluencia Then
                            FS_Estados_Concrt = LANG_M(124, cc)
                            ' valores de mom y curv cuando se genera la fluencia por traccion en el acero
                            FI_Estados(3, 2) = SumP
                        End If
                    End If
                    If Fibras(I, 3) = "Acero" And FIBRA = "C" Then
                        If Abs(EC) >= es2fluencia Then
                            FS_Estados_Concrt = LANG_M(124, cc)
                            ' valores de mom y curv cuando se genera la fluencia por compresion en el acero
                            FI_Estados(4, 2) = SumP
                        End If
                    End If
                    If Fibras(I, 3) = "Concreto" And FIBRA = "C" Then
                        If Abs(EC) >= ecnominal Then
                            FS_Estados_Concrt = LANG_M(125, cc)
                            ' valores de mom y curv cuando se genera la falla por compresion en el concreto
                            FI_Estados(5, 2) = SumP
                        End If
                    End If
                    If Fibras(I, 3) = "Acero" And FIBRA = "T" Then
                        If Abs(EC) >= esnominal Then
                            FS_Estados_Concrt = LANG_M(125, cc)
                            ' valores de mom y curv cuando se genera la falla por traccion en el acero
                            FI_Estados(6, 2) = SumP
                        End If
                    End If
                    ' Damage-state columns 1, 3, 5, 9 and 11 keep only the first curvature that
                    ' met each limit, because each test requires the column to still be 0.
                    If Fibras(I, 3) = "Concreto" And FIBRA = "T" And Abs(EC) >= ecfisuracion And DS_Values(M_PHI.DatosMPHI, 1) = Nothing Then
                        DS_Values(M_PHI.DatosMPHI, 1) = SumP
                    End If
                    If Fibras(I, 3) = "Concreto" And FIBRA = "C" And Abs(EC) >= Mander(4) And DS_Values(M_PHI.DatosMPHI, 3) = Nothing Then
                        DS_Values(M_PHI.DatosMPHI, 3) = SumP
                    End If
                    If Fibras(I, 3) = "Acero" And FIBRA = "C" And Abs(EC) >= Mander(4) And DS_Values(M_PHI.DatosMPHI, 5) = Nothing Then
                        DS_Values(M_PHI.DatosMPHI, 5) = SumP
                    End If
                    If Fibras(I, 3) = "Acero" And FIBRA = "T" And Abs(EC) >= esfluencia And DS_Values(M_PHI.DatosMPHI, 9) = Nothing Then
                        DS_Values(M_PHI.DatosMPHI, 9) = SumP
                    End If
                    If Fibras(I, 3) = "Acero" And FIBRA = "T" And Abs(EC) >= esnominal And DS_Values(M_PHI.DatosMPHI, 11) = Nothing Then
                        DS_Values(M_PHI.DatosMPHI, 11) = SumP
                    End If
                    ' Valores para la formula del pandeo de las barras (bandera para la instabilidad)
                    If Fibras(I, 3) = "Acero" And FIBRA = "T" And Fibras(I, 4) <> "" And DS_Values(M_PHI.DatosMPHI, 13) = Nothing Then
                        ' CDistance applies the Distancia formula to the point (b, h) with P in
                        ' place of d1. Column 13 is flagged when EC − ebtb exceeds (10 −
                        ' Fibras(I,7)/Fibras(I,8))/100; a ratio of 6 gives 0.04.
                        Dim CDistance As Double = Abs((b - P + h / TanAlpha) * SinAlpha)
                        Dim DNeutral As Double = Abs(P - Distancia)
                        Dim ebtb As Double = Abs((CDistance - DNeutral) / Distancia * EC)
                        If (EC - ebtb) > (10 - Fibras(I, 7) / Fibras(I, 8)) / 100 Then
                            DS_Values(M_PHI.DatosMPHI, 13) = SumP
                        End If
                    End If
                    ' Column 15 uses (14 − 4/3·ratio)/100, which is 0.06 for a ratio of 6. It also
                    ' requires EC below Mander(11)/2 and ebtb below es2fluencia.
                    If Fibras(I, 3) = "Acero" And FIBRA = "T" And Fibras(I, 4) <> "" And DS_Values(M_PHI.DatosMPHI, 15) = Nothing Then
                        Dim CDistance As Double = Abs((b - P + h / TanAlpha) * SinAlpha)
                        Dim DNeutral As Double = Abs(P - Distancia)
                        Dim ebtb As Double = Abs((CDistance - DNeutral) / Distancia * EC)
                        If (EC - ebtb) > (14 - 4 / 3 * (Fibras(I, 7) / Fibras(I, 8))) / 100 And EC < Mander(11) / 2 And ebtb < es2fluencia Then DS_Values(M_PHI.DatosMPHI, 15) = SumP
                    End If
                Next

                M = Math.Round(M, 6)
                P = Math.Round(P, 6)
                ' Gives up after 350 trial positions of d1 and ends the run.
                veces += 1
                If veces > 350 Then
                    MsgBox("Couldn't find equilibrium condition. Try changing initial parameters", MsgBoxStyle.Critical)
                    TerminarIteracion = True
                    GoTo FinMPHI
                End If
                ' ECM(0–1) holds the last (force, d1) pair below the target and ECM(2–3) the last
                ' pair above it. The added 0.00001 lets a stored zero still count as set. When the
                ' force crosses the target, PS is halved and reversed, so d1 walks back in
                ' shrinking steps.
                If M < AxialMPHI Then
                    If PS < 0 Then PS = -PS / 2
                    ECM(0) = M + 0.00001
                    ECM(1) = d1 + 0.00001
                ElseIf M > AxialMPHI Then
                    If PS > 0 Then PS = -PS / 2
                    ECM(2) = M + 0.00001
                    ECM(3) = d1 + 0.00001
                End If
                Dim BF_ECU As Double = d1
                ' Once both sides are known, d1 comes from the straight line through the two
                ' points, evaluated at AxialMPHI; until then d1 moves by PS. Example: points (−50,
                ' 0.10) and (30, 0.20) with target 0 give d1 = 0.1625.
                If ECM(0) <> 0 And ECM(1) <> 0 And ECM(2) <> 0 And ECM(3) <> 0 Then
                    d1 = (ECM(3) - ECM(1)) / (ECM(2) - ECM(0)) * (AxialMPHI - ECM(0)) + ECM(1)
                Else
                    d1 += PS
                End If
                ' Resets d1 to 0.1 when it has gone negative with zero axial force.
                If M = 0 And d1 < 0 Then d1 = 0.1
                Dim SumMx As Double = (MomZ ^ 2 + MomY ^ 2) ^ (1 / 2)
                ' Accepts the step when M/AxialMPHI lies between 1/1.08 (0.9259…) and 1.08; a
                ' target of 1000 accepts M from about 926 to 1080. Only an accepted pass reaches
                ' the recording and stop logic that follows.
                If M / AxialMPHI >= 0.9259259259259258 And M / AxialMPHI <= 1.08 Then ' para un valor de carga axial
                    M_PHI.estadoLB.Text = FS_Estados_Concrt
                    If TerminarIteracion = True Then
                        M_PHI.fallaLB.Text = FS_Concr
                        M_PHI.DetallesLB.Text = FH_Concr_Corp
                    End If
                    Dim opt2 As Integer
                    ' Copies each flagged damage-state curvature (columns 1, 3, …, 15) into
                    ' DamageState once, with the current moment SumMx in the next column. In the
                    ' second load stage, that moment is offset by the last stage-one moment.
                    For opt2 = 1 To 15 Step 2
                        If DamageState(M_PHI.DatosMPHI, opt2) = Nothing And DS_Values(M_PHI.DatosMPHI, opt2) <> Nothing Then
                            DamageState(M_PHI.DatosMPHI, opt2) = DS_Values(M_PHI.DatosMPHI, opt2)
                            DamageState(M_PHI.DatosMPHI, opt2 + 1) = SumMx
                            If M_PHI.DeformedCB.Checked = True And M_PHI.LoadStep = 1 Then
                                DamageState(M_PHI.DatosMPHI, opt2 + 1) = SumMx + M_PHI.Step1Values(1, UBound(M_PHI.Step1Values, 2))
                            End If
                        End If
                    Next
                    M_PHI.CurvaturaLB.Text = Round(SumP / IDUnitsConv(9), 6)
                    M_PHI.DefUniLB.Text = Round(MU, 5)
                    ' Strain at the far tension point (b, h), shown only when it is tensile.
                    Dim DTraccion As Double = (b - P + h / TanAlpha) * SinAlpha * MU / P ' deformacion unitaria en la fibra mas traccionada
                    If DTraccion > 0 Then M_PHI.DefUniTLB.Text = Round(DTraccion, 5)
                    M_PHI.ProfundidadCLB.Text = Round(P * IDUnitsConv(9), 5)
                    ' In the first stage of a deformed run, each accepted point is appended to
                    ' Step1Values (row 0 holds curvature, row 1 moment). The stage stops once the
                    ' converted moment exceeds TargetMo, leaving Last_ec = MU for the second
                    ' stage.
                    If M_PHI.DeformedCB.Checked = True And M_PHI.LoadStep = 0 Then
                        ReDim Preserve M_PHI.Step1Values(1, UBound(M_PHI.Step1Values, 2) + 1)
                        M_PHI.Step1Values(0, UBound(M_PHI.Step1Values, 2)) = SumP
                        M_PHI.Step1Values(1, UBound(M_PHI.Step1Values, 2)) = SumMx
                    End If
                    If M_PHI.DeformedCB.Checked = True And SumMx * IDUnitsConv(4) > M_PHI.TargetMo.Text And M_PHI.LoadStep = 0 Then
                        TerminarIteracion = True
                        M_PHI.Last_ec = MU
                    End If
                    ' Records at most one new limit state per accepted step, in the order of this
                    ' chain, and only while its box is still empty. Rows 2–4 share MYN and rows
                    ' 5–6 share MN, so the first state to appear wins. The increment is then reset
                    ' from TasaPhi: ×1 after cracking, ×1.3 after yield and ×2 after nominal, so
                    ' TasaPhi 0.0001 gives 0.0001, 0.00013 and 0.0002.
                    If FI_Estados(1, 2) <> Nothing And M_PHI.MCR.Text = "" Then
                        FI_Estados(1, 1) = SumMx
                        M_PHI.MCR.Text = FI_Estados(1, 1) * IDUnitsConv(4)
                        M_PHI.PHICR.Text = FI_Estados(1, 2) / IDUnitsConv(9)
                        FS_Estados_Concrt = LANG_M(123, cc)
                        Tasa_phi = M_PHI.TasaPhi.Text
                    ElseIf FI_Estados(2, 2) <> Nothing And M_PHI.MYN.Text = "" Then
                        FI_Estados(2, 1) = SumMx
                        M_PHI.MYN.Text = FI_Estados(2, 1) * IDUnitsConv(4)
                        M_PHI.PHIYN.Text = FI_Estados(2, 2) / IDUnitsConv(9)
                        FS_Estados_Concrt = LANG_M(124, cc)
                        Tasa_phi = M_PHI.TasaPhi.Text * 1.3
                    ElseIf FI_Estados(3, 2) <> Nothing And M_PHI.MYN.Text = "" Then
                        FI_Estados(3, 1) = SumMx
                        M_PHI.MYN.Text = FI_Estados(3, 1) * IDUnitsConv(4)
                        M_PHI.PHIYN.Text = FI_Estados(3, 2) / IDUnitsConv(9)
                        FS_Estados_Concrt = LANG_M(124, cc)
                        Tasa_phi = M_PHI.TasaPhi.Text * 1.3
                    ElseIf FI_Estados(4, 2) <> Nothing And M_PHI.MYN.Text = "" Then
                        FI_Estados(4, 1) = SumMx
                        M_PHI.MYN.Text = FI_Estados(4, 1) * IDUnitsConv(4)
                        M_PHI.PHIYN.Text = FI_Estados(4, 2) / IDUnitsConv(9)
                        FS_Estados_Concrt = LANG_M(124, cc)
                        Tasa_phi = M_PHI.TasaPhi.Text * 1.3
                    ElseIf FI_Estados(5, 2) <> Nothing And M_PHI.MN.Text = "" Then
                        FI_Estados(5, 1) = SumMx
                        M_PHI.MN.Text = FI_Estados(5, 1) * IDUnitsConv(4)
                        M_PHI.PHIN.Text = FI_Estados(5, 2) / IDUnitsConv(9)
                        FS_Estados_Concrt = LANG_M(125, cc)
                        Tasa_phi = M_PHI.TasaPhi.Text * 2
                    ElseIf FI_Estados(6, 2) <> Nothing And M_PHI.MN.Text = "" Then
                        FI_Estados(6, 1) = SumMx
                        M_PHI.MN.Text = FI_Estados(6, 1) * IDUnitsConv(4)
                        M_PHI.PHIN.Text = FI_Estados(6, 2) / IDUnitsConv(9)
                        FS_Estados_Concrt = LANG_M(125, cc)
                        Tasa_phi = M_PHI.TasaPhi.Text * 2
                    End If
                    M_PHI.estadoLB.Text = FS_Estados_Concrt
                    ' Tracks the peak moment through implicit conversion of MMAX.Text, which was
                    ' set to 0 at the start. M_Phi_Valores row 7 keeps the peak's curvature, its
                    ' moment and the strain of the last fiber processed.
                    If M_PHI.MMAX.Text < SumMx * IDUnitsConv(4) Then
                        M_Phi_Valores(7, 1) = SumP / IDUnitsConv(9)
                        M_Phi_Valores(7, 2) = SumMx * IDUnitsConv(4)
                        M_Phi_Valores(7, 3) = Abs(EC)
                        M_PHI.MMAX.Text = Math.Round(SumMx * IDUnitsConv(4), 1)
                        M_PHI.PHIMAX.Text = SumP / IDUnitsConv(9)
                    End If
                    ' guarda coordenadas del eje neutro para generar las deformaciones en la gm seccion
                    ReDim Preserve PuntosMPHI(UBound(PuntosMPHI) + 1)
                    ' Each accepted step appends "curvature,moment,depth P,MU,axial force,angle";
                    ' the termination branch below reads the entry before the last one.
                    PuntosMPHI(UBound(PuntosMPHI)) = SumP & "," & SumMx & "," & P & "," & MU & "," & M & "," & M_PHI.ANGULO.Text
                    ' A deformed run plots only its second stage, shifted by the final stage-one
                    ' moment; otherwise every accepted point is plotted.
                    If M_PHI.DeformedCB.Checked = True Then
                        If M_PHI.LoadStep = 1 Then
                            M_PHI.AddMPHI(SumP, SumMx + M_PHI.Step1Values(1, UBound(M_PHI.Step1Values, 2)))
                        End If
                    Else
                        M_PHI.AddMPHI(SumP, SumMx)
                    End If
                    ' MU/P equals the curvature, so this is the slope angle of the strain profile
                    ' scaled by 10. It and NeutralAxisDepth are set before Strains is refreshed.
                    AnguloCurvatura = Atan(Abs(MU / P)) * 10
                    NeutralAxisDepth = P
                    M_PHI.Strains.Refresh()
                    ' Strength-loss stops: the run ends when the moment falls below F1 times the
                    ' nominal moment (if PerdidaCB is checked), or below 20% of the cracking
                    ' moment.
                    If M_PHI.MN.Text <> "" Then
                        If TerminarIteracion = False Then
                            If SumMx * IDUnitsConv(4) < M_PHI.MN.Text * M_PHI.F1.Text And M_PHI.PerdidaCB.Checked = True Then
                                M_PHI.estadoLB.Text = LANG_M(115, cc)
                                M_PHI.fallaLB.Text = LANG_M(126, cc)
                                TerminarIteracion = True
                            End If
                        End If
                    End If
                    If M_PHI.MCR.Text <> "" Then
                        If TerminarIteracion = False Then
                            If SumMx * IDUnitsConv(4) < M_PHI.MCR.Text * 0.2 Then
                                TerminarIteracion = True
                                M_PHI.estadoLB.Text = LANG_M(115, cc)
                                M_PHI.fallaLB.Text = LANG_M(126, cc)
                            End If
                        End If
                    End If
                    ' On termination, the failure point is the current step, while MU/PHIU come
                    ' from the previous accepted entry. Ductility is failure curvature divided by
                    ' yield curvature, computed when yield was recorded.
                    If TerminarIteracion = True Then
                        M_PHI.MFALLA.Text = SumMx * IDUnitsConv(4)
                        M_PHI.PHIFALLA.Text = SumP / IDUnitsConv(9)
                        Dim ARRREGLO() As String = Split(PuntosMPHI(UBound(PuntosMPHI) - 1), ",")
                        M_PHI.MU.Text = ARRREGLO(1) * IDUnitsConv(4)
                        M_PHI.PHIU.Text = ARRREGLO(0) / IDUnitsConv(9)
                        If M_PHI.PHIYN.Text <> "" Then M_PHI.DUCTILIDAD.Text = SumP / IDUnitsConv(9) / M_PHI.PHIYN.Text
                    End If
                    ' Leaves the inner loop; the outer loop then adds the next curvature
                    ' increment.
                    Exit Do 'Salir de la iteracion de la profundidad del eje netro
                End If
                ' A pass that is not accepted discards its stop flag, state text and damage-state
                ' flags, so only limits reached at equilibrium count.
                FS_Estados_Concrt = Nothing
                TerminarIteracion = False
                For ii = 1 To 16
                    DS_Values(M_PHI.DatosMPHI, ii) = 0
                Next
                ' After CheckStatus, a true KillMPHI cancels the run, clears the flag and repeats
                ' the Mirror call before leaving.
                M_PHI.CheckStatus()
                If M_PHI.KillMPHI = True Then
                    M_PHI.KillMPHI = False
                    M_PHI.StatusLabel.Text = LANG_M(127, cc)
                    If FLAG_THETA = 2 Then Mirror("x")
                    If FLAG_THETA = 3 Then Mirror("y")
                    If FLAG_THETA = 4 Then Mirror("xy")
                    Exit Sub
                End If
                ' Mmax is updated only on passes that were not accepted.
                If Abs(MomZ) > Mmax Then Mmax = Abs(MomZ)
                If Abs(MomY) > Mmax Then Mmax = Abs(MomY)
            Loop
        Loop
' Reached on normal exit and from the error jumps; repeats the starting Mirror call.
FinMPHI:
        If FLAG_THETA = 2 Then Mirror("x")
        If FLAG_THETA = 3 Then Mirror("y")
        If FLAG_THETA = 4 Then Mirror("xy")
    End Sub
End Module
