' Draws a plan view of the vertical elements (columns) held in Av_Vertical into the ColumnPlan
' panel and lets the user pick one by clicking it. The paint handler derives a single uniform
' scale from the model extents, then draws the grid, axis lines with labelled bubbles, and every
' column outline, filled according to its selection state. It stores each outline in Shape, which
' the click handler later hit-tests to select the matching item in the main form's ribbon before
' repainting. The zoom buttons change the panel's size, and the next paint recomputes the scale
' from it.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Public Class PlantaVerticales

    Private Sub ColPlan_Paint(sender As Object, e As PaintEventArgs) Handles ColumnPlan.Paint

        Try

            Dim FZoomX As Double
            Dim DX, DY As Double
            'Set plan scale
            If FormularioPpal.PlanGrid = 1 Then FormularioPpal.PlanGrid = 5
            ' The minor grid is always a fifth of the major spacing; a major grid of 1 is bumped
            ' to 5, which gives a minor step of 1.
            FormularioPpal.PlanSubGrid = FormularioPpal.PlanGrid / 5
            If DrawOnPanel Then
                Dim CR, CS As Single
                CR = 0
                CS = 0
                Dim FSE As Double = 0.85
                ' AvFD collects the names in the ribbon's comma-separated group text so each
                ' column can be tested for membership below.
                Dim AvFD As New ArrayList
                For Each Ite As String In Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
                    AvFD.Add(Ite)
                Next
                'Determine plan min / max
                ColumnPlanScale_1()
                ' Each scale maps the model extent onto 85% of the panel, leaving a margin. A zero
                ' extent gives infinity and a zero size gives 0; both fall back to 50 below.
                ColScale(1) = (ColumnPlan.Width / (CXmax - CXmin)) * FSE
                ColScale(2) = (ColumnPlan.Height / (CYmax - CYmin)) * FSE
                If ColScale(1) = 0 Or Double.IsInfinity(ColScale(1)) Then ColScale(1) = 50
                If ColScale(2) = 0 Or Double.IsInfinity(ColScale(2)) Then ColScale(2) = 50
                e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                'Determine uniform scale
                If ColScale(1) < ColScale(2) Then FZoomX = ColScale(1) Else FZoomX = ColScale(2)
                If FZoomX <= 0 Then FZoomX = 50
                ColScale(1) = FZoomX : ColScale(2) = FZoomX
                'Draw plan grid subdiv
                For CNS As Double = 1 To Math.Round((ColumnPlan.Width / FormularioPpal.PlanSubGrid) / FZoomX, 0) - 1
                    e.Graphics.DrawLine(Pens.Gainsboro, CSng(CNS * FormularioPpal.PlanSubGrid * ColScale(1)), CSng(0), CSng(CNS * FormularioPpal.PlanSubGrid * ColScale(1)), CSng(ColumnPlan.Height))
                Next
                For CNS As Double = 1 To Math.Round((ColumnPlan.Height / FormularioPpal.PlanSubGrid) / FZoomX, 0) - 1
                    e.Graphics.DrawLine(Pens.Gainsboro, CSng(0), CSng(CNS * FormularioPpal.PlanSubGrid * ColScale(2)), CSng(ColumnPlan.Width), CSng(CNS * FormularioPpal.PlanSubGrid * ColScale(2)))
                Next
                'Draw plan grid
                For CNS As Double = 1 To Math.Round((ColumnPlan.Width / FormularioPpal.PlanGrid) / FZoomX, 0)
                    e.Graphics.DrawLine(Pens.Green, CSng(CNS * FormularioPpal.PlanGrid * ColScale(1)), CSng(0), CSng(CNS * FormularioPpal.PlanGrid * ColScale(1)), CSng(ColumnPlan.Height))
                Next
                For CNS As Double = 1 To Math.Round((ColumnPlan.Height / FormularioPpal.PlanGrid) / FZoomX, 0)
                    e.Graphics.DrawLine(Pens.Green, CSng(0), CSng(CNS * FormularioPpal.PlanGrid * ColScale(2)), CSng(ColumnPlan.Width), CSng(CNS * FormularioPpal.PlanGrid * ColScale(2)))
                Next
                ' CS centres the plan vertically in pixels. CR is half of the 15% horizontal
                ' margin, expressed in model units, so it is added before scaling.
                If CYmax - CYmin = 0 Then CS = 0 Else CS = (ColumnPlan.Height - (CYmax - CYmin) * ColScale(2)) / 2
                CR = ColumnPlan.Width * (1 - FSE) / (2 * ColScale(1))
                ' The font size shrinks or grows with the ratio of panel height to container
                ' height, so labels track the zoom.
                Dim AxisFont As New Drawing.Font("Console", (9 * (ColumnPlan.Height)) / ColumnContainer.Height)
                'Draw axis
                Dim blackPen As New Drawing.Pen(Color.Maroon)
                blackPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                If AxisY.Count > 0 Then
                    For i As Integer = 0 To AxisY.Count - 1
                        Dim temp() As String
                        ' Each axis entry is "label,coordinate". Entries that do not split into
                        ' exactly two parts are skipped, and a non-numeric coordinate throws into
                        ' the Catch, ending the paint.
                        temp = Split(AxisY.Item(i), ",")
                        If UBound(temp) = 1 Then
                            temp(1) = CDbl(temp(1)) - CXmin + CR
                            Dim stringSize As Drawing.SizeF = e.Graphics.MeasureString(temp(0), AxisFont)

                            Dim tSize As Single
                            ' The bubble radius is half the larger text dimension plus 5%, so the
                            ' circle encloses the label.
                            If stringSize.Width > stringSize.Height Then tSize = stringSize.Width / 2 * 1.05 Else tSize = stringSize.Height / 2 * 1.05
                            e.Graphics.DrawLine(blackPen, CSng(CDbl(temp(1)) * ColScale(1)), CSng(ColumnPlan.Height * 0.065), CSng(CDbl(temp(1)) * ColScale(1)), CSng(ColumnPlan.Height * 0.95))
                            e.Graphics.DrawString(temp(0), AxisFont, Brushes.Maroon, CDbl(temp(1)) * ColScale(1) - stringSize.Width / 2, ColumnPlan.Height * 0.065 - stringSize.Height / 2 - tSize / 1.05)
                            e.Graphics.DrawEllipse(Pens.Maroon, CSng(CDbl(temp(1)) * ColScale(1) - tSize), CSng(ColumnPlan.Height * 0.065 - (tSize * 2)), CSng(tSize * 2), CSng(tSize * 2))
                        End If
                    Next
                End If
                If AxisX.Count > 0 Then
                    For i As Integer = 0 To AxisX.Count - 1
                        Dim temp() As String
                        temp = Split(AxisX.Item(i), ",")
                        If UBound(temp) = 1 Then
                            ' Horizontal axes use the model Y coordinate flipped to screen space
                            ' (panel height minus scaled value minus CS), the same mapping the
                            ' columns use.
                            temp(1) = CDbl(temp(1)) - CYmin
                            Dim stringSize As Drawing.SizeF = e.Graphics.MeasureString(temp(0), AxisFont)

                            Dim tSize As Single
                            If stringSize.Width > stringSize.Height Then tSize = stringSize.Width / 2 * 1.05 Else tSize = stringSize.Height / 2 * 1.05
                            e.Graphics.DrawLine(blackPen, CSng(ColumnPlan.Width * 0.065), CSng(ColumnPlan.Height - CDbl(temp(1)) * ColScale(2) - CS), CSng(ColumnPlan.Width * 0.95), CSng(ColumnPlan.Height - CDbl(temp(1)) * ColScale(2) - CS))
                            e.Graphics.DrawString(temp(0), AxisFont, Brushes.Maroon, ColumnPlan.Width * 0.065 - stringSize.Width / 2 - tSize / 1.05, ColumnPlan.Height - CDbl(temp(1)) * ColScale(2) - CS - stringSize.Height / 2)
                            e.Graphics.DrawEllipse(Pens.Maroon, CSng(ColumnPlan.Width * 0.065 - (tSize * 2)), CSng(ColumnPlan.Height - CDbl(temp(1)) * ColScale(2) - CS - tSize), CSng(tSize * 2), CSng(tSize * 2))
                        End If
                    Next
                End If
                ' Av_Vertical is indexed row by column. Row 3 is the name, rows 31 and 32 the plan
                ' position, row 11 the type, row 12 the polygon coordinates, row 14 the section
                ' size and row 25 the rotation in degrees.
                For i As Integer = 0 To UBound(Av_Vertical, 2)
                    'LLenar lista de columnas
                    Shape(i) = New GraphicsPath
                    PlantaTradicionalDatos(1) = Av_Vertical(31, i) : PlantaTradicionalDatos(2) = Av_Vertical(32, i)
                    Dim [Ctype]() As String = Split(Av_Vertical(11, i), "-")
                    Dim colw() As String = Split(Av_Vertical(12, i), "-")
                    Dim AvRec() As String = Split(Av_Vertical(14, i), "-")
                    Dim ColR() As String = Split(Av_Vertical(25, i), ",")
                    Dim Psize As SizeF = e.Graphics.MeasureString(Av_Vertical(3, i), Interaction_diagram_code.Dfont)
                    Dim TX, TY As Single

                    If [Ctype](0) = "Concrete Rectangular" Then
                        AvRec = Split(AvRec(0), "x")
                        ' Row 14 holds "AxB". A is the width and B the depth, divided by 100
                        ' before scaling. For example, "30x50" at zoom 40 gives 12 by 20 pixels.
                        DY = (CDbl(AvRec(1)) / 100) * FZoomX
                        DX = (CDbl(AvRec(0)) / 100) * FZoomX

                        Dim ColumnSquare As New Drawing.Rectangle

                        ' Drawing.Rectangle holds integers, so the scaled sizes and position are
                        ' rounded here.
                        ColumnSquare.Height = DY
                        ColumnSquare.Width = DX
                        ' The rectangle is centred on the column point; screen Y is the panel
                        ' height minus the scaled Y, so up in the model is up on screen.
                        ColumnSquare.X = PlantaTradicionalDatos(1) * ColScale(1) - (ColumnSquare.Width / 2) + (CR * ColScale(1))
                        ColumnSquare.Y = ColumnPlan.Height - (PlantaTradicionalDatos(2) * ColScale(2)) - (ColumnSquare.Height / 2) - CS

                        Dim ColumnController As New Drawing2D.GraphicsPath
                        ColumnController.AddRectangle(ColumnSquare)

                        Dim rotatePoints() As PointF = ColumnController.PathData.Points
                        ' Path points 0 and 2 are opposite corners of the rectangle, so their
                        ' midpoint is its centre, the pivot for rotation.
                        Dim HCenter As Object = (ColumnController.PathPoints(0).X + ColumnController.PathPoints(2).X) / 2
                        Dim VCenter As Object = (ColumnController.PathPoints(0).Y + ColumnController.PathPoints(2).Y) / 2
                        For p1 As Integer = 0 To 3
                            ' Each corner is rotated about the centre by the negated angle. Screen
                            ' Y points down, so the negation gives the model's counter-clockwise
                            ' sense.
                            rotatePoints(p1).X = (Math.Cos(-ColR(0) * Math.PI / 180) * (ColumnController.PathPoints(p1).X - HCenter)) - (Math.Sin(-ColR(0) * Math.PI / 180) * (ColumnController.PathPoints(p1).Y - VCenter)) + HCenter
                            rotatePoints(p1).Y = (Math.Sin(-ColR(0) * Math.PI / 180) * (ColumnController.PathPoints(p1).X - HCenter)) + (Math.Cos(-ColR(0) * Math.PI / 180) * (ColumnController.PathPoints(p1).Y - VCenter)) + VCenter
                        Next

                        Shape(i).AddLines(rotatePoints)
                        ' AddLines joins the corners 0 to 3; this extra segment closes the outline
                        ' back to corner 0.
                        Shape(i).AddLine(rotatePoints(3), rotatePoints(0))
                        TX = ColumnSquare.X
                        TY = ColumnSquare.Y + ColumnSquare.Height + Psize.Height

                        ' The default label sits below the left edge. It moves left of the shape
                        ' near the right border and above it if it would pass the bottom.
                        If TX > ColumnPlan.Width - 15 Then TX = ColumnSquare.X - (Psize.Width + 2)
                        If TY + Psize.Height > ColumnPlan.Height Then TY = ColumnSquare.Y - Psize.Width

                        ' When row 1 is set, the label goes to the section's centre, then to the
                        ' right edge for a section deeper than wide, or to the bottom edge
                        ' otherwise.
                        If Av_Vertical(1, i) <> "" Then
                            TX = ColumnSquare.X + ColumnSquare.Width / 2
                            TY = ColumnSquare.Y + ColumnSquare.Height / 2
                            If CDbl(AvRec(1)) * 1 > CDbl(AvRec(0)) * 1 Then
                                TX += ColumnSquare.Width / 2
                                TY -= Psize.Height / 2
                            Else
                                TY += ColumnSquare.Height / 2
                                TX -= Psize.Width / 2
                            End If
                        End If

                    ElseIf [Ctype](0) = "Concrete Circle" Then

                        ' Row 14 holds the diameter after the "ɸ" sign. The circle is centred
                        ' horizontally on the point, with its lower edge at the point's screen Y.
                        AvRec = Split(AvRec(0), "ɸ")
                        DY = (CDbl(AvRec(1)) / 100) * FZoomX
                        DX = (CDbl(AvRec(1)) / 100) * FZoomX
                        Shape(i).AddEllipse(CSng(PlantaTradicionalDatos(1) * ColScale(1) - CSng(DY) / 2 + (CR * ColScale(1))), CSng(ColumnPlan.Height - (PlantaTradicionalDatos(2) * ColScale(2)) - CSng(DY) - CS), CSng(DY), CSng(DY))
                        TX = CSng(PlantaTradicionalDatos(1) * ColScale(1) - CSng(DY) / 2 + (CR * ColScale(1)))
                        TY = CSng(ColumnPlan.Height - (PlantaTradicionalDatos(2) * ColScale(2)) - CS)
                        If TX > ColumnPlan.Width - 15 Then TX = CSng(PlantaTradicionalDatos(1) * ColScale(1) + CSng(DY) / 2 - (Psize.Width + 2) + (CR * ColScale(1)))
                        If TY + Psize.Height > ColumnPlan.Height - 15 Then TY = CSng(ColumnPlan.Height - (PlantaTradicionalDatos(2) * ColScale(2)) - CSng(DY) - Psize.Width - CS)
                    Else
                        ' Without polygon data the column is drawn as a fixed 10-pixel square
                        ' whose top-left corner is at the point, independent of zoom.
                        If colw(0) = Nothing Then
                            Dim ColumnSquare As New Drawing.Rectangle

                            ColumnSquare.Height = 10
                            ColumnSquare.Width = 10
                            ColumnSquare.X = PlantaTradicionalDatos(1) * ColScale(1) + (CR * ColScale(1))
                            ColumnSquare.Y = ColumnPlan.Height - (PlantaTradicionalDatos(2) * ColScale(2)) - CS
                            Shape(i).AddRectangle(ColumnSquare)
                            TX = ColumnSquare.X
                            TY = ColumnSquare.Y + ColumnSquare.Height

                            If TX > ColumnPlan.Width - 15 Then TX = ColumnSquare.X - (Psize.Width + 2)
                            If TY + Psize.Height > ColumnPlan.Height - 15 Then TY = ColumnSquare.Y - (Psize.Width + 2)

                        Else
                            ' Only the first "-" segment of row 12 is used, as a flat
                            ' "x,y,x,y,..." list.
                            colw = Split(Av_Vertical(12, i), "-")
                            colw = Split(colw(0), ",")
                            ' The bounds start at ±999, so they come out right only for vertex
                            ' coordinates inside that range. The even-index values are tracked in
                            ' the PTY pair and the odd-index values in the PTX pair.
                            Dim PTXmin As Double = 999
                            Dim PTXmax As Double = -999
                            Dim PTYmin As Double = 999
                            Dim PTYmax As Double = -999
                            Dim fPX As Integer = 0
                            ' For n vertices UBound is 2n-1, so the array holds n+1 points. For
                            ' example, 8 values give indices 0 to 4, and the last slot repeats the
                            ' first to close the polygon.
                            Dim ColumnPol(((UBound(colw) - 1) / 2) + 1) As Drawing.Point
                            'Get max min
                            For ic As Integer = 1 To UBound(colw) - 1 Step 2
                                If colw(ic) < PTXmin Then PTXmin = colw(ic)
                                If colw(ic) > PTXmax Then PTXmax = colw(ic)
                                If colw(ic - 1) < PTYmin Then PTYmin = colw(ic - 1)
                                If colw(ic - 1) > PTYmax Then PTYmax = colw(ic - 1)
                            Next
                            For ic As Integer = 0 To UBound(colw) Step 2
                                ' Vertices are shifted so their bounding-box centre lands on the
                                ' column point, then scaled and flipped like the other shapes.
                                ColumnPol(fPX) = New Point(((PlantaTradicionalDatos(1) + CDbl(colw(ic))) - (PTYmin + PTYmax) / 2) * ColScale(1) + (CR * ColScale(1)),
                                                           ColumnPlan.Height - (((PlantaTradicionalDatos(2) + CDbl(colw(ic + 1))) - (PTXmin + PTXmax) / 2) * ColScale(2)) - CS)
                                fPX += 1
                            Next
                            ColumnPol(UBound(ColumnPol)) = ColumnPol(0)
                            TX = ColumnPol(0).X - Psize.Width
                            TY = ColumnPol(0).Y
                            Shape(i).AddPolygon(ColumnPol)
                        End If
                    End If
                    'Draw selected columns group
                    'Print as selected
                    If Av_Vertical(3, i) = CStr(FormularioPpal.RibbonColActual.TextBoxText) Then
                        e.Graphics.DrawPath(Pens.Red, Shape(i))
                        e.Graphics.FillPath(Brushes.Red, Shape(i))
                    ElseIf AvFD.Contains(Av_Vertical(3, i)) Then 'Grupo
                        e.Graphics.DrawPath(Pens.DeepSkyBlue, Shape(i))
                        e.Graphics.FillPath(Brushes.DeepSkyBlue, Shape(i))
                    ElseIf Av_Vertical(1, i) = Av_Vertical(1, ColumnIndex) And Av_Vertical(1, i) <> "" Then
                        e.Graphics.DrawPath(Pens.Black, Shape(i))
                        e.Graphics.FillPath(Brushes.Maroon, Shape(i))
                    ElseIf Av_Vertical(3, i) <> CStr(FormularioPpal.RibbonColActual.TextBoxText) Then
                        If Av_Vertical(1, i) <> "" Then
                            e.Graphics.DrawPath(Pens.Black, Shape(i))
                            e.Graphics.FillPath(Brushes.Indigo, Shape(i))
                        Else
                            e.Graphics.DrawPath(Pens.Black, Shape(i))
                            e.Graphics.FillPath(Brushes.DarkGray, Shape(i))
                        End If
                    End If
                    e.Graphics.DrawString(Av_Vertical(3, i), Interaction_diagram_code.Dfont, Brushes.Maroon, TX, TY)
                Next i
                e.Dispose()
            End If
        Catch ex As Exception
            ' Any failure ends this paint silently; whatever was already drawn stays on screen.
            Exit Sub
        End Try

    End Sub
    Private Sub ColumnPlan_MouseClick(sender As Object, e As MouseEventArgs) Handles ColumnPlan.MouseClick
        Try

            ' The middle button resets the zoom instead of selecting.
            If e.Button = Windows.Forms.MouseButtons.Middle Then ZEX_Click(Nothing, EventArgs.Empty) : Exit Sub
            Me.Cursor = Cursors.WaitCursor
            For i As Integer = 0 To UBound(Av_Vertical, 2)
                ' The first shape containing the click wins, so with overlapping outlines the
                ' lower index is selected.
                If Shape(i).IsVisible(e.Location) Then
                    For ite As Integer = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                        ' Selection goes through the ribbon's dropdown by matching the item text
                        ' to the column name. The repaint below then shows it in red.
                        If FormularioPpal.RibbonColActual.DropDownItems.Item(ite).Text = Av_Vertical(3, i) Then FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems.Item(ite)
                    Next
                    Exit For

                End If
            Next
            ColumnPlan.Refresh()

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            ' On error only the cursor is restored; no selection change is applied.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub PlantaVigas_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Deformar.Checked = True
        Me.ColumnPlan.Refresh()
    End Sub

    Private Sub PlantaVigas_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        ' Re-expands the second panel of the main form's split container when this window closes.
        FormularioPpal.ColumnDataSplitC.Panel2Collapsed = False

    End Sub

    Private Sub ZIN_Click(sender As Object, e As EventArgs) Handles ZIN.Click
        ' Zoom works by resizing the panel; the paint handler derives the scale from the new size.
        ColumnPlan.Width *= 1.1
        ColumnPlan.Height *= 1.1
        ColumnPlan.Refresh()
    End Sub

    Private Sub ZOU_Click(sender As Object, e As EventArgs) Handles ZOU.Click
        ColumnPlan.Width /= 1.1
        ColumnPlan.Height /= 1.1
        ' Zooming out is clamped so the panel never gets smaller than its container minus a
        ' 7-pixel margin.
        If ColumnPlan.Width < ColumnContainer.Width - 7 Then ColumnPlan.Width = ColumnContainer.Width - 7
        If ColumnPlan.Height < ColumnContainer.Height - 7 Then ColumnPlan.Height = ColumnContainer.Height - 7
        ColumnPlan.Refresh()
    End Sub

    Private Sub ZEX_Click(sender As Object, e As EventArgs) Handles ZEX.Click
        ColumnPlan.Width = ColumnContainer.Width - 7
        ColumnPlan.Height = ColumnContainer.Height - 7
        ColumnPlan.Refresh()
    End Sub
    Private Sub PlantaVerticales_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Any resize of the window resets the zoom to fit the container.
        ZEX_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Sub Deformar_Click(sender As Object, e As EventArgs) Handles Deformar.Click
        ' Toggles the check state by hand, then repaints.
        If Not Deformar.Checked Then Me.Deformar.Checked = True Else Me.Deformar.Checked = False
        Me.ColumnPlan.Refresh()
    End Sub
End Class
