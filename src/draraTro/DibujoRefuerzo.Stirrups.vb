' Draws the stirrup annotations for a column in AutoCAD's model space through the COM interop, and
' draws the small legend symbols that mark bar conventions. Estribos reads the last row of
' TRANSDATAGRID for the anchorage zone, then walks the rows from last to first while the span
' index j counts upward, stacking labels span by span. Each label is built as quantity, optional
' diameter notation, an optional "\P" line break, the spacing marker and the spacing value. For
' each label it also calls PesoEstribos, passing the matching GeomGrid row and DisCol report
' cells. DibujoConvencion is independent: it maps a numeric code or a "text,flag" string to a
' symbol at a given point.
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports System.Math

Partial Module DibujoRefuerzo


    Sub Estribos()

        ' The filter is registered before any COM call and revoked in the Finally block, so it is
        ' released even if a drawing call throws.
        OleMessageFilter.Register()
        Try

        Dim tx As AcadMText

        Dim j As Integer

        j = 1

        ' alt tracks the base height of the current span. It starts above the anchorage zone and
        ' the gap after it, and grows at the end of every loop pass. The Settings text values are
        ' converted to Double implicitly.
        Dim alt As Double = puntoinicial(1) + 0.4 + Settings.AnclajeF.Text + Settings.EntreS.Text

        Dim ins(2) As Double

        Dim separacion As Double
        Dim ramas As Double
        Dim cantidad As Double
        Dim cantidad2 As Double
        Dim f As Double = FormularioPpal.TRANSDATAGRID.RowCount - 1
        Dim numero As String
        Dim not0 As String = Settings.NotacionDeEstriboTB.Text & Settings.NotacionDiamTB.Text & FormularioPpal.TRANSDATAGRID.Rows(f).Cells(7).Value
        Dim n As String
        Dim separacion1 As String = Settings.IndicativoSeparacionEstribosTB.Text
        ' This height only seeds AddMText. Every label is later resized to ScdryTextHeight.
        Dim h As Double = 10 * Maintextheight + 0.5
        Dim m2 As Double = 1

        Dim redondeo1 As String = Settings.RedondeoTB.Text

        If Settings.DiametroEstriboCB.Checked = False Then
            not0 = ""
        End If

        If Settings.EstriboUnNivelCB.Checked = True Then
            n = ""
        Else
            ' "\P" is the MText paragraph break, so the spacing goes on a second line unless the
            ' one-level option is checked.
            n = "\P"
        End If

        If Settings.SeparacionCMCB.Checked = True Then
            ' With spacings shown in centimetres, values are scaled by 100 and the format string
            ' becomes "00".
            m2 = 100
            redondeo1 = "00"
        End If

        ins(0) = puntoinicial(0) + (FormularioPpal.DrawReBarDG.ColumnCount - 4) / 2 * (Settings.SBVerticalesTB.Text + 0.1) + 0.13

        If Settings.ESTRIBOSCENTROCB.Checked = True Then
            ins(0) = CoordenadaEstribosCentro - 0.1
        End If

        ' The first label sits at mid-height of the anchorage zone.
        ins(1) = puntoinicial(1) + 0.4 + Settings.AnclajeF.Text / 2 + 0.17665

        ' The tighter of the two spacings in cells 2 and 4 is used, except when cell 2 is zero;
        ' then cell 4 is used.
        If FormularioPpal.TRANSDATAGRID.Rows(f).Cells(2).Value > FormularioPpal.TRANSDATAGRID.Rows(f).Cells(4).Value Or FormularioPpal.TRANSDATAGRID.Rows(f).Cells(2).Value = 0 Then
            separacion = FormularioPpal.TRANSDATAGRID.Rows(f).Cells(4).Value
        Else
            separacion = FormularioPpal.TRANSDATAGRID.Rows(f).Cells(2).Value
        End If

        ' Adding 0.4 before rounding pushes remainders of 0.1 or more up to the next stirrup.
        ' Example: anchorage 1.0 and spacing 0.2 give 0.9/0.2 + 1.4 = 5.9, which rounds to 6
        ' stirrups.
        cantidad = Round((Settings.AnclajeF.Text - 0.1) / separacion + 1 + 0.4, 0)

        ' The spacing is then re-derived from the count so the stirrups span the zone evenly.
        ' Continuing the example, Round(0.9/5, 2) = 0.18, or 18 with centimetres on.
        separacion = Round((Settings.AnclajeF.Text - 0.1) / (cantidad - 1), 2) * m2
        'redondeo de numeros
        If Str(separacion).Length = 3 Then
            numero = Double.Parse(separacion).ToString(redondeo1)
        Else
            numero = separacion
        End If

        not0 = Settings.NotacionDeEstriboTB.Text & Settings.NotacionDiamTB.Text & NotacionRefuerzo(FormularioPpal.TRANSDATAGRID.Rows(FormularioPpal.TRANSDATAGRID.RowCount - 1).Cells(7).Value)
        If Settings.DiametroEstriboCB.Checked = False Then
            not0 = ""
        End If

        'dibuja el primer texto de estribos
        tx = Acadapp.ActiveDocument.ModelSpace.AddMText(ins, h, cantidad & not0 & n & separacion1 & numero)

        ' The first Boolean is True only for this anchorage call; the count is converted to
        ' Integer for the weight routine.
        PesoEstribos(FormularioPpal.GeomGrid.Rows(FormularioPpal.GeomGrid.RowCount - 1).Cells(4).Value, True, False, CType(cantidad, Integer), FormularioPpal.TRANSDATAGRID.Rows(FormularioPpal.TRANSDATAGRID.RowCount - 1).Cells(7).Value, DisCol(N_columna_reporte + FormularioPpal.TRANSDATAGRID.RowCount - 1, 11), DisCol(N_columna_reporte + FormularioPpal.TRANSDATAGRID.RowCount - 1, 10), "")

        tx.Height = ScdryTextHeight
        tx.Layer = Sdrytextlayer

        'escribe el numero de tramo e indica los estribos que llegan hasta arriba y los que llegan hasta la macha de anclaje
        For i = FormularioPpal.TRANSDATAGRID.RowCount - 1 To 0 Step -1
            not0 = Settings.NotacionDeEstriboTB.Text & Settings.NotacionDiamTB.Text & NotacionRefuerzo(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value)
            If Settings.DiametroEstriboCB.Checked = False Then
                not0 = ""
            End If

            ' An empty or zero cell 1 means the span has a single spacing zone; otherwise it has
            ' two end zones around a middle zone.
            If FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value = Nothing Or FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value = 0 Then
                ' The label goes at mid-height of span j, with the same offset used for the
                ' anchorage label.
                ins(1) = alt + alturas(j) / 2 + 0.17665
                'redondeo de numeros
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value).Length = 3 Then
                    numero = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * m2).ToString(redondeo1)
                Else
                    numero = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * m2
                End If

                tx = Acadapp.ActiveDocument.ModelSpace.AddMText(ins, h, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & not0 & n & separacion1 & numero)

                ' GeomGrid is read at row i+1, one row below the matching TRANSDATAGRID row.
                PesoEstribos(FormularioPpal.GeomGrid.Rows(i + 1).Cells(4).Value, False, False, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value, DisCol(N_columna_reporte + i, 11), DisCol(N_columna_reporte + i, 10), FormularioPpal.GeomGrid.Rows(i + 1).Cells(0).Value)

                tx.Height = ScdryTextHeight
                tx.Layer = Sdrytextlayer

                ' The spacing and the stirrup number are kept for the joint-zone label that
                ' follows.
                separacion = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value
                ramas = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value 'numero de estribo
            Else

                ' The weight count totals both end zones (twice cell 1) plus the middle zone (cell
                ' 3).
                Dim cantidadram As Double = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value * 2 + FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value

                ' This works out to alt + alturas(j)/6, the middle of the lower end zone.
                ins(1) = alt + alturas(j) / 3 - alturas(j) / 6
                'redondeo de numeros
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value).Length = 3 Then
                    numero = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * m2).ToString(redondeo1)
                Else
                    numero = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * m2
                End If

                tx = Acadapp.ActiveDocument.ModelSpace.AddMText(ins, h, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & not0 & n & separacion1 & numero)
                tx.Height = ScdryTextHeight
                tx.Layer = Sdrytextlayer

                ' This is alt + 5/6 of the span plus twice the usual 0.17665 offset, placing the
                ' upper end-zone label.
                ins(1) = alt + alturas(j) * 2 / 3 + alturas(j) / 6 + 0.3533
                'redondeo de numeros
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value).Length = 3 Then
                    numero = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * m2).ToString(redondeo1)
                Else
                    numero = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value * m2
                End If

                tx = Acadapp.ActiveDocument.ModelSpace.AddMText(ins, h, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(1).Value & not0 & n & separacion1 & numero)

                tx.Height = ScdryTextHeight
                tx.Layer = Sdrytextlayer

                ins(1) = alt + alturas(j) / 2 + 0.17665
                'redondeo de numeros
                If Str(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value).Length = 3 Then
                    numero = Double.Parse(FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * m2).ToString(redondeo1)
                Else
                    numero = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(4).Value * m2
                End If

                tx = Acadapp.ActiveDocument.ModelSpace.AddMText(ins, h, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(3).Value & not0 & n & separacion1 & numero)
                tx.Height = ScdryTextHeight
                tx.Layer = Sdrytextlayer

                PesoEstribos(FormularioPpal.GeomGrid.Rows(i + 1).Cells(4).Value, False, False, cantidadram, FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value, DisCol(N_columna_reporte + i, 11), DisCol(N_columna_reporte + i, 10), FormularioPpal.GeomGrid.Rows(i + 1).Cells(0).Value)

                ' In the two-zone case the end-zone spacing, not the middle spacing, drives the
                ' joint zone.
                separacion = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(2).Value
                ramas = FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value

            End If

            ' The joint-zone label sits halfway up alturasV(j), above the span.
            ins(1) = alt + alturas(j) + 0.17665 + alturasV(j) / 2
            ' The same round-up and even-redistribution steps as the anchorage zone apply here.
            ' The spacing stays unscaled and is multiplied by m2 only when the text is formatted.
            cantidad2 = Round((alturasV(j) - 0.1) / separacion + 1 + 0.4, 0)
            separacion = Round((alturasV(j) - 0.1) / (cantidad2 - 1), 2)

            'textos de notacion para anclaje y centro
            not0 = Settings.NotacionDeEstriboTB.Text & Settings.NotacionDiamTB.Text & NotacionRefuerzo(ramas)
            If Settings.DiametroEstriboCB.Checked = False Then
                not0 = ""
            End If

            If Str(separacion).Length = 3 Then
                numero = Double.Parse(separacion * m2).ToString(redondeo1)
            Else
                numero = separacion * m2
            End If


            tx = Acadapp.ActiveDocument.ModelSpace.AddMText(ins, h, cantidad2 & not0 & n & separacion1 & numero)

            ' The second Boolean is True only for joint-zone calls, and no span name is passed.
            PesoEstribos(FormularioPpal.GeomGrid.Rows(i + 1).Cells(4).Value, False, True, CType(cantidad2, Integer), FormularioPpal.TRANSDATAGRID.Rows(i).Cells(7).Value, DisCol(N_columna_reporte + i, 11), DisCol(N_columna_reporte + i, 10), "")

            tx.Height = ScdryTextHeight
            tx.Layer = Sdrytextlayer



            ' Advancing past both the span and its joint makes the next row draw above this one.
            alt = alt + alturas(j) + alturasV(j)


            'numero del tramo(columna)
            j = j + 1
        Next

        Finally
        OleMessageFilter.Revoke()
        End Try
    End Sub

    'dibuaj las convenciones de refuerzo
    Sub DibujoConvencion(ByVal X As Double, ByVal Y As Double, ByVal ConventionType As String)
        Dim currentcircle As AcadCircle
        Dim tx As AcadText
        Dim p As Object, i As Integer
        Dim ins(2) As Double
        Dim pt1(2) As Double, pt2(2) As Double
        Dim k As Integer = 1
        ' The first two characters of the AutoCAD version pick the matching AcCmColor ProgID,
        ' which is needed to assign true colours.
        Dim version As String = Left(Acadapp.Version, 2)
        Dim Mycolor As AcadAcCmColor = Acadapp.GetInterfaceObject("AutoCAD.AcCmColor." & version)

        ins(0) = X
        ins(1) = Y

        ' Numeric codes draw a circle of radius 0.0535 scaled by EscalaGeneral/100. Any other
        ' value is read as "text,flag".
        If IsNumeric(ConventionType) = True Then
            currentcircle = Acadapp.ActiveDocument.ModelSpace.AddCircle(ins, 0.0535 * EscalaGeneral / 100)
            currentcircle.Layer = Boxlayer
            ' Code 0 draws one diagonal across the circle's bounding square. Code 1 adds the
            ' opposite diagonal to make an X, and code 2 leaves the plain circle.
            If ConventionType = 0 Then
                pt1(0) = X - currentcircle.Radius
                pt1(1) = Y - currentcircle.Radius
                pt2(0) = X + currentcircle.Radius
                pt2(1) = Y + currentcircle.Radius
                Acadapp.ActiveDocument.ModelSpace.AddLine(pt1, pt2).Layer = Boxlayer
            ElseIf ConventionType = 1 Then
                pt1(0) = X - currentcircle.Radius
                pt1(1) = Y - currentcircle.Radius
                pt2(0) = X + currentcircle.Radius
                pt2(1) = Y + currentcircle.Radius
                Acadapp.ActiveDocument.ModelSpace.AddLine(pt1, pt2).Layer = Boxlayer
                pt1(0) = X - currentcircle.Radius
                pt1(1) = Y + currentcircle.Radius
                pt2(0) = X + currentcircle.Radius
                pt2(1) = Y - currentcircle.Radius
                Acadapp.ActiveDocument.ModelSpace.AddLine(pt1, pt2).Layer = Boxlayer
            ElseIf ConventionType = 2 Then
            ElseIf ConventionType = 3 Or ConventionType = 6 Or ConventionType = 7 Then
                ' The hatch is stored in the module-level hatchobj, with its boundary given by the
                ' circle through outerloop. It uses the shared pattern type, name and
                ' associativity values.
                hatchobj = CType(Acadapp.ActiveDocument.ModelSpace, IAcadModelSpace).AddHatch(CType(patterntype, AcHatchPatternType), patternName, bAssociativity)
                outerloop(0) = CType(currentcircle, AcadEntity)
                hatchobj.AppendOuterLoop(outerloop)
                hatchobj.Layer = Boxlayer
                If ConventionType = 6 Then
                    ' Code 6 colours the hatch blue and code 7 red; code 3 keeps the layer colour.
                    Mycolor.SetRGB(0, 0, 255)
                    hatchobj.TrueColor = Mycolor
                ElseIf ConventionType = 7 Then
                    Mycolor.SetRGB(255, 0, 0)
                    hatchobj.TrueColor = Mycolor
                End If
            ElseIf ConventionType = 4 Then
                ' k flips from 1 to -1 on the second pass. This gives four ticks, up, right, down
                ' and left, each running from the radius to 1.9 radii out.
                For i = 1 To 2
                    If i = 2 Then k = -1
                    pt1(0) = X
                    pt1(1) = currentcircle.Radius * k + Y
                    pt2(0) = X
                    pt2(1) = 1.9 * currentcircle.Radius * k + Y
                    Acadapp.ActiveDocument.ModelSpace.AddLine(pt1, pt2).Layer = Boxlayer
                    pt1(0) = X + currentcircle.Radius * k
                    pt1(1) = Y
                    pt2(0) = X + 1.9 * currentcircle.Radius * k
                    pt2(1) = Y
                    Acadapp.ActiveDocument.ModelSpace.AddLine(pt1, pt2).Layer = Boxlayer
                Next
            ElseIf ConventionType = 5 Then
                ' Code 5 adds a smaller concentric circle inside the first one.
                currentcircle = Acadapp.ActiveDocument.ModelSpace.AddCircle(ins, 0.0274 * EscalaGeneral / 100)
                currentcircle.Layer = Boxlayer
            End If
        Else

            ins(1) = ins(1) - 0.1
            ' p(0) is the label text, and a second part equal to "C" encircles it.
            p = Split(ConventionType, ",")
            If p(1) = "C" Then
                currentcircle = Acadapp.ActiveDocument.ModelSpace.AddCircle(ins, 0.15 * EscalaGeneral / 100)
                currentcircle.Layer = Sdrytextlayer
            End If

            ins(0) = ins(0) + 0.05
            ' One-character labels drop 0.03 and longer ones 0.09, on top of the earlier 0.1
            ' shift, before the text is rotated to vertical.
            If Len(p(0)) = 1 Then
                ins(1) = ins(1) - 0.03
            Else
                ins(1) = ins(1) - 0.09
            End If

            tx = Acadapp.ActiveDocument.ModelSpace.AddText(p(0), ins, ScdryTextHeight)
            tx.Layer = Sdrytextlayer
            tx.Rotation = Math.PI / 2
        End If
    End Sub

End Module
