<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgGobanSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgGobanSet))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Goban1 = New GobanCtrl.Goban()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.picStoneImageW = New System.Windows.Forms.PictureBox()
        Me.picStoneImageB = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.btnStoneImageW = New System.Windows.Forms.Button()
        Me.lblStoneImageW = New System.Windows.Forms.Label()
        Me.btnStoneImageB = New System.Windows.Forms.Button()
        Me.lblStoneImageB = New System.Windows.Forms.Label()
        Me.chkStoneImage = New System.Windows.Forms.CheckBox()
        Me.btnLabelNumberWReset = New System.Windows.Forms.Button()
        Me.lblLabelNumberWName = New System.Windows.Forms.Label()
        Me.lblLabelNumberW = New System.Windows.Forms.Label()
        Me.btnLabelNumberW = New System.Windows.Forms.Button()
        Me.btnLabelNumberBReset = New System.Windows.Forms.Button()
        Me.lblLabelNumberBName = New System.Windows.Forms.Label()
        Me.lblLabelNumberB = New System.Windows.Forms.Label()
        Me.btnLabelNumberB = New System.Windows.Forms.Button()
        Me.btnLabelNumberReset = New System.Windows.Forms.Button()
        Me.lblLabelNumberName = New System.Windows.Forms.Label()
        Me.lblLabelNumber = New System.Windows.Forms.Label()
        Me.btnLabelNumber = New System.Windows.Forms.Button()
        Me.btnLabelLectureReset = New System.Windows.Forms.Button()
        Me.btnLabelNextMoveReset = New System.Windows.Forms.Button()
        Me.btnLabelCurMoveReset = New System.Windows.Forms.Button()
        Me.btnInactiveReset = New System.Windows.Forms.Button()
        Me.lblActiveReset = New System.Windows.Forms.Button()
        Me.btnBackColorReset = New System.Windows.Forms.Button()
        Me.lblLabelLectureName = New System.Windows.Forms.Label()
        Me.lblLabelLecture = New System.Windows.Forms.Label()
        Me.btnLabelLecture = New System.Windows.Forms.Button()
        Me.lblLabelNextMoveName = New System.Windows.Forms.Label()
        Me.lblLabelNextMove = New System.Windows.Forms.Label()
        Me.btnLabelNextMove = New System.Windows.Forms.Button()
        Me.lblLabelCurMoveName = New System.Windows.Forms.Label()
        Me.lblLabelCurMove = New System.Windows.Forms.Label()
        Me.btnLabelCurMove = New System.Windows.Forms.Button()
        Me.lblInactiveName = New System.Windows.Forms.Label()
        Me.lblInactive = New System.Windows.Forms.Label()
        Me.btnInactive = New System.Windows.Forms.Button()
        Me.lblActiveName = New System.Windows.Forms.Label()
        Me.lblActive = New System.Windows.Forms.Label()
        Me.btnActive = New System.Windows.Forms.Button()
        Me.btnBackImage = New System.Windows.Forms.Button()
        Me.lblBackImage = New System.Windows.Forms.Label()
        Me.chkBackImage = New System.Windows.Forms.CheckBox()
        Me.lblBackColorName = New System.Windows.Forms.Label()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picStoneImageW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStoneImageB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Goban1)
        Me.Panel1.Name = "Panel1"
        '
        'Goban1
        '
        Me.Goban1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Goban1.CalcAbility = True
        resources.ApplyResources(Me.Goban1, "Goban1")
        Me.Goban1.GenLabel = True
        Me.Goban1.IconMode = False
        Me.Goban1.InGame = False
        Me.Goban1.InLecture = False
        Me.Goban1.KifuPath = Nothing
        Me.Goban1.Mode = GobanCtrl.Mode.Normal
        Me.Goban1.MyName = Nothing
        Me.Goban1.Name = "Goban1"
        Me.Goban1.OpName = Nothing
        Me.Goban1.Passive = False
        Me.Goban1.RelatedGoban = Nothing
        Me.Goban1.SetMode = True
        Me.Goban1.ShowSubmit = False
        Me.Goban1.StoneNoFrom = 0
        Me.Goban1.Student = Nothing
        Me.Goban1.Teacher = Nothing
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.chkInactive)
        Me.Panel2.Controls.Add(Me.picStoneImageW)
        Me.Panel2.Controls.Add(Me.picStoneImageB)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Controls.Add(Me.PictureBox4)
        Me.Panel2.Controls.Add(Me.btnStoneImageW)
        Me.Panel2.Controls.Add(Me.lblStoneImageW)
        Me.Panel2.Controls.Add(Me.btnStoneImageB)
        Me.Panel2.Controls.Add(Me.lblStoneImageB)
        Me.Panel2.Controls.Add(Me.chkStoneImage)
        Me.Panel2.Controls.Add(Me.btnLabelNumberWReset)
        Me.Panel2.Controls.Add(Me.lblLabelNumberWName)
        Me.Panel2.Controls.Add(Me.lblLabelNumberW)
        Me.Panel2.Controls.Add(Me.btnLabelNumberW)
        Me.Panel2.Controls.Add(Me.btnLabelNumberBReset)
        Me.Panel2.Controls.Add(Me.lblLabelNumberBName)
        Me.Panel2.Controls.Add(Me.lblLabelNumberB)
        Me.Panel2.Controls.Add(Me.btnLabelNumberB)
        Me.Panel2.Controls.Add(Me.btnLabelNumberReset)
        Me.Panel2.Controls.Add(Me.lblLabelNumberName)
        Me.Panel2.Controls.Add(Me.lblLabelNumber)
        Me.Panel2.Controls.Add(Me.btnLabelNumber)
        Me.Panel2.Controls.Add(Me.btnLabelLectureReset)
        Me.Panel2.Controls.Add(Me.btnLabelNextMoveReset)
        Me.Panel2.Controls.Add(Me.btnLabelCurMoveReset)
        Me.Panel2.Controls.Add(Me.btnInactiveReset)
        Me.Panel2.Controls.Add(Me.lblActiveReset)
        Me.Panel2.Controls.Add(Me.btnBackColorReset)
        Me.Panel2.Controls.Add(Me.lblLabelLectureName)
        Me.Panel2.Controls.Add(Me.lblLabelLecture)
        Me.Panel2.Controls.Add(Me.btnLabelLecture)
        Me.Panel2.Controls.Add(Me.lblLabelNextMoveName)
        Me.Panel2.Controls.Add(Me.lblLabelNextMove)
        Me.Panel2.Controls.Add(Me.btnLabelNextMove)
        Me.Panel2.Controls.Add(Me.lblLabelCurMoveName)
        Me.Panel2.Controls.Add(Me.lblLabelCurMove)
        Me.Panel2.Controls.Add(Me.btnLabelCurMove)
        Me.Panel2.Controls.Add(Me.lblInactiveName)
        Me.Panel2.Controls.Add(Me.lblInactive)
        Me.Panel2.Controls.Add(Me.btnInactive)
        Me.Panel2.Controls.Add(Me.lblActiveName)
        Me.Panel2.Controls.Add(Me.lblActive)
        Me.Panel2.Controls.Add(Me.btnActive)
        Me.Panel2.Controls.Add(Me.btnBackImage)
        Me.Panel2.Controls.Add(Me.lblBackImage)
        Me.Panel2.Controls.Add(Me.chkBackImage)
        Me.Panel2.Controls.Add(Me.lblBackColorName)
        Me.Panel2.Controls.Add(Me.lblBackColor)
        Me.Panel2.Controls.Add(Me.btnBackColor)
        Me.Panel2.Name = "Panel2"
        '
        'chkInactive
        '
        resources.ApplyResources(Me.chkInactive, "chkInactive")
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'picStoneImageW
        '
        Me.picStoneImageW.Image = My.Resources.gogui_white_40x40
        resources.ApplyResources(Me.picStoneImageW, "picStoneImageW")
        Me.picStoneImageW.Name = "picStoneImageW"
        Me.picStoneImageW.TabStop = False
        '
        'picStoneImageB
        '
        Me.picStoneImageB.Image = My.Resources.gogui_black_40x40
        resources.ApplyResources(Me.picStoneImageB, "picStoneImageB")
        Me.picStoneImageB.Name = "picStoneImageB"
        Me.picStoneImageB.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.Panel3.Controls.Add(Me.btnReset)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnSave)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'btnReset
        '
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReset.Name = "btnReset"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.gogui_white_40x40
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.gogui_black_40x40
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'btnStoneImageW
        '
        Me.btnStoneImageW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnStoneImageW, "btnStoneImageW")
        Me.btnStoneImageW.Name = "btnStoneImageW"
        Me.btnStoneImageW.UseVisualStyleBackColor = False
        '
        'lblStoneImageW
        '
        Me.lblStoneImageW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStoneImageW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblStoneImageW, "lblStoneImageW")
        Me.lblStoneImageW.Name = "lblStoneImageW"
        '
        'btnStoneImageB
        '
        Me.btnStoneImageB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnStoneImageB, "btnStoneImageB")
        Me.btnStoneImageB.Name = "btnStoneImageB"
        Me.btnStoneImageB.UseVisualStyleBackColor = False
        '
        'lblStoneImageB
        '
        Me.lblStoneImageB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStoneImageB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblStoneImageB, "lblStoneImageB")
        Me.lblStoneImageB.Name = "lblStoneImageB"
        '
        'chkStoneImage
        '
        resources.ApplyResources(Me.chkStoneImage, "chkStoneImage")
        Me.chkStoneImage.Name = "chkStoneImage"
        Me.chkStoneImage.UseVisualStyleBackColor = True
        '
        'btnLabelNumberWReset
        '
        Me.btnLabelNumberWReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNumberWReset, "btnLabelNumberWReset")
        Me.btnLabelNumberWReset.Name = "btnLabelNumberWReset"
        Me.btnLabelNumberWReset.UseVisualStyleBackColor = False
        '
        'lblLabelNumberWName
        '
        Me.lblLabelNumberWName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelNumberWName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNumberWName, "lblLabelNumberWName")
        Me.lblLabelNumberWName.Name = "lblLabelNumberWName"
        '
        'lblLabelNumberW
        '
        Me.lblLabelNumberW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNumberW, "lblLabelNumberW")
        Me.lblLabelNumberW.Name = "lblLabelNumberW"
        '
        'btnLabelNumberW
        '
        Me.btnLabelNumberW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNumberW, "btnLabelNumberW")
        Me.btnLabelNumberW.Name = "btnLabelNumberW"
        Me.btnLabelNumberW.UseVisualStyleBackColor = False
        '
        'btnLabelNumberBReset
        '
        Me.btnLabelNumberBReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNumberBReset, "btnLabelNumberBReset")
        Me.btnLabelNumberBReset.Name = "btnLabelNumberBReset"
        Me.btnLabelNumberBReset.UseVisualStyleBackColor = False
        '
        'lblLabelNumberBName
        '
        Me.lblLabelNumberBName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelNumberBName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNumberBName, "lblLabelNumberBName")
        Me.lblLabelNumberBName.Name = "lblLabelNumberBName"
        '
        'lblLabelNumberB
        '
        Me.lblLabelNumberB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNumberB, "lblLabelNumberB")
        Me.lblLabelNumberB.Name = "lblLabelNumberB"
        '
        'btnLabelNumberB
        '
        Me.btnLabelNumberB.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNumberB, "btnLabelNumberB")
        Me.btnLabelNumberB.Name = "btnLabelNumberB"
        Me.btnLabelNumberB.UseVisualStyleBackColor = False
        '
        'btnLabelNumberReset
        '
        Me.btnLabelNumberReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNumberReset, "btnLabelNumberReset")
        Me.btnLabelNumberReset.Name = "btnLabelNumberReset"
        Me.btnLabelNumberReset.UseVisualStyleBackColor = False
        '
        'lblLabelNumberName
        '
        Me.lblLabelNumberName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelNumberName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNumberName, "lblLabelNumberName")
        Me.lblLabelNumberName.Name = "lblLabelNumberName"
        '
        'lblLabelNumber
        '
        Me.lblLabelNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNumber, "lblLabelNumber")
        Me.lblLabelNumber.Name = "lblLabelNumber"
        '
        'btnLabelNumber
        '
        Me.btnLabelNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNumber, "btnLabelNumber")
        Me.btnLabelNumber.Name = "btnLabelNumber"
        Me.btnLabelNumber.UseVisualStyleBackColor = False
        '
        'btnLabelLectureReset
        '
        Me.btnLabelLectureReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelLectureReset, "btnLabelLectureReset")
        Me.btnLabelLectureReset.Name = "btnLabelLectureReset"
        Me.btnLabelLectureReset.UseVisualStyleBackColor = False
        '
        'btnLabelNextMoveReset
        '
        Me.btnLabelNextMoveReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNextMoveReset, "btnLabelNextMoveReset")
        Me.btnLabelNextMoveReset.Name = "btnLabelNextMoveReset"
        Me.btnLabelNextMoveReset.UseVisualStyleBackColor = False
        '
        'btnLabelCurMoveReset
        '
        Me.btnLabelCurMoveReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelCurMoveReset, "btnLabelCurMoveReset")
        Me.btnLabelCurMoveReset.Name = "btnLabelCurMoveReset"
        Me.btnLabelCurMoveReset.UseVisualStyleBackColor = False
        '
        'btnInactiveReset
        '
        Me.btnInactiveReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnInactiveReset, "btnInactiveReset")
        Me.btnInactiveReset.Name = "btnInactiveReset"
        Me.btnInactiveReset.UseVisualStyleBackColor = False
        '
        'lblActiveReset
        '
        Me.lblActiveReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.lblActiveReset, "lblActiveReset")
        Me.lblActiveReset.Name = "lblActiveReset"
        Me.lblActiveReset.UseVisualStyleBackColor = False
        '
        'btnBackColorReset
        '
        Me.btnBackColorReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnBackColorReset, "btnBackColorReset")
        Me.btnBackColorReset.Name = "btnBackColorReset"
        Me.btnBackColorReset.UseVisualStyleBackColor = False
        '
        'lblLabelLectureName
        '
        Me.lblLabelLectureName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelLectureName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelLectureName, "lblLabelLectureName")
        Me.lblLabelLectureName.Name = "lblLabelLectureName"
        '
        'lblLabelLecture
        '
        Me.lblLabelLecture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelLecture, "lblLabelLecture")
        Me.lblLabelLecture.Name = "lblLabelLecture"
        '
        'btnLabelLecture
        '
        Me.btnLabelLecture.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelLecture, "btnLabelLecture")
        Me.btnLabelLecture.Name = "btnLabelLecture"
        Me.btnLabelLecture.UseVisualStyleBackColor = False
        '
        'lblLabelNextMoveName
        '
        Me.lblLabelNextMoveName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelNextMoveName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNextMoveName, "lblLabelNextMoveName")
        Me.lblLabelNextMoveName.Name = "lblLabelNextMoveName"
        '
        'lblLabelNextMove
        '
        Me.lblLabelNextMove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelNextMove, "lblLabelNextMove")
        Me.lblLabelNextMove.Name = "lblLabelNextMove"
        '
        'btnLabelNextMove
        '
        Me.btnLabelNextMove.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelNextMove, "btnLabelNextMove")
        Me.btnLabelNextMove.Name = "btnLabelNextMove"
        Me.btnLabelNextMove.UseVisualStyleBackColor = False
        '
        'lblLabelCurMoveName
        '
        Me.lblLabelCurMoveName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelCurMoveName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelCurMoveName, "lblLabelCurMoveName")
        Me.lblLabelCurMoveName.Name = "lblLabelCurMoveName"
        '
        'lblLabelCurMove
        '
        Me.lblLabelCurMove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLabelCurMove, "lblLabelCurMove")
        Me.lblLabelCurMove.Name = "lblLabelCurMove"
        '
        'btnLabelCurMove
        '
        Me.btnLabelCurMove.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnLabelCurMove, "btnLabelCurMove")
        Me.btnLabelCurMove.Name = "btnLabelCurMove"
        Me.btnLabelCurMove.UseVisualStyleBackColor = False
        '
        'lblInactiveName
        '
        Me.lblInactiveName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInactiveName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblInactiveName, "lblInactiveName")
        Me.lblInactiveName.Name = "lblInactiveName"
        '
        'lblInactive
        '
        Me.lblInactive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblInactive, "lblInactive")
        Me.lblInactive.Name = "lblInactive"
        '
        'btnInactive
        '
        Me.btnInactive.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnInactive, "btnInactive")
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.UseVisualStyleBackColor = False
        '
        'lblActiveName
        '
        Me.lblActiveName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActiveName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblActiveName, "lblActiveName")
        Me.lblActiveName.Name = "lblActiveName"
        '
        'lblActive
        '
        Me.lblActive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblActive, "lblActive")
        Me.lblActive.Name = "lblActive"
        '
        'btnActive
        '
        Me.btnActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnActive, "btnActive")
        Me.btnActive.Name = "btnActive"
        Me.btnActive.UseVisualStyleBackColor = False
        '
        'btnBackImage
        '
        Me.btnBackImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnBackImage, "btnBackImage")
        Me.btnBackImage.Name = "btnBackImage"
        Me.btnBackImage.UseVisualStyleBackColor = False
        '
        'lblBackImage
        '
        Me.lblBackImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblBackImage, "lblBackImage")
        Me.lblBackImage.Name = "lblBackImage"
        '
        'chkBackImage
        '
        resources.ApplyResources(Me.chkBackImage, "chkBackImage")
        Me.chkBackImage.Name = "chkBackImage"
        Me.chkBackImage.UseVisualStyleBackColor = True
        '
        'lblBackColorName
        '
        Me.lblBackColorName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackColorName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblBackColorName, "lblBackColorName")
        Me.lblBackColorName.Name = "lblBackColorName"
        '
        'lblBackColor
        '
        Me.lblBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblBackColor, "lblBackColor")
        Me.lblBackColor.Name = "lblBackColor"
        '
        'btnBackColor
        '
        Me.btnBackColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.btnBackColor, "btnBackColor")
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.UseVisualStyleBackColor = False
        '
        'dlgGobanSet
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.KeyPreview = True
        Me.Name = "dlgGobanSet"
        Me.ShowIcon = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picStoneImageW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStoneImageB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Goban1 As GobanCtrl.Goban
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents lblBackColorName As System.Windows.Forms.Label
    Friend WithEvents lblBackColor As System.Windows.Forms.Label
    Friend WithEvents btnBackImage As System.Windows.Forms.Button
    Friend WithEvents lblBackImage As System.Windows.Forms.Label
    Friend WithEvents chkBackImage As System.Windows.Forms.CheckBox
    Friend WithEvents lblActiveName As System.Windows.Forms.Label
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents btnActive As System.Windows.Forms.Button
    Friend WithEvents lblInactiveName As System.Windows.Forms.Label
    Friend WithEvents lblInactive As System.Windows.Forms.Label
    Friend WithEvents btnInactive As System.Windows.Forms.Button
    Friend WithEvents lblLabelCurMoveName As System.Windows.Forms.Label
    Friend WithEvents lblLabelCurMove As System.Windows.Forms.Label
    Friend WithEvents btnLabelCurMove As System.Windows.Forms.Button
    Friend WithEvents lblLabelNextMoveName As System.Windows.Forms.Label
    Friend WithEvents lblLabelNextMove As System.Windows.Forms.Label
    Friend WithEvents btnLabelNextMove As System.Windows.Forms.Button
    Friend WithEvents lblLabelLectureName As System.Windows.Forms.Label
    Friend WithEvents lblLabelLecture As System.Windows.Forms.Label
    Friend WithEvents btnLabelLecture As System.Windows.Forms.Button
    Friend WithEvents btnLabelLectureReset As System.Windows.Forms.Button
    Friend WithEvents btnLabelNextMoveReset As System.Windows.Forms.Button
    Friend WithEvents btnLabelCurMoveReset As System.Windows.Forms.Button
    Friend WithEvents btnInactiveReset As System.Windows.Forms.Button
    Friend WithEvents lblActiveReset As System.Windows.Forms.Button
    Friend WithEvents btnBackColorReset As System.Windows.Forms.Button
    Friend WithEvents btnLabelNumberWReset As System.Windows.Forms.Button
    Friend WithEvents lblLabelNumberWName As System.Windows.Forms.Label
    Friend WithEvents lblLabelNumberW As System.Windows.Forms.Label
    Friend WithEvents btnLabelNumberW As System.Windows.Forms.Button
    Friend WithEvents btnLabelNumberBReset As System.Windows.Forms.Button
    Friend WithEvents lblLabelNumberBName As System.Windows.Forms.Label
    Friend WithEvents lblLabelNumberB As System.Windows.Forms.Label
    Friend WithEvents btnLabelNumberB As System.Windows.Forms.Button
    Friend WithEvents btnLabelNumberReset As System.Windows.Forms.Button
    Friend WithEvents lblLabelNumberName As System.Windows.Forms.Label
    Friend WithEvents lblLabelNumber As System.Windows.Forms.Label
    Friend WithEvents btnLabelNumber As System.Windows.Forms.Button
    Friend WithEvents btnStoneImageB As System.Windows.Forms.Button
    Friend WithEvents lblStoneImageB As System.Windows.Forms.Label
    Friend WithEvents chkStoneImage As System.Windows.Forms.CheckBox
    Friend WithEvents btnStoneImageW As System.Windows.Forms.Button
    Friend WithEvents lblStoneImageW As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents picStoneImageW As System.Windows.Forms.PictureBox
    Friend WithEvents picStoneImageB As System.Windows.Forms.PictureBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
