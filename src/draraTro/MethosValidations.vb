Imports System.Text.RegularExpressions

''' <summary>
''' Validaciones de los datos del formulario de registro.
''' </summary>
Public Class MethosValidations

    Public Function IsValidEmailFormat(ByVal Correo As String) As Boolean
        Return Regex.IsMatch(Correo.Trim, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

End Class
