' Builds the DXF output for one column or wall elevation by appending text to three shared
' buffers: block records to DxfHT, dimension blocks to DxfBlocks, and drawn entities to
' DxfEntities. Every emitted object takes the next number from the shared counter DXFid, and every
' dimension also takes DXFBlockId. A dimension is written as a record, a block and an entity in
' that order, so the three pieces share one block id. Floor heights come from the rows of
' FormularioPpal.ColGeomDG, walked upward from the base row. Once the frame is drawn, the method
' hands off to the stirrup, reinforcement and section routines.
Imports devDept.Geometry
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports devDept.Eyeshot.Translators
Partial Module VerticalDrawing


    ''' <summary>
    ''' Sx is the left x of the level column, and every box is placed relative to it. Nombre is the
    ''' title written in the top box. The method reads and advances DXFid and DXFBlockId, and it
    ''' sets XcajaR1, XcajaR2 and AnchoCajaEstribosVal for the drawing routines it calls at the end.
    ''' </summary>
    Public Sub DrawVerticalBoxAndBeams(Sx As Double, Nombre As String)
        '//Conditions
        'Sx= Col. reference plane general coord...
        'Draws: -Level indicator box
        '       -Hatch pattern
        '       -Initials
        '       -Level lines and captions above and below
        '       -Info. boxes (If Active)
        '       -Wall entities (If Active)

        Dim SectionGeomArray(,) As String 'XY coordinate array string
        ' Despite its name, this is the horizontal width of the reinforcement box, not a vertical
        ' size. It decides where the stirrup, supplementary and mesh columns begin.
        Dim BoxHeight As Double
        Dim TipoC As Integer = 0    'Counter variable to stablish the type correspondance
        Dim Xi As Double
        Dim Yi As Double
        Dim Xf As Double
        ' Yf is the running height of the current level. It starts at the bottom margin, so y = 0
        ' is the lower edge of every box.
        Dim Yf As Double = CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)
        Dim LS As Double  'Level Offset
        ' Holds four x,y pairs and is reused twice per level: first for the level marker polyline,
        ' then for the hatch rectangle.
        Dim LevHatch(7) As Double '11X,11Y,12X,12Y,13X,13y(Hatch Coords. array)
        Dim I1(2) As Double   'Boundary inflex point
        Dim L1(2) As Double   'Level Dim
        Dim L2(2) As Double   'Level Dim
        Dim L3(2) As Double   'Level Dim
        Dim DimPTS(7) As Double   'Entre pisos dimensions
        Dim BOXEStmp(7) As Double
        Dim EntreS As Double    'Distancia de piso a piso
        Dim Z1 As Object
        Dim AVM2 As String      'Temp. Reinforcement Note
        Dim AVS2 As String      'Temp. Reinforcement Note
        Dim AVMa() As String
        Dim AVSa() As String
        Dim AVgeoma() As String
        Dim SectionCoordsA() As String
        Dim DimT As String
        Dim SectionNsplice As String
        Dim SectionNmaterial As String
        Dim NOTAdim As String
        Dim aN As Double
        Dim ListCount As Integer = 0
        Dim FilaRef As Integer = 0
        ' One note string per layer index. Index k is written beside the k-th storey pair above
        ' the base, through FilaRef in the main loop.
        Dim AOUTm() As String
        Dim AOUTs() As String
        ReDim AOUTm(0), AOUTs(0)


        ' Anchos de Cajas
        AnchoCajaEstribosVal = CDbl(Settings.AnchoCajaEstribosTB.Value)
        ' SysVar(16) works as a verbose flag that echoes each drawing stage to the console.
        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Start Vertical Drawing" & vbCrLf)

        ' A non-empty Av_Vertical(1, ColumnIndex) switches the whole method into wall mode; the
        ' same test repeats throughout to choose columns, boxes and titles.
        If Av_Vertical(1, ColumnIndex) <> "" Then  'There are walls
            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Wall Detected" & vbCrLf)
            AnchoCajaEstribosVal = CDbl(Settings.AnchoCajaSUPLMTB.Value)
            For Each N In WallsToDraw
                ' This first split of row 7 is used only to size the note arrays; AVSa is
                ' overwritten from row 22 a few lines below.
                AVSa = Split(Av_Vertical(7, N), ",")    'Spaliced Layers Location
                AVgeoma = Split(Av_Vertical(6, N), ",")    'Location in x Layers
                ' The arrays start with one slot, so the first wall always resizes them and later
                ' walls only enlarge them. Preserve keeps text already appended by earlier walls.
                If UBound(AOUTm) = 0 Then
                    ReDim Preserve AOUTm(UBound(AVSa)), AOUTs(UBound(AVSa))       'Ajuste dinámico de tamaño
                End If
                If UBound(AVSa) > UBound(AOUTm) Then
                    ReDim Preserve AOUTm(UBound(AVSa)), AOUTs(UBound(AVSa))     'Ajuste dinámico de tamaño
                End If
                AVMa = Split(Av_Vertical(21, N), ",")   'Main Layers
                AVSa = Split(Av_Vertical(22, N), ",")   'Spliced Layers
                'Layer Text add
                DimT = Settings.NotacionDiamTB.Text
                ' Bounded by the note arrays, but stops early when this wall has fewer spliced
                ' layers than the largest wall seen so far.
                For I2 As Integer = 0 To UBound(AOUTs)
                    If I2 > UBound(AVSa) Then Exit For    'If the number of layers don't match the loop is broken
                    If AVSa(I2) <> "" Then
                        SectionCoordsA = Split(AVSa(I2), "_")

                        If SectionCoordsA(1) <> "" Then

                            ' The bar count is the layer length from AVgeoma less 0.1, divided by
                            ' the spacing and rounded. For example, a length of 2.1 with spacing
                            ' 0.2 gives (2.1 - 0.1) / 0.2 = 10. The diameter is read from the
                            ' Settings.DG row whose index is field 1 of the entry.
                            AOUTs(I2) &= CStr(Round((CDbl(AVgeoma(2 * I2 + 1)) - 0.1) / CDbl(SectionCoordsA(2)), 0)) & DimT & Settings.DG.Rows(SectionCoordsA(1)).Cells(1).Value & Settings.IndicativoSeparacionEstribosTB.Text & SectionCoordsA(2)

                            ' Field 0 of an entry equal to 2 marks a double layer.
                            If CDbl(SectionCoordsA(0)) = 2 Then AOUTs(I2) &= " (2 CAPAS)"
                            ' Adds a letter tag per wall in WallsToDraw order: ListCount 0 gives
                            ' "A" (char 65), 1 gives "B", and so on.
                            AOUTs(I2) &= " (" & Convert.ToChar(ListCount + 65) & ")"
                            ' "\P" is the MTEXT paragraph break. It separates the notes of
                            ' successive walls, and it is left off after the last wall.
                            If ListCount + 1 < WallsToDraw.Count Then AOUTs(I2) &= "\P"
                        End If
                    End If
                Next
                For I2 As Integer = 0 To UBound(AOUTm)
                    If I2 > UBound(AVMa) Then Exit For    'If the number of layers don't match the loop is broken
                    If AVMa(I2) <> "" Then
                        SectionCoordsA = Split(AVMa(I2), "_")

                        If SectionCoordsA(1) <> "" Then
                            ' Main-layer notes use field 1 of the entry as written, with no count
                            ' computed.
                            AOUTm(I2) &= SectionCoordsA(1)

                            If CDbl(SectionCoordsA(0)) = 2 Then AOUTm(I2) &= " (2 CAPAS)"
                            AOUTm(I2) &= " (" & Convert.ToChar(ListCount + 65) & ")"
                            If ListCount + 1 < WallsToDraw.Count Then AOUTm(I2) &= "\P"
                        End If
                    End If
                Next

                ListCount += 1
            Next
            ' The box is one typology width wider than the typology count, e.g. a width setting of
            ' 0.5 with 3 wall typologies gives 0.5 × (3 + 1) = 2.0.
            BoxHeight = CDbl(Settings.SBVerticalesTB.Value * (TipologiasMuro.Count + 1)) ''''''''' Start situation  ON The BOX...
            AVMa = Split(Av_Vertical(21, ColumnIndex), ",")   'Main Layers
            AVSa = Split(Av_Vertical(22, ColumnIndex), ",")   'Spliced Layers
        Else    'There isn't walls
            BoxHeight = CDbl(Settings.SBVerticalesTB.Value * (MaxNumTipCol + 1)) ''''''''' Start situation  ON The BOX...
        End If

        ' Only columns get the extra width for stirrups drawn in the centre; walls always keep a
        ' separate stirrup column to the right.
        If Settings.ESTRIBOSCENTROCB.Checked = True And Av_Vertical(1, ColumnIndex) = "" Then
            BoxHeight += AnchoCajaEstribosVal
        End If
        ' Layout left to right: level column from Sx to Sx + CNiv, a gap, then the reinforcement
        ' box from XcajaR1 to XcajaR2.
        XcajaR1 = Sx + Settings.CNiv.Value + Settings.EspacioCajasTB.Value
        XcajaR2 = XcajaR1 + BoxHeight

        ' Walks the grid from the last row upward. The last row is the base; each later pass takes
        ' rows I (upper) and I + 1 (lower) as one storey pair. Grid lengths are divided by
        ' IDUnitsConv(0) before they are used as drawing units.
        For I = FormularioPpal.ColGeomDG.RowCount - 1 To 0 Step -2   '''' ALL AVs are stored...   - 1 For base extension
            If I = FormularioPpal.ColGeomDG.RowCount - 1 Then
                If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Foundation dim..." & vbCrLf)
                ' Base pass: Yf rises by the base length. For example, a bottom margin of 0.3 and
                ' a base of 1.0 give Yf = 1.3 and a dimension from 0.3 to 1.3.
                Yf = Yf + FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)
                I1(0) = Sx + Settings.CNiv.Value
                ' I1 and L1 are the dimension's bottom and top points at the right edge of the
                ' level column; L2 places the text at 0.76 of the column width, midway up.
                I1(1) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)
                L1(0) = Sx + Settings.CNiv.Value
                L1(1) = Yf
                L2(0) = Sx + Settings.CNiv.Value * 0.76
                L2(1) = (I1(1) + L1(1)) / 2
                ' Each dimension is a record, a block and an entity. DXFid advances by 1, 14 and 1
                ' to leave room for the sub-entities inside the block, then DXFBlockId moves on so
                ' the next dimension does not reuse the block.
                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid += 1
                ' The rounded height is formatted with the user's numeric format string from
                ' RedondeoTB, and that text becomes the dimension label.
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, I1, L1, L2, False, Math.Round(L1(1) - I1(1), 2).ToString(Settings.RedondeoTB.Text), Maintextheight, False))
                DXFid += 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, I1, L1, L2, "", EscalaGeneral))
                DXFid += 1
                DXFBlockId += 1
            Else


                ' A storey pass raises Yf by both rows, so Yf becomes the top of row I. For
                ' example, rows of 0.5 (lower) and 3.0 (upper) above Yf = 1.3 give Yf = 4.8.
                Yf = Yf + (FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value + FormularioPpal.ColGeomDG.Rows(I + 1).Cells(1).Value) / IDUnitsConv(0)   'End of the first part

            End If


            If I < FormularioPpal.ColGeomDG.RowCount - 1 Then
                If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Level Dim" & vbCrLf)
                ' Boundary between the lower and upper rows of the pair, drawn at Yf minus row I,
                ' i.e. 1.8 in the example, across the reinforcement box.
                DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, XcajaR1, Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0), XcajaR1 + BoxHeight, Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)))
                DXFid += 1
                If Settings.CAJANIVELESCB.Checked = True Then
                    DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, Sx, Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0), Sx + Settings.CNiv.Value, Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)))
                    DXFid += 1
                End If
                ' Upper dimension of the pair: from the boundary to Yf, e.g. 1.8 to 4.8, labelled
                ' 3.
                I1(0) = Sx + Settings.CNiv.Value
                I1(1) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)
                L1(0) = Sx + Settings.CNiv.Value
                L1(1) = Yf
                L2(0) = Sx + Settings.CNiv.Value * 0.76
                L2(1) = (I1(1) + L1(1)) / 2

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid += 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, I1, L1, L2, False, Math.Round(L1(1) - I1(1), 2).ToString(Settings.RedondeoTB.Text), Maintextheight, False))
                DXFid += 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, I1, L1, L2, "", EscalaGeneral))
                DXFid += 1
                DXFBlockId += 1
                ' The x values are kept, so the same points are moved down to span the lower row:
                ' Yf - row I - row I+1 up to the boundary, e.g. 1.3 to 1.8.
                I1(1) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0) - FormularioPpal.ColGeomDG.Rows(I + 1).Cells(1).Value / IDUnitsConv(0)
                L1(1) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)
                L2(1) = (I1(1) + L1(1)) / 2


                ' Only for the first pair above the base: a positive EntreS inserts a separate
                ' dimension of that height at the bottom of the lower row. The lower row's
                ' dimension then starts EntreS higher.
                If I = FormularioPpal.ColGeomDG.RowCount - 3 Then
                    If Settings.EntreS.Value > 0 Then
                        ' The shift happens before LL1 is computed, so LL1 lands back at the
                        ' original bottom and the extra dimension spans exactly EntreS.
                        I1(1) += Settings.EntreS.Value
                        Dim LL1(2) As Double  'Level Dim
                        Dim LL2(2) As Double  'Level Dim


                        LL1(0) = I1(0)
                        LL1(1) = I1(1) - CDbl(Settings.EntreS.Value)
                        LL2(1) = (I1(1) + LL1(1)) / 2
                        LL2(0) = Sx + Settings.CNiv.Value * 0.76

                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                        DXFid += 1
                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, LL1, I1, LL2, False, Math.Round(I1(1) - LL1(1), 2).ToString(Settings.RedondeoTB.Text), Maintextheight, False))
                        DXFid += 14
                        DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, LL1, I1, LL2, "", EscalaGeneral))
                        DXFid += 1
                        DXFBlockId += 1

                        ''End of section boundary line
                        DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, Sx, LL1(1) + Settings.EntreS.Value, Sx + Settings.CNiv.Value, LL1(1) + Settings.EntreS.Value))
                        DXFid += 1

                        DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, XcajaR1, LL1(1) + Settings.EntreS.Value, XcajaR2, LL1(1) + Settings.EntreS.Value))
                        DXFid += 1

                    End If

                End If
                ' Draws the lower-row dimension with I1, L1 and L2 as set above, including any
                ' EntreS shift.
                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid += 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, I1, L1, L2, False, Math.Round(L1(1) - I1(1), 2).ToString(Settings.RedondeoTB.Text), Maintextheight, False))
                DXFid += 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, I1, L1, L2, "", EscalaGeneral))
                DXFid += 1
                DXFBlockId += 1
            End If

            ' Cell 0 of the row holds the level caption printed at this level's line.
            Z1 = FormularioPpal.ColGeomDG.Rows(I).Cells(0).Value
            ' On the base row the marker and caption are raised by EntreS; every other level uses
            ' its own Yf.
            If I = FormularioPpal.ColGeomDG.RowCount - 1 Then
                aN = CDbl(Settings.EntreS.Value)
            Else
                aN = 0
            End If
            If Settings.IndicadorNivelCB.Checked = True Then ''' Level Text Indicator Box
                If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Level indicator" & vbCrLf)
                ' The first three points form a downward marker with its apex on the level line at
                ' Sx + 0.27. The fourth point sets whether a horizontal tail runs out to Sx +
                ' 1.13.
                LevHatch(0) = Sx + 0.39
                LevHatch(1) = Yf + 0.23 + aN
                LevHatch(2) = Sx + 0.27
                LevHatch(3) = Yf + aN
                LevHatch(4) = Sx + 0.16
                LevHatch(5) = Yf + 0.23 + aN
                LevHatch(6) = Sx + 0.16 + 0.97
                LevHatch(7) = Yf + 0.23 + aN
                ' When text is not above the marker, the fourth point returns to the first, which
                ' closes the marker, and the caption goes to its right. Otherwise the tail stays
                ' and the caption sits above it.
                If Settings.TextoNivelSobreIndicador.Checked = False Then
                    LevHatch(6) = Sx + 0.39
                    DxfEntities.AppendText(DXF.Text(DXFid, textlayer, Sx + 0.45, Yf + 0.05 + aN, Maintextheight, Z1, 0, TextStyle))
                    DXFid += 1
                Else
                    DxfEntities.AppendText(DXF.Text(DXFid, textlayer, Sx + 0.18, Yf + 0.41 + aN, Maintextheight, Z1, 0, TextStyle))
                    DXFid += 1
                End If
                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Boxlayer, LevHatch, False, 0))
                DXFid += 1
            Else
                DxfEntities.AppendText(DXF.Text(DXFid, textlayer, Sx + 0.18, Yf + 0.1 + aN, Maintextheight, Z1, 0, TextStyle))
                DXFid += 1
            End If
            If Settings.HatchPisoCB.Checked = True Then  'Hatch
                '''''''''' Get new data....
                LevHatch(0) = XcajaR1
                LevHatch(1) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)
                LevHatch(2) = XcajaR1 + BoxHeight
                LevHatch(3) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0)
                LevHatch(4) = XcajaR1 + BoxHeight
                LevHatch(5) = Yf
                LevHatch(6) = XcajaR1
                LevHatch(7) = Yf
                ' On the base row the hatch drops by the bottom margin, which brings it down to y
                ' = 0 (Yf - base - margin = 0).
                If I = FormularioPpal.ColGeomDG.RowCount - 1 Then
                    LevHatch(1) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0) - Settings.BordeinferiorAlRefuerzoUD.Value
                    LevHatch(3) = Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0) - Settings.BordeinferiorAlRefuerzoUD.Value
                End If
                DxfEntities.AppendText(DXF.HatchSQ(DXFid, hatchlayer, patternName, LevHatch))
                DXFid += 1
            End If

            ' Level lines at Yf across both the level column and the reinforcement box; together
            ' with the boundary lines these divide the boxes into storeys.
            DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, Sx, Yf, Sx + Settings.CNiv.Value, Yf)) ''''' Level line
            DXFid += 1

            DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, XcajaR1, Yf, XcajaR2, Yf)) ''''' Level line
            DXFid += 1
            ' With walls and the mesh box enabled, the level line continues across the stirrup,
            ' supplementary and mesh columns.
            If Av_Vertical(1, ColumnIndex) <> "" And Settings.CAJADEMallasCB.Checked = True Then
                DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, XcajaR2, Yf, XcajaR2 + AnchoCajaEstribosVal + CDbl(Settings.AnchoCajaMallasTB.Value) + CDbl(Settings.AnchoCajaSUPLMTB.Value), Yf)) ''''' Level line
                DXFid += 1

            End If
            ' Wall notes are placed only on storey passes, centred on the lower row of the pair.
            ' AOUTs goes in the supplementary column and AOUTm in the mesh column, each wrapped to
            ' 98% of its column width. FilaRef advances once per pair to select the matching
            ' layer.
            If Av_Vertical(1, ColumnIndex) <> "" And I <> FormularioPpal.ColGeomDG.RowCount - 1 Then
                If AOUTs(FilaRef) <> "" Then
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, XcajaR1 + BoxHeight + AnchoCajaEstribosVal + CDbl(Settings.AnchoCajaSUPLMTB.Value) * 0.5, Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0) - (FormularioPpal.ColGeomDG.Rows(I + 1).Cells(1).Value / IDUnitsConv(0)) / 2, ScdryTextHeight, CDbl(Settings.AnchoCajaSUPLMTB.Value) * 0.98, AOUTs(FilaRef), TextStyle))
                    DXFid += 1
                End If
                If AOUTm(FilaRef) <> "" Then
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, XcajaR1 + BoxHeight + AnchoCajaEstribosVal + CDbl(Settings.AnchoCajaSUPLMTB.Value) + CDbl(Settings.AnchoCajaMallasTB.Value) * 0.5, Yf - FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0) - (FormularioPpal.ColGeomDG.Rows(I + 1).Cells(1).Value / IDUnitsConv(0)) / 2, ScdryTextHeight, CDbl(Settings.AnchoCajaMallasTB.Value) * 0.98, AOUTm(FilaRef), TextStyle))
                    DXFid += 1
                End If
                FilaRef += 1
            End If
        Next
        ' The level column box runs from y = 0 to the title baseline, which sits
        ' DistanciaATitulosUD above the final Yf.
        If Settings.CAJANIVELESCB.Checked = True Then ''''' Level Box
            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Level Box" & vbCrLf)
            BOXEStmp(0) = Sx
            BOXEStmp(1) = 0
            BOXEStmp(2) = Sx + Settings.CNiv.Value
            BOXEStmp(3) = 0
            BOXEStmp(4) = Sx + Settings.CNiv.Value
            BOXEStmp(5) = Yf + Settings.DistanciaATitulosUD.Value
            BOXEStmp(6) = Sx
            BOXEStmp(7) = Yf + Settings.DistanciaATitulosUD.Value
            'BOX + Edges...
            If Settings.CajaRefuerzoCB.Checked = True And Settings.CAJAINFOCB.Checked Then
                DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, Sx, BOXEStmp(5), Sx + Settings.CNiv.Value, BOXEStmp(5)))
                DXFid += 1
                BOXEStmp(5) = Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value
                BOXEStmp(7) = Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, Sx + Settings.CNiv.Value / 2, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, BoxHeight * 0.8, "NIVELES", TextStyle))
                DXFid += 1
            End If
            DxfEntities.AppendText(DXF.LWpolyline(DXFid, Boxlayer, BOXEStmp, True, 0))
            DXFid += 1
        End If
        ' BOXEStmp starts as the bare reinforcement box. Each extra column below first draws its
        ' left divider, then widens the right edge (points 2 and 4), so the final closed polyline
        ' encloses every column.
        If Settings.CajaRefuerzoCB.Checked = True Then  'BOX
            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Reinf. Box" & vbCrLf)
            BOXEStmp(0) = XcajaR1
            BOXEStmp(1) = 0
            BOXEStmp(2) = XcajaR1 + BoxHeight
            BOXEStmp(3) = 0
            BOXEStmp(4) = XcajaR1 + BoxHeight
            BOXEStmp(5) = Yf + Settings.DistanciaATitulosUD.Value
            BOXEStmp(6) = XcajaR1
            BOXEStmp(7) = Yf + Settings.DistanciaATitulosUD.Value
            ' Each divider reaches into the header band when the info box is on, so column titles
            ' get their own cells.
            If Settings.CAJAESTRIBOSCB.Checked = True Or Av_Vertical(1, ColumnIndex) <> "" Then
                If Settings.CAJAINFOCB.Checked Then
                    DxfEntities.AppendText(DXF.Line(DXFid, Boxlayer, BOXEStmp(2), BOXEStmp(3), BOXEStmp(2), Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value))
                    DXFid += 1
                Else
                    DxfEntities.AppendText(DXF.Line(DXFid, Boxlayer, BOXEStmp(2), BOXEStmp(3), BOXEStmp(2), BOXEStmp(5)))
                    DXFid += 1
                End If
                BOXEStmp(2) += AnchoCajaEstribosVal
                BOXEStmp(4) += AnchoCajaEstribosVal
            End If
            ' Wall columns in order: supplementary, then mesh. The divider before the mesh column
            ' is skipped in header mode when the mesh width is 0.
            If Av_Vertical(1, ColumnIndex) <> "" And Settings.CAJADEMallasCB.Checked = True Then
                If Settings.CAJAINFOCB.Checked Then
                    DxfEntities.AppendText(DXF.Line(DXFid, Boxlayer, BOXEStmp(2), BOXEStmp(3), BOXEStmp(2), Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value))
                    DXFid += 1
                Else
                    DxfEntities.AppendText(DXF.Line(DXFid, Boxlayer, BOXEStmp(2), BOXEStmp(3), BOXEStmp(2), BOXEStmp(5)))
                    DXFid += 1

                End If

                BOXEStmp(2) += CDbl(Settings.AnchoCajaSUPLMTB.Value)
                BOXEStmp(4) += CDbl(Settings.AnchoCajaSUPLMTB.Value)
                If Settings.CAJAINFOCB.Checked Then
                    If Settings.AnchoCajaMallasTB.Value > 0 Then
                        DxfEntities.AppendText(DXF.Line(DXFid, Boxlayer, BOXEStmp(2), BOXEStmp(3), BOXEStmp(2), Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value))
                        DXFid += 1
                    End If
                Else
                    DxfEntities.AppendText(DXF.Line(DXFid, Boxlayer, BOXEStmp(2), BOXEStmp(3), BOXEStmp(2), BOXEStmp(5)))
                    DXFid += 1

                End If

                BOXEStmp(2) += CDbl(Settings.AnchoCajaMallasTB.Value)
                BOXEStmp(4) += CDbl(Settings.AnchoCajaMallasTB.Value)
            End If
            ' The line at the title baseline separates the body from the header; the polyline top
            ' is then raised to the header height.
            If Settings.CAJAINFOCB.Checked Then
                If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Info. Box" & vbCrLf)
                DxfEntities.AppendText(DXF.Line(DXFid, HatchBoundaryLayer, BOXEStmp(0), BOXEStmp(5), BOXEStmp(2), BOXEStmp(5)))
                DXFid += 1
                BOXEStmp(5) = Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value
                BOXEStmp(7) = Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value
                If Settings.CAJAESTRIBOSCB.Checked = True Or Av_Vertical(1, ColumnIndex) <> "" Then
                    ' Columns get a plain "ESTRIBOS" text rotated 75 degrees near the stirrup
                    ' column, while walls get a centred MTEXT title.
                    If Av_Vertical(1, ColumnIndex) = "" Then
                        DxfEntities.AppendText(DXF.Text(DXFid, textlayer, XcajaR1 + BoxHeight + AnchoCajaEstribosVal * 0.4, Yf + Settings.DistanciaATitulosUD.Value + 0.2, Maintextheight, "ESTRIBOS", 75, TextStyle))
                        DXFid += 1
                    Else
                        DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, XcajaR1 + BoxHeight + AnchoCajaEstribosVal * 0.5, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, 1, "ESTRIBOS", TextStyle))
                        DXFid += 1
                    End If
                End If
                If Settings.CAJADEMallasCB.Checked = True And Av_Vertical(1, ColumnIndex) <> "" Then
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, XcajaR1 + BoxHeight + AnchoCajaEstribosVal + CDbl(Settings.AnchoCajaSUPLMTB.Value) * 0.5, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, 1, "SUPLEMENTARIO", TextStyle))
                    DXFid += 1
                    If Settings.AnchoCajaMallasTB.Value > 0 Then
                        DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, XcajaR1 + BoxHeight + AnchoCajaEstribosVal + CDbl(Settings.AnchoCajaSUPLMTB.Value) + CDbl(Settings.AnchoCajaMallasTB.Value) * 0.5, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, 1, "MALLAS", TextStyle))
                        DXFid += 1

                    End If

                End If
                ' In header mode the name is centred over the main box width only, wrapped to 95%
                ' of it, beside the column titles.
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, XcajaR1 + BoxHeight / 2, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, BoxHeight * 0.95, Nombre, TextStyle))
                DXFid += 1
            Else
                ' Without a header, the name is centred between Sx and the current right edge, so
                ' it spans the level column too.
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, (Sx + BOXEStmp(2)) / 2, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, (BOXEStmp(2) - Sx) * 0.95, Nombre, TextStyle))
                DXFid += 1
            End If
            DxfEntities.AppendText(DXF.LWpolyline(DXFid, Boxlayer, BOXEStmp, True, 0))
            DXFid += 1

        End If

        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Drawing boxes..." & vbCrLf)

        ' With neither box drawn, only a header strip is built from Sx to the right edge at title
        ' height. The name is always written; the strip's outline appears only when the info box
        ' is on.
        If Settings.CAJANIVELESCB.Checked = False And Settings.CajaRefuerzoCB.Checked = False Then
            BOXEStmp(0) = Sx
            BOXEStmp(1) = Yf + Settings.DistanciaATitulosUD.Value
            BOXEStmp(2) = XcajaR1 + BoxHeight
            BOXEStmp(3) = Yf + Settings.DistanciaATitulosUD.Value
            BOXEStmp(4) = XcajaR1 + BoxHeight
            BOXEStmp(5) = Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value
            BOXEStmp(6) = Sx
            BOXEStmp(7) = Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value
            If Settings.CAJAESTRIBOSCB.Checked = True Or Av_Vertical(1, ColumnIndex) <> "" Then
                BOXEStmp(2) += AnchoCajaEstribosVal
                BOXEStmp(4) += AnchoCajaEstribosVal
            End If
            If Settings.CAJAINFOCB.Checked Then
                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Boxlayer, BOXEStmp, True, 0))
                DXFid += 1
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, (BOXEStmp(0) + BOXEStmp(2)) / 2, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, BoxHeight * 0.8, Nombre, TextStyle))
                DXFid += 1
            Else
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, (Sx + BOXEStmp(2)) / 2, Yf + Settings.DistanciaATitulosUD.Value + Settings.AlturaCajaSuperiorUD.Value / 2, titletextheight, (BOXEStmp(2) - Sx) * 0.8, Nombre, TextStyle))
                DXFid += 1
            End If
        End If

        ''''''''' Dimensions

        Xf = XcajaR1 + BoxHeight
        ' Xf becomes the outer right edge of all reinforcement columns; the material and section
        ' dimensions are placed from it when the right-side options are set.
        If Settings.CAJAESTRIBOSCB.Checked = True Or Av_Vertical(1, ColumnIndex) <> "" Then
            Xf += AnchoCajaEstribosVal
        End If
        If Av_Vertical(1, ColumnIndex) <> "" Then Xf += CDbl(Settings.AnchoCajaMallasTB.Value) + CDbl(Settings.AnchoCajaSUPLMTB.Value)
        ' Both trackers start from the first pair above the base (row RowCount - 2), so the first
        ' pass never sees a change and emits no dimension.
        Dim LastValueSect As String = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 2).Cells(3).Value    ''''' Seccion
        Dim LastValueMaterialFy As String = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 2).Cells(2).Value    ''''Material
        ' All four accumulators start at the top of the base, i.e. base length plus bottom margin.
        ' Yi marks where the current material or section run began, and Yf marks pair tops.
        Dim YfMaterialAcumulado As Double = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0) + Settings.BordeinferiorAlRefuerzoUD.Value
        Dim YiMaterialAcumulado As Double = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0) + Settings.BordeinferiorAlRefuerzoUD.Value
        Dim YfSectionAcumulado As Double = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0) + Settings.BordeinferiorAlRefuerzoUD.Value
        Dim YiSectionAcumulado As Double = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0) + Settings.BordeinferiorAlRefuerzoUD.Value

        Dim DimCoodsInf(2) As Double
        Dim DimCoodsMed(2) As Double
        Dim DimCoodsSup(2) As Double
        Dim Dim2Mtext(2) As Double
        Dim Dim2CoodsInf(2) As Double
        Dim Dim2CoodsMed(2) As Double
        Dim DimCont As Integer = 1
        Dim SectionNmaterialCopy As String
        Dim SectionCoordsA2() As String

        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Dimensions..." & vbCrLf)

        ' Makes sure WallsToDraw holds at least one entry once this method returns.
        If WallsToDraw.Count = 0 Then WallsToDraw.Add(1)


        ' Material dimensions go either on the right edge with text offset outward, or on the left
        ' edge at Sx with text offset the other way; the section options work the same way.
        If Settings.MaterialDerRB.Checked = True Then

            DimCoodsInf(0) = Xf
            Dim2CoodsInf(0) = Xf
            Dim2Mtext(0) = Xf + Settings.DistanciaCotaMaterialUD.Value  'Cota mat
        Else
            DimCoodsInf(0) = Sx
            Dim2CoodsInf(0) = Sx
            Dim2Mtext(0) = Sx - Settings.DistanciaCotaMaterialUD.Value  'Cota mat
        End If

        If Settings.SeccionDerRB.Checked = True Then
            Dim2CoodsMed(0) = Xf
            DimCoodsMed(0) = Xf
            DimCoodsSup(0) = Xf + Settings.DistanciaCotaSeccionUD.Value 'Cota sec
        Else
            Dim2CoodsMed(0) = Sx
            DimCoodsMed(0) = Sx
            DimCoodsSup(0) = Sx - Settings.DistanciaCotaSeccionUD.Value 'Cota sec
        End If


        For I = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2 '' Columnas Para Esquemas
            ' YfMaterialAcumulado becomes the top of this pair, while YfSectionAcumulado still
            ' holds the previous pair's top until it is updated at the end of the pass.
            YfMaterialAcumulado += FormularioPpal.ColGeomDG.Rows(I).Cells(1).Value / IDUnitsConv(0) + FormularioPpal.ColGeomDG.Rows(I - 1).Cells(1).Value / IDUnitsConv(0)
            ' Rounding both sides to 3 decimals keeps tiny differences from breaking a material
            ' run; a change closes the run that ended at the previous pair's top.
            If Round(FormularioPpal.ColGeomDG.Rows(I).Cells(2).Value, 3) <> Round(CDbl(LastValueMaterialFy), 3) Then
                ' Any unit containing "kg/cm" is printed as "kg/cm2"; other units are appended as
                ' stored.
                If InStr(IDUnits(5), "kg/cm") > 0 Then
                    NOTAdim = LastValueMaterialFy & "kg/cm2"
                Else
                    NOTAdim = LastValueMaterialFy & IDUnits(5)
                End If
                ' DimCont was increased once per pair, including this new pair, so one decrement
                ' gives the number of pairs in the run just closed.
                DimCont -= 1
                If Settings.CotaMaterialCantidadTB.Text <> "" Then
                    ' The last character is dropped and the text is split at "(" to form singular
                    ' and plural labels. For example, "NIVEL(ES)" becomes "NIVEL" and "ES", giving
                    ' "(1 NIVEL)" or "(3 NIVELES)".
                    Dim SectionNmaterialCopy2 As String = Settings.CotaMaterialCantidadTB.Text.Remove(Settings.CotaMaterialCantidadTB.Text.Length - 1)
                    Dim ANT1 As String() = Split(SectionNmaterialCopy2, "(")
                    If UBound(ANT1) >= 1 Then
                        If DimCont = 1 Then
                            NOTAdim &= "\P(" & DimCont & " " & ANT1(0) & ")"
                        ElseIf DimCont > 1 Then
                            NOTAdim &= "\P(" & DimCont & " " & ANT1(0) & ANT1(1) & ")"

                        End If
                    End If
                End If
                ' The closed material run spans from its start up to the previous pair's top.
                DimCoodsInf(1) = YiMaterialAcumulado
                Dim2CoodsInf(1) = YfSectionAcumulado
                Dim2Mtext(1) = (YiMaterialAcumulado + YfSectionAcumulado) / 2
                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid += 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, DimCoodsInf, Dim2CoodsInf, Dim2Mtext, False, NOTAdim, Maintextheight, False))
                DXFid += 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, DimCoodsInf, Dim2CoodsInf, Dim2Mtext, NOTAdim, EscalaGeneral))
                DXFid += 1
                DXFBlockId += 1
                ' The new run starts at the previous pair's top, which is where the old run ended,
                ' so dimensions chain without gaps. DimCont restarts at 1 and reaches 2 at the end
                ' of the pass.
                LastValueMaterialFy = FormularioPpal.ColGeomDG.Rows(I).Cells(2).Value
                YiMaterialAcumulado = YfSectionAcumulado
                DimCont = 1
            End If
            ' Section dimensions are grouped only for columns; walls get their section dimensions
            ' from WallSections below.
            If Av_Vertical(1, ColumnIndex) = "" Then
                If FormularioPpal.ColGeomDG.Rows(I).Cells(3).Value <> LastValueSect Then



                    ' The second space-separated token of the section text decides the label. A
                    ' token with "x" keeps its first two parts, e.g. "30x60". A token with "ɸ"
                    ' keeps the part after the symbol. Anything else is labelled "Personalizada".
                    SectionCoordsA2 = Split(LastValueSect, " ")
                    If InStr(SectionCoordsA2(1), "x") > 0 Then
                        Dim SectionNsplice2 As String() = Split(SectionCoordsA2(1), "x")
                        SectionNsplice = SectionNsplice2(0) & "x" & SectionNsplice2(1)
                    ElseIf InStr(SectionCoordsA2(1), "ɸ") > 0 Then
                        Dim SectionNsplice2 As String() = Split(SectionCoordsA2(1), "ɸ")
                        SectionNsplice = "ɸ" & SectionNsplice2(1)
                    Else
                        SectionNsplice = "Personalizada"
                    End If
                    If Settings.ParentesisSectionCB.Checked = True Then
                        NOTAdim = "(" & SectionNsplice & ")"
                    Else
                        NOTAdim = SectionNsplice
                    End If
                    ' An optional prefix goes on its own MTEXT line above the section label.
                    If Settings.IndicativoSeccionTB.Text <> "" Then NOTAdim = Settings.IndicativoSeccionTB.Text & "\P" & NOTAdim
                    DimCoodsMed(1) = YiSectionAcumulado
                    Dim2CoodsMed(1) = YfSectionAcumulado
                    DimCoodsSup(1) = (YiSectionAcumulado + YfSectionAcumulado) / 2


                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid += 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, False, NOTAdim, Maintextheight, False))
                    DXFid += 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, NOTAdim, EscalaGeneral))
                    DXFid += 1
                    DXFBlockId += 1
                    LastValueSect = FormularioPpal.ColGeomDG.Rows(I).Cells(3).Value
                    YiSectionAcumulado = YfSectionAcumulado

                End If
            End If
            ' The pair ending at row 1 closes whatever material run (and, for columns, section
            ' run) is still open, up to this pair's top. DimCont here already counts this pair.
            If I = 1 Then
                If InStr(IDUnits(5), "kg/cm") > 0 Then
                    NOTAdim = LastValueMaterialFy & "kg/cm2"
                Else
                    NOTAdim = LastValueMaterialFy & IDUnits(5)
                End If
                If Settings.CotaMaterialCantidadTB.Text <> "" Then
                    Dim SectionNmaterialCopy2 As String = Settings.CotaMaterialCantidadTB.Text.Remove(Settings.CotaMaterialCantidadTB.Text.Length - 1)
                    Dim ANT1 As String() = Split(SectionNmaterialCopy2, "(")
                    If UBound(ANT1) >= 1 Then
                        If DimCont = 1 Then
                            NOTAdim &= "\P(" & DimCont & " " & ANT1(0) & ")"
                        ElseIf DimCont > 1 Then
                            NOTAdim &= "\P(" & DimCont & " " & ANT1(0) & ANT1(1) & ")"
                        End If
                    End If
                End If

                DimCoodsInf(1) = YiMaterialAcumulado
                Dim2CoodsInf(1) = YfMaterialAcumulado
                Dim2Mtext(1) = (YiMaterialAcumulado + YfMaterialAcumulado) / 2

                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid += 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, DimCoodsInf, Dim2CoodsInf, Dim2Mtext, False, NOTAdim, Maintextheight, False))
                DXFid += 14

                DxfEntities.AppendText(DXF.DimensionV(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, DimCoodsInf, Dim2CoodsInf, Dim2Mtext, NOTAdim, EscalaGeneral))
                DXFid += 1
                DXFBlockId += 1
                If Av_Vertical(1, ColumnIndex) = "" Then
                    SectionCoordsA2 = Split(LastValueSect, " ")
                    If InStr(SectionCoordsA2(1), "x") > 0 Then
                        Dim SectionNsplice2 As String() = Split(SectionCoordsA2(1), "x")
                        SectionNsplice = SectionNsplice2(0) & "x" & SectionNsplice2(1)
                    ElseIf InStr(SectionCoordsA2(1), "ɸ") > 0 Then
                        Dim SectionNsplice2 As String() = Split(SectionCoordsA2(1), "ɸ")
                        SectionNsplice = "ɸ" & SectionNsplice2(1)
                    Else
                        SectionNsplice = "Personalizada"
                    End If
                    If Settings.ParentesisSectionCB.Checked = True Then
                        NOTAdim = "(" & SectionNsplice & ")"
                    Else
                        NOTAdim = SectionNsplice
                    End If
                    If Settings.IndicativoSeccionTB.Text <> "" Then NOTAdim = Settings.IndicativoSeccionTB.Text & "\P" & NOTAdim
                    DimCoodsMed(1) = YiSectionAcumulado
                    ' The last section run ends at YfMaterialAcumulado, because YfSectionAcumulado
                    ' has not yet been moved up to this pair's top.
                    Dim2CoodsMed(1) = YfMaterialAcumulado
                    DimCoodsSup(1) = (YiSectionAcumulado + YfMaterialAcumulado) / 2

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid += 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, False, NOTAdim, Maintextheight, False))
                    DXFid += 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, NOTAdim, EscalaGeneral))
                    DXFid += 1

                    DXFBlockId += 1
                End If

            End If
            ' From here on, YfSectionAcumulado serves as "top of the previous pair" for the next
            ' pass.
            YfSectionAcumulado = YfMaterialAcumulado

            DimCont += 1

        Next

        'ADD SHMEAR DIMENSIONS FOR WALLS
        If Av_Vertical(1, ColumnIndex) <> "" Then
            ' A single wall section is dimensioned from the bottom of the first storey entry to
            ' the top of the last, both raised by the bottom margin.
            If WallSections.Count = 1 Then
                Dim TipoLabel As String = "SECCION 1"
                If Settings.ParentesisSectionCB.Checked = True Then
                    NOTAdim = "(" & TipoLabel & ")"
                Else
                    NOTAdim = TipoLabel
                End If
                DimCoodsMed(1) = CoordenadasDeEntrePisos(0, 0) + Settings.BordeinferiorAlRefuerzoUD.Value
                Dim2CoodsMed(1) = CoordenadasDeEntrePisos(UBound(CoordenadasDeEntrePisos), 1) + Settings.BordeinferiorAlRefuerzoUD.Value
                DimCoodsSup(1) = (DimCoodsMed(1) + Dim2CoodsMed(1)) / 2
                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                DXFid += 1
                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, False, NOTAdim, Maintextheight, False))
                DXFid += 14
                DxfEntities.AppendText(DXF.DimensionV(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, NOTAdim, EscalaGeneral))
                DXFid += 1
                DXFBlockId += 1
            Else
                ' WallSections holds the starting storey indices. For example, {0, 2, 4} with six
                ' storeys gives sections from (0,0) to (1,1), from (1,1) to (3,1), and from (3,1)
                ' to (5,1). Each section after the first starts at the top of the storey just
                ' before its first storey, so the sections meet without gaps.
                For L = 0 To WallSections.Count - 1
                    Dim TipoLabel As String = "SECCION " & L + 1
                    Dim Lf As Integer
                    Dim Li As Integer
                    If L = 0 Then
                        Lf = WallSections(L + 1) - 1
                        Li = WallSections(L)
                    ElseIf L = WallSections.Count - 1 Then
                        Lf = UBound(CoordenadasDeEntrePisos)
                        Li = WallSections(L) - 1
                    Else
                        Lf = WallSections(L + 1) - 1
                        Li = WallSections(L) - 1
                    End If
                    If Settings.ParentesisSectionCB.Checked = True Then
                        NOTAdim = "(" & TipoLabel & ")"
                    Else
                        NOTAdim = TipoLabel
                    End If


                    If L = 0 Then
                        DimCoodsMed(1) = CoordenadasDeEntrePisos(Li, 0) + Settings.BordeinferiorAlRefuerzoUD.Value
                        Dim2CoodsMed(1) = CoordenadasDeEntrePisos(Lf, 1) + Settings.BordeinferiorAlRefuerzoUD.Value
                        DimCoodsSup(1) = (DimCoodsMed(1) + Dim2CoodsMed(1)) / 2
                    Else
                        DimCoodsMed(1) = CoordenadasDeEntrePisos(Li, 1) + Settings.BordeinferiorAlRefuerzoUD.Value
                        Dim2CoodsMed(1) = CoordenadasDeEntrePisos(Lf, 1) + Settings.BordeinferiorAlRefuerzoUD.Value
                        DimCoodsSup(1) = (DimCoodsMed(1) + Dim2CoodsMed(1)) / 2
                    End If

                    DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                    DXFid += 1
                    DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, False, NOTAdim, Maintextheight, False))
                    DXFid += 14
                    DxfEntities.AppendText(DXF.DimensionV(DXFid, LevelDimlayer, DXFBlockId, SectionNmaterialDimStyle, DimCoodsMed, Dim2CoodsMed, DimCoodsSup, NOTAdim, EscalaGeneral))
                    DXFid += 1
                    DXFBlockId += 1
                    ' Stops once a section's start index lies past the last storey entry.
                    If WallSections(L) > UBound(CoordenadasDeEntrePisos) Then Exit For
                Next
            End If
        End If

        ' Clears the shared wall label before the drawing routines below run.
        WallLabel = Nothing


        ' Stirrups are drawn before the longitudinal reinforcement, and each drawing routine
        ' depends on XcajaR1, XcajaR2 and the box widths set above.
        If Av_Vertical(1, ColumnIndex) = "" Then
            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Drawing stirrups" & vbCrLf)
            DrawStirrupVertical()

            For I2 = 1 To MaxNumTipCol
                ' An empty Av_Vertical(33, ColumnIndex) skips all reinforcement typologies.
                ' Refresh repaints the main form after each typology is drawn.
                If Av_Vertical(33, ColumnIndex) = "" Then Exit For
                If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Drawing reinf." & vbCrLf)
                VerticalR_Draw(I2)
                FormularioPpal.Refresh()
            Next I2
        Else


            DrawWallStirrupVertical()

            For Each N In TipologiasMuro
                If Av_Vertical(33, ColumnIndex) = "" Then Exit For
                VerticalR_Draw(N)
                FormularioPpal.Refresh()
            Next
        End If

        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Drawing sections" & vbCrLf)
        ' Cross sections are drawn last, with the wall or column routine chosen by the same wall
        ' test used throughout.
        If Av_Vertical(1, ColumnIndex) = "" Then
            SectionDraw()
        Else
            WallSectionDraw()
        End If


    End Sub
End Module
