Imports System.IO
Imports System.Reflection
Imports dravolia
Imports dravolia.common
Imports GobanCtrl
Imports Xunit
Imports Tests.FormDriver

Public Class ClassroomGameTests

    ' 碁盤の確認・お知らせ (GobanCtrl の dlgConfirm / dlgWait / dlgOK) の次の一つに、はい(OK) か いいえ で答える
    Private Shared Sub AnswerBoard(ByVal kind As String, ByVal yes As Boolean, Optional ByVal msgs As List(Of String) = Nothing)
        ' The full type name tells the board component's dialogs apart from the program's own
        ' dialogs of the same short name, such as dlgConfirm.
        Answer(Of Form)(Sub(f)
                            ' The first label holds the dialog's message. Tests keep it to check
                            ' things such as the score sent for counting.
                            If msgs IsNot Nothing Then msgs.Add(f.Controls.OfType(Of Label)().First().Text)
                            ' The dialog must set AcceptButton, or CancelButton when answering No,
                            ' or the click has nothing to press.
                            CType(If(yes, f.AcceptButton, f.CancelButton), Button).PerformClick()
                        End Sub, Function(f) f.GetType().FullName = "GobanCtrl." & kind)
    End Sub

    ' 盤のボタン (文字で探す) を押す
    Private Shared Sub Press(ByVal gb As Goban, ByVal text As String)
        ' Throws unless the board has exactly one button panel and exactly one button with this
        ' text.
        gb.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = text).PerformClick()
    End Sub

    ' フォームでキーを押す (KeyPreview のフォームが受けるのと同じ OnKeyDown)
    Private Shared Sub PressKeys(ByVal frm As Form, ByVal keys As Keys)
        ' OnKeyDown is protected, so it is reached through reflection. No key message goes through
        ' the message loop, and the form's own KeyDown handling runs directly.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(frm, New Object() {New KeyEventArgs(keys)})
    End Sub

    ' 盤のラベル ("XXYYc" を並べた文字列、講義で送る形)
    Private Shared Function Labels(ByVal gb As Goban) As String
        Dim codes As New List(Of Byte)
        Dim pos As New List(Of Point)
        ' GetLabels fills the two lists in step, so codes(i) belongs to pos(i). For example, code
        ' 65 at (16,4) gives "1604A".
        gb.GetLabels(codes, pos)
        Return String.Concat(pos.Select(Function(p, i) p.X.ToString("D2") & p.Y.ToString("D2") & Chr(codes(i))))
    End Function

    ' 生徒の棋譜を一つ KIFU\クラス\生徒 に書く (黒 一郎、白 先生、黒の一手)
    Private Shared Sub WriteRecord(ByVal room As Classroom, ByVal classId As String, ByVal name As String, ByVal result As String, ByVal x As Integer)
        Dim kf As New KifuFile
        kf.KifuObj = New Kifu(19)
        kf.KifuObj.PB = "一郎"
        kf.KifuObj.PW = "先生"
        kf.KifuObj.DT = "2024-04-01 18:00"
        kf.KifuObj.RE = result
        ' The single black stone is at (x,x). The tests pass 3 for the current class's record and
        ' 4 for the other class's, and later check those points.
        kf.KifuObj.DoMove(New Stone(x, x, StoneMoveType.MOVE, StoneColor.BLACK, StoneState.ONBOARD))
        ' The record always goes under the first student's folder for the given class.
        kf.SaveFile(Path.Combine(Util.GetKifuDir(classId, room.Data.Students(0).strID), name))
    End Sub

    Private Shared Function Board(ByVal owner As Control, ByVal name As String) As Goban
        Return Ctl(Of Goban)(owner, name)
    End Function

    ' 先生が「新規」で対局設定を開き OK で対局を始める (先生は白)。生徒の対局盤に対局が出るまで待ち、先生の対局画面を返す
    Private Shared Function StartGame(ByVal room As Classroom, ByVal stu As frmMainStu) As dlgPlayGame
        Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
        ' Once the student is online, the game column shows the "new" text. Clicking before then
        ' would not start a game.
        Assert.True(WaitFor(Function() CStr(grd.Rows(0).Cells("colGame").Value) = Res("frmMainTea_grdStu_ColGameNew")), "the student is online")
        ' The answer is set up before the click that brings up the game settings, and it accepts
        ' them unchanged with OK.
        Answer(Of dlgKyokuset)(Sub(d) Ctl(Of Button)(d, "btnOK").PerformClick())
        ClickCell(grd, grd.Columns("colGame").Index, 0)
        Assert.True(WaitFor(Function() Board(stu, "gbnGame").InGame, 10), "the game reaches the student")
        Return Application.OpenForms.OfType(Of dlgPlayGame)().Single()
    End Function

    <Fact>
    Public Sub StartAGame()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = room.Join(0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbIcon As Goban = room.Thumbnail()
            Dim gbStu As Goban = Board(stu, "gbnGame")

            ' 生徒は同じ名前の棋譜を自分の KIFU\クラス\生徒 に保存し、黒番 (自分の番) の対局を出す
            Dim saved As String = Path.Combine(Util.GetKifuDir(room.Data.Classes(0).strID, room.Data.Students(0).strID), Path.GetFileName(gbIcon.KifuPath))
            Assert.True(File.Exists(saved))
            Assert.Equal("一郎", gbStu.KifuObj.PB)
            Assert.Equal("先生", gbStu.KifuObj.PW)
            Assert.True(gbStu.CanMove)
            Assert.True(gbIcon.InGame AndAlso Board(play, "Goban1").InGame)
            ' The teacher's thumbnail shows the game but does not take moves.
            Assert.False(gbIcon.CanMove)
        End Using
    End Sub

    <Fact>
    Public Sub PlayAGame()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = room.Join(0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbStu As Goban = Board(stu, "gbnGame")
            Dim gbPlay As Goban = Board(play, "Goban1")
            Dim gbIcon As Goban = room.Thumbnail()

            ' 着手は双方向に届き、先生の小さな盤と対局画面の両方に出る
            ClickBoard(gbStu, 3, 3)
            ' Both of the teacher's boards must show the stone before the teacher replies.
            Assert.True(WaitFor(Function() gbPlay.KifuObj.IsOnboard(New Point(3, 3)) AndAlso gbIcon.KifuObj.IsOnboard(New Point(3, 3))), "the student's move")
            ClickBoard(gbPlay, 5, 5)
            Assert.True(WaitFor(Function() gbStu.KifuObj.IsOnboard(New Point(5, 5)) AndAlso gbIcon.KifuObj.IsOnboard(New Point(5, 5))), "the teacher's move")

            ' 生徒の待った: 先生が断ると何も戻らず、受けると生徒の最後の手が三つの盤から消える
            ClickBoard(gbStu, 4, 4)
            Assert.True(WaitFor(Function() gbPlay.KifuObj.IsOnboard(New Point(4, 4))), "B 4,4")
            ' Teacher and student run in one process, so an answer set up here covers the dialog
            ' whichever side opens it.
            AnswerBoard("dlgWait", False)
            Press(gbStu, "待った")
            ' The wait closes when no dialog with that type name is open any more. Only then is
            ' the stone checked to be still there.
            Assert.True(WaitFor(Function() Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "dlgWait")), "the refusal closes the wait")
            Assert.True(gbStu.KifuObj.IsOnboard(New Point(4, 4)))
            AnswerBoard("dlgWait", True)
            Press(gbStu, "待った")
            Assert.True(WaitFor(Function() Not gbStu.KifuObj.IsOnboard(New Point(4, 4))), "the take-back reaches the student")
            Assert.True(WaitFor(Function() Not gbPlay.KifuObj.IsOnboard(New Point(4, 4)) AndAlso Not gbIcon.KifuObj.IsOnboard(New Point(4, 4))), "the take-back on the teacher's boards")
            ' After the take-back, it is the student's turn again.
            Assert.True(gbStu.CanMove)

            ' 先生の待った: 生徒が受けると先生の最後の手が消える
            ClickBoard(gbStu, 6, 6)
            ' Waiting for the teacher's board to accept moves ensures the turn has passed, not
            ' only that the stone arrived.
            Assert.True(WaitFor(Function() gbPlay.CanMove), "B 6,6")
            ClickBoard(gbPlay, 7, 7)
            Assert.True(WaitFor(Function() gbStu.KifuObj.IsOnboard(New Point(7, 7))), "W 7,7")
            AnswerBoard("dlgWait", True)
            Press(gbPlay, "待った")
            Assert.True(WaitFor(Function() Not gbPlay.KifuObj.IsOnboard(New Point(7, 7)) AndAlso Not gbStu.KifuObj.IsOnboard(New Point(7, 7))), "the teacher's take-back")
            ' No wait is needed here, because the thumbnail is checked after both game boards have
            ' already changed.
            Assert.False(gbIcon.KifuObj.IsOnboard(New Point(7, 7)))

            ' 生徒の投了: 結果 W+R が両方の盤と棋譜に書かれる
            AnswerBoard("dlgConfirm", True)
            AnswerBoard("dlgOK", True)
            AnswerBoard("dlgOK", True)
            Press(gbStu, "投了")
            Assert.True(WaitFor(Function() Not gbIcon.InGame), "the resignation reaches the teacher")
            Assert.Equal("W+R", gbStu.KifuObj.RE)
            Assert.Equal("W+R", gbIcon.KifuObj.RE)
            Dim kf As New KifuFile
            Assert.True(kf.LoadFile(gbIcon.KifuPath, True, False))
            Assert.Equal("W+R", kf.KifuObj.RE)
            Dim grdKifu As DataGridView = Ctl(Of DataGridView)(stu, "grdKifu")
            ' The student's record grid holds a single row, the game just finished, and its result
            ' column shows the resignation.
            Assert.Equal("W+R", grdKifu.Rows.Cast(Of DataGridViewRow)().Single().Cells("colRes").Value)
        End Using
    End Sub

    <Fact>
    Public Sub CountingIsRefusedThenAgreed()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = room.Join(0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbStu As Goban = Board(stu, "gbnGame")
            Dim gbPlay As Goban = Board(play, "Goban1")
            Dim gbIcon As Goban = room.Thumbnail()
            ClickBoard(gbStu, 3, 3)
            ' Each move waits for the other side's turn, so the next click is accepted.
            Assert.True(WaitFor(Function() gbPlay.CanMove), "B 3,3")
            ClickBoard(gbPlay, 16, 16)
            Assert.True(WaitFor(Function() gbStu.CanMove), "W 16,16")

            ' 先生が黒 3,3 を死に石にして計算を送る (盤は白石だけになり、白地 360 + 死に石 1 + コミ 6.5 = W+367.5)。生徒は断る
            Dim seen As New List(Of String)
            Dim refused As New List(Of String)
            AnswerBoard("dlgConfirm", True)
            ' The test expects the second confirmation to be the student's, refused here. Its
            ' message, which carries the score, is kept in seen.
            AnswerBoard("dlgConfirm", False, seen)
            ' The notice the teacher gets about the refusal is kept in refused for the check
            ' below.
            AnswerOK(refused)
            Press(gbPlay, "計算")
            ClickBoard(gbPlay, 3, 3)
            Press(gbPlay, "確定")
            Assert.True(WaitFor(Function() refused.Count = 1), "the refusal reaches the teacher")
            Assert.Contains("W+367.5", seen(0))
            Assert.Equal(Res("frmMainTea_dlgOK_ResultRefused"), refused(0))
            ' A refused count leaves the game running on all three boards, so counting can be sent
            ' again.
            Assert.True(gbStu.InGame AndAlso gbIcon.InGame AndAlso gbPlay.InGame)

            ' もう一度送ると生徒は受け、結果が両方の盤と棋譜に書かれる
            AnswerBoard("dlgConfirm", True)
            ' This time both confirmations are accepted, and both result notices are closed with
            ' OK.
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
            Dim stu As frmMainStu = room.Join(0)
            Dim play As dlgPlayGame = StartGame(room, stu)
            Dim gbStu As Goban = Board(stu, "gbnGame")
            Dim gbPlay As Goban = Board(play, "Goban1")
            Dim gbIcon As Goban = room.Thumbnail()
            Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
            ClickBoard(gbStu, 3, 3)
            Assert.True(WaitFor(Function() gbPlay.CanMove), "B 3,3")

            ' 「中断」: 確認のあと両方の盤の対局が終わり、棋譜の結果は「－」
            Dim msgs As New List(Of String)
            ' The game column changes from the "new" text to the "terminate" text once the game is
            ' under way, so the click below ends the game.
            Assert.True(WaitFor(Function() CStr(grd.Rows(0).Cells("colGame").Value) = Res("frmMainTea_grdStu_ColGameTermi")), "Terminate")
            ' AnswerConfirm handles the program's own confirmation, not the board component's, and
            ' keeps its text in msgs.
            AnswerConfirm(msgs)
            AnswerBoard("dlgOK", True)
            ClickCell(grd, grd.Columns("colGame").Index, 0)
            Assert.Equal(Res("frmMainTea_dlgConfirm_Terminate"), msgs(0))
            Assert.True(WaitFor(Function() Not gbStu.InGame), "the student's game ends")
            Assert.False(gbIcon.InGame OrElse gbPlay.InGame)
            Assert.Equal(Goban.RESULT_TEMINATED, gbStu.KifuObj.RE)
            Dim kf As New KifuFile
            Assert.True(kf.LoadFile(gbIcon.KifuPath, True, False))
            ' The saved result only needs to begin with the terminated mark.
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
            ' Black 3,3 was the last move, so the teacher (white) is to play.
            Assert.True(gbPlay.CanMove)
            ClickBoard(gbPlay, 16, 16)
            Assert.True(WaitFor(Function() gbStu.CanMove), "W 16,16")

            ' 続けた対局を先生が投了すると、結果 B+R が同じ棋譜に書かれる
            AnswerBoard("dlgConfirm", True)
            AnswerBoard("dlgOK", True)
            AnswerBoard("dlgOK", True)
            Press(gbPlay, "投了")
            Assert.True(WaitFor(Function() Not gbStu.InGame), "the teacher resigns")
            Assert.False(gbIcon.InGame)
            ' The same path is loaded again, which shows the continued game was written to the
            ' record it resumed.
            Assert.True(kf.LoadFile(gbIcon.KifuPath, True, False))
            ' The teacher plays white, so the teacher's resignation is a black win.
            Assert.StartsWith("B+R", kf.KifuObj.RE)
            Assert.Equal("B+R", gbStu.KifuObj.RE)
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
            ' A right click places a label. The first label gets A.
            ClickBoard(gbTea, 16, 4, MouseButtons.Right)

            ' 遅れて入った生徒は講義中になり、講義のタブを開くと今の局面を求めて受け取る
            Dim stu As frmMainStu = room.Login(0)
            Dim other As frmMainStu = room.Login(1)
            Assert.True(WaitFor(Function() other.Text.Contains(room.Data.Classes(0).strID) AndAlso stu.Text.Contains(room.Data.Classes(0).strID), 20), "both students join")
            Dim gbStu As Goban = Board(stu, "gbnLecture")
            Dim gbOther As Goban = Board(other, "gbnLecture")
            Assert.True(WaitFor(Function() gbStu.InLecture), "the lecture syncs")
            ' Before the lecture tab is opened, the student's lecture board has no moves.
            ' Selecting tab 1 triggers the request, after which the board shows the one move at
            ' 4,4.
            Assert.Equal(0, gbStu.KifuObj.ShowCnt)
            Ctl(Of TabControl)(stu, "tabMain").SelectedIndex = 1
            Assert.True(WaitFor(Function() gbStu.KifuObj.ShowCnt = 1), "the student asks for the position")
            Assert.True(gbStu.KifuObj.IsOnboard(New Point(4, 4)))
            ' The label placed before the student joined came with the position: 16,4 with code A.
            Assert.Equal("1604A", Labels(gbStu))

            ' 一手、ラベル、Ctrl+X がそれぞれ届く。対象外の生徒には届かない
            ClickBoard(gbTea, 16, 16)
            Assert.True(WaitFor(Function() gbStu.KifuObj.IsOnboard(New Point(16, 16))), "a move")
            ClickBoard(gbTea, 10, 10, MouseButtons.Right)
            ' The second label gets B. The expected string lists 10,10 before 16,04, so the check
            ' depends on the order GetLabels returns.
            Assert.True(WaitFor(Function() Labels(gbStu) = "1010B1604A"), "a label")
            PressKeys(lecture, Keys.Control Or Keys.X)
            Assert.True(WaitFor(Function() Labels(gbStu) = ""), "Ctrl+X")
            Assert.Equal(0, gbOther.KifuObj.ShowCnt)
            ' 花子 was taken off the lecture list, so neither the moves nor the lecture state
            ' reached her.
            Assert.False(gbOther.InLecture)

            ' 講義を閉じると生徒の講義も終わる
            lecture.Close()
            Assert.True(WaitFor(Function() Not gbStu.InLecture), "the lecture ends")
        End Using
    End Sub

    <Fact>
    Public Sub QuestionAndAnswerBoards()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = room.Join(0)
            Dim btnQA As Button = Ctl(Of Button)(stu, "btnQAGoban")
            ' The Q&A button becomes visible only after the video link message, so the exchange
            ' below waits for it.
            Assert.True(WaitFor(Function() btnQA.Visible), "the video link (CNF) enables Q&A")

            ' 生徒は検討盤で一手打って提出する。生徒の Q&A 画面から先生の受信盤に届き、「検討」が点滅する
            Ctl(Of Button)(stu, "btnKento").PerformClick()
            Dim review As dlgKifuRef = Application.OpenForms.OfType(Of dlgKifuRef)().Single()
            ClickBoard(Board(review, "Goban1"), 4, 4)
            Press(Board(review, "Goban1"), "提出")
            Dim qaStu As frmInteractive = stu.FrmKento
            ' The thumbnail's Student is this student's InfoUser. Its KentoGoban is the teacher's
            ' Q&A window for that student.
            Dim stuInfo As data.model.InfoUser = CType(room.Thumbnail().Student, data.model.InfoUser)
            Dim qaTea As frmInteractive = stuInfo.KentoGoban
            Assert.True(WaitFor(Function() Board(qaTea, "gbnReceive").KifuObj.IsOnboard(New Point(4, 4))), "the student's board reaches the teacher")
            ' The review-request flag is set once the board arrives.
            Assert.True(stuInfo.Kento)

            ' 先生が「検討」で開き、受信盤を提出して自分の盤に写し、一手とラベルを足す。生徒の受信盤に届く
            Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
            ClickCell(grd, grd.Columns("colKento").Index, 0)
            Assert.True(qaTea.Visible)
            ' Submitting the receive board copies it onto the teacher's own send board. That is
            ' why the student's 4,4 shows up again on the student's receive board below.
            Press(Board(qaTea, "gbnReceive"), "提出")
            ClickBoard(Board(qaTea, "gbnSend"), 5, 5)
            ClickBoard(Board(qaTea, "gbnSend"), 6, 6, MouseButtons.Right)
            ' 0606A is the label at 6,6 with code A.
            Assert.True(WaitFor(Function() Board(qaStu, "gbnReceive").KifuObj.IsOnboard(New Point(5, 5)) AndAlso Labels(Board(qaStu, "gbnReceive")) = "0606A"), "the teacher's board reaches the student")
            Assert.True(Board(qaStu, "gbnReceive").KifuObj.IsOnboard(New Point(4, 4)))

            ' 生徒の一手とラベルも先生に届き、両方の受信盤が Q&A 中になる
            ClickBoard(Board(qaStu, "gbnSend"), 7, 7)
            ClickBoard(Board(qaStu, "gbnSend"), 8, 8, MouseButtons.Right)
            Assert.True(WaitFor(Function() Board(qaTea, "gbnReceive").KifuObj.IsOnboard(New Point(7, 7)) AndAlso Labels(Board(qaTea, "gbnReceive")) = "0808A"), "the student's move reaches the teacher")
            Assert.True(WaitFor(Function() Board(qaTea, "gbnReceive").InLecture AndAlso Board(qaStu, "gbnReceive").InLecture), "both sides sync")

            ' 先生が Q&A 画面を閉じる(最小化する)と、生徒の受信盤の Q&A が終わる
            Ctl(Of Button)(qaTea, "btnCancel").PerformClick()
            Assert.True(WaitFor(Function() Not Board(qaStu, "gbnReceive").InLecture, 5), "the Q&A ends")

            ' 閉じるボタン(×: Mono の X11 ドライバーは WM_CLOSE にして渡す)では閉じず、「検討」でまた開く
            GetType(Form).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(qaTea, {Message.Create(qaTea.Handle, &H10, IntPtr.Zero, IntPtr.Zero)})
            Application.DoEvents()
            ClickCell(grd, grd.Columns("colKento").Index, 0)
            Assert.True(qaTea.Visible)

            ' 退室ではプログラムが Q&A 画面を閉じる
            AnswerConfirm(New List(Of String))
            Ctl(Of Button)(stu, "btnLeave").PerformClick()
            ' Leaving, once its confirmation is answered, disposes the student's Q&A window.
            Assert.True(qaStu.IsDisposed)
        End Using
    End Sub

    ' 生徒の Q&A 画面ができる前(ビデオのつなぎ CNF の前)に、先生の Q&A 画面から同期・依頼・終了が届いても生徒は落ちない
    <Fact>
    Public Sub QuestionAndAnswerBeforeTheStudentsWindow()
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = room.Join(0)
            Assert.True(WaitFor(Function() stu.FrmKento IsNot Nothing), "the video link (CNF)")
            ' Disposing the window and clearing the field puts the student back in the state
            ' before the video link, with no Q&A window.
            stu.FrmKento.Dispose()
            stu.FrmKento = Nothing
            Dim errors As New List(Of Exception)
            ' UI-thread exceptions that reach Application.ThreadException are gathered in errors
            ' instead of being shown.
            Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
            AddHandler Application.ThreadException, onError
            Try
                Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
                ClickCell(grd, grd.Columns("colKento").Index, 0)
                Dim qaTea As frmInteractive = CType(room.Thumbnail().Student, data.model.InfoUser).KentoGoban
                ' Setting InLecture by hand makes the teacher's window send requests as well as
                ' syncs.
                Board(qaTea, "gbnReceive").InLecture = True     ' 開いた画面は 2 秒ごとに同期を、受信盤が Q&A 中なら 4 秒ごとに依頼を送る
                ' The wait mainly serves as a pause for several send periods. It ends early only
                ' if an error arrives, and its result is not used.
                WaitFor(Function() errors.Count > 0, 5)
                Ctl(Of Button)(qaTea, "btnCancel").PerformClick()   ' 最小化した画面は 2 秒ごとに終了を送る
                WaitFor(Function() errors.Count > 0, 3)
            Finally
                ' The handler is removed even if a step throws, so later tests do not collect into
                ' this list.
                RemoveHandler Application.ThreadException, onError
            End Try
            Assert.Empty(errors)
        End Using
    End Sub

    <Fact>
    Public Sub GameRecords()
        Using room As New Classroom("一郎")
            Dim classId As String = room.Data.Classes(0).strID
            ' Record for the current class: B+R with black at 3,3.
            WriteRecord(room, classId, "20240401180000.sgf", "B+R", 3)
            ' Record for another class ID: W+2.5 with black at 4,4. Both belong to the first
            ' student.
            WriteRecord(room, "JPA200001010001", "20000101180000.sgf", "W+2.5", 4)
            Dim stu As frmMainStu = room.Join(0)

            ' 生徒の棋譜のタブはクラスごと。今のクラスが選ばれ、もう一つのクラスを選ぶとその棋譜が並ぶ
            Ctl(Of TabControl)(stu, "tabMain").SelectedIndex = 2
            Dim tabs As TabControl = Ctl(Of TabControl)(stu, "tabKifu")
            Dim grdStuKifu As DataGridView = Ctl(Of DataGridView)(stu, "grdKifu")
            ' Both sides are sorted, so the order of the tabs does not matter.
            Assert.Equal({"JPA200001010001", classId}.OrderBy(Function(t) t), tabs.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text).OrderBy(Function(t) t))
            Assert.Equal(classId, tabs.SelectedTab.Text)
            Assert.Equal("B+R", grdStuKifu.Rows.Cast(Of DataGridViewRow)().Single().Cells("colRes").Value)
            ' Selects the other class's tab. The same grid is then expected to show only that
            ' class's record.
            tabs.SelectedIndex = tabs.TabPages.Cast(Of TabPage)().ToList().FindIndex(Function(t) t.Text <> classId)
            Assert.Equal("W+2.5", grdStuKifu.Rows.Cast(Of DataGridViewRow)().Single().Cells("colRes").Value)

            ' 「参照」で検討画面が開き、右クリックでラベル A、B、Ctrl+X で消える
            ClickCell(grdStuKifu, grdStuKifu.Columns("colRef").Index, 0)
            Dim review As dlgKifuRef = Application.OpenForms.OfType(Of dlgKifuRef)().Single()
            Dim gbReview As Goban = Board(review, "Goban1")
            ' The other class's tab is selected, so the record opened is the one with black at
            ' 4,4.
            Assert.True(WaitFor(Function() gbReview.KifuObj.IsOnboard(New Point(4, 4))), "the record opens for review")
            ClickBoard(gbReview, 10, 10, MouseButtons.Right)
            ClickBoard(gbReview, 11, 10, MouseButtons.Right)
            ' Labels are lettered in the order they are placed: A at 10,10, then B at 11,10.
            Assert.Equal("1010A1110B", Labels(gbReview))
            PressKeys(review, Keys.Control Or Keys.X)
            Assert.Equal("", Labels(gbReview))

            ' 先生の「詳細」: 生徒の情報とこのクラスの棋譜。参照で検討画面、講義で棋譜の講義が生徒に届く
            Dim grd As DataGridView = Ctl(Of DataGridView)(room.Teacher, "grdStu")
            Dim seen As New List(Of String)
            ' This answer is set up before the detail dialog because the review window opens from
            ' inside the detail answer. It records whether 3,3 is on, then closes the window.
            Answer(Of dlgKifuRef)(Sub(r)
                                      WaitFor(Function() Board(r, "Goban1").KifuObj.ShowCnt = 1)
                                      seen.Add("ref " & Board(r, "Goban1").KifuObj.IsOnboard(New Point(3, 3)).ToString())
                                      r.Close()
                                  End Sub)
            Answer(Of dlgStuDetail)(Sub(d)
                                        Dim g As DataGridView = Ctl(Of DataGridView)(d, "grdKifu")
                                        ' The teacher's detail shows only this class's records:
                                        ' one row, with the B+R result.
                                        seen.Add(Ctl(Of Label)(d, "lblNameV").Text & " " & Ctl(Of Label)(d, "lblRankV").Text & " " & g.Rows.Count & " " & CStr(g.Rows(0).Cells("colRes").Value))
                                        ClickCell(g, g.Columns("colRef").Index, 0)
                                        ClickCell(g, g.Columns("colLecture").Index, 0)
                                    End Sub)
            ClickCell(grd, grd.Columns("colDetail").Index, 0)
            ' The detail entry comes first because it is added before the click that opens the
            ' review window.
            Assert.Equal({"一郎 5級 1 B+R", "ref True"}, seen.ToArray())
            Dim gbLecture As Goban = Board(stu, "gbnLecture")
            Assert.True(WaitFor(Function() gbLecture.KifuObj.IsOnboard(New Point(3, 3))), "a lecture on the record")
            Assert.True(gbLecture.InLecture)

            ' 「検討」(生徒がオンラインのとき出る) で棋譜が先生の Q&A 画面に載り、生徒の受信盤に届く
            Assert.True(WaitFor(Function() Ctl(Of Button)(stu, "btnQAGoban").Visible), "CNF")
            Answer(Of dlgStuDetail)(Sub(d)
                                        Dim g As DataGridView = Ctl(Of DataGridView)(d, "grdKifu")
                                        ' Row 0 offers the review action only while the student is
                                        ' online, so the answer waits for that text before
                                        ' clicking.
                                        WaitFor(Function() CStr(g.Rows(0).Cells("colKento").Value) = Res("dlgStuDetail_grdKifu_ColKento"))
                                        ClickCell(g, g.Columns("colKento").Index, 0)
                                    End Sub)
            ClickCell(grd, grd.Columns("colDetail").Index, 0)
            Assert.True(WaitFor(Function() Board(stu.FrmKento, "gbnReceive").KifuObj.IsOnboard(New Point(3, 3))), "Q&A on the record")
        End Using
    End Sub

    ' 自由な検討盤: 先生の「検討」は空の盤、講義盤の検討ボタンは今の局面の写しを開く (写しに打っても元の盤は変わらない)
    <Fact>
    Public Sub FreeReviewBoard()
        Using room As New Classroom("一郎")
            Ctl(Of Button)(room.Teacher, "btnKento").PerformClick()
            Dim empty As dlgKifuRef = Application.OpenForms.OfType(Of dlgKifuRef)().Single()
            ' The teacher's own review button opens a board with no moves.
            Assert.Equal(0, Board(empty, "Goban1").KifuObj.ShowCnt)

            Ctl(Of Button)(room.Teacher, "btnLecture").PerformClick()
            Dim gbLecture As Goban = Board(Application.OpenForms.OfType(Of dlgLecture)().Single(), "Goban1")
            ClickBoard(gbLecture, 4, 4)
            ClickBoard(gbLecture, 16, 16)
            Press(gbLecture, "検討")
            Dim copy As dlgKifuRef = Application.OpenForms.OfType(Of dlgKifuRef)().Except({empty}).Single()
            Dim gbCopy As Goban = Board(copy, "Goban1")
            ' The copy opens with the lecture's two moves.
            Assert.True(WaitFor(Function() gbCopy.KifuObj.ShowCnt = 2), "the copy opens")
            Assert.True(gbCopy.KifuObj.IsOnboard(New Point(16, 16)))
            ClickBoard(gbCopy, 10, 10)
            Assert.Equal(3, gbCopy.KifuObj.ShowCnt)
            ' A move on the copy makes it three, while the lecture board keeps two, so the copy
            ' does not share the lecture's record.
            Assert.Equal(2, gbLecture.KifuObj.ShowCnt)
        End Using
    End Sub

End Class
