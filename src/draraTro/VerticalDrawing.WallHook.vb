' Draws rebar hooks with their labels into a section view as DXF text, and works out which
' wall-section slots differ across the walls that share the current column. GanchoSeccion2 turns
' two endpoints into a six-vertex hook polyline and then adds either a dimensioned hook taken from
' a wall record or plain labels. Each entity is appended to DxfEntities under the shared DXFid
' counter, which is bumped after every append so that ids stay unique. GetWallSections refills
' WallsToDraw and WallSections from Av_Vertical for the current ColumnIndex.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Math
Imports System.Runtime.InteropServices
Imports devDept.Eyeshot
Imports System.Drawing.Drawing2D

Partial Module VerticalDrawing
    ''' <summary>
    ''' Uses txt (x1,y1,x2,y2) in drawing units, scales it by Escala and offsets it by (xo, S_Sec).
    ''' When CotaID is set, a second hook, a leader and labels come from the matching record in
    ''' DatosMuros; otherwise three free labels and a bar mark are drawn.
    ''' </summary>
    Public Sub GanchoSeccion2(ByVal txt As Double(), ByVal xo As Double, ByVal S_Sec As Double, ByVal Escala As Double, ByVal TXTG As String, ByVal Longitud As String, ByVal Diam As Integer, ByVal CotaID As Boolean, ByVal InsertionY As Double, ByVal Cantidad As Integer, ByVal DatosMuros As String)
        Dim Grosor As Double
        Dim ptsS_Hook(3) As Double
        Dim ptsD_Hook(11) As Double
        Dim bs(12) As Double
        Dim By_str As Double
        ' Takes the column 2 value of row Diam as a circle area and gets the diameter as
        ' sqrt(4A/π)/100, rounded to 4 places; for example A=1.27 gives 0.0127.
        Grosor = Math.Round(((4 * Settings.DG.Rows(Diam).Cells(2).Value / PI) ^ 0.5) / 100, 4)
        If Settings.ImprimirGrosorCB.Checked = False Then Grosor = 0
        ' The bulge array sent to LWpolylineB carries -0.9 only in entries 3 and 7.
        bs(3) = -0.9
        bs(7) = -0.9
        ptsS_Hook(0) = (txt(0) * Escala) + (xo)
        ptsS_Hook(1) = (txt(1) * Escala) + (S_Sec)
        ptsS_Hook(2) = (txt(2) * Escala) + (xo)
        ptsS_Hook(3) = (txt(3) * Escala) + (S_Sec)
        ' Swaps the endpoints so that the first point is always the lower one in y, because the
        ' vertex offsets below treat point 0 as the bottom.
        If ptsS_Hook(1) > ptsS_Hook(3) Then
            ptsS_Hook(2) = (txt(0) * Escala) + (xo)
            ptsS_Hook(3) = (txt(1) * Escala) + (S_Sec)
            ptsS_Hook(0) = (txt(2) * Escala) + (xo)
            ptsS_Hook(1) = (txt(3) * Escala) + (S_Sec)
        End If
        'CALCULOS
        ptsD_Hook(0) = ptsS_Hook(0) + (0.03 * Escala)
        ' Fixed offsets are scaled by Escala. With start (0,0) and Escala 1 the first three
        ' vertices are (0.03,0.0448), (0.0134,-0.0204) and (-0.0174,-0.0175), which gives the
        ' lower bend. The last three mirror these around the upper endpoint.
        ptsD_Hook(1) = ptsS_Hook(1) + (0.0448 * Escala)              'PUNTO 1 ESQUINA SUPERIOR
        ptsD_Hook(2) = ptsS_Hook(0) + (0.0134 * Escala)
        ptsD_Hook(3) = ptsS_Hook(1) + (-0.0204 * Escala)                   'PUNTO 2 ESQUINA INFERIOR
        ptsD_Hook(4) = ptsS_Hook(0) - (0.0174 * Escala)
        ptsD_Hook(5) = ptsS_Hook(1) + (-0.0175 * Escala)                  'PUNTO 3 PENULTIMO PUNTO
        ptsD_Hook(6) = ptsS_Hook(2) + (-0.0174 * Escala)
        ptsD_Hook(7) = ptsS_Hook(3) + (0.0175 * Escala)                                     'PUNTO 4 PENUTIMO PUNTO
        ptsD_Hook(8) = ptsS_Hook(2) + (0.0134 * Escala)
        ptsD_Hook(9) = ptsS_Hook(3) + (0.0204 * Escala)                     'PUNTO 5 ESQUINA NEFERIOR
        ptsD_Hook(10) = ptsS_Hook(2) + (0.03 * Escala)
        ptsD_Hook(11) = ptsS_Hook(3) + (-0.0448 * Escala)                   'PUNTO 6 ESQUINA SUPERIOR
        DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, ptsD_Hook, False, bs, Grosor))

        ' Every append is followed by an increment so that the next entity gets a new id.
        DXFid += 1

        ' A numeric TXTG is converted with IDUnitsConv(8), rounded to 3 decimals and given the
        ' unit suffix. Since it is ByVal, only the local copy changes.
        If IsNumeric(TXTG) Then TXTG = Math.Round(TXTG * IDUnitsConv(8), 3) & NotacionUS_Draw
        If CotaID = True Then
            Dim po(5) As Double
            Dim Radio_Para_Leader_Ref As Double
            Dim NotacionLineasRef As String
            Dim splitDatosMuro() As String
            Dim CeldaValida As Boolean = False
            NotacionLineasRef = Settings.NotacionDiamTB.Text
            ' Walks the colon-separated records and takes the first whose field 0 is "G?" and
            ' field 6 is "1". splitDatosMuro is then reused to hold that record's fields.
            splitDatosMuro = Split(DatosMuros, ":")
            For X As Integer = 0 To UBound(splitDatosMuro)
                Dim splitDatosMuros As String() = Split(splitDatosMuro(X), ",")
                ' A record with a single field ends the whole Sub, after the first hook has
                ' already been written.
                If UBound(splitDatosMuros) = 0 Then Exit Sub
                If splitDatosMuros(0) = "G?" And splitDatosMuros(6) = "1" Then
                    splitDatosMuro = splitDatosMuros
                    CeldaValida = True
                    Exit For
                End If
            Next
            If CeldaValida = False Then Exit Sub
            Radio_Para_Leader_Ref = (ScdryTextHeight * EscalaSeccion) / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value) * 0.0875 / 0.0265
            Dim L_Refuerzo_Long As String
            Dim Cantidad_De_Varilla As String = ""
            If Cantidad > 0 Then Cantidad_De_Varilla = Cantidad
            ' The bend allowance By comes from column 7 when the seismic 180 option is checked,
            ' and from column 6 otherwise.
            If Settings.Seismic180CB.Checked = True Then
                By_str = Settings.DG.Rows(Diam).Cells(7).Value
            Else
                By_str = Settings.DG.Rows(Diam).Cells(6).Value
            End If
            ' Arithmetic binds tighter than &, so the length is summed before concatenation.
            ' Longitud "2.5", By 0.15 and conversion 1 yield "...2.8/0.15" plus the suffix. \P is
            ' the MTEXT paragraph break.
            L_Refuerzo_Long = Settings.NotacionDeGanchoTB.Text & NotacionLineasRef & Settings.DG.Rows(Diam).Cells(1).Value & "\P" & Settings.NotacionLongitudTB.Text & (Longitud * IDUnitsConv(8)) + (2 * ((By_str * IDUnitsConv(8)))) & "/" & (By_str * IDUnitsConv(8)) & NotacionUS_Draw
            ' When TXTG is "VARIA", the length and By part is replaced by that text.
            If TXTG = "VARIA" Then L_Refuerzo_Long = Settings.NotacionDeGanchoTB.Text & NotacionLineasRef & Settings.DG.Rows(Diam).Cells(1).Value & "\P" & Settings.NotacionLongitudTB.Text & TXTG
            L_Refuerzo_Long = Cantidad_De_Varilla & L_Refuerzo_Long

            ' txt is an array, so these writes change the caller's array even though it is passed
            ' ByVal.
            txt(0) = splitDatosMuro(4)
            txt(1) = splitDatosMuro(5)
            txt(2) = splitDatosMuro(4)
            ' The second hook is vertical at field 4's x, runs from field 5 upward by field 8, and
            ' goes through the same swap and vertex offsets as above.
            txt(3) = (splitDatosMuro(5) * 1) + (splitDatosMuro(8) * 1)
            ptsS_Hook(0) = (txt(0) * Escala) + (xo)
            ptsS_Hook(1) = (txt(1) * Escala) + (S_Sec)
            ptsS_Hook(2) = (txt(2) * Escala) + (xo)
            ptsS_Hook(3) = (txt(3) * Escala) + (S_Sec)
            If ptsS_Hook(1) > ptsS_Hook(3) Then
                ptsS_Hook(2) = (txt(0) * Escala) + (xo)
                ptsS_Hook(3) = (txt(1) * Escala) + (S_Sec)
                ptsS_Hook(0) = (txt(2) * Escala) + (xo)
                ptsS_Hook(1) = (txt(3) * Escala) + (S_Sec)
            End If
            'CALCULOS
            ptsD_Hook(0) = ptsS_Hook(0) + (0.03 * Escala)
            ptsD_Hook(1) = ptsS_Hook(1) + (0.0448 * Escala)              'PUNTO 1 ESQUINA SUPERIOR
            ptsD_Hook(2) = ptsS_Hook(0) + (0.0134 * Escala)
            ptsD_Hook(3) = ptsS_Hook(1) + (-0.0204 * Escala)                   'PUNTO 2 ESQUINA INFERIOR
            ptsD_Hook(4) = ptsS_Hook(0) - (0.0174 * Escala)
            ptsD_Hook(5) = ptsS_Hook(1) + (-0.0175 * Escala)                  'PUNTO 3 PENULTIMO PUNTO
            ptsD_Hook(6) = ptsS_Hook(2) + (-0.0174 * Escala)
            ptsD_Hook(7) = ptsS_Hook(3) + (0.0175 * Escala)                                     'PUNTO 4 PENUTIMO PUNTO
            ptsD_Hook(8) = ptsS_Hook(2) + (0.0134 * Escala)
            ptsD_Hook(9) = ptsS_Hook(3) + (0.0204 * Escala)                     'PUNTO 5 ESQUINA NEFERIOR
            ptsD_Hook(10) = ptsS_Hook(2) + (0.03 * Escala)
            ptsD_Hook(11) = ptsS_Hook(3) + (-0.0448 * Escala)                   'PUNTO 6 ESQUINA SUPERIOR
            bs(3) = -0.9
            bs(7) = -0.9
            DxfEntities.AppendText(DXF.LWpolylineB(DXFid, HookLayer, ptsD_Hook, False, bs, Grosor))

            DXFid += 1
            ' Builds a three-vertex leader: from (field 2, field 3) across to field 4's x, then
            ' along that x to (field 4, field 5).
            po(0) = (xo) + (splitDatosMuro(2) * Escala)
            po(1) = (S_Sec) + (splitDatosMuro(3) * Escala)
            po(4) = (xo) + (splitDatosMuro(4) * Escala)
            po(5) = (S_Sec) + (splitDatosMuro(5) * Escala)

            ' If the hook's upper inner vertex lies below the leader start, field 7 is forced to
            ' 1. A field 7 of 1, set here or given, makes the leader end at that vertex's y
            ' instead of field 5.
            If ptsD_Hook(7) < po(1) Then
                splitDatosMuro(7) = 1
            End If
            If splitDatosMuro(7) = 1 Then po(5) = ptsD_Hook(7)
            po(2) = po(4)
            po(3) = po(1)
            ' Text height is ScdryTextHeight·EscalaSeccion/EscalaGeneral scaled by the section
            ' factor setting, and every label in this method uses it. TXTG goes at both outer hook
            ' tips.
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, ptsD_Hook(0), ptsD_Hook(1), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0.1, TXTG, TextStyle, 4))
            DXFid += 1
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, ptsD_Hook(10), ptsD_Hook(11), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0.1, TXTG, TextStyle, 4))
            DXFid += 1
            ' Field 1 is converted and formatted with the rounding pattern from Redondeo_RefTB,
            ' then placed at the bar's x and the mid-height between the two tips.
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, ptsD_Hook(4), (ptsD_Hook(11) + ptsD_Hook(1)) / 2, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0.1, Double.Parse(splitDatosMuro(1) * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle, 4))

            DXFid += 1
            ' The bar mark with WallLabel is anchored at the first tip's x and the lower bend's y.
            DxfEntities.AppendText(DXF.Mtext_General(DXFid, Sdrytextlayer, ptsD_Hook(0), ptsD_Hook(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0.6, L_Refuerzo_Long & WallLabel, TextStyle, 1))
            DXFid += 1
            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, po, False, 0))
            DXFid += 1
        End If
        ' VB compares Nothing to a string as an empty string, so this branch is skipped for both
        ' Nothing and "".
        If TXTG <> Nothing And CotaID = False Then
            ' Labels are pushed sideways by Longitud.Length·0.65·height. Longitud "2.50" with
            ' height 0.1 shifts them by 0.26, right of the tips and left of the bar for the length
            ' text.
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, ptsD_Hook(0) + (Longitud.Length * 0.65 * ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value)), ptsD_Hook(3), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0, TXTG, TextStyle))
            DXFid += 1
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, ptsD_Hook(10) + (Longitud.Length * 0.65 * ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value)), ptsD_Hook(9), ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0, TXTG, TextStyle))
            DXFid += 1
            DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, ptsD_Hook(4) - (Longitud.Length * 0.65 * ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value)), (ptsD_Hook(1) + ptsD_Hook(11)) / 2, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0, Double.Parse(Longitud * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw, TextStyle))
            DXFid += 1

            Dim NotacionLineasRef As String
            Dim By_String As Double
            NotacionLineasRef = Settings.NotacionDiamTB.Text
            If Settings.Seismic180CB.Checked = True Then
                By_String = Settings.DG.Rows(Diam).Cells(7).Value
            Else
                By_String = Settings.DG.Rows(Diam).Cells(6).Value
            End If
            Dim TextoGancho As String
            Dim Cantidad_De_Varilla As String = ""
            If Cantidad > 0 Then Cantidad_De_Varilla = Cantidad
            ' Unlike the CotaID mark, this one has no line break and no "/By" part: only the
            ' count, notations, the column 1 value and the total length Longitud+2·By.
            TextoGancho = Cantidad_De_Varilla & Settings.NotacionDeGanchoTB.Text & NotacionLineasRef & Settings.DG.Rows(Diam).Cells(1).Value & Settings.NotacionLongitudTB.Text & (Longitud * IDUnitsConv(8)) + (2 * ((By_String * IDUnitsConv(8)))) & NotacionUS_Draw
            If TXTG = "VARIA" Then TextoGancho = Cantidad_De_Varilla & Settings.NotacionDeGanchoTB.Text & NotacionLineasRef & Settings.DG.Rows(Diam).Cells(1).Value & Settings.NotacionLongitudTB.Text & TXTG
            DxfEntities.AppendText(DXF.Mtext(DXFid, Sdrytextlayer, ptsD_Hook(0) + (Longitud.Length * 0.65 * ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value)), (ptsD_Hook(1) + ptsD_Hook(11)) / 2, ScdryTextHeight * EscalaSeccion / EscalaGeneral * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value), 0, TextoGancho, TextStyle))
            DXFid += 1
        End If
    End Sub

    ''' <summary>
    ''' Gathers every Av_Vertical column whose row 1 value matches that of ColumnIndex into
    ''' WallsToDraw. WallSections then receives the slot indices whose comma-joined tokens across
    ''' those walls are unique.
    ''' </summary>
    Public Sub GetWallSections()
        Dim WallSectionsList As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim WallSections_() As String
        Dim TempWallSections() As String
        Dim index As Integer
        Dim IndexBL As Integer
        Dim MaxArraySize As Integer = 0

        WallsToDraw.Clear()

        ' The column at ColumnIndex matches itself, so WallsToDraw holds at least that column, and
        ' MaxArraySize ends up as the largest row 8 token upper bound.
        For x1 As Integer = 0 To UBound(Av_Vertical, 2)
            If Av_Vertical(1, ColumnIndex) = Av_Vertical(1, x1) Then
                If WallsToDraw.Contains(x1) = False Then WallsToDraw.Add(x1)
                TempWallSections = Split(Av_Vertical(8, x1), ",")
                If UBound(TempWallSections) > MaxArraySize Then MaxArraySize = UBound(TempWallSections)
            End If
        Next

        ReDim WallSections_(MaxArraySize)

        ' Slot k collects token k of every wall in WallsToDraw order, each followed by a comma.
        ' Walls with fewer tokens add nothing to the higher slots.
        For Each index In WallsToDraw
            TempWallSections = Split(Av_Vertical(8, index), ",")
            For IndexBL = 0 To UBound(TempWallSections)
                WallSections_(IndexBL) = WallSections_(IndexBL) + TempWallSections(IndexBL) + ","
            Next
        Next

        ' Every slot got at least one token with its comma from the longest list, so dropping the
        ' last character never hits an empty string.
        For IndexBL = 0 To UBound(WallSections_)
            WallSections_(IndexBL) = WallSections_(IndexBL).Remove(WallSections_(IndexBL).Length - 1)
        Next

        WallSections.Clear()
        ' Only the first slot of each distinct string is kept. Walls "a,a" and "b,b" give slots
        ' "a,b" and "a,b", so WallSections holds only 0.
        For IndexBL = 0 To UBound(WallSections_)
            If WallSectionsList.Contains(WallSections_(IndexBL)) = False Then
                WallSectionsList.Add(WallSections_(IndexBL))
                WallSections.Add(IndexBL)
            End If
        Next
    End Sub
End Module
