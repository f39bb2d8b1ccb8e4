Imports Xceed.Wpf.Toolkit
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports alvenex.Frame_Input
Imports draraTro.Interaction_diagram_fnc
Imports draraTro.Seismic_Wall_fnc
Imports devDept.Data
Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Geometry

Imports Microsoft.Web.WebView2.Core
Imports System.Windows
Imports System.IO.Compression
Imports System.Reflection.Emit
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button

Partial Module Interaction_diagram_code
    '****************************************************************************
    '*******************--- INTERACTION DIAGRAM DECLARATION ---******************
    '****************************************************************************

    '-----> CIRCULAR OR RECTANGULAR
    Public SectionType As String

    '-----> OBJECT DATA: SHAPE
    '-----> CIRCULAR
    Public Rellipse As Rectangle

    '-----> OBJECT DATA: SECTION
    '-----> COLUMN DATA		
    Public h As Double              'Sectional Depths
    Public b As Double              'Sectional Width
    Public B1 As Double             'Sectional Width, usually b
    Public FC As Double
    Public Fy As Double
    Public E As Double
    Public alpha As Double          'radianes
    Public d1 As Double             'Concrete Cover 
    Public Col_Scale As Double      'En base a esta variable se escala la columna para el dibujo en pantalla

    '-----> SECTION GRAPHIC INFO    'Given in CM.
    Public Xc As Double
    Public Yc As Double
    Public A As Double              'area
    Public Xi As Double
    Public Yi As Double

    Public Phi As Double            'Angulo xa calcular momento (M-phi)
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so all three of these are Double.
    ''' </summary>
    Public Pmax, Mmax, Tmax As Double
    Public Atotal As Double

    Public TanAlpha As Double       'Información del ángulo del corte
    Public SinAlpha As Double
    Public CosAlpha As Double

    Public NeutralAxisDepth As Double

    Public phi1 As Double           'Deformación máxima a compresión del concreto
    Public phi2 As Double           'Deformación a tensión del stell
    Public E1 As Double             'Deformación máxima a compresión del concreto  >>> NO TOCAR, se usa por default para cotrol de iteraciones!!!!
    Public E2 As Double

    Public Ec As Double             'Conc. Max strain at Comp. face
    ''' <summary>
    ''' For example, a f'c of 28 gives 0.85 * 28 = 23.8.
    ''' </summary>
    Public FcRed As Double          '0.85 * f'c
    Public FcExcentricity As Double

    'Dibujado de la Columna
    Public DrawOnCol_Panel As Boolean = False
    Public DrawOnREF_Panel As Boolean = False

    ''' <summary>
    ''' A bound of (0) gives one slot, because VB array bounds are inclusive upper indexes. A
    ''' declaration of (n) holds n + 1 elements.
    ''' </summary>
    Public Bar(0) As GraphicsPath
    ''' <summary>
    ''' No type is given, so the elements are Object and can hold any value.
    ''' </summary>
    Public Rbar(0)
      
    Public XLeftDown As Double      'Sectional point of origin
    Public YLeftDown As Double      '------ 
    Public XUpRight As Double       '--- "  "-------
    Public YUpRight As Double       '--- "  "-------
    Public cRec As Rectangle

    '-----> Declarando Centro de Gravedad de la Columna
    Public Ylinea As Double         'centroid Y coordinate relative to the column depth
    Public Xcentroid As Double      'centroid X coordinate
    Public Ycentroid As Double      'centroid Y coordinate
    ''' <summary>
    ''' The font is created once and every caller shares it. Disposing it here would break any later
    ''' drawing that uses it.
    ''' </summary>
    Public Dfont As New Font("Lucida Console", 10)
    Public DfontEnable_Disable As Boolean = False

    '-----> Section geometry
    Public nSections As Integer
    ''' <summary>
    ''' The one As Object clause covers all four names. Each can hold any array or value.
    ''' </summary>
    Public X_section, Y_section, Xi_section, Yi_section As Object
    Public Xi_circulo, Yi_circulo As Object
    Public vertices As Integer
    Public SeccionCircularTop As Integer
    Public Design(0) As String
    ''' <summary>
    ''' ReDim Preserve can only resize the last dimension. To keep the contents, any growth must
    ''' happen in the second index.
    ''' </summary>
    Public DMatrix(0, 0) As Double
    Public Column_Sides(0, 0) As Object
    Public SidesInfo(0) As Object
    Public Lineas_Cruzando(0) As Integer
    ''' <summary>
    ''' Indexes run from 0 to 99, so there are 100 slots.
    ''' </summary>
    Public lados(99) As Double

    ''' <summary>
    ''' With no type, this is a 101 by 12 array of Object.
    ''' </summary>
    Public ZonasConfinadas(100, 11)
    Public ZC_Drawn(100, 6) As Object
    ''' <summary>
    ''' This holds 17 rows of 5 values, so point 17 is at row index 16.
    ''' </summary>
    Public CoeficientesMander(16, 4) As Double  'Punto 17: As_requerido, para esto puede ser de 1 a 5, escogido por el usuario!
    ''' <summary>
    ''' The cells are Object because no type is given. Only the second dimension can grow if the
    ''' contents are kept.
    ''' </summary>
    Public Fibras(0, 0)  'Stores the Fiber Section Info

    Public TerminarIteracion As Boolean = False

    Public Xlinea(0, 0) As Double   'Aquí guardamos cada 4 puntos X que forman las lineas del reticulado del concrete cirlce
    Public d1_limit1 As Integer = 2
    Public d1_limit2 As Integer = 12
    Public Alpha_limit1 As Integer = 90
    Public Alpha_limit2 As Integer = 2

    'Declarando variables 3D First Quadrant
    Public FailureCut(0, 0) As Double    'Punto 3D que se encuentra
    Public X_cut, Y_cut, Z_cut As Double
    ''' <summary>
    ''' This holds 9 rows of 4 values.
    ''' </summary>
    Public M_Phi_Valores(8, 3) As Double
    Public M_P(0, 0), M_P_All(0, 0) As Double

    Public MMlocation As Integer  'Ubicación del punto actualmente analizado en la matriz M_P_All
    Public MMC(5) As Double       'Acumulación de las fuerzas en cada fibra en la sección

    Public CutType As Boolean = False   'Tipo de corte (Plano Fijo = False, Proyectado = True)
    Public MMxv1(0, 1), MMyv1(0, 1) As Double
    Public Mander(16) As Object

    Public DibujarPerfil As Boolean = False

    Public PuntosMPHI(0) As String
    Public PlasticSh, DC_Check, CF_Check As Boolean
    Public D_C(0) As String
    Public Designing As Boolean = False
    Public M3D(0, 0), M3DPhi(0, 0) As Double 'La columna a graficar, la fila el ángulo
    Public AnguloCurvatura As Double
    Public NeutralX, NeutralY As Double

    Public limites3D(4) As Integer  'Hasta qué anguo se forma grilla. Mm
    Public Cut3D(0, 0) As Double    'Estoy introduciendo puntos del perfil de la columna en 3D, deben estar en la misma matriz del M-P para dibujar 3D-PM rep
    Public Punto3D(0) 'Este punto me da donde proyectar el 3D rep
    Public Punto3DProy(0, 0) 'Estoy almacendo los puntos proytados en el plano 3D
    Public DeltaGiro As Double = 100

    ''' <summary>
    ''' Every name in this list is Double and starts at zero.
    ''' </summary>
    Public ecfisuracion, esfluencia, es2fluencia, ecfluencia, ecnominal, esnominal, AnguloMPHI, AxialMPHI, DCglobal, AsColocado As Double
    Public Xcb, Ycb As Double
    ''' <summary>
    ''' This is 14 rows by one column. Each undo step can only add entries in the second dimension,
    ''' since ReDim Preserve cannot grow the first.
    ''' </summary>
    Public UndoDI(13, 0) As Object '0: StirrupUpThick, 1: StirrupVerThick, 2: StirrupUpSpace, 3: StirrupVerSpace, 4: StirrupAngle
    '                              5: CornerReinforcement, 6: SpaceSides, 7: StirrupYUp, 8: StirrupYDown, 9: CDefined
    '                              10: RelleveAlerta, 11: CoverThick, 12: ConcreteTypeCantidad
    Public IDUnits(10) As String, IDUnitsConv(10) As Double
    Public Ix, Iy As Double

    Public CurvasAngulos(,) As Object '(Angulo,coordinateTypeX,Coordinate y)
    Public Radio3D, Xcamara, Ycamara, Zcamara As Double
    Public Signo1 As Integer          'signo para el cálculo de M1 y M2 según la posición del signo.
    Public Signo2 As Integer          'signo para el cálculo de M1 y M2 según la posición del signo.
    Public ActualAngle As Double
    Public L1, L2, L3 As Double
    ''' <summary>
    ''' Rows 0 to 445 give 446 messages, and each row has 5 slots numbered 0 to 4.
    ''' </summary>
    Public LANG_M(445, 4) As String '446 Menssages to be Displayed to use to translate
    Public CurrentUndoDI As Integer
    Public BussyDiagram As Boolean = False
    Public ErrorMsg3D As Object
    Public IsConfined As Boolean
    Public As_Requerido_Axial As Double
    Public DetailDesign As Boolean
    Public DamageState(10, 16) As Double 'Por defecto se usan 5 daño de todo lo estructura. 11 Categorías, No Structural Drift. Para ese caso se usan 5 daños 
    Public DI_C_Results(0) As Double
    Public DI_VC_S_Results(0, 0) As Double
    Public C_Dep_Seismic_Wall As Double

    '*******************************************************************

End Module
