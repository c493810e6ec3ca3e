Namespace data.model
''' <summary>
''' 教室で扱うユーザ(先生・生徒)の情報と接続状態。
''' 同一人物かどうかは参照で比べるので Equals は上書きしない。
''' </summary>
Public Class InfoUser
    Public Property Id As String
    Public Property FullName As String
    Public Property Rank As String
    Public Property Type As String
    Public Property Country As String
    Public Property Sex As String
    Public Property Email As String
    Public Property Cmt As String

    Public Property BaseStream As BaseStream
    ''' <summary>
    ''' 先生側は Conference.ConfUser、生徒側は frmMainStu 内の ConfUser を持つ(どちらも .id を読む)。
    ''' </summary>
    Public Property ConfUser As Object

    Public Property Attention As Boolean        '呼び出し
    Public Property Kento As Boolean            '検討依頼
    Public Property Lecture As Boolean          '講義対象
    Public Property KentoGoban As frmInteractive
    Public Property Goban As GobanCtrl.Goban

    ''' <summary>
    ''' 接続中かどうか
    ''' </summary>
    Public Function IsOnline() As Boolean
        Return BaseStream IsNot Nothing AndAlso BaseStream.ConnectSocket IsNot Nothing AndAlso BaseStream.ConnectSocket.IsConnected
    End Function
End Class
End Namespace
