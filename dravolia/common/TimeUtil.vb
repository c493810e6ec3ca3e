Imports System.Globalization

Namespace common
''' <summary>
''' 時刻から作る文字列(タイムスタンプ、表示用時刻、ID)。
''' </summary>
Public Class TimeUtil
    ''' <summary>
    ''' This one lock guards all three counters, so getTimeStamp, GenUserID and GenClassID never run
    ''' their updates at the same time.
    ''' </summary>
    Private Shared m_Lock As New Object
    Private Shared m_nCount As Integer = 0
    Private Shared m_lLastUserID As Long = 0
    Private Shared m_lLastClassID As Long = 0

    ''' <summary>
    ''' 電文ヘッダ用 18桁: yyyyMMddHHmmss + 通番4桁。通番で電文ごとに異なる値になる。
    ''' </summary>
    Public Shared Function getTimeStamp() As String
        SyncLock m_Lock
            ' The counter wraps from 9999 to 0, so the fifth field runs 0001 to 9999, then 0000.
            ' Two stamps repeat only after 10000 calls within one second.
            m_nCount = (m_nCount + 1) Mod 10000
            ' The invariant culture keeps the digits in the Gregorian calendar whatever the user's
            ' culture is.
            Return DateTime.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & m_nCount.ToString("D4")
        End SyncLock
    End Function

    ''' <summary>
    ''' ファイル名、講義シンボル用 14桁: yyyyMMddHHmmss(区切り文字なし)
    ''' </summary>
    Public Shared Function getTimeStampLog() As String
        Return DateTime.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' 時計表示用
    ''' </summary>
    Public Shared Function getShowTime() As String
        ' No culture is given, so "/" becomes the current culture's date separator rather than a
        ' fixed slash.
        Return DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
    End Function

    ''' <summary>
    ''' yyyyMMdd → yyyy/MM/dd
    ''' </summary>
    Public Shared Function ToDateString(ByVal yyyyMMdd As String) As String
        ' The input must have at least 8 characters, or Substring throws
        ' ArgumentOutOfRangeException.
        Return yyyyMMdd.Substring(0, 4) & "/" & yyyyMMdd.Substring(4, 2) & "/" & yyyyMMdd.Substring(6, 2)
    End Function

    ''' <summary>
    ''' 生徒ID用 12桁: yyMMddHHmmss。同じ秒に続けて呼ばれたら1ずつ進めて重ならないようにする。
    ''' </summary>
    Public Shared Function GenUserID() As String
        SyncLock m_Lock
            ' If the clock value equals or trails the last ID, the last ID plus one wins. For
            ' example, with a last ID of 500 and a clock of 500, the result is 501. IDs can
            ' therefore run ahead of the clock during bursts.
            m_lLastUserID = Math.Max(m_lLastUserID + 1, CLng(DateTime.Now.ToString("yyMMddHHmmss", CultureInfo.InvariantCulture)))
            ' CLng drops leading zeros, as when yy is below 10, and D12 restores them to keep 12
            ' digits.
            Return m_lLastUserID.ToString("D12")
        End SyncLock
    End Function

    ''' <summary>
    ''' クラスID用 12桁: yyyyMMddHHmm(先頭8桁が開講日)。同じ分に続けて呼ばれたら1ずつ進める。
    ''' </summary>
    Public Shared Function GenClassID() As String
        SyncLock m_Lock
            m_lLastClassID = Math.Max(m_lLastClassID + 1, CLng(DateTime.Now.ToString("yyyyMMddHHmm", CultureInfo.InvariantCulture)))
            Return m_lLastClassID.ToString("D12")
        End SyncLock
    End Function
End Class
End Namespace
