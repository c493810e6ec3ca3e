' Reads and writes game records in SGF bracket notation. LoadFile reads a file's text and passes
' it to LoadText, which stores the header properties in the Kifu object. LoadText then turns the
' move section into a tree of Stone nodes under the Kifu root, using Kifu2Tree, Cord2Stone and
' Cord2Point. ToString walks that tree back to text with Tree2Kifu and puts a header built from
' the same Kifu fields in front of it, and SaveFile writes the result. The board size read from
' the header decides which points IsValidStone accepts, so the header must be stored before the
' moves are parsed.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Library.Data.Tree
Public Class KifuFile
    Private m_SourceFile As String
    ''' <summary>
    ''' Loaded headers and moves are written into this object; LoadText adds nodes under its
    ''' existing root without clearing it.
    ''' </summary>
    Private m_Kifu As New Kifu
    ''' <summary>
    ''' Move count that ToString writes inside the RE value; -1 means no count is written.
    ''' </summary>
    Private m_Tesu As Integer = -1
    Public Property KifuObj() As Kifu
        Get
            Return m_Kifu
        End Get
        Set(ByVal value As Kifu)
            m_Kifu = value
        End Set
    End Property

    Public Property SourceFile() As String
        Get
            Return m_SourceFile
        End Get
        Set(ByVal value As String)
            m_SourceFile = value
        End Set
    End Property
    Public Property Tesu() As Integer
        Get
            Return m_Tesu
        End Get
        Set(ByVal value As Integer)
            m_Tesu = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False when the cleaned text is not wrapped in "(;" and ")"; otherwise it fills the
    ''' header fields and, unless bHeaderOnly is set, appends the moves to the tree. Segments that
    ''' Cord2Stone rejects are skipped rather than failing the call.
    ''' </summary>
    Public Function LoadText(ByVal s As String, Optional ByVal bHeaderOnly As Boolean = False) As Boolean
        Dim strKifu As String = ""
        Dim nCurrent As Integer = 0
        Dim ch As String
        Dim strHeader As String
        Dim strBody As String
        Dim nPosFrom As Integer = -1
        Dim adv(5) As Integer
        ' 1. delete unwanted characters
        For nCtr As Integer = nCurrent To s.Length - 1
            ch = s.Substring(nCtr, 1)
            ' Every character below code 32 is dropped, including CR, LF and tab, so the record
            ' becomes one line and the later regexes, whose "." does not match line breaks, see
            ' all of it.
            If (Asc(ch) >= 0 And Asc(ch) < 32) Then
                ' exclude this character
            Else
                ' include this character
                strKifu &= ch
            End If
        Next
        strKifu = strKifu.Trim()
        If Not (Regex.IsMatch(strKifu, "^\(;.*\)$")) Then
            Return False
        End If
        ' 2. parse header
        adv(0) = strKifu.IndexOf("ab[", 0, StringComparison.OrdinalIgnoreCase)
        adv(1) = strKifu.IndexOf("aw[", 0, StringComparison.OrdinalIgnoreCase)
        adv(2) = strKifu.IndexOf(";b[", 0, StringComparison.OrdinalIgnoreCase)
        adv(3) = strKifu.IndexOf(";w[", 0, StringComparison.OrdinalIgnoreCase)
        ' The search starts at index 2 so the record's own opening "(;" is not counted as a
        ' variation.
        adv(4) = strKifu.IndexOf("(;", 2)
        For i As Integer = 0 To 4
            ' Keeps the smallest non-negative index; entries of -1 mean the text was not found.
            If adv(i) >= 0 AndAlso (nPosFrom > adv(i) Or nPosFrom < 0) Then
                nPosFrom = adv(i)
            End If
        Next
        strHeader = String.Empty
        strBody = String.Empty
        If (nPosFrom >= 0) Then
            strHeader = strKifu.Substring(2, nPosFrom - 2)
            strBody = strKifu.Substring(0, 2) & strKifu.Substring(nPosFrom)
        Else
            ' With no moves, the header is everything between the opening "(;" and the final ")".
            ' The body stays empty, so no nodes are added.
            strHeader = strKifu.Substring(2, strKifu.Length - 3)
        End If
        ' 3. store header
        m_Kifu.FF = FetchTagData("ff", strHeader)
        ' A missing or empty tag falls back to the given default, so SZ becomes 19, HA, KM and TM
        ' become 0, and GM becomes 1. A value that does not parse is stored as 0 by TryParse.
        Dim strBoardSize As String = FetchTagData("sz", strHeader, 19)
        Int32.TryParse(strBoardSize, m_Kifu.SZ)
        m_Kifu.EV = FetchTagData("ev", strHeader)
        m_Kifu.DT = FetchTagData("dt", strHeader)
        Dim strHandicap As String = FetchTagData("ha", strHeader, 0)
        Int32.TryParse(strHandicap, m_Kifu.HA)
        Dim strKomi As String = FetchTagData("km", strHeader, 0)
        Single.TryParse(strKomi, m_Kifu.KM)
        m_Kifu.OT = FetchTagData("ot", strHeader)
        m_Kifu.PB = FetchTagData("pb", strHeader)
        m_Kifu.BR = FetchTagData("br", strHeader)
        m_Kifu.PW = FetchTagData("pw", strHeader)
        m_Kifu.WR = FetchTagData("wr", strHeader)
        m_Kifu.RE = FetchTagData("re", strHeader)
        m_Kifu.RU = FetchTagData("ru", strHeader)
        Dim strTimeAllowd As String = FetchTagData("tm", strHeader, 0)
        Int32.TryParse(strTimeAllowd, m_Kifu.TM)
        m_Kifu.AP = FetchTagData("ap", strHeader)
        Dim strGameMode As String = FetchTagData("gm", strHeader, 1)
        Int32.TryParse(strGameMode, m_Kifu.GM)
        ' 4. stop parsing if header only is wanted
        If bHeaderOnly Then
            ' The tree is left unchanged on this path.
            Return True
        End If
        ' 5. strip unwanted parts from this point on
        strBody = strBody.Replace("\[", "")
        strBody = strBody.Replace("\]", "")
        ' MA, CR, SQ, TR, LB, PL, RE, OW, OB and C properties are deleted, so only move, setup and
        ' BL/WL time properties reach Cord2Stone.
        strBody = Regex.Replace(strBody, "((ma)|(cr)|(sq)|(tr))(\[[a-s][a-s]\])+", "", RegexOptions.IgnoreCase)
        strBody = Regex.Replace(strBody, "lb(\[[a-s][a-s]:[^\]]*\])+", "", RegexOptions.IgnoreCase)
        strBody = Regex.Replace(strBody, "pl\[(b|w)\]", "", RegexOptions.IgnoreCase)
        strBody = Regex.Replace(strBody, "re\[[^\]]*\]", "", RegexOptions.IgnoreCase)
        strBody = Regex.Replace(strBody, "ow\[[^\]]*\]", "", RegexOptions.IgnoreCase)
        strBody = Regex.Replace(strBody, "ob\[[^\]]*\]", "", RegexOptions.IgnoreCase)
        strBody = Regex.Replace(strBody, "c\[[^\]]*\]", "", RegexOptions.IgnoreCase)

        ' 6. parse move list
        strBody = strBody.Trim()
        If strBody.Length > 3 Then
            ' Strips the leading "(;" and the final ")", so Kifu2Tree receives e.g.
            ' ";B[cc];W[dd]". A body of three characters or fewer holds no move and is ignored.
            strBody = strBody.Substring(2, strBody.Length - 3)
            Kifu2Tree(m_Kifu.Root, strBody)
        End If
        ' 7. finished
        Return True
    End Function

    ''' <summary>
    ''' The path is stored before reading, even if the read then fails. The file is read as UTF-8
    ''' unless bByButton is set; in that case the encoding whose display name equals Goban.Encode is
    ''' used, and UTF-8 stays if none matches. Read and parse exceptions both turn into False.
    ''' </summary>
    Public Function LoadFile(ByVal strFile As String, Optional ByVal bHeaderOnly As Boolean = False, Optional ByVal bByButton As Boolean = False) As Boolean
        m_SourceFile = strFile
        Dim encoding As System.Text.Encoding = Nothing
        Dim strKifu As String
        Try
            encoding = System.Text.Encoding.UTF8
            If bByButton Then
                For Each info As System.Text.EncodingInfo In System.Text.Encoding.GetEncodings()
                    If info.DisplayName.Equals(Goban.Encode) Then
                        encoding = System.Text.Encoding.GetEncoding(info.Name)
                        Exit For
                    End If
                Next
            End If
            ' This StreamReader constructor still honours a byte order mark in the file over the
            ' chosen encoding.
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(strFile, encoding)
            strKifu = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            Return (False)
        End Try
        Try
            Return LoadText(strKifu, bHeaderOnly)
        Catch ex As Exception
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' The text before the first "(;" becomes a chain of nodes under node, each a child of the one
    ''' before. Every top-level "(;...)" group after it is parsed recursively as a branch hanging
    ''' from the last node of that chain. For "B[aa](;W[bb])(;W[cc])" the B node gets two children,
    ''' W[bb] and W[cc].
    ''' </summary>
    Private Sub Kifu2Tree(ByVal node As TreeElement, ByVal str As String)
        str = str.Trim()
        Dim nChildCount As Integer
        Dim sub_node As TreeElement = Nothing
        Dim current_node As TreeElement
        Dim nChildPos = str.IndexOf("(;")
        If (nChildPos = -1) Then
            nChildCount = str.Length
        Else
            nChildCount = nChildPos
        End If
        ' new root element
        Dim sCurrent As String = str.Substring(0, nChildCount)
        ' Setup lists are not preceded by ";", so one is inserted to give each list its own
        ' segment for the split below.
        sCurrent = Regex.Replace(sCurrent, "\](a[bw])\[", "];$1[", RegexOptions.IgnoreCase)  ' ab[aa]aw[cc] -> ab[aa];aw[cc]
        ' something like  B[aa];W[bb];w[cc]
        ' divided into B[aa]  W[bb] W[cc]
        Dim arrCord As String() = sCurrent.Split(";"c)
        current_node = node
        ' Handle simplified multi stones
        ' cord : ab[aa][bb]aw[cc]
        For Each strCord As String In arrCord
            Dim arrStones As List(Of Stone) = Cord2Stone(strCord)
            ' If cord2Stone returned nothing the loop never runs
            For Each st As Stone In arrStones
                ' Stones off the board are skipped and current_node stays where it is, so the next
                ' valid stone attaches to the last stone that was kept.
                If (IsValidStone(st)) Then
                    sub_node = New TreeElement(st)
                    current_node.Add(sub_node)
                    current_node = sub_node
                End If
            Next
        Next
        ' branch
        If (nChildPos = -1) Then
            Return
        End If
        ' Holds the body start index of each open "(;". A group's text is recursed only when the
        ' outermost group closes and the stack is empty, so nested groups are left to the
        ' recursive call. In the example above, positions 7 and 15 start the two groups, and
        ' "W[bb]" and "W[cc]" are passed on.
        Dim arrStack As New Stack()
        ' Loop thru the string from nChildPos to the end
        For i As Integer = nChildPos To str.Length - 1
            ' Detect if child begins
            If str(i) = "(" AndAlso i + 1 < str.Length AndAlso str(i + 1) = ";" Then
                arrStack.Push(i + 2)
            ElseIf str(i) = ")" AndAlso arrStack.Count > 0 Then
                ' Here nChildCount holds the body start popped from the stack, not a length.
                nChildCount = CType(arrStack.Pop(), Integer)
                ' Detect if child ends
                If (arrStack.Count = 0) Then
                    Dim childStr As String = str.Substring(nChildCount, i - nChildCount)
                    Kifu2Tree(current_node, childStr)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes the subtree below node into strKifu, depth first. When a node has several children,
    ''' each child's line is wrapped in "(...)" on its own lines; a single child follows inline.
    ''' nAddColor is shared ByRef with the recursive calls and across siblings: it holds the colour
    ''' of an open AB/AW list, or -1 when none is open.
    ''' </summary>
    Private Sub Tree2Kifu(ByVal node As TreeElement, ByRef strKifu As String, Optional ByRef nAddColor As Integer = -1)
        Dim strChild As String = String.Empty
        Dim strTemp As New StringBuilder
        Dim st As Stone
        For Each child As TreeElement In node.ChildElements
            st = CType(child.Value, Stone)
            If (node.ChildCount > 1) Then
                strTemp.Append(vbCrLf)
                strTemp.AppendFormat("(")
            End If
            Select Case st.MoveType
                Case StoneMoveType.MOVE
                    If (nAddColor <> -1) Then
                        ' A move right after a setup list first writes PL for the mover onto that
                        ' setup node and closes the list, e.g. "AB[aa][bb]PL[W];W[cc]".
                        strTemp.AppendFormat("PL[{0}]", IIf(st.Color = StoneColor.BLACK, "B", "W"))
                        nAddColor = -1
                    End If
                    strTemp.AppendFormat(";")
                    strTemp.AppendFormat("{0}", IIf(st.Color = StoneColor.BLACK, "B", "W"))
                    ' Coordinates 1..19 map back to "a".."s", so (3,4) becomes [cd].
                    strTemp.AppendFormat("[{0}{1}]", Chr(Asc("a") + st.Cord.X - 1), Chr(Asc("a") + st.Cord.Y - 1))
                    ' Time left is written only when the header has a positive TM.
                    If m_Kifu.TM > 0 Then
                        strTemp.AppendFormat("{0}", IIf(st.Color = StoneColor.BLACK, "BL", "WL"))
                        strTemp.AppendFormat("[{0}]", st.TimeLeft)
                    End If
                Case StoneMoveType.PASS
                    If (nAddColor <> -1) Then
                        strTemp.AppendFormat("PL[{0}]", IIf(st.Color = StoneColor.BLACK, "B", "W"))
                        nAddColor = -1
                    End If
                    strTemp.AppendFormat(";")
                    strTemp.AppendFormat("{0}", IIf(st.Color = StoneColor.BLACK, "B", "W"))
                    ' A pass is written with empty brackets, which Cord2Stone reads back as (0,0).
                    strTemp.AppendFormat("[]")
                    If m_Kifu.TM > 0 Then
                        strTemp.AppendFormat("{0}", IIf(st.Color = StoneColor.BLACK, "BL", "WL"))
                        strTemp.AppendFormat("[{0}]", st.TimeLeft)
                    End If
                Case StoneMoveType.PLACE
                    ' Consecutive placements of the same colour share one AB or AW property; a
                    ' change of colour starts a new node.
                    If (nAddColor <> st.Color) Then
                        strTemp.AppendFormat(";")
                        strTemp.AppendFormat("{0}", IIf(st.Color = StoneColor.BLACK, "AB", "AW"))
                        nAddColor = CType(st.Color, Integer)
                    End If
                    strTemp.AppendFormat("[{0}{1}]", Chr(Asc("a") + st.Cord.X - 1), Chr(Asc("a") + st.Cord.Y - 1))
                Case Else
            End Select
            ' strChild is overwritten by each recursive call, so when it is appended it holds only
            ' this child's subtree.
            Tree2Kifu(child, strChild, nAddColor)
            strTemp.Append(strChild)
            If (node.ChildCount > 1) Then
                strTemp.AppendFormat(")")
                strTemp.Append(vbCrLf)
            End If
        Next
        strKifu = strTemp.ToString()
    End Sub
    ''' <summary>
    ''' Builds the move text first, then inserts the header at index 4, just after "(;" and its
    ''' CRLF, so the header properties sit in the root node ahead of the moves.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim strKifu As String = String.Empty
        Tree2Kifu(m_Kifu.Root, strKifu)
        strKifu = "(;" & vbCrLf & strKifu & vbCrLf & ")"
        Dim strHeader As New StringBuilder()
        If Not m_Kifu.FF.Equals(String.Empty) Then
            strHeader.AppendFormat("FF[{0}]", m_Kifu.FF)
            strHeader.Append(vbCrLf)
        End If
        ' GM is written only when it is 1, while KM is always written, even when it is 0.
        If m_Kifu.GM = 1 Then
            strHeader.AppendFormat("GM[{0}]", m_Kifu.GM)
            strHeader.Append(vbCrLf)
        End If
        If Not m_Kifu.AP.Equals(String.Empty) Then
            strHeader.AppendFormat("AP[{0}]", KifuObj.AP)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.EV.Equals(String.Empty) Then
            strHeader.AppendFormat("EV[{0}]", KifuObj.EV)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.DT.Equals(String.Empty) Then
            strHeader.AppendFormat("DT[{0}]", KifuObj.DT)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.PB.Equals(String.Empty) Then
            strHeader.AppendFormat("PB[{0}]", KifuObj.PB)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.BR.Equals(String.Empty) Then
            strHeader.AppendFormat("BR[{0}]", KifuObj.BR)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.PW.Equals(String.Empty) Then
            strHeader.AppendFormat("PW[{0}]", KifuObj.PW)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.WR.Equals(String.Empty) Then
            strHeader.AppendFormat("WR[{0}]", KifuObj.WR)
            strHeader.Append(vbCrLf)
        End If
        If KifuObj.SZ > 0 Then
            strHeader.AppendFormat("SZ[{0}]", KifuObj.SZ)
            strHeader.Append(vbCrLf)
        End If
        If KifuObj.HA > 0 Then
            strHeader.AppendFormat("HA[{0}]", KifuObj.HA)
            strHeader.Append(vbCrLf)
        End If
        strHeader.AppendFormat("KM[{0}]", KifuObj.KM)
        strHeader.Append(vbCrLf)
        If KifuObj.TM > 0 Then
            strHeader.AppendFormat("TM[{0}]", KifuObj.TM)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.OT.Equals(String.Empty) Then
            strHeader.AppendFormat("OT[{0}]", KifuObj.OT)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.RU.Equals(String.Empty) Then
            strHeader.AppendFormat("RU[{0}]", KifuObj.RU)
            strHeader.Append(vbCrLf)
        End If
        If Not KifuObj.RE.Equals(String.Empty) Then
            ' With Tesu set, e.g. RE "B+R" and Tesu 120, the value is written as RE[B+R(120)].
            If (m_Tesu >= 0) Then
                strHeader.AppendFormat("RE[{0}({1})]", KifuObj.RE, m_Tesu)
            Else
                strHeader.AppendFormat("RE[{0}]", KifuObj.RE)
            End If
            strHeader.Append(vbCrLf)
        End If

        strKifu = strKifu.Insert(4, strHeader.ToString())

        Return strKifu
    End Function
    ' Parse a string into List of Stone
    '    "b[aa]" => 1 Stone
    '    "w[bb]" => 1 Stone
    '    "ab[aa:aa]" => 0 Stones
    '    "ab[aa]" => 1 Stone
    '    "ab[aa][bb][cc]" => 3 Stones
    Private Function Cord2Stone(ByVal strCord As String) As List(Of Stone)
        Dim ret As List(Of Stone) = New List(Of Stone)
        Dim pos As Integer
        Dim st As Stone = Nothing
        strCord = strCord.Trim()
        strCord = strCord.ToLower()
        ' stricter checking
        Dim strRegCord As String = "((b|w)\[(([a-s][a-s])|())\])"
        Dim strRegCordTime As String = "(((bl)|(wl))\[\d{1,9}(\.\d{0,6})?\])?"
        Dim regExpression As String
        regExpression = "^" & strRegCord & strRegCordTime & "$"
        If Not Regex.IsMatch(strCord, regExpression) Then
            strRegCord = "((ab)|(aw))(\[[a-s][a-s]\])+"
            regExpression = "^" & strRegCord & "$"
            If Not Regex.IsMatch(strCord, regExpression) Then
                Return ret
            End If
        End If
        ' For "b[cd]bl[30]", strFirst is "b[cd]" and strSecond is "bl[30]". An ab/aw string starts
        ' with "a", so st stays Nothing and the list branch below is taken.
        pos = strCord.IndexOf("]")
        Dim strFirst As String = strCord.Substring(0, pos + 1)
        Dim strSecond As String = strCord.Substring(pos + 1)
        If strFirst.StartsWith("b") Then
            st = New Stone
            st.Color = StoneColor.BLACK
        ElseIf strFirst.StartsWith("w") Then
            st = New Stone
            st.Color = StoneColor.WHITE
        End If
        If st Is Nothing Then
            Dim SColor As StoneColor
            If strCord.StartsWith("ab") Then
                SColor = StoneColor.BLACK
            ElseIf strCord.StartsWith("aw") Then
                SColor = StoneColor.WHITE
            Else
                Return ret
            End If
            ' Drops "ab[" and the last "]": "ab[aa][bb]" becomes "aa][bb", then "aa|bb", giving
            ' PLACE stones at (1,1) and (2,2).
            Dim strCords As String = strCord.Substring(3, strCord.Length - 4)
            strCords = strCords.Replace("][", "|")
            Dim arrX As String() = strCords.Split("|"c)
            For Each strX In arrX
                st = New Stone
                st.MoveType = StoneMoveType.PLACE
                st.Color = SColor
                st.Cord = Cord2Point(strX)
                st.State = StoneState.ONBOARD
                ret.Add(st)
            Next
            Return ret
        Else
            ' If stone's cord is e.g. "[aa]", Cord2Point returns (1,1)
            st.Cord = Cord2Point(strFirst.Substring(2, strFirst.Length - 3))
            If st.Cord.X = 0 Or st.Cord.Y = 0 Then
                st.MoveType = StoneMoveType.PASS
            Else
                st.MoveType = StoneMoveType.MOVE
            End If
            st.State = StoneState.ONBOARD
            If Not strSecond.Equals(String.Empty) Then
                Dim posFrom As Integer = strSecond.IndexOf("[")
                Dim posTo As Integer = strSecond.IndexOf("]")
                Dim strTime As String = strSecond.Substring(posFrom + 1, posTo - posFrom - 1)
                ' CInt rounds halves to even, so a time of 12.5 becomes 12 and 13.5 becomes 14.
                st.TimeLeft = CInt(Single.Parse(strTime))
            End If
            ret.Add(st)
        End If
        Return ret
    End Function
    ' Parse a string into Point
    ' string format requred
    ' n1n2 (n1: a-s, n2: a-s)
    Private Function Cord2Point(ByVal strCord As String) As Point
        Dim pt As New Point
        pt.X = 0
        pt.Y = 0
        Dim byAry() As Char
        strCord = strCord.Trim()
        strCord = strCord.ToLower()
        ' Letters "a".."s" in the first two characters map to 1..19, so "cd" gives (3,4). Text
        ' without two such letters stays at (0,0).
        If System.Text.RegularExpressions.Regex.IsMatch(strCord, "[a-s][a-s]") = True Then
            byAry = strCord.ToCharArray()
            pt.X = Asc(byAry(0)) - Asc("a") + 1
            pt.Y = Asc(byAry(1)) - Asc("a") + 1
        End If
        Return (pt)
    End Function
    ''' <summary>
    ''' Returns the text between the first case-insensitive "tag[" and the next "]". A missing tag
    ''' or missing "]" gives strDefault, and an empty value gives strDefault when strDefault is not
    ''' empty. For "SZ[]" with default 19 the result is "19".
    ''' </summary>
    Private Function FetchTagData(ByVal strTag As String, ByVal strKifu As String, Optional ByVal strDefault As String = "") As String
        Dim result As String
        strTag = strTag & "["
        Dim fromTag As Object = strKifu.IndexOf(strTag, 0, StringComparison.OrdinalIgnoreCase)
        If fromTag < 0 Then
            Return strDefault
        End If
        fromTag = fromTag + strTag.Length
        Dim toTag As Object = strKifu.IndexOf("]", fromTag)
        If toTag < 0 Then
            Return strDefault
        End If
        result = strKifu.Substring(CInt(fromTag), CInt(toTag - fromTag))
        If result.Equals(String.Empty) Then
            If Not strDefault.Equals(String.Empty) Then
                result = strDefault
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Overwrites the file with ToString's text as UTF-8 without a byte order mark; any exception
    ''' returns False.
    ''' </summary>
    Public Function SaveFile(ByVal strFile As String) As Boolean
        Try
            Dim enc As New System.Text.UTF8Encoding(False)
            Dim sw As New System.IO.StreamWriter(strFile, False, enc)
            sw.Write(Me.ToString())
            sw.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Both coordinates must lie in 1..SZ. With SZ at 0, as left by an unparsable SZ value, no
    ''' point passes.
    ''' </summary>
    Private Function IsValidPoint(ByVal pt As Point) As Boolean
        Return pt.X >= 1 And pt.X <= m_Kifu.SZ And pt.Y >= 1 And pt.Y <= m_Kifu.SZ
    End Function

    ''' <summary>
    ''' A stone at (0,0) is a pass and needs no board check; every stone also needs a non-negative
    ''' TimeLeft.
    ''' </summary>
    Private Function IsValidStone(ByVal st As Stone) As Boolean
        If st Is Nothing Then
            Return False
        End If
        Dim bValid As Boolean = False
        If st.Cord.X = 0 And st.Cord.Y = 0 Then
            ' count Pass move too
            If st.TimeLeft >= 0 Then
                bValid = True
            End If
        Else
            If IsValidPoint(st.Cord) AndAlso st.TimeLeft >= 0 Then
                bValid = True
            End If
        End If
        Return bValid
    End Function
End Class
