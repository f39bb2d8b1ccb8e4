Partial Class I_DIAG
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public AddSectionclick As Boolean = False
    Public TipInformation As Windows.Forms.ToolTip = New Windows.Forms.ToolTip
    Public TipVar(999) As Boolean
    Public Grid As Double = 0.5
    Public SubGrid As Double = Grid / 4
    Public AddBarFunction As Boolean = False
    Public RestoreDIview(7) As Double
    Public SinConfinamiento As Boolean = True
    Public SectionBrush As New SolidBrush(Color.FromArgb(220, Color.DarkGray))
    'Clicking Variables
    Public InitialDrag(1) As Single
    Public Selecting As Boolean = False
    Public SelectionXY(4) As Single
    Public SelectedBars(0) As Boolean
    Public SelectedEdge(0, 1)
    Public PickPointEdges(0) As System.Drawing.Drawing2D.GraphicsPath
    Public NoGraphics As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
