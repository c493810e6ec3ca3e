''' <summary>
''' Nine members numbered 0 to 8: Goban, Active, Inactive, then six Label entries.
''' </summary>
Public Enum GobanColor
    Goban
    Active
    Inactive
    LabelCurMove
    LabelNextMove
    LabelLecture
    LabelNumber
    LabelNumberB
    LabelNumberW
End Enum
