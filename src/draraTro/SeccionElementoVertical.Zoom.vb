' Zoom buttons for the section drawing, which act only while Sectiondraw is set. Zooming in or out
' multiplies Section_Scale and the drawing font size by one factor and resizes Cpanel inside
' SectionContainer, never setting it below the container size less 6. SectionZoom marks a manual
' zoom; ZoomAll clears it and restores the panel size but leaves Section_Scale unchanged.
Imports devDept.Graphics
Imports devDept.Serialization
Imports devDept.Geometry
Imports devDept.Graphics.Objects
Imports System.Net.Mail
Partial Public Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form

    Private Sub Zin_Click(sender As Object, e As EventArgs) Handles Zin.Click, Zin2.Click
        Try
            If Sectiondraw Then
                SectionZoom = True
                ' 1.1111111111111112 is 1/0.9, so one zoom in undoes one zoom out: a scale of 100
                ' becomes about 111.1, and 0.9 of that gives back 100.
                Section_Scale *= 1.1111111111111112
                Dim oldFont As Font = Dfont
                Dfont = New Font("Microsoft Sans Serif", CType(Dfont.Size * 1.1111111111111112, Single))
                ' The old font is disposed only after its size has been read for the new one.
                oldFont.Dispose()
                ' Element 0 is the horizontal margin left beside the scaled section; element 1 is
                ' half the panel height plus half the scaled section height.
                Dim PanelMax = New Single() {CType(Cpanel.Width / 2 - Base * Section_Scale / 2, Single), CType(Cpanel.Height - (Cpanel.Height / 2 - Altura * Section_Scale / 2), Single)}
                ' If the section with its dimension space still fits, the panel snaps to the
                ' container size instead of growing.
                If ((Base * 1.5 + CType(Settings.DistanciaSeccionACotaExternaUD.Value, Double) + 0.05) * Section_Scale <= PanelMax(0)) And ((Altura * 1.5 + CType(Settings.DistanciaSeccionACotaExternaUD.Value, Double) + 0.05) * Section_Scale <= PanelMax(1)) Then
                    Cpanel.Height = SectionContainer.Height - 6
                    Cpanel.Width = SectionContainer.Width - 6
                Else
                    Cpanel.Height = CInt(Cpanel.Height * 1.1111111111111112)
                    Cpanel.Width = CInt(Cpanel.Width * 1.1111111111111112)
                End If
                Cpanel.Refresh()
                Cpanel.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ZoomAll_Click(sender As Object, e As EventArgs) Handles ZoomAll.Click, ZoomAll2.Click
        Try
            If Sectiondraw Then
                SectionZoom = False
                Cpanel.Height = SectionContainer.Height - 6
                Cpanel.Width = SectionContainer.Width - 6
                Cpanel.Refresh()
                Cpanel.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Zout_Click(sender As Object, e As EventArgs) Handles Zout.Click, Zout2.Click
        Try
            If Sectiondraw Then
                SectionZoom = True
                Section_Scale *= 0.9
                Dim oldFont As Font = Dfont
                Dfont = New Font("Microsoft Sans Serif", CType(Dfont.Size * 0.9, Single))
                oldFont.Dispose()
                ' With a container height of 500 and a panel height of 520, shrinking gives 468,
                ' which is under 494, so the height becomes 494.
                If (CType(Cpanel.Height, Double) * 0.9) < SectionContainer.Height - 6 Then
                    Cpanel.Height = SectionContainer.Height - 6
                Else
                    Cpanel.Height = CInt(Cpanel.Height * 0.9)
                End If
                If (CType(Cpanel.Width, Double) * 0.9) < SectionContainer.Width - 6 Then
                    Cpanel.Width = SectionContainer.Width - 6
                Else
                    Cpanel.Width = CInt(Cpanel.Width * 0.9)
                End If
                Cpanel.Refresh()
                Cpanel.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
