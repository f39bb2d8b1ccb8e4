' Holds program-wide state: flags, DXF output buffers, drawing layer and style names, design
' tables, session strings and undo buffers. Every field is Public, so any code in the project can
' read and write it without qualification, and the Partial declaration merges these members with
' any other ColumnsModule declarations. Field initializers run once, when the module is first
' used. Arrays sized from other fields keep the sizes those fields held at that moment, and each
' New object is a single instance shared by all callers.
Imports System.Math
Imports devDept.CustomControls
Imports System.Reflection
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports Newtonsoft.Json
Imports Azure.Storage.Blobs
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb


Partial Module ColumnsModule
    Public KillForm As Boolean = False
    Public LogOutFromPpal As Boolean = False
    Public CurrentConnection As Long = 0

    ''' <summary>
    ''' The DXF helper and the four RichTextBox buffers are created once and shared, so their text
    ''' carries over between uses unless a caller clears it.
    ''' </summary>
    Public DXF As New DXFGO.DXF_Functions
    Public DxfHT As New RichTextBox
    Public DxfBlocks As New RichTextBox
    Public DxfEntities As New RichTextBox
    Public DXFfile As New RichTextBox
    Public AlzadoLocal As New StringBuilder
    ''' <summary>
    ''' AlzadoLocalHatch starts with one element (index 0), so storing more entries requires a
    ''' ReDim.
    ''' </summary>
    Public AlzadoLocalHatch(0) As String

    'Tamano Matriz DiscolDim
    Public DiscolDim As Integer = 87

    'Tamano Matriz InfoTipDim
    Public InfoTipDim As Integer = 60

    ''' <summary>
    ''' These Object tables start at minimal bounds, e.g. (1, 1) gives a 2-by-2 array. Mat and Sec
    ''' are fixed at 51 rows with 4 and 8 columns, because bounds are inclusive.
    ''' </summary>
    Public DisCol(1, 1) As Object
    Public Rinfo(1, 1) As Object
    Public TRinfo(1, 1) As Object
    Public Mat(50, 3) As Object
    Public Sec(50, 7) As Object
    Public Geom(1, 1) As Object
    Public Acero(1, 1) As Object
    Public AsEstribos(1, 1) As Object
    Public SysVar(16) As Object
    Public DescriptionSys(16) As String
    Public Coordinates(0, 0) As Object
    ''' <summary>
    ''' Upper bounds are inclusive, so traslapos holds 22 values (0 to 21) and ganchos holds 23.
    ''' traslaposComp, ganchos135, ganchos180, Ldh and NombreBarras hold 21 each, so loops must
    ''' respect each array's own bound.
    ''' </summary>
    Public traslapos(21) As Double
    Public traslaposComp(20) As Double
    Public ganchos(22) As Double
    Public ganchos135(20) As Double
    Public ganchos180(20) As Double
    Public Ldh(20) As Object
    Public NombreBarras(20) As String
    Public fc_bars(0) As Double
    Public PisoFinal As Integer = 1
    Public alturas(0) As Double
    Public alturasV(0) As Double
    Public alturaAcumulada(0) As Double
    Public barras(0) As Double
    Public Cantidad(0) As Double
    Public Tausar(0) As Double
    Public NTipologias(24) As Double
    Public RBarArea(20) As Double
    ''' <summary>
    ''' Columnas has no bounds, so it is Nothing until assigned or ReDimmed. The same holds for
    ''' every other array declared below with empty parentheses.
    ''' </summary>
    Public Columnas() As Object
    Public rol As String
    Public Name As String
    Public state As String
    Public email As String
    Public username As String
    Public profile As String
    Public toke As String
    Public expire As String
    Public isConnet As String
    Public PassWordA As String
    Public LocalAdress As String
    Public msgtext As String
    Public indicadorMsg As Boolean
    Public N_columna_reporte As Integer
    ''' <summary>
    ''' The second bound is read from InfoTipDim at initialization, so it is 60, giving indices 0 to
    ''' 60. Changing InfoTipDim later does not resize this array.
    ''' </summary>
    Public InformacionTipologia(0, InfoTipDim) As Object
    Public RebarStartPoint(2) As Double
    Public ClaseTraslapoC As Double
    Public ClaseTraslapoV As Double
    Public PisoFinal2 As Integer
    Public UbicacionFinal As String
    Public AlturaFinal As Double

    'Capas y estilos de dibujo (valores de las listas de Settings mientras no se cargue un archivo de configuración)
    Public Reinforcementlayer As String = "Rbar"
    Public Reinforcementlayer2 As String = "Rbar2ND"
    Public Boxlayer As String = "Box"
    Public hatchlayer As String = "Hatch"
    Public textlayer As String = "MainTxt"
    Public HatchBoundaryLayer As String = "FloorLine"
    Public Barnotationlayer As String = "BarType"
    Public ReinfDimlayer As String = "RDim"
    Public LevelDimlayer As String = "LDim"
    Public Sdrytextlayer As String = "SecTxt"
    Public titlelayer As String = "TitleTxt"
    Public ExternalDimStyle As String = "MainDim"
    Public InternalDimstyle As String = "SecDim"
    Public StirrupDimStyle As String = "StirrupDim"
    ''' <summary>
    ''' Text heights and the scales below are stored as strings, so any arithmetic with them needs
    ''' an explicit conversion.
    ''' </summary>
    Public Maintextheight As String = "0.15"
    Public titletextheight As String = "0.2"
    Public SectionNmaterialDimStyle As String = "MatAndSec"
    Public ScdryTextHeight As String = "0.1325"
    Public AxisTextHeight As String = "0.2"
    Public HookLayer As String = "Hooks"
    Public StirrupLayer As String = "Stirrup"
    Public sectionLayer As String = "Sections"
    Public SectionBarLayer As String = "SecBar"
    Public AxisLayer As String = "Axis"
    Public AxisTextLayer As String = "AxisTxt"
    Public TextStyle As String = "ROMANS"
    Public patternName As String = "SOLID"
    Public patterntype As Long
    Public bAssociativity As Boolean
    Public LimiteDePisos As Integer
    Public ColNum As Integer
    Public VRWeight() As String
    Public TRWeight() As String
    Public TRWeight2() As String
    Public MtextWidth As Double
    Public EscalaGeneral As String = "100"
    Public EscalaSeccion As String = "20"
    Public ScaleX As Double
    Public ScaleY As Double
    Public CXmin As Double
    Public CXmax As Double
    Public CYmin As Double
    Public CYmax As Double
    Public GroupDraw As Object
    Public archivo As String
    Public AreaColumn As Integer
    Public datestart As Date
    Public dateEnd As Date
    Public ColumnIndex As Integer
    Public VanosEsquemaColGP() As GraphicsPath
    Public ApoyosEsquemaColGP() As GraphicsPath
    Public ApoyosDisenoColGP() As GraphicsPath
    Public MaxNumTipCol As Integer
    Public BarrasColumnas() As GraphicsPath
    Public EscalaColumnas As Double
    Public ColumnLength As Double
    Public ColDrawHeight As Double
    Public EstribosColBloque() As GraphicsPath
    Public E2K974 As Object
    Public VOffsetTracker() As Double

    Public OneLevelEven As Boolean = False              'This variable will take the value of True when only one level is designed, but the resulting rebars should be even numbers.
    Public TotalDraw As Boolean = False              'Print without stopping the code.
    Public DrawOnPanel As Boolean = False              'Panel grafico
    Public Shape(1) As GraphicsPath
    Public ColPlanScale As Double = 1
    Public Drawing As Boolean = True
    Public DXFid As Integer
    Public DXFBlockId As Integer
    Public Unidades(10) As Double          'Si unidades(10) = 1 : English (lb in sq) , Si unidades(10) = 0 : Metric (kg cm sq)
    Public Num As String = "9193"
    '-------------------UNDO--------------------
    Public UndoC(5, 0) As Object   'Undo Etabs Connection
    Public IsLastUndo As Boolean = False
    Public CurrentUndo As Integer = 0
    'Undo Tipologias
    Public UndoM(3, 0) As Object
    Public IsLastUndoM As Boolean = False
    Public CurrentUndoM As Integer = 0
    '-------------------------------------------
    Public ColumnConection(0, 0) As Object
    Public ExcelData(0, 0) As Object
    Public DiseñoEtabs(0, 0) As Object
    Public uniquenames(0, 0) As Object

    Public ErrorEtabs As Boolean = False

    Public CSheetRange(7) As Integer
    Public WSheetRange(6) As Integer

    'Combos Diseños
    Public Col_ComboNames(0) As String
    Public Muro_ComboNames(0) As String
    Public Viga_ComboNames(0) As String
    Public DesignForcesNames(0, 2) As String
    Public Av_Vertical(0, 0) As Object
    Public AvLimit As Integer = 72
    Public ColScale(2) As Double
    Public AxisX As New ArrayList
    Public AxisY As New ArrayList

    '-------------------UNDO COLUMNAS-----------------
    Public UndoCol(0) As Object
    Public RedoCol As Boolean = False
    Public DisableUndoCol As Boolean = False
    Public ColReinfActive As Boolean = False
    Public CurrentUndo_Col As Integer = 0

    ''' <summary>
    ''' ColAceroV, CoordenadasDeEntrePisos and ColAsVu start with one row and 1, 2 and 3 columns.
    ''' Their row count cannot grow through ReDim Preserve.
    ''' </summary>
    Public ColAceroV(0, 0) As Double    'Refuerzo longitudinal para cada piso
    Public FillingColData As Boolean = False
    Public CoordenadasDeEntrePisos(0, 1) As Double
    Public ColAsVu(0, 2) As Double 'Matriz y Asvu para pisos diferentes
    '--------------------------------------------

    Public CrearCol_Data(10) As Object
    Public infodiagrama(10) As Object
    Public FromGroup As Boolean = False

    Public WarningVertical(0, 0) As Object

    Public Etabs18 As Boolean = False
    Public SAP22 As Boolean = False
    Public Etabs19 As Boolean = True
    Public Etabs20 As Boolean = True
    Public Mallas(11, 0) As Object
    Public RefuerzosActualesCol(5, 0) As Object
    Public WallMain(29, 0) As Object
    ''' <summary>
    ''' MurosDisponibles, ActualWallIndexes, AxisX and AxisY exist empty from startup.
    ''' TipologiasMuro has no New, so it stays Nothing until assigned.
    ''' </summary>
    Public MurosDisponibles As New System.Collections.ArrayList
    Public DesignData(0) As String

    Public ActualWallIndexes As New System.Collections.ArrayList

    Public RefuerzoVertDisponible(0, 0) As Double

    Public WallFunction As New WallFunctions.ScanPolygon

    Public Num_Combos(2) As Integer
    ''' <summary>
    ''' With no As clause, its three elements are Object.
    ''' </summary>
    Public PlantaTradicionalDatos(2)
    ''' <summary>
    ''' It is a two-dimensional Double array that remains Nothing until a ReDim gives it a size.
    ''' </summary>
    Public BarrasEmpalmaCon(,) As Double
    Public SinRefuerzo As Boolean
    Public TipologiasMuro As ArrayList

End Module
