' Computes reinforcement quantities for the selected beams or columns and returns their combined
' total. It fills two grids with one row per bar group and adds a total row to each. For beams,
' DG1 gets the longitudinal bars from Av_Beams and DG2 gets stirrups and crossties sized from the
' span geometry. For columns, DG1 gets longitudinal bars from Av_Vertical, and DG2 gets stirrups
' and crossties in two passes (the column's own shear data, then the joint stirrups from
' VerticalDrawing), followed by wall supplementary bars and meshes. When IndexOnly is not -1,
' every loop handles only that element, and FillingData stays true while the grids are being
' filled.
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Partial Public Class CantidadElementos
    Inherits Form

    ''' <summary>
    ''' The result is TotalMasaTotal, the DG1 total plus the DG2 total. It is 0 when TipoElemento is
    ''' neither "Viga" nor "Columna". If an exception is caught, the grids keep the rows already
    ''' added and the returned value holds only the totals reached before the failure.
    ''' </summary>
    Public Function ObtenerCantidades()
        Dim c As Long
        Dim TotalMasaTotal As Double

        ' Clears the drawing parameters and the joint stirrup string before any quantities are
        ' computed, so nothing from an earlier call is left in them.
        ParametrosDibujo = New String(0) {}
        VerticalDrawing.EstribosVerticalNudoSTR = Nothing

        TextPanel.Refresh()
        ' FillingData stays True until the grids are complete, and every exit path below sets it
        ' back to False.
        FillingData = True

        If TipoElemento = "Viga" Then
            Try
                ' In beam mode the floor columns of both grids are shown and floor export is
                ' enabled; the column branch reverses all three.
                ExportarPisoAAlvenexQTToolStripMenuItem.Enabled = True
                DG1.Columns("Piso1").Visible = True
                DG2.Columns("Piso2").Visible = True

                Dim NoVar, SecondPart As String, StringSplitted(), RefSeccion() As String
                Dim ContVarDG1 As Long, ContVarDG2 As Long
                ContVarDG1 = 0
                ContVarDG2 = 0


                ' Collects each distinct floor value in the order first met; PisoAQT is later
                ' rebuilt from it.
                Dim PisosEnAlvenexQT As New ArrayList

                'Lista para almacenar los pisos, esta lista se utilizará para enviar información a alvenexQT 
                Dim TotalMasaBeams As Double = 0
                Dim TotalMasaColumns As Double

                DG1.Rows.Clear()
                DG2.Rows.Clear()

                'Listar las vigas

                For c = 0 To UBound(Av_Beams, 2)
                    ' When IndexOnly is set, the counter jumps to that index on the first pass and
                    ' the Exit For at the end of the body stops the loop, so only that beam is
                    ' listed.
                    If IndexOnly <> -1 Then 'Está activo el uso del parémtro BeamIndexOnly
                        c = IndexOnly
                    End If

                    ' Av_Beams(12, c) is a flat comma list with 10 values per bar group: the count
                    ' at offset 0, a row index into Settings.DG at 1, the length at 2, hook inputs
                    ' at 4 and 5, and the position at 6. A beam needs at least 10 values (UBound >
                    ' 8) to produce any row.
                    StringSplitted = Split(Av_Beams(12, c), ",")
                    If UBound(StringSplitted) > 8 Then
                        For i = 0 To UBound(StringSplitted) Step 10
                            DG1.RowCount = ContVarDG1 + 1
                            If Not PisosEnAlvenexQT.Contains(Av_Beams(3, c)) Then PisosEnAlvenexQT.Add(Av_Beams(3, c))
                            DG1.Rows(ContVarDG1).Cells(0).Value = Av_Beams(3, c)
                            DG1.Rows(ContVarDG1).Cells(1).Value = Av_Beams(1, c)

                            ' The description joins the count, the diameter label from Settings.DG
                            ' column 1 and the length scaled by IDUnitsConv(8). Unlike the column
                            ' branch, this length is not rounded.
                            DG1.Rows(ContVarDG1).Cells(2).Value = StringSplitted(i) & Settings.NotacionDiamTB.Text & Settings.DG.Rows(StringSplitted(i + 1)).Cells(1).Value & Settings.NotacionLongitudTB.Text & StringSplitted(i + 2) * IDUnitsConv(8)
                            ' The mass of one bar is the Settings.DG column 2 value of its
                            ' diameter row / 10000 × 7850 × length, rounded to 2 decimals before
                            ' it is multiplied by the count and IDUnitsConv(10). Example: value
                            ' 1.29 and length 6 give 6.07595, which rounds to 6.08; 4 bars give
                            ' 24.32 before the unit factor.
                            DG1.Rows(ContVarDG1).Cells(3).Value = Math.Round(Settings.DG.Rows(StringSplitted(i + 1)).Cells(2).Value / 10000 * 7850 * StringSplitted(i + 2), 2) * StringSplitted(i) * IDUnitsConv(10)
                            DG1.Rows(ContVarDG1).Cells(4).Value = StringSplitted(i)
                            DG1.Rows(ContVarDG1).Cells(5).Value = StringSplitted(i + 1)
                            DG1.Rows(ContVarDG1).Cells(6).Value = StringSplitted(i + 2)
                            ' The two strings returned for the hook inputs at offsets 4 and 5 and
                            ' the diameter row go into cells 7 and 8.
                            Dim GanchoRes() As String = ConvencionGancho(StringSplitted(i + 4), StringSplitted(i + 5), StringSplitted(i + 1))
                            DG1.Rows(ContVarDG1).Cells(7).Value = GanchoRes(0)
                            DG1.Rows(ContVarDG1).Cells(8).Value = GanchoRes(1)
                            ' Only the exact text "Inferior" gives IFV; any other value, including
                            ' an empty one, gives SPV.
                            If StringSplitted(i + 6) = "Inferior" Then
                                DG1.Rows(ContVarDG1).Cells(9).Value = "IFV"
                            Else
                                DG1.Rows(ContVarDG1).Cells(9).Value = "SPV"
                            End If
                            TotalMasaBeams += DG1.Rows(ContVarDG1).Cells(3).Value
                            ContVarDG1 += 1
                        Next
                    End If
                    If IndexOnly <> -1 Then Exit For 'Uso del parámetro BeamIndexOnly
                Next
                ' The total row is added after the last bar row, and its cell 3 holds the
                ' unrounded DG1 sum. TotalMasaBeams is then zeroed so the same variable can sum
                ' DG2.
                DG1.RowCount = DG1.RowCount + 1
                DG1.Rows(DG1.RowCount - 1).Cells(2).Value = "Total"
                DG1.Rows(DG1.RowCount - 1).Cells(3).Value = TotalMasaBeams
                TotalMasaTotal = TotalMasaBeams
                TotalMasaBeams = 0

                ContVarDG1 = 0

                'Listar los estribos o los suplementarios de viga
                Dim Av_Dimensiones(,) As Double = New Double(0, 3) {}
                Dim ContSTDim As Integer = 0
                ' Second pass over the beams, listing stirrups and crossties into DG2. IndexOnly
                ' restricts this pass the same way as the first one.
                For c = 0 To UBound(Av_Beams, 2)
                    If IndexOnly <> -1 Then 'Está activo el uso del parémtro BeamIndexOnly
                        c = IndexOnly
                    End If
                    ' ContSTDim is reset for each beam and serves as the row index of the span
                    ' being written, starting at the second span.
                    ContSTDim = 1
                    ' Av_Beams(13, c) holds shear groups of 9 values: the count at 0, the stirrup
                    ' diameter row at 1, the type code at 3, the crosstie diameter row at 4, and
                    ' the start and end x positions at 5 and 7. Columns 6, 7 and 8 give the span
                    ' lengths, widths and heights used to size them.
                    StringSplitted = Split(Av_Beams(13, c), ",")
                    Dim XpartBot As String() = Split(Av_Beams(6, c), ",")
                    Dim XpartTop As String() = Split(Av_Beams(7, c), ",")
                    Dim Width As String() = Split(Av_Beams(8, c), ",")
                    ' Assigning UBound/2 to an Integer rounds to the nearest even number on
                    ' halves. Five entries (UBound 4) give 2 spans; six entries (UBound 5, half
                    ' 2.5) also give 2.
                    Dim NoSpan As Integer = UBound(XpartBot) / 2


                    ' Stirrups are listed only when the shear list has at least 7 values (UBound >
                    ' 5).
                    If UBound(StringSplitted) > 5 Then


                        ' Builds one row per span: start x, end x, then B and H, each reduced by
                        ' twice the beam cover.
                        ReDim Av_Dimensiones(NoSpan - 1, 3)

                        'Dimensiones del primer vano
                        Av_Dimensiones(0, 0) = XpartBot(0)
                        ' CDbl makes the sum numeric; + on two strings would join them instead of
                        ' adding them.
                        Av_Dimensiones(0, 1) = CDbl(XpartBot(0)) + CDbl(XpartBot(1))
                        Av_Dimensiones(0, 2) = XpartTop(1) - (2 * Settings.RecubrimientoVigasTXT.Value) 'B
                        Av_Dimensiones(0, 3) = Width(1) - (2 * Settings.RecubrimientoVigasTXT.Value) 'H

                        ' Each later span starts XpartBot(K) after the end of the previous span
                        ' and lasts XpartBot(K + 1). Example: "0.3,5,0.4,4,0.3" gives span 0 from
                        ' 0.3 to 5.3 and span 1 from 5.7 to 9.7.
                        For K = 2 To UBound(XpartBot) - 1 Step 2 'Dimensiones de los demás vanos

                            Av_Dimensiones(ContSTDim, 0) = Av_Dimensiones(ContSTDim - 1, 1) + XpartBot(K)
                            Av_Dimensiones(ContSTDim, 1) = Av_Dimensiones(ContSTDim, 0) + XpartBot(K + 1)

                            ' A span whose top or width entry is empty keeps B and H at 0, which
                            ' produces stirrup rows with zero core dimensions.
                            If XpartTop(K + 1) <> "" And Width(K + 1) <> "" Then
                                Av_Dimensiones(ContSTDim, 2) = XpartTop(K + 1) - (2 * Settings.RecubrimientoVigasTXT.Value) 'B
                                Av_Dimensiones(ContSTDim, 3) = Width(K + 1) - (2 * Settings.RecubrimientoVigasTXT.Value) 'H
                            Else
                                Av_Dimensiones(ContSTDim, 2) = 0 'B
                                Av_Dimensiones(ContSTDim, 3) = 0 'H
                            End If

                            ContSTDim += 1
                        Next

                        For s = 0 To UBound(StringSplitted) Step 9
                            ' The midpoint of the group's start and end positions decides which
                            ' span sizes the stirrup.
                            Dim xpos = (CDbl(StringSplitted(s + 5)) + CDbl(StringSplitted(s + 7))) / 2 'Posición x del cortante

                            Dim Pn, Sec180 As Double, EstSecundario As Integer = 0, IsEstribo As Integer = 0
                            Pn = 0 'Perímetro
                            Sec180 = 0
                            Dim l As Long
                            For l = 0 To UBound(Av_Dimensiones, 1)
                                ' The comparisons are strict, so a midpoint that lies exactly on a
                                ' span boundary matches neither of the neighbouring spans.
                                If xpos > Av_Dimensiones(l, 0) And xpos < Av_Dimensiones(l, 1) Then

                                    ' Pn is the closed stirrup length: the core perimeter plus
                                    ' twice Settings.DG column 6 of the stirrup diameter row.
                                    ' Example: B 0.22, H 0.42 and a column 6 value of 0.1 give
                                    ' 1.28 + 0.2 = 1.48.
                                    Pn = 2 * Av_Dimensiones(l, 2) + 2 * Av_Dimensiones(l, 3) + Settings.DG.Rows(StringSplitted(s + 1)).Cells(6).Value * 2
                                    ' Sec180 is the crosstie length: H plus twice column 7 of the
                                    ' crosstie diameter row when Seismic180CB is checked,
                                    ' otherwise twice column 6.
                                    If Settings.Seismic180CB.Checked = True Then
                                        Sec180 = Av_Dimensiones(l, 3) + Settings.DG.Rows(StringSplitted(s + 4)).Cells(7).Value * 2
                                    Else
                                        Sec180 = Av_Dimensiones(l, 3) + Settings.DG.Rows(StringSplitted(s + 4)).Cells(6).Value * 2
                                    End If

                                    ' Leaving the loop here keeps l on the matching span, and the
                                    ' ADDST calls below read B and H from that row.
                                    Exit For
                                End If
                            Next

                            'Condicional que separa entre estribo o suplementario
                            If StringSplitted(s + 3) = 1 Then 'No es un estribo
                                ' The type code at offset 3 decides which rows a group yields.
                                ' Code 1 gives only a crosstie (GU) row and code 2 gives only a
                                ' stirrup (ER) row. A code n above 2 gives both, with the crosstie
                                ' count multiplied by n − 2; for example, 4 gives two crossties
                                ' per stirrup.
                                IsEstribo = 1
                                EstSecundario = 0
                            ElseIf StringSplitted(s + 3) = 2 Then 'Si es un estribo
                                IsEstribo = 0
                                EstSecundario = 1
                            Else
                                EstSecundario = 1
                                IsEstribo = StringSplitted(s + 3) - 2
                            End If

                            'Condicional el cual separa entre estribos y suplementarios
                            If EstSecundario = 1 Then
                                If Not PisosEnAlvenexQT.Contains(Av_Beams(3, c)) Then PisosEnAlvenexQT.Add(Av_Beams(3, c))
                                ' Adds an ER row at index ContVarDG2. Its mass is count × column 2
                                ' / 10000 × 7850 × Pn × IDUnitsConv(10), rounded to 2 decimals.
                                ' The last argument recovers the per-hook allowance as (Pn − core
                                ' perimeter) / 2.
                                ADDST(ContVarDG2, Av_Beams(3, c), Av_Beams(1, c), StringSplitted(s) & "E" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(StringSplitted(s + 1)).Cells(1).Value & " L=" & Pn * IDUnitsConv(8) & " B=" & Av_Dimensiones(l, 2) * IDUnitsConv(8) & " H=" & Av_Dimensiones(l, 3) * IDUnitsConv(8), Math.Round(StringSplitted(s) * Settings.DG.Rows(StringSplitted(s + 1)).Cells(2).Value / 10000 * 7850 * Pn * IDUnitsConv(10), 2), StringSplitted(s), StringSplitted(s + 1), Pn, "ER", Av_Dimensiones(l, 2), Av_Dimensiones(l, 3), (Pn - (2 * Av_Dimensiones(l, 2) + 2 * Av_Dimensiones(l, 3))) / 2)

                                ' Reads back cell 3 of the row just filled, so the DG2 total
                                ' matches the displayed masses.
                                TotalMasaBeams += DG2.Rows(ContVarDG2).Cells(3).Value
                                ContVarDG2 += 1
                            End If

                            If IsEstribo >= 1 Then
                                If Not PisosEnAlvenexQT.Contains(Av_Beams(3, c)) Then PisosEnAlvenexQT.Add(Av_Beams(3, c))
                                ' Adds a GU row whose count is the group count times IsEstribo,
                                ' with length Sec180 and a per-hook allowance of (Sec180 − H) / 2.
                                ' B and H are passed as 0.
                                ADDST(ContVarDG2, Av_Beams(3, c), Av_Beams(1, c), IsEstribo * StringSplitted(s) & "g" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(StringSplitted(s + 4)).Cells(1).Value & " L=" & Sec180 * IDUnitsConv(8) & " H=" & Av_Dimensiones(l, 3) * IDUnitsConv(8), Math.Round(StringSplitted(s) * Settings.DG.Rows(StringSplitted(s + 4)).Cells(2).Value / 10000 * 7850 * Sec180 * IsEstribo * IDUnitsConv(10), 2), StringSplitted(s) * IsEstribo, StringSplitted(s + 4), Sec180, "GU", 0, 0, (Sec180 - Av_Dimensiones(l, 3)) / 2)
                                TotalMasaBeams += DG2.Rows(ContVarDG2).Cells(3).Value
                                ContVarDG2 += 1
                            End If
                        Next
                    End If
                    If IndexOnly <> -1 Then Exit For 'Uso del parámetro BeamIndexOnly
                Next

                'Actualiza el listado de pisos en el ComboBox de PisoAlvenexQT
                PisoAQT.Items.Clear()
                ' Rebuilds the floor choices from the distinct floors seen in both passes, in
                ' first-seen order.
                For Each i In PisosEnAlvenexQT
                    PisoAQT.Items.Add(i)
                Next

                ' The DG2 total row holds the unrounded sum, and the function's result becomes the
                ' DG1 total plus this sum.
                DG2.RowCount = DG2.RowCount + 1
                DG2.Rows(DG2.RowCount - 1).Cells(2).Value = "Total"
                DG2.Rows(DG2.RowCount - 1).Cells(3).Value = TotalMasaBeams
                TotalMasaTotal = TotalMasaTotal + TotalMasaBeams

            Catch ex As Exception
                ' The message names the beam at c where processing stopped and appears only while
                ' the form is visible. The exception is not rethrown, so the function still
                ' returns a value.
                If Me.Visible = True Then
                    MsgBox("Error al obtener las cantidades en la viga " & Av_Beams(1, c) & " Piso " & Av_Beams(3, c), MsgBoxStyle.Critical)
                End If
                FillingData = False
            End Try

        ElseIf TipoElemento = "Columna" Then
            Try
                ExportarPisoAAlvenexQTToolStripMenuItem.Enabled = False
                DG1.Columns("Piso1").Visible = False
                DG2.Columns("Piso2").Visible = False

                ' In column mode the floor cell is left empty and all element names are built from
                ' Av_Vertical columns 3 and 1.
                Dim NoVar, SecondPart As String, RefSeccion() As String, StringSplitted()
                Dim ContVarDG1 As Long, ContVarDG2 As Long
                ContVarDG1 = 0
                ContVarDG2 = 0
                ' ColsOmit holds the non-empty names already listed, so elements that share a name
                ' in Av_Vertical(1, c) contribute longitudinal bars only once.
                Dim ColsOmit = New ArrayList
                Dim PisosEnAlvenexQT As New ArrayList
                Dim TotalMasaColumns As Double
                DG1.Rows.Clear()
                DG2.Rows.Clear()
                'Listar las columnas
                For c = 0 To UBound(Av_Vertical, 2)
                    If IndexOnly <> -1 Then 'Está activo el uso del parémtro BeamIndexOnly
                        c = IndexOnly
                    End If
                    If Av_Vertical(1, c) <> "" And ColsOmit.Contains(Av_Vertical(1, c)) Then Continue For
                    ' Av_Vertical(33, c) holds 7 values per group, with the count, diameter row,
                    ' length and hook inputs at the same offsets as the beam data. A column needs
                    ' at least 6 values (UBound > 4) to produce rows.
                    Dim Xdim = Split(Av_Vertical(33, c), ",")
                    'Longitudinal (x2 gchos)
                    If UBound(Xdim) > 4 Then
                        For i = 0 To UBound(Xdim) Step 7
                            DG1.RowCount = ContVarDG1 + 1
                            DG1.Rows(ContVarDG1).Cells(0).Value = ""
                            DG1.Rows(ContVarDG1).Cells(1).Value = Av_Vertical(3, c) & Av_Vertical(1, c)
                            ' The length is rounded to 2 decimals both in the description and in
                            ' cell 6; the mass uses the unrounded value.
                            DG1.Rows(ContVarDG1).Cells(2).Value = Xdim(i) & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Xdim(i + 1)).Cells(1).Value & Settings.NotacionLongitudTB.Text & Math.Round(Xdim(i + 2) * IDUnitsConv(8), 2)
                            DG1.Rows(ContVarDG1).Cells(3).Value = Math.Round(Settings.DG.Rows(Xdim(i + 1)).Cells(2).Value / 10000 * 7850 * Xdim(i + 2), 2) * Xdim(i) * IDUnitsConv(10)
                            DG1.Rows(ContVarDG1).Cells(4).Value = Xdim(i)
                            DG1.Rows(ContVarDG1).Cells(5).Value = Xdim(i + 1)
                            DG1.Rows(ContVarDG1).Cells(6).Value = Math.Round(CDbl(Xdim(i + 2)), 2)
                            Dim GanchoRes() As String = ConvencionGancho(Xdim(i + 4), Xdim(i + 5), Xdim(i + 1))
                            DG1.Rows(ContVarDG1).Cells(7).Value = GanchoRes(0)
                            DG1.Rows(ContVarDG1).Cells(8).Value = GanchoRes(1)
                            DG1.Rows(ContVarDG1).Cells(9).Value = "LC"
                            TotalMasaColumns += DG1.Rows(ContVarDG1).Cells(3).Value
                            ContVarDG1 += 1
                        Next
                        ' A name is recorded only after its bars are listed, so an element without
                        ' bar data does not block a later element with the same name.
                        If Av_Vertical(1, c) <> "" Then ColsOmit.Add(Av_Vertical(1, c))
                    End If

                    If IndexOnly <> -1 Then Exit For 'Uso del parámetro BeamIndexOnly
                Next


                ' The DG1 total row for columns holds the unrounded sum.
                DG1.RowCount = DG1.RowCount + 1
                DG1.Rows(DG1.RowCount - 1).Cells(2).Value = "Total"
                DG1.Rows(DG1.RowCount - 1).Cells(3).Value = TotalMasaColumns

                ' The DG1 total starts the result, and TotalMasaColumns is zeroed so it can be
                ' reused for the DG2 sum.
                TotalMasaTotal = TotalMasaColumns
                TotalMasaColumns = 0
                ContVarDG1 = 0

                'Fin..Recorrido para mostrar en el entorno la lista de los elementos 
                'longitudinales de las columnas

                'Recorrido para mostrar en el Entorno los estribos y clavos de cortante de 
                'los nudos al igual que los suplementarios
                Dim Coverextx As Double, LengthL As String, sectit As String, DimGH() As String
                ' Section dimensions are divided by 100, but the cover is used as it stands. For
                ' example, B = DimGH / 100 − 2 × cover, and the description shows the same value
                ' as (DimGH − 200 × cover) / 100.
                Coverextx = Settings.RecubrimientoTXT.Value

                LengthL = Nothing
                sectit = Nothing

                For c = 0 To UBound(Av_Vertical, 2)
                    If IndexOnly <> -1 Then 'Está activo el uso del parémtro BeamIndexOnly
                        c = IndexOnly
                    End If
                    ' Each shear group has 6 values: the count at 0, the stirrup diameter row at
                    ' 1, the crosstie diameter row at 3, and the start and end positions at 4 and
                    ' 5. The dash-split lists beside it are indexed by level j, and Commonlev is
                    ' indexed by story x.
                    Dim Xdim = Split(Av_Vertical(34, c), ",")
                    Dim Commonlev = Split(Av_Vertical(8, c), ",")
                    Dim Levels = Split(Av_Vertical(9, c), "-")
                    Dim Section = Split(Av_Vertical(11, c), "-")
                    Dim RefTyp = Split(Av_Vertical(17, c), "-")
                    Dim Sizes = Split(Av_Vertical(18, c), "-")
                    Dim sectiontype = Split(Av_Vertical(13, c), "-")
                    Dim Mixsec = Split(Av_Vertical(16, c), "-")
                    LengthL = Nothing
                    sectit = Nothing

                    ' GetColCoordinates(c) is called before CoordenadasDeEntrePisos is read below
                    ' for this column.
                    Call GetColCoordinates(c)
                    Dim y = Split(Av_Vertical(6, c), ",")
                    Dim posiL As Integer = 0
                    Dim pn As Double, Ln As Double
                    ' K counts the passes over this column and starts at 0 for each column. Pass K
                    ' = 0 reads Av_Vertical(34, c), and pass K = 1 reads the joint stirrup string.
                    Dim K As Integer = 0

' The GoTo near the end of the column body jumps back to this label to run the stirrup block a
' second time with the joint data.
P_Loop1:                'Recorrido para asignar los estribos y clavos de corte en la localidad de los nudos

                    If UBound(Xdim) > 4 Then

                        For i = 0 To UBound(Xdim) Step 6

                            'aqui evalua si el nudo planteado se encuentra en fundación o en la localidad de un nudo, ya que en fundación no usa clavos de cortante
                            Dim localisec = (CDbl(Xdim(i + 4)) + CDbl(Xdim(i + 5))) / 2

                            ' A group whose midpoint is at or below y(0) plus the lower-edge
                            ' offset is moved 0.1 above that bound, so it still falls inside the
                            ' first story interval. Only the second pass labels a group FUNDACIÓN
                            ' or NUDO; in the first pass LengthL stays Nothing and no suffix is
                            ' added.
                            If localisec <= (y(0) + Settings.BordeinferiorAlRefuerzoUD.Value) Then
                                localisec = (y(0) + Settings.BordeinferiorAlRefuerzoUD.Value) + 0.1
                                If K = 1 Then LengthL = " FUNDACIÓN"
                            Else
                                If K = 1 Then LengthL = " NUDO"
                            End If

                            ' Finds the story whose interval strictly contains the midpoint, then
                            ' the level j in Levels equal to that story's level. j then selects
                            ' the section kind, dimensions, subsections and crosstie sets.
                            For x = 0 To UBound(CoordenadasDeEntrePisos, 1)
                                If localisec > CoordenadasDeEntrePisos(x, 0) And localisec < CoordenadasDeEntrePisos(x, 1) Then
                                    For j = 0 To UBound(Levels)
                                        If Commonlev(x) = Levels(j) Then
                                            If Section(j) = "Concrete Rectangular" Then
                                                If sectiontype(0) = "" Then
                                                    DimGH = Split(Av_Vertical(14, c), "-")
                                                    DimGH = Split(DimGH(j), "x")
                                                    ' For a plain rectangle "AxB", for example "40x60"
                                                    ' with cover 0.04, the stirrup length is (0.4 + 0.6
                                                    ' − 0.16) × 2 = 1.68 plus twice column 6, and the
                                                    ' passed B and H are 0.32 and 0.52.
                                                    Pn = (DimGH(0) / 100 + DimGH(1) / 100 - Coverextx * 4) * 2 + (Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value) * 2

                                                    ADDST(ContVarDG2, "", Av_Vertical(3, c) & Av_Vertical(1, c), Xdim(i) & "E" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Xdim(i + 1)).Cells(1).Value & " L=" & Pn * IDUnitsConv(8) & " B=" & (DimGH(0) - Coverextx * 200) / 100 * IDUnitsConv(8) & " H=" & (DimGH(1) - Coverextx * 200) / 100 * IDUnitsConv(8) & LengthL, Math.Round(Xdim(i) * Settings.DG.Rows(Xdim(i + 1)).Cells(2).Value / 10000 * 7850 * Pn * IDUnitsConv(10), 2), Xdim(i), Xdim(i + 1), Pn, "ER", DimGH(0) / 100 - Coverextx * 2, DimGH(1) / 100 - Coverextx * 2, Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value)
                                                    TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                                    ContVarDG2 += 1
                                                Else

                                                    ' Subsections are separated by "_", and each one is
                                                    ' a flat list of x,y pairs. Every subsection yields
                                                    ' one stirrup sized to its bounding box plus 0.04.
                                                    Dim SubSecciones = Split(sectiontype(j), "_")
                                                    Dim xmin(1) As Double, ymin(1) As Double
                                                    For h = 0 To UBound(SubSecciones)
                                                        DimGH = Split(SubSecciones(h), ",")
                                                        xmin(0) = 99999999
                                                        xmin(1) = 99999999 * -1
                                                        ymin(0) = 99999999
                                                        ymin(1) = 99999999 * -1
                                                        ' A subsection that splits to a single empty entry
                                                        ' is skipped and adds no row.
                                                        If UBound(DimGH) = 0 Then
                                                            If DimGH(0) = "" Then Continue For
                                                        End If
                                                        ' The ±99999999 starting values, reset for each
                                                        ' subsection, make the first pair set both bounds.
                                                        For b = 0 To UBound(DimGH) Step 2
                                                            If DimGH(b) < xmin(0) Then xmin(0) = DimGH(b)
                                                            If DimGH(b) > xmin(1) Then xmin(1) = DimGH(b)
                                                            If DimGH(b + 1) < ymin(0) Then ymin(0) = DimGH(b + 1)
                                                            If DimGH(b + 1) > ymin(1) Then ymin(1) = DimGH(b + 1)
                                                        Next
                                                        ' Example: the pairs 0,0 0.3,0 0.3,0.5 give xmod
                                                        ' 0.34 and ymod 0.54, so Pn = 1.76 plus twice column
                                                        ' 6.
                                                        Dim xmod As Double = Math.Round(xmin(1) - xmin(0) + 0.04, 2)
                                                        Dim ymod As Double = Math.Round(ymin(1) - ymin(0) + 0.04, 2)
                                                        Pn = Math.Round(2 * xmod + 2 * ymod + Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value * 2, 2) 'al perímetro se le adiciona el diamétro del refuerzo transversal x 2 ganchos.
                                                        ADDST(ContVarDG2, "", Av_Vertical(3, c) & Av_Vertical(1, c), Xdim(i) & "E" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Xdim(i + 1)).Cells(1).Value & " L=" & Pn * IDUnitsConv(8) & " B=" & xmod * IDUnitsConv(8) & " H=" & ymod * IDUnitsConv(8) & LengthL, Math.Round(Xdim(i) * Settings.DG.Rows(Xdim(i + 1)).Cells(2).Value / 10000 * 7850 * Pn * IDUnitsConv(10), 2), Xdim(i), Xdim(i + 1), Pn, "ER", xmod, ymod, Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value)
                                                        TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                                        ContVarDG2 += 1
                                                    Next
                                                End If
                                            Else

                                                If Section(j) = "Concrete Circular" Then
                                                    DimGH = Split(Av_Vertical(14, c), "-")
                                                    DimGH = Split(DimGH(j), "ɸ")
                                                    ' For a circular section, the diameter is read after
                                                    ' the ɸ symbol, divided by 100 and reduced by two
                                                    ' covers. The result is multiplied by π, twice
                                                    ' column 6 is added, and the sum is rounded to 2
                                                    ' decimals.
                                                    Pn = Math.Round(((DimGH(1) / 100 - 2 * Coverextx) * 3.1415926535897931) + (Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value * 2), 2)
                                                    Dim DimMix = Split(Mixsec(j), ",")
                                                    Dim pna As Double = 0
                                                    ' pna is the distance between the points at entries
                                                    ' 3,4 and 6,7 of Mixsec(j) when there are at least 9
                                                    ' entries, otherwise 0.
                                                    If UBound(DimMix) >= 8 Then pna = Math.Round(((DimMix(6) - DimMix(3)) ^ 2 + ((DimMix(7) - DimMix(4)) ^ 2)) ^ 0.5, 2)

                                                    ' The length then grows by pna and by another twice
                                                    ' column 6. The row is tagged EC, shows the diameter
                                                    ' as both B and H, and passes the core diameter and
                                                    ' pna.
                                                    Pn = Pn + pna + (Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value * 2)
                                                    ADDST(ContVarDG2, "", Av_Vertical(3, c), Xdim(i) & "E" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Xdim(i + 1)).Cells(1).Value & " L=" & Pn * IDUnitsConv(8) & " B=" & (DimGH(1) - Coverextx * 200) / 100 * IDUnitsConv(8) & " H=" & (DimGH(1) - Coverextx * 200) / 100 * IDUnitsConv(8) & LengthL, Math.Round(Xdim(i) * Settings.DG.Rows(Xdim(i + 1)).Cells(2).Value / 10000 * 7850 * Pn * IDUnitsConv(10), 2), Xdim(i), Xdim(i + 1), Pn, "EC", DimGH(1) / 100 - Coverextx * 2, pna, Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value)
                                                    TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                                    ContVarDG2 += 1

                                                Else
                                                    ' Other section kinds get stirrups only when
                                                    ' subsection data exists (sectiontype(0) not empty);
                                                    ' without it, only the crossties below are listed.
                                                    If sectiontype(0) <> "" Then

                                                        Dim SubSecciones = Split(sectiontype(j), "_")
                                                        Dim xmin(1) As Double, ymin(1) As Double
                                                        For h = 0 To UBound(SubSecciones)
                                                            DimGH = Split(SubSecciones(h), ",")
                                                            xmin(0) = 99999999
                                                            xmin(1) = 99999999 * -1
                                                            ymin(0) = 99999999
                                                            ymin(1) = 99999999 * -1
                                                            If UBound(DimGH) = 0 Then
                                                                If DimGH(0) = "" Then Continue For
                                                            End If
                                                            For b = 0 To UBound(DimGH) Step 2
                                                                If DimGH(b) < xmin(0) Then xmin(0) = DimGH(b)
                                                                If DimGH(b) > xmin(1) Then xmin(1) = DimGH(b)
                                                                If DimGH(b + 1) < ymin(0) Then ymin(0) = DimGH(b + 1)
                                                                If DimGH(b + 1) > ymin(1) Then ymin(1) = DimGH(b + 1)
                                                            Next
                                                            Dim xmod As Double = Math.Round(xmin(1) - xmin(0) + 0.04, 2)
                                                            Dim ymod As Double = Math.Round(ymin(1) - ymin(0) + 0.04, 2)
                                                            Pn = Math.Round(2 * xmod + 2 * ymod + Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value * 2, 2) 'al perímetro se le adiciona el diamétro del refuerzo transversal x 2 ganchos.
                                                            ADDST(ContVarDG2, "", Av_Vertical(3, c), Xdim(i) & "E" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Xdim(i + 1)).Cells(1).Value & " L=" & Pn * IDUnitsConv(8) & " B=" & xmod * IDUnitsConv(8) & " H=" & ymod * IDUnitsConv(8) & LengthL, Math.Round(Xdim(i) * Settings.DG.Rows(Xdim(i + 1)).Cells(2).Value / 10000 * 7850 * Pn * IDUnitsConv(10), 2), Xdim(i), Xdim(i + 1), Pn, "ER", xmod, ymod, Settings.DG.Rows(Xdim(i + 1)).Cells(6).Value)
                                                            TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                                            ContVarDG2 += 1
                                                        Next
                                                    End If
                                                End If
                                            End If

                                            ' Crossties are gathered in two passes through the
                                            ' Paloop label: Pasada 1 reads RefTyp(j) and Pasada 2
                                            ' reads Sizes(j).
                                            Dim Pasada As Integer
                                            Dim x1, x2, b1, Nr1 As Double

                                            ' In the ER rows above, DimGH held section dimensions;
                                            ' from here on it is reused for crosstie coordinates.
                                            DimGH = Split(RefTyp(j), ",")

                                            Dim NoPn = New ArrayList
                                            Dim NoX = New ArrayList
                                            Dim NoRamas = New ArrayList

                                            Pasada = 1

Paloop:                                     'Recorrido para la asiganción de los suplementarios y estribos (RefTyp)
                                            ' Splitting an empty string yields a single empty
                                            ' entry, so a level with no crosstie data adds no
                                            ' entries here.
                                            If DimGH(0) <> "" Then
                                                'Asignación de los estribos al inicio y final del tramo 

                                                For w = 0 To UBound(DimGH) Step 4

                                                    ' Every 4 values x1,y1,x2,y2 describe one tie, and
                                                    ' its length is the distance between the two points
                                                    ' plus 0.04, rounded to 2 decimals.
                                                    x2 = Math.Round(((DimGH(w + 2) - DimGH(w)) ^ 2 + ((DimGH(w + 3) - DimGH(w + 1)) ^ 2)) ^ 0.5 + 0.04, 2)

                                                    ' Ties of equal length are merged: NoRamas counts
                                                    ' their legs, and the diameter row Xdim(i + 3) is
                                                    ' stored once. Example: three ties from (0,0) to
                                                    ' (0.3,0) give one entry 0.34 with 3 legs.
                                                    If Not NoPn.Contains(x2) Then
                                                        NoPn.Add(x2)
                                                        NoX.Add(Xdim(i + 3))
                                                        NoRamas.Add(1)
                                                    Else
                                                        For U = 0 To NoPn.Count - 1
                                                            If NoPn(U) = x2 Then NoRamas(U) = NoRamas(U) + 1
                                                        Next
                                                    End If
                                                Next
                                            End If

                                            ' Writes one GU row per distinct length. Its count is
                                            ' Xdim(i) × legs, and its last argument is the
                                            ' per-hook allowance (b1 − length) / 2.
                                            For U = 0 To NoPn.Count - 1

                                                ' Twice column 7 is used when Seismic180CB is
                                                ' checked, otherwise twice column 6, as for beam
                                                ' crossties.
                                                If Settings.Seismic180CB.Checked = True Then
                                                    b1 = NoPn(U) + Settings.DG.Rows(NoX(U)).Cells(7).Value * 2
                                                Else
                                                    b1 = NoPn(U) + Settings.DG.Rows(NoX(U)).Cells(6).Value * 2
                                                End If
                                                ADDST(ContVarDG2, "", Av_Vertical(3, c) & Av_Vertical(1, c), Xdim(i) * NoRamas(U) & "g" & Settings.NotacionDiamTB.Text & Settings.DG.Rows(NoX(U)).Cells(1).Value & " L=" & b1 * IDUnitsConv(8) & LengthL, Math.Round(Xdim(i) * NoRamas(U) * Settings.DG.Rows(NoX(U)).Cells(2).Value / 10000 * 7850 * b1 * IDUnitsConv(10), 2), Xdim(i) * NoRamas(U), NoX(U), b1, "GU", 0, 0, (b1 - NoPn(U)) / 2)
                                                TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                                ContVarDG2 += 1
                                            Next

                                            ' After the first pass the lists are cleared and
                                            ' refilled from Sizes(j). On the second arrival Pasada
                                            ' is 2, so control falls through to P_Ext1.
                                            If Pasada = 1 Then

                                                Pasada = 2
                                                DimGH = Split(Sizes(j), ",")
                                                NoPn.Clear()
                                                NoX.Clear()
                                                NoRamas.Clear()

                                                GoTo Paloop
                                            End If

                                            ' Leaving both the story and level loops after the
                                            ' first match means each shear group is priced for at
                                            ' most one story.
                                            GoTo P_Ext1

                                        End If

                                    Next
                                End If
                            Next
P_Ext1:
                        Next
                    End If

                    'asignación de estribos de nudos  

                    VerticalDrawing.GetJointStirrups(c, False, 0)

                    'asignación de clavos de corte  
                    Xdim = Split(VerticalDrawing.EstribosVerticalNudoSTR, ",")
                    ' The joint stirrup string filled by GetJointStirrups(c, False, 0) replaces
                    ' Xdim for the second pass and is read with the same 6-value layout; the label
                    ' starts as NUDO.
                    LengthL = " NUDO"

                    K = K + 1

                    ' After the first pass K is 1 and the block repeats; after the second K is 2
                    ' and the column is finished.
                    If K <= 1 Then GoTo P_Loop1

                    If IndexOnly <> -1 Then Exit For 'Uso del parámetro BeamIndexOnly
                Next
                'Añadir los elementos de la columna 2

                For c = 0 To UBound(Av_Vertical, 2)
                    If IndexOnly <> -1 Then 'Está activo el uso del parémtro BeamIndexOnly
                        c = IndexOnly
                    End If

                    ' Third pass over the columns, handling only named elements. For each story
                    ' level in Av_Vertical(8, c), it lists wall supplementary bars and meshes.
                    If Av_Vertical(1, c) <> "" Then

                        Dim CommonL = Split(Av_Vertical(8, c), ",")
                        Dim LevelS = Split(Av_Vertical(9, c), "-")
                        Dim SectionD = Split(Av_Vertical(46, c), "-")
                        Dim TypeS = Split(Av_Vertical(14, c), "-")
                        Dim RefT = Split(Av_Vertical(22, c), ",")
                        Dim SEC = Split(Av_Vertical(21, c), ",")
                        Dim Thick2 = Split(Av_Vertical(5, c), ",")

                        Dim y = Split(Av_Vertical(6, c), ",")
                        Dim CWall As Double
                        Dim GanchoStr() As String
                        For i = 0 To UBound(CommonL)
                            For z = 0 To UBound(LevelS)

                                If LevelS(z) = CommonL(i) Then
                                    Dim Lt = Split(TypeS(z), "x")
                                    ' CWall is the larger of the two "AxB" values divided by 100.
                                    ' Val is used for the comparison, and the chosen string is
                                    ' converted on division.
                                    If Val(Lt(0)) > Val(Lt(1)) Then
                                        CWall = Lt(0) / 100
                                    Else
                                        CWall = Lt(1) / 100
                                    End If
                                    LengthL = Nothing
                                    ' Column 46 parts are split by ";". When there are exactly
                                    ' three parts, the third is split by ":" into candidate items.
                                    ' If several levels match, the last match wins, because the
                                    ' loop does not exit.
                                    GanchoStr = Split(SectionD(z), ";")
                                    If UBound(GanchoStr) = 2 Then 'proviene de muro
                                        GanchoStr = Split(GanchoStr(2), ":")
                                    End If

                                End If

                            Next

                            Dim q As Integer
                            ' InStr searches for the literal text "S?", not a pattern. The first
                            ' item containing it replaces GanchoStr with its comma fields.
                            For q = 0 To UBound(GanchoStr)
                                'Buscar la posición del mallazo
                                If InStr(GanchoStr(q), "S?") > 0 Then
                                    GanchoStr = Split(GanchoStr(q), ",")
                                    Exit For
                                End If
                            Next

                            Dim ThickC As Double
                            ' ThickC comes from field 7 when there are at least 9 fields;
                            ' otherwise it is CWall minus twice the wall cover.
                            If UBound(GanchoStr) > 7 Then
                                ThickC = GanchoStr(7)
                            Else
                                ThickC = CWall - Settings.RecubrimientoMurosTXT.Value * 2
                            End If

                            ' Entries for story i that are missing from columns 22, 21 or 5 become
                            ' empty, so that story adds no bars. The "-Ordinario" default leaves
                            ' Twice(0) empty.
                            Dim LeftSEC = Split(If(i <= UBound(RefT), RefT(i), ""), "_")
                            Dim Twice() As String
                            If i <= UBound(Thick2) Then
                                Twice = Split(Thick2(i), "-")
                            Else
                                Twice = Split("-Ordinario", "-")
                            End If
                            If LeftSEC(0) <> "" Then
                                ' Takes y at index i × 2 + 1, the second value of the i-th pair,
                                ' and multiplies CantidadRefTrans by the count in LeftSEC(0). The
                                ' product is stored as a string before it is passed on.
                                Dim L_B_Def As String = ColumnsModule.CantidadRefTrans(y(i * 2 + 1), LeftSEC(2), 0.08) * LeftSEC(0)

                                Dim No As Object
                                Dim Coor1(,) As Object
                                Coor1 = ObtenerSuplementario(LeftSEC, Twice(0), ThickC, L_B_Def)
                                Dim Coor2 As Object
                                Coor2 = GetBarrasEnPlanta(LeftSEC, Twice(0), ThickC)
                                ' Rows 1 to Coor2 of Coor1 are read, and index 0 is not used. Per
                                ' row: 0 is the count, 1 the diameter row, 2 the length, and 3 to
                                ' 6 are passed through. The mass is length × column 2 / 10000 ×
                                ' 7850 × count, rounded.
                                For No = 1 To Coor2
                                    ADDST(ContVarDG2, "", Av_Vertical(3, c) & Av_Vertical(1, c), "Supl. " & Coor1(0, No) & Settings.NotacionDiamTB.Text & Settings.DG.Rows(Coor1(1, No)).Cells(1).Value & "L=" & Coor1(2, No) * IDUnitsConv(8), Math.Round(Coor1(2, No) * Settings.DG.Rows(Coor1(1, No)).Cells(2).Value / 10000 * 7850 * Coor1(0, No) * IDUnitsConv(10), 2), Coor1(0, No), Coor1(1, No), Coor1(2, No), Coor1(3, No), Coor1(4, No), Coor1(5, No), Coor1(6, No))

                                    TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                    ContVarDG2 += 1
                                Next


                            End If

                            ' For a mesh entry, T2(0) multiplies the mass, T2(1) is passed as the
                            ' diameter argument, and T2(2) selects the column of Mallas.
                            Dim T2 = Split(If(i <= UBound(SEC), SEC(i), ""), "_")

                            If T2(0) <> "" Then
                                Dim L_B_T As Integer = GetMallasEnPlanta(T2, CWall, Twice(0), ThickC)
                                Dim Coor1(,) As String = ObtenerMallas(T2, CWall, Twice(0), ThickC)

                                ' Mesh mass is (V × Mallas(11) × π/4 × Mallas(1)² + H × length ×
                                ' π/4 × Mallas(2)²) × 7850 / 1000000, rounded, then times T2(0).
                                ' Example: V 10, Mallas(11) 2.4, H 12, length 3, both diameters 8:
                                ' 1206.37 + 1809.56 = 3015.93, giving 23.68, and ×2 gives 47.36.
                                For No = 1 To L_B_T

                                    ' Mallas rows 6 and 7 give the hook letters: 90° gives L and
                                    ' 180° gives U. A hook on row 7 alone adds the suffix 2.
                                    ' Combinations not listed, such as NO with NO, keep "M,". Both
                                    ' raw values are then appended to the code.
                                    Dim DobleSuplementario As String = "M,"
                                    If Mallas(6, T2(2)) = "90°" And Mallas(7, T2(2)) = "NO" Then
                                        DobleSuplementario = "ML,"
                                    ElseIf Mallas(6, T2(2)) = "NO" And Mallas(7, T2(2)) = "90°" Then
                                        DobleSuplementario = "ML2,"
                                    ElseIf Mallas(6, T2(2)) = "180°" And Mallas(7, T2(2)) = "NO" Then
                                        DobleSuplementario = "MU,"
                                    ElseIf Mallas(6, T2(2)) = "NO" And Mallas(7, T2(2)) = "180°" Then
                                        DobleSuplementario = "MU2,"
                                    ElseIf Mallas(6, T2(2)) = "90°" And Mallas(7, T2(2)) = "180°" Then
                                        DobleSuplementario = "MLU,"
                                    ElseIf Mallas(6, T2(2)) = "180°" And Mallas(7, T2(2)) = "90°" Then
                                        DobleSuplementario = "MUL,"
                                    ElseIf Mallas(6, T2(2)) = "90°" And Mallas(7, T2(2)) = "90°" Then
                                        DobleSuplementario = "MLL,"
                                    ElseIf Mallas(6, T2(2)) = "180°" And Mallas(7, T2(2)) = "180°" Then
                                        DobleSuplementario = "MUU,"

                                    End If


                                    'Malla(s) Suplementaria(s)
                                    ADDST(ContVarDG2, "", Av_Vertical(3, c) & Av_Vertical(1, c), Mallas(0, T2(2)) & " H: " & Coor1(0, No) & " V: " & Coor1(1, No) & " " & Coor1(2, No) * IDUnitsConv(8) & "x" & Mallas(11, T2(2)) * IDUnitsConv(8) & " (x" & T2(0) & ")", Math.Round(((Coor1(1, No) * Mallas(11, T2(2)) * 3.1415926535897931 / 4) * Mallas(1, T2(2)) ^ 2 + (Coor1(0, No) * Coor1(2, No) * 3.1415926535897931 / 4) * Mallas(2, T2(2)) ^ 2) * 7850 / 1000000 * IDUnitsConv(10), 2) * T2(0), T2(1), 0, Coor1(2, No) & "x" & Mallas(11, T2(2)), DobleSuplementario & Mallas(6, T2(2)) & "," & Mallas(7, T2(2)), Mallas(8, T2(2)), Mallas(9, T2(2)), 0)

                                    TotalMasaColumns += DG2.Rows(ContVarDG2).Cells(3).Value
                                    ContVarDG2 += 1
                                Next
                            End If

                        Next
                    End If

                    If IndexOnly <> -1 Then Exit For 'Uso del parámetro BeamIndexOnly
                Next
                ' The column DG2 total row is rounded to 2 decimals, and the result is the DG1
                ' total plus this total.
                DG2.RowCount = DG2.RowCount + 1
                DG2.Rows(DG2.RowCount - 1).Cells(2).Value = "Total"
                DG2.Rows(DG2.RowCount - 1).Cells(3).Value = Math.Round(TotalMasaColumns, 2)
                TotalMasaTotal = TotalMasaTotal + TotalMasaColumns
            Catch ex As Exception
                If Me.Visible = True Then
                    ' Unlike the beam message, this one does not name the element; the exception
                    ' is still swallowed.
                    MsgBox("Error al obtener las cantidades.", MsgBoxStyle.Critical)
                End If

                FillingData = False
            End Try
        End If


        ' Reached on every path, including caught exceptions and an unknown TipoElemento.
        FillingData = False

        Return TotalMasaTotal
    End Function
End Class
