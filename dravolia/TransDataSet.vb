' Builds and parses the text payloads sent through a stream: TransDataGtp encodes board-game
' commands (game begin, moves, take-backs, game over, lecture control), and TransDataSet encodes
' profile fields for two users and one class. Each Set method builds a string, stores its UTF-8
' bytes in m_btyMessage and adds that byte count to the field length. Each Get method reads the
' text from GetMessage and cuts it at fixed character offsets. Every TransDataGtp payload starts
' with a two-digit command code; GetCmd reads it first so that the matching Get method can be
' chosen, as DumpLog does. Numbers are zero-padded decimal fields, and variable text either
' follows its own length field or comes last.
Option Explicit On
''' <summary>
''' Every payload is the two-digit command code followed by fields of fixed width, so each Get
''' method here must use the same widths as the matching Set method.
''' </summary>
Public Class TransDataGtp
    Inherits TransDataChat

    Public Sub New(ByVal s As BaseStream, ByVal bSend As Boolean)
        MyBase.New(s, bSend)
    End Sub

    '----------------------------------------------------------------------------------
    ' name : Set... 
    ' 
    ' note : Sender→Receiver
    '----------------------------------------------------------------------------------
    Sub SetGameBegin(ByVal strFile As String, ByVal strKifu As String)
        ' Layout: code(2) + file-name length(3) + file name + kifu text, where the kifu text runs
        ' to the end. For example, a file name "a.sgf" gives "005a.sgf" after the code.
        ' GetGameBegin uses the length to split the two texts.
        Dim str As String = CType(GobanCtrl.Cmd.GameBegin, Integer).ToString("D2") _
            & strFile.Length.ToString("D3") & strFile & strKifu
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        ' The byte count is used, not the character count, so non-ASCII text adds more than one
        ' unit per character.
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    '----------------------------------------------------------------------------------
    ' name : Set... 
    ' 
    ' note : Sender→Receiver
    '----------------------------------------------------------------------------------
    Sub SetMove(ByVal nStep As Integer, ByVal st As GobanCtrl.Stone)
        ' The enum values are written as plain numbers and rebuilt by GetMove through the same
        ' conversion, so their numeric values must match on both ends.
        Dim nColor As Integer = CType(st.Color, Integer)
        Dim nX As Integer = st.Cord.X
        Dim nY As Integer = st.Cord.Y
        Dim nMoveType As Integer = CType(st.MoveType, Integer)
        ' Layout: code(2) + step(3) + color(2) + X(2) + Y(2) + move type(2), 13 characters in all.
        ' For example, step 12 at X 3, Y 16 gives "012", then the color, "03", "16", then the move
        ' type. A value wider than its field, such as step 1000, makes the text longer than 13,
        ' and GetMove then rejects it.
        Dim str As String = CType(GobanCtrl.Cmd.Move, Integer).ToString("D2") _
            & nStep.ToString("D3") & nColor.ToString("D2") _
            & nX.ToString("D2") & nY.ToString("D2") & nMoveType.ToString("D2")
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetMoveBackReq(ByVal nStep As Integer)
        ' Layout: code(2) + step(3), 5 characters. This is the length GetMoveBackReq requires.
        Dim str As String = CType(GobanCtrl.Cmd.MoveBackReq, Integer).ToString("D2") _
            & nStep.ToString("D3")
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetMoveBack(ByVal nStep As Integer)
        ' SetMoveBack uses the same layout as SetMoveBackReq, so GetMoveBack can reuse that
        ' parser.
        Dim str As String = CType(GobanCtrl.Cmd.MoveBack, Integer).ToString("D2") _
            & nStep.ToString("D3")
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetGameOver(ByVal type As GobanCtrl.Over, ByVal Result As String, Optional ByVal lstPoint As List(Of Point) = Nothing)
        ' Layout: code(2) + over type(2) + point count(3) + 4 characters per point (X(2), Y(2)) +
        ' result text to the end.
        Dim str As String = CType(GobanCtrl.Cmd.GameOver, Integer).ToString("D2") _
            & CType(type, Integer).ToString("D2")
        Dim nCont As Integer = 0
        If lstPoint IsNot Nothing Then
            nCont = lstPoint.Count
            str &= nCont.ToString("D3")
            For Each pnt As Point In lstPoint
                str &= pnt.X.ToString("D2") & pnt.Y.ToString("D2")
            Next
        Else
            str &= nCont.ToString("D3")
        End If

        str &= Result
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetLecture(ByVal strSymble As String, ByVal nSeq As Integer, ByVal nStoneFrom As Integer, ByVal strLabel As String, ByVal strKifu As String, Optional ByVal bQA As Boolean = False)
        ' IIf returns an Object, so CType turns the chosen command enum into its number. Layout:
        ' code(2) + symbol length(2) + symbol + seq(6) + stone-from(3) + label length(4) + label +
        ' kifu text to the end. GetLecture accepts this only when the symbol is exactly 14
        ' characters long.
        Dim str As String = CType(IIf(bQA, GobanCtrl.Cmd.LectureQA, GobanCtrl.Cmd.Lecture), Integer).ToString("D2") _
            & strSymble.Length.ToString("D2") & strSymble & nSeq.ToString("D6") _
            & nStoneFrom.ToString("D3") & strLabel.Length.ToString("D4") & strLabel _
            & strKifu
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetLectureEnd(Optional ByVal bQA As Boolean = False)
        ' The end, sync and request messages carry only the two-digit command code, so DumpLog
        ' prints just their names.
        Dim str As String = CType(IIf(bQA, GobanCtrl.Cmd.LectureQAEnd, GobanCtrl.Cmd.LectureEnd), Integer).ToString("D2")
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetLectureSync(Optional ByVal bQA As Boolean = False)
        Dim str As String = CType(IIf(bQA, GobanCtrl.Cmd.LectureQASync, GobanCtrl.Cmd.LectureSync), Integer).ToString("D2")
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    Sub SetLectureReq(Optional ByVal bQA As Boolean = False)
        Dim str As String = CType(IIf(bQA, GobanCtrl.Cmd.LectureQAReq, GobanCtrl.Cmd.LectureReq), Integer).ToString("D2")
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    '----------------------------------------------------------------------------------
    ' name : Get... 
    ' 
    ' note : Sender→Receiver
    '----------------------------------------------------------------------------------
    Function GetCmd() As GobanCtrl.Cmd
        ' The result stays Unknown only when the message is shorter than two characters. Otherwise
        ' it is whatever TryParse produces from the first two characters, and TryParse produces 0
        ' when they are not digits.
        Dim eCmd As GobanCtrl.Cmd = GobanCtrl.Cmd.Unknown
        Dim str As String = GetMessage()
        If str.Length >= 2 Then
            str = str.Substring(0, 2)
            int32.TryParse(str, eCmd)
        End If
        Return eCmd
    End Function

    ''' <summary>
    ''' Returns the file name and passes out the trailing kifu text. Both come back empty when the
    ''' message is shorter than 5 characters or shorter than the stated name length requires.
    ''' </summary>
    Function GetGameBegin(ByRef strKifu As String) As String
        Dim str As String = String.Empty
        strKifu = String.Empty

        Dim nLen As Integer
        Dim strSrc As String = GetMessage()
        If strSrc.Length >= 5 Then
            int32.TryParse(strSrc.Substring(2, 3), nLen)
            ' The check on total length keeps Substring in range. With nLen 5, the name is
            ' characters 5 to 9 and the kifu text starts at 10.
            If nLen >= 0 AndAlso strSrc.Length >= 5 + nLen Then
                str = strSrc.Substring(5, nLen)
                strKifu = strSrc.Substring(5 + nLen)
            End If
        End If
        Return str
    End Function
    ''' <summary>
    ''' Returns the step number and passes out a new Stone. The step is 0 and the stone is Nothing
    ''' unless the text is exactly the 13 characters that SetMove writes.
    ''' </summary>
    Function GetMove(ByRef st As GobanCtrl.Stone) As Integer
        Dim nStep As Integer = 0
        st = Nothing
        Dim strSrc As String = GetMessage()

        If strSrc.Length = 13 Then
            Dim pnt As New Point
            st = New GobanCtrl.Stone
            int32.TryParse(strSrc.Substring(2, 3), nStep)
            int32.TryParse(strSrc.Substring(5, 2), st.Color)
            int32.TryParse(strSrc.Substring(7, 2), pnt.X)
            int32.TryParse(strSrc.Substring(9, 2), pnt.Y)
            int32.TryParse(strSrc.Substring(11, 2), st.MoveType)
            ' Point is built separately and assigned at the end because TryParse writes into a
            ' local Point's X and Y, not through the Cord property.
            st.Cord = pnt
        End If
        Return nStep
    End Function

    ''' <summary>
    ''' Returns 0 unless the message is exactly code(2) + step(3).
    ''' </summary>
    Function GetMoveBackReq() As Integer
        Dim nStep As Integer = 0

        Dim strSrc As String = GetMessage()
        If strSrc.Length = 5 Then
            int32.TryParse(strSrc.Substring(2, 3), nStep)
        End If
        Return nStep
    End Function

    Function GetMoveBack() As Integer
        Return GetMoveBackReq()
    End Function

    ''' <summary>
    ''' Returns the over type and appends the decoded points to lstPoint, which is not cleared
    ''' first. The caller must pass a list, as DumpLog does. The type is 0 and no points are added
    ''' when the message is shorter than 7 characters.
    ''' </summary>
    Function GetGameOver(ByRef strResult As String, ByRef lstPoint As List(Of Point)) As GobanCtrl.Over
        Dim ret As GobanCtrl.Over = 0
        strResult = String.Empty

        Dim strSrc As String = GetMessage()

        If strSrc.Length >= 7 Then
            Dim nCount As Integer
            int32.TryParse(strSrc.Substring(2, 2), ret)
            int32.TryParse(strSrc.Substring(4, 3), nCount)
            ' Each point takes 4 characters, so the result text starts at 7 + 4 × count. For
            ' example, 2 points (3,4) and (15,16) are read from "0304" and "1516", and the result
            ' text starts at offset 15.
            If nCount >= 0 AndAlso strSrc.Length >= 7 + nCount * 4 Then
                For ix As Integer = 0 To nCount - 1
                    Dim pnt As Point = New Point
                    int32.TryParse(strSrc.Substring(7 + ix * 4, 2), pnt.X)
                    int32.TryParse(strSrc.Substring(9 + ix * 4, 2), pnt.Y)
                    lstPoint.Add(pnt)
                Next
                strResult = strSrc.Substring(7 + nCount * 4)
            End If
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns the 14-character symbol and passes out seq, stone-from, label and kifu text. Seq and
    ''' stone-from stay -1, and the texts stay empty, when the message is shorter than 31 characters
    ''' or the symbol length is not 14.
    ''' </summary>
    Function GetLecture(ByRef nSeq As Integer, ByRef nStoneNoFrom As Integer, ByRef strLabel As String, ByRef strKifu As String) As String
        nSeq = -1 : nStoneNoFrom = -1
        Dim str As String = String.Empty
        strKifu = String.Empty
        strLabel = String.Empty

        Dim nLen As Integer
        Dim strSrc As String = GetMessage()
        ' The sum 2 + 16 + 6 + 3 + 4 = 31 is the code, the symbol length field with its 14
        ' characters, seq, stone-from and the label length field. The label therefore starts at
        ' offset 31, seq at 18, stone-from at 24 and the label length at 27.
        If strSrc.Length >= 2 + 16 + 6 + 3 + 4 Then
            int32.TryParse(strSrc.Substring(2, 2), nLen)
            If nLen = 14 Then
                str = strSrc.Substring(4, 14)
                int32.TryParse(strSrc.Substring(2 + 16, 6), nSeq)
                int32.TryParse(strSrc.Substring(2 + 16 + 6, 3), nStoneNoFrom)
                ' nLen is reused here to hold the label length.
                int32.TryParse(strSrc.Substring(2 + 16 + 6 + 3, 4), nLen)
                ' The label is read only when the whole stated label fits. The kifu text is
                ' everything after the label.
                If nLen >= 0 AndAlso strSrc.Length >= 2 + 16 + 6 + 3 + 4 + nLen Then
                    strLabel = strSrc.Substring(2 + 16 + 6 + 3 + 4, nLen)
                    strKifu = strSrc.Substring(2 + 16 + 6 + 3 + 4 + nLen)
                End If
            End If
        End If
        Return str
    End Function

    ''' <summary>
    ''' Parses a lecture message with a fixed layout: code(2) + symbol length(2) + symbol(14) +
    ''' seq(6) + stone-from(3) + step(3) + color(2) + X(2) + Y(2) + move type(2), 38 characters
    ''' exactly. Any other length returns an empty symbol, -1 for seq and stone-from, step 0 and no
    ''' stone.
    ''' </summary>
    Function GetLectureMove(ByRef nSeq As Integer, ByRef nStoneNoFrom As Integer, ByRef nStep As Integer, ByRef st As GobanCtrl.Stone) As String
        nSeq = -1 : nStoneNoFrom = -1 : nStep = 0 : st = Nothing
        Dim str As String = String.Empty

        Dim nLen As Integer
        Dim strSrc As String = GetMessage()
        If strSrc.Length = 2 + 16 + 6 + 3 + 3 + 2 + 2 + 2 + 2 Then
            int32.TryParse(strSrc.Substring(2, 2), nLen)
            If nLen = 14 Then
                str = strSrc.Substring(4, 14)
                int32.TryParse(strSrc.Substring(2 + 16, 6), nSeq)
                int32.TryParse(strSrc.Substring(2 + 16 + 6, 3), nStoneNoFrom)

                Dim pnt As New Point
                st = New GobanCtrl.Stone
                int32.TryParse(strSrc.Substring(2 + 16 + 6 + 3, 3), nStep)
                int32.TryParse(strSrc.Substring(2 + 16 + 6 + 3 + 3, 2), st.Color)
                int32.TryParse(strSrc.Substring(2 + 16 + 6 + 3 + 3 + 2, 2), pnt.X)
                int32.TryParse(strSrc.Substring(2 + 16 + 6 + 3 + 3 + 2 + 2, 2), pnt.Y)
                int32.TryParse(strSrc.Substring(2 + 16 + 6 + 3 + 3 + 2 + 2 + 2, 2), st.MoveType)
                st.Cord = pnt
            End If
        End If
        Return str
    End Function

    ''' <summary>
    ''' The change-color message uses the same layout as the lecture move message, so its parser is
    ''' reused.
    ''' </summary>
    Function GetLectureChangeColor(ByRef nSeq As Integer, ByRef nStoneNoFrom As Integer, ByRef nStep As Integer, ByRef st As GobanCtrl.Stone) As String
        Return GetLectureMove(nSeq, nStoneNoFrom, nStep, st)
    End Function

    ''' <summary>
    ''' The remove-stone message also shares the lecture move layout.
    ''' </summary>
    Function GetLectureRemoveStone(ByRef nSeq As Integer, ByRef nStoneNoFrom As Integer, ByRef nStep As Integer, ByRef st As GobanCtrl.Stone) As String
        Return GetLectureMove(nSeq, nStoneNoFrom, nStep, st)
    End Function

    ''' <summary>
    ''' Builds a readable log line by reading the command code and then calling the matching Get
    ''' method for the fields.
    ''' </summary>
    Public Overrides Function DumpLog() As String
        ' Each line feed in the header, including the one added after it, is replaced by a line
        ' feed followed by 33 spaces. The decoded command text therefore starts on a new, indented
        ' line.
        Dim strCR As String = vbLf & Space(33)
        Dim strRet As String = DumpHeader()
        strRet &= vbLf
        strRet = strRet.Replace(vbLf, strCR)
        Select Case GetCmd()
            Case GobanCtrl.Cmd.GameBegin
                Dim strKifu As String = String.Empty
                strRet &= "GameBegin:"
                strRet &= GetGameBegin(strKifu)
                strRet &= Space(1) & strKifu
            Case GobanCtrl.Cmd.Move
                Dim st As GobanCtrl.Stone = Nothing
                strRet &= "Move:"
                Dim nStep As Integer = GetMove(st)
                strRet &= Space(1) & nStep
                If st IsNot Nothing Then
                    strRet &= Space(1) & st.ToString
                End If
            Case GobanCtrl.Cmd.MoveBackReq
                strRet &= "MoveBackReq:"
                strRet &= GetMoveBackReq()
            Case GobanCtrl.Cmd.MoveBack
                strRet &= "MoveBack"
                strRet &= GetMoveBack()
            Case GobanCtrl.Cmd.GameOver
                Dim strResult As String = String.Empty
                strRet &= "GameOver:"
                Dim lstPoint As New List(Of Point)
                ' A new list is passed in because GetGameOver adds points to its argument.
                Dim eResult As GobanCtrl.Over = GetGameOver(strResult, lstPoint)
                Select Case eResult
                    Case GobanCtrl.Over.RQ
                        strRet &= "RQ"
                    Case GobanCtrl.Over.OK
                        strRet &= "OK"
                    Case GobanCtrl.Over.NG
                        strRet &= "NG"
                    Case Else
                        strRet &= "??"
                End Select
                strRet &= strResult
                For Each pnt As Point In lstPoint
                    strRet &= "(" & pnt.X & "," & pnt.Y & ")"
                Next
            Case GobanCtrl.Cmd.Lecture
                Dim strLabel As String = String.Empty
                Dim strKifu As String = String.Empty
                strRet &= "Lecture:"
                Dim nSeq As Integer, nStoneFrom As Integer
                strRet &= GetLecture(nSeq, nStoneFrom, strLabel, strKifu)
                strRet &= Space(1) & nSeq
                strRet &= Space(1) & nStoneFrom
                strRet &= Space(1) & strLabel
                strRet &= Space(1) & strKifu
            Case GobanCtrl.Cmd.LectureSync
                strRet &= "LectureSync:"
            Case GobanCtrl.Cmd.LectureEnd
                strRet &= "LectureEnd:"
            Case GobanCtrl.Cmd.LectureReq
                strRet &= "LectureReq:"

            Case GobanCtrl.Cmd.LectureQA
                Dim strLabel As String = String.Empty
                Dim strKifu As String = String.Empty
                strRet &= "LectureQA:"
                Dim nSeq As Integer, nStoneFrom As Integer
                strRet &= GetLecture(nSeq, nStoneFrom, strLabel, strKifu)
                strRet &= Space(1) & nSeq
                strRet &= Space(1) & nStoneFrom
                strRet &= Space(1) & strLabel
                strRet &= Space(1) & strKifu
            Case GobanCtrl.Cmd.LectureQASync
                strRet &= "LectureQASync:"
            Case GobanCtrl.Cmd.LectureQAReq
                strRet &= "LectureQAReq:"
            Case GobanCtrl.Cmd.LectureQAEnd
                strRet &= "LectureQAEnd:"

            ' For unknown codes, the raw message text is appended so that the payload is still
            ' visible in the log.
            Case Else
                strRet &= "Unknown:"
                strRet &= GetMessage()
        End Select
        Return strRet
    End Function
End Class

Public Class TransDataSet
    Inherits TransDataChat

    Public Sub New(ByVal s As BaseStream, ByVal bSend As Boolean)
        MyBase.New(s, bSend)
    End Sub

    '----------------------------------------------------------------------------------
    ' name : Set... 
    ' 
    ' note : Sender→Receiver
    '----------------------------------------------------------------------------------
    Sub SetData(ByVal s As StandAloneData.User, ByVal t As StandAloneData.User, ByVal c As StandAloneData.Cls)
        ' The 21 values are joined with line feeds, and the last value has none after it.
        ' Splitting on line feeds therefore gives back exactly 21 parts, as long as no value
        ' itself contains a line feed.
        Dim str As String = ""
        str &= s.strID & vbLf
        str &= s.strFullName & vbLf
        str &= s.strSex & vbLf
        str &= s.strRank & vbLf
        str &= s.strType & vbLf
        str &= s.strCountry & vbLf
        str &= s.strCmt & vbLf
        str &= s.strEmail & vbLf
        str &= t.strID & vbLf
        str &= t.strFullName & vbLf
        str &= t.strSex & vbLf
        str &= t.strRank & vbLf
        str &= t.strType & vbLf
        str &= t.strCountry & vbLf
        str &= t.strCmt & vbLf
        str &= t.strEmail & vbLf
        str &= c.strID & vbLf
        str &= c.strName & vbLf
        str &= c.strLang & vbLf
        str &= c.strRank & vbLf
        str &= c.strTimeTable
        m_btyMessage = System.Text.Encoding.UTF8.GetBytes(str)
        SetFieldLength(GetFieldLength + m_btyMessage.Length)
    End Sub

    '----------------------------------------------------------------------------------
    ' name : Get... 
    ' 
    ' note : Sender→Receiver
    '----------------------------------------------------------------------------------
    Sub GetData(ByVal s As StandAloneData.User, ByVal t As StandAloneData.User, ByVal c As StandAloneData.Cls)
        ' The text is split on line feeds, and the values are written onto s, t and c in the order
        ' SetData used. When the part count is not 21, for example because a comment held a line
        ' feed, nothing is assigned.
        Dim str As String = GetMessage()
        Dim strArr() As String = str.Split(vbLf)
        If strArr.Length = 21 Then
            s.strID = strArr(0)
            s.strFullName = strArr(1)
            s.strSex = strArr(2)
            s.strRank = strArr(3)
            s.strType = strArr(4)
            s.strCountry = strArr(5)
            s.strCmt = strArr(6)
            s.strEmail = strArr(7)
            t.strID = strArr(8)
            t.strFullName = strArr(9)
            t.strSex = strArr(10)
            t.strRank = strArr(11)
            t.strType = strArr(12)
            t.strCountry = strArr(13)
            t.strCmt = strArr(14)
            t.strEmail = strArr(15)
            c.strID = strArr(16)
            c.strName = strArr(17)
            c.strLang = strArr(18)
            c.strRank = strArr(19)
            c.strTimeTable = strArr(20)
        End If
    End Sub

End Class
