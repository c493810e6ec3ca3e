''' <summary>
''' Defaults are an RQ type and a terminated result; ListClicked starts as an empty list, not
''' Nothing.
''' </summary>
Public Class GameOverArg
    Inherits EventArgs

    ''' <summary> Over Type </summary>
    Public Type As Over = Over.RQ
    ''' <summary> Winner: Goban.RESULT_TEMINATED/NO_RESULT/BlACK_WIN/WHITE_WIN </summary>
    Public Result As String = GobanCtrl.Goban.RESULT_TEMINATED
    ''' <summary> List of clicked stone </summary>
    Public ListClicked As New List(Of Point)

End Class

''' <summary>
''' CurrentStone starts as a new Stone instance rather than Nothing.
''' </summary>
Public Class MoveArg
    Inherits EventArgs
    ''' <summary> CurrentStep </summary>
    Public CurrentStep As Integer
    ''' <summary> CurrentStone </summary>
    Public CurrentStone As New Stone

End Class

''' <summary>
''' Point is a structure, so an unset point reads as (0, 0).
''' </summary>
Public Class ClickArg
    Inherits EventArgs
    ''' <summary> OnBoard stone location </summary>
    Public point As New Point

End Class
