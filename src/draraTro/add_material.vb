''' <summary>
''' Edits a table of materials held in MaterialesEstructura. Entries 0 to 10 are each a dash-joined
''' string for one property, entry 0 holds the names, and a material occupies the same position in
''' every string. Form controls whose names end in _N show property N of the selected material.
''' Selecting a material copies its column into the controls, and Aplicar writes the controls back
''' into that column. Add appends a new column with concrete defaults, and Eliminar drops a column
''' from every entry, each followed by a reload of the list.
''' </summary>
Public Class Add_material

    Public Sub _Load(ByVal Index As Integer)
        Dim TempVar = Split(MaterialesEstructura(0), "-")
        ' An empty first name means the table holds nothing, so defaults are installed before the
        ' list is built.
        If TempVar(0) = "" Then
            DefaultMaterials()
            TempVar = Split(MaterialesEstructura(0), "-")
        End If
        ListaCB.Items.Clear()
        For i As Integer = 0 To UBound(TempVar)
            ListaCB.Items.Add(TempVar(i))
        Next
        ' Setting SelectedIndex raises ListaCB_SelectedIndexChanged, which copies that material's
        ' values into the controls.
        ListaCB.SelectedIndex = Index
    End Sub

    Private Sub Aplicar_Click(sender As Object, e As EventArgs) Handles Aplicar.Click
        ' A dash would become a separator when the strings are split again, shifting every later
        ' material's position.
        If InStr(Nombre_0.Text, "-") > 0 Then
            MsgBox("Nombre no permitido", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Keeping the current name is allowed; only a name that belongs to another material is
        ' rejected.
        If Nombre_0.Text <> ListaCB.Text And ListaCB.Items.Contains(Nombre_0.Text) Then
            MsgBox("Nombre repetido", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Saux = Split(MaterialesEstructura(0), "-")
        For i As Integer = 0 To UBound(Saux)
            ' i is the selected material's position, and that position is replaced in each of the
            ' 11 property strings.
            If ListaCB.Text = Saux(i) Then
                For index = 0 To 10
                    Saux = Split(MaterialesEstructura(index), "-")
                    For Each c As Object In Me.Controls
                        If c.name.EndsWith("_" & index) Then Saux(i) = c.text
                    Next
                    MaterialesEstructura(index) = ""
                    For j As Integer = 0 To UBound(Saux)
                        MaterialesEstructura(index) &= Saux(j) & "-"
                    Next
                    ' Each rejoin leaves a trailing dash that is removed here: replacing B with C
                    ' in "A-B" builds "A-C-", which becomes "A-C".
                    MaterialesEstructura(index) = MaterialesEstructura(index).Remove(MaterialesEstructura(index).Length - 1)
                Next
                Exit For
            End If
        Next
        ' Reloading at the same index makes the list show a renamed material.
        _Load(ListaCB.SelectedIndex)
    End Sub


    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    Private Sub Eliminar_Click(sender As Object, e As EventArgs) Handles Eliminar.Click
        If ListaCB.Items.Count = 1 Then
            MsgBox("No es posible eliminar el único material", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Answer As MsgBoxResult = MsgBox("¿Eliminar sección?", MsgBoxStyle.YesNo)
        If Answer = MsgBoxResult.No Then Exit Sub
        Dim Saux = Split(MaterialesEstructura(0), "-")
        For i As Integer = 0 To UBound(Saux)
            If ListaCB.Text = Saux(i) Then
                ' Every entry of the array drops position i, which keeps all properties aligned
                ' with the names.
                For j As Integer = 0 To UBound(MaterialesEstructura)
                    Saux = Split(MaterialesEstructura(j), "-")
                    MaterialesEstructura(j) = ""
                    For k As Integer = 0 To UBound(Saux)
                        If k <> i Then MaterialesEstructura(j) &= Saux(k) & "-"
                    Next
                    ' For example, removing i=1 from "A-B-C" builds "A-C-", which becomes "A-C".
                    MaterialesEstructura(j) = MaterialesEstructura(j).Remove(MaterialesEstructura(j).Length - 1)
                Next
                _Load(0)
                Exit For
            End If
        Next
    End Sub

    Private Sub _Add_Click(sender As Object, e As EventArgs) Handles Add.Click
        While True
            ' Cancel or an empty answer gives "" and leaves without changes; commas and semicolons
            ' are refused as well as dashes.
            Dim InputName As String = InputBox("Nombre del material", "alvenex", "fc28")
            If InStr(InputName, "-") > 0 Or InStr(InputName, ",") > 0 Or InStr(InputName, ";") > 0 Then
                MsgBox("Nombre no permitido", MsgBoxStyle.Exclamation)
                Continue While
            End If
            If InputName = "" Then Exit Sub
            If Not (ListaCB.Items.Contains(InputName)) Then
                ListaCB.Items.Add(InputName)
                ' Setting the type to concrete fires the TipoCB_1 handler, which hides the fields
                ' used only by other types.
                TipoCB_1.Text = "Concreto"
                Nombre_0.Text = InputName
                ' Strength and modulus defaults are scaled by factor IDUnitsConv(5), and density
                ' is divided by the cube of factor 1.
                FluenciaUD_2.Value = 21 * IDUnitsConv(5)
                RupturaUD_3.Value = 21 * IDUnitsConv(5)
                def_4.Value = 0.002
                def_5.Value = 0.003
                def_6.Value = 0.005
                E_7.Value = 21500 * IDUnitsConv(5)
                Poisson_8.Value = 0.25
                Alfa_9.Value = 0.00001
                Densidad_10.Value = PesoConcreto * IDUnitsConv(3) / (IDUnitsConv(1) ^ 3)
                ' Each property string gains "-" plus the text of the first control whose numeric
                ' suffix equals index, so "A-B" becomes "A-B-C" in entry 0.
                For index As Integer = 0 To 10
                    For Each c As Object In Me.Controls
                        If InStr(c.name, "_") > 0 Then
                            Dim Saux = Split(c.name, "_")
                            ' CDbl requires the text after the underscore to be numeric for every
                            ' control whose name contains one.
                            If index = CDbl(Saux(1)) Then
                                MaterialesEstructura(index) &= "-" & c.text
                                Exit For
                            End If
                        End If
                    Next
                Next
                Exit While
            Else
                MsgBox("Nombre repetido", MsgBoxStyle.Exclamation)
            End If
        End While
        ' Reloading rebuilds the list from entry 0 and selects the newly appended material.
        _Load(ListaCB.Items.Count - 1)
    End Sub

    Private Sub TipoCB_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipoCB_1.SelectedIndexChanged
        ' Concrete uses one strength and two strains, while other types also show rupture strength
        ' and a third strain.
        If TipoCB_1.Text = "Concreto" Then
            R1LB.Text = "f'c"
            R2LB.Hide()
            RupturaUD_3.Hide()
            e1LB.Text = "εco"
            e2LB.Text = "εsp"
            e3LB.Hide()
            def_6.Hide()
        Else
            R1LB.Text = "Fluencia"
            R2LB.Show()
            RupturaUD_3.Show()
            e1LB.Text = "εsh"
            e2LB.Text = "εsu"
            e3LB.Show()
            def_6.Show()
        End If
    End Sub

    Private Sub Add_Section_Beam_Steel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _Load(0)
    End Sub

    Private Sub ListaCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListaCB.SelectedIndexChanged
        Dim Saux = Split(MaterialesEstructura(0), "-")
        For i As Integer = 0 To UBound(Saux)
            ' Names are unique because adding and applying reject repeats, so the first match is the only one.
            If ListaCB.Text = Saux(i) Then
                ' Position i of each property string goes into the first control whose suffix
                ' equals index.
                For index = 0 To 10
                    Saux = Split(MaterialesEstructura(index), "-")
                    For Each c As Object In Me.Controls
                        If InStr(c.name, "_") > 0 Then
                            Dim TempVar = Split(c.name, "_")
                            If index = CDbl(TempVar(1)) Then
                                c.text = Saux(i)
                                Exit For
                            End If
                        End If
                    Next
                Next
                Exit For
            End If
        Next
    End Sub

End Class
