' Prepares column data from the shared Av_Vertical table and the main form's grids, and exports
' tabular data to Excel. GetColCoordinates turns one column's comma list into cumulative segment
' coordinates. GetColVn_As samples GetColShearAs along the column height and around stirrup zones
' into ColAsVu, then sorts the table by height. FillColumnas fills the column dropdown, which
' ColumnPlanScale_1 later uses to size Shape after shifting plan coordinates to a padded origin.
' ExportToExcel writes ExcelData to a new workbook and, if that fails, End_Excel_App kills the
' Excel process started during a recorded time window.
Imports System.Math
Imports draraTro.Column_code
Imports draraTro.FormularioPpal
Imports devDept.Geometry
Imports System.Drawing.Drawing2D
Imports devDept.Graphics
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module DataRCB

    ''' <summary>
    ''' Two-dimensional table written by ExportToExcel; element (i, c) goes to worksheet row i+1,
    ''' column c+1, so both dimensions are read from 0.
    ''' </summary>
    Public ExcelData As Object(,)

    ''' <summary>
    ''' Receives the Excel Application object, not a workbook, when ExportToExcel runs with Form =
    ''' 3, so the instance stays reachable after the export returns.
    ''' </summary>
    Public SharedBook As Object

    ''' <summary>
    ''' Reads Av_Vertical row 6 of column Index as an origin followed by pairs of lengths. It fills
    ''' CoordenadasDeEntrePisos with one row per pair: start, end, a descending counter and the
    ''' point between the two lengths. For example, "0,3,0.5,3,0.5" gives rows (0, 3.5, 3, 3) and
    ''' (3.5, 7, 1, 6.5).
    ''' </summary>
    Public Sub GetColCoordinates(ByVal Index As Integer)
        Try
            Dim ArrayTeorico = Split(Av_Vertical(6, Index), ",")
            Dim ia = 1
            ' The upper bound UBound/2 - 1 gives one row per pair; five items (UBound 4) give rows
            ' 0 and 1.
            ReDim CoordenadasDeEntrePisos(UBound(ArrayTeorico) / 2 - 1, 3)
            CoordenadasDeEntrePisos(0, 0) = ArrayTeorico(0)
            CoordenadasDeEntrePisos(0, 1) = CDbl(ArrayTeorico(0)) + CDbl(ArrayTeorico(1)) + CDbl(ArrayTeorico(2))
            CoordenadasDeEntrePisos(0, 2) = UBound(ArrayTeorico) - 1
            CoordenadasDeEntrePisos(0, 3) = CDbl(ArrayTeorico(0)) + CDbl(ArrayTeorico(1))
            For i As Integer = 3 To UBound(ArrayTeorico) Step 2
                ' Each segment starts where the previous one ended, so coordinates accumulate from
                ' the origin.
                CoordenadasDeEntrePisos(ia, 0) = CoordenadasDeEntrePisos(ia - 1, 1)
                CoordenadasDeEntrePisos(ia, 1) = CoordenadasDeEntrePisos(ia - 1, 1) + ArrayTeorico(i) + ArrayTeorico(i + 1)
                CoordenadasDeEntrePisos(ia, 2) = UBound(ArrayTeorico) - i
                CoordenadasDeEntrePisos(ia, 3) = CoordenadasDeEntrePisos(ia - 1, 1) + ArrayTeorico(i)
                ia = ia + 1
            Next
        Catch ex As Exception
            ' Failures, such as a non-numeric item or fewer than three items, are only written to
            ' the console, and the array keeps whatever rows were already filled.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(18) " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Builds ColAsVu for direction Sentido, starting at row 1: column 1 holds a height and column
    ''' 2 holds As(0)/As(1) plus As(4) from GetColShearAs. Stirrup zones from EstribosColumnasDG are
    ''' first trimmed so they do not overlap. Alternate ColGeomDG segments are then sampled outside
    ''' those zones, step points are added at zone edges, and the rows are sorted by height.
    ''' </summary>
    Public Sub GetColVn_As(ByVal Sentido As Integer)
        Try
            Dim ia = 1
            Dim FilasGeom = FormularioPpal.ColGeomDG.RowCount
            Dim Coeficiente As Double()
            Dim EstribosColumnas(0, 5) As Double
            Dim CoordenadasCargas(0) As Double
            Dim Coord As Double
            Dim As_Temp(4) As Double
            Dim Contador = 1
            If FormularioPpal.EstribosColumnasDG.RowCount - 1 >= 0 Then ReDim EstribosColumnas(FormularioPpal.EstribosColumnasDG.RowCount - 1, 5)

            ' Coeficiente(k) is the running sum of the last k ColGeomDG lengths, read from the
            ' bottom row up; lengths 3, 0.5, 3 from top to bottom give 0, 3, 3.5, 6.5.
            ReDim Coeficiente(FormularioPpal.ColGeomDG.RowCount)
            Coeficiente(0) = 0
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 0 Step -1
                Coeficiente(ia) = Coeficiente(ia - 1) + (FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value)
                ia = ia + 1
            Next
            For i = 0 To (FormularioPpal.EstribosColumnasDG.RowCount - 1)
                ' Each zone is stored as start = cell 4 - cell 2 (set to 0.05 when negative), the
                ' midpoint of cells 4 and 5, and end = cell 5 + cell 2, all rounded to 2 decimals.
                EstribosColumnas(i, 0) = Round(CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value) - CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value), 2)
                If EstribosColumnas(i, 0) < 0 Then EstribosColumnas(i, 0) = 0.05
                EstribosColumnas(i, 1) = Round(CDbl(CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value) + CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value)) / 2, 2)
                EstribosColumnas(i, 2) = Round(CDbl(CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value) + CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value)), 2)
                ' Column 3 is the zone's ratio at its midpoint. The guards turn a non-positive
                ' numerator into 0.1 and a non-positive denominator into 99999, so the division
                ' never hits zero and yields a tiny ratio instead.
                As_Temp = GetColShearAs(EstribosColumnas(i, 1), Sentido)
                If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                EstribosColumnas(i, 3) = (As_Temp(0) / As_Temp(1))
                ' Columns 4 and 5 flag that the zone's start or end already meets a neighbour,
                ' which later suppresses the extra step point at that edge.
                EstribosColumnas(i, 4) = 0
                EstribosColumnas(i, 5) = 0
            Next
            ' Where one zone's start or end falls inside another zone, the zone with the larger
            ' ratio keeps the overlap and the other zone's edge moves 0.01 past it; both touching
            ' edges are flagged.
            For i = 0 To (FormularioPpal.EstribosColumnasDG.RowCount - 1)
                For c = 0 To (FormularioPpal.EstribosColumnasDG.RowCount - 1)
                    If i <> c Then
                        If EstribosColumnas(i, 0) >= EstribosColumnas(c, 0) And EstribosColumnas(i, 0) <= EstribosColumnas(c, 2) Then
                            If EstribosColumnas(i, 3) > EstribosColumnas(c, 3) Then
                                EstribosColumnas(c, 2) = EstribosColumnas(i, 0) - 0.01
                            Else
                                EstribosColumnas(i, 0) = EstribosColumnas(c, 2) + 0.01
                            End If
                            EstribosColumnas(i, 4) = 1
                            EstribosColumnas(c, 5) = 1
                        End If
                        If EstribosColumnas(i, 2) >= EstribosColumnas(c, 0) And EstribosColumnas(i, 2) <= EstribosColumnas(c, 2) Then
                            If EstribosColumnas(i, 3) > EstribosColumnas(c, 3) Then
                                EstribosColumnas(c, 0) = EstribosColumnas(i, 2) + 0.01
                            Else
                                EstribosColumnas(i, 2) = EstribosColumnas(c, 0) - 0.01
                            End If
                            EstribosColumnas(i, 5) = 1
                            EstribosColumnas(c, 4) = 1
                        End If
                    End If
                Next
            Next
            ia = 1
            Coord = FormularioPpal.ColGeomDG.Rows(FilasGeom - 1).Cells(1).Value
            ' The size estimate allows four rows per zone plus three per sampled segment, or six
            ' per segment when Av_Vertical row 1 of the current column is non-blank; row 0 and
            ' column 0 stay unused.
            Dim DimLong As Double = UBound(EstribosColumnas) + 1
            DimLong = DimLong * 4 + ((FormularioPpal.ColGeomDG.RowCount - 1) / 2) * 3
            If Av_Vertical(1, ColumnIndex) <> "" Then
                DimLong = UBound(EstribosColumnas) + 1
                DimLong = DimLong * 4 + ((FormularioPpal.ColGeomDG.RowCount - 1) / 2) * 6
            End If

            ReDim ColAsVu(DimLong, 2)
            Dim NVal As Integer, NValPlus As Double
            Dim YAppend As Double
            ' Walks every second geometry row from the bottom, starting with the row above the
            ' last; Coord is the segment base. Each segment is sampled at 0, half and full length
            ' unless a point lies strictly inside a stirrup zone.
            For i = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2
                NVal = 0
                Dim limiteAs = CDbl(FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value)
                Dim multiplic As Double = FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value / 2
                For X = 0 To limiteAs Step multiplic
                    YAppend = Coord + X
                    For o = 0 To UBound(EstribosColumnas)
                        If YAppend > EstribosColumnas(o, 0) And YAppend < EstribosColumnas(o, 2) Then GoTo Sig
                    Next
                    ' The first and last samples are evaluated 0.01 inward, so GetColShearAs reads
                    ' this segment rather than the shared boundary, while the stored height stays
                    ' exact. NVal still counts skipped points because the Sig label increments it.
                    If NVal = 0 Then
                        As_Temp = GetColShearAs(YAppend + 0.01, Sentido)
                    ElseIf NVal = 2 Then
                        As_Temp = GetColShearAs(YAppend - 0.01, Sentido)
                    Else
                        As_Temp = GetColShearAs(YAppend, Sentido)
                    End If
                    If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                    If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                    ColAsVu(ia, 1) = YAppend
                    ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                    ia = ia + 1
Sig:                NVal += 1
                Next
                ' YAppend is the segment top here, so adding the next row's length skips that row.
                ' For example, with bottom length 1 followed by 3 and 0.5, the base is 1, the
                ' samples are 1, 2.5 and 4, and the next base is 4.5.
                Coord = YAppend + FormularioPpal.ColGeomDG.Rows(i - 1).Cells(1).Value
                Contador = Contador + 1
            Next
            ' For each zone, only the first sampled segment (odd Y) that strictly contains its
            ' midpoint receives step points, and then the search stops.
            For i = 0 To UBound(EstribosColumnas)
                Contador = 1
                For Y = 1 To UBound(Coeficiente) - 1 Step 2
                    If EstribosColumnas(i, 1) > Coeficiente(Y) And EstribosColumnas(i, 1) < Coeficiente(Y + 1) Then
                        ' A zone reaching past the segment start is clipped there. A point at the
                        ' segment start takes the zone's value, read just above the midpoint, and
                        ' the start flag is set so no outer step point is added.
                        If EstribosColumnas(i, 0) <= Coeficiente(Y) Then
                            As_Temp = GetColShearAs(EstribosColumnas(i, 1) + 0.01, Sentido)
                            If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                            If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                            ColAsVu(ia, 1) = Coeficiente(Y)
                            ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                            ia = ia + 1
                            EstribosColumnas(i, 4) = 1
                        End If
                        If EstribosColumnas(i, 2) >= Coeficiente(Y + 1) Then
                            As_Temp = GetColShearAs(EstribosColumnas(i, 1), Sentido)
                            If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                            If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                            ColAsVu(ia, 1) = Coeficiente(Y + 1)
                            ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                            ia = ia + 1
                            EstribosColumnas(i, 5) = 1
                        End If
                        ' Inside the segment, a point 0.015 below the zone start carries the value
                        ' at the start itself, unless a neighbour already meets that edge. The
                        ' start then carries the zone's midpoint value, which produces a step. The
                        ' end is handled symmetrically with a point 0.015 above it.
                        If EstribosColumnas(i, 0) >= Coeficiente(Y) Then
                            If EstribosColumnas(i, 4) = 0 Then
                                As_Temp = GetColShearAs(EstribosColumnas(i, 0), Sentido)
                                If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                                If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                                ColAsVu(ia, 1) = EstribosColumnas(i, 0) - 0.015
                                ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                                ia = ia + 1
                            End If
                            As_Temp = GetColShearAs(EstribosColumnas(i, 1), Sentido)
                            If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                            If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                            ColAsVu(ia, 1) = EstribosColumnas(i, 0)
                            ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                            ia = ia + 1
                        End If
                        If EstribosColumnas(i, 2) <= Coeficiente(Y + 1) Then
                            As_Temp = GetColShearAs(EstribosColumnas(i, 1), Sentido)
                            If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                            If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                            ColAsVu(ia, 1) = EstribosColumnas(i, 2)
                            ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                            ia = ia + 1
                            If EstribosColumnas(i, 5) = 0 Then
                                As_Temp = GetColShearAs(EstribosColumnas(i, 2), Sentido)
                                If As_Temp(0) <= 0 Then As_Temp(0) = 0.1
                                If As_Temp(1) <= 0 Then As_Temp(1) = 99999
                                ColAsVu(ia, 1) = EstribosColumnas(i, 2) + 0.015
                                ColAsVu(ia, 2) = As_Temp(0) / As_Temp(1) + As_Temp(4)
                                ia = ia + 1
                            End If
                        End If
                        Exit For
                    End If
                    Contador = Contador + 1
                Next
            Next
            ' Exchange sort of rows 1 to the upper bound by height. Rows of equal height are not
            ' swapped; instead both receive the larger ratio. Unfilled rows keep height 0, so they
            ' sort ahead of positive heights.
            Dim Min, Max, Temp As Double
            Dim MyArray(2) As Double
            Dim Val As Double
            Min = 1
            Max = UBound(ColAsVu)
            For j = Min To Max - 1
                For c = j + 1 To Max
                    If ColAsVu(j, 1) >= ColAsVu(c, 1) Then
                        For i = 1 To 2
                            MyArray(i) = ColAsVu(c, i)
                            If ColAsVu(j, 1) = ColAsVu(c, 1) Then
                                If ColAsVu(j, 2) > ColAsVu(c, 2) Then
                                    Val = ColAsVu(j, 2)
                                Else
                                    Val = ColAsVu(c, 2)
                                End If
                                ColAsVu(j, 2) = Val
                                ColAsVu(c, 2) = Val
                            Else
                                ColAsVu(c, i) = ColAsVu(j, i)
                                ColAsVu(j, i) = MyArray(i)
                            End If

                        Next
                    End If
                Next
            Next

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(19) " & ex.Message & vbNewLine)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the column dropdown with the distinct non-blank values of Av_Vertical row 3 and then
    ''' row 1 across all columns, in first-seen order; list.Contains keeps duplicates out.
    ''' </summary>
    Public Sub FillColumnas()
        Try
            FormularioPpal.RibbonColActual.DropDownItems.Clear()

            Dim list As New Collections.ArrayList()
            For i = 0 To UBound(Av_Vertical, 2)
                If Av_Vertical(3, i) <> Nothing Then
                    If Not list.Contains(Av_Vertical(3, i)) Then list.Add(Av_Vertical(3, i))
                End If
            Next
            For i = 0 To UBound(Av_Vertical, 2)
                If Av_Vertical(1, i) <> Nothing Then
                    If Not list.Contains(Av_Vertical(1, i)) Then list.Add(Av_Vertical(1, i))
                End If
            Next
            For Each ii In list
                Dim itm As New RibbonLabel
                itm.Text = ii
                FormularioPpal.RibbonColActual.DropDownItems.Add(itm)
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(20) " & ex.Message & vbNewLine)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the bounding box of each column's first plan coordinate (rows 26 and 27) and widens
    ''' it. Rows 31 and 32 then receive those coordinates shifted so that the padded minimum corner
    ''' becomes 0,0.
    ''' </summary>
    Public Sub ColumnPlanScale_1()
        Try
            ' Leaves when the first dimension of Av_Vertical has upper bound 0.
            If UBound(Av_Vertical) = 0 Then Exit Sub
            ' The ±9999 starting values are replaced by real coordinates, and columns whose
            ' coordinate list starts blank are skipped.
            CXmin = 9999
            CXmax = -9999
            CYmin = 9999
            CYmax = -9999
            Dim CX, CY As String()
            For n = 0 To UBound(Av_Vertical, 2)
                CX = Split(Av_Vertical(26, n), ",")
                CY = Split(Av_Vertical(27, n), ",")
                If CX(0) = "" Or CY(0) = "" Then Continue For
                If CXmin > CX(0) Then CXmin = CX(0)
                If CXmax < CX(0) Then CXmax = CX(0)
                If CYmin > CY(0) Then CYmin = CY(0)
                If CYmax < CY(0) Then CYmax = CY(0)
                Av_Vertical(31, n) = CX(0)
                Av_Vertical(32, n) = CY(0)
            Next
            ' A zero-width box is widened by 5, then 0.5 is added on every side; X values 2 and 8
            ' give a range of 1.5 to 8.5 and shifted X values of 0.5 and 6.5.
            If CXmin = CXmax Then CXmax = CXmax + 5
            If CYmin = CYmax Then CYmax = CYmax + 5
            CXmin = CXmin - 0.5
            CYmin = CYmin - 0.5
            CXmax = CXmax + 0.5
            CYmax = CYmax + 0.5
            For i = 0 To UBound(Av_Vertical, 2)
                Av_Vertical(31, i) = Av_Vertical(31, i) - CXmin
                Av_Vertical(32, i) = Av_Vertical(32, i) - CYmin
            Next
            ' Upper bound equals the current dropdown count, so Shape has count+1 elements and
            ' reflects whatever FillColumnas last added.
            ReDim Shape(FormularioPpal.RibbonColActual.DropDownItems.Count)
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(21) " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Form selects the progress target: 2 updates I_DIAG's status label, while 1 and 3 update the
    ''' main form's column label; 3 also stores the application in SharedBook.
    ''' </summary>
    Public Sub ExportToExcel(ByVal SheetName As String, ByVal Form As Integer)
        ' Timestamps taken around CreateObject bound the start time of the new Excel process,
        ' which End_Excel_App uses to find and kill it if the export fails.
        datestart = DateTime.Now
        Dim ExcelApp As Excel.Application = CreateObject("Excel.Application")
        dateEnd = DateTime.Now

        Dim workbook As Excel.Workbook = ExcelApp.Workbooks.Add
        Dim worksheet As Excel.Worksheet
        Try
            worksheet = workbook.Sheets.Add(After:=workbook.Sheets(workbook.Sheets.Count))
            worksheet.Name = SheetName
            ' Writes cell by cell and shows progress as the percentage of ExcelData rows written.
            For i As Integer = 0 To UBound(ExcelData)
                For c = 0 To UBound(ExcelData, 2)
                    worksheet.Cells(i + 1, c + 1).value = ExcelData(i, c)
                Next
                If Form = 2 Then
                    I_DIAG.IDToolStripStatusLabel.Text = Round((i / UBound(ExcelData)) * 100, 0) & " %"
                ElseIf Form = 1 Or Form = 3 Then
                    FormularioPpal.ColumnStatusLabel.Text = Round((i / UBound(ExcelData)) * 100, 0) & " % (Exportando)"
                End If
            Next
            If Form = 3 Then SharedBook = ExcelApp
        Catch ex As Exception
            ' On failure, the workbook is closed without saving and the Excel process started in
            ' the timed window is killed before the status is reset and the error logged.
            worksheet = Nothing
            DirectCast(workbook, Excel._Workbook).Close(False)
            End_Excel_App(datestart, dateEnd)
            If Form = 2 Then
                I_DIAG.IDToolStripStatusLabel.Text = LANG_M(53, 3)
            ElseIf Form = 1 Or Form = 3 Then
                FormularioPpal.ColumnStatusLabel.Text = "Listo"
            End If
            FormularioPpal.Consola.AppendText("Error al exportar los datos." & vbNewLine)
            Exit Sub
        End Try
        worksheet = Nothing
        ' Sheets(1) is the workbook's original first sheet, because the data sheet was added after
        ' the last one.
        workbook.Sheets(1).Delete()
        ExcelApp.Visible = True
        If Form = 2 Then
            I_DIAG.IDToolStripStatusLabel.Text = LANG_M(53, 3)
        Else
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
        End If
    End Sub

    ''' <summary>
    ''' Kills the first running EXCEL process whose start time lies between the two timestamps,
    ''' inclusive; at most one process is ended, and nothing happens when none matches.
    ''' </summary>
    Public Sub End_Excel_App(ByVal datestart As DateTime, ByVal dateEnd As DateTime)
        Dim ExcelProcess As Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        For Each item As Process In ExcelProcess
            If item.StartTime >= datestart And item.StartTime <= dateEnd Then
                item.Kill()
                Exit For
            End If
        Next
    End Sub
End Module
