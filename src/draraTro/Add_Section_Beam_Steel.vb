''' <summary>
''' Edits a list of named steel beam sections kept in SeccionesBeamEstructura, where entries 0 to 5
''' each hold one field for every section as a "-"-joined string, with entry 5 holding the names.
''' The Nth value of every entry belongs to the same section, so each add, apply and delete must
''' touch all entries at the same position to keep them aligned. Controls are tied to field j by
''' having "_j" in their name, such as TipoCB_0, BaseUD_1 and Nombre_5. Choosing a section copies
''' its fields into those controls and redraws a 3D preview through UpDate3D.
''' </summary>
Public Class Add_Section_Beam_Steel
    ''' <summary>
    ''' Rebuilds the combo from the name entry and selects Index. If the first name is empty,
    ''' DefaultBeamSection is called and the names are split again, so the list is never built from
    ''' an empty store.
    ''' </summary>
    Sub _Load(ByVal Index As Integer)
        Dim valores() As String = Split(SeccionesBeamEstructura(5), "-")
        If valores(0) = "" Then DefaultBeamSection() : valores = Split(SeccionesBeamEstructura(5), "-")
        ListaCB.Items.Clear()
        For i = 0 To UBound(valores)
            ListaCB.Items.Add(valores(i))
        Next
        ListaCB.SelectedIndex = Index
    End Sub
    ''' <summary>
    ''' Writes the control values back into the selected section's position in every field entry,
    ''' then reloads the list so a renamed section shows its new name.
    ''' </summary>
    Private Sub Aplicar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Aplicar.Click
        ' "-" separates entries and names must be unique, so such a name is not stored.
        If InStr(Nombre_5.Text, "-") > 0 Or (Nombre_5.Text <> ListaCB.Text And ListaCB.Items.Contains(Nombre_5.Text)) Then MsgBox("Nombre no permitido", MsgBoxStyle.Exclamation) : Exit Sub
        Dim valores() As String = Split(SeccionesBeamEstructura(5), "-")
        For i = 0 To UBound(valores)
            If ListaCB.Text = valores(i) Then


                ' For each field j, only position i is replaced. If several controls match "_" &
                ' j, the last one visited wins because the loop does not exit early.
                For j = 0 To 5
                    valores = Split(SeccionesBeamEstructura(j), "-")
                    For Each ctl In Controls
                        If InStr(ctl.name, "_" & j) > 0 Then
                            valores(i) = ctl.text
                        End If
                    Next
                    SeccionesBeamEstructura(j) = ""
                    ' Rejoins by appending each value plus "-" and then trimming the trailing
                    ' dash. For example, {"R","0.4"} gives "R-0.4-" and then "R-0.4".
                    For k = 0 To UBound(valores)
                        SeccionesBeamEstructura(j) &= valores(k) & "-"
                    Next
                    SeccionesBeamEstructura(j) = SeccionesBeamEstructura(j).Remove(SeccionesBeamEstructura(j).Length - 1) 'Elimina el ultimo guión
                Next
                Exit For


            End If
        Next
        _Load(ListaCB.SelectedIndex)
    End Sub

    Private Sub Volver_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Volver.Click
        Close()
    End Sub

    Private Sub Eliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Eliminar.Click
        Dim valores() As String
        ' The last section cannot be removed, which keeps every field entry non-empty.
        If ListaCB.Items.Count = 1 Then
            MsgBox("No es posible eliminar la única sección", MsgBoxStyle.Exclamation) : Exit Sub
        Else
            Dim caja = MsgBox("¿Eliminar sección?", MsgBoxStyle.YesNo)
            If caja = vbNo Then Exit Sub
            valores = Split(SeccionesBeamEstructura(5), "-")
            For i = 0 To UBound(valores)
                If ListaCB.Text = valores(i) Then


                    ' Drops position i from every entry of the array, not only entries 0 to 5. For
                    ' example, with i = 1, "a-b-c" becomes "a-c-" and then "a-c".
                    For h = 0 To UBound(SeccionesBeamEstructura)
                        valores = Split(SeccionesBeamEstructura(h), "-")
                        SeccionesBeamEstructura(h) = ""
                        For j = 0 To UBound(valores)
                            If j = i Then GoTo brinc
                            SeccionesBeamEstructura(h) &= valores(j) & "-"
brinc:                  Next
                        SeccionesBeamEstructura(h) = SeccionesBeamEstructura(h).Remove(SeccionesBeamEstructura(h).Length - 1) 'Elimina el ultimo guión
                    Next
                    _Load(0)
                    Exit For


                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the selected name's position in entry 5 and copies that position from each field entry
    ''' into the first control whose name contains "_" &amp; j.
    ''' </summary>
    Private Sub ListaCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListaCB.SelectedIndexChanged
        Dim valores() As String = Split(SeccionesBeamEstructura(5), "-")
        For i = 0 To UBound(valores)
            If ListaCB.Text = valores(i) Then


                For j = 0 To 5
                    valores = Split(SeccionesBeamEstructura(j), "-")
                    For Each ctl In Controls
                        If InStr(ctl.name, "_" & j) > 0 Then
                            ctl.text = valores(i)
                            Exit For
                        End If
                    Next
                Next
                Exit For


            End If
        Next

        ' Only the wall or web thickness applies to HSS and HCS, and neither thickness applies to
        ' solid rectangles or circles.
        If TipoCB_0.Text = "Rectangular" Or TipoCB_0.Text = "Circular" Then
            AlmaLB.Hide()
            AlmaUD_3.Hide()
            AletaLB.Hide()
            AletaUD_4.Hide()
        Else
            AlmaLB.Show()
            AlmaUD_3.Show()
            If TipoCB_0.Text = "HSS" Or TipoCB_0.Text = "HCS" Then
                AletaLB.Hide()
                AletaUD_4.Hide()
            Else
                AletaLB.Show()
                AletaUD_4.Show()
            End If

        End If

        ' Any drawing error is swallowed so that changing the selection still succeeds.
        Try
            UpDate3D()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Redraws the preview by building a comma-separated geometry string from the controls and
    ''' passing it to SolidView.DrawSampleSection.
    ''' </summary>
    Public Sub UpDate3D()

        SolidView.ClearMyModel(Model1)
        SolidView.PrepararDibujo(Model1)
        Dim str As String
        Dim maxSize As Double
        ' The scale passed to the drawing is five times the larger of base and height.
        If BaseUD_1.Value > AlturaUD_2.Value Then maxSize = BaseUD_1.Value Else maxSize = AlturaUD_2.Value
        maxSize *= 5
        ' A zero thickness is replaced by 0.01 scaled by IDUnitsConv(9), so the drawn shape never
        ' has a zero-width web or flange.
        If AlmaUD_3.Value = 0 Then AlmaUD_3.Value = 0.01 * IDUnitsConv(9)
        If AletaUD_4.Value = 0 Then AletaUD_4.Value = 0.01 * IDUnitsConv(9)
        If TipoCB_0.Text = "Rectangular" Then
            ' The control values are divided by IDUnitsConv(9), which reverses the scaling applied
            ' when _Add_Click sets the defaults.
            str = CDbl(BaseUD_1.Value) / IDUnitsConv(9) & "," & CDbl(AlturaUD_2.Value) / IDUnitsConv(9)
        ElseIf TipoCB_0.Text = "Circular" Then
            ' A circle uses the base as its diameter, so the height is forced equal to it.
            AlturaUD_2.Value = BaseUD_1.Value
            str = CDbl(BaseUD_1.Value) / IDUnitsConv(9) & "," & CDbl(AlturaUD_2.Value) / IDUnitsConv(9)
        ElseIf TipoCB_0.Text = "HSS" Then
            str = CDbl(BaseUD_1.Value) / IDUnitsConv(9) & "," & CDbl(AlturaUD_2.Value) / IDUnitsConv(9) & "," & CDbl(AlmaUD_3.Value) / IDUnitsConv(9)
            AletaUD_4.Value = AlmaUD_3.Value
        ElseIf TipoCB_0.Text = "HCS" Then
            str = CDbl(BaseUD_1.Value) / IDUnitsConv(9) & "," & CDbl(AlturaUD_2.Value) / IDUnitsConv(9) & "," & CDbl(AlmaUD_3.Value) / IDUnitsConv(9)
            AletaUD_4.Value = AlmaUD_3.Value
            AlturaUD_2.Value = BaseUD_1.Value
        Else
            Dim b = CDbl(BaseUD_1.Value) / IDUnitsConv(9)
            Dim h = CDbl(AlturaUD_2.Value) / IDUnitsConv(9)
            Dim t1 = CDbl(AlmaUD_3.Value) / IDUnitsConv(9)
            Dim t2 = CDbl(AletaUD_4.Value) / IDUnitsConv(9)
            If TipoCB_0.Text = "I Section" Then
                str = "0,0," & b & ",0," & b & "," & t2 & "," & b / 2 + t1 / 2 & "," & t2 & "," & b / 2 + t1 / 2 & "," & h - t2 & "," &
                      b & "," & h - t2 & "," & b & "," & h & ",0," & h & ",0," & h - t2 & "," & b / 2 - t1 / 2 & "," & h - t2 & "," &
                      b / 2 - t1 / 2 & "," & t2 & ",0," & t2
            ElseIf TipoCB_0.Text = "C Section" Then
                str = "0,0," & b & ",0," & b & "," & t2 & "," & t1 & "," & t2 & "," & t1 & "," & h - t2 & "," &
                      b & "," & h - t2 & "," & b & "," & h & ",0," & h & ",0,0"
            ElseIf TipoCB_0.Text = "U Section" Then
                str = "0,0," & b & ",0," & b & "," & h & "," & b - t1 & "," & h & "," & b - t1 & "," & t2 & "," & t1 & "," & t2 & "," & t1 & "," & h & ",0," & h & ",0,0"
            ElseIf TipoCB_0.Text = "L Section" Then
                str = "0,0," & b & ",0," & b & "," & t2 & "," & t1 & "," & t2 & "," & t1 & "," & h & ",0," & h & ",0,0"
            End If
        End If
        ' If the type matches none of the cases, str is still Nothing when it is passed here.
        SolidView.DrawSampleSection(Model1, "Default", Color.Gray, str, TipoCB_0.Text, maxSize, Nothing, 0, 0, 0, 0, 0, 0, "")
        Model1.Refresh()
        SolidView.GetIsoView(Model1)
    End Sub

    ''' <summary>
    ''' Asks for a name until it contains no "-", "," or ";" and is not already listed. A blank
    ''' answer, such as from Cancel, ends without adding anything.
    ''' </summary>
    Private Sub _Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        Dim nombre As String
inicio:
        nombre = InputBox("Nombre de la sección", "alvenex", "0.4x0.5")
        If InStr(nombre, "-") > 0 Or InStr(nombre, ",") > 0 Or InStr(nombre, ";") > 0 Then MsgBox("Nombre no permitido", MsgBoxStyle.Exclamation) : GoTo inicio
        If nombre = "" Then Exit Sub
        If Not ListaCB.Items.Contains(nombre) Then
            ListaCB.Items.Add(nombre)
            ' Fills the controls with defaults of a 0.4 by 0.5 rectangle with zero thicknesses.
            ' The controls are set before the loop below so it can read their text.
            TipoCB_0.Text = "Rectangular"
            BaseUD_1.Value = 0.4 * IDUnitsConv(9)
            AlturaUD_2.Value = 0.5 * IDUnitsConv(9)
            AlmaUD_3.Value = 0
            AletaUD_4.Value = 0
            Nombre_5.Text = nombre
            For j = 0 To 5
                For Each ctl In Controls
                    If InStr(ctl.name, "_" & j) > 0 Then
                        ' Appends the new value to the end of each field entry, so the new section
                        ' sits at the last position in every entry, matching ListaCB.Items.Count -
                        ' 1.
                        SeccionesBeamEstructura(j) &= "-" & ctl.text
                    End If
                Next
            Next

        Else
            MsgBox("Nombre repetido", MsgBoxStyle.Exclamation)
            GoTo inicio
        End If
        _Load(ListaCB.Items.Count - 1)
    End Sub

    ''' <summary>
    ''' Shows only the inputs that the chosen shape uses and relabels them. A circle hides the
    ''' height and labels the base as the diameter.
    ''' </summary>
    Private Sub TipoCB_0_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TipoCB_0.SelectedIndexChanged
        If TipoCB_0.Text = "Rectangular" Or TipoCB_0.Text = "Circular" Then
            AlmaLB.Hide()
            AlmaUD_3.Hide()
            AletaLB.Hide()
            AletaUD_4.Hide()
            AlturaLB.Show()

            If TipoCB_0.Text = "Circular" Then
                AlturaUD_2.Hide()
                AlturaLB.Hide()
                BaseLB.Text = "Diámetro"
            Else
                AlturaUD_2.Show()
                BaseLB.Text = "Base"
            End If
        Else
            AlmaLB.Show()
            AlmaUD_3.Show()
            AletaLB.Show()
            AletaUD_4.Show()
            If TipoCB_0.Text = "HSS" Or TipoCB_0.Text = "HCS" Then
                AletaUD_4.Hide()
                AletaLB.Hide()
                AlmaLB.Text = "Espesor pared"
            Else
                AletaUD_4.Show()
                AletaLB.Show()
                AlmaLB.Text = "Espesor alma"


            End If
        End If
    End Sub

    Private Sub Add_Section_Beam_Steel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _Load(0)
    End Sub
End Class
