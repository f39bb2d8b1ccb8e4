Partial Module DataRCB

    ''' <summary>
    ''' Module members have one copy for the whole process, so every form reads and writes these
    ''' same values; a change made on one form is seen by all others.
    ''' </summary>
    Public KillForm As Boolean = False
    Public LogOutFromPpal As Boolean = False
    Public CurrentConnection As Long = 0

    Public rol As String
    Public Name As String
    Public state As String
    Public email As String
    Public username As String
    Public profile As String
    Public toke As String
    Public expire As String
    Public isConnet As String

    Public PassWordA As String ' Este campo esta bien. Referencia a password
    Public LocalAdress As String

    ' Clases Creadas para los archivos DXF
    Public DXF As New DXFGO.DXF_Functions
    ''' <summary>
    ''' These controls are created on first access to the module and serve as text buffers for the
    ''' DXF sections.
    ''' </summary>
    Public DxfHT As New System.Windows.Forms.RichTextBox ' Codigo para las definiciones del DXF
    Public DxfBlocks As New System.Windows.Forms.RichTextBox ' Codigo para los bloques del DXF
    Public DxfEntities As New System.Windows.Forms.RichTextBox ' Codigo para el contenido del DXF
    Public DXFfile As New System.Windows.Forms.RichTextBox

    Public DXFid As Integer
    Public DXFBlockId As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until assigned or ReDim'd; indexing it first
    ''' throws a NullReferenceException.
    ''' </summary>
    Public Columnas() 'Variable que contiene los headers de las columnas
    Public AlzadoLocal As New Text.StringBuilder 'Variable para soportar information adicional del DXF

    Public AlzadoLocalHatch(0) As String

    Public DiscolDim As Integer = 87
    Public InfoTipDim As Integer = 60
    Public DisCol(1, 1) As Object
    Public Rinfo(1, 1) As Object
    Public TRinfo(1, 1) As Object
    ''' <summary>
    ''' VB upper bounds are inclusive, so this holds 51 rows of 4 columns (0 to 50, 0 to 3).
    ''' </summary>
    Public Mat(50, 3) As Object
    Public Sec(50, 7) As Object
    Public Geom(1, 1) As Object
    Public Acero(1, 1) As Object
    Public AsEstribos(1, 1) As Object
    Public SysVar(16) As Object
    Public DescriptionSys(16) As String
    Public Coordinates(0, 0) As Object
    ''' <summary>
    ''' Upper bounds differ between these tables: traslapos has 22 entries, ganchos has 23, and the
    ''' other tables have 21. Loops over one table must not reuse another table's bound.
    ''' </summary>
    Public traslapos(21) As Double
    Public traslaposComp(20) As Double
    Public ganchos(22) As Double
    Public ganchos135(20) As Double
    Public ganchos180(20) As Double
    Public Ldh(20) As Object
    Public NombreBarras(20) As String
    Public fc_bars(0) As Double

    Public msgtext As String
    Public indicadorMsg As Boolean

    Public N_columna_reporte As Integer

    Public ClaseTraslapoC As Double
    Public ClaseTraslapoV As Double

    ''' <summary>
    ''' Starts at 1 rather than 0.
    ''' </summary>
    Public PisoFinal As Integer = 1
    Public PisoFinal2 As Integer

    Public UbicacionFinal As String
    Public AlturaFinal As Double

    ''' <summary>
    ''' These arrays are Nothing until assigned or ReDim'd.
    ''' </summary>
    Public VRWeight() As String
    Public TRWeight() As String
    Public TRWeight2() As String

    Public Reinforcementlayer As String
    Public Reinforcementlayer2 As String
    Public Boxlayer As String
    Public hatchlayer As String
    Public textlayer As String
    Public HatchBoundaryLayer As String
    Public Barnotationlayer As String
    Public ReinfDimlayer As String
    Public LevelDimlayer As String
    Public Sdrytextlayer As String
    Public titlelayer As String

    Public ExternalDimStyle As String
    Public InternalDimstyle As String
    Public StirrupDimStyle As String

    Public Maintextheight As String
    Public titletextheight As String
    Public SectionNmaterialDimStyle As String
    Public ScdryTextHeight As String
    Public AxisTextHeight As String

    Public HookLayer As String
    Public StirrupLayer As String
    Public sectionLayer As String
    Public SectionBarLayer As String
    Public AxisLayer As String
    Public AxisTextLayer As String

    Public TextStyle As String
    Public patternName As String
    Public patterntype As Long
    Public bAssociativity As Boolean

    Public LimiteDePisos As Integer 'numero de pisos existente en la estructura

    ''' <summary>
    ''' A bound of 0 means one element at index 0, not an empty array.
    ''' </summary>
    Public alturas(0) As Double 'Array que define las posiciones de cada piso.
    Public alturasV(0) As Double 'Array que define las posiciones de cada piso.
    Public alturaAcumulada(0) As Double
    Public barras(0) As Double 'Array que define las barras existentes en el sistema

    'Varios
    Public Cantidad(0) As Double
    Public Tausar(0) As Double

    Public MtextWidth As Double
    Public ColNum As Integer
    Public NTipologias(24) As Double
    Public RBarArea(20) As Double
    ''' <summary>
    ''' Module fields are initialised in declaration order, so this bound uses InfoTipDim = 60 only
    ''' because InfoTipDim is declared above it; assigning InfoTipDim later does not resize this
    ''' array.
    ''' </summary>
    Public InformacionTipologia(0, InfoTipDim) As Object
    Public RebarStartPoint(2) As Double
    Public OneLevelEven As Boolean = False
    Public TotalDraw As Boolean = False
    Public DrawOnPanel As Boolean = False
    ''' <summary>
    ''' Two paths at indexes 0 and 1, both Nothing until assigned.
    ''' </summary>
    Public Shape(1) As System.Drawing.Drawing2D.GraphicsPath
    Public ColPlanScale As Double = 1
    Public CoordinatesnDraw(0, 0) As Object
    Public Drawing As Boolean = True

    'Autocad Parameters
    Public EscalaGeneral As String
    Public EscalaSeccion As String
    Public ScaleX As Double
    Public ScaleY As Double

    'Cotas de Seccion
    Public CXmin As Double
    Public CXmax As Double
    Public CYmin As Double
    Public CYmax As Double

    ''' <summary>
    ''' No type is given, so these are Object and member calls on them are late-bound.
    ''' </summary>
    Public GroupDraw
    Public archivo As String

    Public AreaColumn As Integer
    Public datestart As Date
    Public dateEnd As Date


    Public ColumnIndex As Integer      ' Identificadores para cada tipología de columna
    Public VanosEsquemaColGP() As System.Drawing.Drawing2D.GraphicsPath
    Public ApoyosEsquemaColGP() As System.Drawing.Drawing2D.GraphicsPath
    Public ApoyosDisenoColGP() As System.Drawing.Drawing2D.GraphicsPath
    Public MaxNumTipCol As Integer
    Public BarrasColumnas() As System.Drawing.Drawing2D.GraphicsPath
    Public EscalaColumnas As Double  'Escala en pixeles/m para graficar esquemas de columna 
    Public ColumnLength As Double  ' Variables para el dibujo de la columna en Autocad  
    Public ColDrawHeight As Double
    Public EstribosColBloque() As System.Drawing.Drawing2D.GraphicsPath
    Public E2K974
    Public VOffsetTracker() As Double  ' Variable que lleva cuenta de cuantas barras están presentes a lo larg

    ' verifica las que refuerzos longiutdinales de los pisos inferiores tienen requiriendo un empalme con algún piso superior
    Public BarrasEmpalmaCon(,) As Double '(NumeroBarras,Referencia)

    Public SinRefuerzo As Boolean
    Public TipologiasMuro As ArrayList
    Public RefConfinamientoActual As Object
    Public Unidades(10) As Double
    Public Num As String = "9193"

    Public RCBFullFile(0) As String

    ''' <summary>
    ''' Only the last dimension can change under ReDim Preserve, so the six fields of each state
    ''' stay fixed in the first index and states are counted along the second.
    ''' </summary>
    Public UndoC(5, 0) ' Variable (Nx1) que contiene los N estados hechos con la tabla de información
    Public IsLastUndo As Boolean
    Public CurrentUndo As Integer

    ''' <summary>
    ''' Same layout as UndoC, with four fields per state.
    ''' </summary>
    Public UndoM(3, 0) ' Variable (Nx1) que contiene los N estados hechos con la tabla de información
    Public IsLastUndoM As Boolean
    Public CurrentUndoM As Integer

    Public ColumnConection(0, 0) ' Variable (Nx1) que almacena la informacion de que columnas estan conectadas con que vigas
    Public ExcelData(0, 0) ' Datos en bruto que salen de Etabs
    Public DiseñoEtabs(0, 0) ' Datos en bruto que salen de Etabs

    Public uniquenames(0, 0) ' nombre único que tiene cada elemento (columna o viga) en Etabs
    Public ErrorEtabs As Boolean
    Public CSheetRange(7) As Integer ' Recuadro para delimitar el refuerzo estimativo
    Public WSheetRange(6) As Integer
    Public EtabsComboNames(0) As String
    Public DesignForcesNames(0, 2) As String ' Matriz para los nombres de fuerzas y combinaciones en el software
    Public Av_Vertical(0, 0) As Object
    Public AvLimit As Integer = 72

    Public ColScale(2) As Double
    Public AxisX As New ArrayList
    Public AxisY As New ArrayList

    'Estados Anteriores de las columnas
    Public UndoCol(0) As Object
    Public RedoCol As Boolean
    Public DisableUndoCol As Boolean
    Public ColReinfActive As Boolean
    Public CurrentUndo_Col As Integer
    Public ColAceroV(0, 0) As Double
    Public FillingColData As Boolean
    Public CoordenadasDeEntrePisos(0, 1) As Double
    Public ColAsVu(0, 2) As Double
    Public CrearCol_Data(10) As Object
    Public infodiagrama(10) As Object

    Public FromGroup As Boolean
    Public WarningVertical(0, 0)
    Public Etabs18 As Boolean
    Public SAP22 As Boolean
    ''' <summary>
    ''' Of the three flags, only this one starts True.
    ''' </summary>
    Public Etabs19 As Boolean = True

    Public Mallas(5, 0)
    Public RefuerzosActualesCol(5, 0)

    'wall
    Public WallMain(29, 0)
    Public MurosDisponibles As New ArrayList
    Public DesignData(0) As String
    Public ActualWallIndexes As New ArrayList
    Public RefuerzoVertDisponible(0, 0) As Double
    Public WallFunction As New WallFunctions.ScanPolygon

End Module
