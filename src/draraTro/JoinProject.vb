Imports System.IO
Imports System.Net
Imports System.Windows.Forms

''' <summary>
''' Lets the user enter another user's identifier, looks up that user's files through
''' Accesovb.GetUserFiles, and keeps those that match `email` and end in "P" as project entries of
''' the form "name (user)". It merges those entries with the ones already stored in the MyProjects
''' file beside the executable, rewrites that file, and reloads the ribbon project dropdown from it.
''' MergeFiles downloads the matching cloud file to a temporary file and reads the beam table that
''' follows its CURRENT_BEAMS marker.
''' </summary>
Public Class JoinProject

    Public ParametrosProyectoActual(3) As String

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MsgBox("Escribe una dirección de correo", MsgBoxStyle.Exclamation)
        Else
            Dim archivos As Object = Accesovb.GetUserFiles(TextBox1.Text, False)
            ' An empty first path in column 0 is taken to mean the user has no files.
            If archivos(1, 0) = "" Then
                MsgBox("Este usuario no tiene proyectos para usted", MsgBoxStyle.Exclamation)
            Else

                Dim proyectos As New ArrayList
                ' Each file is a column of archivos, so the second dimension's bound gives the
                ' last file index.
                Dim ubA As Integer = UBound(archivos, 2)

                For b As Integer = 0 To ubA
                    If InStr(archivos(4, b), email) > 0 And CStr(archivos(3, b)).Last() = "P" Then
                        ' For example, with TextBox1 holding "USER" and column 3 holding
                        ' "USERPlanP", the split gives {"", "PlanP"}, so the entry is "PlanP
                        ' (USER)".
                        Dim p() As String = Split(archivos(3, b), TextBox1.Text)
                        Dim nuevo As String = p(1) & " (" & TextBox1.Text & ")"
                        ' String equality keeps one entry per project even when several files
                        ' share a name.
                        If Not proyectos.Contains(nuevo) Then
                            proyectos.Add(nuevo)
                        End If
                    End If
                Next

                If File.Exists(Application.StartupPath & "\MyProjects") = False Then
                    If proyectos.Count > 0 Then
                        Using sw = New StreamWriter(Application.StartupPath & "\MyProjects")
                            For b As Integer = 0 To proyectos.Count - 1
                                sw.WriteLine(proyectos(b))
                                ' This adds blank lines between entries, which LoadProjects skips
                                ' and the merge below reduces to a single stored "" entry.
                                sw.WriteLine(vbCrLf)
                            Next
                            sw.Dispose()
                        End Using
                    End If
                Else
                    If proyectos.Count > 0 Then
                        Dim ARCHIVO() As String = File.ReadAllLines(Application.StartupPath & "\MyProjects")
                        Dim AL As New ArrayList
                        For ii As Integer = 0 To UBound(ARCHIVO, 1)
                            AL.Add(ARCHIVO(ii))
                        Next
                        ' The new entries stay first, followed by the stored lines that are not
                        ' already present.
                        For c As Integer = 0 To AL.Count - 1
                            If Not proyectos.Contains(AL(c)) Then
                                proyectos.Add(AL(c))
                            End If
                        Next
                        Using sw = New StreamWriter(Application.StartupPath & "\MyProjects")
                            For b As Integer = 0 To proyectos.Count - 1
                                sw.WriteLine(proyectos(b))
                                sw.WriteLine(vbCrLf)
                            Next
                            sw.Dispose()
                            ARCHIVO = Nothing
                        End Using
                    End If
                End If
                MsgBox("Consulta los proyectos desde la lista desplegable 'Proyecto actual'", MsgBoxStyle.Information)
                LoadProjects()
            End If
        End If
    End Sub

    Sub DescargarProyecto(ByVal remoteUri As String, ByVal fileName As String)
        ' This sets the protocol for the whole process, so later .NET web requests also use TLS
        ' 1.2.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Using myWebClient As New WebClient()
            myWebClient.DownloadFile(remoteUri, fileName)
        End Using
    End Sub

    ''' <summary>
    ''' Blank lines are not added as dropdown items, and any exception leaves the dropdown as it was
    ''' before the failing step.
    ''' </summary>
    Sub LoadProjects()
        Try
            If File.Exists(Application.StartupPath & "\MyProjects") Then
                Dim ARCHIVO() As String = File.ReadAllLines(Application.StartupPath & "\MyProjects")
                ' The dropdown is cleared only after the file has been read, so a read failure
                ' keeps the old items.
                FormularioPpal.RibbonProyectosCB.DropDownItems.Clear()
                For i As Integer = 0 To UBound(ARCHIVO, 1)
                    Dim rl As New RibbonLabel
                    If ARCHIVO(i) <> "" Then
                        rl.Text = ARCHIVO(i)
                        FormularioPpal.RibbonProyectosCB.DropDownItems.Add(rl)
                    End If
                Next
                ARCHIVO = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub MergeFiles()
        Dim ubA As Integer = UBound(Accesovb.CloudFiles, 2)
        For idx As Integer = 0 To ubA
            ' Only cloud files whose column 3 equals Accesovb.CloudFile are downloaded, each into
            ' the same temporary file.
            If Accesovb.CloudFiles(3, idx) = Accesovb.CloudFile Then
                Using wc As New WebClient()
                    wc.Proxy = Nothing
                    wc.DownloadFile(Accesovb.CloudFiles(1, idx), Application.StartupPath & "\CloudFileTemp.EXC")
                End Using
                Dim ARCHIVO() As String = File.ReadAllLines(Application.StartupPath & "\CloudFileTemp.EXC")
                For i As Integer = 1 To UBound(ARCHIVO, 1)
                    If ARCHIVO(i) = "CURRENT_BEAMS" Then
                        ' The line after the marker holds the upper bounds "rows,cols"; for
                        ' example, "2,3" gives a 3 by 4 array and reads the three lines that start
                        ' two lines after the marker.
                        Dim VectorBeams() As String = Split(ARCHIVO(i + 1), ",")
                        Dim Av_Beams(VectorBeams(0), VectorBeams(1)) As Object

                        If CInt(VectorBeams(1)) > 0 Then
                            For b As Integer = 0 To VectorBeams(0)
                                Dim vect() As String = Split(ARCHIVO(i + b + 2), ";")
                                ' The last field of each row is not read, and j is capped at the
                                ' column bound from the header.
                                For j As Integer = 0 To UBound(vect, 1) - 1
                                    If j < CInt(VectorBeams(1)) + 1 Then
                                        ' Empty fields leave their cells as Nothing.
                                        If vect(j) <> "" Then
                                            Av_Beams(b, j) = vect(j)
                                        End If
                                    End If
                                Next
                            Next

                        End If
                    End If
                Next
                For i As Integer = 0 To UBound(Av_Beams, 2)

                Next
                For i As Integer = 0 To UBound(Av_Beams, 2)

                Next
            End If
        Next
    End Sub
End Class
