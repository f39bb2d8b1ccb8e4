' Reads a plain-text structural design report into the module's shared arrays: node data,
' materials, sections, wall forces and wall design, column design results and column end forces.
' One pass over the lines finds each table by a header string and reads its body at a fixed row
' offset below that header, so the offsets are tied to the report layout. Tables that index into
' others are read in file order: the wall design table looks up Mat during the pass, and the
' out-of-plane and wall design tables fill WallMain columns created by the in-plane wall table.
' After the pass, pairs of column result rows become DisCol rows. These rows are then matched to
' node and tension rows, grouped into the Columnas list, and given comma-joined end-force strings
' from a second scan. Problems are reported through message boxes and the console, and any
' exception ends in one Catch that reports a read error.
Imports System.ComponentModel
Imports System.IO
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Control
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Math
Imports Color = System.Drawing.Color
Imports System.Resources
Imports System.ComponentModel.Design
Imports DXFGO.VB.DXF
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Azure.Storage.Blobs.Models
Imports Azure.Storage.Blobs
Imports devDept.Graphics.Objects
Imports devDept.Serialization
Imports Microsoft.VisualBasic.Devices
Imports System.Security.Permissions
Imports System.Drawing.Drawing2D
Imports System.Net.WebRequestMethods
Imports System.IO.Compression
Imports File = System.IO.File
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.Cryptography

Partial Module ColumnsModule

    ''' <summary>
    ''' File1 is typed Object, so its FileName property is read late-bound; any object exposing
    ''' FileName works, such as a file dialog. The Sub returns nothing: its results are module-level
    ''' arrays it resizes and fills, namely Sec, Mat, WallMain, DisCol, Columnas,
    ''' InformacionTipologia, MurosDisponibles, Num_Combos and the EQ_Select arrays.
    ''' </summary>
    Sub ReporteRCB_Columnas(File1 As Object)
        Dim lines(0 To 0) As String
        Dim lineNumber As Long
        Dim row1 As Integer
        Dim row2 As Integer
        Dim row As Integer
        Dim line As String = Nothing
        Dim words() As String
        ' Keeps this starting upper bound of 1 unless a column design table is found; the UBound
        ' check after the line pass relies on that to skip all column processing.
        Dim ColumnSteel(1, 1) As Object
        Dim varr() As Object
        Dim indice As Integer
        Dim flag As Boolean
        Dim ColType As Boolean = False
        Dim Section1 As Integer = 0
        Dim Rebar As Double = 0
        Dim Reactivity As Double = 0
        Dim bsize As Double = 0
        Dim hsize As Double = 0
        Dim CalibreShear As String = Nothing
        Dim store As Integer = 1
        Dim WarningInsufficientSection As Boolean = False
        ' One column per node read from the node table, with entries 0 to 4 holding that row's
        ' five fields: name, level and three values that walls and columns copy. Column 0 stays
        ' empty because columns are only ever appended after it.
        Dim LoadCases(4, 0) As Object
        ' Pairs of a 'name/story' key and the seventh field of each row of the COLUMNS table;
        ' column 0 is left empty because rows are appended after it.
        Dim ReactivityTension(1, 0) As Object
        ' Sign factor for the column end forces: every value except the first and seventh of each
        ' combination is multiplied by it, so with -1 those ten values change sign.
        Dim Escala As Integer = -1
        ' enc collects node keys that were already present in nameColum, so a key seen three times
        ' appears twice in enc.
        Dim enc As System.Collections.ArrayList = New System.Collections.ArrayList()
        Dim nameColum As System.Collections.ArrayList = New System.Collections.ArrayList()
        Dim CombosCount As Integer
        Dim ExtraRow As Integer
        Dim temp() As String
        Dim Array1() As String
        Dim varrNext() As Object
        Dim NameH As Integer
        Dim FK As Integer
        Try
            ' Row capacity of Sec and Mat comes from SysVar(7). When a table has more rows, the
            ' code doubles SysVar(7) and leaves, so the next call re-dimensions both arrays at the
            ' larger size.
            ReDim Sec(SysVar(7), 7)
            ReDim Mat(SysVar(7), 3)
            ' WallMain holds one column per wall and story with 30 entries each. Starting at (29,
            ' 0) leaves column 0 empty, so the first wall lands in column 1, which the
            ' out-of-plane and wall design passes assume when they count from 1.
            ReDim WallMain(29, 0)
            MurosDisponibles.Clear()
            FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbCrLf)
            archivo = File1.FileName
            FormularioPpal.Consola.AppendText(archivo + vbCrLf)
            ' Opening and closing a reader makes a missing or unreadable file raise an exception
            ' here, before any status text changes, and sends control to the Catch block.
            Dim sr1 As StreamReader = New StreamReader(archivo)
            sr1.Close()

            lineNumber = 1
            row1 = 1
            row2 = 1
            row = 1
            flag = False
            ReDim lines(0 To 0)
            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."
            FormularioPpal.ColumnsStatus.Update()
            ' ReadAllLines gives a zero-based array, and every scan below starts at index 1. Each
            ' table body is read at a fixed offset from its header line, so an offset past the end
            ' raises an exception that the Catch handles.
            lines = File.ReadAllLines(archivo)

            FormularioPpal.ColumnStatusLabel.Text = "Organizando información"

            FormularioPpal.Consola.AppendText("Lineas de diseño del archivo:" & UBound(lines) & vbCrLf)
            ' Single pass over the report: each If below tests the current line for one table
            ' header. The table body is then read with FK as the offset from that header while
            ' lineNumber stays put, so tables are handled in the order they appear in the file.
            For lineNumber = 1 To UBound(lines)
                words = Split(lines(lineNumber), Chr(32))
                ' Node table: rows start five lines below the header and run until a line
                ' containing the materials header. A row with ten fields holds two nodes side by
                ' side and adds two LoadCases columns, a row with five fields adds one, and any
                ' other row is ignored.
                If InStr(lines(lineNumber), "N O D E    D A T A") > 0 Then
                    FK = 5
                    While (InStr(lines(lineNumber + FK), "M A T E R I A L S") <= 0)
                        words = Split(lines(lineNumber + FK), Chr(32))
                        varr = ArrangeIT(words)
                        If (UBound(varr) = 9) Then
                            ' Two columns are added at once: the first node goes to the
                            ' second-to-last column and the second node to the last one.
                            ReDim Preserve LoadCases(4, UBound(LoadCases, 2) + 2)
                            LoadCases(0, UBound(LoadCases, 2) - 1) = varr(0)
                            LoadCases(1, UBound(LoadCases, 2) - 1) = varr(1)
                            LoadCases(2, UBound(LoadCases, 2) - 1) = varr(2)
                            LoadCases(3, UBound(LoadCases, 2) - 1) = varr(3)
                            LoadCases(4, UBound(LoadCases, 2) - 1) = varr(4)
                            LoadCases(0, UBound(LoadCases, 2)) = varr(5)
                            LoadCases(1, UBound(LoadCases, 2)) = varr(6)
                            LoadCases(2, UBound(LoadCases, 2)) = varr(7)
                            LoadCases(3, UBound(LoadCases, 2)) = varr(8)
                            LoadCases(4, UBound(LoadCases, 2)) = varr(9)
                            ' Each node is keyed as name_level, and a key already present goes to
                            ' enc for the report below. Duplicates are still stored in LoadCases;
                            ' the column matching later stops at the first match, while the wall
                            ' matching keeps the last one.
                            If nameColum.Contains(varr(0) & "_" & varr(1)) = False Then
                                nameColum.Add(varr(0) & "_" & varr(1))
                            Else
                                enc.Add(varr(0) & "_" & varr(1))
                            End If
                            If nameColum.Contains(varr(5) & "_" & varr(6)) = False Then
                                nameColum.Add(varr(5) & "_" & varr(6))
                            Else
                                enc.Add(varr(5) & "_" & varr(6))
                            End If
                        ElseIf (UBound(varr) = 4) Then
                            ReDim Preserve LoadCases(4, UBound(LoadCases, 2) + 1)
                            LoadCases(0, UBound(LoadCases, 2)) = varr(0)
                            LoadCases(1, UBound(LoadCases, 2)) = varr(1)
                            LoadCases(2, UBound(LoadCases, 2)) = varr(2)
                            LoadCases(3, UBound(LoadCases, 2)) = varr(3)
                            LoadCases(4, UBound(LoadCases, 2)) = varr(4)
                            If nameColum.Contains(varr(0) & "_" & varr(1)) = False Then
                                nameColum.Add(varr(0) & "_" & varr(1))
                            Else
                                enc.Add(varr(0) & "_" & varr(1))
                            End If
                        End If
                        FK += 1
                    End While
                    ' The repeated keys are split back on '_' and listed one per line, e.g. the
                    ' key A-1_P2 is shown as 'A-1 Nivel: P2'.
                    If enc.Count > 0 Then
                        Dim salida As String = Nothing
                        For Each header In enc
                            temp = Split(header, "_")
                            salida = salida & temp(0) & " Nivel: " & temp(1) & vbCrLf
                        Next

                        MsgBox("Los siguientes nodos se encuentran repetidos. Esto puede generar problemas para identificar elementos. " & vbCrLf _
                               & "Para corregir esto cambie el nombre de los ejes que cruzan el nodo o dibuje un eje adicional en caso de que el nodo solo tenga un eje que lo cruza" & vbCrLf & vbCrLf & salida, MsgBoxStyle.Exclamation)
                    End If

                End If


                ' Materials table: rows start five lines below the header and stop at the first
                ' row whose first field is not numeric. Each row fills Mat(row2, 0..3) from its
                ' first four fields, with row2 starting at 1, so Mat row n is the n-th material in
                ' the file. Later lookups use the material number from the report directly as this
                ' row index.
                If InStr(lines(lineNumber), "REINFORCED CONCRETE") > 0 Then
                    FK = 0
                    While True
                        words = Split(lines(lineNumber + 5 + FK), Chr(32))
                        varr = ArrangeIT(words)
                        If Not IsNumeric(varr(0)) Then Exit While

                        ' With SysVar(7) = 50, a 51st material triggers the message, SysVar(7)
                        ' becomes 100 and the Sub leaves without finishing, so the file has to be
                        ' loaded again.
                        If row2 > SysVar(7) Then
                            MsgBox("Demasiados materiales! En el archivo exiten más de " & SysVar(7) & " materiales. El vector de materiales se ha establecido en " & SysVar(7) * 2 & " materiales. Vuelva a cargar el archivo.", MsgBoxStyle.Critical)
                            SysVar(7) = SysVar(7) * 2
                            Exit Sub
                        End If

                        For k = 0 To 3
                            Mat(row2, k) = varr(k)
                        Next

                        ' Column 2 is the f'c value, which the prompt asks for in kg/cm2 with 210
                        ' as the default. If the file gives a non-numeric value the user types one
                        ' in, and an empty answer, as from Cancel, aborts the whole read.
                        If Not IsNumeric(Mat(row2, 2)) Then
                            Mat(row2, 2) = InputBox("Ingrese f'c (kg/cm2) del material " & Mat(row2, 0) & "NAME: " & Mat(row2, 1), "Error al determinar f'c", 210)
                            If Mat(row2, 2) = "" Then
                                Exit Sub
                            End If
                        End If

                        row2 = row2 + 1
                        FK = FK + 1
                    End While
                End If

                ' Section table: rows begin eight lines below the header and end at the first
                ' non-numeric first field. Fields 0 to 4 go to Sec(row, 0..4) and field 9 goes to
                ' Sec(row, 6). The words Rectang and Oval are replaced by the type names that the
                ' column area calculation compares against.
                If InStr(lines(lineNumber), "C O L U M N    S E C T I O N S") > 0 Then
                    FK = 0
                    While True
                        words = Split(lines(lineNumber + 8 + FK), Chr(32))
                        varr = ArrangeIT(words)
                        If Not IsNumeric(varr(0)) Then Exit While

                        If row > SysVar(7) Then
                            MsgBox("Demasiadas secciones! En el archivo exiten más de " & SysVar(7) & " secciones. El vector de secciones se ha establecido en " & SysVar(7) * 2 & " secciones. Vuelva a cargar el archivo.", MsgBoxStyle.Critical)
                            SysVar(7) = SysVar(7) * 2
                            Exit Sub
                        End If

                        For k = 0 To 4


                            If varr(k) = "Rectang" Then
                                varr(k) = "Concrete Rectangular"
                            End If
                            If varr(k) = "Oval" Then
                                varr(k) = "Concrete Circle"
                            End If
                            Sec(row, k) = varr(k)
                        Next

                        Sec(row, 6) = varr(9)

                        ' Fields 3 and 4 must be numeric, and a section name containing a space
                        ' shifts the fields and fails this test. End stops the whole application,
                        ' not just this Sub.
                        If Not IsNumeric(Sec(row, 3)) Or Not IsNumeric(Sec(row, 4)) Then
                            MsgBox("Error en archivo txt en las secciones. Asegurese de que los nombres de las secciones no tengan espacios.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error al determinar base y altura")
                            End
                        End If

                        ' Rectangular sections get their name replaced by base x height, e.g.
                        ' fields 3 = 30 and 4 = 50 give the name 30x50.
                        If Sec(row, 2) = "Concrete Rectangular" Then
                            Sec(row, 1) = Sec(row, 3) & "x" & Sec(row, 4)
                        End If

                        row = row + 1
                        FK = FK + 1
                    End While
                End If

                ' COLUMNS table: rows start six lines below the header. A single blank row is
                ' skipped, and only two blank rows in succession end the table. Each filled row
                ' adds a key 'name/story' from fields 0 and 1 and keeps field 6, which later goes
                ' to DisCol column 74.
                If InStr(lines(lineNumber), "    COLUMNS") > 0 Then
                    FK = 0
                    While True
                        words = Split(lines(lineNumber + 6 + FK), Chr(32))
                        varr = ArrangeIT(words)
                        If varr(0) = "" Then
                            Array1 = Split(lines(lineNumber + 6 + FK + 1), Chr(32))
                            varrNext = ArrangeIT(Array1)
                            If varrNext(0) = "" Then
                                Exit While
                            End If
                        Else
                            ReDim Preserve ReactivityTension(1, UBound(ReactivityTension, 2) + 1)
                            ReactivityTension(0, UBound(ReactivityTension, 2)) = varr(0) & "/" & varr(1)
                            ReactivityTension(1, UBound(ReactivityTension, 2)) = varr(6)
                        End If

                        FK = FK + 1

                    End While
                End If

                ' First of two handlers for this header; this one only measures the table. It
                ' counts rows from nine lines below the header up to the first blank line, and the
                ' next handler reads each wall as a block of that many rows plus one separator
                ' line, so the count is taken as the number of load combinations. A wall name
                ' alone on its own row is taken off the count, e.g. 1 name row plus 4 data rows
                ' gives FK = 5 and CombosCount = 4.
                If InStr(lines(lineNumber), "Wall End Forces") > 0 Then
                    FK = 0
                    ExtraRow = 0
                    While True
                        words = Split(lines(lineNumber + 9 + FK), Chr(32))
                        varr = ArrangeIT(words)
                        If varr(0) = "" Then
                            Exit While
                        End If

                        ' A row with a single field is a wall name on its own line; the next row
                        ' must hold data, otherwise the read stops and reports the row.
                        If UBound(varr) = 0 And varr(0) <> "" Then
                            words = Split(lines(lineNumber + 9 + FK + 1), Chr(32))
                            varr = ArrangeIT(words)
                            ExtraRow = 1
                            If varr(0) = "" Then
                                MsgBox("Error en el archivo en la información de muros (Wall end forces). Revise a fila " & lineNumber + 9 + FK + 1, MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                        End If
                        FK = FK + 1
                    End While
                    CombosCount = FK - ExtraRow
                    ' Num_Combos(1) and the EQ_Select arrays are sized from this count here, but
                    ' when a column design table exists they are sized again from the column
                    ' end-force count at the end of the Sub.
                    Num_Combos(1) = CombosCount
                    ReDim EQ_Select.NonSeismicCases_Col(CombosCount)
                    ReDim EQ_Select.SeismicSpecial_Col(5)
                    ReDim EQ_Select.UnusedCombo_Col(CombosCount)

                    ReDim EQ_Select.NonSeismicCases_Muro(CombosCount)
                    ReDim EQ_Select.SeismicSpecial_Muro(5)
                    ReDim EQ_Select.UnusedCombo_Muro(CombosCount)

                    ReDim EQ_Select.NonSeismicCases_Viga(CombosCount)
                    ReDim EQ_Select.SeismicSpecial_Viga(5)
                    ReDim EQ_Select.UnusedCombo_Viga(CombosCount)
                End If

                ' Second handler for the same header: it turns each wall group into a new WallMain
                ' column. The first row gives the wall name and story. When the name is alone on
                ' its row, FK moves one row down, the story comes from the first field of that
                ' next row, and the force rows start there.
                If InStr(lines(lineNumber), "Wall End Forces") > 0 Then 'Detecta el comando que desea leer
                    FK = 0
                    Dim row3 As Integer
                    Dim temp4 As String
                    Dim ForceSects4() As String = New String(5) {}
                    Dim StoryName As String = Nothing
                    'Esta es una sección que verifica que la información en efecto corresponda a lo esperado

                    While True
                        'encuentra la columna de la información que obtiene los nombres de las celdas
                        words = Split(lines(lineNumber + 9 + FK), Chr(32))
                        varr = ArrangeIT(words)
                        temp4 = varr(0)
                        'verifica si el nombre de la columna
                        If UBound(varr) > 0 Then
                            StoryName = varr(1)
                        End If
                        If varr(0) = "" Then
                            Exit While
                        End If

                        If UBound(varr) = 0 And varr(0) <> "" Then
                            FK = FK + 1
                            temp4 = varr(0)
                            words = Split(lines(lineNumber + 9 + FK), Chr(32))
                            varr = ArrangeIT(words)
                            If varr(0) = "" Then
                                MsgBox("Error en el archivo en la información de muros (Wall end forces). Revise a fila " & lineNumber + 9 + FK + 1, MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                            StoryName = varr(0)
                        End If

                        ' Reset for each wall so that each group's lists start empty.
                        ForceSects4 = New String(5) {}
                        For row3 = 0 To CombosCount - 1
                            words = Split(lines(lineNumber + 9 + FK + row3), Chr(32))
                            varr = ArrangeIT(words)

                            ' Only the last six fields of each row are used, counted back from the
                            ' end, so extra leading fields such as the name do not shift them.
                            ' Fields 0 and 3 keep their sign and the other four are negated. Each
                            ' builds a comma-joined list with one value per combination, e.g. two
                            ' rows whose first value is 5 and 7 give '5,7,' before the trailing
                            ' comma is cut.
                            Dim first As Integer = UBound(varr) - 5
                            For A = 0 To 5
                                If A = 0 Or A = 3 Then
                                    ForceSects4(A) = ForceSects4(A) & varr(first + A) & ","
                                Else
                                    ForceSects4(A) = ForceSects4(A) & (varr(first + A) * -1) & ","
                                End If
                            Next
                        Next

                        ' Wall names must contain no ':' and exactly one '(', and are read as
                        ' base(first-second); anything else stops the read with a message. A name
                        ' whose parenthesised part has no '-' raises an exception at the following
                        ' splits and ends in the Catch handler.
                        If InStr(temp4, ":") > 0 Then
                            MsgBox("El muro " & temp4 & " No se encuentra bien nombrado. Asegúrese de que cuenta con un eje que atraviese el muro.", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        ReDim Preserve WallMain(29, UBound(WallMain, 2) + 1)
                        WallMain(0, UBound(WallMain, 2)) = temp4 ' Muro
                        WallMain(1, UBound(WallMain, 2)) = StoryName ' Nivel

                        Dim temp2() As String
                        Dim temp1 As String = Nothing

                        temp2 = Split(temp4, "(")
                        If Not UBound(temp2) = 1 Then
                            MsgBox("El muro " & temp4 & " No se encuentra bien nombrado. Asegúrese de que cuenta con un eje que atraviese el muro.", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        temp1 = temp2(0) 'Muro (_)
                        temp2 = Split(temp2(1), "-")
                        Dim temp3 As String = temp2(0)
                        temp2 = Split(temp2(1), ")")
                        Dim temp5 As String = temp2(0)
                        ' Builds the four spellings a node name can take for each end of the wall.
                        ' For a wall M1(A-3), the first end gives M1-A, A-M1, M1:A and A:M1, and
                        ' the second end gives M1-3, 3-M1, M1:3 and 3:M1.
                        Dim tempx As String = temp1 & "-" & temp3 & " " & temp3 & "-" & temp1 & " " & temp1 & ":" & temp3 & " " & temp3 & ":" & temp1
                        Dim tempx1 As String = temp1 & "-" & temp5 & " " & temp5 & "-" & temp1 & " " & temp1 & ":" & temp5 & " " & temp5 & ":" & temp1

                        Dim word_DZ() As String = Split(tempx, " ")
                        Dim word_DZ1() As String = Split(tempx1, " ")

                        ' The wall's level is the part of the story before the first '-', so a
                        ' story P1-P2 matches nodes on level P1. An empty part, caused by a
                        ' leading, trailing or doubled '-', only raises a warning and the read
                        ' continues.
                        Dim words4() As String = Split(StoryName, "-") 'Nombre del nivel del muro
                        For A = 0 To UBound(words4)
                            'This function here verifies the story names are fine
                            If words4(A) = "" Then MsgBox("Existen niveles con signos no permitidos. Por favor cambie los nombres para que no contengan comas, signos o caracteres especiales", MsgBoxStyle.Exclamation)
                        Next

                        ' Node lookup: a node matching the first end fills WallMain rows 14, 15
                        ' and 18 with the node's three values, and a match on the second end fills
                        ' rows 16 and 17. The loops do not stop at a match, so with repeated node
                        ' keys the last matching LoadCases column wins. Both inner loops use
                        ' word_DZ's bound, which equals word_DZ1's since each holds four entries.
                        For k = 0 To UBound(LoadCases, 2)
                            For NN = 0 To UBound(word_DZ)
                                If word_DZ(NN) = LoadCases(0, k) And LoadCases(1, k) = words4(0) Then
                                    WallMain(14, UBound(WallMain, 2)) = LoadCases(2, k)
                                    WallMain(15, UBound(WallMain, 2)) = LoadCases(3, k)
                                    WallMain(18, UBound(WallMain, 2)) = LoadCases(4, k)

                                End If
                            Next
                            For NN = 0 To UBound(word_DZ)
                                If word_DZ1(NN) = LoadCases(0, k) And LoadCases(1, k) = words4(0) Then
                                    WallMain(16, UBound(WallMain, 2)) = LoadCases(2, k)
                                    WallMain(17, UBound(WallMain, 2)) = LoadCases(3, k)

                                End If
                            Next
                        Next

                        ' MurosDisponibles gets each wall name once, even when the same wall is
                        ' read for several stories.
                        If Not MurosDisponibles.Contains(temp4) Then MurosDisponibles.Add(temp4)

                        'Finalmente pasa los datos al vector
                        For A = 0 To 5
                            ' Rows 2 to 7 receive the six force lists, each with its trailing
                            ' comma cut.
                            WallMain(2 + A, UBound(WallMain, 2)) = ForceSects4(A).Remove(ForceSects4(A).Length - 1)
                        Next
                        ' Skips the CombosCount rows just read plus one separator row; the loop
                        ' ends on the first blank row after that.
                        FK = FK + 1 + CombosCount
                    End While
                End If

                ' Out-of-plane table: same layout as the in-plane table, but all six values are
                ' negated and written to WallMain rows 8 to 13. There is no name matching: the
                ' n-th group goes to WallMain column n. The walls must therefore be in the same
                ' order as in Wall End Forces, and that table must come first, since it creates
                ' the columns and sets CombosCount.
                If InStr(lines(lineNumber), "Wall OUT-OF-PLANE End Forces") > 0 Then
                    FK = 0
                    Dim row3 As Integer
                    Dim ForceSects4() As String = New String(5) {}
                    Dim FN As Long = 1
                    While True
                        'encuentra la columna de la información que obtiene los nombres de las celdas
                        words = Split(lines(lineNumber + 9 + FK), Chr(32))
                        varr = ArrangeIT(words)
                        If varr(0) = "" Then
                            Exit While
                        End If

                        If UBound(varr) = 0 And varr(0) <> "" Then
                            FK = FK + 1
                            words = Split(lines(lineNumber + 9 + FK), Chr(32))
                            varr = ArrangeIT(words)
                            If varr(0) = "" Then
                                MsgBox("Error en el archivo en la información de muros (Wall end forces). Revise a fila " & lineNumber + 9 + FK + 1, MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                        End If

                        ForceSects4 = New String(5) {}
                        For row3 = 0 To CombosCount - 1
                            words = Split(lines(lineNumber + 9 + FK + row3), Chr(32))
                            varr = ArrangeIT(words)

                            Dim first As Integer = UBound(varr) - 5

                            For A = 0 To 5
                                ForceSects4(A) = ForceSects4(A) & (varr(first + A) * -1) & ","
                            Next
                        Next

                        For A = 0 To 5
                            WallMain(A + 8, FN) = ForceSects4(A).Remove(ForceSects4(A).Length - 1)
                        Next
                        FN = FN + 1
                        FK = FK + 1 + CombosCount

                    End While
                End If


                ' Wall design table: each row is matched by wall name and story to a WallMain
                ' column and fills rows 19 to 29. The loop stops once FN passes the number of
                ' walls, with FN counting one per matched row, or when the lines run out.
                If InStr(lines(lineNumber), "Wall  Story") > 0 Then 'Detecta el comando que desea leer
                    FK = 0
                    Dim ForceSects4() As String = New String(5) {}
                    Dim FN As Long = 1
                    While Not (FN > UBound(WallMain, 2) Or lineNumber + 4 + FK > UBound(lines)) 'indica el límite de la tabla donde pondrasus datos
                        'Esta sección configura el cargue de información. words almacena las palabras en cada fila. La condición de entrada por el número de elementos con los que cuenta la información que ingresa.
                        words = Split(lines(lineNumber + 4 + FK), Chr(32))

                        ' These replacements rewrite the row inside the lines array itself, so
                        ' later scans see the changed text. '¬ ' and '¤ ' become '?', a lone '¬'
                        ' or '¤' becomes ' ?' so it splits off from the text before it, '* ' loses
                        ' its space, and ']?' gains one, so each marker ends up as its own
                        ' space-separated field or attached to its value.
                        If InStr(lines(lineNumber + 4 + FK), "¬ ") > 0 Then
                            lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("¬ ", "?")
                        End If
                        If InStr(lines(lineNumber + 4 + FK), "¬") > 0 Then
                            lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("¬", " ?")
                        End If
                        If InStr(lines(lineNumber + 4 + FK), "* ") > 0 Then
                            lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("* ", "*")
                        End If
                        If InStr(lines(lineNumber + 4 + FK), "¤ ") > 0 Then
                            lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("¤ ", "?")
                        End If
                        If InStr(lines(lineNumber + 4 + FK), "¤") > 0 Then
                            lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("¤", " ?")
                        End If
                        If InStr(lines(lineNumber + 4 + FK), "]?") > 0 Then
                            lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("]?", "] ?")
                        End If
                        words = Split(lines(lineNumber + 4 + FK), " ")
                        varr = ArrangeIT(words)
                        If varr(0) <> "" Then
                            'La siguiente línea verifica si el nombre es muy largo. Si el nombre es muy largo corre el resta de la línea hacia abajo. Se separan los datos por PB y Tramo. Esto afecta el índice en la tabla según el ámbito.
                            If Len(varr(0).ToString) >= 13 Then
                                FormularioPpal.Consola.AppendText("Intentando reparar nombre... Elemento " & varr(0) & " fla " & lineNumber + 4 + FK & vbCrLf)
                                lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace(")", ") ")
                                words = Split(lines(lineNumber + 4 + FK), " ")
                                varr = ArrangeIT(words)
                                If Len(varr(0).ToString) > 13 Then MsgBox("Verifique el nombre/nivel del siguiente elemento " & varr(0) & " Verifique que el nombre del elemento o del nivel no sea demasiado largo", MsgBoxStyle.Critical)
                            End If
                            ' A row holding only the name is joined with the next row, which
                            ' supplies the remaining fields. A row with fewer than eleven fields
                            ' that is not the 'Est' row is joined with the following row as a
                            ' wrapped line, and if the joined row is still short the read stops.
                            If UBound(varr) = 0 Then
                                FK = FK + 1
                                If InStr(lines(lineNumber + 4 + FK), "¬ ") > 0 Then
                                    lines(lineNumber + 4 + FK) = lines(lineNumber + 4 + FK).Replace("¬ ", "?")
                                End If
                                words = Split(varr(0) & " " & lines(lineNumber + 4 + FK), " ")
                                varr = ArrangeIT(words)
                            ElseIf UBound(varr) < 10 And varr(0) <> "Est" Then
                                words = Split(lines(lineNumber + 4 + FK) & " " & lines(lineNumber + 4 + FK + 1), " ")
                                varr = ArrangeIT(words)
                                FormularioPpal.Consola.AppendText("Intentando reparar filas saltadas... Elemento " & varr(0) & " fla " & lineNumber + 4 + FK & vbCrLf)
                                FK = FK + 1
                                If UBound(varr) < 10 Then
                                    MsgBox("Existen filas saltadas en el reporte de diseño de muros. Verifique el elemento " & varr(0) & " linea " & lineNumber + 4 + FK & " Verifique que el nombre del elemento o del nivel no sea demasiado largo", MsgBoxStyle.Critical)
                                    Exit Sub
                                End If
                            End If

                            ' Only rows with at least twelve fields are used. Field 2 times 100
                            ' (one decimal) goes to row 19, field 3 to row 20 and field 4 to row
                            ' 21. Field 5 is a material number, and that material's f'c from Mat,
                            ' divided by 10, goes to row 22.
                            If UBound(varr) > 10 Then 'Verifica que el vector contenga el número de rellenos correcto para pasar al vector
                                For j = 0 To UBound(WallMain, 2) 'lee las filas del vector
                                    If varr(0) = WallMain(0, j) And varr(1) = WallMain(1, j) Then

                                        Dim dig As Integer = 0
                                        WallMain(19, j) = Round(varr(2) * 100, 1)
                                        WallMain(20, j) = Round(varr(3) * 1, 2)
                                        WallMain(21, j) = Round(varr(4) * 1, 1)
                                        WallMain(22, j) = Round(Mat(varr(5), 2) / 10, 1)

                                        ' Row 23 depends on the text in field 8. 'Conf' rows read
                                        ' the next line for a bar size '#n' in field 5 and the
                                        ' value after '@' in field 6. They also set dig to 1,
                                        ' which moves every later field position down by one.
                                        If InStr(varr(8), "Conf") > 0 Then 'Configured


                                            If InStr(lines(lineNumber + 4 + FK + 1), "* ") > 0 Then
                                                lines(lineNumber + 4 + FK + 1) = lines(lineNumber + 4 + FK + 1).Replace("* ", "*")
                                            End If

                                            words = Split(lines(lineNumber + 4 + FK + 1), Chr(32))
                                            Dim varr4() As Object = ArrangeIT(words)
                                            Dim Box() As String = Split(varr4(5), "#")
                                            Dim StirrupArr() As String = Split(varr4(6), "@")
                                            dig = 1
                                            ' Area of one #n bar whose diameter is n/8 inch
                                            ' converted to cm: for #4, 4/8 × 2.54 = 1.27 cm and
                                            ' 1.27² × π/4 ≈ 1.27 cm². Row 23 is two bar areas
                                            ' divided by row 21 times the '@' value, e.g. 2 × 1.27
                                            ' / (20 × 10) ≈ 0.0127 for row 21 = 20 and a value of
                                            ' 10.
                                            Dim Ach As Double = ((Box(1) / 8) * 2.54) ^ 2 * PI / 4
                                            WallMain(23, j) = 2 * Ach / (WallMain(21, j) * StirrupArr(1))

                                        ElseIf InStr(varr(8), "Insuff") > 0 Then

                                            ' Sections marked insufficient get a fixed 0.012 in
                                            ' row 23 and set the flag for the warning shown at the
                                            ' end.
                                            WarningInsufficientSection = True
                                            WallMain(23, j) = 0.012 'La varilla más pequeña que utilizaremos por estandar será #4
                                        Else
                                            WallMain(23, j) = varr(9) * 1
                                        End If
                                        WallMain(24, j) = 0
                                        ' Field 13 (12 after a 'Conf' row) is either
                                        ' 'Insufficient' or a number. 'Insufficient' makes row 25
                                        ' equal to 4% of row 19 times row 21 and sets row 26 to 0.
                                        ' A number goes to row 25, and field 15 then gives row 26,
                                        ' with '-' read as 0.
                                        If varr(13 - dig) = "Insufficient" Then
                                            WarningInsufficientSection = True
                                            WallMain(25, j) = WallMain(19, j) * WallMain(21, j) * 0.04
                                            WallMain(26, j) = 0
                                        Else
                                            WallMain(25, j) = varr(13 - dig) * 1

                                            If varr(15 - dig) <> "-" Then
                                                WallMain(26, j) = varr(15 - dig)
                                            Else
                                                WallMain(26, j) = 0
                                            End If
                                            If (16 - dig) > UBound(varr) Then
                                                MsgBox("Error en los datos de diseño de muros. Verifique que los nombres de los niveles no sean muy extensos. Muro " & varr(0) & " Nivel " & varr(1), MsgBoxStyle.Critical)
                                                If varr(8) = "Insuffic.Section" Then
                                                    MsgBox("Existen muros con sección insuficiente!", MsgBoxStyle.Critical)
                                                End If
                                            End If
                                            ' Field 16 (15 after 'Conf') has the form count x
                                            ' value. The part after 'x' is divided by 100 and
                                            ' tagged by a trailing '*', e.g. '2x15*' gives
                                            ' '0.15-Especial' and '2x15' gives '0.15-Ordinario'. A
                                            ' '-' is stored as '-'.
                                            If varr(16 - dig) <> "-" Then
                                                Dim word__ As String() = Split(varr(16 - dig), "x")

                                                If InStr(word__(1), "*") > 0 Then
                                                    WallMain(27, j) = (word__(1).Remove(word__(1).Length - 1) / 100) & "-Especial"
                                                Else
                                                    WallMain(27, j) = (word__(1) / 100) & "-Ordinario"
                                                End If
                                            Else
                                                WallMain(27, j) = "-"
                                            End If
                                        End If
                                        ' Rows 28 and 29 start as copies of rows 25 and 26 as
                                        ' read.
                                        WallMain(28, j) = WallMain(25, j)
                                        WallMain(29, j) = WallMain(26, j)

                                        ' FN counts matched rows for the loop limit, and Exit For
                                        ' stops at the first WallMain column with the same wall
                                        ' and story.
                                        FN = FN + 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                        FK = FK + 1

                    End While
                End If


                ' Column design table: a first loop counts rows from eleven lines below the header
                ' up to a line containing 'Beam' to size ColumnSteel, and a second loop fills it.
                ' Each column takes two consecutive filled rows, which the code after the line
                ' pass relies on when it steps by two.
                If InStr(lines(lineNumber), "Design Results - Columns") > 0 Then
                    Dim jj As Long = 0
                    FK = 0
                    While lineNumber + 11 + FK < UBound(lines)
                        line = lines(lineNumber + 11 + FK)
                        If InStr(line, "Beam") > 0 Then Exit While
                        jj = jj + 1
                        FK = FK + 1
                    End While

                    ' Rows from 1 up to the count are filled. The width of 22 entries matches the
                    ' field limit applied below.
                    ReDim ColumnSteel(jj + 1, 21)
                    FK = 0
                    While lineNumber + 11 + FK < UBound(lines)
                        words = Split(lines(lineNumber + 11 + FK), " ")

                        line = lines(lineNumber + 11 + FK)
                        If InStr(line, "Beam") > 0 Then Exit While

                        varr = ArrangeIT(words)

                        indice = UBound(varr)

                        If indice >= 21 Then indice = 21


                        ' A line of '===' also ends the table. Blank rows are skipped without
                        ' using a ColumnSteel row, so row1 counts only filled rows.
                        If InStr(varr(0), "===") > 0 Then Exit While

                        If Not varr(0) = vbNullString Then

                            ' A first field longer than 11 characters means the name and story ran
                            ' together, which would shift every later field, so the read stops.
                            If Len(varr(0)) > 11 Then
                                MsgBox("Error al leer el archivo. Revise la fila " & lineNumber & ". Asegurese de que el nombre de la columna y del piso estén separados por un espacio. La información " & varr(0) & " no se encuentra separada.", MsgBoxStyle.Critical, "Error en el archivo")
                                Exit Sub
                            End If

                            Section1 = 0
                            ' Rows mentioning INS or Ins only log a note and set the final
                            ' warning; they are stored like the others.
                            If InStr(line, "INS") > 0 Or InStr(line, "Ins") > 0 Then
                                FormularioPpal.Consola.AppendText("Existen secciones insuficientes! revise la fila " & lineNumber & vbCrLf)
                                WarningInsufficientSection = True
                            End If
                            ' Fields are copied by position into at most 22 entries (0 to 21). The
                            ' first '--' is stored as two '0' entries and moves every later field
                            ' one place right. Further '--' fields in the same row only become
                            ' '0', with no more shifting. E.g. A B -- C is stored as A, B, 0, 0,
                            ' C.
                            For m = 0 To indice
                                If m + Section1 = 22 Then Exit For
                                ColumnSteel(row1, m + Section1) = varr(m)
                                If varr(m) = "--" Then
                                    ColumnSteel(row1, m + Section1) = "0"
                                    Section1 = 1
                                    ColumnSteel(row1, m + Section1) = "0"
                                End If

                            Next
                            row1 = row1 + 1
                        End If
                        FK = FK + 1
                    End While
                End If

            Next

            ' Counts filled rows (field 1 not empty) and halves the count, since each column takes
            ' two rows: six filled rows give cont3 = 7, then (7 - 1) / 2 = 3. The result is
            ' rounded when stored back into the Integer, so five rows give 2.5, which rounds to 2.
            Dim cont3 As Integer = 1
            For nn = 1 To UBound(ColumnSteel)
                If Not ColumnSteel(nn, 1) = vbNullString Then cont3 = cont3 + 1
            Next

            cont3 = (cont3 - 1) / 2

            ' ColumnSteel keeps its starting upper bound of 1 when no column design table was
            ' found, and then all column processing below is skipped.
            If UBound(ColumnSteel) > 1 Then
                ' DisCol gets one row per column plus spare rows at 0 and cont3 + 1, with widths
                ' set by DiscolDim and InfoTipDim. Columnas is filled here and rebuilt further
                ' down.
                ReDim DisCol(cont3 + 1, DiscolDim)
                ReDim Columnas(cont3)
                ReDim InformacionTipologia(cont3, InfoTipDim)

                ' Pn holds b × h or π d²/4 of the column's section for the 4% values below. It
                ' starts at 3000 and keeps the previous column's value when a section is neither
                ' rectangular nor circular.
                Dim Pn As Double = 3000.0R
                cont3 = 1
                For Column = 1 To UBound(ColumnSteel) Step 2
                    ' The first row of each pair (odd index) carries the name and most results,
                    ' and the second row holds the material number in field 0 plus layout-specific
                    ' values. DisCol gets the name in 1, f'c/10 of that material in 2, the section
                    ' number in 3, field 6 in 4, the last character of field 7 in 5, field 9 in 6,
                    ' fields 2 and 3 in 14 and 15, and the story in 16.
                    If Not ColumnSteel(Column, 0) = vbNullString And Not ColumnSteel(Column, 0) = "" & vbCrLf And Not ColumnSteel(Column, 0) = "" Then
                        Columnas(cont3) = ColumnSteel(Column, 0)
                        InformacionTipologia(cont3, 0) = ColumnSteel(Column, 0)
                        DisCol(cont3, 1) = ColumnSteel(Column, 0) 'El número 1 en columna significa el tipo de elemento: a) 1 es columna, 2 debe ser una viga y 3 debe ser un arriostramiento
                        DisCol(cont3, 2) = Mat(ColumnSteel(Column + 1, 0), 2) / 10
                        DisCol(cont3, 3) = ColumnSteel(Column, 4)
                        DisCol(cont3, 4) = ColumnSteel(Column, 6)
                        DisCol(cont3, 5) = Microsoft.VisualBasic.Right(ColumnSteel(Column, 7), 1)
                        DisCol(cont3, 6) = ColumnSteel(Column, 9)
                        DisCol(cont3, 14) = ColumnSteel(Column, 2)
                        DisCol(cont3, 15) = ColumnSteel(Column, 3)
                        DisCol(cont3, 16) = ColumnSteel(Column, 1)
                        DisCol(cont3, 17) = 0
                        DisCol(cont3, 72) = DisCol(cont3, 1)
                        DisCol(cont3, 73) = DisCol(cont3, 1)


                        ' The section number in field 4 indexes Sec directly, so it must equal the
                        ' row that section was read into. Rectangular gives b × h, e.g. 30 × 50 =
                        ' 1500; circular gives π/4 × d², e.g. d = 40 gives about 1257.
                        If Sec(ColumnSteel(Column, 4), 2) = "Concrete Rectangular" Then
                            Pn = Sec(ColumnSteel(Column, 4), 3) * Sec(ColumnSteel(Column, 4), 4)
                        ElseIf Sec(ColumnSteel(Column, 4), 2) = "Concrete Circle" Then
                            Pn = PI / 4 * ((Sec(ColumnSteel(Column, 4), 3)) ^ 2)
                        End If

                        ' When column 4 is 'Insuff' or not a number, fixed values 10, 3, 10, 3 and
                        ' 3 go into columns 4, 5, 6, 10 and 11 so the formulas below still run.
                        ' Columns 12 and 13 take field 18 of the first row and field 13 of the
                        ' second when both are numeric, otherwise 4% of the area, e.g. 0.04 × 1500
                        ' = 60.
                        If DisCol(cont3, 4) = "Insuff" Or Not IsNumeric(DisCol(cont3, 4)) Then
                            FormularioPpal.Consola.AppendText("Columna " & DisCol(cont3, 1) & " en nivel " & DisCol(cont3, 16) & " insuficiente por cortante" & vbCrLf)
                            DisCol(cont3, 4) = 10
                            DisCol(cont3, 5) = 3
                            DisCol(cont3, 6) = 10
                            DisCol(cont3, 7) = Nothing
                            DisCol(cont3, 9) = Nothing
                            DisCol(cont3, 10) = 3
                            DisCol(cont3, 11) = 3
                            If IsNumeric(ColumnSteel(Column, 18)) And IsNumeric(ColumnSteel(Column + 1, 13)) Then
                                DisCol(cont3, 12) = ColumnSteel(Column, 18)
                                DisCol(cont3, 13) = ColumnSteel(Column + 1, 13)
                            Else
                                DisCol(cont3, 12) = Pn * 0.04
                                DisCol(cont3, 13) = Pn * 0.04
                            End If
                            ' Rebar and Reactivity share one form: the area of one #n bar, with n
                            ' from column 5, times (count + 2) and divided by column 6, where the
                            ' count comes from column 10 or 11. With the values above, a #3 bar is
                            ' 3/8 × 2.54 = 0.9525 cm, with an area of about 0.7126 cm², and × (3 +
                            ' 2) / 10 ≈ 0.356.
                            Rebar = (PI / 4) * ((DisCol(cont3, 5) / 8 * 2.54) ^ 2) * (DisCol(cont3, 10) + 2) / DisCol(cont3, 6) 'Separaciones máximas del refuerzo longitudinal relacionadas con el número de ramas
                            Reactivity = (PI / 4) * ((DisCol(cont3, 5) / 8 * 2.54) ^ 2) * (DisCol(cont3, 11) + 2) / DisCol(cont3, 6)
                        Else
                            ' "---" in the second row's field 1 marks the rectangular layout.
                            If ColumnSteel(Column + 1, 1) = "---" Then
                                ' Rectangular layout: missing values in second-row field 10 and
                                ' first-row field 19 are set to 4% of the area before copying.
                                ' Column 10 comes from first-row field 11, 11 from second-row
                                ' field 2, 12 from first-row field 19 and 13 from second-row field
                                ' 10, and empty counts are read as 0.
                                If Not IsNumeric(ColumnSteel(Column + 1, 10)) Then ColumnSteel(Column + 1, 10) = Pn * 0.04
                                If Not IsNumeric(ColumnSteel(Column, 19)) Then ColumnSteel(Column, 19) = Pn * 0.04
                                ColType = True 'Cuadrado
                                DisCol(cont3, 7) = Nothing
                                DisCol(cont3, 9) = Nothing
                                DisCol(cont3, 10) = ColumnSteel(Column, 11)
                                If DisCol(cont3, 10) = "" Then DisCol(cont3, 10) = 0
                                DisCol(cont3, 13) = ColumnSteel(Column + 1, 10)
                                DisCol(cont3, 11) = ColumnSteel(Column + 1, 2)
                                If DisCol(cont3, 11) = "" Then DisCol(cont3, 11) = 0
                                DisCol(cont3, 12) = ColumnSteel(Column, 19)
                                Rebar = (PI / 4) * ((DisCol(cont3, 5) / 8 * 2.54) ^ 2) * (DisCol(cont3, 10) + 2) / DisCol(cont3, 6)
                                Reactivity = (PI / 4) * ((DisCol(cont3, 5) / 8 * 2.54) ^ 2) * (DisCol(cont3, 11) + 2) / DisCol(cont3, 6)
                            Else 'Circular
                                ' Circular layout reads other positions: 7 and 9 from second-row
                                ' fields 1 and 4, 10 from first-row field 12, 11 from second-row
                                ' field 7, 12 from first-row field 20 and 13 from second-row field
                                ' 15. Again 4% of the area is used when 12 or 13 is missing.
                                If Not IsNumeric(ColumnSteel(Column + 1, 15)) Then ColumnSteel(Column + 1, 15) = Pn * 0.04
                                If Not IsNumeric(ColumnSteel(Column, 20)) Then ColumnSteel(Column, 20) = Pn * 0.04
                                ColType = False 'Circular
                                DisCol(cont3, 7) = ColumnSteel(Column + 1, 1)
                                DisCol(cont3, 9) = ColumnSteel(Column + 1, 4)
                                DisCol(cont3, 10) = ColumnSteel(Column, 12)
                                If DisCol(cont3, 10) = "" Then DisCol(cont3, 10) = 0
                                DisCol(cont3, 11) = ColumnSteel(Column + 1, 7)
                                If DisCol(cont3, 11) = "" Then DisCol(cont3, 11) = 0
                                DisCol(cont3, 12) = ColumnSteel(Column, 20)
                                DisCol(cont3, 13) = ColumnSteel(Column + 1, 15)
                                Rebar = (PI / 4) * ((DisCol(cont3, 5) / 8 * 2.54) ^ 2) * (DisCol(cont3, 10) + 2) / DisCol(cont3, 6) 'Separaciones máximas del refuerzo longitudinal relacionadas con el número de ramas
                                Reactivity = (PI / 4) * ((DisCol(cont3, 5) / 8 * 2.54) ^ 2) * (DisCol(cont3, 11) + 2) / DisCol(cont3, 6)
                            End If
                        End If
                        ' Column 8 shows both results times 100 at one decimal, e.g. 0.356 for
                        ' both gives '35.6 / 35.6'.
                        DisCol(cont3, 8) = Math.Round(Rebar * 100, 1) & " / " & Math.Round(Reactivity * 100, 1)

                        ' Applies only when the values copied above are still not numbers; the
                        ' section row again comes from DisCol column 3.
                        If Not IsNumeric(DisCol(cont3, 12)) Then DisCol(cont3, 12) = Sec(DisCol(cont3, 3), 6) * 0.041 '4.1% el refuerzo mínimo exigido es de 1%
                        If Not IsNumeric(DisCol(cont3, 13)) Then DisCol(cont3, 13) = Sec(DisCol(cont3, 3), 6) * 0.041 '4.1% el refuerzo mínimo exigido es de 1%


                        ' Columns 84 to 87 keep copies of 8, 12, 13 and 0 as they are now. Column
                        ' 0 is still empty at this point, because the end-force strings are
                        ' written into it only near the end of the Sub.
                        DisCol(cont3, 84) = DisCol(cont3, 8)
                        DisCol(cont3, 85) = DisCol(cont3, 12)
                        DisCol(cont3, 86) = DisCol(cont3, 13)
                        DisCol(cont3, 87) = DisCol(cont3, 0)
                        cont3 += 1
                    End If
                Next

                Dim UnDefined As Boolean = False
                ' Matches each DisCol row to a node by name and story. A story with exactly one
                ' '-' is split into two levels, and name/level is tried for each part and for the
                ' full 'first-second' form; any other story is tried whole. E.g. story P1-P2 for
                ' column C1 tries C1/P1, C1/P2 and C1/P1-P2. The trailing spare row has no story
                ' and so never sets UnDefined.
                For Column = 1 To UBound(DisCol)
                    Dim wall_check As Boolean = False
                    For combos = 0 To UBound(LoadCases, 2)
                        Dim story_array() As String
                        If InStr(DisCol(Column, 16), "-") > 0 Then
                            story_array = Split(DisCol(Column, 16), "-")
                            If Not UBound(story_array) = 1 Then
                                ReDim story_array(1)
                                story_array(0) = DisCol(Column, 16)
                                story_array(1) = DisCol(Column, 16)
                            End If
                        Else
                            ReDim story_array(1)
                            story_array(0) = DisCol(Column, 16)
                            story_array(1) = DisCol(Column, 16)
                        End If
                        If DisCol(Column, 1) & "/" & story_array(0) = LoadCases(0, combos) & "/" & LoadCases(1, combos) Or DisCol(Column, 1) & "/" & story_array(1) = LoadCases(0, combos) & "/" & LoadCases(1, combos) Or DisCol(Column, 1) & "/" & story_array(0) & "-" & story_array(1) = LoadCases(0, combos) & "/" & LoadCases(1, combos) Then
                            ' On the first match, columns 75, 76 and 79 take the node's three
                            ' values. Columns 77 and 78 take the previous row's 75 and 76 when
                            ' that row is the same column, else this row's own values, so
                            ' consecutive stories of one column link to the preceding row in table
                            ' order.
                            DisCol(Column, 75) = LoadCases(2, combos)
                            DisCol(Column, 76) = LoadCases(3, combos)
                            DisCol(Column, 79) = LoadCases(4, combos)

                            If DisCol(Column - 1, 1) <> DisCol(Column, 1) Then
                                DisCol(Column, 77) = DisCol(Column, 75)
                                DisCol(Column, 78) = DisCol(Column, 76)
                            Else
                                DisCol(Column, 77) = DisCol(Column - 1, 75)
                                DisCol(Column, 78) = DisCol(Column - 1, 76)
                            End If


                            wall_check = True
                            Exit For
                        End If
                    Next
                    ' A row with a story but no node match sets UnDefined, which is shown as one
                    ' message after all rows have been checked.
                    If wall_check = False And Not DisCol(Column, 16) = Nothing Then UnDefined = True
                    wall_check = False
                    ' Same story splitting, this time against the 'name/story' keys of the COLUMNS
                    ' table. A match puts that table's kept field into column 74, and no match
                    ' also sets UnDefined.
                    For combos = 0 To UBound(ReactivityTension, 2)
                        Dim story_array() As String
                        If InStr(DisCol(Column, 16), "-") > 0 Then
                            story_array = Split(DisCol(Column, 16), "-")
                            If Not UBound(story_array) = 1 Then
                                ReDim story_array(1)
                                story_array(0) = DisCol(Column, 16)
                                story_array(1) = DisCol(Column, 16)
                            End If
                        Else
                            ReDim story_array(1)
                            story_array(0) = DisCol(Column, 16)
                            story_array(1) = DisCol(Column, 16)
                        End If
                        If DisCol(Column, 1) & "/" & story_array(0) = ReactivityTension(0, combos) Or DisCol(Column, 1) & "/" & story_array(1) = ReactivityTension(0, combos) Or DisCol(Column, 1) & "/" & story_array(0) & "-" & story_array(1) = ReactivityTension(0, combos) Then
                            DisCol(Column, 74) = ReactivityTension(1, combos)
                            wall_check = True
                            Exit For
                        End If
                    Next
                    If wall_check = False And Not DisCol(Column, 16) = Nothing Then UnDefined = True
                Next
                If UnDefined = True Then
                    MsgBox("Hay columnas que no tienen coordenadas. Revise las coordenadas en la planta de columnas", MsgBoxStyle.Critical)
                End If


                ' BuildSections runs after DisCol has been filled and matched, and before the
                ' Columnas list and the end forces are set.
                BuildSections()
                FormularioPpal.Consola.AppendText("Datos almacenados" & vbCrLf)

                cont3 = 1
                ' Rebuilds Columnas with one entry per run of equal consecutive names in DisCol.
                ' flag marks a name that differs from both neighbours, or a first row that differs
                ' from the second, and cont3 advances at the end of each run. E.g. names A, A, B,
                ' C, C followed by the empty spare row give Columnas(1..3) = A, B, C, and ReDim
                ' Preserve trims the array to the entries written.
                For Column = 1 To UBound(DisCol) - 1
                    If Column = 1 And Not DisCol(Column, 1) = DisCol(Column + 1, 1) Then
                        flag = True
                    ElseIf Column > 1 Then
                        If Not DisCol(Column, 1) = DisCol(Column + 1, 1) And Not DisCol(Column, 1) = DisCol(Column - 1, 1) Then flag = True
                    End If
                    If DisCol(Column, 1) = DisCol(Column + 1, 1) Or flag = True Then
                        ReDim Preserve Columnas(cont3)
                        Columnas(cont3) = (DisCol(Column, 1))
                    Else
                        cont3 += 1
                    End If
                    If flag = True Then
                        flag = False
                        Columnas(cont3) = (DisCol(Column, 1))
                        cont3 = cont3 + 1
                    End If

                Next

                ' An upper bound of 0 means no column name was listed, and the Sub stops before
                ' reading any end forces.
                If UBound(Columnas) = 0 Then
                    FormularioPpal.Consola.AppendText("Error en el archivo. La información no contiene columnas!" & vbCrLf)
                    Exit Sub
                End If

                FormularioPpal.Consola.AppendText("Columnas organizadas en lista desplegable" & vbCrLf)

                ' Fills each InformacionTipologia row with a repeating pattern in groups of three.
                ' Index 3k gets k - 1 (3 → 0, 6 → 1, 9 → 2). Indexes 1, 4, 7, 10 and so on get 1
                ' when odd and 0 when even (1 → 1, 4 → 0, 7 → 1). Index 0 keeps the column name
                ' set earlier.
                For Column = 1 To UBound(InformacionTipologia)
                    For ii = 3 To InfoTipDim Step 3
                        InformacionTipologia(Column, ii) = (ii / 3 - 1)
                    Next
                    For IJ = 1 To (InfoTipDim - 2) Step 3
                        If IJ Mod 2 = 0 Then
                            InformacionTipologia(Column, IJ) = 0
                        Else
                            InformacionTipologia(Column, IJ) = 1
                        End If
                    Next
                Next

                'Identifica el comienzo de los datos de análisis
                FK = 0
                Dim storiesArray(1, 3) As String ' primer indice solo se utilizan 2 elementos, segundo indice solo recibe 3 elementos
                Dim IndNames As Integer = 0
                ' First scan of the column end-force table: it counts rows from nine lines below
                ' the header up to the first blank row. Rows with fewer than three fields are
                ' wrapped lines and are subtracted, so NameH becomes the number of combinations
                ' per group. Only the first occurrence of the header is used.
                For lineNumber = 1 To UBound(lines)
                    If InStr(lines(lineNumber), "Column End Forces") > 0 Then
                        While 1
                            'encuentra la columna de la información que obtiene los nombres de las celdas
                            words = Split(lines(lineNumber + 9 + FK), Chr(32))
                            varr = ArrangeIT(words)

                            If varr(0) = "" Then
                                Exit While
                            End If

                            If UBound(varr) < 2 Then
                                FormularioPpal.Consola.AppendText("El archivo de texto tiene filas saltadas. Esto ocurre por los nombres de los nodos o de los niveles." & vbCrLf)
                                IndNames = IndNames + 1
                            End If
                            FK = FK + 1
                        End While

                        NameH = FK - IndNames
                        Exit For
                    End If
                Next

                ' Second scan, building one force string per column and story. A wrapped row is
                ' prepended to the row below it in the lines array, and the loop variable
                ' lineNumber moves on by one, so every later offset shifts down without changing
                ' FK.
                FK = 0
                For lineNumber = 1 To UBound(lines)
                    If InStr(lines(lineNumber), "Column End Forces") > 0 Then
                        While 1
                            words = Split(lines(lineNumber + 9 + FK), Chr(32))
                            varr = ArrangeIT(words)
                            If varr(0) = "" Then
                                Exit While
                            End If
                            If UBound(varr) < 2 Then
                                FormularioPpal.Consola.AppendText("El archivo de texto tiene filas saltadas. Esto ocurre por los nombres de los nodos o de los niveles." & vbCrLf)
                                lines(lineNumber + 9 + FK + 1) = lines(lineNumber + 9 + FK) & " " & lines(lineNumber + 9 + FK + 1)
                                lineNumber = lineNumber + 1
                            Else
                                ' A group's first row has the name in field 0, the story in field
                                ' 1 and twelve values in fields 3 to 14. The next NameH - 1 rows
                                ' lack name and story, so their twelve values start at field 1.
                                ' Values 1 and 7 of each twelve keep their sign and the rest are
                                ' multiplied by Escala, giving 12 × NameH comma-joined numbers.
                                storiesArray(1, 1) = varr(0)
                                storiesArray(1, 2) = varr(1)
                                storiesArray(1, 3) = varr(3) & "," & varr(4) * Escala & "," & varr(5) * Escala & "," & varr(6) * Escala & "," & varr(7) * Escala & "," & varr(8) * Escala & "," & varr(9) & "," & varr(10) * Escala & "," & varr(11) * Escala & "," & varr(12) * Escala & "," & varr(13) * Escala & "," & varr(14) * Escala
                                For j = 1 To NameH - 1
                                    words = Split(lines(lineNumber + 9 + FK + j), Chr(32))
                                    varr = ArrangeIT(words)
                                    storiesArray(1, 3) = storiesArray(1, 3) & "," & varr(1) & "," & varr(2) * Escala & "," & varr(3) * Escala & "," & varr(4) * Escala & "," & varr(5) * Escala & "," & varr(6) * Escala & "," & varr(7) & "," & varr(8) * Escala & "," & varr(9) * Escala & "," & varr(10) * Escala & "," & varr(11) * Escala & "," & varr(12) * Escala
                                Next
                                ' The string goes into column 0 of every DisCol row with the same
                                ' name and story; FK then skips the group's NameH rows plus one
                                ' separator.
                                For j = 1 To UBound(DisCol)
                                    If storiesArray(1, 1) = DisCol(j, 1) And storiesArray(1, 2) = DisCol(j, 16) Then
                                        DisCol(j, 0) = storiesArray(1, 3)
                                    End If
                                Next
                                FK = FK + NameH + 1
                            End If
                        End While
                        Exit For
                    End If
                Next
                ' All three Num_Combos entries and the EQ_Select arrays are sized from NameH,
                ' replacing the sizes set from the wall table, while the special arrays keep an
                ' upper bound of 5. If no end-force table exists, NameH stays 0.
                Num_Combos(0) = NameH
                Num_Combos(1) = NameH
                Num_Combos(2) = NameH
                ReDim EQ_Select.NonSeismicCases_Col(NameH)
                ReDim EQ_Select.SeismicSpecial_Col(5)
                ReDim EQ_Select.UnusedCombo_Col(NameH)

                ReDim EQ_Select.NonSeismicCases_Muro(NameH)
                ReDim EQ_Select.SeismicSpecial_Muro(5)
                ReDim EQ_Select.UnusedCombo_Muro(NameH)

                ReDim EQ_Select.NonSeismicCases_Viga(NameH)
                ReDim EQ_Select.SeismicSpecial_Viga(5)
                ReDim EQ_Select.UnusedCombo_Viga(NameH)

            End If

            ' Runs only on the success path: it sets DrawOnPanel, records 'archivo' in
            ' LastSave(2), and resets the status and window title. The early Exit Sub paths above
            ' do not reach these lines.
            DrawOnPanel = True
            FormularioPpal.LastSave(2) = "archivo"

            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

            ' The insufficient-section warning is shown once here, whichever table set the flag.
            If WarningInsufficientSection = True Then
                MsgBox("Existen secciones insuficientes", MsgBoxStyle.Critical, "Error")
            End If
        Catch ex As Exception
            If WarningInsufficientSection = True Then
                MsgBox("Existen secciones insuficientes (si requiere manipular el archivo no ingrese tabulaciones)", MsgBoxStyle.Critical, "Error")
            End If
            MsgBox("Error al leer el archivo.", MsgBoxStyle.Critical, "Error")
            FormularioPpal.Consola.AppendText(Err.Number & vbCrLf)
            FormularioPpal.Consola.AppendText(Err.Description & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"

        End Try


    End Sub

End Module
