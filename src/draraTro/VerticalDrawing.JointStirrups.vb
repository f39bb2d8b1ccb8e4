' Computes the stirrup groups for the joint segments of one vertical element and either draws them
' or records them as text. Segment lengths come from row 6 of Av_Vertical and stirrup zones from
' row 34. A segment is skipped when its midpoint falls strictly inside a zone. Otherwise a nearby
' zone supplies the spacing and bar counts, and the stirrup count is derived from the segment
' length.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry


Imports System.Math
Imports netDxf
Imports netDxf.Tables
Imports netDxf.Entities

Partial Module VerticalDrawing


    Sub GetJointStirrups(Index As Integer, Draw As Boolean, Xestribos As Double) 'Determina y dibuja los estribos en los nodos

        ' Even entries are segment lengths and odd entries are the gaps between segments, so the
        ' loop below steps by two.
        Dim EstribosNodo() As String = Split(Av_Vertical(6, Index), ",")
        Dim ZonasEstribos() As String = Split(Av_Vertical(34, Index), ",")
        'Zonas de estribos
        Dim EstribosZonas(CInt((UBound(ZonasEstribos) + 1) / 6), 5) As Double
        Dim DistEstribosZonas(CInt((UBound(ZonasEstribos) + 1) / 6), 5) As Double
        Dim I As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        EstribosVerticalNudoSTR = Nothing
        ' The string is cleared before this exit, so a call with no zones always leaves Nothing
        ' behind.
        If Av_Vertical(34, Index) = "" Then Exit Sub

        Dim NudoBMI As Double = 0
        If Draw = True Then
            ' Only drawing shifts positions by the bottom offset. The text output keeps positions
            ' relative to zero.
            NudoBMI = CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)
        End If

        For I = 0 To UBound(ZonasEstribos) Step 6
            For I2 = 0 To 4
                EstribosZonas(I3, I2) = ZonasEstribos(I + I2)
            Next
            ' This is the position of the zone's last stirrup. For example, count 5, spacing 0.1
            ' and start 0.2 give 0.6.
            EstribosZonas(I3, 5) = EstribosZonas(I3, 4) + (EstribosZonas(I3, 0) - 1) * EstribosZonas(I3, 2)
            I3 += 1
        Next


        Dim Ubicacion As Double = CDbl(EstribosNodo(0)) + NudoBMI
        Dim CantidadEstribos As Double
        For I = 0 To UBound(EstribosNodo) Step 2
            Dim Espaciamiento As String
            Dim NumA As Integer
            Dim NumL As Integer
            Dim Y1 As Double
            Dim Y2 As Double

            If I = 0 Then
                Espaciamiento = 99
                Y1 = NudoBMI
                ' The first segment starts at the offset and is shortened by 0.1.
                Y2 = Y1 + CDbl(EstribosNodo(0)) - 0.1
                NumA = 3
                NumL = 3
                Dim N As Double = CDbl(EstribosNodo(0)) / 2

                For I2 = 0 To UBound(EstribosZonas)
                    If EstribosZonas(I2, 4) < N And EstribosZonas(I2, 5) > N Then
                        GoTo siguiente
                    End If
                Next
                ' The first zone in order that starts before the segment end plus 0.15 supplies
                ' the values.
                For I2 = 0 To UBound(EstribosZonas)
                    If EstribosZonas(I2, 4) < CDbl(EstribosNodo(0)) + 0.15 Then
                        Espaciamiento = EstribosZonas(I2, 2)
                        NumA = EstribosZonas(I2, 1)
                        NumL = EstribosZonas(I2, 3)
                        Exit For
                    End If
                Next
                ' A spacing of 99 acts as a marker that blocks the output check below.
                If CDbl(Espaciamiento) = 0 Then Espaciamiento = 99


                ' For example, a length of 0.6 with spacing 0.1 gives 0.5/0.1+1 = 6 stirrups.
                CantidadEstribos = CInt((CDbl(EstribosNodo(0)) - 0.1) / Espaciamiento + 1)

            Else
                Ubicacion += CDbl(EstribosNodo(I - 1))
                Espaciamiento = 99
                Y1 = Ubicacion
                Y2 = Y1 + CDbl(EstribosNodo(I))
                NumA = 3
                NumL = 3
                ' The midpoint is taken relative to the bottom offset so it can be compared with
                ' zone positions.
                Dim N As Double = Ubicacion - NudoBMI + (CDbl(EstribosNodo(I))) / 2

                For I2 = 0 To UBound(EstribosZonas)
                    If N > EstribosZonas(I2, 4) And N < EstribosZonas(I2, 5) Then
                        GoTo siguiente
                    End If
                Next
                For I2 = 0 To UBound(EstribosZonas)
                    ' The chosen zone is one whose last stirrup lies below the segment start by
                    ' less than 0.2.
                    If EstribosZonas(I2, 5) < Y1 - NudoBMI And EstribosZonas(I2, 5) + 0.2 > Y1 - NudoBMI Then
                        Espaciamiento = EstribosZonas(I2, 2)
                        NumA = EstribosZonas(I2, 1)
                        NumL = EstribosZonas(I2, 3)
                        Exit For
                    End If
                Next
                CantidadEstribos = CInt((CDbl(EstribosNodo(I)) - 0.1) / Espaciamiento + 1)
                Ubicacion += CDbl(EstribosNodo(I))
            End If

            ' Output is produced only when there are at least two stirrups, the segment is longer
            ' than 0.12, and a real spacing was found.
            If CantidadEstribos > 1 And CDbl(EstribosNodo(I)) > 0.12 And CDbl(Espaciamiento) < 99 Then
                If Draw = True Then
                    VerticalDXF_Stirrup(CantidadEstribos, CDbl(Espaciamiento) * IDUnitsConv(7), NumA, NumL, Y1, Y2, Xestribos, True)
                Else
                    ' Each group adds six comma-terminated fields.
                    EstribosVerticalNudoSTR = EstribosVerticalNudoSTR & CantidadEstribos & "," & NumA & "," & Espaciamiento & "," & NumL & "," & Y1 & "," & Y2 & ","
                End If
            End If
siguiente:
        Next

        If EstribosVerticalNudoSTR = Nothing Then Exit Sub
        ' This removes the final trailing comma.
        If EstribosVerticalNudoSTR.Length > 1 Then EstribosVerticalNudoSTR = EstribosVerticalNudoSTR.Remove(EstribosVerticalNudoSTR.Length - 1)
    End Sub
End Module
