Imports WinsockCtrl
Imports dravolia.common
Imports dravolia.data.model
Imports System.Threading

''' <summary>
''' Buffers the bytes received on one Winsock connection, cuts them into TransData frames and sends
''' frames back over the same socket. Append adds received bytes, and ParserData checks the front of
''' the buffer with TransData.CheckType. Once a whole frame is buffered, ParserData builds the
''' matching TransData type, whose constructor takes the frame out again through Peek. A Mutex
''' guards the buffer, and because the owning thread may re-enter a Mutex, Peek can run inside
''' ParserData's lock.
''' </summary>
Public Class BaseStream

    Private m_Mutex As Mutex
    Private m_cSocket As Winsock
    Private m_Student As InfoUser
    Private m_strPreTmstp As String
    Private m_lstGtpSnd As List(Of TransData)
    Private m_nIdleCycle As Integer

    Public Sub New(s As Winsock)
        m_Mutex = New Mutex()
        m_cSocket = s
        m_cSocket.BaseStream = Me
        m_nIdleCycle = 0
        m_lstGtpSnd = New List(Of TransData)
        m_Student = Nothing
        m_strPreTmstp = String.Empty
    End Sub

    Public ReadOnly Property ListGtpSnd As List(Of TransData)
        Get
            Return m_lstGtpSnd
        End Get
    End Property

    Property ConnectSocket As Winsock
        Get
            Return m_cSocket
        End Get
        Set(cSocket As Winsock)
            m_cSocket = cSocket
        End Set
    End Property

    Property IdleCycle As Integer
        Get
            Return m_nIdleCycle
        End Get
        Set(nCycle As Integer)
            m_nIdleCycle = nCycle
        End Set
    End Property

    Property Student As InfoUser
        Get
            Return m_Student
        End Get
        Set(s As InfoUser)
            m_Student = s
        End Set
    End Property

    Private m_btyBuf(Constant.MAX_BUFLEN - 1) As Byte
    Private m_nBufLen As Integer = 0
    Public Sub Append(buf() As Byte, len As Integer)
        m_Mutex.WaitOne()
        ' A chunk that would overflow the buffer is dropped whole rather than cut: with 10 bytes
        ' of room left, a 30-byte chunk leaves the buffer unchanged.
        If len > 0 AndAlso len <= buf.Length AndAlso len <= Constant.MAX_BUFLEN - m_nBufLen Then
            Array.Copy(buf, 0, m_btyBuf, m_nBufLen, len)
            m_nBufLen += len
        End If
        m_Mutex.ReleaseMutex()
    End Sub

    Public Function DumpBuffer() As String
        m_Mutex.WaitOne()
        ' The output looks like "(0003) 01 2A FF": the count zero-padded to four digits, then each
        ' byte as two hex digits after a space.
        Dim strBuf As String = "(" + m_nBufLen.ToString("D4") + ")"
        Dim i As Integer
        For i = 0 To m_nBufLen - 1
            strBuf += Space(1)
            strBuf += m_btyBuf(i).ToString("X2")
        Next
        m_Mutex.ReleaseMutex()
        Return strBuf
    End Function

    ''' <summary>
    ''' Removes the first len bytes by copying them into btyBuf and shifting the rest to the front,
    ''' so btyBuf must hold at least len bytes and len must not exceed the buffered count; with 60
    ''' bytes buffered, Peek(52) leaves 8.
    ''' </summary>
    Public Sub Peek(len As Integer, btyBuf() As Byte)
        Dim btyTmpos(Constant.MAX_BUFLEN - 1) As Byte
        m_Mutex.WaitOne()

        ' get data
        Array.Copy(m_btyBuf, btyBuf, len)

        ' pop data
        Array.Copy(m_btyBuf, len, btyTmpos, 0, m_nBufLen - len)
        ' Copying the whole zero-filled temporary back also clears the bytes past the new end.
        Array.Copy(btyTmpos, m_btyBuf, Constant.MAX_BUFLEN)
        m_nBufLen -= len

        m_Mutex.ReleaseMutex()
    End Sub

    Public Function ParserData() As TransData
        Dim nType As DataType
        Dim ret As TransData = Nothing
        If m_nBufLen < TransData.LEN_HEADER Then
            Return Nothing
        End If

        m_Mutex.WaitOne()
        ' NG and UNKNOWN return Nothing and leave the buffer as it is; UNKNOWN means the frame is
        ' still incomplete, so a later call after more Append can succeed.
        Select Case TransData.CheckType(m_btyBuf, m_nBufLen, nType)
            Case Constant.STA_NG
            Case Constant.STA_UNKNOWN
            Case Constant.STA_OK
                ' The TransData and TransDataChat receiving constructors take the header and body
                ' out of this buffer through Peek, so the call removes that frame.
                Select Case nType
                    Case DataType.ACK
                        ret = New TransData(Me, False)
                    Case DataType.CHK
                        ret = New TransData(Me, False)
                    Case DataType.ATN
                        ret = New TransData(Me, False)
                    Case DataType.CHT
                        ret = New TransDataChat(Me, False)
                    Case DataType.GTP
                        ret = New TransDataGtp(Me, False)
                    Case DataType.CNF
                        ret = New TransDataConf(Me, False)
                    Case DataType.STT
                        ret = New TransDataSet(Me, False)
                End Select
        End Select
        m_Mutex.ReleaseMutex()

        If (ret IsNot Nothing) Then
            common.Log.DebugLog("{0}: RECV {1}", ret.GetFieldReceiver(), ret.DumpLog())
        End If
        Return ret
    End Function

    Public Sub Send(dt As TransData)
        If ConnectSocket.IsConnected Then
            ConnectSocket.Send(dt.ToBuffer())
            Select Case dt.GetFieldType()
                Case DataType.GTP
                    ' GTP messages stay in this list after sending, and IsGtpWait is true while
                    ' the list has any entry.
                    ListGtpSnd.Add(dt)
                Case Else
            End Select
            common.Log.DebugLog("{0}: SEND {1}", dt.GetFieldSender(), dt.DumpLog())
        End If
    End Sub

    Function IsGtpWait() As Boolean
        If m_lstGtpSnd.Count > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Sub ClearBuffer()
        m_Mutex.WaitOne()
        ' Only the length is reset; the old bytes lie past m_nBufLen and are overwritten by later
        ' Append calls.
        m_nBufLen = 0
        m_Mutex.ReleaseMutex()
    End Sub

End Class
