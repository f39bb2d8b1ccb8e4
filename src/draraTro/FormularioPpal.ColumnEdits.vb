' Repositions stirrup groups in the selected column and inserts storeys into the column's stored
' data, in response to toolbar and button clicks. EstribosCol_TS_Click moves the selected
' EstribosColumnasDG group down, up or to the centre of a ColGeomDG row, using heights summed from
' the last row upward. It then redraws both panels and passes the grid to WriteColReinforcement.
' Add_Floor_Click widens the delimited lists that Av_Vertical holds for ColumnIndex, copying
' neighbouring values into the new storey slots. Both handlers report exceptions to Consola, and
' Add_Floor_Click restores properties 4 to 53 from a backup when any step fails.
Imports System.Windows.Forms.DataVisualization.Charting
Imports alvenex.fyd
Imports alvenex.xls
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Windows.Forms.DataVisualization

Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both handlers write exception messages here rather than showing a dialog.
    ''' </summary>
    Friend WithEvents Consola As System.Windows.Forms.RichTextBox
    Friend WithEvents AceroT1ColumnasPanel As CustomPanel
    Friend WithEvents ColMainTab As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Declared WithEvents so the Handles clause of EstribosCol_TS_Click can bind to their Click
    ''' events.
    ''' </summary>
    Friend WithEvents UbicarSup_estribo As System.Windows.Forms.Button
    Friend WithEvents UbicarInf_estribo As System.Windows.Forms.Button
    Friend WithEvents CentrarEstribosCol As System.Windows.Forms.Button

    ''' <summary>
    ''' Dispatches on the sender's Name, so every control listed in Handles must keep the name
    ''' tested below. Positions come from cells 4 and 5 through IDUnitsConv(0), spacings from cell 2
    ''' through IDUnitsConv(7), and cell 0 is the count, so a group spans (count - 1) × spacing
    ''' above cell 4.
    ''' </summary>
    Public Sub EstribosCol_TS_Click(sender As Object, e As EventArgs) Handles MostrarOcultarBordesDeEstribosTSCol.Click, MostrarEstriboColToolStrip.Click, CentrarEstriboColToolStrip.Click, UbicarArribaEstriboColToolStrip.Click, UbicarAbajoEstriboColToolStrip.Click, UbicarSup_estribo.Click, UbicarInf_estribo.Click, CentrarEstribosCol.Click
        Try
            ' The empty check runs before dispatch, so the toggle and the tab switch also do
            ' nothing when the grid has no rows.
            If EstribosColumnasDG.RowCount = 0 Then MsgBox("Sin estribos", MsgBoxStyle.Exclamation) : Exit Sub

            Dim sumaDeAlturas, Cota, auxdato, SeparacionGrupo As Double

            ' sender is Object, so .name is resolved late at run time; a sender without a Name
            ' member raises and lands in the Catch.
            If sender.name = "MostrarOcultarBordesDeEstribosTSCol" Then
                If Not MostrarOcultarBordesDeEstribosTSCol.Checked Then MostrarOcultarBordesDeEstribosTSCol.Checked = True Else MostrarOcultarBordesDeEstribosTSCol.Checked = False
            ElseIf sender.name = "MostrarEstriboColToolStrip" Then
                Me.ColMainTab.SelectedIndex = 4
            ElseIf sender.name = "UbicarAbajoEstriboColToolStrip" Or sender.name = "UbicarInf_estribo" Then
                ' Down: Cota is the midpoint of the selected group's cells 4 and 5, used only to
                ' pick the row that contains the group.
                Cota = ((EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value / IDUnitsConv(0)) + (EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(5).Value / IDUnitsConv(0))) / 2

                SeparacionGrupo = EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(2).Value / IDUnitsConv(7)

                Dim nuevaPosicion As Double = 0
                ' Heights are summed from the last ColGeomDG row upward, and the first odd-indexed
                ' row whose top reaches Cota is chosen. Example with unit factors, heights 0.5, 3
                ' and 0.5 for rows 2, 1 and 0, and Cota 1.5: row 2 gives 0.5 and is even, row 1
                ' gives 3.5, so the row bottom is 0.5 and auxdato, its top, is 3.5.
                For i = ColGeomDG.RowCount - 1 To 0 Step -1
                    sumaDeAlturas += ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                    If Cota <= sumaDeAlturas And i Mod 2 <> 0 Then

                        sumaDeAlturas -= ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                        auxdato = sumaDeAlturas + ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)

                        Exit For
                    End If
                Next
                ' The group is first placed 0.05 above the row bottom. If no odd row reaches Cota,
                ' sumaDeAlturas keeps the total height.
                nuevaPosicion = sumaDeAlturas + 0.05

                If Not IgnorarEstribos Then
                    ' Any other group whose top (cell 5) lies inside the row, below the selected
                    ' bottom and above the current candidate pushes the candidate to that top plus
                    ' the larger of the two spacings. The candidate rises as rows are scanned, so
                    ' the result follows grid order. Example: a group ending at 0.8 with spacing
                    ' 0.1, and a selected spacing of 0.15, moves the candidate from 0.55 to 0.95.
                    For i = 0 To EstribosColumnasDG.RowCount - 1
                        If (EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) > sumaDeAlturas And (EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) < auxdato Then
                            ' This test compares raw grid values, so nuevaPosicion is converted
                            ' back with IDUnitsConv(0).
                            If (EstribosColumnasDG.Rows(i).Cells(5).Value < EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value) And (EstribosColumnasDG.Rows(i).Cells(5).Value > nuevaPosicion * IDUnitsConv(0)) Then
                                If SeparacionGrupo > EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7) Then
                                    nuevaPosicion = (EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) + SeparacionGrupo
                                Else
                                    nuevaPosicion = (EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) + (EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7))
                                End If
                            End If
                        End If
                    Next
                End If
                ' Only the bottom (cell 4) is written; cell 5 is left as it was.
                EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value = nuevaPosicion * IDUnitsConv(0)
                AceroT1ColumnasPanel.Refresh()
                AceroT2ColumnasPanel.Refresh()
            ElseIf sender.name = "UbicarArribaEstriboColToolStrip" Or sender.name = "UbicarSup_estribo" Then
                ' Up: the row is chosen from the group's bottom alone, not its midpoint.
                Cota = (EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value / IDUnitsConv(0))
                SeparacionGrupo = EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(2).Value / IDUnitsConv(7)

                Dim nuevaPosicion As Double = 0
                ' auxdato is taken before each height is added, so on exit it holds the row bottom
                ' and sumaDeAlturas the row top.
                For i = ColGeomDG.RowCount - 1 To 0 Step -1
                    auxdato = sumaDeAlturas
                    sumaDeAlturas += ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                    If Cota <= sumaDeAlturas And i Mod 2 <> 0 Then
                        Exit For
                    End If
                Next
                ' The target top sits 0.05 below the row top.
                nuevaPosicion = sumaDeAlturas - 0.05

                If Not IgnorarEstribos Then
                    ' This mirrors the downward scan. A group starting inside the row, above the
                    ' selected top and below the candidate, pulls the candidate down to its bottom
                    ' minus the larger spacing.
                    For i = 0 To EstribosColumnasDG.RowCount - 1
                        If (EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) > auxdato And (EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) < sumaDeAlturas Then
                            If EstribosColumnasDG.Rows(i).Cells(4).Value > EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(5).Value And (EstribosColumnasDG.Rows(i).Cells(4).Value < nuevaPosicion * IDUnitsConv(0)) Then
                                If SeparacionGrupo > EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7) Then
                                    nuevaPosicion = (EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) - SeparacionGrupo
                                Else
                                    nuevaPosicion = ((EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) - (EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)))
                                End If
                            End If
                        End If
                    Next
                End If
                ' nuevaPosicion is where the group's top should land, so the bottom is found by
                ' subtracting (count - 1) × spacing. Example with rows 0.5, 3 and 0.5, bottom 1.0,
                ' count 5, spacing 0.15 and no neighbours: the row top is 3.5, the candidate is
                ' 3.45, and the new bottom is 3.45 - 0.6 = 2.85.
                EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value = (nuevaPosicion - ((EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(0).Value - 1) * SeparacionGrupo)) * IDUnitsConv(0)
                AceroT1ColumnasPanel.Refresh()
                AceroT2ColumnasPanel.Refresh()
            ElseIf sender.name = "CentrarEstriboColToolStrip" Or sender.name = "CentrarEstribosCol" Then
                ' In this branch sumaDeAlturas holds the group's midpoint and Cota the running
                ' bottom of the rows. The group length is (count - 1) × spacing.
                sumaDeAlturas = CDbl(EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value / IDUnitsConv(0)) + ((((EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(0).Value - 1) * EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(2).Value) / IDUnitsConv(7)) / 2)
                Dim i As Integer
                ' Unlike the two moves, this loop accepts any row, even or odd, as the one holding
                ' the midpoint.
                For i = ColGeomDG.RowCount - 1 To 0 Step -1
                    Cota += ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                    If sumaDeAlturas <= Cota Then
                        Cota -= ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                        Exit For
                    End If
                Next
                ' A midpoint above the total height centres the group in the top row.
                If i < 0 Then
                    i = 0
                    Cota -= ColGeomDG.Rows(0).Cells(1).Value / IDUnitsConv(0)
                End If

                ' New bottom = row bottom + half the row height - half the group length, converted
                ' back to grid units. Example: rows 0.5, 3 and 0.5, bottom 1.0, count 5 and
                ' spacing 0.15 give midpoint 1.3 in row 1 (bottom 0.5), so the new bottom is 0.5 +
                ' 1.5 - 0.3 = 1.7.
                EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value = (Cota + (ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)) / 2 - (((EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(0).Value - 1) * EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(2).Value) / IDUnitsConv(7)) / 2) * IDUnitsConv(0)
                AceroT1ColumnasPanel.Refresh()
                AceroT2ColumnasPanel.Refresh()
            End If

            ' These calls run after every branch, including the toggle and the tab switch.
            RefreshAllColumns()

            WriteColReinforcement(EstribosColumnasDG, 1)
        Catch ex As Exception
            Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub
    Public Sub Add_Floor_Click(sender As Object, e As EventArgs) Handles ToolStripAnadirPisoArriba.Click
        ' Declared outside the Try so the Catch can tell whether a backup was taken; failures
        ' before it is filled have changed nothing.
        Dim respaldo As Object() = Nothing
        Try
            Dim contador0 As Integer = ColGeomDG.CurrentCell.RowIndex

            ' Only even-indexed rows are accepted as the insertion point.
            If contador0 Mod 2 <> 0 Then
                MsgBox("Seleccione una viga primero", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                ' A non-empty property 1 for this column blocks the edit.
                If Av_Vertical(1, ColumnIndex) <> "" Then
                    MsgBox("No es posible realizar la operación sobre un muro. Elimine el elemento y edite por aparte", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
            Dim Res As MsgBoxResult
            ' A grouped column is ungrouped first, and declining leaves everything unchanged.
            If Me.RibbonGrupoColActual.DropDownItems.Count > 0 Then
                Res = MsgBox("Los elementos se desagruparán ¿Desea continuar?", vbYesNo)
                If Res = MsgBoxResult.No Then
                    Exit Sub
                Else
                    Me.RibbonGrupoColActual.DropDownItems.Clear()
                End If
            End If
            Dim NPisos As String = InputBox("Ingrese número de pisos a agregar")

            ' Cancel returns an empty string. After that only whole numbers of at least 1 pass, so
            ' "2.5", "-1" or text exit silently. NPisos stays a String and is converted implicitly
            ' in the arithmetic below.
            If NPisos = "" Then Exit Sub
            If NPisos = "0" Then Exit Sub
            If Not IsNumeric(NPisos) OrElse CDbl(NPisos) < 1 OrElse CDbl(NPisos) <> Int(CDbl(NPisos)) Then Exit Sub

            ' Av lists the 14 comma-separated Av_Vertical properties to widen. Property 4 (i = 0)
            ' gets placeholder labels, property 6 (i = 9) gets two entries per new storey, and the
            ' rest get one.
            Dim Av(13) As Integer
            Dim Av_ As String()
            Dim Aux_arr() As Object
            Dim dato As String = Nothing
            Av(0) = 4
            Av(1) = 7
            Av(2) = 8
            Av(3) = 25
            Av(4) = 26
            Av(5) = 27
            Av(6) = 28
            Av(7) = 29
            Av(8) = 30
            Av(9) = 6
            Av(10) = 36
            Av(11) = 37
            Av(12) = 38
            Av(13) = 39
            ' The lists run from the last grid row upward. IndicePiso is the selected row's storey index
            ' and IndiceEnPares its index in the two-per-storey list. Example: 7 rows with row 2 selected
            ' give IndicePiso = 2 and IndiceEnPares = 4. The result is exact only when RowCount is odd; otherwise
            ' the Integer conversion rounds half to even.
            Dim IndicePiso As Integer = -0.5 * contador0 + 0.5 * ColGeomDG.RowCount - 0.5
            Dim IndiceEnPares As Integer = 0 - contador0 + ColGeomDG.RowCount - 1

            Dim IndiceInsercion As Integer = IndicePiso

            Cambios_Col()
            ' Slots 0 to 3 stay empty; properties 4 to 53 are backed up, covering every list this
            ' method rewrites.
            respaldo = New Object(53) {}
            For p As Integer = 4 To 53
                respaldo(p) = Av_Vertical(p, ColumnIndex)
            Next
            ' From i = 9 onward IndiceInsercion stays at IndiceEnPares, so properties 6 and 36 to 39 all use the
            ' row-level index, but only i = 9 inserts two entries per storey.
            For i = 0 To 13

                If i = 9 Then
                    IndiceInsercion = IndiceEnPares
                End If
                ' Each property is written back as soon as it is rebuilt, so an exception later in
                ' the loop leaves earlier properties extended and later ones not. The Catch
                ' puts the saved values back and reports the error.
                Av_ = Split(Av_Vertical(Av(i), ColumnIndex), ",")
                ' Inside the list, the tail after IndiceInsercion is saved, the array grows, and
                ' the tail moves to the end, leaving a gap to fill. Example: "a,b,c,d" with
                ' IndiceInsercion 1 and 2 storeys saves c and d, grows to six slots, puts c and d
                ' in slots 4 and 5, and fills 2 and 3 with b, giving a,b,b,b,c,d.
                If IndiceInsercion < UBound(Av_) Then
                    ReDim Aux_arr((UBound(Av_) - IndiceInsercion) - 1)
                    For k = IndiceInsercion + 1 To UBound(Av_)
                        Aux_arr(k - IndiceInsercion - 1) = Av_(k)
                    Next

                    If i = 9 Then
                        ReDim Preserve Av_((UBound(Av_) + (NPisos * 2)))

                        ' Moves the tail two entries at a time, so it relies on the tail holding
                        ' whole pairs.
                        For j = UBound(Aux_arr) To 0 Step -2
                            Av_((UBound(Av_) - (UBound(Aux_arr) - j))) = Aux_arr(j)
                            Av_((UBound(Av_) - (UBound(Aux_arr) - j)) - 1) = Aux_arr(j - 1)
                        Next
                    Else
                        ReDim Preserve Av_((UBound(Av_) + NPisos))

                        For j = UBound(Aux_arr) To 0 Step -1
                            Av_((UBound(Av_) - (UBound(Aux_arr) - j))) = Aux_arr(j)
                        Next
                    End If

                    If i = 9 Then
                        For j = IndiceInsercion + 1 To IndiceInsercion + (NPisos * 2) Step 2
                            If IndiceInsercion = 0 Then
                                ' When IndiceInsercion is 0, each new pair repeats entries 1 and 2.
                                ' Otherwise it repeats the pair ending at IndiceInsercion.
                                Av_(j) = Av_((IndiceInsercion + 1))
                                Av_((j + 1)) = Av_((IndiceInsercion + 2))
                            Else
                                Av_(j) = Av_((IndiceInsercion - 1))
                                Av_((j + 1)) = Av_(IndiceInsercion)
                            End If
                        Next
                    Else
                        For j = IndiceInsercion + 1 To IndiceInsercion + NPisos
                            If i = 0 Then
                                Av_(j) = "Piso ¿N?"
                            Else
                                Av_(j) = Av_(IndiceInsercion)
                            End If
                        Next
                    End If
                Else
                    ' When IndiceInsercion is at or past the last entry, the new entries are
                    ' appended after the last one.
                    Dim UltimoIndice As Integer = UBound(Av_)
                    If i = 9 Then
                        ReDim Preserve Av_((UBound(Av_) + (NPisos * 2)))
                    Else
                        ReDim Preserve Av_((UBound(Av_) + NPisos))
                    End If

                    If i = 9 Then
                        For j = UltimoIndice + 1 To UltimoIndice + (NPisos * 2) Step 2
                            ' When appending at the end, each new pair is made of entries UltimoIndice - 1
                            ' and IndiceInsercion.
                            Av_(j) = Av_(UltimoIndice - 1)
                            Av_(j + 1) = Av_(IndiceInsercion)
                        Next
                    Else
                        For j = UltimoIndice + 1 To UltimoIndice + NPisos
                            If i = 0 Then
                                Av_(j) = "Piso ¿N?"
                            Else
                                Av_(j) = Av_(UltimoIndice)
                            End If
                        Next
                    End If

                End If

                ' Rejoins the entries with commas and drops the trailing separator before the list
                ' is stored.
                dato = Nothing
                For j = 0 To UBound(Av_)
                    dato += Av_(j) & ","
                Next
                dato = dato.Remove(dato.Length - 1)

                Av_Vertical(Av(i), ColumnIndex) = dato
            Next

            IndiceInsercion = IndicePiso
            For h = 40 To 53 'En la variable h se ingresan los datos de estribos y las cuantías
                Av_ = Split(Av_Vertical(h, ColumnIndex), "_")

                ' This is the same insertion with "_" separators. It uses the storey index IndicePiso and
                ' copies the selected storey's value into every new slot.
                If IndiceInsercion < UBound(Av_) Then
                    ReDim Aux_arr((UBound(Av_) - IndiceInsercion) - 1)
                    For k = IndiceInsercion + 1 To UBound(Av_)
                        Aux_arr(k - IndiceInsercion - 1) = Av_(k)
                    Next
                    ReDim Preserve Av_((UBound(Av_) + NPisos))

                    For j = UBound(Aux_arr) To 0 Step -1
                        Av_((UBound(Av_) - (UBound(Aux_arr) - j))) = Aux_arr(j)
                    Next
                    For j = IndiceInsercion + 1 To IndiceInsercion + NPisos
                        Av_(j) = Av_(IndiceInsercion)
                    Next
                Else

                    Dim UltimoIndice As Integer = UBound(Av_)
                    ReDim Preserve Av_((UBound(Av_) + NPisos))

                    For j = UltimoIndice + 1 To UltimoIndice + NPisos
                        Av_(j) = Av_(UltimoIndice)
                    Next
                End If
                dato = Nothing
                For j = 0 To UBound(Av_)
                    dato += Av_(j) & "_"
                Next
                dato = dato.Remove(dato.Length - 1)

                Av_Vertical(h, ColumnIndex) = dato
            Next
            ' The backup is cleared before SelectColumn runs, so a failure there keeps the
            ' inserted storeys.
            respaldo = Nothing

            SelectColumn(False)
        Catch ex As Exception
            ' Restores properties 4 to 53 whether the failure came in the comma pass or the
            ' underscore pass.
            If respaldo IsNot Nothing Then
                For p As Integer = 4 To 53
                    Av_Vertical(p, ColumnIndex) = respaldo(p)
                Next
            End If
            Consola.AppendText(ex.Message & vbNewLine)
        End Try
    End Sub

End Class
