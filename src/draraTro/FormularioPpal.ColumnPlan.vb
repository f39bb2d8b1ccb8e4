' Draws a scaled plan of column cross-sections on a custom panel and handles two menu toggles that
' change how that plan is drawn. The Paint handler first draws a two-level grid and optional
' labelled axis lines. It then reads each column's position, section type, dimensions, rotation
' and name from the shared Av_Vertical table. For each column it rebuilds a GraphicsPath in Shape
' and fills it with a colour based on the ribbon's current column and group text boxes. Scales are
' worked out again on every paint from the panel size and the CXmin/CXmax/CYmin/CYmax extents. The
' click handler flips a check state and forces an immediate repaint.
Imports System.Drawing.Drawing2D
Imports System.Math

Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Spacing of the minor grid lines in plan units, always one fifth of PlanGrid; it is
    ''' recomputed at the start of every paint, so setting it from elsewhere has no lasting effect.
    ''' </summary>
    Public PlanSubGrid As Double

    Friend WithEvents ColumnContainer As CustomPanel
    Friend WithEvents ColumnPlan As CustomPanel
    ''' <summary>
    ''' When checked, the horizontal and vertical axes keep separate scales so the plan stretches to
    ''' fill the panel; when unchecked, both use the smaller scale.
    ''' </summary>
    Friend WithEvents EscalaDeformadaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' When checked, column names are not drawn on the plan.
    ''' </summary>
    Friend WithEvents OcultarNombresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' When checked, the axis lines, their labels and their circles are skipped.
    ''' </summary>
    Friend WithEvents OcultarEjesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Tab Celda de Columna"
    ''' <summary>
    ''' Any exception inside the handler is caught and ignored, so painting stops where it failed
    ''' and the panel keeps whatever was already drawn.
    ''' </summary>
    Private Sub ColumnPlan_Paint(sender As Object, e As PaintEventArgs) Handles ColumnPlan.Paint
        Try 'Cuando se atornilla o se corta el ribbonPanal el evento Paint no puede ser ejecutado
            ' Skipping the paint while the side panel is animating avoids costly redraws on every
            ' animation frame.
            If LateralPanelAnimation = True Then
                Exit Sub
            End If
            ' A PlanGrid of 1 is promoted to 5, so for example the minor grid becomes 5 / 5 = 1
            ' plan unit instead of 0.2.
            If PlanGrid = 1 Then PlanGrid = 5
            PlanSubGrid = PlanGrid / 5
            If DrawOnPanel = True Then
                Dim ShiftX As Single = 0
                Dim ShiftY As Single = 0
                Dim InsetSize As Double = 0.85 'Reduce la escala del dibujo para dejar margen alrededor
                Dim ClActuales As New ArrayList 'Identifica columnas resaltadas en el grupo seleccionado
                ' The group text box holds a comma-separated list of column names; any of them
                ' other than the current column is highlighted in light blue further down.
                Dim Groups() = Split(RibbonGrupoColActual.TextBoxText, ",")
                For r = 0 To UBound(Groups)
                    ClActuales.Add(Groups(r))
                Next
                Dim ShapeWidth, ShapeHeight, DrwScale As Double
                ' ColumnPlanScale_1 is called before the extents are read, so the scales below use
                ' the values as they stand after that call.
                ColumnPlanScale_1()
                ' The factor 0.85 leaves 15% of each panel dimension as margin; for example, a 600
                ' px panel showing 12 units gives 600 / 12 * 0.85 = 42.5 px per unit.
                ColScale(1) = ColumnPlan.Width / (CXmax - CXmin) * InsetSize
                ColScale(2) = ColumnPlan.Height / (CYmax - CYmin) * InsetSize
                ' A zero extent gives an infinite scale, and a zero-size panel gives a zero scale;
                ' both fall back to 50 px per unit so drawing can go on.
                If ColScale(1) = 0 Or Double.IsInfinity(ColScale(1)) Then ColScale(1) = 50
                If ColScale(2) = 0 Or Double.IsInfinity(ColScale(2)) Then ColScale(2) = 50
                e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' The smaller of the two scales fits the whole plan in both directions, and it is
                ' also used for section sizes.
                If ColScale(1) < ColScale(2) Then
                    DrwScale = ColScale(1)
                Else
                    DrwScale = ColScale(2)
                End If
                If DrwScale <= 0 Then DrwScale = 50
                If EscalaDeformadaToolStripMenuItem.Checked = False Then
                    ColScale(1) = DrwScale
                    ColScale(2) = DrwScale
                End If
                For o = 1 To Round(ColumnPlan.Width / PlanSubGrid / ColScale(1), 0) - 1
                    e.Graphics.DrawLine(Pens.Gainsboro, CSng(o * PlanSubGrid * ColScale(1)), 0, CSng(o * PlanSubGrid * ColScale(1)), ColumnPlan.Height)
                Next
                For p = 1 To Round(ColumnPlan.Height / PlanSubGrid / ColScale(2), 0) - 1
                    e.Graphics.DrawLine(Pens.Gainsboro, 0, CSng(p * PlanSubGrid * ColScale(2)), ColumnPlan.Width, CSng(p * PlanSubGrid * ColScale(2)))
                Next
                ' Major lines are drawn after the minor ones, so green lines cover the grey ones
                ' where they meet.
                For o = 1 To Round(ColumnPlan.Width / PlanGrid / ColScale(1), 0)
                    e.Graphics.DrawLine(Pens.Green, CSng(o * PlanGrid * ColScale(1)), 0, CSng(o * PlanGrid * ColScale(1)), ColumnPlan.Height)
                Next
                For p = 1 To Round(ColumnPlan.Height / PlanGrid / ColScale(2), 0)
                    e.Graphics.DrawLine(Pens.Green, 0, CSng(p * PlanGrid * ColScale(2)), ColumnPlan.Width, CSng(p * PlanGrid * ColScale(2)))
                Next
                ' ShiftY centres the plan vertically in pixels. With a zero height extent it is 0,
                ' which avoids using the fallback scale on an empty range.
                If CYmax - CYmin = 0 Then
                    ShiftY = 0
                Else
                    ShiftY = (ColumnPlan.Height - (CYmax - CYmin) * ColScale(2)) / 2
                End If
                ' ShiftX is in plan units, not pixels: half of the 15% horizontal margin divided
                ' by the scale. That is why every later use multiplies it by ColScale(1) again.
                ShiftX = ColumnPlan.Width * (1 - InsetSize) / (2 * ColScale(1))
                ' The label font grows or shrinks with the ratio of the plan panel's height to its
                ' container's height, starting from 9 points.
                Dim F As New Font("Microsoft Sans Serif", 9 * ColumnPlan.Height / ColumnContainer.Height)
                Dim AxisPen As New Pen(Color.Maroon)
                AxisPen.DashStyle = Drawing2D.DashStyle.Dot
                Dim AxisMetrics As SizeF
                Dim AxisTextSize As Single
                If OcultarEjesToolStripMenuItem.Checked = False Then
                    If AxisY.Count > 0 Then
                        For h = 0 To AxisY.Count - 1
                            ' Each AxisY entry is expected as "name,coordinate"; entries without
                            ' exactly one comma are skipped. The coordinate sets the x position of
                            ' a vertical line.
                            Dim AxisName() = Split(AxisY(h), ",")
                            If UBound(AxisName) = 1 Then
                                AxisName(1) = CDbl(AxisName(1)) - CXmin + ShiftX
                                AxisMetrics = e.Graphics.MeasureString(AxisName(0), F)
                                ' The circle radius is half the larger side of the measured text
                                ' plus 5%, so the label always fits inside its circle.
                                If AxisMetrics.Width > AxisMetrics.Height Then
                                    AxisTextSize = AxisMetrics.Width / 2 * 1.05
                                Else
                                    AxisTextSize = AxisMetrics.Height / 2 * 1.05
                                End If
                                ' The line runs from 6.5% to 95% of the panel height. The text and
                                ' circle are centred one radius above its top end, so the circle
                                ' sits on the line's end.
                                e.Graphics.DrawLine(AxisPen, CSng(AxisName(1) * ColScale(1)), CSng(ColumnPlan.Height * 0.065), CSng(AxisName(1) * ColScale(1)), CSng(ColumnPlan.Height * (1 - 0.05)))
                                e.Graphics.DrawString(AxisName(0), F, Brushes.Maroon, CSng(AxisName(1) * ColScale(1)) - AxisMetrics.Width / 2, CSng(ColumnPlan.Height * 0.065) - AxisMetrics.Height / 2 - AxisTextSize / 1.05)
                                e.Graphics.DrawEllipse(Pens.Maroon, CSng(AxisName(1) * ColScale(1)) - AxisTextSize, CSng(ColumnPlan.Height * 0.065) - AxisTextSize * 2, AxisTextSize * 2, AxisTextSize * 2)
                            End If
                        Next
                    End If
                    If AxisX.Count > 0 Then
                        For l = 0 To AxisX.Count - 1
                            ' AxisX entries use the same "name,coordinate" form. The coordinate
                            ' sets a horizontal line measured upward from the bottom edge, with
                            ' its label circle placed left of the line's start.
                            Dim AxisName() = Split(AxisX(l), ",")
                            If UBound(AxisName) = 1 Then
                                AxisName(1) = CDbl(AxisName(1)) - CYmin
                                AxisMetrics = e.Graphics.MeasureString(AxisName(0), F)
                                If AxisMetrics.Width > AxisMetrics.Height Then
                                    AxisTextSize = AxisMetrics.Width / 2 * 1.05
                                Else
                                    AxisTextSize = AxisMetrics.Height / 2 * 1.05
                                End If
                                e.Graphics.DrawLine(AxisPen, CSng(ColumnPlan.Width * 0.065), CSng(ColumnPlan.Height - AxisName(1) * ColScale(2) - ShiftY), CSng(ColumnPlan.Width * (1 - 0.05)), CSng(ColumnPlan.Height - AxisName(1) * ColScale(2) - ShiftY))
                                e.Graphics.DrawString(AxisName(0), F, Brushes.Maroon, CSng(ColumnPlan.Width * 0.065) - AxisMetrics.Width / 2 - AxisTextSize / 1.05, CSng(ColumnPlan.Height - AxisName(1) * ColScale(2) - ShiftY) - AxisMetrics.Height / 2)
                                e.Graphics.DrawEllipse(Pens.Maroon, CSng(ColumnPlan.Width * 0.065) - AxisTextSize * 2, CSng(ColumnPlan.Height - AxisName(1) * ColScale(2) - ShiftY) - AxisTextSize, AxisTextSize * 2, AxisTextSize * 2)
                            End If
                        Next
                    End If
                End If
                'Dibuja cada tipo de celda en el plano
                For k = 0 To UBound(Av_Vertical, 2)
                    Dim Rect As New Rectangle
                    Dim TextCoordinateX As Single
                    Dim TextCoordinateY As Single
                    ' The previous path for this slot is disposed before it is replaced, so
                    ' repeated paints do not leak GDI+ paths.
                    If Shape(k) IsNot Nothing Then Shape(k).Dispose()
                    Shape(k) = New GraphicsPath
                    ' Rows 31 and 32 of Av_Vertical hold the column's plan X and Y in plan units.
                    ' Y is flipped against the panel height so larger values appear higher up.
                    PlantaTradicionalDatos(1) = Av_Vertical(31, k) : PlantaTradicionalDatos(2) = Av_Vertical(32, k)
                    Dim FormaSeccion() = Split(Av_Vertical(11, k), "-")
                    Dim CoordenadasSeccion() = Split(Av_Vertical(12, k), "-")
                    Dim DimensionesSeccion() = Split(Av_Vertical(14, k), "-")
                    Dim RotacionSeccion() = Split(Av_Vertical(25, k), ",")
                    Dim TamanoNombre = e.Graphics.MeasureString(Av_Vertical(3, k), Dfont)
                    ' Only the first "-"-separated part of the section type, dimensions and
                    ' rotation fields is used for drawing.
                    If FormaSeccion(0) = "Concrete Rectangular" Then              'Planta Rectangular
                        DimensionesSeccion = Split(DimensionesSeccion(0), "x")
                        ' Section dimensions are divided by 100 and always scaled by DrwScale, so
                        ' sections keep their true proportions even when the axes are deformed.
                        ' For example, "40x60" at 50 px per unit gives a 20 × 30 px rectangle.
                        ShapeHeight = DimensionesSeccion(1) / 100 * DrwScale
                        ShapeWidth = DimensionesSeccion(0) / 100 * DrwScale
                        Rect.Width = CInt(ShapeWidth)
                        Rect.Height = CInt(ShapeHeight)
                        Rect.X = (PlantaTradicionalDatos(1) + ShiftX) * ColScale(1) - Rect.Width / 2
                        Rect.Y = ColumnPlan.Height - PlantaTradicionalDatos(2) * ColScale(2) - Rect.Height / 2 - ShiftY
                        ' creo un rectangulo entonces
                        Dim MatrizRotacion As New System.Drawing.Drawing2D.GraphicsPath
                        ' tomo mi rectangulo y lo ingreso a la matriz de rotaciones
                        MatrizRotacion.AddRectangle(Rect)
                        ' ahora a traves de la propiedad pathdata  puedo ingrsar  los puntos que forman mi rectangulo en un array. Y los puedo leer , los puedo modificar, y los puedo regresar. Magico vea 
                        Dim ArrPointF() As PointF = MatrizRotacion.PathData.Points
                        ' voy a utilizar la funcion centro del rectangulo que seria el punto 0 y 2. FloatX es el centro entre el punto 0 que seria la esquina superior izquierda y el punto 2
                        Dim FloatX = (MatrizRotacion.PathPoints(0).X + MatrizRotacion.PathPoints(2).X) / 2
                        ' AddRectangle stores the corners in order from the top-left clockwise, so
                        ' points 0 and 2 are opposite corners and their midpoint is the
                        ' rectangle's centre.
                        Dim FloatY = (MatrizRotacion.PathPoints(0).Y + MatrizRotacion.PathPoints(2).Y) / 2
                        ' igualo a 0 varible x. Y asi inicia el ciclo
                        Dim x = 0
                        ' Each corner is rotated about the centre by the negated angle. Because
                        ' screen Y points down, a positive rotation value turns the section
                        ' counter-clockwise on screen. For example, at 90° the offset (10, 0)
                        ' becomes (0, -10), which is upward.
                        Do
                            ' hasta x sea menor o igual que 3, porque ArrPointF tiene 4 puntos 0,1,2,3.
                            ArrPointF(x).X = FloatX + ((MatrizRotacion.PathPoints(x).X - FloatX) * Cos(-RotacionSeccion(0) * PI / 180)) - ((MatrizRotacion.PathPoints(x).Y - FloatY) * Sin(-RotacionSeccion(0) * PI / 180))
                            ArrPointF(x).Y = FloatY + ((MatrizRotacion.PathPoints(x).X - FloatX) * Sin(-RotacionSeccion(0) * PI / 180)) + ((MatrizRotacion.PathPoints(x).Y - FloatY) * Cos(-RotacionSeccion(0) * PI / 180))
                            x += 1
                        Loop While x <= 3
                        ' AddLines joins the four rotated corners, and the extra segment from
                        ' corner 3 back to corner 0 closes the outline.
                        Shape(k).AddLines(ArrPointF)
                        Shape(k).AddLine(ArrPointF(3), ArrPointF(0))
                        MatrizRotacion.Dispose()
                        ' The name starts at the rectangle's unrotated centre.
                        TextCoordinateX = Rect.X + Rect.Width / 2
                        TextCoordinateY = Rect.Y + Rect.Height / 2

                        ' Within 15 px of the right edge, the name moves to the left of the
                        ' rectangle. If it would run off the bottom, it moves above the rectangle.
                        If TextCoordinateX > ColumnPlan.Width - 15 Then
                            TextCoordinateX = Rect.X - (TamanoNombre.Width + 2)
                        End If
                        If TextCoordinateY + TamanoNombre.Height > ColumnPlan.Height Then
                            TextCoordinateY = Rect.Y - TamanoNombre.Height
                        End If

                    ElseIf FormaSeccion(0) = "Concrete Circle" Then               'Planta Circular
                        ' Circular sections store the diameter after the "ɸ" sign, in the same
                        ' units as rectangles. Both width and height therefore equal diameter /
                        ' 100 × DrwScale.
                        DimensionesSeccion = Split(DimensionesSeccion(0), "ɸ")
                        ShapeHeight = DimensionesSeccion(1) / 100 * DrwScale
                        ShapeWidth = DimensionesSeccion(1) / 100 * DrwScale
                        Shape(k).AddEllipse(PlantaTradicionalDatos(1) * ColScale(1) - CSng(ShapeHeight) / 2 + ShiftX * ColScale(1), ColumnPlan.Height - PlantaTradicionalDatos(2) * ColScale(2) - CSng(ShapeHeight) / 2 - ShiftY, CSng(ShapeHeight), CSng(ShapeHeight))
                        ' The name starts at the circle's left edge, level with its centre.
                        TextCoordinateX = PlantaTradicionalDatos(1) * ColScale(1) - CSng(ShapeHeight) / 2 + (ShiftX * ColScale(1))
                        TextCoordinateY = ColumnPlan.Height - PlantaTradicionalDatos(2) * ColScale(2) - ShiftY

                        If TextCoordinateX > ColumnPlan.Width - 15 Then
                            TextCoordinateX = PlantaTradicionalDatos(1) * ColScale(1) + CSng(ShapeHeight) / 2 - (TamanoNombre.Width + 2) + (ShiftX * ColScale(1))
                        End If
                        ' This fallback subtracts the text width, not its height, when lifting the
                        ' name above the circle.
                        If TextCoordinateY + TamanoNombre.Height > ColumnPlan.Height - 15 Then
                            TextCoordinateY = ColumnPlan.Height - (PlantaTradicionalDatos(2) * ColScale(2)) - CSng(ShapeHeight) - TamanoNombre.Width - ShiftY
                        End If

                    Else        'Para Planta Irregular
                        ' An empty coordinate field means there is no outline to draw, so a fixed
                        ' 10 × 10 px marker is drawn with its top-left corner at the column point.
                        If CoordenadasSeccion(0) = Nothing Then
                            Rect.Height = 10
                            Rect.Width = 10
                            Rect.X = PlantaTradicionalDatos(1) * ColScale(1) + (ShiftX * ColScale(1))
                            Rect.Y = ColumnPlan.Height - PlantaTradicionalDatos(2) * ColScale(2) - ShiftY
                            Shape(k).AddRectangle(Rect)
                            TextCoordinateX = Rect.X
                            TextCoordinateY = Rect.Y + Rect.Height

                            If TextCoordinateX > ColumnPlan.Width - 15 Then
                                TextCoordinateX = Rect.X - (TamanoNombre.Width + 2)
                            End If
                            If TextCoordinateY + TamanoNombre.Height > ColumnPlan.Height - 15 Then
                                TextCoordinateY = Rect.Y - (TamanoNombre.Width + 2)
                            End If
                        Else
                        CoordenadasSeccion = Split(Av_Vertical(12, k), "-")
                        ' The coordinate field is a flat comma list of alternating values. Even
                        ' indices are drawn horizontally and odd indices vertically, whatever the
                        ' Xmin/Ymin names say.
                        CoordenadasSeccion = Split(CoordenadasSeccion(0), ",")
                        ' The ±999 starting bounds hold only while every coordinate lies between
                        ' -999 and 999.
                        Dim Xmin As Double = 999
                        Dim Xmax As Double = -999
                        Dim Ymin As Double = 999
                        Dim Ymax As Double = -999
                        Dim n As Integer = 0
                        ' The array holds one point per value pair plus one spare slot to close
                        ' the polygon. For example, 8 values give UBound 7, so (7 - 1) / 2 + 1 = 4
                        ' and slots 0 to 4 are created.
                        Dim puntos(CInt((UBound(CoordenadasSeccion) - 1) / 2 + 1)) As Point
                        For j = 1 To UBound(CoordenadasSeccion) Step 2
                            If CDbl(CoordenadasSeccion(j)) < Xmin Then Xmin = CDbl(CoordenadasSeccion(j))
                            If CDbl(CoordenadasSeccion(j)) > Xmax Then Xmax = CDbl(CoordenadasSeccion(j))
                            If CDbl(CoordenadasSeccion(j - 1)) < Ymin Then Ymin = CDbl(CoordenadasSeccion(j - 1))
                            If CDbl(CoordenadasSeccion(j - 1)) > Ymax Then Ymax = CDbl(CoordenadasSeccion(j - 1))
                        Next
                        For i = 0 To UBound(CoordenadasSeccion) Step 2
                            ' Subtracting the midpoint of the outline's bounding box centres the
                            ' polygon on the column point. The Double results are rounded into
                            ' integer Point values.
                            puntos(n) = New Point((PlantaTradicionalDatos(1) + CDbl(CoordenadasSeccion(i)) - (Ymin + Ymax) / 2) * ColScale(1) + (ShiftX * ColScale(1)), ColumnPlan.Height - (PlantaTradicionalDatos(2) + CDbl(CoordenadasSeccion(i + 1)) - (Xmin + Xmax) / 2) * ColScale(2) - ShiftY)
                            n = n + 1
                        Next
                        ' Copying the first vertex into the spare last slot closes the outline.
                        puntos(UBound(puntos)) = puntos(0)
                        ' The name ends at the first vertex, drawn to its left.
                        TextCoordinateX = puntos(0).X - TamanoNombre.Width
                        TextCoordinateY = puntos(0).Y
                        Shape(k).AddPolygon(puntos)

                        End If

                    End If
                    'Pinta de color rojo la ultima columna seleccionada
                    If Av_Vertical(3, k) = RibbonColActual.TextBoxText Then
                        ' The colour branches are checked in order, so the current column stays
                        ' red even if it is also listed in the group.
                        e.Graphics.DrawPath(Pens.Red, Shape(k))
                        e.Graphics.FillPath(Brushes.Red, Shape(k))
                        'Pinta de color azul claro el resto de columnas del grupo seleccionado
                    ElseIf ClActuales.Contains(Av_Vertical(3, k)) Then
                        e.Graphics.DrawPath(Pens.DeepSkyBlue, Shape(k))
                        e.Graphics.FillPath(Brushes.DeepSkyBlue, Shape(k))
                    ElseIf Av_Vertical(1, k) = Av_Vertical(1, ColumnIndex) And Av_Vertical(1, k) <> "" Then
                        e.Graphics.DrawPath(Pens.Black, Shape(k))
                        e.Graphics.FillPath(Brushes.Maroon, Shape(k))
                        'Pinta de color azul oscuro el resto de columnas 
                    Else
                        If Av_Vertical(3, k) <> RibbonColActual.TextBoxText Then
                            ' The rest are filled indigo when row 1 holds a value and dark grey
                            ' when it is empty.
                            If Av_Vertical(1, k) <> "" Then
                                e.Graphics.DrawPath(Pens.Black, Shape(k))
                                e.Graphics.FillPath(Brushes.Indigo, Shape(k))
                            Else
                                e.Graphics.DrawPath(Pens.Black, Shape(k))
                                e.Graphics.FillPath(Brushes.DarkGray, Shape(k))
                            End If
                        End If
                    End If

                    If OcultarNombresToolStripMenuItem.Checked = False Then
                        ' Names use Dfont, not the scaled font F, so they keep a fixed size
                        ' whatever the panel size.
                        e.Graphics.DrawString(Av_Vertical(3, k), Dfont, Brushes.Maroon, CSng(TextCoordinateX), CSng(TextCoordinateY))
                    End If

                Next
                ' The font and dashed pen are created on each paint and released here once all
                ' columns are drawn.
                F.Dispose()
                AxisPen.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both menu items and tells them apart by the sender's Name, resolved at
    ''' run time.
    ''' </summary>
    Private Sub EscalaDeformadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EscalaDeformadaToolStripMenuItem.Click, OcultarNombresToolStripMenuItem.Click

        Try
            If sender.name = "EscalaDeformadaToolStripMenuItem" Then
                If EscalaDeformadaToolStripMenuItem.Checked = False Then
                    EscalaDeformadaToolStripMenuItem.Checked = True
                Else
                    EscalaDeformadaToolStripMenuItem.Checked = False
                End If
            Else
                If OcultarNombresToolStripMenuItem.Checked = False Then
                    OcultarNombresToolStripMenuItem.Checked = True
                    ' ES_ColumnPlan is called with Model2 whichever way the names toggle goes.
                    ES_ColumnPlan(Me.Model2)
                Else
                    OcultarNombresToolStripMenuItem.Checked = False
                    ES_ColumnPlan(Me.Model2)
                End If
            End If
            ' Refresh repaints the plan at once, so the new check state takes effect in the next
            ' ColumnPlan_Paint.
            ColumnPlan.Refresh()

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
