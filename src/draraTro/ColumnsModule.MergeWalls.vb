' Builds the plan outline of a wall made of several rectangular pieces at one level. Each piece
' becomes four rectangle edges; edges lying on top of others are dropped, and edges are split
' where they cross other pieces. The remaining edges are then walked end to start into one
' polyline. MergeWalls reads the shared Av_Vertical table and stores the outline's bounding-box
' center in VerticalDrawing before returning the flat x,y list. The module also fills combination
' name arrays, counts transverse bars, and removes column levels at or below a typed height
' through the main form's grid and delete handler.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Translators
Imports devDept.Serialization

Partial Module ColumnsModule


    ''' <summary>
    ''' Returns a flat Double array x0,y0,x1,y1,... of the merged outline. When no row matches, or a
    ''' piece's size pair can't be read, it returns a one-element array holding 0. Nivel indexes the
    ''' per-level comma lists of each row, and MuroActual must equal column 1 of Av_Vertical.
    ''' </summary>
    Function MergeWalls(ByVal Nivel As Integer, MuroActual As String)


        ' Column indices into Av_Vertical of the pieces that make up the wall, each stored once.
        Dim Walls As New ArrayList
        ' PivoteF has one column per edge. Rows 0/1 are the start and end node indices into
        ' Section, row 2 is the edge kind (1 or 2, later 3 for an edge replaced by pieces), and
        ' rows 3/4 are the ends with the lower and higher coordinate. LineF holds horizontal edges
        ' left to right and LineNods vertical edges bottom to top. PivoteNods is PivoteF without
        ' the dropped edges.
        Dim PivoteF(,), LineF(,), PivoteNods(,), LineNods(,) As Double
        ' Number of edges marked 999 as contained in another edge; it shrinks PivoteNods.
        Dim Cont_Iguales As Integer = 0
        ' Row 0 is x and row 1 is y, one column per node: four per piece first, then appended
        ' crossing nodes.
        Dim Section(,) As Double
        ' Section column indices of the crossing nodes appended during the intersection step.
        Dim Muros_idx As New ArrayList
        Dim Aux_Coord() As String


        'Buscar Muros en Vertical array del piso Evaluado
        For i = 0 To UBound(Av_Vertical, 2)

            If Av_Vertical(1, i) = MuroActual Then
                Aux_Coord = Split(Av_Vertical(7, i), ",")

                ' A row counts only if its column 7 comma list has an entry at position Nivel.
                If Nivel <= UBound(Aux_Coord) Then

                    If Not Walls.Contains(i) Then

                        Walls.Add(i)

                    End If

                End If

            End If

        Next

        'Definir dimensiones de los muros
        Dim Coords(), Centros(), DimX(), DimY(), DimX1() As String
        Dim Cont As Integer = 0
        Dim Cont1 As Integer = 0
        Dim Cont2 As Integer
        Dim Aux_Section(0) As Double
        ' No matching piece: the caller gets the one-element array.
        If Walls.Count = 0 Then Return Aux_Section
        Dim Aux1(0, 0) As Double
        ' Bounding box per piece (rows xmin, xmax, ymin, ymax), used later to test whether a
        ' segment midpoint lies inside any piece.
        ReDim Aux1(3, Walls.Count - 1)

        ' Each piece adds 4 nodes and 4 edges, of which 2 are horizontal and 2 vertical.
        ReDim Section(1, ((Walls.Count * 4) - 1))
        ReDim PivoteF(4, ((Walls.Count * 4) - 1))
        ReDim LineF(1, ((Walls.Count * 2) - 1))
        ReDim LineNods(1, ((Walls.Count * 2) - 1))

        For Each i As Object In Walls

            Coords = Split(Av_Vertical(19, i), ",")
            Centros = Split(Av_Vertical(20, i), ",")
            DimX = Split(Av_Vertical(8, i), ",")
            DimY = Split(Av_Vertical(9, i), "-")
            DimX1 = Split(Av_Vertical(14, i), "-")

            'Obetener espesor del muro

            Dim z As Integer
            ' Finds the position in column 9's list matching this level's column 8 value; column
            ' 14 holds the matching "a x b" size pair at that same position.
            For z = 0 To UBound(DimY)

                If DimX(Nivel) = DimY(z) Then

                    DimX1 = Split(DimX1(z), "x")
                    Exit For

                End If

            Next
            ' When nothing matched, the For leaves z at UBound(DimY) + 1, and the one-element
            ' array forces the error below.
            If z > UBound(DimY) Then ReDim DimX1(0)

            ' Exactly two sizes are needed to place the corners.
            If UBound(DimX1) <> 1 Then

                MsgBox("Error al obtener las coordenadas en planta del muro. Revise el elemento " & Av_Vertical(3, i), MsgBoxStyle.Critical)
                Return Aux_Section


            End If

            'Modelar plantas para unir muros

            Section(0, Cont) = Math.Round(CDbl(Coords(Nivel)) - (CDbl(DimX1(0)) / 200), 3)
            ' Corners Cont..Cont+3 run counter-clockwise from the lower-left around the center,
            ' offset by half of each size divided by 100. Rounding to 3 decimals lets equal
            ' coordinates from different pieces compare exactly later. Example: center (5, 2) with
            ' "20x300" gives x 4.9..5.1 and y 0.5..3.5.
            Section(0, Cont + 1) = Math.Round(CDbl(Coords(Nivel)) + (CDbl(DimX1(0)) / 200), 3)
            Section(0, Cont + 2) = Math.Round(CDbl(Coords(Nivel)) + (CDbl(DimX1(0)) / 200), 3)
            Section(0, Cont + 3) = Math.Round(CDbl(Coords(Nivel)) - (CDbl(DimX1(0)) / 200), 3)
            Section(1, Cont) = Math.Round(CDbl(Centros(Nivel)) - (CDbl(DimX1(1)) / 200), 3)
            Section(1, Cont + 1) = Math.Round(CDbl(Centros(Nivel)) - (CDbl(DimX1(1)) / 200), 3)
            Section(1, Cont + 2) = Math.Round(CDbl(Centros(Nivel)) + (CDbl(DimX1(1)) / 200), 3)
            Section(1, Cont + 3) = Math.Round(CDbl(Centros(Nivel)) + (CDbl(DimX1(1)) / 200), 3)


            'Modelar plantas para cortar muros - (Interseccion)
            PivoteF(0, Cont) = Cont
            ' Bottom and right edges are kind 1, and top and left edges are kind 2, so each
            ' rectangle runs counter-clockwise. Rows 3 and 4 always name the lower and higher end
            ' of the edge, whatever its direction.
            PivoteF(1, Cont) = Cont + 1
            PivoteF(2, Cont) = 1
            PivoteF(3, Cont) = Cont
            PivoteF(4, Cont) = Cont + 1
            PivoteF(0, Cont + 1) = Cont + 1
            PivoteF(1, Cont + 1) = Cont + 2
            PivoteF(2, Cont + 1) = 1
            PivoteF(3, Cont + 1) = Cont + 1
            PivoteF(4, Cont + 1) = Cont + 2
            PivoteF(0, Cont + 2) = Cont + 2
            PivoteF(1, Cont + 2) = Cont + 3
            PivoteF(2, Cont + 2) = 2
            PivoteF(3, Cont + 2) = Cont + 3
            PivoteF(4, Cont + 2) = Cont + 2
            PivoteF(0, Cont + 3) = Cont + 3
            PivoteF(1, Cont + 3) = Cont
            PivoteF(2, Cont + 3) = 2
            PivoteF(3, Cont + 3) = Cont
            PivoteF(4, Cont + 3) = Cont + 3
            ' LineF takes the bottom and top edges left to right, and LineNods the right and left
            ' sides bottom to top, which is the orientation the crossing test relies on.
            LineF(0, Cont1) = Cont
            LineF(1, Cont1) = Cont + 1
            LineNods(0, Cont1) = Cont + 1
            LineNods(1, Cont1) = Cont + 2
            LineF(0, Cont1 + 1) = Cont + 3
            LineF(1, Cont1 + 1) = Cont + 2
            LineNods(0, Cont1 + 1) = Cont
            LineNods(1, Cont1 + 1) = Cont + 3

            'Modelar centros
            Aux1(0, Cont2) = Section(0, Cont)
            ' Aux1 takes the box xmin, xmax, ymin, ymax from the lower-left and upper-right
            ' corners.
            Aux1(1, Cont2) = Section(0, Cont + 1)
            Aux1(2, Cont2) = Section(1, Cont) 'Inferior
            Aux1(3, Cont2) = Section(1, Cont + 2)


            'Incremento Contadores
            Cont = Cont + 4
            Cont1 = Cont1 + 2
            Cont2 = Cont2 + 1

        Next

        'Verificar Contenciones

        For i = 0 To UBound(PivoteF, 2)  '0,0

            For z = 0 To UBound(PivoteF, 2)  '0,1

                ' Compares edges lying on the same horizontal line, or else the same vertical
                ' line. When edge i spans edge z, z is marked 999 and skipped afterwards. Of two
                ' identical edges only the one met first as i survives.
                If i <> z And PivoteF(0, i) <> 999 And PivoteF(1, i) <> 999 And PivoteF(0, z) <> 999 And PivoteF(1, z) <> 999 Then '999

                    If Section(1, CInt(PivoteF(0, i))) = Section(1, CInt(PivoteF(0, z))) And Section(1, CInt(PivoteF(1, i))) = Section(1, CInt(PivoteF(1, z))) Then

                        If Section(0, CInt(PivoteF(3, i))) <= Section(0, CInt(PivoteF(3, z))) And Section(0, CInt(PivoteF(4, i))) >= Section(0, CInt(PivoteF(4, z))) Then 'Horizontal

                            PivoteF(0, z) = 999
                            PivoteF(1, z) = 999
                            Cont_Iguales = Cont_Iguales + 1

                        End If

                    Else

                        If Section(0, CInt(PivoteF(0, i))) = Section(0, CInt(PivoteF(0, z))) And Section(0, CInt(PivoteF(1, i))) = Section(0, CInt(PivoteF(1, z))) Then '(0,0)=(0,1)

                            If Section(1, CInt(PivoteF(3, i))) <= Section(1, CInt(PivoteF(3, z))) And Section(1, CInt(PivoteF(4, i))) >= Section(1, CInt(PivoteF(4, z))) Then

                                PivoteF(0, z) = 999
                                PivoteF(1, z) = 999
                                Cont_Iguales = Cont_Iguales + 1

                            End If

                        End If

                    End If

                End If

            Next

        Next

        'liberar contenciones

        ReDim PivoteNods(4, ((Walls.Count * 4) - 1 - Cont_Iguales))
        Cont = 0

        ' Copies the surviving edges into PivoteNods, keeping their order.
        For i = 0 To UBound(PivoteF, 2)

            If PivoteF(0, i) = 999 Then Continue For

            For z = 0 To 4

                PivoteNods(z, Cont) = PivoteF(z, i)

            Next
            Cont += 1

        Next

        'Verificar Interseccion
        For i = 0 To UBound(LineF, 2)  '0,0

            For z = 0 To UBound(LineNods, 2)

                ' A horizontal edge and a vertical edge cross when each passes strictly through
                ' the other's interior; a new node is added at their crossing. Example:
                ' (0,0)-(6,0) and (2,-1)-(2,3) add node (2,0). Touching at an endpoint doesn't
                ' count because all comparisons are strict. LineF and LineNods still include the
                ' dropped edges.
                If Section(0, CInt(LineF(1, i))) > Section(0, CInt(LineNods(0, z))) And Section(0, CInt(LineF(0, i))) < Section(0, CInt(LineNods(0, z))) And Section(1, CInt(LineNods(0, z))) < Section(1, CInt(LineF(0, i))) And Section(1, CInt(LineNods(1, z))) > Section(1, CInt(LineF(0, i))) Then

                    Muros_idx.Add(UBound(Section, 2) + 1)
                    ReDim Preserve Section(1, UBound(Section, 2) + 1)
                    Section(0, UBound(Section, 2)) = Section(0, CInt(LineNods(0, z)))
                    Section(1, UBound(Section, 2)) = Section(1, CInt(LineF(0, i)))

                End If

            Next

        Next

        'Proceso recortes
        Dim LineConts As New ArrayList

        'Pivote
        For i = 0 To UBound(PivoteNods, 2)

            ' Collects the crossing nodes lying on this edge's line strictly between its two ends.
            LineConts.Clear()

            For z = 0 To Muros_idx.Count - 1

                If Section(0, CInt(PivoteNods(0, i))) = Section(0, CInt(PivoteNods(1, i))) Then '(0,0)

                    If Section(0, CInt(PivoteNods(0, i))) = Section(0, Muros_idx(z)) Then '(0)

                        If Section(1, CInt(PivoteNods(3, i))) < Section(1, Muros_idx(z)) And Section(1, CInt(PivoteNods(4, i))) > Section(1, Muros_idx(z)) Then 'Evaluar contencion

                            LineConts.Add(Muros_idx(z))

                        End If

                    End If

                Else

                    If Section(1, CInt(PivoteNods(0, i))) = Section(1, CInt(PivoteNods(1, i))) Then

                        If Section(1, CInt(PivoteNods(0, i))) = Section(1, Muros_idx(z)) Then

                            If Section(0, CInt(PivoteNods(3, i))) < Section(0, Muros_idx(z)) And Section(0, CInt(PivoteNods(4, i))) > Section(0, Muros_idx(z)) Then 'Evaluar contencion

                                LineConts.Add(Muros_idx(z))

                            End If

                        End If

                    End If

                End If

            Next

            ' With one crossing, look for another edge p whose line passes strictly through one
            ' end of edge i. That end is moved to the crossing node, and only the first matching p
            ' is used.
            If LineConts.Count = 1 Then

                For p = 0 To UBound(PivoteNods, 2)

                    If i <> p Then

                        If Section(1, CInt(PivoteNods(0, i))) = Section(1, CInt(PivoteNods(0, p))) And Section(1, CInt(PivoteNods(0, i))) = Section(1, CInt(PivoteNods(1, p))) Then

                            If Section(0, CInt(PivoteNods(0, i))) > Section(0, CInt(PivoteNods(3, p))) And Section(0, CInt(PivoteNods(0, i))) < Section(0, CInt(PivoteNods(4, p))) Then

                                PivoteNods(0, i) = LineConts(0)
                                Exit For

                            End If

                        ElseIf Section(1, CInt(PivoteNods(1, i))) = Section(1, CInt(PivoteNods(0, p))) And Section(1, CInt(PivoteNods(1, i))) = Section(1, CInt(PivoteNods(1, p))) Then

                            If Section(0, CInt(PivoteNods(1, i))) > Section(0, CInt(PivoteNods(3, p))) And Section(0, CInt(PivoteNods(1, i))) < Section(0, CInt(PivoteNods(4, p))) Then

                                PivoteNods(1, i) = LineConts(0)
                                Exit For

                            End If

                        ElseIf Section(0, CInt(PivoteNods(0, i))) = Section(0, CInt(PivoteNods(0, p))) And Section(0, CInt(PivoteNods(0, i))) = Section(0, CInt(PivoteNods(1, p))) Then

                            If Section(1, CInt(PivoteNods(0, i))) > Section(1, CInt(PivoteNods(3, p))) And Section(1, CInt(PivoteNods(0, i))) < Section(1, CInt(PivoteNods(4, p))) Then

                                PivoteNods(0, i) = LineConts(0)
                                Exit For

                            End If

                        ElseIf Section(0, CInt(PivoteNods(1, i))) = Section(0, CInt(PivoteNods(0, p))) And Section(0, CInt(PivoteNods(1, i))) = Section(0, CInt(PivoteNods(1, p))) Then

                            If Section(1, CInt(PivoteNods(1, i))) > Section(1, CInt(PivoteNods(3, p))) And Section(1, CInt(PivoteNods(1, i))) < Section(1, CInt(PivoteNods(4, p))) Then

                                PivoteNods(1, i) = LineConts(0)
                                Exit For

                            End If

                        End If

                    End If

                Next

            ElseIf LineConts.Count > 1 Then


                'Generar matriz con las lineas que se intersectan y ordenar matriz dependiendo de la coordenadas

                Dim Planta_Aux(,), Coord_Aux, Coord_Aux1 As Double
                ' Columns hold the crossing nodes followed by the edge's own two ends. Row 0 is
                ' the node index and row 1 the coordinate along the edge.
                ReDim Planta_Aux(1, LineConts.Count + 1)
                Dim Parallel As Integer = 0
                Dim Val As Integer = 0
                Dim Aux_Centro(1) As Double

                'Capturar coordenadas de la linea primaria

                If Section(0, CInt(PivoteNods(0, i))) = Section(0, CInt(PivoteNods(1, i))) Then '(0,0)=(0,1)

                    ' For a vertical edge the sort coordinate is y (row 1); otherwise it is x.
                    Parallel = 1 'Muro paralelo en x --> Cambiar coordenadas

                Else

                    Parallel = 0

                End If

                Cont = 0

                'Capturar coordenadas de las lineas que intersectan
                For Each obj In LineConts

                    Planta_Aux(0, Cont) = obj
                    Planta_Aux(1, Cont) = Section(Parallel, CInt(obj))
                    Cont = Cont + 1

                Next

                Planta_Aux(0, Cont) = PivoteNods(0, i)
                Planta_Aux(0, Cont + 1) = PivoteNods(1, i)
                Planta_Aux(1, Cont) = Section(Parallel, CInt(PivoteNods(0, i)))
                Planta_Aux(1, Cont + 1) = Section(Parallel, CInt(PivoteNods(1, i)))


                ' Exchange sort, ascending by coordinate along the edge.
                For obj = 0 To UBound(Planta_Aux, 2) - 1


                    For obj1 = obj + 1 To UBound(Planta_Aux, 2)

                        If Planta_Aux(1, obj) > Planta_Aux(1, obj1) Then

                            Coord_Aux = Planta_Aux(0, obj1)
                            Coord_Aux1 = Planta_Aux(1, obj1)
                            Planta_Aux(0, obj1) = Planta_Aux(0, obj)
                            Planta_Aux(1, obj1) = Planta_Aux(1, obj)
                            Planta_Aux(0, obj) = Coord_Aux
                            Planta_Aux(1, obj) = Coord_Aux1

                        End If

                    Next

                Next

                'Detectar
                If PivoteNods(2, i) = 1 Then

                    ' Kind 1 edges run toward the higher coordinate, so the first sorted segment
                    ' is tested. If its midpoint is strictly inside any piece's box, Val = 1 and
                    ' the kept segments start one node later.
                    Aux_Centro(0) = Math.Round(((Section(0, CInt(Planta_Aux(0, 0))) + Section(0, CInt(Planta_Aux(0, 1)))) / 2), 4)
                    Aux_Centro(1) = Math.Round(((Section(1, CInt(Planta_Aux(0, 0))) + Section(1, CInt(Planta_Aux(0, 1)))) / 2), 4)

                    'Centros secciones
                    For z = 0 To UBound(Aux1, 2)

                        If Aux_Centro(0) > Aux1(0, z) And Aux_Centro(0) < Aux1(1, z) And Aux_Centro(1) > Aux1(2, z) And Aux_Centro(1) < Aux1(3, z) Then

                            Val = 1
                            Exit For

                        End If

                    Next

                    ' The original edge becomes kind 3 and new edges are appended from sorted
                    ' pairs, so inside and outside segments alternate. Example: sorted x 0, 2, 4,
                    ' 6 with Val = 0 keeps 0-2 and 4-6; with Val = 1 it keeps 2-4 only.
                    PivoteNods(2, i) = 3
                    For z = Val To UBound(Planta_Aux, 2) - 1 Step 2

                        ' Appended columns have rows 2-4 at zero, so they are not kind 3 and join
                        ' the walk. The For bound was fixed when the loop started, so they aren't
                        ' cut again here.
                        ReDim Preserve PivoteNods(4, UBound(PivoteNods, 2) + 1)
                        PivoteNods(0, UBound(PivoteNods, 2)) = Planta_Aux(0, z)
                        PivoteNods(1, UBound(PivoteNods, 2)) = Planta_Aux(0, z + 1)

                    Next

                Else

                    'Definir centro 
                    Aux_Centro(0) = Math.Round(((Section(0, CInt(Planta_Aux(0, UBound(Planta_Aux, 2)))) + Section(0, CInt(Planta_Aux(0, UBound(Planta_Aux, 2) - 1)))) / 2), 4)
                    ' Kind 2 edges run toward the lower coordinate, so the segment at the high end
                    ' is tested instead.
                    Aux_Centro(1) = Math.Round(((Section(1, CInt(Planta_Aux(0, UBound(Planta_Aux, 2)))) + Section(1, CInt(Planta_Aux(0, UBound(Planta_Aux, 2) - 1)))) / 2), 4)

                    'Centros secciones
                    For z = 0 To UBound(Aux1, 2)

                        If Aux_Centro(0) > Aux1(0, z) And Aux_Centro(0) < Aux1(1, z) And Aux_Centro(1) > Aux1(2, z) And Aux_Centro(1) < Aux1(3, z) Then

                            Val = 1
                            Exit For

                        End If

                    Next

                    PivoteNods(2, i) = 3
                    ' Pairs are taken from the high end downward as (z, z-1), keeping each piece's
                    ' direction from high to low.
                    For z = UBound(Planta_Aux, 2) - Val To 1 Step -2

                        ReDim Preserve PivoteNods(4, UBound(PivoteNods, 2) + 1)
                        PivoteNods(0, UBound(PivoteNods, 2)) = Planta_Aux(0, z)
                        PivoteNods(1, UBound(PivoteNods, 2)) = Planta_Aux(0, z - 1)

                    Next

                End If

            End If

        Next


        'Definir tubierias
        Dim Cont_Aux1 As Integer = 0
        Dim Cont_Aux2 As Integer = 0
        Dim Cont_Aux3 As Integer = 0
        ' The walk starts at the first edge that wasn't replaced; if every edge is kind 3, it
        ' starts at edge 0.
        For i = 0 To UBound(PivoteNods, 2)

            If PivoteNods(2, i) <> 3 Then

                Cont_Aux1 = i
                Cont_Aux2 = i
                Exit For

            End If

        Next

        ' Sentinel bounds, replaced by the first points written.
        Dim minX As Double = 9999
        Dim maxX As Double = -9999
        Dim minY As Double = 9999
        Dim maxY As Double = -9999
        Dim Output(3) As Double


        ' The outline begins with both ends of the starting edge.
        Output(0) = Section(0, CInt(PivoteNods(0, Cont_Aux2)))
        Output(1) = Section(1, CInt(PivoteNods(0, Cont_Aux2)))
        Output(2) = Section(0, CInt(PivoteNods(1, Cont_Aux2)))
        Output(3) = Section(1, CInt(PivoteNods(1, Cont_Aux2)))

        If Output(0) < minX Then minX = Output(0)
        If Output(0) > maxX Then maxX = Output(0)
        If Output(1) < minY Then minY = Output(1)
        If Output(1) > maxY Then maxY = Output(1)
        If Output(2) < minX Then minX = Output(2)
        If Output(2) > maxX Then maxX = Output(2)
        If Output(3) < minY Then minY = Output(3)
        If Output(3) > maxY Then maxY = Output(3)

        Cont = 4

Continuar:

        For i = 0 To UBound(PivoteNods, 2)

            ' Each pass moves to an edge whose start has the same coordinates as the current
            ' edge's end. Because the scan continues from i, several links can chain in one pass.
            If Section(0, CInt(PivoteNods(1, Cont_Aux1))) = Section(0, CInt(PivoteNods(0, i))) And Section(1, CInt(PivoteNods(1, Cont_Aux1))) = Section(1, CInt(PivoteNods(0, i))) And PivoteNods(2, i) <> 3 Then

                Cont_Aux1 = i

                ' Stops when it returns to the starting edge, or when the next end point equals
                ' the first output point, which closes the outline.
                If Cont_Aux1 = Cont_Aux2 Then GoTo Salir

                If Section(0, CInt(PivoteNods(1, i))) = Output(0) And Section(1, CInt(PivoteNods(1, i))) = Output(1) Then GoTo Salir

                ' Grows Output by one x,y slot when full.
                If Cont + 1 > UBound(Output) Then ReDim Preserve Output(Cont + 1)

                Output(Cont) = Section(0, CInt(PivoteNods(1, i)))
                Output(Cont + 1) = Section(1, CInt(PivoteNods(1, i)))

                If Output(Cont) < minX Then minX = Output(Cont)
                If Output(Cont) > maxX Then maxX = Output(Cont)
                If Output(Cont + 1) < minY Then minY = Output(Cont + 1)
                If Output(Cont + 1) > maxY Then maxY = Output(Cont + 1)

                Cont += 2

            End If

        Next

        Cont_Aux3 = Cont_Aux3 + 1
        ' Limits the walk to 250 passes, so an outline that never closes ends with a message
        ' instead of looping forever.
        If Cont_Aux3 > 250 Then

            MsgBox("No fue posible construir la sección, verifique que los elementos ingresen completamente en las esquinas en caso de aplicar", MsgBoxStyle.Critical)
            GoTo Salir

        End If

        GoTo Continuar
Salir:

        'Calcular centros para grillas
        VerticalDrawing.CentroXWall = (minX + maxX) / 2
        VerticalDrawing.CentroYWall = (minY + maxY) / 2

        Return Output

    End Function


    ''' <summary>
    ''' Sizes the column, wall and beam name arrays to Num_Combos(0) entries and fills them with
    ''' 1-based labels. A count of 0 gives empty arrays and no labels.
    ''' </summary>
    Sub NameRCB_Combos()

        Dim i As Integer
        ReDim Col_ComboNames(Num_Combos(0) - 1)
        ReDim Muro_ComboNames(Num_Combos(0) - 1)
        ReDim Viga_ComboNames(Num_Combos(0) - 1)

        For i = 0 To Num_Combos(0) - 1
            Col_ComboNames(i) = "Combinación " & i + 1
            Muro_ComboNames(i) = "Combinación " & i + 1
            Viga_ComboNames(i) = "Combinación " & i + 1
        Next

    End Sub

    ''' <summary>
    ''' Rounds (Altura - offset) / Separacion to a whole count using Math.Round's default to-even
    ''' rule. Example: (3 - 0.1) / 0.2 = 14.5 gives 14. A zero spacing gives a quotient that can't
    ''' be stored in the Integer.
    ''' </summary>
    Function CantidadRefTrans(ByVal Altura As Double, ByVal Separacion As Double, ByVal offset As Double)

        Dim Cantidad As Integer = Math.Round((Altura - offset) / Separacion, 0)

        Return Cantidad

    End Function

    ''' <summary>
    ''' Asks for a height and removes, in every column of RibbonColActual, the grid rows whose value
    ''' is at or below it. Empty, non-numeric and non-positive input exits without changes.
    ''' </summary>
    Sub BorrarNivelesCol()
        Dim borraInicial As String

        borraInicial = InputBox("Ingrese valor del piso a eliminar en m")

        ' Comprueba si contiene caracteres numericos
        If borraInicial = "" Then Exit Sub
        If IsNumeric(borraInicial) = False Then Exit Sub

        If CDbl(borraInicial) <= 0 Then Exit Sub

        ' recorre cada renglon para verificar el nivel a eliminar
        For x As Integer = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
            ' Sets SelectedIndex to each entry in turn before scanning ColGeomDG.
            FormularioPpal.RibbonColActual.SelectedIndex = x

            ' Visits only odd row indices, from the bottom up, so removing a row doesn't shift the
            ' rows still to be visited. Example: RowCount 6 or 7 both visit 5, 3, 1.
            For i As Integer = FormularioPpal.ColGeomDG.RowCount - 1 - (FormularioPpal.ColGeomDG.RowCount Mod 2) To 1 Step -2
                If FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value <= borraInicial Then
                    ' Deletes only while more than three rows remain; otherwise the row's value is
                    ' set to 1 instead.
                    If FormularioPpal.ColGeomDG.RowCount > 3 Then
                        ' Saves the label of the row below before calling the delete handler, then
                        ' writes it into the row above the removed one.
                        Dim TextoFilaSiguiente As String = FormularioPpal.ColGeomDG.Rows(i + 1).Cells(0).Value
                        FormularioPpal.ColGeomDG.CurrentCell = FormularioPpal.ColGeomDG.Rows(i).Cells(1)
                        FormularioPpal.RemoveCol_Beam_Floor_Click(FormularioPpal.ToolStripEliminarPisoCol, System.EventArgs.Empty)
                        FormularioPpal.ColGeomDG.Rows(i - 1).Cells(0).Value = TextoFilaSiguiente
                    Else
                        FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value = 1
                    End If

                End If
            Next

            ' One beep for each column entry processed.
            Beep()
        Next


    End Sub


End Module
