Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' テスト用の SMTP 受け口(ループバック、空きポート)。どのメールも受け取り、宛先と DATA をそのまま残す。
''' </summary>
Public Class SmtpSink
    Implements IDisposable

    ''' <summary>
    ''' One Mail is built per DATA command: Recipients gathers every RCPT TO address since the
    ''' previous DATA on the same connection, and Data holds the lines between DATA and the lone "."
    ''' line, each ended by AppendLine's newline.
    ''' </summary>
    Public Class Mail
        Public Recipients As New List(Of String)
        Public Data As String
    End Class

    ''' <summary>
    ''' Port 0 makes the system choose a free loopback port; the constructor starts the listener, so
    ''' Port can read the real number from LocalEndpoint right away.
    ''' </summary>
    Private ReadOnly m_Listener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly m_Mails As New List(Of Mail)

    Public Sub New()
        m_Listener.Start()
        ' The thread is a background thread, so an AcceptTcpClient that is still blocked does not
        ' keep the test process alive after the tests end.
        Dim th As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        th.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(m_Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public ReadOnly Property Mails As List(Of Mail)
        Get
            SyncLock m_Mails
                ' The copy is made under the same lock Serve takes when it adds a mail, so a
                ' caller can enumerate the result while connections are still being served.
                Return New List(Of Mail)(m_Mails)
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Connections are served one after another on this single thread, and each one ends when the
    ''' client closes the stream or sends QUIT. Any command other than RCPT TO, DATA, QUIT and AUTH
    ''' gets 250, so EHLO, HELO, MAIL FROM and RSET all pass without being checked.
    ''' </summary>
    Private Sub Serve()
        Try
            Do
                Using client As TcpClient = m_Listener.AcceptTcpClient()
                    Dim r As New StreamReader(client.GetStream(), Encoding.ASCII)
                    Dim w As New StreamWriter(client.GetStream(), Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                    Dim mail As New Mail
                    w.WriteLine("220 localhost")
                    Do
                        Dim line As String = r.ReadLine()
                        If line Is Nothing Then Exit Do
                        Dim cmd As String = line.ToUpperInvariant()
                        If cmd.StartsWith("RCPT TO:") Then
                            ' The 8 characters skipped are "RCPT TO:", and spaces and angle
                            ' brackets are trimmed from both ends of what follows.
                            mail.Recipients.Add(line.Substring(8).Trim(" "c, "<"c, ">"c))
                            w.WriteLine("250 ok")
                        ElseIf cmd = "DATA" Then
                            w.WriteLine("354 go ahead")
                            Dim sb As New StringBuilder
                            line = r.ReadLine()
                            ' Only a line that is exactly "." ends the message, or the end of the
                            ' stream; every other line is stored as received.
                            Do While line IsNot Nothing AndAlso line <> "."
                                sb.AppendLine(line)
                                line = r.ReadLine()
                            Loop
                            mail.Data = sb.ToString()
                            SyncLock m_Mails
                                m_Mails.Add(mail)
                            End SyncLock
                            ' A fresh Mail is started here so that a second message on the same
                            ' connection does not reuse the first one's recipient list.
                            mail = New Mail
                            w.WriteLine("250 queued")
                        ElseIf cmd = "QUIT" Then
                            w.WriteLine("221 bye")
                            Exit Do
                        ElseIf cmd.StartsWith("AUTH") Then
                            ' AUTH is answered 235 in a single step, whatever mechanism or
                            ' credentials follow it.
                            w.WriteLine("235 ok")
                        Else
                            w.WriteLine("250 ok")
                        End If
                    Loop
                End Using
            Loop
        Catch ex As Exception
            ' Stop で受付が終わる
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked AcceptTcpClient in Serve throw, and the empty
        ' Catch then ends the serving thread.
        m_Listener.Stop()
    End Sub
End Class
