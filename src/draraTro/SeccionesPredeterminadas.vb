''' <summary>
''' Secciones predefinidas de I_DIAG: rectangular y circular (polígono de "vertices" lados) desde
''' la esquina (0,0), o como figura añadida (I_DIAG.AddSectionclick) en la posición que se indique;
''' la irregular abre CoordenadasDI. Sin remitente (llamada desde el código) toman las medidas de
''' infodiagrama(9) y (10).
''' </summary>
Public Class SeccionesPredeterminadas

    ''' <summary>
    ''' Corners go counter-clockwise from (x0, y0), so a 30 by 40 section at the origin gives (0,0),
    ''' (30,0), (30,40), (0,40).
    ''' </summary>
    Public Sub Rectangular_section_Click(sender As Object, e As EventArgs) Handles Rectangular_section.Click
        Dim Base, Altura, x0, y0 As Double
        If sender Is Nothing Then
            Base = infodiagrama(9) * IDUnitsConv(9) : Altura = infodiagrama(10) * IDUnitsConv(9)
        Else
            ' Val gives 0 for text that does not start with a number, so such input ends in the
            ' size check below.
            Base = Val(InputBox(LANG_M(428, 4) & IDUnits(9) & ")", LANG_M(430, 4)))
            Altura = Val(InputBox(LANG_M(429, 4) & IDUnits(9) & ")", LANG_M(430, 4)))
            If I_DIAG.AddSectionclick Then
                x0 = Val(InputBox(LANG_M(98, 4) & IDUnits(9) & LANG_M(99, 4), LANG_M(430, 4)))
                y0 = Val(InputBox(LANG_M(100, 4) & IDUnits(9) & ") " & LANG_M(101, 4), LANG_M(430, 4)))
            End If
        End If
        ' The position prompts have already been shown even when a size is rejected.
        If Base <= 0 Or Altura <= 0 Then Exit Sub
        CrearSeccion(New Double() {x0, y0, x0 + Base, y0, x0 + Base, y0 + Altura, x0, y0 + Altura}, "Rectangular")
    End Sub

    Public Sub Circular_section_Click(sender As Object, e As EventArgs) Handles Circular_section.Click
        Dim Diametro, x0, y0 As Double
        If sender Is Nothing Then
            Diametro = infodiagrama(9) * IDUnitsConv(9)
        Else
            ' The entered value is doubled, so typing 15 gives a diameter of 30.
            Diametro = 2 * Val(InputBox(LANG_M(431, 4) & IDUnits(9) & ")", LANG_M(432, 4)))
        End If
        ' By default the centre is at (r, r), so the circle touches both axes.
        x0 = Diametro / 2 : y0 = Diametro / 2
        If sender IsNot Nothing AndAlso I_DIAG.AddSectionclick Then
            x0 = Val(InputBox(LANG_M(102, 4) & IDUnits(9) & ")", LANG_M(432, 4)))
            y0 = Val(InputBox(LANG_M(103, 4) & IDUnits(9) & ")", LANG_M(432, 4)))
        End If
        If Diametro <= 0 Then Exit Sub
        ' The field itself is changed, so later calls also see 36.
        If vertices < 21 Then vertices = 36
        Dim Puntos(2 * vertices - 1) As Double
        For i = 0 To vertices - 1
            ' Point i lies at angle 2πi/vertices from the +x axis, counter-clockwise; with 36
            ' vertices the points are 10 degrees apart, and point 0 is (x0 + r, y0).
            Puntos(2 * i) = x0 + Diametro / 2 * Math.Cos(2 * Math.PI * i / vertices)
            Puntos(2 * i + 1) = y0 + Diametro / 2 * Math.Sin(2 * Math.PI * i / vertices)
        Next
        CrearSeccion(Puntos, "Circular")
    End Sub

    Private Sub Irregular_section_Click(sender As Object, e As EventArgs) Handles Irregular_section.Click
        CoordenadasDI.ShowDialog()
    End Sub

    'Lleva los vértices (en unidades de la interfaz) a CoordenadasDI y los agrega a la sección
    Private Sub CrearSeccion(Puntos() As Double, Tipo As String)
        Dim Agregar As Boolean = I_DIAG.AddSectionclick
        ' Each row holds one x,y pair, so 8 coordinates give 4 rows.
        CoordenadasDI.CoordenadasDG.RowCount = (UBound(Puntos) + 1) / 2
        For i = 0 To CoordenadasDI.CoordenadasDG.RowCount - 1
            CoordenadasDI.CoordenadasDG.Rows(i).Cells(0).Value = i + 1
            CoordenadasDI.CoordenadasDG.Rows(i).Cells(1).Value = Math.Round(Puntos(2 * i), 6)
            CoordenadasDI.CoordenadasDG.Rows(i).Cells(2).Value = Math.Round(Puntos(2 * i + 1), 6)
        Next
        ' A replaced section resets the diagram and keeps its type, while an added figure is
        ' stored as "Free".
        If Not Agregar Then
            I_DIAG.Restorevariables()
            SectionType = Tipo
        Else
            SectionType = "Free"
        End If
        AddSides_Holes(If(Agregar, 1, 0))
        Centroide2(1)
        I_DIAG.ColZoom = False
        I_DIAG.FullDiagram.Enabled = True
        I_DIAG.Cpanel.Refresh()
        Me.Close()
    End Sub
End Class
