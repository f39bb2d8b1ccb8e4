''' <summary>Utilidades de detallado de barras de viga.</summary>
Module BeamDesign

    ''' <summary>
    ''' Abscisa (m) donde termina el tramo recto de una barra que empieza en X0 con longitud total
    ''' L: se descuenta el desarrollo de cada gancho "90" (Settings.DG columna 5) o "180" (columna 7).
    ''' </summary>
    Public Function CoordenadaFinalBarra(X0 As Double, L As Double, Barra As Integer, Gancho1 As Object, Gancho2 As Object) As Double
        Dim Fin As Double = X0 + L
        For Each g In {CStr(Gancho1), CStr(Gancho2)}
            If g = "90" Then Fin -= Settings.DG.Rows(Barra).Cells(5).Value
            If g = "180" Then Fin -= Settings.DG.Rows(Barra).Cells(7).Value
        Next
        Return Fin
    End Function

End Module
