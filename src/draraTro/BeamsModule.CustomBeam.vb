' Adds a user-defined beam as a new column of the Av_Beams table and then refreshes the ribbon's
' floor and beam dropdowns. CrearViga2 first makes sure the table's row count matches the
' load-combination count. It then shows the NewCustomBeam dialog, which returns its values through
' CrearViga_Data. It writes default per-span strings into the new column and calls FillVigasCB,
' and FillPisosVigaCB when CrearViga_Data(6) is True. Both fill routines read the shared Av_Beams
' array, and FillVigasCB filters by the floor text currently in RibbonPisoViga.
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.CustomControls
Imports devDept.Graphics

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Imports DXFGO
Imports Newtonsoft.Json

Imports Azure
Imports Azure.Storage
Imports Azure.Storage.Blobs
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports devDept.CustomControls.Design
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Header
Imports DraftingDemo
Imports System.IO.Compression
Imports SendGrid
Imports SendGrid.Helpers
Imports devDept.Geometry.Base

Partial Module BeamsModule

    ''' <summary>
    ''' Seven slots (0 to 6) passed to and from the dialog. Index 0 is the beam name, written to row
    ''' 1. Index 1 is the floor, written to row 3. Index 2 is the span count. Indexes 3 to 5 fill
    ''' rows 11, 7 and 8. Index 6 controls the floor-list refresh.
    ''' </summary>
    Public CrearViga_Data(6) As Object
    Public CustomBeamAdded As Boolean
    Public DrawDeflection As Boolean
    Public Sub CrearViga2()

        Dim Cases As Integer
        Try


            ' Repeats until the row bound of Av_Beams equals 17 + 2·Num_Combos(2), or until the
            ' user declines a reset.
            Do

                ' Fewer than four combinations triggers the prompt. A blank or non-numeric answer
                ' aborts the whole operation.
                If Num_Combos(2) < 4 Then
                    Dim N_str As String = InputBox("No existen suficientes combinaciones de carga." + vbCrLf +
                                                   "¿Cuántas combinaciones desea crear? " + vbCrLf +
                                                   "Este valor no puede cambiarse posteriormente", "Combinaciones de carga", 4)
                    If N_str = "" Or IsNumeric(N_str) = False Then
                        Exit Sub
                    End If
                    Num_Combos(2) = N_str

                    If N_str < 4 Then
                        MsgBox("Se usarán 4 casos de carga", MsgBoxStyle.Exclamation)
                        Num_Combos(2) = 4
                    End If

                    ' ReDim without Preserve discards any existing beams. For 4 combinations the
                    ' row bound becomes 17 + 8 = 25.
                    ReDim Av_Beams(17 + (Num_Combos(2) * 2), UBound(Av_Beams, 2))
                    ReDim EQ_Select.NonSeismicCases_Viga(0 To Num_Combos(2) - 1)
                    ReDim EQ_Select.UnusedCombo_Viga(0 To Num_Combos(2) - 1)
                    ReDim EQ_Select.SeismicSpecial_Viga(0 To 5)
                End If

                ' Answering Yes zeroes the combination count, so the next pass prompts again and
                ' rebuilds the table.
                If (17 + (Num_Combos(2) * 2)) = UBound(Av_Beams, 1) Then
                    Exit Do
                Else

                    Dim Res As MsgBoxResult = MsgBox("Es necesario restablecer la información de elementos horizontales. ¿Desea continuar?", MsgBoxStyle.YesNo)

                    If Res = MsgBoxResult.Yes Then
                        Num_Combos(2) = 0
                        ReDim Av_Beams(0, 0)
                    Else
                        Exit Do
                    End If

                End If

            Loop
            ' Cleared before the dialog, so the floor list is only rebuilt when the dialog sets it
            ' to True.
            CrearViga_Data(6) = False
            Dim frm As DialogResult
            frm = NewCustomBeam.ShowDialog()
            If frm = Windows.Forms.DialogResult.Cancel Then
                Exit Sub

            End If

            ' Preserve keeps the existing columns and appends one column; every later write
            ' targets this last column.
            ReDim Preserve Av_Beams(17 + (Num_Combos(2) * 2), UBound(Av_Beams, 2) + 1)
            Av_Beams(1, UBound(Av_Beams, 2)) = CrearViga_Data(0)
            ' Appends three colons to row 0 of the new column, giving ":::".
            Cases = (3)
            For CasosCont = 0 To Cases - 1
                Av_Beams(0, UBound(Av_Beams, 2)) = Av_Beams(0, UBound(Av_Beams, 2)) & ":"
            Next
            ' Builds one label per span. With 3 spans, rows 2 and 4 become
            ' "CUSTOM1,CUSTOM2,CUSTOM3," before the trailing comma is removed.
            For i = 1 To CrearViga_Data(2)
                Av_Beams(2, UBound(Av_Beams, 2)) = Av_Beams(2, UBound(Av_Beams, 2)) & "CUSTOM" & i & ","
                Av_Beams(4, UBound(Av_Beams, 2)) = Av_Beams(4, UBound(Av_Beams, 2)) & "CUSTOM" & i & ","
            Next
            Av_Beams(2, UBound(Av_Beams, 2)) = Av_Beams(2, UBound(Av_Beams, 2)).remove(Av_Beams(2, UBound(Av_Beams, 2)).length - 1)
            Av_Beams(4, UBound(Av_Beams, 2)) = Av_Beams(4, UBound(Av_Beams, 2)).remove(Av_Beams(4, UBound(Av_Beams, 2)).length - 1)
            Av_Beams(3, UBound(Av_Beams, 2)) = CrearViga_Data(1)
            ' The first span seeds rows 6, 7, 8, 11 and 14 to 17+2N. Rows 14 to 17 and each
            ' combination row hold 11 values per span.
            Av_Beams(6, UBound(Av_Beams, 2)) = ("0.4,5,0.4,")
            ' Rows 7, 8 and 11 wrap each span's value in commas and are never trimmed. With value
            ' X and 2 spans, row 7 becomes ",X,,X,".
            Av_Beams(7, UBound(Av_Beams, 2)) = ("," & CrearViga_Data(4) & ",")
            Av_Beams(8, UBound(Av_Beams, 2)) = ("," & CrearViga_Data(5) & ",")
            Av_Beams(11, UBound(Av_Beams, 2)) = ("," & CrearViga_Data(3) & ",")
            Av_Beams(14, UBound(Av_Beams, 2)) = ("-1,-1,-1,-1,-1,-1,-1,-1,-1,-1,-1,")
            Av_Beams(15, UBound(Av_Beams, 2)) = ("1,1,1,1,1,1,1,1,1,1,1,")
            Av_Beams(16, UBound(Av_Beams, 2)) = ("1,1,1,1,1,1,1,1,1,1,1,")
            Av_Beams(17, UBound(Av_Beams, 2)) = "0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,"
            For i = 1 To (2 * Num_Combos(2))
                Av_Beams(17 + i, UBound(Av_Beams, 2)) = Av_Beams(17 + i, UBound(Av_Beams, 2)) & "1,1,1,1,1,1,1,1,1,1,1,"
            Next

            ' Each extra span appends one more group. Row 6 for 2 spans becomes "0.4,5,0.4,5,0.4,"
            ' before trimming.
            For CasosCont = 2 To CrearViga_Data(2)
                Av_Beams(6, UBound(Av_Beams, 2)) = Av_Beams(6, UBound(Av_Beams, 2)) & "5,0.4,"
                Av_Beams(7, UBound(Av_Beams, 2)) = Av_Beams(7, UBound(Av_Beams, 2)) & "," & CrearViga_Data(4) & ","
                Av_Beams(8, UBound(Av_Beams, 2)) = Av_Beams(8, UBound(Av_Beams, 2)) & "," & CrearViga_Data(5) & ","
                Av_Beams(11, UBound(Av_Beams, 2)) = Av_Beams(11, UBound(Av_Beams, 2)) & "," & CrearViga_Data(3) & ","
                Av_Beams(14, UBound(Av_Beams, 2)) = Av_Beams(14, UBound(Av_Beams, 2)) & "-1,-1,-1,-1,-1,-1,-1,-1,-1,-1,-1,"
                Av_Beams(15, UBound(Av_Beams, 2)) = Av_Beams(15, UBound(Av_Beams, 2)) & "1,1,1,1,1,1,1,1,1,1,1,"
                Av_Beams(16, UBound(Av_Beams, 2)) = Av_Beams(16, UBound(Av_Beams, 2)) & "1,1,1,1,1,1,1,1,1,1,1,"
                Av_Beams(17, UBound(Av_Beams, 2)) = Av_Beams(17, UBound(Av_Beams, 2)) & "0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,"
                For i = 1 To (2 * Num_Combos(2))
                    Av_Beams(17 + i, UBound(Av_Beams, 2)) = Av_Beams(17 + i, UBound(Av_Beams, 2)) & "1,1,1,1,1,1,1,1,1,1,1,"
                Next
            Next
            ' Trims only the rows built from comma-terminated groups (6 and 14 to 17+2N). Rows 7,
            ' 8 and 11 keep their surrounding commas.
            Av_Beams(6, UBound(Av_Beams, 2)) = Av_Beams(6, UBound(Av_Beams, 2)).Remove(Av_Beams(6, UBound(Av_Beams, 2)).Length - 1)
            Av_Beams(14, UBound(Av_Beams, 2)) = Av_Beams(14, UBound(Av_Beams, 2)).Remove(Av_Beams(14, UBound(Av_Beams, 2)).Length - 1)
            Av_Beams(15, UBound(Av_Beams, 2)) = Av_Beams(15, UBound(Av_Beams, 2)).Remove(Av_Beams(15, UBound(Av_Beams, 2)).Length - 1)
            Av_Beams(16, UBound(Av_Beams, 2)) = Av_Beams(16, UBound(Av_Beams, 2)).Remove(Av_Beams(16, UBound(Av_Beams, 2)).Length - 1)
            Av_Beams(17, UBound(Av_Beams, 2)) = Av_Beams(17, UBound(Av_Beams, 2)).Remove(Av_Beams(17, UBound(Av_Beams, 2)).Length - 1)
            For i = 1 To (2 * Num_Combos(2))
                Av_Beams(17 + i, UBound(Av_Beams, 2)) = Av_Beams(17 + i, UBound(Av_Beams, 2)).Remove(Av_Beams(17 + i, UBound(Av_Beams, 2)).Length - 1)
            Next
            CustomBeamAdded = True
            ' FillVigasCB runs before the floor list is refreshed, so it filters by whatever floor
            ' text is currently shown.
            FillVigasCB()
            If CrearViga_Data(6) = True Then
                FillPisosVigaCB()
            End If

            ' Selects the dropdown items whose text matches the new beam's floor and name. If
            ' several items match, the last one wins.
            For i = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
                If FormularioPpal.RibbonPisoViga.DropDownItems(i).Text = CrearViga_Data(1) Then
                    FormularioPpal.RibbonPisoViga.SelectedItem = FormularioPpal.RibbonPisoViga.DropDownItems(i)
                End If
            Next
            For i = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                If FormularioPpal.RibbonVigaActual.DropDownItems(i).Text = CrearViga_Data(0) Then
                    FormularioPpal.RibbonVigaActual.SelectedItem = FormularioPpal.RibbonVigaActual.DropDownItems(i)
                End If
            Next
            ' Review mode leaves the beam tab's enabled state unchanged.
            If Accesovb.ReviewMode = False Then
                FormularioPpal.BeamMainTab.Enabled = True
            End If

            DrawDeflection = False

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación: crear viga" & ex.Message & vbCrLf)
        End Try
    End Sub
    Public Sub FillPisosVigaCB()
        Try
            Dim ListaPisos As New ArrayList
            FormularioPpal.RibbonPisoViga.DropDownItems.Clear()
            ' DisBeams names are read from row 2 and only when it has more than two columns.
            ' Av_Beams names are read from row 3 when it has more than one column.
            If UBound(DisBeams, 2) > 1 Then
                For Veces = 0 To UBound(DisBeams, 2)
                    ' ListaPisos is shared by both loops, so a floor already added from DisBeams
                    ' is skipped when it appears again in Av_Beams. Empty names are ignored.
                    If ListaPisos.Contains(DisBeams(2, Veces)) = False And DisBeams(2, Veces) <> "" Then

                        ListaPisos.Add(DisBeams(2, Veces))
                        Dim Rbn As New RibbonLabel

                        Rbn.Text = DisBeams(2, Veces)

                        FormularioPpal.RibbonPisoViga.DropDownItems.Add(Rbn)
                    End If

                Next
            End If
            If UBound(Av_Beams, 2) > 0 Then
                For Veces = 0 To UBound(Av_Beams, 2)
                    If ListaPisos.Contains(Av_Beams(3, Veces)) = False And Av_Beams(3, Veces) <> "" Then

                        ListaPisos.Add(Av_Beams(3, Veces))
                        Dim Rbn As New RibbonLabel

                        Rbn.Text = Av_Beams(3, Veces)

                        FormularioPpal.RibbonPisoViga.DropDownItems.Add(Rbn)
                    End If
                Next
            End If
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (11): obtener los pisos de vigas" & ex.Message & vbCrLf)
        End Try
    End Sub
    Public Sub FillVigasCB()
        Try
            Dim ListaVigas As New ArrayList
            FormularioPpal.RibbonVigaActual.DropDownItems.Clear()
            For Veces = 0 To UBound(Av_Beams, 2)
                ' Lists each distinct, non-empty beam name (row 1) whose floor (row 3) equals the
                ' ribbon's current floor text. Names repeated on that floor appear once.
                If Av_Beams(3, Veces) = FormularioPpal.RibbonPisoViga.TextBoxText And ListaVigas.Contains(Av_Beams(1, Veces)) = False And Av_Beams(1, Veces) <> "" Then
                    ListaVigas.Add(Av_Beams(1, Veces))
                    Dim Rbn As New RibbonLabel

                    Rbn.Text = Av_Beams(1, Veces)
                    FormularioPpal.RibbonVigaActual.DropDownItems.Add(Rbn)

                End If
            Next
        Catch ex As Exception
            ' Errors are only reported to the console, so a failure midway can leave the dropdown
            ' partly filled.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (12): obtener las vigas del piso actual" & ex.Message & vbCrLf)
        End Try
    End Sub


End Module
