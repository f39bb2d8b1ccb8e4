' Reads the beam export text files from the folder in SysVar(10) and fills the shared DisBeams
' table, one column per beam, before calling CrearEnvDisBeam. Material and section rows go into
' local tables first. The distinct load case names are then collected from the design rows, and
' EQ_Select is shown modally. After that DisBeams is sized and filled: end nodes, coordinates and
' length from the connectivity and joint files, section data from the assignment file, and force
' values resampled at 11 evenly spaced stations per beam and case. Three file layouts are handled,
' chosen by the Etabs18/19, Etabs20 and SAP22 flags, and they mostly differ in which column each
' value is read from.
Option Explicit On
Imports draraTro.FormularioPpal
Imports draraTro.[Global]
Imports draraTro.Colors
Imports draraTro.Columnas
Imports draraTro.PunchModule
Imports draraTro.ART_Module
Imports draraTro.UserControlModule
Imports System.IO
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.IO.Compression

Partial Module BeamsModule
    ''' <summary>
    ''' Runs the whole import in one pass and returns nothing. The results stay in DisBeams,
    ''' Num_Combos(2), Viga_ComboNames, the EQ_Select arrays and Av_Beams. A connectivity row whose
    ''' nodes cannot be split ends the routine early with a message, leaving DisBeams partly filled
    ''' and CrearEnvDisBeam not called.
    ''' </summary>
    Sub ReporteVigasEtabs1318()
        Dim Etabs As Boolean
        Dim aline As String
        Dim pArray() As String
        Dim pArray2() As String
        Dim br() As String
        Dim p1 As Double
        Dim p2 As Double
        Dim pIni As Double
        Dim pFin As Double
        Dim EnvParts() As String
        ' Row counter shared by several read loops. The material, section and joint tables are
        ' filled from row 1, so their row 0 stays empty, while DisBeams columns are filled from 0.
        Dim BSheet4ic As Integer = 1
        Dim BSheet42(0, 0) As Object
        Dim BSheet52(0, 0) As Object
        ' Joint table: column 0 holds the name and columns 1 to 3 the three coordinates. It is
        ' sized from CSheetRange(2) before any file is read.
        Dim BSheet3(CSheetRange(2) + 1, 3) As Object
        Dim Sections As ArrayList = New ArrayList
        Dim StoryName As ArrayList = New ArrayList
        Dim Envolventes = New ArrayList
        Dim BeamSections As ArrayList = New ArrayList
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()

        ' Etabs is set for 18 or 19 and cleared again when Etabs20 is on, so for that layout only
        ' Etabs20 is true. The many "Etabs Or Etabs20" tests treat both alike except where their
        ' columns differ.
        If Etabs18 = True Or Etabs19 = True Then
            Etabs = True
        End If
        If Etabs20 = True Then
            Etabs = False
        End If

        ' With no beams counted in CSheetRange(3) nothing is read. If load cases are already known
        ' (Num_Combos(2) not zero), the case selection dialog is simply shown again.
        If Not CSheetRange(3) > 0 Then
            If Num_Combos(2) = 0 Then
                MsgBox("No hay información de vigas", MsgBoxStyle.Critical)
            Else
                Dim result As DialogResult = EQ_Select.ShowDialog
            End If
        Else
            Dim oStream As New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet4.txt")
            BSheet52 = New Object(CSheetRange(5) + 1, 7) {}
            BSheet42 = New Object(CSheetRange(4) + 1, 3) {}
            ' For SAP22 the distinct first-column names of BSheet7 are gathered first. Their count
            ' later sets the number of DisBeams columns, and connectivity rows whose name is not
            ' among them are skipped.
            If SAP22 = True Then
                oStream = New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet7.txt")
                Do While oStream.Peek <> -1
                    aline = oStream.ReadLine() & vbCrLf
                    pArray = Split(aline, vbTab)
                    If StoryName.Contains(pArray(0)) = False Then
                        StoryName.Add(pArray(0))
                    End If
                Loop
            End If

            ' Material table BSheet42: column 1 is the name. Column 2 is field 1 (field 7 for the
            ' layout that is neither ETABS nor SAP22) divided by Unidades(3), rounded to 3 places,
            ' or 2 for SAP22. Column 3 is the FyTB value from the Settings form, the same for
            ' every row.
            oStream = New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet4.txt")
            'Modelo
            Do While oStream.Peek <> -1
                aline = oStream.ReadLine() & vbCrLf
                pArray = Split(aline, vbTab)
                BSheet42(BSheet4ic, 0) = BSheet4ic
                BSheet42(BSheet4ic, 1) = pArray(0)
                If Etabs = True Or Etabs20 = True Then
                    BSheet42(BSheet4ic, 2) = Math.Round((pArray(1) / Unidades(3)), 3)
                ElseIf SAP22 = True Then
                    BSheet42(BSheet4ic, 2) = Math.Round((pArray(1) / Unidades(3)), 2)
                Else
                    BSheet42(BSheet4ic, 2) = Math.Round(((pArray(7)) / Unidades(3)), 3)
                End If
                BSheet42(BSheet4ic, 3) = My.Forms.Settings.FyTB.Value
                BSheet4ic = BSheet4ic + 1
            Loop

            BSheet4ic = 1
            ' Section table BSheet52: column 1 is the name, column 2 the third field, and columns
            ' 3 and 4 the two dimensions divided by Unidades(4). Column 5 is the material name,
            ' and column 6 the product of the dimensions for ETABS and SAP22.
            oStream = New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet5.txt")
            Do While oStream.Peek <> -1
                aline = oStream.ReadLine() & vbCrLf
                pArray = Split(aline, vbTab)
                BSheet52(BSheet4ic, 0) = BSheet4ic
                BSheet52(BSheet4ic, 1) = pArray(0)
                BSheet52(BSheet4ic, 2) = pArray(2)
                If IsNumeric(pArray(3)) And IsNumeric(pArray(4)) Then
                    BSheet52(BSheet4ic, 3) = pArray(3) / Unidades(4)
                    BSheet52(BSheet4ic, 4) = pArray(4) / Unidades(4)
                Else
                    ' A section whose dimensions are not numeric gets 30 and 40 and a console
                    ' note. After the later division by 100, these become 0.3 in DisBeams row 9
                    ' and 0.4 in row 5.
                    FormularioPpal.Consola.AppendText("Sección " & pArray(0) & " Sin propiedades/No válida. Se asignará una Sección por defecto." & vbCrLf)
                    BSheet52(BSheet4ic, 3) = 30
                    BSheet52(BSheet4ic, 4) = 40
                End If
                BSheet52(BSheet4ic, 5) = pArray(1)
                If Etabs = True Or Etabs20 = True Then
                    BSheet52(BSheet4ic, 6) = BSheet52(BSheet4ic, 3) * BSheet52(BSheet4ic, 4)
                ElseIf SAP22 = True Then
                    BSheet52(BSheet4ic, 6) = BSheet52(BSheet4ic, 3) * BSheet52(BSheet4ic, 4)
                End If
                ' The material name in column 5 is swapped for that material's column 2 value from
                ' BSheet42. With no match the name stays, and the search also visits the empty row
                ' 0.
                For ibs = 1 To UBound(BSheet42, 1)
                    If BSheet52(BSheet4ic, 5) = BSheet42(ibs, 1) Then
                        BSheet52(BSheet4ic, 5) = BSheet42(ibs, 2)
                        Exit For
                    End If
                Next
                BSheet4ic = BSheet4ic + 1
            Loop

            BSheet4ic = 1
            Dim BeamDesignSheet(0, 3) As Object
            Dim BeamStories(0) As String
            Dim BLoadPattern As ArrayList = New ArrayList
            Dim BStory As ArrayList = New ArrayList
            Dim comboIndex As Integer = 0
            ' The design rows come from EtabsBeamDesignFile. If reading it throws for any reason,
            ' BSheet6.txt is read instead, growing the array by one line per row read. BeamStories
            ' is the row source for every case and station pass below.
            Try
                BeamStories = System.IO.File.ReadAllLines(EtabsBeamDesignFile)
                BeamDesignSheet = New Object(UBound(BeamStories, 1), 3) {}

                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch e As Exception

                BeamStories = New String(0) {}
                GC.Collect()
                GC.WaitForPendingFinalizers()
                Dim j As Long = 0

                oStream = New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet6.txt")
                Do While oStream.Peek <> -1
                    aline = oStream.ReadLine()
                    ReDim Preserve BeamStories(j)
                    BeamStories(j) = aline
                    j = j + 1
                Loop
                BeamDesignSheet = New Object(UBound(BeamStories, 1), 3) {}
            End Try


            ' For SAP22, field 1 of a design row is read as the case name and field 2 as the
            ' station. This pass walks each frame (field 0) in runs, a run being rows that keep
            ' the same field 1 text while the station does not fall. When a frame repeats a field
            ' 1 text it has already had, that run gets "-n" appended, so each run becomes its own
            ' case later.
            If SAP22 = True Then

                Dim st = 0
                Dim i As Integer = 0
                Dim CasosDistintos As String
                Dim SectionList As ArrayList = New ArrayList
                Dim Unique As Integer = 1
                Dim Numero As String
                Dim Seccion As String
                Dim prevArray() As String

                ' st advances by i, and i is measured only on the first run of a frame, because it
                ' is reset to 0 only when field 0 changes. Every later run of that frame is
                ' therefore taken to have the same row count. The last row is never a starting
                ' row.
                Do While st < UBound(BeamStories, 1)
                    aline = BeamStories(st)
                    pArray = Split(aline, vbTab)
                    If pArray(0) <> Numero Then
                        i = 0
                        SectionList.Clear()
                    End If

                    Numero = pArray(0)
                    Seccion = pArray(1)

                    ' CasosDistintos holds the previous row's frame. A repeated text is renamed
                    ' only when that frame equals the current one.
                    If st > 0 Then
                        aline = BeamStories(st - 1)
                        pArray = Split(aline, vbTab)
                        CasosDistintos = pArray(0)

                        aline = BeamStories(st)
                        pArray = Split(aline, vbTab)
                    End If

                    If SectionList.Contains(pArray(0) & pArray(1)) = False Then
                        SectionList.Add(pArray(0) & pArray(1))
                        Unique = 1
                    Else

                        If SectionList.Contains(pArray(0) & pArray(1)) Then
                            If CasosDistintos = Numero Then

                                ' Replace changes every occurrence of the field 1 text in those i
                                ' rows, not only that field. Example: three runs "DL" in one frame
                                ' become DL, DL-1 and DL-2. Unique returns to 1 whenever a new
                                ' text is added.
                                For k = st To st + i - 1
                                    BeamStories(k) = BeamStories(k).Replace(pArray(1), pArray(1) & "-" & Unique)
                                Next
                                SectionList.Add(pArray(1) & "-" & Unique)

                                Unique = Unique + 1
                            End If
                        End If
                    End If

                    ' The first run's length is the distance to the first row whose field 1
                    ' differs from Seccion or whose station is below the previous row's in the
                    ' same frame. A row that starts a new frame is compared with its own station,
                    ' so it never counts as a drop. With no break, i becomes the distance to the
                    ' last row.
                    If i = 0 Then
                        For verify = st To UBound(BeamStories, 1)

                            aline = BeamStories(verify)
                            pArray = Split(aline, vbTab)
                            If verify > 0 Then
                                prevArray = Split(BeamStories(verify - 1), vbTab)
                                If pArray(0) <> prevArray(0) Then
                                    prevArray = New String(2) {}
                                    prevArray(2) = pArray(2)
                                End If
                            Else
                                prevArray = New String(2) {}
                                prevArray(2) = pArray(2)
                            End If

                            If Seccion <> pArray(1) Or pArray(2) < prevArray(2) Then
                                i = verify - st
                                Exit For
                            End If
                            If verify = UBound(BeamStories, 1) Then
                                i = verify - st
                            End If
                        Next
                    End If
                    st = st + i

                Loop
            End If


            ' Column offset per layout: the case name sits in field 2 plus this value and the
            ' station in field 3 plus it. So the case is in field 3 for ETABS, field 1 for SAP22
            ' and field 2 otherwise.
            Dim beamRepCount As Integer = 0
            If Etabs = True Or Etabs20 = True Then
                beamRepCount = 1
            End If
            If SAP22 = True Then
                beamRepCount = -1
            End If

            ' Distinct case names are kept in first-seen order, including any SAP22 "-n" names.
            ' The scan stops at the first row with fewer than two fields.
            For s = 0 To UBound(BeamStories, 1)
                aline = BeamStories(s)
                pArray = Split(aline, vbTab)
                If UBound(pArray, 1) < 1 Then Exit For
                If BLoadPattern.Contains(pArray(2 + beamRepCount)) = False Then
                    BLoadPattern.Add(pArray(2 + beamRepCount))
                End If
            Next

            ' Num_Combos(2) and the EQ_Select arrays are sized from the case count before the
            ' dialog opens; for example, 4 cases give index ranges 0 to 3. SeismicSpecial_Viga
            ' always gets six entries.
            Num_Combos(2) = BLoadPattern.Count
            Viga_ComboNames = New String(BLoadPattern.Count - 1) {}
            EQ_Select.NonSeismicCases_Viga = New Integer(UBound(Viga_ComboNames)) {}
            EQ_Select.SeismicSpecial_Viga = New Integer(5) {}
            EQ_Select.UnusedCombo_Viga = New Integer(UBound(Viga_ComboNames)) {}

            For Each Node In BLoadPattern
                Viga_ComboNames(comboIndex) = Node
                comboIndex = comboIndex + 1
            Next
            ' The dialog is modal, so case selection is finished before DisBeams is built. Its
            ' result is not checked, and the import goes on whatever closes it.
            Dim bresult As DialogResult = EQ_Select.ShowDialog

            ' Rows 0 to 33 hold fixed beam data and rows from 34 hold two per case, so 3 cases
            ' give rows 0 to 39. There is one column per beam: the SAP22 names, or
            ' CSheetRange(3)+1 otherwise. ReDim without Preserve clears any earlier content.
            If SAP22 Then
                ReDim DisBeams(33 + Num_Combos(2) * 2, StoryName.Count - 1)
            Else
                ReDim DisBeams(33 + Num_Combos(2) * 2, CSheetRange(3))
            End If


            ' Joint file: each row's name and three coordinates go into BSheet3 from row 1. The "/
            ' 1" turns the field text into a number.
            oStream = New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet2.txt")
            BSheet4ic = 1
            Do While oStream.Peek <> -1
                aline = oStream.ReadLine() & vbCrLf
                pArray = Split(aline, vbTab)
                If Etabs = True Or Etabs20 = True Then
                    BSheet3(BSheet4ic, 0) = pArray(0)
                    Dim row As Integer = 0
                    ' An ETABS row may carry one extra column. When field 5 is not numeric, the
                    ' coordinates are read one field further right.
                    If Not (IsNumeric(pArray(5))) Then row = 1

                    BSheet3(BSheet4ic, 1) = pArray(5 + row) / 1
                    BSheet3(BSheet4ic, 2) = pArray(6 + row) / 1
                    BSheet3(BSheet4ic, 3) = pArray(7 + row) / 1
                    If Sections.Contains(pArray(2)) = False Then
                        Sections.Add(pArray(2))
                    End If
                ElseIf SAP22 = True Then
                    BSheet3(BSheet4ic, 0) = pArray(0)
                    BSheet3(BSheet4ic, 1) = pArray(7) / 1
                    BSheet3(BSheet4ic, 2) = pArray(8) / 1
                    BSheet3(BSheet4ic, 3) = pArray(9) / 1
                    If Sections.Contains("Z=" & pArray(9)) = False Then
                        Sections.Add("Z=" & pArray(9))
                    End If
                Else
                    BSheet3(BSheet4ic, 0) = pArray(2)
                    BSheet3(BSheet4ic, 1) = pArray(3) / 1
                    BSheet3(BSheet4ic, 2) = pArray(4) / 1
                    BSheet3(BSheet4ic, 3) = pArray(5) / 1
                    If Sections.Contains(pArray(0)) = False Then
                        Sections.Add(pArray(0))
                    End If
                End If
                BSheet4ic = BSheet4ic + 1
            Loop
            BSheet4ic = 0
            ' Connectivity file: each kept row takes the next DisBeams column, counting from 0.
            ' pArray2 receives the two end node names.
            oStream = New System.IO.StreamReader(CStr(SysVar(10)) & "BSheet3.txt")
            Do While oStream.Peek <> -1
                aline = oStream.ReadLine() & vbCrLf
                pArray = Split(aline, vbTab)
                ' An Etabs20 row with 8 fields or fewer is read with the 18/19 layout. Etabs20 is
                ' then cleared and Etabs set for the rest of the routine, and since Etabs20 is not
                ' local, the change outlasts this call.
                If Etabs20 = True Then
                    If UBound(pArray, 1) <= 7 Then
                        Etabs20 = False
                        Etabs = True
                        pArray2 = Split(pArray(3) & ";" & pArray(4), ";")
                    Else
                        pArray2 = Split(pArray(4) & ";" & pArray(5), ";")
                    End If
                ElseIf Etabs = True Then
                    pArray2 = Split(pArray(3) & ";" & pArray(4), ";")
                ElseIf SAP22 = True Then
                    ' A SAP22 row whose name is not among the BSheet7 names is skipped without
                    ' taking a column. This keeps the column count equal to StoryName.Count.
                    If StoryName.Contains(pArray(0)) Then
                        pArray2 = Split(pArray(1) & ";" & pArray(2), ";")
                    Else
                        Continue Do
                    End If
                Else

                    'Extract points of columns
                    If InStr(pArray(3), "; ") = 0 Then
                        ' The node pair in field 3 must be separated by "; ". A plain ";" is
                        ' accepted only with exactly two nodes and is rewritten, so "N1;N2"
                        ' becomes "N1; N2". Anything else ends the whole import with a message.
                        If InStr(pArray(3), ";") = 0 Then
                            MsgBox("El reporte debe tener los nodos de las columnas separados por '; '. Revise el reporte", MsgBoxStyle.Exclamation)
                            Return
                        End If
                        Dim nodes() As String = Split(pArray(3), ";")
                        If UBound(nodes, 1) = 1 Then
                            pArray(3) = nodes(0) & "; " & nodes(1)
                        Else
                            MsgBox("El reporte debe tener los nodos de las columnas separados por '; '. Revise el reporte", MsgBoxStyle.Exclamation)
                            Return
                        End If
                    End If

                    pArray2 = Split(pArray(3), "; ")
                End If
                If UBound(pArray2, 1) < 1 Then
                    MsgBox("Error al determinar los nodos de las vigas. Los nodos no están delimitados por ; en la hoja Beam Connectivity", MsgBoxStyle.Critical, "Error")
                    Exit Sub
                End If
                ' Row 0 gets "A," followed by both nodes, row 1 the beam label, row 2 the level,
                ' row 3 the length and row 18 the beam name. Rows 1 and 2 together are the key
                ' every later lookup matches on, and for SAP22 both hold the same name.
                DisBeams(0, BSheet4ic) = "A," & pArray2(0) & "," & pArray2(1)
                If Etabs = True Or Etabs20 = True Then
                    DisBeams(1, BSheet4ic) = pArray(2)
                    DisBeams(2, BSheet4ic) = pArray(1)
                    DisBeams(3, BSheet4ic) = CDbl(pArray(5))
                    If Etabs20 = True Then
                        DisBeams(3, BSheet4ic) = CDbl(pArray(6))
                    End If
                    DisBeams(18, BSheet4ic) = pArray(2) 'Beam Name
                ElseIf SAP22 = True Then
                    If StoryName.Contains(pArray(0)) Then
                        DisBeams(1, BSheet4ic) = pArray(0)
                        DisBeams(2, BSheet4ic) = pArray(0)
                        DisBeams(3, BSheet4ic) = CDbl(pArray(4))
                        DisBeams(18, BSheet4ic) = pArray(0)
                    Else
                        Continue Do
                    End If
                Else
                    DisBeams(1, BSheet4ic) = pArray(1)
                    DisBeams(2, BSheet4ic) = pArray(0)
                    DisBeams(3, BSheet4ic) = pArray(4) / Unidades(1) 'Length
                    DisBeams(18, BSheet4ic) = pArray(1) 'Beam Name


                End If



                ' Rows 20 to 22 get the first node's coordinates and rows 23 to 25 the second
                ' node's. A node not found in BSheet3 leaves them empty.
                For nd = 0 To UBound(BSheet3, 1)
                    If pArray2(0) = BSheet3(nd, 0) Then
                        DisBeams(20, BSheet4ic) = BSheet3(nd, 1)
                        DisBeams(21, BSheet4ic) = BSheet3(nd, 2)
                        DisBeams(22, BSheet4ic) = BSheet3(nd, 3)
                        Exit For
                    End If
                Next
                For nd = 0 To UBound(BSheet3, 1)
                    If pArray2(1) = BSheet3(nd, 0) Then
                        DisBeams(23, BSheet4ic) = BSheet3(nd, 1)
                        DisBeams(24, BSheet4ic) = BSheet3(nd, 2)
                        DisBeams(25, BSheet4ic) = BSheet3(nd, 3)
                        Exit For
                    End If
                Next
                ' A repeated level-and-beam key only raises a message; that row still takes a
                ' column of its own.
                If Etabs = True Or Etabs20 = True Then
                    If BStory.Contains(pArray(1) & pArray(2)) = False Then
                        BStory.Add(pArray(1) & pArray(2))
                    Else
                        MsgBox("La viga " & pArray(2) & " Piso " & pArray(1) & " se encuentra repetida. Asegurese de que los nombres de los pisos no se repitan.", MsgBoxStyle.Critical, "Atención")
                    End If
                ElseIf SAP22 = True Then
                    If BStory.Contains(pArray(0)) = False Then
                        BStory.Add(pArray(0))
                    Else
                        MsgBox("La viga " & pArray(0) & " se encuentra repetida.", MsgBoxStyle.Critical)
                    End If
                Else
                    If BStory.Contains(pArray(0) & pArray(1)) = False Then
                        BStory.Add(pArray(0) & pArray(1))
                    Else
                        MsgBox("La viga " & pArray(1) & " Piso " & pArray(0) & " se encuentra repetida. Asegurese de que los nombres de los pisos no se repitan.", MsgBoxStyle.Critical, "Atención")
                    End If
                End If
                BSheet4ic = BSheet4ic + 1
            Loop

            ' The BSheet7 assignment rows reduce to distinct "level;beam;section" keys, or
            ' "name;name;field 1" for SAP22.
            Dim BeamEnvs(0) As String
            Dim EnvSheet3 As ArrayList = New ArrayList
            BeamEnvs = System.IO.File.ReadAllLines(SysVar(10) & "BSheet7.txt")
            For p = 0 To UBound(BeamEnvs, 1)
                aline = BeamEnvs(p)
                pArray = Split(aline, vbTab)
                If Etabs = True Or Etabs20 = True Then
                    If EnvSheet3.Contains(pArray(0) & ";" & pArray(1) & ";" & pArray(3)) = False Then
                        EnvSheet3.Add(pArray(0) & ";" & pArray(1) & ";" & pArray(3))
                    End If
                ElseIf SAP22 = True Then
                    If EnvSheet3.Contains(pArray(0) & ";" & pArray(0) & ";" & pArray(1)) = False Then
                        EnvSheet3.Add(pArray(0) & ";" & pArray(0) & ";" & pArray(1))
                    End If
                Else
                    If EnvSheet3.Contains(pArray(0) & ";" & pArray(1) & ";" & pArray(3)) = False Then
                        EnvSheet3.Add(pArray(0) & ";" & pArray(1) & ";" & pArray(3))
                    End If

                End If

            Next

            ' Each key gives its beam row 5 (second dimension / 100), row 9 (first dimension /
            ' 100) and row 10 (the material value). Only the first matching beam and section are
            ' used, and a key with no match changes nothing.
            For Each env In EnvSheet3
                EnvParts = Split(env, ";")
                For bm = 0 To UBound(DisBeams, 2)
                    If EnvParts(0) = DisBeams(2, bm) And EnvParts(1) = DisBeams(1, bm) Then
                        For sc = 0 To UBound(BSheet52, 1)
                            If BSheet52(sc, 1) = EnvParts(2) Then
                                DisBeams(5, bm) = BSheet52(sc, 4) / 100
                                DisBeams(9, bm) = BSheet52(sc, 3) / 100
                                DisBeams(10, bm) = BSheet52(sc, 5)
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next

            ' EnvMatrix holds 11 stations: column 0 is the position, columns 1 and 2 the current
            ' case's values, and column 3 the running maximum over all cases of the beam. cont is
            ' the next case's row offset from 34, and PredBeam is the "level,beam" key being
            ' filled.
            Dim loadedEnv As Integer = 0
            Dim cont As Integer = 0
            Dim len As Integer = 0
            Dim EnvStation(0, 0) As Double
            Dim PredBeam As String = Nothing
            Dim EnvMatrix(10, 3) As Double
            Dim EnvBar As Integer = 0
            Dim Nombredevigas As String = Nothing
            Dim VigasSinSolicitaciones As String = Nothing
            Dim majorFlag As Boolean = False
            Dim [cType] As Integer
            If Etabs = True Or Etabs20 = True Then
                [cType] = 1
            ElseIf SAP22 = True Then
                [cType] = -1
            Else
                [cType] = 0
            End If

            Do
                pArray = Split(BeamStories(loadedEnv), vbTab)
                ' An empty row ends the data, as the end of the file does.
                If BeamStories(loadedEnv) = "" Then Exit Do
                If Envolventes.Contains(pArray(2 + [cType])) Then
                    loadedEnv = loadedEnv + 1
                Else
                    Dim oldnombre As String = pArray(2 + [cType])
                    If SAP22 Then
                        pArray(1) = pArray(0)
                    End If
                    ' A new key means the previous beam is complete. Its column 3 maxima go to row
                    ' 17 as 11 comma-separated values and are zeroed for the next beam. A beam's
                    ' rows are read as one block; if the same beam appears again later, it starts
                    ' over with cont at 0.
                    If pArray(0) & "," & pArray(1) <> PredBeam Then
                        If PredBeam = Nothing Then
                            PredBeam = pArray(0) & "," & pArray(1)
                        Else
                            For c = 0 To 10
                                DisBeams(17, EnvBar) = DisBeams(17, EnvBar) & Math.Round(EnvMatrix(c, 3), 3) & ","
                                EnvMatrix(c, 3) = 0
                            Next
                            DisBeams(17, EnvBar) = DisBeams(17, EnvBar).remove(DisBeams(17, EnvBar).Length - 1)
                        End If

                        EnvBar = 0
                        ' The beam's column is found by level (row 2) and label (row 1). len and
                        ' cont are reset so the station count is measured again for this beam.
                        For n = 0 To UBound(DisBeams, 2)
                            If pArray(0) = DisBeams(2, n) And pArray(1) = DisBeams(1, n) Then
                                EnvBar = n
                                len = 0
                                cont = 0
                                Exit For
                            End If
                            If n = UBound(DisBeams, 2) Then
                                If SAP22 Then
                                    MsgBox("No se pudo encontrar la viga " & pArray(1), MsgBoxStyle.Critical)
                                Else
                                    MsgBox("No se pudo encontrar la viga " & pArray(1) & " del nivel " & pArray(0), MsgBoxStyle.Critical)
                                End If
                                ' The rows of a beam that is not in the model are passed over. The
                                ' beam before it has its row 17 written already.
                                Do
                                    loadedEnv = loadedEnv + 1
                                Loop Until loadedEnv > UBound(BeamStories, 1) OrElse Not BeamStories(loadedEnv).StartsWith(pArray(0) & vbTab & If(SAP22, "", pArray(1) & vbTab))
                                PredBeam = Nothing
                                Continue Do
                            End If
                        Next
                        PredBeam = pArray(0) & "," & pArray(1)
                    End If
                    ' len is measured only on a beam's first case. Rows are counted while the case
                    ' name stays the same and the station does not fall, up to the file end or an
                    ' empty row. Every later case of the beam is read as that many rows. p1 and p2
                    ' are the first and last stations of that first case.
                    If len = 0 Then
                        Dim pred As Double = 0
                        Do
                            br = Split(BeamStories(loadedEnv + len), vbTab)
                            If br(2 + [cType]) <> oldnombre Or br(3 + [cType]) < pred Then
                                br = Split(BeamStories(loadedEnv + len - 1), vbTab)
                                p2 = br(3 + [cType])
                                Exit Do
                            End If
                            If len = 0 Then
                                p1 = br(3 + [cType])
                            End If
                            p2 = br(3 + [cType])
                            len = len + 1
                            pred = br(3 + [cType])
                        Loop Until loadedEnv + len > UBound(BeamStories, 1) OrElse BeamStories(loadedEnv + len) = ""

                        ' Eleven evenly spaced target stations from p1 to p2 are built by repeated
                        ' addition. Example: p1 = 0.2 and p2 = 5.2 give a step of 0.5, so the
                        ' stations are 0.2, 0.7 … 5.2.
                        EnvMatrix(0, 0) = p1
                        For d = 1 To 10
                            EnvMatrix(d, 0) = (p2 - p1) / 10 + EnvMatrix(d - 1, 0)
                        Next
                        ' A first case with fewer than 5 rows puts the beam on the short-station
                        ' list shown at the end.
                        If len < 5 Then
                            If SAP22 Then
                                Nombredevigas = Nombredevigas & "Viga " & pArray(1) & vbCrLf
                            Else
                                Nombredevigas = Nombredevigas & "Viga " & pArray(1) & " en el nivel " & pArray(0) & " " & vbCrLf
                            End If
                        End If
                        ReDim EnvStation(len - 1, 3)
                        Dim nums As String = Nothing
                        For k = 0 To 10
                            nums = nums & EnvMatrix(k, 0) & ","
                        Next
                        nums = nums.Remove(nums.Length - 1)
                        ' Row 11 holds the 11 stations as text, row 4 the first station, row 7 the
                        ' span from first to last station, and row 8 what remains of the length.
                        ' Example: length 6, p1 0.3 and p2 5.7 give 0.3, 5.4 and 0.3.
                        DisBeams(11, EnvBar) = nums
                        DisBeams(4, EnvBar) = p1
                        DisBeams(7, EnvBar) = p2 - p1
                        DisBeams(8, EnvBar) = DisBeams(3, EnvBar) - p2

                    End If
                    Dim unaSolaEstacion As Boolean = False
                    ' For each row of this case, column 0 is the station, column 1 the signed
                    ' field 9 value, and columns 2 and 3 the absolute field 5 and field 7 values.
                    ' All of these are shifted by cType, and all but the station are divided by
                    ' Unidades(7).
                    For w = 0 To len - 1
                        br = Split(BeamStories(loadedEnv + w), vbTab)
                        EnvStation(w, 0) = br(3 + [cType])
                        EnvStation(w, 1) = br(9 + [cType]) / Unidades(7)
                        EnvStation(w, 2) = Math.Abs(CDbl(br(5 + [cType]))) / Unidades(7)
                        EnvStation(w, 3) = Math.Abs(CDbl(br(7 + [cType]))) / Unidades(7)
                        If w = 0 Then
                            pIni = br(3 + [cType])
                        Else
                            If w = len - 1 Then
                                pFin = br(3 + [cType])

                            End If
                        End If
                        ' Two equal neighbouring stations mark this case's rows as lacking
                        ' distinct positions.
                        If w > 0 Then
                            If EnvStation(w, 0) = EnvStation(w - 1, 0) Then
                                unaSolaEstacion = True
                                majorFlag = True
                            End If
                        End If
                    Next
                    ' Those stations are respaced evenly from pIni to pFin. If both ends are equal
                    ' the spacing starts from 0, and a zero end becomes pIni + 1. Example: 3 rows
                    ' all at 2.0 become 0, 1 and 2. EnvMatrix column 0 is left as it was.
                    If unaSolaEstacion Then
                        If pIni = pFin Then
                            pIni = 0
                        End If
                        If pFin = 0 Then
                            pFin = pIni + 1

                        End If

                        For i2 = 0 To len - 1
                            EnvStation(i2, 0) = pIni + (pFin - pIni) / (len - 1) * i2
                        Next

                    End If
                    ' The first target takes the first row, and the last target takes the final
                    ' row unless an earlier pair already matches or brackets it. An exact station
                    ' match copies the values; otherwise they are interpolated linearly between
                    ' the bracketing rows. Example: rows at 0 and 2 with values 10 and 20 give
                    ' 12.5 at 0.5.
                    For j = 0 To 10
                        For m = 0 To len - 1
                            If j = 0 And m = 0 Then
                                EnvMatrix(j, 1) = EnvStation(m, 1)
                                EnvMatrix(j, 2) = EnvStation(m, 2)
                                If EnvMatrix(j, 3) < EnvStation(m, 3) Then EnvMatrix(j, 3) = EnvStation(m, 3)
                                Exit For
                            ElseIf j = 10 And m = len - 1 Then
                                EnvMatrix(j, 1) = EnvStation(m, 1)
                                EnvMatrix(j, 2) = EnvStation(m, 2)
                                If EnvMatrix(j, 3) < EnvStation(m, 3) Then EnvMatrix(j, 3) = EnvStation(m, 3)
                                Exit For
                            ElseIf EnvMatrix(j, 0) = EnvStation(m, 0) Then
                                EnvMatrix(j, 1) = EnvStation(m, 1)
                                EnvMatrix(j, 2) = EnvStation(m, 2)
                                If EnvMatrix(j, 3) < EnvStation(m, 3) Then EnvMatrix(j, 3) = EnvStation(m, 3)
                                Exit For
                            ElseIf EnvMatrix(j, 0) >= EnvStation(m, 0) And EnvMatrix(j, 0) <= EnvStation(m + 1, 0) Then
                                EnvMatrix(j, 1) = ((EnvStation(m + 1, 1) - EnvStation(m, 1)) / (EnvStation(m + 1, 0) - EnvStation(m, 0))) * (EnvMatrix(j, 0) - EnvStation(m, 0)) + EnvStation(m, 1)
                                EnvMatrix(j, 2) = ((EnvStation(m + 1, 2) - EnvStation(m, 2)) / (EnvStation(m + 1, 0) - EnvStation(m, 0))) * (EnvMatrix(j, 0) - EnvStation(m, 0)) + EnvStation(m, 2)
                                If EnvMatrix(j, 3) < ((EnvStation(m + 1, 3) - EnvStation(m, 3)) / (EnvStation(m + 1, 0) - EnvStation(m, 0))) * (EnvMatrix(j, 0) - EnvStation(m, 0)) + EnvStation(m, 3) Then EnvMatrix(j, 3) = ((EnvStation(m + 1, 3) - EnvStation(m, 3)) / (EnvStation(m + 1, 0) - EnvStation(m, 0))) * (EnvMatrix(j, 0) - EnvStation(m, 0)) + EnvStation(m, 3)
                                Exit For
                            End If
                        Next
                    Next
                    ' The case's 11 values go to row 34 + cont (the field 9 value) and row 35 +
                    ' cont (the absolute field 5 value), and cont then advances by 2. So the third
                    ' case read for a beam fills rows 38 and 39, following row order in the file.
                    For i3 = 0 To 10
                        DisBeams(34 + cont, EnvBar) = DisBeams(34 + cont, EnvBar) & Math.Round(EnvMatrix(i3, 1), 3) & ","
                        DisBeams(34 + cont + 1, EnvBar) = DisBeams(34 + cont + 1, EnvBar) & Math.Round(EnvMatrix(i3, 2), 3) & ","
                    Next
                    DisBeams(34 + cont, EnvBar) = DisBeams(34 + cont, EnvBar).remove(DisBeams(34 + cont, EnvBar).Length - 1)
                    DisBeams(34 + cont + 1, EnvBar) = DisBeams(34 + cont + 1, EnvBar).remove(DisBeams(34 + cont + 1, EnvBar).Length - 1)

                    cont = cont + 2
                    ' loadedEnv skips over the len rows of this case to reach the next case's
                    ' first row.
                    loadedEnv = loadedEnv + len
                End If
                ' The last beam never meets a beam change, so its row 17 is written here when the
                ' data runs out or an empty row ends it.
                If loadedEnv > UBound(BeamStories, 1) OrElse BeamStories(loadedEnv) = "" Then
                    For c = 0 To 10
                        DisBeams(17, EnvBar) = DisBeams(17, EnvBar) & Math.Round(EnvMatrix(c, 3), 3) & ","
                        EnvMatrix(c, 3) = 0
                    Next
                    DisBeams(17, EnvBar) = DisBeams(17, EnvBar).remove(DisBeams(17, EnvBar).Length - 1)
                End If
            Loop Until loadedEnv > UBound(BeamStories, 1)
            Dim badbeams As ArrayList = New ArrayList
            ' Any case row from 34 on that is empty or holds fewer than 11 values is filled with
            ' eleven 0.01 values. Its beam is listed once, by label and level.
            For i4 = 0 To UBound(DisBeams, 2)
                For i5 = 34 To UBound(DisBeams, 1)
                    Dim values As String() = Split(DisBeams(i5, i4), ",")
                    If DisBeams(i5, i4) = Nothing Or UBound(values, 1) < 10 Then
                        If badbeams.Contains(DisBeams(1, i4) & "," & DisBeams(2, i4)) = False Then
                            badbeams.Add(DisBeams(1, i4) & "," & DisBeams(2, i4))
                            VigasSinSolicitaciones = VigasSinSolicitaciones & "Viga " & DisBeams(1, i4) & " en el nivel " & DisBeams(2, i4) & vbCrLf
                        End If
                        DisBeams(i5, i4) = "0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01,0.01"

                    End If
                Next
            Next
            ' CrearEnvDisBeam is called once every case row holds at least 11 values.
            CrearEnvDisBeam()

            ' The short-station list goes to the main form's console, and ConsolaForm is shown.
            ' The missing-force list goes to that same console only when there is no short-station
            ' list; otherwise it goes to ConsolaForm's own console.
            If Not Nombredevigas = Nothing Then
                MsgBox("Revise la consola. Algunas vigas tienen menos de 5 estaciones. Se recomienda usar 5 estaciones mínimo", MsgBoxStyle.Exclamation)
                FormularioPpal.Consola.AppendText("Las siguientes vigas tienen menos de 5 estaciones" & vbCrLf)

                FormularioPpal.Consola.AppendText(Nombredevigas & vbCrLf)
                ConsolaForm.Show()
            End If

            If Not VigasSinSolicitaciones = Nothing Then
                MsgBox("Revise la consola. Algunas vigas no tienen solicitaciones", MsgBoxStyle.Exclamation)
                If Nombredevigas = Nothing Then
                    FormularioPpal.Consola.AppendText("Las siguientes vigas no tienen solicitaciones" & vbCrLf)
                    FormularioPpal.Consola.AppendText(VigasSinSolicitaciones & vbCrLf)
                    ConsolaForm.Show()
                Else
                    ConsolaForm.Consola.AppendText("Las siguientes vigas no tienen solicitaciones" & vbCrLf)
                    ConsolaForm.Consola.AppendText(VigasSinSolicitaciones & vbCrLf)
                End If
            End If
            ' For SAP22, row 2 held the frame name through all the matching above. Only now is it
            ' replaced by "Z=" and the first node's third coordinate.
            If SAP22 Then

                For Level = 0 To UBound(DisBeams, 2)
                    DisBeams(2, Level) = "Z=" & DisBeams(22, Level)
                Next

            End If
            FillPisosVigaCB()
            DrawBeams = True

            ' The plan control is sized to its container less 7 in each direction, then repainted.
            FormularioPpal.BeamPlan.Width = FormularioPpal.BeamContainer.Width - 7
            FormularioPpal.BeamPlan.Height = FormularioPpal.BeamContainer.Height - 7
            FormularioPpal.BeamPlan.Refresh()
            FormularioPpal.ColumnStatusLabel.Text = "Listo"

            ' Av_Beams is reset to 18 + 2 × cases rows and a single column, which drops any
            ' earlier content.
            ReDim Av_Beams(17 + Num_Combos(2) * 2, 0)
            oStream.Dispose()
        End If
    End Sub


End Module
