Imports System.Reflection
Imports System.Windows.Forms
Imports draraTro

''' <summary>Archivo del proyecto (.EXC): guardar, limpiar y abrir; la copia zip de la nube; autoguardado; deshacer y rehacer.</summary>
Public Class ProjectFileTests

    ''' <summary>Columna "C1" de dos pisos desde DisCol por SetColumns, y una viga con nota de dos líneas.</summary>
    Private Shared Sub LlenarProyecto()
        ' DisCol holds rows 0 to 3, and only rows 1 and 2 are filled. Both describe C1, one per
        ' story (P1, P2), with fields 74 to 79 set to 0.5 through 5.5.
        ColumnsModule.DisCol = New Object(3, ColumnsModule.DiscolDim) {}
        For m = 1 To 2
            ColumnsModule.DisCol(m, 1) = "C1"
            ColumnsModule.DisCol(m, 2) = 28.0
            ColumnsModule.DisCol(m, 3) = 1
            ColumnsModule.DisCol(m, 8) = "0.8 / 1.2"
            ColumnsModule.DisCol(m, 14) = 3.0
            ColumnsModule.DisCol(m, 15) = 2.6
            ColumnsModule.DisCol(m, 16) = "P" & m
            For k = 0 To 5
                ColumnsModule.DisCol(m, 74 + k) = k + 0.5
            Next
        Next
        ColumnsModule.Sec(1, 1) = "C40X40" : ColumnsModule.Sec(1, 2) = "Concrete Rectangular" : ColumnsModule.Sec(1, 3) = 0.4 : ColumnsModule.Sec(1, 4) = 0.4
        ColumnsModule.Columnas = New Object() {"", "C1"}
        ColumnsModule.MurosDisponibles.Clear()
        ' SetColumns builds Av_Vertical from DisCol, Sec and Columnas. The note is written
        ' afterwards so SetColumns can't overwrite it, and its line break and semicolon must
        ' survive saving.
        ColumnsModule.SetColumns()
        ColumnsModule.Av_Vertical(2, 0) = "Revisar" & vbCrLf & "anclaje; piso 2"
        ' DisBeams has one column, so there is a single beam. Fields 22 and 23 hold 4.25 and 1.5,
        ' summed later to 5.75.
        BeamsModule.DisBeams = New Object(33, 0) {}
        BeamsModule.DisBeams(1, 0) = "B12"
        BeamsModule.DisBeams(2, 0) = "P1"
        BeamsModule.DisBeams(22, 0) = 4.25
        BeamsModule.DisBeams(23, 0) = 1.5
        BeamsModule.DisBeams(33, 0) = 1
        ReDim BeamsModule.Av_Beams(17, 0)
        BeamsModule.Av_Beams(0, 0) = ":::Nota" & vbCrLf & "segunda"
        BeamsModule.Av_Beams(1, 0) = "V-1"
        BeamsModule.Av_Beams(2, 0) = "B12"
        BeamsModule.Av_Beams(3, 0) = "P1"
        BeamsModule.Av_Beams(6, 0) = "0.4,5,0.4"
    End Sub

    ''' <summary>
    ''' Everything Open must restore is shrunk or emptied, including LocalFileID, so the assertions
    ''' after OPEN_Click can only pass if the file refilled them.
    ''' </summary>
    Private Shared Sub Limpiar()
        ReDim ColumnsModule.Av_Vertical(0, 0)
        ColumnsModule.DisCol = New Object(1, 1) {}
        ReDim BeamsModule.Av_Beams(17, 0)
        BeamsModule.DisBeams = New Object(33, 0) {}
        ColumnsModule.LocalFileID = ""
    End Sub

    <Fact>
    Public Sub GuardarLimpiarYAbrir_DevuelveElMismoProyecto()
        ' This uses the shared default instance of the main form, not a new one, so its state
        ' carries across tests that use it.
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        ' A unique temporary folder per run keeps runs from colliding. Its "nube" subfolder holds
        ' what gets zipped.
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "exc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Carpeta, "nube"))
        Dim Archivo As String = Path.Combine(Carpeta, "Edificio.EXC")
        LlenarProyecto()
        ' Snapshots are taken before saving. Clone copies the array shallowly, which is enough
        ' here since the elements are strings and numbers.
        Dim Vertical = CType(ColumnsModule.Av_Vertical.Clone(), Object(,)), Vigas = CType(BeamsModule.Av_Beams.Clone(), Object(,))
        ' SetColumns listed C1's stories from both DisCol rows in this order, "P2,P1".
        Assert.Equal("P2,P1", Vertical(4, 0))

        ' With LastSave(1) preset, SAVE_Click writes straight to Archivo, and the window title
        ' then shows the file name in brackets.
        F.LastSave(1) = Archivo
        F.SAVE_Click(F.RibbonSave, EventArgs.Empty)
        Dim Id As String = ColumnsModule.LocalFileID
        Assert.NotEqual("", Id)
        Assert.Equal("[Edificio.EXC] alvenex CL", F.Text)

        ' The loop runs twice: first from the plain .EXC text, then from nube.EXC, a zip of a
        ' folder holding a copy of that same file.
        For Each Desde In {Archivo, Path.Combine(Carpeta, "nube.EXC")}
            If Desde <> Archivo Then
                ' La nube guarda un zip con el .EXC de texto (RibbonButtonUpload, CloudMerge).
                File.Copy(Archivo, Path.Combine(Carpeta, "nube", "Edificio.EXC"))
                ColumnsModule.Compress(Path.Combine(Carpeta, "nube"), Desde)
            End If
            Limpiar()
            F.OpenSavedFile = Desde
            F.OPEN_Click(Nothing, EventArgs.Empty)
            ' The project ID read back must equal the one created at save, for both the plain and
            ' the zipped source.
            Assert.Equal(Id, ColumnsModule.LocalFileID)
            ' Vacío y Nothing son el mismo texto para el programa.
            Assert.Equal(Vertical.Cast(Of Object).Select(Function(v) "" & CStr(v)), ColumnsModule.Av_Vertical.Cast(Of Object).Select(Function(v) "" & CStr(v)))
            Assert.Equal(Vigas.Cast(Of Object).Select(Function(v) "" & CStr(v)), BeamsModule.Av_Beams.Cast(Of Object).Select(Function(v) "" & CStr(v)))
            ' Los números vuelven como números: la suma no concatena.
            Assert.Equal(5.75, CDbl(BeamsModule.DisBeams(22, 0) + BeamsModule.DisBeams(23, 0)))
            Assert.Equal("C1", ColumnsModule.DisCol(2, 1))
            ' After opening, the ribbon's column drop-down must be rebuilt from the loaded
            ' project.
            Assert.Equal("C1", F.RibbonColActual.DropDownItems(0).Text)
        Next
        Directory.Delete(Carpeta, True)
    End Sub

    <Fact>
    Public Sub GuardarTrasImportar_PideArchivoYNoSobrescribeElAnterior()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        Dim Archivo As String = Path.Combine(Path.GetTempPath(), "exc_" & Guid.NewGuid().ToString("N") & ".EXC")
        LlenarProyecto()
        F.LastSave(1) = Archivo
        F.SAVE_Click(F.RibbonSave, EventArgs.Empty)
        ' The saved text is kept so the test can later prove the second SAVE_Click did not
        ' overwrite this file.
        Dim Anterior As String = File.ReadAllText(Archivo)
        ' Se importa con la configuración del arranque.
        draraTro.My.MyProject.Forms.Settings.CargarConfiguracionInicial()
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        ' The search climbs from the test binaries folder until it finds the Data folder. The
        ' trailing "/" is trimmed so GetDirectoryName drops a whole folder level each pass.
        Do Until Directory.Exists(Path.Combine(d, "tests", "draraTro.Tests", "Data"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        ' Mensajes closes any message box raised during the import, so the test does not stop
        ' waiting for a click.
        Mensajes(Sub() F.ImportarXML(New OpenFileDialog With {.FileName = Path.Combine(d, "tests", "draraTro.Tests", "Data", "Etabs18.xml")}, 18))
        ' The import resets the title to a new project. Saving then must ask for a name instead of
        ' reusing LastSave(1).
        Assert.Equal("[Nuevo proyecto] alvenex CL", F.Text)
        ' Guardar pide el nombre: Mensajes cierra el diálogo sin elegir archivo.
        Mensajes(Sub() F.SAVE_Click(F.RibbonSave, EventArgs.Empty))
        Assert.Equal(Anterior, File.ReadAllText(Archivo))
        File.Delete(Archivo)
    End Sub

    <Fact>
    Public Sub Autoguardado_EscribeEnLaCarpeta()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        LlenarProyecto()
        Dim Carpeta As String = FormularioPpal.CarpetaAutoguardado
        ' Files already in the autosave folder are recorded so that only the one this save adds is
        ' checked and deleted.
        Dim Antes() As String = If(Directory.Exists(Carpeta), Directory.GetFiles(Carpeta, "*.EXC"), New String() {})
        ' AutoSave1 is set only around this call, with a Nothing sender, and cleared right after
        ' so later saves in other tests behave normally.
        draraTro.My.MyProject.Forms.Accesovb.AutoSave1 = True
        F.SAVE_Click(Nothing, EventArgs.Empty)
        draraTro.My.MyProject.Forms.Accesovb.AutoSave1 = False
        Dim Nuevo As String = Assert.Single(Directory.GetFiles(Carpeta, "*.EXC").Except(Antes))
        Assert.Contains("C1", File.ReadAllLines(Nuevo))
        File.Delete(Nuevo)
    End Sub

    <Fact>
    Public Sub DeshacerYRehacer_RestauranElEstadoAnterior()
        Dim F = draraTro.My.MyProject.Forms.FormularioPpal
        LlenarProyecto()
        ' Undo counters and flags are reset so the history starts from a known point no matter
        ' what earlier tests left behind.
        ColumnsModule.CurrentUndo_Col = 0 : ColumnsModule.RedoCol = False : ColumnsModule.DisableUndoCol = False
        BeamsModule.CurrentUndo_Beam = 0 : BeamsModule.RedoBeam = False
        F.MainTab.SelectedTab = F.ColumnasTab
        ' Cambios_Col records the state before the edit. Undo must then bring back "C1", and redo
        ' "C9".
        ColumnsModule.Cambios_Col()
        ColumnsModule.Av_Vertical(3, 0) = "C9"
        Clic(F, "RibbonUndo_Click")
        Assert.Equal("C1", ColumnsModule.Av_Vertical(3, 0))
        Clic(F, "RibbonRedo_Click")
        Assert.Equal("C9", ColumnsModule.Av_Vertical(3, 0))

        F.MainTab.SelectedTab = F.VigasTab
        ' The same pattern is repeated for beams with VigasTab selected: "V-1" is recorded, "V-2"
        ' is edited in, then restored and reapplied.
        BeamsModule.Cambios_Beam()
        BeamsModule.Av_Beams(1, 0) = "V-2"
        Clic(F, "RibbonUndo_Click")
        Assert.Equal("V-1", BeamsModule.Av_Beams(1, 0))
        Clic(F, "RibbonRedo_Click")
        Assert.Equal("V-2", BeamsModule.Av_Beams(1, 0))
    End Sub

End Class
