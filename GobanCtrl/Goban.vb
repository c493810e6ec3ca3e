''' <summary>
''' The Go board control: draws a Kifu and lets the user play, review, lecture and label on it.
''' Mode.Game / Mode.Normal boards play a game while InGame is True; Mode.Lecture boards raise
''' DoLecture on every change (Passive boards only show what they are sent); IconMode boards are
''' the teacher's thumbnails; SetMode boards draw with Design's preview ("Try") settings.
''' </summary>
Public Class Goban
  Inherits UserControl

  ''' <summary> Result of a game that was stopped before its end. </summary>
  Public Const RESULT_TEMINATED As String = "－"

  ''' <summary> DisplayName of the encoding used when a record is opened by the open button, or "Default". </summary>
  Public Shared Property Encode As String = "Default"

#Region "Events"
  ''' <summary>
  ''' Raised only by the 検討 button, with EventArgs.Empty; this control does nothing else for it, so
  ''' the handler does all the work.
  ''' </summary>
  Public Event KentoClick(ByVal sender As Object, ByVal e As EventArgs)
  ''' <summary>
  ''' Raised on a right click while GenLabel is True; the argument is a ClickArg whose point is the
  ''' board point in 1..SZ, so handlers must cast e.
  ''' </summary>
  Public Event DoClick(ByVal sender As Object, ByVal e As EventArgs)
  Public Event DoFileOpen(ByVal sender As Object, ByVal e As EventArgs)
  Public Event SubmitClick(ByVal sender As Object, ByVal e As EventArgs)
  ''' <summary>
  ''' Raised by Changed after every navigation or free move on a non-Passive Lecture board; it
  ''' carries no data, so handlers read the position from KifuObj.
  ''' </summary>
  Public Event DoLecture(ByVal sender As Object, ByVal e As EventArgs)
  ''' <summary>
  ''' Carries a GameOverArg: Over.RS with "W+R"/"B+R" from the resign button, or Over.RQ with the
  ''' counted result and a copy of the dead-stone points from the confirmed count.
  ''' </summary>
  Public Event DoGameOver(ByVal sender As Object, ByVal e As EventArgs)
  ''' <summary>
  ''' Raised only for this player's own game moves and passes, never for free or trial moves; the
  ''' MoveArg holds ShowCnt after the move and the stone played.
  ''' </summary>
  Public Event DoMove(ByVal sender As Object, ByVal e As EventArgs)
  ''' <summary>
  ''' The MoveArg here holds only CurrentStep; no stone is set.
  ''' </summary>
  Public Event DoMoveBack(ByVal sender As Object, ByVal e As EventArgs)
  ''' <summary>
  ''' Raised by a double click only while IconMode is True, or at any time through RaiseDoubleClick.
  ''' </summary>
  Public Event IconDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "Fields"
  ''' <summary>
  ''' Every drawing, click and navigation works on this record; during a trial it is the Clone made
  ''' by btnMode_Click, not the game.
  ''' </summary>
  Private m_Kifu As New Kifu          '表示中の棋譜
  ''' <summary>
  ''' Non-Nothing marks trial mode: GameKifu, IsPlaying, CanMove and the btnMode caption all key off
  ''' this field.
  ''' </summary>
  Private m_KifuGame As Kifu          '試し打ち中に取っておく本譜 (試し打ちでなければ Nothing)
  Private m_strSourceFile As String   '読み込んだ棋譜ファイル
  ''' <summary>
  ''' Indexed 0..19 in each dimension, but DrawBoard reads only 1..SZ, so entries in row or column 0
  ''' are stored and returned by GetLabels yet never drawn; a nonzero value is drawn as Chr(value).
  ''' </summary>
  Private m_Labels(19, 19) As Byte    'ラベル文字 (x, y)、0 はなし
  ''' <summary>
  ''' While not OFF, a left click in free play places a stone of this colour with DoPlace instead of
  ''' playing a move.
  ''' </summary>
  Private m_AddBtn As AddBtnState     '石配置ボタンの状態
  ''' <summary>
  ''' While True, left clicks toggle dead groups, the info line shows the running result and
  ''' DrawBoard marks territory and dead stones.
  ''' </summary>
  Private m_bCalc As Boolean          '計算(整地)中
  ''' <summary>
  ''' Board points (1..SZ) of stones marked dead; SetKifu, btnMode_Click and the end of each count
  ''' clear it, so it always refers to the position that was shown when marking began.
  ''' </summary>
  Private m_lstDead As New List(Of Point)  '死に石
  ''' <summary>
  ''' Modeless dialog shown while waiting for the answer to our own take-back request; while it is
  ''' open and not disposed, btnMoveBack_Click refuses a second request.
  ''' </summary>
  Private m_dlgWait As dlgWait        '待ったの返事待ち
  ''' <summary>
  ''' Created on the first PlaySound call and then reused.
  ''' </summary>
  Private m_Sound As System.Media.SoundPlayer

  ''' <summary>
  ''' The six fields from here back properties whose setters call UpdateButtons, so changing any of
  ''' them immediately reshapes the button bar.
  ''' </summary>
  Private m_bInGame As Boolean
  Private m_Mode As Mode
  Private m_bIconMode As Boolean
  Private m_bPassive As Boolean
  Private m_bShowSubmit As Boolean
  Private m_bCalcAbility As Boolean

  ''' <summary>
  ''' Its text is rebuilt from InfoText on every paint, and while visible its height is taken from
  ''' the board square in BoardRect.
  ''' </summary>
  Private lblInfo As New Label
  Private pnlButtons As New FlowLayoutPanel
  ''' <summary>
  ''' The eight navigation buttons; each Tag holds the NaviType that btnNavi_Click passes to DoNavi.
  ''' </summary>
  Private lstNaviButtons As New List(Of Button)
  Private btnOpen, btnSave, btnMode, btnAdd, btnPass, btnMoveBack, btnResign, btnCalc, btnKento, btnSubmit As Button
#End Region

#Region "Properties"
  Public Property InLecture As Boolean
  Public Property KifuPath As String
  Public Property MyName As String = ""
  Public Property OpName As String = ""
  Public Property Student As Object
  Public Property Teacher As Object
  Public Property RelatedGoban As Goban
  Public Property StoneNoFrom As Integer
  Public Property GenLabel As Boolean
  Public Property SetMode As Boolean

  ''' <summary>
  ''' Setting this does not load a record; StartGame and RestartGame set up the record first and set
  ''' InGame = True last, so UpdateButtons sees the final state.
  ''' </summary>
  Public Property InGame As Boolean
    Get
      Return m_bInGame
    End Get
    Set(ByVal value As Boolean)
      m_bInGame = value
      UpdateButtons()
    End Set
  End Property

  Public Property Mode As Mode
    Get
      Return m_Mode
    End Get
    Set(ByVal value As Mode)
      m_Mode = value
      UpdateButtons()
    End Set
  End Property

  Public Property IconMode As Boolean
    Get
      Return m_bIconMode
    End Get
    Set(ByVal value As Boolean)
      m_bIconMode = value
      UpdateButtons()
    End Set
  End Property

  Public Property Passive As Boolean
    Get
      Return m_bPassive
    End Get
    Set(ByVal value As Boolean)
      m_bPassive = value
      UpdateButtons()
    End Set
  End Property

  Public Property ShowSubmit As Boolean
    Get
      Return m_bShowSubmit
    End Get
    Set(ByVal value As Boolean)
      m_bShowSubmit = value
      UpdateButtons()
    End Set
  End Property

  Public Property CalcAbility As Boolean
    Get
      Return m_bCalcAbility
    End Get
    Set(ByVal value As Boolean)
      m_bCalcAbility = value
      UpdateButtons()
    End Set
  End Property

  ''' <summary> 表示中の棋譜 </summary>
  Public ReadOnly Property KifuObj As Kifu
    Get
      Return m_Kifu
    End Get
  End Property

  ''' <summary> 対局中で、自分の手番 </summary>
  Public ReadOnly Property CanMove As Boolean
    Get
      ' Compares against the game record, so during a trial it still reports whose turn it is in
      ' the real game, not in the trial copy.
      Return InGame AndAlso GameKifu.GetNextColor() = MyColor()
    End Get
  End Property

  ''' <summary> 対局の棋譜 (試し打ち中も本譜) </summary>
  Private ReadOnly Property GameKifu As Kifu
    Get
      ' Returns the kept game record during a trial and the shown record otherwise, so game logic
      ' never acts on the trial copy.
      Return IIf(m_KifuGame Is Nothing, m_Kifu, m_KifuGame)
    End Get
  End Property

  ''' <summary> 対局として打つ (対局中で試し打ちでない) </summary>
  Private ReadOnly Property IsPlaying As Boolean
    Get
      ' False during a trial even though InGame stays True; clicks then go to free play on the
      ' copy, and pass, take-back and resign are hidden.
      Return InGame AndAlso m_KifuGame Is Nothing
    End Get
  End Property
#End Region

#Region "Constructor and layout"
  Public Sub New()
    ' Double buffering plus ResizeRedraw makes every resize repaint the whole board without
    ' flicker, since the board square depends on the client size.
    Me.DoubleBuffered = True
    Me.ResizeRedraw = True

    lblInfo.Dock = DockStyle.Top
    lblInfo.Height = 20
    lblInfo.TextAlign = ContentAlignment.MiddleLeft

    pnlButtons.Dock = DockStyle.Bottom
    pnlButtons.AutoSize = True
    pnlButtons.AutoSizeMode = AutoSizeMode.GrowAndShrink
    pnlButtons.WrapContents = True

    ' navi and types are parallel: index i pairs a caption with the NaviType stored in that
    ' button's Tag, so adding a button means extending both arrays.
    Dim navi() As String = {"|<", "<<", "<", ">", ">>", ">|", "↑", "↓"}
    Dim types() As NaviType = {NaviType.MOVE_START, NaviType.MOVE_PREVIOUS10, NaviType.MOVE_PREVIOUS, NaviType.MOVE_NEXT, _
                               NaviType.MOVE_NEXT10, NaviType.MOVE_END, NaviType.MOVE_UP, NaviType.MOVE_DOWN}
    For i As Integer = 0 To navi.Length - 1
      Dim btn As Button = AddButton(navi(i), AddressOf btnNavi_Click)
      btn.Tag = types(i)
      lstNaviButtons.Add(btn)
    Next
    ' Buttons appear in the flow panel in the order they are created here.
    btnOpen = AddButton("開く", AddressOf btnOpen_Click)
    btnSave = AddButton("保存", AddressOf btnSave_Click)
    btnMode = AddButton(My.Resources.Goban_btnMode_Try, AddressOf btnMode_Click)
    btnAdd = AddButton("石配置", AddressOf btnAdd_Click)
    btnPass = AddButton("パス", AddressOf btnPass_Click)
    btnMoveBack = AddButton("待った", AddressOf btnMoveBack_Click)
    btnResign = AddButton("投了", AddressOf btnResign_Click)
    btnCalc = AddButton("計算", AddressOf btnCalc_Click)
    ' Kento and Submit only raise events; their work belongs to the container.
    btnKento = AddButton("検討", Sub(s, e) RaiseEvent KentoClick(Me, EventArgs.Empty))
    btnSubmit = AddButton("提出", Sub(s, e) RaiseEvent SubmitClick(Me, EventArgs.Empty))

    ' lblInfo docks to the top and pnlButtons to the bottom, and BoardRect centres the board in
    ' what is left.
    Me.Controls.Add(lblInfo)
    Me.Controls.Add(pnlButtons)
    ' Runs after every button exists, so the Nothing guard in UpdateButtons lets this first call
    ' through.
    UpdateButtons()
  End Sub

  Private Function AddButton(ByVal strText As String, ByVal handler As EventHandler) As Button
    Dim btn As New Button
    btn.Text = strText
    btn.AutoSize = True
    btn.AutoSizeMode = AutoSizeMode.GrowAndShrink
    ' Keeps one-character captions such as "<" wide enough to click.
    btn.MinimumSize = New Size(32, 24)
    btn.Margin = New Padding(1)
    btn.UseVisualStyleBackColor = True
    AddHandler btn.Click, handler
    pnlButtons.Controls.Add(btn)
    Return btn
  End Function

  ''' <summary>
  ''' 盤の種類と状態に合うボタンだけを見せる。
  ''' </summary>
  Private Sub UpdateButtons()
    ' btnSubmit is the last button created, so Nothing here means the button set is not built yet
    ' and there is nothing to update.
    If btnSubmit Is Nothing Then Exit Sub
    ' Hiding both bars gives thumbnails the whole client area, because BoardRect subtracts only
    ' visible bars.
    lblInfo.Visible = Not IconMode
    pnlButtons.Visible = Not IconMode

    ' Example: InGame True and no trial gives bEdit True and bFree False, so navigation is shown
    ' but disabled and stone placing is hidden; starting a trial makes bFree True.
    Dim bEdit As Boolean = Not Passive                              '盤を操作できる
    Dim bFree As Boolean = bEdit AndAlso Not IsPlaying              '対局の手でなく自由に打てる
    For Each btn As Button In lstNaviButtons
      btn.Visible = bEdit
      btn.Enabled = bFree
    Next
    ' Uses InGame rather than IsPlaying, so opening a file stays hidden during a trial inside a
    ' game.
    btnOpen.Visible = bEdit AndAlso Not InGame
    btnSave.Visible = bEdit
    btnMode.Visible = bEdit AndAlso Mode <> Mode.Lecture
    ' The caption switches with m_KifuGame, showing which way btnMode_Click will switch next.
    btnMode.Text = IIf(m_KifuGame Is Nothing, My.Resources.Goban_btnMode_Try, My.Resources.Goban_btnMode_Game)
    btnAdd.Visible = bFree
    btnAdd.Text = "石配置" & IIf(m_AddBtn = AddBtnState.BLACK, "(黒)", IIf(m_AddBtn = AddBtnState.WHITE, "(白)", ""))
    btnPass.Visible = IsPlaying
    btnMoveBack.Visible = IsPlaying
    btnResign.Visible = IsPlaying
    ' The count button can show outside a game; confirming it then only ends marking, because
    ' btnCalc_Click sends a result only while IsPlaying.
    btnCalc.Visible = bEdit AndAlso CalcAbility
    btnCalc.Text = IIf(m_bCalc, "確定", "計算")
    ' Shown on every board, Passive included, but hidden together with the panel in IconMode.
    btnKento.Visible = True
    btnSubmit.Visible = ShowSubmit
  End Sub
#End Region

#Region "Labels"
  Public Sub ClearLabel()
    ' Length covers all 20 × 20 entries, so every label is cleared, including those outside 1..SZ.
    Array.Clear(m_Labels, 0, m_Labels.Length)
    Invalidate()
  End Sub

  Public Sub SetLabel(ByVal x As Integer, ByVal y As Integer, ByVal label As Byte)
    ' Accepts 0..19 whatever the board size, so a label beyond SZ is kept and returned by
    ' GetLabels but not drawn.
    If x < 0 OrElse x > 19 OrElse y < 0 OrElse y > 19 Then Exit Sub
    m_Labels(x, y) = label
    Invalidate()
  End Sub

  ''' <summary> ラベルの文字と位置を二つのリストに追加する </summary>
  Public Sub GetLabels(ByVal lstCodes As List(Of Byte), ByVal lstPos As List(Of Point))
    ' Scans x outer and y inner, so entries come out column by column; the two lists grow in step
    ' (index i of each belongs together) and are appended to, not cleared.
    For x As Integer = 0 To 19
      For y As Integer = 0 To 19
        If m_Labels(x, y) <> 0 Then
          lstCodes.Add(m_Labels(x, y))
          lstPos.Add(New Point(x, y))
        End If
      Next
    Next
  End Sub

  ''' <summary> ラベルを (x, y) の表で置き換える。0 はラベルなし </summary>
  Public Sub ResetLabel(ByVal labels(,) As Byte)
    ' Clearing first means points outside the given table end up empty; a 9×9 table (bounds 8)
    ' fills 0..8, and a larger table is cut at 19.
    Array.Clear(m_Labels, 0, m_Labels.Length)
    For x As Integer = 0 To Math.Min(19, labels.GetUpperBound(0))
      For y As Integer = 0 To Math.Min(19, labels.GetUpperBound(1))
        m_Labels(x, y) = labels(x, y)
      Next
    Next
    Invalidate()
  End Sub
#End Region

#Region "Records"
  ''' <summary> 棋譜ファイルを読み込み、最後の局面を表示する。bByButton は Encode の文字コードで読む </summary>
  Public Sub LoadKifu(ByVal strFile As String, ByVal bByButton As Boolean)
    ' ReadKifu's result is dropped; on failure the shown record, labels and state stay as they
    ' were.
    ReadKifu(strFile, bByButton)
  End Sub

  Private Function ReadKifu(ByVal strFile As String, ByVal bByButton As Boolean) As Boolean
    Dim kf As New KifuFile
    ' On failure nothing on the board has changed yet.
    If Not kf.LoadFile(strFile, False, bByButton) Then Return False
    ' 読み込んだだけでは手順が組み立っていないので、その場で組み立て直して(どの手にも当たらない UID)から最後へ進める
    kf.KifuObj.DoNaviTo(String.Empty)
    ' MOVE_END shows the final position of the rebuilt sequence.
    kf.KifuObj.DoNavi(NaviType.MOVE_END)
    ' SetKifu also ends any trial and count, so loading a file always starts clean.
    SetKifu(kf.KifuObj)
    ' Set after SetKifu, which leaves it alone; EndGame saves here when KifuPath is empty.
    m_strSourceFile = strFile
    Return True
  End Function

  Public Sub LoadKifu(ByVal kf As Kifu)
    SetKifu(kf)
    ' A record passed in memory has no source file, so EndGame saves it only if KifuPath is set.
    m_strSourceFile = Nothing
  End Sub

  Private Sub SetKifu(ByVal kf As Kifu)
    m_Kifu = kf
    ' Loading discards a trial copy, count mode and dead marks; m_AddBtn and the labels are kept.
    m_KifuGame = Nothing
    m_bCalc = False
    m_lstDead.Clear()
    UpdateButtons()
    Invalidate()
  End Sub

  Public Function SaveKifu(ByVal strFile As String) As Boolean
    Dim kf As New KifuFile
    ' Saves the shown record, so during a trial the trial copy is written; EndGame calls
    ' SetKifu(GameKifu) first so that the game itself is saved.
    kf.KifuObj = m_Kifu
    Return kf.SaveFile(strFile)
  End Function
#End Region

#Region "Game"
  ''' <summary> 自分の石の色。対局者名 (PB/PW) と MyName / OpName から決める </summary>
  Private Function MyColor() As StoneColor
    ' Reads names from the game record so a trial copy cannot change our colour.
    Dim kf As Kifu = GameKifu
    ' Order matters: MyName as white, then as black, then OpName as black (giving us white);
    ' otherwise black. Example: MyName "A", PB "B", PW "C", OpName "B" gives white.
    If Not String.IsNullOrEmpty(MyName) Then
      If MyName.Equals(kf.PW) Then Return StoneColor.WHITE
      If MyName.Equals(kf.PB) Then Return StoneColor.BLACK
    End If
    If Not String.IsNullOrEmpty(OpName) AndAlso OpName.Equals(kf.PB) Then Return StoneColor.WHITE
    Return StoneColor.BLACK
  End Function

  ''' <summary> 対局設定(dlgKyokuset)を開き、新しい対局の棋譜を kifuPath に作る </summary>
  Public Function StartGame(ByVal strClassId As String, ByVal strClassName As String, ByVal strMyId As String, ByVal strMyName As String, ByVal strMyRank As String, ByVal strOpId As String, ByVal strOpName As String, ByVal strOpRank As String, ByVal strKifuPath As String) As Boolean
    Dim dlg As New dlgKyokuset(strClassId, strClassName, strMyId, strMyName, strMyRank, strOpId, strOpName, strOpRank)
    ' On cancel nothing changes and no game starts.
    If dlg.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Return False

    Dim kf As New KifuFile
    kf.KifuObj = dlg.KifuObj
    ' The new record is written to disk before the board switches to it; if the save fails, False
    ' is returned with the board untouched.
    If Not kf.SaveFile(strKifuPath) Then Return False
    SetKifu(dlg.KifuObj)
    m_strSourceFile = strKifuPath
    KifuPath = strKifuPath
    ClearLabel()
    ' Set last so UpdateButtons sees the new record and KifuPath.
    InGame = True
    Return True
  End Function

  ''' <summary> 中断した対局の棋譜を読み直して続きを打つ </summary>
  Public Sub RestartGame(ByVal kf As KifuFile)
    ' Resumes from the file on disk; if it cannot be read, the game is not resumed.
    If Not ReadKifu(kf.SourceFile, False) Then Exit Sub
    ' Clearing the result lets InfoText show whose turn it is instead of the old result.
    m_Kifu.RE = String.Empty
    KifuPath = kf.SourceFile
    ClearLabel()
    InGame = True
  End Sub

  ''' <summary> 対局を中断する (結果は RESULT_TEMINATED) </summary>
  Public Sub CloseGame()
    ' Saves the record and, if a game was on, shows the end dialog like any other ending.
    EndGame(RESULT_TEMINATED)
  End Sub

  ''' <summary> 相手の手 (または相手の盤から写す手) を本譜の最後に打つ </summary>
  Public Sub GTP_Move(ByVal st As Stone)
    Dim kf As Kifu = GameKifu
    ' Jumps to the end first, so the move is appended after the last move wherever navigation was;
    ' during a trial it goes into the kept game record and stays off screen until the trial ends.
    kf.DoNavi(NaviType.MOVE_END)
    If st.MoveType = StoneMoveType.PASS Then
      kf.DoPass(st.Clone)
    Else
      kf.DoMove(st.Clone)
    End If
    Invalidate()
  End Sub

  ''' <summary>
  ''' 待ったを実行する。False = 相手の待ったに同意した (相手の最後の手を戻す)、
  ''' True = 自分の待ったに相手が同意した (自分の最後の手を戻す)。
  ''' </summary>
  Public Sub GTP_MoveBack(ByVal bFlag As Boolean)
    Dim color As StoneColor = MyColor()
    ' Example: we are black and bFlag is False, so color becomes white and the opponent's last
    ' move is undone.
    If Not bFlag Then color = IIf(color = StoneColor.BLACK, StoneColor.WHITE, StoneColor.BLACK)
    ' The take-back always works from the end of the game record, not from the shown step.
    GameKifu.DoNavi(NaviType.MOVE_END)
    GameKifu.DoBack(color)
    Invalidate()
  End Sub

  ''' <summary> 相手の待ったに同意するか聞く </summary>
  Public Function ShowConfirm() As Boolean
    ' Modal; True selects the form that asks whether to accept, and Using disposes it afterwards.
    Using dlg As New dlgWait(True)
      Return dlg.ShowDialog(Me.FindForm()) = DialogResult.OK
    End Using
  End Function

  ''' <summary> 自分の待ったの返事待ちを閉じる </summary>
  Public Sub CloseConfirm()
    ' The user may already have closed it, so IsDisposed is checked before Close.
    If m_dlgWait IsNot Nothing AndAlso Not m_dlgWait.IsDisposed Then
      m_dlgWait.Close()
    End If
    ' Cleared in every case so that a new take-back request is allowed.
    m_dlgWait = Nothing
  End Sub

  Public Sub GTP_GameOver(ByVal strResult As String)
    EndGame(strResult)
  End Sub

  ''' <summary> 相手の計算結果 (結果と死に石) を盤に示し、同意するか聞く </summary>
  Public Function GTP_Calc(ByVal strResult As String, ByVal lstDead As List(Of Point)) As Boolean
    ' Ends a trial so the opponent's dead stones are shown on the real game position.
    If m_KifuGame IsNot Nothing Then SetKifu(m_KifuGame)
    ' Copied so the Clear below cannot touch the caller's list.
    m_lstDead = New List(Of Point)(lstDead)
    m_bCalc = True
    ' Refresh paints at once, so territory and dead marks are visible before the modal dialog
    ' blocks the thread.
    Refresh()
    Dim bAgree As Boolean
    Using dlg As New dlgConfirm
      dlg.Msg = My.Resources.Goban_dlgConfirm_Msg_AgreeResult & vbCrLf & strResult
      bAgree = (dlg.ShowDialog(Me.FindForm()) = DialogResult.OK)
    End Using
    ' Count mode ends whatever the answer; the decision goes back only as the return value.
    m_bCalc = False
    m_lstDead.Clear()
    UpdateButtons()
    Invalidate()
    Return bAgree
  End Function

  ''' <summary>
  ''' 対局を終える: 本譜に結果(RE)を書き、棋譜ファイル (KifuPath、なければ読み込んだファイル) に保存する。
  ''' </summary>
  Private Sub EndGame(ByVal strResult As String)
    ' Captured before InGame is cleared; it decides whether the result dialog appears, so a second
    ' EndGame after the game has ended stays silent.
    Dim bWasInGame As Boolean = InGame
    CloseConfirm()
    ' GameKifu is read before SetKifu clears m_KifuGame, so a trial is dropped and RE is written
    ' on the game record.
    SetKifu(GameKifu)
    m_Kifu.RE = strResult
    ' KifuPath wins; example: LoadKifu(file) with no KifuPath saves back to that file, while
    ' LoadKifu(Kifu) with no KifuPath saves nothing.
    Dim strFile As String = IIf(String.IsNullOrEmpty(KifuPath), m_strSourceFile, KifuPath)
    If Not String.IsNullOrEmpty(strFile) Then
      SaveKifu(strFile)
    End If
    InGame = False
    Invalidate()
    ' Thumbnails end silently.
    If bWasInGame AndAlso Not IconMode Then
      Using dlg As New dlgOK
        dlg.Msg = My.Resources.Goban_dlgOK_Msg & vbCrLf & strResult
        dlg.ShowDialog(Me.FindForm())
      End Using
    End If
  End Sub

  Private Sub PlayGameMove(ByVal pt As Point)
    If Not CanMove Then Exit Sub
    ' Rejects occupied points and any point IsMovable refuses; the move is then made on m_Kifu,
    ' which equals the game record because IsPlaying holds.
    If m_Kifu.IsOnboard(pt) OrElse Not m_Kifu.IsMovable(pt) Then Exit Sub
    Dim st As New Stone(pt.X, pt.Y, StoneMoveType.MOVE, m_Kifu.GetNextColor(), StoneState.ONBOARD)
    m_Kifu.DoMove(st)
    Invalidate()
    ' ShowCnt counts placed stones too; example: 2 placed stones and 3 moves before this one give
    ' CurrentStep 6 while the info line shows move 4.
    RaiseEvent DoMove(Me, New MoveArg With {.CurrentStep = m_Kifu.ShowCnt, .CurrentStone = st})
  End Sub

  Private Sub btnPass_Click(ByVal sender As Object, ByVal e As EventArgs)
    If Not CanMove Then Exit Sub
    ' A pass uses point (0,0), which lies outside 1..SZ and so is never drawn.
    Dim st As New Stone(0, 0, StoneMoveType.PASS, m_Kifu.GetNextColor(), StoneState.ONBOARD)
    m_Kifu.DoPass(st)
    Invalidate()
    RaiseEvent DoMove(Me, New MoveArg With {.CurrentStep = m_Kifu.ShowCnt, .CurrentStone = st})
  End Sub

  ''' <summary> 待ったを申し込み、返事が来るまで返事待ちを出しておく </summary>
  Private Sub btnMoveBack_Click(ByVal sender As Object, ByVal e As EventArgs)
    ' Only one request may be pending at a time.
    If m_dlgWait IsNot Nothing AndAlso Not m_dlgWait.IsDisposed Then Exit Sub
    Dim color As StoneColor = MyColor()
    Dim bHasMove As Boolean = False
    ' Scans shown entries from index HA, skipping placements; without a move or pass of our own
    ' colour there is nothing to take back and no request is sent.
    For i As Integer = m_Kifu.HA To m_Kifu.ShowCnt - 1
      If m_Kifu.TESU(i).MoveType <> StoneMoveType.PLACE AndAlso m_Kifu.TESU(i).Color = color Then bHasMove = True
    Next
    If Not bHasMove Then Exit Sub
    m_dlgWait = New dlgWait(False)
    ' Modeless so the board keeps working; CloseConfirm or EndGame closes it when the answer
    ' comes.
    m_dlgWait.Show(Me.FindForm())
    RaiseEvent DoMoveBack(Me, New MoveArg With {.CurrentStep = m_Kifu.ShowCnt})
  End Sub

  Private Sub btnResign_Click(ByVal sender As Object, ByVal e As EventArgs)
    Using dlg As New dlgConfirm
      dlg.Msg = My.Resources.Goban_dlgConfirm_Msg_Resign
      If dlg.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Exit Sub
    End Using
    ' The resigning side loses: black resigning gives "W+R".
    Dim strResult As String = IIf(MyColor() = StoneColor.BLACK, "W+R", "B+R")
    RaiseEvent DoGameOver(Me, New GameOverArg With {.Type = Over.RS, .Result = strResult})
    ' 受け手が終局させていなければ、この盤も終える
    If InGame Then EndGame(strResult)
  End Sub
#End Region

#Region "Free play, navigation and tools"
  ''' <summary>
  ''' Free play works on m_Kifu only and never raises DoMove, so it is not sent as a game move.
  ''' </summary>
  Private Sub PlayFreeMove(ByVal pt As Point)
    If m_AddBtn <> AddBtnState.OFF Then
      ' Placement checks only that the point is empty, not IsMovable.
      If m_Kifu.IsOnboard(pt) Then Exit Sub
      m_Kifu.DoPlace(New Stone(pt.X, pt.Y, StoneMoveType.PLACE, IIf(m_AddBtn = AddBtnState.BLACK, StoneColor.BLACK, StoneColor.WHITE), StoneState.ONBOARD))
    Else
      Dim color As StoneColor = m_Kifu.GetNextColor()
      ' 既にある変化と同じ手なら、その変化へ進む
      For Each child As Stone In m_Kifu.GetChidren()
        ' A move matches only with the same point and the colour to play next; example: black at
        ' (4,4) follows an existing black (4,4) branch instead of adding a duplicate.
        If child.MoveType = StoneMoveType.MOVE AndAlso child.Cord.Equals(pt) AndAlso child.Color = color Then
          m_Kifu.DoNaviTo(child.UID)
          Changed()
          Exit Sub
        End If
      Next
      ' Only a new legal move on an empty point makes a new branch.
      If m_Kifu.IsOnboard(pt) OrElse Not m_Kifu.IsMovable(pt) Then Exit Sub
      m_Kifu.DoMove(New Stone(pt.X, pt.Y, StoneMoveType.MOVE, color, StoneState.ONBOARD))
    End If
    Changed()
  End Sub

  ''' <summary> 局面が変わった。講義盤なら DoLecture で知らせる </summary>
  Private Sub Changed()
    Invalidate()
    ' Passive boards never raise it, so a board that only shows what it is sent does not echo the
    ' position back.
    If Mode = Mode.Lecture AndAlso Not Passive Then
      RaiseEvent DoLecture(Me, EventArgs.Empty)
    End If
  End Sub

  Private Sub btnNavi_Click(ByVal sender As Object, ByVal e As EventArgs)
    ' Navigation buttons are already disabled while playing; this also blocks any other caller.
    If IsPlaying Then Exit Sub
    m_Kifu.DoNavi(CType(CType(sender, Button).Tag, NaviType))
    Changed()
  End Sub

  Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
    Using dlg As New OpenFileDialog
      dlg.Filter = My.Resources.Goban_cdgSaveFile_Kifu
      If dlg.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Exit Sub
      ' True makes ReadKifu use Encode; if reading fails, DoFileOpen is not raised.
      If Not ReadKifu(dlg.FileName, True) Then Exit Sub
    End Using
    RaiseEvent DoFileOpen(Me, EventArgs.Empty)
  End Sub

  ''' <summary> 棋譜 (sgf) か盤の画像 (png) で保存する </summary>
  Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
    Using dlg As New SaveFileDialog
      dlg.Filter = My.Resources.Goban_cdgSaveFile_Kifu & "|" & My.Resources.Goban_cdgSaveFile_Image
      If dlg.ShowDialog(Me.FindForm()) <> DialogResult.OK Then Exit Sub
      ' FilterIndex is 1-based, so 2 is the image filter appended after the record filter.
      If dlg.FilterIndex = 2 Then
        ' The image is as large as the board square now on screen, so a bigger window gives a
        ' bigger picture.
        Dim nSide As Integer = BoardRect(ClientRectangle).Width
        Using bmp As New Bitmap(nSide, nSide)
          Using g As Graphics = Graphics.FromImage(bmp)
            ' Draws with the current state, so labels, variation marks and count marks are in the
            ' picture too.
            DrawBoard(g, New Rectangle(0, 0, nSide, nSide))
          End Using
          bmp.Save(dlg.FileName, System.Drawing.Imaging.ImageFormat.Png)
        End Using
      Else
        SaveKifu(dlg.FileName)
      End If
    End Using
  End Sub

  ''' <summary> 試し打ちの開始 / 本譜に戻る </summary>
  Private Sub btnMode_Click(ByVal sender As Object, ByVal e As EventArgs)
    If m_KifuGame Is Nothing Then
      ' The game record is set aside and the trial works on a Clone of it, so trial moves never
      ' reach the game.
      m_KifuGame = m_Kifu
      m_Kifu = m_Kifu.Clone()
    Else
      m_Kifu = m_KifuGame
      m_KifuGame = Nothing
      ' Placing is turned off only when leaving a trial.
      m_AddBtn = AddBtnState.OFF
    End If
    ' Dead marks belong to the previous record, so count mode ends both ways.
    m_bCalc = False
    m_lstDead.Clear()
    UpdateButtons()
    Invalidate()
  End Sub

  ''' <summary> 石配置: なし → 黒 → 白 → なし </summary>
  Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
    ' Mod 3 wraps the third state back to the first.
    m_AddBtn = (m_AddBtn + 1) Mod 3
    UpdateButtons()
  End Sub

  ''' <summary>
  ''' 計算: 死に石をクリックで指定して地を数える。確定で、対局中なら結果を送る (DoGameOver RQ)。
  ''' </summary>
  Private Sub btnCalc_Click(ByVal sender As Object, ByVal e As EventArgs)
    If Not m_bCalc Then
      ' Marking starts with no dead stones.
      m_bCalc = True
      m_lstDead.Clear()
    Else
      If IsPlaying Then
        ' Counted from the shown position with the stones marked so far.
        Dim strResult As String = CalcResult()
        Dim bSend As Boolean
        Using dlg As New dlgConfirm
          dlg.Msg = My.Resources.Goban_dlgConfirm_Msg_SendResult & vbCrLf & strResult
          bSend = (dlg.ShowDialog(Me.FindForm()) = DialogResult.OK)
        End Using
        If bSend Then
          ' A copy is sent because m_lstDead is cleared just below.
          RaiseEvent DoGameOver(Me, New GameOverArg With {.Type = Over.RQ, .Result = strResult, .ListClicked = New List(Of Point)(m_lstDead)})
        End If
      End If
      m_bCalc = False
      m_lstDead.Clear()
    End If
    UpdateButtons()
    Invalidate()
  End Sub

  ''' <summary> クリックした石の連を死に石に加える / 外す </summary>
  Private Sub ToggleDead(ByVal pt As Point)
    ' Groups are found on the shown position; a click on an empty point does nothing.
    Dim board(,) As Integer = GetBoard()
    Dim color As Integer = board(pt.X, pt.Y)
    If color = 0 Then Exit Sub
    Dim lstGroup As New List(Of Point)
    Dim stack As New Stack(Of Point)
    stack.Push(pt)
    ' Stack flood fill over orthogonal neighbours of the same colour within 1..SZ; the Contains
    ' check stops revisits.
    Do While stack.Count > 0
      Dim p As Point = stack.Pop()
      If p.X < 1 OrElse p.Y < 1 OrElse p.X > m_Kifu.SZ OrElse p.Y > m_Kifu.SZ Then Continue Do
      If board(p.X, p.Y) <> color OrElse lstGroup.Contains(p) Then Continue Do
      lstGroup.Add(p)
      stack.Push(New Point(p.X - 1, p.Y)) : stack.Push(New Point(p.X + 1, p.Y))
      stack.Push(New Point(p.X, p.Y - 1)) : stack.Push(New Point(p.X, p.Y + 1))
    Loop
    ' The clicked point alone decides: if it is already dead, every dead point of its group is
    ' removed; otherwise the whole group is added.
    If m_lstDead.Contains(pt) Then
      m_lstDead.RemoveAll(Function(p) lstGroup.Contains(p))
    Else
      m_lstDead.AddRange(lstGroup)
    End If
    Invalidate()
  End Sub

  ''' <summary> 表示局面の石 (0 = なし、1 = 黒、2 = 白)。添字は 1..SZ </summary>
  Private Function GetBoard() As Integer(,)
    ' 21 × 21 (0..20), so 1-based points up to 19 and their neighbours fit.
    Dim board(20, 20) As Integer
    ' Replays the shown entries in order, keeping only stones whose IsOnboard is True; a later
    ' stone on the same point overwrites an earlier one.
    For i As Integer = 0 To m_Kifu.ShowCnt - 1
      Dim st As Stone = m_Kifu.TESU(i)
      If st.IsOnboard() Then board(st.Cord.X, st.Cord.Y) = IIf(st.Color = StoneColor.BLACK, 1, 2)
    Next
    Return board
  End Function

  ''' <summary>
  ''' 地の表 (0 = ダメ、1 = 黒地、2 = 白地)。死に石は取り除いて、黒石だけ / 白石だけに囲まれた所を地とする。
  ''' </summary>
  Private Function GetTerritory() As Integer(,)
    Dim board(,) As Integer = GetBoard()
    ' Dead stones count as empty, so their points can join the surrounding side's territory.
    For Each p As Point In m_lstDead
      board(p.X, p.Y) = 0
    Next
    Dim area(20, 20) As Integer
    Dim done(20, 20) As Boolean
    For x As Integer = 1 To m_Kifu.SZ
      For y As Integer = 1 To m_Kifu.SZ
        ' Each empty region is filled once; done is set when a point is pushed, so no point enters
        ' a region twice.
        If board(x, y) <> 0 OrElse done(x, y) Then Continue For
        Dim lstRegion As New List(Of Point)
        Dim nBorder As Integer = 0      'bit1 = 黒に接する、bit2 = 白に接する
        Dim stack As New Stack(Of Point)
        stack.Push(New Point(x, y))
        done(x, y) = True
        Do While stack.Count > 0
          Dim p As Point = stack.Pop()
          lstRegion.Add(p)
          For Each q As Point In New Point() {New Point(p.X - 1, p.Y), New Point(p.X + 1, p.Y), New Point(p.X, p.Y - 1), New Point(p.X, p.Y + 1)}
            If q.X < 1 OrElse q.Y < 1 OrElse q.X > m_Kifu.SZ OrElse q.Y > m_Kifu.SZ Then Continue For
            If board(q.X, q.Y) <> 0 Then
              ' Or-ing 1 and 2 builds the bit set: a region touching both colours gets 3 and a
              ' region touching none (empty board) gets 0, and both stay neutral.
              nBorder = nBorder Or board(q.X, q.Y)
            ElseIf Not done(q.X, q.Y) Then
              done(q.X, q.Y) = True
              stack.Push(q)
            End If
          Next
        Loop
        If nBorder = 1 OrElse nBorder = 2 Then
          For Each p As Point In lstRegion
            area(p.X, p.Y) = nBorder
          Next
        End If
      Next
    Next
    Return area
  End Function

  ''' <summary>
  ''' 日本ルールの結果: 地 + アゲハマ + 死に石、白にコミを足す。例 "B+3.5"、"W+0.5"、持碁は "Draw"。
  ''' </summary>
  Private Function CalcResult() As String
    Dim area(,) As Integer = GetTerritory()
    Dim board(,) As Integer = GetBoard()
    ' アゲハマは取られた石の色で数えられている
    Dim sBlack As Single = m_Kifu.Agehama(StoneColor.WHITE)
    ' Komi goes to white.
    Dim sWhite As Single = m_Kifu.Agehama(StoneColor.BLACK) + m_Kifu.KM
    For x As Integer = 1 To m_Kifu.SZ
      For y As Integer = 1 To m_Kifu.SZ
        If area(x, y) = 1 Then sBlack += 1
        If area(x, y) = 2 Then sWhite += 1
      Next
    Next
    ' Each dead stone counts one point for the other side, as a prisoner would. Example: black 40
    ' + 3 + 2 dead white = 45, white 38 + 1 + 6.5 = 45.5, giving "W+0.5".
    For Each p As Point In m_lstDead
      If board(p.X, p.Y) = 2 Then sBlack += 1
      If board(p.X, p.Y) = 1 Then sWhite += 1
    Next
    ' The margin is a Single, so a half-point komi gives results such as "B+3.5".
    If sBlack > sWhite Then Return "B+" & (sBlack - sWhite).ToString()
    If sWhite > sBlack Then Return "W+" & (sWhite - sBlack).ToString()
    Return "Draw"
  End Function
#End Region

#Region "Mouse, sound"
  Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
    MyBase.OnMouseDown(e)
    ' Thumbnails and Passive boards ignore clicks.
    If IconMode OrElse Passive Then Exit Sub
    Dim pt As Point = PixelToPoint(BoardRect(ClientRectangle), e.Location)
    ' PixelToPoint returns Point.Empty (0,0) for clicks off the board.
    If pt.IsEmpty Then Exit Sub

    If e.Button = MouseButtons.Right Then
      If GenLabel Then RaiseEvent DoClick(Me, New ClickArg With {.point = pt})
    ElseIf e.Button = MouseButtons.Left Then
      ' Count mode comes first, then game moves, then free play.
      If m_bCalc Then
        ToggleDead(pt)
      ElseIf IsPlaying Then
        PlayGameMove(pt)
      Else
        PlayFreeMove(pt)
      End If
    End If
  End Sub

  Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
    MyBase.OnDoubleClick(e)
    If IconMode Then RaiseEvent IconDoubleClick(Me, EventArgs.Empty)
  End Sub

  ''' <summary>
  ''' Lets the container raise IconDoubleClick without the IconMode check.
  ''' </summary>
  Public Sub RaiseDoubleClick()
    RaiseEvent IconDoubleClick(Me, EventArgs.Empty)
  End Sub

  ''' <summary> 着手の音 (リソース stone) </summary>
  Public Sub PlaySound()
    If m_Sound Is Nothing Then m_Sound = New System.Media.SoundPlayer(My.Resources.stone)
    m_Sound.Play()
  End Sub
#End Region

#Region "Drawing"
  ''' <summary> 盤を描く正方形 (情報行とボタンを除いた所の中央) </summary>
  Private Function BoardRect(ByVal rcClient As Rectangle) As Rectangle
    Dim rc As Rectangle = rcClient
    ' Example: client 400×500, label 20, buttons 60 gives a 400×420 area, a 400 side, and a board
    ' top of 20 + 10.
    If lblInfo.Visible Then rc.Y += lblInfo.Height : rc.Height -= lblInfo.Height
    If pnlButtons.Visible Then rc.Height -= pnlButtons.Height
    ' At least 1 pixel, so a collapsed control still gives a valid rectangle.
    Dim nSide As Integer = Math.Max(1, Math.Min(rc.Width, rc.Height))
    Return New Rectangle(rc.X + (rc.Width - nSide) \ 2, rc.Y + (rc.Height - nSide) \ 2, nSide, nSide)
  End Function

  ''' <summary> 盤上の点 (1..SZ) の中心のピクセル </summary>
  Private Function PointToPixel(ByVal rc As Rectangle, ByVal pt As Point) As Point
    ' SZ + 1 cells across leaves one cell of margin on each side; example: SZ 19 and width 400
    ' give cell 20, point 1 at 20 px and point 19 at 380 px.
    Dim sCell As Single = rc.Width / CSng(m_Kifu.SZ + 1)
    Return New Point(CInt(rc.X + sCell * pt.X), CInt(rc.Y + sCell * pt.Y))
  End Function

  ''' <summary> ピクセルに一番近い盤上の点。盤の外なら Point.Empty </summary>
  Private Function PixelToPoint(ByVal rc As Rectangle, ByVal px As Point) As Point
    Dim sCell As Single = rc.Width / CSng(m_Kifu.SZ + 1)
    ' Rounds to the nearest point; Math.Round sends halves to even, so with cell 20 a click at 30
    ' px (1.5) gives 2 and one at 50 px (2.5) gives 2.
    Dim x As Integer = CInt(Math.Round((px.X - rc.X) / sCell))
    Dim y As Integer = CInt(Math.Round((px.Y - rc.Y) / sCell))
    If x < 1 OrElse y < 1 OrElse x > m_Kifu.SZ OrElse y > m_Kifu.SZ Then Return Point.Empty
    Return New Point(x, y)
  End Function

  Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
    MyBase.OnPaint(e)
    ' The info text is refreshed on every paint, so any Invalidate also updates the label.
    lblInfo.Text = InfoText()
    DrawBoard(e.Graphics, BoardRect(ClientRectangle))
  End Sub

  ''' <summary> 対局者、手数、アゲハマ、結果 (計算中は地の計算) </summary>
  Private Function InfoText() As String
    ' The move number excludes placements (MoveCount), and each prisoner count is given under the
    ' colour of the side that captured.
    Dim str As String = String.Format("黒:{0}  白:{1}  {2}手  アゲハマ 黒{3} 白{4}", _
      m_Kifu.PB, m_Kifu.PW, MoveCount(m_Kifu.ShowCnt), m_Kifu.Agehama(StoneColor.WHITE), m_Kifu.Agehama(StoneColor.BLACK))
    ' Count result first, then a recorded result, then whose turn it is.
    If m_bCalc Then
      str &= "  計算 " & CalcResult()
    ElseIf Not String.IsNullOrEmpty(m_Kifu.RE) Then
      str &= "  結果 " & m_Kifu.RE
    ElseIf IsPlaying Then
      str &= IIf(CanMove, "  あなたの番です", "  相手の番です")
    End If
    Return str
  End Function

  ''' <summary> 最初の n 個の中の着手の数 (石配置は数えない) </summary>
  Private Function MoveCount(ByVal n As Integer) As Integer
    Dim nMove As Integer = 0
    For i As Integer = 0 To n - 1
      If m_Kifu.TESU(i).MoveType <> StoneMoveType.PLACE Then nMove += 1
    Next
    Return nMove
  End Function

  Private Sub DrawBoard(ByVal g As Graphics, ByVal rc As Rectangle)
    Dim bTry As Boolean = SetMode
    Dim nSZ As Integer = m_Kifu.SZ
    Dim sCell As Single = rc.Width / CSng(nSZ + 1)
    ' 対局・講義をしていない対局盤・受信盤・サムネイルは非アクティブの色で描く (見本盤は Design 側で切り替える)
    Dim bActive As Boolean = bTry OrElse InGame OrElse InLecture OrElse Not (Passive OrElse IconMode OrElse Mode = Mode.Game)

    '--- 盤
    If Design.GetImageUse(bTry) Then
      ' Falls back to the built-in goban image when Design gives no image.
      g.DrawImage(If(Design.GetImage(bTry), My.Resources.goban), rc)
    Else
      g.FillRectangle(Design.GetBrushGoban(bTry), rc)
    End If

    '--- 線と星
    Dim pen As Pen = IIf(bActive, Design.GetPenActive(bTry), Design.GetPenInactive(bTry))
    Dim brush As Brush = IIf(bActive, Design.GetBrushActive(bTry), Design.GetBrushInactive(bTry))
    For i As Integer = 1 To nSZ
      g.DrawLine(pen, PointToPixel(rc, New Point(1, i)), PointToPixel(rc, New Point(nSZ, i)))
      g.DrawLine(pen, PointToPixel(rc, New Point(i, 1)), PointToPixel(rc, New Point(i, nSZ)))
    Next
    ' Star points are drawn only for 9, 13 and 19 lines; nRow entries are read from row nRow of
    ' GetStarArray's table.
    If nSZ = 9 OrElse nSZ = 13 OrElse nSZ = 19 Then
      Dim stars(,) As Point = m_Kifu.GetStarArray()
      Dim nRow As Integer = IIf(nSZ = 19, 9, 5)
      For i As Integer = 0 To nRow - 1
        Dim p As Point = PointToPixel(rc, stars(nRow, i))
        ' At least 1.5 px, so stars stay visible on small boards.
        Dim r As Single = Math.Max(1.5F, sCell / 10)
        g.FillEllipse(brush, p.X - r, p.Y - r, r * 2, r * 2)
      Next
    End If

    ' Text is 45% of a cell, at least 5 px.
    Dim fnt As New Font(Me.Font.FontFamily, Math.Max(5.0F, sCell * 0.45F), FontStyle.Bold, GraphicsUnit.Pixel)
    Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}

    '--- 石、番号、最後の手
    Dim nCell As Integer = Math.Max(1, CInt(sCell))
    Dim bNumber As Boolean = Mode = Mode.Lecture AndAlso Not IconMode
    Dim nMove As Integer = 0
    ' nMove is counted before the IsOnboard skip, so passes still advance the numbering.
    For i As Integer = 0 To m_Kifu.ShowCnt - 1
      Dim st As Stone = m_Kifu.TESU(i)
      If st.MoveType <> StoneMoveType.PLACE Then nMove += 1
      If Not st.IsOnboard() Then Continue For
      Dim p As Point = PointToPixel(rc, st.Cord)
      Dim rcStone As New Rectangle(p.X - nCell \ 2, p.Y - nCell \ 2, nCell, nCell)
      g.DrawImage(Design.GetStoneImage(st.Color, nSZ, nCell, bTry), rcStone)

      ' Marked as last only when the final shown entry is a real move, so nothing is marked after
      ' a pass.
      Dim bLast As Boolean = (i = m_Kifu.ShowCnt - 1) AndAlso st.MoveType = StoneMoveType.MOVE
      ' Numbers restart after StoneNoFrom: with 10, the 12th move shows "2" and earlier moves show
      ' no number; the last move takes the current-move brush.
      If bNumber AndAlso st.MoveType = StoneMoveType.MOVE AndAlso nMove > StoneNoFrom Then
        Dim brNo As Brush = IIf(bLast, Design.GetBrushLabelCurMove(bTry), IIf(st.Color = StoneColor.BLACK, Design.GetBrushLabelNumberB(bTry), Design.GetBrushLabelNumberW(bTry)))
        g.DrawString((nMove - StoneNoFrom).ToString(), fnt, brNo, rcStone, sf)
      ElseIf bLast Then
        g.DrawString(Design.SYMBOL_NOW, fnt, Design.GetBrushLabelCurMove(bTry), rcStone, sf)
      End If
    Next

    '--- 次の手の候補 (変化があるとき)
    If Not IsPlaying AndAlso Not Passive AndAlso Not IconMode Then
      Dim lstNext As List(Of Stone) = m_Kifu.GetChidren()
      If lstNext.Count > 1 Then
        For Each st As Stone In lstNext
          If st.MoveType = StoneMoveType.MOVE AndAlso Not m_Kifu.IsOnboard(st.Cord) Then
            DrawMark(g, rc, st.Cord, st.SEQ, fnt, Design.GetBrushLabelNextMove(bTry), bTry)
          End If
        Next
      End If
    End If

    '--- 計算: 地と死に石
    If m_bCalc Then
      ' Territory marks use fixed black and white brushes, not Design's.
      Dim area(,) As Integer = GetTerritory()
      For x As Integer = 1 To nSZ
        For y As Integer = 1 To nSZ
          If area(x, y) <> 0 Then
            Dim p As Point = PointToPixel(rc, New Point(x, y))
            g.DrawString(Design.SYMBOL_LIVE, fnt, If(area(x, y) = 1, Brushes.Black, Brushes.White), New RectangleF(p.X - sCell / 2, p.Y - sCell / 2, sCell, sCell), sf)
          End If
        Next
      Next
      For Each pt As Point In m_lstDead
        Dim p As Point = PointToPixel(rc, pt)
        g.DrawString(Design.SYMBOL_DEAD, fnt, Design.GetBrushLabelCurMove(bTry), New RectangleF(p.X - sCell / 2, p.Y - sCell / 2, sCell, sCell), sf)
      Next
    End If

    '--- ラベル
    For x As Integer = 1 To nSZ
      For y As Integer = 1 To nSZ
        If m_Labels(x, y) <> 0 Then
          DrawMark(g, rc, New Point(x, y), Chr(m_Labels(x, y)), fnt, Design.GetBrushLabelLecture(bTry), bTry)
        End If
      Next
    Next
    ' The font is rebuilt and disposed on every draw because its size follows the cell size.
    fnt.Dispose()
  End Sub

  ''' <summary> 文字を点の上に描く。石のない所は線を消してから描く </summary>
  Private Sub DrawMark(ByVal g As Graphics, ByVal rc As Rectangle, ByVal pt As Point, ByVal strMark As String, ByVal fnt As Font, ByVal brush As Brush, ByVal bTry As Boolean)
    Dim sCell As Single = rc.Width / CSng(m_Kifu.SZ + 1)
    Dim p As Point = PointToPixel(rc, pt)
    Dim rcMark As New RectangleF(p.X - sCell / 2, p.Y - sCell / 2, sCell, sCell)
    ' On an empty point, a square of 2/3 cell is filled with the board brush to hide the lines
    ' under the mark.
    If Not m_Kifu.IsOnboard(pt) Then
      g.FillRectangle(Design.GetBrushGoban(bTry), p.X - sCell / 3, p.Y - sCell / 3, sCell * 2 / 3, sCell * 2 / 3)
    End If
    g.DrawString(strMark, fnt, brush, rcMark, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
  End Sub
#End Region

End Class
