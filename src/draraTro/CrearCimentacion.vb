' Edits the foundation data held in the shared collections Zapatas and Caisson (arrays of
' comma-separated rows) and Pilotes (a list of underscore-separated records). On load, the grids
' DGZ and DGC are filled from the arrays, and the combo box is filled from the first field of each
' Pilotes record. The apply buttons check the grid rows and replace an array only when every row
' passes. Choosing a name in the combo unpacks its record into the numeric controls and the two
' coordinate grids, AplicarP packs them back into the same list position, and the Paint handler
' draws the result scaled to the panel.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel

Public Class CrearCimentacion

    Private Sub EliminarZ_Click(sender As Object, e As EventArgs) Handles EliminarZ.Click, EliminarC.Click
        ' One handler serves both delete buttons and picks the grid by the late-bound control
        ' name, so renaming a button makes it silently do nothing.
        If sender.name = "EliminarZ" Then
            If DGZ.RowCount > 0 Then
                DGZ.Rows.Remove(DGZ.CurrentRow)
            End If
            ' Headers are renumbered after a removal so they stay consecutive from 0; removing row
            ' 1 of three rows leaves headers 0 and 1.
            For i = 0 To DGZ.RowCount - 1
                DGZ.Rows(i).HeaderCell.Value = CStr(i)
            Next
        ElseIf sender.name = "EliminarC" Then
            If DGC.RowCount > 0 Then
                DGC.Rows.Remove(DGC.CurrentRow)
            End If
            For i = 0 To DGC.RowCount - 1
                DGC.Rows(i).HeaderCell.Value = CStr(i)
            Next
        End If
    End Sub

    Private Sub AgregarZ_Click(sender As Object, e As EventArgs) Handles AgregarZ.Click, AgregarC.Click
        If sender.name = "AgregarZ" Then
            DGZ.Rows.Add()
            ' The header is the index of the row just added, which matches the numbering the
            ' delete handler keeps.
            DGZ.Rows.Item(DGZ.RowCount - 1).HeaderCell.Value = CStr(DGZ.RowCount - 1)
        ElseIf sender.name = "AgregarC" Then
            DGC.Rows.Add()
            DGC.Rows.Item(DGC.RowCount - 1).HeaderCell.Value = CStr(DGC.RowCount - 1)
        End If
    End Sub

    Private Sub CrearEncepado_Click(sender As Object, e As EventArgs) Handles CrearEncepado.Click

        'Se pide el nombre del nuevo encepado
        Dim enc As String
        Do
            ' The suggested name is D followed by the current name count plus one, so with two
            ' names it offers D3. An empty answer, as from Cancel, ends the whole operation.
            enc = InputBox("Ingrese nombre del encepado", "Crear encepado", "D" & CStr(ComboEncepados.Items.Count + 1))
            If enc = "" Then
                Exit Sub
            ElseIf InStr(enc, "Zapata") > 0 Or InStr(enc, "zapata") > 0 Or InStr(enc, "pila") > 0 Or InStr(enc, "Pila") > 0 Or InStr(enc, "Caisson") > 0 Or InStr(enc, "caisson") > 0 Or InStr(enc, "_") > 0 Then
                MsgBox("Nombre no permitido", MsgBoxStyle.Exclamation)
            Else
                Exit Do
            End If
        Loop
        ' The duplicate check runs after the prompt loop, so a repeated name ends the operation
        ' instead of asking again.
        If ComboEncepados.Items.Contains(enc) Then
            MsgBox("Valor repetido", MsgBoxStyle.Critical)
            Exit Sub
        End If

        'Se añade el nombre ingresado a la lista de encepados existentes
        ComboEncepados.Items.Add(enc)

        'Se añade el nuevo encepado a la colección de pilotes
        'Formato => Nombre_altura_vertices_pilotes_diametro_profundidad
        Pilotes.Add(enc & "_1.25_0,0,1,0,1,0.5,0,0.5_0.1,0.1,0.9,0.1,0.9,0.4,0.1,0.4_0.15_10")
        ' Selecting the new last item raises ComboEncepados_SelectedIndexChanged, which loads the
        ' default record: height 1.25, four vertices (0,0),(1,0),(1,0.5),(0,0.5), four piles,
        ' diameter 0.15 and depth 10.
        ComboEncepados.SelectedIndex = ComboEncepados.Items.Count - 1
    End Sub

    Private Sub LadosUD_ValueChanged(sender As Object, e As EventArgs) Handles LadosUD.ValueChanged
        If ComboEncepados.Text <> "" Then
            ' Setting RowCount adds or drops rows at the end of the grid. This also runs when
            ' SelectedIndexChanged assigns LadosUD.Value, and is skipped while no name is shown.
            CoordLAdos.RowCount = LadosUD.Value
        End If
    End Sub

    Private Sub PilotesUD_ValueChanged(sender As Object, e As EventArgs) Handles PilotesUD.ValueChanged
        If ComboEncepados.Text <> "" Then
            CoordPilotes.RowCount = PilotesUD.Value
        End If
    End Sub

    Private Sub CrearCimentacion_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim SpCel() As String
        ' Everything is cleared first so reopening the form never duplicates rows or names.
        ComboEncepados.Text = ""
        CoordLAdos.Rows.Clear()
        CoordPilotes.Rows.Clear()
        PlantaEncepado.Refresh()

        ComboEncepados.Items.Clear()
        DGZ.Rows.Clear()
        DGC.Rows.Clear()

        'Se carga la información ya existente de zapatas y caissons
        If Zapatas(0) <> "" Then
            ' An empty first element means no stored rows; otherwise there is one grid row per
            ' array entry.
            DGZ.RowCount = UBound(Zapatas) + 1
            For i = 0 To UBound(Zapatas)
                SpCel = Split(Zapatas(i), ",")
                ' Each Zapatas entry is read as exactly three fields, the same three that AplicarZ
                ' writes.
                For ii = 0 To 2
                    DGZ.Rows(i).HeaderCell.Value = CStr(i)
                    DGZ.Rows(i).Cells(ii).Value = SpCel(ii)
                Next
            Next
        End If

        If Caisson(0) <> "" Then
            DGC.RowCount = UBound(Caisson) + 1
            For i = 0 To UBound(Caisson)
                SpCel = Split(Caisson(i), ",")
                ' Every Caisson field is copied into the cell with the same index, so an entry
                ' must not have more fields than the grid has columns.
                For ii = 0 To UBound(SpCel)
                    DGC.Rows(i).HeaderCell.Value = CStr(i)
                    DGC.Rows(i).Cells(ii).Value = SpCel(ii)
                Next
            Next
        End If
        'Se carga la información ya existente de encepados con pilotes

        If Pilotes.Count > 0 Then
            For Each element In Pilotes
                ' Only the name, the first underscore field, is listed. The rest of the record is
                ' parsed when the name is selected.
                SpCel = Split(element, "_")
                ComboEncepados.Items.Add(SpCel(0))
            Next
        End If
    End Sub

    Private Sub PlantaEncepado_Paint(sender As Object, e As PaintEventArgs) Handles PlantaEncepado.Paint
        Dim SerieXEnc As New ArrayList
        Dim SerieYEnc As New ArrayList
        Dim MultX, MultY, Mult, DesX, DesY As Single
        Try
            ' At least three vertex rows are needed to form a polygon.
            If ComboEncepados.Text <> "" And CoordLAdos.RowCount >= 3 Then
                e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

                'Se recorren los vértices del encepado y se almacenan en dos colecciones
                For R = 0 To CoordLAdos.RowCount - 1
                    SerieXEnc.Add(CDbl(CoordLAdos.Rows(R).Cells(0).Value))
                    SerieYEnc.Add(CDbl(CoordLAdos.Rows(R).Cells(1).Value))
                Next

                ' Sorting puts the minimum at index 0 and the maximum at the last index; these
                ' give the extents used for scaling.
                SerieXEnc.Sort()
                SerieYEnc.Sort()

                'Se calcula los multiplicadores de x e y, para encontrar el menor y poder dibujar el encepado
                'en "perspectiva" y sin generar distorsiones
                MultX = PlantaEncepado.Width / (SerieXEnc(SerieXEnc.Count - 1) - SerieXEnc(0))
                MultY = PlantaEncepado.Height / (SerieYEnc(SerieYEnc.Count - 1) - SerieYEnc(0))

                ' The smaller multiplier keeps both extents inside the panel, and 0.9 leaves a
                ' margin. For a 300x200 panel and vertices spanning x 0..1 and y 0..0.5, MultX is
                ' 300, MultY is 400 and Mult is 270.
                If MultX < MultY Then
                    Mult = MultX * 0.9
                Else
                    Mult = MultY * 0.9
                End If

                'Se calcula los desplazamientos de x e y para centrar el encepado en el panel
                DesX = (PlantaEncepado.Width / 2) - ((SerieXEnc(SerieXEnc.Count - 1) * 1 + SerieXEnc(0) * 1) / 2 * Mult)
                DesY = (PlantaEncepado.Height / 2) - ((SerieYEnc(SerieYEnc.Count - 1) * 1 + SerieYEnc(0) * 1) / 2 * Mult)

                'Se construye un polígono a partir de los vértices del encepado
                Try
                    Dim VerticesX(SerieXEnc.Count - 1) As Point
                    For ii = 0 To CoordLAdos.RowCount - 1
                        ' Y is flipped because screen y grows downward. In the example, vertex
                        ' (0,0) maps to about (15, 167.5) before rounding to integers.
                        VerticesX(ii) = New Point(CoordLAdos.Rows(ii).Cells(0).Value * Mult + DesX, PlantaEncepado.Height - (CoordLAdos.Rows(ii).Cells(1).Value * Mult + DesY))
                    Next
                    'Se dibuja el encepado
                    e.Graphics.FillPolygon(Brushes.DarkGray, VerticesX)
                    ' A non-numeric vertex cell throws, and the empty catch skips only the
                    ' polygon, so the piles are still attempted.
                    e.Graphics.DrawPolygon(Pens.Black, VerticesX)
                Catch ex As Exception

                End Try

                'Se dibujan los pilotes
                Try
                    For iii = 0 To CoordPilotes.RowCount - 1
                        ' The circle is drawn in its bounding box, so the left edge is the centre
                        ' minus the radius and the top edge is the centre plus the radius before
                        ' the flip. For pile (0.1,0.1), diameter 0.15 and the example scale: PT1 =
                        ' 27 - 20.25 + 15, giving 22; PT2 = 200 - 79.75, giving 120; PT3 = 40.5,
                        ' which CInt rounds to 40.
                        Dim PT1 As Integer = CoordPilotes.Rows(iii).Cells(0).Value * Mult - (Convert.ToSingle(DiametroUD.Value) * Mult / 2) + DesX
                        Dim PT2 As Integer = PlantaEncepado.Height - (CoordPilotes.Rows(iii).Cells(1).Value * Mult + (Convert.ToSingle(DiametroUD.Value) * Mult / 2) + DesY)
                        Dim PT3 As Integer = CInt(Convert.ToSingle(DiametroUD.Value) * Mult)
                        e.Graphics.FillEllipse(Brushes.Gainsboro, PT1, PT2, PT3, PT3)
                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Actualizar_Click(sender As Object, e As EventArgs) Handles Actualizar.Click
        PlantaEncepado.Refresh()
    End Sub

    Private Sub AplicarZ_Click(sender As Object, e As EventArgs) Handles AplicarZ.Click
        ' With zero rows the array declared here is empty, and the check below exits before it is
        ' used.
        Dim GZap(DGZ.RowCount - 1) As String
        If DGZ.RowCount = 0 Then
            MsgBox("Sin datos",MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        For R = 0 To DGZ.RowCount - 1
            ' All three cells must be numeric and non-negative. The first failing row is reported,
            ' and Zapatas keeps its old contents because it is only replaced after the loop.
            If IsNumeric(DGZ.Rows(R).Cells(0).Value) And IsNumeric(DGZ.Rows(R).Cells(1).Value) And IsNumeric(DGZ.Rows(R).Cells(2).Value) Then
                If DGZ.Rows(R).Cells(0).Value < 0 Or DGZ.Rows(R).Cells(1).Value < 0 Or DGZ.Rows(R).Cells(2).Value < 0 Then
                    MsgBox("Error en los datos Fila " & CStr(R), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' The row is stored as three comma-joined values, the form the Load handler
                ' splits.
                GZap(R) = DGZ.Rows(R).Cells(0).Value & "," & DGZ.Rows(R).Cells(1).Value & "," & DGZ.Rows(R).Cells(2).Value
            Else
                MsgBox("Error en los datos Fila " & CStr(R), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
        Zapatas = GZap
        MsgBox("Zapatas actualizadas", MsgBoxStyle.Information)
    End Sub

    Private Sub AplicarC_Click(sender As Object, e As EventArgs) Handles AplicarC.Click
        Dim GCai(DGC.RowCount - 1) As String
        If DGC.RowCount = 0 Then
            MsgBox("Sin datos",MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        For R = 0 To DGC.RowCount - 1
            ' Only cells 0, 2 and 3 are checked as numeric; cells 1, 4 and 5 are stored as they
            ' are.
            If IsNumeric(DGC.Rows(R).Cells(0).Value) And IsNumeric(DGC.Rows(R).Cells(2).Value) And IsNumeric(DGC.Rows(R).Cells(3).Value) Then
                If DGC.Rows(R).Cells(3).Value <> "S" Then
                    GCai(R) = DGC.Rows(R).Cells(0).Value & "," & DGC.Rows(R).Cells(1).Value & "," & DGC.Rows(R).Cells(2).Value & "," & DGC.Rows(R).Cells(3).Value & "," & DGC.Rows(R).Cells(4).Value & "," & DGC.Rows(R).Cells(5).Value
                Else
                    MsgBox("Error en los datos Fila " & CStr(R), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

            Else
                MsgBox("Error en los datos Fila " & CStr(R), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
        ' The whole array is replaced only after every row has passed.
        Caisson = GCai
        MsgBox("Caissons actualizados", MsgBoxStyle.Information)
    End Sub

    Private Sub ComboEncepados_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboEncepados.SelectedIndexChanged
        Dim SpEnc, LtE As String()
        Dim indice As Integer = 0
        For Each element In Pilotes
            SpEnc = Split(element, "_")
            ' An empty combo text never matches, so an unnamed record is not loaded.
            If ComboEncepados.Text = SpEnc(0) And ComboEncepados.Text <> "" Then
                'Es el mismo Enc seleccionado Dibujo Vértices, obtengo geometría 
                AlturaUD.Value = SpEnc(1)                   'Altura

                DiametroUD.Value = SpEnc(4)                 'Diámetro
                ProfUD.Value = SpEnc(5)                     'Profundidad

                'Datos de vértices del encepado
                LtE = Split(SpEnc(2), ",")
                ' Vertices are stored as flat x,y pairs, so eight numbers give four vertices.
                LadosUD.Value = ((UBound(LtE) + 1) / 2)
                CoordLAdos.RowCount = LadosUD.Value
                For R = 0 To UBound(LtE) Step 2
                    ' Each pair fills one row in order, and indice tracks the row while R steps by
                    ' two.
                    CoordLAdos.Rows(indice).Cells(0).Value = LtE(R)
                    CoordLAdos.Rows(indice).Cells(1).Value = LtE(R + 1)
                    indice = indice + 1
                Next
                'Datos de pilotes
                LtE = Split(SpEnc(3), ",")
                PilotesUD.Value = ((UBound(LtE) + 1) / 2)
                CoordPilotes.RowCount = PilotesUD.Value
                indice = 0
                For R = 0 To UBound(LtE) Step 2
                    CoordPilotes.Rows(indice).Cells(0).Value = LtE(R)
                    CoordPilotes.Rows(indice).Cells(1).Value = LtE(R + 1)
                    indice = indice + 1
                Next
                ' Only the first record with a matching name is loaded.
                Exit For
            End If
        Next
        ' The panel is redrawn whether or not a record matched.
        PlantaEncepado.Refresh()
    End Sub

    Private Sub AplicarP_Click(sender As Object, e As EventArgs) Handles AplicarP.Click
        Dim SpEnc As String()
        Dim VertEnc As String
        Dim PilotesEnc As String
        Dim indice As Integer = 0
        ' indice counts list positions so the matching record can be replaced in place, keeping
        ' the combo order.
        For Each element In Pilotes
            SpEnc = Split(element, "_")
            If ComboEncepados.Text = SpEnc(0) Then
                For i = 0 To CoordLAdos.RowCount - 1
                    ' Each pair is followed by a comma, and the final comma is removed below.
                    VertEnc = VertEnc & CoordLAdos.Rows(i).Cells(0).Value & "," & CoordLAdos.Rows(i).Cells(1).Value & ","
                Next
                For i = 0 To CoordPilotes.RowCount - 1
                    PilotesEnc = PilotesEnc & CoordPilotes.Rows(i).Cells(0).Value & "," & CoordPilotes.Rows(i).Cells(1).Value & ","
                Next

                ' Dropping the trailing comma keeps the split count even, as the halving in
                ' SelectedIndexChanged requires.
                VertEnc = VertEnc.Remove(VertEnc.Length - 1)
                PilotesEnc = PilotesEnc.Remove(PilotesEnc.Length - 1)

                ' The fields are written in the order SelectedIndexChanged reads them: name,
                ' height, vertices, piles, diameter, depth.
                Pilotes.Item(indice) = ComboEncepados.Text & "_" & CStr(AlturaUD.Value) & "_" & VertEnc & "_" & PilotesEnc & "_" & CStr(DiametroUD.Value) & "_" & CStr(ProfUD.Value)
                MsgBox("Encepado " & ComboEncepados.Text & " actualizado",MsgBoxStyle.Information)
                Exit For
            End If
            indice = indice + 1
        Next

        PlantaEncepado.Refresh()
    End Sub

    Private Sub EliminarEncepado_Click(sender As Object, e As EventArgs) Handles EliminarEncepado.Click
        Dim SpEnc As String()

        For Each element In Pilotes
            SpEnc = Split(element, "_")
            If ComboEncepados.Text = SpEnc(0) Then
                'Se elimina el encepado de la lista y termina el ciclo
                Pilotes.Remove(element)
                Exit For
            End If
        Next

        'Se actualiza la lista de encepados y se vacía la información
        CoordLAdos.Rows.Clear()
        CoordPilotes.Rows.Clear()
        ' The combo is rebuilt from the remaining records so its items match Pilotes.
        ComboEncepados.Items.Clear()
        ComboEncepados.Text = ""
        If Pilotes.Count > 0 Then
            For Each element In Pilotes
                SpEnc = Split(element, "_")
                ComboEncepados.Items.Add(SpEnc(0)) : Next
            ' Selecting the last name raises SelectedIndexChanged and reloads its geometry into
            ' the cleared grids.
            ComboEncepados.SelectedIndex = ComboEncepados.Items.Count - 1
        Else
            MsgBox("Sin datos",MsgBoxStyle.Information)
        End If
    End Sub
    
    ' cambios en la lista
    Private Sub DG_KeyDown(sender As Object, e As KeyEventArgs) Handles CoordPilotes.KeyDown, CoordLAdos.KeyDown, DGC.KeyDown, DGZ.KeyDown
        Try
            ' The loop runs once per selected cell in whichever of the four grids raised the
            ' event.
            For i As Int32 = 0 To CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1
                ' Check for delete keycode
                If e.KeyCode = Keys.Delete Then
                    ' Delete clears every selected cell, not only the current one.
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells.Item(i).RowIndex).Cells(CType(sender, DataGridView).SelectedCells.Item(i).ColumnIndex).Value = Nothing
                End If
                If e.KeyCode = Keys.Enter Then
                    ' Enter copies the value of the last entry in SelectedCells into every
                    ' selected cell.
                    CType(sender, DataGridView).Rows(CType(sender, DataGridView).SelectedCells.Item(i).RowIndex).Cells(CType(sender, DataGridView).SelectedCells.Item(i).ColumnIndex).Value = CType(sender, DataGridView).SelectedCells.Item(CType(sender, DataGridView).GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next
            ' Ctrl+C puts the selected cells on the clipboard. Marking the key as handled stops
            ' the grid's own handling of it.
            If e.Control And e.KeyCode = Keys.C Then
                Dim dataObj As DataObject = sender.GetClipboardContent()
                Clipboard.SetDataObject(dataObj)
                e.Handled = True
            ElseIf e.Control And e.KeyCode = Keys.V Then
                ' Ctrl+V passes the grid that raised the event to PasteUnboundRecords.
                PasteUnboundRecords(sender)
            End If

        Catch ex As Exception
            ' Any exception in the key handling ends in this one error message, whichever step
            ' failed.
            MsgBox(LANG_M(227, 4), MsgBoxStyle.Critical, LANG_M(226, 4))

        End Try
    End Sub
End Class
