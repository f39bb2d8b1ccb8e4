' Writes the DXF entities for a column elevation. AlzadoRefuerzoDXF draws the bars that rise from
' the base of one grid column. AjustesDXF draws the separate runs of non-zero counts found at
' lower row indexes than the first 0 counted from the end of that column. DibujoConvencionDXF
' draws the small legend symbol beside each bar label, and EstribosDXF labels or dimensions the
' stirrups level by level. Every routine appends entity text to the shared DxfEntities buffer,
' dimension blocks to DxfBlocks and their records to DxfHT, and advances the shared DXFid counter
' after each entity, so calls must run in sequence. Bar data comes from module-level arrays
' (barras, Cantidad, Tausar, alturas, alturasV, alturaAcumulada) and from Settings text boxes,
' which are converted to Double when added to numbers; lengths are kept at tenths by shifting one
' end of each bar.
Imports DXFGO
Imports draraTro.DibujoRefuerzo
Module DibujoRefuerzoDXF

    ''' <summary>
    ''' Origin point read by EstribosDXF, which uses its x for label placement and its y as the base
    ''' of the stirrup heights; nothing in this module assigns it.
    ''' </summary>
    Public puntoinicial(2) As Double
    '___________________________________________________________
    'Subrutina para dibujar el refuerzo en alzado

    Public Sub AlzadoRefuerzoDXF(Mode As String, celda As Integer, convencion As String, ubicacion As Integer, DataGridSender As Object, GeomGridSender As Object)

        Dim j, sobran As Integer
        ' Three x,y vertex pairs for LWpolyline, in the order x0, y0, x1, y1, x2, y2; reused for
        ' the first bar, each extra bar and the top piece.
        Dim pos(5) As Double
        ' A and B are the bottom and top of the current straight segment (index 0 is x, index 1 is
        ' y, and index 2 stays 0). C(0) is the x where lap dimensions are drawn.
        Dim A(2) As Double
        Dim B(2) As Double
        Dim C(2) As Double
        Dim TextPoint(2) As Double
        Dim AreaTextVar, LongitudRef As Double
        ' Diameter notation from settings. It is concatenated between the count and the bar
        ' notation in every label.
        Dim NotaciondeDiam As String = Settings.NotacionDiamTB.Text
        Dim Redondeo As String = Settings.RedondeoTB.Text
        Dim Alargue(2) As Double

        ' With CustomCB1 checked, each length is scaled by 10, rounded to an integer and printed
        ' with "00". For example, 3.47 becomes 34.7, then 35, printed "35", and 0.6 prints "06".
        If Settings.CustomCB1.Checked = True Then Redondeo = "00"

        ' %%c is the AutoCAD text control code that renders a diameter sign, so a literal ∅ in the
        ' setting is swapped for it before it goes into DXF text.
        If NotaciondeDiam = "∅" Then
            NotaciondeDiam = "%%c"
        End If

        ' InfoAlturas runs first; everything below reads barras, Cantidad, Tausar, alturas,
        ' alturasV, ganchos and AlturaFinal as they stand after this call.
        InfoAlturas(Mode, celda, DataGridSender, GeomGridSender)

        ' Drawing continues when a second entry exists and is non-zero. Otherwise the method
        ' returns only if barras(0) is also 0, so a single non-zero entry still draws the first
        ' bar.
        If UBound(barras) > 0 AndAlso barras(1) <> 0 Then
        ElseIf barras(0) = 0 Then
            Exit Sub
        End If

        'SI ES UN LEVEL PAR, TOCA SUMARLE LA PISO FINAL QUE SE ENCUENTRA EN EL GEOMGRID
        AlturaFinal = AlturaFinal + Settings.EntreS.Text + Settings.AnclajeF.Text + RebarStartPoint(1)
        ' AlturaFinal has just been raised by EntreS + AnclajeF + RebarStartPoint(1); the +
        ' operator converts the text box contents to Double. OneLevelEven takes a separate path
        ' that either shortens Tausar or draws one complete bar and returns.
        If OneLevelEven = True Then

            ' A 0 in the second-to-last grid row leaves Tausar with two entries, the second
            ' holding the lap of the first bar size, and drawing falls through to the normal path.
            ' Any other value draws one bar hooked at both ends, then returns.
            If DataGridSender.Rows(DataGridSender.RowCount - 2).Cells(celda).Value = 0 Then
                ReDim Tausar(1)
                Tausar(1) = traslapos(barras(0))

            Else

                '********************************************************************************************
                'Dibujada de la poliline en Autocad para los traslapes faltantes en el último nivel 
                Dim ALZADOPOLINEA(7) As Double
                ' Four vertices in order: bottom hook tip, bottom corner, top corner at
                ' AlturaFinal less the hook cover, and top hook tip. The bottom hook length comes
                ' from the first bar size and the top hook from the last.
                ALZADOPOLINEA(0) = RebarStartPoint(0) + ganchos(barras(0)) + Settings.SeparacionTraslaposTB.Text
                ALZADOPOLINEA(1) = RebarStartPoint(1)
                ALZADOPOLINEA(2) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                ALZADOPOLINEA(3) = ALZADOPOLINEA(1)
                ALZADOPOLINEA(4) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                ALZADOPOLINEA(5) = AlturaFinal - Settings.RecubrimientoGanchoTB.Text
                ALZADOPOLINEA(6) = ALZADOPOLINEA(4) + ganchos(barras(UBound(barras)))
                ALZADOPOLINEA(7) = ALZADOPOLINEA(5)
                ' Cleared so the next call takes the normal path.
                OneLevelEven = False
                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, ALZADOPOLINEA, False, 0))
                DXFid = DXFid + 1


                ' Bottom hook plus vertical leg plus top hook. For example, hooks of 0.3 and 0.25
                ' on a 6.0 leg give a label length of 6.55.
                LongitudRef = ALZADOPOLINEA(0) - ALZADOPOLINEA(2) + ALZADOPOLINEA(5) - ALZADOPOLINEA(3) + ALZADOPOLINEA(6) - ALZADOPOLINEA(4)
                ' The label sits a third of the bar length above the start and 0.1 left of it. j
                ' has not been assigned yet and is 0, so PesoRef and the label use the first
                ' entries of barras and Cantidad.
                TextPoint(1) = RebarStartPoint(1) + LongitudRef / 3
                TextPoint(0) = RebarStartPoint(0) - 0.1
                'AREA Y PESO 
                PesoRef(LongitudRef, barras(j), Cantidad(j), True, True)

                ' SE AGREGA EL VALOR DEL TEXTO PARA EL LEVEL par *****

                If Settings.CustomCB1.Checked = True Then
                    LongitudRef = Math.Round(LongitudRef * 10, 0)
                End If
                ' The label is rotated 90 degrees and reads: count, diameter notation,
                ' NotacionRefuerzo of the size, length notation, then the length rounded to two
                ' decimals and formatted with Redondeo. Double.Parse receives the rounded Double
                ' through implicit string conversion.
                DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, TextPoint(0) - Maintextheight, TextPoint(1), Maintextheight, MtextWidth, Cantidad(j) & NotaciondeDiam & NotacionRefuerzo(barras(j)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LongitudRef, 2)).ToString(Redondeo), TextStyle, 90))


                '***************************************************************************


                DXFid = DXFid + 1
                ' The legend symbol goes half a text height left of the label anchor and one text
                ' height below it. DibujoConvencionDXF advances DXFid itself.
                DibujoConvencionDXF(TextPoint(0) - Maintextheight / 2, TextPoint(1) - Maintextheight, convencion)

                ' Hook lengths are written only outside the Custom layout: the bottom one 0.2
                ' below the start, the top one SeparacionTXTvertTB above the top corner.
                If Settings.CustomCB1.Checked = False Then
                    'PARA EL LEVEL PAR SOLO SE DIBUJA EL GANCHO
                    TextPoint(0) = RebarStartPoint(0) + Settings.SeparacionTXTvertTB.Text
                    TextPoint(1) = RebarStartPoint(1) - 0.2
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, TextPoint(0), TextPoint(1), ScdryTextHeight, Double.Parse(ganchos(barras(0))).ToString(Redondeo), 0, TextStyle))
                    DXFid = DXFid + 1

                    TextPoint(1) = ALZADOPOLINEA(5) + Settings.SeparacionTXTvertTB.Text
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, TextPoint(0), TextPoint(1), ScdryTextHeight, Double.Parse(ganchos(barras(UBound(barras)))).ToString(Redondeo), 0, TextStyle))
                    DXFid = DXFid + 1
                End If

                Exit Sub

            End If
        End If

        '********************************************************************************************
        'Dibujada de la poliline en Autocad; 
        pos(0) = RebarStartPoint(0) + ganchos(barras(0)) + Settings.SeparacionTraslaposTB.Text
        ' First bar: the polyline runs from the bottom hook tip, a hook of barras(0) to the right
        ' of the leg, to the corner at the start y, then straight up. Only the top y, pos(5),
        ' depends on Mode and ubicacion.
        pos(1) = RebarStartPoint(1)
        pos(2) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
        pos(3) = pos(1)
        pos(4) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text


        ' By default the top stops half a lap past the middle of a level. With "par" that is the
        ' second level, after alturas(1) and alturasV(1); otherwise it is the first level.
        If Mode = "par" Then
            pos(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) + alturasV(1) + alturas(2) / 2 + Tausar(1) / 2
        Else
            pos(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) / 2 + Tausar(1) / 2
        End If


        If ubicacion = 1 And Mode = "par" Then
            ' Gives EntreS + AnclajeF + alturas(1) + alturasV(1) + Tausar(1) above the start.
            pos(5) = pos(5) - alturas(2) / 2 + Tausar(1) / 2
        End If

        If ubicacion = 1 And Mode <> "par" Then
            pos(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + Tausar(1)
        End If

        If ubicacion = 1 And Mode = "todos" Then
            pos(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) + alturasV(1) + Tausar(1)
        End If

        ' The pos(0), pos(2) and pos(3) terms cancel, leaving Round(pos(5) + 0.03, 1). For
        ' example, 4.26 becomes 4.3 and 4.21 becomes 4.2.
        pos(5) = Math.Round(pos(2) - pos(0) + pos(5) - pos(3) - pos(2) + pos(3) + pos(0) + 0.03, 1)

        ' Bar length is the hook pos(0) - pos(2) plus the leg pos(5) - pos(3), increased by 0.04
        ' and rounded to tenths.
        LongitudRef = Math.Round(pos(0) - pos(2) + pos(5) - pos(3) + 0.04, 1)

        ' Moves the top so that hook plus leg equals the rounded length exactly. For example, with
        ' hook 0.25, start y 0 and pos(5) 4.3, 4.55 + 0.04 rounds to 4.6, so pos(5) rises by 0.05
        ' to 4.35.
        pos(5) = pos(5) + LongitudRef - (pos(0) - pos(2) + pos(5) - pos(3))

        ' Recomputed after the shift. In the example, 4.6 + 0.04 still rounds to 4.6, so the label
        ' matches the drawn polyline.
        LongitudRef = Math.Round(pos(0) - pos(2) + pos(5) - pos(3) + 0.04, 1)

        DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, pos, False, 0))
        DXFid = DXFid + 1


        '********************************************************************************************
        'Dibujado del peso del primer Refuerzo 
        PesoRef(LongitudRef, barras(j), Cantidad(j), False, True)

        TextPoint(0) = RebarStartPoint(0)

        ' With "par" the label sits a third of the way up the bar; otherwise it sits AnclajeF / 2
        ' above the start.
        If Mode = "par" Then
            TextPoint(1) = RebarStartPoint(1) + LongitudRef / 3
        Else
            TextPoint(1) = RebarStartPoint(1) + Settings.AnclajeF.Text / 2
        End If

        ' SE AGREGA EL VALOR DEL TEXTO PARA EL LEVEL par *****
        If Settings.CustomCB1.Checked = True Then
            LongitudRef = Math.Round(LongitudRef * 10, 0)
        End If
        ' Same label layout as the one-level case, but the length is rounded to one decimal and
        ' followed by a space.
        DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, TextPoint(0) - Maintextheight, TextPoint(1), Maintextheight, MtextWidth, Cantidad(j) & NotaciondeDiam & NotacionRefuerzo(barras(j)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LongitudRef, 1)).ToString(Redondeo) & " ", TextStyle, 90))

        '***************************************************************************
        DXFid = DXFid + 1
        DibujoConvencionDXF(TextPoint(0) - Maintextheight / 2, TextPoint(1) - Maintextheight, convencion)

        Dim d As Integer

        ' The bottom hook length is written 0.2 below the start, offset right by
        ' SeparacionTXTvertTB.
        TextPoint(0) = RebarStartPoint(0) + Settings.SeparacionTXTvertTB.Text
        TextPoint(1) = RebarStartPoint(1) - 0.2
        If Settings.CustomCB1.Checked = False Then
            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, TextPoint(0), TextPoint(1), ScdryTextHeight, Double.Parse(ganchos(barras(0))).ToString(Redondeo), 0, TextStyle))
            DXFid = DXFid + 1
        End If

        '************************ALZADO DE SOBRANTES DEL ACERO OBLIGATORIO ***


        ' ESTABLECEMOS LAS COORDENADAS  DEL INICIAL Y FINAL (DOS PUNTOS)
        A(0) = RebarStartPoint(0)
        ' A..B is the lap zone at the top of the first bar, on the start x. A(1) is one lap
        ' Tausar(1) below the top, rounded to 0.01, and B(1) is the top itself. The next segment
        ' starts at A and is dimensioned against this B.
        A(1) = Math.Round(pos(5) - Tausar(1), 2)
        B(0) = A(0)
        B(1) = A(1) + Tausar(1)
        ' C(0), 0.35 right of the start, is the x of every lap dimension line. TextPoint(0) is the
        ' label x for the next straight segment.
        C(0) = RebarStartPoint(0) + 0.35
        TextPoint(0) = RebarStartPoint(0) + 0.25

        ' Nothing beyond the first bar is drawn when the second-to-last row of the grid column
        ' holds 0.
        If DataGridSender.Rows(DataGridSender.RowCount - 2).Cells(celda).Value = 0 Then Exit Sub

        If Mode = "par" Then
            d = 2
        Else
            d = 1
        End If

        If ubicacion = 1 And Mode = "todos" Then d = 2

        ' loop por cada cant de varilla para cada piso
        j = 1


        ' Each pass handles one further entry of barras. It may draw an extra hooked bar for bars
        ' that stop, then draws the straight segment of entry j lapping onto the previous bar and
        ' advances d. The last pass stops after the extra-bar step.
        For x = 1 To UBound(barras)
            'FOR X: Sobrantes ************************************************************
            sobran = 0
            ' An extra bar is drawn only below level PisoFinal2 and only when the count falls from
            ' entry x to entry x + 1; reading Cantidad(x + 1) on the last pass needs an entry past
            ' UBound(barras).
            If d <> PisoFinal2 And Cantidad(x) - Cantidad(x + 1) > 0 Then
                ' countermpty restarts at 0 on each pass of the For x loop.
                Dim countermpty As Integer = 0
                ' Scans four rows starting 2 × d rows before the end of the grid and moving to
                ' lower indexes, comparing each with the row before it. For example, with RowCount
                ' 12 and d 1, rows 10, 9, 8 and 7 are checked, and countermpty counts the equal
                ' pairs before the first change.
                For y = -2 * d + DataGridSender.RowCount To -2 * d + DataGridSender.RowCount - 3 Step -1
                    ' This handler stays active until fin. A run-time error in the scan, such as
                    ' row y-1 being -1, resumes at fin.
                    On Error GoTo fin
                    'If columna con valor diferente a cero
                    If DataGridSender.Rows(y).Cells(celda).Value <> DataGridSender.Rows(y - 1).Cells(celda).Value Then
                        '
                        sobran = DataGridSender.Rows(y).Cells(celda).Value - DataGridSender.Rows(y - 1).Cells(celda).Value

                        ' A change down to 0 ends the search with no extra bar.
                        If DataGridSender.Rows(y - 1).Cells(celda).Value = 0 Then sobran = 0 : GoTo fin
                        ' A rise in count skips the extra-bar drawing and reaches fin with sobran
                        ' reset to 0.
                        If sobran < 0 Then sobran = 0 : GoTo fin

                        'SE ASUMIRA QUE SI ES COLUMNA CON VALOR CERO ES UN REMATE DE COLUMNA
                        Exit For
                    End If
                    countermpty = countermpty + 1
                Next

                ' Extra bars on even passes sit 0.2 left of A and odd ones 0.1 left, alternating
                ' between two offsets.
                If x <> 1 And x Mod 2 = 0 Then
                    pos(0) = A(0) - 0.2
                Else
                    pos(0) = A(0) - 0.1
                End If
                pos(1) = A(1)
                pos(2) = pos(0)

                ' Top of the extra bar: with no equal rows before the change it stops at
                ' alturaAcumulada(d) less the hook cover, and with one to three it reaches
                ' alturaAcumulada(d + 1) less the cover. With four, meaning no change was found,
                ' it is skipped through fin.
                If countermpty = 0 Then
                    pos(3) = alturaAcumulada(d) - Settings.RecubrimientoGanchoTB.Text
                ElseIf countermpty <= 3 Then
                    pos(3) = alturaAcumulada(d + 1) - Settings.RecubrimientoGanchoTB.Text
                Else
                    sobran = 0
                    GoTo fin
                End If

                ' The hook points left of the leg, so pos(4) - pos(2) is minus the hook length.
                pos(4) = pos(2) - ganchos(barras(x))
                pos(5) = pos(3)

                ' Shifts the start by the excess of (leg − hook) over its one-decimal rounding.
                ' For example, with leg 3.47 and hook 0.3, 3.17 rounds to 3.2, so pos(1) drops
                ' 0.03 and the leg becomes 3.50.
                pos(1) = pos(1) + (pos(3) - pos(1) + pos(4) - pos(2) - Math.Round(pos(3) - pos(1) + pos(4) - pos(2), 1))
                '***********************************************************************************
                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, pos, False, 0))
                DXFid = DXFid + 1




                ' Leg plus hook, since pos(2) - pos(4) is the hook length: 3.50 + 0.3 = 3.80 in
                ' the example. The weight call passes sobran as the count and barras(j), where j
                ' is the entry counter rather than x.
                LongitudRef = pos(3) - pos(1) - pos(4) + pos(2)
                '********************************************************************************************
                'Dibujado del peso
                PesoRef(LongitudRef, barras(j), sobran, False, True)

                '********************************************************************************************
                'DXF en Autocad dibujado del gancho 
                TextPoint(0) = pos(4) - 0.1
                TextPoint(1) = pos(5) + Settings.SeparacionTXTvertTB.Text

                If Settings.CustomCB1.Checked = False Then
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, TextPoint(0), TextPoint(1), ScdryTextHeight, Double.Parse(ganchos(barras(x))).ToString(Redondeo), 0, TextStyle))
                    DXFid = DXFid + 1
                End If
                '********************************************************************************************
                'DXF en Autocad dibujado del text de área peso(Ej.: "2barras%%c5") 
                If countermpty = 0 Then
                    ' The label sits 0.2 above the start when the extra bar ends at level d, and
                    ' at half its length when it reaches d + 1.
                    TextPoint(1) = A(1) + 0.2
                Else
                    TextPoint(1) = A(1) + LongitudRef / 2
                End If


                TextPoint(0) = pos(4) + Settings.SeparacionTXTvertTB.Text
                AreaTextVar = TextPoint(0)

                ' SE AGREGA EL VALOR DEL TEXTO PARA EL LEVEL PAR *****
                If Settings.CustomCB1.Checked = True Then
                    LongitudRef = Math.Round(LongitudRef * 10, 0)
                End If

                DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, TextPoint(0) - Maintextheight, TextPoint(1), Maintextheight, MtextWidth, sobran & NotaciondeDiam & NotacionRefuerzo(barras(j)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LongitudRef, 1)).ToString(Redondeo) & " ", TextStyle, 90))

                '********************************************************************************************

                'DXF para la convencion del sobrante de refuerzo
                DXFid = DXFid + 1
                DibujoConvencionDXF(TextPoint(0) - Maintextheight / 2, TextPoint(1) - Maintextheight, convencion)

                ' Restores the label x for the straight segment drawn later in this pass.
                TextPoint(0) = RebarStartPoint(0) + 0.3

            End If
' Every pass reaches fin, whether an extra bar was drawn, skipped, or interrupted by a run-time
' error in the scan.
fin:        'FIN OF FOR X **************************************************************************
            ' On Error GoTo -1 clears the active error state so that On Error GoTo fin can trap
            ' again on the next pass; On Error GoTo 0 turns trapping off for the rest of this
            ' pass.
            On Error GoTo -1
            On Error GoTo 0

            ' No straight segment follows the last entry; the top piece after the loop finishes
            ' the column.
            If x = UBound(barras) Then Exit For
            'SOLAPES ************************************************************************************************

            Alargue(0) = B(0)
            ' Alargue keeps the previous segment's top, so the lap dimension below runs from the
            ' new bottom A up to it.
            Alargue(1) = B(1)

            '_____********************************______________________
            'SE ASUME QUE UBICACION "SUPERIOR" SIGNIFICA QUE LOS REFUERZOS SON CONTINUOS EN EL MODO TODOS
            If Mode = "todos" Then
                B(1) = A(1) + Tausar(j) / 2 + alturas(d) / 2 + alturasV(d) + alturas(d + 1) / 2 + Tausar(j + 1) / 2
            Else
                B(1) = A(1) + Tausar(j) / 2 + alturas(d) / 2 + alturasV(d) + alturas(d + 1) + alturasV(d + 1) + alturas(d + 2) / 2 + Tausar(j + 1) / 2
            End If

            ' ********cotas del traslapo vertical****
            If ubicacion = 1 And Mode = "todos" Then
                B(1) = A(1) + alturas(d) + alturasV(d) + Tausar(j + 1)
            End If
            If ubicacion = 1 And Mode <> "todos" Then
                B(1) = A(1) + alturas(d) + alturasV(d) + alturas(d + 1) + alturasV(d + 1) + Tausar(j + 1)
            End If
            ' Keeps B two decimals above A. The next statement moves A by the excess of B − A over
            ' its tenths rounding. For example, with A 4.2 and B 7.37, 3.17 rounds to 3.2, so A
            ' drops to 4.17 and the segment is exactly 3.20 long.
            B(1) = Math.Round(B(1) - A(1), 2) + A(1)

            '********************************************************************************
            A(1) = A(1) + (B(1) - A(1) - Math.Round(B(1) - A(1), 1))

            ' Lap dimension from A to Alargue at x C(0). Outside Custom it is a full DXF
            ' dimension: a record in DxfHT, a block in DxfBlocks (after which DXFid jumps by 14)
            ' and the DimensionV entity. All three share one DXFBlockId, which is then
            ' incremented. In Custom only the value is written, rotated 90 degrees and formatted
            ' "0.00".
            If Settings.AcotarTraslaposCB.Checked = True Then
                If Settings.CustomCB1.Checked = False Then
                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, A, Alargue, C, False, Double.Parse(Math.Round(Alargue(1) - A(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, A, Alargue, C, "", EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1

                Else
                    DxfEntities.AppendText(DXF.Text(DXFid, InternalDimstyle, C(0), (A(1) + Alargue(1)) / 2 - 0.2, ScdryTextHeight, Double.Parse(Math.Round(Alargue(1) - A(1), 2)).ToString("0.00"), 90, TextStyle))
                    DXFid = DXFid + 1
                End If
            End If


            'RUTINA PARA ACOTAR CON LA COTA DE REFERENCIA DEL NIVEL DEL COLUMNAS
            If Settings.CotaRefNivelColCB.Checked = True Then
                ' Dimensions from the level reference alturaAcumulada(d - 1) up to the segment
                ' start A, in the same three-part form as the lap dimension.
                Dim AXC(2) As Double
                AXC(0) = A(0)
                AXC(1) = alturaAcumulada(d - 1)

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, AXC, A, C, False, Double.Parse(Math.Round(A(1) - AXC(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                DXFid = DXFid + 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, AXC, A, C, "", EscalaGeneral))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1
            End If
            '**********************************************************************************
            DxfEntities.AppendText(DXF.Line(DXFid, Reinforcementlayer, A(0), A(1), B(0), B(1)))
            DXFid = DXFid + 1
            ' The weight counts only the bars that continue past this level, Cantidad(j) - sobran;
            ' sobran is 0 whenever no extra bar was drawn in this pass.
            PesoRef(B(1) - A(1), barras(j), Cantidad(j) - sobran, False, False)

            ' The label sits 0.4 below the middle of the segment.
            TextPoint(1) = A(1) + (B(1) - A(1)) / 2 - 0.4


            LongitudRef = Math.Round(B(1) - A(1), 1)

            If Settings.CustomCB1.Checked = True Then
                LongitudRef = Math.Round(LongitudRef * 10, 0)
            End If

            DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, TextPoint(0) - Maintextheight, TextPoint(1), Maintextheight, MtextWidth, Cantidad(j) - sobran & NotaciondeDiam & NotacionRefuerzo(barras(j)) & Settings.NotacionLongitudTB.Text & Double.Parse(LongitudRef).ToString(Redondeo), TextStyle, 90))


            DXFid = DXFid + 1
            DibujoConvencionDXF(TextPoint(0) - Maintextheight / 2, TextPoint(1) - Maintextheight, convencion)


            ' Alternates lanes. After an even j, the next bar returns to the start x with its
            ' label 0.25 to the right; after an odd j, it moves SeparacionTraslaposTB to the right
            ' with its label at the start x, so lapped bars are drawn side by side.
            If j Mod 2 = 0 Then
                A(0) = RebarStartPoint(0)

                TextPoint(0) = RebarStartPoint(0) + 0.25
            Else
                A(0) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                TextPoint(0) = RebarStartPoint(0)
            End If

            B(0) = A(0)
            ' The next bar starts one lap Tausar(j + 1) below this bar's top; the next pass
            ' dimensions that overlap.
            A(1) = Math.Round(B(1) - Tausar(j + 1), 2)

            j = j + 1
            'Aquí se comenta el solapamiento de las cantidades tanto en modo par como todos
            If Mode = "todos" Then
                d = d + 1
            Else
                d = d + 2
            End If

            ' Stops before a later pass would read alturas(d + 1) past the end of the array.
            If d + 1 > UBound(alturas) Then
                Exit For
            End If
            'FINAL OF FOR CANTI BARRAS

        Next

        'FIN FOR X SOLAPES ***********************************
        '*****************************************************
        '************TECHO DE SOBRANTES*********

        If UbicacionFinal = Nothing Or (UbicacionFinal = "Superior" And (PisoFinal + 1) / 2 <> PisoFinal) Then


            ' Top piece, reached with no UbicacionFinal or with "Superior" when PisoFinal is not
            ' 1, because (PisoFinal + 1) / 2 equals PisoFinal only for 1. It draws a bar from one
            ' lap below B up to AlturaFinal less the hook cover, with a hook pointing right. In
            ' "impar" sobran is cleared so the full count is used.
            If Mode = "impar" Then
                sobran = 0
            End If

            ' ESTABLECEMOS LAS COORDENADAS  DEL INICIAL Y FINAL (DOS PUNTOS)
            '*************************************
            pos(0) = A(0)
            ' Starts one lap below the last top, using the last Tausar entry, on the current lane
            ' A(0).
            pos(1) = B(1) - Tausar(UBound(Tausar))
            pos(2) = A(0)

            pos(3) = AlturaFinal - Settings.RecubrimientoGanchoTB.Text
            pos(4) = A(0) + ganchos(barras(UBound(barras)))
            pos(5) = pos(3)

            ' Same tenths adjustment as for extra bars, but the hook points right, so it uses leg
            ' plus hook. For example, leg 2.93 with hook 0.3 gives 3.23, which rounds to 3.2, so
            ' pos(1) rises 0.03 and the total becomes 3.20.
            pos(1) = pos(1) + (pos(3) - pos(1) + pos(4) - pos(2) - Math.Round(pos(3) - pos(1) + pos(4) - pos(2), 1))

            ' A follows the adjusted start so the lap dimension matches the drawn bar.
            A(1) = pos(1)
            If Settings.AcotarTraslaposCB.Checked = True Then
                If Settings.CustomCB1.Checked = False Then
                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, A, B, C, False, Double.Parse(Math.Round(B(1) - A(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, A, B, C, "", EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1
                Else
                    DxfEntities.AppendText(DXF.Text(DXFid, InternalDimstyle, C(0), (A(1) + B(1)) / 2 - 0.2, ScdryTextHeight, Double.Parse(Math.Round(B(1) - A(1), 2)).ToString("0.00"), 90, TextStyle))
                    DXFid = DXFid + 1
                End If
            End If

            'RUTINA PARA ACOTAR CON LA COTA DE REFERENCIA DEL NIVEL DEL COLUMNAS
            If Settings.CotaRefNivelColCB.Checked = True Then
                Dim AXC(2) As Double
                AXC(0) = A(0)
                AXC(1) = alturaAcumulada(d - 1)

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, AXC, A, C, False, Double.Parse(Math.Round(A(1) - AXC(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                DXFid = DXFid + 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, AXC, A, C, "", EscalaGeneral))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1
            End If
            ' *************************************************************************************
            '********************************************************************************************
            'Dibujada de la poliline en Autocad 

            DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, pos, False, 0))
            DXFid = DXFid + 1


            '********************************************************************************************
            'Dibujado del peso
            LongitudRef = pos(3) - pos(1) + pos(4) - pos(2)
            PesoRef(LongitudRef, barras(j), Cantidad(j) - sobran, False, True)


            '********************************************************************************************
            'DXF en Autocad dibujado del gancho 
            TextPoint(0) = pos(2)
            ' The top hook length is written above the hook, the hook cover plus 0.05 over its y.
            TextPoint(1) = pos(5) + Settings.RecubrimientoGanchoTB.Text + 0.05
            If Settings.CustomCB1.Checked = False Then
                DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, TextPoint(0), TextPoint(1), ScdryTextHeight, Double.Parse(ganchos(barras(UBound(barras)))).ToString(Redondeo), 0, TextStyle))
                DXFid = DXFid + 1
            End If
            '********************************************************************************************
            'DXF para el mtext del área peso

            If d = PisoFinal2 Then
                ' The label sits 0.2 above the start once d has reached PisoFinal2, otherwise at
                ' half the length. It moves 0.1 further left when it would start below the
                ' previous top B(1).
                TextPoint(1) = A(1) + 0.2
            Else
                TextPoint(1) = A(1) + LongitudRef / 2
            End If
            TextPoint(0) = A(0) - 0.08
            If TextPoint(1) < B(1) Then
                TextPoint(0) = TextPoint(0) - 0.1
            End If

            ' SE AGREGA EL VALOR DEL TEXTO PARA EL LEVEL PAR *****
            If Settings.CustomCB1.Checked = True Then
                LongitudRef = Math.Round(LongitudRef * 10, 0)
            End If

            DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, TextPoint(0) - Maintextheight, TextPoint(1), Maintextheight, MtextWidth, Cantidad(j) - sobran & NotaciondeDiam & NotacionRefuerzo(barras(j)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LongitudRef, 1)).ToString(Redondeo) & " ", TextStyle, 90))

            DXFid = DXFid + 1
            DibujoConvencionDXF(TextPoint(0) - Maintextheight / 2, TextPoint(1) - Maintextheight, convencion)

        ElseIf UbicacionFinal = "Inferior" Then

            ' Straight-ending case. The last lap is dimensioned first with the current A and B; B
            ' is moved to the bar end afterwards.
            If Settings.AcotarTraslaposCB.Checked = True Then
                If Settings.CustomCB1.Checked = False Then
                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, A, B, C, False, Double.Parse(Math.Round(B(1) - A(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, A, B, C, "", EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1
                Else
                    DxfEntities.AppendText(DXF.Text(DXFid, InternalDimstyle, C(0), (A(1) + B(1)) / 2 - 0.2, ScdryTextHeight, Double.Parse(Math.Round(B(1) - A(1), 2)).ToString("0.00"), 90, TextStyle))
                    DXFid = DXFid + 1
                End If
            End If

            'RUTINA PARA ACOTAR CON LA COTA DE REFERENCIA DEL NIVEL DEL COLUMNAS
            If Settings.CotaRefNivelColCB.Checked = True Then
                Dim AXC(2) As Double
                AXC(0) = A(0)
                AXC(1) = alturaAcumulada(d - 1)

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, AXC, A, C, False, Double.Parse(Math.Round(A(1) - AXC(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                DXFid = DXFid + 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, AXC, A, C, "", EscalaGeneral))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1
            End If
            '*******************************************************************************


            B(1) = AlturaFinal - alturas(PisoFinal2) / 2 - alturasV(PisoFinal2)

            ' The last segment ends alturas(PisoFinal2) / 2 + alturasV(PisoFinal2) below
            ' AlturaFinal, and its length is then rounded to tenths. For example, with AlturaFinal
            ' 12.0, alturas 3.0, alturasV 0.5 and A 7.17, B starts at 10.0; the length 2.83 rounds
            ' to 2.8, so B becomes 9.97.
            B(1) = Math.Round(B(1) - A(1), 1) + A(1)


            DxfEntities.AppendText(DXF.Line(DXFid, Reinforcementlayer, A(0), A(1), B(0), B(1)))
            DXFid = DXFid + 1
            ' The weight uses the full Cantidad(j), while the label below prints Cantidad(j) -
            ' sobran.
            PesoRef(B(1) - A(1), barras(j), Cantidad(j), False, False)

            TextPoint(1) = A(1) + (B(1) - A(1)) / 2

            DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, TextPoint(0) - Maintextheight, TextPoint(1), Maintextheight, MtextWidth, Cantidad(j) - sobran & NotaciondeDiam & NotacionRefuerzo(barras(j)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(B(1) - A(1), 1)).ToString(Redondeo), TextStyle, 90))
            DXFid = DXFid + 1
            DibujoConvencionDXF(TextPoint(0) - Maintextheight / 2, TextPoint(1) - Maintextheight, convencion)

        End If

    End Sub

    '***************************************************************************
    ' Subrutina para darle forma a la convencion desde un circulo
    '*******************************************************************************
    Sub DibujoConvencionDXF(X As Double, Y As Double, ConventionType As String)
        ' Draws the legend symbol at (X, Y). A numeric ConventionType gives a circle of radius
        ' 0.055 plus a mark chosen by the value. Any other string is read as "text,flag": the text
        ' is written, and a ring is added when the flag is "C". Each entity advances the shared
        ' DXFid.
        Dim A(2) As Double
        Dim B(2) As Double
        Dim C(2) As Double
        Dim k As Integer = 1
        Dim Radio As Double = 0.055


        A(0) = X
        A(1) = Y

        ' IsNumeric picks the branch. The later comparisons convert the string to a number, so "3"
        ' and "3.0" both match 3.
        If IsNumeric(ConventionType) Then

            'CIRCULO DE LA CONVENCION
            DxfEntities.AppendText(DXF.Circle(DXFid, Barnotationlayer, X, Y, Radio))

            DXFid = DXFid + 1

            ' Seleccion para pintar los subtipos del hatch
            If ConventionType = 0 Then

                ' Value 0 draws one diagonal across the circle's bounding square, from lower left
                ' to upper right.
                B(0) = X - Radio
                B(1) = Y - Radio
                C(0) = X + Radio
                C(1) = Y + Radio

                DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, B(0), B(1), C(0), C(1)))
                DXFid = DXFid + 1

            ElseIf ConventionType = 1 Then

                ' Value 1 draws both diagonals, forming an X inside the circle.
                B(0) = X - Radio
                B(1) = Y - Radio
                C(0) = X + Radio
                C(1) = Y + Radio
                DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, B(0), B(1), C(0), C(1)))
                DXFid = DXFid + 1

                B(0) = X - Radio
                B(1) = Y + Radio
                C(0) = X + Radio
                C(1) = Y - Radio
                DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, B(0), B(1), C(0), C(1)))
                DXFid = DXFid + 1


            ElseIf ConventionType = 2 Then

            ElseIf ConventionType = 3 Then
                ' Values 3, 6 and 7 fill the circle with patternName at angles 0, 170 and 10.
                ' Value 2, and any number without a branch, leaves the circle empty.
                DxfEntities.AppendText(DXF.HatchCircle(DXFid, Barnotationlayer, patternName, X, Y, Radio, 0))
                DXFid = DXFid + 1

            ElseIf ConventionType = 6 Then
                DxfEntities.AppendText(DXF.HatchCircle(DXFid, Barnotationlayer, patternName, X, Y, Radio, 170))
                DXFid = DXFid + 1

            ElseIf ConventionType = 7 Then
                DxfEntities.AppendText(DXF.HatchCircle(DXFid, Barnotationlayer, patternName, X, Y, Radio, 10))
                DXFid = DXFid + 1

            ElseIf ConventionType = 4 Then

                ' Value 4: two passes, the second with k = -1, each draw a vertical and a
                ' horizontal tick from R to 1.9R, giving four ticks (up, right, down, left). With
                ' R 0.055, each tick runs from 0.055 to 0.1045 from the centre.
                For vuelta = 1 To 2

                    If vuelta = 2 Then k = -1

                    B(0) = X
                    B(1) = Radio * k + Y
                    C(0) = X
                    C(1) = 1.9 * Radio * k + Y

                    DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, B(0), B(1), C(0), C(1)))
                    DXFid = DXFid + 1

                    B(0) = X + Radio * k
                    B(1) = Y
                    C(0) = X + 1.9 * Radio * k
                    C(1) = Y
                    DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, B(0), B(1), C(0), C(1)))
                    DXFid = DXFid + 1
                Next

            ElseIf ConventionType = 5 Then
                ' Value 5 draws a concentric inner circle of radius R / 1.95, about 0.028.
                DxfEntities.AppendText(DXF.Circle(DXFid, Barnotationlayer, X, Y, Radio / (1.95)))
                DXFid = DXFid + 1
            End If

        Else
            ' Text symbols are anchored 0.1 below the given point.
            A(1) = A(1) - 0.1
            Dim SDRTEXT = Split(ConventionType, ",")

            ' The string must contain a comma, since part 1 is read directly. The flag "C" adds a
            ' ring of radius 0.15 × EscalaGeneral / 100 on Sdrytextlayer, which is 0.15 at scale
            ' 100.
            If SDRTEXT(1) = "C" Then
                DxfEntities.AppendText(DXF.Circle(DXFid, Sdrytextlayer, A(0), A(1), 0.15 * EscalaGeneral / 100))
                DXFid = DXFid + 1
            End If

            A(0) = A(0) + 0.05

            ' Text moves 0.05 right and is lowered 0.03 for a single character or 0.09 for longer
            ' text, then written rotated 90 degrees.
            If Len(SDRTEXT(0)) = 1 Then
                A(1) = A(1) - 0.03
            Else
                A(1) = A(1) - 0.09
            End If

            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, A(0), A(1), ScdryTextHeight, SDRTEXT(0), 90, TextStyle))
            DXFid = DXFid + 1

        End If
    End Sub

    '***************************************************************************
    'Subrutina para dar ajustes en DXF
    '*******************************************************************************
    Public Sub AjustesDXF(Mode As String, celda As Integer, convencion As String, ubicacion As Integer, DataGridSender As Object, GeomGridSender As Object)
        ' Draws the bar groups for the runs of non-zero counts in column celda that lie at lower
        ' row indexes than the first 0 counted from the end. It rebuilds alturaAcumulada from
        ' GeomGridSender and records each run in NumerosSobrantes. Then, for each run, it refills
        ' barras, Cantidad and Tausar and draws a first segment, lapped segments with extra hooked
        ' bars where counts drop, and an end piece chosen by the end row's Cells(1) text.
        Dim cuentotal, cuensobrantes, i, j, k, extremoincial, extremofinal As Integer
        Dim A(2) As Double
        Dim B(2) As Double
        Dim C(2) As Double
        Dim D(2) As Double
        Dim E(5) As Double
        Dim F(2) As Double
        Dim G(2) As Double
        Dim AreaTextVar, LongitudRef As Double
        Dim sobran As Integer
        ' Row n (1 to 9) describes run n. Column 1 holds its start row (the higher index), 2 its
        ' end row, 3 and 4 the Cells(1) text of those rows, and 5 and 6 their level numbers. Row 0
        ' and column 0 are not used.
        Dim NumerosSobrantes(9, 6) As Object
        Dim NotaciondeDiam As String = Settings.NotacionDiamTB.Text
        Dim Redondeo As String = Settings.RedondeoTB.Text
        Dim AjusteContinuo As Boolean = False
        Dim hatch As Boolean

        If Settings.CustomCB1.Checked = True Then Redondeo = "00"

        If NotaciondeDiam = "∅" Then
            NotaciondeDiam = "%%c"
        End If

        ' HAY QUE LIBERAR EL ARREGLO YA
        ReDim alturaAcumulada(GeomGridSender.RowCount - 1)
        ' Running height: index 0 is 0.4 + AnclajeF + EntreS, and each next entry adds Cells(2)
        ' and Cells(1) of GeomGrid rows taken from the last row toward the first. For example,
        ' with index 0 at 1.5 and a last row holding 3.0 and 0.5, index 1 is 5.0.
        alturaAcumulada(0) = 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text
        j = GeomGridSender.RowCount - 1
        For i = 0 To GeomGridSender.RowCount - 2

            alturaAcumulada(i + 1) = alturaAcumulada(i) + GeomGridSender.Rows(j).Cells(2).Value + GeomGridSender.Rows(j).Cells(1).Value
            j = j - 1
        Next

        cuentotal = DataGridSender.RowCount - 1

        ' Finds the highest row index whose count is 0 or Nothing. If there is none, the For
        ' leaves i at -1 and the While does nothing. Rows after that index are never scanned here.
        For i = cuentotal To 0 Step -1
            If DataGridSender.Rows(i).Cells(celda).Value = 0 Or DataGridSender.Rows(i).Cells(celda).Value = Nothing Then
                Exit For
            End If
        Next

        '*************************************************
        ' el aplicativo siempre lee todos los números de las armaduras para buscar los valores diferentes

        While i >= 0

            ' Si encuentra un valor de dibujo ..
            If DataGridSender.Rows(i).Cells(celda).Value <> 0 Then

                ' A non-zero row opens a new run. Its level is half the distance to the end of the
                ' grid, with odd rows rounded up. For example, with RowCount 10, row 8 gives level
                ' 1 and row 7 gives (10 - 7 + 1) / 2 = 2.
                cuensobrantes = cuensobrantes + 1
                NumerosSobrantes(cuensobrantes, 1) = i
                NumerosSobrantes(cuensobrantes, 3) = DataGridSender.Rows(i).Cells(1).Value

                If i Mod 2 = 0 Then
                    NumerosSobrantes(cuensobrantes, 5) = (DataGridSender.RowCount - NumerosSobrantes(cuensobrantes, 1)) / 2
                Else
                    NumerosSobrantes(cuensobrantes, 5) = (DataGridSender.RowCount - NumerosSobrantes(cuensobrantes, 1) + 1) / 2
                End If
            End If

            ' Buscando los ceros donde terminan las armaduras...
            For j = i To 0 Step -1

                ' The inner For moves i down together with j. k = 1 records that non-zero rows
                ' were passed, so the next 0 closes the run at i + 1, while a 0 met with k = 0
                ' only steps past that zero row. Either way the For exits at the first 0 and the
                ' While resumes from i.
                If DataGridSender.Rows(j).Cells(celda).Value = 0 Then

                    If k = 0 Then
                        i = i - 1
                    Else
                        k = 0
                        ' The run ends at the last non-zero row before the 0; its Cells(1) text
                        ' and level are stored the same way as the start's.
                        NumerosSobrantes(cuensobrantes, 2) = i + 1
                        NumerosSobrantes(cuensobrantes, 4) = DataGridSender.Rows(i + 1).Cells(1).Value
                        If NumerosSobrantes(cuensobrantes, 2) Mod 2 = 0 Then

                            NumerosSobrantes(cuensobrantes, 6) = (DataGridSender.RowCount - NumerosSobrantes(cuensobrantes, 2)) / 2
                        Else
                            NumerosSobrantes(cuensobrantes, 6) = (DataGridSender.RowCount - NumerosSobrantes(cuensobrantes, 2) + 1) / 2

                        End If
                    End If
                    Exit For
                Else
                    i = i - 1
                    k = 1
                End If
            Next

            ' VER SI ESTÁ LLEGANDO BASTANTE RAPIDO CUANDO PASA POR UNA COLUMNA O VIGA VACIA
            If i <= 0 And k = 1 Then
                ' A run still open after reaching row 0 ends at row 0, with level RowCount / 2.
                NumerosSobrantes(cuensobrantes, 2) = 0
                NumerosSobrantes(cuensobrantes, 4) = DataGridSender.Rows(0).Cells(1).Value
                NumerosSobrantes(cuensobrantes, 6) = (DataGridSender.RowCount - NumerosSobrantes(cuensobrantes, 2)) / 2
            End If
        End While

        Dim posmargen As Integer

        ' j now holds the number of runs found.
        j = cuensobrantes

        ' Levels change every two rows, so a step of 2 reads every level and a step of 4 reads
        ' every second level, matching the one- or two-level climb of the segments.
        If Mode = "todos" Then
            posmargen = 2
        Else
            posmargen = 4
        End If

        ' LOOP SOBRE TODAS LAS SOLDADURAS DE UNA COLUMNA****************************************************
        '*********************************************'
        For times = 1 To j
            ' Each run starts from single-element arrays. Tausar(0) is never filled in this
            ' method, so it stays 0.
            ReDim Tausar(0)
            ReDim barras(0)
            ReDim Cantidad(0)

            'Selección del PISO/NIVEL **************************************************

            If Mode = "impar" Then
                If NumerosSobrantes(times, 5) Mod 2 = 0 Then
                    If NumerosSobrantes(times, 3) = "Inferior" Then
                        extremoincial = 3
                    Else
                        extremoincial = 2
                    End If
                Else
                    If NumerosSobrantes(times, 3) = "Inferior" Then
                        extremoincial = 1
                    Else
                        extremoincial = 4

                    End If
                End If
            ElseIf Mode = "par" Then
                If NumerosSobrantes(times, 5) Mod 2 = 0 Then
                    If NumerosSobrantes(times, 3) = "Inferior" Then
                        extremoincial = 1
                    Else
                        extremoincial = 4
                    End If
                Else
                    If NumerosSobrantes(times, 3) = "Inferior" Then
                        extremoincial = 3
                    Else
                        extremoincial = 2
                    End If
                End If

            ElseIf Mode = "todos" Then

                If NumerosSobrantes(times, 3) = "Inferior" Then
                    extremoincial = 1
                Else
                    extremoincial = 2
                End If
            End If


            ' Coordenada lineal
            k = 1


            ' Entry 0 is the run's first bar: its size comes from column celda + 1 of the start
            ' row and its count from column celda.
            barras(k - 1) = DataGridSender.Rows(NumerosSobrantes(times, 1)).Cells(celda + 1).Value
            Cantidad(k - 1) = DataGridSender.Rows(NumerosSobrantes(times, 1)).Cells(celda).Value

            ' Puntos para localizar extremos
            ' La repetición se quita cuando j repite el valor para no aumentar el valor de la cantidad
            For j = NumerosSobrantes(times, 1) - extremoincial To NumerosSobrantes(times, 2) Step -posmargen

                ' Reads every posmargen-th row from the offset start toward the run's end row,
                ' stopping at a negative index or a 0 or Nothing count. Each accepted row appends
                ' a bar size, a count and a lap length.
                If j < 0 Then Exit For

                If DataGridSender.Rows(j).Cells(celda).Value = 0 Or DataGridSender.Rows(j).Cells(celda).Value = Nothing Then
                    Exit For
                Else
                    ' Estableciendo si se empieza en el mismo punto o con traslapo
                    If j Mod 2 = 0 Then
                        ' Level of row j, using the same half-distance rule as the run scan.
                        extremofinal = (DataGridSender.RowCount - j) / 2
                    Else
                        extremofinal = (DataGridSender.RowCount - j + 1) / 2
                    End If
                    ReDim Preserve barras(UBound(barras) + 1)
                    ReDim Preserve Cantidad(UBound(Cantidad) + 1)

                    barras(k) = DataGridSender.Rows(j).Cells(celda + 1).Value
                    Cantidad(k) = DataGridSender.Rows(j).Cells(celda).Value
                    ReDim Preserve Tausar(UBound(Tausar) + 1)

                    'Calculando los traslapos respectivos dependiendo de la longitud de la barras para el nivel
                    If traslapos(barras(k)) > traslapos(barras(k - 1)) Then
                        ' Lap at the joint between entries k - 1 and k: the larger traslapos of
                        ' the two sizes, times the square root of 21 / fc_bars at that level,
                        ' times ClaseTraslapoC. For example, with traslapos 0.6 and fc_bars 28,
                        ' the root is about 0.866, giving 0.52 × ClaseTraslapoC.
                        Tausar(k) = traslapos(barras(k)) * (21 / fc_bars(extremofinal)) ^ 0.5 * ClaseTraslapoC
                    Else
                        Tausar(k) = traslapos(barras(k - 1)) * (21 / fc_bars(extremofinal)) ^ 0.5 * ClaseTraslapoC
                    End If
                    k = k + 1
                End If
            Next
            ' One extra Cantidad entry, left at 0, lets the loop below read Cantidad(i + 1) on its
            ' last pass, where the drop equals the whole last count.
            ReDim Preserve Cantidad(UBound(Cantidad) + 1)
            '****************************************************************************

            ' DIBUJO DE LOS PUNTOS

            A(0) = RebarStartPoint(0) - 0.1
            B(0) = A(0)
            ' The first segment sits 0.1 left of the start x. F(0) is the dimension line x and
            ' G(0) the label x.
            F(0) = RebarStartPoint(0) + 0.35
            G(0) = RebarStartPoint(0) + 0.25 + Settings.SeparacionTXTvertTB.Text
            If NumerosSobrantes(times, 3) = "Inferior" Then
                ' Start y. An "Inferior" start sits 1.3 laps of barras(0) below
                ' alturaAcumulada(level - 1). Otherwise it is alturaAcumulada(level) − alturasV −
                ' alturas / 2 − half a lap; for example, 5.0 − 0.5 − 1.5 − 0.3 = 2.7. C(1) keeps
                ' the matching level reference for the dimension drawn later.
                A(1) = alturaAcumulada(NumerosSobrantes(times, 5) - 1) - traslapos(barras(0)) * 1.3
                C(1) = alturaAcumulada(NumerosSobrantes(times, 5) - 1)
            Else
                A(1) = alturaAcumulada(NumerosSobrantes(times, 5)) - alturasV(NumerosSobrantes(times, 5)) - alturas(NumerosSobrantes(times, 5)) / 2 - traslapos(barras(0)) / 2
                C(1) = alturaAcumulada(NumerosSobrantes(times, 5))

            End If

            ' With further bars, the first segment ends at a level reference chosen by Mode and
            ' parity. It adds half a level and half a lap when ubicacion is 0, or one full lap
            ' when it is 1. For example, with reference 5.0, alturas 3.0 and Tausar(1) 0.6, that
            ' gives 6.8 or 5.6.
            If UBound(barras) > 0 Then
                If Mode = "impar" And NumerosSobrantes(times, 5) Mod 2 = 0 Then
                    B(1) = alturaAcumulada(NumerosSobrantes(times, 5)) + alturas(NumerosSobrantes(times, 5) + 1) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "impar" And NumerosSobrantes(times, 5) Mod 2 <> 0 Then
                    B(1) = alturaAcumulada(NumerosSobrantes(times, 5) - 1) + alturas(NumerosSobrantes(times, 5)) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "par" And NumerosSobrantes(times, 5) Mod 2 = 0 Then
                    B(1) = alturaAcumulada(NumerosSobrantes(times, 5) - 1) + alturas(NumerosSobrantes(times, 5)) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "par" And NumerosSobrantes(times, 5) Mod 2 <> 0 Then
                    B(1) = alturaAcumulada(NumerosSobrantes(times, 5)) + alturas(NumerosSobrantes(times, 5) + 1) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "todos" And NumerosSobrantes(times, 3) = "Inferior" Then
                    B(1) = alturaAcumulada(NumerosSobrantes(times, 5) - 1) + alturas(NumerosSobrantes(times, 5)) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                ElseIf Mode = "todos" And NumerosSobrantes(times, 3) = "Superior" Then
                    B(1) = alturaAcumulada(NumerosSobrantes(times, 5)) + alturas(NumerosSobrantes(times, 5) + 1) / 2 * (1 - ubicacion) + Tausar(1) / 2 + Tausar(1) / 2 * ubicacion
                End If

                ' Moves B so the segment length is an exact tenth.
                B(1) = Math.Round(B(1) - A(1), 1) + A(1)

                DxfEntities.AppendText(DXF.Line(DXFid, Reinforcementlayer, A(0), A(1), B(0), B(1)))
                DXFid = DXFid + 1

                PesoRef(B(1) - A(1), barras(0), Cantidad(0), False, False)

                G(1) = A(1) + (B(1) - A(1)) / 2 - 0.4
                DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, G(0) - Maintextheight, G(1), Maintextheight, MtextWidth, Cantidad(0) & NotaciondeDiam & NotacionRefuerzo(barras(0)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(B(1) - A(1), 1)).ToString(Redondeo), TextStyle, 90))
                DXFid = DXFid + 1
                DibujoConvencionDXF(G(0) - Maintextheight / 2, G(1) - Maintextheight, convencion)

                ' ***************************************************************************
                'Ajustando las escalas de la dimension y localización del traslapo
                C(0) = A(0)
                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, A, C, F, False, Double.Parse(Math.Round(C(1) - A(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                DXFid = DXFid + 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, A, C, F, "", EscalaGeneral))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1
                ' ********************************************************************

                A(1) = B(1) - Tausar(1)
                ' A..B becomes the lap zone. A is one lap below the segment top, and B, recomputed
                ' from A, equals that top up to floating-point error.
                B(1) = A(1) + Tausar(1)

            Else
                ' calculando los traslapos si solo hay una barra
                B(1) = A(1) + Tausar(0)

            End If

            ' Later segments use the two lanes at the start x, as in AlzadoRefuerzoDXF.
            A(0) = RebarStartPoint(0)
            B(0) = A(0)
            G(0) = RebarStartPoint(0) + 0.25

            ' extremofinal walks the levels from the run's start level. PisoFinal2, the run's end
            ' level, blocks extra bars at that level.
            extremofinal = NumerosSobrantes(times, 5)
            PisoFinal2 = NumerosSobrantes(times, 6)


            k = 1


            ' k counts bar entries for the straight segments and i counts passes. With one bar, k
            ' = 0, so the end piece labels entry 0.
            If UBound(barras) = 0 Then
                k = 0
            Else
                'picking barra by barra
                For i = 1 To UBound(barras)
                    ' sobran en piso en uno
                    sobran = 0
                    'SI NO ES PISO FINAL DEL GRID***********************************************************************************************
                    If extremofinal <> PisoFinal2 And Cantidad(i) - Cantidad(i + 1) > 0 Then

                        ' Same as above: countermpty restarts at 0 on each pass of the For i loop.
                        Dim countermpty As Integer = 0
                        'For sobrantes in different levels
                        For j = -2 * extremofinal + DataGridSender.RowCount To -2 * extremofinal + DataGridSender.RowCount - 3 Step -1

                            ' This handler stays active until fin. A run-time error in the scan
                            ' jumps to fin inside the For i loop.
                            On Error GoTo fin
                            'If columna con valor diferente a cero
                            If DataGridSender.Rows(j).Cells(celda).Value <> DataGridSender.Rows(j - 1).Cells(celda).Value Then
                                '
                                sobran = DataGridSender.Rows(j).Cells(celda).Value - DataGridSender.Rows(j - 1).Cells(celda).Value

                                If DataGridSender.Rows(j - 1).Cells(celda).Value = 0 Then sobran = 0 : GoTo fin
                                If sobran < 0 Then sobran = 0 : GoTo fin

                                'SE ASUMIRÁ QUE SI ES COLUMNA CON VALOR CERO ES UN REMATE DE COLUMNA
                                Exit For
                            End If
                            countermpty = countermpty + 1
                        Next


                        '****************************************************************************************************
                        ' ESTABLECEMOS LAS COORDENADAS  DEL INICIAL Y FINAL (DOS PUNTOS)
                        '*************************************

                        If i <> 1 And i Mod 2 = 0 Then
                            ' Extra bars alternate between 0.2 and 0.1 left of A, as in
                            ' AlzadoRefuerzoDXF.
                            E(0) = A(0) - 0.2
                        Else
                            E(0) = A(0) - 0.1
                        End If
                        E(1) = A(1)
                        E(2) = E(0)

                        ' Top of the extra bar: level extremofinal when the change is immediate,
                        ' the next level after one to three equal rows, otherwise skipped.
                        If countermpty = 0 Then
                            E(3) = alturaAcumulada(extremofinal) - Settings.RecubrimientoGanchoTB.Text
                        ElseIf countermpty <= 3 Then
                            E(3) = alturaAcumulada(extremofinal + 1) - Settings.RecubrimientoGanchoTB.Text
                        Else
                            sobran = 0
                            GoTo fin
                        End If

                        E(4) = E(2) - ganchos(barras(i))
                        E(5) = E(3)
                        ' Shifts the start so (leg − hook) lands on a tenth, using the same
                        ' arithmetic as the extra bars in AlzadoRefuerzoDXF.
                        E(1) = E(1) + (E(3) - E(1) + E(4) - E(2) - Math.Round(E(3) - E(1) + E(4) - E(2), 1))

                        ' If the adjusted start lies above the top, a message naming the column is
                        ' written to FormularioPpal.Consola. A(1) is reset to this run's
                        ' first-segment start, and the polyline and its hook move 0.1 further
                        ' left.
                        If E(1) > E(3) Then
                            FormularioPpal.Consola.AppendText("No fue posible rematar correctamente el ajuste en la columna " & FormularioPpal.ColumnsCB.Text & vbNewLine)

                            If NumerosSobrantes(times, 3) = "Inferior" Then
                                A(1) = alturaAcumulada(NumerosSobrantes(times, 5) - 1) - traslapos(barras(0)) * 1.3
                            Else
                                A(1) = alturaAcumulada(NumerosSobrantes(times, 5)) - alturasV(NumerosSobrantes(times, 5)) - alturas(NumerosSobrantes(times, 5)) / 2 - traslapos(barras(0)) / 2

                            End If
                            E(1) = A(1)
                            E(0) = E(0) - 0.1
                            E(2) = E(0)
                            E(4) = E(4) - 0.1
                            G(1) = E(1)
                            A(1) = E(1)
                            ' AjusteContinuo makes the next pass through fin zero sobran and reset A(1),
                            ' and is cleared there.
                            AjusteContinuo = True

                        End If
                        ' *****************************se sobra el acero tanto de ganchos como silla****************************************
                        DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, E, False, 0))
                        DXFid = DXFid + 1

                        ' *************************************************************

                        ' DXF para el mtext del gancho
                        G(0) = E(4) - 0.1
                        G(1) = E(5) + Settings.SeparacionTXTvertTB.Text

                        If Settings.CustomCB1.Checked = False Then
                            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, G(0), G(1), ScdryTextHeight, Double.Parse(ganchos(barras(i))).ToString(Redondeo), 0, TextStyle))
                            DXFid = DXFid + 1
                        End If

                        '* DXF para el texto del área peso
                        LongitudRef = E(3) - E(1) + E(4) - E(2)
                        ' The weight uses barras(i) with sobran as the count.
                        PesoRef(LongitudRef, barras(i), sobran, False, False)

                        If countermpty = 0 Then
                            G(1) = A(1) + 0.2
                        Else
                            G(1) = A(1) + LongitudRef / 2
                        End If

                        G(0) = E(4) + Settings.SeparacionTXTvertTB.Text
                        AreaTextVar = G(0)

                        If Settings.CustomCB1.Checked = True Then
                            LongitudRef = Math.Round(LongitudRef * 10, 0)
                        End If

                        ' Plain rotated Text rather than MtextROT; the size in the notation comes
                        ' from barras(k).
                        DxfEntities.AppendText(DXF.Text(DXFid, textlayer, G(0), G(1), Maintextheight, sobran & NotaciondeDiam & NotacionRefuerzo(barras(k)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LongitudRef, 1)).ToString(Redondeo) & " ", 90, TextStyle))
                        DXFid = DXFid + 1

                        'DXF para la convencion del sobrante de refuerzo
                        DibujoConvencionDXF(G(0) - Maintextheight / 2, G(1) - Maintextheight, convencion)

                        ' Restores the label x for the straight segment that follows.
                        G(0) = RebarStartPoint(0) + 0.3

                    End If
' Reached on every pass, including after a run-time error in the row scan.
fin:
                    On Error GoTo -1
                    On Error GoTo 0

                    If AjusteContinuo Then
                        sobran = 0
                        A(1) = B(1) - Tausar(1)
                        AjusteContinuo = False
                    End If

                    ' Lap dimension from A to B at F(0) whenever AcotarTraslaposCB is checked,
                    ' with no Custom variant here.
                    If Settings.AcotarTraslaposCB.Checked = True Then
                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                        DXFid = DXFid + 1
                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, A, B, F, False, Double.Parse(Math.Round(B(1) - A(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                        DXFid = DXFid + 14
                        DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, A, B, F, "", EscalaGeneral))
                        DXFid = DXFid + 1
                        DXFBlockId = DXFBlockId + 1
                    End If

                    ' The last entry gets no straight segment; the end piece after the loop
                    ' finishes it.
                    If i >= UBound(barras) Then Exit For

                    '***************************************************************************
                    'SE ASUME QUE UBICACION "SUPERIOR" SIGNIFICA QUE LOS REFUERZOS SON CONTINUOS

                    If Mode = "todos" Then
                        ' Same segment span rules as in AlzadoRefuerzoDXF, indexed by extremofinal
                        ' instead of d and by k for the laps.
                        B(1) = A(1) + Tausar(k) / 2 + alturas(extremofinal) / 2 + alturasV(extremofinal) + alturas(extremofinal + 1) / 2 + Tausar(k + 1) / 2
                    Else '"impar" o "par"
                        B(1) = A(1) + Tausar(k) / 2 + alturas(extremofinal) / 2 + alturasV(extremofinal) + alturas(extremofinal + 1) + alturasV(extremofinal + 1) + alturas(extremofinal + 2) / 2 + Tausar(k + 1) / 2
                    End If

                    ' ********cotas del traslapos vertical****
                    If ubicacion = 1 And Mode = "todos" Then
                        B(1) = A(1) + alturas(extremofinal) + alturasV(extremofinal) + Tausar(k + 1)
                    End If

                    If ubicacion = 1 And Mode <> "todos" Then
                        B(1) = A(1) + alturas(extremofinal) + alturasV(extremofinal) + alturas(extremofinal + 1) + alturasV(extremofinal + 1) + Tausar(k + 1)

                    End If

                    ' B is kept two decimals above A; unlike in AlzadoRefuerzoDXF, A is not moved
                    ' to force a tenth here.
                    B(1) = Math.Round(B(1) - A(1), 2) + A(1)

                    DxfEntities.AppendText(DXF.Line(DXFid, Reinforcementlayer, A(0), A(1), B(0), B(1)))
                    DXFid = DXFid + 1

                    ' The weight counts the bars that continue, Cantidad(k) - sobran.
                    PesoRef(B(1) - A(1), barras(k), Cantidad(k) - sobran, False, False)

                    ' DXF para el mtextROT
                    G(1) = A(1) + (B(1) - A(1)) / 2 - 0.4
                    DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, G(0) - Maintextheight, G(1), Maintextheight, MtextWidth, Cantidad(k) - sobran & NotaciondeDiam & NotacionRefuerzo(barras(k)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(B(1) - A(1), 1)).ToString(Redondeo), TextStyle, 90))
                    DXFid = DXFid + 1
                    DibujoConvencionDXF(G(0) - Maintextheight / 2, G(1) - Maintextheight, convencion)

                    ' Alternates the bar and label lanes on the parity of k.
                    If k Mod 2 = 0 Then
                        A(0) = RebarStartPoint(0)
                        G(0) = RebarStartPoint(0) + 0.25
                    Else
                        A(0) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                        G(0) = RebarStartPoint(0)
                    End If
                    B(0) = A(0)
                    ' The next bar starts one lap Tausar(k + 1) below this top.
                    A(1) = Math.Round(B(1) - Tausar(k + 1), 2)
                    k = k + 1

                    'Conteo de pisos
                    If Mode = "todos" Then
                        extremofinal = extremofinal + 1
                    Else
                        extremofinal = extremofinal + 2
                    End If

                Next

            End If

            'EXTREMOFINAL DE TRASLAPOS ANTERIOR
            PisoFinal2 = NumerosSobrantes(times, 6)
            ' PisoFinal2 is also set before the For i loop above, so that loop compares
            ' extremofinal against this run's end level.
            AlturaFinal = alturaAcumulada(PisoFinal2)

            ' Cleared for each run before its end piece.
            hatch = False
            ' RUTINA PARA CALCULAR LA ALTURA REAL DEL PISO FINAL
            ' ****************************************************************************
            If NumerosSobrantes(times, 4) = "Superior" Then
                ' "Superior" end: a hooked bar from one last-lap below B up to AlturaFinal less
                ' the hook cover, with the same geometry and tenths adjustment as the top piece in
                ' AlzadoRefuerzoDXF.
                E(0) = A(0)
                E(1) = B(1) - Tausar(UBound(Tausar))
                E(2) = A(0)

                E(3) = AlturaFinal - Settings.RecubrimientoGanchoTB.Text

                E(4) = A(0) + ganchos(barras(UBound(barras)))

                E(5) = E(3)
                E(1) = E(1) + (E(3) - E(1) + E(4) - E(2) - Math.Round(E(3) - E(1) + E(4) - E(2), 1))
                A(1) = E(1)

                If Settings.AcotarTraslaposCB.Checked = True Then
                    ' For a single-bar run, A(1) is first set to the start level's alturaAcumulada
                    ' less alturasV and ordered against B(1), so B(1) keeps the larger value. A(1)
                    ' is then put back to the bar start E(1) for the dimension.
                    If UBound(barras) = 0 Then
                        A(1) = alturaAcumulada(NumerosSobrantes(times, 5)) - alturasV(NumerosSobrantes(times, 5))

                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                        DXFid = DXFid + 1
                        'Algoritmo para ordenar los extremos de la cota
                        If B(1) < A(1) Then
                            Dim swap As Double
                            swap = A(1)
                            A(1) = B(1)
                            B(1) = swap
                        End If


                        '******************************************************************

                        A(1) = E(1)
                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, A, B, F, False, Double.Parse(Math.Round(B(1) - A(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                        DXFid = DXFid + 14
                        DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, A, B, F, "", EscalaGeneral))
                        DXFid = DXFid + 1
                        DXFBlockId = DXFBlockId + 1

                        D(0) = A(0)
                        D(1) = E(1)

                        ' C(0) is still 0 until a multi-bar first segment or an "Inferior" end
                        ' sets it to A(0), and C keeps its value across runs. When set, a second
                        ' dimension runs from C to the bar start D; otherwise hatch is set.
                        If C(0) = 0 Then
                            hatch = True
                        Else
                            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                            DXFid = DXFid + 1
                            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, C, D, F, False, Double.Parse(Math.Round(D(1) - C(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                            DXFid = DXFid + 14
                            DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, C, D, F, "", EscalaGeneral))
                            DXFid = DXFid + 1
                            DXFBlockId = DXFBlockId + 1
                        End If
                    End If

                End If


                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, E, False, 0))
                DXFid = DXFid + 1


                G(0) = E(2)
                G(1) = E(5) + Settings.RecubrimientoGanchoTB.Text + 0.05


                'Dibujado del peso
                LongitudRef = E(3) - E(1) + E(4) - E(2)

                ' The weight uses entry 0 and its full count.
                PesoRef(LongitudRef, barras(0), Cantidad(0), False, False)

                ' DXF en Autocad dibujado del gancho 
                If Settings.CustomCB1.Checked = False Then
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, G(0), G(1), ScdryTextHeight, Double.Parse(ganchos(barras(UBound(barras)))).ToString(Redondeo), 0, TextStyle))
                    DXFid = DXFid + 1
                End If

                If extremofinal = PisoFinal2 Then
                    G(1) = A(1) + 0.2
                Else
                    G(1) = A(1) + LongitudRef / 2
                End If

                ' Without a C reference, the label sits 0.2 above the bar start.
                If C(0) = 0 Then
                    G(1) = E(1) + 0.2
                End If

                G(0) = A(0) - 0.08

                If G(1) < B(1) Then
                    G(0) = G(0) - 0.1
                End If

                ' SE AGREGA EL VALOR DEL TEXTO PARA EL LEVEL par *****
                If Settings.CustomCB1.Checked = True Then
                    LongitudRef = Math.Round(LongitudRef * 10, 0)
                End If

                DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, G(0) - Maintextheight, G(1), Maintextheight, MtextWidth, Cantidad(k) - sobran & NotaciondeDiam & NotacionRefuerzo(barras(k)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(LongitudRef, 1)).ToString(Redondeo) & " ", TextStyle, 90))
                DXFid = DXFid + 1
                DibujoConvencionDXF(G(0) - Maintextheight / 2, G(1) - Maintextheight, convencion)

            ElseIf NumerosSobrantes(times, 4) = "Inferior" Then

                ' "Inferior" end: the bar stops half of level PisoFinal2 plus alturasV below
                ' AlturaFinal, with the length rounded to tenths.
                B(1) = AlturaFinal - alturas(PisoFinal2) / 2 - alturasV(PisoFinal2)

                B(1) = Math.Round(B(1) - A(1), 1) + A(1)

                DxfEntities.AppendText(DXF.Line(DXFid, Reinforcementlayer, A(0), A(1), B(0), B(1)))
                DXFid = DXFid + 1

                PesoRef(B(1) - A(1), barras(0), Cantidad(0), False, False)

                ' DXF para el mtextROT del área peso
                G(1) = A(1) + (B(1) - A(1)) / 2

                DxfEntities.AppendText(DXF.MtextROT(DXFid, textlayer, G(0) - Maintextheight, G(1), Maintextheight, MtextWidth, Cantidad(k) - sobran & NotaciondeDiam & NotacionRefuerzo(barras(k)) & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(B(1) - A(1), 1)).ToString(Redondeo), TextStyle, 90))
                DXFid = DXFid + 1

                DibujoConvencionDXF(G(0) - Maintextheight / 2, G(1) - Maintextheight, convencion)

                ' C(0) now marks this x, so a later single-bar "Superior" run draws its second
                ' dimension.
                C(0) = A(0)
                'Cota del traslapo en la base
                If Settings.AcotarTraslaposCB.Checked = True Then
                    ' Base lap dimension from C up to A, drawn only for single-bar runs with hatch
                    ' still False.
                    If UBound(barras) = 0 And hatch = False Then
                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                        DXFid = DXFid + 1
                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, C, A, F, False, Double.Parse(Math.Round(A(1) - C(1), 2)).ToString(Redondeo), ScdryTextHeight, False))
                        DXFid = DXFid + 14
                        DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, C, A, F, "", EscalaGeneral))
                        DXFid = DXFid + 1
                        DXFBlockId = DXFBlockId + 1
                    End If
                End If

            End If

        Next

    End Sub


    ''' <summary>
    ''' Writes stirrup labels or dimensions for the column: the base anchorage zone, then each level
    ''' and the joint above it, reporting every group to PesoEstribos. TRANSDATAGRID rows are read
    ''' from last to first while j counts levels upward from 1 in alturas and alturasV, and
    ''' CotaNivel tracks the base of the current level. With CustomCB1 checked it also builds a
    ''' summary line from TRWeight2 and swaps ScdryTextHeight for the duration.
    ''' </summary>
    Public Sub EstribosDXF()
        Dim NotaciondeDiam As String = Settings.NotacionDiamTB.Text
        If NotaciondeDiam = "∅" Then NotaciondeDiam = "%%c"
        Dim j As Integer = 1
        ' Level base y: the y of puntoinicial plus 0.4, AnclajeF and EntreS, the same offset
        ' AjustesDXF gives alturaAcumulada(0).
        Dim CotaNivel As Double = puntoinicial(1) + 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text
        Dim pos(2) As Double
        Dim separacion, diametroestribo, CantidadEstribos As Double
        Dim UltimaFila As Double = FormularioPpal.TRANSDATAGRID.RowCount - 1
        Dim SeparacionEstribos As String
        Dim notacionestrib As String = ""
        If Settings.GanchosEnEstribosCB.Checked = True Then notacionestrib = "+" & Settings.NotacionDeGanchoTB.Text
        Dim notacion As String = Settings.NotacionDeEstriboTB.Text & notacionestrib & NotaciondeDiam & FormularioPpal.TRANSDATAGRID.Rows(UltimaFila).Cells(7).Value
        ' \P is the MTEXT paragraph break, so by default the spacing goes on a second line;
        ' EstriboUnNivelCB clears it to keep one line.
        Dim TextoSeparetionEstribo As String = "\P"
        Dim IndicativoSeparacion As String = Settings.IndicativoSeparacionEstribosTB.Text
        Dim MtextWidth As Double = 10 * Maintextheight + 0.5
        Dim Multiplicador As Double = 1
        Dim Redondeo As String = Settings.RedondeoTB.Text
        Dim NotacionDiamTexto As String = Settings.NotacionDiamTB.Text
        Dim AlturaTextoOriginal, DivLetras, DivNumeros As Double
        Dim ALC(2), ALC1(2), ALC2(2) As Double
        Dim TextoNudo As String

        ' For 90-degree text, labels shift right by a third of AnchoCajaEstribosTB (0.3 when that
        ' is 0), less 0.15 unless EstriboUnNivelCB is checked, and down by 0.4.
        If Settings.TextoEstribos90Cl.Checked = True Then
            DivLetras = Settings.AnchoCajaEstribosTB.Text / 3
            If DivLetras = 0 Then DivLetras = 0.3
            If Settings.EstriboUnNivelCB.Checked = False Then DivLetras = DivLetras - 0.15
            DivNumeros = 0.4
        End If

        ' The Custom layout prints secondary text at the main height; the original height is
        ' restored at the end of the Custom summary.
        If Settings.CustomCB1.Checked = True Then
            AlturaTextoOriginal = ScdryTextHeight
            ScdryTextHeight = Maintextheight
            NotacionDiamTexto = ""
        End If

        'FOR TEXTOS SEPARACION DE ESTRIBOS
        ReDim TRWeight2(0)

        If Settings.EstriboUnNivelCB.Checked = True Then
            TextoSeparetionEstribo = ""
        End If

        ' Spacings are multiplied by 100 and printed with "00", so 0.15 prints as "15".
        If Settings.SeparacionCMCB.Checked = True Then
            Multiplicador = 100
            Redondeo = "00"
        End If

        ' Moves the label x right by half of (ColumnCount − 4) steps of SBVerticalesTB + 0.1, plus
        ' 0.13. ESTRIBOSCENTROCB and the Custom layout override it.
        pos(0) = puntoinicial(0) + (FormularioPpal.DrawReBarDG.ColumnCount - 4) / 2 * (Settings.SBVerticalesTB.Text + 0.1) + 0.13

        If Settings.ESTRIBOSCENTROCB.Checked = True Then
            pos(0) = CoordenadaEstribosCentro - 0.1
        End If
        pos(1) = puntoinicial(1) + 0.4 + Settings.AnclajeF.Text / 2 + 0.17665


        If Settings.CustomCB1.Checked = True Then
            pos(0) = puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.03
            pos(1) = puntoinicial(1) + 0.6
        End If


        ALC(0) = pos(0) + 0.1
        ALC1(0) = pos(0) + 0.1
        ALC2(0) = ALC(0) + 0.05


        ' Base spacing: the smaller of Cells(2) and Cells(4) in the last row, or Cells(4) when
        ' Cells(2) is 0.
        If FormularioPpal.TRANSDATAGRID.Rows(UltimaFila).Cells(2).Value > FormularioPpal.TRANSDATAGRID.Rows(UltimaFila).Cells(4).Value Or (FormularioPpal.TRANSDATAGRID.Rows(UltimaFila).Cells(2).Value = 0) Then
            separacion = FormularioPpal.TRANSDATAGRID.Rows(UltimaFila).Cells(4).Value
        Else
            separacion = FormularioPpal.TRANSDATAGRID.Rows(UltimaFila).Cells(2).Value
        End If

        'DIVIDIENDO EN CANTIDAD DE BARRAS ENTRE EL ANCHO DISPONIBLE
        CantidadEstribos = Math.Round((Settings.AnclajeF.Text - 0.1) / separacion + 1 + 0.4, 0)

        ' The spacing is recomputed to divide the same height evenly: 0.6 / 4 = 0.15 in the
        ' example, then multiplied by Multiplicador.
        separacion = Math.Round((Settings.AnclajeF.Text - 0.1) / (CantidadEstribos - 1), 2) * Multiplicador

        ' Str puts a leading space before a non-negative number, so Length 3 means a two-character
        ' value such as 15. Those are formatted with Redondeo; other values are used as they are.
        If Str(separacion).Length = 3 Then
            SeparacionEstribos = Double.Parse(separacion).ToString(Redondeo)
        Else
            SeparacionEstribos = separacion
        End If

        notacion = Settings.NotacionDeEstriboTB.Text & notacionestrib & NotaciondeDiam & NotacionRefuerzo(FormularioPpal.TRANSDATAGRID.Rows(FormularioPpal.TRANSDATAGRID.RowCount - 1).Cells(7).Value)
        If Settings.DiametroEstriboCB.Checked = False Then
            notacion = Settings.NotacionDeEstriboTB.Text & notacionestrib
        End If

        If Settings.EstriboUnNivelCB.Checked = True Then
            TextoSeparetionEstribo = ""
        End If

        ' With CotasEstribosColCB checked, the base group becomes a dimension from 0.4 to 0.4 +
        ' AnclajeF − 0.05 above the origin, with the label as its text. Otherwise it is text
        ' placed according to the Custom and 90-degree settings.
        If Settings.CotasEstribosColCB.Checked = True Then
            ALC(1) = puntoinicial(1) + 0.4
            ALC1(1) = puntoinicial(1) + 0.4 + Settings.AnclajeF.Text - 0.05
            ALC2(1) = (ALC(1) + ALC1(1)) / 2
            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
            DXFid = DXFid + 1
            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ALC, ALC1, ALC2, False, CantidadEstribos & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, ScdryTextHeight, True))
            DXFid = DXFid + 14
            DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ALC, ALC1, ALC2, CantidadEstribos & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, EscalaGeneral))
            DXFid = DXFid + 1
            DXFBlockId = DXFBlockId + 1
        Else
            If Settings.CustomCB1.Checked = True Then
                ' Custom writes only the count followed by " E", plus a 0.12-wide tick at the top
                ' of the base zone.
                DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, CantidadEstribos & " E", 90, TextStyle))
                DXFid = DXFid + 1
                'draw a line for the DXF Custom column
                DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, puntoinicial(1) + 0.4 + Settings.AnclajeF.Text, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, puntoinicial(1) + 0.4 + Settings.AnclajeF.Text))
                DXFid = DXFid + 1

            ElseIf Settings.TextoEstribos90Cl.Checked = True Then
                DxfEntities.AppendText(DXF.MtextROT(DXFid, Sdrytextlayer, pos(0) + DivLetras, pos(1) - DivNumeros, ScdryTextHeight, MtextWidth, CantidadEstribos & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle, 90))
                DXFid = DXFid + 1
            Else
                DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, pos(0), pos(1), ScdryTextHeight, MtextWidth, CantidadEstribos & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle))
                DXFid = DXFid + 1
            End If
        End If

        ' Reports the base group to PesoEstribos, using GeomGrid's last row Cells(4) and the
        ' stirrup size from TRANSDATAGRID column 7.
        PesoEstribos(FormularioPpal.GeomGrid.Rows(FormularioPpal.GeomGrid.RowCount - 1).Cells(4).Value, True, False, CantidadEstribos, CInt(FormularioPpal.TRANSDATAGRID.Rows(FormularioPpal.TRANSDATAGRID.RowCount - 1).Cells(7).Value), DisCol(N_columna_reporte + FormularioPpal.TRANSDATAGRID.RowCount - 1, 11), DisCol(N_columna_reporte + FormularioPpal.TRANSDATAGRID.RowCount - 1, 10), "")
        'ESTRIBOS EN LOS NIVELES INTERMEDIOS*************************************************************************
        For i = FormularioPpal.TRANSDATAGRID.RowCount - 1 To 0 Step -1
            ' Row i is level j: TRANSDATAGRID is read from its last row upward while j rises from
            ' 1, and GeomGrid row i + 1 supplies the values passed to PesoEstribos.
            notacion = Settings.NotacionDeEstriboTB.Text & notacionestrib & NotaciondeDiam & NotacionRefuerzo(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value)
            If Settings.DiametroEstriboCB.Checked = False Then
                notacion = Settings.NotacionDeEstriboTB.Text & notacionestrib
            End If

            ' escribir la notación relación entre los valores tip: 4 E #3 4 @ ; 4 E #3 7.5 @ ; 4 E #3 15 @
            If FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value = Nothing Or FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value = 0 Then

                ' No end-zone count in Cells(1) means one uniform group of Cells(3) stirrups at
                ' spacing Cells(4) over the whole level height alturas(j).
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value).Length = 3 Then
                    SeparacionEstribos = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * Multiplicador).ToString(Redondeo)
                Else
                    SeparacionEstribos = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * Multiplicador
                End If
                'separacion

                If Settings.CotasEstribosColCB.Checked = True Then
                    ALC(1) = CotaNivel + 0.05
                    ALC1(1) = CotaNivel + alturas(j) - 0.05
                    ALC2(1) = (ALC(1) + ALC1(1)) / 2

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ALC, ALC1, ALC2, False, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, ScdryTextHeight, True))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ALC, ALC1, ALC2, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1

                Else
                    If Settings.CustomCB1.Checked = True Then
                        pos(1) = CotaNivel + alturas(j) / 2 - 0.5
                        DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & IndicativoSeparacion & SeparacionEstribos, 90, TextStyle))
                        DXFid = DXFid + 1
                    ElseIf Settings.TextoEstribos90Cl.Checked = True Then
                        pos(1) = CotaNivel + alturas(j) / 2 + 0.17665
                        DxfEntities.AppendText(DXF.MtextROT(DXFid, Sdrytextlayer, pos(0) + DivLetras, pos(1) - DivNumeros, ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle, 90))
                        DXFid = DXFid + 1
                    Else
                        pos(1) = CotaNivel + alturas(j) / 2 + 0.17665
                        DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, pos(0), pos(1), ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle))
                        DXFid = DXFid + 1
                    End If

                End If
                PesoEstribos(FormularioPpal.GeomGrid.Rows(i + 1).Cells(4).Value, False, False, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value, CInt(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value), DisCol(N_columna_reporte + i, 11), DisCol(N_columna_reporte + i, 10), FormularioPpal.GeomGrid.Rows(i + 1).Cells(0).Value)

                ' separacion and diametroestribo carry this level's spacing and size into the
                ' joint stirrups drawn below.
                separacion = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value
                diametroestribo = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value
            Else
                'ESTRIBOS CON SILLA***********************************************************************************************
                'FRACCION EN  SILLA Y O ESTRIBO INDIVIDUAL
                '*****************************************************************************************

                Dim EstribosPiso As Double = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value * 2 + FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value

                'ESTRIBO INICIAL
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value).Length = 3 Then
                    ' End-zone case: Cells(1) stirrups at Cells(2) at the bottom of the level and
                    ' again at the top, with Cells(3) at Cells(4) between them. EstribosPiso adds
                    ' the three counts for the weight report.
                    SeparacionEstribos = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * Multiplicador).ToString(Redondeo)
                Else
                    SeparacionEstribos = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * Multiplicador
                End If

                If Settings.CotasEstribosColCB.Checked = True Then
                    ALC(1) = CotaNivel + 0.05
                    ' The bottom zone spans (Cells(1) − 1) × Cells(2) above the level base, kept
                    ' 0.05 inside at each end. For example, 5 stirrups at 0.1 give a zone from
                    ' 0.05 to 0.35.
                    ALC1(1) = CotaNivel + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value - 0.05

                    ALC2(1) = (ALC(1) + ALC1(1)) / 2

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ALC, ALC1, ALC2, False, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, ScdryTextHeight, True))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ALC, ALC1, ALC2, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1

                Else

                    If Settings.CustomCB1.Checked = True Then
                        pos(1) = CotaNivel + 0.1
                        DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & IndicativoSeparacion & SeparacionEstribos, 90, TextStyle))
                        DXFid = DXFid + 1
                    ElseIf Settings.TextoEstribos90Cl.Checked = True Then
                        ' alturas(j) / 3 − alturas(j) / 6 places the label a sixth of the level
                        ' height above its base.
                        pos(1) = CotaNivel + alturas(j) / 3 - alturas(j) / 6
                        DxfEntities.AppendText(DXF.MtextROT(DXFid, Sdrytextlayer, pos(0) + DivLetras, pos(1) - DivNumeros, ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle, 90))
                        DXFid = DXFid + 1
                    Else
                        pos(1) = CotaNivel + alturas(j) / 3 - alturas(j) / 6
                        DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, pos(0), pos(1), ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle))
                        DXFid = DXFid + 1
                    End If

                End If

                'ESTRIBO FINAL
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value).Length = 3 Then
                    SeparacionEstribos = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * Multiplicador).ToString(Redondeo)
                Else
                    SeparacionEstribos = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * Multiplicador
                End If

                If Settings.CotasEstribosColCB.Checked = True Then
                    ' The top zone mirrors the bottom one, ending 0.05 below the top of the level.
                    ALC(1) = CotaNivel + alturas(j) + 0.05 - (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value
                    ALC1(1) = CotaNivel + alturas(j) - 0.05
                    ALC2(1) = (ALC(1) + ALC1(1)) / 2

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ALC, ALC1, ALC2, False, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, ScdryTextHeight, True))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ALC, ALC1, ALC2, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1

                Else

                    If Settings.CustomCB1.Checked = True Then
                        pos(1) = CotaNivel + alturas(j) - 1
                        DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & IndicativoSeparacion & SeparacionEstribos, 90, TextStyle))
                        DXFid = DXFid + 1
                    ElseIf Settings.TextoEstribos90Cl.Checked = True Then
                        ' 2/3 + 1/6 places the label five sixths of the way up the level, plus
                        ' 0.3533.
                        pos(1) = CotaNivel + alturas(j) * 2 / 3 + alturas(j) / 6 + 0.3533
                        DxfEntities.AppendText(DXF.MtextROT(DXFid, Sdrytextlayer, pos(0) + DivLetras, pos(1) - DivNumeros, ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle, 90))
                        DXFid = DXFid + 1
                    Else
                        pos(1) = CotaNivel + alturas(j) * 2 / 3 + alturas(j) / 6 + 0.3533
                        DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, pos(0), pos(1), ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle))
                        DXFid = DXFid + 1
                    End If

                End If

                'ESTRIBO CENTRAL
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value).Length = 3 Then
                    SeparacionEstribos = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * Multiplicador).ToString(Redondeo)
                Else
                    SeparacionEstribos = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * Multiplicador
                End If

                If Settings.CotasEstribosColCB.Checked = True Then
                    ' The centre zone lies between the end zones. For example, with alturas 3.0
                    ' and 5 end stirrups at 0.1, it runs from 0.4 to 2.6 above the level base.
                    ALC(1) = CotaNivel + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value
                    ALC1(1) = CotaNivel + alturas(j) - (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value
                    ALC2(1) = (ALC(1) + ALC1(1)) / 2
                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid = DXFid + 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ALC, ALC1, ALC2, False, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, ScdryTextHeight, True))
                    DXFid = DXFid + 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ALC, ALC1, ALC2, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, EscalaGeneral))
                    DXFid = DXFid + 1
                    DXFBlockId = DXFBlockId + 1

                Else
                    If Settings.CustomCB1.Checked = True Then
                        ' In Custom, ticks are drawn at 0.05 + (Cells(3) − 1) × Cells(4) above the
                        ' level base and the same distance below its top. On the first level, the
                        ' last grid row, both move EntreS / 2 toward the level's ends.
                        If i = FormularioPpal.TRANSDATAGRID.RowCount - 1 Then
                            DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, CotaNivel + 0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value - Settings.EntreS.Text / 2, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, CotaNivel + 0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value - Settings.EntreS.Text / 2))
                            DXFid = DXFid + 1
                            DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, CotaNivel + alturas(j) - (0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value) + Settings.EntreS.Text / 2, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, CotaNivel + alturas(j) - (0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value) + Settings.EntreS.Text / 2))
                            DXFid = DXFid + 1
                        Else
                            DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, CotaNivel + 0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, CotaNivel + 0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value))
                            DXFid = DXFid + 1
                            DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, CotaNivel + alturas(j) - (0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value), puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, CotaNivel + alturas(j) - (0.05 + (FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value - 1) * FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value)))
                            DXFid = DXFid + 1
                        End If

                        ' The full label is written only when the level is taller than 2.5;
                        ' shorter levels get just the count and " E".
                        If alturas(j) > 2.5 Then
                            pos(1) = CotaNivel + alturas(j) / 2 - 0.5
                            DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & IndicativoSeparacion & SeparacionEstribos, 90, TextStyle))
                            DXFid = DXFid + 1
                        Else
                            pos(1) = CotaNivel + alturas(j) / 2 - 0.2
                            DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & " E", 90, TextStyle))
                            DXFid = DXFid + 1
                        End If

                    ElseIf Settings.TextoEstribos90Cl.Checked = True Then
                        pos(1) = CotaNivel + alturas(j) / 2 + 0.17665
                        DxfEntities.AppendText(DXF.MtextROT(DXFid, Sdrytextlayer, pos(0) + DivLetras, pos(1) - DivNumeros, ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle, 90))
                        DXFid = DXFid + 1
                    Else
                        pos(1) = CotaNivel + alturas(j) / 2 + 0.17665
                        DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, pos(0), pos(1), ScdryTextHeight, MtextWidth, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & notacion & TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos, TextStyle))
                        DXFid = DXFid + 1
                    End If

                End If
                ' EstribosPiso counts both end zones plus the centre. For example, 5 + 5 + 8 = 18.
                PesoEstribos(FormularioPpal.GeomGrid.Rows(i + 1).Cells(4).Value, False, False, EstribosPiso, CInt(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value), DisCol(N_columna_reporte + i, 11), DisCol(N_columna_reporte + i, 10), FormularioPpal.GeomGrid.Rows(i + 1).Cells(0).Value)

                ' The end-zone spacing Cells(2) is what carries into the joint count.
                separacion = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value
                diametroestribo = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value
            End If

            'ESTRIBOS EN EL NUDO
            CantidadEstribos = Math.Round((alturasV(j) - 0.1) / separacion + 1 + 0.4, 0)

            separacion = Math.Round((alturasV(j) - 0.1) / (CantidadEstribos - 1), 2)

            notacion = Settings.NotacionDeEstriboTB.Text & notacionestrib & NotaciondeDiam & NotacionRefuerzo(diametroestribo)
            If Settings.DiametroEstriboCB.Checked = False Then
                notacion = Settings.NotacionDeEstriboTB.Text & notacionestrib
            End If

            '*********************************************
            'SEPARACION DE ESTRIBOS
            If Str(separacion).Length = 3 Then
                SeparacionEstribos = Double.Parse(separacion * Multiplicador).ToString(Redondeo)
            Else
                SeparacionEstribos = separacion * Multiplicador
            End If

            TextoNudo = TextoSeparetionEstribo & IndicativoSeparacion & SeparacionEstribos

            ' EstribosNudosCortoCB drops the spacing part, leaving only TextoSeparetionEstribo.
            If Settings.EstribosNudosCortoCB.Checked = True Then
                TextoNudo = TextoSeparetionEstribo
            End If

            ' COTAS DE ESTRIBOS
            If Settings.CotasEstribosColCB.Checked = True Then
                ' Joint dimension from 0.03 above the top of the level to 0.03 below the top of
                ' alturasV(j).
                ALC(1) = CotaNivel + alturas(j) + 0.03
                ALC1(1) = CotaNivel + alturas(j) + alturasV(j) - 0.03
                ALC2(1) = (ALC(1) + ALC1(1)) / 2

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid = DXFid + 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ALC, ALC1, ALC2, False, CantidadEstribos & notacion & TextoNudo, ScdryTextHeight, True))
                DXFid = DXFid + 14

                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ALC, ALC1, ALC2, CantidadEstribos & notacion & TextoNudo, EscalaGeneral))
                DXFid = DXFid + 1
                DXFBlockId = DXFBlockId + 1
            Else
                If Settings.CustomCB1.Checked = True Then
                    pos(1) = CotaNivel + alturas(j) + 0.05
                    DxfEntities.AppendText(DXF.Text(DXFid, ScdryTextHeight, pos(0), pos(1), ScdryTextHeight, CantidadEstribos & " E", 90, TextStyle))
                    DXFid = DXFid + 1
                    DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, CotaNivel + alturas(j), puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, CotaNivel + alturas(j)))
                    DXFid = DXFid + 1
                    DxfEntities.AppendText(DXF.Line(DXFid, ExternalDimStyle, puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 - 0.06, CotaNivel + alturas(j) + alturasV(j), puntoinicial(0) - Settings.EspacioCajasTB.Text * 2 / 5 + 0.06, CotaNivel + alturas(j) + alturasV(j)))
                    DXFid = DXFid + 1
                ElseIf Settings.TextoEstribos90Cl.Checked = True Then
                    pos(1) = CotaNivel + alturas(j) + 0.17665 + alturasV(j) / 2
                    DxfEntities.AppendText(DXF.MtextROT(DXFid, Sdrytextlayer, pos(0) + DivLetras, pos(1) - DivNumeros, ScdryTextHeight, MtextWidth, CantidadEstribos & notacion & TextoNudo, TextStyle, 90))
                    DXFid = DXFid + 1
                Else
                    pos(1) = CotaNivel + alturas(j) + 0.17665 + alturasV(j) / 2
                    DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, pos(0), pos(1), ScdryTextHeight, MtextWidth, CantidadEstribos & notacion & TextoNudo, TextStyle))
                    DXFid = DXFid + 1
                End If
            End If
            ' Joint stirrups are reported with the third flag set to True and no GeomGrid name.
            PesoEstribos(FormularioPpal.GeomGrid.Rows(i + 1).Cells(4).Value, False, True, CantidadEstribos, CInt(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value), DisCol(N_columna_reporte + i, 11), DisCol(N_columna_reporte + i, 10), "")

            ' Moves the level base past the level and its joint, ready for the next row.
            CotaNivel = CotaNivel + alturas(j) + alturasV(j)

            j = j + 1

        Next

        'Resumen de estribos para la columna Custom
        If Settings.CustomCB1.Checked = True Then
            ' BARRAXCANT(1) sums stirrup counts, (2) and (3) sum fields 3 and 4 weighted by the
            ' count, (4) holds the size from field 5, and (5) to (7) come from the dimensions in
            ' field 0.
            Dim BARRAXCANT(7) As Double
            Dim GancheConTab As Double
            Dim DigitosArreglo() As String
            Dim MedidasEstribo() As String
            Dim barras2() As String
            Dim cuentobarras() As String
            Dim fila, cuenta As Integer
            Dim TextoResumen As String

            fila = 1
            ' Groups consecutive TRWeight2 entries from index 1 that share fields 0 and 5, each
            ' group adding one part to the summary. The inner For always accepts its own first
            ' entry, so cuenta ends past fila and the Do loop advances.
            Do Until fila > UBound(TRWeight2)
                barras2 = Split(TRWeight2(fila), ";")

                ReDim BARRAXCANT(7)

                For cuenta = fila To UBound(TRWeight2)

                    cuentobarras = Split(TRWeight2(cuenta), ";")

                    If barras2(0) = cuentobarras(0) And barras2(5) = cuentobarras(5) Then
                        ' Hallamos Cantidad Total
                        BARRAXCANT(1) = BARRAXCANT(1) + cuentobarras(2) 'contador para sumar la cantidad de estribos no de acero
                        BARRAXCANT(2) = BARRAXCANT(2) + cuentobarras(3) * cuentobarras(2)
                        BARRAXCANT(3) = BARRAXCANT(3) + cuentobarras(4) * cuentobarras(2)
                        BARRAXCANT(4) = cuentobarras(5)

                        If InStr(barras2(0), "x") > 0 Then
                            ' Field 0 is split at "x" into two sides divided by 100. (5) is twice
                            ' each side, less eight covers, plus twice ganchos135 of the size,
                            ' rounded to 0.01.
                            MedidasEstribo = Split(barras2(0), "x")

                            ' perimetro del estribo
                            BARRAXCANT(5) = Math.Round((CDbl(MedidasEstribo(0)) / 100 * 2) + (CDbl(MedidasEstribo(1)) / 100 * 2) - (Settings.RecubrimientoTXT.Text * 8) +
                                (ganchos135(cuentobarras(5)) * 2), 2)

                            If Settings.Seismic180CB.Checked = True Then
                                GancheConTab = ganchos180(cuentobarras(5)) * 2
                            Else
                                GancheConTab = ganchos135(cuentobarras(5)) * 2

                            End If

                            ' Each side less two covers, plus twice ganchos180 when Seismic180CB
                            ' is checked or twice ganchos135 otherwise.
                            BARRAXCANT(6) = Math.Round(CDbl(MedidasEstribo(0)) / 100 - (Settings.RecubrimientoTXT.Text * 2) + GancheConTab, 2)
                            BARRAXCANT(7) = Math.Round(CDbl(MedidasEstribo(1)) / 100 - (Settings.RecubrimientoTXT.Text * 2) + GancheConTab, 2)

                        End If

                    Else

                        Exit For

                    End If
                Next

                ReDim DigitosArreglo(3)

                For k = 5 To 7
                    ' Values (5) to (7) become whole numbers by Str length, which counts the
                    ' leading space. For example, 1.2 (" 1.2", length 4) becomes 12 and 1.25
                    ' (length 5) becomes 125. A result under 10 gets a "0" prefix and is
                    ' multiplied by 10.
                    If Len(Str(BARRAXCANT(k))) = 4 Then

                        BARRAXCANT(k) = Math.Round(BARRAXCANT(k), 2) * 10

                    ElseIf Len(Str(BARRAXCANT(k))) > 4 Then
                        BARRAXCANT(k) = Math.Round(BARRAXCANT(k), 3) * 100
                    End If

                    ' contamos un cero adicional para no tener problema en leer la lista
                    If BARRAXCANT(k) < 10 Then
                        DigitosArreglo(k - 4) = "0"
                        BARRAXCANT(k) = BARRAXCANT(k) * 10
                    End If

                Next k

                ' Appends "count E # size" with the digit prefix and value for each of the three
                ' measures, each followed by " + ".
                TextoResumen = TextoResumen & BARRAXCANT(1) & " E # " & BARRAXCANT(4) & DigitosArreglo(1) & BARRAXCANT(5) & " + " & BARRAXCANT(2) & " # " & BARRAXCANT(4) & DigitosArreglo(2) & BARRAXCANT(6) & " + " & BARRAXCANT(3) & " # " & BARRAXCANT(4) & DigitosArreglo(3) & BARRAXCANT(7) & " + "


                ' The next group starts at the first entry that did not match.
                fila = cuenta


            Loop

            ' resultado cortado

            TextoResumen = TextoResumen.Remove(TextoResumen.Length - 3)

            ' After the trailing " + " is removed, the summary is written rotated 90 degrees left
            ' of the boxes, lowered from AlturaFinal / 2 by 0.05 per character.
            DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, puntoinicial(0) - Settings.EspacioCajasTB.Text * 3 / 5 - 0.05, AlturaFinal / 2 - TextoResumen.Length * 0.05, ScdryTextHeight, TextoResumen, 90, TextStyle))
            DXFid = DXFid + 1
            ' Restores the secondary text height saved when the Custom layout was selected.
            ScdryTextHeight = AlturaTextoOriginal

        End If
    End Sub


End Module
