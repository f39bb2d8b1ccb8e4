''' <summary>
''' Lists element kinds, where None is zero and therefore the default value.
''' </summary>
Public Enum FemElementsType
    None
    Beam2D
End Enum
