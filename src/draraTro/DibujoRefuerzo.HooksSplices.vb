' Builds the lookup tables and the per-level data that the module's other rebar-drawing code
' reads. Ganchos_Traslapos fills shared arrays indexed by bar number with lap lengths, hook
' lengths, areas and label text. InfoAlturas reads story heights and concrete strengths from one
' grid and bar numbers and quantities from a rebar grid. It stores, in module-level variables,
' where the bars end, the stacked bars and counts, and a splice length for each change of bar.
' Ganchos_Traslapos must have run first, because InfoAlturas looks up traslapos by the bar numbers
' it reads.
#Region "Option"
Option Explicit On
#End Region

#Region "Imports"
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
#End Region

Partial Module DibujoRefuerzo

    ''' <summary>
    ''' Every table here is indexed by bar number, so index 1 is never assigned. traslapos also gets
    ''' entries 12–21, ganchos stops at 11, and ganchos135/ganchos180 cover only bars 2–6.
    ''' </summary>
    Sub Ganchos_Traslapos()

        traslapos(0) = 0.1
        traslapos(2) = 0.7
        traslapos(3) = 0.7
        traslapos(4) = 0.7
        traslapos(5) = 0.7
        traslapos(6) = 0.85
        traslapos(7) = 1.25
        traslapos(8) = 1.4
        traslapos(9) = 1.6
        traslapos(10) = 1.8
        traslapos(11) = 2
        traslapos(12) = 0.4
        traslapos(13) = 0.4
        traslapos(14) = 0.5
        traslapos(15) = 0.65
        traslapos(16) = 0.8
        traslapos(17) = 0.9
        traslapos(18) = 1.05
        traslapos(19) = 1.2
        traslapos(20) = 1.3
        traslapos(21) = 1.5

        ganchos(0) = 0.1
        ganchos(2) = 0.13
        ganchos(3) = 0.13
        ganchos(4) = 0.18
        ganchos(5) = 0.23
        ganchos(6) = 0.25
        ganchos(7) = 0.3
        ganchos(8) = 0.35
        ganchos(9) = 0.4
        ganchos(10) = 0.45
        ganchos(11) = 0.5


        ganchos135(2) = 0.08
        ganchos135(3) = 0.085
        ganchos135(4) = 0.11
        ganchos135(5) = 0.135
        ganchos135(6) = 0.16
        ganchos180(2) = 0.11
        ganchos180(3) = 0.13
        ganchos180(4) = 0.15
        ganchos180(5) = 0.17
        ganchos180(6) = 0.19

        ' Only even indices from 2 to 24 are set.
        NTipologias(2) = 1
        NTipologias(4) = 2
        NTipologias(6) = 2
        NTipologias(8) = 2
        NTipologias(10) = 2
        NTipologias(12) = 2
        NTipologias(14) = 2
        NTipologias(16) = 2
        NTipologias(18) = 2
        NTipologias(20) = 2
        NTipologias(22) = 2
        NTipologias(24) = 2

        RBarArea(2) = 0.32
        RBarArea(3) = 0.71
        RBarArea(4) = 1.29
        RBarArea(5) = 1.99
        RBarArea(6) = 2.84
        RBarArea(7) = 3.87
        RBarArea(8) = 5.1
        RBarArea(9) = 6.45
        RBarArea(10) = 8.19
        RBarArea(11) = 10.06

        NotacionRefuerzo1(2) = "2"
        NotacionRefuerzo1(3) = "3"
        NotacionRefuerzo1(4) = "4"
        NotacionRefuerzo1(5) = "5"
        NotacionRefuerzo1(6) = "6"
        NotacionRefuerzo1(7) = "7"
        NotacionRefuerzo1(8) = "8"
        NotacionRefuerzo1(9) = "9"
        NotacionRefuerzo1(10) = "10"
        NotacionRefuerzo1(11) = "11"

        ' Pairs bar numbers 2–11 with fractional-inch labels. The doubled quote puts an inch mark
        ' inside each string.
        NotacionRefuerzo2(2) = "1/4"""
        NotacionRefuerzo2(3) = "3/8"""
        NotacionRefuerzo2(4) = "1/2"""
        NotacionRefuerzo2(5) = "5/8"""
        NotacionRefuerzo2(6) = "3/4"""
        NotacionRefuerzo2(7) = "7/8"""
        NotacionRefuerzo2(8) = "1"""
        NotacionRefuerzo2(9) = "1-1/8"""
        NotacionRefuerzo2(10) = "1-1/4"""
        NotacionRefuerzo2(11) = "1-3/8"""

        NotacionRefuerzo(2) = "2"
        NotacionRefuerzo(3) = "3"
        NotacionRefuerzo(4) = "4"
        NotacionRefuerzo(5) = "5"
        NotacionRefuerzo(6) = "6"
        NotacionRefuerzo(7) = "7"
        NotacionRefuerzo(8) = "8"
        NotacionRefuerzo(9) = "9"
        NotacionRefuerzo(10) = "10"
        NotacionRefuerzo(11) = "11"
    End Sub

    Sub InfoAlturas(ByVal Mode1 As String, ByVal currentcell As Integer, ByVal RSender As Object, ByVal GSender As Object)
        Const delta As Double = 0.02
        AlturaFinal = 0
        PisoFinal = 1
        PisoFinal2 = 0
        UbicacionFinal = Nothing

        ' One slot per geometry row; slot 0 is the base, and slots from 1 up are filled from the
        ' grid's bottom row upward.
        ReDim alturas(GSender.RowCount - 1)
        ReDim alturasV(GSender.RowCount - 1)
        ReDim alturaAcumulada(GSender.RowCount - 1)
        ReDim fc_bars(GSender.RowCount - 1)
        ' These start with a single slot and are grown by ReDim Preserve as bars are found.
        ReDim Tausar(0)
        ReDim barras(0)
        ReDim Cantidad(0)

        OneLevelEven = False
        Dim n_current As Integer
        If Mode1 = "impar" Or Mode1 = "todos" Then
            n_current = 2
        ElseIf Mode1 = "par" Then
            n_current = 4
        End If

        Dim n_current_u As Integer
        If Mode1 = "todos" Then
            n_current_u = 2
        Else
            n_current_u = 4
        End If


        ' The late-bound + turns the two setting texts into numbers, because the left operand is a
        ' Double.
        alturaAcumulada(0) = 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text
        Dim k As Integer = GSender.RowCount - 1
        For i = 0 To GSender.RowCount - 2
            alturas(i + 1) = GSender.Rows(k).Cells(1).Value
            alturasV(i + 1) = GSender.Rows(k).Cells(2).Value
            alturaAcumulada(i + 1) = alturaAcumulada(i) + alturasV(i + 1) + alturas(i + 1)

            ' With the default 21.0, the later factor (21 / fc) ^ 0.5 is exactly 1.
            If FormularioPpal.Tr_fc.Checked Then
                fc_bars(i + 1) = GSender.Rows(k).Cells(3).Value
            Else
                fc_bars(i + 1) = 21.0
            End If
            k -= 1
        Next

        ' Counts nonzero bar cells upward from the bottom row. PisoFinal ends equal to that count,
        ' and UbicacionFinal takes column 1 of the row above the first empty one.
        k = CType(RSender, DataGridView).RowCount - 1
        For j = 0 To CType(RSender, DataGridView).RowCount - 2
            If CType(RSender, DataGridView).Rows(k).Cells(currentcell + 1).Value = Nothing Or CType(RSender, DataGridView).Rows(k).Cells(currentcell + 1).Value = 0 Then
                UbicacionFinal = CType(RSender, DataGridView).Rows(k - 1).Cells(1).Value
                PisoFinal -= 1
                Exit For
            End If
            PisoFinal += 1
            k -= 1
        Next

        ' The counting loop never reaches row 0, so an empty top row under a filled row 1 is
        ' handled here.
        If CType(RSender, DataGridView).Rows(0).Cells(currentcell + 1).Value = 0 And CType(RSender, DataGridView).Rows(1).Cells(currentcell + 1).Value <> 0 Then
            UbicacionFinal = CType(RSender, DataGridView).Rows(1).Cells(1).Value
        End If
        ' Rounds up to two rebar rows per level, e.g. PisoFinal 5 gives 3 and 4 gives 2.
        If PisoFinal Mod 2 = 0 Then
            PisoFinal2 = PisoFinal / 2
        Else
            PisoFinal2 = (PisoFinal - 1) / 2 + 1
        End If
        For i = 1 To PisoFinal2
            AlturaFinal = AlturaFinal + alturas(i) + alturasV(i)
        Next

        Dim jj As Integer = 1
        Dim h As Integer
        ' The bottom grid row supplies the first bar, with no splice length of its own.
        barras(jj - 1) = CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 1).Cells(currentcell + 1).Value
        Cantidad(jj - 1) = CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 1).Cells(currentcell).Value

        ' Each step needs the bar cells of rows i and i+1, and of their neighbours i-1 and i+2
        ' where they exist, to be nonzero. Otherwise the scan stops.
        For i = CType(RSender, DataGridView).RowCount - n_current To 0 Step -n_current_u
            If CType(RSender, DataGridView).Rows(i).Cells(currentcell + 1).Value = 0 Or CType(RSender, DataGridView).Rows(i + 1).Cells(currentcell + 1).Value = 0 Then
                Exit For
            End If
            If i <> 0 Then
                If CType(RSender, DataGridView).Rows(i - 1).Cells(currentcell + 1).Value = 0 Then Exit For
            End If
            If i <= CType(RSender, DataGridView).RowCount - 3 Then
                If CType(RSender, DataGridView).Rows(i + 2).Cells(currentcell + 1).Value = 0 Then Exit For
            End If

            ' Maps the grid row to a level index. With 8 rows, i = 6 gives h = 1 and i = 4 gives h
            ' = 2.
            If i Mod 2 = 0 Then
                h = (CType(RSender, DataGridView).RowCount - i) / 2
            Else
                h = (CType(RSender, DataGridView).RowCount - i + 1) / 2
            End If
            ReDim Preserve barras(UBound(barras) + 1)
            ReDim Preserve Cantidad(UBound(Cantidad) + 1)
            barras(jj) = CType(RSender, DataGridView).Rows(i).Cells(currentcell + 1).Value
            Cantidad(jj) = CType(RSender, DataGridView).Rows(i).Cells(currentcell).Value

            ReDim Preserve Tausar(UBound(Tausar) + 1)

            ' Splice length uses the longer lap of the two adjoining bars, scaled by level
            ' strength. For bars 5 then 6 at fc 21: 0.85 × 1 × ClaseTraslapoC + 0.02, i.e. 0.87
            ' when ClaseTraslapoC is 1.
            If traslapos(barras(jj)) > traslapos(barras(jj - 1)) Then
                Tausar(jj) = traslapos(barras(jj)) * (21 / fc_bars(h)) ^ 0.5 * ClaseTraslapoC + delta
            Else
                Tausar(jj) = traslapos(barras(jj - 1)) * (21 / fc_bars(h)) ^ 0.5 * ClaseTraslapoC + delta
            End If
            jj += 1
        Next

        'Determinar el tramo inferior:
        If CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 2).Cells(currentcell + 1).Value <> 0 And UBound(barras) = 0 Then
            ' Reached only when the scan added no bar but the second-lowest row has one. In odd or
            ' all mode, that row becomes the second bar, spliced at the first level's strength.
            If Mode1 = "impar" Or Mode1 = "todos" Then
                ReDim Preserve barras(UBound(barras) + 1)
                ReDim Preserve Cantidad(UBound(Cantidad) + 1)
                ReDim Preserve Tausar(UBound(Tausar) + 1)
                barras(1) = CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 2).Cells(currentcell + 1).Value
                Cantidad(1) = CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 2).Cells(currentcell).Value
                If traslapos(barras(1)) > traslapos(barras(0)) Then
                    Tausar(1) = traslapos(barras(1)) * (21 / fc_bars(1)) ^ 0.5 * ClaseTraslapoC + delta
                Else
                    ' jj is still 1 here, so both branches fill Tausar(1).
                    Tausar(jj) = traslapos(barras(0)) * (21 / fc_bars(1)) ^ 0.5 * ClaseTraslapoC + delta
                End If


            End If
        ElseIf CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 2).Cells(currentcell + 1).Value = 0 Then
            ' No second bar, but Tausar still gains a slot.
            ReDim Preserve Tausar(UBound(Tausar) + 1)

        End If

        ' Cantidad always ends one slot longer than the bars it describes.
        ReDim Preserve Cantidad(UBound(Cantidad) + 1)

        ' Fallback for a single bar outside "par" mode when row 1 has a quantity. jj is still 1,
        ' so slot 1 and level 1's strength are used.
        If UBound(barras) = 0 And Mode1 <> "par" And CType(RSender, DataGridView).Rows(1).Cells(currentcell).Value <> 0 Then
            ReDim barras(1)
            barras(1) = CType(RSender, DataGridView).Rows(CType(RSender, DataGridView).RowCount - 1).Cells(currentcell + 1).Value
            If barras(0) = 0 Then ReDim Tausar(1)
            If traslapos(barras(jj)) > traslapos(barras(jj - 1)) Then
                Tausar(jj) = traslapos(barras(jj)) * (21 / fc_bars(jj)) ^ 0.5 * ClaseTraslapoC + delta
            Else
                Tausar(jj) = traslapos(barras(jj - 1)) * (21 / fc_bars(jj)) ^ 0.5 * ClaseTraslapoC + delta
            End If
        ElseIf UBound(barras) = 0 And Mode1 = "par" Then
            ' Flags that even mode found no splice above the bottom bar.
            OneLevelEven = True
        End If
    End Sub
End Module
