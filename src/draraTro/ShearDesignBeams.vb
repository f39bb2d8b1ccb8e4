''' <summary>
''' Cortantes de diseño por capacidad de la viga actual (filas llenadas por VPlasticBeam): cortante
''' de cada caso, cortante probable Vp, cortantes de diseño y φ de cada estación.
''' </summary>
Public Class ShearDesignBeams

End Class
