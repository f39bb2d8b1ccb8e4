' Pulls several tables out of an XML file: each XMLReaderAuto call writes one table to a text file
' in the folder held in SysVar(10), and the file is read back so that its last line index is
' stored in the matching CSheetRange slot. The column-forces and column-design tables are read
' only when the connectivity table has more than one line. After that, the unit factors in
' Unidades are set, ReporteEtabs1318 runs, and the form is reset for a new project. A failure
' while reading stops the routine, while a failure afterwards is only logged.
Partial Module DataRCB
    Public Sub SAP22DataExtractionXML(File1)
        Dim xmlElement As String
        xmlElement = "Design_x0020_Forces"

        Dim StrCSheet

        Try
            XMLReaderAuto("CSheet2.txt", "Joint_x0020_Coordinates", System.IO.Path.GetFullPath(File1.FileName), xmlElement)
            StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet2.txt")
            ' UBound on the lines array gives the line count minus one, so a 5-line file stores 4
            ' and an empty file stores -1.
            CSheetRange(2) = UBound(StrCSheet, 1)


            XMLReaderAuto("CSheet3.txt", "Connectivity_x0020_-_x0020_Frame", System.IO.Path.GetFullPath(File1.FileName), xmlElement)
            StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet3.txt")
            CSheetRange(3) = UBound(StrCSheet, 1)


            ' The slot index follows the file name, not the order of the calls, so CSheetRange(1)
            ' is filled third.
            XMLReaderAuto("CSheet1.txt", "Frame_x0020_Local_x0020_Axes", System.IO.Path.GetFullPath(File1.FileName), xmlElement)
            StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet1.txt")
            CSheetRange(1) = UBound(StrCSheet, 1)


            XMLReaderAuto("CSheet4.txt", "Material_x0020_Properties", System.IO.Path.GetFullPath(File1.FileName), xmlElement)
            StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet4.txt")
            CSheetRange(4) = UBound(StrCSheet, 1)

            XMLReaderAuto("CSheet5.txt", "Frame_x0020_Section_x0020_Properties", System.IO.Path.GetFullPath(File1.FileName), xmlElement)
            StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet5.txt")
            CSheetRange(5) = UBound(StrCSheet, 1)


            ' A value above 0 means CSheet3.txt has at least two lines.
            If CSheetRange(3) > 0 Then
                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de columnas..."
                FormularioPpal.Refresh()

                ' Both column tables pass an empty string as the last argument instead of
                ' xmlElement.
                XMLReaderAuto("CSheet6.txt", "Design_x0020_Forces_x0020_For_x0020_Columns", System.IO.Path.GetFullPath(File1.FileName), "")
                StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet6.txt")
                CSheetRange(6) = UBound(StrCSheet, 1)

                FormularioPpal.ColumnStatusLabel.Text = "Obteniendo diseños de columnas..."
                FormularioPpal.Refresh()

                XMLReaderAuto("CSheet7.txt", "Concrete_x0020_Design_x0020_1_x0020_-_x0020_Column", System.IO.Path.GetFullPath(File1.FileName), "")
                StrCSheet = System.IO.File.ReadAllLines(SysVar(10) & "CSheet7.txt")
                CSheetRange(7) = UBound(StrCSheet, 1)

            End If


        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & ex.Message & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"

            ' Leaving here skips the unit setup and ReporteEtabs1318, so CSheetRange keeps only
            ' the slots filled before the failure.
            Exit Sub

        End Try

        Try

            ' All nine factors are assigned before ReporteEtabs1318 is called.
            Unidades(1) = 1.0 'mm
            Unidades(2) = 0.0001 'cm2
            Unidades(3) = 1000 'SAP2000 trabaja en mm
            Unidades(4) = 0.01 'Corte
            Unidades(5) = 100 'Constante de torsión
            Unidades(6) = 0.01 'Momento
            Unidades(7) = 10 'Modulo de Elasticidad
            Unidades(8) = 100 'Torsión mm4
            Unidades(9) = 1 'Masa
            ReporteEtabs1318()


            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
            Settings.Niveles1.Enabled = True
            Settings.Niveles2.Enabled = True
            ' The undo counter is reset only when the report step finishes without an exception.
            CurrentUndo = 0

        Catch ex As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & ex.Message & vbCrLf)


        End Try

    End Sub

End Module
