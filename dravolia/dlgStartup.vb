''' <summary>
''' Shows a startup dialog that checks and saves the server IP and student ID, then hides itself and
''' opens frmMainStu. While that form is open, tmMoni polls it until it is disposed, and then shows
''' this dialog again. On load the fields are filled from My.Settings, and an empty IP falls back to
''' common.Constant.LOCALIP. btnCopyDisp is shown only for the HIBRID user type when HIDE_TESTBTN is
''' false. Other handlers copy the kifu directory to or from USB drives, change the language with a
''' forced exit, and open the guide PDF or the company page. Closing the dialog as STUDENT ends the
''' whole process.
''' </summary>
Public Class dlgStartup
    ''' <summary>
    ''' Holds the frmMainStu opened by OK; tmMoni_Tick checks its IsDisposed flag and clears this
    ''' reference when the form has gone.
    ''' </summary>
    Private m_frmNext As frmMainStu        '生徒PC用

    ''' <summary>
    ''' OKClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '入力文字列の前後にある空白をすべて削除
        txtIP.Text = txtIP.Text.Trim
        ' Both fields are trimmed back into their textboxes, so the saved settings and any
        ' SelectAll highlight use the trimmed text.
        txtStuID.Text = txtStuID.Text.Trim
        Dim ipAddress As System.Net.IPAddress = Nothing

        ' The IP is checked first, then the ID; only the first failing field gets the message and
        ' focus, and nothing is saved. The ID must be an uppercase "SM" plus exactly 12 digits, so
        ' SM123456789012 passes, while sm123456789012 or SM12345 fail.
        If Not (System.Net.IPAddress.TryParse(txtIP.Text, ipAddress)) Then
            '入力チェック処理。IPアドレス形式か？
            lblMsg.Text = My.Resources.Resource.dlgStartup_lblMsg_Ip
            txtIP.SelectAll()
            txtIP.Focus()
            Exit Sub
        ElseIf Not (System.Text.RegularExpressions.Regex.IsMatch(txtStuID.Text, "^SM[0-9]{12,12}$")) Then
            '入力チェック処理。学籍番号形式か？
            lblMsg.Text = My.Resources.Resource.dlgStartup_lblMsg_Id
            txtStuID.SelectAll()
            txtStuID.Focus()
            Exit Sub
        End If

        ' Clears any message left by an earlier failed check.
        lblMsg.Text = ""
        '設定値を保存する
        My.Settings.ConnectIP = txtIP.Text
        My.Settings.StudentID = txtStuID.Text
        ' Persisting here is what lets dlgStartup_Load show these values on the next run.
        My.Settings.Save()

        ' The dialog is hidden rather than closed, so FormClosed does not run and end the process
        ' in STUDENT mode, and tmMoni_Tick can show it again later.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()

        '学生の場合
        tmMoni.Enabled = True
        '自動立ち上げ
        m_frmNext = New frmMainStu
        ' tmMoni is enabled before the form is created, so the next tick already sees m_frmNext
        ' set.
        m_frmNext.Show()

    End Sub



    ''' <summary>
    ''' CancelClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close raises FormClosed, which exits the whole application when USERTYPE is STUDENT.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub


    '初期表示処理
    Private Sub dlgStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The title joins the system name, the product version, the SEP separator and the dialog
        ' caption.
        Me.Text = My.Resources.Resource.SystemName & " Ver" & Application.ProductVersion & common.Constant.SEP & My.Resources.Resource.dlgStartup_Text

        '設定値を表示する
        txtIP.Text = My.Settings.ConnectIP
        txtStuID.Text = My.Settings.StudentID
        ' Only the IP gets a default; an empty StudentID stays empty until the user enters one.
        If txtIP.Text.Trim.Equals(String.Empty) Then
            '何も入力されていない場合は、LOCALHOSTを設定値にする
            txtIP.Text = common.Constant.LOCALIP
        End If

        'ハイブリッドモード
        If common.Constant.USERTYPE = common.Constant.USER.HIBRID Then
            If Not common.Constant.HIDE_TESTBTN Then
                btnCopyDisp.Visible = True
            End If
        End If


        ' This assignment raises cmbLanguage_SelectedIndexChanged, but the index already equals
        ' My.Settings.Language, so no restart is triggered.
        cmbLanguage.SelectedIndex = My.Settings.Language
    End Sub

    Private Sub btnCopyDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyDisp.Click
        ' Opens a second, independent startup dialog modelessly.
        Dim dlg As dlgStartup = New dlgStartup
        dlg.Show()
    End Sub


    Private Sub tmMoni_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmMoni.Tick
        '生徒モニタが閉じられたら、自分自身を表示する
        If m_frmNext Is Nothing Then
            ' Ticks that arrive before frmMainStu has been opened do nothing.
            Return
        End If
        ' Clearing the reference and stopping the timer make Show run only once per closed monitor
        ' form.
        If m_frmNext.IsDisposed = True Then
            m_frmNext = Nothing
            tmMoni.Enabled = False
            Me.Show()
        End If
    End Sub


    '学生の時、終了すれば全部終了
    Private Sub dlgStartup_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If common.Constant.USERTYPE = common.Constant.USER.STUDENT Then
            System.Environment.Exit(0)
        End If
    End Sub

    Private Sub btnKifuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKifuBackup.Click

        ' Reports and stops when no USB drive is found; otherwise the kifu directory is copied to
        ' each drive.
        Dim usbList As List(Of System.IO.DriveInfo) = Util.GetUsbDriver()
        Dim msgDlg As dlgOK = New dlgOK
        If usbList.Count = 0 Then
            'usbがない
            msgDlg.Msg = My.Resources.Resource.dlgStartup_dlgOK_Usb
            msgDlg.ShowDialog()
            Exit Sub
        End If

        Try
            Dim usbFolder As String = Nothing
            For Each di As System.IO.DriveInfo In usbList
                usbFolder = di.RootDirectory.FullName
                ' Each drive gets a new folder named KIFU_FOLDER plus a timestamp. An exception on
                ' any drive skips the remaining drives and reports failure, even if earlier copies
                ' succeeded.
                My.Computer.FileSystem.CopyDirectory(Util.GetKifuDir, usbFolder & common.Constant.KIFU_FOLDER & common.TimeUtil.getTimeStampLog)
            Next
            msgDlg.Msg = My.Resources.Resource.dlgStartup_dlgOK_UsbSaveOK
        Catch ex As Exception
            msgDlg.Msg = My.Resources.Resource.dlgStartup_dlgOK_UsbSaveNG
        Finally
            ' The result message is shown whether the copy succeeded or failed.
            msgDlg.ShowDialog()
        End Try
    End Sub

    Private Sub btnKifuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKifuRestore.Click
        Dim usbList As List(Of System.IO.DriveInfo) = Util.GetUsbDriver()
        Dim msgDlg As dlgOK = New dlgOK
        If usbList.Count = 0 Then
            'usbがない
            msgDlg.Msg = My.Resources.Resource.dlgStartup_dlgOK_Usb
            msgDlg.ShowDialog()
            Exit Sub
        End If
        ' The folder browser starts at the root of the first USB drive found.
        fbdKifu.SelectedPath = usbList(0).RootDirectory.FullName
        If fbdKifu.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim d As dlgConfirm = New dlgConfirm
            d.Msg = My.Resources.Resource.dlgStartup_dlgConfirm_Overwrite
            If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    ' With overwrite set to True, files of the same name in the kifu directory are
                    ' replaced.
                    My.Computer.FileSystem.CopyDirectory(fbdKifu.SelectedPath, Util.GetKifuDir, True)
                    msgDlg.Msg = My.Resources.Resource.dlgStartup_dlgConfirm_UpdateOK
                Catch ex As Exception
                    msgDlg.Msg = My.Resources.Resource.dlgStartup_dlgConfirm_UpdateNG
                Finally
                    msgDlg.ShowDialog()
                End Try

            End If
        End If
    End Sub

    Private Sub lnkCompany_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start(common.Constant.COMPANYHP)
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        ' The comparison stops a restart when the index is set to the saved value, as happens in
        ' dlgStartup_Load.
        If My.Settings.Language <> cmbLanguage.SelectedIndex Then
            My.Settings.Language = cmbLanguage.SelectedIndex
            My.Settings.Save()
            Dim msgDlg As dlgOK = New dlgOK
            msgDlg.Text = "MESSAGE"
            msgDlg.Msg = "Application should restart to change language."
            msgDlg.btnOK.Text = "OK"
            msgDlg.ShowDialog()
            ' The process exits right after the message, so the new language takes effect at the
            ' next start.
            System.Environment.Exit(0)
        End If
    End Sub

    Private Sub lnkGuide_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGuide.LinkClicked
        Dim s As String = Util.GetGuidePDF
        ' When the guide PDF is missing, the click does nothing.
        If System.IO.File.Exists(s) Then
            System.Diagnostics.Process.Start(s)
        End If
    End Sub

    Private Sub picLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.Click
        System.Diagnostics.Process.Start(common.Constant.COMPANYHP)
    End Sub

    Private Sub picLogo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseHover
        ' Swaps in the hover logo; picLogo_MouseLeave restores the normal one.
        picLogo.Image = My.Resources.LogoHover
    End Sub

    Private Sub picLogo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.MouseLeave
        picLogo.Image = My.Resources.Logo
    End Sub

End Class
