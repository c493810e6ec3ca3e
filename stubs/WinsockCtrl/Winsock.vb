' Stand-in for the outside TCP socket component WinsockCtrl (Winsock, WinsockStates), which no registry serves.
' 外部の TCP ソケット部品の代わり: 呼び出し側が使うメンバーだけを System.Net.Sockets で実装する。
' イベントは部品を作ったスレッド (フォームの UI スレッド) の SynchronizationContext で上げる。
' 文脈がなければ (UI スレッド以外で作った場合) 受信スレッドからそのまま上げる。
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Threading

Public Enum WinsockStates
    sckClosed = 0
    sckListening = 2
    sckConnecting = 6
    sckConnected = 7
    sckError = 9
End Enum

Public Class Winsock
    Inherits Component

    Public Event ConnectionRequest(ByVal sender As Winsock, ByVal requestID As Socket)
    Public Event DataArrival(ByVal sender As Winsock, ByVal BytesTotal As Integer)
    Public Event Connected(ByVal sender As Winsock)
    Public Event Disconnected(ByVal sender As Winsock)
    Public Event HandleError(ByVal sender As Winsock, ByVal Description As String, ByVal Method As String, ByVal myEx As String)

    Private m_Context As SynchronizationContext
    Private m_Socket As Socket = Nothing
    Private m_State As WinsockStates = WinsockStates.sckClosed
    Private m_lstRecv As New List(Of Byte)  ' 受信済みで GetData にまだ渡していないバイト

    Public Sub New()
        m_Context = SynchronizationContext.Current
    End Sub

    ' アプリ側の BaseStream への参照 (部品は中身を使わない)
    Public Property BaseStream As Object
    Public Property LocalPort As Integer
    Public Property RemoteIP As String
    Public Property RemotePort As Integer

    Public ReadOnly Property IsConnected As Boolean
        Get
            Return m_State = WinsockStates.sckConnected
        End Get
    End Property

    Public ReadOnly Property GetState As WinsockStates
        Get
            Return m_State
        End Get
    End Property

    ' LocalPort で待ち受け、接続ごとに ConnectionRequest を上げる
    Public Sub Listen()
        Try
            m_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            m_Socket.Bind(New Net.IPEndPoint(Net.IPAddress.Any, LocalPort))
            m_Socket.Listen(100)
            m_State = WinsockStates.sckListening
            m_Socket.BeginAccept(AddressOf OnAccept, m_Socket)
        Catch ex As Exception
            OnError(ex, "Listen")
        End Try
    End Sub

    Private Sub OnAccept(ByVal ar As IAsyncResult)
        Dim listener As Socket = ar.AsyncState
        Dim requestID As Socket
        Try
            requestID = listener.EndAccept(ar)
            listener.BeginAccept(AddressOf OnAccept, listener)
        Catch ex As ObjectDisposedException
            Return  ' Close 済み
        Catch ex As Exception
            Raise(listener, Sub() OnError(ex, "Listen"))
            Return
        End Try
        Raise(listener, Sub() RaiseEvent ConnectionRequest(Me, requestID))
    End Sub

    ' ConnectionRequest で受けたソケットを引き取る
    Public Sub Accept(ByVal requestID As Socket)
        m_Socket = requestID
        Dim remote As Net.IPEndPoint = requestID.RemoteEndPoint
        RemoteIP = remote.Address.ToString()
        RemotePort = remote.Port
        m_State = WinsockStates.sckConnected
        BeginReceive(requestID)
    End Sub

    Public Sub Connect(ByVal RemoteHostIP As String, ByVal RemotePort As Integer)
        Me.RemoteIP = RemoteHostIP
        Me.RemotePort = RemotePort
        Dim sock As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        m_Socket = sock
        m_State = WinsockStates.sckConnecting
        Try
            sock.BeginConnect(RemoteHostIP, RemotePort, AddressOf OnConnect, sock)
        Catch ex As Exception
            OnError(ex, "Connect")
        End Try
    End Sub

    Private Sub OnConnect(ByVal ar As IAsyncResult)
        Dim sock As Socket = ar.AsyncState
        Try
            sock.EndConnect(ar)
        Catch ex As ObjectDisposedException
            Return
        Catch ex As Exception
            Raise(sock, Sub() OnError(ex, "Connect"))
            Return
        End Try
        Raise(sock, Sub()
                        m_State = WinsockStates.sckConnected
                        BeginReceive(sock)
                        RaiseEvent Connected(Me)
                    End Sub)
    End Sub

    ' 2 回呼んでもよい
    Public Sub Close()
        Dim sock As Socket = m_Socket
        m_Socket = Nothing
        m_State = WinsockStates.sckClosed
        SyncLock m_lstRecv
            m_lstRecv.Clear()
        End SyncLock
        If sock IsNot Nothing Then
            Try
                If sock.Connected Then sock.Shutdown(SocketShutdown.Both)
            Catch ex As SocketException
            End Try
            sock.Close()
        End If
    End Sub

    ' 電文一つを全部送る
    Public Sub Send(ByVal data As Byte())
        Try
            m_Socket.Send(data)
        Catch ex As Exception
            OnError(ex, "Send")
        End Try
    End Sub

    ' 受信済みで未取得のバイトをすべて data に入れ替えて渡す
    Public Sub GetData(ByRef data As Byte())
        SyncLock m_lstRecv
            data = m_lstRecv.ToArray()
            m_lstRecv.Clear()
        End SyncLock
    End Sub

    Private Sub BeginReceive(ByVal sock As Socket)
        Dim buf(8191) As Byte
        Try
            sock.BeginReceive(buf, 0, buf.Length, SocketFlags.None, Sub(ar) OnReceive(ar, sock, buf), Nothing)
        Catch ex As ObjectDisposedException
        Catch ex As Exception
            Raise(sock, Sub() OnError(ex, "Receive"))
        End Try
    End Sub

    Private Sub OnReceive(ByVal ar As IAsyncResult, ByVal sock As Socket, ByVal buf As Byte())
        Dim len As Integer
        Try
            len = sock.EndReceive(ar)
        Catch ex As ObjectDisposedException
            Return
        Catch ex As Exception
            Raise(sock, Sub() OnError(ex, "Receive"))
            Return
        End Try
        If len = 0 Then
            ' 相手が切断した
            Raise(sock, Sub()
                            Close()
                            RaiseEvent Disconnected(Me)
                        End Sub)
            Return
        End If
        SyncLock m_lstRecv
            m_lstRecv.AddRange(buf.Take(len))
        End SyncLock
        Raise(sock, Sub()
                        ' 先の DataArrival で取り終えていれば上げない
                        Dim total As Integer
                        SyncLock m_lstRecv
                            total = m_lstRecv.Count
                        End SyncLock
                        If total > 0 Then RaiseEvent DataArrival(Me, total)
                    End Sub)
        BeginReceive(sock)
    End Sub

    Private Sub OnError(ByVal ex As Exception, ByVal method As String)
        Dim sock As Socket = m_Socket
        m_Socket = Nothing
        m_State = WinsockStates.sckError
        If sock IsNot Nothing Then sock.Close()
        RaiseEvent HandleError(Me, ex.Message, method, ex.ToString())
    End Sub

    ' sock がまだこの部品のソケットなら、作成時のスレッドで action を実行する
    Private Sub Raise(ByVal sock As Socket, ByVal action As Action)
        Dim callback As SendOrPostCallback = Sub(state)
                                                 If sock Is m_Socket Then action()
                                             End Sub
        If m_Context Is Nothing Then
            callback(Nothing)
        Else
            m_Context.Post(callback, Nothing)
        End If
    End Sub

End Class
