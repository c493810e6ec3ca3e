Imports WinsockCtrl
Imports dravolia.common
Imports System.Text

''' <summary>
''' Holds one message frame: a fixed 52-byte header of start byte, length, type, sender, receiver
''' and timestamp, which subclasses extend with a body. A sender fills the header with the setters
''' and serializes it with ToBuffer. On receipt, BaseStream.ParserData first validates the buffered
''' bytes with CheckType and then constructs the frame, which copies its header out of the stream.
''' The length field counts the bytes from the type byte to the end of the frame, so a header-only
''' frame carries 52 - 5 = 47.
''' </summary>
Public Class TransData

    Public Shared OFFSET_PREFIXCHAR As Integer = 0
    Public Shared OFFSET_LENGTH As Integer = 1
    Public Shared OFFSET_TYPE As Integer = 5
    Public Shared OFFSET_SENDER As Integer = 6
    Public Shared OFFSET_RECEIVER As Integer = 20
    Public Shared OFFSET_STMP As Integer = 34
    Public Shared LEN_SENDER As Integer = 14
    Public Shared LEN_RECEIVER As Integer = 14
    Public Shared LEN_STMP As Integer = 18
    ''' <summary>
    ''' Sender 6..19, receiver 20..33 and timestamp 34..51 fill the header exactly: 34 + 18 = 52.
    ''' </summary>
    Public Shared LEN_HEADER As Integer = 52

    Protected m_btyHeader(LEN_HEADER - 1) As Byte
    Protected m_baseStream As BaseStream = Nothing
    Protected m_bAnswered As Boolean = False

    Property BaseStream As BaseStream
        Get
            Return m_baseStream
        End Get
        Set(s As BaseStream)
            m_baseStream = s
        End Set
    End Property

    Property Answered As Boolean
        Get
            Return m_bAnswered
        End Get
        Set(t As Boolean)
            m_bAnswered = t
        End Set
    End Property

    ''' <summary>
    ''' Returns STA_OK when a whole valid frame is buffered and STA_UNKNOWN when a body frame is
    ''' still incomplete. Any other case, including an unknown type or a missing start byte, returns
    ''' STA_NG, and a missing start byte leaves nType unset.
    ''' </summary>
    Public Shared Function CheckType(btyBuf() As Byte, nBuflen As Integer, ByRef nType As DataType) As Integer
        Dim result As DataType = Constant.STA_NG
        Dim nBlkLen As Integer

        If btyBuf(OFFSET_PREFIXCHAR) <> Constant.CHAR_SOH Then
            Return result
        End If
        ' BitConverter reads in the machine's byte order, matching SetFieldLength.
        nBlkLen = BitConverter.ToInt32(btyBuf, OFFSET_LENGTH)
        nType = btyBuf(OFFSET_TYPE)
        Select Case nType
            Case DataType.ACK, DataType.CHK, DataType.ATN
                If nBlkLen = LEN_HEADER - OFFSET_TYPE Then
                    result = Constant.STA_OK
                End If
            Case DataType.CHT, DataType.GTP, DataType.CNF, DataType.STT
                ' A length below a header or beyond what the buffer can hold could never become a
                ' valid frame. For example, a length of 57 with 60 bytes buffered needs 5 + 57 =
                ' 62, so the result is UNKNOWN.
                If nBlkLen < LEN_HEADER - OFFSET_TYPE OrElse nBlkLen > Constant.MAX_BUFLEN - OFFSET_TYPE Then
                    result = Constant.STA_NG
                ElseIf nBuflen >= OFFSET_TYPE + nBlkLen Then
                    result = Constant.STA_OK
                Else
                    result = Constant.STA_UNKNOWN
                End If
            Case Else
        End Select
        Return result
    End Function

    Sub New()
        SetFieldSymble()
        SetFieldLength(LEN_HEADER - OFFSET_TYPE)
    End Sub

    ''' <summary>
    ''' With bSend False the header comes from Peek, which removes those 52 bytes from the stream's
    ''' buffer; the start byte is rewritten in both cases.
    ''' </summary>
    Sub New(s As BaseStream, bSend As Boolean)
        m_baseStream = s
        If bSend Then
            ' only header
            SetFieldLength(LEN_HEADER - OFFSET_TYPE)
        Else
            ' get complete header
            s.Peek(LEN_HEADER, m_btyHeader)
        End If
        SetFieldSymble()
    End Sub

    Protected Sub SetFieldSymble()
        m_btyHeader(OFFSET_PREFIXCHAR) = Constant.CHAR_SOH
    End Sub

    Protected Sub SetFieldLength(nLen As Integer)
        Dim btyLen As Byte() = BitConverter.GetBytes(nLen)
        btyLen.CopyTo(m_btyHeader, OFFSET_LENGTH)
    End Sub

    Protected Function GetFieldLength() As Integer
        Return BitConverter.ToInt32(m_btyHeader, OFFSET_LENGTH)
    End Function

    Sub SetFieldType(btyType As DataType)
        m_btyHeader(OFFSET_TYPE) = btyType
    End Sub

    Function GetFieldType() As DataType
        Return m_btyHeader(OFFSET_TYPE)
    End Function

    Sub SetFieldSender(strUid As String)
        Dim btyUid As Byte() = Encoding.UTF8.GetBytes(strUid)
        ' A value whose UTF-8 form is not exactly 14 bytes is ignored and the field keeps its old
        ' bytes, so a 14-character ASCII ID fits but a shorter one or one with multi-byte
        ' characters does not.
        If btyUid.Length = LEN_SENDER Then
            btyUid.CopyTo(m_btyHeader, OFFSET_SENDER)
        End If
    End Sub

    Function GetFieldSender() As String
        Dim btyUid(LEN_SENDER - 1) As Byte
        Array.Copy(m_btyHeader, OFFSET_SENDER, btyUid, 0, LEN_SENDER)
        Dim strUid As String = Encoding.UTF8.GetString(btyUid)
        ' Returns an empty string when the 14 bytes do not decode to exactly 14 characters, such
        ' as when they hold multi-byte characters.
        If strUid.Length <> LEN_SENDER Then
            strUid = ""
        End If
        Return strUid
    End Function

    Sub SetFieldReceiver(strUid As String)
        Dim btyUid As Byte() = Encoding.UTF8.GetBytes(strUid)
        If btyUid.Length = LEN_RECEIVER Then
            btyUid.CopyTo(m_btyHeader, OFFSET_RECEIVER)
        End If
    End Sub

    Function GetFieldReceiver() As String
        Dim btyUid(LEN_RECEIVER - 1) As Byte
        Array.Copy(m_btyHeader, OFFSET_RECEIVER, btyUid, 0, LEN_RECEIVER)
        Dim strUid As String = Encoding.UTF8.GetString(btyUid)
        If strUid.Length <> LEN_RECEIVER Then
            strUid = ""
        End If
        Return strUid
    End Function

    Sub SetFieldTmstmp()
        Dim strStmp As String = TimeUtil.getTimeStamp()
        Dim btyStmp As Byte() = Encoding.UTF8.GetBytes(strStmp)
        If btyStmp.Length = LEN_STMP Then
            btyStmp.CopyTo(m_btyHeader, OFFSET_STMP)
        End If
    End Sub

    Sub SetFieldTmstmp(strTmstmp As String)
        Dim btyStmp As Byte() = Encoding.UTF8.GetBytes(strTmstmp)
        If btyStmp.Length = LEN_STMP Then
            btyStmp.CopyTo(m_btyHeader, OFFSET_STMP)
        End If
    End Sub

    Function GetFieldTmstmp() As String
        Dim btyStmp(LEN_STMP - 1) As Byte
        Array.Copy(m_btyHeader, OFFSET_STMP, btyStmp, 0, LEN_STMP)
        Dim strStmp As String = Encoding.UTF8.GetString(btyStmp)
        If strStmp.Length <> LEN_STMP Then
            strStmp = ""
        End If
        Return strStmp
    End Function

    ''' <summary>
    ''' The reply swaps sender and receiver and carries the original timestamp. If the original
    ''' sender decodes to an empty string, SetFieldReceiver ignores it and the reply's receiver
    ''' stays zero bytes.
    ''' </summary>
    Function GenAck()
        Dim dt As New TransData()
        dt.SetFieldType(DataType.ACK)
        dt.SetFieldSender(Me.GetFieldReceiver())
        dt.SetFieldReceiver(Me.GetFieldSender())
        dt.SetFieldTmstmp(Me.GetFieldTmstmp())
        Return dt
    End Function

    Public Overridable Function ToBuffer() As Byte()
        Dim btyBuf(LEN_HEADER - 1) As Byte
        ' The returned array is a copy, so later setter calls don't change it.
        m_btyHeader.CopyTo(btyBuf, 0)
        Return btyBuf
    End Function

    Public Overridable Function DumpLog() As String
        Return DumpHeader()
    End Function

    Protected Function DumpHeader() As String
        Dim strLog As String = ""

        ' Gives the length as five digits, then the type name, sender, receiver and timestamp,
        ' each followed by a space, such as "00047 ACK " before the IDs.
        strLog += GetFieldLength().ToString("D5")
        strLog += Space(1)
        strLog += GetTypeName(GetFieldType())
        strLog += Space(1)
        strLog += GetFieldSender()
        strLog += Space(1)
        strLog += GetFieldReceiver()
        strLog += Space(1)
        strLog += GetFieldTmstmp()
        strLog += Space(1)

        Return strLog
    End Function

    Function GetTypeName(code As DataType) As String
        Dim strType As String = "---"
        Select Case code
            Case DataType.ACK
                strType = "ACK"
            Case DataType.CHK
                strType = "CHK"
            Case DataType.ATN
                strType = "ATN"
            Case DataType.CHT
                strType = "CHT"
            Case DataType.CNF
                strType = "CNF"
            Case DataType.GTP
                strType = "GTP"
            Case DataType.STT
                strType = "STT"
            Case Else
        End Select
        Return strType
    End Function

End Class
