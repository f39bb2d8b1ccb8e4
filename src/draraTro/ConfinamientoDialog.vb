''' <summary>
''' Elementos de borde de muros. AutoReBarLayout guarda la distribución de barras propuesta (x, y,
''' área por barra) que GetWallEndSteel lee; con DesignBoundary la sección se diseña sin aplicar
''' los puntos de carga al diagrama (GetInteraction).
''' </summary>
Public Class ConfinamientoDialog

    Public Shared AutoReBarLayout() As String = {}
    Public Shared DesignBoundary As Boolean = False

    Private Sub ConfinamientoDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DisenarBordeCB.Checked = DesignBoundary
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        DesignBoundary = DisenarBordeCB.Checked
        Close()
    End Sub

End Class
