' Reads the text of chosen XML elements into tab-separated rows on disk, expands five-value
' vectors into eleven comma-separated values, and drives column design by setting controls and
' calling click handlers on the main form and the ColDesign form. XMLReaderAuto writes under the
' folder held in SysVar(10) and, for BSheet6.txt, stores its chunk count in EtabsBeamsSplitCount.
' DesignAllColumns selects each RibbonColActual entry in turn before calling the design handler,
' so that handler works on whichever item is selected. ColocarRefVertical reads the current
' column's Av_Vertical entries at ColumnIndex and applies one bar quantity per typology through
' ColDesign.
Option Explicit On
Imports netDxf
Imports netDxf.Entities
Imports netDxf.Header
Imports netDxf.Tables
Imports System.Text
Imports netDxf.Collections
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System.Math
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports System.Drawing.Text
Imports devDept.CustomControls
Imports System.Windows.Forms.Integration
Imports System.Windows.Forms
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports PdfSharp.Snippets
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry.Intersection
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Information
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports Devcl
Imports SendGrid
Imports SendGrid.Helpers.Mail
Imports AlvenexDatabase
Imports System.Text.Json
Partial Module ColumnsModule
    ''' <summary>
    ''' Each Text node inside an element whose name contains XMLKey is appended with a trailing tab,
    ''' and every matching element start after the first adds a line break, so each match becomes
    ''' one row. Reading stops at the first element whose name contains a non-empty Omitir.
    ''' </summary>
    Public Sub XMLReaderAuto(Source As String, XMLKey As String, File1 As String, Omitir As String)
        ' DTDs are parsed, but with no resolver no external resources are fetched.
        Dim xmlRead2 As XmlReaderSettings = New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Parse, .XmlResolver = Nothing}
        Dim SB(0) As StringBuilder
        Dim Mapear = False
        Dim Primero = False
        Dim Conta As Integer = 0
        Dim Openf As New OpenFileDialog
        Openf.DefaultExt = "*.xml"
        Openf.Filter = "xml Files|*.xml"
        Try
            Dim xmlfile As XmlReader
            xmlfile = XmlReader.Create(File1, xmlRead2)
            ' Truncates the target so that the chunk appends below start from an empty file.
            File.WriteAllText(SysVar(10) & Source, "") 'Limpia o crea el archivo
            SB(0) = New StringBuilder
            Do While (xmlfile.Read())
                Select Case xmlfile.NodeType
                    Case XmlNodeType.Element
                        If InStr(xmlfile.Name, Omitir) > 0 And Omitir <> "" Then Exit Do
                        If InStr(xmlfile.Name, XMLKey) > 0 Then
                            Mapear = True
                            If Primero = False Then
                                Primero = True
                            Else
                                SB(Conta).Append(vbCrLf)
                            End If
                        End If
                    Case XmlNodeType.Text
                        If Mapear = True Then
                            SB(Conta).Append(xmlfile.Value & vbTab)
                            ' Past 50,000,000 characters a new builder starts, so one row can span
                            ' two chunks; Conta ends as the index of the last chunk.
                            If SB(Conta).Length > 50000000 Then
                                ReDim Preserve SB(Conta + 1)
                                SB(Conta + 1) = New StringBuilder
                                Conta = Conta + 1
                            End If
                        End If
                    Case XmlNodeType.EndElement
                        If InStr(xmlfile.Name, XMLKey) > 0 Then Mapear = False
                End Select

            Loop
            ' Appending the chunks in order rebuilds the full text in Source.
            For kk = 0 To Conta
                My.Computer.FileSystem.WriteAllText(SysVar(10) & Source, SB(kk).ToString, True)
            Next
            ' Each chunk is also written alone to Source_0, Source_1 and so on, overwriting
            ' earlier files.
            For kk = 0 To Conta
                My.Computer.FileSystem.WriteAllText(SysVar(10) & Source & "_" & kk, SB(kk).ToString, False)
            Next

            ' Three chunks, for example, store 2 here, the last chunk index.
            If Source = "BSheet6.txt" Then EtabsBeamsSplitCount = Conta
        Catch ex As Exception
            MsgBox("Error al cargar la información" & ex.Message)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Treats Vector(k) to Vector(k+4) as samples 0.25 apart and linearly interpolates them at 0,
    ''' .1, .2, .25, .4, .5, .6, .7, .75, .9 and 1. For values 0,10,20,30,40 the result is
    ''' "0,4,8,10,16,20,24,28,30,36,40".
    ''' </summary>
    Public Function MidasInterpolar(k As Int64, Vector() As String, Mode As Integer) As Object
Inicio:
        Try

            Dim st1 As String
            Dim st2(10) As Double
            st1 = Nothing
            st2(0) = Vector(k)
            st2(1) = (Vector(k + 1) - Vector(k)) / 0.25 * 0.1 + Vector(k)
            st2(2) = (Vector(k + 1) - Vector(k)) / 0.25 * 0.2 + Vector(k)
            st2(3) = Vector(k + 1)
            st2(4) = (Vector(k + 2) - Vector(k + 1)) / 0.25 * 0.15 + Vector(k + 1)
            st2(5) = Vector(k + 2)
            st2(6) = (Vector(k + 3) - Vector(k + 2)) / 0.25 * 0.1 + Vector(k + 2)
            st2(7) = (Vector(k + 3) - Vector(k + 2)) / 0.25 * 0.2 + Vector(k + 2)
            st2(8) = Vector(k + 3)
            st2(9) = (Vector(k + 4) - Vector(k + 3)) / 0.25 * 0.15 + Vector(k + 3)
            st2(10) = Vector(k + 4)
            For kk = 0 To 10
                st1 = st1 & st2(kk) & ","
            Next
            ' Drops the comma left after the last value.
            st1 = st1.Remove(st1.Length - 1)
            MidasInterpolar = st1

        Catch ex As Exception
            ' An out-of-memory message restarts the whole calculation from Inicio. Any other error
            ' is logged and the function returns Nothing.
            If InStr(ex.Message, "OutOfMem") > 0 Then
                GoTo Inicio
            Else
                FormularioPpal.Consola.AppendText("Error al ejecutar la operación(3) " & ex.Message & vbCrLf)
                Exit Function
            End If
        End Try
    End Function
    Public Sub DesignAllColumns()
        Try
            FormularioPpal.MainTab.SelectedIndex = 2
            For k = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                ' Shows progress as position over total, for example "3/12".
                FormularioPpal.ColumnStatusLabel.Text = k + 1 & "/" & FormularioPpal.RibbonColActual.DropDownItems.Count
                ' Repaints so that the label updates while the loop keeps the UI thread busy.
                FormularioPpal.Refresh()
                ' The selection must change before the click call, because that call designs the
                ' selected column.
                FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems.Item(k)
                FormularioPpal.Consola.AppendText("Columna " & FormularioPpal.RibbonColActual.TextBoxText & vbCrLf)
                FormularioPpal.RibbonDisenoColumna_Click(FormularioPpal.RibbonDisenoColumna, EventArgs.Empty)
            Next
            FormularioPpal.ColumnStatusLabel.Text = "Listo"

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(5) " & ex.Message & vbCrLf)
            Exit Sub
        End Try
    End Sub
    Public Sub ColocarRefVertical()
        Try
            Dim Num As Integer
            Dim Row0() As String
            Dim Rowtip() As String
            Dim Tipologías(,) As Object
            Dim BarrasSeccion() As String
            Dim Num_Tipologia() As String
            ' Row0 holds the entries for each span. Rowtip and BarrasSeccion are split on "-" and
            ' share indexes, so a match at kk picks the matching bar list.
            Row0 = Split(Av_Vertical(8, ColumnIndex), ",")
            Rowtip = Split(Av_Vertical(9, ColumnIndex), "-")
            ' Cells start as Nothing, and the += below treats Nothing as zero.
            ReDim Tipologías(UBound(Row0), MaxNumTipCol)
            BarrasSeccion = Split(Av_Vertical(16, ColumnIndex), "-")
            If MaxNumTipCol = 0 Then
                MsgBox("Error al determinar las tipologías, verifique la sección", MsgBoxStyle.Critical)
                Exit Sub
            End If
            For k = 0 To UBound(Row0)
                For kk = 0 To UBound(Rowtip)
                    If Row0(k) = Rowtip(kk) Then
                        Num_Tipologia = Split(BarrasSeccion(kk), ",")
                        ' Every third field from index 2 is a typology number. For "a,b,1,c,d,2",
                        ' typologies 1 and 2 are each counted once.
                        For kkk = 2 To UBound(Num_Tipologia) Step 3
                            Tipologías(k, Num_Tipologia(kkk)) += 1
                        Next
                        Exit For
                    End If
                Next
            Next
            For k = 1 To MaxNumTipCol
                ' The lowest count over all spans is used for each typology. 99 is the ceiling if
                ' every count is higher.
                Num = 99
                For kk = 0 To UBound(Row0)
                    If Tipologías(kk, k) < Num Then
                        Num = Tipologías(kk, k)
                    End If
                Next
                ' The form is opened and then hidden, so its controls can be set and Aplicar_Click
                ' run once per typology.
                ColDesign.Show()
                ColDesign.Visible = False
                ColDesign.Cantidad.Value = Num
                ColDesign.BarraUD.SelectedIndex = 3 'Cambiar a refuerzo inferior
                ColDesign.Tipologia.Value = k
                ' The range runs to the last span, which is the number of Row0 entries.
                ColDesign.Vanofinal.Value = UBound(Row0) + 1
                ' Even typologies select Pares and odd ones select Impares.
                If k Mod 2 = 0 Then
                    ColDesign.Pares.Checked = True
                Else
                    ColDesign.Impares.Checked = True
                End If
                ColDesign.Aplicar_Click(Nothing, EventArgs.Empty)
            Next
            ' The form is made visible again before closing, after every typology has been
            ' applied.
            ColDesign.Visible = True
            ColDesign.Close()
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(6) " & ex.Message & vbCrLf)
            Exit Sub
        End Try


    End Sub
End Module
