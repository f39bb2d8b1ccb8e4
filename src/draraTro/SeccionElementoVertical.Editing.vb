Imports System.Drawing.Drawing2D

Partial Public Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form

    'Coordenadas de la sección (m) a pixeles del panel, con la sección centrada
    Private Function PX(X As Double) As Single
        ' Maps a section coordinate in metres to a panel pixel. After scaling, it subtracts half
        ' the scaled base so the section's mid-width lands on the panel centre. For example, with
        ' Base 0.4, scale 500 and panel width 600: X=0 gives 0-100+300=200 and X=0.4 gives 400.
        Return CSng(X * Section_Scale - Base * Section_Scale / 2 + Cpanel.Width / 2)
    End Function
    ''' <summary>
    ''' Pixel Y grows downward, so the scaled value is subtracted from the panel height and the
    ''' section's Y axis points up. With Altura 0.6, scale 500 and height 600: Y=0 gives
    ''' 600-(0-150+300)=450 (bottom) and Y=0.6 gives 150 (top).
    ''' </summary>
    Private Function PY(Y As Double) As Single
        Return CSng(Cpanel.Height - (Y * Section_Scale - Altura * Section_Scale / 2 + Cpanel.Height / 2))
    End Function

    ''' <summary>
    ''' Returns the concrete cover in metres. When iSWall is empty the general cover setting is
    ''' used; otherwise the wall cover setting is used. The same value feeds the default stirrup,
    ''' the transversal detail, the quick hook and both bar arrays.
    ''' </summary>
    Private Function Recubrimiento() As Double
        If iSWall = "" Then Return CDbl(Settings.RecubrimientoTXT.Value) Else Return CDbl(Settings.RecubrimientoMurosTXT.Value)
    End Function

    ''' <summary>
    ''' Guarda las barras (S16: x,y,tipología) y los ganchos (S17 los de dirección 1, S18 los de
    ''' dirección 2: x1,y1,x2,y2) de las tablas en la sección que tienen cargada.
    ''' </summary>
    Private Sub GuardarSeccionActual()
        ' With no loaded section (SectionIndex -1 when the list empties) or an index beyond the
        ' arrays, nothing is written. This keeps the tables from landing in the wrong slot.
        If SectionIndex < 0 OrElse S16 Is Nothing OrElse SectionIndex > UBound(S16) Then Exit Sub
        Dim Barras As New List(Of String), G1 As New List(Of String), G2 As New List(Of String)
        For Each Fila As DataGridViewRow In RDataGrid.Rows
            ' Each row becomes three comma values, and rows are joined with commas as well. The
            ' stored string is therefore a flat x,y,type,x,y,type list, which the loader reads
            ' back in strides of three.
            Barras.Add(Fila.Cells(0).Value & "," & Fila.Cells(1).Value & "," & Fila.Cells(2).Value)
        Next
        For Each Fila As DataGridViewRow In HDataGrid.Rows
            Dim Gancho As String = Fila.Cells(0).Value & "," & Fila.Cells(1).Value & "," & Fila.Cells(2).Value & "," & Fila.Cells(3).Value
            ' Only a direction cell equal to "2" goes to the second list. Any other value,
            ' including an empty cell, goes to the first.
            If CStr(Fila.Cells(4).Value) = "2" Then G2.Add(Gancho) Else G1.Add(Gancho)
        Next
        ' An empty table stores an empty string, and the loader then adds no rows for it.
        S16(SectionIndex) = String.Join(",", Barras)
        S17(SectionIndex) = String.Join(",", G1)
        S18(SectionIndex) = String.Join(",", G2)
    End Sub

    ''' <summary>
    ''' Carga la sección elegida: dimensiones (S14 "BxH" o "ɸD" en cm, o el polígono S12), barras y
    ''' ganchos. Las barras editadas de la sección anterior quedan guardadas en sus arreglos.
    ''' </summary>
    Public Sub SeccionesCB2_IndexChanged(sender As Object, e As EventArgs) Handles SeccionesCB2.SelectedIndexChanged
        Try
            Dim idx As Integer = SeccionesCB2.SelectedIndex
            'Con la lista vacía las tablas ya no pertenecen a ninguna sección
            If idx < 0 Then SectionIndex = -1 : Exit Sub
            ' The tables are saved before SectionIndex changes, so the rows still on screen go to
            ' the previous section's slot. Doing this after the assignment would copy the old rows
            ' over the newly chosen section.
            GuardarSeccionActual()
            SectionIndex = idx
            SectionType = S11(idx)
            ' "40x60" gives Base 0.4 and Altura 0.6, and "ɸ50" gives 0.5 for both. If no format
            ' matches, Base and Altura keep the previous section's values.
            If InStr(S14(idx), "x") > 0 Then
                Dim d() As String = Split(S14(idx), "x")
                Base = CDbl(d(0)) / 100
                Altura = CDbl(d(1)) / 100
            ElseIf InStr(S14(idx), "ɸ") > 0 Then
                Base = CDbl(Split(S14(idx), "ɸ")(1)) / 100
                Altura = Base
            ElseIf S12(idx) <> "" Then
                ' For a polygon the extents are the largest x and y among the points, starting
                ' from 0. For example, "0,0,0.5,0,0.5,0.3" gives Base 0.5 and Altura 0.3. A
                ' trailing odd value is skipped by the UBound-1 bound.
                Dim p() As String = Split(S12(idx), ",")
                Base = 0 : Altura = 0
                For i = 0 To UBound(p) - 1 Step 2
                    Base = Math.Max(Base, Val(p(i)))
                    Altura = Math.Max(Altura, Val(p(i + 1)))
                Next
            End If
            RDataGrid.Rows.Clear()
            HDataGrid.Rows.Clear()
            Dim b() As String = Split(S16(idx), ",")
            ' The bound UBound-2 keeps only complete triples. Splitting an empty string yields one
            ' element, so the loop does not run for it.
            For i = 0 To UBound(b) - 2 Step 3
                RDataGrid.Rows.Add(b(i), b(i + 1), b(i + 2))
            Next
            ' The direction (1 or 2) goes into the fifth column so GuardarSeccionActual can route
            ' each hook back to the array it came from.
            For Each Dir As Integer In {1, 2}
                Dim g() As String = Split(If(Dir = 1, S17(idx), S18(idx)), ",")
                For i = 0 To UBound(g) - 3 Step 4
                    HDataGrid.Rows.Add(g(i), g(i + 1), g(i + 2), g(i + 3), Dir)
                Next
            Next
            ' Resets the selection to a single False entry. The paint and edit code treat any row
            ' beyond this array as unselected.
            ReDim SelectedBars(0)
            TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
            ' Clearing SectionZoom makes Paint recompute the scale to fit the new dimensions.
            SectionZoom = False
            Cpanel.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Aplica la sección: guarda las tablas y devuelve los arreglos de secciones al elemento
    ''' vertical (Av_Vertical 9 a 18 y 46) o a las secciones del modelador de estructura.
    ''' </summary>
    Public Sub Approve_Click(sender As Object, e As EventArgs) Handles Approve.Click, Approve2.Click
        Try
            ' Saving first makes the arrays written below include the edits still in the tables.
            GuardarSeccionActual()
            'Cada tipología de las barras tiene su valor en S10, como lo deja BarTypes: las nuevas con "0"
            For k = 0 To UBound(S16)
                Dim b() As String = Split(S16(k), ",")
                ' Starting at index 2 with step 3 visits only the type field of each bar triple.
                For i = 2 To UBound(b) Step 3
                    ' Pads S10 for that section with ",0" until it has at least as many comma
                    ' entries as the bar type number. For example, "5" with a type-3 bar becomes
                    ' "5,0,0". An empty string counts as one entry, so a type-2 bar turns it into
                    ' ",0".
                    Do While UBound(Split(S10(k), ",")) + 1 < CInt(b(i)) : S10(k) &= ",0" : Loop
                Next
            Next
            ' In the "Columnas" case, the ten arrays go to rows 9 to 18 of column ColumnIndex and
            ' S46 goes to row 46. Otherwise all twelve arrays, names included, fill
            ' SeccionesVertEstructura 0 to 11. In both cases sections are separated by "-".
            If ParentForm = "Columnas" Then
                Cambios_Col()
                Dim Filas()() As String = {S9, S10, S11, S12, S13, S14, S15, S16, S17, S18}
                For r = 0 To 9
                    Av_Vertical(9 + r, ColumnIndex) = Join(Filas(r), "-")
                Next
                Av_Vertical(46, ColumnIndex) = Join(S46, "-")
                ' ChangingSection is raised only while SelectColumn(True) runs and is cleared
                ' right after it.
                ChangingSection = True
                SelectColumn(True)
                ChangingSection = False
                DisableUndoCol = False
            Else
                Dim Filas()() As String = {S9, S10, S11, S12, S13, S14, S15, S16, S17, S18, S46, S_Name}
                For r = 0 To 11
                    SeccionesVertEstructura(r) = Join(Filas(r), "-")
                Next
            End If
            StatusLabel.Text = "Sección aplicada"
        Catch ex As Exception
            ' Failures are reported in the status label instead of propagating to the click.
            StatusLabel.Text = "Error al aplicar la sección: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Rehace la figuración transversal de la sección actual (tercer grupo ";" de S46): un
    ''' estribo "E?" que abraza la sección menos el recubrimiento y un gancho "G?" por cada gancho
    ''' de la tabla, con sus líneas de referencia hacia la derecha de la sección. La guarda en S46 y
    ''' en AuxiliarWallSections(13, k).
    ''' </summary>
    Public Sub InitializeTransversalInfo(k As Integer)
        Dim idx As Integer = SeccionesCB2.SelectedIndex
        If idx < 0 Then Exit Sub
        ' Saves first, although the hook entries below are read straight from the hook table.
        GuardarSeccionActual()
        Dim Rec As Double = Recubrimiento()
        ' Inner stirrup size. For example, Base 0.4, Altura 0.6 and cover 0.04 give W 0.32 and H
        ' 0.52.
        Dim W As Double = Math.Round(Base - 2 * Rec, 3), H As Double = Math.Round(Altura - 2 * Rec, 3)
        ' Scales the copy drawn beside the section so its larger side is 0.31 m. In the example,
        ' Esc = 0.31/0.52 ≈ 0.596, giving 0.1908 × 0.31. The floor of 0.01 avoids dividing by zero
        ' or a negative size when the cover reaches half the section.
        Dim Esc As Double = 0.31 / Math.Max(Math.Max(W, H), 0.01)
        ' Reference point 1 m to the right of the section's base, where the leaders end and the
        ' detail is drawn.
        Dim Xf As Double = Math.Round(Base + 1, 3)
        Dim Entradas As New List(Of String)
        ' Stirrup entry fields: 1-2 are the real W and H. 3-4 start the leader at the inner right
        ' face at mid-height, and 5-6 end it at Xf. 8-9 hold the scaled size. Paint reads fields 3
        ' to 9.
        Entradas.Add("E?," & W & "," & H & "," & Math.Round(Base - Rec, 3) & "," & Math.Round(Altura / 2, 3) & "," & Xf & "," & Math.Round(Altura / 2, 3) & ",0," & Math.Round(W * Esc, 4) & "," & Math.Round(H * Esc, 4) & ",1")
        For Each Fila As DataGridViewRow In HDataGrid.Rows
            ' The cells are converted implicitly to Double, so each must hold a number. No Try
            ' surrounds this code, so a bad cell raises to the caller.
            Dim x1 As Double = Fila.Cells(0).Value, y1 As Double = Fila.Cells(1).Value, x2 As Double = Fila.Cells(2).Value, y2 As Double = Fila.Cells(3).Value
            Dim L As Double = Math.Round(Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2), 3)
            Dim ym As Double = Math.Round((y1 + y2) / 2, 3)
            ' Hook entry fields: 1 is the length, 2-3 the midpoint, 4-5 the leader end 0.05 m
            ' above the midpoint height, and 8 the length again. For example,
            ' (0.04,0.3)-(0.36,0.3) gives L 0.32, midpoint (0.2,0.3) and a leader to (Xf,0.35).
            Entradas.Add("G?," & L & "," & Math.Round((x1 + x2) / 2, 3) & "," & ym & "," & Xf & "," & Math.Round(ym + 0.05, 3) & ",0,0," & L & ",1")
        Next
        Dim Grupos() As String = Split(S46(idx), ";")
        ' Growing to three groups leaves the new ones as Nothing. Nothing compares equal to "" in
        ' VB, so the next line also gives a fresh second group its "1,1" default.
        If UBound(Grupos) < 2 Then ReDim Preserve Grupos(2)
        If Grupos(1) = "" Then Grupos(1) = "1,1"
        ' Only the third group is replaced, with entries separated by ":". The first group is kept
        ' as it was.
        Grupos(2) = String.Join(":", Entradas)
        S46(idx) = Join(Grupos, ";")
        ' Row 13 is written only when k is a valid column of AuxiliarWallSections. Passing -1
        ' updates S46 alone.
        If k >= 0 And k <= UBound(AuxiliarWallSections, 2) Then AuxiliarWallSections(13, k) = S46(idx)
    End Sub

    Private Sub Cpanel_Paint(sender As Object, e As PaintEventArgs) Handles Cpanel.Paint
        Try
            Dim idx As Integer = SeccionesCB2.SelectedIndex
            ' Nothing is drawn without a selected section or with a non-positive dimension.
            If idx < 0 Or Base <= 0 Or Altura <= 0 Then Exit Sub
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim Figuracion As Boolean = Not OcultarFiguracion.Checked
            ' Unless zoomed, the scale fits the section to the panel. With the detail visible, the
            ' width allows 2·(Base+1.5) to leave room for the drawing at Xf. For example, Base 0.4
            ' and Altura 0.6 on a 600×600 panel give min(600/3.8, 600/0.9) ≈ 157.9, and the
            ' thumbnail option halves that.
            If Not SectionZoom Or Section_Scale <= 0 Then
                Dim Ancho As Double = If(Figuracion, 2 * (Base + 1.5), Base * 1.5)
                Section_Scale = Math.Min(Cpanel.Width / Ancho, Cpanel.Height / (Altura * 1.5))
                If MostrarEnMiniaturaToolStripMenuItem.Checked Then Section_Scale /= 2
            End If
            Sectiondraw = True

            'Contorno
            Dim Contorno As New Pen(Color.Black, 2)
            ' Circle type draws an ellipse, a non-empty polygon string draws the polygon, and
            ' anything else draws a rectangle. PY(Altura) is used as the top edge because Y is
            ' flipped.
            If S11(idx) = "Concrete Circle" Then
                g.DrawEllipse(Contorno, PX(0), PY(Altura), CSng(Base * Section_Scale), CSng(Altura * Section_Scale))
            ElseIf S12(idx) <> "" Then
                Dim p() As String = Split(S12(idx), ",")
                ' The point count is half the number of values, rounded down. A polygon is drawn
                ' only with three or more points.
                Dim Pts((UBound(p) + 1) \ 2 - 1) As PointF
                For i = 0 To UBound(Pts)
                    Pts(i) = New PointF(PX(Val(p(2 * i))), PY(Val(p(2 * i + 1))))
                Next
                If Pts.Length > 2 Then g.DrawPolygon(Contorno, Pts)
            Else
                g.DrawRectangle(Contorno, PX(0), PY(Altura), CSng(Base * Section_Scale), CSng(Altura * Section_Scale))
            End If
            ' Dimension labels convert metres with IDUnitsConv(9) and append IDUnits(9).
            g.DrawString(Math.Round(Base * IDUnitsConv(9), 3) & IDUnits(9), Dfont, Brushes.Black, PX(Base / 2) - 20, PY(0) + 4)
            g.DrawString(Math.Round(Altura * IDUnitsConv(9), 3) & IDUnits(9), Dfont, Brushes.Black, PX(Base) + 4, PY(Altura / 2))

            'Estribos: los de S13, o el perimetral por defecto
            Dim PenEstribo As New Pen(Color.Blue, 1.5F)
            Dim Rec As Double = Recubrimiento()
            ' Stirrups in S13 are separated by "_", and each is a flat x,y list. The strings are
            ' converted implicitly by PX and PY. A custom polygon with no S13 entry gets no
            ' default stirrup.
            If S13(idx) <> "" Then
                For Each Estribo As String In Split(S13(idx), "_")
                    Dim c() As String = Split(Estribo, ",")
                    Dim Pts((UBound(c) + 1) \ 2 - 1) As PointF
                    For i = 0 To UBound(Pts)
                        Pts(i) = New PointF(PX(c(2 * i)), PY(c(2 * i + 1)))
                    Next
                    If Pts.Length > 1 Then g.DrawPolygon(PenEstribo, Pts)
                Next
            ElseIf S11(idx) = "Concrete Circle" Then
                ' The default stirrup is inset by the cover on every side.
                g.DrawEllipse(PenEstribo, PX(Rec), PY(Altura - Rec), CSng((Base - 2 * Rec) * Section_Scale), CSng((Altura - 2 * Rec) * Section_Scale))
            ElseIf S12(idx) = "" Then
                g.DrawRectangle(PenEstribo, PX(Rec), PY(Altura - Rec), CSng((Base - 2 * Rec) * Section_Scale), CSng((Altura - 2 * Rec) * Section_Scale))
            End If

            'Ganchos
            Dim PenGancho As New Pen(Color.Green, 1.5F)
            For Each Fila As DataGridViewRow In HDataGrid.Rows
                g.DrawLine(PenGancho, PX(Fila.Cells(0).Value), PY(Fila.Cells(1).Value), PX(Fila.Cells(2).Value), PY(Fila.Cells(3).Value))
            Next

            'Barras
            ReDim SectionGraphicBar(Math.Max(RDataGrid.RowCount - 1, 0))
            ' The bar radius is 12.5 mm at scale, but never below 3 px. At scale 157.9 that is
            ' about 1.97, so 3 px is used.
            Dim Radio As Single = Math.Max(CSng(0.0125 * Section_Scale), 3)
            For i = 0 To RDataGrid.RowCount - 1
                Dim x As Single = PX(RDataGrid.Rows(i).Cells(0).Value), y As Single = PY(RDataGrid.Rows(i).Cells(1).Value)
                SectionGraphicBar(i) = New GraphicsPath
                SectionGraphicBar(i).AddEllipse(x - Radio, y - Radio, 2 * Radio, 2 * Radio)
                ' SelectedBars may be shorter than the table, and rows past its end are drawn as
                ' unselected.
                Dim Seleccionada As Boolean = i <= UBound(SelectedBars) AndAlso SelectedBars(i)
                g.FillPath(If(Seleccionada, Brushes.Red, Brushes.DimGray), SectionGraphicBar(i))
                g.DrawString(CStr(RDataGrid.Rows(i).Cells(2).Value), Dfont, Brushes.DarkBlue, x + Radio, y - 2 * Radio - Dfont.Size)
            Next

            'Figuración transversal
            If Figuracion Then
                Dim Grupos() As String = Split(S46(idx), ";")
                If UBound(Grupos) >= 2 AndAlso Grupos(2) <> "" Then
                    For Each Entrada As String In Split(Grupos(2), ":")
                        Dim t() As String = Split(Entrada, ",")
                        ' Entries too short for the fields read below are skipped: a stirrup needs
                        ' 10 fields and a hook needs 9.
                        If t(0) = "E?" And UBound(t) >= 9 Then
                            g.DrawLine(Pens.Gray, PX(t(3)), PY(t(4)), PX(t(5)), PY(t(6)))
                            ' The detail rectangle starts at Xf, with its top at t(6)+t(9)/2 so it
                            ' is vertically centred on the leader end. It is labelled with the
                            ' real W×H.
                            g.DrawRectangle(PenEstribo, PX(t(5)), PY(CDbl(t(6)) + CDbl(t(9)) / 2), CSng(t(8) * Section_Scale), CSng(t(9) * Section_Scale))
                            g.DrawString(Math.Round(t(1) * IDUnitsConv(9), 3) & "x" & Math.Round(t(2) * IDUnitsConv(9), 3), Dfont, Brushes.Blue, PX(CDbl(t(5)) + CDbl(t(8))) + 4, PY(t(6)))
                        ElseIf t(0) = "G?" And UBound(t) >= 8 Then
                            g.DrawLine(Pens.Gray, PX(t(2)), PY(t(3)), PX(t(4)), PY(t(5)))
                            ' The drawn hook length is capped at 0.31 m, matching the stirrup
                            ' copy. The label still shows the real length.
                            g.DrawLine(PenGancho, PX(t(4)), PY(t(5)), PX(CDbl(t(4)) + Math.Min(CDbl(t(8)), 0.31)), PY(t(5)))
                            g.DrawString(Math.Round(t(1) * IDUnitsConv(9), 3), Dfont, Brushes.Green, PX(CDbl(t(4)) + Math.Min(CDbl(t(8)), 0.31)) + 4, PY(t(5)) - Dfont.Size)
                        End If
                    Next
                End If
            End If

            'Caja de selección
            If Selecting Then
                ' Min and Abs normalise the corners, so a box dragged in any direction has a
                ' positive size. Selection is replaced on each paint.
                Dim Caja As New RectangleF(Math.Min(SelectionXY(1), SelectionXY(3)), Math.Min(SelectionXY(2), SelectionXY(4)), Math.Abs(SelectionXY(1) - SelectionXY(3)), Math.Abs(SelectionXY(2) - SelectionXY(4)))
                Selection = New GraphicsPath
                Selection.AddRectangle(Caja)
                Dim PenCaja As New Pen(Color.Gray) With {.DashStyle = DashStyle.Dash}
                g.DrawRectangle(PenCaja, Caja.X, Caja.Y, Caja.Width, Caja.Height)
            End If
        Catch ex As Exception
        End Try
    End Sub

    'Barra bajo el cursor (a menos de 8 pixeles de su centro), o -1
    Private Function BarraEn(X As Integer, Y As Integer) As Integer
        ' The hit area is a square of ±8 px around each bar centre, and the first matching row
        ' wins.
        For i = 0 To RDataGrid.RowCount - 1
            If Math.Abs(PX(RDataGrid.Rows(i).Cells(0).Value) - X) < 8 And Math.Abs(PY(RDataGrid.Rows(i).Cells(1).Value) - Y) < 8 Then Return i
        Next
        Return -1
    End Function

    Private Sub Cpanel_MouseClick(sender As Object, e As MouseEventArgs) Handles Cpanel.MouseClick
        Try
            If e.Button <> MouseButtons.Left Then Exit Sub
            ' In add mode the bar goes at MouseX, MouseY. It copies the last row's type, or uses 1
            ' when the table is empty. Selection handling is then skipped.
            If AddBarFunction Then
                RDataGrid.Rows.Add(MouseX, MouseY, If(RDataGrid.RowCount > 0, RDataGrid.Rows(RDataGrid.RowCount - 1).Cells(2).Value, 1))
                TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
                Cpanel.Refresh()
                Exit Sub
            End If
            Dim Barra As Integer = BarraEn(e.X, e.Y)
            If Barra < 0 Then Exit Sub
            Dim Coord As String = RDataGrid.Rows(Barra).Cells(0).Value & "," & RDataGrid.Rows(Barra).Cells(1).Value
            If AddHookFunction Then
                ' A hook takes two clicks on bars. The first stores "x,y", and the second joins
                ' both points into a row with AddHookDirection and resets the counter for the next
                ' hook.
                If AddHookClick = 0 Then
                    AddHookCoordinates = Coord
                    AddHookClick = 1
                Else
                    Dim c() As String = Split(AddHookCoordinates & "," & Coord, ",")
                    HDataGrid.Rows.Add(c(0), c(1), c(2), c(3), AddHookDirection)
                    AddHookClick = 0
                    Cpanel.Refresh()
                End If
            ElseIf AddStirrup Then
                ' Clicks on a bar already in the list are ignored, so the stirrup closes after
                ' four distinct bars.
                If Not AddStirrupList.Contains(Coord) Then AddStirrupList.Add(Coord)
                'Estribos rectangulares: cuatro barras en sentido antihorario
                If AddStirrupList.Count = 4 Then
                    Dim Estribo As String = String.Join(",", AddStirrupList.ToArray())
                    ' Appends the stirrup to S13 with "_", and also writes it to the last row of
                    ' the stirrup form's grid. The stirrup mode then ends.
                    S13(SeccionesCB2.SelectedIndex) = If(S13(SeccionesCB2.SelectedIndex) = "", "", S13(SeccionesCB2.SelectedIndex) & "_") & Estribo
                    With AdicionarEstribosVert.DG
                        If .RowCount > 0 Then .Rows(.RowCount - 1).Cells(1).Value = Estribo
                    End With
                    AddStirrup = False
                    StatusLabel.Text = "Listo"
                    Cpanel.Refresh()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SeccionElementoVertical_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape cancels every drawing mode. Resetting the hook counter drops a hook left after
        ' one click.
        If e.KeyCode = Keys.Escape Then
            AddBarFunction = False
            AddHookFunction = False
            AddHookClick = 0
            AddStirrup = False
            StatusLabel.Text = "Listo"
        ElseIf e.KeyCode = Keys.Delete And DeleteBar.Enabled Then
            DeleteBar_Click(Nothing, EventArgs.Empty)
        End If
    End Sub

    Private Sub SeccionElementoVertical_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Clears the modes so they are not active when the form opens again, and closes the
        ' stirrup form.
        AddBarFunction = False
        AddHookFunction = False
        AddHookClick = 0
        AddStirrup = False
        If AdicionarEstribosVert.Visible Then AdicionarEstribosVert.Close()
    End Sub

    Private Sub SeccionElementoVertical_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' While zoomed the panel keeps its size. Otherwise it fills the container less 6 px, with
        ' at least 10 px per side.
        If SectionZoom Then Exit Sub
        Cpanel.Height = Math.Max(SectionContainer.Height - 6, 10)
        Cpanel.Width = Math.Max(SectionContainer.Width - 6, 10)
        Cpanel.Refresh()
    End Sub

    'Elimina filas de barras o ganchos con la tecla Supr
    Private Sub Grid_KeyDown(sender As Object, e As KeyEventArgs) Handles RDataGrid.KeyDown, HDataGrid.KeyDown
        If e.KeyCode <> Keys.Delete Then Exit Sub
        Dim DG As DataGridView = sender
        For Each Fila As DataGridViewRow In DG.SelectedRows
            ' Only removed bars are logged in BarraEliminada, as "x,y" without the type.
            If DG Is RDataGrid Then BarraEliminada.Add(Fila.Cells(0).Value & "," & Fila.Cells(1).Value)
            DG.Rows.Remove(Fila)
        Next
        TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
        Cpanel.Refresh()
    End Sub

    Private Sub FastAdd_Click(sender As Object, e As EventArgs) Handles FastAdd.Click
        If RDataGrid.RowCount > 0 Then
            ' Duplicates the last bar at the same position and type. With an empty table it places
            ' a type-1 bar at the section centre.
            RDataGrid.Rows.Add(RDataGrid.Rows(RDataGrid.RowCount - 1).Cells(0).Value, RDataGrid.Rows(RDataGrid.RowCount - 1).Cells(1).Value, RDataGrid.Rows(RDataGrid.RowCount - 1).Cells(2).Value)
        Else
            RDataGrid.Rows.Add(Math.Round(Base / 2, 3), Math.Round(Altura / 2, 3), 1)
        End If
        TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
        Cpanel.Refresh()
    End Sub

    Private Sub FastAddHook_Click(sender As Object, e As EventArgs) Handles FastAddHook.Click
        Dim Rec As Double = Recubrimiento()
        ' Adds a horizontal direction-1 hook at mid-height from the cover to Base minus the cover.
        ' For example, Base 0.4, Altura 0.6 and cover 0.04 give (0.04,0.3)-(0.36,0.3).
        HDataGrid.Rows.Add(Rec, Math.Round(Altura / 2, 3), Math.Round(Base - Rec, 3), Math.Round(Altura / 2, 3), 1)
        Cpanel.Refresh()
    End Sub

    'Barras seleccionadas como "x,y,tipología" para CopyMoveMirror
    Private Sub ModificarBarras(Tipo As String)
        If RDataGrid.RowCount = 0 Then Exit Sub
        ' Both arrays run parallel to the table rows, and rows beyond SelectedBars count as
        ' unmarked.
        Dim Barras(RDataGrid.RowCount - 1) As Object
        Dim Marcadas(RDataGrid.RowCount - 1) As Boolean
        For i = 0 To RDataGrid.RowCount - 1
            Barras(i) = RDataGrid.Rows(i).Cells(0).Value & "," & RDataGrid.Rows(i).Cells(1).Value & "," & RDataGrid.Rows(i).Cells(2).Value
            Marcadas(i) = i <= UBound(SelectedBars) AndAlso SelectedBars(i)
        Next
        CopyMoveMirror.ModifyType = Tipo
        CopyMoveMirror.MainSender = Barras
        CopyMoveMirror.BarsVector = Marcadas
        CopyMoveMirror.SenderChar = ","
        ' The dialog is modal, and the selection is cleared after it closes.
        CopyMoveMirror.ShowDialog()
        ReDim SelectedBars(0)
        Cpanel.Refresh()
    End Sub

    Private Sub CopyBar_Click(sender As Object, e As EventArgs) Handles CopyBar.Click
        ModificarBarras("CopyBar")
    End Sub

    Private Sub MoveBar_Click(sender As Object, e As EventArgs) Handles MoveBar.Click
        ModificarBarras("MoveBar")
    End Sub

    'Refleja las barras seleccionadas respecto al eje vertical de la sección
    Private Sub MirrorBar_Click(sender As Object, e As EventArgs) Handles MirrorBar.Click
        For i = 0 To Math.Min(UBound(SelectedBars), RDataGrid.RowCount - 1)
            ' Reflects x to Base-x. For example, with Base 0.4, a bar at 0.05 goes to 0.35.
            If SelectedBars(i) Then RDataGrid.Rows(i).Cells(0).Value = Math.Round(Base - CDbl(RDataGrid.Rows(i).Cells(0).Value), 3)
        Next
        Cpanel.Refresh()
    End Sub

    Private Sub DeleteBar_Click(sender As Object, e As EventArgs) Handles DeleteBar.Click
        ' Iterating backwards keeps the remaining indices valid after each RemoveAt.
        For i = Math.Min(UBound(SelectedBars), RDataGrid.RowCount - 1) To 0 Step -1
            If SelectedBars(i) Then
                BarraEliminada.Add(RDataGrid.Rows(i).Cells(0).Value & "," & RDataGrid.Rows(i).Cells(1).Value)
                RDataGrid.Rows.RemoveAt(i)
            End If
        Next
        ReDim SelectedBars(0)
        DeleteBar.Enabled = False
        TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
        Cpanel.Refresh()
    End Sub

    'Cambia la tipología de las barras seleccionadas
    Private Sub TypeBar_Click(sender As Object, e As EventArgs) Handles TypeBar.Click
        Dim Tipo As String = InputBox("Tipología de las barras seleccionadas", "Tipología", "1")
        ' Non-numeric input or a value below 1 is ignored. CInt rounds fractional input, so "2.6"
        ' becomes 3.
        If Not IsNumeric(Tipo) OrElse CInt(Tipo) < 1 Then Exit Sub
        For i = 0 To Math.Min(UBound(SelectedBars), RDataGrid.RowCount - 1)
            If SelectedBars(i) Then RDataGrid.Rows(i).Cells(2).Value = CInt(Tipo)
        Next
        Cpanel.Refresh()
    End Sub

    'Copia la sección actual como una sección nueva del elemento
    Private Sub Copy_Click(sender As Object, e As EventArgs) Handles Copy.Click, Copy2.Click
        Try
            GuardarSeccionActual()
            Dim idx As Integer = SeccionesCB2.SelectedIndex
            If idx < 0 Then Exit Sub
            ' n is the current section count and becomes the index of the copy. S_Name is created
            ' at the existing size if it is missing.
            Dim n As Integer = UBound(S9) + 1
            If S_Name Is Nothing Then ReDim S_Name(n - 1)
            ReDim Preserve S9(n), S10(n), S11(n), S12(n), S13(n), S14(n), S15(n), S16(n), S17(n), S18(n), S46(n), S_Name(n)
            ' The identifier is n, followed by a random number from 1 to 999, followed by "N". For
            ' example, n 2 and 417 give "2417N".
            S9(n) = n & New Random().Next(1, 1000) & "N"
            S10(n) = S10(idx) : S11(n) = S11(idx) : S12(n) = S12(idx) : S13(n) = S13(idx) : S14(n) = S14(idx)
            S15(n) = S15(idx) : S16(n) = S16(idx) : S17(n) = S17(idx) : S18(n) = S18(idx) : S46(n) = S46(idx)
            S_Name(n) = S_Name(idx) & "_copia"
            Dim Texto As String = CStr(SeccionesCB2.Items(idx))
            ' Outside "Estructura" the label is n+1 plus the source label from its first space
            ' onward. For example, "1 40x60" becomes "3 40x60" when n is 2.
            SeccionesCB2.Items.Add(If(ParentForm = "Estructura", S_Name(n), n + 1 & Mid(Texto, InStr(Texto, " "))))
            ' Applies before selecting the copy, so the extended arrays reach the element.
            ' Selecting then loads the copy.
            Approve_Click(Nothing, EventArgs.Empty)
            SeccionesCB2.SelectedIndex = n
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EditarDimensiones_Click(sender As Object, e As EventArgs) Handles EditarDimensionesToolStripMenuItem.Click, EditarDimensionesToolStripMenuItem2.Click
        Dim idx As Integer = SeccionesCB2.SelectedIndex
        ' Custom polygon sections are excluded here because their size comes from their points.
        If idx < 0 Or S11(idx) = "Personalizada" Then Exit Sub
        Dim Circular As Boolean = S11(idx) = "Concrete Circle"
        Dim Actual As String = Replace(S14(idx), "ɸ", "")
        Dim Nueva As String = InputBox(If(Circular, "Diámetro (cm)", "Base x Altura (cm)"), "Dimensiones", Actual)
        If Nueva = "" Then Exit Sub
        Dim d() As String = Split(Nueva, "x")
        ' A rectangle needs exactly two numeric parts. A circle uses only the first part.
        If Not IsNumeric(d(0)) OrElse (Not Circular AndAlso (UBound(d) <> 1 OrElse Not IsNumeric(d(1)))) Then Exit Sub
        S14(idx) = If(Circular, "ɸ" & CDbl(d(0)), CDbl(d(0)) & "x" & CDbl(d(1)))
        If ParentForm <> "Estructura" Then SeccionesCB2.Items(idx) = idx + 1 & " " & Nueva
        ' Reloading with the same SectionIndex saves the current tables back to this section, then
        ' recomputes Base and Altura from the new S14.
        SeccionesCB2_IndexChanged(Nothing, EventArgs.Empty)
    End Sub

    'Puntos del polígono de una sección personalizada (S12: x,y,x,y,... en m)
    Private Sub EditarPuntos_Click(sender As Object, e As EventArgs) Handles EditarPuntosToolStripMenuItem.Click, EditarPuntosToolStripMenuItem2.Click
        Dim idx As Integer = SeccionesCB2.SelectedIndex
        If idx < 0 Then Exit Sub
        If S11(idx) <> "Personalizada" Then
            MsgBox("Sólo las secciones personalizadas se definen por puntos", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Nuevo As String = InputBox("Coordenadas del polígono x1,y1,x2,y2,... (m)", "Editar puntos", S12(idx))
        If Nuevo = "" Then Exit Sub
        Dim p() As String = Split(Nuevo, ",")
        ' The input needs an even count of at least six numeric values, which means three points
        ' or more.
        If (UBound(p) + 1) Mod 2 <> 0 Or UBound(p) < 5 Or Not p.All(Function(v) IsNumeric(v)) Then
            MsgBox("Se requieren al menos tres puntos", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        S12(idx) = Nuevo
        SeccionesCB2_IndexChanged(Nothing, EventArgs.Empty)
    End Sub

    'Barras en el perímetro de una sección rectangular: n en X y m en Y
    Private Sub ArregloRectangular_Click(sender As Object, e As EventArgs) Handles ArregloRectangularToolStripMenuItem.Click, ArregloRectangularToolStripMenuItem2.Click
        Dim Txt As String = InputBox("Barras por cara en X y en Y (por ejemplo 3,4)", "Arreglo rectangular", "3,3")
        Dim n() As String = Split(Txt, ",")
        If UBound(n) <> 1 OrElse Not IsNumeric(n(0)) OrElse Not IsNumeric(n(1)) OrElse CInt(n(0)) < 2 OrElse CInt(n(1)) < 2 Then Exit Sub
        ' Bar centres sit at the cover plus the stirrup-to-bar distance from each face.
        Dim d As Double = Recubrimiento() + CDbl(Settings.EstriboABarraUD.Value)
        Dim Nx As Integer = CInt(n(0)), Ny As Integer = CInt(n(1))
        ' With "3,3", Base 0.4 and d 0.06, Sx is 0.14, so x takes 0.06, 0.2 and 0.34. A 3×3 grid
        ' yields 8 perimeter bars.
        Dim Sx As Double = (Base - 2 * d) / (Nx - 1), Sy As Double = (Altura - 2 * d) / (Ny - 1)
        Dim Tipo As Integer = 0
        For j = 0 To Ny - 1
            For i = 0 To Nx - 1
                If j = 0 Or j = Ny - 1 Or i = 0 Or i = Nx - 1 Then
                    ' Only perimeter positions are used. Types alternate 1, 2 in emission order,
                    ' and the bars are appended to the existing rows.
                    RDataGrid.Rows.Add(Math.Round(d + i * Sx, 3), Math.Round(d + j * Sy, 3), Tipo Mod 2 + 1)
                    Tipo += 1
                End If
            Next
        Next
        TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
        Cpanel.Refresh()
    End Sub

    'Barras en un círculo concéntrico a la sección
    Private Sub ArregloCircular_Click(sender As Object, e As EventArgs) Handles ArregloCircularToolStripMenuItem.Click, ArregloCircularToolStripMenuItem2.Click
        Dim Txt As String = InputBox("Número de barras", "Arreglo circular", "8")
        If Not IsNumeric(Txt) OrElse CInt(Txt) < 2 Then Exit Sub
        ' The radius is half the smaller dimension, minus the cover and the stirrup-to-bar
        ' distance.
        Dim R As Double = Math.Min(Base, Altura) / 2 - Recubrimiento() - CDbl(Settings.EstriboABarraUD.Value)
        For i = 0 To CInt(Txt) - 1
            Dim a As Double = 2 * Math.PI * i / CInt(Txt)
            ' Angles start on +x and turn counterclockwise in section coordinates. For example, 8
            ' bars, Base 0.5 and R 0.19 put the first bar at (0.44,0.25). Types alternate 1, 2.
            RDataGrid.Rows.Add(Math.Round(Base / 2 + R * Math.Cos(a), 3), Math.Round(Altura / 2 + R * Math.Sin(a), 3), i Mod 2 + 1)
        Next
        TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
        Cpanel.Refresh()
    End Sub

    'Agrega a la sección del muro las barras de los otros elementos del mismo muro
    Private Sub AgregarBarrasDeOtrosElementos_Click(sender As Object, e As EventArgs) Handles AgregarBarrasDeOtrosElementosToolStripMenuItem.Click, AgregarBarrasDeOtrosElementosToolStripMenuItem2.Click
        Try
            If iSWall = "" Then Exit Sub
            Dim Propio As Integer = -1
            For k = 0 To UBound(AuxiliarWallSections, 2)
                ' Finds this element by matching row 9 with Av_Vertical(3, ColumnIndex), and the
                ' last match is kept.
                If AuxiliarWallSections(9, k) = Av_Vertical(3, ColumnIndex) Then Propio = k
            Next
            If Propio < 0 Then Exit Sub
            'Esquina inferior izquierda de cada elemento en coordenadas del muro
            Dim Esquina = Function(k As Integer) As Double()
                              Dim BH() As String = Split(AuxiliarWallSections(3, k), "x")
                              ' The corner is the centre (rows 7 and 8, in m) minus half the size
                              ' in cm, which is why the size is divided by 200. For example,
                              ' "20x60" centred at (2.1,0.3) gives (2.0,0.0).
                              Return {CDbl(AuxiliarWallSections(7, k)) - CDbl(BH(0)) / 200, CDbl(AuxiliarWallSections(8, k)) - CDbl(BH(1)) / 200}
                          End Function
            Dim Origen() As Double = Esquina(Propio)
            AddingExisting = True
            For k = 0 To UBound(AuxiliarWallSections, 2)
                If k = Propio Then Continue For
                Dim Otro() As Double = Esquina(k)
                Dim b() As String = Split(AuxiliarWallSections(4, k), ",")
                For i = 0 To UBound(b) - 2 Step 3
                    ' Shifts each bar by the difference between the corners. If this element's
                    ' corner is (0,0), a bar at (0.05,0.05) in that element becomes (2.05,0.05).
                    RDataGrid.Rows.Add(Math.Round(CDbl(b(i)) + Otro(0) - Origen(0), 3), Math.Round(CDbl(b(i + 1)) + Otro(1) - Origen(1), 3), b(i + 2))
                Next
            Next
            ' AddingExisting stays True only while rows are added, and the Catch also clears it.
            AddingExisting = False
            TotalBarrasLB.Text = "Total barras: " & RDataGrid.RowCount
            Cpanel.Refresh()
        Catch ex As Exception
            AddingExisting = False
        End Try
    End Sub

    Private Sub CambiarTamanoDeTexto_Click(sender As Object, e As EventArgs) Handles CambiarTamañoDeTextoToolStripMenuItem.Click
        Dim Txt As String = InputBox("Tamaño del texto", "Texto", CStr(Dfont.Size))
        If Not IsNumeric(Txt) OrElse CDbl(Txt) <= 0 Then Exit Sub
        ' The size is kept in FontSize1, and the new font keeps the same family.
        FontSize1 = CDbl(Txt)
        Dfont = New Font(Dfont.FontFamily, CSng(FontSize1))
        Cpanel.Refresh()
    End Sub

    Private Sub MostrarEnMiniatura_Click(sender As Object, e As EventArgs) Handles MostrarEnMiniaturaToolStripMenuItem.Click
        MostrarEnMiniaturaToolStripMenuItem.Checked = Not MostrarEnMiniaturaToolStripMenuItem.Checked
        ' Clearing SectionZoom makes Paint recompute the scale, halved when the thumbnail option
        ' is checked.
        SectionZoom = False
        Cpanel.Refresh()
    End Sub

End Class
