Partial Module DibujoRefuerzo

    'Aplicación de AutoCAD en la que MultiDraw dibuja el alzado (isDXF = False)
    Public Acadapp As Object
    'Achurado de las convenciones y su contorno (DibujoConvencion)
    Public hatchobj As Object
    Public outerloop(0) As Object

End Module

''' <summary>
''' Filtro de mensajes OLE alrededor de las llamadas a AutoCAD. Aquí no hay COM ni ole32
''' (CoRegisterMessageFilter): Register y Revoke no tienen nada que registrar.
''' </summary>
Public Class OleMessageFilter
    Public Shared Sub Register()
    End Sub
    Public Shared Sub Revoke()
    End Sub
End Class
