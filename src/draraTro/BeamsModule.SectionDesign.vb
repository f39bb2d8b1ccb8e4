Imports System.Drawing.Drawing2D

''' <summary>
''' Diseño de secciones de viga (NSR-10 / ACI 318): flexión con bloque rectangular de esfuerzos,
''' cortante Vc + Vs, torsión con cercha espacial a 45°, y el acero colocado en una abscisa.
''' Unidades internas: b, h, d en mm; fc y fy en MPa; Av en cm²; s en m (cortante) o mm (torsión);
''' momentos nominales en N·mm; resultados de diseño en tf y tf·m (1 tf = 10 000 N).
''' </summary>
Partial Module BeamsModule

    Public BeamIndex As Integer = -1
    Public BeamTu(,) As Double
    Public BeamMuTop(,) As Double
    Public BeamMuBottom(,) As Double
    Public BeamScale(2) As Double
    Public DrawBeams As Boolean
    Public MaxBeamDeflexion As Double
    Public BeamCoordinates() As Double
    Public BeamCenterRho() As Double
    Public Def_DL_Beam(), Def_LL_Beam(), Def_Dsw_Beam(), Def_DL_LL_Beam() As Double
    Public Def_LargoPlazo_1_Beam(), Def_LargoPlazo_2_Beam() As Double
    Public FillingBeamData As Boolean
    Public EtabsBeamsSplitCount As Integer ' último trozo de BSheet6.txt escrito por XMLReaderAuto
    'Modelador: secciones de viga (campos separados por "-") y líneas de extensión de la cota actual
    Public SeccionesBeamEstructura(7) As String
    Public ExtensionLines(2, 1) As Double
    Public ExtensionLineIndex As Integer

    'Dibujo de la viga seleccionada en el panel de diseño
    Public ApoyosDisenoVigasGP() As GraphicsPath
    Public VanosEsquemaVigasGP() As GraphicsPath
    Public BarrasVigas() As GraphicsPath
    Public EstribosVigasBloque() As GraphicsPath
    Public EscalaVigas As Double
    Public TraslapoVigas_Loc(,) As Double
    Public BeamBarLeftIndex As Integer
    Public BeamBarRightIndex As Integer
    Public BarraEmpalmaCon_Viga() As Object
    Public BarrasConEmpalme_Viga As New ArrayList
    Public MouseXVigas As Single
    Public MouseYVigas As Single
    Public LeftSplice As Double
    Public RightSplice As Double
    Public DrawingRebar As Boolean
    Public SettingStirrup As Boolean
    Public MoveResizeStirrup(2) As GraphicsPath
    Public MoveResizeBarB(2) As GraphicsPath

#Region "Diseño de secciones"

    ''' <summary>Factor β1 del bloque rectangular equivalente (C.10.2.7.3).</summary>
    Public Function Beta1Viga(fc As Double) As Double
        If fc <= 28 Then Return 0.85
        Return Math.Max(0.65, 0.85 - 0.05 * (fc - 28) / 7)
    End Function

    ''' <summary>
    ''' Resistencia nominal a flexión de una sección rectangular con acero a tracción As a la
    ''' profundidad d y acero a compresión Asc a dc de la cara comprimida, por compatibilidad de
    ''' deformaciones. Devuelve {Mn (N·mm), c (mm), f's (MPa), εt}.
    ''' </summary>
    Public Function BeamMnResistance(b As Double, d As Double, dc As Double, fy As Double, Es As Double, fc As Double, AsT As Double, AsC As Double, ecu As Double) As Double()
        If ecu <= 0 Then ecu = 0.003
        If Es <= 0 Then Es = 200000
        Dim b1 As Double = Beta1Viga(fc)
        Dim cmin As Double = 0.000001, cmax As Double = 2 * d + dc + 1
        Dim c As Double, fsc As Double
        ' Equilibrio: C concreto + C acero - T = 0, creciente en c; se resuelve por bisección.
        For it = 1 To 200
            c = (cmin + cmax) / 2
            If FuerzaNetaViga(c, b, d, dc, fy, Es, fc, AsT, AsC, ecu, b1, fsc) > 0 Then cmax = c Else cmin = c
        Next
        FuerzaNetaViga(c, b, d, dc, fy, Es, fc, AsT, AsC, ecu, b1, fsc)
        Dim a As Double = b1 * c
        Dim Mn As Double = 0.85 * fc * a * b * (d - a / 2) + AsC * fsc * (d - dc)
        Return New Double() {Mn, c, fsc, ecu * (d - c) / c}
    End Function

    Private Function FuerzaNetaViga(c As Double, b As Double, d As Double, dc As Double, fy As Double, Es As Double, fc As Double, AsT As Double, AsC As Double, ecu As Double, b1 As Double, ByRef fsc As Double) As Double
        Dim fs As Double = Math.Max(-fy, Math.Min(fy, Es * ecu * (d - c) / c))
        fsc = Math.Max(-fy, Math.Min(fy, Es * ecu * (c - dc) / c))
        ' El acero comprimido dentro del bloque desplaza concreto.
        If b1 * c > dc Then fsc -= 0.85 * fc
        Return 0.85 * fc * b1 * c * b + AsC * fsc - AsT * fs
    End Function

    ''' <summary>
    ''' Resistencia de diseño a flexión φMn en tf·m, con φ según la deformación del acero a
    ''' tracción (C.9.3.2): 0.90 controlada por tracción (εt ≥ 0.005), 0.65 por compresión (εt ≤ εy).
    ''' </summary>
    Public Function BeamMuResistance(b As Double, d As Double, dc As Double, fy As Double, Es As Double, fc As Double, AsT As Double, AsC As Double, ecu As Double) As Double
        Dim Mn() As Double = BeamMnResistance(b, d, dc, fy, Es, fc, AsT, AsC, ecu)
        Return PhiFlexionViga(Mn(3), fy, If(Es <= 0, 200000, Es)) * Mn(0) / 10000000
    End Function

    Public Function PhiFlexionViga(et As Double, fy As Double, Es As Double) As Double
        Dim ey As Double = fy / Es
        If et >= 0.005 Then Return 0.9
        If et <= ey Then Return 0.65
        Return 0.65 + 0.25 * (et - ey) / (0.005 - ey)
    End Function

    ''' <summary>
    ''' Resistencia a cortante en tf: PhiVs·Vs·FactorVs + PhiVc·Vc, con Vc = 0.17·√fc·b·d
    ''' (C.11.2.1.1) y Vs = Av·fy·d/s (C.11.4.7.2) limitado a 0.66·√fc·b·d (C.11.4.7.9).
    ''' Av en cm², s en m; FactorVs es la parte de los estribos que toma cortante (el resto, torsión).
    ''' </summary>
    Public Function BeamShearResistance(b As Double, d As Double, fy As Double, fc As Double, Av As Double, s As Double, PhiVs As Double, PhiVc As Double, FactorVs As Double) As Double
        Dim Vc As Double = 0.17 * Math.Sqrt(fc) * b * d
        Dim Vs As Double = 0
        If s > 0 Then Vs = Av * 100 * fy * d / (s * 1000) * FactorVs
        Vs = Math.Min(Vs, 0.66 * Math.Sqrt(fc) * b * d)
        Return (PhiVs * Vs + PhiVc * Vc) / 10000
    End Function

    ''' <summary>
    ''' Factores de cortante del vano número Vano (1, 2, …) de la viga actual, de luz libre L (m),
    ''' ancho b y altura efectiva d (mm): {φ, factor de Vc}. φ es phi1TB, salvo en DMO y DES cuando la
    ''' resistencia nominal a cortante en los extremos es menor que el cortante que desarrolla la
    ''' resistencia nominal a flexión, (Mn izquierdo + Mn derecho)/L: entonces phi2TB (C.9.3.4 a).
    ''' El factor de Vc es φ, o 0.01 cuando en DES el cortante sísmico del vano es al menos la mitad
    ''' del cortante máximo de diseño (C.21.5.4.2, Vc = 0). Vanos de menos de 0.40 m no se revisan.
    ''' </summary>
    Public Function ShearPhiBeams(Vano As Integer, L As Double, b As Double, d As Double, fc As Double, fy As Double) As Double()
        Dim phi As Double = CDbl(My.Forms.Settings.phi1TB.Value)
        Dim FactorVc As Double = phi
        Dim Sismico As Boolean = My.Forms.Settings.CB_DMO.Checked Or My.Forms.Settings.CB_DES.Checked
        Dim Torsion() As Double = TorsionValue.Clone()
        Try
            If Sismico And L >= 0.4 Then
                GetBeamSpans()
                Dim Xi As Double = BeamSpans(Vano - 1, 1) + 0.05, Xf As Double = BeamSpans(Vano - 1, 1) + BeamSpans(Vano - 1, 2) - 0.05
                Dim Vp As Double = Math.Max(MnExtremoViga(Xi, True, b, d, fc, fy) + MnExtremoViga(Xf, False, b, d, fc, fy),
                                            MnExtremoViga(Xi, False, b, d, fc, fy) + MnExtremoViga(Xf, True, b, d, fc, fy)) / (L * 1000) / 10000
                Dim Vn As Double = Double.MaxValue
                For Each X In {Xi, Xf}
                    Dim Av() As Double = GetShearAs(X, False)
                    Vn = Math.Min(Vn, BeamShearResistance(b, d, fy, fc, Av(0), Av(1), 1, 1, 1))
                Next
                If Vn < Vp Then phi = CDbl(My.Forms.Settings.phi2TB.Value)
                FactorVc = phi
            End If
        Catch ex As Exception
            My.Forms.FormularioPpal.Consola.AppendText("No fue posible revisar el cortante por capacidad del vano " & Vano & vbNewLine)
        End Try
        ' GetShearAs deja en TorsionValue los datos de la abscisa consultada; el llamador usa los suyos.
        TorsionValue = Torsion
        Try
            If My.Forms.Settings.CB_DES.Checked And L >= 0.4 Then
                Dim Ve, Vu As Double
                With My.Forms.FormularioPpal
                    For j = (Vano - 1) * 11 To (Vano - 1) * 11 + 10
                        If j >= .SolicitacionesVigasDG_ENV.ColumnCount Then Exit For
                        Vu = Math.Max(Vu, Math.Abs(Val(.SolicitacionesVigasDG_ENV.Rows(3).Cells(j).Value)))
                        For k = 3 To 4
                            Dim fila As Integer = EQ_Select.SeismicSpecial_Viga(k) * 2 + 2
                            If fila < .SolicitacionesVigasDG.RowCount Then Ve = Math.Max(Ve, Math.Abs(Val(.SolicitacionesVigasDG.Rows(fila).Cells(j).Value)))
                        Next
                    Next
                End With
                If Vu > 0 And Ve >= 0.5 * Vu Then FactorVc = 0.01
            End If
        Catch ex As Exception
            My.Forms.FormularioPpal.Consola.AppendText("No fue posible revisar el cortante sísmico del vano " & Vano & vbNewLine)
        End Try
        Return New Double() {phi, FactorVc}
    End Function

    ''' <summary>Mn (N·mm) en X con la cara superior (Superior = True) o inferior a tracción y d dado.</summary>
    Private Function MnExtremoViga(X As Double, Superior As Boolean, b As Double, d As Double, fc As Double, fy As Double) As Double
        Dim Traccion() As Double = If(Superior, GetTopSteel(X), GetBottomSteel(X))
        Dim Compresion() As Double = If(Superior, GetBottomSteel(X), GetTopSteel(X))
        If Traccion(1) <= 0 Then Return 0
        Dim dc As Double = If(Double.IsNaN(Compresion(2)), 0, Compresion(2))
        Return BeamMnResistance(b, d, dc, fy, 200000, fc, Traccion(1), Compresion(1), 0.003)(0)
    End Function

    ''' <summary>
    ''' Geometría de torsión (C.11.5): {θ (°), ph/(1.7·Aoh²) (1/mm³), Aoh (mm²), ph (mm), Ao (mm²)},
    ''' medida al eje del estribo cerrado (recubrimiento de vigas más medio estribo).
    ''' </summary>
    Public Function BeamTorsionResistance_Alpha(b As Double, h As Double, Al As Double, At As Double, s As Double, fc As Double, fy As Double) As Double()
        Dim r As Double = (CDbl(My.Forms.Settings.RecubrimientoVigasTXT.Value) + ColumnsModule.SysVar(12) / 2) * 1000
        Dim x1 As Double = Math.Max(b - 2 * r, 0), y1 As Double = Math.Max(h - 2 * r, 0)
        Dim Aoh As Double = x1 * y1
        Dim ph As Double = 2 * (x1 + y1)
        Return New Double() {45, If(Aoh > 0, ph / (1.7 * Aoh ^ 2), 0), Aoh, ph, 0.85 * Aoh}
    End Function

    ''' <summary>
    ''' Resistencia de diseño a torsión φTn en tf·m (C.11.5.3.6 y C.11.5.3.7, θ = 45°): el menor de
    ''' 2·Ao·At·fy/s (estribo cerrado, At por rama en mm², s en mm) y 2·Ao·Al·fy/ph (longitudinal).
    ''' </summary>
    Public Function BeamTorsionResistance_1(b As Double, h As Double, Al As Double, At As Double, s As Double, fc As Double, fy As Double) As Double
        Dim g() As Double = BeamTorsionResistance_Alpha(b, h, Al, At, s, fc, fy)
        If s <= 0 Or g(3) <= 0 Then Return 0
        Dim Tn As Double = Math.Min(2 * g(4) * At * fy / s, 2 * g(4) * Al * fy / g(3))
        Return CDbl(My.Forms.Settings.phi1TB.Value) * Tn / 10000000
    End Function

    ''' <summary>
    ''' Área de acero a tracción (mm²) para el momento Mu (tf·m) con φ = 0.90 y bloque rectangular:
    ''' As = 0.85·fc·b·d/fy·(1 - √(1 - 2·Mu/(φ·0.85·fc·b·d²))). Devuelve 0 para Mu = 0 y el acero
    ''' balanceado reducido (ρ = 0.75·ρb) cuando la sección no alcanza.
    ''' </summary>
    Public Function AceroRequeridoViga(Mu As Double, b As Double, d As Double, fc As Double, fy As Double) As Double
        If Mu <= 0 Then Return 0
        Dim Rn As Double = Mu * 10000000 / (0.9 * b * d ^ 2)
        Dim q As Double = 1 - 2 * Rn / (0.85 * fc)
        If q < 0 Then Return 0.75 * 0.85 * Beta1Viga(fc) * fc / fy * 600 / (600 + fy) * b * d
        Return 0.85 * fc * b * d / fy * (1 - Math.Sqrt(q))
    End Function

#End Region

#Region "Acero colocado en una abscisa"

    ''' <summary>True si la barra de la fila i de RefuerzoColocadoDG cubre X (sin los ganchos).</summary>
    Private Function BarraCubreX(i As Integer, X As Double) As Boolean
        With FormularioPpal.RefuerzoColocadoDG.Rows(i)
            Dim Ganchos As Double = 0
            For Each c In {4, 5}
                If CStr(.Cells(c).Value) = "90" Then Ganchos += Settings.DG.Rows(.Cells(1).Value).Cells(5).Value
                If CStr(.Cells(c).Value) = "180" Then Ganchos += Settings.DG.Rows(.Cells(1).Value).Cells(7).Value
            Next
            Dim X0 As Double = .Cells(3).Value / IDUnitsConv(0)
            Return X >= X0 And X <= X0 + .Cells(2).Value / IDUnitsConv(8) - Ganchos
        End With
    End Function

    ''' <summary>{número de barras, As (mm²), distancia de la cara al centroide (mm)} de la cara dada.</summary>
    Private Function SteelAtFace(X As Double, Cara As String) As Double()
        Dim Res(2) As Double
        Dim Momento As Double
        For i = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
            With FormularioPpal.RefuerzoColocadoDG.Rows(i)
                If CStr(.Cells(6).Value) <> Cara Or Val(.Cells(9).Value) <> 0 Then Continue For
                If Not BarraCubreX(i, X) Then Continue For
                Dim A As Double = Settings.DG.Rows(.Cells(1).Value).Cells(2).Value * .Cells(0).Value * 100
                Dim db As Double = Math.Sqrt(4 * Settings.DG.Rows(.Cells(1).Value).Cells(2).Value / Math.PI) / 100
                Dim y As Double = (CDbl(Settings.RecubrimientoVigasTXT.Value) + ColumnsModule.SysVar(12) + db / 2 + (Val(.Cells(8).Value) - 1) * ColumnsModule.SysVar(13)) * 1000
                Res(0) += .Cells(0).Value
                Res(1) += A
                Momento += A * y
            End With
        Next
        ' Sin barras la profundidad queda 0/0 = NaN; los llamadores la reemplazan.
        Res(2) = Momento / Res(1)
        Return Res
    End Function

    Public Function GetBottomSteel(X As Double) As Double()
        Return SteelAtFace(X, "Inferior")
    End Function

    Public Function GetTopSteel(X As Double) As Double()
        Return SteelAtFace(X, "Superior")
    End Function

    ''' <summary>Área (mm²) del refuerzo longitudinal de torsión (columna 9 ≠ 0) que cubre X.</summary>
    Public Function GetTorsionSteel(X As Double) As Double
        Dim Al As Double
        For i = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
            With FormularioPpal.RefuerzoColocadoDG.Rows(i)
                If Val(.Cells(9).Value) <> 0 AndAlso BarraCubreX(i, X) Then Al += Settings.DG.Rows(.Cells(1).Value).Cells(2).Value * .Cells(0).Value * 100
            End With
        Next
        Return Al
    End Function

#End Region

End Module
