Imports devDept.Geometry

Namespace WindowsApplication1
    ''' <summary>
    ''' Vista del modelador de estructura (MyModel1 del formulario principal). Recibe los puntos del
    ''' comando activo (PlanStructureModule.ComandoEstructura): un clic sobre la vista (ajustado a
    ''' extremos, puntos medios o centros según TS_Snap_*), o las
    ''' coordenadas escritas en DynamicControl a través de VirtualLeftClick. Los comandos de dos
    ''' puntos (viga, línea auxiliar, eje, medir, mover) dejan drawingLine en True hasta el segundo
    ''' punto.
    ''' </summary>
    Public Class MyModel
        Inherits devDept.Eyeshot.Model

        Public drawingLine As Boolean
        Public PuntoInicial As Point3D
        Public UltimoPunto As New Point3D

        ''' <summary>Clic izquierdo en el último punto, o en el punto escrito (PointSpecified).</summary>
        Public Sub VirtualLeftClick()
            If PlanStructureModule.PointSpecified IsNot Nothing Then UltimoPunto = PlanStructureModule.PointSpecified
            ProcesarPunto(UltimoPunto)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                UltimoPunto = FormularioPpal.AjustarPunto(PantallaAMundo(e.Location))
                ProcesarPunto(UltimoPunto)
            End If
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>
        ''' Punto del plano de trabajo bajo el cursor: la ventana muestra la caja de las entidades
        ''' (o 0..20 m si no hay ninguna), con Y hacia arriba.
        ''' </summary>
        Public Function PantallaAMundo(p As System.Drawing.Point) As Point3D
            Entities.UpdateBoundingBox()
            Dim x0 As Double = 0, y0 As Double = 0, x1 As Double = 20, y1 As Double = 20
            If Entities.Count > 0 Then
                x0 = Entities.BoxMin.X : y0 = Entities.BoxMin.Y : x1 = Entities.BoxMax.X : y1 = Entities.BoxMax.Y
            End If
            Dim Escala As Double = Math.Max(x1 - x0, y1 - y0) + 0.000001
            Dim Ancho As Double = Math.Max(Math.Min(Width, Height), 1)
            Return New Point3D(Math.Round(x0 + p.X / Ancho * Escala, 3), Math.Round(y1 - p.Y / Ancho * Escala, 3), PlanStructureModule.CotaPlanoTrabajo())
        End Function

        Public Sub ProcesarPunto(p As Point3D)
            Select Case PlanStructureModule.ComandoEstructura
                Case "addbeam", "addauxline", "axis", "measure", "move"
                    If Not drawingLine Then
                        PuntoInicial = New Point3D(p.X, p.Y, p.Z)
                        drawingLine = True
                        FormularioPpal.Consola.AppendText("Especifique el segundo punto" & vbCrLf)
                    Else
                        drawingLine = False
                        PlanStructureModule.SegundoPunto(PuntoInicial, New Point3D(p.X, p.Y, p.Z))
                    End If
                Case "addcolumn"
                    PlanStructureModule.AgregarColumnaEstructura(p)
                Case Else
                    PlanStructureModule.SeleccionarEnPunto(p)
            End Select
            Invalidate()
        End Sub
    End Class
End Namespace
