' Runs the cloud tab of the main form. It links the open drawing to a cloud file, shows details of
' the selected file, loads the current project's members and files, copies download links, sends
' mail, starts the updater and shows account data. Most handlers read the shared table
' Accesovb.CloudFiles. In that table, row 3 holds the blob name (owner prefix plus file name), row
' 1 the link, row 4 the description, row 5 the size in bytes and row 6 the date. GetUserFiles
' refills the table, so the Enter handlers reload it for whichever list gets focus before other
' handlers read it.
Imports Azure.Storage.Blobs
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports System.Environment
Imports System.IO
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports Layer = devDept.Eyeshot.Layer
Imports Point = devDept.Geometry.Point
Imports Polyline = devDept.Eyeshot.Polyline


Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    'Generic

    Private Sub RibbonUploadProject1_Click(sender As Object, e As EventArgs) Handles RibbonUploadProject1.Click, RibbonUploadToProject2.Click

        ' An empty CloudFile means the drawing is not yet linked to a cloud file. In that case the
        ' user picks a target here; otherwise the handler goes straight to CloudMerge below.
        If Accesovb.CloudFile = "" Then


            Dim r As MsgBoxResult = MsgBox("No hay ningún archivo abierto desde Alvenex Cloud ¿quiere sincronizar este archivo con alguno existente de Alvenex Cloud? Tenga en cuenta que si desea sincronizar con algún archivo de un proyecto debe seleccionar uno desde la lista desplegable 'Proyecto actual' de la pestaña Alvenex Cloud", MsgBoxStyle.YesNo)
            If r = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim upb As Integer
            If CloudFileView_Project.Items.Count > 0 Then
                ' Reloads the project list and permissions, so the Items.Count check above and the
                ' search below see the current project.
                RibbonProyectosCB_TextBoxTextChanged(Nothing, EventArgs.Empty)
                ' Project text has the form "Name.EXCP (owner)". Splitting at " (" gives two
                ' parts, and dropping the last character of the second removes ")". For example,
                ' "Obra.EXCP (owner)" gives "owner".
                Dim txt As String() = Split(RibbonProyectosCB.TextBoxText, " (")
                If RibbonProyectosCB.TextBoxText <> "" AndAlso UBound(txt) = 1 Then
                    txt(1) = txt(1).Remove(txt(1).Length - 1)

                    upb = UBound(Accesovb.CloudFiles, 2)
                    For k = 0 To upb
                        ' InStr matches a substring, so any blob name that contains the saved
                        ' file's name counts, and the first such row wins.
                        If InStr(Accesovb.CloudFiles(3, k), IO.Path.GetFileName(LastSave(1))) > 0 Then
                            Dim p As MsgBoxResult = MsgBox("Se encontró un archivo disponible para sincronizar en el proyecto actual. Haga clic en 'Si' para continuar 'No' para buscar archivos disponibles para sincronización en 'Mis archivos' o 'Cancelar' para abortar el proceso", MsgBoxStyle.YesNoCancel)

                            If p = MsgBoxResult.No Then
                                ' "No" is the only way from a project match to the search in the
                                ' user's own files.
                                GoTo FindFiles
                            ElseIf p = MsgBoxResult.Cancel Then
                                Exit Sub
                            End If
                            ' Project links store four fields: owner, blob name, project text and
                            ' row 0 of that file.
                            Accesovb.CloudFile = txt(1) & ";" & Accesovb.CloudFiles(3, k) & ";" & RibbonProyectosCB.TextBoxText & ";" & Accesovb.CloudFiles(0, k)
                            CloudMerge.ShowDialog()


                            Exit Sub
                        End If
                    Next

                    ' Reached only when a project is selected and none of its files match; the
                    ' user's own files are not searched in this case.
                    MsgBox("No existen archivos para sincronizar", MsgBoxStyle.Critical)
                    Exit Sub

                End If
            End If

FindFiles:

            ' Refills CloudFiles with the user's own files, because the loop below compares
            ' against the user's email prefix.
            Accesovb.GetUserFiles(email, True)

            CloudFileView_Project.SelectedItems.Clear()
            upb = UBound(Accesovb.CloudFiles, 2)
            For k = 0 To upb
                Dim file As String = Accesovb.CloudFiles(3, k)
                ' Needs an exact match of email plus the saved file name. An unsaved drawing
                ' (empty LastSave) never matches.
                If LastSave(1) <> "" AndAlso file = email & IO.Path.GetFileName(LastSave(1)) Then
                    ' Personal links store only two fields: blob name and row 0.
                    Accesovb.CloudFile = Accesovb.CloudFiles(3, k) & ";" & Accesovb.CloudFiles(0, k)
                    CloudMerge.ShowDialog()
                    Exit Sub
                End If
            Next

            MsgBox("No existen archivos para sincronizar", MsgBoxStyle.Critical)
            Exit Sub
        End If


        CloudMerge.ShowDialog()

    End Sub

    ''' <summary>
    ''' Serves both lists. Because sender is typed Object, SelectedItems and name are resolved at
    ''' runtime.
    ''' </summary>
    Public Sub CloudFileView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CloudFileView.SelectedIndexChanged, CloudFileView_Project.SelectedIndexChanged
        Try
            Dim Details As String
            RibbonButtonDownload.Enabled = True
            RibbonButtonShare.Enabled = True

            RibbonButtonAbrirCloud.Enabled = True

            If sender.SelectedItems.Count = 0 Then
                RibbonLabelDetails.Text = "Seleccione un archivo para ver más detalles"
                RibbonLabelDescription.Text = "Descripción"
                RibbonLabelsizeDate.Text = "Fecha/Tamaño"
            ElseIf sender.SelectedItems.Count = 1 Then

                Dim ind As Integer = 0
                ' Finds the row whose displayed name (blob name without the owner prefix) equals
                ' the selected text. If no row matches, ind stays 0.
                For k = 0 To UBound(Accesovb.CloudFiles, 2)
                    If sender.name = "CloudFileView" Then
                        ' Replace removes every occurrence of the email, not only the leading
                        ' prefix.
                        Details = Accesovb.CloudFiles(3, k).Replace(email, "")
                    Else
                        Dim txt As String() = Split(RibbonProyectosCB.TextBoxText, " (")
                        If UBound(txt) <> 1 Then Exit Sub
                        txt(1) = txt(1).Remove(txt(1).Length - 1)
                        Details = Accesovb.CloudFiles(3, k).Replace(txt(1), "")
                    End If

                    If sender.SelectedItems(0).Text = Details Then
                        ind = k
                        Exit For
                    End If
                Next

                RibbonLabelDetails.Text = Details

                ' Names containing "EXCP" are project entries, which have no description of their
                ' own.
                If InStr(Details, "EXCP") = 0 Then
                    RibbonLabelDescription.Text = "Descripción:" & Accesovb.CloudFiles(4, ind)
                Else
                    RibbonLabelDescription.Text = "Haga clic en Ver proyecto para más detalles"
                End If


                ' Row 5 is in bytes and is shown in MB with two decimals; for example, 1572864
                ' bytes shows as 1.5 MB.
                RibbonLabelsizeDate.Text = "Fecha/Tamaño:" & Accesovb.CloudFiles(6, ind) & "/ " & Math.Round(Accesovb.CloudFiles(5, ind) / 1024.0 / 1024.0, 2) & " MB"
            Else
                RibbonLabelDetails.Text = "Múltiples archivos seleccionados"
                RibbonLabelDescription.Text = ""
                RibbonLabelsizeDate.Text = ""
                RibbonButtonDownload.Enabled = False
                RibbonButtonAbrirCloud.Enabled = False
            End If

            ' Any selected project entry disables download, share and open together, whatever the
            ' selection count.
            For Each item In sender.SelectedItems
                If InStr(item.text, "EXCP") > 0 Then
                    RibbonButtonDownload.Enabled = False
                    RibbonButtonShare.Enabled = False
                    RibbonButtonAbrirCloud.Enabled = False
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>Propietario del proyecto de "Proyecto actual" ("Nombre.EXCP (correo)"), o "" sin proyecto.</summary>
    Private Function PropietarioProyecto() As String
        ' Returns "" unless the text has exactly one " (" and ends with ")".
        Dim txt As String() = Split(RibbonProyectosCB.TextBoxText, " (")
        If UBound(txt) <> 1 OrElse Not txt(1).EndsWith(")") Then Return ""
        Return txt(1).Remove(txt(1).Length - 1)
    End Function

    ''' <summary>
    ''' Lee el proyecto de "Proyecto actual": deja en CloudFiles los archivos del propietario, muestra
    ''' los del proyecto y guarda los permisos del usuario en JoinProject.ParametrosProyectoActual.
    ''' </summary>
    Public Sub RibbonProyectosCB_TextBoxTextChanged(sender As Object, e As EventArgs) Handles RibbonProyectosCB.TextBoxTextChanged
        ' The list and permissions are cleared first, so every early exit below leaves no files
        ' and blank permissions.
        CloudFileView_Project.Items.Clear()
        JoinProject.ParametrosProyectoActual = New String(3) {}
        Dim propietario As String = PropietarioProyecto()
        If propietario = "" Then Exit Sub
        ' The part before " (" is the project name passed with its owner.
        Dim lineas() As String = Accesovb.LeerProyecto(propietario, Split(RibbonProyectosCB.TextBoxText, " (")(0))
        If lineas Is Nothing Then
            MsgBox("El proyecto no existe o fue eliminado por su administrador", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim permisos() As String = Nothing
        ' The owner gets full rights without needing a line in the member section.
        If propietario = email Then permisos = {email, "Editar", "True", "True"}
        Dim seccion As String = ""
        Dim archivos As New List(Of String)
        ' "MIEMBROS" and "FILES" lines switch the section. Because i is also incremented inside
        ' the loop, the line right after each header is not read.
        For i As Integer = 0 To UBound(lineas)
            If lineas(i) = "MIEMBROS" Or lineas(i) = "FILES" Then
                seccion = lineas(i)
                i += 1
            ElseIf seccion = "MIEMBROS" And Split(lineas(i), ";")(0) = email And permisos Is Nothing Then
                permisos = Split(lineas(i), ";")
            ElseIf seccion = "FILES" And lineas(i) <> "" Then
                archivos.Add(lineas(i))
            End If
        Next
        If permisos Is Nothing Then
            MsgBox("No tiene acceso a este proyecto", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Permiso ("Editar", "Comentar" o "Solo lectura"), subir, eliminar y propietario.
        JoinProject.ParametrosProyectoActual = {permisos(1), permisos(2), permisos(3), propietario}

        ' Mid strips as many characters as the owner name is long, so CloudFiles must already hold
        ' the owner's files. Only names listed under FILES are shown.
        For k As Integer = 0 To UBound(Accesovb.CloudFiles, 2)
            Dim nombre As String = Mid(Accesovb.CloudFiles(3, k), propietario.Length + 1)
            If archivos.Contains(nombre) Then CloudFileView_Project.Items.Add(nombre)
        Next
        ' The empty-project label is shown only when nothing was listed.
        SinArchivosProyecto.Visible = (CloudFileView_Project.Items.Count = 0)
    End Sub

    ' CloudFiles sigue a la lista que recibe el foco: "Mis archivos" o los archivos del proyecto.
    Private Sub CloudFileView_Enter(sender As Object, e As EventArgs) Handles CloudFileView.Enter
        ' Clearing the other list's selection keeps the Share handler from reading the wrong list.
        CloudFileView_Project.SelectedItems.Clear()
        Accesovb.GetUserFiles(email, False)
    End Sub

    Private Sub CloudFileView_Project_Enter(sender As Object, e As EventArgs) Handles CloudFileView_Project.Enter
        CloudFileView.SelectedItems.Clear()
        ' With no valid current project, CloudFiles keeps its previous contents.
        If PropietarioProyecto() <> "" Then Accesovb.GetUserFiles(PropietarioProyecto(), False)
    End Sub

    Private Sub RibbonButtonRefreshCloud_Click(sender As Object, e As EventArgs) Handles RibbonButtonRefreshCloud.Click
        Accesovb.GetUserFiles(email, True)
    End Sub

    ' Copia al portapapeles los enlaces de descarga de los archivos seleccionados.
    Private Sub RibbonButtonShare_Click(sender As Object, e As EventArgs) Handles RibbonButtonShare.Click
        ' A selection in "Mis archivos" takes precedence. Otherwise the project list is used, with
        ' the project owner as the name prefix.
        Dim vista As ListView = CloudFileView
        Dim propietario As String = email
        If CloudFileView.SelectedItems.Count = 0 Then
            vista = CloudFileView_Project
            propietario = PropietarioProyecto()
        End If
        Dim enlaces As New List(Of String)
        For Each item As ListViewItem In vista.SelectedItems
            For k As Integer = 0 To UBound(Accesovb.CloudFiles, 2)
                ' Row 1 holds the link. A blob name is rebuilt as owner plus displayed text to
                ' find it.
                If Accesovb.CloudFiles(3, k) = propietario & item.Text Then enlaces.Add(Accesovb.CloudFiles(1, k))
            Next
        Next
        If enlaces.Count = 0 Then
            MsgBox("Ningún archivo seleccionado", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Puts one link per line.
        Clipboard.SetText(String.Join(vbCrLf, enlaces))
        MsgBox("Los enlaces de descarga se copiaron al portapapeles", MsgBoxStyle.Information)
    End Sub

    Private Sub RibbonUnirse_Click(sender As Object, e As EventArgs) Handles RibbonUnirse.Click
        JoinProject.ShowDialog()
    End Sub

    Private Sub RibbonActualizarProyecto_Click(sender As Object, e As EventArgs) Handles RibbonActualizarProyecto.Click
        RibbonProyectosCB_TextBoxTextChanged(Nothing, EventArgs.Empty)
    End Sub

    Private Sub RibbonLimpiarProyectos_Click(sender As Object, e As EventArgs) Handles RibbonLimpiarProyectos.Click
        ' Removes the saved project list file from the program folder as well as the dropdown
        ' entries and current text.
        If File.Exists(Application.StartupPath & "\MyProjects") Then File.Delete(Application.StartupPath & "\MyProjects")
        RibbonProyectosCB.DropDownItems.Clear()
        RibbonProyectosCB.TextBoxText = ""
        CloudFileView_Project.Items.Clear()
    End Sub

    Private Sub SendMail_Click(sender As Object, e As EventArgs) Handles SendMail.Click
        ' Both fields are required; whitespace alone counts as empty.
        If ParaTB.Text.Trim = "" Or MensajeAdicional.Text.Trim = "" Then
            MsgBox("Escriba el destinatario y el mensaje", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            ' Server and port come from the settings, and the sender is the signed-in email. Using
            ' disposes the client and the message even when sending throws.
            Using cliente As New SmtpClient(My.Settings.ServidorCorreo, My.Settings.PuertoCorreo),
                  mensaje As New MailMessage(email, ParaTB.Text.Trim, "Mensaje de " & ColumnsModule.Name, MensajeAdicional.Text)
                cliente.Send(mensaje)
            End Using
            ' The message text is cleared only after a successful send, so a failure keeps it for
            ' retry.
            MensajeAdicional.Text = ""
            MsgBox("Mensaje enviado", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("No fue posible enviar el mensaje: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ' El actualizador revisa (o repara) la instalación y vuelve a abrir el programa.
    Private Sub BuscarActualizaciones_Click(sender As Object, e As EventArgs) Handles BuscarActualizaciones.Click, RepararApp.Click
        Dim updaterProcess As New Process()
        updaterProcess.StartInfo.FileName = Application.StartupPath & "\CheckForUp.exe"
        ' The repair button passes "reparar"; the update button starts the updater with no
        ' arguments. Accesovb is closed right after the process starts.
        If sender Is RepararApp Then updaterProcess.StartInfo.Arguments = "reparar"
        updaterProcess.Start()
        Accesovb.Close()
    End Sub

    Private Sub Cuenta_Click(sender As Object, e As EventArgs) Handles Cuenta.Click
        AccCorreo.Text = email
        AccNombre.Text = ColumnsModule.Name
        ' Access level 5 is shown as the free plan; any other level shows the role text.
        AccPlan.Text = If(Accesovb.UserAcces1 = 5, "Gratuito", rol)
        AccExpira.Text = expire
        LateralMenu.SelectedTab = TabPage11
    End Sub
End Class
