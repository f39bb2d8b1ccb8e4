Imports System.Drawing.Drawing2D

''' <summary>
''' Planta de vigas del piso de RibbonPisoViga: dibujo de tramos (DisBeams) y vigas creadas
''' (Av_Beams), trayectorias para seleccionar (DisBeams fila 26, BeamGraphicPath) y selección por
''' clic o caja. La usan el panel BeamPlan de FormularioPpal y el de PlantaVigas.
''' </summary>
Partial Module BeamsModule

    Public PickOneBar As Integer
    Public SeleccionCajaVigas As Boolean = True
    ''' <summary>
    ''' Read by DibujarPlantaVigas: this flag labels the created beams (Av_Beams) at the centre of
    ''' their spans, and the next flag labels each span from DisBeams in gray below its midpoint.
    ''' </summary>
    Public MostrarNombresVigasCreadas As Boolean = True
    Public MostrarNombresVigasSinCrear As Boolean = False

    ''' <summary>Punto en pixeles de una coordenada absoluta de planta (m).</summary>
    Private Function PuntoPlantaVigas(Panel As Control, X As Double, Y As Double) As PointF
        ' mx and my are margins in metres. They come from the 30% of the panel left over by the
        ' 0.7 factor in DibujarPlantaVigas, so the plan is centred on the axis that sets the
        ' scale. Example: a 700 px panel at 49 px/m gives mx = 210/98 ≈ 2.14 m, or 105 px.
        Dim mx As Double = Panel.Width * 0.3 / (2 * BeamScale(1))
        Dim my As Double = Panel.Height * 0.3 / (2 * BeamScale(2))
        ' Y is flipped because screen Y grows downward. XBeam(1) and YBeam(1) must already hold
        ' the current floor's minimums.
        Return New PointF(CSng((X - XBeam(1) + mx) * BeamScale(1)), CSng(Panel.Height - (Y - YBeam(1) + my) * BeamScale(2)))
    End Function

    ''' <summary>Rectángulo de 4 puntos alrededor del segmento P1-P2, de medio ancho w pixeles.</summary>
    Private Function FranjaPlantaVigas(P1 As PointF, P2 As PointF, w As Single) As GraphicsPath
        ' The length is floored at 0.001 so that a span with P1 equal to P2 does not divide by
        ' zero. It then gets a flat, zero-width strip.
        Dim L As Single = CSng(Math.Max(Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2), 0.001))
        ' (nx, ny) is the unit normal scaled by w. Example: P1 (0,0), P2 (10,0), w 4 give L 10, nx
        ' 0 and ny 4, so the strip is 8 px tall.
        Dim nx As Single = -(P2.Y - P1.Y) / L * w, ny As Single = (P2.X - P1.X) / L * w
        Dim gp As New GraphicsPath
        ' Corners 0 and 2 are diagonally opposite, so their midpoint is the span midpoint. The
        ' label placement in DibujarPlantaVigas relies on this.
        gp.AddPolygon({New PointF(P1.X + nx, P1.Y + ny), New PointF(P2.X + nx, P2.Y + ny), New PointF(P2.X - nx, P2.Y - ny), New PointF(P1.X - nx, P1.Y - ny)})
        Return gp
    End Function

    Public Sub DibujarPlantaVigas(Panel As Control, g As Graphics)
        If DisBeams Is Nothing Or Av_Beams Is Nothing Then Exit Sub
        ' When no beam is on the floor, the extents become 0. The divisions below then give
        ' infinity or NaN, and the fallback of 50 px per metre applies.
        GetBeamMaxCoord()
        BeamScale(1) = Panel.Width / (XBeam(2) - XBeam(1)) * 0.7
        BeamScale(2) = Panel.Height / (YBeam(2) - YBeam(1)) * 0.7
        If BeamScale(1) = 0 Or Double.IsInfinity(BeamScale(1)) Or Double.IsNaN(BeamScale(1)) Then BeamScale(1) = 50
        If BeamScale(2) = 0 Or Double.IsInfinity(BeamScale(2)) Or Double.IsNaN(BeamScale(2)) Then BeamScale(2) = 50
        ' Misma escala en ambas direcciones para no deformar la planta.
        BeamScale(1) = Math.Min(BeamScale(1), BeamScale(2))
        BeamScale(2) = BeamScale(1)
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim Piso As String = FormularioPpal.RibbonPisoViga.TextBoxText
        Dim f As New Font("Microsoft Sans Serif", 7)
        For i = 0 To UBound(DisBeams, 2)
            If CStr(DisBeams(2, i)) <> Piso Or Not IsNumeric(DisBeams(20, i)) Then Continue For
            Dim P1 As PointF = PuntoPlantaVigas(Panel, DisBeams(20, i), DisBeams(21, i))
            Dim P2 As PointF = PuntoPlantaVigas(Panel, DisBeams(23, i), DisBeams(24, i))
            ' The previous paint's strip is disposed before it is replaced. Row 26 is the hit area
            ' for clicks and box selection.
            If TypeOf DisBeams(26, i) Is GraphicsPath Then DisBeams(26, i).Dispose()
            DisBeams(26, i) = FranjaPlantaVigas(P1, P2, 4)
            ' Colour priority runs as follows: a span in the selection order is blue, otherwise a
            ' supported span (row 33 = 1, set by SetBeams) is black, and otherwise it is gray.
            Dim Lapiz As Pen = If(Val(DisBeams(32, i)) > 0, New Pen(Color.DodgerBlue, 4), If(Val(DisBeams(33, i)) = 1, New Pen(Color.Black, 3), New Pen(Color.Gray, 2)))
            g.DrawLine(Lapiz, P1, P2)
            Lapiz.Dispose()
            If MostrarNombresVigasSinCrear Then g.DrawString(CStr(DisBeams(1, i)), f, Brushes.Gray, (P1.X + P2.X) / 2, (P1.Y + P2.Y) / 2 + 4)
        Next
        ' Paths from the last paint are disposed before the array is rebuilt.
        If BeamGraphicPath IsNot Nothing Then
            For Each Trayectoria In BeamGraphicPath
                If TypeOf Trayectoria Is GraphicsPath Then Trayectoria.Dispose()
            Next
        End If
        ' Element 0 stays Nothing, and ClicPlantaVigas also starts at 1. Beams on other floors
        ' still get an empty path, so the click code can test each element.
        ReDim BeamGraphicPath(UBound(Av_Beams, 2))
        For n = 1 To UBound(Av_Beams, 2)
            BeamGraphicPath(n) = New GraphicsPath
            If CStr(Av_Beams(3, n)) <> Piso Then Continue For
            ' Names are matched exactly through Array.IndexOf, so a list written as "A, B" does
            ' not match span "B".
            Dim Tramos() As String = Split(CStr(Av_Beams(2, n)), ",")
            Dim Centro As New PointF(0, 0), Cuenta As Integer = 0
            For i = 0 To UBound(DisBeams, 2)
                If CStr(DisBeams(2, i)) = Piso AndAlso Array.IndexOf(Tramos, CStr(DisBeams(1, i))) >= 0 AndAlso TypeOf DisBeams(26, i) Is GraphicsPath Then
                    BeamGraphicPath(n).AddPath(DisBeams(26, i), False)
                    Dim pts() As PointF = DisBeams(26, i).PathPoints
                    ' The midpoints are summed and later divided by Cuenta. Example: spans centred
                    ' at (100,50) and (200,50) place the label at (150,36).
                    Centro = New PointF(Centro.X + (pts(0).X + pts(2).X) / 2, Centro.Y + (pts(0).Y + pts(2).Y) / 2)
                    Cuenta += 1
                End If
            Next
            If Cuenta = 0 Then Continue For
            ' The current beam is filled in translucent red (alpha 120).
            If n = BeamIndex Then g.FillPath(New SolidBrush(Color.FromArgb(120, Color.Red)), BeamGraphicPath(n))
            If MostrarNombresVigasCreadas Then g.DrawString(CStr(Av_Beams(1, n)), f, Brushes.DarkRed, Centro.X / Cuenta, Centro.Y / Cuenta - 14)
        Next
        If I_DIAG.Selecting Then
            ' The rectangle is normalised from two corners, so a drag in any direction works.
            ' Example: corners (50,80) and (20,30) give origin (20,30) and size 30×50.
            Dim R As New RectangleF(Math.Min(I_DIAG.SelectionXY(1), I_DIAG.SelectionXY(3)), Math.Min(I_DIAG.SelectionXY(2), I_DIAG.SelectionXY(4)),
                                    Math.Abs(I_DIAG.SelectionXY(1) - I_DIAG.SelectionXY(3)), Math.Abs(I_DIAG.SelectionXY(2) - I_DIAG.SelectionXY(4)))
            I_DIAG.Selection = New GraphicsPath
            I_DIAG.Selection.AddRectangle(R)
            g.DrawPath(Pens.Black, I_DIAG.Selection)
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Clic en la planta: una viga creada bajo el cursor pasa a ser la actual (devuelve True); si no,
    ''' el tramo libre bajo el cursor se marca o desmarca en el orden de selección (DisBeams fila 32).
    ''' </summary>
    Public Function ClicPlantaVigas(Ubicacion As Point) As Boolean
        Dim Piso As String = FormularioPpal.RibbonPisoViga.TextBoxText
        If BeamGraphicPath IsNot Nothing Then
            ' The bound is the smaller of the two arrays because BeamGraphicPath is rebuilt only
            ' on paint. Created beams take priority over free spans.
            For n = 1 To Math.Min(UBound(BeamGraphicPath), UBound(Av_Beams, 2))
                If BeamGraphicPath(n) IsNot Nothing AndAlso CStr(Av_Beams(3, n)) = Piso AndAlso BeamGraphicPath(n).IsVisible(Ubicacion) Then
                    FormularioPpal.RibbonVigaActual.TextBoxText = CStr(Av_Beams(1, n))
                    Return True
                End If
            Next
        End If
        ' Without Ctrl, this floor's selection is cleared first. Any span then hit is numbered 1,
        ' even if it was selected before.
        If Not FormularioPpal.ControlKeyPressed Then
            BeamSelectionOrder = 0
            For i = 0 To UBound(DisBeams, 2)
                If CStr(DisBeams(2, i)) = Piso Then DisBeams(32, i) = 0
            Next
        End If
        For i = 0 To UBound(DisBeams, 2)
            ' Only unsupported spans (row 33 = 0) can be picked, and the first hit ends the
            ' search.
            If CStr(DisBeams(2, i)) = Piso AndAlso TypeOf DisBeams(26, i) Is GraphicsPath AndAlso Val(DisBeams(33, i)) = 0 AndAlso DisBeams(26, i).IsVisible(Ubicacion) Then
                If Val(DisBeams(32, i)) > 0 Then
                    ' Removing a span from the order closes the gap. Example: with orders 1, 2, 3,
                    ' a click on 2 turns 3 into 2 and leaves the counter at 2.
                    For k = 0 To UBound(DisBeams, 2)
                        If CStr(DisBeams(2, k)) = Piso AndAlso Val(DisBeams(32, k)) > Val(DisBeams(32, i)) Then DisBeams(32, k) -= 1
                    Next
                    DisBeams(32, i) = 0
                    BeamSelectionOrder -= 1
                Else
                    BeamSelectionOrder += 1
                    DisBeams(32, i) = BeamSelectionOrder
                End If
                Exit For
            End If
        Next
        If MultiSelectionBeams.SeleccionPisoMultiple Then SeleccionMultipleAltura()
        Return False
    End Function

    ''' <summary>Selecciona los tramos libres dentro de Caja, ordenados por distancia al origen.</summary>
    Public Sub CajaPlantaVigas(Caja As GraphicsPath)
        Dim Piso As String = FormularioPpal.RibbonPisoViga.TextBoxText
        Dim Lista As New List(Of KeyValuePair(Of Double, Integer))
        For i = 0 To UBound(DisBeams, 2)
            ' This clears row 32 on every floor, whereas a click clears only the current floor.
            DisBeams(32, i) = 0
            If CStr(DisBeams(2, i)) = Piso AndAlso TypeOf DisBeams(26, i) Is GraphicsPath AndAlso Val(DisBeams(33, i)) = 0 Then
                ' A span is taken only when all four strip corners lie inside the box.
                If DirectCast(DisBeams(26, i), GraphicsPath).PathPoints.All(Function(p) Caja.IsVisible(p)) Then
                    ' The sort key is the span midpoint's distance from the model origin. Example:
                    ' a span from (0,0) to (6,8) has midpoint (3,4) and key 5.
                    Lista.Add(New KeyValuePair(Of Double, Integer)(Math.Sqrt(((DisBeams(20, i) + DisBeams(23, i)) / 2) ^ 2 + ((DisBeams(21, i) + DisBeams(24, i)) / 2) ^ 2), i))
                End If
            End If
        Next
        BeamSelectionOrder = 0
        ' OrderBy is stable, so spans at equal distance keep their row order. The numbering runs
        ' from 1 upward.
        For Each kv In Lista.OrderBy(Function(k) k.Key)
            BeamSelectionOrder += 1
            DisBeams(32, kv.Value) = BeamSelectionOrder
        Next
        If MultiSelectionBeams.SeleccionPisoMultiple Then SeleccionMultipleAltura()
    End Sub

    ''' <summary>Pega el texto del portapapeles (tabuladores y renglones) desde la celda actual.</summary>
    Public Sub PasteUnboundRecords(DG As DataGridView)
        Try
            If DG.CurrentCell Is Nothing Then Exit Sub
            ' Trailing line breaks are trimmed so that they don't add an empty row. Both CRLF and
            ' LF separate rows.
            Dim Filas() As String = Clipboard.GetText().TrimEnd(vbCr, vbLf).Split({vbCrLf, vbLf}, StringSplitOptions.None)
            Dim r0 As Integer = DG.CurrentCell.RowIndex, c0 As Integer = DG.CurrentCell.ColumnIndex
            For i = 0 To UBound(Filas)
                ' The grid's new-row placeholder does not count as data. Past the last data row, a
                ' row is added when the grid allows it; otherwise pasting stops.
                If r0 + i >= DG.RowCount - If(DG.AllowUserToAddRows, 1, 0) Then
                    If Not DG.AllowUserToAddRows Then Exit For
                    DG.Rows.Add()
                End If
                Dim Celdas() As String = Split(Filas(i), vbTab)
                For j = 0 To UBound(Celdas)
                    ' Columns past the last one or marked ReadOnly are skipped. Values are stored
                    ' as strings.
                    If c0 + j < DG.ColumnCount AndAlso Not DG.Columns(c0 + j).ReadOnly Then DG.Rows(r0 + i).Cells(c0 + j).Value = Celdas(j)
                Next
            Next
        Catch ex As Exception
            ' Rows pasted before the error keep their values.
            MsgBox("No fue posible pegar los datos: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Module
