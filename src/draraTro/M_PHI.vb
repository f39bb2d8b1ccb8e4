''' <summary>
''' Diagrama momento-curvatura de la sección de I_DIAG (DiagramaMPHI). Con la condición deformada
''' se corre en dos pasos: el paso 0 carga hasta TargetMo y guarda Step1Values y Last_ec; el paso 1
''' parte de esa deformación.
''' </summary>
Public Class M_PHI

    'Fila de DamageState que recibe los estados de daño de este análisis
    Public DatosMPHI As Integer = 0
    'Curvatura (fila 0) y momento (fila 1) de cada paso aceptado de la carga inicial
    Public Step1Values(1, 0) As Double
    Public LoadStep As Integer = 0
    Public Last_ec As Double
    'Se pone en True con ESC para detener el análisis
    Public KillMPHI As Boolean = False

    Private Sub M_PHI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If TamFibra.Text = "" And IsNumeric(SysVar(11)) Then TamFibra.Text = SysVar(11) * IDUnitsConv(9)
        If LANG_M(324, 3) = "" Then Exit Sub
        MPhiValues()
        ' Rótulos con las unidades de la interfaz
        Label3.Text = LANG_M(371, 4) & IDUnits(3) & ") " & LANG_M(372, 4)
        Label41.Text = LANG_M(373, 4) & IDUnits(9) & "):"
        Label37.Text = LANG_M(374, 4) & IDUnits(9) & "):"
        GroupBox6.Text = LANG_M(375, 4) & IDUnits(4) & LANG_M(376, 4) & IDUnits(9) & "])"
        Condicion1RB.Text = LANG_M(377, 4) & IDUnits(9) & ")"
        Grafica.ChartAreas(0).AxisX.Title = LANG_M(378, 4) & IDUnits(9) & ")"
        Grafica.ChartAreas(0).AxisY.Title = LANG_M(379, 4) & IDUnits(4) & ")"
    End Sub

    Private Sub Calcular_Click(sender As Object, e As EventArgs) Handles Calcular.Click
        For Each Caja As TextBox In New TextBox() {CargaAxial, ANGULO, TasaPhi, ECCRACK, EsFluenciaTB, Es2FluenciaTB, EcFluenciaTB, EcNominalTB, EsNominalTB, F1}
            If Not IsNumeric(Caja.Text) Then
                MsgBox(LANG_M(421, 4), MsgBoxStyle.Exclamation, LANG_M(422, 4))
                Caja.Focus()
                Exit Sub
            End If
        Next
        If UBound(Column_Sides) = 0 Or FC = 0 Then
            MsgBox(LANG_M(92, 4), MsgBoxStyle.Exclamation, LANG_M(93, 4))
            Exit Sub
        End If
        AxialMPHI = CDbl(CargaAxial.Text) / IDUnitsConv(3)
        AnguloMPHI = CDbl(ANGULO.Text)
        ecfisuracion = ECCRACK.Text
        esfluencia = EsFluenciaTB.Text
        es2fluencia = Es2FluenciaTB.Text
        ecfluencia = EcFluenciaTB.Text
        ecnominal = EcNominalTB.Text
        esnominal = EsNominalTB.Text
        If IsNumeric(TamFibra.Text) AndAlso CDbl(TamFibra.Text) > 0 Then
            If CDbl(TamFibra.Text) / IDUnitsConv(9) <> Val(CStr(SysVar(11))) Then Fibras = New Object(0, 0) {}
            SysVar(11) = CDbl(TamFibra.Text) / IDUnitsConv(9)
        End If
        If Fibras(0, 0) Is Nothing Then
            StatusLabel.Text = LANG_M(111, 4)
            ModeloFibras()
            TamFibra.Text = SysVar(11) * IDUnitsConv(9)
        End If
        Centroide2(1)
        Grafica.Series("MPHI").Points.Clear()
        PuntosMPHI = New String(0) {}
        For k = 0 To UBound(DamageState, 2)
            DamageState(DatosMPHI, k) = 0
        Next
        DUCTILIDAD.Text = ""
        Step1Values = New Double(1, 0) {}
        Last_ec = 0
        LoadStep = 0
        KillMPHI = False
        DiagramaMPHI()
        If DeformedCB.Checked = True And UBound(Step1Values, 2) > 0 Then
            Grafica.Series("MPHI").Points.Clear()
            LoadStep = 1
            DiagramaMPHI()
            LoadStep = 0
        End If
        StatusLabel.Text = LANG_M(369, 3)
    End Sub

    'Añade un punto (curvatura, momento) en unidades internas a la gráfica
    Public Sub AddMPHI(Curvatura As Double, Momento As Double)
        Grafica.Series("MPHI").Points.AddXY(Math.Round(Curvatura / IDUnitsConv(9), 6), Math.Round(Momento * IDUnitsConv(4), 3))
        Grafica.Update()
    End Sub

    'Atiende los eventos pendientes (ESC) durante el análisis
    Public Sub CheckStatus()
        Application.DoEvents()
    End Sub

    Private Sub M_PHI_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then KillMPHI = True
    End Sub

    ''' <summary>
    ''' Perfil lineal de deformaciones del último paso: compresión a la izquierda arriba, tracción a
    ''' la derecha abajo, y el eje neutro a la profundidad NeutralAxisDepth.
    ''' </summary>
    Private Sub Strains_Paint(sender As Object, e As PaintEventArgs) Handles Strains.Paint
        Dim eComp As Double = Val(DefUniLB.Text), eTrac As Double = Val(DefUniTLB.Text)
        If eComp <= 0 Or NeutralAxisDepth <= 0 Then Exit Sub
        Dim Alto As Single = Strains.Height - 20, Medio As Single = Strains.Width / 2
        Dim Escala As Double = (Strains.Width / 2 - 10) / Math.Max(eComp, eTrac)
        Dim yEN As Single = 10 + Alto * eComp / (eComp + Math.Max(eTrac, 0))
        e.Graphics.DrawLine(Pens.Black, Medio, 10, Medio, 10 + Alto)
        e.Graphics.DrawLine(Pens.Red, CSng(Medio - eComp * Escala), 10, CSng(Medio + eTrac * Escala), 10 + Alto)
        e.Graphics.DrawLine(Pens.Blue, 0, yEN, Strains.Width, yEN)
        e.Graphics.DrawString("EN", Dfont, Brushes.Blue, 2, yEN - 14)
    End Sub

    Private Sub ExportarMPHI_Click(sender As Object, e As EventArgs) Handles ExportarMPHI.Click
        If UBound(PuntosMPHI) = 0 Then Exit Sub
        ReDim ExcelData(UBound(PuntosMPHI), 1)
        ExcelData(0, 0) = "ɸ (rad/" & IDUnits(9) & ")"
        ExcelData(0, 1) = "M (" & IDUnits(4) & ")"
        For i = 1 To UBound(PuntosMPHI)
            Dim Valores = Split(PuntosMPHI(i), ",")
            ExcelData(i, 0) = CDbl(Valores(0)) / IDUnitsConv(9)
            ExcelData(i, 1) = CDbl(Valores(1)) * IDUnitsConv(4)
        Next
        ExportToExcel("M-Phi", 2)
    End Sub

    Private Sub Ayuda_Click(sender As Object, e As EventArgs) Handles Ayuda.Click
        MsgBox(LANG_M(391, 4) & vbCrLf & LANG_M(392, 4) & vbCrLf & LANG_M(393, 4) & vbCrLf & LANG_M(396, 4) & vbCrLf &
               LANG_M(397, 4) & vbCrLf & vbCrLf & LANG_M(394, 4), MsgBoxStyle.Information, LANG_M(395, 4))
    End Sub
End Class
