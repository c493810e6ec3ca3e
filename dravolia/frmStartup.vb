' Lets the teacher edit their own profile and mail settings and manage the student and class
' lists, all held in one StandAloneData object that is loaded at start and written back with
' SaveData after each change. Each grid has one row per item, in the same order as the matching
' list, plus a last row marked "＋" that adds an item. The cell handlers depend on each row index
' matching its list index. Entering a class hides this form and opens frmMainTea, and tmMoni shows
' this form again once that one is disposed. The USB buttons copy the data file or the Kifu folder
' to and from removable drives, and closing the form saves the teacher fields and then ends the
' process.
Imports System.IO
Public Class frmStartup
    Inherits frmBase

    ''' <summary>
    ''' The one in-memory copy of teacher, mail, student and class data. Loading from USB replaces
    ''' the whole object, so nothing should keep references to its lists across that load.
    ''' </summary>
    Private m_Data As StandAloneData
    ''' <summary>
    ''' Set only by the Enter column, so that tmMoni can tell when that form has been disposed.
    ''' </summary>
    Private m_frmNext As frmMainTea

    ''' <summary>
    ''' Both tab controls pass their owner-draw painting to the same TabControl_DrawItem in frmBase.
    ''' </summary>
    Private Sub tblClassStu_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles tblClassStu.DrawItem
        Me.TabControl_DrawItem(sender, e)
    End Sub

    Private Sub tblTea_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles tblTea.DrawItem
        Me.TabControl_DrawItem(sender, e)
    End Sub

    ''' <summary>
    ''' The order matters: m_Data must be loaded before the language combo is set, because setting
    ''' SelectedIndex raises cmbLanguage_SelectedIndexChanged. That handler then sees the saved
    ''' value and skips the restart.
    ''' </summary>
    Private Sub frmStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'タイトルバーにバージョンを表示
        Me.Text = My.Resources.Resource.SystemName + " Ver" + Application.ProductVersion _
            + common.Constant.SEP + My.Resources.Resource.frmStartup_Text

        'データ読み込み
        m_Data = StandAloneData.LoadData()

        '画面更新
        DisplayData()

        'ハイブリッドならば生徒選択
        If common.Constant.USERTYPE = common.Constant.USER.HIBRID Then
            ' Show, not ShowDialog, opens dlgStartup without blocking, so loading finishes and
            ' this form stays usable behind it.
            Dim dlg As New dlgStartup
            dlg.Show()
        End If

        'Language
        cmbLanguage.SelectedIndex = My.Settings.Language

    End Sub

    ''' <summary>
    ''' Handles clicks by column: 0 deletes a class or adds one from the "＋" row, 1 edits, 2 opens
    ''' contact, 3 enters the class. Rows map to m_Data.Classes by index, so every add and delete
    ''' changes the grid and the list together.
    ''' </summary>
    Private Sub grdClass_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdClass.CellClick
        ' Clicks that the frmBase check rejects never reach the column actions.
        If Not Me.DataGridView_CellClick(sender, e) Then Return

        Select Case e.ColumnIndex
            Case 0                                          'Delete
                ' Rows.Count - 1 is the "＋" row. With 3 classes, Count is 4, rows 0 to 2 are real
                ' and row 3 is the add row.
                If e.RowIndex < sender.Rows.Count - 1 Then  'New以外
                    Dim dlg As New dlgConfirm
                    ' The ID is read before RemoveAt shifts the rows, and the data is then removed
                    ' by ID, not by index.
                    Dim id As String = sender.Rows(e.RowIndex).Cells("colClassID").Value

                    dlg.Msg = My.Resources.Resource.frmStartup_dlgConfirm_ClassDel
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        '行削除
                        sender.Rows.RemoveAt(e.RowIndex)
                        ' The file is saved right after each removal, so disk and grid stay in
                        ' step.
                        m_Data.RemoveClass(id)
                        '保存
                        m_Data.SaveData()
                    End If
                Else    '新規の場合
                    'クラス設定
                    Dim dlg As New dlgClassSet
                    ' The dialog fills this new object through the reference passed in m_Class.
                    ' Its fields are copied into the grid only when the dialog returns OK.
                    Dim newData As New StandAloneData.Cls

                    dlg.m_Class = newData
                    dlg.m_Students = m_Data.Students
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The "＋" row itself becomes the new class row, and a fresh "＋" row is
                        ' then appended, so the add row always stays last.
                        Dim newRow As Integer

                        '行追加
                        sender.Rows(e.RowIndex).Cells("colDel1").Value = "×"
                        sender.Rows(e.RowIndex).Cells("colEdit1").Value = My.Resources.Resource.frmStartup_grdClass_ColEdit
                        ' The Contact label appears only when the class has at least one student,
                        ' which matches the check in the Contact column.
                        sender.Rows(e.RowIndex).Cells("colContact").Value = IIf(newData.StuIDs.Count > 0, My.Resources.Resource.frmStartup_grdClass_ColContact, "")
                        sender.Rows(e.RowIndex).Cells("colEnter").Value = My.Resources.Resource.frmStartup_grdClass_ColEnter
                        sender.Rows(e.RowIndex).Cells("colClassID").Value = newData.strID
                        sender.Rows(e.RowIndex).Cells("colClassName").Value = newData.strName
                        sender.Rows(e.RowIndex).Cells("colLang").Value = newData.strLang
                        sender.Rows(e.RowIndex).Cells("colRank").Value = newData.strRank
                        sender.Rows(e.RowIndex).Cells("colTimetable").Value = newData.strTimeTable
                        ' Rows.Add appends at the end, so the new placeholder lands just after the
                        ' class row filled above.
                        newRow = sender.Rows.Add()
                        sender.Rows(newRow).Cells("colDel1").Value = "＋"

                        '保存
                        m_Data.Classes.Add(newData)
                        ' Classes.Add above put the class at the end of the list, at the same
                        ' index as its grid row, which keeps rows and list aligned.
                        m_Data.SaveData()
                    End If
                End If

            Case 1                                      'Edit
                ' The dialog is created even for the "＋" row, but Edit does nothing there.
                Dim dlg As New dlgClassSet

                If e.RowIndex < sender.Rows.Count - 1 Then  '新規でない場合

                    ' The class is found by row index, and the dialog edits this same object in
                    ' place. On OK the data already holds the changes, and only the grid cells
                    ' need updating.
                    Dim newData As StandAloneData.Cls = m_Data.Classes(e.RowIndex)
                    dlg.m_Class = newData
                    dlg.m_Students = m_Data.Students
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        '行更新
                        sender.Rows(e.RowIndex).Cells("colContact").Value = IIf(newData.StuIDs.Count > 0, My.Resources.Resource.frmStartup_grdClass_ColContact, "")
                        sender.Rows(e.RowIndex).Cells("colClassID").Value = newData.strID
                        sender.Rows(e.RowIndex).Cells("colClassName").Value = newData.strName
                        sender.Rows(e.RowIndex).Cells("colLang").Value = newData.strLang
                        sender.Rows(e.RowIndex).Cells("colRank").Value = newData.strRank
                        sender.Rows(e.RowIndex).Cells("colTimetable").Value = newData.strTimeTable

                        '保存
                        m_Data.SaveData()

                    End If
                End If

            ' Contact opens only for a saved class with students, and only when the mail address,
            ' server and user are all filled in. Port and password are not checked here.
            Case 2                                      'Contact
                If e.RowIndex < sender.Rows.Count - 1 Then  '新規でない場合

                    Dim tmpCls As StandAloneData.Cls = m_Data.Classes(e.RowIndex)

                    If tmpCls.StuIDs.Count > 0 Then
                        ' And, not AndAlso, is used, so all three lengths are evaluated, and each
                        ' must be above zero.
                        If m_Data.Mail.strEmail.Length > 0 And m_Data.Mail.strServer.Length > 0 _
                        And m_Data.Mail.strUser.Length > 0 Then
                            ' dlgTeaContact receives the whole data object plus the row index,
                            ' which is the class's index in m_Data.Classes.
                            Dim dlg As New dlgTeaContact
                            dlg.m_Index = e.RowIndex
                            dlg.m_Data = m_Data
                            dlg.ShowDialog()
                        Else
                            Dim dlg As New dlgOK
                            dlg.Msg = My.Resources.Resource.frmStartup_dlgOK_Mailbox
                            dlg.ShowDialog()
                        End If
                    End If
                End If

            Case 3 'Enter
                If e.RowIndex < sender.Rows.Count - 1 Then  '新規でない場合
                    'メイン画面
                    m_frmNext = New frmMainTea
                    m_frmNext.m_ClassS = m_Data.Classes(e.RowIndex)
                    m_frmNext.m_lstStudentS = m_Data.GetStudents(e.RowIndex)
                    m_frmNext.m_TeacherS = m_Data.Teacher

                    m_frmNext.Show()

                    ' The form is hidden, not closed, because closing it would end the process
                    ' through FormClosed. tmMoni brings it back later.
                    tmMoni.Enabled = True
                    Me.Hide()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same layout as the class grid: column 0 deletes a student or adds one from the "＋" row,
    ''' column 1 edits. Rows match m_Data.Students by index.
    ''' </summary>
    Private Sub grdStu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdStu.CellClick
        If Not Me.DataGridView_CellClick(sender, e) Then Return

        Select Case e.ColumnIndex
            Case 0                                          'Delete
                If e.RowIndex < sender.Rows.Count - 1 Then  '新規でない場合
                    Dim dlg As New dlgConfirm
                    Dim id As String = sender.Rows(e.RowIndex).Cells("colStuID2").Value
                    dlg.Msg = My.Resources.Resource.frmStartup_dlgConfirm_StuDel
                    ' When IsRegistered reports the ID, an extra line goes in front of the usual
                    ' delete message.
                    If m_Data.IsRegistered(id) Then
                        dlg.Msg = My.Resources.Resource.frmStartup_dlgConfirm_StuDelPre + vbCrLf + dlg.Msg
                    End If
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The ID was captured from the cell first, so removing the student by ID
                        ' before deleting the row still targets the right entry.
                        m_Data.RemoveStudent(id)
                        '行削除
                        sender.Rows.RemoveAt(e.RowIndex)
                        m_Data.SaveData()
                    End If
                Else                                        '新規の場合
                    '生徒設定
                    Dim dlg As New dlgStuSet
                    ' A new student gets an empty class list in its dialog, while Edit passes
                    ' m_Data.Classes.
                    Dim newData As New StandAloneData.User
                    Dim newRow As Integer

                    dlg.m_Student = newData
                    dlg.m_Classes = New List(Of StandAloneData.Cls)
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        '行追加
                        sender.Rows(e.RowIndex).Cells("colDel2").Value = "×"
                        sender.Rows(e.RowIndex).Cells("colEdit2").Value = My.Resources.Resource.frmStartup_grdStu_ColEdit
                        sender.Rows(e.RowIndex).Cells("colStuID2").Value = newData.strID
                        sender.Rows(e.RowIndex).Cells("colStuName2").Value = newData.strFullName
                        ' Only a sex value of exactly "F" shows as female; any other string shows
                        ' as male.
                        sender.Rows(e.RowIndex).Cells("colSex").Value = IIf(newData.strSex.Equals("F"), My.Resources.Resource.Gender_Female, My.Resources.Resource.Gender_Male)
                        sender.Rows(e.RowIndex).Cells("colRank2").Value = newData.strRank
                        sender.Rows(e.RowIndex).Cells("colType").Value = StandAloneData.GetTypeName(newData.strType)
                        sender.Rows(e.RowIndex).Cells("colCountry").Value = newData.strCountry
                        sender.Rows(e.RowIndex).Cells("colCmt").Value = newData.strCmt
                        newRow = sender.Rows.Add()
                        sender.Rows(newRow).Cells("colDel2").Value = "＋"

                        '保存
                        m_Data.Students.Add(newData)
                        m_Data.SaveData()
                    End If
                End If

            Case 1                                      'Edit
                Dim dlg As New dlgStuSet

                If e.RowIndex < sender.Rows.Count - 1 Then  '新規でない場合

                    ' The student is found by row index and edited in place by the dialog. The
                    ' Delete and Edit cells are left as they are.
                    Dim newData As StandAloneData.User = m_Data.Students(e.RowIndex)

                    dlg.m_Student = newData
                    dlg.m_Classes = m_Data.Classes
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        sender.Rows(e.RowIndex).Cells("colStuID2").Value = newData.strID
                        sender.Rows(e.RowIndex).Cells("colStuName2").Value = newData.strFullName
                        sender.Rows(e.RowIndex).Cells("colSex").Value = IIf(newData.strSex.Equals("F"), My.Resources.Resource.Gender_Female, My.Resources.Resource.Gender_Male)
                        sender.Rows(e.RowIndex).Cells("colRank2").Value = newData.strRank
                        sender.Rows(e.RowIndex).Cells("colType").Value = StandAloneData.GetTypeName(newData.strType)
                        sender.Rows(e.RowIndex).Cells("colCountry").Value = newData.strCountry
                        sender.Rows(e.RowIndex).Cells("colCmt").Value = newData.strCmt

                        '保存
                        m_Data.SaveData()
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' If the name is empty or no rank is chosen, the user must confirm, and declining cancels the
    ''' close. Otherwise, or once confirmed, the teacher ID, name, sex and rank are saved. Mail
    ''' settings are written only by btnSave.
    ''' </summary>
    Private Sub frmStartup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim dlg As New dlgConfirm
        Dim bConfirm As Boolean

        ' Trimming the boxes first means a name made only of spaces counts as empty. The trimmed
        ' text is also what gets saved.
        txtTeaID.Text = txtTeaID.Text.Trim
        txtFullName.Text = txtFullName.Text.Trim
        If txtFullName.Text.Equals(String.Empty) Then
            bConfirm = True
            ' The name is checked before the rank, so focus goes to the first empty field.
            txtFullName.Focus()
        ElseIf cmbRank.SelectedIndex < 0 Then
            bConfirm = True
            cmbRank.Focus()
        End If

        If bConfirm Then
            '確認
            dlg.Msg = My.Resources.Resource.frmStartup_dlgConfirm_Save
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                e.Cancel = True
                Return
            End If
        End If

        'データを再設定
        m_Data.Teacher.strID = txtTeaID.Text
        m_Data.Teacher.strFullName = txtFullName.Text
        ' The male option gives "M", and any other state gives "F".
        m_Data.Teacher.strSex = IIf(optMale.Checked, "M", "F")
        m_Data.Teacher.strRank = cmbRank.Text
        'データを保存
        m_Data.SaveData()

    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so the same confirmation and save run as when the window is closed
    ''' directly.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'プログラム終了
        Me.Close()

    End Sub

    ''' <summary>
    ''' Polls only while enabled after Enter. A frmMainTea that is merely hidden is not disposed, so
    ''' this form stays hidden.
    ''' </summary>
    Private Sub tmMoni_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmMoni.Tick
        If m_frmNext IsNot Nothing Then
            If m_frmNext.IsDisposed Then
                m_frmNext = Nothing
                tmMoni.Enabled = False
                Me.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Trims every box, then stops at the first failure, writing its message to lblMsg and focusing
    ''' that field. Mail fields are checked only when an email is given; then the format, server,
    ''' port and user are required, and the password may be empty.
    ''' </summary>
    Private Function CheckSave() As Boolean
        'チェック
        txtTeaID.Text = txtTeaID.Text.Trim
        txtFullName.Text = txtFullName.Text.Trim
        txtEmail.Text = txtEmail.Text.Trim
        txtServer.Text = txtServer.Text.Trim
        txtPort.Text = txtPort.Text.Trim
        txtUser.Text = txtUser.Text.Trim
        txtPassword.Text = txtPassword.Text.Trim
        If txtFullName.Text.Equals(String.Empty) Then
            lblMsg.Text = My.Resources.Resource.frmStartup_txtLastName
            txtFullName.Focus()
            Return False
        ElseIf txtFullName.Text.Equals(String.Empty) Then
            lblMsg.Text = My.Resources.Resource.frmStartup_txtFirstName
            txtFullName.Focus()
            Return False
        ElseIf cmbRank.SelectedIndex < 0 Then
            lblMsg.Text = My.Resources.Resource.frmStartup_cmbRank
            cmbRank.Focus()
            Return False
        End If

        'メール
        If txtEmail.Text.Length > 0 Then
            Dim port As Integer
            If Not Util.IsValidEmail(txtEmail.Text) Then
                lblMsg.Text = My.Resources.Resource.frmStartup_txtEmail
                txtEmail.Focus()
                Return False
            End If

            If txtServer.Text.Length = 0 Then
                lblMsg.Text = My.Resources.Resource.frmStartup_txtServer
                txtServer.Focus()
                Return False
            End If

            ' If TryParse fails, port stays 0. For example, "587" passes, while "0", "70000" or
            ' "abc" all end as 0 and are rejected, so an accepted port lies between 1 and 65535.
            If Integer.TryParse(txtPort.Text, port) Then
                If port <= 0 Or port > 65535 Then port = 0
            End If
            If port = 0 Then
                lblMsg.Text = My.Resources.Resource.frmStartup_txtPort
                txtPort.Focus()
                Return False
            End If

            If txtUser.Text.Length = 0 Then
                lblMsg.Text = My.Resources.Resource.frmStartup_txtUser
                txtUser.Focus()
                Return False
            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' On validation failure the message left by CheckSave stays. On success it is cleared, and the
    ''' teacher and mail fields are copied into m_Data and saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Not CheckSave() Then Return

        lblMsg.Text = ""
        'データを再設定
        m_Data.Teacher.strID = txtTeaID.Text
        m_Data.Teacher.strFullName = txtFullName.Text
        m_Data.Teacher.strSex = IIf(optMale.Checked, "M", "F")
        m_Data.Teacher.strRank = cmbRank.Text
        ' The teacher record and the mail settings both receive the same address.
        m_Data.Teacher.strEmail = txtEmail.Text
        m_Data.Mail.strEmail = txtEmail.Text
        m_Data.Mail.strServer = txtServer.Text
        m_Data.Mail.strPort = txtPort.Text
        m_Data.Mail.strUser = txtUser.Text
        m_Data.Mail.strPassword = txtPassword.Text

        'データを保存
        m_Data.SaveData()

    End Sub

    ''' <summary>
    ''' Ends the whole process, including a hidden frmMainTea, once this form has closed.
    ''' </summary>
    Private Sub frmStartup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Environment.Exit(0)
    End Sub

    ''' <summary>
    ''' Only the address format is checked before sending. Server and port are passed as typed,
    ''' without the checks in CheckSave.
    ''' </summary>
    Private Sub btnSendTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendTest.Click
        Dim dlg As New dlgOK
        Dim lstAddress As New List(Of String)

        '送信先一覧
        If Not Util.IsValidEmail(txtEmail.Text) Then
            dlg.Msg = My.Resources.Resource.frmStartup_dlgOK_EmailValid
            dlg.ShowDialog()
            Return
        End If
        ' The test mail goes to the sender's own address. Server, port, user and password come from
        ' the boxes as typed, before saving, but the display name comes from the saved teacher data.
        lstAddress.Add(txtEmail.Text)

        '送信
        Dim ret As Boolean = Util.SendMail(txtServer.Text, txtPort.Text, txtUser.Text, txtPassword.Text, txtEmail.Text _
                , m_Data.Teacher.strFullName, lstAddress _
                , My.Resources.Resource.frmStartup_MailSubject _
                , My.Resources.Resource.frmStartup_MailContents, Nothing)
        ' The Boolean returned by SendMail alone decides which message is shown.
        If ret Then
            dlg.Msg = My.Resources.Resource.frmStartup_dlgOK_MailOK
        Else
            dlg.Msg = My.Resources.Resource.frmStartup_dlgOK_MailNG
        End If
        dlg.ShowDialog()

    End Sub

    ''' <summary>
    ''' Requires at least one USB drive. The CheckSave call makes a bad form stop here without
    ''' copying; PerformClick then repeats the check and saves locally first.
    ''' </summary>
    Private Sub btnUsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsbSave.Click

        Dim usbDrives As List(Of DriveInfo) = Util.GetUsbDriver
        Dim dlgOK As New dlgOK
        If usbDrives.Count = 0 Then
            dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_Usb
            dlgOK.ShowDialog()
            Return
        End If

        If Not CheckSave() Then Return

        '保存
        btnSave.PerformClick()

        'USBにコピー
        Dim usbFolder As String
        Dim backupFile As String
        ' Every drive gets its own copy at its root. The timestamp is read again for each drive,
        ' so the names may differ.
        For Each usb As DriveInfo In usbDrives
            usbFolder = usb.RootDirectory.FullName
            ' Replace puts the timestamp before every dot in the name. For a name with one dot,
            ' "a.b" becomes "a" + stamp + ".b".
            backupFile = common.Constant.BACKUP_FILE.Replace(".", common.TimeUtil.getTimeStampLog + ".")
            usbFolder += "\"
            usbFolder += backupFile
            m_Data.SaveDataFile(usbFolder)
        Next

        dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_UserInfo_UsbSaveOK
        dlgOK.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the user picks a file and confirms, m_Data is replaced by the loaded data and the
    ''' screen is rebuilt. No SaveData call is made here.
    ''' </summary>
    Private Sub btnUsbLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsbLoad.Click

        Dim usbDrives As List(Of DriveInfo) = Util.GetUsbDriver
        Dim dlgOK As New dlgOK
        If usbDrives.Count = 0 Then
            dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_Usb
            dlgOK.ShowDialog()
            Return
        End If
        ' The file dialog starts at the first USB drive's root, but the user may browse elsewhere.
        ofdSet.InitialDirectory = usbDrives(0).RootDirectory.FullName
        If ofdSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'USBから上書き
            Dim dlg As New dlgConfirm
            dlg.Msg = My.Resources.Resource.frmStartup_dlgConfirm_UserInfo_Overwrite
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'データ読み込み
                m_Data = StandAloneData.LoadDataFile(ofdSet.FileName)
                '画面更新
                DisplayData()
                dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_UserInfo_UpdateOK
                dlgOK.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies m_Data into every control. It clears and rebuilds both grids in list order, then adds
    ''' the "＋" row last; row lookups by index in the click handlers depend on this.
    ''' </summary>
    Private Sub DisplayData()
        'データを再設定
        txtTeaID.Text = m_Data.Teacher.strID
        txtFullName.Text = m_Data.Teacher.strFullName
        ' Sex "F" selects female, and anything else selects male, which matches how the saving
        ' handlers write "M" or "F".
        If m_Data.Teacher.strSex.Equals("F") Then
            optFemale.Checked = True
        Else
            optMale.Checked = True
        End If
        ' The saved rank text is matched against the combo's items to choose its index.
        cmbRank.SelectedIndex = Util.FindCmbIndex(cmbRank, m_Data.Teacher.strRank)
        txtEmail.Text = m_Data.Mail.strEmail
        txtServer.Text = m_Data.Mail.strServer
        txtPort.Text = m_Data.Mail.strPort
        txtUser.Text = m_Data.Mail.strUser
        txtPassword.Text = m_Data.Mail.strPassword

        '生徒
        Dim newRow As Integer
        ' Clearing first lets this method run again after a USB load without leaving duplicate
        ' rows.
        grdStu.Rows.Clear()
        For Each user As StandAloneData.User In m_Data.Students
            newRow = grdStu.Rows.Add()
            grdStu.Rows(newRow).Cells("colDel2").Value = "×"
            grdStu.Rows(newRow).Cells("colEdit2").Value = My.Resources.Resource.frmStartup_grdStu_ColEdit
            grdStu.Rows(newRow).Cells("colStuID2").Value = user.strID
            grdStu.Rows(newRow).Cells("colStuName2").Value = user.strFullName
            grdStu.Rows(newRow).Cells("colSex").Value = IIf(user.strSex.Equals("F"), My.Resources.Resource.Gender_Female, My.Resources.Resource.Gender_Male)
            grdStu.Rows(newRow).Cells("colRank2").Value = user.strRank
            grdStu.Rows(newRow).Cells("colType").Value = StandAloneData.GetTypeName(user.strType)
            grdStu.Rows(newRow).Cells("colCountry").Value = user.strCountry
            grdStu.Rows(newRow).Cells("colCmt").Value = user.strCmt
        Next
        newRow = grdStu.Rows.Add()
        grdStu.Rows(newRow).Cells("colDel2").Value = "＋"

        'クラス
        grdClass.Rows.Clear()
        For Each cls As StandAloneData.Cls In m_Data.Classes
            newRow = grdClass.Rows.Add()
            grdClass.Rows(newRow).Cells("colDel1").Value = "×"
            grdClass.Rows(newRow).Cells("colEdit1").Value = My.Resources.Resource.frmStartup_grdClass_ColEdit
            grdClass.Rows(newRow).Cells("colContact").Value = IIf(cls.StuIDs.Count > 0, My.Resources.Resource.frmStartup_grdClass_ColContact, "")
            grdClass.Rows(newRow).Cells("colEnter").Value = My.Resources.Resource.frmStartup_grdClass_ColEnter
            grdClass.Rows(newRow).Cells("colClassID").Value = cls.strID
            grdClass.Rows(newRow).Cells("colClassName").Value = cls.strName
            grdClass.Rows(newRow).Cells("colLang").Value = cls.strLang
            grdClass.Rows(newRow).Cells("colRank").Value = cls.strRank
            grdClass.Rows(newRow).Cells("colTimetable").Value = cls.strTimeTable
        Next
        newRow = grdClass.Rows.Add()
        grdClass.Rows(newRow).Cells("colDel1").Value = "＋"

    End Sub

    ''' <summary>
    ''' Refreshes the clock label on each tick of tmClock.
    ''' </summary>
    Private Sub tmClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmClock.Tick
        lblDateTime.Text = common.TimeUtil.getShowTime
    End Sub

    ''' <summary>
    ''' Opens the target of common.Constant.IPCONFIRM through the shell.
    ''' </summary>
    Private Sub btnConfirmIP_Click(sender As System.Object, e As System.EventArgs) Handles btnConfirmIP.Click
        Process.Start(common.Constant.IPCONFIRM)
    End Sub


    ''' <summary>
    ''' Copies the Kifu folder to a timestamped folder on each USB drive. The first exception skips
    ''' the remaining drives and sets the failure message, and Finally shows whichever message was
    ''' set.
    ''' </summary>
    Private Sub btnKifuBackup_Click(sender As System.Object, e As System.EventArgs) Handles btnKifuBackup.Click
        Dim usbDrives As List(Of DriveInfo) = Util.GetUsbDriver
        Dim dlgOK As New dlgOK
        If usbDrives.Count = 0 Then
            dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_Usb
            dlgOK.ShowDialog()
            Return
        End If

        Try


            'USBにコピー
            Dim usbFolder As String
            For Each usb As DriveInfo In usbDrives
                usbFolder = usb.RootDirectory.FullName
                ' The root path and KIFU_FOLDER are joined without adding a separator here.
                My.Computer.FileSystem.CopyDirectory(Util.GetKifuDir, usbFolder + common.Constant.KIFU_FOLDER + common.TimeUtil.getTimeStampLog)
            Next

            dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_UserInfo_UsbSaveOK

        Catch ex As Exception
            dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_UserInfo_UsbSaveNG
        Finally
            dlgOK.ShowDialog()
        End Try


    End Sub

    ''' <summary>
    ''' The folder picker starts at the first USB root. After confirmation, the chosen folder is
    ''' copied into the Kifu folder with overwrite on: same-named files are replaced, and files
    ''' found only in the Kifu folder stay.
    ''' </summary>
    Private Sub btnKifuRestore_Click(sender As System.Object, e As System.EventArgs) Handles btnKifuRestore.Click
        Dim usbDrives As List(Of DriveInfo) = Util.GetUsbDriver
        Dim dlgOK As New dlgOK
        If usbDrives.Count = 0 Then
            dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_Usb
            dlgOK.ShowDialog()
            Return
        End If
        fbdKifu.SelectedPath = usbDrives(0).RootDirectory.FullName
        If fbdKifu.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'USBから上書き
            Dim dlg As New dlgConfirm
            dlg.Msg = My.Resources.Resource.frmStartup_dlgConfirm_Kifu_Overwrite
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    My.Computer.FileSystem.CopyDirectory(fbdKifu.SelectedPath, Util.GetKifuDir, True)
                    dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_Kifu_UpdateOK

                Catch ex As Exception
                    dlgOK.Msg = My.Resources.Resource.frmStartup_dlgOK_Kifu_UsbSaveNG
                Finally
                    dlgOK.ShowDialog()
                End Try
            End If
        End If
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged

        ' A change is acted on only when it differs from the saved setting. This also makes the
        ' assignment during Load do nothing.
        If My.Settings.Language <> cmbLanguage.SelectedIndex Then
            My.Settings.Language = cmbLanguage.SelectedIndex
            My.Settings.Save()
            ' m_Data is saved as it stands, but the boxes on screen are not copied into it first.
            m_Data.SaveData()

            Dim dlg As New dlgOK
            ' The dialog text is set literally rather than from resources.
            dlg.Text = "MESSAGE"
            dlg.Msg = "Application should restart to change language."
            dlg.btnOK.Text = "OK"
            dlg.ShowDialog()
            ' The process ends at once, and the user must start the application again for the new
            ' language.
            Environment.Exit(0)
        End If

    End Sub

    Private Sub lnkGuide_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGuide.LinkClicked
        ' When the file is not there, the click does nothing.
        Dim guildPDF As String = Util.GetGuidePDF
        If File.Exists(guildPDF) Then
            Process.Start(guildPDF)
        End If
    End Sub

    Private Sub picLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.Click
        'Logo画像クリック
        Process.Start(common.Constant.COMPANYHP)
    End Sub

    Private Sub picLogo_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.MouseHover
        'Hoverイベント
        Me.picLogo.Image = My.Resources.Resources.LogoHover
    End Sub

    Private Sub picLogo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.MouseLeave
        'Mouse Leaveイベント
        Me.picLogo.Image = My.Resources.Resources.Logo
    End Sub
End Class
