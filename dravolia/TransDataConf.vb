Imports WinsockCtrl
Imports dravolia.common
Imports System.Text

''' <summary>
''' Carries three integers as the chat body; SetData writes them and GetData reads them back, and
''' DumpLog also uses GetData.
''' </summary>
Public Class TransDataConf
    Inherits TransDataChat

    Sub New(s As BaseStream, bSend As Boolean)
        MyBase.New(s, bSend)
    End Sub

    Sub SetData(iConfNumber As Integer, iTUserId As Integer, iUserId As Integer)
        Dim strMsg As String
        ' Each value takes ten zero-padded digits: SetData(7, 12, 345) gives
        ' "000000000700000000120000000345" and a length of 47 + 30 = 77. The fixed slots assume
        ' non-negative values, since -5 takes eleven characters.
        strMsg = iConfNumber.ToString("D10") + iTUserId.ToString("D10") + iUserId.ToString("D10")
        m_btyMessage = Encoding.UTF8.GetBytes(strMsg)
        SetFieldLength(GetFieldLength() + m_btyMessage.Length)
    End Sub

    Sub GetData(ByRef iConfNumber As Integer, ByRef iTUserId As Integer, ByRef iUserId As Integer)
        Dim strMsg As String
        strMsg = Encoding.UTF8.GetString(m_btyMessage)
        iConfNumber = Integer.Parse(strMsg.Substring(0, 10))
        iTUserId = Integer.Parse(strMsg.Substring(10, 10))
        ' The third value takes the rest of the body rather than a fixed ten characters.
        iUserId = Integer.Parse(strMsg.Substring(20))
    End Sub

    Public Overrides Function ToBuffer() As Byte()
        Dim btyBuf(LEN_HEADER + m_btyMessage.Length - 1) As Byte
        m_btyHeader.CopyTo(btyBuf, 0)
        m_btyMessage.CopyTo(btyBuf, LEN_HEADER)
        Return btyBuf
    End Function

    Public Overrides Function DumpLog() As String
        Dim strLog As String
        Dim iConfNumber, iTUserId, iUserId As Integer

        ' header
        strLog = DumpHeader()

        ' content
        strLog += Space(1)
        ' Parsing throws when the body is shorter than expected or not digits, and DumpLog then
        ' throws too.
        GetData(iConfNumber, iTUserId, iUserId)
        strLog += iConfNumber.ToString()
        strLog += Space(1)
        strLog += iTUserId.ToString()
        strLog += Space(1)
        strLog += iUserId.ToString()

        strLog += Space(1)

        Return strLog
    End Function

End Class
