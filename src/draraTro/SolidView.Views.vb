' Draws vertical grid axes with labelled bubbles into an Eyeshot model, sets camera views,
' rebuilds the solid view on demand and passes model clicks on to picking. DibujoEjesVerticales
' reads level values from ZZZ_Otros_parametros.NivelesEstructurales and axis entries from
' ColumnsModule.AxisX or AxisY. Each axis entry is split into a name before the comma and a
' position after it. GetTopView depends on PisoSeleccionado.
Option Explicit On
Imports devDept.CustomControls
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports alvenex_CL
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports DraftingDemo
Imports WallFunctions

Partial Public Class SolidView
    Inherits Form

    Public Sub DibujoEjesVerticales(ModelObject As Object, Sentido As String, Coord As Double)
        Dim Inicio, Final As Double
        ' Each entry holds a level value after the first comma. Inicio comes from the first entry.
        ' Final takes the level of the last entry read. An entry with an empty first field
        ' ends the loop.
        For i = 0 To UBound(ZZZ_Otros_parametros.NivelesEstructurales)
            Dim Partido() As String
            Partido = Split(ZZZ_Otros_parametros.NivelesEstructurales(i), ",")
            If Partido(0) = "" Then
                Exit For
            End If
            If i = 0 Then Inicio = Partido(1)
            Final = Partido(1)
        Next
        Dim Ejes As New ArrayList

        ' Both ends are pulled 2 units inward. For example, levels 0 and 30 give Inicio 2 and
        ' Final 28, so the line runs from z 28 down to z 2.
        Inicio = Inicio + 2
        Final = Final - 2
        ' With "X", the AxisY entries are drawn at X equal to their position and Y equal to Coord.
        ' Any other value draws the AxisX entries at X equal to Coord and Y equal to their
        ' position.
        If Sentido = "X" Then
            If ColumnsModule.AxisY.Count > 0 Then
                For i = 0 To ColumnsModule.AxisY.Count - 1
                    Dim Partido() As String
                    Partido = Split(ColumnsModule.AxisY(i), ",")
                    Dim line As New Line(Partido(1), Coord, Final, Partido(1), Coord, Inicio)
                    Dim tamanno As Double
                    ' Two-character axis names get smaller text than other names so that they fit
                    ' the bubble.
                    If Partido(0).Length = 2 Then
                        tamanno = 0.45
                    Else
                        tamanno = 0.75
                    End If
                    ' The circle is built flat at the origin and rotated there before it is moved;
                    ' moving it first would rotate it around the wrong point. Its centre at Inicio
                    ' + 0.6 with radius 0.6 puts its lowest point at Inicio, where the line ends.
                    Dim circle As New Circle(0, 0, 0, 0.6)
                    circle.Rotate(Math.PI / 2, Vector3D.AxisX)
                    circle.Translate(Partido(1), Coord, Inicio + 0.6)
                    Dim letra As New Text(0, 0, 0, Partido(0), tamanno)
                    letra.Rotate(Math.PI / 2, Vector3D.AxisX)
                    ' The -0.3 and +0.3 offsets place the text origin inside the bubble.
                    letra.Translate(Partido(1) - 0.3, Coord, Inicio + 0.3)
                    ModelObject.Entities.Add(line)
                    ModelObject.Entities.Add(letra)
                    ModelObject.Entities.Add(circle)
                Next
            End If
        Else
            If ColumnsModule.AxisX.Count > 0 Then
                For i = 0 To ColumnsModule.AxisX.Count - 1
                    Dim Partido() As String
                    Partido = Split(ColumnsModule.AxisX(i), ",")
                    Dim line As New Line(Coord, Partido(1), Final, Coord, Partido(1), Inicio)
                    Dim tamanno As Double
                    If Partido(0).Length = 2 Then
                        tamanno = 0.45
                    Else
                        tamanno = 0.75
                    End If
                    Dim circle As New Circle(0, 0, 0, 0.6)
                    circle.Rotate(Math.PI / 2, Vector3D.AxisY)
                    circle.Translate(Coord, Partido(1), Inicio + 0.6)
                    Dim letra As New Text(0, 0, 0, Partido(0), tamanno)
                    ' Two rotations are needed here, about Z and then about Y, so the text lies in
                    ' the YZ plane that the circle faces.
                    letra.Rotate(Math.PI / 2, Vector3D.AxisZ)
                    letra.Rotate(Math.PI / 2, Vector3D.AxisY)
                    letra.Translate(Coord, Partido(1) - 0.3, Inicio + 0.3)

                    ModelObject.Entities.Add(line)
                    ModelObject.Entities.Add(letra)
                    ModelObject.Entities.Add(circle)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The camera switches to the top view only while PisoSeleccionado is zero or more; the model
    ''' is refreshed in every case.
    ''' </summary>
    Public Sub GetTopView(ModelObject)
        Dim View As viewType
        If PisoSeleccionado >= 0 Then
            View = viewType.Top
            ModelObject.SetView(View)
        End If
        ModelObject.Refresh()
    End Sub

    Public Sub ForceTopView(ModelObject)
        Dim View As viewType
        View = viewType.Top
        ModelObject.SetView(View)
        ModelObject.Refresh()
    End Sub

    ''' <summary>
    ''' Any string not listed leaves View1 at the enum's default value.
    ''' </summary>
    Public Sub GetAnyView(ModelObject As Object, View As String)
        Dim View1 As viewType
        If View = "top" Then
            View1 = viewType.Top
        End If
        If View = "bottom" Then
            View1 = viewType.Bottom
        End If
        If View = "left" Then
            View1 = viewType.Left
        End If
        If View = "right" Then
            View1 = viewType.Right
        End If
        If View = "front" Then
            View1 = viewType.Front
        End If
        ModelObject.SetView(View1)
        ModelObject.Refresh()
    End Sub
    Public Sub GetIsoView(ModelObject)
        Dim View As viewType
        View = viewType.Isometric
        ModelObject.SetView(View)
        ' Only the isometric view also zooms the model to fit.
        ModelObject.ZoomFit()
        ModelObject.Refresh()
    End Sub

    Private Sub ActualizarSolid_Click(sender As Object, e As EventArgs) Handles ActualizarSolid.Click
        'Borrar todos los elementos existentes en la visualización
        Model1.Clear()
        Model1.Materials.Clear()
        Model1.Blocks.Clear()
        Model1.Entities.Clear()
        Model1.Labels.Clear()
        NombresDeVigasSinCrearToolStripMenuItem.Checked = False
        NombresDeVigasCreadasToolStripMenuItem.Checked = True
        ElementosVerticalesToolStripMenuItem.Checked = True
        ElementosHorizontalesToolStripMenuItem.Checked = True
        ElementosTransparentesToolStripMenuItem.Checked = False

        Solid_Draw(Model1)
        Model1.Invalidate()
    End Sub

    Private Sub Model1_Click(sender As Object, e As EventArgs) Handles Model1.Click
        Try

            ' Middle and right clicks return straight away, so only other buttons reach
            ' ClicModelo. A cast failure is swallowed by the empty Catch.
            If DirectCast(e, MouseEventArgs).Button = MouseButtons.Middle Then
                Return
            End If


            If DirectCast(e, MouseEventArgs).Button = MouseButtons.Right Then
                Return
            End If
            ClicModelo(Model1)
        Catch ex As Exception

        End Try

        ' This runs after ClicModelo or after a caught exception, but not after the early Returns,
        ' because they leave the sub first.
        System.Windows.Forms.Cursor.Show()

    End Sub

End Class
