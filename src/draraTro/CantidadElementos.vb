' Partial Windows Forms window that declares a grid with text columns, group boxes, a panel and a
' drop-down menu item, plus public fields other code can read or set.
Imports System.ComponentModel
Imports Microsoft.Web.WebView2
Imports Newtonsoft.Json.Linq
Imports Microsoft.Web.WebView2.Core
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CantidadElementos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, the managed components are left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents LONG_ As DataGridViewTextBoxColumn
    Friend WithEvents CONV As DataGridViewTextBoxColumn
    Friend WithEvents A__ As DataGridViewTextBoxColumn
    Friend WithEvents B__ As DataGridViewTextBoxColumn
    Friend WithEvents C__ As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents TextPanel As Panel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents DG_CONCRETO As DataGridView
    Friend WithEvents Piso_Concreto As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton3 As ToolStripDropDownButton
    Friend WithEvents LosetaAcompresion As ToolStripMenuItem

    Public TipoElemento As String
    ''' <summary>
    ''' Upper bound 0 gives a one-element array.
    ''' </summary>
    Public ParametrosDibujo(0) As String
    Public FillingData As Boolean
    Public IndexOnly As Integer
    ''' <summary>
    ''' The integer 0 is implicitly converted, so the field starts as the text "0".
    ''' </summary>
    Public LosetaAcompresionTemp As String = 0

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
