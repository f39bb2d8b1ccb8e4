' Builds DXF drawings of the column or wall elevations held in Av_Vertical, saves them and opens
' the file in a viewer. Each print routine follows the same order: it clears the shared text
' buffers and resets the DXFid and DXFBlockId counters, then writes the header and the blocks.
' Next it selects ribbon dropdown items so that DrawVerticalBoxAndBeams draws each chosen element
' at a running x offset read back from XfinalSeccion. Last, it closes the entities and joins the
' three buffers into DXFfile. FIX_STORY_LABEL separately rewrites the story label lists in row 4
' of Av_Vertical.
Imports DXFGO
Imports System.IO
Imports devDept.Eyeshot.Translators
Imports Newtonsoft.Json

Partial Module DataRCB
    ''' <summary>
    ''' Draws either every column of the current list or every group of the group list, placed side
    ''' by side in one DXF file.
    ''' </summary>
    Sub PrintAllColumn()
        Dim NumberBH As Integer
        Dim AllColumnString As String
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", vbExclamation, "Sin datos")
            Exit Sub
        End If
        ' Stays Nothing when the group list is empty, so the later test falls back to drawing each
        ' column.
        GroupDraw = Nothing
        If FormularioPpal.RibbonGrupoColActual.DropDownItems.Count > 0 Then
            GroupDraw = MsgBox("¿Desea dibujar el grupo de columnas?",
                        vbYesNoCancel,
                        "Tipo de dibujo")
            If GroupDraw = MsgBoxResult.Cancel Then Exit Sub
        End If
        WallsToDraw.Clear()
        DxfHT.Clear()
        DxfBlocks.Clear()
        DxfEntities.Clear()
        DXFfile.Clear()
        ' Restarting the handle counters for every file keeps the ids in each new drawing starting
        ' from the same base rather than continuing from an earlier print.
        DXFid = 400
        DXFBlockId = 100
        DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
        DxfBlocks.AppendText(DXF.Blocks())
        Dim xtem As Double = 0
        XfinalSeccion = 0
        ' A No answer, or no question asked because there are no groups, draws every column one by
        ' one.
        If GroupDraw = MsgBoxResult.No Or GroupDraw = Nothing Then
            For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i)
                ' The drawing reads ColumnIndex and the ribbon text, so the selection must take
                ' effect first; Update and the 200 ms pause let the form refresh before drawing.
                FormularioPpal.Update()
                Threading.Thread.Sleep(200)
                ' Only items whose row 1 of Av_Vertical is empty are drawn here, which leaves rows
                ' filled there to the wall routines.
                If Av_Vertical(1, ColumnIndex) = "" Then
                    DrawVerticalBoxAndBeams(xtem, "COLUMNA " & FormularioPpal.RibbonColActual.TextBoxText & "(ES 1)")
                    ' The next drawing starts 1 unit right of where the last one ended, so
                    ' drawings do not overlap.
                    xtem = XfinalSeccion + 1
                End If
            Next
        Else
            For i = 0 To FormularioPpal.RibbonGrupoColActual.DropDownItems.Count - 1
                FormularioPpal.RibbonGrupoColActual.SelectedItem = FormularioPpal.RibbonGrupoColActual.DropDownItems(i)
                FormularioPpal.Update()
                Threading.Thread.Sleep(200)
                ' For example, "C1,C2,C3" splits into 3 parts, so NumberBH is 3 and the title
                ' reads "COLUMNAS C1,C2,C3 (SON 3)".
                Dim numcal() = Strings.Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
                NumberBH = UBound(numcal) + 1
                AllColumnString = FormularioPpal.RibbonGrupoColActual.TextBoxText
                ' An empty group text still splits into one empty part, so NumberBH is 1 and the
                ' title uses the current column name with "(ES 1)".
                If AllColumnString = "" Then AllColumnString = FormularioPpal.RibbonColActual.TextBoxText
                If NumberBH = 1 Then
                    AllColumnString = "COLUMNAS " & AllColumnString & " (ES 1)"
                Else
                    AllColumnString = "COLUMNAS " & AllColumnString & " (SON " & NumberBH & ")"
                End If
                DrawVerticalBoxAndBeams(xtem, AllColumnString)
                xtem = XfinalSeccion + 1
            Next
        End If
        ' Entities must be closed before DXF_close joins the header, block and entity text into
        ' the final file.
        DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
        DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))
        Dim saveFile As New SaveFileDialog With {.DefaultExt = "*.dxf", .Filter = "dxf Files|*.dxf"}
        Try
            ' A cancelled dialog writes nothing, but the DXF text stays in the buffers until the
            ' next print clears them.
            If saveFile.ShowDialog = DialogResult.OK And saveFile.FileName.Length > 0 Then
                Dim file = DXFfile.Lines
                IO.File.WriteAllLines(saveFile.FileName, file) 'Save as file
                ' With the checkbox cleared the file opens in the built-in drafting form; with it
                ' checked, the operating system opens it with the program linked to .dxf files.
                If Settings.BarrasAColorCB.Checked = False Then
                    Dim frm As New DraftingDemo.Form1
                    frm.Show()
                    frm.OpenFromCL(saveFile.FileName)
                Else
                    System.Diagnostics.Process.Start(Path.GetFullPath(saveFile.FileName))
                End If
                FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(saveFile.FileName) & vbCrLf)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Draws the single wall of the current selection as one DXF drawing.
    ''' </summary>
    Sub PrintWall()
        Dim NumberBH As Long
        Dim TipoColumn As String
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", vbExclamation, "Sin datos")
            Exit Sub
        End If
        WallsToDraw.Clear()
        ' Rebuilds WallsToDraw for the current selection; the loop below reads it.
        GetWallSections()
        TipoColumn = Av_Vertical(3, ColumnIndex)
        For Each i In WallsToDraw
            Dim numcal() = Strings.Split(Av_Vertical(6, i), ",")
            ' Picks the section with the most comma-separated entries in row 6. Because NumberBH
            ' starts at 0 and the test is strictly greater, a section with one entry never wins,
            ' and on a tie the first section is kept.
            If UBound(numcal) > NumberBH Then
                NumberBH = UBound(numcal)
                TipoColumn = Av_Vertical(3, i)
            End If
        Next
        ' Selects the column type found above; if no dropdown text matches, the selection is left
        ' as it was.
        For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
            If FormularioPpal.RibbonColActual.DropDownItems(i).Text = TipoColumn Then 'Busca el tipo de columna
                FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i) 'Select First Column
                Exit For
            End If
        Next
        DxfHT.Clear()
        DxfBlocks.Clear()
        DxfEntities.Clear()
        DXFfile.Clear()
        DXFid = 400
        DXFBlockId = 100
        XfinalSeccion = 0
        DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
        DxfBlocks.AppendText(DXF.Blocks())
        ' Only one drawing is made, so it starts at x = 0 and no offset is carried forward.
        DrawVerticalBoxAndBeams(0, "MURO " & Av_Vertical(1, ColumnIndex))
        DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
        DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))
        Dim saveFile As New SaveFileDialog With {.DefaultExt = "*.dxf", .Filter = "dxf Files|*.dxf"}
        Try
            If saveFile.ShowDialog = DialogResult.OK And saveFile.FileName.Length > 0 Then
                Dim file = DXFfile.Lines
                IO.File.WriteAllLines(saveFile.FileName, file)
                If Settings.BarrasAColorCB.Checked = False Then
                    Dim frm As New DraftingDemo.Form1
                    frm.Show()
                    frm.OpenFromCL(saveFile.FileName)
                Else
                    System.Diagnostics.Process.Start(Path.GetFullPath(saveFile.FileName))
                End If
                FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(saveFile.FileName) & vbCrLf)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Draws every distinct wall named in row 1 of Av_Vertical, side by side in one file.
    ''' </summary>
    Sub PrintWall_All()
        Dim NumberBH As Long
        Dim TipoColumn As String
        Dim jtem As Double
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", vbExclamation, "Sin datos")
            Exit Sub
        End If
        TipoColumn = Av_Vertical(3, ColumnIndex)
        ' Reads WallsToDraw as left by the last call to GetWallSections, because this routine does
        ' not rebuild it before this loop.
        For Each i In WallsToDraw
            Dim numcal() = Strings.Split(Av_Vertical(6, i), ",")
            If UBound(numcal) > NumberBH Then
                NumberBH = UBound(numcal)
                TipoColumn = Av_Vertical(3, i)
            End If
        Next
        For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
            If FormularioPpal.RibbonColActual.DropDownItems.Item(i).Text = TipoColumn Then 'Busca el tipo de columna
                FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i) 'Select First Column
                Exit For
            End If
        Next
        DxfHT.Clear()
        DxfBlocks.Clear()
        DxfEntities.Clear()
        DXFfile.Clear()
        DXFid = 400
        DXFBlockId = 100
        XfinalSeccion = 0
        DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
        DxfBlocks.AppendText(DXF.Blocks())
        jtem = 0
        Dim wallArray = New ArrayList()
        Dim icount = New ArrayList()
        ' Keeps the first column index of each distinct non-empty wall name, so a wall that spans
        ' several columns is drawn once.
        For i = 0 To UBound(Av_Vertical, 2)
            If Av_Vertical(1, i) <> "" Then
                If Not wallArray.Contains(Av_Vertical(1, i)) Then
                    wallArray.Add(Av_Vertical(1, i))
                    icount.Add(i)
                End If
            End If
        Next
        Dim it As Integer = 0
        For Each ic In icount
            For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                ' wallArray and icount are filled in step, so the counter it gives the wall name
                ' that matches the current entry.
                If FormularioPpal.RibbonColActual.DropDownItems(i).Text = wallArray.Item(it) Then
                    FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i) 'Select First Column
                    Exit For
                End If
            Next
            FormularioPpal.Update() : Threading.Thread.Sleep(200)
            WallsToDraw.Clear()
            ' Both lists are cleared before GetWallSections so that sections from the previous
            ' wall are not carried into this one.
            WallSections.Clear()
            GetWallSections()
            If Av_Vertical(1, ColumnIndex) <> "" Then
                DrawVerticalBoxAndBeams(jtem, "MURO " & Av_Vertical(1, ColumnIndex))
                ' Walls are spaced 2 units apart, one more than the gap used between columns.
                jtem = XfinalSeccion + 2
            End If
            it = it + 1
        Next
        DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
        DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))
        Dim saveFile As New SaveFileDialog With {.DefaultExt = "*.dxf", .Filter = "dxf Files|*.dxf"}
        Try
            If saveFile.ShowDialog = DialogResult.OK And saveFile.FileName.Length > 0 Then
                Dim file = DXFfile.Lines
                IO.File.WriteAllLines(saveFile.FileName, file)
                If Settings.BarrasAColorCB.Checked = False Then
                    Dim frm As New DraftingDemo.Form1
                    frm.Show()
                    frm.OpenFromCL(saveFile.FileName)
                Else
                    System.Diagnostics.Process.Start(Path.GetFullPath(saveFile.FileName))
                End If
                FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(saveFile.FileName) & vbCrLf)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Prefixes each story list in row 4 with "Base" and drops its last entry, for example
    ''' "P1,P2,P3" becomes "Base,P1,P2".
    ''' </summary>
    Sub FIX_STORY_LABEL()
        Dim nac() As String
        Try
            ' Runs only when Av_Vertical has more than two columns, that is, when UBound of the
            ' second dimension is above 1.
            If UBound(Av_Vertical, 2) > 1 Then
                For j = 0 To UBound(Av_Vertical, 2)
                    nac = Strings.Split(Av_Vertical(4, j), ",")
                    Av_Vertical(4, j) = "Base,"
                    ' Stops one short of the last element, which is how the final label is
                    ' dropped.
                    For i = 0 To UBound(nac) - 1
                        Av_Vertical(4, j) = Av_Vertical(4, j) & nac(i) & ","
                    Next
                    ' Removes the trailing comma; an empty list ends as just "Base".
                    Av_Vertical(4, j) = Av_Vertical(4, j).Remove(Av_Vertical(4, j).Length - 1)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
End Module
