' Declares, for one part of a partial Windows Forms class, the settings form's controls as
' WithEvents fields, plus public fields for a tooltip, a rich text box, a flag and a colour array.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and Friend
    ''' exposes the controls to other code in the same assembly.
    ''' </summary>
    Friend WithEvents GanchoenSCB As CheckBox
    Friend WithEvents ImprimirGrosorCB As CheckBox
    Friend WithEvents Ayuda3 As Button
    Friend WithEvents CFVD_Muros As CheckBox
    Friend WithEvents DistanciaSeccionACotaRefUD As NumericUpDown
    Friend WithEvents Label87 As Label
    Friend WithEvents DistanciaSeccionACotaExternaUD As NumericUpDown
    Friend WithEvents Label86 As Label
    Friend WithEvents BEAMAXIS3 As RadioButton
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents GroupBox44 As GroupBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents TabPage10 As TabPage
    Friend WithEvents TabPage11 As TabPage
    Friend WithEvents Label29 As Label
    Friend WithEvents RadioEjeSeccionUD As NumericUpDown
    Friend WithEvents SeccionAEjeUD As NumericUpDown
    Friend WithEvents Label64 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Redondeo_SeccTB As TextBox
    Friend WithEvents Label88 As Label
    Friend WithEvents Redondeo_RefTB As TextBox
    Friend WithEvents Label90 As Label
    Friend WithEvents Redondeo_EstriboTB As TextBox

    ''' <summary>
    ''' These public fields are not WithEvents, so Handles clauses cannot bind to their events.
    ''' </summary>
    Public TipInformation As ToolTip
    Public Settingstextfile As RichTextBox
    ''' <summary>
    ''' Starts as False until code assigns it.
    ''' </summary>
    Public OldBars As Boolean
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or ReDim'd.
    ''' </summary>
    Public BarColors() As System.Drawing.Color
End Class
