''' <summary>
''' Propiedades del elemento seleccionado en el modelador, mostradas en PropertyGrid_Struct
''' (LoadelementProperties las llena y EditElementProperty las devuelve a DisBeams). Con varios
''' elementos seleccionados, un valor que difiere entre ellos es "*VBLE*".
''' </summary>
Public Class StructuralComponent
    Public Enum Element
        Beam
        Column
        Wall
        Floor
    End Enum

    Public Property Name_Of_Element As String
    Public Property Type_Of_Element As Element
    Public Property Section As String
    Public Property Material As String
    Public Property Rotation As String
    Public Property Index As String
    Public Property Offset1 As String
    Public Property Offset2 As String
    Public Property ExtensionEnd1 As String
    Public Property ExtensionEnd2 As String
    Public Property ExtensionEnd3 As String
    Public Property ExtensionEnd4 As String
    Public Property Taper1 As String
    Public Property Taper2 As String
    Public Property Taperlenght1 As String
    Public Property Taperlenght2 As String
    Public Property X1 As String
    Public Property Y1 As String
    Public Property Z1 As String
    Public Property X2 As String
    Public Property Y2 As String
    Public Property Z2 As String
End Class

''' <summary>Objeto sin propiedades que deja vacío PropertyGrid_Struct cuando nada está seleccionado.</summary>
Public Class EmptyObject
End Class
