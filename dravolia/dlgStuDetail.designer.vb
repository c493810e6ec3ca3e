<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStuDetail
    Inherits dravolia.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgStuDetail))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmPlayGame = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tabProfile = New System.Windows.Forms.TabControl()
        Me.tbpProfile = New System.Windows.Forms.TabPage()
        Me.lblCmt = New System.Windows.Forms.Label()
        Me.lblCmtV = New System.Windows.Forms.Label()
        Me.lblTypeV = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lnkHomepage = New System.Windows.Forms.LinkLabel()
        Me.lblEMail = New System.Windows.Forms.Label()
        Me.lblEMailV = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblMobileV = New System.Windows.Forms.Label()
        Me.lblTelV = New System.Windows.Forms.Label()
        Me.lblTel = New System.Windows.Forms.Label()
        Me.lblAddrDetailV = New System.Windows.Forms.Label()
        Me.lblAddrDetail = New System.Windows.Forms.Label()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.lblProvinceV = New System.Windows.Forms.Label()
        Me.lblZipcode = New System.Windows.Forms.Label()
        Me.lblZipcodeV = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblCountryV = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblRankV = New System.Windows.Forms.Label()
        Me.lblRank = New System.Windows.Forms.Label()
        Me.lblBirthdayV = New System.Windows.Forms.Label()
        Me.lblBirthday = New System.Windows.Forms.Label()
        Me.lblGenderV = New System.Windows.Forms.Label()
        Me.lblGender = New System.Windows.Forms.Label()
        Me.lblNameV = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.picPhoto = New System.Windows.Forms.PictureBox()
        Me.tbpKifu = New System.Windows.Forms.TabPage()
        Me.grdKifu = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.colRef = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colLecture = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colKento = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colPlay = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBlack = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWhite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2.SuspendLayout()
        Me.tabProfile.SuspendLayout()
        Me.tbpProfile.SuspendLayout()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpKifu.SuspendLayout()
        CType(Me.grdKifu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmPlayGame
        '
        Me.tmPlayGame.Interval = 2000
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.tabProfile)
        Me.Panel2.Name = "Panel2"
        '
        'tabProfile
        '
        resources.ApplyResources(Me.tabProfile, "tabProfile")
        Me.tabProfile.Controls.Add(Me.tbpProfile)
        Me.tabProfile.Controls.Add(Me.tbpKifu)
        Me.tabProfile.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabProfile.Name = "tabProfile"
        Me.tabProfile.SelectedIndex = 0
        Me.tabProfile.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbpProfile
        '
        resources.ApplyResources(Me.tbpProfile, "tbpProfile")
        Me.tbpProfile.BackColor = System.Drawing.Color.Transparent
        Me.tbpProfile.Controls.Add(Me.lblCmt)
        Me.tbpProfile.Controls.Add(Me.lblCmtV)
        Me.tbpProfile.Controls.Add(Me.lblTypeV)
        Me.tbpProfile.Controls.Add(Me.lblType)
        Me.tbpProfile.Controls.Add(Me.lnkHomepage)
        Me.tbpProfile.Controls.Add(Me.lblEMail)
        Me.tbpProfile.Controls.Add(Me.lblEMailV)
        Me.tbpProfile.Controls.Add(Me.lblMobile)
        Me.tbpProfile.Controls.Add(Me.lblMobileV)
        Me.tbpProfile.Controls.Add(Me.lblTelV)
        Me.tbpProfile.Controls.Add(Me.lblTel)
        Me.tbpProfile.Controls.Add(Me.lblAddrDetailV)
        Me.tbpProfile.Controls.Add(Me.lblAddrDetail)
        Me.tbpProfile.Controls.Add(Me.lblProvince)
        Me.tbpProfile.Controls.Add(Me.lblProvinceV)
        Me.tbpProfile.Controls.Add(Me.lblZipcode)
        Me.tbpProfile.Controls.Add(Me.lblZipcodeV)
        Me.tbpProfile.Controls.Add(Me.lblAddress)
        Me.tbpProfile.Controls.Add(Me.lblCountryV)
        Me.tbpProfile.Controls.Add(Me.lblCountry)
        Me.tbpProfile.Controls.Add(Me.lblRankV)
        Me.tbpProfile.Controls.Add(Me.lblRank)
        Me.tbpProfile.Controls.Add(Me.lblBirthdayV)
        Me.tbpProfile.Controls.Add(Me.lblBirthday)
        Me.tbpProfile.Controls.Add(Me.lblGenderV)
        Me.tbpProfile.Controls.Add(Me.lblGender)
        Me.tbpProfile.Controls.Add(Me.lblNameV)
        Me.tbpProfile.Controls.Add(Me.lblName)
        Me.tbpProfile.Controls.Add(Me.picPhoto)
        Me.tbpProfile.Name = "tbpProfile"
        '
        'lblCmt
        '
        resources.ApplyResources(Me.lblCmt, "lblCmt")
        Me.lblCmt.BackColor = System.Drawing.Color.Transparent
        Me.lblCmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCmt.ForeColor = System.Drawing.Color.Black
        Me.lblCmt.Name = "lblCmt"
        '
        'lblCmtV
        '
        resources.ApplyResources(Me.lblCmtV, "lblCmtV")
        Me.lblCmtV.BackColor = System.Drawing.Color.White
        Me.lblCmtV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCmtV.ForeColor = System.Drawing.Color.Black
        Me.lblCmtV.Name = "lblCmtV"
        '
        'lblTypeV
        '
        resources.ApplyResources(Me.lblTypeV, "lblTypeV")
        Me.lblTypeV.BackColor = System.Drawing.Color.White
        Me.lblTypeV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTypeV.ForeColor = System.Drawing.Color.Black
        Me.lblTypeV.Name = "lblTypeV"
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.ForeColor = System.Drawing.Color.Black
        Me.lblType.Name = "lblType"
        '
        'lnkHomepage
        '
        resources.ApplyResources(Me.lnkHomepage, "lnkHomepage")
        Me.lnkHomepage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lnkHomepage.Name = "lnkHomepage"
        '
        'lblEMail
        '
        resources.ApplyResources(Me.lblEMail, "lblEMail")
        Me.lblEMail.BackColor = System.Drawing.Color.Transparent
        Me.lblEMail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEMail.ForeColor = System.Drawing.Color.Black
        Me.lblEMail.Name = "lblEMail"
        '
        'lblEMailV
        '
        resources.ApplyResources(Me.lblEMailV, "lblEMailV")
        Me.lblEMailV.BackColor = System.Drawing.Color.White
        Me.lblEMailV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEMailV.ForeColor = System.Drawing.Color.Black
        Me.lblEMailV.Name = "lblEMailV"
        '
        'lblMobile
        '
        resources.ApplyResources(Me.lblMobile, "lblMobile")
        Me.lblMobile.BackColor = System.Drawing.Color.Transparent
        Me.lblMobile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMobile.ForeColor = System.Drawing.Color.Black
        Me.lblMobile.Name = "lblMobile"
        '
        'lblMobileV
        '
        resources.ApplyResources(Me.lblMobileV, "lblMobileV")
        Me.lblMobileV.BackColor = System.Drawing.Color.White
        Me.lblMobileV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMobileV.ForeColor = System.Drawing.Color.Black
        Me.lblMobileV.Name = "lblMobileV"
        '
        'lblTelV
        '
        resources.ApplyResources(Me.lblTelV, "lblTelV")
        Me.lblTelV.BackColor = System.Drawing.Color.White
        Me.lblTelV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelV.ForeColor = System.Drawing.Color.Black
        Me.lblTelV.Name = "lblTelV"
        '
        'lblTel
        '
        resources.ApplyResources(Me.lblTel, "lblTel")
        Me.lblTel.BackColor = System.Drawing.Color.Transparent
        Me.lblTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTel.ForeColor = System.Drawing.Color.Black
        Me.lblTel.Name = "lblTel"
        '
        'lblAddrDetailV
        '
        resources.ApplyResources(Me.lblAddrDetailV, "lblAddrDetailV")
        Me.lblAddrDetailV.BackColor = System.Drawing.Color.White
        Me.lblAddrDetailV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddrDetailV.ForeColor = System.Drawing.Color.Black
        Me.lblAddrDetailV.Name = "lblAddrDetailV"
        '
        'lblAddrDetail
        '
        resources.ApplyResources(Me.lblAddrDetail, "lblAddrDetail")
        Me.lblAddrDetail.BackColor = System.Drawing.Color.Transparent
        Me.lblAddrDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddrDetail.ForeColor = System.Drawing.Color.Black
        Me.lblAddrDetail.Name = "lblAddrDetail"
        '
        'lblProvince
        '
        resources.ApplyResources(Me.lblProvince, "lblProvince")
        Me.lblProvince.BackColor = System.Drawing.Color.Transparent
        Me.lblProvince.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProvince.ForeColor = System.Drawing.Color.Black
        Me.lblProvince.Name = "lblProvince"
        '
        'lblProvinceV
        '
        resources.ApplyResources(Me.lblProvinceV, "lblProvinceV")
        Me.lblProvinceV.BackColor = System.Drawing.Color.White
        Me.lblProvinceV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProvinceV.ForeColor = System.Drawing.Color.Black
        Me.lblProvinceV.Name = "lblProvinceV"
        '
        'lblZipcode
        '
        resources.ApplyResources(Me.lblZipcode, "lblZipcode")
        Me.lblZipcode.BackColor = System.Drawing.Color.Transparent
        Me.lblZipcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZipcode.ForeColor = System.Drawing.Color.Black
        Me.lblZipcode.Name = "lblZipcode"
        '
        'lblZipcodeV
        '
        resources.ApplyResources(Me.lblZipcodeV, "lblZipcodeV")
        Me.lblZipcodeV.BackColor = System.Drawing.Color.White
        Me.lblZipcodeV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZipcodeV.ForeColor = System.Drawing.Color.Black
        Me.lblZipcodeV.Name = "lblZipcodeV"
        '
        'lblAddress
        '
        resources.ApplyResources(Me.lblAddress, "lblAddress")
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddress.ForeColor = System.Drawing.Color.Black
        Me.lblAddress.Name = "lblAddress"
        '
        'lblCountryV
        '
        resources.ApplyResources(Me.lblCountryV, "lblCountryV")
        Me.lblCountryV.BackColor = System.Drawing.Color.White
        Me.lblCountryV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCountryV.ForeColor = System.Drawing.Color.Black
        Me.lblCountryV.Name = "lblCountryV"
        '
        'lblCountry
        '
        resources.ApplyResources(Me.lblCountry, "lblCountry")
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCountry.ForeColor = System.Drawing.Color.Black
        Me.lblCountry.Name = "lblCountry"
        '
        'lblRankV
        '
        resources.ApplyResources(Me.lblRankV, "lblRankV")
        Me.lblRankV.BackColor = System.Drawing.Color.White
        Me.lblRankV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRankV.ForeColor = System.Drawing.Color.Black
        Me.lblRankV.Name = "lblRankV"
        '
        'lblRank
        '
        resources.ApplyResources(Me.lblRank, "lblRank")
        Me.lblRank.BackColor = System.Drawing.Color.Transparent
        Me.lblRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRank.ForeColor = System.Drawing.Color.Black
        Me.lblRank.Name = "lblRank"
        '
        'lblBirthdayV
        '
        resources.ApplyResources(Me.lblBirthdayV, "lblBirthdayV")
        Me.lblBirthdayV.BackColor = System.Drawing.Color.White
        Me.lblBirthdayV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBirthdayV.ForeColor = System.Drawing.Color.Black
        Me.lblBirthdayV.Name = "lblBirthdayV"
        '
        'lblBirthday
        '
        resources.ApplyResources(Me.lblBirthday, "lblBirthday")
        Me.lblBirthday.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthday.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBirthday.ForeColor = System.Drawing.Color.Black
        Me.lblBirthday.Name = "lblBirthday"
        '
        'lblGenderV
        '
        resources.ApplyResources(Me.lblGenderV, "lblGenderV")
        Me.lblGenderV.BackColor = System.Drawing.Color.White
        Me.lblGenderV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenderV.ForeColor = System.Drawing.Color.Black
        Me.lblGenderV.Name = "lblGenderV"
        '
        'lblGender
        '
        resources.ApplyResources(Me.lblGender, "lblGender")
        Me.lblGender.BackColor = System.Drawing.Color.Transparent
        Me.lblGender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGender.ForeColor = System.Drawing.Color.Black
        Me.lblGender.Name = "lblGender"
        '
        'lblNameV
        '
        resources.ApplyResources(Me.lblNameV, "lblNameV")
        Me.lblNameV.BackColor = System.Drawing.Color.White
        Me.lblNameV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNameV.ForeColor = System.Drawing.Color.Black
        Me.lblNameV.Name = "lblNameV"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Name = "lblName"
        '
        'picPhoto
        '
        resources.ApplyResources(Me.picPhoto, "picPhoto")
        Me.picPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPhoto.Name = "picPhoto"
        Me.picPhoto.TabStop = False
        '
        'tbpKifu
        '
        resources.ApplyResources(Me.tbpKifu, "tbpKifu")
        Me.tbpKifu.BackColor = System.Drawing.Color.Transparent
        Me.tbpKifu.Controls.Add(Me.grdKifu)
        Me.tbpKifu.Name = "tbpKifu"
        '
        'grdKifu
        '
        resources.ApplyResources(Me.grdKifu, "grdKifu")
        Me.grdKifu.AllowUserToAddRows = False
        Me.grdKifu.AllowUserToResizeRows = False
        Me.grdKifu.BorderStyle = System.Windows.Forms.BorderStyle.None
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
        Me.grdKifu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRef, Me.colLecture, Me.colKento, Me.colPlay, Me.colDate, Me.colBlack, Me.colWhite, Me.colSet, Me.colRes})
        Me.grdKifu.EnableHeadersVisualStyles = False
        Me.grdKifu.MultiSelect = False
        Me.grdKifu.Name = "grdKifu"
        Me.grdKifu.ReadOnly = True
        Me.grdKifu.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKifu.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdKifu.RowTemplate.Height = 24
        Me.grdKifu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Name = "Panel1"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'colRef
        '
        Me.colRef.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.colRef.DefaultCellStyle = DataGridViewCellStyle2
        Me.colRef.Frozen = True
        resources.ApplyResources(Me.colRef, "colRef")
        Me.colRef.Name = "colRef"
        Me.colRef.ReadOnly = True
        Me.colRef.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colLecture
        '
        Me.colLecture.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.colLecture.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLecture.Frozen = True
        resources.ApplyResources(Me.colLecture, "colLecture")
        Me.colLecture.Name = "colLecture"
        Me.colLecture.ReadOnly = True
        '
        'colKento
        '
        Me.colKento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.colKento.DefaultCellStyle = DataGridViewCellStyle4
        Me.colKento.Frozen = True
        resources.ApplyResources(Me.colKento, "colKento")
        Me.colKento.Name = "colKento"
        Me.colKento.ReadOnly = True
        Me.colKento.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colPlay
        '
        Me.colPlay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.colPlay.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colPlay, "colPlay")
        Me.colPlay.Name = "colPlay"
        Me.colPlay.ReadOnly = True
        Me.colPlay.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colDate
        '
        Me.colDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colDate.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.colDate, "colDate")
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        Me.colDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colBlack
        '
        Me.colBlack.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colBlack.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.colBlack, "colBlack")
        Me.colBlack.Name = "colBlack"
        Me.colBlack.ReadOnly = True
        Me.colBlack.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colWhite
        '
        Me.colWhite.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colWhite.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.colWhite, "colWhite")
        Me.colWhite.Name = "colWhite"
        Me.colWhite.ReadOnly = True
        Me.colWhite.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colSet
        '
        Me.colSet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colSet.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.colSet, "colSet")
        Me.colSet.Name = "colSet"
        Me.colSet.ReadOnly = True
        Me.colSet.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRes
        '
        Me.colRes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colRes.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.colRes, "colRes")
        Me.colRes.Name = "colRes"
        Me.colRes.ReadOnly = True
        Me.colRes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dlgStuDetail
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStuDetail"
        Me.ShowInTaskbar = False
        Me.Panel2.ResumeLayout(False)
        Me.tabProfile.ResumeLayout(False)
        Me.tbpProfile.ResumeLayout(False)
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpKifu.ResumeLayout(False)
        CType(Me.grdKifu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tabProfile As System.Windows.Forms.TabControl
    Friend WithEvents tbpProfile As System.Windows.Forms.TabPage
    Friend WithEvents lnkHomepage As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEMail As System.Windows.Forms.Label
    Friend WithEvents lblEMailV As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblMobileV As System.Windows.Forms.Label
    Friend WithEvents lblTelV As System.Windows.Forms.Label
    Friend WithEvents lblTel As System.Windows.Forms.Label
    Friend WithEvents lblAddrDetailV As System.Windows.Forms.Label
    Friend WithEvents lblAddrDetail As System.Windows.Forms.Label
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents lblProvinceV As System.Windows.Forms.Label
    Friend WithEvents lblZipcode As System.Windows.Forms.Label
    Friend WithEvents lblZipcodeV As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblCountryV As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblRankV As System.Windows.Forms.Label
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayV As System.Windows.Forms.Label
    Friend WithEvents lblBirthday As System.Windows.Forms.Label
    Friend WithEvents lblGenderV As System.Windows.Forms.Label
    Friend WithEvents lblGender As System.Windows.Forms.Label
    Friend WithEvents lblNameV As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents picPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents tbpKifu As System.Windows.Forms.TabPage
    Friend WithEvents grdKifu As System.Windows.Forms.DataGridView
    Friend WithEvents tmPlayGame As System.Windows.Forms.Timer
    Friend WithEvents lblTypeV As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblCmt As System.Windows.Forms.Label
    Friend WithEvents lblCmtV As System.Windows.Forms.Label
    Friend WithEvents colRef As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colLecture As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colKento As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colPlay As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBlack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWhite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRes As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
