''' <summary>
''' Panel used by the designers for the drawing surfaces (plans, schemes, diagrams): a plain Panel
''' that paints double-buffered, so the Paint handlers redraw without flicker.
''' </summary>
Public Class CustomPanel
    Inherits Panel

    Public Sub New()
        Me.DoubleBuffered = True
        Me.ResizeRedraw = True
    End Sub
End Class
