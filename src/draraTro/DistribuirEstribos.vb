''' <summary>
''' Tabla de distribución de estribos por zonas; UNITS convierte sus separaciones (columnas 3, 7 y
''' 11) al cambiar de unidades.
''' </summary>
Public Class DistribuirEstribos
End Class
