' Builds DXF drawings of columns or walls and saves them to a file. Each print routine resets the
' shared DxfHT, DxfBlocks, DxfEntities and DXFfile buffers and the DXF id counters, then writes
' the header and blocks. It then selects each element in the ribbon so it becomes current and
' calls DrawVerticalBoxAndBeams with a running X offset taken from XfinalSeccion. Finally it
' closes the entities, joins the parts into DXFfile, asks for a path and opens the result.
' FIX_STORY_LABEL separately rewrites the story labels held in row 4 of Av_Vertical.
Imports System.IO
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot.Control
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports Newtonsoft.Json
Imports Azure
Imports Azure.Storage.Blobs
Imports System.Security.Cryptography
Partial Module ColumnsModule
    ''' <summary>
    ''' Draws either every column in the current dropdown or every column group, side by side in one
    ''' DXF. If no column is current, it shows a message and does nothing.
    ''' </summary>
    Sub PrintAllColumn()
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation, "Sin datos")
        Else
            ' Reset so that when there are no groups to ask about, the check further down sees
            ' Nothing and takes the per-column path. Cancel on the question aborts before any
            ' buffer is touched.
            GroupDraw = Nothing
            If FormularioPpal.RibbonGrupoColActual.DropDownItems.Count > 0 Then
                GroupDraw = MsgBox("¿Desea dibujar el grupo de columnas?", MsgBoxStyle.YesNoCancel, "Tipo de dibujo")
                If GroupDraw = MsgBoxResult.Cancel Then Exit Sub
            End If
            WallsToDraw.Clear()
            DxfHT.Clear()
            DxfBlocks.Clear()
            DxfEntities.Clear()
            DXFfile.Clear()
            ' Both id counters restart at the same fixed values on every export, so ids do not
            ' carry over from an earlier run.
            DXFid = 400
            DXFBlockId = 100
            ' Header and blocks are written before drawing; drawing adds only to the entity side,
            ' and DXF_close later joins the three buffers in that order.
            DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
            DxfBlocks.AppendText(DXF.Blocks)
            Dim X As Double = 0
            XfinalSeccion = 0
            Dim SectionText As String
            Dim SectionId As Integer
            Dim aParts As String()
            If GroupDraw = MsgBoxResult.No Or GroupDraw = Nothing Then
                For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                    ' Selecting the item makes it the current column. Update and the 200 ms pause
                    ' let the form react before Av_Vertical is read through ColumnIndex.
                    FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i)
                    FormularioPpal.Update()
                    System.Threading.Thread.Sleep(200)
                    ' Only entries whose row 1 is empty are drawn here. Row 1 is the value
                    ' PrintWall uses as the wall name, so wall entries are skipped in column mode.
                    If Av_Vertical(1, ColumnIndex) = "" Then
                        DrawVerticalBoxAndBeams(X, "COLUMNA " & FormularioPpal.RibbonColActual.TextBoxText & "(ES 1)")
                        ' Each section starts one unit past where the previous one ended, for
                        ' example at 13.5 if XfinalSeccion came back as 12.5.
                        X = XfinalSeccion + 1
                    End If
                Next
            Else
                For i = 0 To FormularioPpal.RibbonGrupoColActual.DropDownItems.Count - 1
                    FormularioPpal.RibbonGrupoColActual.SelectedItem = FormularioPpal.RibbonGrupoColActual.DropDownItems(i)
                    FormularioPpal.Update()
                    System.Threading.Thread.Sleep(200)
                    ' The group text is a comma list, so its item count becomes the title suffix:
                    ' "A,B,C" gives "COLUMNAS A,B,C (SON 3)". An empty text splits into one empty
                    ' item, so the title falls back to the current column with "(ES 1)".
                    aParts = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
                    SectionId = UBound(aParts) + 1
                    SectionText = FormularioPpal.RibbonGrupoColActual.TextBoxText
                    If SectionText = "" Then SectionText = FormularioPpal.RibbonColActual.TextBoxText
                    If SectionId = 1 Then
                        SectionText = "COLUMNAS " & SectionText & " (ES 1)"
                    Else
                        SectionText = "COLUMNAS " & SectionText & " (SON " & SectionId & ")"
                    End If
                    DrawVerticalBoxAndBeams(X, SectionText)
                    X = XfinalSeccion + 1
                Next i
            End If
            ' Closing must happen after every section is drawn, because DXF_close takes the
            ' finished entity text as it stands.
            DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
            DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))
            Dim SaveFD As New SaveFileDialog With {
                .DefaultExt = "*.dxf",
                .Filter = "dxf Files|*.dxf"
            }

            Try
                If SaveFD.ShowDialog() = DialogResult.OK And SaveFD.FileName.Length > 0 Then
                    ' The text box content is written as separate lines, and WriteAllLines ends
                    ' each line with a newline.
                    Dim arr As String() = DXFfile.Lines
                    System.IO.File.WriteAllLines(SaveFD.FileName, arr)
                    ' With the colour-bars setting unchecked, the file opens in the internal
                    ' viewer form. Otherwise the operating system opens it with whatever program
                    ' is associated with .dxf.
                    If Settings.BarrasAColorCB.Checked = False Then
                        Dim DWGViewer As New DraftingDemo.Form1
                        DWGViewer.Show()
                        DWGViewer.OpenFromCL(SaveFD.FileName)
                    Else
                        Process.Start(Path.GetFullPath(SaveFD.FileName))
                    End If
                    FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(SaveFD.FileName) & vbNewLine)
                End If
            Catch ex As Exception
                ' Any save or open failure is only reported. The built DXF text stays in the
                ' buffers until the next print resets them.
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Draws the single wall that the current column belongs to at X = 0. WallsToDraw is rebuilt by
    ''' GetWallSections, and its items are used as Av_Vertical column indices.
    ''' </summary>
    Sub PrintWall()

        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation, "Sin datos")
        Else
            WallsToDraw.Clear()
            GetWallSections()
            Dim aValue2 As String = Av_Vertical(3, ColumnIndex)
            Dim aLength As Long

            ' Picks the wall entry whose row 6 has the most comma-separated items, and uses its
            ' row 3 as the dropdown text to select. Because aLength starts at 0, an entry needs at
            ' least two items to replace the default, and ties keep the earlier entry. For
            ' example, "1,2,3" (UBound 2) beats "1,2" (UBound 1).
            For Each item In WallsToDraw
                Dim aParts = Split(Av_Vertical(6, item), ",")
                If UBound(aParts) > aLength Then
                    aLength = UBound(aParts)
                    aValue2 = Av_Vertical(3, item)
                End If
            Next

            ' If no dropdown text matches, the current selection is left as it was.
            For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                If FormularioPpal.RibbonColActual.DropDownItems(i).Text = aValue2 Then
                    FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i)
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
            DxfBlocks.AppendText(DXF.Blocks)
            DrawVerticalBoxAndBeams(0, "MURO " & Av_Vertical(1, ColumnIndex))

            DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
            DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))
            Dim SaveFD As New SaveFileDialog With {
                .DefaultExt = "*.dxf",
                .Filter = "dxf Files|*.dxf"
            }

            Try
                If SaveFD.ShowDialog() = DialogResult.OK And SaveFD.FileName.Length > 0 Then
                    Dim arr As String() = DXFfile.Lines
                    System.IO.File.WriteAllLines(SaveFD.FileName, arr)
                    If Settings.BarrasAColorCB.Checked = False Then
                        Dim DWGViewer As New DraftingDemo.Form1
                        DWGViewer.Show()
                        DWGViewer.OpenFromCL(SaveFD.FileName)
                    Else
                        Process.Start(Path.GetFullPath(SaveFD.FileName))
                    End If
                    FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(SaveFD.FileName) & vbNewLine)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Draws every distinct wall in Av_Vertical side by side in one DXF, with a two-unit gap. The
    ''' preselection below reads WallsToDraw as it stands on entry; the list is rebuilt for each
    ''' wall later.
    ''' </summary>
    Sub PrintWall_All()
        If FormularioPpal.RibbonColActual.TextBoxText = "" Then
            MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation, "Sin datos")
        Else
            Dim aValue2 As String = Av_Vertical(3, ColumnIndex)
            Dim aLength As Long

            For Each item In WallsToDraw
                Dim aParts = Split(Av_Vertical(6, item), ",")
                If UBound(aParts) > aLength Then
                    aLength = UBound(aParts)
                    aValue2 = Av_Vertical(3, item)
                End If
            Next

            For i = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                If FormularioPpal.RibbonColActual.DropDownItems(i).Text = aValue2 Then
                    FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(i)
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
            DxfBlocks.AppendText(DXF.Blocks)

            Dim X As Double = 0
            Dim aWallName As New ArrayList
            Dim aIndex As New ArrayList
            ' Records the first column index of each distinct non-empty row-1 name, in order. With
            ' names A, A, B at indices 0, 1, 2, this gives names [A, B] and indices [0, 2]. The
            ' two lists stay parallel, so aJ reaches the matching name.
            For i = 0 To Av_Vertical.GetUpperBound(1)
                If Av_Vertical(1, i) <> "" Then
                    If aWallName.Contains(Av_Vertical(1, i)) = False Then
                        aWallName.Add(Av_Vertical(1, i))
                        aIndex.Add(i)
                    End If
                End If

            Next
            Dim aJ = 0
            ' The loop variable itself is not read; aJ is the position used to look up the wall
            ' name.
            For Each item In aIndex

                For j = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                    If FormularioPpal.RibbonColActual.DropDownItems(j).Text = aWallName.Item(aJ) Then
                        FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(j)
                        Exit For
                    End If
                Next
                FormularioPpal.Update()
                System.Threading.Thread.Sleep(200)

                ' Both lists are cleared before GetWallSections, so one wall's sections do not
                ' leak into the next.
                WallsToDraw.Clear()
                WallSections.Clear()
                GetWallSections()

                ' A wall is drawn only if the selection made current a column whose row 1 holds a
                ' name.
                If Av_Vertical(1, ColumnIndex) <> "" Then
                    DrawVerticalBoxAndBeams(X, "MURO " & Av_Vertical(1, ColumnIndex))
                    X = XfinalSeccion + 2
                End If
                aJ = aJ + 1
            Next
            DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
            DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))
            Dim SaveFD As New SaveFileDialog With {
                .DefaultExt = "*.dxf",
                .Filter = "dxf Files|*.dxf"
            }
            Try
                If SaveFD.ShowDialog() = DialogResult.OK And SaveFD.FileName.Length > 0 Then
                    Dim arr As String() = DXFfile.Lines
                    System.IO.File.WriteAllLines(SaveFD.FileName, arr)
                    If Settings.BarrasAColorCB.Checked = False Then
                        Dim DWGViewer As New DraftingDemo.Form1
                        DWGViewer.Show()
                        DWGViewer.OpenFromCL(SaveFD.FileName)
                    Else
                        Process.Start(Path.GetFullPath(SaveFD.FileName))
                    End If
                    FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & Path.GetFullPath(SaveFD.FileName) & vbNewLine)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Rewrites each column's row 4 label list by putting "Base" in front and dropping the last
    ''' label, so "1,2,3" becomes "Base,1,2". It runs only when the second dimension's upper bound
    ''' exceeds 1, which means at least three columns.
    ''' </summary>
    Sub FIX_STORY_LABEL()
        Try
            If UBound(Av_Vertical, 2) > 1 Then
                Dim aLabels As String()
                For i = 0 To UBound(Av_Vertical, 2)
                    aLabels = Split(Av_Vertical(4, i), ",")
                    Av_Vertical(4, i) = "Base" & ","
                    ' Stopping at UBound - 1 drops the last label. An empty list adds nothing
                    ' here, so it ends up as just "Base".
                    For j = 0 To UBound(aLabels) - 1
                        Av_Vertical(4, i) &= aLabels(j) & ","
                    Next
                    ' Removes the trailing comma left by the loop above.
                    Av_Vertical(4, i) = Av_Vertical(4, i).Remove(Av_Vertical(4, i).Length - 1)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

End Module
