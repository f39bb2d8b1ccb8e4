Partial Module Interaction_diagram_code

    Public Sub AngleCut(AnguloCorte As Double, Modo As String)

        Dim CurvasAnguloAjust As New ArrayList

        Dim Quadrant As Integer

        ' Angles above 270, and negative angles, fall into quadrant 4.
        If AnguloCorte >= 0 And AnguloCorte <= 90 Then Quadrant = 1 Else If AnguloCorte > 90 And AnguloCorte <= 180 Then Quadrant = 2 Else If AnguloCorte > 180 And AnguloCorte <= 270 Then Quadrant = 3 Else Quadrant = 4

        Dim AngleOffSet As Double
        AngleOffSet = 5

        'Ratio between the largest and the smallest side of the section
        Dim SectionRatio As Double
        ' Divides the larger side by the smaller, so the ratio is at least 1. Above 20, a
        ' rectangular section keeps every layer.
        If b > h Then SectionRatio = b / h Else SectionRatio = h / b

        'Determines which rotation angles are relevant for analysis

        For k = 1 To UBound(CurvasAngulos)

            If SectionType <> "Rectangular" And SectionType <> "Circular" Then

                CurvasAnguloAjust.Add(k)

            Else

                If SectionType = "Rectangular" Or SectionType = "Circular" Then

                    'Very slender rectangular sections keep every rotation angle
                    If (SectionType = "Rectangular") And (SectionRatio > 20) Then

                        CurvasAnguloAjust.Add(k)

                    Else

                        ' ****** Uses a supperior quadrant cut to select combinations of angles.
                        'Do this to save processing time (criteria for the rotation angle to save analysis time)

                        If AnguloCorte < 45 + AngleOffSet Or AnguloCorte > 315 - AngleOffSet Then
                            ' Each window spans 90 degrees plus AngleOffSet on both sides. Near a
                            ' 45-degree boundary two windows match, so the same k is added twice,
                            ' and duplicates are kept. Column 4 is checked only when column 3
                            ' fails, so there is at most one add per window.
                            If CurvasAngulos(k, 3) = 4 Or CurvasAngulos(k, 3) = 1 Then
                                CurvasAnguloAjust.Add(k)
                            ElseIf CurvasAngulos(k, 4) = 4 Or CurvasAngulos(k, 4) = 1 Then
                                CurvasAnguloAjust.Add(k)
                            End If
                        End If

                        If AnguloCorte > 45 - AngleOffSet And AnguloCorte < 135 + AngleOffSet Then
                            If CurvasAngulos(k, 3) = 1 Or CurvasAngulos(k, 3) = 2 Then
                                CurvasAnguloAjust.Add(k)
                            ElseIf CurvasAngulos(k, 4) = 1 Or CurvasAngulos(k, 4) = 2 Then
                                CurvasAnguloAjust.Add(k)
                            End If
                        End If

                        If AnguloCorte > 135 - AngleOffSet And AnguloCorte < 225 + AngleOffSet Then
                            If CurvasAngulos(k, 3) = 2 Or CurvasAngulos(k, 3) = 3 Then
                                CurvasAnguloAjust.Add(k)
                            ElseIf CurvasAngulos(k, 4) = 2 Or CurvasAngulos(k, 4) = 3 Then
                                CurvasAnguloAjust.Add(k)
                            End If
                        End If

                        If AnguloCorte > 225 - AngleOffSet And AnguloCorte < 315 + AngleOffSet Then
                            If CurvasAngulos(k, 3) = 3 Or CurvasAngulos(k, 3) = 4 Then
                                CurvasAnguloAjust.Add(k)
                            ElseIf CurvasAngulos(k, 4) = 3 Or CurvasAngulos(k, 4) = 4 Then
                                CurvasAnguloAjust.Add(k)
                            End If
                        End If


                    End If
                End If


            End If
        Next

        CurvasAnguloAjust.Sort()

        'Define the number of layers in one angle       

        Dim NumberLayers As Integer
        ' Integer division by the layer size truncates the quotient, so only layers whose rows
        ' all exist in DMatrix are counted.
        NumberLayers = UBound(DMatrix) \ (d1_limit1 * d1_limit2)

        'Verify if the vector indexes in CurvasAnguloAjust exist

        If CurvasAnguloAjust(0) > 1 Then

            ' Adds the layer just below the lowest selected layer and just above the highest, so
            ' the cut stays bracketed. Add appends, hence the second Sort. Reading item 0 throws
            ' if no layer was selected.
            If CurvasAnguloAjust.Contains(CurvasAnguloAjust(0) - 1) = False Then
                CurvasAnguloAjust.Add(CurvasAnguloAjust(0) - 1)
            End If

        End If

        If CurvasAnguloAjust(CurvasAnguloAjust.Count - 1) < NumberLayers Then

            If CurvasAnguloAjust.Contains(CurvasAnguloAjust(CurvasAnguloAjust.Count - 1) + 1) = False Then
                CurvasAnguloAjust.Add(CurvasAnguloAjust(CurvasAnguloAjust.Count - 1) + 1)
            End If

        End If

        CurvasAnguloAjust.Sort()

        'Defines the interation variables for axial load


        Dim LoadInitial As Double 'Define critical pint of interaction
        LoadInitial = Pmax
        Dim LoadFinal As Double ' Maximum tension generated by combination of LRFD loads
        LoadFinal = -Tmax
        Dim LoadInterval As Double
        ' Example: Pmax = 1000, Tmax = 200 and d1_limit1 * d1_limit2 = 24 give steps of 50, which
        ' is 25 loads.
        LoadInterval = (LoadInitial - LoadFinal) / (d1_limit1 * d1_limit2)

        'Create empty matrix M
        Dim MAux(0, CurvasAnguloAjust.Count, 4) As Double

        Dim numberPoinsOnCurve As Integer = 1
        Dim auxloads As Integer = 1

        Dim TheIndexes(2) As Integer
        Dim AngulosExistanceBool(4) As Boolean

        TheIndexes(0) = 1
        TheIndexes(1) = 6
        TheIndexes(2) = 7

        ' Counts the load steps. The fill loop below uses the same Double For, so both give the
        ' same count even when accumulated rounding drops the Pmax endpoint.
        For j = -Tmax To Pmax Step LoadInterval

            numberPoinsOnCurve += 1
        Next

        ' Row 0 and entry 0 are never filled. Columns hold 0 x moment, 1 y moment, 2 load, 3
        ' layer, 4 angle, 5 the interpolated DMatrix column 12 value, and 6 the interpolated
        ' eccentricity.
        ReDim MAux(numberPoinsOnCurve - 1, CurvasAnguloAjust.Count, 6)

        numberPoinsOnCurve = 1

        For j = -Tmax To Pmax Step LoadInterval

            ReDim AngulosExistanceBool(4)
            'Adjust loading small steps (those ones can cause problems due to program uncertainty with rounding numbers)

            For Each NumberOfLayer In CurvasAnguloAjust

                ' The first load is exactly -Tmax, so it is stored with zero moment and no
                ' interpolation.
                If j = -Tmax Then
                    'Extreme case to solve overpassing data table (limit position for offset of parameter)
                    MAux(numberPoinsOnCurve, auxloads, 0) = 0
                    MAux(numberPoinsOnCurve, auxloads, 1) = 0
                    MAux(numberPoinsOnCurve, auxloads, 2) = -Tmax
                    MAux(numberPoinsOnCurve, auxloads, 3) = NumberOfLayer
                ElseIf j > Pmax * 0.98 Then 'if steps

                    'Extreme case to solve overpassing data table (limit position for offset of parameter)
                    MAux(numberPoinsOnCurve, auxloads, 0) = 0
                    ' Above 98% of Pmax the load is stored as Pmax itself, not as j, with zero
                    ' moment.
                    MAux(numberPoinsOnCurve, auxloads, 1) = 0
                    MAux(numberPoinsOnCurve, auxloads, 2) = Pmax
                    MAux(numberPoinsOnCurve, auxloads, 3) = NumberOfLayer


                Else

                    'Find the region of interception for the interaction load.
                    'The analysis considers the load of interest (One of PArray values) and its respective angle data (For each Theta angle specified in ThetaArray)

                    For i = (d1_limit1 * d1_limit2 * (NumberOfLayer - 1) + 1) To (d1_limit1 * d1_limit2 * (NumberOfLayer - 1) + (d1_limit1 * d1_limit2) - 1)

                        'Save on Paxial [value of DMatrix(i, 0), position in x], [position y of DMatrix(i,12]

                        If (DMatrix(i, TheIndexes(0)) < j) And (DMatrix(i + 1, TheIndexes(0)) > j) Then 'Verify if layer is between stato of change for reading parameters of DMatrix (Discretization)

                            'Careful with the angle sequence, always do first x than y

                            Dim x1 As Double
                            Dim y1 As Double
                            Dim p1 As Double


                            Dim x2 As Double
                            Dim y2 As Double
                            Dim p2 As Double

                            ' Each layer owns d1_limit1 * d1_limit2 consecutive DMatrix rows
                            ' starting at n * (L - 1) + 1. With n = 24, layer 2 scans rows 25..47
                            ' paired with 26..48. Only a strict p1 < j < p2 matches. If no pair
                            ' brackets j, this entry stays all zero, including its angle and
                            ' layer.
                            x1 = DMatrix(i, TheIndexes(1))
                            y1 = DMatrix(i, TheIndexes(2))
                            p1 = DMatrix(i, TheIndexes(0))
                            x2 = DMatrix(i + 1, TheIndexes(1))
                            y2 = DMatrix(i + 1, TheIndexes(2))
                            p2 = DMatrix(i + 1, TheIndexes(0))


                            Dim m1 As Double 'Slop of the line - connectind point i and i+1 for y axis
                            Dim m2 As Double 'Slope of the line - connecting point i and i+1 for the x axis

                            m1 = (p2 - p1) / (y2 - y1 + 0.00001)
                            m2 = (p2 - p1) / (x2 - x1 + 0.00001)

                            'Now extract the points for x and y that live on i value line (interception of the P reference and DMatrix line)

                            MAux(numberPoinsOnCurve, auxloads, 0) = (j + m2 * x1 - p1) / m2 'This corresponds to x value when y = 0

                            MAux(numberPoinsOnCurve, auxloads, 1) = (j + m1 * y1 - p1) / m1  'This corresponds to y value when x = 0

                            MAux(numberPoinsOnCurve, auxloads, 2) = j ' store the value of P value for this row
                            MAux(numberPoinsOnCurve, auxloads, 3) = NumberOfLayer

                            'Add third point for strengh reduction factor for NBR, store p1 and p2

                            Dim phiI As Double
                            Dim phiF As Double

                            phiI = DMatrix(i, 12)
                            phiF = DMatrix(i + 1, 12)

                            Dim m3 As Double

                            m3 = (p2 - p1) / (phiF - phiI + 0.00001)

                            MAux(numberPoinsOnCurve, auxloads, 5) = (j + m3 * phiI - p1) / m3

                            'Add Eccentricity (For other procedures - Fc)
                            'Store phi values for 2nd and 3rd analysis case (To avoid division by 0)

                            Dim Ecc1 As Double
                            Dim Ecc2 As Double

                            Ecc1 = DMatrix(i, 2)
                            Ecc2 = DMatrix(i + 1, 2)

                            'Slope for moment x y

                            Dim m4 As Double

                            'Slope for moment x y

                            m4 = (p2 - p1) / (Ecc2 - Ecc1 + 0.00001)

                            MAux(numberPoinsOnCurve, auxloads, 6) = (j + m4 * Ecc1 - p1) / m4


                            'Define angle (reference: Quadrant I +, II -; III +, IV -)


                            If MAux(numberPoinsOnCurve, auxloads, 0) >= 0 And MAux(numberPoinsOnCurve, auxloads, 1) >= 0 Then


                                'Quadrant I

                                MAux(numberPoinsOnCurve, auxloads, 4) = Math.Atan(Math.Abs(MAux(numberPoinsOnCurve, auxloads, 1) / MAux(numberPoinsOnCurve, auxloads, 0))) * 180 / Math.PI
                                If Quadrant = 4 Then MAux(numberPoinsOnCurve, auxloads, 4) = MAux(numberPoinsOnCurve, auxloads, 4) + 360

                                AngulosExistanceBool(1) = True
                            ElseIf MAux(numberPoinsOnCurve, auxloads, 0) < 0 And MAux(numberPoinsOnCurve, auxloads, 1) >= 0 Then


                                'Quadrant II

                                MAux(numberPoinsOnCurve, auxloads, 4) = 180 - Math.Atan(Math.Abs(MAux(numberPoinsOnCurve, auxloads, 1) / MAux(numberPoinsOnCurve, auxloads, 0))) * 180 / Math.PI
                                AngulosExistanceBool(2) = True
                            ElseIf MAux(numberPoinsOnCurve, auxloads, 0) < 0 And MAux(numberPoinsOnCurve, auxloads, 1) < 0 Then


                                'Quadrant III

                                MAux(numberPoinsOnCurve, auxloads, 4) = 180 + Math.Atan(Math.Abs(MAux(numberPoinsOnCurve, auxloads, 1) / MAux(numberPoinsOnCurve, auxloads, 0))) * 180 / Math.PI
                                AngulosExistanceBool(3) = True
                            Else

                                'Quadrant IV
                                MAux(numberPoinsOnCurve, auxloads, 4) = 360 - Math.Atan(Math.Abs(MAux(numberPoinsOnCurve, auxloads, 1) / MAux(numberPoinsOnCurve, auxloads, 0))) * 180 / Math.PI

                                If Quadrant = 1 Then MAux(numberPoinsOnCurve, auxloads, 4) = (Math.Atan(MAux(numberPoinsOnCurve, auxloads, 1) / MAux(numberPoinsOnCurve, auxloads, 0))) * 180 / Math.PI
                                AngulosExistanceBool(4) = True
                            End If


                            Exit For
                        Else

                            'In the last row in analysis
                            Continue For

                        End If
                    Next
                End If

                'Actual P value - can be used to  calculate the moment-pressure relationship

                auxloads = auxloads + 1

            Next

            Dim temp(6) As Double 'Temporary variable used for regulate reasults due to the change of the interaction angle
            Dim First As Double
            Dim Last As Double

            First = 1
            Last = auxloads - 1 'Get last possible number of analysis

            If (j = -Tmax) Or (j = Pmax) Then
            Else

                'Ajust the lines of the new layer. Use a sorting method based on the value of phi

                'get the steped region and sort them

                For auxa1 = First To Last - 1

                    For auxa2 = auxa1 + 1 To Last

                        ' Exchange sort by angle. Only a strict > swaps, so equal angles keep
                        ' their order. The -Tmax row and an exact Pmax row are skipped.
                        If (MAux(numberPoinsOnCurve, auxa1, 4) > (MAux(numberPoinsOnCurve, auxa2, 4))) Then 'Sort from low to high angle


                            For b1 As Integer = 0 To 6 'Copy the row to temp

                                temp(b1) = MAux(numberPoinsOnCurve, auxa2, b1)

                            Next

                            For c1 = 0 To 6

                                MAux(numberPoinsOnCurve, auxa2, c1) = MAux(numberPoinsOnCurve, auxa1, c1)

                            Next

                            For d1 As Integer = 0 To 6

                                MAux(numberPoinsOnCurve, auxa1, d1) = temp(d1)

                            Next


                        End If

                    Next

                Next

            End If

            numberPoinsOnCurve = numberPoinsOnCurve + 1

            auxloads = 1


        Next


        'Gets the 3D interaction diagram relating forces and rotation angles

        numberPoinsOnCurve = 1

        ' One row per load minus one. Row 0 and the last row receive the closing endpoints below,
        ' so the last interpolated row is overwritten.
        ReDim M_P(UBound(MAux, 1) - 1, 1)
        Dim Letra(UBound(MAux, 1) - 1) As String
        Dim CorteEncontrado As Boolean = False


        ' Row 1 is the -Tmax point, which is written directly at the end. Rows without a crossing
        ' do not advance numberPoinsOnCurve and leave zero rows before the final endpoint.
        For i1 = 2 To UBound(MAux, 1)

            CorteEncontrado = False
            'flag for not doing a curve

            For j = 2 To UBound(MAux, 2)


                'To get a angle cut (reason for programing this code)
                'Searches critical stage of interest. 
                'The sort first index has to be angle higher or equal to actual one
                'The second one (j -1), is less

                'Check if curve intercepts a certain angle (AnguloCorte)

                If MAux(i1, j, 4) >= AnguloCorte Then

                    'Find a line where this angle is between the angles in the critical restriction
                    'In this loop the minimum and maximum capacity aroun the neutral axis region is evaluated
                    'Calculate generic line associated to this one

                    Dim AMinima As Double
                    Dim BMinima As Double
                    Dim AlfaMinima As Double


                    ' Each row is sorted by ascending angle, so the first entry at or past
                    ' AnguloCorte and the entry before it bracket the cut. Starting at entry 2
                    ' keeps j - 1 valid.
                    AMinima = ((MAux(i1, j, 1) - MAux(i1, j - 1, 1) + 0.000001) / (MAux(i1, j, 0) - MAux(i1, j - 1, 0) + 0.000001))

                    ' Intersects the chord through entries j - 1 and j with the ray y =
                    ' tan(AnguloCorte) * x. BMinima is the x of the crossing and AlfaMinima the y.
                    ' Example: a chord from (10, 0) to (0, 10) cut at 45 degrees gives A = -1, B =
                    ' 5, Alfa = 5 and a resultant moment of 7.07.
                    BMinima = (MAux(i1, j, 1) - AMinima * MAux(i1, j, 0)) / (Math.Tan(AnguloCorte * Math.PI / 180) - AMinima)

                    AlfaMinima = AMinima * (BMinima - MAux(i1, j, 0)) + MAux(i1, j, 1)

                    Letra(numberPoinsOnCurve) = CStr(MAux(i1, j, 3)) & " " & CStr(MAux(i1, j - 1, 3))

                    'If appropriate strenght reduction (perform calculations again)

                    If Modo = "phi" Then

                        ' Phi is read only after this call, which receives the interpolated column
                        ' 5 value.
                        StrenghtReduction(MAux(i1, j, 5))

                        M_P(numberPoinsOnCurve, 0) = Math.Abs(Math.Pow((Math.Pow(BMinima, 2) + Math.Pow(AlfaMinima, 2)), 0.5) * Phi)
                        M_P(numberPoinsOnCurve, 1) = MAux(i1, j, 2) * Phi

                        ' Caps the reduced axial load at FcExcentricity * phi1 * Pmax, the same
                        ' value that closes the curve.
                        If M_P(numberPoinsOnCurve, 1) > (FcExcentricity * phi1 * Pmax) Then M_P(numberPoinsOnCurve, 1) = FcExcentricity * phi1 * Pmax

                    Else

                        M_P(numberPoinsOnCurve, 0) = Math.Abs(Math.Pow((Math.Pow(BMinima, 2) + Math.Pow(AlfaMinima, 2)), 0.5))
                        M_P(numberPoinsOnCurve, 1) = MAux(i1, j, 2)
                    End If


                    numberPoinsOnCurve += 1
                    CorteEncontrado = True
                    Exit For


                End If

            Next

            If CorteEncontrado = False Then

            End If

        Next

        'Add strenth reduction factor

        If Modo = "phi" Then
            ' Both ends of the curve have zero moment: tension at the bottom, and the capped or
            ' full compression at the top.
            M_P(0, 0) = 0
            M_P(0, 1) = LoadFinal * phi2
            M_P(UBound(M_P, 1), 0) = 0
            M_P(UBound(M_P, 1), 1) = FcExcentricity * phi1 * Pmax
        Else
            M_P(0, 0) = 0
            M_P(0, 1) = LoadFinal
            M_P(UBound(M_P, 1), 0) = 0
            M_P(UBound(M_P, 1), 1) = LoadInitial
        End If

    End Sub

End Module
