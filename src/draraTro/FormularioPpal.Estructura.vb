Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

''' <summary>
''' Modelador de estructura (pestaña de planta con MyModel1): comandos RibbonStruc*, entrada
''' dinámica de comandos y coordenadas, capas, etiquetas y selección; vistas 3D de la estructura.
''' </summary>
Partial Class FormularioPpal

    ''' <summary>Comando del botón o del nombre "RibbonStruc" &amp; comando que escribe DynamicInput.</summary>
    Private Function ComandoStruc(sender As Object) As String
        ' A Control sender yields whatever follows the "RibbonStruc" prefix of its name, so a
        ' control named "RibbonStrucmove" gives "move". Any other sender is looked up in the table
        ' below.
        If TypeOf sender Is Control Then Return Mid(CType(sender, Control).Name, Len("RibbonStruc") + 1)
        ' Ribbon items are mapped to command words here. Both pick-selection buttons map to
        ' "selectbypick". The table is built again on every call.
        Dim Botones As New Dictionary(Of Object, String) From {
            {RibbonStruc3dview, "3dview"}, {RibbonStrucaddbeam, "addbeam"}, {RibbonStrucaddcol, "addcolumn"},
            {RibbonStrucauxline, "addauxline"}, {RibbonStrucaxis, "axis"}, {RibbonStruccancel, "cancel"},
            {RibbonStrucelevationview, "elevationview"}, {RibbonStrucerase, "erase"}, {RibbonStruchorizontalsections, "horizontalsections"},
            {RibbonStrucimportcad, "importcad"}, {RibbonStruclevels, "levels"}, {RibbonStrucmaterials, "materials"},
            {RibbonStrucmeasure, "measure"}, {RibbonStrucmove, "move"}, {RibbonStrucplanview, "planview"},
            {RibbonStrucselectbybox, "selectbybox"}, {RibbonStrucselectbypick, "selectbypick"}, {RibbonStrucselectbypick2, "selectbypick"},
            {RibbonStrucsteelsections, "steelsections"}, {RibbonStrucverticalsections, "verticalsections"}}
        ' A sender that is not in the table gives "", which matches no Case in RibbonStruc_Comand,
        ' so only the layer refresh and the redraw run.
        Return If(Botones.ContainsKey(sender), Botones(sender), "")
    End Function

    Public Sub RibbonStruc_Comand(sender As Object, e As EventArgs) Handles RibbonStruc3dview.Click, RibbonStrucaddbeam.Click, RibbonStrucaddcol.Click, RibbonStrucauxline.Click, RibbonStrucaxis.Click, RibbonStruccancel.Click, RibbonStrucelevationview.Click, RibbonStrucerase.Click, RibbonStruchorizontalsections.Click, RibbonStrucimportcad.Click, RibbonStruclevels.Click, RibbonStrucmaterials.Click, RibbonStrucmeasure.Click, RibbonStrucmove.Click, RibbonStrucplanview.Click, RibbonStrucselectbybox.Click, RibbonStrucselectbypick.Click, RibbonStrucselectbypick2.Click, RibbonStrucsteelsections.Click, RibbonStrucverticalsections.Click
        Dim Comando As String = ComandoStruc(sender)
        ' The model's drawingLine flag is cleared before any command is handled, whichever button
        ' was pressed.
        MyModel1.drawingLine = False
        Select Case Comando
            ' Point-driven commands are stored in ComandoEstructura and ActionMode is set to None,
            ' so the next clicks are read as points and not as a selection. MyModel1_MouseUp
            ' starts the selection timer only while ComandoEstructura is empty.
            Case "addbeam", "addcolumn", "addauxline", "axis", "measure", "move"
                PlanStructureModule.ComandoEstructura = Comando
                MyModel1.ActionMode = actionType.None
                Consola.AppendText(Comando & ": especifique el primer punto (clic o x,y,z)" & vbCrLf)
            ' Cancel and pick selection both clear the pending command, so the model goes back to
            ' normal pick selection.
            Case "cancel", "selectbypick"
                PlanStructureModule.ComandoEstructura = ""
                MyModel1.ActionMode = actionType.SelectByPick
            Case "selectbybox"
                PlanStructureModule.ComandoEstructura = ""
                MyModel1.ActionMode = actionType.SelectByBox
            Case "erase"
                BorrarSeleccion()
            Case "planview", "elevationview"
                ' Index 0 is the plan view and index 1 the elevation. It is set before ShowDialog
                ' so the dialog opens on the chosen view.
                Vistas_Planta_Alzado.PlanoCB.SelectedIndex = If(Comando = "planview", 0, 1)
                Vistas_Planta_Alzado.ShowDialog()
            Case "3dview"
                Vista3DEstructura(MyModel1)
            Case "levels"
                EditarNivelesEstructurales()
            Case "materials"
                add_material.ShowDialog()
            Case "horizontalsections", "steelsections"
                Add_Section_Beam_Steel.ShowDialog()
            Case "verticalsections"
                SeccionElementoVertical.Show()
            Case "importcad"
                ImportarCAD()
        End Select
        ' This runs after every case, including an unknown command, because erase and importcad
        ' change the entities and so the layer list.
        ActualizarCapas()
        MyModel1.Invalidate()
    End Sub

    ''' <summary>Toda la estructura como sólidos en la vista dada.</summary>
    Public Sub Vista3DEstructura(Modelo As Model)
        ' The view type is set to "3D" first. The steps then run in this order: prepare the model,
        ' draw beams, draw columns, switch to the isometric view and redraw.
        PlanStructureModule.TipoVistaStruc = "3D"
        SolidView.PrepararDibujo(Modelo)
        SolidView.DibujoVigas(Modelo, "")
        SolidView.DibujoColumnas(Modelo)
        SolidView.GetIsoView(Modelo)
        Modelo.Invalidate()
    End Sub

    ''' <summary>Niveles como "Nombre,Cota;…"; si no hay, se proponen los pisos y cotas de las vigas.</summary>
    Private Sub EditarNivelesEstructurales()
        ' The current levels are joined as "Name,Elevation;…" with empty entries skipped. If
        ' nothing remains, a proposal is built from the beams.
        Dim Actual As String = String.Join(";", NivelesEstructurales.Where(Function(n) n <> ""))
        If Actual = "" Then
            Dim Pisos As New List(Of String)
            ' In DisBeams, row 2 holds the floor and row 22 the elevation. The first beam found on
            ' each floor supplies its elevation, and later beams on the same floor are skipped
            ' through the "floor," prefix test. For example, beams on P1 at 3 and P2 at 6 give
            ' "P1,3;P2,6".
            For i = 0 To UBound(DisBeams, 2)
                If DisBeams(2, i) <> Nothing AndAlso Not Pisos.Any(Function(p) p.StartsWith(DisBeams(2, i) & ",")) Then Pisos.Add(DisBeams(2, i) & "," & Val(DisBeams(22, i)))
            Next
            Actual = String.Join(";", Pisos.OrderBy(Function(p) Val(Split(p, ",")(1))))
        End If
        Dim Texto As String = InputBox("Niveles de la estructura (Nombre,Cota;Nombre,Cota;…)", "Niveles", Actual)
        ' An empty reply, which Cancel also gives, leaves NivelesEstructurales unchanged.
        If Texto = "" Then Exit Sub
        Dim Lista = Split(Texto, ";")
        For Each n In Lista
            ' Each entry needs exactly one comma and a numeric elevation. A single bad entry
            ' rejects the whole text and nothing is saved.
            If UBound(Split(n, ",")) <> 1 OrElse Not IsNumeric(Split(n, ",")(1)) Then
                MsgBox("Formato no válido: " & n, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
        ' Levels are stored sorted by elevation, so "Roof,6;Base,0" becomes {"Base,0", "Roof,6"}.
        NivelesEstructurales = Lista.OrderBy(Function(n) CDbl(Split(n, ",")(1))).ToArray()
    End Sub

    ''' <summary>Líneas (LINE) de un DXF como líneas auxiliares de la capa CAD.</summary>
    Private Sub ImportarCAD()
        Dim Dialogo As New OpenFileDialog With {.Filter = "Drawing Exchange Format (*.dxf)|*.dxf"}
        If Dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' DXF text comes as alternating lines, a group code followed by its value, and is scanned
        ' in that form here.
        Dim Lineas = IO.File.ReadAllLines(Dialogo.FileName)
        Dim Cuenta As Integer = 0
        For i = 0 To Lineas.Length - 2 Step 1
            ' A code "0" followed by the value "LINE" marks the start of a line entity.
            If Lineas(i).Trim() = "0" And Lineas(i + 1).Trim() = "LINE" Then
                Dim C As New Dictionary(Of String, Double)
                Dim j As Integer = i + 2
                ' Code/value pairs are read until the next code "0". Only numeric values are kept,
                ' keyed by code, and a repeated code overwrites the earlier value.
                Do While j < Lineas.Length - 1 AndAlso Lineas(j).Trim() <> "0"
                    If IsNumeric(Lineas(j + 1).Trim()) Then C(Lineas(j).Trim()) = Val(Lineas(j + 1).Trim())
                    j += 2
                Loop
                ' Codes 10 and 11 (start X and end X) are required. Missing Y or Z codes default
                ' to 0, so 10=1, 20=2, 11=4, 21=6 gives a line from (1,2,0) to (4,6,0).
                If C.ContainsKey("10") And C.ContainsKey("11") Then
                    Dim V = Function(k As String) If(C.ContainsKey(k), C(k), 0.0)
                    ' Every imported line goes to layer "CAD", which ActualizarCapas then lists.
                    MyModel1.Entities.Add(New Line(V("10"), V("20"), V("30"), V("11"), V("21"), V("31")), "CAD")
                    Cuenta += 1
                End If
            End If
        Next
        Consola.AppendText(Cuenta & " líneas importadas de " & Dialogo.FileName & vbCrLf)
        ActualizarCapas()
    End Sub

    ''' <summary>Muestra u oculta la entrada dinámica (comandos y coordenadas) sobre el modelo.</summary>
    Public Sub FloatTextCommand(Accion As String, Texto As String)
        ' "Quitar" hides and empties the box. Any other action shows it.
        If Accion = "Quitar" Then
            DynamicControl.Text = ""
            DynamicControl.Visible = False
        Else
            ' The command list is filled only the first time, while it is still empty.
            If DynamicControl.Items.Count = 0 Then SetCommandCollection()
            DynamicControl.Visible = True
            DynamicControl.BringToFront()
            DynamicControl.Text = Texto
            DynamicControl.Focus()
            ' The caret is placed after the seed text so typing continues from it.
            DynamicControl.SelectionStart = DynamicControl.Text.Length
        End If
    End Sub

    Private Sub MyModel1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyModel1.KeyPress
        ' A letter, digit, minus sign or dot typed over the model opens the input box seeded with
        ' that character, so a command name or a coordinate such as "-1.5,2,0" can be typed
        ' straight away.
        If Char.IsLetterOrDigit(e.KeyChar) Or e.KeyChar = "-"c Or e.KeyChar = "."c Then FloatTextCommand("Mostrar", e.KeyChar)
    End Sub

    Private Sub DynamicControl_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DynamicControl.KeyPress
        DynamicInput(sender, e)
    End Sub

    Private Sub MyModel1_MouseUp(sender As Object, e As MouseEventArgs) Handles MyModel1.MouseUp
        ' Only a left release with no pending command starts selection. The properties are then
        ' loaded on the timer tick, after this handler has returned.
        If e.Button = MouseButtons.Left And PlanStructureModule.ComandoEstructura = "" Then SelectionTimer_ES.Start()
    End Sub

    ''' <summary>Carga las propiedades de la selección poco después de soltar el botón.</summary>
    Private Sub SelectionTimer_ES_Tick(sender As Object, e As EventArgs) Handles SelectionTimer_ES.Tick
        ' The timer is stopped first so each release loads the properties once.
        SelectionTimer_ES.Stop()
        LoadelementProperties()
    End Sub

    Private Sub PropertyGrid_Struct_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles PropertyGrid_Struct.PropertyValueChanged
        EditElementProperty()
    End Sub

    Private Sub TS_Snap_Click(sender As Object, e As EventArgs) Handles TS_Snap_End.Click, TS_Snap_Perp.Click, TS_Snap_Mid.Click, TS_Snap_Inter.Click, TS_Snap_Center.Click
        Dim Boton = CType(sender, ToolStripButton)
        Boton.Checked = Not Boton.Checked
    End Sub

    Private Sub ToolStripButtonVertex_Click(sender As Object, e As EventArgs) Handles ToolStripButtonVertex.Click
        ToolStripButtonVertex.Checked = Not ToolStripButtonVertex.Checked
        ' Vertex display follows the new checked state of the button.
        MyModel1.ShowVertices = ToolStripButtonVertex.Checked
        MyModel1.Invalidate()
    End Sub

    Private Sub ToolStripStrucLabels_Click(sender As Object, e As EventArgs) Handles ToolStripStrucLabels.Click
        ToolStripStrucLabels.Checked = Not ToolStripStrucLabels.Checked
        ' The new checked state is passed on to OcultarEtiquetas.
        SolidView.OcultarEtiquetas(MyModel1, ToolStripStrucLabels.Checked)
    End Sub

    Private Sub ToolTipStrucHighlightPreSeleccion_Click(sender As Object, e As EventArgs) Handles ToolTipStrucHighlightPreSeleccion.Click
        ToolTipStrucHighlightPreSeleccion.Checked = Not ToolTipStrucHighlightPreSeleccion.Checked
    End Sub

    ''' <summary>Lista las capas del modelo en layerListView.</summary>
    Public Sub ActualizarCapas()
        ' The list is rebuilt from the entities' layer names, so only layers holding at least one
        ' entity appear, each once.
        layerListView.Items.Clear()
        For Each Capa In MyModel1.Entities.Select(Function(x) x.LayerName).Distinct()
            layerListView.Items.Add(Capa)
        Next
    End Sub

    ''' <summary>Selecciona las entidades de la capa elegida.</summary>
    Private Sub layerListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles layerListView.SelectedIndexChanged
        If layerListView.SelectedItems.Count = 0 Then Exit Sub
        Dim Capa As String = layerListView.SelectedItems(0).Text
        For Each Ent As Entity In MyModel1.Entities
            ' The selection is replaced, not added to: entities on every other layer are
            ' deselected.
            Ent.Selected = (Ent.LayerName = Capa)
        Next
        LoadelementProperties()
        MyModel1.Invalidate()
    End Sub

    ''' <summary>Ajusta un punto al extremo, punto medio o centro más cercano (0.25 m) según los ajustes activos.</summary>
    Public Function AjustarPunto(P As Point3D) As Point3D
        ' The 0.25 starting distance is the snap radius. Only a candidate strictly closer than the
        ' best so far wins, and P comes back unchanged if none qualifies.
        Dim Mejor As Point3D = P, Distancia As Double = 0.25
        For Each Ent As Entity In MyModel1.Entities
            Dim Candidatos As New List(Of Point3D)
            If TS_Snap_End.Checked And TypeOf Ent Is Line Then Candidatos.AddRange(Ent.Vertices)
            ' The midpoint is the average of the line's first two vertices.
            If TS_Snap_Mid.Checked And TypeOf Ent Is Line Then Candidatos.Add(New Point3D((Ent.Vertices(0).X + Ent.Vertices(1).X) / 2, (Ent.Vertices(0).Y + Ent.Vertices(1).Y) / 2, (Ent.Vertices(0).Z + Ent.Vertices(1).Z) / 2))
            If TS_Snap_Center.Checked And TypeOf Ent Is Circle Then Candidatos.Add(Ent.Vertices(0))
            For Each c In Candidatos
                ' Distance is measured in plan (X, Y) only, but the result takes the candidate's
                ' Z. For example, P=(1,1,0) and a line end at (1.1,1,3) give d=0.1 and the point
                ' (1.1,1,3).
                Dim d = Math.Sqrt((c.X - P.X) ^ 2 + (c.Y - P.Y) ^ 2)
                If d < Distancia Then Distancia = d : Mejor = New Point3D(c.X, c.Y, c.Z)
            Next
        Next
        Return Mejor
    End Function

    Private Sub VistaTradicional3D_Click(sender As Object, e As EventArgs) Handles VistaTradicional3DToolStripMenuItem.Click
        ' -1 shows the whole structure, not a single floor.
        SolidView.PisoSeleccionado = -1
        SolidView.Show()
        SolidView.BringToFront()
    End Sub

    ''' <summary>Vista 3D de la estructura: toda (RibbonButton3D1) o solo el piso de la viga actual (RibbonButton3D2).</summary>
    Private Sub RibbonButton3D_Click(sender As Object, e As EventArgs) Handles RibbonButton3D1.Click, RibbonButton3D2.Click
        ' An open window is closed first, so the following Show opens it afresh with the floor set
        ' here.
        If SolidView.Visible Then SolidView.Close()
        ' With no floor selected (index -1), Math.Max falls back to floor 0.
        SolidView.PisoSeleccionado = If(sender Is RibbonButton3D2, Math.Max(RibbonPisoViga.SelectedIndex, 0), -1)
        SolidView.Show()
        SolidView.BringToFront()
    End Sub

    ''' <summary>Clic en la planta 3D de vigas: selecciona la viga bajo el cursor.</summary>
    Private Sub Model1_Click(sender As Object, e As EventArgs) Handles Model1.Click, Model1.MouseUp
        ' Both Click and MouseUp arrive here. Arguments that are not mouse events, and buttons
        ' other than the left one, are ignored.
        Dim m = TryCast(e, MouseEventArgs)
        If m Is Nothing OrElse m.Button <> MouseButtons.Left Then Exit Sub
        SeleccionarEnModelo(Model1, m.Location, "Beam")
    End Sub

    Private Sub Model2_Click(sender As Object, e As EventArgs) Handles Model2.Click
        Dim m = TryCast(e, MouseEventArgs)
        If m Is Nothing OrElse m.Button <> MouseButtons.Left Then Exit Sub
        SeleccionarEnModelo(Model2, m.Location, "Column")
    End Sub

    ''' <summary>
    ''' Hace actual el elemento bajo el punto de la vista (la vista muestra la caja de sus entidades):
    ''' la viga del piso actual cuyo tramo pasa a menos de 0.5 m, o la columna a menos de 1 m.
    ''' </summary>
    Private Sub SeleccionarEnModelo(Modelo As devDept.Eyeshot.Model, Punto As Point, Tipo As String)
        ' The pixel is mapped onto the entities' bounding box, scaled by the larger extent over
        ' the smaller window side, with Y flipped. For example, a 10×5 box in a 500×400 view maps
        ' pixel (200,100) to X=5, Y=2.5.
        Modelo.Entities.UpdateBoundingBox()
        Dim Min = Modelo.Entities.BoxMin, Max = Modelo.Entities.BoxMax
        ' The small addend keeps the scale nonzero for a box with no extent.
        Dim Escala As Double = Math.Max(Max.X - Min.X, Max.Y - Min.Y) + 0.000001
        Dim Ancho As Double = Math.Max(Math.Min(Modelo.Width, Modelo.Height), 1)
        Dim X = Min.X + Punto.X / Ancho * Escala, Y = Max.Y - Punto.Y / Ancho * Escala
        If Tipo = "Column" Then
            For i = 0 To UBound(Av_Vertical, 2)
                If CStr(Av_Vertical(3, i)) = "" Then Continue For
                ' The column position is the first comma-separated value of rows 26 (X) and 27
                ' (Y). The first column within 1 m wins, and unnamed rows are skipped.
                If Math.Sqrt((Val(Split(CStr(Av_Vertical(26, i)), ",")(0)) - X) ^ 2 + (Val(Split(CStr(Av_Vertical(27, i)), ",")(0)) - Y) ^ 2) < 1 Then
                    RibbonColActual.TextBoxText = CStr(Av_Vertical(3, i))
                    Exit Sub
                End If
            Next
            Exit Sub
        End If
        Dim Piso As String = RibbonPisoViga.TextBoxText
        For i = 0 To UBound(DisBeams, 2)
            ' Only segments on the current floor with a numeric start X are tested. Rows 20 and 21
            ' hold the start point, rows 23 and 24 the end point.
            If CStr(DisBeams(2, i)) <> Piso Or Not IsNumeric(DisBeams(20, i)) Then Continue For
            Dim x1 As Double = DisBeams(20, i), y1 As Double = DisBeams(21, i), dx As Double = DisBeams(23, i) - x1, dy As Double = DisBeams(24, i) - y1
            ' t is the projection of the point onto the segment, clamped to 0–1, which gives the
            ' nearest point on the segment. The lower bound on the denominator keeps a zero-length
            ' beam from dividing by zero. For example, segment (0,0)-(4,0) and point (1,0.3) give
            ' t=0.25 and distance 0.3, which is a hit.
            Dim t As Double = Math.Max(0, Math.Min(1, ((X - x1) * dx + (Y - y1) * dy) / Math.Max(dx * dx + dy * dy, 0.000001)))
            If Math.Sqrt((x1 + t * dx - X) ^ 2 + (y1 + t * dy - Y) ^ 2) < 0.5 Then
                For n = 0 To UBound(Av_Beams, 2)
                    ' The segment's id (DisBeams row 1) is looked up in each same-floor Av_Beams
                    ' comma list (row 2), and that beam's name (row 1) becomes the current beam.
                    If CStr(Av_Beams(3, n)) = Piso AndAlso Split(CStr(Av_Beams(2, n)), ",").Contains(CStr(DisBeams(1, i))) Then
                        RibbonVigaActual.TextBoxText = CStr(Av_Beams(1, n))
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub
End Class
