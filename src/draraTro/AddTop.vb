''' <summary>
''' A form that stacks a chosen element on top of the currently selected one in the shared
''' Av_Vertical table, whose columns are elements and rows are fields. When shown, it fills the
''' combo box with every named element. On apply, it finds the chosen element by its row-3 name and
''' refuses walls. It then calls Cambios_Col and appends the chosen element's per-storey lists to
''' those of column ColumnIndex. Finally it calls SelectColumn(0) and closes.
''' </summary>
Public Class AddTop

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Close()
    End Sub

    ''' <summary>
    ''' Every change below writes only to column ColumnIndex; the chosen column IndexTemp is only
    ''' read, so the chosen element keeps its own data.
    ''' </summary>
    Private Sub Aplicar_Click(sender As Object, e As EventArgs) Handles Aplicar.Click
        If FromCB.Text = "" Then Return
        Dim Encontre As Boolean = False
        Dim IndexTemp As Integer
        ' The search is linear, and the first column whose name matches wins, so when two elements
        ' share a name only the first can be chosen.
        For i = 0 To UBound(Av_Vertical, 2)
            If Av_Vertical(3, i) = FromCB.Text Then
                IndexTemp = i
                Encontre = True
                ' A non-empty row 1 marks the element as a wall, and walls cannot be stacked.
                If Av_Vertical(1, i) <> "" Then
                    MsgBox("El elemento seleccionado es un muro, por favor seleccione otro elemento", vbExclamation)
                    Exit Sub
                End If
                Exit For
            End If
        Next
        ' This case covers text typed into the combo box that matches no element's name.
        If Not Encontre Then MsgBox("Elemento no encontrado", vbExclamation) : Exit Sub
        Dim arrayTemp() As String, Final As String = Nothing
        ' Cambios_Col runs before any row is read, so every merge below sees the current column as
        ' it stands after that call.
        Cambios_Col()
        '----------------------------- Altura
        arrayTemp = Split(Av_Vertical(4, ColumnIndex), ",")
        ' One level name per current storey is kept (a further one, the top beam's as WriteColGeom
        ' leaves it, is dropped), and the chosen element's names follow. For example, with two
        ' storeys "1,2" or "1,2,Cubierta" plus "1,2" gives "1,2,1,2".
        For i = 0 To Math.Min(UBound(arrayTemp), UBound(Split(Av_Vertical(6, ColumnIndex), ",")) \ 2 - 1)
            Final = Final & arrayTemp(i) & ","
        Next
        Av_Vertical(4, ColumnIndex) = Final & Av_Vertical(4, IndexTemp)
        '---------------------------Base
        Av_Vertical(5, ColumnIndex) = Av_Vertical(5, ColumnIndex) & "," & Av_Vertical(5, IndexTemp)

        '--------------------------Inclinada
        Final = Nothing
        ' The chosen element's first row-6 entry is skipped. For example, "a,b,c" appends ",b,c",
        ' while a single entry "a" leaves Final as Nothing and row 6 unchanged.
        arrayTemp = Split(Av_Vertical(6, IndexTemp), ",") ' inclinadas a sumar del top
        For i = 1 To UBound(arrayTemp)
            Final = Final & arrayTemp(i) & ","
        Next
        If Final IsNot Nothing Then
            ' This drops the trailing comma left by the loop.
            Final = Final.Remove(Final.Length - 1)
            Av_Vertical(6, ColumnIndex) = Av_Vertical(6, ColumnIndex) & "," & Final
        End If
        '----------------------Cantones
        ' The current element's last field-8 value is repeated once for each field-7 entry (storey)
        ' of the chosen element, read before field 7 is joined, so an element stacked on itself
        ' counts its own storeys once.
        arrayTemp = Split(Av_Vertical(8, ColumnIndex), ",")
        ' Only the last value is repeated. For example, with row 8 "x,y" and a chosen row 7 of
        ' "p,q", row 8 becomes "x,y,y,y".
        Final = arrayTemp(UBound(arrayTemp))
        arrayTemp = Split(Av_Vertical(7, IndexTemp), ",")
        For i = 0 To UBound(arrayTemp)
            Av_Vertical(8, ColumnIndex) = Av_Vertical(8, ColumnIndex) & "," & Final
        Next
        Av_Vertical(7, ColumnIndex) = Av_Vertical(7, ColumnIndex) & "," & Av_Vertical(7, IndexTemp)
        '----------------------------------------Formas
        Av_Vertical(23, ColumnIndex) = Av_Vertical(23, ColumnIndex) & "," & Av_Vertical(23, IndexTemp)
        ' Row 23 and rows 25 to 29 are joined with a comma, while row 24 is left as it was.
        For i = 25 To 29
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "," & Av_Vertical(i, IndexTemp)
        Next
        '----------------------------------------Vano de Inclinada
        Final = Nothing
        ' As with row 6, the first entry of the chosen element's row 30 is skipped, and a single
        ' entry adds nothing.
        arrayTemp = Split(Av_Vertical(30, IndexTemp), ",")  ' bases inclinadas a sumar del top
        For i = 1 To UBound(arrayTemp)
            Final = Final & arrayTemp(i) & ","
        Next
        If Final IsNot Nothing Then
            Final = Final.Remove(Final.Length - 1)
            Av_Vertical(30, ColumnIndex) = Av_Vertical(30, ColumnIndex) & "," & Final
        End If
        '----------------------------------------Vigas principales
        For i = 35 To 39
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "," & Av_Vertical(i, IndexTemp)
        Next
        '----------------------------------------Vigas secundarias
        For i = 40 To 45
            ' Rows 40 to 45, 47 to 52, 58 to 63 and 65 to 70 are joined with "_", and rows 54 to
            ' 57 with ",". Rows 46, 53 and 64 are not changed.
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "_" & Av_Vertical(i, IndexTemp)
        Next
        For i = 47 To 52
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "_" & Av_Vertical(i, IndexTemp)
        Next
        For i = 54 To 57
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "," & Av_Vertical(i, IndexTemp)
        Next
        For i = 58 To 63
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "_" & Av_Vertical(i, IndexTemp)
        Next
        For i = 65 To 70
            Av_Vertical(i, ColumnIndex) = Av_Vertical(i, ColumnIndex) & "_" & Av_Vertical(i, IndexTemp)
        Next
        ' SelectColumn(0) is called only after every row has been merged.
        SelectColumn(0)
        Close()
    End Sub

    Private Sub AddTop_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then MsgBox("Seleccione un elemento primero", vbExclamation) : Close()
        FromCB.Items.Clear()
        ' Row 1 of the current column is checked here as well, since stacking applies only to
        ' elements that are not yet walls.
        If Av_Vertical(1, ColumnIndex) <> "" Then MsgBox("El elemento actual está creado como muro, esta opción debe ejecutarse antes de crear un elemento tipo muro", vbExclamation) : Me.Close()
        For i = 0 To UBound(Av_Vertical, 2)
            ' Unnamed columns are skipped, but the current element itself is listed and so can be
            ' stacked onto itself.
            If Av_Vertical(3, i) <> "" Then FromCB.Items.Add(Av_Vertical(3, i))
        Next
    End Sub
End Class
