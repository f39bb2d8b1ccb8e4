Imports System.IO

''' <summary>
''' Guardar y aplicar la configuración, tabla de barras por defecto, colores, listas de capas,
''' estilos, alturas, traslapos y ganchos, y los manejadores de los controles de la configuración.
''' El archivo que escribe GuardarConfiguracion es el que lee LoadSettings (Settings.LoadFile.vb).
''' </summary>
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Archivo de configuración que se carga al iniciar y que Aplicar actualiza.
    ''' </summary>
    Public Shared ReadOnly Property ArchivoConfiguracion As String
        Get
            ' The startup settings file is always SETTINGS.txt in the executable's folder. Saving
            ' to another file from the menu does not change which file is read at startup.
            Return Path.Combine(Application.StartupPath, "SETTINGS.txt")
        End Get
    End Property

    ''' <summary>
    ''' Unidades, reducciones, traslapos, ganchos y tabla de barras por defecto, y luego el archivo
    ''' de configuración si existe. Se llama al abrir la ventana principal.
    ''' </summary>
    Public Sub CargarConfiguracionInicial()
        ' Defaults are loaded first: internal variables, units, strain values, hooks and laps, and
        ' the eighth-inch bar table. The settings file, read afterwards, can then override them.
        ' If no file exists, the defaults are all there is.
        VariablesInternas()
        UNITS.SetDefaultUnits()
        Strain.DefaultVal_Click(Nothing, EventArgs.Empty)
        DibujoRefuerzo.Ganchos_Traslapos()
        DefaultBarDG("1")
        If File.Exists(ArchivoConfiguracion) Then
            LoadSettings(File.ReadAllLines(ArchivoConfiguracion))
        Else
            ' With no file, the drawing lists and lap/hook lists are built from the default table
            ' that DefaultBarDG just filled. The bar selectors are filled from it too.
            SetListBoxes()
            AddBarsToUD()
        End If
        ' Sin archivo de configuración, los temporales (y LANG.txt) van a TEMPEXA junto al programa.
        If RutaSysvar.Text = "" Then RutaSysvar.Text = Path.Combine(Application.StartupPath, "TEMPEXA")
        ' This runs only when nothing has set SysVar(10) yet. Actualizar_Click then copies
        ' RutaSysvar into it with a trailing separator and creates the folder. Other code can then
        ' build temporary paths by plain concatenation.
        If CStr(SysVar(10)) = "" And RutaSysvar.Text <> "" Then Actualizar_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Variables internas de diseño (SysVar) con su descripción; la consola (comando sysvar) las
    ''' muestra y cambia. La carpeta temporal, SysVar(10), viene de RutaSysvar.
    ''' </summary>
    Private Sub VariablesInternas()
        ' Only the listed indices get defaults here. Indices 10 and 11 get a description but no
        ' value. SysVar holds numbers, a Boolean (16) and the folder string (10), so code reading
        ' it converts with CStr or similar.
        SysVar(0) = 1 : DescriptionSys(0) = "0: relación máxima entre el confinamiento requerido y el colocado"
        SysVar(3) = 10 : DescriptionSys(3) = "3: descuento de b y h para el núcleo confinado (cm)"
        SysVar(4) = 15 : DescriptionSys(4) = "4: separación máxima entre ramas de estribo (cm)"
        SysVar(7) = 50 : DescriptionSys(7) = "7: tamaño inicial de las tablas de secciones y materiales"
        SysVar(9) = 15 : DescriptionSys(9) = "9: separación entre barras longitudinales con soporte lateral (cm)"
        DescriptionSys(10) = "10: carpeta de archivos temporales"
        DescriptionSys(11) = "11: tamaño de fibra del diagrama momento-curvatura (m)"
        SysVar(12) = 0.0095 : DescriptionSys(12) = "12: diámetro del estribo de vigas (m)"
        SysVar(13) = 0.05 : DescriptionSys(13) = "13: separación entre capas de refuerzo de vigas (m)"
        SysVar(16) = False : DescriptionSys(16) = "16: mensajes de avance del dibujo en la consola (True/False)"
    End Sub

    ''' <summary>
    ''' La ventana guarda la configuración en uso (tabla de barras, recubrimientos, capas): al
    ''' cerrarla se oculta en lugar de descartarse con esos valores.
    ''' </summary>
    Private Sub Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user is cancelled, and the window is hidden instead. Closes caused
        ' by application exit or system shutdown proceed, so the program can still end.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    'Campos separados por ";" como los lee LoadSettings
    Private Function Unir(ParamArray Valores() As Object) As String
        ' CStr turns Booleans into "True"/"False" and Nothing into an empty field. A null grid
        ' cell therefore still takes one position and the field count per line stays fixed.
        Return String.Join(";", Valores.Select(Function(v) CStr(v)))
    End Function

    ''' <summary>
    ''' Writes one header line per section, then that section's values joined by ";". Field order
    ''' inside each line is positional. Adding, removing or reordering an argument shifts every
    ''' later field for the reader, so changes must be mirrored in LoadSettings.
    ''' </summary>
    Public Sub GuardarConfiguracion(Archivo As String)
        Dim L As New List(Of String)
        ' Lines are collected in memory and written in one call at the end. If reading any control
        ' throws, the existing file is left as it was and the error is shown.
        Try
            L.Add("SETTINGS_PAGE1")
            L.Add(Unir(CB_DMO.Checked, CB_DES.Checked, CB_DMI.Checked, OverStrenghtUD.Value, FyTB.Value,
                       MomentAmplificationTB.Value, VertexTB.Value, phi1TB.Value, phi2TB.Value,
                       RecubrimientoTXT.Value, RecubrimientoVigasTXT.Value, RecubrimientoGanchoTB.Value,
                       Recubrimiento2VigasTB.Value, TipoACol.Checked, TipoBCol.Checked, TipoAVigas.Checked,
                       TipoBVigas.Checked, Seismic180CB.Checked, RecubrimientoMurosTXT.Value, FyWire.Value,
                       OptimizarSecciones.Checked))
            L.Add("SETTINGS_STRAIN")
            L.Add(Unir(Interaction_diagram_code.phi1, Interaction_diagram_code.phi2,
                       Interaction_diagram_code.E1, Interaction_diagram_code.E2, Interaction_diagram_code.Ec,
                       Interaction_diagram_code.FcRed, Interaction_diagram_code.FcExcentricity))
            L.Add("SETTINGS_PAGE2_ACAD_INFO")
            L.Add(Unir(Reinforcementlayer, Reinforcementlayer2, Boxlayer, hatchlayer, textlayer,
                       HatchBoundaryLayer, Barnotationlayer, ReinfDimlayer, LevelDimlayer, Sdrytextlayer,
                       titlelayer, sectionLayer, HookLayer, StirrupLayer, SectionBarLayer, AxisLayer,
                       AxisTextLayer, ExternalDimStyle, InternalDimstyle, SectionNmaterialDimStyle,
                       StirrupDimStyle, TextStyle, patternName, Maintextheight, ScdryTextHeight,
                       titletextheight, EscalaGeneral, EscalaSeccion, AxisTextHeight))
            L.Add("SETTINGS_PAGE2")
            L.Add(Unir(PulgadasCB.Checked, DiametroEstriboCB.Checked, SeparacionCMCB.Checked,
                       EstriboUnNivelCB.Checked, NotacionDiamTB.Text, NotacionLongitudTB.Text,
                       NotacionDeEstriboTB.Text, NotacionDeGanchoTB.Text, GanchosEnEstribosCB.Checked,
                       IndicativoSeparacionEstribosTB.Text, IndicativoSeccionTB.Text,
                       CotaMaterialCantidadTB.Text, KgCM2CB.Checked, SeccionesCMCB.Checked,
                       ParentesisSectionCB.Checked, SeparacionTXTvertTB.Text, SeparacionTraslaposTB.Text,
                       RedondeoTB.Text, LongitudRectaLongitudTotal.Checked))
            L.Add("SETTINGS_PAGE3")
            L.Add(Unir(CNiv.Value, AnchoCajaEstribosTB.Value, EspacioCajasTB.Value, CAJANIVELESCB.Checked,
                       CAJAESTRIBOSCB.Checked, CAJAINFOCB.Checked, EntreS.Value, AnclajeF.Value, Prefijo.Text,
                       CUBIERTA.Text, Niveles2.Checked, Niveles1.Checked, IndicadorNivelCB.Checked,
                       HatchPisoCB.Checked, AcotarTraslaposCB.Checked, CotaRefNivelColCB.Checked,
                       SBVerticalesTB.Value, TextoEstribos90Cl.Checked, ESTRIBOSCENTROCB.Checked,
                       CotasEstribosColCB.Checked, EstribosNudosCortoCB.Checked, DistanciaATitulosUD.Value,
                       BordeinferiorAlRefuerzoUD.Value, AlturaCajaSuperiorUD.Value, CajaRefuerzoCB.Checked,
                       TextoNivelSobreIndicador.Checked, SeccionDerRB.Checked, DistanciaCotaSeccionUD.Value,
                       MaterialDerRB.Checked, DistanciaCotaMaterialUD.Value, AnchoFlechaEstribosUD.Value,
                       AlternarTextoCol.Checked, EmpalmeSinQuiebreCOl.Checked, TextoLongitudGanchos.Checked,
                       GanchosHaciaUnLado.Checked, RadioConvAlzadoUD.Value, RadioConvSeccionUD.Value,
                       EncerrarTextoConvenciones.Checked, RadioEncierraTextoUD.Value,
                       FactorEscalaSeccionCOLUD.Value, EstriboABarraUD.Value, CAJADEMallasCB.Checked,
                       AnchoCajaSUPLMTB.Value, AnchoCajaMallasTB.Value))
            L.Add("SETTINGS_PAGE4")
            L.Add(Unir(LoadTimeBeamsCB.SelectedIndex, C1UD.Value, C2UD.Value, C3UD.Value, LLDefl_CB.Checked,
                       C4UD.Value, ReductionDfl_CB.Checked, Defl_Reduction_ValueUD.Value,
                       RenglonesUpDown.Value, TraslapoVigasEnEsquema.Checked, PrefijoFilasVigas.Text,
                       ShowRowNBeam.Checked, CajasViga.Checked, HatchVigas.Checked, SubrayarVigaCB.Checked,
                       SuavizarCajaVigas.Checked, SuaveVigasUD.Value, AlturaCajaViga.Value, Dist1Vigas.Value,
                       RadioEjeViga.Value, CajaAEjeViga.Value, BEAMAXIS1.Checked, BEAMAXIS2.Checked,
                       CotaRefVigasCB.Checked, CotaTraslapoVigasCB.Checked, AcotarEjesVigas.Checked,
                       AcotarLucesApoyosCB.Checked, AcotarCoordenadasVigaCB.Checked, TramosFCvigasCB.Checked,
                       SeccionesvigasCB.Checked, DistanciaVerticalCotasVigasUD.Value, OmitirCotaBeamUD.Value,
                       GanchoFalsoViga.Checked, GanchoFalsoVigaUD.Value, GanchoRealViga.Checked,
                       CajaARefInfUD.Value, CajaARefSupUD.Value, CajaACotaRefInfUD.Value,
                       CajaACotaRefSupUD.Value, SeparacionBarrasVigas.Value, AlturaFlechaEstribosUD.Value,
                       EscalaSeccionesVigaUD.Value, EmpalmeVigaSinQuiebre.Checked, AcotarAejes.Checked,
                       PrefijoEstriboVigas.Text, GanchoVigasCB.Checked))
            L.Add("SETTINGS_PAGE5")
            L.Add(Unir(RutaSysvar.Text, Tolerancia1.Text, Tolerancia2.Text, FillDiagrams.Checked,
                       AutoSaveInterval.Value))
            L.Add("SETTINGS_V20113")
            L.Add(Unir(MagnificarMColumnasCB.Checked, MagnificarMMurosCB.Checked,
                       SeparadorEstriboGanchoTB.Text, EstribosEnCajonCB.Checked, TraslaposSinCotaCB.Checked,
                       DistanciaCotaATraslapoUD.Value, BarrasAColorCB.Checked, FcEsquemaVigasCB.Checked,
                       DistanciaCotaATraslapoSUPUD.Value, DistanciaCotaATraslapoINFUD.Value,
                       HatchSeccionesVertCB.Checked, CotaApoyoVigaSobreCajaCB.Checked,
                       CotaApoyoVigaSobreCajaCB.Checked, MostrarEstribosVigaCB.Checked,
                       SuplementarioMaxUD.Value, ReducirHorizontalMurosUD.Value, ImprimirGrosorCB.Checked,
                       LongCentimetrosCB.Checked, GanchoenSCB.Checked, DesfaceEstribosVigasUD.Value,
                       CFVD_Muros.Checked, BEAMAXIS3.Checked))
            L.Add("SETTINGS_PAGE1_RBAR")
            ' Cast(Of Object) is needed because a numeric array cannot be passed as the Object
            ' ParamArray. Without it, the whole array would become one argument. Take limits each
            ' line to at most 20, 10, 5 and 5 values.
            L.Add(Unir(traslapos.Take(20).Cast(Of Object).ToArray()))
            L.Add(Unir(ganchos.Take(10).Cast(Of Object).ToArray()))
            L.Add(Unir(ganchos135.Take(5).Cast(Of Object).ToArray()))
            L.Add(Unir(ganchos180.Take(5).Cast(Of Object).ToArray()))
            L.Add("SETTINGS_PAGE1_NEW_RBAR")
            ' The row count is written before the rows so the reader knows how many bar lines
            ' follow before the Colors header.
            L.Add(DG.RowCount)
            For k = 0 To DG.RowCount - 1
                ' Only columns 1 to 8 are saved. Column 0 is just the row index that Aplicar_Click
                ' renumbers. Column 9 holds the color, saved separately below.
                Dim Celdas(7) As Object
                For c = 1 To 8
                    Celdas(c - 1) = DG.Rows(k).Cells(c).Value
                Next
                L.Add(Unir(Celdas))
            Next
            L.Add("Colors")
            For k = 0 To DG.RowCount - 1
                Dim Fondo As Color = DG.Rows(k).Cells(9).Style.BackColor
                ' Colors go one per bar row, in the same order as the rows above. A cell whose
                ' background was never set writes "Empty" instead of an ARGB integer.
                L.Add(If(Fondo.IsEmpty, "Empty", CStr(Fondo.ToArgb())))
            Next
            ' WriteAllLines replaces the whole file. A row count line such as 15 is written as
            ' text through implicit conversion.
            File.WriteAllLines(Archivo, L)
        Catch ex As Exception
            MsgBox(LANG_M(85, 4) & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub GuardarConfiguracionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuardarConfiguracionToolStripMenuItem.Click
        Dim Dialogo As New SaveFileDialog With {.Filter = "Configuración (*.txt)|*.txt", .FileName = "SETTINGS.txt"}
        ' Saving here writes the chosen file only. The startup file changes only through
        ' Aplicar_Click or SetTolerance_Click.
        If Dialogo.ShowDialog() = DialogResult.OK Then GuardarConfiguracion(Dialogo.FileName)
    End Sub

    Private Sub AbrirConfiguracionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirConfiguracionToolStripMenuItem.Click
        Dim Dialogo As New OpenFileDialog With {.Filter = "Configuración (*.txt)|*.txt|*.*|*.*"}
        ' Loading a file fills the controls but does not write SETTINGS.txt. The values are used
        ' at the next start only after Aplicar is pressed.
        If Dialogo.ShowDialog() = DialogResult.OK Then LoadSettings(File.ReadAllLines(Dialogo.FileName))
    End Sub

    'El intervalo nuevo rige desde ahora en la ventana principal abierta. Mientras la ventana se
    'construye (InitializeComponent fija el mínimo) aún no es la instancia de My.Forms que lee.
    Private Sub AutoSaveInterval_ValueChanged(sender As Object, e As EventArgs) Handles AutoSaveInterval.ValueChanged
        If My.Forms.Settings Is Nothing Then Exit Sub
        ' Every open main window restarts its autosave with the new interval, not just the one
        ' that opened this form.
        For Each Ventana In Application.OpenForms.OfType(Of FormularioPpal)()
            Ventana.IniciarAutoguardado(Nothing, EventArgs.Empty)
        Next
    End Sub

    ''' <summary>
    ''' Aplica la tabla de barras (listas de la ventana principal y colores) y guarda la configuración
    ''' para el próximo inicio.
    ''' </summary>
    Public Sub Aplicar_Click(sender As Object, e As EventArgs) Handles Aplicar.Click
        ' The color array is resized to the row count. With an empty grid it still keeps one
        ' element, because of Math.Max with 0.
        ReDim BarColors(Math.Max(DG.RowCount - 1, 0))
        For k = 0 To DG.RowCount - 1
            ' Column 0 is renumbered so the index matches row order after rows were pasted,
            ' deleted or reordered.
            DG.Rows(k).Cells(0).Value = k
            BarColors(k) = DG.Rows(k).Cells(9).Style.BackColor
        Next
        OldBars = False
        ' The bar selectors and lists are rebuilt from the grid before saving, so the saved file
        ' and the lists in use agree.
        AddBarsToUD()
        SetListBoxes()
        GuardarConfiguracion(ArchivoConfiguracion)
    End Sub

    ''' <summary>
    ''' Tabla de barras: "1" octavos de pulgada (2 a 18, rotulados #2 a #18), "2" métrica (6M a 50M), "3" pulgadas,
    ''' "4" milimetradas. Área en cm²; longitudes en m: desarrollo a tracción 48 db (60 db sobre
    ''' 19 mm), a compresión 22 db, ganchos de 90° 12 db, 135° 6 db (mín. 0.075), 180° 4 db (mín.
    ''' 0.065) y gancho estándar 20 db (mín. 0.15).
    ''' </summary>
    Public Sub DefaultBarDG(Tipo As String)
        ' Any Tipo other than "2", "3" or "4", including an empty string, falls to the eighth-inch
        ' table. All four tables have 15 bars.
        Dim Nombres() As String, Diametros() As Double
        Select Case Tipo
            Case "2"
                Diametros = {6, 8, 10, 12, 14, 16, 18, 20, 22, 25, 28, 32, 36, 40, 50}
                Nombres = Diametros.Select(Function(d) d & "M").ToArray()
            Case "3"
                Nombres = {"1/4""", "5/16""", "3/8""", "1/2""", "5/8""", "3/4""", "7/8""", "1""", "1-1/8""", "1-1/4""", "1-3/8""", "1-1/2""", "1-3/4""", "2""", "2-1/4"""}
                Diametros = {0.25, 0.3125, 0.375, 0.5, 0.625, 0.75, 0.875, 1, 1.125, 1.25, 1.375, 1.5, 1.75, 2, 2.25}
                ' Inch diameters are converted to millimetres so all tables feed the same formulas
                ' below. For example, 3/4" gives 0.75 × 25.4 = 19.05 mm.
                Diametros = Diametros.Select(Function(d) d * 25.4).ToArray()
            Case "4"
                Diametros = {6, 8, 10, 12, 14, 16, 18, 20, 22, 25, 28, 32, 36, 40, 50}
                Nombres = Diametros.Select(Function(d) "Ø" & d & "mm").ToArray()
            Case Else
                Dim Octavos() As Double = {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 16, 18}
                ' Sin el prefijo: los rótulos anteponen NotacionDiamTB ("#") al nombre
                Nombres = Octavos.Select(Function(n) CStr(n)).ToArray()
                ' For example, bar 8 is 8/8 × 25.4 = 25.4 mm. Bar 18 is 57.15 mm.
                Diametros = Octavos.Select(Function(n) n / 8 * 25.4).ToArray()
        End Select
        ' Setting RowCount resizes the grid to exactly the table length, dropping or adding rows
        ' before the cells are filled.
        DG.RowCount = Nombres.Length
        For k = 0 To Nombres.Length - 1
            ' db is in metres. The area uses the diameter in centimetres, so column 2 is in cm².
            Dim db As Double = Diametros(k) / 1000
            ' Bar 8 (db 0.0254) gives area 5.07 cm². It is above 0.0191, so tension development is
            ' 60 × db = 1.52, compression 0.56, 90° hook 0.305, 135° 0.152, 180° 0.102 and
            ' standard hook 0.51. Bar 6 (db 0.01905) stays at 48 × db = 0.91. Bar 2 (db 0.00635)
            ' takes the minimums 0.075, 0.065 and 0.15.
            Dim Valores() As Object = {k, Nombres(k), Math.Round(Math.PI / 4 * (Diametros(k) / 10) ^ 2, 2), Math.Round(db * If(db <= 0.0191, 48, 60), 2),
                Math.Round(22 * db, 2), Math.Round(12 * db, 3), Math.Round(Math.Max(6 * db, 0.075), 3), Math.Round(Math.Max(4 * db, 0.065), 3), Math.Round(Math.Max(20 * db, 0.15), 2)}
            For c = 0 To 8
                DG.Rows(k).Cells(c).Value = Valores(c)
            Next
        Next
        ' Colors are reset with the table, so a new table never keeps colors from the previous
        ' one.
        SetDefColors()
    End Sub

    'Colores por defecto de las barras (columna 9 de la tabla y BarColors)
    Public Sub SetDefColors()
        Dim Paleta() As Color = {Color.Red, Color.Yellow, Color.Green, Color.Cyan, Color.Blue, Color.Magenta, Color.Orange, Color.Brown, Color.Purple, Color.Gray}
        ReDim BarColors(Math.Max(DG.RowCount - 1, 0))
        For k = 0 To DG.RowCount - 1
            ' The palette has ten colors, so row 10 (the eleventh bar) wraps back to red.
            BarColors(k) = Paleta(k Mod Paleta.Length)
            DG.Rows(k).Cells(9).Style.BackColor = BarColors(k)
        Next
    End Sub

    'Capas, estilos y alturas de dibujo en el orden de SETTINGS_PAGE2_ACAD_INFO
    Private Function ValoresDibujo() As String()
        ' Returns 29 values whose positions are fixed: 0–16 layers, 17–22 styles and 23–28 heights
        ' and scales. The order must match NombresDibujo and the SETTINGS_PAGE2_ACAD_INFO line in
        ' GuardarConfiguracion. Numeric heights become strings here.
        Return {Reinforcementlayer, Reinforcementlayer2, Boxlayer, hatchlayer, textlayer, HatchBoundaryLayer, Barnotationlayer, ReinfDimlayer,
            LevelDimlayer, Sdrytextlayer, titlelayer, sectionLayer, HookLayer, StirrupLayer, SectionBarLayer, AxisLayer, AxisTextLayer,
            ExternalDimStyle, InternalDimstyle, SectionNmaterialDimStyle, StirrupDimStyle, TextStyle, patternName,
            Maintextheight, ScdryTextHeight, titletextheight, EscalaGeneral, EscalaSeccion, AxisTextHeight}
    End Function

    ''' <summary>
    ''' Names are indexed in parallel with ValoresDibujo. Inserting a name without inserting its
    ''' value in the same position mislabels every later entry.
    ''' </summary>
    Private ReadOnly NombresDibujo() As String = {"Reinforcementlayer", "Reinforcementlayer2", "Boxlayer", "hatchlayer", "textlayer", "HatchBoundaryLayer",
        "Barnotationlayer", "ReinfDimlayer", "LevelDimlayer", "Sdrytextlayer", "titlelayer", "sectionLayer", "HookLayer", "StirrupLayer",
        "SectionBarLayer", "AxisLayer", "AxisTextLayer", "ExternalDimStyle", "InternalDimstyle", "SectionNmaterialDimStyle", "StirrupDimStyle",
        "TextStyle", "patternName", "Maintextheight", "ScdryTextHeight", "titletextheight", "EscalaGeneral", "EscalaSeccion", "AxisTextHeight"}

    'Cambia un valor de dibujo por su posición en ValoresDibujo, usando LoadSettings sobre esa sección
    Private Sub AsignarDibujo(Indice As Integer, Valor As String)
        ' The full section line is rebuilt with one value replaced. The new value then passes
        ' through the same reader as a loaded file instead of being assigned to a variable here.
        Dim v = ValoresDibujo()
        v(Indice) = Valor
        LoadSettings(New String() {"SETTINGS_PAGE2_ACAD_INFO", String.Join(";", v)})
    End Sub

    ''' <summary>
    ''' Llena las listas: capas (0 a 16), estilos (17 a 22) y alturas y escalas (23 a 28) de dibujo;
    ''' traslapos por barra con la clase A (1.0 ld) o B (1.3 ld) de columnas y de vigas (la clase queda en
    ''' ClaseTraslapoC y ClaseTraslapoV para los alzados); y ganchos de
    ''' 90°, 135° y 180° de la tabla de barras.
    ''' </summary>
    Public Sub SetListBoxes()
        Dim v = ValoresDibujo()
        ' Each tuple is (names list, values list, first index, last index). This gives 17 layers,
        ' 6 styles and 6 heights or scales.
        For Each Par In {(LAYERS1LB, LAYERS2LB, 0, 16), (STYLE1LB, STYLE2LB, 17, 22), (HEIGHT1LB, HEIGHT2LB, 23, 28)}
            Par.Item1.Items.Clear() : Par.Item2.Items.Clear()
            For k = Par.Item3 To Par.Item4
                Par.Item1.Items.Add(NombresDibujo(k))
                ' Appending "" turns a Nothing value into an empty item instead of failing.
                Par.Item2.Items.Add(v(k) & "")
            Next
        Next
        ' Class A is used only when its box is checked; otherwise the factor is class B's 1.3.
        ' Columns and beams are chosen independently.
        Dim ClaseCol As Double = If(TipoACol.Checked, 1.0, 1.3), ClaseVigas As Double = If(TipoAVigas.Checked, 1.0, 1.3)
        ClaseTraslapoC = ClaseCol : ClaseTraslapoV = ClaseVigas
        For Each Lista In {EMPALMES1LB, EMPALMES2LB, EMPALMES3LB, GANCHOS2LB, GANCHOS_E2LB, GANCHOS_180_2LB}
            Lista.Items.Clear()
        Next
        ' One item is added per grid row in row order. List index k therefore equals grid row k,
        ' which ListasBarras_Click relies on.
        For k = 0 To DG.RowCount - 1
            Dim c = DG.Rows(k).Cells
            EMPALMES1LB.Items.Add(c(1).Value & "")
            ' Val reads column 3 (tension development) with "." as the decimal point, and an empty
            ' cell gives 0. For bar 8 under class B, 1.52 × 1.3 = 1.976, shown as 1.98.
            EMPALMES2LB.Items.Add(Math.Round(Val(CStr(c(3).Value)) * ClaseCol, 2))
            EMPALMES3LB.Items.Add(Math.Round(Val(CStr(c(3).Value)) * ClaseVigas, 2))
            GANCHOS2LB.Items.Add(c(5).Value & "")
            GANCHOS_E2LB.Items.Add(c(6).Value & "")
            GANCHOS_180_2LB.Items.Add(c(7).Value & "")
        Next
    End Sub

    ''' <summary>
    ''' The handler is bound to both radio buttons, so switching fires it once per button. The
    ''' second run simply rebuilds the same lists.
    ''' </summary>
    Public Sub TipoACol_CheckedChanged(sender As Object, e As EventArgs) Handles TipoACol.CheckedChanged, TipoBCol.CheckedChanged
        SetListBoxes()
    End Sub

    Public Sub TipoBVigas_CheckedChanged(sender As Object, e As EventArgs) Handles TipoBVigas.CheckedChanged, TipoAVigas.CheckedChanged
        SetListBoxes()
    End Sub

    'Edita el valor elegido en una lista de capas, estilos o alturas
    Private Sub ListasDibujo_Click(sender As Object, e As EventArgs) Handles LAYERS2LB.Click, STYLE2LB.Click, HEIGHT2LB.Click
        Dim Lista As ListBox = sender
        If Lista.SelectedIndex < 0 Then Exit Sub
        ' The list position is offset by its section's first index. For example, the second style
        ' item edits value 18.
        Dim Inicio As Integer = If(Lista Is LAYERS2LB, 0, If(Lista Is STYLE2LB, 17, 23))
        ' The prompt shows the item's name and the current value. Cancel returns "", so an empty
        ' value can never be set this way.
        Dim Nuevo = InputBox(NombresDibujo(Inicio + Lista.SelectedIndex), Me.Text, Lista.SelectedItem)
        If Nuevo = "" Then Exit Sub
        AsignarDibujo(Inicio + Lista.SelectedIndex, Nuevo)
    End Sub

    'Edita traslapos (columna 3 de la tabla, sin la clase) y ganchos (columnas 5 a 7) de la barra elegida
    Private Sub ListasBarras_Click(sender As Object, e As EventArgs) Handles EMPALMES2LB.Click, EMPALMES3LB.Click, GANCHOS2LB.Click, GANCHOS_E2LB.Click, GANCHOS_180_2LB.Click
        Dim Lista As ListBox = sender
        Dim k As Integer = Lista.SelectedIndex
        ' The selected index is also the grid row, because SetListBoxes adds one item per row in
        ' order. The range check guards against a list that is out of step with the grid.
        If k < 0 Or k >= DG.RowCount Then Exit Sub
        Dim Nuevo = InputBox(CStr(DG.Rows(k).Cells(1).Value) & " (m)", Me.Text, Lista.SelectedItem)
        ' Cancel or non-numeric input leaves the table unchanged. IsNumeric follows the current
        ' culture's number format.
        If Not IsNumeric(Nuevo) Then Exit Sub
        If Lista Is EMPALMES2LB Then
            ' The lap shown includes the class factor, so it is divided back out to store the base
            ' length. Entering 1.98 under class B stores 1.98 / 1.3 = 1.523, and the list then
            ' shows 1.523 × 1.3 = 1.98 again.
            DG.Rows(k).Cells(3).Value = Math.Round(CDbl(Nuevo) / If(TipoACol.Checked, 1.0, 1.3), 3)
        ElseIf Lista Is EMPALMES3LB Then
            DG.Rows(k).Cells(3).Value = Math.Round(CDbl(Nuevo) / If(TipoAVigas.Checked, 1.0, 1.3), 3)
        Else
            ' Hook lengths are stored as entered, because no factor is applied to columns 5 to 7.
            DG.Rows(k).Cells(If(Lista Is GANCHOS2LB, 5, If(Lista Is GANCHOS_E2LB, 6, 7))).Value = CDbl(Nuevo)
        End If
        ' The lists are rebuilt from the edited grid. The change reaches BarColors, the selectors
        ' and the file only when Aplicar is pressed.
        SetListBoxes()
    End Sub

    '**************************************
    '*************** Ruta temporal y tolerancias
    '**************************************

    Private Sub SetPath_Click(sender As Object, e As EventArgs) Handles SetPath.Click
        Dim Dialogo As New FolderBrowserDialog
        ' Only the text box changes here. SysVar(10) is updated and the folder created when
        ' Actualizar is pressed.
        If Dialogo.ShowDialog() = DialogResult.OK Then RutaSysvar.Text = Dialogo.SelectedPath
    End Sub

    'La ruta de archivos temporales pasa a SysVar(10), terminada en separador
    Private Sub Actualizar_Click(sender As Object, e As EventArgs) Handles Actualizar.Click
        If RutaSysvar.Text = "" Then Exit Sub
        ' Any trailing slashes or backslashes are removed before one separator is added.
        ' "C:\temp\\" and "C:\temp" both become "C:\temp\".
        SysVar(10) = RutaSysvar.Text.TrimEnd("\"c, "/"c) & Path.DirectorySeparatorChar
        ' CreateDirectory also creates any missing parent folders.
        If Not Directory.Exists(SysVar(10)) Then Directory.CreateDirectory(SysVar(10))
    End Sub

    Private Sub DeleteFiles_Click(sender As Object, e As EventArgs) Handles DeleteFiles.Click
        If CStr(SysVar(10)) = "" OrElse Not Directory.Exists(SysVar(10)) Then Exit Sub
        ' Only files directly in the folder are deleted; subfolders and their contents stay. A
        ' file that cannot be deleted, for example one in use, is skipped so the rest are still
        ' removed.
        For Each Archivo In Directory.GetFiles(SysVar(10), "*.*", SearchOption.TopDirectoryOnly)
            Try
                File.Delete(Archivo)
            Catch
            End Try
        Next
    End Sub

    Private Sub SetTolerance_Click(sender As Object, e As EventArgs) Handles SetTolerance.Click
        ' Or evaluates both tests. If either tolerance is not numeric, a message appears and
        ' nothing is saved.
        If Not IsNumeric(Tolerancia1.Text) Or Not IsNumeric(Tolerancia2.Text) Then
            MsgBox(LANG_M(94, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        ' The tolerances are stored through the SETTINGS_PAGE5 line of the startup file.
        GuardarConfiguracion(ArchivoConfiguracion)
    End Sub

    Private Sub ReductionFactor_Click(sender As Object, e As EventArgs) Handles ReductionFactor.Click
        ' The dialog is modal, so this form waits until it closes.
        Strain.ShowDialog()
    End Sub

    Private Sub Ayuda1_Click(sender As Object, e As EventArgs) Handles Ayuda1.Click
        MsgBox(OptimizarSecciones.Text & ": " & LANG_M(44, 3), MsgBoxStyle.Information)
    End Sub

    Private Sub Ayuda2_Click(sender As Object, e As EventArgs) Handles Ayuda2.Click
        MsgBox("NSR-10 C.9.5.2.5, ACI 318-19 24.2.4.1", MsgBoxStyle.Information)
    End Sub

    '**************************************
    '*************** Controles que dependen de una casilla
    '**************************************

    Private Sub Dependientes_CheckedChanged(sender As Object, e As EventArgs) Handles CajaRefuerzoCB.CheckedChanged, CajasViga.CheckedChanged,
            SuavizarCajaVigas.CheckedChanged, CotasEstribosColCB.CheckedChanged, CustomCB1.CheckedChanged, EncerrarTextoConvenciones.CheckedChanged,
            GanchoRealViga.CheckedChanged, IndicadorNivelCB.CheckedChanged, ReductionDfl_CB.CheckedChanged
        ' Every dependent control is recalculated on any of these changes. The result then does
        ' not depend on which box changed or in what order events fire.
        BordeinferiorAlRefuerzoUD.Enabled = CajaRefuerzoCB.Checked
        AlturaCajaViga.Enabled = CajasViga.Checked
        Dist1Vigas.Enabled = CajasViga.Checked
        SuavizarCajaVigas.Enabled = CajasViga.Checked
        ' The smoothing value is usable only when beam boxes are on and smoothing is checked.
        SuaveVigasUD.Enabled = CajasViga.Checked And SuavizarCajaVigas.Checked
        AnchoFlechaEstribosUD.Enabled = CotasEstribosColCB.Checked
        Redondeo_SeccTB.Enabled = CustomCB1.Checked
        Redondeo_RefTB.Enabled = CustomCB1.Checked
        Redondeo_EstriboTB.Enabled = CustomCB1.Checked
        RadioEncierraTextoUD.Enabled = EncerrarTextoConvenciones.Checked
        ' This is inverted: the fake-hook length applies only while the real hook is off.
        GanchoFalsoVigaUD.Enabled = Not GanchoRealViga.Checked
        TextoNivelSobreIndicador.Enabled = IndicadorNivelCB.Checked
        Defl_Reduction_ValueUD.Enabled = ReductionDfl_CB.Checked
    End Sub

    'Los estribos se dibujan en el centro del alzado o mediante cotas, no de ambas formas
    Private Sub ESTRIBOSCENTROCB_CheckedChanged(sender As Object, e As EventArgs) Handles ESTRIBOSCENTROCB.CheckedChanged
        ' The rule works in one direction only. Checking the dimension box does not clear the
        ' centre box. Clearing the dimension box also fires Dependientes_CheckedChanged, which
        ' disables the arrow width.
        If ESTRIBOSCENTROCB.Checked Then CotasEstribosColCB.Checked = False
    End Sub

    Private Sub PulgadasCB_CheckedChanged(sender As Object, e As EventArgs) Handles PulgadasCB.CheckedChanged
        ' This replaces the prefix text that bar labels put in front of the bar name.
        NotacionDiamTB.Text = If(PulgadasCB.Checked, "∅", "#")
    End Sub

    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG.KeyDown
        If e.Control And e.KeyCode = Keys.V Then
            ' Handled stops the grid from also processing Ctrl+V itself.
            PasteUnboundRecords(DG)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            For Each Celda As DataGridViewCell In DG.SelectedCells
                ' Delete clears bar data in columns 1 to 8 only. The index in column 0 and the
                ' color in column 9 are kept.
                If Celda.ColumnIndex > 0 And Celda.ColumnIndex < 9 Then Celda.Value = Nothing
            Next
        End If
    End Sub

    Private Sub CUSTOMTT_Draw(sender As Object, e As DrawToolTipEventArgs) Handles CUSTOMTT.Draw
        ' The tooltip is drawn with its default background, border and text.
        e.DrawBackground()
        e.DrawBorder()
        e.DrawText()
    End Sub

    Private Sub CUSTOMTT_Popup(sender As Object, e As PopupEventArgs) Handles CUSTOMTT.Popup
        ' The width is capped at 400 pixels while the computed height is kept.
        e.ToolTipSize = New Size(Math.Min(e.ToolTipSize.Width, 400), e.ToolTipSize.Height)
    End Sub
End Class
