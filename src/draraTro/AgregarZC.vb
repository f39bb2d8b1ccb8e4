Public Class AgregarZC

    Public Base_DIAM_Confinada As Double
    Public Altura_Conf As Double
    Public ZCName As String
    Public ZCShape As Boolean

    Private Sub AñadirZC_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ZonasConfCB.Items.Clear()

        Try

            For ii = 0 To UBound(ZonasConfinadas, 1)

                If ZonasConfinadas(ii, 0) <> Nothing Then
                    ZonasConfCB.Items.Add(ZonasConfinadas(ii, 0))
                End If

            Next

            ' This raises SelectedIndexChanged, which copies the zone's data into the public
            ' fields; with an empty list it throws and the Catch leaves them unset.
            ZonasConfCB.SelectedIndex = 0

        Catch
        End Try

    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click

        Close()

    End Sub

    Private Sub Agregar_Click(sender As Object, e As EventArgs) Handles Agregar.Click

        Try

            If Not (IsNumeric(XTB.Text)) Or Not (IsNumeric(YTB.Text)) Then

                MsgBox(LANG_M(318, 4), MsgBoxStyle.Exclamation, LANG_M(319, 4))
                Exit Sub

            End If

            CambiosDI() 'COLOCAR ANTES DE CUALQUIER CAMBIO EFECTUADO EN DI

            Dim Sts As Integer
            ' Row 0 is skipped, so free slots are looked for from row 1 on.
            For Sts = 1 To UBound(ZC_Drawn, 1)

                'Esto se utilizará para VERIFICAR, pues los valores en [Nothing] serán marcas
                'que alguna pared de concreto ha sido añadida para la sección intermedia
                If ZC_Drawn(Sts, 0) = Nothing Then
                    'Agregar Valores

                    ZC_Drawn(Sts, 0) = ZCName
                    ZC_Drawn(Sts, 1) = ZCShape

                    'Estos valores se agregaron pensando en sacar la información de contorno que podía darse 
                    'para añadirse encima del diagrama existente.
                    ZC_Drawn(Sts, 2) = CDbl(XTB.Text) / IDUnitsConv(9) ''X
                    ZC_Drawn(Sts, 3) = CDbl(YTB.Text) / IDUnitsConv(9) ''Y
                    ZC_Drawn(Sts, 4) = Base_DIAM_Confinada
                    ZC_Drawn(Sts, 5) = Altura_Conf

                    Exit For
                End If
            Next

            ' A loop that finishes without Exit For leaves Sts at UBound(ZC_Drawn, 1) + 1, so 15
            ' means a full table only while that upper bound is 14.
            If Sts = 15 Then 'Ya que si Sts es exactamente 15 significa que no se encontró ningún espacio libre en la matriz... advertir

                MsgBox(LANG_M(320, 4))

            End If

            'Actualizar Imagen:
            I_DIAG.Cpanel.Refresh()

            Close()

        Catch
        End Try

    End Sub

    Private Sub ZonasConfCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ZonasConfCB.SelectedIndexChanged

        Try

            For ii = 0 To UBound(ZonasConfinadas, 1)

                ' Zones are matched by name, so with duplicate names the first row wins.
                If ZonasConfinadas(ii, 0) = ZonasConfCB.Text Then
                    ZCName = ZonasConfinadas(ii, 0)
                    ZCShape = ZonasConfinadas(ii, 1)
                    Base_DIAM_Confinada = ZonasConfinadas(ii, 2)
                    Altura_Conf = ZonasConfinadas(ii, 3)
                    Exit For
                End If

            Next

        Catch
        End Try

    End Sub

    Private Sub AgregarZC_Load(sender As Object, e As EventArgs) Handles Me.Shown
        Label2.Text = LANG_M(321, 4) + IDUnits(9) + ")"
        Label3.Text = LANG_M(322, 4) + IDUnits(9) + ")"
    End Sub
End Class
