' Reads tab-separated text exports (CSheet1 to CSheet7, then WSheet1 to WSheet6) from the folder
' in SysVar(10) and fills the module's shared arrays for column and wall design. Materials (Mat),
' node rows (temp_A) and sections (Sec) are loaded first because every later stage looks them up
' by name. Then come column connectivity (ColumnConection), per-element design results
' (DiseñoEtabs), chains of connected segments grouped into continuous columns (Columnas, DisCol)
' and per-combination end forces, in that order. A separate block run when WSheetRange(1) > 0
' builds WallMain and replaces the combination list. The flags Etabs18, SAP22 and Etabs19 choose
' which fields of each row are read.
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module DataRCB

    ''' <summary>
    ''' Tables filled here are 1-based: row 0 of Mat, Sec, ColumnConection, DiseñoEtabs, DisCol and
    ''' Columnas is left empty, and the lookups below start at 1. The CSheetRange values must be at
    ''' least the row counts of their files, because rows are written without bound checks.
    ''' </summary>
    Public Sub ReporteEtabs1318()

        Dim Reporte = New StreamReader(SysVar(10) & "CSheet4.txt")
        Dim rein As String
        Dim wordswall() As String
        Dim entry, entry_1 As String
        ' Row cursor shared by every stage. It is reset to 1 before each new table so rows start
        ' after the unused row 0.
        Dim size As Long = 1
        Dim size_A As Integer = 0
        ' temp_A has 4 rows (name, then three numbers) and one column per CSheet2 line. Its
        ' starting column 0 stays Nothing because each read appends a column before writing, so
        ' scans over it start at 0 but real data begins at 1.
        Dim temp_A = New Object(,) {{Nothing}, {Nothing}, {Nothing}, {Nothing}}

        If CSheetRange(2) = 0 Or CSheetRange(5) = 0 Then
            MsgBox("La información de columnas no está completa.", MsgBoxStyle.Critical)
        End If

        ReDim EtabsComboNames(0)
        ' Sec columns: 0 row index, 1 section name, 2 shape label, 3 and 4 the two dimensions, 5
        ' material name later replaced by the matching Mat value, 6 set to 3000 for custom shapes,
        ' 7 a 1 or 2 flag from comparing columns 3 and 4.
        ReDim Sec(CSheetRange(5) + 3, 7)
        ' Mat columns: 0 row index, 1 material name, 2 a rounded value from the file, 3 the same
        ' settings value for every material.
        ReDim Mat(CSheetRange(4) + 1, 3)

        ' Emptied so wall names from an earlier import do not carry over; the WSheet1 loop refills
        ' it.
        MurosDisponibles.Clear()

        'Obtención de disponibles 

        Dim columneselea As New ArrayList

        ' Under SAP22 a first pass over CSheet7 collects the distinct first-field names. Only
        ' CSheet3 rows with one of these names are kept, and the count sizes the column arrays.
        If SAP22 Then
            Reporte.Dispose()
            Reporte = New StreamReader(SysVar(10) & "CSheet7.txt")
            Do While Reporte.Peek <> -1
                rein = Reporte.ReadLine()
                wordswall = Split(rein, vbTab)

                If Not columneselea.Contains(wordswall(0)) Then
                    columneselea.Add(wordswall(0))
                End If

            Loop
        End If

        Reporte.Dispose()
        Reporte = New StreamReader(SysVar(10) & "CSheet4.txt")

        ' One Mat row per CSheet4 line, in file order, which is the order the material lookups
        ' below search.
        Do While Reporte.Peek <> -1
            rein = Reporte.ReadLine()
            wordswall = Split(rein, vbTab)
            Mat(size, 0) = size
            Mat(size, 1) = wordswall(0)
            If Etabs18 Then
                ' The Etabs18 and SAP22 branches read field 1; any other export reads field 7. The
                ' value is divided by Unidades(3) and rounded to one decimal, e.g. 2812.3 with a
                ' divisor of 10 gives 281.2.
                Mat(size, 2) = Math.Round(wordswall(1) / Unidades(3), 1)
            ElseIf SAP22 Then
                Mat(size, 2) = Math.Round(wordswall(1) / Unidades(3), 1)
            Else
                Mat(size, 2) = Math.Round(wordswall(7) / Unidades(3), 1)
            End If
            Mat(size, 3) = Settings.FyTB.Value
            size = size + 1
        Loop

        Reporte.Dispose()
        Reporte = New StreamReader(SysVar(10) & "CSheet2.txt")
        ' Each CSheet2 line adds a column to temp_A. ReDim Preserve can only grow the last
        ' dimension, which is why names and values sit in rows and each node takes a column.
        Do While Reporte.Peek <> -1
            rein = Reporte.ReadLine()
            wordswall = Split(rein, vbTab)
            ReDim Preserve temp_A(3, UBound(temp_A, 2) + 1)
            If Etabs18 Then
                temp_A(0, UBound(temp_A, 2)) = wordswall(0)
                ' Dividing the text field by 1 turns it into a Double, so later comparisons such
                ' as the min/max height search work on numbers, not strings.
                temp_A(1, UBound(temp_A, 2)) = wordswall(5) / 1
                temp_A(2, UBound(temp_A, 2)) = wordswall(6) / 1
                temp_A(3, UBound(temp_A, 2)) = wordswall(7) / 1
            ElseIf SAP22 Then
                temp_A(0, UBound(temp_A, 2)) = wordswall(0)
                temp_A(1, UBound(temp_A, 2)) = wordswall(7) / 1
                temp_A(2, UBound(temp_A, 2)) = wordswall(8) / 1
                temp_A(3, UBound(temp_A, 2)) = wordswall(9) / 1
            Else
                ' Exports outside the Etabs18 and SAP22 branches keep the node name in field 2 and
                ' the three values in fields 3 to 5.
                temp_A(0, UBound(temp_A, 2)) = wordswall(2)
                temp_A(1, UBound(temp_A, 2)) = wordswall(3) / 1
                temp_A(2, UBound(temp_A, 2)) = wordswall(4) / 1
                temp_A(3, UBound(temp_A, 2)) = wordswall(5) / 1
            End If
        Loop

        size = 1

        ' The whole column pipeline, from sections through end forces, runs only when
        ' CSheetRange(3) > 0; the wall block below does not depend on it.
        If CSheetRange(3) > 0 Then

            If Etabs18 Then

                ' In the Etabs18 branch sections come from up to three optional files: circular,
                ' rectangular and other shapes. size keeps running across them, so their rows are
                ' appended one after another in Sec.
                If My.Computer.FileSystem.FileExists(SysVar(10) & "CSheet5.1.txt") Then
                    Reporte.Dispose()
                    Reporte = New StreamReader(SysVar(10) & "CSheet5.1.txt")

                    Do While Reporte.Peek <> -1
                        rein = Reporte.ReadLine()
                        wordswall = Split(rein, vbTab)

                        Sec(size, 0) = size
                        Sec(size, 1) = wordswall(0)
                        Sec(size, 2) = "Concrete Circle"
                        ' When field 3 holds no number the dimension is read from field 5. A
                        ' circle stores its single dimension in both columns 3 and 4.
                        If IsNumeric(wordswall(3)) Then
                            Sec(size, 3) = wordswall(3) / Unidades(4)
                            Sec(size, 4) = wordswall(3) / Unidades(4)
                        Else
                            Sec(size, 3) = wordswall(5) / Unidades(4)
                            Sec(size, 4) = wordswall(5) / Unidades(4)
                        End If

                        ' For a circle both dimensions are equal, so this always takes the second
                        ' branch: flag 1, and the swap exchanges two equal values.
                        If Sec(size, 3) > Sec(size, 4) Then
                            Sec(size, 7) = 2
                        Else
                            Sec(size, 7) = 1
                            Dim tempSwap As Double = Sec(size, 3)
                            Sec(size, 3) = Sec(size, 4)
                            Sec(size, 4) = tempSwap
                        End If
                        Sec(size, 5) = wordswall(1)

                        ' The material name is replaced by column 2 of the first Mat row with that
                        ' name. With no match the name text stays in column 5.
                        For i = 1 To UBound(Mat, 1)
                            If Sec(size, 5) = Mat(i, 1) Then
                                Sec(size, 5) = Mat(i, 2)
                                Exit For
                            End If
                        Next

                        size = size + 1
                    Loop

                End If

                If My.Computer.FileSystem.FileExists(SysVar(10) & "CSheet5.2.txt") Then
                    Reporte.Dispose()
                    Reporte = New StreamReader(SysVar(10) & "CSheet5.2.txt")

                    Do While Reporte.Peek <> -1
                        rein = Reporte.ReadLine()
                        wordswall = Split(rein, vbTab)

                        Sec(size, 0) = size
                        Sec(size, 1) = wordswall(0)
                        Sec(size, 2) = "Concrete Rectangular"
                        ' Rectangles use fields 3 and 4, or 5 and 6 when field 3 holds no number.
                        ' Unlike the circular file, the two dimensions are not swapped, only
                        ' flagged.
                        If IsNumeric(wordswall(3)) Then
                            Sec(size, 3) = wordswall(3) / Unidades(4)
                            Sec(size, 4) = wordswall(4) / Unidades(4)
                        Else
                            Sec(size, 3) = wordswall(5) / Unidades(4)
                            Sec(size, 4) = wordswall(6) / Unidades(4)
                        End If

                        ' Flag 2 when the first dimension is larger, otherwise 1. For example 60
                        ' by 30 gives 2, and 30 by 60 or 40 by 40 gives 1.
                        If Sec(size, 3) > Sec(size, 4) Then
                            Sec(size, 7) = 2
                        Else
                            Sec(size, 7) = 1
                        End If
                        Sec(size, 5) = wordswall(1)

                        For i = 1 To UBound(Mat, 1)
                            If Sec(size, 5) = Mat(i, 1) Then
                                Sec(size, 5) = Mat(i, 2)
                                Exit For
                            End If
                        Next

                        size = size + 1
                    Loop

                End If

                If My.Computer.FileSystem.FileExists(SysVar(10) & "CSheet5.3.txt") Then
                    Reporte.Dispose()
                    Reporte = New StreamReader(SysVar(10) & "CSheet5.3.txt")

                    Do While Reporte.Peek <> -1
                        rein = Reporte.ReadLine()
                        wordswall = Split(rein, vbTab)

                        Sec(size, 0) = size
                        Sec(size, 1) = wordswall(0)
                        ' Custom sections get no dimensions or flag. Only the name, material and
                        ' the fixed value 3000 in column 6 are stored.
                        Sec(size, 2) = "Personalizada"
                        Sec(size, 5) = wordswall(1)
                        Sec(size, 6) = 3000

                        For i = 1 To UBound(Mat, 1)
                            If Sec(size, 5) = Mat(i, 1) Then
                                Sec(size, 5) = Mat(i, 2)
                                Exit For
                            End If
                        Next

                        size = size + 1
                    Loop
                End If
            ElseIf SAP22 Then
                Reporte.Dispose()
                Reporte = New StreamReader(SysVar(10) & "CSheet5.txt")
                Do While Reporte.Peek <> -1
                    rein = Reporte.ReadLine()
                    wordswall = Split(rein, vbTab)
                    Sec(size, 0) = size
                    Sec(size, 1) = wordswall(0)
                    ' SAP22 exports give the shape as "Circle" or "Rectangular" in field 2. Any
                    ' other shape keeps its raw text as the label and gets no dimensions.
                    If wordswall(2) = "Circle" Then
                        Sec(size, 2) = "Concrete Circle"
                        Sec(size, 3) = wordswall(3) / Unidades(4)
                        Sec(size, 4) = wordswall(3) / Unidades(4)
                    ElseIf wordswall(2) = "Rectangular" Then
                        Sec(size, 2) = "Concrete Rectangular"
                        Sec(size, 3) = wordswall(3) / Unidades(4)
                        Sec(size, 4) = wordswall(4) / Unidades(4)
                    Else
                        Sec(size, 2) = wordswall(2)
                    End If
                    If Sec(size, 3) > Sec(size, 4) Then
                        Sec(size, 7) = 2
                    Else
                        Sec(size, 7) = 1
                    End If
                    Sec(size, 5) = wordswall(1)
                    For i = 1 To UBound(Mat, 1)
                        If Sec(size, 5) = Mat(i, 1) Then
                            Sec(size, 5) = Mat(i, 2)
                            Exit For
                        End If
                    Next
                    size = size + 1
                Loop
            Else

                Reporte.Dispose()
                Reporte = New StreamReader(SysVar(10) & "CSheet5.txt")

                Do While Reporte.Peek <> -1
                    rein = Reporte.ReadLine()
                    wordswall = Split(rein, vbTab)

                    Sec(size, 0) = size
                    Sec(size, 1) = wordswall(0)
                    ' In this branch the shape text comes straight from field 2. Anything other
                    ' than the two concrete labels is relabeled "Personalizada" and gets no
                    ' dimensions.
                    Sec(size, 2) = wordswall(2)
                    If Sec(size, 2) = "Concrete Rectangular" Then
                        Sec(size, 3) = wordswall(3) / Unidades(4)
                        Sec(size, 4) = wordswall(4) / Unidades(4)
                    ElseIf Sec(size, 2) = "Concrete Circle" Then
                        Sec(size, 3) = wordswall(3) / Unidades(4)
                        Sec(size, 4) = wordswall(3) / Unidades(4)
                    Else
                        Sec(size, 2) = "Personalizada"
                    End If

                    If Sec(size, 3) > Sec(size, 4) Then
                        Sec(size, 7) = 2
                    Else
                        Sec(size, 7) = 1
                    End If
                    Sec(size, 5) = wordswall(1)

                    For i = 1 To UBound(Mat, 1)
                        If Sec(size, 5) = Mat(i, 1) Then
                            Sec(size, 5) = Mat(i, 2)
                            Exit For
                        End If
                    Next

                    size = size + 1
                Loop
            End If

            size = 1

            ' ColumnConection columns: 0 value from CSheet1, 1 element label, 2 story, 3 "node;
            ' node", 4 height, 5 set to 1 once the row joins a chain, 6 unique name, 7 to 9 values
            ' of the first node, 10 to 12 values of the second node.
            ReDim ColumnConection(CSheetRange(3) + 1, 12)
            ReDim DisCol(CSheetRange(3) + 1, DiscolDim)
            ReDim DesignForcesNames(CSheetRange(3) + 1, 3)
            ' Under SAP22 the arrays are resized to the number of names collected from CSheet7
            ' rather than to CSheetRange(3).
            If SAP22 Then
                ReDim ColumnConection(columneselea.Count, 12)
                ReDim DisCol(columneselea.Count + 1, DiscolDim)
                ReDim DesignForcesNames(columneselea.Count + 1, 3)
            End If

            Reporte.Dispose()
            Reporte = New StreamReader(SysVar(10) & "CSheet3.txt")

            Do While Reporte.Peek <> -1
                rein = Reporte.ReadLine()
                wordswall = Split(rein, vbTab)
                If Etabs18 Then
                    ' Fields 3 and 4 are joined as "a; b" so every branch leaves column 3 holding
                    ' two node names with the same "; " separator that the splits below rely on.
                    wordswall(3) = wordswall(3) & "; " & wordswall(4)

                    ColumnConection(size, 1) = wordswall(2)
                    ColumnConection(size, 2) = wordswall(1)
                    ColumnConection(size, 3) = wordswall(3)'LevelLine
                    ColumnConection(size, 4) = CDbl(wordswall(5)) 'H
                    ColumnConection(size, 6) = wordswall(0)


                ElseIf SAP22 Then
                    ' Rows whose name was not collected from CSheet7 are skipped before size
                    ' advances, so no empty rows are left between kept ones.
                    If columneselea.Contains(wordswall(0)) Then
                        wordswall(3) = wordswall(1) & "; " & wordswall(2)

                        ColumnConection(size, 1) = wordswall(0)
                        ColumnConection(size, 2) = wordswall(0)
                        ColumnConection(size, 3) = wordswall(3)'LevelLine
                        ColumnConection(size, 4) = CDbl(wordswall(4)) 'H
                        ColumnConection(size, 6) = wordswall(0)
                    Else
                        Continue Do
                    End If
                Else
                    ' A bare ";" separator is accepted only when it gives exactly two parts, e.g.
                    ' "12;15" becomes "12; 15". "12;15;18", or text with no ";" at all, shows a
                    ' message and ends the import.
                    If InStr(wordswall(3), "; ") = 0 Then
                        If InStr(wordswall(3), ";") = 0 Then
                            MsgBox("El reporte debe tener los nodos de las columnas separados por '; '. Revise el reporte", vbExclamation)
                            Reporte.Dispose()
                            Exit Sub
                        Else
                            Dim valcables() As String = Split(wordswall(3), ";")
                            If UBound(valcables, 1) = 1 Then
                                wordswall(3) = valcables(0) & "; " & valcables(1)
                            Else
                                MsgBox("El reporte debe tener los nodos de las columnas separados por '; '. Revise el reporte", vbExclamation)
                                Reporte.Dispose()
                                Exit Sub
                            End If
                        End If
                    End If
                    ColumnConection(size, 1) = wordswall(1)
                    ColumnConection(size, 2) = wordswall(0)
                    ColumnConection(size, 3) = wordswall(3)'LevelLine
                    ColumnConection(size, 4) = CDbl(wordswall(4)) 'H
                    ColumnConection(size, 6) = wordswall(2)
                End If

                ' Each end node is matched against temp_A names and the first match's three values
                ' are copied. An unmatched node leaves those cells empty.
                Dim valores() As String = Split(wordswall(3), "; ")
                For j = 0 To UBound(temp_A, 2)
                    If valores(0) = temp_A(0, j) Then
                        ColumnConection(size, 7) = temp_A(1, j) 'H1
                        ColumnConection(size, 8) = temp_A(2, j) 'B1
                        ColumnConection(size, 9) = temp_A(3, j) 'len
                        Exit For
                    End If
                Next
                For j = 0 To UBound(temp_A, 2)
                    If valores(1) = temp_A(0, j) Then
                        ColumnConection(size, 10) = temp_A(1, j) 'H2
                        ColumnConection(size, 11) = temp_A(2, j) 'B2
                        ColumnConection(size, 12) = temp_A(3, j) 'Leno
                        Exit For
                    End If
                Next

                size = size + 1
            Loop

            ' CSheet1 adds a value to column 0 of the row with the same unique name. Under SAP22
            ' field 0 is copied into field 2 so the same match works.
            If CSheetRange(1) > 0 Then

                Reporte.Dispose()
                Reporte = New StreamReader(SysVar(10) & "CSheet1.txt")

                Do While Reporte.Peek <> -1
                    rein = Reporte.ReadLine()
                    wordswall = Split(rein, vbTab)

                    If SAP22 Then
                        wordswall(2) = wordswall(0)
                    End If

                    For j = 1 To UBound(ColumnConection, 1)
                        If ColumnConection(j, 6) = wordswall(2) Then
                            If Etabs18 Then
                                ColumnConection(j, 0) = wordswall(3) / 1
                            ElseIf SAP22 Then
                                ColumnConection(j, 0) = wordswall(1) / 1
                            Else
                                ColumnConection(j, 0) = wordswall(4) / 1
                            End If
                            ' Values above 360 are reduced by 360 once, e.g. 450 becomes 90; 800
                            ' would become 440.
                            If ColumnConection(j, 0) > 360 Then
                                ColumnConection(j, 0) = ColumnConection(j, 0) - 360
                            End If
                            Exit For
                        End If
                    Next
                Loop

            End If

            size = 1

            Reporte.Dispose()
            Reporte = New StreamReader(SysVar(10) & "CSheet7.txt")

            ' DiseñoEtabs columns: 1 label, 2 story, 3 scaled value, 4 section name matched
            ' against Sec, 5 'a', 6 rho, 7 max rho, 8 unique name. The extra rows leave at least
            ' one empty row after the data, which ends the station count below.
            ReDim DiseñoEtabs(CSheetRange(7) + 2, 8)
            ' The flag is declared before the loop, so the message appears only once, even when
            ' several lines contain "Check".
            Dim polin_check As Boolean = False

            Do While Reporte.Peek <> -1
                rein = Reporte.ReadLine()
                wordswall = Split(rein, vbTab)

                'Verificación de que el elemento está en reinforcement to be design
                If InStr(rein, "Check") > 0 And polin_check = False Then
                    polin_check = True
                    MsgBox("Los elementos deben estar en 'Reinforcement to be Design'", MsgBoxStyle.Critical)
                End If

                If Etabs18 Then

                    ' In the Etabs18 branch a non-numeric field 9 ends the import with a message
                    ' naming the element and story.
                    If Not IsNumeric(wordswall(9)) Then
                        MsgBox("Error al leer las columnas, verifique columna " & wordswall(1) & " piso " & wordswall(0))
                        Reporte.Dispose()
                        Exit Sub
                    End If

                    DiseñoEtabs(size, 1) = wordswall(1)
                    DiseñoEtabs(size, 2) = wordswall(0)
                    DiseñoEtabs(size, 3) = wordswall(4) / Unidades(1)
                    DiseñoEtabs(size, 4) = wordswall(3)
                    DiseñoEtabs(size, 5) = wordswall(9) / Unidades(2) 'a
                    ' When field 13 or 15 is not numeric, rho and max rho are read two fields
                    ' earlier (11 and 13). VB's Or evaluates both tests.
                    If Not IsNumeric(wordswall(13)) Or Not IsNumeric(wordswall(15)) Then
                        DiseñoEtabs(size, 6) = wordswall(11) / Unidades(6) 'rho
                        DiseñoEtabs(size, 7) = wordswall(13) / Unidades(6) 'Max rho
                    Else
                        DiseñoEtabs(size, 6) = wordswall(13) / Unidades(6) 'rho
                        DiseñoEtabs(size, 7) = wordswall(15) / Unidades(6)
                    End If
                    DiseñoEtabs(size, 8) = wordswall(2)
                ElseIf SAP22 Then
                    DiseñoEtabs(size, 1) = wordswall(0)
                    DiseñoEtabs(size, 2) = wordswall(0)
                    DiseñoEtabs(size, 3) = wordswall(5) / 1
                    DiseñoEtabs(size, 4) = wordswall(1)
                    ' SAP22 values are scaled by fixed factors instead of Unidades, e.g. 0.0025
                    ' becomes 25 in column 5 and 0.012 becomes 1.2 in column 6.
                    DiseñoEtabs(size, 5) = wordswall(7) * 10000
                    DiseñoEtabs(size, 6) = wordswall(9) * 100 'rho
                    DiseñoEtabs(size, 7) = wordswall(11) * 100
                    DiseñoEtabs(size, 8) = wordswall(0)
                Else
                    DiseñoEtabs(size, 1) = wordswall(1)
                    DiseñoEtabs(size, 2) = wordswall(0)
                    DiseñoEtabs(size, 3) = wordswall(4) / Unidades(1)
                    DiseñoEtabs(size, 4) = wordswall(3)
                    DiseñoEtabs(size, 5) = wordswall(9) / Unidades(2)
                    If Not IsNumeric(wordswall(13)) Or Not IsNumeric(wordswall(15)) Then
                        DiseñoEtabs(size, 6) = wordswall(11) / Unidades(6) 'rho
                        DiseñoEtabs(size, 7) = wordswall(13) / Unidades(6) 'Max rho
                    Else
                        DiseñoEtabs(size, 6) = wordswall(13) / Unidades(6) 'rho
                        DiseñoEtabs(size, 7) = wordswall(15) / Unidades(6)
                    End If
                    DiseñoEtabs(size, 8) = wordswall(2)
                End If

                size = size + 1
            Loop

            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."


            ' Temp_B has one column per chain, with space-separated lists: row 0 the label then
            ' each segment's unique name, row 1 the label then each segment's ColumnConection row
            ' number, row 2 the label then each segment's "len1,len2" pair.
            Dim Temp_B = New Object(,) {{Nothing}, {Nothing}, {Nothing}}
            Dim Temp_B_1() As String
            Dim index_B As Long = 0

            Dim Temp As Object

            ReDim Columnas(0)
            ' Chaining: Temp holds the current two free end nodes. Any other row not yet chained
            ' that shares one of them is marked with 1 in column 5 and appended, and the shared
            ' end moves to that row's far node. The scan then restarts and ends after a full pass
            ' with no match. E.g. A(n1;n2), B(n2;n3), C(n3;n4) starting at A: B matches n2 and the
            ' end becomes n3, then C matches n3 and the end becomes n4.
            For i = 1 To UBound(ColumnConection, 1)

                Temp = Split(ColumnConection(i, 3), "; ")
                DesignForcesNames(i, 0) = ColumnConection(i, 2)
                DesignForcesNames(i, 1) = ColumnConection(i, 1)
                ' Columns 2 and 3 of DesignForcesNames hold the story and label of the chain's
                ' first segment. Later the end-force rows are regrouped under that head label.
                If DesignForcesNames(i, 2) = Nothing Then
                    DesignForcesNames(i, 2) = ColumnConection(i, 2)
                    DesignForcesNames(i, 3) = ColumnConection(i, 1)
                End If

                If ColumnConection(i, 5) <> 1 Then 'Si es diferente de 1
                    Dim keeptrack As String = ColumnConection(i, 1)
                    Temp_B(0, UBound(Temp_B, 2)) = keeptrack & " " & ColumnConection(i, 6) 'guarda nombre y piso de la viga cumple joint 1
                    Temp_B(1, UBound(Temp_B, 2)) = keeptrack & " " & i
                    Temp_B(2, UBound(Temp_B, 2)) = keeptrack & " " & ColumnConection(i, 9) & "," & ColumnConection(i, 12)
                    ' index_B counts segments across all chains and later sizes DisCol to one row
                    ' per segment.
                    index_B = index_B + 1
                    Do
                        'Inicio al buscar las vigas que llegan y se van de la columna
                        For j = 1 To UBound(ColumnConection, 1)
                            Temp_B_1 = Split(ColumnConection(j, 3), "; ")
                            If Not j = i And ColumnConection(j, 5) <> 1 Then
                                If Temp(0) = Temp_B_1(0) _
                                Or Temp(0) = Temp_B_1(1) _
                                Or Temp(1) = Temp_B_1(0) Or Temp(1) = Temp_B_1(1) Then
                                    ColumnConection(j, 5) = 1
                                    If Temp(0) = Temp_B_1(0) Then
                                        Temp(0) = Temp_B_1(1)
                                    ElseIf Temp(0) = Temp_B_1(1) Then
                                        Temp(0) = Temp_B_1(0)
                                    ElseIf Temp(1) = Temp_B_1(0) Then
                                        Temp(1) = Temp_B_1(1)
                                    ElseIf Temp(1) = Temp_B_1(1) Then
                                        Temp(1) = Temp_B_1(0)
                                    End If
                                    DesignForcesNames(j, 2) = ColumnConection(i, 2)
                                    DesignForcesNames(j, 3) = ColumnConection(i, 1)
                                    'añade otra pareja de columnas
                                    Temp_B(0, UBound(Temp_B, 2)) = Temp_B(0, UBound(Temp_B, 2)) & " " & ColumnConection(j, 6)
                                    Temp_B(1, UBound(Temp_B, 2)) = Temp_B(1, UBound(Temp_B, 2)) & " " & j
                                    Temp_B(2, UBound(Temp_B, 2)) = Temp_B(2, UBound(Temp_B, 2)) & " " & ColumnConection(j, 9) & "," & ColumnConection(j, 12)
                                    index_B += 1

                                    If Not ColumnConection(j, 1) = keeptrack Then
                                        keeptrack = keeptrack & " " & ColumnConection(j, 1)
                                    End If
                                    Continue Do
                                End If
                            End If
                        Next
                        Exit Do
                    Loop
                    ' The column appended after each chain stays empty until the next chain fills
                    ' it, so the last column is empty and the loop below stops one before it.
                    ReDim Preserve Temp_B(2, UBound(Temp_B, 2) + 1)
                    'Fin del reconocimiento de la continuidad BDC
                End If
            Next

            ' DisCol is sized again from the segment count, discarding the earlier allocation;
            ' Columnas is reset so it gets exactly one label per chain.
            ReDim DisCol(index_B + 1, DiscolDim)
            ReDim Columnas(0)
            Dim diff As Integer = 1
            Dim diff_bool As Boolean = False
            Dim diff_aux As String = Nothing
            For i = 0 To UBound(Temp_B, 2) - 1
                Dim Temp_C() As String = Split(Temp_B(0, i), " ")
                Dim Temp_D() As String = Split(Temp_B(1, i), " ")
                'generación de la matriz real de diseño BDC.
                If SAP22 And UBound(Temp_C, 1) > 1 Then
                    Dim Half As Integer
                    If UBound(Temp_C) Mod 2 = 0 Then
                        Half = Math.Round(UBound(Temp_C) / 2)
                    Else
                        Half = Math.Round((UBound(Temp_C) - 1) / 2)
                    End If
                    For m = 1 To Half
                        Dim Temp_E As String = Temp_C(m)
                        Temp_C(m) = Temp_C(UBound(Temp_C) - m + 1)
                        Temp_C(UBound(Temp_C) - m + 1) = Temp_E
                        Temp_E = Temp_D(m)
                        Temp_D(m) = Temp_D(UBound(Temp_D) - m + 1)
                        Temp_D(UBound(Temp_D) - m + 1) = Temp_E
                    Next
                End If

                ReDim Preserve Columnas(UBound(Columnas) + 1)
                Columnas(UBound(Columnas)) = Temp_C(0)
                ' Entry 0 is the chain label, so segments start at 1. Each segment found in
                ' DiseñoEtabs fills one DisCol row.
                For j = 1 To UBound(Temp_C)
                    diff_bool = False
                    For k = 1 To UBound(DiseñoEtabs, 1) 'Búsqueda de la información completa del elemento.
                        If DiseñoEtabs(k, 8) = Temp_C(j) Then
                            diff_bool = True

                            Dim m As Integer = k 'identificador de donde empieza cada columna
                            ' Counts consecutive DiseñoEtabs rows with the same label from k, so k
                            ' is the element's first station and k + size_A - 1 its last. This
                            ' needs each element's rows to be contiguous in CSheet7.
                            Do Until DiseñoEtabs(m, 1) <> DiseñoEtabs(k, 1)
                                size_A = size_A + 1
                                m = m + 1
                            Loop

                            DisCol(diff, 1) = Temp_C(0) 'Nombre columna continua
                            ' Temp_D(j) is the ColumnConection row number kept as text in Temp_B
                            ' and converted to an index here. An empty column 0 is stored as 0.
                            If ColumnConection(Temp_D(j), 0) = Nothing Then
                                DisCol(diff, 74) = 0
                            Else
                                DisCol(diff, 74) = ColumnConection(Temp_D(j), 0)
                            End If
                            Dim vaux() As String = Split(ColumnConection(Temp_D(j), 3), "; ")
                            DisCol(diff, 75) = ColumnConection(Temp_D(j), 7) 'Columnas base

                            DisCol(diff, 76) = ColumnConection(Temp_D(j), 8) 'Columnas base

                            DisCol(diff, 77) = ColumnConection(Temp_D(j), 10) 'Columnas tope
                            DisCol(diff, 78) = ColumnConection(Temp_D(j), 11) 'Columnas tope

                            'determina cuales dimensiones se usan el ColBase o ColTop para x e y
                            If CDbl(ColumnConection(Temp_D(j), 9)) < CDbl(ColumnConection(Temp_D(j), 12)) Then
                                DisCol(diff, 79) = CDbl(ColumnConection(Temp_D(j), 9)) 'leno
                                DisCol(diff, 72) = vaux(0)
                                DisCol(diff, 73) = vaux(1)
                            Else
                                DisCol(diff, 79) = CDbl(ColumnConection(Temp_D(j), 12))
                                DisCol(diff, 72) = vaux(1)
                                DisCol(diff, 73) = vaux(0)
                            End If


                            ' The section name from the design row gives column 2 (Sec column 5,
                            ' the material value after lookup) and column 3 (the Sec row index).
                            For m = 1 To UBound(Sec, 1)
                                If Sec(m, 1) = DiseñoEtabs(k, 4) Then
                                    DisCol(diff, 2) = Sec(m, 5)
                                    DisCol(diff, 3) = Sec(m, 0)
                                    Exit For
                                End If
                            Next

                            ' An unmatched section leaves column 2 empty, which compares equal to
                            ' 0, so the element is reported in the console.
                            If DisCol(diff, 2) = 0 Then
                                FormularioPpal.Consola.AppendText("elemento " & DisCol(diff, 1) & " Piso " & DisCol(diff, 16) & " no fue posible reconocer la sección" & vbCrLf)
                            End If

                            DisCol(diff, 12) = DiseñoEtabs(k + size_A - 1, 5) 'a
                            DisCol(diff, 13) = DiseñoEtabs(k, 5) 'a

                            ' Height L comes from the ColumnConection row whose story and label,
                            ' joined, match the design row's.
                            For m = 1 To UBound(ColumnConection, 1)
                                If DiseñoEtabs(k, 2) & DiseñoEtabs(k, 1) = ColumnConection(m, 2) & ColumnConection(m, 1) Then

                                    DisCol(diff, 14) = ColumnConection(m, 4) 'L

                                    Exit For
                                End If
                            Next

                            ' Column 15 takes the last station's value, 16 the story, and 5, 6 and
                            ' 17 fixed starting values. SetUpDisCol receives the first station's
                            ' rho and max rho.
                            DisCol(diff, 15) = DiseñoEtabs(k + size_A - 1, 3) 'Mu3-
                            DisCol(diff, 16) = DiseñoEtabs(k, 2) 'Piso
                            DisCol(diff, 17) = 0 'Certidumbre 0 = sin asignar
                            DisCol(diff, 5) = 3 'tipo de columna
                            DisCol(diff, 6) = 15  'diámetro predeterminado de la barra
                            SetUpDisCol(diff, DiseñoEtabs(k, 6), DiseñoEtabs(k, 7)) 'Asigna cuantías obtenidas del reporte

                            ' diff advances only when a design row was found, so DisCol rows stay
                            ' packed. size_A is cleared for the next segment's station count.
                            diff = diff + 1
                            size_A = 0
                            Exit For
                        End If
                    Next

                    ' Segments with no design row are gathered in diff_aux as "name, " and
                    ' reported together in one message after all chains.
                    If diff_bool = False Then
                        diff_aux = diff_aux & Temp_C(j) & ", "
                    End If
                Next

            Next
            If diff_aux = Nothing Then
            Else
                MsgBox("No fue posible encontrar el diseño de las columnas de nombre único " & diff_aux & ". Ignore si hay elementos metálicos, de lo contrario se pueden generar errores. Revise el reporte.", MsgBoxStyle.Exclamation)
            End If

            ' Sections, coordinates and forces are set up only when at least one chain was built.
            If UBound(Columnas) > 0 Then

                'Pone las características geométricas de las secciones
                BuildSections()

                'Configura dimensiones y forces
                ReDim Coordinates(UBound(Columnas), 4)
                ReDim CoordinatesnDraw(UBound(Columnas), 4)
                ReDim InformacionTipologia(UBound(Columnas), InfoTipDim)
                ReDim uniquenames(UBound(Columnas), 2)
                For i = 1 To UBound(Columnas)
                    InformacionTipologia(i, 0) = Columnas(i)

                    ' No Exit For here, so the last ColumnConection row with the chain label fills
                    ' uniquenames. Splitting on ";" keeps the space, e.g. "n1; n2" gives "n1" and
                    ' " n2".
                    For j = 1 To UBound(ColumnConection, 1)
                        If ColumnConection(j, 1) = Columnas(i) Then
                            Dim Tempx = Split(ColumnConection(j, 3), ";")
                            uniquenames(i, 0) = Columnas(i)
                            uniquenames(i, 1) = Tempx(0)
                            uniquenames(i, 2) = Tempx(1)
                        End If
                    Next

                Next
                For i = 1 To UBound(InformacionTipologia, 1)
                    ' Every third column from 3 gets ii/3 - 1: columns 3, 6 and 9 get 0, 1 and 2.
                    For ii = 3 To InfoTipDim Step 3
                        InformacionTipologia(i, ii) = ii / 3 - 1
                    Next
                    ' Columns 1, 4, 7, 10 and so on alternate by parity: odd ii gives 1 and even
                    ' gives 0, so 1→1, 4→0, 7→1, 10→0.
                    For ii = 1 To InfoTipDim - 2 Step 3
                        If ii Mod 2 = 0 Then
                            InformacionTipologia(i, ii) = 0
                        Else
                            InformacionTipologia(i, ii) = 1
                        End If
                    Next
                Next

                FormularioPpal.Consola.AppendText("Coordenadas asociadas a cada columna" & vbCrLf)

                Dim rein_x() As String
                ReDim rein_x(0)
                ' Coord_Temp rows: 1 label, 2 story, 3 twelve comma-separated values (six from the
                ' first row of a combination block, six from its last). TempColumn is a one-row
                ' buffer for grouping below.
                Dim Coord_Temp(CSheetRange(6), 3) As String, TempColumn(1, 3) As String
                Dim coorsize As Long = 1
                Dim Stretch As Double = 0
                Dim tempArray As New ArrayList 'pone los nombres de los combos en la hoja que corresponden a viga en el joint
                Dim begin_comp1 As Long = 1
                Dim begin_comp2 As Long = 1
                size = 1
                size_A = 0

                Reporte.Dispose()
                Reporte = New StreamReader(SysVar(10) & "CSheet6.txt")
                ' CSheet6 lines are stored from index 1, leaving index 0 empty, to match the
                ' 1-based cursors below.
                Do While Reporte.Peek <> -1
                    rein = Reporte.ReadLine()
                    ReDim Preserve rein_x(size)
                    rein_x(size) = rein
                    size = size + 1
                Loop

                ' Under SAP22 a combination name that appears again for the same element is
                ' renamed in place with a suffix. E.g. runs COMB1, COMB2, COMB1 for one element
                ' make the third run COMB1-1. Runs are stepped by the first run's length for that
                ' element, so each element's runs must have equal length.
                If SAP22 Then

                    Dim tempneg1 As Long = 1
                    Dim tempneg2 As Integer = 0
                    Dim tempneg3 As New ArrayList
                    Dim tempneg4 As Integer = 1
                    Do While tempneg1 < UBound(rein_x, 1)
                        Dim temprine As String
                        temprine = rein_x(tempneg1)
                        wordswall = Split(temprine, vbTab)
                        ' A new element clears the seen-names list and forces the run length to be
                        ' measured again.
                        If wordswall(0) <> entry Then
                            tempneg2 = 0
                            tempneg3.Clear()
                        End If
                        entry = wordswall(0)
                        Dim tempif As String = wordswall(1)
                        ' entry_1 is the element of the previous line, so renaming only happens
                        ' when that line belongs to the same element.
                        If tempneg1 > 1 Then
                            temprine = rein_x(tempneg1 - 1)
                            wordswall = Split(temprine, vbTab)
                            entry_1 = wordswall(0)
                            temprine = rein_x(tempneg1)
                            wordswall = Split(temprine, vbTab)
                        End If

                        If Not tempneg3.Contains(wordswall(1)) Then
                            tempneg3.Add(wordswall(1))
                            tempneg4 = 1
                        ElseIf tempneg3.Contains(wordswall(1)) Then
                            If entry_1 = entry Then
                                ' Only the rows of the current run get the suffix. The suffixed
                                ' name is recorded and the counter advances, so a third repeat
                                ' gets "-2" unless a new name reset it.
                                For kk = tempneg1 To tempneg1 + tempneg2 - 1
                                    rein_x(kk) = rein_x(kk).Replace(wordswall(1), wordswall(1) & "-" & tempneg4)
                                Next
                                tempneg3.Add(wordswall(1) & "-" & tempneg4)
                                tempneg4 = tempneg4 + 1
                            End If
                        End If
                        If tempneg2 = 0 Then

                            ' The run length is the distance to the first line whose combination
                            ' field differs.
                            For jj = tempneg1 To UBound(rein_x, 1)
                                temprine = rein_x(jj)
                                wordswall = Split(temprine, vbTab)
                                If tempif <> wordswall(1) Then
                                    tempneg2 = jj - tempneg1
                                    Exit For
                                ElseIf jj = UBound(rein_x, 1) Then
                                    tempneg2 = jj - tempneg1
                                End If
                            Next
                        End If
                        tempneg1 = tempneg1 + tempneg2
                    Loop
                End If

                size = 1
                size_A = 0
                begin_comp1 = 1
                begin_comp2 = 1

                ' Offset for the combination and value fields: Etabs18 shifts them one to the
                ' right (combination at 3, values 5 to 10), SAP22 later sets -1 (combination at 1,
                ' values 3 to 8), others use 2 and 4 to 9.
                Dim ncombos As Integer
                ncombos = 0
                If Etabs18 Then
                    ncombos = 1
                End If

                Dim datX() As String

                ' Each pass turns one block of consecutive CSheet6 lines with the same combination
                ' field into one Coord_Temp row. begin_comp1 points at the block's first line.
                Do
                    If Stretch = -1 Then
                        Exit Do
                    End If
                    datX = Split(rein_x(begin_comp1), vbTab)

                    ' An empty first field, such as the unused index 0 or a blank line, ends the
                    ' scan.
                    If datX(0) = "" Then
                        Exit Do
                    End If

                    Dim Rod As String = datX(0) & datX(1)
                    Dim Rod2 As String = datX(2 + ncombos)
                    Coord_Temp(coorsize, 1) = datX(1)
                    Coord_Temp(coorsize, 2) = datX(0)
                    Dim Rod3 As String = datX(0) & datX(1)

                    If SAP22 Then
                        Rod = datX(0)
                        Rod2 = datX(1)
                        Coord_Temp(coorsize, 1) = datX(0)
                        Coord_Temp(coorsize, 2) = datX(0)
                        ncombos = -1
                        Rod3 = datX(0)
                    End If

                    ' Six values from the block's first line, each divided by Unidades(7), with
                    ' the first negated; every value ends with a comma.
                    Coord_Temp(coorsize, 3) = -datX(4 + ncombos) / Unidades(7) & "," & datX(5 + ncombos) / Unidades(7) & "," & datX(6 + ncombos) / Unidades(7) & "," & datX(7 + ncombos) / Unidades(7) & "," & datX(8 + ncombos) / Unidades(7) & "," & datX(9 + ncombos) / Unidades(7) & ","
                    size = 1
                    ' Reads forward until the combination field changes. size ends one past the
                    ' first line outside the block.
                    Do While Rod3 = Rod And datX(2 + ncombos) = Rod2

                        ' Running past the last line sets Stretch to -1, so the outer loop stops
                        ' after this block is stored.
                        If begin_comp1 + size > UBound(rein_x, 1) Then 'discards last connection
                            Stretch = -1
                            size = size + 1
                            Exit Do
                        End If
                        datX = Split(rein_x(begin_comp1 + size), vbTab)
                        size = size + 1
                    Loop
                    ' Going back two lands on the block's last line. E.g. a block starting at b
                    ' with 3 lines stops with size 4, so line b + 2 is used and the next block
                    ' starts at b + 3.
                    datX = Split(rein_x(begin_comp1 + size - 2), vbTab) 'back one
                    Coord_Temp(coorsize, 3) = Coord_Temp(coorsize, 3) & -datX(4 + ncombos) / Unidades(7) & "," & datX(5 + ncombos) / Unidades(7) & "," & datX(6 + ncombos) / Unidades(7) & "," & datX(7 + ncombos) / Unidades(7) & "," & datX(8 + ncombos) / Unidades(7) & "," & datX(9 + ncombos) / Unidades(7) & ","

                    ' Distinct non-empty combination names are collected into EtabsComboNames in
                    ' order of first appearance.
                    If Not tempArray.Contains(Rod2) And Not Rod2 = "" Then
                        tempArray.Add(Rod2)
                        If begin_comp1 = 1 Then
                            EtabsComboNames(0) = Rod2
                        Else
                            ReDim Preserve EtabsComboNames(UBound(EtabsComboNames, 1) + 1)
                            EtabsComboNames(UBound(EtabsComboNames, 1)) = Rod2
                        End If
                    End If

                    begin_comp1 = begin_comp1 + size - 1 'keeps first and last connection
                    coorsize = coorsize + 1

                Loop

                If UBound(EtabsComboNames, 1) = 0 Then
                    MsgBox("No se encontraron combinaciones de carga para los elementos verticales!", MsgBoxStyle.Critical)
                    Reporte.Dispose()
                    Exit Sub
                Else
                    ' BeamCombos becomes the number of collected names, e.g. an upper bound of 2
                    ' means 3 combinations.
                    BeamsModule.BeamCombos = UBound(EtabsComboNames, 1) + 1
                End If

                Dim polin_begincheck As Boolean = False
                Dim Phrrr As String = Nothing

                ' Consecutive Coord_Temp rows with the same label form one element. Their strings
                ' are joined, the label is mapped to the chain head's label, and the result goes
                ' to DisCol columns 0 and 87.
                Do While Not (Coord_Temp(begin_comp2, 1) = "" Or Coord_Temp(begin_comp2, 1) = Nothing Or begin_comp2 > UBound(Coord_Temp, 1))
                    size_A = 0
                    Do While Coord_Temp(begin_comp2 + size_A, 1) = Coord_Temp(begin_comp2 + size_A + 1, 1)
                        TempColumn(1, 1) = Coord_Temp(begin_comp2 + size_A, 1)
                        TempColumn(1, 2) = Coord_Temp(begin_comp2 + size_A, 2)
                        For m = 1 To UBound(DesignForcesNames, 1)
                            If TempColumn(1, 1) = DesignForcesNames(m, 1) And TempColumn(1, 2) = DesignForcesNames(m, 0) Then
                                TempColumn(1, 1) = DesignForcesNames(m, 3)
                                Exit For
                            End If
                        Next
                        ' Each Coord_Temp row adds twelve values, so an element with two
                        ' combinations yields 24 values. The trailing comma is removed after the
                        ' group.
                        TempColumn(1, 3) = TempColumn(1, 3) & Coord_Temp(begin_comp2 + size_A, 3)
                        size_A = size_A + 1
                    Loop
                    TempColumn(1, 3) = TempColumn(1, 3) & Coord_Temp(begin_comp2 + size_A, 3)
                    TempColumn(1, 3) = TempColumn(1, 3).Remove(TempColumn(1, 3).Length - 1)
                    For m = 1 To UBound(DisCol, 1)
                        ' Only a DisCol row with matching label and story and an empty column 0 is
                        ' filled. A second match means the label and story repeat, so it is logged
                        ' and flagged.
                        If TempColumn(1, 1) = DisCol(m, 1) And TempColumn(1, 2) = DisCol(m, 16) And DisCol(m, 0) = Nothing Then
                            DisCol(m, 0) = TempColumn(1, 3)
                            DisCol(m, 87) = TempColumn(1, 3)
                            Exit For
                        ElseIf TempColumn(1, 1) = DisCol(m, 1) And TempColumn(1, 2) = DisCol(m, 16) And Not DisCol(m, 0) = Nothing Then
                            FormularioPpal.Consola.AppendText("La columna " & Coord_Temp(begin_comp2 + size_A, 1) & " del piso " & DisCol(m, 16) & " se encuentra repetida o con tramo doble." & vbCrLf)
                            Phrrr = Phrrr & "Columna " & DisCol(m, 1) & " del piso " & DisCol(m, 16) & vbCrLf
                            polin_begincheck = True
                        End If
                    Next
                    TempColumn(1, 1) = Nothing
                    TempColumn(1, 2) = Nothing
                    TempColumn(1, 3) = Nothing
                    ' Skips past the whole group, the rows counted by size_A plus its final row.
                    begin_comp2 = begin_comp2 + size_A + 1
                Loop

                If polin_begincheck Then
                    ' The duplicate list is also written to the console form, which is shown
                    ' minimized.
                    MsgBox("Algunas columnas tienen nombres y pisos repetidos. Esto puede ocurrir cuando varios niveles tienen el mismo nombre o cuando dos tramos de la misma columna quedan en un solo nivel. Compruebe que las solicitaciones corresponden antes de diseñar.", vbOKOnly)
                    ConsolaForm.Show()
                    ConsolaForm.WindowState = FormWindowState.Minimized
                    ConsolaForm.Consola.AppendText(Phrrr & vbCrLf)
                End If

            End If

        End If


        If WSheetRange(1) > 0 Then

            Dim rein_x() As String
            rein_x = System.IO.File.ReadAllLines(SysVar(10) & "WSheet1.txt")


            Dim rein_str_a As New ArrayList
            Dim rein_str_b As New ArrayList
            Dim rein_str_c As New ArrayList
            Dim rein_str_d As New ArrayList
            Dim rein_str_e As New ArrayList

            size = 1
            Dim wordswall_W() As String

            ' WSheet1 builds three lists: distinct field 3 in MurosDisponibles, distinct
            ' "field0,field3" pairs (one per wall), and every "field0,field2,field3" triple.
            For i = 0 To UBound(rein_x, 1)
                wordswall = Split(rein_x(i), vbTab)
                If Not MurosDisponibles.Contains(wordswall(3)) Then
                    MurosDisponibles.Add(wordswall(3))
                End If
                If Not rein_str_a.Contains(wordswall(0)) Then
                    rein_str_a.Add(wordswall(0))
                End If
                If Not rein_str_c.Contains(wordswall(0) & "," & wordswall(3)) Then
                    rein_str_c.Add(wordswall(0) & "," & wordswall(3))
                End If
                rein_str_b.Add(wordswall(0) & "," & wordswall(2) & "," & wordswall(3))
            Next

            ' WallMain has 30 rows and one column per wall, column 0 unused. Walls are added in
            ' reverse list order; row 0 holds field 3 and row 1 field 0 of the pair.
            ReDim WallMain(29, 0)
            For i = rein_str_c.Count - 1 To 0 Step -1
                ReDim Preserve WallMain(29, UBound(WallMain, 2) + 1)
                wordswall_W = Split(rein_str_c(i), ",")

                'Pares de muros - ubicacion
                WallMain(0, UBound(WallMain, 2)) = wordswall_W(1)
                WallMain(1, UBound(WallMain, 2)) = wordswall_W(0)
            Next

            rein_x = System.IO.File.ReadAllLines(SysVar(10) & "WSheet2.txt")
            For i = 0 To UBound(rein_x, 1)
                wordswall = Split(rein_x(i), vbTab)
                If Etabs18 Then
                    ' Entries are "name,material,value×1000", with the material in field 2 for
                    ' Etabs18 and field 1 otherwise. E.g. 0.25 becomes 250 and later 25 in
                    ' WallMain row 21.
                    If Not rein_str_d.Contains(wordswall(0) & "," & wordswall(2) & "," & wordswall(3) * 1000) Then
                        rein_str_d.Add(wordswall(0) & "," & wordswall(2) & "," & wordswall(3) * 1000)
                    End If
                Else
                    If Not rein_str_d.Contains(wordswall(0) & "," & wordswall(1) & "," & wordswall(3) * 1000) Then
                        rein_str_d.Add(wordswall(0) & "," & wordswall(1) & "," & wordswall(3) * 1000)
                    End If
                End If
            Next

            rein_x = System.IO.File.ReadAllLines(SysVar(10) & "WSheet3.txt")
            For i = 0 To UBound(rein_x, 1)
                wordswall = Split(rein_x(i), vbTab)

                If Etabs18 Then
                    ' The Etabs18 branch skips "Slab" rows, so only other rows set wall values.
                    If wordswall(4) = "Slab" Then
                        Continue For
                    End If
                End If

                For j = 0 To rein_str_b.Count - 1
                    wordswall_W = Split(rein_str_b(j), ",")

                    ' The first triple with the row's field 0 and field 2 identifies the wall. The
                    ' WSheet2 entry named by field 3 then gives row 21 (value / 10) and row 22
                    ' (the Mat value for its material).
                    If wordswall_W(0) = wordswall(0) And wordswall_W(1) = wordswall(2) Then
                        wordswall_W = Split(rein_str_b(j), ",")

                        For k = 1 To UBound(WallMain, 2)

                            If wordswall_W(0) = WallMain(1, k) And wordswall_W(2) = WallMain(0, k) Then
                                For m = 0 To rein_str_d.Count - 1
                                    wordswall_W = Split(rein_str_d(m), ",")
                                    If wordswall_W(0) = wordswall(3) Then
                                        WallMain(21, k) = wordswall_W(2) / 10
                                        For ii = 0 To UBound(Mat, 1)
                                            If Mat(ii, 1) = wordswall_W(1) Then
                                                WallMain(22, k) = Mat(ii, 2)
                                                Exit For
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next

            rein_x = System.IO.File.ReadAllLines(SysVar(10) & "WSheet4.txt")
            For i = 0 To UBound(rein_x, 1)
                wordswall = Split(rein_x(i), vbTab)
                Dim uniqueID As String
                ' The key fields differ by export: Etabs18 uses field 1 then field 0, others field
                ' 0 then field 2.
                If Etabs18 Then
                    uniqueID = wordswall(1) & "," & wordswall(0)
                Else
                    uniqueID = wordswall(0) & "," & wordswall(2)
                End If

                For j = 0 To rein_str_b.Count - 1
                    Dim uniqueID_B() As String
                    uniqueID_B = Split(uniqueID, ",")

                    wordswall_W = Split(rein_str_b(j), ",")

                    If wordswall_W(0) = uniqueID_B(0) And wordswall_W(1) = uniqueID_B(1) Then

                        wordswall_W = Split(rein_str_b(j), ",")

                        For k = 1 To UBound(WallMain, 2)
                            If wordswall_W(0) = WallMain(1, k) And wordswall_W(2) = WallMain(0, k) Then
                                WallMain(18, k) = wordswall(3) 'Distancia entre pisos
                                ' With Etabs19 four node names are joined with "; " so the height
                                ' loop below can look each one up.
                                If Etabs19 Then
                                    WallMain(18, k) = wordswall(3) & "; " & wordswall(4) & "; " & wordswall(5) & "; " & wordswall(6)
                                End If
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next

            'Calculo de la altura del muro con base en distancias entre pisos
            For i = 1 To UBound(WallMain, 2)
                ' Despite their names, maxel ends with the smallest matched height and minel with
                ' the largest. Starting bounds of ±999 assume heights inside that range. E.g. 3.0
                ' and 6.5 give row 18 = 3.0 and row 20 = 3.5.
                Dim minel As Double = -999
                Dim maxel As Double = 999
                Dim cut_symbol As String
                If Etabs18 Then
                    cut_symbol = "; "
                Else
                    cut_symbol = ";"
                End If
                Dim wordspier() As String = Split(WallMain(18, i), cut_symbol)
                For ii = 0 To UBound(wordspier, 1)
                    For jj = 0 To UBound(temp_A, 2)
                        ' The Nothing check skips temp_A's empty column 0.
                        If temp_A(0, jj) = wordspier(ii) And temp_A(0, jj) <> Nothing Then
                            If CDbl(temp_A(3, jj)) < maxel Then
                                maxel = temp_A(3, jj)
                            End If
                            If CDbl(temp_A(3, jj)) > minel Then
                                minel = temp_A(3, jj)
                            End If
                            Exit For
                        End If
                    Next
                Next
                WallMain(18, i) = maxel
                WallMain(20, i) = minel - maxel
            Next

            'Lectura de la coordinada
            rein_x = System.IO.File.ReadAllLines(SysVar(10) & "WSheet5.txt")
            For i = 0 To UBound(rein_x, 1)
                wordswall = Split(rein_x(i), vbTab)
                ' Distinct field 2 values become the wall combination list used at the end.
                If Not rein_str_e.Contains(wordswall(2)) Then
                    rein_str_e.Add(wordswall(2))
                End If

                For j = 1 To UBound(WallMain, 2)
                    If wordswall(0) = WallMain(1, j) And wordswall(1) = WallMain(0, j) Then
                        ' "Top" rows append to rows 5 to 7 and 11 to 13, others to rows 2 to 4 and
                        ' 8 to 10. Each value is divided by 10, field 4 is negated, and a comma
                        ' follows, e.g. field 4 = 120 gives "-12,".
                        If wordswall(3) = "Top" Then
                            WallMain(5, j) = WallMain(5, j) & -wordswall(4) / 10 & ","
                            WallMain(6, j) = WallMain(6, j) & wordswall(5) / 10 & ","
                            WallMain(7, j) = WallMain(7, j) & wordswall(9) / 10 & ","
                            WallMain(11, j) = WallMain(11, j) & wordswall(6) / 10 & ","
                            WallMain(12, j) = WallMain(12, j) & wordswall(8) / 10 & ","
                            WallMain(13, j) = WallMain(13, j) & wordswall(7) / 10 & ","
                        Else
                            WallMain(2, j) = WallMain(2, j) & -wordswall(4) / 10 & ","
                            WallMain(3, j) = WallMain(3, j) & wordswall(5) / 10 & ","
                            WallMain(4, j) = WallMain(4, j) & wordswall(9) / 10 & ","
                            WallMain(8, j) = WallMain(8, j) & wordswall(6) / 10 & ","
                            WallMain(9, j) = WallMain(9, j) & wordswall(8) / 10 & ","
                            WallMain(10, j) = WallMain(10, j) & wordswall(7) / 10 & ","
                        End If
                        Exit For
                    End If
                Next
            Next

            'Remove last comma
            For i = 1 To UBound(WallMain, 2)
                ' A wall with nothing in row 2 got no WSheet5 rows, and that ends the import.
                ' Otherwise the trailing comma is removed from rows 2 to 13.
                If WallMain(2, i) = Nothing Then
                    MsgBox("Error al obtener las fuerzas de diseño de 'Piers'", MsgBoxStyle.Critical)
                    Reporte.Dispose()
                    Exit Sub
                End If

                For j = 2 To 13
                    WallMain(j, i) = WallMain(j, i).Remove(WallMain(j, i).Length - 1)
                Next
            Next

            'Lectura del codigo
            rein_x = System.IO.File.ReadAllLines(SysVar(10) & "WSheet6.txt")
            ' Lines are read in pairs. Fewer than two lines shows the message and the loop then
            ' does nothing; an odd last line is ignored.
            If UBound(rein_x, 1) < 1 Then
                MsgBox("Sin diseños de muro")
            End If
            Dim wall_polycheck As Boolean = False
            Dim wall_polycheck2 As Boolean = True
            Dim wall_polystring As String = Nothing
            For i = 0 To UBound(rein_x, 1) - 1 Step 2
                Dim wordswall_12() As String = Split(rein_x(i), vbTab)
                Dim wordswall_13() As String = Split(rein_x(i + 1), vbTab)

                For j = 0 To UBound(WallMain, 2)
                    If wordswall_12(0) = WallMain(1, j) And wordswall_12(1) = WallMain(0, j) Then
                        Dim vposition As Integer
                        Dim M2Ppositin As Integer
                        Dim M3Ppositin As Integer
                        Dim T2Ppositin As Integer
                        Dim T3Ppositin As Integer
                        Dim vstrength As Integer
                        ' Both branches set the same field positions. Only Etabs19 moves the T3
                        ' field to 16; other Etabs18 rows with more than 28 fields raise a
                        ' warning.
                        If Not Etabs18 Then
                            vposition = 10
                            M2Ppositin = 12
                            M3Ppositin = 11
                            T2Ppositin = 13
                            T3Ppositin = 14
                            vstrength = 7
                        Else
                            vposition = 10
                            M2Ppositin = 12
                            M3Ppositin = 11
                            T2Ppositin = 13
                            T3Ppositin = 14
                            vstrength = 7

                            'Etabs 19
                            'Selección de arreglo top solo.
                            If Etabs19 Then
                                T3Ppositin = 16
                            Else
                                If UBound(wordswall_12, 1) > 27 Then
                                    MsgBox("La hoja que contiene el diseño de 'Piers' contiene información de diseño no convencional. Revise la hoja de cálculo.", MsgBoxStyle.Critical)
                                End If
                            End If

                        End If

                        ' "Top Leg" found in fields 6 onward, except just before vposition, marks
                        ' a wall needing substitute values. Both lines get 0.25 and 0.001, and
                        ' positions shift to follow it, e.g. k = 7 gives 8, 9, 10 and 11. The pier
                        ' is listed for the warning after the loop.
                        For k = 6 To vposition
                            If InStr(wordswall_12(k), "Top Leg") > 0 Then
                                If Not k = vposition - 1 Then
                                    wordswall_13(vstrength) = 0.25
                                    wordswall_12(vstrength) = 0.25
                                    wordswall_13(T3Ppositin) = 0.001
                                    wordswall_12(T3Ppositin) = 0.001

                                    vposition = k + 1
                                    M2Ppositin = k + 3
                                    M3Ppositin = k + 2
                                    T2Ppositin = k + 4
                                    wall_polycheck2 = False
                                    wall_polystring = wall_polystring & " Pier " & wordswall_13(1) & " Nivel " & wordswall_13(0) & vbCrLf
                                End If
                                Exit For
                            End If
                        Next

                        WallMain(14, j) = wordswall_12(vposition) / Unidades(1) 'mu3
                        WallMain(16, j) = wordswall_12(M2Ppositin) / Unidades(1) 'mu2
                        WallMain(15, j) = wordswall_12(M3Ppositin) / Unidades(1) 'p

                        WallMain(17, j) = wordswall_12(T2Ppositin) / Unidades(1) 'tu2

                        ' Row 19 is the distance between points (row 14, row 15) and (row 16, row
                        ' 17), times 100 and rounded to one decimal. E.g. (0,0) and (3,4) give
                        ' 500.0.
                        WallMain(19, j) = Math.Round(((WallMain(16, j) - WallMain(14, j)) ^ 2 + (WallMain(17, j) - WallMain(15, j)) ^ 2) ^ 0.5 * 100, 1) 'leno
                        ' Row 23 divides the T3 field by row 21 and then by Unidades(6), so row 21
                        ' must have been filled from WSheet2/WSheet3.
                        WallMain(23, j) = (wordswall_12(T3Ppositin) / WallMain(21, j)) / Unidades(6) 'tu3
                        WallMain(24, j) = 0 'rho comp
                        ' Areas are percentage × length × row 21 / 100: row 25 from the second
                        ' line, row 28 from the first. E.g. 0.25 with 500 and 25 gives 31.25.
                        WallMain(25, j) = Math.Round(wordswall_13(vstrength) / 100 * WallMain(19, j) * WallMain(21, j), 2)  'As MOA
                        WallMain(26, j) = 0 'rho tens
                        WallMain(27, j) = "-" 'bar
                        WallMain(28, j) = Math.Round(wordswall_12(vstrength) / 100 * WallMain(19, j) * WallMain(21, j), 2) 'As MOB
                        WallMain(29, j) = 0
                    End If
                Next

            Next

            If Not wall_polycheck2 Then
                MsgBox("Existen muros con problemas de diseño o con datos incorrectos: " & vbCrLf & wall_polystring, MsgBoxStyle.Exclamation)
            End If

            'guarda las combinaciones de carga
            BeamsModule.BeamCombos = rein_str_e.Count
            ReDim EtabsComboNames(BeamsModule.BeamCombos - 1)
            For i = 0 To BeamsModule.BeamCombos - 1
                EtabsComboNames(i) = rein_str_e(i)
            Next

        End If

        ' Reached whether or not either stage ran, so the status, DrawOnPanel and LastSave are
        ' always updated unless an earlier exit was taken.
        FormularioPpal.ColumnStatusLabel.Text = "Listo"


        DrawOnPanel = True

        FormularioPpal.LastSave(2) = "archivo"

        ' Disposes whichever reader was opened last; if the column stage was skipped, that is the
        ' CSheet4 reader from the material pass.
        Reporte.Dispose()

    End Sub

End Module
