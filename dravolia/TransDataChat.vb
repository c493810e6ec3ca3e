Imports WinsockCtrl
Imports System.Text

''' <summary>
''' Adds a UTF-8 text body after the header, so the length field becomes 47 plus the body's byte
''' count, and ToBuffer writes the header and body together.
''' </summary>
Public Class TransDataChat
    Inherits TransData

    Protected m_btyMessage As Byte()

    Sub New()

    End Sub

    Sub New(s As BaseStream, bSend As Boolean)
        MyBase.New(s, bSend)

        ' message
        Dim nDefLen As Integer = GetFieldLength() - (LEN_HEADER - OFFSET_TYPE)
        ReDim m_btyMessage(nDefLen - 1)
        If bSend = False Then
            s.Peek(nDefLen, m_btyMessage)
        End If

    End Sub

    Sub SetMessage(strMsg As String)
        m_btyMessage = Encoding.UTF8.GetBytes(strMsg)
        ' Adds to the current length: a 10-byte message on a header-only frame gives 47 + 10 = 57.
        SetFieldLength(GetFieldLength() + m_btyMessage.Length)
    End Sub

    Function GetMessage() As String
        Dim strMsg As String = Encoding.UTF8.GetString(m_btyMessage)
        Return strMsg
    End Function

    Public Overrides Function ToBuffer() As Byte()
        Dim btyBuf(LEN_HEADER + m_btyMessage.Length - 1) As Byte
        m_btyHeader.CopyTo(btyBuf, 0)
        m_btyMessage.CopyTo(btyBuf, LEN_HEADER)
        Return btyBuf
    End Function


    Public Overrides Function DumpLog() As String
        Dim strBlank As String = vbLf + Space(33)

        Dim strLog As String = DumpHeader()

        strLog += vbLf
        strLog += GetMessage()

        ' Message lines after the header are each indented by 33 spaces.
        strLog = strLog.Replace(vbLf, strBlank)

        Return strLog
    End Function

End Class
