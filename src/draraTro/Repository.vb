''' <summary>
''' Repositorio de datos del registro de usuarios (RegistroUsuario crea una instancia; ningún miembro se usa).
''' </summary>
Public Class Repository
End Class
