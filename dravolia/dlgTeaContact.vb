' Composes and sends an email from the teacher to the students of one class, with optional file
' attachments. Callers must set m_Data and m_Index before the form loads, because Load reads the
' class at that index. Load fills the recipient combo, whose Tag is the student list, and seeds
' the attachment grid with one add row. Grid clicks keep m_lstAttach aligned with the grid rows,
' and sending passes the recipients, subject, body and that list to Util.SendMail.
Imports dravolia.common

Public Class dlgTeaContact
    Public m_Index As Integer
    Public m_Data As StandAloneData

    ''' <summary>
    ''' Holds full paths, and entry i matches grid row i, since the last grid row is always the add
    ''' row.
    ''' </summary>
    Private m_lstAttach As New List(Of String)      '添付ファイル名
    ''' <summary>
    ''' Combo entry k (k of 1 or more) is student k-1 here, because entry 0 is the all-students
    ''' item.
    ''' </summary>
    Private m_lstStudent As New List(Of StandAloneData.User)    '生徒リスト

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        If Me.cmbTo.SelectedIndex < 0 Then Return

        Dim lstTo As New List(Of String)
        ' Entry 0 sends to every listed student, while entry 2, for example, sends only to
        ' m_lstStudent(1).
        If Me.cmbTo.SelectedIndex = 0 Then
            For Each item As StandAloneData.User In Me.cmbTo.Tag
                lstTo.Add(item.strEmail)
            Next
        Else
            lstTo.Add(Me.cmbTo.Tag(Me.cmbTo.SelectedIndex - 1).strEmail)
        End If
        ' The subject becomes the resource text and a log timestamp inside 【】, followed by the
        ' typed subject.
        Dim result As Boolean = Util.SendMail(m_Data.Mail.strServer, m_Data.Mail.strPort _
                                            , m_Data.Mail.strUser _
                                            , m_Data.Mail.strPassword _
                                            , m_Data.Mail.strEmail _
                                            , Me.lblFromV.Text, lstTo, "【" + My.Resources.Resource.dlgTeaContact_txtSubject + TimeUtil.getTimeStampLog + "】" + Me.txtSubject.Text, Me.rtxBody.Text, m_lstAttach)
        ' The result dialog appears whether sending succeeded or failed, and this form stays open
        ' either way.
        Dim frm As New dlgOK()
        If result Then
            frm.Msg = My.Resources.Resource.dlgTeaContact_dlgOK_SendOK
        Else
            frm.Msg = My.Resources.Resource.dlgTeaContact_dlgOK_SendNG
        End If

        frm.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgTeaContact_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'クラスごとの受講者
        Dim cls As StandAloneData.Cls = m_Data.Classes(m_Index)

        m_lstStudent.Clear()
        ' Tag refers to the same list object, so students added below are reachable through it.
        Me.cmbTo.Tag = m_lstStudent
        Me.cmbTo.Items.Clear()
        Me.cmbTo.Items.Add(My.Resources.Resource.dlgTeaContact_cmbTo_All)
        Me.cmbTo.SelectedIndex = 0

        For Each strID As String In cls.StuIDs
            '一致するユーザを検索
            For Each user As StandAloneData.User In m_Data.Students
                ' Students without an email, and IDs with no match, are skipped, so every combo
                ' entry has an address; Exit For keeps only the first match.
                If strID.Equals(user.strID) AndAlso user.strEmail.Length > 0 Then
                    m_lstStudent.Add(user)
                    Me.cmbTo.Items.Add(user.strFullName)
                    Exit For
                End If
            Next
        Next

        'FROM
        Me.lblFromV.Text = cls.strName + Constant.SEP + m_Data.Teacher.strFullName

        Me.chkBoard.Visible = False
        Me.chkMail.Visible = False

        '添付ファイル行を追加
        Dim i = Me.grdAttach.Rows.Add
        Me.grdAttach.Rows(i).Cells("colOp").Value = "＋"
    End Sub

    Private Sub grdFile_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAttach.CellClick

        ' Handling continues only when the shared helper returns True.
        If Not DataGridView_CellClick(sender, e) Then
            Return
        End If

        Select Case e.ColumnIndex
            Case 0  '操作

                ' Any row above the last holds an attached file, so its row index is also its
                ' position in m_lstAttach.
                If e.RowIndex < sender.Rows.Count() - 1 Then
                    sender.Rows.RemoveAt(e.RowIndex)
                    m_lstAttach.RemoveAt(e.RowIndex)
                Else
                    If Me.ofdAddFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim bFound As Boolean = False
                        For Each itm As String In m_lstAttach
                            If itm.Equals(Me.ofdAddFile.FileName) Then
                                bFound = True
                                Exit For
                            End If
                        Next

                        ' A path that is already attached is ignored without notice; otherwise the
                        ' row becomes a remove row and a new add row is appended.
                        If Not bFound Then
                            '追加処理
                            m_lstAttach.Add(Me.ofdAddFile.FileName)
                            sender.Rows(e.RowIndex).Cells("colOp").Value = "×"
                            sender.Rows(e.RowIndex).Cells("colFile").Value = Me.ofdAddFile.SafeFileName

                            Dim i As Integer = sender.Rows.Add()
                            sender.Rows(i).Cells("colOp").Value = "＋"
                        End If
                    End If
                End If
        End Select
    End Sub

End Class
