' Forwards user connect and disconnect events from the hosted video chat receiver control to
' another top-level window. On each event, the form finds a window whose title equals m_strCaption
' and sends it a private message code, with the user ID in lParam. Win32 calls are also declared
' for moving, placing and reparenting windows.
Imports System.Runtime.InteropServices
Imports AxVideoChatReceiverLib
Public Class frmMain
    ''' <summary>
    ''' Fields follow the Win32 placement record in order. Length must hold the structure's byte
    ''' size before it is passed to GetWindowPlacement.
    ''' </summary>
    Public Structure WINDOWPLACEMENT
        Public Length As Integer
        Public flags As Integer
        Public showCmd As Integer
        Public ptMinPosition As Point
        Public ptMaxPosition As Point
        Public rcNormalPosition As Rectangle
    End Structure
    ''' <summary>
    ''' SendMessage waits until the target window has handled the message, so each event handler
    ''' blocks on the receiving window.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32.Dll" ( _
    ByVal hWnd As IntPtr, ByVal Msg As Integer, _
    ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ' The strings go as plain LPWStr: a Declare passes a ByVal String by reference, which Mono cannot do for Nothing or copy back.
    Private Declare Unicode Function FindWindow Lib "user32.dll" Alias "FindWindow" (<MarshalAs(UnmanagedType.LPWStr)> ByVal lpClassName As String, <MarshalAs(UnmanagedType.LPWStr)> ByVal lpWindowName As String) As IntPtr
    Public Declare Auto Function MoveWindow Lib "user32.dll" Alias "MoveWindow" (ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    Public Declare Auto Function GetWindowPlacement Lib "user32" (ByVal hwnd As IntPtr, ByRef lpwndpl As WINDOWPLACEMENT) As Int32
    Public Declare Auto Function SetParent Lib "user32.dll" Alias "SetParent" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer


    Private m_strIp As String
    Private m_nPort As String
    Private m_strKey As String
    Private m_nConfNumber As String
    Private m_nUserId As String
    Private m_bVideo As Boolean
    Private m_strNoVideoImage As String
    Private m_hParent As IntPtr
    Private m_strCaption As String

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmMain_Load
    End Sub

    ''' <summary>
    ''' The receiving window must treat these two numbers as the connect and disconnect notices.
    ''' </summary>
    Private Shared MCODE_CLIENT_CONNECT As Integer = &H7878
    Private Shared MCODE_CLIENT_DISCONNECT As Integer = &H7879
    Private Sub AxVideoChatReceiver1_OnNewUserConnection(ByVal sender As Object, ByVal e As AxVideoChatReceiverLib._DVideoChatReceiverEvents_OnNewUserConnectionEvent) Handles AxVideoChatReceiver1.OnNewUserConnection
        ' With no class name, FindWindow matches on the exact title alone. A zero handle means no
        ' such window exists, and the notice is dropped.
        Dim hView As IntPtr = FindWindow(Nothing, m_strCaption)
        If hView <> IntPtr.Zero Then
            ' wParam is 1 in both handlers, and the user ID travels in lParam; for example, user
            ' 42 arrives as lParam 42.
            SendMessage(hView, MCODE_CLIENT_CONNECT, 1, e.iUserID)
        End If
    End Sub

    Private Sub AxVideoChatReceiver1_OnUserConnectionLost(ByVal sender As Object, ByVal e As AxVideoChatReceiverLib._DVideoChatReceiverEvents_OnUserConnectionLostEvent) Handles AxVideoChatReceiver1.OnUserConnectionLost
        Dim hView As IntPtr = FindWindow(Nothing, m_strCaption)
        If hView <> IntPtr.Zero Then
            SendMessage(hView, MCODE_CLIENT_DISCONNECT, 1, e.iUserID)
        End If
    End Sub
End Class
