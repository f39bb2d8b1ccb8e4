' Draws a straight bar with a bent hook at each end across a wall section, with optional labels,
' as DXF text. GanchoSeccion1 scales the given end points by Escala and offsets them by xo and
' S_Sec. It then appends a bulged polyline to DxfEntities and bumps the shared DXFid counter after
' each entity, so each entity written gets the next id. With CotaID, it looks up a stirrup record
' in DatosMuro and, from that record, draws a second vertical hooked bar, a two-sided outline, and
' width and hook labels. Without CotaID, it writes centred length and hook labels around the first
' bar.
Partial Module VerticalDrawing


    ''' <summary>
    ''' txt holds two points as x1,y1,x2,y2 before scaling; the CotaID branch overwrites its
    ''' elements, so the caller's array changes. Longitud and TXTG are strings and are turned into
    ''' numbers only where they are used.
    ''' </summary>
    Sub GanchoSeccion1(ByVal txt() As Double, ByVal xo As Double, ByVal S_Sec As Double, ByVal Escala As Double, ByVal TXTG As String, ByVal Longitud As String, ByVal Diam As Integer, ByVal CotaID As Boolean, ByVal InsertionY As Double, ByVal Cantidad As Integer, ByVal DatosMuro As String)
        Dim lwptxt(3), lwp(11), Bulge(12) As Double

        ' Line width for the polylines is the diameter of a circle whose area is cell 2 of the
        ' Diam row, divided by 100 and rounded to 4 places; an area of 0.785 gives about 0.01. It
        ' is 0 when thickness printing is off.
        Dim AbsDiam As Double = Math.Round(((4 * settings.DG.Rows(Diam).Cells(2).Value / 3.141592653589793) ^ 0.5) / 100, 4)
        If Not settings.ImprimirGrosorCB.Checked Then
            AbsDiam = 0
        End If

        ' Only bulge entries 3 and 7 are non-zero, so only those two segments become arcs; the
        ' second bar reuses this array with the values negated.
        Bulge(3) = 0.9
        Bulge(7) = 0.9

        lwptxt(0) = txt(0) * Escala + xo
        lwptxt(1) = txt(1) * Escala + S_Sec
        lwptxt(2) = txt(2) * Escala + xo
        lwptxt(3) = txt(3) * Escala + S_Sec

        ' Swaps the ends so index 0/1 is the leftmost point. With Escala 10, xo 0 and txt
        ' (2,0,1,0), 20 > 10, so the ends become (10,0) and (20,0). The hook offsets below rely on
        ' this left-to-right order.
        If lwptxt(0) > lwptxt(2) Then
            lwptxt(2) = txt(0) * Escala + xo
            lwptxt(3) = txt(1) * Escala + S_Sec
            lwptxt(0) = txt(2) * Escala + xo
            lwptxt(1) = txt(3) * Escala + S_Sec
        End If

        ' Six vertices mirror each other about the bar's midpoint: each end has a tail running
        ' inward and up, then a short bend out past the end. In the example above, vertex 0 is
        ' (10.561, 0.357).
        lwp(0) = lwptxt(0) + 0.0561 * Escala
        lwp(1) = lwptxt(1) + 0.0357 * Escala

        lwp(2) = lwptxt(0) - 0.0251 * Escala
        lwp(3) = lwptxt(1) + 0.0151 * Escala

        lwp(4) = lwptxt(0) - 0.0218 * Escala
        lwp(5) = lwptxt(1) - 0.0156 * Escala

        lwp(6) = lwptxt(2) + 0.0218 * Escala
        lwp(7) = lwptxt(3) - 0.0156 * Escala

        lwp(8) = lwptxt(2) + 0.0251 * Escala
        lwp(9) = lwptxt(3) + 0.0151 * Escala

        lwp(10) = lwptxt(2) - 0.0561 * Escala
        lwp(11) = lwptxt(3) + 0.0357 * Escala

        DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, lwp, False, Bulge, AbsDiam))
        DXFid += 1

        ' A numeric label is converted with IDUnitsConv(8), rounded to 3 decimals and given the
        ' NotacionUS_Draw suffix. Non-numeric text such as VARIA stays as it is, which the VARIA
        ' checks below rely on.
        If IsNumeric(TXTG) Then
            TXTG = Math.Round(CDbl(TXTG) * IDUnitsConv(8), 3) & NotacionUS_Draw
        End If

        'dibuja cuadro y coloca su cota
        If CotaID Then
            Dim lwpEspacio(5) As Double 'caja solida de estribos y cota del estribo
            '18/11/2020
            Dim StrAcot As String = settings.NotacionDiamTB.Text
            'Chequea si existe Notacio de estribo en datos muro y busca datos

            Dim Datos() As String = Split(DatosMuro, ":")
            Dim Encontrado As Boolean = False
            ' Takes the first colon-separated record whose comma fields start with G? and have 0
            ' in field 6. The first bar is already written, so an early exit here leaves only that
            ' bar.
            For contador As Integer = 0 To UBound(Datos)
                Dim DatoEstribo() As String = Split(Datos(contador), ",")
                ' A record with a single field ends the whole method, skipping every CotaID
                ' entity.
                If UBound(DatoEstribo) = 0 Then
                    Exit Sub
                End If
                If DatoEstribo(0) = "G?" And DatoEstribo(6) = "0" Then 'Estribos
                    ' From here Datos holds the matched record's fields, not the list of records.
                    Datos = DatoEstribo
                    Encontrado = True
                    Exit For
                End If
            Next
            If Not Encontrado Then
                Exit Sub
            End If

            Dim TXTcant As String
            Dim AlturaCota As Double = ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value) * 0.0875 / 0.0265
            Dim TextoGancho As String  'se suma 2 recubrimientos a la longitud
            ' A positive Cantidad becomes a count prefix on the hook label; zero or a negative
            ' value gives none.
            If Cantidad > 0 Then
                TXTcant = Cantidad
            Else
                TXTcant = ""
            End If
            Dim EstribRadio As Double
            ' The bend radius is column 7 when Seismic180CB is checked, otherwise column 6; two
            ' radii are added to the bar length shown in the label.
            If settings.Seismic180CB.Checked Then
                EstribRadio = settings.DG.Rows(Diam).Cells(7).Value 'radio estribo
            Else
                EstribRadio = settings.DG.Rows(Diam).Cells(6).Value 'radio ganc90
            End If

            ' \P is the MText paragraph break, putting the length on a second line. Adding a
            ' Double makes VB convert Longitud to a number: Longitud 1.50, radius 0.05 and factor
            ' 1 give 1.60, formatted with Redondeo_RefTB.
            TextoGancho = settings.NotacionDeGanchoTB.Text & StrAcot & settings.DG.Rows(Diam).Cells(1).Value & "\P" & settings.NotacionLongitudTB.Text & Double.Parse((Longitud + 2 * EstribRadio) * IDUnitsConv(8)).ToString(settings.Redondeo_RefTB.Text) & NotacionUS_Draw
            ' For VARIA, the text itself replaces the computed length.
            If TXTG = "VARIA" Then
                TextoGancho = settings.NotacionDeGanchoTB.Text & StrAcot & settings.DG.Rows(Diam).Cells(1).Value & "\P" & settings.NotacionLongitudTB.Text & TXTG
            End If

            TextoGancho = TXTcant & TextoGancho
            txt(0) = Datos(4)
            txt(1) = Datos(5)
            txt(2) = Datos(4)
            ' Multiplying by 1 makes the field numeric, so + adds field 8 instead of joining two
            ' strings. The second bar runs vertically from (field4, field5) to (field4, field5 +
            ' field8).
            txt(3) = Datos(5) * 1 + Datos(8)
            lwptxt(0) = txt(0) * Escala + xo
            lwptxt(1) = txt(1) * Escala + S_Sec
            lwptxt(2) = txt(2) * Escala + xo
            lwptxt(3) = txt(3) * Escala + S_Sec

            ' Swaps the ends so index 1 is the lower end, matching the vertical offsets below.
            If lwptxt(1) > lwptxt(3) Then
                lwptxt(2) = txt(0) * Escala + xo
                lwptxt(3) = txt(1) * Escala + S_Sec
                lwptxt(0) = txt(2) * Escala + xo
                lwptxt(1) = txt(3) * Escala + S_Sec
            End If

            ' The same six-vertex hook shape, laid along the vertical bar; the negated bulges make
            ' its arcs bend the other way.
            lwp(0) = lwptxt(0) + 0.03 * Escala
            lwp(1) = lwptxt(1) + 0.0448 * Escala

            lwp(2) = lwptxt(0) + 0.0134 * Escala
            lwp(3) = lwptxt(1) - 0.0204 * Escala

            lwp(4) = lwptxt(0) - 0.0174 * Escala
            lwp(5) = lwptxt(1) - 0.0175 * Escala

            lwp(6) = lwptxt(2) - 0.0174 * Escala
            lwp(7) = lwptxt(3) + 0.0175 * Escala

            lwp(8) = lwptxt(2) + 0.0134 * Escala
            lwp(9) = lwptxt(3) + 0.0204 * Escala

            lwp(10) = lwptxt(2) + 0.03 * Escala
            lwp(11) = lwptxt(3) - 0.0448 * Escala
            Bulge(3) = -0.9
            Bulge(7) = -0.9

            DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, lwp, False, Bulge, AbsDiam))
            DXFid += 1

            ' Three vertices, (field2, field3), (field2, field5) and (field4, field5), give two
            ' sides meeting at a corner, drawn on sectionLayer with no bulge.
            lwpEspacio(0) = xo + CDbl(Datos(2)) * Escala
            lwpEspacio(1) = S_Sec + CDbl(Datos(3)) * Escala
            lwpEspacio(4) = xo + CDbl(Datos(4)) * Escala
            lwpEspacio(5) = S_Sec + CDbl(Datos(5)) * Escala

            lwpEspacio(2) = lwpEspacio(0)
            lwpEspacio(3) = lwpEspacio(5)

            'Dibuja Mtext con notacion de gancho y su longitud
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, lwp(0), lwp(1), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0.1, TXTG, TextStyle, 4))
            DXFid += 1
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, lwp(10), lwp(11), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0.1, TXTG, TextStyle, 4))
            DXFid += 1
            ' Record field 1 is converted and formatted as the width label, placed at vertex 4's x
            ' and midway between the bar ends vertically.
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, lwp(4), (lwp(11) + lwp(1)) / 2, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0.1, Double.Parse(CDbl(Datos(1)) * IDUnitsConv(8)).ToString(settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 4)) 'Anchura
            DXFid += 1

            ' The hook label with WallLabel appended is anchored at vertex 0's x and vertex 1's y.
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, lwp(0), lwp(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0.6, TextoGancho & WallLabel, TextStyle, 1))
            DXFid += 1

            'Dibuja el rectangulo con la cota al lado, representando el estribo
            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, lwpEspacio, False, 0))
            DXFid += 1
        End If

        ' VB compares a string with Nothing as an empty string, so this runs only when TXTG has
        ' text and CotaID is off.
        If TXTG <> Nothing And Not CotaID Then

            ' TXTG is centred one text height above the bend at each end of the bar.
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, lwp(2), lwp(1) + ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0, TXTG, TextStyle))
            DXFid += 1
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, lwp(8), lwp(11) + ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0, TXTG, TextStyle))
            DXFid += 1

            'parametros para estribo abierto
            'actualizado 02/03/2021


            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, (lwp(0) + lwp(10)) / 2, lwp(5) + ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0, Double.Parse(CDbl(Longitud) * IDUnitsConv(8)).ToString(settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle))
            DXFid += 1

            '18/11/2020
            Dim StrAcot As String = settings.NotacionDiamTB.Text
            Dim TextoGancho As String
            Dim EstribRadio As Double
            If settings.Seismic180CB.Checked Then
                EstribRadio = settings.DG.Rows(Diam).Cells(7).Value 'radio estribo
            Else
                EstribRadio = settings.DG.Rows(Diam).Cells(6).Value 'radio ganc90
            End If
            Dim TXTcant As String
            If Cantidad > 0 Then
                TXTcant = Cantidad
            Else
                TXTcant = ""
            End If
            ' Unlike the CotaID label, this one has no \P break and fits on one line; each bend
            ' radius is converted separately before being added.
            TextoGancho = TXTcant & settings.NotacionDeGanchoTB.Text & StrAcot & settings.DG.Rows(Diam).Cells(1).Value & settings.NotacionLongitudTB.Text & Double.Parse(CDbl(Longitud) * IDUnitsConv(8) + 2 * EstribRadio * IDUnitsConv(8)).ToString(settings.Redondeo_RefTB.Text) & NotacionUS_Draw
            If TXTG = "VARIA" Then
                TextoGancho = TXTcant & settings.NotacionDeGanchoTB.Text & StrAcot & settings.DG.Rows(Diam).Cells(1).Value & settings.NotacionLongitudTB.Text & TXTG
            End If
            ' Placed 1.5 text heights below vertex 5's y, so it sits under the bar while the
            ' length sits above it.
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, (lwp(0) + lwp(10)) / 2, lwp(5) - ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value) * 1.5, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(settings.FactorEscalaSeccionCOLUD.Value), 0, TextoGancho, TextStyle))
            DXFid += 1
        End If
    End Sub
End Module
