' Draws and clears direction arrows on a model and redraws the whole solid view. AddArrows builds
' an arrow mesh at a start point, turned in the XY plane toward an end point, and adds it in red.
' RemoveArrows finds arrows only by that red color, so any other red entity is removed too.
' Solid_Draw checks for elements, prepares the scene, draws beams, columns and axes, then updates
' the model with the cursor hidden.
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Partial Public Class SolidView
    Inherits System.Windows.Forms.Form

    Public Sub RemoveArrows(ModelObject)

        Dim ArrowMesh(0) As Entity
        Dim ArrowMeshCount As Long
        ' Matches are collected first and removed in a second loop, because removing from the
        ' collection inside this For Each would break the enumeration.
        For Each oentity As Object In ModelObject.entities
            If oentity.color.name = "Red" Then
                ReDim Preserve ArrowMesh(ArrowMeshCount)
                ArrowMesh(ArrowMeshCount) = oentity
                ArrowMeshCount += 1
            End If
        Next

        For i = 0 To UBound((ArrowMesh))
            ModelObject.Entities.Remove(ArrowMesh(i))
        Next
    End Sub
    ''Esta funcion muestra las flechas para el analisis

    Public Sub AddArrows(ModelObject As Object, x1 As Double, Y1 As Double, Z1 As Double, X2 As Double, Y2 As Double, Z2 As Double, L As Double) 'Agrega flechas al modelo
        ' A negative length falls back to 0.15.
        If L < 0 Then L = 0.15
        ' The 0.00012 term keeps the denominator above zero for vertical directions, so theta lies
        ' between 0 and 90 degrees.
        Dim theta As Double = Math.Atan(Math.Abs(Y2 - Y1) / (Math.Abs(X2 - x1) + 0.00012))
        Dim GradosSexagesimales As Double = theta * 180 / Math.PI

        ' Quadrant cases turn the 0 to 90 degree angle into 0 to 360. For example, from (0,0) to
        ' (-1,1) theta is about 45, giving 135.
        If X2 - x1 >= 0 And Y2 - Y1 >= 0 Then
            GradosSexagesimales = GradosSexagesimales
        ElseIf X2 - x1 < 0 And Y2 - Y1 > 0 Then
            GradosSexagesimales = 180 - GradosSexagesimales
        ElseIf X2 - x1 <= 0 And Y2 - Y1 <= 0 Then
            GradosSexagesimales = (GradosSexagesimales + 180)
        ElseIf X2 - x1 > 0 And Y2 - Y1 <= 0 Then
            GradosSexagesimales = 360 - GradosSexagesimales
        End If

        theta = GradosSexagesimales * Math.PI / 180
        Dim m As Mesh = Mesh.CreateArrow(0.1, L, 0.3, 0.4, 8, Mesh.natureType.RichSmooth)
        m.EdgeStyle = Mesh.edgeStyleType.Free

        ' The arrow is rotated about Z and placed at the start point, raised 0.25 in Z.
        Dim tToCenter As Translation = New Translation(x1, Y1, Z1 + 0.25)
        Dim rRotate As Rotation = New Rotation(theta, Vector3D.AxisZ)
        m.TransformBy(tToCenter * rRotate)

        ' Red is the marker RemoveArrows uses to find these arrows.
        ModelObject.Entities.Add(m, Color.Red)
    End Sub

    Public Sub Solid_Draw(ModelObject)
        Try
            If UBound(Av_Vertical) < 1 And UBound(DisBeams, 2) <= 1 Then
                MsgBox("No hay elementos", vbExclamation)
                Exit Sub
            End If
            PrepararDibujo(ModelObject)
            SetMouseAction(ModelObject, "")
            Cursor.Hide()
            'Begin
            If ElementosHorizontalesToolStripMenuItem.Checked Then DibujoVigas(ModelObject, "")
            If ElementosVerticalesToolStripMenuItem.Checked Then DibujoColumnas(ModelObject)

            DibujoEjes(ModelObject, 0)

            OcultarNombresVigasSinCrear(ModelObject, NombresDeVigasSinCrearToolStripMenuItem) 'Oculta los nombres en las vigas que ya estan creadas

            'End
            ActualizaElModelo(ModelObject)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Cursor.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Cursor.Show()
        End Try
    End Sub
End Class
