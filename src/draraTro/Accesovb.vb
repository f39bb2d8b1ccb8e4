Imports System.IO
Imports System.Net
Imports Azure.Storage.Blobs
Imports Azure.Storage.Blobs.Models
Imports Azure.Storage.Sas
Imports Newtonsoft.Json

''' <summary>
''' Ingreso del usuario: es el formulario principal de la aplicación (al cerrarse termina el
''' programa). Valida la cuenta con el servicio de usuarios, llena las variables de sesión de
''' ColumnsModule y abre FormularioPpal. Guarda además la lista de archivos de la nube
''' (contenedor de My.Settings.NubeContenedor, nombres "correo del propietario" + archivo).
''' </summary>
Public Class Accesovb

    Private servicerestapi As New ServiceRestApi
    Private Nube As BlobContainerClient

    ''' <summary>Filas: 0 llave, 1 URL de descarga, 3 nombre en la nube, 4 descripción, 5 tamaño en bytes, 6 fecha.</summary>
    Public CloudFiles(6, 0) As Object
    ''' <summary>Archivo de la nube abierto: "propietario;nombre;proyecto;llave" o "nombre;llave".</summary>
    Public CloudFile As String = ""
    Public ReviewMode As Boolean
    Public AutoSave1 As Boolean
    ''' <summary>Nivel de acceso de la cuenta (Rol del servicio de usuarios); 5 = cuenta sin pago.</summary>
    Public UserAcces1 As Integer

    Private Sub Ingresar_Click(sender As Object, e As EventArgs) Handles Ingresar.Click
        If CorreoTB.Text.Trim = "" Then
            MsgBox("Escriba su correo electrónico", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If ContrasenaTB.Text = "" Then
            MsgBox("Escriba su contraseña", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim datos As New Dictionary(Of String, Object)
        datos.Add("Email", CorreoTB.Text.Trim)
        datos.Add("Password", ContrasenaTB.Text)
        Me.Cursor = Cursors.WaitCursor
        Dim result As String = servicerestapi.GetResponse(servicerestapi.LoginUser(JsonConvert.SerializeObject(datos)))
        Me.Cursor = Cursors.Arrow

        Dim respuesta As Dictionary(Of String, Object)
        Try
            respuesta = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(result)
        Catch ex As Exception
            MsgBox("No fue posible conectar con el servidor de usuarios" & vbCrLf & result, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        If CStr(respuesta("Status")) <> "True" Then
            MsgBox("Correo o contraseña incorrectos", MsgBoxStyle.Critical)
            Exit Sub
        End If

        email = CStr(respuesta("Email"))
        rol = CStr(respuesta("Rol"))
        UserAcces1 = CInt(Val(rol))
        ColumnsModule.Name = CStr(respuesta("Name"))
        username = CStr(respuesta("UserName"))
        profile = CStr(respuesta("Profile"))
        toke = CStr(respuesta("Token"))
        expire = CStr(respuesta("Expire"))
        state = CStr(respuesta("Status"))
        isConnet = "True"
        PassWordA = ContrasenaTB.Text
        ContrasenaTB.Text = ""

        AddHandler FormularioPpal.FormClosed, Sub() Close()
        FormularioPpal.Show()
        GetUserFiles(email, True)
        JoinProject.LoadProjects()
        Me.Hide()
    End Sub

    Private Sub CrearCuenta_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles CrearCuenta.LinkClicked
        RegistroUsuario.Show(Me)
    End Sub

    Private Function Contenedor() As BlobContainerClient
        If Nube Is Nothing Then
            Nube = New BlobContainerClient(My.Settings.NubeConexion, My.Settings.NubeContenedor)
            Nube.CreateIfNotExists()
        End If
        Return Nube
    End Function

    ''' <summary>
    ''' Lista los archivos de la nube cuyo nombre empieza por Correo en CloudFiles y los devuelve.
    ''' Con Actualizar, muestra la lista en "Mis archivos" de FormularioPpal.
    ''' </summary>
    Public Function GetUserFiles(ByVal Correo As String, ByVal Actualizar As Boolean) As Object(,)
        Dim blobs As New List(Of BlobItem)
        Try
            blobs.AddRange(Contenedor().GetBlobs(New GetBlobsOptions With {.Traits = BlobTraits.Metadata, .Prefix = Correo}))
        Catch ex As Exception
            MsgBox("No fue posible conectar con la nube: " & ex.Message, MsgBoxStyle.Critical)
        End Try

        Dim archivos(6, Math.Max(blobs.Count - 1, 0)) As Object
        For f As Integer = 0 To 6
            archivos(f, 0) = ""
        Next
        For i As Integer = 0 To blobs.Count - 1
            Dim b As BlobItem = blobs(i)
            Dim descripcion As String = ""
            If b.Metadata.ContainsKey("descripcion") Then descripcion = Uri.UnescapeDataString(b.Metadata("descripcion"))
            archivos(0, i) = b.Properties.LastModified.Value.UtcTicks
            archivos(1, i) = Nube.GetBlobClient(b.Name).GenerateSasUri(BlobSasPermissions.Read, DateTimeOffset.UtcNow.AddDays(7)).ToString
            archivos(2, i) = Correo
            archivos(3, i) = b.Name
            archivos(4, i) = descripcion
            archivos(5, i) = b.Properties.ContentLength
            archivos(6, i) = b.Properties.LastModified.Value.LocalDateTime.ToString
        Next
        CloudFiles = archivos

        If Actualizar Then
            Dim usado As Long = 0
            FormularioPpal.CloudFileView.Items.Clear()
            For i As Integer = 0 To blobs.Count - 1
                FormularioPpal.CloudFileView.Items.Add(Split(CloudFiles(3, i), Correo)(1))
                usado += CLng(CloudFiles(5, i))
            Next
            FormularioPpal.SinArchivosCloud.Visible = (blobs.Count = 0)
            FormularioPpal.RibbonLabelUsed.Text = "Usado: " & Math.Round(usado / 1024.0 / 1024.0, 2) & " MB"
        End If
        Return CloudFiles
    End Function

    ''' <summary>Sube el archivo Local con el nombre Nombre y la nota como descripción.</summary>
    Public Function UploadFileAlvenex(ByVal Local As String, ByVal Nombre As String, ByVal Nota As String, ByVal Propietario As String) As Boolean
        Try
            Dim opciones As New BlobUploadOptions With {.Metadata = New Dictionary(Of String, String) From {{"descripcion", Uri.EscapeDataString(If(Nota, ""))}}}
            Contenedor().GetBlobClient(Nombre).Upload(Local, opciones)
        Catch ex As Exception
            MsgBox("Error al subir el archivo: " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
        GetUserFiles(Propietario, Propietario = email)
        Return True
    End Function

    ''' <summary>Elimina de la nube el archivo Nombre (Llave: fila 0 de CloudFiles). No cambia CloudFiles.</summary>
    Public Function DeleteFileAlvenex(ByVal Nombre As String, ByVal Llave As Long) As Boolean
        Try
            Return Contenedor().DeleteBlobIfExists(Nombre).Value
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Descarga y devuelve las líneas del proyecto (.EXCP) de Propietario, o Nothing si no existe.</summary>
    Public Function LeerProyecto(ByVal Propietario As String, ByVal Proyecto As String) As String()
        GetUserFiles(Propietario, False)
        For k As Integer = 0 To UBound(CloudFiles, 2)
            If CloudFiles(3, k) = Propietario & Proyecto Then
                Using wc As New WebClient()
                    wc.Proxy = Nothing
                    wc.Encoding = System.Text.Encoding.UTF8
                    Return Split(wc.DownloadString(CloudFiles(1, k)).Replace(vbCr, ""), vbLf)
                End Using
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Solo revisión: el usuario del proyecto no puede editar ni sincronizar.</summary>
    Public Sub ModoRevision()
        CambiarModoRevision(True)
    End Sub

    Public Sub RestaurarModoRevision()
        CambiarModoRevision(False)
    End Sub

    Private Sub CambiarModoRevision(ByVal Revision As Boolean)
        ReviewMode = Revision
        FormularioPpal.BeamMainTab.Enabled = Not Revision
        FormularioPpal.ColMainTab.Enabled = Not Revision
        FormularioPpal.RibbonUploadProject1.Enabled = Not Revision
        FormularioPpal.RibbonUploadToProject2.Enabled = Not Revision
    End Sub

End Class
