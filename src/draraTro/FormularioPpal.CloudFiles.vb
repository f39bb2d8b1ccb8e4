Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices.ComTypes
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports Newtonsoft.Json
Imports System.IO.Compression
Imports Azure
Imports Azure.Storage.Blobs
Imports Azure.Storage.Blobs.Models
Imports System.Security.Cryptography

Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to the local temporary copy just before OPEN_Click is called.
    ''' </summary>
    Public OpenSavedFile As String

    ''' <summary>
    ''' One handler for four buttons; the branch is chosen by the late-bound sender.name.
    ''' </summary>
    Private Sub RibbonButtonCloud_Click(sender As Object, e As EventArgs) Handles RibbonButtonDownload.Click, RibbonButtonAbrirCloud.Click, RibbonButtonDeleteCloud.Click, RibbonButtonUpload.Click
        If email = "" Then
            MsgBox("Datos de usuario incorrectos", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim ViewCloudFiles As ListView = CloudFileView
        ' The project box reads "Name (owner)"; splitting on " (" and dropping the last character
        ' of part 1 leaves the owner, e.g. "Proyecto (dueño)" gives "Proyecto" and "dueño".
        Dim SpEmailP() As String = Split(RibbonProyectosCB.TextBoxText, " (")

        If UBound(SpEmailP) = 1 Then SpEmailP(1) = SpEmailP(1).Remove(SpEmailP(1).Length - 1)

        Dim EmailProy As String = email

        ' A selection in the personal list takes precedence: it refreshes the user's files and
        ' clears the project name. Otherwise, if a project is chosen, the project list and its
        ' owner are used and the owner's files are loaded.
        If CloudFileView.SelectedItems.Count > 0 Then
            Accesovb.GetUserFiles(email, False)
            ViewCloudFiles = CloudFileView
            EmailProy = email
            SpEmailP(0) = ""

        Else
            If UBound(SpEmailP) = 1 Then
                ViewCloudFiles = CloudFileView_Project
                EmailProy = SpEmailP(1)
                Accesovb.GetUserFiles(EmailProy, False)
            End If
        End If

        ' Upload is the only action that needs no selection.
        If ViewCloudFiles.SelectedItems.Count = 0 And sender.name <> "RibbonButtonUpload" Then
            MsgBox("Ningún archivo seleccionado", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim index As Integer = -1

        If ViewCloudFiles.SelectedItems.Count > 0 Then

            ' CloudFiles row 3 holds the stored name prefixed by the owner; what follows the owner
            ' is compared with the displayed text. Only the first selected item is used, and the
            ' match fills index.
            For i As Integer = 0 To UBound(Accesovb.CloudFiles, 2)

                Dim TEMP() As String = Split(Accesovb.CloudFiles(3, i), EmailProy)
                If ViewCloudFiles.SelectedItems(0).Text = TEMP(1) Then
                    index = i
                    Exit For
                End If
            Next

            If index = -1 Then
                MsgBox("Error al intentar abrir el archivo, es posible que haya sido eliminado de su origen", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        Try 'Por si el usuario no tiene farclou o alguna combinación inusual

            If sender.name = "RibbonButtonAbrirCloud" Then
                ' The extension comparison is case-sensitive.
                If System.IO.Path.GetExtension(Accesovb.CloudFiles(3, index)) = ".EXC" Then

                    ' Entry 0 of the project parameters is the permission mode: both restricted
                    ' modes ask for confirmation and switch to review mode, "Comentar" also
                    ' re-enables project upload, and any other mode restores the controls.
                    If JoinProject.ParametrosProyectoActual(0) = "Solo lectura" Then

                        Dim LecturaMsg As MsgBoxResult = MsgBox("Solo puede revisar archivos, no tiene permisos para editarlos. Para habilitar nuevamente los controles, debe abrir un archivo nuevo ¿Continuar?", MsgBoxStyle.YesNo)
                        If LecturaMsg = MsgBoxResult.Yes Then
                            Accesovb.ModoRevision()
                        Else
                            Exit Sub
                        End If

                    ElseIf JoinProject.ParametrosProyectoActual(0) = "Comentar" Then

                        Dim LecturaMsg As MsgBoxResult = MsgBox("Solo puede comentar archivos (generar notas), no tiene permisos para editarlos. Para habilitar nuevamente los controles, debe abrir un archivo nuevo ¿Continuar?", MsgBoxStyle.YesNo)
                        If LecturaMsg = MsgBoxResult.Yes Then
                            Accesovb.ModoRevision()
                            RibbonUploadProject1.Enabled = True
                        Else
                            Exit Sub
                        End If

                    Else
                        Accesovb.RestaurarModoRevision()
                    End If


                    ' The file is downloaded from the URL in row 1 to a fixed name in the startup
                    ' folder, with no proxy.
                    Using wb As New WebClient()
                        wb.Proxy = Nothing
                        wb.DownloadFile(Accesovb.CloudFiles(1, index), Application.StartupPath & "\CloudFile1.EXC")
                    End Using
                    OpenSavedFile = Application.StartupPath & "\" & "CloudFile1.EXC"

                    ' LastSave(1) is cleared both before and after OPEN_Click.
                    LastSave(1) = Nothing
                    OPEN_Click(Nothing, EventArgs.Empty)

                    ' CloudFile is semicolon-separated: owner;name;project text;row 0 for a
                    ' project file, or name;row 0 for a personal one.
                    If UBound(SpEmailP) = 1 Then
                        Accesovb.CloudFile = SpEmailP(1) & ";" & Accesovb.CloudFiles(3, index) & ";" & RibbonProyectosCB.TextBoxText & ";" & Accesovb.CloudFiles(0, index)
                    Else
                        Accesovb.CloudFile = Accesovb.CloudFiles(3, index) & ";" & Accesovb.CloudFiles(0, index)
                    End If

                    LastSave(1) = Nothing

                    ' The temporary copy is deleted once OPEN_Click has returned.
                    File.Delete(Application.StartupPath & "\" & "CloudFile1.EXC")
                ElseIf System.IO.Path.GetExtension(Accesovb.CloudFiles(3, index)) = ".pdf" Then
                    Using wb As New WebClient()
                        wb.Proxy = Nothing
                        wb.DownloadFile(Accesovb.CloudFiles(1, index), Application.StartupPath & "\PdfFile1.pdf")
                    End Using
                    Process.Start(Application.StartupPath & "\" & "PdfFile1.pdf")
                ElseIf System.IO.Path.GetExtension(Accesovb.CloudFiles(3, index)) = ".dwg" Or System.IO.Path.GetExtension(Accesovb.CloudFiles(3, index)) = ".dxf" Then
                    Dim extension As String = System.IO.Path.GetExtension(Accesovb.CloudFiles(3, index))
                    Using wb As New WebClient()
                        wb.Proxy = Nothing
                        wb.DownloadFile(Accesovb.CloudFiles(1, index), Application.StartupPath & "\DrawingFile1" & extension)
                    End Using

                    ' The drawing form is shown first and then loads the downloaded file.
                    Dim OpenDrawing As New DraftingDemo.Form1

                    OpenDrawing.Show()
                    OpenDrawing.OpenFromCL(Application.StartupPath & "\" & "DrawingFile1" & extension)

                Else
                    MsgBox("Este archivo no se puede abrir", MsgBoxStyle.Information)
                End If

            ElseIf sender.name = "RibbonButtonDownload" Then
                Process.Start(Accesovb.CloudFiles(1, index))
            ElseIf sender.name = "RibbonButtonDeleteCloud" Then
                Dim dialog = MsgBox("Los archivos seleccionados se eliminarán permanentemente ¿continuar?", MsgBoxStyle.YesNo)
                If dialog = MsgBoxResult.No Then Exit Sub

                ' Entry 2 of the project parameters grants deletion; the project owner is not
                ' restricted.
                If CloudFileView_Project.SelectedItems.Count > 0 Then
                    If JoinProject.ParametrosProyectoActual(2) = "False" And SpEmailP(1) <> email Then
                        MsgBox("No tiene permisos para eliminar archivos del proyecto", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                End If

                If CloudFileView_Project.SelectedItems.Count > 0 Then
                    ' At least one file must remain in the project, so deleting the only file, or
                    ' every file, is refused.
                    If CloudFileView_Project.Items.Count = 1 Then
                        MsgBox("No puede eliminar el único archivo del proyecto. El administrador deberá eliminar el proyecto desde su gestor de archivos", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    If CloudFileView_Project.SelectedItems.Count = CloudFileView_Project.Items.Count Then
                        MsgBox("No puede eliminar todos los archivos del proyecto. El administrador deberá eliminar el proyecto desde su gestor de archivos", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                End If

                Dim DelColl As New ArrayList

                ' Every stored row matching each selected name is deleted, and the names are
                ' collected for the descriptor update and the count check below.
                For Each item In ViewCloudFiles.SelectedItems
                    For i As Integer = 0 To UBound(Accesovb.CloudFiles, 2)

                        Dim TEMP() As String = Split(Accesovb.CloudFiles(3, i), EmailProy)
                        If item.Text = TEMP(1) Then
                            Accesovb.DeleteFileAlvenex(Accesovb.CloudFiles(3, i), Accesovb.CloudFiles(0, i))
                            DelColl.Add(TEMP(1))
                        End If
                    Next
                Next
                If Not (DelColl.Count = ViewCloudFiles.SelectedItems.Count) Then MsgBox("No fue posible eliminar algunos archivos, probablemente no existen en el origen del administrador", MsgBoxStyle.Critical)

                If CloudFileView_Project.SelectedItems.Count > 0 Then


                    Dim index2 As Integer
                    ' Finds the project's descriptor, stored as owner + project name, and
                    ' downloads it under the project name.
                    For i As Integer = 0 To UBound(Accesovb.CloudFiles, 2)
                        If Accesovb.CloudFiles(3, i) = SpEmailP(1) + SpEmailP(0) Then
                            index2 = i
                            Exit For
                        End If
                    Next

                    Dim url As String = Accesovb.CloudFiles(1, index2)
                    Dim Direccion As String = Application.StartupPath & "\" & SpEmailP(0)
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                    Using wb As New WebClient()
                        wb.Proxy = Nothing
                        wb.DownloadFile(url, Direccion)
                    End Using

                    Dim lines As String() = File.ReadAllLines(Application.StartupPath + "\" + SpEmailP(0))
                    Dim templines() As String
                    templines = lines

                    For i As Integer = 0 To UBound(templines)
                        ' The line after "FILES" holds the file count, reduced by the number
                        ' deleted (5 − 2 = 3); lines naming deleted files are blanked and not
                        ' written back.
                        If InStr(templines(i), "FILES") > 0 Then templines(i + 1) = CInt(templines(i + 1)) - DelColl.Count 'Actualiza cantidad de archivos 
                        If DelColl.Contains(templines(i)) Then templines(i) = ""
                    Next


                    Using sw As New StreamWriter(Application.StartupPath + "\TEMPEXA\" & SpEmailP(0))

                        For X As Integer = 0 To UBound(templines)
                            If templines(X) <> "" Then sw.WriteLine(templines(X))
                        Next
                        sw.Dispose()
                    End Using
                    templines = Nothing

                    ' The old descriptor is removed and the edited one is uploaded under the same
                    ' name, passing along its row 4 value.
                    Accesovb.DeleteFileAlvenex(Accesovb.CloudFiles(3, index2), Accesovb.CloudFiles(0, index2))

                    Dim resultupload As Boolean = Accesovb.UploadFileAlvenex(Application.StartupPath + "\TEMPEXA\" + SpEmailP(0), SpEmailP(1) + SpEmailP(0), Accesovb.CloudFiles(4, index2), SpEmailP(1))

                End If

                ' Refreshes the project view and the personal list so both show the deletion.
                If CloudFileView_Project.Items.Count > 0 Then
                    RibbonProyectosCB_TextBoxTextChanged(Nothing, EventArgs.Empty)
                End If
                Accesovb.GetUserFiles(email, True)

            ElseIf sender.name = "RibbonButtonUpload" Then

                ' The note is taken from the NOTAS dialog before choosing the file; Cancel aborts
                ' the upload.
                Dim dr As DialogResult = NOTAS.ShowDialog()

                If dr = DialogResult.Cancel Then
                    Exit Sub
                End If
                Dim nota As String = NOTAS.Nota.Text
                NOTAS.Close()

                Dim OpenDialog As New OpenFileDialog()
                OpenDialog.DefaultExt = "*" 'allows any type of file
                OpenDialog.Filter = ("All Files|*")

                If (OpenDialog.ShowDialog() = DialogResult.Cancel) Then
                    Exit Sub
                End If

                Dim strFileName = Path.GetFullPath(OpenDialog.FileName)

                ' A .EXC file is copied into a fresh TEMPEXA\myfile folder, any earlier copy at
                ' the target is removed, and the folder is passed to Compress with a same-named
                ' target in TEMPEXA. The temporary folder is then deleted and the upload uses that
                ' copy, so the user's original stays in place.
                If System.IO.Path.GetExtension(strFileName) = ".EXC" Then

                    If Directory.Exists(Application.StartupPath & "\TEMPEXA\myfile") Then Directory.Delete(Application.StartupPath & "\TEMPEXA\myfile", True)
                    Directory.CreateDirectory(Application.StartupPath & "\TEMPEXA\myfile")
                    File.Copy(strFileName, Application.StartupPath & "\TEMPEXA\" & "myfile\" & Path.GetFileName(strFileName))
                    If File.Exists(Application.StartupPath & "\TEMPEXA\" & Path.GetFileName(strFileName)) Then File.Delete(Application.StartupPath & "\TEMPEXA\" & Path.GetFileName(strFileName))
                    Compress(Application.StartupPath & "\TEMPEXA\" & "myfile", Application.StartupPath & "\TEMPEXA\" & Path.GetFileName(strFileName))
                    Directory.Delete(Application.StartupPath & "\TEMPEXA\myfile", True)
                    strFileName = Application.StartupPath + "\TEMPEXA\" & Path.GetFileName(strFileName)

                End If

                ' With a project open, the user chooses between the project and the personal
                ' folder.
                If CloudFileView_Project.Items.Count > 0 Then

                    Dim dr2 As MsgBoxResult = MsgBox("¿Quiere cargar el archivo en el proyecto? Si presiona 'No' se cargará en su carpeta personal", MsgBoxStyle.YesNoCancel)
                    If dr2 = MsgBoxResult.Cancel Then Exit Sub

                    If dr2 = MsgBoxResult.Yes Then
                        ' Entry 1 of the project parameters grants uploading; the owner is not
                        ' restricted.
                        If JoinProject.ParametrosProyectoActual(1) = "False" And SpEmailP(1) <> email Then
                            MsgBox("No tiene permisos para subir archivos", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        If UBound(SpEmailP) = 1 Then
                            ' The stored name is owner + file name.
                            Dim resultado As Boolean = Accesovb.UploadFileAlvenex(strFileName, SpEmailP(1) + Path.GetFileName(strFileName), nota, SpEmailP(1))

                            If resultado Then
                                ' After a successful upload, the project descriptor is downloaded,
                                ' the new file name is appended as its last line, and the count
                                ' after "FILES" is raised by one while writing (3 → 4). The
                                ' descriptor is then replaced under the same name.
                                For i As Integer = 0 To UBound(Accesovb.CloudFiles, 2)
                                    Dim TEMP() As String = Split(Accesovb.CloudFiles(3, i), SpEmailP(1))
                                    If TEMP(1) = SpEmailP(0) Then
                                        Dim url As String = Accesovb.CloudFiles(1, i)
                                        Dim Direccion As String = Application.StartupPath & "\" & SpEmailP(0)
                                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                                        Using wb As New WebClient()
                                            wb.Proxy = Nothing
                                            wb.DownloadFile(url, Direccion)
                                        End Using

                                        Dim lines As String() = File.ReadAllLines(Application.StartupPath + "\" + SpEmailP(0))
                                        ReDim Preserve lines(UBound(lines) + 1)
                                        lines(UBound(lines)) = System.IO.Path.GetFileName(strFileName)

                                        Using sw As New StreamWriter(Application.StartupPath + "\TEMPEXA\" & SpEmailP(0))

                                            For X As Integer = 0 To UBound(lines)
                                                If InStr(lines(X), "FILES") > 0 Then lines(X + 1) = CInt(lines(X + 1)) + 1 'Actualiza cantidad de archivos 
                                                If lines(X) <> "" Then sw.WriteLine(lines(X))
                                            Next
                                            sw.Dispose()
                                        End Using

                                        lines = Nothing

                                        Accesovb.DeleteFileAlvenex(Accesovb.CloudFiles(3, i), Accesovb.CloudFiles(0, i))
                                        Dim resultupload As Boolean = Accesovb.UploadFileAlvenex(Application.StartupPath + "\TEMPEXA\" + SpEmailP(0), SpEmailP(1) + SpEmailP(0), Accesovb.CloudFiles(4, i), SpEmailP(1))
                                        Exit For
                                    End If
                                Next
                            End If

                        Else
                            MsgBox("Error al subir el archivo. Valide con el creador del proyecto su acceso", MsgBoxStyle.Critical)
                        End If

                        RibbonProyectosCB_TextBoxTextChanged(Nothing, EventArgs.Empty)
                        Accesovb.GetUserFiles(email, True)

                    Else
                        ' Personal uploads are stored as the user's identifier + file name.
                        Accesovb.UploadFileAlvenex(strFileName, email + Path.GetFileName(strFileName), nota, email)

                    End If
                Else
                    Accesovb.UploadFileAlvenex(strFileName, email + Path.GetFileName(strFileName), nota, email) 'Solo archivos personales
                End If
                ' Only the compressed temporary .EXC copy is deleted. Garbage collection and
                ' DoEvents run first to release any handles still holding it, and a failure to
                ' delete is ignored.
                If System.IO.Path.GetExtension(strFileName) = ".EXC" Then

                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                    Try 'Eliminar archivo .EXC del disco duro
                        Application.DoEvents()
                        System.IO.File.Delete(strFileName)

                    Catch ex As Exception

                    End Try

                End If
            End If

        Catch ex As Exception
            ' Any exception in the branches above ends with this single message.
            MsgBox("Error al manipular la información, intente nuevamente. Intente eliminar todos los archivos de la carpeta de autoguardado", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

    End Sub
    Private Sub RibbonCrearProyecto_Click(sender As Object, e As EventArgs) Handles RibbonCrearProyecto.Click


        Try
            ' An empty From opens the dialog for creating a project; exceptions are swallowed.
            NuevoProyectoColab.From = ""
            NuevoProyectoColab.ShowDialog()
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub
    Private Sub RibbonEditarProyecto_Click(sender As Object, e As EventArgs) Handles RibbonEditarProyecto.Click
        Try

            ' Exactly one item must be selected in the personal list, and its text must contain
            ' "EXCP" before the dialog opens in "Editar" mode.
            If CloudFileView.SelectedItems.Count > 1 Then
                MsgBox("Seleccione un solo archivo", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If CloudFileView.SelectedItems.Count = 0 Then
                MsgBox("Seleccione un proyecto de 'Mis archivos'", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If InStr(CloudFileView.SelectedItems(0).Text, "EXCP") = 0 Then
                MsgBox("Seleccione un proyecto de 'Mis archivos'", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            NuevoProyectoColab.From = "Editar"
            NuevoProyectoColab.ShowDialog()
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

End Class
