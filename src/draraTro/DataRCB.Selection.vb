' Loads the vertical element whose name is in the ribbon's current-column box from the Av_Vertical
' table, where each column is one element and each row one comma-, dash- or underscore-separated
' field, into the main form's geometry, reinforcement and stirrup grids. Row 2 is used as a
' selection flag: 1 marks the chosen element, 3 its contiguous segments and 2 the other members
' named in the group box. Along the way it sets module state that later code reads: ColumnIndex,
' ActualWallIndexes, TipologiasMuro, MaxNumTipCol, RefuerzoVertDisponible and
' RefuerzosActualesCol. FillingColData and DisableUndoCol stay True while the data is being
' loaded, and the catch block resets both.
Partial Module DataRCB

    Sub SelectColumn(EditSection As Boolean)

        Dim Index As Integer = 0
        ColumnIndex = 0

        TipologiasMuro = New ArrayList
        TipologiasMuro.Clear()

        ActualWallIndexes.Clear()

        ' Stays True until one of the exits that reset it, so undo recording for columns is held
        ' off while the form is refilled.
        DisableUndoCol = True

        Try

            'salir si no hay texto en ribbon columna actual
            If FormularioPpal.RibbonColActual.TextBoxText = "" Then

                DisableUndoCol = False
                Exit Sub

            End If


            FormularioPpal.Cursor = Cursors.WaitCursor
            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."

            'carga columna seleccionada en ribbon

            For i As Integer = 0 To UBound(Av_Vertical, 2)

                Av_Vertical(2, i) = 0

            Next
            'CONSIDERAR SI EL MURO ES GRUPO
            For i As Integer = 0 To UBound(Av_Vertical, 2)

                ' Matches on either the segment name (row 3) or the shared key (row 1). Only the
                ' first matching element is taken, because of the Exit For below.
                If Av_Vertical(3, i) = FormularioPpal.RibbonColActual.TextBoxText Or Av_Vertical(1, i) = FormularioPpal.RibbonColActual.TextBoxText Then
                    Av_Vertical(2, i) = 1

                    ColumnIndex = i

                    'CONSIDERAR MUROS CONTIGUOS

                    If Av_Vertical(1, i) = "" Then
                    Else

                        Dim ConGrup As String = Nothing

                        ' Every element with the same row 1 key is gathered, including the
                        ' selected one, so ConGrup is never empty here and the Remove below only
                        ' drops the trailing comma.
                        For ii As Integer = 0 To UBound(Av_Vertical, 2)

                            'consider tramos contiguos
                            If Av_Vertical(1, ii) = Av_Vertical(1, ColumnIndex) Then
                                ConGrup = ConGrup & Av_Vertical(3, ii) & ","

                                ActualWallIndexes.Add(ii)

                            End If

                        Next
                        ConGrup = ConGrup.Remove(ConGrup.Length - 1)


                        Dim TramosIndex() As String = Split(ConGrup, ",")
                        For y = 0 To UBound(TramosIndex)
                            For ia As Integer = 0 To UBound(Av_Vertical, 2)

                                'sin.encontrar incluye acumulación de muros con indices mayores, los recorre hacia abajo solo una posic.
                                If Av_Vertical(3, ia) = TramosIndex(y) _
                                And TramosIndex(y) <> Av_Vertical(3, i) Then
                                    ' Each contiguous segment other than the selected one gets
                                    ' flag 3. Exit For marks only the first element with that
                                    ' name.
                                    Av_Vertical(2, ia) = 3
                                    Exit For
                                End If
                            Next
                        Next
                    End If

                    Exit For

                End If


            Next

            If FromGroup = True Then

                Dim GrupTxt As String() = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")

                ' Entry 0 of the group text is skipped, so only the entries after the first are
                ' flagged 2.
                If UBound(GrupTxt) > 0 Then

                    For i As Integer = 1 To UBound(GrupTxt)

                        For z As Integer = 0 To UBound(Av_Vertical, 2)

                            If Av_Vertical(3, z) = GrupTxt(i) Then
                                Av_Vertical(2, z) = 2
                            End If

                        Next
                    Next

                End If

            End If

            'carga las informacion de geometria de las columnas------------------------------------

            'selecciona vectores  
            Dim Vector6() As String = Split(Av_Vertical(6, ColumnIndex), ",") 'niveles colum
            ' Vector6 holds two level entries per beam plus one. For example, 5 entries give
            ' UBound 4, NumVigas 2 and, below, 5 grid rows.
            Dim NumVigas As Integer = UBound(Vector6) / 2

            FormularioPpal.ColGeomDG.Rows.Clear()
            FormularioPpal.ColRefuerzoColocadoDG.Rows.Clear()
            FormularioPpal.EstribosColumnasDG.Rows.Clear()

            FormularioPpal.ColGeomDG.RowCount = (2 * NumVigas) + 1

            ' One slot per geometry row, sized now so that later code indexes it by grid row.
            ReDim RefuerzosActualesCol(3, FormularioPpal.ColGeomDG.RowCount - 1)


            Dim Vector4() As String = Split(Av_Vertical(4, ColumnIndex), ",") 'alturas entrepiso-------
            Dim NivelesCol() As String = Split(Av_Vertical(6, ColumnIndex), ",")

            Dim Vector7() As String = Split(Av_Vertical(7, ColumnIndex), ",")
            Dim Vector8() As String = Split(Av_Vertical(8, ColumnIndex), ",")

            Dim Vector9() As String = Split(Av_Vertical(9, ColumnIndex), "-")
            Dim Vector10() As String = Split(Av_Vertical(14, ColumnIndex), "-")

            Dim Columna As DataGridViewComboBoxColumn = FormularioPpal.ColGeomDG.Columns(3)
            Columna.Items.Clear()

            For i As Integer = 0 To UBound(Vector10)

                Columna.Items.Add(i + 1 & " " & Vector10(i))

            Next

            'cambiar indice de tipología por dimensiones
            For i As Integer = 0 To UBound(Vector8)

                For ii As Integer = 0 To UBound(Vector9)

                    ' Replaces each level's raw typology key with its "k label" text, so the loop
                    ' near the end can find it in the combo items.
                    If Vector8(i) = Vector9(ii) Then
                        Vector8(i) = ii + 1 & " " & Vector10(ii)
                    End If

                Next

            Next


            'selecciona vectores

            MaxNumTipCol = 0

            ' Finds the largest number of comma entries among the dash groups of row 10. For
            ' example, "a,b-c,d,e" gives UBounds 1 and 2, so MaxNumTipCol becomes 2 + 1 = 3.
            Vector9 = Split(Av_Vertical(10, ColumnIndex), "-")
            For i As Integer = 0 To UBound(Vector9)

                Vector10 = Split(Vector9(i), ",")

                If UBound(Vector10) > MaxNumTipCol Then
                    MaxNumTipCol = UBound(Vector10)
                End If
            Next

            MaxNumTipCol = MaxNumTipCol + 1

            FillingColData = True

            'cambiar indice de tipología por dimensiones
            For Each item In ActualWallIndexes


                ' Row 16 holds triplets per group; the third value of each triplet is an integer
                ' typology number, collected once per distinct value across all contiguous
                ' segments.
                Vector9 = Split(Av_Vertical(16, item), "-")


                If Vector9(0) <> "" Then


                    For i As Integer = 0 To UBound(Vector9)

                        If Vector9(i) = "" Then
                            Exit For
                        End If


                        Vector10 = Split(Vector9(i), ",")

                        For ii As Integer = 0 To UBound(Vector10) Step 3

                            ' A triplet is read as ii, ii+1 and ii+2, so the entry count must be a
                            ' multiple of three, or CInt fails and control goes to the catch.
                            If TipologiasMuro.Contains(CInt(Vector10(ii + 2))) Then
                            Else
                                TipologiasMuro.Add(CInt(Vector10(ii + 2)))
                            End If

                        Next

                    Next
                End If
            Next

            If TipologiasMuro.Count > 0 Then
                ' When any typologies exist, their distinct count replaces the value computed from
                ' row 10.
                MaxNumTipCol = TipologiasMuro.Count
                TipologiasMuro.Sort()

            End If


            ' The first dimension must reach the largest typology number, because that number is
            ' used directly as an index below. For example, typologies {1, 4} give Max(2, 4) = 4.
            ' Index 0 holds the total per level.
            ReDim RefuerzoVertDisponible(If(TipologiasMuro.Count > 0, Math.Max(MaxNumTipCol, CInt(TipologiasMuro(TipologiasMuro.Count - 1))), MaxNumTipCol), UBound(Vector7))

            Dim TipNiveles() As String = Split(Av_Vertical(8, ColumnIndex), ",")
            Vector10 = Split(Av_Vertical(16, ColumnIndex), "-")
            Vector9 = Split(Av_Vertical(9, ColumnIndex), "-")


            For i As Integer = 0 To UBound(TipNiveles)

                For ii As Integer = 0 To UBound(Vector9)

                    ' Finds the position of this level's typology key in row 9 and reads the same
                    ' position of row 16. Only the first match counts.
                    If TipNiveles(i) = Vector9(ii) Then
                        Dim Refuerzos() As String = Split(Vector10(ii), ",")


                        If UBound(Refuerzos) >= 2 Then 'mínimo 1 refuerzo disponible

                            For i0 As Integer = 0 To UBound(Refuerzos) Step 3
                                ' The string typology number is converted to an index on its own.
                                ' Each triplet adds one to its typology's count and one to the
                                ' level total at row 0.
                                RefuerzoVertDisponible(Refuerzos(i0 + 2), i) =
                                    RefuerzoVertDisponible(Refuerzos(i0 + 2), i) + 1

                                RefuerzoVertDisponible(0, i) = RefuerzoVertDisponible(0, i) + 1

                            Next


                        End If
                        Exit For

                    End If

                Next


            Next

            Dim NumReg As Integer = 0

            Dim TipReg As Integer = 0

            ' Fills the grid from the bottom up in pairs. With 5 rows: i=4 is a beam row, 3 a
            ' storey; i=2 is a beam row, 1 a storey; row 0 is filled after the loop.
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 1 Step -2

                FormularioPpal.ColGeomDG.Rows(i).HeaderCell.Value = "Viga"

                FormularioPpal.ColGeomDG.Rows(i - 1).HeaderCell.Value = "Entrepiso"

                FormularioPpal.ColGeomDG.Rows(i).Cells(0).Value = Vector4(NumReg)
                FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value = NivelesCol(TipReg)

                FormularioPpal.ColGeomDG.Rows(i - 1).Cells(1).Value = NivelesCol(TipReg + 1)

                FormularioPpal.ColGeomDG.Rows(i - 1).Cells(2).Value = Vector7(NumReg)

                ' Falls back to the first combo item when the level's typology text has no match.
                If Columna.Items.Contains(Vector8(NumReg)) = False Then
                    FormularioPpal.ColGeomDG.Rows(i - 1).Cells(3).Value = Columna.Items(0)
                Else
                    FormularioPpal.ColGeomDG.Rows(i - 1).Cells(3).Value = Vector8(NumReg)
                End If


                TipReg = TipReg + 2
                NumReg = NumReg + 1

            Next

            'parte superior
            FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).HeaderCell.Value = "Fundación"

            FormularioPpal.ColGeomDG.Rows(0).Cells(1).Value = NivelesCol(TipReg)

            ' If Vector4 has one value left after the storeys, that value labels the top;
            ' otherwise "Cubierta" is shown.
            If UBound(Vector4) = NumReg Then
                FormularioPpal.ColGeomDG.Rows(0).Cells(0).Value = Vector4(NumReg)
            Else
                FormularioPpal.ColGeomDG.Rows(0).Cells(0).Value = "Cubierta"
            End If


            FormularioPpal.ColGeomDG.Rows(0).HeaderCell.Value = "Viga"

            Vector4 = Split(Av_Vertical(33, ColumnIndex), ",")

            ' Records are seven fields long, and fewer than six entries means no records. A
            ' trailing partial record would index past the array and end in the catch.
            If UBound(Vector4) > 4 Then
                For i As Integer = 0 To UBound(Vector4) Step 7

                    FormularioPpal.ColRefuerzoColocadoDG.Rows.Add()
                    For ii As Integer = 0 To 6
                        FormularioPpal.ColRefuerzoColocadoDG.Rows(FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1).Cells(ii).Value = Vector4(i + ii)
                    Next
                Next
            End If

            Vector4 = Split(Av_Vertical(34, ColumnIndex), ",")


            If UBound(Vector4) > 4 Then
                ' Stirrup records are six fields long.
                For i As Integer = 0 To UBound(Vector4) Step 6

                    FormularioPpal.EstribosColumnasDG.Rows.Add()
                    For ii As Integer = 0 To 5
                        FormularioPpal.EstribosColumnasDG.Rows(FormularioPpal.EstribosColumnasDG.RowCount - 1).Cells(ii).Value = Vector4(i + ii)
                    Next
                Next
            End If

            Dim Separador() As String = Split(Av_Vertical(46, ColumnIndex), "_")
            ' Rows 46 and 53 must hold one underscore-separated block per level in Vector8. If the
            ' counts differ, the row is rebuilt with a default block per level, and the final
            ' trailing underscore is removed.
            If Not UBound(Separador) = UBound(Vector8) Then
                Av_Vertical(46, ColumnIndex) = ""
                For i = 0 To UBound(Vector8)
                    Av_Vertical(46, ColumnIndex) = Av_Vertical(46, ColumnIndex) & "0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1_"
                Next
                Av_Vertical(46, ColumnIndex) = Av_Vertical(46, ColumnIndex).remove(Av_Vertical(46, ColumnIndex).length - 1)
            End If


            Separador = Split(Av_Vertical(53, ColumnIndex), "_")
            If Not UBound(Separador) = UBound(Vector8) Then
                Av_Vertical(53, ColumnIndex) = ""
                For i = 0 To UBound(Vector8)
                    Av_Vertical(53, ColumnIndex) = Av_Vertical(53, ColumnIndex) & "0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1_"
                Next
                Av_Vertical(53, ColumnIndex) = Av_Vertical(53, ColumnIndex).remove(Av_Vertical(53, ColumnIndex).length - 1)
            End If

            ' Restates flag 1 for the selected element after the group marking, which could have
            ' set it to 2.
            Av_Vertical(2, ColumnIndex) = 1

            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Cursor = Cursors.Arrow


            Dim aux As Double = ColLenght()
            ' The panel height is proportional to ColLenght's result at 33.5 units each. For
            ' example, 4 gives 134.
            FormularioPpal.EsquemaColumnasPanel.Height = aux * 33.5

            FormularioPpal.AceroVColumnasPanel.Height = aux * 33.5
            FormularioPpal.DisenoColumnaPanel.Height = aux * 33.5
            FormularioPpal.AceroT1ColumnasPanel.Height = aux * 33.5
            FormularioPpal.AceroT2ColumnasPanel.Height = aux * 33.5
            FormularioPpal.TipologiaColUD.Maximum = MaxNumTipCol


            ' Panels are stretched to at least the container height minus 6, so a short element
            ' still fills the view.
            If FormularioPpal.EsquemaColumnasPanel.Height + 6 < FormularioPpal.CustomPanel3.Height Then
                FormularioPpal.EsquemaColumnasPanel.Height = FormularioPpal.CustomPanel3.Height - 6
                FormularioPpal.AceroVColumnasPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
                FormularioPpal.DisenoColumnaPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
                FormularioPpal.AceroT1ColumnasPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
                FormularioPpal.AceroT2ColumnasPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
            End If

            FormularioPpal.RefreshAllColumns()



            ' Cleared only after RefreshAllColumns, so that refresh still runs with FillingColData
            ' True.
            FillingColData = False

            FormularioPpal.ColumnPlan.Refresh()

            ' This return skips the lines below, so UpdateVisuals is not called and DisableUndoCol
            ' is left True.
            If SeccionElementoVertical.ChangingSection Then

                Exit Sub

            End If

            If Not EditSection Then


                ' IsClosing is raised only around Close, so the section form can tell that this is
                ' a programmatic close.
                SeccionElementoVertical.IsClosing = True
                If SeccionElementoVertical.Visible Then
                    SeccionElementoVertical.Close()
                End If
                SeccionElementoVertical.IsClosing = False

            End If


            FormularioPpal.UpdateVisuals()


            DisableUndoCol = False

        Catch ex As Exception
            ' Any exception during loading ends here with no message. Only the cursor, status text
            ' and both flags are restored, and the grids and arrays keep whatever was filled
            ' before the failure.
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Cursor = Cursors.Arrow

            FillingColData = False
            DisableUndoCol = False

        End Try

    End Sub

End Module
