' Lets the user edit the settings of each bar typology stored in
' ColumnsModule.InformacionTipologia, for the column chosen in the main form's ColumnsCB. Each
' typology has a floor pattern, a Mid3/First3 choice and a notation, which is either an image
' index from Convenciones or typed text with an enclose flag. Shown fills the typology list, and
' selecting an item loads its three slots into the controls; Aplicar writes the controls back into
' the same slots. BarFitType works on a passed DataGridView. For each typology column it groups
' rows by that typology's floor pattern and sets each group to its largest value, using
' ValorMaximo.
Imports devDept.Eyeshot

Public Class MODIFY_BARTYPES

    ''' <summary>
    ''' When True, Aplicar also refreshes SeccionElementoVertical.Cpanel; Volver resets it to False.
    ''' </summary>
    Public loadfromSection As Boolean = False

    Private Sub MODIFY_BARTYPES_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The combo gets one placeholder string per image so that its item indexes line up with
        ' Convenciones image indexes; owner drawing then paints the image instead of the text.
        Dim OtherItems(Convenciones.Images.Count - 1) As String

        For i As Integer = 0 To Convenciones.Images.Count - 1
            OtherItems(i) = "Item " & i.ToString
        Next: ConvencionesCB.Items.Clear()
        ConvencionesCB.Items.AddRange(OtherItems)
        ConvencionesCB.DropDownStyle = ComboBoxStyle.DropDownList
        ConvencionesCB.DrawMode = DrawMode.OwnerDrawVariable
        ConvencionesCB.MaxDropDownItems = Convenciones.Images.Count
        ConvencionesCB.ItemHeight = Convenciones.ImageSize.Height

    End Sub

    Private Sub ConvencionesCB_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ConvencionesCB.DrawItem
        ' Only indexes 0 to 7 are painted; any other item, and the -1 index used when nothing is
        ' selected, draws nothing.
        If e.Index <> -1 And e.Index <= 7 Then
            e.Graphics.DrawImage(Convenciones.Images(e.Index),
            e.Bounds.Left, e.Bounds.Top)
        Else Return
        End If
    End Sub

    ''' <summary>
    ''' Variable owner-draw mode asks for each item's size here, so every row is exactly one image
    ''' in size.
    ''' </summary>
    Private Sub ConvencionesCB_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles ConvencionesCB.MeasureItem
        e.ItemHeight = Convenciones.ImageSize.Height
        e.ItemWidth = Convenciones.ImageSize.Width
    End Sub

    Private Sub Ayuda_Click(sender As Object, e As EventArgs) Handles Ayuda.Click

        MsgBox("Puede escoger una notación de barra de la lista desplegable o bien escribir una usando la caja de texto. Si selecciona encerrar caracter, lo que se escriba en la caja de texto aparecerá dentro de un círculo en AutoCAD.", MsgBoxStyle.Information, "Notación de refuerzo")

    End Sub

    Private Sub MODIFY_BARTYPES_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Enclose only makes sense for typed text, so it starts disabled when the text box is
        ' empty.
        If charTB.Text = "" Then
            Enclose.Enabled = False
        Else
            Enclose.Enabled = True
        End If

        ' The main grid is read as four leading columns plus two columns per typology, so
        ' typologies are numbered from 1 upward. For example, 10 columns give (10-4)/2 = 3, which
        ' adds items 1, 2 and 3; 5 columns give 0.5 and add nothing.
        For j As Double = 1 To (FormularioPpal.DrawReBarDG.ColumnCount - 4) / 2
            TipologiasCB.Items.Add(j)
        Next
        ' Selecting index 0 raises SelectedIndexChanged, which loads the first typology into the
        ' controls.
        If TipologiasCB.Items.Count = 0 Then
            MsgBox("No hay tipologías. Las tipologías se añaden desde la sección del muro.", MsgBoxStyle.Exclamation, "Sin barras")
            Me.Close()
            Return
        Else
            TipologiasCB.SelectedIndex = 0
        End If

    End Sub

    Private Sub TipologiasCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipologiasCB.SelectedIndexChanged

        Try

            Dim i As Integer

            ' Clearing the text fires TextChanged, which disables Enclose and re-enables the image
            ' combo before the stored notation is applied. Row i of InformacionTipologia is the
            ' one whose column 0 matches the main form's ColumnsCB; any exception in this handler
            ' is swallowed by the empty Catch.
            charTB.Text = ""
            'This part of the code looks for the selected type on the informationType variable
            For i = 1 To UBound(ColumnsModule.InformacionTipologia)
                If FormularioPpal.ColumnsCB.Text = ColumnsModule.InformacionTipologia(i, 0) Then
                    Exit For
                End If
            Next

            ' Typology n owns three slots: 3n-2 holds the floor pattern (0 EvenFloor, 1
            ' unEvenFloor, 2 EveryFloor), 3n-1 holds 0 for Mid3 or 1 for First3, and 3n holds the
            ' notation. For example, typology 2 uses columns 4, 5 and 6. The combo text is
            ' converted to a number implicitly.
            If ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2) = 0 Then
                EvenFloor.Checked = True
            ElseIf ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2) = 1 Then
                unEvenFloor.Checked = True
            ElseIf ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2) = 2 Then
                EveryFloor.Checked = True
            End If

            If ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 1) = 0 Then
                Mid3.Checked = True
            ElseIf ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 1) = 1 Then
                First3.Checked = True
            End If

            ' A numeric notation is an index into ConvencionesCB. Otherwise it is stored as
            ' "text,C" or "text,N", the format Aplicar writes.
            If IsNumeric(ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 2)) Then
                ConvencionesCB.SelectedItem = ConvencionesCB.Items(ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3))
            Else
                ' Setting charTB here fires TextChanged, which enables Enclose and disables the
                ' image combo.
                Dim Partes() As String = Split(ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 2), ",")
                charTB.Text = Partes(0)
                If Partes(1) = "C" Then
                    Enclose.Checked = True
                Else
                    Enclose.Checked = False
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        ' The list is cleared because Shown appends the items again each time the form is shown.
        TipologiasCB.Items.Clear()
        loadfromSection = False
        Me.Close()
    End Sub

    Private Sub Aplicar_Click(sender As Object, e As EventArgs) Handles Aplicar.Click

        Try
            Dim i As Integer
            'This part of the code looks for the selected type on the informationType variable
            For i = 1 To UBound(ColumnsModule.InformacionTipologia)
                If FormularioPpal.ColumnsCB.Text = ColumnsModule.InformacionTipologia(i, 0) Then
                    Exit For
                End If
            Next

            ' Writes the three slots of the selected typology with the same codes that
            ' SelectedIndexChanged reads, so a stored entry loads back into the same control
            ' state.
            If EvenFloor.Checked Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2) = 0
            ElseIf unEvenFloor.Checked Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2) = 1
            ElseIf EveryFloor.Checked Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2) = 2
            End If

            If Mid3.Checked Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 1) = 0
            ElseIf First3.Checked Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 1) = 1
            End If

            ' Enclose is enabled only while charTB has text, so its enabled state decides whether
            ' typed text or the image index is stored. Text gets the suffix ",C" when enclosed and
            ' ",N" otherwise.
            If Enclose.Enabled = True And Enclose.Checked = True Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 2) = charTB.Text & ",C"
            ElseIf Enclose.Enabled Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 2) = charTB.Text & ",N"
            End If

            ' With no typed text, the combo's SelectedIndex is stored as a number, and that number
            ' marks the slot as an image notation when it is read back.
            If Enclose.Enabled = False Then
                ColumnsModule.InformacionTipologia(i, TipologiasCB.Text * 3 - 2 + 2) = ConvencionesCB.SelectedIndex
            End If

            If loadfromSection = True Then
                SeccionElementoVertical.Cpanel.Refresh()
            End If
        Catch ex As Exception
            ' Errors, such as a bad row or column index, are reported in the main form's console
            ' instead of a dialog.
            FormularioPpal.Consola.AppendText(ex.Message & vbCrLf)
        End Try

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles charTB.TextChanged
        ' Typed text and the image list are mutually exclusive: typing text locks the combo, and
        ' emptying the box unlocks it.
        If charTB.Text <> "" Then
            Enclose.Enabled = True
            ConvencionesCB.Enabled = False
        Else
            Enclose.Enabled = False
            ConvencionesCB.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Equalises the values of one of each typology's two grid columns in groups of rows, after the
    ''' cell (celdafila, celdacolumna) has been given valorCelda. Limite is the number of leading
    ''' columns to skip. When Limite is 4, each typology's grouping follows its floor-pattern slot;
    ''' for any other Limite, Tipo stays at its default of 0.
    ''' </summary>
    Public Sub BarFitType(ByVal celdafila As Integer, ByVal celdacolumna As Integer, ByVal valorCelda As Integer, ByVal Sender As Object, ByVal Limite As Integer)

        Dim i As Integer = 1
        Dim j As Integer ' This Integer allows to know in which column the values will be placed
        Dim Columnas As Integer
        Dim Filas As Integer
        Dim FilaFinal As Integer
        Dim Tipo As Integer
        Dim CeldaIzquierda As Integer = 1  ' In case the current cell is an Odd or even column
        Dim FilaIzquierda As Integer

        ' The parity of the edited column picks which of each typology's two columns is processed:
        ' offset 1 for an odd column, 0 for an even one.
        If celdacolumna Mod 2 = 0 Then
            CeldaIzquierda = 0
        End If

        ' Filas caps the top group at three rows, which are RowCount-1, -2 and -3.
        If CType(Sender, DataGridView).RowCount - 1 > 2 Then
            Filas = 2
        Else
            Filas = CType(Sender, DataGridView).RowCount - 1
        End If

        ' This lookup has no upper bound, so it requires a row in InformacionTipologia whose
        ' column 0 matches ColumnsCB.
        If Limite = 4 Then
            While Not (ColumnsModule.InformacionTipologia(i, 0) = FormularioPpal.ColumnsCB.Text)
                i = i + 1
            End While
        End If

        ' With only two rows there is no group to equalise.
        If CType(Sender, DataGridView).RowCount = 2 Then
            Return
        End If

        ' Typology j maps to grid column (j-1)*2 + Limite + CeldaIzquierda. For example, with
        ' Limite 4, j = 2 and an odd edited column, the column is 7.
        For j = 1 To (CType(Sender, DataGridView).ColumnCount - Limite) / 2 ' The input 4 means that the method will analyze all the column space
            If Limite = 4 Then
                Tipo = ColumnsModule.InformacionTipologia(i, 3 * j - 2)
            Else
            End If

            ' Tipo 0 treats the last three rows as one group and then forms groups of four below
            ' it.
            If Tipo = 0 Then
                ' The top group is equalised only when all three of its cells hold values. The
                ' maximum is overridden by valorCelda when the edited cell lies in this column and
                ' within those rows.
                If CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 1).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value <> Nothing And CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 2).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value <> Nothing And CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 3).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value <> Nothing Then
                    Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 1).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 2).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 3).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value, 0)
                    If celdacolumna = ((j - 1) * 2) + Limite + CeldaIzquierda And celdafila >= (CType(Sender, DataGridView).RowCount - 1 - Filas) Then
                        Columnas = valorCelda
                    End If
                    CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 1).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value = Columnas
                    CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 2).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value = Columnas
                    If Filas = 2 Then
                        CType(Sender, DataGridView).Rows(CType(Sender, DataGridView).RowCount - 3).Cells(((j - 1) * 2) + Limite + CeldaIzquierda).Value = Columnas
                    End If

                End If

                ' Walks downward in steps of four, starting just under the top group. It stops at
                ' an empty cell or at row 0, so row 0 is never the head of a group.
                FilaFinal = CType(Sender, DataGridView).RowCount - 4
                For k = FilaFinal To 0 Step -4
                    If CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                        Exit For
                    End If
                    If k = 0 Then
                        Exit For
                    End If
                    ' Near the start of the grid the group shrinks. When k is 1, only rows 1 and 0
                    ' are used; when k is 2, rows 2 to 0 are used; from 3 upward, rows k to k-3
                    ' are used.
                    If k - 4 = -3 Then
                        Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, 0, 0)

                    End If
                    If k - 4 = -2 Then
                        Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 2).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, 0)
                    End If
                    If k - 4 >= -1 Then
                        Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 2).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 3).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value)
                    End If
                    ' An edited cell inside the current group wins over the group's maximum, so
                    ' the newly entered value spreads to its neighbours.
                    If celdacolumna = (j - 1) * 2 + Limite + CeldaIzquierda And k - 3 <= celdafila And celdafila <= k Then
                        Columnas = valorCelda
                    End If
                    ' Writing stops at a negative row, at an empty cell, or where the row just
                    ' below is empty, so a group never extends past a gap.
                    For z = 0 To 3
                        If k - z < 0 Then
                            Exit For
                        ElseIf CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                            Exit For
                        ElseIf (k - z > 0) Then
                            If CType(Sender, DataGridView).Rows(k - z + 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                                Exit For
                            End If
                        End If
                        CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Columnas
                    Next
                Next k
            ElseIf Tipo = 1 Then

                ' Tipo 1 forms groups of four starting at RowCount-2. For example, with 10 rows it
                ' groups 8 to 5 and 4 to 1, then stops at row 0.
                FilaFinal = CType(Sender, DataGridView).RowCount - 2
                For k = FilaFinal To 0 Step -4
                    If CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                        Exit For
                    End If
                    If k = 0 Then
                        Exit For
                    End If
                    If k - 4 = -3 Then
                        Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, 0, 0)
                    End If

                    If k - 4 = -2 Then
                        Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 2).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, 0)
                    End If
                    If k - 4 >= -1 Then
                        Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 2).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 3).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value)
                    End If
                    If celdacolumna = (j - 1) * 2 + Limite + CeldaIzquierda And k - 3 <= celdafila And celdafila <= k Then
                        Columnas = valorCelda
                    End If
                    For z = 0 To 3
                        If k - z < 0 Then
                            Exit For
                        ElseIf CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                            Exit For
                        ElseIf (k - z > 0) Then
                            If CType(Sender, DataGridView).Rows(k - z + 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                                Exit For
                            End If
                        End If
                        CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Columnas
                    Next
                Next k

            ElseIf Tipo = 2 Then
                ' Tipo 2 pairs rows from RowCount-2 downward. For example, with 10 rows the pairs
                ' are 8/7, 6/5, 4/3 and 2/1.
                FilaFinal = CType(Sender, DataGridView).RowCount - 2
                For k = FilaFinal To 0 Step -2
                    If CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                        Exit For
                    End If
                    If k = 0 Then
                        Exit For
                    End If
                    ' Each pair takes its larger value, unless the edited cell is one of the two
                    ' rows.
                    Columnas = ValorMaximo(CType(Sender, DataGridView).Rows(k).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, CType(Sender, DataGridView).Rows(k - 1).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value, 0, 0)
                    If celdacolumna = (j - 1) * 2 + Limite + CeldaIzquierda And k - 1 <= celdafila And celdafila <= k Then
                        Columnas = valorCelda
                    End If
                    For z = 0 To 1
                        If k - z < 0 Then
                            Exit For
                        ElseIf CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                            Exit For
                        ElseIf (k - z > 0) Then
                            If CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Nothing Then
                                Exit For
                            End If
                        End If
                        CType(Sender, DataGridView).Rows(k - z).Cells((j - 1) * 2 + Limite + CeldaIzquierda).Value = Columnas
                    Next
                Next k

            Else


            End If

        Next j
    End Sub

    ''' <summary>
    ''' Returns the largest of four values. Callers fill unused slots with 0, so their result is
    ''' never below 0; for example, the inputs (-2, -5, 0, 0) return 0.
    ''' </summary>
    Public Function ValorMaximo(ByVal n1 As Double,
                                ByVal n2 As Double,
                                ByVal n3 As Double,
                                ByVal n4 As Double) As Double

        Dim max As Double = n1

        If n2 > max Then
            max = n2
        End If

        If n3 > max Then
            max = n3
        End If

        If n4 > max Then
            max = n4
        End If

        Return max
    End Function

    ''' <summary>
    ''' Returns the smallest of four values. A 0 passed for an unused slot caps the result at 0 from
    ''' above.
    ''' </summary>
    Public Function ValorMinimo(ByVal n1 As Double,
                                ByVal n2 As Double,
                                ByVal n3 As Double,
                                ByVal n4 As Double) As Double

        Dim min As Double = n1

        If n2 < min Then
            min = n2
        End If

        If n3 < min Then
            min = n3
        End If

        If n4 < min Then
            min = n4
        End If

        Return min
    End Function

End Class
