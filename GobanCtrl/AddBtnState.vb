''' <summary>
''' Three states numbered 0 to 2, with OFF at 0 as the default.
''' </summary>
Public Enum AddBtnState
    OFF
    BLACK
    WHITE
End Enum
