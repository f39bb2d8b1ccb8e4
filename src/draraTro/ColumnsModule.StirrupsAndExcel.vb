Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Math


Partial Module ColumnsModule

    Public Sub GetColCoordinates(Index As Integer)
        Try
            'Almacena en el array "CoordenadasDeEntrePisos":
            'Coordenada en "Y" inicial y final:  CoordenadasDeEntrePisos(z,0)=Coorderenada inicial, CoordenadasDeEntrePisos(z,1)=Coordenada final
            '#Barras en la sección con respecto a la cara inferior. CoordenadasDeEntrePisos(z,2)
            'Coorderenada final en "Y" con respecto al centro del área de la columna.  CoordenadasDeEntrePisos(z,3)
            Dim tmp() As String = Split(Av_Vertical(6, Index), ",")
            Dim z As Integer = 1
            ' Needs an odd item count: a first group of three values, then pairs. E.g. "0,1,2,3,4"
            ' gives rows 0 and 1. Row 0 spans 0 to 3 with its mark at 1, and row 1 spans 3 to 10
            ' with its mark at 6.
            ReDim CoordenadasDeEntrePisos(UBound(tmp) / 2 - 1, 3)
            CoordenadasDeEntrePisos(0, 0) = tmp(0)
            CoordenadasDeEntrePisos(0, 1) = CDbl(tmp(0)) + CDbl(tmp(1)) + CDbl(tmp(2))
            CoordenadasDeEntrePisos(0, 2) = UBound(tmp) - 1
            CoordenadasDeEntrePisos(0, 3) = CDbl(tmp(0)) + CDbl(tmp(1))
            For i = 3 To UBound(tmp) Step 2
                CoordenadasDeEntrePisos(z, 0) = CoordenadasDeEntrePisos(z - 1, 1)
                ' Evaluation runs left to right, so the Double on the left makes each string be
                ' added as a number. Moving the two tmp items to the front would join them as text
                ' before adding.
                CoordenadasDeEntrePisos(z, 1) = CoordenadasDeEntrePisos(z - 1, 1) + (tmp)(i) + (tmp)(i + 1)
                CoordenadasDeEntrePisos(z, 2) = UBound(tmp) - i
                CoordenadasDeEntrePisos(z, 3) = CoordenadasDeEntrePisos(z - 1, 1) + tmp(i)
                z = z + 1
            Next

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(18) " & ex.Message & vbNewLine)

        End Try
    End Sub
    Public Sub GetColVn_As(Sentido As Integer)

        Try


            Dim j As Double
            Dim y As Integer = 1
            Dim z As Integer = 1
            'Obtiene las vertientes
            Dim NumVert As Integer
            NumVert = FormularioPpal.ColGeomDG.RowCount
            Dim CoordY(NumVert) As Double
            Dim ValoresDeLaVertiente(0, 5) As Double
            Dim Interseccion(0) As Double
            Dim Inicio As Double
            Dim ValoresCorte(4) As Double
            If FormularioPpal.EstribosColumnasDG.RowCount - 1 >= 0 Then
                ReDim ValoresDeLaVertiente(FormularioPpal.EstribosColumnasDG.RowCount - 1, 5)
            End If
            CoordY(0) = 0
            ' Almacena las coordenadas en Y de cada tramo de la columna
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 0 Step -1
                ' Heights are stacked from the last grid row to the first, so CoordY(k) is the
                ' running total after k rows. E.g. heights 3, 1, 2 in that order give 0, 3, 4, 6.
                CoordY(z) = CoordY(z - 1) + FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                z = z + 1
            Next
            For i = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                'Coordenada X del rectángulo estribo
                ValoresDeLaVertiente(i, 0) = Round(CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) - CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)), 2)
                If ValoresDeLaVertiente(i, 0) < 0 Then
                    ValoresDeLaVertiente(i, 0) = 0.05
                End If
                ' Column 1 is the midpoint of Cells(4) and Cells(5), the height at which the
                ' zone's ratio is read.
                ValoresDeLaVertiente(i, 1) = Round((CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0))) / 2, 2)
                ' The end extends Cells(5) by the same Cells(2) amount used for the start.
                ValoresDeLaVertiente(i, 2) = Round(CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) + CDbl(FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7)), 2)
                ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 1), Sentido)
                If ValoresCorte(0) <= 0 Then
                    ValoresCorte(0) = 0.1
                End If
                If ValoresCorte(1) <= 0 Then
                    ValoresCorte(1) = 99999 '----------> Establecer valor máximo admisible de acuerdo al tipo de acero?
                End If
                ' The guards keep the division defined: a zero or negative numerator becomes 0.1
                ' and a zero or negative divisor 99999. E.g. 0.1 / 99999 gives about 0.000001.
                ValoresDeLaVertiente(i, 3) = ValoresCorte(0) / ValoresCorte(1)
                'Inicializa condicionales para
                ValoresDeLaVertiente(i, 4) = 0
                ValoresDeLaVertiente(i, 5) = 0
            Next

            ''Verificación de condiciones de interacción según separación de estribos, se hace veriicación entre rectangulos:
            For i = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                ' Every ordered pair is visited and bounds are trimmed in place, so later tests
                ' see bounds already trimmed and the result depends on row order. The zone with
                ' the smaller ratio gives way, leaving a 0.01 gap at the edge of the other.
                For r = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                    'Si es un rectangulo diferente
                    If i <> r Then
                        '----->RECTANGULO "I" EN RECTANGULO "J"
                        'Si la coordenada inicial de I esta entre la coordenada inicial y final de J
                        If ValoresDeLaVertiente(i, 0) >= ValoresDeLaVertiente(r, 0) And ValoresDeLaVertiente(i, 0) <= ValoresDeLaVertiente(r, 2) Then
                            'Si As I > As J
                            If ValoresDeLaVertiente(i, 3) > ValoresDeLaVertiente(r, 3) Then
                                'La coordenada final de J = coord. inicial I - 0.01
                                ValoresDeLaVertiente(r, 2) = ValoresDeLaVertiente(i, 0) - 0.01
                            Else
                                'La coordenada inicial de I = coordenada final de J + 0.01
                                ValoresDeLaVertiente(i, 0) = ValoresDeLaVertiente(r, 2) + 0.01
                            End If
                            ' Column 4 marks that the zone's lower end meets another zone, column
                            ' 5 its upper end. The vertical pass below reads these to decide on
                            ' the extra edge points.
                            ValoresDeLaVertiente(i, 4) = 1
                            ValoresDeLaVertiente(r, 5) = 1
                        End If
                        '----->RECTANGULO "I" EN RECTANGULO "J"
                        If ValoresDeLaVertiente(i, 2) >= ValoresDeLaVertiente(r, 0) And ValoresDeLaVertiente(i, 2) <= ValoresDeLaVertiente(r, 2) Then
                            If ValoresDeLaVertiente(i, 3) > ValoresDeLaVertiente(r, 3) Then
                                ValoresDeLaVertiente(r, 0) = ValoresDeLaVertiente(i, 2) + 0.01
                            Else
                                ValoresDeLaVertiente(i, 2) = ValoresDeLaVertiente(r, 0) - 0.01
                            End If
                            ValoresDeLaVertiente(i, 5) = 1
                            ValoresDeLaVertiente(r, 4) = 1
                        End If
                    End If
                Next
            Next

            ''Obtiene las intérsecciones de la vertiente con cada cambio en la cantidad de acero longitudinal
            'Restauración del valor inicial de "z" para recorrer el vector "ColAsVu"
            z = 1
            Inicio = FormularioPpal.ColGeomDG.Rows(NumVert - 1).Cells(1).Value / IDUnitsConv(0)
            'Asigna el cambio en el array que contendrá la cantidad del acero longitudinal por sección
            'El número de filas que debe contener "ColAsVu" depende de si contiene refuerzo vertical o no
            Dim NumFilas As Double = ((UBound(ValoresDeLaVertiente) + 1) * 4) + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 * 3
            If Av_Vertical(1, ColumnIndex) <> "" Then
                NumFilas = ((UBound(ValoresDeLaVertiente) + 1) * 4) + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 * 6
            End If
            ReDim ColAsVu(NumFilas, 2)
            'Para cada intervalo de cambio de refuerzo longitudinal vertical (min. 3)
            For i = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2
                Dim m As Integer = 0
                'Asigna la longitud de cada tramo de refuerzo longitudinal
                Dim Limite As Double = FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0)
                'Asigna incremento
                Dim Incr As Double = FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value / IDUnitsConv(0) / 2
                'Determina la dirección del incremento
                Dim ascen As Boolean
                ' A negative length makes q count down toward it.
                If Incr >= 0 Then
                    ascen = True
                Else
                    ascen = False
                End If
                Dim q As Double = 0
                'Para la longitud del tramo dividida en el incremento
                While m <= 2 And If(ascen = True, q <= Limite, q >= Limite)
                    'Vertical
                    'Toma la coordenada inicial del tramo y le suma el incremento
                    j = Inicio + q
                    For p = 0 To UBound(ValoresDeLaVertiente)
                        If j > ValoresDeLaVertiente(p, 0) And j < ValoresDeLaVertiente(p, 2) Then
                            ' Only the open interior of a zone is skipped; a sample lying exactly
                            ' on a zone bound is still kept.
                            GoTo Zona_Super
                        End If
                    Next
                    ' Three samples per segment: m = 0, 1, 2 at q = 0, half and full length. The
                    ' end samples are read 0.01 inside, so the value comes from this segment
                    ' rather than its boundary. Samples inside a tie zone are skipped, but m and q
                    ' still advance.
                    If m = 0 Then
                        'En la coordenada inferior de cada campo asigna nuevos valores.
                        ValoresCorte = GetColShearAs(j + 0.01, Sentido)
                    ElseIf m = 2 Then
                        'En la coordenada superior de cada campo asigna nuevos valores.
                        ValoresCorte = GetColShearAs(j - 0.01, Sentido)
                    Else
                        ValoresCorte = GetColShearAs(j, Sentido)
                    End If
                    If ValoresCorte(0) <= 0 Then
                        ValoresCorte(0) = 0.1
                    End If
                    If ValoresCorte(1) <= 0 Then
                        ValoresCorte(1) = 99999 'Establecer valor máximo admisible de acuerdo al tipo de acero?
                    End If
                    'Asigna las coordenadas 'Y' donde se generan cambios
                    ColAsVu(z, 1) = j
                    ' The stored value is the ratio plus the fifth element returned for the same
                    ' height.
                    ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                    z = z + 1
Zona_Super:
                    'Actualizar los incrementos 
                    m = m + 1
                    q += Incr
                End While
                'Actualiza la coordenada inicial para la siguiente iteración
                Inicio = j + (FormularioPpal.ColGeomDG.Rows(i - 1).Cells(1).Value / IDUnitsConv(0))
                y = y + 1
            Next
            ''Se obtiene los puntos en el intervalo del refuerzo vertical
            For i = 0 To UBound(ValoresDeLaVertiente)
                'reinicia controlador para compararlo con el array "CoordY"
                y = 1
                ' Only the first odd interval containing the zone midpoint is handled, because
                ' GoTo Final stops the search. A midpoint exactly on an interval bound matches
                ' none.
                For t = 1 To UBound(CoordY) - 1 Step 2
                    If ValoresDeLaVertiente(i, 1) > CoordY(t) And ValoresDeLaVertiente(i, 1) < CoordY(t + 1) Then
                        'Si Coordenada inicial de estribo es menor que la ir del intervalo
                        If ValoresDeLaVertiente(i, 0) <= CoordY(t) Then
                            'Asigna a la ColAsVu, la nueva As en la coordenada inicial del intervalo del refuerzo vertical
                            'Asigna los valores a la ColAsVu
                            ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 1) + 0.01, Sentido)
                            If ValoresCorte(0) <= 0 Then
                                ValoresCorte(0) = 0.1
                            End If
                            If ValoresCorte(1) <= 0 Then
                                ValoresCorte(1) = 99999
                            End If
                            'Asigna en la ri del intervalo el nuevo valor de "As"
                            'Asigna la ubiación en 'Y'
                            ColAsVu(z, 1) = CoordY(t)
                            ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                            z = z + 1
                            'Actualiza la condición de punto de cambio de acero inferior
                            ValoresDeLaVertiente(i, 4) = 1
                        End If
                        'Si Coordenada final del estribo es mayor que la rf del intervalo
                        If ValoresDeLaVertiente(i, 2) >= CoordY(t + 1) Then
                            ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 1), Sentido)
                            If ValoresCorte(0) <= 0 Then
                                ValoresCorte(0) = 0.1
                            End If
                            If ValoresCorte(1) <= 0 Then
                                ValoresCorte(1) = 99999
                            End If
                            'Asigna en la rf del intervalo el nuevo valor de "As"
                            ColAsVu(z, 1) = CoordY(t + 1)
                            ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                            z = z + 1
                            ValoresDeLaVertiente(i, 5) = 1
                        End If
                        'Si la ri del estribo es mayor que la ri del intervalo
                        'Verifica si la condición ValoresDeLaVertiente(i, 4) = 0 para generar punto(ri intervalo "As" estribo)
                        If ValoresDeLaVertiente(i, 0) >= CoordY(t) Then
                            If ValoresDeLaVertiente(i, 4) = 0 Then
                                ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 0), Sentido)
                                If ValoresCorte(0) <= 0 Then
                                    ValoresCorte(0) = 0.1
                                End If
                                If ValoresCorte(1) <= 0 Then
                                    ValoresCorte(1) = 99999
                                End If
                                ' With no neighbour below, an extra point 0.015 under the zone
                                ' start carries the value read at the start. This gives a second
                                ' point just outside the zone edge.
                                ColAsVu(z, 1) = ValoresDeLaVertiente(i, 0) - 0.015
                                ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                                z = z + 1
                            End If
                            'Asigna As de los estribos cuando la ri est es mayor que la ri del R.V.
                            ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 1), Sentido)
                            If ValoresCorte(0) <= 0 Then
                                ValoresCorte(0) = 0.1
                            End If
                            If ValoresCorte(1) <= 0 Then
                                ValoresCorte(1) = 99999
                            End If
                            ColAsVu(z, 1) = ValoresDeLaVertiente(i, 0)
                            ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                            z += 1
                        End If
                        'Si la rf del estribo es menor que la rf del R.V.
                        If ValoresDeLaVertiente(i, 2) <= CoordY(t + 1) Then
                            'Asigna As de los estribos cuando la rf est es menor que la rf del R.V.
                            ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 1), Sentido)
                            If ValoresCorte(0) <= 0 Then
                                ValoresCorte(0) = 0.1
                            End If
                            If ValoresCorte(1) <= 0 Then
                                ValoresCorte(1) = 99999
                            End If
                            ColAsVu(z, 1) = ValoresDeLaVertiente(i, 2)
                            ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                            z = z + 1
                            'Verifica si la condición ValoresDeLaVertiente(i, 5) = 0 para generar punto(rf intervalo "As" estribo)
                            If ValoresDeLaVertiente(i, 5) = 0 Then
                                ValoresCorte = GetColShearAs(ValoresDeLaVertiente(i, 2), Sentido)
                                If ValoresCorte(0) <= 0 Then
                                    ValoresCorte(0) = 0.1
                                End If
                                If ValoresCorte(1) <= 0 Then
                                    ValoresCorte(1) = 99999
                                End If
                                ' The same applies at the top: a point 0.015 above the zone end
                                ' when no neighbour is above.
                                ColAsVu(z, 1) = ValoresDeLaVertiente(i, 2) + 0.015
                                ColAsVu(z, 2) = ValoresCorte(0) / ValoresCorte(1) + ValoresCorte(4)
                                z = z + 1
                            End If
                        End If
                        GoTo Final
                    End If
                    y = y + 1
                Next
Final:
            Next

            'Organiza la tabla columna de coordenadas "y" de los corte "ColAsVu"
            Dim PrimeraFila As Double = 1
            Dim UltimaFila As Double = UBound(ColAsVu)
            'Matriz para almacenar datos de intercambio
            Dim Cambio(2) As Double
            '--------------
            Dim Dato As Double
            ' Exchange sort ascending by Y from row 1; row 0 is never filled because z starts at
            ' 1. Rows with the same Y both take the larger value and stay as duplicates. Unfilled
            ' rows keep zeros and are sorted with the rest.
            For i = PrimeraFila To UltimaFila - 1
                For s = i + 1 To UltimaFila
                    If ColAsVu(i, 1) >= ColAsVu(s, 1) Then
                        For contC = 1 To 2
                            Cambio(contC) = ColAsVu(s, contC)
                            'Revisa si las coordenadas son iguales
                            If ColAsVu(i, 1) = ColAsVu(s, 1) Then
                                If ColAsVu(i, 2) > ColAsVu(s, 2) Then
                                    Dato = ColAsVu(i, 2)
                                Else
                                    Dato = ColAsVu(s, 2)
                                End If
                                ColAsVu(i, 2) = Dato
                                ColAsVu(s, 2) = Dato
                            Else
                                ColAsVu(s, contC) = ColAsVu(i, contC)
                                ColAsVu(i, contC) = Cambio(contC)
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
    ''' Fills Combo list with different sections of structures
    ''' </summary>
    Public Sub FillColumnas()
        Try
            FormularioPpal.RibbonColActual.DropDownItems.Clear()
            Dim List As New ArrayList
            For i = 0 To UBound(Av_Vertical, 2)
                ' Comparing with Nothing through Object also treats an empty string as Nothing, so
                ' blanks are skipped. Row 3 values are listed before row 1 values, each once, in
                ' order of first appearance.
                If Av_Vertical(3, i) <> Nothing Then
                    If Not (List.Contains(Av_Vertical(3, i))) Then
                        List.Add(Av_Vertical(3, i))
                    End If
                End If

            Next
            For i = 0 To UBound(Av_Vertical, 2)
                If Av_Vertical(1, i) <> Nothing Then
                    If Not (List.Contains(Av_Vertical(1, i))) Then
                        List.Add(Av_Vertical(1, i))
                    End If
                End If

            Next

            For Each Row As Object In List
                Dim RuID As New RibbonLabel
                RuID.Text = Row
                FormularioPpal.RibbonColActual.DropDownItems.Add(RuID)
            Next

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(20) " & ex.Message & vbNewLine)

        End Try
    End Sub
    Public Sub ColumnPlanScale_1()
        Try
            ' A single row in the first dimension means there is no data to place.
            If UBound(Av_Vertical) = 0 Then
                Exit Sub
            End If
            ''-------Para crear el plano en vista de planta--------------
            CXmin = 9999
            CXmax = -9999
            CYmin = 9999
            CYmax = -9999
            Dim CX(), CY() As String 'X and Y position
            For i = 0 To UBound(Av_Vertical, 2)
                CX = Split(Av_Vertical(26, i), ",") 'Column's X position
                CY = Split(Av_Vertical(27, i), ",") 'Column's Y position
                ' Only the first comma item of each position is used; columns without one are
                ' ignored.
                If CX(0) = "" Or CY(0) = "" Then Continue For
                'Posición X
                '_____________________________________________
                'Xmin
                If (CXmin > CX(0)) Then
                    CXmin = CX(0)
                End If
                'Xmax
                If (CXmax < CX(0)) Then
                    CXmax = CX(0)
                End If
                'Ymin
                If (CYmin > CY(0)) Then
                    CYmin = CY(0)
                End If
                'Ymax
                If (CYmax < CY(0)) Then
                    CYmax = CY(0)
                End If
                Av_Vertical(31, i) = CX(0)
                Av_Vertical(32, i) = CY(0)
            Next
            'Achieves drawing a row of columns the same column
            If CXmin = CXmax Then
                CXmax += 5
            End If
            If CYmin = CYmax Then
                CYmax += 5
            End If
            'This is to get better visualization of columns's row
            CXmin -= 0.5
            CYmin -= 0.5
            CXmax += 0.5
            CYmax += 0.5
            For i = 0 To UBound(Av_Vertical, 2)
                Av_Vertical(31, i) -= CXmin
                Av_Vertical(32, i) -= CYmin
            Next
            'Get object instances for 2D Graphic
            ReDim Shape(FormularioPpal.RibbonColActual.DropDownItems.Count)
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(21) " & ex.Message & vbNewLine)

        End Try
    End Sub
    Public Sub ExportToExcel(ByVal SheetName As String, ByVal Form As Integer)
        ' The start and end times bracket CreateObject so End_Excel_App can pick the Excel process
        ' started here if the export fails.
        datestart = DateTime.Now
        Dim objXLApp As Microsoft.Office.Interop.Excel.Application

        objXLApp = CreateObject("Excel.Application")
        dateEnd = DateTime.Now
        Dim objWB As Microsoft.Office.Interop.Excel.Workbook
        Dim objWS As Microsoft.Office.Interop.Excel.Worksheet

        objWB = objXLApp.Workbooks.Add
        Try
            ' The new sheet goes after the last existing one; the first sheet is removed at the
            ' end.
            objWS = objWB.Sheets.Add(, objWB.Sheets(objWB.Sheets.Count))
            objWS.Name = SheetName
            Dim objExcel As Object
            For j = 0 To UBound(ExcelData, 1)
                For k = 0 To UBound(ExcelData, 2)
                    objWS.Cells(j + 1, k + 1).value = ExcelData(j, k)
                Next
                ' Form 2 reports on I_DIAG, while 1 and 3 report on the main form.
                If Form = 2 Then
                    ' Progress per row; e.g. 5 rows give UBound 4, so after row 2 it shows 50 %.
                    I_DIAG.IDToolStripStatusLabel.Text = Math.Round((j / UBound(ExcelData, 1)) * 100, 0) & " %"
                ElseIf Form = 1 Or Form = 3 Then
                    FormularioPpal.ColumnStatusLabel.Text = Math.Round((j / UBound(ExcelData, 1)) * 100, 0) & " % (Exportando)"
                End If
            Next
            If Form = 3 Then
                objExcel = objXLApp
            End If
        Catch ex As Exception
            objWS = Nothing
            ' Closes without saving, then kills the process started in the window. Exit Sub keeps
            ' the success steps from running.
            objWB.Close(False)
            Call End_Excel_App(datestart, dateEnd)
            If Form = 2 Then
                I_DIAG.IDToolStripStatusLabel.Text = LANG_M(53, 3)
            ElseIf Form = 1 Or Form = 3 Then
                FormularioPpal.ColumnStatusLabel.Text = "Listo"
            End If
            FormularioPpal.Consola.AppendText("Error al exportar los datos." & vbNewLine)
            Exit Sub
        End Try
        objWS = Nothing
        ' Removes a sheet the new workbook came with, leaving the data sheet.
        objWB.Sheets(1).Delete
        ' Excel is left open and visible; nothing here closes it.
        objXLApp.Visible = True
        If Form = 2 Then
            I_DIAG.IDToolStripStatusLabel.Text = LANG_M(53, 3)
        Else
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
        End If
    End Sub
    ''' <summary>
    ''' Comando para cerrar aplicaciones excel
    ''' </summary>
    ''' <param name="datestart"></param>
    ''' <param name="dateEnd"></param>
    Public Sub End_Excel_App(ByVal datestart As DateTime, ByVal dateEnd As DateTime)
        Dim myProcess() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        For Each tmpProcess As System.Diagnostics.Process In myProcess
            ' Only the first EXCEL process started within the window is killed. One started
            ' outside it, e.g. opened earlier by the user, is left alone.
            If tmpProcess.StartTime >= datestart And tmpProcess.StartTime <= dateEnd Then
                tmpProcess.Kill()
                Exit For
            Else
                Continue For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Lee de vuelta al editor de datos un libro de Excel exportado con ExportToExcel("DATA", 3): la
    ''' fila 1 de la hoja DATA son los encabezados y la fila i + 2 vuelve a la fila i de la tabla.
    ''' </summary>
    Public Sub ReadFromExcel()
        Dim Abrir As New OpenFileDialog With {.Filter = "Libro de Excel (*.xlsx)|*.xlsx"}
        If Abrir.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim objXLApp As Microsoft.Office.Interop.Excel.Application = CreateObject("Excel.Application")
        Dim objWB As Microsoft.Office.Interop.Excel.Workbook = objXLApp.Workbooks.Open(Abrir.FileName)
        Try
            Dim objWS As Microsoft.Office.Interop.Excel.Worksheet = objWB.Sheets("DATA")
            For i = 0 To EditorDinamicoDatos.EditorDG.RowCount - 1
                For j = 0 To EditorDinamicoDatos.EditorDG.ColumnCount - 1
                    EditorDinamicoDatos.EditorDG.Rows(i).Cells(j).Value = objWS.Cells(i + 2, j + 1).Value
                Next
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al importar los datos. " & ex.Message & vbNewLine)
        End Try
        objWB.Close(False)
    End Sub
End Module
