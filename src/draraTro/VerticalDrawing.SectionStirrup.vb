' Draws one stirrup of a wall section into the DXF entity buffer and labels it. It shifts the four
' outline corners in puntos inward by cover and by the stirrup-to-bar offset to get a closed hook
' polyline, and appends it through DXF.LWpolylineB. When CotaID is true, it splits DatosMuro into
' fields to draw an outer stirrup, a three-point guide line and dimension texts. When CotaID is
' false and InsertionX is nonzero, it writes width, height and stirrup-length callouts instead.
' Every appended entity is followed by DXFid += 1, so ids stay distinct across calls that share
' DxfEntities and DXFid.
Partial Module VerticalDrawing

    Sub EstriboSeccion(ByVal puntos() As Double, ByVal Escala As Double, ByVal InsertionX As Double, ByVal TXTG As String, ByVal Diam As Integer,
                      ByVal CotaID As Boolean, ByVal InsertionY As Double, ByVal Cantidad As Integer, ByVal DatosMuro As String,
                      ByVal Xo As Double, ByVal Yo As Double, ByVal Puntos2 As Object)

        'dibuja estribos en VMuros
        Dim Recubrimiento As Double
        ' Uses the general cover when Av_Vertical(1, ColumnIndex) is empty and the wall cover
        ' otherwise.
        If Av_Vertical(1, ColumnIndex) = "" Then Recubrimiento = Settings.RecubrimientoTXT.Value Else Recubrimiento = Settings.RecubrimientoMurosTXT.Value
        ' b holds 12 x,y pairs, read as even index x and odd index y; pl1 holds per-vertex values
        ' for LWpolylineB, and only indices 3, 7, 11, 15 and 19 are set.
        Dim pl1(24), b(23), acc As Double
        ' acc is the deeper inset; each corner gets two points, one inset by acc on one axis and
        ' by cover on the other, which chamfers the corner.
        acc = Settings.EstriboABarraUD.Value + Recubrimiento

        Dim MuroW1, MuroL1 As Double
        Dim gbReal As Double 'grosor del gancho de estribo
        gbReal = Math.Round(((4 * Settings.DG.Rows(Diam).Cells(2).Value / 3.1415926535897931) ^ 0.5) / 100, 4)
        If Settings.ImprimirGrosorCB.Checked = False Then gbReal = 0

        Dim TWC, BW As Double
        pl1(3) = 0.7 : pl1(7) = 0.4 : pl1(11) = 0.4 : pl1(15) = 0.4 : pl1(19) = 0.7
        ' The first two pairs and the last two pairs use fixed offsets times Escala from corner
        ' (puntos(0), puntos(1)) to form the hook ends. For example, puntos(0)=10, Escala=2,
        ' acc=0.05 and cover=0.04 give b(4)=10.1 and b(18)=10.08.
        b(0) = puntos(0) + acc * Escala + 0.0244 * Escala
        b(1) = puntos(1) + acc * Escala + 0.0528 * Escala

        b(2) = puntos(0) + acc * Escala - 0.0139 * Escala
        b(3) = puntos(1) + acc * Escala + 0.0144 * Escala

        b(4) = puntos(0) + acc * Escala
        b(5) = puntos(1) + Recubrimiento * Escala
        b(6) = puntos(2) - acc * Escala
        b(7) = puntos(3) + Recubrimiento * Escala
        b(8) = puntos(2) - Recubrimiento * Escala
        b(9) = puntos(3) + acc * Escala
        b(10) = puntos(4) - Recubrimiento * Escala
        b(11) = puntos(5) - acc * Escala
        b(12) = puntos(4) - acc * Escala
        b(13) = puntos(5) - Recubrimiento * Escala
        b(14) = puntos(6) + acc * Escala
        b(15) = puntos(7) - Recubrimiento * Escala
        b(16) = puntos(6) + Recubrimiento * Escala
        b(17) = puntos(7) - acc * Escala
        b(18) = puntos(0) + Recubrimiento * Escala
        b(19) = puntos(1) + acc * Escala
        b(20) = puntos(0) + acc * Escala + 0.0147 * Escala
        b(21) = puntos(1) + acc * Escala - 0.0132 * Escala

        b(22) = puntos(0) + acc * Escala + 0.0527 * Escala
        b(23) = puntos(1) + acc * Escala + 0.0244 * Escala
        ' Only x values are shifted by InsertionX and rounded to 3 places; y values stay as
        ' computed.
        For q = 0 To 23 Step 2
            b(q) = Math.Round(b(q) + InsertionX, 3)
        Next

        ' BW is the inner vertical span and TWC the inner horizontal span; TWC is unaffected by
        ' the shift because both of its x values moved equally.
        BW = Math.Round(b(13) - b(7), 2) 'ancho total
        TWC = Math.Round(b(8) - b(16), 2)
        If TWC > BW Then MuroW1 = BW Else MuroW1 = TWC
        MuroL1 = b(13) / 2 + b(7) / 2
        DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, b, False, pl1, gbReal))
        DXFid += 1
        ' Numeric TXTG is unit-converted and suffixed; non-numeric text such as "VARIA" passes
        ' unchanged, which the later "VARIA" checks rely on.
        If IsNumeric(TXTG) = True Then
            TXTG = Math.Round(CDbl(TXTG) * IDUnitsConv(8), 3) & NotacionUS_Draw
        End If

        If CotaID = True Then
            ' Fields 1 through 9 are read, so DatosMuro needs at least ten comma-separated values;
            ' the string fields are converted implicitly in arithmetic.
            Dim Wdatos As String() = Split(DatosMuro, ",")
            Dim c, GG(5) As Double
            Dim dsr As String
            ' The length is the perimeter plus twice a per-diameter table value: TWC=0.3, BW=0.5
            ' and a cell value of 0.1 give 0.6+1.0+0.2=1.8.
            c = Math.Round(TWC * 2 + BW * 2 + (Settings.DG.Rows(Diam).Cells(6).Value) * 2, 2)
            dsr = Settings.NotacionDiamTB.Text
            Dim Cantidadtext, DescripcionT As String
            Dim PrefijoCantidad As String = ""
            Dim dbxt(1) As Double
            ' A zero or negative Cantidad leaves the quantity prefix empty.
            If Cantidad > 0 Then PrefijoCantidad = Cantidad
            Dim Escala1 As Double
            ' Escala1 is the vertical offset that lifts the description line above the TXTG line.
            Escala1 = ColumnsModule.ScdryTextHeight * ColumnsModule.EscalaSeccion / ColumnsModule.EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value) * 0.0875 / 0.0265
            DescripcionT = Settings.NotacionDeEstriboTB.Text & dsr & Settings.DG.Rows(Diam).Cells(1).Value & Settings.NotacionLongitudTB.Text & Double.Parse(c * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw
            If TXTG = "VARIA" Then
                DescripcionT = Settings.NotacionDeEstriboTB.Text & dsr & "VARIA" & Settings.NotacionLongitudTB.Text & TXTG
            End If
            Cantidadtext = PrefijoCantidad & DescripcionT

            ' b is overwritten with the outer stirrup points, so every later b index in this block
            ' refers to that outline, not the inner one; pl1 signs are then negated for it.
            b = StirrupPointsWalls(Xo + Wdatos(5) * Escala, Yo + Wdatos(6) * Escala, Wdatos(8), Wdatos(9), Escala) 'Estribo exterior
            pl1(3) = -0.7 : pl1(7) = -0.4 : pl1(11) = -0.4 : pl1(15) = -0.4 : pl1(19) = -0.7
            DxfEntities.AppendText(DXF.LWpolylineB(DXFid, StirrupLayer, b, False, pl1, gbReal))
            DXFid += 1


            'Columna sup
            GG(0) = Xo + Wdatos(3) * Escala
            GG(1) = Yo + Wdatos(4) * Escala
            GG(4) = Xo + Wdatos(5) * Escala
            GG(5) = Yo + Wdatos(6) * Escala
            ' The guide line runs from field 3,4 to the midpoint x at the end's y, then to field
            ' 5,6; a nonzero field 7 moves the end x to b(8).
            GG(2) = (GG(0) + GG(4)) / 2
            GG(3) = GG(5)
            If Wdatos(7) <> 0 Then GG(4) = b(8)
            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, GG, False, 0))
            DXFid += 1

            'ancho arriba
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, b(4), b(5) + Escala1 + gbReal, (ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral) * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0.6, Cantidadtext & WallLabel, TextStyle, 1)) : DXFid += 1
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, b(4), b(5) + gbReal, (ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral) * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0.1, TXTG, TextStyle, 7)) : DXFid += 1
            ' Fields 1 and 2 are printed as converted dimensions, one centred on the top edge and
            ' one to the right of b(8).
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, (b(12) + b(14)) / 2, b(13) - gbReal, (ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral) * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0.1, Double.Parse(CDbl(Wdatos(1)) * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 2)) : DXFid += 1

            DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, b(8) + gbReal, (b(9) + b(11)) / 2, (ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral) * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0.1, Double.Parse(CDbl(Wdatos(2)) * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle)) : DXFid += 1


        End If


        'TEXTO GRAN

        If InsertionX <> 0 And CotaID = False Then
            'ancho abajo
            Dim TextoAncho As String
            ' Width is (puntos(2)-puntos(0)) divided by the section scale factor, less two covers;
            ' 1.0, a factor of 2 and cover 0.04 give 0.42.
            TextoAncho = Double.Parse(Math.Round(((puntos(2) - puntos(0)) / CDbl(Settings.FactorEscalaSeccionCOLUD.Value) - Recubrimiento * 2), 2) * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text)
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, (b(4) + b(6)) / 2, b(5) - ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value),
                                                        ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0, TextoAncho & NotacionUS_Draw, TextStyle)) : DXFid += 1

            'ancho izq
            Dim LargoEstribo As Double = CDbl(TextoAncho) * 2 'es el largo total del estribo
            TextoAncho = Double.Parse(Math.Round(((puntos(5) - puntos(3)) / CDbl(Settings.FactorEscalaSeccionCOLUD.Value) - Recubrimiento * 2), 2) * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text)
            ' The x offset grows with the text length times 0.65 text heights, keeping longer
            ' labels off the stirrup edge.
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, b(8) + TextoAncho.Length * 0.65 * ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), (b(9) + b(11)) / 2,
                                                        ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0, TextoAncho & NotacionUS_Draw, TextStyle)) : DXFid += 1
            ' Total is 2*width + 2*height + 2*table value*conversion: 0.42, 0.6 and 0.1 give
            ' 0.84+1.2+0.2=2.24.
            LargoEstribo = CDbl(TextoAncho) * 2 + LargoEstribo + Settings.DG.Rows(Diam).Cells(6).Value * 2 * IDUnitsConv(8)
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, b(4), b(5) - ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value),
                                                        ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0, TXTG, TextStyle)) : DXFid += 1
            'Notacion de estribo a lo largo

            Dim PrefijoCantidad As String = ""
            Dim dsr As String
            dsr = Settings.NotacionDiamTB.Text
            Dim Cantidadtext, DescripcionT As String
            If Cantidad > 0 Then PrefijoCantidad = Cantidad

            DescripcionT = Settings.NotacionDeEstriboTB.Text & dsr & Settings.DG.Rows(Diam).Cells(1).Value & Settings.NotacionLongitudTB.Text & LargoEstribo.ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw
            ' Unlike the CotaID branch, "VARIA" here keeps the bar diameter and only replaces the
            ' length.
            If TXTG = "VARIA" Then
                DescripcionT = Settings.NotacionDeEstriboTB.Text & dsr & Settings.DG.Rows(Diam).Cells(1).Value & Settings.NotacionLongitudTB.Text & TXTG
            End If
            Cantidadtext = PrefijoCantidad & DescripcionT


            ' Placed 2.5 text heights below b(5), below the width label that sits one height down.
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, (b(4) + b(6)) / 2, b(5) - ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value) * 2.5, ScdryTextHeight * ColumnsModule.EscalaSeccion / EscalaGeneral * CDbl(Settings.FactorEscalaSeccionCOLUD.Value), 0, Cantidadtext, TextStyle)) : DXFid += 1
        End If
    End Sub


End Module
