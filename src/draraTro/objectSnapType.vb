''' <summary>
''' Enumerates the available object snap types.
''' </summary>
Friend Enum objectSnapType

    ''' <summary>
    ''' Zero value, so an unset snap field reads as None; later values follow declaration order.
    ''' </summary>
    None ' Snap type not set

    Point ' Snap to point

    EndPoint ' Snap to endpoint

    Mid ' Snap to midpoint

    Center ' Snap to center

    Quad ' Snap to quadrant

    Perpendicular ' Snap to perpendicular point

    Intercept ' Snap to intercept between two entities

    ColumnCenter ' Snap to center of columns

End Enum
