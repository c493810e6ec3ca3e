Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Resources
Imports dravolia
Imports dravolia.common
Imports Xunit
Imports Tests.FormDriver

''' <summary>
''' 開始画面(講師 frmStartup、生徒 dlgStartup)の仕事を、利用者と同じ操作で確かめる。欄に書いてボタンを押し、
''' 表のセルはフォーム自身の CellClick で押す。モーダル画面はタイマーが Application.OpenForms から見つけて答える。
''' Environment.Exit (言語の変更、画面を閉じる) はテストの実行ごと終わらせるので、その手前までを確かめ、
''' フォームは Close せず Dispose する。データは exe の横の STANDALONE.XML: 各テストは無い状態から始めて元に戻す。
''' </summary>
Public Class StartScreenTests
    Implements IDisposable

    ''' <summary>
    ''' The data file sits beside the exe. The constructor moves any existing copy aside so every
    ''' test starts with no file, and Dispose puts that copy back.
    ''' </summary>
    Private Shared ReadOnly s_Xml As String = Path.Combine(Util.AppPath(), "STANDALONE.XML")
    ''' <summary>
    ''' Dispose removes this folder only when it did not exist before the test (m_HadKifu) and is
    ''' empty now.
    ''' </summary>
    Private Shared ReadOnly s_Kifu As String = Path.Combine(Util.AppPath(), Constant.KIFU_FOLDER)
    Private Shared ReadOnly s_Settings As ApplicationSettingsBase = FormDriver.Settings

    ''' <summary>
    ''' Holds every form created through Open. Dispose disposes them together with any frmMainStu
    ''' that a student login opened without going through Open.
    ''' </summary>
    Private ReadOnly m_Forms As New List(Of Form)
    Private ReadOnly m_HadKifu As Boolean = Directory.Exists(s_Kifu)
    ''' <summary>
    ''' The three settings that the language and login tests write, read once per test so Dispose
    ''' can assign them back and Save.
    ''' </summary>
    Private ReadOnly m_Settings As Object() = {s_Settings("Language"), s_Settings("ConnectIP"), s_Settings("StudentID")}
    ''' <summary>
    ''' The Tick handler runs on the UI thread and only while messages are pumped, which includes
    ''' the message loop inside a modal dialog. With 500 ms ticks, a dialog is closed roughly 10 to
    ''' 10.5 seconds after the watchdog first sees it.
    ''' </summary>
    Private ReadOnly m_Watchdog As New Timer With {.Interval = 500}
    ''' <summary>
    ''' Records when the watchdog first saw each modal form; the 10 second limit is measured from
    ''' this time, not from when the form opened.
    ''' </summary>
    Private ReadOnly m_Opened As New Dictionary(Of Form, Date)
    ''' <summary>
    ''' Name and caption of each dialog the watchdog had to close. Dispose asserts that the list is
    ''' empty, so an unanswered modal fails the test even when its own asserts passed.
    ''' </summary>
    Private ReadOnly m_Stray As New List(Of String)

    Public Sub New()
        If File.Exists(s_Xml) Then
            ' Overwrite is True, so a .bak left behind by an earlier run is replaced. The original
            ' is then deleted so LoadData finds no file.
            File.Copy(s_Xml, s_Xml & ".bak", True)
            File.Delete(s_Xml)
        End If
        ' 答えのないモーダル画面は 10 秒で閉じてテストを失敗にする(止まったままにしない)
        AddHandler m_Watchdog.Tick, Sub()
                                        ' ToList takes a snapshot, because closing a form changes
                                        ' Application.OpenForms while the loop is still running.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                            If Not m_Opened.ContainsKey(f) Then m_Opened(f) = Date.Now
                                            If Date.Now - m_Opened(f) > TimeSpan.FromSeconds(10) Then
                                                m_Stray.Add(f.Name & " " & f.Text)
                                                ' Closing a modal form ends its ShowDialog, which
                                                ' returns control to the test code that was blocked
                                                ' on it.
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
        m_Watchdog.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The watchdog is stopped first so it cannot tick while the forms are being torn down.
        m_Watchdog.Dispose()
        ' ToList is needed because disposing a form removes it from OpenForms during the
        ' enumeration.
        For Each f As Form In m_Forms.Concat(Application.OpenForms.OfType(Of frmMainStu)()).ToList()
            f.Dispose()
        Next
        s_Settings("Language") = m_Settings(0)
        s_Settings("ConnectIP") = m_Settings(1)
        s_Settings("StudentID") = m_Settings(2)
        s_Settings.Save()
        ' File.Delete does not fail when no file was written, and the backup is then moved back
        ' only if the constructor made one.
        File.Delete(s_Xml)
        If File.Exists(s_Xml & ".bak") Then File.Move(s_Xml & ".bak", s_Xml)
        If Not m_HadKifu AndAlso Directory.Exists(s_Kifu) AndAlso Not Directory.EnumerateFileSystemEntries(s_Kifu).Any() Then Directory.Delete(s_Kifu)
        ' The assert comes last, so settings, files and forms are already restored when it fails.
        Assert.Empty(m_Stray)
    End Sub

#Region "操作の手段"

    ''' <summary>
    ''' The form is registered before Show, so Dispose covers it even if Show throws. DoEvents lets
    ''' the Load and Shown handlers run before the test touches any control.
    ''' </summary>
    Private Function Open(Of T As Form)(ByVal frm As T) As T
        m_Forms.Add(frm)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Saved() As StandAloneData
        ' Reads the file again on every call, so asserts check what reached the disk rather than
        ' what the form holds in memory.
        Return StandAloneData.LoadData()
    End Function

    Private Shared Function Student(ByVal name As String, ByVal mail As String) As StandAloneData.User
        ' Only the name and e-mail are set; every other field keeps the default of a new User.
        Return New StandAloneData.User With {.strFullName = name, .strEmail = mail}
    End Function

    Private Shared Sub ClickLink(ByVal lnk As LinkLabel)
        ' LinkLabel has no public way to raise LinkClicked, so the protected OnLinkClicked is
        ' called by reflection with the label's first link, just as a user click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(lnk, New Object() {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
    End Sub

    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal row As Integer)
        ' The selection is cleared first so that only the chosen row is selected; btnAdd and btnUp
        ' act on the selected row.
        grd.ClearSelection()
        grd.Rows(row).Selected = True
    End Sub

    Private Shared Sub FillMail(ByVal frm As Form, ByVal mail As String, ByVal port As String)
        Ctl(Of TextBox)(frm, "txtEmail").Text = mail
        ' Server, user and password are the same in every test; only the address and the port
        ' change between cases.
        Ctl(Of TextBox)(frm, "txtServer").Text = "127.0.0.1"
        Ctl(Of TextBox)(frm, "txtPort").Text = port
        Ctl(Of TextBox)(frm, "txtUser").Text = "teacher"
        Ctl(Of TextBox)(frm, "txtPassword").Text = "secret"
    End Sub

    ' 言語を選ぶと、再起動(Environment.Exit)の前に番号を設定へ保存する。その保存の所で止めて確かめる
    Private Shared Sub ChangeLanguage(ByVal frm As Form)
        Dim cmb = Ctl(Of ComboBox)(frm, "cmbLanguage")
        ' Picks the next entry and wraps at the end: with 3 items and index 2 selected, (2 + 1)
        ' Mod 3 = 0.
        Dim target As Integer = (cmb.SelectedIndex + 1) Mod cmb.Items.Count
        ' Throwing from SettingsSaving aborts Save before the restart, and the exception travels
        ' back up through the SelectedIndex setter.
        Dim stopAtSave As SettingsSavingEventHandler = Sub(s, e) Throw New OperationCanceledException("restart")
        ' 保存せずに再起動の知らせが出たら、その画面から抜けて失敗にする(OK を押すと終了してしまう)
        Dim unsaved = Answer(Of dlgOK)(Sub(d) Throw New InvalidOperationException("restart without saving"))
        AddHandler s_Settings.SettingsSaving, stopAtSave
        Try
            ' The handler runs synchronously inside the setter, so the cancel exception surfaces
            ' right here.
            Assert.Throws(Of OperationCanceledException)(Sub() cmb.SelectedIndex = target)
        Finally
            ' The answer and the handler are removed even when the assert fails, so later saves,
            ' including the one in Dispose, go through.
            unsaved.Dispose()
            RemoveHandler s_Settings.SettingsSaving, stopAtSave
        End Try
        ' Only writing to disk was cancelled, so the in-memory setting already holds the new
        ' index.
        Assert.Equal(target, CInt(s_Settings("Language")))
    End Sub

#End Region

#Region "講師の開始画面 frmStartup"

    ' 名前・性別・段位とメール設定を保存すると STANDALONE.XML に残り(前後の空白は除く)、次に開いた画面に出る
    <Fact>
    Public Sub Teacher_SavesProfileAndMailSettings()
        Dim frm = Open(New frmStartup)
        Ctl(Of TextBox)(frm, "txtFullName").Text = " 囲碁 太郎 "
        Ctl(Of RadioButton)(frm, "optFemale").Checked = True
        ' Index 8 is compared with the combo's own Text rather than a fixed string, so the check
        ' holds in any UI language.
        Ctl(Of ComboBox)(frm, "cmbRank").SelectedIndex = 8
        FillMail(frm, "tea@example.com", "587")
        Ctl(Of Button)(frm, "btnSave").PerformClick()

        Dim d = Saved()
        ' The name is stored trimmed (" 囲碁 太郎 " becomes "囲碁 太郎"), and the female option is stored
        ' as "F".
        Assert.Equal({"囲碁 太郎", "F", Ctl(Of ComboBox)(frm, "cmbRank").Text, "tea@example.com"},
                     {d.Teacher.strFullName, d.Teacher.strSex, d.Teacher.strRank, d.Teacher.strEmail})
        Assert.Equal({"tea@example.com", "127.0.0.1", "587", "teacher", "secret"},
                     {d.Mail.strEmail, d.Mail.strServer, d.Mail.strPort, d.Mail.strUser, d.Mail.strPassword})
        ' A second frmStartup loads from the saved file, which shows that the values come back
        ' from disk and not from the first form.
        Dim again = Open(New frmStartup)
        Assert.Equal(8, Ctl(Of ComboBox)(again, "cmbRank").SelectedIndex)
        Assert.True(Ctl(Of RadioButton)(again, "optFemale").Checked)
        Assert.Equal("587", Ctl(Of TextBox)(again, "txtPort").Text)
    End Sub

    ' 名前なし、段位なし、メールの形違い、ポートが範囲外・数でない: 理由を lblMsg に出し、何も保存しない
    <Theory>
    <InlineData("", 0, "", "", "frmStartup_txtLastName")>
    <InlineData("名前", -1, "", "", "frmStartup_cmbRank")>
    <InlineData("名前", 0, "tea@", "25", "frmStartup_txtEmail")>
    <InlineData("名前", 0, "tea@example.com", "70000", "frmStartup_txtPort")>
    <InlineData("名前", 0, "tea@example.com", "abc", "frmStartup_txtPort")>
    Public Sub Teacher_SaveRejectsBadInput(ByVal name As String, ByVal rank As Integer, ByVal mail As String, ByVal port As String, ByVal msgKey As String)
        Dim frm = Open(New frmStartup)
        Ctl(Of TextBox)(frm, "txtFullName").Text = name
        ' A rank of -1 means no rank is selected. Each case breaks exactly one rule, so the
        ' message key names the field that failed.
        Ctl(Of ComboBox)(frm, "cmbRank").SelectedIndex = rank
        FillMail(frm, mail, port)
        Ctl(Of Button)(frm, "btnSave").PerformClick()
        Assert.Equal(Res(msgKey), Ctl(Of Label)(frm, "lblMsg").Text)
        ' The constructor deleted the file, so no file at all means nothing was saved.
        Assert.False(File.Exists(s_Xml))
    End Sub

    ' テスト送信: 入力中の設定で自分宛てに送る。サーバーのポートは txtPort に打った値
    <Fact>
    Public Sub Teacher_SendsTestMailToHimself()
        Using sink As New SmtpSink
            Dim frm = Open(New frmStartup)
            FillMail(frm, "tea@example.com", sink.Port.ToString())
            Dim msgs As New List(Of String)
            ' The answer is armed before the click, because the click shows the dialog modally and
            ' returns only after it has been answered.
            AnswerOK(msgs)
            Ctl(Of Button)(frm, "btnSendTest").PerformClick()
            Assert.Equal({Res("frmStartup_dlgOK_MailOK")}, msgs)
            ' Sending to oneself means the only recipient is the address typed in txtEmail.
            Assert.Equal({"tea@example.com"}, sink.Mails.Single().Recipients)
        End Using
    End Sub

    ' 送れないとき: 宛先の形が違う、サーバーが受けない、メール設定のないままクラスへ連絡する
    <Fact>
    Public Sub Teacher_MailFailuresAreReported()
        Dim data As New StandAloneData
        Dim stu = Student("生徒", "stu@example.com")
        data.Students.Add(stu)
        ' The class has one student who has an e-mail address, but no Mail settings are saved,
        ' which is the third failure case.
        data.Classes.Add(New StandAloneData.Cls)
        data.Classes(0).StuIDs.Add(stu.strID)
        data.SaveData()
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        Dim closedPort As Integer = CType(closed.LocalEndpoint, IPEndPoint).Port
        ' The port was free a moment ago and nothing listens on it now, so connecting to it is
        ' refused.
        closed.Stop()

        Dim frm = Open(New frmStartup)
        Dim msgs As New List(Of String)
        FillMail(frm, "tea@", "25")
        AnswerOK(msgs)
        Ctl(Of Button)(frm, "btnSendTest").PerformClick()
        FillMail(frm, "tea@example.com", closedPort.ToString())
        AnswerOK(msgs)
        Ctl(Of Button)(frm, "btnSendTest").PerformClick()
        AnswerOK(msgs)
        ' The arguments are column then row; column 2 of row 0 is the class's contact cell, which
        ' is checked for its text in the class test below.
        ClickCell(Ctl(Of DataGridView)(frm, "grdClass"), 2, 0)
        Assert.Equal({Res("frmStartup_dlgOK_EmailValid"), Res("frmStartup_dlgOK_MailNG"), Res("frmStartup_dlgOK_Mailbox")}, msgs)
    End Sub

    ' 生徒の登録(「＋」の行)・編集・削除が表と STANDALONE.XML の両方に反映される
    <Fact>
    Public Sub Teacher_RegistersEditsAndDeletesStudent()
        Dim frm = Open(New frmStartup)
        Dim grd = Ctl(Of DataGridView)(frm, "grdStu")
        Answer(Of dlgStuSet)(Sub(d)
                                 Ctl(Of TextBox)(d, "txtFullName").Text = "山田 花子"
                                 Ctl(Of RadioButton)(d, "optFemale").Checked = True
                                 Ctl(Of ComboBox)(d, "cmbRank").SelectedIndex = 25
                                 Ctl(Of ComboBox)(d, "cmbType").SelectedIndex = 1
                                 Ctl(Of TextBox)(d, "txtEmail").Text = "hanako@example.com"
                                 Ctl(Of Button)(d, "btnOK").PerformClick()
                             End Sub)
        ClickCell(grd, 0, 0)
        Dim stu = Saved().Students.Single()
        ' Rank index 25 is stored as "5級", and type index 1 is stored as "1".
        Assert.Equal({"山田 花子", "F", "5級", "1", "hanako@example.com"}, {stu.strFullName, stu.strSex, stu.strRank, stu.strType, stu.strEmail})
        Assert.Equal(stu.strID, CStr(grd.Rows(0).Cells("colStuID2").Value))
        ' The new student takes row 0, and the "＋" row for adding moves down to row 1.
        Assert.Equal("＋", CStr(grd.Rows(1).Cells("colDel2").Value))

        Answer(Of dlgStuSet)(Sub(d)
                                 Ctl(Of TextBox)(d, "txtFullName").Text = "山田 良子"
                                 Ctl(Of Button)(d, "btnOK").PerformClick()
                             End Sub)
        ' Column 1 of a student row opens dlgStuSet to edit that student, while column 0 is add or
        ' delete.
        ClickCell(grd, 1, 0)
        Assert.Equal("山田 良子", Saved().Students.Single().strFullName)
        Assert.Equal("山田 良子", CStr(grd.Rows(0).Cells("colStuName2").Value))

        AnswerConfirm(New List(Of String))
        ClickCell(grd, 0, 0)
        Assert.Empty(Saved().Students)
        ' Only the "＋" row is left.
        Assert.Equal(1, grd.Rows.Count)
    End Sub

    ' 生徒設定は名前なし・メールの形違いを受け付けない。クラスにいる生徒を消すと確認に一言足され、クラスからも外れる
    <Fact>
    Public Sub Teacher_StudentRulesAndDeletingAClassMember()
        Dim data As New StandAloneData
        Dim stu = Student("生徒", "")
        data.Students.Add(stu)
        data.Classes.Add(New StandAloneData.Cls)
        data.Classes(0).StuIDs.Add(stu.strID)
        data.SaveData()
        Dim frm = Open(New frmStartup)
        Dim grd = Ctl(Of DataGridView)(frm, "grdStu")
        Dim shown As New List(Of String)
        Answer(Of dlgStuSet)(Sub(d)
                                 Dim ok = Ctl(Of Button)(d, "btnOK")
                                 ' The first OK is pressed with an empty name. The second uses
                                 ' "x@y" to check the e-mail rule. Cancel then leaves the stored
                                 ' student unchanged.
                                 ok.PerformClick()
                                 shown.Add(Ctl(Of Label)(d, "lblMsg").Text)
                                 Ctl(Of TextBox)(d, "txtFullName").Text = "名前"
                                 Ctl(Of TextBox)(d, "txtEmail").Text = "x@y"
                                 ok.PerformClick()
                                 shown.Add(Ctl(Of Label)(d, "lblMsg").Text)
                                 Ctl(Of Button)(d, "btnCancel").PerformClick()
                             End Sub)
        ' Column 0 of row 1 is the "＋" row, because row 0 holds the existing student.
        ClickCell(grd, 0, 1)
        Assert.Equal({Res("dlgStuSet_lblMsg_Name"), Res("dlgStuSet_lblMsg_Mail")}, shown)
        Assert.Single(Saved().Students)

        Dim confirms As New List(Of String)
        AnswerConfirm(confirms)
        ClickCell(grd, 0, 0)
        ' StartsWith is used because the confirm text only begins with the class-member prefix and
        ' has more text after it.
        Assert.StartsWith(Res("frmStartup_dlgConfirm_StuDelPre"), confirms.Single())
        Assert.Empty(Saved().Students)
        ' The class itself stays, but the deleted student's ID is removed from it.
        Assert.Empty(Saved().Classes.Single().StuIDs)
    End Sub

    ' クラスの作成・編集・削除: 受講生徒を選んで並べ替え、時間割の改行(CrLf も、Mono の TextBox で打った Lf も)は「｜」で保存される
    <Fact>
    Public Sub Teacher_CreatesEditsAndDeletesClass()
        Dim data As New StandAloneData
        Dim a = Student("山田", ""), b = Student("鈴木", "")
        data.Students.AddRange({a, b})
        data.SaveData()
        Dim frm = Open(New frmStartup)
        Dim grd = Ctl(Of DataGridView)(frm, "grdClass")

        Answer(Of dlgClassSet)(Sub(d)
                                   Ctl(Of TextBox)(d, "txtClassName").Text = "初級"
                                   ' One line break is CrLf and one is only Lf; both must be saved
                                   ' as "｜".
                                   Ctl(Of TextBox)(d, "txtTimeTable").Text = "月 10:00" & vbCrLf & "水 10:00" & vbLf & "金 10:00"
                                   ' The out grid lists a and then b, so row 1 is b, and b becomes
                                   ' the only member.
                                   SelectRow(Ctl(Of DataGridView)(d, "grdClassStuOut"), 1)
                                   Ctl(Of Button)(d, "btnAdd").PerformClick()
                                   Ctl(Of Button)(d, "btnOK").PerformClick()
                               End Sub)
        ClickCell(grd, 0, 0)
        Dim cls = Saved().Classes.Single()
        Assert.Equal({"初級", "English", "月 10:00｜水 10:00｜金 10:00"}, {cls.strName, cls.strLang, cls.strTimeTable})
        Assert.Equal({b.strID}, cls.StuIDs)
        Assert.Equal(Res("frmStartup_grdClass_ColContact"), CStr(grd.Rows(0).Cells("colContact").Value))

        Answer(Of dlgClassSet)(Sub(d)
                                   SelectRow(Ctl(Of DataGridView)(d, "grdClassStuOut"), 0)
                                   Ctl(Of Button)(d, "btnAdd").PerformClick()
                                   ' a was appended after b, so row 1 of the in grid is a; moving
                                   ' it up gives the order {a, b}.
                                   SelectRow(Ctl(Of DataGridView)(d, "grdClassStuIn"), 1)
                                   Ctl(Of Button)(d, "btnUp").PerformClick()
                                   Ctl(Of Button)(d, "btnOK").PerformClick()
                               End Sub)
        ClickCell(grd, 1, 0)
        Assert.Equal({a.strID, b.strID}, Saved().Classes.Single().StuIDs)

        AnswerConfirm(New List(Of String))
        ClickCell(grd, 0, 0)
        Assert.Empty(Saved().Classes)
        ' Deleting the class leaves both students in place.
        Assert.Equal(2, Saved().Students.Count)
        Assert.Equal(1, grd.Rows.Count)
    End Sub

    ' クラス設定: クラス名と時間割は必須。受講生徒は MAX_CLASS_SEATS 人まで。OK が通るまでクラスは変わらない
    <Fact>
    Public Sub Teacher_ClassRules()
        ' One student more than the seat limit, so the last add has to be refused.
        Dim students = Enumerable.Range(1, Constant.MAX_CLASS_SEATS + 1).Select(Function(i) Student("生徒" & i, "")).ToList()
        Dim cls As New StandAloneData.Cls
        ' The dialog is opened directly on a new Cls, so changes to cls show whether OK changed
        ' the class.
        Dim dlg = Open(New dlgClassSet With {.m_Class = cls, .m_Students = students})
        Dim ok = Ctl(Of Button)(dlg, "btnOK"), msg = Ctl(Of Label)(dlg, "lblMsg")
        ' A single space counts as no name.
        Ctl(Of TextBox)(dlg, "txtClassName").Text = " "
        ok.PerformClick()
        Assert.Equal(Res("dlgClassSet_lblMsg_ClassName"), msg.Text)
        Ctl(Of TextBox)(dlg, "txtClassName").Text = "クラス"
        Ctl(Of TextBox)(dlg, "txtTimeTable").Text = ""
        ok.PerformClick()
        Assert.Equal(Res("dlgClassSet_lblMsg_Timetable"), msg.Text)

        Dim outGrid = Ctl(Of DataGridView)(dlg, "grdClassStuOut"), add = Ctl(Of Button)(dlg, "btnAdd")
        ' 0 To MAX_CLASS_SEATS is MAX_CLASS_SEATS + 1 attempts; the last one finds btnAdd
        ' disabled, and PerformClick on a disabled button does nothing.
        For i As Integer = 0 To Constant.MAX_CLASS_SEATS
            SelectRow(outGrid, 0)
            add.PerformClick()
        Next
        Assert.Equal(Constant.MAX_CLASS_SEATS, Ctl(Of DataGridView)(dlg, "grdClassStuIn").Rows.Count)
        Assert.Equal(1, outGrid.Rows.Count)
        Assert.False(add.Enabled)
        ' The name and the empty member list are still those of a new Cls, because OK never
        ' passed.
        Assert.Equal("** Class", cls.strName)
        Assert.Empty(cls.StuIDs)
    End Sub

    ' クラスへの連絡: メールのある受講生徒全員へ、添付ファイルを付けて、保存したサーバー・ポートで送る
    <Fact>
    Public Sub Teacher_EmailsClassWithAttachment()
        Using sink As New SmtpSink
            Dim data As New StandAloneData
            data.Teacher.strFullName = "先生"
            data.Mail = New StandAloneData.MailSet With {.strEmail = "tea@example.com", .strServer = "127.0.0.1",
                .strPort = sink.Port.ToString(), .strUser = "teacher", .strPassword = "secret"}
            ' c has no address, so only a and b should receive the mail, in class order.
            Dim a = Student("山田", "a@example.com"), b = Student("鈴木", "b@example.com"), c = Student("田中", "")
            data.Students.AddRange({a, b, c})
            data.Classes.Add(New StandAloneData.Cls)
            data.Classes(0).StuIDs.AddRange({a.strID, b.strID, c.strID})
            data.SaveData()
            Dim attach As String = Path.Combine(Path.GetTempPath(), "note.txt")
            File.WriteAllText(attach, "memo")

            Dim frm = Open(New frmStartup)
            Dim msgs As New List(Of String)
            Answer(Of dlgTeaContact)(Sub(d)
                                         Ctl(Of TextBox)(d, "txtSubject").Text = "来週の予定"
                                         Ctl(Of RichTextBox)(d, "rtxBody").Text = "休みです"
                                         ' PickFile answers the ofdAddFile dialog with the
                                         ' temporary file; grdAttach is then clicked at its first
                                         ' cell.
                                         PickFile(d, "ofdAddFile", attach)
                                         ClickCell(Ctl(Of DataGridView)(d, "grdAttach"), 0, 0)
                                         ' Armed inside the handler, because btnSend shows dlgOK
                                         ' while dlgTeaContact is itself modal. btnCancel then
                                         ' closes the contact dialog so the ClickCell below
                                         ' returns.
                                         AnswerOK(msgs)
                                         Ctl(Of Button)(d, "btnSend").PerformClick()
                                         Ctl(Of Button)(d, "btnCancel").PerformClick()
                                     End Sub)
            ClickCell(Ctl(Of DataGridView)(frm, "grdClass"), 2, 0)
            File.Delete(attach)

            Assert.Equal({Res("dlgTeaContact_dlgOK_SendOK")}, msgs)
            Dim mail = sink.Mails.Single()
            Assert.Equal({"a@example.com", "b@example.com"}, mail.Recipients)
            ' The attachment's file name appears in the raw message data that the sink stored.
            Assert.Contains("note.txt", mail.Data)
        End Using
    End Sub

    ' USB への保存・復元: ここには取り外せるドライブがないので、4 つとも「ドライブなし」の知らせで止まり、保存もしない
    <Fact>
    Public Sub Teacher_UsbBackupAndRestoreStopWithoutDrive()
        ' Precondition: if the machine has a removable drive, the four messages would not be the
        ' drive-missing one.
        Assert.Empty(Util.GetUsbDriver())
        Dim frm = Open(New frmStartup)
        ' The profile is valid, yet each of the four buttons still ends at the Usb message and
        ' writes no file.
        Ctl(Of TextBox)(frm, "txtFullName").Text = "名前"
        Ctl(Of ComboBox)(frm, "cmbRank").SelectedIndex = 0
        Dim msgs As New List(Of String)
        For Each btn As String In {"btnUsbSave", "btnUsbLoad", "btnKifuBackup", "btnKifuRestore"}
            AnswerOK(msgs)
            Ctl(Of Button)(frm, btn).PerformClick()
        Next
        Assert.Equal(Enumerable.Repeat(Res("frmStartup_dlgOK_Usb"), 4), msgs)
        Assert.False(File.Exists(s_Xml))
    End Sub

    ' USB に書く控え UserInfo<日時>.dravolia を読み戻すと、今のデータに上書きされる(btnUsbSave / btnUsbLoad の読み書き)
    <Fact>
    Public Sub Teacher_UserDataBackupRestoresOverCurrentData()
        ' A temporary folder takes the place of the USB drive and is deleted in Finally.
        Dim usb As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Try
            Dim data As New StandAloneData
            data.Teacher.strFullName = "控え"
            data.SaveData()
            ' Replace puts the time stamp before each "." in BACKUP_FILE, so "UserInfo.dravolia"
            ' becomes "UserInfo<stamp>.dravolia".
            Dim backup As String = Path.Combine(usb, Constant.BACKUP_FILE.Replace(".", TimeUtil.getTimeStampLog() & "."))
            data.SaveDataFile(backup)
            data.Teacher.strFullName = "変更後"
            data.SaveData()

            Dim restored As StandAloneData = StandAloneData.LoadDataFile(backup)
            Assert.Equal("控え", restored.Teacher.strFullName)
            ' Loading the backup also replaced the current file, so it shows "控え" and not "変更後".
            Assert.Equal("控え", Saved().Teacher.strFullName)

            ' データでないファイルは読めずに止まり、今のデータは残る
            Dim bad As String = Path.Combine(usb, "bad.dravolia")
            File.WriteAllText(bad, "not data")
            ' Reading non-XML content fails with InvalidOperationException, as XmlSerializer does,
            ' before anything is overwritten.
            Assert.Throws(Of InvalidOperationException)(Sub() StandAloneData.LoadDataFile(bad))
            Assert.Equal("控え", Saved().Teacher.strFullName)
        Finally
            Directory.Delete(usb, True)
        End Try
    End Sub

    ' UI の外で捕まらなかった例外は、メッセージとスタックを Trace.log に書く(Main が登録する処理)
    <Fact>
    Public Sub UnhandledExceptionIsLogged()
        ' The GUID makes the mark unique, so the match cannot come from an entry written by
        ' another run.
        Dim mark As String = "h15 " & Guid.NewGuid().ToString("N")
        ' The handler is called directly with no sender and IsTerminating False, as if the runtime
        ' had raised the event.
        Program.Application_UnhandledException(Nothing, New UnhandledExceptionEventArgs(New InvalidOperationException(mark), False))
        Assert.Contains("System.InvalidOperationException: " & mark, File.ReadAllText(Path.Combine(Util.AppPath(), "Trace.log")))
    End Sub

    <Fact>
    Public Sub Teacher_LanguageChangeIsSavedForRestart()
        ' The language helper is shared with the student screen test below.
        ChangeLanguage(Open(New frmStartup))
    End Sub

    ' 操作ガイド: exe の横にガイドがなければ何もせず、あれば開く。Mono はここでファイルを直接実行するので、
    ' 開かれた印を残す小さなスクリプトをガイドの場所に置いて確かめる(Web のリンクはここでは開けない)
    <Fact>
    Public Sub Teacher_GuideLinkOpensGuideBesideExe()
        Dim frm = Open(New frmStartup)
        ' The path is turned into this platform's separators so the script can be written to it
        ' and run.
        Dim guide As String = Util.GetGuidePDF().Replace("\"c, Path.DirectorySeparatorChar)
        Dim mark As String = guide & ".opened"
        ' With no guide beside the exe, this click must do nothing and throw nothing.
        ClickLink(Ctl(Of LinkLabel)(frm, "lnkGuide"))
        Try
            File.WriteAllText(guide, "#!/bin/sh" & vbLf & "touch '" & mark & "'" & vbLf)
            Process.Start("chmod", "+x '" & guide & "'").WaitForExit()
            ClickLink(Ctl(Of LinkLabel)(frm, "lnkGuide"))
            ' Polls for up to 50 × 100 ms = 5 seconds, since the started script runs on its own.
            For i As Integer = 1 To 50
                If File.Exists(mark) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(File.Exists(mark))
        Finally
            File.Delete(guide)
            File.Delete(mark)
        End Try
    End Sub

#End Region

#Region "生徒の開始画面 dlgStartup"

    ' ログイン: 先生の IP と生徒 ID を設定に保存し、自分は隠れて生徒画面 frmMainStu に渡す
    <Fact>
    Public Sub Student_LogsInAndHandsOnToMainWindow()
        Dim dlg = Open(New dlgStartup)
        ' The spaces around the IP must be trimmed in the saved setting.
        Ctl(Of TextBox)(dlg, "txtIP").Text = " 127.0.0.1 "
        Ctl(Of TextBox)(dlg, "txtStuID").Text = "SM201601010001"
        Ctl(Of Button)(dlg, "btnOK").PerformClick()
        Assert.False(dlg.Visible)
        Assert.Single(Application.OpenForms.OfType(Of frmMainStu)())
        ' Reload reads the stored values, which shows they were saved and are not only held in
        ' memory.
        s_Settings.Reload()
        Assert.Equal({"127.0.0.1", "SM201601010001"}, {CStr(s_Settings("ConnectIP")), CStr(s_Settings("StudentID"))})
    End Sub

    ' IP の形でない、生徒 ID が SM+12桁 でない: 理由を出して画面に残り、何も保存せず生徒画面も開かない
    <Theory>
    <InlineData("192.168.0.256", "SM201601010001", "dlgStartup_lblMsg_Ip")>
    <InlineData("127.0.0.1", "SM2016", "dlgStartup_lblMsg_Id")>
    Public Sub Student_LoginRejectsBadIpOrId(ByVal ip As String, ByVal id As String, ByVal msgKey As String)
        Dim saves As Integer = 0
        ' Counts every save attempt, so the test can prove that rejected input saves nothing.
        Dim counting As SettingsSavingEventHandler = Sub(s, e) saves += 1
        Dim dlg = Open(New dlgStartup)
        Ctl(Of TextBox)(dlg, "txtIP").Text = ip
        Ctl(Of TextBox)(dlg, "txtStuID").Text = id
        AddHandler s_Settings.SettingsSaving, counting
        Try
            Ctl(Of Button)(dlg, "btnOK").PerformClick()
        Finally
            RemoveHandler s_Settings.SettingsSaving, counting
        End Try
        Assert.Equal(Res(msgKey), Ctl(Of Label)(dlg, "lblMsg").Text)
        Assert.True(dlg.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of frmMainStu)())
        Assert.Equal(0, saves)
    End Sub

    <Fact>
    Public Sub Student_LanguageChangeIsSavedForRestart()
        ChangeLanguage(Open(New dlgStartup))
    End Sub

    ' 棋譜の USB 保存・復元: 取り外せるドライブがないので、どちらも「ドライブなし」の知らせで止まる
    <Fact>
    Public Sub Student_RecordBackupAndRestoreStopWithoutDrive()
        Assert.Empty(Util.GetUsbDriver())
        Dim dlg = Open(New dlgStartup)
        Dim msgs As New List(Of String)
        For Each btn As String In {"btnKifuBackup", "btnKifuRestore"}
            AnswerOK(msgs)
            Ctl(Of Button)(dlg, btn).PerformClick()
        Next
        ' One Usb message for each of the two buttons.
        Assert.Equal({Res("dlgStartup_dlgOK_Usb"), Res("dlgStartup_dlgOK_Usb")}, msgs)
    End Sub

#End Region

End Class
