Imports System.Math

Partial Module Interaction_diagram_code

    'Bandera de generación de memorias (los diagramas se construyen sin mostrarse)
    Public GenerandoMemorias As Boolean = False

    ''' <summary>
    ''' Refleja la sección (lados, barras, fibras y centroide) dentro de su caja: "x" cambia Y
    ''' (espejo sobre el eje X), "y" cambia X y "xy" ambos. Dos llamadas iguales dejan la sección
    ''' como estaba.
    ''' </summary>
    Public Sub Mirror(Eje As String)
        Dim x0 As Double = 999999, x1 As Double = -999999, y0 As Double = 999999, y1 As Double = -999999
        For i = 1 To UBound(Column_Sides)
            x0 = Min(x0, Min(CDbl(Column_Sides(i, 1)), CDbl(Column_Sides(i, 3))))
            x1 = Max(x1, Max(CDbl(Column_Sides(i, 1)), CDbl(Column_Sides(i, 3))))
            y0 = Min(y0, Min(CDbl(Column_Sides(i, 2)), CDbl(Column_Sides(i, 4))))
            y1 = Max(y1, Max(CDbl(Column_Sides(i, 2)), CDbl(Column_Sides(i, 4))))
        Next
        If UBound(Column_Sides) = 0 Then Exit Sub
        Dim CambiaX As Boolean = (Eje = "y" Or Eje = "xy"), CambiaY As Boolean = (Eje = "x" Or Eje = "xy")
        For i = 1 To UBound(Column_Sides)
            If CambiaX Then
                Column_Sides(i, 1) = x0 + x1 - Column_Sides(i, 1)
                Column_Sides(i, 3) = x0 + x1 - Column_Sides(i, 3)
            End If
            If CambiaY Then
                Column_Sides(i, 2) = y0 + y1 - Column_Sides(i, 2)
                Column_Sides(i, 4) = y0 + y1 - Column_Sides(i, 4)
            End If
            If i <= UBound(SidesInfo) Then SidesInfo(i) = Column_Sides(i, 1) & ";" & Column_Sides(i, 2) & ";" & Column_Sides(i, 3) & ";" & Column_Sides(i, 4) & ";" & Column_Sides(i, 5)
        Next
        For i = 1 To UBound(Rbar)
            If Rbar(i) <> Nothing Then
                Dim p = Split(Rbar(i), ";")
                If CambiaX Then p(0) = x0 + x1 - CDbl(p(0))
                If CambiaY Then p(1) = y0 + y1 - CDbl(p(1))
                Rbar(i) = Join(p, ";")
            End If
        Next
        For i = 0 To UBound(Fibras, 1)
            If Fibras(i, 0) IsNot Nothing AndAlso UBound(Fibras, 2) >= 2 Then
                If CambiaX Then Fibras(i, 1) = x0 + x1 - Fibras(i, 1)
                If CambiaY Then Fibras(i, 2) = y0 + y1 - Fibras(i, 2)
            End If
        Next
        If CambiaX Then Xcentroid = x0 + x1 - Xcentroid
        If CambiaY Then Ycentroid = y0 + y1 - Ycentroid
    End Sub

    ''' <summary>
    ''' Modo 1: área, centroide, inercias y caja de la sección completa (Column_Sides), con los
    ''' rótulos de I_DIAG. Modo 0: área (A) y centroide (Xc, Yc) del bloque de compresión de
    ''' profundidad B1·c para el eje neutro actual (d1, TanAlpha, SinAlpha).
    ''' </summary>
    Public Sub Centroide2(Modo As Integer)
        Dim n As Integer = UBound(Column_Sides)
        If Modo = 1 Then
            Dim S, Sx, Sy, Sxx, Syy As Double
            XLeftDown = 999999 : YLeftDown = 999999 : XUpRight = -999999 : YUpRight = -999999
            For i = 1 To n
                Dim xa As Double = Column_Sides(i, 1), ya As Double = Column_Sides(i, 2), xb As Double = Column_Sides(i, 3), yb As Double = Column_Sides(i, 4)
                Dim cr As Double = xa * yb - xb * ya
                S += cr / 2
                Sx += (xa + xb) * cr / 6
                Sy += (ya + yb) * cr / 6
                Syy += (ya ^ 2 + ya * yb + yb ^ 2) * cr / 12
                Sxx += (xa ^ 2 + xa * xb + xb ^ 2) * cr / 12
                XLeftDown = Min(XLeftDown, Min(xa, xb)) : XUpRight = Max(XUpRight, Max(xa, xb))
                YLeftDown = Min(YLeftDown, Min(ya, yb)) : YUpRight = Max(YUpRight, Max(ya, yb))
            Next
            If n = 0 Or S = 0 Then
                Atotal = 0 : Xcentroid = 0 : Ycentroid = 0 : Ix = 0 : Iy = 0
            Else
                Xcentroid = Sx / S
                Ycentroid = Sy / S
                Atotal = Abs(S)
                Ix = Abs(Syy - S * Ycentroid ^ 2)
                Iy = Abs(Sxx - S * Xcentroid ^ 2)
                b = XUpRight - XLeftDown
                h = YUpRight - YLeftDown
            End If
            AsColocado = 0
            For i = 1 To UBound(Rbar)
                If Rbar(i) <> Nothing Then AsColocado += CDbl(Split(Rbar(i), ";")(2))
            Next
            Try
                I_DIAG.Area_label.Text = LANG_M(122, 4) & Round(Atotal * IDUnitsConv(9) ^ 2, 4) & " " & IDUnits(9) & "²"
                I_DIAG.Centroid_X_label.Text = LANG_M(104, 4) & Round(Xcentroid * IDUnitsConv(9), 3) & " " & IDUnits(9)
                I_DIAG.Centroid_Y_label.Text = LANG_M(105, 4) & Round(Ycentroid * IDUnitsConv(9), 3) & " " & IDUnits(9)
                I_DIAG.Inertia_X_label.Text = LANG_M(107, 4) & Round(Ix * IDUnitsConv(9) ^ 4, 5) & " " & IDUnits(9) & "⁴"
                I_DIAG.Inertia_Y_label.Text = LANG_M(106, 4) & Round(Iy * IDUnitsConv(9) ^ 4, 5) & " " & IDUnits(9) & "⁴"
                I_DIAG.SteelAreaLabel.Text = LANG_M(108, 4) & Round(AsColocado, 2) & " " & IDUnits(1)
                I_DIAG.B_label.Text = "b = " & Round(b * IDUnitsConv(9), 3) & " " & IDUnits(9)
                I_DIAG.H_label.Text = "h = " & Round(h * IDUnitsConv(9), 3) & " " & IDUnits(9)
            Catch
            End Try
            DrawOnCol_Panel = n > 0
            Exit Sub
        End If

        'Bloque de compresión
        A = 0 : Xc = 0 : Yc = 0
        Dim c As Double = 0
        For i = 1 To n
            c = Max(c, DistanciaEN(Column_Sides(i, 1), Column_Sides(i, 2)))
            c = Max(c, DistanciaEN(Column_Sides(i, 3), Column_Sides(i, 4)))
        Next
        If c <= 0 Then Exit Sub
        Dim Limite As Double = c - B1 * c
        Dim Sa, Sxa, Sya As Double
        Dim Inicio As Integer = 1
        For i = 1 To n
            ' Cada figura (columna 5) es una secuencia cerrada de lados; se recorta con el semiplano
            ' del bloque y se suma con su signo, de modo que las aberturas descuentan.
            If i = n OrElse CStr(Column_Sides(i + 1, 5)) <> CStr(Column_Sides(i, 5)) Then
                Dim px As New List(Of Double), py As New List(Of Double)
                For k = Inicio To i
                    Dim xa As Double = Column_Sides(k, 1), ya As Double = Column_Sides(k, 2), xb As Double = Column_Sides(k, 3), yb As Double = Column_Sides(k, 4)
                    Dim da As Double = DistanciaEN(xa, ya) - Limite, db As Double = DistanciaEN(xb, yb) - Limite
                    If da >= 0 Then px.Add(xa) : py.Add(ya)
                    If (da >= 0) <> (db >= 0) Then
                        Dim t As Double = da / (da - db)
                        px.Add(xa + t * (xb - xa)) : py.Add(ya + t * (yb - ya))
                    End If
                Next
                For k = 0 To px.Count - 1
                    Dim k2 As Integer = (k + 1) Mod px.Count
                    Dim cr As Double = px(k) * py(k2) - px(k2) * py(k)
                    Sa += cr / 2
                    Sxa += (px(k) + px(k2)) * cr / 6
                    Sya += (py(k) + py(k2)) * cr / 6
                Next
                Inicio = i + 1
            End If
        Next
        If Sa = 0 Then Exit Sub
        A = Abs(Sa)
        Xc = Sxa / Sa
        Yc = Sya / Sa
    End Sub

    'Distancia de un punto al eje neutro, positiva hacia la compresión (igual que NA_Depth en Diagram)
    Private Function DistanciaEN(x As Double, y As Double) As Double
        Return (d1 - x - y / TanAlpha) * SinAlpha
    End Function

    ''' <summary>
    ''' Proyección axonométrica de un punto (Mx, My, P) girado Giro radianes alrededor del eje P y
    ''' visto con la elevación de la cámara. Modo 0: curva sin phi (M3D), 1: con phi (M3DPhi), 3:
    ''' solicitaciones (Punto3DProy).
    ''' </summary>
    Public Sub Proyeccion3D(MomX As Double, MomY As Double, P As Double, DistanciaCamara As Double, Giro As Double, Indice As Integer, Modo As Integer)
        Dim Elevacion As Double = Atan2(Zcamara, Sqrt(Xcamara ^ 2 + Ycamara ^ 2))
        Dim u As Double = MomX * Cos(Giro) + MomY * Sin(Giro)
        Dim w As Double = -MomX * Sin(Giro) + MomY * Cos(Giro)
        Dim v As Double = P * Cos(Elevacion) + w * Sin(Elevacion)
        If Modo = 0 Then
            M3D(Indice, 1) = u : M3D(Indice, 2) = v
        ElseIf Modo = 1 Then
            M3DPhi(Indice, 1) = u : M3DPhi(Indice, 2) = v
        Else
            Punto3DProy(Indice, 1) = u : Punto3DProy(Indice, 2) = v
        End If
    End Sub

    ''' <summary>
    ''' Factor de reducción según la deformación del acero más traccionado: phi1 hasta E1, phi2
    ''' desde E2 y lineal entre ambos.
    ''' </summary>
    Public Sub StrenghtReduction(Deformacion As Double)
        If Deformacion <= E1 Then
            Phi = phi1
        ElseIf Deformacion >= E2 Then
            Phi = phi2
        Else
            Phi = phi1 + (phi2 - phi1) * (Deformacion - E1) / (E2 - E1)
        End If
    End Sub

    ''' <summary>
    ''' Esfuerzo elástico máximo de compresión y cortante del concreto (Vc) para cada solicitación
    ''' de PuntosDiagrama, en DI_VC_S_Results(fila, 1) y (fila, 2).
    ''' </summary>
    Public Sub Stress1()
        Dim n As Integer = PuntosDiagrama.Points3DDG.RowCount
        ReDim DI_VC_S_Results(n, 2)
        If Atotal = 0 Or Ix = 0 Or Iy = 0 Then Exit Sub
        Dim SMax As Double = -999999, VMin As Double = 999999
        Dim cy As Double = Max(YUpRight - Ycentroid, Ycentroid - YLeftDown), cx As Double = Max(XUpRight - Xcentroid, Xcentroid - XLeftDown)
        For i = 0 To n - 1
            Dim fila = PuntosDiagrama.Points3DDG.Rows(i)
            Dim MomX As Double = Val(CStr(fila.Cells(0).Value)) / IDUnitsConv(4), MomY As Double = Val(CStr(fila.Cells(1).Value)) / IDUnitsConv(4), P As Double = Val(CStr(fila.Cells(2).Value)) / IDUnitsConv(3)
            Dim Sigma As Double = (P / Atotal + Abs(MomX) * cy / Ix + Abs(MomY) * cx / Iy) / 100 'MPa
            Dim NuAg As Double = P / 100 / Atotal
            Dim Vc As Double
            If NuAg >= 0 Then Vc = 0.17 * (1 + NuAg / 14) * Sqrt(FC) * b * 0.8 * h Else Vc = Max(0, 0.17 * (1 + NuAg / 3.5) * Sqrt(FC) * b * 0.8 * h)
            Vc *= 100
            DI_VC_S_Results(i + 1, 1) = Round(Sigma * IDUnitsConv(5), 2)
            DI_VC_S_Results(i + 1, 2) = Round(Vc * IDUnitsConv(3), 2)
            SMax = Max(SMax, DI_VC_S_Results(i + 1, 1))
            VMin = Min(VMin, DI_VC_S_Results(i + 1, 2))
        Next
        If n > 0 Then
            I_DIAG.StressLB.Text = SMax & " " & IDUnits(5)
            I_DIAG.VcmaxLB.Text = VMin & " " & IDUnits(3)
        End If
    End Sub

    ''' <summary>
    ''' Construye las fibras de la sección: cuadros de concreto de lado SysVar(11) dentro del
    ''' contorno (par-impar, así las aberturas quedan fuera) y una fibra de acero por barra. Columnas:
    ''' 0 id, 1 X, 2 Y, 3 material, 4 zona confinada, 6 área, 7 separación de estribos, 8 diámetro.
    ''' </summary>
    Public Sub ModeloFibras()
        Centroide2(1)
        If Not IsNumeric(SysVar(11)) OrElse CDbl(SysVar(11)) <= 0 Then SysVar(11) = Round(Min(b, h) / 20, 4)
        Dim s As Double = SysVar(11)
        Dim Lista As New List(Of Object())
        Dim x As Double = XLeftDown + s / 2
        While x < XUpRight
            Dim y As Double = YLeftDown + s / 2
            While y < YUpRight
                If DentroSeccion(x, y) Then Lista.Add(New Object() {Lista.Count + 1, x, y, "Concreto", ZonaDePunto(x, y), Nothing, s * s, Nothing, Nothing})
                y += s
            End While
            x += s
        End While
        For i = 1 To UBound(Rbar)
            If Rbar(i) <> Nothing Then
                Dim p = Split(Rbar(i), ";")
                Dim Ab As Double = CDbl(p(2)) / IDUnitsConv(1) / 10000
                Lista.Add(New Object() {Lista.Count + 1, CDbl(p(0)), CDbl(p(1)), "Acero", ZonaDePunto(CDbl(p(0)), CDbl(p(1))), Nothing, Ab, Nothing, Sqrt(4 * Ab / PI)})
            End If
        Next
        ReDim Fibras(Max(Lista.Count - 1, 0), 8)
        For i = 0 To Lista.Count - 1
            For j = 0 To 8
                Fibras(i, j) = Lista(i)(j)
            Next
            If Fibras(i, 4) IsNot Nothing Then
                For z = 0 To UBound(ZonasConfinadas)
                    If ZonasConfinadas(z, 0) = Fibras(i, 4) Then Fibras(i, 7) = ZonasConfinadas(z, 4) : Exit For
                Next
            End If
        Next
    End Sub

    Private Function DentroSeccion(x As Double, y As Double) As Boolean
        Dim Dentro As Boolean = False
        For i = 1 To UBound(Column_Sides)
            Dim ya As Double = Column_Sides(i, 2), yb As Double = Column_Sides(i, 4)
            If (ya > y) <> (yb > y) Then
                If x < Column_Sides(i, 1) + (y - ya) / (yb - ya) * (Column_Sides(i, 3) - Column_Sides(i, 1)) Then Dentro = Not Dentro
            End If
        Next
        Return Dentro
    End Function

    'Zona confinada dibujada (ZC_Drawn) que contiene el punto; centro medido desde la esquina de la caja
    Private Function ZonaDePunto(x As Double, y As Double) As Object
        For i = 1 To UBound(ZC_Drawn)
            If ZC_Drawn(i, 0) IsNot Nothing AndAlso ZC_Drawn(i, 0) <> "" Then
                Dim dx As Double = x - XLeftDown - ZC_Drawn(i, 2), dy As Double = y - YLeftDown - ZC_Drawn(i, 3)
                If ZC_Drawn(i, 1) = True Then
                    If Abs(dx) <= ZC_Drawn(i, 4) / 2 And Abs(dy) <= ZC_Drawn(i, 5) / 2 Then Return ZC_Drawn(i, 0)
                ElseIf Sqrt(dx ^ 2 + dy ^ 2) <= ZC_Drawn(i, 4) / 2 Then
                    Return ZC_Drawn(i, 0)
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Lee los puntos de CoordenadasDI. Modo 0: la sección queda formada sólo por ese polígono;
    ''' modo 1: el polígono se añade como otra figura (sección adicional o abertura).
    ''' </summary>
    Public Sub AddSides_Holes(Modo As Integer)
        Dim Filas As Integer = CoordenadasDI.CoordenadasDG.RowCount
        Dim Inicio As Integer = 0, Figura As Integer = 1
        If Modo = 1 And UBound(Column_Sides) > 0 Then
            Inicio = UBound(Column_Sides)
            For i = 1 To Inicio
                If Val(CStr(Column_Sides(i, 5))) >= Figura Then Figura = Val(CStr(Column_Sides(i, 5))) + 1
            Next
            Dim Viejo(,) As Object = Column_Sides
            ReDim Column_Sides(Inicio + Filas, 5)
            For i = 1 To Inicio
                For j = 1 To 5
                    Column_Sides(i, j) = Viejo(i, j)
                Next
            Next
        Else
            ReDim Column_Sides(Filas, 5)
        End If
        For i = 0 To Filas - 1
            Dim sig As Integer = (i + 1) Mod Filas
            Column_Sides(Inicio + i + 1, 1) = CDbl(CoordenadasDI.CoordenadasDG.Rows(i).Cells(1).Value) / IDUnitsConv(9)
            Column_Sides(Inicio + i + 1, 2) = CDbl(CoordenadasDI.CoordenadasDG.Rows(i).Cells(2).Value) / IDUnitsConv(9)
            Column_Sides(Inicio + i + 1, 3) = CDbl(CoordenadasDI.CoordenadasDG.Rows(sig).Cells(1).Value) / IDUnitsConv(9)
            Column_Sides(Inicio + i + 1, 4) = CDbl(CoordenadasDI.CoordenadasDG.Rows(sig).Cells(2).Value) / IDUnitsConv(9)
            Column_Sides(Inicio + i + 1, 5) = Figura
        Next
        ReDim SidesInfo(UBound(Column_Sides))
        For i = 1 To UBound(Column_Sides)
            SidesInfo(i) = Column_Sides(i, 1) & ";" & Column_Sides(i, 2) & ";" & Column_Sides(i, 3) & ";" & Column_Sides(i, 4) & ";" & Column_Sides(i, 5)
        Next
        I_DIAG.AddSectionclick = False
        DrawOnCol_Panel = True
    End Sub

    ''' <summary>
    ''' Guarda el estado de la sección antes de un cambio, para Deshacer (UndoDI, una columna por
    ''' paso): 0 lados, 1 SidesInfo, 2 barras, 3 zonas dibujadas, 4 zonas confinadas, 5 Mander, 6
    ''' f'c, 7 fy, 8 Es, 9 b, 10 h, 11 tipo de sección, 12 filas de refuerzo, 13 β1.
    ''' </summary>
    Public Sub CambiosDI()
        CurrentUndoDI += 1
        If UBound(UndoDI, 2) < CurrentUndoDI Then ReDim Preserve UndoDI(13, CurrentUndoDI)
        UndoDI(0, CurrentUndoDI) = Column_Sides.Clone
        UndoDI(1, CurrentUndoDI) = SidesInfo.Clone
        UndoDI(2, CurrentUndoDI) = Rbar.Clone
        UndoDI(3, CurrentUndoDI) = ZC_Drawn.Clone
        UndoDI(4, CurrentUndoDI) = ZonasConfinadas.Clone
        UndoDI(5, CurrentUndoDI) = Mander.Clone
        UndoDI(6, CurrentUndoDI) = FC
        UndoDI(7, CurrentUndoDI) = Fy
        UndoDI(8, CurrentUndoDI) = E
        UndoDI(9, CurrentUndoDI) = b
        UndoDI(10, CurrentUndoDI) = h
        UndoDI(11, CurrentUndoDI) = SectionType
        Dim Filas As New List(Of Object())
        For Each r As DataGridViewRow In I_DIAG.RDataGrid.Rows
            Filas.Add(New Object() {r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value})
        Next
        UndoDI(12, CurrentUndoDI) = Filas
        UndoDI(13, CurrentUndoDI) = B1
    End Sub

    'Imagen de un control tal como se ve (para reportes)
    Public Function TakeScreenShot(Control As Control) As Bitmap
        Dim Imagen As New Bitmap(Math.Max(Control.Width, 1), Math.Max(Control.Height, 1))
        Control.DrawToBitmap(Imagen, New Rectangle(0, 0, Imagen.Width, Imagen.Height))
        Return Imagen
    End Function

End Module
