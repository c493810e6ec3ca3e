Imports WinsockCtrl
Imports GobanCtrl
Imports dravolia.common
Imports dravolia.My.Resources

''' <summary>
''' Teacher's main classroom form. It listens for student connections and keeps one grid row, one
''' Goban and one frmInteractive per student. It polls every connection on tmSocket, dispatches what
''' arrives and runs the video conference. m_lstStudent, the grdStu rows and m_lstGoban are indexed
''' in parallel, so a grid row index also selects the student and the board. Any code that adds
''' students must keep all three in the same order.
''' </summary>
Public Class frmMainTea
    Inherits frmBase

    ''' <summary>
    ''' Class, own teacher record and student roster in their StandAloneData form. They must be set
    ''' before the form loads, because Load converts the teacher and students and reads the class
    ''' fields directly.
    ''' </summary>
    Public m_ClassS As StandAloneData.Cls           '授業情報
    Public m_TeacherS As StandAloneData.User        '講師(複数教師対応：自分の情報)
    ''' <summary>
    ''' Kept alongside m_lstStudent. tmSocket_Tick picks m_lstStudentS(idx) with the index it found
    ''' in m_lstStudent, so both lists must hold the students in the same order.
    ''' </summary>
    Public m_lstStudentS As List(Of StandAloneData.User)	'学生一覧

    ''' <summary>
    ''' Converted copies used at run time. m_Teacher.Id is the sender field of every outgoing
    ''' message, and m_Teacher.ConfUser is only filled by tmVideo_Tick.
    ''' </summary>
    Private m_Teacher As New data.model.InfoUser
    Private m_lstStudent As New List(Of data.model.InfoUser)
    ''' <summary>
    ''' One Goban per student, appended by AddStudent in row order and laid out on pnlGoban by
    ''' ResetPanelTable.
    ''' </summary>
    Private m_lstGoban As New List(Of GobanCtrl.Goban)
    Private m_Conference As New Conference
    ''' <summary>
    ''' Video client ids, in the order their connect messages arrive through WndProc. A student's
    ''' camera number is the 1-based position of its ConfUser.id in this list.
    ''' </summary>
    Private m_lstUserId As New List(Of Integer)
    ''' <summary>
    ''' Shared by every instance of the form. ConnectionRequest adds each accepted socket's stream,
    ''' tmSocket_Tick reads and prunes it, and FormClosing closes every socket and empties it.
    ''' </summary>
    Private Shared s_lstStream As New List(Of BaseStream)   'シングルトンにすること！副作用あり

    Private Sub frmMainTea_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Starts listening on PORT_COMM before anything else. Then it builds the converted user
    ''' objects, fills the header labels, adds one grid row and board per roster student (all
    ''' offline at start) and prepares the chat list and board layout. No received data is handled
    ''' here; tmSocket is only enabled later by tmVideo_Tick.
    ''' </summary>
    Private Sub frmMainTeacher_Load(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                Handles MyBase.Load
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        ListenSocket.LocalPort = Constant.PORT_COMM
        ListenSocket.Listen()

        '授業情報、講師の設定
        m_Teacher = StandAloneData.Convert( _
                    m_TeacherS)
        m_lstStudent = StandAloneData.Convert( _
                    m_lstStudentS)
        ' Must run before any tab drawing or blinking, because tmMessage_Tick and
        ' tabClass_SelectedIndexChanged index into the Boolean list it stores in tabClass.Tag.
        InitTabTag()

        frmBase.NowClass = m_ClassS
        '画面の上部エリア
        Me.Text = Resource.SystemName & " Ver" & System.Windows.Forms.Application.ProductVersion & Constant.SEP & m_ClassS.strID & _
            Space(1) & m_ClassS.strName
        lblClassIdV.Text = m_ClassS.strID
        lblClassNameV.Text = m_ClassS.strName
        lblTeacherV.Text = m_Teacher.FullName
        Me.Text += Constant.SEP & m_TeacherS.strFullName
        lblTeacherV.Text += "(" & m_TeacherS.strRank & ")"
        lblLanguageV.Text = m_ClassS.strLang
        lblRankV.Text = m_ClassS.strRank
        ' The timetable arrives as one string with full-width bar separators; each separator
        ' becomes a line break so the label shows one slot per line.
        lblTimeTableV.Text = m_ClassS.strTimeTable.Replace("｜", vbCrLf)
        ' Takes the eight characters starting at index 3 of the class ID and formats them for
        ' display. A class ID shorter than eleven characters makes Substring throw.
        lblOpenDateV.Text = common.TimeUtil.ToDateString(m_ClassS.strID.Substring(3, 8))

        '学生一覧（グリッド）の表示
        grdStu.Rows.Clear()
        ' Every roster row starts with bOnline False. A student only turns online when
        ' DoStudentEntry handles its first accepted message.
        For Idx As Integer = 0 To m_lstStudent.Count - 1
            AddStudent(Idx, m_lstStudent(Idx), False)
        Next

        ResetChatList()
        '碁盤の設定
        ResetPanelTable()

        'TestButtonの設定
        If Constant.USERTYPE = Constant.USER.HIBRID AndAlso Constant.HIDE_TESTBTN = False Then
            ' The button that toggles pnlServer is shown only for the HIBRID user type, and only
            ' when HIDE_TESTBTN is off.
            btnServer.Visible = True
        End If

        'VideoChat
        m_Conference.InitServer(Text, pnlServer)
        ' The license key must be set on the sender control before it is asked for its device
        ' count, which is then stored on PanelVedio.
        AxVideoChatSender1.LicenseKey = Constant.LICENSEKEY
        PanelVedio.VedioDeviceCount = AxVideoChatSender1.GetVideoDeviceCount()
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Both tab controls are owner-drawn through the same TabControl_DrawItem. For tabClass this is
    ''' what makes the message tab's blink flag visible.
    ''' </summary>
    Private Sub tabStu_DrawItem(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.DrawItemEventArgs _
                                ) Handles tabStu.DrawItem
        Me.TabControl_DrawItem(sender, e)
    End Sub

    Private Sub tabClass_DrawItem(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.DrawItemEventArgs _
                                  ) Handles tabClass.DrawItem
        Me.TabControl_DrawItem(sender, e)
    End Sub

    ''' <summary>
    ''' Close still goes through FormClosing, so the teacher is asked to confirm before anything is
    ''' torn down.
    ''' </summary>
    Private Sub btnLeave_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs _
                               ) Handles btnLeave.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reuses the lecture window that GetSubWinOfLecture returns: it is restored from minimized and
    ''' brought to the front instead of opening another. A new window gets the live student list and
    ''' the teacher object, and AddSubWin registers it so later lookups, including lecture requests
    ''' from students, find it.
    ''' </summary>
    Private Sub btnLecture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLecture.Click
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Dim winLect As dlgLecture

        Dim ChildCdr As dlgLecture = GetSubWinOfLecture()

        If ChildCdr IsNot Nothing Then
            If ChildCdr.WindowState = FormWindowState.Minimized Then
                ChildCdr.WindowState = FormWindowState.Normal
            End If
            ChildCdr.TopLevel = True
            ChildCdr.Activate()
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If
        winLect = New dlgLecture
        winLect.Students = m_lstStudent
        winLect.Teacher = Me.m_Teacher
        winLect.Show()

        AddSubWin(winLect)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    Private Sub frmMainTeacher_Resize(ByVal sender As Object, _
                                      ByVal e As System.EventArgs _
                                      ) Handles MyBase.Resize
        ' Skipped while minimized, so the right panel keeps its last width instead of being sized
        ' against the minimized form. Otherwise it tracks HWRATIO of the form width.
        If Me.WindowState() <> FormWindowState.Minimized Then
            pnlRight.Width = CInt(Me.Width * Constant.HWRATIO)
        End If
    End Sub

    ''' <summary>
    ''' Handles every action column of the student grid. The row index selects the student in
    ''' m_lstStudent and, for the game and detail columns, the board in m_lstGoban, relying on the
    ''' parallel-list order. Clicks that DataGridView_CellClick rejects are ignored.
    ''' </summary>
    Private Sub grdStu_CellClick(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.DataGridViewCellEventArgs _
                                 ) Handles grdStu.CellClick
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        If DataGridView_CellClick(sender, e) = False Then
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If

        Dim Student As data.model.InfoUser = m_lstStudent(e.RowIndex)
        Select Case sender.Columns(e.ColumnIndex).Name
            ' Only an online student is sent anything. The local Attention flag is flipped first,
            ' then an ATN message carrying just receiver, sender, timestamp and type goes to that
            ' student. tmAttention_Tick shows the new state on its next tick.
            Case "colAttention"
                '状態がオンラインの時だけスターターコマンドを発行する
                If Student.IsOnline Then
                    '遠隔操作依頼の状態の反転
                    Student.Attention = Not Student.Attention

                    '学生に遠隔操作依頼を送信
                    Dim TransDataAtten As TransData = New TransData(Student.BaseStream, True)
                    TransDataAtten.SetFieldReceiver(Student.Id)
                    TransDataAtten.SetFieldSender(m_Teacher.Id)
                    TransDataAtten.SetFieldTmstmp()
                    TransDataAtten.SetFieldType(DataType.ATN)
                    DataSend(TransDataAtten)
                End If
            Case "colLecture"
                ' The checkbox cell and the student's Lecture flag are flipped independently, so
                ' they stay in step only because AddStudent sets both to True.
                grdStu.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not grdStu.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                m_lstStudent(e.RowIndex).Lecture = Not m_lstStudent(e.RowIndex).Lecture
            ' The Kento blink flag is cleared on any click, even for an offline student, but the
            ' student's frmInteractive is shown only while the student is online.
            Case "colKento"
                Student.Kento = False
                If Student.IsOnline Then
                    Dim frmInteractive As frmInteractive = Student.KentoGoban
                    frmInteractive.Show()
                    If frmInteractive.WindowState = FormWindowState.Minimized Then
                        frmInteractive.WindowState = FormWindowState.Normal
                    End If
                    frmInteractive.TopLevel = True
                    frmInteractive.Activate()
                End If

            Case "colGame"
                ' This column toggles: a running game on the row's board is ended after
                ' confirmation, otherwise a new game is started.
                Dim Goban As GobanCtrl.Goban = m_lstGoban(e.RowIndex)
                If Goban.InGame Then
                    Dim dlgConf = New dlgConfirm
                    dlgConf.Msg = Resource.frmMainTea_dlgConfirm_Terminate

                    If dlgConf.ShowDialog() = DialogResult.OK Then
                        ' After confirmation the game is closed locally, the student is sent a
                        ' GameOver of type RS with result NA, and the icon is repainted. If a play
                        ' window is linked to this board, it reloads the board to show the ended
                        ' game.
                        Goban.CloseGame()
                        Me.GtpGameOver(e.RowIndex, GobanCtrl.Over.RS, Constant.NA)
                        Goban.Refresh()

                        Dim moveGoban As GobanCtrl.Goban = GetPlayGoban(Goban)
                        If moveGoban IsNot Nothing Then
                            Dim winPlay As dlgPlayGame = GetSubWinOfPlayGame()
                            If winPlay IsNot Nothing Then
                                winPlay.LoadGoban(Goban)
                                If winPlay.WindowState = FormWindowState.Minimized Then
                                    winPlay.WindowState = FormWindowState.Normal
                                End If
                                winPlay.TopLevel = True
                                winPlay.Activate()
                            End If
                        End If
                    End If
                Else
                    If Student.IsOnline Then   '状態がオンラインの時だけゲーム開始操作可能にする
                        Dim Student_ As data.model.InfoUser = m_lstStudent(e.RowIndex)
                        ' The kifu path is built from the class ID and the student ID.
                        ' GtpGameStart notifies the student only when StartGame reports success,
                        ' and the board panel is repainted either way.
                        Dim StrKifu As String = Util.GetKifuPath(m_ClassS.strID, Student_.Id)
                        Goban.OpName = Student_.FullName
                        Goban.MyName = m_TeacherS.strFullName
                        Dim GameStarted As Boolean = Goban.StartGame(m_ClassS.strID, m_ClassS.strName, m_Teacher.Id, m_Teacher.FullName, m_Teacher.Rank, _
                                                                     Student_.Id, Student_.FullName, Student_.Rank, StrKifu)
                        If GameStarted Then
                            Me.GtpGameStart(e.RowIndex, True)
                        End If
                        pnlGoban.Refresh()
                    End If
                End If

            ' Opens the detail dialog modally. It returns a KifuFile and the column the teacher
            ' chose there; the column decides whether the file goes to the lecture window, to the
            ' student's frmInteractive, or restarts a game on this row's board. No file means
            ' nothing happens.
            Case "colDetail"
                Dim StuDetailForm = New dlgStuDetail
                Dim Goban As GobanCtrl.Goban = m_lstGoban(e.RowIndex)
                StuDetailForm.Student = m_lstStudent(e.RowIndex)
                StuDetailForm.Ingame = Goban.InGame

                StuDetailForm.ShowDialog()
                If StuDetailForm.KifuFile Is Nothing Then
                    '何もしない
                Else
                    Select Case StuDetailForm.ColumName
                        Case "colLecture"
                            Dim ChildCdr As dlgLecture = GetSubWinOfLecture()

                            ' Same reuse rule as btnLecture_Click, but here the chosen file is
                            ' loaded into the existing lecture window. The Return leaves the whole
                            ' click handler, so its exit trace is written first.
                            If ChildCdr IsNot Nothing Then
                                ChildCdr.KifuFile = StuDetailForm.KifuFile.SourceFile
                                If ChildCdr.WindowState = FormWindowState.Minimized Then
                                    ChildCdr.WindowState = FormWindowState.Normal
                                End If
                                ChildCdr.TopLevel = True
                                ChildCdr.Activate()
                                Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
                                Return
                            End If

                            Dim winLect As New dlgLecture
                            winLect.Students = m_lstStudent
                            winLect.Teacher = Me.m_Teacher
                            winLect.KifuFile = StuDetailForm.KifuFile.SourceFile
                            winLect.Show()
                            AddSubWin(winLect)

                        Case "colKento"
                            Student.Kento = False
                            Dim frmInteractive As frmInteractive = Student.KentoGoban
                            frmInteractive.KifuFile = StuDetailForm.KifuFile.SourceFile
                            frmInteractive.Show()
                            If frmInteractive.WindowState = FormWindowState.Minimized Then
                                frmInteractive.WindowState = FormWindowState.Normal
                            End If
                            frmInteractive.TopLevel = True
                            frmInteractive.Activate()


                        Case "colPlay"
                            ' The roster may have changed while the modal dialog was open. So the
                            ' row must still exist and hold the same student, who must be online
                            ' with no game running, before RestartGame loads the saved kifu and
                            ' GtpGameStart sends it.
                            If m_lstStudent.Count > e.RowIndex Then
                                Dim Student2 As data.model.InfoUser = m_lstStudent(e.RowIndex)
                                If StuDetailForm.Student.Id.Equals(Student2.Id) AndAlso (Student2.IsOnline And Not Goban.InGame) Then
                                    Goban.OpName = Student2.FullName
                                    Goban.MyName = m_Teacher.FullName
                                    Goban.RestartGame(StuDetailForm.KifuFile)
                                    Me.GtpGameStart(e.RowIndex, True)
                                End If
                            End If

                    End Select

                End If

        End Select

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Wired to every board's IconDoubleClick in AddStudent, and also reached through
    ''' RaiseDoubleClick from GtpGameStart. A board without a KifuPath has never had a game, so only
    ''' a message is shown. Otherwise the play window from GetSubWinOfPlayGame is reused or a new
    ''' one is created, and either way it is loaded with the clicked board.
    ''' </summary>
    Private Sub gbnIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim _goban As GobanCtrl.Goban = CType(sender, GobanCtrl.Goban)

        If _goban.KifuPath Is Nothing Then
            Dim dlg As New dlgOK
            dlg.Msg = Resource.frmMainTea_dlgOK_NoneGame
            dlg.ShowDialog()
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If

        Dim ChildCdr As dlgPlayGame = GetSubWinOfPlayGame()

        If ChildCdr IsNot Nothing Then
            If ChildCdr.WindowState = FormWindowState.Minimized Then
                ChildCdr.WindowState = FormWindowState.Normal
            End If
            ChildCdr.TopLevel = True
            ChildCdr.Activate()
            ' A reused window is activated and then loaded. A new one is shown first, then loaded,
            ' then registered with AddSubWin so GetSubWinOfPlayGame finds it next time.
            ChildCdr.LoadGoban(_goban)
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If

        Dim winPlay As New dlgPlayGame
        winPlay.Show()
        winPlay.LoadGoban(_goban)
        AddSubWin(winPlay)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Cancelling the confirmation cancels the close and leaves everything running. On OK, teardown
    ''' runs from student windows to network to video. Each student's frmInteractive that is not
    ''' disposed is closed, every accepted socket is closed and the shared list emptied, then the
    ''' listening socket, the video receiver and sender, and the conference server are stopped.
    ''' </summary>
    Private Sub frmMainTea_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim dlg As New dlgConfirm
        dlg.Msg = Resource.frmMainTea_dlgConfirm_Leave

        If dlg.ShowDialog() <> DialogResult.OK Then
            e.Cancel = True
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If

        For Each stu As data.model.InfoUser In m_lstStudent
            Dim frmInteractive As frmInteractive = stu.KentoGoban
            If frmInteractive IsNot Nothing AndAlso Not frmInteractive.IsDisposed Then
                frmInteractive.Close()
            End If
        Next

        ' The list is cleared after the loop rather than inside it, so s_lstStream is not changed
        ' while For Each enumerates it.
        For Each bs As BaseStream In s_lstStream
            bs.ConnectSocket.Close()
        Next
        s_lstStream.Clear()
        Log.TraceLog("1")
        ListenSocket.Close()
        Log.TraceLog("2")
        pnlStuVideo.StopVedioReceiver()
        pnlTeaVideo.StopVedioSender()
        m_Conference.UnInitServer()

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '指定された学生または全員にメッセージを送信する
    '
    '指定された学生へ　　：学生にチャットを送り、講師の画面のメッセージ欄にも共に記載する
    '全員へのメッセージ　：講師に届かせない
    '===========================================================================
    Private Sub btnSend_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs _
                              ) Handles btnSend.Click
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        ' The input box is emptied before the empty check, so a message of only spaces is
        ' discarded and the box is still cleared.
        Dim strMessage As String = txtSendMessage.Text.Trim()

        txtSendMessage.Text = ""
        If strMessage.Equals(String.Empty) Then
            '未入力でSend指定された場合は何もしない
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If

        Dim user As data.model.InfoUser
        Dim TransDataMsg As TransDataChat
        ' Combo index 0 is the All entry, and index n maps to cmbStudent.Tag(n - 1), the online
        ' list built by ResetChatList. For example, index 2 sends to Tag(1). An index below 1,
        ' including -1 when nothing is selected, sends one CHT to each online student.
        If cmbStudent.SelectedIndex < 1 Then
            For idx As Integer = 0 To cmbStudent.Tag.Count - 1
                user = cmbStudent.Tag(idx)
                TransDataMsg = New TransDataChat(user.BaseStream, True)
                TransDataMsg.SetFieldReceiver(user.Id)
                TransDataMsg.SetFieldSender(m_Teacher.Id)
                TransDataMsg.SetFieldTmstmp()
                TransDataMsg.SetFieldType(DataType.CHT)
                TransDataMsg.SetMessage(strMessage)
                DataSend(TransDataMsg)
            Next

            ' The logged line names All as the recipient for a broadcast, or the chosen student's
            ' full name otherwise. It is appended to the message box, which is scrolled to its
            ' end, and written to the chat log.
            strMessage = Log.FormatMessage(m_Teacher.FullName & " ▶ " & Resource.frmMainTea_rtxMessage_All, strMessage)
        Else
            user = cmbStudent.Tag(cmbStudent.SelectedIndex - 1)
            TransDataMsg = New TransDataChat(user.BaseStream, True)
            TransDataMsg.SetFieldReceiver(user.Id)
            TransDataMsg.SetFieldSender(m_Teacher.Id)
            TransDataMsg.SetFieldTmstmp()
            TransDataMsg.SetFieldType(DataType.CHT)
            TransDataMsg.SetMessage(strMessage)
            DataSend(TransDataMsg)

            strMessage = Log.FormatMessage(m_Teacher.FullName & " ▶ " & user.FullName, strMessage)
        End If

        rtxMessage.AppendText(strMessage)
        rtxMessage.SelectionStart = rtxMessage.Text.Length
        rtxMessage.ScrollToCaret()
        Log.ChatLog(strMessage)

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '1秒毎処理
    '===========================================================================
    Private Sub tmClock_Tick(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs _
                             ) Handles tmClock.Tick
        ' Runs every second. Besides the clock, it recomputes camera numbers, so the grid follows
        ' video connects and disconnects within about a tick.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        lblDateTime.Text = TimeUtil.getShowTime()

        '学生一覧グリッドContorl上にカメラの番号を設定していく
        SetCameraNumber()
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '200ミリ秒毎処理
    '受信内容を見て、処理を分ける
    '===========================================================================
    Private Sub tmSocket_Tick(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs _
                              ) Handles tmSocket.Tick
        ' Polls every stream in two passes. The first pass parses one message per stream per tick.
        ' On a stream with no student, that message is the login: it must pass LeagalCheck and
        ' come from a roster ID. The student then gets its STT data, is registered by
        ' DoStudentEntry and, when a conference user is available, is sent a CNF. An accepted
        ' message resets the idle count and a tick without data raises it. The second pass drops
        ' idle streams.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        For Each stream As BaseStream In s_lstStream
            Dim d As TransData = stream.ParserData    '受信データを解析
            If d IsNot Nothing Then
                ' A stream with no linked student has not been accepted yet.
                If stream.Student Is Nothing Then
                    If LeagalCheck(d) = False Then
                        ' A rejected stream's socket is closed, but the stream stays in
                        ' s_lstStream. Its idle count keeps growing until the cleanup pass below
                        ' removes it.
                        stream.ConnectSocket.Close()    '定員オーバー
                        stream.IdleCycle += 1
                        Continue For
                    End If

                    Dim bFound As Boolean = False
                    For idx As Integer = 0 To m_lstStudent.Count - 1
                        If d.GetFieldSender.Equals(m_lstStudent(idx).Id) Then
                            '学生情報通知
                            Dim TransDataInit As TransDataSet = New TransDataSet(stream, True)
                            TransDataInit.SetFieldReceiver(d.GetFieldSender)
                            TransDataInit.SetFieldSender(m_Teacher.Id)
                            TransDataInit.SetFieldTmstmp()
                            TransDataInit.SetFieldType(DataType.STT)
                            ' Uses the same idx in m_lstStudentS as in m_lstStudent, so the STT
                            ' data describes the matching student only while both lists keep one
                            ' order.
                            TransDataInit.SetData(m_lstStudentS(idx), m_TeacherS, m_ClassS)
                            DataSend(TransDataInit)

                            bFound = True
                            Exit For
                        End If
                    Next

                    If bFound = False Then
                        stream.ConnectSocket.Close()    '部外者
                        stream.IdleCycle += 1
                        Continue For
                    End If

                    '学生情報登録処理
                    DoStudentEntry(d)

                    ' DoStudentEntry has just linked stream.Student, so it can be read here. The
                    ' CNF needs m_Teacher.ConfUser, which tmVideo_Tick sets before it enables this
                    ' timer.
                    stream.Student.ConfUser = m_Conference.FetchConfUser(stream.Student)
                    If stream.Student.ConfUser IsNot Nothing Then
                        Dim conf As New TransDataConf(stream, True)
                        conf.SetFieldReceiver(stream.Student.Id)
                        conf.SetFieldSender(m_Teacher.Id)
                        conf.SetFieldTmstmp()
                        conf.SetFieldType(DataType.CNF)
                        conf.SetData(m_Conference.ConfNumber,
                                     m_Teacher.ConfUser.id,
                                     stream.Student.ConfUser.id)
                        DataSend(conf)
                    End If
                End If

                ' The login message itself also goes through OnReceiveData like any later message.
                OnReceiveData(d)
                stream.IdleCycle = 0
            Else
                stream.IdleCycle += 1
            End If
        Next

        ' Removal is a separate index loop because items cannot be removed from s_lstStream inside
        ' the For Each above. A stream is dropped once IdleCycle exceeds MAX_IDLE_CYCLE and either
        ' it has a student, who is logged out through DoStudentLeave, or its socket is no longer
        ' connected. At 200 ms per tick, the limit is MAX_IDLE_CYCLE times 200 ms of silence.
        Dim i As Integer = 0
        While i < s_lstStream.Count
            Dim stream As BaseStream = s_lstStream.ElementAt(i)

            If stream.IdleCycle > Constant.MAX_IDLE_CYCLE AndAlso (stream.Student IsNot Nothing OrElse Not stream.ConnectSocket.IsConnected) Then
                If stream.Student IsNot Nothing Then DoStudentLeave(stream.Student.Id)
                s_lstStream.Remove(stream)
                ' Remove shifts the next item into position i, so i is stepped back before the
                ' increment and that position is checked again.
                i -= 1
            End If
            i += 1
        End While

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '不正受信でないかチェックする
    '   定員チェック
    '
    '受信データ　：チェック項目は転送データtmstmpのみ
    '
    '戻り値　　　：不正なデータの場合False
    '===========================================================================
    Private Function LeagalCheck(ByVal dt As TransData) As Boolean
        ' The seat check applies only when the message timestamp string sorts after LEGAL_DATE;
        ' earlier timestamps always pass. It counts online students and returns False as soon as
        ' the count reaches LEGAL_SEATS. With LEGAL_SEATS at 3 and three students online, the
        ' count hits 3 and the new connection is refused; with two online it is accepted.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim Ret As Boolean = True

        If dt.GetFieldTmstmp.CompareTo(Constant.LEGAL_DATE) > 0 Then
            '定員オーバーのチェック
            Dim iCnt As Integer = 0
            For Each stu As data.model.InfoUser In m_lstStudent
                If stu.IsOnline Then
                    iCnt += 1
                    If iCnt = Constant.LEGAL_SEATS Then
                        Ret = False
                        Exit For
                    End If
                End If
            Next
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return Ret
    End Function

    '===========================================================================
    '注目区域を設定された学生を点滅させる(1000ミリ秒毎処理)
    '===========================================================================
    Private Sub tmAttention_Tick(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs _
                                 ) Handles tmAttention.Tick
        ' Redraws the state columns of every row once per tick. The Static tickCount keeps
        ' counting between calls, and its parity drives the blink. On even ticks a flagged
        ' Attention or Kento cell gets COLOR_ATTENTION; on odd ticks it gets the colGame cell's
        ' background. So at one tick per second a flag blinks with a two-second period. Offline
        ' rows have these cells blanked.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Static tickCount As UInt64 = 0

        tickCount += 1

        For idx As Integer = 0 To m_lstStudent.Count - 1
            If m_lstStudent(idx).IsOnline Then
                If m_lstStudent(idx).Attention Then
                    grdStu.Rows(idx).Cells("colAttention").Value = Resource.frmMainTea_grdStu_ColAttnStop
                    If tickCount Mod 2 = 0 Then
                        grdStu.Rows(idx).Cells("colAttention").Style.BackColor = Constant.COLOR_ATTENTION
                        grdStu.Rows(idx).Cells("colAttention").Style.SelectionBackColor = Constant.COLOR_ATTENTION
                    Else
                        grdStu.Rows(idx).Cells("colAttention").Style.BackColor = grdStu.Rows(idx).Cells("colGame").Style.BackColor
                        grdStu.Rows(idx).Cells("colAttention").Style.SelectionBackColor = System.Drawing.SystemColors.Control
                    End If
                Else
                    grdStu.Rows(idx).Cells("colAttention").Value = Resource.frmMainTea_grdStu_ColAttnStart
                    grdStu.Rows(idx).Cells("colAttention").Style.BackColor = grdStu.Rows(idx).Cells("colGame").Style.BackColor
                    grdStu.Rows(idx).Cells("colAttention").Style.SelectionBackColor = System.Drawing.SystemColors.Control
                End If

                If m_lstStudent(idx).Kento Then
                    grdStu.Rows(idx).Cells("colKento").Value = Resource.frmMainTea_grdStu_ColKento
                    If tickCount Mod 2 = 0 Then
                        grdStu.Rows(idx).Cells("colKento").Style.BackColor = Constant.COLOR_ATTENTION
                        grdStu.Rows(idx).Cells("colKento").Style.SelectionBackColor = Constant.COLOR_ATTENTION
                    Else
                        grdStu.Rows(idx).Cells("colKento").Style.BackColor = grdStu.Rows(idx).Cells("colGame").Style.BackColor
                        grdStu.Rows(idx).Cells("colKento").Style.SelectionBackColor = System.Drawing.SystemColors.Control
                    End If
                Else
                    grdStu.Rows(idx).Cells("colKento").Value = Resource.frmMainTea_grdStu_ColKento
                    grdStu.Rows(idx).Cells("colKento").Style.BackColor = grdStu.Rows(idx).Cells("colGame").Style.BackColor
                    grdStu.Rows(idx).Cells("colKento").Style.SelectionBackColor = System.Drawing.SystemColors.Control
                End If
            Else
                grdStu.Rows(idx).Cells("colAttention").Value = ""
                grdStu.Rows(idx).Cells("colAttention").Style.BackColor = grdStu.Rows(idx).Cells("colGame").Style.BackColor
                grdStu.Rows(idx).Cells("colAttention").Style.SelectionBackColor = System.Drawing.SystemColors.Control

                grdStu.Rows(idx).Cells("colKento").Value = ""
                grdStu.Rows(idx).Cells("colKento").Style.BackColor = grdStu.Rows(idx).Cells("colGame").Style.BackColor
                grdStu.Rows(idx).Cells("colKento").Style.SelectionBackColor = System.Drawing.SystemColors.Control
            End If

            ' The game column follows the board, not the student. A running game offers
            ' termination even when the student is offline, while a new game is offered only to an
            ' online student.
            If m_lstGoban(idx).InGame Then
                grdStu.Rows(idx).Cells("colGame").Value = Resource.frmMainTea_grdStu_ColGameTermi
            Else
                If m_lstStudent(idx).IsOnline Then
                    grdStu.Rows(idx).Cells("colGame").Value = Resource.frmMainTea_grdStu_ColGameNew
                Else
                    grdStu.Rows(idx).Cells("colGame").Value = ""
                End If
            End If
        Next

        ' Board backgrounds: offline students get COLOR_OFFLINE. Online ones get COLOR_ATTENTION
        ' when CanMove is true and COLOR_ONLINE otherwise.
        For Each gban As GobanCtrl.Goban In m_lstGoban
            If gban.Student.IsOnline Then
                If gban.CanMove Then
                    gban.BackColor = Constant.COLOR_ATTENTION
                Else
                    gban.BackColor = Constant.COLOR_ONLINE
                End If
            Else
                gban.BackColor = Constant.COLOR_OFFLINE
            End If
        Next
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生のログインをリストに反映する
    '===========================================================================
    Private Sub DoStudentEntry(ByVal d As TransData)
        ' Called from tmSocket_Tick after the sender ID has matched a roster student, so
        ' GetStudent finds it. Student and stream are linked both ways and the flags cleared. The
        ' student's row then gets the online icon, its board the online colour, and the chat list
        ' is rebuilt. A student who reconnects during a game is resent the game start with
        ' bRaiseGoban False, so no play window is raised.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim student As data.model.InfoUser = GetStudent(d.GetFieldSender)

        student.Kento = False
        student.Attention = False
        student.BaseStream = d.BaseStream
        d.BaseStream.Student = student

        For idx As Integer = 0 To m_lstStudent.Count - 1
            Dim stu As data.model.InfoUser = m_lstStudent(idx)
            If stu.Equals(student) Then
                stu.Attention = False
                stu.Kento = False
                stu.BaseStream = d.BaseStream

                '資料に通信イメージを反映
                grdStu.Rows(idx).Cells("colAttendState").Value = My.Resources.Internet16
                m_lstGoban(idx).BackColor = Constant.COLOR_ONLINE
                ResetChatList()

                '対局中に再ログインした場合の処理
                If m_lstGoban(idx).InGame Then
                    Me.GtpGameStart(idx, False)
                End If

                Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
                Return
            End If
        Next

        ' If the student is not in m_lstStudent, it is appended with a new row and board, and the
        ' board panel is rebuilt to include it. AddStudent gets Count - 1, so the row and the
        ' appended board line up with the list.
        student.Attention = False
        student.Kento = False

        m_lstStudent.Add(student)
        AddStudent(m_lstStudent.Count - 1, student, True)
        ResetChatList()
        ResetPanelTable()

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生ログアウトの反映を行う
    '===========================================================================
    Private Sub DoStudentLeave(ByVal strUid As String)
        ' Marks the student's row and board offline and breaks the student/stream link in both
        ' directions. The socket is closed only if it is still connected. The stream entry itself
        ' is removed from s_lstStream by the caller, tmSocket_Tick.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim student As data.model.InfoUser = GetStudent(strUid)

        For idx As Integer = 0 To m_lstStudent.Count - 1
            Dim stu As data.model.InfoUser = m_lstStudent(idx)
            If stu.Equals(student) Then
                '資料に通信イメージを反映
                grdStu.Rows(idx).Cells("colAttendState").Value = My.Resources.InternetOff16
                m_lstGoban(idx).BackColor = Constant.COLOR_OFFLINE
                If stu.BaseStream IsNot Nothing Then
                    If stu.BaseStream.ConnectSocket.IsConnected Then
                        stu.BaseStream.ConnectSocket.Close()
                    End If
                    stu.BaseStream.Student = Nothing
                    stu.BaseStream = Nothing
                End If
                stu.Attention = False
                stu.Kento = False
                ResetChatList()
                Exit For
            End If
        Next

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生一覧コンボボックスを更新する
    '===========================================================================
    Private Sub ResetChatList()
        ' Rebuilds the recipient combo as the All entry followed by each online student, with the
        ' same students stored in order in cmbStudent.Tag. The previous choice is restored by
        ' matching the student object; if All was selected or that student is no longer online,
        ' index 0 is chosen. For example, with Tag holding P and Q and Q selected at index 2, once
        ' P goes offline Q is found at Tag(0) and index 1 is selected.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim lstStu As List(Of data.model.InfoUser) = New List(Of data.model.InfoUser)
        Dim stu As data.model.InfoUser

        Dim SelectStu As data.model.InfoUser = Nothing
        If cmbStudent.SelectedIndex > 0 Then
            SelectStu = cmbStudent.Tag(cmbStudent.SelectedIndex - 1)
        End If
        cmbStudent.Items.Clear()
        cmbStudent.Items.Add(Resource.frmMainTea_cmbStudent_All)

        For Each stu In m_lstStudent
            If stu.IsOnline Then
                cmbStudent.Items.Add(stu.FullName)
                lstStu.Add(stu)
            End If
        Next

        cmbStudent.Tag = lstStu

        Dim idx As Integer = 0
        If SelectStu IsNot Nothing Then
            For i As Integer = 0 To cmbStudent.Tag.Count - 1
                If SelectStu.Equals(cmbStudent.Tag(i)) Then
                    idx = i + 1
                    Exit For
                End If
            Next
        End If

        cmbStudent.SelectedIndex = idx
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生一覧Gridに1名を追加する
    '　今は一覧で使用していない項目も追加している。後で非表示の予定
    '
    '入力値　idx：表示位置のレコードNo.(0-)
    '　　　　obj：学生情報
    '　：bOnline：オンライン状態
    '===========================================================================
    Private Sub AddStudent(ByVal idx As Integer, ByVal obj As data.model.InfoUser, ByVal bOnline As Boolean)
        ' Inserts the row at idx when idx lies inside the grid and appends it otherwise. The
        ' board, however, is always appended to m_lstGoban, so idx must be the student's position
        ' at the end of the list, as both callers pass. Each student also gets its own
        ' frmInteractive in teacher mode, stored as KentoGoban, and both its Lecture flag and
        ' checkbox start True.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        If idx < grdStu.Rows.Count Then
            grdStu.Rows.Insert(idx, 1)
        Else
            grdStu.Rows.Add()
        End If
        grdStu.Rows(idx).Cells("colType").Value = obj.Type
        grdStu.Rows(idx).Cells("colID").Value = obj.Id
        grdStu.Rows(idx).Cells("colName").Value = obj.FullName
        ' Any Sex value other than "F" is shown as male.
        grdStu.Rows(idx).Cells("colGender").Value = IIf(obj.Sex.Equals("F"), Resource.Gender_Female, Resource.Gender_Male)
        grdStu.Rows(idx).Cells("colCountry").Value = obj.Country
        grdStu.Rows(idx).Cells("colRank").Value = obj.Rank

        grdStu.Rows(idx).Cells("colAttendState").Value = IIf(bOnline, My.Resources.Internet16, My.Resources.InternetOff16)

        grdStu.Rows(idx).Cells("colGame").Value = ""
        grdStu.Rows(idx).Cells("colKento").Value = ""

        grdStu.Rows(idx).Cells("colAttention").Value = ""
        grdStu.Rows(idx).Cells("colDetail").Value = Resource.frmMainTea_grdStu_ColDetail

        grdStu.Rows(idx).Cells("colLecture").Value = True

        Dim gban As New GobanCtrl.Goban
        ' Every board's icon double click leads to gbnIcon_DoubleClick, which opens or reloads the
        ' play window.
        AddHandler gban.IconDoubleClick, AddressOf gbnIcon_DoubleClick
        Dim frmInteractive As New frmInteractive(Nothing)
        frmInteractive.Teacher = m_Teacher
        frmInteractive.Student = obj
        frmInteractive.IsTeacher = True
        obj.KentoGoban = frmInteractive

        obj.Goban = gban
        obj.Lecture = True
        gban.IconMode = True
        gban.Mode = GobanCtrl.Mode.Game
        gban.Student = obj
        gban.Teacher = m_Teacher
        gban.Dock = DockStyle.Fill
        gban.BackColor = IIf(bOnline, Constant.COLOR_ONLINE, Constant.COLOR_OFFLINE)
        m_lstGoban.Add(gban)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '碁盤エリアをリセットして再配置
    '===========================================================================
    Private Sub ResetPanelTable()
        ' Rebuilds the board grid from m_lstGoban. Up to MaxColumn boards go in one row; beyond
        ' that the first MaxColumn fill the top row and the rest go under them starting at column
        ' 0. MaxColumn is MAX_CLASS_SEATS / 2 converted by CInt, which rounds halves to even: 10
        ' seats give 5 columns, 9 give 4. With 7 boards and 5 columns, boards 5 and 6 land at
        ' columns 0 and 1 of the second row.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim MaxColumn As Integer = CInt(Constant.MAX_CLASS_SEATS / 2)

        ' Counts, styles and controls are cleared first, so boards already in the panel are placed
        ' again at their new cells rather than kept in old ones.
        pnlGoban.ColumnCount = 0
        pnlGoban.RowCount = 0
        pnlGoban.ColumnStyles.Clear()

        pnlGoban.Controls.Clear()

        Dim width As Single
        If m_lstGoban.Count <= MaxColumn Then
            pnlGoban.ColumnCount = m_lstGoban.Count
            pnlGoban.RowCount = 1
            ' Each column gets 100 divided by the board count percent; for example, 4 boards give
            ' 25% each. With no boards the loop adds nothing.
            width = 100.0 / m_lstGoban.Count
            For idx As Integer = 0 To m_lstGoban.Count - 1
                pnlGoban.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, width))
                pnlGoban.Controls.Add(m_lstGoban(idx), idx, 0)
            Next
        Else
            pnlGoban.ColumnCount = MaxColumn
            pnlGoban.RowCount = 2
            width = 100.0 / m_lstGoban.Count
            For idx2 As Integer = 0 To MaxColumn - 1
                pnlGoban.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, width))
            Next
            For idx As Integer = 0 To m_lstGoban.Count - 1
                If idx < MaxColumn Then
                    pnlGoban.Controls.Add(m_lstGoban(idx), idx, 0)
                Else
                    pnlGoban.Controls.Add(m_lstGoban(idx), idx - MaxColumn, 1)
                End If
            Next
        End If
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信
    '===========================================================================
    Private Sub OnReceiveData(ByVal dt As TransData)
        ' Dispatches on the message type; any other type is ignored. The CHT, GTP and CNF handlers
        ' take derived parameter types, so the received object must actually be of that type or
        ' the implicit conversion throws at run time.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim Type As DataType = dt.GetFieldType()

        Select Case Type
            Case DataType.ACK
                OnReceiveAck(dt)                    '応答
            Case DataType.CHK
                OnReceiveChk(dt)                    '疎通確認
            Case DataType.ATN
                OnReceiveAtn(dt)                    '注目
            Case DataType.CHT
                OnReceiveCht(dt)                    'チャット
            Case DataType.GTP
                OnReceiveGtp(dt)                    'ゲーム
            Case DataType.CNF
                OnReceiveCnf(dt)
        End Select
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(応答)
    '===========================================================================
    Private Sub OnReceiveAck(ByVal dt As TransData)
        ' Only the newest pending GTP send is checked. It is dropped from ListGtpSnd when its
        ' timestamp equals the acknowledged one. An ACK for an older entry, or one arriving with
        ' the list empty, changes nothing.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        If dt.BaseStream.ListGtpSnd.Count > 0 Then
            Dim LastData As TransData = dt.BaseStream.ListGtpSnd.Last
            If LastData.GetFieldTmstmp.Equals(dt.GetFieldTmstmp) Then
                dt.BaseStream.ListGtpSnd.Remove(LastData)
            End If
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(疎通確認)
    '===========================================================================
    Private Sub OnReceiveChk(ByVal dt As TransData)
        ' A connectivity check from a student needs only an ACK reply, sent through DataSendAck.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub


    '===========================================================================
    '学生から受信(注目)
    '===========================================================================
    Private Sub OnReceiveAtn(ByVal dt As TransData)
        ' Flips the sender's Attention flag rather than setting it, so the student's request and
        ' the teacher's grid click toggle the same state. tmAttention_Tick shows the result.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        dt.BaseStream.Student.Attention = Not dt.BaseStream.Student.Attention

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(チャット)
    '===========================================================================
    Private Sub OnReceiveCht(ByVal dt As TransDataChat)
        ' Appends the student's message to the box and the chat log. When tab 1, the message tab,
        ' is not selected, tmMessage is started so that tab blinks until it is selected.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim strMsg As String = Log.FormatMessage(dt.BaseStream.Student.FullName, dt.GetMessage())

        rtxMessage.AppendText(strMsg)
        rtxMessage.SelectionStart = rtxMessage.Text.Length
        rtxMessage.ScrollToCaret()

        If tabClass.SelectedIndex <> 1 Then
            '他のタブ選択中かつ受信した場合はタブ文字を赤色に
            tmMessage.Enabled = True
        End If

        Log.ChatLog(strMsg)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    Private Sub OnReceiveCnf(ByVal dt As TransDataConf)
        ' Answers a student's conference request the same way as at login. A conference user is
        ' fetched for the student, and only when one is available is a CNF sent with the
        ' conference number and the teacher's and student's conference IDs.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim Stream As BaseStream = dt.BaseStream
        Stream.Student.ConfUser = m_Conference.FetchConfUser(Stream.Student)
        If Stream.Student.ConfUser IsNot Nothing Then
            Dim conf As New TransDataConf(Stream, True)
            conf.SetFieldReceiver(Stream.Student.Id)
            conf.SetFieldSender(m_Teacher.Id)
            conf.SetFieldTmstmp()
            conf.SetFieldType(DataType.CNF)
            conf.SetData(m_Conference.ConfNumber, m_Teacher.ConfUser.id, Stream.Student.ConfUser.id)

            DataSend(conf)
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲーム)
    '===========================================================================
    Private Sub OnReceiveGtp(ByVal dt As TransDataGtp)
        ' Dispatches on the GTP command. Each handler sends its own ACK, so a command not listed
        ' here gets no reply at all.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Select Case dt.GetCmd()
            Case GobanCtrl.Cmd.GameOver
                OnReceiveGtpGameOver(dt)            'ゲーム決着
            Case GobanCtrl.Cmd.Move
                OnReceiveGtpMove(dt)                '石移動
            Case GobanCtrl.Cmd.MoveBackReq
                OnReceiveGtpMoveBackReq(dt)         '取消依頼
            Case GobanCtrl.Cmd.MoveBack
                OnReceiveGtpMoveBack(dt)            '取消
            Case GobanCtrl.Cmd.LectureReq
                OnReceiveGtpLectureReq(dt)          '講義依頼
            Case GobanCtrl.Cmd.LectureQA
                OnReceiveGtpLectureQA(dt)           'QA
            Case GobanCtrl.Cmd.LectureQASync
                OnReceiveGtpLectureQASync(dt)       'QA同期
            Case GobanCtrl.Cmd.LectureQAEnd
                OnReceiveGtpLectureQAEnd(dt)        'QA終了
            Case GobanCtrl.Cmd.LectureQAReq
                OnReceiveGtpLectureQAReq(dt)        'QA依頼

        End Select

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲームGameOver)
    '===========================================================================
    Private Sub OnReceiveGtpGameOver(ByVal dt As TransDataGtp)
        ' Sends the ACK first, then applies the result to the student's icon board and to the play
        ' window board linked to it. A refused result (NG) only shows a message and leaves both
        ' boards as they are.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim lstMoveList As List(Of Point) = New List(Of Point)
        Dim strResult As String = String.Empty
        ' GetGameOver fills strResult and the move list through its ByRef arguments and returns
        ' the kind of ending.
        Dim Ret As Over = dt.GetGameOver(strResult, lstMoveList)

        Dim Goban As GobanCtrl.Goban = dt.BaseStream.Student.Goban
        Dim gban2 As GobanCtrl.Goban = GetPlayGoban(Goban)

        Select Case Ret
            Case Over.RS, Over.OK
                Goban.GTP_GameOver(strResult)
                Goban.Refresh()
                If gban2 IsNot Nothing Then
                    gban2.GTP_GameOver(strResult)
                    gban2.Refresh()
                End If
            Case Over.NG
                Dim Dlg As New dlgOK
                Dlg.Msg = Resource.frmMainTea_dlgOK_ResultRefused
                Dlg.ShowDialog()
        End Select

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲーム石移動)
    '===========================================================================
    Private Sub OnReceiveGtpMove(ByVal dt As TransDataGtp)
        ' The move is acknowledged even when no stone could be read, in which case both boards are
        ' left untouched. Otherwise the same stone goes to the icon board and, if linked, to the
        ' play window board, so the two stay in step.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim stone As GobanCtrl.Stone = Nothing
        Dim MoveNo As Integer = dt.GetMove(stone)
        If stone Is Nothing Then
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If
        Dim Goban As GobanCtrl.Goban = dt.BaseStream.Student.Goban
        Dim gban2 As GobanCtrl.Goban = GetPlayGoban(Goban)
        Goban.GTP_Move(stone)
        If gban2 IsNot Nothing Then
            gban2.GTP_Move(stone)
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲーム取消依頼)
    '===========================================================================
    Private Sub OnReceiveGtpMoveBackReq(ByVal dt As TransDataGtp)
        ' Asks the teacher through the board's confirmation. On acceptance both boards undo with
        ' False and the student gets a MoveBack with the requested move number. On refusal the
        ' student gets a MoveBack with 0; OnReceiveGtpMoveBack reads 0 the same way.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim iMoveNo As Integer = dt.GetMoveBackReq()
        Dim Student As data.model.InfoUser = dt.BaseStream.Student
        Dim Goban As GobanCtrl.Goban = dt.BaseStream.Student.Goban
        Dim gban2 As GobanCtrl.Goban = GetPlayGoban(Goban)

        If Goban.ShowConfirm() Then
            '対局Panel上のconfirmも閉じる
            Goban.GTP_MoveBack(False)
            If gban2 IsNot Nothing Then
                gban2.GTP_MoveBack(False)
            End If

            Dim d As TransDataGtp = New TransDataGtp(dt.BaseStream, True)
            d.SetFieldReceiver(Student.Id)
            d.SetFieldSender(m_Teacher.Id)
            d.SetFieldTmstmp()
            d.SetFieldType(DataType.GTP)
            d.SetMoveBack(iMoveNo)
            Me.DataSend(d)
        Else
            Dim d As TransDataGtp = New TransDataGtp(dt.BaseStream, True)
            d.SetFieldReceiver(Student.Id)
            d.SetFieldSender(m_Teacher.Id)
            d.SetFieldTmstmp()
            d.SetFieldType(DataType.GTP)
            d.SetMoveBack(0)
            Me.DataSend(d)
        End If
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲーム講義依頼)
    '===========================================================================
    Private Sub OnReceiveGtpLectureReq(ByVal dt As TransDataGtp)
        ' The request only takes effect while a lecture window is open. It then begins a lecture
        ' for this student with that window's current kifu and label. Without the window, the ACK
        ' has already gone and the request is dropped.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim ChildWin As dlgLecture = GetSubWinOfLecture()

        If ChildWin Is Nothing Then
            Return     '  講義画面でない時講義依頼を処理できない
        End If

        ChildWin.BeginLecture(dt.BaseStream.Student, ChildWin.GetNowKifu, ChildWin.GetNowLabel)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲームQuestion&Answer)
    '===========================================================================
    Private Sub OnReceiveGtpLectureQA(ByVal dt As TransDataGtp)
        ' Receives a position from the student, writes it to a per-student temporary kifu file and
        ' loads it into the student's frmInteractive board, with labels rebuilt from the label
        ' string. If that window is minimized, Kento is set so the grid cell blinks. A failed file
        ' write ends the handler without touching the board.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim stu As data.model.InfoUser = dt.BaseStream.Student
        Dim frmInteractive As frmInteractive = dt.BaseStream.Student.KentoGoban

        If frmInteractive.WindowState = FormWindowState.Minimized Then
            dt.BaseStream.Student.Kento = True
        End If

        Dim strKifu As String = String.Empty
        Dim strLabel As String = String.Empty
        Dim iSeq, iStoneNoFrom As Integer
        Dim strResult As String = dt.GetLecture(iSeq, iStoneNoFrom, strLabel, strKifu)  '棋譜の内容、開始石番号、終了石番号を解析

        Dim strFileLec As String = Util.GetTempLectureQAKifuFile(stu.Id)
        If Util.SaveFile(strFileLec, strKifu) = False Then                          '棋譜ファイルを書き込む
            Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return
        End If

        ''''ラベル作成
        Dim arrLabel(19, 19) As Byte
        ' Labels arrive as five-character entries: two digits for x, two for y, and one character
        ' stored as its character code. For "0304A", x is 3, y is 4 and the cell gets 65. The
        ' array is 20 by 20 (indexes 0 to 19) and entries outside it are skipped. A string whose
        ' length is not a multiple of five leaves every label empty, and a coordinate that does
        ' not parse becomes 0.
        If strLabel.Length > 0 AndAlso strLabel.Length Mod 5 = 0 Then
            Dim Idx As Integer = 0
            Dim x As Integer
            Dim Y As Integer
            Dim b As Byte
            While Idx < strLabel.Length
                Integer.TryParse(strLabel.Substring(Idx, 2), x)
                Integer.TryParse(strLabel.Substring(Idx + 2, 2), Y)
                b = CByte(Asc(strLabel.Substring(Idx + 4, 1)))
                Idx += 5
                If x >= 0 AndAlso x <= arrLabel.GetUpperBound(0) AndAlso _
                   Y >= 0 AndAlso Y <= arrLabel.GetUpperBound(1) Then
                    arrLabel(x, Y) = b
                End If
            End While
        End If

        frmInteractive.gbnReceive.ResetLabel(arrLabel)


        ' ShowCnt is sampled before loading. The sound plays only when loading advanced it by
        ' exactly one, so a replay or a jump of several moves stays silent.
        Dim cou As Integer = frmInteractive.gbnReceive.KifuObj.ShowCnt   'play回数記録
        frmInteractive.gbnReceive.InLecture = True  '講義中に設定すると石番号の進む毎ラベルを同時に更新
        frmInteractive.gbnReceive.StoneNoFrom = iStoneNoFrom  '講義中の石番号をreplayかどうかを判断
        frmInteractive.gbnReceive.LoadKifu(strFileLec, False)
        If frmInteractive.gbnReceive.KifuObj.ShowCnt = cou + 1 Then    '正しくplayした時に限り音を流す
            frmInteractive.gbnReceive.PlaySound()
        End If
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲーム講義同期)
    '===========================================================================
    Private Sub OnReceiveGtpLectureQASync(ByVal dt As TransDataGtp)
        ' Puts the student's board in lecture mode. The Kento blink is raised only when this call
        ' switches lecture mode on while the window is minimized, so later syncs do not re-flag a
        ' cell the teacher has cleared.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim stu As data.model.InfoUser = dt.BaseStream.Student
        Dim frmInteractive As frmInteractive = dt.BaseStream.Student.KentoGoban
        If frmInteractive.gbnReceive.InLecture = False AndAlso frmInteractive.WindowState = FormWindowState.Minimized Then
            dt.BaseStream.Student.Kento = True
        End If
        frmInteractive.gbnReceive.InLecture = True
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(ゲームQA依頼)
    '===========================================================================
    Private Sub OnReceiveGtpLectureQAReq(ByVal dt As TransDataGtp)
        ' Starts a lecture in the student's frmInteractive from the kifu and label that form
        ' currently shows.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)
        Dim frmInteractive As frmInteractive = dt.BaseStream.Student.KentoGoban
        frmInteractive.BeginLecture(frmInteractive.GetNowKifu, frmInteractive.GetNowLabel)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生から受信(講義終了)
    '===========================================================================
    Private Sub OnReceiveGtpLectureQAEnd(ByVal dt As TransDataGtp)
        ' Leaves lecture mode, repainting only when it was on, and always clears the student's
        ' Kento flag.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim frmInteractive As frmInteractive = dt.BaseStream.Student.KentoGoban
        If frmInteractive.gbnReceive.InLecture Then
            frmInteractive.gbnReceive.InLecture = False
            frmInteractive.gbnReceive.Refresh()
        End If
        dt.BaseStream.Student.Kento = False
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '学生にQA依頼を送信
    '===========================================================================
    Private Sub SendLectureQAReq(ByVal stu As data.model.InfoUser)
        '講義依頼送信(データ通達受信時に遠隔操作部分の処理をどうすべきかは不明)
        Dim d As TransDataGtp = New TransDataGtp(stu.BaseStream, True)
        ' Sends the given student a GTP LectureReq. The message is built on stu.BaseStream, so the
        ' student must be online.
        d.SetFieldReceiver(stu.Id)
        d.SetFieldSender(m_Teacher.Id)
        d.SetFieldTmstmp()
        d.SetFieldType(DataType.GTP)
        d.SetLectureReq(True)
        Me.DataSend(d)
    End Sub

    '===========================================================================
    '学生から受信(ゲーム石移動取消)
    '===========================================================================
    Private Sub OnReceiveGtpMoveBack(ByVal dt As TransDataGtp)
        ' Reply to a take-back the teacher asked for. A positive move number means accepted, and
        ' both boards undo with True; 0 means refused. The play window's confirmation is closed in
        ' either case.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        '応答
        Me.DataSendAck(dt)

        Dim iMoveNo As Integer = dt.GetMoveBack()

        Dim Student As data.model.InfoUser = dt.BaseStream.Student
        Dim Goban As GobanCtrl.Goban = dt.BaseStream.Student.Goban
        Dim gban2 As GobanCtrl.Goban = GetPlayGoban(Goban)

        If gban2 IsNot Nothing Then
            gban2.CloseConfirm()
            If iMoveNo > 0 Then
                gban2.GTP_MoveBack(True)
            End If
        End If
        If iMoveNo > 0 Then
            Goban.GTP_MoveBack(True)
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    '対象の学生情報を返す
    '
    '入力値：strUid：学生ID
    '
    '戻り値：該当する学生情報のrecord
    '        該当する学生が存在しない場合Nothing
    '===========================================================================
    Private Function GetStudent(ByVal strUid As String) As data.model.InfoUser
        ' Linear search by ID using Equals, returning the first match or Nothing.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim ret As data.model.InfoUser = Nothing
        For Each stu As data.model.InfoUser In m_lstStudent
            If stu.Id.Equals(strUid) Then
                ret = stu
                Exit For
            End If
        Next

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return ret
    End Function

    '###########################################################################
    'EventHandler
    '###########################################################################
    Private Sub txtSendMessage_KeyDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs _
                                       ) Handles txtSendMessage.KeyDown
        'ENTER押下は送信関数をコールする
        If e.KeyCode = Keys.Enter Then
            ' Ctrl+Enter is passed through to the text box. Plain Enter is suppressed so it never
            ' reaches the box, and instead sends through btnSend's click handler.
            If e.Control Then
                Return
            End If
            e.SuppressKeyPress = True
            Me.btnSend.PerformClick()
        End If
    End Sub

    '===========================================================================
    'メッセージタブの文字色を戻す(1000ミリ秒毎処理)
    '===========================================================================
    Private Sub tmMessage_Tick(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs _
                               ) Handles tmMessage.Tick
        ' Blinks the message tab by flipping its flag in tabClass.Tag and invalidating only that
        ' tab's rectangle, so TabControl_DrawItem repaints it. Runs until
        ' tabClass_SelectedIndexChanged disables the timer.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Me.tabClass.Tag.Item(1) = Not Me.tabClass.Tag.Item(1)
        Me.tabClass.Invalidate(Me.tabClass.GetTabRect(1))

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Selecting the message tab stops the blink and resets its flag to False, so the tab is left
    ''' drawn normally rather than mid-blink.
    ''' </summary>
    Private Sub tabClass_SelectedIndexChanged(ByVal sender As Object, _
                                              ByVal e As System.EventArgs) _
                                          Handles tabClass.SelectedIndexChanged
        If tabClass.SelectedIndex = 1 Then
            tmMessage.Enabled = False
            Me.tabClass.Tag.Item(1) = False
        End If
    End Sub

    '===========================================================================
    'VideoChat初期設定(500ミリ秒後に1回処理)
    '===========================================================================
    Private Sub tmVideo_Tick(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs _
                                ) Handles tmVideo.Tick
        ' One-shot video start. It fetches the teacher's conference user, starts the conference
        ' server, the teacher's sender and the students' receiver, then disables itself and
        ' enables tmSocket. Socket polling therefore begins only once m_Teacher.ConfUser is set,
        ' which the CNF replies in tmSocket_Tick and OnReceiveCnf read.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        m_Teacher.ConfUser = m_Conference.FetchConfUser(m_Teacher)
        m_Conference.InitServer(Text, pnlServer)

        pnlTeaVideo.StartVedioSender( _
            Constant.LOCALIP, _
            Constant.PORT_VIDEO, _
            Constant.LICENSEKEY, _
            m_Conference.ConfNumber, _
            m_Teacher.ConfUser.id, _
            True, _
            My.Settings.AudioDevice, _
            Constant.AUDIO_COMPLEXITY, _
            Constant.AUDIO_QUALITY, _
            Constant.FRAME_RATE, _
            Constant.VIDEO_BITRATE, _
            Constant.VIDEO_FORMAT, _
            False)

        pnlStuVideo.StartVedioReceiver( _
            Constant.LOCALIP, _
            Constant.PORT_VIDEO, _
            Constant.LICENSEKEY, _
            m_Conference.ConfNumber, _
            m_Teacher.ConfUser.id, _
            True, _
            False, _
            Me.Text)

        tmVideo.Enabled = False
        tmSocket.Enabled = True

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Each accepted connection gets its own Winsock, with data and error handlers attached before
    ''' Accept, and is wrapped in a BaseStream added to the shared list. It has no student until its
    ''' first message passes the checks in tmSocket_Tick.
    ''' </summary>
    Private Sub ListenSocket1_ConnectionRequest(ByVal sender As WinsockCtrl.Winsock, _
                                                ByVal requestID As System.Net.Sockets.Socket _
                                                ) Handles ListenSocket.ConnectionRequest
        Dim ConnectSocket As Winsock = New Winsock
        AddHandler ConnectSocket.DataArrival, AddressOf ConnectSocket_DataArrival
        AddHandler ConnectSocket.HandleError, AddressOf ConnectSocket_HandleError

        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        ConnectSocket.Accept(requestID)
        s_lstStream.Add(New BaseStream(ConnectSocket))

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Copies data one byte per event into the owning stream's buffer, using a one-byte array.
    ''' Events reporting zero bytes, or MAX_BUFLEN - 1 or more, add nothing. Parsing happens later,
    ''' in tmSocket_Tick through ParserData.
    ''' </summary>
    Private Sub ConnectSocket_DataArrival(ByVal sender As WinsockCtrl.Winsock, _
                                          ByVal BytesTotal As Integer _
                                          )
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim stream As BaseStream = sender.BaseStream

        If (BytesTotal > 0 And BytesTotal < Constant.MAX_BUFLEN - 1) Then
            Dim buf As Byte() = New Byte(0) {}
            sender.GetData(buf)    '1byteずつbufferにappend
            stream.Append(buf, buf.Length)
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Errors on a student socket are only logged with the teacher's ID. Nothing else reacts here;
    ''' the stream is left to the idle cleanup in tmSocket_Tick.
    ''' </summary>
    Private Sub ConnectSocket_HandleError(ByVal sender As WinsockCtrl.Winsock, _
                                          ByVal Description As String, _
                                          ByVal Method As String, _
                                          ByVal myEx As String _
                                          )
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Log.ErrorLog("{0}: ConnectSocket_HandleError {1}", m_Teacher.Id, myEx)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Listening-socket errors are logged the same way, and listening is not restarted here.
    ''' </summary>
    Private Sub ListenSocket_HandleError(ByVal sender As WinsockCtrl.Winsock, _
                                         ByVal Description As String, _
                                         ByVal Method As String, _
                                         ByVal myEx As String _
                                         ) Handles ListenSocket.HandleError
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Log.ErrorLog("{0}: ListenSocket_HandleError {1}", m_Teacher.Id, myEx)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' The audio device is read before the settings dialog so a change can be detected. On OK, the
    ''' shared Goban Encode setting is refreshed, and a changed device restarts video through
    ''' btnVideoUpdate. A board design change repaints the panel and sub windows even when the
    ''' dialog was cancelled.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Dim device As Integer = My.Settings.AudioDevice
        Dim dlg As dravolia.dlgTeacherSet = New dravolia.dlgTeacherSet
        dlg.AxVideoChatSender = Me.AxVideoChatSender1
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            GobanCtrl.Goban.Encode = My.Settings.Encode
            If Not device = My.Settings.AudioDevice Then
                btnVideoUpdate.PerformClick()
            End If
        End If

        If dlg.GobanDesigned Then
            pnlGoban.Refresh()     '強制的再描画
            Me.RefreshSubWinGoban()
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub


    ''' <summary>
    ''' Restarts sender and receiver with the same arguments as tmVideo_Tick, reading the current
    ''' audio device, but without fetching a new conference user. It relies on m_Teacher.ConfUser
    ''' already set by tmVideo_Tick.
    ''' </summary>
    Private Sub btnVideoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVideoUpdate.Click
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        pnlTeaVideo.StartVedioSender( _
            Constant.LOCALIP, _
            Constant.PORT_VIDEO, _
            Constant.LICENSEKEY, _
            m_Conference.ConfNumber, _
            m_Teacher.ConfUser.id, _
            True, _
            My.Settings.AudioDevice, _
            Constant.AUDIO_COMPLEXITY, _
            Constant.AUDIO_QUALITY, _
            Constant.FRAME_RATE, _
            Constant.VIDEO_BITRATE, _
            Constant.VIDEO_FORMAT, _
            False)

        pnlStuVideo.StartVedioReceiver( _
            Constant.LOCALIP, _
            Constant.PORT_VIDEO, _
            Constant.LICENSEKEY, _
            m_Conference.ConfNumber, _
            m_Teacher.ConfUser.id, _
            True, _
            False, _
            Me.Text)

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    'GTPを使用したゲーム開始を学生に通知する
    '
    '入力値：idx：gridのレコードNo.(0-)
    '===========================================================================
    Private Sub GtpGameStart(ByVal idx As Integer, Optional ByVal bRaiseGoban As Boolean = True)
        ' Sends the student a game begin carrying the board's kifu file name and the text of a
        ' clone of its KifuObj. So the current position is sent, including moves already played
        ' when this is resent after a reconnect. bRaiseGoban raises the board's double click so
        ' the play window opens or reloads; DoStudentEntry passes False. The student must be
        ' online.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim user As data.model.InfoUser = m_lstStudent(idx)

        Dim TransGtp As TransDataGtp = New TransDataGtp(user.BaseStream, True)
        user.BaseStream.ListGtpSnd.Clear()  '送信リストのクリアを先にすること

        TransGtp.SetFieldReceiver(user.Id)
        TransGtp.SetFieldSender(m_Teacher.Id)
        TransGtp.SetFieldTmstmp()
        TransGtp.SetFieldType(DataType.GTP)
        Dim KifuF As New GobanCtrl.KifuFile
        KifuF.KifuObj = m_lstGoban(idx).KifuObj.Clone
        TransGtp.SetGameBegin(System.IO.Path.GetFileName(m_lstGoban(idx).KifuPath), KifuF.ToString)


        Me.DataSend(TransGtp)

        'WindowのPlayも更新する時この作業が必要
        If bRaiseGoban Then
            m_lstGoban(idx).RaiseDoubleClick()
        End If

        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    '===========================================================================
    'GTPを使用したゲームの終了を学生に通達する
    '
    '入力値：idx：gridのレコードNo.(0-)
    '===========================================================================
    Private Sub GtpGameOver(ByVal idx As Integer, ByVal type As Over, ByVal result As String)
        ' Sends the student the end of the game with its type and result and no move list. The
        ' grid's terminate action passes RS with NA.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Dim user As data.model.InfoUser = m_lstStudent(idx)

        Dim TransGtp As TransDataGtp = New TransDataGtp(user.BaseStream, True)

        TransGtp.SetFieldReceiver(user.Id)
        TransGtp.SetFieldSender(m_Teacher.Id)
        TransGtp.SetFieldTmstmp()
        TransGtp.SetFieldType(DataType.GTP)
        TransGtp.SetGameOver(type, result, Nothing)
        Me.DataSend(TransGtp)
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    Private Function GetPlayGoban(ByVal gb As GobanCtrl.Goban) As GobanCtrl.Goban
        ' Returns the board linked to gb only when the link points both ways and the linked board
        ' is not disposed. So a play window that has since loaded another board, or was closed, is
        ' not updated; in those cases the result is Nothing.
        Log.TraceLog("→ " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Dim gbR As GobanCtrl.Goban = Nothing
        If gb.RelatedGoban IsNot Nothing AndAlso _
                Not gb.RelatedGoban.IsDisposed AndAlso _
                    gb.RelatedGoban.RelatedGoban.Equals(gb) Then
            gbR = gb.RelatedGoban
        End If
        Log.TraceLog("← " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return gbR
    End Function

    ''' <summary>
    ''' Opens a new kifu reference window on every click, titled with the student form's resource
    ''' text, and registers it as a sub window.
    ''' </summary>
    Private Sub btnKento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKento.Click
        Dim Win As New dlgKifuRef(Nothing)
        Win.Text = Resource.frmMainStu_dlgKifuRef_Text
        Win.Show()
        AddSubWin(Win)
    End Sub

    ''' <summary>
    ''' One False per tab page, so every tab starts drawn without the blink highlight.
    ''' </summary>
    Private Sub InitTabTag()
        Dim lst As New List(Of Boolean)
        For idx As Integer = 0 To tabClass.TabPages.Count - 1
            lst.Add(False)
        Next
        tabClass.Tag = lst
    End Sub

    ''' <summary>
    ''' Camera number is the 1-based position of the student's ConfUser.id in m_lstUserId. For
    ''' example, with m_lstUserId holding 7 then 3, a student whose ConfUser.id is 3 shows 2; after
    ''' 7 disconnects, the next tick shows 1. Students without a ConfUser, or whose id is not
    ''' listed, get a blank cell.
    ''' </summary>
    Public Sub SetCameraNumber()
        For IDX As Integer = 0 To m_lstStudent.Count - 1

            Dim stu As data.model.InfoUser = m_lstStudent(IDX)
            Dim bFound As Boolean = False
            If stu.ConfUser IsNot Nothing Then
                For idx2 As Integer = 0 To m_lstUserId.Count - 1
                    If m_lstUserId(idx2) = stu.ConfUser.id Then
                        grdStu.Rows(IDX).Cells("colCamera").Value = idx2 + 1
                        bFound = True
                        Exit For
                    End If
                Next
            End If
            If bFound = False Then
                grdStu.Rows(IDX).Cells("colCamera").Value = ""
            End If
        Next
    End Sub
    ''' <summary>
    ''' Receives client connect and disconnect notifications as window messages. The base handler
    ''' runs first, and only messages whose WParam equals 1 are examined. LParam carries the client
    ''' id: a connect appends it, and a disconnect removes its first occurrence.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        If Not m.WParam = New IntPtr(1) Then
            Return
        End If

        Dim iClientID As Integer

        If m.Msg = dravolia.common.Constant.MCODE_CLIENT_CONNECT Then
            iClientID = m.LParam.ToInt32
            Log.TraceLog("→ " & "AxVideoChatReceiver1_ClientConnected")
            Log.DebugLog("AxVideoChatReceiver1_ClientConnected: {0}", iClientID)
            m_lstUserId.Add(iClientID)
            Log.TraceLog("← " & "AxVideoChatReceiver1_ClientConnected")

        ElseIf m.Msg = dravolia.common.Constant.MCODE_CLIENT_DISCONNECT Then
            iClientID = m.LParam.ToInt32
            Log.TraceLog("→ " & "AxVideoChatReceiver1_ClientDisconnected")
            Log.DebugLog("AxVideoChatReceiver1_ClientDisconnected: {0}", iClientID)

            For Each UserId As Integer In m_lstUserId
                If UserId = iClientID Then
                    ' Leaving the loop right after Remove stops the For Each from continuing over
                    ' the changed list.
                    m_lstUserId.Remove(iClientID)
                    Exit For
                End If
            Next
            Log.TraceLog("← " & "AxVideoChatReceiver1_ClientDisconnected")
        End If
    End Sub

    ''' <summary>
    ''' The button text holds the state: "SRV OPN" shows pnlServer and relabels the button, and any
    ''' other text hides the panel.
    ''' </summary>
    Private Sub btnServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServer.Click
        If btnServer.Text.Equals("SRV OPN") Then
            pnlServer.Visible = True
            btnServer.Text = "SRV CLS"
        Else
            pnlServer.Visible = False
            btnServer.Text = "SRV OPN"
        End If
    End Sub
End Class
