Imports System.Drawing.Drawing2D

''' <summary>
''' Manejadores de la pestaña de vigas: planta (BeamPlan y Model1), selección de la viga actual,
''' vanos, barras, estribos, análisis, diseño automático, deflexiones y notas.
''' </summary>
Partial Public Class FormularioPpal

#Region "Viga actual y planta"

    ''' <summary>Cambio de piso o de viga en la cinta: lista las vigas del piso y carga la actual.</summary>
    Public Sub CambioDeViga_Piso(sender As Object, e As EventArgs) Handles RibbonPisoViga.TextBoxTextChanged, RibbonVigaActual.TextBoxTextChanged
        Try
            ' Only a change of floor rebuilds the beam list, the beam set and the Eyeshot plan,
            ' and clears DrawDeflection, because all of these depend on the floor. A change of
            ' beam on the same floor goes straight to SelectBeam.
            If sender Is RibbonPisoViga Then
                FillVigasCB()
                SetBeams()
                DrawDeflection = False
                BeamPlan.Refresh()
                ES_BeamPlan(Model1)
            End If
            ' Both events end here. SelectBeam sets BeamIndex, and a negative value means no beam
            ' was matched, so the geometry columns and both reinforcement grids are emptied rather
            ' than left showing the previous beam.
            SelectBeam()
            If BeamIndex < 0 Then
                BeamGeomDG.Columns.Clear()
                RefuerzoColocadoDG.Rows.Clear()
                EstribosVigasDG.Rows.Clear()
            ElseIf Accesovb.ReviewMode = False Then
                BeamMainTab.Enabled = True
            End If
            BeamPlan.Refresh()
        Catch ex As Exception
            Consola.AppendText("Error al cambiar de viga: " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Dibuja los tramos del piso actual en el modelo (líneas y nombres).</summary>
    Public Sub ES_BeamPlan(Modelo As devDept.Eyeshot.Model)
        Try
            ' Entities are cleared first, so each call rebuilds the model from DisBeams and
            ' repeated calls never stack lines. With no DisBeams the model is left empty.
            Modelo.Entities.Clear()
            If DisBeams Is Nothing Then Exit Sub
            For i = 0 To UBound(DisBeams, 2)
                ' DisBeams is indexed (field, segment). Field 2 is the floor name and must equal
                ' the ribbon text exactly. A segment whose field 20 is not numeric has no
                ' coordinates and is skipped.
                If CStr(DisBeams(2, i)) <> RibbonPisoViga.TextBoxText Or Not IsNumeric(DisBeams(20, i)) Then Continue For
                ' Fields 20-21 and 23-24 are the X-Y of the two ends. For example, ends (0, 0) and
                ' (5, 0) give a 5-unit line on the plan.
                Dim Tramo As New devDept.Eyeshot.Entities.Line(CDbl(DisBeams(20, i)), CDbl(DisBeams(21, i)), CDbl(DisBeams(23, i)), CDbl(DisBeams(24, i)))
                ' Colour order: field 32 greater than zero gives dodger blue; otherwise field 33
                ' equal to 1 gives black; otherwise grey. JoinBeams2_Click resets field 32 to zero
                ' on every segment after a multi-floor creation.
                Modelo.Entities.Add(Tramo, If(Val(DisBeams(32, i)) > 0, Color.DodgerBlue, If(Val(DisBeams(33, i)) = 1, Color.Black, Color.Gray)))
                ' Names sit at the segment midpoint with height 0.15, so ends (0, 0) and (5, 0)
                ' put the name at (2.5, 0).
                If MostrarNombresVigasSinCrear Then Modelo.Entities.Add(New devDept.Eyeshot.Entities.Text((DisBeams(20, i) + DisBeams(23, i)) / 2, (DisBeams(21, i) + DisBeams(24, i)) / 2, 0, CStr(DisBeams(1, i)), 0.15), Color.Gray)
            Next
            ' Created beams in Av_Beams keep their name in field 1, their comma-separated segment
            ' names in field 2 and their floor in field 3. Each label goes 0.2 above the midpoint
            ' of the first listed segment, larger and dark red so it stands apart from the grey
            ' segment names.
            If MostrarNombresVigasCreadas And Av_Beams IsNot Nothing Then
                For n = 1 To UBound(Av_Beams, 2)
                    If CStr(Av_Beams(3, n)) <> RibbonPisoViga.TextBoxText Then Continue For
                    Dim Tramos() As String = Split(CStr(Av_Beams(2, n)), ",")
                    For i = 0 To UBound(DisBeams, 2)
                        If CStr(DisBeams(2, i)) = RibbonPisoViga.TextBoxText AndAlso CStr(DisBeams(1, i)) = Tramos(0) Then
                            Modelo.Entities.Add(New devDept.Eyeshot.Entities.Text((DisBeams(20, i) + DisBeams(23, i)) / 2, (DisBeams(21, i) + DisBeams(24, i)) / 2 + 0.2, 0, CStr(Av_Beams(1, n)), 0.2), Color.DarkRed)
                            ' Exit For stops at the first matching segment, so each beam gets a
                            ' single label.
                            Exit For
                        End If
                    Next
                Next
            End If
            ' ZoomFit runs after every entity is added so the view frames the whole floor;
            ' Invalidate then forces the repaint.
            Modelo.ZoomFit()
            Modelo.Invalidate()
        Catch ex As Exception
            Consola.AppendText("Error al dibujar la planta de vigas: " & ex.Message & vbNewLine)
        End Try
    End Sub

    Public Sub Extender_Zoom_PlantaVigas_Click(sender As Object, e As EventArgs) Handles RibbonZextBeam.Click, BeamContainer.SizeChanged
        ' The plan panel follows its container with a 7-pixel margin. The zoom-extents button uses
        ' the same handler, so pressing it undoes any growth made by
        ' RibbonAumentarEscalaViga_Click.
        BeamPlan.Width = BeamContainer.Width - 7
        BeamPlan.Height = BeamContainer.Height - 7
        BeamPlan.Refresh()
        ES_BeamPlan(Model1)
    End Sub

    Private Sub RibbonAumentarEscalaViga_Click(sender As Object, e As EventArgs) Handles RibbonAumentarEscalaViga.Click
        ' Each click enlarges the panel by 10 %: 500 × 300 px becomes 550 × 330 px. The Eyeshot
        ' model is not rebuilt here; only the panel is repainted.
        BeamPlan.Width = BeamPlan.Width * 1.1
        BeamPlan.Height = BeamPlan.Height * 1.1
        BeamPlan.Refresh()
    End Sub

    Private Sub BeamPlan_Paint(sender As Object, e As PaintEventArgs) Handles BeamPlan.Paint
        ' Nothing is painted while DrawBeams is False.
        If DrawBeams Then DibujarPlantaVigas(BeamPlan, e.Graphics)
    End Sub

    Private Sub BeamPlan_MouseClick(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseClick
        ' WinForms raises MouseClick before MouseUp. So while a box is active (Selecting True),
        ' the release is not also taken as a pick, and BeamPlan_MouseUp handles the box instead.
        ' The join button is enabled only when BeamSelectionOrder is positive after the pick.
        If e.Button <> MouseButtons.Left Or I_DIAG.Selecting Or DisBeams Is Nothing Then Exit Sub
        ClicPlantaVigas(e.Location)
        JoinBeams2.Enabled = BeamSelectionOrder > 0
        BeamPlan.Refresh()
    End Sub

    Private Sub BeamPlan_MouseDown(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' Indices 3 and 4 of SelectionXY hold the box anchor from the press, while
        ' BeamPlan_MouseMove keeps the moving corner in 1 and 2. Selecting is reset so a new press
        ' never continues an old box.
        I_DIAG.SelectionXY(3) = e.X
        I_DIAG.SelectionXY(4) = e.Y
        I_DIAG.Selecting = False
        ' In pick mode the timer is never started, so Selecting stays False and only MouseClick
        ' acts.
        If SeleccionCajaVigas Then SelectionTimer.Start()
    End Sub

    Private Sub BeamPlan_MouseMove(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseMove
        I_DIAG.SelectionXY(1) = e.X
        I_DIAG.SelectionXY(2) = e.Y
        ' The rubber band is repainted only while a box is active, so plain mouse movement causes
        ' no redraw.
        If I_DIAG.Selecting Then BeamPlan.Refresh()
    End Sub

    Private Sub BeamPlan_MouseUp(sender As Object, e As MouseEventArgs) Handles BeamPlan.MouseUp
        ' The timer stops first, so a release that comes before the tick can no longer start a box
        ' afterwards.
        SelectionTimer.Stop()
        If e.Button <> MouseButtons.Left Or Not I_DIAG.Selecting Then Exit Sub
        I_DIAG.Selecting = False
        ' The box is applied only when a selection exists and there are segments to test.
        If I_DIAG.Selection IsNot Nothing And DisBeams IsNot Nothing Then CajaPlantaVigas(I_DIAG.Selection)
        JoinBeams2.Enabled = BeamSelectionOrder > 0
        BeamPlan.Refresh()
    End Sub

    ''' <summary>Un botón sostenido más que el intervalo del temporizador empieza una selección por caja.</summary>
    Private Sub SelectionTimer_Tick(sender As Object, e As EventArgs) Handles SelectionTimer.Tick
        SelectionTimer.Stop()
        ' Control.MouseButtons reads the live button state, so if the button is already up when
        ' the tick arrives, no box starts.
        If Control.MouseButtons = MouseButtons.Left Then I_DIAG.Selecting = True
    End Sub

    Private Sub SeleccionPlantaVigas_Click(sender As Object, e As EventArgs) Handles BeamCajaSeleccion.Click, CajaDeSeleccionToolStripMenuItem.Click, BeamPickSeleccion.Click, SeleccionarConClicToolStripMenuItem.Click
        ' The two box controls turn box mode on and the two pick controls turn it off. Both menu
        ' checks are set from the same flag, so they never disagree.
        SeleccionCajaVigas = sender Is BeamCajaSeleccion Or sender Is CajaDeSeleccionToolStripMenuItem
        CajaDeSeleccionToolStripMenuItem.Checked = SeleccionCajaVigas
        SeleccionarConClicToolStripMenuItem.Checked = Not SeleccionCajaVigas
    End Sub

    Private Sub MostrarNombresDeVigas_Click(sender As Object, e As EventArgs) Handles MostrarNombresDeVigasCreadasToolStripMenuItem.Click, MostrarNombresDeVigasSinCrearToolStripMenuItem.Click
        If sender Is MostrarNombresDeVigasCreadasToolStripMenuItem Then
            ' Each item toggles only its own flag. Both check marks are then refreshed from the
            ' flags, and the model is redrawn because ES_BeamPlan reads them.
            MostrarNombresVigasCreadas = Not MostrarNombresVigasCreadas
        Else
            MostrarNombresVigasSinCrear = Not MostrarNombresVigasSinCrear
        End If
        MostrarNombresDeVigasCreadasToolStripMenuItem.Checked = MostrarNombresVigasCreadas
        MostrarNombresDeVigasSinCrearToolStripMenuItem.Checked = MostrarNombresVigasSinCrear
        ES_BeamPlan(Model1)
        BeamPlan.Refresh()
    End Sub

    ''' <summary>Crea una viga con los tramos seleccionados (en cada piso del rango si está activo).</summary>
    Private Sub JoinBeams2_Click(sender As Object, e As EventArgs) Handles JoinBeams2.Click, UnirVigasToolStripMenuItem.Click
        ' DrawDeflection is cleared because the curves shown belong to the beam that was current
        ' before creation.
        DrawDeflection = False
        If MultiSelectionBeams.SeleccionPisoMultiple Then
            ' The two-element parameter array is replaced before and after the loop, so values
            ' never carry from one batch to the next. DropDownItems(i) must be the floor whose
            ' flag sits at SeleccionPisoMultiple_Vals(i).
            MultiSelectionBeams.ParametrosCreacionVigasMultiples = New Object(1) {}
            For i = 0 To UBound(MultiSelectionBeams.SeleccionPisoMultiple_Vals)
                If MultiSelectionBeams.SeleccionPisoMultiple_Vals(i) = 1 Then
                    CrearViga(RibbonPisoViga.DropDownItems(i).Text)
                    ' If element 0 of the parameters is still Nothing after a CrearViga call, the
                    ' remaining floors of the range are not processed.
                    If MultiSelectionBeams.ParametrosCreacionVigasMultiples(0) = Nothing Then Exit For
                End If
            Next
            ' Field 32 is cleared on every segment of every floor, which removes the blue colour
            ' in ES_BeamPlan for all of them.
            For i = 0 To UBound(DisBeams, 2)
                DisBeams(32, i) = 0
            Next
            MultiSelectionBeams.ParametrosCreacionVigasMultiples = New Object(1) {}
        Else
            CrearViga(RibbonPisoViga.TextBoxText)
        End If
        ' Both paths finish by rebuilding the beam set and redrawing the panel and the model.
        SetBeams()
        BeamPlan.Refresh()
        ES_BeamPlan(Model1)
    End Sub

    Private Sub InvertirExtremosToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles InvertirExtremosToolStripMenuItem2.Click, InvertirExtremosToolStripMenuItem.Click
        InvertirVigas()
        BeamPlan.Refresh()
    End Sub

    Private Sub RangoDeTrabajo_Click(sender As Object, e As EventArgs) Handles RangoDeTrabajoToolStripMenuItem.Click, RibbonEspacioDeTrabajoVigas.Click, SeleccionMultipleDeVigasToolStripMenuItem.Click
        MultiSelectionBeams.ShowDialog()
        BeamPlan.Refresh()
    End Sub

    ''' <summary>Copia el refuerzo y los estribos de la viga actual a las vigas del mismo nombre y vanos en los pisos del rango.</summary>
    Private Sub RibbonCopiarAlRango_Click(sender As Object, e As EventArgs) Handles RibbonCopiarAlRango.Click
        ' WriteBeamGeom runs first so that fields 12 and 13 of the current beam hold what the
        ' grids show before they are copied.
        If BeamIndex < 0 Or Not MultiSelectionBeams.SeleccionPisoMultiple Then Exit Sub
        WriteBeamGeom()
        Cambios_Beam()
        Dim Copias As Integer
        For i = 0 To UBound(MultiSelectionBeams.SeleccionPisoMultiple_Vals)
            If MultiSelectionBeams.SeleccionPisoMultiple_Vals(i) <> 1 Then Continue For
            Dim Piso As String = RibbonPisoViga.DropDownItems(i).Text
            For n = 0 To UBound(Av_Beams, 2)
                ' A target must differ from the current beam, lie on a checked floor, have the
                ' same name (field 1) and have the same count of comma-separated items in field 6.
                ' "a,b,c" and "x,y,z" both give UBound 2 and match; "a,b" does not. Only fields 12
                ' and 13 are assigned.
                If n <> BeamIndex AndAlso Av_Beams(3, n) = Piso AndAlso Av_Beams(1, n) = Av_Beams(1, BeamIndex) AndAlso UBound(Split(CStr(Av_Beams(6, n)), ",")) = UBound(Split(CStr(Av_Beams(6, BeamIndex)), ",")) Then
                    Av_Beams(12, n) = Av_Beams(12, BeamIndex)
                    Av_Beams(13, n) = Av_Beams(13, BeamIndex)
                    Copias += 1
                End If
            Next
        Next
        ' The count covers every matching beam over all checked floors, which may include the
        ' current floor.
        Consola.AppendText("Refuerzo copiado a " & Copias & " vigas del rango" & vbNewLine)
    End Sub

    Private Sub RibbonAddOnTop_Click(sender As Object, e As EventArgs) Handles RibbonAddOnTop.Click
        AddTop.ShowDialog()
    End Sub

    Private Sub EditarEjes_Click(sender As Object, e As EventArgs) Handles EditarEjesToolStripMenuItem2.Click
        Ejes.ShowDialog()
    End Sub

    ''' <summary>Edita las coordenadas de los tramos del piso actual (o de todos) en FixBeamMissingNodes.</summary>
    Private Sub EditarCoordenadasVigas_Click(sender As Object, e As EventArgs) Handles EditarCoordenadasDeEstePisoToolStripMenuItem.Click, EditarTodasLasCoordenadasToolStripMenuItem.Click, EditarTodasCoordenadasVigas.Click
        If DisBeams Is Nothing Then Exit Sub
        ' Indices keeps the DisBeams position of each listed segment, so grid row k maps back to
        ' segment Indices(k) after the dialog closes.
        Dim Indices As New List(Of Integer)
        For i = 0 To UBound(DisBeams, 2)
            ' Only the "this floor" item filters by floor; the other two senders list every floor.
            ' Segments without a numeric field 20 are never listed.
            If sender Is EditarCoordenadasDeEstePisoToolStripMenuItem AndAlso CStr(DisBeams(2, i)) <> RibbonPisoViga.TextBoxText Then Continue For
            If IsNumeric(DisBeams(20, i)) Then Indices.Add(i)
        Next
        If Indices.Count = 0 Then Exit Sub
        FixBeamMissingNodes.Points.RowCount = Indices.Count
        For k = 0 To Indices.Count - 1
            ' Grid columns: 0 is the segment name, 1 the floor, and 2 to 7 hold fields 20 to 25.
            FixBeamMissingNodes.Points.Rows(k).Cells(0).Value = DisBeams(1, Indices(k))
            FixBeamMissingNodes.Points.Rows(k).Cells(1).Value = DisBeams(2, Indices(k))
            For q = 0 To 5
                ' Como texto: bajo Mono una celda numérica vaciada no queda vacía (se pierde la edición y Aceptar no la revisa).
                FixBeamMissingNodes.Points.Rows(k).Cells(2 + q).Value = CStr(DisBeams(20 + q, Indices(k)))
            Next
        Next
        ' Any result other than OK leaves DisBeams untouched. On OK, all six cells of every row go
        ' through CDbl, so each must hold a number.
        If FixBeamMissingNodes.ShowDialog() <> DialogResult.OK Then Exit Sub
        For k = 0 To Indices.Count - 1
            For q = 0 To 5
                DisBeams(20 + q, Indices(k)) = CDbl(FixBeamMissingNodes.Points.Rows(k).Cells(2 + q).Value)
            Next
        Next
        ' SetBeams runs before the redraws so that the plan and the model use the edited
        ' coordinates.
        SetBeams()
        BeamPlan.Refresh()
        ES_BeamPlan(Model1)
    End Sub

    Private Sub VerEnVistaTradicional_Click(sender As Object, e As EventArgs) Handles VerEnVistaTradicionalToolStripMenuItem.Click
        PanelInfVigas.Panel2Collapsed = True
        PlantaVigas.Show()
    End Sub

    ''' <summary>Pone un eje en el centro de cada apoyo de la viga actual (filas 3 y 4 de BeamGeomDG) donde no haya uno.</summary>
    Private Sub AdicionarEjesCentrados_Click(sender As Object, e As EventArgs) Handles AdicionarEjesCentradosToolStripMenuItem.Click
        If BeamIndex < 0 Then Exit Sub
        Cambios_Beam()
        ' X is the running abscissa in internal units. Each column's row-0 length is divided by
        ' IDUnitsConv(0) and added after the column is handled, so X is always the left edge of
        ' the current column.
        Dim X As Double = 0
        For c = 0 To BeamGeomDG.ColumnCount - 1
            Dim L As Double = BeamGeomDG.Rows(0).Cells(c).Value / IDUnitsConv(0)
            ' Even columns are supports, and only those without a name in row 3 get one. With
            ' support 0.4, span 5 and support 0.4 (IDUnitsConv(0) = 1), column 0 gets axis "1" at
            ' 0.2 and column 2 gets axis "2" at 5.4 + 0.2 = 5.6.
            If c Mod 2 = 0 And CStr(BeamGeomDG.Rows(3).Cells(c).Value) = "" Then
                BeamGeomDG.Rows(3).Cells(c).Value = CStr(c \ 2 + 1)
                BeamGeomDG.Rows(4).Cells(c).Value = Math.Round((X + L / 2) * IDUnitsConv(0), 3)
            End If
            X += L
        Next
        ' The axes are first set only in the grid; WriteBeamGeom then stores them and
        ' RefreshAllBeam recomputes.
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub EditarPisoDeViga_Click(sender As Object, e As EventArgs) Handles EditarPisoDeVigaSeleccionadaToolStripMenuItem.Click
        EditarPisoViga.ShowDialog()
    End Sub

    Private Sub NotaViga_Click(sender As Object, e As EventArgs) Handles NotaViga.Click
        If BeamIndex < 0 Then MsgBox("Seleccione una viga", MsgBoxStyle.Exclamation) : Exit Sub
        NOTAS.ShowDialog()
    End Sub

    Private Sub EliminarNotaViga_Click(sender As Object, e As EventArgs) Handles EliminarNotaViga.Click
        If BeamIndex < 0 Then Exit Sub
        ' Field 0 is a colon-separated record whose fourth item is the note. A record with fewer
        ' than four items is left alone. "a:b:c:texto:e" becomes "a:b:c::e", keeping the item
        ' count.
        Dim Campos() As String = Split(CStr(Av_Beams(0, BeamIndex)), ":")
        If UBound(Campos) < 3 Then Exit Sub
        Cambios_Beam()
        Campos(3) = ""
        Av_Beams(0, BeamIndex) = String.Join(":", Campos)
    End Sub

#End Region

#Region "Esquema y panel de diseño"

    ''' <summary>Trayectorias de los vanos con la misma escala y margen (70 px) del panel de diseño.</summary>
    Public Sub ConstruirVanosEsquemaVigas()
        GetBeamLenght()
        ' A beam with no length leaves the paths as they were and avoids a division by zero.
        If BeamLenght <= 0 Then Exit Sub
        ' EscalaVigas comes from DisenoVigaPanel, not from the schematic, so both panels share the
        ' 70 px origin and the horizontal scale. A 1000 px panel and a 10 m beam give 90 px/m.
        EscalaVigas = DisenoVigaPanel.Width / BeamLenght * 0.9
        ' Columns alternate support, span, support, so n columns hold (n - 1) / 2 spans. Five
        ' columns give ReDim (4 \ 2 - 1) = 1, that is, two paths.
        ReDim VanosEsquemaVigasGP((BeamGeomDG.ColumnCount - 1) \ 2 - 1)
        Dim X As Double = 0
        ' Each step adds the support at column c, then builds the span at c + 1. At 90 px/m, a
        ' span that follows a 0.4 m support begins at 70 + 36 = 106 px.
        For c = 0 To BeamGeomDG.ColumnCount - 2 Step 2
            X += BeamGeomDG.Rows(0).Cells(c).Value / IDUnitsConv(0)
            Dim L As Double = BeamGeomDG.Rows(0).Cells(c + 1).Value / IDUnitsConv(0)
            VanosEsquemaVigasGP(c \ 2) = New GraphicsPath
            VanosEsquemaVigasGP(c \ 2).AddRectangle(New RectangleF(CSng(70 + X * EscalaVigas), 5, CSng(L * EscalaVigas), EsquemaVigaPanel.Height - 25))
            X += L
        Next
    End Sub

    ''' <summary>Esquema de la viga actual: vanos con luz, sección y f'c, apoyos y vano actual resaltado.</summary>
    Private Sub EsquemaVigaPanel_Paint(sender As Object, e As PaintEventArgs) Handles EsquemaVigaPanel.Paint
        ' Drawing needs at least three columns (support, span, support) and is skipped during the
        ' lateral panel animation.
        If BeamIndex < 0 Or BeamGeomDG.ColumnCount < 3 Or LateralPanelAnimation Then Exit Sub
        Try
            ' The paths are rebuilt on every paint so they follow the current panel size and
            ' geometry.
            ConstruirVanosEsquemaVigas()
            Dim f As New Font("Microsoft Sans Serif", 7)
            Dim X As Double = 0
            For c = 0 To BeamGeomDG.ColumnCount - 1
                Dim L As Double = BeamGeomDG.Rows(0).Cells(c).Value / IDUnitsConv(0)
                If c Mod 2 = 0 Then
                    ' Supports are filled at full height and never thinner than 2 px, so
                    ' zero-width supports such as those made by DividirVano_Click stay visible.
                    e.Graphics.FillRectangle(Brushes.Gray, CSng(70 + X * EscalaVigas), 0, CSng(Math.Max(L * EscalaVigas, 2)), EsquemaVigaPanel.Height)
                Else
                    Dim Vano As GraphicsPath = VanosEsquemaVigasGP(c \ 2)
                    ' The span whose column holds the current cell of BeamGeomDG is filled before
                    ' its outline is drawn.
                    If BeamGeomDG.CurrentCell IsNot Nothing AndAlso BeamGeomDG.CurrentCell.ColumnIndex = c Then e.Graphics.FillPath(Brushes.LightSkyBlue, Vano)
                    e.Graphics.DrawPath(Pens.Black, Vano)
                    ' Label contents: the length rounded to two decimals with its unit, then base
                    ' x height from rows 1 and 2, and f'c from row 5 only when that setting is
                    ' checked.
                    Dim Texto As String = Math.Round(BeamGeomDG.Rows(0).Cells(c).Value, 2) & " " & IDUnits(0) & "  " & BeamGeomDG.Rows(1).Cells(c).Value & "x" & BeamGeomDG.Rows(2).Cells(c).Value
                    If Settings.FcEsquemaVigasCB.Checked Then Texto &= "  f'c " & BeamGeomDG.Rows(5).Cells(c).Value
                    ' PathPoints(0) is the rectangle's top-left corner, so the text starts 3 px
                    ' inside the span, near the bottom edge.
                    e.Graphics.DrawString(Texto, f, Brushes.Navy, Vano.PathPoints(0).X + 3, EsquemaVigaPanel.Height - 18)
                End If
                X += L
            Next
        Catch ex As Exception
            Consola.AppendText("Error al dibujar el esquema de la viga: " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Un clic en el panel de diseño elige el apoyo o vano, la barra y la zona de estribos bajo el cursor.</summary>
    Private Sub DisenoVigaPanel_MouseDown(sender As Object, e As MouseEventArgs) Handles DisenoVigaPanel.MouseDown
        If BeamIndex < 0 Then Exit Sub
        MouseXVigas = e.X
        MouseYVigas = e.Y
        ' The 8 px pen widens each bar outline by 4 px on either side, so a bar is hit when the
        ' click lands within about 4 px of its drawn line.
        Dim Borde As New Pen(Color.Black, 8)
        If BarrasVigas IsNot Nothing Then
            ' BarrasVigas starts at 1, so element i matches grid row i - 1. Math.Min keeps the
            ' index inside both the array and the grid, and the first hit wins.
            For i = 1 To Math.Min(UBound(BarrasVigas), RefuerzoColocadoDG.RowCount)
                If BarrasVigas(i) IsNot Nothing AndAlso BarrasVigas(i).IsOutlineVisible(e.Location, Borde) Then RefuerzoColocadoDG.CurrentCell = RefuerzoColocadoDG.Rows(i - 1).Cells(0) : Exit For
            Next
        End If
        If EstribosVigasBloque IsNot Nothing Then
            ' Stirrup zones are hit by their interior (IsVisible), not their outline, so one click
            ' can select a bar and a stirrup zone at once.
            For i = 1 To Math.Min(UBound(EstribosVigasBloque), EstribosVigasDG.RowCount)
                If EstribosVigasBloque(i) IsNot Nothing AndAlso EstribosVigasBloque(i).IsVisible(e.Location) Then EstribosVigasDG.CurrentCell = EstribosVigasDG.Rows(i - 1).Cells(0) : Exit For
            Next
        End If
        DisenoVigaPanel.Refresh()
        EsquemaVigaPanel.Refresh()
    End Sub

    ''' <summary>Doble clic: edita longitud (y en los vanos base, altura y f'c) del apoyo o vano actual.</summary>
    Private Sub DisenoVigaPanel_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DisenoVigaPanel.MouseDoubleClick, EsquemaVigaPanel.MouseDoubleClick
        If BeamIndex < 0 Or BeamGeomDG.CurrentCell Is Nothing Then Exit Sub
        ' Even columns are supports and odd ones are spans. Base, height and f'c are offered only
        ' for a span; for a support only the length is loaded.
        Dim c As Integer = BeamGeomDG.CurrentCell.ColumnIndex
        With BeamGeometryForm
            .CurrentSpan = c
            .Base.Enabled = c Mod 2 = 1
            .Altura.Enabled = .Base.Enabled
            .fc.Enabled = .Base.Enabled
            .Longitud.Value = BeamGeomDG.Rows(0).Cells(c).Value
            If .Base.Enabled Then
                .Base.Value = BeamGeomDG.Rows(1).Cells(c).Value
                .Altura.Value = BeamGeomDG.Rows(2).Cells(c).Value
                .fc.Value = BeamGeomDG.Rows(5).Cells(c).Value
            End If
            Cambios_Beam()
            .ShowDialog()
        End With
        ' The geometry is written back and recomputed whatever result the dialog returns.
        WriteBeamGeom()
        RefreshAllBeam()
        EsquemaVigaPanel.Refresh()
    End Sub

#End Region

#Region "Diagramas de cortante, torsión y deflexión"

    ''' <summary>
    ''' Demanda (rojo, |fila| de BeamDesignENV) y resistencia (verde, Capacidad(i, 1..2) desde la fila
    ''' 1) a lo largo de la viga, con la escala horizontal del panel de diseño (70 px + 90 % del ancho).
    ''' </summary>
    Private Sub DibujarDiagramaViga(g As Graphics, Panel As Control, Capacidad(,) As Double, ColumnaDemanda As Integer, IndiceUnidad As Integer)
        If BeamIndex < 0 Or BeamLenght <= 0 Or BeamDesignENV Is Nothing Or Capacidad Is Nothing Or LateralPanelAnimation Then Exit Sub
        Dim Esc As Double = Panel.Width / BeamLenght * 0.9
        ' Maximo starts at 0.001, so the vertical scale never divides by zero when every value is
        ' zero.
        Dim Maximo As Double = 0.001
        For i = 0 To UBound(BeamDesignENV, 1)
            Maximo = Math.Max(Maximo, Math.Abs(BeamDesignENV(i, ColumnaDemanda)))
        Next
        ' Capacity rows start at 1. A row whose abscissa (column 1) is zero is treated as empty
        ' and skipped both here and when plotting.
        For i = 1 To UBound(Capacidad, 1)
            If Capacidad(i, 1) <> 0 Then Maximo = Math.Max(Maximo, Capacidad(i, 2))
        Next
        ' Maximo is mapped onto the panel height less 20 px, with the baseline 10 px above the
        ' bottom. For a 120 px panel and Maximo 50, EscY is 2 px per unit, so a value of 25 sits
        ' at y = 110 - 50 = 60.
        Dim EscY As Double = (Panel.Height - 20) / Maximo
        Dim Y0 As Single = Panel.Height - 10
        g.DrawLine(Pens.Black, 70, Y0, CSng(70 + BeamLenght * Esc), Y0)
        Dim Demanda As New List(Of PointF)
        For i = 0 To UBound(BeamDesignENV, 1)
            ' Column 0 of BeamDesignENV is the abscissa. Demand is drawn as an absolute value, so
            ' negative and positive results plot on the same side.
            Demanda.Add(New PointF(CSng(70 + BeamDesignENV(i, 0) * Esc), CSng(Y0 - Math.Abs(BeamDesignENV(i, ColumnaDemanda)) * EscY)))
        Next
        If Demanda.Count > 1 Then g.DrawLines(New Pen(Color.Red, 2), Demanda.ToArray())
        Dim Resistencia As New List(Of PointF)
        For i = 1 To UBound(Capacidad, 1)
            If Capacidad(i, 1) <> 0 Then Resistencia.Add(New PointF(CSng(70 + Capacidad(i, 1) * Esc), CSng(Y0 - Capacidad(i, 2) * EscY)))
        Next
        If Resistencia.Count > 1 Then g.DrawLines(New Pen(Color.Green, 2), Resistencia.ToArray())
        ' The peak label is converted with IDUnitsConv(IndiceUnidad) and shown with the matching
        ' unit from IDUnits.
        g.DrawString(Math.Round(Maximo * IDUnitsConv(IndiceUnidad), 2) & " " & IDUnits(IndiceUnidad), New Font("Microsoft Sans Serif", 7), Brushes.Black, 2, 2)
    End Sub

    Private Sub CortantesVigaPanel_Paint(sender As Object, e As PaintEventArgs) Handles CortantesVigaPanel.Paint
        ' Shear reads envelope column 3 and unit slot 3; torsion, below, uses column 4 and slot 4.
        DibujarDiagramaViga(e.Graphics, CortantesVigaPanel, BeamVu, 3, 3)
    End Sub

    Private Sub TorsionesVigaPanel_Paint(sender As Object, e As PaintEventArgs) Handles TorsionesVigaPanel.Paint
        DibujarDiagramaViga(e.Graphics, TorsionesVigaPanel, BeamTu, 4, 4)
    End Sub

    ''' <summary>
    ''' Deflexiones (mm) de GetDeflections por carga muerta (azul), viva (verde) y muerta más viva
    ''' (rojo); con RibbonLimitesDeflexiones activo, los límites L/240 y L/480 de cada vano
    ''' (NSR-10 tabla C.9.5(b)).
    ''' </summary>
    Private Sub DeflexionesVigaPanel_Paint(sender As Object, e As PaintEventArgs) Handles DeflexionesVigaPanel.Paint
        ' DrawDeflection is cleared on a floor change and on beam creation, so old curves stay
        ' hidden until the flag is set again.
        If Not DrawDeflection Or BeamIndex < 0 Or BeamLenght <= 0 Or BeamCoordinates Is Nothing Then Exit Sub
        Dim Esc As Double = DeflexionesVigaPanel.Width / BeamLenght * 0.9
        Dim Maximo As Double = Math.Max(MaxBeamDeflexion, 0.001)
        GetBeamSpans()
        ' When limits are shown, the scale also covers the largest L/240 in millimetres; a 6 m
        ' span gives 6 × 1000 / 240 = 25 mm.
        If RibbonLimitesDeflexiones.Checked Then Maximo = Math.Max(Maximo, Enumerable.Range(0, UBound(BeamSpans, 1) + 1).Max(Function(k) BeamSpans(k, 2) * 1000 / 240))
        Dim EscY As Double = (DeflexionesVigaPanel.Height - 20) / Maximo
        ' The baseline is at y = 10, and positive deflection plots downward from it.
        e.Graphics.DrawLine(Pens.Black, 70, 10, CSng(70 + BeamLenght * Esc), 10)
        For Each Curva In {New KeyValuePair(Of Double(), Color)(Def_DL_Beam, Color.Blue), New KeyValuePair(Of Double(), Color)(Def_LL_Beam, Color.Green), New KeyValuePair(Of Double(), Color)(Def_DL_LL_Beam, Color.Red)}
            Dim Puntos As New List(Of PointF)
            ' The curves and BeamCoordinates start at index 1. After the first point, entries with
            ' a zero abscissa are skipped, so unused trailing entries do not draw a line back to
            ' the origin.
            For i = 1 To Math.Min(UBound(Curva.Key), UBound(BeamCoordinates))
                If BeamCoordinates(i) <> 0 Or i = 1 Then Puntos.Add(New PointF(CSng(70 + BeamCoordinates(i) * Esc), CSng(10 + Curva.Key(i) * EscY)))
            Next
            If Puntos.Count > 1 Then e.Graphics.DrawLines(New Pen(Curva.Value, 2), Puntos.ToArray())
        Next
        If RibbonLimitesDeflexiones.Checked Then
            Dim Discontinua As New Pen(Color.DarkOrange, 1) With {.DashStyle = DashStyle.Dash}
            ' Each span gets two dashed lines over its own length; a 6 m span shows L/240 = 25 mm
            ' and L/480 = 12.5 mm.
            For k = 0 To UBound(BeamSpans, 1)
                For Each Limite In {240, 480}
                    Dim y As Single = CSng(10 + BeamSpans(k, 2) * 1000 / Limite * EscY)
                    e.Graphics.DrawLine(Discontinua, CSng(70 + BeamSpans(k, 1) * Esc), y, CSng(70 + (BeamSpans(k, 1) + BeamSpans(k, 2)) * Esc), y)
                Next
            Next
        End If
        ' The label shows MaxBeamDeflexion rather than the scale maximum, so with limits on it can
        ' be smaller than the largest line drawn.
        e.Graphics.DrawString(Math.Round(MaxBeamDeflexion, 2) & " mm", New Font("Microsoft Sans Serif", 7), Brushes.Black, 2, 12)
    End Sub

    ''' <summary>Doble clic en el diagrama de momentos: momento-curvatura, cortante y torsión en esa abscisa del vano.</summary>
    Private Sub MomentosVigaPanel_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles MomentosVigaPanel.MouseDoubleClick
        If BeamIndex < 0 Or BeamLenght <= 0 Then Exit Sub
        ' The click is turned back into metres with the same 70 px origin and 90 % scale used for
        ' drawing. A 1000 px panel and a 10 m beam give 90 px/m, so x = 340 means 3 m.
        Dim X As Double = (e.X - 70) / (MomentosVigaPanel.Width / BeamLenght * 0.9)
        GetBeamSpans()
        For k = 0 To UBound(BeamSpans, 1)
            ' The first span containing X wins. Clicks over supports or outside the beam do
            ' nothing.
            If X >= BeamSpans(k, 1) And X <= BeamSpans(k, 1) + BeamSpans(k, 2) Then
                ' Selecting the span column tells the dialog which span is meant; XrelativoVigas
                ' is measured from that span's start.
                BeamGeomDG.CurrentCell = BeamGeomDG.Rows(0).Cells(2 * k + 1)
                MPhiBeams.XrelativoVigas = X - BeamSpans(k, 1)
                MPhiBeams.ShowDialog()
                Exit Sub
            End If
        Next
    End Sub

#End Region

#Region "Vanos"

    Private Sub AdicionarVano_Click(sender As Object, e As EventArgs) Handles AdicionarVanoALaDerechaToolStripMenuItem.Click, AdicionarVanoALaIzquierdaToolStripMenuItem.Click
        If BeamIndex < 0 Or BeamGeomDG.CurrentCell Is Nothing Then Exit Sub
        ' Both items forward to the shared span routine with a command string that picks the side.
        AddRemoveSpanRight_Click(If(sender Is AdicionarVanoALaDerechaToolStripMenuItem, "AddSpanRight", "AddSpanLeft"))
    End Sub

    Private Sub EliminarApoyo_Click(sender As Object, e As EventArgs) Handles EliminarApoyoToolStripMenuItem.Click
        If BeamIndex < 0 Or BeamGeomDG.CurrentCell Is Nothing Then Exit Sub
        AddRemoveSpanRight_Click("RemoveSpan")
    End Sub

    ''' <summary>Divide el vano actual en dos mitades separadas por un apoyo de ancho nulo.</summary>
    Private Sub DividirVano_Click(sender As Object, e As EventArgs) Handles DividirVanoToolStripMenuItem.Click
        If BeamIndex < 0 Or BeamGeomDG.CurrentCell Is Nothing Then Exit Sub
        ' Column c must be a span (odd). The span length and the width of its right support are
        ' kept before the grid changes.
        Dim c As Integer = BeamGeomDG.CurrentCell.ColumnIndex
        If c Mod 2 = 0 Then MsgBox("Seleccione un vano", MsgBoxStyle.Exclamation) : Exit Sub
        Dim L As Double = BeamGeomDG.Rows(0).Cells(c).Value
        Dim AnchoApoyo As Object = BeamGeomDG.Rows(0).Cells(c + 1).Value
        ' The right support becomes current so AddSpanRight adds columns after it. If the grid
        ' does not reach at least c + 4 columns, nothing more is changed.
        BeamGeomDG.CurrentCell = BeamGeomDG.Rows(0).Cells(c + 1)
        AddRemoveSpanRight_Click("AddSpanRight")
        If BeamGeomDG.ColumnCount < c + 4 Then Exit Sub
        ' Resulting row 0: a 6 m span at column 1 with a 0.4 support at column 2 becomes 3, 0, 3
        ' and 0.4 in columns 1 to 4.
        BeamGeomDG.Rows(0).Cells(c).Value = L / 2
        BeamGeomDG.Rows(0).Cells(c + 1).Value = 0
        BeamGeomDG.Rows(0).Cells(c + 2).Value = L / 2
        BeamGeomDG.Rows(0).Cells(c + 3).Value = AnchoApoyo
        ' El apoyo original (y su eje) pasa a la columna c + 3; el nuevo vano copia la sección del dividido.
        For r = 1 To BeamGeomDG.RowCount - 1
            BeamGeomDG.Rows(r).Cells(c + 3).Value = BeamGeomDG.Rows(r).Cells(c + 1).Value
            BeamGeomDG.Rows(r).Cells(c + 1).Value = Nothing
            ' Rows 3 and 4 of the new span are cleared, while its other rows copy the divided
            ' span.
            BeamGeomDG.Rows(r).Cells(c + 2).Value = If(r = 3 Or r = 4, Nothing, BeamGeomDG.Rows(r).Cells(c).Value)
        Next
        ' Cada mitad lleva su mitad del diagrama: las estaciones 0-5 y 5-10 del vano dividido, repartidas en 11.
        Dim k0 As Integer = 11 * (c - 1) / 2
        ' Both the force grid and its envelope are resampled, leaving row 0 of each untouched. For
        ' c = 3, k0 is 11 × 2 / 2 = 11, the start of the second span's stations.
        For Each DG As DataGridView In {SolicitacionesVigasDG, SolicitacionesVigasDG_ENV}
            For r = 1 To DG.RowCount - 1
                Dim v(10) As Double
                For j = 0 To 10
                    v(j) = Val(DG.Rows(r).Cells(k0 + j).Value)
                Next
                ' For j from 0 to 10 the sample point is s = j / 2 (0 to 5); for j from 11 to 21
                ' it is 5 + (j - 11) / 2 (5 to 10). Values are interpolated linearly between
                ' v(Floor(s)) and v(Ceiling(s)): j = 3 gives s = 1.5, the mean of v(1) and v(2),
                ' and j = 11 gives v(5).
                For j = 0 To 21
                    Dim s As Double = 5 * (j \ 11) + (j Mod 11) / 2
                    DG.Rows(r).Cells(k0 + j).Value = v(Math.Floor(s)) + (s - Math.Floor(s)) * (v(Math.Ceiling(s)) - v(Math.Floor(s)))
                Next
            Next
        Next
        ' Geometry and forces are both stored before RefreshAllBeam, so the recomputation sees the
        ' split spans and the resampled forces.
        WriteBeamGeom()
        WriteForces()
        RefreshAllBeam()
    End Sub

    ''' <summary>Desplaza los ejes de la viga actual (fila 4 de BeamGeomDG) la distancia que se indique.</summary>
    Private Sub MoveAxis_Click(sender As Object, e As EventArgs) Handles MoveAxis.Click
        If BeamIndex < 0 Then Exit Sub
        ' A cancelled box returns an empty string, which IsNumeric rejects, so nothing changes.
        Dim Texto As String = InputBox("Distancia a desplazar los ejes (" & IDUnits(0) & "), positiva hacia la derecha", "Desplazar ejes", "0")
        If Not IsNumeric(Texto) Then Exit Sub
        Cambios_Beam()
        For c = 0 To BeamGeomDG.ColumnCount - 1
            ' Only numeric positions in row 4 move, and empty ones stay empty. An axis at 2.5 with
            ' an input of -0.3 ends at 2.2, in display units.
            If IsNumeric(BeamGeomDG.Rows(4).Cells(c).Value) Then BeamGeomDG.Rows(4).Cells(c).Value = CDbl(BeamGeomDG.Rows(4).Cells(c).Value) + CDbl(Texto)
        Next
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

#End Region

#Region "Barras longitudinales"

    ''' <summary>
    ''' RefuerzoColocadoDG columns as used here: 0 count, 1 bar row of Settings.DG, 2 length
    ''' (IDUnitsConv(8)), 3 start abscissa (IDUnitsConv(0)), 4 and 5 left and right hook, 6 face, 7
    ''' renglón, 8 fila, 9 torsion flag. Callers treat -1 as "no current bar".
    ''' </summary>
    Private Function FilaBarra() As Integer
        If RefuerzoColocadoDG.CurrentCell Is Nothing Then Return -1
        Return RefuerzoColocadoDG.CurrentCell.RowIndex
    End Function

    ''' <summary>Escribe un valor de la barra actual desde los controles de la cinta y redibuja.</summary>
    Private Sub CambiarBarra(Celda As Integer, Valor As Object)
        Dim i As Integer = FilaBarra()
        ' Changes are ignored while DrawingRebar is set, so ribbon updates made in that state
        ' never write back to the grid.
        If DrawingRebar Or i < 0 Then Exit Sub
        ' Comparing as text drops control events that bring the same value, so nothing is recorded
        ' or recomputed for them.
        If CStr(RefuerzoColocadoDG.Rows(i).Cells(Celda).Value) = CStr(Valor) Then Exit Sub
        Cambios_Beam()
        RefuerzoColocadoDG.Rows(i).Cells(Celda).Value = Valor
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub CantidadUD_ValueChanged(sender As Object, e As EventArgs) Handles CantidadUD.ValueChanged
        CambiarBarra(0, CantidadUD.Value)
    End Sub

    Private Sub BarraUD_TextChanged(sender As Object, e As EventArgs) Handles BarraUD.TextChanged
        ' The selected index is stored rather than the text, so column 1 holds the bar's row in
        ' Settings.DG.
        If BarraUD.SelectedIndex >= 0 Then CambiarBarra(1, BarraUD.SelectedIndex)
    End Sub

    Private Sub RenglonBeamUpDown_ValueChanged(sender As Object, e As EventArgs) Handles RenglonBeamUpDown.ValueChanged
        CambiarBarra(7, RenglonBeamUpDown.Value)
    End Sub

    Private Sub FilaRBeamUpDown_ValueChanged(sender As Object, e As EventArgs) Handles FilaRBeamUpDown.ValueChanged
        CambiarBarra(8, FilaRBeamUpDown.Value)
    End Sub

    Private Sub UbicacionBarra_CheckedChanged(sender As Object, e As EventArgs) Handles SuperiorRB.CheckedChanged, InferiorRB.CheckedChanged
        ' CheckedChanged also fires for the button being cleared; only the one that becomes
        ' checked writes the face.
        If sender.Checked Then CambiarBarra(6, If(sender Is SuperiorRB, "Superior", "Inferior"))
    End Sub

    ''' <summary>Longitud de ganchos (m) de la fila i: 90 (columna 5 de Settings.DG) o 180 (columna 7).</summary>
    Private Function GanchosBarra(i As Integer) As Double
        ' Start and length are passed as zero, so the result depends only on the bar (column 1)
        ' and the two hook types (columns 4 and 5). The returned value is negated.
        Return BeamDesign.CoordenadaFinalBarra(0, 0, RefuerzoColocadoDG.Rows(i).Cells(1).Value, RefuerzoColocadoDG.Rows(i).Cells(4).Value, RefuerzoColocadoDG.Rows(i).Cells(5).Value) * -1
    End Function

    ''' <summary>Abscisa1 mueve el inicio de la barra y Abscisa2 su fin; el otro extremo se conserva.</summary>
    Private Sub Abscisa_ValueChanged(sender As Object, e As EventArgs) Handles Abscisa1.ValueChanged, Abscisa2.ValueChanged
        Dim i As Integer = FilaBarra()
        ' An end that is not past the start is ignored, so no zero or negative length is written.
        If DrawingRebar Or i < 0 Or Abscisa2.Value <= Abscisa1.Value Then Exit Sub
        ' The length is the straight run in metres plus the hooks, converted with IDUnitsConv(8).
        ' With both factors at 1, Abscisa1 = 0.2, Abscisa2 = 4.2 and 0.3 m of hooks, the stored
        ' length is 4.3.
        Dim Longitud As Double = ((Abscisa2.Value - Abscisa1.Value) / IDUnitsConv(0) + GanchosBarra(i)) * IDUnitsConv(8)
        Cambios_Beam()
        ' Column 3 takes the Abscisa1 value unchanged, since both use the display unit of
        ' IDUnitsConv(0).
        RefuerzoColocadoDG.Rows(i).Cells(3).Value = Abscisa1.Value
        RefuerzoColocadoDG.Rows(i).Cells(2).Value = Math.Round(Longitud, 3)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    ''' <summary>Agrega una barra con los valores de la cinta (cantidad, barra, cara, renglón, fila, abscisas).</summary>
    Private Sub AgregarBarra_Click(sender As Object, e As EventArgs) Handles AddBeamR.Click
        If BeamIndex < 0 Then Exit Sub
        GetBeamLenght()
        Dim X0 As Double = Abscisa1.Value / IDUnitsConv(0), X1 As Double = Abscisa2.Value / IDUnitsConv(0)
        ' An empty or inverted range falls back to the full beam less 5 cm at each end; an 8 m
        ' beam gives 0.05 to 7.95.
        If X1 <= X0 Then X0 = 0.05 : X1 = BeamLenght - 0.05
        Cambios_Beam()
        ' Defaults: count, renglón and fila are at least 1, bar row 4 is used when none (or row 0)
        ' is chosen, and both hooks are "0". The stored length is the straight run only.
        RefuerzoColocadoDG.Rows.Add(Math.Max(1, CantidadUD.Value), If(BarraUD.SelectedIndex > 0, BarraUD.SelectedIndex, 4), Math.Round((X1 - X0) * IDUnitsConv(8), 3), Math.Round(X0 * IDUnitsConv(0), 3),
                                    "0", "0", If(SuperiorRB.Checked, "Superior", "Inferior"), Math.Max(1, RenglonBeamUpDown.Value), Math.Max(1, FilaRBeamUpDown.Value), If(UseRLTorsionCB.Checked, 1, 0))
        RefuerzoColocadoDG.CurrentCell = RefuerzoColocadoDG.Rows(RefuerzoColocadoDG.RowCount - 1).Cells(0)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub EliminarBarra_Click(sender As Object, e As EventArgs) Handles RemoveBeamR.Click, RemoveBeamBarTS.Click
        Dim i As Integer = FilaBarra()
        If i < 0 Then Exit Sub
        Cambios_Beam()
        RefuerzoColocadoDG.Rows.RemoveAt(i)
        ' The selection stays on the same row index, or moves to the new last row if the last row
        ' was removed; deleting row 3 of four selects row 2.
        If RefuerzoColocadoDG.RowCount > 0 Then RefuerzoColocadoDG.CurrentCell = RefuerzoColocadoDG.Rows(Math.Min(i, RefuerzoColocadoDG.RowCount - 1)).Cells(0)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    ''' <summary>Copia la barra actual en el renglón siguiente.</summary>
    Private Sub DuplicarBarra_Click(sender As Object, e As EventArgs) Handles DuplicarToolStripMenuItem.Click
        Dim i As Integer = FilaBarra()
        If i < 0 Then Exit Sub
        Cambios_Beam()
        Dim Valores() As Object = ValoresDeFila(RefuerzoColocadoDG, i)
        ' The copy goes one renglón further out but never past Settings.RenglonesUpDown. Renglón 2
        ' with a limit of 3 becomes 3, while renglón 3 stays 3, the same as the original.
        Valores(7) = Math.Min(Val(Valores(7)) + 1, Settings.RenglonesUpDown.Value)
        RefuerzoColocadoDG.Rows.Add(Valores)
        RefuerzoColocadoDG.CurrentCell = RefuerzoColocadoDG.Rows(RefuerzoColocadoDG.RowCount - 1).Cells(0)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    ''' <summary>Centra la barra actual en el vano que contiene su punto medio, o la lleva a un extremo de la viga.</summary>
    Private Sub UbicarBarra_Click(sender As Object, e As EventArgs) Handles CentrarToolStripMenuItem.Click, AnclarALaIzquierdaToolStripMenuItem.Click, AnclarALaDerechaToolStripMenuItem.Click
        Dim i As Integer = FilaBarra()
        If i < 0 Then Exit Sub
        GetBeamLenght()
        ' Recto is the straight run in metres: the stored length converted back with
        ' IDUnitsConv(8), less the hooks.
        Dim Ganchos As Double = GanchosBarra(i)
        Dim X0 As Double = RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)
        Dim Recto As Double = RefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - Ganchos
        Cambios_Beam()
        If sender Is CentrarToolStripMenuItem Then
            ' Centring keeps the length and moves the start. With the midpoint in the span 2.4 to
            ' 8.4 and Recto = 4, the start becomes (2.4 + 8.4 - 4) / 2 = 3.4.
            Dim Vano() As Double = VanoDe(X0 + Recto / 2)
            RefuerzoColocadoDG.Rows(i).Cells(3).Value = Math.Round((Vano(0) + Vano(1) - Recto) / 2 * IDUnitsConv(0), 3)
        ElseIf sender Is AnclarALaIzquierdaToolStripMenuItem Then
            ' Anchoring left moves the start to 0.05 m and changes the length so the end stays
            ' put. Start 1 with Recto 3 (end 4) gives a straight run of 3.95, plus hooks.
            RefuerzoColocadoDG.Rows(i).Cells(3).Value = Math.Round(0.05 * IDUnitsConv(0), 3)
            RefuerzoColocadoDG.Rows(i).Cells(2).Value = Math.Round((X0 + Recto - 0.05 + Ganchos) * IDUnitsConv(8), 3)
        Else
            ' Anchoring right keeps the start and stretches the straight run to end 5 cm before
            ' the beam's end, using BeamLenght from GetBeamLenght above.
            RefuerzoColocadoDG.Rows(i).Cells(2).Value = Math.Round((BeamLenght - 0.05 - X0 + Ganchos) * IDUnitsConv(8), 3)
        End If
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    ''' <summary>Pone o quita el gancho de 90° en un extremo conservando el tramo recto de la barra.</summary>
    Private Sub Gancho90Barra_Click(sender As Object, e As EventArgs) Handles Gancho90IzquierdoToolStripMenuItem.Click, Gancho90DerechoToolStripMenuItem.Click
        Dim i As Integer = FilaBarra()
        If i < 0 Then Exit Sub
        Dim Celda As Integer = If(sender Is Gancho90IzquierdoToolStripMenuItem, 4, 5)
        ' "90" toggles to "0", and any other type becomes "90".
        CambiarGancho(i, Celda, If(CStr(RefuerzoColocadoDG.Rows(i).Cells(Celda).Value) = "90", "0", "90"))
    End Sub

    Private Sub GanchoBarra_CheckedChanged(sender As Object, e As EventArgs) Handles Gancho1IzqRB.CheckedChanged, Gancho2IzqRB.CheckedChanged, Gancho3IzqRB.CheckedChanged, Gancho4IzqRB.CheckedChanged,
                                                                                   Gancho1DerRB.CheckedChanged, Gancho2DerRB.CheckedChanged, Gancho3DerRB.CheckedChanged, Gancho4DerRB.CheckedChanged, Gancho5DerRB.CheckedChanged
        Dim i As Integer = FilaBarra()
        If DrawingRebar Or i < 0 Or Not sender.Checked Then Exit Sub
        Dim Nombre As String = sender.Name
        ' Each radio name carries a digit at position 6 ("Gancho3IzqRB" gives 3). Digits 1 to 5
        ' map to "0", "90", "180", "Cabeza" and "Mecánico". Names containing "Izq" write the left
        ' hook (column 4); all others write the right hook (column 5).
        CambiarGancho(i, If(Nombre.Contains("Izq"), 4, 5), {"0", "90", "180", "Cabeza", "Mecánico"}(Val(Nombre.Substring(6, 1)) - 1))
    End Sub

    Private Sub CambiarGancho(i As Integer, Celda As Integer, Tipo As String)
        If CStr(RefuerzoColocadoDG.Rows(i).Cells(Celda).Value) = Tipo Then Exit Sub
        ' The straight run is computed with the old hooks before the cell changes. GanchosBarra is
        ' called again after the write, so the new length uses the new hooks. Length 4.3 with 0.3
        ' of old hooks keeps 4.0 straight; 0.5 of new hooks then gives 4.5.
        Dim Recto As Double = RefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - GanchosBarra(i)
        Cambios_Beam()
        RefuerzoColocadoDG.Rows(i).Cells(Celda).Value = Tipo
        RefuerzoColocadoDG.Rows(i).Cells(2).Value = Math.Round((Recto + GanchosBarra(i)) * IDUnitsConv(8), 3)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub UbicacionBarraMenu_Click(sender As Object, e As EventArgs) Handles UbicacionInferiorToolStripMenuItem.Click, UbicacionSuperiorToolStripMenuItem.Click
        CambiarBarra(6, If(sender Is UbicacionSuperiorToolStripMenuItem, "Superior", "Inferior"))
    End Sub

    Private Sub MostrarEnCuadroDeRefuerzo_Click(sender As Object, e As EventArgs) Handles MostrarEnCuadroDeRefuerzoToolStripMenuItem.Click
        Dim i As Integer = FilaBarra()
        If i < 0 Then Exit Sub
        ' The grid's parent is shown as the selected tab; the row is then scrolled into view, made
        ' current, selected and focused.
        BeamMainTab.SelectedTab = RefuerzoColocadoDG.Parent
        RefuerzoColocadoDG.FirstDisplayedScrollingRowIndex = i
        RefuerzoColocadoDG.CurrentCell = RefuerzoColocadoDG.Rows(i).Cells(0)
        RefuerzoColocadoDG.Rows(i).Selected = True
        RefuerzoColocadoDG.Focus()
    End Sub

    Private Sub OcultarAdvertencias_Click(sender As Object, e As EventArgs) Handles OcultarAdvertenciasToolStripMenuItem.Click
        ' Only the check mark changes and the design panel repaints; no grid data is touched.
        OcultarAdvertenciasToolStripMenuItem.Checked = Not OcultarAdvertenciasToolStripMenuItem.Checked
        DisenoVigaPanel.Refresh()
    End Sub

    ''' <summary>Desplaza todas las barras (o todos los estribos) la distancia que se indique.</summary>
    Private Sub MoverTodo_Click(sender As Object, e As EventArgs) Handles MoveAllRBeams.Click, MoverEstribosViga.Click
        If BeamIndex < 0 Then Exit Sub
        Dim Texto As String = InputBox("Distancia a mover (" & IDUnits(0) & "), positiva hacia la derecha", "Mover", "0")
        ' The input is in the display length unit, the same unit the columns store, so it is added
        ' without conversion.
        If Not IsNumeric(Texto) Then Exit Sub
        Cambios_Beam()
        If sender Is MoveAllRBeams Then
            For Each Fila As DataGridViewRow In RefuerzoColocadoDG.Rows
                ' Bars move by their start (column 3) only, so their length is kept; 0.25 moves a
                ' bar from 1.0 to 1.25.
                Fila.Cells(3).Value = CDbl(Fila.Cells(3).Value) + CDbl(Texto)
            Next
        Else
            For Each Fila As DataGridViewRow In EstribosVigasDG.Rows
                ' Stirrup zones move start (column 5) and end (column 7) together, so their width
                ' is unchanged.
                Fila.Cells(5).Value = CDbl(Fila.Cells(5).Value) + CDbl(Texto)
                Fila.Cells(7).Value = CDbl(Fila.Cells(7).Value) + CDbl(Texto)
            Next
        End If
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

#End Region

#Region "Estribos"

    ''' <summary>
    ''' EstribosVigasDG columns as used here: 0 count, 1 stirrup bar, 2 spacing (IDUnitsConv(7)), 3
    ''' legs, 4 hook bar, 5 start and 7 end (IDUnitsConv(0)), 6 type ("Borde" or other), 8 torsion
    ''' value.
    ''' </summary>
    Private Function FilaEstribo() As Integer
        If EstribosVigasDG.CurrentCell Is Nothing Then Return -1
        Return EstribosVigasDG.CurrentCell.RowIndex
    End Function

    ''' <summary>Longitud (m) que ocupa la zona de estribos de la fila i.</summary>
    Private Function AnchoZonaEstribos(i As Integer) As Double
        With EstribosVigasDG.Rows(i)
            ' A "Borde" zone counts its end stirrups, so n stirrups cover n - 1 spacings; any
            ' other type covers n + 1. Five stirrups at 0.1 m cover 0.4 m as Borde and 0.6 m as
            ' Centro.
            Return (CDbl(.Cells(0).Value) + If(CStr(.Cells(6).Value) = "Borde", -1, 1)) * CDbl(.Cells(2).Value) / IDUnitsConv(7)
        End With
    End Function

    ''' <summary>Inicio y fin (m) del vano que contiene X, o del vano de la celda actual de BeamGeomDG.</summary>
    Private Function VanoDe(X As Double) As Double()
        GetBeamSpans()
        ' A 1 mm tolerance at each face lets a point on a face belong to that span. The result
        ' packs start, end and span index as Doubles, and the first match wins.
        For k = 0 To UBound(BeamSpans, 1)
            If X >= BeamSpans(k, 1) - 0.001 And X <= BeamSpans(k, 1) + BeamSpans(k, 2) + 0.001 Then Return {BeamSpans(k, 1), BeamSpans(k, 1) + BeamSpans(k, 2), k}
        Next
        ' When no span contains X (callers pass -1 for this), the current geometry cell decides.
        ' Span column c gives span (c - 1) \ 2; a support column gives the span to its left;
        ' column 0 and no cell both give span 0. The result is clamped to the last span.
        Dim c As Integer = If(BeamGeomDG.CurrentCell Is Nothing, 1, BeamGeomDG.CurrentCell.ColumnIndex)
        Dim j As Integer = Math.Max(0, Math.Min(UBound(BeamSpans, 1), (c - 1) \ 2))
        Return {BeamSpans(j, 1), BeamSpans(j, 1) + BeamSpans(j, 2), j}
    End Function

    Private Sub CambiarEstribo(Celda As Integer, Valor As Object)
        Dim i As Integer = FilaEstribo()
        ' As with bars, a change is ignored while DrawingRebar is set or when the value is
        ' unchanged as text. The end column is recomputed after every change.
        If DrawingRebar Or i < 0 Then Exit Sub
        If CStr(EstribosVigasDG.Rows(i).Cells(Celda).Value) = CStr(Valor) Then Exit Sub
        Cambios_Beam()
        EstribosVigasDG.Rows(i).Cells(Celda).Value = Valor
        FijarFinEstribo(i)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub DatosEstribo_ValueChanged(sender As Object, e As EventArgs) Handles CantidadEstribosUD.ValueChanged, SeparacionEstribosUD.ValueChanged, RamasEstribosUD.ValueChanged,
                                                                                 Abscisa_EstribosUD.ValueChanged, TorsionUD.ValueChanged, TipoEstriboCB.SelectedIndexChanged
        If sender Is TipoEstriboCB Then
            If TipoEstriboCB.Text <> "" Then CambiarEstribo(6, TipoEstriboCB.Text)
        Else
            ' Control-to-column map: count 0, spacing 2, legs 3, start abscissa 5, torsion 8. A
            ' spacing of zero is not written, so a zone's width never collapses to zero.
            Dim Celda As Integer = If(sender Is CantidadEstribosUD, 0, If(sender Is SeparacionEstribosUD, 2, If(sender Is RamasEstribosUD, 3, If(sender Is Abscisa_EstribosUD, 5, 8))))
            If Celda <> 2 Or sender.Value > 0 Then CambiarEstribo(Celda, sender.Value)
        End If
    End Sub

    Private Sub DiametroEstriboUD_TextChanged(sender As Object, e As EventArgs) Handles DiametroEstriboUD.TextChanged
        If DiametroEstriboUD.SelectedIndex >= 0 Then CambiarEstribo(1, DiametroEstriboUD.SelectedIndex)
    End Sub

    Private Sub DiametroGanchosUD_TextChanged(sender As Object, e As EventArgs) Handles DiametroGanchosUD.TextChanged
        If DiametroGanchosUD.SelectedIndex >= 0 Then CambiarEstribo(4, DiametroGanchosUD.SelectedIndex)
    End Sub

    Private Sub TipoDeEstribos_Click(sender As Object, e As EventArgs) Handles EstribosDeBordeToolStripMenuItem.Click, EstribosDeCentroToolStripMenuItem.Click
        CambiarEstribo(6, If(sender Is EstribosDeBordeToolStripMenuItem, "Borde", "Centro"))
    End Sub

    ''' <summary>Agrega una zona de estribos con los valores de la cinta al inicio del vano actual.</summary>
    Private Sub AgregarEstribos_Click(sender As Object, e As EventArgs) Handles AddStirrup.Click, AgregarEstribosToolStripMenuItem.Click
        If BeamIndex < 0 Then Exit Sub
        Dim Vano() As Double = VanoDe(-1)
        Cambios_Beam()
        ' Defaults: at least two stirrups; 0.1 m spacing (in the display unit) when none is set;
        ' at least one leg; the stirrup bar as hook bar when none is chosen; a start 5 cm past the
        ' span's left face; type "Borde". Column 7 gets 0 and is then set by FijarFinEstribo.
        EstribosVigasDG.Rows.Add(Math.Max(2, CantidadEstribosUD.Value), BarraEstribo(), If(SeparacionEstribosUD.Value > 0, SeparacionEstribosUD.Value, 0.1 * IDUnitsConv(7)),
                                 Math.Max(1, RamasEstribosUD.Value), If(DiametroGanchosUD.SelectedIndex > 0, DiametroGanchosUD.SelectedIndex, BarraEstribo()), (Vano(0) + 0.05) * IDUnitsConv(0), If(TipoEstriboCB.Text = "", "Borde", TipoEstriboCB.Text), 0, TorsionUD.Value)
        EstribosVigasDG.CurrentCell = EstribosVigasDG.Rows(EstribosVigasDG.RowCount - 1).Cells(0)
        FijarFinEstribo(EstribosVigasDG.RowCount - 1)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub FijarFinEstribo(i As Integer)
        ' End = start + zone width, in the display length unit. Start 0.45 with five Borde
        ' stirrups at 0.1 m gives 0.85.
        EstribosVigasDG.Rows(i).Cells(7).Value = CDbl(EstribosVigasDG.Rows(i).Cells(5).Value) + AnchoZonaEstribos(i) * IDUnitsConv(0)
    End Sub

    Private Sub DuplicarEstribos_Click(sender As Object, e As EventArgs) Handles DuplicarEstribosTS.Click
        Dim i As Integer = FilaEstribo()
        If i < 0 Then Exit Sub
        Cambios_Beam()
        Dim Valores() As Object = ValoresDeFila(EstribosVigasDG, i)
        ' The copy starts one spacing after the original ends, with the spacing converted from
        ' IDUnitsConv(7) to IDUnitsConv(0). End 0.85 with spacing 0.1 m gives a start of 0.95.
        Valores(5) = CDbl(Valores(7)) + CDbl(Valores(2)) / IDUnitsConv(7) * IDUnitsConv(0)
        EstribosVigasDG.Rows.Add(Valores)
        FijarFinEstribo(EstribosVigasDG.RowCount - 1)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub EliminarEstribos_Click(sender As Object, e As EventArgs) Handles RemoveStirrup.Click, EliminarEstribosTS.Click
        Dim i As Integer = FilaEstribo()
        If i < 0 Then Exit Sub
        Cambios_Beam()
        EstribosVigasDG.Rows.RemoveAt(i)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub EliminarEstribosDelVano_Click(sender As Object, e As EventArgs) Handles EliminarEstribosDelVanoToolStripMenuItem.Click
        If BeamIndex < 0 Then Exit Sub
        Dim Vano() As Double = VanoDe(-1)
        Cambios_Beam()
        ' Rows are removed from last to first, so a removal never shifts an unchecked row. A zone
        ' is removed when its start lies in the span, whatever its end.
        For i = EstribosVigasDG.RowCount - 1 To 0 Step -1
            Dim X0 As Double = EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)
            If X0 >= Vano(0) - 0.001 And X0 <= Vano(1) Then EstribosVigasDG.Rows.RemoveAt(i)
        Next
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    ''' <summary>Ubica la zona actual contra la cara izquierda o derecha de su vano (a 5 cm), o la centra.</summary>
    Private Sub UbicarEstribos_Click(sender As Object, e As EventArgs) Handles UbicarALaIzquierdaToolStripMenuItem.Click, UbicarALaDerechaToolStripMenuItem.Click, CentrarEstriboToolStripMenuItem.Click
        Dim i As Integer = FilaEstribo()
        If i < 0 Then Exit Sub
        ' The span is the one containing the zone's start, so the zone is placed within its own
        ' span.
        Dim Vano() As Double = VanoDe(EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0))
        Dim Ancho As Double = AnchoZonaEstribos(i)
        ' For span 0.4 to 6.4 and zone width 0.6: left gives 0.45, right gives 6.4 - 0.05 - 0.6 =
        ' 5.75, and centre gives (0.4 + 6.4 - 0.6) / 2 = 3.1.
        Dim X0 As Double
        If sender Is UbicarALaIzquierdaToolStripMenuItem Then
            X0 = Vano(0) + 0.05
        ElseIf sender Is UbicarALaDerechaToolStripMenuItem Then
            X0 = Vano(1) - 0.05 - Ancho
        Else
            X0 = (Vano(0) + Vano(1) - Ancho) / 2
        End If
        Cambios_Beam()
        EstribosVigasDG.Rows(i).Cells(5).Value = Math.Round(X0 * IDUnitsConv(0), 3)
        FijarFinEstribo(i)
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    Private Sub MostrarOcultarBordesDeEstribosTS_Click(sender As Object, e As EventArgs) Handles MostrarOcultarBordesDeEstribosTS.Click
        MostrarOcultarBordesDeEstribosTS.Checked = Not MostrarOcultarBordesDeEstribosTS.Checked
        DisenoVigaPanel.Refresh()
    End Sub

    Private Sub MostrarEnCuadroDeEstribos_Click(sender As Object, e As EventArgs) Handles MostrarEnCuadroDeEstribosToolStripMenuItem.Click
        Dim i As Integer = FilaEstribo()
        If i < 0 Then Exit Sub
        BeamMainTab.SelectedTab = EstribosVigasDG.Parent
        EstribosVigasDG.CurrentCell = EstribosVigasDG.Rows(i).Cells(0)
        EstribosVigasDG.FirstDisplayedScrollingRowIndex = i
        EstribosVigasDG.Rows(i).Selected = True
        EstribosVigasDG.Focus()
    End Sub

    ''' <summary>
    ''' Distribuye estribos en el vano actual: zonas de borde de longitud 2h con la separación de
    ''' confinamiento y zona central con d/2 (NSR-10 C.21.3.4 DMO, C.21.5.3 DES, C.11.4.5).
    ''' </summary>
    Private Sub DistribuirEstribos_Click(sender As Object, e As EventArgs) Handles BordeCentroBordeToolStripMenuItem.Click, CentroToolStripMenuItem.Click, CentroBordeToolStripMenuItem.Click, BordeCentroToolStripMenuItem.Click
        If BeamIndex < 0 Then Exit Sub
        Dim Vano() As Double = VanoDe(-1)
        ' Vano(2) is the span index, so the span's column is 2k + 1. Its height h (in metres, via
        ' IDUnitsConv(9)) comes from row 2, and the spacings are evaluated at the span's midpoint.
        Dim Col As Integer = 2 * CInt(Vano(2)) + 1
        Dim h As Double = BeamGeomDG.Rows(2).Cells(Col).Value / IDUnitsConv(9)
        Dim Barra As Integer = BarraEstribo()
        Dim s() As Double = SeparacionesEstribos(h, Barra, Vano(0) + (Vano(1) - Vano(0)) / 2)
        ' Edge zones per command: Borde-Centro-Borde puts zones at both ends, Borde-Centro left
        ' only, Centro-Borde right only, and Centro none.
        Dim Izq As Boolean = sender IsNot CentroToolStripMenuItem And sender IsNot CentroBordeToolStripMenuItem
        Dim Der As Boolean = sender IsNot CentroToolStripMenuItem And sender IsNot BordeCentroToolStripMenuItem
        ' Zones stay 5 cm inside each face. Existing zones starting in this span are removed
        ' first, with the same test as EliminarEstribosDelVano_Click.
        Dim a As Double = Vano(0) + 0.05, b As Double = Vano(1) - 0.05
        Cambios_Beam()
        For i = EstribosVigasDG.RowCount - 1 To 0 Step -1
            Dim X0 As Double = EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)
            If X0 >= Vano(0) - 0.001 And X0 <= Vano(1) Then EstribosVigasDG.Rows.RemoveAt(i)
        Next
        ' Each edge zone is 2h long but never more than half the clear length, and the centre zone
        ' starts one confinement spacing past it. Example: span 0 to 6, h = 0.5, s = {0.10, 0.21},
        ' so Lc = 1.0. The left zone covers 0.05-1.05 with 11 stirrups and the right zone
        ' 4.95-5.95 with 11. The centre covers 1.15-4.85 with Floor(3.7 / 0.21) - 1 = 16.
        Dim Lc As Double = Math.Min(2 * h, (b - a) / 2)
        If Izq Then AgregarZonaEstribos(a, a + Lc, s(0), Barra, "Borde") : a += Lc + s(0)
        If Der Then AgregarZonaEstribos(b - Lc, b, s(0), Barra, "Borde") : b -= Lc + s(0)
        ' The centre zone is added only when the remaining length exceeds one centre spacing.
        If b - a > s(1) Then AgregarZonaEstribos(a, b, s(1), Barra, "Centro")
        WriteBeamGeom()
        RefreshAllBeam()
    End Sub

    ''' <summary>
    ''' Separaciones (m) {confinamiento, centro} para una viga de altura h (m) con estribo Barra:
    ''' confinamiento el menor de d/4, 8 (DMO) o 6 (DES) diámetros longitudinales, 24 diámetros del
    ''' estribo y 300 (DMO) o 150 mm (DES); centro d/2. Se redondean hacia abajo al centímetro.
    ''' </summary>
    Public Function SeparacionesEstribos(h As Double, Barra As Integer, X As Double) As Double()
        ' d deducts the cover from Settings and a further 0.03 m from h; h = 0.5 with cover 0.04
        ' gives d = 0.43.
        Dim d As Double = h - Settings.RecubrimientoVigasTXT.Value - 0.03
        ' The stirrup diameter comes from the bar area in column 2 of Settings.DG as sqrt(4A/π) /
        ' 100; an area of 0.71 gives about 0.0095.
        Dim dbe As Double = Math.Sqrt(4 * Settings.DG.Rows(Barra).Cells(2).Value / Math.PI) / 100
        Dim Info() As Double = GetSteel_Info(X)
        ' The longitudinal diameter is element 6 of GetSteel_Info at X, or 0.0127 when that call
        ' returns Nothing.
        Dim dbl As Double = If(Info Is Nothing, 0.0127, Info(6))
        ' Worked case: d = 0.43, dbe = 0.0095 and dbl = 0.0127 without DES give min(0.1075, 0.228,
        ' 0.1016, 0.3) = 0.1016, floored to 0.10. The centre spacing d / 2 = 0.215 floors to 0.21.
        Dim s1 As Double = Math.Min(d / 4, 24 * dbe)
        If Settings.CB_DES.Checked Then
            s1 = Math.Min(s1, Math.Min(6 * dbl, 0.15))
        Else
            s1 = Math.Min(s1, Math.Min(8 * dbl, 0.3))
        End If
        Return {Math.Floor(s1 * 100) / 100, Math.Floor(d / 2 * 100) / 100}
    End Function

    ''' <summary>Barra de estribo de la cinta, o la #3 (fila 1 de Settings.DG, que empieza en la #2) si no hay una elegida.</summary>
    Private Function BarraEstribo() As Integer
        ' Index 0 counts as no choice.
        Return If(DiametroEstriboUD.SelectedIndex > 0, DiametroEstriboUD.SelectedIndex, 1)
    End Function

    Private Sub AgregarZonaEstribos(X0 As Double, X1 As Double, s As Double, Barra As Integer, Tipo As String)
        If s <= 0 Then Exit Sub
        ' A "Borde" zone includes both end stirrups, Floor(L/s) + 1; any other type keeps only
        ' interior ones, Floor(L/s) - 1. The 0.0001 absorbs rounding, so a 1.0 / 0.1 that
        ' evaluates just under 10 still counts as 10. A non-positive spacing, or a count below 1,
        ' adds nothing.
        Dim n As Integer = Math.Floor((X1 - X0) / s + 0.0001) + If(Tipo = "Borde", 1, -1)
        If n < 1 Then Exit Sub
        ' Added zones get two legs, the stirrup bar as hook bar and zero torsion; column 7 is
        ' filled by FijarFinEstribo.
        EstribosVigasDG.Rows.Add(n, Barra, s * IDUnitsConv(7), 2, Barra, Math.Round(X0 * IDUnitsConv(0), 3), Tipo, 0, 0)
        FijarFinEstribo(EstribosVigasDG.RowCount - 1)
    End Sub

#End Region

#Region "Análisis, diseño y deflexiones"

    ''' <summary>Guarda lo editado en las grillas y recalcula la viga actual.</summary>
    Public Sub UpdateGrapLB_LinkClicked(sender As Object, e As EventArgs) Handles UpdateGeomLB.LinkClicked, UpdateGrapLB2.LinkClicked
        If BeamIndex < 0 Then Exit Sub
        ' Geometry and forces are written before RefreshAllBeam, so the recomputation reads the
        ' grids' current values.
        WriteBeamGeom()
        WriteForces()
        RefreshAllBeam()
    End Sub

    Private Sub RibbonBeamAnalysis_Click(sender As Object, e As EventArgs) Handles RibbonBeamAnalysis.Click
        If BeamIndex < 0 Then MsgBox("Seleccione una viga", MsgBoxStyle.Exclamation) : Exit Sub
        ' The geometry is stored before the analysis window opens. The window is shown modeless,
        ' so this handler returns at once.
        WriteBeamGeom()
        BeamAnalisys.Show()
    End Sub

    Private Sub RibbonActualizarDeflexiones_Click(sender As Object, e As EventArgs) Handles RibbonActualizarDeflexiones.Click
        If BeamIndex < 0 Then Exit Sub
        ' PrepararMPhiViga and GetBeamLenght run before GetDeflections, and the panel is repainted
        ' only after it.
        PrepararMPhiViga()
        GetBeamLenght()
        GetDeflections()
        DeflexionesVigaPanel.Refresh()
    End Sub

    Private Sub RibbonLimitesDeflexiones_Click(sender As Object, e As EventArgs) Handles RibbonLimitesDeflexiones.Click
        ' This only toggles the check and repaints; DeflexionesVigaPanel_Paint reads the check for
        ' both the scale and the limit lines.
        RibbonLimitesDeflexiones.Checked = Not RibbonLimitesDeflexiones.Checked
        DeflexionesVigaPanel.Refresh()
    End Sub

    ''' <summary>
    ''' Diseño automático de la viga actual con la barra de BarraUD: por vano, barras inferiores para
    ''' el mayor momento positivo y superiores en cada apoyo (hasta L/3) para el mayor negativo, sobre
    ''' dos barras continuas arriba y abajo con el acero mínimo (C.10.5.1); estribos borde-centro-borde.
    ''' </summary>
    Private Sub RibbonBeamAutoDesign_Click(sender As Object, e As EventArgs) Handles RibbonBeamAutoDesign.Click
        If BeamIndex < 0 Then Exit Sub
        If MsgBox("Se reemplazará el refuerzo de la viga actual. ¿Continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Try
            Cambios_Beam()
            GetBeamSpans()
            ' Bar row 4 is used when none (or row 0) is chosen. Ab multiplies the area in column 2
            ' by 100; SeparacionesEstribos reads that same area to get a diameter.
            Dim Barra As Integer = If(BarraUD.SelectedIndex > 0, BarraUD.SelectedIndex, 4)
            Dim Ab As Double = Settings.DG.Rows(Barra).Cells(2).Value * 100
            Dim fy As Double = Settings.FyTB.Value
            Dim Lt As Double = BeamLenght
            ' Existing bars are cleared before the loop, so the result replaces the previous
            ' reinforcement rather than adding to it.
            RefuerzoColocadoDG.Rows.Clear()
            Dim N As Integer = UBound(BeamSpans, 1)
            Dim Continuas(1) As Integer
            ' Apoyo has one row per support, N + 2 rows for N + 1 spans: support k lies left of
            ' span k and support k + 1 to its right.
            Dim Apoyo(N + 1, 1) As Double ' {As requerido (mm²), tercio de la mayor luz vecina (m)} por apoyo
            For k = 0 To N
                Dim c As Integer = 2 * k + 1
                ' The section is in millimetres: b and h come from rows 1 and 2 via IDUnitsConv(9)
                ' × 1000, f'c from row 5 via IDUnitsConv(5), and d is h less the cover and 30 mm.
                Dim b As Double = BeamGeomDG.Rows(1).Cells(c).Value / IDUnitsConv(9) * 1000
                Dim h As Double = BeamGeomDG.Rows(2).Cells(c).Value / IDUnitsConv(9) * 1000
                Dim fc As Double = BeamGeomDG.Rows(5).Cells(c).Value / IDUnitsConv(5)
                Dim d As Double = h - (Settings.RecubrimientoVigasTXT.Value + 0.03) * 1000
                ' Minimum steel is max(0.25√f'c, 1.4) / fy × b × d. With f'c = 21, fy = 420, b =
                ' 300 and d = 430, 0.25 × 4.58 = 1.15 is below 1.4, so AsMin = 1.4 / 420 × 300 ×
                ' 430 = 430 mm².
                Dim AsMin As Double = Math.Max(0.25 * Math.Sqrt(fc), 1.4) / fy * b * d
                Dim Mmax As Double = 0, MizqN As Double = 0, MderN As Double = 0
                ' Stations 11k to 11k + 10 of the envelope belong to span k. Row 1 gives negative
                ' moments, taken over stations 0 to 3 for the left support and 7 to 10 for the
                ' right. Row 2 gives the positive maximum over all eleven stations.
                For j = 0 To 10
                    Dim Mneg As Double = Math.Abs(Val(SolicitacionesVigasDG_ENV.Rows(1).Cells(11 * k + j).Value))
                    Mmax = Math.Max(Mmax, Math.Abs(Val(SolicitacionesVigasDG_ENV.Rows(2).Cells(11 * k + j).Value)))
                    If j <= 3 Then MizqN = Math.Max(MizqN, Mneg)
                    If j >= 7 Then MderN = Math.Max(MderN, Mneg)
                Next
                ' At least two bars, or more to reach AsMin: 430 mm² with Ab = 129 mm² gives 4.
                ' Continuas keeps the largest count so far, so span k is compared only with spans
                ' 0 to k.
                Dim nMin As Integer = Math.Max(2, Math.Ceiling(AsMin / Ab))
                Continuas(0) = Math.Max(Continuas(0), nMin)
                Continuas(1) = Math.Max(Continuas(1), nMin)
                Dim X0 As Double = BeamSpans(k, 1), L As Double = BeamSpans(k, 2)
                ' Extra bottom bars cover what the continuous bars do not, in renglón 2, starting
                ' at L/8 and running 3L/4. A 6 m span starting at 0 gets bars from 0.75 to 5.25.
                Dim nInf As Integer = Math.Ceiling(AceroRequeridoViga(Mmax, b, d, fc, fy) / Ab) - Continuas(1)
                If nInf > 0 Then AgregarBarraViga(nInf, Barra, X0 + L / 8, L * 3 / 4, "Inferior", 2)
                ' Each support keeps the larger steel demand and the larger L/3 of its two
                ' neighbouring spans.
                Apoyo(k, 0) = Math.Max(Apoyo(k, 0), AceroRequeridoViga(MizqN, b, d, fc, fy))
                Apoyo(k + 1, 0) = Math.Max(Apoyo(k + 1, 0), AceroRequeridoViga(MderN, b, d, fc, fy))
                Apoyo(k, 1) = Math.Max(Apoyo(k, 1), L / 3)
                Apoyo(k + 1, 1) = Math.Max(Apoyo(k + 1, 1), L / 3)
            Next
            For k = 0 To N + 1
                ' Xa is the start of span k, or the end of the last span for the final support.
                ' Top bars run L/3 to either side, clipped 5 cm from the beam ends; Xa = 6.4 with
                ' neighbours of 6 and 4.5 gives 4.4 to 8.4.
                Dim nSup As Integer = Math.Ceiling(Apoyo(k, 0) / Ab) - Continuas(0)
                Dim Xa As Double = If(k <= N, BeamSpans(k, 1), BeamSpans(N, 1) + BeamSpans(N, 2))
                Dim Xi As Double = Math.Max(0.05, Xa - Apoyo(k, 1)), Xf As Double = Math.Min(Lt - 0.05, Xa + Apoyo(k, 1))
                If nSup > 0 Then AgregarBarraViga(nSup, Barra, Xi, Xf - Xi, "Superior", 2)
            Next
            ' Continuous bars run the full beam less 5 cm at each end, in renglón 1. They are
            ' added after the extras, so they appear last in the grid.
            AgregarBarraViga(Continuas(0), Barra, 0.05, Lt - 0.1, "Superior", 1)
            AgregarBarraViga(Continuas(1), Barra, 0.05, Lt - 0.1, "Inferior", 1)
            ' Stirrups are rebuilt span by span in the same Borde-Centro-Borde layout as
            ' DistribuirEstribos_Click, and each span's column becomes the current geometry cell.
            EstribosVigasDG.Rows.Clear()
            For k = 0 To UBound(BeamSpans, 1)
                BeamGeomDG.CurrentCell = BeamGeomDG.Rows(0).Cells(2 * k + 1)
                Dim h As Double = BeamGeomDG.Rows(2).Cells(2 * k + 1).Value / IDUnitsConv(9)
                Dim Barra2 As Integer = BarraEstribo()
                Dim s() As Double = SeparacionesEstribos(h, Barra2, BeamSpans(k, 1) + BeamSpans(k, 2) / 2)
                Dim a As Double = BeamSpans(k, 1) + 0.05, z As Double = BeamSpans(k, 1) + BeamSpans(k, 2) - 0.05
                Dim Lc As Double = Math.Min(2 * h, (z - a) / 2)
                AgregarZonaEstribos(a, a + Lc, s(0), Barra2, "Borde")
                AgregarZonaEstribos(z - Lc, z, s(0), Barra2, "Borde")
                ' The centre zone starts and ends one confinement spacing inside the edge zones,
                ' and is added only if that range exceeds the centre spacing.
                If z - Lc - a - Lc - 2 * s(0) > s(1) Then AgregarZonaEstribos(a + Lc + s(0), z - Lc - s(0), s(1), Barra2, "Centro")
            Next
            ' The first bar and the first stirrup zone become current, so the ribbon controls have
            ' a row to work on.
            If RefuerzoColocadoDG.RowCount > 0 Then RefuerzoColocadoDG.CurrentCell = RefuerzoColocadoDG.Rows(0).Cells(0)
            If EstribosVigasDG.RowCount > 0 Then EstribosVigasDG.CurrentCell = EstribosVigasDG.Rows(0).Cells(0)
            WriteBeamGeom()
            RefreshAllBeam()
        Catch ex As Exception
            ' An exception leaves in the grids whatever rows were added before it; it is only
            ' reported on the console.
            Consola.AppendText("Error en el diseño automático de la viga: " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub AgregarBarraViga(n As Integer, Barra As Integer, X0 As Double, L As Double, Cara As String, Renglon As Integer)
        ' Zero or negative counts and lengths are skipped, so a span that needs no extra bars adds
        ' no row.
        If n <= 0 Or L <= 0 Then Exit Sub
        ' Rows get hooks "0", fila 1 and a torsion flag of 0. The length is converted with
        ' IDUnitsConv(8) and the start with IDUnitsConv(0).
        RefuerzoColocadoDG.Rows.Add(n, Barra, Math.Round(L * IDUnitsConv(8), 3), Math.Round(X0 * IDUnitsConv(0), 3), "0", "0", Cara, Renglon, 1, 0)
    End Sub

#End Region

End Class
