Imports System.Runtime.InteropServices
Partial Public Class frmMain
    ''' <summary>
    ''' Arguments as Conference.InitServer passes them: licence key, video port, caption of the
    ''' conference window, parent window handle.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim args As ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        m_strKey = args(0)
        m_nPort = CInt(args(1))
        m_strCaption = args(2)
        m_hParent = New IntPtr(CInt(args(3)))
        lblKey.Text = m_strKey
        lblPort.Text = CStr(m_nPort)
        lblCaption.Text = m_strCaption
        For Each strArg As String In args
            lbxParam.Items.Add(strArg)
        Next

        ' 親パネルに入り、その大きさに合わせる
        SetParent(Handle, m_hParent)
        Dim wp As New WINDOWPLACEMENT
        wp.Length = Marshal.SizeOf(wp)
        ' rcNormalPosition holds a RECT (left, top, right, bottom) in Rectangle's four fields.
        If GetWindowPlacement(m_hParent, wp) <> 0 Then
            MoveWindow(Handle, 0, 0, wp.rcNormalPosition.Width - wp.rcNormalPosition.X, wp.rcNormalPosition.Height - wp.rcNormalPosition.Y, True)
        End If

        ' 会議サーバー開始: 接続は30秒以内に名乗ること
        AxVideoChatServer1.InitServer(m_nPort, 30)
        m_iConfNumber = AxVideoChatServer1.CreateConference()
        lblRoom.Text = CStr(m_iConfNumber)
        For i As Integer = 1 To MAX_USERCOUNT
            lbxUser.Items.Add(AxVideoChatServer1.AddUser(m_iConfNumber))
        Next
    End Sub
End Class
