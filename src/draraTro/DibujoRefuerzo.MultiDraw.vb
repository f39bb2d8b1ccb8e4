' Draws one reinforcement elevation per row group of a column typology, choosing among three
' drawing back ends. The caller's isDXF value picks the back end: the AutoCAD routines in this
' module, DibujoRefuerzoDXF, or LocalDraw. The typology is the row of InformacionTipologia whose
' first cell matches the text of FormularioPpal.ColumnsCB. For each group, the loop reads the bar
' type, the longitudinal and transverse bar values and a layout code, then calls the elevation
' routine followed by its adjustment routine. No position is passed to those routines;
' RebarStartPoint is shared state that this loop moves right after every group.
Partial Module DibujoRefuerzo

    Public Sub MultiDraw(isDXF As Object, RebarOffset As Double)


        Dim EstribosCentro As Integer

        ' Four grid columns per stirrup slot after four leading ones, e.g. 12 columns gives
        ' (12-4)/4 = 2. The Integer assignment rounds to even, so 14 columns gives 2.5, which
        ' becomes 2.
        EstribosCentro = (FormularioPpal.DrawReBarDG.ColumnCount - 4) / 4

        Dim DrawReBarDG, GeomGrid As Object
        If RebarOffset = 0 Then DrawReBarDG = FormularioPpal.DrawReBarDG
        If RebarOffset = 0 Then GeomGrid = FormularioPpal.GeomGrid


        Dim laminaactual As String
        Dim BarraLongitudinal As Integer
        Dim BarraTransversal As String
        Dim TipoBarraTransversal As Integer
        Dim TipoColumna As String

        ' ToleranciaF is the number of grid columns that are not group columns, and it sets the
        ' loop count below.
        Dim ToleranciaF As Integer

        If RebarOffset = 0 Then ToleranciaF = 4 Else ToleranciaF = 5

        Dim i As Integer
        Dim k As Object
        ' Row 0 is skipped. On a match, i keeps the row index that the group reads below use.
        For i = 1 To UBound(InformacionTipologia)
            If FormularioPpal.ColumnsCB.Text = InformacionTipologia(i, 0) Then GoTo ColumnaEncontrada
        Next i

        ' This path is reached only when no typology row matches the combo text, so nothing is
        ' drawn.
        laminaactual = FormularioPpal.ColumnsCB.Text
        MsgBox("Advertencia, la información del proyecto no es estable. La causa de esto puede ser el archivo cargado externamente. Esta columna no podrá ser dibujada. La columna " & laminaactual & " no fue determinada correctamente, " & vbNewLine &
        "se recomienda restablecer los nombres de las columnas o volver a cargar un archivo con el formato correcto.")
        Exit Sub

ColumnaEncontrada:

        ' With the centre-stirrup option off, 999 stands in for any real group index, so the wider
        ' centre gap is normally never inserted.
        If Settings.ESTRIBOSCENTROCB.Checked = False Then
            EstribosCentro = 999
        End If


        ' The start point is offset from puntoinicial, and the horizontal shift by RebarOffset
        ' separates this drawing from one made at offset zero.
        RebarStartPoint(0) = puntoinicial(0) + 0.6 + RebarOffset
        RebarStartPoint(1) = puntoinicial(1) + 0.4
        ' isDXF is an Object, so any value that equals neither False nor True falls through to the
        ' LocalDraw branch.
        If isDXF = False Then
            If Acadapp Is Nothing Then Acadapp = CreateObject("AutoCAD.Application")
            ' Two grid columns per group after ToleranciaF, e.g. 12 columns with ToleranciaF 4
            ' gives k = 1 to 4. With 13 columns the bound is 4.5 and k still stops at 4.
            For k = 1 To (DrawReBarDG.ColumnCount - ToleranciaF) / 2

                If RebarOffset = 0 Then

                    ' Each group takes three consecutive cells of row i: layout code at 3k-2,
                    ' longitudinal at 3k-1 and transverse at 3k. So k = 2 reads columns 4, 5 and
                    ' 6.
                    BarraTransversal = InformacionTipologia(i, 3 * k)
                    BarraLongitudinal = InformacionTipologia(i, 3 * k - 1)
                    ' Bar type is 2k+2, i.e. 4, 6, 8, matching the grid's two columns per group.
                    ' The offset branch uses 2k+3 because of its one extra leading column.
                    TipoBarraTransversal = 2 * k + 2
                    TipoColumna = InformacionTipologia(i, 3 * k - 2)
                Else
                    Dim MultiDrawData() As String

                    TipoBarraTransversal = 2 * k + 3
                    ' Three fields keep field 2 as is. A fourth field is joined to it with a
                    ' comma.
                    If UBound(MultiDrawData) = 2 Then BarraTransversal = MultiDrawData(2) Else BarraTransversal = MultiDrawData(2) & "," & MultiDrawData(3)
                    BarraLongitudinal = MultiDrawData(1)
                    TipoColumna = MultiDrawData(0)
                End If


                If TipoColumna = 0 Then
                    AlzadoRefuerzo("par", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    Ajustes("par", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                ElseIf TipoColumna = 1 Then
                    AlzadoRefuerzo("impar", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    Ajustes("impar", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                ElseIf TipoColumna = 2 Then
                    AlzadoRefuerzo("todos", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    Ajustes("todos", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                End If

                ' At the centre group the gap is doubled, and CoordenadaEstribosCentro marks its
                ' midpoint. For example, with x = 12.6 and spacing 2, x becomes 16.6 and the
                ' centre is 14.6.
                If k = EstribosCentro Then
                    RebarStartPoint(0) = RebarStartPoint(0) + Settings.SBVerticalesTB.Text * 2
                    CoordenadaEstribosCentro = RebarStartPoint(0) - Settings.SBVerticalesTB.Text
                Else
                    RebarStartPoint(0) = RebarStartPoint(0) + Settings.SBVerticalesTB.Text
                End If

            Next

        ElseIf isDXF = True Then
            ' Same layout and spacing rules as the AutoCAD branch, with drawing sent to
            ' DibujoRefuerzoDXF.
            For k = 1 To (DrawReBarDG.ColumnCount - ToleranciaF) / 2

                If RebarOffset = 0 Then

                    BarraTransversal = InformacionTipologia(i, 3 * k)
                    BarraLongitudinal = InformacionTipologia(i, 3 * k - 1)
                    TipoBarraTransversal = 2 * k + 2
                    TipoColumna = InformacionTipologia(i, 3 * k - 2)
                Else
                    Dim MultiDrawData() As String

                    TipoBarraTransversal = 2 * k + 3
                    If UBound(MultiDrawData) = 2 Then BarraTransversal = MultiDrawData(2) Else BarraTransversal = MultiDrawData(2) & "," & MultiDrawData(3)
                    BarraLongitudinal = MultiDrawData(1)
                    TipoColumna = MultiDrawData(0)
                End If


                If TipoColumna = 0 Then
                    DibujoRefuerzoDXF.AlzadoRefuerzoDXF("par", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    DibujoRefuerzoDXF.AjustesDXF("par", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                ElseIf TipoColumna = 1 Then
                    DibujoRefuerzoDXF.AlzadoRefuerzoDXF("impar", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    DibujoRefuerzoDXF.AjustesDXF("impar", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                ElseIf TipoColumna = 2 Then
                    DibujoRefuerzoDXF.AlzadoRefuerzoDXF("todos", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    DibujoRefuerzoDXF.AjustesDXF("todos", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                End If

                If k = EstribosCentro Then
                    RebarStartPoint(0) = RebarStartPoint(0) + Settings.SBVerticalesTB.Text * 2
                    CoordenadaEstribosCentro = RebarStartPoint(0) - Settings.SBVerticalesTB.Text
                Else
                    RebarStartPoint(0) = RebarStartPoint(0) + Settings.SBVerticalesTB.Text
                End If

            Next
        Else
            ' Same layout and spacing rules again, drawn through LocalDraw. The start point is
            ' advanced identically so all three back ends place the groups at the same positions.
            For k = 1 To (DrawReBarDG.ColumnCount - ToleranciaF) / 2

                If RebarOffset = 0 Then

                    BarraTransversal = InformacionTipologia(i, 3 * k)
                    BarraLongitudinal = InformacionTipologia(i, 3 * k - 1)
                    TipoBarraTransversal = 2 * k + 2
                    TipoColumna = InformacionTipologia(i, 3 * k - 2)
                Else
                    Dim MultiDrawData() As String

                    TipoBarraTransversal = 2 * k + 3
                    If UBound(MultiDrawData) = 2 Then BarraTransversal = MultiDrawData(2) Else BarraTransversal = MultiDrawData(2) & "," & MultiDrawData(3)
                    BarraLongitudinal = MultiDrawData(1)
                    TipoColumna = MultiDrawData(0)
                End If


                If TipoColumna = 0 Then
                    LocalDraw.AlzadoRefuerzoLocal("par", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    LocalDraw.AjustesLocal("par", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                ElseIf TipoColumna = 1 Then
                    LocalDraw.AlzadoRefuerzoLocal("impar", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    LocalDraw.AjustesLocal("impar", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                ElseIf TipoColumna = 2 Then
                    LocalDraw.AlzadoRefuerzoLocal("todos", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                    LocalDraw.AjustesLocal("todos", TipoBarraTransversal, BarraTransversal, BarraLongitudinal, DrawReBarDG, GeomGrid)
                End If

                ' The spacing is read from settings text on every pass, so it must convert to a
                ' number.
                If k = EstribosCentro Then
                    RebarStartPoint(0) = RebarStartPoint(0) + Settings.SBVerticalesTB.Text * 2
                    CoordenadaEstribosCentro = RebarStartPoint(0) - Settings.SBVerticalesTB.Text
                Else
                    RebarStartPoint(0) = RebarStartPoint(0) + Settings.SBVerticalesTB.Text
                End If

            Next
        End If
    End Sub


End Module
