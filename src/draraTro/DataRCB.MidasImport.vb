' Imports a concrete building model from the analysis program's .mgt text export, then its text
' force output, and fills the module's shared design tables for beams, columns and walls. The
' first file is scanned line by line for node, element, material, section, thickness and story
' blocks, which become local lookup tables, and wall panels are merged per wall ID and story into
' WallMain. The second file supplies combination names and per-station beam and wall forces, which
' are attached to those records by element ID or by position. Beams go to DisBeams. Stacked column
' elements are chained into groups and written row by row to DisCol, and the import ends with the
' seismic-case selection dialog. A cancelled dialog, a failed format check or an exception ends
' the import early and leaves the tables as far as they were filled.
Imports System.Reflection
Imports System.Threading
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Partial Module DataRCB
    ''' <summary>
    ''' Runs the whole import in one call: two file dialogs, parsing, grouping and the final seismic
    ''' dialog. It shows modal dialogs and updates FormularioPpal controls directly, so it has to
    ''' run on the UI thread.
    ''' </summary>
    Public Sub ReporteMidasGen()
        Dim matID, EspesorID As Double
        Dim Walls_Fuerzas_Index As Long
        Dim Zel1, Zel2, Xel1, Xel2, Yel1, Yel2 As Double
        Dim Split1() As String, Split2() As Object
        Dim MidasTempString(,) As String = New String(1, 0) {}
        Dim indxs As Integer = 1
        ' Node table with one column per node: row 0 is the node ID and rows 1 to 3 are X, Y and Z
        ' rounded to four decimals. Every node lookup below searches it linearly by ID.
        Dim MidasFrames(,) As String = New String(3, 0) {}
        ' One column per BEAM element. 0 is the element ID, 1 the material ID, 2 the section ID, 3
        ' and 4 the end node IDs, 5 the angle plus 90, and 6 to 8 and 9 to 11 the coordinates of
        ' node 3 and node 4. Row 12 is the member class, and class 2 is treated as a column later.
        Dim MidasColumns(,) As String = New String(12, 0) {}
        ' One column per wall panel, and column 0 stays empty. Rows 0 to 7 are filled as commented
        ' where they are set, and rows 8 to 13 hold the min and max X, Y and Z of the panel's four
        ' nodes.
        Dim MidasWalls(,) As String = New String(13, 0) {}
        Dim MidasPiers(,) As Object = New Object(0, 0) {}
        Dim Temp1 As Long, Temp2 As Long
        ' Force table filled from the second file, with one column per element block. Rows 0 to 2
        ' hold the first three tokens and rows 3 to 8 hold comma-terminated value lists. Rows 9
        ' and 10 hold the first and fifth station groups in the two possible orders.
        Dim MidasData(,) As Object = New Object(10, 0) {}

        ' Records "element,material,section" for elements classed as beams (class 0 or 1).
        Dim TipologiasArr As New ArrayList
        ' Same record shape for elements classed as columns (class 2).
        Dim ColumnasArr As New ArrayList
        ' Distinct story labels found at beam start nodes.
        Dim PisosVigasArr As New ArrayList
        ' Thickness table: row 0 is the thickness ID and row 1 the thickness value. Column 0 stays
        ' empty, so lookups start at 1.
        Dim Combinaciones1(,) As String = New String(2, 0) {}
        ' Story table: row 0 is the label and row 1 the elevation rounded to three decimals.
        ' Column 0 stays empty, so every lookup starts at 1.
        Dim FuerzasB(,) As Object = New Object(1, 0) {}

        ' Keys of the form "wallID,topElevation", so each wall gets one WallMain column per
        ' distinct panel top.
        Dim SoloMurosAr As New ArrayList

        ' Cleared so that combination names from an earlier import are not kept; the force file
        ' refills it.
        ReDim EtabsComboNames(0)

        Dim filetoparse As New Windows.Forms.OpenFileDialog() With {
            .DefaultExt = "*.mgt",
            .Filter = "mgt Files|*.mgt"
        }

        Try
            MurosDisponibles.Clear()

            ' WallMain restarts with one empty column 0. Wall records begin at column 1, and every
            ' later loop over WallMain starts at 1.
            ReDim WallMain(29, 0)
            ' Sec and Mat get SysVar(7)+1 rows. Row 0 is left unused and entries start at row 1,
            ' so at most SysVar(7) of each fit before the overflow checks below stop the import.
            ReDim Sec(SysVar(7), 7)
            ReDim Mat(SysVar(7), 3)
            MsgBox("Seleccione el archivo .mgt exportado del modelo de midas Gen", MsgBoxStyle.Information)
            If filetoparse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbCrLf)
                archivo = My.Computer.FileSystem.GetName(filetoparse.FileName)
                ' The full path replaces the bare name from the previous line, and the full path
                ' is what gets read.
                archivo = System.IO.Path.GetFullPath(filetoparse.FileName)
                FormularioPpal.Consola.AppendText(archivo & vbCrLf)
                Dim contents() As String = System.IO.File.ReadAllLines(archivo)

                indxs = 0

                ' Each line is tested against every block header. Reading a block does not move
                ' Temp1, so the outer loop later passes over the block's own rows, which match no
                ' header.
                For Temp1 = 0 To UBound(contents)
                    ' Every block reader has the same shape. It counts the lines right after the
                    ' header that contain ';' (up to 1000) and skips them. It then reads
                    ' comma-separated rows until one whose first field is empty, such as a blank
                    ' line. A block with no following blank line reads past the last line, which
                    ' throws and ends in the Catch.
                    If InStr(contents(Temp1), "*NODE ") > 0 Then
                        Dim counterx As Integer = 0
                        For Temp2 = 1 To 1000
                            If InStr(contents(Temp1 + Temp2), ";") > 0 Then
                                counterx = counterx + 1
                            Else
                                Exit For
                            End If
                        Next

                        For Temp2 = 1 To UBound(contents)
                            ' Data rows start at Temp1 + 1 + counterx, after the header and its
                            ' ';' lines. For example, a header at index 10 with two ';' lines
                            ' gives the first data row at index 13.
                            Split1 = Split(contents(Temp1 + Temp2 + counterx), ",")
                            If Split1(0) = "" Then Exit For
                            ReDim Preserve MidasFrames(3, indxs)
                            ' Node IDs are converted to integers and coordinates rounded to four
                            ' decimals before storage, so later equality tests compare these
                            ' rounded values.
                            MidasFrames(0, indxs) = CInt(Split1(0))
                            MidasFrames(1, indxs) = Math.Round(CDbl(Split1(1)), 4)
                            MidasFrames(2, indxs) = Math.Round(CDbl(Split1(2)), 4)
                            MidasFrames(3, indxs) = Math.Round(CDbl(Split1(3)), 4)
                            indxs = indxs + 1
                        Next
                    End If

                    ' indxs is reset on every scanned line before the element test, so each block
                    ' starts its own count whatever the previous block left.
                    indxs = 0
                    If InStr(contents(Temp1), "*ELEMENT ") > 0 Then
                        Dim counterx As Integer = 0
                        For Temp2 = 1 To 1000
                            If InStr(contents(Temp1 + Temp2), ";") > 0 Then
                                counterx = counterx + 1
                            Else
                                Exit For
                            End If
                        Next

                        For Temp2 = 1 To UBound(contents)
                            Split1 = Split(contents(Temp1 + Temp2 + counterx), ",")
                            If Split1(0) = "" Then Exit For
                            ' Only rows whose type field contains BEAM go to MidasColumns. Their
                            ' order matters, because the force file's element blocks are later
                            ' classed by this same position.
                            If InStr(Split1(1), "BEAM") > 0 Then
                                ReDim Preserve MidasColumns(12, indxs)
                                MidasColumns(0, indxs) = CLng(Split1(0))
                                MidasColumns(1, indxs) = CInt(Split1(2))
                                MidasColumns(2, indxs) = CInt(Split1(3))
                                MidasColumns(3, indxs) = CInt(Split1(4))
                                ' Coordinates are copied by searching MidasFrames for the node ID,
                                ' so the node block must come before the element block in the
                                ' file. An ID that is not found leaves the coordinate rows empty.
                                For int1 = 0 To UBound(MidasFrames, 2)
                                    If MidasColumns(3, indxs) = MidasFrames(0, int1) Then
                                        MidasColumns(6, indxs) = MidasFrames(1, int1)
                                        MidasColumns(7, indxs) = MidasFrames(2, int1)
                                        MidasColumns(8, indxs) = MidasFrames(3, int1)
                                        Exit For
                                    End If
                                Next
                                MidasColumns(4, indxs) = CInt(Split1(5))
                                For int1 = 0 To UBound(MidasFrames, 2)
                                    If MidasColumns(4, indxs) = MidasFrames(0, int1) Then
                                        MidasColumns(9, indxs) = MidasFrames(1, int1)
                                        MidasColumns(10, indxs) = MidasFrames(2, int1)
                                        MidasColumns(11, indxs) = MidasFrames(3, int1)
                                        Exit For
                                    End If
                                Next
                                If MidasColumns(0, indxs) = "1566" Then Beep()
                                ' Class 1 when both ends share a Z and class 0 otherwise,
                                ' overridden to 2 when both ends share X and Y (a vertical
                                ' member).
                                If MidasColumns(11, indxs) = MidasColumns(8, indxs) Then
                                    MidasColumns(12, indxs) = 1
                                Else
                                    MidasColumns(12, indxs) = 0
                                End If
                                If MidasColumns(6, indxs) = MidasColumns(9, indxs) And MidasColumns(7, indxs) = MidasColumns(10, indxs) Then MidasColumns(12, indxs) = 2
                                ' For inclined members Hor holds the Z difference and Dis the plan
                                ' distance, and the steeper direction wins. Ends (0,0,0) and
                                ' (1,0,3) give Dis 1 and Hor 3, so class 2. Ends (0,0,0) and
                                ' (4,0,1) give class 1.
                                Dim Hor As Double = Math.Abs(MidasColumns(11, indxs) - MidasColumns(8, indxs))
                                Dim Dis As Double = ((Math.Abs(MidasColumns(6, indxs) - MidasColumns(9, indxs)) ^ 2) +
                                            (Math.Abs(MidasColumns(7, indxs) - MidasColumns(10, indxs)) ^ 2)) ^ 0.5
                                If Dis > 0 And Hor > 0 Then
                                    If Dis < Hor Then
                                        MidasColumns(12, indxs) = 2
                                    Else
                                        MidasColumns(12, indxs) = 1
                                    End If
                                End If

                                ' Field 6 plus 90 degrees, wrapped once. 300 gives 390 and then
                                ' 30, while a result of exactly 360 is kept as 360.
                                Dim x As Double = CDbl(Split1(6)) + 90
                                If x > 360 Then x = x - 360
                                MidasColumns(5, indxs) = x
                                indxs = indxs + 1
                            ElseIf InStr(Split1(1), "WALL") > 0 And Split1(1) <> "WALL OPEN" And Split1(1) <> " WALL OPEN" Then
                                ReDim Preserve MidasWalls(13, UBound(MidasWalls, 2) + 1)
                                MidasWalls(0, UBound(MidasWalls, 2)) = CLng(Split1(0)) 'ID del elemento
                                MidasWalls(1, UBound(MidasWalls, 2)) = CInt(Split1(2)) 'ID del material
                                MidasWalls(2, UBound(MidasWalls, 2)) = CInt(Split1(3)) 'ID del espesor
                                MidasWalls(3, UBound(MidasWalls, 2)) = CLng(Split1(4)) 'Nodo 1 
                                MidasWalls(4, UBound(MidasWalls, 2)) = CLng(Split1(5)) 'Nodo 2
                                MidasWalls(5, UBound(MidasWalls, 2)) = CLng(Split1(6)) 'Nodo 3 
                                MidasWalls(6, UBound(MidasWalls, 2)) = CLng(Split1(7)) 'Nodo 4 
                                MidasWalls(7, UBound(MidasWalls, 2)) = CInt(Split1(9)) 'ID del muro

                                ' MurosDisponibles lists each wall ID once, with the W_ prefix
                                ' that WallMain names also use.
                                If Not MurosDisponibles.Contains("W_" & MidasWalls(7, UBound(MidasWalls, 2))) Then MurosDisponibles.Add("W_" & MidasWalls(7, UBound(MidasWalls, 2)))

                                ' The ±999 sentinels are replaced by the first matching node. They
                                ' survive only when none of the four node IDs is found.
                                Dim MinCota As Double = 999
                                Dim MaxCota As Double = -999

                                Dim MinCotaX1 As Double = 999
                                Dim MaxCotaX1 As Double = -999
                                Dim MinCotaX2 As Double = 999
                                Dim MaxCotaX2 As Double = -999
                                ' Scans the four corner nodes. The node search starts at
                                ' MidasFrames column 1, and each bound is rounded to three
                                ' decimals before it is stored.
                                For indxxx As Integer = 3 To 6
                                    For Indx2 = 1 To UBound(MidasFrames, 2)
                                        If MidasWalls(indxxx, UBound(MidasWalls, 2)) = MidasFrames(0, Indx2) Then
                                            If CDbl(MidasFrames(1, Indx2)) < MinCotaX1 Then MinCotaX1 = Math.Round(CDbl(MidasFrames(1, Indx2)), 3)
                                            If CDbl(MidasFrames(1, Indx2)) > MaxCotaX1 Then MaxCotaX1 = Math.Round(CDbl(MidasFrames(1, Indx2)), 3)

                                            If CDbl(MidasFrames(2, Indx2)) < MinCotaX2 Then MinCotaX2 = Math.Round(CDbl(MidasFrames(2, Indx2)), 3)
                                            If CDbl(MidasFrames(2, Indx2)) > MaxCotaX2 Then MaxCotaX2 = Math.Round(CDbl(MidasFrames(2, Indx2)), 3)

                                            If CDbl(MidasFrames(3, Indx2)) < MinCota Then MinCota = Math.Round(CDbl(MidasFrames(3, Indx2)), 3)
                                            If CDbl(MidasFrames(3, Indx2)) > MaxCota Then MaxCota = Math.Round(CDbl(MidasFrames(3, Indx2)), 3)

                                            Exit For
                                        End If
                                    Next
                                Next

                                ' The panel's plan extents (8 to 11) and Z range (12, 13) feed the
                                ' wall record's length and its story match below. Row 12 is the
                                ' value compared with a record's base elevation.
                                MidasWalls(8, UBound(MidasWalls, 2)) = MinCotaX1
                                MidasWalls(9, UBound(MidasWalls, 2)) = MaxCotaX1

                                MidasWalls(10, UBound(MidasWalls, 2)) = MinCotaX2
                                MidasWalls(11, UBound(MidasWalls, 2)) = MaxCotaX2

                                MidasWalls(12, UBound(MidasWalls, 2)) = MinCota
                                MidasWalls(13, UBound(MidasWalls, 2)) = MaxCota

                                ' Creates one WallMain column per wall ID and panel top. Stacked
                                ' panels of one wall that end at different tops become separate
                                ' story records, while panels sharing a top share one record. The
                                ' record's base and height come from the first panel seen with
                                ' that key.
                                If Not SoloMurosAr.Contains(MidasWalls(7, UBound(MidasWalls, 2)) & "," & Math.Round(MaxCota, 3)) Then
                                    SoloMurosAr.Add(MidasWalls(7, UBound(MidasWalls, 2)) & "," & Math.Round(MaxCota, 3))
                                    ' WallMain rows used here and below: 0 is the W_ name and 1
                                    ' the story label. Rows 2 to 13 are comma lists of wall forces
                                    ' and 14 to 17 the plan extents. Row 18 is the base elevation,
                                    ' 19 the length, 20 the height, 21 the thickness, 22 the f'c,
                                    ' and 23 to 29 the minimum reinforcement values.
                                    ReDim Preserve WallMain(29, UBound(WallMain, 2) + 1)
                                    WallMain(0, UBound(WallMain, 2)) = "W_" & MidasWalls(7, UBound(MidasWalls, 2))
                                    WallMain(18, UBound(WallMain, 2)) = MinCota
                                    WallMain(20, UBound(WallMain, 2)) = MaxCota - MinCota
                                End If
                            End If
                        Next
                    End If

                    ' Material rows start at 1, matching the reserved row 0 of Mat.
                    indxs = 1
                    If InStr(contents(Temp1), "*MATERIAL ") > 0 Then
                        Dim counterx As Integer = 0
                        For Temp2 = 1 To 1000
                            If InStr(contents(Temp1 + Temp2), ";") > 0 Then
                                counterx = counterx + 1
                            Else
                                Exit For
                            End If
                        Next

                        For Temp2 = 1 To UBound(contents)
                            Split1 = Split(contents(Temp1 + Temp2 + counterx), ",")
                            If Split1(0) = "" Then Exit For
                            ' Only rows whose type contains CONC are stored. Other materials are
                            ' skipped and take no row, so Mat row numbers are not file positions.
                            If InStr(Split1(1), "CONC") > 0 Then
                                ' When a concrete row finds the table full, SysVar(7) is doubled
                                ' and the import stops; reloading sizes Mat and Sec with the new
                                ' value.
                                If indxs > SysVar(7) Then
                                    MsgBox("Demasiados materiales! En el archivo exiten más de " & SysVar(7) & " materiales. El vector de materiales se ha establecido en " & SysVar(7) * 2 & " materiales. Vuelva a cargar el archivo.", vbCritical)
                                    SysVar(7) = SysVar(7) * 2
                                    Exit Sub
                                End If
                                ' Mat columns: 0 is the material ID, 1 the name, 2 the f'c and 3
                                ' the fy taken from the FyTB setting.
                                Mat(indxs, 0) = CInt(Split1(0))
                                Mat(indxs, 1) = Split1(2)
                                ' Field 12 split on "C" must give exactly two parts. "C4000" gives
                                ' "" and "4000", so f'c = 4000 * 7 / 1000 = 28. Any other result
                                ' asks the user for the value.
                                Dim Scode() As String = Split(Split1(12), "C")
                                If UBound(Scode) <> 1 Then
                                    Dim fcManu
                                    ' Repeats until a numeric value is entered. An empty answer,
                                    ' which is also what Cancel returns, aborts the whole import.
                                    Do
                                        fcManu = InputBox("No fue posible identificar el material " & Split1(2) & " ingrese el valor de f'c (MPa) de este concreto")
                                        If fcManu = "" Then
                                            MsgBox("Proceso cancelado", vbCritical)
                                            Exit Sub
                                        ElseIf IsNumeric(fcManu) Then
                                            Exit Do
                                        Else
                                            MsgBox("Valor no numérico", vbCritical)
                                        End If
                                    Loop
                                    Mat(indxs, 2) = fcManu
                                    Mat(indxs, 3) = Settings.FyTB.Value
                                Else
                                    Mat(indxs, 2) = CDbl(Scode(1)) * 7 / 1000
                                    Mat(indxs, 3) = Settings.FyTB.Value
                                End If
                                indxs += 1
                            End If
                        Next
                    End If

                    If InStr(contents(Temp1), "*SECTION ") > 0 Then
                        Dim counterx As Integer = 0
                        For Temp2 = 1 To 1000
                            If InStr(contents(Temp1 + Temp2), ";") > 0 Then
                                counterx = counterx + 1
                            Else
                                Exit For
                            End If
                        Next
                        ' indxs restarts at 1 so sections fill Sec from row 1; SecID collects the
                        ' names for the warning after the block.
                        indxs = 1
                        Dim SecID As String = Nothing
                        For Temp2 = 1 To UBound(contents)
                            Split1 = Split(contents(Temp1 + Temp2 + counterx), ",")
                            If Split1(0) = "" Then Exit For
                            ' Rows named DBUSER are skipped and take no row, as are rows whose
                            ' field 14 is not numeric or is zero.
                            If InStr(Split1(0), "DBUSER") > 0 Then GoTo nextstep
                            If Not IsNumeric(Split1(14)) Then GoTo nextstep
                            If Split1(14) = 0 Then GoTo nextstep
                            If indxs > SysVar(7) Then
                                MsgBox("Demasiadas secciones! En el archivo exiten más de " & SysVar(7) & " secciones. El vector de secciones se ha establecido en " & SysVar(7) * 2 & " secciones. Vuelva a cargar el archivo.", vbCritical)
                                SysVar(7) = SysVar(7) * 2
                                Exit Sub
                            End If
                            ' A name that is numeric once spaces are removed becomes the section
                            ' ID. Otherwise the row position stays as the ID, and the row's field
                            ' 2 is added to the warning list.
                            Sec(indxs, 0) = indxs 'ID de la seccion
                            Dim obj As Object = Replace(Split1(0), " ", "")
                            If IsNumeric(obj) Then
                                Sec(indxs, 0) = obj
                            Else
                                If Sec(indxs, 0) <> obj Then
                                    SecID = SecID & Split1(2) & vbCrLf
                                End If
                            End If
                            ' Column 1 keeps the name without spaces. Columns later match element
                            ' section fields against this column.
                            Sec(indxs, 1) = Split1(0) 'Nombre
                            Sec(indxs, 1) = Sec(indxs, 1).Replace(" ", "")
                            ' Dimensions are stored multiplied by 100. Fields of 0.3 and 0.5 give
                            ' Sec column 4 = 30, column 3 = 50 and area 1500.
                            If CDbl(Split1(14)) <> 0 And CDbl(Split1(15)) <> 0 Then 'Es un rectángulo
                                Sec(indxs, 2) = "Concrete Rectangular"
                                Sec(indxs, 4) = CDbl(Split1(14)) * 100
                                Sec(indxs, 3) = CDbl(Split1(15)) * 100
                                Sec(indxs, 6) = Sec(indxs, 4) * Sec(indxs, 3)
                            ElseIf CDbl(Split1(15)) = 0 Then 'Es un circulo
                                Sec(indxs, 2) = "Concrete Circle"
                                Sec(indxs, 3) = CDbl(Split1(14)) * 100
                                Sec(indxs, 4) = Sec(indxs, 3)
                                Sec(indxs, 6) = (Math.PI / 4) * (Sec(indxs, 3) ^ 2)
                            Else
                                Sec(indxs, 2) = "Personalizada"
                                Sec(indxs, 3) = 50
                                Sec(indxs, 4) = 60
                                Sec(indxs, 6) = 50 * 60
                            End If
                            ' Column 7 is 2 when side 3 exceeds side 4, else 1. The 0.3 by 0.5
                            ' example above gives 2.
                            If CDbl(Sec(indxs, 3)) > CDbl(Sec(indxs, 4)) Then
                                Sec(indxs, 7) = 2
                            Else
                                Sec(indxs, 7) = 1
                            End If
                            indxs = indxs + 1
nextstep:
                        Next
                        ' The warning is shown once after the whole block. Import continues even
                        ' when it appears.
                        If SecID <> Nothing Then MsgBox("Las siguientes secciones no tienen ID identificable, por favor cambie el ID a números enteros consecutivos " & vbCrLf & SecID, vbCritical)
                    End If


                    ' Thickness rows take the value from field 3, or from field 4 when field 3 is
                    ' not numeric.
                    If InStr(contents(Temp1), "*THICKNESS ") > 0 Then
                        Dim counterx As Integer = 0
                        For Temp2 = 1 To 1000
                            If InStr(contents(Temp1 + Temp2), ";") > 0 Then
                                counterx = counterx + 1
                            Else
                                Exit For
                            End If
                        Next

                        For Temp2 = 1 To UBound(contents)
                            Split1 = Split(contents(Temp1 + Temp2 + counterx), ",")
                            If Split1(0) = "" Then Exit For
                            ' Each row appends a new column, so the first thickness lands in
                            ' column 1.
                            ReDim Preserve Combinaciones1(2, UBound(Combinaciones1, 2) + 1)
                            Combinaciones1(0, UBound(Combinaciones1, 2)) = CInt(Split1(0))
                            If IsNumeric(Split1(3)) Then
                                Combinaciones1(1, UBound(Combinaciones1, 2)) = CDbl(Split1(3)) 'Espesor
                            Else
                                Combinaciones1(1, UBound(Combinaciones1, 2)) = CDbl(Split1(4)) 'Espesor
                            End If
                        Next
                    End If
                    ' Story rows: field 0 may have the form key=label, and the part after "=" with
                    ' spaces removed is the label, so "X=Piso 2" gives "Piso2". Without "=", the
                    ' whole field is used. Field 1 is the elevation, rounded to three decimals so
                    ' it can match node Z values rounded the same way.
                    If InStr(contents(Temp1), "*STORY ") > 0 Then
                        Dim counterx As Integer = 0
                        For Temp2 = 1 To 1000
                            If InStr(contents(Temp1 + Temp2), ";") > 0 Then
                                counterx = counterx + 1
                            Else
                                Exit For
                            End If
                        Next

                        For Temp2 = 1 To UBound(contents)
                            Split1 = Split(contents(Temp1 + Temp2 + counterx), ",")
                            If Split1(0) = "" Then Exit For
                            Dim Splt = Split(Split1(0), "=")
                            ReDim Preserve FuerzasB(1, UBound(FuerzasB, 2) + 1)
                            If UBound(Splt) <> 1 Then
                                ReDim Splt(1)
                                Splt(1) = Split1(0)
                            End If
                            Splt(1) = Splt(1).Replace(" ", "")
                            FuerzasB(0, UBound(FuerzasB, 2)) = Splt(1) 'Label
                            FuerzasB(1, UBound(FuerzasB, 2)) = Math.Round((CDbl(Split1(1))), 3) 'Cota
                        Next
                    End If

                Next
            Else
                ' Cancelling the model file dialog ends the import without changing anything
                ' beyond the resets above.
                Exit Sub
            End If




            ' Wall post-processing runs only when at least one wall panel was read.
            If SoloMurosAr.Count > 0 Then
                Dim TempWall(2) As Object
                ' Sorts wall records 1..n by base elevation, lowest first, with a pairwise swap.
                ' Only rows 0, 18 and 20 are swapped, because nothing else is filled yet.
                For x = 1 To UBound(WallMain, 2) - 1
                    For Temp2 = x + 1 To UBound(WallMain, 2)
                        If WallMain(18, x) > WallMain(18, Temp2) Then
                            TempWall(0) = WallMain(0, Temp2)
                            TempWall(1) = WallMain(18, Temp2)
                            TempWall(2) = WallMain(20, Temp2)

                            WallMain(0, Temp2) = WallMain(0, x)
                            WallMain(18, Temp2) = WallMain(18, x)
                            WallMain(20, Temp2) = WallMain(20, x)

                            WallMain(0, x) = TempWall(0)
                            WallMain(18, x) = TempWall(1)
                            WallMain(20, x) = TempWall(2)
                        End If
                    Next
                Next


                Dim ZRS(1), ZRS_m(1) As Double
                Dim NivelAux As Integer = 1

                ' For each wall record this loop finds its story label and collects plan extents
                ' and IDs from the matching panels. It then derives length, thickness, f'c and
                ' minimum steel.
                For Temp1 = 1 To UBound(WallMain, 2)
                    For Temp2 = 1 To UBound(FuerzasB, 2)
                        ' Labels match on exact equality of elevations rounded to three decimals.
                        ' A base elevation with no story row triggers the prompt below.
                        If FuerzasB(1, Temp2) = Math.Round(WallMain(18, Temp1), 3) Then
                            WallMain(1, Temp1) = FuerzasB(0, Temp2)
                            Exit For
                        End If
                    Next
                    If WallMain(1, Temp1) = Nothing Then
                        ' The prompt proposes Aux1, Aux2 and so on, in order. An empty answer
                        ' aborts the import.
                        Dim NombreNivel = InputBox("No fue posible determinar el piso en la cota " & WallMain(18, Temp1) & " Ingrese el nombre del nivel", "alvenex cL", "Aux" & NivelAux)
                        NivelAux = NivelAux + 1
                        WallMain(1, Temp1) = NombreNivel
                        If NombreNivel = "" Then
                            MsgBox("Error al determinar el piso en la cota " & WallMain(18, Temp1) & " revise los valores (cifras decimales)", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                    End If

                    ' "W_12" splits into "W" and "12". Division(1) is the wall ID compared with
                    ' MidasWalls row 7.
                    Dim Division = Split(WallMain(0, Temp1), "_")

                    ' Extents start at ±9999 and narrow to the panels of this wall whose bottom
                    ' elevation equals the record's base.
                    ZRS(0) = 9999 : ZRS(1) = -9999
                    ZRS_m(0) = 9999 : ZRS_m(1) = -9999

                    For Temp2 = 1 To UBound(MidasWalls, 2)
                        If Division(1) = MidasWalls(7, Temp2) And WallMain(18, Temp1) = CDbl(MidasWalls(12, Temp2)) Then
                            If MidasWalls(8, Temp2) < ZRS(0) Then ZRS(0) = MidasWalls(8, Temp2)
                            If MidasWalls(9, Temp2) > ZRS(1) Then ZRS(1) = MidasWalls(9, Temp2)

                            If MidasWalls(10, Temp2) < ZRS_m(0) Then ZRS_m(0) = MidasWalls(10, Temp2)
                            If MidasWalls(11, Temp2) > ZRS_m(1) Then ZRS_m(1) = MidasWalls(11, Temp2)

                            ' The material and thickness IDs come from the last matching panel;
                            ' when no panel matches, they keep their values from the previous
                            ' record.
                            matID = MidasWalls(1, Temp2)
                            EspesorID = MidasWalls(2, Temp2)
                        End If
                    Next
                    WallMain(14, Temp1) = ZRS(0)
                    WallMain(15, Temp1) = ZRS_m(0)
                    WallMain(16, Temp1) = ZRS(1)
                    WallMain(17, Temp1) = ZRS_m(1)

                    ' Length is the plan diagonal of the extents multiplied by 100 and rounded to
                    ' three decimals. X from 0 to 2 and Y from 0 to 0 give 200.
                    WallMain(19, Temp1) = Math.Round((((WallMain(16, Temp1) - WallMain(14, Temp1)) ^ 2) + ((WallMain(17, Temp1) - WallMain(15, Temp1)) ^ 2)) ^ (1 / 2) * 100, 3) 'Largo

                    For Temp2 = 1 To UBound(Combinaciones1, 2)
                        If CDbl(Combinaciones1(0, Temp2)) = EspesorID Then
                            ' The thickness value is multiplied by 100, so 0.2 gives 20. It is the
                            ' wall thickness used in the steel areas below.
                            WallMain(21, Temp1) = CDbl(Combinaciones1(1, Temp2)) * 100
                            Exit For
                        End If
                    Next

                    ' The f'c lookup compares Mat column 0 with the panel's material ID, starting
                    ' at row 1.
                    For Temp2 = 1 To UBound(Mat, 1)
                        If CDbl(Mat(Temp2, 0)) = matID Then
                            WallMain(22, Temp1) = Mat(Temp2, 2)
                            Exit For
                        End If
                    Next
                    'Refuerzo mínimo
                    WallMain(23, Temp1) = 0.0025
                    WallMain(24, Temp1) = 0
                    ' 0.0025 times length times thickness, rounded to two decimals: 200 × 20 ×
                    ' 0.0025 = 10. Row 28 gets the same value.
                    WallMain(25, Temp1) = Math.Round(((0.0025) * WallMain(19, Temp1)) * WallMain(21, Temp1), 2)

                    WallMain(26, Temp1) = 0
                    WallMain(27, Temp1) = "-"

                    WallMain(28, Temp1) = Math.Round(((0.0025) * WallMain(19, Temp1)) * WallMain(21, Temp1), 2)
                    WallMain(29, Temp1) = 0
                Next


            End If
            ' A second dialog that accepts any extension, for the force output file.
            filetoparse = New Windows.Forms.OpenFileDialog() With {
                .DefaultExt = "*",
                .Filter = "(*.*)|*.*"
            }
            archivo = Nothing
            MsgBox("Seleccione el archivo que contiene las fuerzas de diseño. Este archivo lo puede generar desde la pestaña Results -> Text Output en midas Gen (Ver manual para más información).", MsgBoxStyle.Information)
            If filetoparse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FormularioPpal.Consola.AppendText("Abriendo archivo..." & vbCrLf)
                archivo = My.Computer.FileSystem.GetName(filetoparse.FileName)
                archivo = System.IO.Path.GetFullPath(filetoparse.FileName)
                FormularioPpal.Consola.AppendText(archivo & vbCrLf)
                Dim contents() As String = System.IO.File.ReadAllLines(archivo)
                indxs = 0
                Temp1 = 1
                ' The force file is scanned until the wall section finishes or the second-to-last
                ' line is reached. Sections are handled in file order. The combinations section
                ' must come first, because it sizes MidasData for the beam forces, and the wall
                ' section ends the scan.
                Do While Temp1 < UBound(contents)
                    If InStr(contents(Temp1), "Load Combinations") > 0 Then
                        ' Combination rows start four lines below the title. They end at a "_____"
                        ' rule or at two consecutive blank lines.
                        For Temp2 = 4 To UBound(contents)
                            If InStr(contents(Temp1 + Temp2), "_____") > 0 Then
                                Exit For
                            ElseIf contents(Temp1 + Temp2) = "" And contents(Temp1 + Temp2 + 1) = "" Then
                                Exit For
                            Else
                                Split1 = Split(contents(Temp1 + Temp2), " ")
                                Split2 = ArrangeIT(Split1)
                                ' A row counts as a combination when its second token is Conc.Comb
                                ' or Gen.Comb. When that tag is the third token, the name held a
                                ' space, and the import stops.
                                If Split2(1) = "Conc.Comb" Or Split2(1) = "Gen.Comb" Then
                                    ReDim Preserve EtabsComboNames(indxs)
                                    EtabsComboNames(indxs) = Split2(0)
                                    indxs = indxs + 1
                                ElseIf Split2(2) = "Conc.Comb" Or Split2(2) = "Gen.Comb" Then
                                    MsgBox("Se han detectado espacios en blanco en los nombres de las combinaciones. Debe eliminarlos y volver a exportar el archivo ANL", MsgBoxStyle.Critical)
                                    Exit Sub
                                End If
                            End If
                        Next
                        ' Temp1 jumps past the combination rows so the scan resumes after them.
                        Temp1 = Temp1 + Temp2
                        BeamCombos = UBound(EtabsComboNames) + 1

                        ' At least four combinations are required before any forces are read.
                        If BeamCombos < 4 Then
                            MsgBox("No hay suficientes combinaciones. Deben existir mínimo 4 combinaciones y deben estar asignadas a diseño de concreto", vbCritical)
                            Exit Sub
                        End If
                        ' MidasData is recreated, not preserved, with one column per MidasColumns
                        ' column, so force blocks can be stored by position.
                        ReDim MidasData(UBound(MidasData, 1), UBound(MidasColumns, 2))
                    End If
                    If InStr(contents(Temp1), "BEAM ELEMENT FORCES & MOMENTS DEFAULT PRINTOUT") > 0 Then
                        Split1 = Split(contents(Temp1), " ")
                        Split2 = ArrangeIT(Split1)
                        ' Units are read from fixed token positions of the title line; tokens 10
                        ' and 12 must be kN and m.
                        If Split2(10) <> "kN" Or Split2(12) <> "m" Then
                            MsgBox("Error en las unidades. Debe seleccionar kN y m", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        Split1 = Split(contents(Temp1 + 9), " ") '#10: 1/4 ; #11: 2/4 ; #12: 3/4 ; #13: 4/4 ; #14: 5/4
                        Split2 = ArrangeIT(Split1)
                        If Split2(0) <> "1/4" Then
                            MsgBox("Se requieren de 5 estaciones para las fuerzas de diseño", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        ' indxs starts at -1 and is incremented by each row that opens an element,
                        ' so the first element goes to column 0.
                        indxs = -1
                        Dim counterx As Integer = 1, MIDASsave As String = Nothing, MIDASsave2 As String = Nothing
                        ' Within the table, blank lines separate blocks of five station lines, one
                        ' block per combination. counterx numbers the lines of the current block
                        ' from 1 to 5. MIDASsave and MIDASsave2 collect the first and fifth
                        ' station values of that block.
                        For Temp2 = 8 To UBound(contents)
                            If contents(Temp1 + Temp2) = "" Then
                                counterx = 1
                                MIDASsave = Nothing
                                MIDASsave2 = Nothing
                                ' Two consecutive blank lines end the table.
                                If contents(Temp1 + Temp2 + 1) = "" Then Exit For
                            ElseIf InStr(contents(Temp1 + Temp2), "_____") > 0 Then
                                Exit For
                            Else
                                Split1 = Split(contents(Temp1 + Temp2), " ")
                                Split2 = ArrangeIT(Split1)
                                ' A row with more than nine tokens opens a new element. Tokens 0
                                ' to 2 are stored as is; later code matches row 0 against element
                                ' IDs, row 1 against Mat IDs and row 2 against Sec IDs.
                                If UBound(Split2) > 8 Then
                                    indxs = indxs + 1
                                    FormularioPpal.ColumnStatusLabel.Text = "Leyendo solicitaciones " & indxs & "/" & UBound(MidasColumns, 2) - 1
                                    FormularioPpal.ColumnsStatus.Refresh()

                                    MidasData(0, indxs) = Split2(0)
                                    MidasData(1, indxs) = Split2(1)
                                    MidasData(2, indxs) = Split2(2)

                                    ' Token 5 is divided by -10 and tokens 6 to 10 by 10, each
                                    ' rounded to one decimal and followed by a comma, so "-125"
                                    ' gives "12.5,". Each value is appended to its own row, so
                                    ' rows 3 to 8 grow by one value per station across all
                                    ' combinations.
                                    MidasData(3, indxs) = MidasData(3, indxs) & Math.Round(Split2(5) / -10, 1) & ","
                                    MIDASsave = MIDASsave & Math.Round(Split2(5) / -10, 1) & ","
                                    For i = 6 To 10
                                        MidasData(i - 2, indxs) = MidasData(i - 2, indxs) & Math.Round(Split2(i) / 10, 1) & ","
                                        MIDASsave = MIDASsave & Math.Round(Split2(i) / 10, 1) & ","
                                    Next

                                    ' The class is read from MidasColumns at the same position.
                                    ' The nth element of this table is therefore classed by the
                                    ' nth BEAM row of the model file. Class 2 becomes a column and
                                    ' every other class a beam.
                                    If MidasColumns(12, indxs) = 1 Then
                                        TipologiasArr.Add(Split2(0) & "," & Split2(1) & "," & Split2(2))
                                    ElseIf MidasColumns(12, indxs) = 2 Then
                                        ColumnasArr.Add(Split2(0) & "," & Split2(1) & "," & Split2(2))
                                    Else
                                        TipologiasArr.Add(Split2(0) & "," & Split2(1) & "," & Split2(2))
                                    End If
                                ElseIf UBound(Split2) = 7 Then
                                    MidasData(3, indxs) = MidasData(3, indxs) & Math.Round(Split2(2) / -10, 1) & ","
                                    If counterx = 1 Then MIDASsave = MIDASsave & Math.Round(Split2(2) / -10, 1) & ","
                                    For i = 2 To 6
                                        MidasData(i + 2, indxs) = MidasData(i + 2, indxs) & Math.Round(Split2(i + 1) / 10, 1) & ","
                                        If counterx = 1 Then MIDASsave = MIDASsave & Math.Round(Split2(i + 1) / 10, 1) & ","
                                    Next
                                ElseIf UBound(Split2) = 6 Then
                                    MidasData(3, indxs) = MidasData(3, indxs) & Math.Round(Split2(1) / -10, 1) & ","
                                    If counterx = 5 Then MIDASsave2 = MIDASsave2 & Math.Round(Split2(1) / -10, 1) & ","
                                    For i = 2 To 6
                                        MidasData(i + 2, indxs) = MidasData(i + 2, indxs) & Math.Round(Split2(i) / 10, 1) & ","
                                        If counterx = 5 Then MIDASsave2 = MIDASsave2 & Math.Round(Split2(i) / 10, 1) & ","
                                    Next
                                End If
                                ' After the fifth station, row 9 gets the first-then-fifth station
                                ' values and row 10 the fifth-then-first, twelve values per
                                ' combination. Column rows later pick one order depending on which
                                ' end is lower.
                                If counterx = 5 Then
                                    MidasData(9, indxs) = MidasData(9, indxs) & MIDASsave & MIDASsave2
                                    MidasData(10, indxs) = MidasData(10, indxs) & MIDASsave2 & MIDASsave
                                End If
                                counterx = counterx + 1
                            End If
                        Next
                    End If
                    ' Wall force section. Here the unit tokens sit at positions 8 and 10.
                    If InStr(contents(Temp1), "WALL ELEMENT FORCES") > 0 Then
                        Split1 = Split(contents(Temp1), " ")
                        Split2 = ArrangeIT(Split1)
                        If Split2(8) <> "kN" Or Split2(10) <> "m" Then
                            MsgBox("Error en las unidades. Debe seleccionar kN y m", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        Dim Temp21 As Integer
                        Dim Root, Root2

                        ' Lines are read as pairs, a line and the one after it, advancing by
                        ' three. A blank line shifts the pair by one. A second blank line, a
                        ' "_____" rule or the end of the file stops the section.
                        For Temp2 = 9 To UBound(contents) Step 3
                            If contents(Temp1 + Temp2) = "" Then
                                Temp2 = Temp2 + 1
                                If contents(Temp1 + Temp2) = "" Then Exit For
                                If InStr(contents(Temp1 + Temp2), "_____") > 0 Then Exit For
                                If Temp1 + Temp2 + 1 > UBound(contents) Then Exit For
                            End If

                            Split1 = Split(contents(Temp1 + Temp2), " ")
                            Root = ArrangeIT(Split1)

                            Split1 = Split(contents(Temp1 + Temp2 + 1), " ")
                            Root2 = ArrangeIT(Split1)

                            ' An 11-token line opens a wall/story record, located by story label
                            ' and W_ name. More tokens means a story name with a space, and the
                            ' import stops. An 8-token line continues the record located last,
                            ' with the same values three positions earlier.
                            If UBound(Root) > 10 Then
                                MsgBox("El formato del reporte no es correcto. Verifique que los pisos no tengan espacios en blanco", MsgBoxStyle.Critical)
                                Exit Sub
                            ElseIf UBound(Root) = 10 Then
                                Walls_Fuerzas_Index = 0
                                For Temp21 = 1 To UBound(WallMain, 2)
                                    If Root(1) = WallMain(1, Temp21) And "W_" & Root(0) = WallMain(0, Temp21) Then
                                        Walls_Fuerzas_Index = Temp21
                                        Exit For
                                    End If
                                Next
                                ' A wall/story pair in the forces with no WallMain record stops
                                ' the import, so story labels must match those assigned above.
                                If Walls_Fuerzas_Index = 0 Then
                                    MsgBox("Error al obtener las fuerzas de diseño de 'Wall ID' W_" & Root(0) & " " & Root(1), MsgBoxStyle.Critical)
                                    Exit Sub
                                End If
                                ' Values are appended unrounded as comma lists: token 5 / -10 goes
                                ' to row 5, and tokens 7, 9, 6, 10 and 8 / 10 go to rows 6, 7, 11,
                                ' 12 and 13. A token 5 of "-250" adds "25,".
                                WallMain(5, Walls_Fuerzas_Index) = WallMain(5, Walls_Fuerzas_Index) & Root(5) / -10 & ","
                                WallMain(6, Walls_Fuerzas_Index) = WallMain(6, Walls_Fuerzas_Index) & Root(7) / 10 & ","
                                WallMain(7, Walls_Fuerzas_Index) = WallMain(7, Walls_Fuerzas_Index) & Root(9) / 10 & ","
                                WallMain(11, Walls_Fuerzas_Index) = WallMain(11, Walls_Fuerzas_Index) & Root(6) / 10 & ","
                                WallMain(12, Walls_Fuerzas_Index) = WallMain(12, Walls_Fuerzas_Index) & Root(10) / 10 & ","
                                WallMain(13, Walls_Fuerzas_Index) = WallMain(13, Walls_Fuerzas_Index) & Root(8) / 10 & ","
                            ElseIf UBound(Root) = 7 Then

                                WallMain(5, Walls_Fuerzas_Index) = WallMain(5, Walls_Fuerzas_Index) & Root(2) / -10 & ","
                                WallMain(6, Walls_Fuerzas_Index) = WallMain(6, Walls_Fuerzas_Index) & Root(4) / 10 & ","
                                WallMain(7, Walls_Fuerzas_Index) = WallMain(7, Walls_Fuerzas_Index) & Root(6) / 10 & ","
                                WallMain(11, Walls_Fuerzas_Index) = WallMain(11, Walls_Fuerzas_Index) & Root(3) / 10 & ","
                                WallMain(12, Walls_Fuerzas_Index) = WallMain(12, Walls_Fuerzas_Index) & Root(7) / 10 & ","
                                WallMain(13, Walls_Fuerzas_Index) = WallMain(13, Walls_Fuerzas_Index) & Root(5) / 10 & ","
                            End If

                            ' A 7-token second line fills rows 2, 3, 4, 8, 9 and 10 from tokens 1,
                            ' 3, 5, 2, 6 and 4 the same way.
                            If UBound(Root2) = 6 Then
                                WallMain(2, Walls_Fuerzas_Index) = WallMain(2, Walls_Fuerzas_Index) & Root2(1) / -10 & ","
                                WallMain(3, Walls_Fuerzas_Index) = WallMain(3, Walls_Fuerzas_Index) & Root2(3) / 10 & ","
                                WallMain(4, Walls_Fuerzas_Index) = WallMain(4, Walls_Fuerzas_Index) & Root2(5) / 10 & ","
                                WallMain(8, Walls_Fuerzas_Index) = WallMain(8, Walls_Fuerzas_Index) & Root2(2) / 10 & ","
                                WallMain(9, Walls_Fuerzas_Index) = WallMain(9, Walls_Fuerzas_Index) & Root2(6) / 10 & ","
                                WallMain(10, Walls_Fuerzas_Index) = WallMain(10, Walls_Fuerzas_Index) & Root2(4) / 10 & ","
                            End If

                        Next
                        ' Every wall record must have received forces, which is checked through
                        ' row 2. The trailing comma is then removed from rows 2 to 13.
                        For Temp2 = 1 To UBound(WallMain, 2)
                            If WallMain(2, Temp2) = Nothing Then
                                MsgBox("Error al obtener las fuerzas de diseño de 'Wall ID' " & WallMain(0, Temp2) & " " & WallMain(1, Temp2), MsgBoxStyle.Critical)
                                Exit Sub
                            Else
                                For Campo = 2 To 13
                                    WallMain(Campo, Temp2) = WallMain(Campo, Temp2).Remove(WallMain(Campo, Temp2).Length - 1)
                                Next
                            End If
                        Next
                        ' The wall section is the last one read, so leaving the loop here ends the
                        ' scan of the file.
                        Exit Do
                    End If
                    Temp1 = Temp1 + 1
                Loop


                contents = Nothing

                Thread.Sleep(500)


                Dim Currfc As Integer = 33
                Dim Maximos(4) As String, Steps(10) As Double

                ' Checked again because a file without a combinations section leaves BeamCombos
                ' unchanged by this import.
                If BeamCombos < 4 Then
                    MsgBox("Revise las combinaciones. Verifique que existen combinaciones para diseño de concreto (Concrete Design)", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ' DisBeams has one row per beam record and 34 + 2·BeamCombos columns. Two result
                ' columns per combination start at column 34.
                ReDim DisBeams(TipologiasArr.Count - 1, 33 + BeamCombos * 2)
                indxs = 0

                Dim Datos1(), Datos2(), Datos3() As String

                For Each Stuff In TipologiasArr
                    Datos1 = Split(Stuff, ",")

                    ' After this loop Temp1 stays on the matching MidasColumns column, and both
                    ' node lookups below use it.
                    For Temp1 = 0 To UBound(MidasColumns, 2)
                        If MidasColumns(0, Temp1) = Datos1(0) Then
                            DisBeams(indxs, 0) = CLng(MidasColumns(3, Temp1)) & "," & CLng(MidasColumns(4, Temp1))
                            Exit For
                        End If
                    Next
                    ' Columns 1 and 31 both hold the element ID. The later result check and
                    ' messages use column 1.
                    DisBeams(indxs, 1) = Datos1(0) 'IDX
                    DisBeams(indxs, 31) = Datos1(0)
                    ' Start node: coordinates go into 20 to 22, and the story label comes from its
                    ' Z. When no story matches, the label is "N " plus the Z.
                    For Temp2 = 0 To UBound(MidasFrames, 2)
                        If MidasFrames(0, Temp2) = MidasColumns(3, Temp1) Then
                            DisBeams(indxs, 2) = "N " & MidasFrames(3, Temp2)

                            For i = 1 To UBound(FuerzasB, 2)
                                If FuerzasB(1, i) = Math.Round(CDbl(MidasFrames(3, Temp2)), 3) Then
                                    DisBeams(indxs, 2) = FuerzasB(0, i)
                                    Exit For
                                End If
                            Next

                            If Not PisosVigasArr.Contains(DisBeams(indxs, 2)) Then PisosVigasArr.Add(DisBeams(indxs, 2))
                            DisBeams(indxs, 20) = MidasFrames(1, Temp2)
                            DisBeams(indxs, 21) = MidasFrames(2, Temp2)
                            DisBeams(indxs, 22) = MidasFrames(3, Temp2)
                            Exit For
                        End If
                    Next
                    ' End node coordinates go into 23 to 25.
                    For Temp2 = 0 To UBound(MidasFrames, 2)
                        If MidasFrames(0, Temp2) = MidasColumns(4, Temp1) Then
                            DisBeams(indxs, 23) = MidasFrames(1, Temp2)
                            DisBeams(indxs, 24) = MidasFrames(2, Temp2)
                            DisBeams(indxs, 25) = MidasFrames(3, Temp2)
                            Exit For
                        End If
                    Next

                    ' Column 3 is the 3-D distance between the end nodes, so (0,0,3) to (4,0,3)
                    ' gives 4.
                    DisBeams(indxs, 3) = ((DisBeams(indxs, 20) - DisBeams(indxs, 23)) ^ 2 + (DisBeams(indxs, 21) - DisBeams(indxs, 24)) ^ 2 + (DisBeams(indxs, 22) - DisBeams(indxs, 25)) ^ 2) ^ 0.5
                    ' Section sizes are divided by 100 back to file units. Sec values 50 and 30
                    ' give 0.5 and 0.3 and the label "50x30".
                    For Temp2 = 1 To UBound(Sec, 1)
                        If Sec(Temp2, 0) = Datos1(2) Then
                            DisBeams(indxs, 5) = Sec(Temp2, 3) / 100
                            DisBeams(indxs, 9) = Sec(Temp2, 4) / 100
                            DisBeams(indxs, 6) = DisBeams(indxs, 5) * 100 & "x" & DisBeams(indxs, 9) * 100
                            Exit For
                        End If
                    Next
                    ' Column 7 is the length minus columns 4 and 8 as they stand in the row. Steps
                    ' splits it into ten equal parts starting at column 4. With column 4 = 0.2 and
                    ' column 7 = 4.6 the list is 0.2, 0.66, … , 4.8, stored as text in column 11.
                    DisBeams(indxs, 7) = DisBeams(indxs, 3) - DisBeams(indxs, 4) - DisBeams(indxs, 8)
                    Steps(0) = DisBeams(indxs, 4)
                    Dim ListaPasos As String = Nothing
                    ListaPasos = ListaPasos & Steps(0) & ","

                    For Temp2 = 1 To 10
                        Steps(Temp2) = (DisBeams(indxs, 7) / 10) + Steps(Temp2 - 1)
                        ListaPasos = ListaPasos & Steps(Temp2) & ","
                    Next
                    ListaPasos = ListaPasos.Remove(ListaPasos.Length - 1)
                    DisBeams(indxs, 11) = ListaPasos

                    ' f'c is found by the material ID from the force record.
                    For Temp2 = 1 To UBound(Mat)
                        If Datos1(1) = Mat(Temp2, 0) Then
                            DisBeams(indxs, 10) = Mat(Temp2, 2)
                            Exit For
                        End If
                    Next
                    ' Combination results start at column 34. Maximos is reset so each beam's
                    ' five-station maxima start at zero.
                    Currfc = 34
                    ReDim Maximos(4)
                    Dim BeamsFound As Boolean = False

                    ' Rows 5, 6 and 7 of the beam's force record hold five values per combination,
                    ' and stepping by 5 visits one combination at a time. The trailing comma
                    ' leaves an empty last element, hence UBound - 1: four combinations give 20
                    ' values and Estacion 0, 5, 10, 15.
                    For Temp2 = 0 To UBound(MidasData, 2)
                        If MidasData(0, Temp2) = DisBeams(indxs, 1) Then
                            BeamsFound = True
                            Datos1 = Split(MidasData(5, Temp2), ",")
                            Datos2 = Split(MidasData(6, Temp2), ",")
                            Datos3 = Split(MidasData(7, Temp2), ",")
                            For Estacion = 0 To UBound(Datos1) - 1 Step 5
                                DisBeams(indxs, Currfc) = MidasInterpolar(Estacion, Datos3, 1)
                                DisBeams(indxs, Currfc + 1) = MidasInterpolar(Estacion, Datos1, 2)
                                For int1 = 0 To 4
                                    ' Maximos keeps, per station, the largest absolute row-6 value
                                    ' over all combinations. Column 17 is built from those five
                                    ' values.
                                    If Math.Abs(CDbl(Datos2(Estacion + int1))) > CDbl(Maximos(int1)) Then Maximos(int1) = Math.Abs(CDbl(Datos2(Estacion + int1)))
                                Next

                                Currfc = Currfc + 2
                            Next
                            DisBeams(indxs, 17) = MidasInterpolar(0, Maximos, 1)
                            Exit For
                        End If
                    Next

                    If Not BeamsFound Then Beep()

                    indxs = indxs + 1
                    FormularioPpal.ColumnStatusLabel.Text = "Ordenando " & indxs & "/" & TipologiasArr.Count
                    FormularioPpal.ColumnsStatus.Refresh()
                Next
                Dim Trycatch As String = Nothing, LognoV As New ArrayList
                ' Any result column that is empty or has fewer than 11 comma-separated values is
                ' replaced by eleven 0.01 entries. The beam is listed once on the console.
                For Temp1 = 0 To UBound(DisBeams, 1)
                    For Temp2 = 34 To UBound(DisBeams, 2)
                        Dim NamePArts() As String = Split(DisBeams(Temp1, Temp2), ",")
                        If DisBeams(Temp1, Temp2) = Nothing Or UBound(NamePArts) < 10 Then
                            If Not LognoV.Contains(DisBeams(Temp1, 1) & "," & DisBeams(Temp1, 2)) Then
                                LognoV.Add(DisBeams(Temp1, 1) & "," & DisBeams(Temp1, 2))
                                Trycatch = Trycatch & "Viga " & DisBeams(Temp1, 1) & " en el nivel " & DisBeams(Temp1, 2) & vbCrLf
                            End If
                            DisBeams(Temp1, Temp2) = "0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01"
                        End If
                    Next
                Next
                ' Runs after DisBeams has been filled and padded.
                CrearEnvDisBeam()
                If Trycatch <> Nothing Then
                    MsgBox("Revise la consola. Algunas vigas no tienen solicitaciones", MsgBoxStyle.Exclamation)
                    ConsolaForm.Consola.AppendText("Las siguientes vigas no tienen solicitaciones" & vbCrLf)
                    ConsolaForm.Consola.AppendText(Trycatch & vbCrLf)
                End If
                FillPisosVigaCB()
                DrawBeams = True
                FormularioPpal.BeamPlan.Width = FormularioPpal.BeamContainer.Width - 7
                FormularioPpal.BeamPlan.Height = FormularioPpal.BeamContainer.Height - 7
                ' Av_Beams and DisCol are recreated for this model. DisCol rows are filled from 1.
                ReDim Av_Beams(17 + BeamCombos * 2, 0)
                ReDim DisCol(ColumnasArr.Count + 1, DiscolDim)

                ' psudoEsp has one more row than there are columns; the extra row keeps an empty
                ' ID and is skipped below. Its rows: 0 and 14 element ID, 1 and 2 nodes, 3
                ' material, 4 section, 5 and 6 node Z, 7 the flipped flag, 8 the deepest framing
                ' beam, 9 to 12 node X and Y, 13 the angle. JuntaArray rows: 0 ID, 1 lower Z, 2
                ' material, 3 section, 4 flag, 5 beam depth, 6 upper Z.
                Dim psudoEsp(ColumnasArr.Count, 14), JuntaArray(6, 0), temp12(1), temp13(1) As Object

                indxs = 0


                For Each Stuff In ColumnasArr
                    Datos1 = Split(Stuff, ",")

                    For Temp1 = 0 To UBound(MidasColumns, 2)
                        If MidasColumns(0, Temp1) = Datos1(0) Then
                            For Temp2 = 0 To UBound(MidasFrames, 2)
                                If MidasColumns(3, Temp1) = MidasFrames(0, Temp2) Then
                                    Xel1 = MidasFrames(1, Temp2)
                                    Yel1 = MidasFrames(2, Temp2)
                                    Zel1 = MidasFrames(3, Temp2)
                                    Exit For
                                End If
                            Next
                            For Temp2 = 0 To UBound(MidasFrames, 2)
                                If MidasColumns(4, Temp1) = MidasFrames(0, Temp2) Then
                                    Xel2 = MidasFrames(1, Temp2)
                                    Yel2 = MidasFrames(2, Temp2)
                                    Zel2 = MidasFrames(3, Temp2)
                                    Exit For
                                End If
                            Next

                            psudoEsp(indxs, 0) = MidasColumns(0, Temp1)
                            psudoEsp(indxs, 1) = CLng(MidasColumns(3, Temp1))
                            psudoEsp(indxs, 2) = CLng(MidasColumns(4, Temp1))
                            psudoEsp(indxs, 3) = MidasColumns(1, Temp1)
                            psudoEsp(indxs, 4) = MidasColumns(2, Temp1)
                            psudoEsp(indxs, 5) = Zel1
                            psudoEsp(indxs, 6) = Zel2

                            psudoEsp(indxs, 9) = Xel1
                            psudoEsp(indxs, 10) = Xel2

                            psudoEsp(indxs, 11) = Yel1
                            psudoEsp(indxs, 12) = Yel2

                            psudoEsp(indxs, 13) = MidasColumns(5, Temp1) 'Angulo
                            psudoEsp(indxs, 14) = MidasColumns(0, Temp1) 'Real ID
                            ' Flag 1 when node 4 lies below node 3, so the upper node is field 1;
                            ' otherwise the upper node is field 2.
                            If Zel2 < Zel1 Then
                                psudoEsp(indxs, 7) = 1
                            Else
                                psudoEsp(indxs, 7) = 0
                            End If

                            ' Field 8 becomes the largest DisBeams column 9 among beams whose end
                            ' nodes include the column's upper node.
                            For Temp2 = 0 To UBound(DisBeams, 1)
                                Dim SplitterJunta() As String

                                SplitterJunta = Split(DisBeams(Temp2, 0), ",")
                                If psudoEsp(indxs, 7) = 0 Then
                                    If psudoEsp(indxs, 2) = SplitterJunta(0) Or psudoEsp(indxs, 2) = SplitterJunta(1) Then
                                        If psudoEsp(indxs, 8) < DisBeams(Temp2, 9) Then psudoEsp(indxs, 8) = DisBeams(Temp2, 9)
                                    End If
                                Else
                                    If psudoEsp(indxs, 1) = SplitterJunta(0) Or psudoEsp(indxs, 1) = SplitterJunta(1) Then
                                        If psudoEsp(indxs, 8) < DisBeams(Temp2, 9) Then psudoEsp(indxs, 8) = DisBeams(Temp2, 9)
                                    End If
                                End If
                            Next
                            indxs = indxs + 1

                            Exit For
                        End If
                    Next

                Next


                Dim SplitPoints(1) As Long

                Dim SplitPointCot As Double = 0, UltimaJunta As Double
                Dim Lumberjack As Integer = 0
                ' Groups stacked column elements. Each unvisited element seeds a chain with both
                ' of its nodes as open ends. Any other unvisited element sharing an open end is
                ' appended and extends that end to its far node. It is then marked visited by
                ' clearing its ID, and the scan restarts.
                For Temp1 = 0 To UBound(psudoEsp, 1)
                    If psudoEsp(Temp1, 0) = "" Then GoTo NextCol
                    SplitPoints(0) = psudoEsp(Temp1, 1)
                    SplitPoints(1) = psudoEsp(Temp1, 2)


                    ' The seed is written into the last JuntaArray column, which is the empty slot
                    ' left after the previous group.
                    JuntaArray(0, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 0)
                    If psudoEsp(Temp1, 5) < psudoEsp(Temp1, 6) Then
                        JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 5)
                        JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 6)
                    Else
                        JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 6)
                        JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 5)
                    End If

                    JuntaArray(2, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 3)
                    JuntaArray(3, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 4)
                    JuntaArray(4, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 7)
                    JuntaArray(5, UBound(JuntaArray, 2)) = psudoEsp(Temp1, 8)
' Restart point after each append, so the scan begins again at row 0 with the updated ends.
Yessss:

                    For Temp2 = 0 To UBound(psudoEsp, 1)
                        If Temp1 = Temp2 Then GoTo nextint3
                        If psudoEsp(Temp2, 0) = "" Then GoTo nextint3
                        ' The four branches differ only in which chain end matched which node of
                        ' the candidate. Ends (10, 20) and a candidate with nodes (20, 30) extend
                        ' the second end to 30.
                        If SplitPoints(0) = psudoEsp(Temp2, 1) Then 'Cascatazo!
                            SplitPoints(0) = psudoEsp(Temp2, 2)

                            ReDim Preserve JuntaArray(6, UBound(JuntaArray, 2) + 1)

                            JuntaArray(0, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 0)

                            If psudoEsp(Temp2, 5) < psudoEsp(Temp2, 6) Then
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                            Else
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                            End If

                            JuntaArray(2, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 3)
                            JuntaArray(3, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 4)
                            JuntaArray(4, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 7)
                            JuntaArray(5, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 8)

                            ' Clearing row 0 keeps this element out of every later chain. Row 14
                            ' still holds its ID for the lookups after grouping.
                            psudoEsp(Temp2, 0) = ""
                            GoTo Yessss

                        ElseIf SplitPoints(0) = psudoEsp(Temp2, 2) Then 'Cascatazo!
                            SplitPoints(0) = psudoEsp(Temp2, 1)

                            ReDim Preserve JuntaArray(6, UBound(JuntaArray, 2) + 1)
                            JuntaArray(0, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 0)
                            If psudoEsp(Temp2, 5) < psudoEsp(Temp2, 6) Then
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                            Else
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                            End If
                            JuntaArray(2, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 3)
                            JuntaArray(3, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 4)
                            JuntaArray(4, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 7)
                            JuntaArray(5, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 8)
                            psudoEsp(Temp2, 0) = ""
                            GoTo Yessss

                        ElseIf SplitPoints(1) = psudoEsp(Temp2, 1) Then 'Cascatazo!
                            SplitPoints(1) = psudoEsp(Temp2, 2)
                            ReDim Preserve JuntaArray(6, UBound(JuntaArray, 2) + 1)
                            JuntaArray(0, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 0)
                            If psudoEsp(Temp2, 5) < psudoEsp(Temp2, 6) Then
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                            Else
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                            End If
                            JuntaArray(2, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 3)
                            JuntaArray(3, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 4)
                            JuntaArray(4, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 7)
                            JuntaArray(5, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 8)
                            psudoEsp(Temp2, 0) = ""
                            GoTo Yessss

                        ElseIf SplitPoints(1) = psudoEsp(Temp2, 2) Then 'Cascatazo!
                            SplitPoints(1) = psudoEsp(Temp2, 1)
                            ReDim Preserve JuntaArray(6, UBound(JuntaArray, 2) + 1)
                            JuntaArray(0, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 0)
                            If psudoEsp(Temp2, 5) < psudoEsp(Temp2, 6) Then
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                            Else
                                JuntaArray(1, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 6)
                                JuntaArray(6, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 5)
                            End If
                            JuntaArray(2, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 3)
                            JuntaArray(3, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 4)
                            JuntaArray(4, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 7)
                            JuntaArray(5, UBound(JuntaArray, 2)) = psudoEsp(Temp2, 8)
                            psudoEsp(Temp2, 0) = ""
                            GoTo Yessss
                        End If
nextint3:
                    Next

                    ' Sorts only this group's entries, from SplitPointCot to the end, by lower Z,
                    ' highest first. Each group therefore runs from the top element down.
                    Dim TempJunta(6) As Object
                    UltimaJunta = UBound(JuntaArray, 2)
                    For i = SplitPointCot To UltimaJunta - 1
                        For Temp2 = i + 1 To UltimaJunta
                            If JuntaArray(1, i) < JuntaArray(1, Temp2) Then
                                For Campo = 0 To 6
                                    TempJunta(Campo) = JuntaArray(Campo, Temp2)
                                    JuntaArray(Campo, Temp2) = JuntaArray(Campo, i)
                                    JuntaArray(Campo, i) = TempJunta(Campo)
                                Next
                            End If
                        Next
                    Next

                    ' The seed is marked visited only now, so the outer loop skips it.
                    psudoEsp(Temp1, 0) = ""

                    ' Two empty columns are appended, and the next group starts in the second one.
                    ' This leaves one empty separator column between groups, which the DisCol loop
                    ' uses to spot a group change. Lumberjack counts the groups.
                    ReDim Preserve JuntaArray(6, UBound(JuntaArray, 2) + 2)

                    SplitPointCot = UBound(JuntaArray, 2)
                    Lumberjack = Lumberjack + 1

NextCol:
                Next

                indxs = 1
                ReDim Columnas(0)
                Dim HoldNext As String = Nothing

                ' Walks the grouped entries. An empty separator resets HoldNext. The first entry
                ' of a group, its topmost element, names the group and is added to Columnas. Each
                ' non-empty entry becomes one DisCol row.
                For Temp1 = 0 To UBound(JuntaArray, 2)
                    If JuntaArray(0, Temp1) <> "" Then
                        If HoldNext = Nothing Then
                            ReDim Preserve Columnas(UBound(Columnas) + 1)
                            Columnas(UBound(Columnas)) = JuntaArray(0, Temp1)
                            HoldNext = JuntaArray(0, Temp1)
                        End If

                        For Temp2 = 0 To UBound(MidasData, 2)
                            If MidasData(0, Temp2) = JuntaArray(0, Temp1) Then
                                ' Flagged elements take the fifth-then-first station order and the
                                ' others first-then-fifth, with the trailing comma removed.
                                If JuntaArray(4, Temp1) = 1 Then
                                    DisCol(indxs, 0) = MidasData(10, Temp2).Remove(MidasData(10, Temp2).Length - 1)
                                Else
                                    DisCol(indxs, 0) = MidasData(9, Temp2).Remove(MidasData(9, Temp2).Length - 1)
                                End If
                                Exit For
                            End If
                        Next

                        DisCol(indxs, 1) = HoldNext
                        For Temp2 = 0 To UBound(Mat, 1)
                            If JuntaArray(2, Temp1) = Mat(Temp2, 0) Then
                                DisCol(indxs, 2) = Mat(Temp2, 2)
                                Exit For
                            End If
                        Next
                        ' The element's section field is compared with the space-stripped names in
                        ' Sec column 1, and the matching Sec ID is stored.
                        For Temp2 = 0 To UBound(Sec, 1)
                            If JuntaArray(3, Temp1) = Sec(Temp2, 1) Then
                                DisCol(indxs, 3) = Sec(Temp2, 0)
                                Exit For
                            End If
                        Next
                        ' Field 14 is the element height rounded to three decimals; field 79 is
                        ' its lower Z.
                        DisCol(indxs, 14) = Math.Round(Math.Abs(JuntaArray(6, Temp1) - JuntaArray(1, Temp1)), 3)
                        DisCol(indxs, 79) = JuntaArray(1, Temp1)

                        ' Node data are looked up by row 14 against the group name in field 1.
                        ' Every row of a group therefore takes the nodes, coordinates and angle of
                        ' the group's topmost element. Fields 72, 75 and 76 hold the lower node
                        ' and its X and Y; fields 73, 77 and 78 hold the upper node and its X and
                        ' Y.
                        For Temp2 = 0 To UBound(psudoEsp, 1)
                            If psudoEsp(Temp2, 14) = DisCol(indxs, 1) Then
                                If psudoEsp(Temp2, 7) = 0 Then
                                    DisCol(indxs, 72) = psudoEsp(Temp2, 1)
                                    DisCol(indxs, 73) = psudoEsp(Temp2, 2)

                                    DisCol(indxs, 75) = psudoEsp(Temp2, 9)
                                    DisCol(indxs, 76) = psudoEsp(Temp2, 11)

                                    DisCol(indxs, 77) = psudoEsp(Temp2, 10)
                                    DisCol(indxs, 78) = psudoEsp(Temp2, 12)
                                Else
                                    DisCol(indxs, 72) = psudoEsp(Temp2, 2)
                                    DisCol(indxs, 73) = psudoEsp(Temp2, 1)

                                    DisCol(indxs, 75) = psudoEsp(Temp2, 10)
                                    DisCol(indxs, 76) = psudoEsp(Temp2, 12)

                                    DisCol(indxs, 77) = psudoEsp(Temp2, 9)
                                    DisCol(indxs, 78) = psudoEsp(Temp2, 11)
                                End If
                                DisCol(indxs, 74) = psudoEsp(Temp2, 13)
                                Exit For

                            End If
                        Next

                        ' The story label comes from the lower Z. The "N " fallback uses the upper
                        ' Z.
                        DisCol(indxs, 16) = "N " & JuntaArray(6, Temp1)
                        For Temp2 = 1 To UBound(FuerzasB, 2)
                            If FuerzasB(1, Temp2) = Math.Round(JuntaArray(1, Temp1), 3) Then
                                DisCol(indxs, 16) = FuerzasB(0, Temp2)
                                Exit For
                            End If
                        Next
                        ' Field 15 is the height minus the deepest framing beam, so 3.0 - 0.5
                        ' gives 2.5.
                        DisCol(indxs, 15) = Math.Round(DisCol(indxs, 14) - JuntaArray(5, Temp1), 3)
                        DisCol(indxs, 17) = 0
                        DisCol(indxs, 4) = 10
                        DisCol(indxs, 5) = (2 + 1)
                        DisCol(indxs, 6) = 2 + 10 - 2

                        ' Fields 12 and 13 are one hundredth of the section area rounded to two
                        ' decimals, and 85 and 86 the same value unrounded; an area of 1500 gives
                        ' 15.
                        For Temp2 = 1 To UBound(Sec, 1)
                            If Sec(Temp2, 0) = DisCol(indxs, 3) Then
                                DisCol(indxs, 12) = Math.Round(Sec(Temp2, 6) * 0.01, 2)
                                DisCol(indxs, 13) = Math.Round(Sec(Temp2, 6) * 0.01, 2)
                                DisCol(indxs, 85) = Sec(Temp2, 6) * 0.01
                                DisCol(indxs, 86) = Sec(Temp2, 6) * 0.01
                                Exit For
                            End If
                        Next

                        ' Field 87 keeps a copy of the force string in field 0.
                        DisCol(indxs, 87) = DisCol(indxs, 0)
                        SetUpDisCol(indxs, 1 / 10000, 1 / 10000) 'Actualiza los datos de los rodrigones
                        indxs = indxs + 1
                    Else
                        HoldNext = Nothing
                    End If
                Next

                BuildSections()
                ReDim InformacionTipologia(Lumberjack, InfoTipDim)

                ' InformacionTipologia gets one row per column group, named from Columnas, whose
                ' index 0 is empty. Fields 3, 6, 9, … get 0, 1, 2, …. Fields 1, 4, 7, … alternate
                ' 1, 0, 1, … by the parity of the field index.
                For Fila As Integer = 1 To UBound(InformacionTipologia, 1)
                    InformacionTipologia(Fila, 0) = Columnas(Fila)
                    For Temp2 = 3 To InfoTipDim Step 3
                        InformacionTipologia(Fila, Temp2) = (Temp2 / 3) - 1
                    Next

                    For Temp2 = 1 To InfoTipDim - 2 Step 3
                        If Temp2 Mod 2 = 0 Then
                            InformacionTipologia(Fila, Temp2) = 0
                        Else
                            InformacionTipologia(Fila, Temp2) = 1
                        End If
                    Next
                Next

                FixBeamSupports()
                EQ_Select.SenderForm = 1
                EQ_Select.N_Of_Combos = BeamCombos


                ' The dialog receives the combination count set just above. Cancelling it stops
                ' the import after all tables are filled and leaves them in place.
                Dim seleccionsismica As Windows.Forms.DialogResult = EQ_Select.ShowDialog()

                If seleccionsismica = Windows.Forms.DialogResult.Cancel Then
                    MsgBox("Se necesita distinguir cada uno de los casos mostrados (L, D, Ex, Ey). Cree las cuatro combinaciones indicadas en el programa de modelación y cargue de nuevo la información.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                FormularioPpal.Consola.AppendText("Coordenadas asociadas a cada columna" & vbCrLf)

                ' These flags and labels are set only when every earlier step returned normally.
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
            ' Any exception, including reading past the end of a block or a failed conversion, is
            ' written to the console. The import then stops with the tables as far as they got.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(1) " & ex.Message & vbCrLf)
        End Try
    End Sub


End Module
