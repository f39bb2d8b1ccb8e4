' Pulls the tables needed for column and wall checks out of an exported model XML file one table
' at a time, writes each to a text file in the SysVar(10) folder, and stores the last line index
' of each text file in CSheetRange or WSheetRange. Two entry points do this for two export layouts
' that name the same tables differently. Both follow the same order: column-side tables first,
' then column forces and summaries only if column connectivity has rows, then wall-side tables,
' then wall forces and summaries only if wall connectivity has rows. After all reads succeed, both
' set the same fixed Unidades factors, call ReporteEtabs1318, and reset the form title, level
' controls and CurrentUndo. Any read failure stops the run before the factors and report step.
Partial Module DataRCB

    ''' <summary>
    ''' Handles the older table names. File1 is late bound, and only its FileName is used, made
    ''' absolute with Path.GetFullPath on every call. The tablas string is passed to each structural
    ''' table read, while the force and summary reads pass an empty string instead.
    ''' </summary>
    Public Sub ETABS1317DataExtractionXML(File1)
        ' SX1 is reused for every text file, and only its upper bound is kept, so the lines
        ' themselves are dropped after each read.
        Dim SX1
        Dim tablas As String = "Design_x0020_Forces"
        'Leer Sheets con datos
        Try
            'Lectura Coordenadas
            XMLReaderAuto("CSheet2.txt", "Joint_x0020_Coordinates", IO.Path.GetFullPath(File1.FileName), tablas)
            ' Each XMLReaderAuto call names a table by its XML-encoded element name, where _x0020_
            ' stands for a space. The text file named in its first argument is then read back from
            ' the SysVar(10) folder. UBound of the line array is the line count minus one, so a
            ' 120-line text file stores 119, a one-line text file stores 0 and an empty one stores
            ' -1.
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet2.txt")
            CSheetRange(2) = UBound(SX1)

            'lectura conectividad. convertido a txt y luego leido
            XMLReaderAuto("CSheet3.txt", "Column_x0020_Connectivity", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet3.txt")
            ' CSheetRange(3) decides below whether column forces are fetched, so this read must
            ' come before that block.
            CSheetRange(3) = UBound(SX1)
            'lectura frame
            XMLReaderAuto("CSheet1.txt", "Frame_x0020_Assignments_x0020_-_x0020_Local_x0020_Axes", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet1.txt")
            CSheetRange(1) = UBound(SX1)

            'lectura materiales
            XMLReaderAuto("CSheet4.txt", "Material_x0020_Properties_x0020_-_x0020_Concrete", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet4.txt")
            CSheetRange(4) = UBound(SX1)

            'exportar secciones
            XMLReaderAuto("CSheet5.txt", "Frame_x0020_Sections", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet5.txt")
            CSheetRange(5) = UBound(SX1)
            'lectura de u/f de columnas
            If CSheetRange(3) > 0 Then
                ' This block is reached only when the connectivity text file has at least two
                ' lines. Otherwise CSheetRange(6) and (7) keep whatever values they held before
                ' this call. Refresh repaints the form at once, so the status text shows before
                ' the next read runs on the same thread.
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet6.txt", "Column_x0020_Design_x0020_Forces", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet6.txt")
                CSheetRange(6) = UBound(SX1)
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet7.txt", "Concrete_x0020_Column_x0020_Summary", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet7.txt")
                CSheetRange(7) = UBound(SX1)
            End If

            ' The path is set even when the column block above was skipped, so it may name a text
            ' file this run did not write.
            EtabsBeamDesignFile = SysVar(10) & "CSheet6.txt"

            ' Wall tables follow the same pattern, going into WSheetRange with the same tablas
            ' argument.
            XMLReaderAuto("WSheet1.txt", "Shell_x0020_Assignments_x0020_-_x0020_Pier_x002F_Spandrel", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet1.txt")
            WSheetRange(1) = UBound(SX1)

            XMLReaderAuto("WSheet2.txt", "Shell_x0020_Sections_x0020_-_x0020_Wall", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet2.txt")
            WSheetRange(2) = UBound(SX1)

            XMLReaderAuto("WSheet3.txt", "Shell_x0020_Assignments_x0020_-_x0020_Sections", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet3.txt")
            WSheetRange(3) = UBound(SX1)

            XMLReaderAuto("WSheet4.txt", "Wall_x0020_Connectivity", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet4.txt")
            ' WSheetRange(4) controls the wall force and summary reads below, in the same way that
            ' CSheetRange(3) controls the column ones.
            WSheetRange(4) = UBound(SX1)

            If WSheetRange(4) > 0 Then
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet5.txt", "Pier_x0020_Design_x0020_Forces", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet5.txt")
                WSheetRange(5) = UBound(SX1)

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet6.txt", "Shear_x0020_Wall_x0020_Pier_x0020_Summary", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet6.txt")
                WSheetRange(6) = UBound(SX1)
            End If
        Catch ex As Exception
            ' Any exception from a table conversion or a text file read ends the sub here. The
            ' ranges already stored stay in place, and the units, report and reset steps are
            ' skipped.
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & ex.Message & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Exit Sub
        End Try

        ' The nine Unidades factors are fixed constants, identical in both subs. They are assigned
        ' before ReporteEtabs1318 runs, so anything that call reads from Unidades sees these
        ' values.
        Try
            'Obtener unidades
            Unidades(1) = 1
            Unidades(2) = 0.0001
            Unidades(3) = 1000
            Unidades(4) = 0.01
            Unidades(5) = 100  'T/m
            Unidades(6) = 0.01 'T/m
            Unidades(7) = 10
            Unidades(8) = 100
            Unidades(9) = 1

            ' The report step runs only after every text file was read without error. If it
            ' throws, the catch below logs the message, but the level controls stay as they were
            ' and CurrentUndo is not reset.
            ReporteEtabs1318()
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

            ' These resets happen only after ReporteEtabs1318 returns without an exception.
            Settings.Niveles1.Enabled = True
            Settings.Niveles2.Enabled = True
            CurrentUndo = 0
            Exit Sub
        Catch ex As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & ex.Message & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' This sub has the same flow as the one above but handles the newer export's table names.
    ''' Coordinates come from point connectivity here. Section data is split over three tables
    ''' instead of one, written to CSheet5.1, 5.2 and 5.3 and summed into CSheetRange(5).
    ''' </summary>
    Public Sub ETABS18DataExtractionXML(File1)
        Dim SX1
        'Leer Sheets con datos
        Dim tablas As String = "Design_x0020_Forces_x0020_-_x0020"

        Try
            'Lectura Coordenadas
            XMLReaderAuto("CSheet2.txt", "Point_x0020_Object_x0020_Connectivity", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet2.txt")
            CSheetRange(2) = UBound(SX1)
            'lectura conectividad. convertido a txt y luego leido
            XMLReaderAuto("CSheet3.txt", "Column_x0020_Object_x0020_Connectivity", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet3.txt")
            CSheetRange(3) = UBound(SX1)
            'lectura frame
            XMLReaderAuto("CSheet1.txt", "Frame_x0020_Assignments_x0020_-_x0020_Local_x0020_Axes", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet1.txt")
            CSheetRange(1) = UBound(SX1)

            'lectura materiales
            XMLReaderAuto("CSheet4.txt", "Material_x0020_Properties_x0020_-_x0020_Concrete_x0020_Data", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet4.txt")
            CSheetRange(4) = UBound(SX1)
            'exportar secciones
            XMLReaderAuto("CSheet5.1.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Concrete_x0020_Circle", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet5.1.txt")
            ' Section data comes from three tables here, and CSheetRange(5) is cleared and then
            ' adds up their last-line indexes. Files of 4, 6 and 1 lines add 3 +
            ' 5 + 0 = 8. A one-line or empty file adds nothing.
            CSheetRange(5) = 0
            If UBound(SX1) > 0 Then CSheetRange(5) = CSheetRange(5) + UBound(SX1)
            XMLReaderAuto("CSheet5.2.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Concrete_x0020_Rectangular", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet5.2.txt")
            If UBound(SX1) > 0 Then CSheetRange(5) = CSheetRange(5) + UBound(SX1)
            XMLReaderAuto("CSheet5.3.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Section_x0020_Designer", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet5.3.txt")
            If UBound(SX1) > 0 Then CSheetRange(5) = CSheetRange(5) + UBound(SX1)
            'lectura de u/f de columnas
            If CSheetRange(3) > 0 Then
                ' As in the older sub, column forces and the design summary are read only when
                ' column connectivity has at least two lines. These two reads pass an empty string
                ' instead of tablas.
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet6.txt", "Design_x0020_Forces_x0020_-_x0020_Columns", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet6.txt")
                CSheetRange(6) = UBound(SX1)
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de columnas..."
                FormularioPpal.Refresh()
                XMLReaderAuto("CSheet7.txt", "Concrete_x0020_Column_x0020_Design_x0020_Summary", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "CSheet7.txt")
                CSheetRange(7) = UBound(SX1)
            End If

            ' This path is set unconditionally, as in the older sub, whether or not the column
            ' block ran.
            EtabsBeamDesignFile = SysVar(10) & "CSheet6.txt"

            XMLReaderAuto("WSheet1.txt", "Area_x0020_Assignments_x0020_-_x0020_Pier_x0020_Labels", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet1.txt")
            WSheetRange(1) = UBound(SX1)

            XMLReaderAuto("WSheet2.txt", "Wall_x0020_Property_x0020_Definitions_x0020_-_x0020_Specified", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet2.txt")
            WSheetRange(2) = UBound(SX1)

            XMLReaderAuto("WSheet3.txt", "Area_x0020_Assignments_x0020_-_x0020_Section_x0020_Properties", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet3.txt")
            WSheetRange(3) = UBound(SX1)

            XMLReaderAuto("WSheet4.txt", "Wall_x0020_Object_x0020_Connectivity", IO.Path.GetFullPath(File1.FileName), tablas)
            SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet4.txt")
            WSheetRange(4) = UBound(SX1)

            ' Wall forces and the summary are read only when wall connectivity has at least two
            ' lines. Otherwise WSheetRange(5) and (6) are left untouched.
            If WSheetRange(4) > 0 Then
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet5.txt", "Design_x0020_Forces_x0020_-_x0020_Piers", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet5.txt")
                WSheetRange(5) = UBound(SX1)
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de muros..."
                FormularioPpal.Refresh()
                XMLReaderAuto("WSheet6.txt", "Shear_x0020_Wall_x0020_Pier_x0020_Design_x0020_Summary", IO.Path.GetFullPath(File1.FileName), "")
                SX1 = IO.File.ReadAllLines(SysVar(10) & "WSheet6.txt")
                WSheetRange(6) = UBound(SX1)
            End If

        Catch ex As Exception
            ' A failed read stops here, before the units and report steps, exactly as in the older
            ' sub.
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & ex.Message & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            Exit Sub
        End Try

        ' The unit factors and finishing steps match the older sub line for line, so a change to
        ' one should be mirrored in the other.
        Try
            'Obtener unidades
            Unidades(1) = 1
            Unidades(2) = 0.0001
            Unidades(3) = 1000
            Unidades(4) = 0.01
            Unidades(5) = 100  'T/m
            Unidades(6) = 0.01 'T/m
            Unidades(7) = 10
            Unidades(8) = 100
            Unidades(9) = 1

            ReporteEtabs1318()
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"

            Settings.Niveles1.Enabled = True
            Settings.Niveles2.Enabled = True
            CurrentUndo = 0
            Exit Sub
        Catch ex As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & ex.Message & vbCrLf)
        End Try
    End Sub

End Module
