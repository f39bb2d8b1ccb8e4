' Computes drawing geometry for reinforced wall and column cross-sections and writes it out either
' through DibujoConvencion or as DXF text. Bar rows are spaced and centred along a length, and tie
' legs become 10-vertex polylines whose end vertices are bent into 90° or 180° hooks. Chained
' dimensions are built from sorted edge coordinates. Circular-tie hook points are found by
' intersecting lines through the section centre with concentric circles. The DXF writers append to
' the shared buffers DxfEntities, DxfBlocks and DxfHT and advance the shared counters DXFid and
' DXFBlockId after each item, so callers must not reuse those values.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics

Imports netDxf
Imports netDxf.Blocks
Imports netDxf.Entities
Imports netDxf.Header
Imports netDxf.Tables
Imports netDxf.Objects


Partial Module VerticalDrawing

    ''' <summary>
    ''' Draws a row of BarrasMalla bar symbols spaced SeparacionMalla apart, along x when Sentido is
    ''' 1 and along y for any other value.
    ''' </summary>
    Public Sub WallSteelMesh(ByVal Xo As Double, ByVal Yo As Double, ByVal Sentido As Integer, ByVal BarrasMalla As Double, ByVal LongitudMalla As Double, ByVal SeparacionMalla As Double)

        ' A count of zero or less draws nothing.
        If BarrasMalla > 0 Then

            ' Half of the length left over after the bar spacing, so the row is centred: for
            ' LongitudMalla 1.0, three bars and spacing 0.3, this gives (1.0 - 0.6) / 2 = 0.2, and
            ' bars land at offsets 0.2, 0.5 and 0.8.
            Dim LongitudLibre As Double = (LongitudMalla - (BarrasMalla - 1) * SeparacionMalla) / 2
            If Sentido = 1 Then
                For i As Double = 1 To BarrasMalla
                    ' The symbol size is half of RadioConvSeccionUD times the section scale
                    ' factor, and the scale passed is the section-to-general scale ratio times the
                    ' same factor.
                    DibujoConvencion(LongitudLibre + Xo + SeparacionMalla * (i - 1), Yo, 3, Convert.ToDouble(Settings.RadioConvSeccionUD.Value * Settings.FactorEscalaSeccionCOLUD.Value / 2), 0, 0, 0, ColumnsModule.EscalaSeccion / ColumnsModule.EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, True, True)
                Next
            Else
                For i As Double = 1 To BarrasMalla
                    DibujoConvencion(Xo, LongitudLibre + Yo + SeparacionMalla * (i - 1), 3, Convert.ToDouble(Settings.RadioConvSeccionUD.Value * Settings.FactorEscalaSeccionCOLUD.Value / 2), 0, 0, 0, ColumnsModule.EscalaSeccion / ColumnsModule.EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, True, True)
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds one tie leg as 10 vertices stored as x,y pairs in PtsDxf, with one bulge slot per
    ''' array index, and appends it as a DXF lightweight polyline. The leg runs along x when B &gt;
    ''' H and along y otherwise, so a square section (B = H) takes the vertical branch.
    ''' </summary>
    Public Sub RTWalls_dxf2(ByVal B As Double, ByVal H As Double, ByVal LGancho1 As Double, ByVal LGancho2 As Double, ByVal TipoG1 As String, ByVal TipoG2 As String, ByVal L_Estribo As Double, ByVal Offset As Double, ByVal Xo As Double, ByVal Yo As Double, ByVal a_val As Double, ByVal ParametrosGancho As String, ByVal d1 As Double, ByVal d2 As Double, ByVal Posicion As Integer, ByVal Capas As Integer, ByVal Diametro As Double)
        Dim PtsDxf(19) As Double
        Dim bulge(19) As Double
        ' DC is the shift applied to the outer vertices of the second layer when Capas is 2.
        Dim DC As Double = ((Settings.EstriboABarraUD.Value + Settings.RadioConvSeccionUD.Value) * Settings.FactorEscalaSeccionCOLUD.Value) * 1.1
        ' Perpendicular offset given to the two end vertices of a 180° hook.
        Dim radio As Double = (Settings.RadioConvSeccionUD.Value * 2 * Settings.FactorEscalaSeccionCOLUD.Value) * 1.1
        Dim SGanchos As Integer = 1
        ' DCDX pulls the four middle vertices toward the centre when L_Estribo is positive.
        Dim DCDX As Double = (Settings.RadioConvSeccionUD.Value + (Settings.EstriboABarraUD.Value * 2)) * Settings.FactorEscalaSeccionCOLUD.Value
        ' SGanchos reverses the side to which 180° hooks are offset whenever an L_Estribo length
        ' is given.
        If L_Estribo > 0 Then SGanchos = -1
        ' With thickness printing switched off, zero is passed as the width argument of the
        ' polyline.
        If Settings.ImprimirGrosorCB.Checked = False Then Diametro = 0
        If B > H Then 'Cuadrado o Rectangular

            ' The right end is computed from the unshifted Xo, so it does not depend on the d1
            ' shift applied on the next line.
            Dim d1Base As Double = Xo + B - d2
            Xo = Xo + d1
            Yo = Yo + Offset

            'Inferior
            PtsDxf(0) = Xo
            ' Vertices 0 to 2 all start at the left end, and the hook steps below move some of
            ' them.
            PtsDxf(1) = Yo
            PtsDxf(2) = Xo
            PtsDxf(3) = Yo
            PtsDxf(4) = Xo
            PtsDxf(5) = Yo
            'Base INf
            If L_Estribo > 0 Then

                ' The d1 and d2 terms cancel the end shifts, so the middle points sit at
                ' Xo+L+DCDX, Xo+L+a+DCDX, Xo+B-L-a-DCDX and Xo+B-L-DCDX measured from the original
                ' Xo. For example, B=3, L=1, a=0.2 and DCDX=0.05 give 1.05, 1.25, 1.75 and 1.95,
                ' symmetric about the middle.
                PtsDxf(6) = Xo + L_Estribo - d1 + DCDX
                PtsDxf(7) = Yo

                PtsDxf(8) = Xo + L_Estribo + a_val - d1 + DCDX
                PtsDxf(9) = Yo

                PtsDxf(10) = d1Base - L_Estribo - a_val + d2 - DCDX
                PtsDxf(11) = Yo

                PtsDxf(12) = d1Base - L_Estribo + d2 - DCDX
                PtsDxf(13) = Yo

            Else

                ' Without L_Estribo the middle vertices collapse onto the two ends, giving a
                ' straight leg with repeated vertices.
                PtsDxf(6) = Xo
                PtsDxf(7) = Yo

                PtsDxf(8) = Xo
                PtsDxf(9) = Yo

                PtsDxf(10) = d1Base
                PtsDxf(11) = Yo

                PtsDxf(12) = d1Base
                PtsDxf(13) = Yo

            End If

            'Derecha
            PtsDxf(14) = d1Base
            PtsDxf(15) = Yo

            PtsDxf(16) = d1Base
            PtsDxf(17) = Yo

            PtsDxf(18) = d1Base
            PtsDxf(19) = Yo

            ' A 90° hook moves only the first vertex's y by LGancho1. For Posicion 1 it goes up
            ' unless ParametrosGancho contains "Iz_1_Abajo"; for any other Posicion it goes down
            ' unless the text contains "Iz_2_Arriba". InStr matches substrings anywhere in the
            ' text.
            If TipoG1 = "90°" Then
                If Posicion = 1 Then
                    If InStr(ParametrosGancho, "Iz_1_Abajo") > 0 Then
                        PtsDxf(1) = PtsDxf(1) - LGancho1
                    Else
                        PtsDxf(1) = PtsDxf(1) + LGancho1
                    End If
                Else
                    If InStr(ParametrosGancho, "Iz_2_Arriba") > 0 Then
                        PtsDxf(1) = PtsDxf(1) + LGancho1
                    Else
                        PtsDxf(1) = PtsDxf(1) - LGancho1
                    End If
                End If
            End If
            ' Same rule for the last vertex, using the "D_1_Abajo" and "D_2_Arriba" tokens.
            If TipoG2 = "90°" Then
                If Posicion = 1 Then
                    If InStr(ParametrosGancho, "D_1_Abajo") > 0 Then
                        PtsDxf(19) = PtsDxf(19) - LGancho2
                    Else
                        PtsDxf(19) = PtsDxf(19) + LGancho2
                    End If
                Else
                    If InStr(ParametrosGancho, "D_2_Arriba") > 0 Then
                        PtsDxf(19) = PtsDxf(19) + LGancho2
                    Else
                        PtsDxf(19) = PtsDxf(19) - LGancho2
                    End If
                End If
            End If

            ' A 180° hook shifts the first two vertices sideways by radio, pulls the first vertex
            ' inward along the leg by LGancho1, and sets bulge(3) to ±0.9. The sign of the bulge
            ' flips with both Posicion and L_Estribo. TipoG1 holds one string, so the 90° and 180°
            ' cases cannot both apply.
            If TipoG1 = "180°" Then
                If Posicion = 1 Then
                    PtsDxf(1) = PtsDxf(1) + radio * SGanchos
                    PtsDxf(3) = PtsDxf(3) + radio * SGanchos
                    If L_Estribo > 0 Then bulge(3) = -0.9 Else bulge(3) = 0.9
                Else
                    PtsDxf(1) = PtsDxf(1) - (radio * SGanchos)
                    PtsDxf(3) = PtsDxf(3) - (radio * SGanchos)
                    If L_Estribo > 0 Then bulge(3) = 0.9 Else bulge(3) = -0.9
                End If
                PtsDxf(0) = PtsDxf(0) + LGancho1
            End If
            If TipoG2 = "180°" Then
                If Posicion = 1 Then
                    PtsDxf(19) = PtsDxf(19) + radio * SGanchos
                    PtsDxf(17) = PtsDxf(17) + radio * SGanchos
                    If L_Estribo > 0 Then bulge(15) = 0.9 Else bulge(15) = -0.9
                Else
                    PtsDxf(19) = PtsDxf(19) - (radio * SGanchos)
                    PtsDxf(17) = PtsDxf(17) - (radio * SGanchos)
                    If L_Estribo > 0 Then bulge(15) = -0.9 Else bulge(15) = 0.9
                End If
                PtsDxf(18) = PtsDxf(18) - LGancho2
            End If

            ' For a second layer, the y of vertices 0–3 (odd indices 1–7) and 6–9 (odd indices
            ' 13–19) move by DC, up for Posicion 1 and down for Posicion 2. Vertices 4 and 5 keep
            ' their place, and any other Posicion changes nothing.
            If L_Estribo > 0 And Capas = 2 Then

                If Posicion = 1 Then

                    For i = 1 To 7 Step 2 : PtsDxf(i) = PtsDxf(i) + DC : Next
                    For i = 13 To 19 Step 2 : PtsDxf(i) = PtsDxf(i) + DC : Next

                ElseIf Posicion = 2 Then

                    For i = 1 To 7 Step 2 : PtsDxf(i) = PtsDxf(i) - DC : Next
                    For i = 13 To 19 Step 2 : PtsDxf(i) = PtsDxf(i) - DC : Next

                End If

            End If

        Else 'Verticales

            ' The vertical branch mirrors the horizontal one with the x and y roles swapped, and
            ' d1BaseDA is the top end taken from the unshifted Yo.
            Dim d1BaseDA As Double = Yo + H - d2
            Xo = Xo + Offset
            Yo = Yo + d1

            'INf
            PtsDxf(0) = Xo
            PtsDxf(1) = Yo
            PtsDxf(2) = Xo
            PtsDxf(3) = Yo
            PtsDxf(4) = Xo
            PtsDxf(5) = Yo
            'Derecha
            If L_Estribo > 0 Then

                PtsDxf(6) = Xo
                PtsDxf(7) = Yo + L_Estribo - d1 + DCDX

                PtsDxf(8) = Xo
                PtsDxf(9) = Yo + L_Estribo + a_val - d1 + DCDX

                PtsDxf(10) = Xo
                PtsDxf(11) = d1BaseDA - L_Estribo - a_val + d2 - DCDX

                PtsDxf(12) = Xo
                PtsDxf(13) = d1BaseDA - L_Estribo + d2 - DCDX
            Else

                PtsDxf(6) = Xo
                PtsDxf(7) = Yo

                PtsDxf(8) = Xo
                PtsDxf(9) = Yo

                PtsDxf(10) = Xo
                PtsDxf(11) = d1BaseDA

                PtsDxf(12) = Xo
                PtsDxf(13) = d1BaseDA
            End If

            'Superior
            PtsDxf(14) = Xo
            PtsDxf(15) = d1BaseDA

            PtsDxf(16) = Xo
            PtsDxf(17) = d1BaseDA

            PtsDxf(18) = Xo
            PtsDxf(19) = d1BaseDA

            ' A 90° hook here moves the first vertex's x, and the tokens In_1_Izquierda,
            ' In_2_Derecha, Su_1_Izquierda and Su_2_Derecha choose the side.
            If TipoG1 = "90°" Then
                If Posicion = 1 Then
                    If InStr(ParametrosGancho, "In_1_Izquierda") > 0 Then
                        PtsDxf(0) = PtsDxf(0) - LGancho1
                    Else
                        PtsDxf(0) = PtsDxf(0) + LGancho1
                    End If
                Else
                    If InStr(ParametrosGancho, "In_2_Derecha") > 0 Then
                        PtsDxf(0) = PtsDxf(0) + LGancho1
                    Else
                        PtsDxf(0) = PtsDxf(0) - LGancho1
                    End If
                End If
            End If
            If TipoG2 = "90°" Then
                If Posicion = 1 Then
                    If InStr(ParametrosGancho, "Su_1_Izquierda") > 0 Then
                        PtsDxf(18) = PtsDxf(18) - LGancho2
                    Else
                        PtsDxf(18) = PtsDxf(18) + LGancho2
                    End If
                Else
                    If InStr(ParametrosGancho, "Su_2_Derecha") > 0 Then
                        PtsDxf(18) = PtsDxf(18) + LGancho2
                    Else
                        PtsDxf(18) = PtsDxf(18) - LGancho2
                    End If
                End If
            End If

            ' The bulge signs for the first hook are the reverse of those in the horizontal branch
            ' for the same Posicion and L_Estribo.
            If TipoG1 = "180°" Then
                If Posicion = 1 Then
                    PtsDxf(0) = PtsDxf(0) + radio * SGanchos
                    PtsDxf(2) = PtsDxf(2) + radio * SGanchos
                    If L_Estribo > 0 Then bulge(3) = 0.9 Else bulge(3) = -0.9
                Else
                    PtsDxf(0) = PtsDxf(0) - (radio * SGanchos)
                    PtsDxf(2) = PtsDxf(2) - (radio * SGanchos)
                    If L_Estribo > 0 Then bulge(3) = -0.9 Else bulge(3) = 0.9
                End If
                PtsDxf(1) = PtsDxf(1) + LGancho1
            End If
            If TipoG2 = "180°" Then
                If Posicion = 1 Then
                    PtsDxf(18) = PtsDxf(18) + radio * SGanchos
                    PtsDxf(16) = PtsDxf(16) + radio * SGanchos
                    If L_Estribo > 0 Then bulge(15) = 0.9 Else bulge(15) = -0.9
                Else
                    PtsDxf(18) = PtsDxf(18) - (radio * SGanchos)
                    PtsDxf(16) = PtsDxf(16) - (radio * SGanchos)
                    If L_Estribo > 0 Then bulge(15) = -0.9 Else bulge(15) = 0.9
                End If
                PtsDxf(19) = PtsDxf(19) - LGancho2
            End If

            ' The second-layer shift acts on x here, using even indices 0–6 and 12–18.
            If L_Estribo > 0 And Capas = 2 Then

                If Posicion = 1 Then

                    For i = 0 To 6 Step 2 : PtsDxf(i) = PtsDxf(i) + DC : Next
                    For i = 12 To 18 Step 2 : PtsDxf(i) = PtsDxf(i) + DC : Next

                ElseIf Posicion = 2 Then

                    For i = 0 To 6 Step 2 : PtsDxf(i) = PtsDxf(i) - DC : Next
                    For i = 12 To 18 Step 2 : PtsDxf(i) = PtsDxf(i) - DC : Next

                End If

            End If

        End If

        ' The polyline text goes to DxfEntities on StirrupLayer, and DXFid is then advanced so the
        ' next DXF item gets a fresh id.
        DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, PtsDxf, False, bulge, Diametro))

        DXFid = DXFid + 1

    End Sub

    ''' <summary>
    ''' Adds the section edges to the caller's DatosX and DatosY lists and sorts them in place, so
    ''' the caller sees these changes. It then dimensions each gap between neighbouring coordinates;
    ''' repeated values are kept and give zero-length dimensions.
    ''' </summary>
    Public Sub DibujarCotasSeccion(ByVal DatosX As ArrayList, ByVal DatosY As ArrayList, ByVal Izquierda As Integer, ByVal Superior As Integer, ByVal Xo As Double, ByVal Yo As Double, ByVal Base As Double, ByVal Altura As Double)

        Dim PI(2) As Double
        Dim PF(2) As Double
        Dim PE(2) As Double

        DatosX.Add(Xo) : DatosX.Add(Xo + Base)
        DatosY.Add(Yo) : DatosY.Add(Yo + Altura)
        DatosX.Sort() : DatosY.Sort()
        Dim TB As String
        Dim signo As Double = 1
        Dim signot As Double = 1
        ' Superior 2 places the horizontal dimensions at the bottom edge with the offset pointing
        ' down, and any other nonzero value places them at the top. Izquierda 1 places the
        ' vertical dimensions at the left edge with the offset pointing left, and any other
        ' nonzero value places them at the right.
        If Superior = 2 Then signo = -1 : Altura = 0
        If Izquierda = 1 Then signot = -1 : Base = 0

        If Superior <> 0 Then 'Superior

            ' n sorted coordinates give n−1 dimensions. For example, Xo=0, Base=0.4 and DatosX
            ' {0.1, 0.3} become {0, 0.1, 0.3, 0.4}, giving three dimensions of 0.1, 0.2 and 0.1.
            For i = 1 To DatosX.Count - 1

                PI(0) = DatosX(i - 1)
                PI(1) = Yo + Altura

                PF(0) = DatosX(i)
                PF(1) = Yo + Altura

                PE(0) = (PF(0) + PI(0)) / 2
                PE(1) = Yo + Altura + (Settings.DistanciaSeccionACotaRefUD.Value * signo)

                ' The label divides the drawn length by the section scale factor, converts it with
                ' IDUnitsConv(9), rounds it to 2 decimals, formats it with the text of
                ' Redondeo_SeccTB, and appends NotacionUS_Draw.
                TB = Double.Parse(Math.Round(((PF(0) - PI(0)) / Settings.FactorEscalaSeccionCOLUD.Value * Interaction_diagram_code.IDUnitsConv(9)), 2)).ToString(Settings.Redondeo_SeccTB.Text) & NotacionUS_Draw

                ' Each dimension writes a block record, then a block, then the entity. DXFid steps
                ' by 1, 14 and 1 across these, and all three share one DXFBlockId, which is
                ' incremented at the end.
                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, PI, PF, PE, True, TB, ScdryTextHeight, True))
                DXFid = DXFid + 14
                DxfEntities.AppendText(DXF.DimensionH(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, PI, PF, PE, TB, EscalaSeccion * Settings.FactorEscalaSeccionCOLUD.Value))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1

            Next

        End If

        ' Vertical dimensions follow the same sequence along y, with the dimension line offset in
        ' x.
        If Izquierda <> 0 Then 'Izquierda

            For i = 1 To DatosY.Count - 1

                PI(0) = Xo + Base
                PI(1) = DatosY(i - 1)

                PF(0) = Xo + Base
                PF(1) = DatosY(i)

                PE(0) = Xo + Base + (Settings.DistanciaSeccionACotaRefUD.Value * signot)
                PE(1) = (PF(1) + PI(1)) / 2

                TB = Double.Parse(Math.Round(((PF(1) - PI(1)) / Settings.FactorEscalaSeccionCOLUD.Value * Interaction_diagram_code.IDUnitsConv(9)), 2)).ToString(Settings.Redondeo_SeccTB.Text) & NotacionUS_Draw

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, PI, PF, PE, False, TB, ScdryTextHeight, False))
                DXFid = DXFid + 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, PI, PF, PE, TB, EscalaSeccion * Settings.FactorEscalaSeccionCOLUD.Value))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1

            Next

        End If

    End Sub

    ''' <summary>
    ''' Barras is a flat array of triples whose first two items are x and y. These are scaled by
    ''' Escala in place, so the caller's array changes, and a second call on the same array scales
    ''' it again. The function returns a 17-element array of hook points for the two bars with the
    ''' smallest distinct x.
    ''' </summary>
    Public Function GanchosEstriboCircular(ByVal Barras As String(), ByVal Radio As Double, ByVal RadioBar As Double, ByVal Escala As Double)

        Dim Captura As New ArrayList
        Dim YBarra1, YBarra2 As Double
        Dim XBarra1, XBarra2 As Double
        Dim iteracion1 As Integer
        Dim Mp1x, Mp2x As Double
        Dim AngMp1, AngMp2, AngMa2 As Double
        Dim LongitudArco As Double
        For i As Integer = 0 To UBound(Barras) Step 3
            Barras(i) = CDbl(Barras(i)) * Escala
            Barras(i + 1) = CDbl(Barras(i + 1)) * Escala
        Next
        ' Collects distinct scaled x values; after sorting, the first two are used.
        For i As Integer = 0 To UBound(Barras) Step 3
            If Captura.Contains(CDbl(Barras(i))) = False Then
                Captura.Add(CDbl(Barras(i)))
            End If
        Next
        iteracion1 = 0
        Captura.Sort()
        ' With fewer than two distinct x values, the bar coordinates stay 0 and the geometry below
        ' is based on those zeros.
        If Captura.Count > 1 Then
            XBarra1 = Captura(iteracion1)
            ' The counter starts at 1 in steps of 3, so Barras(i-1) is x and Barras(i) is y, and
            ' the first bar with the matching x is taken.
            For i As Integer = 1 To UBound(Barras) Step 3
                If CDbl(Barras(i - 1)) = XBarra1 Then YBarra1 = CDbl(Barras(i)) : Exit For
            Next
            XBarra2 = Captura(iteracion1 + 1)
            For i As Integer = 1 To UBound(Barras) Step 3
                If CDbl(Barras(i - 1)) = XBarra2 Then YBarra2 = CDbl(Barras(i)) : Exit For
            Next
        End If
        ' Slopes of the lines from the centre (Radio, Radio) to each bar. The 0.000001 term keeps
        ' the division finite when a bar lies directly above or below the centre.
        Mp1x = (YBarra1 - Radio) / ((XBarra1 - Radio) + 0.000001)
        Mp2x = (YBarra2 - Radio) / ((XBarra2 - Radio) + 0.000001)
        ' AngMp1 is the angle between the two lines, from tan θ = (m2−m1)/(1+m1·m2). AngMp2 and
        ' AngMa2 are each line's angle to the x axis.
        AngMp1 = System.Math.Abs(System.Math.Atan((Mp2x - Mp1x) / (1 + (Mp2x * Mp1x))))
        AngMp2 = System.Math.Abs(System.Math.Atan((YBarra1 - Radio) / ((XBarra1 - Radio) + 0.000001)))
        AngMa2 = System.Math.Abs(System.Math.Atan((YBarra2 - Radio) / ((XBarra2 - Radio) + 0.000001)))
        ' Arc length on the cover circle, for example (0.3 − 0.04) × 0.5 rad = 0.13 with Radio
        ' 0.3, cover 0.04, Escala 1 and an angle of 0.5.
        LongitudArco = (Radio - (Settings.RecubrimientoTXT.Value * Escala)) * AngMp1

        ' Layout: 0-1 is the first bar's point on the cover circle, 2-3 its offset and 4-5 its
        ' point on the inner circle. 8-13 hold the same for the second bar, 6-7 and 14-15 are
        ' scaled copies, and 16 is LongitudArco.
        Dim PtsArr(16) As Double
        Dim Intercepto1, Intercepto2 As Double
        Dim rFI As Double = Radio
        ' Intercepts of the same lines; rFI keeps the original radius as the centre coordinate,
        ' while Radio is reduced next.
        Intercepto1 = YBarra1 - Mp1x * XBarra1
        Intercepto2 = YBarra2 - Mp2x * XBarra2
        Radio = Radio - (Settings.RecubrimientoTXT.Value * Escala)
        ' This is the x where the line y = Mp1x·x + Intercepto1 meets the circle of radius Radio centred
        ' at (rFI, rFI), taking the + root. If the line misses the circle, the root is of a
        ' negative number and the result is NaN.
        PtsArr(0) = (-(rFI ^ 2 * -(Mp1x ^ 2) + 2 * rFI ^ 2 * Mp1x - rFI ^ 2 - 2 * rFI * Intercepto1 * Mp1x + 2 * rFI * Intercepto1 - Intercepto1 ^ 2 + Mp1x ^ 2 * Radio ^ 2 + Radio ^ 2) ^ 0.5 + rFI * Mp1x + rFI - Intercepto1 * Mp1x) / (Mp1x ^ 2 + 1)
        ' y from the circle equation, using the + root, so the point lies above the centre.
        PtsArr(1) = ((Radio ^ 2 - (PtsArr(0) - (rFI)) ^ 2) ^ 0.5) + (rFI)
        ' Offsets the point by RadioBar·√2 along a direction 45° from the line. If the resulting x
        ' falls inside the cover, the next line moves it to the opposite side instead.
        PtsArr(2) = PtsArr(0) - (RadioBar * Math.Sqrt(2) * System.Math.Sin((45 * Math.PI / 180) - AngMp2))
        If PtsArr(2) < Settings.RecubrimientoTXT.Value * Escala Then PtsArr(2) = PtsArr(0) + (RadioBar * Math.Sqrt(2) * System.Math.Sin((45 * Math.PI / 180) - AngMp2))
        PtsArr(3) = PtsArr(1) - (RadioBar * Math.Sqrt(2) * System.Math.Cos((45 * Math.PI / 180) - AngMp2))
        Radio = Radio - (Settings.RadioConvSeccionUD.Value * Escala * 2) - 0.015
        PtsArr(4) = (-(rFI ^ 2 * -(Mp1x ^ 2) + 2 * rFI ^ 2 * Mp1x - rFI ^ 2 - 2 * rFI * Intercepto1 * Mp1x + 2 * rFI * Intercepto1 - Intercepto1 ^ 2 + Mp1x ^ 2 * Radio ^ 2 + Radio ^ 2) ^ 0.5 + rFI * Mp1x + rFI - Intercepto1 * Mp1x) / (Mp1x ^ 2 + 1)
        PtsArr(5) = ((Radio ^ 2 - (PtsArr(4) - (rFI)) ^ 2) ^ 0.5) + (rFI)
        Radio = Radio + (Settings.RadioConvSeccionUD.Value * Escala * 2) + 0.015
        PtsArr(8) = (-(rFI ^ 2 * -(Mp2x ^ 2) + 2 * rFI ^ 2 * Mp2x - rFI ^ 2 - 2 * rFI * Intercepto2 * Mp2x + 2 * rFI * Intercepto2 - Intercepto2 ^ 2 + Mp2x ^ 2 * Radio ^ 2 + Radio ^ 2) ^ 0.5 + rFI * Mp2x + rFI - Intercepto2 * Mp2x) / (Mp2x ^ 2 + 1)
        PtsArr(9) = ((Radio ^ 2 - (PtsArr(8) - (rFI)) ^ 2) ^ 0.5) + (rFI)
        PtsArr(10) = PtsArr(8) + (RadioBar * Math.Sqrt(2) * System.Math.Cos(AngMa2 - (45 * Math.PI / 180)))
        PtsArr(11) = PtsArr(9) - (RadioBar * Math.Sqrt(2) * System.Math.Sin(AngMa2 - (45 * Math.PI / 180)))
        Radio = Radio - (Settings.RadioConvSeccionUD.Value * Escala * 2) - 0.015
        PtsArr(12) = (-(rFI ^ 2 * -(Mp2x ^ 2) + 2 * rFI ^ 2 * Mp2x - rFI ^ 2 - 2 * rFI * Intercepto2 * Mp2x + 2 * rFI * Intercepto2 - Intercepto2 ^ 2 + Mp2x ^ 2 * Radio ^ 2 + Radio ^ 2) ^ 0.5 + rFI * Mp2x + rFI - Intercepto2 * Mp2x) / (Mp2x ^ 2 + 1)
        PtsArr(13) = ((Radio ^ 2 - (PtsArr(12) - (rFI)) ^ 2) ^ 0.5) + (rFI)
        ' Items 14–15 and 6–7 are the inner points of the first and second bar, scaled about the
        ' origin by 1/0.9 and 0.9 respectively.
        PtsArr(14) = PtsArr(4) / 0.9
        PtsArr(15) = PtsArr(5) / 0.9
        PtsArr(6) = PtsArr(12) * 0.9
        PtsArr(7) = PtsArr(13) * 0.9
        PtsArr(16) = LongitudArco
        Return PtsArr
    End Function

End Module
