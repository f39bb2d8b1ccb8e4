Imports draraTro

''' <summary>
''' Vigas: diseño de secciones (NSR-10 / ACI 318) contra cálculos a mano, y los trabajos de la viga
''' actual por el código del programa: selección desde la cinta, refuerzo, resistencias,
''' historial, eliminación y dibujo DXF. Unidades internas: m, mm en las secciones, tf y tf·m.
''' </summary>
Public Class BeamsTests

    Private Shared ReadOnly Areas() As Double = {0, 0, 0.32, 0.71, 1.29, 1.99, 2.84, 3.87, 5.1}

    Private Shared Sub Preparar()
        For i = 0 To 10
            Interaction_diagram_code.IDUnitsConv(i) = 1
            Interaction_diagram_code.IDUnits(i) = "m"
        Next
        ColumnsModule.SysVar(12) = 0.0095
        ColumnsModule.SysVar(13) = 0.05
        Dim S = draraTro.My.MyProject.Forms.Settings
        S.RecubrimientoVigasTXT.Value = 0.04D
        S.FyTB.Value = 420
        S.phi1TB.Value = 0.75D
        S.CB_DMO.Checked = True
        S.DG.Rows.Clear()
        For i = 0 To 8
            S.DG.Rows.Add(i, "#" & i, Areas(i), 0.5, 0.4, 0.2, 0.15, 0.25, 0.3)
        Next
    End Sub

    ''' <summary>Viga "V-1" del piso "P1" como la crea CrearViga2: apoyos de 0.4 m, luz 5 m, 0.3 x 0.5 m, f'c 21.</summary>
    Private Shared Sub CrearVigaDeUnVano()
        ColumnsModule.Num_Combos(2) = 4
        ReDim BeamsModule.Av_Beams(25, 1)
        BeamsModule.DisBeams = New Object(33, 0) {}
        Dim Once As String = String.Join(",", Enumerable.Repeat("1", 11))
        Dim Fila() As String = {":::", "V-1", "CUSTOM1", "P1", "CUSTOM1", "", "0.4,5,0.4", ",0.3,", ",0.5,", "", "", ",21,", "", "",
                                String.Join(",", Enumerable.Repeat("-1", 11)), Once, Once, Once}
        For r = 0 To 25
            BeamsModule.Av_Beams(r, 1) = If(r <= 17, Fila(r), Once)
        Next
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.RibbonPisoViga.TextBoxText = "P1"
        F.RibbonVigaActual.TextBoxText = "V-1"
    End Sub

    Private Shared Sub Clic(Metodo As String, Optional Emisor As Object = Nothing)
        Interfaz.Clic(draraTro.My.MyProject.Forms.FormularioPpal, Metodo, Emisor)
    End Sub

    ''' <summary>Ejecuta Accion mientras un temporizador llena el formulario modal Forma en cuanto se muestra.</summary>
    Private Shared Sub ConModal(Forma As System.Windows.Forms.Form, Llenar As Action, Accion As Action)
        Using Reloj As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       If Not Forma.Visible Then Exit Sub
                                       Reloj.Stop()
                                       Llenar()
                                   End Sub
            Reloj.Start()
            Accion()
        End Using
    End Sub

    ''' <summary>Tramos T0 (0,0)-(5.4,0) y T1 (5.4,0)-(10.8,0) del piso Piso: apoyos 0.4, luz 5, 0.3 x 0.5, f'c 21.</summary>
    Private Shared Sub TramosDePiso(Columna As Integer, Piso As String)
        For i = Columna To Columna + 1
            Dim k As Integer = i - Columna
            Dim Valores() As Object = {Nothing, "T" & k, Piso, Nothing, 0.4, 0.3, Nothing, 5.0, 0.4, 0.5, 21}
            For r = 1 To 10
                BeamsModule.DisBeams(r, i) = Valores(r)
            Next
            BeamsModule.DisBeams(20, i) = 5.4 * k : BeamsModule.DisBeams(21, i) = 0.0 : BeamsModule.DisBeams(22, i) = 0.0
            BeamsModule.DisBeams(23, i) = 5.4 * (k + 1) : BeamsModule.DisBeams(24, i) = 0.0 : BeamsModule.DisBeams(25, i) = 0.0
            BeamsModule.DisBeams(32, i) = k + 1 : BeamsModule.DisBeams(33, i) = 0
            For r = 34 To 41
                BeamsModule.DisBeams(r, i) = String.Join(",", Enumerable.Repeat("1", 11))
            Next
        Next
    End Sub

    ''' <summary>La viga de un vano de CrearVigaDeUnVano y, en DisBeams, los tramos T0 y T1 del piso P1 y los del piso P2.</summary>
    Private Shared Sub TramosEnDosPisos()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(41, 3) {}
        TramosDePiso(0, "P1")
        TramosDePiso(2, "P2")
    End Sub

    ''' <summary>
    ''' Unir vigas (JoinBeams2): CrearViga pide el nombre en NombrarViga y une los dos tramos elegidos,
    ''' en ese orden, en "V-2": el apoyo común suma los dos apoyos (0.8), los tramos quedan usados y
    ''' la viga nueva queda elegida en la cinta.
    ''' </summary>
    <Fact>
    Public Sub CrearViga_UneLosTramosElegidos()
        Preparar()
        CrearVigaDeUnVano()
        ColumnsModule.Av_Vertical = New Object(0, 0) {}
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        BeamsModule.BeamSelectionOrder = 2
        draraTro.My.MyProject.Forms.MultiSelectionBeams.SeleccionPisoMultiple = False
        Dim N = draraTro.My.MyProject.Forms.NombrarViga
        ConModal(N, Sub()
                        N.TextBox.Text = "V-2"
                        N.Aceptar.PerformClick()
                    End Sub, Sub() Clic("JoinBeams2_Click"))
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Assert.Equal("V-2", F.RibbonVigaActual.TextBoxText)
        Assert.Equal(2, BeamsModule.BeamIndex)
        Assert.Equal("T0,T1", BeamsModule.Av_Beams(2, 2))
        Assert.Equal("0.4,5,0.8,5,0.4", BeamsModule.Av_Beams(6, 2))
        Assert.Equal(5, F.BeamGeomDG.ColumnCount)
        Assert.Equal(0.5, CDbl(F.BeamGeomDG.Rows(2).Cells(3).Value))
        Assert.Equal({1, 1}, {CInt(BeamsModule.DisBeams(33, 0)), CInt(BeamsModule.DisBeams(33, 1))})
    End Sub

    ''' <summary>Modelo con un solo tramo: al unirlo en "V-2" el tramo queda con sus coordenadas en la planta (fin en x 5.4).</summary>
    <Fact>
    Public Sub CrearViga_ModeloDeUnSoloTramo()
        Preparar()
        CrearVigaDeUnVano()
        ColumnsModule.Av_Vertical = New Object(0, 0) {}
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        ReDim Preserve BeamsModule.DisBeams(41, 0)
        BeamsModule.BeamSelectionOrder = 1
        draraTro.My.MyProject.Forms.MultiSelectionBeams.SeleccionPisoMultiple = False
        Dim N = draraTro.My.MyProject.Forms.NombrarViga
        ConModal(N, Sub()
                        N.TextBox.Text = "V-2"
                        N.Aceptar.PerformClick()
                    End Sub, Sub() Clic("JoinBeams2_Click"))
        Assert.Equal("T0", BeamsModule.Av_Beams(2, 2))
        Assert.Equal(5.4, CDbl(BeamsModule.DisBeams(29, 0)))
    End Sub

    ''' <summary>
    ''' b 300, d 450, f'c 21, fy 420, As 1520 mm²: a = 638 400/5355 = 119.2, c = 140.25, εt = 0.0066
    ''' → φ 0.90; Mn = 638 400·(450 − 59.6) = 249.2·10⁶ N·mm, φMn = 22.43 tf·m. As 4000 mm² no fluye:
    ''' 4551.75·c² + 2.4·10⁶·c − 1.08·10⁹ = 0 → c = 290.2, εt = 0.00165 &lt; εy → φ 0.65, φMn = 28.05.
    ''' </summary>
    <Fact>
    Public Sub Flexion_BloqueRectangularYFactorPhi()
        Dim Mn() As Double = BeamsModule.BeamMnResistance(300, 450, 50, 420, 200000, 21, 1520, 0, 0.003)
        Assert.Equal(140.3, Mn(1), 1)
        Assert.Equal(249.2, Mn(0) / 1000000.0, 1)
        Assert.Equal(22.43, BeamsModule.BeamMuResistance(300, 450, 50, 420, 200000, 21, 1520, 0, 0.003), 2)
        Mn = BeamsModule.BeamMnResistance(300, 450, 50, 420, 200000, 21, 4000, 0, 0.003)
        Assert.Equal(290.2, Mn(1), 1)
        Assert.Equal(28.05, BeamsModule.BeamMuResistance(300, 450, 50, 420, 200000, 21, 4000, 0, 0.003), 2)
        ' f'c 35: β1 = 0.85 − 0.05·7/7 = 0.80; con f'c 70 no baja de 0.65.
        Assert.Equal(0.8, BeamsModule.Beta1Viga(35), 3)
        Assert.Equal(0.65, BeamsModule.Beta1Viga(70), 3)
        ' El acero requerido para φMn = 22.43 tf·m devuelve los 1520 mm².
        Assert.Equal(1520, BeamsModule.AceroRequeridoViga(22.43, 300, 450, 21, 420), 0)
    End Sub

    ''' <summary>
    ''' b 300, d 450, f'c 21: Vc = 0.17·√21·300·450 = 105 170 N. 2 ramas #3 (1.42 cm²) a 0.15 m:
    ''' Vs = 142·420·450/150 = 178 920 N; φ 0.75 → 21.31 tf. Con la mitad de los estribos a torsión,
    ''' Vs = 89 460 → 14.60 tf. Vs se limita a 0.66·√21·300·450 = 408 300 N → φVs = 30.62 tf.
    ''' </summary>
    <Fact>
    Public Sub Cortante_VcMasVsYLimite()
        Assert.Equal(21.31, BeamsModule.BeamShearResistance(300, 450, 420, 21, 1.42, 0.15, 0.75, 0.75, 1), 2)
        Assert.Equal(14.6, BeamsModule.BeamShearResistance(300, 450, 420, 21, 1.42, 0.15, 0.75, 0.75, 0.5), 2)
        Assert.Equal(7.89, BeamsModule.BeamShearResistance(300, 450, 420, 21, 0, 100, 0, 0.75, 1), 2)
        Assert.Equal(30.62, BeamsModule.BeamShearResistance(300, 450, 420, 21, 10, 0.1, 0.75, 0, 1), 2)
    End Sub

    ''' <summary>
    ''' 300 x 500, recubrimiento 40 mm + medio estribo 4.75: x1 = 210.5, y1 = 410.5, Aoh = 86 410,
    ''' Ao = 73 449, ph = 1242. At 71 mm² a 150 mm: 2·Ao·At·fy/s = 29.2·10⁶; Al 516 mm²:
    ''' 2·Ao·Al·fy/ph = 25.6·10⁶ (gobierna) → φTn = 0.75·25.6·10⁶ = 1.92 tf·m.
    ''' </summary>
    <Fact>
    Public Sub Torsion_EstriboCerradoYLongitudinal()
        Preparar()
        Dim g() As Double = BeamsModule.BeamTorsionResistance_Alpha(300, 500, 516, 71, 150, 21, 420)
        Assert.Equal(86410, g(2), 0)
        Assert.Equal(1242, g(3), 0)
        Assert.Equal(1.92, BeamsModule.BeamTorsionResistance_1(300, 500, 516, 71, 150, 21, 420), 2)
        Assert.Equal(2.19, BeamsModule.BeamTorsionResistance_1(300, 500, 5000, 71, 150, 21, 420), 2)
        Assert.Equal(0, BeamsModule.BeamTorsionResistance_1(300, 500, 516, 71, 0, 21, 420))
    End Sub

    ''' <summary>
    ''' DES (C.21.5.4.2): Vc = 0 en el vano cuando el cortante sísmico es al menos la mitad del máximo
    ''' de diseño. DMO (C.9.3.4 a): 3#8 arriba y abajo (As 1530 mm², d 430) dan Mn ≈ 245·10⁶ N·mm en
    ''' cada extremo; con estribos 2#3 a 0.30, Vn = 100 500 + 85 480 N = 18.6 tf. Luz de 1 m:
    ''' Vp = 2·245·10⁶/1000 ≈ 49 tf > Vn → φ = 0.60; luz de 5 m: Vp ≈ 9.8 tf → φ = 0.75.
    ''' </summary>
    <Fact>
    Public Sub FactoresDeCortante_VcNuloEnDESYPhiPorCapacidad()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim S = draraTro.My.MyProject.Forms.Settings
        EQ_Select.SeismicSpecial_Viga = {0, 0, 1, 2, 3, 0}
        For c = 0 To 10
            F.SolicitacionesVigasDG_ENV.Rows(3).Cells(c).Value = 10
            F.SolicitacionesVigasDG.Rows(6).Cells(c).Value = 6
        Next
        S.CB_DES.Checked = True
        Assert.Equal({0.75, 0.01}, BeamsModule.ShearPhiBeams(1, 5, 300, 430, 21, 420))
        For c = 0 To 10
            F.SolicitacionesVigasDG.Rows(6).Cells(c).Value = 4
        Next
        Assert.Equal({0.75, 0.75}, BeamsModule.ShearPhiBeams(1, 5, 300, 430, 21, 420))

        S.CB_DMO.Checked = True
        F.RefuerzoColocadoDG.Rows.Add(3, 8, 5.7, 0.05, "0", "0", "Inferior", 1, 1, 0)
        F.RefuerzoColocadoDG.Rows.Add(3, 8, 5.7, 0.05, "0", "0", "Superior", 1, 1, 0)
        F.EstribosVigasDG.Rows.Add(17, 3, 0.3, 2, 3, 0.45, "Borde", 5.4, 0)
        Assert.Equal({0.6, 0.6}, BeamsModule.ShearPhiBeams(1, 1, 300, 430, 21, 420))
        Assert.Equal({0.75, 0.75}, BeamsModule.ShearPhiBeams(1, 5, 300, 430, 21, 420))
    End Sub

    ''' <summary>
    ''' La viga elegida en la cinta llena las grillas; el refuerzo se guarda en Av_Beams y da las
    ''' resistencias. Centro del vano (x 2.9): 3#6 abajo, As 852 mm² a 59.0 mm, d = 441:
    ''' φMn ≈ 0.9·852·420·(441 − 33.4) = 13.1 tf·m. Estribos 2#3 a 0.20: d = 430, Vc = 100 500 N,
    ''' Vs = 128 230 N, φ(Vc + Vs) = 17.15 tf.
    ''' </summary>
    <Fact>
    Public Sub VigaActual_SeleccionRefuerzoYResistencias()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Assert.Equal(1, BeamsModule.BeamIndex)
        Assert.Equal(3, F.BeamGeomDG.ColumnCount)
        Assert.Equal(0.3, CDbl(F.BeamGeomDG.Rows(1).Cells(1).Value))
        Assert.Equal(21, CDbl(F.BeamGeomDG.Rows(5).Cells(1).Value))
        Assert.Equal(-1, CDbl(F.SolicitacionesVigasDG_ENV.Rows(1).Cells(10).Value))

        F.RefuerzoColocadoDG.Rows.Add(3, 6, 5.0, 0.4, "0", "0", "Inferior", 1, 1, 0)
        F.RefuerzoColocadoDG.Rows.Add(2, 5, 5.8, 0, "0", "0", "Superior", 1, 1, 0)
        F.EstribosVigasDG.Rows.Add(20, 3, 0.2, 2, 3, 0.45, "Borde", 4.25, 0)
        BeamsModule.WriteBeamGeom()
        Assert.Equal("3,6,5,0.4,0,0,Inferior,1,1,0,2,5,5.8,0,0,0,Superior,1,1,0", BeamsModule.Av_Beams(12, 1))
        Assert.Equal("20,3,0.2,2,3,0.45,Borde,4.25,0", BeamsModule.Av_Beams(13, 1))

        Dim Inferior() As Double = BeamsModule.GetBottomSteel(2.9)
        Assert.Equal(3, Inferior(0))
        Assert.Equal(852, Inferior(1), 3)
        Assert.Equal(59.0, Inferior(2), 1)
        Assert.True(Double.IsNaN(BeamsModule.GetTopSteel(6)(2)))

        BeamsModule.RefreshAllBeam()
        Dim Mu As Double = Double.NaN
        For j = 1 To BeamsModule.BeamMuBottom.GetUpperBound(0)
            If Math.Abs(BeamsModule.BeamMuBottom(j, 1) - 2.9) < 0.001 Then Mu = BeamsModule.BeamMuBottom(j, 2)
        Next
        Assert.InRange(Mu, 13.0, 13.4)
        Dim Vmax As Double = 0
        For j = 1 To BeamsModule.BeamVu.GetUpperBound(0)
            Vmax = Math.Max(Vmax, BeamsModule.BeamVu(j, 2))
        Next
        Assert.Equal(17.15, Vmax, 1)

        ' Se vuelve a leer de Av_Beams al elegir la viga otra vez.
        F.RibbonVigaActual.TextBoxText = ""
        F.RibbonVigaActual.TextBoxText = "V-1"
        Assert.Equal(2, F.RefuerzoColocadoDG.RowCount - If(F.RefuerzoColocadoDG.AllowUserToAddRows, 1, 0))
    End Sub

    ''' <summary>
    ''' "Mostrar en cuadro de estribos" con la segunda de dos zonas elegida en el dibujo y la pestaña de
    ''' estribos nunca mostrada (mostrarla por primera vez devuelve la celda actual a la fila 0):
    ''' "Eliminar actual" borra la zona mostrada.
    ''' </summary>
    <Fact>
    Public Sub MostrarEnCuadroDeEstribos_EliminarBorraLaMostrada()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.EstribosVigasDG.Rows.Add(11, 3, 0.1, 2, 3, 0.05, "Borde", 1.05, 0)
        F.EstribosVigasDG.Rows.Add(11, 3, 0.1, 2, 3, 3.25, "Borde", 4.25, 0)
        BeamsModule.WriteBeamGeom()
        F.RibbonVigaActual.TextBoxText = ""
        F.RibbonVigaActual.TextBoxText = "V-1"
        F.Show()
        F.MainTab.SelectedTab = F.VigasTab
        F.DisenoVigaPanel.Refresh()
        Dim Zona = BeamsModule.EstribosVigasBloque(2).GetBounds()
        F.GetType().GetMethod("DisenoVigaPanel_MouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {F.DisenoVigaPanel, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Right, 1, CInt(Zona.X + Zona.Width / 2), CInt(Zona.Y + Zona.Height / 2), 0)})
        Clic("MostrarEnCuadroDeEstribos_Click")
        Assert.True(F.EstribosVigasDG.Rows(1).Selected)
        Clic("EliminarEstribos_Click")
        Assert.Equal(0.05, CDbl(F.EstribosVigasDG.Rows(0).Cells(5).Value))
    End Sub

    ''' <summary>El panel de diseño dibuja cada zona de estribos y guarda su trayectoria para elegirla con el ratón.</summary>
    <Fact>
    Public Sub PanelDeDiseno_ZonasDeEstribos()
        Preparar()
        draraTro.My.MyProject.Forms.Settings.AddBarsToUD()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.EstribosVigasDG.Rows.Add(11, 3, 0.1, 2, 3, 0.45, "Borde", 1.45, 0)
        F.EstribosVigasDG.Rows.Add(11, 3, 0.21, 2, 3, 1.55, "Centro", 4.07, 0)
        BeamsModule.WriteBeamGeom()
        F.RibbonVigaActual.TextBoxText = ""
        F.RibbonVigaActual.TextBoxText = "V-1"
        Using Imagen As New System.Drawing.Bitmap(800, 300), g = System.Drawing.Graphics.FromImage(Imagen)
            F.DisenoVigaPanel_Paint(New System.Windows.Forms.Panel With {.Width = 800, .Height = 300}, New System.Windows.Forms.PaintEventArgs(g, New System.Drawing.Rectangle(0, 0, 800, 300)))
        End Using
        Assert.Equal(2, UBound(BeamsModule.EstribosVigasBloque))
    End Sub

    ''' <summary>
    ''' "Mostrar en cuadro de refuerzo" con la pestaña de barras nunca mostrada: la segunda barra,
    ''' elegida con un clic en el panel de diseño, es la que "Eliminar actual" borra después.
    ''' </summary>
    <Fact>
    Public Sub MostrarEnCuadroDeRefuerzo_EliminaLaBarraMostrada()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        BeamsModule.Av_Beams(12, 1) = "2,4,1,0.45,0,0,Inferior,1,1,0,2,4,1,3.65,0,0,Inferior,1,1,0"
        F.RibbonVigaActual.TextBoxText = ""
        F.RibbonVigaActual.TextBoxText = "V-1"
        F.Show()
        F.MainTab.SelectedTab = F.VigasTab
        F.DisenoVigaPanel.Refresh()
        Dim Punto = BeamsModule.BarrasVigas(2).PathPoints(2)
        F.GetType().GetMethod("DisenoVigaPanel_MouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {F.DisenoVigaPanel, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, CInt(Punto.X), CInt(Punto.Y), 0)})
        Clic("MostrarEnCuadroDeRefuerzo_Click")
        Clic("EliminarBarra_Click")
        Assert.Equal("2,4,1,0.45,0,0,Inferior,1,1,0", BeamsModule.Av_Beams(12, 1))
    End Sub

    ''' <summary>
    ''' Empalme con una barra de gancho de 180°: la barra de 3 m desde 0.45 termina su tramo recto
    ''' el gancho de 180° (columna 7 de la tabla de barras) antes de 3.45, y la que empieza en 2.95
    ''' empalma hasta ahí.
    ''' </summary>
    <Fact>
    Public Sub PanelDeDiseno_EmpalmeConGancho180()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        BeamsModule.Av_Beams(12, 1) = "2,4,3,0.45,0,180,Inferior,1,1,0,2,4,2,2.95,0,0,Inferior,1,1,0"
        F.RibbonVigaActual.TextBoxText = ""
        F.RibbonVigaActual.TextBoxText = "V-1"
        F.Show()
        F.MainTab.SelectedTab = F.VigasTab
        F.RefuerzoColocadoDG.CurrentCell = F.RefuerzoColocadoDG.Rows(1).Cells(0)
        F.DisenoVigaPanel.Refresh()
        Dim Gancho180 As Double = draraTro.My.MyProject.Forms.Settings.DG.Rows(4).Cells(7).Value
        Assert.Equal(0.45 + 3 - Gancho180 - 2.95, CDbl(F.LeftDataBeamTB.Text), 2)
    End Sub

    ''' <summary>
    ''' Estribos borde-centro-borde en el vano de 5 m (h 0.5, d 0.43) con la tabla de barras del
    ''' programa (fila 0 = #2): estribo #3 (fila 1); confinamiento el menor de d/4 = 0.107 y 8 db
    ''' (#4 sin barras, 0.102) en 2h = 1 m desde cada cara: 11 a 0.10; centro d/2: 0.21.
    ''' </summary>
    <Fact>
    Public Sub Estribos_DistribucionBordeCentroBorde()
        Preparar()
        draraTro.My.MyProject.Forms.Settings.DefaultBarDG("1")
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Try
            F.DiametroEstriboUD.SelectedIndex = -1
            F.BeamGeomDG.CurrentCell = F.BeamGeomDG.Rows(0).Cells(1)
            F.BordeCentroBordeToolStripMenuItem.PerformClick()
            Assert.Equal(3, F.EstribosVigasDG.RowCount - If(F.EstribosVigasDG.AllowUserToAddRows, 1, 0))
            Dim Borde = F.EstribosVigasDG.Rows(0)
            Assert.Equal({11.0, 1, 0.1, 0.45}, {CDbl(Borde.Cells(0).Value), CDbl(Borde.Cells(1).Value), CDbl(Borde.Cells(2).Value), CDbl(Borde.Cells(5).Value)})
            Assert.Equal(0.21, CDbl(F.EstribosVigasDG.Rows(2).Cells(2).Value))
        Finally
            Preparar()
        End Try
    End Sub

    ''' <summary>Longitudes en pies (MKS y luego ft): la columna Xf (7) de los estribos muestra 4.25 m como 13.94 y su encabezado dice ft.</summary>
    <Fact>
    Public Sub Estribos_XfEnLaUnidadDeLongitudElegida()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim U = draraTro.My.MyProject.Forms.UNITS
        Try
            F.EstribosVigasDG.Rows.Add(20, 3, 0.2, 2, 3, 0.45, "Borde", 4.25, 0)
            BeamsModule.WriteBeamGeom()
            U.MKS_Click(Nothing, EventArgs.Empty)
            U.LongCB_0.SelectedIndex = 2
            U.Aceptar_Click(Nothing, EventArgs.Empty)
            F.RibbonVigaActual.TextBoxText = "V-1"
            Assert.Equal(4.25 * 3.28, CDbl(F.EstribosVigasDG.Rows(0).Cells(7).Value), 3)
            Assert.Equal("Xf (ft)", F.EstribosVigasDG.Columns(7).HeaderText)
        Finally
            Preparar()
        End Try
    End Sub

    ''' <summary>
    ''' Momento-curvatura a mitad del vano: límite de C.11.5.3.1, φ(Vc/(b·d) + 0.66·√f'c) con
    ''' Vc = 0.17·√21·300·430 = 100 500 N y d = 440 mm: 0.75·(0.761 + 3.025) = 2.84 MPa.
    ''' </summary>
    <Fact>
    Public Sub MomentoCurvatura_LimiteDeCortanteYTorsion()
        Preparar()
        CrearVigaDeUnVano()
        Dim M = draraTro.My.MyProject.Forms.MPhiBeams
        M.Show()
        Try
            Assert.Equal(2.84, CDbl(M.EsfuerzoLímite.Text), 2)
        Finally
            M.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Cambios_Beam guarda el estado; Deshacer_Beam lo restituye y Rehacer_Beam vuelve al cambio. Al
    ''' deshacer y rehacer la eliminación de la viga, su tramo queda ocupado y luego libre otra vez.
    ''' </summary>
    <Fact>
    Public Sub Historial_DeshacerYRehacer()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.UndoB = New Object(0) {}
        BeamsModule.CurrentUndo_Beam = 0
        BeamsModule.Cambios_Beam()
        BeamsModule.Av_Beams(6, 1) = "0.4,6,0.4"
        BeamsModule.Deshacer_Beam()
        Assert.Equal("0.4,5,0.4", BeamsModule.Av_Beams(6, 1))
        BeamsModule.Rehacer_Beam()
        Assert.Equal("0.4,6,0.4", BeamsModule.Av_Beams(6, 1))

        BeamsModule.DisBeams = New Object(33, 1) {}
        BeamsModule.DisBeams(1, 0) = "CUSTOM1" : BeamsModule.DisBeams(2, 0) = "P1" : BeamsModule.DisBeams(33, 0) = 1
        BeamsModule.Cambios_Beam()
        BeamsModule.DeleteBeam(BeamsModule.Av_Beams, False, 1)
        BeamsModule.Deshacer_Beam()
        Assert.Equal(1, CInt(BeamsModule.DisBeams(33, 0)))
        BeamsModule.Rehacer_Beam()
        Assert.Equal(0, CInt(BeamsModule.DisBeams(33, 0)))
    End Sub

    ''' <summary>DeleteBeam quita la columna de Av_Beams y deja libres sus tramos en DisBeams.</summary>
    <Fact>
    Public Sub EliminarViga_LiberaSusTramos()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(33, 1) {}
        BeamsModule.DisBeams(1, 0) = "CUSTOM1" : BeamsModule.DisBeams(2, 0) = "P1" : BeamsModule.DisBeams(33, 0) = 1
        BeamsModule.DisBeams(1, 1) = "CUSTOM1" : BeamsModule.DisBeams(2, 1) = "P2" : BeamsModule.DisBeams(33, 1) = 1
        BeamsModule.DeleteBeam(BeamsModule.Av_Beams, False, 1)
        Assert.Equal(0, BeamsModule.Av_Beams.GetUpperBound(1))
        Assert.Equal(0, CInt(BeamsModule.DisBeams(33, 0)))
        Assert.Equal(1, CInt(BeamsModule.DisBeams(33, 1)))
    End Sub

    ''' <summary>La sección a mitad del vano ubica las 3 barras inferiores y las 2 superiores, y el estribo cerrado.</summary>
    <Fact>
    Public Sub SeccionTransversal_BarrasYEstribo()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms
        F.FormularioPpal.RefuerzoColocadoDG.Rows.Add(3, 6, 5.0, 0.4, "0", "0", "Inferior", 1, 1, 0)
        F.FormularioPpal.RefuerzoColocadoDG.Rows.Add(2, 5, 5.8, 0, "0", "0", "Superior", 1, 1, 0)
        F.FormularioPpal.EstribosVigasDG.Rows.Add(20, 3, 0.2, 2, 3, 0.45, "Borde", 4.25, 0)
        F.BeamSection.DrawSection(2.9, 0.3, 0.5, 1)
        Assert.Equal("1", F.BeamSection.BeamSectionHookCoordinates(0))
        Assert.Equal(6, F.BeamSection.BeamSectionBarCoordinates.Length)
        Assert.Contains(F.BeamSection.BeamSectionBarCoordinates, Function(p) p = "0.059,0.059")
    End Sub

    ''' <summary>Los pasos de dibujo de PrintDXFBeams dejan en el DXF la caja de la viga, las barras (#6, #5) y los estribos (#3).</summary>
    <Fact>
    Public Sub DibujoDXF_DeLaVigaActual()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.RefuerzoColocadoDG.Rows.Add(3, 6, 5.0, 0.4, "0", "0", "Inferior", 1, 1, 0)
        F.RefuerzoColocadoDG.Rows.Add(2, 5, 5.8, 0, "0", "0", "Superior", 1, 1, 0)
        F.EstribosVigasDG.Rows.Add(20, 3, 0.2, 2, 3, 0.45, "Borde", 4.25, 0)
        BeamsModule.WriteBeamGeom()
        ColumnsModule.DxfEntities.Clear()
        BeamDrawing.DrawBeamBoxAndSupports(0, 0)
        BeamDrawing.DrawBeamLongReinf(0, 0, False)
        BeamDrawing.DrawBeamLongReinf(0, 0, True)
        BeamDrawing.StirrupDraw(0, 0)
        Dim Dxf As String = ColumnsModule.DxfEntities.Text
        Assert.Contains("LINE", Dxf)
        Assert.Contains("#6", Dxf)
        Assert.Contains("#5", Dxf)
        Assert.Contains("#3", Dxf)
    End Sub

    ''' <summary>Una barra con cabeza en el extremo derecho se dibuja (el arreglo de puntos crece para la cabeza).</summary>
    <Fact>
    Public Sub DibujoDXF_BarraConCabezaAlFinal()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.RefuerzoColocadoDG.Rows.Clear()
        F.RefuerzoColocadoDG.Rows.Add(3, 6, 5.0, 0.4, "0", "Cabeza", "Inferior", 1, 1, 0)
        BeamsModule.WriteBeamGeom()
        ColumnsModule.DxfEntities.Clear()
        BeamDrawing.DrawBeamLongReinf(0, 0, False)
        Assert.Contains("#6", ColumnsModule.DxfEntities.Text)
    End Sub

    ''' <summary>Con coma decimal en la configuración regional, las coordenadas del DXF de la viga se escriben con punto.</summary>
    <Fact>
    Public Sub DibujoDXF_CoordenadasConPuntoConComaRegional()
        Dim Cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-CO")
        Try
            Preparar()
            CrearVigaDeUnVano()
            Dim F = draraTro.My.MyProject.Forms.FormularioPpal
            F.RefuerzoColocadoDG.Rows.Clear()
            F.RefuerzoColocadoDG.Rows.Add(3, 6, 5.0, 0.4, "0", "0", "Inferior", 1, 1, 0)
            BeamsModule.WriteBeamGeom()
            ColumnsModule.DxfEntities.Clear()
            BeamDrawing.DrawBeamLongReinf(0, 0, False)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Cultura
        End Try
        Dim Lineas = ColumnsModule.DxfEntities.Lines
        Dim Coordenadas = Enumerable.Range(0, Lineas.Length - 1).Where(Function(i) {" 10", " 20", " 11", " 21", " 40"}.Contains(Lineas(i))).Select(Function(i) Lineas(i + 1)).ToList()
        Assert.NotEmpty(Coordenadas)
        Assert.All(Coordenadas, Sub(v) Assert.DoesNotContain(",", v))
    End Sub

    ''' <summary>
    ''' Análisis de la viga de un vano (luz entre ejes 5.4 m, apoyos articulados) con D = 2 y L = 1
    ''' tf/m en la combinación 1.2D + 1.6L: w = 4 tf/m, M centro = 4·5.4²/8 = 14.58 tf·m,
    ''' V apoyo = 4·5.4/2 = 10.8 tf.
    ''' </summary>
    <Fact>
    Public Sub Analisis_VigaSimplementeApoyada()
        Preparar()
        CrearVigaDeUnVano()
        Dim A = draraTro.My.MyProject.Forms.BeamAnalisys
        A.Show()
        System.Windows.Forms.Application.DoEvents()
        Try
            Assert.Equal(1, A.DG1.RowCount)
            A.DG1.Rows(0).Cells(1).Value = 2
            A.DG1.Rows(0).Cells(2).Value = 1
            A.Run(1)
            Dim fm = BeamAnalisys.fm
            Assert.Equal(14.58, Math.Abs(DirectCast(fm.Elements(5), devDept.Eyeshot.Fem.Beam2D).BendingMoment(0)) / 10000, 2)
            Assert.Equal(10.8, Math.Abs(DirectCast(fm.Elements(0), devDept.Eyeshot.Fem.Beam2D).ShearForce(0)) / 10000, 2)
        Finally
            A.Close()
        End Try
    End Sub

    ''' <summary>Posición de una carga puntual borrada (texto vacío): el análisis la toma como 0 y corre.</summary>
    <Fact>
    Public Sub Analisis_PosicionDeCargaBorrada()
        Preparar()
        CrearVigaDeUnVano()
        Dim A = draraTro.My.MyProject.Forms.BeamAnalisys
        A.Show()
        System.Windows.Forms.Application.DoEvents()
        Try
            A.DG2.Rows(0).Cells(3).Value = ""
            A.Run(1)
            Assert.Equal(0, CDbl(A.DG2.Rows(0).Cells(3).Value))
        Finally
            A.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Planta: dos tramos del piso P1, (0,0)-(5,0) y (5,0)-(10,0), en un panel de 1000 x 300 px
    ''' (escala 50 px/m, márgenes 3 m y 0.9 m). Un clic en (275, 255) marca el primer tramo, otro
    ''' en (525, 255) lo cambia por el segundo, y la caja que los contiene los ordena por distancia.
    ''' </summary>
    <Fact>
    Public Sub Planta_SeleccionPorClicYCaja()
        PlantaDeDosTramos()
        Assert.Equal(50, BeamsModule.BeamScale(1))
        BeamsModule.ClicPlantaVigas(New System.Drawing.Point(275, 255))
        Assert.Equal(1, CInt(BeamsModule.DisBeams(32, 0)))
        BeamsModule.ClicPlantaVigas(New System.Drawing.Point(525, 255))
        Assert.Equal(0, CInt(BeamsModule.DisBeams(32, 0)))
        Assert.Equal(1, CInt(BeamsModule.DisBeams(32, 1)))
        Dim Caja As New System.Drawing.Drawing2D.GraphicsPath
        Caja.AddRectangle(New System.Drawing.Rectangle(0, 0, 1000, 300))
        BeamsModule.CajaPlantaVigas(Caja)
        Assert.Equal(1, CInt(BeamsModule.DisBeams(32, 0)))
        Assert.Equal(2, CInt(BeamsModule.DisBeams(32, 1)))
        Assert.Equal(2, BeamsModule.BeamSelectionOrder)
    End Sub

    ''' <summary>Dos tramos del piso P1, (0,0)-(5,0) y (5,0)-(10,0), dibujados en un panel de 1000 x 300 px.</summary>
    Private Sub PlantaDeDosTramos()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(33, 1) {}
        For i = 0 To 1
            BeamsModule.DisBeams(1, i) = "B" & i : BeamsModule.DisBeams(2, i) = "P1"
            BeamsModule.DisBeams(20, i) = 5.0 * i : BeamsModule.DisBeams(21, i) = 0.0 : BeamsModule.DisBeams(22, i) = 0.0
            BeamsModule.DisBeams(23, i) = 5.0 * (i + 1) : BeamsModule.DisBeams(24, i) = 0.0 : BeamsModule.DisBeams(25, i) = 0.0
            BeamsModule.DisBeams(32, i) = 0 : BeamsModule.DisBeams(33, i) = 0
        Next
        Using Imagen As New System.Drawing.Bitmap(1000, 300), g = System.Drawing.Graphics.FromImage(Imagen)
            BeamsModule.DibujarPlantaVigas(New System.Windows.Forms.Panel With {.Width = 1000, .Height = 300}, g)
        End Using
    End Sub

    ''' <summary>Con Ctrl, desmarcar el primer tramo renumera el resto: volver a marcarlo lo pone detrás, sin repetir orden.</summary>
    <Fact>
    Public Sub Planta_DesmarcarConCtrlRenumera()
        PlantaDeDosTramos()
        draraTro.My.MyProject.Forms.FormularioPpal.ControlKeyPressed = False
        BeamsModule.ClicPlantaVigas(New System.Drawing.Point(275, 255))
        draraTro.My.MyProject.Forms.FormularioPpal.ControlKeyPressed = True
        Try
            For Each x In {525, 275, 275}
                BeamsModule.ClicPlantaVigas(New System.Drawing.Point(x, 255))
            Next
        Finally
            draraTro.My.MyProject.Forms.FormularioPpal.ControlKeyPressed = False
        End Try
        Assert.Equal(1, CInt(BeamsModule.DisBeams(32, 1)))
        Assert.Equal(2, CInt(BeamsModule.DisBeams(32, 0)))
    End Sub

    ''' <summary>Al cambiar de tamaño la pestaña de la planta (BeamContainer), la planta la ocupa como con "Extender".</summary>
    <Fact>
    Public Sub Planta_OcupaSuPestanaAlCambiarDeTamano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.Show()
        F.MainTab.SelectedTab = F.VigasTab
        F.BeamPlanTab.SelectedTab = F.BeamContainer
        System.Windows.Forms.Application.DoEvents()
        Dim Tamano = F.Size
        F.BeamPlan.Size = New System.Drawing.Size(100, 50)
        F.Size += New System.Drawing.Size(50, 20)
        System.Windows.Forms.Application.DoEvents()
        Assert.Equal(F.BeamContainer.Width - 7, F.BeamPlan.Width)
        Assert.Equal(F.BeamContainer.Height - 7, F.BeamPlan.Height)
        F.Size = Tamano
    End Sub

    ''' <summary>
    ''' Vanos desde el menú: un vano de 1 m con apoyo de 0.3 a la derecha del último apoyo y otro a la
    ''' izquierda del primero; dividir el vano de 5 m deja dos de 2.5 con un apoyo nulo; eliminar
    ''' ese vano y su apoyo derecho lo vuelve a tres vanos. Cada vano tiene 11 columnas de fuerzas.
    ''' </summary>
    <Fact>
    Public Sub Vanos_AdicionarDividirYEliminar()
        Preparar()
        CrearVigaDeUnVano()
        draraTro.My.MyProject.Forms.MultiSelectionBeams.SeleccionPisoMultiple = False
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim Menu = Sub(Item As System.Windows.Forms.ToolStripMenuItem, Columna As Integer)
                       F.BeamGeomDG.CurrentCell = F.BeamGeomDG.Rows(0).Cells(Columna)
                       Item.PerformClick()
                   End Sub
        ' El único vano no se elimina, y la grilla no queda marcada como en llenado.
        Menu(F.EliminarApoyoToolStripMenuItem, 1)
        Assert.False(BeamsModule.FillingBeamData)
        Menu(F.AdicionarVanoALaDerechaToolStripMenuItem, 2)
        Assert.Equal("0.4,5,0.4,1,0.3", BeamsModule.Av_Beams(6, 1))
        Menu(F.AdicionarVanoALaIzquierdaToolStripMenuItem, 0)
        Assert.Equal("0.3,1,0.4,5,0.4,1,0.3", BeamsModule.Av_Beams(6, 1))
        Assert.Equal(33, F.SolicitacionesVigasDG_ENV.ColumnCount)
        Menu(F.DividirVanoToolStripMenuItem, 3)
        Assert.Equal("0.3,1,0.4,2.5,0,2.5,0.4,1,0.3", BeamsModule.Av_Beams(6, 1))
        ' Los vanos nuevos quedan sin sección, para llenarla; las dos mitades conservan la del dividido.
        Assert.Equal(",,,0.3,,0.3,,,", BeamsModule.Av_Beams(7, 1))
        BeamsModule.Av_Beams(4, 1) = "T0,T1,T2,T3"
        Menu(F.EliminarApoyoToolStripMenuItem, 3)
        Assert.Equal("0.3,1,0.4,2.5,0.4,1,0.3", BeamsModule.Av_Beams(6, 1))
        ' La lista de tramos (fila 4, uno por vano) pierde el del vano eliminado.
        Assert.Equal("T0,T2,T3", BeamsModule.Av_Beams(4, 1))
        Assert.Equal(33, Split(CStr(BeamsModule.Av_Beams(14, 1)), ",").Length)
    End Sub

    ''' <summary>Dividir vano: cada mitad lleva su mitad del diagrama (estaciones 0-5 y 5-10 repartidas en 11) en las dos grillas de fuerzas.</summary>
    <Fact>
    Public Sub DividirVano_CadaMitadConSuMitadDelDiagrama()
        Preparar()
        CrearVigaDeUnVano()
        draraTro.My.MyProject.Forms.MultiSelectionBeams.SeleccionPisoMultiple = False
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim M() As Double = {-10, -4, 2, 6, 8, 10, 8, 6, 2, -4, -10}
        For j = 0 To 10
            F.SolicitacionesVigasDG_ENV.Rows(1).Cells(j).Value = M(j)
            F.SolicitacionesVigasDG.Rows(1).Cells(j).Value = M(j)
        Next
        F.BeamGeomDG.CurrentCell = F.BeamGeomDG.Rows(0).Cells(1)
        F.DividirVanoToolStripMenuItem.PerformClick()
        Dim Mitades As String = "-10,-7,-4,-1,2,4,6,7,8,9,10,10,9,8,7,6,4,2,-1,-4,-7,-10"
        Assert.Equal(Mitades, BeamsModule.Av_Beams(14, 1))
        Assert.Equal(Mitades, BeamsModule.Av_Beams(18, 1))
    End Sub

    ''' <summary>Invertir extremos del tramo elegido: cambia apoyos, coordenadas y el orden de sus fuerzas.</summary>
    <Fact>
    Public Sub InvertirExtremos_DelTramoElegido()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        BeamsModule.DisBeams(8, 0) = 0.5
        BeamsModule.DisBeams(12, 0) = "-1,-2,-3,-4,-5,-6,-7,-8,-9,-10,-11"
        BeamsModule.DisBeams(32, 1) = 0
        BeamsModule.BeamSelectionOrder = 1
        draraTro.My.MyProject.Forms.FormularioPpal.InvertirExtremosToolStripMenuItem2.PerformClick()
        Assert.Equal({0.5, 0.4}, {CDbl(BeamsModule.DisBeams(4, 0)), CDbl(BeamsModule.DisBeams(8, 0))})
        Assert.Equal({5.4, 0.0}, {CDbl(BeamsModule.DisBeams(20, 0)), CDbl(BeamsModule.DisBeams(23, 0))})
        Assert.Equal("-11,-10,-9,-8,-7,-6,-5,-4,-3,-2,-1", BeamsModule.DisBeams(12, 0))
        Assert.Equal({5.4, 10.8}, {CDbl(BeamsModule.DisBeams(20, 1)), CDbl(BeamsModule.DisBeams(23, 1))})
    End Sub

    ''' <summary>"Invertir extremos" del menú del panel de diseño (RefLongVigasMenuStrip) invierte el tramo elegido, como su gemelo de la vista 3D.</summary>
    <Fact>
    Public Sub InvertirExtremos_DesdeElPanelDeDiseno()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        BeamsModule.DisBeams(32, 1) = 0
        BeamsModule.BeamSelectionOrder = 1
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.InvertirExtremosToolStripMenuItem.Enabled = True ' como lo deja la selección en la vista 3D
        F.InvertirExtremosToolStripMenuItem.PerformClick()
        Assert.Equal({5.4, 0.0}, {CDbl(BeamsModule.DisBeams(20, 0)), CDbl(BeamsModule.DisBeams(23, 0))})
    End Sub

    ''' <summary>Ejecuta Accion respondiendo con el primer botón (Sí / Aceptar) a cada MsgBox; devuelve sus textos.</summary>
    Private Shared Function ConMensajes(Accion As Action) As List(Of String)
        Dim Textos As New List(Of String)
        Using Reloj As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               Textos.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                               f.Controls.OfType(Of System.Windows.Forms.Button)().First().PerformClick() : Exit For
                                           End If
                                       Next
                                   End Sub
            Reloj.Start()
            Accion()
        End Using
        Return Textos
    End Function

    ''' <summary>
    ''' Diseño automático (RibbonBeamAutoDesign, respondiendo Sí) con la tabla de barras del programa
    ''' (barra por omisión #6, estribo #3) para M(−) 10 y M(+) 15 tf·m y V 10 tf en todo el vano:
    ''' pone barras arriba y abajo y estribos, y las resistencias cubren las demandas.
    ''' </summary>
    <Fact>
    Public Sub DisenoAutomatico_CubreLasDemandas()
        Preparar()
        draraTro.My.MyProject.Forms.Settings.DefaultBarDG("1")
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Try
            F.BarraUD.SelectedIndex = -1
            F.DiametroEstriboUD.SelectedIndex = -1
            For c = 0 To 10
                F.SolicitacionesVigasDG_ENV.Rows(1).Cells(c).Value = -10
                F.SolicitacionesVigasDG_ENV.Rows(2).Cells(c).Value = 15
                F.SolicitacionesVigasDG_ENV.Rows(3).Cells(c).Value = 10
            Next
            ConMensajes(Sub() F.RibbonBeamAutoDesign.PerformClick())
            Dim Caras = F.RefuerzoColocadoDG.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(6).Value))
            Assert.Contains("Superior", Caras)
            Assert.Contains("Inferior", Caras)
            Assert.Contains("20,6,", CStr(BeamsModule.Av_Beams(12, 1)) & ",20,6,")
            Assert.InRange(F.EstribosVigasDG.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Count(Function(r) Not r.IsNewRow), 3, 3)
            For j = 1 To BeamsModule.BeamMuBottom.GetUpperBound(0)
                Dim x As Double = BeamsModule.BeamMuBottom(j, 1)
                If x > 2.4 And x < 3.4 Then Assert.InRange(BeamsModule.BeamMuBottom(j, 2), 15, 100)
            Next
            For j = 1 To BeamsModule.BeamMuTop.GetUpperBound(0)
                Dim x As Double = BeamsModule.BeamMuTop(j, 1)
                If x > 0.4 And x < 0.6 Or x > 5.2 And x < 5.4 Then Assert.InRange(BeamsModule.BeamMuTop(j, 2), 10, 100)
            Next
            For j = 1 To BeamsModule.BeamVu.GetUpperBound(0)
                If BeamsModule.BeamVu(j, 1) > 0.5 And BeamsModule.BeamVu(j, 1) < 5.3 Then Assert.InRange(BeamsModule.BeamVu(j, 2), 10, 100)
            Next
        Finally
            Preparar()
        End Try
    End Sub

    ''' <summary>
    ''' Deflexiones (RibbonActualizarDeflexiones) con D = 2 y L = 1 tf/m en el vano de 5 m, muerta en
    ''' la combinación 1 y viva en la 2, y 3#6 abajo: 5·wL⁴/(384·Ec·I) con D + L da 3.55 mm con la
    ''' sección bruta (Ec = 4700·√21, Ig = 3.125·10⁹ mm⁴) y 11.3 con la fisurada (n = 9.29, kd = 128,
    ''' Icr = 0.985·10⁹); al fisurarse, D + L flecta más que D y L por separado. RibbonLimitesDeflexiones
    ''' añade al panel las líneas L/240 y L/480.
    ''' </summary>
    <Fact>
    Public Sub Deflexiones_ActualizarYLimites()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.RefuerzoColocadoDG.Rows.Add(3, 6, 5.0, 0.4, "0", "0", "Inferior", 1, 1, 0)
        F.RefuerzoColocadoDG.Rows.Add(2, 5, 5.8, 0, "0", "0", "Superior", 1, 1, 0)
        BeamsModule.WriteBeamGeom()
        EQ_Select.SeismicSpecial_Viga = {0, 1, 0, 2, 3, 0}
        For c = 0 To 10
            Dim x As Double = c * 0.5
            F.SolicitacionesVigasDG.Rows(1).Cells(c).Value = 2 * x * (5 - x) / 2
            F.SolicitacionesVigasDG.Rows(3).Cells(c).Value = 1 * x * (5 - x) / 2
        Next
        F.RibbonLimitesDeflexiones.Checked = False
        F.RibbonActualizarDeflexiones.PerformClick()
        Assert.True(BeamsModule.DrawDeflection)
        Assert.Equal(BeamsModule.MaxBeamDeflexion, BeamsModule.Def_DL_LL_Beam(6), 6)
        Assert.InRange(BeamsModule.MaxBeamDeflexion, 3.55, 11.3)
        Assert.InRange(BeamsModule.Def_DL_LL_Beam(6) - BeamsModule.Def_DL_Beam(6) - BeamsModule.Def_LL_Beam(6), 0.1, 11.3)

        Dim P = F.DeflexionesVigaPanel
        Dim Naranjas = Function() As Integer
                           Using Imagen As New System.Drawing.Bitmap(P.Width, P.Height), g = System.Drawing.Graphics.FromImage(Imagen)
                               g.Clear(System.Drawing.Color.White)
                               F.GetType().GetMethod("DeflexionesVigaPanel_Paint", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {P, New System.Windows.Forms.PaintEventArgs(g, New System.Drawing.Rectangle(0, 0, P.Width, P.Height))})
                               Dim n As Integer
                               For x = 0 To P.Width - 1
                                   For y = 0 To P.Height - 1
                                       If Imagen.GetPixel(x, y).ToArgb() = System.Drawing.Color.DarkOrange.ToArgb() Then n += 1
                                   Next
                               Next
                               Return n
                           End Using
                       End Function
        Assert.Equal(0, Naranjas())
        F.RibbonLimitesDeflexiones.PerformClick()
        Assert.True(F.RibbonLimitesDeflexiones.Checked)
        Assert.InRange(Naranjas(), 50, Integer.MaxValue)
    End Sub

    ''' <summary>
    ''' Rango de trabajo (RibbonEspacioDeTrabajoVigas) con P1 y P2: la caja que elige los dos tramos
    ''' de P1 elige también los de P2 en el mismo lugar, y unirlos crea "V-2" en los dos pisos con un
    ''' solo nombre. RibbonCopiarAlRango copia entonces el refuerzo de la viga de P1 a la de P2.
    ''' </summary>
    <Fact>
    Public Sub RangoDeTrabajo_CrearYCopiarEnLosPisos()
        TramosEnDosPisos()
        ColumnsModule.Av_Vertical = New Object(0, 0) {}
        BeamsModule.FillPisosVigaCB()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim M = draraTro.My.MyProject.Forms.MultiSelectionBeams
        Dim N = draraTro.My.MyProject.Forms.NombrarViga
        Try
            ConModal(M, Sub()
                            M.SeleccionMultipleCB.Checked = True
                            DirectCast(M.PisosMultiSeleccion(6, 0), System.Windows.Forms.CheckBox).Checked = True
                            DirectCast(M.PisosMultiSeleccion(6, 1), System.Windows.Forms.CheckBox).Checked = True
                            M.Aceptar.PerformClick()
                        End Sub, Sub() F.RibbonEspacioDeTrabajoVigas.PerformClick())
            Assert.Equal("P1", F.RibbonPisoViga.TextBoxText)
            Using Imagen As New System.Drawing.Bitmap(1000, 300), g = System.Drawing.Graphics.FromImage(Imagen)
                BeamsModule.DibujarPlantaVigas(New System.Windows.Forms.Panel With {.Width = 1000, .Height = 300}, g)
            End Using
            Dim Caja As New System.Drawing.Drawing2D.GraphicsPath
            Caja.AddRectangle(New System.Drawing.Rectangle(0, 0, 1000, 300))
            BeamsModule.CajaPlantaVigas(Caja)
            Assert.Equal({1, 2}, {CInt(BeamsModule.DisBeams(32, 2)), CInt(BeamsModule.DisBeams(32, 3))})
            ConModal(N, Sub()
                            N.TextBox.Text = "V-2"
                            N.Aceptar.PerformClick()
                        End Sub, Sub() Clic("JoinBeams2_Click"))
            Assert.Equal({"V-2", "P1", "V-2", "P2"}, {BeamsModule.Av_Beams(1, 2), BeamsModule.Av_Beams(3, 2), BeamsModule.Av_Beams(1, 3), BeamsModule.Av_Beams(3, 3)})
            Assert.Equal("0.4,5,0.8,5,0.4", BeamsModule.Av_Beams(6, 3))
            Assert.Equal(2, BeamsModule.BeamIndex)

            F.RefuerzoColocadoDG.Rows.Add(3, 6, 10.0, 0.4, "0", "0", "Inferior", 1, 1, 0)
            F.RibbonCopiarAlRango.PerformClick()
            Assert.Equal("3,6,10,0.4,0,0,Inferior,1,1,0", BeamsModule.Av_Beams(12, 3))
        Finally
            M.SeleccionPisoMultiple = False
            F.RibbonCopiarAlRango.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Rango de trabajo activado con un solo nivel: Aceptar avisa y Volver deja la elección anterior
    ''' (sin rango) y RibbonCopiarAlRango sin habilitar.
    ''' </summary>
    <Fact>
    Public Sub RangoDeTrabajo_UnSoloNivelNoQueda()
        TramosEnDosPisos()
        BeamsModule.FillPisosVigaCB()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim M = draraTro.My.MyProject.Forms.MultiSelectionBeams
        M.SeleccionPisoMultiple = False
        F.RibbonCopiarAlRango.Enabled = False
        Dim Textos As List(Of String) = Nothing
        Try
            ConModal(M, Sub()
                            M.SeleccionMultipleCB.Checked = True
                            DirectCast(M.PisosMultiSeleccion(6, 0), System.Windows.Forms.CheckBox).Checked = True
                            DirectCast(M.PisosMultiSeleccion(6, 1), System.Windows.Forms.CheckBox).Checked = False
                            Textos = ConMensajes(Sub() M.Aceptar.PerformClick())
                            M.Volver.PerformClick()
                        End Sub, Sub() F.RibbonEspacioDeTrabajoVigas.PerformClick())
            Assert.Equal({"Se necesitan 2 niveles mínimo"}, Textos)
            Assert.False(M.SeleccionPisoMultiple)
            Assert.False(F.RibbonCopiarAlRango.Enabled)
        Finally
            M.SeleccionPisoMultiple = False
            F.RibbonCopiarAlRango.Enabled = False
        End Try
    End Sub

    ''' <summary>NotaViga abre NOTAS; al aceptar, la nota queda en el campo 3 de Av_Beams(0) y EliminarNotaViga la borra.</summary>
    <Fact>
    Public Sub Notas_AgregarYEliminar()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim N = draraTro.My.MyProject.Forms.NOTAS
        Dim Pestana = F.MainTab.SelectedTab
        Try
            F.MainTab.SelectedTab = F.VigasTab
            ConModal(N, Sub()
                            N.Nota.Text = "Revisar apoyos"
                            N.Aceptar.PerformClick()
                        End Sub, Sub() F.NotaViga.PerformClick())
            Assert.Equal(":::Revisar apoyos", BeamsModule.Av_Beams(0, 1))
            F.EliminarNotaViga.PerformClick()
            Assert.Equal(":::", BeamsModule.Av_Beams(0, 1))
        Finally
            F.MainTab.SelectedTab = Pestana
        End Try
    End Sub

    ''' <summary>"Ver todas las notas" pone en la consola las notas de los elementos verticales y también las de las vigas.</summary>
    <Fact>
    Public Sub VerTodasLasNotas_IncluyeLasDeVigas()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.Av_Beams(0, 1) = ":::Revisar apoyos"
        ColumnsModule.Av_Vertical = New Object(3, 0) {}
        ColumnsModule.Av_Vertical(2, 0) = "Revisar traslapos" : ColumnsModule.Av_Vertical(3, 0) = "C1"
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.Consola.Clear()
        F.RibbonVerTodasLasNotas.PerformClick()
        Assert.Contains("C1: Revisar traslapos", F.Consola.Text)
        Assert.Contains("P1 V-1: Revisar apoyos", F.Consola.Text)
    End Sub

    ''' <summary>
    ''' Editar ejes (EditarEjesToolStripMenuItem2): Ejes muestra AxisX y guarda al aceptar las filas
    ''' con nombre y coordenada numérica; la fila sin coordenada válida no queda.
    ''' </summary>
    <Fact>
    Public Sub Ejes_EditarYGuardar()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim E = draraTro.My.MyProject.Forms.Ejes
        ColumnsModule.AxisX.Clear() : ColumnsModule.AxisX.AddRange({"A,0", "B,5"})
        ColumnsModule.AxisY.Clear()
        Dim Filas As Integer
        ConModal(E, Sub()
                        Filas = E.EjesXDG.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                        E.EjesXDG.Rows(1).Cells(1).Value = "6.5"
                        E.EjesXDG.Rows.Add("C", "x")
                        E.Aceptar.PerformClick()
                    End Sub, Sub() F.EditarEjesToolStripMenuItem2.PerformClick())
        Assert.Equal(2, Filas)
        Assert.Equal({"A,0", "B,6.5"}, ColumnsModule.AxisX.Cast(Of String))
    End Sub

    ''' <summary>
    ''' "Editar coordenadas de este piso": FixBeamMissingNodes lista solo los tramos de P1; el final
    ''' de T1 movido a x 11 queda en DisBeams y los tramos de P2 no cambian.
    ''' </summary>
    <Fact>
    Public Sub CoordenadasDeTramos_EditarLasDelPiso()
        TramosEnDosPisos()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim D = draraTro.My.MyProject.Forms.FixBeamMissingNodes
        Dim Filas As Integer
        ConModal(D, Sub()
                        Filas = D.Points.RowCount
                        D.Points.Rows(1).Cells(5).Value = "11"
                        D.Aceptar.PerformClick()
                    End Sub, Sub() F.EditarCoordenadasDeEstePisoToolStripMenuItem.PerformClick())
        Assert.Equal(2, Filas)
        Assert.Equal(11.0, CDbl(BeamsModule.DisBeams(23, 1)))
        Assert.Equal(10.8, CDbl(BeamsModule.DisBeams(23, 3)))
    End Sub

    ''' <summary>
    ''' Editar coordenadas con "Y final" vaciada: al dejar la grilla por Aceptar la celda queda vacía,
    ''' sale "Datos no válidos" y el diálogo sigue abierto con lo escrito; DisBeams no cambia.
    ''' </summary>
    <Fact>
    Public Sub CoordenadasDeTramos_CeldaVaciaAvisa()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim D = draraTro.My.MyProject.Forms.FixBeamMissingNodes
        Dim Textos As List(Of String) = Nothing, Abierto As Boolean, Celda As Object = 0
        ConModal(D, Sub()
                        D.Points.CurrentCell = D.Points.Rows(1).Cells(6)
                        D.Points.BeginEdit(True)
                        D.Points.EditingControl.Text = ""
                        D.Points.EndEdit()
                        Textos = ConMensajes(Sub() D.Aceptar.PerformClick())
                        Abierto = D.Visible
                        Celda = D.Points.Rows(1).Cells(6).Value
                        D.Cancelar.PerformClick()
                    End Sub, Sub() F.EditarCoordenadasDeEstePisoToolStripMenuItem.PerformClick())
        Assert.Equal({"Datos no válidos. Revise la celda 1,6"}, Textos)
        Assert.True(Abierto)
        Assert.Equal("", CStr(Celda))
        Assert.Equal(0.0, CDbl(BeamsModule.DisBeams(24, 1)))
    End Sub

    ''' <summary>Editar coordenadas: T0 llevado a empezar en x −5.4 (termina en x 5.4) se acepta sin aviso y queda en DisBeams.</summary>
    <Fact>
    Public Sub CoordenadasDeTramos_ExtremosOpuestosEnX()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim D = draraTro.My.MyProject.Forms.FixBeamMissingNodes
        Dim Textos As List(Of String) = Nothing
        ConModal(D, Sub()
                        D.Points.Rows(0).Cells(2).Value = "-5.4"
                        Textos = ConMensajes(Sub() D.Aceptar.PerformClick())
                        If D.Visible Then D.Cancelar.PerformClick()
                    End Sub, Sub() F.EditarCoordenadasDeEstePisoToolStripMenuItem.PerformClick())
        Assert.Empty(Textos)
        Assert.Equal(-5.4, CDbl(BeamsModule.DisBeams(20, 0)))
    End Sub

    ''' <summary>"Editar piso de viga seleccionada" (EditarPisoViga) pasa el tramo elegido de P1 a P2; el otro queda.</summary>
    <Fact>
    Public Sub EditarPisoDeTramo_PasaElElegido()
        TramosEnDosPisos()
        BeamsModule.FillPisosVigaCB()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.RibbonPisoViga.TextBoxText = "P1"
        BeamsModule.DisBeams(32, 0) = 1
        BeamsModule.BeamSelectionOrder = 1
        Dim E = draraTro.My.MyProject.Forms.EditarPisoViga
        ConModal(E, Sub()
                        E.ListaPisos.Text = "P2"
                        E.Aceptar.PerformClick()
                    End Sub, Sub() F.EditarPisoDeVigaSeleccionadaToolStripMenuItem.PerformClick())
        Assert.Equal({"P2", "P1"}, {CStr(BeamsModule.DisBeams(2, 0)), CStr(BeamsModule.DisBeams(2, 1))})
    End Sub

    ''' <summary>
    ''' "Editar coordenadas" de la planta de columnas (CoordenadasPisos): lista los pisos del elemento
    ''' actual y guarda X, Y y rotación de cada uno (X e Y también como nodo inferior, filas 28 y 29).
    ''' </summary>
    <Fact>
    Public Sub CoordenadasPisos_DelElementoActual()
        Preparar()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim C = draraTro.My.MyProject.Forms.CoordenadasPisos
        ColumnsModule.Av_Vertical = New Object(72, 0) {}
        Dim Filas() As String = {"C1", "1,2", "0,0", "1,1", "2,2"}
        Dim k As Integer = 0
        For Each r In {3, 4, 25, 26, 27}
            ColumnsModule.Av_Vertical(r, 0) = Filas(k) : k += 1
        Next
        Try
            F.RibbonColActual.TextBoxText = "C1"
            ColumnsModule.ColumnIndex = 0
            Dim Piso As String = ""
            ConModal(C, Sub()
                            Piso = CStr(C.DG.Rows(1).Cells(0).Value)
                            C.DG.Rows(1).Cells(1).Value = 1.5
                            C.DG.Rows(1).Cells(3).Value = 90
                            C.Aceptar.PerformClick()
                        End Sub, Sub() F.EditarCoordenadasToolStripMenuItem.PerformClick())
            Assert.Equal("2", Piso)
            Assert.Equal({"1,1.5", "2,2", "0,90", "1,1.5"}, {ColumnsModule.Av_Vertical(26, 0), ColumnsModule.Av_Vertical(27, 0), ColumnsModule.Av_Vertical(25, 0), ColumnsModule.Av_Vertical(28, 0)})
        Finally
            F.RibbonColActual.TextBoxText = ""
        End Try
    End Sub

    ''' <summary>Una coordenada 0 que la tabla carga como número no es una celda vacía: la rotación se guarda.</summary>
    <Fact>
    Public Sub CoordenadasPisos_CoordenadaCeroSeGuarda()
        Preparar()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim C = draraTro.My.MyProject.Forms.CoordenadasPisos
        ColumnsModule.Av_Vertical = New Object(72, 0) {}
        ColumnsModule.Av_Vertical(3, 0) = "C1" : ColumnsModule.Av_Vertical(4, 0) = "1" : ColumnsModule.Av_Vertical(25, 0) = "0"
        ColumnsModule.Av_Vertical(26, 0) = "0" : ColumnsModule.Av_Vertical(27, 0) = "2"
        Try
            F.RibbonColActual.TextBoxText = "C1"
            ColumnsModule.ColumnIndex = 0
            Dim Textos = ConMensajes(Sub() ConModal(C, Sub()
                                                          C.DG.Rows(0).Cells(3).Value = 90
                                                          C.Aceptar.PerformClick()
                                                          If C.Visible Then C.Close()
                                                      End Sub, Sub() F.EditarCoordenadasToolStripMenuItem.PerformClick()))
            Assert.Empty(Textos)
            Assert.Equal({"0", "2", "90"}, {ColumnsModule.Av_Vertical(26, 0), ColumnsModule.Av_Vertical(27, 0), ColumnsModule.Av_Vertical(25, 0)})
        Finally
            F.RibbonColActual.TextBoxText = ""
        End Try
    End Sub

    ''' <summary>
    ''' "Adicionar ejes centrados" nombra 1 y 2 los apoyos de V-1 con el eje en su centro: 0.2 y
    ''' 0.4 + 5 + 0.2; "Desplazar ejes" (MoveAxis) los mueve los 0.1 que se escriben.
    ''' </summary>
    <Fact>
    Public Sub EjesDeLaViga_CentrarYDesplazar()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.AdicionarEjesCentradosToolStripMenuItem.PerformClick()
        Assert.Equal("1,,2", BeamsModule.Av_Beams(9, 1))
        Assert.Equal("0.2,,5.6", BeamsModule.Av_Beams(10, 1))
        Using Reloj As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       For Each V As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                                           If V.Text <> "Desplazar ejes" Then Continue For
                                           Reloj.Stop()
                                           V.Controls.OfType(Of System.Windows.Forms.TextBox)().First().Text = "0.1"
                                           V.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) b.DialogResult = System.Windows.Forms.DialogResult.OK).PerformClick()
                                           Exit For
                                       Next
                                   End Sub
            Reloj.Start()
            Clic("MoveAxis_Click", F.MoveAxis)
        End Using
        Assert.Equal("0.3,,5.7", BeamsModule.Av_Beams(10, 1))
    End Sub

    ''' <summary>
    ''' Doble clic en el panel de diseño (BeamGeometryForm): en un vano cambia luz, base, altura y f'c;
    ''' en un apoyo solo su ancho.
    ''' </summary>
    <Fact>
    Public Sub GeometriaDeVanoYApoyo_DobleClic()
        Preparar()
        CrearVigaDeUnVano()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim G = draraTro.My.MyProject.Forms.BeamGeometryForm
        Dim Doble = Sub(Columna As Integer, Longitud As Decimal)
                        F.BeamGeomDG.CurrentCell = F.BeamGeomDG.Rows(0).Cells(Columna)
                        ConModal(G, Sub()
                                        G.Longitud.Value = Longitud
                                        G.Altura.Value = 0.6D
                                        G.Aplicar.PerformClick()
                                    End Sub, Sub() F.GetType().GetMethod("DisenoVigaPanel_MouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, {F.DisenoVigaPanel, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 2, 10, 10, 0)}))
                    End Sub
        Doble(1, 6D)
        Assert.Equal({"0.4,6,0.4", ",0.6,"}, {BeamsModule.Av_Beams(6, 1), BeamsModule.Av_Beams(8, 1)})
        Doble(0, 0.5D)
        Assert.Equal({"0.5,6,0.4", ",0.6,"}, {BeamsModule.Av_Beams(6, 1), BeamsModule.Av_Beams(8, 1)})
    End Sub

    ''' <summary>Los menús de nombres ponen en Model1 los de los tramos (T0, T1) y quitan los de las vigas creadas (V-1).</summary>
    <Fact>
    Public Sub NombresEnLaPlanta_MostrarYOcultar()
        Preparar()
        CrearVigaDeUnVano()
        BeamsModule.DisBeams = New Object(41, 1) {}
        TramosDePiso(0, "P1")
        BeamsModule.Av_Beams(2, 1) = "T0,T1"
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim Textos = Function() F.Model1.Entities.OfType(Of devDept.Eyeshot.Entities.Text).Select(Function(t) t.TextString).ToArray()
        Try
            F.MostrarNombresDeVigasSinCrearToolStripMenuItem.PerformClick()
            Assert.True(F.MostrarNombresDeVigasSinCrearToolStripMenuItem.Checked)
            Assert.Equal({"T0", "T1", "V-1"}, Textos())
            F.MostrarNombresDeVigasCreadasToolStripMenuItem.PerformClick()
            Assert.Equal({"T0", "T1"}, Textos())
        Finally
            BeamsModule.MostrarNombresVigasCreadas = True
            BeamsModule.MostrarNombresVigasSinCrear = False
        End Try
    End Sub

End Class
