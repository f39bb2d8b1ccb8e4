Imports System.IO

''' <summary>
''' Archivo del proyecto: abrir, guardar, guardar como, archivos recientes, autoguardado,
''' deshacer y rehacer. LastSave(1) es el archivo del proyecto y LastSave(2) marca cambios sin
''' guardar. El formato del .EXC está en ColumnsModule.Archivo.vb.
''' </summary>
Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The timer is started in IniciarAutoguardado when the form is first shown.
    ''' </summary>
    Private WithEvents TemporizadorAutoguardado As New System.Windows.Forms.Timer
    Private ReadOnly MenuRecientes As New ContextMenuStrip

    Public Shared ReadOnly Property CarpetaAutoguardado As String
        Get
            Return Path.Combine(Application.StartupPath, "AUTOSAVE")
        End Get
    End Property

    Private Shared ReadOnly Property ListaRecientes As String
        Get
            ' This file lists one path per line, newest first, and ProyectoActual keeps at most 10
            ' entries.
            Return Path.Combine(Application.StartupPath, "RECIENTES.txt")
        End Get
    End Property

    ''' <summary>
    ''' Guarda el proyecto. Con Accesovb.AutoSave1 escribe una copia en la carpeta de autoguardado;
    ''' desde CloudMerge (Aceptar) escribe CloudFile1.EXC para subirlo; con "Guardar como" o sin
    ''' archivo pregunta dónde guardar.
    ''' </summary>
    Public Sub SAVE_Click(sender As Object, e As EventArgs) Handles RibbonSave.Click, Guardar.Click, RibbonSaveAs.Click, GuardarComo.Click
        Dim Archivo As String
        Try
            ' AutoSave1 is raised only by the timer around its call. The copy gets a timestamped
            ' name, for example Puente.EXC becomes AUTOSAVE\Puente_yyyyMMdd_HHmmss.EXC. LastSave
            ' and the recent list are not touched, so the changes still count as unsaved.
            If Accesovb.AutoSave1 Then
                Directory.CreateDirectory(CarpetaAutoguardado)
                Dim Nombre As String = If(CStr(LastSave(1)) = "", "Proyecto", Path.GetFileNameWithoutExtension(CStr(LastSave(1))))
                Archivo = Path.Combine(CarpetaAutoguardado, Nombre & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".EXC")
                GuardarProyecto(Archivo)
                Consola.AppendText("Autoguardado: " & Archivo & vbNewLine)
                Exit Sub
            End If
            ' When the click comes from a control on a CloudMerge form, a fixed file in the
            ' startup folder is written. The project file and its title stay as they were.
            If TypeOf sender Is Control AndAlso TypeOf DirectCast(sender, Control).FindForm() Is CloudMerge Then
                GuardarProyecto(Path.Combine(Application.StartupPath, "CloudFile1.EXC"))
                Exit Sub
            End If
            Archivo = CStr(LastSave(1))
            ' A dialog appears for Save As or when no file exists yet. Cancel leaves the project
            ' file, the title and the recent list unchanged.
            If Archivo = "" Or sender Is RibbonSaveAs Or sender Is GuardarComo Then
                Dim Dialogo As New SaveFileDialog With {.DefaultExt = "EXC", .Filter = "EXC Files|*.EXC", .FileName = Path.GetFileName(Archivo)}
                If Dialogo.ShowDialog() = DialogResult.Cancel Then Exit Sub
                Archivo = Dialogo.FileName
            End If
            GuardarProyecto(Archivo)
            ' This clears the unsaved-changes mark, so the next timer tick skips the autosave, and
            ' moves the file to the top of the recent list.
            ProyectoActual(Archivo, True)
            Consola.AppendText("Proyecto guardado: " & Archivo & vbNewLine)
        Catch ex As Exception
            MsgBox("Error al guardar el archivo: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Abre OpenSavedFile (nube, recientes, autoguardado) o el archivo que elija el usuario. Un
    ''' .EXC de la nube es un zip: se extrae y se lee el archivo de texto que guarda.
    ''' </summary>
    Public Sub OPEN_Click(sender As Object, e As EventArgs) Handles RibbonOpen.Click, Abrir.Click
        Dim Archivo As String = OpenSavedFile
        ' OpenSavedFile is cleared before anything can fail, so a failed open is not retried with
        ' the same path on the next click.
        OpenSavedFile = ""
        Try
            If Archivo = "" Then
                Dim Dialogo As New OpenFileDialog With {.DefaultExt = "EXC", .Filter = "EXC Files|*.EXC"}
                If Dialogo.ShowDialog() = DialogResult.Cancel Then Exit Sub
                Archivo = Dialogo.FileName
            End If
            Dim Texto As String = Archivo
            ' Two bytes are compared with "PK", the signature that begins a zip archive. A file
            ' shorter than two bytes keeps zeros here and is read as plain text.
            Dim Firma(1) As Byte
            Using f As FileStream = File.OpenRead(Archivo)
                f.Read(Firma, 0, 2)
            End Using
            If Firma(0) = AscW("P"c) And Firma(1) = AscW("K"c) Then
                Dim Carpeta As String = Path.Combine(Application.StartupPath, "TEMPEXA", "AbrirEXC")
                ' The folder is emptied first, because the first file found in it is taken as the
                ' extracted project text.
                If Directory.Exists(Carpeta) Then Directory.Delete(Carpeta, True)
                Extract(Archivo, Carpeta)
                Texto = Directory.GetFiles(Carpeta)(0)
            End If
            AbrirProyecto(File.ReadAllLines(Texto))
            ' Lo abierto desde la nube (sender Nothing) no entra en los recientes.
            ProyectoActual(Archivo, sender IsNot Nothing)

            RibbonColActual.TextBoxText = ""
            RibbonVigaActual.TextBoxText = ""
            FillColumnas()
            FillPisosVigaCB()
            FillVigasCB()
            DrawOnPanel = True
            ' Beams are drawn when DisBeams has more than one column, or when its first column
            ' holds a value in row 1.
            DrawBeams = UBound(DisBeams, 2) > 0 OrElse DisBeams(1, 0) IsNot Nothing
            BeamPlan.Refresh()
            ' SelectColumn sin columna actual sale dejando DisableUndoCol en True.
            DisableUndoCol = False
            Consola.AppendText("Proyecto abierto: " & Archivo & vbNewLine)
        Catch ex As Exception
            MsgBox("Error al abrir el archivo: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    'Archivo del proyecto, título y lista de recientes tras abrir o guardar
    Private Sub ProyectoActual(Archivo As String, Reciente As Boolean)
        LastSave(1) = Archivo
        ' Nothing marks no pending changes; CStr turns it into "", which the timer tick treats as
        ' nothing to autosave.
        LastSave(2) = Nothing
        Text = "[" & Path.GetFileName(Archivo) & "] alvenex CL"
        If Not Reciente Then Exit Sub
        Dim Lista As New List(Of String) From {Archivo}
        ' The file goes to the front, and any earlier copy of it is removed. For example, opening
        ' B with the list A, B, C gives B, A, C.
        If File.Exists(ListaRecientes) Then Lista.AddRange(File.ReadAllLines(ListaRecientes).Where(Function(a) a <> Archivo))
        File.WriteAllLines(ListaRecientes, Lista.Take(10))
    End Sub

    Private Sub ArchivosRecientes_Click(sender As Object, e As EventArgs) Handles ArchivosRecientes.Click
        MenuRecientes.Items.Clear()
        If File.Exists(ListaRecientes) Then
            For Each Archivo In File.ReadAllLines(ListaRecientes)
                MenuRecientes.Items.Add(Archivo, Nothing, AddressOf AbrirReciente)
            Next
        End If
        ' The disabled "(Ninguno)" item shows that no files are listed.
        If MenuRecientes.Items.Count = 0 Then MenuRecientes.Items.Add("(Ninguno)").Enabled = False
        MenuRecientes.Show(ArchivosRecientes, New Point(0, ArchivosRecientes.Height))
    End Sub

    Private Sub AbrirReciente(sender As Object, e As EventArgs)
        ' Each menu item's text is the full path written by ProyectoActual.
        Dim Archivo As String = DirectCast(sender, ToolStripItem).Text
        If Not File.Exists(Archivo) Then
            MsgBox("El archivo no existe: " & Archivo, MsgBoxStyle.Exclamation)
            ' A path that no longer exists is dropped from the list file, so it does not appear
            ' again.
            File.WriteAllLines(ListaRecientes, File.ReadAllLines(ListaRecientes).Where(Function(a) a <> Archivo))
            Exit Sub
        End If
        OpenSavedFile = Archivo
        ' The sender is the menu item, not Nothing, so the reopened file is moved back to the top
        ' of the list.
        OPEN_Click(sender, e)
    End Sub

    Private Sub AbrirArchivosAutoS_Click(sender As Object, e As EventArgs) Handles AbrirArchivosAutoS.Click
        Directory.CreateDirectory(CarpetaAutoguardado)
        Dim Dialogo As New OpenFileDialog With {.DefaultExt = "EXC", .Filter = "EXC Files|*.EXC", .InitialDirectory = CarpetaAutoguardado}
        If Dialogo.ShowDialog() = DialogResult.Cancel Then Exit Sub
        OpenSavedFile = Dialogo.FileName
        OPEN_Click(sender, e)
    End Sub

    Private Sub RibbonAutoSaveFolder_Click(sender As Object, e As EventArgs) Handles RibbonAutoSaveFolder.Click
        Directory.CreateDirectory(CarpetaAutoguardado)
        Try
            ' Starting a folder path opens it in the shell. If that fails, the path is shown in a
            ' message instead.
            Process.Start(CarpetaAutoguardado)
        Catch ex As Exception
            MsgBox("Carpeta de autoguardado: " & CarpetaAutoguardado, MsgBoxStyle.Information)
        End Try
    End Sub

#Region "Autoguardado"
    Friend Sub IniciarAutoguardado(sender As Object, e As EventArgs) Handles Me.Shown
        ' The setting is in minutes, so 5 gives 300000 ms.
        TemporizadorAutoguardado.Interval = CInt(My.Forms.Settings.AutoSaveInterval.Value) * 60000
        TemporizadorAutoguardado.Start()
    End Sub

    'Cada AutoSaveInterval minutos, si hay cambios sin guardar
    Private Sub TemporizadorAutoguardado_Tick(sender As Object, e As EventArgs) Handles TemporizadorAutoguardado.Tick
        ' The interval is read again on every tick, so a changed setting applies from the next
        ' tick on.
        TemporizadorAutoguardado.Interval = CInt(My.Forms.Settings.AutoSaveInterval.Value) * 60000
        ' The tick skips the save when no changes are pending or while ProcesoActivo is set.
        If CStr(LastSave(2)) = "" Or ProcesoActivo Then Exit Sub
        Accesovb.AutoSave1 = True
        SAVE_Click(Nothing, EventArgs.Empty)
        Accesovb.AutoSave1 = False
    End Sub
#End Region

#Region "Deshacer y rehacer"
    Private Sub RibbonUndo_Click(sender As Object, e As EventArgs) Handles RibbonUndo.Click
        ' Undo works on beams when the beams tab is active, and on columns from any other tab;
        ' Redo below follows the same rule.
        If MainTab.SelectedTab Is VigasTab Then Deshacer_Beam() Else Deshacer_Col()
    End Sub

    Private Sub RibbonRedo_Click(sender As Object, e As EventArgs) Handles RibbonRedo.Click
        If MainTab.SelectedTab Is VigasTab Then Rehacer_Beam() Else Rehacer_Col()
    End Sub
#End Region

End Class
