' Draws a structural grid into an Eyeshot model at height Z: axis lines, labelled bubbles,
' dimensions between neighbouring axes and tiny markers at every axis intersection. Axes come from
' ColumnsModule.AxisX and AxisY as "label,coordinate" strings. AxisX coordinates are Y positions
' of horizontal lines, and AxisY coordinates are X positions of vertical lines. The existing
' drawing's extents, widened by the axes, set how far the lines run. Each Entities.Add is
' immediately followed by an AddEnt call naming a group such as Axis_X, and those pairs stay
' together.
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Eyeshot.Labels
Imports Azure.Storage.Blobs
Imports System.Security.Cryptography
Imports System.IO.File
Imports SendGrid
Imports WallFunctions
Imports Newtonsoft.Json
Imports SendGrid.Helpers.Mail
Imports System.Math
Imports devDept.Serialization
Imports devDept.Eyeshot.Translators


Partial Public Class SolidView
    Inherits System.Windows.Forms.Form

    Sub DibujoEjes(ModelObject As Object, Z As Double)
        Dim line As Line
        Dim text As Text
        Dim circle As Circle
        Dim data As String()
        Dim XA As New ArrayList
        Dim scl As Double = 1
        ' Column indices run 0 to AxisX.Count*AxisY.Count. The intersection loop fills them from
        ' 1, so index 0 stays zero.
        Dim AxisColumnTable1(1, ColumnsModule.AxisX.Count * ColumnsModule.AxisY.Count) As Double
        ' The ±9999 sentinels show whether any entity updated the extents. Geometry beyond ±9999
        ' would not be detected.
        Dim X2Max As Double = -9999
        Dim X2Min As Double = 9999
        Dim Y2Max As Double = -9999
        Dim Y2Min As Double = 9999
        Dim x As Integer
        Dim y1 As Integer
        Dim TextScale As Double

        For Each ent As Object In ModelObject.Entities

            ' Entities on the LEVELS layer are left out, so they do not stretch the grid.
            If ent.layername <> "LEVELS" Then
                If ent.BoxMax.X > X2Max Then X2Max = ent.BoxMax.X
                If ent.BoxMax.Y > Y2Max Then Y2Max = ent.BoxMax.Y
                If ent.BoxMin.X < X2Min Then X2Min = ent.BoxMin.X
                If ent.BoxMin.Y < Y2Min Then Y2Min = ent.BoxMin.Y
            End If
        Next

        ' With no measured entities, each side falls back to a 20-unit box from -10 to 10.
        If X2Min = 9999 Then
            X2Min = -10
        End If
        If X2Max = -9999 Then
            X2Max = 10
        End If
        If Y2Min = 9999 Then
            Y2Min = -10
        End If
        If Y2Max = -9999 Then
            Y2Max = 10
        End If

        ' Axis coordinates can widen the extents on either side, so lines past the drawing stay
        ' inside the grid.
        If ColumnsModule.AxisX.Count > 0 Then
            For x = 0 To ColumnsModule.AxisX.Count - 1
                data = Split(ColumnsModule.AxisX.Item(x), ",")
                ' The string coordinate is compared with a Double, so it is converted numerically.
                ' A non-numeric entry fails here.
                If data(1) > Y2Max Then Y2Max = data(1)
                If data(1) < Y2Min Then Y2Min = data(1)
            Next
        End If

        If ColumnsModule.AxisY.Count > 0 Then
            For y1 = 0 To ColumnsModule.AxisY.Count - 1
                data = Split(ColumnsModule.AxisY.Item(y1), ",")
                If data(1) > X2Max Then X2Max = data(1)
                If data(1) < X2Min Then X2Min = data(1)
            Next
        End If

        ' One unit of padding on every side. For example, entities spanning x 0..20 with Y axes at
        ' -2 and 25 give -2..25, which becomes -3..26 after padding.
        X2Min = X2Min - scl
        X2Max = X2Max + scl
        Y2Min = Y2Min - scl
        Y2Max = Y2Max + scl

        If ColumnsModule.AxisX.Count > 0 Then
            For x = 0 To ColumnsModule.AxisX.Count - 1
                data = Split(ColumnsModule.AxisX.Item(x), ",")
                ' Horizontal lines overshoot the padded extents, by 2 units on the bubble side and
                ' 1 on the other. With X2Min = -3, a line starts at -5.
                line = New Line(X2Min - 2, data(1), Z, X2Max + 1, data(1), Z)
                ' Two-character labels get smaller text than other lengths, so they fit inside the
                ' 0.6-radius bubble.
                If data(0).Length = 2 Then
                    TextScale = 0.45
                Else
                    TextScale = 0.75
                End If
                ' The bubble centre is 2.7 units left of X2Min and sits at the line's Y, beyond
                ' the line's start.
                circle = New Circle(New devDept.Geometry.Point3D(X2Min - 3 + 0.3, data(1), Z), 0.6)
                text = New Text(X2Min - 3, data(1) - 0.3, Z, data(0), TextScale)
                ModelObject.Entities.Add(line)
                AddEnt("Axis_X", ModelObject)
                ModelObject.Entities.Add(text)
                AddEnt("Axis_XT", ModelObject)
                ' XA keeps coordinates in list order. Dimensions therefore pair neighbours as
                ' listed, without sorting.
                XA.Add(CDbl(data(1)))
                ModelObject.Entities.Add(circle)
                AddEnt("CircleAxis", ModelObject)
            Next
        End If

        ' N axes give N-1 dimensions, one between each consecutive pair.
        If ColumnsModule.AxisX.Count > 1 Then
            For x = 0 To XA.Count - 2
                ' This plane uses Y as its first direction, so the dimension measures vertical
                ' spacing. It is drawn at z 0 and then translated up to Z.
                Dim plane As devDept.Geometry.Plane = New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0, 0, 0), New devDept.Geometry.Vector3D(0, 1, 0), New devDept.Geometry.Vector3D(-1, 0, 0))
                Dim linear As LinearDim = New LinearDim(plane, New devDept.Geometry.Point3D(X2Min - 1, XA(x), 0), New devDept.Geometry.Point3D(X2Min - 1, XA(x + 1), 0), New devDept.Geometry.Point3D(X2Min - 1, (XA(x) + XA(x + 1)) / 2, 0), 0.75)
                linear.Translate(0, 0, Z)
                ModelObject.Entities.Add(linear)
                AddEnt("DimensionAxis", ModelObject)
            Next
        End If

        ' XA is reused for the vertical axes' X coordinates.
        XA.Clear()

        If ColumnsModule.AxisY.Count > 0 Then
            For y1 = 0 To ColumnsModule.AxisY.Count - 1
                data = Split(ColumnsModule.AxisY.Item(y1), ",")
                line = New Line(data(1), Y2Min - 1, Z, data(1), Y2Max + 2, Z)
                If data(0).Length = 2 Then
                    TextScale = 0.45
                Else
                    TextScale = 0.75
                End If
                ' Vertical bubbles sit above the grid at Y2Max+2.55, just past where the lines end
                ' at Y2Max+2.
                circle = New Circle(New devDept.Geometry.Point3D(data(1), Y2Max + 2.25 + 0.3, Z), 0.6)
                text = New Text(data(1) - 0.3, Y2Max + 2.25, Z, data(0), TextScale)
                ModelObject.Entities.Add(line)
                AddEnt("Axis_Y", ModelObject)
                ModelObject.Entities.Add(text)
                AddEnt("Axis_YT", ModelObject)
                XA.Add(CDbl(data(1)))
                ModelObject.Entities.Add(circle)
                AddEnt("CircleAxis", ModelObject)
            Next
        End If

        If ColumnsModule.AxisY.Count > 1 Then
            For y1 = 0 To XA.Count - 2
                Dim plane As devDept.Geometry.Plane = devDept.Geometry.Plane.XY
                ' The Y-axis dimensions use the XY plane lifted to Z.
                plane.Origin = New devDept.Geometry.Point3D(0, 0, Z)
                Dim linear As LinearDim = New LinearDim(plane, New devDept.Geometry.Point3D(XA(y1), Y2Max + 1, Z), New devDept.Geometry.Point3D(XA(y1 + 1), Y2Max + 1, Z), New devDept.Geometry.Point3D((XA(y1) + XA(y1 + 1)) / 2, Y2Max + 1, Z), 0.75)
                ModelObject.Entities.Add(linear)
                AddEnt("DimensionAxis", ModelObject)
            Next
        End If

        ' This is true only when both axis lists are non-empty, since the upper bound is their
        ' product.
        If UBound(AxisColumnTable1, 2) > 0 Then
            Dim I As Integer
            I = I + 1
            Dim data00 As String()
            For x = 0 To ColumnsModule.AxisX.Count - 1
                data = Split(ColumnsModule.AxisX.Item(x), ",")
                For y1 = 0 To ColumnsModule.AxisY.Count - 1
                    data00 = Split(ColumnsModule.AxisY.Item(y1), ",")
                    ' Row 0 holds the X position taken from an AxisY entry, and row 1 holds the Y
                    ' position taken from an AxisX entry. For example, 2 X axes and 3 Y axes fill
                    ' indices 1..6.
                    AxisColumnTable1(0, I) = data00(1)
                    AxisColumnTable1(1, I) = data(1)
                    ' Each intersection gets a 0.015-radius circle set to a transparent colour.
                    Dim Phi As New Circle(AxisColumnTable1(0, I), AxisColumnTable1(1, I), Z, 0.015)
                    Phi.ColorMethod = colorMethodType.byLayer
                    Phi.Color = Color.Transparent
                    ModelObject.Entities.Add(Phi)
                    I = I + 1
                Next
            Next
        End If
    End Sub

End Class
