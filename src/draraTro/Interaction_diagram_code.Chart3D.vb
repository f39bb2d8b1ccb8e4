' Draws a 3D interaction diagram as a flat projection on a WinForms chart and rates each applied
' load point against it. Diagram rows in DMatrix and load points in Punto3D pass through
' Proyeccion3D, and the results are read back from M3D, M3DPhi and Punto3DProy. If a curve point
' falls left of the horizontal limit, that limit is widened and the whole routine starts over.
' Each load's direction in the moment plane is rounded to an angle, AngleCut builds the section
' for every distinct angle in M_P, and the load is measured against that section along its own
' ray. The results go to D_C, the DCLB and FailLB labels, and As_Requerido_Axial.
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics

Partial Module Interaction_diagram_code

    ''' <summary>
    ''' Rebuilds the chart from DMatrix and Punto3D, then sets D_C, DCglobal, limitepunto and
    ''' As_Requerido_Axial. Any error leaves the chart partly drawn and its message is shown in
    ''' FailLB.
    ''' </summary>
    Sub Diagrama3D()
' Restart point for the retry below. The range trackers and DCglobal are reset here, and every
' series is cleared and refilled rather than appended to.
Start1:
        Dim DCmax As Double
        Dim DCmin As Double
        ' These starting values make the vertical range span at least -1 to 1 before the projected
        ' values widen it.
        DCmax = -1
        DCmin = 1
        DCglobal = 0
        Try
            ' Holds the 1-based number of the load that gives DCglobal. It stays 0 when no ratio
            ' is found.
            Dim limitepunto As Integer

            Dim Yestereo(,,) As Object
            Dim contador As Integer
            ErrorMsg3D = Nothing
            'Valores maximos y minimos
            Ycamara = ((Radio3D ^ 2 - Xcamara ^ 2) ^ 0.5) * Signo1
            ' Both arrays are re-created on each pass. Row 0 is not filled by the curve loops,
            ' which start at 1, and is later used for the axis end points.
            ReDim M3D(UBound(DMatrix, 1), 2)
            ReDim M3DPhi(UBound(DMatrix, 1), 2)

            ' Each row is projected twice, as the reads below show: columns 6, 7 and 1 go into M3D
            ' (last argument 0), and columns 8, 9 and 5 go into M3DPhi (last argument 1). The view
            ' angle is Signo2·270° minus the camera azimuth, in radians.
            For i = 1 To UBound(DMatrix, 1)
                ' Caps the phi curve's axial value inside DMatrix itself, so the capped value
                ' stays for retries and later calls.
                If DMatrix(i, 5) > ((Pmax * FcExcentricity) * phi1) Then DMatrix(i, 5) = (Pmax * FcExcentricity) * phi1

                'Proyeccion 3D para cada una de las curvas
                '**Diagrama sin Phi
                Proyeccion3D(DMatrix(i, 6), DMatrix(i, 7), DMatrix(i, 1), Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), i, 0)
                '**Diagrama con Phi
                Proyeccion3D(DMatrix(i, 8), DMatrix(i, 9), DMatrix(i, 5), Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), i, 1)

                ' Tracks the vertical extent over both projected curves, whichever one is
                ' displayed.
                If M3D(i, 2) > DCmax Then DCmax = M3D(i, 2)
                If M3D(i, 2) < DCmin Then DCmin = M3D(i, 2)
                If M3DPhi(i, 2) > DCmax Then DCmax = M3DPhi(i, 2)
                If M3DPhi(i, 2) < DCmin Then DCmin = M3DPhi(i, 2)
            Next

            ' limites3D(3) and limites3D(1) set a minimum vertical span.
            If DCmax < limites3D(3) Then DCmax = limites3D(3)
            If DCmin > limites3D(1) Then DCmin = limites3D(1)

            'Condicionales AutoZoom
            I_DIAG.D3D.Series.Clear()
            ' These names are the keys for every later Series(...) lookup.
            I_DIAG.D3D.Series.Add("3D")
            I_DIAG.D3D.Series.Add("Cut")
            I_DIAG.D3D.Series.Add("Points")
            I_DIAG.D3D.Series.Add("PointsOut")
            I_DIAG.D3D.Series.Add("AXIS_X")
            I_DIAG.D3D.Series.Add("AXIS_Y")
            I_DIAG.D3D.Series.Add("AXIS_Z")

            I_DIAG.D3D.Series("3D").ChartType = SeriesChartType.Line
            I_DIAG.D3D.Series("3D").IsVisibleInLegend = False
            I_DIAG.D3D.Series("3D").BorderWidth = 1
            I_DIAG.D3D.Series("3D").Color = System.Drawing.Color.LightSlateGray

            I_DIAG.D3D.Series("Points").ChartType = SeriesChartType.Point
            I_DIAG.D3D.Series("Points").IsVisibleInLegend = False
            I_DIAG.D3D.Series("Points").Color = System.Drawing.Color.DarkBlue

            I_DIAG.D3D.Series("PointsOut").ChartType = SeriesChartType.Point
            I_DIAG.D3D.Series("PointsOut").IsVisibleInLegend = False
            I_DIAG.D3D.Series("PointsOut").Color = System.Drawing.Color.Red

            I_DIAG.D3D.Series("Cut").ChartType = SeriesChartType.Line
            I_DIAG.D3D.Series("Cut").IsVisibleInLegend = False
            I_DIAG.D3D.Series("Cut").BorderWidth = 3
            I_DIAG.D3D.Series("Cut").Color = System.Drawing.Color.Brown

            I_DIAG.D3D.Series("AXIS_X").ChartType = SeriesChartType.Line
            I_DIAG.D3D.Series("AXIS_X").IsVisibleInLegend = False
            I_DIAG.D3D.Series("AXIS_X").BorderWidth = 1
            I_DIAG.D3D.Series("AXIS_Y").ChartType = SeriesChartType.Line
            I_DIAG.D3D.Series("AXIS_Y").IsVisibleInLegend = False
            I_DIAG.D3D.Series("AXIS_Y").BorderWidth = 1

            I_DIAG.D3D.Series("AXIS_Z").ChartType = SeriesChartType.Line
            I_DIAG.D3D.Series("AXIS_Z").IsVisibleInLegend = False
            I_DIAG.D3D.Series("AXIS_Z").BorderWidth = 1

            I_DIAG.D3D.Series("AXIS_X").Color = System.Drawing.Color.Red
            I_DIAG.D3D.Series("AXIS_Y").Color = System.Drawing.Color.Green
            I_DIAG.D3D.Series("AXIS_Z").Color = System.Drawing.Color.Blue

            I_DIAG.D3D.ChartAreas("ChartArea1").AxisX.LabelStyle.Enabled = False
            I_DIAG.D3D.ChartAreas("ChartArea1").AxisY.LabelStyle.Enabled = False
            ' The vertical range comes from the projected data. The horizontal range comes only
            ' from limites3D(2) and limites3D(4).
            I_DIAG.D3D.ChartAreas("ChartArea1").AxisY.Minimum = DCmin
            I_DIAG.D3D.ChartAreas("ChartArea1").AxisX.Minimum = limites3D(2)
            I_DIAG.D3D.ChartAreas("ChartArea1").AxisY.Maximum = DCmax
            I_DIAG.D3D.ChartAreas("ChartArea1").AxisX.Maximum = limites3D(4)

            ' If a point falls left of limites3D(2), both horizontal limits widen by
            ' DeltaGiro/10*2 and the routine starts over. For example, DeltaGiro 50 widens each
            ' side by 10 per retry until every point fits.
            For i = 1 To UBound(M3D, 1)
                If I_DIAG.NoPhiRB.Checked = True Then
                    If DCmin > M3D(i, 2) Or limites3D(2) > M3D(i, 1) Then
                        ErrorMsg3D = 1
                        limites3D(4) = limites3D(4) + DeltaGiro / 10 * 2
                        limites3D(2) = limites3D(2) - DeltaGiro / 10 * 2
                        GoTo Start1
                    End If
                    I_DIAG.D3D.Series("3D").Points.AddXY(M3D(i, 1), M3D(i, 2))
                Else
                    If DCmin > M3DPhi(i, 2) Or limites3D(2) > M3DPhi(i, 1) Then
                        ErrorMsg3D = 1
                        limites3D(4) = limites3D(4) + DeltaGiro / 10 * 2
                        limites3D(2) = limites3D(2) - DeltaGiro / 10 * 2
                        GoTo Start1
                    End If
                    I_DIAG.D3D.Series("3D").Points.AddXY(M3DPhi(i, 1), M3DPhi(i, 2))
                End If
            Next
            I_DIAG.D3D.Update()
            ' Reached only after the whole curve fitted, so any earlier message is cleared.
            I_DIAG.FailLB.Text = ""

            'Condicionales Para los puntos aplicados
            ReDim Punto3DProy(UBound(Punto3D, 1), 2)
            ' Each Punto3D entry holds three fields separated by ";". Split leaves them as text,
            ' and last argument 3 stores the projection in Punto3DProy.
            For i = 0 To UBound(Punto3D, 1)
                Dim Yestereo5 As Object = Split(Punto3D(i), ";")
                Proyeccion3D(Yestereo5(0), Yestereo5(1), Yestereo5(2), Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), i, 3)
                I_DIAG.D3D.Series("Points").Points.AddXY(Punto3DProy(i, 1), Punto3DProy(i, 2))
            Next

            ' One entry per load. An entry keeps the text "N/A" unless a ratio is found, which is
            ' why the final check uses IsNumeric.
            ReDim D_C(UBound(Punto3D, 1))

            Dim Angulos As New ArrayList

            'Crear array de angulos XY de cada punto
            '************************************************************************
            For i = 0 To UBound(Punto3D, 1)
                D_C(i) = "N/A"
                ' Converted in place so the sign tests below compare numbers, not text.
                Dim Puntos_original As Object = Split(Punto3D(i), ";")
                Puntos_original(0) = CDbl(Puntos_original(0))
                Puntos_original(1) = CDbl(Puntos_original(1))
                Puntos_original(2) = CDbl(Puntos_original(2))

                Dim Ypunto_abs, Xpunto_abs As Double  'Para evitar resultados negativos y error en el arcotangente, esta diferenciación es necesaria
                Ypunto_abs = CDbl(Puntos_original(1))
                Xpunto_abs = CDbl(Puntos_original(0))

                ' Working from absolute values gives an angle of 0-90°, and the signs of x and y
                ' then move it to its quadrant. For example, x=-3, y=-3 gives 45°, then 225°. With
                ' x=0 and y≠0 the division gives Infinity, and Atan turns that into 90°.
                Ypunto_abs = Abs(Ypunto_abs)
                Xpunto_abs = Abs(Xpunto_abs)
                Dim Angle_cut_puntos As Double


                ' The origin has no direction, so it is given 0°.
                If Puntos_original(0) = 0 And Puntos_original(1) = 0 Then
                    Angle_cut_puntos = 0
                Else
                    Angle_cut_puntos = Atan(Ypunto_abs / Xpunto_abs) * 180 / PI

                    If CDbl(Puntos_original(0)) < 0 And CDbl(Puntos_original(1)) >= 0 Then
                        'ZONA 2
                        Angle_cut_puntos = 180 - Angle_cut_puntos
                    ElseIf CDbl(Puntos_original(0)) < 0 And CDbl(Puntos_original(1)) < 0 Then
                        'ZONA 3
                        Angle_cut_puntos = 180 + Angle_cut_puntos
                    ElseIf CDbl(Puntos_original(0)) >= 0 And CDbl(Puntos_original(1)) < 0 Then
                        'ZONA 4
                        Angle_cut_puntos = 360 - Angle_cut_puntos
                    End If

                End If
                ' Sections with h/b > 8 use whole degrees; others use the nearest 5°, so 47.3
                ' becomes 45. Math.Round rounds halves to even, so 12.5 becomes 10, not 15.
                If h / b > 8 Then
                    Angle_cut_puntos = Math.Round(Angle_cut_puntos, 0)
                Else
                    Angle_cut_puntos = Math.Round(Angle_cut_puntos / 5, 0) * 5
                End If

                ' Only distinct angles are kept, so AngleCut runs once per direction however many
                ' loads share it.
                If Angulos.Contains(Angle_cut_puntos) = False Then Angulos.Add(Angle_cut_puntos)

            Next
            If Angulos.Count > 0 Then
                ' The dimensions are diagram row, angle index (in Angulos order) and field: 0 and
                ' 1 copy M_P's two columns, and 2 holds the angle. The array is sized from M_P
                ' before any AngleCut call here, so each call must leave M_P with the same row
                ' count.
                ReDim Yestereo(UBound(M_P, 1), Angulos.Count - 1, 2) 'en esta matriz se guardaran los puntos de cada punto del diagrama y cada variable de la misma.

                'CALCULAR EL DC PARA CADA PUNTO
                '*******************************************************************************
                contador = 0
                Dim Al As Object
                For Each Al In Angulos
                    ' AngleCut refills M_P for the given angle, so its rows are copied out before
                    ' the next angle overwrites them. The phi choice here follows PhiRB, while the
                    ' drawn curve followed NoPhiRB.
                    If (I_DIAG.PhiRB.Checked = True) Then
                        AngleCut(Al, "phi")
                    Else
                        AngleCut(Al, "nophi")
                    End If

                    For k = 0 To UBound(M_P, 1)
                        Yestereo(k, contador, 0) = M_P(k, 0)
                        Yestereo(k, contador, 1) = M_P(k, 1)
                        Yestereo(k, contador, 2) = Al
                    Next
                    contador = contador + 1
                Next

                ' Second pass over the loads, this time reading each one against the stored
                ' section for its angle.
                For i = 0 To UBound(Punto3D, 1)
                    Dim Yestereo5 As Object = Split(Punto3D(i), ";")
                    Yestereo5(0) = CDbl(Yestereo5(0))
                    Yestereo5(1) = CDbl(Yestereo5(1))
                    Yestereo5(2) = CDbl(Yestereo5(2))


                    'Valor absoluto
                    Dim Ypunto_abs2, Xpunto_abs2 As Double  'Para evitar resultados negativos y error en el arcotangente, esta diferenciación es necesaria
                    Ypunto_abs2 = CDbl(Yestereo5(1))
                    Xpunto_abs2 = CDbl(Yestereo5(0))
                    Ypunto_abs2 = Abs(Ypunto_abs2)
                    Xpunto_abs2 = Abs(Xpunto_abs2)

                    Dim Xf, Pxf As Double
                    'Obtener puntos de interseccion(Xf,Yf), cerrana a los puntos
                    Xf = (Xpunto_abs2 ^ 2 + Ypunto_abs2 ^ 2) ^ 0.5
                    Pxf = Yestereo5(2)

                    ' A load with no moment lies on the vertical axis, so it is compared directly
                    ' with an end of the diagram instead of a segment.
                    If Xf = 0 Then
                        ' A zero load gives 0, and it is named in limitepunto only while DCglobal
                        ' is still 0.
                        If Pxf = 0 Then
                            D_C(i) = 0
                            If DCglobal = 0 Then
                                DCglobal = 0
                                limitepunto = i + 1
                            End If
                        ElseIf Pxf > 0 Then
                            ' A positive axial load is divided by the last row's axial value for
                            ' the first angle; for example, 500 against 2000 gives 0.25.
                            D_C(i) = Math.Round(Yestereo5(2) / Yestereo(UBound(Yestereo, 1), 0, 1), 2)

                            If D_C(i) > DCglobal Then
                                DCglobal = D_C(i)
                                limitepunto = i + 1
                            End If

                            ' As_Requerido_Axial only grows. It is not reset in this routine, so
                            ' values from earlier calls also count.
                            If As_Requerido_Axial < ((((CDbl(Yestereo5(2) * 10000) / phi1 / FcExcentricity) - (FcRed * Mander(1) * Atotal * 1000000)) / (Mander(6) - (Mander(1) * FcRed))) / 100) * 1.01 Then
                                As_Requerido_Axial = ((((CDbl(Yestereo5(2) * 10000) / phi1 / FcExcentricity) - (FcRed * Mander(1) * Atotal * 1000000)) / (Mander(6) - (Mander(1) * FcRed))) / 100) * 1.01
                            End If
                        Else
                            ' A negative axial load is divided by row 0 of the first angle
                            ' instead.
                            D_C(i) = Math.Round(Yestereo5(2) / Yestereo(0, 0, 1), 2)
                            If D_C(i) > DCglobal Then
                                DCglobal = D_C(i)
                                limitepunto = i + 1
                            End If

                            ' On the negative side only phi2 and Mander(6) are used, and the
                            ' result is scaled by 1.05.
                            If As_Requerido_Axial < ((Abs(CDbl(Yestereo5(2)) * 10000) / phi2 / Mander(6)) / 100) * 1.05 Then
                                As_Requerido_Axial = ((Abs(CDbl(Yestereo5(2)) * 10000) / phi2 / Mander(6)) / 100) * 1.05
                            End If

                        End If

                    Else
                        Dim Angle_cut_puntos2 As Double


                        ' Uses the same quadrant and rounding rules as the first pass, so the
                        ' resulting angle is always present in Angulos.
                        If Yestereo5(0) = 0 And Yestereo5(1) = 0 Then
                            Angle_cut_puntos2 = 0
                        Else
                            Angle_cut_puntos2 = Atan(Ypunto_abs2 / Xpunto_abs2) * 180 / PI

                            If CDbl(Yestereo5(0)) < 0 And CDbl(Yestereo5(1)) >= 0 Then
                                'ZONA 2
                                Angle_cut_puntos2 = 180 - Angle_cut_puntos2
                            ElseIf CDbl(Yestereo5(0)) < 0 And CDbl(Yestereo5(1)) < 0 Then
                                'ZONA 3
                                Angle_cut_puntos2 = 180 + Angle_cut_puntos2
                            ElseIf CDbl(Yestereo5(0)) >= 0 And CDbl(Yestereo5(1)) < 0 Then
                                'ZONA 4
                                Angle_cut_puntos2 = 360 - Angle_cut_puntos2
                            End If
                        End If
                        If h / b > 8 Then
                            Angle_cut_puntos2 = Math.Round(Angle_cut_puntos2, 0)
                        Else
                            Angle_cut_puntos2 = Math.Round(Angle_cut_puntos2 / 5, 0) * 5
                        End If

                        ' Gives the position of the matching angle in Angulos, which is also its
                        ' index in Yestereo's second dimension.
                        Dim varProyeccion As Integer = 0
                        For Each Al In Angulos
                            If Al = Angle_cut_puntos2 Then
                                Exit For
                            End If
                            varProyeccion = varProyeccion + 1
                        Next


                        ' The angle of the ray from the origin through (Xf, Pxf), between -90° and
                        ' 90°.
                        Dim Angle_cut_line As Double
                        ' Para la ecuación de la recta
                        Angle_cut_line = Atan(Pxf / Xf) * 180 / PI

                        ' Takes the first segment whose lower-index point has an angle at or below
                        ' the ray and whose next point has an angle at or above it. The 0.00001
                        ' keeps a zero moment from dividing by zero. If no segment qualifies, D_C
                        ' stays "N/A".
                        For k = 0 To UBound(Yestereo, 1) - 1
                            If Angle_cut_line >= Atan(Yestereo(k, varProyeccion, 1) / (Yestereo(k, varProyeccion, 0) + 0.00001)) * 180 / PI And _
                                Angle_cut_line <= Atan(Yestereo(k + 1, varProyeccion, 1) / (Yestereo(k + 1, varProyeccion, 0) + 0.00001)) * 180 / PI Then

                                ' PUNTOS DE LA GRAFICA ANGULO INPUT
                                Dim m_angle_section As Double = (Yestereo(k, varProyeccion, 1) - Yestereo(k + 1, varProyeccion, 1)) / (Yestereo(k, varProyeccion, 0) - Yestereo(k + 1, varProyeccion, 0))
                                ' Intersects the segment's line (slope m, intercept y_k - m·x_k)
                                ' with the ray P = (Pxf/Xf)·M, giving the boundary moment. The
                                ' next line gives its axial value.
                                Dim b_angle_section As Double = (Yestereo(k, varProyeccion, 1) - (m_angle_section * Yestereo(k, varProyeccion, 0))) / (Pxf / Xf - m_angle_section)
                                Dim Py_angle_section As Double = Pxf / Xf * b_angle_section
                                ' Divides the load's distance from the origin by the boundary's
                                ' distance along the same ray. For example, segment
                                ' (100,0)-(0,200) has m=-2 and intercept 200, and load (50,100)
                                ' has slope 2. The boundary is then at 200/(2+2)=50 with P=100, so
                                ' D_C = 1.00.
                                D_C(i) = Round(((Xf ^ 2) + (Pxf ^ 2)) ^ 0.5 / ((b_angle_section ^ 2) + (Py_angle_section ^ 2)) ^ 0.5, 2)

                                ' Strict > keeps the first load that reaches the maximum.
                                If D_C(i) > DCglobal Then
                                    DCglobal = D_C(i)
                                    limitepunto = i + 1
                                End If

                                Exit For
                            End If
                        Next

                        ' Same As_Requerido_Axial update as for loads with no moment, chosen by
                        ' the sign of the axial value.
                        If Pxf > 0 Then
                            If As_Requerido_Axial < ((((CDbl(Yestereo5(2) * 10000) / phi1 / FcExcentricity) - (FcRed * Mander(1) * Atotal * 1000000)) / (Mander(6) - (Mander(1) * FcRed))) / 100) * 1.01 Then
                                As_Requerido_Axial = ((((CDbl(Yestereo5(2) * 10000) / phi1 / FcExcentricity) - (FcRed * Mander(1) * Atotal * 1000000)) / (Mander(6) - (Mander(1) * FcRed))) / 100) * 1.01
                            End If
                        Else
                            If As_Requerido_Axial < ((Abs(CDbl(Yestereo5(2)) * 10000) / phi2 / Mander(6)) / 100) * 1.05 Then
                                As_Requerido_Axial = ((Abs(CDbl(Yestereo5(2)) * 10000) / phi2 / Mander(6)) / 100) * 1.05
                            End If
                        End If
                    End If
                    ' "N/A" entries are skipped. Ratios above 1.04 are drawn again in red and set
                    ' the FailLB message.
                    If IsNumeric(D_C(i)) Then
                        If D_C(i) > 1.04 Then
                            Proyeccion3D(Yestereo5(0), Yestereo5(1), Yestereo5(2), Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), i, 3)
                            I_DIAG.D3D.Series("PointsOut").Points.AddXY(Punto3DProy(i, 1), Punto3DProy(i, 2))
                            I_DIAG.FailLB.Text = LANG_M(110, 4)
                        End If
                    End If
                Next
            End If

            ' Shows the largest ratio and its load number. A ratio of exactly 1 would print as
            ' "1", so it is padded to "1.00".
            I_DIAG.DCLB.Text = DCglobal & "; " & limitepunto
            If DCglobal = 1 Then I_DIAG.DCLB.Text = DCglobal & ".00; " & limitepunto

            'Ejes
            'Eje X
            Proyeccion3D(100000, 0, 0, Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), 0, 0)
            ' Each axis runs from chart point (0,0) to the projection of a point 100000 units out
            ' along it. That projection is stored in M3D row 0, which the curve loops skip.
            I_DIAG.D3D.Series("AXIS_X").Points.AddXY(0, 0)
            I_DIAG.D3D.Series("AXIS_X").Points.AddXY(M3D(0, 1), M3D(0, 2))

            'Eje Y
            Proyeccion3D(0, 100000, 0, Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), 0, 0)
            I_DIAG.D3D.Series("AXIS_Y").Points.AddXY(0, 0)
            I_DIAG.D3D.Series("AXIS_Y").Points.AddXY(M3D(0, 1), M3D(0, 2))

            'Eje Z
            Proyeccion3D(0, 0, 100000, Xcamara ^ 2 + Ycamara ^ 2 + Zcamara ^ 2, Signo2 * 270 * PI / 180 - Atan(Ycamara / Xcamara), 0, 0)
            I_DIAG.D3D.Series("AXIS_Z").Points.AddXY(0, 0)
            I_DIAG.D3D.Series("AXIS_Z").Points.AddXY(M3D(0, 1), M3D(0, 2))
            I_DIAG.D3D.Update()

        Catch ex As Exception
            ' Errors from CDbl on a malformed Punto3D entry also end up here.
            I_DIAG.FailLB.Text = ex.Message
        End Try
    End Sub

End Module
