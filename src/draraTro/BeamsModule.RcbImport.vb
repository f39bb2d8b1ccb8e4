' Reads a plain-text beam design report line by line and turns it into the DisBeams table that the
' beam plan draws from. LoadBeamsRCB scans every line for section headers: materials, sections,
' design results, beam segments, node data, grid and end forces. Most tables get one pass that
' counts rows and sizes the array, then a second pass that fills it. Each design-result beam is
' then chained to its segments, and the segments' end-force values are spread along the beam and
' fitted through Regresion1 at the design stations. Its end coordinates come from nodes, then grid
' points, then a user dialog. The combination count read from the force section sizes the
' EQ_Select arrays, the force columns and Av_Beams, so that section must come before the design
' results in the file.
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Module BeamsModule
    ''' <summary>
    ''' File1 is late-bound, so any object with a FileName property works here. Every Exit Sub path
    ''' leaves DrawBeams False and the status label at whatever stage it last showed. Only the Catch
    ''' resets the label to "Listo".
    ''' </summary>
    Sub LoadBeamsRCB(File1)
        ' Number of load combinations. It stays 0 until the "Beam End Forces" header is met, and
        ' the design-results ReDim reads it when that header is found, so the force section must
        ' already have been parsed for columns 34 onward to exist.
        Dim Ln_Combos As Integer
        ' Index into the station list itemsL of the station nearest the abscissa of the largest
        ' positive first-curve value. It is recomputed for every combination.
        Dim MaxM_Loc0 As Integer
        Dim Fec_o_Mat As String()
        ' One row per design-result beam. Column 0 holds "name,startAxis,endAxis", 1 the raw name,
        ' 2 the level, 3 to 10 figures from record rows 2 and 3, and 11 to 17 the comma lists from
        ' rows 5 to 11. Columns 18 and 19 hold the chained segment ids and lengths, 20 to 25 the
        ' start and end coordinates, 26 a GraphicsPath, and 34 onward two curves per combination.
        Dim DesignRes_Temp(1, 1) As Object
        ' Node table with two rows per text line, because a line can carry two five-field records
        ' side by side. Column 0 is the node label, 1 the level, and 2 to 4 the three coordinates
        ' copied to the beam ends.
        Dim NodeCoord_Temp(1, 1) As Object
        ' Grid rows. Column 0 is matched against the same axis labels as nodes, and columns 1 and
        ' 2 serve as the first two coordinates when no node matches.
        Dim GridData(1, 1) As Object
        ' Row 0 is never filled because k starts at 1. Columns 0 to 3 are the first four tokens of
        ' a material line, and column 2 is the value later divided by 10 into DesignRes_Temp
        ' column 10.
        Dim MaterialData(0, 0) As Object
        Dim SectionData(0, 0) As Object
        ' End-force rows: column 1 is the segment id, 2 the level, and 2+n a comma list of six
        ' values for combination n.
        Dim Beam_EoN_Temp(1, 1) As Object
        ' Segment rows of nine tokens. Column 0 is the id "name(startAxis-endAxis)", 1 the level,
        ' and 2 a length that the chaining and force steps add up as a running distance.
        Dim Beamdata(0, 0) As Object
        ' Distinct levels found in the design results, each appended once.
        Dim Coord_Temp(0) As String
        Dim items() As Object
        Dim Ln_Nodo As Integer = 5
        ' Beams whose end coordinates could not be found, one per column starting at column 1.
        ' Rows 0 to 7 mirror what the fix dialog shows, and row 8 is the DesignRes_Temp row to
        ' write back to.
        Dim Coord_Temp2(8, 0) As Object
        Dim k1 As Integer = 0
        Dim FileData(0) As String
        Try
            ' Material and section rows are bounded by SysVar(7); more entries than that in the
            ' file throw an index error that ends in the Catch.
            ReDim SectionData(SysVar(7), 7)
            ReDim MaterialData(SysVar(7), 3)

            FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbCrLf)
            archivo = File1.FileName
            FormularioPpal.Consola.AppendText(archivo & vbCrLf)
            ' Opening the reader makes a missing or unreadable file throw before any parsing; the
            ' text itself is read by ReadAllLines below.
            Dim data As New System.IO.StreamReader(archivo)
            data.Close()

            Dim i As Long = 1
            Dim k As Integer = 1
            Dim j As Integer = 1
            Dim j1 As Integer = 1
            ReDim FileData(0)
            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."
            FormularioPpal.ColumnsStatus.Update()

            ' UBound(FileData, 1) is the line count minus one. The header offsets below index
            ' FileData directly, so a section cut short by the end of the file ends the import
            ' through the Catch.
            FileData = IO.File.ReadAllLines(archivo)
            FormularioPpal.ColumnStatusLabel.Text = "Organizando información"
            FormularioPpal.Consola.AppendText("Lineas de diseño del archivo:" & UBound(FileData, 1) & vbCrLf)
            ' DrawBeams is cleared first and set again only at the very end, so the plan does not
            ' draw half-loaded data after an abort.
            DrawBeams = False
            For i = 1 To UBound(FileData, 1)
                fec_o_mat = Split(FileData(i), " ")
                'Obteniendo materiales
                If InStr(FileData(i), "REINFORCED CONCRETE") > 0 Then
                    Dim m As Integer = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Defininendo materiales..."

                    Do
                        ' Material rows start five lines under the header and continue while the
                        ' first token is numeric; the first non-numeric line ends the table.
                        fec_o_mat = Split(FileData(i + 5 + m), " ")
                        items = ArrangeIT(fec_o_mat)
                        If IsNumeric(items(0)) Then
                            For l = 0 To 3
                                MaterialData(k, l) = items(l)
                            Next
                            If IsNumeric(MaterialData(k, 2)) = False Then
                                ' A non-numeric strength prompts the user with 210 as default.
                                ' Cancelling returns an empty string, which abandons the whole
                                ' import.
                                MaterialData(k, 2) = InputBox("Ingrese f'c (kg/cm2) del Material " & MaterialData(k, 0) & "NAME: " & MaterialData(k, 1), "Error al determinar f'c", 210)
                                If MaterialData(k, 2) = "" Then Exit Sub
                            End If
                            k = k + 1
                        Else
                            Exit Do
                        End If
                        m = m + 1
                    Loop
                End If
                'Obteniendo secciones
                If InStr(FileData(i), "B E A M    S E C T I O N S") > 0 Then
                    Dim m As Integer = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Definiendo secciones..."
                    Do
                        ' Section rows start eight lines under the header. Tokens 0 to 4 go to
                        ' columns 0 to 4 and token 9 to column 6; column 5 stays empty.
                        Fec_o_Mat = Split(FileData(i + 8 + m), " ")
                        items = ArrangeIT(Fec_o_Mat)
                        If IsNumeric(items(0)) Then
                            For l = 0 To 4
                                If items(l) = "Rectang" Then
                                    items(l) = "Concrete Rectangular"
                                End If
                                SectionData(j, l) = items(l)
                            Next
                            SectionData(j, 6) = items(9)
                            ' Columns 3 and 4 must be numeric, since a section name containing a
                            ' space shifts every token. End stops the entire application, not just
                            ' this import.
                            If IsNumeric(SectionData(j, 3)) = False Or IsNumeric(SectionData(j, 4)) = False Then
                                MsgBox("Error en archivo txt en las Secciones. Asegurese de que los nombres de las Secciones no tengan espacios.", MsgBoxStyle.Critical, "Error al determinar base y altura")
                                End
                            End If
                            If SectionData(j, 2) = "Concrete Rectangular" Then
                                ' For rectangular sections the name is rebuilt from the two
                                ' dimensions; for example 25 and 50 give "25x50".
                                SectionData(j, 1) = SectionData(j, 3) & "x" & SectionData(j, 4)
                            End If
                            j = j + 1
                        Else
                            Exit Do
                        End If
                        m = m + 1
                    Loop
                End If
                'obteniendo diseños
                If InStr(FileData(i), "Design Results - Beams") > 0 Then

                    ' Rows are sized for the worst case of one beam per remaining line. The column
                    ' count uses Ln_Combos as it stands now, which gives columns 34 to
                    ' 33+2*Ln_Combos for the per-combination curves.
                    ReDim DesignRes_Temp(UBound(FileData, 1) - i + 1, 33 + Ln_Combos * 2)
                    Dim m As Integer = 0
                    j1 = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños..."
                    Do
                        ' Only the record's first line is checked against the end of the file. A
                        ' line whose first token is not "BEAM:" ends the section.
                        If i + 3 + 1 + m > UBound(FileData, 1) Then Exit Do
                        fec_o_mat = Split(FileData(i + 4 + m), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) <> "BEAM:" Then
                            Exit Do
                        End If
                        For row = 0 To 13
                            fec_o_mat = Split(FileData(i + 4 + m + row), " ")
                            items = ArrangeIT(fec_o_mat)
                            If row = 0 Then
                                DesignRes_Temp(j1, 1) = items(1)
                                ' Each beam gets its own empty GraphicsPath in column 26.
                                DesignRes_Temp(j1, 26) = New GraphicsPath
                                ' The name must carry "(axis-axis)" and no ":"; otherwise the beam
                                ' cannot be tied to axes and the import stops.
                                If InStr(DesignRes_Temp(j1, 1), ")") = 0 Or InStr(DesignRes_Temp(j1, 1), ":") > 0 Then
                                    MsgBox("Hay elementos sin ejes definidos y no es posible identificarlos. En el modelo estructural deberá generar el eje para cada elemento. Viga: " & DesignRes_Temp(j1, 1), MsgBoxStyle.Critical, "Error")
                                    Exit Sub
                                End If
                                ' Example: "V1(A-B)" splits into "V1" and "A-B)", then into "A"
                                ' and "B)". The trailing ")" is dropped, so column 0 becomes
                                ' "V1,A,B".
                                Dim EandN1() As String = Split(DesignRes_Temp(j1, 1), "(")
                                Dim EjesN1() As String = Split(EandN1(1), "-")
                                DesignRes_Temp(j1, 0) = EandN1(0) & "," & EjesN1(0) & "," & EjesN1(1).Remove(EjesN1(1).Length - 1)
                                DesignRes_Temp(j1, 2) = items(3)
                                ' Levels go into Coord_Temp without duplicates; the GoTo skips the
                                ' append when the level is already listed.
                                For l = 0 To UBound(Coord_Temp, 1)
                                    If DesignRes_Temp(j1, 2) = Coord_Temp(l) Then GoTo siguiente3
                                Next
                                ReDim Preserve Coord_Temp(UBound(Coord_Temp, 1) + 1)
                                Coord_Temp(UBound(Coord_Temp, 1)) = DesignRes_Temp(j1, 2)
siguiente3:

                            ElseIf row = 2 Then
                                ' Tokens 3, 7 and 12 of row 2 fill columns 3 to 5, the last
                                ' divided by 100. CDbl throws on a non-numeric token, which ends
                                ' the import in the Catch.
                                DesignRes_Temp(j1, 3) = CDbl(items(3)) 'b
                                DesignRes_Temp(j1, 4) = CDbl(items(7)) 'h
                                DesignRes_Temp(j1, 5) = CDbl(items(12)) / 100 'D
                            ElseIf row = 3 Then
                                DesignRes_Temp(j1, 7) = CDbl(items(2)) 'Ain
                                DesignRes_Temp(j1, 8) = CDbl(items(6)) 'Int
                                DesignRes_Temp(j1, 9) = CDbl(items(10)) / 100 'Redacc

                                ' A row 3 with 17 tokens carries the strength name at token 16;
                                ' otherwise it is taken from token 13.
                                If UBound(items, 1) = 16 Then
                                    DesignRes_Temp(j1, 10) = items(16) 'fc
                                Else
                                    DesignRes_Temp(j1, 10) = items(13) 'fc
                                End If
                                ' Column 6 joins columns 5 and 9 with "X", both already divided by
                                ' 100 above.
                                DesignRes_Temp(j1, 6) = DesignRes_Temp(j1, 5) & "X" & DesignRes_Temp(j1, 9)
                            ElseIf row > 4 And row < 12 Then
                                ' Rows 5 to 11 each give tokens 2 to 12, eleven values, as a comma
                                ' list in columns 11 to 17. Column 11, from row 5, is later split
                                ' into the station positions itemsL.
                                Dim ln1 As String = Nothing
                                For l = 11 To 21
                                    ln1 = ln1 & items(l - 9) & ","
                                Next
                                ln1 = ln1.Remove(ln1.Length - 1)
                                DesignRes_Temp(j1, 10 + row - 4) = ln1
                            End If
                        Next

                        j1 = j1 + 1
                        ' Each record is taken as 21 lines high. Only rows 0 to 13 are read, and
                        ' the next record is expected 21 lines further down.
                        m = m + 20 + 1
                    Loop
                End If
                ' Count pass over the segment table. It counts lines from seven below the header
                ' until a blank line followed by another blank line, then resizes Beamdata. The
                ' fill pass below uses the same header test and runs right after it.
                If InStr(FileData(i), "BEAMS") > 0 And InStr(FileData(i), "FOUNDATION BEAMS") = 0 Then
                    Dim m1 As Integer = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Determinando vigas..."
                    ReDim Beamdata(UBound(FileData, 1) - i, 8)
                    Do
                        fec_o_mat = Split(FileData(i + 6 + 1 + m1), " ")
                        items = ArrangeIT(fec_o_mat)


                        ' A string compared to Nothing with = is equal when it is empty, so these
                        ' tests also catch an empty first token. A single blank line is not
                        ' enough; the following line must be blank too.
                        If UBound(items, 1) = 0 And items(0) = Nothing Then
                            Dim LineParts As String() = Split(FileData(i + 6 + 1 + m1 + 1), " ")
                            Dim items1 = ArrangeIT(LineParts)
                            If UBound(items1, 1) = 0 And items1(0) = Nothing Then
                                ' Beamdata gets m1+1 rows, one more than the counted lines.
                                ReDim Beamdata(m1, 8)
                                Exit Do
                            End If
                        End If
                        m1 = m1 + 1
                    Loop
                End If
                'Obteniendo la coordenada de cada nodo
                If InStr(FileData(i), "BEAMS") > 0 And InStr(FileData(i), "FOUNDATION BEAMS") = 0 Then
                    Dim m3 As Integer = 0
                    ' The fill starts six lines below the header, or seven when that line's first
                    ' token is empty.
                    Dim m4 As Integer = 6
                    fec_o_mat = Split(FileData(i + m4 + m3), " ")
                    items = ArrangeIT(fec_o_mat)

                    If items(0) = "" Then m4 = 7 'Manejo sola caso en el que FD está en negrita, cosa que pasó una vez
                    Do
                        fec_o_mat = Split(FileData(i + m4 + m3), " ")
                        items = ArrangeIT(fec_o_mat)
                        ' A line with a single token holds a segment name on a line of its own.
                        ' The name replaces the first split piece of the following line, and that
                        ' line is re-tokenized, so the row is stored under that name.
                        If UBound(items, 1) = 0 And items(0) <> "" Then
                            Dim Beam_Anterior As String = items(0)
                            fec_o_mat = Split(FileData(i + m4 + m3 + 1), " ")
                            fec_o_mat(0) = Beam_Anterior
                            items = ArrangeIT(fec_o_mat)
                        End If
                        If UBound(items, 1) = 0 And items(0) = Nothing Then
                            Dim LineParts As String() = Split(FileData(i + m4 + m3 + 1), " ")
                            Dim items1 = ArrangeIT(LineParts)
                            If UBound(items1, 1) = 0 And items1(0) = Nothing Then
                                Exit Do
                            End If
                        Else
                            ' Rows with fewer than nine tokens are kept as placeholders marked
                            ' "EMPTY" so that row indices stay aligned with the count pass.
                            If UBound(items, 1) < 8 Then
                                Beamdata(m3, 0) = "EMPTY"
                            Else
                                For k0 = 0 To 8
                                    Beamdata(m3, k0) = items(k0)
                                Next
                                ' Each stored segment id must contain "(" and no ":", because
                                ' chaining later parses the axes out of the id.
                                If InStr(Beamdata(m3, 0), ":") > 0 Or InStr(Beamdata(m3, 0), "(") = 0 Then
                                    MsgBox("Hay elementos sin ejes definidos y no es posible identificarlos. En el modelo estructural deberá generar el eje para cada elemento. Viga: " & Beamdata(m3, 0) & " Nivel: " & Beamdata(m3, 1), MsgBoxStyle.Critical, "Error")
                                    Exit Sub
                                End If
                            End If



                        End If
                        m3 = m3 + 1
                    Loop
                End If
                'Finalizando la información de la coordenada de cada nodo

                'Obteniendo nodos de vigas
                If InStr(FileData(i), "N O D E    D A T A") > 0 Then
                    Dim m1 As Integer = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Determinando nodos..."
                    ' The blank lines after the header are skipped. The resulting Ln_Nodo is
                    ' reused by the fill pass.
                    Do
                        fec_o_mat = Split(FileData(i + Ln_Nodo), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) <> Nothing Then Exit Do
                        Ln_Nodo = Ln_Nodo + 1
                    Loop

                    ' Count pass for the node table. A blank line ends it only when the four lines
                    ' after it are blank too. Otherwise the blank is a gap and counting continues
                    ' through GO_FD.
                    Do
                        fec_o_mat = Split(FileData(i + Ln_Nodo + m1), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) = Nothing Then
                            For q = 1 To 4
                                Dim LineParts As String() = Split(FileData(i + Ln_Nodo + m1 + q), " ")
                                Dim items1 = ArrangeIT(LineParts)
                                If items1(0) <> Nothing Then
                                    GoTo GO_FD
                                ElseIf items1(0) = Nothing And q = 4 Then
                                    ' Two rows per counted line, since each line may hold two
                                    ' nodes; m1 includes the gap lines.
                                    ReDim NodeCoord_Temp(m1 * 2, 4)
                                    GoTo Terminada_FD
                                ElseIf InStr(FileData(i + Ln_Nodo + m1 + q), "M A T E R I A L S") > 0 Then
                                    ReDim NodeCoord_Temp(m1 * 2, 4)
                                    GoTo Terminada_FD
                                End If
                            Next
GO_FD:
                        End If
                        m1 = m1 + 1
                    Loop
Terminada_FD:
                End If
                'Obteniendo los nodos
                If InStr(FileData(i), "N O D E    D A T A") > 0 Then
                    Dim m1 As Integer = 0
                    ' j1 steps by 2 for every line, blank gaps included, so rows stay aligned with
                    ' the m1*2 sizing of the count pass. A gap line leaves two empty rows.
                    j1 = 0

                    Do
                        fec_o_mat = Split(FileData(i + Ln_Nodo + m1), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) = Nothing Then
                            For q = 1 To 4
                                Dim LineParts As String() = Split(FileData(i + Ln_Nodo + m1 + q), " ")
                                Dim items1 = ArrangeIT(LineParts)
                                If items1(0) <> Nothing Then
                                    Exit For
                                ElseIf items1(0) = Nothing And q = 4 Then
                                    GoTo Terminada
                                ElseIf InStr(FileData(i + Ln_Nodo + m1 + q), "M A T E R I A L S") > 0 Then
                                    GoTo Terminada
                                End If
                            Next
                        Else
                            For m = 0 To 4
                                NodeCoord_Temp(j1, m) = items(m)
                            Next
                            ' More than six tokens means a second node record sits on the same
                            ' line at tokens 5 to 9; it is stored in the following row.
                            If UBound(items, 1) > 5 Then
                                For m = 0 To 4
                                    NodeCoord_Temp(j1 + 1, m) = items(m + 5)
                                Next
                            End If
                        End If

                        j1 = j1 + 2


                        m1 = m1 + 1
                    Loop
Terminada:
                End If

                'Obteniendo grilla estructural
                If InStr(FileData(i), "STRUCTURAL GRID INFORMATION") > 0 Then
                    ' Grid count pass: rows start seven lines below the header and end at the line
                    ' whose first two tokens are "*" and "Coordinates". GridData then gets m1+1
                    ' rows.
                    Dim m1 As Integer = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Determinando nodos..."
                    Do
                        fec_o_mat = Split(FileData(i + 7 + m1), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) = "*" Then
                            If items(1) = "Coordinates" Then
                                ReDim GridData(m1, 2)
                                Exit Do
                            End If
                        End If


                        m1 = m1 + 1
                    Loop
                End If

                If InStr(FileData(i), "STRUCTURAL GRID INFORMATION") > 0 Then
                    Dim m1 As Integer = 0

                    Do
                        ' The fill pass starts at a fixed offset of 7, as does the count above.
                        fec_o_mat = Split(FileData(i + 7 + m1), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) = "*" Then
                            If items(1) = "Coordinates" Then
                                Exit Do
                            End If
                        End If
                        ' Blank lines leave their row empty rather than being compacted, which
                        ' keeps row m1 aligned with line m1 of the count.
                        If items(0) = Nothing Then

                        Else
                            GridData(m1, 0) = items(0) 'grilla
                            GridData(m1, 1) = items(1) 'dirección
                            GridData(m1, 2) = items(2) 'Nodo

                        End If


                        m1 = m1 + 1
                    Loop
                End If

                'Obteniendo las solicitaciones
                If InStr(FileData(i), "Beam End Forces") > 0 Then
                    ' The combination count comes from the first beam's block. At most five
                    ' leading blank or one-token lines are skipped. Each following line with at
                    ' least three tokens then counts as one combination, up to the first blank or
                    ' short line.
                    Ln_Combos = 0
                    Dim m As Integer = 0
                    FormularioPpal.ColumnStatusLabel.Text = "Determinando solicitaciones..."


                    'Fuera de la rutina para eliminar espacios en blanco y obtener el número de combinaciones.
                    Do
                        fec_o_mat = Split(FileData(i + 9 + m), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) = "" Or UBound(items, 1) = 0 Then
                            m = m + 1
                            If m > 5 Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                    Do
                        fec_o_mat = Split(FileData(i + 9 + m), " ")
                        items = ArrangeIT(fec_o_mat)
                        If items(0) = Nothing Then
                            Exit Do
                        ElseIf UBound(items, 1) < 2 Then
                            Exit Do
                        Else
                            Ln_Combos = Ln_Combos + 1
                            m = m + 1
                        End If
                    Loop
                    ' When nothing was counted the user may type the count. An empty entry aborts,
                    ' and non-numeric input is refused and asked for again.
                    If Ln_Combos = 0 Then
                        Dim mensaje65 As MsgBoxResult
                        mensaje65 = MsgBox("No fue posible determinar el número de combinaciones. Puede ingresar el número de combinaciones ¿desea continuar?", MsgBoxStyle.YesNo)
                        If mensaje65 = MsgBoxResult.Yes Then
                            Dim CombosInput As String
                            Do
                                CombosInput = InputBox("Ingrese el número de combinaciones", "")
                                If CombosInput = "" Then
                                    MsgBox("Ha cancelado toda la operación. Antes de cargar de nuevo el archivo verifique que los nombres de las vigas no sean demasiado largos", MsgBoxStyle.Critical)
                                    Exit Sub
                                ElseIf IsNumeric(CombosInput) = True Then
                                    Exit Do
                                Else
                                    MsgBox("Valor no permitido", MsgBoxStyle.Critical)

                                End If
                            Loop
                            ' The string is converted to Integer implicitly on assignment.
                            Ln_Combos = CombosInput
                        Else
                            MsgBox("Ha cancelado toda la operación. Antes de cargar de nuevo el archivo verifique que los nombres de las vigas no sean demasiado largos", MsgBoxStyle.Critical)
                            Exit Sub

                        End If
                    End If
                    ' The same count goes into three Num_Combos slots. It sizes the non-seismic
                    ' and unused arrays of the three EQ_Select groups, while their seismic arrays
                    ' always get six entries. NameRCB_Combos runs before EQ_Select is shown
                    ' modally, and the dialog result is not used here.
                    Num_Combos(0) = Ln_Combos
                    Num_Combos(1) = Ln_Combos
                    Num_Combos(2) = Ln_Combos
                    EQ_Select.NonSeismicCases_Col = New Integer(Ln_Combos - 1) {}
                    EQ_Select.SeismicSpecial_Col = New Integer(5) {}
                    EQ_Select.UnusedCombo_Col = New Integer(Ln_Combos - 1) {}

                    EQ_Select.NonSeismicCases_Muro = New Integer(Ln_Combos - 1) {}
                    EQ_Select.SeismicSpecial_Muro = New Integer(5) {}
                    EQ_Select.UnusedCombo_Muro = New Integer(Ln_Combos - 1) {}

                    EQ_Select.NonSeismicCases_Viga = New Integer(Ln_Combos - 1) {}
                    EQ_Select.SeismicSpecial_Viga = New Integer(5) {}
                    EQ_Select.UnusedCombo_Viga = New Integer(Ln_Combos - 1) {}
                    NameRCB_Combos()
                    Dim DialogResult21 As DialogResult = EQ_Select.ShowDialog()
                End If
                If InStr(FileData(i), "Beam End Forces") > 0 Then
                    Dim m As Integer = 0
                    j1 = 0
                    ' Fill pass with one row per beam block. A block is one line per combination,
                    ' followed by one separator line; two blank lines in a row end the section.
                    ReDim Beam_EoN_Temp(UBound(FileData, 1) - i, 2 + Ln_Combos)

                    Do
                        fec_o_mat = Split(FileData(i + 9 + m), " ")
                        items = ArrangeIT(fec_o_mat)
                        ' A single blank line is stepped over; if the next one is blank too, the
                        ' section is over.
                        If UBound(items, 1) = 0 And items(0) = Nothing Then
                            Dim LineParts As String() = Split(FileData(i + 9 + m + 1), " ")
                            Dim items1 = ArrangeIT(LineParts)
                            m = m + 1

                            If UBound(items1, 1) = 0 And items1(0) = Nothing Then
                                Exit Do

                            Else
                                fec_o_mat = Split(FileData(i + 9 + m), " ")
                                items = ArrangeIT(fec_o_mat)
                            End If
                            'Manejo sola caso en el que FD está en negrita, cosa que pasó una vez
                        End If
                        ' A one-token line is a segment name on a line of its own. It is merged
                        ' onto the next line as in the segment table, and m moves past it so the
                        ' combination lines are read from the right place.
                        If UBound(items, 1) = 0 And items(0) <> Nothing Then
                            Dim Beam_Anterior As String = items(0)
                            fec_o_mat = Split(FileData(i + 9 + m + 1), " ")
                            fec_o_mat(0) = Beam_Anterior
                            items = ArrangeIT(fec_o_mat)
                            m = m + 1
                        End If
                        Beam_EoN_Temp(j1, 1) = items(0)
                        Beam_EoN_Temp(j1, 2) = items(1)
                        ' The first line of a block starts with the segment id and level, so its
                        ' values sit two tokens further right than on the following lines: fields
                        ' 5, 7, 9, 10, 13 and 15 versus 3, 5, 7, 8, 11 and 13.
                        For n = 1 To Ln_Combos
                            Dim test_array As String = Nothing
                            If n = 1 Then

                                Do
                                    fec_o_mat = Split(FileData(i + 9 + m + (n - 1)), " ")
                                    items = ArrangeIT(fec_o_mat)
                                    For l = 2 To UBound(items, 1)
                                        ' Any non-numeric field triggers a repair and a reparse of
                                        ' the line, until every field is numeric or cannot be split.
                                        If IsNumeric(items(l)) = False Then
                                            ' Token 2 is the combination name. A space is inserted
                                            ' after its first character, or after its second from
                                            ' n = 10 on, and the line is re-parsed. If trimming
                                            ' undoes the insertion (a one-character name, or a
                                            ' two-character one from n = 10), repair stops instead
                                            ' of looping.
                                            If l = 2 Then
                                                Dim B_Name As String = items(l)
                                                If n < 10 Then
                                                    B_Name = B_Name.Insert(1, " ")
                                                Else
                                                    B_Name = B_Name.Insert(2, " ")

                                                End If
                                                If Trim(B_Name) = items(l) Then Exit Do
                                                FileData(i + 9 + m + (n - 1)) = FileData(i + 9 + m + (n - 1)).Replace(items(l), B_Name)
                                            Else
                                                ' A number fused with the next one is split one
                                                ' digit after its decimal point. For example,
                                                ' "12.5-3.4" has "." at index 2, so ln_pos is 4 and
                                                ' it becomes "12.5 -3.4". A missing point, or a
                                                ' point too near the end, stops the repair. The
                                                ' whole line is then rebuilt from the tokens joined
                                                ' by single spaces.
                                                Dim ln_pos As Integer = items(l).ToString.IndexOf(".") + 2
                                                If ln_pos < 2 Or ln_pos >= items(l).ToString.Length Then Exit Do
                                                Dim subs_b As String

                                                subs_b = Left(items(l), ln_pos)
                                                items(l) = subs_b & " " & items(l).ToString.Substring(ln_pos)
                                                FileData(i + 9 + m + (n - 1)) = Join(items, " ")

                                            End If

                                            FormularioPpal.Consola.AppendText("Reparando solicitaciones de viga " & Beam_EoN_Temp(j1, 1) & vbCrLf)
                                            ' Rep1 is the last statement of the Do body, so the
                                            ' loop re-reads the edited line and checks it again.
                                            GoTo Rep1
                                        End If
                                    Next
                                    Exit Do
Rep1:
                                Loop

                                ' A first line with fewer than 16 tokens still has two values
                                ' fused. If token 10 contains "0.0", a space is put before
                                ' whatever follows its first "0.0". For example, "10.0-5.2" splits
                                ' into "1" and "-5.2", and the line gets " -5.2".
                                If UBound(items, 1) < 15 Then
                                    If InStr(items(10), "0.0") > 0 Then
                                        Dim FieldParts() As String
                                        FieldParts = Split(items(10), "0.0")
                                        FileData(i + 9 + m + (n - 1)) = FileData(i + 9 + m + (n - 1)).Replace(FieldParts(1), " " & FieldParts(1))
                                    End If
                                    FormularioPpal.Consola.AppendText("El archivo tiene problemas con las solicitaciones de vigas. Esto puede ocurrir si las solicitaciones son muy grandes y RCB no logra separar los datos correctamente. Fila de archivo " & i + 9 + m + (n - 1) & vbCrLf)
                                    fec_o_mat = Split(FileData(i + 9 + m + (n - 1)), " ")
                                    items = ArrangeIT(fec_o_mat)
                                End If

                                ' Six of the values are kept, comma-separated.
                                test_array = test_array & items(5) & "," & items(7) & "," & items(9) & "," & items(10) & "," & items(13) & "," & items(15) & ","

                            Else
' Rep2 sits before the Do, but like Rep1 it restarts the parse of the edited line. On these lines
' every token, including the combination name at index 0, must be numeric.
Rep2:

                                Do
                                    fec_o_mat = Split(FileData(i + 9 + m + (n - 1)), " ")
                                    items = ArrangeIT(fec_o_mat)
                                    For l = 0 To UBound(items, 1)
                                        If IsNumeric(items(l)) = False Then
                                            If l = 0 Then
                                                Dim B_Name As String = items(l)
                                                If n < 10 Then
                                                    B_Name = B_Name.Insert(1, " ")
                                                Else
                                                    B_Name = B_Name.Insert(2, " ")

                                                End If
                                                If Trim(B_Name) = items(l) Then Exit Do
                                                FileData(i + 9 + m + (n - 1)) = FileData(i + 9 + m + (n - 1)).Replace(items(l), B_Name)
                                            Else
                                                Dim ln_pos As Integer = items(l).ToString.IndexOf(".") + 2
                                                If ln_pos < 2 Or ln_pos >= items(l).ToString.Length Then Exit Do
                                                Dim subs_b As String
                                                subs_b = Left(items(l), ln_pos)
                                                items(l) = subs_b & " " & items(l).ToString.Substring(ln_pos)
                                                FileData(i + 9 + m + (n - 1)) = Join(items, " ")

                                            End If
                                            FormularioPpal.Consola.AppendText("Reparando solicitaciones de viga " & Beam_EoN_Temp(j1, 1) & vbCrLf)

                                            GoTo Rep2
                                        End If
                                    Next
                                    Exit Do
                                Loop

                                ' The same fused-value repair for following lines, keyed on token
                                ' 8 and a minimum of 14 tokens.
                                If UBound(items, 1) < 13 Then
                                    If InStr(items(8), "0.0") > 0 Then
                                        Dim FieldParts() As String
                                        FieldParts = Split(items(8), "0.0")
                                        FileData(i + 9 + m + (n - 1)) = FileData(i + 9 + m + (n - 1)).Replace(FieldParts(1), " " & FieldParts(1))
                                    End If
                                    FormularioPpal.Consola.AppendText("El archivo tiene problemas con las solicitaciones de vigas. Fila de archivo " & i + 9 + m + (n - 1) & vbCrLf)
                                    fec_o_mat = Split(FileData(i + 9 + m + (n - 1)), " ")
                                    items = ArrangeIT(fec_o_mat)
                                End If

                                test_array = test_array & items(3) & "," & items(5) & "," & items(7) & "," & items(8) & "," & items(11) & "," & items(13) & ","


                            End If
                            ' The trailing comma is dropped and the six values go to column 2+n.
                            test_array = test_array.Remove(test_array.Length - 1)
                            Beam_EoN_Temp(j1, 2 + n) = test_array
                        Next
                        ' Skips the block's Ln_Combos lines plus the separator line.
                        m = m + Ln_Combos + 1
                        j1 = j1 + 1
                    Loop
                End If

            Next
            ' A table whose first dimension still ends at 0 counts as not found and stops the
            ' import with a message.
            If UBound(Beamdata, 1) = 0 Then
                MsgBox("No se encontró información de vigas", vbCritical, "Error")
                Exit Sub
            End If
            If UBound(NodeCoord_Temp, 1) = 0 Then
                MsgBox("No se encontró información de nodos de vigas", vbCritical, "Error")
                Exit Sub
            End If
            If UBound(Beam_EoN_Temp, 1) = 0 Then
                MsgBox("No se encontró información de solicitaciones de vigas", vbCritical, "Error")
                Exit Sub
            End If
            If UBound(DesignRes_Temp, 1) = 0 Then
                MsgBox("No se encontró información de diseño de vigas", vbCritical, "Error")
                Exit Sub
            End If


            ' Chains each design beam to its segments. TempV holds "name(start-" and TempV2 holds
            ' "end)". Each step finds the first segment on the same level whose id contains TempV,
            ' records it, and moves TempV to that segment's end axis until it reaches TempV2.
            ' Example: key "V1,A,C" with segments "V1(A-B)" and "V1(B-C)" gives column 18
            ' "V1(A-B),V1(B-C)" and column 19 their two lengths.
            For k = 0 To UBound(DesignRes_Temp, 1)
                If DesignRes_Temp(k, 1) = Nothing Then
                    Exit For
                End If

                'Poniendo los nodos que conforman la viga
                Dim itemsC() As String = Split(DesignRes_Temp(k, 0), ",")
                Dim TempV As String = itemsC(0) & "(" & itemsC(1) & "-"
                Dim TempV2 As String = itemsC(2) & ")"
                Dim Temp_beamID As String = Nothing
                Dim Temp_Beam_N12 As String = Nothing
                Dim Temp_Beam_E12 As String = Nothing
                Dim m As Integer = 0


                Do
                    If Beamdata(m, 0) = Nothing Then GoTo Siguiente2
                    Temp_beamID = Nothing
                    For n = 0 To UBound(Beamdata, 1)
                        If InStr(Beamdata(n, 0), TempV) > 0 And DesignRes_Temp(k, 2) = Beamdata(n, 1) Then
                            Temp_beamID = Beamdata(n, 0)
                            Temp_Beam_N12 = Temp_Beam_N12 & Beamdata(n, 0) & ","
                            Temp_Beam_E12 = Temp_Beam_E12 & Beamdata(n, 2) & ","
                            Exit For
                        End If
                    Next
                    ' When no segment matched, Temp_beamID is empty and Split returns one empty
                    ' part, so the beam cannot be assembled and the import stops.
                    Dim IdParts() As String = Split(Temp_beamID, "-")
                    If IdParts(0) = Nothing Then
                        MsgBox("No es posible ensablar la viga " & DesignRes_Temp(k, 1) & " verifique que la viga está bien definida entre ejes.", MsgBoxStyle.Critical, "Error")
                        Exit Sub
                    End If
                    ' The end axis is read from the id: "V1(A-B)" splits on "-" to "B)", then on
                    ' ")" to "B".
                    IdParts = Split(IdParts(1), ")")

                    TempV = itemsC(0) & "(" & IdParts(0) & "-"
                    If IdParts(0) & ")" = TempV2 Then Exit Do
                    m = m + 1
                    ' m only limits the number of steps to the segment count, so a chain that
                    ' never reaches the end axis stops instead of looping.
                    If m > UBound(Beamdata, 1) Then Exit Do
                Loop
Siguiente2:
                Temp_Beam_N12 = Temp_Beam_N12.Remove(Temp_Beam_N12.Length - 1)
                Temp_Beam_E12 = Temp_Beam_E12.Remove(Temp_Beam_E12.Length - 1)

                DesignRes_Temp(k, 18) = Temp_Beam_N12
                DesignRes_Temp(k, 19) = Temp_Beam_E12

            Next
            'Ensamblando las vigas---------------------------------------------------------
            FormularioPpal.ColumnStatusLabel.Text = "Ensamblando..."
            ' Assembles each beam in turn until the first row without a name.
            For k = 0 To UBound(DesignRes_Temp, 1)
                If DesignRes_Temp(k, 1) = Nothing Then
                    Exit For
                End If

                Dim Beam_Coord(Ln_Combos, 11) As Double
                ' itemsL holds the design station positions from column 11; both curves below are
                ' evaluated at these stations.
                Dim itemsL As Object = Split(DesignRes_Temp(k, 11), ",")
                Dim prev_code2 As String = Nothing
                Dim nodes7 As Object = Split(DesignRes_Temp(k, 18), ",")
                Dim N123 As Object = Split(DesignRes_Temp(k, 19), ",")
                Dim rel_dist1 As Double = 0
                Dim cum_seg As Double
                Dim cum_seg0(Ln_Combos) As String
                Dim cum_seg00(Ln_Combos) As String
                Dim cum_seg000(Ln_Combos) As String
                Dim prev_code3 As String
                Dim cum_seg_temp
                Dim cum_seg0_Temp() As String
                Dim TM As Integer = 0
                ' Walks the segments in chain order. For each segment with a force row on the same
                ' level, and for each combination, three positions are added as fractions of
                ' column 3, rounded to 2 places: the segment start, the start plus length times
                ' force value 3, and the segment end. Example: lengths 3 and 4, column 3 equal to
                ' 7 and value 3 of 0.5 give 0, 0.21, 0.43, then 0.43, 0.71, 1.
                For iCS = 0 To UBound(nodes7, 1)
                    For j = 0 To UBound(Beam_EoN_Temp, 1)
                        If nodes7(iCS) = Beam_EoN_Temp(j, 1) And DesignRes_Temp(k, 2) = Beam_EoN_Temp(j, 2) Then
                            For sols = 1 To Ln_Combos
                                cum_seg_temp = Split(Beam_EoN_Temp(j, 2 + sols), ",")
                                cum_seg = Round(rel_dist1 / DesignRes_Temp(k, 3), 2)
                                Dim cum_seg_1 As Double = Round((rel_dist1 + N123(iCS) * cum_seg_temp(3)) / DesignRes_Temp(k, 3), 2)
                                Dim rel_dist1_1 As Double = Round((rel_dist1 + N123(iCS)) / DesignRes_Temp(k, 3), 2)

                                prev_code2 = prev_code2 & cum_seg & "," & cum_seg_1 & "," & rel_dist1_1 & ","
                                ' No comma follows the last segment's triple, so each
                                ' per-combination string splits into exactly three entries per
                                ' matched segment.
                                If iCS = UBound(nodes7, 1) Then
                                    prev_code3 = Nothing
                                Else
                                    prev_code3 = ","
                                End If
                                cum_seg_temp = Split(Beam_EoN_Temp(j, 2 + sols), ",")
                                ' When the middle position equals the start and value 2 is zero,
                                ' value 1 is used in its place, so both points at that position
                                ' carry the same value.
                                If cum_seg_1 = cum_seg And cum_seg_temp(2) = 0 Then cum_seg_temp(2) = cum_seg_temp(1)
                                cum_seg0(sols) &= cum_seg & "," & cum_seg_1 & "," & rel_dist1_1 & prev_code3
                                ' The first curve takes values 1, 2 and 5 at the three positions.
                                ' The second takes value 0, the mean of values 0 and 4, and value
                                ' 4.
                                cum_seg00(sols) &= cum_seg_temp(1) & "," & cum_seg_temp(2) & "," & cum_seg_temp(5) & prev_code3
                                cum_seg000(sols) &= cum_seg_temp(0) & "," & (CDbl(cum_seg_temp(0)) + CDbl(cum_seg_temp(4))) / 2 & "," & cum_seg_temp(4) & prev_code3
                            Next
                            Exit For
                        End If

                    Next
                    ' rel_dist1 advances by every segment's length, matched or not, so positions
                    ' stay measured from the beam start.
                    rel_dist1 = rel_dist1 + N123(iCS)

                Next
                Dim coefs_y_Temp(0) As Double
                Dim coefs_y_Temp2(0) As Double
                Dim x4 As Integer = 0
                For sols = 1 To Ln_Combos
                    cum_seg0_Temp = Split(cum_seg0(sols), ",")

                    Dim Beam_Coord_Temp1(UBound(cum_seg0_Temp, 1)) As Double
                    Dim Beam_Coord_Temp10(UBound(cum_seg0_Temp, 1)) As Double
                    Dim Beam_Coord_Temp00(UBound(cum_seg0_Temp, 1)) As Double
                    For n = 0 To UBound(cum_seg0_Temp, 1)
                        ' Fractions are scaled back by column 3 and offset by 0.0012 per index. A
                        ' segment end and the next segment's start share a position, and the
                        ' offset makes them distinct increasing abscissas for the fit.
                        Beam_Coord_Temp1(n) = Round(CDbl(cum_seg0_Temp(n)) * DesignRes_Temp(k, 3) + 0.0012 * n, 4)
                    Next
                    ' The first abscissa is replaced by column 4, and the last is reduced by
                    ' column 8 unless that would make it negative. The next two lines nudge the
                    ' neighbours by 0.01 so the first two and the last two abscissas stay in
                    ' increasing order.
                    Beam_Coord_Temp1(0) = DesignRes_Temp(k, 4)
                    Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) = Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) - DesignRes_Temp(k, 8)
                    If Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) < 0 Then Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) = Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) + DesignRes_Temp(k, 8)
                    If Beam_Coord_Temp1(0) > Beam_Coord_Temp1(1) Then Beam_Coord_Temp1(1) = Beam_Coord_Temp1(0) + 0.01
                    If Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1) - 1) > Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) Then Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1) - 1) = Beam_Coord_Temp1(UBound(Beam_Coord_Temp1, 1)) - 0.01

                    cum_seg0_Temp = Split(cum_seg00(sols), ",")
                    Dim MaxM As Double = 0
                    Dim MaxM_dist As Double = 0
                    Dim MinM As Double = 9999

                    ' Zeros become 0.001*n, which keeps them distinct and small. MaxM and
                    ' MaxM_dist track the largest positive value of the first curve and its
                    ' abscissa; both stay 0 if no value is positive.
                    For n = 0 To UBound(cum_seg0_Temp, 1)
                        Beam_Coord_Temp10(n) = cum_seg0_Temp(n)
                        If Beam_Coord_Temp10(n) = 0 Then Beam_Coord_Temp10(n) = 0.001 * n
                        If Beam_Coord_Temp10(n) > MaxM Then
                            MaxM = Beam_Coord_Temp10(n)
                            MaxM_dist = Beam_Coord_Temp1(n)
                        End If
                    Next
                    ' Finds the station nearest to MaxM_dist; that station is later forced to
                    ' exactly MaxM.
                    For n = 0 To UBound(itemsL, 1)
                        If Abs(itemsL(n) - MaxM_dist) < MinM Then
                            MinM = Abs(itemsL(n) - MaxM_dist)
                            MaxM_Loc0 = n
                        End If
                    Next
                    cum_seg0_Temp = Split(cum_seg000(sols), ",")
                    ' With a single segment there are three points. The middle value of the second
                    ' curve is then replaced by linear interpolation between the end values at the
                    ' middle abscissa, and 0.00001 is added to both spans so a zero span does not
                    ' divide by zero.
                    If UBound(Beam_Coord_Temp1, 1) = 2 Then
                        cum_seg0_Temp(1) = (cum_seg0_Temp(2) - cum_seg0_Temp(0)) / (Beam_Coord_Temp1(2) - Beam_Coord_Temp1(0) + 0.00001) * (Beam_Coord_Temp1(1) - Beam_Coord_Temp1(0) + 0.00001) + cum_seg0_Temp(0)
                    End If
                    ' MaxV tracks the largest positive value, starting at -0.01. MaxV_dist tracks
                    ' the most negative value, starting at 0.01. Together they clamp the fitted
                    ' second curve.
                    Dim MaxV As Double = -0.01
                    Dim MaxV_dist As Double = 0.01

                    For n = 0 To UBound(cum_seg0_Temp, 1)
                        Beam_Coord_Temp00(n) = cum_seg0_Temp(n)
                        If Beam_Coord_Temp00(n) = 0 Then Beam_Coord_Temp00(n) = 0.001 * n
                        If Beam_Coord_Temp00(n) < 0 Then
                            If Beam_Coord_Temp00(n) < MaxV_dist Then MaxV_dist = Beam_Coord_Temp00(n)
                        Else
                            If Beam_Coord_Temp00(n) > MaxV Then MaxV = Beam_Coord_Temp00(n)
                        End If

                    Next

                    Dim sol_ind As Integer = 0
                    Dim N_digi As Integer
                    ' N_digi is 2 when there are at least four points; otherwise it is the point
                    ' count minus one.
                    If UBound(Beam_Coord_Temp10, 1) > 2 Then
                        N_digi = 2
                    Else
                        N_digi = UBound(Beam_Coord_Temp10, 1)
                    End If
                    ' The coefficients from Regresion1 are used as polynomial terms, lowest power
                    ' first: the value at station x is the sum of coefs(k5) * x^k5.
                    Dim coefs_y As Object = ZZZ_Otros_parametros.Regresion1(Beam_Coord_Temp1, Beam_Coord_Temp10, N_digi)

                    x4 = 0
                    For Each selement As Double In coefs_y
                        ReDim Preserve coefs_y_Temp(x4)
                        coefs_y_Temp(UBound(coefs_y_Temp, 1)) = selement
                        x4 = x4 + 1
                    Next
                    cum_seg00(sols) = Nothing
                    For n = 0 To UBound(itemsL, 1)
                        Dim Beam_Coord_Temp_y As Double = 0
                        For k5 = 0 To UBound(coefs_y_Temp, 1)
                            Beam_Coord_Temp_y = Beam_Coord_Temp_y + coefs_y_Temp(k5) * itemsL(n) ^ k5
                        Next
                        ' Fitted values above 110% of MaxM are capped at MaxM and counted in
                        ' sol_ind. The station nearest the peak is set to MaxM, and the first and
                        ' last stations take the first and last sampled values, so the ends match
                        ' the input.
                        If Beam_Coord_Temp_y > MaxM * 1.1 Then
                            Beam_Coord_Temp_y = MaxM
                            sol_ind = sol_ind + 1
                        End If
                        If n = MaxM_Loc0 Then Beam_Coord_Temp_y = MaxM
                        If n = 0 Then Beam_Coord_Temp_y = Beam_Coord_Temp10(0)
                        If n = UBound(itemsL, 1) Then Beam_Coord_Temp_y = Beam_Coord_Temp10(UBound(Beam_Coord_Temp10, 1))

                        ' Each station value is rounded to one decimal and appended; the list
                        ' replaces the raw samples in cum_seg00.
                        cum_seg00(sols) = cum_seg00(sols) & Math.Round(Beam_Coord_Temp_y, 1) & ","
                    Next
                    cum_seg00(sols) = cum_seg00(sols).Remove(cum_seg00(sols).Length - 1)

                    ' More than three capped stations leaves a flat run at MaxM. Interior stations
                    ' 1 to 9 equal to the rounded MaxM, except the peak station, get the mean of
                    ' their neighbours, left to right, so a replaced value feeds the next mean.
                    ' Example: 8 then 12.3 then 12.3 gives (8+12.3)/2 = 10.15 at the first 12.3.
                    ' This assumes eleven stations.
                    If sol_ind > 3 Then
                        Dim StationValues() As String = Split(cum_seg00(sols), ",")
                        For n = 1 To 9
                            If n = MaxM_Loc0 Then
                            ElseIf StationValues(n) = Math.Round(MaxM, 1) Then
                                StationValues(n) = (StationValues(n - 1) * 1.0 + StationValues(n + 1) * 1.0) / 2.0
                            End If
                        Next
                        cum_seg00(sols) = Nothing
                        For n = 0 To 10
                            cum_seg00(sols) = cum_seg00(sols) & StationValues(n) & ","
                        Next
                        cum_seg00(sols) = cum_seg00(sols).Remove(cum_seg00(sols).Length - 1)
                    End If
                    If UBound(Beam_Coord_Temp00, 1) > 2 Then
                        N_digi = 2
                    Else
                        N_digi = UBound(Beam_Coord_Temp00, 1)
                    End If


                    ' The second curve is fitted against the same abscissas. Each station value is
                    ' clamped between MaxV_dist and MaxV instead of being capped at 110%, and no
                    ' station is forced.
                    coefs_y = ZZZ_Otros_parametros.Regresion1(Beam_Coord_Temp1, Beam_Coord_Temp00, N_digi)
                    x4 = 0
                    For Each selement As Double In coefs_y
                        ReDim Preserve coefs_y_Temp2(x4)
                        coefs_y_Temp2(UBound(coefs_y_Temp2, 1)) = selement
                        x4 = x4 + 1
                    Next
                    cum_seg000(sols) = Nothing
                    For n = 0 To UBound(itemsL, 1)
                        Dim Beam_Coord_Temp_y As Double = 0
                        For k5 = 0 To UBound(coefs_y_Temp2, 1)
                            Beam_Coord_Temp_y = Beam_Coord_Temp_y + coefs_y_Temp2(k5) * itemsL(n) ^ k5
                        Next
                        If Beam_Coord_Temp_y < 0 Then
                            If Beam_Coord_Temp_y < MaxV_dist Then Beam_Coord_Temp_y = MaxV_dist
                        Else
                            If Beam_Coord_Temp_y > MaxV Then Beam_Coord_Temp_y = MaxV
                        End If
                        cum_seg000(sols) = cum_seg000(sols) & Math.Round(Beam_Coord_Temp_y, 1) & ","

                    Next
                    cum_seg000(sols) = cum_seg000(sols).Remove(cum_seg000(sols).Length - 1)

                    'Poniendo los resultados de fuerzas en las vigas
                    DesignRes_Temp(k, 33 + sols * 2 - 1) = cum_seg00(sols)
                    DesignRes_Temp(k, 33 + sols * 2) = cum_seg000(sols)
                Next
                'Buscando nodos
                Dim NN1(4) As String
                Dim NN2(4) As String
                Dim NN3() As String = Split(DesignRes_Temp(k, 0), ",")
                NN1(1) = NN3(0) & "-" & NN3(1)
                NN1(2) = NN3(1) & "-" & NN3(0)
                NN1(3) = NN3(0) & ":" & NN3(1)
                NN1(4) = NN3(1) & ":" & NN3(0)

                NN2(1) = NN3(0) & "-" & NN3(2)
                NN2(2) = NN3(2) & "-" & NN3(0)
                NN2(3) = NN3(0) & ":" & NN3(2)
                NN2(4) = NN3(2) & ":" & NN3(0)
                Dim MaxZ As Double = 0

                ' Dash labels on the beam's level are searched first. A match writes three
                ' coordinates to columns 20 to 22 for the start or 23 to 25 for the end, and MaxZ
                ' keeps the last matched third coordinate for the grid fallback.
                For j = 0 To UBound(NodeCoord_Temp, 1)
                    If NodeCoord_Temp(j, 1) = DesignRes_Temp(k, 2) Then
                        If NodeCoord_Temp(j, 0) = NN1(1) Or NodeCoord_Temp(j, 0) = NN1(2) Then
                            DesignRes_Temp(k, 20) = CDbl(NodeCoord_Temp(j, 2))
                            DesignRes_Temp(k, 21) = CDbl(NodeCoord_Temp(j, 3))
                            DesignRes_Temp(k, 22) = CDbl(NodeCoord_Temp(j, 4))
                            MaxZ = DesignRes_Temp(k, 22)
                        End If
                        If NodeCoord_Temp(j, 0) = NN2(1) Or NodeCoord_Temp(j, 0) = NN2(2) Then
                            DesignRes_Temp(k, 23) = CDbl(NodeCoord_Temp(j, 2))
                            DesignRes_Temp(k, 24) = CDbl(NodeCoord_Temp(j, 3))
                            DesignRes_Temp(k, 25) = CDbl(NodeCoord_Temp(j, 4))
                            MaxZ = DesignRes_Temp(k, 25)
                        End If
                    End If

                Next
                'Buscando nodos si no existen los nodos de los extremos
                If DesignRes_Temp(k, 20) Is Nothing Or DesignRes_Temp(k, 23) Is Nothing Then
                    For j = 0 To UBound(NodeCoord_Temp, 1)
                        If NodeCoord_Temp(j, 1) = DesignRes_Temp(k, 2) Then
                            If NodeCoord_Temp(j, 0) = NN1(3) Or NodeCoord_Temp(j, 0) = NN1(4) Then
                                DesignRes_Temp(k, 20) = CDbl(NodeCoord_Temp(j, 2))
                                DesignRes_Temp(k, 21) = CDbl(NodeCoord_Temp(j, 3))
                                DesignRes_Temp(k, 22) = CDbl(NodeCoord_Temp(j, 4))
                                MaxZ = DesignRes_Temp(k, 22)
                            End If
                            If NodeCoord_Temp(j, 0) = NN2(3) Or NodeCoord_Temp(j, 0) = NN2(4) Then
                                DesignRes_Temp(k, 23) = CDbl(NodeCoord_Temp(j, 2))
                                DesignRes_Temp(k, 24) = CDbl(NodeCoord_Temp(j, 3))
                                DesignRes_Temp(k, 25) = CDbl(NodeCoord_Temp(j, 4))
                                MaxZ = DesignRes_Temp(k, 25)
                            End If
                        End If
                    Next
                End If
                'Buscando desde MegaNode
                If DesignRes_Temp(k, 20) Is Nothing Or DesignRes_Temp(k, 23) Is Nothing Then
                    For j = 0 To UBound(GridData, 1)
                        If GridData(j, 0) = NN1(1) Or GridData(j, 0) = NN1(2) Then
                            DesignRes_Temp(k, 20) = CDbl(GridData(j, 1))
                            DesignRes_Temp(k, 21) = CDbl(GridData(j, 2))
                            DesignRes_Temp(k, 22) = MaxZ
                        End If
                        If GridData(j, 0) = NN2(1) Or GridData(j, 0) = NN2(2) Then
                            DesignRes_Temp(k, 23) = CDbl(GridData(j, 1))
                            DesignRes_Temp(k, 24) = CDbl(GridData(j, 2))
                            DesignRes_Temp(k, 25) = MaxZ
                        End If
                    Next
                End If
                If DesignRes_Temp(k, 20) Is Nothing Or DesignRes_Temp(k, 23) Is Nothing Then
                    For j = 0 To UBound(GridData, 1)
                        If GridData(j, 0) = NN1(3) Or GridData(j, 0) = NN1(4) Then
                            DesignRes_Temp(k, 20) = CDbl(GridData(j, 1))
                            DesignRes_Temp(k, 21) = CDbl(GridData(j, 2))
                            DesignRes_Temp(k, 22) = MaxZ
                        End If
                        If GridData(j, 0) = NN2(3) Or GridData(j, 0) = NN2(4) Then
                            DesignRes_Temp(k, 23) = CDbl(GridData(j, 1))
                            DesignRes_Temp(k, 24) = CDbl(GridData(j, 2))
                            DesignRes_Temp(k, 25) = MaxZ
                        End If
                    Next
                End If

                ' Any end still missing, or a missing third start coordinate, queues the beam for
                ' manual entry with its row index in row 8 of Coord_Temp2.
                If DesignRes_Temp(k, 20) Is Nothing Or DesignRes_Temp(k, 23) Is Nothing Or DesignRes_Temp(k, 22) Is Nothing Then
                    If IsNumeric(DesignRes_Temp(k, 20)) And IsNumeric(DesignRes_Temp(k, 23)) And IsNumeric(DesignRes_Temp(k, 22)) Then

                    Else
                        ReDim Preserve Coord_Temp2(8, UBound(Coord_Temp2, 2) + 1)
                        Coord_Temp2(0, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 1)
                        Coord_Temp2(1, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 2)
                        Coord_Temp2(2, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 20)
                        Coord_Temp2(3, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 21)
                        Coord_Temp2(4, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 22)
                        Coord_Temp2(5, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 23)
                        Coord_Temp2(6, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 24)
                        Coord_Temp2(7, UBound(Coord_Temp2, 2)) = DesignRes_Temp(k, 25)
                        Coord_Temp2(8, UBound(Coord_Temp2, 2)) = k
                    End If
                End If

                ' Column 10 holds a material name. The material row with the same name replaces it
                ' with that row's column 2 divided by 10, so 210 becomes 21. An unknown name
                ' leaves the text unchanged.
                For l = 1 To UBound(MaterialData, 1)
                    If MaterialData(l, 1) = CStr(DesignRes_Temp(k, 10)) Then
                        DesignRes_Temp(k, 10) = MaterialData(l, 2) / 10
                    End If
                Next

            Next
            ' Whether the loop stops at the first empty row or runs to the end, k equals the
            ' number of beams processed, so k1 bounds the copy into DisBeams.
            k1 = k

            ' Column 0 of Coord_Temp2 is never used, so an upper bound above 0 means at least one
            ' beam lacks coordinates. Answering "No" aborts the import.
            If UBound(Coord_Temp2, 2) > 0 Then
                Dim mensaje63 As DialogResult
                mensaje63 = MessageBox.Show("No fue posible ensamblar algunas vigas debido a que no se encontraron algunos nodos. Esto puede ocurrir debido a que algunos ejes se cruzan. ¿Desea ingresar manualmente las coordenadas? Si presiona 'No' se abortará el proceso.", "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If mensaje63 = DialogResult.No Then Exit Sub
                ' Grid row k shows Coord_Temp2 column k+1: name, level and the six coordinates.
                FixBeamMissingNodes.Points.RowCount = UBound(Coord_Temp2, 2)
                For k = 0 To UBound(Coord_Temp2, 2) - 1
                    FixBeamMissingNodes.Points.Rows(k).HeaderCell.Value = CStr(k + 1)
                    For q = 0 To 7
                        FixBeamMissingNodes.Points.Rows(k).Cells(q).Value = Coord_Temp2(q, k + 1)
                    Next

                Next
                Dim DialogResult26 As DialogResult = FixBeamMissingNodes.ShowDialog()
                If DialogResult26 = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ' After the dialog, the edited grid is read back, and fields 2 to 7 go to columns
                ' 20 to 25 of the beam row stored in field 8.
                For k = 1 To UBound(Coord_Temp2, 2)
                    For q = 0 To 7
                        Coord_Temp2(q, k) = FixBeamMissingNodes.Points.Rows(k - 1).Cells(q).Value
                    Next
                Next
                For k = 1 To UBound(Coord_Temp2, 2)
                    For q = 0 To 5
                        DesignRes_Temp(Coord_Temp2(8, k), 20 + q) = Coord_Temp2(2 + q, k)
                    Next
                Next
            End If

            ' DisBeams is transposed: the first index is the DesignRes_Temp column and the second
            ' is the beam. Only the k1 filled rows are copied.
            ReDim DisBeams(UBound(DesignRes_Temp, 2), k1 - 1)
            For k = 0 To k1 - 1
                For m = 0 To UBound(DesignRes_Temp, 2)
                    DisBeams(m, k) = DesignRes_Temp(k, m)
                Next
            Next


            ' The level list, plan size and zoom are refreshed and DrawBeams is turned on only
            ' after the data is in place.
            FillPisosVigaCB()

            DrawBeams = True
            FormularioPpal.BeamPlan.Width = FormularioPpal.BeamContainer.Width - 7
            FormularioPpal.BeamPlan.Height = FormularioPpal.BeamContainer.Height - 7
            FormularioPpal.BeamPlan.Refresh()
            FormularioPpal.Extender_Zoom_PlantaVigas_Click(FormularioPpal.RibbonZextBeam, EventArgs.Empty)
            FormularioPpal.Consola.AppendText("Para agregar vigas use la planta. Seleccione los tramos que conforman una viga y a continuación presione 'unir' haciendo click derecho sobre la planta" & vbCrLf)

            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
            ' Av_Beams is reset to one empty column with 18 + 2*Num_Combos(2) rows, using the
            ' combination count found above.
            ReDim Av_Beams(17 + Num_Combos(2) * 2, 0)
            FormularioPpal.LastSave(2) = "archivo"
        Catch ex As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & ex.Message & vbCrLf)
        End Try
    End Sub


End Module
