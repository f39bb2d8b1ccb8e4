Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Controls
Imports System.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SolidView
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ActualizarSolid As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Ver As ToolStripDropDownButton
    Friend WithEvents NombresDeVigasSinCrearToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NombresDeVigasCreadasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ElementosVerticalesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ElementosHorizontalesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UnirVigas As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents NivelesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DeseleccionarTotoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SeleccionarTodoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Navegacion As ToolStripDropDownButton
    Friend WithEvents Aerea As ToolStripMenuItem
    Friend WithEvents CaminarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExaminarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ElementosTransparentesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents PlanoDeCorteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Exportar As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents SeleccionMultiple As ToolStripButton
    Friend WithEvents SAVE_EYE As ToolStripButton
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend SaveFileAddOn1 As devDept.Controls.Wpf.SaveFileAddOn

    Public PisoSeleccionado As Integer

    Public EyeS_Labels() As String
    Public EyeS_Ent() As String
    Public EyeS_Labels_Aux() As String
    Public EyeS_Ent_Aux() As String

End Class
