''' <summary>
''' Every routine here appends comma-separated records to ColumnsModule.AlzadoLocal: a keyword such as
''' LINE, DIM, TXT90 or PLINE, then coordinates, then optional extra fields. Numbers are joined with
''' &amp;, which formats them in the current culture, so the records rely on a decimal separator
''' other than the comma.
''' </summary>
Module LocalDraw
    ''' <summary>
    ''' Height that every bar drawing compares with its own start and end Y. When the value lies
    ''' strictly between them and PuntoRefX equals TipologiaSeleccionada, that one bar record is
    ''' written with RED instead of BLACK.
    ''' </summary>
    Public AlturaTipSelecc As Double
    ''' <summary>
    ''' When True, DibujoConvencionLocal scales its base marker size of 0.09 by 1.4, giving 0.126,
    ''' so every circle, tick and hatch it writes grows in proportion.
    ''' </summary>
    Public ConvecionMuro As Boolean = False
    ''' <summary>
    ''' Colour field written at the end of each bar record. Every routine here sets it to RED just
    ''' before a highlighted append and puts BLACK back right after, so it reads BLACK between
    ''' appends.
    ''' </summary>
    Public ColumnBarColor As String = "BLACK"
    ''' <summary>
    ''' Bar-column index that AlturaTipSelecc highlighting applies to. It is compared with
    ''' PuntoRefX, which is derived from the grid column number (celda) passed to the bar routines.
    ''' </summary>
    Public TipologiaSeleccionada As Integer = 1
    ''' <summary>
    ''' Declared with bounds 9 and 0, so it holds 10 by 1 elements; with no element type given it
    ''' stores Object values.
    ''' </summary>
    Public ColumnInfoGP(9, 0)

    ''' <summary>
    ''' Draws the frame of the elevation: a level column on the left, the reinforcement area, the
    ''' stirrup box, storey dimensions and names, f'c and section dimensions on the right, and hatch
    ''' records for the foundation and each beam. It walks GeomGrid from its last row, the bottom
    ''' storey, up to row 0. At the end it stores the total height in FormularioPpal.AlturaAlzado.
    ''' </summary>
    Sub ColumnDrawLocal()

        Dim ntotales As Integer
        Dim PlistY1(2) As Double, PlistY2(2) As Double, p1SecY(2) As Double, p2SecY(2) As Double, p3SecY(2) As Double, p4SecY(2) As Double, p5SecY(2) As Double, p1SecT(2) As Double, p2SecT(2) As Double, p3SecT(2) As Double, p4SecT(2) As Double, p5SecT(2) As Double, p6SecT(2) As Double
        Dim NMcoef As Double
        ' Width of the level column. Text fields are converted to Double implicitly, so a
        ' non-numeric entry throws InvalidCastException here or in the lines that follow.
        Dim BajoAlt As Double = Settings.CNiv.Text
        ' Lap-zone height above the foundation. When it is 0, the extra lap band and its dimension
        ' are skipped, and the level tag moves onto the first line.
        Dim EntrePiso As Double = Settings.EntreS.Text 'Espacio de traslapo encima del nivel de piso
        Dim AnclajeF As Double = Settings.AnclajeF.Text
        ' Running Y offset from the start point. It begins at the top of the foundation anchorage
        ' and grows by each storey's column and beam heights. After the loop it is the height of
        ' the storey area. The header allowance is added later.
        Dim alturabase As Double = AnclajeF + 0.4 'Desplazamiento vertical inicial y altura total acumulada en cada iteracion
        Dim espcaj As Double = Settings.EspacioCajasTB.Text 'Obtencion del espaciado solicitado por el usuario
        Dim wa As Integer
        Dim prefijo As String
        Dim ArrYNivPiso(1, 1) As String 'Cotas Y de los niveles de piso
        Dim p1SRef(7) As Double
        Dim ArrYNivTexto(2) As Double
        Dim ArrIndicPiso(5) As Double
        Dim spaccolumn2 As Double = Settings.AnchoCajaEstribosTB.Text
        Dim EjeEstribos As String
        Dim EjeEstribosAll As String
        Dim EjeEstribosChk As String
        Dim ArrCol(1) As Object
        ' Heading text for the reinforcement area. Its length is also used to centre it
        ' horizontally.
        Dim TypeOfColumn As String = FormularioPpal.ColumnsCB.Text
        Dim GroupCol As String = "grupo de columna"
        ' Format string for ToString on the rounded lengths written as rotated text and section
        ' sizes.
        Dim RedCol As String = Settings.RedondeoTB.Text
        Dim spiso As String
        ' Horizontal gap between the left edge of the level column and each level name. It is 0.3
        ' when the three-point level marker is drawn and 0.05 without it, so the name moves left
        ' when no marker is drawn.
        Dim mBump As Double = 0.3
        ' Holds the typed level-column width before the clamp below rewrites the textbox. It is
        ' written back only at the end of the custom-layout branch.
        Dim oldCNiv As Double = Settings.CNiv.Text

        ' Minimum width of 2.5. For example, an entry of 1.8 becomes 2.5 both here and in the
        ' textbox. The CDbl(Settings.CNiv.Text) calls near the end therefore read the clamped 2.5.
        If BajoAlt < 2.5 Then
            BajoAlt = 2.5
            Settings.CNiv.Text = 2.5
        End If

        If Not Settings.IndicadorNivelCB.Checked Then
            mBump = 0.05
        End If

        If Settings.CustomCB1.Checked Then
            GroupCol = "COLUMNA  TIPO"
        End If
        '******************************************************************************************************************************
        'Conviertiendo TR2 de material y cantidad tipo A1.2(10) a 3A1
        '******************************************************************************************************************************

        If InStr(Settings.CotaMaterialCantidadTB.Text, "(") - 1 < 0 Then
            EjeEstribos = Settings.CotaMaterialCantidadTB.Text
            EjeEstribosAll = EjeEstribos
        Else
            EjeEstribos = Left(Settings.CotaMaterialCantidadTB.Text, InStr(Settings.CotaMaterialCantidadTB.Text, "(") - 1)
            EjeEstribosChk = Right(Settings.CotaMaterialCantidadTB.Text, Len(Settings.CotaMaterialCantidadTB.Text) - InStr(Settings.CotaMaterialCantidadTB.Text, "("))
            ' Drops the last character on the assumption that ")" closes the text. Any other final
            ' character is removed all the same.
            EjeEstribosChk = Left(EjeEstribosChk, Len(EjeEstribosChk) - 1)
            EjeEstribosAll = EjeEstribos & EjeEstribosChk
        End If

        ' Multiplier and unit for the f'c annotation: grid values are multiplied by 10 and
        ' labelled "Kg/cm2", or kept as they are and labelled "MPa". For example, 28 becomes
        ' "280Kg/cm2" or "28MPa".
        If Settings.KgCM2CB.Checked Then
            ArrCol(0) = 10
            ArrCol(1) = "Kg/cm2"
        Else
            ArrCol(0) = 1
            ArrCol(1) = "MPa"
        End If

        '******************************************************************************************************************************
        If Not Settings.ESTRIBOSCENTROCB.Checked Then
            ' Width of the reinforcement area: half of the DrawReBarDG columns beyond the first
            ' four, times the bar spacing plus 0.1. With 10 columns and a spacing of 0.2 that is 3
            ' × 0.3 = 0.9. When stirrups are centred, one more slot is added, giving 1.2.
            NMcoef = ((FormularioPpal.DrawReBarDG.ColumnCount - 4) / 2) * (Settings.SBVerticalesTB.Text + 0.1)
        Else
            NMcoef = ((FormularioPpal.DrawReBarDG.ColumnCount - 4) / 2) * (Settings.SBVerticalesTB.Text + 0.1) + (Settings.SBVerticalesTB.Text + 0.1)
        End If

        ' Outside a full drawing (TotalDraw), the start X is reset to BajoAlt + espcaj. The level
        ' column, whose left edge is start − espcaj − BajoAlt, then begins at X = 0. The start Y
        ' is left as it is.
        If Not ColumnsModule.TotalDraw Then DibujoRefuerzoDXF.puntoinicial(0) = BajoAlt + espcaj

        '*******************************************************************************************************************************************************************************************************************************************************
        'SECCION transversal de la columna
        '*******************************************************************************************************************************************************************************************************************************************************

        p1SecT(0) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef + spaccolumn2
        ' p1SecT/p2SecT form the f'c dimension and p3SecT/p4SecT the section dimension. Both sit
        ' at the right edge of the stirrup box and start at the top of the anchorage.
        p2SecT(0) = p1SecT(0)
        p1SecT(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase
        ' The first span covers the lap zone plus the bottom storey's column height (cell 1) and
        ' beam height (cell 2). Row LimiteDePisos − 1 is the bottom storey, because the storey
        ' loop counts down from it towards row 0.
        p2SecT(1) = p1SecT(1) + EntrePiso + FormularioPpal.GeomGrid.Rows.Item(ColumnsModule.LimiteDePisos - 1).Cells.Item(1).Value + FormularioPpal.GeomGrid.Rows.Item(ColumnsModule.LimiteDePisos - 1).Cells.Item(2).Value
        p3SecT(0) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef + spaccolumn2
        p4SecT(0) = p3SecT(0)
        p3SecT(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase
        p4SecT(1) = p3SecT(1) + EntrePiso + FormularioPpal.GeomGrid.Rows.Item(ColumnsModule.LimiteDePisos - 1).Cells.Item(1).Value + FormularioPpal.GeomGrid.Rows.Item(ColumnsModule.LimiteDePisos - 1).Cells.Item(2).Value
        p6SecT(0) = p3SecT(0) + 0.75
        p5SecT(0) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef + 1.4 + (spaccolumn2 * 2)

        ' In custom layout the section dimension moves into the space left of the reinforcement
        ' area, at start − 4/5 of espcaj. It starts at the absolute Y of 0.4, not relative to the
        ' start Y. The f'c dimension moves 2 units left.
        If (Settings.CustomCB1.Checked) Then
            p3SecT(0) = DibujoRefuerzoDXF.puntoinicial(0) - (espcaj * 4 / 5)
            p4SecT(0) = p3SecT(0)
            p3SecT(1) = 0.4
            p1SecT(0) = p1SecT(0) - 2
            p6SecT(0) = p3SecT(0)
        End If

        ' The stirrup-box width is cleared only after the section and f'c dimensions have used it.
        ' From here on, the outer frame and separators leave the box out when it is turned off,
        ' while the dimensions keep their positions.
        If Not Settings.CAJAESTRIBOSCB.Checked Then spaccolumn2 = 0.0

        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0)
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase
        PlistY2(1) = PlistY1(1)
        PlistY2(0) = PlistY1(0) + NMcoef
        ' Line across the reinforcement area at the top of the anchorage. With no lap zone, it
        ' also carries the storey index and height as two extra fields; with a lap zone, those
        ' fields go on the lap-zone line instead.
        If EntrePiso > 0 Then
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & vbNewLine)
        Else
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & "," & ColumnsModule.LimiteDePisos - 1 & "," & alturabase & vbNewLine)
        End If

        '******************************************************************************************************************************
        'Esta sección determina los valores de Y1YList y Y2YList

        p1SecY(0) = PlistY1(0) - espcaj - BajoAlt
        ' The level column runs from start − espcaj − BajoAlt to start − espcaj. These two X
        ' values are reused for every level line in that column.
        p2SecY(0) = PlistY1(0) - espcaj

        p1SecY(1) = PlistY1(1)
        p2SecY(1) = PlistY1(1)

        ' Top-of-anchorage line inside the level column, drawn only when the level box is enabled.
        If Settings.CAJANIVELESCB.Checked Then ColumnsModule.AlzadoLocal.Append("LINE," & p1SecY(0) & "," & p1SecY(1) & "," & p2SecY(0) & "," & p2SecY(1) & vbNewLine)

        If (Settings.CustomCB1.Checked) Then
            ' X of the storey-height dimensions. In custom layout it is start − espcaj/5 + 0.3.
            ' Otherwise it is the right edge of the level column.
            p3SecY(0) = DibujoRefuerzoDXF.puntoinicial(0) - (espcaj / 5) + 0.3
            p4SecY(0) = p3SecY(0)
        Else
            p3SecY(0) = p2SecY(0)
            p4SecY(0) = p3SecY(0)
            p5SecY(0) = p2SecY(0) - 0.6
        End If

        ' The first dimension spans the anchorage: from start Y + 0.4 to start Y + AnclajeF + 0.4.
        ' With a start Y of 0 and AnclajeF of 1.0, that is 0.4 to 1.4.
        p3SecY(1) = DibujoRefuerzoDXF.puntoinicial(1) + 0.4
        p4SecY(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase

        ColumnsModule.AlzadoLocal.Append("DIM," & p3SecY(0) & "," & p3SecY(1) & "," & p4SecY(0) & "," & p4SecY(1) & vbNewLine)

        ' Custom layout also writes the dimension length as rotated text 0.3 to the left and 0.2
        ' below mid-height, rounded to 2 decimals.
        If (Settings.CustomCB1.Checked) Then ColumnsModule.AlzadoLocal.Append("TXT90," & p3SecY(0) - 0.3 & "," & ((p3SecY(1) + p4SecY(1)) / 2) - 0.2 & "," & Math.Round(p4SecY(1) - p3SecY(1), 2).ToString(RedCol) & vbNewLine)

        If (EntrePiso > 0) Then

            ' The lap band sits directly on top of the anchorage and raises the first level line
            ' by EntrePiso.
            PlistY1(1) = PlistY1(1) + EntrePiso
            PlistY2(1) = PlistY2(1) + EntrePiso

            ' This line carries the level tag, the storey index and the height including the lap
            ' zone, because the lap band exists.
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & "," & ColumnsModule.LimiteDePisos - 1 & "," & alturabase + EntrePiso & vbNewLine)

            p1SecY(1) = PlistY1(1)
            p2SecY(1) = PlistY1(1)

            ' The lap-band dimension starts at the band's top and ends at the top of the
            ' anchorage, which p4SecY(1) still holds.
            p3SecY(1) = p4SecY(1) + EntrePiso

            ColumnsModule.AlzadoLocal.Append("DIM," & p3SecY(0) & "," & p3SecY(1) & "," & p4SecY(0) & "," & p4SecY(1) & vbNewLine)

            If Settings.CustomCB1.Checked Then ColumnsModule.AlzadoLocal.Append("TXT90," & p3SecY(0) - 0.3 & "," & ((p3SecY(1) + p4SecY(1)) / 2) - 0.2 & "," & Math.Round(p4SecY(1) - p3SecY(1), 2).ToString(RedCol) & vbNewLine)

        Else
            ' With no lap zone, the first level line sits at the top of the anchorage.
            p1SecY(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase
            p2SecY(1) = p1SecY(1)
        End If

        ' The first level name goes 0.1 above the level line and mBump from the column's left
        ' edge.
        ArrYNivTexto(1) = p1SecY(1) + 0.1     'Este es el punto Y (arriba) donde se va a indicar el nombre del PRIMER NIVEL
        ArrYNivTexto(0) = p1SecY(0) + mBump

        ColumnsModule.AlzadoLocal.Append("LINE," & p1SecY(0) & "," & p1SecY(1) & "," & p2SecY(0) & "," & p2SecY(1) & vbNewLine)
        ' Index of the bottom storey row. The loop below counts it down to 0, reading one storey
        ' per pass.
        ntotales = ColumnsModule.LimiteDePisos - 1

        ' The name of the bottom storey takes the prefix from Settings.Prefijo.
        ColumnsModule.AlzadoLocal.Append("TXT," & ArrYNivTexto(0) & "," & ArrYNivTexto(1) & "," & Settings.Prefijo.Text & FormularioPpal.GeomGrid.Rows(ntotales).Cells(0).Value & vbNewLine)

        ' One row per storey. Column 1 of rows ntotales down to 1 gets each storey's top-of-beam Y
        ' in the loop. Row 0 is never filled; the hatch loops build their index 0 from the start Y
        ' instead.
        ReDim ArrYNivPiso(ntotales, 1)

        '*******************************************************************************************************************************************************************************************************************************************************
        'Indicador de nivel de piso

        ArrIndicPiso(0) = p1SecY(0) - 0.13 + (0.27)
        ' Three-point marker: the first point is 0.14 right of the column's left edge (−0.13 +
        ' 0.27) and 0.1 above the line. The other two points are 0.0866 to each side and 0.15
        ' higher.
        ArrIndicPiso(1) = p1SecY(1) + 0.1
        ArrIndicPiso(2) = ArrIndicPiso(0) + 0.0866
        ArrIndicPiso(3) = ArrIndicPiso(1) + 0.15
        ArrIndicPiso(4) = ArrIndicPiso(0) - 0.0866
        ArrIndicPiso(5) = ArrIndicPiso(1) + 0.15

        If (Settings.IndicadorNivelCB.Checked) Then ColumnsModule.AlzadoLocal.Append("PLINET," & ArrIndicPiso(0) & "," & ArrIndicPiso(1) & "," & ArrIndicPiso(2) & "," & ArrIndicPiso(3) & "," & ArrIndicPiso(4) & "," & ArrIndicPiso(5) & "," & vbNewLine)

        '*******************************************************************************************************************************************************************************************************************************************************
        ' Cajas de secciones y refuerzo
        '*******************************************************************************************************************************************************************************************************************************************************
        'Segunda y posteriores COTAS DE PISO
        '*******************************************************************************************************************************************************************************************************************************************************

        'Aqui comienza el ciclo que va a mostrar las cotas de los siguientes pisos y las secciones respectivas

        alturabase = alturabase + EntrePiso

        ' Starting point for the storey lines: the top of the lap zone, or of the anchorage when
        ' there is no lap zone.
        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0)
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase
        PlistY2(0) = PlistY1(0) + NMcoef

        ' Number of consecutive storeys sharing one f'c value, so one DIMTM dimension can cover
        ' them all. It is reset to 1 each time a dimension is written.
        wa = 1

        ' One pass per storey, from the bottom up. Each pass draws the column part (cell 1) and
        ' then the beam part (cell 2), with their dimensions and lines. It then names the next
        ' level and compares f'c and section with the row above, row ntotales − 1.
        While ntotales <> 0
            ' Example: alturabase 1.4 with no lap zone and a storey height of 2.5 gives 3.9 here.
            ' After the beam of 0.5 is added further down, it becomes 4.4.
            alturabase = alturabase + FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(1).Value 'Suma de altura de pisos
            PlistY1(1) = PlistY1(1) + FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(1).Value
            PlistY2(1) = PlistY1(1)
            p1SecY(1) = PlistY1(1)
            p2SecY(1) = p1SecY(1)
            p4SecY(1) = p1SecY(1)
            ' The dimension for the column part runs from the previous level up exactly one column
            ' height.
            p3SecY(1) = p4SecY(1) - FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(1).Value

            ColumnsModule.AlzadoLocal.Append("DIM," & p3SecY(0) & "," & p3SecY(1) & "," & p4SecY(0) & "," & p4SecY(1) & vbNewLine)
            If Settings.CustomCB1.Checked Then ColumnsModule.AlzadoLocal.Append("TXT90," & p3SecY(0) - 0.3 & "," & ((p3SecY(1) + p4SecY(1)) / 2) - 0.2 & "," & Math.Round(p4SecY(1) - p3SecY(1), 2).ToString(RedCol) & vbNewLine)

            ' Line across the reinforcement area at the top of the column part, where the beam
            ' begins.
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & vbNewLine)
            If Settings.CAJANIVELESCB.Checked Then ColumnsModule.AlzadoLocal.Append("LINE," & p1SecY(0) & "," & p1SecY(1) & "," & p2SecY(0) & "," & p2SecY(1) & vbNewLine)

            ' Moves up by the beam height to the top of the beam, which is the next level line.
            PlistY1(1) = PlistY1(1) + FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value 'Altura de las vigas
            PlistY2(1) = PlistY1(1)
            p1SecY(1) = PlistY1(1)
            p2SecY(1) = p1SecY(1)
            p4SecY(1) = p1SecY(1)
            p3SecY(1) = p4SecY(1) - FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value

            ColumnsModule.AlzadoLocal.Append("DIM," & p3SecY(0) & "," & p3SecY(1) & "," & p4SecY(0) & "," & p4SecY(1) & vbNewLine)
            If Settings.CustomCB1.Checked Then ColumnsModule.AlzadoLocal.Append("TXT90," & p3SecY(0) - 0.3 & "," & ((p3SecY(1) + p4SecY(1)) / 2) - 0.2 & "," & Math.Round(p4SecY(1) - p3SecY(1), 2).ToString(RedCol) & vbNewLine)

            ' Level line with its tag. Its height field includes this storey's column height but
            ' not its beam yet; the beam is added to alturabase only after this record.
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & "," & ntotales - 1 & "," & alturabase & vbNewLine)
            ColumnsModule.AlzadoLocal.Append("LINE," & p1SecY(0) & "," & p1SecY(1) & "," & p2SecY(0) & "," & p2SecY(1) & vbNewLine)

            ' Top-of-beam Y for this storey. The hatch loops later subtract the beam height from
            ' it to get the beam's lower edge.
            ArrYNivPiso(ntotales, 1) = PlistY1(1)

            ArrYNivTexto(1) = p1SecY(1) + 0.1 'La cota Y de los diferentes niveles de piso
            ArrYNivTexto(0) = p1SecY(0) + mBump

            ' 3.4 MODIFICACIÓN PARA ESCRITURA DE PISOS

            If ntotales > 1 Then
                ' Writes the name of the storey above. Every row except row 0, the topmost, gets
                ' the prefix; the last pass writes row 0 without it.
                ColumnsModule.AlzadoLocal.Append("TXT," & ArrYNivTexto(0) & "," & ArrYNivTexto(1) & "," & Settings.Prefijo.Text & FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(0).Value & vbNewLine)
            Else
                ColumnsModule.AlzadoLocal.Append("TXT," & ArrYNivTexto(0) & "," & ArrYNivTexto(1) & "," & FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(0).Value & vbNewLine)
            End If

            '*******************************************************************************************************************************************************************************************************************************************************
            'Indicador de nivel de piso

            ArrIndicPiso(0) = p1SecY(0) - 0.13 + (0.27)
            ArrIndicPiso(1) = p1SecY(1) + 0.1
            ArrIndicPiso(2) = ArrIndicPiso(0) + 0.0866
            ArrIndicPiso(3) = ArrIndicPiso(1) + 0.15
            ArrIndicPiso(4) = ArrIndicPiso(0) - 0.0866
            ArrIndicPiso(5) = ArrIndicPiso(1) + 0.15

            If (Settings.IndicadorNivelCB.Checked) Then ColumnsModule.AlzadoLocal.Append("PLINET," & ArrIndicPiso(0) & "," & ArrIndicPiso(1) & "," & ArrIndicPiso(2) & "," & ArrIndicPiso(3) & "," & ArrIndicPiso(4) & "," & ArrIndicPiso(5) & "," & vbNewLine)

            alturabase = alturabase + FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value

            ' When f'c in cell 3 matches the row above, the open f'c dimension grows by that
            ' storey's column and beam heights and wa counts it. Otherwise the dimension is closed
            ' with its annotation and a new span opens above it.
            If (FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(3).Value = FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(3).Value) Then
                p2SecT(1) = p2SecT(1) + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(1).Value + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(2).Value
                wa = wa + 1
            Else

                If wa = 1 Then
                    ' For a single storey, the short notation (text before "(") is used. For a
                    ' group, the combined notation is used.
                    prefijo = " " & EjeEstribos
                Else
                    prefijo = " " & EjeEstribosAll
                End If

                ' Annotation in MText form, where \P breaks the line. For example, with wa = 2,
                ' f'c 28 in Kg mode and EjeEstribosAll "A1.210", the text is
                ' "\A1;f'c=280Kg/cm2\P(2 A1.210)".
                spiso = "\A1;f'c=" & FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(3).Value * ArrCol(0) & ArrCol(1) & "\P(" & wa & prefijo & ")"
                ColumnsModule.AlzadoLocal.Append("DIMTM," & p1SecT(0) & "," & p1SecT(1) & "," & p2SecT(0) & "," & p2SecT(1) & "," & spiso & vbNewLine)

                p1SecT(1) = p2SecT(1)

                p2SecT(1) = p2SecT(1) + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(1).Value + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(2).Value
                wa = 1
            End If

            ' The same grouping applied to the section text in cell 4. Matching storeys extend the
            ' open section dimension instead of writing one.
            If FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(4).Value = FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(4).Value Then

                p4SecT(1) = p4SecT(1) + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(1).Value + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(2).Value
            Else
                Dim strSec As String
                Dim rehf() As String, indx1 As Integer

                ' Divisor applied to the parts of the section text: 1 keeps them as typed, 100
                ' converts them. For example, "40x50" becomes "0.4x0.5" in the label while strSec
                ' keeps "Secc: 40x50".
                If Settings.SeccionesCMCB.Checked Then
                    indx1 = 1
                Else
                    indx1 = 100
                End If
                Dim estrLP As String
                'Detección y lectura de la sección para colocarla en los textos
                If InStr(FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(4).Value, "x") > 0 Then

                    rehf = Split(FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(4).Value, "x")
                    estrLP = rehf(0) / indx1 & "x" & rehf(1) / indx1
                    strSec = "Secc: " & rehf(0) & "x" & rehf(1)

                ElseIf InStr(FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(4).Value, "ɸ") > 0 Then

                    ' A circular section is recognised by "ɸ". The text after the symbol is the
                    ' diameter.
                    rehf = Split(FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(4).Value, "ɸ")
                    rehf(0) = Math.Round(rehf(1) / indx1, 2).ToString(RedCol)
                    estrLP = "ɸ" & rehf(1) / indx1
                    strSec = "Secc: ɸ " & rehf(1) / indx1

                Else

                    ' Any other text is shown as a custom section, with no dimensions.
                    strSec = "Secc: Personalizada"
                    estrLP = "Personalizada"

                End If

                ' Optional parentheses around the section value.
                If Settings.ParentesisSectionCB.Checked Then
                    estrLP = "(" & estrLP & ")"
                End If

                ' With an empty indicator the label is just the section. Otherwise the indicator
                ' comes first, then an MText line break, then the section.
                If Settings.IndicativoSeccionTB.Text = "" Then
                    spiso = "\A1;" & Settings.IndicativoSeccionTB.Text & estrLP
                Else
                    spiso = "\A1;" & Settings.IndicativoSeccionTB.Text & "\P" & estrLP
                End If

                ' Custom layout leaves the dimension label blank and writes "Secc: ..." as rotated
                ' text 0.05 left of the dimension, 1.5 below its mid-height.
                If Settings.CustomCB1.Checked Then
                    spiso = ""
                    ColumnsModule.AlzadoLocal.Append("TXT90," & p4SecT(0) - 0.05 & "," & ((p4SecT(1) + p3SecT(1)) / 2) - 1.5 & "," & strSec & vbNewLine)
                End If

                ' In custom layout a second copy, labelled "2nd", is drawn 0.2 to the right. The X
                ' values are then shifted back so the next section dimension lines up with this
                ' one.
                ColumnsModule.AlzadoLocal.Append("DIMTS," & p3SecT(0) & "," & p3SecT(1) & "," & p4SecT(0) & "," & p4SecT(1) & "," & spiso & vbNewLine)
                If Settings.CustomCB1.Checked Then
                    p3SecT(0) = p3SecT(0) + 0.2
                    p4SecT(0) = p4SecT(0) + 0.2
                    ColumnsModule.AlzadoLocal.Append("DIMTS," & p3SecT(0) & "," & p3SecT(1) & "," & p4SecT(0) & "," & p4SecT(1) & ",2nd" & vbNewLine)
                    p3SecT(0) = p3SecT(0) - 0.2
                    p4SecT(0) = p4SecT(0) - 0.2
                End If

                ' The next section span starts where this one ended and first covers the storey
                ' above.
                p3SecT(1) = p4SecT(1)

                p4SecT(1) = p4SecT(1) + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(1).Value + FormularioPpal.GeomGrid.Rows.Item(ntotales - 1).Cells(2).Value
            End If

            ' Moves to the row above. The loop stops after reading row 0 as the "row above" of row
            ' 1.
            ntotales = ntotales - 1 'Para seguir llendo por la ListBox desde arriba hacia abajo
        End While
        'Culmina el ciclo do para las secciones de los pisos
        '*******************************************************************************************************************************************************************************************************************************************************

        If Settings.CAJAINFOCB.Checked = True Then
            ' With the information box, the frame height includes 2.65 for the header. Without it,
            ' the same 2.65 is added after the frames are written. Every heading below, placed
            ' relative to alturabase, therefore lands at the same offsets either way.
            alturabase = alturabase + 2.65
        End If
        'Parte inferior de la caja de refuerzo
        p1SRef(0) = DibujoRefuerzoDXF.puntoinicial(0)
        ' Closed outline of the reinforcement area and the stirrup box, corners given
        ' counter-clockwise from bottom-left. With the box disabled, spaccolumn2 is already 0.
        p1SRef(1) = DibujoRefuerzoDXF.puntoinicial(1)
        p1SRef(2) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef + spaccolumn2
        p1SRef(3) = DibujoRefuerzoDXF.puntoinicial(1)
        p1SRef(4) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef + spaccolumn2
        p1SRef(5) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase
        p1SRef(6) = DibujoRefuerzoDXF.puntoinicial(0)
        p1SRef(7) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase

        ' In custom layout the outline's left edge extends to the level column, so one frame
        ' encloses both.
        If (Settings.CustomCB1.Checked) Then
            p1SRef(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - BajoAlt
            p1SRef(6) = p1SRef(0)
        End If
        ColumnsModule.AlzadoLocal.Append("PLINEC," & p1SRef(0) & "," & p1SRef(1) & "," & p1SRef(2) & "," & p1SRef(3) & "," & p1SRef(4) & "," & p1SRef(5) & "," & p1SRef(6) & "," & p1SRef(7) & "," & vbNewLine)
        '***************************************************************************************************************************************************
        p1SRef(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - BajoAlt
        ' Outline of the level column, reusing the Y values of the previous frame.
        p1SRef(4) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj
        p1SRef(2) = p1SRef(4)
        p1SRef(6) = p1SRef(0)

        If Settings.CAJANIVELESCB.Checked Then ColumnsModule.AlzadoLocal.Append("PLINEC," & p1SRef(0) & "," & p1SRef(1) & "," & p1SRef(2) & "," & p1SRef(3) & "," & p1SRef(4) & "," & p1SRef(5) & "," & p1SRef(6) & "," & p1SRef(7) & "," & vbNewLine)
        '***************************************************************************************************************************************************
        'ALZADO DE REFUERZO
        'Ajuste de altura de caja de informacion
        If Settings.CAJAINFOCB.Checked = False Then
            alturabase = alturabase + 2.65
        End If

        'Parte superior de la caja de refuerzo
        '/***************************************************************************************************************************************************
        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef
        ' Vertical divider between the reinforcement area and the stirrup box. It ends 0.75 below
        ' the top, or a further 1.9 lower without the information box.
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase - 0.75
        PlistY2(0) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef
        PlistY2(1) = DibujoRefuerzoDXF.puntoinicial(1)

        If Not Settings.CAJAINFOCB.Checked Then PlistY1(1) = PlistY1(1) - 1.9

        ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & vbNewLine)
        '/***************************************************************************************************************************************************
        ' Lineas de texto

        ' Indicativo de estribos

        PlistY2(0) = DibujoRefuerzoDXF.puntoinicial(0) + NMcoef + 0.35
        ' The ESTRIBOS heading sits 0.55 right of the divider (0.35 + 0.2) and 2.05 below the top.
        ' It is written only when both the information box and the stirrup box are on.
        PlistY2(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase - 2.05
        If Settings.CAJAINFOCB.Checked Then
            If Settings.CAJAESTRIBOSCB.Checked Then
                ColumnsModule.AlzadoLocal.Append("TXT90," & PlistY2(0) + 0.2 & "," & PlistY2(1) & ",ESTRIBOS" & vbNewLine)
            End If
        End If

        ' Indicativo de pisos
        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - (BajoAlt / 2) - 0.8
        ' Headings in the level column sit 1.5 below the top.
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase - 1.5

        If Settings.CAJAINFOCB.Checked Then
            If Settings.CustomCB1.Checked Then
                ColumnsModule.AlzadoLocal.Append("TXT," & DibujoRefuerzoDXF.puntoinicial(0) - espcaj - (BajoAlt / 2) - 0.3 & "," & PlistY1(1) & ",PISOS" & vbNewLine)
            Else
                ColumnsModule.AlzadoLocal.Append("TXT," & PlistY1(0) & "," & PlistY1(1) & ",ELEMENTOS" & vbNewLine)
            End If
        End If

        ' Indicativo de refuerzo
        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) + (NMcoef / 2) - (Len(TypeOfColumn) * 0.17 * ColumnsModule.titletextheight / 0.2 / 2)

        ' The heading is centred by estimating its width as 0.17 per character, scaled by
        ' titletextheight/0.2. A 4-character name at height 0.2 starts 0.34 left of the area's
        ' centre. Its Y is still the 1.5-below-top value set for the level-column heading.
        If (Settings.CustomCB1.Checked) Then
            ColumnsModule.AlzadoLocal.Append("TXT," & PlistY1(0) & "," & PlistY1(1) & ",REFUERZO" & vbNewLine)
            ColumnsModule.AlzadoLocal.Append("TXT," & DibujoRefuerzoDXF.puntoinicial(0) - (espcaj / 2) - 0.48 & "," & PlistY1(1) & ",FLEJES" & vbNewLine)
        Else
            ColumnsModule.AlzadoLocal.Append("TXT," & PlistY1(0) & "," & PlistY1(1) & "," & TypeOfColumn & vbNewLine)
        End If

        ' Indicativo de tipo
        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - (BajoAlt / 2) - 0.3
        ' The TIPO row sits 0.5 below the top.
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase - 0.5

        If Settings.CAJAINFOCB.Checked Then ColumnsModule.AlzadoLocal.Append("TXT," & PlistY1(0) & "," & PlistY1(1) & ",TIPO" & vbNewLine)

        ' The group label starts 0.8 left of the reinforcement area's centre, on the same row as
        ' TIPO.
        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) + (NMcoef / 2) - 0.8

        If Settings.CAJAINFOCB.Checked Then ColumnsModule.AlzadoLocal.Append("TXT," & PlistY1(0) & "," & PlistY1(1) & "," & GroupCol & vbNewLine)

        ' First header separator, 2.25 below the top.
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase - 2.25
        'Separador de lineas debajo de seccion
        PlistY2(1) = PlistY1(1)
        p1SecY(1) = PlistY1(1)
        p2SecY(1) = PlistY1(1)

        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - BajoAlt
        PlistY2(0) = PlistY1(0) + BajoAlt
        p1SecY(0) = DibujoRefuerzoDXF.puntoinicial(0)
        p2SecY(0) = p1SecY(0) + NMcoef + spaccolumn2

        ' The separator inside the level column needs both the level box and the information box.
        ' The one across the reinforcement area needs only the information box.
        If (Settings.CAJANIVELESCB.Checked And Settings.CAJAINFOCB.Checked) Then
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & vbNewLine)
        End If

        If (Settings.CustomCB1.Checked) Then
            ' In custom layout the separator starts at the level column's right edge and is
            ' widened by espcaj so it also spans the space left of the reinforcement area.
            p1SecY(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj
            p2SecY(0) = p1SecY(0) + NMcoef + spaccolumn2 + espcaj
        End If

        If (Settings.CAJAINFOCB.Checked) Then ColumnsModule.AlzadoLocal.Append("LINE," & p1SecY(0) & "," & p1SecY(1) & "," & p2SecY(0) & "," & p2SecY(1) & vbNewLine)

        ' Second header separator, 0.75 below the top, drawn under the same conditions as the
        ' first.
        PlistY1(1) = DibujoRefuerzoDXF.puntoinicial(1) + alturabase - 0.75
        PlistY2(1) = PlistY1(1)
        p1SecY(1) = PlistY1(1)
        p2SecY(1) = PlistY1(1)

        PlistY1(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - BajoAlt
        PlistY2(0) = PlistY1(0) + BajoAlt
        p1SecY(0) = DibujoRefuerzoDXF.puntoinicial(0)
        p2SecY(0) = p1SecY(0) + NMcoef + spaccolumn2

        If (Settings.CustomCB1.Checked) Then
            p1SecY(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj
            p2SecY(0) = p1SecY(0) + NMcoef + spaccolumn2 + espcaj
        End If

        If (Settings.CAJANIVELESCB.Checked And Settings.CAJAINFOCB.Checked) Then
            ColumnsModule.AlzadoLocal.Append("LINE," & PlistY1(0) & "," & PlistY1(1) & "," & PlistY2(0) & "," & PlistY2(1) & vbNewLine)
        End If

        If (Settings.CAJAINFOCB.Checked) Then
            ColumnsModule.AlzadoLocal.Append("LINE," & p1SecY(0) & "," & p1SecY(1) & "," & p2SecY(0) & "," & p2SecY(1) & vbNewLine)
        End If

        '************************ZONA NUEVA PARA HATCH
        p1SRef(0) = DibujoRefuerzoDXF.puntoinicial(0)
        ' The hatch rectangles span only the reinforcement area, without the stirrup box.
        p1SRef(2) = p1SRef(0) + NMcoef
        p1SRef(4) = p1SRef(2)
        p1SRef(6) = p1SRef(0)

        If (Settings.CustomCB1.Checked) Then
            ' One slot per storey index (0 to UBound). In custom layout the array is doubled so a
            ' second set of rectangles can go into the level column. With UBound 3, there are 4
            ' slots normally and 8 in custom layout, the second set starting at index 4.
            ReDim ColumnsModule.AlzadoLocalHatch(UBound(ArrYNivPiso, 1) * 2 + 1)
        Else
            ReDim ColumnsModule.AlzadoLocalHatch(UBound(ArrYNivPiso, 1))
        End If

        ' Index 0 is the foundation block, from the start Y up to anchorage + 0.4. Every other
        ' index is a beam band that ends at the stored top-of-beam Y and is as tall as that
        ' storey's cell 2. These records go into AlzadoLocalHatch, not AlzadoLocal, and carry no
        ' line break.
        If Settings.HatchPisoCB.Checked Then
            For ntotales = UBound(ArrYNivPiso, 1) To 0 Step -1
                If ntotales = 0 Then
                    p1SRef(1) = DibujoRefuerzoDXF.puntoinicial(1)
                    p1SRef(3) = p1SRef(1)
                    p1SRef(5) = p1SRef(1) + Settings.AnclajeF.Text + 0.4
                    p1SRef(7) = p1SRef(5)
                Else
                    p1SRef(1) = ArrYNivPiso(ntotales, 1) - FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value
                    p1SRef(3) = p1SRef(1)
                    p1SRef(5) = p1SRef(3) + FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value
                    p1SRef(7) = p1SRef(5)
                End If

                ColumnsModule.AlzadoLocalHatch(ntotales) = "HATCH_S," & p1SRef(0) & "," & p1SRef(1) & "," & p1SRef(2) & "," & p1SRef(3) & "," & p1SRef(4) & "," & p1SRef(5) & "," & p1SRef(6) & "," & p1SRef(7)
            Next

        End If

        If (Settings.CustomCB1.Checked) Then
            ' Vertical divider at start − 2/5 of espcaj. It runs from the absolute Y of 0.4 to 1.9
            ' below the last separator, which works out to the start Y + alturabase − 2.65.
            ColumnsModule.AlzadoLocal.Append("LINE," & DibujoRefuerzoDXF.puntoinicial(0) - (espcaj * 2 / 5) & "," & 0.4 & "," & DibujoRefuerzoDXF.puntoinicial(0) - (espcaj * 2 / 5) & "," & p1SecY(1) - 1.9 & vbNewLine)

            ' The level-column copies of the hatch use the level-column width, read back from the
            ' textbox that holds the clamped value.
            p1SRef(0) = DibujoRefuerzoDXF.puntoinicial(0) - espcaj - CDbl(Settings.CNiv.Text)
            p1SRef(2) = p1SRef(0) + CDbl(Settings.CNiv.Text)
            p1SRef(4) = p1SRef(2)
            p1SRef(6) = p1SRef(0)

            For ntotales = UBound(ArrYNivPiso, 1) To 0 Step -1
                If ntotales = 0 Then
                    p1SRef(1) = DibujoRefuerzoDXF.puntoinicial(1)
                    p1SRef(3) = p1SRef(1)
                    p1SRef(5) = p1SRef(1) + Settings.AnclajeF.Text + 0.4
                    p1SRef(7) = p1SRef(5)
                Else
                    p1SRef(1) = ArrYNivPiso(ntotales, 1) - FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value
                    p1SRef(3) = p1SRef(1)
                    p1SRef(5) = p1SRef(3) + FormularioPpal.GeomGrid.Rows.Item(ntotales).Cells(2).Value
                    p1SRef(7) = p1SRef(5)
                End If
                ' Offsets the indices by UBound + 1 so the second set fills the upper half of the
                ' array after the first set.
                ColumnsModule.AlzadoLocalHatch(ntotales + UBound(ArrYNivPiso, 1) + 1) = "HATCH_S," & p1SRef(0) & "," & p1SRef(1) & "," & p1SRef(2) & "," & p1SRef(3) & "," & p1SRef(4) & "," & p1SRef(5) & "," & p1SRef(6) & "," & p1SRef(7)

            Next
            ColumnsModule.AlzadoLocal.Append("LINE," & DibujoRefuerzoDXF.puntoinicial(0) & "," & 0 & "," & DibujoRefuerzoDXF.puntoinicial(0) & "," & alturabase - 0.75 & vbNewLine)
            ' Restores the typed level-column width that the 2.5 minimum may have replaced.
            Settings.CNiv.Text = oldCNiv
        End If

        ' Total height, including the 2.65 header allowance that one of the two branches added.
        FormularioPpal.AlturaAlzado = alturabase

    End Sub

    Sub AlzadoRefuerzoLocal(ByVal Mode As String, ByVal celda As Integer, ByVal convencion As String, ByVal ubicacion As Integer, ByVal DataGridSender As Object, ByVal GeomGridSender As Object)

        Dim nbarras, CambioDB, ntotales As Integer
        Dim k2 As Integer
        Dim ArrY5Y1(5), plistY1(2), ArrY3Y1(2), XY4(2), ArrYNivCant(2) As Double
        Dim LimSup, LimInf As Double
        Dim ArrY3YList2(1) As Double
        Dim PuntoRefX As Integer

        ' Maps the grid column to a bar-column index: odd celda gives celda/2 − 1.5, even gives
        ' celda/2 − 1. Columns 4 and 5 both give 1, and 6 and 7 both give 2.
        If celda Mod 2 <> 0 Then
            PuntoRefX = (celda / 2) - 1.5
        Else
            PuntoRefX = (celda / 2) - 1
        End If

        '---------------------------------------------------------------------------------------------
        'Coordenadas de exactamente donde empieza la columna

        DibujoRefuerzo.InfoAlturas(Mode, celda, DataGridSender, GeomGridSender)

        ' Nothing is drawn only when barras(0) is 0 and there is no nonzero barras(1).
        If Not (UBound(ColumnsModule.barras) > 0 AndAlso Not (ColumnsModule.barras(1) = 0)) Then
            If ColumnsModule.barras(0) = 0 Then
                Exit Sub
            End If
        End If

        '-----------------------------------------------------------------------------

        ColumnsModule.AlturaFinal = ColumnsModule.AlturaFinal + Settings.EntreS.Text + Settings.AnclajeF.Text + ColumnsModule.RebarStartPoint(1)

        ' AlturaFinal has just been raised by the lap zone, the anchorage and the start Y, so the
        ' top hook positions below are absolute.
        Dim ArrYNivTraslap() As Double

        ' Single-level case. When the second-to-last grid row holds 0 bars, it only sets one lap
        ' length and falls through to normal drawing. Otherwise it draws one bar hooked at both
        ' ends, from the start Y to AlturaFinal minus the hook cover, writes its labels, clears
        ' OneLevelEven and leaves.
        If ColumnsModule.OneLevelEven Then 'Revisa si se dibuja el nivel par a nivel impar

            If DataGridSender.rows.item((DataGridSender.rowcount - 2)).cells.item(celda).value = 0 Then
                '  Si el piso anterior tiene 0 en la cantidad de TR, toma la cantidad del piso actual
                ReDim ColumnsModule.Tausar(1)
                ColumnsModule.Tausar(1) = ColumnsModule.traslapos(ColumnsModule.barras(0)) * ColumnsModule.ClaseTraslapoC
            Else
                ReDim ArrYNivTraslap(7)
                ' Four points: foot hook tip, bottom corner, top corner, top hook tip. Both
                ' corners sit at the lap separation from the start X.
                ArrYNivTraslap(0) = ColumnsModule.RebarStartPoint(0) + ColumnsModule.ganchos(ColumnsModule.barras(0)) + Settings.SeparacionTraslaposTB.Text
                ArrYNivTraslap(1) = ColumnsModule.RebarStartPoint(1)
                ArrYNivTraslap(2) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                ArrYNivTraslap(3) = ArrYNivTraslap(1)
                ArrYNivTraslap(4) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                ArrYNivTraslap(5) = ColumnsModule.AlturaFinal - Settings.RecubrimientoGanchoTB.Text
                ArrYNivTraslap(6) = ArrYNivTraslap(4) + ColumnsModule.ganchos(ColumnsModule.barras(UBound(ColumnsModule.barras)))
                ArrYNivTraslap(7) = ArrYNivTraslap(5)
                ColumnsModule.OneLevelEven = False
                If AlturaTipSelecc > ArrYNivTraslap(3) And AlturaTipSelecc < ArrYNivTraslap(5) And PuntoRefX = TipologiaSeleccionada Then
                    ColumnBarColor = "RED"
                End If
                ColumnsModule.AlzadoLocal.Append("PLINE2," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & "," & ArrYNivTraslap(2) & "," & ArrYNivTraslap(3) & "," & ArrYNivTraslap(4) & "," & ArrYNivTraslap(5) & "," & ArrYNivTraslap(6) & "," & ArrYNivTraslap(7) & "," & ColumnBarColor & "," & vbNewLine)
                ColumnBarColor = "BLACK"

                ' Full bar length is the foot hook plus the vertical part plus the top hook. With
                ' hooks of 0.3 and 0.25 and a vertical part of 5.0, it is 5.55.
                LimInf = ArrYNivTraslap(0) - ArrYNivTraslap(2) + ArrYNivTraslap(5) - ArrYNivTraslap(3) + ArrYNivTraslap(6) - ArrYNivTraslap(4)

                'Aqui se mete la cantidad, diametro y longitud del traslapo

                ArrYNivCant(1) = ColumnsModule.RebarStartPoint(1) + LimInf / 3
                ' The count and length label goes 0.1 left of the bar, one third of the bar length
                ' above the start.
                ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) - 0.1

                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nbarras) & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nbarras)) & Settings.NotacionLongitudTB.Text & Math.Round(LimInf, 2).ToString("0.00") & vbNewLine)
                ' The bar marker is drawn half a text height left of and one text height below the
                ' label's anchor point.
                DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)

                ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTXTvertTB.Text
                ArrYNivCant(1) = ColumnsModule.RebarStartPoint(1) - 0.2

                If Not Settings.CustomCB1.Checked Then
                    ' Hook lengths are labelled at the foot and the top, except in custom layout.
                    ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(0)).ToString("0.00") & vbNewLine)
                End If

                ArrYNivCant(1) = ArrYNivTraslap(5) + Settings.SeparacionTXTvertTB.Text

                If Not Settings.CustomCB1.Checked Then
                    ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(UBound(ColumnsModule.barras))).ToString("0.00") & vbNewLine)
                End If
                Exit Sub 'Se sale de terminar dibujando el nivel solamente
            End If
        End If

        ' Starter bar as three points: foot hook tip, bottom corner at the start, top of the bar.
        ArrY5Y1(0) = ColumnsModule.RebarStartPoint(0) + ColumnsModule.ganchos(ColumnsModule.barras(0)) + Settings.SeparacionTraslaposTB.Text

        ArrY5Y1(1) = ColumnsModule.RebarStartPoint(1)
        ArrY5Y1(2) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
        ArrY5Y1(3) = ArrY5Y1(1)
        ArrY5Y1(4) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text

        If Mode = "par" Then 'Revisa si se dibuja el nivel par a nivel impar
            ' In "par" mode the bar passes storey 1 and its beam, plus half of storey 2 and half a
            ' lap. Otherwise it ends at half of storey 1 plus half a lap. For example, with EntreS
            ' 0, AnclajeF 1.0, storey 1 of 2.5 and a lap of 0.8, it ends 1.0 + 1.25 + 0.4 = 2.65
            ' above the start.
            ArrY5Y1(5) = ColumnsModule.RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + ColumnsModule.alturas(1) + ColumnsModule.alturasV(1) + (ColumnsModule.alturas(2) / 2) + ColumnsModule.Tausar(1) / 2
        Else
            ArrY5Y1(5) = ColumnsModule.RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + ColumnsModule.alturas(1) / 2 + ColumnsModule.Tausar(1) / 2
        End If

        ' With laps at levels in "par" mode, this removes the half of storey 2 and adds the
        ' other half lap, so the bar ends one full lap above storey 1 and its beam.
        If (ubicacion = 1) And (Mode = "par") Then
            ArrY5Y1(5) = ArrY5Y1(5) - ColumnsModule.alturas(2) / 2 + ColumnsModule.Tausar(1) / 2
        End If

        If (ubicacion = 1) And (Mode <> "par") Then
            ' With laps at levels outside "par" mode, the bar ends one full lap above the top of
            ' the anchorage and lap zone. For example, 1.0 + 0.8 = 1.8 above the start.
            ArrY5Y1(5) = (ColumnsModule.RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + ColumnsModule.Tausar(1))
        End If

        If (ubicacion = 1) And (Mode = "todos") Then
            ArrY5Y1(5) = (ColumnsModule.RebarStartPoint(1) + Settings.EntreS.Text + Settings.AnclajeF.Text + ColumnsModule.alturas(1) + ColumnsModule.alturasV(1) + ColumnsModule.Tausar(1))
        End If

        ' The terms cancel to Round(top + 0.03, 1). A top of 2.65 becomes 2.7.
        ArrY5Y1(5) = Math.Round(ArrY5Y1(2) - ArrY5Y1(0) + ArrY5Y1(5) - ArrY5Y1(3) - ArrY5Y1(2) + ArrY5Y1(3) + ArrY5Y1(0) + 0.03, 1)
        ' Length is the hook plus the vertical part plus 0.04, rounded to 0.1. The top is then
        ' moved so the drawn length equals this value. A 0.25 hook with a 2.7 vertical gives 2.99,
        ' rounded to 3.0, so the top rises by 0.05.
        LimInf = Math.Round(ArrY5Y1(0) - ArrY5Y1(2) + ArrY5Y1(5) - ArrY5Y1(3) + 0.04, 1)
        ArrY5Y1(5) = ArrY5Y1(5) + (LimInf - (ArrY5Y1(0) - ArrY5Y1(2) + ArrY5Y1(5) - ArrY5Y1(3)))
        LimInf = Math.Round(ArrY5Y1(0) - ArrY5Y1(2) + ArrY5Y1(5) - ArrY5Y1(3) + 0.04, 1)

        ' Highlights the starter bar when the chosen height falls inside it.
        If AlturaTipSelecc > ArrY5Y1(1) And AlturaTipSelecc < ArrY5Y1(5) And PuntoRefX = TipologiaSeleccionada Then
            ColumnBarColor = "RED"
        End If

        ColumnsModule.AlzadoLocal.Append("PLINE," & ArrY5Y1(0) & "," & ArrY5Y1(1) & "," & ArrY5Y1(2) & "," & ArrY5Y1(3) & "," & ArrY5Y1(4) & "," & ArrY5Y1(5) & "," & ColumnBarColor & "," & vbNewLine)
        ColumnBarColor = "BLACK"
        ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0)
        ' In "par" mode the label sits a third of the bar length up. Otherwise it sits half the
        ' anchorage above the start.
        If Mode = "par" Then
            ArrYNivCant(1) = ColumnsModule.RebarStartPoint(1) + LimInf / 3
        Else
            ArrYNivCant(1) = ColumnsModule.RebarStartPoint(1) + Settings.AnclajeF.Text / 2
        End If

        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nbarras) & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nbarras)) & Settings.NotacionLongitudTB.Text & Math.Round(LimInf, 1).ToString("0.00") & vbNewLine)
        DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)

        ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTXTvertTB.Text
        ArrYNivCant(1) = ColumnsModule.RebarStartPoint(1) - 0.2

        If Not Settings.CustomCB1.Checked Then
            ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(0)).ToString("0.00") & vbNewLine)
        End If

        plistY1(0) = ColumnsModule.RebarStartPoint(0) 'Punto inicial X
        ' The next bar starts one lap below the top of the starter, rounded to 2 decimals, so the
        ' two overlap by Tausar(1). ArrY3Y1 keeps that top.
        plistY1(1) = Math.Round(ArrY5Y1(5) - ColumnsModule.Tausar(1), 2) 'Punto inicial Y

        ArrY3Y1(0) = plistY1(0)
        ArrY3Y1(1) = plistY1(1) + ColumnsModule.Tausar(1)

        XY4(0) = ColumnsModule.RebarStartPoint(0) + (0.35)
        ' Label X for the next bar, 0.25 right of the start.
        ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + (0.25)

        ' A 0 count in the second-to-last row leaves only the starter bar.
        If DataGridSender.rows.item((DataGridSender.rowcount - 2)).cells.item(celda).value = 0 Then
            Exit Sub
        End If

        If Mode = "par" Then
            k2 = 2
        Else
            k2 = 1
        End If

        If ubicacion = 1 And Mode = "todos" Then
            k2 = 2
        End If

        ' Index into Cantidad, barras and Tausar for the lapped bar being drawn. It advances by
        ' one per pass.
        nbarras = 1

        '*******************************************************************************************************************************************************************************************************************************************************
        'No Traslape

        '<----------------------------------------------------------------------------------------------------------------------------------------------
        ' Altura Total- Piso Final
        For cont As Integer = 1 To UBound(ColumnsModule.barras)
            ' CambioDB is the number of bars that stop at this level, and ntotales counts the rows
            ' scanned before the change is found. Both restart for every bar.
            CambioDB = 0
            ntotales = 0
            '**************************************************************************************************************************************************
            'Resta para la cantidad de TR en caso de cambio de piso
            If Not (k2 = ColumnsModule.PisoFinal2) And (ColumnsModule.Cantidad(cont) - ColumnsModule.Cantidad(cont + 1)) > 0 Then

                ' Runs when the count drops to the next bar and this is not the last storey. It
                ' scans four rows downward from rowcount − 2·k2, comparing each with the row
                ' above. For example, 8 bars below and 4 above gives CambioDB = 4. Any runtime
                ' error, a drop to 0, or a rise skips to L2 with no short bar.
                For cont2 As Integer = (-2 * k2 + DataGridSender.rowcount) To (-2 * k2 + DataGridSender.rowcount - 3) Step -1
                    On Error GoTo L2
                    If DataGridSender.rows.item(cont2).cells.item(celda).value <> DataGridSender.rows.item(cont2 - 1).cells.item(celda).value Then

                        ' identificar en qué nivel cambió el refuerzo
                        CambioDB = DataGridSender.rows.item(cont2).cells.item(celda).value - DataGridSender.rows.item(cont2 - 1).cells.item(celda).value

                        If DataGridSender.rows.item(cont2 - 1).cells.item(celda).value = 0 Then
                            CambioDB = 0
                            GoTo L2
                        End If
                        If CambioDB < 0 Then
                            CambioDB = 0
                            GoTo L2
                        Else
                            Exit For
                        End If
                    End If
                    ntotales = ntotales + 1

                Next

                'Calculo para la diferencia entre niveles

                If (cont <> 1) And (cont Mod 2 = 0) Then
                    ' Short bars sit 0.2 left of the lapped bar for even cont other than 1,
                    ' otherwise 0.1 left, so neighbouring short bars do not overlap.
                    ArrY5Y1(0) = plistY1(0) - 0.2
                Else
                    ArrY5Y1(0) = plistY1(0) - 0.1
                End If

                ArrY5Y1(1) = plistY1(1)
                ArrY5Y1(2) = ArrY5Y1(0)

                If ntotales = 0 Then
                    ' The short bar ends under its hook cover: at storey k2's accumulated height
                    ' when the change is in the first row scanned, at the next level when it is 1
                    ' to 3 rows later. Further away, the short bar is dropped.
                    ArrY5Y1(3) = ColumnsModule.alturaAcumulada(k2) - Settings.RecubrimientoGanchoTB.Text
                ElseIf ntotales <= 3 Then
                    ArrY5Y1(3) = ColumnsModule.alturaAcumulada(k2 + 1) - Settings.RecubrimientoGanchoTB.Text
                Else
                    CambioDB = 0
                    GoTo L2
                End If

                ' The short bar's hook points left, by the hook length of that bar.
                ArrY5Y1(4) = ArrY5Y1(2) - ColumnsModule.ganchos(ColumnsModule.barras(cont))
                ArrY5Y1(5) = ArrY5Y1(3)

                ' Moves the start so that the hook plus the vertical part is a multiple of 0.1. A
                ' vertical of 3.27 with a 0.2 hook totals 3.47; the start drops by 0.03 to give
                ' 3.5.
                ArrY5Y1(1) = ArrY5Y1(1) + (ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2) - Math.Round((ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2)), 1))

                If AlturaTipSelecc > ArrY5Y1(1) And AlturaTipSelecc < ArrY5Y1(5) And PuntoRefX = TipologiaSeleccionada Then
                    ColumnBarColor = "RED"
                End If

                ColumnsModule.AlzadoLocal.Append("PLINE," & ArrY5Y1(0) & "," & ArrY5Y1(1) & "," & ArrY5Y1(2) & "," & ArrY5Y1(3) & "," & ArrY5Y1(4) & "," & ArrY5Y1(5) & "," & ColumnBarColor & "," & vbNewLine)
                ColumnBarColor = "BLACK"
                ' Length is the vertical part plus the hook, since the hook tip lies left of the
                ' corner.
                LimInf = ArrY5Y1(3) - ArrY5Y1(1) - ArrY5Y1(4) + ArrY5Y1(2)

                'Insertando TAMBIEN las notas pertinentes
                ArrYNivCant(0) = ArrY5Y1(4) - 0.1
                ' The hook label goes above the top of the short bar, at the hook tip minus 0.1.
                ArrYNivCant(1) = ArrY5Y1(5) + Settings.SeparacionTXTvertTB.Text

                If Not Settings.CustomCB1.Checked Then
                    ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(cont)).ToString("0.00") & vbNewLine)
                End If

                If (ntotales = 0) Then
                    ' With the change in the first row, the label sits 0.2 above the start of the
                    ' lapped bar. Otherwise it sits halfway along the short bar.
                    ArrYNivCant(1) = plistY1(1) + 0.2
                Else
                    'Indicacion de traslapos
                    ArrYNivCant(1) = plistY1(1) + LimInf / 2
                End If

                ArrYNivCant(0) = ArrY5Y1(4) + Settings.SeparacionTXTvertTB.Text
                LimSup = ArrYNivCant(0)

                ' The label gives the count that stops here, not the full bar count.
                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nbarras)) & Settings.NotacionLongitudTB.Text & Math.Round(LimInf, 1).ToString("0.00") & vbNewLine)
                DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)
                ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + 0.3

            End If
L2:
            ' Clears the pending error, then turns the handler off. A later error in the pass is
            ' therefore not routed back to L2.
            On Error GoTo -1
            On Error GoTo 0
            ' The last bar leaves the loop before a lapped segment is drawn. The top piece is
            ' drawn after the loop.
            If (cont = UBound(ColumnsModule.barras)) Then

                Exit For 'Esta condicion se hace para saber si es el primer punto puesto
            End If

            ' Keeps the previous segment's top so the lap dimension can be drawn between it and
            ' the new start.
            ArrY3YList2(0) = ArrY3Y1(0)
            ArrY3YList2(1) = ArrY3Y1(1)

            If Mode = "todos" Then
                ArrY3Y1(1) = plistY1(1) + ColumnsModule.Tausar(nbarras) / 2 + ColumnsModule.alturas(k2) / 2 + ColumnsModule.alturasV(k2) + ColumnsModule.alturas(k2 + 1) / 2 + ColumnsModule.Tausar(nbarras + 1) / 2
            Else
                ArrY3Y1(1) = plistY1(1) + ColumnsModule.Tausar(nbarras) / 2 + ColumnsModule.alturas(k2) / 2 + ColumnsModule.alturasV(k2) + ColumnsModule.alturas(k2 + 1) + ColumnsModule.alturasV(k2 + 1) + ColumnsModule.alturas(k2 + 2) / 2 + ColumnsModule.Tausar(nbarras + 1) / 2
            End If

            If (ubicacion = 1) And (Mode = "todos") Then
                ArrY3Y1(1) = plistY1(1) + ColumnsModule.alturas(k2) + ColumnsModule.alturasV(k2) + ColumnsModule.Tausar(nbarras + 1)
            End If

            If (ubicacion = 1) And (Mode <> "todos") Then
                ArrY3Y1(1) = (plistY1(1) + ColumnsModule.alturas(k2) + ColumnsModule.alturasV(k2) + ColumnsModule.alturas(k2 + 1) + ColumnsModule.alturasV(k2 + 1) + ColumnsModule.Tausar(nbarras + 1))
            End If

            ' The length is rounded to 2 decimals and the start is then shifted to make it a
            ' multiple of 0.1. A start of 2.0 and a top of 6.34 give a length of 4.34; the start
            ' moves up 0.04 for a length of 4.30.
            ArrY3Y1(1) = Math.Round(ArrY3Y1(1) - plistY1(1), 2) + plistY1(1)
            plistY1(1) = plistY1(1) + (ArrY3Y1(1) - plistY1(1) - Math.Round(ArrY3Y1(1) - plistY1(1), 1))

            If Settings.AcotarTraslaposCB.Checked Then
                ' The lap dimension spans from this bar's start to the previous bar's top, which
                ' is the overlap.
                ColumnsModule.AlzadoLocal.Append("DIMR," & plistY1(0) & "," & plistY1(1) & "," & ArrY3YList2(0) & "," & ArrY3YList2(1) & vbNewLine)
            End If

            If Settings.CotaRefNivelColCB.Checked Then
                ' Dimension from the level below storey k2 up to this bar's start.
                ColumnsModule.AlzadoLocal.Append("DIMR," & plistY1(0) & "," & ColumnsModule.alturaAcumulada(k2 - 1) & "," & ArrY3YList2(0) & "," & plistY1(1) & vbNewLine)
            End If

            If AlturaTipSelecc > plistY1(1) And AlturaTipSelecc < ArrY3Y1(1) And PuntoRefX = TipologiaSeleccionada Then
                ColumnBarColor = "RED"
            End If

            ColumnsModule.AlzadoLocal.Append("LINE," & plistY1(0) & "," & plistY1(1) & "," & ArrY3Y1(0) & "," & ArrY3Y1(1) & "," & ColumnBarColor & vbNewLine)
            ColumnBarColor = "BLACK"
            'Insertando TAMBIEN las notas pertinentes

            ArrYNivCant(1) = (plistY1(1) + (ArrY3Y1(1) - plistY1(1)) / 2) - 0.4
            ' The label sits 0.4 below mid-bar and subtracts the bars that stopped at this level.
            ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nbarras) - CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nbarras)) & Settings.NotacionLongitudTB.Text & Math.Round(ArrY3Y1(1) - plistY1(1), 1).ToString("0.00") & vbNewLine)
            DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)

            ' Successive bars alternate between the start X and the start X plus the lap
            ' separation, so lapped bars sit side by side. The label X alternates in the opposite
            ' way.
            If (nbarras Mod 2) = 0 Then
                plistY1(0) = ColumnsModule.RebarStartPoint(0)
                ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + 0.25
            Else
                plistY1(0) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0)
            End If
            ArrY3Y1(0) = plistY1(0)

            ' The next bar starts one lap below this bar's top.
            plistY1(1) = Math.Round(ArrY3Y1(1) - ColumnsModule.Tausar(nbarras + 1), 2)
            nbarras = nbarras + 1
            '<***********************************************
            If Mode = "todos" Then
                k2 = k2 + 1
            Else
                k2 = k2 + 2
            End If

            ' Stops when the next storey would run past the alturas bounds.
            If (k2 + 1) > UBound(ColumnsModule.alturas) Then
                Exit For
            End If

        Next
        '<----------------------------------------------------------------------------------------------------------------------------------------------

        ' ultimo refuerzo---------------------------------------------------------------------
        If (ColumnsModule.UbicacionFinal = Nothing) Or (ColumnsModule.UbicacionFinal = "Superior" And (((ColumnsModule.PisoFinal + 1) / 2) <> ColumnsModule.PisoFinal)) Then
            ' Hooked top when UbicacionFinal is empty (VB treats Nothing and "" as equal) or when
            ' it is "Superior" and PisoFinal is not 1, the only value for which (PisoFinal + 1)/2
            ' equals PisoFinal. "impar" mode drops any remaining bar-count reduction.
            If Mode = "impar" Then
                CambioDB = 0
            End If
            ArrY5Y1(0) = plistY1(0)
            ' Final bar: from one last lap below the previous top up to AlturaFinal minus the hook
            ' cover. Its hook points right, unlike the short bars.
            ArrY5Y1(1) = ArrY3Y1(1) - ColumnsModule.Tausar(UBound(ColumnsModule.Tausar))
            ArrY5Y1(2) = plistY1(0)
            ArrY5Y1(3) = ColumnsModule.AlturaFinal - Settings.RecubrimientoGanchoTB.Text
            ArrY5Y1(4) = plistY1(0) + ColumnsModule.ganchos(ColumnsModule.barras(UBound(ColumnsModule.barras)))
            ArrY5Y1(5) = ArrY5Y1(3)

            ' Same snapping: hook plus vertical becomes a multiple of 0.1 by moving the start.
            ArrY5Y1(1) = ArrY5Y1(1) + (ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2) - Math.Round(ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2), 1))

            plistY1(1) = ArrY5Y1(1)

            If Settings.AcotarTraslaposCB.Checked Then
                ColumnsModule.AlzadoLocal.Append("DIMR," & plistY1(0) & "," & plistY1(1) & "," & ArrY3Y1(0) & "," & ArrY3Y1(1) & vbNewLine)
            End If

            If Settings.CotaRefNivelColCB.Checked Then
                ColumnsModule.AlzadoLocal.Append("DIMR," & plistY1(0) & "," & ColumnsModule.alturaAcumulada(k2 - 1) & "," & ArrY3Y1(0) & "," & plistY1(1) & vbNewLine)
            End If

            If AlturaTipSelecc > ArrY5Y1(1) And AlturaTipSelecc < ArrY5Y1(5) And PuntoRefX = TipologiaSeleccionada Then
                ColumnBarColor = "RED"
            End If

            ColumnsModule.AlzadoLocal.Append("PLINE," & ArrY5Y1(0) & "," & ArrY5Y1(1) & "," & ArrY5Y1(2) & "," & ArrY5Y1(3) & "," & ArrY5Y1(4) & "," & ArrY5Y1(5) & "," & ColumnBarColor & "," & vbNewLine)
            ColumnBarColor = "BLACK"
            LimInf = ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2)

            ArrYNivCant(0) = ArrY5Y1(2)
            ArrYNivCant(1) = ArrY5Y1(5) + Settings.RecubrimientoGanchoTB.Text + 0.05

            If Not Settings.CustomCB1.Checked Then
                ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(UBound(ColumnsModule.barras))).ToString("0.00") & vbNewLine)
            End If

            ' At the last storey the label sits 0.2 above the start. Otherwise it sits halfway
            ' along the bar.
            If k2 = ColumnsModule.PisoFinal2 Then
                ArrYNivCant(1) = plistY1(1) + 0.2
            Else
                ArrYNivCant(1) = plistY1(1) + LimInf / 2
            End If

            ArrYNivCant(0) = plistY1(0) - 0.08

            ' A label that would fall below the previous bar's top moves 0.1 further left to clear
            ' the lapped bar.
            If ArrYNivCant(1) < ArrY3Y1(1) Then
                ArrYNivCant(0) = ArrYNivCant(0) - 0.1
            End If
            ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nbarras) - CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nbarras)) & Settings.NotacionLongitudTB.Text & Math.Round(LimInf, 1).ToString("0.00") & vbNewLine)
            DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)
        ElseIf (ColumnsModule.UbicacionFinal = "Inferior") Then

            ' An "Inferior" end is a straight bar stopping at the middle of the last storey's
            ' column part: AlturaFinal minus half the storey and minus its beam. Its length is
            ' rounded to 0.1 from the start.
            If Settings.AcotarTraslaposCB.Checked Then
                ColumnsModule.AlzadoLocal.Append("DIMR," & plistY1(0) & "," & plistY1(1) & "," & ArrY3Y1(0) & "," & ArrY3Y1(1) & vbNewLine)
            End If

            If Settings.CotaRefNivelColCB.Checked Then
                ColumnsModule.AlzadoLocal.Append("DIMR," & plistY1(0) & "," & ColumnsModule.alturaAcumulada(k2 - 1) & "," & ArrY3Y1(0) & "," & plistY1(1) & vbNewLine)
            End If

            ArrY3Y1(1) = ColumnsModule.AlturaFinal - ColumnsModule.alturas(ColumnsModule.PisoFinal2) / 2 - ColumnsModule.alturasV(ColumnsModule.PisoFinal2)
            ArrY3Y1(1) = Math.Round(ArrY3Y1(1) - plistY1(1), 1) + plistY1(1)
            If AlturaTipSelecc > plistY1(1) And AlturaTipSelecc < ArrY3Y1(1) And PuntoRefX = TipologiaSeleccionada Then
                ColumnBarColor = "RED"
            End If
            ColumnsModule.AlzadoLocal.Append("LINE," & plistY1(0) & "," & plistY1(1) & "," & ArrY3Y1(0) & "," & ArrY3Y1(1) & "," & ColumnBarColor & vbNewLine)
            ColumnBarColor = "BLACK"
            'Insertando TAMBIEN las notas pertinentes
            ArrYNivCant(1) = plistY1(1) + (ArrY3Y1(1) - plistY1(1)) / 2
            ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nbarras) - CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nbarras)) & Settings.NotacionLongitudTB.Text & Math.Round(ArrY3Y1(1) - plistY1(1), 1).ToString("0.00") & vbNewLine)
            DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)
        End If

    End Sub

    ''' <summary>
    ''' Writes a bar marker at (X, Y). A numeric ConventionType draws a circle of radius 0.09, or
    ''' 0.126 for walls, plus a pattern. 0 adds one diagonal, 1 a cross, 2 nothing more, 3, 6 and 7
    ''' a hatched fill with angle fields 0, 170 and 10. 4 adds four ticks from the radius to 1.9
    ''' times it, and 5 an inner circle of radius r/1.95. Any other number leaves the plain circle.
    ''' </summary>
    Sub DibujoConvencionLocal(ByVal X As Double, ByVal Y As Double, ByVal ConventionType As String)
        Dim LPCantidadInfo
        Dim arrConv1(2), arrConv2(2), arrConv3(2) As Double
        Dim Signo As Integer = 1
        Dim nconven As Double = 0.09

        If ConvecionMuro Then
            nconven = nconven * 1.4
        End If

        Y = Y
        ' Every marker is nudged 0.01 left of the requested X.
        X = X - 0.01

        arrConv1(0) = X
        arrConv1(1) = Y

        If IsNumeric(ConventionType) Then
            ColumnsModule.AlzadoLocal.Append("CIRCLE," & X & "," & Y & "," & nconven & vbNewLine)

            ' The comparison converts the text to a number implicitly, so "0" and "0.0" both
            ' match.
            If ConventionType = 0 Then
                arrConv2(0) = X - nconven
                arrConv2(1) = Y - nconven
                arrConv3(0) = X + nconven
                arrConv3(1) = Y + nconven
                ColumnsModule.AlzadoLocal.Append("LINE," & arrConv2(0) & "," & arrConv2(1) & "," & arrConv3(0) & "," & arrConv3(1) & vbNewLine)
            ElseIf ConventionType = 1 Then
                arrConv2(0) = X - nconven
                arrConv2(1) = Y - nconven
                arrConv3(0) = X + nconven
                arrConv3(1) = Y + nconven
                ColumnsModule.AlzadoLocal.Append("LINE," & arrConv2(0) & "," & arrConv2(1) & "," & arrConv3(0) & "," & arrConv3(1) & vbNewLine)

                arrConv2(0) = X - nconven
                arrConv2(1) = Y + nconven
                arrConv3(0) = X + nconven
                arrConv3(1) = Y - nconven
                ColumnsModule.AlzadoLocal.Append("LINE," & arrConv2(0) & "," & arrConv2(1) & "," & arrConv3(0) & "," & arrConv3(1) & vbNewLine)
            ElseIf ConventionType = 2 Then

            ElseIf ConventionType = 3 Then
                ColumnsModule.AlzadoLocal.Append("HATCH_C," & X & "," & Y & "," & nconven & "," & 0 & vbNewLine)
            ElseIf ConventionType = 6 Then
                ColumnsModule.AlzadoLocal.Append("HATCH_C," & X & "," & Y & "," & nconven & "," & 170 & vbNewLine)
            ElseIf ConventionType = 7 Then
                ColumnsModule.AlzadoLocal.Append("HATCH_C," & X & "," & Y & "," & nconven & "," & 10 & vbNewLine)
            ElseIf ConventionType = 4 Then
                ' Two passes: Signo +1 draws the upper and right ticks, −1 the lower and left
                ' ticks.
                For numconv As Integer = 1 To 2 Step 1
                    If numconv = 2 Then
                        Signo = -1
                    End If

                    arrConv2(0) = X
                    arrConv2(1) = (nconven * Signo) + Y

                    arrConv3(0) = X
                    arrConv3(1) = (1.9 * nconven * Signo) + Y

                    ColumnsModule.AlzadoLocal.Append("LINE," & arrConv2(0) & "," & arrConv2(1) & "," & arrConv3(0) & "," & arrConv3(1) & vbNewLine)

                    arrConv2(0) = X + (nconven * Signo)
                    arrConv2(1) = Y

                    arrConv3(0) = X + (1.9 * nconven * Signo)
                    arrConv3(1) = Y
                    ColumnsModule.AlzadoLocal.Append("LINE," & arrConv2(0) & "," & arrConv2(1) & "," & arrConv3(0) & "," & arrConv3(1) & vbNewLine)

                Next
            ElseIf ConventionType = 5 Then
                ColumnsModule.AlzadoLocal.Append("CIRCLE," & X & "," & Y & "," & nconven / 1.95 & vbNewLine)
            End If

        Else
            ' Text form "label,flag". It must contain a comma, because the flag is read from the
            ' second part; without one, that index throws. The label goes as rotated text, and
            ' flag "C" adds a circle of radius 2.6 times the base size.
            arrConv1(1) = arrConv1(1) - 0.2
            arrConv1(0) = arrConv1(0) + 0.02
            LPCantidadInfo = Split(ConventionType, ",")

            ' A one-character label shifts down 0.03 per step and a longer one 0.09, so the text
            ' shifts 0.06 or 0.18 in total. For one character the circle centre ends 0.045 above Y
            ' and the text 0.04 below; for longer labels they end 0.015 and 0.16 below.
            If Len(LPCantidadInfo(0)) = 1 Then
                arrConv1(1) = arrConv1(1) - 0.03
            Else
                arrConv1(1) = arrConv1(1) - 0.09
            End If

            If LPCantidadInfo(1) = "C" Then
                ColumnsModule.AlzadoLocal.Append("CIRCLE," & arrConv1(0) - 0.02 & "," & arrConv1(1) + 0.275 & "," & nconven * 2.6 & vbNewLine)
            End If

            arrConv1(0) = arrConv1(0) + 0.05

            If Len(LPCantidadInfo(0)) = 1 Then
                arrConv1(1) = arrConv1(1) - 0.03
            Else
                arrConv1(1) = arrConv1(1) - 0.09
            End If

            ColumnsModule.AlzadoLocal.Append("TXT90," & arrConv1(0) & "," & arrConv1(1) + 0.22 & "," & LPCantidadInfo(0) & vbNewLine)

        End If

    End Sub

    ''' <summary>
    ''' Draws the bar runs that start above the bottom. It finds runs of consecutive nonzero rows in
    ''' column celda, builds barras, Cantidad and Tausar for each run and draws them. Each run gets
    ''' a first bar, lapped bars, short bars where the count drops, and a hooked or mid-storey end.
    ''' It rebuilds ColumnsModule.alturaAcumulada, which AlzadoRefuerzoLocal also reads. It
    ''' overwrites the shared barras, Cantidad, Tausar, PisoFinal2 and AlturaFinal for every run.
    ''' </summary>
    Sub AjustesLocal(ByVal Mode As String, ByVal celda As Integer, ByVal convencion As String, ByVal ubicacion As Integer, ByVal DataGridSender As Object, ByVal GeomGridSender As Object)

        '*******************************************************************************************************************************************************************************************************************************************************
        'ESTUDIO DE AJUSTES---------------------------------------------------------------------------------------------------------------------------------------------------
        '*******************************************************************************************************************************************************************************************************************************************************

        Dim LPSplice, TauAj, ContAuxn, CambioDB, FirstFree As Integer
        Dim contadordb, nbarras, PisoActual, LevIni, ElevCount, CantidadBarTR2, nruptura As Integer
        Dim PuntoRefX As Integer
        ' For runs 1 to 9 (row 0 is unused): 1 is the first row, 2 the last row, 3 and 4 the
        ' cell-1 text of those rows, 5 and 6 their storey numbers. A tenth run would exceed the
        ' bounds and throw.
        Dim ArrAj(9, 6)     'ArrAj aguanta el numero de piso y la ubicacion de los ajustes
        Dim ArrElev As Integer
        Dim KConstante As Integer
        Dim ArrY5Y1(5) As Double
        Dim ArrYNivTraslap(2), ArrYNivAjuste(2), ArrAA(2), AjustesArrPlist(2), ArrY3Y1(2), ArrYNivCant(2) As Double
        Dim LimSup, LimInf As Double
        ' Set when a short bar cannot be snapped below its hook. It makes the next lap dimension
        ' start one lap below the current top.
        Dim AjusteContinuo As Boolean = False
        Dim AjusteSuperior As Boolean
        Dim CotaIntercambio As Double

        '*******************************************************************************************************************************************************************************************************************************************************
        ' Creación de un Array para tomar las alturas acumuladas
        '*******************************************************************************************************************************************************************************************************************************************************
        ReDim ColumnsModule.alturaAcumulada(GeomGridSender.rowcount - 1)

        ' Accumulated level heights from the start Y: index 0 is the top of the lap zone, 0.4 +
        ' anchorage + lap. Each next index adds one storey's column and beam, read from the last
        ' row up. With AnclajeF 1.0, EntreS 0.5 and a bottom storey of 2.5 + 0.5, that gives 1.9
        ' and then 4.9.
        ColumnsModule.alturaAcumulada(0) = 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text
        LevIni = GeomGridSender.rowcount - 1

        For contnum As Integer = 0 To GeomGridSender.rowcount - 2
            ColumnsModule.alturaAcumulada(contnum + 1) = ColumnsModule.alturaAcumulada(contnum) + GeomGridSender.Rows(LevIni).Cells(2).Value + GeomGridSender.Rows(LevIni).Cells(1).Value
            LevIni = LevIni - 1

        Next

        '*******************************************************************************************************************************************************************************************************************************************************
        For contadordb = DataGridSender.rowcount - 1 To 0 Step -1

            ' Scans up from the bottom row to the first row with 0 or no bars. Runs are collected
            ' only from there up. If no row is zero, contadordb ends at −1 and no run is drawn.
            If (DataGridSender.rows.item(contadordb).cells.item(celda).value = 0) Or (DataGridSender.rows.item(contadordb).cells.item(celda).value = Nothing) Then Exit For

        Next
        Do While Not 0 > contadordb

            If DataGridSender.rows.item(contadordb).cells.item(celda).value <> 0 Then
                ' A nonzero row opens a run and records its row, the row's cell-1 text and its
                ' storey number.
                LPSplice = LPSplice + 1
                ArrAj(LPSplice, 1) = contadordb
                ArrAj(LPSplice, 3) = DataGridSender.rows.item(contadordb).cells.item(1).value

                If contadordb Mod 2 = 0 Then
                    ' Two grid rows per storey. With 8 rows, rows 7 and 6 are storey 1 and rows 5
                    ' and 4 are storey 2: an even row gives (8 − row)/2, an odd row gives (8 − row
                    ' + 1)/2.
                    ArrAj(LPSplice, 5) = (DataGridSender.rowcount - contadordb) / 2
                Else
                    ArrAj(LPSplice, 5) = ((DataGridSender.rowcount - contadordb) + 1) / 2
                End If

            End If

            ' Walks up while counts stay nonzero. On the first zero after at least one nonzero
            ' row, the run closes at the row below that zero. A zero met before any nonzero row is
            ' just stepped over.
            For contaux As Integer = contadordb To 0 Step -1
                If DataGridSender.rows.item(contaux).cells.item(celda).value = 0 Then
                    If ContAuxn = 0 Then
                        contadordb = contadordb - 1
                    Else
                        ContAuxn = 0
                        ArrAj(LPSplice, 2) = contadordb + 1
                        ArrAj(LPSplice, 4) = DataGridSender.rows.item(contadordb + 1).cells.item(1).value

                        If (ArrAj(LPSplice, 2) Mod 2) = 0 Then
                            ArrAj(LPSplice, 6) = (DataGridSender.rowcount - ArrAj(LPSplice, 2)) / 2
                        Else
                            ArrAj(LPSplice, 6) = (DataGridSender.rowcount - ArrAj(LPSplice, 2) + 1) / 2
                        End If
                    End If
                    Exit For
                Else
                    contadordb = contadordb - 1
                    ContAuxn = 1
                End If
            Next

            ' A run that reaches row 0 closes there. Its end storey is rowcount/2.
            If contadordb <= 0 And ContAuxn = 1 Then
                ArrAj(LPSplice, 2) = 0
                ArrAj(LPSplice, 4) = DataGridSender.rows.item(0).cells.item(1).value
                ArrAj(LPSplice, 6) = (DataGridSender.rowcount - ArrAj(LPSplice, 2)) / 2
            End If

        Loop
        ElevCount = LPSplice

        If Mode = "todos" Then
            KConstante = 2
        Else
            KConstante = 4
        End If

        For ArrElev = 1 To ElevCount

            ' Each run starts from one-element arrays. Element 0 is the run's first row.
            ReDim ColumnsModule.Tausar(0)
            ReDim ColumnsModule.barras(0)
            ReDim ColumnsModule.Cantidad(0)
            ''' ***************************************** al piso 2 nivel impar y par
            If Mode = "impar" Then
                If (ArrAj(ArrElev, 5) Mod 2) = 0 Then       ' Si el número de piso es par 
                    If ArrAj(ArrElev, 3) = "Inferior" Then        ' Y de cajuela inferior
                        ' Row offset from the run's first row to the first lap row, chosen by
                        ' mode, storey parity and whether the first row is "Inferior" or
                        ' "Superior".
                        TauAj = 3                                       'Se devuelve 3 lugares para encontrar el traslapo
                    Else                                            ' Y si es de cajuela superior
                        TauAj = 2                                       ' Se devuelve 2 lugares para encontrar el traslapo
                    End If
                Else

                    If ArrAj(ArrElev, 3) = "Inferior" Then
                        TauAj = 1
                    Else
                        TauAj = 4
                    End If

                End If

            Else
                If Mode = "par" Then
                    If (ArrAj(ArrElev, 5) Mod 2) = 0 Then
                        If ArrAj(ArrElev, 3) = "Inferior" Then
                            TauAj = 1
                        Else
                            TauAj = 4
                        End If
                    Else
                        If ArrAj(ArrElev, 3) = "Inferior" Then
                            TauAj = 3
                        Else
                            TauAj = 2
                        End If
                    End If
                Else

                    If Mode = "todos" Then
                        If ArrAj(ArrElev, 3) = "Inferior" Then
                            TauAj = 1
                        Else
                            TauAj = 2
                        End If
                    End If

                End If

            End If

            nbarras = 1
            ' Element 0: the bar index from the column after celda and the count from celda, both
            ' taken from the run's first row.
            ColumnsModule.barras(nbarras - 1) = DataGridSender.rows.item(ArrAj(ArrElev, 1)).cells.item(celda + 1).value
            ColumnsModule.Cantidad(nbarras - 1) = DataGridSender.rows.item(ArrAj(ArrElev, 1)).cells.item(celda).value

            ' Adds one bar per step of KConstante rows up to the run's last row. It stops early at
            ' a negative row or a zero or empty count.
            For ContAux As Integer = ArrAj(ArrElev, 1) - TauAj To ArrAj(ArrElev, 2) Step -KConstante 'ContAux Variable compararacion de las convenciones de pikes por piso

                If ContAux < 0 Then
                    Exit For
                End If

                If (DataGridSender.rows.item(ContAux).cells.item(celda).value = 0) Or (DataGridSender.rows.item(ContAux).cells.item(celda).value = Nothing) Then
                    Exit For
                End If

                If ContAux Mod 2 = 0 Then
                    ' Storey number of this row, used to look up fc_bars.
                    CantidadBarTR2 = (DataGridSender.RowCount - ContAux) / 2
                Else
                    CantidadBarTR2 = ((DataGridSender.RowCount - ContAux) + 1) / 2
                End If

                ReDim Preserve ColumnsModule.barras(UBound(ColumnsModule.barras) + 1)
                ReDim Preserve ColumnsModule.Cantidad(UBound(ColumnsModule.Cantidad) + 1)
                ColumnsModule.barras(nbarras) = DataGridSender.rows.item(ContAux).cells.item(celda + 1).value
                ColumnsModule.Cantidad(nbarras) = DataGridSender.rows.item(ContAux).cells.item(celda).value
                ReDim Preserve ColumnsModule.Tausar(UBound(ColumnsModule.Tausar) + 1)

                'Condicionador de TauSur Manual para los objetos en el tipo de cantidad
                If ColumnsModule.traslapos(ColumnsModule.barras(nbarras)) > ColumnsModule.traslapos(ColumnsModule.barras(nbarras - 1)) Then
                    ' The lap uses the larger of the two bars' traslapos, times √(21 / fc_bars)
                    ' and ClaseTraslapoC. With traslapos 0.6, fc_bars 28 and a class factor of
                    ' 1.3, that is 0.6 × 0.866 × 1.3 ≈ 0.675.
                    ColumnsModule.Tausar(nbarras) = (ColumnsModule.traslapos(ColumnsModule.barras(nbarras)) * ((21 / (ColumnsModule.fc_bars(CantidadBarTR2))) ^ (1 / 2))) * ColumnsModule.ClaseTraslapoC
                Else
                    ColumnsModule.Tausar(nbarras) = (ColumnsModule.traslapos(ColumnsModule.barras(nbarras - 1)) * ((21 / (ColumnsModule.fc_bars(CantidadBarTR2))) ^ (1 / 2))) * ColumnsModule.ClaseTraslapoC
                End If

                nbarras = nbarras + 1

            Next

            ' Ya tengo el TauSur y la TR2
            ReDim Preserve ColumnsModule.Cantidad(UBound(ColumnsModule.Cantidad) + 1)      ' entonces hago una partición de más para poder ponerle yo los datos nuevos

            ' The first bar of a run goes 0.1 left of the start X. Its label X adds
            ' SeparacionTXTvert to 0.25.
            ArrYNivTraslap(0) = ColumnsModule.RebarStartPoint(0) - 0.1
            ArrYNivAjuste(0) = ArrYNivTraslap(0)

            ArrY3Y1(0) = ColumnsModule.RebarStartPoint(0) + (0.35)

            ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + (0.25) + Settings.SeparacionTXTvertTB.Text

            If ArrAj(ArrElev, 3) = "Inferior" Then
                ' An "Inferior" start lies 1.3 laps below the level under the start storey. A
                ' "Superior" start lies half a lap below the middle of the start storey's column
                ' part. ArrAA(1) keeps the level used as reference.
                ArrYNivTraslap(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5) - 1) - (ColumnsModule.traslapos(ColumnsModule.barras(0)) * 1.3)
                ArrAA(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5) - 1)
            Else
                ArrYNivTraslap(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5)) - ColumnsModule.alturasV(ArrAj(ArrElev, 5)) - (ColumnsModule.alturas(ArrAj(ArrElev, 5)) / 2) - (ColumnsModule.traslapos(ColumnsModule.barras(0)) / 2)
                ArrAA(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5))
            End If

            If celda Mod 2 <> 0 Then
                ' Same grid-column to bar-column mapping as in AlzadoRefuerzoLocal, for the
                ' highlight check.
                PuntoRefX = (celda / 2) - 1.5
            Else
                PuntoRefX = (celda / 2) - 1
            End If

            ' With more than one bar, the first bar's top is set by mode, parity and start type.
            ' With ubicacion 0 it is mid-storey plus half a lap; with 1, the level plus a full
            ' lap. From 4.9 with a 3.0 storey and a 0.8 lap, that gives 6.8 or 5.7.
            If UBound(ColumnsModule.barras) > 0 Then

                If ((Mode = "impar") And (ArrAj(ArrElev, 5) Mod 2) = 0) Then   'Revisa si se dibuja el nivel par a nivel impar
                    ArrYNivAjuste(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5)) + (ColumnsModule.alturas(ArrAj(ArrElev, 5) + 1) / 2) * (1 - ubicacion) + (ColumnsModule.Tausar(1) / 2) + (ColumnsModule.Tausar(1) / 2) * ubicacion
                ElseIf ((Mode = "impar") And (Not (ArrAj(ArrElev, 5) Mod 2) = 0)) Then
                    ArrYNivAjuste(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5) - 1) + (ColumnsModule.alturas(ArrAj(ArrElev, 5)) / 2) * (1 - ubicacion) + (ColumnsModule.Tausar(1) / 2) + (ColumnsModule.Tausar(1) / 2) * ubicacion
                ElseIf ((Mode = "par") And ((ArrAj(ArrElev, 5) Mod 2) = 0)) Then
                    ArrYNivAjuste(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5) - 1) + (ColumnsModule.alturas(ArrAj(ArrElev, 5)) / 2) * (1 - ubicacion) + (ColumnsModule.Tausar(1) / 2) + (ColumnsModule.Tausar(1) / 2) * ubicacion
                ElseIf ((Mode = "par") And (Not (ArrAj(ArrElev, 5) Mod 2) = 0)) Then
                    ArrYNivAjuste(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5)) + (ColumnsModule.alturas(ArrAj(ArrElev, 5) + 1) / 2) * (1 - ubicacion) + (ColumnsModule.Tausar(1) / 2) + (ColumnsModule.Tausar(1) / 2) * ubicacion
                ElseIf Mode = "todos" And (ArrAj(ArrElev, 3) = "Inferior") Then
                    ArrYNivAjuste(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5) - 1) + ((ColumnsModule.alturas(ArrAj(ArrElev, 5))) / 2) * (1 - ubicacion) + ((ColumnsModule.Tausar(1) / 2) + (ColumnsModule.Tausar(1) / 2) * ubicacion)
                ElseIf Mode = "todos" And (ArrAj(ArrElev, 3) = "Superior") Then
                    ArrYNivAjuste(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5)) + (ColumnsModule.alturas(ArrAj(ArrElev, 5) + 1) / 2) * (1 - ubicacion) + ((ColumnsModule.Tausar(1) / 2) + (ColumnsModule.Tausar(1) / 2) * ubicacion)
                End If

                ' The length from the start is rounded to 0.1 and the start is kept.
                ArrYNivAjuste(1) = Math.Round((ArrYNivAjuste(1) - ArrYNivTraslap(1)), 1) + ArrYNivTraslap(1)
                If (AlturaTipSelecc > ArrYNivTraslap(1)) And (AlturaTipSelecc < ArrYNivAjuste(1)) And (PuntoRefX = TipologiaSeleccionada) Then
                    ColumnBarColor = "RED"
                End If
                ColumnsModule.AlzadoLocal.Append("LINE," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & "," & ColumnBarColor & vbNewLine)
                ColumnBarColor = "BLACK"
                'Insertando TAMBIEN las notas pertinentes

                ArrYNivCant(1) = (ArrYNivTraslap(1) + (ArrYNivAjuste(1) - ArrYNivTraslap(1)) / 2) - 0.4
                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(0) & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(0)) & Settings.NotacionLongitudTB.Text & Math.Round(ArrYNivAjuste(1) - ArrYNivTraslap(1), 1).ToString("0.00") & vbNewLine)
                DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)

                ArrAA(0) = ArrYNivTraslap(0)
                ' Dimension from the first bar's start to the reference level.
                ColumnsModule.AlzadoLocal.Append("DIMR," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & "," & ArrAA(0) & "," & ArrAA(1) & vbNewLine)

                ' The next bar starts one lap below the first bar's top. ArrYNivAjuste returns to
                ' that same top.
                ArrYNivTraslap(1) = ArrYNivAjuste(1) - ColumnsModule.Tausar(1)
                ArrYNivAjuste(1) = ArrYNivTraslap(1) + ColumnsModule.Tausar(1)

            Else
                ' A single-bar run has only element 0 of Tausar, which the ReDim leaves at 0.
                ArrYNivAjuste(1) = ArrYNivTraslap(1) + ColumnsModule.Tausar(0)
            End If

            ArrYNivTraslap(0) = ColumnsModule.RebarStartPoint(0)
            ' Bars after the first start at the start X itself.
            ArrYNivAjuste(0) = ArrYNivTraslap(0)
            'Indicador de textos cantidad

            ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + (0.25)

            ' The storey the lap loop is at, and the run's end storey, which the final piece
            ' reads.
            PisoActual = ArrAj(ArrElev, 5)
            ColumnsModule.PisoFinal2 = ArrAj(ArrElev, 6)
            nruptura = 1

            ' A single-bar run skips the lap loop. nruptura 0 makes the end-piece labels use
            ' element 0.
            If UBound(ColumnsModule.barras) = 0 Then
                nruptura = 0
                GoTo SkipTR
            End If

            ' Same lap loop as in AlzadoRefuerzoLocal, indexed by nruptura and PisoActual instead
            ' of nbarras and k2.
            For cont As Integer = 1 To UBound(ColumnsModule.barras)

                CambioDB = 0
                FirstFree = 0

                '**************************************************************************************************************************************************
                'Resta para la cantidad de TR en caso de cambio de piso
                If Not (PisoActual = ColumnsModule.PisoFinal2) And (ColumnsModule.Cantidad(cont) - ColumnsModule.Cantidad(cont + 1)) > 0 Then
                    ' Scans four rows from rowcount − 2·PisoActual downward for the level where
                    ' the count drops. FirstFree counts rows passed. Errors, drops to 0 and rises
                    ' skip to L1 with no short bar.
                    For cont2 As Integer = (-2 * PisoActual + DataGridSender.rowcount) To (-2 * PisoActual + DataGridSender.rowcount - 3) Step -1
                        On Error GoTo L1
                        If DataGridSender.rows.item(cont2).cells.item(celda).value <> DataGridSender.rows.item(cont2 - 1).cells.item(celda).value Then

                            ' identificar en qué nivel cambió el refuerzo
                            CambioDB = DataGridSender.rows.item(cont2).cells.item(celda).value - DataGridSender.rows.item(cont2 - 1).cells.item(celda).value

                            If DataGridSender.rows.item(cont2 - 1).cells.item(celda).value = 0 Then
                                CambioDB = 0
                                GoTo L1
                            End If
                            If CambioDB < 0 Then
                                CambioDB = 0
                                GoTo L1
                            Else
                                Exit For
                            End If
                        End If
                        FirstFree = FirstFree + 1

                    Next

                    'Calculo para la diferencia entre niveles
                    If (cont <> 1) And (cont Mod 2 = 0) Then
                        ArrY5Y1(0) = ArrYNivTraslap(0) - (0.2)
                    Else
                        ArrY5Y1(0) = ArrYNivTraslap(0) - (0.1)
                    End If

                    ArrY5Y1(1) = ArrYNivTraslap(1)
                    ArrY5Y1(2) = ArrY5Y1(0)

                    If FirstFree = 0 Then
                        ' The short bar's top is at the current storey's level when the change is
                        ' in the first row, at the next level when it is 1 to 3 rows later.
                        ' Otherwise it is dropped.
                        ArrY5Y1(3) = ColumnsModule.alturaAcumulada(PisoActual) - Settings.RecubrimientoGanchoTB.Text
                    Else

                        If FirstFree <= 3 Then
                            ArrY5Y1(3) = ColumnsModule.alturaAcumulada(PisoActual + 1) - Settings.RecubrimientoGanchoTB.Text
                        Else
                            CambioDB = 0
                            GoTo L1

                        End If

                    End If

                    ' The hook points left, and the start is snapped so the total length is a
                    ' multiple of 0.1.
                    ArrY5Y1(4) = ArrY5Y1(2) - ColumnsModule.ganchos(ColumnsModule.barras(cont))
                    ArrY5Y1(5) = ArrY5Y1(3)

                    ArrY5Y1(1) = ArrY5Y1(1) + (ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2) - Math.Round((ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2)), 1))

                    ' If the snapped start ends above the hook, a warning goes to the console. The
                    ' bar then falls back to the original start and moves 0.1 further left, and
                    ' AjusteContinuo makes the next dimension start one lap below the current top.
                    If ArrY5Y1(1) > ArrY5Y1(3) Then
                        FormularioPpal.Consola.AppendText("No fue posible rematar correctamente el ajuste en la columna " & FormularioPpal.ColumnsCB.Text & vbNewLine)

                        If ArrAj(ArrElev, 3) = "Inferior" Then
                            ArrYNivTraslap(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5) - 1) - (ColumnsModule.traslapos(ColumnsModule.barras(0)) * 1.3)
                        Else
                            ArrYNivTraslap(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5)) - ColumnsModule.alturasV(ArrAj(ArrElev, 5)) - (ColumnsModule.alturas(ArrAj(ArrElev, 5)) / 2) - (ColumnsModule.traslapos(ColumnsModule.barras(0)) / 2)
                        End If
                        ArrY5Y1(1) = ArrYNivTraslap(1)
                        ArrY5Y1(0) = ArrY5Y1(0) - 0.1
                        ArrY5Y1(2) = ArrY5Y1(0)
                        ArrY5Y1(4) = ArrY5Y1(4) - 0.1
                        ArrYNivCant(1) = ArrY5Y1(1)
                        ArrYNivTraslap(1) = ArrY5Y1(1)
                        AjusteContinuo = True
                    End If

                    If (AlturaTipSelecc > ArrY5Y1(1)) And (AlturaTipSelecc < ArrY5Y1(5)) And (PuntoRefX = TipologiaSeleccionada) Then
                        ColumnBarColor = "RED"
                    End If
                    ColumnsModule.AlzadoLocal.Append("PLINE," & ArrY5Y1(0) & "," & ArrY5Y1(1) & "," & ArrY5Y1(2) & "," & ArrY5Y1(3) & "," & ArrY5Y1(4) & "," & ArrY5Y1(5) & "," & ColumnBarColor & "," & vbNewLine)
                    ColumnBarColor = "BLACK"
                    'Insertando TAMBIEN las notas pertinentes
                    ArrYNivCant(0) = ArrY5Y1(4) - 0.1
                    ArrYNivCant(1) = ArrY5Y1(5) + Settings.SeparacionTXTvertTB.Text

                    If Not Settings.CustomCB1.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(cont)).ToString("0.00") & vbNewLine)
                    End If

                    ' Total length: vertical part plus hook.
                    LimInf = ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2)

                    If (FirstFree = 0) Then
                        ArrYNivCant(1) = ArrYNivTraslap(1) + 0.2
                    Else
                        'Indicacion de traslapos
                        ArrYNivCant(1) = ArrYNivTraslap(1) + LimInf / 2
                    End If

                    ArrYNivCant(0) = ArrY5Y1(4) + Settings.SeparacionTXTvertTB.Text
                    LimSup = ArrYNivCant(0)

                    ' The label uses the bar index of nruptura and the count that stops here.
                    ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nruptura)) & Settings.NotacionLongitudTB.Text & Math.Round(LimInf, 1).ToString("0.00") & vbNewLine)
                    DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)
                    ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + 0.3

                End If

L1:
                On Error GoTo -1
                ' Clears the pending error and turns the handler off for the rest of the pass.
                On Error GoTo 0

                ' After the fallback for an unsnappable short bar, the next lap dimension starts
                ' one lap below the current top and no count reduction is carried.
                If AjusteContinuo Then
                    CambioDB = 0
                    ArrYNivTraslap(1) = ArrYNivAjuste(1) - ColumnsModule.Tausar(1)
                    AjusteContinuo = False
                End If

                ' The lap dimension is drawn on every pass, including the last bar's.
                If (Settings.AcotarTraslaposCB.Checked) Then
                    ColumnsModule.AlzadoLocal.Append("DIMR," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & vbNewLine)
                End If

                ' The last bar leaves before a lapped segment. The end piece is drawn after
                ' SkipTR.
                If (cont >= UBound(ColumnsModule.barras)) Then
                    Exit For 'Esta condicion se hace para saber si es el primer punto puesto
                End If

                If Mode = "todos" Then
                    ArrYNivAjuste(1) = ArrYNivTraslap(1) + ColumnsModule.Tausar(nruptura) / 2 + ColumnsModule.alturas(PisoActual) / 2 + ColumnsModule.alturasV(PisoActual) + ColumnsModule.alturas(PisoActual + 1) / 2 + ColumnsModule.Tausar(nruptura + 1) / 2
                Else
                    ArrYNivAjuste(1) = ArrYNivTraslap(1) + ColumnsModule.Tausar(nruptura) / 2 + ColumnsModule.alturas(PisoActual) / 2 + ColumnsModule.alturasV(PisoActual) + ColumnsModule.alturas(PisoActual + 1) + ColumnsModule.alturasV(PisoActual + 1) + ColumnsModule.alturas(PisoActual + 2) / 2 + ColumnsModule.Tausar(nruptura + 1) / 2
                End If

                If (ubicacion = 1) And (Mode = "todos") Then
                    ArrYNivAjuste(1) = ArrYNivTraslap(1) + ColumnsModule.alturas(PisoActual) + ColumnsModule.alturasV(PisoActual) + ColumnsModule.Tausar(nruptura + 1)
                ElseIf (ubicacion = 1) And (Not (Mode = "todos")) Then
                    ArrYNivAjuste(1) = (ArrYNivTraslap(1) + ColumnsModule.alturas(PisoActual) + ColumnsModule.alturasV(PisoActual) + ColumnsModule.alturas(PisoActual + 1) + ColumnsModule.alturasV(PisoActual + 1) + ColumnsModule.Tausar(nruptura + 1))
                End If

                ' Length rounded to 2 decimals, keeping the start.
                ArrYNivAjuste(1) = Math.Round(ArrYNivAjuste(1) - ArrYNivTraslap(1), 2) + ArrYNivTraslap(1)

                If (AlturaTipSelecc > ArrYNivTraslap(1)) And (AlturaTipSelecc < ArrYNivAjuste(1)) And PuntoRefX = TipologiaSeleccionada Then
                    ColumnBarColor = "RED"
                End If
                ColumnsModule.AlzadoLocal.Append("LINE," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & "," & ColumnBarColor & vbNewLine)
                ColumnBarColor = "BLACK"
                'Insertando TAMBIEN las notas pertinentes

                ArrYNivCant(1) = (ArrYNivTraslap(1) + (ArrYNivAjuste(1) - ArrYNivTraslap(1)) / 2) - 0.4
                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nruptura) - CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nruptura)) & Settings.NotacionLongitudTB.Text & Math.Round(ArrYNivAjuste(1) - ArrYNivTraslap(1), 1).ToString("0.00") & vbNewLine)
                DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)

                ' Alternates X between the start X and the start X plus the lap separation.
                If (nruptura Mod 2) = 0 Then
                    ArrYNivTraslap(0) = ColumnsModule.RebarStartPoint(0)
                    ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0) + 0.25
                Else
                    ArrYNivTraslap(0) = ColumnsModule.RebarStartPoint(0) + Settings.SeparacionTraslaposTB.Text
                    ArrYNivCant(0) = ColumnsModule.RebarStartPoint(0)
                End If
                ArrYNivAjuste(0) = ArrYNivTraslap(0)
                ' The next start is one lap below this top.
                ArrYNivTraslap(1) = Math.Round(ArrYNivAjuste(1) - ColumnsModule.Tausar(nruptura + 1), 2)
                nruptura = nruptura + 1

                '<***********************************************
                If Mode = "todos" Then
                    PisoActual = PisoActual + 1
                Else
                    PisoActual = PisoActual + 2
                End If

            Next
            '<***********************************************

SkipTR:
            ' AlturaFinal becomes the accumulated height of the run's end storey. This overwrites
            ' the value AlzadoRefuerzoLocal uses.
            ColumnsModule.PisoFinal2 = ArrAj(ArrElev, 6)
            ColumnsModule.AlturaFinal = ColumnsModule.alturaAcumulada(ColumnsModule.PisoFinal2)
            AjusteSuperior = False

            'Punto inicial
            If (ArrAj(ArrElev, 4) = "Superior") Then
                ' A "Superior" end is a bar with its hook pointing right, from one lap below the
                ' last top up to the end level minus the hook cover, snapped to a multiple of 0.1.
                ArrY5Y1(0) = ArrYNivTraslap(0)
                ArrY5Y1(1) = ArrYNivAjuste(1) - ColumnsModule.Tausar(UBound(ColumnsModule.Tausar))
                ArrY5Y1(2) = ArrY5Y1(0)
                ArrY5Y1(3) = ColumnsModule.AlturaFinal - Settings.RecubrimientoGanchoTB.Text
                ArrY5Y1(4) = ArrY5Y1(0) + ColumnsModule.ganchos(ColumnsModule.barras(UBound(ColumnsModule.barras)))
                ArrY5Y1(5) = ArrY5Y1(3)

                ArrY5Y1(1) = ArrY5Y1(1) + (ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2) - Math.Round(ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2), 1))

                ArrYNivTraslap(1) = ArrY5Y1(1)

                If Settings.AcotarTraslaposCB.Checked Then
                    ' For a single-bar run, the dimension uses the bottom of the start storey's
                    ' beam. The two Y values are swapped if needed so the lower one comes first.
                    If UBound(ColumnsModule.barras) = 0 Then
                        ArrYNivTraslap(1) = ColumnsModule.alturaAcumulada(ArrAj(ArrElev, 5)) - ColumnsModule.alturasV(ArrAj(ArrElev, 5))
                        If ArrYNivAjuste(1) < ArrYNivTraslap(1) Then
                            CotaIntercambio = ArrYNivTraslap(1)
                            ArrYNivTraslap(1) = ArrYNivAjuste(1)
                            ArrYNivAjuste(1) = CotaIntercambio
                        End If
                        ColumnsModule.AlzadoLocal.Append("DIMR," & ArrYNivTraslap(0) & "," & ArrY5Y1(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & vbNewLine)
                        AjustesArrPlist(0) = ArrYNivTraslap(0)
                        AjustesArrPlist(1) = ArrY5Y1(1)

                        ' ArrAA(0) is still 0 only when no first bar or "Inferior" end has been
                        ' drawn earlier in this call. In that case the reference dimension is
                        ' skipped and AjusteSuperior records it.
                        If ArrAA(0) = 0 Then
                            AjusteSuperior = True
                        Else
                            ColumnsModule.AlzadoLocal.Append("DIMR," & ArrAA(0) & "," & ArrAA(1) & "," & AjustesArrPlist(0) & "," & AjustesArrPlist(1) & vbNewLine)
                        End If

                    End If
                End If

                If AlturaTipSelecc > ArrY5Y1(1) And AlturaTipSelecc < ArrY5Y1(5) And PuntoRefX = TipologiaSeleccionada Then
                    ColumnBarColor = "RED"
                End If
                ColumnsModule.AlzadoLocal.Append("PLINE," & ArrY5Y1(0) & "," & ArrY5Y1(1) & "," & ArrY5Y1(2) & "," & ArrY5Y1(3) & "," & ArrY5Y1(4) & "," & ArrY5Y1(5) & "," & ColumnBarColor & "," & vbNewLine)
                ColumnBarColor = "BLACK"
                'Insertando TAMBIEN las notas pertinentes
                ArrYNivCant(0) = ArrY5Y1(2)
                ArrYNivCant(1) = ArrY5Y1(5) + Settings.RecubrimientoGanchoTB.Text + 0.05
                LimInf = ArrY5Y1(3) - ArrY5Y1(1) + ArrY5Y1(4) - ArrY5Y1(2)

                If Not Settings.CustomCB1.Checked Then
                    ColumnsModule.AlzadoLocal.Append("TXT0," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.ganchos(ColumnsModule.barras(UBound(ColumnsModule.barras))).ToString("0.00") & vbNewLine)
                End If

                ' At the last storey the label sits 0.2 above the start, otherwise halfway along.
                ' It is forced to 0.2 above the start when ArrAA(0) is 0.
                If PisoActual = ColumnsModule.PisoFinal2 Then
                    ArrYNivCant(1) = ArrYNivTraslap(1) + 0.2
                Else
                    ArrYNivCant(1) = ArrYNivTraslap(1) + LimInf / 2
                End If

                If ArrAA(0) = 0 Then
                    ArrYNivCant(1) = ArrY5Y1(1) + 0.2
                End If

                ArrYNivCant(0) = ArrYNivTraslap(0) - 0.08

                ' A label below the previous top moves 0.1 further left.
                If ArrYNivCant(1) < ArrYNivAjuste(1) Then
                    ArrYNivCant(0) = ArrYNivCant(0) - 0.1
                End If

                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nruptura) - CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nruptura)) & Settings.NotacionLongitudTB.Text & Math.Round(LimInf, 1).ToString("0.00") & vbNewLine)
                DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)

            ElseIf (ArrAj(ArrElev, 4) = "Inferior") Then

                ' An "Inferior" end stops at the middle of the end storey's column part, with its
                ' length rounded to 0.1.
                ArrYNivAjuste(1) = ColumnsModule.AlturaFinal - (ColumnsModule.alturas(ColumnsModule.PisoFinal2) / 2) - ColumnsModule.alturasV(ColumnsModule.PisoFinal2)
                ArrYNivAjuste(1) = Math.Round(ArrYNivAjuste(1) - ArrYNivTraslap(1), 1) + ArrYNivTraslap(1)
                If (AlturaTipSelecc > ArrYNivTraslap(1)) And (AlturaTipSelecc < ArrYNivAjuste(1)) And (PuntoRefX = TipologiaSeleccionada) Then
                    ColumnBarColor = "RED"
                End If
                ColumnsModule.AlzadoLocal.Append("LINE," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & "," & ColumnBarColor & vbNewLine)
                ColumnBarColor = "BLACK"
                'Insertando TAMBIEN las notas pertinentes
                ArrYNivCant(1) = ArrYNivTraslap(1) + (ArrYNivAjuste(1) - ArrYNivTraslap(1)) / 2
                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ColumnsModule.Cantidad(nruptura) - CambioDB & Settings.NotacionDiamTB.Text & ColumnsModule.NotacionRefuerzo(ColumnsModule.barras(nruptura)) & Settings.NotacionLongitudTB.Text & Math.Round(ArrYNivAjuste(1) - ArrYNivTraslap(1), 1).ToString("0.00") & vbNewLine)
                DibujoConvencionLocal(ArrYNivCant(0) - ColumnsModule.Maintextheight / 2, ArrYNivCant(1) - (ColumnsModule.Maintextheight), convencion)
                ArrAA(0) = ArrYNivTraslap(0)
                If Settings.AcotarTraslaposCB.Checked Then
                    ' For a single-bar run, the reference dimension is drawn here unless a
                    ' "Superior" end in this call already left ArrAA(0) at 0.
                    If UBound(ColumnsModule.barras) = 0 And Not AjusteSuperior Then
                        ColumnsModule.AlzadoLocal.Append("DIMR," & ArrAA(0) & "," & ArrAA(1) & "," & ArrYNivTraslap(0) & "," & ArrYNivTraslap(1) & vbNewLine)
                    End If
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes the stirrup notes: one for the anchorage zone, then for each storey either a single
    ''' uniform note or two end-zone notes and a middle note, plus one note for the joint. In custom
    ''' layout it also appends a summary of the grouped entries in ColumnsModule.TRWeight2.
    ''' </summary>
    Sub EstribosLocal()
        Dim CuantosEstribos As Integer = 1
        ' Base of storey 1: start Y + 0.4 + anchorage + lap zone. It rises by one storey's column
        ' and beam per row.
        Dim CotaNivel As Double = DibujoRefuerzoDXF.puntoinicial(1) + 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text
        Dim ArrEstribLocal(2) As Double
        Dim separacion, DiamEstr, CantidadEstribos As Double
        ' Last row of TRANSDATAGRID, which holds the bottom storey. It supplies the anchorage
        ' spacing and bar.
        Dim UltimaFila As Double = FormularioPpal.TRANSDATAGRID.RowCount - 1
        Dim strSep As String
        Dim NotacionGancho As String = ""
        If (Settings.GanchosEnEstribosCB.Checked) Then NotacionGancho = "+" & Settings.NotacionDeGanchoTB.Text
        Dim AnotacionDiamEstr As String
        Dim SaltoLinea As String = "\P"
        Dim IndicativoSeparacion As String = Settings.IndicativoSeparacionEstribosTB.Text
        Dim TextHt10 As Double = 10 * ColumnsModule.Maintextheight + (0.5)
        Dim Multiplicador As Double = 1
        Dim RedCol As String = Settings.RedondeoTB.Text
        Dim NotaciondeDiam As String = Settings.NotacionDiamTB.Text
        Dim SacarTexto90 As String
        Dim CantEstrTotal As Double

        Dim AnchoCajaEstribos As Double
        Dim DisplazarTexto90 As Double

        '*******************************************************************************************************************************************************************************************************************************************************
        'Linea de Texto para los estribos---------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        '*******************************************************************************************************************************************************************************************************************************************************

        Dim ArrYNivCant(2), ArrYNivAjuste(2) As Double

        If Settings.TextoEstribos90Cl.Checked Then

            ' Offset for rotated text: a third of the stirrup-box width, 0.3 when that is 0, minus
            ' 0.15 for two-line notes.
            AnchoCajaEstribos = Settings.AnchoCajaEstribosTB.Text / 3 ' Ver abajo en el texto a 90
            If AnchoCajaEstribos = 0 Then AnchoCajaEstribos = 0.3
            If Not Settings.EstriboUnNivelCB.Checked Then AnchoCajaEstribos = AnchoCajaEstribos - 0.15

            DisplazarTexto90 = 0.4
        End If
        ' Leaves a single empty slot. The summary loop below reads from index 1.
        ReDim ColumnsModule.TRWeight2(0)

        If (Settings.CustomCB1.Checked) Then NotaciondeDiam = ""

        ' Spacings are shown in hundredths with format "00". For example, 0.15 is shown as "15".
        If (Settings.SeparacionCMCB.Checked) Then
            Multiplicador = 100
            RedCol = "00"
        End If

        ' X of the notes: right edge of the reinforcement area plus 0.13, using the same width
        ' formula as ColumnDrawLocal.
        ArrEstribLocal(0) = DibujoRefuerzoDXF.puntoinicial(0) + (FormularioPpal.DrawReBarDG.ColumnCount - 4) / 2 * (Settings.SBVerticalesTB.Text + 0.1) + (0.13)

        If (Settings.ESTRIBOSCENTROCB.Checked) Then
            ArrEstribLocal(0) = DibujoRefuerzo.CoordenadaEstribosCentro - 0.1
        End If

        If (Settings.CustomCB1.Checked) Then
            ' Custom layout puts the notes on the divider at start − 2/5 of EspacioCajas.
            ArrEstribLocal(0) = DibujoRefuerzoDXF.puntoinicial(0) - (Settings.EspacioCajasTB.Text * 2 / 5)
        End If

        ArrYNivCant(0) = ArrEstribLocal(0) + 0.5
        ArrYNivAjuste(0) = ArrEstribLocal(0) + 0.5
        ArrEstribLocal(1) = DibujoRefuerzoDXF.puntoinicial(1) + 0.4 + Settings.AnclajeF.Text / 2

        ' Anchorage spacing: the bottom row's end-zone spacing (cell 2), unless it is 0 or larger
        ' than the middle spacing (cell 4), in which case cell 4 is used.
        If ((FormularioPpal.TRANSDATAGRID.Rows.Item(UltimaFila).Cells(2).Value > FormularioPpal.TRANSDATAGRID.Rows.Item(UltimaFila).Cells(4).Value) Or (FormularioPpal.TRANSDATAGRID.Rows.Item(UltimaFila).Cells(2).Value = 0)) Then
            separacion = FormularioPpal.TRANSDATAGRID.Rows.Item(UltimaFila).Cells(4).Value
        Else
            separacion = FormularioPpal.TRANSDATAGRID.Rows.Item(UltimaFila).Cells(2).Value
        End If

        ' Count = Round((anchorage − 0.1)/s + 1.4), then the spacing is recomputed to fit. For 1.0
        ' and s = 0.15, that is 7.4, rounded to 7, and the spacing becomes 0.9/6 = 0.15.
        CantidadEstribos = Math.Round((Settings.AnclajeF.Text - 0.1) / separacion + 1 + 0.4, 0)
        separacion = Math.Round((Settings.AnclajeF.Text - 0.1) / (CantidadEstribos - 1), 2) * Multiplicador
        ' Str puts a leading space before positive numbers, so a 3-character result such as " 15"
        ' gets the RedCol format. Any other length is written as the plain number.
        If Len(Str(separacion)) = 3 Then
            strSep = separacion.ToString(RedCol)
        Else
            strSep = separacion
        End If

        ' The stirrup bar index comes from cell 7 of the last row.
        AnotacionDiamEstr = Settings.NotacionDeEstriboTB.Text + NotacionGancho + NotaciondeDiam + ColumnsModule.NotacionRefuerzo(FormularioPpal.TRANSDATAGRID.Rows.Item(FormularioPpal.TRANSDATAGRID.RowCount - 1).Cells(7).Value)

        If Not Settings.DiametroEstriboCB.Checked Then
            AnotacionDiamEstr = Settings.NotacionDeEstriboTB.Text + NotacionGancho
        End If

        ' Single-line notes drop the \P break between the count and the spacing.
        If (Settings.EstriboUnNivelCB.Checked) Then
            SaltoLinea = ""
        End If

        If (Settings.CotasEstribosColCB.Checked) Then
            ArrYNivCant(1) = DibujoRefuerzoDXF.puntoinicial(1) + 0.4
            ' The dimension spans the anchorage, from 0.4 above the start Y to 0.05 below the
            ' anchorage top.
            ArrYNivAjuste(1) = DibujoRefuerzoDXF.puntoinicial(1) + 0.4 + Settings.AnclajeF.Text - (0.05)

            ColumnsModule.AlzadoLocal.Append("DIMTE," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & ",\A1;" & CantidadEstribos & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
        Else

            If (Settings.CustomCB1.Checked) Then
                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) - 0.5 & "," & CantidadEstribos & " E" & vbNewLine)
            ElseIf (Settings.TextoEstribos90Cl.Checked) Then
                ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) + AnchoCajaEstribos & "," & ArrEstribLocal(1) - DisplazarTexto90 & "," & CantidadEstribos & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
            Else
                ColumnsModule.AlzadoLocal.Append("MTXT," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) & "," & CantidadEstribos & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
            End If
        End If

        '''
        ' Escritura de estribos por piso
        ''''
        For yCount As Integer = FormularioPpal.TRANSDATAGRID.RowCount - 1 To 0 Step -1
            ' One pass per row, from the bottom storey up. CuantosEstribos is the matching storey
            ' index into alturas and alturasV.
            AnotacionDiamEstr = Settings.NotacionDeEstriboTB.Text + NotacionGancho + NotaciondeDiam + ColumnsModule.NotacionRefuerzo(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(7).Value)

            If Not Settings.DiametroEstriboCB.Checked Then AnotacionDiamEstr = Settings.NotacionDeEstriboTB.Text + NotacionGancho

            ' An empty or 0 cell 1 means uniform stirrups: one note at mid-storey with the count
            ' from cell 3 and the spacing from cell 4.
            If ((FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value = Nothing) Or (FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value = 0)) Then
                ArrEstribLocal(1) = CotaNivel + (ColumnsModule.alturas(CuantosEstribos) / 2)

                If (Str(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value).Length = 3) Then
                    strSep = CDbl(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value * Multiplicador).ToString(RedCol)
                Else
                    strSep = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value * Multiplicador
                End If

                If (Settings.CotasEstribosColCB.Checked) Then
                    ArrYNivCant(1) = CotaNivel + 0.05
                    ArrYNivAjuste(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) - (0.05)
                    ColumnsModule.AlzadoLocal.Append("DIMTE," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & ",\A1;" & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                Else

                    If Settings.CustomCB1.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) - 0.5 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & IndicativoSeparacion & strSep & vbNewLine)
                    ElseIf Settings.TextoEstribos90Cl.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) + AnchoCajaEstribos & "," & ArrEstribLocal(1) - DisplazarTexto90 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    Else
                        ColumnsModule.AlzadoLocal.Append("MTXT," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    End If
                End If

                ' separacion carries the spacing into the joint count below: the middle spacing for
                ' uniform rows.
                separacion = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value
                DiamEstr = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(7).Value
            Else
                CantEstrTotal = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value * 2 + FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value
                ' Zoned rows get three notes. The lower end zone sits at h/6 above the base (h/3 −
                ' h/6), the upper at 5h/6 (2h/3 + h/6), and the middle at h/2.
                ArrEstribLocal(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) / 3 - (ColumnsModule.alturas(CuantosEstribos) / 6)

                If (Str(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value).Length = 3) Then
                    strSep = CDbl(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value * Multiplicador).ToString(RedCol)
                Else
                    strSep = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value * Multiplicador
                End If
                If (Settings.CotasEstribosColCB.Checked) Then
                    ArrYNivCant(1) = CotaNivel + 0.05
                    ' The lower end-zone dimension covers (n − 1)·s above the base, 0.05 short at
                    ' each end. For n = 5 and s = 0.1, that spans 0.4.
                    ArrYNivAjuste(1) = CotaNivel + (FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value - 1) * (FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value) - (0.05)
                    ColumnsModule.AlzadoLocal.Append("DIMTE," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & ",\A1;" & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                Else
                    If Settings.CustomCB1.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) - 0.5 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & IndicativoSeparacion & strSep & vbNewLine)
                    ElseIf Settings.TextoEstribos90Cl.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) + AnchoCajaEstribos & "," & ArrEstribLocal(1) - DisplazarTexto90 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    Else
                        ColumnsModule.AlzadoLocal.Append("MTXT," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    End If
                End If

                ArrEstribLocal(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) * 2 / 3 + (ColumnsModule.alturas(CuantosEstribos) / 6)

                If (Str(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value).Length = 3) Then
                    strSep = CDbl(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value * Multiplicador).ToString(RedCol)
                Else
                    strSep = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value * Multiplicador
                End If

                If (Settings.CotasEstribosColCB.Checked) Then
                    ' The upper end-zone dimension mirrors the lower one, measured down from the
                    ' top of the storey.
                    ArrYNivCant(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) + 0.05 - ((FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value - 1) * (FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value))
                    ArrYNivAjuste(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) - (0.05)
                    ColumnsModule.AlzadoLocal.Append("DIMTE," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & ",\A1;" & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                Else
                    If Settings.CustomCB1.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) - 0.5 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & IndicativoSeparacion & strSep & vbNewLine)
                    ElseIf Settings.TextoEstribos90Cl.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) + AnchoCajaEstribos & "," & ArrEstribLocal(1) - DisplazarTexto90 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    Else
                        ColumnsModule.AlzadoLocal.Append("MTXT," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    End If
                End If
                ArrEstribLocal(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) / 2
                If (Str(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value).Length = 3) Then
                    strSep = CDbl(FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value * Multiplicador).ToString(RedCol)
                Else
                    strSep = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(4).Value * Multiplicador
                End If
                If (Settings.CotasEstribosColCB.Checked) Then
                    ' The middle dimension spans between the two end zones.
                    ArrYNivCant(1) = CotaNivel + ((FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value - 1) * (FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value))
                    ArrYNivAjuste(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) - ((FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(1).Value - 1) * (FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value))
                    ColumnsModule.AlzadoLocal.Append("DIMTE," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & ",\A1;" & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                Else
                    If Settings.CustomCB1.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) - 0.5 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & IndicativoSeparacion & strSep & vbNewLine)
                    ElseIf Settings.TextoEstribos90Cl.Checked Then
                        ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) + AnchoCajaEstribos & "," & ArrEstribLocal(1) - DisplazarTexto90 & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    Else
                        ColumnsModule.AlzadoLocal.Append("MTXT," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) & "," & FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(3).Value & AnotacionDiamEstr & SaltoLinea & IndicativoSeparacion & strSep & vbNewLine)
                    End If
                End If
                ' For zoned rows, separacion carries the end-zone spacing into the joint count.
                separacion = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(2).Value
                DiamEstr = FormularioPpal.TRANSDATAGRID.Rows.Item(yCount).Cells(7).Value
            End If

            ' The joint note sits mid-beam. Its count uses the spacing carried in separacion:
            ' Round((beam − 0.1)/s + 1.4). A 0.5 beam with s = 0.1 gives 5.4, rounded to 5, and a
            ' spacing of 0.1.
            ArrEstribLocal(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) + ColumnsModule.alturasV(CuantosEstribos) / 2
            CantidadEstribos = Math.Round((ColumnsModule.alturasV(CuantosEstribos) - 0.1) / separacion + 1 + 0.4, 0)
            separacion = Math.Round((ColumnsModule.alturasV(CuantosEstribos) - 0.1) / (CantidadEstribos - 1), 2)

            AnotacionDiamEstr = Settings.NotacionDeEstriboTB.Text + NotacionGancho + NotaciondeDiam + ColumnsModule.NotacionRefuerzo(DiamEstr)

            If Not Settings.DiametroEstriboCB.Checked Then AnotacionDiamEstr = Settings.NotacionDeEstriboTB.Text + NotacionGancho

            If (Str(separacion).Length = 3) Then
                strSep = (separacion * Multiplicador).ToString(RedCol)
            Else
                strSep = separacion * Multiplicador
            End If

            SacarTexto90 = SaltoLinea + IndicativoSeparacion + strSep

            ' The short joint option leaves out the spacing text.
            If (Settings.EstribosNudosCortoCB.Checked) Then SacarTexto90 = SaltoLinea

            If (Settings.CotasEstribosColCB.Checked) Then
                ArrYNivCant(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) + (0.03)
                ArrYNivAjuste(1) = CotaNivel + ColumnsModule.alturas(CuantosEstribos) + ColumnsModule.alturasV(CuantosEstribos) - (0.03)
                ColumnsModule.AlzadoLocal.Append("DIMTE," & ArrYNivCant(0) & "," & ArrYNivCant(1) & "," & ArrYNivAjuste(0) & "," & ArrYNivAjuste(1) & ",\A1;" & CantidadEstribos & AnotacionDiamEstr & SacarTexto90 & vbNewLine)
            Else

                If (Settings.CustomCB1.Checked) Then
                    ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) - 0.25 & "," & CantidadEstribos & " E" & vbNewLine)
                ElseIf Settings.TextoEstribos90Cl.Checked Then
                    ColumnsModule.AlzadoLocal.Append("TXT90," & ArrEstribLocal(0) + AnchoCajaEstribos & "," & ArrEstribLocal(1) - DisplazarTexto90 & "," & CantidadEstribos & AnotacionDiamEstr & SacarTexto90 & vbNewLine)
                Else
                    ColumnsModule.AlzadoLocal.Append("MTXT," & ArrEstribLocal(0) & "," & ArrEstribLocal(1) & "," & CantidadEstribos & AnotacionDiamEstr & SacarTexto90 & vbNewLine)
                End If
            End If

            ' Moves to the base of the next storey.
            CotaNivel = CotaNivel + ColumnsModule.alturas(CuantosEstribos) + ColumnsModule.alturasV(CuantosEstribos)

            CuantosEstribos = CuantosEstribos + 1

        Next

        ' Custom summary. Consecutive TRWeight2 entries (fields separated by ";") with the same
        ' section and bar index (fields 0 and 5) are grouped. Field 2 counts are summed, and
        ' fields 3 and 4 are weighted by field 2. Lengths are computed from the section in
        ' centimetres: for example, "40x50" with a cover of 0.04 and a 135° hook of 0.1 gives 1.8
        ' − 0.32 + 0.2 = 1.68.
        If (Settings.CustomCB1.Checked) Then
            Dim EstriboStg(7) As Double
            Dim arrx(), EstriboStgP(), LadosEstribo() As String
            Dim ag135 As Double
            Dim TR2String As String
            Dim cariter1 As Integer = 1, cariter2 As Integer

            Do Until cariter1 > UBound(ColumnsModule.TRWeight2)
                arrx = Split(ColumnsModule.TRWeight2(cariter1), ";")
                ReDim EstriboStg(7)

                For cariter2 = cariter1 To UBound(ColumnsModule.TRWeight2)

                    EstriboStgP = Split(ColumnsModule.TRWeight2(cariter2), ";")

                    If arrx(0) = EstriboStgP(0) And arrx(5) = EstriboStgP(5) Then

                        EstriboStg(1) = EstriboStg(1) + EstriboStgP(2)
                        EstriboStg(2) = EstriboStg(2) + (EstriboStgP(3) * EstriboStgP(2))
                        EstriboStg(3) = EstriboStg(3) + (EstriboStgP(4) * EstriboStgP(2))
                        EstriboStg(4) = EstriboStgP(5)

                        If InStr(arrx(0), "x") > 0 Then
                            LadosEstribo = Split(arrx(0), "x")
                            EstriboStg(5) = Math.Round(((LadosEstribo(0) / 100 * 2) + (LadosEstribo(1) / 100 * 2)) - (Settings.RecubrimientoTXT.Text * 8) + (ColumnsModule.ganchos135(EstriboStgP(5)) * 2), 2)

                            If Settings.Seismic180CB.Checked Then
                                ag135 = ColumnsModule.ganchos180(EstriboStgP(5)) * 2
                            Else
                                ag135 = ColumnsModule.ganchos135(EstriboStgP(5)) * 2
                            End If

                            ' The two legs are each side minus two covers plus two hooks, using
                            ' the 180° hook when the seismic option is on.
                            EstriboStg(6) = Math.Round(LadosEstribo(0) / 100 - (Settings.RecubrimientoTXT.Text * 2) + ag135, 2)
                            EstriboStg(7) = Math.Round(LadosEstribo(1) / 100 - (Settings.RecubrimientoTXT.Text * 2) + ag135, 2)
                        End If

                    Else
                        Exit For
                    End If

                Next

                Dim CerosIzquierda(3) As String
                ' Lengths are turned into digit strings. For example, 1.68 becomes 168. Values
                ' under 10 get a leading "0" and are multiplied by 10.
                For ImC As Integer = 5 To 7
                    If Len(Str(EstriboStg(ImC))) = 4 Then
                        EstriboStg(ImC) = Math.Round(EstriboStg(ImC), 2) * 10

                    ElseIf Len(Str(EstriboStg(ImC))) > 4 Then
                        EstriboStg(ImC) = Math.Round(EstriboStg(ImC), 3) * 100
                    End If

                    If EstriboStg(ImC) < 10 Then
                        CerosIzquierda(ImC - 4) = "0"
                        EstriboStg(ImC) = EstriboStg(ImC) * 10
                    End If
                Next

                TR2String = TR2String & EstriboStg(1) & " E # " & EstriboStg(4) & CerosIzquierda(1) & EstriboStg(5) & " + " & EstriboStg(2) & " # " & EstriboStg(4) & CerosIzquierda(2) & EstriboStg(6) & " + " & EstriboStg(3) & " # " & EstriboStg(4) & CerosIzquierda(3) & EstriboStg(7) & " + "

                cariter1 = cariter1 + cariter2 - 1
            Loop

            ' Drops the trailing " + " left by the last group. With no stirrups recorded in
            ' TRWeight2 there is no group and no summary to write.
            If TR2String = "" Then Exit Sub
            TR2String = TR2String.Remove(TR2String.Length - 3)

            ' The summary goes as rotated text at start − 3/5 of EspacioCajas. It is centred on
            ' half of AlturaFinal by moving down 0.05 per character.
            ColumnsModule.AlzadoLocal.Append("TXT90," & DibujoRefuerzoDXF.puntoinicial(0) - (Settings.EspacioCajasTB.Text * 3 / 5) & "," & ColumnsModule.AlturaFinal / 2 - (TR2String.Length * 0.05) & "," & TR2String & vbNewLine)
        End If

    End Sub

End Module
