''' <summary>
''' A dialog that chooses a plane (horizontal at a Z value, or vertical at a Y or X value) and
''' redraws the main form's model so it shows only the beams and columns on that plane. PlanoCB
''' picks the plane, and its handler fills ListBox1 with the levels or axes. Picking a list entry
''' copies its coordinate into Coordenada, and editing Coordenada reselects the matching entry.
''' Aceptar clears the model, draws the matching members, sets the shared TipoVistaStruc and
''' VistaPlantaEstructura, and closes the dialog.
''' </summary>
Public Class Vistas_Planta_Alzado
    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    Private Sub PlanoCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PlanoCB.SelectedIndexChanged
        ' Cleared first so entries from the previously chosen plane do not remain.
        ListBox1.Items.Clear()
        If PlanoCB.SelectedIndex = 0 Then
            ' Each entry is "name,coordinate" and is shown as "Z = 3.5    name". The loop stops at
            ' the first entry with an empty name, so unused trailing slots are never listed.
            For i = 0 To UBound(NivelesEstructurales, 1)
                Dim Nombre_nivel As String() = Split(NivelesEstructurales(i), ",")
                If Nombre_nivel(0) = "" Then Exit For
                ListBox1.Items.Add("Z = " & Nombre_nivel(1) & "    " & Nombre_nivel(0))
            Next
        ElseIf PlanoCB.SelectedIndex = 1 Then
            ' AxisX entries are labelled "Y =" and AxisY entries "X =", so each axis list is
            ' offered for the other coordinate's view.
            If AxisX.Count > 0 Then
                For i = 0 To AxisX.Count - 1
                    Dim Nombre_nivel As String() = Split(AxisX.Item(i), ",")
                    ListBox1.Items.Add("Y = " & Nombre_nivel(1) & "    " & Nombre_nivel(0))
                Next
            End If
        Else
            If AxisY.Count > 0 Then
                For i = 0 To AxisY.Count - 1
                    Dim Nombre_nivel As String() = Split(AxisY.Item(i), ",")
                    ListBox1.Items.Add("X = " & Nombre_nivel(1) & "    " & Nombre_nivel(0))
                Next
            End If
        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex > -1 Then
            ' Splitting on single spaces turns "Z = 3.5    name" into "Z", "=", "3.5", …, so token
            ' 2 is the coordinate, as long as the coordinate contains no space.
            Dim Tokens = Split(ListBox1.SelectedItem.ToString, " ")
            Coordenada.Value = Tokens(2)
        End If
    End Sub

    Private Sub Vistas_Planta_Alzado_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fills the list for whatever plane PlanoCB holds on opening; the handler ignores its
        ' sender, so Nothing is accepted.
        PlanoCB_SelectedIndexChanged(Nothing, EventArgs.Empty)
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        ' Entities and labels are cleared so only the chosen plane's members are visible after the
        ' redraw.
        FormularioPpal.MyModel1.Entities.Clear()
        FormularioPpal.MyModel1.Labels.Clear()

        If PlanoCB.SelectedIndex = 0 Then
            ' A selected list entry supplies the status text with its name; otherwise the text is
            ' built from the typed coordinate.
            If ListBox1.SelectedIndex <> -1 Then
                FormularioPpal.TS_LabelStruc_General.Text = ListBox1.SelectedItem
            Else
                FormularioPpal.TS_LabelStruc_General.Text = "Z = " & Coordenada.Value
            End If

            TipoVistaStruc = "Z"

            ' Counts the beams drawn. Each beam gets a distinct negative offset -(n+1)*0.0000001,
            ' so the first gets -0.0000001 and the third -0.0000003.
            Dim NoEntity As Long = 0
            For i = 0 To UBound(DisBeams, 2)
                ' A beam belongs to the level only when both end heights are within 0.05 of the
                ' coordinate. The test is absolute, so it behaves the same at 0 and at any height.
                If Math.Abs(CDbl(DisBeams(22, i)) - Convert.ToDouble(Coordenada.Value)) < 0.05 And Math.Abs(CDbl(DisBeams(25, i)) - Convert.ToDouble(Coordenada.Value)) < 0.05 Then
                    ' Plan angle from start (fields 20, 21) to end (23, 24). The 0.00012 keeps the
                    ' divisor nonzero when both X values are equal. Start (0,0) to end (4,3) gives
                    ' atan(3/4.00012), about 36.87 degrees.
                    Dim beamdirection As Double = Math.Atan((Math.Round(CDbl(DisBeams(24, i)), 3) - Math.Round(CDbl(DisBeams(21, i)), 3)) / (Math.Round(CDbl(DisBeams(23, i)), 3) - Math.Round(CDbl(DisBeams(20, i)), 3) + 0.00012))
                    beamdirection = Math.Abs(beamdirection * 180 / Math.PI)
                    ' Right-hand direction.
                    If DisBeams(23, i) - DisBeams(20, i) >= 0 And DisBeams(24, i) - DisBeams(21, i) >= 0 Then
                        beamdirection = beamdirection
                        ' left-hand direction.
                    ElseIf DisBeams(23, i) - DisBeams(20, i) < 0 And DisBeams(24, i) - DisBeams(21, i) > 0 Then
                        beamdirection = 180 - beamdirection
                    ElseIf DisBeams(23, i) - DisBeams(20, i) <= 0 And DisBeams(24, i) - DisBeams(21, i) <= 0 Then
                        beamdirection = 180 + beamdirection
                    ElseIf DisBeams(23, i) - DisBeams(20, i) > 0 And DisBeams(24, i) - DisBeams(21, i) <= 0 Then
                        beamdirection = 360 - beamdirection
                    End If
                    ' Converted back to radians for DrawBeamInPlan.
                    beamdirection = beamdirection * Math.PI / 180
                    ' A field 11 holding no colon is overwritten in DisBeams with six zeros, so
                    ' the draw call gets six span entries in that case.
                    Dim span As String() = Split(DisBeams(11, i), ":")
                    If UBound(span, 1) = 0 Then
                        DisBeams(11, i) = "0:0:0:0:0:0"
                        span = Split(DisBeams(11, i), ":")
                    End If
                    ' Tags the drawn entity with the DisBeams column index and the kind "Beam".
                    Dim flags As New List(Of KeyValuePair(Of Short, Object))
                    flags.Add(New KeyValuePair(Of Short, Object)(1000, i))
                    flags.Add(New KeyValuePair(Of Short, Object)(1001, "Beam"))

                    SolidView.DrawBeamInPlan(FormularioPpal.MyModel1, "", DisBeams(3, i), DisBeams(5, i), DisBeams(1, i), beamdirection, DisBeams(20, i), DisBeams(21, i), -(NoEntity + 1) * 0.0000001, flags, span, -1)
                    ' The column loops pass -2 in the beam slot and the row index in the column
                    ' slot; here the order is reversed for a beam.
                    SolidView.DrawFrameElements(FormularioPpal.MyModel1, i, -2, (-(NoEntity + 1) * 0.0000001), (-(NoEntity + 1) * 0.0000001), -1)

                    NoEntity = NoEntity + 1
                End If
            Next

            ' When the first dimension's upper bound is 0 the upper limit becomes -1 and no
            ' columns are drawn; otherwise the loop walks the second dimension.
            For i = 0 To If(UBound(Av_Vertical) = 0, -1, UBound(Av_Vertical, 2))
                Dim AV As String() = Split(Av_Vertical(30, i), ",")
                Dim HV As String() = Split(Av_Vertical(6, i), ",")
                Dim j As String() = Split(Av_Vertical(28, i), ",")
                Dim k As String() = Split(Av_Vertical(29, i), ",")
                Dim VAj As String() = Split(Av_Vertical(25, i), ",")

                ' Adds one more boundary: the last AV value plus the last two HV values. With AV
                ' "0,3,6" and HV ending "3,0.5", AV becomes 0, 3, 6, 9.5; the *1 makes the sum
                ' numeric.
                ReDim Preserve AV(UBound(AV, 1) + 1)
                AV(UBound(AV, 1)) = AV(UBound(AV, 1) - 1) + HV(UBound(HV, 1)) * 1 + HV(UBound(HV, 1) - 1) * 1
                ' Starts at 0 and takes the segment where AV(i2) < coordinate <= AV(i2+1). With
                ' the boundaries above, 4 picks segment 1 and 3 picks segment 0. A coordinate at
                ' or below the first boundary or above the last keeps 0.
                Dim selection As Integer = Nothing
                For i2 = 0 To UBound(AV) - 1
                    If Convert.ToDouble(Coordenada.Value) > AV(i2) And Convert.ToDouble(Coordenada.Value) <= AV(i2 + 1) Then
                        selection = i2
                        Exit For
                    End If
                Next

                Dim TipoColumna As String() = Split(Av_Vertical(8, i), ",")
                Dim TiposPresentes As String() = Split(Av_Vertical(9, i), "-")
                Dim SectionType As String() = Split(Av_Vertical(11, i), "-")
                Dim SectionDim As String() = Split(Av_Vertical(12, i), "-")
                Dim SectionDim2 As String() = Split(Av_Vertical(14, i), "-")

                ' Clamped so a segment beyond the last TipoColumna entry reuses the last type.
                If selection > UBound(TipoColumna, 1) Then selection = UBound(TipoColumna, 1)
                ' Stays 0 when no TiposPresentes entry matches the column type.
                Dim DescColm As Integer = 0
                ' The position in TiposPresentes indexes the section lists below.
                For j2 = 0 To UBound(TiposPresentes, 1)
                    If TipoColumna(selection) = TiposPresentes(j2) Then
                        DescColm = j2
                        Exit For
                    End If
                Next

                Dim TypeColumnStr As String
                Dim flags As New List(Of KeyValuePair(Of Short, Object))
                flags.Add(New KeyValuePair(Of Short, Object)(1000, i))
                flags.Add(New KeyValuePair(Of Short, Object)(1001, "Column"))

                If SectionType(DescColm) = "Concrete Rectangular" Then

                    ' "30x50" becomes the corner list "0,0,0.3,0,0.3,0.5,0,0.5", a rectangle with
                    ' its first corner at the origin.
                    Dim dimensionesdibujo As String() = Split(SectionDim2(DescColm), "x")
                    TypeColumnStr = "0,0," & CStr(dimensionesdibujo(0) / 100) & ",0," & CStr(dimensionesdibujo(0) / 100) & "," & CStr(dimensionesdibujo(1) / 100) & ",0," & CStr(dimensionesdibujo(1) / 100)
                    SolidView.DrawColumnsInPlan(FormularioPpal.MyModel1, TypeColumnStr, "Rectangular", flags, VAj(selection), j(selection), k(selection), 0, 0, "Vertical")
                ElseIf SectionType(DescColm) = "Concrete Circle" Then
                    ' "ɸ40" splits to "" and "40", giving 0.4. A zero is passed where the other
                    ' branches pass the VAj entry.
                    Dim dimensionesdibujo As String() = Split(SectionDim2(DescColm), "ɸ")
                    TypeColumnStr = dimensionesdibujo(1) / 100
                    SolidView.DrawColumnsInPlan(FormularioPpal.MyModel1, TypeColumnStr, "Circular", flags, 0, j(selection), k(selection), 0, 0, "Vertical")
                Else
                    ' Any other section type passes its SectionDim text unchanged with the kind
                    ' "Other".
                    TypeColumnStr = SectionDim(DescColm)
                    SolidView.DrawColumnsInPlan(FormularioPpal.MyModel1, TypeColumnStr, "Other", flags, VAj(selection), j(selection), k(selection), 0, 0, "Vertical")

                End If

            Next
            SolidView.DibujoEjes(FormularioPpal.MyModel1, 0.00001)
            SolidView.GetAnyView(FormularioPpal.MyModel1, "top")
            SolidView.Zoomfit(FormularioPpal.MyModel1)

            ' Set True only for the horizontal view; both vertical views set it False.
            VistaPlantaEstructura = True

        ElseIf PlanoCB.SelectedIndex = 1 Then
            If ListBox1.SelectedIndex <> -1 Then
                FormularioPpal.TS_LabelStruc_General.Text = ListBox1.SelectedItem
            Else
                FormularioPpal.TS_LabelStruc_General.Text = "Y = " & Coordenada.Value
            End If

            TipoVistaStruc = "Y"

            For i = 0 To UBound(DisBeams, 2)
                ' The XZ view matches on beam Y values (fields 21 and 24), and the X view below
                ' uses 20 and 23, both with the same absolute 0.05 test.
                If Math.Abs(CDbl(DisBeams(21, i)) - Convert.ToDouble(Coordenada.Value)) < 0.05 And Math.Abs(CDbl(DisBeams(24, i)) - Convert.ToDouble(Coordenada.Value)) < 0.05 Then
                    SolidView.DibujoVigaMesh(FormularioPpal.MyModel1, "", i)
                    SolidView.DrawFrameElements(FormularioPpal.MyModel1, i, -2, "", "", -1)
                End If
            Next

            For i = 0 To If(UBound(Av_Vertical) = 0, -1, UBound(Av_Vertical, 2))
                Dim PosicionesY As String() = Split(Av_Vertical(27, i), ",")
                ' Columns match on the first entry of their field 27 list, using the same 0.05
                ' tolerance as the beams.
                If Math.Abs(CDbl(PosicionesY(0)) - Convert.ToDouble(Coordenada.Value)) < 0.05 Then
                    SolidView.DibujoColumnaMesh(FormularioPpal.MyModel1, i)
                    SolidView.DrawFrameElements(FormularioPpal.MyModel1, -2, i, "", "", -1)
                End If

            Next

            ' Draws the "X" vertical axes at the chosen coordinate before the front view and the
            ' level lines.
            SolidView.DibujoEjesVerticales(FormularioPpal.MyModel1, "X", Convert.ToDouble(Coordenada.Value))
            SolidView.GetAnyView(FormularioPpal.MyModel1, "front")

            SolidView.DibujoNiveles(FormularioPpal.MyModel1, False, "Planar")
            VistaPlantaEstructura = False
        Else
            If ListBox1.SelectedIndex <> -1 Then
                FormularioPpal.TS_LabelStruc_General.Text = ListBox1.SelectedItem
            Else
                FormularioPpal.TS_LabelStruc_General.Text = "X = " & Coordenada.Value
            End If

            TipoVistaStruc = "X"

            For i = 0 To UBound(DisBeams, 2)
                If Math.Abs(CDbl(DisBeams(20, i)) - Convert.ToDouble(Coordenada.Value)) < 0.05 And Math.Abs(CDbl(DisBeams(23, i)) - Convert.ToDouble(Coordenada.Value)) < 0.05 Then
                    SolidView.DibujoVigaMesh(FormularioPpal.MyModel1, "", i)
                    SolidView.DrawFrameElements(FormularioPpal.MyModel1, i, -2, "", "", -1)
                End If
            Next
            For i = 0 To If(UBound(Av_Vertical) = 0, -1, UBound(Av_Vertical, 2))
                ' This view matches columns on the first entry of field 26.
                Dim PosicionesX As String() = Split(Av_Vertical(26, i), ",")
                If Math.Abs(CDbl(PosicionesX(0)) - Convert.ToDouble(Coordenada.Value)) < 0.05 Then
                    SolidView.DibujoColumnaMesh(FormularioPpal.MyModel1, i)
                    SolidView.DrawFrameElements(FormularioPpal.MyModel1, -2, i, "", "", -1)
                End If

            Next
            SolidView.DibujoEjesVerticales(FormularioPpal.MyModel1, "Y", Convert.ToDouble(Coordenada.Value))
            SolidView.GetAnyView(FormularioPpal.MyModel1, "right")
            SolidView.DibujoNiveles(FormularioPpal.MyModel1, False, "Planar")

            VistaPlantaEstructura = False
        End If

        ' Reapplies the main form's label toggle to the newly created entities.
        SolidView.OcultarEtiquetas(FormularioPpal.MyModel1, FormularioPpal.ToolStripStrucLabels.Checked)

        Me.Close()
    End Sub

    Private Sub Coordenada_ValueChanged(sender As Object, e As EventArgs) Handles Coordenada.ValueChanged
        ' Cleared first so a coordinate with no matching entry leaves nothing selected. The entry
        ' whose token 2 equals the value is then selected, which makes ListBox1's handler write
        ' the same value back.
        ListBox1.SelectedIndex = -1
        For Each element In ListBox1.Items
            Dim Tokens = Split(element.ToString, " ")
            If Convert.ToDouble(Coordenada.Value) = Tokens(2) Then
                ListBox1.SelectedItem = element
                Exit For
            End If
        Next
    End Sub
End Class
