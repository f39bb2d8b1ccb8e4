' Draws a scaled plan of the beam segments on the floor chosen in the main form's ribbon, with a
' grid, labelled axis lines and assembled beams. It also lets the user pick segments by click or
' drag box, then join them into beams or reverse their ends. The Paint handler rebuilds each
' current-floor segment's GraphicsPath in DisBeams column 26 and widens it, and the mouse handlers
' hit-test those widened outlines, so a paint must run before clicks or boxes see current
' geometry. Selection order lives in DisBeams column 32, with the running count in
' BeamSelectionOrder. MouseDown, MouseMove and Paint share I_DIAG.SelectionXY and I_DIAG.Selection
' to build the drag box that MouseUp reads, and the zoom buttons resize the drawing surface so the
' next paint recomputes the scale.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D


Public Class PlantaVigas


    ''' <summary>
    ''' Maps model coordinates to pixels as (model + margin) * BeamScale, with Y measured up from
    ''' the bottom edge. Layers are drawn in order: sub-grid, main grid, segments, axis lines and
    ''' bubbles, highlighted beam, then the drag box. Any exception ends the frame silently, so
    ''' later layers go undrawn for that paint.
    ''' </summary>
    Private Sub BeamPlan_Paint(sender As Object, e As PaintEventArgs) Handles BeamPlan.Paint
        Try
            If DrawBeams = True Then
                Dim BeamPen As New Pen(Brushes.Black, 3)
                Dim BeamPen2 As New Pen(Brushes.DodgerBlue, 4)
                Dim ForceBeamPen As New Pen(Brushes.Red, 3)
                Dim ForceBeamPenSet As New Pen(Brushes.Crimson, 3)
                Dim BeamPenShadow As New Pen(Brushes.Black, 4)
                Dim ArrowCap As New AdjustableArrowCap(4, 4)
                Dim myCustomCap As CustomLineCap = ArrowCap
                Dim PlanYGridLabelX As Integer = 5
                Dim PlanXGridLabelY As Integer = 2
                Dim PlanLabelScale As Double = 0.7


                ' A grid spacing of 1 is bumped to 5. The sub-grid is always a fifth of the main
                ' grid, so a spacing of 5 gives sub-lines every 1 unit.
                If FormularioPpal.PlanGrid = 1 Then
                    FormularioPpal.PlanGrid = 5
                End If

                FormularioPpal.PlanSubGrid = FormularioPpal.PlanGrid / 5

                ForceBeamPen.StartCap = LineCap.RoundAnchor
                ForceBeamPen.CustomEndCap = ArrowCap

                ' The scale below treats XBeam(1)/XBeam(2) and YBeam(1)/YBeam(2) as the low and
                ' high extents, after this call refreshes them.
                GetBeamMaxCoord()

                ' The model extent fills 70% of the panel in each direction, and X and Y get
                ' separate scales, so the plan may stretch. Example: a width of 1000 px over a
                ' 20-unit span gives 1000 / 20 * 0.7 = 35 px per unit.
                BeamScale(1) = BeamPlan.Width / (XBeam(2) - XBeam(1)) * PlanLabelScale
                BeamScale(2) = BeamPlan.Height / (YBeam(2) - YBeam(1)) * PlanLabelScale

                ' A zero span divides to infinity, so a fixed 50 px per unit is used instead.
                If BeamScale(1) = 0 Or Double.IsInfinity(BeamScale(1)) Then
                    BeamScale(1) = 50
                    PlanYGridLabelX = 1
                End If
                If BeamScale(2) = 0 Or Double.IsInfinity(BeamScale(2)) Then
                    BeamScale(2) = 50
                    PlanXGridLabelY = 1
                End If

                ' The margin, in model units, is half of the unused 30% of the panel, which
                ' centres the drawing. With the numbers above, 1000 * 0.3 / (2 * 35) = 4.29,
                ' stored as the Integer 4.
                PlanYGridLabelX = BeamPlan.Width * (1 - PlanLabelScale) / (2 * BeamScale(1))
                PlanXGridLabelY = BeamPlan.Height * (1 - PlanLabelScale) / (2 * BeamScale(2))

                e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

                ' Sub-grid lines are drawn every PlanSubGrid units from the left and top edges,
                ' not offset by the margin. The count is the panel size in units, rounded, minus
                ' one.
                For i1 = 1 To Math.Round(BeamPlan.Width / (FormularioPpal.PlanSubGrid) / BeamScale(1), 0) - 1
                    e.Graphics.DrawLine(Pens.Gainsboro, CSng(i1 * (FormularioPpal.PlanSubGrid) * BeamScale(1)), 0, CSng(i1 * FormularioPpal.PlanSubGrid * BeamScale(1)), BeamPlan.Height)
                Next
                For i2 = 1 To Math.Round(BeamPlan.Height / (FormularioPpal.PlanSubGrid) / BeamScale(2), 0) - 1
                    e.Graphics.DrawLine(Pens.Gainsboro, 0, CSng(i2 * FormularioPpal.PlanSubGrid * BeamScale(2)), BeamPlan.Width, CSng(i2 * FormularioPpal.PlanSubGrid * BeamScale(2)))
                Next

                ' Main grid lines are drawn in green over the sub-grid, up to and including the
                ' rounded count.
                For i1 = 1 To Math.Round(BeamPlan.Width / (FormularioPpal.PlanGrid) / BeamScale(1), 0)
                    e.Graphics.DrawLine(Pens.Green, CSng(i1 * (FormularioPpal.PlanGrid) * BeamScale(1)), 0, CSng(i1 * FormularioPpal.PlanGrid * BeamScale(1)), BeamPlan.Height)
                Next
                For i2 = 1 To Math.Round(BeamPlan.Height / (FormularioPpal.PlanGrid) / BeamScale(2), 0)
                    e.Graphics.DrawLine(Pens.Green, 0, CSng(i2 * FormularioPpal.PlanGrid * BeamScale(2)), BeamPlan.Width, CSng(i2 * FormularioPpal.PlanGrid * BeamScale(2)))
                Next

                ' Only segments on the floor shown in RibbonPisoViga are redrawn. Columns 27 to 30
                ' hold start X, start Y, end X and end Y in model units.
                For i = 0 To UBound(DisBeams, 2)
                    If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                        ' The previous frame's path is disposed before it is replaced.
                        Dim OldSegmentPath As GraphicsPath = TryCast(DisBeams(26, i), GraphicsPath)
                        If OldSegmentPath IsNot Nothing Then OldSegmentPath.Dispose()
                        DisBeams(26, i) = New GraphicsPath
                        DisBeams(26, i).Addline(CSng((DisBeams(27, i) + PlanYGridLabelX) * BeamScale(1)), CSng(BeamPlan.Height - (DisBeams(28, i) + PlanXGridLabelY) * BeamScale(2)), CSng((DisBeams(29, i) + PlanYGridLabelX) * BeamScale(1)), CSng(BeamPlan.Height - (DisBeams(30, i) + PlanXGridLabelY) * BeamScale(2)))
                        ' Column 32 is the selection order and column 33 a separate mark. Unmarked
                        ' segments draw black, selected ones red with an arrow from start to end,
                        ' and marked ones blue. When both columns are non-zero, the segment is not
                        ' drawn.
                        If DisBeams(32, i) = 0 And DisBeams(33, i) = 0 Then
                            e.Graphics.DrawPath(BeamPen, DisBeams(26, i))
                        ElseIf DisBeams(32, i) <> 0 And DisBeams(33, i) = 0 Then
                            e.Graphics.DrawPath(ForceBeamPen, DisBeams(26, i))
                        ElseIf DisBeams(32, i) = 0 And DisBeams(33, i) <> 0 Then
                            e.Graphics.DrawPath(BeamPen2, DisBeams(26, i))
                        End If

                        ' Widening after drawing turns the line into a 4 px outline. The click and
                        ' box handlers hit-test this outline and the Av_Beams loop reuses it, so
                        ' it must stay widened.
                        DisBeams(26, i).widen(BeamPenShadow)

                    End If
                Next


                ' The font size follows the ratio of plan height to container height, so labels
                ' grow with zoom; at the fit size it is a little under 9.
                Dim myFont As Font = New Font("Console", (9 * BeamPlan.Height) / BeamContainer.Height)
                Dim pencil As New Pen(Color.Maroon)
                Dim restant As String()

                pencil.DashStyle = DashStyle.Dash

                ' Each AxisY entry is "label,coordinate", and entries that don't split into
                ' exactly two parts are skipped. The coordinate is made relative to XBeam(1)
                ' before the margin and scale apply, then drawn as a dashed vertical line from 10%
                ' to 95% of the height.
                If AxisY.Count > 0 Then
                    For i = 0 To AxisY.Count - 1
                        restant = Split(AxisY(i), ",")
                        If UBound(restant) = 1 Then
                            restant(1) = restant(1) - XBeam(1)
                            Dim pruebacela As SizeF = e.Graphics.MeasureString(restant(0), myFont)
                            Dim labelsize As Single
                            ' The bubble radius is 5% more than half the larger text dimension, so
                            ' the circle clears the label. For example, text of 20 x 12 px gives a
                            ' radius of 10.5.
                            If pruebacela.Width > pruebacela.Height Then
                                labelsize = pruebacela.Width / 2 * 1.05
                            Else
                                labelsize = pruebacela.Height / 2 * 1.05
                            End If

                            e.Graphics.DrawLine(pencil, CSng((restant(1) + PlanYGridLabelX) * BeamScale(1)), CSng(BeamPlan.Height * 0.1), CSng((restant(1) + PlanYGridLabelX) * BeamScale(1)), CSng(BeamPlan.Height * 0.95))
                            ' The label and circle are both centred about one radius above the
                            ' line's top end, which sits at 10% of the height.
                            e.Graphics.DrawString(restant(0), myFont, Brushes.Maroon, CSng((restant(1) + PlanYGridLabelX) * BeamScale(1)) - pruebacela.Width / 2, CSng(BeamPlan.Height * 0.1) - pruebacela.Height / 2 - labelsize / 1.05)
                            e.Graphics.DrawEllipse(Pens.Maroon, CSng((restant(1) + PlanYGridLabelX) * BeamScale(1)) - labelsize, CSng(BeamPlan.Height * 0.1) - labelsize * 2, labelsize * 2, labelsize * 2)

                        End If
                    Next
                End If

                ' AxisX mirrors the Y-axis code. Coordinates are made relative to YBeam(1) and
                ' flipped like segment Y, lines run across 10% to 95% of the width, and bubbles
                ' sit left of the 10% start.
                If AxisX.Count > 0 Then
                    For i = 0 To AxisX.Count - 1
                        restant = Split(AxisX(i), ",")
                        If UBound(restant) = 1 Then
                            restant(1) = restant(1) - YBeam(1)
                            Dim pruebacela As SizeF = e.Graphics.MeasureString(restant(0), myFont)
                            Dim labelsize As Single
                            If pruebacela.Width > pruebacela.Height Then
                                labelsize = pruebacela.Width / 2 * 1.05
                            Else
                                labelsize = pruebacela.Height / 2 * 1.05
                            End If

                            e.Graphics.DrawLine(pencil, CSng(BeamPlan.Width * 0.1), CSng(BeamPlan.Height - (restant(1) + PlanXGridLabelY) * BeamScale(2)), CSng(BeamPlan.Width * 0.95), CSng(BeamPlan.Height - (restant(1) + PlanXGridLabelY) * BeamScale(2)))
                            e.Graphics.DrawString(restant(0), myFont, Brushes.Maroon, CSng(BeamPlan.Width * 0.1) - pruebacela.Width / 2 - labelsize / 1.05, CSng(BeamPlan.Height - (restant(1) + PlanXGridLabelY) * BeamScale(2)) - pruebacela.Height / 2)
                            e.Graphics.DrawEllipse(Pens.Maroon, CSng(BeamPlan.Width * 0.1) - labelsize * 2, CSng(BeamPlan.Height - (restant(1) + PlanXGridLabelY) * BeamScale(2)) - labelsize, labelsize * 2, labelsize * 2)

                        End If
                    Next
                End If


                ' BeamGraphicPath needs an entry for each Av_Beams column. Every entry from index
                ' 1 up is rebuilt below, so its contents need not be kept.
                If UBound(Av_Beams, 2) > UBound(BeamGraphicPath) Then
                    ReDim BeamGraphicPath(UBound(Av_Beams, 2))
                End If

                ' Index 0 of Av_Beams is skipped. Each assembled beam's outline is built by
                ' joining the widened outlines of its segments; beams on other floors are left
                ' with an empty path.
                For i = 1 To UBound(Av_Beams, 2) Step 1
                    If BeamGraphicPath(i) IsNot Nothing Then BeamGraphicPath(i).Dispose()
                    BeamGraphicPath(i) = Nothing
                    BeamGraphicPath(i) = New GraphicsPath
                    If Av_Beams(3, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                        ' Column 2 lists segment IDs separated by commas. Each ID is matched
                        ' against DisBeams column 1 on the current floor, taking the first match
                        ' only, and IDs with no match add nothing.
                        Dim Pisos As String() = Split(Av_Beams(2, i), ",")
                        For j = 0 To UBound(Pisos, 1) Step 1
                            For k = 0 To UBound(DisBeams, 2)
                                If Pisos(j) = DisBeams(1, k) And DisBeams(2, k) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                                    BeamGraphicPath(i).addpath(DisBeams(26, k), False)

                                    Exit For
                                End If
                            Next


                        Next
                        ' Only the beam named in RibbonVigaActual is drawn, in crimson over its
                        ' segments. The others keep their paths for hit-testing by MouseClick.
                        If Av_Beams(1, i) = FormularioPpal.RibbonVigaActual.TextBoxText Then
                            e.Graphics.DrawPath(ForceBeamPenSet, BeamGraphicPath(i))
                        End If

                    End If
                Next
                ' SelectionXY(3,4) is the press point and SelectionXY(1,2) the current pointer.
                ' The rectangle's corner takes the smaller X and smaller Y of the two, whatever
                ' the drag direction. The path is stored in I_DIAG.Selection for MouseUp to test
                ' against.
                If I_DIAG.Selecting = True Then
                    Dim SelectionBox As New Rectangle
                    SelectionBox.Width = Math.Abs(I_DIAG.SelectionXY(1) - I_DIAG.SelectionXY(3))
                    SelectionBox.Height = Math.Abs(I_DIAG.SelectionXY(2) - I_DIAG.SelectionXY(4))

                    If I_DIAG.SelectionXY(1) < I_DIAG.SelectionXY(3) And I_DIAG.SelectionXY(2) > I_DIAG.SelectionXY(4) Then
                        SelectionBox.X = I_DIAG.SelectionXY(1)
                        SelectionBox.Y = I_DIAG.SelectionXY(4)
                    ElseIf I_DIAG.SelectionXY(1) < I_DIAG.SelectionXY(3) And I_DIAG.SelectionXY(2) < I_DIAG.SelectionXY(4) Then
                        SelectionBox.X = I_DIAG.SelectionXY(1)
                        SelectionBox.Y = I_DIAG.SelectionXY(2)
                    ElseIf I_DIAG.SelectionXY(1) > I_DIAG.SelectionXY(3) And I_DIAG.SelectionXY(2) < I_DIAG.SelectionXY(4) Then
                        SelectionBox.X = I_DIAG.SelectionXY(3)
                        SelectionBox.Y = I_DIAG.SelectionXY(2)
                    Else
                        SelectionBox.X = I_DIAG.SelectionXY(3)
                        SelectionBox.Y = I_DIAG.SelectionXY(4)
                    End If

                    I_DIAG.Selection = New GraphicsPath()
                    I_DIAG.Selection.AddRectangle(SelectionBox)
                    e.Graphics.DrawPath(Pens.Black, I_DIAG.Selection)
                End If
                BeamPen.Dispose()
                BeamPen2.Dispose()
                ForceBeamPen.Dispose()
                ForceBeamPenSet.Dispose()
                BeamPenShadow.Dispose()
                ArrowCap.Dispose()
                myFont.Dispose()
                pencil.Dispose()
                e.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Handles point selection and is skipped while a drag box is active. Without Ctrl, the click
    ''' first clears every selection on the current floor, then either picks an assembled beam or
    ''' toggles one segment.
    ''' </summary>
    Private Sub BeamPlan_MouseClick(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Left And I_DIAG.Selecting = False Then
                JoinBeams2.Enabled = False
                InvertirExtremosToolStripMenuItem.Enabled = False
                ' With an upper bound of 0, the click does nothing beyond disabling the menu
                ' items.
                If UBound(DisBeams, 2) = 0 Then
                    Exit Sub
                End If
                Dim i2 = 0
                For i = 0 To UBound(DisBeams, 2)
                    If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                        If FormularioPpal.ControlKeyPressed = False Then
                            DisBeams(32, i) = 0
                        End If
                    End If
                Next
                ' A hit inside an assembled beam on this floor makes that beam current in
                ' RibbonVigaActual and jumps to the repaint, so segments under it are never
                ' toggled. BeamGraphicPath must already have been built by a paint.
                For i = 1 To UBound(Av_Beams, 2) Step 1
                    If BeamGraphicPath(i).IsVisible(e.Location) = True And Av_Beams(3, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                        For j = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                            If FormularioPpal.RibbonVigaActual.DropDownItems(j).Text = Av_Beams(1, i) Then
                                FormularioPpal.RibbonVigaActual.SelectedItem = FormularioPpal.RibbonVigaActual.DropDownItems(j)
                                Exit For
                            End If
                        Next
                        GoTo SK
                    End If
                Next


                ' Otherwise, the first segment on this floor whose outline holds the click is
                ' toggled. Segments marked in column 33 can't be picked.
                For i = 0 To UBound(DisBeams, 2)
                    If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                        If FormularioPpal.ControlKeyPressed = False Then
                            BeamSelectionOrder = 0
                        End If
                        If DisBeams(26, i).IsVisible(e.Location) = True And DisBeams(33, i) = 0 Then
                            ' Removing a selected segment closes the gap in the numbering. With
                            ' orders 1, 2 and 3, removing 2 turns 3 into 2, and the counter drops
                            ' from 3 to 2. Without Ctrl this branch can't run, because column 32
                            ' was cleared above.
                            If DisBeams(32, i) > 0 Then
                                For k = 0 To UBound(DisBeams, 2)
                                    If DisBeams(2, k) = DisBeams(2, i) And DisBeams(32, k) > DisBeams(32, i) Then
                                        DisBeams(32, k) -= 1
                                    End If
                                Next
                                DisBeams(32, i) = 0
                                BeamSelectionOrder -= 1
                            Else
                                ' A new pick gets the next order number, so the join order follows
                                ' the click order.
                                DisBeams(32, i) = BeamSelectionOrder + 1
                                BeamSelectionOrder += 1
                            End If
                            JoinBeams2.Enabled = True
                            InvertirExtremosToolStripMenuItem.Enabled = True
                            Exit For
                        End If
                    End If
                Next

                ' In multi-floor mode, SeleccionMultipleAltura also runs after the selection
                ' changes.
                If MultiSelectionBeams.SeleccionPisoMultiple = True Then
                    SeleccionMultipleAltura()
                End If
SK:
                BeamPlan.Refresh()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the press point as the box's fixed corner and starts the main form's SelectionTimer.
    ''' Selecting stays false here, so a press and release with no change to it is handled by
    ''' MouseClick.
    ''' </summary>
    Private Sub BeamPlan_MouseDown(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                I_DIAG.SelectionXY(3) = e.X
                I_DIAG.SelectionXY(4) = e.Y
                I_DIAG.Selecting = False
                FormularioPpal.SelectionTimer.Enabled = True
                FormularioPpal.SelectionTimer.Start()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Box selection replaces any previous selection on every floor. It takes the segments on this
    ''' floor whose widened outline has its first four points inside the box, and numbers them by
    ''' the distance of their midpoint from the model origin.
    ''' </summary>
    Private Sub BeamPlan_MouseUp(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Left And I_DIAG.Selecting = True Then
                JoinBeams2.Enabled = False
                InvertirExtremosToolStripMenuItem.Enabled = False
                I_DIAG.Selecting = False
                BeamSelectionOrder = 0
                Dim BeamSelectionArray As New ArrayList
                For i = 0 To UBound(DisBeams, 2)
                    DisBeams(32, i) = 0
                Next
                ' When no box has been drawn, the timer is stopped and the selection stays
                ' cleared.
                If I_DIAG.Selection Is Nothing Then
                    FormularioPpal.SelectionTimer.Enabled = False
                    FormularioPpal.SelectionTimer.Stop()

                    Exit Sub
                End If

                For i = 0 To UBound(DisBeams, 2)
                    If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText And DisBeams(33, i) = 0 Then

                        ' Only the first four outline points are checked, so a segment is taken
                        ' when those points of its widened outline lie inside the box.
                        If I_DIAG.Selection.IsVisible(DisBeams(26, i).PathPoints(0)) = True And I_DIAG.Selection.IsVisible(DisBeams(26, i).PathPoints(1)) = True And I_DIAG.Selection.IsVisible(DisBeams(26, i).PathPoints(2)) = True And I_DIAG.Selection.IsVisible(DisBeams(26, i).PathPoints(3)) = True Then
                            BeamSelectionArray.Add(i)
                            JoinBeams2.Enabled = True
                            InvertirExtremosToolStripMenuItem.Enabled = True
                        End If
                    End If
                Next

                ' Row r holds a DisBeams index and its midpoint distance. An empty selection gives
                ' an upper bound of -1, and both loops below are then skipped.
                Dim BeamSelectOrderArray(BeamSelectionArray.Count - 1, 1) As Double
                Dim tempcounter = 0

                For Each i In BeamSelectionArray
                    BeamSelectOrderArray(tempcounter, 0) = i
                    ' This is the midpoint's distance from the model origin. For example, a
                    ' segment from (0,0) to (6,8) has midpoint (3,4) and distance 5.
                    BeamSelectOrderArray(tempcounter, 1) = (((CDbl(DisBeams(27, i)) + CDbl(DisBeams(29, i))) / 2) ^ 2 + ((CDbl(DisBeams(28, i)) + CDbl(DisBeams(30, i))) / 2) ^ 2) ^ 0.5


                    tempcounter += 1

                Next

                Dim p As Double
                Dim holder As Double
                Dim holder2 As Double

                p = UBound(BeamSelectOrderArray, 1)

                ' An exchange sort, ascending by distance, swaps the index and distance together,
                ' so the nearest segment ends up first.
                For i As Double = 0 To p - 1
                    For j As Double = i + 1 To p
                        If BeamSelectOrderArray(i, 1) > BeamSelectOrderArray(j, 1) Then
                            holder = BeamSelectOrderArray(j, 1)
                            holder2 = BeamSelectOrderArray(j, 0)
                            BeamSelectOrderArray(j, 1) = BeamSelectOrderArray(i, 1)
                            BeamSelectOrderArray(j, 0) = BeamSelectOrderArray(i, 0)
                            BeamSelectOrderArray(i, 1) = holder
                            BeamSelectOrderArray(i, 0) = holder2
                        End If
                    Next
                Next

                ' Orders run from 1 to n in distance order, so the segment nearest the origin
                ' comes first in any join.
                For i As Double = 0 To p
                    DisBeams(32, BeamSelectOrderArray(i, 0)) = BeamSelectionOrder + 1
                    BeamSelectionOrder += 1
                Next



                If MultiSelectionBeams.SeleccionPisoMultiple = True Then
                    SeleccionMultipleAltura()
                End If
                BeamPlan.Refresh()
            End If


            ' The timer is stopped whenever the mouse is released outside box mode.
            If I_DIAG.Selecting = False Then
                FormularioPpal.SelectionTimer.Enabled = False
                FormularioPpal.SelectionTimer.Stop()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Keeps the current pointer in SelectionXY(1,2) and repaints while a box is active, so the
    ''' rectangle follows the mouse.
    ''' </summary>
    Private Sub BeamPlan_MouseMove(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseMove
        Try
            Dim PlanX As Double = e.X
            Dim PlanY As Double = BeamPlan.Height - e.Y
            I_DIAG.SelectionXY(1) = e.X
            I_DIAG.SelectionXY(2) = e.Y
            If I_DIAG.Selecting = True Then
                BeamPlan.Refresh()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates beams from the selected segments. In multi-floor mode, CrearViga runs once for each
    ''' floor flagged 1, using the floor name at the same dropdown index. If the first creation slot
    ''' is Nothing after a call, the rest is abandoned and the selections are kept; otherwise all
    ''' selection orders are cleared and the slots reset.
    ''' </summary>
    Private Sub JoinBeams2_Click(sender As Object, e As EventArgs) Handles JoinBeams2.Click
        DrawDeflection = False
        If MultiSelectionBeams.SeleccionPisoMultiple = True Then
            MultiSelectionBeams.ParametrosCreacionVigasMultiples = New Object(1) {}
            For i = 0 To UBound(MultiSelectionBeams.SeleccionPisoMultiple_Vals)
                If MultiSelectionBeams.SeleccionPisoMultiple_Vals(i) = 1 Then
                    CrearViga(FormularioPpal.RibbonPisoViga.DropDownItems(i).Text)

                    If MultiSelectionBeams.ParametrosCreacionVigasMultiples(0) = Nothing Then
                        Exit Sub
                    End If
                End If
            Next
            For i = 0 To UBound(DisBeams, 2)
                DisBeams(32, i) = 0
            Next
            MultiSelectionBeams.ParametrosCreacionVigasMultiples = New Object(1) {}

        Else
            ' For a single floor, the beam is created on the current floor, then SetBeams runs and
            ' the plan repaints so the new beam appears.
            CrearViga(FormularioPpal.RibbonPisoViga.TextBoxText)

            Call SetBeams()

            BeamPlan.Refresh()
        End If


    End Sub
    ''' <summary>
    ''' Reverses the ends of the selected segments through InvertirVigas and repaints, which redraws
    ''' the start-to-end arrows.
    ''' </summary>
    Private Sub InvertirExtremosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InvertirExtremosToolStripMenuItem.Click

        InvertirVigas()
        BeamPlan.Refresh()
    End Sub


    ''' <summary>
    ''' The first paint after showing builds the segment paths that the mouse handlers hit-test.
    ''' </summary>
    Private Sub PlantaVigas_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        BeamPlan.Refresh()
    End Sub
    ''' <summary>
    ''' Re-expands the second panel of the main form's PanelInfVigas when this window closes.
    ''' </summary>
    Private Sub PlantaVigas_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        FormularioPpal.PanelInfVigas.Panel2Collapsed = False
    End Sub
    ''' <summary>
    ''' Zooms in by 10% per click. The paint scale follows the new size, so the plan grows inside
    ''' the container.
    ''' </summary>
    Private Sub ZIN_Click(sender As Object, e As EventArgs) Handles ZIN.Click
        BeamPlan.Width = BeamPlan.Width * 1.1
        BeamPlan.Height = BeamPlan.Height * 1.1
        BeamPlan.Refresh()
        BeamPlan.Refresh()
    End Sub
    ''' <summary>
    ''' Zooms out by 10%, but never below the container size less 7 px. Example: with a container
    ''' 500 wide, a plan of 520 becomes 473, which is raised to 493.
    ''' </summary>
    Private Sub ZOU_Click(sender As Object, e As EventArgs) Handles ZOU.Click
        BeamPlan.Width = BeamPlan.Width / 1.1
        BeamPlan.Height = BeamPlan.Height / 1.1
        If BeamPlan.Width < BeamContainer.Width - 7 Then
            BeamPlan.Width = BeamContainer.Width - 7
        End If
        If BeamPlan.Height < BeamContainer.Height - 7 Then
            BeamPlan.Height = BeamContainer.Height - 7
        End If
        BeamPlan.Refresh()
    End Sub
    ''' <summary>
    ''' Fits the plan to the container less 7 px.
    ''' </summary>
    Private Sub ZEX_Click(sender As Object, e As EventArgs) Handles ZEX.Click
        BeamPlan.Width = BeamContainer.Width - 7
        BeamPlan.Height = BeamContainer.Height - 7
        BeamPlan.Refresh()
    End Sub
    ''' <summary>
    ''' Tracks Ctrl in the main form for additive click selection. Any key pressed without Ctrl
    ''' clears it.
    ''' </summary>
    Private Sub PlantaVigas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Then
            FormularioPpal.ControlKeyPressed = True
        Else
            FormularioPpal.ControlKeyPressed = False
        End If
    End Sub
    ''' <summary>
    ''' Each resize refits the plan and discards the zoom.
    ''' </summary>
    Private Sub Me_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ZEX_Click(Nothing, EventArgs.Empty)
    End Sub

End Class
