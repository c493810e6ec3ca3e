' Shows one student's profile in labels, loads that student's kifu files for the current class
' into a grid, and hands a user's choice back to the caller. The caller must set Student, and
' optionally Ingame, before showing the dialog, because Load reads Student directly. When Ingame
' is False, a timer fills the Kento and Play cells depending on whether the student is online.
' Clicking Lecture, or a filled Kento or Play cell, stores the row's KifuFile and closes the
' dialog; the caller then reads KifuFile and ColumName.
Option Explicit On

Imports dravolia.common.Constant
Imports dravolia.common
Imports dravolia.data.model
Imports dravolia.data
Imports GobanCtrl

Public Class dlgStuDetail
    Inherits frmBase

#Region "Members"
    Private m_Student As InfoUser
    ''' <summary>
    ''' Holds only the files that loaded successfully, in grid-row order, so a row index addresses
    ''' this list directly.
    ''' </summary>
    Private m_lstKifu As New List(Of KifuFile)
    ''' <summary>
    ''' Name of the last clicked grid column, reset to empty on each load; it lets the caller tell a
    ''' Lecture, Kento or Play selection apart.
    ''' </summary>
    Private m_ColumName As String

    'Neu nguoi dung Chọn vao learning thi muest ket qua nay ve
    Private m_KifuFile As KifuFile

    ''' <summary>
    ''' When True the timer is never started, so Kento and Play cells stay blank and clicks on them
    ''' do nothing.
    ''' </summary>
    Private m_Ingame As Boolean

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Stays Nothing unless the user picked Lecture, or a non-empty Kento or Play cell.
    ''' </summary>
    Public ReadOnly Property KifuFile() As KifuFile
        Get
            Return m_KifuFile
        End Get
    End Property

    Public ReadOnly Property ColumName() As String
        Get
            Return m_ColumName
        End Get
    End Property

    Public Property Student() As InfoUser
        Get
            Return m_Student
        End Get
        Set(ByVal value As InfoUser)
            Me.m_Student = value
        End Set
    End Property

    Public Property Ingame() As Boolean
        Get
            Return m_Ingame
        End Get
        Set(ByVal value As Boolean)
            Me.m_Ingame = value
        End Set
    End Property

#End Region

#Region "EventHandlers"

    Private Sub tabProfile_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tabProfile.DrawItem
        TabControl_DrawItem(sender, e)
    End Sub

    Private Sub lnkHomepage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHomepage.LinkClicked

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    End Sub

    Private Sub dlgStuDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.lblNameV.Text = m_Student.FullName
        ' Only the value "F" maps to female; any other value shows male.
        Me.lblGenderV.Text = CStr(IIf(Me.m_Student.Sex.Equals("F"), My.Resources.Resource.Gender_Female, My.Resources.Resource.Gender_Male))
        Me.lblBirthdayV.Text = NA
        Me.lblRankV.Text = m_Student.Rank
        Me.lblTypeV.Text = m_Student.Type
        Me.lblCountryV.Text = m_Student.Country
        Me.lblZipcodeV.Text = NA
        Me.lblProvinceV.Text = NA
        Me.lblAddrDetailV.Text = NA
        Me.lblTelV.Text = NA
        Me.lblMobileV.Text = NA
        Me.lblEMailV.Text = m_Student.Email
        Me.lblCmtV.Text = m_Student.Cmt
        Me.lnkHomepage.Text = Space(1) & Me.m_Student.FullName & Space(1)

        If Me.m_Student.Sex.Equals("F") Then
            Me.picPhoto.Image = My.Resources.userfemale
        Else
            Me.picPhoto.Image = My.Resources.usermale
        End If

        Me.Text = Me.Text & SEP & Me.lblNameV.Text

        m_ColumName = String.Empty

        'lay danh sach kifu
        Dim lstKifu As String() = Util.GetKifuFiles(frmBase.NowClass.strID, Me.Student.Id)
        ' A Nothing result leaves the grid empty, and files whose LoadFile returns False are
        ' skipped without a row.
        If lstKifu IsNot Nothing Then
            For Each f As String In lstKifu
                Dim kifu As New KifuFile
                If kifu.LoadFile(f, True, False) Then
                    m_lstKifu.Add(kifu)
                End If
            Next
        End If

        'hien thi kifu
        grdKifu.Rows.Clear()

        For Each kifuItem As KifuFile In m_lstKifu
            ' The grid was just cleared and rows are added in list order, so this row index equals
            ' the kifu's index in m_lstKifu.
            Dim row As Integer = grdKifu.Rows.Add()

            grdKifu.Rows(row).Cells("colRef").Value = My.Resources.Resource.dlgStuDetail_grdKifu_ColRef
            grdKifu.Rows(row).Cells("colLecture").Value = My.Resources.Resource.dlgStuDetail_grdKifu_ColLecture
            ' Kento and Play start blank; the timer fills them only while the student is online.
            grdKifu.Rows(row).Cells("colKento").Value = ""
            grdKifu.Rows(row).Cells("colPlay").Value = ""
            grdKifu.Rows(row).Cells("colDate").Value = kifuItem.KifuObj.DT
            grdKifu.Rows(row).Cells("colBlack").Value = kifuItem.KifuObj.PB
            grdKifu.Rows(row).Cells("colWhite").Value = kifuItem.KifuObj.PW
            grdKifu.Rows(row).Cells("colSet").Value = kifuItem.KifuObj.Setting2
            grdKifu.Rows(row).Cells("colRes").Value = kifuItem.KifuObj.RE

            ' The Tag keeps the KifuFile so the timer can read each row's result.
            grdKifu.Rows(row).Tag = kifuItem
        Next

        If m_Ingame = False Then
            tmPlayGame.Enabled = True
        End If

    End Sub

    Private Sub grdKifu_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKifu.CellClick
        If DataGridView_CellClick(sender, e) = False Then Return


        ' Recorded before the column check, so a click on any column, including Ref, overwrites
        ' it.
        m_ColumName = sender.Columns(e.ColumnIndex).Name
        Select Case sender.Columns(e.ColumnIndex).Name
            Case "colRef"
                Dim dlg As New dlgKifuRef(Nothing)
                dlg.KifuFile = m_lstKifu(e.RowIndex).SourceFile
                dlg.ShowDialog()
                dlg.Dispose()
            Case "colLecture"

                'hien thi kifu
                m_KifuFile = m_lstKifu(e.RowIndex)
                ' Reloads the chosen file from its source path with different flags than in Load,
                ' before closing.
                m_KifuFile.LoadFile(m_lstKifu(e.RowIndex).SourceFile, False, False)

                'close dialog
                Me.Close()
            Case "colKento"
                Dim s As String
                ' An empty cell means the timer has not marked it, so the click is ignored.
                s = CStr(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)

                If s IsNot Nothing Then
                    If Not s.Equals(String.Empty) Then
                        'hien thi kifu
                        m_KifuFile = m_lstKifu(e.RowIndex)
                        m_KifuFile.LoadFile(m_lstKifu(e.RowIndex).SourceFile, False, False)

                        'close dialog
                        Me.Close()
                    End If
                End If
            Case "colPlay"
                Dim s As String
                s = CStr(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)

                If s IsNot Nothing Then
                    If Not s.Equals(String.Empty) Then

                        'hien thi kifu
                        m_KifuFile = m_lstKifu(e.RowIndex)

                        'close dialog
                        Me.Close()
                    End If
                End If
        End Select
    End Sub

    Private Sub tmPlayGame_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmPlayGame.Tick
        ' Both texts are empty while the student is offline, so each tick clears cells that an
        ' earlier tick filled.
        Dim msg As String = CStr(IIf(Me.m_Student.IsOnline(), My.Resources.Resource.dlgStuDetail_grdKifu_ColContinue, ""))
        Dim s As String = CStr(IIf(Me.m_Student.IsOnline(), My.Resources.Resource.dlgStuDetail_grdKifu_ColKento, ""))

        For Each r As DataGridViewRow In grdKifu.Rows
            Dim kifu As KifuFile
            kifu = DirectCast(r.Tag, KifuFile)

            ' Play text goes only to rows whose result starts with NA, for example a game with no
            ' result yet; Kento text goes to every row.
            If kifu.KifuObj.RE.StartsWith(NA) Then
                r.Cells("colPlay").Value = msg
            End If
            r.Cells("colKento").Value = s
        Next
    End Sub

#End Region

End Class
