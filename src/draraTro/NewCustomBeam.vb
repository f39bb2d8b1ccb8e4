''' <summary>
''' Collects a new beam's name, level, span count, typical f'c, base and height, and stores them in
''' the shared CrearViga_Data array for the calling code. On Load the unit labels are filled from
''' IDUnits, and on Shown the level list is copied from the main form's RibbonPisoViga dropdown. Two
''' radio buttons switch between choosing an existing level and typing a new one, and slot 6 of
''' CrearViga_Data records which was chosen. Accepting validates the entries, converts the numbers
''' by IDUnitsConv, enables the main form's beam tab and closes with OK.
''' </summary>
Public Class NewCustomBeam
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        Try
            If RadioButton2.Checked = True Then
                NewLevel.Enabled = True
                NivelesCB.Enabled = False
                CrearViga_Data(6) = True
            ElseIf RadioButton1.Checked = True Then
                NewLevel.Enabled = False
                NivelesCB.Enabled = True
                CrearViga_Data(6) = False
                ' With no levels to pick from, the choice is flipped back to the new-level option;
                ' checking RadioButton2 re-raises this handler, which re-applies the enabled
                ' states.
                If NivelesCB.Items.Count = 0 Then
                    MsgBox("No existen niveles", vbExclamation)
                    RadioButton2.Checked = True
                    CrearViga_Data(6) = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CrearViga_Load(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            NivelesCB.Items.Clear()
            ' An empty dropdown leaves the list empty, so choosing an existing level later falls
            ' back to a new level.
            If FormularioPpal.RibbonPisoViga.DropDownItems.Count = 0 Then Exit Sub
            For i = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
                NivelesCB.Items.Add(FormularioPpal.RibbonPisoViga.DropDownItems.Item(i).Text)
            Next i
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancelar_Click(sender As Object, e As EventArgs) Handles Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Try
            Dim NivSelect As String
            If RadioButton1.Checked = True Then
                NivSelect = NivelesCB.Text
                CrearViga_Data(6) = False
            Else
                NivSelect = NewLevel.Text
                CrearViga_Data(6) = True
            End If

            If NewLevel.Text = "" And RadioButton2.Checked = True Then
                MsgBox("Ingrese nombre de nivel", vbExclamation)
                Exit Sub
            ElseIf NombreViga.Text = "" Then
                MsgBox("Ingrese nombre del elemento", vbExclamation)
                Exit Sub
            End If

            ' A typed new level must not exactly match any listed level text.
            For i = 0 To NivelesCB.Items.Count - 1
                If NivelesCB.Items(i) = NewLevel.Text And RadioButton2.Checked = True Then
                    MsgBox("El nivel ya existe", vbExclamation, "Error")
                    Exit Sub
                End If
            Next i

            ' Av_Beams is indexed (field, beam), with row 3 compared against the level and row 1
            ' against the name, so a name may repeat on different levels.
            If UBound(Av_Beams, 2) > 0 Then
                For i = 0 To UBound(Av_Beams, 2)
                    If Av_Beams(3, i) = NivSelect And Av_Beams(1, i) = NombreViga.Text Then
                        MsgBox("El elemento ya existe en el nivel", vbExclamation, "Error")
                        Exit Sub
                    End If
                Next i
            End If

            CrearViga_Data(0) = NombreViga.Text
            CrearViga_Data(1) = NivSelect
            CrearViga_Data(2) = VanosUD.Value
            ' Entries are divided by the unit factors, e.g. an f'c of 250 with a factor of 10 is
            ' stored as 25.
            CrearViga_Data(3) = CDbl(FCUD.Value) / IDUnitsConv(5)
            CrearViga_Data(4) = CDbl(BaseUD.Value) / IDUnitsConv(9)
            CrearViga_Data(5) = CDbl(AlturaUD.Value) / IDUnitsConv(9)

            FormularioPpal.BeamMainTab.Enabled = True

            ' The caller reads OK to know CrearViga_Data was filled; Cancelar closes without
            ' setting it.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Private Sub NewCustomBeam_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The same IDUnits indices (5 and 9) as the conversion factors in Aceptar_Click, so labels
        ' match the converted units.
        Label2.Text = "f'c típico (" & IDUnits(5) & ")"
        Label4.Text = "Base (" & IDUnits(9) & ")"
        Label3.Text = "Altura (" & IDUnits(9) & ")"
    End Sub
End Class
