''' <summary>
''' Thirteen named commands numbered 0 to 12 in declared order, with Unknown last at 13.
''' </summary>
Public Enum Cmd
    GameBegin
    Move
    MoveBackReq
    MoveBack
    GameOver
    Lecture
    LectureSync
    LectureEnd
    LectureReq
    LectureQA
    LectureQASync
    LectureQAEnd
    LectureQAReq
    Unknown
End Enum
