''' <summary>
''' Three area values, with UNKNOWN at 0 as the default and BLACK and WHITE after it.
''' </summary>
Public Enum AreaType
    UNKNOWN
    BLACK
    WHITE
End Enum
