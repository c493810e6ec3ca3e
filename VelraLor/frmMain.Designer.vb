<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.AxVideoChatServer1 = New AxVideoChatServerLib.AxVideoChatServer()
        Me.lbxUser = New System.Windows.Forms.ListBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.lbxParam = New System.Windows.Forms.ListBox()
        Me.lbxMsg = New System.Windows.Forms.ListBox()
        CType(Me.AxVideoChatServer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxVideoChatServer1
        '
        Me.AxVideoChatServer1.Enabled = True
        Me.AxVideoChatServer1.Location = New System.Drawing.Point(167, 175)
        Me.AxVideoChatServer1.Name = "AxVideoChatServer1"
        Me.AxVideoChatServer1.OcxState = CType(resources.GetObject("AxVideoChatServer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxVideoChatServer1.Size = New System.Drawing.Size(100, 50)
        Me.AxVideoChatServer1.TabIndex = 0
        '
        'lbxUser
        '
        Me.lbxUser.FormattingEnabled = True
        Me.lbxUser.ItemHeight = 15
        Me.lbxUser.Location = New System.Drawing.Point(274, 60)
        Me.lbxUser.Name = "lbxUser"
        Me.lbxUser.Size = New System.Drawing.Size(124, 229)
        Me.lbxUser.TabIndex = 1
        '
        'lblPort
        '
        Me.lblPort.BackColor = System.Drawing.Color.White
        Me.lblPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPort.Location = New System.Drawing.Point(207, 6)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(60, 23)
        Me.lblPort.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(141, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "PRT"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "RM."
        '
        'lblRoom
        '
        Me.lblRoom.BackColor = System.Drawing.Color.White
        Me.lblRoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRoom.Location = New System.Drawing.Point(74, 6)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(60, 23)
        Me.lblRoom.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(8, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 23)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "TTL"
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCaption.Location = New System.Drawing.Point(74, 34)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(324, 23)
        Me.lblCaption.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(271, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 23)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "KEY"
        '
        'lblKey
        '
        Me.lblKey.BackColor = System.Drawing.Color.White
        Me.lblKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKey.Location = New System.Drawing.Point(338, 6)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(60, 23)
        Me.lblKey.TabIndex = 9
        '
        'lbxParam
        '
        Me.lbxParam.FormattingEnabled = True
        Me.lbxParam.ItemHeight = 15
        Me.lbxParam.Location = New System.Drawing.Point(8, 60)
        Me.lbxParam.Name = "lbxParam"
        Me.lbxParam.Size = New System.Drawing.Size(259, 109)
        Me.lbxParam.TabIndex = 11
        '
        'lbxMsg
        '
        Me.lbxMsg.FormattingEnabled = True
        Me.lbxMsg.ItemHeight = 15
        Me.lbxMsg.Location = New System.Drawing.Point(8, 171)
        Me.lbxMsg.Name = "lbxMsg"
        Me.lbxMsg.Size = New System.Drawing.Size(259, 124)
        Me.lbxMsg.TabIndex = 12
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 313)
        Me.Controls.Add(Me.lbxMsg)
        Me.Controls.Add(Me.lbxParam)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblRoom)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.lbxUser)
        Me.Controls.Add(Me.AxVideoChatServer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMain"
        Me.Text = "Northwind Conference Server"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxVideoChatServer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxVideoChatServer1 As AxVideoChatServerLib.AxVideoChatServer
    Friend WithEvents lbxUser As System.Windows.Forms.ListBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents lbxParam As System.Windows.Forms.ListBox
    Friend WithEvents lbxMsg As System.Windows.Forms.ListBox

End Class
