' Draws the beam elevation in the design panel and rebuilds, on every paint, the shared hit-test
' paths and form state that go with it. It runs in a fixed order: support rectangles from
' BeamGeomDG, then the span selection check, then the row guide lines. A pairwise pass over
' RefuerzoColocadoDG then finds overlapping bars, records the overlaps in TraslapoVigas_Loc and
' gives them opposite vertical nudges. Next it draws each bar with its hooks and label, then each
' stirrup zone from EstribosVigasDG, and finally the length and torsion warning badges. The
' selected bar and the selected stirrup get move/resize handles (MoveResizeBarB,
' MoveResizeStirrup), and their values are copied into the ribbon controls. Horizontal positions
' use a 70-pixel left margin plus the beam abscissa times EscalaVigas.
Imports System.Math

Partial Public Class FormularioPpal
    Inherits Form

    ''' <summary>
    ''' Paint handler, where sender is the panel itself: its Width sets the horizontal scale and its
    ''' Height sets the row layout. Nothing is drawn during the lateral panel animation, when the
    ''' ribbon names no beam, or when the geometry grid is empty.
    ''' </summary>
    Public Sub DisenoVigaPanel_Paint(sender As Object, e As PaintEventArgs) Handles DisenoVigaPanel.Paint

        If LateralPanelAnimation Then Exit Sub

        If RibbonVigaActual.TextBoxText = "" Then Exit Sub
        If BeamGeomDG.RowCount = 0 Then Exit Sub
        ' Raised before the first Try and lowered only after the warning block, so it stays set
        ' through every drawing step, including steps that end in a caught exception.
        DisableUndoBeams = True

        Try

            ' Supports sit in the even columns of BeamGeomDG and spans in the odd ones, so n
            ' columns hold (n+1)/2 supports; for example, 5 columns (support, span, support, span,
            ' support) give indexes 0 to 2.
            ReDim ApoyosDisenoVigasGP((BeamGeomDG.ColumnCount + 1) / 2 - 1) 'Redimensionar la matriz con la cantidad de apoyos presentes en el elemento
            Dim myPen, myPen2, myPen3, MyPen4, MyPen5 As Pen
            Dim myPen6 As Pen
            myPen6 = New Pen(Brushes.Black, 1)
            myPen = New Pen(Brushes.Black, 2)
            myPen2 = New Pen(Brushes.Navy, 2)
            myPen3 = New Pen(Brushes.LightSeaGreen, 2)
            MyPen4 = New Pen(Brushes.DarkGray, 5)
            MyPen5 = New Pen(Brushes.Red, 2)
            ' Row spacing in pixels: 37% of the panel height shared among the configured number of
            ' rows. With a height of 300 and 3 rows it is 37, so the top-face rows sit at y = 37,
            ' 74 and 111.
            Dim Offset As Single = (sender.Height * 0.37) / My.Forms.Settings.RenglonesUpDown.Value
            ' One slot per bar row holds a ±1 pixel vertical nudge; top-face bars use
            ' BarrasVigaOffsetY and bottom-face bars use this array, so overlapping bars on a face
            ' are drawn apart.
            Dim BarrasVigaOffsetYInf() As Single
            ReDim BarrasVigaOffsetYInf(0 To RefuerzoColocadoDG.RowCount - 1)
            Dim BarrasVigaOffsetY() As Single
            ReDim BarrasVigaOffsetY(0 To RefuerzoColocadoDG.RowCount - 1)
            ' Overlap length of bar i with an earlier-starting bar in the same row and face, in
            ' the units of IDUnitsConv(0)-converted abscissas; zero means no overlap.
            Dim EmpalmeMatrix(0 To RefuerzoColocadoDG.RowCount - 1) As Double
            Dim f As New Font("Microsoft Sans Serif", 7)
            Dim off_DesignBeam As Double = 0

            'Traslapos
            DrawingRebar = True
            ' Four rows (start, end, length, face code) by a growing number of columns; it starts
            ' with one empty column, and every recorded overlap fills the last column and then
            ' appends a new one, so one empty trailing column is always present.
            ReDim TraslapoVigas_Loc(3, 0)
            'deshabilitar menutem
            Me.MostrarEnCuadroDeRefuerzoToolStripMenuItem.Enabled = False
            Me.DuplicarToolStripMenuItem.Enabled = False
            Me.CentrarToolStripMenuItem.Enabled = False
            Me.RemoveBeamBarTS.Enabled = False
            Me.Gancho90IzquierdoToolStripMenuItem.Enabled = False
            Me.Gancho90DerechoToolStripMenuItem.Enabled = False
            Me.AnclarALaIzquierdaToolStripMenuItem.Enabled = False
            Me.AnclarALaDerechaToolStripMenuItem.Enabled = False
            Me.UbicacionInferiorToolStripMenuItem.Enabled = False
            Me.UbicacionSuperiorToolStripMenuItem.Enabled = False
            Me.LeftDataBeamTB.Text = Nothing
            Me.RightDataBeamTB.Text = Nothing
            BeamBarLeftIndex = 0
            BeamBarRightIndex = 0
            ' Splice bookkeeping is reset here because this handler recomputes it from scratch on
            ' each paint.
            ReDim BarraEmpalmaCon_Viga(0 To Me.RefuerzoColocadoDG.ColumnCount - 1)
            'Vaciar coleccion por si hubo un recálculo desde la tabla de propiedades
            BarrasConEmpalme_Viga.Clear()
            LeftSplice = 0
            RightSplice = 0
            ' Runs before the scale is computed, because the next line divides by BeamLenght.
            GetBeamLenght()

            ' Pixels per beam unit, chosen so the beam fills 90% of the panel width; a 1000-pixel
            ' panel and a beam length of 10 give 90 pixels per unit, drawn right of the 70-pixel
            ' label margin.
            EscalaVigas = sender.Width / BeamLenght * 0.9

            Dim DistanciaGP As Double = 0
            Dim VanosIndex As Integer = 0

            'Dibujar la geometría de los ApoyosDisenoVigasGP
            For i As Integer = 0 To BeamGeomDG.ColumnCount - 1 Step 2
                ApoyosDisenoVigasGP(VanosIndex) = New Drawing2D.GraphicsPath
                Dim ApoyoV As Rectangle

                ' The first support starts at the margin; later ones start at the running distance
                ' DistanciaGP, which holds every support width and span length before them.
                If i = 0 Then
                    ApoyoV.X = 70
                Else
                    ApoyoV.X = DistanciaGP * EscalaVigas + 70
                End If
                ApoyoV.Y = -10
                ApoyoV.Height = sender.Height + 10
                ' Support width is the row-0 cell value divided by IDUnitsConv(0), then scaled to
                ' pixels; the rectangle runs 10 pixels above and below the panel so no top or
                ' bottom edge shows.
                ApoyoV.Width = BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) * EscalaVigas
                ApoyosDisenoVigasGP(VanosIndex).AddRectangle(ApoyoV)
                e.Graphics.DrawPath(Pens.Black, ApoyosDisenoVigasGP(VanosIndex))

                'Sumar vano para calcular la nueva distancia hacia la siguiente viñeta
                If Not i = BeamGeomDG.ColumnCount - 1 Then
                    DistanciaGP = (BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0)) + (BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0)) + DistanciaGP
                End If

                'Verificar el vano seleccionado
                If ApoyosDisenoVigasGP(VanosIndex).IsVisible(MouseXVigas, MouseYVigas) Then
                    BeamGeomDG.CurrentCell = BeamGeomDG.Rows(BeamGeomDG.CurrentCell.RowIndex).Cells(VanosIndex * 2)
                End If

                'Dibuxar el apoyo inicial en color negro
                If BeamGeomDG.Rows(0).Cells(i).Value = 0 Then
                    e.Graphics.DrawLine(Pens.Black, ApoyoV.X, -10, ApoyoV.X, sender.Height + 10)
                End If

                'Dibuxar la ubicacion de apoyos secundarios, si tienen
                If Not BeamGeomDG.Rows(3).Cells(i).Value Is Nothing Or Not BeamGeomDG.Rows(4).Cells(i).Value Is Nothing Then
                    Dim Divisiones As Integer = Round(ApoyoV.Height / 10 + 1)
                    Dim xSup As Single = (BeamGeomDG.Rows(4).Cells(i).Value / IDUnitsConv(0)) * EscalaVigas + 70
                    Dim ySup As Single = 10

                    'Dibujar las divisiones de la viñeta de los apoyos secundarios
                    For yy = 0 To Divisiones - 1
                        If yy Mod 2 = 0 Then
                            e.Graphics.DrawLine(Pens.Navy, xSup, yy * 10, xSup, 10 + yy * 10)
                        End If
                    Next
                End If

                VanosIndex = VanosIndex + 1
            Next

            'Dibujar seleccion de los elementos VanosEsquemaVigasGP
            VanosIndex = 0
            For i As Integer = 1 To BeamGeomDG.ColumnCount - 1 Step 2
                If VanosEsquemaVigasGP(VanosIndex).PathPoints(0).X < MouseXVigas And VanosEsquemaVigasGP(VanosIndex).PathPoints(1).X > MouseXVigas Then
                    BeamGeomDG.CurrentCell = BeamGeomDG.Rows(BeamGeomDG.CurrentCell.RowIndex).Cells(i)
                End If
                VanosIndex = VanosIndex + 1
            Next

            'dibujar un esquema de renglones.
            For alto = 0 To CInt(My.Forms.Settings.RenglonesUpDown.Value) - 1
                e.Graphics.DrawLine(Pens.Gainsboro, 70, Offset + alto * Offset, CSng(70 + (BeamLenght * EscalaVigas)), Offset + alto * Offset)
                e.Graphics.DrawString("R" & alto + 1, f, Brushes.Black, 55, Offset + alto * Offset - 5)

                'Dibujar renglones en el margen inferior de la viga
                e.Graphics.DrawLine(Pens.Gainsboro, 70, sender.Height - (Offset + alto * Offset), CSng(70 + (BeamLenght * EscalaVigas)), sender.Height - (Offset + alto * Offset))
                e.Graphics.DrawString("R" & alto + 1, f, Brushes.Black, 55, sender.Height - (Offset + alto * Offset) - 5)
            Next

            'Omitir el dibujo si no hay barras ni estribos predefinidos.
            If RefuerzoColocadoDG.RowCount = 0 And EstribosVigasDG.RowCount = 0 Then
                DrawingRebar = False
                myPen6.Dispose()
                myPen.Dispose()
                myPen2.Dispose()
                myPen3.Dispose()
                MyPen4.Dispose()
                MyPen5.Dispose()
                f.Dispose()
                Exit Try
            End If

            'Dibujar la antropometría de barras de la viga
            For i As Integer = 0 To RefuerzoColocadoDG.RowCount - 1
                Dim Yoff_j As Double = 0
                Dim Xoff_i As Double = 0

                'calcular el offset del primer punto del eje del elemento
                If RefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    Yoff_j = My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(4).Value = "180" Then
                    Yoff_j = My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(7).Value
                End If

                If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    Yoff_j = Yoff_j + My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "180" Then
                    Yoff_j = Yoff_j + My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(7).Value
                End If

                ' Xoff_i is the same hook allowance for bar j; it is computed before the
                ' self-skip, so it is always ready when the pair is compared.
                For j = 0 To RefuerzoColocadoDG.RowCount - 1
                    Xoff_i = 0
                    'calcular el offset del segundo punto del eje del elemento
                    If RefuerzoColocadoDG.Rows(j).Cells(4).Value = "90" Then
                        Xoff_i = My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                    ElseIf RefuerzoColocadoDG.Rows(j).Cells(4).Value = "180" Then
                        Xoff_i = My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(7).Value
                    End If

                    If RefuerzoColocadoDG.Rows(j).Cells(5).Value = "90" Then
                        Xoff_i = Xoff_i + My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                    ElseIf RefuerzoColocadoDG.Rows(j).Cells(5).Value = "180" Then
                        Xoff_i = Xoff_i + My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(7).Value
                    End If

                    If j = i Then Continue For 'Saltarse la iteracion que sería la misma barra seleccionada.
                    ' Only bars that share a row number (cell 7) and a face (cell 6) can overlap.
                    If RefuerzoColocadoDG.Rows(j).Cells(7).Value = RefuerzoColocadoDG.Rows(i).Cells(7).Value And RefuerzoColocadoDG.Rows(j).Cells(6).Value = RefuerzoColocadoDG.Rows(i).Cells(6).Value Then
                        ' Bar i overlaps bar j when i starts inside j's straight length: start_j ≤
                        ' start_i ≤ start_j + length_j − hooks_j. Starts (cell 3) are divided by
                        ' IDUnitsConv(0) and lengths (cell 2) by IDUnitsConv(8).
                        If (RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) >= (RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0))) And (RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) <= (RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + (RefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - Xoff_i) Then
                            ' Overlap = end of j minus start of i. For example, j starting at 0
                            ' with a length of 6 and no hooks, and i starting at 5, gives an
                            ' overlap of 1 (taking both conversion factors as 1).
                            EmpalmeMatrix(i) = (RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + (RefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - (RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) - Xoff_i

                            'llenar array de barras que tienen empalme en el momento de pintar el elemento
                            'incluir la barra que pasa con empalme a la subrutina
                            BarrasConEmpalme_Viga.Add(i)
                            BarrasConEmpalme_Viga.Add(j)

                            'llenar matriz con los límites de zonas traslapadas
                            'En columna cero se guarda el valor de inicio abcisa X del elemento
                            TraslapoVigas_Loc(0, UBound(TraslapoVigas_Loc, 2)) = RefuerzoColocadoDG.Rows(i).Cells(3).Value / (IDUnitsConv(0))
                            'Valor final del elemento traslapado
                            TraslapoVigas_Loc(1, UBound(TraslapoVigas_Loc, 2)) = (RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + EmpalmeMatrix(i)
                            'Longitud de empalme
                            TraslapoVigas_Loc(2, UBound(TraslapoVigas_Loc, 2)) = EmpalmeMatrix(i)
                            'Capa de empotre (Superior = 1, Inferior = 2)
                            If RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Superior" Then
                                TraslapoVigas_Loc(3, UBound(TraslapoVigas_Loc, 2)) = 1
                            Else
                                TraslapoVigas_Loc(3, UBound(TraslapoVigas_Loc, 2)) = 2
                            End If

                            'Redimensionar array para almacenar el siguiente elemento a dibujar.
                            ReDim Preserve TraslapoVigas_Loc(0 To 3, 0 To UBound(TraslapoVigas_Loc, 2) + 1) 'Redim_Preserve aumenta el indice, y autoincrementar el contador no funciona.

                            'Calcular offset en magnitud del estándar del renglón.
                            'Calcular offset en polaridad para evaluar si el elemento evaluado se posiciona arriba o abajo del elemento anterior.

                            If RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Superior" Then
                                If BarrasVigaOffsetY(i) = 0 And BarrasVigaOffsetY(j) = 0 Then '20190818
                                    BarrasVigaOffsetY(j) = 1
                                    BarrasVigaOffsetY(i) = -1
                                ElseIf BarrasVigaOffsetY(i) = 0 And BarrasVigaOffsetY(j) <> 0 Then
                                    BarrasVigaOffsetY(i) = -BarrasVigaOffsetY(j)
                                ElseIf BarrasVigaOffsetY(i) <> 0 And BarrasVigaOffsetY(j) = 0 Then
                                    BarrasVigaOffsetY(j) = -BarrasVigaOffsetY(i)
                                End If
                            Else
                                If BarrasVigaOffsetYInf(i) = 0 And BarrasVigaOffsetYInf(j) = 0 Then
                                    BarrasVigaOffsetYInf(j) = 1
                                    BarrasVigaOffsetYInf(i) = -1
                                ElseIf BarrasVigaOffsetYInf(i) = 0 And BarrasVigaOffsetYInf(j) <> 0 Then
                                    BarrasVigaOffsetYInf(i) = -BarrasVigaOffsetYInf(j)
                                ElseIf BarrasVigaOffsetYInf(i) <> 0 And BarrasVigaOffsetYInf(j) = 0 Then
                                    BarrasVigaOffsetYInf(j) = -BarrasVigaOffsetYInf(i)
                                End If
                            End If
                            'Obtener valores de empalmes para mostarlos en los cuadros de texto de la ventana de diseño
                            If i = RefuerzoColocadoDG.CurrentCell.RowIndex Then
                                Me.LeftDataBeamTB.Text = Math.Round(EmpalmeMatrix(i) * (IDUnitsConv(8)), 2)
                                LeftSplice = EmpalmeMatrix(i)
                                BeamBarLeftIndex = j
                            End If
                        ElseIf (RefuerzoColocadoDG.Rows(j).Cells(3).Value >= RefuerzoColocadoDG.Rows(i).Cells(3).Value And RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0) <= (RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + (RefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8)) - Yoff_j) And (i = RefuerzoColocadoDG.CurrentCell.RowIndex) Then
                            RightSplice = Math.Round(CDbl(((RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + (RefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8))) - (RefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0))), 3) - Yoff_j
                            Me.RightDataBeamTB.Text = Math.Round(RightSplice * (IDUnitsConv(8)), 2)
                            BeamBarRightIndex = j
                        End If
                    End If
                Next
            Next

            'Calcular coordenadas de las barras con empalmes
            ReDim BarrasVigas(0)
            ' Posiciones de los textos agrupadas por cara y renglón (las mismas del dibujo DXF).
            FixTextPosition(RefuerzoColocadoDG, 6, 7)
            ' Both face checks are cleared first, so only the selected bar's face ends up checked,
            ' or neither if no bar is selected.
            Me.UbicacionInferiorToolStripMenuItem.Checked = False
            Me.UbicacionSuperiorToolStripMenuItem.Checked = False

            For i As Integer = 0 To RefuerzoColocadoDG.RowCount - 1
                Dim Xoff_j As Double = 0
                'Detectar una barra dummy
                If RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Superior" And RefuerzoColocadoDG.Rows(i).Cells(7).Value = My.Forms.Settings.RenglonesUpDown.Value Then
                    off_DesignBeam = 11
                End If

                'calcular el offset del primer punto del eje del elemento

                If RefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    Xoff_j = My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(4).Value = "180" Then
                    Xoff_j = My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(7).Value
                End If

                If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    Xoff_j = Xoff_j + My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "180" Then
                    Xoff_j = Xoff_j + My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(7).Value
                End If
                Dim distcentro As Single 'Distancia de arranque al centro del elemento
                Dim distRenglon As Single 'Separación entre renglones
                Dim LongitudBarra As Single 'Longitud horizontal de la barra en el dibujo


                ' Bottom-face rows are measured up from the panel's lower edge and top-face rows
                ' down from its upper edge. With Offset 37 and a height of 300, row 2 sits at y =
                ' 226 on the bottom face and at y = 74 on the top face.
                If RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Inferior" Then
                    distcentro = ((RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) * EscalaVigas) + 70
                    distRenglon = sender.Height - (Offset + (RefuerzoColocadoDG.Rows(i).Cells(7).Value - 1) * Offset)
                    LongitudBarra = (RefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - Xoff_j) * EscalaVigas
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Superior" Then
                    distcentro = ((RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) * EscalaVigas) + 70
                    distRenglon = Offset + (RefuerzoColocadoDG.Rows(i).Cells(7).Value - 1) * Offset
                    LongitudBarra = (RefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - Xoff_j) * EscalaVigas

                End If
                ReDim Preserve BarrasVigas(0 To UBound(BarrasVigas, 1) + 1)
                BarrasVigas(UBound(BarrasVigas, 1)) = New Drawing2D.GraphicsPath
                ' Six points stored as x,y pairs, in path order: left hook tip, left hook corner,
                ' bar start, bar end, right hook corner, right hook tip; a straight end collapses
                ' its two hook points onto the bar end.
                Dim Coordenadas(11) As Single
                Dim DistanciaGancho As Single = 7 'Longitud de los ganchos en el dibujo.
                Dim OffAlt As Single
                Dim DIST_Y_GANCHO As Single
                ' Hook legs point into the beam, downward for top bars and upward for bottom bars,
                ' with a length of 80% of the row spacing (29.6 pixels when Offset is 37); they
                ' start from the row line itself, without the overlap nudge.
                If RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Superior" Then
                    OffAlt = BarrasVigaOffsetY(i)
                    DIST_Y_GANCHO = Offset * 0.8
                Else
                    OffAlt = BarrasVigaOffsetYInf(i)
                    DIST_Y_GANCHO = -Offset * 0.8
                End If

                Coordenadas(4) = distcentro 'coordenada X inicial. La cara del apoyo
                Coordenadas(5) = distRenglon + OffAlt 'coordenada Y inicial. Altura tal a la que está el renglón del elemento
                Coordenadas(6) = distcentro + LongitudBarra
                Coordenadas(7) = distRenglon + OffAlt

                'Dibujar gancho izquierdo
                If RefuerzoColocadoDG.Rows(i).Cells(4).Value = "0" Then
                    Coordenadas(0) = Coordenadas(4)
                    Coordenadas(1) = Coordenadas(5)
                    Coordenadas(2) = Coordenadas(4)
                    Coordenadas(3) = Coordenadas(5)
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    Coordenadas(0) = Coordenadas(4)
                    Coordenadas(1) = distRenglon + DIST_Y_GANCHO
                    Coordenadas(2) = Coordenadas(4)
                    Coordenadas(3) = Coordenadas(5)
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(4).Value = "180" Then
                    Coordenadas(0) = Coordenadas(4) + DistanciaGancho
                    Coordenadas(1) = distRenglon + DIST_Y_GANCHO
                    Coordenadas(2) = Coordenadas(4)
                    Coordenadas(3) = distRenglon + DIST_Y_GANCHO
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(4).Value = "Cabeza" Then
                    Coordenadas(0) = Coordenadas(4)
                    Coordenadas(1) = distRenglon + DIST_Y_GANCHO
                    Coordenadas(2) = Coordenadas(4)
                    Coordenadas(3) = distRenglon - DIST_Y_GANCHO
                End If

                'Dibujar el gancho derecho
                If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "0" Or RefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then
                    Coordenadas(8) = Coordenadas(6)
                    Coordenadas(9) = Coordenadas(7)
                    Coordenadas(10) = Coordenadas(6)
                    Coordenadas(11) = Coordenadas(7)
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    Coordenadas(8) = Coordenadas(6)
                    Coordenadas(9) = distRenglon + DIST_Y_GANCHO
                    Coordenadas(10) = Coordenadas(6)
                    Coordenadas(11) = Coordenadas(7)
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "180" Then
                    Coordenadas(8) = Coordenadas(6)
                    Coordenadas(9) = distRenglon + DIST_Y_GANCHO
                    Coordenadas(10) = Coordenadas(6) - DistanciaGancho
                    Coordenadas(11) = distRenglon + DIST_Y_GANCHO
                ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "Cabeza" Then
                    Coordenadas(8) = Coordenadas(6)
                    Coordenadas(9) = distRenglon + DIST_Y_GANCHO
                    Coordenadas(10) = Coordenadas(6)
                    Coordenadas(11) = distRenglon - DIST_Y_GANCHO
                End If

                ' Each coordinate pair goes through a Point, so the values are rounded to whole
                ' pixels before being stored as PointF.
                Dim PuntosVector(5) As PointF
                PuntosVector(0) = New Point(Coordenadas(0), Coordenadas(1))
                PuntosVector(1) = New Point(Coordenadas(2), Coordenadas(3))
                PuntosVector(2) = New Point(Coordenadas(4), Coordenadas(5))
                PuntosVector(3) = New Point(Coordenadas(6), Coordenadas(7))
                PuntosVector(4) = New Point(Coordenadas(8), Coordenadas(9))
                PuntosVector(5) = New Point(Coordenadas(10), Coordenadas(11))

                BarrasVigas(UBound(BarrasVigas, 1)).AddLines(PuntosVector)

                '------DIBUJA LAS BARRAS DE UNA VIGA-----------

                'detectar index de la barra seleccionada.
                If i = RefuerzoColocadoDG.CurrentCell.RowIndex Then

                    'Mostrar en el cuadro de diccionario de barras de una viga la barra seleccionada.
                    Me.BarLenghtBeamTB.Text = RefuerzoColocadoDG.Rows(i).Cells(2).Value()

                    e.Graphics.DrawPath(MyPen5, BarrasVigas(UBound(BarrasVigas, 1)))

                    '-------PUNTOS DE MOVIMIENTO EN EL RENGLON ACTUAL
                    'tamaño de los puntos
                    Dim PointSideSize As Single = 8
                    Dim PuntoV As Rectangle

                    'Punto central del vector para mover la barra completa
                    MoveResizeBarB(0) = New Drawing2D.GraphicsPath
                    MoveResizeBarB(1) = New Drawing2D.GraphicsPath
                    MoveResizeBarB(2) = New Drawing2D.GraphicsPath

                    PuntoV.Width = PointSideSize
                    PuntoV.Height = PointSideSize
                    ' The start handle's left edge sits on the bar start, while the middle and end
                    ' handles are centred on their points; all three are vertically centred on the
                    ' bar line.
                    PuntoV.Y = (BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).Y - (PointSideSize / 2))
                    PuntoV.X = BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).X
                    MoveResizeBarB(0).AddRectangle(PuntoV)

                    'hallar punto medio entre puntos 2 y 3
                    PuntoV.X = ((BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).X + BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(3).X) / 2) - (PointSideSize / 2)
                    MoveResizeBarB(1).AddRectangle(PuntoV)
                    PuntoV.X = BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(3).X - (PointSideSize / 2)
                    MoveResizeBarB(2).AddRectangle(PuntoV)
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeBarB(0))
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeBarB(1))
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeBarB(2))
                    '-------FIN DE PUNTOS DE MOVIMIENTO

                    'cargar datos de la barra seleccionada
                    'abscisa inicio
                    Me.MostrarEnCuadroDeRefuerzoToolStripMenuItem.Enabled = True
                    Me.DuplicarToolStripMenuItem.Enabled = True
                    Me.CentrarToolStripMenuItem.Enabled = True
                    Me.RemoveBeamBarTS.Enabled = True
                    Me.Gancho90IzquierdoToolStripMenuItem.Enabled = True
                    Me.Gancho90DerechoToolStripMenuItem.Enabled = True
                    Me.AnclarALaIzquierdaToolStripMenuItem.Enabled = True
                    Me.AnclarALaDerechaToolStripMenuItem.Enabled = True
                    Me.UbicacionInferiorToolStripMenuItem.Enabled = True
                    Me.UbicacionSuperiorToolStripMenuItem.Enabled = True

                    'Propiedades para mostrar en el Ribbon
                    Abscisa1.Value = RefuerzoColocadoDG.Rows(i).Cells(3).Value()
                    'abscisa fin
                    Abscisa2.Value = ((Abscisa1.Value / IDUnitsConv(0)) + (RefuerzoColocadoDG.Rows(i).Cells(2).Value() / IDUnitsConv(8)) - Xoff_j) * IDUnitsConv(0)
                    BarraUD.SelectedIndex = RefuerzoColocadoDG.Rows(i).Cells(1).Value()
                    CantidadUD.Value = RefuerzoColocadoDG.Rows(i).Cells(0).Value()
                    FilaRBeamUpDown.Value = RefuerzoColocadoDG.Rows(i).Cells(8).Value  'Fila Reforzada
                    RenglonBeamUpDown.Value = RefuerzoColocadoDG.Rows(i).Cells(7).Value()

                    ' The radio buttons are only ever set to checked, while the 90° menu items are
                    ' set both ways to follow the bar's ends.
                    If RefuerzoColocadoDG.Rows(i).Cells(4).Value = "0" Then Me.Gancho1IzqRB.Checked = True
                    If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "0" Then Me.Gancho1DerRB.Checked = True

                    If RefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                        Me.Gancho90IzquierdoToolStripMenuItem.Checked = True
                        Me.Gancho2IzqRB.Checked = True
                    Else
                        Me.Gancho90IzquierdoToolStripMenuItem.Checked = False
                    End If

                    If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                        Me.Gancho90DerechoToolStripMenuItem.Checked = True
                        Me.Gancho2DerRB.Checked = True
                    Else
                        Me.Gancho90DerechoToolStripMenuItem.Checked = False
                    End If
                    If RefuerzoColocadoDG.Rows(i).Cells(4).Value = "180" Then
                        Me.Gancho3IzqRB.Checked = True
                    ElseIf RefuerzoColocadoDG.Rows(i).Cells(4).Value = "Cabeza" Then
                        Me.Gancho4IzqRB.Checked = True
                    End If
                    If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "180" Then
                        Me.Gancho3DerRB.Checked = True
                    ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "Cabeza" Then
                        Me.Gancho4DerRB.Checked = True
                    ElseIf RefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then
                        Me.Gancho5DerRB.Checked = True
                    End If


                    If RefuerzoColocadoDG.Rows(i).Cells(6).Value = "Inferior" Then
                        Me.UbicacionInferiorToolStripMenuItem.Checked = True
                        Me.InferiorRB.Checked = True
                    Else
                        Me.UbicacionSuperiorToolStripMenuItem.Checked = True
                        Me.SuperiorRB.Checked = True

                    End If

                    ' A nonzero cell 9 marks a torsion bar; the same flag picks the LightSeaGreen
                    ' pen and the "(T)" label prefix.
                    If RefuerzoColocadoDG.Rows(i).Cells(9).Value = 0 Then
                        Me.UseRLTorsionCB.Checked = False
                    Else
                        Me.UseRLTorsionCB.Checked = True
                    End If

                Else

                    ' Unselected bars take their colour from BarColors by diameter index; the
                    ' previous myPen2 is disposed before it is replaced, and the last one is
                    ' disposed at the end of the handler.
                    Dim PenColor As New SolidBrush(My.Forms.Settings.BarColors(RefuerzoColocadoDG.Rows(i).Cells(1).Value))
                    myPen2.Dispose()
                    myPen2 = New Pen(PenColor, 2)
                    PenColor.Dispose()
                    'Pintar la barra
                    'Si la barra es de refuerzo, pintar el path de refuerzo
                    If RefuerzoColocadoDG.Rows(i).Cells(9).Value = 0 Then
                        'dibujar el path de las barras de viga
                        e.Graphics.DrawPath(myPen2, BarrasVigas(UBound(BarrasVigas, 1)))
                    Else
                        e.Graphics.DrawPath(myPen3, BarrasVigas(UBound(BarrasVigas, 1)))
                    End If

                End If

                '------FIN DE DIBUJAR BARRAS DE VIGA--------

                '------ESCRIBIR TEXTOS EN EL DISEÑO--------
                'Escribir textos con diámetro, cantidad, longitud y notación us
                Dim BarraRef1 As String
                If RefuerzoColocadoDG.Rows(i).Cells(9).Value = 0 Then
                    BarraRef1 = ""
                Else
                    BarraRef1 = "(T)"
                End If
                ' Label = optional "(T)", then quantity, diameter notation, the diameter label
                ' from settings column 1, length notation, the length rounded to 2 decimals and
                ' formatted with Redondeo_RefTB, then the US notation suffix.
                Dim Barra_escribir1 As String = BarraRef1 & RefuerzoColocadoDG.Rows(i).Cells(0).Value & My.Forms.Settings.NotacionDiamTB.Text & My.Forms.Settings.DG.Rows(RefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(1).Value & My.Forms.Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(CDbl(RefuerzoColocadoDG.Rows(i).Cells(2).Value), 2)).ToString(My.Forms.Settings.Redondeo_RefTB.Text) & VerticalDrawing.NotacionUS_Draw
                Dim barra_escribir_size As SizeF = e.Graphics.MeasureString(Barra_escribir1, Font1)

                'Agregar el número de fila siempre y cuando sea mayor a 1
                Dim RowNBarInDiagram As String = ""
                ' A row suffix is added only for a bar row number (cell 8) above 1: the prefix
                ' always, and the number too when ShowRowNBeam is checked.
                If RefuerzoColocadoDG.Rows(i).Cells(8).Value > 1 Then
                    RowNBarInDiagram = My.Forms.Settings.PrefijoFilasVigas.Text
                    If My.Forms.Settings.ShowRowNBeam.Checked = True Then
                        RowNBarInDiagram = RowNBarInDiagram & RefuerzoColocadoDG.Rows(i).Cells(8).Value
                    End If
                End If
                'Excluir la escritura de posición por auto mover texto al existir un objeto sobre la barra dibujada.
                If UBound(TextLocations, 1) = RefuerzoColocadoDG.RowCount - 1 Then
                    If Not TextLocations(i, 3) = -1 Then
                        e.Graphics.DrawString(Barra_escribir1 & RowNBarInDiagram, Font1, Brushes.Navy, (TextLocations(TextLocations(i, 3), 0) * EscalaVigas) + 70 - (barra_escribir_size.Width / 2), BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).Y)
                    Else
                        e.Graphics.DrawString(Barra_escribir1 & RowNBarInDiagram, Font1, Brushes.Navy, (BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).X + BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(3).X) / 2 - (barra_escribir_size.Width / 2), BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).Y)
                    End If
                Else
                    e.Graphics.DrawString(Barra_escribir1 & RowNBarInDiagram, Font1, Brushes.Navy, (BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).X + BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(3).X) / 2 - (barra_escribir_size.Width / 2), BarrasVigas(UBound(BarrasVigas, 1)).PathData.Points(2).Y)
                End If


                ' The overlap length is written near the middle of the overlap, at (start +
                ' overlap/2) × scale + 53, level with the bar.
                If Not EmpalmeMatrix(i) = 0 Then
                    e.Graphics.DrawString(Double.Parse((Math.Round(EmpalmeMatrix(i) * (IDUnitsConv(8)), 3))).ToString(My.Forms.Settings.Redondeo_RefTB.Text), f, Brushes.Black, ((RefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + (EmpalmeMatrix(i) / 2)) * EscalaVigas + 53, Coordenadas(5))
                End If

                'Dibujar marca de anclaje mecánico en el extremo final de la barra
                If RefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then
                    e.Graphics.DrawLine(MyPen4, Coordenadas(6) - 10, Coordenadas(7), Coordenadas(6) + 10, Coordenadas(7))
                End If

            Next
            ' Reset after use, so later paints take the default midpoint placement unless
            ' TextLocations is rebuilt with one row per bar.
            ReDim TextLocations(0 To 0, 0 To 0)
            '---------------------cerrar dibujo de anclajes de vigas--------------------

            '---------------------------------DIBUJAR ESTRIBOS-----------------------
            ReDim EstribosVigasBloque(0 To 0)
            Dim myPenStirrups As New Pen(Brushes.Sienna, 1)
            myPenStirrups.DashStyle = Drawing2D.DashStyle.Dash

            'Pressets para definir área de los estribos en relación al diseño
            Dim AreaEstribos As Rectangle
            ' The stirrup zone runs between the last top and last bottom guide rows, spread by a
            ' factor of 1.2. With a height of 300, Offset 37 (44.4 after scaling) and 3 rows, Y =
            ' 133 and Height = |300 − 266.4| + 5 ≈ 39.
            Offset = Offset * 1.2
            AreaEstribos.Y = (Offset + (CInt(My.Forms.Settings.RenglonesUpDown.Value) - 1) * Offset) + off_DesignBeam
            AreaEstribos.Height = Math.Abs(sender.Height - (2 * (Offset + (CInt(My.Forms.Settings.RenglonesUpDown.Value) - 1) * Offset))) - off_DesignBeam + 5

            'Barrido de estribos
            For i As Integer = 0 To Me.EstribosVigasDG.RowCount - 1
                ReDim Preserve EstribosVigasBloque(0 To UBound(EstribosVigasBloque, 1) + 1)
                EstribosVigasBloque(UBound(EstribosVigasBloque, 1)) = New Drawing2D.GraphicsPath

                ' The zone starts at the row's abscissa (cell 5). A Borde zone spans (n − 1)
                ' spacings, with legs at both edges; any other type spans (n + 1) spacings, with
                ' legs set one spacing in. For example, n = 5 at 0.1 gives 0.4 or 0.6.
                AreaEstribos.X = 70 + ((EstribosVigasDG.Rows(i).Cells(5).Value / (IDUnitsConv(0))) * EscalaVigas)
                'Verificar la preferencia entre estribo de borde o centro
                If EstribosVigasDG.Rows(i).Cells(6).Value = "Borde" Then
                    AreaEstribos.Width = (((EstribosVigasDG.Rows(i).Cells(0).Value - 1) * EstribosVigasDG.Rows(i).Cells(2).Value) / (IDUnitsConv(7))) * EscalaVigas
                Else
                    AreaEstribos.Width = (((EstribosVigasDG.Rows(i).Cells(0).Value + 1) * EstribosVigasDG.Rows(i).Cells(2).Value) / (IDUnitsConv(7))) * EscalaVigas
                End If

                EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).AddRectangle(AreaEstribos)

                'pintar el path del estribo seleccionado
                If i = EstribosVigasDG.CurrentCell.RowIndex Then

                    If Me.MostrarOcultarBordesDeEstribosTS.Checked = True Then e.Graphics.DrawPath(Pens.Maroon, EstribosVigasBloque(UBound(EstribosVigasBloque, 1)))

                    'Dibujar las líneas de anchura de los estribos
                    Dim RamasDisplay As Pen
                    RamasDisplay = New Pen(Brushes.Firebrick, 2)
                    ' For the selected zone, both branches draw legs, write cell 7 and set the menu checks.
                    For j As Integer = 1 To EstribosVigasDG.Rows(i).Cells(0).Value
                        If EstribosVigasDG.Rows(i).Cells(6).Value = "Borde" Then
                            e.Graphics.DrawLine(RamasDisplay, CSng(AreaEstribos.X + (((j - 1) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value - 1))), AreaEstribos.Y + 2, CSng(AreaEstribos.X + (((j - 1) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value - 1))), AreaEstribos.Y + AreaEstribos.Height - 1)
                            'actualizar el valor de longitud desarrollada
                            EstribosVigasDG.Rows(i).Cells(7).Value = EstribosVigasDG.Rows(i).Cells(5).Value + (((EstribosVigasDG.Rows(i).Cells(0).Value - 1) * EstribosVigasDG.Rows(i).Cells(2).Value) / (IDUnitsConv(7)) * IDUnitsConv(0))
                            Me.EstribosDeBordeToolStripMenuItem.Checked = True
                            Me.EstribosDeCentroToolStripMenuItem.Checked = False
                        Else
                            e.Graphics.DrawLine(RamasDisplay, AreaEstribos.X + (((j) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value + 1)), AreaEstribos.Y + 2, AreaEstribos.X + (((j) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value + 1)), AreaEstribos.Y + AreaEstribos.Height - 1)
                            'actualizar el valor de longitud desarrollada
                            EstribosVigasDG.Rows(i).Cells(7).Value = EstribosVigasDG.Rows(i).Cells(5).Value + (((EstribosVigasDG.Rows(i).Cells(0).Value + 1) * EstribosVigasDG.Rows(i).Cells(2).Value) / (IDUnitsConv(7)) * IDUnitsConv(0))
                            Me.EstribosDeBordeToolStripMenuItem.Checked = False
                            Me.EstribosDeCentroToolStripMenuItem.Checked = True
                        End If
                    Next
                    RamasDisplay.Dispose()

                    'Dibujar los controles del estribo
                    Dim DimCircleControl As Single = 8
                    MoveResizeStirrup(0) = New Drawing2D.GraphicsPath
                    MoveResizeStirrup(1) = New Drawing2D.GraphicsPath
                    MoveResizeStirrup(2) = New Drawing2D.GraphicsPath
                    Dim PuntoControl As Rectangle
                    PuntoControl.Width = DimCircleControl
                    PuntoControl.Height = DimCircleControl
                    'Centro de estribo en Y
                    PuntoControl.Y = ((EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).PathData.Points(0).Y + EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).PathData.Points(2).Y) / 2 - DimCircleControl)
                    'Punto #1
                    PuntoControl.X = (EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).PathData.Points(0).X - (DimCircleControl / 2))
                    MoveResizeStirrup(0).AddRectangle(PuntoControl)
                    'Punto #2
                    PuntoControl.X = ((EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).PathData.Points(0).X * 2 + EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).PathData.Points(1).X) / 3) - (DimCircleControl / 2)
                    PuntoControl.Y = PuntoControl.Y + (DimCircleControl / 2)
                    'Tres puntos que conforman el triangulo
                    Dim P1 As New Point(PuntoControl.X, PuntoControl.Y - (DimCircleControl / 2))
                    Dim P2 As New Point(PuntoControl.X + DimCircleControl, PuntoControl.Y)
                    Dim P3 As New Point(PuntoControl.X, PuntoControl.Y + (DimCircleControl / 2))
                    Dim Points1(2) As PointF
                    Points1(0) = P1
                    Points1(1) = P2
                    Points1(2) = P3
                    MoveResizeStirrup(1).AddPolygon(Points1)
                    'Punto #3
                    PuntoControl.X = EstribosVigasBloque(UBound(EstribosVigasBloque, 1)).PathData.Points(1).X - (DimCircleControl / 2)
                    Dim P4 As New Point(PuntoControl.X, PuntoControl.Y - (DimCircleControl / 2))
                    Dim P5 As New Point(PuntoControl.X + DimCircleControl, PuntoControl.Y)
                    Dim P6 As New Point(PuntoControl.X, PuntoControl.Y + (DimCircleControl / 2))
                    Dim Points2(2) As PointF
                    Points2(0) = P4
                    Points2(1) = P5
                    Points2(2) = P6
                    MoveResizeStirrup(2).AddPolygon(Points2)

                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeStirrup(0))
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeStirrup(1))
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeStirrup(2))

                    'Mostrar datos de estribos en el Ribbon
                    CantidadEstribosUD.Value = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(0).Value
                    DiametroEstriboUD.SelectedIndex = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(1).Value
                    SeparacionEstribosUD.Value = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(2).Value
                    RamasEstribosUD.Value = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(3).Value
                    DiametroGanchosUD.SelectedIndex = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(4).Value

                    'verificar Abscisa estribos diferenta de 0
                    If EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(5).Value < 0 Then EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(5).Value = 0.01 * IDUnitsConv(0)
                    If EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(5).Value = 0 Then
                        Abscisa_EstribosUD.Value = 0.05 * IDUnitsConv(0)
                    Else
                        Abscisa_EstribosUD.Value = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(5).Value
                    End If

                    TorsionUD.Value = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(8).Value
                    TipoEstriboCB.Text = EstribosVigasDG.Rows(EstribosVigasDG.CurrentCell.RowIndex).Cells(6).Value



                Else
                    'dibuxar las lineas de anchura de los estribos no seleccionados
                    For j As Integer = 1 To EstribosVigasDG.Rows(i).Cells(0).Value
                        If EstribosVigasDG.Rows(i).Cells(6).Value = "Borde" Then
                            e.Graphics.DrawLine(Pens.SeaGreen, CSng(AreaEstribos.X + (((j - 1) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value - 1))), AreaEstribos.Y + 2, CSng(AreaEstribos.X + (((j - 1) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value - 1))), AreaEstribos.Y + AreaEstribos.Height - 1)
                            'actualizar el valor de longitud desarrollada
                            EstribosVigasDG.Rows(i).Cells(7).Value = EstribosVigasDG.Rows(i).Cells(5).Value + (((EstribosVigasDG.Rows(i).Cells(0).Value - 1) * EstribosVigasDG.Rows(i).Cells(2).Value) / (IDUnitsConv(7)) * IDUnitsConv(0))
                        Else
                            e.Graphics.DrawLine(Pens.RoyalBlue, CSng(AreaEstribos.X + (((j) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value + 1))), AreaEstribos.Y + 2, CSng(AreaEstribos.X + (((j) * AreaEstribos.Width) / (EstribosVigasDG.Rows(i).Cells(0).Value + 1))), AreaEstribos.Y + AreaEstribos.Height - 1)
                            'actualizar el valor de longitud desarrollada
                            EstribosVigasDG.Rows(i).Cells(7).Value = EstribosVigasDG.Rows(i).Cells(5).Value + (((EstribosVigasDG.Rows(i).Cells(0).Value + 1) * EstribosVigasDG.Rows(i).Cells(2).Value) / (IDUnitsConv(7)) * IDUnitsConv(0))
                        End If
                    Next
                    If Me.MostrarOcultarBordesDeEstribosTS.Checked = True Then e.Graphics.DrawPath(myPenStirrups, EstribosVigasBloque(UBound(EstribosVigasBloque, 1)))

                End If

                ' Blanks a 55×10 white strip under the label spot, so the legs and outline do not
                ' run through the text.
                e.Graphics.FillRectangle(Brushes.White, CSng((AreaEstribos.X + (AreaEstribos.Width / 2)) - 27), AreaEstribos.Y + AreaEstribos.Height - 10, 55, 10)

                Dim Linea As String
                ' The spacing is formatted with Redondeo_EstriboTB. When that format contains
                ' "000" and the result has a decimal point and ends in 0, one trailing zero is
                ' cut, so "0.150" becomes "0.15".
                Linea = Double.Parse(Math.Round(EstribosVigasDG.Rows(i).Cells(2).Value, 3)).ToString(My.Forms.Settings.Redondeo_EstriboTB.Text)
                If InStr(Linea, ".") > 0 And Linea.Last() = "0" And InStr(My.Forms.Settings.Redondeo_EstriboTB.Text, "000") > 0 Then Linea = Linea.Remove(Linea.Length - 1)
                e.Graphics.DrawString(EstribosVigasDG.Rows(i).Cells(0).Value & My.Forms.Settings.NotacionDiamTB.Text & My.Forms.Settings.DG.Rows(EstribosVigasDG.Rows(i).Cells(1).Value).Cells(1).Value & "/" & Linea & VerticalDrawing.NotacionUS_Draw, Font1, Brushes.Navy, AreaEstribos.X + ((AreaEstribos.Width / 2) - 27), AreaEstribos.Y + AreaEstribos.Height - 12)

            Next

            ' Normal-path cleanup; the early Exit Try above has its own copy.
            myPen6.Dispose()
            myPen.Dispose()
            myPen2.Dispose()
            myPen3.Dispose()
            MyPen4.Dispose()
            MyPen5.Dispose()
            f.Dispose()
            myPenStirrups.Dispose()
            DrawingRebar = False

        Catch ex As Exception
            DrawingRebar = False

        End Try

        'Pintar advertencias de longitud
        Try
            ' Warnings are drawn even after a drawing failure, since they sit in their own Try;
            ' they are skipped only when the hide option is checked.
            If OcultarAdvertenciasToolStripMenuItem.Checked = False Then
                ' The comma-separated entry for this beam sets the warning array size: UBound/2 ×
                ' 3 rows by 5 columns, so 5 values (UBound 4) give rows 0 to 6.
                Dim myAvarray() As String = Split(Av_Beams(6, BeamIndex), ",")
                Dim RectAdvertencia As Rectangle
                RectAdvertencia.Width = 25
                RectAdvertencia.Height = 14
                RectAdvertencia.Y = 0

                ReDim WarningHorizontal(UBound(myAvarray) / 2 * 3, 4)

                ' Runs after the array has been resized, so it starts from an empty
                ' WarningHorizontal on each paint.
                ConsistenciaBeams()

                ' Column 0 holds an abscissa; a non-Nothing path in column 2 becomes a gold "L!"
                ' badge and one in column 1 a "T!" badge 25 pixels further right, both at the top
                ' edge.
                For i As Integer = 0 To UBound(WarningHorizontal, 1)
                    If Not WarningHorizontal(i, 2) Is Nothing Then
                        RectAdvertencia.X = CSng(WarningHorizontal(i, 0) * EscalaVigas + 70)
                        WarningHorizontal(i, 2).AddRectangle(RectAdvertencia)
                        e.Graphics.FillPath(Brushes.Gold, WarningHorizontal(i, 2))
                        e.Graphics.DrawPath(Pens.Black, WarningHorizontal(i, 2))
                        e.Graphics.DrawString("L!", Font1, Brushes.Black, WarningHorizontal(i, 0) * EscalaVigas + 75, 1)
                    End If
                    If Not WarningHorizontal(i, 1) Is Nothing Then
                        RectAdvertencia.X = CSng(WarningHorizontal(i, 0) * EscalaVigas + 70 + 25)
                        WarningHorizontal(i, 1).AddRectangle(RectAdvertencia)
                        e.Graphics.FillPath(Brushes.Gold, WarningHorizontal(i, 1))
                        e.Graphics.DrawPath(Pens.Black, WarningHorizontal(i, 1))
                        e.Graphics.DrawString("T!", Font1, Brushes.Black, CSng(WarningHorizontal(i, 0) * EscalaVigas + 75) + 25, 1)
                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure in the warning step is logged to Consola instead of being raised; the undo
            ' flag is cleared on every path through the handler.
            Consola.AppendText("Error al evaluar la consistencia del elemento " & vbCrLf)
            DisableUndoBeams = False
        End Try
        DisableUndoBeams = False

    End Sub

End Class
