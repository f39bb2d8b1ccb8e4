' Turns the column-geometry grid into comma-separated strings kept in the shared Av_Vertical
' table, and measures the longitudinal steel available at a given height for the column selected
' by ColumnIndex. WriteColGeom writes rows 4, 6, 7 and 8 of Av_Vertical and then calls
' ActualizarZ, which rebuilds the cumulative heights in row 30 from the row 6 string, so row 6
' must be written first. GetColSteel and GetWallEndSteel read those rows together with the
' placed-reinforcement grid, the bar table in Settings.DG and the module-level arrays
' CoordenadasDeEntrePisos, BarrasEmpalmaCon and Mallas. Each procedure catches its errors and
' writes them to the form console instead of raising them.
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports Newtonsoft.Json
Imports devDept.Eyeshot.Entities
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Web.WebView2
Imports devDept.Eyeshot.Control
Imports System.Drawing.Drawing2D
Imports devDept.Graphics
Imports devDept.Eyeshot.Translators
Imports System.Drawing.Imaging
Imports WallFunctions

Partial Module DataRCB

    ''' <summary>
    ''' Reads ColGeomDG from the last row upward, so each string starts with the bottom row of the
    ''' grid. Locs takes every second row starting at the last one, plus row 0. Dists and NumBars
    ''' take the row just before each of those. With 5 rows, Locs uses rows 4, 2 and 0, Dists and
    ''' NumBars use rows 3 and 1, and Diams uses all five.
    ''' </summary>
    Public Sub WriteColGeom()
        Try
            Dim Diams As String = Nothing
            Dim Locs As String = Nothing
            Dim Dists As String = Nothing
            Dim NumBars As String = Nothing
            Dim refsplit() As String
            ' Row 9 holds the floor names joined by dashes, and the number at the start of a grid
            ' reference is a 1-based position in this list.
            Dim pisos() As String = Split(Av_Vertical(9, ColumnIndex), "-")

            'Extracción y Actualización de datos en vector general
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 0 Step -1
                ' Every row contributes its column-1 value, so Diams has one entry per row, and
                ' ActualizarZ later pairs these entries up.
                Diams = Diams & FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value & ","
            Next
            ' VB treats Nothing as an empty string when comparing Strings, so the trailing comma
            ' is stripped only when something was appended.
            If Diams <> Nothing Then
                Diams = Diams.Remove(Diams.Length - 1) 'Elimino última coma 
            End If
            For i = FormularioPpal.ColGeomDG.RowCount - 1 To 1 Step -2
                Locs = Locs & FormularioPpal.ColGeomDG.Rows(i).Cells(0).Value & ","
                Dists = Dists & FormularioPpal.ColGeomDG.Rows(i - 1).Cells(2).Value & ","
                ' Split with no delimiter breaks on spaces, and only the first token is used, as a
                ' 1-based floor number: a reference starting with 3 selects pisos(2). A
                ' non-numeric token or one past the end of the list throws, and the Catch reports
                ' it.
                refsplit = Split(FormularioPpal.ColGeomDG.Rows(i - 1).Cells(3).Value)
                NumBars = NumBars & pisos(refsplit(0) - 1) & ","
            Next
            ' Row 0 is added outside the loop, so with an odd row count Locs ends with one more
            ' entry than Dists and NumBars.
            Locs = Locs & FormularioPpal.ColGeomDG.Rows(0).Cells(0).Value & ","
            ' Locs always holds at least the comma appended on the line above, so this trim always
            ' runs.
            If Locs <> Nothing Then
                Locs = Locs.Remove(Locs.Length - 1)
            End If
            If Dists <> Nothing Then
                Dists = Dists.Remove(Dists.Length - 1)
            End If
            If NumBars <> Nothing Then
                NumBars = NumBars.Remove(NumBars.Length - 1)
            End If


            ' A comma list in the ribbon box names a group of columns. Each name is matched
            ' against row 3 of Av_Vertical and every matching column receives the same strings,
            ' while an empty box updates only ColumnIndex.
            If FormularioPpal.RibbonGrupoColActual.TextBoxText <> "" Then
                Dim Pts() As String = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")
                For i = 0 To UBound(Pts)
                    For j = 0 To UBound(Av_Vertical, 2)
                        If Av_Vertical(3, j) = Pts(i) Then
                            Av_Vertical(4, j) = Locs
                            Av_Vertical(6, j) = Diams
                            Av_Vertical(7, j) = Dists
                            Av_Vertical(8, j) = NumBars
                            ActualizarZ(j)
                            ' Rows 9 to 18 are copied from the current column, so each group
                            ' member also shares the floor list behind NumBars and the dimension
                            ' and reinforcement strings that the steel functions read.
                            For v = 9 To 18
                                Av_Vertical(v, j) = Av_Vertical(v, ColumnIndex)
                            Next
                            ' For each name in the list, only the first column with that name is
                            ' updated.
                            Exit For
                        End If
                    Next
                Next
            Else
                Av_Vertical(4, ColumnIndex) = Locs
                Av_Vertical(6, ColumnIndex) = Diams
                Av_Vertical(7, ColumnIndex) = Dists
                Av_Vertical(8, ColumnIndex) = NumBars
                ' ActualizarZ runs after row 6 is written because it derives row 30 from that
                ' string.
                ActualizarZ(ColumnIndex)
            End If


        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(16) " & ex.Message & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds row 30 as a running total. The first existing value is kept as the base, and each
    ''' pair of row 6 entries at positions 1-2, 3-4 and so on is added to it. For example, base 0
    ''' and row 6 "0.2,2.5,0.5,3,0.5" give "0,3,6.5," with the trailing comma kept. Row 6 needs an
    ''' odd number of entries, or the last pair reads past the array and throws.
    ''' </summary>
    Public Sub ActualizarZ(Index As Integer)
        Dim Temp11() As String = Split(Av_Vertical(30, Index), ",")
        Av_Vertical(30, Index) = Temp11(0)
        ' CDbl parses with the current culture, so the base value must use that culture's decimal
        ' separator.
        Dim Temp13 As Double = CDbl(Temp11(0))
        Av_Vertical(30, Index) = Temp13 & ","

        Dim Temp12() As String = Split(Av_Vertical(6, Index), ",")
        For j = 1 To UBound(Temp12) Step 2
            Temp13 = Temp13 + CDbl(Temp12(j)) + CDbl(Temp12(j + 1))
            Av_Vertical(30, Index) = Av_Vertical(30, Index) & Temp13 & ","
        Next
    End Sub

    ''' <summary>
    ''' Returns the longitudinal steel area at height Y for ColumnIndex as a boxed Double. It sums
    ''' three sources: placed bars whose effective span contains Y, splice bars, and, for complex
    ''' geometry, a mesh-derived term. VectorPosition is only passed on to RefuerzoVertDisponible.
    ''' </summary>
    Public Function GetColSteel(Y As Double, VectorPosition As Integer) As Object

        'Y es la altura donde se medirá la cantidad de acero
        'Retorna el Area de acero longitudinal disponible en la altura indicada [m2]
        Dim Area As Double
        Dim ColSteel As New ArrayList
        Dim Dias() As String = Split(Av_Vertical(21, ColumnIndex), ",")
        Dim Av_cols() As String = Split(Av_Vertical(8, ColumnIndex), ",")
        Dim Pisos() As String = Split(Av_Vertical(9, ColumnIndex), "-")
        Dim Refuerzos() As String = Split(Av_Vertical(13, ColumnIndex), "-")
        Dim Diams() As String
        Dim Dmax_bajo, Dmax_sobre, Dh, Lx, Ly As Double
        Dim AvDiams() As String
        Dim BLocs() As String
        Dim BConts As New ArrayList
        Dim DiamWrited, NumBarRed As Integer
        Dim TempSplit() As String
        Dim RecX, RecY As Double
        Dim LongiMax As Integer


        ' Y is rounded to 4 decimals before the span comparisons below and to 3 decimals in the
        ' interval search.
        Y = Math.Round(Y, 4)
        'para cada elemento de la lista de refuerzos
        Try
            For ii = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                ' When cell 4 or cell 5 reads "90", the span is shortened by column 5 of the bar's
                ' Settings.DG row. The test below then accepts Y between the start height in cell
                ' 3 and that start plus the length in cell 2, minus those deductions. For example,
                ' start 3.0, length 3.5 and one deduction of 0.3 give 3.0 to 6.2.
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(4).Value = "90" Then
                    Dmax_bajo = Settings.DG.Rows(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(1).Value)).Cells(5).Value
                Else
                    Dmax_bajo = 0
                End If
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(5).Value = "90" Then
                    Dmax_sobre = Settings.DG.Rows(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(1).Value)).Cells(5).Value
                Else
                    Dmax_sobre = 0
                End If

                'si la altura buscada esta en el intervalo del refuerzo ii y no ha sido sumado en el totalizador
                If Y >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(3).Value) And Y <= (CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(3).Value) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(2).Value) - Dmax_bajo - Dmax_sobre) And (Not ColSteel.Contains(ii)) Then

                    ' Without complex geometry, BarrasEmpalmaCon is searched for a splice whose
                    ' open range (columns 2 and 3) contains Y and that involves row ii, either by
                    ' its own index or through column 0. Its column-1 area is added once, and both
                    ' indexes go into ColSteel so that later rows with those indexes fail the
                    ' entry test.
                    If Av_Vertical(1, ColumnIndex) = "" Then

                        'Colector de refuerzo de empalme sin botón

                        'Consultar si el refuerzo dispuesto en la malla ii ya ha sido asigando uno de empalme
                        'debo comprobar si el refuerzo ii ya fue sumado
                        For i = 0 To UBound(BarrasEmpalmaCon, 1)

                            If Y > BarrasEmpalmaCon(i, 2) And Y < BarrasEmpalmaCon(i, 3) Then
                                'la barra de empalme coincide con la del columna
                                If ii = i Or ii = BarrasEmpalmaCon(i, 0) Then
                                    Area = Area + BarrasEmpalmaCon(i, 1)
                                    'el refuerzo i hace contacto con la barra empalme
                                    'i se suma al totalizador y se eliminan los posibles ii refuerzos de la lista
                                    ColSteel.Add(BarrasEmpalmaCon(i, 0))
                                    ColSteel.Add(i)
                                    ' Jumping to EndLoop skips the normal per-row addition, so a
                                    ' spliced row contributes only the splice area.
                                    GoTo EndLoop
                                End If
                            End If
                        Next
                    End If

                    ' Cell 0 holds the bar count of row ii, and cell 6 holds the key passed to
                    ' RefuerzoVertDisponible and stored in BConts.
                    NumBarRed = FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(0).Value

                    'verificamos si la basrra ya fue diseñada 
                    If BConts.Contains(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(6).Value) Then
                    Else

                        'Se verifica que la barra hace contacto con un refuerzo disponible
                        If NumBarRed >= RefuerzoVertDisponible(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(6).Value, VectorPosition) Then
                            ' The count is capped at the value RefuerzoVertDisponible returns, and
                            ' only then is the key stored. Later rows with the same key therefore
                            ' add nothing, while a row below the cap leaves the key open for
                            ' further rows.
                            NumBarRed = RefuerzoVertDisponible(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(6).Value, VectorPosition)
                            BConts.Add(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(6).Value)
                        End If
                        ' Bar area is column 2 of the Settings.DG row named by cell 1, multiplied
                        ' by the possibly capped count.
                        Area = (Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(ii).Cells(1).Value).Cells(2).Value * NumBarRed) + Area
                        ColSteel.Add(ii)

                    End If

                End If
EndLoop:
            Next


            'GEOMETRIAS COMPLEJAS
            'Importo los datos de la malla que genero la geometría compleja
            'SI HAY COLUMNAS GEOMETRIAS COMPLEJAS
            If Av_Vertical(1, ColumnIndex) <> "" And UBound(CoordenadasDeEntrePisos, 1) = UBound(Dias, 1) Then

                'Importo geometría compleja
                For i = 0 To UBound(CoordenadasDeEntrePisos, 1) Step 1

                    ' Reached only when row 1 of the column is non-empty and the interfloor table
                    ' has as many rows as the row 21 list. The first interval whose ends, widened
                    ' by 0.1, bracket Y is used, and then the loop exits.
                    If (CoordenadasDeEntrePisos(i, 0) - 0.1) < Math.Round(Y, 3) And (CoordenadasDeEntrePisos(i, 3) + 0.1) > Math.Round(Y, 3) Then

                        'Nombres de los muros que confluyen en un elemento complejo
                        Diams = Split(Dias(i), "_")

                        'Si la conexión tiene diametro
                        If Diams(0) <> "" And UBound(Diams, 1) = 2 Then

                            'Busco la ubicación del refuerzo longitudinal en el piso en donde se encuentra la geometría compleja
                            For ik = 0 To UBound(Pisos)
                                ' If no floor name matches, LongiMax keeps its previous value,
                                ' which starts at 0.
                                If Av_cols(i) = Pisos(ik) Then
                                    LongiMax = ik
                                    Exit For
                                End If
                            Next

                            'CALCULO DE BARRAS LONGITUDINALES
                            TempSplit = Split(Av_Vertical(14, ColumnIndex), "-")
                            'Separo las dimensiones del muro que genera la geometría compleja 
                            TempSplit = Split(TempSplit(LongiMax), "x")
                            Refuerzos = Split(Av_Vertical(13, ColumnIndex), "-")
                            Refuerzos = Split(Refuerzos(LongiMax), "_")
                            RecY = 0
                            RecX = 0
                            Dh = 0
                            Dmax_sobre = 0

                            ' Each "_"-separated entry of the row 13 string for that floor is a
                            ' coordinate list. Entries with at least three values add |b2-b0| to
                            ' RecY and |b5-b3| to RecX, and the largest of each is tracked.
                            For ik = 0 To UBound(Refuerzos)
                                BLocs = Split(Refuerzos(ik), ",")
                                If UBound(BLocs) >= 2 Then
                                    RecY = RecY + Abs(CDbl(BLocs(2)) - CDbl(BLocs(0)))
                                    RecX = RecX + Abs(CDbl(BLocs(5)) - CDbl(BLocs(3)))
                                    If Abs(CDbl(BLocs(2)) - CDbl(BLocs(0))) > Dh Then
                                        Dh = Abs(CDbl(BLocs(2)) - CDbl(BLocs(0)))
                                    End If
                                    If Abs(CDbl(BLocs(5)) - CDbl(BLocs(3))) > Dmax_sobre Then
                                        Dmax_sobre = Abs(CDbl(BLocs(5)) - CDbl(BLocs(3)))
                                    End If
                                End If
                            Next

                            ' A sum of absolute values is never smaller than its largest term, so
                            ' after these checks Dh equals RecY and Dmax_sobre equals RecX.
                            If RecX > Dmax_sobre Then
                                Dmax_sobre = RecX
                            End If
                            If RecY > Dh Then
                                Dh = RecY
                            End If


                            'determinando el diámetro a partir del cual se calcula el área útil
                            If CDbl(TempSplit(0)) > CDbl(TempSplit(1)) Then
                                ' Uses the longer side of the row 14 "AxB" dimensions, divided by
                                ' 100 and reduced by twice the wall cover. It also subtracts the
                                ' matching total, Dh for the first side or Dmax_sobre for the
                                ' second, plus a further 0.2 when that total is non-zero.
                                Lx = (CDbl(TempSplit(0)) / 100) - (Settings.RecubrimientoMurosTXT.Value * 2) - Dh
                                'Descuento doble recubrimiento de muros
                                If Dh > 0 Then
                                    Lx = Lx - 0.2
                                End If
                            Else
                                Lx = (CDbl(TempSplit(1)) / 100) - (Settings.RecubrimientoMurosTXT.Value * 2) - Dmax_sobre
                                'Descuento doble recubrimiento de muros
                                If Dmax_sobre > 0 Then
                                    Lx = Lx - 0.2
                                End If
                            End If
                            Ly = 0
                            ' When Lx is below 0.35, Ly stays 0 and the mesh adds nothing.
                            ' Otherwise the bar count is the clear length divided by the spacing
                            ' in Mallas(3, d), plus 0.5, rounded with Math.Round's default
                            ' banker's rounding. For example, Lx 1.9, cover 0.05 and spacing 0.2
                            ' give (1.9-0.1)/0.2+0.5 = 9.5, which rounds to 10.
                            If Lx >= 0.35 Then 'Chequeo tamaño mínimo para colocar bastón
                                Ly = (Lx - (Settings.RecubrimientoMurosTXT.Value * 2)) / Mallas(3, CInt(Diams(2))) + 1 - 0.5
                                Ly = Round(Ly, 0) 'rounding the centre grid number
                            End If
                            ' Each of the Ly bars adds a circle area with diameter Mallas(1,
                            ' d)/10. The sum is scaled by the first "_" field of Dias(i), which VB
                            ' converts from text implicitly.
                            Area = Area + ((Ly * PI / 4 * (Mallas(1, CInt(Diams(2))) / 10) ^ 2) * Diams(0))
                        End If
                        Exit For
                    End If
                Next
            Else
                'cuando la column no es geometría compleja o las muros que interceptan en el elemento no tiene diámetro

            End If
            'cuando el refuerzo buscado no se ha dispuesto en la geometría se asigna el valor 0.1

            If Area = 0 Then
                ' A zero total becomes 0.1, and the Catch applies the same floor, so this function
                ' never returns exactly zero.
                Area = 0.1
            End If
            GetColSteel = Area
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al calcular el acero de la columna " & ex.Message & vbCrLf)
            'cuando el refuerzo buscado no se ha dispuesto en la geometría se asigna el valor 0.1
            If Area = 0 Then
                Area = 0.1
            End If
            GetColSteel = Area
        End Try

    End Function


    ''' <summary>
    ''' Returns the smaller of the steel areas lying within D_end of either end of the wall section
    ''' at height Y. The first pass counts, per bar type, the row 16 bars near each end. The second
    ''' pass multiplies those counts by the bar area of every placed-reinforcement row whose span
    ''' contains Y.
    ''' </summary>
    Public Function GetWallEndSteel(Y As Double, D_end As Double) As Object
        'ESTA FUNCION RETORNA EL AREA DE ACERO EN LOS EXTREMOS DEL MURO HASTA EN D_end [m2] A LO LARGO DE LA ALTURA
        Dim Dmax_bajo, Dmax_sobre As Double
        Dim Area2, Area1, Area As Double
        Dim ColSteel As New ArrayList
        Dim Av_cols() As String = Split(Av_Vertical(8, ColumnIndex), ",") 'Areadecolumnas
        Dim pisos() As String = Split(Av_Vertical(9, ColumnIndex), "-") 'Piso de las columnas
        Dim Refuerzos() As String
        Dim dist() As String
        Dim w1, h1 As Double
        ' The counts are indexed by the bar type stored as the third value of each row 16 triple,
        ' so a type above MaxNumTipCol throws.
        Dim n1(MaxNumTipCol) As Integer
        Dim n2(MaxNumTipCol) As Integer
        Dim cuenta As Integer
        Dim ValsX() As String = Split(Av_Vertical(19, ColumnIndex), ",")
        Dim ValsY() As String = Split(Av_Vertical(20, ColumnIndex), ",")

        Try
            For i = 0 To UBound(CoordenadasDeEntrePisos, 1)
                ' Uses the same interval search as GetColSteel, and only the first interfloor
                ' range bracketing Y is processed.
                If (CoordenadasDeEntrePisos(i, 0) - 0.1) < Math.Round(Y, 3) And (CoordenadasDeEntrePisos(i, 3) + 0.1) > Math.Round(Y, 3) Then
                    For j = 0 To UBound(pisos) Step 1
                        If Av_cols(i) = pisos(j) Then
                            cuenta = j
                            Exit For
                        End If
                    Next
                    Refuerzos = Split(Av_Vertical(14, ColumnIndex), "-")
                    Refuerzos = Split(Refuerzos(cuenta), "x")
                    dist = Split(Av_Vertical(16, ColumnIndex), "-") 'Refuerzo longitudinal
                    dist = Split(dist(cuenta), ",")
                    ' With fewer than three values there is no complete triple, so both count
                    ' arrays stay zero and the result is 0.
                    If UBound(dist) < 2 Then
                        Exit For
                    End If
                    ' ValsX and ValsY give the section position for interval i. Subtracting each
                    ' dimension divided by 200, which is half of it after the /100 scaling, gives
                    ' the left and lower edges.
                    w1 = CDbl(ValsX(i)) - (CDbl(Refuerzos(0)) / 200)
                    h1 = CDbl(ValsY(i)) - (CDbl(Refuerzos(1)) / 200)
                    ' Row 16 is read as x,y,type triples, and the longer side decides which
                    ' coordinate is tested. A bar closer than D_end to the near edge counts in n1;
                    ' otherwise, a bar closer than D_end to the far edge counts in n2. Because of
                    ' the ElseIf, when D_end exceeds half the length a bar is counted only at the
                    ' first end.
                    For k = 0 To UBound(dist) Step 3
                        If CDbl(Refuerzos(0)) > CDbl(Refuerzos(1)) Then
                            If CDbl(dist(k)) - w1 < D_end Then
                                n1(dist(k + 2)) += 1
                            ElseIf CDbl(dist(k)) - w1 > ((CDbl(Refuerzos(0)) / 100) - D_end) Then
                                n2(dist(k + 2)) += 1
                            End If
                        Else
                            If CDbl(dist(k + 1)) - h1 < D_end Then
                                n1(dist(k + 2)) += 1
                            ElseIf CDbl(dist(k + 1)) - h1 > ((CDbl(Refuerzos(1)) / 100) - D_end) Then
                                n2(dist(k + 2)) += 1
                            End If
                        End If
                    Next
                    Exit For
                End If
            Next

            For i = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    Dmax_bajo = Settings.DG.Rows(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value)).Cells(5).Value
                Else
                    Dmax_bajo = 0
                End If
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    Dmax_sobre = Settings.DG.Rows(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value)).Cells(5).Value
                Else
                    Dmax_sobre = 0
                End If
                ' Applies the same deductions and span test as GetColSteel, but without the
                ' ColSteel check, the splice table or the availability cap.
                If Y >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value) And Y <= (CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(2).Value) - Dmax_bajo - Dmax_sobre) Then
                    ' Cell 6 selects the per-type count, so a row adds its bar area once for every
                    ' bar of that type near each end.
                    Area1 = (Settings.DG.Rows(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value)).Cells(2).Value * n1(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(6).Value))) + Area1
                    Area2 = (Settings.DG.Rows(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value)).Cells(2).Value * n2(CInt(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(6).Value))) + Area2
                End If
            Next
            ' The smaller end total is returned. For example, 4.0 and 2.5 return 2.5.
            If Area1 < Area2 Then
                Area = Area1
            Else
                Area = Area2
            End If
            GetWallEndSteel = Area
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al calcular el acero de extremo del muro " & ex.Message & vbCrLf)
            ' Area is assigned only just before the normal return, so an error returns 0 here,
            ' whereas GetColSteel falls back to 0.1.
            GetWallEndSteel = Area
        End Try
    End Function


End Module
