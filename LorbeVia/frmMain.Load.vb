Imports System.Runtime.InteropServices
Partial Class frmMain
    ''' <summary>
    ''' Arguments as PanelVedio.StartVedioReceiver passes them: ip, port, key, conference, user,
    ''' video flag, no-video picture, parent window handle, caption of the window to notify.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim args As ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        m_strIp = args(0)
        m_nPort = args(1)
        m_strKey = args(2)
        m_nConfNumber = args(3)
        m_nUserId = args(4)
        m_bVideo = CBool(args(5))
        m_strNoVideoImage = args(6)
        m_hParent = New IntPtr(CInt(args(7)))
        m_strCaption = args(8)

        ' 親パネルに入り、その大きさに合わせる
        SetParent(Handle, m_hParent)
        Dim wp As New WINDOWPLACEMENT
        wp.Length = Marshal.SizeOf(wp)
        ' rcNormalPosition holds a RECT (left, top, right, bottom) in Rectangle's four fields.
        If GetWindowPlacement(m_hParent, wp) <> 0 Then
            MoveWindow(Handle, 0, 0, wp.rcNormalPosition.Width - wp.rcNormalPosition.X, wp.rcNormalPosition.Height - wp.rcNormalPosition.Y, True)
        End If

        AxVideoChatReceiver1.ReceiverVideoNoVideoImage(m_strNoVideoImage)
        AxVideoChatReceiver1.Listen(m_strIp, CInt(m_nPort))
    End Sub
End Class
