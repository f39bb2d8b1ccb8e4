''' <summary>
''' Lets the user pick a graphic or plain beam report, for the current level or not, and hands that
''' choice to the WordExport routines. The report-type radio button turns the graphic sub-options on
''' or off. Accepting checks that a level is selected in the main form's ribbon before either
''' level-specific export runs.
''' </summary>
Public Class MemoriasVigas

    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the diagram and chart checkboxes enabled only while the graphic report is chosen.
    ''' </summary>
    Private Sub ReporteGraficoRB_CheckedChanged(sender As Object, e As EventArgs) Handles ReporteGraficoRB.CheckedChanged
        Esquema.Enabled = ReporteGraficoRB.Checked
        MomentosCB.Enabled = ReporteGraficoRB.Checked
        DisenoCB.Enabled = ReporteGraficoRB.Checked
        CortantesCB.Enabled = ReporteGraficoRB.Checked
        TorsionesCB.Enabled = ReporteGraficoRB.Checked
        DeflexionesCB.Enabled = ReporteGraficoRB.Checked
        PlantaCB.Enabled = ReporteGraficoRB.Checked
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        If ReporteGraficoRB.Checked = True Then
            ' A current-level report with an empty ribbon level box shows a warning and exports
            ' nothing.
            If NivelActualRB.Checked = True Then
                If FormularioPpal.RibbonPisoViga.TextBoxText = "" Then
                    MsgBox("Selecciones un nivel", MsgBoxStyle.Exclamation)
                    Exit Sub
                Else
                    ' The graphic export receives the literal "Nivel", while the plain export
                    ' below receives the ribbon's level text.
                    WordExport.BeamReportGraphic("Nivel")
                End If
            Else
                WordExport.BeamReportGraphic("")
            End If
        Else
            If NivelActualRB.Checked = True Then
                If FormularioPpal.RibbonPisoViga.TextBoxText = "" Then
                    MsgBox("Selecciones un nivel", MsgBoxStyle.Exclamation)
                    Exit Sub
                Else
                    WordExport.BeamReport(FormularioPpal.RibbonPisoViga.TextBoxText)
                End If
            Else
                WordExport.BeamReport("")
            End If
        End If
    End Sub
End Class
