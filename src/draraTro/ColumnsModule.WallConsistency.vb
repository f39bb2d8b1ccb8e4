Imports draraTro.Interaction_diagram_code
Imports Microsoft.VisualBasic.ApplicationServices
Imports devDept.CustomControls
Imports devDept.Eyeshot.Entities
Imports System.Drawing.Drawing2D
Imports devDept.Graphics
Imports devDept.Eyeshot

Partial Module ColumnsModule

    'Variables para la sección de columnas

    ''' <summary>
    ''' Procedimiento que carga la cantidad de refuerzo por tipo de elemento en cada ubicación
    ''' </summary>
    Public Sub ConsistenciaMuro()
        Dim j As Integer, x As Integer, k As Integer, TipSapo() As String
        Dim Barras() As String
        Dim BarrasCont() As String, BarrasContSyn() As String
        Dim BarrasColocadasPorLoc(MaxNumTipCol) As Integer, TipoSapo() As String, Geom() As String, f As Integer
        Dim Cant() As String, CantPorDireccion() As String, BarrasCombinadas() As String, Posicion As String
        Dim BarrasColocadasPorLocAuxiliar As Integer, XLocal As Double, YLocal As Double
        Dim CoeSuperiorMax As Double, CoeSuperiorMin As Double, DimEstrCoeff() As String, n As Integer
        Dim TipoDeZonaConf() As String
        Dim ActualWall As Object
        Dim ActualWallIndexArray(,) As Object


        TipSapo = Split(Av_Vertical(8, ColumnIndex), ",") 'Divide el string que contiene los tipos de sapo 
        Geom = Split(Av_Vertical(9, ColumnIndex), "-") 'Divide el string que contiene la geometría 
        ReDim ActualWallIndexArray(UBound(TipSapo), MaxNumTipCol + 9)
        Barras = Split(Av_Vertical(16, ColumnIndex), "-") 'Divide el string que contiene los tipos de barras 
        BarrasCombinadas = Split(Av_Vertical(13, ColumnIndex), "-")
        Cant = Split(Av_Vertical(15, ColumnIndex), "-")
        BarrasCont = Split(Av_Vertical(14, ColumnIndex), "-")  'Divide el string que contiene la continuidad de las barras 
        DimEstrCoeff = Split(Av_Vertical(7, ColumnIndex), ",")
        TipoDeZonaConf = Split(Av_Vertical(6, ColumnIndex), ",") 'Divide los tipos de zona confinada 
        Dim BarrasIdentificadas(UBound(TipSapo)) As Object

        ' When the section view is shown without the thumbnail option checked, nothing is
        ' computed.
        If SeccionElementoVertical.Visible And SeccionElementoVertical.MostrarEnMiniaturaToolStripMenuItem.Checked = False Then Exit Sub
        ' Without any bar type there are no count columns to compare.
        If MaxNumTipCol = 0 Then
            FormularioPpal.Consola.AppendText("Error al determinar las tipologías, verifique la sección" & vbCrLf)
            Exit Sub
        End If

        'Se inicializan los valores para el refuerzo transversal colocado
        x = 1
        For j = 0 To UBound(TipSapo)

            'Cargar Estribo transversal requerido en caso tal que se deba cargar primero aqui (Probablemente) 
            ActualWallIndexArray(j, MaxNumTipCol + 5) = DimEstrCoeff(j) 'Se añade el espaciamiento del refuerzo transversal 
            ' This is the starting value for the running minimum kept while counting placed bars.
            ActualWallIndexArray(j, MaxNumTipCol + 7) = 11

            'Aquí va el cálculo de la cantidad mínima posible de barras en cada bor- 
            'de y el estribo requerido 
            For k = 0 To UBound(Geom)
                If TipSapo(j) = Geom(k) Then 'Empareja la tipología dispuesta espacialmente con la del muro 
                    BarrasContSyn = Split(Barras(k), ",")
                    BarrasCombinadas = Split(Av_Vertical(13, ColumnIndex), "-")

                    BarrasCombinadas = Split(BarrasCombinadas(k), "_")
                    CantPorDireccion = Split(Cant(k), ",") 'Direccion 1-2
                    ' The quantity is shared evenly among the combined bar groups. For example,
                    ' "12" with 3 groups stores 4.
                    If CantPorDireccion(0) <> "" Then ActualWallIndexArray(j, MaxNumTipCol + 2) = Math.Round(CantPorDireccion(0) / (UBound(BarrasCombinadas) + 1), 0)
                    If UBound(CantPorDireccion) = 1 Then
                        If CantPorDireccion(1) <> "" Then ActualWallIndexArray(j, MaxNumTipCol + 3) = Math.Round(CantPorDireccion(1) / (UBound(BarrasCombinadas) + 1), 0)
                    End If

                    ' Only the first coordinate set is used. With fewer than 7 values, both local
                    ' dimensions stay 0.
                    BarrasCombinadas = Split(BarrasCombinadas(0), ",") 'Toma el primer tipo de Acero de la "tripleta" que genera codigos duplicados
                    If UBound(BarrasCombinadas) < 6 Then
                        ActualWallIndexArray(j, MaxNumTipCol + 8) = 0
                        ActualWallIndexArray(j, MaxNumTipCol + 9) = 0
                    Else
                        ' For example, coordinates 0.10 and 0.40 give 30.
                        XLocal = Math.Abs(BarrasCombinadas(2) - BarrasCombinadas(0)) * 100 'Cree el output para calcular el estribo 
                        YLocal = Math.Abs(BarrasCombinadas(5) - BarrasCombinadas(3)) * 100
                        ActualWallIndexArray(j, MaxNumTipCol + 8) = XLocal 'Se añaden los espaciamientos del refuerzo transversal (Sy02)
                        ActualWallIndexArray(j, MaxNumTipCol + 9) = YLocal '(Sx02)
                    End If
                    ActualWallIndexArray(j, MaxNumTipCol + 4) = BarrasCont(k) 'Se añade la continuidad del estribo
                    ActualWallIndexArray(j, MaxNumTipCol + 6) = TipoDeZonaConf(x) 'Se asigna el tipo de zona confinada
                    Exit For
                End If
            Next
            ' The zone-type split keeps delimiter entries, so only odd indexes 1, 3, 5… hold
            ' values. x advances for every position even without a geometry match.
            x = x + 2 'Esto se hace para acceder al siguiente elemento de Tipo de Z confinada, pues, la división incluye delimitadores
        Next

        'Aquí se define la cantidad de refuerzo de cada tipo a partir de las barras que se combinan 
        For Each ActualWall In ActualWallIndexes
            TipSapo = Split(Av_Vertical(8, ActualWall), ",") 'Divide el string que contiene los tipos de sapo 
            Geom = Split(Av_Vertical(9, ActualWall), "-") 'Divide el string que contiene la geometría 
            TipoSapo = Split(Av_Vertical(16, ActualWall), "-") 'Divide el string que contiene los tipos de barras 
            ' Preserve keeps the lists already built for earlier walls.
            If UBound(TipSapo) > UBound(BarrasIdentificadas) Then    'Se verifica que el índice no conduzca a un muro no existente
                ReDim Preserve BarrasIdentificadas(UBound(TipSapo))
            End If
            For j = 0 To UBound(TipSapo)
                If BarrasIdentificadas(j) Is Nothing Then BarrasIdentificadas(j) = New ArrayList
                ' Positions beyond the rows sized from the current column are ignored.
                If UBound(ActualWallIndexArray, 1) < j Then 'Se para si se encontró más datos de los dimensionados
                    Exit For
                End If
                For k = 0 To UBound(Geom)
                    If TipSapo(j) = Geom(k) Then
                        Barras = Split(TipoSapo(k), ",")
                        'Hallar barras de cada tipo en cada posicion
                        For z = 2 To UBound(Barras) Step 3
                            If Not BarrasIdentificadas(j).Contains(Barras(z - 2) & "," & Barras(z - 1) & "," & Barras(z)) Then
                                ActualWallIndexArray(j, MaxNumTipCol + 1) = ActualWallIndexArray(j, MaxNumTipCol + 1) + 1
                                ' The type value is used as a column index, so it must lie between
                                ' 0 and MaxNumTipCol.
                                ActualWallIndexArray(j, Barras(z)) = ActualWallIndexArray(j, Barras(z)) + 1
                                BarrasIdentificadas(j).Add(Barras(z - 2) & "," & Barras(z - 1) & "," & Barras(z)) 'Se añade la identificacion
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next
        Next

        Dim YBottom As Double

        'Si se cumple verifica que no se cumplen las barras colocadas por tipo de elemento, necesario volver a formulario ppal Para verificar la cantidad de refuerzo transversal colocado 
        For z = 0 To UBound(CoordenadasDeEntrePisos)
            Posicion = "inferior"
            'Verifica que no se presente refuerzo falso
            YBottom = CoordenadasDeEntrePisos(z, 0) + 0.15 '0.15 distancia promedio a la cual se cuentan las barras verticales desde la base de la columna (Por el recubrimiento)

            ' The warning's vertical position is the storey mid-height.
            WarningVertical(z, 0) = (CoordenadasDeEntrePisos(z, 0) + CoordenadasDeEntrePisos(z, 3)) / 2
            ' This runs twice, bottom then top. After the top pass, YBottom no longer equals the
            ' bottom value, so the loop ends.
            Do
                BarrasColocadasPorLocAuxiliar = 0
                ' Counts restart for each position so bottom and top are compared separately.
                ReDim BarrasColocadasPorLoc(MaxNumTipCol)
                For n = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1
                    If FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(4).Value = "90" Then
                        CoeSuperiorMax = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value
                    Else
                        CoeSuperiorMax = 0
                    End If
                    If FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(5).Value = "90" Then
                        CoeSuperiorMin = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(1).Value).Cells(5).Value
                    Else
                        CoeSuperiorMin = 0
                    End If
                    ' A bar counts at this height only within its start plus its length. That
                    ' length is shortened by the settings value of each end whose hook column is
                    ' "90".
                    If YBottom >= FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) And YBottom <= FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) + FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(2).Value / IDUnitsConv(8) - CoeSuperiorMax - CoeSuperiorMin Then

                        ' Inside a splice range recorded for bar n, the bar is skipped when the
                        ' compared row starts higher, so it adds nothing to either count.
                        For i = 0 To UBound(BarrasEmpalmaCon)
                            If BarrasEmpalmaCon(i, 0) = n Then
                                If YBottom > BarrasEmpalmaCon(i, 2) And YBottom < BarrasEmpalmaCon(i, 3) Then
                                    If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) > FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(3).Value / IDUnitsConv(0) Then
                                        GoTo Next1
                                    End If
                                End If
                            End If
                        Next

                        BarrasColocadasPorLoc(FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(6).Value) = BarrasColocadasPorLoc(FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(6).Value) + FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(0).Value
                        ' This keeps the smallest Cells(1) among the bars counted in storey z.
                        If CInt(ActualWallIndexArray(z, MaxNumTipCol + 7)) > CDbl(FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(1).Value) Then ActualWallIndexArray(z, MaxNumTipCol + 7) = FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(1).Value
                        BarrasColocadasPorLocAuxiliar = BarrasColocadasPorLocAuxiliar + FormularioPpal.ColRefuerzoColocadoDG.Rows(n).Cells(0).Value

Next1:
                    End If
                Next

                'Si el conteo auxiliar es distinto del conteo total marca error
                If BarrasColocadasPorLocAuxiliar <> ActualWallIndexArray(z, MaxNumTipCol + 1) Then
                    ' A new path marks the storey as having a bar warning. The text accumulates
                    ' across checks.
                    WarningVertical(z, 2) = New GraphicsPath
                    WarningVertical(z, 4) = WarningVertical(z, 4) & " Cantidad total de refuerzo inconsistente (Colocado/Disponible) " & BarrasColocadasPorLocAuxiliar & "/" & ActualWallIndexArray(z, MaxNumTipCol + 1) & vbCrLf & vbCrLf
                End If

                For n = 0 To MaxNumTipCol
                    If BarrasColocadasPorLoc(n) <> ActualWallIndexArray(z, n) Then
                        ' An empty count is set to 0 so the message shows a number.
                        If ActualWallIndexArray(z, n) = Nothing Then ActualWallIndexArray(z, n) = 0
                        WarningVertical(z, 2) = New GraphicsPath
                        WarningVertical(z, 4) = WarningVertical(z, 4) & "Cantidad de la tipología " & n & " inconsistente con la sección en la ubicación " & Posicion & " (Colocado/Disponible) " & BarrasColocadasPorLoc(n) & "/" & ActualWallIndexArray(z, n) & vbCrLf & vbCrLf
                    End If
                Next

                If YBottom <> CoordenadasDeEntrePisos(z, 0) + 0.15 Then Exit Do

                'Verifica que no se presente refuerzo falso
                YBottom = CoordenadasDeEntrePisos(z, 3) - 0.15 'Baja 0.15 para hallar que las barras verticales inferiores no estén adentro del nudo
                Posicion = "superior"
            Loop
        Next
        Dim YP As Double

        Dim jac As Integer

        'Si se cumple, verifica que no se tengan menos estribos que los requeridos
        Dim Estados2 As Boolean = False, EstribosPorFilaColocado As Double, CoefZonaConf() As String, PartesZonaConf() As String, SectionCol As Double, CantRefConf As Integer
        CoefZonaConf = Split(Av_Vertical(5, ColumnIndex), ",") 'Divide los coeficientes de inicio y fin de la zona de confinamiento

        If UBound(CoefZonaConf) <> UBound(DimEstrCoeff) Then
            ' If the counts differ, every entry becomes "-". Splitting that gives two empty
            ' strings, so PartesZonaConf(1) matches neither stirrup type and that storey gets no
            ' stirrup check or warning.
            ReDim CoefZonaConf(UBound(DimEstrCoeff))
            For f = 0 To UBound(DimEstrCoeff)
                CoefZonaConf(f) = "-"
            Next
        End If
        For z = 0 To UBound(CoordenadasDeEntrePisos)
            EstribosPorFilaColocado = 0
            YP = (CoordenadasDeEntrePisos(z, 0) + CoordenadasDeEntrePisos(z, 3)) / 2
            ' This maps the storey's section coordinate to an index into CoefZonaConf. For
            ' example, a value of 0 with 4 geometry rows gives 0 + 1.5 - 0.5 = 1.
            SectionCol = -CoordenadasDeEntrePisos(z, 2) / 2 + (FormularioPpal.ColGeomDG.RowCount - 1) / 2 - 0.5
            PartesZonaConf = Split(CoefZonaConf(SectionCol), "-") 'Se usa: Tipo de estribo ordinario o especial
            Estados2 = False
            For jac = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1
                ' The first stirrup row whose range contains the storey mid-height is used, and
                ' later rows are ignored.
                If YP >= FormularioPpal.EstribosColumnasDG.Rows(jac).Cells(4).Value / IDUnitsConv(0) And YP <= FormularioPpal.EstribosColumnasDG.Rows(jac).Cells(5).Value / IDUnitsConv(0) Then
                    Estados2 = True
                    EstribosPorFilaColocado = FormularioPpal.EstribosColumnasDG.Rows(jac).Cells(2).Value / IDUnitsConv(7)
                    CantRefConf = FormularioPpal.EstribosColumnasDG.Rows(jac).Cells(1).Value
                    Exit For
                End If
            Next
            ' With no stirrup found, a warning is raised only for a confined-zone type. Either
            ' way, the spacing checks are skipped.
            If Estados2 = False Then
                If PartesZonaConf(1) = "Ordinario" Or PartesZonaConf(1) = "Especial" Then
                    WarningVertical(z, 1) = New GraphicsPath
                    WarningVertical(z, 3) = WarningVertical(z, 3) & " Sin estribos " & vbCrLf & vbCrLf
                End If
                GoTo Next3
            End If
            ' The spacing check runs only when the continuity value holds two dimensions joined by
            ' "x". Barras(0) and Barras(1) are those dimensions.
            If InStr(ActualWallIndexArray(z, MaxNumTipCol + 4), "x") > 0 Then 'Necesario para verificar que se cumpla la continuidad del estribo.
                Barras = Split(ActualWallIndexArray(z, MaxNumTipCol + 4), "x")
                If PartesZonaConf(1) = "Especial" Then
                    If Settings.CB_DMO.Checked Then    'DMO 
                        'Y si bastan los estribos requeridos en X 
                        If EstribosPorFilaColocado * 100 > 16 * Math.Round(((4 * Settings.DG.Rows(CantRefConf).Cells(2).Value / Math.PI) ^ 0.5), 2) Or EstribosPorFilaColocado * 100 > Barras(0) / 2 Or EstribosPorFilaColocado * 100 > Barras(1) / 2 Or EstribosPorFilaColocado * 100 > 15 Then
                            If EstribosPorFilaColocado * 100 > 7.5 Then
                                WarningVertical(z, 1) = New GraphicsPath
                                WarningVertical(z, 3) = WarningVertical(z, 3) & " Separación de las zonas confinadas supera el máximo permitido " & vbCrLf & vbCrLf
                            End If
                        End If
                    ElseIf Settings.CB_DES.Checked Then    'DES 
                        ' The same rule as the other ductility branch, but with a third of each
                        ' dimension instead of half and no diameter term.
                        If EstribosPorFilaColocado * 100 > Barras(0) / 3 Or EstribosPorFilaColocado * 100 > Barras(1) / 3 Or EstribosPorFilaColocado * 100 > 15 Then
                            If EstribosPorFilaColocado * 100 > 7.5 Then
                                WarningVertical(z, 1) = New GraphicsPath
                                WarningVertical(z, 3) = WarningVertical(z, 3) & " Separación de las zonas confinadas supera el máximo permitido " & vbCrLf & vbCrLf
                            End If
                        End If
                    End If
                ElseIf PartesZonaConf(1) = "Ordinario" Then
                    'Y si bastan los estribos requeridos en X
                    If EstribosPorFilaColocado * 100 > (45 * CantRefConf / 8) * 2.54 Or EstribosPorFilaColocado * 100 > Barras(0) Or EstribosPorFilaColocado * 100 > Barras(1) Or EstribosPorFilaColocado * 100 > 45 Then
                        WarningVertical(z, 1) = New GraphicsPath
                        WarningVertical(z, 3) = WarningVertical(z, 3) & " Separación de las zonas confinadas supera el máximo permitido " & vbCrLf & vbCrLf
                    End If
                End If
            End If
Next3:
        Next
    End Sub

End Module
