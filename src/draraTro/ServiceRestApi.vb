Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Cliente REST del servicio de usuarios (registro e ingreso). La dirección del servicio está en
''' My.Settings.ServicioUsuarios. Las respuestas son JSON con Status, Rol y los datos de la cuenta.
''' </summary>
Public Class ServiceRestApi

    Public Function RegisterUser(ByVal JsonData As String) As HttpWebRequest
        Return CrearSolicitud("registro", JsonData)
    End Function

    Public Function LoginUser(ByVal JsonData As String) As HttpWebRequest
        Return CrearSolicitud("ingreso", JsonData)
    End Function

    ' El cuerpo se envía aquí; si el servidor no responde, el error aparece en GetResponse.
    Private Function CrearSolicitud(ByVal Ruta As String, ByVal JsonData As String) As HttpWebRequest
        Dim request As HttpWebRequest = CType(WebRequest.Create(My.Settings.ServicioUsuarios & Ruta), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/json; charset=utf-8"
        request.Proxy = Nothing
        Try
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(JsonData)
            request.ContentLength = bytes.Length
            Using s As Stream = request.GetRequestStream()
                s.Write(bytes, 0, bytes.Length)
            End Using
        Catch ex As WebException
        End Try
        Return request
    End Function

    Public Function GetResponse(ByVal request As HttpWebRequest) As String
        Try
            Using response As WebResponse = request.GetResponse(), sr As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                Return sr.ReadToEnd()
            End Using
        Catch ex As Exception
            Return "Error de conexión con el servidor: " & ex.Message
        End Try
    End Function

End Class
