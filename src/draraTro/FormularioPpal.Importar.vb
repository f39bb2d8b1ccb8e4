''' <summary>
''' Importar resultados de análisis (menú Archivo y cinta Inicio > Importar): tablas XML de
''' ETABS 13-17, 18, 19 y 20 y de SAP2000 v22, el modelo .mgt de Midas Gen con su archivo de
''' fuerzas y el reporte de texto RCB. Cada importación llena columnas y muros (Av_Vertical,
''' SetColumns) y vigas (DisBeams).
''' </summary>
Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    'Versión de las tablas XML: 17 (ETABS 13-17), 18, 19, 20 (ETABS) o 22 (SAP2000)
    Private Sub ImportarXML_Click(sender As Object, e As EventArgs) Handles Etabs1317.Click, Etabs18.Click, Etabs19.Click, Etabs20.Click, SAP22.Click, RibbonETABS_COL.Click, RibbonETABS_COL19.Click, RibbonSap22.Click
        Dim Dialogo As New OpenFileDialog With {.DefaultExt = "*.xml", .Filter = "xml Files|*.xml"}
        If Dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Version As Integer
        If sender Is Etabs1317 Then
            Version = 17
        ElseIf sender Is Etabs18 Then
            Version = 18
        ElseIf sender Is Etabs19 Then
            Version = 19
        ElseIf sender Is SAP22 Or sender Is RibbonSap22 Then
            Version = 22
        ElseIf sender Is RibbonETABS_COL Then
            ' "ETABS 13-18": las tablas de ETABS 18 nombran los nudos "Point Object Connectivity"
            Version = If(IO.File.ReadAllText(Dialogo.FileName).Contains("Point_x0020_Object_x0020_Connectivity"), 18, 17)
        Else
            ' ETABS 20 y "ETABS 19+": la lectura de vigas de ETABS 20 pasa sola al formato de 19
            Version = 20
        End If
        ImportarXML(Dialogo, Version)
    End Sub

    ''' <summary>Lee columnas y muros, arma Av_Vertical y luego lee las vigas del mismo archivo.</summary>
    Public Sub ImportarXML(Archivo As Object, Version As Integer)
        ColumnsModule.Etabs18 = Version >= 18 And Version <= 20
        ColumnsModule.Etabs19 = Version = 19
        ColumnsModule.Etabs20 = Version = 20
        ColumnsModule.SAP22 = Version = 22
        ' Se empieza un proyecto nuevo: los lectores agregan cada combinación nueva a estas listas
        ' y cuentan las filas de las tablas (SAP2000 no trae muros: sin esto quedarían los del archivo anterior)
        ReDim Col_ComboNames(0) : ReDim Muro_ComboNames(0)
        ReDim CSheetRange(7) : ReDim WSheetRange(6)
        Select Case Version
            Case 17 : ETABS1317DataExtractionXML(Archivo)
            Case 22 : SAP22DataExtractionXML(Archivo)
            Case Else : ETABS18DataExtractionXML(Archivo)
        End Select
        SetColumns()
        Select Case Version
            Case 17 : ETABS1317BeamsDataExtractionXML(Archivo)
            Case 22 : SAP22BeamsDataExtraction(Archivo)
            Case Else : ETABS18BeamsDataExtractionXML(Archivo)
        End Select
        FinImportacion()
    End Sub

    Private Sub Midas19_Click(sender As Object, e As EventArgs) Handles Midas19.Click
        ReporteMidasGen()
        SetColumns()
        FinImportacion()
    End Sub

    Private Sub RCB_Click(sender As Object, e As EventArgs) Handles RCB.Click, RibbonRCB_COL.Click
        Dim Dialogo As New OpenFileDialog With {.DefaultExt = "*.txt", .Filter = "txt Files|*.txt|*.*|*.*"}
        If Dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        ImportarRCB(Dialogo)
    End Sub

    ''' <summary>El reporte RCB trae columnas, muros y vigas en un mismo archivo de texto.</summary>
    Public Sub ImportarRCB(Archivo As Object)
        ReporteRCB_Columnas(Archivo)
        SetColumns()
        LoadBeamsRCB(Archivo)
        FinImportacion()
    End Sub

    'Listas de vigas y paneles tras importar; el proyecto nuevo aún no tiene archivo (Guardar lo pide)
    Private Sub FinImportacion()
        LastSave(1) = Nothing
        RibbonColActual.TextBoxText = ""
        RibbonVigaActual.TextBoxText = ""
        FillVigasCB()
        DisableUndoCol = False
        RefreshAllColumns()
        BeamPlan.Refresh()
    End Sub

End Class
