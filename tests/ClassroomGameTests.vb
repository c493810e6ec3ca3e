Imports System.IO
Imports dravolia
Imports dravolia.common
Imports GobanCtrl
Imports Xunit
Imports Tests.FormDriver

Public Class ClassroomGameTests

    ' 碁盤の確認・お知らせ (GobanCtrl の dlgConfirm / dlgWait / dlgOK) の次の一つに、はい(OK) か いいえ で答える
    Private Shared Sub AnswerBoard(ByVal kind As String, ByVal yes As Boolean, Optional ByVal msgs As List(Of String) = Nothing)
        Answer(Of Form)(Sub(f)
                            If msgs IsNot Nothing Then msgs.Add(f.Controls.OfType(Of Label)().First().Text)
                            CType(If(yes, f.AcceptButton, f.CancelButton), Button).PerformClick()
                        End Sub, Function(f) f.GetType().FullName = "GobanCtrl." & kind)
    End Sub

    ' 盤のボタン (文字で探す) を押す
    Private Shared Sub Press(ByVal gb As Goban, ByVal text As String)
        gb.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = text).PerformClick()
    End Sub

    ' 生徒 idx がログインし、講師の授業情報が届くまで待つ (接続は 10 秒周期、最初の CHK はその後 5 秒以内なので 20 秒まで)
    Private Shared Function Join(ByVal room As Classroom, ByVal idx As Integer) As frmMainStu
        Dim stu As frmMainStu = room.Login(idx)
        Assert.True(WaitFor(Function() stu.Text.Contains(room.Data.Classes(0).strID), 20), "the teacher admits " & room.Data.Students(idx).strFullName)
        Return stu
    End Function

    ' フォームでキーを押す (KeyPreview のフォームが受けるのと同じ OnKeyDown)
    Private Shared Sub PressKeys(ByVal frm As Form, ByVal keys As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(frm, New Object() {New KeyEventArgs(keys)})
    End Sub

    ' 盤のラベル ("XXYYc" を並べた文字列、講義で送る形)
    Private Shared Function Labels(ByVal gb As Goban) As String
        Dim codes As New List(Of Byte)
        Dim pos As New List(Of Point)
        gb.GetLabels(codes, pos)
        Return String.Concat(pos.Select(Function(p, i) p.X.ToString("D2") & p.Y.ToString("D2") & Chr(codes(i))))
    End Function

    Private Shared Function Board(ByVal owner As Control, ByVal name As String) As Goban
        Return Ctl(Of Goban)(owner, name)
    End Function

    ' 先生が「新規」で対局を始める (対局設定は OK、先生は白)。生徒の対局盤に対局が出るまで待ち、先生の対局画面を返す
    Private Shared Function StartGame(ByVal room As Classroom, ByVal stu As frmMainStu) As dlgPlayGame
        Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
        Assert.True(WaitFor(Function() CStr(grd.Rows(0).Cells("colGame").Value) = Res("frmMainTea_grdStu_ColGameNew")), "step 1")
        Answer(Of dlgKyokuset)(Sub(d) Ctl(Of Button)(d, "btnOK").PerformClick())
        ClickCell(grd, grd.Columns("colGame").Index, 0)
        Assert.True(WaitFor(Function() Board(stu, "gbnGame").InGame, 10), "step 2")
        Return Application.OpenForms.OfType(Of dlgPlayGame)().Single()
    End Function

    <Fact>
    Public Sub PlayAGame()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = Join(room, 0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbStu As Goban = Board(stu, "gbnGame")
            Dim gbPlay As Goban = Board(play, "Goban1")
            Dim gbIcon As Goban = Ctl(Of Control)(room.Teacher, "pnlGoban").Controls.OfType(Of Goban)().Single()


            ' 着手は双方向に届き、先生の小さな盤と対局画面の両方に出る
            ClickBoard(gbStu, 3, 3)
            Assert.True(WaitFor(Function() gbPlay.KifuObj.IsOnboard(New Point(3, 3)) AndAlso gbIcon.KifuObj.IsOnboard(New Point(3, 3))), "step 3")
            ClickBoard(gbPlay, 5, 5)
            Assert.True(WaitFor(Function() gbStu.KifuObj.IsOnboard(New Point(5, 5)) AndAlso gbIcon.KifuObj.IsOnboard(New Point(5, 5))), "step 5")

            ' 生徒の待った: 先生が断ると何も戻らず、受けると生徒の最後の手が三つの盤から消える
            ClickBoard(gbStu, 4, 4)
            Assert.True(WaitFor(Function() gbPlay.KifuObj.IsOnboard(New Point(4, 4))), "step 7")
            AnswerBoard("dlgWait", False)
            Press(gbStu, "待った")
            Assert.True(WaitFor(Function() Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "dlgWait")), "step 8")
            Assert.True(gbStu.KifuObj.IsOnboard(New Point(4, 4)))
            AnswerBoard("dlgWait", True)
            Press(gbStu, "待った")
            Assert.True(WaitFor(Function() Not gbStu.KifuObj.IsOnboard(New Point(4, 4))), "step 9")
            Assert.True(WaitFor(Function() Not gbPlay.KifuObj.IsOnboard(New Point(4, 4)) AndAlso Not gbIcon.KifuObj.IsOnboard(New Point(4, 4))), "step 10")
            Assert.True(gbStu.CanMove)

            ' 先生の待った: 生徒が受けると先生の最後の手が消える
            ClickBoard(gbStu, 6, 6)
            Assert.True(WaitFor(Function() gbPlay.CanMove), "step 11")
            ClickBoard(gbPlay, 7, 7)
            Assert.True(WaitFor(Function() gbStu.KifuObj.IsOnboard(New Point(7, 7))), "step 12")
            AnswerBoard("dlgWait", True)
            Press(gbPlay, "待った")
            Assert.True(WaitFor(Function() Not gbPlay.KifuObj.IsOnboard(New Point(7, 7)) AndAlso Not gbStu.KifuObj.IsOnboard(New Point(7, 7))), "step 13")
            Assert.False(gbIcon.KifuObj.IsOnboard(New Point(7, 7)))

            ' 生徒の投了: 結果 W+R が両方の盤と棋譜に書かれる
            AnswerBoard("dlgConfirm", True)
            AnswerBoard("dlgOK", True)
            AnswerBoard("dlgOK", True)
            Press(gbStu, "投了")
            Assert.True(WaitFor(Function() Not gbIcon.InGame), "step 14")
            Assert.Equal("W+R", gbStu.KifuObj.RE)
            Assert.Equal("W+R", gbIcon.KifuObj.RE)
            Dim kf As New KifuFile
            Assert.True(kf.LoadFile(gbIcon.KifuPath, True, False))
            Assert.Equal("W+R", kf.KifuObj.RE)
        End Using
    End Sub

    <Fact>
    Public Sub CountingIsRefusedThenAgreed()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = Join(room, 0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbStu As Goban = Board(stu, "gbnGame")
            Dim gbPlay As Goban = Board(play, "Goban1")
            Dim gbIcon As Goban = Ctl(Of Control)(room.Teacher, "pnlGoban").Controls.OfType(Of Goban)().Single()
            ClickBoard(gbStu, 3, 3)
            Assert.True(WaitFor(Function() gbPlay.CanMove), "B 3,3")
            ClickBoard(gbPlay, 16, 16)
            Assert.True(WaitFor(Function() gbStu.CanMove), "W 16,16")

            ' 先生が黒 3,3 を死に石にして計算を送る (盤は白石だけになり、白地 359 + 死に石 1 + コミ 6.5 + 白石の点 1 … = W+367.5)。生徒は断る
            Dim seen As New List(Of String)
            Dim refused As New List(Of String)
            AnswerBoard("dlgConfirm", True)
            AnswerBoard("dlgConfirm", False, seen)
            AnswerOK(refused)
            Press(gbPlay, "計算")
            ClickBoard(gbPlay, 3, 3)
            Press(gbPlay, "確定")
            Assert.True(WaitFor(Function() refused.Count = 1), "the refusal reaches the teacher")
            Assert.Contains("W+367.5", seen(0))
            Assert.Equal(Res("frmMainTea_dlgOK_ResultRefused"), refused(0))
            Assert.True(gbStu.InGame AndAlso gbIcon.InGame AndAlso gbPlay.InGame)

            ' もう一度送ると生徒は受け、結果が両方の盤と棋譜に書かれる
            AnswerBoard("dlgConfirm", True)
            AnswerBoard("dlgConfirm", True)
            AnswerBoard("dlgOK", True)
            AnswerBoard("dlgOK", True)
            Press(gbPlay, "計算")
            ClickBoard(gbPlay, 3, 3)
            Press(gbPlay, "確定")
            Assert.True(WaitFor(Function() Not gbIcon.InGame AndAlso Not gbPlay.InGame), "the agreement reaches the teacher")
            Assert.False(gbStu.InGame)
            Assert.Equal("W+367.5", gbStu.KifuObj.RE)
            Assert.Equal("W+367.5", gbIcon.KifuObj.RE)
            Dim kf As New KifuFile
            Assert.True(kf.LoadFile(gbIcon.KifuPath, True, False))
            Assert.Equal("W+367.5", kf.KifuObj.RE)
        End Using
    End Sub

    <Fact>
    Public Sub TerminateAndContinueAGame()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = Join(room, 0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbStu As Goban = Board(stu, "gbnGame")
            Dim gbPlay As Goban = Board(play, "Goban1")
            Dim gbIcon As Goban = Ctl(Of Control)(room.Teacher, "pnlGoban").Controls.OfType(Of Goban)().Single()
            Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
            ClickBoard(gbStu, 3, 3)
            Assert.True(WaitFor(Function() gbPlay.CanMove), "B 3,3")

            ' 「中断」: 確認のあと両方の盤の対局が終わり、棋譜の結果は「－」
            Dim msgs As New List(Of String)
            Assert.True(WaitFor(Function() CStr(grd.Rows(0).Cells("colGame").Value) = Res("frmMainTea_grdStu_ColGameTermi")), "Terminate")
            AnswerConfirm(msgs)
            AnswerBoard("dlgOK", True)
            ClickCell(grd, grd.Columns("colGame").Index, 0)
            Assert.Equal(Res("frmMainTea_dlgConfirm_Terminate"), msgs(0))
            Assert.True(WaitFor(Function() Not gbStu.InGame), "the student's game ends")
            Assert.False(gbIcon.InGame OrElse gbPlay.InGame)
            Assert.Equal(Goban.RESULT_TEMINATED, gbStu.KifuObj.RE)
            Dim kf As New KifuFile
            Assert.True(kf.LoadFile(gbIcon.KifuPath, True, False))
            Assert.StartsWith(Goban.RESULT_TEMINATED, kf.KifuObj.RE)

            ' 生徒の詳細で中断した棋譜の「続き」: 同じ棋譜で対局が続き、生徒にも届く
            Answer(Of dlgStuDetail)(Sub(d)
                                        Dim g As DataGridView = Ctl(Of DataGridView)(d, "grdKifu")
                                        WaitFor(Function() CStr(g.Rows(0).Cells("colPlay").Value) = Res("dlgStuDetail_grdKifu_ColContinue"))
                                        ClickCell(g, g.Columns("colPlay").Index, 0)
                                    End Sub)
            ClickCell(grd, grd.Columns("colDetail").Index, 0)
            Assert.True(WaitFor(Function() gbStu.InGame), "the game continues on the student's board")
            Assert.True(gbIcon.InGame AndAlso gbPlay.InGame)
            Assert.True(gbStu.KifuObj.IsOnboard(New Point(3, 3)) AndAlso gbPlay.KifuObj.IsOnboard(New Point(3, 3)))
            Assert.True(gbPlay.CanMove)
            ClickBoard(gbPlay, 16, 16)
            Assert.True(WaitFor(Function() gbStu.CanMove), "W 16,16")
        End Using
    End Sub

    <Fact>
    Public Sub GiveALecture()
        Using room As New Classroom("一郎", "花子")
            Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
            ' 花子は講義の対象から外す。先生は講義を開いて一手打ち、ラベルを付ける (まだ誰もいない)
            ClickCell(grd, grd.Columns("colLecture").Index, 1)
            Ctl(Of Button)(room.Teacher, "btnLecture").PerformClick()
            Dim lecture As dlgLecture = Application.OpenForms.OfType(Of dlgLecture)().Single()
            Dim gbTea As Goban = Board(lecture, "Goban1")
            ClickBoard(gbTea, 4, 4)
            ClickBoard(gbTea, 16, 4, MouseButtons.Right)

            ' 遅れて入った生徒は講義中になり、講義のタブを開くと今の局面を求めて受け取る
            Dim stu As frmMainStu = room.Login(0)
            Dim other As frmMainStu = room.Login(1)
            Assert.True(WaitFor(Function() other.Text.Contains(room.Data.Classes(0).strID) AndAlso stu.Text.Contains(room.Data.Classes(0).strID), 20), "both students join")
            Dim gbStu As Goban = Board(stu, "gbnLecture")
            Dim gbOther As Goban = Board(other, "gbnLecture")
            Assert.True(WaitFor(Function() gbStu.InLecture), "the lecture syncs")
            Assert.Equal(0, gbStu.KifuObj.ShowCnt)
            Ctl(Of TabControl)(stu, "tabMain").SelectedIndex = 1
            Assert.True(WaitFor(Function() gbStu.KifuObj.ShowCnt = 1), "the student asks for the position")
            Assert.True(gbStu.KifuObj.IsOnboard(New Point(4, 4)))
            Assert.Equal("1604A", Labels(gbStu))

            ' 一手、ラベル、Ctrl+X がそれぞれ届く。対象外の生徒には届かない
            ClickBoard(gbTea, 16, 16)
            Assert.True(WaitFor(Function() gbStu.KifuObj.IsOnboard(New Point(16, 16))), "a move")
            ClickBoard(gbTea, 10, 10, MouseButtons.Right)
            Assert.True(WaitFor(Function() Labels(gbStu) = "1010B1604A"), "a label")
            PressKeys(lecture, Keys.Control Or Keys.X)
            Assert.True(WaitFor(Function() Labels(gbStu) = ""), "Ctrl+X")
            Assert.Equal(0, gbOther.KifuObj.ShowCnt)
            Assert.False(gbOther.InLecture)

            ' 講義を閉じると生徒の講義も終わる
            lecture.Close()
            Assert.True(WaitFor(Function() Not gbStu.InLecture), "the lecture ends")
        End Using
    End Sub

End Class
