' Reads the tables of an XML export into the program's working text files and records how many
' lines each produced. Each reader follows the same path. XMLReaderAuto writes one named table to
' a text file in the folder SysVar(10), and the file is read straight back. Its upper line index
' goes into CSheetRange for column sheets or WSheetRange for wall sheets. Design tables are
' fetched only when the matching connectivity sheet has more than one line. After extraction, each
' reader sets the shared Unidades factors, calls ReporteEtabs1318, enables the level controls on
' Settings and resets CurrentUndo_Col. Table names are written in XmlConvert form, where _x0020_
' is a space.
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports Microsoft.Web.WebView2
Imports devDept.CustomControls
Imports System.Xml
Imports DraftingDemo
Imports WallFunctions
Imports System.Diagnostics.Eventing.Reader

Partial Module ColumnsModule
#Region "Declaraciones"

#End Region

#Region "Lectura de Archivos XML"

    ''' <summary>
    ''' Runs on the UI thread and stops at the first failed table, logging to the console; the unit
    ''' factors and report below are then skipped, so Unidades and CurrentUndo_Col keep their earlier
    ''' values. File1 is late bound and must expose FileName.
    ''' </summary>
    Public Sub ETABS1317DataExtractionXML(File1)    'Lee los archivos .xml y crea los archivos del programa(.txt) con la informacion del proyecto

        ' Untyped, so it holds an Object; it is reused for each sheet's line array and only its
        ' upper bound is kept.
        Dim QuickLoad

        ' Passed unchanged to every structural table read. The design-force and design-summary
        ' reads pass an empty string instead.
        Dim separator As String = "Design_x0020_Forces"

        Try

            ' File1 is late bound, so a missing FileName member fails only at run time and lands
            ' in the Catch below.
            XMLReaderAuto("CSheet2.txt", "Joint_x0020_Coordinates", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet2.txt")
            ' UBound of the line array is the line count minus one: a 4-line file gives 3, and an
            ' empty file gives -1. Later tests of "> 0" therefore need at least two lines.
            CSheetRange(2) = UBound(QuickLoad)

            XMLReaderAuto("CSheet3.txt", "Column_x0020_Connectivity", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet3.txt")
            CSheetRange(3) = UBound(QuickLoad)

            XMLReaderAuto("CSheet1.txt", "Frame_x0020_Assignments_x0020_-_x0020_Local_x0020_Axes", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet1.txt")
            CSheetRange(1) = UBound(QuickLoad)

            XMLReaderAuto("CSheet4.txt", "Material_x0020_Properties_x0020_-_x0020_Concrete", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet4.txt")
            CSheetRange(4) = UBound(QuickLoad)

            XMLReaderAuto("CSheet5.txt", "Frame_x0020_Sections", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet5.txt")
            CSheetRange(5) = UBound(QuickLoad)

            ' With no more than one line in CSheet3, CSheet6 and CSheet7 are not rewritten, and
            ' CSheetRange(7) keeps whatever value it already had.
            If CSheetRange(3) > 0 Then

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de columnas..."
                ' Refresh repaints the form immediately, so the status text is visible before the
                ' blocking extraction call that follows on the same thread.
                FormularioPpal.Refresh()
                ' Only the file is written here; this reader does not store a line count for
                ' CSheet6 in CSheetRange(6).
                XMLReaderAuto("CSheet6.txt", "Column_x0020_Design_x0020_Forces", System.IO.Path.GetFullPath(File1.FileName), "")

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet7.txt", "Concrete_x0020_Column_x0020_Summary", System.IO.Path.GetFullPath(File1.FileName), "")

                QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet7.txt")
                CSheetRange(7) = UBound(QuickLoad)

            End If
            ' Assigned even when the column branch was skipped, so the path can name a CSheet6
            ' left by an earlier import or a file that does not exist.
            BeamsModule.EtabsBeamDesignFile = SysVar(10) & "CSheet6.txt"

            XMLReaderAuto("WSheet1.txt", "Shell_x0020_Assignments_x0020_-_x0020_Pier_x002F_Spandrel", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet1.txt")
            WSheetRange(1) = UBound(QuickLoad)

            XMLReaderAuto("WSheet2.txt", "Shell_x0020_Sections_x0020_-_x0020_Wall", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet2.txt")
            WSheetRange(2) = UBound(QuickLoad)

            XMLReaderAuto("WSheet3.txt", "Shell_x0020_Assignments_x0020_-_x0020_Sections", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet3.txt")
            WSheetRange(3) = UBound(QuickLoad)

            XMLReaderAuto("WSheet4.txt", "Wall_x0020_Connectivity", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet4.txt")
            WSheetRange(4) = UBound(QuickLoad)

            ' The wall design tables follow the same gate as the columns, keyed on WSheet4. The
            ' line counts of WSheet5 and WSheet6 are never stored.
            If WSheetRange(4) > 0 Then

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet5.txt", "Pier_x0020_Design_x0020_Forces", System.IO.Path.GetFullPath(File1.FileName), "")

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet6.txt", "Shear_x0020_Wall_x0020_Pier_x0020_Summary", System.IO.Path.GetFullPath(File1.FileName), "")

            End If

        Catch ex As Exception
            ' Any failure to extract or read a sheet ends the import. Sheets already written stay
            ' on disk, and range entries already assigned keep their new values.
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & ex.Message & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Exit Sub
        End Try

        ' Failures from here on are only logged; the title, level controls and CurrentUndo_Col are not
        ' updated.
        Try

            ' The same nine factors are set by all three readers. They are assigned before the
            ' report call, so anything it reads from Unidades sees these values rather than those
            ' from an earlier import.
            Unidades(1) = 1.0
            Unidades(2) = 1.0 / 10000.0
            Unidades(3) = 1000.0
            Unidades(4) = 1.0 / 100.0
            Unidades(5) = 100.0
            Unidades(6) = 1.0 / 100.0
            Unidades(7) = 10.0
            Unidades(8) = 100.0
            Unidades(9) = 1.0

            ReporteEtabs1318()

            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

            Settings.Niveles1.Enabled = True
            Settings.Niveles2.Enabled = True

            ' Reached only when the report and the control updates above all succeed.
            CurrentUndo_Col = 0

        Catch ex As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & ex.Message & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as ETABS1317DataExtractionXML but with other table names and a longer separator.
    ''' It also has no second Try, so errors after extraction reach the caller.
    ''' </summary>
    Public Sub ETABS18DataExtractionXML(File1)    'Lee los archivos .xml y crea los archivos del programa(.txt) con la informacion del proyecto

        Dim QuickLoad

        ' Differs from the other two readers, which pass "Design_x0020_Forces"; the value is
        ' handed to XMLReaderAuto for each structural table.
        Dim separator As String = "Design_x0020_Forces_x0020_-_x0020"

        Try

            ' Joint data comes from a point connectivity table here, not from a joint coordinates
            ' table.
            XMLReaderAuto("CSheet2.txt", "Point_x0020_Object_x0020_Connectivity", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet2.txt")
            CSheetRange(2) = UBound(QuickLoad)

            XMLReaderAuto("CSheet3.txt", "Column_x0020_Object_x0020_Connectivity", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet3.txt")
            CSheetRange(3) = UBound(QuickLoad)

            XMLReaderAuto("CSheet1.txt", "Frame_x0020_Assignments_x0020_-_x0020_Local_x0020_Axes", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet1.txt")
            CSheetRange(1) = UBound(QuickLoad)

            XMLReaderAuto("CSheet4.txt", "Material_x0020_Properties_x0020_-_x0020_Concrete_x0020_Data", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet4.txt")
            CSheetRange(4) = UBound(QuickLoad)

            ' Frame sections are split across three tables, each written to its own CSheet5.x file
            ' instead of a single CSheet5.
            XMLReaderAuto("CSheet5.1.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Concrete_x0020_Circle", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet5.1.txt")
            ' CSheetRange(5) is added to, not assigned, and is not cleared first. With files of 3
            ' lines, 5 lines and 0 lines, the upper bounds are 2, 4 and -1, so 6 is added to its
            ' current value. The -1 is skipped by the "> 0" test.
            If (UBound(QuickLoad)) > 0 Then CSheetRange(5) += (UBound(QuickLoad))

            XMLReaderAuto("CSheet5.2.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Concrete_x0020_Rectangular", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet5.2.txt")
            If (UBound(QuickLoad)) > 0 Then CSheetRange(5) += (UBound(QuickLoad))

            XMLReaderAuto("CSheet5.3.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Section_x0020_Designer", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet5.3.txt")
            If (UBound(QuickLoad)) > 0 Then CSheetRange(5) += (UBound(QuickLoad))

            ' Same gate as in the first reader: the column design tables are read only when
            ' CSheet3 has more than one line.
            If CSheetRange(3) > 0 Then

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de columnas..."
                FormularioPpal.Refresh()
                ' As in the first reader, CSheetRange(6) is not updated from this file.
                XMLReaderAuto("CSheet6.txt", "Design_x0020_Forces_x0020_-_x0020_Columns", System.IO.Path.GetFullPath(File1.FileName), "")

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet7.txt", "Concrete_x0020_Column_x0020_Design_x0020_Summary", System.IO.Path.GetFullPath(File1.FileName), "")

                QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet7.txt")
                CSheetRange(7) = UBound(QuickLoad)

            End If
            ' Set regardless of the branch above, as in the first reader.
            BeamsModule.EtabsBeamDesignFile = SysVar(10) & "CSheet6.txt"

            ' Wall data is taken from area-assignment tables, but the sheets are written to the
            ' same WSheet1 to WSheet4 files, so later steps read them by the same names.
            XMLReaderAuto("WSheet1.txt", "Area_x0020_Assignments_x0020_-_x0020_Pier_x0020_Labels", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet1.txt")
            WSheetRange(1) = UBound(QuickLoad)

            XMLReaderAuto("WSheet2.txt", "Wall_x0020_Property_x0020_Definitions_x0020_-_x0020_Specified", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet2.txt")
            WSheetRange(2) = UBound(QuickLoad)

            XMLReaderAuto("WSheet3.txt", "Area_x0020_Assignments_x0020_-_x0020_Section_x0020_Properties", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet3.txt")
            WSheetRange(3) = UBound(QuickLoad)

            XMLReaderAuto("WSheet4.txt", "Wall_x0020_Object_x0020_Connectivity", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "WSheet4.txt")
            WSheetRange(4) = UBound(QuickLoad)

            ' Wall design tables depend on WSheet4 having more than one line; their line counts
            ' are not kept.
            If WSheetRange(4) > 0 Then

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet5.txt", "Design_x0020_Forces_x0020_-_x0020_Piers", System.IO.Path.GetFullPath(File1.FileName), "")

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet6.txt", "Shear_x0020_Wall_x0020_Pier_x0020_Design_x0020_Summary", System.IO.Path.GetFullPath(File1.FileName), "")

            End If

        Catch ex As Exception
            ' Only extraction failures are caught. Everything from the unit factors onward runs
            ' outside any Try in this method.
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & ex.Message & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Exit Sub
        End Try

        ' An exception from here, including one from ReporteEtabs1318, propagates to the caller.
        ' The status label then stays at its last message and CurrentUndo_Col is not reset.
        Unidades(1) = 1.0
        Unidades(2) = 1.0 / 10000.0
        Unidades(3) = 1000.0
        Unidades(4) = 1.0 / 100.0
        Unidades(5) = 100.0
        Unidades(6) = 1.0 / 100.0
        Unidades(7) = 10.0
        Unidades(8) = 100.0
        Unidades(9) = 1.0

        ' Shares the report routine with the other readers, so the sheet files written above must
        ' keep the same names.
        ReporteEtabs1318()

        FormularioPpal.ColumnStatusLabel.Text = "Listo"
        FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

        Settings.Niveles1.Enabled = True
        Settings.Niveles2.Enabled = True

        CurrentUndo_Col = 0

    End Sub

    ''' <summary>
    ''' Reads only column tables. No WSheet file is written and WSheetRange keeps its earlier
    ''' values, so the report runs with wall counts from any previous import.
    ''' </summary>
    Public Sub SAP22DataExtractionXML(File1)    'Lee los archivos .xml y crea los archivos del programa(.txt) con la informacion del proyecto

        Dim QuickLoad

        ' Same separator value as the first reader.
        Dim separator As String = "Design_x0020_Forces"

        Try

            XMLReaderAuto("CSheet2.txt", "Joint_x0020_Coordinates", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet2.txt")
            CSheetRange(2) = UBound(QuickLoad)

            ' Frame connectivity feeds CSheet3, which gates the design-table reads below just as
            ' column connectivity does in the other readers.
            XMLReaderAuto("CSheet3.txt", "Connectivity_x0020_-_x0020_Frame", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet3.txt")
            CSheetRange(3) = UBound(QuickLoad)

            XMLReaderAuto("CSheet1.txt", "Frame_x0020_Local_x0020_Axes", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet1.txt")
            CSheetRange(1) = UBound(QuickLoad)

            XMLReaderAuto("CSheet4.txt", "Material_x0020_Properties", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet4.txt")
            CSheetRange(4) = UBound(QuickLoad)

            XMLReaderAuto("CSheet5.txt", "Frame_x0020_Section_x0020_Properties", System.IO.Path.GetFullPath(File1.FileName), separator)

            QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet5.txt")
            CSheetRange(5) = UBound(QuickLoad)

            ' Design tables are read only when CSheet3 has more than one line; otherwise
            ' CSheetRange(6) and CSheetRange(7) keep their earlier values.
            If CSheetRange(3) > 0 Then

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet6.txt", "Design_x0020_Forces_x0020_For_x0020_Columns", System.IO.Path.GetFullPath(File1.FileName), "")

                QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet6.txt")
                ' This reader, unlike the other two, records the CSheet6 line count. It also never
                ' sets BeamsModule.EtabsBeamDesignFile, which keeps its earlier value.
                CSheetRange(6) = UBound(QuickLoad)

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet7.txt", "Concrete_x0020_Design_x0020_1_x0020_-_x0020_Column", System.IO.Path.GetFullPath(File1.FileName), "")

                QuickLoad = System.IO.File.ReadAllLines(SysVar(10) & "CSheet7.txt")
                CSheetRange(7) = UBound(QuickLoad)

            End If

        Catch ex As Exception
            ' As in the other readers, a failure here skips the unit factors, the report and the
            ' reset of CurrentUndo_Col.
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & ex.Message & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Exit Sub
        End Try

        ' Same factors as the other readers, set with no surrounding Try, so a later exception
        ' reaches the caller.
        Unidades(1) = 1.0
        Unidades(2) = 1.0 / 10000.0
        Unidades(3) = 1000.0
        Unidades(4) = 1.0 / 100.0
        Unidades(5) = 100.0
        Unidades(6) = 1.0 / 100.0
        Unidades(7) = 10.0
        Unidades(8) = 100.0
        Unidades(9) = 1.0

        ReporteEtabs1318()

        FormularioPpal.ColumnStatusLabel.Text = "Listo"
        FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

        ' Enabled only after the report returns without error.
        Settings.Niveles1.Enabled = True
        Settings.Niveles2.Enabled = True

        CurrentUndo_Col = 0

    End Sub

#End Region

End Module
