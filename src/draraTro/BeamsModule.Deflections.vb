' Computes the deflected shape of a multi-span beam for four cases: live load, dead load, a
' percentage of dead load, and dead plus live. The results go into module-level arrays for
' drawing. Span geometry and section values come from the beam grid and moments from the forces
' grid. At each of 11 stations per span, reinforcement is looked up, FastMPhi is run, and each
' moment is passed through GetMPhi. A degree-4 fit of those values along the span is integrated
' twice term by term, the constants are fixed from the span's end conditions, and the polynomials
' are sampled back at the stations.
Partial Module BeamsModule
    ''' <summary>
    ''' Fills Def_DL_Beam, Def_LL_Beam, Def_Dsw_Beam, Def_DL_LL_Beam, BeamCoordinates, BeamCenterRho
    ''' and MaxBeamDeflexion. It sets DrawDeflection to True only when the whole run finishes.
    ''' </summary>
    Sub GetDeflections()
        Dim DeflectionA() As Double
        Dim DeflectionS() As Double
        Dim M_L_Ly(10) As Double
        Dim M_LL_Ly(10) As Double
        Dim M_DL_Ly(10) As Double
        Dim Msw_Ly(10) As Double
        Dim MDL_LL_Ly(10) As Double
        Dim DL_A(,) As Object
        Dim DL_S(,) As Object
        Dim LL_A(,) As Object
        Dim LL_S(,) As Object
        Dim DSW_A(,) As Object
        Dim DSW_S(,) As Object
        Dim DL_LL_A(,) As Object
        Dim DL_LL_S(,) As Object
        Dim i_iter As Integer
        Try

            ' Row 0 of the grid alternates gap and span lengths: A1, S1, A2, S2, …, AN, SN, AN+1,
            ' so ColumnCount is 2N+1. For example, 7 columns give N_s = 3.
            Dim N_s As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
            Dim dlS(N_s) As Double
            ' Needs one more slot than the span arrays to hold the trailing gap after the last
            ' span.
            Dim dlA(N_s + 1) As Double
            Dim Ri_w_bot(N_s) As Double
            Dim Ro_w_bot(N_s) As Double
            Dim Ro_w_top(N_s) As Double
            Dim Ro_w_bot_DL_LL(N_s) As Double
            Dim TempCoord As Double

            Dim l_iter As Integer
            Dim CoordPosition As Double

            Dim i_pos As Integer = 1
            ' Cleared first so that any early Exit Sub or exception leaves nothing flagged for
            ' drawing.
            DrawDeflection = False
            Dim OV_DL_Beam As Object, OV_LL_Beam As Object, OV_DSW_Beam As Object, OV_DL_LL_Beam As Object

            ' Both selections index rows of SolicitacionesVigasDG, so equal values would read the
            ' same moments for live and dead load.
            If EQ_Select.SeismicSpecial_Viga(1) = EQ_Select.SeismicSpecial_Viga(2) Then
                MsgBox("Combinaciones de carga incorrectas", vbCritical, "Error")
                EQ_Select.ShowDialog()
                Exit Sub
            End If
            ' Steps over the odd (span) columns; i_pos starts at 1, so index 0 of every per-span
            ' array stays unused.
            For i_tag = 1 To (FormularioPpal.BeamGeomDG.ColumnCount - 1) Step 2
                dlS(i_pos) = FormularioPpal.BeamGeomDG.Rows(0).Cells(i_tag).Value / IDUnitsConv(0)
                dlA(i_pos) = FormularioPpal.BeamGeomDG.Rows(0).Cells(i_tag - 1).Value / IDUnitsConv(0)
                Ro_w_top(i_pos) = FormularioPpal.BeamGeomDG.Rows(1).Cells(i_tag).Value / IDUnitsConv(9)
                Ro_w_bot(i_pos) = FormularioPpal.BeamGeomDG.Rows(2).Cells(i_tag).Value / IDUnitsConv(9)
                Ri_w_bot(i_pos) = FormularioPpal.BeamGeomDG.Rows(5).Cells(i_tag).Value / IDUnitsConv(5)
                ' Applies a power law a·x^b + c to the row-5 value, with a, b and c taken from
                ' C123(1), C123(2) and C123(3).
                Ro_w_bot_DL_LL(i_pos) = C123(1) * (FormularioPpal.BeamGeomDG.Rows(5).Cells(i_tag).Value / IDUnitsConv(5)) ^ C123(2) + C123(3)
                i_pos += 1
            Next
            ' After the loop i_pos equals N_s + 1, so this stores the gap after the last span.
            dlA(i_pos) = FormularioPpal.BeamGeomDG.Rows(0).Cells(FormularioPpal.BeamGeomDG.ColumnCount - 1).Value / IDUnitsConv(0)

            ' A arrays hold a constant plus five once-integrated terms (indices 0..5); S arrays
            ' hold a constant plus six twice-integrated terms (indices 0..6).
            ReDim LL_A(5, N_s)
            ReDim DL_A(5, N_s)
            ReDim DSW_A(5, N_s)
            ReDim DL_LL_A(5, N_s)
            ReDim LL_S(6, N_s)
            ReDim DL_S(6, N_s)
            ReDim DSW_S(6, N_s)
            ReDim DL_LL_S(6, N_s)
            ' 11 stations per span are addressed from index 1, so index 0 is unused. ReDim without
            ' Preserve also zeroes the two LargoPlazo arrays here.
            ReDim Def_DL_Beam(N_s * 11)
            ReDim Def_LL_Beam(N_s * 11)
            ReDim Def_Dsw_Beam(N_s * 11)
            ReDim Def_DL_LL_Beam(N_s * 11)
            ReDim Def_LargoPlazo_1_Beam(N_s * 11)
            ReDim Def_LargoPlazo_2_Beam(N_s * 11)
            ReDim BeamCoordinates(N_s * 11)
            i_iter = 1
            ReDim BeamCenterRho(N_s)
            For j_tag = 1 To N_s
                ' CoordPosition is the running abscissa along the whole beam; adding the gap moves
                ' it from the previous span's end to this span's start.
                CoordPosition += dlA(j_tag)
                ' The settings text is converted to Double implicitly. Leaving the loop here skips
                ' the coefficients of every remaining span.
                If CoordPosition + Settings.Recubrimiento2VigasTB.Text > BeamLenght Then Exit For

                ' Stations 0..10 sit at steps of dlS/10 from the span start.
                For l_iter = 0 To 10
                    DeflectionA = GetBottomSteel(CoordPosition)
                    DeflectionS = GetTopSteel(CoordPosition)

                    ' The mid-span station; this is computed before the NaN substitutions below,
                    ' so it can itself be NaN.
                    If l_iter = 5 Then BeamCenterRho(j_tag) = DeflectionS(1) / ((Ro_w_bot(j_tag) * 1000 - DeflectionA(2)) * Ro_w_top(j_tag) * 1000)
                    ' NaN entries are replaced with 1 before they reach FastMPhi.
                    If Double.IsNaN(DeflectionS(2)) Then DeflectionS(2) = 1
                    If Double.IsNaN(DeflectionA(2)) Then DeflectionA(2) = 1

                    ' Re-run at every station because the steel read at CoordPosition can change
                    ' along the span. It must precede the GetMPhi calls that use it.
                    FastMPhi(Ro_w_top(j_tag) * 1000, Ro_w_bot(j_tag) * 1000, Ri_w_bot(j_tag), Ro_w_bot_DL_LL(j_tag), 200000,
                             DeflectionA(1), DeflectionS(1), DeflectionS(2), Ro_w_bot(j_tag) * 1000 - DeflectionA(2))

                    If l_iter = 0 Then
                        M_L_Ly(l_iter) = 0
                    End If
                    If (l_iter > 0) Then
                        ' Local abscissa within the span. For example, dlS = 5 gives 0, 0.5, …, 5.
                        M_L_Ly(l_iter) = (M_L_Ly(l_iter - 1)) + (dlS(j_tag) / 10)
                    End If
                    ' Row 2k+1 for the selected combination k; the columns run 11 per span. For
                    ' example, span 2, station 3 reads column 3 + 11 = 14.
                    Dim M_DL_id As Double = FormularioPpal.SolicitacionesVigasDG.Rows(2 * EQ_Select.SeismicSpecial_Viga(2) + 1).Cells(l_iter + (j_tag - 1) * 11).Value
                    Dim M_LL_id As Double = FormularioPpal.SolicitacionesVigasDG.Rows(2 * EQ_Select.SeismicSpecial_Viga(1) + 1).Cells(l_iter + (j_tag - 1) * 11).Value

                    M_LL_Ly(l_iter) = GetMPhi(M_LL_id)
                    M_DL_Ly(l_iter) = GetMPhi(M_DL_id)
                    ' C123(5) is treated as a percentage of the dead-load moment.
                    Msw_Ly(l_iter) = GetMPhi(M_DL_id * C123(5) / 100)
                    MDL_LL_Ly(l_iter) = GetMPhi(M_DL_id + M_LL_id)
                    ' GetMPhi returns 999 as its over-capacity signal. Each check aborts the whole
                    ' run and leaves DrawDeflection False.
                    If (M_LL_Ly(l_iter) = 999) Then
                        MsgBox("Se supera la capacidad del elemento en la abscisa " & CStr(CoordPosition) & "m " &
                        "para la carga viva. Momento carga viva = " & CStr(Math.Round(M_LL_id, 2)), vbCritical)
                        Exit Sub
                    End If
                    If (M_DL_Ly(l_iter) = 999) Then
                        MsgBox("Se supera la capacidad del elemento en la abscisa " & CStr(CoordPosition) & "m " &
                        "para la carga muerta. Momento carga muerta = " & CStr(Math.Round(M_DL_id, 2)), vbCritical)
                        Exit Sub
                    End If
                    If (Msw_Ly(l_iter) = 999) Then
                        MsgBox("Se supera la capacidad del elemento en la abscisa " & CStr(CoordPosition) & "m " &
                        "para el peso propio", vbCritical)
                        Exit Sub
                    End If
                    If (MDL_LL_Ly(l_iter) = 999) Then
                        MsgBox("Se supera la capacidad del elemento en la abscisa " & CStr(CoordPosition) & "m " &
                        "para la carga viva más carga muerta. MLL + MDL = " & CStr(Math.Round(M_DL_id + M_LL_id, 2)), vbCritical)
                        Exit Sub
                    End If

                    BeamCoordinates(i_iter) = CoordPosition
                    ' The last station stays at the span end, so the next span's gap is added from
                    ' there.
                    If l_iter < 10 Then CoordPosition = CoordPosition + dlS(j_tag) / 10
                    i_iter = i_iter + 1
                Next

                ' Degree-4 fits of each GetMPhi series against the local abscissa of this span.
                OV_LL_Beam = Regresion1(M_L_Ly, M_LL_Ly, 4)
                OV_DL_Beam = Regresion1(M_L_Ly, M_DL_Ly, 4)
                OV_DSW_Beam = Regresion1(M_L_Ly, Msw_Ly, 4)
                OV_DL_LL_Beam = Regresion1(M_L_Ly, MDL_LL_Ly, 4)

                Dim counter7 As Integer = 0
                ' Dividing the k-th coefficient by k+1 and storing it one power up integrates the
                ' fit term by term; index 0 is left for the constant.
                For Each item7 As Double In OV_LL_Beam
                    LL_A(counter7 + 1, j_tag) = item7 / (counter7 + 1)
                    counter7 += 1
                Next
                counter7 = 0
                For Each item7 As Double In OV_DL_Beam
                    DL_A(counter7 + 1, j_tag) = item7 / (counter7 + 1)
                    counter7 += 1
                Next
                counter7 = 0
                For Each item7 As Double In OV_DSW_Beam
                    DSW_A(counter7 + 1, j_tag) = item7 / (counter7 + 1)
                    counter7 += 1
                Next
                counter7 = 0
                For Each item7 As Double In OV_DL_LL_Beam
                    DL_LL_A(counter7 + 1, j_tag) = item7 / (counter7 + 1)
                    counter7 += 1
                Next
                counter7 = 0
                ' Second term-by-term integration. S(1) takes A(0) before that constant is set,
                ' but every branch below overwrites it.
                For item7 = 1 To 6
                    LL_S(item7, j_tag) = (LL_A(item7 - 1, j_tag) / (item7))
                    DL_S(item7, j_tag) = (DL_A(item7 - 1, j_tag) / (item7))
                    DSW_S(item7, j_tag) = (DSW_A(item7 - 1, j_tag) / (item7))
                    DL_LL_S(item7, j_tag) = (DL_LL_A(item7 - 1, j_tag) / (item7))
                    counter7 += 1
                Next

                ' The first span with no leading gap: A(0) makes the slope zero at x = dlS, then
                ' S(0) makes the deflection zero there, using S(1) = A(0).
                If (j_tag = 1 And dlA(1) = 0) Then

                    LL_A(0, j_tag) = -((LL_A(5, j_tag) * (dlS(j_tag) ^ 5)) + (LL_A(4, j_tag) * (dlS(j_tag) ^ 4)) + (LL_A(3, j_tag) * (dlS(j_tag) ^ 3)) + (LL_A(2, j_tag) * (dlS(j_tag) ^ 2)) + (LL_A(1, j_tag) * (dlS(j_tag))))
                    DL_A(0, j_tag) = -((DL_A(5, j_tag) * (dlS(j_tag) ^ 5)) + (DL_A(4, j_tag) * (dlS(j_tag) ^ 4)) + (DL_A(3, j_tag) * (dlS(j_tag) ^ 3)) + (DL_A(2, j_tag) * (dlS(j_tag) ^ 2)) + (DL_A(1, j_tag) * (dlS(j_tag))))
                    DSW_A(0, j_tag) = -((DSW_A(5, j_tag) * (dlS(j_tag) ^ 5)) + (DSW_A(4, j_tag) * (dlS(j_tag) ^ 4)) + (DSW_A(3, j_tag) * (dlS(j_tag) ^ 3)) + (DSW_A(2, j_tag) * (dlS(j_tag) ^ 2)) + (DSW_A(1, j_tag) * (dlS(j_tag))))
                    DL_LL_A(0, j_tag) = -((DL_LL_A(5, j_tag) * (dlS(j_tag) ^ 5)) + (DL_LL_A(4, j_tag) * (dlS(j_tag) ^ 4)) + (DL_LL_A(3, j_tag) * (dlS(j_tag) ^ 3)) + (DL_LL_A(2, j_tag) * (dlS(j_tag) ^ 2)) + (DL_LL_A(1, j_tag) * (dlS(j_tag))))
                    LL_S(0, j_tag) = -((LL_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (LL_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (LL_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (LL_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (LL_S(2, j_tag) * (dlS(j_tag) ^ 2))) - (LL_A(0, j_tag) * (dlS(j_tag)))
                    DL_S(0, j_tag) = -((DL_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (DL_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (DL_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (DL_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (DL_S(2, j_tag) * (dlS(j_tag) ^ 2))) - (DL_A(0, j_tag) * (dlS(j_tag)))
                    DSW_S(0, j_tag) = -((DSW_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (DSW_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (DSW_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (DSW_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (DSW_S(2, j_tag) * (dlS(j_tag) ^ 2))) - (DSW_A(0, j_tag) * (dlS(j_tag)))
                    DL_LL_S(0, j_tag) = -((DL_LL_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (DL_LL_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (DL_LL_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (DL_LL_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (DL_LL_S(2, j_tag) * (dlS(j_tag) ^ 2))) - (DL_LL_A(0, j_tag) * (dlS(j_tag)))

                    LL_S(1, j_tag) = LL_A(0, j_tag)
                    DL_S(1, j_tag) = DL_A(0, j_tag)
                    DSW_S(1, j_tag) = DSW_A(0, j_tag)
                    DL_LL_S(1, j_tag) = DL_LL_A(0, j_tag)

                ElseIf (j_tag = N_s And dlA(N_s + 1) = 0) Then

                    ' The last span with no trailing gap: the constants give zero deflection and
                    ' zero slope at x = 0. When N_s = 1 with no leading gap, the first branch wins
                    ' instead.
                    LL_S(0, j_tag) = 0
                    DL_S(0, j_tag) = 0
                    DSW_S(0, j_tag) = 0
                    DL_LL_S(0, j_tag) = 0

                    LL_A(0, j_tag) = 0
                    DL_A(0, j_tag) = 0
                    DSW_A(0, j_tag) = 0
                    DL_LL_A(0, j_tag) = 0

                    LL_S(1, j_tag) = 0
                    DL_S(1, j_tag) = 0
                    DSW_S(1, j_tag) = 0
                    DL_LL_S(1, j_tag) = 0


                Else

                    ' Interior case: S(0) = 0, and S(1) makes S(dlS) = 0, giving zero deflection
                    ' at both span ends. For example, with only S2 nonzero, S1 = −S2·dlS.
                    LL_S(1, j_tag) = -((LL_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (LL_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (LL_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (LL_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (LL_S(2, j_tag) * (dlS(j_tag) ^ 2))) / (dlS(j_tag))
                    DL_S(1, j_tag) = -((DL_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (DL_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (DL_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (DL_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (DL_S(2, j_tag) * (dlS(j_tag) ^ 2))) / (dlS(j_tag))
                    DSW_S(1, j_tag) = -((DSW_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (DSW_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (DSW_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (DSW_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (DSW_S(2, j_tag) * (dlS(j_tag) ^ 2))) / (dlS(j_tag))
                    DL_LL_S(1, j_tag) = -((DL_LL_S(6, j_tag) * (dlS(j_tag) ^ 6)) + (DL_LL_S(5, j_tag) * (dlS(j_tag) ^ 5)) + (DL_LL_S(4, j_tag) * (dlS(j_tag) ^ 4)) + (DL_LL_S(3, j_tag) * (dlS(j_tag) ^ 3)) + (DL_LL_S(2, j_tag) * (dlS(j_tag) ^ 2))) / (dlS(j_tag))

                    ' Keeps the slope constant consistent with the chosen deflection constant.
                    LL_A(0, j_tag) = LL_S(1, j_tag)
                    DL_A(0, j_tag) = DL_S(1, j_tag)
                    DSW_A(0, j_tag) = DSW_S(1, j_tag)
                    DL_LL_A(0, j_tag) = DL_LL_S(1, j_tag)

                    LL_S(0, j_tag) = 0
                    DL_S(0, j_tag) = 0
                    DSW_S(0, j_tag) = 0
                    DL_LL_S(0, j_tag) = 0
                End If
            Next


            ' Starts at 0, so only positive values after the sign flip below can raise the
            ' maximum.
            MaxBeamDeflexion = 0
            For i_tag = 1 To N_s
                For j_tag = 1 To 11
                    If j_tag = 1 Then
                        TempCoord = 0
                    Else
                        ' The local coordinate restarts at 0 for each span and reaches dlS at
                        ' station 11.
                        TempCoord = TempCoord + dlS(i_tag) / 10
                    End If
                    ' Evaluates the twice-integrated polynomial, then scales it by 1000 and flips
                    ' its sign.
                    Def_DL_Beam(j_tag + 11 * (i_tag - 1)) = (DL_S(0, i_tag) + (DL_S(1, i_tag) * TempCoord) + (DL_S(2, i_tag) * TempCoord ^ 2) + (DL_S(3, i_tag) * TempCoord ^ 3) + (DL_S(4, i_tag) * TempCoord ^ 4) + (DL_S(5, i_tag) * TempCoord ^ 5) + (DL_S(6, i_tag) * TempCoord ^ 6)) * 1000 * -1

                    Def_LL_Beam(j_tag + 11 * (i_tag - 1)) = (LL_S(0, i_tag) + (LL_S(1, i_tag) * TempCoord) + (LL_S(2, i_tag) * TempCoord ^ 2) + (LL_S(3, i_tag) * TempCoord ^ 3) + (LL_S(4, i_tag) * TempCoord ^ 4) + (LL_S(5, i_tag) * TempCoord ^ 5) + (LL_S(6, i_tag) * TempCoord ^ 6)) * 1000 * -1

                    Def_Dsw_Beam(j_tag + 11 * (i_tag - 1)) = (DSW_S(0, i_tag) + (DSW_S(1, i_tag) * TempCoord) + (DSW_S(2, i_tag) * TempCoord ^ 2) + (DSW_S(3, i_tag) * TempCoord ^ 3) + (DSW_S(4, i_tag) * TempCoord ^ 4) + (DSW_S(5, i_tag) * TempCoord ^ 5) + (DSW_S(6, i_tag) * TempCoord ^ 6)) * 1000 * -1

                    Def_DL_LL_Beam(j_tag + 11 * (i_tag - 1)) = (DL_LL_S(0, i_tag) + (DL_LL_S(1, i_tag) * TempCoord) + (DL_LL_S(2, i_tag) * TempCoord ^ 2) + (DL_LL_S(3, i_tag) * TempCoord ^ 3) + (DL_LL_S(4, i_tag) * TempCoord ^ 4) + (DL_LL_S(5, i_tag) * TempCoord ^ 5) + (DL_LL_S(6, i_tag) * TempCoord ^ 6)) * 1000 * -1

                    If Def_DL_Beam(j_tag + 11 * (i_tag - 1)) > MaxBeamDeflexion Then MaxBeamDeflexion = Def_DL_Beam(j_tag + 11 * (i_tag - 1))
                    If Def_LL_Beam(j_tag + 11 * (i_tag - 1)) > MaxBeamDeflexion Then MaxBeamDeflexion = Def_LL_Beam(j_tag + 11 * (i_tag - 1))
                    If Def_Dsw_Beam(j_tag + 11 * (i_tag - 1)) > MaxBeamDeflexion Then MaxBeamDeflexion = Def_Dsw_Beam(j_tag + 11 * (i_tag - 1))
                    If Def_DL_LL_Beam(j_tag + 11 * (i_tag - 1)) > MaxBeamDeflexion Then MaxBeamDeflexion = Def_DL_LL_Beam(j_tag + 11 * (i_tag - 1))
                Next
            Next
            ' Reached only after every span has been evaluated.
            DrawDeflection = True

        Catch ex As Exception
            ' The error is appended to the console and DrawDeflection remains False.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (19): obtener deflexiones" & ex.Message & vbNewLine)
        End Try
    End Sub

End Module
