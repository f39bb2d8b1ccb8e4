Imports System.Reflection
Imports System.Windows.Forms
Imports draraTro

''' <summary>
''' Sección I_DIAG: superficie P-M de una sección rectangular y configuración guardada y leída.
''' Unidades internas del programa: MPa·100·m² (≈ tonf) y m.
''' </summary>
Public Class InteractionDiagramTests

    Private Shared Sub Preparar()
        Dim Temp = Path.Combine(Path.GetTempPath(), "draraTroID")
        Directory.CreateDirectory(Temp)
        File.WriteAllText(Path.Combine(Temp, "LANG.txt"), "ES")
        ColumnsModule.SysVar(10) = Temp & Path.DirectorySeparatorChar
        For i = 0 To 10
            Interaction_diagram_code.IDUnitsConv(i) = 1
            Interaction_diagram_code.IDUnits(i) = "m"
        Next
    End Sub

    ''' <summary>
    ''' I_DIAG abierta con una sección rectangular B x H (m), f'c 28, fy 420, Es 200 000, los
    ''' factores por defecto de Strain, y 4 barras de 5.07 cm² a 0.05 m de los bordes.
    ''' </summary>
    Private Shared Function Seccion(B As Double, H As Double) As I_DIAG
        Preparar()
        Dim F = draraTro.My.MyProject.Forms
        F.Accesovb.UserAcces1 = 1
        F.I_DIAG.Show()
        ColumnsModule.infodiagrama(9) = B
        ColumnsModule.infodiagrama(10) = H
        F.SeccionesPredeterminadas.Rectangular_section_Click(Nothing, Nothing)
        Interaction_diagram_code.FC = 28 : Interaction_diagram_code.Fy = 420 : Interaction_diagram_code.E = 200000
        Interaction_diagram_code.B1 = 0.85
        F.Strain.DefaultVal_Click(Nothing, EventArgs.Empty)
        Dim Valores() As Object = {Nothing, 28, 0.85, 24870, 0.002, 0.005, 420, 550, 200000, 0.015, 0.1, 0.15, False, 490, 540, 200000, 0.025}
        For i = 1 To 16
            Interaction_diagram_code.Mander(i) = Valores(i)
        Next
        F.I_DIAG.RDataGrid.Rows.Clear()
        For Each xy In {({0.05, 0.05}), ({B - 0.05, 0.05}), ({0.05, H - 0.05}), ({B - 0.05, H - 0.05})}
            F.I_DIAG.RDataGrid.Rows.Add(xy(0), xy(1), 5.07)
        Next
        F.PuntosDiagrama.Points3DDG.Rows.Clear()
        Return F.I_DIAG
    End Function

    'Muestra la ventana y atiende los eventos hasta que su Shown la haya cargado
    Private Shared Sub Mostrar(Ventana As Form, Cargada As Func(Of Boolean))
        Ventana.Show()
        For i = 1 To 200
            Application.DoEvents()
            If Cargada() Then Exit Sub
            Threading.Thread.Sleep(10)
        Next
    End Sub

    'Momento de la curva (x momento, y carga axial) a la carga P, interpolado entre puntos vecinos
    Private Shared Function MomentoEnP(Curva As DataVisualization.Charting.Series, P As Double) As Double
        For i = 1 To Curva.Points.Count - 1
            Dim p0 = Curva.Points(i - 1), p1 = Curva.Points(i)
            If p0.YValues(0) <= P And p1.YValues(0) >= P And p1.YValues(0) > p0.YValues(0) Then
                Return p0.XValue + (p1.XValue - p0.XValue) * (P - p0.YValues(0)) / (p1.YValues(0) - p0.YValues(0))
            End If
        Next
        Return Double.NaN
    End Function

    ''' <summary>
    ''' 0.40 x 0.40 m, f'c 28 MPa, fy 420 MPa, 4 barras de 5.07 cm² a 0.05 m de los bordes.
    ''' Po = 0.85·2800·(0.16 − 0.002028) + 42000·0.002028 = 461.149. Balanceado (εcu 0.003, εy
    ''' 0.0021): c = 0.35·0.003/0.0051 = 0.2059, a = 0.175; Cc = 166.60, Cs = 0.001014·(42000 −
    ''' 2380) = 40.17, T = 42.59 → Pb = 164.19; Mb = 166.60·0.1125 + 40.17·0.15 + 42.59·0.15 = 31.16.
    ''' </summary>
    <Fact>
    Public Sub DiagramaRectangular_CompresionPuraYPuntoBalanceado()
        Preparar()
        Dim F = draraTro.My.MyProject.Forms
        F.Accesovb.UserAcces1 = 1
        F.I_DIAG.Show()
        Try
            ColumnsModule.infodiagrama(9) = 0.4
            ColumnsModule.infodiagrama(10) = 0.4
            F.SeccionesPredeterminadas.Rectangular_section_Click(Nothing, Nothing)
            Interaction_diagram_code.FC = 28 : Interaction_diagram_code.Fy = 420 : Interaction_diagram_code.E = 200000
            Interaction_diagram_code.B1 = 0.85 : Interaction_diagram_code.FcRed = 0.85 : Interaction_diagram_code.Ec = 0.003
            Interaction_diagram_code.FcExcentricity = 0.8
            Interaction_diagram_code.phi1 = 0.65 : Interaction_diagram_code.phi2 = 0.9
            Interaction_diagram_code.E1 = 0.002 : Interaction_diagram_code.E2 = 0.005
            F.I_DIAG.RDataGrid.Rows.Clear()
            F.I_DIAG.RDataGrid.Rows.Add(0.05, 0.05, 5.07)
            F.I_DIAG.RDataGrid.Rows.Add(0.35, 0.05, 5.07)
            F.I_DIAG.RDataGrid.Rows.Add(0.05, 0.35, 5.07)
            F.I_DIAG.RDataGrid.Rows.Add(0.35, 0.35, 5.07)
            F.I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)

            Assert.Equal(461.149, Interaction_diagram_code.Pmax, 2)

            Interaction_diagram_code.AngleCut(0, "nophi")
            Dim M_P = Interaction_diagram_code.M_P
            Dim Pb As Double = 164.19, Mb As Double = Double.NaN
            Dim Anterior As Integer = 0
            For i = 1 To M_P.GetUpperBound(0)
                If M_P(i, 0) = 0 And M_P(i, 1) = 0 Then Continue For
                If M_P(Anterior, 1) <= Pb And M_P(i, 1) >= Pb Then
                    Mb = M_P(Anterior, 0) + (M_P(i, 0) - M_P(Anterior, 0)) * (Pb - M_P(Anterior, 1)) / (M_P(i, 1) - M_P(Anterior, 1))
                    Exit For
                End If
                Anterior = i
            Next
            Assert.InRange(Mb, 31.16 * 0.97, 31.16 * 1.03)
        Finally
            F.I_DIAG.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lo que escribe GuardarConfiguracion vuelve con LoadSettings: un valor de la pestaña de diseño,
    ''' los factores de reducción del diagrama y la tabla de barras.
    ''' </summary>
    <Fact>
    Public Sub Configuracion_GuardadaSeLeeIgual()
        Preparar()
        Dim S = draraTro.My.MyProject.Forms.Settings
        S.DefaultBarDG("3")
        S.FyTB.Value = 500
        Interaction_diagram_code.phi1 = 0.7
        Dim Archivo = Path.Combine(Path.GetTempPath(), "draraTroID", "SETTINGS.txt")
        S.GuardarConfiguracion(Archivo)

        S.DefaultBarDG("1")
        S.FyTB.Value = 420
        Interaction_diagram_code.phi1 = 0.65
        S.LoadSettings(File.ReadAllLines(Archivo))
        Try
            Assert.Equal(500D, S.FyTB.Value)
            Assert.Equal(0.7, Interaction_diagram_code.phi1)
            Assert.Equal("1/4""", CStr(S.DG.Rows(0).Cells(1).Value))
        Finally
            S.DefaultBarDG("1")
            S.FyTB.Value = 420
            Interaction_diagram_code.phi1 = 0.65
        End Try
    End Sub
    ''' <summary>
    ''' Corte a 90° escrito en la casilla del ángulo, curva sin ɸ: 0.30 (x) x 0.50 (y) m, el eje
    ''' neutro paralelo a Y y la profundidad 0.30. Balanceado: d = 0.25, c = 0.1471, a = 0.125;
    ''' Cc = 0.85·2800·0.125·0.50 = 148.75, εs' = 0.00198 → Cs = 0.001014·39 600 = 40.15 (menos
    ''' 0.001014·2800 = 2.84 de concreto desplazado), T = 42.59 → Pb = 143.48; Mb = 148.75·0.0875 +
    ''' 40.15·0.10 + 42.59·0.10 = 21.29. A 0° (profundidad 0.50) el mismo P da mucho más momento.
    ''' </summary>
    <Fact>
    Public Sub CorteAngular_EjeDebil()
        Dim D = Seccion(0.3, 0.5)
        Try
            D.FullDiagram_Click(Nothing, EventArgs.Empty)
            D.NoPhiRB.Checked = True
            D.Angle_val2.Text = "90"
            Assert.Equal(90.0, Interaction_diagram_code.ActualAngle)
            Dim M90 = MomentoEnP(D.Chart1.Series("Cut"), 143.48)
            Assert.InRange(M90, 21.29 * 0.97, 21.29 * 1.03)
            D.Angle_val2.Text = "0"
            Assert.True(MomentoEnP(D.Chart1.Series("Cut"), 143.48) > 1.4 * M90)
        Finally
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Solicitación aplicada con el botón de la vista 3D (PuntosDiagrama) tras el diagrama, y la
    ''' ventana de resultados; 0.40 x 0.40 (Po = 461.149), P = 200 sin momento: D/C = 200/(0.65·0.8·
    ''' 461.149) = 0.83; esfuerzo P/A = 200/0.16 = 1250 tf/m² = 12.5 MPa, 12.5/28 = 0.45; Vc = 0.17·
    ''' (1 + 12.5/14)·√28·0.40·0.8·0.40 = 0.2179 MN = 21.79 tf.
    ''' </summary>
    <Fact>
    Public Sub Solicitaciones_RelacionDCYResultados()
        Dim D = Seccion(0.4, 0.4)
        Dim F = draraTro.My.MyProject.Forms
        Try
            D.FullDiagram_Click(Nothing, EventArgs.Empty)
            F.PuntosDiagrama.Show()
            F.PuntosDiagrama.Points3DDG.Rows.Add(0, 0, 200, 0, 0)
            F.PuntosDiagrama.AplicarPtos3D.PerformClick()
            Assert.Equal(0.83, Interaction_diagram_code.DCglobal, 2)
            Assert.StartsWith("0.83", D.DCLB.Text)

            F.RESULTS_ID.RESULTS_ID_Shown(Nothing, EventArgs.Empty)
            Dim Fila = F.RESULTS_ID.ResultsDG.Rows(0).Cells
            Assert.Equal(0.83, CDbl(Fila(2).Value), 2)
            Assert.Equal(12.5, CDbl(Fila(3).Value), 2)
            Assert.Equal(0.45, CDbl(Fila(4).Value), 2)
            Assert.Equal(21.79, CDbl(Fila(0).Value), 2)
        Finally
            F.PuntosDiagrama.Points3DDG.Rows.Clear()
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Un momento sobre un semieje negativo (la otra componente 0) se compara con el corte de su
    ''' ángulo, 180° o 270°: sin optimizar secciones (diagrama de los cuatro cuadrantes) y con una
    ''' quinta barra en la esquina (0.05, 0.05), su D/C es el de la carga casi igual que ya cae
    ''' dentro del cuadrante.
    ''' </summary>
    <Fact>
    Public Sub Solicitacion_EnSemiejeNegativo_UsaElCorteDeSuAngulo()
        Dim D = Seccion(0.4, 0.4)
        Dim F = draraTro.My.MyProject.Forms
        F.Settings.OptimizarSecciones.Checked = False
        Try
            D.RDataGrid.Rows.Add(0.05, 0.05, 5.07)
            D.FullDiagram_Click(Nothing, EventArgs.Empty)
            F.PuntosDiagrama.Show()
            For Each M In {({-20.0, 0.0}), ({-20.0, -0.01}), ({0.0, -20.0}), ({0.01, -20.0})}
                F.PuntosDiagrama.Points3DDG.Rows.Add(M(0), M(1), 100, 0, 0)
            Next
            F.PuntosDiagrama.AplicarPtos3D.PerformClick()
            Dim DC = Interaction_diagram_code.D_C
            Assert.Equal(CDbl(DC(1)), CDbl(DC(0)), 2)
            Assert.Equal(CDbl(DC(3)), CDbl(DC(2)), 2)
        Finally
            F.Settings.OptimizarSecciones.Checked = True
            F.PuntosDiagrama.Points3DDG.Rows.Clear()
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Botón Diseñar con P = 245 sin momento en 0.40 x 0.40 y 4 barras: la cuantía mínima (1 %,
    ''' 16 cm²) descarta hasta la #7; con la #8 ɸPn,max = 0.52·461.15 = 239.8 (D/C 1.02) no
    ''' alcanza, con la #9 (6.41 cm²) 0.52·(2380·0.157436 + 42000·0.002564) = 250.8 → D/C 0.98.
    ''' </summary>
    <Fact>
    Public Sub Diseno_EligeLaBarraQueCumple()
        Dim D = Seccion(0.4, 0.4)
        Dim F = draraTro.My.MyProject.Forms
        F.Settings.DefaultBarDG("1")
        Try
            F.PuntosDiagrama.Points3DDG.Rows.Add(0, 0, 245, 0, 0)
            D.DesignButton.PerformClick()
            Assert.Equal(6.41, CDbl(D.RDataGrid.Rows(0).Cells(2).Value))
            Assert.Equal(6.41, CDbl(D.RDataGrid.Rows(3).Cells(2).Value))
            Assert.Equal(0.98, Interaction_diagram_code.DCglobal, 2)
        Finally
            F.PuntosDiagrama.Points3DDG.Rows.Clear()
            D.Close()
        End Try
    End Sub
    ''' <summary>Materiales de la barra: el cuadro rápido fija f'c y β1 (35 MPa → 0.85 − 0.05 = 0.80).</summary>
    <Fact>
    Public Sub MaterialesRapidos_FcYBeta1()
        Dim D = Seccion(0.4, 0.4)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim Q = draraTro.My.MyProject.Forms.DIMateriales_Qck
                                   If Not Q.Visible Then Exit Sub
                                   t.Stop()
                                   Q.T1.Value = 35D
                                   Q.Aceptar.PerformClick()
                                   If Q.Visible Then Q.Close()
                               End Sub
            t.Start()
            D.Materials.PerformClick()
        End Using
        Assert.Equal(35.0, Interaction_diagram_code.FC)
        Assert.Equal(0.8, Interaction_diagram_code.B1, 6)
        D.Close()
    End Sub

    ''' <summary>
    ''' Materiales (Mander), zona guardada con el botón de la ventana, f'c 28 y fy 420. Rectangular
    ''' 0.30 x 0.30, s = 0.10, 2 ramas + 1 gancho de 0.71 cm² por lado, ρ 1.5 %: ρx = ρy = 2.13/300
    ''' = 0.0071; ke = (0.09 − 8·0.132²/6)·(1 − 0.1/0.6)²/0.09/0.985 = 0.523; fl = 0.523·0.0071·420
    ''' = 1.56 MPa, fl/f'c = 0.056; confinamiento igual en ambas direcciones, así que f'cc/f'c =
    ''' −1.254 + 2.254·√(1 + 7.94·0.056) − 2·0.056 = 1.34 → f'cc ≈ 37.6. Circular de 0.40 con aros
    ''' de 0.71 a 0.10, ρ 1 %: ρs = 4·0.71/(40·10) = 0.0071, ke = (1 − 0.1/0.8)²/0.99 = 0.7734, fl =
    ''' 0.5·0.7734·0.0071·420 = 1.153, f'cc = 28·(−1.254 + 2.254·√1.32697 − 2·0.04118) = 35.28.
    ''' </summary>
    <Fact>
    Public Sub Materiales_ConcretoConfinadoDeMander()
        Dim D = Seccion(0.4, 0.4)
        Dim M = draraTro.My.MyProject.Forms.DIMateriales
        Try
            Mostrar(M, Function() M.ZonasConfinadasCB.Items.Count > 0)
            M.Rectangular.Checked = True
            M.BaseE.Value = 0.3D : M.AlturaE.Value = 0.3D : M.Sv.Value = 0.1D
            M.GX.Value = 1 : M.GY.Value = 1 : M.AreaE.Value = 0.71D : M.AreaG.Value = 0.71D : M.Cuantia.Value = 0.015D
            M.GuardarZ_Click(Nothing, EventArgs.Empty)
            Dim Rect = Split(CStr(Interaction_diagram_code.ZonasConfinadas(0, 9)), ",")
            Assert.InRange(CDbl(Rect(0)), 37.6 * 0.98, 37.6 * 1.02)

            M.AñadirZC.PerformClick()
            M.Circular.Checked = True
            M.BaseE.Value = 0.4D : M.Sv.Value = 0.1D : M.AreaE.Value = 0.71D : M.GX.Value = 0 : M.Cuantia.Value = 0.01D
            M.GuardarZ_Click(Nothing, EventArgs.Empty)
            Dim Circ = Split(CStr(Interaction_diagram_code.ZonasConfinadas(1, 9)), ",")
            Assert.Equal(35.28, CDbl(Circ(0)), 2)

            M.T1.Value = 35D
            Try
                Interaction_diagram_code.CambiosDI()
            Catch ex As Exception
                End Try
            M.Aceptar_Click(Nothing, EventArgs.Empty)
            Assert.Equal(35.0, Interaction_diagram_code.FC)
            Assert.Equal(0.8, Interaction_diagram_code.B1, 6)
        Finally
            M.Close()
            D.Close()
        End Try
    End Sub

    ''' <summary>Zona agregada con las longitudes en cm (IDUnitsConv(9) = 100): muestra 30 x 50 cm, s = 15 cm.</summary>
    <Fact>
    Public Sub Materiales_ZonaAgregadaEnOtrasUnidades()
        Dim D = Seccion(0.4, 0.4)
        Dim M = draraTro.My.MyProject.Forms.DIMateriales
        Try
            Mostrar(M, Function() M.ZonasConfinadasCB.Items.Count > 0)
            Interaction_diagram_code.IDUnitsConv(9) = 100
            M.AñadirZC.PerformClick()
            Assert.Equal({30D, 50D, 15D}, {M.BaseE.Value, M.AlturaE.Value, M.Sv.Value})
        Finally
            Interaction_diagram_code.IDUnitsConv(9) = 1
            M.Close()
            D.Close()
        End Try
    End Sub

    ''' <summary>Unidades de la ventana: áreas en mm² (quinta del cuadro); las barras de 5.07 cm² se muestran como 507.</summary>
    <Fact>
    Public Sub Unidades_AreasEnMilimetrosCuadrados()
        Dim D = Seccion(0.4, 0.4)
        Dim U = draraTro.My.MyProject.Forms.UNITS
        Try
            Using t As New Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       If Not U.Visible Then Exit Sub
                                       t.Stop()
                                       U.AreaCB_1.SelectedIndex = 4
                                       U.Aceptar.PerformClick()
                                   End Sub
                t.Start()
                Clic(D, "UnitsLB_Click")
            End Using
            Assert.Equal(507.0, CDbl(D.RDataGrid.Rows(0).Cells(2).Value), 6)
        Finally
            Interaction_diagram_code.IDUnitsConv(1) = 1
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Agrega (AgregarZC) la zona confinada del núcleo de 0.30 x 0.30 centrado en (0.2, 0.2) a la
    ''' sección D y calcula su momento-curvatura (M_PHI) con fibras de TamFibra y ɸ último 0.001.
    ''' </summary>
    Private Shared Sub ZonaCentralYMomentoCurvatura(D As I_DIAG, TamFibra As String)
        Dim F = draraTro.My.MyProject.Forms
        Dim Z = Interaction_diagram_code.ZonasConfinadas
        Z(0, 1) = True : Z(0, 2) = 0.3 : Z(0, 3) = 0.3 : Z(0, 4) = 0.1 : Z(0, 9) = "37.6,0.026,0.0054,1.385"
        Mostrar(F.AgregarZC, Function() F.AgregarZC.ZonasConfCB.Items.Count > 0)
        F.AgregarZC.XTB.Text = "0.2" : F.AgregarZC.YTB.Text = "0.2"
        F.AgregarZC.Agregar.PerformClick()
        D.MomentCurvature.PerformClick()
        F.M_PHI.TamFibra.Text = TamFibra
        F.M_PHI.Condicion1RB.Checked = True
        F.M_PHI.Condicion1TB.Text = "0.001"
        Mensajes(Sub() F.M_PHI.Calcular.PerformClick())
    End Sub

    ''' <summary>
    ''' Zona confinada agregada (AgregarZC) y momento-curvatura (M_PHI) de 0.40 x 0.40 con P = 10 y
    ''' ángulo 0. El núcleo de 0.30 x 0.30 centrado (0.05 a 0.35) queda confinado y el borde no.
    ''' En el primer paso (ɸ = 0.00005 1/m) la sección sigue elástica: M = ɸ·(Ec·Ig + Es·ΣAs·y²) =
    ''' 0.00005·(2 487 000·0.4⁴/12 + 20 000 000·4·0.000507·0.15²) = 0.00005·6218.2 = 0.311.
    ''' </summary>
    <Fact>
    Public Sub MomentoCurvatura_ConZonaConfinadaAgregada()
        Dim D = Seccion(0.4, 0.4)
        Dim F = draraTro.My.MyProject.Forms
        Dim Z = Interaction_diagram_code.ZonasConfinadas
        Try
            ZonaCentralYMomentoCurvatura(D, "0.02")

            Dim Fibras = Interaction_diagram_code.Fibras
            Dim Zonas As New Dictionary(Of String, Object)
            For i = 0 To UBound(Fibras, 1)
                Zonas(Math.Round(CDbl(Fibras(i, 1)), 2) & ";" & Math.Round(CDbl(Fibras(i, 2)), 2)) = Fibras(i, 4)
            Next
            Assert.Equal(Z(0, 0), Zonas("0.33;0.19"))
            Assert.Null(Zonas("0.39;0.19"))
            Assert.Null(Zonas("0.01;0.01"))

            Dim Primero = F.M_PHI.Grafica.Series("MPHI").Points(0)
            Assert.Equal(0.00005, Primero.XValue, 6)
            Assert.InRange(Primero.YValues(0), 0.311 * 0.97, 0.311 * 1.03)
        Finally
            F.M_PHI.Close()
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Con fibras de 0.04 la fila de centros y = 0.02 (de 0 a 0.04) queda bajo la zona confinada
    ''' (0.05 a 0.35): repintar la sección no la vuelve confinada.
    ''' </summary>
    <Fact>
    Public Sub MomentoCurvatura_RepintarNoConfinaLaFilaBajoLaZona()
        Dim D = Seccion(0.4, 0.4)
        Dim F = draraTro.My.MyProject.Forms
        Try
            ZonaCentralYMomentoCurvatura(D, "0.04")

            D.Cpanel.Refresh()
            Dim Fibras = Interaction_diagram_code.Fibras
            For i = 0 To UBound(Fibras, 1)
                If Math.Round(CDbl(Fibras(i, 2)), 2) = 0.02 Then Assert.Null(Fibras(i, 4))
            Next
        Finally
            F.M_PHI.Close()
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Cerrar el diseñador y abrirlo de nuevo conserva la sección de 0.40 x 0.60, que se dibuja
    ''' otra vez con sus lados y con b y h de la sección.
    ''' </summary>
    <Fact>
    Public Sub DisenadorReabierto_DibujaLaSeccionQueConserva()
        Dim D = Seccion(0.4, 0.6)
        Dim F = draraTro.My.MyProject.Forms
        D.Close()
        Try
            F.I_DIAG.Show()
            F.I_DIAG.Cpanel.Refresh()
            Assert.Equal(UBound(Interaction_diagram_code.SidesInfo), UBound(F.I_DIAG.PickPointEdges))
            Assert.Equal(0.6, Interaction_diagram_code.h, 6)
        Finally
            F.I_DIAG.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sección irregular por coordenadas (CoordenadasDI) y su edición (EditarCoordenadasDI): la L de
    ''' 0.60 x 0.60 con alas de 0.20 tiene A = 0.12 + 0.08 = 0.20 m² y centroide (0.12·0.3 +
    ''' 0.08·0.1)/0.20 = 0.22 en x e y; alargando el ala inferior a 0.80, A = 0.24, b = 0.80 y
    ''' x̄ = (0.16·0.4 + 0.08·0.1)/0.24 = 0.30.
    ''' </summary>
    <Fact>
    Public Sub SeccionIrregular_CoordenadasYEdicion()
        Dim D = Seccion(0.4, 0.4)
        Dim F = draraTro.My.MyProject.Forms
        Try
            Mostrar(F.CoordenadasDI, Function() F.CoordenadasDI.CoordenadasDG.RowCount = 3)
            For i = 1 To 3
                F.CoordenadasDI.AddP.PerformClick()
            Next
            Dim L = {({0.0, 0.0}), ({0.6, 0.0}), ({0.6, 0.2}), ({0.2, 0.2}), ({0.2, 0.6}), ({0.0, 0.6})}
            For i = 0 To 5
                F.CoordenadasDI.CoordenadasDG.Rows(i).Cells(1).Value = L(i)(0)
                F.CoordenadasDI.CoordenadasDG.Rows(i).Cells(2).Value = L(i)(1)
            Next
            F.CoordenadasDI.Aceptar_Click(Nothing, EventArgs.Empty)
            Assert.Equal("Free", Interaction_diagram_code.SectionType)
            Assert.Equal(0.2, Interaction_diagram_code.Atotal, 6)
            Assert.Equal(0.22, Interaction_diagram_code.Xcentroid, 6)
            Assert.Equal(0.22, Interaction_diagram_code.Ycentroid, 6)

            Dim Ed = F.EditarCoordenadasDI
            Mostrar(Ed, Function() Ed.CoordenadasDG.RowCount = 6 AndAlso Ed.CoordenadasDG.Rows(1).Cells(1).Value IsNot Nothing)
            Ed.CoordenadasDG.Rows(1).Cells(1).Value = 0.8
            Ed.CoordenadasDG.Rows(2).Cells(1).Value = 0.8
            Ed.Aceptar_Click(Nothing, EventArgs.Empty)
            Assert.Equal(0.24, Interaction_diagram_code.Atotal, 6)
            Assert.Equal(0.3, Interaction_diagram_code.Xcentroid, 6)
            Assert.Equal(0.8, Interaction_diagram_code.b, 6)
        Finally
            F.EditarCoordenadasDI.Close()
            D.Close()
        End Try
    End Sub

    'Clic izquierdo sobre el centro de la barra i tal como se dibujó en Cpanel
    Private Shared Sub ClicEnBarra(D As I_DIAG, i As Integer)
        Dim r = Interaction_diagram_code.Bar(i).GetBounds()
        Dim Clic = GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Clic.Invoke(D.Cpanel, {New MouseEventArgs(MouseButtons.Left, 1, CInt(r.X + r.Width / 2), CInt(r.Y + r.Height / 2), 0)})
    End Sub

    ''' <summary>
    ''' Barra elegida en el dibujo (un clic la selecciona, el segundo abre ModifyDeleteBar): la
    ''' segunda barra (0.35, 0.05) pasa a x = 0.30 con 2.84 cm², y luego se borra la primera.
    ''' </summary>
    <Fact>
    Public Sub BarraDelDibujo_ModificarYBorrar()
        Dim D = Seccion(0.4, 0.4)
        Dim M = draraTro.My.MyProject.Forms.ModifyDeleteBar
        Dim Boton As Button = M.ApplyBar
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal And f IsNot M Then f.Close() : Exit Sub
                                   Next
                                   If Not M.Visible Then Exit Sub
                                   M.Xbartxtbox.Text = "0.30" : M.BarDiametertextbox.Text = "2.84"
                                   Boton.PerformClick()
                                   If M.Visible Then M.Close()
                               End Sub
            t.Start()
            Try
                D.Update_R_Click(Nothing, EventArgs.Empty)
                Mostrar(D, Function() Interaction_diagram_code.Bar(2) IsNot Nothing)
                ClicEnBarra(D, 2) : ClicEnBarra(D, 2)
                Assert.Equal(0.3, CDbl(D.RDataGrid.Rows(1).Cells(0).Value), 6)
                Assert.Equal(0.05, CDbl(D.RDataGrid.Rows(1).Cells(1).Value), 6)
                Assert.Equal(2.84, CDbl(D.RDataGrid.Rows(1).Cells(2).Value), 6)
                Assert.Equal(0.3, CDbl(Split(Interaction_diagram_code.Rbar(2), ";")(0)), 6)

                Boton = M.DeleteBar
                D.Cpanel.Refresh()
                ClicEnBarra(D, 1) : ClicEnBarra(D, 1)
                Assert.Equal(3, D.RDataGrid.RowCount)
                Assert.Equal(0.3, CDbl(D.RDataGrid.Rows(0).Cells(0).Value), 6)
                Assert.Equal(3, UBound(Interaction_diagram_code.Rbar))
            Finally
                D.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Menú Circular con radio 0.25 (polígono de 36 lados: A = 18·0.25²·sen 10° = 0.195352,
    ''' centro 0.25, 0.25), guardada con el botón Guardar y abierta de nuevo sobre otra sección.
    ''' </summary>
    <Fact>
    Public Sub SeccionCircular_GuardarYAbrir()
        Dim D = Seccion(0.4, 0.4)
        Dim Archivo = Path.Combine(Path.GetTempPath(), "draraTroID", "circular.sec")
        File.Delete(Archivo)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).OrderBy(Function(g) g.GetType().Name <> "MessageBoxForm")
                                       If f.GetType().Name = "DialogForm" AndAlso f.Visible Then
                                           ElegirArchivo(f, Archivo)
                                           Exit For
                                       ElseIf f.Modal AndAlso f.AcceptButton IsNot Nothing AndAlso f.Controls.OfType(Of TextBox).Any() Then
                                           f.Controls.OfType(Of TextBox).First().Text = "0.25"
                                           f.AcceptButton.PerformClick()
                                           Exit For
                                       ElseIf f.Modal Then
                                           f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            Try
                D.CircularToolStripMenuItem.PerformClick()
                Assert.Equal("Circular", Interaction_diagram_code.SectionType)
                Assert.Equal(0.195352, Interaction_diagram_code.Atotal, 5)
                Assert.Equal(0.25, Interaction_diagram_code.Xcentroid, 6)
                D.Update_R_Click(Nothing, EventArgs.Empty)
                D.Save.PerformClick()

                draraTro.My.MyProject.Forms.SeccionesPredeterminadas.Rectangular_section_Click(Nothing, Nothing)
                D.RDataGrid.Rows.Clear()
                D.AbrirSeccion(Archivo)
                Assert.Equal("Circular", Interaction_diagram_code.SectionType)
                Assert.Equal(0.195352, Interaction_diagram_code.Atotal, 5)
                Assert.Equal(4, D.RDataGrid.RowCount)
                Assert.Equal(5.07, CDbl(D.RDataGrid.Rows(3).Cells(2).Value), 6)
            Finally
                D.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Librería de barras (botón de la configuración), barras métricas: la tabla pasa a 6M … 50M,
    ''' Aplicar llena las listas de la ventana principal y guarda el archivo que se lee al iniciar.
    ''' </summary>
    <Fact>
    Public Sub LibreriaBarras_MetricasAplicadasYGuardadas()
        Preparar()
        Dim F = draraTro.My.MyProject.Forms
        Dim S = F.Settings
        Dim Archivo = draraTro.Settings.ArchivoConfiguracion
        Dim Previo As String() = If(File.Exists(Archivo), File.ReadAllLines(Archivo), Nothing)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   If F.LibreriaBarras.Visible Then F.LibreriaBarras.Metrico.PerformClick()
                                   If F.LibreriaBarras.Visible Then F.LibreriaBarras.Close()
                               End Sub
            t.Start()
            Try
                S.Show()
                S.Libreria.PerformClick()
                Assert.Equal(15, S.DG.RowCount)
                Assert.Equal("50M", CStr(S.DG.Rows(14).Cells(1).Value))
                Assert.Equal("50M", CStr(DirectCast(F.FormularioPpal.BarraUD, DomainUpDown).Items(14)))
                S.DefaultBarDG("1")
                S.LoadSettings(File.ReadAllLines(Archivo))
                Assert.Equal("6M", CStr(S.DG.Rows(0).Cells(1).Value))
            Finally
                If Previo Is Nothing Then File.Delete(Archivo) Else File.WriteAllLines(Archivo, Previo)
                S.DefaultBarDG("1")
                S.AddBarsToUD()
                S.Hide()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Dos diagramas seguidos de la misma sección: el orden por ángulo de AngleCut no toca β1
    ''' (0.85), y la curva a P = 150 sale igual.
    ''' </summary>
    <Fact>
    Public Sub DosDiagramas_MismoBeta1YMismaCurva()
        Dim D = Seccion(0.4, 0.5)
        Try
            D.FullDiagram_Click(Nothing, EventArgs.Empty)
            Dim M1 = MomentoEnP(D.Chart1.Series("Cut"), 150)
            D.FullDiagram_Click(Nothing, EventArgs.Empty)
            Assert.Equal(0.85, Interaction_diagram_code.B1)
            Assert.Equal(M1, MomentoEnP(D.Chart1.Series("Cut"), 150), 6)
        Finally
            D.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Los comandos de barras se habilitan al elegir una barra: Copiar refuerzo del menú contextual
    ''' con dx 0.1 añade la quinta barra, Cambiar área (en su pestaña) la pasa a 5.07 cm²;
    ''' Eliminar refuerzo quita la elegida y los deshabilita.
    ''' </summary>
    <Fact>
    Public Sub BarraElegida_CopiarCambiarYEliminarDelMenuContextual()
        Dim D = Seccion(0.4, 0.4)
        Dim C = draraTro.My.MyProject.Forms.CopyMoveMirror
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   If Not C.Visible Then Exit Sub
                                   If C.Type.Visible And Not C.TabPage1.Visible Then C.Tipologia.Text = "5.07" Else C.DxCopy.Value = 0.1D : C.NumeroCopias.Value = 1
                                   C.Aceptar.PerformClick()
                               End Sub
            t.Start()
            Try
                D.Update_R_Click(Nothing, EventArgs.Empty)
                Mostrar(D, Function() Interaction_diagram_code.Bar(1) IsNot Nothing)
                ClicEnBarra(D, 1)
                D.CopiarRefuerzoToolStripMenuItem.PerformClick()
                Assert.Equal(5, D.RDataGrid.RowCount)
                Assert.Equal(0.15, CDbl(D.RDataGrid.Rows(4).Cells(0).Value), 6)
                D.CambiarDeBarraToolStripMenuItem.PerformClick()
                Assert.Equal(5.07, CDbl(D.RDataGrid.Rows(0).Cells(2).Value), 6)
                D.EliminarRefuerzoToolStripMenuItem.PerformClick()
                Assert.Equal(4, D.RDataGrid.RowCount)
                Assert.False(D.CopyBar.Enabled)
            Finally
                D.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Sección abierta con f'c 35 y su zona 1 guardada solo con el nombre: el cuadro completo de
    ''' materiales muestra f'c 35.
    ''' </summary>
    <Fact>
    Public Sub SeccionAbierta_MaterialesMuestranSuFc()
        Dim D = Seccion(0.4, 0.4)
        Dim M = draraTro.My.MyProject.Forms.DIMateriales
        Dim Archivo = Path.Combine(Path.GetTempPath(), "draraTroID", "fc35.sec")
        File.WriteAllLines(Archivo, {"SECCION_DI", "Rectangular", "35;420;200000;0.8", ";35;0.8;27806;0.002;0.005;420;550;200000;0.015;0.1;0.15;False;490;540;200000;0.025",
                                     "LADOS 4", "0;0;0.4;0;", "0.4;0;0.4;0.4;", "0.4;0.4;0;0.4;", "0;0.4;0;0;", "BARRAS 0", "ZONAS 1", "Zona 1;;;;;;;;;;;|;;;;;"})
        Try
            D.AbrirSeccion(Archivo)
            Mostrar(M, Function() M.T1.Value <> 28D)
            Assert.Equal(35D, M.T1.Value)
        Finally
            M.Close()
            D.Close()
        End Try
    End Sub
End Class
