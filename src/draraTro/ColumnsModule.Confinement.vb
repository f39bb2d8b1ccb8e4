' Computes a confinement adequacy factor for a column or wall cross-section by comparing the
' transverse bar area supplied against the area required at spacing S. GetConfine reads the cover,
' yield strength, ductility checkboxes and the bar-area grid from Settings, and returns a value of
' at most 1. As a side effect, it also stores a text summary of the supplied area per metre in
' RefConfinamientoActual.
Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports netDxf
Imports netDxf.Tables
Imports netDxf.Entities
Imports netDxf.Blocks
Imports netDxf.Header
Imports netDxf.Objects
Imports netDxf.Units
Imports netDxf.Collections
Imports Ionic.Zip
Imports System.Math
Imports devDept.Graphics
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ExplorerBar
Imports System.Web.UI.WebControls

Partial Module ColumnsModule

    ''' <summary>
    ''' Set on every successful GetConfine call to "x/y": the supplied area per metre in each
    ''' direction, each rounded to one decimal.
    ''' </summary>
    Public RefConfinamientoActual As Object
    ''' <summary>
    ''' Returns 1 when the supplied area is enough, otherwise supplied/required (for example, 3
    ''' supplied against 4 required gives 0.75). On an exception it logs the error and returns
    ''' Nothing.
    ''' </summary>
    Public Function GetConfine(ByVal b As Double, ByVal h As Double, ByVal Seccion As String, ByVal S As Double, ByVal fc As Double, ByVal Ramas1 As Double, ByVal Ramas2 As Double, ByVal D_estribo As Integer, ByVal D_Gancho As Integer, ByVal IsWall As Boolean) As Object
        Try

            Dim Aux1 As Double
            Dim Aux2 As Double
            Dim FactorConfinamientoX As Double = 1
            Dim FactorConfinamientoY As Double = 1
            Dim Rho As Double
            Dim smax As Double = 20
            Dim Maximo1 As Double
            Dim Maximo2 As Double



            If Seccion = "Rectangular" Then
                ' The spacing cap is the smaller of 20, b/2 and h/2.
                If b / 2 < smax Then smax = b / 2
                If h / 2 < smax Then smax = h / 2


                ' If neither checkbox is checked, Rho stays 0, so the required area is 0 and the
                ' factor remains 1.
                If Settings.CB_DMO.Checked Then
                    ' The core is the gross dimension minus 200 times the cover value. The 0.01
                    ' keeps the quotient finite when the core depth is zero. Walls skip the
                    ' section-based ratio and always take the minimum.
                    Rho = 0.2 * (b * h / (b - Settings.RecubrimientoTXT.Value * 200) / (h - Settings.RecubrimientoTXT.Value * 200 + 0.01) - 1)
                    If Rho < 0.06 Then Rho = 0.06
                    If IsWall Then Rho = 0.06
                ElseIf Settings.CB_DES.Checked Then
                    Rho = 0.3 * (b * h / (b - Settings.RecubrimientoTXT.Value * 200) / (h - Settings.RecubrimientoTXT.Value * 200 + 0.01) - 1)
                    If Rho < 0.09 Then Rho = 0.09
                    If IsWall Then Rho = 0.09
                End If
                ' Aux1 is the required area across the h core and Aux2 across the b core, both
                ' scaled by fc/fy.
                Aux1 = Rho * S * (h - Settings.RecubrimientoTXT.Value * 200) * fc / Settings.FyTB.Value
                Aux2 = Rho * S * (b - Settings.RecubrimientoTXT.Value * 200) * fc / Settings.FyTB.Value

                ' Only in this case is the requirement capped at one bar of grid row 1 per smax
                ' step plus one across the core.
                If Settings.CB_DMO.Checked And fc <= 35 And S <= 10 And Not IsWall Then
                    Maximo1 = ((h - Settings.RecubrimientoTXT.Value * 200) / smax + 1) * Settings.DG.Rows(1).Cells(2).Value
                    If Maximo1 < Aux1 Then Aux1 = Maximo1
                    Maximo2 = ((b - Settings.RecubrimientoTXT.Value * 200) / smax + 1) * Settings.DG.Rows(1).Cells(2).Value
                    If Maximo2 < Aux2 Then Aux2 = Maximo2
                End If

                ' The supplied area is the crosstie legs plus two legs of the hoop, using the grid
                ' areas at the given row indices.
                If Aux1 > Ramas1 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value Then
                    FactorConfinamientoX = (Ramas1 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / Aux1
                End If

                If Aux2 > Ramas2 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value Then
                    FactorConfinamientoY = (Ramas2 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / Aux2
                End If

                ' The factor takes the weaker of the two directions.
                If FactorConfinamientoY < FactorConfinamientoX Then FactorConfinamientoX = FactorConfinamientoY
            ElseIf Seccion = "Circular" Then
                If Settings.CB_DMO.Checked Then
                    Rho = 0.08
                ElseIf Settings.CB_DES.Checked Then
                    Rho = 0.12
                End If

                ' The base ratio is raised to the section-based minimum before it is scaled by
                ' fc/fy.
                If Rho < 0.45 * ((b / (b - Settings.RecubrimientoTXT.Value * 200)) ^ 2 - 1) Then
                    Rho = 0.45 * ((b / (b - Settings.RecubrimientoTXT.Value * 200)) ^ 2 - 1)
                End If
                Rho = Rho * fc / Settings.FyTB.Value
                ' The supplied volumetric ratio counts all crossties plus Pi times the hoop area,
                ' spread over spacing S and the core diameter.
                Dim rhog As Double = (4 / Pi * ((Ramas1 + Ramas2) * Settings.DG.Rows(D_Gancho).Cells(2).Value + Pi * Settings.DG.Rows(D_estribo).Cells(2).Value)) / S / (b - Settings.RecubrimientoTXT.Value * 200)


                If Rho > rhog Then
                    FactorConfinamientoX = rhog / Rho
                End If

            End If

            ' A zero spacing is replaced only here, just before it is used as the divisor in the
            ' summary text.
            If S = 0 Then S = 99

            RefConfinamientoActual = Math.Round((Ramas1 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / (S / 100), 1) & "/" & Math.Round((Ramas2 * Settings.DG.Rows(D_Gancho).Cells(2).Value + 2 * Settings.DG.Rows(D_estribo).Cells(2).Value) / (S / 100), 1)
            Return FactorConfinamientoX
        Catch ex As Exception
            ' Because Exit Try leaves without a Return, the caller receives Nothing.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(8) " & ex.Message & vbCrLf)
            Exit Try
        End Try
    End Function

End Module
