' Imports an ETABS .e2k model and two optional tab-separated table exports into the program's
' shared column arrays. The .e2k lines are scanned once from top to bottom, and each recognized
' "$" header starts a parser that reads the lines beneath it until a blank line, filling Stories,
' Mat, Sec, XY, links, Columnas and ColMgr. Each parser reads arrays filled by earlier ones, so
' MATERIAL PROPERTIES must come before FRAME SECTIONS, POINT COORDINATES before LINE
' CONNECTIVITIES, and all of them before LINE ASSIGNS, which builds one DisCol row per column and
' story. The user is then asked for a design-forces table, which is copied to CSheet6.txt for
' Etabs974Fuerzas, and for a column design summary whose steel areas replace the defaults. After
' that, BuildSections and the InformacionTipologia defaults run and the main form is marked ready.
Option Strict Off
Imports System.IO
Imports System.Text

Partial Module DataRCB

    ''' <summary>
    ''' Any exception is caught at the end and only logged to the console. Every Exit Sub path
    ''' leaves the arrays filled so far in place and skips BuildSections and the final form updates.
    ''' </summary>
    Sub Etabs974Geom()

        Dim LineaGeom(0) As String
        Dim Hoja6(0) As String
        Dim Hoja5(0) As String
        Dim Temp() As String
        Dim Data() As Object
        ' Row 0 holds story names and row 1 holds elevations. As in XY, links and ColMgr, column
        ' index 0 stays empty and entries start at 1, which is why every later scan starts at 1.
        Dim Stories(1, 0) As String
        ' Starts at 1 and is not reset before the materials block, so material IDs begin at 1. The
        ' sections, connectivities and assigns blocks each reset it.
        Dim Contador As Integer = 1
        ' Rows: point label, x, y and z, where z is always set to 0.
        Dim XY(3, 0) As String
        ' Rows: element name, then x, y and z of its first point (row 1 keeps the label if the
        ' point is not found), and row 4 the point label itself.
        Dim links(4, 0) As String
        ' Remembers every column name already added, so that repeated elements can be detected.
        Dim ColumnasExist As New ArrayList
        ' Rows: element name, story, section name and angle, taken from LINE ASSIGNS.
        Dim ColMgr(3, 0) As String
        Dim Groups As New ArrayList
        'Begin with the GEOMETRY ******************************************************************************************
        Dim OpenFileDialog1 As New OpenFileDialog With {.DefaultExt = "*.e2k", .Filter = "e2k Files|*.e2k"}
        Try

            ' Sized from SysVar(7). When a block overflows, SysVar(7) is doubled and the sub
            ' exits, so the next import allocates larger arrays. Row 0 is unused.
            ReDim Sec(SysVar(7), 7)
            ReDim Mat(SysVar(7), 3)

            FormularioPpal.Consola.AppendText("Abriendo archivo..." + vbCrLf)
            archivo = My.Computer.FileSystem.GetName(E2K974.FileName)
            ' Only this full path is used; the name assigned on the line above is overwritten.
            archivo = Path.GetFullPath(E2K974.FileName)
            FormularioPpal.Consola.AppendText(archivo + vbCrLf)
            LineaGeom = System.IO.File.ReadAllLines(archivo)

            Dim loopvar As Integer
            ' The nested block loops read ahead through loopvar + loopvar1 without advancing
            ' loopvar, so body lines are also visited here but match no header.
            For loopvar = 0 To UBound(LineaGeom)
                If LineaGeom(loopvar) = "$ CONTROLS" Then
                    ' Se usa el split para extraer el valor de las unidades
                    Temp = Split(LineaGeom(loopvar + 1), " ")
                    Data = ArrangeIT(Temp)
                    ' Fields 1 and 2 of the line after $ CONTROLS must contain TON and M. If
                    ' either is missing, the whole import is abandoned.
                    If InStr(Data(1), "TON") = 0 Or InStr(Data(2), "M") = 0 Then
                        MsgBox("Error en las unidades. Debe seleccionar 'Ton-m'", vbCritical)
                        Exit Sub
                    End If
                End If
                ' Unlike the other headers, this one is matched as a substring rather than as the
                ' exact line.
                If InStr(LineaGeom(loopvar), "$ STORIES") > 0 Then
                    ' Se extraen los niveles disponibles
                    Dim loopvar1 As Integer
                    For loopvar1 = 1 To UBound(LineaGeom)
                        Temp = Split(LineaGeom(loopvar + loopvar1), " ")
                        Data = ArrangeIT(Temp)

                        ' A line whose first field comes back empty ends the block.
                        If Data(0) = "" Then Exit For

                        ReDim Preserve Stories(1, loopvar1)
                        Stories(0, loopvar1) = Data(1).Replace("""", "").Trim           ' Se eliminan las comillas de los strings
                        ' Field 3 is kept as the story elevation. It later becomes the column
                        ' height in DisCol(,14).
                        Stories(1, loopvar1) = Data(3)                                  ' cota de pisos
                    Next

                End If
                If LineaGeom(loopvar) = "$ MATERIAL PROPERTIES" Then
                    ' Se extraen los materiales
                    Dim loopvar1 As Integer
                    ' Materials are read two lines at a time (offsets 2, 4, 6...). The line before
                    ' each pair's value line must be non-blank, and the block ends at the first
                    ' blank line on either side.
                    For loopvar1 = 2 To UBound(LineaGeom) Step 2
                        Temp = Split(LineaGeom(loopvar + loopvar1), " ")
                        Data = ArrangeIT(Temp)
                        If Data(0) = "" Then Exit For

                        If LineaGeom(loopvar + loopvar1 - 1) = "" Then Exit For

                        ' si no hay linea completa la salta
                        If UBound(Data) < 8 Then
                            Continue For
                        End If

                        ' copia los valores del material
                        Mat(Contador, 0) = Contador                                     'ID
                        Mat(Contador, 1) = Data(1).Replace("""", "").Trim               'Nombre
                        ' Field 7 is divided by 100; for example, 2500000 becomes 25000.
                        Mat(Contador, 2) = Data(7) / 100                                'Módulo de elasticidad
                        ' The yield value comes from the settings form and is the same for every
                        ' material.
                        Mat(Contador, 3) = Settings.FyTB.Value                          'Esfuerzo de fluencia

                        ' Revisa si es el último
                        Contador = Contador + 1

                        If LineaGeom(loopvar + loopvar1 + 1) = "" Then Exit For
                        ' Once the count passes the array limit, the limit is doubled and the
                        ' import stops so that the user reloads with bigger arrays.
                        If Contador > SysVar(7) Then
                            MsgBox("Demasiados materiales! En el archivo exiten más de " & SysVar(7) & " materiales. El vector de materiales se ha establecido en " & SysVar(7) * 2 & " materiales. Vuelva a cargar el archivo.", vbCritical)
                            SysVar(7) = SysVar(7) * 2
                            Exit Sub
                        End If
                    Next
                End If

                If LineaGeom(loopvar) = "$ FRAME SECTIONS" Then
                    ' Extrae la información de las secciones
                    Contador = 1
                    Dim loopvar1 As Integer
                    For loopvar1 = 1 To UBound(LineaGeom)
                        Temp = Split(LineaGeom(loopvar + loopvar1), " ")
                        Data = ArrangeIT(Temp)
                        If Data(0) = "" Then Exit For
                        ' Lines with fewer than seven fields are skipped, and Contador is not
                        ' advanced.
                        If UBound(Data) < 6 Then Continue For
                        Sec(Contador, 0) = Contador                                                     ' Índice

                        Sec(Contador, 1) = Data(1).Replace("""", "").Trim                               ' Nombre

                        ' Tipo de sección
                        If InStr(Data(5), "Rectangular") > 0 Then
                            Sec(Contador, 2) = "Concrete Rectangular"                                   ' Geometría de la sec rectangular
                            ' Field 7 is depth and field 9 is width, both multiplied by 100. For
                            ' example, 0.5 by 0.3 gives 50 and 30, with an area of 1500.
                            Sec(Contador, 3) = CDbl(Data(7)) * 100                                      ' Depth
                            Sec(Contador, 4) = CDbl(Data(9)) * 100                                      ' Width
                            Sec(Contador, 6) = Sec(Contador, 4) * Sec(Contador, 3)                      'Área de la sección

                        ElseIf InStr(Data(5), "Circle") > 0 Then
                            Sec(Contador, 2) = "Concrete Circle"                                        ' Geometría de la sec circular
                            Sec(Contador, 3) = CDbl(Data(7)) * 100                                      ' Diámetro
                            Sec(Contador, 4) = Sec(Contador, 3)                                         ' El valor de Width se iguala con el diámetro

                            ' For example, a diameter of 0.6 gives 60 and an area of about 2827.4.
                            ' Width equals the diameter so that both dimensions stay filled.
                            Sec(Contador, 6) = (Math.PI / 4) * Sec(Contador, 3) ^ 2                     ' Área de la sección
                        Else
                            ' Any other shape gets a fixed 50 by 60 with area 3000, which is their
                            ' product.
                            Sec(Contador, 2) = "Personalizada"                                          ' Para evitar errores se deja como cuadrada
                            Sec(Contador, 3) = 50                                                       ' Depth
                            Sec(Contador, 4) = 60                                                       ' Width
                            Sec(Contador, 6) = 3000                                                     'Área en cm2
                        End If

                        ' El ángulo de la sección es siempre 1 y 2
                        If CDbl(Sec(Contador, 3)) > CDbl(Sec(Contador, 4)) Then
                            Sec(Contador, 7) = 2
                        Else
                            Sec(Contador, 7) = 1
                        End If
                        Sec(Contador, 5) = Data(3).Replace("""", "").Trim                               'Material
                        ' The material name is replaced by the matching material's modulus rounded
                        ' to 2 decimals. If no material matches, the name stays in Sec(,5).
                        ' UBound(Mat) is the first dimension, SysVar(7).
                        For loopvar2 As Integer = 1 To UBound(Mat)
                            If Sec(Contador, 5) = Mat(loopvar2, 1) Then
                                Sec(Contador, 5) = Math.Round(Mat(loopvar2, 2), 2)
                                Exit For
                            End If
                        Next

                        ' si intenta colocar más secciones que las predeterminadas
                        Contador = Contador + CInt(1)
                        If Contador > SysVar(7) Then
                            MsgBox("Demasiadas secciones! En el archivo exiten más de " & SysVar(7) & " secciones. El vector de secciones se ha establecido en " & SysVar(7) * 2 & " secciones. Vuelva a cargar el archivo.", vbCritical)
                            SysVar(7) = SysVar(7) * 2
                            Exit Sub
                        End If
                    Next
                End If

                If LineaGeom(loopvar) = "$ POINT COORDINATES" Then
                    ' Se obtienen las coordenadas de cada punto
                    Dim loopvar1 As Integer
                    For loopvar1 = 1 To UBound(LineaGeom)
                        If LineaGeom(loopvar + loopvar1) = "" Then Exit For
                        ' redimensiona los nodos
                        ReDim Preserve XY(3, loopvar1)
                        Temp = Split(LineaGeom(loopvar + loopvar1), " ")
                        Data = ArrangeIT(Temp)
                        XY(0, loopvar1) = Data(1).Replace("""", "").Trim                                      'Etqueta
                        XY(1, loopvar1) = Data(2)                                                             'xcoord
                        XY(2, loopvar1) = Data(3)                                                             'ycoord
                        XY(3, loopvar1) = 0
                    Next
                End If

                If LineaGeom(loopvar) = "$ LINE CONNECTIVITIES" Then
                    ' extraer los elements que son columnas
                    Contador = 1
                    Dim loopvar1 As Integer
                    For loopvar1 = 1 To UBound(LineaGeom)
                        If LineaGeom(loopvar + loopvar1) = "" Then Exit For
                        Temp = Split(LineaGeom(loopvar + loopvar1), " ")
                        Data = ArrangeIT(Temp)
                        ' ahora se toma como colomna cualquier sección que no sea viga
                        If Data(2) = "BEAM" Then Continue For
                        ' si no vale la pena utilizar una barra quitela
                        ReDim Preserve links(4, Contador)
                        links(0, Contador) = Data(1).Replace("""", "").Trim                                           'La columna (ID)
                        links(1, Contador) = Data(3).Replace("""", "").Trim                                           'Ahora tiene valor, asignar el valor de los puntos
                        ' The point label is kept in row 4 because row 1 is overwritten with the x
                        ' coordinate below.
                        links(4, Contador) = links(1, Contador)                                                       'El punto original

                        'para después de tenerlas todas buscar una por una las secciones (links)
                        For IndXY As Integer = 1 To UBound(XY, 2)
                            If links(1, Contador) = XY(0, IndXY) Then
                                links(1, Contador) = XY(1, IndXY)
                                links(2, Contador) = XY(2, IndXY)
                                links(3, Contador) = XY(3, IndXY)
                            End If
                        Next

                        'Añadir las columnas a la última posición del vector existente en forma independiente
                        If Not ColumnasExist.Contains(links(0, Contador)) Then
                            ColumnasExist.Add(links(0, Contador))
                            'Añadir la posición del vector que contiene los nombres de las columnas
                            ReDim Preserve Columnas(Contador)
                            Columnas(Contador) = links(0, Contador)                          'Se añade a la lista la columna que existe

                            ' verificar si la columna está dividida por tramos
                            If InStr(Columnas(Contador), "-") > 0 Then
                                Dim Res As MsgBoxResult = MsgBox("La columna " & Columnas(Contador) & " se encuentra segmentada! Esto causa que no sea posible leer 
        la columna desde la base a la cubierta. Para corregir esto asegurese de que los nodos estén alineados en altura y que no tenga nodos desplazados en 'Z' En caso
        de necesitar dividir una columna cree un nivel nuevo. ¿Desea continuar?", vbYesNo)
                                If Res = vbNo Then Exit Sub
                            End If
                        Else
                            Dim Res As MsgBoxResult = MsgBox("La columna " + CStr(links(0, Contador)) + " se encuentra repetida! Esto puede generar problemas en la información. ¿Desea continuar?", vbYesNo)
                            If Res = vbNo Then Exit Sub
                            Continue For
                        End If
                        Contador = Contador + 1
                    Next
                End If

                If LineaGeom(loopvar) = "$ LINE ASSIGNS" Then
                    ' Extraer las columnas y vigas que están ubicadas en grupos
                    Contador = 1
                    Dim loopvar1 As Integer
                    ' Starts at offset 0, so the header line itself is read. Its second field,
                    ' LINE, holds no C and is ignored.
                    For loopvar1 = 0 To UBound(LineaGeom)
                        If LineaGeom(loopvar + loopvar1) = "" Then Exit For
                        Temp = Split(LineaGeom(loopvar + loopvar1), " ")
                        Data = ArrangeIT(Temp)
                        ' Only entries whose second field contains a C are kept. All other lines
                        ' in the block are ignored.
                        If InStr(Data(1), "C") > 0 Then
                            'El grupo contiene TODO, por tanto se añaden las columnas que no están en grupos
                            ReDim Preserve ColMgr(3, Contador)
                            ColMgr(0, Contador) = Data(1).Replace("""", "").Trim                          'Element (Columna)
                            ' This field is later compared with story names, so it must hold the
                            ' story of the element.
                            ColMgr(1, Contador) = Data(2).Replace("""", "").Trim                          'Grupo
                            ColMgr(2, Contador) = Data(4).Replace("""", "").Trim                          'Sección
                            ColMgr(3, Contador) = Data(6)                                                 'Ángulo
                            Contador = Contador + 1
                        End If
                    Next

                    ' Sized to the kept-entry count plus one. Only matching column and story pairs
                    ' fill rows, so at least the last row stays empty, which the backward pass
                    ' below compares against.
                    ReDim DisCol(Contador, DiscolDim)
                    Contador = 1

                    'Correlacionar la posición de las columnas con su información de grupos y seccion 
                    ' Se barre cada una de las columnas disponibles
                    For IndCol As Integer = 1 To UBound(Columnas)
                        'Se barre en la lista de pisos
                        For IndPiso As Integer = 1 To UBound(Stories, 2)
                            For IndGrupo As Integer = 1 To UBound(ColMgr, 2)
                                'Se ejecuta si hay coincidencia entre el grupo definido y el contenido en cada una de las columnas
                                If ColMgr(0, IndGrupo) = Columnas(IndCol) And ColMgr(1, IndGrupo) = Stories(0, IndPiso) Then
                                    DisCol(Contador, 1) = Columnas(IndCol)
                                    ' With Option Strict Off, the angle string is converted to a
                                    ' number before 90 is added. For example, 0 gives 90, and 300
                                    ' gives 390, which becomes 30.
                                    DisCol(Contador, 74) = ColMgr(3, IndGrupo) + 90                         ' Ángulo de la sección, sumar 90 grados a la columna, dejar igual a 0 si ya hay uno
                                    If DisCol(Contador, 74) > 360 Then DisCol(Contador, 74) -= 360
                                    If DisCol(Contador, 74) = Nothing Then DisCol(Contador, 74) = 0
                                    ' The first link with the column's name supplies the
                                    ' coordinates. Both ends get the same point (x1 = x2, y1 =
                                    ' y2), and its label goes into 72 and 73.
                                    For IndLink As Integer = 1 To UBound(links, 2)
                                        If links(0, IndLink) = DisCol(Contador, 1) Then                                                   ' Universal
                                            DisCol(Contador, 72) = links(4, IndLink)
                                            DisCol(Contador, 73) = links(4, IndLink)
                                            DisCol(Contador, 75) = links(1, IndLink)                                                                ' Universal (Coordenada x1)
                                            DisCol(Contador, 76) = links(2, IndLink)                                                                ' Universal (Coordenada y1)
                                            DisCol(Contador, 77) = links(1, IndLink)                                                                ' Universal (Coordenada x2)
                                            DisCol(Contador, 78) = links(2, IndLink)                                                                ' Universal (Coordenada y2)
                                            DisCol(Contador, 79) = 0
                                            Exit For
                                        End If
                                    Next
                                    'Identificar la sección por su índice
                                    For IndSec As Integer = 1 To UBound(Sec)
                                        If ColMgr(2, IndGrupo) = Sec(IndSec, 1) Then                       'Identificar la sección
                                            DisCol(Contador, 2) = Sec(IndSec, 5)                           'Material
                                            DisCol(Contador, 3) = Sec(IndSec, 0)                           'ID de la sección
                                            Exit For
                                        End If
                                    Next
                                    ' An empty material means no section matched ColMgr(2,
                                    ' IndGrupo). The user may continue or abort.
                                    If CStr(DisCol(Contador, 2)) = "" Then
                                        Dim Res As MsgBoxResult = MsgBox("La columna " & Columnas(IndCol) & " No cuenta con una sección definida o no se pudo obtener la sección. ¿Desea continuar?", vbYesNo)
                                        If Res = vbNo Then Exit Sub
                                    End If

                                    '** Ahora los recubrimientos para el diseño del refuerzo
                                    DisCol(Contador, 4) = 10             'Recubrimiento X
                                    DisCol(Contador, 5) = 3              'Número de barras en la dirección X
                                    DisCol(Contador, 6) = 10             'Número de barras en la dirección Y

                                    'Áreas de acero. No debe modificarse el valor de acero
                                    DisCol(Contador, 12) = Sec(DisCol(Contador, 3), 6) * 0.01
                                    DisCol(Contador, 13) = Sec(DisCol(Contador, 3), 6) * 0.01

                                    'Se le asigna la geometría
                                    DisCol(Contador, 14) = Stories(1, IndPiso)                               'Altura
                                    ' For example, an elevation of 3.0 gives 2.6. A matching
                                    ' design row later replaces this value with its station
                                    ' location.
                                    DisCol(Contador, 15) = Stories(1, IndPiso) - CDbl(0.4)                   'Altura sobre el suelo
                                    DisCol(Contador, 16) = Stories(0, IndPiso)                               'Piso

                                    DisCol(Contador, 17) = 0                                       'Declaro una fuerza sin ser procesada, en caso de diseñar con esta destruiría la disponible
                                    DisCol(Contador, 18) = Settings.CUBIERTA.Text

                                    DisCol(Contador, 85) = Sec(DisCol(Contador, 3), 6) * 0.01
                                    DisCol(Contador, 86) = Sec(DisCol(Contador, 3), 6) * 0.01

                                    ' Called with 0.001 for both values here. A matching
                                    ' design-summary row calls it again with its own areas.
                                    SetUpDisCol(Contador, 0.001, 0.001)
                                    Contador = Contador + 1
                                End If
                            Next
                        Next
                    Next
                End If
            Next
            ' Walks backward and adds up, for each row, the elevations of the later rows of the
            ' same column. For example, rows a, b and c of one column with elevations 3, 6 and 9:
            ' c keeps 0, b gets 0 + 9 = 9, and a gets 9 + 6 = 15.
            For loopvar = UBound(DisCol) - 1 To 1 Step -1               ' El último será rectangular y no importa si se repite
                If DisCol(loopvar, 1) = DisCol(loopvar + CInt(1), 1) Then   ' si es un elemento compuesto
                    DisCol(loopvar, 79) = DisCol(loopvar + 1, 79) + DisCol(loopvar + 1, 14)
                End If
            Next

            ' This dialog is reused for both text tables.
            OpenFileDialog1 = New OpenFileDialog With {.DefaultExt = "*.txt", .Filter = "txt Files|*.txt"}
            archivo = Nothing
            MsgBox("Seleccione el archivo de texto .txt que contiene las fuerzas de diseño de las columnas. Este archivo lo puede generar copiando la tabla 'Column Design forces' a un archivo de bloc de notas. En caso de cancelar el archivo no tendrá fuerzas de diseño (Ver manual para más información).", MsgBoxStyle.Information)
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Read the file with the list of columns

                FormularioPpal.Consola.AppendText("Abriendo archivo..." + vbCrLf)
                archivo = My.Computer.FileSystem.GetName(OpenFileDialog1.FileName)
                archivo = Path.GetFullPath(OpenFileDialog1.FileName)
                FormularioPpal.Consola.AppendText(archivo + vbCrLf)
                Hoja6 = System.IO.File.ReadAllLines(archivo)
                ' Encontrar cuándo las fuerzas cambian
                Temp = Split(Hoja6(1), Chr(9))
                Data = ArrangeIT(Temp)

                Dim Linea As Integer = 1
                Dim State As String = Data(2)
                ' Stops at the end of the file, on a short row, or when the third field changes.
                ' If rows 1 to 4 share it and row 5 differs, Linea ends at 6, and subtracting 2
                ' points at row 4, the last row of the group.
                Do
                    Temp = Split(Hoja6(Linea), Chr(9))
                    Data = ArrangeIT(Temp)
                    Linea = Linea + 1
                Loop Until Linea > UBound(Hoja6) OrElse UBound(Data) < 2 OrElse State <> Data(2)
                'Obtener la primera columna
                Linea = Linea - 2
                Temp = Split(Hoja6(Linea), Chr(9))
                Data = ArrangeIT(Temp)
                ' A fourth field above 11 is taken as a sign of units other than Ton-m.
                If CDbl(Data(3)) > 11 Then
                    Dim Resp As MsgBoxResult = MsgBox("Parece que no está usando las unidades correctas (Ton-m) los valores del archivo son grandes. ¿Desea continuar?", vbYesNo)
                    If Resp = vbNo Then Exit Sub
                End If
                Dim sb As New System.Text.StringBuilder
                sb.Clear()
                Dim loopvar1 As Integer
                ' Copies every row except the header to CSheet6.txt in the SysVar(10) folder. The
                ' file and CSheetRange(6) are both set before Etabs974Fuerzas is called.
                For loopvar1 = 1 To UBound(Hoja6)
                    sb.Append(Hoja6(loopvar1) + vbNewLine)
                Next
                System.IO.File.WriteAllText(CStr(SysVar(10)) + "CSheet6.txt", sb.ToString)
                CSheetRange(6) = UBound(Hoja6)
                Etabs974Fuerzas()
            End If


            MsgBox("Seleccione el archivo de texto .txt que contiene los diseños de las columnas. Este archivo lo puede generar copiando la tabla 'Concrete Design - Column Summary Data' a un archivo de bloc de notas. En caso de cancelar el archivo no tendrá áreas de refuerzo para comparar (Ver manual para más información).", MsgBoxStyle.Information)
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Read the file with the list of columns

                FormularioPpal.Consola.AppendText("Abriendo archivo..." + vbCrLf)
                archivo = My.Computer.FileSystem.GetName(OpenFileDialog1.FileName)
                archivo = Path.GetFullPath(OpenFileDialog1.FileName)
                FormularioPpal.Consola.AppendText(archivo + vbCrLf)
                Hoja5 = System.IO.File.ReadAllLines(archivo)
                ' Encontrar cuándo las fuerzas cambian
                Temp = Split(Hoja5(1), Chr(9))
                Data = ArrangeIT(Temp)

                Dim Linea As Integer = 1
                Dim State As String = Data(2)
                Dim Temp2() As String
                Dim isthere As Boolean = False
                Dim Diferencia As String = Nothing
                ' This loop has no end-of-file or short-row guard. After it, Linea - 1 is the
                ' first row whose third field differs, not the last matching row.
                Do
                    Temp = Split(Hoja5(Linea), Chr(9))
                    Data = ArrangeIT(Temp)
                    Linea = Linea + 1
                Loop Until State <> Data(2)
                'Obtener la primera columna
                Linea = Linea - 1
                Temp = Split(Hoja5(Linea), Chr(9))
                Data = ArrangeIT(Temp)
                If CDbl(Data(3)) > 11 Then
                    Dim Resp As MsgBoxResult = MsgBox("Parece que no está usando las unidades correctas (Ton-m) los valores del archivo son grandes. ¿Desea continuar?", vbYesNo)
                    If Resp = vbNo Then Exit Sub
                End If

                ' This main pass groups consecutive rows that share their first two fields (story
                ' and column) and applies each group to the matching DisCol row. Blank rows are
                ' skipped.
                Linea = 1
                Do
                    If Hoja5(Linea) = "" Then
                        Linea = Linea + 1
                        Continue Do
                    End If

                    'contar el número de loads
                    Temp = Split(Hoja5(Linea), Chr(9))
                    Dim count As Integer = 0
                    ' The first pass compares the row with itself, so count is at least 1. A blank
                    ' row ends the group, and the file's last row is counted without comparison.
                    ' If rows 1 to 3 share both fields and row 4 differs, count is 3 and Linea
                    ' becomes 4.
                    Do
                        If Linea + count = UBound(Hoja5) And Hoja5(Linea + count) <> "" Then
                            count = count + 1
                            Exit Do
                        ElseIf Hoja5(Linea + count) = "" Then
                            Exit Do
                        End If
                        Temp2 = Split(Hoja5(Linea + count), Chr(9))
                        If Temp(0) + Temp(1) = Temp2(0) + Temp2(1) Then
                            count = count + 1
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Para cada coordenada se deben obtener los aceros
                    'COLUMN  STORY    AREA    AREA     AREA     AREA     AREA     AREA     AREA     AREA
                    '                      LOC      FLEXURAL FLEXURAL TMIN     TMAJ     FLEXURAL VMAJ     VMIN 
                    '1       3        5  BOT       81.17041 0.00186  0.112746 0.025731 0.00158  0.00198 1221.44  127.053
                    Linea = CInt(Linea + count)
                    ' Temp holds the group's first row and Temp2 its last.
                    Temp2 = Split(Hoja5(Linea - 1), Chr(9))
                    isthere = False
                    For IndCol As Integer = 1 To UBound(DisCol)
                        If DisCol(IndCol, 1) = Temp(1) And DisCol(IndCol, 16) = Temp(0) Then
                            ' A last station beyond the stored elevation shows an error and Exit
                            ' Do ends the whole pass. Rows already applied stay, and the not-found
                            ' list is still shown.
                            If CDbl(Temp2(3)) > DisCol(IndCol, 14) Then
                                MsgBox("Las alturas de las columnas no coinciden con las estaciones de diseño reportadas. La columna " & DisCol(IndCol, 1) & " tiene una altura diferente a la especificada en las estaciones! Verifique la consistencia del archivo cargado", vbCritical)
                                Exit Do
                            End If

                            ' Field 8 is multiplied by 10000; for example, 0.0025 gives 25. The
                            ' last row feeds 12 and the first row feeds 13.
                            DisCol(IndCol, 12) = Temp2(8) * 10000
                            DisCol(IndCol, 13) = Temp(8) * 10000

                            DisCol(IndCol, 15) = CDbl(Temp2(3))                                                    ' Alturas

                            DisCol(IndCol, 85) = DisCol(IndCol, 12)
                            DisCol(IndCol, 86) = DisCol(IndCol, 13)
                            ' The raw tab fields 13 and 15 are multiplied by 100, then 0.001 is
                            ' added; for example, 0.00186 gives 0.187.
                            SetUpDisCol(IndCol, Temp(13) * CDbl(100) + 0.001, Temp(15) * CDbl(100) + 0.001)
                            isthere = True
                            Exit For        'Se debe salir para no agregar varias veces
                        End If
                    Next
                    ' Groups with no matching column and story are collected and reported once,
                    ' after the loop.
                    If Not isthere Then
                        Diferencia = Diferencia + "Columna " & Temp(1) & " Piso" & Temp(0) & vbCrLf
                    End If
                Loop While Linea < UBound(Hoja5)
                If Not String.IsNullOrEmpty(Diferencia) Then
                    MsgBox("Las siguientes columnas del archivo de diseño no se encontraron:" & vbCrLf & Diferencia, vbExclamation)
                End If

            End If
            ' Runs whether or not either text table was chosen.
            BuildSections()
            ' One row per entry of Columnas, keeping the same 1-based index as Columnas.
            ReDim InformacionTipologia(UBound(Columnas), InfoTipDim)
            For i As Integer = 1 To UBound(InformacionTipologia)
                InformacionTipologia(i, 0) = Columnas(i)
                ' Every third column from 3 gets j/3 - 1, so columns 3, 6 and 9 hold 0, 1 and 2.
                For j As Integer = 3 To InfoTipDim Step 3
                    InformacionTipologia(i, j) = j / 3 - 1           'La forma i
                Next
                ' Columns 1, 4, 7, 10... alternate 1, 0, 1, 0 because odd j gives 1. Columns 2, 5,
                ' 8... are left untouched.
                For j As Integer = 1 To InfoTipDim - 2 Step 3
                    If j Mod 2 = 0 Then
                        InformacionTipologia(i, j) = 0
                    Else
                        InformacionTipologia(i, j) = 1
                    End If
                Next
            Next

            FormularioPpal.Consola.AppendText("Coordenadas asociadas a cada columna" + vbCrLf)
            ' Reached only when the import finished without an Exit Sub or an exception.
            DrawOnPanel = True
            FormularioPpal.LastSave(2) = "archivo"
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
            Settings.Niveles1.Enabled = True
            Settings.Niveles2.Enabled = True
        Catch ex As Exception
            ' The status label is reset and only the exception message is logged. Whatever was
            ' parsed before the error stays in the shared arrays.
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " + ex.Message + vbCrLf)
        End Try
    End Sub

End Module
