Imports System.IO

''' <summary>
''' Crea (From = "") o edita (From = "Editar", proyecto seleccionado en "Mis archivos") un proyecto
''' colaborativo: un archivo NOMBRE.EXCP en la nube del propietario con sus miembros
''' ("correo;permiso;subir;eliminar") y sus archivos. La descripción guarda los correos de los miembros.
''' </summary>
Public Class NuevoProyectoColab

    ''' <summary>
    ''' Selects the mode before the form loads. "Editar" loads the project picked in CloudFileView,
    ''' and any other value starts an empty project.
    ''' </summary>
    Public From As String

    Private Sub NuevoProyectoColab_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MiembrosDG.Rows.Clear()
        ArchivosCLB.Items.Clear()
        NombreTB.Text = ""
        ' The name is locked when editing because Guardar builds the cloud file name from it
        ' (email & name & ".EXCP"), so a rename would save a new project.
        NombreTB.Enabled = (From <> "Editar")

        Dim lineas() As String = Nothing
        If From = "Editar" Then
            Dim proyecto As String = FormularioPpal.CloudFileView.SelectedItems(0).Text
            NombreTB.Text = Path.GetFileNameWithoutExtension(proyecto)
            lineas = Accesovb.LeerProyecto(email, proyecto)
        Else
            Accesovb.GetUserFiles(email, False)
        End If

        For k As Integer = 0 To UBound(Accesovb.CloudFiles, 2)
            Dim nombre As String = Accesovb.CloudFiles(3, k)
            ' Stored names begin with the owner's email, as Guardar uploads them, so item 1 of the
            ' split is the bare file name. A name without that email yields a one-item array.
            ' Project files (.EXCP) are left out of the list.
            If nombre <> "" AndAlso Path.GetExtension(nombre) <> ".EXCP" Then ArchivosCLB.Items.Add(Split(nombre, email)(1))
        Next

        If lineas Is Nothing Then Exit Sub
        Dim seccion As String = ""
        For i As Integer = 0 To UBound(lineas)
            ' Each section header is followed by a count line, as Guardar writes it. i += 1 skips
            ' that count, so "MIEMBROS","2",a,b,"FILES","1",f reads a and b as members and f as a
            ' file.
            If lineas(i) = "MIEMBROS" Or lineas(i) = "FILES" Then
                seccion = lineas(i)
                i += 1
            ElseIf seccion = "MIEMBROS" And lineas(i) <> "" Then
                Dim m() As String = Split(lineas(i), ";")
                ' Fields are "correo;permiso;subir;eliminar". CBool reads the "True"/"False" text
                ' that Guardar writes for the two flags.
                MiembrosDG.Rows.Add(m(0), m(1), CBool(m(2)), CBool(m(3)))
            ElseIf seccion = "FILES" Then
                ' A listed project file that is no longer among the user's files is not found and
                ' is silently dropped on the next save.
                Dim n As Integer = ArchivosCLB.Items.IndexOf(lineas(i))
                If n >= 0 Then ArchivosCLB.SetItemChecked(n, True)
            End If
        Next
    End Sub

    Private Sub Guardar_Click(sender As Object, e As EventArgs) Handles Guardar.Click
        If NombreTB.Text.Trim = "" Then
            MsgBox("Escriba el nombre del proyecto", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim miembros As New List(Of String)
        Dim correos As New List(Of String)
        For Each fila As DataGridViewRow In MiembrosDG.Rows
            If Not fila.IsNewRow AndAlso CStr(fila.Cells(0).Value) <> "" Then
                ' A member with no permission chosen is saved as "Solo lectura".
                Dim permiso As String = If(CStr(fila.Cells(1).Value) = "", "Solo lectura", CStr(fila.Cells(1).Value))
                miembros.Add(CStr(fila.Cells(0).Value).Trim & ";" & permiso & ";" & CBool(fila.Cells(2).Value) & ";" & CBool(fila.Cells(3).Value))
                correos.Add(CStr(fila.Cells(0).Value).Trim)
            End If
        Next

        ' The layout is PROYECTO, name, MIEMBROS, count, members, FILES, count, files. Load relies
        ' on each count line following its header.
        Dim lineas As New List(Of String) From {"PROYECTO", NombreTB.Text.Trim, "MIEMBROS", CStr(miembros.Count)}
        lineas.AddRange(miembros)
        lineas.Add("FILES")
        lineas.Add(CStr(ArchivosCLB.CheckedItems.Count))
        For Each archivoProyecto As String In ArchivosCLB.CheckedItems
            lineas.Add(archivoProyecto)
        Next

        Dim nombre As String = NombreTB.Text.Trim & ".EXCP"
        Directory.CreateDirectory(Application.StartupPath & "\TEMPEXA")
        Dim local As String = Application.StartupPath & "\TEMPEXA\" & nombre
        File.WriteAllLines(local, lineas)
        Dim subido As Boolean = Accesovb.UploadFileAlvenex(local, email & nombre, String.Join("; ", correos), email)
        ' The local copy is deleted whether or not the upload succeeded.
        File.Delete(local)
        ' If the upload fails, the form stays open so the user can try again.
        If subido Then
            MsgBox("Proyecto guardado. Los miembros pueden unirse con su correo (" & email & ")", MsgBoxStyle.Information)
            Close()
        End If
    End Sub

End Class
