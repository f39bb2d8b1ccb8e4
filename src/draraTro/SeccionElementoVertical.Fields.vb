' Holds the state of a Windows Forms form as public fields: drawing paths, mode flags, selection
' values, and pan and scroll origins. It also holds the form's constructor and its disposal.
Imports System.Drawing.Drawing2D

Partial Public Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Public SectionGraphicBar(0) As GraphicsPath
    Public SectionGraphicHook(0) As GraphicsPath
    Public InfoTransversal(0) As GraphicsPath
    Public N_identificador_S(0) As Integer

    Public Dfont As New Font("Microsoft Sans Serif", 9)

    Public AddBarFunction As Boolean = False
    Public AddHookFunction As Boolean = False
    Public AddStirrup As Boolean = False

    Public Sectiondraw As Boolean = False
    Public IsClosing As Boolean = False

    ''' <summary>
    ''' Upper bounds 19 and 0 give 20 rows by 1 column.
    ''' </summary>
    Public AuxiliarWallSections(19, 0) As String

    Public DimensionesX_Wall(1) As Double 'A,B
    Public DimensionesY_Wall(1) As Double    'X,Y

    ''' <summary>
    ''' Upper bound 4 gives the five slots named in the comment.
    ''' </summary>
    Public SelectionXY(4) As Single 'X, Y, W, H, TOL

    Public Selecting As Boolean = False
    Public SelectedBars(0) As Boolean
    ''' <summary>
    ''' Starts at -1, which no array index can equal.
    ''' </summary>
    Public ClickOnBar As Int32 = -1
    Public FontSize1 As Double = 9
    Public AddingExisting As Boolean = False
    Public RemovingBar As Boolean = False
    Public ChangingSection As Boolean = False
    Public BarraEliminada As New ArrayList
    Public SectionZoom As Boolean = False
    Public SectionIndex As Integer = 0
    Public PanOrigin(1) As Double 'in real dimensions
    Public ScrollOrigin(1) As Double 'between 0 and 1

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base disposal run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
