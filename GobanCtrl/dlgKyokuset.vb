''' <summary>
''' Collects the settings for a new Go game and writes them into a Kifu object, which callers read
''' through KifuObj after the dialog closes. The parameterless constructor leaves the fields
''' editable. The other constructor stores the class and both players' identities, and Load then
''' fills in the names and locks them. Load picks the initial combo selections from the Kifu's
''' current board size plus fixed defaults. OK maps those selections back onto the Kifu fields,
''' assigns colours, stamps the current time and calls Init.
''' </summary>
Public Class dlgKyokuset
    ''' <summary>
    ''' Created with the form and filled only by btnOK_Click.
    ''' </summary>
    Private _KifuObj As New Kifu
    Public Property EditMode As Boolean = False
    Private _UserIdMe As String
    Private _UserIdOp As String
    Private _RankMe As String
    Private _RankOp As String
    Private _NameMe As String
    Private _NameOp As String
    Private _ClassId As String
    Private _ClassName As String

    Public ReadOnly Property KifuObj As Kifu
        Get
            Return _KifuObj
        End Get
    End Property

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()


        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        EditMode = True
        _UserIdMe = ""
        _UserIdOp = ""
        _RankMe = ""
        _RankOp = ""
        _NameMe = ""
        _NameOp = ""
        _ClassId = ""
        _ClassName = ""

    End Sub

    Public Sub New(ClassId As String, ClassName As String, UserIdMe As String, NameMe As String, RankMe As String, UserIdOp As String, NameOp As String, RankOp As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Text = My.Resources.dlgKyokuset_Text

        EditMode = False
        _UserIdMe = UserIdMe
        _UserIdOp = UserIdOp
        _RankMe = RankMe
        _RankOp = RankOp
        _NameMe = NameMe
        _NameOp = NameOp
        _ClassId = ClassId
        _ClassName = ClassName
    End Sub

    ''' <summary>
    ''' Setting DialogResult makes a modally shown dialog close once this handler returns.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        DialogResult = System.Windows.Forms.DialogResult.OK

        '--- 碁盤のサイズ
        Select Case cmbGobanSize.SelectedIndex
            ' Index 0 gives 9, 1 gives 13 and 2 gives 19. Any other index, including -1 when
            ' nothing is selected, falls back to 19.
            Case 0
                _KifuObj.SZ = 9
            Case 1
                _KifuObj.SZ = 13
            Case 2
                _KifuObj.SZ = 19
            Case Else
                _KifuObj.SZ = 19
        End Select
        '--- 対局名
        _KifuObj.EV = txtKyokuName.Text
        '--- 先手と後手
        If optWhite.Checked = True Then
            ' When white is chosen, "me" takes the white name and rank and the opponent takes
            ' black. The ranks come from the constructor, so with the parameterless constructor
            ' they are empty strings.
            _KifuObj.PW = txtPlayerMe.Text
            _KifuObj.PB = txtPlayerOp.Text
            _KifuObj.WR = _RankMe
            _KifuObj.BR = _RankOp
        Else
            _KifuObj.PW = txtPlayerOp.Text
            _KifuObj.PB = txtPlayerMe.Text
            _KifuObj.WR = _RankOp
            _KifuObj.BR = _RankMe
        End If
        '--- 置き石(互先、定先、指導)
        _KifuObj.HA = Integer.Parse(cmbHandicap.Text)
        '--- コミ
        _KifuObj.KM = Single.Parse(cmbKomi.Text)
        '--- 対局日時
        _KifuObj.DT = Now.ToString("yyyy-MM-dd HH:mm")
        '--- 初期化
        _KifuObj.Init()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        '--- 対局設定を中止したとき
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub


    Private Sub dlgKyokuset_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Uses the same index mapping as btnOK_Click, so a size other than 9 or 13 shows as 19.
        Select Case _KifuObj.SZ
            Case 9
                cmbGobanSize.SelectedIndex = 0
            Case 13
                cmbGobanSize.SelectedIndex = 1
            Case 19
                cmbGobanSize.SelectedIndex = 2
            Case Else
                cmbGobanSize.SelectedIndex = 2
        End Select

        cmbHandicap.SelectedIndex = 0       '--- "互先"
        ' Must come after the handicap line, because changing the handicap selection resets komi
        ' to index 0 through cmbHandicap_SelectedIndexChanged.
        cmbKomi.SelectedIndex = 6          '--- "6.5目半"

        cmbHour.SelectedIndex = 0            '--- "00"
        cmbMin.SelectedIndex = 30          '--- "30"
        txtCntPerStep.Text = CStr(30)

        ' _EditMode is the backing field of EditMode. Only the parameterized constructor sets it
        ' to False.
        If _EditMode = False Then
            txtKyokuName.Text = My.Resources.dlgKyokuset_txtKyokuName
            txtPlayerMe.Text = _NameMe
            txtPlayerOp.Text = _NameOp
            txtKyokuName.ReadOnly = True
            txtPlayerMe.ReadOnly = True
            txtPlayerOp.ReadOnly = True
        End If

    End Sub


    Private Sub chkTime_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        grpTime.Enabled = chkTime.Checked
    End Sub


    Private Sub txtCntPerStep_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        ' Every character outside '0' to '9' is marked handled and never reaches the text box, and
        ' Backspace is included in that.
        If eventArgs.KeyChar < "0"c OrElse eventArgs.KeyChar > "9"c Then
            eventArgs.Handled = True
        End If

    End Sub


    Private Sub cmbHandicap_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbHandicap.SelectedIndexChanged
        ' Any handicap change resets komi to its first entry.
        cmbKomi.SelectedIndex = 0
    End Sub
End Class
