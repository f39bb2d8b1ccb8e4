''' <summary>
''' Adds one concrete section (rectangular, circular or custom) to the parallel arrays held by
''' SeccionElementoVertical. Crear_Click validates the input, grows every array by one slot
''' together, fills default values, stores the dimensions divided by IDUnitsConv(9), adds an entry
''' to SeccionesCB2, then calls Approve_Click on that form and selects the new entry. If an
''' exception occurs before the combo entry is added, the catch block shrinks the arrays back. The
''' Load and CB1 handlers decide which dimension inputs are shown and enabled.
''' </summary>
Public Class CrearSeccion
    Private Sub Crear_Click(sender As Object, e As EventArgs) Handles Crear.Click
        Dim index As Integer = -1
        Try
            If CB1.Text = "" Then MsgBox("Indique geometría", 48) : Exit Sub
            If SeccionElementoVertical.ParentForm = "Estructura" Then
                If Nombre.Text = "" Then MsgBox("Ingrese prefijo", 48) : Exit Sub
                If InStr(Nombre.Text, " ") > 0 Or InStr(Nombre.Text, ",") > 0 Or InStr(Nombre.Text, "-") > 0 Or InStr(Nombre.Text, ";") > 0 Then
                    MsgBox("Prefijo no válido. No use espacios en blanco, comas o guiones", 48)
                    Exit Sub
                End If
                Dim Etiqueta As String = "Personalizada"
                If CB1.Text = "Rectangular" Then
                    ' If BaseUD divided by IDUnitsConv(9) gives 0.3 and AlturaUD gives 0.5, the
                    ' label is "30x50".
                    Etiqueta = (CDec(BaseUD.Value / IDUnitsConv(9)) * 100) & "x" & (CDec(AlturaUD.Value / IDUnitsConv(9)) * 100)
                ElseIf CB1.Text = "Circular" Then
                    Etiqueta = "ɸ" & CDec(BaseUD.Value / IDUnitsConv(9)) * 100
                End If
                If SeccionElementoVertical.S_Name IsNot Nothing AndAlso Array.IndexOf(SeccionElementoVertical.S_Name, Nombre.Text & " " & Etiqueta) >= 0 Then
                    MsgBox("Ya existe la sección " & Nombre.Text & " " & Etiqueta, 48)
                    Exit Sub
                End If
            End If
            ' The new slot goes after the current last element. If S9 is Nothing, this throws
            ' while index is still -1, so the catch does not resize anything.
            index = UBound(SeccionElementoVertical.S9) + 1
            ReDim Preserve SeccionElementoVertical.S9(index), SeccionElementoVertical.S10(index), SeccionElementoVertical.S11(index), SeccionElementoVertical.S12(index), SeccionElementoVertical.S13(index), SeccionElementoVertical.S14(index), SeccionElementoVertical.S15(index), SeccionElementoVertical.S16(index), SeccionElementoVertical.S17(index), SeccionElementoVertical.S18(index), SeccionElementoVertical.S46(index), SeccionElementoVertical.S_Name(index) 'Nuevo Back 26/12/2021
            ' Static keeps one Random instance across clicks instead of creating a new one each
            ' time.
            Static Generador As New Random
            ' The code is the new upper bound, a random number from 1 to 999, and "N". For
            ' example, index 4 with a draw of 57 gives "457N".
            SeccionElementoVertical.S9(index) = UBound(SeccionElementoVertical.S9) & Generador.Next(1, 1000) & "N"
            SeccionElementoVertical.S10(index) = "0,1"
            SeccionElementoVertical.S12(index) = ""
            SeccionElementoVertical.S13(index) = ""
            SeccionElementoVertical.S15(index) = "0,0"
            SeccionElementoVertical.S16(index) = ""
            SeccionElementoVertical.S17(index) = ""
            SeccionElementoVertical.S18(index) = ""
            SeccionElementoVertical.S46(index) = ";;" 'Nuevo Back 26/12/2021
            ' From here on, BaseUD and AlturaUD hold the converted values that the branches below
            ' read.
            BaseUD.Value /= IDUnitsConv(9)
            AlturaUD.Value /= IDUnitsConv(9)
            If CB1.Text = "Rectangular" Then
                SeccionElementoVertical.S11(index) = "Concrete Rectangular"
                SeccionElementoVertical.S14(index) = (BaseUD.Value * 100) & "x" & (AlturaUD.Value * 100)
                ' The combo text is the 1-based position, then the dimensions multiplied by
                ' IDUnitsConv(6) and rounded to 5 decimals.
                SeccionElementoVertical.SeccionesCB2.Items.Add(index + 1 & " " & Math.Round(BaseUD.Value * 100 * IDUnitsConv(6), 5) & "x" & Math.Round(AlturaUD.Value * 100 * IDUnitsConv(6), 5))
            ElseIf CB1.Text = "Circular" Then
                SeccionElementoVertical.S11(index) = "Concrete Circle"
                SeccionElementoVertical.S14(index) = "ɸ" & BaseUD.Value * 100
                SeccionElementoVertical.SeccionesCB2.Items.Add(index + 1 & " " & Math.Round(BaseUD.Value * 100 * IDUnitsConv(6), 5))
            Else
                SeccionElementoVertical.S11(index) = "Personalizada"
                SeccionElementoVertical.S14(index) = "Personalizada"
                SeccionElementoVertical.SeccionesCB2.Items.Add(index + 1 & " Personalizada")
            End If
            SeccionElementoVertical.S_Name(index) = Nombre.Text & " " & SeccionElementoVertical.S14(index) 'Nuevo Back 26/12/2021
            SeccionElementoVertical.Approve_Click(Nothing, EventArgs.Empty)
            ' The last item is the one just added, so the new section becomes the selection.
            SeccionElementoVertical.SeccionesCB2.SelectedIndex = SeccionElementoVertical.SeccionesCB2.Items.Count - 1
            If ColumnsModule.Av_Vertical(1, ColumnIndex) <> "" And SeccionElementoVertical.ParentForm = "Columnas" Then
                MsgBox("Para ver correctamente la sección cierre el editor de secciones, asigne la sección en el alzado y abra nuevamente el editor de secciones. Recuerde ajustar las coordenadas del centro del elemento", 48)
            End If
            Close()
        Catch ex As Exception
            ' The arrays are rolled back only while they still have the grown size and the combo
            ' has no entry for this slot. If index is 0, the arrays shrink to zero length.
            If index >= 0 AndAlso UBound(SeccionElementoVertical.S9) = index AndAlso SeccionElementoVertical.SeccionesCB2.Items.Count <= index Then
                ReDim Preserve SeccionElementoVertical.S9(index - 1), SeccionElementoVertical.S10(index - 1), SeccionElementoVertical.S11(index - 1), SeccionElementoVertical.S12(index - 1), SeccionElementoVertical.S13(index - 1), SeccionElementoVertical.S14(index - 1), SeccionElementoVertical.S15(index - 1), SeccionElementoVertical.S16(index - 1), SeccionElementoVertical.S17(index - 1), SeccionElementoVertical.S18(index - 1), SeccionElementoVertical.S46(index - 1), SeccionElementoVertical.S_Name(index - 1)
            End If
            MsgBox(ex.Message, 16)
        End Try
    End Sub

    Private Sub CB1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB1.SelectedIndexChanged
        ' A circle needs only a diameter, so the height input and its label are hidden.
        If CB1.Text = "Circular" Then
            Label2.Text = "Diámetro (" & IDUnits(9) & ")"
            Label3.Hide()
            AlturaUD.Hide()
            BaseUD.Enabled = True
            AlturaUD.Enabled = True
        ElseIf CB1.Text = "Rectangular" Then
            Label2.Text = "Base (" & IDUnits(9) & ")"
            BaseUD.Show()
            AlturaUD.Show()
            Label3.Show()
            BaseUD.Enabled = True
            AlturaUD.Enabled = True
        Else
            ' Any other geometry is custom and takes no dimensions, so both inputs are disabled.
            BaseUD.Enabled = False
            AlturaUD.Enabled = False
        End If
    End Sub

    Private Sub CrearSeccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When this column already has an Av_Vertical entry, the geometry is locked to the first
        ' choice.
        If ColumnsModule.Av_Vertical(1, ColumnIndex) <> "" Then
            CB1.SelectedIndex = 0
            CB1.Enabled = False
        Else
            CB1.Enabled = True
        End If
        Label2.Text = "Base (" & IDUnits(9) & ")"
        Label3.Text = "Altura (" & IDUnits(9) & ")"
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Close()
    End Sub
End Class
