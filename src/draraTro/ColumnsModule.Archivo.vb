Imports System.IO
Imports System.IO.Compression
Imports System.Globalization

''' <summary>
''' Archivo de proyecto (.EXC): texto por secciones, un encabezado y sus datos. FILEID y el
''' identificador; CURRENT_BEAMS (Av_Beams) y las demás tablas con "r,c" (límites superiores) y r+1
''' filas de c+1 valores, cada uno seguido de ";"; VERTICAL_DESIGN (Av_Vertical) con el límite de la
''' segunda dimensión y luego un valor por línea, fila por fila de la primera (0 a AvLimit); al
''' final la configuración en uso (secciones SETTINGS_ de Settings). En la nube el .EXC es un zip
''' que guarda este archivo de texto (Compress / Extract).
''' </summary>
Partial Module ColumnsModule

    ''' <summary>Identificador del origen del proyecto (FILEID); CloudMerge solo une archivos del mismo origen.</summary>
    Public LocalFileID As String = ""

    'Saltos de línea y ";" dentro de un valor, para que cada valor quede en su línea o campo
    Private ReadOnly SaltoEnArchivo As String = ChrW(&H2424)
    Private ReadOnly PuntoYComaEnArchivo As String = ChrW(&H204F)

    ''' <summary>Comprime el contenido de Carpeta en el zip ArchivoZip.</summary>
    Public Sub Compress(ByVal Carpeta As String, ByVal ArchivoZip As String)
        ' ZipFile.CreateFromDirectory throws when the destination file already exists, so an old
        ' zip is deleted first. The zip gets the folder's contents rather than the folder itself.
        If File.Exists(ArchivoZip) Then File.Delete(ArchivoZip)
        ZipFile.CreateFromDirectory(Carpeta, ArchivoZip)
    End Sub

    ''' <summary>Descomprime el zip ArchivoZip en Carpeta.</summary>
    Public Sub Extract(ByVal ArchivoZip As String, ByVal Carpeta As String)
        ' This overload of ExtractToDirectory throws if a file it would write already exists in
        ' Carpeta, so Carpeta should be a new or empty folder.
        ZipFile.ExtractToDirectory(ArchivoZip, Carpeta)
    End Sub

    Private Function TextoArchivo(ByVal Valor As Object) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return ""
        ' CR LF is replaced before lone LF and CR, so each pair becomes one mark instead of two.
        ' TextoLeido turns every mark back into CR LF, so a lone LF or CR returns as CR LF.
        ' Nothing and DBNull both become "", which reads back as Nothing.
        Return CStr(Valor).Replace(vbCrLf, SaltoEnArchivo).Replace(vbLf, SaltoEnArchivo).Replace(vbCr, SaltoEnArchivo).Replace(";", PuntoYComaEnArchivo)
    End Function

    Private Function TextoLeido(ByVal Texto As String) As Object
        ' An empty field reads as Nothing, so an empty string written through TextoArchivo also
        ' comes back as Nothing, not "".
        If Texto = "" Then Return Nothing
        Return Texto.Replace(PuntoYComaEnArchivo, ";").Replace(SaltoEnArchivo, vbCrLf)
    End Function

    'Valor con su tipo ("tipo|valor"), para que números y textos vuelvan como eran
    Private Function ValorArchivo(ByVal Valor As Object) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return ""
        Dim Tipo As TypeCode = Type.GetTypeCode(Valor.GetType())
        If Tipo = TypeCode.Object Then Return ""
        ' The "R" format keeps a Double exact across the round trip. The invariant culture keeps
        ' "." as the decimal separator whatever the machine's locale.
        Dim Texto As String = If(TypeOf Valor Is Double, CDbl(Valor).ToString("R", CultureInfo.InvariantCulture), Convert.ToString(Valor, CultureInfo.InvariantCulture))
        ' The TypeCode is stored as its number: a Double 2.5 is written "14|2.5", and the text
        ' after "|" is escaped like any other value.
        Return CInt(Tipo) & "|" & TextoArchivo(Texto)
    End Function

    Private Function ValorLeido(ByVal Texto As String) As Object
        If Texto = "" Then Return Nothing
        ' Only the first "|" is searched, so any "|" inside the value stays part of it.
        Dim p As Integer = Texto.IndexOf("|"c)
        Dim Tipo As TypeCode = CType(CInt(Texto.Substring(0, p)), TypeCode)
        ' The If keeps an empty string as "", so "18|" reads back as an empty String rather than
        ' Nothing.
        Dim Valor As String = If(TextoLeido(Texto.Substring(p + 1)), "")
        If Tipo = TypeCode.String Then Return Valor
        ' ChangeType parses with the same invariant culture used on writing, so "14|2.5" gives
        ' back the Double 2.5.
        Return Convert.ChangeType(Valor, Tipo, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Tabla de una o dos dimensiones; un arreglo Nothing se escribe "-1,-1".</summary>
    Private Sub EscribirTabla(ByVal L As List(Of String), ByVal Nombre As String, ByVal Tabla As Array, Optional ByVal ConTipo As Boolean = True)
        L.Add(Nombre)
        If Tabla Is Nothing Then
            L.Add("-1,-1")
            Exit Sub
        End If
        Dim DosD As Boolean = Tabla.Rank = 2
        ' A one-dimensional array is written as a single row with r = 0: a one-element Zapatas
        ' writes "0,0" and then one data line. LeerTabla always returns a 2-D table, so callers
        ' use Fila0 to get the row back.
        Dim r As Integer = If(DosD, Tabla.GetUpperBound(0), 0)
        Dim c As Integer = Tabla.GetUpperBound(Tabla.Rank - 1)
        L.Add(r & "," & c)
        For i = 0 To r
            Dim Fila As New System.Text.StringBuilder
            For j = 0 To c
                Dim v As Object = If(DosD, Tabla.GetValue(i, j), Tabla.GetValue(j))
                ' Every value, the last one included, is followed by ";". Splitting the line
                ' therefore gives c+2 fields with an empty last one, which is why LeerTabla stops
                ' at UBound(Campos)-1.
                Fila.Append(If(ConTipo, ValorArchivo(v), TextoArchivo(v))).Append(";")
            Next
            L.Add(Fila.ToString)
        Next
    End Sub

    Private Function LeerTabla(ByVal L() As String, ByRef i As Integer, ByVal ConTipo As Boolean) As Object(,)
        ' i points at the section name, the bounds are on the next line and the rows start at i+2.
        ' A "-1,-1" section returns Nothing after skipping those two lines.
        Dim Limites() As String = Split(L(i + 1), ",")
        Dim r As Integer = CInt(Limites(0)), c As Integer = CInt(Limites(1))
        i += 2
        If r < 0 Then Return Nothing
        Dim Tabla(r, c) As Object
        For j = 0 To r
            Dim Campos() As String = Split(L(i + j), ";")
            ' Extra fields in a row are ignored, and a short row leaves its remaining cells as
            ' Nothing.
            For k = 0 To Math.Min(UBound(Campos) - 1, c)
                Tabla(j, k) = If(ConTipo, ValorLeido(Campos(k)), TextoLeido(Campos(k)))
            Next
        Next
        ' Because i is ByRef, this leaves the caller on the line after the last row, which is the
        ' next section's header.
        i += r + 1
        Return Tabla
    End Function

    Private Function Fila0(ByVal Tabla As Object(,)) As Object()
        If Tabla Is Nothing Then Return Nothing
        Dim Fila(UBound(Tabla, 2)) As Object
        For j = 0 To UBound(Fila)
            Fila(j) = Tabla(0, j)
        Next
        Return Fila
    End Function

    ''' <summary>Escribe el proyecto actual en Archivo (texto).</summary>
    Public Sub GuardarProyecto(ByVal Archivo As String)
        ' The ID is created only on the first save and kept on later saves, so copies of one
        ' project share it.
        If LocalFileID = "" Then LocalFileID = Guid.NewGuid().ToString("N")
        Dim L As New List(Of String) From {"FILEID", LocalFileID}
        ' Av_Beams is written without type codes, so its values come back as strings or Nothing.
        EscribirTabla(L, "CURRENT_BEAMS", Av_Beams, False)
        L.Add("VERTICAL_DESIGN")
        ' The upper bound of the second dimension is written first, and then rows 0 to AvLimit
        ' with one line per value. Rows beyond Av_Vertical's first dimension are written empty, so
        ' the reader can locate every value from AvLimit and that bound alone.
        L.Add(CStr(UBound(Av_Vertical, 2)))
        For n = 0 To AvLimit
            For m = 0 To UBound(Av_Vertical, 2)
                L.Add(If(n <= UBound(Av_Vertical, 1), TextoArchivo(Av_Vertical(n, m)), ""))
            Next
        Next
        EscribirTabla(L, "DISBEAMS", DisBeams)
        EscribirTabla(L, "DISCOL", DisCol)
        EscribirTabla(L, "SEC", Sec)
        EscribirTabla(L, "MAT", Mat)
        EscribirTabla(L, "WALLMAIN", WallMain)
        EscribirTabla(L, "MUROSDISPONIBLES", MurosDisponibles.ToArray())
        EscribirTabla(L, "COLUMNAS", Columnas)
        EscribirTabla(L, "INFORMACIONTIPOLOGIA", InformacionTipologia)
        EscribirTabla(L, "COORDINATES", Coordinates)
        EscribirTabla(L, "MALLAS", Mallas)
        EscribirTabla(L, "UNIDADES", Unidades)
        EscribirTabla(L, "NUM_COMBOS", Num_Combos)
        EscribirTabla(L, "COL_COMBONAMES", Col_ComboNames)
        EscribirTabla(L, "MURO_COMBONAMES", Muro_ComboNames)
        EscribirTabla(L, "VIGA_COMBONAMES", Viga_ComboNames)
        ' The nine lists become "a,b,c" strings, or "" for Nothing, in a one-row table.
        ' AbrirProyecto reads them back by position 0 to 8, so this order must match.
        EscribirTabla(L, "EQ_SELECT", New Array() {EQ_Select.NonSeismicCases_Col, EQ_Select.SeismicSpecial_Col, EQ_Select.UnusedCombo_Col,
            EQ_Select.NonSeismicCases_Muro, EQ_Select.SeismicSpecial_Muro, EQ_Select.UnusedCombo_Muro,
            EQ_Select.NonSeismicCases_Viga, EQ_Select.SeismicSpecial_Viga, EQ_Select.UnusedCombo_Viga}.Select(Function(a) If(a Is Nothing, "", String.Join(",", a.Cast(Of Object)))).ToArray())
        ' The single value is wrapped in a one-element array so it uses the same table format and
        ' is read back from cell (0, 0).
        EscribirTabla(L, "EQ_BIDIRECCIONAL", New Integer() {EQ_Select.BidireccionalEff})
        EscribirTabla(L, "SECCIONESVERTESTRUCTURA", SeccionesVertEstructura)
        EscribirTabla(L, "SECCIONESBEAMESTRUCTURA", SeccionesBeamEstructura)
        EscribirTabla(L, "MATERIALESESTRUCTURA", MaterialesEstructura)
        EscribirTabla(L, "NIVELESESTRUCTURALES", NivelesEstructurales)
        EscribirTabla(L, "ZAPATAS", Zapatas)
        EscribirTabla(L, "CAISSON", Caisson)
        EscribirTabla(L, "PILOTES", Pilotes.ToArray())
        ' Settings writes its configuration to a temporary file, and those lines are appended
        ' last. AbrirProyecto hands everything from the first SETTINGS_ line to LoadSettings and
        ' stops parsing there.
        Dim Config As String = Path.GetTempFileName()
        My.Forms.Settings.GuardarConfiguracion(Config)
        L.AddRange(File.ReadAllLines(Config))
        File.Delete(Config)
        File.WriteAllLines(Archivo, L)
    End Sub

    'Un arreglo de enteros desde su texto "a,b,c" ("" para Nothing)
    Private Function Enteros(ByVal Texto As Object) As Integer()
        If Texto Is Nothing OrElse CStr(Texto) = "" Then Return Nothing
        Return Split(CStr(Texto), ",").Select(Function(s) CInt(s)).ToArray()
    End Function

    ''' <summary>
    ''' Lee el proyecto de las líneas de un .EXC de texto. Las tablas que el archivo no trae quedan
    ''' como estaban. Reinicia los historiales de deshacer.
    ''' </summary>
    Public Sub AbrirProyecto(ByVal L() As String)
        Dim i As Integer = 0
        ' Cleared so that a file without FILEID leaves it empty, and the next save then assigns a
        ' new ID.
        LocalFileID = ""
        While i <= UBound(L)
            ' Each case must move i past its whole section; LeerTabla does this through its ByRef
            ' argument. Lines that match no case are skipped one at a time.
            Select Case L(i)
                Case "FILEID"
                    LocalFileID = L(i + 1)
                    i += 2
                Case "CURRENT_BEAMS"
                    Av_Beams = LeerTabla(L, i, False)
                Case "VERTICAL_DESIGN"
                    Dim m As Integer = CInt(L(i + 1))
                    Dim Tabla(AvLimit, m) As Object
                    Dim Vacia As Boolean = True
                    For n = 0 To AvLimit
                        For k = 0 To m
                            ' Value (n, k) sits n*(m+1)+k lines after the bound line. With m = 1,
                            ' row 2 column 1 is at i+2+5.
                            Tabla(n, k) = TextoLeido(L(i + 2 + n * (m + 1) + k))
                            If Tabla(n, k) IsNot Nothing Then Vacia = False
                        Next
                    Next
                    i += 2 + (AvLimit + 1) * (m + 1)
                    ' A table with second bound 0 and no value at all is reduced to a 1×1 array.
                    If Vacia And m = 0 Then ReDim Tabla(0, 0)
                    Av_Vertical = Tabla
                Case "DISBEAMS" : DisBeams = LeerTabla(L, i, True)
                Case "DISCOL" : DisCol = LeerTabla(L, i, True)
                Case "SEC" : Sec = LeerTabla(L, i, True)
                Case "MAT" : Mat = LeerTabla(L, i, True)
                Case "WALLMAIN" : WallMain = LeerTabla(L, i, True)
                ' Fila0 rebuilds the one-dimensional list from row 0 of the table.
                Case "MUROSDISPONIBLES" : MurosDisponibles = New ArrayList(Fila0(LeerTabla(L, i, True)))
                Case "COLUMNAS" : Columnas = Fila0(LeerTabla(L, i, True))
                Case "INFORMACIONTIPOLOGIA" : InformacionTipologia = LeerTabla(L, i, True)
                Case "COORDINATES" : Coordinates = LeerTabla(L, i, True)
                Case "MALLAS" : Mallas = LeerTabla(L, i, True)
                Case "UNIDADES" : Unidades = Fila0(LeerTabla(L, i, True)).Select(Function(v) CDbl(v)).ToArray()
                Case "NUM_COMBOS" : Num_Combos = Fila0(LeerTabla(L, i, True)).Select(Function(v) CInt(v)).ToArray()
                Case "COL_COMBONAMES" : Col_ComboNames = Textos(LeerTabla(L, i, True))
                Case "MURO_COMBONAMES" : Muro_ComboNames = Textos(LeerTabla(L, i, True))
                Case "VIGA_COMBONAMES" : Viga_ComboNames = Textos(LeerTabla(L, i, True))
                Case "EQ_SELECT"
                    Dim a() As Object = Fila0(LeerTabla(L, i, True))
                    EQ_Select.NonSeismicCases_Col = Enteros(a(0)) : EQ_Select.SeismicSpecial_Col = Enteros(a(1)) : EQ_Select.UnusedCombo_Col = Enteros(a(2))
                    EQ_Select.NonSeismicCases_Muro = Enteros(a(3)) : EQ_Select.SeismicSpecial_Muro = Enteros(a(4)) : EQ_Select.UnusedCombo_Muro = Enteros(a(5))
                    EQ_Select.NonSeismicCases_Viga = Enteros(a(6)) : EQ_Select.SeismicSpecial_Viga = Enteros(a(7)) : EQ_Select.UnusedCombo_Viga = Enteros(a(8))
                Case "EQ_BIDIRECCIONAL" : EQ_Select.BidireccionalEff = CInt(LeerTabla(L, i, True)(0, 0))
                Case "SECCIONESVERTESTRUCTURA" : SeccionesVertEstructura = Textos(LeerTabla(L, i, True))
                Case "SECCIONESBEAMESTRUCTURA" : SeccionesBeamEstructura = Textos(LeerTabla(L, i, True))
                Case "MATERIALESESTRUCTURA" : MaterialesEstructura = Textos(LeerTabla(L, i, True))
                Case "NIVELESESTRUCTURALES" : NivelesEstructurales = Textos(LeerTabla(L, i, True))
                Case "ZAPATAS" : Zapatas = Textos(LeerTabla(L, i, True))
                Case "CAISSON" : Caisson = Textos(LeerTabla(L, i, True))
                Case "PILOTES" : Pilotes = New List(Of String)(Textos(LeerTabla(L, i, True)))
                Case Else
                    If L(i).StartsWith("SETTINGS_") Then
                        ' All remaining lines go to Settings, and the loop ends because the
                        ' configuration is the file's last part.
                        My.Forms.Settings.LoadSettings(L.Skip(i).ToArray())
                        Exit While
                    End If
                    i += 1
            End Select
        End While
        ' Undo arrays go back to one element at index 0 and redo is turned off, so undo cannot
        ' step back into the previous project.
        ReDim UndoCol(0)
        CurrentUndo_Col = 0
        RedoCol = False
        ReDim UndoB(0)
        CurrentUndo_Beam = 0
        RedoBeam = False
    End Sub

    Private Function Textos(ByVal Tabla As Object(,)) As String()
        If Tabla Is Nothing Then Return Nothing
        ' Values are converted with CStr into a one-dimensional String array for the fields that
        ' hold text lists.
        Return Fila0(Tabla).Select(Function(v) CStr(v)).ToArray()
    End Function

End Module
