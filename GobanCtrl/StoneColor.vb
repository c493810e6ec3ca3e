''' <summary>
''' Backed by Long, with BLACK at 0 as the default and WHITE at 1.
''' </summary>
Public Enum StoneColor As Long
    BLACK
    WHITE
End Enum
