Imports dravolia.common

''' <summary>
''' Student-side main window: it connects to the teacher over ConnectSocket and polls incoming
''' frames on tmSocket. Frames are dispatched by type to handlers that drive the game board, the
''' lecture board and the Q&amp;A board in frmInteractive, plus chat and video. Several timers make
''' tabs and buttons blink until the user looks at them.
''' </summary>
Public Class frmMainStu

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Class, teacher and student records filled in by OnReceiveSet; game-begin file paths and the
    ''' kifu tab name are built from their strID values, so those paths only work after a settings
    ''' frame has arrived.
    ''' </summary>
    Public m_ClassS As New StandAloneData.Cls
    Public m_TeacherS As New StandAloneData.User
    Public m_StudentS As New StandAloneData.User
    ''' <summary>
    ''' Created in LoadTestData with only an Id; FullName and ConfUser are filled later by
    ''' OnReceiveSet and OnReceiveCnf, and every outgoing frame uses these Ids as receiver and
    ''' sender.
    ''' </summary>
    Public m_Teacher As data.model.InfoUser
    Public m_Student As data.model.InfoUser
    Private m_bHighlite As Boolean
    ''' <summary>
    ''' Conference number received in a CNF frame; it is passed to both video panels and echoed back
    ''' by btnVideoUpdate_Click.
    ''' </summary>
    Private m_iConfNumber As Integer
    ''' <summary>
    ''' Id and sequence of the last lecture frame shown; OnReceiveGtpLecture compares against them
    ''' to decide whether to play a sound, and each disconnect path resets them to 0 and empty.
    ''' </summary>
    Private m_LectureSeq As Integer
    Private m_LectureId As String = String.Empty
    ''' <summary>
    ''' Same tracking as m_LectureSeq/m_LectureId, but for Q&amp;A lecture frames shown in
    ''' frmInteractive's receive board.
    ''' </summary>
    Private m_LectureQASeq As Integer
    Private m_LectureQAId As String = String.Empty

    Private m_frmKento As frmInteractive
    Public Property FrmKento() As frmInteractive
        Get
            Return m_frmKento
        End Get
        Set(ByVal value As frmInteractive)
            m_frmKento = value
        End Set
    End Property

    ''' <summary>
    ''' Sets only the two Ids; the teacher Id is a fixed constant and the student Id comes from user
    ''' settings, and LoadKifuTab must run after this because it reads m_Student.Id.
    ''' </summary>
    Private Sub LoadTestData()
        Log.TraceLog("↓ LoadTestData")

        m_Teacher = New data.model.InfoUser
        m_Teacher.Id = StandAloneData.TEACHERID

        m_Student = New data.model.InfoUser
        m_Student.Id = My.Settings.StudentID
        Log.TraceLog("↑ LoadTestData")
    End Sub

    ''' <summary>
    ''' Renames the placeholder "*" tab to the first class id and appends one tab for each further
    ''' id, then selects the first id. With an empty id list usedId stays Nothing, so nothing is
    ''' selected and no list is loaded.
    ''' </summary>
    Private Sub LoadKifuTab()
        Dim usedId As String = Nothing
        Dim lst As List(Of String) = Util.GetClassIdList(m_Student.Id)
        For Each strClassId As String In lst
            ' Only the first pass can see "*", because the first match renames it; later ids
            ' always become new tabs.
            If tabKifu.TabPages(0).Text.Equals("*") Then
                tabKifu.TabPages(0).Text = strClassId
                usedId = strClassId
            Else
                tabKifu.TabPages.Add(strClassId)
            End If
        Next

        If usedId IsNot Nothing Then
            AdjustKifuTab(usedId)
        End If
    End Sub

    ''' <summary>
    ''' Selects the tab whose caption equals id and fills the grid for it. If no tab matches, the
    ''' placeholder "*" tab is renamed when present, otherwise a new tab is inserted at position 0.
    ''' </summary>
    Private Sub AdjustKifuTab(ByVal id As String)
        Dim idx As Integer = -1
        For iLoop As Integer = 0 To tabKifu.TabPages.Count - 1
            If tabKifu.TabPages(iLoop).Text.Equals(id) Then
                idx = iLoop
                Exit For
            End If
        Next
        If idx < 0 Then
            If tabKifu.TabPages(0).Text.Equals("*") Then
                tabKifu.TabPages(0).Text = id
            Else
                tabKifu.TabPages.Add(0, id)
            End If
            idx = tabKifu.TabPages.Count - 1
        End If
        ' Changing SelectedIndex to a new value raises tabKifu_SelectedIndexChanged, which also
        ' calls LoadKifuList, so the list can be filled twice; each fill clears the grid first, so
        ' no rows are duplicated.
        tabKifu.SelectedIndex = idx
        LoadKifuList(idx)
    End Sub

    ''' <summary>
    ''' Rebuilds grdKifu from the kifu files of the class named by tab idx for this student. Files
    ''' that fail to load are dropped silently, and a Nothing file array leaves the grid empty.
    ''' </summary>
    Private Sub LoadKifuList(ByVal idx As Integer)
        Dim lst As New List(Of GobanCtrl.KifuFile)
        Dim arrKifuFiles As String() = Util.GetKifuFiles(tabKifu.TabPages(idx).Text, m_Student.Id)

        grdKifu.Rows.Clear()

        Dim iRow As Integer, strKifuFile As String
        Dim kifu As GobanCtrl.KifuFile
        If arrKifuFiles IsNot Nothing Then
            For Each strKifuFile In arrKifuFiles
                kifu = New GobanCtrl.KifuFile
                ' All files are parsed first and rows are only added afterwards, so a file that
                ' fails leaves no half-filled row.
                If kifu.LoadFile(strKifuFile, True, False) Then
                    lst.Add(kifu)
                End If
            Next
        End If

        For Each kifu In lst
            iRow = grdKifu.Rows.Add
            grdKifu.Rows(iRow).Cells("colRef").Value = My.Resources.Resource.frmMainStu_grdKifu_ColRef
            grdKifu.Rows(iRow).Cells("colDate").Value = kifu.KifuObj.DT
            grdKifu.Rows(iRow).Cells("colBlack").Value = kifu.KifuObj.PB
            grdKifu.Rows(iRow).Cells("colWhite").Value = kifu.KifuObj.PW
            grdKifu.Rows(iRow).Cells("colSet").Value = kifu.KifuObj.Setting2
            grdKifu.Rows(iRow).Cells("colRes").Value = kifu.KifuObj.RE
            ' The row Tag keeps the source file path; grdKifu_CellClick hands it to the kifu
            ' viewer when the reference column is clicked.
            grdKifu.Rows(iRow).Tag = kifu.SourceFile
        Next

    End Sub

    Private Sub frmMainStu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Log.TraceLog("↓ frmMainStu_FormClosed")

        Log.TraceLog("↑ frmMainStu_FormClosed")
    End Sub

    ''' <summary>
    ''' The order matters: LoadTestData creates m_Student before LoadKifuTab reads its Id and before
    ''' the BaseStream is attached to it, and InitTabTag must run before any blink timer toggles tab
    ''' Tag flags.
    ''' </summary>
    Private Sub frmMainStu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Log.TraceLog("↓ frmMainStu_Load")

        ' Called with Nothing arguments only to size pnlRight once; the handler does not read
        ' sender or e.
        frmMainStu_Resize(Nothing, Nothing)

        LoadTestData()

        LoadKifuTab()

        InitTabTag()

        Dim bs As New BaseStream(ConnectSocket)
        m_Student.BaseStream = bs

        Text = My.Resources.Resource.SystemName & " Ver" & Application.ProductVersion
        AxVideoChatSender1.LicenseKey = Constant.LICENSEKEY

        ' The device count comes from the ActiveX sender control, so LicenseKey is set on it
        ' first.
        PanelVedio.VedioDeviceCount = AxVideoChatSender1.GetVideoDeviceCount()

        Log.TraceLog("↑ frmMainStu_Load")
    End Sub

    ''' <summary>
    ''' While Attention is true, each tick swaps the button between the enabled colour and the
    ''' attention colour to make it blink; once Attention is false it is forced back to the enabled
    ''' colour.
    ''' </summary>
    Private Sub tmAttention_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmAttention.Tick
        Log.TraceLog("↓ tmAttention_Tick")

        If m_Student.Attention Then
            If btnAttention.BackColor = Constant.BUTTON_COLOR_ENABLE Then
                btnAttention.BackColor = Constant.COLOR_ATTENTION
            Else
                btnAttention.BackColor = Constant.BUTTON_COLOR_ENABLE
            End If
        Else
            btnAttention.BackColor = Constant.BUTTON_COLOR_ENABLE
        End If

        Log.TraceLog("↑ tmAttention_Tick")
    End Sub

    ''' <summary>
    ''' Closing is cancelled unless the confirm dialog returns OK; only after that are settings
    ''' saved, the Q&amp;A window closed, the socket shut if connected and both video streams
    ''' stopped.
    ''' </summary>
    Private Sub frmMainStu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Log.TraceLog("↓ frmMainStu_FormClosing")
        Dim confirmBox As New dlgConfirm
        confirmBox.Msg = My.Resources.Resource.frmMainStu_dlgConfirm_Leave
        Dim result As DialogResult = confirmBox.ShowDialog
        confirmBox.Dispose()
        If result <> Windows.Forms.DialogResult.OK Then
            e.Cancel = True
            Log.TraceLog("↑ frmMainStu_FormClosing")
            Exit Sub
        End If
        My.Settings.Save()

        If m_frmKento IsNot Nothing Then m_frmKento.Close()
        If ConnectSocket.IsConnected Then
            Log.TraceLog("1")
            ConnectSocket.Close()
            gbnGame.InGame = False
            gbnLecture.InLecture = False
            ' Board flags are cleared here so the boards stop accepting play after the socket is
            ' gone, the same reset the disconnect handlers do.
            If m_frmKento IsNot Nothing Then m_frmKento.gbnReceive.InLecture = False
        End If
        Log.TraceLog("2")
        pnlTeaVideo.StopVedioReceiver()
        pnlStuVideo.StopVedioSender()

        Log.TraceLog("↑ frmMainStu_FormClosing")
    End Sub

    ''' <summary>
    ''' The input box is cleared before the empty check, so a message of only spaces is discarded
    ''' without being sent or shown.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Log.TraceLog("↓ btnSend_Click")

        Dim msg As String = txtSendMessage.Text.Trim
        txtSendMessage.Text = ""

        If msg.Equals(String.Empty) Then
            Log.TraceLog("↑ btnSend_Click")
            Exit Sub
        End If

        ' Chat frame: receiver is the teacher, sender is this student, and timestamp and type are
        ' set before the text; the other send methods build their frames in the same order.
        Dim dt As New TransDataChat(m_Student.BaseStream, True)
        dt.SetFieldReceiver(m_Teacher.Id)
        dt.SetFieldSender(m_Student.Id)
        dt.SetFieldTmstmp()
        dt.SetFieldType(DataType.CHT)
        dt.SetMessage(msg)

        DataSend(dt)
        ' The message is still echoed locally when offline, but a not-connected notice from
        ' resources is appended to the local copy, for example "hello" becomes "hello" + CRLF +
        ' notice.
        If Not dt.BaseStream.ConnectSocket.IsConnected Then
            msg &= vbCrLf & My.Resources.Resource.frmMainStu_rtxMessage
        End If

        msg = Log.FormatMessage(m_Student.FullName, msg)

        rtxMessage.AppendText(msg)
        ' Moving the caret to the end and scrolling keeps the newest chat line visible.
        rtxMessage.SelectionStart = rtxMessage.Text.Length
        rtxMessage.ScrollToCaret()
        Log.ChatLog(msg)

        Log.TraceLog("↑ btnSend_Click")
    End Sub

    Private Sub btnContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Log.TraceLog("↓ btnContact_Click")


        Log.TraceLog("↑ btnContact_Click")
    End Sub

    Private Sub tabClass_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) _
        Handles tabClass.DrawItem
        TabControl_DrawItem(sender, e)
    End Sub
    Private Sub tabStu_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) _
        Handles tabStu.DrawItem
        TabControl_DrawItem(sender, e)
    End Sub
    Private Sub tabMain_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) _
        Handles tabMain.DrawItem
        TabControl_DrawItem(sender, e)
    End Sub
    Private Sub tabKifu_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) _
        Handles tabKifu.DrawItem
        TabControl_DrawItem(sender, e)
    End Sub

    ''' <summary>
    ''' Sends nothing and leaves the flag unchanged when offline. Online, it flips Attention locally
    ''' and sends an ATN frame, and tmAttention blinks the button while the flag is true.
    ''' </summary>
    Private Sub btnAttention_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttention.Click
        Log.TraceLog("↓ btnAttention_Click")

        If Not m_Student.BaseStream.ConnectSocket.IsConnected Then
            Log.TraceLog("↑ btnAttention_Click")
            Exit Sub
        End If

        ' A received ATN frame flips the same flag in OnReceiveAtn, so the teacher's ATN toggles
        ' the state the same way a click does.
        m_Student.Attention = Not m_Student.Attention

        Dim dt As New TransData(m_Student.BaseStream, True)
        dt.SetFieldReceiver(m_Teacher.Id)
        dt.SetFieldSender(m_Student.Id)
        dt.SetFieldTmstmp()
        dt.SetFieldType(DataType.ATN)

        DataSend(dt)

        Log.TraceLog("↑ btnAttention_Click")
    End Sub

    Private Sub btnLeave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeave.Click
        Log.TraceLog("↓ btnLeave_Click")

        Me.Close()
        Log.TraceLog("↑ btnLeave_Click")
    End Sub

    ''' <summary>
    ''' Skipped while minimized so pnlRight is not sized from the minimized window width; otherwise
    ''' it keeps the fixed fraction HWRATIO of the form width.
    ''' </summary>
    Private Sub frmMainStu_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState <> FormWindowState.Minimized Then
            pnlRight.Width = Width * Constant.HWRATIO
        End If
    End Sub

    ''' <summary>
    ''' Dispatches a parsed frame by its type field; types not listed here, such as CHK, are
    ''' ignored.
    ''' </summary>
    Private Sub OnReceiveData(ByVal dt As TransData)
        Log.TraceLog("↓ OnReceiveData")

        Select Case dt.GetFieldType
            Case DataType.ACK
                OnReceiveAck(dt)
            Case DataType.ATN
                OnReceiveAtn(dt)
            Case DataType.CHT
                OnReceiveCht(dt)
            Case DataType.GTP
                OnReceiveGtp(dt)
            Case DataType.CNF
                OnReceiveCnf(dt)
            Case DataType.STT
                OnReceiveSet(dt)
        End Select
        Log.TraceLog("↑ OnReceiveData")
    End Sub

    ''' <summary>
    ''' Drops the most recently sent GTP frame from the resend list only when the ACK carries the
    ''' same timestamp; an ACK for an older frame leaves the list as it is.
    ''' </summary>
    Private Sub OnReceiveAck(ByVal dt As TransData)
        Log.TraceLog("↓ OnReceiveAck")
        If dt.BaseStream.ListGtpSnd.Count > 0 Then
            Dim last As TransData = dt.BaseStream.ListGtpSnd.Last
            If last.GetFieldTmstmp.Equals(dt.GetFieldTmstmp) Then
                dt.BaseStream.ListGtpSnd.Remove(last)
            End If
        End If
        Log.TraceLog("↑ OnReceiveAck")
    End Sub

    Private Sub OnReceiveAtn(ByVal dt As TransData)
        Log.TraceLog("↓ OnReceiveAtn")

        m_Student.Attention = Not m_Student.Attention

        Log.TraceLog("↑ OnReceiveAtn")
    End Sub

    ''' <summary>
    ''' Chat from the teacher is shown and logged; when the chat tab (index 1) is not selected,
    ''' tmMessage starts blinking that tab until tabStu_SelectedIndexChanged stops it.
    ''' </summary>
    Private Sub OnReceiveCht(ByVal dt As TransDataChat)
        Log.TraceLog("↓ OnReceiveCht")
        Dim msg As String = Log.FormatMessage(m_Teacher.FullName, dt.GetMessage)

        rtxMessage.AppendText(msg)
        rtxMessage.SelectionStart = rtxMessage.Text.Length
        rtxMessage.ScrollToCaret()
        If tabStu.SelectedIndex <> 1 Then
            tmMessage.Enabled = True
        End If

        Log.ChatLog(msg)

        Log.TraceLog("↑ OnReceiveCht")
    End Sub

    ''' <summary>
    ''' Each CNF frame replaces both ConfUser objects, reads the conference number and the two
    ''' conference ids into them, then restarts the student video sender and the teacher video
    ''' receiver with those ids.
    ''' </summary>
    Private Sub OnReceiveCnf(ByVal dt As TransDataConf)
        Log.TraceLog("↓ OnReceiveCnf")
        m_Teacher.ConfUser = New ConfUser
        m_Student.ConfUser = New ConfUser
        dt.GetData(m_iConfNumber, m_Teacher.ConfUser.id, m_Student.ConfUser.id)

        pnlStuVideo.StartVedioSender(My.Settings.ConnectIP, Constant.PORT_VIDEO, Constant.LICENSEKEY, m_iConfNumber, _
                                      m_Student.ConfUser.id, My.Settings.UseVideoSender, My.Settings.AudioDevice, Constant.AUDIO_COMPLEXITY, Constant.AUDIO_QUALITY, _
                                      Constant.FRAME_RATE, Constant.VIDEO_BITRATE, Constant.VIDEO_FORMAT, (Constant.USERTYPE = Constant.USER.STUDENT))

        pnlTeaVideo.StartVedioReceiver(My.Settings.ConnectIP, Constant.PORT_VIDEO, Constant.LICENSEKEY, m_iConfNumber, _
                                         m_Student.ConfUser.id, My.Settings.UseVideoReceiver, (Constant.USERTYPE = Constant.USER.STUDENT), Me.Text)

        ' The Q&A window is created once, on the first CNF, and reused afterwards; the Q&A
        ' handlers exit early until it exists.
        If m_frmKento Is Nothing Then
            m_frmKento = New frmInteractive(Me)
            m_frmKento.Student = m_Student
            m_frmKento.Teacher = m_Teacher
            m_frmKento.IsTeacher = False
        End If

        btnQAGoban.Visible = True

        gbnGame.ShowSubmit = True
        gbnLecture.ShowSubmit = True
        Log.TraceLog("↑ OnReceiveCnf")
    End Sub

    ''' <summary>
    ''' Applies class, teacher and student details from a settings frame to the window title, the
    ''' info labels and the user FullNames, then selects the kifu tab for this class.
    ''' </summary>
    Private Sub OnReceiveSet(ByVal dt As TransDataSet)
        Log.TraceLog("↓ OnReceiveSet")
        dt.GetData(m_StudentS, m_TeacherS, m_ClassS)

        Me.Text = My.Resources.Resource.SystemName & " Ver" & Application.ProductVersion & Constant.SEP _
            & m_ClassS.strID & Space(1) & m_ClassS.strName & Constant.SEP & m_StudentS.strFullName
        lblClassIdV.Text = m_ClassS.strID
        lblClassNameV.Text = m_ClassS.strName
        lblTeacherV.Text = m_TeacherS.strFullName
        lblTeacherV.Text &= "(" & m_TeacherS.strRank & ")"
        lblLanguageV.Text = m_ClassS.strLang
        lblRankV.Text = m_ClassS.strRank
        ' Time table entries are separated by a full-width bar; each bar becomes a line break for
        ' the label.
        lblTimeTableV.Text = m_ClassS.strTimeTable.Replace("｜", vbCrLf)
        ' The open date is read from characters 3 to 10 of the class id, so a class id shorter
        ' than 11 characters throws here.
        lblOpenDateV.Text = TimeUtil.ToDateString(m_ClassS.strID.Substring(3, 8))

        m_Student.FullName = m_StudentS.strFullName
        m_Teacher.FullName = m_TeacherS.strFullName

        AdjustKifuTab(m_ClassS.strID)

        Log.TraceLog("↑ OnReceiveSet")
    End Sub

    ''' <summary>
    ''' Routes a GTP frame by command; each sub-handler begins by sending an ACK for the frame.
    ''' </summary>
    Private Sub OnReceiveGtp(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtp")
        Select Case dt.GetCmd
            Case GobanCtrl.Cmd.GameBegin
                OnReceiveGtpGameBegin(dt)
            Case GobanCtrl.Cmd.GameOver
                OnReceiveGtpGameOver(dt)
            Case GobanCtrl.Cmd.Move
                OnReceiveGtpMove(dt)
            Case GobanCtrl.Cmd.MoveBackReq
                OnReceiveGtpMoveBackReq(dt)
            Case GobanCtrl.Cmd.MoveBack
                OnReceiveGtpMoveBack(dt)
            Case GobanCtrl.Cmd.Lecture
                OnReceiveGtpLecture(dt)
            Case GobanCtrl.Cmd.LectureSync
                OnReceiveGtpLectureSync(dt)
            Case GobanCtrl.Cmd.LectureEnd
                OnReceiveGtpLectureEnd(dt)
            Case GobanCtrl.Cmd.LectureQA
                OnReceiveGtpLectureQA(dt)
            Case GobanCtrl.Cmd.LectureQASync
                OnReceiveGtpLectureQASync(dt)
            Case GobanCtrl.Cmd.LectureQAEnd
                OnReceiveGtpLectureQAEnd(dt)
            Case GobanCtrl.Cmd.LectureQAReq
                OnReceiveGtpLectureQAReq(dt)
        End Select
        Log.TraceLog("↑ OnReceiveGtp")
    End Sub

    ''' <summary>
    ''' Saves the SGF text of a new game under the class/student kifu directory and loads it into
    ''' the game board. A file name that resolves outside that directory, or a failed save, ends the
    ''' handler before the board is touched.
    ''' </summary>
    Private Sub OnReceiveGtpGameBegin(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpGameBegin")
        DataSendAck(dt)

        Dim FileName As String, Sgf As String = String.Empty
        FileName = dt.GetGameBegin(Sgf)
        Dim kifuDir As String = Util.GetKifuDir(m_ClassS.strID, m_StudentS.strID)
        FileName = kifuDir & "\" & FileName

        If Not IsInsideDir(kifuDir, FileName) OrElse Not Util.SaveFile(FileName, Sgf) Then
            Log.TraceLog("↑ OnReceiveGtpGameBegin")
            Exit Sub
        End If

        gbnGame.MyName = m_StudentS.strFullName
        gbnGame.OpName = m_TeacherS.strFullName
        gbnGame.Teacher = m_TeacherS
        gbnGame.Student = m_StudentS

        gbnGame.InGame = True
        gbnGame.LoadKifu(FileName, False)
        ' When the game tab (index 0) is not in front, tmGame starts blinking it.
        If tabMain.SelectedIndex <> 0 Then
            tmGame.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpGameBegin")
    End Sub

    ''' <summary>
    ''' True only when target resolves to a path strictly inside baseDir. For example, baseDir C:\k
    ''' with target C:\k\..\x.sgf resolves to C:\x.sgf, which does not start with C:\k\, so it is
    ''' false; a target equal to the directory itself fails the length test, and any path error also
    ''' returns false.
    ''' </summary>
    Private Function IsInsideDir(ByVal baseDir As String, ByVal target As String) As Boolean
        Try
            Dim root As String = System.IO.Path.GetFullPath(baseDir & "\")
            Dim full As String = System.IO.Path.GetFullPath(target)
            Return full.Length > root.Length AndAlso full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Over.RS applies the given result and refreshes the kifu list. Over.RQ brings the game tab
    ''' forward and lets gbnGame.GTP_Calc evaluate the result with the dead stones: success replies
    ''' Over.OK and finishes the game locally, failure replies Over.NG and leaves the game open.
    ''' </summary>
    Private Sub OnReceiveGtpGameOver(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpGameOver")
        DataSendAck(dt)

        Dim lstDead As New List(Of Point)
        Dim Result As String = String.Empty
        Select Case dt.GetGameOver(Result, lstDead)
            Case GobanCtrl.Over.RS
                gbnGame.GTP_GameOver(Result)
                AdjustKifuTab(m_ClassS.strID)
            Case GobanCtrl.Over.RQ
                tabMain.SelectedIndex = 0
                If gbnGame.GTP_Calc(Result, lstDead) Then
                    Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
                    gtp.SetFieldReceiver(m_Teacher.Id)
                    gtp.SetFieldSender(m_Student.Id)
                    gtp.SetFieldTmstmp()
                    gtp.SetFieldType(DataType.GTP)
                    gtp.SetGameOver(GobanCtrl.Over.OK, Result, Nothing)

                    DataSend(gtp)

                    gbnGame.GTP_GameOver(Result)
                    AdjustKifuTab(m_ClassS.strID)
                Else
                    Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
                    gtp.SetFieldReceiver(m_Teacher.Id)
                    gtp.SetFieldSender(m_Student.Id)
                    gtp.SetFieldTmstmp()
                    gtp.SetFieldType(DataType.GTP)
                    gtp.SetGameOver(GobanCtrl.Over.NG, Result, Nothing)

                    DataSend(gtp)
                End If
        End Select

        If tabMain.SelectedIndex <> 0 Then
            tmGame.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpGameOver")
    End Sub

    ''' <summary>
    ''' Applies the teacher's move to the game board; the step number returned with it is not used,
    ''' and a frame without a stone is only acknowledged.
    ''' </summary>
    Private Sub OnReceiveGtpMove(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpMove")
        DataSendAck(dt)

        Dim [step] As Integer
        Dim stone As GobanCtrl.Stone = Nothing
        [step] = dt.GetMove(stone)

        If stone Is Nothing Then
            Log.TraceLog("↑ OnReceiveGtpMove")
            Exit Sub
        End If

        gbnGame.GTP_Move(stone)

        If tabMain.SelectedIndex <> 0 Then
            tmGame.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpMove")
    End Sub

    ''' <summary>
    ''' Asks the student to confirm the teacher's take-back request. On agreement the board undoes
    ''' the move and the reply echoes the requested move number; on refusal the reply carries 0,
    ''' which OnReceiveGtpMoveBack treats as a refusal.
    ''' </summary>
    Private Sub OnReceiveGtpMoveBackReq(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpMoveBackReq")
        DataSendAck(dt)

        Dim iMoveNo As Integer
        iMoveNo = dt.GetMoveBackReq()

        tabMain.SelectedIndex = 0
        If gbnGame.ShowConfirm() Then
            gbnGame.GTP_MoveBack(False)

            Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
            gtp.SetFieldReceiver(m_Teacher.Id)
            gtp.SetFieldSender(m_Student.Id)
            gtp.SetFieldTmstmp()
            gtp.SetFieldType(DataType.GTP)
            gtp.SetMoveBack(iMoveNo)

            DataSend(gtp)
        Else
            Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
            gtp.SetFieldReceiver(m_Teacher.Id)
            gtp.SetFieldSender(m_Student.Id)
            gtp.SetFieldTmstmp()
            gtp.SetFieldType(DataType.GTP)
            gtp.SetMoveBack(0)

            DataSend(gtp)
        End If


        Log.TraceLog("↑ OnReceiveGtpMoveBackReq")
    End Sub

    ''' <summary>
    ''' Closes any open confirm prompt, then undoes a move only when the move number is above 0; 0
    ''' means the teacher refused the student's request.
    ''' </summary>
    Private Sub OnReceiveGtpMoveBack(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpMoveBack")
        DataSendAck(dt)

        Dim iMoveNo As Integer
        iMoveNo = dt.GetMoveBack()

        gbnGame.CloseConfirm()

        If iMoveNo > 0 Then
            gbnGame.GTP_MoveBack(True)
        End If

        If tabMain.SelectedIndex <> 0 Then
            tmGame.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpMoveBack")
    End Sub

    ''' <summary>
    ''' Saves a lecture SGF to the student's temporary lecture file and shows it on the lecture
    ''' board along with the board labels decoded from label.
    ''' </summary>
    Private Sub OnReceiveGtpLecture(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLecture")

        DataSendAck(dt)

        Dim seq As Integer, stoneNoFrom As Integer, id As String
        Dim sgf As String = String.Empty
        Dim label As String = String.Empty

        id = dt.GetLecture(seq, stoneNoFrom, label, sgf)
        Dim FileName As String = Util.GetTempLectureKifuFile(m_Student.Id)
        If Not Util.SaveFile(FileName, sgf) Then
            Log.TraceLog("↑ OnReceiveGtpLecture")
            Exit Sub
        End If

        ' Labels are packed in 5-character groups: two digits x, two digits y, then one character
        ' whose code becomes the label byte. "0304A" sets arrLabel(3,4) to 65, and a label whose
        ' length is not a multiple of 5 is ignored entirely; the array is 20 by 20, so indexes 0
        ' to 19 fit.
        Dim arrLabel As Byte(,) = New Byte(19, 19) {}
        Dim i As Integer = 0
        Dim ix As Integer, iy As Integer, v As Byte
        If label.Length > 0 AndAlso label.Length Mod 5 = 0 Then
            Do While i < label.Length
                Integer.TryParse(label.Substring(i, 2), ix)
                Integer.TryParse(label.Substring(i + 2, 2), iy)
                v = Asc(label.Substring(i + 4, 1))
                i += 5
                arrLabel(ix, iy) = v
            Loop
        End If
        gbnLecture.ResetLabel(arrLabel)

        ' The shown-move count and the previous id and sequence are captured before the new kifu
        ' is loaded and before the fields are overwritten, because the sound test below compares
        ' old and new.
        Dim steps As Integer = gbnLecture.KifuObj.ShowCnt, refSeq As Integer = m_LectureSeq, refId As String = m_LectureId
        gbnLecture.InLecture = True

        m_LectureId = id
        m_LectureSeq = seq
        gbnLecture.StoneNoFrom = stoneNoFrom

        gbnLecture.LoadKifu(FileName, False)

        ' The sound plays only for a single step forward in the same lecture: for example old seq
        ' 4 with 30 moves shown, new seq 5 with 31 moves shown; a jump, a rewind or a new lecture
        ' id stays silent.
        If id.Equals(refId) AndAlso seq = refSeq + 1 AndAlso gbnLecture.KifuObj.ShowCnt = steps + 1 Then
            gbnLecture.PlaySound()
        End If

        If tabMain.SelectedIndex <> 1 Then
            tmLecture.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpLecture")
    End Sub

    ''' <summary>
    ''' Only re-marks the lecture board as active; the kifu itself is left as it is.
    ''' </summary>
    Private Sub OnReceiveGtpLectureSync(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLectureSync")

        DataSendAck(dt)

        gbnLecture.InLecture = True

        Log.TraceLog("↑ OnReceiveGtpLectureSync")
    End Sub

    ''' <summary>
    ''' Ends the lecture and clears the tracked id and sequence, so the first frame of the next
    ''' lecture never plays the step sound.
    ''' </summary>
    Private Sub OnReceiveGtpLectureEnd(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLectureEnd")

        DataSendAck(dt)

        gbnLecture.InLecture = False

        m_LectureSeq = 0
        m_LectureId = String.Empty

        If tabMain.SelectedIndex <> 1 Then
            tmLecture.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpLectureEnd")
    End Sub

    ''' <summary>
    ''' Same flow as OnReceiveGtpLecture, but for the Q&amp;A board in frmInteractive, using the
    ''' Q&amp;A temp file and the Q&amp;A id/sequence fields. Frames arriving before the window
    ''' exists are acknowledged and otherwise dropped.
    ''' </summary>
    Private Sub OnReceiveGtpLectureQA(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLectureQA")

        DataSendAck(dt)

        If m_frmKento Is Nothing Then
            Log.TraceLog("↑ OnReceiveGtpLectureQA")
            Exit Sub
        End If

        Dim seq As Integer, stoneNoFrom As Integer, id As String
        Dim sgf As String = String.Empty
        Dim label As String = String.Empty

        id = dt.GetLecture(seq, stoneNoFrom, label, sgf)
        Dim FileName As String = Util.GetTempLectureQAKifuFile(m_Student.Id)
        If Not Util.SaveFile(FileName, sgf) Then
            Log.TraceLog("↑ OnReceiveGtpLectureQA")
            Exit Sub
        End If

        Dim arrLabel As Byte(,) = New Byte(19, 19) {}
        Dim i As Integer = 0
        Dim ix As Integer, iy As Integer, v As Byte
        If label.Length > 0 AndAlso label.Length Mod 5 = 0 Then
            Do While i < label.Length
                Integer.TryParse(label.Substring(i, 2), ix)
                Integer.TryParse(label.Substring(i + 2, 2), iy)
                v = Asc(label.Substring(i + 4, 1))
                i += 5
                arrLabel(ix, iy) = v
            Loop
        End If
        m_frmKento.gbnReceive.ResetLabel(arrLabel)

        Dim steps As Integer = m_frmKento.gbnReceive.KifuObj.ShowCnt, refSeq As Integer = m_LectureQASeq, refId As String = m_LectureQAId
        m_frmKento.gbnReceive.InLecture = True

        m_LectureQAId = id
        m_LectureQASeq = seq
        m_frmKento.gbnReceive.StoneNoFrom = stoneNoFrom

        m_frmKento.gbnReceive.LoadKifu(FileName, False)

        If id.Equals(refId) AndAlso seq = refSeq + 1 AndAlso m_frmKento.gbnReceive.KifuObj.ShowCnt = steps + 1 Then
            m_frmKento.gbnReceive.PlaySound()
        End If

        ' The Q&A button blinks only while the Q&A window is minimized; tmLectureQA stops itself
        ' once the window is restored.
        If m_frmKento.WindowState = FormWindowState.Minimized Then
            tmLectureQA.Enabled = True
        End If

        Log.TraceLog("↑ OnReceiveGtpLectureQA")
    End Sub

    Private Sub OnReceiveGtpLectureQASync(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLectureQASync")

        DataSendAck(dt)

        If m_frmKento Is Nothing Then
            Log.TraceLog("↑ OnReceiveGtpLectureQASync")
            Exit Sub
        End If

        ' The blink starts only on the change from inactive to active, so repeated sync frames do
        ' not restart it.
        If Not m_frmKento.gbnReceive.InLecture Then
            If m_frmKento.WindowState = FormWindowState.Minimized Then
                tmLectureQA.Enabled = True
            End If
        End If

        m_frmKento.gbnReceive.InLecture = True

        Log.TraceLog("↑ OnReceiveGtpLectureQASync")
    End Sub

    Private Sub OnReceiveGtpLectureQAReq(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLectureQAReq")

        DataSendAck(dt)

        ' Answers a Q&A request by starting a lecture from the Q&A window's current kifu and
        ' labels.
        If m_frmKento IsNot Nothing Then m_frmKento.BeginLecture(m_frmKento.GetNowKifu, m_frmKento.GetNowLabel)

        Log.TraceLog("↑ OnReceiveGtpLectureQAReq")
    End Sub

    Private Sub OnReceiveGtpLectureQAEnd(ByVal dt As TransDataGtp)
        Log.TraceLog("↓ OnReceiveGtpLectureQAEnd")

        DataSendAck(dt)

        ' The board is refreshed only when it was active, so it redraws in its inactive state; the
        ' button colour and blink timer are reset in any case.
        If m_frmKento IsNot Nothing AndAlso m_frmKento.gbnReceive.InLecture Then
            m_frmKento.gbnReceive.InLecture = False
            m_frmKento.gbnReceive.Refresh()
        End If

        btnQAGoban.BackColor = Constant.BUTTON_COLOR_ENABLE
        tmLectureQA.Enabled = False

        Log.TraceLog("↑ OnReceiveGtpLectureQAEnd")
    End Sub

    ''' <summary>
    ''' The Boolean passed to SetLectureReq selects the request kind: False here for the main
    ''' lecture, True in SendLectureQAReq for Q&amp;A.
    ''' </summary>
    Private Sub SendLectureReq()
        Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
        gtp.SetFieldReceiver(m_Teacher.Id)
        gtp.SetFieldSender(m_Student.Id)
        gtp.SetFieldTmstmp()
        gtp.SetFieldType(DataType.GTP)
        gtp.SetLectureReq(False)

        DataSend(gtp)
    End Sub

    Private Sub SendLectureQAReq()
        Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
        gtp.SetFieldReceiver(m_Teacher.Id)
        gtp.SetFieldSender(m_Student.Id)
        gtp.SetFieldTmstmp()
        gtp.SetFieldType(DataType.GTP)
        gtp.SetLectureReq(True)

        DataSend(gtp)
    End Sub

    ''' <summary>
    ''' Reads at most one parsed frame per tick. Each tick with no frame increments IdleCycle, and
    ''' after more than MAX_IDLE_CYCLE empty ticks in a row the socket is closed and game, lecture,
    ''' Q&amp;A and attention state are reset as in ConnectSocket_Disconnected.
    ''' </summary>
    Private Sub tmSocket_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmSocket.Tick
        Log.TraceLog("↓ tmSocket_Tick")
        Dim bs As BaseStream = m_Student.BaseStream
        If Not ConnectSocket.IsConnected Then
            ' While offline the counter is held at 0, so a fresh connection starts with a full
            ' idle allowance.
            bs.IdleCycle = 0
            Log.TraceLog("↑ tmSocket_Tick")
            Exit Sub
        End If

        Dim dt As TransData = bs.ParserData

        If dt IsNot Nothing Then
            OnReceiveData(dt)
            bs.IdleCycle = 0
        Else
            bs.IdleCycle += 1
            If bs.IdleCycle > Constant.MAX_IDLE_CYCLE Then
                Log.DebugLog("{0}: close", m_Student.Id)

                ConnectSocket.Close()
                gbnGame.InGame = False
                gbnLecture.InLecture = False
                m_LectureSeq = 0
                m_LectureId = String.Empty
                If m_frmKento IsNot Nothing Then m_frmKento.gbnReceive.InLecture = False
                m_Student.Attention = False
                bs.IdleCycle = 0
            End If
        End If

        Log.TraceLog("↑ tmSocket_Tick")
    End Sub

    ''' <summary>
    ''' The Static locals keep the last seen InGame/InLecture states between ticks, so each board is
    ''' repainted only when its state changes and not on every clock tick.
    ''' </summary>
    Private Sub tmClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmClock.Tick
        Static lastInGame As Boolean
        Static lastInLecture As Boolean
        Static lastInQA As Boolean
        Log.TraceLog("↓ tmClock_Tick")

        If lastInGame <> gbnGame.InGame Then
            gbnGame.Refresh()
            lastInGame = gbnGame.InGame
        End If

        If lastInLecture <> gbnLecture.InLecture Then
            gbnLecture.Refresh()
            lastInLecture = gbnLecture.InLecture
        End If

        If m_frmKento IsNot Nothing AndAlso lastInQA <> m_frmKento.gbnReceive.InLecture Then
            m_frmKento.gbnReceive.Refresh()
            lastInQA = m_frmKento.gbnReceive.InLecture
        End If

        lblDateTime.Text = TimeUtil.getShowTime

        Log.TraceLog("↑ tmClock_Tick")
    End Sub

    ''' <summary>
    ''' Enter sends the message, and SuppressKeyPress keeps the Enter key from reaching the text
    ''' box; Ctrl+Enter is passed through unchanged.
    ''' </summary>
    Private Sub txtSendMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSendMessage.KeyDown
        If e.KeyCode = Keys.Enter Then
            If e.Control Then Exit Sub
            e.SuppressKeyPress = True
            btnSend.PerformClick()
        End If
    End Sub
    Private Sub tmMessage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmMessage.Tick
        Log.TraceLog("↓ tmMessage_Tick")

        ' tabStu.Tag is the Boolean list built by InitTabTag; flipping entry 1 and invalidating
        ' only that tab's rectangle repaints the chat tab each tick.
        tabStu.Tag.Item(1) = Not tabStu.Tag.Item(1)
        tabStu.Invalidate(tabStu.GetTabRect(1))

        Log.TraceLog("↑ tmMessage_Tick")
    End Sub

    Private Sub tabStu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabStu.SelectedIndexChanged
        If tabStu.SelectedIndex = 1 Then
            tmMessage.Enabled = False
            tabStu.Tag.Item(1) = False
        End If
    End Sub

    ''' <summary>
    ''' Sends a CNF frame to the teacher. Before any conference has been received (ConfUser is
    ''' Nothing) all three values are sent as 0; otherwise the current conference number and ids are
    ''' echoed.
    ''' </summary>
    Private Sub btnVideoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVideoUpdate.Click
        Log.TraceLog("↓ btnVideoUpdate_Click")
        Dim dt As New TransDataConf(m_Student.BaseStream, True)
        dt.SetFieldReceiver(m_Teacher.Id)
        dt.SetFieldSender(m_Student.Id)
        dt.SetFieldTmstmp()
        dt.SetFieldType(DataType.CNF)
        If m_Teacher.ConfUser Is Nothing Then
            dt.SetData(0, 0, 0)
        Else
            dt.SetData(m_iConfNumber, m_Teacher.ConfUser.id, m_Student.ConfUser.id)
        End If
        DataSend(dt)
        Log.TraceLog("↑ btnVideoUpdate_Click")
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Log.TraceLog("↓ btnSet_Click")

        ' The video and audio settings are taken before the dialog so that any change to them can
        ' be detected after it closes.
        Dim setVS As Boolean = My.Settings.UseVideoSender
        Dim setVR As Boolean = My.Settings.UseVideoReceiver
        Dim setA As Integer = My.Settings.AudioDevice

        Dim setBox As New dlgStudentSet
        setBox.AxVideoChatSender = AxVideoChatSender1
        If setBox.ShowDialog = Windows.Forms.DialogResult.OK Then
            GobanCtrl.Goban.Encode = My.Settings.Encode
            Dim vchange As Boolean = (setVS <> My.Settings.UseVideoSender) Or (setVR <> My.Settings.UseVideoReceiver) Or (setA <> My.Settings.AudioDevice)
            ' Only a change to sender, receiver or audio device while online triggers a new CNF;
            ' an encoding change alone just updates the Goban encoding.
            If vchange AndAlso m_Student.IsOnline Then
                btnVideoUpdate.PerformClick()
            End If
        End If
        ' Board redesign is checked whatever the dialog result, so the boards and sub-window
        ' boards repaint after a design change.
        If setBox.GobanDesigned Then
            Me.gbnGame.Refresh()
            Me.gbnLecture.Refresh()
            RefreshSubWinGoban()
        End If
        setBox.Dispose()

        Log.TraceLog("↑ btnSet_Click")
    End Sub

    ''' <summary>
    ''' Reads the waiting bytes only when the reported count is positive and below MAX_BUFLEN - 1,
    ''' and appends them to the student's BaseStream, where tmSocket_Tick later parses frames out of
    ''' them.
    ''' </summary>
    Private Sub ConnectSocket_DataArrival(ByVal sender As WinsockCtrl.Winsock, ByVal BytesTotal As Integer) Handles ConnectSocket.DataArrival
        Log.TraceLog("↓ ConnectSocket_DataArrival")

        If BytesTotal > 0 And BytesTotal < Constant.MAX_BUFLEN - 1 Then
            Dim buf() As Byte = {}
            ConnectSocket.GetData(buf)

            m_Student.BaseStream.Append(buf, buf.Length)

            Log.DebugLog("{0}: DataArrival {1}", m_Student.Id, m_Student.BaseStream.DumpBuffer)
        End If

        Log.TraceLog("↑ ConnectSocket_DataArrival")
    End Sub

    ''' <summary>
    ''' Any socket error is handled like a disconnect: the socket is closed, board, lecture, Q&amp;A
    ''' and attention state are reset, and the idle counter and receive buffer are cleared.
    ''' </summary>
    Private Sub ConnectSocket_HandleError(ByVal sender As WinsockCtrl.Winsock, ByVal Description As String, _
                                          ByVal Method As String, ByVal myEx As String) Handles ConnectSocket.HandleError
        Log.TraceLog("↓ ConnectSocket_HandleError")

        Log.DebugLog("{0}: HandleError {1}", m_Student.Id, myEx)

        ConnectSocket.Close()
        gbnGame.InGame = False
        gbnLecture.InLecture = False
        m_LectureSeq = 0
        m_LectureId = String.Empty
        If m_frmKento IsNot Nothing Then m_frmKento.gbnReceive.InLecture = False
        m_Student.Attention = False
        m_Student.BaseStream.IdleCycle = 0
        m_Student.BaseStream.ClearBuffer()

        Log.TraceLog("↑ ConnectSocket_HandleError")
    End Sub

    ''' <summary>
    ''' A new connection starts from a clean buffer and idle count, so bytes left from an earlier
    ''' session are never parsed.
    ''' </summary>
    Private Sub ConnectSocket_Connected(ByVal sender As WinsockCtrl.Winsock) Handles ConnectSocket.Connected
        Log.TraceLog("↓ ConnectSocket_Connected")

        Log.DebugLog("{0}: Connected", m_Student.Id)
        m_Student.Attention = False
        m_Student.BaseStream.IdleCycle = 0
        m_Student.BaseStream.ClearBuffer()
        picConnect.Image = My.Resources.Internet128

        Log.TraceLog("↑ ConnectSocket_Connected")
    End Sub

    Private Sub ConnectSocket_Disconnected(ByVal sender As WinsockCtrl.Winsock) Handles ConnectSocket.Disconnected
        Log.TraceLog("↓ ConnectSocket_Disconnected")

        Log.DebugLog("{0}: Disconnected", m_Student.Id)

        ConnectSocket.Close()
        gbnGame.InGame = False
        gbnLecture.InLecture = False
        m_LectureSeq = 0
        m_LectureId = String.Empty
        If m_frmKento IsNot Nothing Then m_frmKento.gbnReceive.InLecture = False
        m_Student.Attention = False
        m_Student.BaseStream.IdleCycle = 0
        m_Student.BaseStream.ClearBuffer()

        Log.TraceLog("↑ ConnectSocket_Disconnected")
    End Sub

    ''' <summary>
    ''' While connected, sends a CHK frame to the teacher on each tick.
    ''' </summary>
    Private Sub tmNetcheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmNetcheck.Tick
        Log.TraceLog("↓ tmNetcheck_Tick")

        If ConnectSocket.IsConnected Then
            Dim dt As New TransData(m_Student.BaseStream, True)
            dt.SetFieldReceiver(m_Teacher.Id)
            dt.SetFieldSender(m_Student.Id)
            dt.SetFieldTmstmp()
            dt.SetFieldType(DataType.CHK)
            DataSend(dt)

        End If

        Log.TraceLog("↑ tmNetcheck_Tick")
    End Sub

    ''' <summary>
    ''' While disconnected, each tick toggles the offline icon on and off, and a reconnect is tried
    ''' only when the socket is closed or in error.
    ''' </summary>
    Private Sub tmConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmConnect.Tick
        Log.TraceLog("↓ tmConnect_Tick")

        If ConnectSocket.IsConnected Then
            tmConnect.Enabled = True
            Log.TraceLog("↑ tmConnect_Tick")
            Exit Sub
        End If

        If picConnect.Image Is Nothing Then
            picConnect.Image = My.Resources.InternetOff128
        Else
            picConnect.Image = Nothing
        End If

        ' Ticks count 100-nanosecond units, so dividing by 10,000,000 gives whole seconds;
        ' attempts happen only in seconds that are a multiple of CONN_INTERVAL.
        Dim second As Long = DateTime.Now.Ticks \ 10000000 'NANO DIGIT + Milli-Sec DIGIT
        If second Mod Constant.CONN_INTERVAL = 0 AndAlso _
                (ConnectSocket.GetState = WinsockCtrl.WinsockStates.sckClosed Or ConnectSocket.GetState = WinsockCtrl.WinsockStates.sckError) Then
            Log.DebugLog("{0}: connect...", m_Student.Id)

            ConnectSocket.Connect(My.Settings.ConnectIP, Constant.PORT_COMM)
        End If

        Log.TraceLog("↑ tmConnect_Tick")
    End Sub

    ''' <summary>
    ''' DataGridView_CellClick decides whether the click is handled; only the reference column opens
    ''' a viewer for the file path kept in the row Tag, registered with AddSubWin.
    ''' </summary>
    Private Sub grdKifu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKifu.CellClick
        Log.TraceLog("↓ grdKifu_CellClick")

        If Not DataGridView_CellClick(sender, e) Then
            Log.TraceLog("↑ grdKifu_CellClick")
            Exit Sub
        End If

        Select Case sender.Columns(e.ColumnIndex).Name
            Case "colRef"
                Dim dlg As New dlgKifuRef(Me)
                dlg.KifuFile = sender.Rows.Item(e.RowIndex).Tag
                dlg.Show()
                AddSubWin(dlg)
        End Select

        Log.TraceLog("↑ grdKifu_CellClick")
    End Sub

    Private Sub gbnGame_KentoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbnGame.KentoClick
        Log.TraceLog("↓ gbnGame_KentoClick")
        OpenKento(sender, Me)
        Log.TraceLog("↑ gbnGame_KentoClick")
    End Sub

    Private Sub gbnLecture_KentoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbnLecture.KentoClick
        Log.TraceLog("↓ gbnLecture_KentoClick")
        OpenKento(sender, Me)
        Log.TraceLog("↑ gbnLecture_KentoClick")
    End Sub

    ''' <summary>
    ''' The student's own game-over action is sent to the teacher first, then applied to the local
    ''' board, and the kifu list is refreshed for the class.
    ''' </summary>
    Private Sub gbnGame_DoGameOver(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbnGame.DoGameOver
        Log.TraceLog("↓ gbnGame_DoGameOver")

        Dim arg As GobanCtrl.GameOverArg = e

        Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
        gtp.SetFieldReceiver(m_Teacher.Id)
        gtp.SetFieldSender(m_Student.Id)
        gtp.SetFieldTmstmp()
        gtp.SetFieldType(DataType.GTP)
        gtp.SetGameOver(arg.Type, arg.Result, arg.ListClicked)

        DataSend(gtp)
        gbnGame.GTP_GameOver(arg.Result)
        AdjustKifuTab(m_ClassS.strID)
        Log.TraceLog("↑ gbnGame_DoGameOver")
    End Sub

    ''' <summary>
    ''' Each move the student plays is forwarded as a GTP move frame with its step number and stone.
    ''' </summary>
    Private Sub gbnGame_DoMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbnGame.DoMove
        Log.TraceLog("↓ gbnGame_DoMove")

        Dim arg As GobanCtrl.MoveArg = e

        Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
        gtp.SetFieldReceiver(m_Teacher.Id)
        gtp.SetFieldSender(m_Student.Id)
        gtp.SetFieldTmstmp()
        gtp.SetFieldType(DataType.GTP)
        gtp.SetMove(arg.CurrentStep, arg.CurrentStone)

        DataSend(gtp)
        Log.TraceLog("↑ gbnGame_DoMove")
    End Sub

    ''' <summary>
    ''' A take-back by the student is sent as a request carrying the current step; the board changes
    ''' only when the teacher's MoveBack reply arrives.
    ''' </summary>
    Private Sub gbnGame_DoMoveBack(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbnGame.DoMoveBack
        Log.TraceLog("↓ gbnGame_DoMoveBack")

        Dim arg As GobanCtrl.MoveArg = e

        Dim gtp As New TransDataGtp(m_Student.BaseStream, True)
        gtp.SetFieldReceiver(m_Teacher.Id)
        gtp.SetFieldSender(m_Student.Id)
        gtp.SetFieldTmstmp()
        gtp.SetFieldType(DataType.GTP)
        gtp.SetMoveBackReq(arg.CurrentStep)

        DataSend(gtp)
        Log.TraceLog("↑ gbnGame_DoMoveBack")
    End Sub

    ''' <summary>
    ''' Holds a conference participant; OnReceiveCnf fills id, which the video panels and
    ''' btnVideoUpdate_Click use.
    ''' </summary>
    Private Class ConfUser
        Public id As Integer
        Public user As data.model.InfoUser
        Public conSeq As Integer
    End Class

    Private Sub btnKento_Click(sender As Object, e As EventArgs) Handles btnKento.Click
        Dim dlg As New dlgKifuRef(Me)
        dlg.Text = My.Resources.Resource.frmMainStu_dlgKifuRef_Text
        dlg.Show()
        AddSubWin(dlg)
    End Sub

    ''' <summary>
    ''' The tab index is passed to LoadKifuList, which looks the class id up from that tab's
    ''' caption.
    ''' </summary>
    Private Sub tabKifu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabKifu.SelectedIndexChanged
        LoadKifuList(sender.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Flips tabMain's flag 0 and repaints the game tab each tick, making it blink;
    ''' tabMain_SelectedIndexChanged stops it.
    ''' </summary>
    Private Sub tmGame_Tick(sender As Object, e As EventArgs) Handles tmGame.Tick
        Log.TraceLog("↓ tmGame_Tick")

        tabMain.Tag.Item(0) = Not tabMain.Tag.Item(0)
        tabMain.Invalidate(tabMain.GetTabRect(0))

        Log.TraceLog("↑ tmGame_Tick")
    End Sub

    Private Sub tmLecture_Tick(sender As Object, e As EventArgs) Handles tmLecture.Tick
        Log.TraceLog("↓ tmLecture_Tick")

        tabMain.Tag.Item(1) = Not tabMain.Tag.Item(1)
        tabMain.Invalidate(tabMain.GetTabRect(1))

        Log.TraceLog("↑ tmLecture_Tick")
    End Sub

    ''' <summary>
    ''' Selecting the game tab or the lecture tab stops that tab's blink; opening the lecture tab
    ''' during a lecture also asks the teacher for the current lecture state.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        If tabMain.SelectedIndex = 0 Then
            tmGame.Enabled = False
            tabMain.Tag.Item(0) = False
        ElseIf tabMain.SelectedIndex = 1 Then
            tmLecture.Enabled = False
            tabMain.Tag.Item(1) = False
            If gbnLecture.InLecture Then
                SendLectureReq()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one False flag per tab page of tabMain and tabStu; the blink timers and the selection
    ''' handlers index these lists by tab position.
    ''' </summary>
    Private Sub InitTabTag()
        Dim lst As New List(Of Boolean)
        For i As Integer = 0 To tabMain.TabPages.Count - 1
            lst.Add(False)
        Next
        tabMain.Tag = lst

        lst = New List(Of Boolean)
        For i As Integer = 0 To tabStu.TabPages.Count - 1
            lst.Add(False)
        Next
        tabStu.Tag = lst
    End Sub

    ''' <summary>
    ''' The base window procedure runs first; afterwards, messages with WParam 1 carrying the video
    ''' client connect or disconnect codes are logged with the user id taken from LParam.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.WParam <> 1 Then Exit Sub

        If m.Msg = Constant.MCODE_CLIENT_CONNECT Then
            Dim iUserId As Integer = m.LParam.ToInt32
            Log.TraceLog("↓ AxVideoChatReceiver1_ClientConnected")

            Log.DebugLog("AxVideoChatReceiver1_ClientConnected: {0}", iUserId)
            Log.TraceLog("↑ AxVideoChatReceiver1_ClientConnected")
        ElseIf m.Msg = Constant.MCODE_CLIENT_DISCONNECT Then
            Dim iUserId As Integer = m.LParam.ToInt32
            Log.TraceLog("↓ AxVideoChatReceiver1_ClientDisconnected")

            Log.DebugLog("AxVideoChatReceiver1_ClientDisconnected: {0}", iUserId)

            ' A disconnect of the teacher's conference id ends handling here; any other id reaches
            ' the final trace line.
            If iUserId.Equals(m_Teacher.ConfUser.id) Then
                Log.TraceLog("↑ AxVideoChatReceiver1_ClientConnected")
                Exit Sub
            End If

            Log.TraceLog("← AxVideoChatReceiver1_ClientDisconnected")
        End If
    End Sub

    ''' <summary>
    ''' Saves the current game board to the Q&amp;A temp file, hands that file to the Q&amp;A window
    ''' and opens it; nothing happens until a CNF has created the window.
    ''' </summary>
    Private Sub gbnGame_SubmitClick(ByVal sender As Object, ByVal e As EventArgs) Handles gbnGame.SubmitClick
        If m_frmKento IsNot Nothing Then
            Dim FileName As String = Util.GetTempLectureQAKifuFile(m_Student.Id)
            sender.SaveKifu(FileName)
            m_frmKento.KifuFile = FileName
            btnQAGoban.PerformClick()
        End If
    End Sub

    Private Sub gbnLecture_SubmitClick(ByVal sender As Object, ByVal e As EventArgs) Handles gbnLecture.SubmitClick
        If m_frmKento IsNot Nothing Then
            Dim FileName As String = Util.GetTempLectureQAKifuFile(m_Student.Id)
            sender.SaveKifu(FileName)
            m_frmKento.KifuFile = FileName
            btnQAGoban.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Shows the Q&amp;A window, restores it if minimized and brings it to the front.
    ''' </summary>
    Private Sub btnQAGoban_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQAGoban.Click
        If m_frmKento IsNot Nothing Then
            m_frmKento.Show()
            If m_frmKento.WindowState = FormWindowState.Minimized Then m_frmKento.WindowState = FormWindowState.Normal
            m_frmKento.TopLevel = True
            m_frmKento.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Blinks the Q&amp;A button while the window is minimized; the first tick after it is restored
    ''' resets the colour and stops the timer.
    ''' </summary>
    Private Sub tmLectureQA_Tick(sender As Object, e As EventArgs) Handles tmLectureQA.Tick
        If m_frmKento Is Nothing Then Exit Sub
        If m_frmKento.WindowState <> FormWindowState.Minimized Then
            btnQAGoban.BackColor = Constant.BUTTON_COLOR_ENABLE
            tmLectureQA.Enabled = False
        Else
            If btnQAGoban.BackColor = Constant.BUTTON_COLOR_ENABLE Then
                btnQAGoban.BackColor = Constant.COLOR_ATTENTION
            Else
                btnQAGoban.BackColor = Constant.BUTTON_COLOR_ENABLE
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the lecture tab is in front during a lecture, each tick asks the teacher again for the
    ''' lecture state.
    ''' </summary>
    Private Sub tmLectureReq_Tick(sender As Object, e As EventArgs) Handles tmLectureReq.Tick
        If tabMain.SelectedIndex = 1 AndAlso gbnLecture.InLecture Then
            SendLectureReq()
        End If
    End Sub

End Class
