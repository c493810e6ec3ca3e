Imports System.Runtime.InteropServices
Public Class frmMain
    ''' <summary>
    ''' Length must hold the structure's size before this is passed to GetWindowPlacement.
    ''' </summary>
    Public Structure WINDOWPLACEMENT
        Public Length As Integer
        Public flags As Integer
        Public showCmd As Integer
        Public ptMinPosition As Point
        Public ptMaxPosition As Point
        Public rcNormalPosition As Rectangle
    End Structure
    Public Declare Auto Function MoveWindow Lib "user32.dll" Alias "MoveWindow" (ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    Public Declare Auto Function GetWindowPlacement Lib "user32" (ByVal hwnd As IntPtr, ByRef lpwndpl As WINDOWPLACEMENT) As Int32
    Public Declare Auto Function SetParent Lib "user32.dll" Alias "SetParent" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer

    Private m_strIp As String
    Private m_nPort As String
    Private m_strKey As String
    Private m_nConfNumber As String
    Private m_nUserId As String
    Private m_hParent As IntPtr

    ''' <summary>
    ''' Arguments as PanelVedio.StartVedioSender passes them: ip, port, key, conference, user, then
    ''' webcam index, video flag, audio device, audio complexity, audio quality, frame rate, video
    ''' bitrate, video format (the stand-in control carries no video and has no use for these
    ''' seven), and last the parent window handle.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim args As ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        m_strIp = args(0)
        m_nPort = args(1)
        m_strKey = args(2)
        m_nConfNumber = args(3)
        m_nUserId = args(4)
        m_hParent = New IntPtr(CInt(args(13)))

        ' 親パネルに入り、その大きさに合わせる
        SetParent(Handle, m_hParent)
        Dim wp As New WINDOWPLACEMENT
        wp.Length = Marshal.SizeOf(wp)
        ' rcNormalPosition holds a RECT (left, top, right, bottom) in Rectangle's four fields.
        If GetWindowPlacement(m_hParent, wp) <> 0 Then
            MoveWindow(Handle, 0, 0, wp.rcNormalPosition.Width - wp.rcNormalPosition.X, wp.rcNormalPosition.Height - wp.rcNormalPosition.Y, True)
        End If

        ' 会議サーバーへ自分のユーザーとして接続する
        AxVideoChatSender1.LicenseKey = m_strKey
        AxVideoChatSender1.ConferenceNumber = CInt(m_nConfNumber)
        AxVideoChatSender1.UserID = CInt(m_nUserId)
        AxVideoChatSender1.Connect(m_strIp, CInt(m_nPort))
    End Sub
End Class
