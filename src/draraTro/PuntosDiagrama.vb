''' <summary>
''' Solicitaciones (Mx, My, P, Vx, Vy en unidades de la interfaz) que se llevan a la superficie de
''' interacción, y opciones de la vista 3D. Amplificado_M guarda las filas cuyos momentos se
''' llevaron al mínimo y CF_COMBO las de la condición columna fuerte-viga débil.
''' </summary>
Public Class PuntosDiagrama

    Public Amplificado_M As New List(Of Integer)
    Public CF_COMBO As New List(Of Integer)

    Private Sub PuntosDiagrama_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Label10.Text = LANG_M(180, 3) & ": " & IDUnits(4) & ", " & IDUnits(3)
        RadioTB.Text = Radio3D : ZcamTB.Text = Zcamara
        LimZPTB.Text = limites3D(3) : LimZNTB.Text = limites3D(1)
        LimXYPTB.Text = limites3D(4) : LimXYNTB.Text = limites3D(2)
        LimXTB.Text = I_DIAG.Chart1.ChartAreas(0).AxisX.Maximum
        LimYPTB.Text = I_DIAG.Chart1.ChartAreas(0).AxisY.Maximum
        LimYNTB.Text = I_DIAG.Chart1.ChartAreas(0).AxisY.Minimum
        DeltaTB.Text = DeltaGiro
        MarcarFilas()
    End Sub

    Private Sub Add3Dpoint_Click(sender As Object, e As EventArgs) Handles Add3Dpoint.Click
        Points3DDG.Rows.Add(0, 0, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Pasa las filas a Punto3D ("Mx;My;P;Vx;Vy" en unidades internas), calcula esfuerzos y
    ''' D/C sobre la superficie y redibuja el corte. Con el botón Aplicar se rehace el diagrama,
    ''' que da a cada solicitación su eje neutro y sus momentos resistentes (RESULTS_ID).
    ''' </summary>
    Public Sub AplicarPtos3D_Click(sender As Object, e As EventArgs) Handles AplicarPtos3D.Click
        Dim n As Integer = Points3DDG.RowCount
        ReDim Punto3D(Math.Max(n - 1, 0))
        Punto3D(0) = "0;0;0;0;0"
        For i = 0 To n - 1
            Dim c = Points3DDG.Rows(i).Cells
            Punto3D(i) = Val(CStr(c(0).Value)) / IDUnitsConv(4) & ";" & Val(CStr(c(1).Value)) / IDUnitsConv(4) & ";" & Val(CStr(c(2).Value)) / IDUnitsConv(3) & ";" & Val(CStr(c(3).Value)) / IDUnitsConv(3) & ";" & Val(CStr(c(4).Value)) / IDUnitsConv(3)
        Next
        If UBound(DMatrix, 1) > 0 And sender IsNot Nothing Then
            I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)
        ElseIf UBound(DMatrix, 1) > 0 Then
            Stress1()
            Diagrama3D()
            I_DIAG.DibujarCorte()
        End If
        MarcarFilas()
        If sender IsNot Nothing Then Me.Close()
    End Sub

    ''' <summary>
    ''' Lleva cada momento al mínimo Pu·(0.015 + 0.03·lado) (m) de la dirección cuando es menor, y
    ''' aplica los puntos. Modo se reserva para el tipo de elemento (0: columna o muro).
    ''' </summary>
    Public Sub CheckMinMoments(Modo As Integer)
        Amplificado_M.Clear()
        For i = 0 To Points3DDG.RowCount - 1
            Dim c = Points3DDG.Rows(i).Cells
            Dim P As Double = Val(CStr(c(2).Value)) / IDUnitsConv(3)
            If P <= 0 Then Continue For
            Dim MinX As Double = P * (0.015 + 0.03 * h) * IDUnitsConv(4), MinY As Double = P * (0.015 + 0.03 * b) * IDUnitsConv(4)
            Dim Cambio As Boolean = False
            If Math.Abs(Val(CStr(c(0).Value))) < MinX Then c(0).Value = If(Val(CStr(c(0).Value)) < 0, -MinX, MinX) : Cambio = True
            If Math.Abs(Val(CStr(c(1).Value))) < MinY Then c(1).Value = If(Val(CStr(c(1).Value)) < 0, -MinY, MinY) : Cambio = True
            If Cambio Then Amplificado_M.Add(i)
        Next
        AplicarPtos3D_Click(Nothing, EventArgs.Empty)
    End Sub

    'Encabezado de fila: (*) momentos llevados al mínimo, (§) columna fuerte-viga débil
    Private Sub MarcarFilas()
        For i = 0 To Points3DDG.RowCount - 1
            Points3DDG.Rows(i).HeaderCell.Value = (i + 1) & If(Amplificado_M.Contains(i), "*", "") & If(CF_COMBO.Contains(i), "§", "")
        Next
    End Sub

    Private Sub AplicarRZ_Click(sender As Object, e As EventArgs) Handles AplicarRZ.Click
        For Each Caja As TextBox In New TextBox() {RadioTB, ZcamTB, LimZPTB, LimZNTB, LimXYPTB, LimXYNTB, LimXTB, LimYPTB, LimYNTB, DeltaTB}
            If Not IsNumeric(Caja.Text) Then
                MsgBox(LANG_M(94, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
                Exit Sub
            End If
        Next
        Radio3D = RadioTB.Text : Xcamara = Radio3D / 2 : Zcamara = ZcamTB.Text
        limites3D(3) = LimZPTB.Text : limites3D(1) = LimZNTB.Text
        limites3D(4) = LimXYPTB.Text : limites3D(2) = LimXYNTB.Text
        DeltaGiro = DeltaTB.Text
        If UBound(DMatrix, 1) > 0 Then
            Diagrama3D()
            I_DIAG.DibujarCorte()
            I_DIAG.Chart1.ChartAreas(0).AxisX.Maximum = LimXTB.Text
            I_DIAG.Chart1.ChartAreas(0).AxisY.Maximum = LimYPTB.Text
            I_DIAG.Chart1.ChartAreas(0).AxisY.Minimum = LimYNTB.Text
        End If
    End Sub

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub
End Class
