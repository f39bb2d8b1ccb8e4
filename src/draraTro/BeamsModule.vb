' Reads beam data from the main form's grids and converts it to working units by dividing each
' cell by an IDUnitsConv factor. GetShearAs scans the stirrup grid for rows whose range covers a
' position and returns the transverse steel it selects. It also fills the shared TorsionValue
' array and may rewrite a grid cell. GetBeamLenght and GetBeamSpans read only the first geometry
' row and store their results in the BeamLenght and BeamSpans fields, which callers read
' afterwards.
Imports System.Drawing.Drawing2D
Imports System.Net.Security
Imports Newtonsoft.Json
Imports devDept.Data
Imports devDept.Geometry

Partial Module BeamsModule


    Public BeamLenght As Double
    ''' <summary>
    ''' Filled by GetShearAs: index 1 holds the chosen row's column 8 value, capped at index 2,
    ''' which is the outer-leg share of the area as a whole percentage; indices 3 and 4 hold that
    ''' row's range ends and keep old values when no row matches.
    ''' </summary>
    Public TorsionValue(4) As Double

    ''' <summary>
    ''' Returns area, spacing and the column 1 bar's Settings value for the matching row with the
    ''' largest area over spacing; after an exception it returns Nothing, since the function has no
    ''' declared type.
    ''' </summary>
    Public Function GetShearAs(X As Double, SEEKTORSION As Boolean)
        'Obtener la informacion de los estribos. Solo sirve para vigas con estribos uniformes y espaciados constantes
        Dim Lest As Double
        Dim Shear() As Double ' {Av/S], S, fy}
        Dim Temp(2) As Double
        ' Starts at zero, so the first row with a positive ratio is taken and later rows replace
        ' it only when strictly larger.
        Dim H As Double
        Dim Nstirrups As Integer
        Dim Ramas As Integer
        TorsionValue(1) = 0
        TorsionValue(2) = 0
        Try
            For I = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                If X >= FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(5).Value / IDUnitsConv(0) _
                And X <= FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(7).Value / IDUnitsConv(0) Then
                    If SEEKTORSION = True Then
                        ' In torsion mode, rows whose column 8 value is under 0.5 are skipped.
                        If FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(8).Value < 0.5 Then Continue For
                    End If
                    'determinar el numero de estribos
                    If FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(3).Value >= 2 Then
                        ' Column 3 is the leg count: up to two outer legs use the bar in column 1,
                        ' and extra legs use the bar in column 4; 4 legs gives 2 outer and 2
                        ' inner, while 1 leg gives 1 outer and none inner.
                        Nstirrups = FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(3).Value - 2
                    Else
                        Nstirrups = 0
                    End If
                    If FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(3).Value >= 2 Then Ramas = 2 Else Ramas = FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(3).Value
                    ' The area is each leg count times cell 2 of the Settings row for its bar,
                    ' divided by the column 2 spacing; for example, 4 legs of 0.71 at spacing 10
                    ' gives 2.84/10 = 0.284.
                    If ((Ramas * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(1).Value).Cells.Item(2).Value) _
                        + (Nstirrups * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(4).Value).Cells.Item(2).Value)) _
                        / (FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(2).Value / IDUnitsConv(7)) > H _
                        Then
                        Temp(0) = (Ramas * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(1).Value).Cells.Item(2).Value) _
                        + (Nstirrups * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(4).Value).Cells.Item(2).Value)
                        Temp(1) = FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(2).Value / IDUnitsConv(7)
                        Temp(2) = Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(1).Value).Cells.Item(2).Value
                        H = Temp(0) / Temp(1)
                        TorsionValue(1) = CDbl(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(8).Value)
                        ' In that example, 1.42/2.84*100 = 50; a larger column 8 value is capped
                        ' at this and written back to the grid.
                        TorsionValue(2) = Math.Round((Ramas * Settings.DG.Rows(FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(1).Value).Cells.Item(2).Value) / Temp(0) * 100, 0)
                        If TorsionValue(1) > TorsionValue(2) Then
                            FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(8).Value = TorsionValue(2)
                            TorsionValue(1) = TorsionValue(2)
                        End If
                        TorsionValue(3) = FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(5).Value / IDUnitsConv(0)
                        TorsionValue(4) = FormularioPpal.EstribosVigasDG.Rows(I).Cells.Item(7).Value / IDUnitsConv(0)
                    End If
                End If
            Next

            ' With no match, the spacing becomes 9999, so area over spacing gives zero instead of
            ' a division by zero.
            If Temp(0) <= 0 Then Temp(0) = 0
            If Temp(1) <= 0 Then Temp(1) = 9999
            If Temp(2) <= 0 Then Temp(2) = 0
            Return Temp
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("No fue posible obtener el acero transversal" & vbNewLine)
            Exit Function
        End Try
    End Function

    Public Sub GetBeamLenght()
        Try
            If FormularioPpal.RibbonVigaActual.TextBoxText = "" Then Exit Sub
            If FormularioPpal.BeamGeomDG.RowCount = 0 Then Exit Sub
            ' Reset only after the guards, so an early exit keeps the previous length; the total
            ' sums every column of the first row.
            BeamLenght = 0
            For T = 0 To FormularioPpal.BeamGeomDG.ColumnCount - 1
                BeamLenght += FormularioPpal.BeamGeomDG.Rows(0).Cells.Item(T).Value / IDUnitsConv(0)
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (5): obtener longitud de viga" & ex.Message & vbNewLine)
            Exit Sub
        End Try
    End Sub

    'Declare the bean spans array
    Public BeamSpans(,) As Double

    Public Sub GetBeamSpans()
        Try
            Dim ii As Integer = 0
            ' Odd columns hold span lengths and even columns the pieces between them, so 5 columns
            ' gives 4/2-1 = 1, meaning rows 0 and 1.
            ReDim BeamSpans((FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2 - 1, 2)
            For I = 1 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
                BeamSpans(ii, 2) = FormularioPpal.BeamGeomDG.Rows(0).Cells.Item(I).Value / IDUnitsConv(0)
                ii += 1
            Next
            ii = 0
            ' Column 1 stores each span's start; for [0.3, 5, 0.3, 4, 0.3], the starts are 0.3 and
            ' 0.3+5+0.3 = 5.6, with lengths 5 and 4.
            BeamSpans(ii, 1) = FormularioPpal.BeamGeomDG.Rows(0).Cells.Item(0).Value / IDUnitsConv(0)
            ii = 1
            For I = 3 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
                BeamSpans(ii, 1) = BeamSpans(ii - 1, 1) + FormularioPpal.BeamGeomDG.Rows(0).Cells.Item(I - 2).Value / IDUnitsConv(0) + FormularioPpal.BeamGeomDG.Rows(0).Cells.Item(I - 1).Value / IDUnitsConv(0)
                ii += 1
            Next
        Catch ex As Exception
            ' After an error, BeamSpans may be only partly filled.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (6): obtener vanos de viga" & ex.Message & vbNewLine)
        End Try
    End Sub


End Module
