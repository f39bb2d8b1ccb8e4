''' <summary>
''' Diagrama momento-curvatura (FastMPhi) y revisión de cortante y torsión de la viga actual en la
''' abscisa XrelativoVigas del vano de la celda actual de BeamGeomDG (centro del vano si es 0).
''' </summary>
Public Class MPhiBeams

    ''' <summary>
    ''' Offset along the current span; at load, any value not above 0 or beyond the span length L is
    ''' reset to L / 2.
    ''' </summary>
    Public XrelativoVigas As Double

    Private Sub MPhiBeams_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            With FormularioPpal.BeamGeomDG
                If .ColumnCount < 3 Then Exit Sub
                ' Only odd columns are used as spans, so a missing selection or an even column
                ' falls back to column 1.
                If .CurrentCell Is Nothing OrElse .CurrentCell.ColumnIndex Mod 2 = 0 Then .CurrentCell = .Rows(0).Cells(1)
                Dim col As Integer = .CurrentCell.ColumnIndex
                Dim L As Double = .Rows(0).Cells(col).Value / IDUnitsConv(0)
                If XrelativoVigas <= 0 Or XrelativoVigas > L Then XrelativoVigas = L / 2
                Dim X0 As Double = 0
                ' Every earlier column's row 0 value is added to get the span start, so values
                ' 0.3, 5 and 0.3 in columns 0 to 2 give X0 = 5.6.
                For c = 0 To col - 1
                    X0 += .Rows(0).Cells(c).Value / IDUnitsConv(0)
                Next
                BeamCoordenadaActual = X0 + XrelativoVigas
                Dim b As Double = .Rows(1).Cells(col).Value / IDUnitsConv(9) * 1000
                Dim h As Double = .Rows(2).Cells(col).Value / IDUnitsConv(9) * 1000
                Dim fc As Double = .Rows(5).Cells(col).Value / IDUnitsConv(5)
                PrepararMPhiViga()
                ' PrepararMPhiViga and GetShearAs run before the steel lookups, all at the same
                ' BeamCoordenadaActual.
                GetShearAs(BeamCoordenadaActual, False)
                Dim AsB() As Double = GetBottomSteel(BeamCoordenadaActual)
                Dim AsT() As Double = GetTopSteel(BeamCoordenadaActual)
                ' Index 1 of each steel array is passed, and AsB(2) is subtracted from h. The
                ' second modulus comes from the C123 power fit of fc, and the steel modulus is
                ' fixed at 200000.
                FastMPhi(b, h, fc, C123(1) * fc ^ C123(2) + C123(3), 200000, AsB(1), AsT(1), AsT(2), h - AsB(2))
            End With
            MPhiPanel.Refresh()
            DeflexionLB.Text = Math.Round(MaxBeamDeflexion, 2)
        Catch ex As Exception
            ' On any error the panel is not redrawn; the message only goes to the console.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (46): diagrama momento-curvatura " & ex.Message & vbNewLine)
        End Try
    End Sub

    ''' <summary>Curva momento-curvatura FMC (curvatura x 1000, momento) con ejes por el origen.</summary>
    Private Sub MPhiPanel_Paint(sender As Object, e As PaintEventArgs) Handles MPhiPanel.Paint
        ' FMC stays Nothing until FastMPhi has run.
        If FMC Is Nothing Then Exit Sub
        ' The tiny floor keeps the scale finite when every point is zero.
        Dim MaxX As Double = 0.000001, MaxY As Double = 0.000001
        For i = 0 To 10
            MaxX = Math.Max(MaxX, Math.Abs(FMC(i, 0)))
            MaxY = Math.Max(MaxY, Math.Abs(FMC(i, 1)))
        Next
        Dim Cx As Single = MPhiPanel.Width / 2, Cy As Single = MPhiPanel.Height / 2
        ' The largest absolute value lands 10 px from the edge: width 400 and MaxX 0.05 give Ex =
        ' 3800.
        Dim Ex As Double = (Cx - 10) / MaxX, Ey As Double = (Cy - 10) / MaxY
        e.Graphics.DrawLine(Pens.Gray, 0, Cy, MPhiPanel.Width, Cy)
        e.Graphics.DrawLine(Pens.Gray, Cx, 0, Cx, MPhiPanel.Height)
        Dim Puntos(10) As PointF
        For i = 0 To 10
            ' Y is subtracted because screen Y grows downward.
            Puntos(i) = New PointF(CSng(Cx + FMC(i, 0) * Ex), CSng(Cy - FMC(i, 1) * Ey))
        Next
        e.Graphics.DrawLines(New Pen(Color.Navy, 2), Puntos)
        e.Graphics.DrawString("M = " & Math.Round(MaxY, 2) & "  φ·1000 = " & Math.Round(MaxX, 3), Font, Brushes.Black, 2, 2)
    End Sub

End Class
