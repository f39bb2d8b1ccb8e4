' Computes plan bounds for the beams on the floor whose name is typed in the ribbon's floor box,
' and also provides a helper that strips empty lines from a sheet file. Beam data lives in shared
' Object tables where each row is a field and each column is a beam. SetBeams finds the smallest
' and largest X and Y on that floor, stores each beam's end coordinates in rows 27 to 30 shifted
' to start at the plan origin, and flags supported beams in row 33. GetBeamMaxCoord recomputes
' only the bounds and falls back to 0 when the floor has no beams.
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports draftingDemo

Module BeamsModule

    ''' <summary>
    ''' In DisBeams, row 1 holds the beam name, row 2 its floor, rows 20/21 and 23/24 its two end
    ''' X/Y coordinates, and rows 27 to 30 the shifted copies of those coordinates.
    ''' </summary>
    Public BeamGraphicPath() As Object, DisBeams(33, 0) As Object
    ''' <summary>
    ''' Index 0 is unused; index 1 holds the minimum and index 2 the maximum.
    ''' </summary>
    Public XBeam(2) As Double, YBeam(2) As Double

    ''' <summary>
    ''' Row 2 holds a comma-separated list of beam names and row 3 the floor it applies to.
    ''' </summary>
    Public Av_Beams(17, 0) As Object

    ''' <summary>
    ''' Holds the minimum X and Y that SetBeams subtracts from each beam's coordinates.
    ''' </summary>
    Public XYBeamPlanLoc(1) As Double

    ''' <summary>
    ''' Rewrites the file in place with every empty line removed and each remaining line ended by
    ''' CRLF. A line holding only spaces is not empty, so it is kept; any read or write error is
    ''' written to the console.
    ''' </summary>
    Sub FixEtabsSheet(FileName As String)
        Try
            Dim LinesSheet() As String = System.IO.File.ReadAllLines(FileName)
            Dim temp As String

            Dim builtText As New System.Text.StringBuilder()

            For linea As Long = 0 To UBound(LinesSheet)
                If LinesSheet(linea) <> "" Then
                    temp = Replace(LinesSheet(linea), vbCrLf, "")
                    builtText.Append(temp)
                    builtText.Append(vbCrLf)
                End If
            Next

            System.IO.File.WriteAllText(FileName, builtText.ToString())
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación: corregir archivo de hojas " & FileName & " " & ex.Message & vbCrLf)
        End Try



    End Sub

    Sub SetBeams()
        Try
            ' A single unnamed column means no beams, and then nothing below runs, not
            ' even the dimension check or the supported flags.
            If UBound(DisBeams, 2) = 0 And DisBeams(1, 0) = Nothing Then Exit Sub

            'Fix coordenadas de vigas apoyadas (con propósito de unir los elementos en la geometría para cálculo
            XBeam(1) = 9999
            ' The bounds start at ±9999, so only coordinates inside that range can move them; with
            ' no beam on the floor they stay at these values.
            XBeam(2) = -9999
            YBeam(1) = 9999
            YBeam(2) = -9999

            ' ReDim without Preserve clears the array and resizes it to one slot for each Av_Beams
            ' column.
            ReDim BeamGraphicPath(UBound(Av_Beams, 2))

            For i As Integer = 0 To UBound(DisBeams, 2)

                If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                    'Coordenada X
                    If DisBeams(20, i) < XBeam(1) Then
                        XBeam(1) = DisBeams(20, i)
                    End If
                    If DisBeams(20, i) > XBeam(2) Then
                        XBeam(2) = DisBeams(20, i)
                    End If
                    If DisBeams(21, i) < YBeam(1) Then
                        YBeam(1) = DisBeams(21, i)
                    End If
                    If DisBeams(21, i) > YBeam(2) Then
                        YBeam(2) = DisBeams(21, i)
                    End If
                    If DisBeams(23, i) < XBeam(1) Then
                        XBeam(1) = DisBeams(23, i)
                    End If
                    If DisBeams(23, i) > XBeam(2) Then
                        XBeam(2) = DisBeams(23, i)
                    End If
                    If DisBeams(24, i) < YBeam(1) Then
                        YBeam(1) = DisBeams(24, i)
                    End If
                    If DisBeams(24, i) > YBeam(2) Then
                        YBeam(2) = DisBeams(24, i)
                    End If
                    'Nuevas coordenadas (sin restar ubicacion isometrica en planta) -> Para desplegar coordenadas
                    DisBeams(27, i) = DisBeams(20, i)
                    DisBeams(28, i) = DisBeams(21, i)
                    DisBeams(29, i) = DisBeams(23, i)
                    DisBeams(30, i) = DisBeams(24, i)
                    DisBeams(32, i) = 0

                    ' A beam whose two ends coincide only triggers a warning; processing
                    ' continues.
                    If DisBeams(27, i) = DisBeams(29, i) And DisBeams(28, i) = DisBeams(30, i) Then
                        MsgBox("Error en las coordenadas. Verifique que en el modelo no existan ejes o nodos repetidos. (No se recomienda continuar). Revise el elemento " & DisBeams(1, i) & " Piso " & DisBeams(2, i), vbCritical)
                    End If

                End If

                ' This check is outside the floor test, so it runs for beams on every floor.
                If CStr(DisBeams(5, i)) = "" Or CStr(DisBeams(9, i)) = "" Then
                    FormularioPpal.Consola.AppendText("Existen vigas cargadas sin dimensiones! Viga: " & DisBeams(1, i) & vbCrLf)
                End If
            Next

            ' There is no fallback to 0 here, so a floor with no beams leaves 9999 in both
            ' entries.
            XYBeamPlanLoc(0) = XBeam(1)
            XYBeamPlanLoc(1) = YBeam(1)

            ' Example: beams (3,2)-(7,2) and (5,8)-(5,4) give a minimum of X 3 and Y 2, so they
            ' become (0,0)-(4,0) and (2,6)-(2,2).
            For i As Integer = 0 To UBound(DisBeams, 2)
                If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                    DisBeams(27, i) = DisBeams(27, i) - XBeam(1)
                    DisBeams(28, i) = DisBeams(28, i) - YBeam(1)
                    DisBeams(29, i) = DisBeams(29, i) - XBeam(1)
                    DisBeams(30, i) = DisBeams(30, i) - YBeam(1)
                End If
            Next

            If UBound(DisBeams, 2) >= 0 Then

                For i As Integer = 0 To UBound(DisBeams, 2)
                    'Apoyos a vigas
                    DisBeams(33, i) = 0

                    For z As Integer = 0 To UBound(Av_Beams, 2)
                        ' Names must match the split pieces exactly, so a space after a comma
                        ' prevents a match.
                        Dim ApP() As String = Split(Av_Beams(2, z), ",")

                        For zA As Integer = 0 To UBound(ApP)
                            If DisBeams(1, i) = ApP(zA) And DisBeams(2, i) = Av_Beams(3, z) Then
                                DisBeams(33, i) = 1
                                ' This leaves only the inner loop; the outer loop keeps scanning,
                                ' but the flag stays 1 once set.
                                Exit For
                            End If
                        Next
                    Next
                Next i
            End If
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (9): obtener información de viga actual" & ex.Message & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same scan as SetBeams but does not touch DisBeams, so it can refresh the bounds
    ''' without recomputing the shifted coordinates.
    ''' </summary>
    Sub GetBeamMaxCoord()
        Try
            XBeam(1) = 9999
            XBeam(2) = -9999
            YBeam(1) = 9999
            YBeam(2) = -9999

            For i As Integer = 0 To UBound(DisBeams, 2)

                If DisBeams(2, i) = FormularioPpal.RibbonPisoViga.TextBoxText Then
                    'Coordenada X
                    If DisBeams(20, i) < XBeam(1) Then
                        XBeam(1) = DisBeams(20, i)
                    End If
                    If DisBeams(20, i) > XBeam(2) Then
                        XBeam(2) = DisBeams(20, i)
                    End If
                    If DisBeams(21, i) < YBeam(1) Then
                        YBeam(1) = DisBeams(21, i)
                    End If
                    If DisBeams(21, i) > YBeam(2) Then
                        YBeam(2) = DisBeams(21, i)
                    End If
                    If DisBeams(23, i) < XBeam(1) Then
                        XBeam(1) = DisBeams(23, i)
                    End If
                    If DisBeams(23, i) > XBeam(2) Then
                        XBeam(2) = DisBeams(23, i)
                    End If
                    If DisBeams(24, i) < YBeam(1) Then
                        YBeam(1) = DisBeams(24, i)
                    End If
                    If DisBeams(24, i) > YBeam(2) Then
                        YBeam(2) = DisBeams(24, i)
                    End If
                End If
            Next

            ' If no beam on the floor was found, the sentinel values are replaced by 0, so callers
            ' get a zero extent.
            If XBeam(1) = 9999 Or XBeam(2) = -9999 Then
                XBeam(1) = 0
                XBeam(2) = 0
            End If

            If YBeam(1) = 9999 Or YBeam(2) = -9999 Then
                YBeam(1) = 0
                YBeam(2) = 0
            End If
        Catch ex2 As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (10): obtener coordenadas de vigas (en planta)" & ex2.Message & vbCrLf)
        End Try

    End Sub

End Module
