Imports System.Drawing.Drawing2D

''' <summary>
''' Pestaña de cimentación (zapata del elemento vertical actual, planta de cimentaciones), pesos y
''' cantidades de refuerzo, y notas de los elementos.
''' </summary>
Partial Class FormularioPpal
    ''' <summary>
    ''' Zoom multiplier applied on top of the fit-to-panel scale in CimPlan_Paint; 1 means the whole
    ''' plan fits, and the zoom buttons multiply or divide it by 1.25.
    ''' </summary>
    Private EscalaCim As Double = 1
    ''' <summary>
    ''' When True, CimPlan_Paint draws only the current element with its B and L labels and the
    ''' pressure summary; EsquemaZap toggles it.
    ''' </summary>
    Private EsquemaCim As Boolean
    ''' <summary>Campos del registro de cimentación (Av_Vertical(24)) que edita la pestaña.</summary>
    Private Const CimFc As Integer = 1, CimFcPed As Integer = 2, CimEq As Integer = 3, CimRot As Integer = 4, CimX As Integer = 5, CimY As Integer = 6,
        CimH As Integer = 7, CimCiclopeo As Integer = 9, CimRef As Integer = 10, CimB As Integer = 14, CimL As Integer = 15, CimPed As Integer = 16, CimRec As Integer = 20

    ''' <summary>
    ''' Fields of the current element's foundation record, split on "_". An out-of-range ColumnIndex
    ''' yields a single empty field, so every caller that tests UBound(R) &gt;= 20 treats it as "no
    ''' foundation".
    ''' </summary>
    Private Function RegistroCim() As String()
        If ColumnIndex < 0 Or ColumnIndex > UBound(Av_Vertical, 2) Then Return {""}
        Return Split(CStr(Av_Vertical(24, ColumnIndex)), "_")
    End Function

    ''' <summary>
    ''' Val turns non-numeric text into 0, and the result is clamped to the control's
    ''' Minimum..Maximum, so a stored value outside the control's range never throws; e.g. 500 on a
    ''' control limited to 300 shows 300.
    ''' </summary>
    Private Shared Sub PonerUD(UD As NumericUpDown, Valor As Object)
        UD.Value = CDec(Math.Min(Math.Max(Val(Valor), UD.Minimum), UD.Maximum))
    End Sub

    ''' <summary>Zapata asignada (Zapatas(i)) del registro, o -1.</summary>
    Private Function IndiceZapata(R As String()) As Integer
        ' InStr only checks that "Zapatas" appears; the number is read from position 8 on, which
        ' assumes the text starts with that 7-letter word, e.g. "Zapatas3" gives 3.
        If InStr(R(0), "Zapatas") = 0 Then Return -1
        Dim i As Integer = CInt(Val(Mid(R(0), 8)))
        ' An index beyond the Zapatas array or pointing to an empty entry counts as no footing.
        Return If(i <= UBound(Zapatas) AndAlso Zapatas(i) <> "", i, -1)
    End Function

    ''' <summary>Llena los controles de la pestaña con la cimentación del elemento actual.</summary>
    Public Sub CargarCimentacion()
        Dim R = RegistroCim()
        ' A record needs at least 21 fields (up to CimRec) to count as a foundation; shorter ones
        ' show "Sin cimentación".
        RibbonFunActual.Text = If(UBound(R) >= 20, R(0), "Sin cimentación")
        ' Los controles son los de una zapata; un caisson o un encepado solo muestra su nombre.
        If UBound(R) < 20 OrElse IndiceZapata(R) < 0 Then Exit Sub
        PonerUD(FC_ZapUD, R(CimFc)) : PonerUD(FC_PED_UD, R(CimFcPed)) : PonerUD(AlturaZapUD, R(CimH))
        PonerUD(CiclopeoZapUD, R(CimCiclopeo)) : PonerUD(BaseZapUD, R(CimB)) : PonerUD(LargoZapUD, R(CimL)) : PonerUD(PED_ZAP_UD, R(CimPed))
        ' CimEq holds "Mx:flag,My:flag". Appending ":" guarantees a second element, so a value
        ' without a flag reads as "" and leaves the box unchecked.
        Dim Eq = Split(R(CimEq), ",")
        PonerUD(MxZap_UD, Split(Eq(0), ":")(0)) : EquilibrioMxCB.Checked = Split(Eq(0) & ":", ":")(1) = "True"
        PonerUD(MyZap_UD, Split(Eq(1), ":")(0)) : EquilibrioMyCB.Checked = Split(Eq(1) & ":", ":")(1) = "True"
        ' The four reinforcement fields CimRef..CimRef+3 follow the order of these arrays; each is
        ' "barIndex@spacing", and the appended "@" keeps Ref(1) present when the spacing is
        ' missing.
        Dim Barras = {Rs1Zap_DUP, Rs2Zap_DUP, Ri1Zap_DUP, Ri2Zap_DUP}, Separaciones = {Ss1_Zap_UD, Ss2_Zap_UD, Si1_Zap_UD, Si2_Zap_UD}
        For k = 0 To 3
            Dim Ref = Split(R(CimRef + k) & "@", "@")
            Barras(k).Value = Val(Ref(0))
            PonerUD(Separaciones(k), Ref(1))
        Next
    End Sub

    Private Sub CimentacionTab_Enter(sender As Object, e As EventArgs) Handles CimentacionTab.Enter
        CargarCimentacion()
        ' Combinations are loaded only when the grid is empty, so rows the user added or edited
        ' survive leaving and re-entering the tab.
        If DGZ.RowCount = 0 Then RestComboZAP_Click(Nothing, EventArgs.Empty)
        CimPlan.Refresh()
    End Sub

    Private Sub RibbonCrearCim_Click(sender As Object, e As EventArgs) Handles RibbonCrearCim.Click
        CrearCimentacion.ShowDialog()
    End Sub

    Private Sub RibbonAsignarCim_Click(sender As Object, e As EventArgs) Handles RibbonAsignarCim.Click
        AsgnarCim.ShowDialog()
        ' Reloaded so the controls reflect whatever the assignment dialog left in the record.
        CargarCimentacion()
    End Sub

    Private Sub RibbonCombServFun_Click(sender As Object, e As EventArgs) Handles RibbonCombServFun.Click
        ' Service factors are loaded only the first time, while the dialog's grid is still empty.
        If ComboServicioFun.DG.RowCount = 0 Then LoadServiceFactors_Fun()
        ComboServicioFun.ShowDialog()
    End Sub

    ''' <summary>Combinaciones de servicio en la base del elemento actual.</summary>
    Private Sub RestComboZAP_Click(sender As Object, e As EventArgs) Handles RestComboZAP.Click
        DGZ.Rows.Clear()
        ' Requires an element with a non-empty name (field 3). Each combination supplies its name
        ' and four values, written to columns 0–4 and rounded to 3 decimals; AplicarZap later
        ' fills columns 5–10.
        If ColumnIndex < 0 Or ColumnIndex > UBound(Av_Vertical, 2) OrElse CStr(Av_Vertical(3, ColumnIndex)) = "" Then Exit Sub
        For Each c In CombinacionesServicio(ColumnIndex)
            DGZ.Rows.Add(c(0), Math.Round(c(1), 3), Math.Round(c(2), 3), Math.Round(c(3), 3), Math.Round(c(4), 3))
        Next
    End Sub

    Private Sub AddComboZAP_Click(sender As Object, e As EventArgs) Handles AddComboZAP.Click
        ' New row named after the next count, e.g. with 3 rows it is "U4", with zero loads.
        DGZ.Rows.Add("U" & (DGZ.RowCount + 1), 0, 0, 0, 0)
    End Sub

    Private Sub RemoveComboZAP_Click(sender As Object, e As EventArgs) Handles RemoveComboZAP.Click
        If DGZ.CurrentRow IsNot Nothing Then DGZ.Rows.Remove(DGZ.CurrentRow)
    End Sub

    ''' <summary>Una combinación de ComboServicioFun con sismo (EQx o EQy) admite la presión incrementada.</summary>
    Private Function EsSismico(Caso As Object) As Boolean
        ' Matches the combination by the name in column 0; it counts as seismic when column 3 or 4
        ' is non-zero. A name not found, such as a user-added "U4", gets the plain allowable
        ' pressure.
        For Each Fila As DataGridViewRow In ComboServicioFun.DG.Rows
            If CStr(Fila.Cells(0).Value) = CStr(Caso) Then Return Val(Fila.Cells(3).Value) <> 0 Or Val(Fila.Cells(4).Value) <> 0
        Next
        Return False
    End Function

    ''' <summary>
    ''' Guarda los datos de la zapata en el registro del elemento, la dimensiona si base o largo es
    ''' 0 y revisa presiones, cortante, punzonamiento y refuerzo con las combinaciones de DGZ.
    ''' </summary>
    Private Sub AplicarZap_Click(sender As Object, e As EventArgs) Handles AplicarZap.Click
        Dim R = RegistroCim()
        Dim iZ = If(UBound(R) >= 20, IndiceZapata(R), -1)
        If iZ < 0 Then
            MsgBox("El elemento actual no tiene una zapata asignada (Asignar cimentación)", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The assigned Zapatas entry is "allowable pressure, Df, percent increase", read in that
        ' order.
        Dim Suelo = Split(Zapatas(iZ), ",")
        Dim Pa As Double = Val(Suelo(0)), Df As Double = Val(Suelo(1)), Inc As Double = Val(Suelo(2))
        Dim Combos As New List(Of Double())
        Dim Admisibles As New List(Of Double)
        For Each Fila As DataGridViewRow In DGZ.Rows
            ' Column 0 is passed through Val, so a name starting with a letter becomes 0;
            ' Admisibles stays index-aligned with Combos and with the DGZ rows.
            Combos.Add({Val(Fila.Cells(0).Value), Val(Fila.Cells(1).Value), Val(Fila.Cells(2).Value), Val(Fila.Cells(3).Value), Val(Fila.Cells(4).Value)})
            ' Seismic rows get the increased pressure, e.g. Pa = 20 and Inc = 33 give 20·1.33 =
            ' 26.6.
            Admisibles.Add(If(EsSismico(Fila.Cells(0).Value), Pa * (1 + Inc / 100), Pa))
        Next
        If Combos.Count = 0 Then MsgBox("Sin combinaciones", MsgBoxStyle.Exclamation) : Exit Sub
        Dim H As Double = AlturaZapUD.Value
        ' The moment taken by the tie beams is used only in the checked directions; otherwise 0 is
        ' passed.
        Dim MxEq As Double = If(EquilibrioMxCB.Checked, MxZap_UD.Value, 0), MyEq As Double = If(EquilibrioMyCB.Checked, MyZap_UD.Value, 0)
        ' Sizing runs when either dimension is 0. DimensionarZapata returns one side used for both
        ' B and L (square), and 0 means no size met the checks.
        If BaseZapUD.Value = 0 Or LargoZapUD.Value = 0 Then
            Dim Lado = DimensionarZapata(H, Df, Combos, Admisibles, MxEq, MyEq)
            If Lado = 0 Then MsgBox("No se encontró una zapata que cumpla", MsgBoxStyle.Exclamation) : Exit Sub
            PonerUD(BaseZapUD, Lado) : PonerUD(LargoZapUD, Lado)
        End If
        ' B and L are read back from the controls, so a clamped size is the one checked and
        ' stored.
        Dim B As Double = BaseZapUD.Value, L As Double = LargoZapUD.Value
        ' PresionesZapata returns one row per combination in DGZ order; columns 5–10 go back into
        ' the same grid row, and column 10 is the governing pressure.
        Dim Filas = PresionesZapata(B, L, H, Df, Combos, MxEq, MyEq)
        Dim qMax As Double = 0, Relacion As Double = 0
        For k = 0 To Filas.Count - 1
            For c = 5 To 10
                DGZ.Rows(k).Cells(c).Value = Math.Round(Filas(k)(c), 3)
            Next
            ' A negative pressure marks overturning and forces the ratio to 99, so any such
            ' combination makes the footing fail; otherwise the ratio is q/qa, e.g. 18/20 = 0.9
            ' passes.
            If Filas(k)(10) < 0 Then DGZ.Rows(k).Cells(10).Value = "Volcamiento"
            qMax = Math.Max(qMax, Filas(k)(10))
            Relacion = Math.Max(Relacion, If(Filas(k)(10) < 0, 99, Filas(k)(10) / Admisibles(k)))
        Next
        EsfuerzosZapLB.Text = "q máx = " & Math.Round(qMax, 2) & " tonf/m²  (q/qa = " & Math.Round(Relacion, 2) & If(Relacion <= 1, ") Cumple", ") No cumple")
        ' Net pressure removes the footing's own weight and the soil over it per unit area, i.e.
        ' H·PesoConcreto + max(Df−H,0)·PesoSuelo; with H = 0.5, Df = 1.5, 2.4 and 1.8 that
        ' subtracts 1.2 + 1.8 = 3.0.
        RevisarZapata(B, L, H, qMax - (B * L * H * PesoConcreto + B * L * Math.Max(Df - H, 0) * PesoSuelo) / (B * L))
        ' Registro: dimensiones, materiales, equilibrio y refuerzo.
        R(CimFc) = FC_ZapUD.Value : R(CimFcPed) = FC_PED_UD.Value : R(CimH) = H : R(CimCiclopeo) = CiclopeoZapUD.Value
        R(CimB) = B : R(CimL) = L : R(CimPed) = PED_ZAP_UD.Value
        ' Written in the same "Mx:flag,My:flag" form that CargarCimentacion parses.
        R(CimEq) = MxZap_UD.Value & ":" & EquilibrioMxCB.Checked & "," & MyZap_UD.Value & ":" & EquilibrioMyCB.Checked
        Dim Barras = {Rs1Zap_DUP, Rs2Zap_DUP, Ri1Zap_DUP, Ri2Zap_DUP}, Separaciones = {Ss1_Zap_UD, Ss2_Zap_UD, Si1_Zap_UD, Si2_Zap_UD}
        For k = 0 To 3
            ' With no bar selected, the bar part already in the field is kept and only the spacing
            ' is replaced.
            R(CimRef + k) = If(Barras(k).SelectedIndex >= 0, Barras(k).SelectedIndex.ToString(), Split(R(CimRef + k), "@")(0)) & "@" & Separaciones(k).Value
        Next
        Cambios_Col()
        ' Rejoined with "_", the separator RegistroCim splits on.
        Av_Vertical(24, ColumnIndex) = String.Join("_", R)
        TabControlFun.SelectedTab = TabPage2
        CimPlan.Refresh()
    End Sub

    ''' <summary>
    ''' Cortante en una dirección, punzonamiento y acero de flexión con la presión neta mayorada
    ''' 1.5·qneta (tonf/m²), f'c de la zapata (MPa) y fy de Settings; la sección de la columna es la
    ''' "BxH" (cm) de su primer tramo.
    ''' </summary>
    Private Sub RevisarZapata(B As Double, L As Double, H As Double, qNeta As Double)
        ' Design pressure is the net service pressure times 1.5.
        Dim qu As Double = 1.5 * qNeta
        ' A missing or non-positive cover falls back to 0.075 m; d is the effective depth in
        ' metres.
        Dim Rec As Double = Val(RegistroCim()(CimRec)) : If Rec <= 0 Then Rec = 0.075
        Dim d As Double = H - Rec
        ' Takes the text before the first "-" and splits on "x"; "30x40" gives c1 = 0.30 m and c2
        ' = 0.40 m. The appended "x" keeps Dim0(1) present, a missing first value defaults to 0.30
        ' m, and a missing second one copies c1.
        Dim Dim0 = Split(Split(CStr(Av_Vertical(14, ColumnIndex)), "-")(0) & "x", "x")
        Dim c1 As Double = If(Val(Dim0(0)) > 0, Val(Dim0(0)) / 100, 0.3), c2 As Double = If(Val(Dim0(1)) > 0, Val(Dim0(1)) / 100, c1)
        Dim Fc As Double = Math.Max(FC_ZapUD.Value, 1)
        Const MPa As Double = 101.97 ' tonf por MPa·m²
        ' One-way shear at distance d from each column face, taking the larger direction; qu = 30,
        ' B = L = 2, c1 = 0.3, d = 0.425 gives 30·2·(0.85−0.425) = 25.5.
        Dim Vu As Double = Math.Max(qu * L * ((B - c1) / 2 - d), qu * B * ((L - c2) / 2 - d))
        ' Width is the smaller plan side; for f'c = 21, B = L = 2, d = 0.425:
        ' 0.75·0.17·4.583·2·0.425·101.97 ≈ 50.6.
        Dim PhiVc As Double = 0.75 * 0.17 * Math.Sqrt(Fc) * Math.Min(B, L) * d * MPa
        CortanteZapLB.Text = "Cortante: Vu = " & Math.Round(Vu, 2) & " ≤ φVc = " & Math.Round(PhiVc, 2) & If(Vu <= PhiVc, " Cumple", " No cumple")
        ' The punching perimeter lies d/2 from each face, so each side of the critical section
        ' measures column size + d.
        Dim bo As Double = 2 * (c1 + d) + 2 * (c2 + d)
        ' The punching load is the design pressure on the area outside that critical section.
        Dim Vp As Double = qu * (B * L - (c1 + d) * (c2 + d))
        Dim PhiVp As Double = 0.75 * 0.33 * Math.Sqrt(Fc) * bo * d * MPa
        PunzonamientoZpLB.Text = "Punzonamiento: Vu = " & Math.Round(Vp, 2) & " ≤ φVc = " & Math.Round(PhiVp, 2) & If(Vp <= PhiVp, " Cumple", " No cumple")
        Dim Fy As Double = Settings.FyTB.Value
        ' Minimum steel 0.0018·H per metre of width, converted to cm²/m; H = 0.5 m gives 9 cm²/m.
        Dim AsMin As Double = 0.0018 * H * 10000
        ' Each entry holds the result label, the cantilever from the column face, the bar and
        ' spacing controls checked (the Ri/Si pair), and the direction's name.
        For Each Sentido In {New Object() {RefuerzoZapB_LB, (B - c1) / 2, Ri1Zap_DUP, Si1_Zap_UD, "B"}, New Object() {RefuerzoZapL_LB, (L - c2) / 2, Ri2Zap_DUP, Si2_Zap_UD, "L"}}
            Dim Vuelo As Double = Sentido(1)
            Dim Mu As Double = qu * Vuelo ^ 2 / 2 ' tonf·m por m
            ' 0.009807 turns tonf·m into MN·m; dividing by φ = 0.9, Fy and the 0.9·d lever arm
            ' gives m² per metre when Fy is in MPa, and ×10000 gives cm².
            Dim AsReq As Double = Math.Max(Mu * 0.009807 / (0.9 * Fy * 0.9 * d) * 10000, AsMin) ' cm²/m
            ' With no bar selected, row 0 of Settings.DG is used.
            Dim Barra As Integer = Math.Max(CType(Sentido(2), CustomUD).SelectedIndex, 0)
            Dim Sep As Double = CType(Sentido(3), NumericUpDown).Value
            ' Bar area from column 2 of Settings.DG divided by the spacing, e.g. 1.29 / 0.2 = 6.45
            ' per metre; it is 0 when the spacing is 0 or the bar row does not exist.
            Dim AsCol As Double = If(Sep > 0 And Barra < Settings.DG.RowCount, Val(Settings.DG.Rows(Barra).Cells(2).Value) / Sep, 0)
            CType(Sentido(0), Label).Text = "Refuerzo en " & Sentido(4) & ": As req = " & Math.Round(AsReq, 2) & " cm²/m, colocado = " & Math.Round(AsCol, 2) & If(AsCol >= AsReq, " Cumple", " No cumple")
        Next
    End Sub

    Private Sub EsquemaZap_Click(sender As Object, e As EventArgs) Handles EsquemaZap.Click
        EsquemaCim = Not EsquemaCim
        CimPlan.Refresh()
    End Sub

    Private Sub EquilibrioM_ZapAyuda_Click(sender As Object, e As EventArgs) Handles EquilibrioM_ZapAyuda.Click
        MsgBox("Equilibrio de momentos: si la zapata está unida a vigas de amarre, marque la dirección e ingrese el momento que las vigas toman (Mx o My). " &
               "Ese momento se resta del momento de cada combinación (sin cambiar su signo) antes de calcular la excentricidad y la presión en el suelo.", MsgBoxStyle.Information, "Equilibrio de momentos")
    End Sub

    Private Sub RibbonZoomCim_Click(sender As Object, e As EventArgs) Handles RibbonZoomin_Cim.Click, RibbonZoomOut_Cim.Click, RibbonZoomExt__Cim.Click
        ' One handler for all three buttons: in and out multiply or divide by 1.25, and extents
        ' resets to 1.
        If sender Is RibbonZoomin_Cim Then
            EscalaCim *= 1.25
        ElseIf sender Is RibbonZoomOut_Cim Then
            EscalaCim /= 1.25
        Else
            EscalaCim = 1
        End If
        CimPlan.Refresh()
    End Sub

    ''' <summary>
    ''' Planta de cimentaciones: cada elemento vertical en su punto y su zapata (B × L girada) o su
    ''' cimentación; la del elemento actual en azul. Con EsquemaCim, el esquema de la zapata actual
    ''' con sus cotas.
    ''' </summary>
    Private Sub CimPlan_Paint(sender As Object, e As PaintEventArgs) Handles CimPlan.Paint
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim Elementos As New List(Of Object())
        For i = 0 To UBound(Av_Vertical, 2)
            ' Elements without a name are skipped. The default position is the first comma value
            ' of fields 26 and 27; a full foundation record replaces it with its own X, Y, size
            ' and rotation.
            If CStr(Av_Vertical(3, i)) = "" Then Continue For
            Dim R = Split(CStr(Av_Vertical(24, i)), "_")
            Dim X = Val(Split(CStr(Av_Vertical(26, i)), ",")(0)), Y = Val(Split(CStr(Av_Vertical(27, i)), ",")(0))
            Dim B As Double = 0, L As Double = 0, Rot As Double = 0
            If UBound(R) >= 20 Then X = Val(R(CimX)) : Y = Val(R(CimY)) : B = Val(R(CimB)) : L = Val(R(CimL)) : Rot = Val(R(CimRot))
            ' The schematic keeps only the current element, so the plan is scaled to it alone.
            If EsquemaCim And i <> ColumnIndex Then Continue For
            Elementos.Add({i, X, Y, B, L, Rot, If(UBound(R) >= 20, R(0), "")})
        Next
        If Elementos.Count = 0 Then Exit Sub
        ' Bounds are widened by the whole B and L, not half, which leaves a margin around every
        ' footing.
        Dim xMin = Elementos.Min(Function(o) CDbl(o(1)) - CDbl(o(3))), xMax = Elementos.Max(Function(o) CDbl(o(1)) + CDbl(o(3)))
        Dim yMin = Elementos.Min(Function(o) CDbl(o(2)) - CDbl(o(4))), yMax = Elementos.Max(Function(o) CDbl(o(2)) + CDbl(o(4)))
        ' Fits the larger extent into 80 % of the smaller panel side; the floor of 1 avoids
        ' dividing by zero when a single element has no footing.
        Dim Esc As Double = Math.Min(CimPlan.Width, CimPlan.Height) * 0.8 / Math.Max(Math.Max(xMax - xMin, yMax - yMin), 1) * EscalaCim
        ' The origin sits 10 % in from the left and 10 % up from the bottom, and y is inverted so
        ' larger Y is drawn higher.
        Dim Pt = Function(x As Double, y As Double) New PointF(CSng(CimPlan.Width * 0.1 + (x - xMin) * Esc), CSng(CimPlan.Height * 0.9 - (y - yMin) * Esc))
        For Each o In Elementos
            Dim X As Double = o(1), Y As Double = o(2), B As Double = o(3), L As Double = o(4), a As Double = o(5) * Math.PI / 180
            If B > 0 And L > 0 Then
                Dim Esquinas = {New Double() {-B / 2, -L / 2}, New Double() {B / 2, -L / 2}, New Double() {B / 2, L / 2}, New Double() {-B / 2, L / 2}}
                ' Corners relative to the centre are rotated by Rot degrees with the standard
                ' rotation matrix before mapping to pixels.
                Dim Pol = Esquinas.Select(Function(p) Pt(X + p(0) * Math.Cos(a) - p(1) * Math.Sin(a), Y + p(0) * Math.Sin(a) + p(1) * Math.Cos(a))).ToArray()
                g.FillPolygon(If(CInt(o(0)) = ColumnIndex, Brushes.LightSkyBlue, Brushes.Gainsboro), Pol)
                g.DrawPolygon(Pens.Black, Pol)
                If EsquemaCim Then
                    ' Labels go under the unrotated bottom edge and right of the unrotated right
                    ' edge; the pressure summary is drawn at the top-left corner.
                    g.DrawString("B = " & B & " m", Font, Brushes.Black, Pt(X, Y - L / 2).X, Pt(X, Y - L / 2).Y + 4)
                    g.DrawString("L = " & L & " m", Font, Brushes.Black, Pt(X + B / 2, Y).X + 4, Pt(X + B / 2, Y).Y)
                    g.DrawString(EsfuerzosZapLB.Text, Font, Brushes.Maroon, 4, 4)
                End If
            End If
            Dim C = Pt(X, Y)
            g.FillRectangle(Brushes.DimGray, C.X - 4, C.Y - 4, 8, 8)
            ' Element name plus the foundation name when the record has one.
            g.DrawString(CStr(Av_Vertical(3, o(0))) & If(o(6) <> "", " (" & o(6) & ")", ""), Font, Brushes.Black, C.X + 6, C.Y + 6)
        Next
    End Sub

    ''' <summary>Cantidades de refuerzo de todos los elementos verticales.</summary>
    Private Sub RibbonCantidadesCol_Click(sender As Object, e As EventArgs) Handles RibbonCantidadesCol.Click, RibbonCombo.Click
        ' An index of −1 asks for every column element; both buttons share this handler.
        MostrarCantidades("Columna", -1)
    End Sub

    Private Sub RibbonCombo2_Click(sender As Object, e As EventArgs) Handles RibbonCombo2.Click
        MostrarCantidades("Viga", -1)
    End Sub

    Private Sub RibbonPesoDetalle_Click(sender As Object, e As EventArgs) Handles RibbonPesoDetalle1.Click, RibbonPesoDetalle2.Click
        If sender Is RibbonPesoDetalle1 Then MostrarCantidades("Viga", BeamIndex) Else MostrarCantidades("Columna", ColumnIndex)
    End Sub

    Private Sub MostrarCantidades(Tipo As String, Indice As Integer)
        CantidadElementos.TipoElemento = Tipo
        CantidadElementos.IndexOnly = Indice
        ' An already open form is refreshed in place and brought forward instead of being shown
        ' again.
        If CantidadElementos.Visible Then
            CantidadElementos.ObtenerCantidades()
            CantidadElementos.VolumenConcreto()
            CantidadElementos.BringToFront()
        Else
            CantidadElementos.Show()
        End If
    End Sub

    ''' <summary>Peso del refuerzo de la viga actual (RibbonPeso1) y del elemento vertical actual (RibbonPeso2).</summary>
    Public Sub RibbonActualizarPeso_Click(sender As Object, e As EventArgs) Handles RibbonActualizarPeso1.Click, RibbonActualizarPeso2.Click
        ' A separate instance is used only to compute, so the visible quantities form is left
        ' untouched; Finally disposes it even if a calculation throws.
        Dim Calculo As New CantidadElementos
        Try
            ' Each weight is updated only when its index is in range, independently of the other.
            If BeamIndex >= 0 And BeamIndex <= UBound(Av_Beams, 2) Then
                Calculo.TipoElemento = "Viga" : Calculo.IndexOnly = BeamIndex
                RibbonPeso1.Text = Math.Round(CDbl(Calculo.ObtenerCantidades()), 2) & " " & IDUnits(10)
            End If
            If ColumnIndex >= 0 And ColumnIndex <= UBound(Av_Vertical, 2) Then
                Calculo.TipoElemento = "Columna" : Calculo.IndexOnly = ColumnIndex
                RibbonPeso2.Text = Math.Round(CDbl(Calculo.ObtenerCantidades()), 2) & " " & IDUnits(10)
            End If
        Finally
            Calculo.Dispose()
        End Try
    End Sub

    Private Sub RibbonEditarNotasVer_Click(sender As Object, e As EventArgs) Handles RibbonEditarNotasVer.Click
        If ColumnIndex < 0 Or ColumnIndex > UBound(Av_Vertical, 2) Then Exit Sub
        ' Switches to main tab 2 before the notes dialog opens.
        MainTab.SelectedIndex = 2
        NOTAS.ShowDialog()
    End Sub

    Private Sub RibbonVerNotasVert_Click(sender As Object, e As EventArgs) Handles RibbonVerNotasVert.Click
        If ColumnIndex < 0 Or ColumnIndex > UBound(Av_Vertical, 2) Then Exit Sub
        ' Field 2 holds the element's notes.
        Dim Nota As String = CStr(Av_Vertical(2, ColumnIndex))
        MsgBox(If(Nota = "", "Sin notas", Nota), MsgBoxStyle.Information, "Notas " & CStr(Av_Vertical(3, ColumnIndex)))
    End Sub

    ''' <summary>Notas de todos los elementos verticales y de todas las vigas en la consola.</summary>
    Private Sub RibbonVerTodasLasNotas_Click(sender As Object, e As EventArgs) Handles RibbonVerTodasLasNotas.Click
        Dim Cuenta As Integer = 0
        For i = 0 To UBound(Av_Vertical, 2)
            ' Only named elements with a non-empty note are listed and counted.
            If CStr(Av_Vertical(3, i)) <> "" And CStr(Av_Vertical(2, i)) <> "" Then
                Consola.AppendText(Av_Vertical(3, i) & ": " & Av_Vertical(2, i) & vbCrLf)
                Cuenta += 1
            End If
        Next
        Consola.AppendText(Cuenta & " elementos verticales con notas" & vbCrLf)
        ' Chains into the beam listing so one click prints both.
        RibbonVerApuntes_Click(sender, e)
    End Sub

    ''' <summary>Notas (apuntes) de todas las vigas en la consola.</summary>
    Private Sub RibbonVerApuntes_Click(sender As Object, e As EventArgs) Handles RibbonVerApuntes.Click
        Dim Cuenta As Integer = 0
        For i = 0 To UBound(Av_Beams, 2)
            ' The beam's field 0 is colon-separated and its fourth part (index 3) is the note;
            ' fields 3 and 1 label the line.
            Dim Campos = Split(CStr(Av_Beams(0, i)), ":")
            If UBound(Campos) >= 3 AndAlso Campos(3) <> "" Then
                Consola.AppendText(Av_Beams(3, i) & " " & Av_Beams(1, i) & ": " & Campos(3) & vbCrLf)
                Cuenta += 1
            End If
        Next
        Consola.AppendText(Cuenta & " vigas con apuntes" & vbCrLf)
    End Sub
End Class
