' Computes the transverse bar area and spacing for the column selected by ColumnIndex at height Y.
' The module also has a helper that drops empty strings and a routine that removes one column from
' a two-dimensional table. Both steel functions first find the story whose range in
' CoordenadasDeEntrePisos contains Y and use it to pick an entry from the '-'-separated lists in
' Av_Vertical. They turn that entry into two leg counts, then read the first EstribosColumnasDG
' row whose height range contains Y to get bar sizes and spacing. They return a five-slot Double
' array: combined area, spacing, the two Settings.DG row indices, and an extra area in slot 4.
' Option Strict Off lets grid text and strings be converted to numbers implicitly, so malformed
' text throws into the Catch blocks.
Option Strict Off

Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.eyeshot.entities
Imports devDept.Graphics
Imports devDept.CustomControls

Partial Module ColumnsModule

    ''' <summary>
    ''' Slot 0 is the area, slot 1 the spacing, slots 2 and 3 the cell 1 and cell 3 values of the
    ''' chosen EstribosColumnasDG row, and slot 4 stays 0. When no story or stirrup row matches Y,
    ''' the result is area 0 and spacing 9999, so dividing area by spacing gives a near-zero ratio
    ''' instead of a division by zero.
    ''' </summary>
    Public Function GetWallConfineAs(ByVal Y As Double, ByVal Sentido As Integer) As Object
        Dim AceroEstribos(4) As Double
        Try
            'Rutina para obtener el acero de confinamiento de pantallas
            Dim RetColVini As Integer
            Dim RetColVfin As Integer
            Dim Ap1 As Double
            Dim LineItem As String()
            Dim auxa As Integer
            Dim auxb As Integer

            ' The first story whose closed range [column 0, column 1] contains Y wins. Column 2 is
            ' a ColGeomDG row, and the first space-separated token of its cell 3 is a 1-based
            ' position, turned into the zero-based auxa. If Y is in no range, both counts stay 0.
            For j = 0 To UBound(CoordenadasDeEntrePisos, 1)
                If Y >= CoordenadasDeEntrePisos(j, 0) And Y <= CoordenadasDeEntrePisos(j, 1) Then
                    LineItem = Split(FormularioPpal.ColGeomDG.Rows(CoordenadasDeEntrePisos(j, 2)).Cells(3).Value, " ")
                    auxa = LineItem(0) - 1
                    auxb = j

                    ' Each '-'-separated entry of Av_Vertical(15) is either one value or "a,b".
                    ' With one value both counts stay 0. With two, Sentido 1 takes a, any other
                    ' Sentido takes b, and RetColVfin becomes 2. For example, "2,3-4,2" with auxa
                    ' 1 and Sentido 2 gives RetColVini 2 and RetColVfin 2.
                    LineItem = Split(Av_Vertical(15, ColumnIndex), "-")
                    LineItem = Split(LineItem(auxa), ",")
                    If UBound(LineItem) = 0 Then
                        RetColVini = 0
                    Else
                        If Sentido = 1 Then
                            RetColVini = LineItem(0)
                        Else
                            RetColVini = LineItem(1)
                        End If
                        RetColVfin = 2
                    End If
                    Exit For
                End If
            Next j

            ' Only the first row whose range (cells 4 and 5 over IDUnitsConv(0)) contains Y is
            ' used, because of the Exit For. Since Ap1 starts at 0, the test only keeps a positive
            ' area-to-spacing ratio. Area is RetColVfin times the Settings.DG area of the cell 1
            ' bar plus RetColVini times that of the cell 3 bar. For example, areas 0.71 and 1.29
            ' with counts 2 and 3 give 1.42 + 3.87 = 5.29, and a spacing of 10 gives a ratio of
            ' 0.529.
            For i = 0 To (FormularioPpal.EstribosColumnasDG.RowCount - 1)
                If Y >= (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) And Y <= (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) Then
                    'Si el estribo hace parte de la selección de angulación actualmente anglenumeric.value
                    If (((RetColVfin * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value).Cells(2).Value + RetColVini * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value).Cells(2).Value) / (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7))) > Ap1) Then
                        AceroEstribos(0) = RetColVfin * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value).Cells(2).Value + RetColVini * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value).Cells(2).Value
                        AceroEstribos(1) = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)
                        AceroEstribos(2) = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value
                        AceroEstribos(3) = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value
                        Ap1 = AceroEstribos(0) / AceroEstribos(1)
                    End If
                    Exit For
                End If
            Next i

            ' A negative area becomes 0, and a non-positive spacing, including the case where no
            ' row matched, becomes 9999.
            If AceroEstribos(0) <= 0 Then
                AceroEstribos(0) = 0.0#
            End If
            If AceroEstribos(1) <= 0 Then
                AceroEstribos(1) = 9999.0#
            End If

            Return AceroEstribos
        Catch ex As Exception
            ' On failure, slots 0, 2 and 3 keep whatever was assigned before the exception; only
            ' the spacing is forced to 9999.
            FormularioPpal.Consola.AppendText("No fue posible obtener el acero de confinamiento" + vbNewLine)
            If AceroEstribos(1) <= 0 Then
                AceroEstribos(1) = 9999.0#
            End If
            Return AceroEstribos
        End Try
    End Function
    ''' <summary>
    ''' Works like GetWallConfineAs, except that when Av_Vertical(1) is non-empty the leg counts
    ''' depend on the wall pieces of the story, and slot 4 gets an extra area from Av_Vertical(22)
    ''' and Av_Vertical(21). These two splits run before the Try, so an exception in them is not
    ''' caught here.
    ''' </summary>
    Public Function GetColShearAs(ByVal Y As Double, ByVal Sentido As Integer) As Object
        Dim AceroEstribos(4) As Double
        Dim TopedelVanoMurolistos() As String = Split(Av_Vertical(22, ColumnIndex), ",")
        Dim Vanomurolistos() As String = Split(Av_Vertical(21, ColumnIndex), ",")
        Try
            'Rutina para obtener el acero de confinamiento de pantallas
            Dim RetColVini As Integer
            Dim RetColVfin As Integer
            Dim Ap1 As Double
            Dim LineItem As String()
            Dim LineItemDos As String()
            Dim auxa As Integer
            Dim auxb As Integer
            Dim Lineitemn As String()

            Dim AsColxs As Double
            Dim AsColys As Double

            Dim Axsmayor As Double
            Dim Aysmayor As Double

            Dim CoordsXOrd As Double()
            Dim CoordsYOrd As Double()

            Dim Estriboderefuerzo As String()

            Dim LineItemC As String()

            Dim Lista_FTAsColM As String()
            Dim Lista_FuerzastM As String()

            For j = 0 To UBound(CoordenadasDeEntrePisos, 1)
                If Y >= CoordenadasDeEntrePisos(j, 0) And Y <= CoordenadasDeEntrePisos(j, 1) Then
                    LineItem = Split(FormularioPpal.ColGeomDG.Rows(CoordenadasDeEntrePisos(j, 2)).Cells(3).Value, " ")
                    auxa = LineItem(0) - 1
                    auxb = j

                    LineItem = Split(Av_Vertical(15, ColumnIndex), "-")
                    LineItem = Split(LineItem(auxa), ",")
                    ' Here the auxa entry of Av_Vertical(14) is "d0xd1", two section dimensions.
                    ' The auxa entry of Av_Vertical(13) is a '_'-separated list of polygons, each
                    ' written as a comma list x,y,x,y,...
                    If Av_Vertical(1, ColumnIndex) <> "" Then

                        Lineitemn = Split(Av_Vertical(14, ColumnIndex), "-")
                        LineItemDos = Split(Lineitemn(auxa), "x")
                        Lista_FuerzastM = Split(Av_Vertical(13, ColumnIndex), "-")
                        Lista_FTAsColM = Split(Lista_FuerzastM(auxa), "_")

                        'Buscar muro adyacente por columna desde aqui ************
                        AsColxs = 0.0#
                        AsColys = 0.0#

                        Axsmayor = 0.0#
                        Aysmayor = 0.0#

                        AceroEstribos(4) = 0.0#

                        If Lista_FTAsColM(0) <> "" Then
                            ' For each polygon the bounding box is found and its corners overwrite
                            ' the first eight items of LineItemC, so every polygon needs at least
                            ' eight numbers or the index fails into the Catch. Widths are summed
                            ' into AsColxs and heights into AsColys, and the largest of each is
                            ' kept. For example, "0,0,0.3,0,0.3,0.2,0,0.2" gives width 0.3 and
                            ' height 0.2.
                            For i = 0 To UBound(Lista_FTAsColM, 1)
                                LineItemC = Split(Lista_FTAsColM(i), ",")


                                CoordsXOrd = New Double(1) {}
                                CoordsYOrd = New Double(1) {}

                                ' The ±9999 starting values assume every coordinate lies inside
                                ' that range.
                                CoordsXOrd(0) = 9999
                                CoordsXOrd(1) = -9999

                                CoordsYOrd(0) = 9999
                                CoordsYOrd(1) = -9999

                                For z = 0 To UBound(LineItemC, 1) Step 2
                                    If CDbl(LineItemC(z)) < CoordsXOrd(0) Then
                                        CoordsXOrd(0) = CDbl(LineItemC(z))
                                    End If
                                    If CDbl(LineItemC(z)) > CoordsXOrd(1) Then
                                        CoordsXOrd(1) = CDbl(LineItemC(z))
                                    End If
                                    If CDbl(LineItemC(z + 1)) < CoordsYOrd(0) Then
                                        CoordsYOrd(0) = CDbl(LineItemC(z + 1))
                                    End If
                                    If CDbl(LineItemC(z + 1)) > CoordsYOrd(1) Then
                                        CoordsYOrd(1) = CDbl(LineItemC(z + 1))
                                    End If
                                Next

                                LineItemC(0) = CoordsXOrd(0)
                                LineItemC(1) = CoordsYOrd(0)

                                LineItemC(2) = CoordsXOrd(1)
                                LineItemC(3) = CoordsYOrd(0)

                                LineItemC(4) = CoordsXOrd(1)
                                LineItemC(5) = CoordsYOrd(1)

                                LineItemC(6) = CoordsXOrd(0)
                                LineItemC(7) = CoordsYOrd(1)

                                AsColxs = AsColxs + Math.Abs(CDbl(LineItemC(2)) - CDbl(LineItemC(0)))
                                AsColys = AsColys + Math.Abs(CDbl(LineItemC(5)) - CDbl(LineItemC(3)))

                                If Math.Abs(CDbl(LineItemC(2)) - CDbl(LineItemC(0))) > Axsmayor Then
                                    Axsmayor = Math.Abs(CDbl(LineItemC(2)) - CDbl(LineItemC(0)))
                                End If
                                If Math.Abs(CDbl(LineItemC(5)) - CDbl(LineItemC(3))) > Aysmayor Then
                                    Aysmayor = Math.Abs(CDbl(LineItemC(5)) - CDbl(LineItemC(3)))
                                End If

                            Next
                        End If
                        'Sumarle el recubrimiento
                        If Axsmayor > 0 Then
                            ' Twice EstriboABarraUD plus 0.01 is added only to a nonzero maximum.
                            ' With no polygons the maximum stays 0, the test below is skipped and
                            ' both counts stay 0.
                            Axsmayor = Axsmayor + Settings.EstriboABarraUD.Value * 2 + 0.01
                        End If
                        If Aysmayor > 0 Then
                            Aysmayor = Aysmayor + Settings.EstriboABarraUD.Value * 2 + 0.01
                        End If


                        'Hasta aqui *************************

                        RetColVini = 0
                        RetColVfin = 0
                        ' Legs are counted only when the widened largest piece exceeds
                        ' dimension/100 minus five times RecubrimientoMurosTXT, or the total
                        ' exceeds dimension/100. For example, dimension 40 gives 0.4, and with
                        ' RecubrimientoMurosTXT at 0.04 the limit is 0.2. A largest piece of 0.3,
                        ' plus 2×0.01 + 0.01, gives 0.33, which exceeds 0.2, so the counts are
                        ' set.
                        If Sentido = 1 Then

                            If Axsmayor > 0 Then
                                If Axsmayor > (CDbl(LineItemDos(0)) / 100 - Settings.RecubrimientoMurosTXT.Value * 5) Or AsColxs > (CDbl(LineItemDos(0)) / 100) Then
                                    RetColVini = LineItem(0)
                                    RetColVfin = 2
                                End If
                            End If

                        Else
                            If Aysmayor > 0 Then
                                If Aysmayor > (CDbl(LineItemDos(1)) / 100 - Settings.RecubrimientoMurosTXT.Value * 5) Or AsColys > (CDbl(LineItemDos(1)) / 100) Then

                                    RetColVini = LineItem(1)
                                    RetColVfin = 2
                                End If
                            End If
                        End If


                        ' AceroEstribos(4) is set only in the direction whose dimension is strictly
                        ' larger. With equal dimensions it stays 0.
                        If Sentido = 1 And CDbl(LineItemDos(0)) > CDbl(LineItemDos(1)) Then
                            ' j is still the matched story index, because the loop was left by
                            ' Exit For. The bound check skips lists shorter than the story count.
                            ' An entry "count_row_divisor" such as "2_3_15" adds the area in
                            ' Settings.DG row 3 divided by 15, times 2.
                            If j <= UBound(TopedelVanoMurolistos, 1) Then
                                Estriboderefuerzo = Split(TopedelVanoMurolistos(j), "_")
                                If Estriboderefuerzo(0) <> "" Then
                                    'Columna inicio
                                    AceroEstribos(4) = Settings.DG.Rows(Estriboderefuerzo(1)).Cells(2).Value / Estriboderefuerzo(2) * Estriboderefuerzo(0)
                                End If
                            End If

                            ' The first item of the Av_Vertical(21) entry multiplies and the third
                            ' selects a Mallas column. Mallas row 2 divided by 10 is used as the
                            ' diameter in πd²/4, the result is divided by Mallas row 4, and it is
                            ' added to slot 4.
                            If j <= UBound(Vanomurolistos, 1) Then
                                Estriboderefuerzo = Split(Vanomurolistos(j), "_")
                                If Estriboderefuerzo(0) <> "" Then
                                    'Columna final
                                    AceroEstribos(4) = AceroEstribos(4) + (Math.PI / 4 * (Mallas(2, Estriboderefuerzo(2)) / 10) ^ 2) / Mallas(4, Estriboderefuerzo(2)) * Estriboderefuerzo(0)
                                End If
                            End If

                        End If

                        ' This mirrors the Sentido 1 block and applies only when the second
                        ' dimension is strictly larger than the first.
                        If Sentido = 2 And CDbl(LineItemDos(1)) > CDbl(LineItemDos(0)) Then

                            If j <= UBound(TopedelVanoMurolistos, 1) Then
                                Estriboderefuerzo = Split(TopedelVanoMurolistos(j), "_")
                                If Estriboderefuerzo(0) <> "" Then
                                    'Columna inicio
                                    AceroEstribos(4) = Settings.DG.Rows(Estriboderefuerzo(1)).Cells(2).Value / Estriboderefuerzo(2) * Estriboderefuerzo(0)
                                End If
                            End If

                            If j <= UBound(Vanomurolistos, 1) Then
                                Estriboderefuerzo = Split(Vanomurolistos(j), "_")
                                If Estriboderefuerzo(0) <> "" Then
                                    'Columna final
                                    AceroEstribos(4) = AceroEstribos(4) + (Math.PI / 4 * (Mallas(2, Estriboderefuerzo(2)) / 10) ^ 2) / Mallas(4, Estriboderefuerzo(2)) * Estriboderefuerzo(0)
                                End If
                            End If
                        End If

                    Else
                        ' Without Av_Vertical(1) data, the counts come directly from
                        ' Av_Vertical(15), exactly as in GetWallConfineAs.
                        If UBound(LineItem) = 0 Then
                            RetColVini = 0
                        Else
                            If Sentido = 1 Then
                                RetColVini = LineItem(0)
                            Else
                                RetColVini = LineItem(1)
                            End If
                            RetColVfin = 2
                        End If
                    End If
                    Exit For
                End If
            Next j

            ' The selection is the same as in GetWallConfineAs, using the counts from whichever
            ' branch ran above.
            For i = 0 To (FormularioPpal.EstribosColumnasDG.RowCount - 1)
                If Y >= (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) And Y <= (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) Then
                    'Si el estribo hace parte de la selección de angulación actualmente anglenumeric.value
                    If (((RetColVfin * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value).Cells(2).Value + RetColVini * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value).Cells(2).Value) / (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7))) > Ap1) Then
                        AceroEstribos(0) = RetColVfin * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value).Cells(2).Value + RetColVini * Settings.DG.Rows(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value).Cells(2).Value
                        AceroEstribos(1) = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)
                        AceroEstribos(2) = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value
                        AceroEstribos(3) = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value
                        Ap1 = AceroEstribos(0) / AceroEstribos(1)
                    End If
                    Exit For
                End If
            Next i

            If AceroEstribos(0) <= 0 Then
                AceroEstribos(0) = 0.0#
            End If
            If AceroEstribos(1) <= 0 Then
                AceroEstribos(1) = 9999.0#
            End If

            Return AceroEstribos
        Catch ex As Exception
            ' Slot 4 also keeps any value assigned before the failure.
            FormularioPpal.Consola.AppendText("No fue posible obtener el acero tranversal" + vbNewLine)
            If AceroEstribos(1) <= 0 Then
                AceroEstribos(1) = 9999.0#
            End If
            Return AceroEstribos
        End Try
    End Function
    ''' <summary>
    ''' Returns the non-empty strings in their original order, with vbNewLine removed. The emptiness
    ''' test runs before the removal, so an item that is only a line break survives as "". If
    ''' nothing qualifies, the result is a one-element array holding Nothing, not an empty array.
    ''' </summary>
    Function ArrangeIT(ByVal LineItems As String()) As Object
        Dim Temporal(0) As Object
        Dim Conservados As Integer = 0

        For i = 0 To UBound(LineItems, 1)
            If LineItems(i) <> "" Then
                ' ReDim Preserve grows the result by one slot for each kept item.
                ReDim Preserve Temporal(Conservados)
                'Colocar los resultados en Temporal para eliminar los \r\n
                Temporal(Conservados) = LineItems(i)

                ' Replace is a late-bound call on an Object element, which Option Strict Off
                ' allows.
                Temporal(Conservados) = Temporal(Conservados).replace(vbNewLine, "")

                Conservados = Conservados + 1
            End If
        Next i
        Return Temporal


    End Function

    ''' <summary>
    ''' Removes column ColumnIndex from the two-dimensional array. Origen is ByRef, so the caller's
    ''' variable receives the smaller array. The two ribbon checks run even when GUI is False.
    ''' </summary>
    Public Sub DeleteCol(ByRef Origen(,) As Object, ByVal GUI As Boolean)
        Try
            If FormularioPpal.RibbonColActual.TextBoxText = "" Then
                MsgBox("Ninguna columna seleccionada", MsgBoxStyle.Exclamation, "Eliminar columna") : Exit Sub
            End If
            ' Deletion is refused when the selector lists only one item.
            If FormularioPpal.RibbonColActual.DropDownItems.Count = 1 Then
                MsgBox("No es posible eliminar el único elemento", MsgBoxStyle.Exclamation) : Exit Sub
            End If

            Dim result As DialogResult
            Dim Temp(,) As Object
            If GUI Then
                result = MessageBox.Show("¿Eliminar " + FormularioPpal.RibbonColActual.TextBoxText + "?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If result = DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' ReDim without Preserve below discards the contents of Origen, so a full copy is
            ' taken first.
            ReDim Temp(UBound(Origen, 1), UBound(Origen, 2))
            For i = 0 To UBound(Origen, 1)
                For j = 0 To UBound(Origen, 2)
                    Temp(i, j) = Origen(i, j)
                Next j
            Next i

            If GUI Then
                ' Cambios_Col runs while Origen still has its original shape.
                Cambios_Col()
            End If

            ' For example, with four columns (upper bound 3) and ColumnIndex 1, the new upper
            ' bound is 2. Column 0 is copied unchanged, new column 1 takes old column 2, and new
            ' column 2 takes old column 3.
            ReDim Origen(UBound(Origen, 1), UBound(Origen, 2) - 1)
            If ColumnIndex > 0 Then
                For i = 0 To UBound(Origen, 1)
                    For j = 0 To ColumnIndex - 1
                        Origen(i, j) = Temp(i, j)
                    Next j
                Next i
            End If
            For i = 0 To UBound(Origen, 1)
                For j = ColumnIndex To UBound(Origen, 2)
                    Origen(i, j) = Temp(i, j + 1)
                Next j
            Next i

            If GUI Then
                ' FillColumnas rebuilds the selector, after which the first remaining item is
                ' selected, or a message is shown if the list is empty.
                FillColumnas()
                If FormularioPpal.RibbonColActual.DropDownItems.Count = 0 Then
                    MsgBox("No hay elementos disponibles", MsgBoxStyle.Information)
                Else
                    FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(0)
                End If
            End If
        Catch ex As Exception
            ' Any failure, including a bad ColumnIndex, is only logged to the console with its
            ' message.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(17) " + ex.Message + vbNewLine)
        End Try
    End Sub

End Module
