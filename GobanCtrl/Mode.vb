''' <summary>
''' Three modes, with Game at 0 and so the default value.
''' </summary>
Public Enum Mode
    Game
    Lecture
    Normal
End Enum
