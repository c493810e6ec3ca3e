<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainStu
    Inherits dravolia.frmBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainStu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmAttention = New System.Windows.Forms.Timer(Me.components)
        Me.tmSocket = New System.Windows.Forms.Timer(Me.components)
        Me.tmClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmConnect = New System.Windows.Forms.Timer(Me.components)
        Me.tmMessage = New System.Windows.Forms.Timer(Me.components)
        Me.tmNetcheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmGame = New System.Windows.Forms.Timer(Me.components)
        Me.tmLecture = New System.Windows.Forms.Timer(Me.components)
        Me.ConnectSocket = New WinsockCtrl.Winsock()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tbpKyoku = New System.Windows.Forms.TabPage()
        Me.gbnGame = New GobanCtrl.Goban()
        Me.tbpTeach = New System.Windows.Forms.TabPage()
        Me.gbnLecture = New GobanCtrl.Goban()
        Me.tbpKifu = New System.Windows.Forms.TabPage()
        Me.grdKifu = New System.Windows.Forms.DataGridView()
        Me.colRef = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBlack = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWhite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabKifu = New System.Windows.Forms.TabControl()
        Me.tbpKifuCopy = New System.Windows.Forms.TabPage()
        Me.pnlRight = New System.Windows.Forms.TableLayoutPanel()
        Me.tabStu = New System.Windows.Forms.TabControl()
        Me.tbpStuVideo = New System.Windows.Forms.TabPage()
        Me.pnlStuVideo = New dravolia.PanelVedio()
        Me.tbpChat = New System.Windows.Forms.TabPage()
        Me.rtxMessage = New System.Windows.Forms.RichTextBox()
        Me.txtSendMessage = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.tabClass = New System.Windows.Forms.TabControl()
        Me.tbpTeaVideo = New System.Windows.Forms.TabPage()
        Me.pnlTeaVideo = New dravolia.PanelVedio()
        Me.tbpClassInfo = New System.Windows.Forms.TabPage()
        Me.lblTimeTableV = New System.Windows.Forms.Label()
        Me.lblTimeTable = New System.Windows.Forms.Label()
        Me.lblRankV = New System.Windows.Forms.Label()
        Me.lblRank = New System.Windows.Forms.Label()
        Me.lblLanguageV = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.lblTeacherV = New System.Windows.Forms.Label()
        Me.lblTeacher = New System.Windows.Forms.Label()
        Me.lblOpenDateV = New System.Windows.Forms.Label()
        Me.lblOpenDate = New System.Windows.Forms.Label()
        Me.lblClassNameV = New System.Windows.Forms.Label()
        Me.lblClassName = New System.Windows.Forms.Label()
        Me.lblClassIdV = New System.Windows.Forms.Label()
        Me.lblClassId = New System.Windows.Forms.Label()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.AxVideoChatSender1 = New AxVideoChatSenderLib.AxVideoChatSender()
        Me.btnQAGoban = New System.Windows.Forms.Button()
        Me.btnKento = New System.Windows.Forms.Button()
        Me.btnVideoUpdate = New System.Windows.Forms.Button()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.picConnect = New System.Windows.Forms.PictureBox()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.btnAttention = New System.Windows.Forms.Button()
        Me.btnLeave = New System.Windows.Forms.Button()
        Me.tmLectureQA = New System.Windows.Forms.Timer(Me.components)
        Me.tmLectureReq = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLeft.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tbpKyoku.SuspendLayout()
        Me.tbpTeach.SuspendLayout()
        Me.tbpKifu.SuspendLayout()
        CType(Me.grdKifu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKifu.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.tabStu.SuspendLayout()
        Me.tbpStuVideo.SuspendLayout()
        Me.tbpChat.SuspendLayout()
        Me.tabClass.SuspendLayout()
        Me.tbpTeaVideo.SuspendLayout()
        Me.tbpClassInfo.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        CType(Me.AxVideoChatSender1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmAttention
        '
        Me.tmAttention.Enabled = True
        Me.tmAttention.Interval = 1000
        '
        'tmSocket
        '
        Me.tmSocket.Enabled = True
        Me.tmSocket.Interval = 200
        '
        'tmClock
        '
        Me.tmClock.Enabled = True
        Me.tmClock.Interval = 1000
        '
        'tmConnect
        '
        Me.tmConnect.Enabled = True
        Me.tmConnect.Interval = 1000
        '
        'tmMessage
        '
        Me.tmMessage.Interval = 1000
        '
        'tmNetcheck
        '
        Me.tmNetcheck.Enabled = True
        Me.tmNetcheck.Interval = 5000
        '
        'tmGame
        '
        Me.tmGame.Interval = 1000
        '
        'tmLecture
        '
        Me.tmLecture.Interval = 1000
        '
        'ConnectSocket
        '
        Me.ConnectSocket.BaseStream = Nothing
        Me.ConnectSocket.LocalPort = 80
        Me.ConnectSocket.RemoteIP = "127.0.0.1"
        Me.ConnectSocket.RemotePort = 80
        '
        'pnlLeft
        '
        resources.ApplyResources(Me.pnlLeft, "pnlLeft")
        Me.pnlLeft.Controls.Add(Me.tabMain)
        Me.pnlLeft.Controls.Add(Me.pnlRight)
        Me.pnlLeft.Controls.Add(Me.pnlButton)
        Me.pnlLeft.Name = "pnlLeft"
        '
        'tabMain
        '
        resources.ApplyResources(Me.tabMain, "tabMain")
        Me.tabMain.Controls.Add(Me.tbpKyoku)
        Me.tabMain.Controls.Add(Me.tbpTeach)
        Me.tabMain.Controls.Add(Me.tbpKifu)
        Me.tabMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpKyoku
        '
        resources.ApplyResources(Me.tbpKyoku, "tbpKyoku")
        Me.tbpKyoku.Controls.Add(Me.gbnGame)
        Me.tbpKyoku.Name = "tbpKyoku"
        Me.tbpKyoku.UseVisualStyleBackColor = True
        '
        'gbnGame
        '
        resources.ApplyResources(Me.gbnGame, "gbnGame")
        Me.gbnGame.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gbnGame.CalcAbility = False
        Me.gbnGame.GenLabel = False
        Me.gbnGame.IconMode = False
        Me.gbnGame.InGame = False
        Me.gbnGame.InLecture = False
        Me.gbnGame.KifuPath = Nothing
        Me.gbnGame.Mode = GobanCtrl.Mode.Normal
        Me.gbnGame.MyName = Nothing
        Me.gbnGame.Name = "gbnGame"
        Me.gbnGame.OpName = Nothing
        Me.gbnGame.Passive = False
        Me.gbnGame.RelatedGoban = Nothing
        Me.gbnGame.SetMode = False
        Me.gbnGame.ShowSubmit = False
        Me.gbnGame.StoneNoFrom = 0
        Me.gbnGame.Student = Nothing
        Me.gbnGame.Teacher = Nothing
        '
        'tbpTeach
        '
        resources.ApplyResources(Me.tbpTeach, "tbpTeach")
        Me.tbpTeach.Controls.Add(Me.gbnLecture)
        Me.tbpTeach.Name = "tbpTeach"
        Me.tbpTeach.UseVisualStyleBackColor = True
        '
        'gbnLecture
        '
        resources.ApplyResources(Me.gbnLecture, "gbnLecture")
        Me.gbnLecture.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gbnLecture.CalcAbility = False
        Me.gbnLecture.GenLabel = False
        Me.gbnLecture.IconMode = False
        Me.gbnLecture.InGame = False
        Me.gbnLecture.InLecture = False
        Me.gbnLecture.KifuPath = Nothing
        Me.gbnLecture.Mode = GobanCtrl.Mode.Lecture
        Me.gbnLecture.MyName = Nothing
        Me.gbnLecture.Name = "gbnLecture"
        Me.gbnLecture.OpName = Nothing
        Me.gbnLecture.Passive = True
        Me.gbnLecture.RelatedGoban = Nothing
        Me.gbnLecture.SetMode = False
        Me.gbnLecture.ShowSubmit = False
        Me.gbnLecture.StoneNoFrom = 0
        Me.gbnLecture.Student = Nothing
        Me.gbnLecture.Teacher = Nothing
        '
        'tbpKifu
        '
        resources.ApplyResources(Me.tbpKifu, "tbpKifu")
        Me.tbpKifu.Controls.Add(Me.grdKifu)
        Me.tbpKifu.Controls.Add(Me.tabKifu)
        Me.tbpKifu.Name = "tbpKifu"
        Me.tbpKifu.UseVisualStyleBackColor = True
        '
        'grdKifu
        '
        resources.ApplyResources(Me.grdKifu, "grdKifu")
        Me.grdKifu.AllowUserToAddRows = False
        Me.grdKifu.AllowUserToResizeRows = False
        Me.grdKifu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdKifu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdKifu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdKifu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRef, Me.colDate, Me.colBlack, Me.colWhite, Me.colSet, Me.colRes})
        Me.grdKifu.EnableHeadersVisualStyles = False
        Me.grdKifu.MultiSelect = False
        Me.grdKifu.Name = "grdKifu"
        Me.grdKifu.ReadOnly = True
        Me.grdKifu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKifu.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdKifu.RowTemplate.Height = 24
        Me.grdKifu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colRef
        '
        Me.colRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.colRef.DefaultCellStyle = DataGridViewCellStyle3
        Me.colRef.Frozen = True
        resources.ApplyResources(Me.colRef, "colRef")
        Me.colRef.Name = "colRef"
        Me.colRef.ReadOnly = True
        Me.colRef.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colDate
        '
        Me.colDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colDate.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.colDate, "colDate")
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        Me.colDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colBlack
        '
        Me.colBlack.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colBlack.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colBlack, "colBlack")
        Me.colBlack.Name = "colBlack"
        Me.colBlack.ReadOnly = True
        Me.colBlack.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colWhite
        '
        Me.colWhite.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colWhite.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.colWhite, "colWhite")
        Me.colWhite.Name = "colWhite"
        Me.colWhite.ReadOnly = True
        Me.colWhite.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colSet
        '
        Me.colSet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colSet.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.colSet, "colSet")
        Me.colSet.Name = "colSet"
        Me.colSet.ReadOnly = True
        Me.colSet.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRes
        '
        Me.colRes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colRes.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.colRes, "colRes")
        Me.colRes.Name = "colRes"
        Me.colRes.ReadOnly = True
        Me.colRes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tabKifu
        '
        resources.ApplyResources(Me.tabKifu, "tabKifu")
        Me.tabKifu.Controls.Add(Me.tbpKifuCopy)
        Me.tabKifu.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabKifu.Name = "tabKifu"
        Me.tabKifu.SelectedIndex = 0
        Me.tabKifu.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpKifuCopy
        '
        resources.ApplyResources(Me.tbpKifuCopy, "tbpKifuCopy")
        Me.tbpKifuCopy.Name = "tbpKifuCopy"
        Me.tbpKifuCopy.UseVisualStyleBackColor = True
        '
        'pnlRight
        '
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.Controls.Add(Me.tabStu, 0, 1)
        Me.pnlRight.Controls.Add(Me.tabClass, 0, 0)
        Me.pnlRight.Name = "pnlRight"
        '
        'tabStu
        '
        resources.ApplyResources(Me.tabStu, "tabStu")
        Me.tabStu.Controls.Add(Me.tbpStuVideo)
        Me.tabStu.Controls.Add(Me.tbpChat)
        Me.tabStu.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabStu.Name = "tabStu"
        Me.tabStu.SelectedIndex = 0
        Me.tabStu.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpStuVideo
        '
        resources.ApplyResources(Me.tbpStuVideo, "tbpStuVideo")
        Me.tbpStuVideo.BackColor = System.Drawing.Color.Black
        Me.tbpStuVideo.Controls.Add(Me.pnlStuVideo)
        Me.tbpStuVideo.Name = "tbpStuVideo"
        '
        'pnlStuVideo
        '
        resources.ApplyResources(Me.pnlStuVideo, "pnlStuVideo")
        Me.pnlStuVideo.Name = "pnlStuVideo"
        '
        'tbpChat
        '
        resources.ApplyResources(Me.tbpChat, "tbpChat")
        Me.tbpChat.BackColor = System.Drawing.Color.Transparent
        Me.tbpChat.Controls.Add(Me.rtxMessage)
        Me.tbpChat.Controls.Add(Me.txtSendMessage)
        Me.tbpChat.Controls.Add(Me.btnSend)
        Me.tbpChat.Name = "tbpChat"
        '
        'rtxMessage
        '
        resources.ApplyResources(Me.rtxMessage, "rtxMessage")
        Me.rtxMessage.BackColor = System.Drawing.Color.Black
        Me.rtxMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxMessage.ForeColor = System.Drawing.Color.SpringGreen
        Me.rtxMessage.Name = "rtxMessage"
        Me.rtxMessage.ReadOnly = True
        '
        'txtSendMessage
        '
        resources.ApplyResources(Me.txtSendMessage, "txtSendMessage")
        Me.txtSendMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendMessage.Name = "txtSendMessage"
        '
        'btnSend
        '
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'tabClass
        '
        resources.ApplyResources(Me.tabClass, "tabClass")
        Me.tabClass.Controls.Add(Me.tbpTeaVideo)
        Me.tabClass.Controls.Add(Me.tbpClassInfo)
        Me.tabClass.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabClass.Name = "tabClass"
        Me.tabClass.SelectedIndex = 0
        Me.tabClass.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpTeaVideo
        '
        resources.ApplyResources(Me.tbpTeaVideo, "tbpTeaVideo")
        Me.tbpTeaVideo.BackColor = System.Drawing.Color.Black
        Me.tbpTeaVideo.Controls.Add(Me.pnlTeaVideo)
        Me.tbpTeaVideo.Name = "tbpTeaVideo"
        '
        'pnlTeaVideo
        '
        resources.ApplyResources(Me.pnlTeaVideo, "pnlTeaVideo")
        Me.pnlTeaVideo.Name = "pnlTeaVideo"
        '
        'tbpClassInfo
        '
        resources.ApplyResources(Me.tbpClassInfo, "tbpClassInfo")
        Me.tbpClassInfo.BackColor = System.Drawing.Color.Transparent
        Me.tbpClassInfo.Controls.Add(Me.lblTimeTableV)
        Me.tbpClassInfo.Controls.Add(Me.lblTimeTable)
        Me.tbpClassInfo.Controls.Add(Me.lblRankV)
        Me.tbpClassInfo.Controls.Add(Me.lblRank)
        Me.tbpClassInfo.Controls.Add(Me.lblLanguageV)
        Me.tbpClassInfo.Controls.Add(Me.lblLanguage)
        Me.tbpClassInfo.Controls.Add(Me.lblTeacherV)
        Me.tbpClassInfo.Controls.Add(Me.lblTeacher)
        Me.tbpClassInfo.Controls.Add(Me.lblOpenDateV)
        Me.tbpClassInfo.Controls.Add(Me.lblOpenDate)
        Me.tbpClassInfo.Controls.Add(Me.lblClassNameV)
        Me.tbpClassInfo.Controls.Add(Me.lblClassName)
        Me.tbpClassInfo.Controls.Add(Me.lblClassIdV)
        Me.tbpClassInfo.Controls.Add(Me.lblClassId)
        Me.tbpClassInfo.Name = "tbpClassInfo"
        '
        'lblTimeTableV
        '
        resources.ApplyResources(Me.lblTimeTableV, "lblTimeTableV")
        Me.lblTimeTableV.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeTableV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimeTableV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTimeTableV.ForeColor = System.Drawing.Color.Black
        Me.lblTimeTableV.Name = "lblTimeTableV"
        '
        'lblTimeTable
        '
        resources.ApplyResources(Me.lblTimeTable, "lblTimeTable")
        Me.lblTimeTable.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimeTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeTable.Name = "lblTimeTable"
        '
        'lblRankV
        '
        resources.ApplyResources(Me.lblRankV, "lblRankV")
        Me.lblRankV.BackColor = System.Drawing.Color.Transparent
        Me.lblRankV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRankV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRankV.ForeColor = System.Drawing.Color.Black
        Me.lblRankV.Name = "lblRankV"
        '
        'lblRank
        '
        resources.ApplyResources(Me.lblRank, "lblRank")
        Me.lblRank.BackColor = System.Drawing.Color.Transparent
        Me.lblRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRank.Name = "lblRank"
        '
        'lblLanguageV
        '
        resources.ApplyResources(Me.lblLanguageV, "lblLanguageV")
        Me.lblLanguageV.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguageV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLanguageV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblLanguageV.ForeColor = System.Drawing.Color.Black
        Me.lblLanguageV.Name = "lblLanguageV"
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLanguage.Name = "lblLanguage"
        '
        'lblTeacherV
        '
        resources.ApplyResources(Me.lblTeacherV, "lblTeacherV")
        Me.lblTeacherV.BackColor = System.Drawing.Color.Transparent
        Me.lblTeacherV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTeacherV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTeacherV.ForeColor = System.Drawing.Color.Black
        Me.lblTeacherV.Name = "lblTeacherV"
        '
        'lblTeacher
        '
        resources.ApplyResources(Me.lblTeacher, "lblTeacher")
        Me.lblTeacher.BackColor = System.Drawing.Color.Transparent
        Me.lblTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTeacher.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTeacher.Name = "lblTeacher"
        '
        'lblOpenDateV
        '
        resources.ApplyResources(Me.lblOpenDateV, "lblOpenDateV")
        Me.lblOpenDateV.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenDateV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOpenDateV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblOpenDateV.ForeColor = System.Drawing.Color.Black
        Me.lblOpenDateV.Name = "lblOpenDateV"
        '
        'lblOpenDate
        '
        resources.ApplyResources(Me.lblOpenDate, "lblOpenDate")
        Me.lblOpenDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOpenDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOpenDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpenDate.Name = "lblOpenDate"
        '
        'lblClassNameV
        '
        resources.ApplyResources(Me.lblClassNameV, "lblClassNameV")
        Me.lblClassNameV.BackColor = System.Drawing.Color.Transparent
        Me.lblClassNameV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassNameV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblClassNameV.ForeColor = System.Drawing.Color.Black
        Me.lblClassNameV.Name = "lblClassNameV"
        '
        'lblClassName
        '
        resources.ApplyResources(Me.lblClassName, "lblClassName")
        Me.lblClassName.BackColor = System.Drawing.Color.Transparent
        Me.lblClassName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClassName.Name = "lblClassName"
        '
        'lblClassIdV
        '
        resources.ApplyResources(Me.lblClassIdV, "lblClassIdV")
        Me.lblClassIdV.BackColor = System.Drawing.Color.Transparent
        Me.lblClassIdV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassIdV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblClassIdV.ForeColor = System.Drawing.Color.Black
        Me.lblClassIdV.Name = "lblClassIdV"
        '
        'lblClassId
        '
        resources.ApplyResources(Me.lblClassId, "lblClassId")
        Me.lblClassId.BackColor = System.Drawing.Color.Transparent
        Me.lblClassId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClassId.Name = "lblClassId"
        '
        'pnlButton
        '
        resources.ApplyResources(Me.pnlButton, "pnlButton")
        Me.pnlButton.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnlButton.Controls.Add(Me.AxVideoChatSender1)
        Me.pnlButton.Controls.Add(Me.btnQAGoban)
        Me.pnlButton.Controls.Add(Me.btnKento)
        Me.pnlButton.Controls.Add(Me.btnVideoUpdate)
        Me.pnlButton.Controls.Add(Me.btnSet)
        Me.pnlButton.Controls.Add(Me.picConnect)
        Me.pnlButton.Controls.Add(Me.lblDateTime)
        Me.pnlButton.Controls.Add(Me.btnAttention)
        Me.pnlButton.Controls.Add(Me.btnLeave)
        Me.pnlButton.Name = "pnlButton"
        '
        'AxVideoChatSender1
        '
        resources.ApplyResources(Me.AxVideoChatSender1, "AxVideoChatSender1")
        Me.AxVideoChatSender1.Name = "AxVideoChatSender1"
        Me.AxVideoChatSender1.OcxState = CType(resources.GetObject("AxVideoChatSender1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'btnQAGoban
        '
        resources.ApplyResources(Me.btnQAGoban, "btnQAGoban")
        Me.btnQAGoban.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnQAGoban.Name = "btnQAGoban"
        Me.btnQAGoban.UseVisualStyleBackColor = False
        '
        'btnKento
        '
        resources.ApplyResources(Me.btnKento, "btnKento")
        Me.btnKento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKento.Name = "btnKento"
        Me.btnKento.UseVisualStyleBackColor = False
        '
        'btnVideoUpdate
        '
        resources.ApplyResources(Me.btnVideoUpdate, "btnVideoUpdate")
        Me.btnVideoUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnVideoUpdate.Name = "btnVideoUpdate"
        Me.btnVideoUpdate.UseVisualStyleBackColor = False
        '
        'btnSet
        '
        resources.ApplyResources(Me.btnSet, "btnSet")
        Me.btnSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSet.Name = "btnSet"
        Me.btnSet.UseVisualStyleBackColor = False
        '
        'picConnect
        '
        resources.ApplyResources(Me.picConnect, "picConnect")
        Me.picConnect.BackColor = System.Drawing.Color.Transparent
        Me.picConnect.Name = "picConnect"
        Me.picConnect.TabStop = False
        '
        'lblDateTime
        '
        resources.ApplyResources(Me.lblDateTime, "lblDateTime")
        Me.lblDateTime.BackColor = System.Drawing.Color.Black
        Me.lblDateTime.ForeColor = System.Drawing.Color.Lime
        Me.lblDateTime.Name = "lblDateTime"
        '
        'btnAttention
        '
        resources.ApplyResources(Me.btnAttention, "btnAttention")
        Me.btnAttention.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAttention.Name = "btnAttention"
        Me.btnAttention.UseVisualStyleBackColor = False
        '
        'btnLeave
        '
        resources.ApplyResources(Me.btnLeave, "btnLeave")
        Me.btnLeave.BackColor = System.Drawing.Color.YellowGreen
        Me.btnLeave.Name = "btnLeave"
        Me.btnLeave.UseVisualStyleBackColor = False
        '
        'tmLectureQA
        '
        Me.tmLectureQA.Interval = 1000
        '
        'tmLectureReq
        '
        Me.tmLectureReq.Enabled = True
        Me.tmLectureReq.Interval = 4000
        '
        'frmMainStu
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlLeft)
        Me.DoubleBuffered = True
        Me.Name = "frmMainStu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlLeft.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tbpKyoku.ResumeLayout(False)
        Me.tbpTeach.ResumeLayout(False)
        Me.tbpKifu.ResumeLayout(False)
        CType(Me.grdKifu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKifu.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.tabStu.ResumeLayout(False)
        Me.tbpStuVideo.ResumeLayout(False)
        Me.tbpChat.ResumeLayout(False)
        Me.tbpChat.PerformLayout()
        Me.tabClass.ResumeLayout(False)
        Me.tbpTeaVideo.ResumeLayout(False)
        Me.tbpClassInfo.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        CType(Me.AxVideoChatSender1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmAttention As System.Windows.Forms.Timer
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnAttention As System.Windows.Forms.Button
    Friend WithEvents btnLeave As System.Windows.Forms.Button
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents tmSocket As System.Windows.Forms.Timer
    Friend WithEvents tmClock As System.Windows.Forms.Timer
    Friend WithEvents picConnect As System.Windows.Forms.PictureBox
    Friend WithEvents tmConnect As System.Windows.Forms.Timer
    Friend WithEvents tmMessage As System.Windows.Forms.Timer
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents pnlRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabStu As System.Windows.Forms.TabControl
    Friend WithEvents tbpStuVideo As System.Windows.Forms.TabPage
    Friend WithEvents tbpChat As System.Windows.Forms.TabPage
    Friend WithEvents rtxMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents txtSendMessage As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents tabClass As System.Windows.Forms.TabControl
    Friend WithEvents tbpTeaVideo As System.Windows.Forms.TabPage
    Friend WithEvents tbpClassInfo As System.Windows.Forms.TabPage
    Friend WithEvents lblTimeTableV As System.Windows.Forms.Label
    Friend WithEvents lblTimeTable As System.Windows.Forms.Label
    Friend WithEvents lblRankV As System.Windows.Forms.Label
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents lblLanguageV As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblTeacherV As System.Windows.Forms.Label
    Friend WithEvents lblTeacher As System.Windows.Forms.Label
    Friend WithEvents lblOpenDateV As System.Windows.Forms.Label
    Friend WithEvents lblOpenDate As System.Windows.Forms.Label
    Friend WithEvents lblClassNameV As System.Windows.Forms.Label
    Friend WithEvents lblClassName As System.Windows.Forms.Label
    Friend WithEvents lblClassIdV As System.Windows.Forms.Label
    Friend WithEvents lblClassId As System.Windows.Forms.Label
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpKyoku As System.Windows.Forms.TabPage
    Friend WithEvents gbnGame As GobanCtrl.Goban
    Friend WithEvents tbpTeach As System.Windows.Forms.TabPage
    Friend WithEvents gbnLecture As GobanCtrl.Goban
    Friend WithEvents tbpKifu As System.Windows.Forms.TabPage
    Friend WithEvents btnVideoUpdate As System.Windows.Forms.Button
    Friend WithEvents ConnectSocket As WinsockCtrl.Winsock
    Friend WithEvents tmNetcheck As System.Windows.Forms.Timer
    Friend WithEvents btnKento As System.Windows.Forms.Button
    Friend WithEvents tabKifu As System.Windows.Forms.TabControl
    Friend WithEvents tbpKifuCopy As System.Windows.Forms.TabPage
    Friend WithEvents tmGame As System.Windows.Forms.Timer
    Friend WithEvents tmLecture As System.Windows.Forms.Timer
    Friend WithEvents grdKifu As System.Windows.Forms.DataGridView
    Friend WithEvents pnlStuVideo As dravolia.PanelVedio
    Friend WithEvents pnlTeaVideo As dravolia.PanelVedio
    Friend WithEvents btnQAGoban As System.Windows.Forms.Button
    Friend WithEvents tmLectureQA As System.Windows.Forms.Timer
    Friend WithEvents tmLectureReq As System.Windows.Forms.Timer
    Friend WithEvents colRef As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBlack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWhite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AxVideoChatSender1 As AxVideoChatSenderLib.AxVideoChatSender
End Class
