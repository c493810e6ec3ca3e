Imports System.IO
Imports System.Reflection
Imports GobanCtrl
Imports Xunit

''' <summary>
''' Drives a Goban hosted on a real form the way a user does: mouse clicks at computed pixels,
''' toolbar buttons found by caption, and dialogs answered by timers. Each test then checks the
''' events the board raises and the record it keeps.
''' </summary>
Public Class GobanControlTests

    ' 盤上の点 (x, y) を、盤自身の座標計算で求めたピクセルでクリックする
    Private Class TestGoban
        Inherits Goban

        Public Sub ClickAt(ByVal x As Integer, ByVal y As Integer, Optional ByVal btn As MouseButtons = MouseButtons.Left)
            ' Delegates to FormDriver.ClickBoard, which maps the board point to a pixel with the
            ' control's own layout code.
            FormDriver.ClickBoard(Me, x, y, btn)
        End Sub
    End Class

    ' 盤をフォームに載せて表示する
    Private Shared Function ShowBoard(ByVal gb As Goban) As Form
        Dim frm As New Form With {.ClientSize = New Size(480, 560)}
        ' Docking fills the 480 x 560 client area, and that client rectangle is what ClickBoard
        ' passes to BoardRect.
        gb.Dock = DockStyle.Fill
        frm.Controls.Add(gb)
        frm.Show()
        ' Lets the pending show and layout messages run before the test starts clicking.
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each c As Control In parent.Controls
            ' The caption must match exactly, and the search is depth first, so the first matching
            ' button in control order wins. Nothing is returned when no button matches.
            If TypeOf c Is Button AndAlso c.Text = text Then Return CType(c, Button)
            Dim b As Button = FindButton(c, text)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ' 開いたモーダルダイアログの OK を、利用者のように押していくタイマー
    Private Shared Function AnswerOK() As Timer
        ' Unlike FormDriver.Answer, this timer stays alive and presses OK in every modal form on
        ' each 100 ms tick until the caller disposes it, so it can answer a chain of dialogs.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot because pressing OK closes a form and
                               ' changes OpenForms during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal Then
                                       Dim b As Button = FindButton(f, "OK")
                                       If b IsNot Nothing Then b.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function IsOpen(ByVal typeName As String) As Boolean
        ' Only the short type name is compared; the namespace is ignored.
        Return Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = typeName)
    End Function

    ' 黒 Kuro (自分) と白 Shiro の 9 路の対局中の盤
    Private Shared Function GameBoard(ByVal sgf As String) As TestGoban
        Dim kf As New KifuFile
        kf.KifuObj = New Kifu(9)
        kf.KifuObj.PB = "Kuro"
        kf.KifuObj.PW = "Shiro"
        ' The empty 9-line record is written to disk first, so LoadKifu reads it back as a real
        ' file and later results can be saved into it.
        kf.SaveFile(sgf)
        ' MyName matches PB, so the user of this board plays black and moves first.
        Dim gb As New TestGoban With {.Mode = Mode.Normal, .MyName = "Kuro", .OpName = "Shiro"}
        gb.InGame = True
        gb.LoadKifu(sgf, False)
        Return gb
    End Function

    ' 自分の番のクリックは着手して DoMove、相手の番のクリックは何もしない、相手の手は GTP_Move で盤に出る
    <Fact>
    Public Sub PlayAGameOnTheControl()
        ' GetTempFileName creates an empty file, which GameBoard then overwrites with the record.
        Dim sgf As String = Path.GetTempFileName()
        Dim gb As TestGoban = GameBoard(sgf)
        Dim frm As Form = ShowBoard(gb)
        Dim moves As New List(Of MoveArg)
        AddHandler gb.DoMove, Sub(s, e) moves.Add(CType(e, MoveArg))

        ' Black is to move, so this click is the user's move: it raises one DoMove with step 1,
        ' and the turn passes to white.
        gb.ClickAt(3, 3)
        Assert.Single(moves)
        Assert.Equal(New Point(3, 3), moves(0).CurrentStone.Cord)
        Assert.Equal(StoneColor.BLACK, moves(0).CurrentStone.Color)
        Assert.Equal(1, moves(0).CurrentStep)
        Assert.False(gb.CanMove)

        ' On white's turn the click raises nothing and leaves the point empty.
        gb.ClickAt(5, 5)
        Assert.Single(moves)
        Assert.False(gb.KifuObj.IsOnboard(New Point(5, 5)))

        ' The opponent's move arrives through GTP_Move and gives the turn back to black.
        gb.GTP_Move(New Stone(5, 5, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))
        Assert.Equal(StoneColor.WHITE, gb.KifuObj.GetStone(New Point(5, 5)).Color)
        Assert.True(gb.CanMove)

        ' 石のある点には打てない
        gb.ClickAt(5, 5)
        Assert.Single(moves)
        frm.Dispose()
        File.Delete(sgf)
    End Sub

    ' 置石の棋譜も読み込むと最後の局面が出て、置石のあとは白の番
    <Fact>
    Public Sub LoadKifuShowsTheLastPositionOfAHandicapRecord()
        Dim sgf As String = Path.GetTempFileName()
        Dim kf As New KifuFile
        kf.KifuObj = New Kifu(9)
        kf.KifuObj.HA = 2
        kf.KifuObj.Init()
        kf.KifuObj.DoMove(New Stone(5, 5, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))
        kf.SaveFile(sgf)

        Dim gb As New TestGoban With {.Mode = Mode.Normal}
        gb.LoadKifu(sgf, False)
        ' ShowCnt counts placed stones too: 2 handicap stones plus the one white move give 3.
        Assert.Equal(3, gb.KifuObj.ShowCnt)
        Assert.Equal(StoneColor.BLACK, gb.KifuObj.GetNextColor())
        File.Delete(sgf)
    End Sub

    ' 待った: 申し込みは DoMoveBack と返事待ち、CloseConfirm で閉じる。
    ' True は自分の最後の手を (その後の相手の手ごと)、False は相手の最後の手を戻す
    <Fact>
    Public Sub TakeBack()
        Dim sgf As String = Path.GetTempFileName()
        Dim gb As TestGoban = GameBoard(sgf)
        Dim frm As Form = ShowBoard(gb)
        Dim req As MoveArg = Nothing
        AddHandler gb.DoMoveBack, Sub(s, e) req = CType(e, MoveArg)
        gb.ClickAt(3, 3)
        gb.GTP_Move(New Stone(5, 5, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))

        ' After black 3,3 and white 5,5 the request carries step 2. The waiting dialog is already
        ' open when PerformClick returns, so it does not block the test.
        FindButton(gb, "待った").PerformClick()
        Assert.Equal(2, req.CurrentStep)
        Assert.True(IsOpen("dlgWait"))
        ' DoEvents lets the close started by CloseConfirm be processed before OpenForms is
        ' checked.
        gb.CloseConfirm()
        Application.DoEvents()
        Assert.False(IsOpen("dlgWait"))

        ' False removes only white's 5,5. Black's 3,3 stays and it is white's turn again, so
        ' CanMove is False.
        gb.GTP_MoveBack(False)
        Assert.False(gb.KifuObj.IsOnboard(New Point(5, 5)))
        Assert.True(gb.KifuObj.IsOnboard(New Point(3, 3)))
        Assert.False(gb.CanMove)

        gb.GTP_Move(New Stone(6, 6, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))
        ' True removes black's own last move 3,3 together with white's 6,6 after it, so nothing is
        ' shown and black moves again.
        gb.GTP_MoveBack(True)
        Assert.Equal(0, gb.KifuObj.ShowCnt)
        Assert.True(gb.CanMove)
        frm.Dispose()
        File.Delete(sgf)
    End Sub

    ' 投了は確認のあと DoGameOver (RS、相手の勝ち) を出し、盤の対局を終える
    <Fact>
    Public Sub ResignRaisesGameOverWithResult()
        Dim sgf As String = Path.GetTempFileName()
        Dim gb As TestGoban = GameBoard(sgf)
        Dim frm As Form = ShowBoard(gb)
        Dim arg As GameOverArg = Nothing
        AddHandler gb.DoGameOver, Sub(s, e) arg = CType(e, GameOverArg)

        ' The timer is started before the click because the resign confirmation is modal and would
        ' block the test; the timer presses its OK.
        Dim t As Timer = AnswerOK()
        FindButton(gb, "投了").PerformClick()
        t.Dispose()

        Assert.Equal(Over.RS, arg.Type)
        ' The user is black, so resigning yields a white win, W+R.
        Assert.Equal("W+R", arg.Result)
        Assert.False(gb.InGame)
        frm.Dispose()
        File.Delete(sgf)
    End Sub

    ' GTP_GameOver は結果を書いて、読み込んだ棋譜ファイルに保存する
    <Fact>
    Public Sub GameOverWritesResultToTheRecord()
        Dim sgf As String = Path.GetTempFileName()
        Dim gb As TestGoban = GameBoard(sgf)
        Dim frm As Form = ShowBoard(gb)
        gb.ClickAt(3, 3)

        ' The timer presses OK on any modal dialog GTP_GameOver opens, so the call cannot hang on
        ' one.
        Dim t As Timer = AnswerOK()
        gb.GTP_GameOver("B+R")
        t.Dispose()

        Dim kf As New KifuFile
        Assert.True(kf.LoadFile(sgf))
        Assert.Equal("B+R", kf.KifuObj.RE)
        ' SGF letters start at a for 1, so the point 3,3 is written as cc.
        Assert.Contains(";B[cc]", kf.ToString())
        Assert.False(gb.InGame)
        frm.Dispose()
        File.Delete(sgf)
    End Sub

    ' 先生の盤: StartGame は対局設定の OK (先生は白) で棋譜を作って対局を始め、CloseGame は中断 (－) を書き、
    ' RestartGame はその棋譜を (一覧の見出しだけの KifuFile からでも) 全部読み直して続ける
    <Fact>
    Public Sub StartCloseAndRestartAGame()
        ' This name does not exist yet, so File.Exists afterwards proves that StartGame created
        ' the record.
        Dim sgf As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".sgf")
        Dim gb As New TestGoban With {.Mode = Mode.Game, .IconMode = True, .MyName = "Sensei", .OpName = "Seito"}
        Dim frm As Form = ShowBoard(gb)
        Dim t As Timer = AnswerOK()
        ' The timer accepts the game settings dialog with its defaults, which put the teacher on
        ' white. PW is therefore Sensei, and since black moves first CanMove is False.
        Assert.True(gb.StartGame("C1", "Class", "T1", "Sensei", "5d", "S1", "Seito", "10k", sgf))
        t.Dispose()
        Assert.True(File.Exists(sgf))
        Assert.Equal(sgf, gb.KifuPath)
        Assert.Equal("Sensei", gb.KifuObj.PW)
        Assert.True(gb.InGame)
        Assert.False(gb.CanMove)

        ' The student's black move arrives from outside through GTP_Move.
        gb.GTP_Move(New Stone(3, 3, StoneMoveType.MOVE, StoneColor.BLACK, StoneState.ONBOARD))
        gb.CloseGame()
        Assert.False(gb.InGame)
        Dim kf As New KifuFile
        Assert.True(kf.LoadFile(sgf, True))
        ' CloseGame has saved the record with the terminated marker as its result.
        Assert.Equal(Goban.RESULT_TEMINATED, kf.KifuObj.RE)

        ' Restarting from the reloaded KifuFile reopens the same path. With black's 3,3 replayed
        ' it is white's turn, the teacher's, so CanMove is True.
        gb.RestartGame(kf)
        Assert.True(gb.InGame)
        Assert.Equal(sgf, gb.KifuPath)
        Assert.True(gb.KifuObj.IsOnboard(New Point(3, 3)))
        Assert.True(gb.CanMove)
        frm.Dispose()
        File.Delete(sgf)
    End Sub

    ' 計算: クリックした連が死に石になり、確定で DoGameOver (RQ) に結果と死に石が載る
    <Fact>
    Public Sub CountingSendsResultWithDeadStones()
        Dim sgf As String = Path.GetTempFileName()
        Dim gb As TestGoban = GameBoard(sgf)
        gb.CalcAbility = True
        Dim frm As Form = ShowBoard(gb)
        Dim arg As GameOverArg = Nothing
        AddHandler gb.DoGameOver, Sub(s, e) arg = CType(e, GameOverArg)
        ' 黒は 4 の線の壁、白は黒の側に 2 子 (コミ 0)
        For y As Integer = 1 To 9
            ' Both colours come in through GTP_Move, which fills column 4 with black and column 5
            ' with white in alternating turns.
            gb.GTP_Move(New Stone(4, y, StoneMoveType.MOVE, StoneColor.BLACK, StoneState.ONBOARD))
            gb.GTP_Move(New Stone(5, y, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))
        Next
        ' Black 2,2 sits in black's area. White 2,7 and 2,8 form a connected pair there, and black
        ' 9,9 sits in white's area.
        gb.GTP_Move(New Stone(2, 2, StoneMoveType.MOVE, StoneColor.BLACK, StoneState.ONBOARD))
        gb.GTP_Move(New Stone(2, 7, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))
        gb.GTP_Move(New Stone(9, 9, StoneMoveType.MOVE, StoneColor.BLACK, StoneState.ONBOARD))
        gb.GTP_Move(New Stone(2, 8, StoneMoveType.MOVE, StoneColor.WHITE, StoneState.ONBOARD))

        FindButton(gb, "計算").PerformClick()
        ' One click at 2,7 marks the whole white chain 2,7 and 2,8, and 9,9 marks the lone black
        ' stone, so three points end up listed.
        gb.ClickAt(2, 7)
        gb.ClickAt(9, 9)
        Dim t As Timer = AnswerOK()
        FindButton(gb, "確定").PerformClick()
        t.Dispose()

        ' 黒: 地 26 (3x9 から 2,2 の石を除く。死に白 2 子の点を含む) + 死に石 2 = 28、白: 地 36 + 死に石 1 = 37
        Assert.Equal(Over.RQ, arg.Type)
        ' White's 37 minus black's 28 leaves a 9-point white win with no komi.
        Assert.Equal("W+9", arg.Result)
        Assert.Equal(3, arg.ListClicked.Count)
        Assert.Contains(New Point(2, 8), arg.ListClicked)
        ' Confirming the count sends the result but leaves the board in the game.
        Assert.True(gb.InGame)
        frm.Dispose()
        File.Delete(sgf)
    End Sub

    ' 講義の送信盤は変化を DoLecture で知らせ、受信盤 (Passive) はクリックを受けない
    <Fact>
    Public Sub LectureBoardRaisesDoLecturePassiveBoardIgnoresClicks()
        Dim gbSend As New TestGoban With {.Mode = Mode.Lecture, .InLecture = True}
        Dim frm As Form = ShowBoard(gbSend)
        Dim n As Integer = 0
        ' Each change on the sending board raises DoLecture once.
        AddHandler gbSend.DoLecture, Sub(s, e) n += 1
        gbSend.ClickAt(4, 4)
        Assert.Equal(1, n)
        Assert.True(gbSend.KifuObj.IsOnboard(New Point(4, 4)))

        Dim gbReceive As New TestGoban With {.Mode = Mode.Lecture, .Passive = True}
        ' The receiving board gets a copy of the sender's record up to its current move, which is
        ' one stone, and is never placed on the form.
        gbReceive.LoadKifu(gbSend.KifuObj.CloneSimple())
        gbReceive.ClickAt(5, 5)
        ' The click on the passive board adds nothing, so the count stays at the sender's single
        ' move.
        Assert.Equal(1, gbReceive.KifuObj.ShowCnt)
        frm.Dispose()
    End Sub

    ' ラベル: 右クリックで DoClick (盤の座標)、SetLabel/GetLabels (追加)、ResetLabel で置き換え、ClearLabel で消える
    <Fact>
    Public Sub Labels()
        Dim gb As New TestGoban With {.Mode = Mode.Normal, .GenLabel = True}
        Dim frm As Form = ShowBoard(gb)
        ' The label is set inside the DoClick handler, using the board coordinates the event
        ' reports.
        AddHandler gb.DoClick, Sub(s, e) gb.SetLabel(CType(e, ClickArg).point.X, CType(e, ClickArg).point.Y, Asc("A"))
        ' A right click raises DoClick instead of placing a stone, so ShowCnt stays 0.
        gb.ClickAt(16, 4, MouseButtons.Right)
        Assert.Equal(0, gb.KifuObj.ShowCnt)
        gb.SetLabel(3, 15, Asc("B"))

        Dim codes As New List(Of Byte) From {Asc("Z")}
        Dim pos As New List(Of Point) From {New Point(1, 1)}
        ' GetLabels appends to the lists it is given, so the Z entry put there beforehand stays
        ' first, followed by B and then A.
        gb.GetLabels(codes, pos)
        Assert.Equal(New Byte() {Asc("Z"), Asc("B"), Asc("A")}, codes.ToArray())
        Assert.Equal(New Point() {New Point(1, 1), New Point(3, 15), New Point(16, 4)}, pos.ToArray())

        ' Dimensions 19,19 give indices 0 to 19. ResetLabel replaces every existing label with the
        ' single one at 10,10.
        Dim labels(19, 19) As Byte
        labels(10, 10) = Asc("C")
        gb.ResetLabel(labels)
        codes.Clear() : pos.Clear()
        gb.GetLabels(codes, pos)
        Assert.Equal(New Point() {New Point(10, 10)}, pos.ToArray())

        ' After ClearLabel, GetLabels has nothing to add to the emptied lists.
        gb.ClearLabel()
        codes.Clear() : pos.Clear()
        gb.GetLabels(codes, pos)
        Assert.Empty(codes)
        frm.Dispose()
    End Sub

End Class
