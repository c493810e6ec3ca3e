''' <summary>
''' Backed by Long, with ONBOARD at 0 so that an unset value reads ONBOARD.
''' </summary>
Public Enum StoneState As Long
    ONBOARD
    AGEHAMA
End Enum
