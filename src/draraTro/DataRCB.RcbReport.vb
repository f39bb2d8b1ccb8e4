' Reads a text design report named by File1 into memory and fills the shared module arrays for
' materials, sections, walls and columns. One pass over the lines looks for section headers. On
' each hit it reads forward from a fixed offset below the header until a blank or non-numeric row,
' so parsing never moves the outer index. Wall geometry and end forces go into WallMain, and the
' wall design results are then merged into the same columns; column design rows are staged in
' ColResults before they become DisCol rows. Two later passes read column end forces into DisCol,
' and any exception ends the import with a message in the Catch block.
Imports System.IO
Imports System.Math

Partial Module DataRCB
    ''' <summary>
    ''' File1 is late bound and only its FileName is read. Results go to module-level state (Sec,
    ''' Mat, WallMain, DisCol, Columnas, InformacionTipologia, MurosDisponibles, RCBFullFile) rather
    ''' than being returned, and the early Exit Sub paths leave that state partly filled.
    ''' </summary>
    Sub Reporte(File1)
        Dim MatTXT As String = Nothing
        Dim SECTXT As String = Nothing
        Dim Linebuffer() As String
        ' ColResults starts as a 2x2 array and is re-dimensioned only when a "Design Results -
        ' Columns" header is found. An upper bound of 1 after the scan therefore means no column
        ' results, and the whole column stage is skipped.
        Dim ColResults(1, 1)
        Dim DisVec()
        Dim ColMaxDim As Integer
        Dim DisVecDim As Integer
        Dim NsColState As Boolean
        Dim NsColPairInState As Boolean = False
        Dim ColNsCount As Integer = 0
        Dim PmMoment As Double = 0
        Dim MrmMoment As Double = 0
        Dim MainMoment As Double = 0
        Dim VMoment As Double = 0
        Dim UpBeamLevel As String = Nothing
        Dim ColsL As Integer = 1
        Dim InsColActive As Boolean = False
        ' ColsColl holds one node per column: name, level and three values from the node table in
        ' rows 0 to 4. Column 0 stays empty, and each parsed node is appended by growing the last
        ' dimension, the only one ReDim Preserve may change.
        Dim ColsColl(4, 0)
        ' dimwallevar pairs a "name/level" key in row 0 with the seventh field of the matching
        ' COLUMNS row in row 1. Its column 0 stays empty, as in ColsColl.
        Dim dimwallevar(1, 0)
        ' Column end forces are multiplied by this factor, except two fields in each group of
        ' twelve, so the stored signs are the reverse of the file's.
        Dim SignFactor = -1
        Dim NeighborRes As Integer
        ' ColsLeidas collects the "name_level" key of every node read, and a key seen again is
        ' added to ColsFaltantes, which drives the duplicate-node warning.
        Dim ColsFaltantes As New ArrayList
        Dim ColsLeidas As New ArrayList


        Try
            ' Sec and Mat are sized from SysVar(7). When the file holds more materials or sections
            ' than that, the parsers below double SysVar(7) and exit, so the next load creates
            ' these arrays at the larger size. WallMain keeps 30 rows per wall and starts with an
            ' empty column 0.
            ReDim Sec(SysVar(7), 7)
            ReDim Mat(SysVar(7), 3)
            ReDim WallMain(29, 0)
            Dim multix, multiy, RawInfo

            MurosDisponibles.Clear()
            FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbCrLf)
            archivo = File1.FileName
            FormularioPpal.Consola.AppendText(archivo & vbCrLf)

            ' Opening and closing a reader here makes a missing or locked file raise before any
            ' lines are read, sending control to the Catch block.
            Dim objReader As New System.IO.StreamReader(archivo)
            objReader.Close()
            Dim B As Long = 1
            Dim I As Integer = 1
            Dim J As Integer = 1
            Dim cont As Integer = 1
            Dim sensor As Boolean = False
            Dim J1 As Boolean = False
            Dim vt(,)
            Dim DimPrint As Integer = 1
            Dim NeighborCol As Boolean
            Dim WallCombos As Integer
            Dim seismic As Boolean = False

            ReDim RCBFullFile(0)

            FormularioPpal.ColumnStatusLabel.Text = "Trabajando..."
            FormularioPpal.ColumnsStatus.Update()

            ' The whole file is held in RCBFullFile. Later steps rewrite some of its lines in
            ' place to repair split or merged rows, so after this Sub the array no longer matches
            ' the file on disk.
            RCBFullFile = System.IO.File.ReadAllLines(archivo)

            FormularioPpal.ColumnStatusLabel.Text = "Organizando información"
            FormularioPpal.Consola.AppendText("Lineas de diseño del archivo:" & UBound(RCBFullFile) & vbCrLf)
            ' Index 0 is never scanned for headers. Each block below tests the same line B on its
            ' own, and the forward reads use B plus an offset without changing B, so every header
            ' is still met by the outer loop.
            For B = 1 To UBound(RCBFullFile)
                Linebuffer = Split(RCBFullFile(B), " ")

                'BUSQUEDA NODOS DUPLICADOS
                If InStr(RCBFullFile(B), "N O D E    D A T A") > 0 Then
                    ' Node rows start five lines below the header. The loop's only exit is the
                    ' MATERIALS line, so a file without that line runs past the end of RCBFullFile
                    ' and ends in the Catch block.
                    Dim K As Integer = 5 'Contador de filas
                    Dim ArrBuffer()
                    While True
                        'Revisa si la fila es la etiqueta de paro
                        If InStr(RCBFullFile(B + K), "M A T E R I A L S") > 0 Then
                            Exit While
                        End If

                        'Separa el buffer de la fila actual
                        Linebuffer = Split(RCBFullFile(B + K), " ")

                        'Revisa si la fila tiene datos de 2do nivel
                        'Si tiene datos de segundo nivel agrega un espacio a la derecha de la matriz y a llena los datos (modo doble nivel para vigas)

                        ArrBuffer = ArrangeIT(Linebuffer)

                        ' Ten fields means the row carries two nodes side by side, so two columns
                        ' are appended: the first from fields 0 to 4 and the second from fields 5
                        ' to 9. Five fields means a single node, and rows of any other length are
                        ' skipped.
                        If UBound(ArrBuffer) = 9 Then
                            ReDim Preserve ColsColl(4, UBound(ColsColl, 2) + 2)
                            ColsColl(0, UBound(ColsColl, 2) - 1) = ArrBuffer(0)
                            ColsColl(1, UBound(ColsColl, 2) - 1) = ArrBuffer(1)
                            ColsColl(2, UBound(ColsColl, 2) - 1) = ArrBuffer(2)
                            ColsColl(3, UBound(ColsColl, 2) - 1) = ArrBuffer(3)
                            ColsColl(4, UBound(ColsColl, 2) - 1) = ArrBuffer(4)

                            ColsColl(0, UBound(ColsColl, 2)) = ArrBuffer(5)
                            ColsColl(1, UBound(ColsColl, 2)) = ArrBuffer(6)
                            ColsColl(2, UBound(ColsColl, 2)) = ArrBuffer(7)
                            ColsColl(3, UBound(ColsColl, 2)) = ArrBuffer(8)
                            ColsColl(4, UBound(ColsColl, 2)) = ArrBuffer(9)

                            ' Keys join name and level with "_", so node "A1" at level "P2"
                            ' becomes "A1_P2". Each repeat of an already-seen pair is added to the
                            ' duplicate list again.
                            If ColsLeidas.Contains(ArrBuffer(0) & "_" & ArrBuffer(1)) = False Then
                                ColsLeidas.Add(ArrBuffer(0) & "_" & ArrBuffer(1))
                            Else
                                ColsFaltantes.Add(ArrBuffer(0) & "_" & ArrBuffer(1))
                            End If

                            If ColsLeidas.Contains(ArrBuffer(5) & "_" & ArrBuffer(6)) = False Then
                                ColsLeidas.Add(ArrBuffer(5) & "_" & ArrBuffer(6))
                            Else
                                ColsFaltantes.Add(ArrBuffer(5) & "_" & ArrBuffer(6))
                            End If

                        ElseIf UBound(ArrBuffer) = 4 Then
                            ReDim Preserve ColsColl(4, UBound(ColsColl, 2) + 1)
                            ColsColl(0, UBound(ColsColl, 2)) = ArrBuffer(0)
                            ColsColl(1, UBound(ColsColl, 2)) = ArrBuffer(1)
                            ColsColl(2, UBound(ColsColl, 2)) = ArrBuffer(2)
                            ColsColl(3, UBound(ColsColl, 2)) = ArrBuffer(3)
                            ColsColl(4, UBound(ColsColl, 2)) = ArrBuffer(4)

                            If ColsLeidas.Contains(ArrBuffer(0) & "_" & ArrBuffer(1)) = False Then
                                ColsLeidas.Add(ArrBuffer(0) & "_" & ArrBuffer(1))
                            Else
                                ColsFaltantes.Add(ArrBuffer(0) & "_" & ArrBuffer(1))
                            End If

                        End If

                        K += 1
                    End While

                    ' The warning lists each duplicated key split back into name and level, and
                    ' loading continues after the message.
                    If ColsFaltantes.Count > 0 Then
                        Dim ColTex As String = Nothing
                        For Each Current In ColsFaltantes
                            Dim Colsplit() As String = Split(Current, "_")
                            ColTex = ColTex & Colsplit(0) & " Nivel: " & Colsplit(1) & vbCrLf
                        Next
                        MsgBox("Los siguientes nodos se encuentran repetidos. Esto puede generar problemas para identificar elementos. " & vbCrLf &
"Para corregir esto cambie el nombre de los ejes que cruzan el nodo o dibuje un eje adicional en caso de que el nodo solo tenga un eje que lo cruza" & vbCrLf & vbCrLf & ColTex, vbExclamation)
                    End If
                End If

                'Entra en la informacion de materiales
                If InStr(RCBFullFile(B), "REINFORCED CONCRETE") > 0 Then
                    Dim K As Integer = 0 'Contador de filas
                    Dim ArrBuffer()

                    While True
                        Linebuffer = Split(RCBFullFile(B + 5 + K), " ")

                        ArrBuffer = ArrangeIT(Linebuffer)

                        If Not IsNumeric(ArrBuffer(0)) Then
                            Exit While
                        Else
                            If I > SysVar(7) Then
                                MsgBox("Demasiados materiales! En el archivo exiten más de " & SysVar(7) & " materiales. El vector de materiales se ha establecido en " & SysVar(7) * 2 & " materiales. Vuelva a cargar el archivo.", vbCritical)
                                SysVar(7) = SysVar(7) * 2
                                Exit Sub
                            End If
                            For D = 0 To 3
                                Mat(I, D) = ArrBuffer(D)
                            Next
                            'Revisa si falta algun metadato e ingresa la info directamente en el vector
                            If Not IsNumeric(Mat(I, 2)) Then
                                Mat(I, 2) = InputBox("Ingrese f'c (kg/cm2) del material " & Mat(I, 0) & "NAME: " & Mat(I, 1), "Error al determinar f'c", 210)
                                If Mat(I, 2) = "" Then
                                    Exit Sub
                                End If
                            End If

                            I += 1
                        End If
                        K += 1
                    End While

                End If

                'Busqueda de secciones
                If InStr(RCBFullFile(B), "C O L U M N    S E C T I O N S") > 0 Then
                    ' Section rows start eight lines below the header. J is the Sec row, counted
                    ' from 1 like materials, and column rows later reach a section through the
                    ' section number in their results.
                    Dim K As Integer = 0
                    Dim ArrBuffer()
                    While True
                        Linebuffer = Split(RCBFullFile(B + 8 + K), " ")

                        ArrBuffer = ArrangeIT(Linebuffer)

                        If Not IsNumeric(ArrBuffer(0)) Then
                            Exit While
                        Else
                            If J > SysVar(7) Then
                                MsgBox("Demasiadas secciones! En el archivo exiten más de " & SysVar(7) & " secciones. El vector de secciones se ha establecido en " & SysVar(7) * 2 & " secciones. Vuelva a cargar el archivo.", vbCritical)
                                SysVar(7) = SysVar(7) * 2
                                Exit Sub
                            End If
                            For D = 0 To 4
                                ' Shape tokens are replaced by the labels that the area
                                ' calculation later tests. Fields 0 to 4 are copied, with 2 the
                                ' shape and 3 and 4 the dimensions, and Sec(J, 6) takes field 9.
                                If ArrBuffer(D) = "Rectang" Then ArrBuffer(D) = "Concrete Rectangular"
                                If ArrBuffer(D) = "Oval" Then ArrBuffer(D) = "Concrete Circle"
                                Sec(J, D) = ArrBuffer(D)
                            Next
                            Sec(J, 6) = ArrBuffer(9)
                            ' Non-numeric dimensions usually mean that a section name with spaces
                            ' shifted the fields. End stops the whole application, not just this
                            ' Sub, and the Catch block is not reached.
                            If Not IsNumeric(Sec(J, 3)) Or Not IsNumeric(Sec(J, 4)) Then
                                MsgBox("Error en archivo txt en las secciones. Asegurese de que los nombres de las secciones no tengan espacios.", vbCritical, "Error al determinar base y altura")
                                End
                            End If

                            ' A rectangular section's name is replaced by its dimensions, so a 30
                            ' by 50 section is stored as "30x50".
                            If Sec(J, 2) = "Concrete Rectangular" Then Sec(J, 1) = Sec(J, 3) & "x" & Sec(J, 4)

                            J += 1
                            K += 1
                        End If

                    End While

                End If

                'Search for columns
                If InStr(RCBFullFile(B), "    COLUMNS") > 0 Then
                    ' COLUMNS rows start six lines below the header. A single blank row is stepped
                    ' over, and the loop ends only when a blank row is followed by another blank
                    ' row.
                    Dim G As Integer = 0
                    Dim ArrayBuffer()
                    Dim NextArrayBuffer()
                    Dim NextLineBuffer() As String

                    While True
                        Linebuffer = Split(RCBFullFile(B + 6 + G), " ")
                        ArrayBuffer = ArrangeIT(Linebuffer)

                        'Leer la fila siguiente a lo que debería ser el espacio en blanco
                        If ArrayBuffer(0) = "" Then
                            NextLineBuffer = Split(RCBFullFile(B + 6 + G + 1), " ")
                            NextArrayBuffer = ArrangeIT(NextLineBuffer)
                            'Revisa si no hay texto tanto arriba del filler como abajo
                            If NextArrayBuffer(0) = "" Then
                                Exit While
                            End If

                        Else
                            ReDim Preserve dimwallevar(1, UBound(dimwallevar, 2) + 1)
                            dimwallevar(0, UBound(dimwallevar, 2)) = ArrayBuffer(0) & "/" & ArrayBuffer(1)
                            dimwallevar(1, UBound(dimwallevar, 2)) = ArrayBuffer(6)
                        End If

                        'Revisa las columnas que tengan coordenadas luego las agrega
                        G += 1
                    End While
                End If


                'Search for design procedure
                If InStr(RCBFullFile(B), "Wall End Forces") > 0 Then
                    ' This pass only measures the first wall block. k counts rows from nine lines
                    ' below the header to the first blank line, and NBanderas takes off the row
                    ' used by a name printed alone above its data. Example: a name row plus 4
                    ' combination rows gives k of 5 and WallCombos of 4, which is then used for
                    ' every wall below.
                    Dim k As Integer = 0
                    Dim ArrBuffer()
                    Dim NBanderas As Integer = 0

                    While True
                        Linebuffer = Split(RCBFullFile(B + 9 + k), " ")

                        ArrBuffer = ArrangeIT(Linebuffer)
                        If ArrBuffer(0) = "" Then
                            Exit While
                        ElseIf UBound(ArrBuffer) = 0 And ArrBuffer(0) <> "" Then
                            'Revisa si la fila tiene datos de 2do nivel
                            'Si tiene datos de segundo nivel agrega un espacio a la derecha de la matriz y a llena los datos (modo doble nivel para vigas)
                            Linebuffer = Split(RCBFullFile(B + 9 + k + 1), " ")
                            ArrBuffer = ArrangeIT(Linebuffer)
                            NBanderas = 1
                            If ArrBuffer(0) = "" Then
                                ' A lone name row not followed by data stops the import, and the
                                ' row number shown is the one after the name.
                                MsgBox("Error en el archivo en la información de muros (Wall end forces). Revise a fila " & B + 9 + k + 1, vbCritical)
                                Exit Sub
                            End If
                        End If
                        k += 1
                    End While
                    WallCombos = k - NBanderas
                End If
                ' This runs for every line B, outside the If, so BeamsModule.BeamCombos holds the
                ' last WallCombos found. It is replaced by the column combination count when
                ' column results exist.
                BeamsModule.BeamCombos = WallCombos

                'Busqueda de pier info
                If InStr(RCBFullFile(B), "Wall End Forces") > 0 Then
                    Dim k As Integer = 0
                    Dim vt2(5) As String
                    Dim BI As String = Nothing
                    Dim NextBI As String = Nothing
                    Dim arr As String
                    Dim arrMAt As String
                    Dim turno As Integer
                    Dim OpIndex As Integer
                    Dim G As Integer
                    Dim ArrBuffer()
                    Dim NextLinebuffer() As String

                    ' Second pass over the same wall table. Each block starts with a row whose
                    ' first two fields give the wall name (BI) and level (NextBI). When the name
                    ' stands alone, the level comes from the first field of the next row and
                    ' parsing moves down one row. Each block is followed by WallCombos data rows
                    ' and one blank separator.
                    While True
                        Linebuffer = Split(RCBFullFile(B + 9 + k), " ")
                        ArrBuffer = ArrangeIT(Linebuffer)
                        BI = ArrBuffer(0)
                        If UBound(ArrBuffer) > 0 Then
                            NextBI = ArrBuffer(1)
                        End If
                        If ArrBuffer(0) = "" Then
                            Exit While
                        ElseIf UBound(ArrBuffer) = 0 And ArrBuffer(0) <> "" Then
                            'Revisa si la fila tiene datos de 2do nivel
                            'Si tiene datos de segundo nivel agrega un espacio a la derecha de la matriz y a llena los datos (modo doble nivel para vigas)
                            k += 1
                            BI = ArrBuffer(0)
                            NextLinebuffer = Split(RCBFullFile(B + 9 + k), " ")
                            ArrBuffer = ArrangeIT(NextLinebuffer)
                            If ArrBuffer(0) = "" Then
                                MsgBox("Error en el archivo en la información de muros (Wall end forces). Revise a fila " & B + 9 + k + 1, vbCritical)
                                Exit Sub
                            End If
                            NextBI = ArrBuffer(0)
                        End If

                        ' vt2 is reset for each wall, and each of its six slots collects one force
                        ' per combination as comma-joined text. OpIndex points at the last six
                        ' fields of the row, so leading name or level fields do not shift the
                        ' values. Slots 0 and 3 are copied as read and the other four are negated.
                        ' Example: two combinations with slot 1 values 5 and -2 give "-5,2,".
                        vt2 = New String(5) {}
                        For u = 0 To WallCombos - 1
                            Linebuffer = Split(RCBFullFile(B + 9 + k + u), " ")
                            ArrBuffer = ArrangeIT(Linebuffer)

                            OpIndex = UBound(ArrBuffer) - 5
                            G = 0
                            Do Until G > 5
                                If G = 0 Or G = 3 Then
                                    vt2(G) = vt2(G) & ArrBuffer(OpIndex + G) & ","
                                Else
                                    vt2(G) = vt2(G) & (ArrBuffer(OpIndex + G) * -1) & ","
                                End If
                                G += 1
                            Loop
                        Next

                        ' A wall name must have the form label(a-b), with exactly one "(" and no
                        ' ":". Otherwise the import stops after the message.
                        If InStr(BI, ":") > 0 Then
                            MsgBox("El muro " & BI & " No se encuentra bien nombrado. Asegúrese de que cuenta con un eje que atraviese el muro.", vbCritical)
                            Exit Sub
                        End If
                        ' Each wall takes a new WallMain column, with the name in row 0 and the
                        ' level in row 1.
                        ReDim Preserve WallMain(29, UBound(WallMain, 2) + 1)
                        WallMain(0, UBound(WallMain, 2)) = BI
                        WallMain(1, UBound(WallMain, 2)) = NextBI

                        Dim WallPS() As String = Split(BI, "(")
                        If UBound(WallPS) <> 1 Then
                            MsgBox("El muro " & BI & " No se encuentra bien nombrado. Asegúrese de que cuenta con un eje que atraviese el muro.", vbCritical)
                            Exit Sub
                        End If

                        Dim WallLabel As String = WallPS(0)
                        WallPS = Split(WallPS(1), "-")
                        Dim sup As String = WallPS(0)
                        WallPS = Split(WallPS(1), ")")
                        Dim inf As String = WallPS(0)
                        ' Both ends of the wall are turned into the four node names the node table
                        ' may use. Example: BI "M1(A-B)" gives WallLabel "M1", sup "A" and inf
                        ' "B", so MatchTx1 is "M1-A A-M1 M1:A A:M1" and MatchTx2 is the same with
                        ' "B".
                        Dim MatchTx1 As String = WallLabel & "-" & sup & " " & sup & "-" & WallLabel & " " & WallLabel & ":" & sup & " " & sup & ":" & WallLabel
                        Dim MatchTx2 As String = WallLabel & "-" & inf & " " & inf & "-" & WallLabel & " " & WallLabel & ":" & inf & " " & inf & ":" & WallLabel

                        Dim MatchPS1() As String = Split(MatchTx1, " ")
                        Dim MatchPS2() As String = Split(MatchTx2, " ")
                        ' Only the part of the level before the first "-" is compared with the
                        ' node level, so a level "P2-P3" matches nodes at "P2".
                        Dim MatchName() As String = Split(NextBI, "-")
                        ' A node matching a MatchPS1 name at that level fills rows 14, 15 and 18
                        ' from its three values, and a MatchPS2 match fills rows 16 and 17. Both
                        ' lists have four entries, so the second loop's bound, taken from
                        ' MatchPS1, covers MatchPS2 as well. When several nodes match, the last
                        ' one scanned wins.
                        For T = 0 To UBound(ColsColl, 2)
                            For t2 = 0 To UBound(MatchPS1)
                                If MatchPS1(t2) = ColsColl(0, T) And ColsColl(1, T) = MatchName(0) Then
                                    WallMain(14, UBound(WallMain, 2)) = ColsColl(2, T)
                                    WallMain(15, UBound(WallMain, 2)) = ColsColl(3, T)
                                    WallMain(18, UBound(WallMain, 2)) = ColsColl(4, T)
                                End If
                            Next
                            For t2 = 0 To UBound(MatchPS1)
                                If MatchPS2(t2) = ColsColl(0, T) And ColsColl(1, T) = MatchName(0) Then
                                    WallMain(16, UBound(WallMain, 2)) = ColsColl(2, T)
                                    WallMain(17, UBound(WallMain, 2)) = ColsColl(3, T)
                                End If
                            Next
                        Next

                        ' MurosDisponibles keeps each wall name once, even when the same wall
                        ' appears at several levels.
                        If MurosDisponibles.Contains(BI) = False Then
                            MurosDisponibles.Add(BI)
                        End If

                        ' Rows 2 to 7 receive the six slots in order, in-plane forces only; the
                        ' out-of-plane pass below uses rows 8 to 13.
                        For T = 0 To 5
                            'Quitar la última coma antes de almacenar
                            WallMain(2 + T, UBound(WallMain, 2)) = vt2(T).Remove(vt2(T).Length - 1)
                        Next
                        ' Moves past the current row, all combination rows and the blank separator
                        ' onto the next wall's first row. Example: with WallCombos of 4 and k at
                        ' 0, k becomes 5.
                        k += 1 + WallCombos
                    End While

                End If

                ' Out-of-plane forces reuse WallCombos from the in-plane table. turno simply
                ' counts walls from WallMain column 1, so the walls must appear in the same order
                ' as in the in-plane table. All six values are negated here.
                If InStr(RCBFullFile(B), "Wall OUT-OF-PLANE End Forces") > 0 Then
                    Dim k As Integer = 0
                    Dim vt2(5) As String
                    Dim BI As String = Nothing
                    Dim NextBI As String = Nothing
                    Dim turno As Long = 1
                    Dim arr As String
                    Dim arrMAt As String
                    Dim OpIndex As Integer
                    Dim G As Integer
                    Dim NextLinebuffer() As String
                    Dim ArrBuffer()

                    While True
                        Linebuffer = Split(RCBFullFile(B + 9 + k), " ")
                        ArrBuffer = ArrangeIT(Linebuffer)

                        If ArrBuffer(0) = "" Then
                            Exit While
                        ElseIf UBound(ArrBuffer) = 0 And ArrBuffer(0) <> "" Then
                            'Revisa si la fila tiene datos de 2do nivel
                            'Si tiene datos de segundo nivel agrega un espacio a la derecha de la matriz y a llena los datos (modo doble nivel para vigas)
                            k += 1
                            NextLinebuffer = Split(RCBFullFile(B + 9 + k), " ")
                            ArrBuffer = ArrangeIT(NextLinebuffer)
                            If ArrBuffer(0) = "" Then
                                MsgBox("Error en el archivo en la información de muros (Wall end forces). Revise a fila " & B + 9 + k + 1, vbCritical)
                                Exit Sub
                            End If
                        End If

                        vt2 = New String(5) {}
                        For u = 0 To WallCombos - 1
                            Linebuffer = Split(RCBFullFile(B + 9 + k + u), " ")
                            ArrBuffer = ArrangeIT(Linebuffer)

                            OpIndex = UBound(ArrBuffer) - 5
                            G = 0
                            Do Until G > 5
                                vt2(G) = vt2(G) & (ArrBuffer(OpIndex + G) * -1) & ","
                                G += 1
                            Loop
                        Next
                        G = 0
                        Do Until G > 5
                            WallMain(G + 8, turno) = vt2(G).Remove(vt2(G).Length - 1)
                            G += 1
                        Loop
                        turno += 1
                        k += 1 + WallCombos

                    End While


                End If

                'RESULTADO MUROS
                If InStr(RCBFullFile(B), "Wall  Story") > 0 Then
                    Dim K As Integer = 0
                    Dim ArrBuffer()
                    Dim turno As Long = 1
                    ReDim ArrBuffer(5)

                    'Ejecuta hasta que se encuentre nivel de muros vacio (para tender al final del arreglo)
                    While True
                        If turno > UBound(WallMain, 2) Or B + 4 + K > UBound(RCBFullFile) Then
                            Exit While
                        End If
                        Linebuffer = Split(RCBFullFile(B + 4 + K), " ")

                        'Arregla las tabulaciones que se han establecido en el nombre o nivel (símbolos "¤",°,* etc.)

                        If InStr(RCBFullFile(B + 4 + K), "� ") > 0 Then RCBFullFile(B + 4 + K) = RCBFullFile(B + 4 + K).Replace("� ", "?")
                        If InStr(RCBFullFile(B + 4 + K), "* ") > 0 Then RCBFullFile(B + 4 + K) = RCBFullFile(B + 4 + K).Replace("* ", "*")
                        If InStr(RCBFullFile(B + 4 + K), "¤ ") > 0 Then RCBFullFile(B + 4 + K) = RCBFullFile(B + 4 + K).Replace("¤ ", "?")
                        If InStr(RCBFullFile(B + 4 + K), "]?") > 0 Then RCBFullFile(B + 4 + K) = RCBFullFile(B + 4 + K).Replace("]?", "] ?")
                        Linebuffer = Split(RCBFullFile(B + 4 + K), " ")
                        ArrBuffer = ArrangeIT(Linebuffer)

                        If ArrBuffer(0) <> "" Then
                            ' A first field of 13 or more characters is taken as a name run into
                            ' its level. Adding a space after ")" splits them, and if the field is
                            ' still longer than 13 the user is warned while parsing goes on.
                            If Len(ArrBuffer(0).ToString()) >= 13 Then
                                FormularioPpal.Consola.AppendText("Intentando reparar nombre... Elemento " & ArrBuffer(0) & " fla " & B + 4 + K & vbCrLf)
                                RCBFullFile(B + 4 + K) = RCBFullFile(B + 4 + K).Replace(")", ") ")
                                'Reinicio para arreglar saltos
                                Linebuffer = Split(RCBFullFile(B + 4 + K), " ")
                                ArrBuffer = ArrangeIT(Linebuffer)
                                If Len(ArrBuffer(0).ToString()) > 13 Then
                                    MsgBox("Verifique el nombre/nivel del siguiente elemento " & ArrBuffer(0) & " Verifique que el nombre del elemento o del nivel no sea demasiado largo", vbCritical)
                                End If
                            End If
                            ' A lone first field means the data sits on the next row. The name is
                            ' put in front of that row so its fields line up as in a normal row,
                            ' and K moves onto it.
                            If UBound(ArrBuffer) = 0 Then 'Si la matriz está llena al inicio con el elemento, significa que el elemento no está vacio y que cuenta con info en la siguiente fila (columnas explotadoras)
                                K += 1
                                If InStr(RCBFullFile(B + 4 + K), "� ") > 0 Then RCBFullFile(B + 4 + K) = RCBFullFile(B + 4 + K).Replace("� ", "?")
                                Linebuffer = Split(ArrBuffer(0) & " " & RCBFullFile(B + 4 + K), " ")
                                ArrBuffer = ArrangeIT(Linebuffer)
                            ElseIf UBound(ArrBuffer) < 10 And ArrBuffer(0) <> "Est" Then
                                'Cuando hay una fila saltada
                                Linebuffer = Split(RCBFullFile(B + 4 + K) & " " & RCBFullFile(B + 4 + K + 1), " ")
                                ArrBuffer = ArrangeIT(Linebuffer)
                                FormularioPpal.Consola.AppendText("Intentando reparar filas saltadas... Elemento " & ArrBuffer(0) & " fla " & B + 4 + K & vbCrLf)
                                K += 1
                                If UBound(ArrBuffer) < 10 Then MsgBox("Existen filas saltadas en el reporte de diseño de muros. Verifique el elemento " & ArrBuffer(0) & " Verifique que el nombre del elemento o del nivel no sea demasiado largo", vbCritical) : Exit Sub
                            End If

                            ' Only rows with more than 10 fields are design rows. The first
                            ' WallMain column with the same name and level receives the values,
                            ' and Exit For keeps one row from filling more than one wall.
                            If UBound(ArrBuffer) > 10 Then
                                'NOTA SISMICO: PUEDEN EXISTIR VARIOS JUEGOS DE COLUMNAS EJE EN LA VARIABLE

                                For W = 0 To UBound(WallMain, 2)
                                    If ArrBuffer(0) = WallMain(0, W) And ArrBuffer(1) = WallMain(1, W) Then
                                        Dim dimwallevarSel As Integer = 0
                                        ' Rows 19 to 22 come from fields 2, 3 and 4 and from f'c
                                        ' of the material number in field 5. Example: field 2 of
                                        ' 0.25 stores 25.0, and f'c of 210 stores 21.0.
                                        WallMain(19, W) = Math.Round(ArrBuffer(2) * 100, 1)
                                        WallMain(20, W) = Math.Round(ArrBuffer(3) * 1, 2)
                                        WallMain(21, W) = Math.Round(ArrBuffer(4) * 1, 1)
                                        WallMain(22, W) = Math.Round(Mat(ArrBuffer(5), 2) / 10, 1)



                                        ' For a "Conf" row, row 23 comes from the stirrup data on
                                        ' the next row. Field 5 split on "#" gives a row index
                                        ' into the Settings grid, and field 6 split on "@" gives
                                        ' the spacing, so the value is 2 × grid cell 2 / (row 21 ×
                                        ' spacing). Example: 1.29, 20 and 15 give 0.0086.
                                        ' dimwallevarSel then makes fields 12, 14 and 15 be read
                                        ' instead of 13, 15 and 16.
                                        If InStr(ArrBuffer(8), "Conf") > 0 Then
                                            'ESTE CODIGO DDE ABAJO ES UN POCO COMPLEJO, BUSCA LOS DATOS DE SEPARACION DE ESTRIBOS EN LA FILA INFERIOR
                                            'Entonces toma la primera columna de estribos y usa el valor en cms de separación para calcular al separación en /
                                            If InStr(RCBFullFile(B + 4 + K + 1), "* ") > 0 Then RCBFullFile(B + 4 + K + 1) = RCBFullFile(B + 4 + K + 1).Replace("* ", "*")
                                            Linebuffer = Split(RCBFullFile(B + 4 + K + 1), " ")
                                            Dim AB() As Object = ArrangeIT(Linebuffer)
                                            Dim Arrai() As String = Split(AB(5), "#")
                                            Dim Arrai2() As String = Split(AB(6), "@")
                                            dimwallevarSel = 1
                                            WallMain(23, W) = (2 * My.Forms.Settings.DG.Rows(Arrai(1)).Cells(2).Value) / (WallMain(21, W) * Arrai2(1))
                                        ElseIf InStr(ArrBuffer(8), "Insuff") > 0 Then
                                            InsColActive = True
                                            WallMain(23, W) = 0.012
                                        Else
                                            WallMain(23, W) = ArrBuffer(9) * 1
                                        End If

                                        WallMain(24, W) = 0
                                        ' For an "Insufficient" row, row 25 is row 19 × row 21 ×
                                        ' 0.04 and row 26 is 0. Example: 25.0 × 20 × 0.04 = 20.
                                        ' Otherwise rows 25 and 26 are read from the row, and "-"
                                        ' becomes 0.
                                        If ArrBuffer(13 - dimwallevarSel) = "Insufficient" Then
                                            InsColActive = True
                                            WallMain(25, W) = WallMain(19, W) * WallMain(21, W) * 0.04
                                            WallMain(26, W) = 0
                                        Else
                                            WallMain(25, W) = ArrBuffer(13 - dimwallevarSel) * 1
                                            If ArrBuffer(15 - dimwallevarSel) <> "-" Then
                                                WallMain(26, W) = ArrBuffer(15 - dimwallevarSel)
                                            Else
                                                WallMain(26, W) = 0
                                            End If
                                            ' The warning does not stop parsing; if the field is
                                            ' absent, the read that follows raises and the Catch
                                            ' block ends the import.
                                            If 16 - dimwallevarSel > UBound(ArrBuffer) Then MsgBox("Error en los datos de diseño de muros. Verifique que los nombres de los niveles no sean muy extensos. Muro " & ArrBuffer(0) & " Nivel " & ArrBuffer(1), MsgBoxStyle.Critical)
                                            If ArrBuffer(16 - dimwallevarSel) <> "-" Then
                                                ' The field is split on "x", and the part after it
                                                ' is divided by 100. A trailing "*" is dropped and
                                                ' marks the result "-Especial" instead of
                                                ' "-Ordinario". Example: "2x150*" gives
                                                ' "1.5-Especial".
                                                Dim Huh() As String = Split(ArrBuffer(16 - dimwallevarSel), "x")
                                                If InStr(Huh(1), "*") > 0 Then
                                                    WallMain(27, W) = (Huh(1).Remove(Huh(1).Length - 1) / 100) & "-Especial"
                                                Else
                                                    WallMain(27, W) = (Huh(1) / 100) & "-Ordinario"
                                                End If
                                            Else
                                                WallMain(27, W) = "-"
                                            End If
                                        End If
                                        ' Rows 28 and 29 keep copies of rows 25 and 26.
                                        WallMain(28, W) = WallMain(25, W)
                                        WallMain(29, W) = WallMain(26, W)
                                        turno += 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        K += 1
                    End While
                End If

                'HEADERS COLUMNAS
                If InStr(RCBFullFile(B), "Design Results - Columns") > 0 Then

                    ' The first loop only counts lines from eleven below the header up to a "Beam"
                    ' line or the end of the file, to size ColResults. Rows are then filled from
                    ' cont, which starts at 1, so row 0 stays empty.
                    Dim NumLines As Long = 0
                    Dim K As Integer = 0
                    Dim line As String
                    Dim ArrBuffer()

                    Do While True
                        If (B + 11 + K) >= UBound(RCBFullFile) Then Exit Do
                        line = RCBFullFile(B + 11 + K)
                        If InStr(line, "Beam") > 0 Then Exit Do
                        NumLines += 1
                        K += 1
                    Loop

                    ReDim ColResults(NumLines + 1, 21)
                    K = 0

                    While True

                        If (B + 11 + K) >= UBound(RCBFullFile) Then Exit While
                        Linebuffer = Split(RCBFullFile(B + 11 + K), " ")
                        line = RCBFullFile(B + 11 + K)
                        If InStr(line, "Beam") > 0 Then Exit While
                        ArrBuffer = ArrangeIT(Linebuffer)
                        ColMaxDim = UBound(ArrBuffer)

                        ' At most 22 fields (0 to 21) are copied per row.
                        If ColMaxDim >= 21 Then ColMaxDim = 21

                        If InStr(ArrBuffer(0), "===") > 0 Then
                            Exit While
                        Else
                            If ArrBuffer(0) <> vbNullString Then
                                ' A first field longer than 11 characters means the column name
                                ' and level ran together, and the import stops.
                                If Len(ArrBuffer(0)) > 11 Then MsgBox("Error al leer el archivo. Revise la fila " & B & ". Asegurese de que el nombre de la columna y del piso estén separados por un espacio. La información " & ArrBuffer(0) & " no se encuentra separada.", vbCritical, "Error en el archivo") : Exit Sub
                                ColNsCount = 0
                                If InStr(line, "INS") > 0 Or InStr(line, "Ins") > 0 Then
                                    FormularioPpal.Consola.AppendText("Existen secciones insuficientes! revise la fila " & B & vbCrLf)
                                    InsColActive = True
                                End If


                                ' A "--" field is stored as "0" in its own column and the next
                                ' one, and ColNsCount then shifts every later field one column
                                ' right. Example: fields "C1","P2","--","x" store C1, P2, 0, 0, x
                                ' in columns 0 to 4. A later "--" becomes "0" without a further
                                ' shift, and fields past column 21 are dropped.
                                For D = 0 To ColMaxDim
                                    If D + ColNsCount = 22 Then Exit For
                                    ColResults(cont, D + ColNsCount) = ArrBuffer(D)
                                    If ColResults(cont, D + ColNsCount) = "--" Then
                                        ColResults(cont, D + ColNsCount) = "0"
                                        ColNsCount = 1
                                        ColResults(cont, D + ColNsCount) = "0"
                                    End If
                                Next
                                cont += 1
                            End If
                        End If
                        K += 1
                    End While

                End If
            Next

            ' Counts the result rows whose column 1 is filled. Each column takes two consecutive
            ' rows, so DimPrint ends as the number of columns. Example: 6 filled rows make
            ' DimPrint 7, and (7 - 1) / 2 gives 3.
            For B = 1 To UBound(ColResults)
                If ColResults(B, 1) <> vbNullString Then DimPrint += 1
            Next

            DimPrint = (DimPrint - 1) / 2

            ' The column stage runs only when column results were read.
            If UBound(ColResults) > 1 Then
                ReDim DisCol(DimPrint + 1, DiscolDim), Columnas(DimPrint), InformacionTipologia(DimPrint, InfoTipDim)
                ' CAreaCal is reassigned only for rectangular and circular sections; for any other
                ' type it keeps its last value, 3000 at first.
                Dim CAreaCal As Double = 3000
                I = 1

                For B = 1 To UBound(ColResults) Step 2
                    'REPARA EL VALOR DEL NOMBRE DE LA COLUMNA 1
                    If ColResults(B, 0) <> vbNullString And ColResults(B, 0) <> vbCrLf And ColResults(B, 0) <> "" Then
                        Columnas(I) = ColResults(B, 0)
                        InformacionTipologia(I, 0) = ColResults(B, 0)

                        DisCol(I, 1) = ColResults(B, 0)

                        DisCol(I, 2) = Mat(ColResults(B + 1, 0), 2) / 10

                        DisCol(I, 3) = ColResults(B, 4)

                        DisCol(I, 4) = ColResults(B, 6)
                        DisCol(I, 5) = Right(ColResults(B, 7), 1)
                        DisCol(I, 6) = ColResults(B, 9)

                        DisCol(I, 14) = ColResults(B, 2) 'Stress factor
                        DisCol(I, 15) = ColResults(B, 3) 'Angular mult
                        DisCol(I, 16) = ColResults(B, 1)  'Nivel
                        DisCol(I, 17) = 0

                        DisCol(I, 72) = DisCol(I, 1)
                        DisCol(I, 73) = DisCol(I, 1)

                        'Area de la seccion segun su tipo
                        If Sec(ColResults(B, 4), 2) = "Concrete Rectangular" Then
                            CAreaCal = Sec(ColResults(B, 4), 3) * Sec(ColResults(B, 4), 4)
                        ElseIf Sec(ColResults(B, 4), 2) = "Concrete Circle" Then
                            CAreaCal = ((PI / 4) * (Sec(ColResults(B, 4), 3) ^ 2))
                        End If

                        'ESTE PARAMETRO DETERMINA SI NO HAY SUFICIENTE ACERO (PARA ESTABLECER EL ACERO DE REFUERZO COMO LA MINIMA CUANTIA)
                        If DisCol(I, 4) = "Insuff" Or Not IsNumeric(DisCol(I, 4)) Then

                            DisCol(I, 4) = 10 'ESTRIBOS 10mm
                            DisCol(I, 5) = 3 'PULGADAS
                            DisCol(I, 6) = 10 'CM
                            DisCol(I, 7) = Nothing
                            DisCol(I, 9) = Nothing
                            DisCol(I, 10) = 3
                            DisCol(I, 11) = 3

                            'L12
                            If IsNumeric(ColResults(B, 18)) And IsNumeric(ColResults(B + 1, 13)) Then
                                DisCol(I, 12) = ColResults(B, 18)
                                DisCol(I, 13) = ColResults(B + 1, 13)
                            Else
                                'Dado que no hay datos cargados, se asume que el refuerzo corresponde al 4% del area
                                DisCol(I, 12) = CAreaCal * 0.04
                                DisCol(I, 13) = CAreaCal * 0.04
                            End If

                            ' The bar diameter is DisCol(I, 5) eighths of an inch converted to
                            ' centimetres, and its area is multiplied by the bar count plus two
                            ' and divided by the spacing. Example: bar 3 gives 0.9525 cm and
                            ' 0.7126 cm², count 3 multiplies by 5 to 3.563, and spacing 10 gives
                            ' 0.3563, shown as 35.6.
                            PmMoment = (((PI / 4) * (((DisCol(I, 5) / 8) * 2.54) ^ 2)) * (DisCol(I, 10) + 2)) / DisCol(I, 6)
                            MrmMoment = (((PI / 4) * (((DisCol(I, 5) / 8) * 2.54) ^ 2)) * (DisCol(I, 11) + 2)) / DisCol(I, 6)

                        Else
                            'Si no hay loacciones específicas de varillas, no se puede obtener momentos maximos
                            If ColResults(B + 1, 1) = "---" Then

                                If Not IsNumeric(ColResults(B + 1, 10)) Then ColResults(B + 1, 10) = CAreaCal * 0.04
                                If Not IsNumeric(ColResults(B, 19)) Then ColResults(B, 19) = CAreaCal * 0.04

                                seismic = True
                                'TIENE EN CUENTA QUE 3 CAPAS DE HIERRO PUES LAS COLUMNAS ORDINARIAS SON PARA ZONAS DE BAJO RIESGO
                                DisCol(I, 7) = Nothing
                                DisCol(I, 9) = Nothing
                                'L10
                                DisCol(I, 10) = ColResults(B, 11)

                                If DisCol(I, 10) = "" Then DisCol(I, 10) = 0
                                Dim H As Object = ColResults(B + 1, 10)
                                DisCol(I, 13) = H

                                H = ColResults(B + 1, 2)
                                DisCol(I, 11) = H
                                If DisCol(I, 11) = "" Then DisCol(I, 11) = 0
                                'L12
                                DisCol(I, 12) = ColResults(B, 19)
                                PmMoment = (((PI / 4) * (((DisCol(I, 5) / 8) * 2.54) ^ 2)) * (DisCol(I, 10) + 2)) / DisCol(I, 6)
                                MrmMoment = (((PI / 4) * (((DisCol(I, 5) / 8) * 2.54) ^ 2)) * (DisCol(I, 11) + 2)) / DisCol(I, 6)
                            Else
                                If Not IsNumeric(ColResults(B + 1, 15)) Then ColResults(B + 1, 15) = CAreaCal * 0.04
                                If Not IsNumeric(ColResults(B, 20)) Then ColResults(B, 20) = CAreaCal * 0.04

                                seismic = False
                                'SI LA COLUMNA ES ESPECIAL, TIENE EN CUCENTA 4 CAPAS DE VARILLAS
                                DisCol(I, 7) = ColResults(B + 1, 1) 'NUM TIPO ESTRIBOS
                                DisCol(I, 9) = ColResults(B + 1, 4)  'PULGADAS DE VARILLAS ESTRIBOS
                                DisCol(I, 10) = ColResults(B, 12)
                                If DisCol(I, 10) = "" Then DisCol(I, 10) = 0
                                'L11
                                DisCol(I, 11) = ColResults(B + 1, 7)
                                If DisCol(I, 11) = "" Then DisCol(I, 11) = 0

                                DisCol(I, 12) = ColResults(B, 20)
                                DisCol(I, 13) = ColResults(B + 1, 15)

                                PmMoment = (((PI / 4) * (((DisCol(I, 5) / 8) * 2.54) ^ 2)) * (DisCol(I, 10) + 2)) / DisCol(I, 6)
                                MrmMoment = (((PI / 4) * (((DisCol(I, 5) / 8) * 2.54) ^ 2)) * (DisCol(I, 11) + 2)) / DisCol(I, 6)
                            End If
                        End If

                        ' Both values are multiplied by 100, rounded to one decimal and joined
                        ' with " / ".
                        DisCol(I, 8) = Math.Round(PmMoment * 100, 1) & " / " & Math.Round(MrmMoment * 100, 1)

                        ' Areas still not numeric at this point fall back to field 6 of the
                        ' section row times 0.041.
                        If Not IsNumeric(DisCol(I, 12)) Then
                            'L11
                            DisCol(I, 12) = Sec(DisCol(I, 3), 6) * 0.041
                        End If

                        If Not IsNumeric(DisCol(I, 13)) Then
                            'L12
                            DisCol(I, 13) = Sec(DisCol(I, 3), 6) * 0.041
                        End If

                        If Not IsNumeric(DisCol(I, 4)) Then
                            FormularioPpal.Consola.AppendText("Columna " & DisCol(I, 1) & " en nivel " & DisCol(I, 16) & " insuficiente por cortante" & vbCrLf)
                        End If
                        ' Columns 84 to 87 hold copies of the current values in columns 8, 12, 13
                        ' and 0.
                        DisCol(I, 84) = DisCol(I, 8)
                        DisCol(I, 85) = DisCol(I, 12)
                        DisCol(I, 86) = DisCol(I, 13)
                        DisCol(I, 87) = DisCol(I, 0)

                        I += 1
                    End If
                Next

                'OBTENER INFORMACION DE MUROS contiguos
                Dim MissingColumns As Boolean = False

                ' For each DisCol row the level is split on "-" into two parts, or repeated when
                ' it has no single "-". The name is then matched against "name/level" keys using
                ' either part or the full pair. Example: "C1" at "P2-P3" tries "C1/P2", "C1/P3"
                ' and "C1/P2-P3".
                For B = 1 To UBound(DisCol)
                    Dim ColFoundState As Boolean = False
                    For J = 0 To UBound(ColsColl, 2)
                        Dim matchstates() As String
                        If InStr(DisCol(B, 16), "-") > 0 Then
                            matchstates = Split(DisCol(B, 16), "-")
                            If UBound(matchstates) <> 1 Then
                                ReDim matchstates(1)
                                matchstates(0) = DisCol(B, 16)
                                matchstates(1) = DisCol(B, 16)
                            End If
                        Else
                            ReDim matchstates(1)
                            matchstates(0) = DisCol(B, 16)
                            matchstates(1) = DisCol(B, 16)
                        End If

                        If DisCol(B, 1) & "/" & matchstates(0) = ColsColl(0, J) & "/" & ColsColl(1, J) Or
                            DisCol(B, 1) & "/" & matchstates(1) = ColsColl(0, J) & "/" & ColsColl(1, J) Or
                            DisCol(B, 1) & "/" & matchstates(0) & "-" & matchstates(1) = ColsColl(0, J) & "/" & ColsColl(1, J) Then
                            ' Columns 75, 76 and 79 take the node's three values. Columns 77 and
                            ' 78 repeat 75 and 76 on the first row of a column name, and on later
                            ' rows copy 75 and 76 from the row above. Row 0 of DisCol is never
                            ' filled, so row 1 is compared against an empty name.
                            DisCol(B, 75) = ColsColl(2, J)
                            DisCol(B, 76) = ColsColl(3, J)
                            DisCol(B, 79) = ColsColl(4, J)

                            If DisCol(B - 1, 1) <> DisCol(B, 1) Then
                                DisCol(B, 77) = DisCol(B, 75)
                                DisCol(B, 78) = DisCol(B, 76)
                            Else
                                DisCol(B, 77) = DisCol(B - 1, 75)
                                DisCol(B, 78) = DisCol(B - 1, 76)
                            End If

                            ColFoundState = True
                            Exit For
                        End If
                    Next
                    ' A row with a level but no node match sets MissingColumns, which is checked
                    ' once after all rows. The search that follows fills column 74 from the
                    ' COLUMNS table.
                    If ColFoundState = False And DisCol(B, 16) <> vbNullString Then MissingColumns = True
                    ColFoundState = False
                    For J = 0 To UBound(dimwallevar, 2)
                        Dim NewSect As Boolean = False
                        Dim matchstates() As String
                        If InStr(DisCol(B, 16), "-") > 0 Then
                            matchstates = Split(DisCol(B, 16), "-")
                            If UBound(matchstates) <> 1 Then
                                ReDim matchstates(1)
                                matchstates(0) = DisCol(B, 16)
                                matchstates(1) = DisCol(B, 16)
                            End If
                        Else
                            ReDim matchstates(1)
                            matchstates(0) = DisCol(B, 16)
                            matchstates(1) = DisCol(B, 16)
                        End If

                        If DisCol(B, 1) & "/" & matchstates(0) = dimwallevar(0, J) Or
                            DisCol(B, 1) & "/" & matchstates(1) = dimwallevar(0, J) Or
                            DisCol(B, 1) & "/" & matchstates(0) & "-" & matchstates(1) = dimwallevar(0, J) Then
                            DisCol(B, 74) = dimwallevar(1, J)
                            ColFoundState = True
                            Exit For
                        End If
                    Next
                    ' ColFoundState is reset before the dimwallevar search, so each search can
                    ' set MissingColumns.
                    If ColFoundState = False And DisCol(B, 16) <> vbNullString Then MissingColumns = True
                Next

                If MissingColumns = True Then MsgBox("Hay columnas que no tienen coordenadas. Revise las coordenadas en la planta de columnas", vbCritical)


                ' BuildSections runs after DisCol holds names, sections and coordinates, but
                ' before the end forces are read into DisCol column 0.
                BuildSections()

                FormularioPpal.Consola.AppendText("Datos almacenados" & vbCrLf)

                I = 1
                'ORDENA EL VECTOR DE COLUMNAS PARA LA LISTA DESPLEGABLE
                For B = 1 To UBound(DisCol) - 1
                    If B = 1 And DisCol(B, 1) <> DisCol(B + 1, 1) Then
                        J1 = True
                    ElseIf B > 1 Then
                        If DisCol(B, 1) <> DisCol(B + 1, 1) And DisCol(B, 1) <> DisCol(B - 1, 1) Then
                            J1 = True
                        End If
                    End If

                    If DisCol(B, 1) = DisCol(B + 1, 1) Or J1 = True Then
                        ReDim Preserve Columnas(I)
                        Columnas(I) = DisCol(B, 1)
                    Else
                        I += 1
                    End If

                    If J1 = True Then
                        J1 = False
                        Columnas(I) = DisCol(B, 1)
                        I += 1

                    End If

                Next

                ' An empty list stops the import before the end forces are read.
                If UBound(Columnas) = 0 Then FormularioPpal.Consola.AppendText("Error en el archivo. La información no contiene columnas!" & vbCrLf) : Exit Sub

                FormularioPpal.Consola.AppendText("Columnas organizadas en lista desplegable" & vbCrLf)

                'GENERADORA INFO TIPOLOGIA

                For B = 1 To UBound(InformacionTipologia)
                    For J = 3 To InfoTipDim Step 3
                        InformacionTipologia(B, J) = ((J / 3) - 1)
                    Next
                    For J = 1 To InfoTipDim - 2 Step 3
                        If J Mod 2 = 0 Then
                            InformacionTipologia(B, J) = 0
                        Else
                            InformacionTipologia(B, J) = 1
                        End If
                    Next
                Next

                'Vector borrador de resulados de columnas
                I = 0
                Dim ColRe(1, 3) As String
                Dim BorraCts As Integer = 0
                Dim ArrBuffer()
                ' The first pass counts the rows of the first block from nine lines below the
                ' header to the first blank. Rows with fewer than three fields are broken rows and
                ' are subtracted, so NeighborRes is the number of combinations per column. The
                ' loop exits only through Exit Do.
                For B = 1 To UBound(RCBFullFile)
                    If InStr(RCBFullFile(B), "Column End Forces") > 0 Then
                        Do Until 1 <> 1
                            Linebuffer = Split(RCBFullFile(B + 9 + I), " ")
                            ArrBuffer = ArrangeIT(Linebuffer)
                            If ArrBuffer(0) = "" Then
                                Exit Do
                                'Small bug catcher
                            ElseIf UBound(ArrBuffer) < 2 Then
                                FormularioPpal.Consola.AppendText("El archivo de texto tiene filas saltadas. Esto ocurre por los nombres de los nodos o de los niveles." & vbCrLf)
                                BorraCts += 1
                            End If

                            I += 1
                        Loop
                        NeighborRes = I - BorraCts
                        Exit For
                    End If
                Next


                I = 0
                ' The second pass reads each block. Its first row has name, level and twelve
                ' values from fields 3 to 14, and later rows have twelve values from fields 1 to
                ' 12. In each group the first and seventh values are kept as read and the rest are
                ' multiplied by SignFactor. The joined string goes to DisCol column 0 of every row
                ' with the same name and level.
                For B = 1 To UBound(RCBFullFile)
                    If InStr(RCBFullFile(B), "Column End Forces") > 0 Then
                        Do Until 1 <> 1
                            Linebuffer = Split(RCBFullFile(B + 9 + I), " ")
                            ArrBuffer = ArrangeIT(Linebuffer)
                            If ArrBuffer(0) = "" Then
                                Exit Do
                                'Small bug catcher
                            ElseIf UBound(ArrBuffer) < 2 Then
                                FormularioPpal.Consola.AppendText("El archivo de texto tiene filas saltadas. Esto ocurre por los nombres de los nodos o de los niveles." & vbCrLf)
                                RCBFullFile(B + 9 + I + 1) = RCBFullFile(B + 9 + I) & " " & RCBFullFile(B + 9 + I + 1)
                                B += 1
                            Else
                                ColRe(1, 1) = ArrBuffer(0)
                                ColRe(1, 2) = ArrBuffer(1)
                                ColRe(1, 3) = ArrBuffer(3) & "," & (ArrBuffer(4) * SignFactor) & "," & (ArrBuffer(5) * SignFactor) & "," & (ArrBuffer(6) * SignFactor) & "," & (ArrBuffer(7) * SignFactor) & "," & (ArrBuffer(8) * SignFactor) & "," & ArrBuffer(9) & "," & (ArrBuffer(10) * SignFactor) & "," & (ArrBuffer(11) * SignFactor) & "," & (ArrBuffer(12) * SignFactor) & "," & (ArrBuffer(13) * SignFactor) & "," & (ArrBuffer(14) * SignFactor)
                                'Movida reiterativa
                                For items = 1 To NeighborRes - 1
                                    Linebuffer = Split(RCBFullFile(B + 9 + I + items), " ")
                                    ArrBuffer = ArrangeIT(Linebuffer)
                                    ColRe(1, 3) = ColRe(1, 3) & "," & ArrBuffer(1) & "," & (ArrBuffer(2) * SignFactor) & "," & (ArrBuffer(3) * SignFactor) & "," & (ArrBuffer(4) * SignFactor) & "," & (ArrBuffer(5) * SignFactor) & "," & (ArrBuffer(6) * SignFactor) & "," & ArrBuffer(7) & "," & (ArrBuffer(8) * SignFactor) & "," & (ArrBuffer(9) * SignFactor) & "," & (ArrBuffer(10) * SignFactor) & "," & (ArrBuffer(11) * SignFactor) & "," & (ArrBuffer(12) * SignFactor)
                                Next

                                For D = 1 To UBound(DisCol)
                                    If ColRe(1, 1) = DisCol(D, 1) And ColRe(1, 2) = DisCol(D, 16) Then
                                        DisCol(D, 0) = ColRe(1, 3)
                                    End If
                                Next

                                I += NeighborRes + 1
                            End If
                        Loop
                        Exit For
                    End If
                Next

                ' BeamCombos ends with the column combination count, replacing the wall count set
                ' during the scan.
                BeamsModule.BeamCombos = NeighborRes
            End If


            ' Reached only when nothing above exited early; it turns drawing on and marks the
            ' project as loaded from a file.
            DrawOnPanel = True
            FormularioPpal.LastSave(2) = "archivo"
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

            If InsColActive = True Then MsgBox("Existen secciones insuficientes", vbCritical, "Error")
        Catch ex As Exception
            If InsColActive = True Then MsgBox("Existen secciones insuficientes (si requiere manipular el archivo no ingrese tabulaciones)", vbCritical, "Error")
            MsgBox("Error al leer el archivo.", vbCritical, "Error")
            FormularioPpal.Consola.AppendText(Err.Number & vbCrLf)
            FormularioPpal.Consola.AppendText(Err.Description & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
        End Try

    End Sub

End Module
