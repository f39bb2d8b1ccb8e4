' Declares the controls and a few shared state fields of a Windows Forms window, as one part of a
' partial class whose other declarations are merged in by the compiler. The controls include a
' ToolStrip and a Ribbon carrying parallel buttons, two Chart controls, a DataGridView with three
' text columns, an Eyeshot Model viewport, a RichTextBox, a status strip, group boxes of labels
' and radio buttons, and three context menus. Every control field is declared WithEvents, so any
' method in the class can subscribe to a control's events with a Handles clause naming that field.
' The Public fields at the end carry no initializers and start at their type defaults.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class I_DIAG
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Materials and Strains sit on the ToolStrip; Materials2 and Strains2 on the ribbon are
    ''' separate objects, so a handler bound with Handles Materials.Click does not fire for
    ''' Materials2 unless both fields are listed in the clause.
    ''' </summary>
    Friend WithEvents Materials As System.Windows.Forms.ToolStripButton
    Friend WithEvents Strains As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' FullDiagram, Zin and Zout likewise have ribbon counterparts with a 2 suffix (FullDiagram2,
    ''' Zin2, Zout2), and ZoomAll, Nav, Angle_left and Angle_right do too; each pair needs its own
    ''' Handles entry or shared handler to behave the same.
    ''' </summary>
    Friend WithEvents FullDiagram As System.Windows.Forms.ToolStripButton
    Friend WithEvents Zin As System.Windows.Forms.ToolStripButton
    Friend WithEvents Zout As System.Windows.Forms.ToolStripButton
    Friend WithEvents GeomProp As System.Windows.Forms.GroupBox
    Friend WithEvents Area_label As System.Windows.Forms.Label
    Friend WithEvents Centroid_X_label As System.Windows.Forms.Label
    Friend WithEvents Inertia_X_label As System.Windows.Forms.Label
    Friend WithEvents Inertia_Y_label As System.Windows.Forms.Label
    Friend WithEvents Centroid_Y_label As System.Windows.Forms.Label
    Friend WithEvents MaterialsBox As System.Windows.Forms.GroupBox
    Friend WithEvents Beta1_label As System.Windows.Forms.Label
    Friend WithEvents ConcreteFC_Label As System.Windows.Forms.Label
    Friend WithEvents E_label As System.Windows.Forms.Label
    Friend WithEvents SteelStress_label As System.Windows.Forms.Label
    ''' <summary>
    ''' Chart1 and D3D are two independent Chart instances, so series, axes or zoom set on one never
    ''' appear on the other.
    ''' </summary>
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents SectionContainer As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents IDToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Update_R As System.Windows.Forms.Button
    Friend WithEvents RefuerzoGB As System.Windows.Forms.GroupBox
    Friend WithEvents FastAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' A ToolTip component shows text only for controls that have been given a tip through
    ''' SetToolTip.
    ''' </summary>
    Friend WithEvents TipInfo As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' RightClickMenuDI, ExportToExcelStrip and EyeS_SurfaceContext appear only when assigned to a
    ''' control's ContextMenuStrip property or shown explicitly with Show.
    ''' </summary>
    Friend WithEvents RightClickMenuDI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MostrarOcultarBarra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Angle_left As System.Windows.Forms.ToolStripButton
    Friend WithEvents Angle_right As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Radio buttons are mutually exclusive only within their parent container, so PhiRB/NoPhiRB
    ''' and the three speed buttons form separate groups only if they sit in different parents.
    ''' </summary>
    Friend WithEvents PhiRB As System.Windows.Forms.RadioButton
    Friend WithEvents NoPhiRB As System.Windows.Forms.RadioButton
    Friend WithEvents LSpeed As System.Windows.Forms.RadioButton
    Friend WithEvents HSpeed As System.Windows.Forms.RadioButton
    Friend WithEvents MSpeed As System.Windows.Forms.RadioButton
    Friend WithEvents SteelAreaLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CounterClock As System.Windows.Forms.Button
    Friend WithEvents Clock As System.Windows.Forms.Button
    Friend WithEvents Mx_Label As System.Windows.Forms.Label
    Friend WithEvents P_Label As System.Windows.Forms.Label
    Friend WithEvents My_Label As System.Windows.Forms.Label
    Friend WithEvents IDoptions As System.Windows.Forms.Button
    Friend WithEvents ExportToExcelStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TodosLosDatosDI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoloCurva As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ModificarCoordenadasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents H_label As System.Windows.Forms.Label
    Friend WithEvents B_label As System.Windows.Forms.Label
    Friend WithEvents MCoordinates As System.Windows.Forms.TextBox
    Friend WithEvents TriDimensionalView As System.Windows.Forms.Button
    Friend WithEvents MM As System.Windows.Forms.Button
    Friend WithEvents Resize2 As System.Windows.Forms.Button
    Friend WithEvents Resize1 As System.Windows.Forms.Button
    Friend WithEvents FailLB As System.Windows.Forms.Label
    Friend WithEvents D3D As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SGB As System.Windows.Forms.GroupBox
    Friend WithEvents Nav As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' CustomPanel is not a System.Windows.Forms type; its behaviour comes from its own class
    ''' definition elsewhere in the program.
    ''' </summary>
    Friend WithEvents NavPanel As CustomPanel
    Friend WithEvents LangLB As System.Windows.Forms.LinkLabel
    Friend WithEvents UserLB2 As System.Windows.Forms.Label
    Friend WithEvents UserLB As System.Windows.Forms.Label
    Friend WithEvents TutoLB As System.Windows.Forms.LinkLabel
    Friend WithEvents Wizard As System.Windows.Forms.LinkLabel
    Friend WithEvents Results As System.Windows.Forms.Button
    Friend WithEvents Report As System.Windows.Forms.Button
    Friend WithEvents ZoomAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents MoverPuntosSeleccionado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents CopiarRefuerzoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoverRefuerzoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EspejoDeRefuerzoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiarDeBarraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminarRefuerzoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Text box columns accept whatever the user types; unless a column's ValueType is set, edited
    ''' cell values arrive as strings and must be parsed before numeric use, with empty or
    ''' non-numeric cells handled.
    ''' </summary>
    Friend WithEvents X_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barsize_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SurfaceTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents EyeS_SurfaceContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CorteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperponerCurvasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Model1 is an Eyeshot Model viewport; being WithEvents, its mouse and paint events can be
    ''' handled in this class like those of any other control.
    ''' </summary>
    Friend WithEvents Model1 As devDept.Eyeshot.Model
    ''' <summary>
    ''' Items on the ribbon (buttons, panels, labels, separators, tabs) are not Windows Forms
    ''' controls themselves; they are hosted inside Ribbon1's tabs and panels.
    ''' </summary>
    Friend WithEvents Ribbon1 As System.Windows.Forms.Ribbon
    Friend WithEvents Save2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Tab1 As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonPanel1 As System.Windows.Forms.RibbonPanel
    Friend WithEvents RibbonButton1 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton3 As System.Windows.Forms.RibbonButton
    Friend WithEvents Open2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Nav2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator1 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents SEP2 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents Undo2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Zin2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Zout2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ZoomAll2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel2 As System.Windows.Forms.RibbonPanel
    Friend WithEvents Materials2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Strains2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel3 As System.Windows.Forms.RibbonPanel
    Friend WithEvents RibbonButton12 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton13 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton14 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel4 As System.Windows.Forms.RibbonPanel
    Friend WithEvents FullDiagram2 As System.Windows.Forms.RibbonButton
    Friend WithEvents DesignButton2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator3 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents AddZC2 As System.Windows.Forms.RibbonButton
    Friend WithEvents MomentCurvature2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel5 As System.Windows.Forms.RibbonPanel
    Friend WithEvents Angle_left2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Angle_right2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel6 As System.Windows.Forms.RibbonPanel
    Friend WithEvents RibbonLabel1 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonLabel2 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonLabel3 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonLabel4 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonLabel5 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonLabel6 As System.Windows.Forms.RibbonLabel
    ''' <summary>
    ''' These nine fields are typed RibbonButton despite ToolStripMenuItem in their names, so they
    ''' expose ribbon-button members, not ToolStripMenuItem members.
    ''' </summary>
    Friend WithEvents RectangularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents CircularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents IrregularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RectangularToolStripMenuItem12 As System.Windows.Forms.RibbonButton
    Friend WithEvents CircularToolStripMenuItem12 As System.Windows.Forms.RibbonButton
    Friend WithEvents IrregularToolStripMenuItem12 As System.Windows.Forms.RibbonButton
    Friend WithEvents LibreToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ArregloCircularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents ArregloRectangularToolStripMenuItem2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonLabel7 As System.Windows.Forms.RibbonLabel
    ''' <summary>
    ''' Angle_val2 is an ordinary TextBox, not a ribbon item, so its Text is free input that has to
    ''' be parsed and range-checked before it is used as a number.
    ''' </summary>
    Friend WithEvents Angle_val2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These Public fields are mutable state readable and writable from outside the form; with no
    ''' initializers, the Booleans start False, the numbers 0 and Selection Nothing.
    ''' </summary>
    Public ColZoom As Boolean
    ''' <summary>
    ''' CpanelH and CpanelW start at 0, so any ratio that divides by them gives Infinity or NaN
    ''' until they are assigned.
    ''' </summary>
    Public CpanelH, CpanelW As Double
    Public MouseX, MouseY As Double
    ''' <summary>
    ''' XY_Drag_3D and Z_Drag_3D are Single while MouseX and MouseY are Double, so copying a Double
    ''' into them narrows precision and needs CSng under Option Strict On.
    ''' </summary>
    Public XY_Drag_3D, Z_Drag_3D As Single
    ''' <summary>
    ''' Selection stays Nothing until assigned, so callers must test it before use; a GraphicsPath
    ''' holds a GDI+ resource, and replacing it without Dispose leaves the old one alive until
    ''' finalization.
    ''' </summary>
    Public Selection As GraphicsPath
    Public ZoomError As Boolean
End Class
