'Comandos de columnas y muros de la ventana principal
Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>Redibuja los paneles de la columna actual y la planta.</summary>
    Public Sub RefreshAllColumns()
        ' The scale, path arrays and Wall_T are rebuilt before any panel repaints, so each panel
        ' refreshed below reads geometry that matches the current rows of ColGeomDG.
        ConstruirEsquemaColumnas()
        For Each Panel As Control In {EsquemaColumnasPanel, AceroVColumnasPanel, DisenoColumnaPanel, AceroT1ColumnasPanel, AceroT2ColumnasPanel, ColumnPlan}
            ' Each control is checked for Nothing before Refresh, so a panel that does not exist
            ' yet is skipped instead of throwing.
            If Panel IsNot Nothing Then Panel.Refresh()
        Next
    End Sub

    'Redibujo al terminar de cargar un elemento (SelectColumn)
    Public Sub UpdateVisuals()
        RefreshAllColumns()
    End Sub

    '------------------------- Tabla y selección -------------------------

    Private Sub RibbonColActual_TextBoxTextChanged(sender As Object, e As EventArgs) Handles RibbonColActual.TextBoxTextChanged
        ' Every text change in the current-element box reloads the element through SelectColumn,
        ' so typing or picking a name switches the grids and panels to that element.
        SelectColumn(False)
    End Sub

    Private Sub RibbonGrupoColActual_TextBoxTextChanged(sender As Object, e As EventArgs) Handles RibbonGrupoColActual.TextBoxTextChanged
        ' A change of group only repaints the plan; the element grids are not reloaded.
        ColumnPlan.Refresh()
    End Sub

    ''' <summary>
    ''' Linear search for an exact text match: the first match becomes the selected item, and with
    ''' no match the selection is left unchanged.
    ''' </summary>
    Private Sub SeleccionarElemento(Nombre As String)
        For Each Item As RibbonItem In RibbonColActual.DropDownItems
            If Item.Text = Nombre Then RibbonColActual.SelectedItem = Item : Exit Sub
        Next
    End Sub

    Private Sub RibbonAddCol_Click(sender As Object, e As EventArgs) Handles RibbonAddCol.Click
        CrearCol()
    End Sub

    Private Sub RibbonDeleteCol_Click(sender As Object, e As EventArgs) Handles RibbonDeleteCol.Click
        DeleteCol(Av_Vertical, True)
    End Sub

    ''' <summary>
    ''' Cambia el nombre del elemento actual, o el del muro cuando el muro es lo seleccionado.
    ''' </summary>
    Private Sub RibbonCambiarNombreCol_Click(sender As Object, e As EventArgs) Handles RibbonCambiarNombreCol.Click
        Dim Actual As String = RibbonColActual.TextBoxText
        ' An empty box means no element is loaded, so there is nothing to rename.
        If Actual = "" Then MsgBox("Ninguna columna seleccionada", MsgBoxStyle.Exclamation) : Exit Sub
        Dim Nuevo As String = Trim(InputBox("Nuevo nombre", "Cambiar nombre", Actual))
        ' InputBox returns an empty string on Cancel, so cancelling exits here just as leaving the
        ' name unchanged does.
        If Nuevo = "" Or Nuevo = Actual Then Exit Sub
        ' Names are later joined into comma-separated lists (RibbonCF_TodasCol passes them to Cf
        ' that way), and Av_Vertical fields are split on commas and hyphens, so these characters
        ' would break those lists.
        If InStr(Nuevo, ",") > 0 Or InStr(Nuevo, "-") > 0 Or InStr(Nuevo, ";") > 0 Then
            MsgBox("Nombre no válido. No use comas, guiones ni punto y coma", MsgBoxStyle.Exclamation) : Exit Sub
        End If
        ' The new name must not match any element name (field 3) or wall name (field 1) in any row
        ' of Av_Vertical.
        For i = 0 To UBound(Av_Vertical, 2)
            If CStr(Av_Vertical(3, i)) = Nuevo Or CStr(Av_Vertical(1, i)) = Nuevo Then
                MsgBox("Ya existe un elemento con el nombre " & Nuevo, MsgBoxStyle.Exclamation) : Exit Sub
            End If
        Next
        Cambios_Col()
        ' The element is treated as a wall when the name in the box is the wall name stored in
        ' field 1 of the current row, not the element name in field 3.
        Dim EsMuro As Boolean = CStr(Av_Vertical(1, ColumnIndex)) = Actual
        ' A wall can span several rows of Av_Vertical, so every row carrying the old wall name is
        ' renamed; for a column only field 3 of the current row changes. For example, wall "M1"
        ' stored in rows 4 and 5 gets the new name in field 1 of both rows.
        For i = 0 To UBound(Av_Vertical, 2)
            If EsMuro Then
                If CStr(Av_Vertical(1, i)) = Actual Then Av_Vertical(1, i) = Nuevo
                'El muro importado lleva su nombre también en el campo 3
                If CStr(Av_Vertical(3, i)) = Actual Then Av_Vertical(3, i) = Nuevo
            ElseIf i = ColumnIndex Then
                Av_Vertical(3, i) = Nuevo
            End If
        Next
        ' The element list is rebuilt from Av_Vertical, and the renamed entry is then selected
        ' again by its new name.
        FillColumnas()
        SeleccionarElemento(Nuevo)
    End Sub

    Private Sub RibbonAgruparColumna_Click(sender As Object, e As EventArgs) Handles RibbonAgruparColumna.Click
        AgruparColumnas.ShowDialog()
    End Sub

    Private Sub RibbonsSOLI_COL_Click(sender As Object, e As EventArgs) Handles RibbonsSOLI_COL.Click
        ' Both this check and the next compare against an empty box, which means no element is
        ' loaded.
        If RibbonColActual.TextBoxText = "" Then MsgBox("Ninguna columna seleccionada", MsgBoxStyle.Exclamation) : Exit Sub
        SolicitacionesVertical.ShowDialog()
    End Sub

    Private Sub RibbonColSeccion_Click(sender As Object, e As EventArgs) Handles RibbonColSeccion.Click
        If RibbonColActual.TextBoxText = "" Then MsgBox("Ninguna columna seleccionada", MsgBoxStyle.Exclamation) : Exit Sub
        ' The section form is configured before it is shown; iSWall receives the wall name from
        ' field 1, which is empty for a column.
        SeccionElementoVertical.ParentForm = "Columnas"
        SeccionElementoVertical.iSWall = CStr(Av_Vertical(1, ColumnIndex))
        ' The section form is modeless: if it is already open it is brought to the front instead
        ' of being shown a second time.
        If SeccionElementoVertical.Visible Then SeccionElementoVertical.Activate() Else SeccionElementoVertical.Show()
    End Sub

    '------------------------- Ediciones en las tablas -------------------------

    Private Sub ColGeomDG_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ColGeomDG.CellEndEdit
        ' FillingColData is set while the grids are filled or cleared by code, so edits made by
        ' the program are not written back into Av_Vertical.
        If FillingColData Then Exit Sub
        Cambios_Col()
        ' Geometry edits go from the grid back into the element's data before the panels are
        ' rebuilt.
        WriteColGeom()
        RefreshAllColumns()
    End Sub

    Private Sub RefuerzoCol_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ColRefuerzoColocadoDG.CellEndEdit, EstribosColumnasDG.CellEndEdit
        If FillingColData Then Exit Sub
        Cambios_Col()
        ' Both grids share this handler; the second argument tells WriteColReinforcement which one
        ' changed: 0 for longitudinal bars, 1 for stirrups.
        WriteColReinforcement(sender, If(sender Is ColRefuerzoColocadoDG, 0, 1))
        RefreshAllColumns()
    End Sub

    'Los paneles marcan la barra o el grupo de estribos de la fila actual
    Private Sub RefuerzoCol_CurrentCellChanged(sender As Object, e As EventArgs) Handles ColRefuerzoColocadoDG.CurrentCellChanged, EstribosColumnasDG.CurrentCellChanged
        ' No repaint happens while the grids are being filled or while DrawingRebar is set.
        If FillingColData Or DrawingRebar Then Exit Sub
        RefreshAllColumns()
    End Sub

    '------------------------- Pisos y vigas -------------------------

    ''' <summary>
    ''' Elimina el entrepiso de la fila actual de ColGeomDG (en una fila de viga, el entrepiso de
    ''' abajo) y la viga de encima, con sus datos por piso en Av_Vertical, al revés de
    ''' Add_Floor_Click.
    ''' </summary>
    Public Sub RemoveCol_Beam_Floor_Click(sender As Object, e As EventArgs) Handles ToolStripEliminarPisoCol.Click, ToolStripEliminarVigaCol.Click, RemoveColBeam.Click
        Try
            ' ColGeomDG holds beams in even rows (the last even row is the foundation) and storeys
            ' in odd rows, so a grid with n storeys has 2n+1 rows.
            If ColGeomDG.CurrentCell Is Nothing Then Exit Sub
            ' Walls are refused here; only column data is reshaped by this method.
            If Av_Vertical(1, ColumnIndex) <> "" Then
                MsgBox("No es posible realizar la operación sobre un muro. Elimine el elemento y edite por aparte", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim Fila As Integer = ColGeomDG.CurrentCell.RowIndex
            Dim NPisos As Integer = (ColGeomDG.RowCount - 1) \ 2
            ' With RowCount 7 there are (7-1)\2 = 3 storeys; at least two are needed so that one
            ' remains after the removal.
            If NPisos < 2 Then MsgBox("El elemento debe conservar al menos un piso", MsgBoxStyle.Exclamation) : Exit Sub
            ' A beam row is moved to the storey directly below it.
            If Fila Mod 2 = 0 Then Fila += 1
            ' This exits when the foundation row is selected: its index is RowCount-1, which
            ' becomes RowCount after the step above.
            If Fila > ColGeomDG.RowCount - 2 Then Exit Sub
            'Pisos contados desde abajo
            Dim Piso As Integer = (ColGeomDG.RowCount - 2 - Fila) \ 2
            Cambios_Col()
            'Datos por entrepiso, y el nombre de la viga de encima (el de la cubierta no se guarda)
            For Each Campo As Integer In {4, 7, 8, 25, 26, 27, 28, 29, 30, 36, 37, 38, 39}
                Dim v As List(Of String) = Split(Av_Vertical(Campo, ColumnIndex), ",").ToList
                ' For field 4 the index is Piso+1, clamped to the last entry. For example, Piso 0
                ' removes the second name in the list.
                Dim k As Integer = If(Campo = 4, Math.Min(Piso + 1, v.Count - 1), Piso)
                ' A list with a single entry is never emptied, and an index beyond the end is
                ' ignored.
                If k <= v.Count - 1 And v.Count > 1 Then v.RemoveAt(k)
                Av_Vertical(Campo, ColumnIndex) = String.Join(",", v)
            Next
            'Altura del entrepiso y altura de la viga de encima
            Dim Alturas As List(Of String) = Split(Av_Vertical(6, ColumnIndex), ",").ToList
            ' Field 6 alternates storey and beam heights, so storey k is at index 2k+1 and the
            ' beam above it at 2k+2. For Piso 1, indices 3 and 4 are removed together.
            If 2 * Piso + 2 <= Alturas.Count - 1 Then Alturas.RemoveRange(2 * Piso + 1, 2)
            Av_Vertical(6, ColumnIndex) = String.Join(",", Alturas)
            ' Fields 40 to 53 use underscores as separators, with one entry per storey, and lose
            ' the entry at position Piso.
            For Campo = 40 To 53
                Dim v As List(Of String) = Split(Av_Vertical(Campo, ColumnIndex), "_").ToList
                If Piso <= v.Count - 1 And v.Count > 1 Then v.RemoveAt(Piso)
                Av_Vertical(Campo, ColumnIndex) = String.Join("_", v)
            Next
            ' The element is reloaded from the edited Av_Vertical so that every grid reflects the
            ' new storey count.
            SelectColumn(False)
        Catch ex As Exception
            ' Errors are written to the console instead of being shown in a dialog.
            Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub

    '------------------------- Refuerzo longitudinal -------------------------

    Private Function FilaRefCol() As Integer
        ' Returns -1 when the grid has no current cell; every caller exits on a negative value.
        If ColRefuerzoColocadoDG.CurrentCell Is Nothing Then Return -1
        Return ColRefuerzoColocadoDG.CurrentCell.RowIndex
    End Function

    Private Sub ActualizarRefCol()
        WriteColReinforcement(ColRefuerzoColocadoDG, 0)
        RefreshAllColumns()
    End Sub

    'Gancho de 90° de la barra (Settings.DG columna 5), incluido en su longitud
    Private Function GanchoCol(Fila As Integer, Celda As Integer) As Double
        ' Only the text "90" counts as a hook. The hook length is read from Settings.DG column 5,
        ' in the row given by the bar index stored in cell 1.
        If CStr(ColRefuerzoColocadoDG.Rows(Fila).Cells(Celda).Value) <> "90" Then Return 0
        Return Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(Fila).Cells(1).Value).Cells(5).Value
    End Function

    Private Sub AgregarRefuerzoColToolStrip_Click(sender As Object, e As EventArgs) Handles AgregarRefuerzoColToolStrip.Click
        Try
            If RibbonColActual.TextBoxText = "" Then Exit Sub
            ' The ordinates are converted from display units with IDUnitsConv(0); all arithmetic
            ' below is done in base units.
            Dim Inicio As Double = Ordenada1.Value / IDUnitsConv(0)
            Dim Longitud As Double = Ordenada2.Value / IDUnitsConv(0) - Inicio
            ' An end ordinate at or below the start means the range is unusable, so the bar spans
            ' the whole element from 0. For example, 2 to 1 gives a full-length bar.
            If Longitud <= 0 Then
                Inicio = 0
                Longitud = ColLenght()
            End If
            ' Row layout: quantity, bar index (0 if nothing is selected), length, start ordinate,
            ' bottom hook, top hook and typology. Values are rounded in base units before
            ' conversion, and both hooks start at "0".
            ColRefuerzoColocadoDG.Rows.Add(CantidadColUD.Value, Math.Max(BarraColUD.SelectedIndex, 0), Math.Round(Longitud, 2) * IDUnitsConv(8), Math.Round(Inicio, 2) * IDUnitsConv(0), "0", "0", TipologiaColUD.Value)
            ' Moving the current cell to the new row makes the panels highlight the bar just
            ' added.
            ColRefuerzoColocadoDG.CurrentCell = ColRefuerzoColocadoDG.Rows(ColRefuerzoColocadoDG.RowCount - 1).Cells(0)
            ActualizarRefCol()
        Catch ex As Exception
            Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub DuplicarRefColToolStrip_Click(sender As Object, e As EventArgs) Handles DuplicarRefColToolStrip.Click
        Dim f As Integer = FilaRefCol()
        If f < 0 Then Exit Sub
        ' The copy is appended at the end of the grid; the current cell stays on the original row.
        ColRefuerzoColocadoDG.Rows.Add(ValoresDeFila(ColRefuerzoColocadoDG, f))
        ActualizarRefCol()
    End Sub

    Private Sub EliminarRefColToolStrip_Click(sender As Object, e As EventArgs) Handles EliminarRefColToolStrip.Click
        Dim f As Integer = FilaRefCol()
        If f < 0 Then Exit Sub
        ColRefuerzoColocadoDG.Rows.RemoveAt(f)
        ActualizarRefCol()
    End Sub

    'Centra la barra en el entrepiso que contiene su punto medio
    Private Sub CentrarRefColToolStrip_Click(sender As Object, e As EventArgs) Handles CentrarRefColToolStrip.Click
        Dim f As Integer = FilaRefCol()
        If f < 0 Then Exit Sub
        ' Stored lengths include their hooks, so both hooks are subtracted to get the straight
        ' part.
        Dim Recta As Double = ColRefuerzoColocadoDG.Rows(f).Cells(2).Value / IDUnitsConv(8) - GanchoCol(f, 4) - GanchoCol(f, 5)
        ' Midpoint of the straight part measured from the base. Start 0 with a straight part of 2
        ' gives a midpoint of 1.
        Dim Medio As Double = ColRefuerzoColocadoDG.Rows(f).Cells(3).Value / IDUnitsConv(0) + Recta / 2
        Dim Abajo As Double = 0
        ' The loop walks every row, beams included, upward from the foundation, adding heights
        ' until it finds the row whose top is at or above the midpoint. With a foundation of 0.5
        ' and a storey of 3.0, a midpoint of 1.0 falls in the storey and the start becomes 0.5 +
        ' 1.5 - 1.0 = 1.0.
        For i = ColGeomDG.RowCount - 1 To 0 Step -1
            Dim h As Double = ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
            If Medio <= Abajo + h Then
                ' The start is clamped at 0, so a bar longer than its row stays inside the element
                ' at the bottom. If no row contains the midpoint, the start is left unchanged.
                ColRefuerzoColocadoDG.Rows(f).Cells(3).Value = Math.Round(Math.Max(Abajo + h / 2 - Recta / 2, 0), 2) * IDUnitsConv(0)
                Exit For
            End If
            Abajo += h
        Next
        ActualizarRefCol()
    End Sub

    'Pone o quita el gancho de 90° sin cambiar el tramo recto de la barra
    Private Sub GanchoRefCol_Click(sender As Object, e As EventArgs) Handles Gancho90InfToolStripMenuItem.Click, Gancho90SupToolStripMenuItem.Click
        Dim f As Integer = FilaRefCol()
        If f < 0 Then Exit Sub
        ' The bottom-hook item edits cell 4 and the top-hook item edits cell 5.
        Dim Celda As Integer = If(sender Is Gancho90InfToolStripMenuItem, 4, 5)
        Dim Gancho As Double = Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(f).Cells(1).Value).Cells(5).Value
        Dim Longitud As Double = ColRefuerzoColocadoDG.Rows(f).Cells(2).Value / IDUnitsConv(8)
        ' Toggling a hook adds or subtracts its length from the total, so the straight part stays
        ' the same. A 3.00 bar with a 0.25 hook becomes 3.25.
        If CStr(ColRefuerzoColocadoDG.Rows(f).Cells(Celda).Value) = "90" Then
            ColRefuerzoColocadoDG.Rows(f).Cells(Celda).Value = "0"
            Longitud -= Gancho
        Else
            ColRefuerzoColocadoDG.Rows(f).Cells(Celda).Value = "90"
            Longitud += Gancho
        End If
        ColRefuerzoColocadoDG.Rows(f).Cells(2).Value = Math.Round(Longitud, 2) * IDUnitsConv(8)
        ActualizarRefCol()
    End Sub

    'Lleva la barra a la base o al tope del elemento
    Private Sub AnclarRefCol_Click(sender As Object, e As EventArgs) Handles AnclarAbajoToolStrip.Click, AnclarArribaToolStrip.Click
        Dim f As Integer = FilaRefCol()
        If f < 0 Then Exit Sub
        If sender Is AnclarAbajoToolStrip Then
            ' A bottom anchor puts the start at the base.
            ColRefuerzoColocadoDG.Rows(f).Cells(3).Value = 0
        Else
            Dim Recta As Double = ColRefuerzoColocadoDG.Rows(f).Cells(2).Value / IDUnitsConv(8) - GanchoCol(f, 4) - GanchoCol(f, 5)
            ' A top anchor puts the end of the straight part at the element length. An element of
            ' 9.0 with a straight part of 4.0 starts at 5.0, and the result is clamped at 0.
            ColRefuerzoColocadoDG.Rows(f).Cells(3).Value = Math.Round(Math.Max(ColLenght() - Recta, 0), 2) * IDUnitsConv(0)
        End If
        ActualizarRefCol()
    End Sub

    Private Sub MostrarEnCuadroRefuerzoColToolStrip_Click(sender As Object, e As EventArgs) Handles MostrarEnCuadroRefuerzoColToolStrip.Click
        ' Tab 3 of ColMainTab shows the reinforcement table.
        ColMainTab.SelectedIndex = 3
    End Sub

    Private Sub CantidadColUD_ValueChanged(sender As Object, e As EventArgs) Handles CantidadColUD.ValueChanged
        Dim f As Integer = FilaRefCol()
        If f < 0 Or DrawingRebar Or FillingColData Then Exit Sub
        ' The write is skipped when the value already matches, so moving between rows (which sets
        ' the control) does not rewrite or repaint.
        If ColRefuerzoColocadoDG.Rows(f).Cells(0).Value = CantidadColUD.Value Then Exit Sub
        ColRefuerzoColocadoDG.Rows(f).Cells(0).Value = CantidadColUD.Value
        ActualizarRefCol()
    End Sub

    Private Sub BarraColUD_TextChanged(sender As Object, e As EventArgs) Handles BarraColUD.TextChanged
        Dim f As Integer = FilaRefCol()
        ' An empty selection (SelectedIndex -1) is ignored, as are changes made while the grids
        ' are being filled or drawn.
        If f < 0 Or DrawingRebar Or FillingColData Or BarraColUD.SelectedIndex < 0 Then Exit Sub
        If ColRefuerzoColocadoDG.Rows(f).Cells(1).Value = BarraColUD.SelectedIndex Then Exit Sub
        ColRefuerzoColocadoDG.Rows(f).Cells(1).Value = BarraColUD.SelectedIndex
        ActualizarRefCol()
    End Sub

    '------------------------- Estribos -------------------------

    Private Function FilaEstCol() As Integer
        If EstribosColumnasDG.CurrentCell Is Nothing Then Return -1
        Return EstribosColumnasDG.CurrentCell.RowIndex
    End Function

    Private Sub ActualizarEstCol()
        WriteColReinforcement(EstribosColumnasDG, 1)
        RefreshAllColumns()
    End Sub

    'Grupo de estribos: cantidad, diámetro, separación, diámetro de ganchos, Yo y Yf
    Private Sub AgregarGrupoEstribos(Cantidad As Integer, Separacion As Double, Yo As Double)
        ' The last ordinate is Yf = Yo + (n-1)·s. Five stirrups at 0.10 from 0.05 end at 0.45. The
        ' spacing is rounded to 3 decimals and the ordinates to 2.
        EstribosColumnasDG.Rows.Add(Cantidad, Math.Max(DiametroEstriboColUD.SelectedIndex, 0), Math.Round(Separacion, 3) * IDUnitsConv(7),
                                    Math.Max(DiametroGanchoColUD.SelectedIndex, 0), Math.Round(Yo, 2) * IDUnitsConv(0), Math.Round(Yo + (Cantidad - 1) * Separacion, 2) * IDUnitsConv(0))
    End Sub

    Private Sub AgregarEstriboColToolStrip_Click(sender As Object, e As EventArgs) Handles AgregarEstriboColToolStrip.Click
        Try
            If RibbonColActual.TextBoxText = "" Then Exit Sub
            Dim Separacion As Double = SeparacionEstribosColUD.Value / IDUnitsConv(7)
            ' A zero spacing would put every stirrup at the same ordinate, so it is rejected.
            If Separacion <= 0 Then MsgBox("Indique la separación de los estribos", MsgBoxStyle.Exclamation) : Exit Sub
            ' The count is never below 1, and the group starts at the ordinate given in the form.
            AgregarGrupoEstribos(Math.Max(CInt(CantidadEstribosColUD.Value), 1), Separacion, Ordenada_EstribosColUD.Value / IDUnitsConv(0))
            EstribosColumnasDG.CurrentCell = EstribosColumnasDG.Rows(EstribosColumnasDG.RowCount - 1).Cells(0)
            ActualizarEstCol()
        Catch ex As Exception
            Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub DuplicarEstriboColToolStrip_Click(sender As Object, e As EventArgs) Handles DuplicarEstriboColToolStrip.Click
        Dim f As Integer = FilaEstCol()
        If f < 0 Then Exit Sub
        ' ValoresDeFila copies the current row, and the copy is appended at the end of the grid.
        EstribosColumnasDG.Rows.Add(ValoresDeFila(EstribosColumnasDG, f))
        ActualizarEstCol()
    End Sub

    Private Sub EliminarEstriboColToolStrip_Click(sender As Object, e As EventArgs) Handles EliminarEstriboColToolStrip.Click
        Dim f As Integer = FilaEstCol()
        If f < 0 Then Exit Sub
        EstribosColumnasDG.Rows.RemoveAt(f)
        ActualizarEstCol()
    End Sub

    Private Sub EliminarTodoEstriboColToolStrip_Click(sender As Object, e As EventArgs) Handles EliminarTodoEstriboColToolStrip.Click
        ' With no rows there is nothing to delete and no confirmation is asked.
        If EstribosColumnasDG.RowCount = 0 Then Exit Sub
        If MsgBox("¿Eliminar todos los estribos del elemento?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        ' The flag stops the grid handlers from writing each row change during Clear; a single
        ' write follows in ActualizarEstCol.
        FillingColData = True
        EstribosColumnasDG.Rows.Clear()
        FillingColData = False
        ActualizarEstCol()
    End Sub

    ''' <summary>
    ''' Distribuye estribos en cada entrepiso con la separación indicada: en toda su altura
    ''' (Centro), o en zonas de borde con esa separación y el centro al doble (Borde-centro-borde).
    ''' Cada zona de borde cubre lo que pide Consistencia: el lado mayor de la sección, h/6 y 0.50 m.
    ''' </summary>
    Private Sub DistribuirEstribosCol_Click(sender As Object, e As EventArgs) Handles BordeCentroBordeColToolStripMenuItem.Click, CentroColToolStripMenuItem.Click
        Try
            Dim s As Double = SeparacionEstribosColUD.Value / IDUnitsConv(7)
            ' The check runs before the grid is cleared, so a zero spacing leaves the existing
            ' stirrups untouched.
            If s <= 0 Or RibbonColActual.TextBoxText = "" Then MsgBox("Indique la separación de los estribos", MsgBoxStyle.Exclamation) : Exit Sub
            FillingColData = True
            ' Any existing distribution is replaced, not added to.
            EstribosColumnasDG.Rows.Clear()
            FillingColData = False
            Dim Abajo As Double = 0
            ' Rows are walked from the foundation upward, and Abajo collects the base ordinate of
            ' each row.
            For i = ColGeomDG.RowCount - 1 To 0 Step -1
                Dim h As Double = ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                ' Only storey rows taller than 0.10 get stirrups: they start 0.05 above the storey
                ' base and stop 0.05 below its top, leaving Lu = h - 0.10.
                If i Mod 2 <> 0 And h > 0.1 Then
                    Dim Yo As Double = Abajo + 0.05, Lu As Double = h - 0.1
                    If sender Is CentroColToolStripMenuItem Then
                        ' The count is floor(Lu/s)+1, with a small tolerance against
                        ' floating-point error. For h 3.0 and s 0.10, Lu 2.9 gives 30 stirrups.
                        AgregarGrupoEstribos(Int(Lu / s + 0.000001) + 1, s, Yo)
                    Else
                        ' The storey's section text begins with its 1-based position in the
                        ' hyphen-separated list of field 14. That section is split on "x" after
                        ' the diameter sign is removed, so a circle yields a single dimension.
                        Dim Lados() As String = Split(Replace(Split(Av_Vertical(14, ColumnIndex), "-")(Split(ColGeomDG.Rows(i).Cells(3).Value, " ")(0) - 1), "ɸ", ""), "x")
                        ' Lo is the larger of the bigger side (cm converted to m) and max(h/6,
                        ' 0.5), capped at half of Lu. A 30x60 section with h 3.0 gives max(0.6,
                        ' 0.5) = 0.6.
                        Dim Lo As Double = Math.Min(Math.Max(Math.Max(CDbl(Lados(0)), CDbl(Lados(UBound(Lados)))) / 100, Math.Max(h / 6, 0.5)), Lu / 2)
                        ' The edge count is ceil(Lo/s)+1, computed as -Int(-x). For Lo 0.6 and s
                        ' 0.10 this gives n = 7, covering 0.6.
                        Dim n As Integer = -Int(-Lo / s + 0.000001) + 1
                        AgregarGrupoEstribos(n, s, Yo)
                        ' Centro is what remains between the two edge zones: 2.9 - 2·6·0.10 = 1.7.
                        Dim Centro As Double = Lu - 2 * (n - 1) * s
                        ' Central stirrups at spacing 2s fit strictly inside the gap.
                        ' floor(1.7/0.2) - 1 gives 7, and a result of 0 or less adds no central
                        ' group.
                        Dim nc As Integer = Int(Centro / (2 * s) + 0.000001) - 1
                        ' The central group is centred in the gap. Here it starts 0.60 + (1.7 -
                        ' 1.2)/2 = 0.85 above Yo, leaving 0.25 on each side.
                        If nc > 0 Then AgregarGrupoEstribos(nc, 2 * s, Yo + (n - 1) * s + (Centro - (nc - 1) * 2 * s) / 2)
                        ' The top edge group is placed so that its last stirrup sits 0.05 below
                        ' the storey top.
                        AgregarGrupoEstribos(n, s, Abajo + h - 0.05 - (n - 1) * s)
                    End If
                End If
                Abajo += h
            Next
            ActualizarEstCol()
        Catch ex As Exception
            Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub EstribosColumnasDG_KeyDown(sender As Object, e As KeyEventArgs) Handles EstribosColumnasDG.KeyDown
        ' Only the Delete key is handled. Every selected row is removed, and Handled keeps the
        ' grid from processing the key itself.
        If e.KeyCode <> Keys.Delete Then Exit Sub
        For Each Fila As DataGridViewRow In EstribosColumnasDG.SelectedRows
            EstribosColumnasDG.Rows.Remove(Fila)
        Next
        e.Handled = True
        ActualizarEstCol()
    End Sub

    Private Sub DiametroEstriboColUD_TextChanged(sender As Object, e As EventArgs) Handles DiametroEstriboColUD.TextChanged
        Dim f As Integer = FilaEstCol()
        If f < 0 Or DrawingRebar Or FillingColData Or DiametroEstriboColUD.SelectedIndex < 0 Then Exit Sub
        ' As with the bar controls, an unchanged value does not trigger a rewrite.
        If EstribosColumnasDG.Rows(f).Cells(1).Value = DiametroEstriboColUD.SelectedIndex Then Exit Sub
        EstribosColumnasDG.Rows(f).Cells(1).Value = DiametroEstriboColUD.SelectedIndex
        ActualizarEstCol()
    End Sub

    Private Sub DiametroGanchoColUD_TextChanged(sender As Object, e As EventArgs) Handles DiametroGanchoColUD.TextChanged
        Dim f As Integer = FilaEstCol()
        If f < 0 Or DrawingRebar Or FillingColData Or DiametroGanchoColUD.SelectedIndex < 0 Then Exit Sub
        If EstribosColumnasDG.Rows(f).Cells(3).Value = DiametroGanchoColUD.SelectedIndex Then Exit Sub
        EstribosColumnasDG.Rows(f).Cells(3).Value = DiametroGanchoColUD.SelectedIndex
        ActualizarEstCol()
    End Sub

    'Lleva el grupo de estribos actual a la ordenada indicada
    Private Sub MoverEstribosCol_Click(sender As Object, e As EventArgs) Handles MoverEstribosCol.Click
        Dim f As Integer = FilaEstCol()
        If f < 0 Then Exit Sub
        Dim Yo As Double = Ordenada_EstribosColUD.Value / IDUnitsConv(0)
        ' The group's length is (n-1)·s, in base units. Five stirrups at 0.10 moved to 1.0 run
        ' from 1.0 to 1.4.
        Dim Largo As Double = (EstribosColumnasDG.Rows(f).Cells(0).Value - 1) * EstribosColumnasDG.Rows(f).Cells(2).Value / IDUnitsConv(7)
        EstribosColumnasDG.Rows(f).Cells(4).Value = Math.Round(Yo, 2) * IDUnitsConv(0)
        EstribosColumnasDG.Rows(f).Cells(5).Value = Math.Round(Yo + Largo, 2) * IDUnitsConv(0)
        ActualizarEstCol()
    End Sub

    Private Sub RibbonRefLongCol_Click(sender As Object, e As EventArgs) Handles RibbonRefLongCol.Click
        ColMainTab.SelectedIndex = 1
    End Sub

    Private Sub RibbonRefTransCol_Click(sender As Object, e As EventArgs) Handles RibbonRefTransCol.Click
        ColMainTab.SelectedIndex = 2
    End Sub

    'Ordenada del cursor en el panel de acero transversal
    Private Sub AceroT2ColumnasPanel_MouseMove(sender As Object, e As MouseEventArgs) Handles AceroT2ColumnasPanel.MouseMove
        ' The scale is 0 until the schema has been built, and dividing by it would fail.
        If EscalaColumnas <= 0 Then Exit Sub
        ' Panel pixels count down from a 30 px margin, while Y counts up from the base. With
        ' length 9, a scale of 50 and e.Y = 130, Y = 9 - 100/50 = 7.
        ColumnStatusLabel.Text = "Y = " & Math.Round((ColumnLength - (e.Y - 30) / EscalaColumnas) * IDUnitsConv(0), 2) & IDUnits(0)
    End Sub

    Private Sub EscalaCol_Click(sender As Object, e As EventArgs) Handles RibbonAumentarEscalaCol.Click, RibbonReducirEscalaCol.Click
        ' The factors 1.25 and 0.8 are reciprocals, so one step up followed by one step down
        ' returns roughly to the original height, apart from integer rounding. Heights never go
        ' below 100 px.
        Dim Factor As Double = If(sender Is RibbonAumentarEscalaCol, 1.25, 0.8)
        For Each Panel As Control In {EsquemaColumnasPanel, AceroVColumnasPanel, DisenoColumnaPanel, AceroT1ColumnasPanel, AceroT2ColumnasPanel}
            Panel.Height = Math.Max(CInt(Panel.Height * Factor), 100)
        Next
        RefreshAllColumns()
    End Sub

    '------------------------- Esquema -------------------------

    ''' <summary>
    ''' Trayectorias del esquema con la escala y el margen (30 px) del panel de diseño, de arriba
    ''' hacia abajo: una por viga (filas pares de ColGeomDG, la fundación 0.2 más alta) y una por
    ''' entrepiso (filas impares). Wall_T guarda por entrepiso el espesor de su sección (cm) y el
    ''' sentido de su lado mayor (1 o 2), que usan los paneles de acero transversal.
    ''' </summary>
    Public Sub ConstruirEsquemaColumnas()
        ' At least three rows (two beams and one storey) and a loaded element are needed.
        If ColGeomDG.RowCount < 3 Or RibbonColActual.TextBoxText = "" Then Exit Sub
        ColumnLength = ColLenght()
        If ColumnLength <= 0 Then Exit Sub
        Try
            ' The scale is pixels per unit length, with 30 px margins above and below. A 560 px
            ' panel and a 10 m element give 50 px/m.
            EscalaColumnas = (EsquemaColumnasPanel.Height - 30 - 30) / ColumnLength
            ' With RowCount 7 there are four beam paths (indices 0 to 3, including the foundation)
            ' and three storey paths.
            ReDim ApoyosEsquemaColGP(ColGeomDG.RowCount \ 2)
            ReDim VanosEsquemaColGP(ColGeomDG.RowCount \ 2 - 1)
            ReDim Wall_T(ColGeomDG.RowCount \ 2 - 1, 1)
            Dim Secciones() As String = Split(Av_Vertical(14, ColumnIndex), "-")
            ' Drawing starts at the top margin and moves down row by row, because ColGeomDG lists
            ' the top beam first.
            Dim Y As Single = 30
            For fila As Integer = 0 To ColGeomDG.RowCount - 1
                Dim H As Single = ColGeomDG.Rows(fila).Cells(1).Value / IDUnitsConv(0) * EscalaColumnas
                ' The foundation is drawn 0.2 taller than its stored height; this extra space
                ' falls in the bottom margin.
                If fila = ColGeomDG.RowCount - 1 Then H += 0.2 * EscalaColumnas
                Dim Trayectoria As New Drawing2D.GraphicsPath
                If fila Mod 2 = 0 Then
                    ' Beams span the full panel width, while storeys are a 20 px strip starting at
                    ' x = 10.
                    Trayectoria.AddRectangle(New RectangleF(0, Y, EsquemaColumnasPanel.Width, H))
                    ApoyosEsquemaColGP(fila \ 2) = Trayectoria
                Else
                    Trayectoria.AddRectangle(New RectangleF(10, Y, 20, H))
                    VanosEsquemaColGP(fila \ 2) = Trayectoria
                    'Sección "n AxB" (o "n ɸD"): n es la posición en el campo 14, en cm
                    Dim Lados() As String = Split(Replace(Secciones(Split(ColGeomDG.Rows(fila).Cells(3).Value, " ")(0) - 1), "ɸ", ""), "x")
                    ' The thickness is the smaller of the first and last dimensions, and the
                    ' direction is 1 when the first dimension is larger. "30x60" gives 30 and 2,
                    ' and a circle gives its diameter and 2.
                    Wall_T(fila \ 2, 0) = Math.Min(CDbl(Lados(0)), CDbl(Lados(UBound(Lados))))
                    Wall_T(fila \ 2, 1) = If(CDbl(Lados(0)) > CDbl(Lados(UBound(Lados))), 1, 2)
                End If
                Y += H
            Next
        Catch ex As Exception
            Consola.AppendText("Error al construir el esquema de la columna: " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Esquema del elemento actual: vigas y fundación con su nombre, y entrepisos con su altura y sección.</summary>
    Private Sub EsquemaColumnasPanel_Paint(sender As Object, e As PaintEventArgs) Handles EsquemaColumnasPanel.Paint
        ' Painting is skipped while the side panel is animating, and when no element or storey
        ' exists.
        If LateralPanelAnimation Or RibbonColActual.TextBoxText = "" Or ColGeomDG.RowCount < 3 Then Exit Sub
        Try
            ' The paths are rebuilt on every paint, so a change in panel height immediately
            ' changes the scale.
            ConstruirEsquemaColumnas()
            Dim f As New Font("Microsoft Sans Serif", 7)
            For fila As Integer = 0 To ColGeomDG.RowCount - 1
                Dim Trayectoria As Drawing2D.GraphicsPath = If(fila Mod 2 = 0, ApoyosEsquemaColGP(fila \ 2), VanosEsquemaColGP(fila \ 2))
                ' Beams are filled grey and every row is outlined. An empty path has no bounds, so
                ' its label is skipped.
                If fila Mod 2 = 0 Then e.Graphics.FillPath(Brushes.LightGray, Trayectoria)
                e.Graphics.DrawPath(Pens.Black, Trayectoria)
                If Trayectoria.PointCount = 0 Then Continue For
                Dim R As RectangleF = Trayectoria.GetBounds()
                If fila Mod 2 = 0 Then
                    ' Labels start at x = 33, just right of the storey strip. Beams show their
                    ' name, and storeys show their height and section centred vertically.
                    e.Graphics.DrawString(CStr(ColGeomDG.Rows(fila).Cells(0).Value), f, Brushes.Black, 33, R.Y)
                Else
                    e.Graphics.DrawString(Math.Round(ColGeomDG.Rows(fila).Cells(1).Value, 2) & " " & IDUnits(0) & vbNewLine & ColGeomDG.Rows(fila).Cells(3).Value, f, Brushes.Navy, 33, R.Y + R.Height / 2 - 11)
                End If
            Next
        Catch ex As Exception
            Consola.AppendText("Error al dibujar el esquema de la columna: " & ex.Message & vbNewLine)
        End Try
    End Sub

    '------------------------- Diseño -------------------------

    'Filas de entrepisos de ColGeomDG, de abajo hacia arriba
    Private Iterator Function FilasEntrepiso() As IEnumerable(Of Integer)
        ' RowCount-2 is the bottom storey; stepping by 2 skips the beam rows. RowCount 7 yields 5,
        ' 3 and 1.
        For i = ColGeomDG.RowCount - 2 To 1 Step -2
            Yield i
        Next
    End Function

    'Elemento, entrepiso y extremo con que empieza cada línea que el diseño y la D/C escriben en la consola
    Private Function ExtremoDeEntrepiso(Fila As Integer, Ubicacion As Integer) As String
        ' Row Fila+1 is the beam below the storey, and its name labels the storey. Ubicacion 0 is
        ' the bottom end and 1 the top end.
        Return RibbonColActual.TextBoxText & " " & ColGeomDG.Rows(Fila + 1).Cells(0).Value & If(Ubicacion = 0, " abajo", " arriba")
    End Function

    ''' <summary>
    ''' Diseña a flexo-compresión el elemento actual: en cada entrepiso, abajo y arriba, construye
    ''' la sección (con una distribución propuesta si no tiene refuerzo) y la diseña en I_DIAG.
    ''' </summary>
    Public Sub RibbonDisenoColumna_Click(sender As Object, e As EventArgs) Handles RibbonDisenoColumna.Click
        If RibbonColActual.TextBoxText = "" Then Exit Sub
        Try
            ' The element's coordinates are loaded once before the interaction diagrams of every
            ' storey.
            GetColCoordinates(ColumnIndex)
            For Each Fila As Integer In FilasEntrepiso()
                For Ubicacion = 0 To 1
                    ' I_DIAG is closed before each end, and Designing is set again each time,
                    ' because the called code can clear it.
                    I_DIAG.Close()
                    Designing = True
                    GetInteraction(Fila, Ubicacion, False, 0, True, 0)
                    If Not Designing Then Exit Sub 'El Catch de GetInteraction lo apaga (I_DIAG se negó)
                    ' Only sections that I_DIAG marks as designed are reported. A D/C above 1
                    ' prints I_DIAG's failure text; otherwise the bar from its first result row
                    ' and the D/C are printed.
                    If I_DIAG.SeccionDisenada Then Consola.AppendText(ExtremoDeEntrepiso(Fila, Ubicacion) & ": " & If(DCglobal > 1, I_DIAG.FailLB.Text, "barra de " & I_DIAG.RDataGrid.Rows(0).Cells(2).Value & " " & IDUnits(1) & ", D/C = " & Math.Round(DCglobal, 3)) & vbNewLine)
                Next
            Next
        Finally
            ' The Finally clears the flag and the dialog even after the early Exit Sub or an
            ' exception.
            Designing = False
            I_DIAG.Close()
            ColumnStatusLabel.Text = "Listo"
            RefreshAllColumns()
        End Try
    End Sub

    ''' <summary>
    ''' Relación demanda/capacidad del elemento actual en cada entrepiso, abajo y arriba.
    ''' </summary>
    Private Sub RibbonDCcolumn_Click(sender As Object, e As EventArgs) Handles RibbonDCcolumn.Click
        If RibbonColActual.TextBoxText = "" Then Exit Sub
        ' Mayor keeps the largest D/C over all storeys and both ends.
        Dim Mayor As Double = 0
        Try
            GetColCoordinates(ColumnIndex)
            For Each Fila As Integer In FilasEntrepiso()
                For Ubicacion = 0 To 1
                    I_DIAG.Close()
                    ' DC_Check marks these calls as checks; the last argument differs from the
                    ' design call.
                    DC_Check = True
                    GetInteraction(Fila, Ubicacion, False, 0, False, 0)
                    Consola.AppendText(ExtremoDeEntrepiso(Fila, Ubicacion) & ": D/C = " & Math.Round(DCglobal, 3) & vbNewLine)
                    Mayor = Math.Max(Mayor, DCglobal)
                Next
            Next
        Finally
            DC_Check = False
            I_DIAG.Close()
        End Try
        ' The status is written only when the loop ends without an exception, because there is no
        ' Catch.
        ColumnStatusLabel.Text = "D/C máxima " & Math.Round(Mayor, 3) & If(Mayor > 1, " > 1", "")
    End Sub

    Private Sub RibbonDisCortanteCol_Click(sender As Object, e As EventArgs) Handles RibbonDisCortanteCol.Click
        If RibbonColActual.TextBoxText = "" Then Exit Sub
        GetColCoordinates(ColumnIndex)
        ' An empty wall name (field 1) selects the column shear check; otherwise the wall check
        ' runs.
        If Av_Vertical(1, ColumnIndex) = "" Then VerificarCortante() Else VerificarCortanteMuro()
    End Sub

    Private Sub VerSuperficieDeInteraccion_Click(sender As Object, e As EventArgs) Handles VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem.Click, VerSuperficieDeInteracciónUbicaciónInferiorToolStripMenuItem.Click
        If ColGeomDG.CurrentCell Is Nothing Then Exit Sub
        GetColCoordinates(ColumnIndex)
        ' The current row index is passed as it stands. The upper item selects end 1 and the lower
        ' item end 0.
        GetInteraction(ColGeomDG.CurrentCell.RowIndex, If(sender Is VerSuperficieDeInteracciónUbicaciónSuperiorToolStripMenuItem, 1, 0), False, 0, False, 0)
    End Sub

    '------------------------- Columna fuerte - viga débil -------------------------

    Private Sub RibbonCF_EstaCol_Click(sender As Object, e As EventArgs) Handles RibbonCF_EstaCol.Click
        If RibbonColActual.TextBoxText = "" Then Exit Sub
        ' The empty third argument leaves the joint unspecified, so the element is checked as a
        ' whole.
        Cf(True, CStr(Av_Vertical(3, ColumnIndex)), "")
    End Sub

    Private Sub RibbonCF_TodasCol_Click(sender As Object, e As EventArgs) Handles RibbonCF_TodasCol.Click
        Dim Nombres As New List(Of String)
        For i = 0 To UBound(Av_Vertical, 2)
            ' Every row with an element name is included, and the names are joined with commas,
            ' which is why names cannot contain commas.
            If CStr(Av_Vertical(3, i)) <> "" Then Nombres.Add(Av_Vertical(3, i))
        Next
        Cf(True, String.Join(",", Nombres), "")
    End Sub

    Private Sub VerificarColumnaFuerteVigaDebilDeEsteNudo_Click(sender As Object, e As EventArgs) Handles VerificarColumnaFuerteVigaDebilDeEsteNudoToolStripMenuItem.Click
        If ColGeomDG.CurrentCell Is Nothing Then Exit Sub
        Dim Fila As Integer = ColGeomDG.CurrentCell.RowIndex
        ' Joints are identified by beam rows, which are the even rows of ColGeomDG.
        If Fila Mod 2 <> 0 Then MsgBox("Seleccione una viga", MsgBoxStyle.Exclamation) : Exit Sub
        Cf(True, CStr(Av_Vertical(3, ColumnIndex)), CStr(ColGeomDG.Rows(Fila).Cells(0).Value))
    End Sub

    '------------------------- Planta -------------------------

    ''' <summary>
    ''' Dibuja en el modelo la planta de los elementos verticales: la primera sección de cada uno en
    ''' su posición (Av_Vertical 26 y 27) y giro (25, en grados), el actual en rojo, y sus nombres
    ''' salvo que estén ocultos.
    ''' </summary>
    Public Sub ES_ColumnPlan(Modelo As devDept.Eyeshot.Model)
        Try
            ' The model is cleared and redrawn completely on each call.
            Modelo.Entities.Clear()
            For i = 0 To UBound(Av_Vertical, 2)
                ' Only the first value of each coordinate list is used. Rows without numeric
                ' coordinates are skipped.
                Dim X As String = Split(CStr(Av_Vertical(26, i)), ",")(0), Y As String = Split(CStr(Av_Vertical(27, i)), ",")(0)
                If Not IsNumeric(X) Or Not IsNumeric(Y) Then Continue For
                Dim Xc As Double = X, Yc As Double = Y
                Dim Color1 As Color = If(i = ColumnIndex, Color.Red, Color.Black)
                Dim Seccion As String = Split(CStr(Av_Vertical(14, i)), "-")(0)
                If InStr(Seccion, "ɸ") > 0 Then
                    ' The diameter is in cm, so dividing by 200 gives the radius in m: ɸ50 draws a
                    ' circle of radius 0.25.
                    Modelo.Entities.Add(New devDept.Eyeshot.Entities.Circle(Xc, Yc, 0, Val(Split(Seccion, "ɸ")(1)) / 200), Color1)
                ElseIf InStr(Seccion, "x") > 0 Then
                    ' Half-dimensions in m: 30x60 gives 0.15 and 0.30. The first value of field 25
                    ' is converted from degrees to radians.
                    Dim b As Double = Val(Split(Seccion, "x")(0)) / 200, h As Double = Val(Split(Seccion, "x")(1)) / 200
                    Dim a As Double = Val(Split(CStr(Av_Vertical(25, i)), ",")(0)) * Math.PI / 180
                    Dim Px(3), Py(3) As Double
                    Dim Sx() As Integer = {-1, 1, 1, -1}, Sy() As Integer = {-1, -1, 1, 1}
                    For v = 0 To 3
                        ' Each corner offset (±b, ±h) is rotated by angle a about the centre.
                        ' Corners go in the order (-,-), (+,-), (+,+), (-,+), so consecutive
                        ' corners are adjacent.
                        Px(v) = Xc + Sx(v) * b * Math.Cos(a) - Sy(v) * h * Math.Sin(a)
                        Py(v) = Yc + Sx(v) * b * Math.Sin(a) + Sy(v) * h * Math.Cos(a)
                    Next
                    For v = 0 To 3
                        ' Mod 4 joins the last corner back to the first, closing the rectangle.
                        Modelo.Entities.Add(New devDept.Eyeshot.Entities.Line(Px(v), Py(v), Px((v + 1) Mod 4), Py((v + 1) Mod 4)), Color1)
                    Next
                Else
                    ' A section with neither a diameter nor an "x" is drawn as a circle of radius
                    ' 0.1.
                    Modelo.Entities.Add(New devDept.Eyeshot.Entities.Circle(Xc, Yc, 0, 0.1), Color1)
                End If
                ' The name is drawn 0.3 above the centre with a height of 0.2.
                If Not OcultarNombresToolStripMenuItem.Checked Then Modelo.Entities.Add(New devDept.Eyeshot.Entities.Text(Xc, Yc + 0.3, 0, CStr(Av_Vertical(3, i)), 0.2), Color.DarkBlue)
            Next
            Modelo.ZoomFit()
            Modelo.Invalidate()
        Catch ex As Exception
            Consola.AppendText("Error al dibujar la planta de columnas: " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub RibbonSwitchColPlan_Click(sender As Object, e As EventArgs) Handles RibbonSwitchColPlan.Click
        'Alterna entre la planta dibujada y la del modelo (Model2)
        ColPlanTabControl1.SelectedIndex = (ColPlanTabControl1.SelectedIndex + 1) Mod ColPlanTabControl1.TabCount
        If ColPlanTabControl1.SelectedIndex = 1 Then ES_ColumnPlan(Model2)
    End Sub

    Private Sub RibbonHideColPlan_Click(sender As Object, e As EventArgs) Handles RibbonHideColPlan.Click
        ColumnDataSplitC.Panel2Collapsed = Not ColumnDataSplitC.Panel2Collapsed
    End Sub

    Private Sub ZoomColPlan_Click(sender As Object, e As EventArgs) Handles RibbonZinColPlan.Click, RibbonZoutColPlan.Click, RibbonZextColPlan.Click, ColumnContainer.SizeChanged
        ' Zoom in grows the plan by 10%. Zoom out shrinks it, but never below the container size
        ' minus 7 px. The zoom-extents item and a container resize both fit the plan to the
        ' container.
        If sender Is RibbonZinColPlan Then
            ColumnPlan.Width = CInt(ColumnPlan.Width * 1.1)
            ColumnPlan.Height = CInt(ColumnPlan.Height * 1.1)
        ElseIf sender Is RibbonZoutColPlan Then
            ColumnPlan.Width = Math.Max(CInt(ColumnPlan.Width / 1.1), ColumnContainer.Width - 7)
            ColumnPlan.Height = Math.Max(CInt(ColumnPlan.Height / 1.1), ColumnContainer.Height - 7)
        Else
            ColumnPlan.Width = ColumnContainer.Width - 7
            ColumnPlan.Height = ColumnContainer.Height - 7
        End If
        ColumnPlan.Refresh()
    End Sub

    Private Sub AbrirEnNuevaVentanaPlantaCol_Click(sender As Object, e As EventArgs) Handles AbrirEnNuevaVentanaPlantaCol.Click
        ' The docked plan is collapsed while the separate window is open.
        ColumnDataSplitC.Panel2Collapsed = True
        PlantaVerticales.Show()
    End Sub

    ''' <summary>Pisos y coordenadas del elemento actual en cada piso (CoordenadasPisos).</summary>
    Private Sub EditarCoordenadasCol_Click(sender As Object, e As EventArgs) Handles EditarCoordenadasToolStripMenuItem.Click, EditarPisoToolStripMenuItem.Click
        ' Both dialogs are modal, so the plan repaints only after they close.
        CoordenadasPisos.ShowDialog()
        ColumnPlan.Refresh()
    End Sub

    Private Sub EditarEjesCol_Click(sender As Object, e As EventArgs) Handles EditarEjesToolStripMenuItem1.Click
        Ejes.ShowDialog()
        ColumnPlan.Refresh()
    End Sub

    ''' <summary>Los dos "Ocultar ejes" de la planta cambian juntos el que lee ColumnPlan_Paint.</summary>
    Private Sub OcultarEjesCol_Click(sender As Object, e As EventArgs) Handles OcultarEjesToolStripMenuItem.Click, OcultarEjesToolStripMenuItem1.Click
        ' The two menu items are kept in sync, so either one toggles the same state.
        OcultarEjesToolStripMenuItem.Checked = Not OcultarEjesToolStripMenuItem.Checked
        OcultarEjesToolStripMenuItem1.Checked = OcultarEjesToolStripMenuItem.Checked
        ColumnPlan.Refresh()
    End Sub

    '------------------------- Dibujos DXF -------------------------

    Private Sub RibbonPrintCol_Click(sender As Object, e As EventArgs) Handles RibbonPrintCol.Click
        If RibbonColActual.TextBoxText = "" Then Exit Sub
        ' An empty field 1 means a column; otherwise the wall drawing is produced.
        If Av_Vertical(1, ColumnIndex) = "" Then PrintColumn() Else PrintWall()
    End Sub

    Private Sub RibbonPrintAllCol_Click(sender As Object, e As EventArgs) Handles RibbonPrintAllCol.Click
        PrintAllColumn()
    End Sub

    Private Sub RibbonPrintAllWalls_Click(sender As Object, e As EventArgs) Handles RibbonPrintAllWalls.Click
        PrintWall_All()
    End Sub

End Class
