''' <summary>
''' UNKNOWN is 0, and the eight MOVE_ values follow it from 1 to 8.
''' </summary>
Public Enum NaviType
    UNKNOWN
    MOVE_START
    MOVE_PREVIOUS10
    MOVE_PREVIOUS
    MOVE_NEXT
    MOVE_NEXT10
    MOVE_END
    MOVE_UP
    MOVE_DOWN
End Enum
