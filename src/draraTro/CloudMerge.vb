' Merges a cloud copy of the open drawing with the local one and uploads the result. On load the
' form downloads and unpacks the cloud file, and ReadCloudFile fills Av_Temp_Vertical and
' Av_Temp_Beam from it. Four panels then get checkboxes: cloud vertical elements in Panel1
' (ticked), local vertical elements in Panel2 (unticked), local beam levels in Panel3 (unticked)
' and cloud beam levels in Panel4 (ticked). Aceptar_Click rebuilds Av_Vertical and Av_Beams from
' the ticked items, with cloud items first and local ones after, then saves, repackages
' CloudFile1.EXC and replaces the remote file. Volver_Click clears the generated controls and the
' temp folder and closes; in "Comentar" mode everything is ticked and the merge runs straight from
' Load.
Imports WallFunctions
Imports DraftingDemo.eDrawingType
Imports eyeshot
Imports DXFGO.DXFGO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System.Net
Imports System.Security.AccessControl
Imports System.IO
Public Class CloudMerge
    ''' <summary>
    ''' Boxes for the cloud vertical elements in Panel1. A single Nothing slot means no box was
    ''' built, which CopiarVerticalesCB_CheckedChanged tests for.
    ''' </summary>
    Public CheckBoxes(0) As CheckBox
    ''' <summary>
    ''' Boxes for the local vertical elements in Panel2, built from Av_Vertical.
    ''' </summary>
    Public CheckBoxes2(0) As CheckBox
    ''' <summary>
    ''' One box per distinct local beam level in Panel3.
    ''' </summary>
    Public CheckBoxes3(0) As CheckBox
    ''' <summary>
    ''' One box per distinct cloud beam level in Panel4. A single Nothing slot means the list is
    ''' empty, which CopiarHorizontalesCB_CheckedChanged tests for.
    ''' </summary>
    Public CheckBoxes4(0) As CheckBox
    ''' <summary>
    ''' Cloud copies of the beam and vertical tables, filled by ReadCloudFile and indexed (row,
    ''' column). Row 3 of each column holds the value the checkboxes show and match on.
    ''' </summary>
    Public Av_Temp_Beam(,) As Object
    Public Av_Temp_Vertical(,) As Object
    ''' <summary>
    ''' Set by ReadCloudFile when the cloud FILEID differs from LocalFileID. By then the form is
    ''' already closed, so Load stops.
    ''' </summary>
    Private OrigenDiferente As Boolean
    ''' <summary>
    ''' Returns the form to its empty state and closes it. It clears the cloud tables, detaches
    ''' every generated checkbox and shrinks the four arrays back to one Nothing slot, then deletes
    ''' the extracted cloud folder and refreshes the user's file list. The catch repeats the folder
    ''' cleanup, the refresh and the close, so the form closes even if a step fails.
    ''' </summary>
    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Try
            ReDim Av_Temp_Beam(0, 0)
            ReDim Av_Temp_Vertical(0, 0)
            Dim Conta As Integer

            For Conta = 0 To UBound(CheckBoxes)
                Panel1.Controls.Remove(CheckBoxes(Conta))
            Next
            For Conta = 0 To UBound(CheckBoxes2)
                Panel2.Controls.Remove(CheckBoxes2(Conta))
            Next
            For Conta = 0 To UBound(CheckBoxes3)
                Panel3.Controls.Remove(CheckBoxes3(Conta))
            Next
            For Conta = 0 To UBound(CheckBoxes4)
                Panel4.Controls.Remove(CheckBoxes4(Conta))
            Next

            ReDim CheckBoxes(0)
            ReDim CheckBoxes2(0)
            ReDim CheckBoxes3(0)
            ReDim CheckBoxes4(0)

            If Directory.Exists(Application.StartupPath & "\TEMPEXA\CloudFile1") Then
                Directory.Delete(Application.StartupPath & "\TEMPEXA\CloudFile1", True)
            End If
            Accesovb.GetUserFiles(email, True)
            Close()
        Catch ex As Exception
            If Directory.Exists(Application.StartupPath & "\TEMPEXA\CloudFile1") Then
                Directory.Delete(Application.StartupPath & "\TEMPEXA\CloudFile1", True)
            End If
            Accesovb.GetUserFiles(email, True)
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the chosen cloud file, reads it and builds the selection checkboxes.
    ''' Accesovb.CloudFile has two layouts: two ';' fields for a personal file, or owner, file,
    ''' project and a fourth field for a project file. The file name contains the owner's email, and
    ''' the text after it becomes the window title. Any exception shows a message and closes the
    ''' form.
    ''' </summary>
    Private Sub CloudMerge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An empty email aborts before any file is touched.
            If email = "" Then
                MsgBox("Correo electrónico incorrecto", MsgBoxStyle.Critical)
                Close()
                Exit Sub
            End If
            ' In "Comentar" mode the whole merge later runs without further input, so the user
            ' confirms once here.
            If JoinProject.ParametrosProyectoActual(0) = "Comentar" Then
                Dim RespuestaGuardar = MsgBox("Se procederá a sincronizar los comentarios editados/creados ¿continuar?", MsgBoxStyle.YesNo)
                If RespuestaGuardar = MsgBoxResult.No Then
                    Close()
                    Exit Sub
                End If
            End If

            ' Remove leftovers of an earlier sync: the downloaded archive, the extracted drawing
            ' and the extraction folder.
            If File.Exists(Application.StartupPath & "\CloudFile1_1.EXC") Then
                File.Delete(Application.StartupPath & "\CloudFile1_1.EXC")
            End If
            If File.Exists(Application.StartupPath & "\CloudFile1.EXC") Then
                File.Delete(Application.StartupPath & "\CloudFile1.EXC")
            End If
            If Directory.Exists(Application.StartupPath & "\TEMPEXA\CloudFile1") Then
                Directory.Delete(Application.StartupPath & "\TEMPEXA\CloudFile1", True)
            End If

            Dim Datos() As String = Split(Accesovb.CloudFile, ";")
            Dim SalidaWeb = FormularioPpal.CloudFileView
            Dim Buscar_email = email
            Dim file_name As String
            ' Two fields (UBound 1) mark a personal file named by Datos(0). Splitting that name on
            ' the email leaves the displayed name in subs(1), and the project view's selection is
            ' cleared.
            If UBound(Datos) = 1 Then
                SalidaWeb = FormularioPpal.CloudFileView
                Buscar_email = email
                Accesovb.GetUserFiles(email, True)
                FormularioPpal.CloudFileView_Project.SelectedItems.Clear()
                file_name = Datos(0)
                Dim subs() = Split(file_name, Buscar_email)
                Me.Text = "Sincronizando " & subs(1)
            Else

                ' Project file: Datos(0) is the owner's email, Datos(1) the file name and Datos(2)
                ' the project. The project box is filled if empty; otherwise its text-changed
                ' handler is called directly.
                SalidaWeb = FormularioPpal.CloudFileView_Project
                Buscar_email = Datos(0)
                If FormularioPpal.RibbonProyectosCB.TextBoxText = "" Then
                    FormularioPpal.RibbonProyectosCB.TextBoxText = Datos(2)
                Else
                    FormularioPpal.RibbonProyectosCB_TextBoxTextChanged(Nothing, System.EventArgs.Empty)
                End If
                FormularioPpal.CloudFileView.SelectedItems.Clear()
                file_name = Datos(1)
                Dim subs() = Split(file_name, Buscar_email)
                Me.Text = "Sincronizando " & subs(1) & " " & Datos(2)
            End If


            Dim n As Integer = -1
            Dim file_name2 As String

            ' Find the file by name in row 3 of Accesovb.CloudFiles. Row 1 of the same column is
            ' the download address used below, and n stays -1 when no column matches.
            For i = 0 To UBound(Accesovb.CloudFiles, 2)
                file_name2 = Accesovb.CloudFiles(3, i)

                If file_name = Accesovb.CloudFiles(3, i) Then
                    n = i
                    Exit For
                End If
            Next
            If n = -1 Then
                MsgBox("Error al intentar abrir el archivo, es posible que haya sido eliminado de su origen. Si el archivo pertenece a un proyecto, verifique el campo 'Proyecto actual'", MsgBoxStyle.Critical)
                Close()
                Exit Sub
            End If

            Using w As New WebClient
                ' With Proxy set to Nothing, WebClient connects directly instead of detecting a
                ' proxy.
                w.Proxy = Nothing
                w.DownloadFile(Accesovb.CloudFiles(1, n), Application.StartupPath & "\CloudFile1_1.EXC")

            End Using

            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            ' The download is an archive. It is extracted and the first .EXC inside is copied to
            ' CloudFile1.EXC, which is read now and uploaded later by Aceptar_Click.
            Extract(Application.StartupPath & "\CloudFile1_1.EXC", Application.StartupPath & "\TEMPEXA\CloudFile1")
            Dim directoryInfo As System.IO.DirectoryInfo
            directoryInfo = New System.IO.DirectoryInfo(Application.StartupPath & "\TEMPEXA\CloudFile1")

            Dim directoryInfoExa() As System.IO.FileInfo
            directoryInfoExa = directoryInfo.GetFiles("*.EXC")
            File.Copy(directoryInfoExa(0).FullName, Application.StartupPath & "\CloudFile1.EXC", True)

            ReadCloudFile(Application.StartupPath & "\CloudFile1.EXC")
            ' ReadCloudFile has already shown the message and closed the form on a FILEID
            ' mismatch.
            If OrigenDiferente Then Exit Sub

            ' Both categories start off and all panels disabled; ticking a category enables its
            ' two panels.
            CopiarHorizontalesCB.Checked = False
            CopiarVerticalesCB.Checked = False

            Panel1.Enabled = False
            Panel2.Enabled = False
            Panel3.Enabled = False
            Panel4.Enabled = False

            ReDim CheckBoxes(0)
            ReDim CheckBoxes2(0)
            ReDim CheckBoxes3(0)
            Dim i2 = 0
            Dim NivelesDistintos As New System.Collections.ArrayList
            ' One unticked box per Av_Vertical column with a non-empty row 3. It is labelled
            ' "row3//row1" when row 1 has a value, so SeleccionarMuros2 can group boxes by the
            ' part after "//".
            For Indice = 0 To UBound(Av_Vertical, 2)
                If Av_Vertical(3, Indice) <> "" Then
                    ReDim Preserve CheckBoxes2(i2)
                    CheckBoxes2(i2) = New CheckBox
                    CheckBoxes2(i2).Checked = False
                    CheckBoxes2(i2).CheckState = CheckState.Unchecked
                    If JoinProject.ParametrosProyectoActual(0) = "Comentar" Then
                        CheckBoxes2(i2).Checked = True
                        CheckBoxes2(i2).CheckState = CheckState.Checked
                    End If

                    If Av_Vertical(1, Indice) <> "" Then
                        CheckBoxes2(i2).Text = Av_Vertical(3, Indice) & "//" & Av_Vertical(1, Indice)

                    Else
                        CheckBoxes2(i2).Text = Av_Vertical(3, Indice)

                    End If

                    ' The position uses the column index, not the box count, so a column skipped
                    ' for an empty row 3 leaves a 21-pixel gap; column 4 sits at y 84 even if it
                    ' is only the second box.
                    CheckBoxes2(i2).Location = New Point(3, 21 * Indice)
                    CheckBoxes2(i2).Width = 210
                    Panel2.Controls.Add(CheckBoxes2(i2))
                    AddHandler CheckBoxes2(i2).Click, AddressOf SeleccionarMuros2
                    i2 = i2 + 1

                End If

            Next
            i2 = 0

            ' Cloud vertical elements go to Panel1 ticked, so by default the cloud version of each
            ' element is the one kept.
            For Indice = 0 To UBound(Av_Temp_Vertical, 2)
                If Av_Temp_Vertical(3, Indice) <> "" Then
                    ReDim Preserve CheckBoxes(i2)
                    CheckBoxes(i2) = New CheckBox
                    CheckBoxes(i2).Checked = True
                    CheckBoxes(i2).CheckState = CheckState.Checked
                    If JoinProject.ParametrosProyectoActual(0) = "Comentar" Then
                        CheckBoxes(i2).Checked = True
                        CheckBoxes(i2).CheckState = CheckState.Checked
                    End If
                    If Av_Temp_Vertical(1, Indice) <> "" Then
                        CheckBoxes(i2).Text = Av_Temp_Vertical(3, Indice) & "//" & Av_Temp_Vertical(1, Indice)
                    Else
                        CheckBoxes(i2).Text = Av_Temp_Vertical(3, Indice)
                    End If

                    CheckBoxes(i2).Location = New Point(3, 21 * Indice)
                    CheckBoxes(i2).Width = 210
                    Panel1.Controls.Add(CheckBoxes(i2))
                    AddHandler CheckBoxes(i2).Click, AddressOf SeleccionarMuros
                    i2 = i2 + 1

                End If

            Next
            i2 = 0
            NivelesDistintos.Clear()
            ' Beams are offered per level, each row 3 value collected once. For example, ten local
            ' beams on levels 1 and 2 give just two boxes, "Elementos nivel 1" and "Elementos
            ' nivel 2".
            For Indice = 0 To UBound(Av_Beams, 2)
                If Av_Beams(3, Indice) <> "" Then
                    If NivelesDistintos.Contains(Av_Beams(3, Indice)) = False Then
                        NivelesDistintos.Add(Av_Beams(3, Indice))
                    End If
                End If
            Next
            For Indice = 0 To NivelesDistintos.Count - 1
                ReDim Preserve CheckBoxes3(i2)
                CheckBoxes3(i2) = New CheckBox
                CheckBoxes3(i2).Checked = False
                CheckBoxes3(i2).CheckState = CheckState.Unchecked
                If JoinProject.ParametrosProyectoActual(0) = "Comentar" Then
                    CheckBoxes3(i2).Checked = True
                    CheckBoxes3(i2).CheckState = CheckState.Checked
                End If
                ' Aceptar_Click recovers the level by splitting this label on "Elementos nivel ",
                ' so both texts must stay identical.
                CheckBoxes3(i2).Text = "Elementos nivel " & NivelesDistintos(Indice)
                CheckBoxes3(i2).Location = New Point(3, 21 * i2)
                CheckBoxes3(i2).Width = 210
                Panel3.Controls.Add(CheckBoxes3(i2))
                i2 = i2 + 1

            Next
            i2 = 0
            NivelesDistintos.Clear()
            ' Cloud beam levels go to Panel4 ticked, mirroring the vertical lists.
            For Indice = 0 To UBound(Av_Temp_Beam, 2)
                If Av_Temp_Beam(3, Indice) <> "" Then
                    If NivelesDistintos.Contains(Av_Temp_Beam(3, Indice)) = False Then
                        NivelesDistintos.Add(Av_Temp_Beam(3, Indice))
                    End If
                End If
            Next
            For Indice = 0 To NivelesDistintos.Count - 1
                ReDim Preserve CheckBoxes4(i2)
                CheckBoxes4(i2) = New CheckBox
                CheckBoxes4(i2).Checked = True
                CheckBoxes4(i2).CheckState = CheckState.Checked
                If JoinProject.ParametrosProyectoActual(0) = "Comentar" Then
                    CheckBoxes4(i2).Checked = True
                    CheckBoxes4(i2).CheckState = CheckState.Checked
                End If
                CheckBoxes4(i2).Text = "Elementos nivel " & NivelesDistintos(Indice)
                CheckBoxes4(i2).Location = New Point(3, 21 * i2)
                CheckBoxes4(i2).Width = 210
                Panel4.Controls.Add(CheckBoxes4(i2))
                i2 = i2 + 1

            Next
            ' Comentar mode ticks both categories and merges at once. Ticking fires the
            ' CheckedChanged checks, which untick a category whose cloud list is empty.
            If JoinProject.ParametrosProyectoActual(0) = "Comentar" Then
                CopiarHorizontalesCB.Checked = True
                CopiarVerticalesCB.Checked = True
                Aceptar_Click(Nothing, System.EventArgs.Empty)
            End If
        Catch ex As Exception
            MsgBox("Error al cargar el archivo de Alvenex Cloud: " & ex.Message, MsgBoxStyle.Critical)
            Close()
        End Try
    End Sub
    ''' <summary>
    ''' Parses the extracted drawing text into Av_Temp_Beam and Av_Temp_Vertical and checks that it
    ''' comes from the same source as the open drawing. Lines are stored from index 1, so datos(i)
    ''' is line i and a marker's data starts at datos(i + 1). Errors are rethrown for Load to
    ''' report.
    ''' </summary>
    Private Sub ReadCloudFile(ByVal archivo As String)
        Dim i2 As Integer
        Dim n_colum As Integer
        Dim m_col As Integer
        ' Reset on every read so an earlier mismatch does not block a later sync.
        OrigenDiferente = False
        Try


            Dim linea As String
            i2 = 1

            Dim objReader As New System.IO.StreamReader(archivo)
            Dim datos(0) As String
            Do While objReader.Peek() <> -1
                linea = objReader.ReadLine()
                ReDim Preserve datos(i2)
                datos(i2) = linea
                i2 = i2 + 1
            Loop
            objReader.Dispose()

            For i = 1 To UBound(datos)
                ' The line after FILEID identifies the source drawing. An empty LocalFileID adopts
                ' it; a different one stops the sync and closes the form.
                If datos(i) = "FILEID" Then
                    If LocalFileID = "" Then
                        LocalFileID = datos(i + 1)
                    End If
                    If LocalFileID <> datos(i + 1) And LocalFileID <> "" Then

                        MsgBox("El archivo de Alvenex Cloud es diferente y no se puede sincronizar, esto ocurre porque algún usuario subió un archivo de origen diferente al creado inicialmente", MsgBoxStyle.Critical)
                        OrigenDiferente = True
                        Close()
                        Exit Sub

                    End If
                End If
                ' CURRENT_BEAMS is followed by "rows,cols" upper bounds, then one ';'-separated
                ' line per row at datos(i + j + 2). For example, "34,5" sizes the table 35 by 6
                ' and reads 35 lines, keeping fields 0 to 5 of each. The last field of a line is
                ' never read, and empty fields stay Nothing.
                If datos(i) = "CURRENT_BEAMS" Then
                    Dim subs() = Split(datos(i + 1), ",")
                    ReDim Av_Temp_Beam(CInt(subs(0)), CInt(subs(1)))
                    If CInt(subs(1)) > 0 Then
                        For j As Integer = 0 To CInt(subs(0))
                            Dim subs2() = Split(datos(i + j + 2), ";")
                            For k As Integer = 0 To UBound(subs2) - 1
                                If k < CInt(subs(1)) + 1 Then
                                    If subs2(k) <> "" Then
                                        Av_Temp_Beam(j, k) = subs2(k)
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            Next

            ' VERTICAL_DESIGN is followed by the column upper bound, then one value per line,
            ' filled row by row: every column of row 0, then row 1, and so on. The row count comes
            ' from the local Av_Vertical, so 5 rows (bound 4) with a column bound of 2 read 15
            ' lines.
            For i = 1 To UBound(datos)
                If datos(i) = "VERTICAL_DESIGN" Then
                    Dim m As Integer = 0
                    ReDim Av_Temp_Vertical(UBound(Av_Vertical, 1), CInt(datos(i + 1)))
                    Do
                        Av_Temp_Vertical(n_colum, m_col) = datos(i + 1 + m + 1)
                        m_col = m_col + 1
                        If m_col > CInt(datos(i + 1)) Then
                            m_col = 0
                            n_colum = n_colum + 1

                        End If
                        ' Stop once the last row of the local table's shape is filled.
                        If n_colum > UBound(Av_Vertical, 1) Then
                            Exit Do
                        End If
                        m = m + 1
                    Loop

                End If

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Ticking the vertical category needs at least one cloud vertical box. Undoing the tick
    ''' re-enters this handler with Checked False, which disables both panels.
    ''' </summary>
    Private Sub CopiarVerticalesCB_CheckedChanged(sender As Object, e As EventArgs) Handles CopiarVerticalesCB.CheckedChanged
        If CopiarVerticalesCB.Checked = True Then
            If UBound(CheckBoxes) = 0 Then
                If CheckBoxes(0) Is Nothing Then
                    CopiarVerticalesCB.Checked = False
                    MsgBox("Sin elementos", MsgBoxStyle.Critical)
                End If
            End If

        End If
        Panel1.Enabled = CopiarVerticalesCB.Checked
        Panel2.Enabled = CopiarVerticalesCB.Checked

    End Sub

    ''' <summary>
    ''' Same rule for beams, tested on the cloud level boxes in CheckBoxes4.
    ''' </summary>
    Private Sub CopiarHorizontalesCB_CheckedChanged(sender As Object, e As EventArgs) Handles CopiarHorizontalesCB.CheckedChanged
        If CopiarHorizontalesCB.Checked = True Then
            If UBound(CheckBoxes4) = 0 Then
                If CheckBoxes4(0) Is Nothing Then
                    CopiarHorizontalesCB.Checked = False
                    MsgBox("Sin elementos", MsgBoxStyle.Critical)
                End If
            End If

        End If
        Panel3.Enabled = CopiarHorizontalesCB.Checked
        Panel4.Enabled = CopiarHorizontalesCB.Checked

    End Sub

    ''' <summary>
    ''' Rebuilds the chosen tables from the ticked boxes and sends the result to the cloud. For each
    ''' ticked category, cloud items are added first and local items after; a label ticked on both
    ''' sides is taken from the local side only. The Exit Sub paths return without Volver_Click,
    ''' leaving the form open; every other path, errors included, ends by closing it.
    ''' </summary>
    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click

        Try
            If CopiarHorizontalesCB.Checked = False And CopiarVerticalesCB.Checked = False Then
                MsgBox("Debe seleccionar al menos una categoría para combinar", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim checkres As Object
            Dim checkres2 As Object
            Dim IsOK2 As Boolean
            Dim subs() As String
            Dim ElementosCancelados As New ArrayList
            Dim ElementosCreados As New ArrayList
            Dim isOK3 As Boolean
            Dim isok4 As Boolean
            Dim Available As Long
            Dim UserFields As String
            Dim UserName As String
            Dim IsOK5 As Boolean
            Try
                ' Save the local drawing first with AutoSave1 raised for the call. A failed save
                ' is ignored, and the flag is lowered either way.
                Accesovb.AutoSave1 = True
                FormularioPpal.SAVE_Click(Nothing, EventArgs.Empty)
                Accesovb.AutoSave1 = False
            Catch ex As Exception
                Accesovb.AutoSave1 = False
            End Try

            If CopiarVerticalesCB.Checked = True Then
                isOK3 = False
                isok4 = False
                ' Temp_Array starts with one empty column and grows by one column per copied
                ' element.
                Dim Temp_Array(UBound(Av_Vertical, 1), 0)
                Dim i As Integer
                For n = 0 To UBound(CheckBoxes)

                    If CheckBoxes(n).Checked = True Then
                        isOK3 = True

                        If Not ElementosCreados.Contains(CheckBoxes(n).Text) Then
                            ElementosCreados.Add(CheckBoxes(n).Text)
                        End If
                    End If
                Next

                For n = 0 To UBound(CheckBoxes2)

                    If CheckBoxes2(n) IsNot Nothing AndAlso CheckBoxes2(n).Checked = True Then
                        isok4 = True
                        If Not ElementosCancelados.Contains(CheckBoxes2(n).Text) Then
                            ElementosCancelados.Add(CheckBoxes2(n).Text)
                        End If
                        ' A label ticked on both sides is dropped from the cloud list. For
                        ' example, cloud "M1//A" and "M2//A" plus local "M1//A" ticked give cloud
                        ' M2, then local M1.
                        If ElementosCreados.Contains(CheckBoxes2(n).Text) Then
                            ElementosCreados.Remove(CheckBoxes2(n).Text)

                        End If

                    End If
                Next
                ' Nothing ticked on either side leaves the vertical table unchanged.
                If isOK3 = False And isok4 = False Then
                    GoTo ElementosVerticalesOmitir
                End If
                ' Only cloud items ticked: the local vertical data will be replaced by the
                ' cloud's, so the user confirms first. Answering No skips to the beams.
                If isok4 = False Then


                    checkres = MsgBox("Esta acción descartará toda la información de elementos verticales existente y conservará la información previa que tiene el archivo de Alvenex Cloud ¿Continuar?", MsgBoxStyle.YesNo)
                    If checkres = MsgBoxResult.No Then
                        GoTo ElementosVerticalesOmitir
                    End If

                End If

                ' Only local items ticked: the cloud's earlier vertical data will be dropped.
                If isOK3 = False Then

                    checkres = MsgBox("Esta acción descartará toda la información previa de elementos verticales de Alvenex Cloud y se sincronizará la información nueva ¿Continuar?", MsgBoxStyle.YesNo)
                    If checkres = MsgBoxResult.No Then
                        GoTo ElementosVerticalesOmitir
                    End If
                End If
                i = 0
                ' Each label is matched by its part before "//" against row 3, and only the first
                ' matching column is copied.
                For ncol = 0 To ElementosCreados.Count - 1

                    For m = 0 To UBound(Av_Temp_Vertical, 2)
                        subs = Split(ElementosCreados(ncol), "//")
                        If Av_Temp_Vertical(3, m) = subs(0) Then

                            ReDim Preserve Temp_Array(UBound(Av_Vertical, 1), i)

                            For k = 0 To UBound(Av_Temp_Vertical, 1)
                                Temp_Array(k, i) = Av_Temp_Vertical(k, m)
                            Next
                            i = i + 1
                            Exit For
                        End If
                    Next
                Next

                For a = 0 To ElementosCancelados.Count - 1

                    For m = 0 To UBound(Av_Vertical, 2)
                        subs = Split(ElementosCancelados(a), "//")
                        If Av_Vertical(3, m) = subs(0) Then

                            ReDim Preserve Temp_Array(UBound(Av_Vertical, 1), i)

                            For k = 0 To UBound(Av_Vertical, 1)
                                Temp_Array(k, i) = Av_Vertical(k, m)
                            Next
                            i = i + 1
                            Exit For
                        End If
                    Next

                Next
                ' Cambios_Col runs while Av_Vertical still holds the old table; FillColumnas runs
                ' after the swap.
                Cambios_Col()
                Av_Vertical = Temp_Array
                FillColumnas()

            End If
ElementosVerticalesOmitir:
            ' Runs once and serves as a block that Exit Do can leave at any check; the Exit Do at
            ' the end stops it.
            Do
                If CopiarHorizontalesCB.Checked = True Then

                    ElementosCancelados.Clear()
                    ElementosCreados.Clear()
                    isOK3 = False
                    isok4 = False
                    Dim Temp_Array(UBound(Av_Beams, 1), 0)
                    Dim i As Integer
                    For n = 0 To UBound(CheckBoxes4)
                        If CheckBoxes4(n) Is Nothing = False Then
                            If CheckBoxes4(n).Checked = True Then
                                isOK3 = True

                                If Not ElementosCreados.Contains(CheckBoxes4(n).Text) Then
                                    ElementosCreados.Add(CheckBoxes4(n).Text)
                                End If
                            End If
                        End If
                    Next

                    For n = 0 To UBound(CheckBoxes3)
                        If CheckBoxes3(n) Is Nothing = False Then
                            If CheckBoxes3(n).Checked = True Then
                                isok4 = True
                                If Not ElementosCancelados.Contains(CheckBoxes3(n).Text) Then
                                    ElementosCancelados.Add(CheckBoxes3(n).Text)
                                End If
                                If ElementosCreados.Contains(CheckBoxes3(n).Text) Then
                                    ElementosCreados.Remove(CheckBoxes3(n).Text)

                                End If

                            End If
                        End If
                    Next
                    If isOK3 = False And isok4 = False Then
                        Exit Do
                    End If
                    If isok4 = False Then


                        checkres2 = MsgBox("Esta acción descartará toda la información de elementos horizontales existente y conservará la información previa que tiene el archivo de Alvenex Cloud ¿Continuar?", MsgBoxStyle.YesNo)
                        If checkres2 = MsgBoxResult.No Then
                            Exit Do
                        End If

                    End If

                    If isOK3 = False Then

                        checkres2 = MsgBox("Esta acción descartará toda la información previa de elementos horizontales de Alvenex Cloud y se sincronizará la información nueva ¿Continuar?", MsgBoxStyle.YesNo)
                        If checkres2 = MsgBoxResult.No Then
                            Exit Do
                        End If
                    End If
                    i = 0
                    ' The level is the text after "Elementos nivel ". Every beam on that level is
                    ' copied, not just the first.
                    For ncol = 0 To ElementosCreados.Count - 1

                        For m = 0 To UBound(Av_Temp_Beam, 2)
                            subs = Split(ElementosCreados(ncol), "Elementos nivel ")
                            If Av_Temp_Beam(3, m) = subs(1) Then

                                ReDim Preserve Temp_Array(UBound(Av_Beams, 1), i)

                                For k = 0 To UBound(Av_Beams, 1)
                                    Temp_Array(k, i) = Av_Temp_Beam(k, m)
                                Next
                                i = i + 1
                            End If
                        Next
                    Next

                    For a = 0 To ElementosCancelados.Count - 1

                        For m = 0 To UBound(Av_Beams, 2)
                            subs = Split(ElementosCancelados(a), "Elementos nivel ")
                            If Av_Beams(3, m) = subs(1) Then

                                ReDim Preserve Temp_Array(UBound(Av_Beams, 1), i)

                                For k = 0 To UBound(Av_Beams, 1)
                                    Temp_Array(k, i) = Av_Beams(k, m)
                                Next
                                i = i + 1
                            End If
                        Next

                    Next
                    ' Cambios_Beam sees the old Av_Beams. After the swap, the in-use flags and the
                    ' level list are rebuilt from the new table.
                    Cambios_Beam()
                    Av_Beams = Temp_Array
                    CheckBeamsInInUse()
                    FillPisosVigaCB()

                End If
                Exit Do
            Loop
            ' checkres and checkres2 stay Nothing unless a prompt was shown, and Nothing never
            ' equals MsgBoxResult.No. So these lines stop the upload only when both prompts were
            ' declined, or one was declined while the other category was not ticked.
            If checkres = MsgBoxResult.No And checkres2 = MsgBoxResult.No Then
                Exit Sub
            End If
            If checkres = MsgBoxResult.No And CopiarHorizontalesCB.Checked = False Then
                Exit Sub
            End If
            If CopiarVerticalesCB.Checked = False And checkres2 = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Save again after the merge; the upload packs CloudFile1.EXC as it stands after this
            ' call.
            FormularioPpal.SAVE_Click(Aceptar, EventArgs.Empty)

            ' Same layouts as in Load: four fields for a project file, with Available in the last
            ' field, otherwise two. UserFields is the file name after the owner; it names the
            ' archive and, prefixed by UserName, the remote file.
            Dim array_datos() As String = Split(Accesovb.CloudFile, ";")

            If UBound(array_datos) = 3 Then

                    UserName = array_datos(0)
                    Available = CLng(array_datos(3))

                    array_datos = Split(array_datos(1), UserName)
                    UserFields = array_datos(1)

                Else

                    Available = CLng(array_datos(1))
                    UserName = email
                    array_datos = Split(array_datos(0), email)
                    UserFields = array_datos(1)

            End If
            If Directory.Exists(Application.StartupPath & "\TEMPEXA\CloudUpload") Then
                Directory.Delete(Application.StartupPath & "\TEMPEXA\CloudUpload", True)
            End If

            If File.Exists(Application.StartupPath & "\TEMPEXA\" & UserFields) Then
                File.Delete(Application.StartupPath & "\TEMPEXA\" & UserFields)
            End If
            ' The drawing is copied into an empty folder under the UserFields name, and that
            ' folder is compressed into TEMPEXA\UserFields, the shape Load extracts.
            Directory.CreateDirectory(Application.StartupPath & "\TEMPEXA\CloudUpload")
            File.Copy(Application.StartupPath & "\CloudFile1.EXC", Application.StartupPath & "\TEMPEXA\CloudUpload\" & UserFields)
            Compress(Application.StartupPath & "\TEMPEXA\CloudUpload", Application.StartupPath & "\TEMPEXA\" & UserFields)
            Directory.Delete(Application.StartupPath & "\TEMPEXA\CloudUpload", True)


            ' The remote file is deleted first, and the new archive is uploaded only if that
            ' succeeded, with a note carrying the editing user and the time.
            IsOK2 = Accesovb.DeleteFileAlvenex(UserName & UserFields, Available)
            If IsOK2 = True Then
                IsOK5 = Accesovb.UploadFileAlvenex(Application.StartupPath & "\TEMPEXA\" & UserFields, UserName & UserFields, "Mod: " & email & " " & Now, UserName)
                If IsOK5 = True Then
                MsgBox("Archivo sincronizado", MsgBoxStyle.Information)
                Else
                    MsgBox("Error al subir el archivo a Alvenex Cloud, el archivo no se ha sincronizado", MsgBoxStyle.Critical)

            End If

            End If
            ' Remove the local archive whether or not the upload worked.
            If File.Exists(Application.StartupPath & "\TEMPEXA\" & UserFields) Then
                File.Delete(Application.StartupPath & "\TEMPEXA\" & UserFields)
            End If

        Catch ex As Exception
            MsgBox("Error al sincronizar el archivo: " & ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Closing through Volver_Click also clears the temp folder and refreshes the file list.
        Volver_Click(Nothing, EventArgs.Empty)

    End Sub
    ''' <summary>
    ''' Click handler for the Panel1 boxes. When the label has a "//" part, every box with the same
    ''' part after "//" takes the clicked box's state, so ticking "M1//A" also ticks "M2//A". A
    ''' label without "//" changes only itself.
    ''' </summary>
    Public Sub SeleccionarMuros(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim subs() = Split(Sender.text, "//")
        If UBound(subs) > 0 Then

            For n2 = 0 To UBound(CheckBoxes)
                Dim subs2 = Split(CheckBoxes(n2).Text, "//")
                If UBound(subs2) > 0 Then

                    If subs2(1) = subs(1) Then

                        CheckBoxes(n2).Checked = Sender.checked

                    End If
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Same grouping for the local boxes in Panel2.
    ''' </summary>
    Public Sub SeleccionarMuros2(ByVal Sender As Object, ByVal e As System.EventArgs)
        Dim subs() = Split(Sender.text, "//")
        If UBound(subs) > 0 Then

            For n2 = 0 To UBound(CheckBoxes2)
                Dim subs2 = Split(CheckBoxes2(n2).Text, "//")
                If UBound(subs2) > 0 Then

                    If subs2(1) = subs(1) Then

                        CheckBoxes2(n2).Checked = Sender.checked

                    End If
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds row 33 of DisBeams as an in-use flag. All flags are cleared, then set to 1 on the
    ''' first DisBeams column whose row 1 matches an entry of a beam's comma-separated row 2. For
    ''' example, a beam holding "V1,V3" flags the columns for V1 and V3.
    ''' </summary>
    Public Sub CheckBeamsInInUse()
        Dim Conta As Integer
        For Conta = 0 To UBound(DisBeams, 2)
            DisBeams(33, Conta) = 0

        Next
        For Conta = 0 To UBound(Av_Beams, 2)
            Dim datos() As String = Split(Av_Beams(2, Conta), ",")

            For i = 0 To UBound(datos)
                For j = 0 To UBound(DisBeams, 2)
                    If datos(i) = DisBeams(1, j) Then
                        DisBeams(33, j) = 1
                        Exit For
                    End If
                Next

            Next
        Next
    End Sub

    ''' <summary>
    ''' Shared handler for the select-all and clear-all items of the four panels. The last character
    ''' of the item's name, 1 to 4, picks the panel.
    ''' </summary>
    Private Sub SeleccionarTodoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeleccionarTodoToolStripMenuItem1.Click, DeseleccionarTodoToolStripMenuItem1.Click, SeleccionarTodoToolStripMenuItem3.Click, DeseleccionarTodoToolStripMenuItem3.Click, SeleccionarTodoToolStripMenuItem2.Click, DeseleccionartodoToolStripMenuItem2.Click, SeleccionarTodoToolStripMenuItem4.Click, DeseleccionarTodoToolStripMenuItem4.Click
        Dim Tipo_Panel As Panel
        Dim Tipo_Data As String = sender.name
        Tipo_Data = Tipo_Data.Last
        If Tipo_Data = 1 Then
            Tipo_Panel = Panel1
        End If
        If Tipo_Data = 2 Then
            Tipo_Panel = Panel2
        End If
        If Tipo_Data = 3 Then
            Tipo_Panel = Panel3
        End If
        If Tipo_Data = 4 Then
            Tipo_Panel = Panel4
        End If

        ' Only the select items contain "SeleccionarTodo" with a capital S; the clear items have a
        ' lower-case s, so under the default binary comparison they reach the else branch. Each
        ' control is set late-bound, so the panels must hold only checkboxes.
        If InStr(sender.name, "SeleccionarTodoToolStripMenuItem") > 0 Then
            For Each op1 In Tipo_Panel.Controls
                op1.checked = True
            Next
        Else
            For Each op1 In Tipo_Panel.Controls

                op1.checked = False
            Next

        End If

    End Sub


End Class
