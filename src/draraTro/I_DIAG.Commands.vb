Imports System.Drawing.Drawing2D

Partial Public Class I_DIAG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True only while DibujarCorte writes the angle into Angle_val2, so
    ''' Angle_val2_TextChanged does not parse that text and redraw the cut again.
    ''' </summary>
    Private ActualizandoAngulo As Boolean = False

    '**************************************
    '*************** Estado de la sección
    '**************************************

    ''' <summary>
    ''' Deja la sección vacía (lados, fibras, diagramas, selección y vistas). El refuerzo de
    ''' RDataGrid y las zonas confinadas se conservan: quien llama los fija aparte.
    ''' </summary>
    Public Sub Restorevariables()
        ' Index 0 of these arrays is never a real entry, so UBound equals the count:
        ' UBound(Column_Sides) = 0 means no sides, and FullDiagram_Click and MomentCurvature_Click
        ' refuse to run below 2.
        ReDim Column_Sides(0, 5)
        ReDim SidesInfo(0)
        ' A 0×0 DMatrix is the "no diagram" state that DibujarCorte, PhiRB_CheckedChanged and
        ' FullDiagram_Click test with UBound(DMatrix, 1) = 0.
        DMatrix = New Double(0, 0) {}
        Design = New String(0) {}
        Fibras = New Object(0, 0) {}
        SelectedEdge = New Object(0, 1) {}
        ReDim PickPointEdges(0)
        SectionType = ""
        b = 0 : h = 0 : Atotal = 0
        ' Scale and zoom go back to their defaults, and DrawOnCol_Panel stops the panel from
        ' drawing the section until new geometry is loaded.
        Col_Scale = 100
        ColZoom = False
        DrawOnCol_Panel = False
        Chart1.Series("Cut").Points.Clear()
        Chart1.Series("Points").Points.Clear()
        D3D.Series.Clear()
        RichTextBox1.Clear()
        For Each Rotulo As Label In New Label() {MxmaxLB, MymaxLB, MaxCLB, DCLB, FailLB, StressLB, VcmaxLB}
            Rotulo.Text = ""
        Next
        ' This button list is repeated in FullDiagram_Click, which enables it again after a
        ' successful diagram, so any change must be made in both places.
        For Each Boton As Button In New Button() {MP, TriDimensionalView, MM, IDoptions, Clock, CounterClock, Resize1, Resize2}
            Boton.Enabled = False
        Next
        FullDiagram.Enabled = False
        Angle_left.Enabled = False
        Angle_right.Enabled = False
    End Sub

    ''' <summary>
    ''' Prepara la sección para un diagrama pedido desde el modelo (GetInteraction): sección vacía,
    ''' zonas confinadas con la zona 1 por defecto, materiales de infodiagrama (f'c y fy en MPa) y
    ''' factores de reducción por defecto si no se han cargado.
    ''' </summary>
    Public Sub DiagramaAutomatico()
        ' Restorevariables keeps ZonasConfinadas, so this method replaces it with 101 empty rows
        ' (0 to 100) plus one default zone in row 0.
        Restorevariables()
        ZonasConfinadas = New Object(100, 11) {}
        ZC_Drawn = New Object(100, 6) {}
        ZonasConfinadas(0, 0) = If(LANG_M(86, 4) = "", "Zona 1", LANG_M(86, 4))
        ZonasConfinadas(0, 1) = True
        ' The lengths are scaled by IDUnitsConv(9), the factor the grid uses for coordinates.
        ' Fields 7 and 8 are scaled by IDUnitsConv(1), the factor the grid uses for bar areas.
        ZonasConfinadas(0, 2) = 0.3 * IDUnitsConv(9)
        ZonasConfinadas(0, 3) = 0.5 * IDUnitsConv(9)
        ZonasConfinadas(0, 4) = 0.15 * IDUnitsConv(9)
        ZonasConfinadas(0, 5) = 3
        ZonasConfinadas(0, 6) = 1
        ZonasConfinadas(0, 7) = 0.71 * IDUnitsConv(1)
        ZonasConfinadas(0, 8) = 0.71 * IDUnitsConv(1)
        ZonasConfinadas(0, 10) = 0.015
        ZonasConfinadas(0, 11) = False
        ' Slot 0 is Nothing so that Valores(i) lines up with Mander(i) for i = 1 to 16. Mander(1)
        ' is f'c (28), Mander(6) is fy (420) and Mander(8) becomes E.
        Dim Valores() As Object = {Nothing, 28, 0.85, 24870, 0.002, 0.005, 420, 550, 200000, 0.015, 0.1, 0.15, False, 490, 540, 200000, 0.025}
        For i = 1 To 16
            Mander(i) = Valores(i)
        Next
        ' A value from infodiagrama replaces the default only if it is numeric and positive.
        ' Otherwise f'c stays 28 and fy stays 420.
        If IsNumeric(infodiagrama(1)) AndAlso CDbl(infodiagrama(1)) > 0 Then Mander(1) = CDbl(infodiagrama(1))
        If IsNumeric(infodiagrama(2)) AndAlso CDbl(infodiagrama(2)) > 0 Then Mander(6) = CDbl(infodiagrama(2))
        ' Ec is rounded to one decimal. For the default f'c = 28 it gives 4700·√28 ≈ 24870.0,
        ' which matches the default in Valores.
        Mander(3) = Math.Round(4700 * Math.Sqrt(Mander(1)), 1)
        ' β1 drops 0.05 for every 7 above 28 and is clamped to the range 0.65 to 0.85. For
        ' example, f'c = 35 gives 0.80, f'c = 21 is clamped to 0.85, and f'c = 63 is clamped to
        ' 0.65.
        Mander(2) = Math.Max(0.65, Math.Min(0.85, 0.85 - 0.05 * (Mander(1) - 28) / 7))
        FC = Mander(1) : Fy = Mander(6) : Interaction_diagram_code.E = Mander(8) : B1 = Mander(2)
        ' A zero phi1 is taken to mean the reduction factors were never loaded, so the Strain
        ' dialog's default handler fills them in.
        If phi1 = 0 Then Strain.DefaultVal_Click(Nothing, EventArgs.Empty)
        Rbar = New Object(0) {}
        Bar = New GraphicsPath(0) {}
    End Sub

    'Refuerzo de RDataGrid (X, Y y área en unidades de la interfaz) a Rbar ("x;y;área", x e y internos)
    Public Sub Update_R_Click(sender As Object, e As EventArgs) Handles Update_R.Click
        ' The leading Nothing keeps Rbar 1-based. A grid row with any non-numeric cell is skipped,
        ' so Rbar indices match grid rows only when every row is complete.
        Dim Lista As New List(Of Object)
        Lista.Add(Nothing)
        For i = 0 To RDataGrid.RowCount - 1
            Dim c = RDataGrid.Rows(i).Cells
            If IsNumeric(c(0).Value) And IsNumeric(c(1).Value) And IsNumeric(c(2).Value) Then
                ' Coordinates are divided into internal units while the area stays in interface
                ' units. With IDUnitsConv(9) = 100, the row (30, 20, 5.1) becomes "0.3;0.2;5.1".
                Lista.Add(CDbl(c(0).Value) / IDUnitsConv(9) & ";" & CDbl(c(1).Value) / IDUnitsConv(9) & ";" & CDbl(c(2).Value))
            End If
        Next
        Rbar = Lista.ToArray()
        ' Bar gets one GraphicsPath slot per Rbar entry, with the same indexing that the hit tests
        ' in the mouse handlers rely on.
        Bar = New GraphicsPath(UBound(Rbar)) {}
        ' Preserve keeps the existing selection flags and trims or extends them to the new bar
        ' count.
        ReDim Preserve SelectedBars(UBound(Rbar))
        DrawOnREF_Panel = UBound(Rbar) > 0
        Centroide2(1)
        Cpanel.Refresh()
    End Sub

    'Rbar a RDataGrid en unidades de la interfaz
    Public Sub UpdateDataGridR()
        Dim Filas As New List(Of String())
        For i = 1 To UBound(Rbar)
            ' Empty entries are dropped. The coordinates are converted back to interface units,
            ' and the area string is copied unchanged because Rbar already holds it in interface
            ' units.
            If Rbar(i) <> Nothing Then Filas.Add(Split(Rbar(i), ";"))
        Next
        RDataGrid.RowCount = Filas.Count
        For i = 0 To Filas.Count - 1
            RDataGrid.Rows(i).Cells(0).Value = Math.Round(CDbl(Filas(i)(0)) * IDUnitsConv(9), 4)
            RDataGrid.Rows(i).Cells(1).Value = Math.Round(CDbl(Filas(i)(1)) * IDUnitsConv(9), 4)
            RDataGrid.Rows(i).Cells(2).Value = Filas(i)(2)
        Next
    End Sub

    '**************************************
    '*************** Diagrama y diseño
    '**************************************

    Public Sub FullDiagram_Click(sender As Object, e As EventArgs) Handles FullDiagram.Click, FullDiagram2.Click
        If UBound(Column_Sides) < 2 Then
            MsgBox(LANG_M(95, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        ' The grid is the editable source, so Rbar is rebuilt from it before the bar count is
        ' checked and the diagram is computed.
        Update_R_Click(Nothing, EventArgs.Empty)
        If UBound(Rbar) = 0 Then
            MsgBox(LANG_M(90, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        ' Paso del ángulo del eje neutro según la calidad elegida; las 24 profundidades por ángulo
        ' (d1_limit1 x d1_limit2) no cambian porque AngleCut las supone.
        Alpha_limit2 = If(LSpeed.Checked, 2, If(HSpeed.Checked, 10, 5))
        ' β1 is filled in only when it is still zero, using the same clamped formula as
        ' DiagramaAutomatico.
        If B1 = 0 Then B1 = Math.Max(0.65, Math.Min(0.85, 0.85 - 0.05 * (FC - 28) / 7))
        Me.Cursor = Cursors.WaitCursor
        Try
            Diagram()
            ' If Diagram produced no surface, the method returns with the buttons still disabled.
            ' Finally still restores the cursor.
            If UBound(DMatrix, 1) = 0 Then Exit Sub
            Diagrama3D()
            DibujarCorte()
            For Each Boton As Button In New Button() {MP, TriDimensionalView, MM, IDoptions, Clock, CounterClock, Resize1, Resize2}
                Boton.Enabled = True
            Next
            FullDiagram.Enabled = True
            IDToolStripStatusLabel.Text = LANG_M(69, 4)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Corte de la superficie en ActualAngle (con o sin ɸ) en Chart1, con las solicitaciones como
    ''' puntos (momento resultante, P).
    ''' </summary>
    Public Sub DibujarCorte()
        If UBound(DMatrix, 1) = 0 Then Exit Sub
        ' AngleCut fills M_P with the (moment, P) pairs of the cut at ActualAngle, either with ɸ
        ' or without it depending on PhiRB.
        AngleCut(ActualAngle, If(PhiRB.Checked, "phi", "nophi"))
        Chart1.Series("Cut").Points.Clear()
        For i = 0 To UBound(M_P, 1)
            ' Interior rows where both values are zero are skipped. The first and last rows are
            ' always plotted, so the curve keeps both of its ends.
            If i > 0 And i < UBound(M_P, 1) And M_P(i, 0) = 0 And M_P(i, 1) = 0 Then Continue For
            Chart1.Series("Cut").Points.AddXY(Math.Round(M_P(i, 0) * IDUnitsConv(4), 3), Math.Round(M_P(i, 1) * IDUnitsConv(3), 3))
        Next
        Chart1.Series("Points").Points.Clear()
        For i = 0 To UBound(Punto3D)
            Dim p = Split(Punto3D(i), ";")
            ' Each Punto3D entry is "Mx;My;P". It is plotted at the resultant moment, so "3;4;100"
            ' becomes the point (5, 100) before unit conversion.
            Chart1.Series("Points").Points.AddXY(Math.Round(Math.Sqrt(CDbl(p(0)) ^ 2 + CDbl(p(1)) ^ 2) * IDUnitsConv(4), 3), Math.Round(CDbl(p(2)) * IDUnitsConv(3), 3))
        Next
        ' The flag is set around the text write so that the TextChanged handler ignores its own
        ' update.
        ActualizandoAngulo = True
        Angle_val2.Text = ActualAngle
        ActualizandoAngulo = False
    End Sub

    ''' <summary>
    ''' Set only when the design loop finishes. An early exit from an empty diagram leaves it
    ''' unchanged.
    ''' </summary>
    Public SeccionDisenada As Boolean 'DesignSection llegó al final: RDataGrid, DCglobal y FailLB dan su resultado
    ''' <summary>
    ''' Diseño del refuerzo: prueba una misma barra en todas las posiciones, de la menor área de la
    ''' tabla de barras (Settings.DG) que cumple la cuantía mínima hacia arriba, hasta que la
    ''' relación demanda/capacidad de las solicitaciones sea 1.0 o menor.
    ''' </summary>
    Public Sub DesignSection(CuantiaMinima As Double)
        Update_R_Click(Nothing, EventArgs.Empty)
        ' nb is the bar count, because Rbar slot 0 is empty.
        Dim nb As Integer = UBound(Rbar)
        If nb = 0 Or Atotal = 0 Then
            MsgBox(LANG_M(90, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        Dim Areas As New List(Of Double)
        For k = 0 To Settings.DG.RowCount - 1
            If IsNumeric(Settings.DG.Rows(k).Cells(2).Value) Then Areas.Add(CDbl(Settings.DG.Rows(k).Cells(2).Value))
        Next
        ' The areas are sorted ascending, so the first area that passes the check is the lightest
        ' bar tried.
        Areas.Sort()
        ' The undo snapshot is taken before the loop overwrites every area in the grid.
        CambiosDI()
        ' The previous Designing value is restored in Finally, so a caller that was already
        ' designing keeps its flag even after an exit or an exception.
        Dim DisenandoAntes As Boolean = Designing
        Designing = True
        Try
            For Each Ab In Areas
                ' Ab is in cm² and Atotal in m². For 8 bars with a required ratio of 0.01 and
                ' Atotal = 0.16: Ab = 1.99 gives 0.001592 < 0.0016 and is skipped, while Ab = 2.84
                ' gives 0.002272 and is tried.
                If Ab * nb / 10000 < CuantiaMinima * Atotal Then Continue For
                For i = 0 To RDataGrid.RowCount - 1
                    ' Every bar gets the same area, converted into interface units and then read
                    ' back into Rbar by Update_R_Click.
                    RDataGrid.Rows(i).Cells(2).Value = Ab * IDUnitsConv(1)
                Next
                Update_R_Click(Nothing, EventArgs.Empty)
                Diagram()
                If UBound(DMatrix, 1) = 0 Then Exit Sub
                ' DCglobal, read on the next line, is the demand/capacity value in place after the
                ' demand points are applied to the new diagram.
                PuntosDiagrama.AplicarPtos3D_Click(Nothing, EventArgs.Empty)
                If DCglobal <= 1 Then Exit For
            Next
            ' If no area brought the ratio to 1.0 or less, the last area tried stays in the grid
            ' and FailLB reports the failure.
            If DCglobal > 1 Then FailLB.Text = LANG_M(110, 4)
            SeccionDisenada = True
        Finally
            Designing = DisenandoAntes
        End Try
    End Sub

    Private Sub DesignButton_Click(sender As Object, e As EventArgs) Handles DesignButton.Click, DesignButton2.Click
        ' The required minimum steel ratio is 1% of the gross area.
        DesignSection(0.01)
    End Sub

    Private Sub PhiRB_CheckedChanged(sender As Object, e As EventArgs) Handles PhiRB.CheckedChanged
        ' The view is redrawn only when a diagram exists and no diagram computation is running.
        If UBound(DMatrix, 1) > 0 And Not BussyDiagram Then
            Diagrama3D()
            DibujarCorte()
        End If
    End Sub

    Private Sub Angle_left_Click(sender As Object, e As EventArgs) Handles Angle_left.Click, Angle_left2.Click
        ' Adding 355 instead of subtracting 5 keeps the angle non-negative, so 0 steps to 355.
        ActualAngle = (ActualAngle + 355) Mod 360
        DibujarCorte()
    End Sub

    Private Sub Angle_right_Click(sender As Object, e As EventArgs) Handles Angle_right.Click, Angle_right2.Click
        ' Stepping right wraps around, so 355 becomes 0.
        ActualAngle = (ActualAngle + 5) Mod 360
        DibujarCorte()
    End Sub

    Private Sub Angle_val2_TextChanged(sender As Object, e As EventArgs) Handles Angle_val2.TextChanged
        ' Non-numeric text is ignored, and so is text that DibujarCorte itself writes.
        If ActualizandoAngulo Or Not IsNumeric(Angle_val2.Text) Then Exit Sub
        ' The double Mod maps any input into the range 0 to 359. For example, -30 becomes 330 and
        ' 400 becomes 40.
        ActualAngle = ((CDbl(Angle_val2.Text) Mod 360) + 360) Mod 360
        DibujarCorte()
    End Sub

    Private Sub MomentCurvature_Click(sender As Object, e As EventArgs) Handles MomentCurvature.Click, MomentCurvature2.Click, MP.Click
        ' The moment-curvature window needs the same minimum of two sides as the interaction
        ' diagram.
        If UBound(Column_Sides) < 2 Then
            MsgBox(LANG_M(95, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        Update_R_Click(Nothing, EventArgs.Empty)
        ' Only the MP button passes the current cut angle. The menu entries keep whatever angle
        ' M_PHI already shows.
        If sender Is MP Then M_PHI.ANGULO.Text = ActualAngle
        M_PHI.Show()
        M_PHI.BringToFront()
    End Sub

    Private Sub Results_Click(sender As Object, e As EventArgs) Handles Results.Click
        RESULTS_ID.ShowDialog()
    End Sub

    Private Sub TriDimensionalView_Click(sender As Object, e As EventArgs) Handles TriDimensionalView.Click
        PuntosDiagrama.ShowDialog()
    End Sub

    '**************************************
    '*************** Materiales, unidades, zonas
    '**************************************

    ' La barra abre el cuadro rápido (f'c, fy, E; su botón Avanzado abre DIMateriales); la cinta, el completo.
    Private Sub Materials_Click(sender As Object, e As EventArgs) Handles Materials.Click
        DIMateriales_Qck.ShowDialog()
    End Sub

    Private Sub Materials2_Click(sender As Object, e As EventArgs) Handles Materials2.Click
        DIMateriales.ShowDialog()
    End Sub

    Private Sub Strains_Click(sender As Object, e As EventArgs) Handles Strains.Click, Strains2.Click
        Strain.ShowDialog()
    End Sub

    'Cambia el idioma de la interfaz y guarda la elección (LANG.txt en SysVar(10), como al cargar)
    Private Sub LangLB_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LangLB.LinkClicked
        ChooseLang.ShowDialog()
        ' The language code is the second space-separated word of the chosen item. An item with a
        ' single word leaves the language unchanged.
        Dim Partes() As String = Split(ChooseLang.ComboBox1.Text, " ")
        If UBound(Partes) < 1 Then Exit Sub
        Try
            ' A failed write is ignored, and the language is still applied for this session.
            IO.File.WriteAllText(CStr(SysVar(10)) & "LANG.txt", Partes(1))
        Catch
        End Try
        LanguageID(Partes(1))
    End Sub

    Private Sub UnitsLB_Click(sender As Object, e As EventArgs) Handles UnitsLB.Click
        UNITS.ShowDialog()
    End Sub

    Private Sub AddZC_Click(sender As Object, e As EventArgs) Handles AddZC.Click, AddZC2.Click
        AgregarZC.ShowDialog()
    End Sub

    '**************************************
    '*************** Geometría de la sección
    '**************************************

    Private Sub RectangularToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RectangularToolStripMenuItem.Click, RectangularToolStripMenuItem2.Click, RectangularToolStripMenuItem1.Click, RectangularToolStripMenuItem12.Click
        ' Only the menu items ending in 1 and 12 set AddSectionclick. All the other entries clear
        ' it.
        AddSectionclick = (sender Is RectangularToolStripMenuItem1 Or sender Is RectangularToolStripMenuItem12)
        SeccionesPredeterminadas.Rectangular_section_Click(sender, e)
    End Sub

    Private Sub CircularToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CircularToolStripMenuItem.Click, CircularToolStripMenuItem2.Click, CircularToolStripMenuItem1.Click, CircularToolStripMenuItem12.Click
        AddSectionclick = (sender Is CircularToolStripMenuItem1 Or sender Is CircularToolStripMenuItem12)
        SeccionesPredeterminadas.Circular_section_Click(sender, e)
    End Sub

    Private Sub IrregularToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IrregularToolStripMenuItem.Click, IrregularToolStripMenuItem2.Click, IrregularToolStripMenuItem1.Click, IrregularToolStripMenuItem12.Click
        AddSectionclick = (sender Is IrregularToolStripMenuItem1 Or sender Is IrregularToolStripMenuItem12)
        CoordenadasDI.ShowDialog()
        ' The irregular dialog is modal, so the flag is cleared here once it closes.
        AddSectionclick = False
    End Sub

    Private Sub ModificarCoordenadas_Click(sender As Object, e As EventArgs) Handles ModificarCoordenadasToolStripMenuItem.Click
        EditarCoordenadasDI.ShowDialog()
    End Sub

    '**************************************
    '*************** Refuerzo
    '**************************************

    Private Sub LibreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LibreToolStripMenuItem.Click, LibreToolStripMenuItem2.Click
        ' While this mode is on, MouseDown starts no selection rectangle and MouseClick adds bars.
        ' Escape and closing the form turn the mode off.
        AddBarFunction = True
        IDToolStripStatusLabel.Text = LANG_M(72, 4)
    End Sub

    Private Sub ArregloCircular_Click(sender As Object, e As EventArgs) Handles ArregloCircularToolStripMenuItem.Click, ArregloCircularToolStripMenuItem2.Click
        Arreglo_barras.Modo = "Circular"
        Arreglo_barras.ShowDialog()
    End Sub

    Private Sub ArregloRectangular_Click(sender As Object, e As EventArgs) Handles ArregloRectangularToolStripMenuItem.Click, ArregloRectangularToolStripMenuItem2.Click
        Arreglo_barras.Modo = "Rectangular"
        Arreglo_barras.ShowDialog()
    End Sub

    'Área de barra para añadir: la de la última fila, o la quinta barra de la tabla de Settings
    Private Function AreaBarraPorDefecto() As Double
        ' The last row's area is already in interface units, so it is returned as is.
        If RDataGrid.RowCount > 0 AndAlso IsNumeric(RDataGrid.Rows(RDataGrid.RowCount - 1).Cells(2).Value) Then Return RDataGrid.Rows(RDataGrid.RowCount - 1).Cells(2).Value
        ' Otherwise the fifth row of Settings.DG is used, or its last row if there are fewer than
        ' five. That value is converted into interface units.
        Return Settings.DG.Rows(Math.Min(4, Settings.DG.RowCount - 1)).Cells(2).Value * IDUnitsConv(1)
    End Function

    Private Sub FastAdd_Click(sender As Object, e As EventArgs) Handles FastAdd.Click
        ' The new bar is placed at the origin, for the user to edit in the grid.
        RDataGrid.Rows.Add(0, 0, AreaBarraPorDefecto())
    End Sub

    'Copiar, mover, espejo y cambio de área de las barras seleccionadas (CopyMoveMirror sobre Rbar)
    Private Sub ModificarBarras_Click(sender As Object, e As EventArgs) Handles CopyBar.Click, MoveBar.Click, MirrorBar.Click, TypeBar.Click, CopiarRefuerzoToolStripMenuItem.Click, MoverRefuerzoToolStripMenuItem.Click, EspejoDeRefuerzoToolStripMenuItem.Click, CambiarDeBarraToolStripMenuItem.Click
        If sender Is CopyBar Or sender Is CopiarRefuerzoToolStripMenuItem Then
            CopyMoveMirror.ModifyType = "CopyBar"
        ElseIf sender Is MoveBar Or sender Is MoverRefuerzoToolStripMenuItem Then
            CopyMoveMirror.ModifyType = "MoveBar"
        ElseIf sender Is MirrorBar Or sender Is EspejoDeRefuerzoToolStripMenuItem Then
            CopyMoveMirror.ModifyType = "MirrorBar"
        Else
            ' TypeBar and its menu entry fall through to this branch.
            CopyMoveMirror.ModifyType = "TypeBar"
        End If
        'Las pestañas del cuadro no se ven: se abre la de la orden (desplazamiento, espejo o área). Con el
        'control ya creado (Handle), Mono oculta también la pestaña anterior al cambiarla
        If CopyMoveMirror.TabControl1.Handle <> IntPtr.Zero Then CopyMoveMirror.TabControl1.SelectedIndex = If(CopyMoveMirror.ModifyType = "MirrorBar", 1, If(CopyMoveMirror.ModifyType = "TypeBar", 2, 0))
        ' The selection array is resized to Rbar before the dialog receives both arrays.
        ReDim Preserve SelectedBars(UBound(Rbar))
        CopyMoveMirror.MainSender = Rbar
        CopyMoveMirror.BarsVector = SelectedBars
        CopyMoveMirror.SenderChar = ";"
        CopyMoveMirror.ShowDialog()
        ' Afterwards Rbar, Bar and the selection array are rebuilt from RDataGrid.
        Update_R_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Sub MoverPuntosSeleccionado_Click(sender As Object, e As EventArgs) Handles MoverPuntosSeleccionado.Click
        CopyMoveMirror.ModifyType = "MoverPuntosSeleccionado"
        CopyMoveMirror.SenderChar = ";"
        CopyMoveMirror.ShowDialog()
    End Sub

    Private Sub DeleteBar_Click(sender As Object, e As EventArgs) Handles DeleteBar.Click, EliminarRefuerzoToolStripMenuItem.Click
        ' With no bar selected there is nothing to delete and no undo snapshot is taken.
        If Array.IndexOf(SelectedBars, True) < 0 Then Exit Sub
        CambiosDI()
        Dim Quedan As New List(Of Object)
        Quedan.Add(Nothing)
        For i = 1 To UBound(Rbar)
            ' Bars beyond the end of the selection array count as unselected and are kept.
            If Not (i <= UBound(SelectedBars) AndAlso SelectedBars(i)) Then Quedan.Add(Rbar(i))
        Next
        Rbar = Quedan.ToArray()
        SelectedBars = New Boolean(UBound(Rbar)) {}
        ' The order matters. UpdateDataGridR writes the reduced Rbar into the grid, and
        ' Update_R_Click then rebuilds Rbar and Bar from that grid.
        ComandosDeBarras()
        UpdateDataGridR()
        Update_R_Click(Nothing, EventArgs.Empty)
    End Sub

    'Copiar, mover, espejo, cambio de área y eliminar (menú contextual y barra) solo con alguna barra seleccionada
    Private Sub ComandosDeBarras()
        For Each Item In {CopyBar, MoveBar, MirrorBar, TypeBar, DeleteBar, CopiarRefuerzoToolStripMenuItem, MoverRefuerzoToolStripMenuItem, EspejoDeRefuerzoToolStripMenuItem, CambiarDeBarraToolStripMenuItem, EliminarRefuerzoToolStripMenuItem}
            ' All ten commands are enabled together, and only when at least one bar is selected.
            Item.Enabled = Array.IndexOf(SelectedBars, True) >= 0
        Next
    End Sub

    Private Sub CambiarTamañoDelTexto_Click(sender As Object, e As EventArgs) Handles CambiarTamañoDelTextoToolStripMenuItem.Click
        ' The dialog offers the current font size as its default answer. Non-numeric or
        ' non-positive input leaves the font unchanged.
        Dim Tamaño = InputBox(LANG_M(83, 4), LANG_M(84, 4), Dfont.Size)
        If IsNumeric(Tamaño) AndAlso CSng(Tamaño) > 0 Then
            Dfont = New Font("Lucida Console", CSng(Tamaño))
            Cpanel.Refresh()
        End If
    End Sub

    Private Sub TextosBarras_Click(sender As Object, e As EventArgs) Handles OcultarTextosDeBarrasInferiores.Click, ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Click
        Dim Item As ToolStripMenuItem = sender
        ' The menu item's checked state is toggled, then the panel is repainted.
        Item.Checked = Not Item.Checked
        Cpanel.Refresh()
    End Sub

    '**************************************
    '*************** Panel de dibujo
    '**************************************

    'Punto de pantalla a coordenadas de la sección (origen en la esquina inferior izquierda de la caja)
    Private Function PantallaASeccion(X As Single, Y As Single) As PointF
        ' MinX is the screen x of the section's left edge, with the section centred in the panel.
        ' With scale 100, a panel 400 wide, b = 0.4 and XLeftDown = 0, MinX = 180, so a click at X
        ' = 200 maps to 0.2.
        Dim MinX As Double = XLeftDown * Col_Scale + Cpanel.Width / 2 - b * Col_Scale / 2
        Dim MinYf As Double = Cpanel.Height - (YUpRight * Col_Scale + Cpanel.Height / 2 - h * Col_Scale / 2)
        ' Screen Y grows downward, so Y is flipped to measure upward from the bottom of the box.
        Return New PointF(CSng((X - MinX) / Col_Scale), CSng((Cpanel.Height - Y - MinYf) / Col_Scale))
    End Function

    Private Sub Cpanel_MouseDown(sender As Object, e As MouseEventArgs) Handles Cpanel.MouseDown
        If e.Button <> MouseButtons.Left Or AddBarFunction Then Exit Sub
        Selecting = True
        ' Both corners start at the press point. MouseMove then drags the second corner, and the
        ' timer repaints the rectangle while it moves.
        SelectionXY(1) = e.X : SelectionXY(2) = e.Y : SelectionXY(3) = e.X : SelectionXY(4) = e.Y
        SelectionTimer.Start()
    End Sub

    Private Sub Cpanel_MouseMove(sender As Object, e As MouseEventArgs) Handles Cpanel.MouseMove
        If Selecting Then SelectionXY(3) = e.X : SelectionXY(4) = e.Y
        ' Cursor coordinates are shown only when the section is drawn and the scale is positive.
        If Col_Scale > 0 And DrawOnCol_Panel Then
            Dim p = PantallaASeccion(e.X, e.Y)
            MCoordinates.Text = Math.Round(p.X * IDUnitsConv(9), 3) & "; " & Math.Round(p.Y * IDUnitsConv(9), 3)
        End If
    End Sub

    'Selecciona las barras y vértices cuyo centro queda dentro del rectángulo arrastrado
    Private Sub Cpanel_MouseUp(sender As Object, e As MouseEventArgs) Handles Cpanel.MouseUp
        If Not Selecting Then Exit Sub
        Selecting = False
        SelectionTimer.Stop()
        ' A movement of 3 pixels or less on both axes is treated as a click and left to
        ' MouseClick.
        If Math.Abs(SelectionXY(1) - SelectionXY(3)) > 3 Or Math.Abs(SelectionXY(2) - SelectionXY(4)) > 3 Then
            Dim Caja As New RectangleF(Math.Min(SelectionXY(1), SelectionXY(3)), Math.Min(SelectionXY(2), SelectionXY(4)), Math.Abs(SelectionXY(1) - SelectionXY(3)), Math.Abs(SelectionXY(2) - SelectionXY(4)))
            ReDim Preserve SelectedBars(UBound(Bar))
            For i = 1 To UBound(Bar)
                If Bar(i) IsNot Nothing Then
                    Dim r = Bar(i).GetBounds()
                    ' The rectangle only adds to the bar selection and never clears flags that
                    ' were already set.
                    If Caja.Contains(r.X + r.Width / 2, r.Y + r.Height / 2) Then SelectedBars(i) = True
                End If
            Next
            ' The vertex selection is rebuilt on every drag, so earlier vertex picks are replaced
            ' rather than accumulated like bars.
            SelectedEdge = New Object(UBound(PickPointEdges), 1) {}
            For j = 1 To UBound(PickPointEdges)
                If PickPointEdges(j) IsNot Nothing Then
                    Dim r = PickPointEdges(j).GetBounds()
                    Dim Centro As New PointF(r.X + r.Width / 2, r.Y + r.Height / 2)
                    ' The screen centre of the vertex marker is stored next to its flag.
                    If Caja.Contains(Centro) Then SelectedEdge(j, 0) = True : SelectedEdge(j, 1) = Centro
                End If
            Next
        End If
        ComandosDeBarras()
        Cpanel.Refresh()
    End Sub

    ''' <summary>
    ''' Con "Libre" activo añade una barra en el punto; si no, un clic sobre una barra la
    ''' selecciona y un segundo clic sobre la barra ya seleccionada abre su edición.
    ''' </summary>
    Private Sub Cpanel_MouseClick(sender As Object, e As MouseEventArgs) Handles Cpanel.MouseClick
        If e.Button <> MouseButtons.Left Then Exit Sub
        If AddBarFunction Then
            ' A bar can be added only when a section is drawn, because the screen-to-section
            ' mapping depends on it.
            If Not DrawOnCol_Panel Then Exit Sub
            Dim p = PantallaASeccion(e.X, e.Y)
            CambiosDI()
            ' The point is converted into interface units and rounded to 4 decimals to match the
            ' grid.
            RDataGrid.Rows.Add(Math.Round(p.X * IDUnitsConv(9), 4), Math.Round(p.Y * IDUnitsConv(9), 4), AreaBarraPorDefecto())
            Update_R_Click(Nothing, EventArgs.Empty)
            Exit Sub
        End If
        For i = 1 To UBound(Bar)
            If Bar(i) IsNot Nothing AndAlso Bar(i).IsVisible(e.X, e.Y) Then
                ReDim Preserve SelectedBars(UBound(Bar))
                ' A second click on a bar that is already selected opens its edit dialog. The
                ' coordinates are converted into interface units and the area is passed as stored.
                If SelectedBars(i) Then
                    Dim v = Split(Rbar(i), ";")
                    ModifyDeleteBar.CurrentBar_ModidyDeleteBar = i
                    ModifyDeleteBar.Xbartxtbox.Text = CDbl(v(0)) * IDUnitsConv(9)
                    ModifyDeleteBar.Ybartxtbox.Text = CDbl(v(1)) * IDUnitsConv(9)
                    ModifyDeleteBar.BarDiametertextbox.Text = v(2)
                    ModifyDeleteBar.textsizeTB.Text = Dfont.Size
                    ModifyDeleteBar.ShowDialog()
                Else
                    SelectedBars(i) = True
                End If
                ComandosDeBarras()
                Cpanel.Refresh()
                ' Only the first bar under the cursor is handled.
                Exit Sub
            End If
        Next
    End Sub

    Private Sub Cpanel_MouseWheel(sender As Object, e As MouseEventArgs) Handles Cpanel.MouseWheel
        ' Each wheel notch scales by 1.2 in either direction, so one notch in and one notch out
        ' restore the scale.
        Zoom(If(e.Delta > 0, 1.2, 1 / 1.2))
    End Sub

    Private Sub Zoom(Factor As Double)
        ' Zooming in past a scale of 20000 is refused with a message. Zooming out has no lower
        ' bound.
        If Col_Scale * Factor > 20000 Then
            IDToolStripStatusLabel.Text = LANG_M(109, 4)
            Exit Sub
        End If
        ColZoom = True
        Col_Scale = Col_Scale * Factor
        Cpanel.Refresh()
    End Sub

    Private Sub Zin_Click(sender As Object, e As EventArgs) Handles Zin.Click, Zin2.Click
        Zoom(1.2)
    End Sub

    Private Sub Zout_Click(sender As Object, e As EventArgs) Handles Zout.Click, Zout2.Click
        Zoom(1 / 1.2)
    End Sub

    Private Sub ZoomAll_Click(sender As Object, e As EventArgs) Handles ZoomAll.Click, ZoomAll2.Click
        ' ZoomAll clears ColZoom, which the zoom methods set, and repaints.
        ColZoom = False
        Cpanel.Refresh()
    End Sub

    Private Sub SelectionTimer_Tick(sender As Object, e As EventArgs) Handles SelectionTimer.Tick
        ' The timer stops itself once the selection has ended elsewhere.
        If Selecting Then Cpanel.Refresh() Else SelectionTimer.Stop()
    End Sub

    Private Sub I_DIAG_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Cpanel.Refresh()
    End Sub

    Private Sub I_DIAG_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            AddBarFunction = False
            Selecting = False
            SelectedBars = New Boolean(UBound(Rbar)) {}
            ' The vertex flags are cleared with a size taken from SidesInfo.
            SelectedEdge = New Object(UBound(SidesInfo), 1) {}
            ComandosDeBarras()
            IDToolStripStatusLabel.Text = LANG_M(69, 4)
            Cpanel.Refresh()
        ElseIf e.KeyCode = Keys.Delete And Not RDataGrid.Focused Then
            DeleteBar_Click(Nothing, EventArgs.Empty)
        End If
    End Sub

    Private Sub I_DIAG_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        AddBarFunction = False
        Selecting = False
        SelectionTimer.Stop()
    End Sub

    '**************************************
    '*************** Deshacer, abrir y guardar
    '**************************************

    'Vuelve al estado guardado por el último CambiosDI
    Private Sub Undo_Click(sender As Object, e As EventArgs) Handles Undo.Click, Undo2.Click
        ' CurrentUndoDI counts the stored snapshots. When it is zero there is nothing to undo.
        If CurrentUndoDI < 1 Then Exit Sub
        Dim k As Integer = CurrentUndoDI
        ' Snapshot slots 0 to 13 hold the section state. Slot 12 holds the grid rows, which are
        ' re-added below.
        Column_Sides = UndoDI(0, k) : SidesInfo = UndoDI(1, k) : Rbar = UndoDI(2, k)
        ZC_Drawn = UndoDI(3, k) : ZonasConfinadas = UndoDI(4, k) : Mander = UndoDI(5, k)
        FC = UndoDI(6, k) : Fy = UndoDI(7, k) : Interaction_diagram_code.E = UndoDI(8, k)
        b = UndoDI(9, k) : h = UndoDI(10, k) : SectionType = UndoDI(11, k) : B1 = UndoDI(13, k)
        RDataGrid.Rows.Clear()
        For Each Fila As Object() In UndoDI(12, k)
            RDataGrid.Rows.Add(Fila)
        Next
        CurrentUndoDI -= 1
        ' Fibras is cleared so that the next diagram rebuilds its fibres from the restored
        ' geometry.
        Fibras = New Object(0, 0) {}
        Update_R_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Archivo de sección (texto): SECCION_DI, tipo, "f'c;fy;Es;β1" (MPa), Mander, LADOS n y n
    ''' líneas "x1;y1;x2;y2;figura" (m), BARRAS m y m líneas "x;y;área" (m, cm²), ZONAS k y k
    ''' líneas "zona confinada|zona dibujada" con sus campos separados por ";".
    ''' </summary>
    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click, Save2.Click
        Dim Dialogo As New SaveFileDialog With {.Filter = "Sección (*.sec)|*.sec|*.*|*.*"}
        If Dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            Dim L As New List(Of String) From {"SECCION_DI", SectionType, FC & ";" & Fy & ";" & Interaction_diagram_code.E & ";" & B1}
            ' Mander is written including slot 0, which is Nothing and becomes an empty field.
            ' AbrirSeccion skips that field by reading from index 1.
            L.Add(String.Join(";", Mander.Select(Function(v) CStr(v))))
            ' Because slot 0 is unused, UBound is the number of sides that follow.
            L.Add("LADOS " & UBound(Column_Sides))
            For i = 1 To UBound(Column_Sides)
                L.Add(Column_Sides(i, 1) & ";" & Column_Sides(i, 2) & ";" & Column_Sides(i, 3) & ";" & Column_Sides(i, 4) & ";" & Column_Sides(i, 5))
            Next
            L.Add("BARRAS " & UBound(Rbar))
            For i = 1 To UBound(Rbar)
                Dim v = Split(Rbar(i), ";")
                ' Coordinates in Rbar are already internal units. Only the area is divided back
                ' out of interface units.
                L.Add(v(0) & ";" & v(1) & ";" & CDbl(v(2)) / IDUnitsConv(1))
            Next
            Dim Zonas As New List(Of String)
            For i = 0 To UBound(ZonasConfinadas, 1)
                ' Only zone rows with a name are written, so the saved count can be smaller than
                ' 101.
                If ZonasConfinadas(i, 0) <> Nothing Then
                    Dim z(11) As String, d(5) As String
                    For j = 0 To 11 : z(j) = CStr(ZonasConfinadas(i, j)) : Next
                    ' Drawn-zone row i+1 belongs to zone i. If it is missing, six empty fields are
                    ' written.
                    If i + 1 <= UBound(ZC_Drawn, 1) Then
                        For j = 0 To 5 : d(j) = CStr(ZC_Drawn(i + 1, j)) : Next
                    End If
                    Zonas.Add(String.Join(";", z) & "|" & String.Join(";", d))
                End If
            Next
            L.Add("ZONAS " & Zonas.Count)
            L.AddRange(Zonas)
            IO.File.WriteAllLines(Dialogo.FileName, L)
        Catch ex As Exception
            MsgBox(LANG_M(85, 4), MsgBoxStyle.Critical, LANG_M(93, 4))
        End Try
    End Sub

    Private Sub Open_Click(sender As Object, e As EventArgs) Handles Open.Click, Open2.Click
        Dim Dialogo As New OpenFileDialog With {.Filter = "Sección (*.sec)|*.sec|*.*|*.*"}
        If Dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        AbrirSeccion(Dialogo.FileName)
    End Sub

    'Texto guardado a su valor: vacío a Nothing, número a Double, True/False a Boolean
    Private Function ValorGuardado(Texto As String) As Object
        ' An empty field becomes Nothing, which mirrors the CStr(Nothing) that Save_Click writes
        ' for empty values.
        If Texto = "" Then Return Nothing
        If Texto = "True" Or Texto = "False" Then Return CBool(Texto)
        If IsNumeric(Texto) Then Return CDbl(Texto)
        Return Texto
    End Function

    Public Sub AbrirSeccion(Archivo As String)
        Try
            Dim L = IO.File.ReadAllLines(Archivo)
            ' A wrong header goes to the Catch and shows the read-error message before anything is
            ' changed.
            If L(0) <> "SECCION_DI" Then Throw New Exception
            ' The undo snapshot is taken before the section is cleared, so Undo can bring the
            ' previous section back, including after a read that fails partway.
            CambiosDI()
            Restorevariables()
            SectionType = L(1)
            Dim m = Split(L(2), ";")
            FC = m(0) : Fy = m(1) : Interaction_diagram_code.E = m(2) : B1 = m(3)
            Dim v = Split(L(3), ";")
            ' Reading starts at 1 and stops at the shorter of the saved list and Mander.
            For i = 1 To Math.Min(UBound(v), UBound(Mander))
                Mander(i) = ValorGuardado(v(i))
            Next
            ' n comes from the second word of "LADOS n". r is the index of the next line to read.
            Dim n As Integer = Split(L(4), " ")(1), r As Integer = 5
            ReDim Column_Sides(n, 5)
            ReDim SidesInfo(n)
            For i = 1 To n
                v = Split(L(r), ";") : r += 1
                For j = 0 To 3 : Column_Sides(i, j + 1) = CDbl(v(j)) : Next
                Column_Sides(i, 5) = v(4)
                ' SidesInfo(i) keeps the raw side line.
                SidesInfo(i) = L(r - 1)
            Next
            n = Split(L(r), " ")(1) : r += 1
            RDataGrid.Rows.Clear()
            For i = 1 To n
                v = Split(L(r), ";") : r += 1
                ' The grid is filled in interface units. Rbar is derived from it by Update_R_Click
                ' at the end.
                RDataGrid.Rows.Add(CDbl(v(0)) * IDUnitsConv(9), CDbl(v(1)) * IDUnitsConv(9), CDbl(v(2)) * IDUnitsConv(1))
            Next
            n = Split(L(r), " ")(1) : r += 1
            ZonasConfinadas = New Object(100, 11) {}
            ZC_Drawn = New Object(100, 6) {}
            For i = 0 To n - 1
                Dim Partes = Split(L(r), "|") : r += 1
                Dim z = Split(Partes(0), ";"), d = Split(Partes(1), ";")
                For j = 0 To 11 : ZonasConfinadas(i, j) = ValorGuardado(z(j)) : Next
                ' Zone i pairs with drawn row i+1, the same offset Save_Click used.
                For j = 0 To 5 : ZC_Drawn(i + 1, j) = ValorGuardado(d(j)) : Next
            Next
            ConcreteFC_Label.Text = "F'c = " & FC * IDUnitsConv(5) & " " & IDUnits(5)
            SteelStress_label.Text = "Fy = " & Fy * IDUnitsConv(5) & " " & IDUnits(5)
            Beta1_label.Text = "β1 = " & B1
            ' Centroide2(1) runs on the loaded geometry before Update_R_Click rebuilds Rbar and
            ' repaints.
            Centroide2(1)
            FullDiagram.Enabled = True
            Update_R_Click(Nothing, EventArgs.Empty)
        Catch ex As Exception
            ' Any missing or malformed line shows the read-error message. State already loaded
            ' stays as it is, and Undo returns to the previous section.
            MsgBox(LANG_M(75, 4), MsgBoxStyle.Critical, LANG_M(76, 4))
        End Try
    End Sub

End Class
