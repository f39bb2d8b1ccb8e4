Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports draraTro

''' <summary>Arranca los servidores de stubs/ en 127.0.0.1 (stubs/servicios.sh) si no están ya.</summary>
Public Class ServiciosFixture
    Implements IDisposable
    Public ReadOnly Directorio As String = If(Environment.GetEnvironmentVariable("SERVICIOS_DIR"), "/tmp/draratro-servicios")
    Private ReadOnly Script As String
    Private Iniciados As Boolean

    Public Sub New()
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(d, "stubs", "servicios.sh"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Script = Path.Combine(d, "stubs", "servicios.sh")
        Try
            Using c As New Sockets.TcpClient("127.0.0.1", 5080)
            End Using
        Catch ex As Exception
            Ejecutar("start")
            Iniciados = True
        End Try
    End Sub

    Private Sub Ejecutar(accion As String)
        Dim p = Process.Start(New ProcessStartInfo("bash", Script & " " & accion) With {.UseShellExecute = False})
        p.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Iniciados Then Ejecutar("stop")
    End Sub
End Class

''' <summary>Ingreso, nube (subir, listar, descargar, eliminar), proyectos compartidos, revisión y correo.</summary>
Public Class CloudTests
    Implements IClassFixture(Of ServiciosFixture)

    Private ReadOnly Servicios As ServiciosFixture
    Private ReadOnly F As draraTro.My.MyProject.MyForms = draraTro.My.MyProject.Forms

    Public Sub New(s As ServiciosFixture)
        Servicios = s
    End Sub

    ''' <summary>Ejecuta Accion cerrando cada MsgBox que el programa muestre; devuelve sus textos.</summary>
    Private Shared Function Mensajes(Accion As Action) As List(Of String)
        Dim textos As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            Accion()
        End Using
        Return textos
    End Function

    Private Shared Sub Clic(Forma As Object, Metodo As String)
        Forma.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Forma, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function NuevoCorreo(nombre As String) As String
        Return nombre & Guid.NewGuid().ToString("N").Substring(0, 8) & "@prueba.co"
    End Function

    Private Shared Function Registrar(correo As String) As String
        Dim api As New ServiceRestApi
        Dim datos = "{""UserName"":""u"",""Email"":""" & correo & """,""Name"":""Ana"",""Profile"":""Ingeniera"",""Phone"":""1"",""Password"":""clave1"",""ConfirmPassword"":""clave1""}"
        Return api.GetResponse(api.RegisterUser(datos))
    End Function

    <Fact>
    Public Sub Ingreso_CuentaNueva_AbrePrincipalComoCuentaSinPago()
        Dim correo = NuevoCorreo("ana")
        Assert.Contains("""Status"":true", Registrar(correo))
        F.Accesovb.Show()
        F.Accesovb.CorreoTB.Text = correo
        F.Accesovb.ContrasenaTB.Text = "clave1"
        Mensajes(Sub() Clic(F.Accesovb, "Ingresar_Click"))

        Assert.Equal(correo, ColumnsModule.email)
        Assert.Equal("Ana", ColumnsModule.Name)
        Assert.True(F.FormularioPpal.Visible)
        Assert.False(F.Accesovb.Visible)
        ' La cuenta sin pago no entra al módulo de diseño de secciones.
        Assert.Equal(5, F.Accesovb.UserAcces1)
        Dim textos = Mensajes(Sub() F.I_DIAG.Show())
        Assert.Contains(textos, Function(m) m.Contains("can not access"))
    End Sub

    <Fact>
    Public Sub Ingreso_CorreoVacioOContrasenaErrada_MuestraMensaje()
        Dim correo = NuevoCorreo("luis")
        Registrar(correo)
        ColumnsModule.email = ""
        F.Accesovb.Show()
        F.Accesovb.CorreoTB.Text = ""
        Assert.Equal({"Escriba su correo electrónico"}, Mensajes(Sub() Clic(F.Accesovb, "Ingresar_Click")))
        F.Accesovb.CorreoTB.Text = correo
        F.Accesovb.ContrasenaTB.Text = "otra"
        Assert.Equal({"Correo o contraseña incorrectos"}, Mensajes(Sub() Clic(F.Accesovb, "Ingresar_Click")))
        Assert.Equal("", ColumnsModule.email)
        Assert.True(F.Accesovb.Visible)
    End Sub

    <Fact>
    Public Sub Nube_SubirListarDescargarEliminar()
        ColumnsModule.email = NuevoCorreo("eva")
        Dim local = Path.GetTempFileName()
        File.WriteAllText(local, "FILEID" & vbCrLf & "42")
        Assert.True(F.Accesovb.UploadFileAlvenex(local, ColumnsModule.email & "Plan.EXC", "Primera versión", ColumnsModule.email))

        Dim archivos = F.Accesovb.GetUserFiles(ColumnsModule.email, True)
        Assert.Equal(0, UBound(archivos, 2))
        Assert.Equal(ColumnsModule.email & "Plan.EXC", archivos(3, 0))
        Assert.Equal("Primera versión", archivos(4, 0))
        Assert.Equal(CLng(New FileInfo(local).Length), CLng(archivos(5, 0)))
        Assert.Equal("Plan.EXC", F.FormularioPpal.CloudFileView.Items(0).Text)
        Using wc As New WebClient
            Assert.Equal(File.ReadAllText(local), wc.DownloadString(CStr(archivos(1, 0))))
        End Using

        Assert.True(F.Accesovb.DeleteFileAlvenex(archivos(3, 0), archivos(0, 0)))
        Assert.Equal("", F.Accesovb.GetUserFiles(ColumnsModule.email, True)(1, 0))
        Assert.Equal(0, F.FormularioPpal.CloudFileView.Items.Count)
    End Sub

    <Fact>
    Public Sub Proyecto_MiembroSeUneYVeArchivosConSusPermisos()
        Dim dueno = NuevoCorreo("dueno"), miembro = NuevoCorreo("miembro")
        ColumnsModule.email = dueno
        Dim local = Path.Combine(Path.GetTempPath(), "Plan.EXC")
        File.WriteAllText(local, "FILEID" & vbCrLf & "7")
        F.Accesovb.UploadFileAlvenex(local, dueno & "Plan.EXC", "", dueno)
        F.Accesovb.UploadFileAlvenex(local, dueno & "Otro.EXC", "", dueno)

        ' El dueño crea el proyecto con un miembro que solo comenta y un archivo.
        F.NuevoProyectoColab.From = ""
        F.NuevoProyectoColab.Show()
        F.NuevoProyectoColab.NombreTB.Text = "Torre"
        F.NuevoProyectoColab.MiembrosDG.Rows.Add(miembro, "Comentar", True, False)
        F.NuevoProyectoColab.ArchivosCLB.SetItemChecked(F.NuevoProyectoColab.ArchivosCLB.Items.IndexOf("Plan.EXC"), True)
        Mensajes(Sub() Clic(F.NuevoProyectoColab, "Guardar_Click"))

        ' El miembro se une con el correo del dueño y elige el proyecto.
        ColumnsModule.email = miembro
        If File.Exists(Application.StartupPath & "\MyProjects") Then File.Delete(Application.StartupPath & "\MyProjects")
        F.JoinProject.TextBox1.Text = dueno
        Mensajes(Sub() Clic(F.JoinProject, "Button1_Click"))
        Dim proyecto = "Torre.EXCP (" & dueno & ")"
        Assert.Contains(proyecto, F.FormularioPpal.RibbonProyectosCB.DropDownItems.Cast(Of RibbonItem).Select(Function(i) i.Text))
        F.FormularioPpal.RibbonProyectosCB.TextBoxText = proyecto

        Assert.Equal({"Comentar", "True", "False", dueno}, F.JoinProject.ParametrosProyectoActual)
        Assert.Equal({"Plan.EXC"}, F.FormularioPpal.CloudFileView_Project.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        ' Quien no es miembro no ve el proyecto.
        ColumnsModule.email = NuevoCorreo("otro")
        Dim textos = Mensajes(Sub() F.FormularioPpal.RibbonProyectosCB_TextBoxTextChanged(Nothing, EventArgs.Empty))
        Assert.Equal({"No tiene acceso a este proyecto"}, textos)
        Assert.Equal(0, F.FormularioPpal.CloudFileView_Project.Items.Count)
    End Sub

    <Fact>
    Public Sub ModoRevision_DesactivaLaEdicionYSeRestaura()
        F.Accesovb.ModoRevision()
        Assert.True(F.Accesovb.ReviewMode)
        Assert.False(F.FormularioPpal.BeamMainTab.Enabled)
        Assert.False(F.FormularioPpal.RibbonUploadProject1.Enabled)
        F.Accesovb.RestaurarModoRevision()
        Assert.False(F.Accesovb.ReviewMode)
        Assert.True(F.FormularioPpal.BeamMainTab.Enabled)
    End Sub

    <Fact>
    Public Sub Correo_LlegaAlBuzonLocal()
        ColumnsModule.email = NuevoCorreo("ana")
        F.FormularioPpal.ParaTB.Text = ""
        Assert.Equal({"Escriba el destinatario y el mensaje"}, Mensajes(Sub() Clic(F.FormularioPpal, "SendMail_Click")))

        F.FormularioPpal.ParaTB.Text = "soporte@prueba.co"
        F.FormularioPpal.MensajeAdicional.Text = "Consulta sobre vigas"
        Assert.Equal({"Mensaje enviado"}, Mensajes(Sub() Clic(F.FormularioPpal, "SendMail_Click")))
        Dim buzon = Path.Combine(Servicios.Directorio, "correo")
        Assert.Contains(Directory.GetFiles(buzon), Function(m) File.ReadAllText(m).Contains("To: soporte@prueba.co") And File.ReadAllText(m).Contains("From: " & ColumnsModule.email))
    End Sub

End Class
