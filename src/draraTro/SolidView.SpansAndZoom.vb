' Selects the beam spans whose first entity carries the "ExistenteSeleccionada" material, fits the
' view around them, and steps the zoom in or out. The model is passed as a late-bound Object, so
' its members are resolved at run time.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Drawing2D
Imports DraftingDemo
Imports System.Management
Imports Microsoft.VisualBasic.FileIO
Imports devDept.CustomControls


Partial Public Class SolidView
    Inherits System.Windows.Forms.Form


    Public Sub SeleccionarTramosVigaActual(ByVal ModelObject As Object)

        Dim Entidades
        Dim CodigoBloque() As String
        ' The running bounds start at sentinels, high for minimums and low for maximums, so the
        ' first matching block overwrites all four.
        Dim MinimaX As Double = 99999
        Dim MaximaX As Double = -99999
        Dim MinimaY As Double = 999999
        Dim MaximaY As Double = -999999

        For Each block As devDept.Eyeshot.Block In ModelObject.blocks

            Entidades = block.Entities

            If Entidades(0).MaterialName = "ExistenteSeleccionada" Then

                Entidades(0).Selected = True
                ' The fifth underscore-separated field of the block name is the column that
                ' locates this span in DisBeams.
                CodigoBloque = Split(block.Name, "_")

                ' Rows 20/21 and 23/24 are read as the X/Y of two points of the span, and both
                ' points widen the box. For example, X values of 2 and 8 give MinimaX 2 and
                ' MaximaX 8.
                If DisBeams(20, CodigoBloque(4)) < MinimaX Then MinimaX = DisBeams(20, CodigoBloque(4))
                If DisBeams(20, CodigoBloque(4)) > MaximaX Then MaximaX = DisBeams(20, CodigoBloque(4))
                If DisBeams(21, CodigoBloque(4)) < MinimaY Then MinimaY = DisBeams(21, CodigoBloque(4))
                If DisBeams(21, CodigoBloque(4)) > MaximaY Then MaximaY = DisBeams(21, CodigoBloque(4))

                If DisBeams(23, CodigoBloque(4)) < MinimaX Then MinimaX = DisBeams(23, CodigoBloque(4))
                If DisBeams(23, CodigoBloque(4)) > MaximaX Then MaximaX = DisBeams(23, CodigoBloque(4))
                If DisBeams(24, CodigoBloque(4)) < MinimaY Then MinimaY = DisBeams(24, CodigoBloque(4))
                If DisBeams(24, CodigoBloque(4)) > MaximaY Then MaximaY = DisBeams(24, CodigoBloque(4))

            Else

                Entidades(0).Selected = False

            End If

        Next

        Dim PuntoInicial As New Point2D(MinimaX, MinimaY)
        Dim PuntoFinal As New Point2D(MaximaX, MaximaY)

        ' Frames the rectangle covering every matching span at once.
        ModelObject.ZoomWindow(PuntoInicial, PuntoFinal)

    End Sub

    Public Sub Zoomin(ByVal ModelObject As Object)
        ' Zooms by a fixed step of 10, then regenerates the entities before invalidating, so the
        ' repaint uses the updated graphics.
        ModelObject.ZoomIn(10)
        ModelObject.Entities.Regen()
        ModelObject.Invalidate()
    End Sub

    Public Sub ZoomOut(ByVal ModelObject As Object)
        ModelObject.Zoomout(10)
        ModelObject.Entities.Regen()
        ModelObject.Invalidate()
    End Sub

End Class
