''' <summary>
''' Backed by Long, with PASS at 0, MOVE at 1 and PLACE at 2, so PASS is the default.
''' </summary>
Public Enum StoneMoveType As Long
    PASS
    MOVE
    PLACE
End Enum
