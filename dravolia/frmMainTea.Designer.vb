<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainTea
    Inherits dravolia.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainTea))
        Me.tmClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmSocket = New System.Windows.Forms.Timer(Me.components)
        Me.tmAttention = New System.Windows.Forms.Timer(Me.components)
        Me.tmMessage = New System.Windows.Forms.Timer(Me.components)
        Me.tmVideo = New System.Windows.Forms.Timer(Me.components)
        Me.ListenSocket = New WinsockCtrl.Winsock()
        Me.pnlAll = New System.Windows.Forms.Panel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlGoban = New System.Windows.Forms.TableLayoutPanel()
        Me.grdStu = New System.Windows.Forms.DataGridView()
        Me.colAttendState = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colCamera = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLecture = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAttention = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colGame = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colKento = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colDetail = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRank = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGender = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCountry = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlRight = New System.Windows.Forms.TableLayoutPanel()
        Me.tabClass = New System.Windows.Forms.TabControl()
        Me.tbpTeaVideo = New System.Windows.Forms.TabPage()
        Me.pnlTeaVideo = New dravolia.PanelVedio()
        Me.tbpChat = New System.Windows.Forms.TabPage()
        Me.cmbStudent = New System.Windows.Forms.ComboBox()
        Me.rtxMessage = New System.Windows.Forms.RichTextBox()
        Me.txtSendMessage = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.tbpClassInfo = New System.Windows.Forms.TabPage()
        Me.pnlServer = New System.Windows.Forms.Panel()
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
        Me.tabStu = New System.Windows.Forms.TabControl()
        Me.tbpStuVideo = New System.Windows.Forms.TabPage()
        Me.pnlStuVideo = New dravolia.PanelVedio()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.AxVideoChatSender1 = New AxVideoChatSenderLib.AxVideoChatSender()
        Me.btnServer = New System.Windows.Forms.Button()
        Me.btnKento = New System.Windows.Forms.Button()
        Me.btnVideoUpdate = New System.Windows.Forms.Button()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.btnLecture = New System.Windows.Forms.Button()
        Me.btnLeave = New System.Windows.Forms.Button()
        Me.pnlAll.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.grdStu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.tabClass.SuspendLayout()
        Me.tbpTeaVideo.SuspendLayout()
        Me.tbpChat.SuspendLayout()
        Me.tbpClassInfo.SuspendLayout()
        Me.tabStu.SuspendLayout()
        Me.tbpStuVideo.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        CType(Me.AxVideoChatSender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmClock
        '
        Me.tmClock.Enabled = True
        Me.tmClock.Interval = 1000
        '
        'tmSocket
        '
        Me.tmSocket.Interval = 200
        '
        'tmAttention
        '
        Me.tmAttention.Enabled = True
        Me.tmAttention.Interval = 1000
        '
        'tmMessage
        '
        Me.tmMessage.Interval = 1000
        '
        'tmVideo
        '
        Me.tmVideo.Enabled = True
        Me.tmVideo.Interval = 500
        '
        'ListenSocket
        '
        Me.ListenSocket.BaseStream = Nothing
        Me.ListenSocket.LocalPort = 80
        Me.ListenSocket.RemoteIP = "127.0.0.1"
        Me.ListenSocket.RemotePort = 80
        '
        'pnlAll
        '
        resources.ApplyResources(Me.pnlAll, "pnlAll")
        Me.pnlAll.Controls.Add(Me.pnlLeft)
        Me.pnlAll.Controls.Add(Me.pnlRight)
        Me.pnlAll.Controls.Add(Me.pnlButton)
        Me.pnlAll.Name = "pnlAll"
        '
        'pnlLeft
        '
        resources.ApplyResources(Me.pnlLeft, "pnlLeft")
        Me.pnlLeft.Controls.Add(Me.pnlGoban)
        Me.pnlLeft.Controls.Add(Me.grdStu)
        Me.pnlLeft.Name = "pnlLeft"
        '
        'pnlGoban
        '
        resources.ApplyResources(Me.pnlGoban, "pnlGoban")
        Me.pnlGoban.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlGoban.Name = "pnlGoban"
        '
        'grdStu
        '
        resources.ApplyResources(Me.grdStu, "grdStu")
        Me.grdStu.AllowUserToAddRows = False
        Me.grdStu.AllowUserToResizeRows = False
        Me.grdStu.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdStu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdStu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdStu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdStu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAttendState, Me.colCamera, Me.colLecture, Me.colAttention, Me.colGame, Me.colKento, Me.colDetail, Me.colType, Me.colID, Me.colName, Me.colRank, Me.colGender, Me.colCountry})
        Me.grdStu.EnableHeadersVisualStyles = False
        Me.grdStu.MultiSelect = False
        Me.grdStu.Name = "grdStu"
        Me.grdStu.ReadOnly = True
        Me.grdStu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStu.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdStu.RowTemplate.Height = 24
        Me.grdStu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colAttendState
        '
        Me.colAttendState.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle2.NullValue = Nothing
        Me.colAttendState.DefaultCellStyle = DataGridViewCellStyle2
        Me.colAttendState.FillWeight = 50.0!
        Me.colAttendState.Frozen = True
        resources.ApplyResources(Me.colAttendState, "colAttendState")
        Me.colAttendState.Name = "colAttendState"
        Me.colAttendState.ReadOnly = True
        Me.colAttendState.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colCamera
        '
        Me.colCamera.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.colCamera.DefaultCellStyle = DataGridViewCellStyle3
        Me.colCamera.Frozen = True
        resources.ApplyResources(Me.colCamera, "colCamera")
        Me.colCamera.Name = "colCamera"
        Me.colCamera.ReadOnly = True
        Me.colCamera.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colLecture
        '
        Me.colLecture.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLecture.Frozen = True
        resources.ApplyResources(Me.colLecture, "colLecture")
        Me.colLecture.Name = "colLecture"
        Me.colLecture.ReadOnly = True
        Me.colLecture.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colAttention
        '
        Me.colAttention.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.colAttention.DefaultCellStyle = DataGridViewCellStyle4
        Me.colAttention.Frozen = True
        resources.ApplyResources(Me.colAttention, "colAttention")
        Me.colAttention.Name = "colAttention"
        Me.colAttention.ReadOnly = True
        Me.colAttention.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colGame
        '
        Me.colGame.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.colGame.DefaultCellStyle = DataGridViewCellStyle5
        Me.colGame.Frozen = True
        resources.ApplyResources(Me.colGame, "colGame")
        Me.colGame.Name = "colGame"
        Me.colGame.ReadOnly = True
        Me.colGame.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colKento
        '
        Me.colKento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.colKento.DefaultCellStyle = DataGridViewCellStyle6
        Me.colKento.Frozen = True
        resources.ApplyResources(Me.colKento, "colKento")
        Me.colKento.Name = "colKento"
        Me.colKento.ReadOnly = True
        Me.colKento.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colDetail
        '
        Me.colDetail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.colDetail.DefaultCellStyle = DataGridViewCellStyle7
        Me.colDetail.Frozen = True
        resources.ApplyResources(Me.colDetail, "colDetail")
        Me.colDetail.Name = "colDetail"
        Me.colDetail.ReadOnly = True
        Me.colDetail.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colType
        '
        Me.colType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.colType.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.colType, "colType")
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        Me.colType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colID
        '
        Me.colID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.colID, "colID")
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        Me.colID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.colName.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRank
        '
        Me.colRank.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.colRank.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.colRank, "colRank")
        Me.colRank.Name = "colRank"
        Me.colRank.ReadOnly = True
        Me.colRank.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colRank.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGender
        '
        Me.colGender.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.colGender.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.colGender, "colGender")
        Me.colGender.Name = "colGender"
        Me.colGender.ReadOnly = True
        Me.colGender.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colGender.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCountry
        '
        Me.colCountry.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.colCountry.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.colCountry, "colCountry")
        Me.colCountry.Name = "colCountry"
        Me.colCountry.ReadOnly = True
        Me.colCountry.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCountry.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pnlRight
        '
        resources.ApplyResources(Me.pnlRight, "pnlRight")
        Me.pnlRight.Controls.Add(Me.tabClass, 0, 1)
        Me.pnlRight.Controls.Add(Me.tabStu, 0, 0)
        Me.pnlRight.Name = "pnlRight"
        '
        'tabClass
        '
        resources.ApplyResources(Me.tabClass, "tabClass")
        Me.tabClass.Controls.Add(Me.tbpTeaVideo)
        Me.tabClass.Controls.Add(Me.tbpChat)
        Me.tabClass.Controls.Add(Me.tbpClassInfo)
        Me.tabClass.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabClass.Multiline = True
        Me.tabClass.Name = "tabClass"
        Me.tabClass.SelectedIndex = 0
        Me.tabClass.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpTeaVideo
        '
        resources.ApplyResources(Me.tbpTeaVideo, "tbpTeaVideo")
        Me.tbpTeaVideo.BackColor = System.Drawing.Color.Transparent
        Me.tbpTeaVideo.Controls.Add(Me.pnlTeaVideo)
        Me.tbpTeaVideo.Name = "tbpTeaVideo"
        '
        'pnlTeaVideo
        '
        resources.ApplyResources(Me.pnlTeaVideo, "pnlTeaVideo")
        Me.pnlTeaVideo.BackColor = System.Drawing.Color.Black
        Me.pnlTeaVideo.Name = "pnlTeaVideo"
        '
        'tbpChat
        '
        resources.ApplyResources(Me.tbpChat, "tbpChat")
        Me.tbpChat.BackColor = System.Drawing.Color.Transparent
        Me.tbpChat.Controls.Add(Me.cmbStudent)
        Me.tbpChat.Controls.Add(Me.rtxMessage)
        Me.tbpChat.Controls.Add(Me.txtSendMessage)
        Me.tbpChat.Controls.Add(Me.btnSend)
        Me.tbpChat.Name = "tbpChat"
        '
        'cmbStudent
        '
        resources.ApplyResources(Me.cmbStudent, "cmbStudent")
        Me.cmbStudent.BackColor = System.Drawing.Color.LightSeaGreen
        Me.cmbStudent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStudent.FormattingEnabled = True
        Me.cmbStudent.Name = "cmbStudent"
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
        'tbpClassInfo
        '
        resources.ApplyResources(Me.tbpClassInfo, "tbpClassInfo")
        Me.tbpClassInfo.BackColor = System.Drawing.Color.Transparent
        Me.tbpClassInfo.Controls.Add(Me.pnlServer)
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
        'pnlServer
        '
        resources.ApplyResources(Me.pnlServer, "pnlServer")
        Me.pnlServer.Name = "pnlServer"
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
        'tabStu
        '
        resources.ApplyResources(Me.tabStu, "tabStu")
        Me.tabStu.Controls.Add(Me.tbpStuVideo)
        Me.tabStu.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabStu.Multiline = True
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
        'pnlButton
        '
        resources.ApplyResources(Me.pnlButton, "pnlButton")
        Me.pnlButton.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnlButton.Controls.Add(Me.AxVideoChatSender1)
        Me.pnlButton.Controls.Add(Me.btnServer)
        Me.pnlButton.Controls.Add(Me.btnKento)
        Me.pnlButton.Controls.Add(Me.btnVideoUpdate)
        Me.pnlButton.Controls.Add(Me.btnSet)
        Me.pnlButton.Controls.Add(Me.lblDateTime)
        Me.pnlButton.Controls.Add(Me.btnLecture)
        Me.pnlButton.Controls.Add(Me.btnLeave)
        Me.pnlButton.Name = "pnlButton"
        '
        'AxVideoChatSender1
        '
        resources.ApplyResources(Me.AxVideoChatSender1, "AxVideoChatSender1")
        Me.AxVideoChatSender1.Name = "AxVideoChatSender1"
        Me.AxVideoChatSender1.OcxState = CType(resources.GetObject("AxVideoChatSender1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'btnServer
        '
        resources.ApplyResources(Me.btnServer, "btnServer")
        Me.btnServer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnServer.Name = "btnServer"
        Me.btnServer.UseVisualStyleBackColor = False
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
        'lblDateTime
        '
        resources.ApplyResources(Me.lblDateTime, "lblDateTime")
        Me.lblDateTime.BackColor = System.Drawing.Color.Black
        Me.lblDateTime.ForeColor = System.Drawing.Color.Lime
        Me.lblDateTime.Name = "lblDateTime"
        '
        'btnLecture
        '
        resources.ApplyResources(Me.btnLecture, "btnLecture")
        Me.btnLecture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLecture.Name = "btnLecture"
        Me.btnLecture.UseVisualStyleBackColor = False
        '
        'btnLeave
        '
        resources.ApplyResources(Me.btnLeave, "btnLeave")
        Me.btnLeave.BackColor = System.Drawing.Color.YellowGreen
        Me.btnLeave.Name = "btnLeave"
        Me.btnLeave.UseVisualStyleBackColor = False
        '
        'frmMainTea
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlAll)
        Me.DoubleBuffered = True
        Me.Name = "frmMainTea"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlAll.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.grdStu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.tabClass.ResumeLayout(False)
        Me.tbpTeaVideo.ResumeLayout(False)
        Me.tbpChat.ResumeLayout(False)
        Me.tbpChat.PerformLayout()
        Me.tbpClassInfo.ResumeLayout(False)
        Me.tabStu.ResumeLayout(False)
        Me.tbpStuVideo.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        CType(Me.AxVideoChatSender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmClock As System.Windows.Forms.Timer
    Friend WithEvents tmSocket As System.Windows.Forms.Timer
    Friend WithEvents tmAttention As System.Windows.Forms.Timer
    Friend WithEvents tmMessage As System.Windows.Forms.Timer
    Friend WithEvents tmVideo As System.Windows.Forms.Timer
    Friend WithEvents pnlAll As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.TableLayoutPanel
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
    Friend WithEvents tbpChat As System.Windows.Forms.TabPage
    Friend WithEvents cmbStudent As System.Windows.Forms.ComboBox
    Friend WithEvents rtxMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents txtSendMessage As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents tabStu As System.Windows.Forms.TabControl
    Friend WithEvents tbpStuVideo As System.Windows.Forms.TabPage
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents btnLecture As System.Windows.Forms.Button
    Friend WithEvents btnLeave As System.Windows.Forms.Button
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlGoban As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdStu As System.Windows.Forms.DataGridView
    Friend WithEvents ListenSocket As WinsockCtrl.Winsock
    Friend WithEvents btnVideoUpdate As System.Windows.Forms.Button
    Friend WithEvents btnKento As System.Windows.Forms.Button
    Friend WithEvents pnlStuVideo As dravolia.PanelVedio
    Friend WithEvents pnlTeaVideo As dravolia.PanelVedio
    Friend WithEvents pnlServer As System.Windows.Forms.Panel
    Friend WithEvents btnServer As System.Windows.Forms.Button
    Friend WithEvents colAttendState As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colCamera As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLecture As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAttention As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colGame As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colKento As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colDetail As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRank As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGender As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCountry As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AxVideoChatSender1 As AxVideoChatSenderLib.AxVideoChatSender
End Class
