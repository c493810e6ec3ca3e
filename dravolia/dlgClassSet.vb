' Edits one class record in a dialog. Load copies the m_Class fields into the controls and splits
' m_Students into two lists: members (In) and non-members (Out), each mirrored row for row by its
' own grid. Add and Remove move the selected student between the lists and grids, and Up and Down
' reorder the members. OK validates the input, writes the fields back into m_Class and rebuilds
' its StuIDs in member order. m_Class and m_Students must be assigned before the form is shown,
' since Load reads both, and each handler updates a list and its grid at the same position so
' their indexes keep matching.
Imports dravolia.common

Public Class dlgClassSet
    Inherits frmBase

    Public m_Class As Cls
    Public m_Students As List(Of User)
    ''' <summary>
    ''' Class members, in the order shown in grdClassStuIn and later saved to StuIDs; entry i
    ''' belongs to grid row i.
    ''' </summary>
    Private m_Students_In As New List(Of User)
    ''' <summary>
    ''' Students not in the class, kept in the same order as the rows of grdClassStuOut.
    ''' </summary>
    Private m_Students_Out As New List(Of User)

    ''' <summary>
    ''' Trimmed values are written back into the controls, so the checks and the saved fields see
    ''' the same text. Validation stops at the first empty required field (name, then language, then
    ''' timetable), focusing it and showing a message without touching m_Class. ID and rank may be
    ''' empty.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim oStudent As User
        '1ŒÅ‚½‚©AŽ‚ßİ’è‚ğŒÄ‚Ño‚·
        txtClassID.Text = txtClassID.Text.Trim
        txtClassName.Text = txtClassName.Text.Trim
        txtClassRank.Text = txtClassRank.Text.Trim
        txtTimeTable.Text = txtTimeTable.Text.Trim
        cmbLanguage.Text = cmbLanguage.Text.Trim

        'ƒNƒ‰ƒX–¼ñ‚Í•K{
        If txtClassName.Text.Equals(String.Empty) Then
            txtClassName.Focus()
            lblMsg.Text = My.Resources.Resource.dlgClassSet_lblMsg_ClassName
            Exit Sub
        End If

        'Œ¾Œê‚ÍC–Ê‘Î‰b‚Ìƒ‰ƒCƒu‹@”\‚É‚¨‚¯‚é¿–â‚É‚âq‚Ì“ú–{Œê‚Åò–|‚ğ•·‚¯‚é‚±‚Æ‚Ì‚ ‚éŠw¶‚ª‚¢‚é‚½‚ßC•K{“ü—Í€–Ú‚Æ‚·‚éD
        If cmbLanguage.Text.Equals(String.Empty) Then
            cmbLanguage.Focus()
            lblMsg.Text = My.Resources.Resource.dlgClassSet_lblMsg_Language
            Exit Sub
        End If

        'UŸ–Ú—‚ÍC•K{“ü—Í€–Ú‚Æ‚·‚éD
        If txtTimeTable.Text.Equals(String.Empty) Then
            txtTimeTable.Focus()
            lblMsg.Text = My.Resources.Resource.dlgClassSet_lblMsg_Timetable
            Exit Sub
        End If

        m_Class.strID = txtClassID.Text
        m_Class.strName = txtClassName.Text
        m_Class.strLang = cmbLanguage.Text
        m_Class.strRank = txtClassRank.Text
        ' Line breaks (CrLf, or the Lf that Mono's TextBox gives) are stored as a full-width bar, and
        ' Load turns them back. For example, "Mon" CrLf "Wed" is stored as "Mon｜Wed".
        m_Class.strTimeTable = txtTimeTable.Text.Replace(ControlChars.CrLf, "｜").Replace(ControlChars.Lf, "｜")

        'w–]ƒŠƒXƒg‚Ìì¬
        m_Class.StuIDs.Clear()
        For Each oStudent In m_Students_In
            m_Class.StuIDs.Add(oStudent.strID)
        Next

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        '2ŒÅ‚½‚©AŽæÁ‚µ
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        Dim iInIndex As Integer
        Dim iOutIndex As Integer
        Dim oStudent As User
        ' Exactly one row must be selected, and its index is used directly into m_Students_In,
        ' which holds only because the list and grid are kept in the same order.
        If grdClassStuIn.SelectedRows.Count <> 1 Then Exit Sub

        iInIndex = grdClassStuIn.SelectedRows(0).Index

        oStudent = m_Students_In(iInIndex)
        grdClassStuIn.Rows.RemoveAt(iInIndex)

        ' The student is appended to the end of both the Out grid and the Out list, so the two
        ' stay aligned.
        iOutIndex = grdClassStuOut.Rows.Add()
        grdClassStuOut.Rows(iOutIndex).Cells("colStuID1").Value = oStudent.strID
        grdClassStuOut.Rows(iOutIndex).Cells("colStuName1").Value = oStudent.strFullName
        grdClassStuOut.Rows(iOutIndex).Cells("colCmt1").Value = oStudent.strCmt
        grdClassStuOut.Rows(iOutIndex).Selected = True

        m_Students_Out.Add(oStudent)
        m_Students_In.Remove(oStudent)

        ' Add is enabled again because Out is now non-empty; the seat limit is still checked on
        ' the next Add click.
        btnAdd.Enabled = True
        If grdClassStuIn.Rows.Count <= 0 Then btnRemove.Enabled = False
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        Dim iInIndex As Integer
        Dim iOutIndex As Integer
        Dim oStudent As User
        If grdClassStuOut.SelectedRows.Count <> 1 Then Exit Sub

        ' At capacity the click only disables Add and moves nothing, so with MAX_CLASS_SEATS
        ' members already listed the lists and grids stay unchanged.
        If grdClassStuIn.Rows.Count >= Constant.MAX_CLASS_SEATS Then
            btnAdd.Enabled = False
            Exit Sub
        End If

        iOutIndex = grdClassStuOut.SelectedRows(0).Index

        oStudent = m_Students_Out(iOutIndex)
        grdClassStuOut.Rows.RemoveAt(iOutIndex)

        iInIndex = grdClassStuIn.Rows.Add()
        grdClassStuIn.Rows(iInIndex).Cells("colStuID").Value = oStudent.strID
        grdClassStuIn.Rows(iInIndex).Cells("colStuName").Value = oStudent.strFullName
        grdClassStuIn.Rows(iInIndex).Cells("colCmt").Value = oStudent.strCmt
        grdClassStuIn.Rows(iInIndex).Selected = True

        m_Students_In.Add(oStudent)
        m_Students_Out.Remove(oStudent)

        If grdClassStuOut.Rows.Count <= 0 Then btnAdd.Enabled = False
        btnRemove.Enabled = True

    End Sub

    Private Sub dlgClassSet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim iIndex As Integer
        Dim oStudent_in As User
        Dim oStudent_out As User

        txtClassID.Text = m_Class.strID
        txtClassName.Text = m_Class.strName

        ' If the returned index is negative, the stored language is shown as raw text instead, so
        ' a value that matches no item is still kept.
        cmbLanguage.SelectedIndex = Util.FindCmbIndex(cmbLanguage, m_Class.strLang)
        If cmbLanguage.SelectedIndex < 0 Then cmbLanguage.Text = m_Class.strLang

        txtClassRank.Text = m_Class.strRank
        txtTimeTable.Text = m_Class.strTimeTable.Replace("｜", ControlChars.CrLf)

        '‘Sd‚ÌˆêU‘S‘æY‚ğæ‚èã‚°
        For Each oStudent_in In m_Students
            m_Students_Out.Add(oStudent_in)
        Next

        '¡‰ñ‘ÎÛ‚Ì‘æY‚ğm_Students_In‚Ì”z—ñ‚É“ü‚ê‚éiŒ³‚Ìƒf[ƒ^‚ÍêU‚Éˆø‚«Z‚¢‚Å‚¢‚éj
        For Each sStudentID As String In m_Class.StuIDs
            For Each oStudent_in In m_Students_Out
                If sStudentID.Equals(oStudent_in.strID) Then
                    m_Students_In.Add(oStudent_in)
                    m_Students_Out.Remove(oStudent_in)

                    ' Leaving the inner loop right after the removal is required, since continuing
                    ' a For Each over m_Students_Out after changing it would throw.
                    Exit For
                End If
            Next
        Next

        'DataGridView‚Ö‚Ìƒf[ƒ^İ’èiŒğ“a•ÏXj
        For Each oStudent_in In m_Students_In
            iIndex = grdClassStuIn.Rows.Add()
            grdClassStuIn.Rows(iIndex).Cells("colStuID").Value = oStudent_in.strID
            grdClassStuIn.Rows(iIndex).Cells("colStuName").Value = oStudent_in.strFullName
            grdClassStuIn.Rows(iIndex).Cells("colCmt").Value = oStudent_in.strCmt
        Next

        For Each oStudent_out In m_Students_Out
            iIndex = grdClassStuOut.Rows.Add()
            grdClassStuOut.Rows(iIndex).Cells("colStuID1").Value = oStudent_out.strID
            grdClassStuOut.Rows(iIndex).Cells("colStuName1").Value = oStudent_out.strFullName
            grdClassStuOut.Rows(iIndex).Cells("colCmt1").Value = oStudent_out.strCmt
        Next

        ' Add is off at capacity or when no non-members remain, and Remove is off when there are
        ' no members.
        If grdClassStuIn.Rows.Count >= Constant.MAX_CLASS_SEATS Then btnAdd.Enabled = False
        If grdClassStuOut.Rows.Count <= 0 Then btnAdd.Enabled = False
        If grdClassStuIn.Rows.Count <= 0 Then btnRemove.Enabled = False
    End Sub

    Private Sub btnUp_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click
        Dim iSelectedIndex As Integer = 0
        Dim iCntrlIndex As Integer = 0
        Dim sValue As String = ""
        Dim oTmp As Object = Nothing

        ' Swaps the selected member with the one above it, in every cell of both rows and in
        ' m_Students_In, then moves the selection up with it. For example, with row 2 selected,
        ' rows 1 and 2 trade places and row 1 becomes selected. Row 0 cannot move up.
        If grdClassStuIn.SelectedRows.Count <> 1 Then Exit Sub

        iSelectedIndex = grdClassStuIn.SelectedRows(0).Index

        If iSelectedIndex <= 0 Then Exit Sub

        '‚PAdo—ñ‚Ì“à—e‚ğd˜_—“I‚É“ü‚ê‘Ö‚¦
        For iCntrlIndex = 0 To grdClassStuIn.Rows(iSelectedIndex).Cells.Count - 1
            sValue = grdClassStuIn.Rows(iSelectedIndex - 1).Cells(iCntrlIndex).Value
            grdClassStuIn.Rows(iSelectedIndex - 1).Cells(iCntrlIndex).Value = grdClassStuIn.Rows(iSelectedIndex).Cells(iCntrlIndex).Value
            grdClassStuIn.Rows(iSelectedIndex).Cells(iCntrlIndex).Value = sValue
        Next

        '‚P‚Â‚årows‚É‚·‚é‚Æ‚Ë‚İŒë‚Ä
        grdClassStuIn.Rows(iSelectedIndex - 1).Selected = True

        '“à—e‚Ì“ü‚ê‘Ö‚¦‚Í‚¦[‚Æ
        oTmp = m_Students_In(iSelectedIndex - 1)

        m_Students_In(iSelectedIndex - 1) = m_Students_In(iSelectedIndex)
        m_Students_In(iSelectedIndex) = oTmp

    End Sub

    Private Sub btnDown_Click(sender As System.Object, e As System.EventArgs) Handles btnDown.Click
        Dim iSelectedIndex As Integer = 0
        Dim iCntrlIndex As Integer = 0
        Dim sValue As String = ""
        Dim oTmp As Object = Nothing

        If grdClassStuIn.SelectedRows.Count <> 1 Then Exit Sub

        iSelectedIndex = grdClassStuIn.SelectedRows(0).Index

        ' The last row cannot move down; otherwise this mirrors Up, swapping the selected row with
        ' row i+1 in both the grid and m_Students_In.
        If iSelectedIndex >= grdClassStuIn.Rows.Count - 1 Then Exit Sub

        '‚PAdo—ñ‚Ì“à—e‚ğd˜_—“I‚É“ü‚ê‘Ö‚¦
        For iCntrlIndex = 0 To grdClassStuIn.Rows(iSelectedIndex).Cells.Count - 1
            sValue = grdClassStuIn.Rows(iSelectedIndex + 1).Cells(iCntrlIndex).Value
            grdClassStuIn.Rows(iSelectedIndex + 1).Cells(iCntrlIndex).Value = grdClassStuIn.Rows(iSelectedIndex).Cells(iCntrlIndex).Value
            grdClassStuIn.Rows(iSelectedIndex).Cells(iCntrlIndex).Value = sValue
        Next

        '‚P‚Â‚årows‚É‚·‚é‚Æ‚Ë‚İŒë‚Ä
        grdClassStuIn.Rows(iSelectedIndex + 1).Selected = True

        '“à—e‚Ì“ü‚ê‘Ö‚¦‚Í‚¦[‚Æ
        oTmp = m_Students_In(iSelectedIndex + 1)

        m_Students_In(iSelectedIndex + 1) = m_Students_In(iSelectedIndex)
        m_Students_In(iSelectedIndex) = oTmp

    End Sub
End Class
