<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartup
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartup))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmMoni = New System.Windows.Forms.Timer(Me.components)
        Me.ofdSet = New System.Windows.Forms.OpenFileDialog()
        Me.tmClock = New System.Windows.Forms.Timer(Me.components)
        Me.fbdKifu = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.btnConfirmIP = New System.Windows.Forms.Button()
        Me.btnKifuBackup = New System.Windows.Forms.Button()
        Me.btnKifuRestore = New System.Windows.Forms.Button()
        Me.btnUsbSave = New System.Windows.Forms.Button()
        Me.btnUsbLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.tblTea = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lnkGuide = New System.Windows.Forms.LinkLabel()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.grpEMail = New System.Windows.Forms.GroupBox()
        Me.btnSendTest = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.lblSever = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.cmbRank = New System.Windows.Forms.ComboBox()
        Me.lblRank = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optFemale = New System.Windows.Forms.RadioButton()
        Me.optMale = New System.Windows.Forms.RadioButton()
        Me.lblGender = New System.Windows.Forms.Label()
        Me.txtTeaID = New System.Windows.Forms.TextBox()
        Me.lbTeaID = New System.Windows.Forms.Label()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.tblClassStu = New System.Windows.Forms.TabControl()
        Me.tbpClass = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grdClass = New System.Windows.Forms.DataGridView()
        Me.colDel1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colEdit1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colContact = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colEnter = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colClassID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClassName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRank = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTimetable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbpStudent = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.grdStu = New System.Windows.Forms.DataGridView()
        Me.colDel2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colEdit2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colStuID2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStuName2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRank2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCountry = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlButton.SuspendLayout()
        Me.tblTea.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEMail.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tblClassStu.SuspendLayout()
        Me.tbpClass.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grdClass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpStudent.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.grdStu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmMoni
        '
        Me.tmMoni.Interval = 1000
        '
        'ofdSet
        '
        resources.ApplyResources(Me.ofdSet, "ofdSet")
        Me.ofdSet.Multiselect = True
        '
        'tmClock
        '
        Me.tmClock.Enabled = True
        Me.tmClock.Interval = 1000
        '
        'pnlButton
        '
        Me.pnlButton.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnlButton.Controls.Add(Me.btnConfirmIP)
        Me.pnlButton.Controls.Add(Me.btnKifuBackup)
        Me.pnlButton.Controls.Add(Me.btnKifuRestore)
        Me.pnlButton.Controls.Add(Me.btnUsbSave)
        Me.pnlButton.Controls.Add(Me.btnUsbLoad)
        Me.pnlButton.Controls.Add(Me.btnSave)
        Me.pnlButton.Controls.Add(Me.btnClose)
        Me.pnlButton.Controls.Add(Me.lblDateTime)
        resources.ApplyResources(Me.pnlButton, "pnlButton")
        Me.pnlButton.Name = "pnlButton"
        '
        'btnConfirmIP
        '
        resources.ApplyResources(Me.btnConfirmIP, "btnConfirmIP")
        Me.btnConfirmIP.BackColor = System.Drawing.Color.LightSeaGreen
        Me.btnConfirmIP.ForeColor = System.Drawing.Color.Black
        Me.btnConfirmIP.Name = "btnConfirmIP"
        Me.btnConfirmIP.UseVisualStyleBackColor = False
        '
        'btnKifuBackup
        '
        resources.ApplyResources(Me.btnKifuBackup, "btnKifuBackup")
        Me.btnKifuBackup.BackColor = System.Drawing.Color.Gold
        Me.btnKifuBackup.ForeColor = System.Drawing.Color.Black
        Me.btnKifuBackup.Name = "btnKifuBackup"
        Me.btnKifuBackup.UseVisualStyleBackColor = False
        '
        'btnKifuRestore
        '
        resources.ApplyResources(Me.btnKifuRestore, "btnKifuRestore")
        Me.btnKifuRestore.BackColor = System.Drawing.Color.Gold
        Me.btnKifuRestore.ForeColor = System.Drawing.Color.Black
        Me.btnKifuRestore.Name = "btnKifuRestore"
        Me.btnKifuRestore.UseVisualStyleBackColor = False
        '
        'btnUsbSave
        '
        resources.ApplyResources(Me.btnUsbSave, "btnUsbSave")
        Me.btnUsbSave.BackColor = System.Drawing.Color.Gold
        Me.btnUsbSave.ForeColor = System.Drawing.Color.Black
        Me.btnUsbSave.Name = "btnUsbSave"
        Me.btnUsbSave.UseVisualStyleBackColor = False
        '
        'btnUsbLoad
        '
        resources.ApplyResources(Me.btnUsbLoad, "btnUsbLoad")
        Me.btnUsbLoad.BackColor = System.Drawing.Color.Gold
        Me.btnUsbLoad.ForeColor = System.Drawing.Color.Black
        Me.btnUsbLoad.Name = "btnUsbLoad"
        Me.btnUsbLoad.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.BackColor = System.Drawing.Color.YellowGreen
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblDateTime
        '
        Me.lblDateTime.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblDateTime, "lblDateTime")
        Me.lblDateTime.ForeColor = System.Drawing.Color.Lime
        Me.lblDateTime.Name = "lblDateTime"
        '
        'tblTea
        '
        resources.ApplyResources(Me.tblTea, "tblTea")
        Me.tblTea.Controls.Add(Me.TabPage1)
        Me.tblTea.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tblTea.Name = "tblTea"
        Me.tblTea.SelectedIndex = 0
        Me.tblTea.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.picLogo)
        Me.TabPage1.Controls.Add(Me.lnkGuide)
        Me.TabPage1.Controls.Add(Me.cmbLanguage)
        Me.TabPage1.Controls.Add(Me.lblMsg)
        Me.TabPage1.Controls.Add(Me.grpEMail)
        Me.TabPage1.Controls.Add(Me.cmbRank)
        Me.TabPage1.Controls.Add(Me.lblRank)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.lblGender)
        Me.TabPage1.Controls.Add(Me.txtTeaID)
        Me.TabPage1.Controls.Add(Me.lbTeaID)
        Me.TabPage1.Controls.Add(Me.txtFullName)
        Me.TabPage1.Controls.Add(Me.lblFullName)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        resources.ApplyResources(Me.picLogo, "picLogo")
        Me.picLogo.Image = My.Resources.Resources.Logo
        Me.picLogo.Name = "picLogo"
        Me.picLogo.TabStop = False
        '
        'lnkGuide
        '
        resources.ApplyResources(Me.lnkGuide, "lnkGuide")
        Me.lnkGuide.Name = "lnkGuide"
        Me.lnkGuide.TabStop = True
        '
        'cmbLanguage
        '
        resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Items.AddRange(New Object() {resources.GetString("cmbLanguage.Items"), resources.GetString("cmbLanguage.Items1"), resources.GetString("cmbLanguage.Items2"), resources.GetString("cmbLanguage.Items3")})
        Me.cmbLanguage.Name = "cmbLanguage"
        '
        'lblMsg
        '
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Name = "lblMsg"
        '
        'grpEMail
        '
        Me.grpEMail.BackColor = System.Drawing.Color.Transparent
        Me.grpEMail.Controls.Add(Me.btnSendTest)
        Me.grpEMail.Controls.Add(Me.txtPassword)
        Me.grpEMail.Controls.Add(Me.lblPassword)
        Me.grpEMail.Controls.Add(Me.txtUser)
        Me.grpEMail.Controls.Add(Me.lblUser)
        Me.grpEMail.Controls.Add(Me.txtPort)
        Me.grpEMail.Controls.Add(Me.lblPort)
        Me.grpEMail.Controls.Add(Me.txtServer)
        Me.grpEMail.Controls.Add(Me.lblSever)
        Me.grpEMail.Controls.Add(Me.txtEmail)
        Me.grpEMail.Controls.Add(Me.lblEmail)
        Me.grpEMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.grpEMail, "grpEMail")
        Me.grpEMail.Name = "grpEMail"
        Me.grpEMail.TabStop = False
        '
        'btnSendTest
        '
        resources.ApplyResources(Me.btnSendTest, "btnSendTest")
        Me.btnSendTest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSendTest.ForeColor = System.Drawing.Color.Black
        Me.btnSendTest.Name = "btnSendTest"
        Me.btnSendTest.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Name = "lblPassword"
        '
        'txtUser
        '
        Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtUser, "txtUser")
        Me.txtUser.Name = "txtUser"
        '
        'lblUser
        '
        Me.lblUser.BackColor = System.Drawing.Color.Transparent
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblUser, "lblUser")
        Me.lblUser.ForeColor = System.Drawing.Color.Black
        Me.lblUser.Name = "lblUser"
        '
        'txtPort
        '
        Me.txtPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.Name = "txtPort"
        '
        'lblPort
        '
        Me.lblPort.BackColor = System.Drawing.Color.Transparent
        Me.lblPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPort, "lblPort")
        Me.lblPort.ForeColor = System.Drawing.Color.Black
        Me.lblPort.Name = "lblPort"
        '
        'txtServer
        '
        Me.txtServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtServer, "txtServer")
        Me.txtServer.Name = "txtServer"
        '
        'lblSever
        '
        Me.lblSever.BackColor = System.Drawing.Color.Transparent
        Me.lblSever.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblSever, "lblSever")
        Me.lblSever.ForeColor = System.Drawing.Color.Black
        Me.lblSever.Name = "lblSever"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.Name = "lblEmail"
        '
        'cmbRank
        '
        Me.cmbRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRank, "cmbRank")
        Me.cmbRank.FormattingEnabled = True
        Me.cmbRank.Items.AddRange(New Object() {resources.GetString("cmbRank.Items"), resources.GetString("cmbRank.Items1"), resources.GetString("cmbRank.Items2"), resources.GetString("cmbRank.Items3"), resources.GetString("cmbRank.Items4"), resources.GetString("cmbRank.Items5"), resources.GetString("cmbRank.Items6"), resources.GetString("cmbRank.Items7"), resources.GetString("cmbRank.Items8"), resources.GetString("cmbRank.Items9"), resources.GetString("cmbRank.Items10"), resources.GetString("cmbRank.Items11"), resources.GetString("cmbRank.Items12"), resources.GetString("cmbRank.Items13"), resources.GetString("cmbRank.Items14"), resources.GetString("cmbRank.Items15"), resources.GetString("cmbRank.Items16")})
        Me.cmbRank.Name = "cmbRank"
        '
        'lblRank
        '
        Me.lblRank.BackColor = System.Drawing.Color.Transparent
        Me.lblRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblRank, "lblRank")
        Me.lblRank.ForeColor = System.Drawing.Color.Black
        Me.lblRank.Name = "lblRank"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optFemale)
        Me.Panel2.Controls.Add(Me.optMale)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'optFemale
        '
        resources.ApplyResources(Me.optFemale, "optFemale")
        Me.optFemale.ForeColor = System.Drawing.Color.Black
        Me.optFemale.Name = "optFemale"
        Me.optFemale.UseVisualStyleBackColor = True
        '
        'optMale
        '
        resources.ApplyResources(Me.optMale, "optMale")
        Me.optMale.ForeColor = System.Drawing.Color.Black
        Me.optMale.Name = "optMale"
        Me.optMale.UseVisualStyleBackColor = True
        '
        'lblGender
        '
        Me.lblGender.BackColor = System.Drawing.Color.Transparent
        Me.lblGender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblGender, "lblGender")
        Me.lblGender.ForeColor = System.Drawing.Color.Black
        Me.lblGender.Name = "lblGender"
        '
        'txtTeaID
        '
        Me.txtTeaID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTeaID, "txtTeaID")
        Me.txtTeaID.Name = "txtTeaID"
        Me.txtTeaID.ReadOnly = True
        '
        'lbTeaID
        '
        Me.lbTeaID.BackColor = System.Drawing.Color.Transparent
        Me.lbTeaID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lbTeaID, "lbTeaID")
        Me.lbTeaID.ForeColor = System.Drawing.Color.Black
        Me.lbTeaID.Name = "lbTeaID"
        '
        'txtFullName
        '
        Me.txtFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFullName, "txtFullName")
        Me.txtFullName.Name = "txtFullName"
        '
        'lblFullName
        '
        Me.lblFullName.BackColor = System.Drawing.Color.Transparent
        Me.lblFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblFullName, "lblFullName")
        Me.lblFullName.ForeColor = System.Drawing.Color.Black
        Me.lblFullName.Name = "lblFullName"
        '
        'tblClassStu
        '
        resources.ApplyResources(Me.tblClassStu, "tblClassStu")
        Me.tblClassStu.Controls.Add(Me.tbpClass)
        Me.tblClassStu.Controls.Add(Me.tbpStudent)
        Me.tblClassStu.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tblClassStu.Name = "tblClassStu"
        Me.tblClassStu.SelectedIndex = 0
        Me.tblClassStu.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpClass
        '
        Me.tbpClass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbpClass.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.tbpClass, "tbpClass")
        Me.tbpClass.Name = "tbpClass"
        Me.tbpClass.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grdClass)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'grdClass
        '
        Me.grdClass.AllowUserToAddRows = False
        Me.grdClass.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdClass.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.grdClass, "grdClass")
        Me.grdClass.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdClass.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDel1, Me.colEdit1, Me.colContact, Me.colEnter, Me.colClassID, Me.colClassName, Me.colLang, Me.colRank, Me.colTimetable})
        Me.grdClass.EnableHeadersVisualStyles = False
        Me.grdClass.MultiSelect = False
        Me.grdClass.Name = "grdClass"
        Me.grdClass.ReadOnly = True
        Me.grdClass.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClass.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdClass.RowTemplate.Height = 24
        Me.grdClass.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colDel1
        '
        Me.colDel1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.colDel1.DefaultCellStyle = DataGridViewCellStyle12
        Me.colDel1.FillWeight = 50.0!
        Me.colDel1.Frozen = True
        resources.ApplyResources(Me.colDel1, "colDel1")
        Me.colDel1.Name = "colDel1"
        Me.colDel1.ReadOnly = True
        Me.colDel1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colEdit1
        '
        Me.colEdit1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        Me.colEdit1.DefaultCellStyle = DataGridViewCellStyle13
        Me.colEdit1.Frozen = True
        resources.ApplyResources(Me.colEdit1, "colEdit1")
        Me.colEdit1.Name = "colEdit1"
        Me.colEdit1.ReadOnly = True
        '
        'colContact
        '
        Me.colContact.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        Me.colContact.DefaultCellStyle = DataGridViewCellStyle14
        Me.colContact.Frozen = True
        resources.ApplyResources(Me.colContact, "colContact")
        Me.colContact.Name = "colContact"
        Me.colContact.ReadOnly = True
        '
        'colEnter
        '
        Me.colEnter.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        Me.colEnter.DefaultCellStyle = DataGridViewCellStyle15
        Me.colEnter.FillWeight = 50.0!
        Me.colEnter.Frozen = True
        resources.ApplyResources(Me.colEnter, "colEnter")
        Me.colEnter.Name = "colEnter"
        Me.colEnter.ReadOnly = True
        '
        'colClassID
        '
        Me.colClassID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colClassID.DefaultCellStyle = DataGridViewCellStyle16
        Me.colClassID.Frozen = True
        resources.ApplyResources(Me.colClassID, "colClassID")
        Me.colClassID.Name = "colClassID"
        Me.colClassID.ReadOnly = True
        Me.colClassID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colClassName
        '
        Me.colClassName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colClassName.DefaultCellStyle = DataGridViewCellStyle2
        Me.colClassName.FillWeight = 150.0!
        Me.colClassName.Frozen = True
        resources.ApplyResources(Me.colClassName, "colClassName")
        Me.colClassName.Name = "colClassName"
        Me.colClassName.ReadOnly = True
        Me.colClassName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colLang
        '
        Me.colLang.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colLang.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLang.FillWeight = 70.0!
        resources.ApplyResources(Me.colLang, "colLang")
        Me.colLang.Name = "colLang"
        Me.colLang.ReadOnly = True
        Me.colLang.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRank
        '
        Me.colRank.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colRank.DefaultCellStyle = DataGridViewCellStyle5
        Me.colRank.FillWeight = 70.0!
        resources.ApplyResources(Me.colRank, "colRank")
        Me.colRank.Name = "colRank"
        Me.colRank.ReadOnly = True
        Me.colRank.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colTimetable
        '
        Me.colTimetable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Format = "C0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colTimetable.DefaultCellStyle = DataGridViewCellStyle6
        Me.colTimetable.FillWeight = 50.0!
        resources.ApplyResources(Me.colTimetable, "colTimetable")
        Me.colTimetable.Name = "colTimetable"
        Me.colTimetable.ReadOnly = True
        Me.colTimetable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tbpStudent
        '
        Me.tbpStudent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbpStudent.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.tbpStudent, "tbpStudent")
        Me.tbpStudent.Name = "tbpStudent"
        Me.tbpStudent.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.grdStu)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'grdStu
        '
        Me.grdStu.AllowUserToAddRows = False
        Me.grdStu.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdStu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.grdStu, "grdStu")
        Me.grdStu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdStu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDel2, Me.colEdit2, Me.colStuID2, Me.colStuName2, Me.colSex, Me.colRank2, Me.colType, Me.colCountry, Me.colCmt})
        Me.grdStu.EnableHeadersVisualStyles = False
        Me.grdStu.MultiSelect = False
        Me.grdStu.Name = "grdStu"
        Me.grdStu.ReadOnly = True
        Me.grdStu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStu.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdStu.RowTemplate.Height = 24
        Me.grdStu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colDel2
        '
        Me.colDel2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        Me.colDel2.DefaultCellStyle = DataGridViewCellStyle9
        Me.colDel2.FillWeight = 50.0!
        Me.colDel2.Frozen = True
        resources.ApplyResources(Me.colDel2, "colDel2")
        Me.colDel2.Name = "colDel2"
        Me.colDel2.ReadOnly = True
        Me.colDel2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colEdit2
        '
        Me.colEdit2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.colEdit2.DefaultCellStyle = DataGridViewCellStyle10
        Me.colEdit2.Frozen = True
        resources.ApplyResources(Me.colEdit2, "colEdit2")
        Me.colEdit2.Name = "colEdit2"
        Me.colEdit2.ReadOnly = True
        '
        'colStuID2
        '
        Me.colStuID2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStuID2.DefaultCellStyle = DataGridViewCellStyle11
        Me.colStuID2.Frozen = True
        resources.ApplyResources(Me.colStuID2, "colStuID2")
        Me.colStuID2.Name = "colStuID2"
        Me.colStuID2.ReadOnly = True
        Me.colStuID2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colStuName2
        '
        Me.colStuName2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStuName2.DefaultCellStyle = DataGridViewCellStyle17
        Me.colStuName2.FillWeight = 150.0!
        Me.colStuName2.Frozen = True
        resources.ApplyResources(Me.colStuName2, "colStuName2")
        Me.colStuName2.Name = "colStuName2"
        Me.colStuName2.ReadOnly = True
        Me.colStuName2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colSex
        '
        Me.colSex.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colSex.DefaultCellStyle = DataGridViewCellStyle18
        Me.colSex.FillWeight = 70.0!
        resources.ApplyResources(Me.colSex, "colSex")
        Me.colSex.Name = "colSex"
        Me.colSex.ReadOnly = True
        Me.colSex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRank2
        '
        Me.colRank2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colRank2.DefaultCellStyle = DataGridViewCellStyle19
        Me.colRank2.FillWeight = 70.0!
        resources.ApplyResources(Me.colRank2, "colRank2")
        Me.colRank2.Name = "colRank2"
        Me.colRank2.ReadOnly = True
        Me.colRank2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colType
        '
        Me.colType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.colType, "colType")
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        Me.colType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCountry
        '
        Me.colCountry.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.colCountry, "colCountry")
        Me.colCountry.Name = "colCountry"
        Me.colCountry.ReadOnly = True
        Me.colCountry.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCmt
        '
        Me.colCmt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.colCmt, "colCmt")
        Me.colCmt.Name = "colCmt"
        Me.colCmt.ReadOnly = True
        Me.colCmt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'frmStartup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.tblTea)
        Me.Controls.Add(Me.tblClassStu)
        Me.Name = "frmStartup"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlButton.ResumeLayout(False)
        Me.tblTea.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEMail.ResumeLayout(False)
        Me.grpEMail.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tblClassStu.ResumeLayout(False)
        Me.tbpClass.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.grdClass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpStudent.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.grdStu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblClassStu As System.Windows.Forms.TabControl
    Friend WithEvents tbpClass As System.Windows.Forms.TabPage
    Friend WithEvents tbpStudent As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents grdStu As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grdClass As System.Windows.Forms.DataGridView
    Friend WithEvents tblTea As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmbRank As System.Windows.Forms.ComboBox
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optFemale As System.Windows.Forms.RadioButton
    Friend WithEvents optMale As System.Windows.Forms.RadioButton
    Friend WithEvents lblGender As System.Windows.Forms.Label
    Friend WithEvents txtTeaID As System.Windows.Forms.TextBox
    Friend WithEvents lbTeaID As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents tmMoni As System.Windows.Forms.Timer
    Friend WithEvents grpEMail As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSever As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents btnSendTest As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents ofdSet As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnUsbSave As System.Windows.Forms.Button
    Friend WithEvents btnUsbLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents tmClock As System.Windows.Forms.Timer
    Friend WithEvents btnKifuBackup As System.Windows.Forms.Button
    Friend WithEvents btnKifuRestore As System.Windows.Forms.Button
    Friend WithEvents btnConfirmIP As System.Windows.Forms.Button
    Friend WithEvents fbdKifu As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lnkGuide As System.Windows.Forms.LinkLabel
    Friend WithEvents colDel1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colEdit1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colContact As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colEnter As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colClassID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClassName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRank As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTimetable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDel2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colEdit2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colStuID2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStuName2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRank2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCountry As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
