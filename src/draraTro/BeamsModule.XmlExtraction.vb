' Pulls beam-related tables out of an exported structural model XML file into numbered text sheets
' in the folder held in SysVar(10), then builds the beam report and opens the beam plan. Each of
' the three subs writes each sheet with XMLReaderAuto before reading it back, and two of them read
' every sheet back to store its last line index in CSheetRange. The subs differ in the table names
' they request, in the distance string and in which sheets they read back. They share module state
' (CSheetRange, Unidades, EtabsBeamDesignFile) and the main form. The report step runs only if
' every extraction step succeeded.
Imports System.IO
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics



Partial Module BeamsModule

    ''' <summary>
    ''' Full path of BSheet6.txt inside the SysVar(10) folder; all three subs set it once sheet 6
    ''' has been written.
    ''' </summary>
    Public EtabsBeamDesignFile As String

    ''' <summary>
    ''' File1 is late-bound, so any object with a FileName property works; its path is resolved with
    ''' Path.GetFullPath before every XMLReaderAuto call.
    ''' </summary>
    Public Sub ETABS1317BeamsDataExtractionXML(File1)
        Dim BSheet3A
        ' Passed to XMLReaderAuto for sheets 2 to 5 only; sheets 6 and 7 get an empty string
        ' instead.
        Dim distance As String = "Design_x0020_Forces"
        Try 'vigas tramo
            ' Each sheet must be written by XMLReaderAuto before File.ReadAllLines opens it, or
            ' the read throws and the catch below ends the sub.
            XMLReaderAuto("BSheet2.txt", "Joint_x0020_Coordinates", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet2.txt")
            ' UBound of the line array is the line count minus one, so a 5-line sheet stores 4 and
            ' an empty sheet stores -1.
            CSheetRange(2) = UBound(BSheet3A, 1)

            XMLReaderAuto("BSheet3.txt", "Beam_x0020_Connectivity", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet3.txt")
            CSheetRange(3) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet4.txt", "Material_x0020_Properties_x0020_-_x0020_Concrete", Path.GetFullPath(File1.FileName), distance)

            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet4.txt")
            CSheetRange(4) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet5.txt", "Frame_x0020_Sections", Path.GetFullPath(File1.FileName), distance)

            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet5.txt")
            CSheetRange(5) = UBound(BSheet3A, 1)
            FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de vigas..."
            ' Repaints the form so the new status text is visible while the following extractions
            ' run on the same thread.
            FormularioPpal.Refresh()
            XMLReaderAuto("BSheet6.txt", "Beam_x0020_Design_x0020_Forces", Path.GetFullPath(File1.FileName), "")
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet6.txt")
            CSheetRange(6) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet7.txt", "Concrete_x0020_Beam_x0020_Summary", Path.GetFullPath(File1.FileName), "")
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet7.txt")
            CSheetRange(7) = UBound(BSheet3A, 1)
            ' Assigned only after sheets 6 and 7 were both written and read back.
            EtabsBeamDesignFile = SysVar(10) & "BSheet6.txt"
        Catch err As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & err.Message & vbCrLf)
            Exit Sub
        End Try
        'se define un matriz para hallar rapidamente las unidades
        Unidades(1) = 1
        ' Same nine factors are written in all three subs, so a change here has to be repeated in
        ' each.
        Unidades(2) = 0.0001
        Unidades(3) = 1000
        Unidades(4) = 0.01
        Unidades(5) = 100
        Unidades(6) = 0.01
        Unidades(7) = 10
        Unidades(8) = 100
        Unidades(9) = 1
        ' Runs only after all sheets were extracted; a failure here is logged but the sub does not
        ' exit early.
        Try
            'Lectura de nuevo archivo txt
            ReporteVigasEtabs1318()
            ' Calls the click handler directly, passing the ribbon item as sender, to reuse its
            ' plan-view behaviour.
            FormularioPpal.Extender_Zoom_PlantaVigas_Click(FormularioPpal.RibbonZextBeam, EventArgs.Empty)
            FormularioPpal.Consola.AppendText("Para agregar vigas use la planta. Seleccione los tramos que conforman una viga y a continuación presione 'unir' haciendo click derecho sobre la planta" & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
            ' Reached only if the report and plan steps did not throw; otherwise the form title
            ' and LastSave keep their earlier values.
            FormularioPpal.LastSave(2) = "archivo"
        Catch err As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & err.Message & vbCrLf)
        End Try
    End Sub

#Region "Lectura archivo txt"

    ''' <summary>
    ''' Follows the same steps as ETABS1317BeamsDataExtractionXML but asks for different table names
    ''' and a longer distance string.
    ''' </summary>
    Public Sub ETABS18BeamsDataExtractionXML(File1)
        Dim BSheet3A
        ' This string differs from the one used by the other two subs; it is passed only with
        ' sheets 2 to 5.
        Dim distance As String = "Design_x0020_Forces_x0020_-_x0020"
        Try
            XMLReaderAuto("BSheet2.txt", "Point_x0020_Object_x0020_Connectivity", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet2.txt")
            CSheetRange(2) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet3.txt", "Beam_x0020_Object_x0020_Connectivity", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet3.txt")
            CSheetRange(3) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet4.txt", "Material_x0020_Properties_x0020_-_x0020_Concrete_x0020_Data", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet4.txt")

            CSheetRange(4) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet5.txt", "Frame_x0020_Section_x0020_Property_x0020_Definitions_x0020_-_x0020_Concrete_x0020_Rectangular", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet5.txt")

            CSheetRange(5) = UBound(BSheet3A, 1)
            FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de vigas..."
            FormularioPpal.Refresh()

            ' Sheets 6 and 7 are not read back here, so CSheetRange(6) and CSheetRange(7) keep
            ' whatever values they held before.
            XMLReaderAuto("BSheet6.txt", "Design_x0020_Forces_x0020_-_x0020_Beams", Path.GetFullPath(File1.FileName), "")
            ' Set before sheet 7 is extracted, so if that step throws the field already points at
            ' the new sheet 6 even though the sub exits.
            EtabsBeamDesignFile = SysVar(10) & "BSheet6.txt"

            XMLReaderAuto("BSheet7.txt", "Concrete_x0020_Beam_x0020_Design_x0020_Summary", Path.GetFullPath(File1.FileName), "")
        Catch err As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & err.Message & vbCrLf)
            Exit Sub
        End Try

        'se define un matriz para hallar rapidamente las unidades
        Unidades(1) = 1
        Unidades(2) = 0.0001
        Unidades(3) = 1000
        Unidades(4) = 0.01
        Unidades(5) = 100
        Unidades(6) = 0.01
        Unidades(7) = 10
        Unidades(8) = 100
        Unidades(9) = 1
        Try
            'Lectura de nuevo archivo txt
            ReporteVigasEtabs1318()
            FormularioPpal.Extender_Zoom_PlantaVigas_Click(FormularioPpal.RibbonZextBeam, EventArgs.Empty)
            FormularioPpal.Consola.AppendText("Para agregar vigas use la planta. Seleccione los tramos que conforman una viga y a continuación presione 'unir' haciendo click derecho sobre la planta" & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
            FormularioPpal.LastSave(2) = "archivo"
        Catch err As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & err.Message & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the other two subs with its own table names; like
    ''' ETABS18BeamsDataExtractionXML it reads back only sheets 2 to 5.
    ''' </summary>
    Public Sub SAP22BeamsDataExtraction(File1)
        Dim BSheet3A
        Dim distance As String = "Design_x0020_Forces"
        Try
            XMLReaderAuto("BSheet2.txt", "Joint_x0020_Coordinates", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet2.txt")

            CSheetRange(2) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet3.txt", "Connectivity_x0020_-_x0020_Frame", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet3.txt")

            CSheetRange(3) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet4.txt", "Material_x0020_Properties", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet4.txt")
            CSheetRange(4) = UBound(BSheet3A, 1)
            XMLReaderAuto("BSheet5.txt", "Frame_x0020_Section_x0020_Properties", Path.GetFullPath(File1.FileName), distance)
            BSheet3A = File.ReadAllLines(SysVar(10) & "BSheet5.txt")

            CSheetRange(5) = UBound(BSheet3A, 1)
            FormularioPpal.ColumnStatusLabel.Text = "Obteniendo solicitaciones de vigas..."
            FormularioPpal.Refresh()

            ' Sheets 6 and 7 are both written before EtabsBeamDesignFile is set, and neither is
            ' read back for CSheetRange.
            XMLReaderAuto("BSheet6.txt", "Design_x0020_Forces_x0020_For_x0020_Beams", Path.GetFullPath(File1.FileName), "")
            XMLReaderAuto("BSheet7.txt", "Concrete_x0020_Design_x0020_2_x0020_-_x0020_Beam", Path.GetFullPath(File1.FileName), "")
            EtabsBeamDesignFile = SysVar(10) & "BSheet6.txt"
        Catch err As Exception
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al leer el archivo " & err.Message & vbCrLf)
            Exit Sub
        End Try

        'se define un matriz para hallar rapidamente las unidades
        Unidades(1) = 1
        Unidades(2) = 0.0001
        Unidades(3) = 1000
        Unidades(4) = 0.01
        Unidades(5) = 100
        Unidades(6) = 0.01
        Unidades(7) = 10
        Unidades(8) = 100
        Unidades(9) = 1
        ' ReporteVigasEtabs1318 is used for this sub as well, so it receives the sheets this sub
        ' wrote under the same file names.
        Try
            'Lectura de nuevo archivo txt
            ReporteVigasEtabs1318()
            FormularioPpal.Extender_Zoom_PlantaVigas_Click(FormularioPpal.RibbonZextBeam, EventArgs.Empty)
            FormularioPpal.Consola.AppendText("Para agregar vigas use la planta. Seleccione los tramos que conforman una viga y a continuación presione 'unir' haciendo click derecho sobre la planta" & vbCrLf)
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Text = "[Nuevo proyecto] alvenex CL"
            FormularioPpal.LastSave(2) = "archivo"
        Catch err As Exception
            ' The status is reset to "Listo" on failure, while the form title and LastSave stay
            ' unchanged if the error came before them.
            FormularioPpal.ColumnStatusLabel.Text = "Listo"
            FormularioPpal.Consola.AppendText("Error al organizar la información " & err.Message & vbCrLf)
        End Try
    End Sub

#End Region


End Module
