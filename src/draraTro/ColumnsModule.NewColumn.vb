' Adds a new column definition to the shared Av_Vertical table through a user dialog, after making
' sure at least four load combinations exist. CrearCol sets the combination count and the
' EQ_Select selection arrays, shows CrearColumnas, then grows Av_Vertical by one column on its
' second dimension. It fills that column's rows from CrearCol_Data as comma-separated per-level
' strings, with the steel rows grouped per level by underscores. Section areas are derived from
' the shape named in CrearCol_Data(7). It ends by refreshing the column list and plan, and on an
' exception it puts back the previous array and shows the message.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Partial Module ColumnsModule


    ''' <summary>
    ''' Takes no arguments and works only through shared state: Num_Combos, EQ_Select,
    ''' CrearCol_Data, Av_Vertical, Settings and the main form.
    ''' </summary>
    Public Sub CrearCol()
        Dim Av_Previo As Object = Nothing
        Try
            ' Only a count below four triggers the prompt; otherwise the existing count and
            ' EQ_Select arrays are kept untouched.
            If Num_Combos(0) < 4 Then
                Dim NumCombos_Text As String = InputBox("No existen suficientes combinaciones de carga." & vbCrLf &
                                                    "¿Cuántas combinaciones desea crear? " & vbCrLf &
                                                    "Este valor no puede cambiarse posteriormente", "Combinaciones de carga", 4)
                ' Cancel on an InputBox returns an empty string, so the sub ends here before any
                ' state has changed.
                If NumCombos_Text = "" Or Not IsNumeric(NumCombos_Text) Then
                    Exit Sub
                Else
                    Num_Combos(0) = CInt(NumCombos_Text)
                    ' The comparison uses the typed text, not the converted value: entering 2
                    ' stores 2 and then raises it to 4, so this path never leaves fewer than four
                    ' combinations.
                    If NumCombos_Text < 4 Then
                        Num_Combos(0) = 4
                        MsgBox("Se usarán 4 casos de carga", vbExclamation)
                    End If
                    ' Las combinaciones creadas aquí se nombran y tienen su selección en EQ_Select,
                    ' como las de un archivo importado.
                    NameRCB_Combos()
                    ' The non-seismic and unused selection arrays get one slot per combination, so
                    ' 6 combinations give indices 0 to 5, while the seismic special arrays hold a
                    ' fixed six entries; the column and wall sets are reset together.
                    EQ_Select.NonSeismicCases_Col = New Integer(Num_Combos(0) - 1) {}
                    EQ_Select.UnusedCombo_Col = New Integer(Num_Combos(0) - 1) {}
                    EQ_Select.SeismicSpecial_Col = New Integer(5) {}
                    EQ_Select.NonSeismicCases_Muro = New Integer(Num_Combos(0) - 1) {}
                    EQ_Select.UnusedCombo_Muro = New Integer(Num_Combos(0) - 1) {}
                    EQ_Select.SeismicSpecial_Muro = New Integer(5) {}
                End If
            End If
            Dim PhiF_Column As Double = 0.25
            Dim RatioAceroLongitudinal As Double = 0.01
            Dim AceroLongString As String = Nothing
            Dim CargasAceroString As String = Nothing
            Dim CoefAceroMinimo As Double
            'Definición de la cuantía de diseño
            If CrearCol_Data(6) < 32 Then
                CoefAceroMinimo = 0.35
            Else
                CoefAceroMinimo = 0.062 * CrearCol_Data(6) ^ (0.5)
            End If
            ' The combination setup above stays in place even if this dialog is cancelled.
            If CrearColumnas.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            Else
                ' Keeps a reference to the current array; both ReDim forms below allocate a new
                ' array, so this reference is what the Catch restores.
                Av_Previo = Av_Vertical
                ' A first-dimension upper bound of zero is treated as an empty table and sized to
                ' AvLimit rows with the single column 0. Otherwise Cambios_Col runs before the
                ' resize, and one column is appended with the existing data preserved.
                If UBound(Av_Vertical) = 0 Then
                    ReDim Av_Vertical(AvLimit, 0)
                Else
                    Cambios_Col()
                    ReDim Preserve Av_Vertical(UBound(Av_Vertical), UBound(Av_Vertical, 2) + 1)
                End If
                Av_Vertical(3, UBound(Av_Vertical, 2)) = CrearCol_Data(0)         'Se agrega el código
                Av_Vertical(6, UBound(Av_Vertical, 2)) = CStr(1.2) & "," 'Se agrega el valor de alpha=1.2, necesario para pedestal ACI318-11 para diseño
                'Se obtienen valores para formato Etabs
                Dim AreaFisica As Double
                Dim AreaEfectiva As Double
                Dim AreaAceroFormato As Double
                ' Rectangular example: 0.3 by 0.4 with CrearCol_Data(10) = 1 gives AreaFisica 30 *
                ' 40 = 1200. With coefficient 0.35 and FyTB 420, AreaEfectiva is 0.35 * 40 / 420 *
                ' 100 ≈ 3.3 from the second dimension, and AreaAceroFormato is 2.5 from the first.
                If CrearCol_Data(7) = "Rectangular" Then
                    AreaFisica = Math.Round(CrearCol_Data(8) * 100 * CrearCol_Data(9) * 100 * CrearCol_Data(10), 1)
                    AreaEfectiva = Math.Round((CoefAceroMinimo * CrearCol_Data(9) * 100) / Settings.FyTB.Value * 100, 1)
                    AreaAceroFormato = Math.Round((CoefAceroMinimo * CrearCol_Data(8) * 100) / Settings.FyTB.Value * 100, 1)
                ElseIf CrearCol_Data(7) = "Circular" Then
                    ' Circular sections use CrearCol_Data(8) as the diameter in all three values,
                    ' so 0.3 gives π/4 * 30² ≈ 706.9 times CrearCol_Data(10).
                    AreaFisica = Math.Round((Math.PI / 4) * (CrearCol_Data(8) * 100) ^ 2 * CrearCol_Data(10), 1)
                    AreaEfectiva = Math.Round((CoefAceroMinimo * CrearCol_Data(8) * 100) / Settings.FyTB.Value * 100, 1)
                    AreaAceroFormato = Math.Round((CoefAceroMinimo * CrearCol_Data(8) * 100) / Settings.FyTB.Value * 100, 1)
                Else
                    ' Any other shape gets placeholder areas of 1.
                    AreaFisica = 1
                    AreaEfectiva = 1
                    AreaAceroFormato = 1
                End If
                ' Each field collects one comma-separated value per level, from 1 to
                ' CrearCol_Data(5). The trailing commas are stripped after the loop. With zero
                ' levels the strings stay Nothing, Remove throws, and the Catch puts back the
                ' array as it was before the new column was allocated.
                For d = 1 To CrearCol_Data(5)
                    ' Example with 2 levels: row 4 becomes "1,2", and row 6, seeded with "1.2,",
                    ' becomes "1.2,2.5,0.5,2.5,0.5" once trimmed.
                    Av_Vertical(4, UBound(Av_Vertical, 2)) = Av_Vertical(4, UBound(Av_Vertical, 2)) & d & ","
                    Av_Vertical(6, UBound(Av_Vertical, 2)) = Av_Vertical(6, UBound(Av_Vertical, 2)) & "2.5,0.5,"
                    Av_Vertical(7, UBound(Av_Vertical, 2)) = Av_Vertical(7, UBound(Av_Vertical, 2)) & CrearCol_Data(6) & ","

                    Av_Vertical(8, UBound(Av_Vertical, 2)) = Av_Vertical(8, UBound(Av_Vertical, 2)) & "1,"
                    Av_Vertical(25, UBound(Av_Vertical, 2)) = Av_Vertical(25, UBound(Av_Vertical, 2)) & CrearCol_Data(4) & ","
                    Av_Vertical(26, UBound(Av_Vertical, 2)) = Av_Vertical(26, UBound(Av_Vertical, 2)) & CrearCol_Data(1) & ","
                    Av_Vertical(27, UBound(Av_Vertical, 2)) = Av_Vertical(27, UBound(Av_Vertical, 2)) & CrearCol_Data(2) & ","

                    ' Rows 28 and 29 repeat the same inputs as rows 26 and 27.
                    Av_Vertical(28, UBound(Av_Vertical, 2)) = Av_Vertical(28, UBound(Av_Vertical, 2)) & CrearCol_Data(1) & ","
                    Av_Vertical(29, UBound(Av_Vertical, 2)) = Av_Vertical(29, UBound(Av_Vertical, 2)) & CrearCol_Data(2) & ","
                    Av_Vertical(30, UBound(Av_Vertical, 2)) = Av_Vertical(30, UBound(Av_Vertical, 2)) & CrearCol_Data(3) & ","

                    Av_Vertical(36, UBound(Av_Vertical, 2)) = Av_Vertical(36, UBound(Av_Vertical, 2)) & AreaFisica & ","
                    Av_Vertical(37, UBound(Av_Vertical, 2)) = Av_Vertical(37, UBound(Av_Vertical, 2)) & AreaFisica & ","
                    Av_Vertical(38, UBound(Av_Vertical, 2)) = Av_Vertical(38, UBound(Av_Vertical, 2)) & AreaEfectiva & ","
                    Av_Vertical(39, UBound(Av_Vertical, 2)) = Av_Vertical(39, UBound(Av_Vertical, 2)) & AreaAceroFormato & ","
                    ' One 0.1 per combination makes this level's group, and the groups are joined
                    ' by underscores, so 2 levels and 4 combinations give
                    ' "0.1,0.1,0.1,0.1_0.1,0.1,0.1,0.1" after the final trim.
                    For d2 = 1 To Num_Combos(0)
                        AceroLongString = AceroLongString & "0.1" & ","
                    Next
                    AceroLongString = AceroLongString.Remove(AceroLongString.Length - 1)
                    AceroLongString = AceroLongString & "_"
                    ' Unlike the steel string, each group here has a fixed 24 values whatever the
                    ' combination count.
                    CargasAceroString = CargasAceroString & "0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1,0.1_"
                Next
                ' Drops the last underscore here and, on each row below, the last comma left by
                ' the loop.
                AceroLongString = AceroLongString.Remove(AceroLongString.Length - 1)
                CargasAceroString = CargasAceroString.Remove(CargasAceroString.Length - 1)
                Av_Vertical(4, UBound(Av_Vertical, 2)) = Av_Vertical(4, UBound(Av_Vertical, 2)).remove(Av_Vertical(4, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(6, UBound(Av_Vertical, 2)) = Av_Vertical(6, UBound(Av_Vertical, 2)).remove(Av_Vertical(6, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(7, UBound(Av_Vertical, 2)) = Av_Vertical(7, UBound(Av_Vertical, 2)).remove(Av_Vertical(7, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(8, UBound(Av_Vertical, 2)) = Av_Vertical(8, UBound(Av_Vertical, 2)).remove(Av_Vertical(8, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(25, UBound(Av_Vertical, 2)) = Av_Vertical(25, UBound(Av_Vertical, 2)).remove(Av_Vertical(25, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(26, UBound(Av_Vertical, 2)) = Av_Vertical(26, UBound(Av_Vertical, 2)).remove(Av_Vertical(26, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(27, UBound(Av_Vertical, 2)) = Av_Vertical(27, UBound(Av_Vertical, 2)).remove(Av_Vertical(27, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(28, UBound(Av_Vertical, 2)) = Av_Vertical(28, UBound(Av_Vertical, 2)).remove(Av_Vertical(28, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(29, UBound(Av_Vertical, 2)) = Av_Vertical(29, UBound(Av_Vertical, 2)).remove(Av_Vertical(29, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(30, UBound(Av_Vertical, 2)) = Av_Vertical(30, UBound(Av_Vertical, 2)).remove(Av_Vertical(30, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(36, UBound(Av_Vertical, 2)) = Av_Vertical(36, UBound(Av_Vertical, 2)).remove(Av_Vertical(36, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(37, UBound(Av_Vertical, 2)) = Av_Vertical(37, UBound(Av_Vertical, 2)).remove(Av_Vertical(37, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(38, UBound(Av_Vertical, 2)) = Av_Vertical(38, UBound(Av_Vertical, 2)).remove(Av_Vertical(38, UBound(Av_Vertical, 2)).length - 1)
                Av_Vertical(39, UBound(Av_Vertical, 2)) = Av_Vertical(39, UBound(Av_Vertical, 2)).remove(Av_Vertical(39, UBound(Av_Vertical, 2)).length - 1)

                ' Rows 40 to 53 all share the per-level steel string except rows 46 and 53, which
                ' are left empty.
                For m = 40 To 53
                    If m = 46 Or m = 53 Then
                        Av_Vertical(m, UBound(Av_Vertical, 2)) = ""
                    Else
                        Av_Vertical(m, UBound(Av_Vertical, 2)) = AceroLongString
                    End If
                Next
                Av_Vertical(9, UBound(Av_Vertical, 2)) = "1"
                Av_Vertical(10, UBound(Av_Vertical, 2)) = "0,1"    'columnas superior
                If CrearCol_Data(7) = "Rectangular" Then
                    Av_Vertical(11, UBound(Av_Vertical, 2)) = "Concrete Rectangular"
                    ' Dimensions are scaled by 100 and rounded to whole numbers, so 0.3 and 0.4
                    ' give "30x40", and a circle of 0.3 gives "ɸ30".
                    Av_Vertical(14, UBound(Av_Vertical, 2)) = Math.Round(CrearCol_Data(8) * 100, 0) & "x" & Math.Round(CrearCol_Data(9) * 100, 0)
                ElseIf CrearCol_Data(7) = "Circular" Then
                    Av_Vertical(11, UBound(Av_Vertical, 2)) = "Concrete Circle"
                    Av_Vertical(14, UBound(Av_Vertical, 2)) = "ɸ" & Math.Round(CrearCol_Data(8) * 100, 0)
                Else
                    Av_Vertical(11, UBound(Av_Vertical, 2)) = "Personalizada"
                    Av_Vertical(14, UBound(Av_Vertical, 2)) = "Personalizada"
                End If
                Av_Vertical(15, UBound(Av_Vertical, 2)) = "0,0"    'Materiales: Acero y concreto

                ' Runs only after every row of the new column is written, so it reads the complete
                ' entry.
                FillColumnas()
                DrawOnPanel = True

                FormularioPpal.ColumnPlan.Refresh()
                ' Picks the last dropdown item, and because this follows FillColumnas it uses the
                ' list as FillColumnas left it.
                FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(FormularioPpal.RibbonColActual.DropDownItems.Count - 1)
            End If
        Catch ex As Exception
            ' Av_Previo is still Nothing when the failure came before the dialog was accepted, and
            ' then Av_Vertical is left as it is.
            If Av_Previo IsNot Nothing Then Av_Vertical = Av_Previo
            MsgBox(ex.Message, vbCritical)
        End Try
    End Sub
End Module
