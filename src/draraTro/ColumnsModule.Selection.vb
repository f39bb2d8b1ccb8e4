' Loads one vertical element from the Av_Vertical string table into the column editor. The element
' is found by the text typed in the ribbon, and its delimited fields are split and converted by
' IDUnitsConv factors. They fill three grids: storey geometry, longitudinal steel and stirrups. A
' per-storey count of vertical reinforcement by typology is rebuilt in RefuerzoVertDisponible, and
' MaxNumTipCol bounds the typology selector. FillingColData and DisableUndoCol stay set while the
' grids are filled, and the Catch block clears both on failure.
Partial Module ColumnsModule

    ''' <summary>
    ''' Loads the element named in the ribbon text box into the geometry, longitudinal steel and
    ''' stirrup grids, then sizes the drawing panels. Any exception is written to the console and
    ''' restores the status label, cursor, undo flag and filling flag.
    ''' </summary>
    Public Sub SelectColumn(ByVal EditSection As Boolean)
        ' j steps once per storey through keys, heights and sections, while k steps twice per
        ' storey through the distance list.
        Dim j As Integer = 0
        Dim k As Integer = 0
        ' If no element matches the ribbon text, column 0 of Av_Vertical is the one loaded.
        ColumnIndex = 0
        TipologiasMuro = New ArrayList
        TipologiasMuro.Clear()
        ' This holds every element that shares the chosen element's field 1, and it is cleared so
        ' that indexes from the previous selection do not pile up.
        ActualWallIndexes.Clear()
        DisableUndoCol = True
        Try
            If FormularioPpal.RibbonColActual.TextBoxText = "" Then Exit Sub
            FormularioPpal.Cursor = Cursors.WaitCursor
            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."
            For f = 0 To UBound(Av_Vertical, 2) Step 1
                ' An element matches on field 3 or on field 1, and the first match wins through
                ' the Exit For below.
                If Av_Vertical(3, f) = FormularioPpal.RibbonColActual.TextBoxText Or Av_Vertical(1, f) = FormularioPpal.RibbonColActual.TextBoxText Then
                    ColumnIndex = f
                    ' When field 1 is not blank, every element with the same field 1, the chosen
                    ' one included, is collected for the typology scan further down.
                    If Av_Vertical(1, f) <> "" Then
                        Dim tipidentical As String = Nothing
                        For kc As Integer = 0 To UBound(Av_Vertical, 2)
                            If Av_Vertical(1, kc) = Av_Vertical(1, ColumnIndex) Then
                                tipidentical = tipidentical & Av_Vertical(3, kc) & ","
                                ActualWallIndexes.Add(kc)
                            End If
                        Next
                    End If
                    Exit For
                End If
            Next f
            'GRÁFICO
            Dim pisos As String() = Split(Av_Vertical(6, ColumnIndex), ",")
            ' Distances hold two values per storey plus one, so "0,3,3.2,6,6.2" gives UBound 4 and
            ' 2 storeys, which makes 5 grid rows.
            Dim NumPisos As Integer = UBound(pisos) / 2
            FormularioPpal.ColGeomDG.Rows.Clear()
            FormularioPpal.ColRefuerzoColocadoDG.Rows.Clear()
            FormularioPpal.EstribosColumnasDG.Rows.Clear()
            ' Rows alternate between beam and storey, so 2 storeys need 5 rows, with a beam row at
            ' the top and the foundation at the bottom.
            FormularioPpal.ColGeomDG.RowCount = NumPisos * 2 + 1
            ReDim RefuerzosActualesCol(3, FormularioPpal.ColGeomDG.RowCount - 1)

            Dim KeysV As String() = Split(Av_Vertical(4, ColumnIndex), ",")
            Dim DistV As String() = Split(Av_Vertical(6, ColumnIndex), ",")
            Dim hv As String() = Split(Av_Vertical(7, ColumnIndex), ",")
            Dim SecV As String() = Split(Av_Vertical(8, ColumnIndex), ",")
            Dim TipV As String() = Split(Av_Vertical(9, ColumnIndex), "-")
            Dim Partes As String() = Split(Av_Vertical(14, ColumnIndex), "-")

            Dim EntrepisoC As DataGridViewComboBoxColumn = FormularioPpal.ColGeomDG.Columns(3)
            EntrepisoC.Items.Clear()
            ' Each section description is rescaled by IDUnitsConv(6) and numbered from 1. For
            ' example, "0.3x0.5" with a factor of 100 becomes the item "1 30x50", and "ɸ"
            ' descriptions scale only the diameter.
            For n = 0 To UBound(Partes)
                If InStr(Partes(n), "x") > 0 Then
                    Dim dims As String() = Split(Partes(n), "x")
                    Dim value As Double = System.Math.Round(dims(0) * IDUnitsConv(6), 5)
                    Dim value2 As Double = System.Math.Round(dims(1) * IDUnitsConv(6), 5)
                    Partes(n) = value & "x" & value2
                ElseIf InStr(Partes(n), "ɸ") > 0 Then
                    Dim dims As String() = Split(Partes(n), "ɸ")
                    Dim value As Double = dims(1) * IDUnitsConv(6)
                    Partes(n) = "ɸ" & value
                End If
                EntrepisoC.Items.Add(n + 1 & " " & Partes(n))
            Next
            ' Each storey's section id found in field 9 is rewritten into the same "number
            ' description" text as the combo items, so it can be matched at the point where the
            ' storey rows are filled.
            For ks = 0 To UBound(SecV)
                For s = 0 To UBound(TipV)
                    If SecV(ks) = TipV(s) Then
                        SecV(ks) = s + 1 & " " & Partes(s)
                    End If
                Next
            Next

            MaxNumTipCol = 0
            TipV = Split(Av_Vertical(10, ColumnIndex), "-")
            ' Starting from field 10, the bound is the largest comma group size: "a,b-c,d,e" gives
            ' UBounds 1 and 2, so MaxNumTipCol ends at 3.
            For j3 As Integer = 0 To UBound(TipV)
                Partes = Split(TipV(j3), ",")
                If UBound(Partes) > MaxNumTipCol Then MaxNumTipCol = UBound(Partes)
            Next
            MaxNumTipCol = MaxNumTipCol + 1
            FillingColData = True
            For Each kk In ActualWallIndexes
                TipV = Split(Av_Vertical(16, kk), "-")
                If TipV(0) = "" Then
                    Continue For
                End If
                For j3 As Integer = 0 To UBound(TipV)
                    If TipV(j3) = "" Then Exit For
                    Partes = Split(TipV(j3), ",")
                    ' Field 16 groups hold comma triples, and the third value of each triple is a
                    ' typology number. A blank first group skips the element, and a blank group
                    ' ends that element's scan.
                    For jc As Integer = 0 To UBound(Partes) Step 3
                        If TipologiasMuro.Contains(CInt(Partes(jc + 2))) = False Then TipologiasMuro.Add(CInt(Partes(jc + 2)))
                    Next
                Next
            Next
            ' When such typologies exist, their distinct count, or their highest number when the
            ' numbers skip one, replaces the bound taken from field 10.
            If TipologiasMuro.Count > 0 Then
                TipologiasMuro.Sort()
                ' Sorting puts the highest number last: {1,2,4} gives Max(3,4) = 4.
                MaxNumTipCol = Math.Max(TipologiasMuro.Count, CInt(TipologiasMuro(TipologiasMuro.Count - 1)))
            End If

            ' Row 0 holds the total per storey, and rows 1 to MaxNumTipCol hold counts per
            ' typology, with one column per storey height.
            ReDim RefuerzoVertDisponible(MaxNumTipCol, UBound(hv))
            Dim TiposRefuerzoMuro As String() = Split(Av_Vertical(8, ColumnIndex), ",")
            Partes = Split(Av_Vertical(16, ColumnIndex), "-")
            TipV = Split(Av_Vertical(9, ColumnIndex), "-")
            ' For each storey's section id, the matching field 16 group is found, and each of its
            ' triples adds 1 to its typology row and 1 to row 0. "a,b,2,c,d,2,e,f,1" gives row 2
            ' +2, row 1 +1 and row 0 +3.
            For tt As Integer = 0 To UBound(TiposRefuerzoMuro)
                For tr As Integer = 0 To UBound(TipV)
                    If TiposRefuerzoMuro(tt) = TipV(tr) Then
                        Dim kt As String() = Split(Partes(tr), ",")
                        ' A group with fewer than three values adds nothing for that storey.
                        If UBound(kt) < 2 Then Exit For
                        For bcolid As Integer = 0 To UBound(kt) Step 3
                            RefuerzoVertDisponible(kt(bcolid + 2), tt) = RefuerzoVertDisponible(kt(bcolid + 2), tt) + 1
                            RefuerzoVertDisponible(0, tt) = RefuerzoVertDisponible(0, tt) + 1
                        Next
                        Exit For
                    End If
                Next
            Next

            ' Rows are filled from the bottom in pairs. With 5 rows, row 4 gets KeysV(0) and
            ' DistV(0), and row 3 gets DistV(1), hv(0) and SecV(0). Row 2 then gets KeysV(1) and
            ' DistV(2), and row 1 gets DistV(3), hv(1) and SecV(1).
            For ip As Integer = FormularioPpal.ColGeomDG.RowCount - 1 To 1 Step -2
                FormularioPpal.ColGeomDG.Rows.Item(ip).HeaderCell.Value = "Viga"
                FormularioPpal.ColGeomDG.Rows.Item(ip - 1).HeaderCell.Value = "Entrepiso"
                FormularioPpal.ColGeomDG.Rows.Item(ip).Cells(0).Value = KeysV(j)
                FormularioPpal.ColGeomDG.Rows.Item(ip).Cells(1).Value = DistV(k) * IDUnitsConv(0)
                FormularioPpal.ColGeomDG.Rows.Item(ip - 1).Cells(1).Value = DistV(k + 1) * IDUnitsConv(0)
                FormularioPpal.ColGeomDG.Rows.Item(ip - 1).Cells(2).Value = hv(j) * IDUnitsConv(5)
                ' A combo cell is given only a value from its item list. An unmatched section
                ' falls back to the first section.
                If EntrepisoC.Items.Contains(SecV(j)) = False Then
                    FormularioPpal.ColGeomDG.Rows.Item(ip - 1).Cells(3).Value = EntrepisoC.Items(0)
                Else
                    FormularioPpal.ColGeomDG.Rows.Item(ip - 1).Cells(3).Value = SecV(j)
                End If
                k = k + 2
                j = j + 1
            Next
            ' The bottom row was labelled as a beam by the loop and is relabelled here. Row 0 then
            ' takes the last distance.
            FormularioPpal.ColGeomDG.Rows.Item(FormularioPpal.ColGeomDG.RowCount - 1).HeaderCell.Value = "Fundación"
            FormularioPpal.ColGeomDG.Rows.Item(0).Cells(1).Value = DistV(k) * IDUnitsConv(0)
            ' A key left over after the loop names the top beam. Otherwise the top is labelled
            ' "Cubierta".
            If UBound(KeysV) = j Then
                FormularioPpal.ColGeomDG.Rows.Item(0).Cells(0).Value = KeysV(j)
            Else
                FormularioPpal.ColGeomDG.Rows.Item(0).Cells(0).Value = "Cubierta"
            End If
            FormularioPpal.ColGeomDG.Rows.Item(0).HeaderCell.Value = "Viga"
            'ACERO LONGITUDINAL
            Dim param As String() = Split(Av_Vertical(33, ColumnIndex), ",")
            ' Field 33 is read in groups of 7 values, one grid row each. Every value is written
            ' raw first, then column 2 is rescaled by IDUnitsConv(8) and column 3 by
            ' IDUnitsConv(0).
            If UBound(param) > 4 Then
                For i As Integer = 0 To UBound(param) Step 7
                    FormularioPpal.ColRefuerzoColocadoDG.Rows.Add()
                    For j2 As Integer = 0 To 6
                        FormularioPpal.ColRefuerzoColocadoDG.Rows.Item(FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1).Cells(j2).Value = param(i + j2)
                        If j2 = 2 Then
                            FormularioPpal.ColRefuerzoColocadoDG.Rows.Item(FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1).Cells(j2).Value = param(i + j2) * IDUnitsConv(8)
                        End If
                        If j2 = 3 Then
                            FormularioPpal.ColRefuerzoColocadoDG.Rows.Item(FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1).Cells(j2).Value = param(i + j2) * IDUnitsConv(0)
                        End If
                    Next
                Next
            End If
            'END ACERO LONGITUDINAL
            'ESTRIBOSCOLUMNAS
            param = Split(Av_Vertical(34, ColumnIndex), ",")
            ' Field 34 is read in groups of 6 values. Column 2 is scaled by IDUnitsConv(7), and
            ' columns 4 and 5 by IDUnitsConv(0).
            If UBound(param) > 4 Then
                For i As Integer = 0 To UBound(param) Step 6
                    FormularioPpal.EstribosColumnasDG.Rows.Add()
                    For j2 As Integer = 0 To 5
                        FormularioPpal.EstribosColumnasDG.Rows.Item(FormularioPpal.EstribosColumnasDG.RowCount - 1).Cells(j2).Value = param(i + j2)
                        If j2 = 2 Then
                            FormularioPpal.EstribosColumnasDG.Rows.Item(FormularioPpal.EstribosColumnasDG.RowCount - 1).Cells(j2).Value = param(i + j2) * IDUnitsConv(7)
                        End If
                        If j2 = 4 Or j2 = 5 Then
                            FormularioPpal.EstribosColumnasDG.Rows.Item(FormularioPpal.EstribosColumnasDG.RowCount - 1).Cells(j2).Value = param(i + j2) * IDUnitsConv(0)
                        End If
                    Next
                Next
            End If


            'ENDESTRIBOSCOLUMNAS
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Cursor = Cursors.Arrow
            Dim AlturaTotal As Double = ColLenght()
            ' The panels get 33.5 pixels per unit of ColLenght(), so a length of 12 gives 402
            ' pixels to all five panels.
            FormularioPpal.EsquemaColumnasPanel.Height = CInt(AlturaTotal * 33.5)
            FormularioPpal.AceroVColumnasPanel.Height = CInt(AlturaTotal * 33.5)
            FormularioPpal.DisenoColumnaPanel.Height = CInt(AlturaTotal * 33.5)
            FormularioPpal.AceroT1ColumnasPanel.Height = CInt(AlturaTotal * 33.5)
            FormularioPpal.AceroT2ColumnasPanel.Height = CInt(AlturaTotal * 33.5)
            FormularioPpal.TipologiaColUD.Maximum = MaxNumTipCol

            ' If the drawings are shorter than CustomPanel3 less a 6-pixel margin, all five panels
            ' are stretched to that height so they fill the view.
            If FormularioPpal.EsquemaColumnasPanel.Height + 6 < FormularioPpal.CustomPanel3.Height Then
                FormularioPpal.EsquemaColumnasPanel.Height = FormularioPpal.CustomPanel3.Height - 6
                FormularioPpal.AceroVColumnasPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
                FormularioPpal.DisenoColumnaPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
                FormularioPpal.AceroT1ColumnasPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
                FormularioPpal.AceroT2ColumnasPanel.Height = FormularioPpal.EsquemaColumnasPanel.Height
            End If

            ' RefreshAllColumns runs while FillingColData is still True, and the flag is cleared
            ' only after it.
            FormularioPpal.RefreshAllColumns()
            FillingColData = False
            FormularioPpal.ColumnPlan.Refresh()
            ' During a section change, the method returns here, before the section window handling
            ' and UpdateVisuals.
            If SeccionElementoVertical.ChangingSection = True Then Exit Sub
            If EditSection = False Then
                ' IsClosing is set around Close so that the window's closing code can tell that
                ' this close comes from here.
                SeccionElementoVertical.IsClosing = True
                If SeccionElementoVertical.Visible Then SeccionElementoVertical.Close()
                SeccionElementoVertical.IsClosing = False
            End If
            FormularioPpal.UpdateVisuals()
            DisableUndoCol = False
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(4) " & ex.Message & vbNewLine)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Cursor = Cursors.Arrow
            DisableUndoCol = False
            FillingColData = False
        End Try
    End Sub
End Module
