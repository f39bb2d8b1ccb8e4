Imports DocumentFormat.OpenXml.Packaging
Imports draraTro
Imports Microsoft.Office.Interop

''' <summary>
''' Exportaciones por los sustitutos de Excel, Word y AutoCAD, llamadas como las llaman sus comandos;
''' Excel y Word guardan lo escrito en OfficeFiles.Folder al mostrarse.
''' </summary>
Public Class ExportsTests
    Private ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "draraTro-exports-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Carpeta)
        OfficeFiles.Folder = Carpeta
    End Sub

    ' BC_TABLE "Tabla de MS Excel": la hoja queda con los encabezados y valores de ExcelData.
    <Fact>
    Public Sub ExportToExcel_DejaUnLibroConLosValores()
        ColumnsModule.ExcelData = New Object(,) {{"Nudo", "C/V EJE 1"}, {"N1", 1.35}}
        ColumnsModule.ExportToExcel("C-B RATIO", 0)
        Using wb As New ClosedXML.Excel.XLWorkbook(Directory.GetFiles(Carpeta, "*.xlsx").Single())
            Dim ws = wb.Worksheets.Single()
            Assert.Equal("C-B RATIO", ws.Name)
            Assert.Equal("Nudo", ws.Cell(1, 1).GetString())
            Assert.Equal(1.35, ws.Cell(2, 2).GetDouble())
        End Using
    End Sub

    ' BC_TABLE "Documento MS Word": la fila de cada nudo y las columnas que no cumplen llegan al documento.
    <Fact>
    Public Sub ColumnaVigaReport_DejaUnDocumentoConLaTabla()
        Dim Tabla = draraTro.My.MyProject.Forms.BC_TABLE
        Tabla.ResultsDGTop.Rows.Clear()
        Tabla.ResultsDGTop.Rows.Add("N7", "PISO 2", "V3")
        Tabla.No_BC2.Items.Add("N7 Nivel PISO 2")
        WordExport.ColumnaVigaReport()
        Using doc = WordprocessingDocument.Open(Directory.GetFiles(Carpeta, "*.docx").Single(), False)
            Dim Texto = doc.MainDocumentPart.Document.Body.InnerText
            Assert.Contains("N7PISO 2V3", Texto)
            Assert.Contains("N7 Nivel PISO 2", Texto)
        End Using
    End Sub

    ' Alzado en AutoCAD: la convención 1 (círculo y dos diagonales) queda en el espacio modelo.
    <Fact>
    Public Sub DibujoConvencion_QuedaEnElEspacioModelo()
        DibujoRefuerzo.Acadapp = CreateObject("AutoCAD.Application")
        ColumnsModule.EscalaGeneral = "100"
        ColumnsModule.Boxlayer = "CAJA"
        DibujoRefuerzo.DibujoConvencion(1, 2, "1")
        Dim Entidades = CType(DibujoRefuerzo.Acadapp.ActiveDocument.ModelSpace, IEnumerable).Cast(Of Object)().ToList()
        Assert.Equal(3, Entidades.Count)
        Assert.Equal(0.0535, CDbl(Entidades(0).Radius), 6)
        Assert.Equal(2 * Math.Sqrt(2) * 0.0535, CDbl(Entidades(2).Length), 6)
        Assert.All(Entidades, Sub(e) Assert.Equal("CAJA", CStr(e.Layer)))
    End Sub

    ' Alzado de columna: con la clase B de Configuración el traslapo de dos barras No. 5 (f'c 21) es 1.3 x 0.7 + 0.02.
    <Fact>
    Public Sub InfoAlturas_TraslapoConLaClaseDeConfiguracion()
        Dim Config = draraTro.My.MyProject.Forms.Settings
        Config.TipoACol.Checked = False : Config.TipoBCol.Checked = True
        DibujoRefuerzo.Ganchos_Traslapos()
        draraTro.My.MyProject.Forms.FormularioPpal.Tr_fc.Checked = False
        Dim Geom As New Windows.Forms.DataGridView With {.AllowUserToAddRows = False, .ColumnCount = 4}
        Dim Refuerzo As New Windows.Forms.DataGridView With {.AllowUserToAddRows = False, .ColumnCount = 2}
        For Each Barra In {6, 6, 5, 5}
            Geom.Rows.Add("P", 3, 0.5, 21) : Refuerzo.Rows.Add(4, Barra)
        Next
        DibujoRefuerzo.InfoAlturas("todos", 0, Refuerzo, Geom)
        Config.TipoBCol.Checked = False : Config.TipoACol.Checked = True
        Assert.Equal(1.3 * 0.7 + 0.02, ColumnsModule.Tausar(1), 6)
        Assert.Equal(1.3 * 0.85 + 0.02, ColumnsModule.Tausar(2), 6)
    End Sub
End Class
