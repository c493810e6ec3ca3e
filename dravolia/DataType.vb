''' <summary>
''' Each code must stay unique, so a new type needs an unused value.
''' </summary>
Public Enum DataType As Long
    ACK = &H0                            'Response
    CHK = &H1
    ATN = &H2                            'Callhelp
    CHT = &H3                            'Chat msg
    CNF = &H4                            'Config
    GTP = &H5                            'Goto page cmd
    STT = &H6                            'Start timer
End Enum
