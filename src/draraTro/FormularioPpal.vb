' Declares the main form's partial class as a set of public, mutable settings and flags (fonts,
' grid spacing, cancel and activity switches), plus a constructor that builds the designer-defined
' controls.
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    Public LateralPanelAnimation As Boolean = False
    Public PlanGrid As Double = 1
    Public DfontSize As Integer = 9
    ''' <summary>
    ''' Built once from DfontSize's starting value of 9, so changing DfontSize later does not resize
    ''' this font.
    ''' </summary>
    Public Dfont As New System.Drawing.Font("Microsoft Sans Serif", DfontSize)
    Public CancelLoops As Boolean = False
    Public ProcesoActivo = False
    ''' <summary>
    ''' VB bounds are upper indices, so this holds six Object slots, 0 through 5.
    ''' </summary>
    Public LastSave(5)
    Public FactorEscalaAlzado As Double = 1
    Public ColumnLoadedOnly As Boolean = True
    Public ColList1_Activated As Boolean = False
    Public ColList2_Activated As Boolean = False
    Public KillProcess1 As Boolean = False
    Public BarrasActualesTraslapando(1) As String
    Public Grid As Double = 0.5
    ''' <summary>
    ''' Initializers run in declaration order, so Grid is already 0.5 and SubGrid becomes 0.125; it
    ''' does not follow later changes to Grid.
    ''' </summary>
    Public SubGrid As Double = Grid / 4

    Public DfontEnable_Disable As Boolean = False
    Public ShowDfont As Boolean = True
    Public wfontSize As Integer = 9
    Public wfont As New System.Drawing.Font("Microsoft Sans Serif", wfontSize)
    Public Font1 As New System.Drawing.Font("Microsoft Sans Serif", 8)
    Public ControlKeyPressed As Boolean = False

    Public AbortBeamUndo As Boolean = False
    Public EstribosFondo As Boolean = False
    Public IgnorarEstribos As Boolean = False
    Public ParametrosMoverRenglon(4)

    ''' <summary>
    ''' The field initializers above have already run when InitializeComponent creates the designer
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
