' Numbers selected beams by how far their midpoints lie from the origin, transposes the shared
' DisBeams table, and builds one tab-separated report line for a span. OrdenarVigas reads DisBeams
' rows 27 to 30 and writes row 32, with beam handles as the second index, so the table must be in
' that layout when it runs.
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports alvenexRibbon
Partial Module BeamsModule

    Sub OrdenarVigas(ByVal VigasSeleccionadas)
        Dim VigasDistancia(VigasSeleccionadas.Count - 1, 1) As Double
        Dim a As Integer = 0
        Dim inicio As Double, fin As Double, auxdist As Double, auxhandle As Double
        Dim handle As Object
        For Each handle In VigasSeleccionadas
            VigasDistancia(a, 0) = handle
            ' The point averages rows 27/29 and 28/30. For example, 2/4 and 3/5 give (3, 4), at
            ' distance 5.
            VigasDistancia(a, 1) = (((CDbl(DisBeams(27, handle)) + CDbl(DisBeams(29, handle))) / 2) ^ 2 + ((CDbl(DisBeams(28, handle)) + CDbl(DisBeams(30, handle))) / 2) ^ 2) ^ 0.5
            a += 1
        Next
        inicio = 0
        fin = UBound(VigasDistancia)
        Dim i As Double, j As Double
        ' Exchange sort by ascending distance. Handle and distance swap together, so each pair
        ' stays matched.
        For i = inicio To fin - 1
            For j = i + 1 To fin

                If VigasDistancia(i, 1) > VigasDistancia(j, 1) Then

                    auxdist = VigasDistancia(j, 1)
                    auxhandle = VigasDistancia(j, 0)
                    VigasDistancia(j, 1) = VigasDistancia(i, 1)
                    VigasDistancia(j, 0) = VigasDistancia(i, 0)
                    VigasDistancia(i, 1) = auxdist
                    VigasDistancia(i, 0) = auxhandle

                End If

            Next j
        Next i
        ' Numbering continues from the shared BeamSelectionOrder. With the counter at 4, the
        ' nearest beam gets 5.
        For n As Double = 0 To fin
            DisBeams(32, VigasDistancia(n, 0)) = BeamSelectionOrder + 1
            BeamSelectionOrder += 1
        Next

        If MultiSelectionBeams.SeleccionPisoMultiple Then
            SeleccionMultipleAltura()
        End If

    End Sub
    Sub SwitchDisBeams()

        ' Swapped dimensions turn an m×n table into n×m. Calling this twice restores the original
        ' layout.
        Dim dummyarray(UBound(DisBeams, 2), UBound(DisBeams, 1)) As Object

        For a = 0 To UBound(DisBeams, 1)
            For b = 0 To UBound(DisBeams, 2)
                dummyarray(b, a) = DisBeams(a, b)
            Next
        Next

        DisBeams = dummyarray

    End Sub
    Function ReporteML(ByVal Vanos As Integer, ByVal VanoIndex As Integer, ByVal AI As Double, ByVal AF As Double, ByVal B As Double, ByVal H As Double, ByVal L As Double, ByVal Fc As Double, ByVal ID As String)

        ' Assigning to Integer rounds. VanoIndex 1 gives Span 1 (columns 0–10), and VanoIndex 3
        ' gives Span 2 (columns 11–21).
        Dim Span As Integer = 0.5 + 0.5 * VanoIndex

        Dim dataPacket As String = Vanos & Chr(9) & Span & Chr(9) & AI & Chr(9) & AF & Chr(9) & B & Chr(9) & H & Chr(9) & L & Chr(9) & Fc

        Dim TOPS As String = Nothing
        Dim BOTS As String = Nothing
        Dim ESTS As String = Nothing
        Dim SSUP As String = Nothing
        Dim SINF As String = Nothing

        Dim dist As Double = 0


        ' Each span owns 11 consecutive grid columns. The last value is added without a tab, so
        ' there is no trailing separator.
        For i = 11 * (Span - 1) To 11 * (Span - 1) + 10

            If i = 11 * (Span - 1) + 10 Then

                BOTS = BOTS & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(1).Cells(i).Value
                TOPS = TOPS & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(2).Cells(i).Value
                ESTS = ESTS & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(i).Value
                SSUP = SSUP & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(4).Cells(i).Value

            Else

                BOTS = BOTS & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(1).Cells(i).Value & Chr(9)
                TOPS = TOPS & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(2).Cells(i).Value & Chr(9)
                ESTS = ESTS & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(i).Value & Chr(9)
                SSUP = SSUP & FormularioPpal.SolicitacionesVigasDG_ENV.Rows(4).Cells(i).Value & Chr(9)

            End If

        Next

        For k = 0 To VanoIndex - 1
            dist = dist + FormularioPpal.BeamGeomDG.Rows(0).Cells(k).Value
        Next

        ' Eleven stations at tenths of L past dist. For example, dist 4 and L 5 give 4, 4.5, …, 9.
        For j = 0 To 10

            If j = 10 Then
                SINF = SINF & (dist + (L * j) / 10)
            Else
                SINF = SINF & (dist + (L * j) / 10) & Chr(9)
            End If

        Next

        ' Order: eight header fields, grid rows 1–4 with 11 values each, 11 stations, then ID.
        ReporteML = dataPacket & Chr(9) & BOTS & Chr(9) & TOPS & Chr(9) & ESTS & Chr(9) & SSUP & Chr(9) & SINF & Chr(9) & ID

    End Function

End Module
