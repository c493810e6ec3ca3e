''' <summary>
''' Edits one student's record in a modal dialog. The caller must set m_Student and m_Classes before
''' showing it. Load copies the record into the controls and lists each class whose StuIDs contains
''' the student's ID. OK validates the input, then writes the trimmed values back into the same
''' m_Student object and returns DialogResult.OK. Cancel returns DialogResult.Cancel without
''' touching m_Student.
''' </summary>
Public Class dlgStuSet
    Inherits frmBase

    Public m_Student As User
    Public m_Classes As List(Of Cls)

#Region "Screen Event Handlers"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Trimming the boxes first means the checks and the saved values both use trimmed text, so
        ' a name made only of spaces fails the empty check.
        txtStuID.Text = txtStuID.Text.Trim
        txtCmt.Text = txtCmt.Text.Trim
        txtFullName.Text = txtFullName.Text.Trim
        txtEmail.Text = txtEmail.Text.Trim
        txtCountry.Text = txtCountry.Text.Trim

        If txtFullName.Text.Equals(String.Empty) Then
            lblMsg.Text = My.Resources.Resource.dlgStuSet_lblMsg_Name
            txtFullName.Focus()
            Return
        End If

        ' Email is optional; only a non-empty address is validated.
        If txtEmail.Text.Length > 0 Then
            If Not Util.IsValidEmail(txtEmail.Text) Then
                lblMsg.Text = My.Resources.Resource.dlgStuSet_lblMsg_Mail
                txtEmail.Focus()
                Return
            End If
        End If

        m_Student.strID = txtStuID.Text
        m_Student.strFullName = txtFullName.Text
        ' Any state other than Male being checked saves "F".
        m_Student.strSex = IIf(optMale.Checked, "M", "F")
        m_Student.strRank = cmbRank.Text
        ' Stores the combo index (0, 1 or 2), which matches the order of the three type names
        ' added in Load.
        m_Student.strType = cmbType.SelectedIndex
        m_Student.strCountry = txtCountry.Text
        m_Student.strCmt = txtCmt.Text
        m_Student.strEmail = txtEmail.Text

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgStuSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtStuID.Text = m_Student.strID
        txtCmt.Text = m_Student.strCmt
        txtEmail.Text = m_Student.strEmail
        txtFullName.Text = m_Student.strFullName

        cmbType.Items.Add(StandAloneData.GetTypeName(0))
        cmbType.Items.Add(StandAloneData.GetTypeName(1))
        cmbType.Items.Add(StandAloneData.GetTypeName(2))

        ' Only "F" selects female; any other stored value, including empty, defaults to male.
        If m_Student.strSex.Equals("F") Then
            optFemale.Checked = True
        Else
            optMale.Checked = True
        End If

        cmbRank.SelectedIndex = Util.FindCmbIndex(cmbRank, m_Student.strRank)
        ' This runs after the three items are added, so the stored type must be 0 to 2.
        cmbType.SelectedIndex = m_Student.strType
        txtCountry.Text = m_Student.strCountry

        Dim nIndex As Integer
        For Each cls As Cls In m_Classes
            For Each strID As String In cls.StuIDs
                If strID.Equals(m_Student.strID) Then
                    nIndex = grdClass.Rows.Add
                    grdClass.Rows(nIndex).Cells("colClassID").Value = cls.strID
                    grdClass.Rows(nIndex).Cells("colClassName").Value = cls.strName
                    ' Leaves the ID scan after the first match, so a class listing the student
                    ' twice still produces one row.
                    Exit For
                End If
            Next
        Next
    End Sub

#End Region

End Class
