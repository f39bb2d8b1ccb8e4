''' <summary>Ajuste por mínimos cuadrados que usan las vigas (deflexiones e importación de fuerzas).</summary>
Partial Module ZZZ_Otros_parametros

    ''' <summary>
    ''' Coeficientes {c0, c1, …, cGrado} del polinomio y = c0 + c1·x + … que mejor ajusta los puntos
    ''' (X(i), Y(i)), resolviendo las ecuaciones normales por eliminación de Gauss con pivoteo.
    ''' </summary>
    Public Function Regresion1(X() As Double, Y() As Double, Grado As Integer) As Double()
        Dim n As Integer = Grado + 1
        Dim A(n - 1, n) As Double
        For i = 0 To Math.Min(UBound(X), UBound(Y))
            For f = 0 To n - 1
                For c = 0 To n - 1
                    A(f, c) += X(i) ^ (f + c)
                Next
                A(f, n) += Y(i) * X(i) ^ f
            Next
        Next
        For k = 0 To n - 1
            Dim p As Integer = k
            For f = k + 1 To n - 1
                If Math.Abs(A(f, k)) > Math.Abs(A(p, k)) Then p = f
            Next
            For c = 0 To n
                Dim t As Double = A(k, c) : A(k, c) = A(p, c) : A(p, c) = t
            Next
            For f = 0 To n - 1
                If f = k Or A(k, k) = 0 Then Continue For
                Dim m As Double = A(f, k) / A(k, k)
                For c = k To n
                    A(f, c) -= m * A(k, c)
                Next
            Next
        Next
        Dim Coef(Grado) As Double
        For k = 0 To n - 1
            If A(k, k) <> 0 Then Coef(k) = A(k, n) / A(k, k)
        Next
        Return Coef
    End Function

End Module
