''' <summary>
''' Ventana auxiliar del reporte gráfico de vigas (WordExport.BeamReportGraphic): la planta de las
''' vigas del piso actual, de la que se toma la imagen de cada viga resaltada.
''' </summary>
Public Class ExternalBeamPanels

    ''' <summary>
    ''' Dibuja en Model1 las vigas del piso seleccionado en la cinta. El reporte lo llama por cada viga,
    ''' porque Shown solo ocurre la primera vez que se muestra la ventana.
    ''' </summary>
    Public Sub ExternalBeamPanels_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        SolidView.PrepararDibujo(Model1)
        SolidView.DibujoVigaMesh(Model1, FormularioPpal.RibbonPisoViga.TextBoxText, -1)
    End Sub
End Class
