' Produces stirrup drawing data for a beam. StirrupDraw reads the stirrup grid on the main form
' and matches each stirrup row to a span in the beam geometry grid. For each row it appends one
' horizontal DXF dimension, with its text, to the shared DXF text builders, and advances the
' shared DXFid and DXFBlockId counters. StirrupPoints, HookPoints and HookPointsFull only compute
' coordinates: each returns a flat x,y array for a stirrup outline or hook polyline in a
' cross-section, scaled by Escala and shaped by values in Settings. GetBeamSections collects the
' distinct section keys of the geometry grid.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Partial Module BeamDrawing


    ''' <summary>
    ''' Each column contributes the key row 1 value &amp; "x" &amp; row 2 value, and the Contains
    ''' check keeps only the first occurrence of each key, in column order.
    ''' </summary>
    Public Sub GetBeamSections()
        Dim BeamSectionNames As New ArrayList
        For c = 0 To FormularioPpal.BeamGeomDG.ColumnCount - 1
            If BeamSectionNames.Contains(FormularioPpal.BeamGeomDG.Rows(1).Cells(c).Value & "x" & FormularioPpal.BeamGeomDG.Rows(2).Cells(c).Value) = False Then
                BeamSectionNames.Add(FormularioPpal.BeamGeomDG.Rows(1).Cells(c).Value & "x" & FormularioPpal.BeamGeomDG.Rows(2).Cells(c).Value)
            End If
        Next
    End Sub

    Public Sub StirrupDraw(ByVal Sx As Double, ByVal Sy As Double)
        Dim SxBeamList As New ArrayList, StirrupBeamList As New ArrayList
        Dim Listb As String, SBx1 = 0.0, SBx2 = 0.0
        Dim StirrupLongTemp As Double
        Dim StirrupX As Double, StirrupEndX As Double, StirrupOffsetX As Double
        For i = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
            ' The start position comes from cell 5 and is divided by IDUnitsConv(0), the same
            ' factor applied to the geometry lengths, so both are compared in the same units.
            StirrupLongTemp = (FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0))
            SBx1 = FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value / IDUnitsConv(0)
            ' Row 0 of the geometry grid is walked as an alternating sequence: cell 0 is a leading
            ' offset, each odd column j is a span length, and column j+1 is the gap before the
            ' next span. SBx1..SBx2 is the current span's range.
            For j = 1 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
                SBx2 = SBx1 + FormularioPpal.BeamGeomDG.Rows(0).Cells(j).Value / IDUnitsConv(0) ' Se suman las x de la geometría
                ' A row matches the first span whose range, widened by 0.05 on each side, contains
                ' its start. For example, values 0.3, 5, 0.3, 4 give spans 0.3–5.3 and 5.6–9.6. A
                ' start at 6.0 fails the first span (5.95 > 5.3), SBx1 becomes 5.6, and the row
                ' matches the second span.
                If StirrupLongTemp + 0.05 >= SBx1 And StirrupLongTemp - 0.05 <= SBx2 Then
                    ' The key joins the span's rows 1 and 2 with stirrup cells 3, 1 and 4, so two
                    ' rows share a key only when all five values are equal.
                    Listb = FormularioPpal.BeamGeomDG.Rows(1).Cells(j).Value & "," & FormularioPpal.BeamGeomDG.Rows(2).Cells(j).Value & "," & FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value & "," & FormularioPpal.EstribosVigasDG.Rows(i).Cells(1).Value & "," & FormularioPpal.EstribosVigasDG.Rows(i).Cells(4).Value
                    ' Rows whose start matches no span get an empty entry after the loop, so
                    ' entries in this list line up with grid rows.
                    SxBeamList.Add(Listb)
                    ' StirrupBeamList holds each distinct key once, in first-seen order, and a
                    ' key's position in it later becomes the numeric suffix.
                    If StirrupBeamList.Contains(Listb) = False Then
                        StirrupBeamList.Add(Listb)
                    End If
                    Exit For
                Else
                    SBx1 = SBx2 + FormularioPpal.BeamGeomDG.Rows(0).Cells(j + 1).Value / IDUnitsConv(0)
                End If
            Next j
            If SxBeamList.Count < i + 1 Then SxBeamList.Add(Nothing)
        Next i
        ' Every dimension X coordinate is shifted by Dist1Vigas plus the Sx drawing origin.
        StirrupOffsetX = Settings.Dist1Vigas.Value + Sx
        Dim Beam_Height As Double = Settings.AlturaCajaViga.Value

        Dim ep(2), ep1(2), ep2(2) As Double
        Dim NotacionETB As String = Settings.NotacionDiamTB.Text, SeparadorEn As String = Settings.IndicativoSeparacionEstribosTB.Text
        Dim NotacionGTB As String = Settings.NotacionDiamTB.Text
        Dim SeparadorParrafo As String = "\P" : Dim StirrupsText_AddText As String = ""

        '========================================================================================================
        ep(1) = Sy + Beam_Height / 2 - Settings.AlturaFlechaEstribosUD.Value + Settings.DesfaceEstribosVigasUD.Value
        ' ep and ep1, the measured points, sit AlturaFlechaEstribos below ep2, which carries the
        ' dimension line at mid beam height plus DesfaceEstribos. These Y values are set once and
        ' shared by every row.
        ep1(1) = Sy + Beam_Height / 2 - Settings.AlturaFlechaEstribosUD.Value + Settings.DesfaceEstribosVigasUD.Value
        ep2(1) = Sy + Beam_Height / 2 + Settings.DesfaceEstribosVigasUD.Value
        '=================================================================================================
        For i = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
            ' Suffixes are added only when there is more than one distinct stirrup key. With a
            ' single key, every row keeps the empty suffix.
            If StirrupBeamList.Count > 1 Then
                Dim suffixC As Integer = 1 : StirrupsText_AddText = ""
                For Each subcadena In StirrupBeamList
                    ' Reached when this row has no key in SxBeamList at its own index; the loop
                    ' stops and the row keeps an empty suffix.
                    If i + 1 > SxBeamList.Count OrElse SxBeamList(i) Is Nothing Then
                        FormularioPpal.Consola.AppendText("Error en los estribos! revise si algún estribo se ecuentra dentro de un apoyo o por fuera de la viga. Viga " & FormularioPpal.RibbonVigaActual.TextBoxText & vbNewLine)
                        ConsolaForm.Show()
                        Exit For
                    End If
                    ' suffixC is the 1-based position of the row's key in StirrupBeamList, so rows
                    ' with equal keys get the same label. For example, the second distinct key
                    ' yields "(" & prefix & "2)".
                    If subcadena = SxBeamList(i) Then
                        StirrupsText_AddText = "(" & Settings.PrefijoEstriboVigas.Text & suffixC & ")" : Exit For
                    End If
                    suffixC += 1
                Next
            End If

            ' For "Centro" rows, both ends of the dimension are pulled inward by 0.9 times the
            ' spacing in cell 2, converted by IDUnitsConv(7). For example, start 1.0, end 3.0 and
            ' spacing 0.1 give 1.09 to 2.91.
            If FormularioPpal.EstribosVigasDG.Rows(i).Cells(6).Value = "Centro" Then
                StirrupX = FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0) + (FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)) * 0.9
                StirrupEndX = FormularioPpal.EstribosVigasDG.Rows(i).Cells(7).Value / IDUnitsConv(0) - (FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)) * 0.9
            Else
                StirrupX = FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)
                StirrupEndX = FormularioPpal.EstribosVigasDG.Rows(i).Cells(7).Value / IDUnitsConv(0)
            End If

            ep(0) = StirrupX + StirrupOffsetX
            ep1(0) = StirrupEndX + StirrupOffsetX
            ' ep2's X is the midpoint of the two measured points, which centres the dimension
            ' text.
            ep2(0) = (ep(0) + ep1(0)) / 2

            Dim CantidadEstribos As Double = FormularioPpal.EstribosVigasDG.Rows(i).Cells(0).Value
            'Showing the information of each Stirrup
            Dim StirrupNotation As String = Settings.NotacionDeEstriboTB.Text & NotacionGTB & Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(i).Cells(1).Value).Cells(1).Value
            ' A cell 3 value of 1 replaces the stirrup notation with hook notation. Values above 2
            ' append a hook part only when GanchosEnEstribos is checked.
            If FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value = 1 Then StirrupNotation = Settings.NotacionDeGanchoTB.Text & NotacionGTB & Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(i).Cells(1).Value).Cells(1).Value
            If FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value > 2 Then If Settings.GanchosEnEstribosCB.Checked = True Then StirrupNotation += Settings.SeparadorEstriboGanchoTB.Text & Settings.NotacionDeGanchoTB.Text & NotacionGTB & Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(i).Cells(4).Value).Cells(1).Value
            ' With diameters turned off, the notation is rebuilt from the bare prefixes, which
            ' also discards the hook-only text chosen when cell 3 is 1.
            If Settings.DiametroEstriboCB.Checked = False Then
                StirrupNotation = Settings.NotacionDeEstriboTB.Text
                If FormularioPpal.EstribosVigasDG.Rows(i).Cells(3).Value > 2 Then If Settings.GanchosEnEstribosCB.Checked = True Then StirrupNotation += Settings.NotacionDeGanchoTB.Text
            End If

            ' "\P" is the DXF MText paragraph break that moves the spacing to a second line. Once
            ' cleared, it stays empty for the remaining rows of this call.
            If Settings.EstriboUnNivelCB.Checked Then SeparadorParrafo = ""
            Dim RedondeoSeparacionEstribo As String
            RedondeoSeparacionEstribo = Double.Parse(Math.Round(CDbl(FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value), 3)).ToString(Settings.Redondeo_EstriboTB.Text)
            ' When the format contains "000" and the formatted text contains a period, one
            ' trailing zero is dropped. For example, 0.15 with "0.000" gives "0.150" and then
            ' "0.15", while 0.1 gives "0.10".
            If InStr(RedondeoSeparacionEstribo, ".") > 0 And RedondeoSeparacionEstribo.Last = "0" And InStr(Settings.Redondeo_EstriboTB.Text, "000") > 0 Then RedondeoSeparacionEstribo = RedondeoSeparacionEstribo.Remove(RedondeoSeparacionEstribo.Length - 1)
            Dim StirrupDimText As String = CantidadEstribos & StirrupNotation & StirrupsText_AddText & SeparadorParrafo & SeparadorEn & RedondeoSeparacionEstribo & NotacionUS_Draw
            'Dimension DXF text and block record
            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
            DXFid += 1
            'DXF code for dimensions with his block
            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, ep, ep1, ep2, True, StirrupDimText, ScdryTextHeight, True))
            'Dimension
            DXFid += 14
            DxfEntities.AppendText(DXF.DimensionH(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, ep, ep1, ep2, StirrupDimText, EscalaGeneral))
            DXFid += 1
            'DXf Counter for blocks
            DXFBlockId += 1

        Next

    End Sub

    ''' <summary>
    ''' Returns 24 values, forming 12 x,y pairs of the stirrup outline in a section whose lower-left
    ''' corner is (StartX, StartY). B, H and the offsets are scaled, but the start point is not.
    ''' </summary>
    Public Function StirrupPoints(ByVal StartX As Double, ByVal StartY As Double, ByVal B As Double, ByVal H As Double, ByVal Escala As Double)
        Dim ep_short(23) As Double, epe(7) As Double
        ' Cover includes an extra 0.02 before scaling. RecubChaflan uses the section scale setting
        ' instead of Escala and has no 0.02 added, so the two offsets differ.
        Dim Recub = (0.02 + Settings.RecubrimientoVigasTXT.Value) * Escala

        Dim RecubChaflan As Double = (Settings.EscalaSeccionesVigaUD.Value * Settings.RecubrimientoVigasTXT.Value)

        ' Because B and H are scaled here, epe holds the scaled rectangle corners counterclockwise
        ' from the lower-left: (x,y), (x+B,y), (x+B,y+H), (x,y+H).
        B *= Escala : H *= Escala

        'Reinforcement - Stirrups 
        '=============================================================================================================================================================================
        epe(0) = StartX
        epe(1) = StartY
        epe(2) = epe(0) + B
        epe(3) = epe(1)
        epe(4) = epe(2)
        epe(5) = epe(1) + H
        epe(6) = epe(0)
        epe(7) = epe(5)

        ' The first two points and the last two are small fixed offsets near the lower-left
        ' corner, scaled by Escala, and form the hook legs at both ends of the outline.
        ep_short(0) = epe(0) + Recub + 0.0244 * Escala
        ep_short(1) = epe(1) + Recub + 0.0528 * Escala
        ep_short(2) = epe(0) + Recub - 0.0139 * Escala
        ep_short(3) = epe(1) + Recub + 0.0144 * Escala

        ' Each corner is cut by two points, one inset by cover and the other by RecubChaflan,
        ' producing chamfers. The first and last pairs form the hook ends.
        ep_short(4) = epe(0) + Recub
        ' Example with Escala 1, section scale 1, cover 0.04 and B 0.3: Recub is 0.06 and
        ' RecubChaflan is 0.04, so this point is (x+0.06, y+0.04) and the next is (x+0.24,
        ' y+0.04).
        ep_short(5) = epe(1) + RecubChaflan
        ep_short(6) = epe(2) - Recub
        ep_short(7) = epe(3) + RecubChaflan

        ep_short(8) = epe(2) - RecubChaflan
        ep_short(9) = epe(3) + Recub

        ep_short(10) = epe(4) - RecubChaflan
        ep_short(11) = epe(5) - Recub
        ep_short(12) = epe(4) - Recub
        ep_short(13) = epe(5) - RecubChaflan

        ep_short(14) = epe(6) + Recub
        ep_short(15) = epe(7) - RecubChaflan
        ep_short(16) = epe(6) + RecubChaflan
        ep_short(17) = epe(7) - Recub

        ep_short(18) = epe(0) + RecubChaflan
        ep_short(19) = epe(1) + Recub

        ep_short(20) = epe(0) + Recub + 0.0147 * Escala
        ep_short(21) = epe(1) + Recub - 0.0132 * Escala

        ep_short(22) = epe(0) + Recub + 0.0527 * Escala 'To avoid intersection (second point of segment[21])
        ep_short(23) = epe(1) + Recub + 0.0244 * Escala
        Return ep_short
    End Function
    ''' <summary>
    ''' Returns six x,y pairs: three around the bottom at StartX, and three mirrored around StartY +
    ''' H*Escala. The ±0.22 vertical inset is not multiplied by Escala, and StartX and StartY are
    ''' used unscaled.
    ''' </summary>
    Public Function HookPoints(ByVal StartX As Double, ByVal StartY As Double, ByVal H As Double, ByVal Escala As Double)
        Dim ep_short(11) As Double
        '=============================================================================================================================================================================
        ep_short(0) = StartX + 0.03 * Escala
        ep_short(1) = StartY + 0.0448 * Escala + 0.22

        ep_short(2) = StartX + 0.0134 * Escala
        ep_short(3) = StartY - 0.0204 * Escala + 0.22

        ep_short(4) = StartX - 0.0174 * Escala
        ep_short(5) = StartY - 0.0175 * Escala + 0.22

        ep_short(6) = StartX - 0.0174 * Escala
        ep_short(7) = StartY + H * Escala + 0.0175 * Escala - 0.22

        ep_short(8) = StartX + 0.0134 * Escala
        ep_short(9) = StartY + H * Escala + 0.0204 * Escala - 0.22

        ep_short(10) = StartX + 0.03 * Escala
        ep_short(11) = StartY + H * Escala - 0.0448 * Escala - 0.22

        ' With GanchoenSCB checked, only the X of the first two bottom points moves to the left of
        ' StartX, turning the bottom hook the other way. The top three points are unchanged.
        If Settings.GanchoenSCB.Checked Then
            ep_short(0) = StartX - 0.0648 * Escala

            ep_short(2) = StartX - 0.0482 * Escala
        End If

        Return ep_short
    End Function
    ''' <summary>
    ''' Builds the same six-point hook as HookPoints, but between explicit ends (X1,Y1) and (X2,Y2)
    ''' and with no 0.22 inset. The first three points surround the first end and the last three
    ''' surround the second.
    ''' </summary>
    Public Function HookPointsFull(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal Escala As Double)
        Dim ep_short(11) As Double
        '=============================================================================================================================================================================
        ep_short(0) = X1 + 0.03 * Escala
        ep_short(1) = Y1 + 0.0448 * Escala
        ep_short(2) = X1 + 0.0134 * Escala
        ep_short(3) = Y1 - 0.0204 * Escala
        ep_short(4) = X1 - 0.0174 * Escala
        ep_short(5) = Y1 - 0.0175 * Escala
        ep_short(6) = X2 - 0.0174 * Escala
        ep_short(7) = Y2 + 0.0175 * Escala
        ep_short(8) = X2 + 0.0134 * Escala
        ep_short(9) = Y2 + 0.0204 * Escala
        ep_short(10) = X2 + 0.03 * Escala
        ep_short(11) = Y2 - 0.0448 * Escala

        ' Here three bottom X values change, giving X1 - 0.0248, X1 - 0.0182 and X1 + 0.0168, each
        ' offset times Escala. HookPoints moves only two.
        If Settings.GanchoenSCB.Checked Then
            ep_short(0) = X1 - 0.0648 * Escala + 0.04 * Escala
            ep_short(2) = X1 - 0.0482 * Escala + 0.03 * Escala
            ep_short(4) = X1 - 0.0482 * Escala + 0.065 * Escala
        End If
        Return ep_short
    End Function

End Module
