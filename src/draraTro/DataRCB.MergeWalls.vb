' Builds the outline of one wall's section at one level by merging the plan rectangles of every
' Av_Vertical column whose row 1 equals the given wall name. Each rectangle becomes four directed
' edges. Edges covered by a collinear edge are dropped, and crossings between horizontal and
' vertical edges are added as new points. Edges holding those points are then shortened or split,
' and pieces lying inside another rectangle are discarded. The surviving edges are chained end to
' start into a loop, whose vertices are returned while the centre of their bounding box is written
' to VerticalDrawing.
Partial Module DataRCB
    ''' <summary>
    ''' Returns a Double array laid out as x0, y0, x1, y1 and so on. When no column matches, or a
    ''' section size cannot be read, it returns a one-element array holding 0, and the centre fields
    ''' are not set.
    ''' </summary>
    Public Function MergeWalls(Nivel As Integer, MuroActual As String)
        Dim MurosComprobados As New ArrayList
        Dim cuenta, LineasEliminadas As Integer
        Dim ArrayCoordsMuro(,) As Double
        Dim IndexLineasMuro(,) As Double
        Dim IndexDelPath(,) As Double
        Dim IndexPoligonoSeccion(,) As Double
        Dim InterseccionSegmentos(,) As Double
        Dim VectorBase(), Aux(), PuntosIncluidosMuroActual(), CoordenadaEvaluada() As String
        Dim CoordenadasPlanta() As String, IndexCoords() As String
        Dim ArrListCoords As New ArrayList
        Dim Cnt, lCnt, CntMuro As Integer
        Dim ArrayRetornoError(0) As Double
        ' One column per wall, holding xmin, xmax, ymin and ymax of its rectangle, used later to
        ' test whether a piece of edge lies inside some wall.
        Dim UMAP(0, 0) As Double
        Dim DxMenor As Double
        Dim DyMenor As Double
        Dim DxMayor As Double
        Dim DyMayor As Double
        'Validación de muro para cada elemento almacenado en el arreglo del vector de muros
        For Cnt = 0 To UBound(Av_Vertical, 2)
            ' Keeps columns of this wall whose row 7 list has an entry at position Nivel. Rows 8,
            ' 19 and 20 are also indexed by Nivel below, so they are expected to be at least as
            ' long.
            If Av_Vertical(1, Cnt) = MuroActual Then
                PuntosIncluidosMuroActual = Split(Av_Vertical(7, Cnt), ",")
                If Nivel <= UBound(PuntosIncluidosMuroActual, 1) Then
                    If MurosComprobados.Contains(Cnt) = False Then
                        MurosComprobados.Add(Cnt)
                    End If
                End If
            End If
        Next
        If MurosComprobados.Count = 0 Then
            Return ArrayRetornoError
        End If
        'Generación de arreglos con la información del  vector requerida para generar el poligono de la sección
        ReDim UMAP(3, MurosComprobados.Count - 1)
        ' Each wall contributes four corners and four edges to the first two arrays, and two edges
        ' to each of the next two.
        ReDim ArrayCoordsMuro(1, (MurosComprobados.Count * 4) - 1)
        ReDim IndexLineasMuro(4, (MurosComprobados.Count * 4) - 1)
        ReDim IndexPoligonoSeccion(1, (MurosComprobados.Count * 2) - 1)
        ReDim InterseccionSegmentos(1, (MurosComprobados.Count * 2) - 1)

        For Each i In MurosComprobados
            'Obtención de coordenadas en planta y sección del muro
            CoordenadasPlanta = Split(Av_Vertical(19, i), ",")          'Obtención de las coordenadas en eje X en planta.
            IndexCoords = Split(Av_Vertical(20, i), ",")                'Obtención de las coordenadas en eje Y en planta.
            VectorBase = Split(Av_Vertical(8, i), ",")                  'Obtención de los vectores base para el muro en cuestión.
            Aux = Split(Av_Vertical(9, i), "-")                         'Obtención de las secciones del muro.
            CoordenadaEvaluada = Split(Av_Vertical(14, i), "-")         'Obtención de las dimensiones en planta del muro.
            'Validación de vector base.
            For Cnt = 0 To UBound(Aux, 1)
                ' Finds the position of this level's base vector among the sections in row 9. The
                ' size at the same position in row 14, two numbers joined by x, gives the
                ' rectangle's width and depth.
                If VectorBase(Nivel) = Aux(Cnt) Then
                    CoordenadaEvaluada = Split(CoordenadaEvaluada(Cnt), "x")
                    Exit For
                End If
            Next
            ' When no section matched, Cnt ends past the last index and CoordenadaEvaluada is cut
            ' to one element, so the check below fails. The same happens when the size does not
            ' split into exactly two parts.
            If Cnt > UBound(Aux, 1) Then
                ReDim CoordenadaEvaluada(0)
            End If
            'Validación de coordenadas para generar el polígono
            If UBound(CoordenadaEvaluada, 1) <> 1 Then
                MsgBox("Error al obtener las coordenadas en planta del muro. Revise el elemento " & Av_Vertical(3, i), vbCritical)
                Return ArrayRetornoError
            End If
            ' Corners are stored counterclockwise from the lower left: cuenta (xmin, ymin), +1
            ' (xmax, ymin), +2 (xmax, ymax), +3 (xmin, ymax). Each offset is the size divided by
            ' 200; for example, centre x 5 and width 30 give 4.85 and 5.15. Rounding to three
            ' decimals keeps coinciding coordinates equal for the exact comparisons used later.
            ArrayCoordsMuro(0, cuenta) = Math.Round((CoordenadasPlanta(Nivel) - CoordenadaEvaluada(0) / 200), 3)
            ArrayCoordsMuro(0, cuenta + 1) = Math.Round((CoordenadasPlanta(Nivel) + CoordenadaEvaluada(0) / 200), 3)
            ArrayCoordsMuro(0, cuenta + 2) = Math.Round((CoordenadasPlanta(Nivel) + CoordenadaEvaluada(0) / 200), 3)
            ArrayCoordsMuro(0, cuenta + 3) = Math.Round((CoordenadasPlanta(Nivel) - CoordenadaEvaluada(0) / 200), 3)
            ArrayCoordsMuro(1, cuenta) = Math.Round((IndexCoords(Nivel) - CoordenadaEvaluada(1) / 200), 3)
            ArrayCoordsMuro(1, cuenta + 1) = Math.Round((IndexCoords(Nivel) - CoordenadaEvaluada(1) / 200), 3)
            ArrayCoordsMuro(1, cuenta + 2) = Math.Round((IndexCoords(Nivel) + CoordenadaEvaluada(1) / 200), 3)
            ArrayCoordsMuro(1, cuenta + 3) = Math.Round((IndexCoords(Nivel) + CoordenadaEvaluada(1) / 200), 3)

            ' Edge rows: 0 start, 1 end, 2 direction (1 toward larger coordinates for bottom and
            ' right edges, 2 toward smaller for top and left), 3 and 4 the endpoints with the
            ' smaller and larger coordinate, so range tests ignore direction. Later, 999 in rows 0
            ' and 1 marks a removed edge, and 3 in row 2 marks an edge replaced by its pieces.
            IndexLineasMuro(0, cuenta) = cuenta
            IndexLineasMuro(1, cuenta) = cuenta + 1
            IndexLineasMuro(2, cuenta) = 1
            IndexLineasMuro(3, cuenta) = cuenta
            IndexLineasMuro(4, cuenta) = cuenta + 1
            IndexLineasMuro(0, cuenta + 1) = cuenta + 1
            IndexLineasMuro(1, cuenta + 1) = cuenta + 2
            IndexLineasMuro(2, cuenta + 1) = 1
            IndexLineasMuro(3, cuenta + 1) = cuenta + 1
            IndexLineasMuro(4, cuenta + 1) = cuenta + 2
            IndexLineasMuro(0, cuenta + 2) = cuenta + 2
            IndexLineasMuro(1, cuenta + 2) = cuenta + 3
            IndexLineasMuro(2, cuenta + 2) = 2
            IndexLineasMuro(3, cuenta + 2) = cuenta + 3
            IndexLineasMuro(4, cuenta + 2) = cuenta + 2
            IndexLineasMuro(0, cuenta + 3) = cuenta + 3
            IndexLineasMuro(1, cuenta + 3) = cuenta
            IndexLineasMuro(2, cuenta + 3) = 2
            IndexLineasMuro(3, cuenta + 3) = cuenta
            IndexLineasMuro(4, cuenta + 3) = cuenta + 3

            ' Horizontal edges are listed left to right and vertical edges bottom to top, so the
            ' crossing test can treat them as ordered ranges.
            IndexPoligonoSeccion(0, lCnt) = cuenta
            IndexPoligonoSeccion(1, lCnt) = cuenta + 1
            InterseccionSegmentos(0, lCnt) = cuenta + 1
            InterseccionSegmentos(1, lCnt) = cuenta + 2

            IndexPoligonoSeccion(0, lCnt + 1) = cuenta + 3
            IndexPoligonoSeccion(1, lCnt + 1) = cuenta + 2
            InterseccionSegmentos(0, lCnt + 1) = cuenta
            InterseccionSegmentos(1, lCnt + 1) = cuenta + 3

            UMAP(0, CntMuro) = ArrayCoordsMuro(0, cuenta)
            UMAP(1, CntMuro) = ArrayCoordsMuro(0, cuenta + 1)
            UMAP(2, CntMuro) = ArrayCoordsMuro(1, cuenta)
            UMAP(3, CntMuro) = ArrayCoordsMuro(1, cuenta + 2)

            cuenta += 4
            lCnt += 2
            CntMuro += 1
        Next

        'Modificación de líneas que se intersecan para discretizarlas
        For i = 0 To UBound(IndexLineasMuro, 2)
            ' For every ordered pair still in use, when both edges have equal start y and equal
            ' end y, or equal start x and end x, and edge i's span from row 3 to row 4 covers edge
            ' j's, edge j is marked 999. For example, an edge at y 2 from x 0 to 10 removes one at
            ' y 2 from x 3 to 6. Marked edges are skipped afterward, so each is counted once and
            ' the count fits the resize below.
            For j = 0 To UBound(IndexLineasMuro, 2)
                If i = j Or IndexLineasMuro(0, i) = 999 Or IndexLineasMuro(1, i) = 999 Or IndexLineasMuro(0, j) = 999 Or IndexLineasMuro(1, j) = 999 Then
                    Continue For
                Else
                    If ArrayCoordsMuro(1, IndexLineasMuro(0, i)) = ArrayCoordsMuro(1, IndexLineasMuro(0, j)) And ArrayCoordsMuro(1, IndexLineasMuro(1, i)) = ArrayCoordsMuro(1, IndexLineasMuro(1, j)) Then
                        If ArrayCoordsMuro(0, IndexLineasMuro(3, i)) <= ArrayCoordsMuro(0, IndexLineasMuro(3, j)) And ArrayCoordsMuro(0, IndexLineasMuro(4, i)) >= ArrayCoordsMuro(0, IndexLineasMuro(4, j)) Then
                            IndexLineasMuro(0, j) = 999
                            IndexLineasMuro(1, j) = 999
                            LineasEliminadas += 1
                        End If
                    ElseIf ArrayCoordsMuro(0, IndexLineasMuro(0, i)) = ArrayCoordsMuro(0, IndexLineasMuro(0, j)) And ArrayCoordsMuro(0, IndexLineasMuro(1, i)) = ArrayCoordsMuro(0, IndexLineasMuro(1, j)) Then
                        If ArrayCoordsMuro(1, IndexLineasMuro(3, i)) <= ArrayCoordsMuro(1, IndexLineasMuro(3, j)) And ArrayCoordsMuro(1, IndexLineasMuro(4, i)) >= ArrayCoordsMuro(1, IndexLineasMuro(4, j)) Then
                            IndexLineasMuro(0, j) = 999
                            IndexLineasMuro(1, j) = 999
                            LineasEliminadas += 1
                        End If
                    End If
                End If
            Next
        Next

        'Calculando el tamaño de los arreglos para los puntos posteriores a borrar las coordenadas repetidas

        ReDim IndexDelPath(4, (MurosComprobados.Count * 4) - 1 - LineasEliminadas)

        ' Copies the unmarked edges, all five rows, into IndexDelPath; cuenta is reused as the
        ' next free column.
        cuenta = 0
        For i = 0 To UBound(IndexLineasMuro, 2)
            If IndexLineasMuro(0, i) <> 999 Then
                For j = 0 To 4
                    IndexDelPath(j, cuenta) = IndexLineasMuro(j, i)
                Next
                cuenta += 1
            End If
        Next
        'Agregando puntos de intersección

        For i = 0 To UBound(IndexPoligonoSeccion, 2)
            For j = 0 To UBound(InterseccionSegmentos, 2)
                ' Crossing requires the vertical edge's x to lie strictly between the horizontal
                ' edge's ends, and the horizontal edge's y strictly between the vertical edge's
                ' ends. Touching at an end does not count, so a rectangle's own edges never
                ' produce a point. The original edge lists are used, removed edges included.
                If ArrayCoordsMuro(0, IndexPoligonoSeccion(1, i)) > ArrayCoordsMuro(0, InterseccionSegmentos(0, j)) And ArrayCoordsMuro(0, IndexPoligonoSeccion(0, i)) < ArrayCoordsMuro(0, InterseccionSegmentos(0, j)) And ArrayCoordsMuro(1, InterseccionSegmentos(0, j)) < ArrayCoordsMuro(1, IndexPoligonoSeccion(0, i)) And ArrayCoordsMuro(1, InterseccionSegmentos(1, j)) > ArrayCoordsMuro(1, IndexPoligonoSeccion(0, i)) Then
                    ' The crossing (x of the vertical edge, y of the horizontal one) becomes a new
                    ' corner column, and its index is kept in ArrListCoords.
                    ArrListCoords.Add(UBound(ArrayCoordsMuro, 2) + 1)
                    ReDim Preserve ArrayCoordsMuro(1, UBound(ArrayCoordsMuro, 2) + 1)
                    ArrayCoordsMuro(0, UBound(ArrayCoordsMuro, 2)) = ArrayCoordsMuro(0, InterseccionSegmentos(0, j))
                    ArrayCoordsMuro(1, UBound(ArrayCoordsMuro, 2)) = ArrayCoordsMuro(1, IndexPoligonoSeccion(0, i))
                End If
            Next
        Next

        'Validacion de puntos contenidos en el borde de la sección para un mismo segmento que se intercepte con el poligono.

        Dim AuxPath As New ArrayList
        ' The upper bound is read once when the loop starts, so pieces appended inside it are not
        ' revisited.
        For i = 0 To UBound(IndexDelPath, 2)

            AuxPath.Clear()

            For j = 0 To ArrListCoords.Count - 1
                ' Gathers crossings lying strictly inside edge i. For a vertical edge this means
                ' the same x and a y between the row 3 and row 4 endpoints; for a horizontal edge
                ' the axes are swapped.
                If ArrayCoordsMuro(0, IndexDelPath(0, i)) = ArrayCoordsMuro(0, IndexDelPath(1, i)) Then
                    If ArrayCoordsMuro(0, IndexDelPath(0, i)) = ArrayCoordsMuro(0, ArrListCoords(j)) Then
                        If ArrayCoordsMuro(1, IndexDelPath(3, i)) < ArrayCoordsMuro(1, ArrListCoords(j)) And ArrayCoordsMuro(1, IndexDelPath(4, i)) > ArrayCoordsMuro(1, ArrListCoords(j)) Then
                            AuxPath.Add(ArrListCoords(j))
                        End If
                    End If
                ElseIf ArrayCoordsMuro(1, IndexDelPath(0, i)) = ArrayCoordsMuro(1, IndexDelPath(1, i)) Then
                    If ArrayCoordsMuro(1, IndexDelPath(0, i)) = ArrayCoordsMuro(1, ArrListCoords(j)) Then
                        If ArrayCoordsMuro(0, IndexDelPath(3, i)) < ArrayCoordsMuro(0, ArrListCoords(j)) And ArrayCoordsMuro(0, IndexDelPath(4, i)) > ArrayCoordsMuro(0, ArrListCoords(j)) Then
                            AuxPath.Add(ArrListCoords(j))
                        End If
                    End If
                End If
            Next

            ' With one crossing, looks for another edge whose interior holds this edge's start or
            ' end. The tests run in order: start on a horizontal edge, end on a horizontal edge,
            ' then the same for vertical edges. The first match moves that endpoint to the
            ' crossing, so the edge stops where it meets the other wall.
            If AuxPath.Count = 1 Then
                For j = 0 To UBound(IndexDelPath, 2)
                    If i <> j Then
                        If ArrayCoordsMuro(1, IndexDelPath(0, i)) = ArrayCoordsMuro(1, IndexDelPath(0, j)) And ArrayCoordsMuro(1, IndexDelPath(0, i)) = ArrayCoordsMuro(1, IndexDelPath(1, j)) Then
                            If ArrayCoordsMuro(0, IndexDelPath(0, i)) > ArrayCoordsMuro(0, IndexDelPath(3, j)) And ArrayCoordsMuro(0, IndexDelPath(0, i)) < ArrayCoordsMuro(0, IndexDelPath(4, j)) Then
                                IndexDelPath(0, i) = AuxPath(0)
                                Exit For
                            End If
                        ElseIf ArrayCoordsMuro(1, IndexDelPath(1, i)) = ArrayCoordsMuro(1, IndexDelPath(0, j)) And ArrayCoordsMuro(1, IndexDelPath(1, i)) = ArrayCoordsMuro(1, IndexDelPath(1, j)) Then
                            If ArrayCoordsMuro(0, IndexDelPath(1, i)) > ArrayCoordsMuro(0, IndexDelPath(3, j)) And ArrayCoordsMuro(0, IndexDelPath(1, i)) < ArrayCoordsMuro(0, IndexDelPath(4, j)) Then
                                IndexDelPath(1, i) = AuxPath(0)
                                Exit For
                            End If
                        ElseIf ArrayCoordsMuro(0, IndexDelPath(0, i)) = ArrayCoordsMuro(0, IndexDelPath(0, j)) And ArrayCoordsMuro(0, IndexDelPath(0, i)) = ArrayCoordsMuro(0, IndexDelPath(1, j)) Then
                            If ArrayCoordsMuro(1, IndexDelPath(0, i)) > ArrayCoordsMuro(1, IndexDelPath(3, j)) And ArrayCoordsMuro(1, IndexDelPath(0, i)) < ArrayCoordsMuro(1, IndexDelPath(4, j)) Then
                                IndexDelPath(0, i) = AuxPath(0)
                                Exit For
                            End If
                        ElseIf ArrayCoordsMuro(0, IndexDelPath(1, i)) = ArrayCoordsMuro(0, IndexDelPath(0, j)) And ArrayCoordsMuro(0, IndexDelPath(1, i)) = ArrayCoordsMuro(0, IndexDelPath(1, j)) Then
                            If ArrayCoordsMuro(1, IndexDelPath(1, i)) > ArrayCoordsMuro(1, IndexDelPath(3, j)) And ArrayCoordsMuro(1, IndexDelPath(1, i)) < ArrayCoordsMuro(1, IndexDelPath(4, j)) Then
                                IndexDelPath(1, i) = AuxPath(0)
                                Exit For
                            End If
                        End If
                    End If
                Next
            ElseIf AuxPath.Count > 1 Then
                ' With several crossings, those points plus the edge's two endpoints go into
                ' IndexDelAux, with the corner index in row 0 and the coordinate along the edge in
                ' row 1. Its Count + 2 columns fit exactly, and they are sorted ascending by that
                ' coordinate (y for vertical edges).
                Dim IndexDelAux(1, AuxPath.Count + 1) As Double
                Dim ExisteSegmento As Integer = 0
                Dim i0 As Integer = 0
                Dim CoordenadaEsperada(1) As Double

                If ArrayCoordsMuro(0, IndexDelPath(0, i)) = ArrayCoordsMuro(0, IndexDelPath(1, i)) Then
                    i0 = 1
                Else
                    i0 = 0
                End If

                cuenta = 0

                For Each j In AuxPath
                    IndexDelAux(0, cuenta) = j
                    IndexDelAux(1, cuenta) = ArrayCoordsMuro(i0, j)
                    cuenta += 1
                Next

                IndexDelAux(0, cuenta) = IndexDelPath(0, i)
                IndexDelAux(0, cuenta + 1) = IndexDelPath(1, i)
                IndexDelAux(1, cuenta) = ArrayCoordsMuro(i0, IndexDelPath(0, i))
                IndexDelAux(1, cuenta + 1) = ArrayCoordsMuro(i0, IndexDelPath(1, i))

                For j = 0 To UBound(IndexDelAux, 2) - 1
                    For k = j + 1 To UBound(IndexDelAux, 2)
                        If IndexDelAux(1, j) > IndexDelAux(1, k) Then
                            Dim Aux0 As Double = IndexDelAux(0, k)
                            Dim Aux1 As Double = IndexDelAux(1, k)
                            IndexDelAux(0, k) = IndexDelAux(0, j)
                            IndexDelAux(1, k) = IndexDelAux(1, j)
                            IndexDelAux(0, j) = Aux0
                            IndexDelAux(1, j) = Aux1
                        End If
                    Next
                Next


                ' Direction 1 runs toward larger coordinates, so the midpoint of the first two
                ' sorted points is tested against each wall box. The bounds are strict, so the
                ' wall whose boundary holds the edge never matches. If the midpoint is inside a
                ' box, that first piece is covered and pairing starts at 1.
                If IndexDelPath(2, i) = 1 Then


                    CoordenadaEsperada(0) = Math.Round((ArrayCoordsMuro(0, IndexDelAux(0, 0)) + ArrayCoordsMuro(0, IndexDelAux(0, 1))) / 2, 4)
                    CoordenadaEsperada(1) = Math.Round((ArrayCoordsMuro(1, IndexDelAux(0, 0)) + ArrayCoordsMuro(1, IndexDelAux(0, 1))) / 2, 4)

                    For j = 0 To UBound(UMAP, 2)
                        If CoordenadaEsperada(0) > UMAP(0, j) And CoordenadaEsperada(0) < UMAP(1, j) And CoordenadaEsperada(1) > UMAP(2, j) And CoordenadaEsperada(1) < UMAP(3, j) Then
                            ExisteSegmento = 1
                            Exit For
                        End If
                    Next


                    ' The whole edge is marked 3 so chaining ignores it. Kept pieces are appended
                    ' as new columns whose rows 2 to 4 stay 0.
                    IndexDelPath(2, i) = 3

                    ' Pairs 0-1, 2-3 and so on, so kept and dropped pieces alternate. For example,
                    ' with sorted x 0, 3, 7, 10 and midpoint 1.5 outside every wall, pieces 0-3
                    ' and 7-10 are added; with the midpoint inside, only 3-7 is added.
                    For j = ExisteSegmento To UBound(IndexDelAux, 2) - 1 Step 2
                        ReDim Preserve IndexDelPath(4, UBound(IndexDelPath, 2) + 1)
                        IndexDelPath(0, UBound(IndexDelPath, 2)) = IndexDelAux(0, j)
                        IndexDelPath(1, UBound(IndexDelPath, 2)) = IndexDelAux(0, j + 1)
                    Next
                Else

                    ' Direction 2 runs toward smaller coordinates, so the midpoint of the last two
                    ' sorted points is tested instead.
                    CoordenadaEsperada(0) = Math.Round((ArrayCoordsMuro(0, IndexDelAux(0, UBound(IndexDelAux, 2))) + ArrayCoordsMuro(0, IndexDelAux(0, UBound(IndexDelAux, 2) - 1))) / 2, 4)
                    CoordenadaEsperada(1) = Math.Round((ArrayCoordsMuro(1, IndexDelAux(0, UBound(IndexDelAux, 2))) + ArrayCoordsMuro(1, IndexDelAux(0, UBound(IndexDelAux, 2) - 1))) / 2, 4)

                    For j = 0 To UBound(UMAP, 2)
                        If CoordenadaEsperada(0) > UMAP(0, j) And CoordenadaEsperada(0) < UMAP(1, j) And CoordenadaEsperada(1) > UMAP(2, j) And CoordenadaEsperada(1) < UMAP(3, j) Then
                            ExisteSegmento = 1
                            Exit For
                        End If
                    Next


                    IndexDelPath(2, i) = 3

                    ' Pieces keep the edge's direction by taking the higher point as start. For
                    ' example, with sorted 0, 3, 7, 10 and midpoint 8.5 outside every wall, this
                    ' gives 10-7 and 3-0; with the midpoint inside, only 7-3.
                    For j = UBound(IndexDelAux, 2) - ExisteSegmento To 1 Step -2
                        ReDim Preserve IndexDelPath(4, UBound(IndexDelPath, 2) + 1)
                        IndexDelPath(0, UBound(IndexDelPath, 2)) = IndexDelAux(0, j)
                        IndexDelPath(1, UBound(IndexDelPath, 2)) = IndexDelAux(0, j - 1)
                    Next
                End If
            End If
        Next


        'Obteniendo el primer punto para iniciar el poligono de la seccion
        Dim Contador, Cnt2, CntAlter, CntSiguiente As Integer

        ' The first edge not marked 3 starts the loop; Cnt follows the walk while Cnt2 remembers
        ' the start.
        Cnt = 0
        Cnt2 = 0
        CntAlter = 0
        For Contador = 0 To UBound(IndexDelPath, 2)
            If IndexDelPath(2, Contador) <> 3 Then
                Cnt = Contador
                Cnt2 = Contador
                Exit For
            End If
        Next

        DxMenor = 9999
        DxMayor = -9999
        DyMenor = 9999
        DyMayor = -9999
        ' The first edge's start and end become the first two vertices of the result.
        ReDim ArrayRetornoError(3)
        ArrayRetornoError(0) = ArrayCoordsMuro(0, IndexDelPath(0, Cnt2))
        ArrayRetornoError(1) = ArrayCoordsMuro(1, IndexDelPath(0, Cnt2))
        ArrayRetornoError(2) = ArrayCoordsMuro(0, IndexDelPath(1, Cnt2))
        ArrayRetornoError(3) = ArrayCoordsMuro(1, IndexDelPath(1, Cnt2))
        If ArrayRetornoError(0) < DxMenor Then
            DxMenor = ArrayRetornoError(0)
        End If
        If ArrayRetornoError(0) > DxMayor Then
            DxMayor = ArrayRetornoError(0)
        End If
        If ArrayRetornoError(1) < DyMenor Then
            DyMenor = ArrayRetornoError(1)
        End If
        If ArrayRetornoError(1) > DyMayor Then
            DyMayor = ArrayRetornoError(1)
        End If
        If ArrayRetornoError(2) < DxMenor Then
            DxMenor = ArrayRetornoError(2)
        End If
        If ArrayRetornoError(2) > DxMayor Then
            DxMayor = ArrayRetornoError(2)
        End If
        If ArrayRetornoError(3) < DyMenor Then
            DyMenor = ArrayRetornoError(3)
        End If
        If ArrayRetornoError(3) > DyMayor Then
            DyMayor = ArrayRetornoError(3)
        End If
        cuenta = 4

        While True
            ' Each pass moves to any unmarked edge whose start equals the current end. The scan
            ' continues after a move, so one pass can follow several edges. The walk stops on
            ' reaching the first edge again or an end equal to the first vertex; otherwise that
            ' end is appended, growing the array when needed, and the bounds widen.
            For CntSiguiente = 0 To UBound(IndexDelPath, 2)
                If ArrayCoordsMuro(0, IndexDelPath(1, Cnt)) = ArrayCoordsMuro(0, IndexDelPath(0, CntSiguiente)) And ArrayCoordsMuro(1, IndexDelPath(1, Cnt)) = ArrayCoordsMuro(1, IndexDelPath(0, CntSiguiente)) And IndexDelPath(2, CntSiguiente) <> 3 Then
                    Cnt = CntSiguiente
                    If Cnt = Cnt2 Then
                        GoTo SalirFor
                    ElseIf ArrayCoordsMuro(0, IndexDelPath(1, CntSiguiente)) = ArrayRetornoError(0) And ArrayCoordsMuro(1, IndexDelPath(1, CntSiguiente)) = ArrayRetornoError(1) Then
                        GoTo SalirFor
                    Else
                        If cuenta + 1 > UBound(ArrayRetornoError, 1) Then
                            ReDim Preserve ArrayRetornoError(cuenta + 1)
                        End If
                        ArrayRetornoError(cuenta) = ArrayCoordsMuro(0, IndexDelPath(1, CntSiguiente))
                        ArrayRetornoError(cuenta + 1) = ArrayCoordsMuro(1, IndexDelPath(1, CntSiguiente))
                        If ArrayRetornoError(cuenta) < DxMenor Then
                            DxMenor = ArrayRetornoError(cuenta)
                        End If
                        If ArrayRetornoError(cuenta) > DxMayor Then
                            DxMayor = ArrayRetornoError(cuenta)
                        End If
                        If ArrayRetornoError(cuenta + 1) < DyMenor Then
                            DyMenor = ArrayRetornoError(cuenta + 1)
                        End If
                        If ArrayRetornoError(cuenta + 1) > DyMayor Then
                            DyMayor = ArrayRetornoError(cuenta + 1)
                        End If
                        cuenta += 2
                    End If
                End If
            Next
            ' After 251 passes, a message is shown and control still reaches SalirFor, returning
            ' the partial outline.
            CntAlter += 1
            If CntAlter > 250 Then
                MsgBox("No fue posible construir la sección, verifique que los elementos ingresen completamente en las esquinas en caso de aplicar", MsgBoxStyle.Critical)
                Exit While
            End If
        End While
SalirFor:
        ' Uses the centre of the vertices' bounding box, not their average.
        VerticalDrawing.CentroXWall = (DxMenor + DxMayor) / 2.0
        VerticalDrawing.CentroYWall = (DyMenor + DyMayor) / 2.0
        Return ArrayRetornoError
    End Function
End Module
