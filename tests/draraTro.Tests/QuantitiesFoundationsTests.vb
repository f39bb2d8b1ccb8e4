Imports draraTro
Imports devDept.Geometry
Imports System.Windows.Forms

''' <summary>
''' Cantidades de acero, cimentaciones (presión del suelo, dimensionado, combinaciones de
''' servicio), modelador de estructura y vista 3D, por el código del programa. Unidades: m, tonf.
''' </summary>
Public Class QuantitiesFoundationsTests

    Private Shared ReadOnly Areas() As Double = {0, 0, 0.32, 0.71, 1.29, 1.99, 2.84}

    ''' <summary>Tabla de barras: área (cm²), Ld tracción 0.5 m, ganchos 0.2 / 0.15 / 0.25 m.</summary>
    Private Shared Sub Preparar()
        Unidades()
        Dim S = draraTro.My.MyProject.Forms.Settings
        S.DG.Rows.Clear()
        For i = 0 To 6
            S.DG.Rows.Add(i, "#" & i, Areas(i), 0.5, 0.4, 0.2, 0.15, 0.25, 0.3)
        Next
        S.SuplementarioMaxUD.Value = 12
    End Sub

    Private Shared Sub Unidades()
        For i = 0 To 10
            Interaction_diagram_code.IDUnitsConv(i) = 1
        Next
    End Sub

    ''' <summary>Columna "C1" con un tramo de 3 m, 4 casos de carga y barras longitudinales.</summary>
    Private Shared Sub CrearColumna()
        ReDim ColumnsModule.Av_Vertical(ColumnsModule.AvLimit, 0)
        ColumnsModule.Av_Vertical(3, 0) = "C1"
        ColumnsModule.Av_Vertical(6, 0) = "0,2.5,0.5"
        ColumnsModule.Av_Vertical(8, 0) = "1"
        ColumnsModule.Av_Vertical(9, 0) = "1"
        ColumnsModule.Av_Vertical(11, 0) = "Concrete Rectangular"
        ColumnsModule.Av_Vertical(14, 0) = "40x50"
        ColumnsModule.Av_Vertical(26, 0) = "2"
        ColumnsModule.Av_Vertical(27, 0) = "3"
        ' 4 #5 de 3.0 m y 2 #4 de 2.5 m (registros de 7 campos).
        ColumnsModule.Av_Vertical(33, 0) = "4,5,3.0,0,90,90,0,2,4,2.5,0,0,0,0"
        ' Casos DL, LL, EQx, EQy en la base: P, V2, V3, M2 (Mx), M3 (My).
        ColumnsModule.Av_Vertical(40, 0) = "60,20,5,3_1,1,1,1"
        ColumnsModule.Av_Vertical(41, 0) = "0,0,3,0"
        ColumnsModule.Av_Vertical(42, 0) = "0,0,0,4"
        ColumnsModule.Av_Vertical(44, 0) = "2,1,10,0"
        ColumnsModule.Av_Vertical(45, 0) = "1,0.5,0,8"
        ' Combinaciones elegidas en EQ_Select: LL = 1, DL = 0, EQx = 2, EQy = 3.
        EQ_Select.SeismicSpecial_Col = {0, 1, 0, 2, 3, 0}
    End Sub

    ''' <summary>
    ''' Peso de las barras = área × 7850 × longitud × cantidad, redondeado por barra:
    ''' 4 × round(1.99e-4·7850·3.0) = 4 × 4.69 = 18.76; 2 × round(1.29e-4·7850·2.5) = 2 × 2.53 = 5.06.
    ''' </summary>
    <Fact>
    Public Sub PesoRefuerzoColumna_ContraConteoAMano()
        Preparar()
        CrearColumna()
        Dim C As New CantidadElementos With {.TipoElemento = "Columna", .IndexOnly = 0}
        Dim Total As Double = C.ObtenerCantidades()
        Assert.Equal(18.76, CDbl(C.DG1.Rows(0).Cells(3).Value), 2)
        Assert.Equal(5.06, CDbl(C.DG1.Rows(1).Cells(3).Value), 2)
        Assert.Equal(23.82, CDbl(C.DG1.Rows(2).Cells(3).Value), 2)
        Assert.True(Total >= 23.82 - 0.001)
        ' Volumen: 0.4 × 0.5 × 3.0 = 0.6 m³.
        Assert.Equal(0.6, C.VolumenConcreto(), 3)
        ' El botón Actualizar de la cinta muestra el peso del elemento vertical actual.
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        ColumnsModule.ColumnIndex = 0
        BeamsModule.BeamIndex = -1
        F.RibbonActualizarPeso_Click(F.RibbonActualizarPeso1, EventArgs.Empty)
        Assert.StartsWith("23.82", F.RibbonPeso2.Text)
        ' Una sola fila de barras (un registro de 7 campos) también pesa.
        ColumnsModule.Av_Vertical(33, 0) = "4,5,3.0,0,90,90,0"
        C.ObtenerCantidades()
        Assert.Equal(18.76, CDbl(C.DG1.Rows(0).Cells(3).Value), 2)
        ' Un solo tramo de estribos (un registro de 6 campos) también se lista: 10 de 0.32 x 0.42.
        ColumnsModule.Av_Vertical(34, 0) = "10,3,0.1,3,0.5,1.4"
        C.ObtenerCantidades()
        Assert.Equal(10, CInt(C.DG2.Rows(0).Cells(4).Value))
        Assert.EndsWith(" B=0.32 H=0.42", CStr(C.DG2.Rows(0).Cells(2).Value))
    End Sub

    ''' <summary>
    ''' Columna circular de 50 cm sin barras de sección mixta: el aro mide D − 2·0.04 = 0.42 de
    ''' diámetro, tanto en el texto como en la cota A.
    ''' </summary>
    <Fact>
    Public Sub EstriboColumnaCircular_ConSuDiametro()
        Preparar()
        CrearColumna()
        ColumnsModule.Av_Vertical(11, 0) = "Concrete Circular"
        ColumnsModule.Av_Vertical(14, 0) = "ɸ50"
        ' 10 aros #3 a 0.10 entre 0.5 y 1.4 m y 5 entre 1.5 y 1.9 m.
        ColumnsModule.Av_Vertical(34, 0) = "10,3,0.1,3,0.5,1.4,5,3,0.1,3,1.5,1.9"
        Dim C As New CantidadElementos With {.TipoElemento = "Columna", .IndexOnly = 0}
        C.ObtenerCantidades()
        Assert.Equal("EC", CStr(C.DG2.Rows(0).Cells(7).Value))
        Assert.Contains(" B=0.42 H=0.42", CStr(C.DG2.Rows(0).Cells(2).Value))
        Assert.Equal(0.42, CDbl(C.DG2.Rows(0).Cells(8).Value), 3)
    End Sub

    ''' <summary>
    ''' Sección de polígonos con un "_" final: el polígono de 0.30 x 0.40 da su estribo de
    ''' 0.34 x 0.44 y el trozo vacío no da ninguno.
    ''' </summary>
    <Fact>
    Public Sub EstriboSeccionDePoligonos_ConSeparadorFinal()
        Preparar()
        CrearColumna()
        ColumnsModule.Av_Vertical(11, 0) = "SD Section"
        ColumnsModule.Av_Vertical(13, 0) = "0,0,0.3,0,0.3,0.4,0,0.4_"
        ColumnsModule.Av_Vertical(34, 0) = "10,3,0.1,3,0.5,1.4"
        Dim C As New CantidadElementos With {.TipoElemento = "Columna", .IndexOnly = 0}
        C.ObtenerCantidades()
        Assert.EndsWith(" B=0.34 H=0.44", CStr(C.DG2.Rows(0).Cells(2).Value))
        Assert.Equal("Total", CStr(C.DG2.Rows(1).Cells(2).Value))
    End Sub

    ''' <summary>
    ''' Suplementario de 15 m con máximo 12 m y traslapo 0.5 m: dos barras de (15 + 0.5)/2 = 7.75 m,
    ''' la primera con el gancho inicial de 0.2 m; a 11 m cabe en una barra con los dos ganchos.
    ''' </summary>
    <Fact>
    Public Sub Suplementario_SeParteConTraslapo()
        Preparar()
        Dim Supl = {"2", "4", "0.2", "90°", "NO", "0.2", "0"}
        Dim C As New CantidadElementos
        Assert.Equal(2, C.GetBarrasEnPlanta(Supl, "", 15))
        Dim Barras = C.ObtenerSuplementario(Supl, "", 15, 10)
        Assert.Equal(7.95, CDbl(Barras(2, 1)), 2)
        Assert.Equal(7.75, CDbl(Barras(2, 2)), 2)
        Assert.Equal(0.5, CDbl(Barras(7, 2)), 2)
        Assert.Equal("L", CStr(Barras(3, 1)))
        Assert.Equal(1, C.GetBarrasEnPlanta(Supl, "", 11))
    End Sub

    ''' <summary>
    ''' Zapata 2 × 2, P = 100: dentro del núcleo q = 25·(1 + 6·0.2/2) = 40 y, biaxial, 25·(1 + 0.3 +
    ''' 0.3) = 40; fuera (ex = 0.5) q = 2P/(3·Ly·(Lx/2 − e)) = 66.7 con 3·(Lx/2 − e) = 1.5 m en contacto;
    ''' con la resultante fuera de la base, volcamiento.
    ''' </summary>
    <Fact>
    Public Sub PresionSuelo_ContraResultadoAMano()
        Assert.Equal(40, CimModule.FootingPressure(2, 2, 0.2, 0, 100, 0), 6)
        Assert.Equal(10, CimModule.FootingPressure(2, 2, 0.2, 0, 100, 1), 6)
        Assert.Equal(40, CimModule.FootingPressure(2, 2, 0.1, 0.1, 100, 0), 6)
        Assert.InRange(CimModule.FootingPressure(2, 2, 0.5, 0, 100, 0), 66.0, 67.4)
        Assert.InRange(CimModule.FootingPressure(2, 2, 0.5, 0, 100, 2), 0.74, 0.76)
        Dim Biaxial = CimModule.FootingPressure(2, 2, 0.3, 0.3, 100, 0)
        Assert.True(Biaxial > 25 * (1 + 0.9 + 0.9) * 0.99)
        Assert.Equal(-1, CimModule.FootingPressure(2, 2, 1.0, 0, 100, 0))
    End Sub

    ''' <summary>
    ''' P = 100, H = 0.5, Df = 1.5, qa = 20: peso 0.5·2.4 + 1.0·1.8 = 3 tonf/m², B² ≥ 100/17 →
    ''' B = 2.45 m; un momento equilibrado por las vigas no cambia la presión.
    ''' </summary>
    <Fact>
    Public Sub Zapata_DimensionadoYEquilibrio()
        Dim Combos As New List(Of Double()) From {New Double() {1, 100, 0, 0, 0}}
        Assert.Equal(2.45, CimModule.DimensionarZapata(0.5, 1.5, Combos, New List(Of Double) From {20}, 0, 0), 6)
        Dim Filas = CimModule.PresionesZapata(2, 2, 0.5, 1.5, New List(Of Double()) From {New Double() {1, 100, 5, 0, 0}}, 5, 0)
        Assert.Equal(112, Filas(0)(7), 6)
        Assert.Equal(0, Filas(0)(5), 6)
        Assert.Equal(28, Filas(0)(10), 6)
    End Sub

    ''' <summary>
    ''' Pestaña de cimentación: zapata asignada con el registro por defecto de AsgnarCim y base 0;
    ''' Aplicar la dimensiona con las combinaciones de servicio, revisa presiones y guarda B y L.
    ''' </summary>
    <Fact>
    Public Sub Zapata_AplicarEnLaPestaña()
        Preparar()
        CrearColumna()
        ColumnsModule.ColumnIndex = 0
        CimModule.Zapatas = {"20,1.5,33"}
        ColumnsModule.Av_Vertical(24, 0) = "Zapatas 0_21_21_0:False,0:False_0_2_3_0.45_6_0.3_2@0.15_2@0.15_2@0.15_2@0.15_0_0_0_2_3_0_0.05_" & CimModule.CimSoli(0)
        CimModule.LoadServiceFactors_Fun()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.CargarCimentacion()
        Dim Llamar = Sub(Nombre As String) GetType(FormularioPpal).GetMethod(Nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
        Llamar("RestComboZAP_Click")
        Assert.Equal(9, F.DGZ.RowCount)
        Llamar("AplicarZap_Click")
        Dim B As Double = F.BaseZapUD.Value
        Assert.True(B >= 2.05)
        Dim Registro = Split(CStr(ColumnsModule.Av_Vertical(24, 0)), "_")
        Assert.Equal(B, Val(Registro(14)), 6)
        Assert.Equal(B, Val(Registro(15)), 6)
        ' D + L: P = 80 + B²·(0.45·2.4 + 1.05·1.8) con Mx = 3 y My = 1.5.
        Dim Pz As Double = 80 + B * B * (0.45 * 2.4 + 1.05 * 1.8)
        Assert.Equal(Math.Round(Pz, 3), CDbl(F.DGZ.Rows(0).Cells(7).Value), 3)
        Assert.Equal(Math.Round(CimModule.FootingPressure(B, B, 1.5 / Pz, 3 / Pz, Pz), 3), CDbl(F.DGZ.Rows(0).Cells(10).Value), 3)
        Assert.Contains("Cumple", F.EsfuerzosZapLB.Text)
    End Sub

    ''' <summary>
    ''' Servicio D + L y D + 0.7EQx en la base de la columna, con la tabla por defecto, sobre las
    ''' combinaciones que EQ_Select marca como DL, LL, EQx y EQy.
    ''' </summary>
    <Fact>
    Public Sub CombinacionesServicio_DesdeCasosDeLaBase()
        CrearColumna()
        CimModule.LoadServiceFactors_Fun()
        Dim Combos = CimModule.CombinacionesServicio(0)
        Assert.Equal(9, Combos.Count)
        Assert.Equal(80, Combos(0)(1), 6)     ' 60 + 20
        Assert.Equal(3, Combos(0)(2), 6)      ' Mx 2 + 1
        Assert.Equal(63.5, Combos(1)(1), 6)   ' 60 + 0.7·5
        Assert.Equal(9, Combos(1)(2), 6)      ' 2 + 0.7·10
        Assert.Equal(2.1, Combos(1)(4), 6)    ' V 0.7·3
        ' LL = 0, DL = 1, EQx = 3: D + 0.7EQx = 20 + 0.7·3.
        EQ_Select.SeismicSpecial_Col = {0, 0, 1, 3, 2, 0}
        Assert.Equal(22.1, CimModule.CombinacionesServicio(0)(1)(1), 6)
    End Sub

    ''' <summary>
    ''' Combinaciones de servicio: una fila nueva (Añadir) con sus factores LL, DL y EQx escritos se
    ''' acepta sin aviso aunque su EQy, columna de solo lectura, quede vacía.
    ''' </summary>
    <Fact>
    Public Sub CombinacionesServicio_AceptaUnaFilaNueva()
        CimModule.LoadServiceFactors_Fun()
        Dim C = draraTro.My.MyProject.Forms.ComboServicioFun
        Try
            Clic(C, "Add1_Click")
            Dim Fila = C.DG.Rows(C.DG.RowCount - 1)
            For k = 0 To 3
                Fila.Cells(k).Value = {"10", "1", "1", "0.5"}(k)
            Next
            Assert.Empty(Mensajes(Sub() Clic(C, "Aceptar_Click")))
        Finally
            CimModule.LoadServiceFactors_Fun()
        End Try
    End Sub

    ''' <summary>
    ''' Modelador: "addbeam" con dos puntos escritos agrega la viga a DisBeams y su eje al modelo;
    ''' la vista 3D de la estructura tiene un sólido por viga y por tramo de columna.
    ''' </summary>
    <Fact>
    Public Sub Modelador_AgregaVigaY_Vista3D()
        Unidades()
        CrearColumna()
        BeamsModule.DisBeams = New Object(33, 0) {}
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.MyModel1.Entities.Clear()
        PlanStructureModule.ComandoEstructura = "addbeam"
        For Each P In {New Point3D(0, 0, 3), New Point3D(5, 0, 3), New Point3D(5, 0, 3), New Point3D(5, 4, 3), New Point3D(0, 0, 3), New Point3D(0, 4, 3)}
            PlanStructureModule.PointSpecified = P
            F.MyModel1.VirtualLeftClick()
        Next
        Assert.Equal(2, UBound(BeamsModule.DisBeams, 2))
        Assert.Equal(5.0, CDbl(BeamsModule.DisBeams(3, 0)), 6)
        Assert.Equal(4.0, CDbl(BeamsModule.DisBeams(24, 1)), 6)
        Assert.Equal(3, F.MyModel1.Entities.Count)
        Assert.Equal("Beam", CStr(F.MyModel1.Entities(0).XData(1).Value))
        F.Vista3DEstructura(F.MyModel1)
        Assert.Equal(4, F.MyModel1.Entities.OfType(Of devDept.Eyeshot.Entities.Mesh).Count())
    End Sub

    ''' <summary>
    ''' Consola: un comando desconocido se informa; "setvalue;i" pendiente asigna el valor escrito a
    ''' SysVar(i) y "cnl" lo cancela.
    ''' </summary>
    <Fact>
    Public Sub Consola_ComandosYAsignacionDeVariables()
        Dim Antes = ColumnsModule.SysVar(3)
        Dim C As New ConsolaForm
        Dim Texto As New RichTextBox
        Dim Enter = Sub(Linea As String)
                        Texto.AppendText(vbLf & Linea)
                        C.RTB_KeyDown(Texto, New KeyEventArgs(Keys.Enter))
                    End Sub
        Enter("xyz")
        Assert.Contains("Comando no reconocido", Texto.Text)
        C.lastline2 = "setvalue;3"
        Enter("0.07")
        Assert.Equal("0.07", CStr(ColumnsModule.SysVar(3)))
        Assert.Equal("", C.lastline2)
        C.lastline2 = "setvalue;3"
        Enter("cnl")
        Assert.Equal("0.07", CStr(ColumnsModule.SysVar(3)))
        Assert.Contains("Cancelado", Texto.Text)
        ColumnsModule.SysVar(3) = Antes
    End Sub

    ''' <summary>
    ''' Consola: elegir una variable con "sysvar" no borra la carpeta temporal (SysVar(10)) ni cambia
    ''' su ruta; "tab_" sin número no se sale del manejador.
    ''' </summary>
    <Fact>
    Public Sub Consola_SysvarConservaTemporalesYTabSinNumero()
        Dim Ruta = ColumnsModule.SysVar(10), Carpeta = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(Carpeta)
        IO.File.WriteAllText(Carpeta & "CSheet2.txt", "x")
        ColumnsModule.SysVar(10) = Carpeta
        Dim C As New ConsolaForm, Texto As New RichTextBox
        Try
            For Each Linea In {"sysvar", "3", "cnl", "tab_x"}
                Texto.AppendText(vbLf & Linea)
                C.RTB_KeyDown(Texto, New KeyEventArgs(Keys.Enter))
            Next
            Assert.True(IO.File.Exists(Carpeta & "CSheet2.txt"))
            Assert.Equal(Carpeta, CStr(ColumnsModule.SysVar(10)))
        Finally
            ColumnsModule.SysVar(10) = Ruta
        End Try
    End Sub
    ''' <summary>Columna C1 en (2, 3), de z = 0 a 3, y tres vigas: B1 y B2 en el nivel P1 (z = 3), B3 en P2 (z = 6).</summary>
    Private Shared Sub CrearEstructura()
        Unidades()
        CrearColumna()
        ColumnsModule.Av_Vertical(25, 0) = "0" : ColumnsModule.Av_Vertical(28, 0) = "2" : ColumnsModule.Av_Vertical(29, 0) = "3" : ColumnsModule.Av_Vertical(30, 0) = "0"
        ZZZ_Otros_parametros.NivelesEstructurales = {"P1,3", "P2,6"}
        BeamsModule.DisBeams = New Object(33, 0) {}
        BeamsModule.Av_Beams = New Object(17, 0) {}
        PlanStructureModule.AgregarVigaEstructura(New Point3D(0, 0, 3), New Point3D(5, 0, 3))
        PlanStructureModule.AgregarVigaEstructura(New Point3D(0, 3, 3), New Point3D(5, 3, 3))
        PlanStructureModule.AgregarVigaEstructura(New Point3D(0, 0, 6), New Point3D(0, 4, 6))
        FillPisosVigaCB()
    End Sub

    ''' <summary>Ejecuta Accion; un reloj hace Aceptar en Vistas_Planta_Alzado con la cota 3 y cierra cualquier otro modal (un MsgBox).</summary>
    Private Shared Function ConDialogos(Accion As Action) As List(Of String)
        Dim Otros As New List(Of String)
        Using Reloj As New Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If TypeOf f Is Vistas_Planta_Alzado AndAlso f.Visible Then
                                               DirectCast(f, Vistas_Planta_Alzado).Coordenada.Value = 3
                                               DirectCast(f, Vistas_Planta_Alzado).Aceptar.PerformClick() : Exit For
                                           ElseIf f.Modal Then
                                               Otros.Add(f.GetType().Name) : f.Close() : Exit For
                                           End If
                                       Next
                                   End Sub
            Reloj.Start()
            Accion()
        End Using
        Return Otros
    End Function

    Private Shared Function Sólidos(M As devDept.Eyeshot.Model, Tipo As String, Optional SoloVisibles As Boolean = False) As Integer
        Return M.Entities.OfType(Of devDept.Eyeshot.Entities.Mesh).Count(Function(x) CStr(x.XData(1).Value) = Tipo And (x.Visible Or Not SoloVisibles))
    End Function

    ''' <summary>
    ''' Vista 3D (SolidView): el menú la abre con toda la estructura (3 vigas, 1 tramo de columna) y
    ''' Ver > Elementos verticales oculta solo la columna; el botón 3D del piso P2, con la ventana
    ''' abierta, deja visible solo la viga de P2 y sin columnas; el botón 3D de todo la redibuja completa.
    ''' </summary>
    <Fact>
    Public Sub Vista3D_MenuYBotonesDeLaCinta()
        CrearEstructura()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim Llamar = Sub(Nombre As String, Emisor As Object) GetType(FormularioPpal).GetMethod(Nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {Emisor, EventArgs.Empty})
        Dim Vista = Function() draraTro.My.MyProject.Forms.SolidView
        Dim Otros = ConDialogos(Sub()
                                    If Vista().Visible Then Vista().Close()
                                    Llamar("VistaTradicional3D_Click", F.VistaTradicional3DToolStripMenuItem)
                                    Assert.Equal(3, Sólidos(Vista().Model1, "Beam"))
                                    Assert.Equal(1, Sólidos(Vista().Model1, "Column", True))
                                    Vista().ElementosVerticalesToolStripMenuItem.PerformClick()
                                    Assert.Equal(0, Sólidos(Vista().Model1, "Column", True))
                                    Assert.Equal(3, Sólidos(Vista().Model1, "Beam", True))
                                    F.RibbonPisoViga.SelectedIndex = 1
                                    Llamar("RibbonButton3D_Click", F.RibbonButton3D2)
                                    Assert.Equal(0, Sólidos(Vista().Model1, "Column"))
                                    Dim Visibles = Vista().Model1.Entities.OfType(Of devDept.Eyeshot.Entities.Mesh).Where(Function(x) x.Visible).ToList()
                                    Assert.Single(Visibles)
                                    Assert.Equal(2, CInt(Visibles(0).XData(0).Value))
                                    Llamar("RibbonButton3D_Click", F.RibbonButton3D1)
                                    Assert.Equal(3, Sólidos(Vista().Model1, "Beam", True))
                                    Assert.Equal(1, Sólidos(Vista().Model1, "Column", True))
                                    Vista().Close()
                                End Sub)
        Assert.Empty(Otros)
    End Sub

    ''' <summary>Vista 3D de un proyecto con solo una columna (ningún piso de vigas): Ver > Seleccionar todo deja la columna a la vista.</summary>
    <Fact>
    Public Sub Vista3D_SinVigas_SeleccionarTodo()
        CrearEstructura()
        BeamsModule.DisBeams = New Object(33, 0) {}
        FillPisosVigaCB()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim Vista = Function() draraTro.My.MyProject.Forms.SolidView
        Assert.Empty(ConDialogos(Sub()
                                     If Vista().Visible Then Vista().Close()
                                     GetType(FormularioPpal).GetMethod("VistaTradicional3D_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
                                     Vista().SeleccionarTodoToolStripMenuItem.PerformClick()
                                     Assert.Equal(1, Sólidos(Vista().Model1, "Column", True))
                                     Vista().Close()
                                 End Sub))
    End Sub

    ''' <summary>
    ''' Planta y alzado del modelador a la cota 3: la planta Z = 3 tiene la planta y el eje de B1 y
    ''' B2 y la columna C1 centrada en (2, 3); el alzado Y = 3 tiene los sólidos y ejes de B2 y C1.
    ''' </summary>
    <Fact>
    Public Sub PlantaYAlzado_DelModelador()
        CrearEstructura()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim M = F.MyModel1
        Dim Capa = Function(Nombre As String) M.Entities.Where(Function(x) x.LayerName = Nombre).ToList()
        Assert.Empty(ConDialogos(Sub() F.RibbonStruc_Comand(F.RibbonStrucplanview, EventArgs.Empty)))
        Assert.Equal("Z = 3    P1", F.TS_LabelStruc_General.Text)
        Assert.Equal({0, 1}, Capa("BEAMS-PLAN").Select(Function(x) CInt(x.XData(0).Value)))
        Assert.Equal({0, 1}, Capa("FRAME-BEAMS").Select(Function(x) CInt(x.XData(0).Value)))
        Dim Columna = Assert.Single(Capa("COLUMNS-PLAN"))
        Assert.Equal(2.0, (Columna.BoxMin.X + Columna.BoxMax.X) / 2, 6)
        Assert.Equal(0.5, Columna.BoxMax.Y - Columna.BoxMin.Y, 6)
        Assert.Empty(ConDialogos(Sub() F.RibbonStruc_Comand(F.RibbonStrucelevationview, EventArgs.Empty)))
        Assert.Equal("Y = 3", F.TS_LabelStruc_General.Text)
        Assert.Equal(1, CInt(Assert.Single(Capa("S-BEAMS")).XData(0).Value))
        Assert.Equal(1, Capa("S-COLUMNS").Count)
        Assert.Equal(1, Capa("FRAME-BEAMS").Count)
        Assert.Equal(1, Capa("FRAME-COLUMNS").Count)
    End Sub
    ''' <summary>
    ''' Ver en vista tradicional: la planta de vigas del piso P1 en su ventana, con el panel inferior
    ''' recogido; pinta B1 y B2 (B2, en y = 3, más arriba) y no B3, de P2; al cerrar vuelve el panel.
    ''' </summary>
    <Fact>
    Public Sub PlantaDeVigas_VistaTradicional()
        CrearEstructura()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        BeamsModule.DrawBeams = True
        Assert.Empty(ConDialogos(Sub()
                                     F.RibbonPisoViga.SelectedIndex = 0
                                     GetType(FormularioPpal).GetMethod("VerEnVistaTradicional_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
                                     Application.DoEvents()
                                 End Sub))
        Dim P = draraTro.My.MyProject.Forms.PlantaVigas
        Assert.True(F.PanelInfVigas.Panel2Collapsed)
        Assert.IsType(Of System.Drawing.Drawing2D.GraphicsPath)(BeamsModule.DisBeams(26, 0))
        Assert.Null(BeamsModule.DisBeams(26, 2))
        Dim B2 = CType(BeamsModule.DisBeams(26, 1), System.Drawing.Drawing2D.GraphicsPath).GetBounds()
        Assert.True(B2.Bottom < CType(BeamsModule.DisBeams(26, 0), System.Drawing.Drawing2D.GraphicsPath).GetBounds().Top)
        P.Close()
        Assert.False(F.PanelInfVigas.Panel2Collapsed)
    End Sub
    ''' <summary>Secciones y materiales del modelador como los tiene el programa al iniciar (leídos en un dominio nuevo).</summary>
    Private Shared Sub EstadoInicial()
        AppDomain.CurrentDomain.SetData("M", ColumnsModule.MaterialesEstructura)
        AppDomain.CurrentDomain.SetData("S", BeamsModule.SeccionesBeamEstructura)
        AppDomain.CurrentDomain.SetData("V", ColumnsModule.SeccionesVertEstructura)
    End Sub

    ''' <summary>Modelo nuevo: Materiales, Secciones horizontales / de acero y verticales crean su material y sección por defecto.</summary>
    <Fact>
    Public Sub ModeloNuevo_MaterialesYSeccionesPorDefecto()
        Dim D = AppDomain.CreateDomain("Nuevo", Nothing, AppDomain.CurrentDomain.SetupInformation)
        D.DoCallBack(AddressOf EstadoInicial)
        ColumnsModule.MaterialesEstructura = D.GetData("M")
        BeamsModule.SeccionesBeamEstructura = D.GetData("S")
        ColumnsModule.SeccionesVertEstructura = D.GetData("V")
        AppDomain.Unload(D)
        Dim M As New Add_material, S As New Add_Section_Beam_Steel
        M._Load(0)
        S._Load(0)
        Assert.Equal("fc21", M.ListaCB.Text)
        Assert.Equal("Bm1 0.4x0.5", S.ListaCB.Text)
        Assert.Equal("Col 55x165", PlanStructureModule.Get_FirstVerticalSection())
    End Sub

    ''' <summary>Modelo nuevo (tabla de columnas vacía): "addcolumn" en 0,0 crea C1 allí y la lista de columnas la muestra.</summary>
    <Fact>
    Public Sub ModeloNuevo_PrimeraColumna()
        ColumnsModule.Av_Vertical = New Object(0, 0) {}
        ColumnsModule.Num_Combos(0) = 4
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        PlanStructureModule.ComandoEstructura = "addcolumn"
        PlanStructureModule.PointSpecified = New Point3D(0, 0, 0)
        Using Reloj As New Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       Dim C = draraTro.My.MyProject.Forms.CrearColumnas
                                       If Not C.Visible Then Exit Sub
                                       Reloj.Stop()
                                       C.Nombre.Text = "C1"
                                       C.Aceptar.PerformClick()
                                   End Sub
            Reloj.Start()
            F.MyModel1.VirtualLeftClick()
        End Using
        Assert.Equal(0, UBound(ColumnsModule.Av_Vertical, 2))
        Assert.Equal("C1", ColumnsModule.Av_Vertical(3, 0))
        Assert.Equal("C1", F.RibbonColActual.TextBoxText)
    End Sub

    ''' <summary>Vigas sin columnas ni ejes (tabla de columnas vacía): Planta, Elevación y 3D dibujan las vigas; Borrar quita una.</summary>
    <Fact>
    Public Sub VigasSinColumnas_PlantaElevacionY3D()
        CrearEstructura()
        ColumnsModule.Av_Vertical = New Object(0, 0) {}
        ColumnsModule.AxisX.Clear()
        ColumnsModule.AxisY.Clear()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Assert.Empty(ConDialogos(Sub() F.RibbonStruc_Comand(F.RibbonStrucplanview, EventArgs.Empty)))
        Assert.Equal(2, F.MyModel1.Entities.Where(Function(x) x.LayerName = "BEAMS-PLAN").Count())
        Assert.Empty(ConDialogos(Sub() F.RibbonStruc_Comand(F.RibbonStrucelevationview, EventArgs.Empty)))
        Assert.Equal(1, Sólidos(F.MyModel1, "Beam"))
        F.Vista3DEstructura(F.MyModel1)
        Assert.Equal(3, Sólidos(F.MyModel1, "Beam"))
        F.MyModel1.Entities(0).Selected = True
        F.RibbonStruc_Comand(F.RibbonStrucerase, EventArgs.Empty)
        Assert.Equal(1, UBound(BeamsModule.DisBeams, 2))
        ' La ventana de vistas queda en la cota 0, como la encuentran las demás pruebas.
        draraTro.My.MyProject.Forms.Vistas_Planta_Alzado.Coordenada.Value = 0
    End Sub

    ''' <summary>Una palabra escrita que no es un comando ("axis") solo cierra la entrada.</summary>
    <Fact>
    Public Sub EntradaDinamica_PalabraQueNoEsComando()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        F.FloatTextCommand("Mostrar", "axis")
        PlanStructureModule.DynamicInput(F.DynamicControl, New KeyPressEventArgs(Chr(13)))
        Assert.False(F.DynamicControl.Visible)
    End Sub
End Class
