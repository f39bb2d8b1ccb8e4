''' <summary>
''' Groups the columns listed on the main form and writes each group's combined data back into the
''' shared Av_Vertical array. Each column is a second index of Av_Vertical, and its data sits in
''' numbered rows of that array. Agrupar first gathers columns whose rows 6, 7 and 8 match. It can
''' then split those groups again by comparing rows 36 to 39 within a tolerance. It hands the index
''' lists to EnvolventeGrupo, which stores merged values on each group's first member, and it fills
''' the main form's group dropdown with the member names taken from row 3. The two text boxes are
''' kept within 0 to 100, and the AgruparGeo1 option swaps their defaults.
''' </summary>
Public Class AgruparColumnas

    Private Sub Cancelar_Click(sender As Object, e As EventArgs) Handles Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Agrupar()
    End Sub
    ''' <summary>
    ''' Builds two parallel lists for each group: one of names from row 3, which becomes the
    ''' dropdown labels, and one of column indices, which goes to EnvolventeGrupo. Entries are
    ''' comma-joined in both.
    ''' </summary>
    Sub Agrupar()
        Dim A As Integer
        ' Starts as each column's own index, and 9999 marks a column already placed in a group, so
        ' no column appears in two groups.
        Dim NumeroGrupo(UBound(Av_Vertical, 2)) As Object
        Dim GruposTotal As New ArrayList
        Dim Datos As New ArrayList
        Dim DatosNuevo As New ArrayList
        Dim Elementos As String()
        Dim DatosGep As String()
        Dim DatosGeE As String()
        Dim DatosGer As String()
        Dim DatosGeZ As String()
        Dim DatosGepB As String()
        Dim DatosGeEB As String()
        Dim DatosGerB As String()
        Dim DatosGeZB As String()
        Dim DatosPtaB As String()
        Dim DatosPteB As String()
        Dim DatosPtrB As String()
        Dim DatosPtzB As String()
        Dim GrupoSel As String
        Dim DatosSel As String
        Dim CuentaGepCA As Integer
        Dim CuentaGeEB As Integer
        Dim TotalDatosCA As Integer
        Dim TotalDatosB As Integer
        Dim GrupoSelConJumpCA As String
        Dim GrupoSelCA As String
        Dim GruposTotalP2 As New ArrayList
        Dim GrupoSelP As String
        If FormularioPpal.RibbonColActual.DropDownItems.Count = 0 Then
            MsgBox("No hay columnas", MsgBoxStyle.Exclamation)
            Me.Close()
            Exit Sub
        End If
        ' The "all different" and "no groups" tests compare group counts with this dropdown count,
        ' not with the size of Av_Vertical.
        Dim NumCols As Integer = FormularioPpal.RibbonColActual.DropDownItems.Count
        ' Cleared before any grouping, so if no groups are found the group dropdown is left empty.
        FormularioPpal.RibbonGrupoColActual.DropDownItems.Clear()
        'Formar grupos
        For A = 0 To UBound(Av_Vertical, 2)
            NumeroGrupo(A) = A
        Next
        ' Only a column with row 1 empty can start a group. For example, if columns 0 and 2 share
        ' rows 6, 7 and 8 but column 1 does not, the results are groups "0,2" and "1".
        For A = 0 To UBound(Av_Vertical, 2)
            If NumeroGrupo(A) <> 9999 And Av_Vertical(1, A) = Nothing Then
                GrupoSel = Av_Vertical(3, A) & ","
                DatosSel = A & ","
                NumeroGrupo(A) = 9999
                For B = 0 To UBound(Av_Vertical, 2)
                    ' The start column is already marked 9999, so it is not added twice. Joining
                    ' columns are not checked for an empty row 1.
                    If Av_Vertical(6, A) = Av_Vertical(6, B) And Av_Vertical(7, A) = Av_Vertical(7, B) And Av_Vertical(8, A) = Av_Vertical(8, B) And NumeroGrupo(B) <> 9999 Then
                        GrupoSel = GrupoSel & Av_Vertical(3, B) & ","
                        DatosSel = DatosSel & B & ","
                        NumeroGrupo(B) = 9999
                    End If
                Next
                ' Each string holds at least the start column followed by a comma, so this drops
                ' only that trailing comma.
                GrupoSel = GrupoSel.Remove(GrupoSel.Length - 1)
                DatosSel = DatosSel.Remove(DatosSel.Length - 1)
                Datos.Add(DatosSel)
                GruposTotal.Add(GrupoSel)
            End If
        Next
        'Comparar y agrupar según envolvente de refuerzo
        If GruposTotal.Count = NumCols Then
            MsgBox("Todas las columnas son diferentes. No se agruparon", MsgBoxStyle.Exclamation)
        Else
            ' In geometry-only mode, the matching groups go straight to the envelope, and the text
            ' boxes are not read.
            If AgruparGeo1.Checked Then
                EnvolventeGrupo(Datos)
                For Each Objeto In GruposTotal
                    Dim NombresGrupo As New RibbonLabel
                    NombresGrupo.Text = Objeto
                    FormularioPpal.RibbonGrupoColActual.DropDownItems.Add(NombresGrupo)
                Next
                Me.Close()
            Else
                GrupoSel = Nothing
                GrupoSelCA = Nothing
                GrupoSelConJumpCA = Nothing
                ' Each geometry group is split further by comparing rows 36 to 39, treated as
                ' comma-separated numbers of equal length.
                For Each Objeto In Datos
                    Elementos = Split(Objeto, ",")
                    Do
                        'Sacar datos tomados como primer dato de cada grupo
                        GrupoSel = Av_Vertical(3, Elementos(0)) & ","
                        ' Each pass of the Do loop takes the first remaining index as the base
                        ' column and compares the others only against the base's own values, not
                        ' against values merged from later members.
                        GrupoSelConJumpCA = Elementos(0) & ","
                        DatosGep = Split(Av_Vertical(36, Elementos(0)), ",")
                        DatosGeE = Split(Av_Vertical(37, Elementos(0)), ",")
                        DatosGer = Split(Av_Vertical(38, Elementos(0)), ",")
                        DatosGeZ = Split(Av_Vertical(39, Elementos(0)), ",")
                        DatosPtaB = Split(Av_Vertical(36, Elementos(0)), ",")
                        DatosPteB = Split(Av_Vertical(37, Elementos(0)), ",")
                        DatosPtrB = Split(Av_Vertical(38, Elementos(0)), ",")
                        DatosPtzB = Split(Av_Vertical(39, Elementos(0)), ",")
                        ' The base is marked 9999 so the comparison loop and the leftover scan
                        ' both skip it.
                        Elementos(0) = 9999
                        CuentaGepCA = 0
                        CuentaGeEB = 0
                        'Crear variables con datos según grupo
                        For A = 0 To UBound(Elementos, 1)
                            ' Elements are strings, so this comparison converts them to numbers.
                            ' The text "9999" set earlier is treated as used.
                            If Elementos(A) <> 9999 Then
                                CuentaGepCA = 0
                                CuentaGeEB = 0
                                DatosGepB = Split(Av_Vertical(36, Elementos(A)), ",")
                                DatosGeEB = Split(Av_Vertical(37, Elementos(A)), ",")
                                DatosGerB = Split(Av_Vertical(38, Elementos(A)), ",")
                                DatosGeZB = Split(Av_Vertical(39, Elementos(A)), ",")
                                'Contar datos dentro de la tolerancia
                                For IB = 0 To UBound(DatosGep, 1)
                                    ' The 0.01 added to each value keeps the ratio defined when
                                    ' values are zero (0 against 0 gives 1). With a tolerance of
                                    ' 5, base 2.00 and other 2.05 give 2.01/2.06 = 0.976, which is
                                    ' inside 0.95 to 1.05, so it counts.
                                    If (DatosGep(IB) + 0.01) / (DatosGepB(IB) + 0.01) >= 1 - (ToleranciaTB.Text / 100) And (DatosGep(IB) + 0.01) / (DatosGepB(IB) + 0.01) <= 1 + (ToleranciaTB.Text / 100) Then
                                        CuentaGepCA = CuentaGepCA + 1
                                    End If
                                    If (DatosGeE(IB) + 0.01) / (DatosGeEB(IB) + 0.01) >= 1 - (ToleranciaTB.Text / 100) And (DatosGeE(IB) + 0.01) / (DatosGeEB(IB) + 0.01) <= 1 + (ToleranciaTB.Text / 100) Then
                                        CuentaGepCA = CuentaGepCA + 1
                                    End If
                                Next
                                ' Matches in rows 38 and 39 are kept in a separate counter, which
                                ' only the rTRANS option checks.
                                For IB = 0 To UBound(DatosGer, 1)
                                    If (DatosGer(IB) + 0.01) / (DatosGerB(IB) + 0.01) >= 1 - (ToleranciaTB.Text / 100) And (DatosGer(IB) + 0.01) / (DatosGerB(IB) + 0.01) <= 1 + (ToleranciaTB.Text / 100) Then
                                        CuentaGeEB = CuentaGeEB + 1
                                    End If
                                    If (DatosGeZ(IB) + 0.01) / (DatosGeZB(IB) + 0.01) >= 1 - (ToleranciaTB.Text / 100) And (DatosGeZ(IB) + 0.01) / (DatosGeZB(IB) + 0.01) <= 1 + (ToleranciaTB.Text / 100) Then
                                        CuentaGeEB = CuentaGeEB + 1
                                    End If
                                Next
                                ' Each list of n entries has an upper bound of n-1, so this totals
                                ' 2n. For example, with 4 entries, 7 matches out of 8 give 87.5%,
                                ' which passes a DatosTB value of 80.
                                TotalDatosCA = UBound(DatosGep, 1) + UBound(DatosGep, 1) + 2
                                TotalDatosB = UBound(DatosGerB, 1) + UBound(DatosGeZB, 1) + 2
                                ' With rTRANS checked, both counters must reach the DatosTB
                                ' percentage. Otherwise only rows 36 and 37 decide.
                                If rTRANS.Checked Then
                                    'Agrupar
                                    If CuentaGepCA / TotalDatosCA * 100 >= DatosTB.Text And CuentaGeEB / TotalDatosB * 100 >= DatosTB.Text Then
                                        ' A member that passes joins the base's group and is
                                        ' marked used. A member that fails stays for a later pass.
                                        GrupoSel = GrupoSel & Av_Vertical(3, Elementos(A)) & ","
                                        GrupoSelConJumpCA = GrupoSelConJumpCA & Elementos(A) & ","
                                        Elementos(A) = 9999
                                        For IB = 0 To UBound(DatosGep, 1)
                                            If DatosPteB(IB) < DatosGeEB(IB) Then
                                                DatosPteB(IB) = DatosGeEB(IB)
                                            End If
                                            If DatosPtaB(IB) < DatosGepB(IB) Then
                                                DatosPtaB(IB) = DatosGepB(IB)
                                            End If
                                        Next
                                        For IB = 0 To UBound(DatosGer, 1)
                                            If DatosPtrB(IB) < DatosGer(IB) Then
                                                DatosPtrB(IB) = DatosGer(IB)
                                            End If
                                            If DatosPtzB(IB) < DatosGeZ(IB) Then
                                                DatosPtzB(IB) = DatosGeZ(IB)
                                            End If
                                        Next
                                    End If
                                Else
                                    'Agrupar
                                    If CuentaGepCA / TotalDatosCA * 100 >= DatosTB.Text Then
                                        GrupoSel = GrupoSel & Av_Vertical(3, Elementos(A)) & ","
                                        GrupoSelConJumpCA = GrupoSelConJumpCA & Elementos(A) & ","
                                        Elementos(A) = 9999
                                        For IB = 0 To UBound(DatosGep, 1)
                                            If DatosPteB(IB) < DatosGeEB(IB) Then
                                                DatosPteB(IB) = DatosGeEB(IB)
                                            End If
                                            If DatosPtaB(IB) < DatosGepB(IB) Then
                                                DatosPtaB(IB) = DatosGepB(IB)
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Next
                        ' The base's entry always ends with a comma, so the trim has something to
                        ' remove.
                        GrupoSel = GrupoSel.Remove(GrupoSel.Length - 1)
                        GrupoSelConJumpCA = GrupoSelConJumpCA.Remove(GrupoSelConJumpCA.Length - 1)
                        GruposTotalP2.Add(GrupoSel)
                        DatosNuevo.Add(GrupoSelConJumpCA)
                        ' Collects the members that did not join this pass. They form the input of
                        ' the next pass.
                        GrupoSelP = Nothing
                        For A = 0 To UBound(Elementos, 1)
                            If Elementos(A) <> 9999 Then
                                GrupoSelP = GrupoSelP & Elementos(A) & ","
                            End If
                        Next
                        If GrupoSelP <> Nothing Then
                            GrupoSelP = GrupoSelP.Remove(GrupoSelP.Length - 1)
                        End If
                        ' When no members are left, the string is Nothing. Split then gives one
                        ' empty element, which is equal to Nothing, so the loop exits. For
                        ' example, from group "0,2,5", if only 2 matches 0, the first pass gives
                        ' "0,2" and the next gives "5".
                        Elementos = Split(GrupoSelP, ",")
                        If Elementos IsNot Nothing Then
                            If Elementos(0) <> Nothing Then
                                Continue Do
                            End If
                        End If
                        Exit Do
                    Loop
                Next
                ' If the split produced as many groups as there are columns, nothing is merged and
                ' the form stays open.
                If GruposTotalP2.Count = NumCols Then
                    MsgBox("No existen grupos de columnas que cumplan los criterios", MsgBoxStyle.Exclamation)
                Else
                    EnvolventeGrupo(DatosNuevo)
                    For Each Objeto In GruposTotalP2
                        Dim NombresGrupo As New RibbonLabel
                        NombresGrupo.Text = Objeto
                        FormularioPpal.RibbonGrupoColActual.DropDownItems.Add(NombresGrupo)
                    Next
                    Me.Close()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces text that is not a number with 0 and caps values at 100. Setting Text raises this
    ''' handler again, but the new value then passes both checks. Negative numbers are not changed.
    ''' </summary>
    Private Sub Variables_TextChanged(sender As Object, e As EventArgs) Handles ToleranciaTB.TextChanged, DatosTB.TextChanged
        If Not IsNumeric(CType(sender, TextBox).Text) Then
            CType(sender, TextBox).Text = 0
        End If
        If CType(sender, TextBox).Text > 100 Then
            CType(sender, TextBox).Text = 100
        End If
    End Sub

    Private Sub Ayuda1_Click(sender As Object, e As EventArgs) Handles Ayuda1.Click
        MsgBox("La tolerancia de refuerzo indica qué tan alejados pueden estar los datos comparados. Un valor de '0' obliga a que la cantidad de refuerzo sea igual para poder agrupar" & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "El porcentaje de datos que cumplan tolerancia permite aceptar cierta cantidad de datos que se salgan de la tolerancia de refuerzo indicada. Un valor de '100' obliga a que el 100% de los datos cumplan la tolerancia de refuerzo para poder agrupar.", vbInformation, "Agrupar columnas")
    End Sub

    ''' <summary>
    ''' Geometry mode disables the boxes and fills them with 99 and 1. Switching back restores 5 and
    ''' 80 even if other values were typed before.
    ''' </summary>
    Private Sub AgruparGeo1_CheckedChanged(sender As Object, e As EventArgs) Handles AgruparGeo1.CheckedChanged
        If AgruparGeo1.Checked Then
            ToleranciaTB.Enabled = False
            ToleranciaTB.Text = 99
            DatosTB.Text = 1
            DatosTB.Enabled = False
            Ayuda1.Enabled = False
        Else
            ToleranciaTB.Enabled = True
            ToleranciaTB.Text = 5
            DatosTB.Text = 80
            DatosTB.Enabled = True
            Ayuda1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' For each comma-joined index list, merges the members' rows into the first member's rows 54
    ''' to 57 and 58 onward. The first member is the one whose name starts the dropdown label.
    ''' </summary>
    Sub EnvolventeGrupo(ByVal Grupo As ArrayList)
        Dim ElementosCA As String()
        Dim DatosGepCA As String()
        Dim DatosGeECA As String()
        Dim DatosGerCA As String()
        Dim DatosGeZCA As String()
        Dim DatosPtaCA As String()
        Dim DatosPtePCA As String()
        Dim DatosPtrCA As String()
        Dim DatosPtzCA As String()
        Dim DatosPtaExtremosCA As String()
        Dim DatosPtePExtremosCA As String()
        Dim DatosPtrExtremosCA As String()
        Dim DatosPtzExtremosCA As String()
        Dim SelDat2PTAExtremos As String()
        Dim SelDat2PTEPExtremos As String()
        Dim SelDat2PTRExtremos As String()
        Dim SelDat2PTZExtremos As String()
        Dim EnvyEnvCA As Double(,)
        Dim DatInd As Object(,)
        Dim NumEle As Integer
        Dim DatosIndi As String
        For Each Objeto In Grupo
            ElementosCA = Split(Objeto, ",")
            ' The number of entries in the first member's row 7 sets how many positions are read
            ' from every member's rows 36 to 52.
            DatosGepCA = Split(Av_Vertical(7, ElementosCA(0)), ",")
            NumEle = UBound(DatosGepCA, 1)
            ' Cleared on every group, so a single-member group ends with rows 54 to 57 empty, and
            ' its rows from 58 onward are left as they were.
            Av_Vertical(54, ElementosCA(0)) = Nothing
            Av_Vertical(55, ElementosCA(0)) = Nothing
            Av_Vertical(56, ElementosCA(0)) = Nothing
            Av_Vertical(57, ElementosCA(0)) = Nothing
            'Sacar Envolvente
            If UBound(ElementosCA, 1) > 0 Then
                'Cargar datos
                ReDim EnvyEnvCA(NumEle, 3)
                ' Only groups with two or more members are merged. ReDim starts every maximum at
                ' 0, so all-negative values give 0.
                ReDim DatInd(NumEle, 13)
                For A = 0 To UBound(ElementosCA, 1)
                    DatosGepCA = Split(Av_Vertical(36, ElementosCA(A)), ",")
                    DatosGeECA = Split(Av_Vertical(37, ElementosCA(A)), ",")
                    DatosGerCA = Split(Av_Vertical(38, ElementosCA(A)), ",")
                    DatosGeZCA = Split(Av_Vertical(39, ElementosCA(A)), ",")
                    DatosPtaCA = Split(Av_Vertical(40, ElementosCA(A)), "_")
                    DatosPtePCA = Split(Av_Vertical(41, ElementosCA(A)), "_")
                    DatosPtrCA = Split(Av_Vertical(42, ElementosCA(A)), "_")
                    DatosPtzCA = Split(Av_Vertical(43, ElementosCA(A)), "_")
                    DatosPtaExtremosCA = Split(Av_Vertical(44, ElementosCA(A)), "_")
                    DatosPtePExtremosCA = Split(Av_Vertical(45, ElementosCA(A)), "_")
                    DatosPtrExtremosCA = Split(Av_Vertical(47, ElementosCA(A)), "_")
                    DatosPtzExtremosCA = Split(Av_Vertical(48, ElementosCA(A)), "_")
                    SelDat2PTAExtremos = Split(Av_Vertical(49, ElementosCA(A)), "_")
                    SelDat2PTEPExtremos = Split(Av_Vertical(50, ElementosCA(A)), "_")
                    SelDat2PTRExtremos = Split(Av_Vertical(51, ElementosCA(A)), "_")
                    SelDat2PTZExtremos = Split(Av_Vertical(52, ElementosCA(A)), "_")
                    ' For each position, keeps the largest value of rows 36 to 39 across members.
                    ' Rows 40 to 45 and 47 to 52 are split on "_", and their entries are
                    ' comma-joined per member. For example, row 36 lists "1,3" and "2,2" merge to
                    ' "2,3".
                    For IB = 0 To NumEle
                        If EnvyEnvCA(IB, 0) < DatosGepCA(IB) Then EnvyEnvCA(IB, 0) = DatosGepCA(IB)
                        If EnvyEnvCA(IB, 1) < DatosGeECA(IB) Then EnvyEnvCA(IB, 1) = DatosGeECA(IB)
                        If EnvyEnvCA(IB, 2) < DatosGerCA(IB) Then EnvyEnvCA(IB, 2) = DatosGerCA(IB)
                        If EnvyEnvCA(IB, 3) < DatosGeZCA(IB) Then EnvyEnvCA(IB, 3) = DatosGeZCA(IB)
                        DatInd(IB, 0) = DatInd(IB, 0) & DatosPtaCA(IB) & ","
                        DatInd(IB, 1) = DatInd(IB, 1) & DatosPtePCA(IB) & ","
                        DatInd(IB, 2) = DatInd(IB, 2) & DatosPtrCA(IB) & ","
                        DatInd(IB, 3) = DatInd(IB, 3) & DatosPtzCA(IB) & ","
                        DatInd(IB, 4) = DatInd(IB, 4) & DatosPtaExtremosCA(IB) & ","
                        DatInd(IB, 5) = DatInd(IB, 5) & DatosPtePExtremosCA(IB) & ","
                        ' Row 46 is not read, and DatInd columns 6 and 13 are never filled.
                        DatInd(IB, 7) = DatInd(IB, 7) & DatosPtrExtremosCA(IB) & ","
                        DatInd(IB, 8) = DatInd(IB, 8) & DatosPtzExtremosCA(IB) & ","
                        DatInd(IB, 9) = DatInd(IB, 9) & SelDat2PTAExtremos(IB) & ","
                        DatInd(IB, 10) = DatInd(IB, 10) & SelDat2PTEPExtremos(IB) & ","
                        DatInd(IB, 11) = DatInd(IB, 11) & SelDat2PTRExtremos(IB) & ","
                        DatInd(IB, 12) = DatInd(IB, 12) & SelDat2PTZExtremos(IB) & ","
                    Next
                Next
                Av_Vertical(54, ElementosCA(0)) = Nothing
                DatosIndi = Nothing
                For IB = 0 To NumEle
                    ' Rows 54 to 57 of the first member receive the maxima, comma-joined in
                    ' position order.
                    Av_Vertical(54, ElementosCA(0)) = Av_Vertical(54, ElementosCA(0)) & EnvyEnvCA(IB, 0) & ","
                    Av_Vertical(55, ElementosCA(0)) = Av_Vertical(55, ElementosCA(0)) & EnvyEnvCA(IB, 1) & ","
                    Av_Vertical(56, ElementosCA(0)) = Av_Vertical(56, ElementosCA(0)) & EnvyEnvCA(IB, 2) & ","
                    Av_Vertical(57, ElementosCA(0)) = Av_Vertical(57, ElementosCA(0)) & EnvyEnvCA(IB, 3) & ","
                    For B = 0 To 13
                        If B <> 6 And B <> 13 Then 'Condición es para que se conserve el refuerzo más abajo y más arriba
                            DatInd(IB, B) = DatInd(IB, B).Remove(DatInd(IB, B).Length - 1)
                        End If
                    Next
                Next
                ' Writes DatInd column B into row 58+B, with positions joined by "_". For example,
                ' row 40 values "1_4" and "2_5" become row 58 "1,2_4,5". Rows 64 and 71 are not
                ' written.
                For B = 0 To 13
                    If B <> 6 And B <> 13 Then 'Condición es para que se conserve el refuerzo más abajo y más arriba
                        DatosIndi = Nothing
                        For IB = 0 To NumEle
                            DatosIndi = DatosIndi & DatInd(IB, B) & "_"
                        Next
                        DatosIndi = DatosIndi.Remove(DatosIndi.Length - 1)
                        Av_Vertical(58 + B, ElementosCA(0)) = DatosIndi
                    End If
                Next
                ' Drops the trailing comma left by the loop above. NumEle is at least 0, so each
                ' row holds at least one comma.
                Av_Vertical(54, ElementosCA(0)) = Av_Vertical(54, ElementosCA(0)).Remove(Av_Vertical(54, ElementosCA(0)).Length - 1)
                Av_Vertical(55, ElementosCA(0)) = Av_Vertical(55, ElementosCA(0)).Remove(Av_Vertical(55, ElementosCA(0)).Length - 1)
                Av_Vertical(56, ElementosCA(0)) = Av_Vertical(56, ElementosCA(0)).Remove(Av_Vertical(56, ElementosCA(0)).Length - 1)
                Av_Vertical(57, ElementosCA(0)) = Av_Vertical(57, ElementosCA(0)).Remove(Av_Vertical(57, ElementosCA(0)).Length - 1)
            End If
        Next
    End Sub
End Class
