' Checks the wall whose data sit in column ColumnIndex of Av_Vertical and records the
' inconsistencies it finds in WarningVertical, one row per storey. The per-typology table
' ConsistenciaTip is built first, from this wall's section strings and from the bar triples of
' every wall in ActualWallIndexes. The bars placed in ColRefuerzoColocadoDG are then counted 0.15
' above the bottom and 0.15 below the top of each storey and compared with that table. The
' stirrups in EstribosColumnasDG are then checked against the confinement class and the section
' size. Columns 2 and 4 of WarningVertical carry the bar-count flag and text; columns 1 and 3
' carry the stirrup ones.
Imports System.Drawing.Drawing2D
Partial Module DataRCB

    Public Sub ConsistenciaMuro()

        'Esta funcion realiza los diferentes chequeos a la seccion 
        Dim TipMuro As String() = Split(Av_Vertical(8, ColumnIndex), ",")
        Dim Ubicacion As String() = Split(Av_Vertical(9, ColumnIndex), "-")
        ' One row per entry of TipMuro; column indices are read from column 6 of
        ' ColRefuerzoColocadoDG. Beyond those columns: +1 total bars, +2 and +3 section values per
        ' stirrup group, +4 the "AxB" dimensions string, +5 and +6 coordinates, +7 smallest bar
        ' index seen, and +8 and +9 the first stirrup's size in cm.
        Dim ConsistenciaTip(UBound(TipMuro), MaxNumTipCol + 9) As Object
        Dim CoorRef As String() = Split(Av_Vertical(16, ColumnIndex), "-")
        Dim Coordenada As String()
        Dim AuxCoord As String() = Split(Av_Vertical(13, ColumnIndex), "-")
        Dim DatosTip As String()
        Dim Seccion As String() = Split(Av_Vertical(15, ColumnIndex), "-")
        Dim auxSeccion As String()
        Dim SeccionPpal As String() = Split(Av_Vertical(14, ColumnIndex), "-")
        Dim coord1 As String() = Split(Av_Vertical(7, ColumnIndex), ",")
        Dim coord2 As String() = Split(Av_Vertical(6, ColumnIndex), ",")
        Dim TotalesTip As String()
        Dim i2 As Integer = 1
        ' Running count of placed bars per typology index, cleared by ReDim before each height
        ' check.
        Dim TipColocados(MaxNumTipCol) As Integer
        ' One ArrayList of "x,y,typology" strings per row, so that a bar shared by several walls
        ' is counted once.
        Dim HorizontalesSeccion(UBound(TipMuro))

        ' When the section panel is shown at full size rather than as a thumbnail, no check is
        ' made.
        If SeccionElementoVertical.Visible And Not SeccionElementoVertical.MostrarEnMiniaturaToolStripMenuItem.Checked Then Exit Sub

        If MaxNumTipCol = 0 Then
            FormularioPpal.Consola.AppendText("Error al determinar las tipologías, verifique la sección" & vbCrLf)
            Exit Sub
        End If

        'Revision de los refuerzos a traves del muro
        For i = 0 To UBound(TipMuro)
            ConsistenciaTip(i, MaxNumTipCol + 5) = coord1(i)
            ' Column +7 starts at 11 so that any smaller bar index read later replaces it.
            ConsistenciaTip(i, MaxNumTipCol + 7) = 11
            For j = 0 To UBound(Ubicacion)
                If TipMuro(i) = Ubicacion(j) Then
                    TotalesTip = Split(CoorRef(j), ",")
                    AuxCoord = Split(Av_Vertical(13, ColumnIndex), "-")
                    AuxCoord = Split(AuxCoord(j), "_")
                    DatosTip = Split(Seccion(j), ",")
                    ' The section value is shared out evenly over the stirrup groups split by "_";
                    ' for example, 12 over 3 groups stores 4, and 10 over 4 stores 2 because
                    ' Math.Round rounds 2.5 to even.
                    If DatosTip(0) <> "" Then ConsistenciaTip(i, MaxNumTipCol + 2) = Math.Round(CDbl(DatosTip(0)) / (UBound(AuxCoord) + 1), 0)
                    If UBound(DatosTip) = 1 Then
                        If DatosTip(1) <> "" Then ConsistenciaTip(i, MaxNumTipCol + 3) = Math.Round(CDbl(DatosTip(1)) / (UBound(AuxCoord) + 1), 0)
                    End If
                    'Traer las coordenadas del primer estribo
                    Coordenada = Split(AuxCoord(0), ",")
                    ' A first stirrup with fewer than seven comma fields has no own coordinates,
                    ' so its size is stored as 0.
                    If UBound(Coordenada) < 6 Then
                        'si el estribo es indexado se asume 0 y se sumera con las coordenadas del suelo
                        ConsistenciaTip(i, MaxNumTipCol + 8) = 0
                        ConsistenciaTip(i, MaxNumTipCol + 9) = 0
                    Else
                        ' Coordinates are in metres; the difference is multiplied by 100, so 0.30
                        ' and 0.55 give 25 cm.
                        Dim VarX As Double = Math.Abs(CDbl(Coordenada(2)) - CDbl(Coordenada(0))) * 100 'Longitud en cm
                        Dim VarY As Double = Math.Abs(CDbl(Coordenada(5)) - CDbl(Coordenada(3))) * 100 'Longitud en cm
                        ConsistenciaTip(i, MaxNumTipCol + 8) = VarX
                        ConsistenciaTip(i, MaxNumTipCol + 9) = VarY
                    End If
                    'Longitud desarrollo bs
                    ConsistenciaTip(i, MaxNumTipCol + 4) = SeccionPpal(j)
                    ' i2 starts at 1 and grows by 2 for every row, so row i reads element 2i+1 of
                    ' coord2.
                    ConsistenciaTip(i, MaxNumTipCol + 6) = coord2(i2)
                    Exit For
                End If
            Next
            i2 += 2
        Next

        'Revision del horizontal asosciado a cada tipologia
        For Each itm In ActualWallIndexes
            TipMuro = Split(Av_Vertical(8, itm), ",")
            Ubicacion = Split(Av_Vertical(9, itm), "-")
            CoorRef = Split(Av_Vertical(16, itm), "-")

            ' ReDim Preserve keeps the lists already filled when a later wall has more typology
            ' entries.
            If UBound(TipMuro) > UBound(HorizontalesSeccion) Then ReDim Preserve HorizontalesSeccion(UBound(TipMuro))

            For i = 0 To UBound(TipMuro)
                If HorizontalesSeccion(i) Is Nothing Then HorizontalesSeccion(i) = New ArrayList
                ' Rows past those of ConsistenciaTip cannot be recorded, so the rest of this wall
                ' is skipped.
                If UBound(ConsistenciaTip, 1) < i Then Exit For
                For j = 0 To UBound(Ubicacion)
                    If TipMuro(i) = Ubicacion(j) Then
                        TotalesTip = Split(CoorRef(j), ",")
                        ' CoorRef holds flat triples in which the third value is the typology
                        ' index; an incomplete trailing triple is ignored. For example,
                        ' "1,2,3,4,5,3" adds 2 to column 3 and 2 to the total.
                        For h = 2 To UBound(TotalesTip) Step 3
                            If Not HorizontalesSeccion(i).Contains(TotalesTip(h - 2) & "," & TotalesTip(h - 1) & "," & TotalesTip(h)) Then
                                ConsistenciaTip(i, MaxNumTipCol + 1) += 1
                                ' The cells are Object, so += on an empty cell is late-bound and
                                ' starts the count from 1.
                                ConsistenciaTip(i, TotalesTip(h)) += 1
                                HorizontalesSeccion(i).Add(TotalesTip(h - 2) & "," & TotalesTip(h - 1) & "," & TotalesTip(h))
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next
        Next

        Dim Ul As Integer
        Dim EspacioTip As String
        Dim CoordTip As Double
        For s = 0 To UBound(CoordenadasDeEntrePisos)
            Dim DifHorizontal As Double
            Dim DifVertical As Double
            EspacioTip = "inferior"

            ' The first pass looks 0.15 above the storey bottom; the mid-height stored next is
            ' where the warnings are placed.
            CoordTip = CoordenadasDeEntrePisos(s, 0) + 0.15
            'El chequeo se realiza desde abajo hacia arriba del entrepiso analizado
            WarningVertical(s, 0) = (CoordenadasDeEntrePisos(s, 0) + CoordenadasDeEntrePisos(s, 3)) / 2
' The Cont label is reached again for the top check, where the per-typology counts and the total
' restart from zero.
Cont:       Ul = 0
            ReDim TipColocados(MaxNumTipCol)
            For j = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                ' A "90" in column 4 or 5 marks a hook at that end, and the length from column 5
                ' of that bar's Settings.DG row is taken off the straight length.
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(4).Value = "90" Then
                    DifHorizontal = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                Else
                    DifHorizontal = 0
                End If
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(5).Value = "90" Then
                    DifVertical = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                Else
                    DifVertical = 0
                End If

                'Revision de los grupos considerando el traslapo de barras en el entrepiso analizado
                If CoordTip >= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(3).Value) And CoordTip <= CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(3).Value) + CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(2).Value) - DifHorizontal - DifVertical Then
                    For k = 0 To UBound(BarrasEmpalmaCon)
                        ' For a lap pair of bar j, when CoordTip lies strictly inside the lap zone
                        ' and row k of the placed-bar grid starts higher than bar j, bar j is
                        ' skipped.
                        If BarrasEmpalmaCon(k, 0) = j Then
                            If CoordTip > BarrasEmpalmaCon(k, 2) And CoordTip < BarrasEmpalmaCon(k, 3) Then
                                If CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(3).Value) > CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(3).Value) Then
                                    GoTo Siguiente
                                End If
                            End If
                        End If
                    Next

                    TipColocados(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) += FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(0).Value

                    'Confirmar que el refuerzo coincide con la seccion del muro para el tip analizado
                    If TipColocados(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) <> ConsistenciaTip(s, FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) Then
                        If ConsistenciaTip(s, FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) = Nothing Then ConsistenciaTip(s, FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) = 0
                        WarningVertical(s, 2) = New GraphicsPath
                        WarningVertical(s, 4) = WarningVertical(s, 4) & "Cantidad de la tipología " & FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value & " inconsistente con la sección en la ubicación " & EspacioTip & " (Colocado/Disponible) " & TipColocados(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) & "/" & ConsistenciaTip(s, FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(6).Value) & vbCrLf & vbCrLf
                    Else
                        ' A matching count clears the flag and all text built so far for this
                        ' storey, including any from the bottom check.
                        WarningVertical(s, 2) = Nothing
                        WarningVertical(s, 4) = ""
                    End If

                    'Descartar elementos con tipologias truncadas 
                    If CInt(ConsistenciaTip(s, MaxNumTipCol + 7)) > CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(1).Value) Then ConsistenciaTip(s, MaxNumTipCol + 7) = FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(1).Value
                    Ul += FormularioPpal.ColRefuerzoColocadoDG.Rows(j).Cells(0).Value
                End If
Siguiente:
            Next

            'Confirmar que la cantidad total de barras coincide con la disponible
            If Ul <> ConsistenciaTip(s, MaxNumTipCol + 1) Then
                WarningVertical(s, 2) = New GraphicsPath
                WarningVertical(s, 4) = WarningVertical(s, 4) & " Cantidad total de refuerzo inconsistente (Colocado/Disponible) " & Ul & "/" & ConsistenciaTip(s, MaxNumTipCol + 1) & vbCrLf & vbCrLf
            End If

            ' This holds only on the first pass, so the loop runs a second time below the top and
            ' then goes on to the next storey.
            If CoordTip = CoordenadasDeEntrePisos(s, 0) + 0.15 Then
                CoordTip = CoordenadasDeEntrePisos(s, 3) - 0.15
                EspacioTip = "superior"
                GoTo Cont
            End If
        Next

        Dim ConfGrilla As Boolean = False
        'Primera revision para determinar si el muro esta debidamente confinado
        AuxCoord = Split(Av_Vertical(5, ColumnIndex), ",")
        'Identificador de estribo
        Dim VencLocal As Double
        Dim CoordX As Double
        Dim IndexE As Integer

        'completar AuxCoord con identificador - para los tip pta (no confinados)
        If UBound(AuxCoord) <> UBound(coord1) Then
            ReDim AuxCoord(UBound(coord1))
            For i = 0 To UBound(coord1)
                AuxCoord(i) = "-"
            Next
        End If

        'Rutina para dar aviso si el muro no esta conignado en los entrepisos (Confirmar estribos)
        For s = 0 To UBound(CoordenadasDeEntrePisos)

            'Revision de confinamiento del muro para cada entrepiso
            VencLocal = 0
            CoordTip = (CoordenadasDeEntrePisos(s, 0) + CoordenadasDeEntrePisos(s, 3)) / 2
            ' The Double index is rounded when used; for example, with 5 rows in ColGeomDG and a
            ' value of 1 in column 2, CoordX = -0.5 + 2 - 0.5 = 1.
            CoordX = -CoordenadasDeEntrePisos(s, 2) / 2 + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 - 0.5

            auxSeccion = Split(AuxCoord(CoordX), "-")
            ConfGrilla = False
            For k = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                ' Only the first stirrup range that covers mid-height is used; its spacing in
                ' metres is in column 2 and its index in column 1.
                If CoordTip >= CDbl(FormularioPpal.EstribosColumnasDG.Rows(k).Cells(4).Value) And CoordTip <= CDbl(FormularioPpal.EstribosColumnasDG.Rows(k).Cells(5).Value) Then
                    ConfGrilla = True
                    VencLocal = FormularioPpal.EstribosColumnasDG.Rows(k).Cells(2).Value
                    IndexE = FormularioPpal.EstribosColumnasDG.Rows(k).Cells(1).Value
                    Exit For
                End If
            Next

            If Not ConfGrilla Then
                ' Missing stirrups are reported only for confined classes.
                If auxSeccion(1) = "Ordinario" Or auxSeccion(1) = "Especial" Then
                    WarningVertical(s, 1) = New GraphicsPath
                    WarningVertical(s, 3) = WarningVertical(s, 3) & " Sin estribos " & vbCrLf & vbCrLf
                End If
                Continue For
            End If

            'Revision de separacion de estribos segun tipologia
            If InStr(ConsistenciaTip(s, MaxNumTipCol + 4), "x") > 0 Then
                Seccion = Split(ConsistenciaTip(s, MaxNumTipCol + 4), "x")

                If auxSeccion(1) = "Especial" Then
                    'Traer el calibre de los estribos
                    If Settings.CB_DMO.Checked Then
                        ' The bar diameter comes from the area in column 2 of Settings.DG; for an
                        ' area of 1.29 it rounds to 1.28, which gives a limit of 20.48. The other
                        ' limits are half of each side and 15.
                        If VencLocal * 100 > 16 * Math.Round((4 * Settings.DG.Rows(IndexE).Cells(2).Value / Math.PI) ^ 0.5, 2) Or VencLocal * 100 > Seccion(0) / 2 Or VencLocal * 100 > Seccion(1) / 2 Or VencLocal * 100 > 15 Then
                            ' Spacings up to 7.5 cm never raise this warning, even when another
                            ' limit is exceeded.
                            If VencLocal * 100 > 7.5 Then
                                WarningVertical(s, 1) = New GraphicsPath
                                WarningVertical(s, 3) = WarningVertical(s, 3) & " Separación de las zonas confinadas supera el máximo permitido " & vbCrLf & vbCrLf
                            End If
                        End If
                    ElseIf Settings.CB_DES.Checked Then
                        ' This rule uses a third of each side and 15 as limits, again only for
                        ' spacings above 7.5 cm.
                        If VencLocal * 100 > Seccion(0) / 3 Or VencLocal * 100 > Seccion(1) / 3 Or VencLocal * 100 > 15 Then
                            If VencLocal * 100 > 7.5 Then
                                WarningVertical(s, 1) = New GraphicsPath
                                WarningVertical(s, 3) = WarningVertical(s, 3) & " Separación de las zonas confinadas supera el máximo permitido " & vbCrLf & vbCrLf
                            End If
                        End If
                    End If
                ElseIf auxSeccion(1) = "Ordinario" Then
                    ' Here the limits are 45 × IndexE / 8 × 2.54 (57.15 for IndexE 4), each full
                    ' side, and 45.
                    If VencLocal * 100 > 45 * IndexE / 8 * 2.54 Or VencLocal * 100 > Seccion(0) Or VencLocal * 100 > Seccion(1) Or VencLocal * 100 > 45 Then
                        WarningVertical(s, 1) = New GraphicsPath
                        WarningVertical(s, 3) = WarningVertical(s, 3) & " Separación de las zonas confinadas supera el máximo permitido " & vbCrLf & vbCrLf
                    End If
                End If
            End If
        Next
    End Sub

End Module
