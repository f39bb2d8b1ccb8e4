' Draws the longitudinal reinforcement for one grid column in an AutoCAD elevation through COM
' interop, and passes each bar's length, size and quantity to PesoRef. AlzadoRefuerzo first calls
' InfoAlturas. It then reads module-level values that hold after that call: barras, Cantidad,
' ganchos, Tausar, traslapos, alturas, alturasV, alturaAcumulada, AlturaFinal, OneLevelEven and
' the final-floor values. It draws a hooked starter bar from RebarStartPoint and then walks the
' laps upward. For each lap it adds a dimension and a straight bar, plus a hooked bar where the
' bar count drops. It closes with a hooked top bar, a straight bar or nothing, depending on
' UbicacionFinal. Layers, text heights, offsets and number formats come from module-level values
' and the Settings form, whose text box contents are converted to numbers when added.
Imports devDept.Geometry
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports draraTro.DataRCB

Partial Module DibujoRefuerzo

    Public CoordenadaEstribosCentro As Double
    Public FastWeightVertical, FastWeightHorizontal As Double


    ''' <summary>
    ''' Dibujo de convecion de refuerzo en el alzado
    ''' </summary>
    ''' <param name="Mode">Modo de pisos: par, impar o todos</param>
    ''' <param name="celda">Columna de datagrid a trabajar</param>
    Public Sub AlzadoRefuerzo(ByVal Mode As String, ByVal celda As Integer, ByVal convencion As String, ByVal ubicacion As Integer, DataGridSender As Object, GeomGridSender As Object)
        ' Indexes barras, Cantidad and Tausar for the bar being drawn; it stays 0 for the starter
        ' bar and advances once per lap in the loop.
        Dim indiceBarra As Integer
        ' Every exit path jumps to salir, or to fallo on a run-time error, so Register is always paired with Revoke.
        OleMessageFilter.Register()
        On Error GoTo fallo

        ' Three x, y vertex pairs for a lightweight polyline, reused for the starter bar, each
        ' dropped bar and the top bar.
        Dim LinePoints(5) As Double
        ' maxpiso is the story index whose heights place the current lap; demasiadarriba counts
        ' grid rows scanned without a change in bar count.
        Dim maxpiso, demasiadarriba As Integer
        ' Number of bars that stop at the current lap; it is subtracted from Cantidad for the
        ' straight bar that continues upward.
        Dim AlturaRow As Integer
        Dim OriginDimPoint(2), targetdimpoint(2), DimTextPoint(2) As Double
        Dim linea1 As AcadLWPolyline
        Dim Alinea As AcadLine
        Dim labelpoint(2) As Double


        ' Reset before InfoAlturas, so the single-lap branch below runs only if that call sets it.
        OneLevelEven = False

        InfoAlturas(Mode, celda, DataGridSender, GeomGridSender)


        ' A zero first bar size draws nothing and leaves through salir so the filter is still
        ' revoked.
        If barras(0) = 0 Then GoTo salir
        ' Shifts AlturaFinal by the same base (start Y plus EntreS plus AnclajeF) that the lap
        ' heights below use, so both are in drawing coordinates.
        AlturaFinal = AlturaFinal + Settings.EntreS.Text + Settings.AnclajeF.Text + RebarStartPoint(1)
        Dim Acota As AcadDimAligned
        Dim CantidadText As AcadText


        'Caso cuando se dibuja un solo traslapo: CN, CNP, P.P, PH, PO. PMO. PN. PC
        If OneLevelEven = True Then
            ' When the last row read, RowCount - 2, holds zero, the single-lap layout is dropped
            ' and the general path runs with a one-entry Tausar taken from traslapos for the first
            ' bar size.
            If DataGridSender.Rows(DataGridSender.RowCount - 2).Cells(celda).Value = 0 Then
                ReDim Tausar(1)
                Tausar(1) = traslapos(barras(0))
                GoTo otros
            End If

            'linea1       
            Dim PuntosOneLevelEven(7) As Double
            ' One polyline covers both ends: a bottom hook pointing right at the start Y, a
            ' vertical leg at the lap offset, and a top hook to the right, ending cover below
            ' AlturaFinal.
            PuntosOneLevelEven(0) = RebarStartPoint(0) + ganchos(barras(0)) + Settings.SeparacionTraslaposTB.Text
            PuntosOneLevelEven(1) = RebarStartPoint(1)
            PuntosOneLevelEven(2) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
            PuntosOneLevelEven(3) = PuntosOneLevelEven(1)
            PuntosOneLevelEven(4) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
            PuntosOneLevelEven(5) = AlturaFinal - Settings.RecubrimientoGanchoTB.Text
            PuntosOneLevelEven(6) = PuntosOneLevelEven(4) + ganchos(barras(UBound(barras)))
            PuntosOneLevelEven(7) = PuntosOneLevelEven(5)

            OneLevelEven = False

            linea1 = ACADAPP.ActiveDocument.ModelSpace.AddLightWeightPolyline(PuntosOneLevelEven)
            linea1.Layer = Reinforcementlayer

            ' indiceBarra is still 0 here, so the first bar size and quantity are used.
            PesoRef(linea1.Length, barras(indiceBarra), Cantidad(indiceBarra), True, True)
            labelpoint(1) = RebarStartPoint(1) + linea1.Length / 3
            labelpoint(0) = RebarStartPoint(0) - 0.1


            ' The label joins quantity, diameter notation, bar notation, length notation and the
            ' length rounded to two decimals, formatted with the user's format string; it is
            ' rotated to run along the vertical bar.
            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText(Cantidad(indiceBarra) & Settings.NotacionDiamTB.Text &
                                                                     NotacionRefuerzo(barras(indiceBarra)) &
                                                                     Settings.NotacionLongitudTB.Text &
                                                                     (Double.Parse(Math.Round(linea1.Length, 2))).ToString(Settings.RedondeoTB.Text) & " ",
                                                                     labelpoint, Maintextheight)
            CantidadText.Layer = textlayer
            CantidadText.Rotation = Math.PI / 2
            ' The convention symbol is placed before the rotated label, offset by the text height.
            DibujoConvencion(labelpoint(0) - CantidadText.Height / 2, labelpoint(1) - CantidadText.Height, convencion)

            labelpoint(0) = RebarStartPoint(0) + Settings.SeparacionTXTvertTB.Text
            labelpoint(1) = RebarStartPoint(1) - 0.2
            ' Bottom and top hook lengths are written beside the hooks in the secondary text layer
            ' and height.
            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Double.Parse(ganchos(barras(0))).ToString(Settings.RedondeoTB.Text)), labelpoint, ScdryTextHeight)
            CantidadText.Layer = Sdrytextlayer

            labelpoint(1) = PuntosOneLevelEven(5) + Settings.SeparacionTXTvertTB.Text
            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Double.Parse(ganchos(barras(UBound(barras)))).ToString(Settings.RedondeoTB.Text)), labelpoint, ScdryTextHeight)
            CantidadText.Layer = Sdrytextlayer
            GoTo salir

        End If

otros:
        'Caso que no se haya llenado abajo
        LinePoints(0) = RebarStartPoint(0) + ganchos(barras(0)) + Settings.SeparacionTraslaposTB.Text
        LinePoints(1) = RebarStartPoint(1)

        LinePoints(2) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
        LinePoints(3) = LinePoints(1)

        LinePoints(4) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text

        ' The first lap is centred at mid-height of story 2's column for par, otherwise of story
        ' 1's column; the top is that centre plus half the lap. For example, non-par with
        ' alturas(1) 3 and Tausar(1) 0.8 gives base + 1.5 + 0.4.
        If Mode = "par" Then
            LinePoints(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) + alturasV(1) + alturas(2) / 2 + Tausar(1) / 2
        Else
            LinePoints(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) / 2 + Tausar(1) / 2
        End If

        If ubicacion = 1 And Mode = "par" Then
            LinePoints(5) = LinePoints(5) - alturas(2) / 2 + Tausar(1) / 2
        End If
        If ubicacion = 1 And Mode <> "par" Then
            LinePoints(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + Tausar(1)
        End If
        If ubicacion = 1 And Mode = "todos" Then
            LinePoints(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) + alturasV(1) + Tausar(1)
        End If

        ' For par, a zero in the next grid column's last row ends the bar at mid-height of story 1
        ' with no lap, overriding every case above.
        If (Mode = "par") And DataGridSender.Rows(DataGridSender.RowCount - 2).Cells(celda + 1).Value = 0 Then
            LinePoints(5) = RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + alturas(1) / 2
        End If


        ' Rounds the vertical leg minus the hook to 0.1 and adds the hook back. With hook 0.25 and
        ' leg 3.17, 2.92 rounds to 2.9 and the leg becomes 3.15.
        LinePoints(5) = Math.Round(LinePoints(2) - LinePoints(0) + LinePoints(5) - LinePoints(3), 1) - LinePoints(2) + LinePoints(3) + LinePoints(0)

        linea1 = ACADAPP.ActiveDocument.ModelSpace.AddLightWeightPolyline(LinePoints)
        linea1.Layer = Reinforcementlayer


        PesoRef(linea1.Length, barras(indiceBarra), Cantidad(indiceBarra), False, True)

        '----------------------------------------------Escribe cantidades-------------

        labelpoint(0) = RebarStartPoint(0)
        ' Label height is a third of the bar for par, otherwise half the anchorage above the
        ' start.
        If Mode = "par" Then
            labelpoint(1) = RebarStartPoint(1) + linea1.Length / 3
        Else
            labelpoint(1) = RebarStartPoint(1) + Settings.AnclajeF.Text / 2
        End If

        CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText(Cantidad(indiceBarra) & Settings.NotacionDiamTB.Text &
                                                                 NotacionRefuerzo(barras(indiceBarra)) &
                                                                 Settings.NotacionLongitudTB.Text &
                                                                 (Double.Parse(Math.Round(linea1.Length, 1))).ToString(Settings.RedondeoTB.Text) & " ",
                                                                 labelpoint, Maintextheight)
        CantidadText.Layer = textlayer

        CantidadText.Rotation = Math.PI / 2
        DibujoConvencion(labelpoint(0) - CantidadText.Height / 2, labelpoint(1) - CantidadText.Height, convencion)

        'Escribe la longitud de los ganchos
        labelpoint(0) = RebarStartPoint(0) + Settings.SeparacionTXTvertTB.Text
        labelpoint(1) = RebarStartPoint(1) - 0.2
        CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Double.Parse(ganchos(barras(0))).ToString(Settings.RedondeoTB.Text)), labelpoint, ScdryTextHeight)
        CantidadText.Layer = Sdrytextlayer


        ' Linea Traslapo 
        OriginDimPoint(0) = RebarStartPoint(0)
        ' The lap dimension spans Tausar(1) upward from the lap start rounded to 0.1;
        ' OriginDimPoint then serves as the start of each straight bar.
        OriginDimPoint(1) = Math.Round(LinePoints(5) - Tausar(1), 1)

        targetdimpoint(0) = OriginDimPoint(0)
        targetdimpoint(1) = OriginDimPoint(1) + Tausar(1)

        DimTextPoint(0) = RebarStartPoint(0) + 0.35
        '-------------------------------------------------Subsecuentes------------------

        labelpoint(0) = RebarStartPoint(0) + 0.25
        ' A zero in this column's last row stops after the starter bar, so no dimension or later
        ' bar is drawn.
        If DataGridSender.Rows(DataGridSender.RowCount - 2).Cells(celda).Value = 0 Then GoTo salir

        If Mode = "par" Then
            maxpiso = 2
        Else
            maxpiso = 1
        End If
        If ubicacion = 1 And Mode = "todos" Then maxpiso = 2


        indiceBarra = 1
        ' Each pass handles one lap: a hooked bar for bars that stop (if any), the lap dimension,
        ' then a straight bar up to the next lap, before moving the lap origin and story upward.
        For i = 1 To UBound(barras)
            AlturaRow = 0
            demasiadarriba = 0
            ' A dropped bar is considered only below the final story and only when the next entry
            ' has fewer bars.
            If maxpiso <> PisoFinal2 And Cantidad(i) - Cantidad(i + 1) > 0 Then
                'Detecta renglón donde fue ultima vez que lleno 


                Dim g As Integer
                'Detecta en cuál renglón esta el último fierro
                For g = (-2 * maxpiso + DataGridSender.RowCount) To (-2 * maxpiso + DataGridSender.RowCount) - 3 Step -1
                    ' While this scan runs, a run-time error resumes at no:, including an
                    ' out-of-range row index.
                    On Error GoTo no
                    If DataGridSender.Rows(g).Cells(celda).Value <> DataGridSender.Rows(g - 1).Cells(celda).Value Then
                        AlturaRow = DataGridSender.Rows(g).Cells(celda).Value - DataGridSender.Rows(g - 1).Cells(celda).Value
                        ' When the previous row is zero, the difference is not used and no dropped
                        ' bar is drawn.
                        If DataGridSender.Rows(g - 1).Cells(celda).Value = 0 Then
                            AlturaRow = 0
                            GoTo no
                        End If
                        ' A negative difference means bars are added rather than dropped, so no
                        ' hooked bar is drawn and none are taken from the lap bar.
                        If AlturaRow < 0 Then
                            AlturaRow = 0
                            GoTo no
                        End If
                        Exit For
                    End If

                    demasiadarriba = demasiadarriba + 1
                Next
                ' Restores the method's own handler once the scan has found its row.
                On Error GoTo fallo

                ' Dropped bars sit 0.2 left of the lap origin for even i and 0.1 left for odd i.
                If i <> 1 And i Mod 2 = 0 Then
                    LinePoints(0) = OriginDimPoint(0) - 0.2
                Else
                    LinePoints(0) = OriginDimPoint(0) - 0.1
                End If

                LinePoints(1) = OriginDimPoint(1)

                LinePoints(2) = LinePoints(0)
                ' With no unchanged rows, the bar ends cover below the accumulated height of story
                ' maxpiso; with one to three, at story maxpiso + 1; with more, it is skipped.
                If demasiadarriba = 0 Then
                    LinePoints(3) = alturaAcumulada(maxpiso) - Settings.RecubrimientoGanchoTB.Text
                ElseIf demasiadarriba <= 3 Then
                    LinePoints(3) = alturaAcumulada(maxpiso + 1) - Settings.RecubrimientoGanchoTB.Text
                Else
                    AlturaRow = 0
                    GoTo no
                End If


                ' The top hook points left.
                LinePoints(4) = LinePoints(2) - ganchos(barras(i))

                LinePoints(5) = LinePoints(3)


                ' Moves the start so that leg minus hook is a multiple of 0.1. Leg 2.87 with hook
                ' 0.3 gives 2.57, rounded to 2.6, so the start drops 0.03 and the leg becomes 2.9.
                LinePoints(1) = LinePoints(1) + (LinePoints(3) - LinePoints(1) + LinePoints(4) - LinePoints(2) - Math.Round(LinePoints(3) - LinePoints(1) + LinePoints(4) - LinePoints(2), 1))
                linea1 = ACADAPP.ActiveDocument.ModelSpace.AddLightWeightPolyline(LinePoints)
                linea1.Layer = Reinforcementlayer


                ' The quantity is AlturaRow, the bars that stop here, while the size still comes
                ' from indiceBarra.
                PesoRef(linea1.Length, barras(indiceBarra), AlturaRow, False, True)

                labelpoint(0) = LinePoints(4) - 0.1
                labelpoint(1) = LinePoints(5) + Settings.SeparacionTXTvertTB.Text
                CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Double.Parse(ganchos(barras(i))).ToString(Settings.RedondeoTB.Text)), labelpoint, ScdryTextHeight)
                CantidadText.Layer = Sdrytextlayer
                ' The label goes near the lap start when the bar ends at story maxpiso, otherwise
                ' at the bar's mid-height.
                If demasiadarriba = 0 Then
                    labelpoint(1) = OriginDimPoint(1) + 0.2
                Else
                    labelpoint(1) = OriginDimPoint(1) + linea1.Length / 2
                End If

                labelpoint(0) = LinePoints(4) + Settings.SeparacionTXTvertTB.Text

                Dim pospos = labelpoint(0)

                CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText(AlturaRow & Settings.NotacionDiamTB.Text &
                                                                         NotacionRefuerzo(barras(indiceBarra)) &
                                                                         Settings.NotacionLongitudTB.Text &
                                                                         (Double.Parse(Math.Round(linea1.Length, 1))).ToString(Settings.RedondeoTB.Text) & " ",
                                                                         labelpoint, Maintextheight)
                CantidadText.Layer = textlayer

                CantidadText.Rotation = Math.PI / 2
                DibujoConvencion(labelpoint(0) - CantidadText.Height / 2, labelpoint(1) - CantidadText.Height, convencion)


                ' Resets the label x for the straight bar's text written after the dimension.
                labelpoint(0) = RebarStartPoint(0) + 0.3

            End If

' Reached normally or from the scan's error handler; GoTo -1 clears the active error so the fallo
' handler can be installed again.
no:
            On Error GoTo -1
            On Error GoTo fallo
            ' The dimension is always created and deleted at once when unchecked, so after the
            ' loop Acota refers to the last lap's dimension; later lines use it only when the box
            ' is checked.
            Acota = ACADAPP.ActiveDocument.ModelSpace.AddDimAligned(OriginDimPoint, targetdimpoint, DimTextPoint)
            Acota.StyleName = InternalDimstyle
            Acota.ScaleFactor = EscalaGeneral
            Acota.Layer = ReinfDimlayer

            If Not Settings.AcotarTraslaposCB.Checked Then Acota.Delete()

            ' The last entry has no following lap, so its upper end is drawn after the loop.
            If i = UBound(barras) Then Exit For

            If Mode = "todos" Then
                targetdimpoint(1) = OriginDimPoint(1) + Tausar(indiceBarra) / 2 + alturas(maxpiso) / 2 + alturasV(maxpiso) + alturas(maxpiso + 1) / 2 + Tausar(indiceBarra + 1) / 2
            Else
                targetdimpoint(1) = OriginDimPoint(1) + Tausar(indiceBarra) / 2 + alturas(maxpiso) / 2 + alturasV(maxpiso) + alturas(maxpiso + 1) + alturasV(maxpiso + 1) + alturas(maxpiso + 2) / 2 + Tausar(indiceBarra + 1) / 2
            End If

            If ubicacion = 1 And Mode = "todos" Then
                targetdimpoint(1) = OriginDimPoint(1) + alturas(maxpiso) + alturasV(maxpiso) + Tausar(indiceBarra + 1)
            End If
            If ubicacion = 1 And Mode <> "todos" Then
                targetdimpoint(1) = OriginDimPoint(1) + alturas(maxpiso) + alturasV(maxpiso) + alturas(maxpiso + 1) + alturasV(maxpiso + 1) + Tausar(indiceBarra + 1)
            End If

            ' Rounds the straight bar length to 0.01 while keeping its start.
            targetdimpoint(1) = Math.Round(targetdimpoint(1) - OriginDimPoint(1), 2) + OriginDimPoint(1)

            ' The straight bar runs from this lap's start to the next lap's top and carries the
            ' bars that did not stop.
            Alinea = ACADAPP.ActiveDocument.ModelSpace.AddLine(OriginDimPoint, targetdimpoint)
            Alinea.Layer = Reinforcementlayer

            PesoRef(Alinea.Length, barras(indiceBarra), Cantidad(indiceBarra) - AlturaRow, False, False)

            labelpoint(1) = OriginDimPoint(1) + Alinea.Length / 2 - 0.4

            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Cantidad(indiceBarra) - AlturaRow) & Settings.NotacionDiamTB.Text &
                                                                     NotacionRefuerzo(barras(indiceBarra)) &
                                                                     Settings.NotacionLongitudTB.Text &
                                                                     (Double.Parse(Math.Round(Alinea.Length, 1))).ToString(Settings.RedondeoTB.Text),
                                                                     labelpoint, Maintextheight)
            CantidadText.Layer = textlayer

            CantidadText.Rotation = Math.PI / 2
            DibujoConvencion(labelpoint(0) - CantidadText.Height / 2, labelpoint(1) - CantidadText.Height, convencion)

            ' Successive straight bars alternate between the start x and the lap offset, with the
            ' label x moved to match.
            If indiceBarra Mod 2 = 0 Then
                OriginDimPoint(0) = RebarStartPoint(0)
                labelpoint(0) = RebarStartPoint(0) + 0.25
            Else
                OriginDimPoint(0) = RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                labelpoint(0) = RebarStartPoint(0)
            End If

            targetdimpoint(0) = OriginDimPoint(0)

            ' The next lap starts its lap length below the next top, rounded to 0.01.
            OriginDimPoint(1) = Math.Round(targetdimpoint(1) - Tausar(indiceBarra + 1), 2)

            indiceBarra = indiceBarra + 1

            If Mode = "todos" Then
                maxpiso = maxpiso + 1
            Else
                maxpiso = maxpiso + 2
            End If
            ' Stops once alturas has no entry for the story after maxpiso, which the next lap's
            ' height needs.
            If maxpiso + 1 > UBound(alturas) Then Exit For

        Next
        ' (PisoFinal + 1) / 2 equals PisoFinal only when PisoFinal is 1, so with "Superior" the
        ' hooked top bar is drawn for any other final floor. A Nothing or empty UbicacionFinal
        ' also draws it.
        If (UbicacionFinal = Nothing) Or (UbicacionFinal = "Superior" And (PisoFinal + 1) / 2 <> PisoFinal) Then
            ' For impar, the top bar takes the full quantity of the last entry.
            If Mode = "impar" Then AlturaRow = 0


            ' Top bar: from the last lap start, up to cover below AlturaFinal, with the hook to
            ' the right.
            LinePoints(0) = OriginDimPoint(0)
            LinePoints(1) = targetdimpoint(1) - Tausar(UBound(Tausar))

            LinePoints(2) = OriginDimPoint(0)

            LinePoints(3) = AlturaFinal - Settings.RecubrimientoGanchoTB.Text

            LinePoints(4) = OriginDimPoint(0) + ganchos(barras(UBound(barras)))

            LinePoints(5) = LinePoints(3)

            ' Rounds leg plus hook to 0.1 by moving the start. Leg 2.87 with hook 0.3 gives 3.17,
            ' rounded to 3.2, so the start drops 0.03 and the bar totals 3.2.
            LinePoints(1) = LinePoints(1) + (LinePoints(3) - LinePoints(1) + LinePoints(4) - LinePoints(2) - Math.Round(LinePoints(3) - LinePoints(1) + LinePoints(4) - LinePoints(2), 1))
            OriginDimPoint(1) = LinePoints(1)
            ' Moves the last lap dimension's first extension line to the adjusted start, so the
            ' dimension matches the bar.
            If Settings.AcotarTraslaposCB.Checked Then Acota.ExtLine1Point = OriginDimPoint

            linea1 = ACADAPP.ActiveDocument.ModelSpace.AddLightWeightPolyline(LinePoints)
            linea1.Layer = Reinforcementlayer
            PesoRef(linea1.Length, barras(indiceBarra), Cantidad(indiceBarra) - AlturaRow, False, True)

            'Prueba para ganchos ""
            labelpoint(0) = LinePoints(2)
            labelpoint(1) = LinePoints(5) + Settings.RecubrimientoGanchoTB.Text + 0.05
            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Double.Parse(ganchos(barras(UBound(barras)))).ToString(Settings.RedondeoTB.Text)), labelpoint, ScdryTextHeight)
            CantidadText.Layer = Sdrytextlayer


            ' When the loop reached the final story, the label sits near the start, otherwise at
            ' mid-height. A label below the previous bar's top moves a further 0.1 left.
            If maxpiso = PisoFinal2 Then
                labelpoint(1) = OriginDimPoint(1) + 0.2
            Else
                labelpoint(1) = OriginDimPoint(1) + linea1.Length / 2
            End If
            labelpoint(0) = OriginDimPoint(0) - 0.08
            If labelpoint(1) < targetdimpoint(1) Then labelpoint(0) = labelpoint(0) - 0.1

            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Cantidad(indiceBarra) - AlturaRow) & Settings.NotacionDiamTB.Text &
                                                                     NotacionRefuerzo(barras(indiceBarra)) &
                                                                     Settings.NotacionLongitudTB.Text &
                                                                     (Double.Parse(Math.Round(linea1.Length, 1))).ToString(Settings.RedondeoTB.Text) & " ",
                                                                     labelpoint, Maintextheight)
            CantidadText.Layer = textlayer

            CantidadText.Rotation = Math.PI / 2

            DibujoConvencion(labelpoint(0) - CantidadText.Height / 2, labelpoint(1) - CantidadText.Height, convencion)

        ElseIf UbicacionFinal = "Inferior" Then

            ' For Inferior, a straight bar ends below the last story's beam and half its column,
            ' with its length rounded to 0.1.
            targetdimpoint(1) = AlturaFinal - alturas(PisoFinal2) / 2 - alturasV(PisoFinal2)
            targetdimpoint(1) = Math.Round(targetdimpoint(1) - OriginDimPoint(1), 1) + OriginDimPoint(1)


            Alinea = ACADAPP.ActiveDocument.ModelSpace.AddLine(OriginDimPoint, targetdimpoint)
            Alinea.Layer = Reinforcementlayer

            PesoRef(Alinea.Length, barras(indiceBarra), Cantidad(indiceBarra) - AlturaRow, False, False)

            labelpoint(1) = OriginDimPoint(1) + Alinea.Length / 2

            CantidadText = ACADAPP.ActiveDocument.ModelSpace.AddText((Cantidad(indiceBarra) - AlturaRow) & Settings.NotacionDiamTB.Text &
                                                                     NotacionRefuerzo(barras(indiceBarra)) &
                                                                     Settings.NotacionLongitudTB.Text &
                                                                     (Double.Parse(Math.Round(Alinea.Length, 1))).ToString(Settings.RedondeoTB.Text),
                                                                     labelpoint, Maintextheight)
            CantidadText.Layer = textlayer

            CantidadText.Rotation = Math.PI / 2
            DibujoConvencion(labelpoint(0) - CantidadText.Height / 2, labelpoint(1) - CantidadText.Height, convencion)

        Else
            ' With no top bar, the last lap dimension is removed; when the box is unchecked, it
            ' was already deleted in the loop.
            If Settings.AcotarTraslaposCB.Checked Then Acota.Delete()

        End If

salir:
        OleMessageFilter.Revoke()
        Exit Sub

fallo:
        ' Takes the pending error as an exception, releases the message filter and rethrows it to
        ' the caller.
        Dim errorDibujo As Exception = Err.GetException()
        OleMessageFilter.Revoke()
        Throw errorDibujo

    End Sub

End Module
