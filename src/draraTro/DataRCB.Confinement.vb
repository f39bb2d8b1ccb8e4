' Computes how well the chosen ties confine a rectangular or circular section and returns the
' ratio of provided to required tie area, j, which starts at 1 and is only ever lowered. It reads
' the ductility option, cover, yield strength and the bar-area table from Settings. As a side
' effect it writes the provided area per direction to RefConfinamientoActual.
Partial Module DataRCB
    Public Function GetConfine(ByVal b As Double, ByVal h As Double, ByVal Seccion As String,
                               ByVal S As Double, ByVal fc As Double,
                               ByVal Ramas1 As Double, ByVal Ramas2 As Double,
                               ByVal D_estribo As Integer, ByVal D_Gancho As Integer, ByVal IsWall As Boolean)
        Try

            Dim Ac1 As Double
            Dim Ac2 As Double
            Dim j As Double = 1
            Dim k As Double = 1
            Dim Ash As Double
            Dim Ashi As Double
            ' The tie spacing lx starts at 20 and is capped at half of each section dimension.
            Dim lx As Double = 20

            If Seccion = "Rectangular" Then

                If b / 2 < lx Then lx = b / 2
                If h / 2 < lx Then lx = h / 2

                If Settings.CB_DMO.Checked = True Then
                    ' The factor grows with the ratio of gross area to core area, where the core
                    ' subtracts the cover from both faces with the cover scaled by 100. It is
                    ' floored at 0.06, and walls take only the floor.
                    Ash = 0.2 * (h * b / (b - Settings.RecubrimientoTXT.Value * 200) / (h - Settings.RecubrimientoTXT.Value * 200 + 0.01) - 1)
                    If Ash < 0.06 Then Ash = 0.06
                    If IsWall Then Ash = 0.06
                ElseIf Settings.CB_DES.Checked = True Then
                    Ash = 0.3 * (h * b / (b - Settings.RecubrimientoTXT.Value * 200) / (h - Settings.RecubrimientoTXT.Value * 200 + 0.01) - 1)
                    If Ash < 0.09 Then Ash = 0.09
                    If IsWall Then Ash = 0.09
                End If

                ' Ac2 is the required area across h and is checked against Ramas1; Ac1 is the
                ' required area across b and is checked against Ramas2.
                Ac2 = Ash * S * ((h - Settings.RecubrimientoTXT.Value * 200)) * fc / CDbl(Settings.FyTB.Value)
                Ac1 = Ash * S * ((b - Settings.RecubrimientoTXT.Value * 200)) * fc / CDbl(Settings.FyTB.Value)

                ' Under this option, a smaller requirement based on the number of bars per lx
                ' spacing can govern instead.
                If Settings.CB_DMO.Checked = True And (fc <= 35) And S <= 10 And IsWall = False Then
                    Ashi = ((h - Settings.RecubrimientoTXT.Value * 200) / lx + 1) * Settings.DG.Rows(1).Cells(2).Value
                    If Ashi < Ac2 Then Ac2 = Ashi
                    Ashi = ((b - Settings.RecubrimientoTXT.Value * 200) / lx + 1) * Settings.DG.Rows(1).Cells(2).Value
                    If Ashi < Ac1 Then Ac1 = Ashi
                End If

                ' Provided area is hooks plus two stirrup legs. For example, with Ramas1 = 2, both
                ' areas 0.71 and Ac2 = 3, the provided area is 2.84, so j is about 0.947.
                If Ac2 > Ramas1 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value Then j = (Ramas1 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / Ac2
                If Ac1 > Ramas2 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value Then k = (Ramas2 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / Ac1
                ' Keeping the smaller ratio makes the weaker direction govern.
                If k < j Then j = k
            ElseIf Seccion = "Circular" Then

                If Settings.CB_DMO.Checked = True Then
                    Ash = 0.08
                ElseIf Settings.CB_DES.Checked = True Then
                    Ash = 0.12
                End If
                ' For circular sections, the ratio is the larger of the fixed minimum and 0.45
                ' times (diameter over core diameter squared minus 1).
                If Ash < 0.45 * ((b / (b - Settings.RecubrimientoTXT.Value * 200)) ^ 2 - 1) Then Ash = 0.45 * ((b / (b - Settings.RecubrimientoTXT.Value * 200)) ^ 2 - 1)
                Ash = Ash * fc / CDbl(Settings.FyTB.Value)

                Ac2 = 4 / Math.PI * ((Ramas1 + Ramas2) * Settings.DG.Rows(D_Gancho).Cells(2).Value + Math.PI * Settings.DG.Rows(D_estribo).Cells(2).Value) / S / (b - Settings.RecubrimientoTXT.Value * 200)
                If Ash > Ac2 Then j = Ac2 / Ash
            End If
            ' A zero spacing is replaced here so the string below does not divide by zero.
            If S = 0 Then S = 99
            RefConfinamientoActual = Math.Round((Ramas1 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / (S / 100), 1) & "/" & Math.Round((Ramas2 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / (S / 100), 1)

            Return j
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(8) " & ex.Message & vbNewLine)
            Exit Function
        End Try
    End Function
End Module
