' Holds one public Double, LongCajas, shared across the whole project.
Option Explicit On
Option Strict On

Imports draraTro.Rebars
Imports devDept.Graphics


Partial Module BeamDrawing
    ''' <summary>
    ''' Starts at zero until some caller assigns it.
    ''' </summary>
    Public LongCajas As Double

End Module
