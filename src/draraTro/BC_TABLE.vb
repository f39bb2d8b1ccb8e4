' Shows beam-column joint results in the ResultsDGTop grid and exports them to Excel or Word. On
' load, the headers of columns 3–21 get unit labels from IDUnits: index 1 for the steel columns, 3
' for axial loads and 4 for moments. The Excel menu copies the grid into the shared ExcelData
' array under a fixed header row without units, then calls ExportToExcel. The Word menu passes
' control to ColumnaVigaReport.
Imports System.Drawing.Drawing2D

Public Class BC_TABLE

    Private Sub TablaDeMSExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TablaDeMSExcelToolStripMenuItem.Click
        ' Upper bounds equal to the counts leave one extra row for headers and one spare column,
        ' so a 10×22 grid gives an 11×23 array. The header writes below reach index 21, so the
        ' grid needs at least 22 columns.
        ReDim ExcelData(0 To ResultsDGTop.RowCount, 0 To ResultsDGTop.ColumnCount)
        ExcelData(0, 0) = "Nudo"
        ExcelData(0, 1) = "Piso"
        ExcelData(0, 2) = "Vigas que llegan al nodo"
        ExcelData(0, 3) = "Acero superior de vigas"
        ExcelData(0, 4) = "Acero inferior de vigas"
        ExcelData(0, 5) = "Angulos de llegada"
        ExcelData(0, 6) = "ΣMx horario"
        ExcelData(0, 7) = "ΣMx antihorario"
        ExcelData(0, 8) = "ΣMy horario"
        ExcelData(0, 9) = "ΣMy antihorario"
        ExcelData(0, 10) = "Carga axial max. Bajo el nudo"
        ExcelData(0, 11) = "Carga axial min. Bajo el nudo"
        ExcelData(0, 12) = "Carga axial max. Sobre el nudo"
        ExcelData(0, 13) = "Carga axial min. Sobre el nudo"
        ExcelData(0, 14) = "Momento nominal de vigas M1"
        ExcelData(0, 15) = "Momento nominal de vigas M2"
        ExcelData(0, 16) = "Momento nominal resistente M1 de columna bajo el nudo"
        ExcelData(0, 17) = "Momento nominal resistente M1 de columna sobre el nudo"
        ExcelData(0, 18) = "Momento nominal resistente M2 de columna bajo el nudo"
        ExcelData(0, 19) = "Momento nominal resistente M2 de columna sobre el nudo"
        ExcelData(0, 20) = "C/V EJE 1"
        ExcelData(0, 21) = "C/V EJE 2"

        ' Grid row i goes to array row i+1 so that row 0 keeps the headers. Cell values are copied
        ' as Object, and empty cells stay Nothing.
        For i = 0 To ResultsDGTop.RowCount - 1
            For j = 0 To ResultsDGTop.ColumnCount - 1
                ExcelData(i + 1, j) = ResultsDGTop.Rows(i).Cells(j).Value
            Next
        Next
        ' ExcelData must be fully filled before this call, so the header and copy steps have to
        ' come first.
        ExportToExcel("C-B RATIO", 0)
    End Sub

    Private Sub DocumentoWordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentoWordToolStripMenuItem.Click
        ColumnaVigaReport()
    End Sub

    Private Sub BC_TABLE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ResultsDGTop
            ' These indexes follow the export header order. Columns 0–2 and 5 keep their designer
            ' headers because they have no units.
            .Columns(3).HeaderText = "Acero superior de vigas " & IDUnits(1)
            .Columns(4).HeaderText = "Acero inferior de vigas " & IDUnits(1)
            .Columns(6).HeaderText = "ΣMx(Global) horario" & IDUnits(4)
            .Columns(7).HeaderText = "ΣMx(Global) antihorario " & IDUnits(4)
            .Columns(8).HeaderText = "ΣMy(Global) horario " & IDUnits(4)
            .Columns(9).HeaderText = "ΣMy(Global) antihorario " & IDUnits(4)
            .Columns(10).HeaderText = "Carga axial max. Bajo el nudo " & IDUnits(3)
            .Columns(11).HeaderText = "Carga axial min. Bajo el nudo " & IDUnits(3)
            .Columns(12).HeaderText = "Carga axial max. Sobre el nudo " & IDUnits(3)
            .Columns(13).HeaderText = "Carga axial min. Sobre el nudo " & IDUnits(3)
            .Columns(14).HeaderText = "Momento de vigas al rededor del eje 1 " & IDUnits(4)
            .Columns(15).HeaderText = "Momento de vigas al rededor del eje 2 " & IDUnits(4)
            .Columns(16).HeaderText = "Momento de columna al rededor del eje 1 bajo el nudo " & IDUnits(4)
            .Columns(17).HeaderText = "Momento de columna al rededor del eje 1 sobre el nudo " & IDUnits(4)
            .Columns(18).HeaderText = "Momento de columna al rededor del eje 2 bajo el nudo " & IDUnits(4)
            .Columns(19).HeaderText = "Momento de columna al rededor del eje 2 sobre el nudo " & IDUnits(4)
            .Columns(20).HeaderText = "C/V EJE 1"
            .Columns(21).HeaderText = "C/V EJE 2"
        End With

    End Sub
End Class
