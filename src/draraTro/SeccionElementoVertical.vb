' Declares the controls and the public state of the SeccionElementoVertical form, a
' designer-generated partial class that inherits from Form. The controls are ribbon tabs, panels,
' buttons and separators, data grid columns, a combo box, a status label and a button. The fields
' hold section size, zoom ratio, mouse coordinates, hook input, string arrays, a selection path,
' points and flags. All of these are fields, so every method of the class shares them, and their
' Public or Friend access lets other code read and change them directly.
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Math


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents keeps methods that use Handles clauses attached to these fields. Assigning a new
    ''' control to one of them moves those handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents AgregarBarrasDeOtrosElementosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barsize_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ribbon1 As System.Windows.Forms.Ribbon
    Friend WithEvents RibbonTab1 As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonPanel1 As System.Windows.Forms.RibbonPanel
    Friend WithEvents Zin2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Zout2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ZoomAll2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel2 As System.Windows.Forms.RibbonPanel
    Friend WithEvents Copy2 As System.Windows.Forms.RibbonButton
    Friend WithEvents BarTypes2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton6 As System.Windows.Forms.RibbonButton
    Friend WithEvents AddHookR As System.Windows.Forms.RibbonButton
    Friend WithEvents AddHookR2 As System.Windows.Forms.RibbonButton
    Friend WithEvents MCoordinates2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RibbonPanel3 As System.Windows.Forms.RibbonPanel
    Friend WithEvents LibreToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ArregloRectangularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ArregloCircularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator1 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents AgregarBarrasDeOtrosElementosToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Estribos2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel4 As System.Windows.Forms.RibbonPanel
    Friend WithEvents RibbonButton14 As System.Windows.Forms.RibbonButton
    Friend WithEvents EditarPuntosToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents EditarDimensionesToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Crear2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel5 As System.Windows.Forms.RibbonPanel
    Friend WithEvents EliminarSeccion2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Approve2 As System.Windows.Forms.RibbonButton
    Friend WithEvents SeccionesCB2 As System.Windows.Forms.ComboBox
    Friend WithEvents RibbonSeparator2 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonSeparator3 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonSeparator4 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents Cotas_Ejes As System.Windows.Forms.RibbonButton
    Friend WithEvents RestaurarFiguracionTrans As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator5 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents OcultarFiguracion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColName As System.Windows.Forms.Button

    '-----Global variables for section type---------
    Public Base As Double
    ''' <summary>
    ''' These Doubles are 0 until assigned. Dividing by one of them before that gives Infinity or
    ''' NaN rather than an exception.
    ''' </summary>
    Public Altura As Double
    Public Section_Scale As Double ' Ratio de zoom
    ''' <summary>
    ''' SectionType starts as Nothing. In Visual Basic, comparing it with = treats Nothing as equal
    ''' to an empty string.
    ''' </summary>
    Public SectionType As String
    '-----Global variables for cross sections -----

    '----Global variables para numeración
    '-----Global variable for FONT
    Public FilaTipologia As Integer

    ''' <summary>
    ''' Stored as Double, so integer pixel positions widen into them without loss.
    ''' </summary>
    Public MouseX As Double
    Public MouseY As Double


    ''' <summary>
    ''' No rule ties the three hook fields together here. Any code may change one without touching
    ''' the others.
    ''' </summary>
    Public AddHookClick As Integer
    Public AddHookCoordinates As String
    Public AddHookDirection As Integer

    ''' <summary>
    ''' The list is Nothing until it is created with New. Calling Add or Count before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Public AddStirrupList As System.Collections.ArrayList

    ''' <summary>
    ''' Each of these arrays is Nothing until assigned. Reading Length or indexing an element before
    ''' then throws instead of returning an empty result.
    ''' </summary>
    Public S9() As String
    Public S10() As String
    Public S11() As String
    Public S12() As String
    Public S13() As String
    Public S14() As String
    Public S15() As String
    Public S16() As String
    Public S17() As String
    Public S18() As String
    Public S46() As String
    Public S_Name() As String
    '-------------Global variables taken from Wall dimensions for replacement
    '-------------Selection Variables-----------
    ''' <summary>
    ''' A GraphicsPath holds an unmanaged GDI+ object. Dispose the old path before assigning a new
    ''' one, because overwriting the field alone does not free it.
    ''' </summary>
    Public Selection As System.Drawing.Drawing2D.GraphicsPath

    ''' <summary>
    ''' Point holds Integer coordinates, so Double values such as MouseX must be converted first.
    ''' CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public PointsRT() As System.Drawing.Point
    ''' <summary>
    ''' Each element is a GraphicsPath, so the Selection disposal rule applies to every element. It
    ''' also applies when the array is resized, reassigned or set to Nothing.
    ''' </summary>
    Public WallAuxSections() As GraphicsPath

    ''' <summary>
    ''' Pan is False until set.
    ''' </summary>
    Public Pan As Boolean
    ''' <summary>
    ''' iSWall is a String rather than a Boolean, so checks against it compare text.
    ''' </summary>
    Public iSWall As String
    ''' <summary>
    ''' This field hides the ParentForm property inherited from ContainerControl. Inside this class
    ''' the name refers to this string, not to the containing form.
    ''' </summary>
    Public ParentForm As String


End Class
