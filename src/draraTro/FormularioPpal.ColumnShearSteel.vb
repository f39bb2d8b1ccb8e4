' Paints the shear steel diagram of the selected column on the two panels AceroT1ColumnasPanel and
' AceroT2ColumnasPanel; the name of the sending panel picks the face, stored as position 1 or 2.
' Comma-separated lists in Av_Vertical, together with GetColShearAs and GetColVn_As, fill
' RefuerzoGrafico and ColAsVu, which are then drawn as two polygons, span rectangles and value
' labels. The handler also writes text into RefuerzosActualesCol and refreshes the shared
' ColumnLength and EscalaColumnas, so ColLenght must run before the scale is computed. GetColVn_As
' must run before ColAsVu is read.
Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read per span index ii: column 0 is the divisor for the percentage labels, and column 1 is
    ''' compared with the panel position to decide whether those labels appear.
    ''' </summary>
    Public Wall_T(,) As Double

    Friend WithEvents EsquemaColumnasPanel As CustomPanel
    Friend WithEvents ColGeomDG As DataGridView

#Region "Esquema Acero Columnas"

    Private Sub AceroTColumnasPanel_Paint(sender As Object, e As PaintEventArgs) Handles AceroT1ColumnasPanel.Paint, AceroT2ColumnasPanel.Paint 'Acero Col X
        If LateralPanelAnimation Then Exit Sub
        If LateralPanelAnimation Then Exit Sub
        If RibbonColActual.TextBoxText = "" Then Exit Sub
        If ColGeomDG.RowCount = 0 Then Exit Sub

        Dim Linea As New Pen(Brushes.Black, 2)
        Dim ReforzadoLen, LongitudMaximaReforzada, LongitudMaximaPositivo As Double
        Dim BrochasReforzadas As New SolidBrush(Color.FromArgb(128, 0, 170, 20))

        ' Row 0 holds vertical positions, row 1 the values from the mark list and row 2 the
        ' required steel. Index 0 is the start point, and each span fills the two following
        ' indices, one for its top and one for its bottom.
        Dim RefuerzoGrafico(2, ColGeomDG.RowCount - 1) As Double
        Dim FuenteTexto As New Font("Microsoft Sans Serif", 7)

        Dim CotaReforzado As Double = 0
        Dim AnchoGrafico As Single = 50
        Dim VanosContador, PosVanosReforzados As Integer
        Dim TipoRefuerzo As Boolean = False
        Dim MarcasMaximo() As String
        Dim FactorAncho As Double = 0.9
        Dim PointsG(), Points() As Point
        Dim PenReforzado2Caras As New Pen(Color.Green, 2)
        Dim PenReforzado As New Pen(Color.Red, 2)
        ColumnLength = ColLenght()
        Dim SeccionUnitaria() As Double

        Try
            ' This exit sits inside the Try, so the Finally block still disposes the pens, brush
            ' and font created above.
            If SettingStirrup Then Exit Sub
            ' Two 15-pixel margins are taken off each end, 60 px in all, and drawing starts 30 px
            ' down. For example, a panel 660 px high and a column 12 long give 600/12 = 50 px per
            ' unit.
            EscalaColumnas = ((EsquemaColumnasPanel.Height - (2 * 15)) - (2 * 15)) / ColumnLength

            Dim CotaReforzado1 As Integer
            Dim ii As Integer
            CotaReforzado = 0.0#
            CotaReforzado1 = 0
            '___ Inicia
            If RibbonGrupoColActual.TextBoxText = "" Then
                ' Rows 38/39 are used when no group is chosen and rows 56/57 when one is. The
                ' second panel always maps to position 2.
                If sender.name = "AceroT2ColumnasPanel" Then
                    MarcasMaximo = Split(Av_Vertical(39, ColumnIndex), ",")
                    PosVanosReforzados = 2
                Else
                    MarcasMaximo = Split(Av_Vertical(38, ColumnIndex), ",")
                    PosVanosReforzados = 1
                End If
            Else
                If sender.name = "AceroT2ColumnasPanel" Then
                    MarcasMaximo = Split(Av_Vertical(57, ColumnIndex), ",")
                    PosVanosReforzados = 2
                Else
                    MarcasMaximo = Split(Av_Vertical(56, ColumnIndex), ",")
                    PosVanosReforzados = 1
                End If
            End If
            ' This list is walked from its end, so its last entry is the first offset.
            Dim LongitudReforzada() As String = Split(Av_Vertical(6, ColumnIndex), ",") 'Longitudes

            RefuerzoGrafico(0, 0) = 0.0#
            VanosContador = 1
            '___ Longitud Armadura positiva
            LongitudMaximaPositivo = LongitudReforzada(UBound(LongitudReforzada))
            For jj = UBound(LongitudReforzada) - 1 To 1 Step -2 'Rescata el refuerzo positivo
                SeccionUnitaria = GetColShearAs(ColumnLength - (LongitudMaximaPositivo + LongitudReforzada(jj) / 2), PosVanosReforzados)
                RefuerzoGrafico(0, VanosContador) = LongitudMaximaPositivo
                RefuerzoGrafico(0, VanosContador + 1) = LongitudMaximaPositivo + LongitudReforzada(jj)

                ' Total Pos - 1 Vertical
                RefuerzoGrafico(2, VanosContador) = SeccionUnitaria(0) / (SeccionUnitaria(1) + 0.00001) + SeccionUnitaria(4) 'As req Superior  
                ' The top and bottom points of the span get the same required value, so the drawn
                ' edge is a flat step across the span.
                RefuerzoGrafico(2, VanosContador + 1) = SeccionUnitaria(0) / SeccionUnitaria(1) + SeccionUnitaria(4) 'As req Inferior   
                LongitudMaximaPositivo = LongitudMaximaPositivo + LongitudReforzada(jj) + LongitudReforzada(jj - 1)
                VanosContador += 2
            Next
            '___ Longitud Armadura Negativa
            Call GetColVn_As(PosVanosReforzados)
            ' Only rows with a positive value in column 2 count. They raise the horizontal
            ' maximum, so every point fits within the panel width.
            For i = 0 To UBound(ColAsVu)
                If ColAsVu(i, 2) > 0 Then
                    If ColAsVu(i, 2) > LongitudMaximaReforzada Then
                        LongitudMaximaReforzada = ColAsVu(i, 2)
                        ReforzadoLen = ColAsVu(i, 2)
                    End If
                    ' A row whose position lies within 1.05 times the first geometry length of the
                    ' column end is snapped to ColumnLength. This lets the second polygon reach
                    ' the end of the column.
                    If (ColAsVu(i, 1) + (ColGeomDG.Rows(0).Cells(1).Value / IDUnitsConv(0)) * 1.05) >= ColumnLength Then ColAsVu(i, 1) = ColumnLength
                End If
            Next
            VanosContador = 1
            ' The marks are also read from the end, so they line up with the spans built in
            ' reverse above. Each mark fills both points of its span.
            RefuerzoGrafico(1, 0) = MarcasMaximo(UBound(MarcasMaximo))
            For jj = UBound(MarcasMaximo) To 0 Step -1
                RefuerzoGrafico(1, VanosContador) = MarcasMaximo(jj)
                RefuerzoGrafico(1, VanosContador + 1) = MarcasMaximo(jj)
                '___ Referfuerzos Actuales
                RefuerzosActualesCol(PosVanosReforzados, VanosContador) = Math.Round(RefuerzoGrafico(1, VanosContador) * IDUnitsConv(1) / IDUnitsConv(0), 2) & "/" & Math.Round(RefuerzoGrafico(2, VanosContador) * IDUnitsConv(1) / IDUnitsConv(0), 2)
                RefuerzosActualesCol(PosVanosReforzados, VanosContador + 1) = Math.Round(RefuerzoGrafico(1, VanosContador) * IDUnitsConv(1) / IDUnitsConv(0), 2) & "/" & Math.Round(RefuerzoGrafico(2, VanosContador) * IDUnitsConv(1) / IDUnitsConv(0), 2)
                VanosContador += 2
                If MarcasMaximo(jj) > LongitudMaximaReforzada Then
                    LongitudMaximaReforzada = MarcasMaximo(jj)
                    ReforzadoLen = MarcasMaximo(jj)
                End If
            Next
            ' ReforzadoLen becomes the width of the span boxes, at 90% of the largest value.
            ReforzadoLen *= FactorAncho
            ' This converts the largest value into pixels per unit. For example, a width of 250
            ' and a maximum of 4 give (200/4)·0.8 = 40, so a value of 4 plots at 4·40·0.9+50 = 194
            ' px.
            LongitudMaximaReforzada = ((sender.Width - AnchoGrafico) / LongitudMaximaReforzada) * 0.8

            '___ Gráfico "Refuerzo Positivo"
            ReDim Points(0)
            ii = 0
            For jj = 0 To UBound(RefuerzoGrafico, 2)
                ReDim Preserve Points(ii)
                ' X comes from row 1 and Y from row 0 on the same scale and 30 px offset used for
                ' the column.
                Points(ii) = New Point(RefuerzoGrafico(1, jj) * LongitudMaximaReforzada * FactorAncho + AnchoGrafico, RefuerzoGrafico(0, jj) * EscalaColumnas + 30)
                ii += 1
            Next

            ' Two points on the axis at x=50 close the shape back to the first Y.
            ReDim Preserve Points(ii + 1)
            Points(ii) = New Point(AnchoGrafico, Points(ii - 1).Y)
            Points(ii + 1) = New Point(AnchoGrafico, Points(0).Y)

            If My.Forms.Settings.FillDiagrams.Checked = True Then
                e.Graphics.FillPolygon(Brushes.Blue, Points)
                e.Graphics.DrawPolygon(Pens.Black, Points)
            Else
                e.Graphics.DrawPolygon(PenReforzado, Points)
            End If

            '___ Gráfico "Borde Inferior"
            ReDim PointsG(0)
            ' Slot 0 is left empty until after the loop, because its Y comes from the last support
            ' shape.
            ii = 1
            For jj = 0 To UBound(ColAsVu)
                If ColAsVu(jj, 2) > 0 Then
                    ReDim Preserve PointsG(ii)
                    PointsG(ii) = New Point(ColAsVu(jj, 2) * LongitudMaximaReforzada * FactorAncho + AnchoGrafico, ((ColumnLength - ColAsVu(jj, 1)) * EscalaColumnas + 30))
                    ii += 1
                End If
            Next

            ReDim Preserve PointsG(ii + 1)
            ' The polygon starts at the first path point of the last support drawing and closes
            ' along the axis.
            PointsG(0) = New Point(AnchoGrafico, ApoyosEsquemaColGP(UBound(ApoyosEsquemaColGP)).PathPoints(0).Y)
            PointsG(ii) = New Point(AnchoGrafico, PointsG(ii - 1).Y)
            PointsG(ii + 1) = New Point(AnchoGrafico, PointsG(0).Y)

            If My.Forms.Settings.FillDiagrams.Checked = True Then
                e.Graphics.FillPolygon(BrochasReforzadas, PointsG)
                e.Graphics.DrawPolygon(Pens.Black, PointsG)
            Else
                e.Graphics.DrawPolygon(PenReforzado2Caras, PointsG)
            End If

            '_____Acero Requerido
            If My.Forms.Settings.FillDiagrams.Checked = True Then
                ' The part of the first polygon not covered by the second is filled red. This
                ' happens only in fill mode.
                Dim gp As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath()
                gp.AddPolygon(Points)
                Dim newRegion As Region = New Region(gp)

                Using exc As Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath()
                    exc.AddPolygon(PointsG)

                    ' exclude from the drawing Area
                    newRegion.Exclude(exc)

                End Using

                e.Graphics.FillRegion(Brushes.Red, newRegion)
                newRegion.Dispose()
                gp.Dispose()
            End If

            '___ Gráfico "Borde Superior"
            Dim Rct As New Rectangle

            VanosContador = 1
            ' Even geometry rows are spans and odd rows are the gaps between them. CotaReforzado
            ' adds one span and one gap per step to place the next box.
            For i = 0 To ColGeomDG.RowCount - 1 Step 2
                If i = 0 Then
                    Rct.Y = 30
                Else
                    Rct.Y = (CotaReforzado * EscalaColumnas) + 30
                End If

                Rct.X = AnchoGrafico
                Rct.Width = ReforzadoLen * LongitudMaximaReforzada
                Rct.Height = (ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)) * EscalaColumnas
                e.Graphics.DrawRectangle(Pens.Black, Rct)
                ' The last row has no following gap to add, so it is skipped here.
                If i <> ColGeomDG.RowCount - 1 Then CotaReforzado = ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0) + ColGeomDG.Rows(i + 1).Cells(1).Value / IDUnitsConv(0) + CotaReforzado

                ' A zero-length span has no height to show, so it is drawn as a line.
                If ColGeomDG.Rows(i).Cells(1).Value = 0 Then
                    e.Graphics.DrawLine(Pens.Black, Rct.X, Rct.Y, Rct.X + Rct.Width, Rct.Y)
                End If
                CotaReforzado1 += 1
            Next

            ' The vertical axis runs from the 30 px offset down the full scaled column length.
            e.Graphics.DrawLine(Pens.Black, AnchoGrafico, 30, AnchoGrafico, CSng(ColumnLength * EscalaColumnas + 30))

            '___ Dibuja texto

            ii = 0
            ' For each span, the row 1 value is right-aligned left of the axis and the row 2 value
            ' is placed right of the box, both centred on path points 0 and 2 of
            ' VanosEsquemaColGP(ii).
            For i = 0 To ColGeomDG.RowCount - 2 Step 2
                Dim text1Len As SizeF = e.Graphics.MeasureString(Math.Round(RefuerzoGrafico(1, i + 1) * IDUnitsConv(1) / IDUnitsConv(0), 2), Font1)
                ' The left text uses the wider of the number and its percentage, so both line up
                ' against the axis.
                If e.Graphics.MeasureString(Math.Round(RefuerzoGrafico(1, i + 1) / Wall_T(ii, 0), 2) & "%", Font1).Width > text1Len.Width Then
                    text1Len = e.Graphics.MeasureString(Math.Round(RefuerzoGrafico(1, i + 1) / Wall_T(ii, 0), 2) & "%", Font1)
                End If

                Dim text2Len As SizeF = e.Graphics.MeasureString(Math.Round(RefuerzoGrafico(2, i + 1) * IDUnitsConv(1) / IDUnitsConv(0), 2), Font1)

                e.Graphics.DrawString(Math.Round(RefuerzoGrafico(1, i + 1) * IDUnitsConv(1) / IDUnitsConv(0), 2), Font1, Brushes.Navy, AnchoGrafico - 2 - text1Len.Width, (VanosEsquemaColGP(ii).PathPoints(0).Y + VanosEsquemaColGP(ii).PathPoints(2).Y) / 2 - 7)
                e.Graphics.DrawString(Math.Round(RefuerzoGrafico(2, i + 1) * IDUnitsConv(1) / IDUnitsConv(0), 2), Font1, Brushes.Navy, AnchoGrafico + LongitudMaximaReforzada * ReforzadoLen + 2, (VanosEsquemaColGP(ii).PathPoints(0).Y + VanosEsquemaColGP(ii).PathPoints(2).Y) / 2 - 7)

                ' Percentages appear only when Av_Vertical row 1 has text and Wall_T assigns this
                ' span to the panel's position.
                If Av_Vertical(1, ColumnIndex) <> "" And PosVanosReforzados = Wall_T(ii, 1) Then
                    e.Graphics.DrawString(Math.Round(RefuerzoGrafico(1, i + 1) / Wall_T(ii, 0), 2) & "%", Font1, Brushes.Navy, AnchoGrafico - 2 - text1Len.Width, (VanosEsquemaColGP(ii).PathPoints(0).Y + VanosEsquemaColGP(ii).PathPoints(2).Y) / 2 + 7 + 1)
                    e.Graphics.DrawString(Math.Round(RefuerzoGrafico(2, i + 1) / Wall_T(ii, 0), 2) & "%", Font1, Brushes.Navy, AnchoGrafico + LongitudMaximaReforzada * ReforzadoLen + 2, (VanosEsquemaColGP(ii).PathPoints(0).Y + VanosEsquemaColGP(ii).PathPoints(2).Y) / 2 + 7 + 1)
                End If
                ii += 1
            Next

        Catch ex As Exception

        Finally
            ' These objects are created before the Try, so this block releases them on both normal
            ' and exception paths.
            Linea.Dispose()
            BrochasReforzadas.Dispose()
            FuenteTexto.Dispose()
            PenReforzado2Caras.Dispose()
            PenReforzado.Dispose()
        End Try

    End Sub

#End Region

End Class
