Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports draraTro

''' <summary>Arranca los servidores de stubs/ en 127.0.0.1 (stubs/servicios.sh) si no están ya.</summary>
Public Class ServiciosFixture
    Implements IDisposable
    ''' <summary>
    ''' SERVICIOS_DIR overrides the default folder. Correo_LlegaAlBuzonLocal reads mail files from
    ''' its "correo" subfolder, so this must be the folder the stub servers write to.
    ''' </summary>
    Public ReadOnly Directorio As String = If(Environment.GetEnvironmentVariable("SERVICIOS_DIR"), "/tmp/draratro-servicios")
    Private ReadOnly Script As String
    ''' <summary>
    ''' True only when this fixture ran the start script. Dispose then stops only those servers and
    ''' leaves ones that were already running alone.
    ''' </summary>
    Private Iniciados As Boolean

    Public Sub New()
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs one parent folder per pass until the folder holds stubs/servicios.sh or the root
        ' "/" is reached. Example: from /repo/tests/bin/Debug/ it checks Debug, then bin, then
        ' tests, then /repo, and stops there if /repo/stubs/servicios.sh exists. TrimEnd drops the
        ' trailing slash, so GetDirectoryName returns the parent and not the same folder.
        Do Until d = "/" OrElse File.Exists(Path.Combine(d, "stubs", "servicios.sh"))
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
        ' The script path and the action are passed to bash in one space-joined argument string.
        ' WaitForExit blocks until the script returns, so neither the constructor nor Dispose
        ' finishes before it does.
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
    ''' <summary>
    ''' F holds the application's default form instances. Every test drives the same forms and the
    ''' shared ColumnsModule state, so each test sets the email and the other fields it relies on
    ''' before acting.
    ''' </summary>
    Private ReadOnly F As draraTro.My.MyProject.MyForms = draraTro.My.MyProject.Forms

    Public Sub New(s As ServiciosFixture)
        ' The fixture is created once for the class and handed to every test instance; it is kept
        ' only for its Directorio.
        Servicios = s
        ' Los archivos de la nube se eligen en la pestaña Inicio, como hace el usuario.
        F.FormularioPpal.MainTab.SelectedTab = F.FormularioPpal.InicioTab
    End Sub

    ''' <summary>Ejecuta Accion respondiendo Sí / Aceptar a cada MsgBox que el programa muestre; devuelve sus textos.</summary>
    Private Shared Function Mensajes(Accion As Action) As List(Of String)
        ' The Windows Forms timer ticks through the UI message loop, so its ticks still run while
        ' a modal message box opened inside Accion is waiting. Each tick handles at most one box:
        ' it reads the box's private text field by reflection, then presses its first button. A
        ' box raised by that answer is caught on a later tick. If no box ever appears, the list
        ' comes back empty.
        Dim textos As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.Controls.OfType(Of Button)().First().PerformClick() ' Sí / Aceptar
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            Accion()
        End Using
        Return textos
    End Function

    ''' <summary>Columnas de dos pisos (DisCol por SetColumns, como al importar).</summary>
    Private Shared Sub Columnas(ParamArray Nombres() As String)
        ' Two rows per name, one for each floor. Rows start at 1 and row 0 is not filled. Example:
        ' Columnas("C1", "C2") makes rows 0 to 5; rows 1–2 hold C1 with P1 and P2, rows 3–4 hold
        ' C2, and row 5 stays empty.
        ColumnsModule.DisCol = New Object(2 * Nombres.Length + 1, ColumnsModule.DiscolDim) {}
        Dim m As Integer = 1
        For Each Nombre In Nombres
            For piso = 1 To 2
                ColumnsModule.DisCol(m, 1) = Nombre
                ColumnsModule.DisCol(m, 2) = 28.0
                ColumnsModule.DisCol(m, 3) = "SEC40X40"
                ColumnsModule.DisCol(m, 8) = "0.8 / 1.2"
                ColumnsModule.DisCol(m, 14) = 3.0
                ColumnsModule.DisCol(m, 15) = 2.6
                ColumnsModule.DisCol(m, 16) = "P" & piso
                m += 1
            Next
        Next
        ' Columnas becomes a leading empty entry followed by the names, e.g. {"", "C1", "C2"}.
        ' Walls left by an earlier test are cleared before SetColumns rebuilds from DisCol.
        ColumnsModule.Columnas = New Object() {""}.Concat(Nombres).ToArray()
        ColumnsModule.MurosDisponibles.Clear()
        ColumnsModule.SetColumns()
    End Sub

    ''' <summary>Guarda el proyecto y lo sube comprimido, como RibbonButtonUpload.</summary>
    Private Sub SubirProyecto(Nombre As String, Nota As String)
        ' Each call uses a fresh temporary folder. The project is saved inside it under Nombre and
        ' the folder is compressed to the sibling file carpeta.EXC. That file is uploaded under
        ' the remote name email & Nombre, and the test fails if the upload returns False.
        Dim carpeta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        ColumnsModule.GuardarProyecto(Path.Combine(carpeta, Nombre))
        ColumnsModule.Compress(carpeta, carpeta & ".EXC")
        Assert.True(F.Accesovb.UploadFileAlvenex(carpeta & ".EXC", ColumnsModule.email & Nombre, Nota, ColumnsModule.email))
    End Sub

    Private Shared Function NuevoCorreo(nombre As String) As String
        ' The first eight hex digits of a new GUID keep each run's accounts, and the cloud files
        ' stored under them, apart from earlier runs.
        Return nombre & Guid.NewGuid().ToString("N").Substring(0, 8) & "@prueba.co"
    End Function

    Private Shared Function Registrar(correo As String) As String
        Dim api As New ServiceRestApi
        ' correo is inserted into the JSON text as is.
        Dim datos = "{""UserName"":""u"",""Email"":""" & correo & """,""Name"":""Ana"",""Profile"":""Ingeniera"",""Phone"":""1"",""Password"":""clave1"",""ConfirmPassword"":""clave1""}"
        Return api.GetResponse(api.RegisterUser(datos))
    End Function

    <Fact>
    Public Sub Ingreso_CuentaNueva_AbrePrincipalComoCuentaSinPago()
        Dim correo = NuevoCorreo("ana")
        ' Registro desde "Crear cuenta".
        Dim R = F.RegistroUsuario
        R.Show()
        R.txtname.Text = "Ana" : R.txtprofile.Text = "Ingeniera" : R.txtemail.Text = correo : R.txtphone.Text = "1"
        R.txtusername.Text = "ana" : R.txtpassword.Text = "clave1" : R.txtpasswordconfirm.Text = "clave1"
        ' Exactly one message box is expected from signing up.
        Assert.Equal({"Usuario creado correctamente."}, Mensajes(Sub() Clic(R, "SignUp_click")))
        Assert.Equal("5", ColumnsModule.rol)

        F.Accesovb.Show()
        F.Accesovb.CorreoTB.Text = correo
        F.Accesovb.ContrasenaTB.Text = "clave1"
        ' Login messages are answered but not checked; the asserts that follow check the resulting
        ' state.
        Mensajes(Sub() Clic(F.Accesovb, "Ingresar_Click"))

        Assert.Equal(correo, ColumnsModule.email)
        Assert.Equal("Ana", ColumnsModule.Name)
        Assert.True(F.FormularioPpal.Visible)
        Assert.False(F.Accesovb.Visible)
        ' La cuenta sin pago no entra al módulo de diseño de secciones.
        Assert.Equal(5, F.Accesovb.UserAcces1)
        ' Opening I_DIAG must raise at least one message containing "can not access".
        Dim textos = Mensajes(Sub() F.I_DIAG.Show())
        Assert.Contains(textos, Function(m) m.Contains("can not access"))
    End Sub

    <Fact>
    Public Sub Ingreso_CorreoVacioOContrasenaErrada_MuestraMensaje()
        Dim correo = NuevoCorreo("luis")
        ' The account is created straight through the API. The email is then blanked so the final
        ' assert shows that both failed logins left it empty.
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
    Public Sub Nube_SubirListarAbrirYEliminar()
        ColumnsModule.email = NuevoCorreo("eva")
        F.FormularioPpal.Show()
        F.FormularioPpal.RibbonProyectosCB.TextBoxText = ""
        Columnas("C1")
        ColumnsModule.LocalFileID = "ORIGEN-1"
        SubirProyecto("Obra.EXC", "Primera versión")

        Dim archivos = F.Accesovb.GetUserFiles(ColumnsModule.email, True)
        ' GetUserFiles returns a two-dimensional array indexed as (field, file). An upper bound of
        ' 0 on the second dimension means exactly one file. Field 3 is the remote name, field 4
        ' the note, and field 5 must be positive.
        Assert.Equal(0, UBound(archivos, 2))
        Assert.Equal(ColumnsModule.email & "Obra.EXC", archivos(3, 0))
        Assert.Equal("Primera versión", archivos(4, 0))
        Assert.True(CLng(archivos(5, 0)) > 0)
        ' The list shows the name without the email prefix.
        Assert.Equal("Obra.EXC", F.FormularioPpal.CloudFileView.Items(0).Text)

        ' Abrir desde la cinta descarga el archivo y lo abre.
        ColumnsModule.LocalFileID = ""
        F.FormularioPpal.CloudFileView.Items(0).Selected = True
        Mensajes(Sub() Clic(F.FormularioPpal, "RibbonButtonCloud_Click", F.FormularioPpal.RibbonButtonAbrirCloud))
        Assert.Equal("ORIGEN-1", ColumnsModule.LocalFileID)
        ' CloudFile links the open file as remote name, ";" and field 0 of the listing.
        Assert.Equal(ColumnsModule.email & "Obra.EXC;" & archivos(0, 0), F.Accesovb.CloudFile)
        Assert.False(F.Accesovb.ReviewMode)

        F.FormularioPpal.CloudFileView.Items(0).Selected = True
        Dim textos = Mensajes(Sub() Clic(F.FormularioPpal, "RibbonButtonCloud_Click", F.FormularioPpal.RibbonButtonDeleteCloud))
        Assert.Equal({"Los archivos seleccionados se eliminarán permanentemente ¿continuar?"}, textos)
        Assert.Equal(0, F.FormularioPpal.CloudFileView.Items.Count)
        ' After deletion, the listing's first entry has an empty field 1.
        Assert.Equal("", F.Accesovb.GetUserFiles(ColumnsModule.email, False)(1, 0))
    End Sub

    <Fact>
    Public Sub Proyecto_MiembroSeUneAbreYUneSuCambio()
        Dim dueno = NuevoCorreo("dueno"), miembro = NuevoCorreo("miembro")
        F.FormularioPpal.Show()
        ColumnsModule.email = dueno
        Columnas("C1")
        ColumnsModule.LocalFileID = ""
        SubirProyecto("Plan.EXC", "")
        ' Keeps the value the first save left in LocalFileID; later the merged file's second line
        ' must equal it.
        Dim origen = ColumnsModule.LocalFileID
        SubirProyecto("Otro.EXC", "")

        ' El dueño crea el proyecto con un miembro que solo comenta y un archivo.
        F.NuevoProyectoColab.From = ""
        F.NuevoProyectoColab.Show()
        F.NuevoProyectoColab.NombreTB.Text = "Torre"
        ' The role and the two flags in this row come back, in this order and followed by the
        ' owner, in ParametrosProyectoActual.
        F.NuevoProyectoColab.MiembrosDG.Rows.Add(miembro, "Comentar", True, False)
        F.NuevoProyectoColab.ArchivosCLB.SetItemChecked(F.NuevoProyectoColab.ArchivosCLB.Items.IndexOf("Plan.EXC"), True)
        Mensajes(Sub() Clic(F.NuevoProyectoColab, "Guardar_Click"))

        ' El miembro se une con el correo del dueño y elige el proyecto.
        ColumnsModule.email = miembro
        ' Removes the local MyProjects file so the member's project list comes only from this
        ' join.
        If File.Exists(Application.StartupPath & "\MyProjects") Then File.Delete(Application.StartupPath & "\MyProjects")
        F.JoinProject.TextBox1.Text = dueno
        Mensajes(Sub() Clic(F.JoinProject, "Button1_Click"))
        ' Shared projects appear in the combo as "Name.EXCP (owner)".
        Dim proyecto = "Torre.EXCP (" & dueno & ")"
        Assert.Contains(proyecto, F.FormularioPpal.RibbonProyectosCB.DropDownItems.Cast(Of RibbonItem).Select(Function(i) i.Text))
        F.FormularioPpal.RibbonProyectosCB.TextBoxText = proyecto
        Assert.Equal({"Comentar", "True", "False", dueno}, F.JoinProject.ParametrosProyectoActual)
        Assert.Equal({"Plan.EXC"}, F.FormularioPpal.CloudFileView_Project.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        ' Lo abre en modo revisión, agrega C2 y sincroniza: CloudMerge une y reemplaza el archivo.
        ColumnsModule.LocalFileID = ""
        F.FormularioPpal.CloudFileView_Project.Items(0).Selected = True
        Mensajes(Sub() Clic(F.FormularioPpal, "RibbonButtonCloud_Click", F.FormularioPpal.RibbonButtonAbrirCloud))
        Assert.True(F.Accesovb.ReviewMode)
        Assert.Equal(origen, ColumnsModule.LocalFileID)
        Columnas("C1", "C2")
        Mensajes(Sub() Clic(F.FormularioPpal, "RibbonUploadProject1_Click"))
        Dim archivos = F.Accesovb.GetUserFiles(dueno, False)
        ' The owner has both Plan.EXC and Otro.EXC, so the column k is found by remote name and
        ' not by position.
        Dim k = Enumerable.Range(0, UBound(archivos, 2) + 1).First(Function(i) archivos(3, i) = dueno & "Plan.EXC")
        Assert.StartsWith("Mod: " & miembro, CStr(archivos(4, k)))
        Dim zip = Path.GetTempFileName()
        Using wc As New WebClient
            ' Field 1 of the listing is a download address.
            wc.DownloadFile(CStr(archivos(1, k)), zip)
        End Using
        Dim carpeta = zip & "_x"
        ColumnsModule.Extract(zip, carpeta)
        ' Reads the first extracted file: it must contain a "C2" line, and its second line must be
        ' the original LocalFileID.
        Dim lineas = File.ReadAllLines(Directory.GetFiles(carpeta)(0))
        Assert.Contains("C2", lineas)
        Assert.Equal(origen, lineas(1))

        ' Quien no es miembro no ve el proyecto.
        ColumnsModule.email = NuevoCorreo("otro")
        ' The handler is called directly with an email that is not a member, so the access check
        ' runs again without changing the combo text.
        Dim textos = Mensajes(Sub() F.FormularioPpal.RibbonProyectosCB_TextBoxTextChanged(Nothing, EventArgs.Empty))
        Assert.Equal({"No tiene acceso a este proyecto"}, textos)
        Assert.Equal(0, F.FormularioPpal.CloudFileView_Project.Items.Count)
        ' Leaves the shared forms out of review mode for the tests that follow.
        F.Accesovb.RestaurarModoRevision()
    End Sub

    ''' <summary>
    ''' Sin archivo de la nube abierto, sincronizar busca en "Mis archivos" el de igual nombre que el
    ''' guardado: con Obra.EXC guardado y MiObra.EXC y Obra.EXC en la nube se une con Obra.EXC.
    ''' </summary>
    <Fact>
    Public Sub Sincronizar_SinEnlace_EligeElArchivoDeIgualNombre()
        ColumnsModule.email = NuevoCorreo("sol")
        F.FormularioPpal.Show()
        F.FormularioPpal.RibbonProyectosCB.TextBoxText = ""
        Columnas("C1")
        SubirProyecto("MiObra.EXC", "")
        SubirProyecto("Obra.EXC", "")
        ' An empty CloudFile means no cloud file is linked. Only the file name in LastSave(1)
        ' decides which cloud file is matched.
        F.Accesovb.CloudFile = ""
        F.FormularioPpal.LastSave(1) = Path.Combine(Path.GetTempPath(), "Obra.EXC")
        ' La ventana de sincronización se cierra sin unir; basta ver qué archivo quedó enlazado.
        Using t As New Timer With {.Interval = 100}
            ' A second timer closes the merge window while the first one answers message boxes;
            ' both tick on the UI thread.
            AddHandler t.Tick, Sub() If F.CloudMerge.Visible Then F.CloudMerge.Close()
            t.Start()
            Mensajes(Sub() Clic(F.FormularioPpal, "RibbonUploadProject1_Click"))
        End Using
        Assert.StartsWith(ColumnsModule.email & "Obra.EXC;", F.Accesovb.CloudFile)
    End Sub

    <Fact>
    Public Sub Proyecto_DuenoEliminaUnArchivo_QuedanLosDemas()
        Dim dueno = NuevoCorreo("rosa"), carpeta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ColumnsModule.email = dueno
        F.FormularioPpal.Show()
        Directory.CreateDirectory(carpeta)
        ' Four uploads with a mix of name prefixes and cases. The expected list after deletion
        ' puts RosaObraA first, then luis, then rosa, so in that order index 1 is RosaObraB.EXC.
        Dim nombres = {"RosaObraA.EXC", "RosaObraB.EXC", "rosa_marco.dxf", "luis_nota.txt"}
        For Each n In nombres
            File.WriteAllText(Path.Combine(carpeta, n), n)
            Assert.True(F.Accesovb.UploadFileAlvenex(Path.Combine(carpeta, n), dueno & n, "", dueno))
        Next
        F.NuevoProyectoColab.From = ""
        F.NuevoProyectoColab.Show()
        F.NuevoProyectoColab.NombreTB.Text = "Rosa"
        For Each n In nombres
            F.NuevoProyectoColab.ArchivosCLB.SetItemChecked(F.NuevoProyectoColab.ArchivosCLB.Items.IndexOf(n), True)
        Next
        Mensajes(Sub() Clic(F.NuevoProyectoColab, "Guardar_Click"))

        ' El dueño elimina RosaObraB.EXC del proyecto: los otros tres siguen en él.
        F.FormularioPpal.RibbonProyectosCB.TextBoxText = "Rosa.EXCP (" & dueno & ")"
        ' Clearing the main list's selection makes the delete act only on the file selected in the
        ' project list.
        F.FormularioPpal.CloudFileView.SelectedItems.Clear()
        F.FormularioPpal.CloudFileView_Project.Items(1).Selected = True
        Mensajes(Sub() Clic(F.FormularioPpal, "RibbonButtonCloud_Click", F.FormularioPpal.RibbonButtonDeleteCloud))
        Assert.Equal({"RosaObraA.EXC", "luis_nota.txt", "rosa_marco.dxf"}, F.FormularioPpal.CloudFileView_Project.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Dim lineas = F.Accesovb.LeerProyecto(dueno, "Rosa.EXCP")
        ' The line after "FILES" in the project file holds the file count, which must drop to 3.
        Assert.Equal("3", lineas(Array.IndexOf(lineas, "FILES") + 1))
    End Sub

    <Fact>
    Public Sub ModoRevision_DesactivaLaEdicionYSeRestaura()
        ' Review mode must disable beam editing and project sync; restoring must clear the flag
        ' and re-enable the beam tab.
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
        ' An empty recipient yields exactly one warning.
        Assert.Equal({"Escriba el destinatario y el mensaje"}, Mensajes(Sub() Clic(F.FormularioPpal, "SendMail_Click")))

        F.FormularioPpal.ParaTB.Text = "soporte@prueba.co"
        F.FormularioPpal.MensajeAdicional.Text = "Consulta sobre vigas"
        Assert.Equal({"Mensaje enviado"}, Mensajes(Sub() Clic(F.FormularioPpal, "SendMail_Click")))
        Dim buzon = Path.Combine(Servicios.Directorio, "correo")
        ' Each file in the stub mailbox is searched for both the recipient and the sender header;
        ' one file must contain both.
        Assert.Contains(Directory.GetFiles(buzon), Function(m) File.ReadAllText(m).Contains("To: soporte@prueba.co") And File.ReadAllText(m).Contains("From: " & ColumnsModule.email))
    End Sub

End Class
