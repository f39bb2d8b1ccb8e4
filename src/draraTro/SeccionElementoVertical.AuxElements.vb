' Builds and edits the section data behind a form that shows a vertical element, either a single
' column or a wall made of several elements. SetAuxElements reads rows of the shared Av_Vertical
' table for one story index. It picks the section whose name matches that story's restriction and
' writes one column per element into AuxiliarWallSections. For walls it also grows the bounding
' box held in DimensionesX_Wall and DimensionesY_Wall. The click handlers edit the parallel arrays
' S9 to S18, S46 and S_Name that back SeccionesCB2 and then rebuild its items, or reinitialize
' transversal info and repaint Cpanel.
Partial Public Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills one AuxiliarWallSections column per element name. For a wall, the names are field 3 of
    ''' every Av_Vertical row whose field 1 equals iSWall; for a column, only the row at ColumnIndex
    ''' is used. Piso is the story index, and -1 selects by the combo instead of by story. Any
    ''' exception is swallowed by the outer Catch, which can leave the arrays partly filled.
    ''' </summary>
    Public Sub SetAuxElements(Piso As Integer)
        Try
            ' The bounding box starts inverted (min 999, max -999), so the first element's edges
            ' replace both ends; coordinates beyond ±999 would not be captured.
            If Me.iSWall <> "" Then
                Me.DimensionesX_Wall(0) = 999
                Me.DimensionesY_Wall(0) = 999
                Me.DimensionesX_Wall(1) = -999
                Me.DimensionesY_Wall(1) = -999
            End If

            Dim StringToSplit As String, Bound As Integer
            Dim Aux() As String, AuxSecciones() As String

            If Me.iSWall <> "" Then
                ' Joins field 3 of each matching row with commas; the trailing comma is trimmed
                ' below. If no row matches, StringToSplit stays Nothing, Remove throws, and the
                ' Catch ends the method.
                For w = 0 To UBound(Av_Vertical, 2)
                    If Av_Vertical(1, w) = Me.iSWall And Av_Vertical(1, w) <> "" Then
                        StringToSplit = StringToSplit & Av_Vertical(3, w) & ","
                    End If
                Next
                StringToSplit = StringToSplit.Remove(StringToSplit.Length - 1)
                AuxSecciones = Split(StringToSplit, ",")
            End If

            ' A column looks up only its own name, so exactly one slot, k = 0, is filled.
            If Me.iSWall = "" Then
                ReDim AuxSecciones(0)
                AuxSecciones(0) = Av_Vertical(3, ColumnIndex)
            Else
                Me.EditarPuntosToolStripMenuItem.Text = "Editar coordenadas de centros de elementos"
                Me.EditarPuntosToolStripMenuItem2.Text = "Editar coordenadas de centros de elementos"
                If Piso = -1 Then

                End If
            End If

            ' Twenty rows per element. Rows 0 to 17 are written below, and later code reads row 9
            ' to match an element by name.
            Me.AuxiliarWallSections = New String(19, 0) {}

            For k = 0 To UBound(AuxSecciones)
                For i = 0 To UBound(Av_Vertical, 2)
                    If Av_Vertical(3, i) = AuxSecciones(k) Then
                        ' Fields split on "-" hold one entry per section, indexed by s. Fields
                        ' split on "," hold one entry per story, indexed by Piso.
                        Dim Restricciones() As String = Split(Av_Vertical(8, i), ",")
                        Dim S_Name() As String = Split(Av_Vertical(9, i), "-")
                        Dim B() As String = Split(Av_Vertical(10, i), "-")
                        Dim H() As String = Split(Av_Vertical(13, i), "-")
                        Dim Acero_Total() As String = Split(Av_Vertical(14, i), "-")
                        Dim Separacion() As String = Split(Av_Vertical(16, i), "-")
                        Dim Criterio_Diseno() As String = Split(Av_Vertical(17, i), "-")
                        Dim Confinamiento() As String = Split(Av_Vertical(18, i), "-")
                        Dim Dcs_xp() As String = Split(Av_Vertical(19, i), ",")
                        Dim Dcs_yp() As String = Split(Av_Vertical(20, i), ",")
                        Dim X() As String = Split(Av_Vertical(5, i), ",")
                        Dim SeccionesName() As String = Split(Av_Vertical(21, i), ",")
                        Dim SeccionesColumnas() As String = Split(Av_Vertical(22, i), ",")
                        Dim Separacion_Nombre() As String = Split(Av_Vertical(46, i), "-")

                        ' The separation names must line up one to one with the steel entries,
                        ' because both are indexed by s. When the counts differ, FixSectionInfo is
                        ' called and field 46 is read again.
                        If UBound(Separacion_Nombre) <> UBound(Acero_Total) Then
                            FixSectionInfo()
                            Separacion_Nombre = Split(Av_Vertical(46, i), "-")
                        End If

                        Dim Y() As String = Split(Av_Vertical(4, i), ",")

                        ' Piso must fall within the per-story restriction list, otherwise nothing
                        ' is written for this element. Piso = -1 always passes this test.
                        If Piso <= UBound(Restricciones) Then
                            If Me.iSWall <> "" Then
                                ' A wall needs center coordinates for this story, so a short
                                ' coordinate list aborts the whole method after warning the user.
                                If Piso > UBound(Dcs_xp) Or Piso > UBound(Dcs_yp) Then
                                    MsgBox("La información de coordenadas de puntos no es consistente! Se recomienda que elimine el elemento y lo vuelva a crear", MsgBoxStyle.Critical)
                                    Exit Sub
                                End If
                            End If

                            ' For a column the array is recreated, discarding earlier content. For
                            ' a wall, ReDim Preserve grows only the last dimension, which is the
                            ' only one Preserve may change, so earlier elements are kept.
                            If Me.iSWall = "" Then
                                Me.AuxiliarWallSections = New String(19, k) {}
                            Else
                                If k > UBound(Me.AuxiliarWallSections, 2) Then
                                    ReDim Preserve Me.AuxiliarWallSections(19, k)
                                End If
                            End If
                            ' At most one section is accepted per element. Every path either
                            ' leaves the loop, skips to the next s, or reaches the Exit For at the
                            ' end. For a column, s is forced to the combo's selected index, so
                            ' only the chosen section is ever considered.
                            For s = 0 To UBound(S_Name)
                                If Me.iSWall = "" Then
                                    s = Me.SeccionesCB2.SelectedIndex
                                End If
                                ' A wall called with -1 is treated as story 0 from here on,
                                ' because the parameter itself is overwritten. After this line,
                                ' only a column can still see Piso = -1.
                                If Piso = -1 And Me.iSWall <> "" Then Piso = 0
                                If Piso = -1 Then
                                    If Me.iSWall <> "" Then
                                        Piso = 0
                                    Else
                                        s = Me.SeccionesCB2.SelectedIndex
                                    End If
                                Else
                                    ' A section applies only if its name equals the restriction
                                    ' for story Piso. For a column, a mismatch writes nothing. For
                                    ' a wall, the next section is tried.
                                    If S_Name(s) <> Restricciones(Piso) Then
                                        If Me.iSWall = "" Then Exit For
                                        Continue For
                                    Else
                                        ' Bound becomes the last story of the run that keeps the
                                        ' same section name. For example, with Restricciones =
                                        ' A,A,B, Piso 0 and S_Name(s) = A, the mismatch at r = 2
                                        ' gives Bound = 1. A run that reaches the top leaves -1,
                                        ' which is replaced by the last index below.
                                        Bound = -1
                                        For r = Piso To UBound(Restricciones)
                                            If S_Name(s) <> Restricciones(r) Then
                                                Bound = r - 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If Bound = -1 Then
                                    Bound = UBound(Restricciones)
                                End If
                                ' Rows 0 to 6 hold the section properties, rows 7 and 8 hold the
                                ' wall center for this story, row 9 holds the element name and row
                                ' 13 holds the separation name.
                                Me.AuxiliarWallSections(0, k) = S_Name(s)
                                Me.AuxiliarWallSections(1, k) = B(s)
                                Me.AuxiliarWallSections(2, k) = H(s)
                                Me.AuxiliarWallSections(3, k) = Acero_Total(s)
                                Me.AuxiliarWallSections(4, k) = Separacion(s)
                                Me.AuxiliarWallSections(5, k) = Criterio_Diseno(s)
                                Me.AuxiliarWallSections(6, k) = Confinamiento(s)
                                If Me.iSWall <> "" Then
                                    Me.AuxiliarWallSections(7, k) = Dcs_xp(Piso)
                                    Me.AuxiliarWallSections(8, k) = Dcs_yp(Piso)
                                End If
                                Me.AuxiliarWallSections(9, k) = Av_Vertical(3, i)
                                Me.AuxiliarWallSections(13, k) = Separacion_Nombre(s)


                                Dim Columnas() As String = Split(Av_Vertical(34, i), ",")
                                Dim SeccionesColumnas_Old() As String = Split(Av_Vertical(22, i), ",")
                                Dim SeccionesName_Old() As String = Split(Av_Vertical(21, i), ",")

                                ' Row 3 is expected in the form "BxH". A value without "x" is
                                ' rebuilt from Base and Altura, each multiplied by 100, so the
                                ' bounding-box math below always has two parts.
                                Dim B_H As String() = Split(Me.AuxiliarWallSections(3, k), "x")

                                If UBound(B_H) = 0 Then
                                    ReDim B_H(1)
                                    B_H(0) = Base * 100
                                    B_H(1) = Altura * 100
                                    Me.AuxiliarWallSections(3, k) = B_H(0) & "x" & B_H(1)
                                End If
                                ' The story-dependent rows 10 to 17 and the bounding box are
                                ' filled only when a story is given.
                                If Piso <> -1 Then
                                    Dim AuxArray1 As New ArrayList
                                    Dim AuxArray2 As New ArrayList
                                    Dim AuxArray3 As New ArrayList
                                    Dim AuxArray4 As New ArrayList
                                    ' Field 34 is read in groups of six values. A group counts
                                    ' when its value at offset 4 lies strictly between the lower
                                    ' coordinate of story Piso and the upper coordinate of story
                                    ' Bound. The distinct values at offsets 1 and 3 are then
                                    ' collected into comma lists in rows 14 and 15. A list whose
                                    ' length is not a multiple of six raises an index error, which
                                    ' the Catch absorbs.
                                    If Columnas(0) <> "" Then
                                        For c = 0 To UBound(Columnas) Step 6
                                            If CDbl(Columnas(c + 4)) * 1 > CoordenadasDeEntrePisos(Piso, 0) And CDbl(Columnas(c + 4)) * 1 < CoordenadasDeEntrePisos(Bound, 1) Then
                                                If Not AuxArray1.Contains(Columnas(c + 1)) Then
                                                    AuxArray1.Add(Columnas(c + 1))
                                                    Me.AuxiliarWallSections(14, k) &= Columnas(c + 1) & ","
                                                End If
                                                If Not AuxArray2.Contains(Columnas(c + 3)) Then
                                                    AuxArray2.Add(Columnas(c + 3))
                                                    Me.AuxiliarWallSections(15, k) &= Columnas(c + 3) & ","
                                                End If
                                            End If
                                        Next
                                        ' Trims the trailing separator that the accumulation above
                                        ' leaves behind.
                                        If Me.AuxiliarWallSections(14, k) <> "" Then Me.AuxiliarWallSections(14, k) = Me.AuxiliarWallSections(14, k).Remove(Me.AuxiliarWallSections(14, k).Length - 1)
                                        If Me.AuxiliarWallSections(15, k) <> "" Then Me.AuxiliarWallSections(15, k) = Me.AuxiliarWallSections(15, k).Remove(Me.AuxiliarWallSections(15, k).Length - 1)
                                    End If
                                    ' For walls, row 16 collects the distinct text after the first
                                    ' "_" in every column-section entry. Row 17 collects the same
                                    ' part of the story names from Piso to Bound, joined with "=".
                                    ' A non-empty entry without "_" makes Aux(1) throw.
                                    If Me.iSWall <> "" Then
                                        For c = 0 To UBound(SeccionesColumnas_Old)
                                            Aux = Split(SeccionesColumnas_Old(c), "_")
                                            If SeccionesColumnas_Old(c) <> "" Then
                                                If Not AuxArray3.Contains(Aux(1)) And Aux(1) <> "" Then
                                                    AuxArray3.Add(Aux(1))
                                                    Me.AuxiliarWallSections(16, k) &= Aux(1) & ","
                                                End If
                                            End If
                                        Next
                                        For c = Piso To Bound
                                            Aux = Split(SeccionesName_Old(c), "_")
                                            If SeccionesName_Old(c) <> "" Then
                                                If Not AuxArray4.Contains(Aux(1)) And Aux(1) <> "" Then
                                                    AuxArray4.Add(Aux(1))
                                                    Me.AuxiliarWallSections(17, k) &= Aux(1) & "="
                                                End If
                                            End If
                                        Next

                                        If Me.AuxiliarWallSections(16, k) <> "" Then Me.AuxiliarWallSections(16, k) = Me.AuxiliarWallSections(16, k).Remove(Me.AuxiliarWallSections(16, k).Length - 1)
                                        If Me.AuxiliarWallSections(17, k) <> "" Then Me.AuxiliarWallSections(17, k) = Me.AuxiliarWallSections(17, k).Remove(Me.AuxiliarWallSections(17, k).Length - 1)

                                        ' Rows 10 to 12 take the per-story values only when the
                                        ' lists are long enough; otherwise they stay empty.
                                        If Piso <= UBound(X) Then
                                            Dim SubAux() As String = Split(X(Piso), "-")
                                            Me.AuxiliarWallSections(10, k) = SubAux(0)
                                        End If
                                        If Piso <= UBound(SeccionesName) Then
                                            Me.AuxiliarWallSections(11, k) = SeccionesName(Piso)
                                        End If
                                        If Piso <= UBound(SeccionesColumnas) Then
                                            Me.AuxiliarWallSections(12, k) = SeccionesColumnas(Piso)
                                        End If
                                        ' B_H is in hundredths of the center-coordinate unit, so
                                        ' dividing by 200 gives half the width. For example, a
                                        ' center at 5 with a width of 30 spans 4.85 to 5.15, and
                                        ' the box is widened to include that span.
                                        If CDbl(Dcs_xp(Piso)) - CDbl(B_H(0)) / 200 < Me.DimensionesX_Wall(0) Then
                                            Me.DimensionesX_Wall(0) = CDbl(Dcs_xp(Piso)) - CDbl(B_H(0)) / 200
                                        End If
                                        If CDbl(Dcs_xp(Piso)) + CDbl(B_H(0)) / 200 > Me.DimensionesX_Wall(1) Then
                                            Me.DimensionesX_Wall(1) = CDbl(Dcs_xp(Piso)) + CDbl(B_H(0)) / 200
                                        End If
                                        If CDbl(Dcs_yp(Piso)) - CDbl(B_H(1)) / 200 < Me.DimensionesY_Wall(0) Then
                                            Me.DimensionesY_Wall(0) = CDbl(Dcs_yp(Piso)) - CDbl(B_H(1)) / 200
                                        End If
                                        If CDbl(Dcs_yp(Piso)) + CDbl(B_H(1)) / 200 > Me.DimensionesY_Wall(1) Then
                                            Me.DimensionesY_Wall(1) = CDbl(Dcs_yp(Piso)) + CDbl(B_H(1)) / 200
                                        End If
                                    End If
                                Else

                                End If
                                ' Stops at the first accepted section for this element.
                                Exit For
                            Next
                        End If
                        ' For a wall, once a row with this name is processed, the remaining rows
                        ' are skipped and the next name is taken.
                        If Me.iSWall <> "" Then Exit For
                    End If

                Next
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected section from all parallel arrays, but never the last one. It blanks the
    ''' entries at the selected index and copies the rows whose S9 is still non-empty into a
    ''' temporary array one column shorter. It then resizes every array to the kept count and copies
    ''' the rows back, which keeps the indexes aligned with the combo.
    ''' </summary>
    Private Sub EliminarSeccion_Click(sender As Object, e As EventArgs) Handles EliminarSeccion.Click, EliminarSeccion2.Click
        Try
            If Me.SeccionesCB2.Items.Count = 1 Then
                MsgBox("No es posible eliminar la única sección disponible", vbExclamation)
                Exit Sub
            End If
            Dim Answer As MsgBoxResult = MsgBox("¿Desea eliminar la sección " & Me.SeccionesCB2.Text & "?", MsgBoxStyle.YesNo)
            If Answer = vbYes Then
                Dim Cont As Integer = 0
                ' Holds one row per kept section: eleven data arrays plus S_Name. It is sized one
                ' column smaller than S9.
                Dim AuxiliarArray(11, UBound(Me.S9) - 1) As Object
                Me.S9(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S10(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S11(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S12(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S13(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S14(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S15(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S16(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S17(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S18(Me.SeccionesCB2.SelectedIndex) = ""
                Me.S46(Me.SeccionesCB2.SelectedIndex) = ""
                ' S_Name is kept in step only when the parent is "Estructura", because only then
                ' does it supply the combo labels.
                If Me.ParentForm = "Estructura" Then
                    Me.S_Name(Me.SeccionesCB2.SelectedIndex) = ""
                End If
                For i = 0 To UBound(Me.S9)
                    ' A blank S9 is the marker for a removed row, so any section that already had
                    ' an empty S9 would also be dropped here.
                    If Me.S9(i) <> "" Then
                        AuxiliarArray(0, Cont) = Me.S9(i)
                        AuxiliarArray(1, Cont) = Me.S10(i)
                        AuxiliarArray(2, Cont) = Me.S11(i)
                        AuxiliarArray(3, Cont) = Me.S12(i)
                        AuxiliarArray(4, Cont) = Me.S13(i)
                        AuxiliarArray(5, Cont) = Me.S14(i)
                        AuxiliarArray(6, Cont) = Me.S15(i)
                        AuxiliarArray(7, Cont) = Me.S16(i)
                        AuxiliarArray(8, Cont) = Me.S17(i)
                        AuxiliarArray(9, Cont) = Me.S18(i)
                        AuxiliarArray(10, Cont) = Me.S46(i)
                        If Me.ParentForm = "Estructura" Then
                            AuxiliarArray(11, Cont) = Me.S_Name(i)
                        End If
                        Cont = Cont + 1
                    End If
                Next
                ' Cont now holds the kept count. Minus one, it becomes the upper bound used by the
                ' ReDim statements, which clear the arrays before the copy back.
                Cont = Cont - 1
                ReDim Me.S9(Cont)
                ReDim Me.S10(Cont)
                ReDim Me.S11(Cont)
                ReDim Me.S12(Cont)
                ReDim Me.S13(Cont)
                ReDim Me.S14(Cont)
                ReDim Me.S15(Cont)
                ReDim Me.S16(Cont)
                ReDim Me.S17(Cont)
                ReDim Me.S18(Cont)
                ReDim Me.S46(Cont)
                If Me.ParentForm = "Estructura" Then
                    ReDim Me.S_Name(Cont)
                End If

                For i = 0 To UBound(Me.S9)
                    Me.S9(i) = AuxiliarArray(0, i)
                    Me.S10(i) = AuxiliarArray(1, i)
                    Me.S11(i) = AuxiliarArray(2, i)
                    Me.S12(i) = AuxiliarArray(3, i)
                    Me.S13(i) = AuxiliarArray(4, i)
                    Me.S14(i) = AuxiliarArray(5, i)
                    Me.S15(i) = AuxiliarArray(6, i)
                    Me.S16(i) = AuxiliarArray(7, i)
                    Me.S17(i) = AuxiliarArray(8, i)
                    Me.S18(i) = AuxiliarArray(9, i)
                    Me.S46(i) = AuxiliarArray(10, i)
                    If Me.ParentForm = "Estructura" Then
                        Me.S_Name(i) = AuxiliarArray(11, i)
                    End If
                Next

                Me.SeccionesCB2.Items.Clear()

                ' Rebuilds the labels. For "BxH", both numbers are scaled by IDUnitsConv(6) and
                ' rounded to 5 decimals. For "ɸd", only the diameter is scaled. Any other text is
                ' shown as is. For example, "30x50" with a factor of 10 becomes "1 300x500" for
                ' the first section.
                For i = 0 To UBound(Me.S14)
                    Dim aux() As String
                    Dim AUX2 As String
                    If InStr(Me.S14(i), "x") > 0 Then
                        aux = Split(Me.S14(i), "x")
                        AUX2 = Math.Round(CDbl(aux(0)) * Interaction_diagram_code.IDUnitsConv(6), 5) & "x" & Math.Round(CDbl(aux(1)) * Interaction_diagram_code.IDUnitsConv(6), 5)
                    ElseIf InStr(Me.S14(i), "ɸ") > 0 Then
                        aux = Split(Me.S14(i), "ɸ")
                        AUX2 = "ɸ" & Math.Round(CDbl(aux(1)) * Interaction_diagram_code.IDUnitsConv(6), 5)
                    Else
                        AUX2 = Me.S14(i)
                    End If
                    If Me.ParentForm = "Estructura" Then
                        Me.SeccionesCB2.Items.Add(Me.S_Name(i))
                    Else
                        Me.SeccionesCB2.Items.Add(CStr(i + 1) & " " & AUX2)
                    End If
                Next
                ' Reselects the first section after the list is rebuilt.
                Me.SeccionesCB2.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the prefix, the first space-separated word, of the selected section's S_Name. It
    ''' repeats the prompt until the input is free of spaces, commas, hyphens and semicolons and the
    ''' name is not already in the combo. Empty input, including Cancel, leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub ColName_Click(sender As Object, e As EventArgs) Handles ColName.Click
        If Me.SeccionesCB2.Text = "" Then
            MsgBox("Seleccione una sección", vbExclamation)
            Exit Sub
        End If
        Dim Prefix As String
        Do
            Prefix = InputBox("Ingrese nuevo prefijo para " & Me.SeccionesCB2.Text, "alvenex cL")
            If InStr(Prefix, " ") > 0 Or InStr(Prefix, ",") > 0 Or InStr(Prefix, "-") > 0 Or InStr(Prefix, ";") > 0 Then
                MsgBox("Prefijo no válido. No use espacios en blanco, comas o guiones", vbExclamation)
                Continue Do
            End If
            If Prefix = "" Then
                Exit Sub
            Else
                ' The duplicate test compares the prefix plus S14, the same shape as an S_Name
                ' label, against the combo items.
                If Not Me.SeccionesCB2.Items.Contains(Prefix & " " & Me.S14(Me.SeccionesCB2.SelectedIndex)) Then
                    Exit Do
                Else
                    MsgBox("Ya existe la sección " & Prefix & " " & Me.S14(Me.SeccionesCB2.SelectedIndex), vbExclamation)
                End If
            End If
        Loop
        ' Keeps only the second word of the old name. This assumes S_Name has the form "prefix
        ' rest", and any later words are dropped.
        Dim Aux() As String = Split(Me.S_Name(Me.SeccionesCB2.SelectedIndex), " ")
        Me.S_Name(Me.SeccionesCB2.SelectedIndex) = Prefix & " " & Aux(1)
        Dim Index As Integer = Me.SeccionesCB2.SelectedIndex
        ' The combo is refilled from S_Name, and the saved index restores the selection that Clear
        ' removes.
        Me.SeccionesCB2.Items.Clear()
        For co = 0 To UBound(Me.S14)
            Me.SeccionesCB2.Items.Add(Me.S_Name(co))
        Next
        Me.SeccionesCB2.SelectedIndex = Index
    End Sub

    ''' <summary>
    ''' Opens the axis-dimension dialog modally; any error is ignored.
    ''' </summary>
    Private Sub Cotas_Ejes_Click(sender As Object, e As EventArgs) Handles Cotas_Ejes.Click

        Try
            CotasEjesCol.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Calls the selection handler first, then reinitializes transversal info. A column uses slot
    ''' 0. A wall uses the AuxiliarWallSections slot whose row 9 matches the name at ColumnIndex.
    ''' Cpanel is repainted last so the result becomes visible.
    ''' </summary>
    Private Sub RestaurarFiguracionTrans_Click(sender As Object, e As EventArgs) Handles RestaurarFiguracionTrans.Click
        Try
            Me.SeccionesCB2_IndexChanged(Nothing, EventArgs.Empty)
            If Me.iSWall = "" Then
                Me.InitializeTransversalInfo(0)
            Else
                For i = 0 To UBound(Me.AuxiliarWallSections, 2)
                    If Me.AuxiliarWallSections(9, i) = Av_Vertical(3, ColumnIndex) Then
                        Me.InitializeTransversalInfo(i)
                        Exit For
                    End If
                Next
            End If
            Me.Cpanel.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips the menu item's Checked state in code, then repaints Cpanel so the change shows.
    ''' </summary>
    Private Sub OcultarFiguracion_Click(sender As Object, e As EventArgs) Handles OcultarFiguracion.Click
        If Me.OcultarFiguracion.Checked = False Then
            Me.OcultarFiguracion.Checked = True
        Else
            Me.OcultarFiguracion.Checked = False
        End If
        Me.Cpanel.Refresh()
    End Sub
End Class
