''' <summary>
''' Four values, and GameOverArg.Type starts at RQ (1) rather than the zero default RS.
''' </summary>
Public Enum Over
    RS
    RQ
    OK
    NG
End Enum
