' Writes the DXF output for a column cross-section, plus stirrup geometry for walls. CotasExternas
' scales the section outline into drawing coordinates and widens the caller's extents. It draws
' the axis markers and, unless the section is circular, the closed outline, then chains dimensions
' along the top and left edges between each pair of neighbouring distinct coordinates. Every DXF
' call consumes handles from the shared DXFid counter, and each dimension shares one DXFBlockId
' across its block record, block and entity. StirrupPointsWalls returns a flat X,Y list tracing a
' stirrup inside a B by H rectangle.
Imports System.Math

Partial Module VerticalDrawing
#Region "Reinf Dim"

    ''' <summary>
    ''' Pxmin..Pymax are only pushed outward from their incoming values, so the caller must seed
    ''' them. txt holds alternating X,Y vertex values.
    ''' </summary>
    Public Sub CotasExternas(txt() As String, Xo As Double, S_Sec As Double, ByRef Pxmin As Double, ByRef Pxmax As Double, ByRef Pymin As Double, ByRef Pymax As Double, Ejes As String, Circular As Boolean)
        Dim Plines(UBound(txt)) As Double
        Dim eX, eY As New ArrayList
        Dim P0(2), P1(2), PH(2) As Double
        Dim TextH As String
        Dim t(), t2(), ejesxy As String

        '-------Ejes principales--------------
        t = Split(Ejes, ";")
        ' Only the part before the first ";" is used; its ":"-separated items each read
        ' kind,label,offset.
        t = Split(t(0), ":")

        '--------------------Poligonal de referencia---------------------------

        For i = 0 To UBound(Plines) Step 2
            ' Each vertex is scaled by the section factor and shifted by the origin. With factor 2
            ' and Xo 10, a vertex x of 0.3 lands at 10.6.
            Plines(i) = CDbl(txt(i)) * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value) + Xo
            Plines(i + 1) = CDbl(txt(i + 1)) * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value) + S_Sec
            ' Exact-value checks keep repeated coordinates from producing zero-length dimensions.
            If Not eX.Contains(Plines(i)) Then eX.Add(Plines(i))
            If Not eY.Contains(Plines(i + 1)) Then eY.Add(Plines(i + 1))
            If Plines(i) < Pxmin Then Pxmin = Plines(i)
            If Plines(i) > Pxmax Then Pxmax = Plines(i)
            If Plines(i + 1) < Pymin Then Pymin = Plines(i + 1)
            If Plines(i + 1) > Pymax Then Pymax = Plines(i + 1)
        Next

        '--------------------Dibuja ejes principales----------------------------
        If t(0) <> "" Then
            For i = 0 To UBound(t)
                ejesxy = t(i)
                t2 = Split(ejesxy, ",")
                ' Kind "1" is a horizontal axis at Y = offset + S_Sec, drawn to the left of Pxmin;
                ' any other kind is a vertical axis drawn above Pymax. Both use the extents, so
                ' the outline loop must run first.
                If t2(0) = "1" Then
                    ' Adding the axis position to the coordinate lists makes the dimension chains
                    ' stop at the axes too.
                    If Not eY.Contains(CDbl(t2(2)) * 1 + S_Sec) Then
                        eY.Add(CDbl(t2(2)) * 1 + S_Sec)
                    End If
                    DxfEntities.AppendText(DXF.Line(DXFid, AxisLayer, Pxmin, CDbl(t2(2)) * 1 + S_Sec, Pxmin - Convert.ToDouble(Settings.SeccionAEjeUD.Value), CDbl(t2(2)) * 1 + S_Sec))
                    DXFid += 1

                    DxfEntities.AppendText(DXF.Circle(DXFid, AxisLayer, Pxmin - Convert.ToDouble(Settings.SeccionAEjeUD.Value) - Convert.ToDouble(Settings.RadioEjeSeccionUD.Value), CDbl(t2(2)) * 1 + S_Sec, Convert.ToDouble(Settings.RadioEjeSeccionUD.Value)))
                    DXFid += 1
                    ' The label sits at the circle's centre, which is moved outward by the gap
                    ' plus the radius.
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, Pxmin - Convert.ToDouble(Settings.SeccionAEjeUD.Value) - Convert.ToDouble(Settings.RadioEjeSeccionUD.Value), CDbl(t2(2)) * 1 + S_Sec, titletextheight * EscalaSeccion / EscalaGeneral, Convert.ToDouble(Settings.RadioEjeSeccionUD.Value), t2(1), TextStyle))
                    DXFid += 1
                Else
                    If Not eX.Contains(CDbl(t2(2)) * 1 + Xo) Then
                        eX.Add(CDbl(t2(2)) * 1 + Xo)
                    End If
                    DxfEntities.AppendText(DXF.Line(DXFid, AxisLayer, CDbl(t2(2)) * 1 + Xo, Pymax, CDbl(t2(2)) * 1 + Xo, Pymax + Convert.ToDouble(Settings.SeccionAEjeUD.Value)))
                    DXFid += 1
                    DxfEntities.AppendText(DXF.Circle(DXFid, AxisLayer, CDbl(t2(2)) * 1 + Xo, Pymax + Convert.ToDouble(Settings.SeccionAEjeUD.Value) + Convert.ToDouble(Settings.RadioEjeSeccionUD.Value), Convert.ToDouble(Settings.RadioEjeSeccionUD.Value)))
                    DXFid += 1
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, titlelayer, CDbl(t2(2)) * 1 + Xo, Pymax + Convert.ToDouble(Settings.SeccionAEjeUD.Value) + Convert.ToDouble(Settings.RadioEjeSeccionUD.Value), titletextheight * EscalaSeccion / EscalaGeneral, Convert.ToDouble(Settings.RadioEjeSeccionUD.Value), t2(1), TextStyle))
                    DXFid += 1
                End If
            Next
        End If


        ' Ascending order makes each neighbouring pair one segment of the dimension chain.
        eX.Sort()
        eY.Sort()

        If Circular = False Then
            DxfEntities.AppendText(DXF.LWpolyline(DXFid, sectionLayer, Plines, True, 0))
            DXFid += 1
        End If
        ' For n distinct X values this gives n-1 horizontal dimensions, all at Pymax and offset
        ' upward by the external-dimension distance.
        For i = 0 To eX.Count - 2

            P0(0) = eX(i)
            P0(1) = Pymax
            P1(0) = eX(i + 1)
            P1(1) = Pymax
            PH(0) = P0(0)
            PH(1) = P0(1) + Convert.ToDouble(Settings.DistanciaSeccionACotaExternaUD.Value)
            ' The text is the model length: the drawing distance is divided by the scale factor,
            ' converted by IDUnitsConv(9) and rounded to two decimals. With factor 2, X values 0
            ' and 0.6 give 0.3 times that conversion.
            TextH = Double.Parse(Math.Round((P1(0) - P0(0)) / Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value) * IDUnitsConv(9), 2)).ToString(Settings.Redondeo_SeccTB.Text) & NotacionUS_Draw

            ' The record, block and entity must all use the same DXFBlockId, which is only
            ' incremented after the entity.
            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
            DXFid += 1

            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, P0, P1, PH, True, TextH, ScdryTextHeight, True))
            ' The counter must advance by exactly the handles used, or later entities would repeat
            ' handles.
            DXFid += 14 'DimensionBlock uses 14 elements

            DxfEntities.AppendText(DXF.DimensionH(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, P0, P1, PH, TextH, EscalaSeccion * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value)))
            DXFid += 1
            DXFBlockId += 1
        Next

        ' Vertical chain along the left edge, with the dimension line placed left of Pxmin.
        For i = 0 To eY.Count - 2

            P0(0) = Pxmin
            P0(1) = eY(i)
            P1(0) = Pxmin
            P1(1) = eY(i + 1)
            PH(0) = P0(0) - Convert.ToDouble(Settings.DistanciaSeccionACotaExternaUD.Value)
            PH(1) = P0(1)
            TextH = Double.Parse(Math.Round((P1(1) - P0(1)) / Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value) * IDUnitsConv(9), 2)).ToString(Settings.Redondeo_SeccTB.Text) & NotacionUS_Draw

            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
            DXFid += 1

            ' False selects the vertical orientation, whereas the horizontal chain passes True.
            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, P0, P1, PH, False, TextH, ScdryTextHeight, False))
            DXFid += 14 'DimensionBlock uses 14 elements

            DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, ExternalDimStyle, P0, P1, PH, TextH, EscalaSeccion * Convert.ToDouble(Settings.FactorEscalaSeccionCOLUD.Value)))
            DXFid += 1
            DXFBlockId += 1
        Next
    End Sub

#End Region
#Region "Walls"
    ''' <summary>
    ''' The rectangle corners run clockwise from StartX,StartY at the top-left, with Y decreasing by
    ''' H. B and H are scaled, and so are the fixed offsets below.
    ''' </summary>
    Public Function StirrupPointsWalls(StartX As Double, StartY As Double, B As Double, H As Double, Escala As Double)
        Dim ptos(23), Ptoscolumna(7) As Double

        B *= Escala
        H *= Escala
        Ptoscolumna(0) = StartX
        Ptoscolumna(1) = StartY
        Ptoscolumna(2) = Ptoscolumna(0) + B
        Ptoscolumna(3) = Ptoscolumna(1)
        Ptoscolumna(4) = Ptoscolumna(2)
        Ptoscolumna(5) = Ptoscolumna(1) - H
        Ptoscolumna(6) = Ptoscolumna(0)
        Ptoscolumna(7) = Ptoscolumna(5)

        'Punto usar  x = StartX + 5.54 cm, y = StartY - 9.21 cm
        ptos(0) = Ptoscolumna(0) + 0.0554 * Escala
        ptos(1) = Ptoscolumna(1) - 0.0921 * Escala
        'PRIMER PUNTO DEL ESTRIBO usar: x = StartX + 0.76 cm, y = StartY - 4.3 cm

        ptos(2) = Ptoscolumna(0) + 0.0076 * Escala
        ptos(3) = Ptoscolumna(1) - 0.043 * Escala
        'Corridas del estribo

        ptos(4) = Ptoscolumna(0) + 0.0250 * Escala
        ptos(5) = Ptoscolumna(1)

        ptos(6) = Ptoscolumna(2) - 0.0250 * Escala
        ptos(7) = Ptoscolumna(3)

        ptos(8) = Ptoscolumna(2)
        ptos(9) = Ptoscolumna(3) - 0.0250 * Escala

        ptos(10) = Ptoscolumna(4)
        ptos(11) = Ptoscolumna(5) + 0.0250 * Escala

        ptos(12) = Ptoscolumna(4) - 0.0250 * Escala
        ptos(13) = Ptoscolumna(5)

        ptos(14) = Ptoscolumna(6) + 0.0250 * Escala
        ptos(15) = Ptoscolumna(7)

        ptos(16) = Ptoscolumna(6)
        ptos(17) = Ptoscolumna(7) + 0.0250 * Escala
        'Ultima corrida
        ptos(18) = Ptoscolumna(0)
        ptos(19) = Ptoscolumna(1) - 0.0250 * Escala
        'Ultimos puntos

        ptos(20) = Ptoscolumna(0) + 0.0429 * Escala
        ptos(21) = Ptoscolumna(1) - 0.0076 * Escala

        ptos(22) = Ptoscolumna(0) + 0.0921 * Escala
        ptos(23) = Ptoscolumna(1) - 0.0554 * Escala


        Return ptos
    End Function

#End Region
End Module
