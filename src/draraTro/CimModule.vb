''' <summary>
''' Cimentaciones: los tipos creados en CrearCimentacion (zapatas, caissons, encepados con
''' pilotes), las cargas de servicio en la base de cada elemento vertical y la presión del suelo
''' bajo una zapata rectangular con carga axial y momentos en las dos direcciones.
''' </summary>
Module CimModule
    ''' <summary>Zapatas: "Pa,Df,Incremento%" (tonf/m², m, %). "" = ninguna.</summary>
    Public Zapatas() As String = {""}
    ''' <summary>Caissons: "Pa,Pf,L,D,Lf,Incremento%". "" = ninguno.</summary>
    Public Caisson() As String = {""}
    ''' <summary>Encepados: "Nombre_altura_vértices_pilotes_diámetro_profundidad".</summary>
    Public Pilotes As New List(Of String)
    ''' <summary>Peso unitario del concreto y del suelo de relleno (tonf/m³).</summary>
    Public Const PesoConcreto As Double = 2.4, PesoSuelo As Double = 1.8

    ''' <summary>
    ''' Cargas en la base del elemento vertical Indice, por caso de carga guardado (primer tramo,
    ''' extremo inferior): "P1,P2,…;Mx1,…;My1,…;V1,…", un valor por combinación del análisis.
    ''' </summary>
    Public Function CimSoli(Indice As Integer) As String
        Dim Campos = {40, 44, 45}
        Dim Partes(3) As String
        For k = 0 To 2
            Partes(k) = Split(CStr(Av_Vertical(Campos(k), Indice)), "_")(0)
        Next
        ' Cortante resultante de V2 y V3.
        Dim V2 = Split(Split(CStr(Av_Vertical(41, Indice)), "_")(0), ","), V3 = Split(Split(CStr(Av_Vertical(42, Indice)), "_")(0), ",")
        Dim V As New List(Of String)
        For k = 0 To UBound(V2)
            V.Add(CStr(Math.Round(Math.Sqrt(Val(V2(k)) ^ 2 + Val(If(k <= UBound(V3), V3(k), "0")) ^ 2), 4)))
        Next
        Partes(3) = String.Join(",", V)
        Return String.Join(";", Partes)
    End Function

    ''' <summary>Llena la tabla de combinaciones de servicio con las de esfuerzos admisibles.</summary>
    Public Sub LoadServiceFactors_Fun()
        Dim Combos = {"1,1,1,0,0", "2,0,1,0.7,0", "3,0,1,-0.7,0", "4,0,1,0,0.7", "5,0,1,0,-0.7",
                      "6,0.75,1,0.525,0", "7,0.75,1,-0.525,0", "8,0.75,1,0,0.525", "9,0.75,1,0,-0.525"}
        ComboServicioFun.DG.Rows.Clear()
        For Each c In Combos
            ComboServicioFun.DG.Rows.Add(Split(c, ","))
        Next
    End Sub

    ''' <summary>
    ''' Combinaciones de servicio en la base del elemento: filas {caso, P, Mx, My, V} con los
    ''' factores de ComboServicioFun (columnas LL, DL, EQx, EQy) aplicados a las combinaciones de
    ''' CimSoli elegidas como DL, LL, EQx y EQy en EQ_Select (SeismicSpecial 2, 1, 3, 4; sin
    ''' elección, las cuatro primeras). Un caso que el elemento no tiene cuenta como 0.
    ''' </summary>
    Public Function CombinacionesServicio(Indice As Integer) As List(Of Double())
        Dim Cargas = Split(CimSoli(Indice), ";")
        Dim Res As New List(Of Double())
        If ComboServicioFun.DG.RowCount = 0 Then LoadServiceFactors_Fun()
        Dim S = If(If(CStr(Av_Vertical(1, Indice)) <> "", EQ_Select.SeismicSpecial_Muro, EQ_Select.SeismicSpecial_Col), {0, 1, 0, 2, 3})
        Dim Casos = {S(2), S(1), S(3), S(4)}
        For r = 0 To ComboServicioFun.DG.RowCount - 1
            Dim Fila = ComboServicioFun.DG.Rows(r)
            If Fila.IsNewRow Then Continue For
            ' Combinación Casos(k) de CimSoli ↔ factor: DL (columna 2), LL (1), EQx (3), EQy (4).
            Dim Factores = {Val(Fila.Cells(2).Value), Val(Fila.Cells(1).Value), Val(Fila.Cells(3).Value), Val(Fila.Cells(4).Value)}
            Dim Valores(4) As Double
            Valores(0) = Val(Fila.Cells(0).Value)
            For j = 0 To 3
                Dim Caso = Split(Cargas(j), ",")
                For k = 0 To 3
                    If Casos(k) <= UBound(Caso) Then Valores(j + 1) += Factores(k) * Val(Caso(Casos(k)))
                Next
            Next
            Res.Add(Valores)
        Next
        Return Res
    End Function

    ''' <summary>
    ''' Presión del suelo bajo una zapata Lx × Ly con carga P y excentricidades ex (en Lx) y ey (en
    ''' Ly), sin tracciones. Resultado: 0 presión máxima, 1 mínima, 2 fracción del área en
    ''' contacto. Dentro del núcleo central (6|ex|/Lx + 6|ey|/Ly ≤ 1) es P/A(1 ± 6ex/Lx ± 6ey/Ly);
    ''' fuera, el plano de presiones se halla por equilibrio sobre el área comprimida. Con la
    ''' resultante fuera de la zapata devuelve -1 (volcamiento).
    ''' </summary>
    Public Function FootingPressure(Lx As Double, Ly As Double, ex As Double, ey As Double, P As Double, Optional Resultado As Integer = 0) As Double
        If Lx <= 0 Or Ly <= 0 Or P <= 0 Then Return 0
        If Math.Abs(ex) >= Lx / 2 Or Math.Abs(ey) >= Ly / 2 Then Return -1
        Dim A As Double = Lx * Ly
        If 6 * Math.Abs(ex) / Lx + 6 * Math.Abs(ey) / Ly <= 1 Then
            Dim q1 = P / A * (1 + 6 * Math.Abs(ex) / Lx + 6 * Math.Abs(ey) / Ly)
            Dim q2 = P / A * (1 - 6 * Math.Abs(ex) / Lx - 6 * Math.Abs(ey) / Ly)
            Return Choose(Resultado + 1, q1, q2, 1.0)
        End If
        ' q(x, y) = máx(0, a + b·x + c·y) en una malla de N × N celdas; Newton sobre (a, b, c)
        ' para que ∫q = P, ∫q·x = P·ex, ∫q·y = P·ey.
        Dim N As Integer = 200
        Dim dA As Double = A / (N * N)
        Dim a0 As Double = P / A, b0 As Double = 12 * P * ex / (Lx ^ 3 * Ly), c0 As Double = 12 * P * ey / (Ly ^ 3 * Lx)
        Dim Contacto As Integer
        For Iter = 1 To 100
            Dim F(2), J(2, 2) As Double
            Contacto = 0
            For i = 0 To N - 1
                Dim x = -Lx / 2 + (i + 0.5) * Lx / N
                For k = 0 To N - 1
                    Dim y = -Ly / 2 + (k + 0.5) * Ly / N
                    Dim q = a0 + b0 * x + c0 * y
                    If q > 0 Then
                        Contacto += 1
                        Dim v = {1, x, y}
                        For m = 0 To 2
                            F(m) += q * v(m) * dA
                            For n2 = 0 To 2
                                J(m, n2) += v(m) * v(n2) * dA
                            Next
                        Next
                    End If
                Next
            Next
            F(0) -= P : F(1) -= P * ex : F(2) -= P * ey
            If Math.Abs(F(0)) + Math.Abs(F(1)) / Lx + Math.Abs(F(2)) / Ly < P * 0.000001 Then Exit For
            Dim d = Resolver3(J, F)
            a0 -= d(0) : b0 -= d(1) : c0 -= d(2)
        Next
        Dim qMax As Double = a0 + Math.Abs(b0) * Lx / 2 + Math.Abs(c0) * Ly / 2
        Return Choose(Resultado + 1, qMax, 0.0, Contacto / (N * N))
    End Function

    ''' <summary>Solución de J·d = F (3 × 3) por Cramer.</summary>
    Private Function Resolver3(J(,) As Double, F() As Double) As Double()
        Dim Det = Function(M(,) As Double) M(0, 0) * (M(1, 1) * M(2, 2) - M(1, 2) * M(2, 1)) - M(0, 1) * (M(1, 0) * M(2, 2) - M(1, 2) * M(2, 0)) + M(0, 2) * (M(1, 0) * M(2, 1) - M(1, 1) * M(2, 0))
        Dim D As Double = Det(J)
        Dim R(2) As Double
        For c = 0 To 2
            Dim M = CType(J.Clone(), Double(,))
            For fi = 0 To 2
                M(fi, c) = F(fi)
            Next
            R(c) = Det(M) / D
        Next
        Return R
    End Function

    ''' <summary>
    ''' Zapata B × L × H desplantada a Df bajo cada combinación {caso, P, Mx, My, V}: devuelve
    ''' {caso, P, Mx, My, V, Mx2, My2, Pz, ex, ey, qmax}. Mx2 y My2 son los momentos menos los que
    ''' equilibran las vigas de amarre (MxEq, MyEq, sin cambiar de signo); Pz suma el peso de la
    ''' zapata y del relleno sobre ella; ex = My2/Pz (en B), ey = Mx2/Pz (en L).
    ''' </summary>
    Public Function PresionesZapata(B As Double, L As Double, H As Double, Df As Double, Combos As List(Of Double()), MxEq As Double, MyEq As Double) As List(Of Double())
        Dim Reducir = Function(M As Double, Meq As Double) Math.Sign(M) * Math.Max(Math.Abs(M) - Meq, 0)
        Dim Peso As Double = B * L * H * PesoConcreto + B * L * Math.Max(Df - H, 0) * PesoSuelo
        Dim Filas As New List(Of Double())
        For Each c In Combos
            Dim Mx2 = Reducir(c(2), MxEq), My2 = Reducir(c(3), MyEq)
            Dim Pz = c(1) + Peso
            Dim ex = If(Pz > 0, My2 / Pz, 0), ey = If(Pz > 0, Mx2 / Pz, 0)
            Filas.Add({c(0), c(1), c(2), c(3), c(4), Mx2, My2, Pz, ex, ey, FootingPressure(B, L, ex, ey, Pz, 0)})
        Next
        Return Filas
    End Function

    ''' <summary>
    ''' Zapata cuadrada mínima (múltiplo de 0.05 m, desde 0.6 m) cuyas presiones no superan la
    ''' admisible de cada combinación (Admisibles, en el orden de Combos) ni vuelcan.
    ''' </summary>
    Public Function DimensionarZapata(H As Double, Df As Double, Combos As List(Of Double()), Admisibles As List(Of Double), MxEq As Double, MyEq As Double) As Double
        For B As Double = 0.6 To 20 Step 0.05
            B = Math.Round(B, 2)
            Dim Filas = PresionesZapata(B, B, H, Df, Combos, MxEq, MyEq)
            Dim Cumple As Boolean = True
            For k = 0 To Filas.Count - 1
                If Filas(k)(10) < 0 Or Filas(k)(10) > Admisibles(k) Then Cumple = False : Exit For
            Next
            If Cumple Then Return B
        Next
        Return 0
    End Function
End Module
