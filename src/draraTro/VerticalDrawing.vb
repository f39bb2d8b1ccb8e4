' Declares shared, mutable module-level state for the vertical drawing code: two untyped lists,
' several X positions, a wall centre point and some text values.
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Geometry


Partial Module VerticalDrawing
    ''' <summary>
    ''' ArrayList stores items as Object, so callers must cast what they read; the list is created
    ''' once and shared module-wide.
    ''' </summary>
    Public WallSections As New ArrayList
    Public XcajaR1 As Double
    Public XcajaR2 As Double
    Public XfinalSeccion As Double
    Public EstribosVerticalNudoSTR As String
    Public CentroXWall As Double
    Public CentroYWall As Double
    Public WallLabel As String
    Public WallsToDraw As New ArrayList
    Public AnchoCajaEstribosVal As Double
    Public NotacionUS_Draw As String
End Module
