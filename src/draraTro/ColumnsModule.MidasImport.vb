' Imports a structural model and its analysis results into the shared design tables in two stages,
' each started from a file dialog. The model text file is scanned block by block for nodes, beam
' and wall elements, concrete materials, sections, thicknesses and storeys, which fill local
' lookup arrays and the shared Sec, Mat and WallMain tables. A results text file then supplies the
' combination names and the station forces for beam-type elements and walls. From these the
' routine builds DisBeams for members that keep their elevation, and builds DisCol after chaining
' vertical members that share nodes into stacks. Force rows are matched by position to the element
' order read from the model, so both files must come from the same model.
Option Explicit On
Imports draraTro.alvenex
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.Math
Imports Color = devDept.Graphics.Color
Imports devDept.Eyeshot
Imports Eyeshot = devDept.Eyeshot
Partial Module ColumnsModule

#Region "Fuerzas de diseño Midas Gen"

    ''' <summary>
    ''' Takes no arguments and returns nothing; every result is left in shared state. Each early
    ''' Exit Sub (cancelled dialog or prompt, capacity exceeded, unit or format mismatch, unknown
    ''' wall or storey) keeps whatever tables were already filled, so later code sees partial data
    ''' and not the state from before the call.
    ''' </summary>
    Public Sub ReporteMidasGen()

        ' IP_I and Eje_I hold the third and fourth fields of the last wall element matched for the
        ' wall being processed; they pick the concrete strength in Mat and the thickness in UCS3.
        Dim IP_I As Double
        Dim Eje_I As Double
        ' idw is the WallMain column that receives wall forces. It keeps its value from one force
        ' line to the next, so continuation lines add to the wall found on the last full line.
        Dim idw As Long
        Dim zv1, zv2, xv1, xv2, yv1, yv2 As Double
        Dim trozos() As String
        Dim trozos2() As Object
        Dim fila As Integer = 1
        ' UCS holds one column per node: its id and its three coordinates rounded to four
        ' decimals, all stored as text. Column 0 takes the first node, and later lookups compare
        ' ids as text.
        Dim UCS(,) As String = New String(3, 0) {}
        ' Col_Joints gets one column per BEAM element in file order: rows 0 to 5 hold the ids and
        ' the angle, rows 6 to 11 the coordinates of both nodes, and row 12 an orientation code
        ' used to split members into the two lists.
        Dim Col_Joints(,) As String = New String(12, 0) {}
        ' W_joints starts with an empty column 0, so wall elements occupy columns 1 onward. Each
        ' column holds the ids, the four node ids, the wall id and the coordinate bounds of the
        ' element.
        Dim W_joints(,) As String = New String(13, 0) {}
        Dim Datos() As String
        Dim DatosFuerzas() As String
        Dim contdatos As Long
        ' aux is resized once the combination list is read, with one column per beam-type element
        ' in force-file order. Rows 3 to 8 collect comma-joined station values, and rows 9 and 10
        ' collect the first and last stations of each combination.
        Dim aux(,) As Object = New Object(10, 0) {}
        ' ListaCol receives "element,material,section" strings for members coded 1 or 0 in
        ' Col_Joints row 12 and feeds DisBeams; ListaViga receives those coded 2 and feeds DisCol.
        Dim ListaCol As New ArrayList
        Dim ListaViga As New ArrayList
        Dim ListaPisos As New ArrayList
        ' UCS3 (thickness id, value) and UCS2 (storey name, elevation) grow with ReDim Preserve
        ' from an initial column 0, so their data starts at column 1. The lookups below also begin
        ' at 1.
        Dim UCS3(,) As String = New String(2, 0) {}
        Dim UCS2(,) As Object = New Object(1, 0) {}
        ' ListaMuro holds "wallId,topElevation" keys. Each distinct pair creates exactly one
        ' WallMain column, so a wall split into several shell elements over one storey becomes a
        ' single entry.
        Dim ListaMuro As New ArrayList
        Dim OpenFileDialog1 As New OpenFileDialog With {
            .DefaultExt = "*.mgt",
            .Filter = "mgt Files|*.mgt"
        }

        Try ' 2019-08-09 Botes de seguridad _Notificacion
            ' The wall list and WallMain are rebuilt from scratch on each import. WallMain keeps
            ' only an unused column 0, so wall columns begin at 1.
            MurosDisponibles.Clear()
            ReDim WallMain(29, 0)
            ' Sec and Mat are filled from row 1, so SysVar(7) is the usable capacity. With
            ' SysVar(7) = 50, rows 1 to 50 take data and a 51st concrete material or valid section
            ' stops the import.
            ReDim Sec(SysVar(7), 7)
            ReDim Mat(SysVar(7), 3)
            MsgBox("Seleccione el archivo .mgt exportado del modelo de midas Gen", MsgBoxStyle.Information)

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbNewLine)
                archivo = My.Computer.FileSystem.GetName(OpenFileDialog1.FileName)
                ' Only the full path of the chosen file is kept in the shared archivo.
                archivo = IO.Path.GetFullPath(OpenFileDialog1.FileName)
                FormularioPpal.Consola.AppendText(archivo & vbNewLine)
                Datos = IO.File.ReadAllLines(archivo)

                fila = 0
                ' Each pass tests the current line against every block keyword. A block is read
                ' ahead from its keyword line without moving contdatos, so the outer loop later
                ' walks over the same data rows, and these match no keyword because none contains
                ' the starred names.
                For contdatos = 0 To UBound(Datos)


                    'busca la palabra node y consegue las coordenadas de cada nodo

                    If InStr(Datos(contdatos), "*NODE ") > 0 Then

                        ' The rows right after a keyword that contain ";" are treated as header
                        ' lines and counted, up to 1000. Data rows start after them. The same
                        ' counting is repeated for every block below.
                        Dim Cuenta_encabezado As Integer = 0
                        Dim i_joint As Long
                        For i_joint = 1 To 1000
                            If InStr(Datos(contdatos + i_joint), ";") > 0 Then
                                Cuenta_encabezado += 1
                            Else
                                Exit For
                            End If
                        Next

                        Dim j_joint As Long
                        ' The upper bound only caps the loop. The block ends at the first row
                        ' whose text before the first comma is empty, normally the blank line
                        ' after the data.
                        For j_joint = 1 To UBound(Datos)
                            trozos = Split(Datos(contdatos + j_joint + Cuenta_encabezado), ",")
                            If trozos(0) = "" Then Exit For
                            ' One column is added per node, starting at column 0 because fila is 0
                            ' here. After three nodes, UCS has columns 0 to 2.
                            ReDim Preserve UCS(3, fila)
                            UCS(0, fila) = CInt(trozos(0))
                            UCS(1, fila) = Round(CDbl(trozos(1)), 4)
                            UCS(2, fila) = Round(CDbl(trozos(2)), 4)
                            UCS(3, fila) = Round(CDbl(trozos(3)), 4)

                            fila += 1
                        Next
                    End If

                    ' This reset runs on every line, so the element block indexes from 0 no matter
                    ' how far the node block advanced fila.
                    fila = 0

                    If InStr(Datos(contdatos), "*ELEMENT ") > 0 Then
                        Dim Cuenta_encabezado As Integer = 0
                        Dim i_joint As Long
                        For i_joint = 1 To 1000
                            If InStr(Datos(contdatos + i_joint), ";") > 0 Then
                                Cuenta_encabezado += 1
                            Else
                                Exit For
                            End If
                        Next

                        Dim j_joint As Long
                        For j_joint = 1 To UBound(Datos)
                            trozos = Split(Datos(contdatos + j_joint + Cuenta_encabezado), ",")
                            If trozos(0) = "" Then Exit For
                            ' Any element type containing "BEAM" is taken. Both horizontal and
                            ' vertical frame members land in Col_Joints, and the code in row 12
                            ' tells them apart.
                            If InStr(trozos(1), "BEAM") > 0 Then
                                'identifica si es BEAM (columnas)
                                Dim distanciap, dx, angulo As Double
                                ReDim Preserve Col_Joints(12, fila)
                                Col_Joints(0, fila) = CLng(trozos(0))
                                ' Rows 1 and 2 take the third and fourth fields. Later code
                                ' matches row 1 against material ids in Mat and row 2 against the
                                ' space-free names in Sec column 1.
                                Col_Joints(1, fila) = CInt(trozos(2))
                                Col_Joints(2, fila) = CInt(trozos(3))
                                Col_Joints(3, fila) = CInt(trozos(4))

                                For j As Integer = 0 To UBound(UCS, 2)
                                    If Col_Joints(3, fila) = UCS(0, j) Then
                                        Col_Joints(6, fila) = UCS(1, j)
                                        Col_Joints(7, fila) = UCS(2, j)
                                        Col_Joints(8, fila) = UCS(3, j)
                                        Exit For
                                    End If

                                Next

                                Col_Joints(4, fila) = CInt(trozos(5))
                                For j As Integer = 0 To UBound(UCS, 2)
                                    If Col_Joints(4, fila) = UCS(0, j) Then
                                        Col_Joints(9, fila) = UCS(1, j)
                                        Col_Joints(10, fila) = UCS(2, j)
                                        Col_Joints(11, fila) = UCS(3, j)
                                        Exit For
                                    End If

                                Next
                                ' Row 12 gets 1 when both nodes share the third coordinate and 2
                                ' when they share the first two. For example, (0,0,3)-(5,0,3)
                                ' gives 1 and (0,0,0)-(0,0,3) gives 2.
                                If Col_Joints(11, fila) = Col_Joints(8, fila) Then
                                    Col_Joints(12, fila) = 1
                                Else
                                    Col_Joints(12, fila) = 0
                                End If
                                If Col_Joints(6, fila) = Col_Joints(9, fila) And Col_Joints(7, fila) = Col_Joints(10, fila) Then
                                    Col_Joints(12, fila) = 2
                                End If
                                ' dx is the change in the third coordinate and distanciap the plan
                                ' distance. For inclined members the steeper direction wins:
                                ' (0,0,0)-(1,0,3) has distanciap 1 < dx 3, so it is coded 2;
                                ' (0,0,0)-(3,0,1) is coded 1.
                                dx = Abs(Col_Joints(11, fila) - Col_Joints(8, fila))
                                distanciap = (Abs(Col_Joints(6, fila) - Col_Joints(9, fila)) ^ 2 + Abs(Col_Joints(7, fila) - Col_Joints(10, fila)) ^ 2) ^ 0.5
                                If distanciap > 0 And dx > 0 Then
                                    If distanciap < dx Then
                                        Col_Joints(12, fila) = 2
                                    Else
                                        Col_Joints(12, fila) = 1
                                    End If
                                End If


                                ' The angle from the seventh field is shifted by 90 and wrapped
                                ' once: 300 becomes 390 and then 30. Exactly 360 stays 360.
                                angulo = CDbl(trozos(6)) + 90
                                If angulo > 360 Then angulo -= 360
                                Col_Joints(5, fila) = angulo                        'Angulo de la columna en grados

                                fila += 1

                            ElseIf InStr(trozos(1), "WALL") > 0 And trozos(1) <> "WALL OPEN" And trozos(1) <> " WALL OPEN" Then
                                Dim yMin, yMax, ZMin, ZMax, xMin, xMax As Double
                                ' Each wall element appends a column after the current last one,
                                ' so the first wall lands in column 1.
                                ReDim Preserve W_joints(13, UBound(W_joints, 2) + 1)
                                W_joints(0, UBound(W_joints, 2)) = CLng(trozos(0))
                                W_joints(1, UBound(W_joints, 2)) = CInt(trozos(2))
                                W_joints(2, UBound(W_joints, 2)) = CInt(trozos(3))
                                W_joints(3, UBound(W_joints, 2)) = CLng(trozos(4))
                                W_joints(4, UBound(W_joints, 2)) = CLng(trozos(5))
                                W_joints(5, UBound(W_joints, 2)) = CLng(trozos(6))
                                W_joints(6, UBound(W_joints, 2)) = CLng(trozos(7))
                                W_joints(7, UBound(W_joints, 2)) = CInt(trozos(9))
                                ' The wall id from the tenth field becomes "W_<id>" and enters
                                ' MurosDisponibles only once, however many elements the wall has.
                                If Not MurosDisponibles.Contains("W_" & W_joints(7, UBound(W_joints, 2))) Then MurosDisponibles.Add("W_" & W_joints(7, UBound(W_joints, 2)))

                                ' The bounds start at 999 and -999, so the first matched node
                                ' replaces them. Values are rounded to three decimals as they are
                                ' stored.
                                yMin = 999 : yMax = -999
                                ZMin = 999 : ZMax = -999
                                xMin = 999 : xMax = -999
                                ' Rows 3 to 6 hold the element's four node ids. Each node is
                                ' looked up in UCS and widens the bounds.
                                For i = 3 To 6

                                    For j = 0 To UBound(UCS, 2)

                                        If W_joints(i, UBound(W_joints, 2)) = UCS(0, j) Then
                                            ' ZMin and ZMax track UCS row 1, xMin and xMax row 2,
                                            ' and yMin and yMax row 3, the elevation used for
                                            ' storeys.
                                            If UCS(1, j) < ZMin Then ZMin = Round(CDbl(UCS(1, j)), 3)
                                            If UCS(1, j) > ZMax Then ZMax = Round(CDbl(UCS(1, j)), 3)
                                            If UCS(2, j) < xMin Then xMin = Round(CDbl(UCS(2, j)), 3)
                                            If UCS(2, j) > xMax Then xMax = Round(CDbl(UCS(2, j)), 3)
                                            If UCS(3, j) < yMin Then yMin = Round(CDbl(UCS(3, j)), 3)
                                            If UCS(3, j) > yMax Then yMax = Round(CDbl(UCS(3, j)), 3)

                                            Exit For
                                        End If
                                    Next j
                                Next i
                                W_joints(8, UBound(W_joints, 2)) = ZMin
                                W_joints(9, UBound(W_joints, 2)) = ZMax
                                W_joints(10, UBound(W_joints, 2)) = xMin
                                W_joints(11, UBound(W_joints, 2)) = xMax
                                W_joints(12, UBound(W_joints, 2)) = yMin
                                W_joints(13, UBound(W_joints, 2)) = yMax


                                ' The key joins the wall id with the rounded top elevation. Wall 7
                                ' meshed as 0-3 and 3-6 gives keys "7,3" and "7,6", so two
                                ' WallMain columns; another 0-3 element of wall 7 reuses the
                                ' first.
                                If Not ListaMuro.Contains((W_joints(7, UBound(W_joints, 2)) & "," & Round(yMax, 3))) Then


                                    ListaMuro.Add(W_joints(7, UBound(W_joints, 2)) & "," & Round(yMax, 3))

                                    ReDim Preserve WallMain(29, UBound(WallMain, 2) + 1)
                                    ' Only rows 0, 18 and 20 are set at this point. The sort below
                                    ' swaps just these three, and the remaining rows are filled
                                    ' after sorting.
                                    WallMain(0, UBound(WallMain, 2)) = "W_" & W_joints(7, UBound(W_joints, 2))

                                    WallMain(18, UBound(WallMain, 2)) = yMin        'Primer nodo en ypos
                                    WallMain(20, UBound(WallMain, 2)) = (yMax - yMin) 'Long from yMin

                                End If

                            End If
                        Next
                    End If

                    ' Mat row 0 stays unused, so materials are numbered from 1.
                    fila = 1
                    If InStr(Datos(contdatos), "*MATERIAL ") > 0 Then
                        Dim Cuenta_encabezado As Integer = 0
                        Dim i_joint As Long
                        For i_joint = 1 To 1000
                            If InStr(Datos(contdatos + i_joint), ";") > 0 Then
                                Cuenta_encabezado += 1
                            Else
                                Exit For
                            End If
                        Next

                        Dim j_joint As Long
                        Dim trozos_mat() As String

                        For j_joint = 1 To UBound(Datos)
                            trozos = Split(Datos(contdatos + j_joint + Cuenta_encabezado), ",")
                            If trozos(0) = "" Then Exit For
                            ' Only rows whose type contains "CONC" take a Mat row. Other materials
                            ' are skipped and cannot be found later by id.
                            If InStr(trozos(1), "CONC") > 0 Then
                                ' Mat and Sec are sized from SysVar(7) at the start. When a
                                ' concrete row finds the table full, the value is doubled and the
                                ' user must reload; the larger size takes effect on the next run.
                                If fila > SysVar(7) Then
                                    MsgBox("Demasiados materiales! En el archivo exiten más de " & SysVar(7) & " materiales. El vector de materiales se ha establecido en " & SysVar(7) * 2 & " materiales. Vuelva a cargar el archivo.", MsgBoxStyle.Critical)
                                    SysVar(7) = SysVar(7) * 2
                                    Exit Sub
                                End If
                                Mat(fila, 0) = CInt(trozos(0))
                                Mat(fila, 1) = trozos(2)
                                ' The thirteenth field is split on "C". A value with exactly one
                                ' "C", such as "C25", gives two parts and a strength read from the
                                ' second part; any other count sends the user to the prompt.
                                trozos_mat = Split(trozos(12), "C")
                                If UBound(trozos_mat) <> 1 Then
                                    Dim fcstring
                                    ' The prompt repeats until a numeric value is typed. An empty
                                    ' reply, which is also what Cancel returns, ends the whole
                                    ' import.
                                    Do ' lazo para solicitar fc del concreto
                                        fcstring = InputBox("No fue posible identificar el material " & trozos(2) & " ingrese el valor de f'c (MPa) de este concreto")
                                        If fcstring = "" Then
                                            MsgBox("Proceso cancelado", MsgBoxStyle.Critical)
                                            Exit Sub
                                        ElseIf IsNumeric(fcstring) Then
                                            Exit Do
                                        Else
                                            MsgBox("Valor no numérico", MsgBoxStyle.Critical)
                                        End If
                                    Loop
                                    Mat(fila, 2) = fcstring
                                    Mat(fila, 3) = Settings.FyTB.Value
                                Else
                                    ' The strength is the number after "C" times 7/1000: "C25"
                                    ' gives 25 * 7 / 1000 = 0.175.
                                    Mat(fila, 2) = trozos_mat(1) * 7 / 1000
                                    ' Column 3 of every concrete material gets the same value from
                                    ' the settings control, whichever way the strength was found.
                                    Mat(fila, 3) = Settings.FyTB.Value
                                End If

                                fila += 1

                            End If
                        Next
                    End If
                    If InStr(Datos(contdatos), "*SECTION ") > 0 Then
                        Dim Cuenta_encabezado As Integer = 0
                        Dim i_joint As Long
                        For i_joint = 1 To 1000
                            If InStr(Datos(contdatos + i_joint), ";") > 0 Then
                                Cuenta_encabezado += 1
                            Else
                                Exit For
                            End If
                        Next

                        Dim j_joint As Long

                        ' Sec row 0 stays unused, and rows are counted only for sections that pass
                        ' the filters below.
                        fila = 1
                        Dim aux2 As String = Nothing
                        For j_joint = 1 To UBound(Datos)
                            trozos = Split(Datos(contdatos + j_joint + Cuenta_encabezado), ",")
                            If trozos(0) = "" Then Exit For
                            ' Rows whose first field contains "DBUSER", whose fifteenth field is
                            ' not numeric, or whose fifteenth field is zero are skipped without
                            ' using a row.
                            If InStr(trozos(0), "DBUSER") > 0 Then Continue For
                            If Not IsNumeric(trozos(14)) Then Continue For
                            If trozos(14) = 0 Then Continue For
                            ' Sections follow the same capacity rule as materials, and they share
                            ' the single SysVar(7) limit.
                            If fila > SysVar(7) Then
                                MsgBox("Demasiadas secciones! En el archivo exiten más de " & SysVar(7) & " secciones. El vector de secciones se ha establecido en " & SysVar(7) * 2 & " secciones. Vuelva a cargar el archivo.", MsgBoxStyle.Critical)
                                SysVar(7) = SysVar(7) * 2
                                Exit Sub
                            End If
                            ' The row number is the default id. A numeric first field replaces it.
                            ' A non-numeric name that differs from the row number is added to aux2
                            ' for a warning once the block has been read.
                            Sec(fila, 0) = fila

                            Dim trozos_aux_sec_name As Object = Replace(trozos(0), " ", "")
                            If IsNumeric(trozos_aux_sec_name) Then
                                Sec(fila, 0) = trozos_aux_sec_name
                            Else
                                If Sec(fila, 0) <> trozos_aux_sec_name Then
                                    aux2 = aux2 & trozos(2) & vbNewLine
                                End If
                            End If

                            ' Column 1 keeps the first field without spaces. Vertical members find
                            ' their section through it, while DisBeams matches on column 0.
                            Sec(fila, 1) = trozos(0)
                            Sec(fila, 1) = Sec(fila, 1).Replace(" ", "")
                            ' Both dimensions are scaled by 100. Fields 0.5 and 0.3 give column 4
                            ' = 50 and column 3 = 30, with area 1500 in column 6.
                            If trozos(14) <> 0 And trozos(15) <> 0 Then
                                Sec(fila, 2) = "Concrete Rectangular"
                                Sec(fila, 4) = trozos(14) * 100
                                Sec(fila, 3) = trozos(15) * 100
                                Sec(fila, 6) = Sec(fila, 4) * Sec(fila, 3)
                            ElseIf trozos(15) = 0 Then
                                Sec(fila, 2) = "Concrete Circle"
                                Sec(fila, 3) = trozos(14) * 100
                                Sec(fila, 4) = Sec(fila, 3)
                                Sec(fila, 6) = PI / 4 * Sec(fila, 3) ^ 2
                            Else
                                Sec(fila, 2) = "Personalizada"
                                Sec(fila, 3) = 50
                                Sec(fila, 4) = 60
                                Sec(fila, 6) = 3000
                            End If
                            ' Column 7 is 2 when column 3 exceeds column 4 and 1 otherwise.
                            ' Rectangle 30 by 50 gives 1, and a circle, whose two values are
                            ' equal, also gives 1.
                            If CDbl(Sec(fila, 3)) > CDbl(Sec(fila, 4)) Then
                                Sec(fila, 7) = 2
                            Else
                                Sec(fila, 7) = 1
                            End If
                            fila += 1
                        Next
                        ' The warning lists every section whose id could not be read as a number.
                        ' The rows are kept and the import continues.
                        If aux2 <> Nothing Then
                            MsgBox("Las siguientes secciones no tienen ID identificable, por favor cambie el ID a números enteros consecutivos " & vbNewLine & aux2, MsgBoxStyle.Critical)
                        End If
                    End If
                    If InStr(Datos(contdatos), "*THICKNESS ") > 0 Then
                        Dim Cuenta_encabezado As Integer = 0
                        Dim i_joint As Long
                        For i_joint = 1 To 1000
                            If InStr(Datos(contdatos + i_joint), ";") > 0 Then
                                Cuenta_encabezado += 1
                            Else
                                Exit For
                            End If
                        Next

                        Dim j_joint As Long
                        For j_joint = 1 To UBound(Datos)
                            trozos = Split(Datos(contdatos + j_joint + Cuenta_encabezado), ",")
                            If trozos(0) = "" Then Exit For
                            ' Thickness rows are appended from column 1: the id in row 0 and the
                            ' value in row 1.
                            ReDim Preserve UCS3(2, UBound(UCS3, 2) + 1)
                            UCS3(0, UBound(UCS3, 2)) = CInt(trozos(0))
                            If IsNumeric(trozos(3)) Then
                                UCS3(1, UBound(UCS3, 2)) = CDbl(trozos(3))
                            Else ' el muro es VARIABLE y se toma el espesor del primer elemento
                                UCS3(1, UBound(UCS3, 2)) = CDbl(trozos(4))
                            End If

                        Next
                    End If

                    If InStr(Datos(contdatos), "*STORY ") > 0 Then
                        Dim Cuenta_encabezado As Integer = 0
                        Dim i_joint As Long
                        For i_joint = 1 To 1000
                            If InStr(Datos(contdatos + i_joint), ";") > 0 Then
                                Cuenta_encabezado += 1
                            Else
                                Exit For
                            End If
                        Next

                        Dim j_joint As Long
                        For j_joint = 1 To UBound(Datos)
                            trozos = Split(Datos(contdatos + j_joint + Cuenta_encabezado), ",")
                            If trozos(0) = "" Then Exit For

                            ' When the first field has exactly one "=", the part after it is the
                            ' storey name. Otherwise the whole field is used. Spaces are removed,
                            ' so "NAME=P 1" yields "P1".
                            Dim piso = Split(trozos(0), "=")
                            ReDim Preserve UCS2(1, UBound(UCS2, 2) + 1)
                            If UBound(piso) <> 1 Then
                                ReDim piso(1)
                                piso(1) = trozos(0)
                            End If
                            piso(1) = piso(1).Replace(" ", "")
                            UCS2(0, UBound(UCS2, 2)) = piso(1)
                            ' Elevations are rounded to three decimals because later storey
                            ' lookups compare them with coordinates rounded the same way.
                            UCS2(1, UBound(UCS2, 2)) = Round(CDbl(trozos(1)), 3)

                        Next
                    End If

                Next
            Else
                ' Cancelling the model dialog leaves the tables as reset at the start.
                Exit Sub
            End If




            ' Walls are processed only when at least one wall element was read. Their storey,
            ' geometry, thickness, strength and default reinforcement are filled here.
            If ListaMuro.Count > 0 Then          'Para fuerzas (Elements_SHELL_Forces-Centers... )
                Dim auxi_control2(2)         'Constrol de peaje

                ' Exchange sort on the bottom elevation in row 18, ascending. Only rows 0, 18 and
                ' 20 are filled yet, so swapping those three keeps each column intact.
                For i_wall = 1 To UBound(WallMain, 2) - 1                                       'ORDENA muros de menor a mayor
                    For ii_wall As Long = i_wall + 1 To UBound(WallMain, 2)
                        If WallMain(18, i_wall) > WallMain(18, ii_wall) Then                                        'Evalua la primera coordenada para el orden
                            auxi_control2(0) = WallMain(0, ii_wall)                                                    'Orden Sec > nodo inicial
                            auxi_control2(1) = WallMain(18, ii_wall)                                                    'Orden Sec > nodo inicial
                            auxi_control2(2) = WallMain(20, ii_wall)                                                    'Lenght
                            WallMain(0, ii_wall) = WallMain(0, i_wall)
                            WallMain(18, ii_wall) = WallMain(18, i_wall)                                                    'Orden Sec > nodo inicial
                            WallMain(20, ii_wall) = WallMain(20, i_wall)                                                    'Orden Sec > Longitud
                            WallMain(0, i_wall) = auxi_control2(0)
                            WallMain(18, i_wall) = auxi_control2(1)                                                    'Orden Sec > nodo inicial
                            WallMain(20, i_wall) = auxi_control2(2)                                                    'Orden Sec > Longitud
                        End If
                    Next
                Next

                Dim CoorIni(1) As Double : Dim CoorFin(1) As Double : Dim contador_piso As Integer = 1
                For ii = 1 To UBound(WallMain, 2)                        'Debe ser extraido del archivo
                    For n = 1 To UBound(UCS2, 2)
                        ' A wall's storey is the UCS2 entry whose elevation equals its rounded
                        ' bottom. A wall starting at 3.0 takes the storey stored at elevation 3.0.
                        If UCS2(1, n) = Round(WallMain(18, ii), 3) Then
                            WallMain(1, ii) = UCS2(0, n)           'Piso
                            Exit For
                        End If
                    Next
                    If WallMain(1, ii) = Nothing Then
                        ' With no storey at that elevation, the user names one. The default is
                        ' "Aux" plus a counter, and an empty reply stops the import.
                        Dim aux_piso As String = InputBox("No fue posible determinar el piso en la cota " & WallMain(18, ii) & " Ingrese el nombre del nivel", "alvenex cL", "Aux" & contador_piso)
                        contador_piso += 1
                        WallMain(1, ii) = aux_piso
                        If aux_piso = "" Then
                            MsgBox("Error al determinar el piso en la cota " & WallMain(18, ii) & " revise los valores (cifras decimales)", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                    End If


                    ' "W_7" splits on "_" into "W" and "7". The second part is compared with the
                    ' wall id in W_joints row 7.
                    Dim name_wall() As String = Split(WallMain(0, ii), "_")
                    CoorIni(0) = 9999 : CoorIni(1) = -9999
                    CoorFin(0) = 9999 : CoorFin(1) = -9999

                    For ij = 1 To UBound(W_joints, 2)
                        ' Elements of the same wall are matched by their lowest elevation only.
                        ' All elements starting at this wall's bottom contribute to its plan
                        ' extent.
                        If name_wall(1) = W_joints(7, ij) And WallMain(18, ii) = CDbl(W_joints(12, ij)) Then

                            If W_joints(8, ij) < CoorIni(0) Then
                                CoorIni(0) = W_joints(8, ij)
                            End If
                            If W_joints(9, ij) > CoorIni(1) Then
                                CoorIni(1) = W_joints(9, ij)
                            End If
                            If W_joints(10, ij) < CoorFin(0) Then
                                CoorFin(0) = W_joints(10, ij)
                            End If
                            If W_joints(11, ij) > CoorFin(1) Then
                                CoorFin(1) = W_joints(11, ij)
                            End If
                            ' IP_I and Eje_I keep the ids from the last matching element. If the
                            ' elements of one wall differ, only that last one counts.
                            IP_I = W_joints(1, ij)
                            Eje_I = W_joints(2, ij)
                        End If
                    Next ij
                    ' Rows 14 and 15 take the minimum first and second coordinates, and rows 16
                    ' and 17 the maxima. Together they form two opposite plan corners.
                    WallMain(14, ii) = CoorIni(0)
                    WallMain(15, ii) = CoorFin(0)
                    WallMain(16, ii) = CoorIni(1)
                    WallMain(17, ii) = CoorFin(1)
                    ' The length is the plan distance between those corners times 100. Corners
                    ' (0,2) and (4,2) give sqrt(16 + 0) * 100 = 400.
                    WallMain(19, ii) = Round(((WallMain(16, ii) - WallMain(14, ii)) ^ 2 + (WallMain(17, ii) - WallMain(15, ii)) ^ 2) ^ 0.5 * 100, 3)

                    For ij = 1 To UBound(UCS3, 2)
                        If UCS3(0, ij) = Eje_I Then
                            ' Thickness 0.2 is stored as 20, which matches the scale of the length
                            ' in row 19.
                            WallMain(21, ii) = UCS3(1, ij) * 100                                         'Espesor
                            Exit For
                        End If
                    Next

                    For ij = 1 To UBound(Mat, 1)                                                            'asigna Fcm
                        If CDbl(Mat(ij, 0)) = IP_I Then
                            ' Row 22 takes the concrete value from Mat column 2 for the material
                            ' id in IP_I. With no match it stays empty.
                            WallMain(22, ii) = Mat(ij, 2)
                            Exit For
                        End If
                    Next

                    WallMain(23, ii) = 0.0025 ' Rho_V
                    WallMain(24, ii) = 0  'Aproximación al espesor impuesto Rho_V
                    ' Rows 25 and 28 are 0.0025 times the length times the thickness, so length
                    ' 400 and thickness 20 give 20.
                    WallMain(25, ii) = Round(0.0025 * WallMain(19, ii) * WallMain(21, ii), 2) ' Av_espaciamiento 99
                    WallMain(26, ii) = 0  'Aproximación al espesor impuesto Rho_V
                    WallMain(27, ii) = "-"  'tipo barra Hor
                    WallMain(28, ii) = Round(0.0025 * WallMain(19, ii) * WallMain(21, ii), 2) ' Ah_espaciamiento 100
                    WallMain(29, ii) = 0  'Aproximación al espesor impuesto Ah
                Next ii

            End If
            '****************************************************************************************************************************************************
            'Para las solicitaciones en el centro del elemento SHELL 
            OpenFileDialog1 = New OpenFileDialog With {
            .DefaultExt = "*",
            .Filter = ("(*.*)|*.*")
        }
            ' The shared archivo is cleared, so a cancelled second dialog leaves no stale path.
            archivo = Nothing

            MsgBox("Seleccione el archivo que contiene las fuerzas de diseño. Este archivo lo puede generar desde la pestaña Results -> Text Output en midas Gen (Ver manual para más información).", MsgBoxStyle.Information)


            ' Cancelling this dialog leaves the model tables filled but without any force data.
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbNewLine)
                archivo = My.Computer.FileSystem.GetName(OpenFileDialog1.FileName)
                archivo = IO.Path.GetFullPath(OpenFileDialog1.FileName)
                FormularioPpal.Consola.AppendText(archivo & vbNewLine)
                DatosFuerzas = IO.File.ReadAllLines(archivo)

                fila = 0
                ' contdatos is also advanced inside the loop, so each force block is passed over
                ' once its rows have been read.
                For contdatos = 1 To UBound(DatosFuerzas) - 1

                    If InStr(DatosFuerzas(contdatos), "Load Combinations") > 0 Then
                        Dim j As Long
                        'Revisa los nombres de las combinaciones
                        For j = 4 To UBound(DatosFuerzas)
                            If InStr(DatosFuerzas(contdatos + j), "_____") > 0 Then Exit For
                            If DatosFuerzas(contdatos + j) = "" And DatosFuerzas(contdatos + j + 1) = "" Then Exit For
                            trozos = Split(DatosFuerzas(contdatos + j), " ")
                            trozos2 = ArrangeIT(trozos)
                            ' A row counts when its second token is "Conc.Comb" or "Gen.Comb".
                            ' When the third token matches instead, the name has a space in it (as
                            ' in "LC 1 Conc.Comb"), and the import stops.
                            If trozos2(1) = "Conc.Comb" Or trozos2(1) = "Gen.Comb" Then
                                ' Indexing starts at 0 and ReDim Preserve shrinks longer arrays,
                                ' so names left from an earlier import are dropped.
                                ReDim Preserve Col_ComboNames(fila)
                                ReDim Preserve Muro_ComboNames(fila)
                                ReDim Preserve Viga_ComboNames(fila)
                                Col_ComboNames(fila) = trozos2(0)
                                Muro_ComboNames(fila) = trozos2(0)
                                Viga_ComboNames(fila) = trozos2(0)
                                ' The EQ_Select selection arrays are recreated after each new
                                ' name. They end sized to the final count with all entries zero,
                                ' and any earlier selection is discarded.
                                EQ_Select.NonSeismicCases_Col = New Integer(UBound(Col_ComboNames)) {}
                                EQ_Select.SeismicSpecial_Col = New Integer(5) {}
                                EQ_Select.UnusedCombo_Col = New Integer(UBound(Col_ComboNames)) {}
                                EQ_Select.NonSeismicCases_Muro = New Integer(UBound(Muro_ComboNames)) {}
                                EQ_Select.SeismicSpecial_Muro = New Integer(5) {}
                                EQ_Select.UnusedCombo_Muro = New Integer(UBound(Muro_ComboNames)) {}
                                EQ_Select.NonSeismicCases_Viga = New Integer(UBound(Viga_ComboNames)) {}
                                EQ_Select.SeismicSpecial_Viga = New Integer(5) {}
                                EQ_Select.UnusedCombo_Viga = New Integer(UBound(Viga_ComboNames)) {}
                                fila += 1
                            ElseIf (trozos2(2) = "Conc.Comb" Or trozos2(2) = "Gen.Comb") Then
                                MsgBox("Se han detectado espacios en blanco en los nombres de las combinaciones. Debe eliminarlos y volver a exportar el archivo ANL", MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                        Next
                        ' Skips the outer loop past the combination list.
                        contdatos += j
                        ' Every combination read goes to all three families, so the three counts
                        ' always match.
                        Num_Combos(0) = UBound(Col_ComboNames) + 1
                        Num_Combos(1) = UBound(Muro_ComboNames) + 1
                        Num_Combos(2) = UBound(Viga_ComboNames) + 1
                        If Num_Combos(0) < 4 Then
                            MsgBox("No hay suficientes combinaciones. Deben existir mínimo 4 combinaciones y deben estar asignadas a diseño de concreto", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                        ' This both sizes and clears aux, one column per Col_Joints column. The
                        ' combination list must therefore come before the beam-force block, or
                        ' that block writes past aux's single column.
                        ReDim aux(UBound(aux, 1), UBound(Col_Joints, 2))
                    End If


                    If InStr(DatosFuerzas(contdatos), "BEAM ELEMENT FORCES & MOMENTS DEFAULT PRINTOUT") > 0 Then
                        trozos = Split(DatosFuerzas(contdatos), " ")
                        trozos2 = ArrangeIT(trozos)
                        ' Tokens 10 and 12 of the heading must read "kN" and "m". Any other unit
                        ' choice stops the import.
                        If trozos2(10) <> "kN" Or trozos2(12) <> "m" Then
                            MsgBox("Error en las unidades. Debe seleccionar kN y m", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        trozos = Split(DatosFuerzas(contdatos + 9), " ")
                        trozos2 = ArrangeIT(trozos)

                        ' Token 0 of the ninth line after the heading must be "1/4". Otherwise the
                        ' output is taken as not having five stations, and the import stops.
                        If trozos2(0) <> "1/4" Then
                            MsgBox("Se requieren de 5 estaciones para las fuerzas de diseño", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                        ' fila starts at -1 so the first element line, which increments it, lands
                        ' in aux column 0.
                        fila = -1
                        Dim EstacionActual = 1                                                                'Estación actual
                        Dim FuerzasInicio As String = Nothing
                        Dim FuerzasFin As String = Nothing
                        For j As Long = 8 To UBound(DatosFuerzas)
                            ' A blank line closes one combination's group of stations and resets
                            ' the station counter and both partial strings. A second blank line
                            ' right after ends the block.
                            If DatosFuerzas(contdatos + j) = "" Then
                                EstacionActual = 1
                                FuerzasInicio = Nothing
                                FuerzasFin = Nothing
                                If DatosFuerzas(contdatos + j + 1) = "" Then Exit For
                            Else
                                If InStr(DatosFuerzas(contdatos + j), "_____") > 0 Then Exit For
                                trozos = Split(DatosFuerzas(contdatos + j), " ")
                                trozos2 = ArrangeIT(trozos)
                                ' A line with more than nine tokens starts a new element: it
                                ' advances fila and carries the element, two ids and the first
                                ' station of the first combination.
                                If UBound(trozos2) > 8 Then                                    'is a Element of Force data
                                    fila += 1
                                    FormularioPpal.ColumnStatusLabel.Text = "Leyendo solicitaciones " & fila & "/" & UBound(Col_Joints, 2) - 1
                                    FormularioPpal.ColumnsStatus.Refresh()
                                    aux(0, fila) = trozos2(0)
                                    aux(1, fila) = trozos2(1)
                                    aux(2, fila) = trozos2(2)

                                    ' The axial value is divided by -10 and the other components
                                    ' by 10, each rounded to one decimal. A raw -250 is stored as
                                    ' 25 and a raw 250 as 25.
                                    aux(3, fila) &= Math.Round(trozos2(5) / -10, 1) & ","

                                    FuerzasInicio &= Math.Round(trozos2(5) / -10, 1) & ","

                                    For i = 6 To 10
                                        aux(i - 2, fila) &= Math.Round(trozos2(i) / 10, 1) & ","
                                        FuerzasInicio &= Math.Round(trozos2(i) / 10, 1) & ","
                                    Next i
                                    ' The orientation code is read from the Col_Joints column with
                                    ' the same position as this force row. Force rows must
                                    ' therefore follow the BEAM order of the model file.
                                    If Col_Joints(12, fila) = 1 Then
                                        ListaCol.Add(trozos2(0) & "," & trozos2(1) & "," & trozos2(2))
                                    ElseIf Col_Joints(12, fila) = 2 Then
                                        ListaViga.Add(trozos2(0) & "," & trozos2(1) & "," & trozos2(2))
                                    Else
                                        ListaCol.Add(trozos2(0) & "," & trozos2(1) & "," & trozos2(2))
                                    End If

                                ElseIf UBound(trozos2) = 7 Then
                                    aux(3, fila) = aux(3, fila) & Math.Round(trozos2(2) / -10, 1) & ","

                                    If EstacionActual = 1 Then FuerzasInicio &= Math.Round(trozos2(2) / -10, 1) & ","

                                    For i = 2 To 6
                                        aux(i + 2, fila) &= Math.Round(trozos2(i + 1) / 10, 1) & ","
                                        If EstacionActual = 1 Then FuerzasInicio &= Math.Round(trozos2(i + 1) / 10, 1) & ","
                                    Next i
                                ElseIf UBound(trozos2) = 6 Then
                                    aux(3, fila) = aux(3, fila) & Math.Round(trozos2(1) / -10, 1) & ","
                                    If EstacionActual = 5 Then FuerzasFin &= Math.Round(trozos2(1) / -10, 1) & ","

                                    For i = 2 To 6
                                        aux(i + 2, fila) &= Math.Round(trozos2(i) / 10, 1) & ","
                                        If EstacionActual = 5 Then FuerzasFin &= Math.Round(trozos2(i) / 10, 1) & ","
                                    Next

                                End If
                                ' At the fifth station, row 9 gains the start values followed by
                                ' the end values (twelve numbers), and row 10 gains them in the
                                ' opposite order.
                                If EstacionActual = 5 Then
                                    aux(9, fila) &= FuerzasInicio & FuerzasFin
                                    aux(10, fila) = aux(10, fila) & FuerzasFin & FuerzasInicio
                                End If
                                EstacionActual += 1
                            End If
                        Next j
                    End If

                    If InStr(DatosFuerzas(contdatos), "WALL ELEMENT FORCES") > 0 Then

                        trozos = Split(DatosFuerzas(contdatos), " ")
                        trozos2 = ArrangeIT(trozos)
                        If trozos2(8) <> "kN" Or trozos2(10) <> "m" Then
                            MsgBox("Error en las unidades. Debe seleccionar kN y m", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        Dim jj, jj2 As Object
                        ' Records are taken three lines apart, and the first two lines of each are
                        ' read. When a blank line sits at the expected record start, j moves one
                        ' line forward, and a second blank, an underscore rule or the end of the
                        ' file stops the loop.
                        For j As Long = 9 To UBound(DatosFuerzas) Step 3
                            If DatosFuerzas(contdatos + j) = "" Then
                                j += 1
                                If DatosFuerzas(contdatos + j) = "" Then Exit For
                                If InStr(DatosFuerzas(contdatos + j), "_____") > 0 Then Exit For
                                If (contdatos + j + 1) > UBound(DatosFuerzas) Then Exit For
                            End If

                            trozos = Split(DatosFuerzas(contdatos + j), " ")
                            jj = ArrangeIT(trozos)
                            trozos = Split(DatosFuerzas(contdatos + j + 1), " ")
                            jj2 = ArrangeIT(trozos)

                            ' More than eleven tokens means a storey name was split by spaces. The
                            ' import stops because token positions would no longer match.
                            If UBound(jj) > 10 Then
                                MsgBox("El formato del reporte no es correcto. Verifique que los pisos no tengan espacios en blanco", MsgBoxStyle.Critical)
                                Exit Sub
                            End If

                            ' An eleven-token line starts a new wall and storey. idw points to the
                            ' WallMain column whose storey and "W_" name match; without a match the
                            ' import stops.
                            If UBound(jj) = 10 Then
                                idw = 0
                                For i = 1 To UBound(WallMain, 2)
                                    If jj(1) = WallMain(1, i) And "W_" & jj(0) = WallMain(0, i) Then
                                        idw = i
                                        Exit For
                                    End If
                                Next
                                If idw = 0 Then
                                    MsgBox("Error al obtener las fuerzas de diseño de 'Wall ID' W_" & jj(0) & " " & jj(1), MsgBoxStyle.Critical)
                                    Exit Sub
                                End If

                                ' Each value is appended with a trailing comma, so one
                                ' comma-separated entry builds up per record. A raw 300 in token 5
                                ' becomes -30.
                                WallMain(5, idw) &= jj(5) / -10 & ","                      ' P
                                WallMain(6, idw) &= jj(7) / 10 & ","                      'V2
                                WallMain(7, idw) &= jj(9) / 10 & ","                       'V3
                                WallMain(11, idw) &= jj(6) / 10 & ","                       'T
                                WallMain(12, idw) &= jj(10) / 10 & ","                      'M2
                                WallMain(13, idw) &= jj(8) / 10 & ","                       'M3
                            Else
                                ' Eight-token lines carry no wall or storey. They add to the wall
                                ' chosen by the last eleven-token line through idw.
                                If UBound(jj) = 7 Then
                                    WallMain(5, idw) &= jj(2) / -10 & ","                      ' P
                                    WallMain(6, idw) &= jj(4) / 10 & ","                      'V2
                                    WallMain(7, idw) &= jj(6) / 10 & ","                       'V3
                                    WallMain(11, idw) &= jj(3) / 10 & ","                       'T
                                    WallMain(12, idw) &= jj(7) / 10 & ","                      'M2
                                    WallMain(13, idw) &= jj(5) / 10 & ","                       'M3

                                End If
                            End If

                            ' The second line of a record fills rows 2 to 4 and 8 to 10 with the
                            ' same scaling, when it has seven tokens.
                            If UBound(jj2) = 6 Then
                                WallMain(2, idw) &= jj2(1) / -10 & ","                      ' P
                                WallMain(3, idw) &= jj2(3) / 10 & ","                      'V2
                                WallMain(4, idw) &= jj2(5) / 10 & ","                       'V3
                                WallMain(8, idw) &= jj2(2) / 10 & ","                       'T
                                WallMain(9, idw) &= jj2(6) / 10 & ","                      'M2
                                WallMain(10, idw) &= jj2(4) / 10 & ","                       'M3
                            End If

                        Next

                        ' Every wall must have received forces in row 2, or the import stops.
                        ' Otherwise the trailing comma is removed from rows 2 to 13, so "12.5,-3,"
                        ' becomes "12.5,-3".
                        For i = 1 To UBound(WallMain, 2)
                            If WallMain(2, i) = Nothing Then
                                MsgBox("Error al obtener las fuerzas de diseño de 'Wall ID' " & WallMain(0, i) & " " & WallMain(1, i), MsgBoxStyle.Critical)
                                Exit Sub
                            Else
                                For ii = 2 To 13
                                    WallMain(ii, i) = WallMain(ii, i).Remove(WallMain(ii, i).Length - 1)
                                Next ii
                            End If
                        Next
                        ' Stops scanning the force file once the wall block is done, so nothing
                        ' after it is read.
                        Exit For
                    End If
                Next
                DatosFuerzas = Nothing
                System.Threading.Thread.Sleep(500) ' para que termine de leer el archivo en DD

                'crear disinfo para vigas
                Dim index_solicitacion_col = 33
                Dim Aux_select() As String
                Dim cotas(4) As String
                Dim zco(10) As Double     'cota ordenada
                ' DisBeams needs at least four combinations for beam design, the same minimum the
                ' combination reader enforced.
                If Num_Combos(2) < 4 Then
                    MsgBox("Revise las combinaciones. Verifique que existen combinaciones para diseño de concreto (Concrete Design)", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ' Rows 0 to 33 are fixed fields and each combination adds two force rows from 34.
                ' With 4 combinations the upper bound is 41.
                ReDim DisBeams(33 + Num_Combos(2) * 2, ListaCol.Count - 1)
                fila = 0
                For Each joint In ListaCol
                    Dim i As Long
                    Aux_select = Split(joint, ",")
                    ' After Exit For, i keeps the matching Col_Joints column for the node lookups
                    ' below.
                    For i = 0 To UBound(Col_Joints, 2)
                        If Col_Joints(0, i) = Aux_select(0) Then
                            DisBeams(0, fila) = CLng(Col_Joints(3, i)) & "," & CLng(Col_Joints(4, i))
                            Exit For
                        End If
                    Next
                    DisBeams(1, fila) = Aux_select(0)                                       'Nombre de la columna

                    For j = 0 To UCS.GetUpperBound(1)
                        If UCS(0, j) = Col_Joints(3, i) Then
                            ' The storey name comes from node I's elevation. With no storey at
                            ' that elevation it stays "N " followed by the elevation.
                            DisBeams(2, fila) = "N " & UCS(3, j)                            'Nodo inicial
                            For k = 1 To UBound(UCS2, 2)
                                If UCS2(1, k) = Math.Round(CDbl(UCS(3, j)), 3) Then 'nombre get
                                    DisBeams(2, fila) = UCS2(0, k) 'nombre piso
                                    Exit For
                                End If
                            Next
                            If Not ListaPisos.Contains(DisBeams(2, fila)) Then ListaPisos.Add(DisBeams(2, fila))
                            DisBeams(20, fila) = UCS(1, j)
                            DisBeams(21, fila) = UCS(2, j)
                            DisBeams(22, fila) = UCS(3, j)
                            Exit For
                        End If
                    Next

                    For j = 0 To UCS.GetUpperBound(1)
                        If UCS(0, j) = Col_Joints(4, i) Then
                            DisBeams(23, fila) = UCS(1, j)
                            DisBeams(24, fila) = UCS(2, j)
                            DisBeams(25, fila) = UCS(3, j)
                            Exit For
                        End If
                    Next

                    ' Row 3 is the 3D distance between the nodes: (0,0,3) to (5,0,3) gives 5.
                    DisBeams(3, fila) = ((DisBeams(20, fila) - DisBeams(23, fila)) ^ 2 + (DisBeams(21, fila) - DisBeams(24, fila)) ^ 2 + (DisBeams(22, fila) - DisBeams(25, fila)) ^ 2) ^ 0.5 'Long

                    'Sec y FC
                    For j = 1 To UBound(Sec, 1)
                        ' The section is matched on Sec column 0 by the section id from the force
                        ' file, and both sizes are divided by 100 again, so 30 becomes 0.3.
                        If Sec(j, 0) = Aux_select(2) Then
                            DisBeams(5, fila) = Sec(j, 3) / 100                                               'Ancho
                            DisBeams(9, fila) = Sec(j, 4) / 100                                               'Altura
                            Exit For
                        End If
                    Next
                    DisBeams(7, fila) = DisBeams(3, fila) - DisBeams(4, fila) - DisBeams(8, fila)       'right lenght
                    zco(0) = DisBeams(4, fila)
                    Dim TextoCota As String = Nothing
                    TextoCota &= zco(0) & ","
                    For j = 1 To 10
                        ' Eleven stations start at row 4 and step by a tenth of row 7. With row 4
                        ' = 0 and row 7 = 5 they run 0, 0.5, ..., 5.
                        zco(j) = DisBeams(7, fila) / 10 + zco(j - 1)
                        TextoCota &= zco(j) & ","
                    Next
                    TextoCota = TextoCota.Remove(TextoCota.Length - 1)
                    DisBeams(11, fila) = TextoCota                                           'Cotas
                    For j = 1 To UBound(Mat, 1)
                        ' The concrete value is matched by the material id in the force line's
                        ' second token.
                        If Aux_select(1) = Mat(j, 0) Then
                            DisBeams(10, fila) = Mat(j, 2)                       'Fc Beam
                            Exit For
                        End If
                    Next
                    index_solicitacion_col = 34
                    ReDim cotas(4)
                    Dim Azm As Boolean = False
                    ' The forces for this member are taken from its aux column, found by element
                    ' name.
                    For j = 0 To UBound(aux, 2)                                                       'ubica la información requerida en las fuerzas
                        If aux(0, j) = DisBeams(1, fila) Then
                            Azm = True
                            Aux_select = Split(aux(5, j), ",")
                            Dim aux_select1 As String() = Split(aux(6, j), ",")
                            Dim aux_select2 As String() = Split(aux(7, j), ",")
                            ' Each combination holds five stations, and the trailing comma leaves
                            ' one empty last item. With 3 combinations the 16 items give l = 0, 5
                            ' and 10, filling rows 34 to 39.
                            For l = 0 To UBound(Aux_select) - 1 Step 5        'todas las columnas de aux se recorren de izq a derecha cada paso son cinco columnas a recorrer
                                DisBeams(index_solicitacion_col, fila) = MidasInterpolar(l, aux_select2, 1)
                                DisBeams(index_solicitacion_col + 1, fila) = MidasInterpolar(l, Aux_select, 2)
                                ' cotas keeps, per station, the largest absolute value from aux
                                ' row 6 over all combinations. Row 17 is computed from that
                                ' envelope.
                                For m = 0 To 4                                                      'En cada columna identifica cual es el mayor aporte de esfuerzo cortante para solicitar esa fila de armadura horizontal
                                    If Abs(CDbl(aux_select1(l + m))) > cotas(m) Then cotas(m) = Abs(CDbl(aux_select1(l + m)))
                                Next
                                index_solicitacion_col += 2
                            Next
                            DisBeams(17, fila) = MidasInterpolar(0, cotas, 1)
                            Exit For
                        End If
                    Next
                    fila += 1
                    FormularioPpal.ColumnStatusLabel.Text = "Ordenando " & fila & "/" & ListaCol.Count
                    FormularioPpal.ColumnsStatus.Refresh()
                Next

                Dim beam_name As String = Nothing
                Dim ListaMuroAux As New ArrayList               'Lista auxiliar muros
                For n = 0 To UBound(DisBeams, 2)                                                'Busca que todas estén definidas 
                    ' A force row counts as defined only when it splits into at least eleven
                    ' items. Each missing beam and storey pair is reported once.
                    For ii = 34 To UBound(DisBeams, 1)
                        Dim prueba() As String = Split(DisBeams(ii, n), ",")
                        If DisBeams(ii, n) = Nothing Or UBound(prueba) < 10 Then
                            If Not ListaMuroAux.Contains(DisBeams(1, n) & "," & DisBeams(2, n)) Then
                                ListaMuroAux.Add(DisBeams(1, n) & "," & DisBeams(2, n))
                                beam_name &= "Viga " & DisBeams(1, n) & " en el nivel " & DisBeams(2, n) & vbNewLine
                            End If
                            ' The placeholder has exactly eleven values, so every row passes the
                            ' same length test before CrearEnvDisBeam runs.
                            DisBeams(ii, n) = "0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01"
                        End If
                    Next
                Next

                CrearEnvDisBeam()

                If beam_name <> Nothing Then
                    MsgBox("Revise la consola. Algunas vigas no tienen solicitaciones", MsgBoxStyle.Exclamation)
                    ConsolaForm.Consola.AppendText("Las siguientes vigas no tienen solicitaciones" & vbNewLine)
                    ConsolaForm.Consola.AppendText(beam_name & vbNewLine)
                End If
                FillPisosVigaCB()

                DrawBeams = True
                FormularioPpal.BeamPlan.Width = FormularioPpal.BeamContainer.Width - 7
                FormularioPpal.BeamPlan.Height = FormularioPpal.BeamContainer.Height - 7
                ' Av_Beams keeps a single column and is sized to the current combination count.
                ReDim Av_Beams(17 + Num_Combos(2) * 2, 0)

                'crea distinfo
                ReDim DisCol(ListaViga.Count + 1, DiscolDim)
                Dim DisViga(ListaViga.Count, 14) As Object
                fila = 0
                ' ShearVector holds one column per member in chain order. An empty column
                ' separates one stack of connected vertical members from the next.
                Dim ShearVector(6, 0) As Object
                For Each vigaxxx In ListaViga
                    Aux_select = Split(vigaxxx, ",")
                    For i = 0 To UBound(Col_Joints, 2)
                        If Col_Joints(0, i) = Aux_select(0) Then
                            For j = 0 To UCS.GetUpperBound(1)
                                If Col_Joints(3, i) = UCS(0, j) Then
                                    xv1 = UCS(1, j)
                                    yv1 = UCS(2, j)
                                    zv1 = UCS(3, j)
                                    Exit For
                                End If
                            Next
                            For j = 0 To UCS.GetUpperBound(1)
                                If Col_Joints(4, i) = UCS(0, j) Then
                                    xv2 = UCS(1, j)
                                    yv2 = UCS(2, j)
                                    zv2 = UCS(3, j)
                                    Exit For
                                End If
                            Next

                            DisViga(fila, 0) = Col_Joints(0, i)
                            DisViga(fila, 1) = CLng(Col_Joints(3, i))
                            DisViga(fila, 2) = CLng(Col_Joints(4, i))
                            DisViga(fila, 3) = Col_Joints(1, i)
                            DisViga(fila, 4) = Col_Joints(2, i)
                            DisViga(fila, 5) = zv1
                            DisViga(fila, 6) = zv2
                            DisViga(fila, 9) = xv1
                            DisViga(fila, 10) = xv2
                            DisViga(fila, 11) = yv1
                            DisViga(fila, 12) = yv2
                            DisViga(fila, 13) = Col_Joints(5, i)
                            DisViga(fila, 14) = Col_Joints(0, i)

                            ' Row 7 is 1 when node J lies below node I, so row 7 tells which
                            ' stored node is the upper one.
                            If zv2 < zv1 Then
                                DisViga(fila, 7) = 1
                            Else
                                DisViga(fila, 7) = 0
                            End If

                            ' Row 8 becomes the largest depth (DisBeams row 9) among horizontal
                            ' members meeting this member's upper node. Depths 0.5 and 0.6 at that
                            ' node give 0.6.
                            For j = 0 To UBound(DisBeams, 2)                                                                  'aqui se añade la información que se debe guardar de la viga.
                                Dim nodos_col() As String = Split(DisBeams(0, j), ",")
                                If DisViga(fila, 7) = 0 Then
                                    If DisViga(fila, 2) = nodos_col(0) Or DisViga(fila, 2) = nodos_col(1) Then
                                        If DisViga(fila, 8) < DisBeams(9, j) Then DisViga(fila, 8) = DisBeams(9, j)
                                    End If
                                Else
                                    If DisViga(fila, 1) = nodos_col(0) Or DisViga(fila, 1) = nodos_col(1) Then
                                        If DisViga(fila, 8) < DisBeams(9, j) Then DisViga(fila, 8) = DisBeams(9, j)
                                    End If
                                End If
                            Next
                            fila += 1
                            Exit For
                        End If
                    Next
                Next

                ' vector para ordenar si las columnas están de derecha a izquierda
                Dim index_order(1) As Long
                Dim index_order_aux As Double = 0
                Dim m_control As Integer = 0
                Dim ultimo_sv As Double

                'primer ordenamiento aparente:
                For ii = 0 To UBound(DisViga, 1)                                                'Busca que todas estén definidas 
                    If DisViga(ii, 0) <> "" Then
                        index_order(0) = CLng(DisViga(ii, 1))
                        index_order(1) = CLng(DisViga(ii, 2))
                        ShearVector(0, UBound(ShearVector, 2)) = DisViga(ii, 0)                   'Pisos
                        If DisViga(ii, 5) < DisViga(ii, 6) Then
                            ShearVector(1, UBound(ShearVector, 2)) = DisViga(ii, 5)
                            ShearVector(6, UBound(ShearVector, 2)) = DisViga(ii, 6)
                        Else
                            ShearVector(1, UBound(ShearVector, 2)) = DisViga(ii, 6)
                            ShearVector(6, UBound(ShearVector, 2)) = DisViga(ii, 5)
                        End If
                        ShearVector(2, UBound(ShearVector, 2)) = DisViga(ii, 3)
                        ShearVector(3, UBound(ShearVector, 2)) = DisViga(ii, 4)
                        ShearVector(4, UBound(ShearVector, 2)) = DisViga(ii, 7)
                        ShearVector(5, UBound(ShearVector, 2)) = DisViga(ii, 8)

' After each member is added, the scan restarts from the first row, because the moved end may now
' meet a row already passed. A chained member's row 0 is blanked, so no member is added twice.
Retry_buscar_mas_anteriores:
                        'Índice orden
                        For j = 0 To UBound(DisViga, 1)                                            'Busca columnas
                            If Not ii = j And DisViga(j, 0) <> "" Then
                                ' Example: with A between nodes 1-2 and B between nodes 2-3,
                                ' starting from A with ends 1 and 2, B's node 2 meets end 2, and
                                ' that end moves to 3.
                                If index_order(0) = DisViga(j, 1) Then
                                    index_order(0) = DisViga(j, 2)
                                    ReDim Preserve ShearVector(6, UBound(ShearVector, 2) + 1)
                                    ShearVector(0, UBound(ShearVector, 2)) = DisViga(j, 0)                   'Pisos
                                    If DisViga(j, 5) < DisViga(j, 6) Then
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 5)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 6)
                                    Else
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 6)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 5)
                                    End If
                                    ShearVector(2, UBound(ShearVector, 2)) = DisViga(j, 3)
                                    ShearVector(3, UBound(ShearVector, 2)) = DisViga(j, 4)
                                    ShearVector(4, UBound(ShearVector, 2)) = DisViga(j, 7)
                                    ShearVector(5, UBound(ShearVector, 2)) = DisViga(j, 8)
                                    DisViga(j, 0) = ""
                                    GoTo Retry_buscar_mas_anteriores
                                End If

                                If index_order(0) = DisViga(j, 2) Then
                                    index_order(0) = DisViga(j, 1)
                                    ReDim Preserve ShearVector(6, UBound(ShearVector, 2) + 1)
                                    ShearVector(0, UBound(ShearVector, 2)) = DisViga(j, 0)                   'Pisos
                                    If DisViga(j, 5) < DisViga(j, 6) Then
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 5)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 6)
                                    Else
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 6)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 5)
                                    End If
                                    ShearVector(2, UBound(ShearVector, 2)) = DisViga(j, 3)
                                    ShearVector(3, UBound(ShearVector, 2)) = DisViga(j, 4)
                                    ShearVector(4, UBound(ShearVector, 2)) = DisViga(j, 7)
                                    ShearVector(5, UBound(ShearVector, 2)) = DisViga(j, 8)
                                    DisViga(j, 0) = ""
                                    GoTo Retry_buscar_mas_anteriores
                                End If

                                If index_order(1) = DisViga(j, 1) Then
                                    index_order(1) = DisViga(j, 2)
                                    ReDim Preserve ShearVector(6, UBound(ShearVector, 2) + 1)
                                    ShearVector(0, UBound(ShearVector, 2)) = DisViga(j, 0)                   'Pisos
                                    If DisViga(j, 5) < DisViga(j, 6) Then
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 5)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 6)
                                    Else
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 6)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 5)
                                    End If
                                    ShearVector(2, UBound(ShearVector, 2)) = DisViga(j, 3)
                                    ShearVector(3, UBound(ShearVector, 2)) = DisViga(j, 4)
                                    ShearVector(4, UBound(ShearVector, 2)) = DisViga(j, 7)
                                    ShearVector(5, UBound(ShearVector, 2)) = DisViga(j, 8)
                                    DisViga(j, 0) = ""
                                    GoTo Retry_buscar_mas_anteriores
                                End If

                                If index_order(1) = DisViga(j, 2) Then
                                    index_order(1) = DisViga(j, 1)
                                    ReDim Preserve ShearVector(6, UBound(ShearVector, 2) + 1)
                                    ShearVector(0, UBound(ShearVector, 2)) = DisViga(j, 0)                   'Pisos
                                    If DisViga(j, 5) < DisViga(j, 6) Then
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 5)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 6)
                                    Else
                                        ShearVector(1, UBound(ShearVector, 2)) = DisViga(j, 6)
                                        ShearVector(6, UBound(ShearVector, 2)) = DisViga(j, 5)
                                    End If
                                    ShearVector(2, UBound(ShearVector, 2)) = DisViga(j, 3)
                                    ShearVector(3, UBound(ShearVector, 2)) = DisViga(j, 4)
                                    ShearVector(4, UBound(ShearVector, 2)) = DisViga(j, 7)
                                    ShearVector(5, UBound(ShearVector, 2)) = DisViga(j, 8)
                                    DisViga(j, 0) = ""
                                    GoTo Retry_buscar_mas_anteriores
                                End If
                            End If
                        Next

                        Dim aux_order0(6)
                        ultimo_sv = UBound(ShearVector, 2)
                        ' The new stack, from index_order_aux to its last column, is sorted by
                        ' lower elevation, highest first. Stacks therefore run from top to bottom.
                        For m = index_order_aux To ultimo_sv - 1
                            For n As Long = m + 1 To ultimo_sv
                                If ShearVector(1, m) < ShearVector(1, n) Then             'NODE I
                                    For i = 0 To 6
                                        aux_order0(i) = ShearVector(i, n)
                                        ShearVector(i, n) = ShearVector(i, m)
                                        ShearVector(i, m) = aux_order0(i)
                                    Next
                                End If
                            Next
                        Next
                        DisViga(ii, 0) = ""
                        ' Two empty columns are added: the first separates stacks and the second
                        ' receives the next stack's first member, which index_order_aux then
                        ' points to.
                        ReDim Preserve ShearVector(6, UBound(ShearVector, 2) + 2)
                        index_order_aux = UBound(ShearVector, 2)

                        ' m_control counts the stacks and later sizes InformacionTipologia.
                        m_control += 1
                    End If
                Next
                'Busca que todas estén definidas 
                fila = 1
                ReDim Columnas(0)
                Dim Pisos As String = Nothing
                For n = 0 To UBound(ShearVector, 2)
                    If ShearVector(0, n) <> "" Then
                        ' The first member of each stack, which is the topmost after sorting,
                        ' names the stack. Every member row of that stack gets this name in column
                        ' 1.
                        If Pisos = Nothing Then
                            ReDim Preserve Columnas(UBound(Columnas) + 1)               'nombre de la columna y orden(izq or der)
                            Columnas(UBound(Columnas)) = ShearVector(0, n)
                            Pisos = ShearVector(0, n)
                        End If

                        For k = 0 To UBound(aux, 2)                                                            'Fuerzas para columnas
                            If aux(0, k) = ShearVector(0, n) Then
                                If ShearVector(4, n) = 1 Then
                                    DisCol(fila, 0) = aux(10, k).Remove(aux(10, k).Length - 1)  'juego de cortantes según los signos del sismo       ' toda la información arranca aquí VIGA
                                Else
                                    DisCol(fila, 0) = aux(9, k).Remove(aux(9, k).Length - 1)
                                End If

                                Exit For
                            End If
                        Next k
                        DisCol(fila, 1) = Pisos
                        For j = 0 To UBound(Mat, 1)                                                            'asigna Fcm
                            If ShearVector(2, n) = Mat(j, 0) Then
                                DisCol(fila, 2) = Mat(j, 2)
                                Exit For
                            End If
                        Next
                        ' The section is found by its space-free name in Sec column 1, and the
                        ' matching id from column 0 is stored.
                        For j = 0 To UBound(Sec, 1)
                            If ShearVector(3, n) = Sec(j, 1) Then
                                DisCol(fila, 3) = Sec(j, 0)                            'Busca la definicion  de muro
                                Exit For
                            End If
                        Next
                        'longitud C- C
                        DisCol(fila, 14) = Round(Abs(ShearVector(6, n) - ShearVector(1, n)), 3)
                        DisCol(fila, 79) = ShearVector(1, n)            'Dis_nombre_EleName
                        ' Columns 72 to 78 come from the member whose element equals the stack
                        ' name. They are ordered so that column 72 and columns 75 and 76 always
                        ' describe the lower node.
                        For m = 0 To UBound(DisViga, 1)                               'Distancia primer nudo al punto critico
                            If DisViga(m, 14) = DisCol(fila, 1) Then
                                If DisViga(m, 7) = 0 Then
                                    DisCol(fila, 72) = DisViga(m, 1)
                                    DisCol(fila, 73) = DisViga(m, 2)
                                    DisCol(fila, 75) = DisViga(m, 9)
                                    DisCol(fila, 76) = DisViga(m, 11)
                                    DisCol(fila, 77) = DisViga(m, 10)
                                    DisCol(fila, 78) = DisViga(m, 12)
                                Else
                                    DisCol(fila, 72) = DisViga(m, 2)
                                    DisCol(fila, 73) = DisViga(m, 1)
                                    DisCol(fila, 75) = DisViga(m, 10)
                                    DisCol(fila, 76) = DisViga(m, 12)
                                    DisCol(fila, 77) = DisViga(m, 9)
                                    DisCol(fila, 78) = DisViga(m, 11)
                                End If
                                DisCol(fila, 74) = DisViga(m, 13)
                                Exit For
                            End If
                        Next
                        ' The storey comes from the member's lower elevation. With no storey at
                        ' that elevation it stays "N " followed by the elevation.
                        DisCol(fila, 16) = "N " & ShearVector(1, n)
                        For j = 1 To UBound(UCS2, 2)
                            If UCS2(1, j) = Math.Round(ShearVector(1, n), 3) Then 'nombre get
                                DisCol(fila, 16) = UCS2(0, j) 'nombre piso
                                Exit For
                            End If
                        Next
                        ' Clear length is the member length minus the deepest horizontal member at
                        ' its upper node. Length 3 with depth 0.6 gives 2.4.
                        DisCol(fila, 15) = Math.Round(DisCol(fila, 14) - ShearVector(5, n), 3)    'eje local dis para objetos
                        DisCol(fila, 17) = 0

                        DisCol(fila, 4) = 10 ' LAS RECALCULA DESP n_mp
                        DisCol(fila, 5) = 3 ' LAS RECALCULA DESP a_mp
                        DisCol(fila, 6) = 10 ' LAS RECALCULA DESP b_mp

                        For j = 1 To UBound(Sec, 1)
                            If Sec(j, 0) = DisCol(fila, 3) Then
                                ' Columns 12, 13, 85 and 86 take a hundredth of the section area,
                                ' so an area of 1500 gives 15.
                                DisCol(fila, 12) = Math.Round(Sec(j, 6) * 0.01, 2) ' LAS RECALCULA
                                DisCol(fila, 13) = Math.Round(Sec(j, 6) * 0.01, 2) ' LAS RECALCULA

                                DisCol(fila, 85) = Sec(j, 6) * 0.01
                                DisCol(fila, 86) = Sec(j, 6) * 0.01
                                Exit For
                            End If
                        Next
                        DisCol(fila, 87) = DisCol(fila, 0)

                        ' Each row is completed by SetUpDisCol once all its fields above are set.
                        SetUpDisCol(fila, 0.0001, 0.0001)
                        fila += 1
                    Else
                        Pisos = Nothing
                    End If
                Next

                BuildSections()
                ' One row per stack, with rows 1 to m_control named from Columnas in stack order.
                ReDim InformacionTipologia(m_control, InfoTipDim)                           'Crea la informacion de tipologia columnaasllada
                For i = 1 To UBound(InformacionTipologia, 1)
                    InformacionTipologia(i, 0) = Columnas(i)
                    ' Every third column from 3 holds a zero-based counter: column 3 gets 0,
                    ' column 6 gets 1 and column 9 gets 2.
                    For j = 3 To InfoTipDim Step 3
                        InformacionTipologia(i, j) = ((j / 3) - 1)
                    Next

                    ' Columns 1, 4, 7, 10 and so on alternate 1, 0, 1, 0, set by the parity of the
                    ' column index.
                    For j = 1 To InfoTipDim - 2 Step 3
                        If j Mod 2 = 0 Then
                            InformacionTipologia(i, j) = 0
                        Else
                            InformacionTipologia(i, j) = 1
                        End If

                    Next
                Next

                'llamados de funciones
                FixBeamSupports()

                Dim DR1 As DialogResult
                ' The combination selection dialog opens only after all tables and EQ_Select
                ' arrays have been sized to the imported combinations.
                DR1 = EQ_Select.ShowDialog

                FormularioPpal.Consola.AppendText("Coordenadas asociadas a cada columna" & vbNewLine)
                DrawOnPanel = True
                FormularioPpal.LastSave(2) = "archivo"
                FormularioPpal.ColumnStatusLabel.Text = "Listo"
                FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
                Settings.Niveles1.Enabled = True
                Settings.Niveles2.Enabled = True
            Else
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception raised during either stage ends here and only its message is written
            ' to the console. Tables filled before the exception are left as they are.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(1) " & ex.Message & vbNewLine) ' 2019-08-09 Botes de seguridad _Notificacion
        End Try

    End Sub
#End Region

End Module
