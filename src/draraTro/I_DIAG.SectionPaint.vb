' Paints the section editor panel: a two-level grid, the section outline scaled to fit, dimension
' chains along its bottom and left sides, the origin axes, confined zones, reinforcing bars with
' labels, fibers, and any rubber-band selection box. Form-level state sets the scale and
' positions, chiefly Col_Scale, b, h, SidesInfo, ZC_Drawn, Rbar and Fibras. Each pass rebuilds the
' GraphicsPath objects kept in PickPointEdges, ZC_Drawn column 6, Bar, Fibras column 5 and
' Selection, so other handlers can hit-test against the current layout. The outline's screen
' bounding box (MinXf, MinYf) is computed first, and the zones and bars are placed relative to it.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Formulario
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Serialization
Imports Azure.Storage.Blobs
Imports devDept.Eyeshot.Entities.Mesh

Partial Public Class I_DIAG
    Inherits System.Windows.Forms.Form

    Public Sub Cpanel_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Cpanel.Paint
        Try
            If NoGraphics Then Exit Sub
            Dim PcsInX As Single, PcsInY As Single
            Dim epfX As Single, epfY As Single
            ' Sentinels for the outline's screen bounding box; each side endpoint pulls them
            ' inward.
            Dim MinXf As Single = 99999, MinYf As Single = 99999, MaxXf As Single = -99999, MaxYf As Single = -99999
            Dim myPath As New GraphicsPath, myPath2 As New GraphicsPath, myPath3 As New GraphicsPath, RtbPenR As New Pen(Brushes.Red, 4.0), RtbPenV As New Pen(Brushes.Green, 4.0), RtbPenA As New Pen(Brushes.Blue, 2.0)
            Dim FillBrush As New SolidBrush(Color.FromArgb(128, 140, 70, 50)), FillBrushAcero As New SolidBrush(Color.FromArgb(128, 0, 70, 50)), FillBrushTubos As New SolidBrush(Color.FromArgb(128, 0, 0, 50)), myCollx As New ArrayList, myColly As New ArrayList
            Dim tx As String, ty As String

            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.GammaCorrected
            e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            CpanelW = SectionContainer.Width - 10
            CpanelH = SectionContainer.Height - 10
            ' The grid loops below divide by Col_Scale, so a zero scale is replaced before they
            ' run.
            If Col_Scale = 0 Then Col_Scale = 100
            ' Grid lines are spaced SubGrid*Col_Scale pixels apart; with a width of 600, SubGrid
            ' 0.05 and Col_Scale 200 the spacing is 10 px and Round(60)-1 = 59 lines are drawn, so
            ' no line falls on either edge.
            For i = 1 To Math.Round(Cpanel.Width / SubGrid / Col_Scale, 0) - 1
                e.Graphics.DrawLine(Pens.Gainsboro, CSng(i * SubGrid * Col_Scale), CSng(0), CSng(i * SubGrid * Col_Scale), CSng(Cpanel.Height))
            Next
            For i = 1 To Math.Round(Cpanel.Height / SubGrid / Col_Scale, 0) - 1
                e.Graphics.DrawLine(Pens.Gainsboro, CSng(0), CSng(i * SubGrid * Col_Scale), CSng(Cpanel.Width), CSng(i * SubGrid * Col_Scale))
            Next
            For i = 1 To Math.Round(Cpanel.Width / Grid / Col_Scale, 0) - 1
                e.Graphics.DrawLine(Pens.CadetBlue, CSng(i * Grid * Col_Scale), CSng(0), CSng(i * Grid * Col_Scale), CSng(Cpanel.Height))
            Next
            For i = 1 To Math.Round(Cpanel.Height / Grid / Col_Scale, 0) - 1
                e.Graphics.DrawLine(Pens.CadetBlue, CSng(0), CSng(i * Grid * Col_Scale), CSng(Cpanel.Width), CSng(i * Grid * Col_Scale))
            Next

            If DrawOnCol_Panel Then
                ' A reopened window starts with b = h = 0 while its section stays, so the box is
                ' measured again before the fit below divides by it.
                If b = 0 Or h = 0 Then Centroide2(1)
                If Not ColZoom Then
                    Col_Scale = Cpanel.Width / b * 0.9
                    If Cpanel.Height / h < Col_Scale Then Col_Scale = Cpanel.Height / h * 0.9
                    Do
                        cRec.Height = h * Col_Scale
                        cRec.Width = b * Col_Scale
                        If cRec.Height > Cpanel.Height Then
                            Col_Scale = Col_Scale * Cpanel.Height / cRec.Height * 0.9
                        ElseIf cRec.Width > Cpanel.Width Then
                            Col_Scale = Col_Scale * Cpanel.Width / cRec.Width * 0.9
                        Else
                            Exit Do
                        End If
                    Loop
                    Col_Scale = Math.Round(Col_Scale, 0) * 0.9
                End If
                ' Applied even when ColZoom keeps the user's scale, so pixels per section unit is
                ' always a whole number.
                Col_Scale = Math.Round(Col_Scale, 0)

                cRec.X = Cpanel.Width / 2 - cRec.Width / 2
                cRec.Y = Cpanel.Height / 2 - cRec.Height / 2

                ' Index 0 is left unused because sides are numbered from 1.
                ReDim PickPointEdges(UBound(SidesInfo))
                MoverPuntosSeleccionado.Enabled = False
                For j = 1 To UBound(SidesInfo)
                    ' Each side is "x1;y1;x2;y2" in section units. The mapping places section x=0
                    ' at the left edge of a b-wide box centred in the panel, and y=0 likewise
                    ' within an h-tall box.
                    Dim Aux As Object = Split(SidesInfo(j), ";")
                    PcsInX = CDbl(Aux(0)) * Col_Scale + Cpanel.Width / 2 - b * Col_Scale / 2
                    PcsInY = CDbl(Aux(1)) * Col_Scale + Cpanel.Height / 2 - h * Col_Scale / 2
                    epfX = CDbl(Aux(2)) * Col_Scale + Cpanel.Width / 2 - b * Col_Scale / 2
                    epfY = CDbl(Aux(3)) * Col_Scale + Cpanel.Height / 2 - h * Col_Scale / 2

                    ' Screen Y grows downward, so the section's Y is mirrored to draw it with up
                    ' as positive.
                    PcsInY = Cpanel.Height - PcsInY
                    epfY = Cpanel.Height - epfY

                    If PcsInX < MinXf Then MinXf = PcsInX
                    If epfX < MinXf Then MinXf = epfX
                    If PcsInY < MinYf Then MinYf = PcsInY
                    If epfY < MinYf Then MinYf = epfY

                    If PcsInX > MaxXf Then MaxXf = PcsInX
                    If epfX > MaxXf Then MaxXf = epfX
                    If PcsInY > MaxYf Then MaxYf = PcsInY
                    If epfY > MaxYf Then MaxYf = epfY

                    ' Consecutive AddLine calls join into one figure, which FillPath later fills
                    ' as the section area.
                    myPath.AddLine(PcsInX, PcsInY, epfX, epfY)

                    ' Distinct screen coordinates of all vertices become the break points of the
                    ' dimension chains. Contains compares the boxed Singles by exact value.
                    If Not myCollx.Contains(PcsInX) Then myCollx.Add(PcsInX)
                    If Not myCollx.Contains(epfX) Then myCollx.Add(epfX)
                    If Not myColly.Contains(PcsInY) Then myColly.Add(PcsInY)
                    If Not myColly.Contains(epfY) Then myColly.Add(epfY)

                    e.Graphics.DrawLine(Pens.Black, PcsInX, PcsInY, epfX, epfY)
                    PickPointEdges(j) = New GraphicsPath
                    ' Pick target for each side's start point: a circle 0.05*Col_Scale across,
                    ' about 20 px at a scale of 405.
                    PickPointEdges(j).AddEllipse(CSng(PcsInX - 0.05 * Col_Scale / 2), CSng(PcsInY - 0.05 * Col_Scale / 2), CSng(0.05 * Col_Scale), CSng(0.05 * Col_Scale))
                    ' SelectedEdge column 0 flags the edge and column 1 holds a point already in
                    ' screen pixels. The move-points command is enabled only while at least one
                    ' flagged edge is drawn.
                    If j <= UBound(SelectedEdge) Then
                        If SelectedEdge(j, 0) = True Then
                            e.Graphics.DrawEllipse(RtbPenA, CSng(SelectedEdge(j, 1).x - 0.05 * Col_Scale / 2), CSng(SelectedEdge(j, 1).y - 0.05 * Col_Scale / 2), CSng(0.05 * Col_Scale), CSng(0.05 * Col_Scale))
                            MoverPuntosSeleccionado.Enabled = True
                        End If
                    End If
                Next

                e.Graphics.FillPath(SectionBrush, myPath)


                ' A circular outline has many polygon vertices, so its chains are reduced to the
                ' overall width and height.
                If SectionType = "Circular" Then
                    myCollx.Clear()
                    myColly.Clear()
                    myCollx.Add(MinXf)
                    myCollx.Add(MaxXf)
                    myColly.Add(MinYf)
                    myColly.Add(MaxYf)
                End If


                myCollx.Sort()
                myColly.Sort()

                For i = 0 To myCollx.Count - 2
                    ' Each gap is converted from pixels back to section units and then through
                    ' IDUnitsConv(9). A 40.5 px gap at scale 405 becomes 0.1 times that factor.
                    tx = Math.Round(Math.Abs(myCollx(i + 1) - myCollx(i)) / Col_Scale * IDUnitsConv(9), 2)
                    ' Only a one-character result such as "1" is padded, to "1.00"; values like
                    ' "10" or "0.5" are left as they are.
                    If Len(tx) = 1 Then tx = tx & ".00"
                    Dim SizeLen = e.Graphics.MeasureString(tx, Dfont)
                    ' For an outline filling its box, Height - MinYf is the outline's bottom
                    ' screen Y. With a panel height of 400 and a top at 38 that gives 362, so the
                    ' chain sits 0.625 text-heights under the outline, with its text at 1.25
                    ' text-heights.
                    e.Graphics.DrawLine(Pens.Black, myCollx(i), Cpanel.Height - MinYf + SizeLen.Height / 2 * 125 / 100, myCollx(i + 1), Cpanel.Height - MinYf + SizeLen.Height / 2 * 125 / 100)
                    e.Graphics.DrawString(tx, Dfont, Brushes.Black, (myCollx(i) + myCollx(i + 1)) / 2 - SizeLen.Width / 2, Cpanel.Height - MinYf + SizeLen.Height * 1.25)
                    ' End dots are Col_Scale/40 across, centred on each break point.
                    e.Graphics.FillEllipse(Brushes.Black, CSng(myCollx(i) - Col_Scale / 80), CSng(Cpanel.Height - MinYf + SizeLen.Height / 2 * 125 / 100 - Col_Scale / 40 / 2), CSng(Col_Scale / 40), CSng(Col_Scale / 40))
                    e.Graphics.FillEllipse(Brushes.Black, CSng(myCollx(i + 1) - Col_Scale / 80), CSng(Cpanel.Height - MinYf + SizeLen.Height / 2 * 125 / 100 - Col_Scale / 40 / 2), CSng(Col_Scale / 40), CSng(Col_Scale / 40))
                Next

                For i = 0 To myColly.Count - 2
                    ty = Math.Round(Math.Abs(myColly(i + 1) - myColly(i)) / Col_Scale * IDUnitsConv(9), 2)
                    If Len(ty) = 1 Then ty = ty & ".00"
                    Dim SizeLen = e.Graphics.MeasureString(ty, Dfont)
                    ' The vertical chain runs Col_Scale/30 px left of the outline's left edge.
                    e.Graphics.DrawLine(Pens.Black, CSng(MinXf - Col_Scale / 30), CSng(myColly(i)), CSng(MinXf - Col_Scale / 30), CSng(myColly(i + 1)))
                    ' Under a -90 degree rotation, a drawing point (u, v) lands on screen at (v,
                    ' -u). That is why the text's x is the negated chain midpoint and its y is
                    ' measured from MinXf. The rotation is undone right after so the later drawing
                    ' is unaffected.
                    e.Graphics.RotateTransform(-90)
                    e.Graphics.DrawString(ty, Dfont, Brushes.Black, -((myColly(i) + myColly(i + 1)) / 2) - SizeLen.Width / 2, MinXf - SizeLen.Height - Col_Scale / 30)
                    e.Graphics.RotateTransform(90)
                    e.Graphics.FillEllipse(Brushes.Black, CSng(MinXf - Col_Scale / 30 - Col_Scale / 80), CSng(myColly(i) - Col_Scale / 80), CSng(Col_Scale / 40), CSng(Col_Scale / 40))
                    e.Graphics.FillEllipse(Brushes.Black, CSng(MinXf - Col_Scale / 30 - Col_Scale / 80), CSng(myColly(i + 1) - Col_Scale / 80), CSng(Col_Scale / 40), CSng(Col_Scale / 40))
                Next

            End If

            ' A red 50 px axis running right and a green 50 px axis running up from the box's
            ' bottom-left corner, which is the section origin.
            myPath2.AddLine(CSng(Cpanel.Width / 2 - b * Col_Scale / 2), CSng(Cpanel.Height - (Cpanel.Height / 2 - h * Col_Scale / 2)), CSng(Cpanel.Width / 2 - b * Col_Scale / 2 + 50), CSng(Cpanel.Height - (Cpanel.Height / 2 - h * Col_Scale / 2)))
            myPath3.AddLine(CSng(Cpanel.Width / 2 - b * Col_Scale / 2), CSng(Cpanel.Height - (Cpanel.Height / 2 - h * Col_Scale / 2)), CSng(Cpanel.Width / 2 - b * Col_Scale / 2), CSng(Cpanel.Height - (Cpanel.Height / 2 - h * Col_Scale / 2) - 50))

            e.Graphics.DrawPath(RtbPenR, myPath2)
            e.Graphics.DrawPath(RtbPenV, myPath3)

            ' Cleared as soon as any zone row has an identifier in column 0.
            SinConfinamiento = True
            For i = 1 To UBound(ZC_Drawn)
                If Not ZC_Drawn(i, 0) = Nothing Then
                    SinConfinamiento = False
                    ZC_Drawn(i, 6) = New GraphicsPath
                    ' Column 1 chooses the shape. A rectangle uses column 4 as its width and
                    ' column 5 as its height; otherwise column 4 is a circle's diameter. Columns 2
                    ' and 3 are the centre, measured from the outline's left and bottom edges.
                    If ZC_Drawn(i, 1) = True Then
                        Rellipse.Height = ZC_Drawn(i, 5) * Col_Scale
                        Rellipse.Width = ZC_Drawn(i, 4) * Col_Scale
                        Rellipse.X = ZC_Drawn(i, 2) * Col_Scale - Rellipse.Width / 2 + MinXf
                        Rellipse.Y = Cpanel.Height - ((ZC_Drawn(i, 3) + ZC_Drawn(i, 5) / 2) * Col_Scale + MinYf)
                        ' The path is kept in column 6, where the fiber loop below tests fiber
                        ' centres against it.
                        ZC_Drawn(i, 6).AddRectangle(Rellipse)
                        e.Graphics.FillPath(FillBrush, ZC_Drawn(i, 6))
                    Else
                        Rellipse.Height = ZC_Drawn(i, 4) * Col_Scale
                        Rellipse.Width = ZC_Drawn(i, 4) * Col_Scale
                        Rellipse.X = ZC_Drawn(i, 2) * Col_Scale - Rellipse.Width / 2 + MinXf
                        Rellipse.Y = Cpanel.Height - ((ZC_Drawn(i, 3) + ZC_Drawn(i, 4) / 2) * Col_Scale + MinYf)
                        ZC_Drawn(i, 6).AddEllipse(Rellipse)
                        e.Graphics.FillPath(FillBrush, ZC_Drawn(i, 6))
                    End If
                End If
            Next

            If DrawOnREF_Panel And UBound(Rbar) > 0 Then
                Dim CamposBarra As Object
                ' Bar paths are sized to the grid's row count and read from Rbar entries 1 onward
                ' as "x;y;area". ReDim Preserve keeps the existing selection flags.
                ReDim Bar(RDataGrid.RowCount)
                ReDim Preserve SelectedBars(UBound(Bar))
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

                For i = 1 To UBound(Bar)
                    CamposBarra = Split(Rbar(i), ";")
                    ' Areas below 0.32 in converted units get a fixed dot of 0.008*Col_Scale*1.2,
                    ' about 3.9 px at a scale of 405. Larger ones use the equivalent diameter
                    ' sqrt(4A/10000/pi), enlarged 20%. An area of 5.07 gives 0.0254 and about 12.3
                    ' px.
                    If CamposBarra(2) / IDUnitsConv(1) < 0.32 Then
                        Rellipse.Height = 0.008 * Col_Scale * 1.2
                    Else
                        Rellipse.Height = (4 * CamposBarra(2) / IDUnitsConv(1) / 10000 / Math.PI) ^ (1 / 2) * Col_Scale * 1.2
                    End If
                    Rellipse.Width = Rellipse.Height
                    ' Bar positions are offsets from the outline's left and bottom edges, like the
                    ' zones.
                    Rellipse.X = CamposBarra(0) * Col_Scale - Rellipse.Width / 2 + MinXf
                    ' CamposBarra(1) now holds the screen Y, not the section Y.
                    CamposBarra(1) = Cpanel.Height - (CamposBarra(1) * Col_Scale + MinYf)
                    Rellipse.Y = CamposBarra(1) - Rellipse.Height / 2
                    Bar(i) = New GraphicsPath
                    Bar(i).AddEllipse(Rellipse)
                    e.Graphics.DrawPath(Pens.Black, Bar(i))
                    If SelectedBars(i) = False Then
                        e.Graphics.FillPath(Brushes.Maroon, Bar(i))
                    Else
                        e.Graphics.FillPath(Brushes.Gold, Bar(i))
                    End If
                    ' The small-bar options either hide the label or show the equivalent diameter.
                    ' For area 0.28, sqrt(4*0.28/pi)*10 = 5.97, which rounds to "6", so the label
                    ' reads "6M".
                    If CDbl(CamposBarra(2)) / IDUnitsConv(1) < 0.32 And OcultarTextosDeBarrasInferiores.Checked Then Continue For
                    If CDbl(CamposBarra(2)) / IDUnitsConv(1) < 0.32 And ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Checked Then
                        CamposBarra(2) = Math.Round((4 * CamposBarra(2) / IDUnitsConv(1) / Math.PI) ^ (1 / 2) * 10, 1) & "M"
                    Else
                        ' Otherwise the first settings row whose column-2 area is within 2% of the
                        ' bar's area supplies its name from column 1. With no match, the raw area
                        ' is shown.
                        For k = 0 To My.Forms.Settings.DG.RowCount - 1
                            If (My.Forms.Settings.DG.Rows(k).Cells(2).Value / (CamposBarra(2) / IDUnitsConv(1)) > 0.98) And (My.Forms.Settings.DG.Rows(k).Cells(2).Value / (CamposBarra(2) / IDUnitsConv(1)) < 1.02) Then
                                CamposBarra(2) = My.Forms.Settings.DG.Rows(k).Cells(1).Value
                                Exit For
                            End If
                        Next
                    End If
                    If Not DfontEnable_Disable Then
                        e.Graphics.DrawString(CamposBarra(2), Dfont, Brushes.Black, Rellipse.X + Rellipse.Width, Rellipse.Y + Rellipse.Height * 0.5)
                    End If
                Next
            End If

            IsConfined = False
            ' Fibers are squares SysVar(11) on a side, placed from the b by h box's bottom-left
            ' corner rather than from MinXf and MinYf.
            For i = 0 To UBound(Fibras)
                If Not Fibras(i, 0) Is Nothing Then
                    Fibras(i, 5) = New GraphicsPath
                    Rellipse.Height = SysVar(11) * Col_Scale
                    Rellipse.Width = SysVar(11) * Col_Scale
                    Rellipse.X = (Fibras(i, 1) - SysVar(11) / 2) * Col_Scale + Cpanel.Width / 2 - b * Col_Scale / 2
                    Rellipse.Y = Cpanel.Height - ((Fibras(i, 2) + SysVar(11) / 2) * Col_Scale + Cpanel.Height / 2 - h * Col_Scale / 2)
                    Fibras(i, 5).AddRectangle(Rellipse)
                    For ii = 0 To UBound(ZC_Drawn)
                        If Not ZC_Drawn(ii, 0) = Nothing Then
                            ' Only the fiber's centre is tested. The first zone whose path
                            ' contains it supplies the zone id (column 4), and that zone's
                            ' column-4 value from ZonasConfinadas (column 7).
                            If ZC_Drawn(ii, 6).isvisible(CSng(Rellipse.X + Rellipse.Width / 2), CSng(Rellipse.Y + Rellipse.Height / 2)) = True Then
                                Fibras(i, 4) = ZC_Drawn(ii, 0)
                                IsConfined = True
                                For j = 0 To UBound(ZonasConfinadas)
                                    If ZonasConfinadas(j, 0) = Fibras(i, 4) Then
                                        Fibras(i, 7) = ZonasConfinadas(j, 4)
                                        Exit For
                                    End If
                                Next

                                Exit For
                            End If
                        End If
                    Next
                    e.Graphics.FillPath(FillBrushAcero, Fibras(i, 5))
                    ' A red outline marks fibers with a zone; fibers of type "Acero" get a second,
                    ' dark blue fill over the base fill.
                    If Not Fibras(i, 4) = Nothing Then
                        e.Graphics.DrawPath(New Pen(Brushes.Red, 1), Fibras(i, 5))
                    Else
                        e.Graphics.DrawPath(New Pen(Brushes.Black, 1), Fibras(i, 5))
                    End If
                    If Fibras(i, 3) = "Acero" Then
                        e.Graphics.FillPath(FillBrushTubos, Fibras(i, 5))
                    End If
                End If
            Next


            ' SelectionXY(1..4) hold the drag's two corners. The four branches pick the smaller x
            ' and the smaller y as the top-left corner, whichever way the drag went.
            If Selecting = True Then
                Dim SelRec As New Rectangle
                SelRec.Width = Math.Abs(SelectionXY(1) - SelectionXY(3))
                SelRec.Height = Math.Abs(SelectionXY(2) - SelectionXY(4))
                If SelectionXY(1) < SelectionXY(3) And SelectionXY(2) > SelectionXY(4) Then
                    SelRec.X = SelectionXY(1)
                    SelRec.Y = SelectionXY(4)
                ElseIf SelectionXY(1) < SelectionXY(3) And SelectionXY(2) < SelectionXY(4) Then
                    SelRec.X = SelectionXY(1)
                    SelRec.Y = SelectionXY(2)
                ElseIf SelectionXY(1) > SelectionXY(3) And SelectionXY(2) < SelectionXY(4) Then
                    SelRec.X = SelectionXY(3)
                    SelRec.Y = SelectionXY(2)
                Else
                    SelRec.X = SelectionXY(3)
                    SelRec.Y = SelectionXY(4)
                End If
                ' The box is kept in Selection so other handlers can test what lies inside it.
                Selection = New GraphicsPath
                Selection.AddRectangle(SelRec)
                e.Graphics.DrawPath(Pens.Black, Selection)
            End If

            myPath.Dispose()
            myPath2.Dispose()
            RtbPenR.Dispose()
            myPath3.Dispose()
            RtbPenV.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Class
