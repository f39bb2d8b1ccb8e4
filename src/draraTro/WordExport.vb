' Builds Word reports from the main window's beam data and from the BC_TABLE column results
' through Office COM automation. Each report goes into a new landscape document with 25-point side
' margins, and Word is made visible only after the document is filled. The graphic beam report
' walks floors and beams by changing the ribbon selections, renders a plan view and inserts PNG
' images from the folder in SysVar(10). The text reports write on-screen grids through
' TablaReporte as tab-separated paragraphs. ClearPics deletes numbered images from that same
' folder.
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Module WordExport
    Public TipoExportVertical As String
    ''' <summary>
    ''' Graphic beam report: for each beam that has placed reinforcement, it adds a title, an
    ''' optional plan screenshot and the diagram images chosen by the MemoriasVigas check boxes,
    ''' then a page break. The selection of floor and beam in the ribbon drives which data every
    ''' step reads.
    ''' </summary>
    Public Sub BeamReportGraphic(ByVal Nivel As String)
        Dim AppWord As Word.Application = CreateObject("Word.Application")
        Dim docs As Word.Documents = AppWord.Documents
        Dim Documento As Word.Document = docs.Add()
        Dim enParrafo As Word.Paragraph
        Documento.PageSetup.Orientation = WdOrientation.wdOrientLandscape
        Documento.PageSetup.LeftMargin = 25
        Documento.PageSetup.RightMargin = 25
        ' With an empty Nivel, each floor is selected in turn. With any other value, the floor
        ' selection is left untouched and the loop exits after one pass (see the check after the
        ' inner loop), so only the currently selected floor is reported. The text of Nivel itself
        ' is not compared.
        For x As Integer = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
            If Nivel = "" Then
                FormularioPpal.RibbonPisoViga.SelectedIndex = x
            End If
            For X1 As Integer = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                FormularioPpal.RibbonVigaActual.SelectedIndex = X1
                ' The row count is read after the beam is selected, so beams with no placed
                ' reinforcement get no title, images or page break.
                If FormularioPpal.RefuerzoColocadoDG.RowCount = 0 Then
                    Continue For
                End If
                enParrafo = Documento.Content.Paragraphs.Add()
                enParrafo.Range.Text = "ELEMENTO " & FormularioPpal.RibbonVigaActual.TextBoxText & " " & "NIVEL " & FormularioPpal.RibbonPisoViga.TextBoxText
                enParrafo.Alignment = WdParagraphAlignment.wdAlignParagraphJustify
                enParrafo.Range.InsertParagraphAfter()
                ' The Shown handler is called directly after Show, so the model is filled before
                ' it is viewed from the top, the current beam is passed to ModifyEnt with -1, and
                ' the view is zoomed to fit. The plan screenshot depends on this order.
                ExternalBeamPanels.Show()
                ExternalBeamPanels.ExternalBeamPanels_Shown(Nothing, EventArgs.Empty)
                SolidView.GetTopView(ExternalBeamPanels.Model1)
                SolidView.ModifyEnt(ExternalBeamPanels.Model1, FormularioPpal.RibbonVigaActual.TextBoxText, -1)
                SolidView.Zoomfit(ExternalBeamPanels.Model1)
                enParrafo = Documento.Content.Paragraphs.Add()

                enParrafo.Alignment = WdParagraphAlignment.wdAlignParagraphCenter
                If MemoriasVigas.PlantaCB.Checked Then
                    ' The screenshot overwrites plantavigas.png on each beam, so every plan image
                    ' is saved to disk and inserted into the document before the next beam
                    ' replaces the file.
                    Interaction_diagram_code.TakeScreenShot(ExternalBeamPanels.Model1).Save(SysVar(10) & "plantavigas.png", System.Drawing.Imaging.ImageFormat.Png)
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "plantavigas.png")
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = vbCrLf
                End If
                If MemoriasVigas.Esquema.Checked = True Then
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = "ESQUEMA" & vbCrLf
                    enParrafo = Documento.Content.Paragraphs.Add()
                    ' The numbered images 1V to 6V are read from the SysVar(10) folder as they
                    ' are. This method never writes them, so they must already exist there when it
                    ' runs.
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "1V.png")
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = vbCrLf
                End If
                If MemoriasVigas.MomentosCB.Checked Then
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = "MOMENTOS (TONF-M)" & vbCrLf

                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "2V.png")
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = vbCrLf
                End If
                If MemoriasVigas.DisenoCB.Checked Then
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = "DISEÑO" & vbCrLf

                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "3V.png")
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = vbCrLf
                End If
                If MemoriasVigas.CortantesCB.Checked Then
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = "CORTANTES (TONF)" & vbCrLf

                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "4V.png")
                End If
                If MemoriasVigas.TorsionesCB.Checked Then
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = "TORSIONES (TONF-M)" & vbCrLf

                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "5V.png")
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = vbCrLf
                End If
                If MemoriasVigas.DeflexionesCB.Checked Then
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = "DEFLEXIONES (MM)" & vbCrLf

                    enParrafo = Documento.Content.Paragraphs.Add()
                    ' GetDeflections runs and the deflection-limits option is checked before
                    ' 6V.png is inserted.
                    GetDeflections()
                    FormularioPpal.RibbonLimitesDeflexiones.Checked = True
                    enParrafo.Range.InlineShapes.AddPicture(SysVar(10) & "6V.png")
                    enParrafo = Documento.Content.Paragraphs.Add()
                    enParrafo.Range.Text = vbCrLf
                End If

                ' The break appended after each reported beam makes the next beam start on a new
                ' page.
                enParrafo = Documento.Content.Paragraphs.Add()
                enParrafo.Range.InsertBreak()

            Next
            ' Stops the floor loop after its first pass when a level was given, as described
            ' above.
            If Nivel <> "" Then
                Exit For
            End If
        Next

        'Encabezado de Página
        Dim seccion As Microsoft.Office.Interop.Word.Section
        Dim rangoEncabezado As Microsoft.Office.Interop.Word.Range
        Dim rangoSubPie As Microsoft.Office.Interop.Word.Range

        ' Only the first section is set. The document gets no section breaks, so that header and
        ' footer apply to every page.
        seccion = Documento.Sections(1) ' La primera sección
        rangoEncabezado = seccion.Headers(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
        rangoSubPie = seccion.Footers(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range

        rangoEncabezado.ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphLeft
        ' The HEADER resource is written to disk first because AddPicture inserts an image from a
        ' file path. Despite the name, it is placed in the footer, aligned right.
        My.Resources.HEADER.Save(SysVar(10) & "HEADER.png")
        rangoSubPie.InlineShapes.AddPicture(SysVar(10) & "HEADER.png")
        rangoSubPie.ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphRight
        rangoEncabezado.Font.Size = 16
        rangoEncabezado.Text = "REPORTE DE DISEÑO DE ELEMENTOS"

        ' The panel window stays open across all beams and is closed once, after the loop. The
        ' message box appears before Word becomes visible.
        ExternalBeamPanels.Close()
        MsgBox("Se ha creado un documendo de MS Word activo", vbInformation)
        AppWord.Visible = True
    End Sub
    ''' <summary>
    ''' Memoria de cálculo de vigas en texto: por cada viga con refuerzo, su geometría, solicitaciones,
    ''' refuerzo y estribos tal como los muestran las tablas de la ventana principal. Un Nivel vacío
    ''' reporta todos los pisos; otro valor, solo el piso de ese nombre.
    ''' </summary>
    Public Sub BeamReport(ByVal Nivel As String)
        Dim AppWord As Word.Application = CreateObject("Word.Application")
        Dim Documento As Word.Document = AppWord.Documents.Add()
        Dim enParrafo As Word.Paragraph
        Documento.PageSetup.Orientation = WdOrientation.wdOrientLandscape
        Documento.PageSetup.LeftMargin = 25
        Documento.PageSetup.RightMargin = 25
        For x As Integer = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
            ' An empty Nivel keeps every floor. Otherwise, only floors whose drop-down text equals
            ' Nivel are selected, so an unknown name yields a document with just the header.
            If Nivel <> "" AndAlso FormularioPpal.RibbonPisoViga.DropDownItems(x).Text <> Nivel Then Continue For
            FormularioPpal.RibbonPisoViga.SelectedIndex = x
            For X1 As Integer = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                FormularioPpal.RibbonVigaActual.SelectedIndex = X1
                If FormularioPpal.RefuerzoColocadoDG.RowCount = 0 Then
                    Continue For
                End If
                enParrafo = Documento.Content.Paragraphs.Add()
                enParrafo.Range.Text = "ELEMENTO " & FormularioPpal.RibbonVigaActual.TextBoxText & " " & "NIVEL " & FormularioPpal.RibbonPisoViga.TextBoxText
                ' Each grid is read right after the beam selection changes, so all four tables
                ' describe the same beam.
                TablaReporte(Documento, "GEOMETRÍA", FormularioPpal.BeamGeomDG)
                TablaReporte(Documento, "SOLICITACIONES", FormularioPpal.SolicitacionesVigasDG)
                TablaReporte(Documento, "REFUERZO LONGITUDINAL", FormularioPpal.RefuerzoColocadoDG)
                TablaReporte(Documento, "ESTRIBOS", FormularioPpal.EstribosVigasDG)
                enParrafo = Documento.Content.Paragraphs.Add()
                enParrafo.Range.InsertBreak()
            Next
        Next
        ' Header text is set once, after all content is added, on the first and only section.
        Documento.Sections(1).Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Text = "MEMORIA DE CÁLCULO DE VIGAS"
        AppWord.Visible = True
    End Sub
    ''' <summary>
    ''' Reporte columna fuerte - viga débil de BC_TABLE: la tabla de nudos y las listas de columnas sin
    ''' solicitaciones y de columnas que no cumplen.
    ''' </summary>
    Public Sub ColumnaVigaReport()
        Dim AppWord As Word.Application = CreateObject("Word.Application")
        Dim Documento As Word.Document = AppWord.Documents.Add()
        Dim enParrafo As Word.Paragraph
        Documento.PageSetup.Orientation = WdOrientation.wdOrientLandscape
        Documento.PageSetup.LeftMargin = 25
        Documento.PageSetup.RightMargin = 25
        ' The nodes table takes its title from the group box caption. Each list below takes its
        ' heading from the caption of its parent container.
        TablaReporte(Documento, BC_TABLE.GroupBox1.Text, BC_TABLE.ResultsDGTop)
        For Each Lista As ListBox In {BC_TABLE.No_BC, BC_TABLE.No_BC2}
            enParrafo = Documento.Content.Paragraphs.Add()
            ' Every list gets its heading even when it has no items, so an empty list shows only a
            ' title.
            enParrafo.Range.Text = Lista.Parent.Text
            For Each Columna As Object In Lista.Items
                enParrafo = Documento.Content.Paragraphs.Add()
                enParrafo.Range.Text = CStr(Columna)
            Next
        Next
        Documento.Sections(1).Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Text = BC_TABLE.Text
        AppWord.Visible = True
    End Sub
    ''' <summary>
    ''' Escribe una tabla de la pantalla como párrafos: el título, los encabezados y una línea por fila,
    ''' con las celdas separadas por tabulaciones.
    ''' </summary>
    Private Sub TablaReporte(Documento As Word.Document, Titulo As String, Tabla As DataGridView)
        Dim enParrafo As Word.Paragraph = Documento.Content.Paragraphs.Add()
        enParrafo.Range.Text = Titulo
        ' The empty first entry puts a leading tab in the header line, which lines the column
        ' titles up with the row-header value that starts each data line. For example, columns A
        ' and B give "\tA\tB", and a row headed 1 with cells 2 and 3 gives "1\t2\t3".
        Dim Linea As New List(Of String) From {""}
        For Each Columna As DataGridViewColumn In Tabla.Columns
            Linea.Add(Columna.HeaderText)
        Next
        enParrafo = Documento.Content.Paragraphs.Add()
        enParrafo.Range.Text = String.Join(vbTab, Linea)
        For Each Fila As DataGridViewRow In Tabla.Rows
            ' The placeholder row for new input holds no data and is skipped.
            If Fila.IsNewRow Then Continue For
            Linea = New List(Of String) From {CStr(Fila.HeaderCell.Value)}
            For Each Celda As DataGridViewCell In Fila.Cells
                Linea.Add(CStr(Celda.Value))
            Next
            enParrafo = Documento.Content.Paragraphs.Add()
            enParrafo.Range.Text = String.Join(vbTab, Linea)
        Next
        ' The trailing empty paragraph separates this table from whatever is written next.
        Documento.Content.Paragraphs.Add()
    End Sub
    Public Sub ClearPics()
        ' File.Delete does not throw for a file that is not there. Any other failure leaves the
        ' loop, the remaining files are not deleted, and the exception is discarded.
        Try
            For x = 0 To 7
                IO.File.Delete(SysVar(10) & x & ".png")
            Next
            IO.File.Delete(SysVar(10) & "90.png")
            IO.File.Delete(SysVar(10) & "180.png")
            IO.File.Delete(SysVar(10) & "270.png")
        Catch ex As Exception

        End Try

    End Sub
End Module
