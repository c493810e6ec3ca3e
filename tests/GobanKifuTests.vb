Imports System.IO
Imports System.Text
Imports GobanCtrl
Imports Xunit

''' <summary>
''' Exercises the Kifu record directly, without any control. It covers captures, take-backs, passes,
''' ko and suicide rules, handicap placement, copies, and SGF reading and writing.
''' </summary>
Public Class GobanKifuTests

    ' 手番の色で打つ
    Private Shared Sub Play(ByVal k As Kifu, ParamArray pts() As Integer)
        For i As Integer = 0 To pts.Length - 1 Step 2
            ' Each x,y pair is played in the colour GetNextColor reports, so turns alternate and
            ' follow a handicap. An odd count throws on pts(i + 1).
            k.DoMove(New Stone(pts(i), pts(i + 1), StoneMoveType.MOVE, k.GetNextColor(), StoneState.ONBOARD))
        Next
    End Sub

    ' 隅の白を取ると揚浜が数えられ、取った手を待ったすれば元に戻る。パスで手番が替わる
    <Fact>
    Public Sub CaptureTakeBackAndPass()
        Dim k As New Kifu(9)
        ' Black 2,1, white 1,1, black 1,2: the white corner stone loses its last liberty and is
        ' captured.
        Play(k, 2, 1, 1, 1, 1, 2)
        Assert.False(k.IsOnboard(New Point(1, 1)))
        Assert.Equal(1, k.Agehama(StoneColor.WHITE))
        Assert.Equal(StoneColor.WHITE, k.GetNextColor())

        ' Undoing black's capturing move restores the white stone and leaves the first two moves.
        k.DoBack(StoneColor.BLACK)
        Assert.True(k.IsOnboard(New Point(1, 1)))
        Assert.Equal(0, k.Agehama(StoneColor.WHITE))
        Assert.Equal(2, k.TESU.Count)
        Assert.Equal(StoneColor.BLACK, k.GetNextColor())

        k.DoPass(New Stone(0, 0, StoneMoveType.PASS, StoneColor.BLACK, StoneState.ONBOARD))
        Assert.Equal(StoneColor.WHITE, k.GetNextColor())
    End Sub

    ' コウは直後に取り返せず、他に一手ずつ打てば取り返せる。初手に戻ればコウの点は残らない。囲まれた点でも取れるなら打てる
    <Fact>
    Public Sub KoAndSuicide()
        Dim k As New Kifu(9)
        ' Black ends up on 2,1, 1,2 and 2,3, with 9,9 played elsewhere, and white on 3,1, 4,2, 3,3
        ' and 2,2. White 2,2 is left with the single liberty 3,2.
        Play(k, 2, 1, 3, 1, 1, 2, 4, 2, 2, 3, 3, 3, 9, 9, 2, 2)
        Assert.True(k.IsMovable(New Point(3, 2)))   ' 四方とも白だが白一子を取る
        Play(k, 3, 2)
        Assert.Equal(1, k.Agehama(StoneColor.WHITE))
        ' An immediate white retake on 2,2 would capture black 3,2 back, so it is refused.
        Assert.False(k.IsMovable(New Point(2, 2)))  ' コウ
        k.DoNavi(NaviType.MOVE_START)
        Assert.True(k.IsMovable(New Point(2, 2)))
        k.DoNavi(NaviType.MOVE_END)
        ' White 8,8 and black 7,7 are played elsewhere, after which white may retake and capture
        ' black 3,2.
        Play(k, 8, 8, 7, 7)
        Assert.True(k.IsMovable(New Point(2, 2)))
        Play(k, 2, 2)
        Assert.False(k.IsOnboard(New Point(3, 2)))
        Assert.Equal(1, k.Agehama(StoneColor.BLACK))

        Dim s As New Kifu(9)
        ' With black on 2,1 and 1,2, white 1,1 would have no liberty and capture nothing.
        Play(s, 2, 1, 9, 9, 1, 2)
        Assert.False(s.IsMovable(New Point(1, 1)))  ' 白の自殺手
    End Sub

    ' 置石は星に置かれ、待ったでは戻らず、白から打つ。Clone は変化ごと、CloneSimple は今の局面までを写す
    <Fact>
    Public Sub HandicapAndClones()
        Dim k As New Kifu(19)
        k.HA = 4
        ' Init places the four stones on the star points of the 19-line board, and they count as
        ' entries in TESU.
        k.Init()
        For Each pt As Point In {New Point(16, 4), New Point(4, 16), New Point(16, 16), New Point(4, 4)}
            Assert.True(k.IsOnboard(pt))
        Next
        Assert.Equal(StoneColor.WHITE, k.GetNextColor())
        ' Taking back black does not remove handicap stones, so TESU still holds 4.
        k.DoBack(StoneColor.BLACK)
        Assert.Equal(4, k.TESU.Count)

        ' White 10,10, black 11,11 and white 12,12 bring the record to 7 entries. Stepping back to
        ' 6 and playing 3,3 makes a second branch there.
        Play(k, 10, 10, 11, 11, 12, 12)
        k.DoNavi(NaviType.MOVE_PREVIOUS)
        Play(k, 3, 3)                                   ' 変化ができる
        k.DoNavi(NaviType.MOVE_PREVIOUS)
        ' Both copies are taken at entry 6: 4 stones and 2 moves.
        Dim deep As Kifu = k.Clone()
        Dim simple As Kifu = k.CloneSimple()
        Play(k, 5, 5)                                   ' 元の棋譜だけに三つ目の変化
        ' The deep copy keeps its 2 branches while the original gains a third, so the branch lists
        ' are not shared.
        Assert.Equal(2, deep.GetChidren().Count)
        Assert.Equal(6, deep.ShowCnt)
        Assert.Equal(0, simple.GetChidren().Count)
        Assert.Equal(6, simple.TESU.Count)
        Assert.Equal(4, simple.HA)
    End Sub

    ' 見出し・手・置石・変化を読み、書き戻したものを読むと同じに書ける
    <Fact>
    Public Sub ReadAndWriteSgf()
        Dim kf As New KifuFile
        ' The setup stones cc, gg and ee come first in TESU, so index 2 is the white placement at
        ' ee. Following the first branch, W dd, B cd and W dc, gives 6 entries.
        Assert.True(kf.LoadText("(;GM[1]SZ[9]PB[黒]PW[白]KM[6.5]AB[cc][gg]AW[ee]C[置石];W[dd];B[cd]C[x](;W[dc])(;W[ce];B[dc]))"))
        Dim k As Kifu = kf.KifuObj
        Assert.Equal(9, k.SZ)
        Assert.Equal("黒", k.PB)
        Assert.Equal(6.5F, k.KM)
        k.DoNavi(NaviType.MOVE_END)
        k.DoNavi(NaviType.MOVE_END)
        Assert.Equal(6, k.TESU.Count)
        Assert.Equal(StoneMoveType.PLACE, k.TESU(2).MoveType)
        Assert.Equal(StoneColor.WHITE, k.TESU(2).Color)
        ' Stepping back to B cd lands on the fork that holds the two branches.
        k.DoNavi(NaviType.MOVE_PREVIOUS)
        Assert.Equal(2, k.GetChidren().Count)

        Dim text As String = kf.ToString()
        Assert.Contains("AB[cc][gg]", text)
        Assert.Contains("AW[ee]", text)
        Dim again As New KifuFile
        Assert.True(again.LoadText(text))
        ' Writing, reading and writing again must give identical text.
        Assert.Equal(text, again.ToString())

        ' 長いコメント(128 文字を超える)の付いた手も落とさない
        Dim commented As New KifuFile
        ' The 200-character comment is longer than 128, and both moves must still be read.
        Assert.True(commented.LoadText("(;SZ[9];B[cc]C[" & New String("x"c, 200) & "];W[dd])"))
        commented.KifuObj.DoNavi(NaviType.MOVE_END)
        Assert.Equal(2, commented.KifuObj.TESU.Count)
    End Sub

    ' ボタンで開くときは Goban.Encode の表示名の文字コードで読む
    <Fact>
    Public Sub LoadFileByButtonUsesEncode()
        Dim sjis As Encoding = Encoding.GetEncoding("shift_jis")
        Dim path As String = System.IO.Path.GetTempFileName()
        File.WriteAllText(path, "(;SZ[19]PB[山田];B[pd])", sjis)
        Dim saved As String = Goban.Encode
        Try
            ' Goban.Encode is shared static state. It is set to the display name of the matching
            ' code page and restored in Finally.
            Goban.Encode = Encoding.GetEncodings().First(Function(ei) ei.CodePage = sjis.CodePage).DisplayName
            Dim kf As New KifuFile
            Assert.True(kf.LoadFile(path, True, True))
            Assert.Equal("山田", kf.KifuObj.PB)
            Dim utf As New KifuFile
            ' With the last argument False the same bytes do not come back as the name, so only
            ' the True path uses Encode.
            Assert.True(utf.LoadFile(path, True, False))
            Assert.NotEqual("山田", utf.KifuObj.PB)
        Finally
            Goban.Encode = saved
            File.Delete(path)
        End Try
    End Sub

    ' 先生の盤から開く対局設定: 選んだ路数・置石・コミ・名前が棋譜になる
    <Fact>
    Public Sub NewGameSettings()
        ' Shown without a modal loop, so PerformClick on btnOK returns and the result can be read.
        Using dlg As New dlgKyokuset("C1", "囲碁教室", "T1", "先生", "六段", "S1", "生徒", "5級")
            dlg.Show()
            Dim find = Function(name As String) dlg.Controls.Find(name, True)(0)
            Assert.Equal(2, CType(find("cmbGobanSize"), ComboBox).SelectedIndex)
            ' Index 1 yields 13 lines and handicap index 3 yields 4 stones, placed on the 13-line
            ' star points 4 and 10. With optBlack the teacher plays black and komi becomes 0.5.
            CType(find("cmbGobanSize"), ComboBox).SelectedIndex = 1
            CType(find("cmbHandicap"), ComboBox).SelectedIndex = 3
            CType(find("optBlack"), RadioButton).Checked = True
            CType(find("btnOK"), Button).PerformClick()

            Dim k As Kifu = dlg.KifuObj
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
            Assert.Equal(13, k.SZ)
            Assert.Equal(4, k.HA)
            Assert.Equal(0.5F, k.KM)
            Assert.Equal("指導対局", k.EV)
            Assert.Equal("先生", k.PB)
            Assert.Equal("六段", k.BR)
            Assert.Equal("生徒", k.PW)
            Assert.Equal("5級", k.WR)
            For Each pt As Point In {New Point(10, 4), New Point(4, 10), New Point(10, 10), New Point(4, 4)}
                Assert.True(k.IsOnboard(pt))
            Next
        End Using
    End Sub

End Class
