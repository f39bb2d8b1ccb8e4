' Reads tab-separated text sheets from the folder held in SysVar(10) and fills the module's shared
' arrays for columns (CSheet files) and piers (WSheet files). For columns, materials go into Mat,
' point data into MatEtabs, sections into Sec, segment connectivity into ColumnConection and
' design rows into DiseñoEtabs. Connected segments are then chained into columns (Columnas), one
' DisCol row per designed segment is filled through SetUpDisCol, BuildSections runs, and CSheet6
' force strings are attached to DisCol. For piers, WSheet1–6 fill WallMain with story, pier,
' section values, levels, force strings and reinforcement. The field positions read from each
' sheet depend on whether Etabs18 or SAP22 is set, with a third layout when neither is.
Imports System.IO

Partial Module ColumnsModule

    ''' <summary>
    ''' Takes no arguments and works only through module-level state. Several checks end the import
    ''' early with Exit Sub, and those paths skip the final status text, DrawOnPanel and LastSave
    ''' updates.
    ''' </summary>
    Public Sub ReporteEtabs1318()

        ' Counts consecutive DiseñoEtabs rows sharing one value in column 1; it is added to k to
        ' reach the last row of that run and is reset to 0 after each use.
        Dim PisoTemp As Integer
        Dim Piso As String
        Dim PreviousStory As String
        Dim i, j, k As Long
        ' For the CSheet files read line by line, this one reader is closed and reopened on the
        ' next file; the WSheet files are read with File.ReadAllLines instead.
        Dim fEtabs As New StreamReader(CStr(SysVar(10)) & "CSheet4.txt")
        Dim linea As String
        Dim separar() As String
        ' Running 1-based row index for Mat, Sec, ColumnConection and DiseñoEtabs; it is reset to
        ' 1 before each table and later reused as a 0-based line index into datalines.
        Dim temporal As Long = 1

        Dim ItemColDesign1 As String
        Dim ItemColDesign2 As String

        ' CSheetRange entries size the tables below: (4) for Mat, (5) for Sec, (3) for the
        ' connectivity arrays, (7) for DiseñoEtabs; (1) and (3) also gate whole sections. A zero
        ' here only shows the message, and the import carries on.
        If CSheetRange(2) = 0 Or CSheetRange(5) = 0 Then
            MsgBox("La información de columnas no está completa.", MsgBoxStyle.Critical)
        End If

        ' Row 0 stays unused and rows start at 1; for example CSheetRange(5) = 4 gives an upper
        ' bound of 7. Columns: 0 running number, 1 name, 2 shape text, 3 and 4 sizes, 5 material
        ' value, 6 set only for custom sections, 7 the value 1 or 2 from comparing the sizes.
        ReDim Sec(CSheetRange(5) + 2 + 1, 7)
        ' Mat rows from 1 hold: 0 running number, 1 material name, 2 a sheet value divided by
        ' Unidades(3) and rounded to one decimal, 3 the FyTB setting.
        ReDim Mat(CSheetRange(4) + 1, 3)

        ' Cleared so a repeated import does not keep stories from the last one; it is refilled
        ' from WSheet1 in the pier section.
        MurosDisponibles.Clear()
        Dim ColsInSap As New ArrayList
        ' With SAP22, CSheet7 is first read only to collect the distinct names in its first field;
        ' these later filter CSheet3 rows and size the connectivity arrays.
        If SAP22 = True Then
            fEtabs.Close()
            fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet7.txt")
            Do While fEtabs.Peek <> -1
                linea = fEtabs.ReadLine
                separar = Split(linea, vbTab)
                If Not ColsInSap.Contains(separar(0)) Then
                    ColsInSap.Add(separar(0))
                End If
            Loop
        End If

        fEtabs.Close()
        fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet4.txt")

        Do While fEtabs.Peek <> -1
            linea = fEtabs.ReadLine
            separar = Split(linea, vbTab)
            ' The material value comes from field 1 when Etabs18 or SAP22 is set and from field 7
            ' otherwise; for example 280 with Unidades(3) = 10 stores 28.0.
            Mat(temporal, 0) = temporal
            Mat(temporal, 1) = separar(0)
            If Etabs18 Then
                Mat(temporal, 2) = Math.Round(separar(1) / Unidades(3), 1)
            ElseIf SAP22 Then
                Mat(temporal, 2) = Math.Round(separar(1) / Unidades(3), 1)
            Else
                Mat(temporal, 2) = Math.Round(separar(7) / Unidades(3), 1)
            End If
            ' Every material row gets the same value from Settings.FyTB, whatever the sheet says.
            Mat(temporal, 3) = Settings.FyTB.Value
            temporal = temporal + 1
        Loop

        fEtabs.Close()
        fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet2.txt")
        ' Four rows by a growing number of columns, because ReDim Preserve can only extend the
        ' last dimension. Column 0 is never written, since the array grows before each write, so
        ' point data starts at index 1. Row 0 is the point name and rows 1–3 are three numbers for
        ' that point.
        Dim MatEtabs(3, 0) As Object
        Do While fEtabs.Peek <> -1
            linea = fEtabs.ReadLine
            separar = Split(linea, vbTab)
            ReDim Preserve MatEtabs(3, UBound(MatEtabs, 2) + 1)
            If Etabs18 Then
                Dim aux As Integer = 0
                ' Some Etabs18 lines carry an extra text field at position 5; aux then shifts
                ' every read by one. For example, with separar(5) = "Yes" the numbers come from
                ' fields 6, 7 and 8.
                If Not IsNumeric(separar(5)) Then
                    aux = 1
                End If
                MatEtabs(0, UBound(MatEtabs, 2)) = separar(0)
                ' Dividing the text field by 1 makes Visual Basic convert it to a Double, so the
                ' stored value is numeric rather than a string.
                MatEtabs(1, UBound(MatEtabs, 2)) = separar(5 + aux) / 1
                MatEtabs(2, UBound(MatEtabs, 2)) = separar(6 + aux) / 1
                MatEtabs(3, UBound(MatEtabs, 2)) = separar(7 + aux) / 1
            ElseIf SAP22 Then
                MatEtabs(0, UBound(MatEtabs, 2)) = separar(0)
                MatEtabs(1, UBound(MatEtabs, 2)) = separar(7) / 1
                MatEtabs(2, UBound(MatEtabs, 2)) = separar(8) / 1
                MatEtabs(3, UBound(MatEtabs, 2)) = separar(9) / 1
            Else 'etabs 17
                MatEtabs(0, UBound(MatEtabs, 2)) = separar(2)
                MatEtabs(1, UBound(MatEtabs, 2)) = separar(3) / 1
                MatEtabs(2, UBound(MatEtabs, 2)) = separar(4) / 1
                MatEtabs(3, UBound(MatEtabs, 2)) = separar(5) / 1
            End If
        Loop
        temporal = 1
        ' Everything about columns (sections, connectivity, angles, design and forces) runs only
        ' when CSheetRange(3) > 0; the pier section below runs either way.
        If CSheetRange(3) > 0 Then

            If Etabs18 Then

                ' Etabs18 sections come from up to three optional files: 5.1 circles, 5.2
                ' rectangles and 5.3 custom sections. All three share temporal, so Sec rows are
                ' numbered consecutively across them.
                If My.Computer.FileSystem.FileExists(SysVar(10) & "CSheet5.1.txt") Then
                    fEtabs.Close()
                    fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet5.1.txt")
                    Do While fEtabs.Peek <> -1
                        linea = fEtabs.ReadLine
                        separar = Split(linea, vbTab)
                        Sec(temporal, 0) = temporal
                        Sec(temporal, 1) = separar(0)
                        Sec(temporal, 2) = "Concrete Circle"
                        ' The diameter comes from field 3, or from field 5 when field 3 is not
                        ' numeric, and is stored as both sizes.
                        If IsNumeric(separar(3)) Then
                            Sec(temporal, 3) = separar(3) / Unidades(4)
                            Sec(temporal, 4) = separar(3) / Unidades(4)
                        Else
                            Sec(temporal, 3) = separar(5) / Unidades(4)
                            Sec(temporal, 4) = separar(5) / Unidades(4)
                        End If

                        ' For a circle both sizes are equal, so this always takes the Else branch,
                        ' sets column 7 to 1, and the swap leaves the values as they were.
                        If CDbl(Sec(temporal, 3)) > CDbl(Sec(temporal, 4)) Then
                            Sec(temporal, 7) = 2
                        Else
                            Sec(temporal, 7) = 1
                            Dim TempSectionVal As Double = Sec(temporal, 3)
                            Sec(temporal, 3) = Sec(temporal, 4)
                            Sec(temporal, 4) = TempSectionVal
                        End If
                        ' Column 5 first holds the material name and is then replaced with the
                        ' matching Mat value; if no Mat name matches, the name itself stays.
                        Sec(temporal, 5) = separar(1)

                        For i = 1 To UBound(Mat, 1)
                            If Sec(temporal, 5) = Mat(i, 1) Then
                                Sec(temporal, 5) = Mat(i, 2)
                                Exit For
                            End If
                        Next
                        temporal = temporal + 1
                    Loop
                End If

                If My.Computer.FileSystem.FileExists(SysVar(10) & "CSheet5.2.txt") Then
                    fEtabs.Close()
                    fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet5.2.txt")
                    Do While fEtabs.Peek <> -1
                        linea = fEtabs.ReadLine
                        separar = Split(linea, vbTab)
                        Sec(temporal, 0) = temporal
                        Sec(temporal, 1) = separar(0)
                        Sec(temporal, 2) = "Concrete Rectangular"
                        If IsNumeric(separar(3)) Then
                            Sec(temporal, 3) = separar(3) / Unidades(4)
                            Sec(temporal, 4) = separar(4) / Unidades(4)
                        Else
                            Sec(temporal, 3) = separar(5) / Unidades(4)
                            Sec(temporal, 4) = separar(6) / Unidades(4)
                        End If

                        ' Rectangles get 2 when size 3 exceeds size 4, otherwise 1; the sizes are
                        ' not swapped here.
                        If CDbl(Sec(temporal, 3)) > CDbl(Sec(temporal, 4)) Then
                            Sec(temporal, 7) = 2
                        Else
                            Sec(temporal, 7) = 1
                        End If

                        Sec(temporal, 5) = separar(1)

                        For i = 1 To UBound(Mat, 1)
                            If Sec(temporal, 5) = Mat(i, 1) Then
                                Sec(temporal, 5) = Mat(i, 2)
                                Exit For
                            End If
                        Next
                        temporal = temporal + 1
                    Loop
                End If

                If My.Computer.FileSystem.FileExists(SysVar(10) & "CSheet5.3.txt") Then
                    fEtabs.Close()
                    fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet5.3.txt")
                    Do While fEtabs.Peek <> -1
                        linea = fEtabs.ReadLine
                        separar = Split(linea, vbTab)

                        Sec(temporal, 0) = temporal
                        Sec(temporal, 1) = separar(0)
                        Sec(temporal, 2) = "Personalizada"

                        Sec(temporal, 5) = separar(1)
                        ' Custom sections get the fixed value 3000 in column 6 and no sizes or
                        ' column 7.
                        Sec(temporal, 6) = 3000

                        For i = 1 To UBound(Mat, 1)
                            If Sec(temporal, 5) = Mat(i, 1) Then
                                Sec(temporal, 5) = Mat(i, 2)
                                Exit For
                            End If
                        Next
                        temporal = temporal + 1
                    Loop
                End If

            ElseIf SAP22 Then

                fEtabs.Close()
                fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet5.txt")

                Do While fEtabs.Peek <> -1
                    linea = fEtabs.ReadLine
                    separar = Split(linea, vbTab)

                    Sec(temporal, 0) = temporal
                    Sec(temporal, 1) = separar(0)
                    ' SAP22 shape words are mapped to the labels used elsewhere; any other shape
                    ' keeps its own text and leaves columns 3 and 4 empty.
                    If separar(2) = "Circle" Then
                        Sec(temporal, 2) = "Concrete Circle"
                        Sec(temporal, 3) = separar(3) / Unidades(4)
                        Sec(temporal, 4) = separar(3) / Unidades(4)
                    ElseIf separar(2) = "Rectangular" Then
                        Sec(temporal, 2) = "Concrete Rectangular"
                        Sec(temporal, 3) = separar(3) / Unidades(4)
                        Sec(temporal, 4) = separar(4) / Unidades(4)
                    Else
                        Sec(temporal, 2) = separar(2)
                    End If

                    If CDbl(Sec(temporal, 3)) > CDbl(Sec(temporal, 4)) Then
                        Sec(temporal, 7) = 2
                    Else
                        Sec(temporal, 7) = 1
                    End If

                    Sec(temporal, 5) = separar(1)

                    For i = 1 To UBound(Mat, 1)
                        If Sec(temporal, 5) = Mat(i, 1) Then
                            Sec(temporal, 5) = Mat(i, 2)
                            Exit For
                        End If
                    Next
                    temporal = temporal + 1
                Loop

            Else
                'Not ETABS 18 or SAP 22
                fEtabs.Close()
                fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet5.txt")

                Do While fEtabs.Peek <> -1
                    linea = fEtabs.ReadLine
                    separar = Split(linea, vbTab)

                    Sec(temporal, 0) = temporal
                    Sec(temporal, 1) = separar(0)
                    ' When neither flag is set, the shape text is taken as-is, and anything other
                    ' than the two concrete shapes is relabelled "Personalizada" with no sizes.
                    Sec(temporal, 2) = separar(2)
                    If Sec(temporal, 2) = "Concrete Rectangular" Then
                        Sec(temporal, 3) = separar(3) / Unidades(4)
                        Sec(temporal, 4) = separar(4) / Unidades(4)
                    ElseIf Sec(temporal, 2) = "Concrete Circle" Then
                        Sec(temporal, 3) = separar(3) / Unidades(4)
                        Sec(temporal, 4) = separar(3) / Unidades(4)
                    Else
                        Sec(temporal, 2) = "Personalizada"
                    End If

                    If CDbl(Sec(temporal, 3)) > CDbl(Sec(temporal, 4)) Then
                        Sec(temporal, 7) = 2
                    Else
                        Sec(temporal, 7) = 1
                    End If

                    Sec(temporal, 5) = separar(1)

                    For i = 1 To UBound(Mat, 1)
                        If Sec(temporal, 5) = Mat(i, 1) Then
                            Sec(temporal, 5) = Mat(i, 2)
                            Exit For
                        End If
                    Next
                    temporal = temporal + 1
                Loop

            End If

            temporal = 1

            ReDim ColumnConection(CSheetRange(3) + 1, 12)
            ReDim DisCol(CSheetRange(3) + 1, DiscolDim)
            ReDim DesignForcesNames(CSheetRange(3) + 1, 3)

            If SAP22 Then
                ' With SAP22 the arrays are resized from the names collected in CSheet7, so only
                ' those columns get rows.
                ReDim ColumnConection(ColsInSap.Count, 12)
                ReDim DisCol(ColsInSap.Count + 1, DiscolDim)
                ReDim DesignForcesNames(ColsInSap.Count + 1, 3)
            End If

            fEtabs.Close()
            fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet3.txt")

            Do While fEtabs.Peek <> -1
                linea = fEtabs.ReadLine
                separar = Split(linea, vbTab)
                If Etabs18 Then
                    separar(3) = separar(3) + "; " + separar(4)
                    ColumnConection(temporal, 1) = separar(2) 'Case column story
                    ColumnConection(temporal, 2) = separar(1) 'Case column Label
                    ColumnConection(temporal, 3) = separar(3) 'Case points 'PointI, pointJ'
                    ColumnConection(temporal, 4) = CDbl(separar(5)) 'length
                    ColumnConection(temporal, 6) = separar(0) 'Case unique name
                ElseIf SAP22 Then
                    ' Rows whose name was not collected from CSheet7 are skipped by Continue Do
                    ' before temporal advances, so the kept rows stay contiguous; story and label
                    ' both get the unique name.
                    If ColsInSap.Contains(separar(0)) Then
                        'separar(0) UniqueName; separar(1)=PointI; separar(2)=PointJ
                        separar(3) = separar(1) + "; " + separar(2)
                        ColumnConection(temporal, 1) = separar(0) 'Column unique name
                        ColumnConection(temporal, 2) = separar(0)
                        ColumnConection(temporal, 3) = separar(3) 'Case points 'PointI, pointJ'
                        ColumnConection(temporal, 4) = CDbl(separar(4)) 'L2 in SAP is lenght
                        ColumnConection(temporal, 6) = separar(0) 'Case unique name
                    Else
                        Continue Do
                    End If
                Else
                    ' Field 3 must hold exactly two points. "12;15" is rewritten as "12; 15",
                    ' while text with no separator or with three parts such as "1;2;3" shows a
                    ' message, closes the reader and ends the whole import.
                    If InStr(separar(3), "; ") = 0 Then
                        If InStr(separar(3), ";") = 0 Then
                            MsgBox("El reporte debe tener los nodos de las columnas separados por '; '. Revise el reporte", MsgBoxStyle.Exclamation)
                            fEtabs.Close()
                            Exit Sub
                        Else
                            Dim separar2() As String = Split(separar(3), ";")
                            If UBound(separar2, 1) = 1 Then
                                separar(3) = separar2(0) + "; " + separar2(1)
                            Else
                                MsgBox("El reporte debe tener los nodos de las columnas separados por '; '. Revise el reporte", MsgBoxStyle.Exclamation)
                                fEtabs.Close()
                                Exit Sub
                            End If
                        End If
                    End If
                    ColumnConection(temporal, 1) = separar(1) 'Case column story
                    ColumnConection(temporal, 2) = separar(0) 'Case column Label
                    ColumnConection(temporal, 3) = separar(3) 'Case points 'Pointi, pointj'
                    ColumnConection(temporal, 4) = CDbl(separar(4)) 'length
                    ColumnConection(temporal, 6) = separar(2) 'Case unique name
                End If

                ' Each end point is looked up in MatEtabs and the first match copies its three
                ' values; a point with no match leaves those columns empty.
                Dim aux() As String = Split(separar(3), "; ")

                For k = 0 To UBound(MatEtabs, 2)
                    If aux(0) = MatEtabs(0, k) Then
                        ColumnConection(temporal, 7) = MatEtabs(1, k)
                        ColumnConection(temporal, 8) = MatEtabs(2, k)
                        ColumnConection(temporal, 9) = MatEtabs(3, k)
                        Exit For
                    End If
                Next

                For k = 0 To UBound(MatEtabs, 2)
                    If aux(1) = MatEtabs(0, k) Then
                        ColumnConection(temporal, 10) = MatEtabs(1, k)
                        ColumnConection(temporal, 11) = MatEtabs(2, k)
                        ColumnConection(temporal, 12) = MatEtabs(3, k)
                        Exit For
                    End If
                Next

                temporal = temporal + 1
            Loop


            ' CSheet1 gives one angle per unique name. For SAP22 the key in field 0 is copied into
            ' field 2 so the same comparison works for every layout.
            If CSheetRange(1) > 0 Then
                fEtabs.Close()
                fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet1.txt")
                Do While fEtabs.Peek <> -1
                    linea = fEtabs.ReadLine
                    separar = Split(linea, vbTab)
                    If SAP22 Then
                        separar(2) = separar(0)
                    End If
                    For k = 1 To UBound(ColumnConection, 1)
                        If ColumnConection(k, 6) = separar(2) Then

                            If Etabs18 Then
                                ColumnConection(k, 0) = separar(3) / 1
                            ElseIf SAP22 Then
                                ColumnConection(k, 0) = separar(1) / 1
                            Else
                                ColumnConection(k, 0) = separar(4) / 1
                            End If
                            ' A single subtraction: 370 becomes 10, while 720 becomes 360.
                            If ColumnConection(k, 0) > 360 Then
                                ColumnConection(k, 0) -= 360
                            End If
                            Exit For
                        End If
                    Next
                Loop
            End If


            temporal = 1
            fEtabs.Close()
            fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet7.txt")
            ' DiseñoEtabs rows from 1: column 4 is later matched against the section names in Sec
            ' column 1, 5 is the longitudinal steel value, 6 and 7 go to SetUpDisCol, and 8 is the
            ' unique name used to link chains to design rows.
            ReDim DiseñoEtabs(CSheetRange(7) + 2, 8)
            Dim controlcheck As Boolean
            Do While fEtabs.Peek <> -1
                linea = fEtabs.ReadLine
                separar = Split(linea, vbTab)
                ' Any line containing "Check" raises the message once, and reading continues.
                If InStr(linea, "Check") > 0 And controlcheck = False Then
                    controlcheck = True
                    MsgBox("Los elementos deben estar en 'Reinforcement to be Design'", MsgBoxStyle.Critical)
                End If

                If Etabs18 Then
                    ' A design message other than "No Message" only logs to the console and the
                    ' row is still read, but a non-numeric field 9 ends the import.
                    If Not separar(6) = "No Message" Then
                        FormularioPpal.Consola.AppendText("Se presentó un error en la lectura de la columna " + separar(1) + " revise si tiene alertas de diseño" + vbNewLine)
                    End If

                    If Not IsNumeric(separar(9)) Then
                        MsgBox("Error al leer las columnas, verifique columna " + separar(1) + " piso " + separar(0))
                        fEtabs.Close()
                        Exit Sub
                    End If
                    DiseñoEtabs(temporal, 1) = separar(1) 'column story
                    DiseñoEtabs(temporal, 2) = separar(0) 'column level
                    DiseñoEtabs(temporal, 3) = separar(4) / Unidades(1) 'size of concrete layer
                    DiseñoEtabs(temporal, 4) = separar(3) 'cover of steel rebar
                    DiseñoEtabs(temporal, 5) = separar(9) / Unidades(2) 'tota longitudinal pass
                    ' If either field 13 or 15 is not numeric, the two values are read two fields
                    ' earlier, from 11 and 13.
                    If Not IsNumeric(separar(13)) Or Not IsNumeric(separar(15)) Then
                        DiseñoEtabs(temporal, 6) = separar(11) / Unidades(6)
                        DiseñoEtabs(temporal, 7) = separar(13) / Unidades(6)
                    Else
                        DiseñoEtabs(temporal, 6) = separar(13) / Unidades(6)
                        DiseñoEtabs(temporal, 7) = separar(15) / Unidades(6)
                    End If
                    DiseñoEtabs(temporal, 8) = separar(2) 'info unique name

                ElseIf SAP22 Then
                    DiseñoEtabs(temporal, 1) = separar(0) 'column story
                    DiseñoEtabs(temporal, 2) = separar(0) 'column level
                    DiseñoEtabs(temporal, 3) = separar(5) / 1 'size of concrete layer
                    DiseñoEtabs(temporal, 4) = separar(1) 'cover of steel rebar
                    ' A SAP22 row without a numeric steel field is logged and given the fixed
                    ' values 30, 0.05 and 0.05, so the column still receives a design row. Numeric
                    ' values are scaled by the fixed factors 10000 and 100 instead of Unidades.
                    If Not IsNumeric(separar(7)) Then
                        FormularioPpal.Consola.AppendText("Error al leer la información de la columna " + separar(0) + " el elemento tiene un error de diseño" + vbNewLine)
                        DiseñoEtabs(temporal, 5) = 30
                        DiseñoEtabs(temporal, 6) = 0.05
                        DiseñoEtabs(temporal, 7) = 0.05
                    Else
                        DiseñoEtabs(temporal, 5) = separar(7) * 10000 'tota longitudinal pass
                        DiseñoEtabs(temporal, 6) = separar(9) * 100
                        DiseñoEtabs(temporal, 7) = separar(11) * 100
                    End If
                    DiseñoEtabs(temporal, 8) = separar(0) 'info unique name
                Else
                    'Not ETABS 18 or SAP 22
                    DiseñoEtabs(temporal, 1) = separar(1) 'column story
                    DiseñoEtabs(temporal, 2) = separar(0) 'column level
                    DiseñoEtabs(temporal, 3) = separar(4) / Unidades(1) 'size of concrete layer
                    DiseñoEtabs(temporal, 4) = separar(3) 'cover of steel rebar
                    DiseñoEtabs(temporal, 5) = separar(9) / Unidades(2) 'tota longitudinal pass
                    If Not IsNumeric(separar(13)) Or Not IsNumeric(separar(15)) Then
                        DiseñoEtabs(temporal, 6) = separar(11) / Unidades(6)
                        DiseñoEtabs(temporal, 7) = separar(13) / Unidades(6)
                    Else
                        DiseñoEtabs(temporal, 6) = separar(13) / Unidades(6)
                        DiseñoEtabs(temporal, 7) = separar(15) / Unidades(6)
                    End If
                    DiseñoEtabs(temporal, 8) = separar(2) 'info unique name
                End If
                temporal = temporal + 1
            Loop

            ' Set once the design table is in memory, before the chaining and force passes.
            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."


            Dim TempColumnCase As String

            ' One column per chained column, each row holding space-separated text led by the head
            ' story. Row 0 lists the unique names, row 1 the ColumnConection indexes and row 2 the
            ' "I,J" third values. The last column is always the empty one added at the end of a
            ' chain, which is why it is skipped when read.
            Dim DuplicateCheck(2, 0) As Object
            Dim ib As Object
            Dim ii As Integer
            Dim j2 As Integer
            Dim ColCounter As Long = 0
            ReDim Columnas(0)
            ' Each segment not yet in a chain starts one: Check holds its two end points, and the
            ' scan below looks for any unvisited segment sharing an end. A match is marked with
            ' column 5 = 1, its far end replaces the shared end, and the scan restarts from the
            ' top. For example, "1; 2" followed by "2; 3" and "3; 4" ends with Check = 1 and 4.
            For k = 1 To UBound(ColumnConection, 1)
                Dim Check As Object = Split(CStr(ColumnConection(k, 3)), "; ")
                DesignForcesNames(k, 0) = ColumnConection(k, 2)
                DesignForcesNames(k, 1) = ColumnConection(k, 1)

                ' Columns 2 and 3 are only filled when empty, so a segment already taken into an
                ' earlier chain keeps that chain head's label and story.
                If DesignForcesNames(k, 2) = Nothing Then
                    DesignForcesNames(k, 2) = ColumnConection(k, 2)
                    DesignForcesNames(k, 3) = ColumnConection(k, 1)
                End If

                ' ColCounter counts every segment placed in any chain and later sizes DisCol.
                If ColumnConection(k, 5) <> 1 Then
                    TempColumnCase = ColumnConection(k, 1)
                    DuplicateCheck(0, UBound(DuplicateCheck, 2)) = TempColumnCase + " " & ColumnConection(k, 6)
                    DuplicateCheck(1, UBound(DuplicateCheck, 2)) = TempColumnCase + " " + CStr(k)
                    DuplicateCheck(2, UBound(DuplicateCheck, 2)) = TempColumnCase + " " & ColumnConection(k, 9) & "," & ColumnConection(k, 12)
                    ColCounter += 1

LOOK:               For i2 As Integer = 1 To UBound(ColumnConection, 1)
                        ib = Split(CStr(ColumnConection(i2, 3)), "; ")
                        If Not i2 = k And ColumnConection(i2, 5) <> 1 Then
                            ' Only the first of the four end matches that holds decides which end
                            ' of Check moves.
                            If Check(0) = ib(0) Or Check(0) = ib(1) Or Check(1) = ib(0) Or Check(1) = ib(1) Then
                                ColumnConection(i2, 5) = 1
                                If Check(0) = ib(0) Then
                                    Check(0) = ib(1)
                                ElseIf Check(0) = ib(1) Then
                                    Check(0) = ib(0)
                                ElseIf Check(1) = ib(0) Then
                                    Check(1) = ib(1)
                                ElseIf Check(1) = ib(1) Then
                                    Check(1) = ib(0)
                                End If
                                DesignForcesNames(i2, 2) = ColumnConection(k, 2)
                                DesignForcesNames(i2, 3) = ColumnConection(k, 1)
                                DuplicateCheck(0, UBound(DuplicateCheck, 2)) = DuplicateCheck(0, UBound(DuplicateCheck, 2)) & " " & ColumnConection(i2, 6)
                                DuplicateCheck(1, UBound(DuplicateCheck, 2)) = DuplicateCheck(1, UBound(DuplicateCheck, 2)) & " " & i2
                                DuplicateCheck(2, UBound(DuplicateCheck, 2)) = DuplicateCheck(2, UBound(DuplicateCheck, 2)) & " " & ColumnConection(i2, 9) & "," & ColumnConection(i2, 12)
                                ColCounter += 1
                                If ColumnConection(i2, 1) <> TempColumnCase Then
                                    TempColumnCase = TempColumnCase + " " & ColumnConection(i2, 1)
                                End If
                                GoTo LOOK
                            End If
                        End If
                    Next
                    ReDim Preserve DuplicateCheck(2, UBound(DuplicateCheck, 2) + 1)
                End If
            Next

            ' One DisCol row per chained segment; rows are filled from 1 upward, only for segments
            ' that have a design row.
            ReDim DisCol(ColCounter + 1, DiscolDim)

            ReDim Columnas(0)
            j2 = 1
            Dim ColNotFound As Boolean = False
            Dim sError As String = Nothing


            ' For each chain, token 0 of Check is the column name and tokens 1 onward are the
            ' unique names, with RevCheck holding the matching ColumnConection indexes at the same
            ' positions.
            For i = 0 To UBound(DuplicateCheck, 2) - 1

                Dim Check As Object = Split(CStr(DuplicateCheck(0, i)), " ")
                Dim RevCheck() As String = Split(CStr(DuplicateCheck(1, i)), " ")

                ' For SAP22 chains of two or more segments, tokens 1 to n are reversed in both
                ' arrays in step. Both branches give half of UBound rounded down: UBound 3 swaps
                ' tokens 1 and 3, and UBound 4 swaps 1↔4 and 2↔3.
                If SAP22 And UBound(Check, 1) > 1 Then
                    Dim StoryLink As String
                    Dim InitEnd As Integer
                    If UBound(Check, 1) Mod 2 = 0 Then
                        InitEnd = CInt((UBound(Check, 1)) / 2)
                    Else
                        InitEnd = CInt((UBound(Check, 1) - 1) / 2)
                    End If
                    For ii = 1 To InitEnd
                        StoryLink = Check(ii)
                        Check(ii) = Check(UBound(Check, 1) - ii + 1)
                        Check(UBound(Check, 1) - ii + 1) = StoryLink
                        StoryLink = RevCheck(ii)
                        RevCheck(ii) = RevCheck(UBound(RevCheck, 1) - ii + 1)
                        RevCheck(UBound(RevCheck, 1) - ii + 1) = StoryLink
                    Next
                End If


                ReDim Preserve Columnas(UBound(Columnas, 1) + 1)
                Columnas(UBound(Columnas, 1)) = Check(0)
                For j = 1 To UBound(Check, 1)
                    ColNotFound = False
                    ' The first design row whose unique name equals the token is used.
                    For k = 1 To UBound(DiseñoEtabs, 1)
                        If DiseñoEtabs(k, 8) = Check(j) Then
                            ColNotFound = True
                            ii = k
                            ' Walks forward while column 1 stays the same as in row k, so PisoTemp
                            ' becomes the length of that run. With rows 5, 6 and 7 sharing a value
                            ' and k = 5, PisoTemp = 3 and k + PisoTemp − 1 points to row 7.
                            Do Until DiseñoEtabs(ii, 1) <> DiseñoEtabs(k, 1)
                                PisoTemp = PisoTemp + 1
                                ii += 1
                            Loop
                            DisCol(j2, 1) = Check(0) 'EtabsID
                            ' RevCheck holds indexes as text, which Visual Basic converts when
                            ' indexing; an empty angle is stored as 0.
                            If ColumnConection(RevCheck(j), 0) = Nothing Then
                                DisCol(j2, 74) = 0
                            Else
                                DisCol(j2, 74) = ColumnConection(RevCheck(j), 0) 'Column angle
                            End If

                            Dim aux() As String = Split(CStr(ColumnConection(RevCheck(j), 3)), "; ")
                            DisCol(j2, 75) = ColumnConection(RevCheck(j), 7) 'Column cfgpoint I
                            DisCol(j2, 76) = ColumnConection(RevCheck(j), 8) 'Column cfgpoint I
                            DisCol(j2, 77) = ColumnConection(RevCheck(j), 10) 'Column cfgpoint J
                            DisCol(j2, 78) = ColumnConection(RevCheck(j), 11) 'Column cfgpoint J
                            If CDbl(ColumnConection(RevCheck(j), 9)) < CDbl(ColumnConection(RevCheck(j), 12)) Then
                                DisCol(j2, 79) = CDbl(ColumnConection(RevCheck(j), 9)) 'Column cfgpoint I
                                DisCol(j2, 72) = aux(0) 'Column Unique Point I
                                DisCol(j2, 73) = aux(1) 'Column Unique Point J
                            Else
                                DisCol(j2, 79) = CDbl(ColumnConection(RevCheck(j), 12)) 'Column cfgpoint J
                                DisCol(j2, 72) = aux(1) 'Column Unique Point I
                                DisCol(j2, 73) = aux(0) 'Column Unique Point J
                            End If

                            ' The design row's section name is looked up in Sec; the first match
                            ' gives the material value and the section's running number.
                            For i2 As Integer = 1 To UBound(Sec, 1)
                                If Sec(i2, 1) = DiseñoEtabs(k, 4) Then
                                    DisCol(j2, 2) = Sec(i2, 5) 'Section lable
                                    DisCol(j2, 3) = Sec(i2, 0) 'section consecutive number
                                    Exit For
                                End If
                            Next


                            ' Column 2 keeps its default when no section matched, and that case is
                            ' only reported.
                            If DisCol(j2, 2) = 0 Then
                                FormularioPpal.Consola.AppendText("elemento " & DisCol(j2, 1) & " Piso " & DisCol(j2, 16) & " no fue posible reconocer la sección" & vbNewLine)
                            End If

                            ' Columns 12 and 15 come from the last row of the run measured above,
                            ' while 13 and 16 come from row k itself.
                            DisCol(j2, 12) = DiseñoEtabs(k + PisoTemp - 1, 5) 'longitudinal pass
                            DisCol(j2, 13) = DiseñoEtabs(k, 5) 'longitudinal pass
                            For i2 As Integer = 1 To UBound(ColumnConection, 1)
                                ' The segment length is found by matching design level plus story
                                ' against ColumnConection label plus story.
                                If DiseñoEtabs(k, 2) & DiseñoEtabs(k, 1) = ColumnConection(i2, 2) & ColumnConection(i2, 1) Then
                                    DisCol(j2, 14) = ColumnConection(i2, 4) 'column Length
                                    Exit For
                                End If
                            Next
                            DisCol(j2, 15) = DiseñoEtabs(k + PisoTemp - 1, 3) 'Concrete cover
                            DisCol(j2, 16) = DiseñoEtabs(k, 2) 'Layer Lable
                            DisCol(j2, 17) = 0
                            DisCol(j2, 5) = 3
                            DisCol(j2, 6) = 15
                            ' j2 advances only after a design row was matched, so filled DisCol
                            ' rows stay packed from 1.
                            SetUpDisCol(j2, DiseñoEtabs(k, 6), DiseñoEtabs(k, 7))
                            j2 += 1
                            PisoTemp = 0
                            Exit For
                        End If
                    Next
                    ' Tokens with no design row build a list such as "a, b, " for the single
                    ' message below.
                    If ColNotFound = False Then
                        sError = sError & Check(j) & ", "
                    End If
                Next
            Next

            If sError <> Nothing Then
                MsgBox("No fue posible encontrar el diseño de las columnas de nombre único " + sError + ". Ignore si hay elementos metálicos, de lo contrario se pueden generar errores. Revise el reporte.", MsgBoxStyle.Exclamation)
            End If

            ' Nothing below runs when no chain was built. BuildSections is called once DisCol
            ' holds all chained segments, before the coordinate and force arrays are sized.
            If UBound(Columnas, 1) > 0 Then

                BuildSections()


                ReDim Coordinates(UBound(Columnas, 1), 4)
                ReDim InformacionTipologia(UBound(Columnas, 1), InfoTipDim)
                ReDim uniquenames(UBound(Columnas, 1), 2)

                Dim revrebar As Integer

                For k = 1 To UBound(Columnas, 1)
                    InformacionTipologia(k, 0) = Columnas(k)

                    ' There is no Exit For, so the last matching ColumnConection row sets the
                    ' points. Splitting on ";" leaves a leading space on Temp(1).
                    For i = 1 To UBound(ColumnConection, 1)
                        If ColumnConection(i, 1) = Columnas(k) Then
                            Dim Temp() As String = Split(ColumnConection(i, 3), ";")
                            uniquenames(k, 0) = Columnas(k)
                            uniquenames(k, 1) = Temp(0)
                            uniquenames(k, 2) = Temp(1)
                        End If
                    Next

                Next

                ' Every third index from 3 gets i/3 − 1 (3→0, 6→1, 9→2). Indexes 1, 4, 7, 10
                ' alternate 1, 0, 1, 0 by parity.
                For k = 1 To UBound(InformacionTipologia, 1)
                    For i = 3 To InfoTipDim Step 3
                        InformacionTipologia(k, i) = i / 3 - 1
                    Next
                    For i = 1 To InfoTipDim - 2 Step 3
                        If i Mod 2 = 0 Then
                            InformacionTipologia(k, i) = 0
                        Else
                            InformacionTipologia(k, i) = 1
                        End If
                    Next
                Next

                FormularioPpal.Consola.AppendText("Coordenadas asociadas a cada columna" + vbNewLine)

                Dim datalines(0) As String
                Dim temppos(0, 3) As String
                Dim tempvar(1, 3) As String
                Dim flag As Double = 0
                Dim cfgpoints As New ArrayList

                i = 1
                j = 1
                temporal = 0
                j2 = 0
                k = 1

                ' If File.ReadAllLines throws for any reason, the same file is read line by line
                ' through the StreamReader into datalines.
                Try
                    datalines = File.ReadAllLines(SysVar(10) & "CSheet6.txt")
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Catch ex As Exception
                    fEtabs.Close()
                    fEtabs = New StreamReader(CStr(SysVar(10)) & "CSheet6.txt")
                    Do While fEtabs.Peek <> -1
                        linea = fEtabs.ReadLine
                        ReDim Preserve datalines(temporal)
                        datalines(temporal) = linea
                        temporal += 1
                    Loop
                End Try


                ' temppos rows from 1: column 1 element name, 2 story, 3 the force string built
                ' below.
                ReDim temppos(UBound(datalines), 3)
                ' SAP22 lines are grouped by element (field 0) and combination (field 1). A
                ' combination name that reappears for the same element gets a "-n" suffix, so each
                ' block is unique: A, B, A becomes A, B, A-1, and a further A becomes A-2.
                If SAP22 = True Then
                    Dim rebarrow As Integer = 0
                    Dim rebarindex As Integer = 0
                    Dim storyList As New ArrayList
                    Dim loadcount As Integer = 1
                    Do While rebarrow < UBound(datalines)
                        linea = datalines(rebarrow)
                        separar = Split(linea, vbTab)
                        If separar(0) <> Piso Then
                            rebarindex = 0
                            storyList.Clear()
                        End If
                        Piso = separar(0)
                        Dim combo As String = separar(1)
                        If rebarrow > 0 Then
                            linea = datalines(rebarrow - 1)
                            separar = Split(linea, vbTab)
                            PreviousStory = separar(0)
                            linea = datalines(rebarrow)
                            separar = Split(linea, vbTab)
                        End If

                        If Not storyList.Contains(separar(1)) Then
                            storyList.Add(separar(1))
                            loadcount = 1
                        Else
                            If storyList.Contains(separar(1)) Then
                                If PreviousStory = Piso Then
                                    For k = rebarrow To rebarrow + rebarindex - 1
                                        ' Replace acts on the whole line text, so every occurrence
                                        ' of the combination name on those lines gets the suffix.
                                        datalines(k) = datalines(k).Replace(separar(1), separar(1) & "-" & loadcount)
                                    Next
                                    storyList.Add(separar(1) & "-" & loadcount)
                                    loadcount += 1
                                End If
                            End If
                        End If

                        ' The block length is measured only on the first block of each element and
                        ' reused as the stride for the rest of it. Every combination block of one
                        ' element is therefore taken to have the same number of lines.
                        If rebarindex = 0 Then
                            For k = rebarrow To UBound(datalines, 1)
                                linea = datalines(k)
                                separar = Split(linea, vbTab)
                                If combo = separar(1) Then
                                    'Do Nothing
                                Else
                                    rebarindex = k - rebarrow
                                    Exit For
                                End If
                                If k = UBound(datalines, 1) Then
                                    rebarindex = k - rebarrow
                                End If
                            Next
                        End If
                        rebarrow = rebarrow + rebarindex
                    Loop

                End If

                ' Counters are reset because the SAP22 pass reused k and the column loops left i
                ' and j set.
                i = 1
                j = 1
                temporal = 0
                k = 1

                j2 = 0
                revrebar = 0
                ' revrebar shifts field positions: the six force fields are 5–10 with Etabs18, 4–9
                ' with no flag, and 3–8 with SAP22, where it is set to −1 inside the loop.
                If Etabs18 Then
                    revrebar = 1
                End If

                ' Each pass handles one block of lines with the same element key and combination.
                ' The first line's six forces are written, the block is scanned to its end, and
                ' the last line's six forces are appended, giving twelve comma-ended values per
                ' block. The first value of each six is negated, so 100 with Unidades(7) = 1
                ' becomes "-100,".
                Do While flag <> -1

                    separar = Split(datalines(temporal), vbTab)

                    If separar(0) = "" Then
                        Exit Do
                    End If

                    ItemColDesign1 = separar(0) + separar(1)
                    ItemColDesign2 = separar(2 + revrebar)

                    temppos(j, 1) = separar(1)
                    temppos(j, 2) = separar(0)
                    Dim ItemColDesignControl As String = separar(0) + separar(1)
                    If SAP22 Then
                        ItemColDesign1 = separar(0)
                        ItemColDesign2 = separar(1)
                        temppos(j, 1) = separar(0)
                        temppos(j, 2) = separar(0)
                        revrebar = -1
                        ItemColDesignControl = separar(0)
                    End If

                    temppos(j, 3) = -separar(4 + revrebar) / Unidades(7) & "," & separar(5 + revrebar) / Unidades(7) & "," & separar(6 + revrebar) / Unidades(7) & "," & separar(7 + revrebar) / Unidades(7) & "," & separar(8 + revrebar) / Unidades(7) & "," & separar(9 + revrebar) / Unidades(7) & ","

                    i = 1
                    While ItemColDesignControl = ItemColDesign1 And separar(2 + revrebar) = ItemColDesign2
                        If temporal + i > UBound(datalines, 1) Then
                            flag = -1
                            i += 1
                            Exit While
                        End If
                        separar = Split(datalines(temporal + i), vbTab)
                        ItemColDesignControl = If(SAP22, separar(0), separar(0) + separar(1))
                        i += 1
                    End While
                    separar = Split(datalines(temporal + i - 2), vbTab)
                    temppos(j, 3) = temppos(j, 3) & -separar(4 + revrebar) / Unidades(7) & "," & separar(5 + revrebar) / Unidades(7) & "," & separar(6 + revrebar) / Unidades(7) & "," & separar(7 + revrebar) / Unidades(7) & "," & separar(8 + revrebar) / Unidades(7) & "," & separar(9 + revrebar) / Unidades(7) & ","

                    ' Distinct combination names go into Col_ComboNames; the first block writes
                    ' slot 0 and later new names grow the array.
                    If Not cfgpoints.Contains(ItemColDesign2) And ItemColDesign2 <> "" Then
                        cfgpoints.Add(ItemColDesign2)
                        If temporal = 0 Then
                            Col_ComboNames(0) = ItemColDesign2
                        Else
                            ReDim Preserve Col_ComboNames(UBound(Col_ComboNames, 1) + 1)
                            Col_ComboNames(UBound(Col_ComboNames, 1)) = ItemColDesign2
                        End If
                    End If
                    temporal = temporal + i - 1
                    j = j + 1

                Loop

                ' The import stops here when Col_ComboNames ends with an upper bound of 0.
                If UBound(Col_ComboNames, 1) = 0 Then
                    MsgBox("No se encontraron combinaciones de carga para columnas!", MsgBoxStyle.Critical)
                    fEtabs.Close()
                    Exit Sub
                End If

                ' The selection arrays get one slot per column combination, and the special
                ' seismic list gets six fixed slots.
                ReDim EQ_Select.NonSeismicCases_Col(UBound(Col_ComboNames, 1))
                ReDim EQ_Select.SeismicSpecial_Col(5)
                ReDim EQ_Select.UnusedCombo_Col(UBound(Col_ComboNames, 1))

                Num_Combos(0) = UBound(Col_ComboNames, 1) + 1

                Dim HayRepetidas As Boolean = False
                Dim ListaRepetidas As String = Nothing
                ' Consecutive temppos rows with the same element name are joined into one string,
                ' and j2 counts the rows before the last of the run. Rows 1–3 equal and row 4
                ' different give j2 = 2 and move k to 4. The name is replaced with the chain
                ' head's story from DesignForcesNames column 3, so it can match DisCol column 1.
                While Not (temppos(k, 1) = "" Or temppos(k, 1) = Nothing Or k > UBound(temppos, 1))
                    j2 = 0
Rep:
                    If Not temppos(k + j2, 1) = temppos(k + j2 + 1, 1) Then
                        GoTo Sal
                    End If
                    tempvar(1, 1) = temppos(k + j2, 1)
                    tempvar(1, 2) = temppos(k + j2, 2)
                    For i = 1 To UBound(DesignForcesNames, 1)
                        If tempvar(1, 1) = DesignForcesNames(i, 1) And tempvar(1, 2) = DesignForcesNames(i, 0) Then
                            tempvar(1, 1) = DesignForcesNames(i, 3)
                            Exit For
                        End If
                    Next
                    tempvar(1, 3) = tempvar(1, 3) + temppos(k + j2, 3)
                    j2 = j2 + 1
                    GoTo Rep
Sal:
                    tempvar(1, 3) = tempvar(1, 3) + temppos(k + j2, 3)
                    ' Removes the trailing comma left by the last appended value.
                    tempvar(1, 3) = tempvar(1, 3).Remove(tempvar(1, 3).Length - 1)
                    For i = 1 To UBound(DisCol, 1)
                        ' The first DisCol row with the same name and level and an empty column 0
                        ' gets the string in columns 0 and 87. A matching row that is already
                        ' filled is reported as repeated, and the scan continues, so a later empty
                        ' match can still be filled.
                        If tempvar(1, 1) = DisCol(i, 1) And tempvar(1, 2) = DisCol(i, 16) And DisCol(i, 0) = Nothing Then
                            DisCol(i, 0) = tempvar(1, 3)
                            DisCol(i, 87) = tempvar(1, 3)
                            Exit For
                        ElseIf tempvar(1, 1) = DisCol(i, 1) And tempvar(1, 2) = DisCol(i, 16) And DisCol(i, 0) <> Nothing Then
                            FormularioPpal.Consola.AppendText("La columna " + temppos(k + j2, 1) + " del piso " & DisCol(i, 16) & " se encuentra repetida o con tramo doble." & vbNewLine)
                            ListaRepetidas = ListaRepetidas + "Columna " & DisCol(i, 1) & " del piso " & DisCol(i, 16) & vbNewLine
                            HayRepetidas = True
                        End If

                    Next
                    tempvar(1, 1) = Nothing
                    tempvar(1, 2) = Nothing
                    tempvar(1, 3) = Nothing
                    k = k + j2 + 1
                End While

                ' The repeated list is shown once in a message and in a minimized ConsolaForm.
                If HayRepetidas Then
                    MsgBox("Algunas columnas tienen nombres y pisos repetidos. Esto puede ocurrir cuando varios niveles tienen el mismo nombre o cuando dos tramos de la misma columna quedan en un solo nivel. Compruebe que las solicitaciones corresponden antes de diseñar.")
                    ConsolaForm.Show()
                    ConsolaForm.WindowState = FormWindowState.Minimized
                    ConsolaForm.Consola.AppendText(ListaRepetidas + vbNewLine)
                End If

            End If
        End If

        'Reading Piers
        If WSheetRange(1) > 0 Then

            ' WSheet1 fields used: 0 pier, 2 an element key, 3 story. MurosDisponibles and
            ' pierstorylist keep distinct values, while elemtype2 keeps every "pier,key,story"
            ' line.
            Dim LinesWSheet1() As String = File.ReadAllLines(SysVar(10) & "WSheet1.txt")
            Dim pierlist As New ArrayList
            Dim pierstorylist As New ArrayList
            Dim elemtype2 As New ArrayList
            Dim pierconfig As New ArrayList
            Dim pierloads As New ArrayList
            temporal = 1
            For k = 0 To UBound(LinesWSheet1, 1)
                separar = Split(LinesWSheet1(k), vbTab)
                If Not MurosDisponibles.Contains(separar(3)) Then
                    MurosDisponibles.Add(separar(3))
                End If
                If Not pierlist.Contains(separar(0)) Then
                    pierlist.Add(separar(0))
                End If
                If Not pierstorylist.Contains(separar(0) + "," + separar(3)) Then
                    pierstorylist.Add(separar(0) + "," + separar(3))
                End If
                elemtype2.Add(separar(0) + "," + separar(2) + "," + separar(3))
            Next
            ' WallMain has 30 rows and one column per pier-story pair, with column 0 empty. Pairs
            ' are added in reverse list order, so ["P1,S1", "P1,S2"] gives column 1 = P1/S2 and
            ' column 2 = P1/S1.
            ReDim WallMain(29, 0)
            Dim AuxVar() As String
            For k = pierstorylist.Count - 1 To 0 Step -1
                ReDim Preserve WallMain(29, UBound(WallMain, 2) + 1)
                AuxVar = Split(pierstorylist(k), ",")
                WallMain(0, UBound(WallMain, 2)) = AuxVar(1) 'story lable
                WallMain(1, UBound(WallMain, 2)) = AuxVar(0) 'Pier lable
            Next


            'Reading configuration of each pier
            Dim LinesWSheet2() As String = File.ReadAllLines(SysVar(10) & "WSheet2.txt")
            For k = 0 To UBound(LinesWSheet2, 1)
                separar = Split(LinesWSheet2(k), vbTab)
                If Etabs18 Then
                    ' The third field is stored multiplied by 1000 inside the text key, so the
                    ' same value read twice is kept only once.
                    If Not pierconfig.Contains(separar(0) + "," + separar(2) + "," & separar(3) * 1000) Then
                        pierconfig.Add(separar(0) + "," + separar(2) + "," & separar(3) * 1000) 'building story, Pier location in the story
                    End If
                Else
                    If Not pierconfig.Contains(separar(0) + "," + separar(1) + "," & separar(3) * 1000) Then
                        pierconfig.Add(separar(0) + "," + separar(1) + "," & separar(3) * 1000) 'building story, Pier config story, Pier location in the story
                    End If
                End If
            Next

            'Reading Piers location and thickness
            Dim LinesWSheet3() As String = File.ReadAllLines(SysVar(10) & "WSheet3.txt")
            ' Etabs18 rows typed "Slab" are skipped. Each other row finds its pier-story column
            ' through the first elemtype2 entry with the same pier and key, then the first
            ' pierconfig entry keyed by field 3.
            For k = 0 To UBound(LinesWSheet3, 1)
                separar = Split(LinesWSheet3(k), vbTab)
                If Etabs18 Then
                    If separar(4) = "Slab" Then
                        Continue For
                    End If
                End If
                For j = 0 To elemtype2.Count - 1
                    AuxVar = Split(elemtype2(j), ",")
                    If AuxVar(0) = separar(0) And AuxVar(1) = separar(2) Then
                        AuxVar = Split(elemtype2(j), ",")

                        For i = 1 To UBound(WallMain, 2)
                            If AuxVar(0) = WallMain(1, i) And AuxVar(2) = WallMain(0, i) Then
                                For i2 As Integer = 0 To pierconfig.Count - 1
                                    AuxVar = Split(pierconfig(i2), ",")
                                    If AuxVar(0) = separar(3) Then
                                        ' The stored value is divided by 10; a sheet value of 0.3
                                        ' becomes 300 in pierconfig and 30 here. Row 22 gets the
                                        ' Mat value of the configuration's material.
                                        WallMain(21, i) = AuxVar(2) / 10 'WallMain(21,x)= WallLenght
                                        'Finding Mat
                                        For i3 As Integer = 0 To UBound(Mat, 1)
                                            If Mat(i3, 1) = AuxVar(1) Then
                                                WallMain(22, i) = Mat(i3, 2)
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

            'Map Pier Location
            Dim LinesWSheet4() As String = File.ReadAllLines(SysVar(10) & "WSheet4.txt")
            ' The location key is fields 1 and 0 with Etabs18, or fields 0 and 2 otherwise. Row 18
            ' gets field 3, or four points joined by "; " when Etabs19 or Etabs20 is set.
            For k = 0 To UBound(LinesWSheet4, 1)
                separar = Split(LinesWSheet4(k), vbTab)
                Dim pierloc As String
                If Etabs18 Then
                    pierloc = separar(1) + "," + separar(0)
                Else
                    pierloc = separar(0) + "," + separar(2)
                End If

                For j = 0 To elemtype2.Count - 1
                    AuxVar = Split(pierloc, ",")
                    Dim AuxVar2() As String = Split(elemtype2(j), ",")

                    If AuxVar2(0) = AuxVar(0) And AuxVar2(1) = AuxVar(1) Then
                        AuxVar = Split(elemtype2(j), ",")
                        For i = 1 To UBound(WallMain, 2)
                            If AuxVar(0) = WallMain(1, i) And AuxVar(2) = WallMain(0, i) Then
                                WallMain(18, i) = separar(3)
                                If Etabs19 Or Etabs20 Then
                                    WallMain(18, i) = separar(3) + "; " + separar(4) + "; " + separar(5) + "; " + separar(6)
                                End If
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next

            ' Each point in row 18 is looked up in MatEtabs. Row 18 becomes the smallest third
            ' value and row 20 the span; points at 0 and 3.5 give 0 and 3.5. With no match, min
            ' stays 999 and max −999, so row 20 becomes −1998.
            For i = 1 To UBound(WallMain, 2)

                Dim max As Double = -999
                Dim min As Double = 999
                Dim delim As String
                If Etabs18 Then
                    delim = "; "
                Else
                    delim = ";"
                End If
                Dim aux() As String = Split(WallMain(18, i), delim)
                For i2 As Integer = 0 To UBound(aux)
                    For ii As Integer = 0 To UBound(MatEtabs, 2)
                        If MatEtabs(0, ii) = aux(i2) And MatEtabs(0, ii) <> Nothing Then
                            If CDbl(MatEtabs(3, ii)) < min Then
                                min = MatEtabs(3, ii)
                            End If
                            If CDbl(MatEtabs(3, ii)) > max Then
                                max = MatEtabs(3, ii)
                            End If
                            Exit For
                        End If
                    Next
                Next
                WallMain(18, i) = min
                WallMain(20, i) = max - min

            Next

            ' WSheet5 field 2 gives the combination; a new name fills Muro_ComboNames slot 0 if
            ' that is the only, empty slot, and otherwise grows the array.
            Dim LinesWSheet5() As String = File.ReadAllLines(SysVar(10) & "WSheet5.txt")
            For k = 0 To UBound(LinesWSheet5, 1)
                separar = Split(LinesWSheet5(k), vbTab)
                If Not pierloads.Contains(separar(2)) Then
                    pierloads.Add(separar(2))
                    If UBound(Muro_ComboNames, 1) = 0 And Muro_ComboNames(0) = "" Then
                        Muro_ComboNames(0) = separar(2)
                    Else
                        ReDim Preserve Muro_ComboNames(UBound(Muro_ComboNames, 1) + 1)
                        Muro_ComboNames(UBound(Muro_ComboNames, 1)) = separar(2)
                    End If
                End If

                For i = 1 To UBound(WallMain, 2)
                    If separar(0) = WallMain(1, i) And separar(1) = WallMain(0, i) Then
                        ' "Top" rows fill rows 5, 6, 7, 11, 12 and 13, and all other rows fill 2,
                        ' 3, 4, 8, 9 and 10. Each value is divided by 10 and appended with a
                        ' comma, and field 4 is negated, so 250 becomes "-25,".
                        If separar(3) = "Top" Then
                            WallMain(5, i) = WallMain(5, i) & (-separar(4) / 10) & ","
                            WallMain(6, i) = WallMain(6, i) & (separar(5) / 10) & ","
                            WallMain(7, i) = WallMain(7, i) & (separar(9) / 10) & ","
                            WallMain(11, i) = WallMain(11, i) & (separar(6) / 10) & ","
                            WallMain(12, i) = WallMain(12, i) & (separar(8) / 10) & ","
                            WallMain(13, i) = WallMain(13, i) & (separar(7) / 10) & ","
                        Else
                            WallMain(2, i) = WallMain(2, i) & (-separar(4) / 10) & ","
                            WallMain(3, i) = WallMain(3, i) & (separar(5) / 10) & ","
                            WallMain(4, i) = WallMain(4, i) & (separar(9) / 10) & ","
                            WallMain(8, i) = WallMain(8, i) & (separar(6) / 10) & ","
                            WallMain(9, i) = WallMain(9, i) & (separar(8) / 10) & ","
                            WallMain(10, i) = WallMain(10, i) & (separar(7) / 10) & ","
                        End If
                        Exit For
                    End If
                Next
            Next
            ' The pier selection arrays get one slot per pier combination, and the special seismic
            ' list gets six fixed slots.
            ReDim EQ_Select.NonSeismicCases_Muro(UBound(Muro_ComboNames, 1))
            ReDim EQ_Select.SeismicSpecial_Muro(5)
            ReDim EQ_Select.UnusedCombo_Muro(UBound(Muro_ComboNames, 1))

            ' A pier with no bottom forces in row 2 ends the import; otherwise the trailing comma
            ' is removed from each of rows 2–13.
            For i = 1 To UBound(WallMain, 2)
                If WallMain(2, i) = Nothing Then
                    MsgBox("Error al obtener las fuerzas de diseño de 'Piers'", MsgBoxStyle.Critical)
                    fEtabs.Close()
                    Exit Sub
                End If
                For i2 As Integer = 2 To 13
                    WallMain(i2, i) = WallMain(i2, i).Remove(WallMain(i2, i).Length - 1)
                Next
            Next


            'Design

            Dim LinesWSheet6() As String = File.ReadAllLines(SysVar(10) & "WSheet6.txt")
            ' An empty or single-line sheet is only warned about; the read continues.
            If UBound(LinesWSheet6, 1) < 1 Then
                MsgBox("Sin diseños de muro")
            End If

            Dim revNewEta As Boolean = False
            Dim revNoSaltoComas As Boolean = True
            Dim SaltoComas As String = Nothing

            ' WSheet6 lines come in pairs: line k holds the design values (vars) and line k + 1
            ' the reinforcing layout (colbuild). An unpaired last line is skipped.
            For k = 0 To UBound(LinesWSheet6, 1) - 1 Step 2
                Dim vars() As String = Split(LinesWSheet6(k), vbTab)
                Dim colbuild() As String = Split(LinesWSheet6(k + 1), vbTab)

                ' Starts at column 0, the empty one, and fills every column whose pier and story
                ' match the line.
                For i = 0 To UBound(WallMain, 2)
                    If vars(0) = WallMain(1, i) And vars(1) = WallMain(0, i) Then
                        Dim iX1, iX2, iY1, iY2, iAs, iRho As Integer
                        If Not Etabs18 Then
                            iX1 = 10
                            iX2 = 12
                            iY1 = 11
                            iY2 = 13
                            iAs = 14
                            iRho = 7
                        Else
                            iX1 = 10
                            iX2 = 12
                            iY1 = 11
                            iY2 = 13
                            iAs = 14
                            iRho = 7
                            ' Etabs19 or Etabs20 moves the steel field to 16; other Etabs18 lines
                            ' with more than 28 fields only raise a warning.
                            If Etabs19 Or Etabs20 Then
                                iAs = 16
                            Else
                                If UBound(vars, 1) > 27 Then
                                    MsgBox("La hoja que contiene el diseño de 'Piers' contiene información de diseño no convencional.", MsgBoxStyle.Critical)
                                End If
                            End If
                        End If

                        ' The For bound is evaluated once. If "Top Leg" appears at field j other
                        ' than iX1 − 1, the coordinate fields shift to j+1 to j+4; at j = 7 they
                        ' become 8, 9, 10 and 11. The pier's steel values are then forced to 0.25
                        ' and 0.001, and it is listed for the message below.
                        For j = 6 To iX1
                            If InStr(vars(j), "Top Leg") > 0 Then
                                If Not j = iX1 - 1 Then
                                    colbuild(iRho) = 0.25
                                    vars(iRho) = 0.25
                                    colbuild(iAs) = 0.001
                                    vars(iAs) = 0.001
                                    iX1 = j + 1
                                    iX2 = j + 3
                                    iY1 = j + 2
                                    iY2 = j + 4
                                    revNoSaltoComas = False
                                    SaltoComas = SaltoComas + " Pier " + colbuild(1) + " Nivel " + colbuild(0) + vbNewLine
                                End If
                                Exit For
                            End If
                        Next
                        ' The four end coordinates are divided by Unidades(1); a non-"Uniform"
                        ' layout only shows a warning.
                        WallMain(14, i) = vars(iX1) / Unidades(1)
                        WallMain(16, i) = vars(iX2) / Unidades(1)

                        If Not colbuild(3) = "Uniform" Then
                            MsgBox("El refuerzo de los muros debe estar en Uniform Reinforcing!", MsgBoxStyle.Exclamation)
                        End If

                        WallMain(15, i) = vars(iY1) / Unidades(1)
                        WallMain(17, i) = vars(iY2) / Unidades(1)

                        ' Distance between the two ends times 100, rounded to one decimal; ends
                        ' (0,0) and (3,4) give 500.0.
                        WallMain(19, i) = Math.Round((((WallMain(16, i) - WallMain(14, i)) ^ 2 + (WallMain(17, i) - WallMain(15, i)) ^ 2) ^ 0.5) * 100, 1)
                        ' The steel value is divided by row 21 and by Unidades(6).
                        WallMain(23, i) = vars(iAs) / WallMain(21, i) / Unidades(6) 'rho vertical
                        WallMain(24, i) = 0
                        ' Percentage / 100 × row 19 × row 21, rounded to two decimals; 0.25, 500
                        ' and 30 give 37.5. Row 25 uses the layout line and row 28 the design
                        ' line.
                        WallMain(25, i) = Math.Round(colbuild(iRho) / 100 * WallMain(19, i) * WallMain(21, i), 2) 'area vertical barrs
                        WallMain(26, i) = 0
                        WallMain(27, i) = "-"
                        WallMain(28, i) = Math.Round(vars(iRho) / 100 * WallMain(19, i) * WallMain(21, i), 2) 'Area horizontal barts
                        WallMain(29, i) = 0
                    End If
                Next

            Next

            If Not revNoSaltoComas Then
                MsgBox("Existen muros con problemas de diseño o con datos incorrectos: " + vbNewLine + SaltoComas, MsgBoxStyle.Exclamation)
            End If

            ' Number of distinct pier combinations, the counterpart of Num_Combos(0) for columns.
            Num_Combos(1) = pierloads.Count

        End If

        ' Reached only when no early Exit Sub ran; the final state flags are set and the reader is
        ' released.
        FormularioPpal.ColumnStatusLabel.Text = "Listo"

        DrawOnPanel = True
        FormularioPpal.LastSave(2) = "archivo"
        fEtabs.Dispose()

    End Sub


End Module
