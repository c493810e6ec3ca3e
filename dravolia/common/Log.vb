Imports System.IO
Imports System.Text

Namespace common
''' <summary>
''' ログ出力。トレース、デバッグ、エラー、チャットの各ログを実行ファイルと同じフォルダへ追記する。
''' どのスレッドから呼ばれてもよいように、書き込みは一つずつ行う。
''' </summary>
Public Class Log
    ''' <summary>
    ''' One lock serves every log kind, so writes to different files also wait for each other, not
    ''' only writes to the same file.
    ''' </summary>
    Private Shared m_Lock As New Object

    Public Shared Sub TraceLog(ByVal msg As String)
        WriteLine("Trace", msg)
    End Sub

    Public Shared Sub DebugLog(ByVal format As String, ByVal ParamArray args() As Object)
        WriteLine("Debug", String.Format(format, args))
    End Sub

    Public Shared Sub ErrorLog(ByVal format As String, ByVal ParamArray args() As Object)
        WriteLine("Error", String.Format(format, args))
    End Sub

    ''' <summary>
    ''' msg は FormatMessage で整形済みの行(改行付き)なので、そのまま追記する。
    ''' </summary>
    Public Shared Sub ChatLog(ByVal msg As String)
        ' The kind argument is the chat log constant, so the text goes to that name plus ".log" in
        ' the program folder, without the timestamp and thread prefix that WriteLine adds.
        Append(Constant.CHATLOG, msg)
    End Sub

    ''' <summary>
    ''' チャット表示用の1行: 時刻 名前: メッセージ と改行。
    ''' </summary>
    Public Shared Function FormatMessage(ByVal name As String, ByVal msg As String) As String
        Return "[" & DateTime.Now.ToString("HH:mm:ss") & "] " & name & ": " & msg & Environment.NewLine
    End Function

    Private Shared Sub WriteLine(ByVal kind As String, ByVal msg As String)
        ' The prefix is the local time to the millisecond, then the managed thread ID padded to
        ' two digits. For example, thread 7 gives "[07]", and IDs above 99 print in full.
        Append(kind, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & Space(1) & _
               "[" & System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("D2") & "] " & msg & Environment.NewLine)
    End Sub

    Private Shared Sub Append(ByVal kind As String, ByVal text As String)
        SyncLock m_Lock
            Try
                ' Each kind is its own file, such as Trace.log or Error.log. UTF8Encoding(False)
                ' writes no byte order mark, so appending to an existing file never puts one in
                ' the middle.
                File.AppendAllText(Util.AppPath() & "\" & kind & ".log", text, New UTF8Encoding(False))
            Catch ex As Exception
                'ログが書けなくても処理は続ける
            End Try
        End SyncLock
    End Sub
End Class
End Namespace
