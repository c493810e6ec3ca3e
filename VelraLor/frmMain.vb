' Hosts the video chat server control and reacts to its client connect and disconnect events. For
' each event it marks or unmarks the user's entry in the user list, logs it, and forwards the user
' id to a separate window found by the title in m_strCaption. Forwarding uses the custom message
' codes below. If no window with that title exists, only the local list and log change. Closing
' the form shuts the server down.
Imports System.Runtime.InteropServices


Partial Public Class frmMain

#Region "  Declare Function  "
    ''' <summary>
    ''' With a null class name, the window is matched by its exact title alone.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True, CharSet:=CharSet.Unicode)> _
    Private Shared Function FindWindow _
                         (ByVal lpClassName As String, _
                          ByVal lpWindowName As String) _
           As IntPtr
    End Function
    ''' <summary>
    ''' SendMessage waits until the target window has handled the message.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32.Dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Declare Auto Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer
    Declare Auto Function MoveWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    Declare Auto Function GetWindowPlacement Lib "user32" (ByVal hwnd As IntPtr, ByRef lpwndpl As WINDOWPLACEMENT) As Int32
    ''' <summary>
    ''' Fields stay in this order because sequential layout maps them one-to-one onto the native
    ''' structure.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Structure WINDOWPLACEMENT
        Public Length As Integer
        Public flags As Integer
        Public showCmd As Integer
        Public ptMinPosition As Point
        Public ptMaxPosition As Point
        Public rcNormalPosition As System.Drawing.Rectangle
    End Structure
#End Region

#Region " Form Level "

    Dim m_strCaption As String
    Dim m_strKey As String
    Dim m_nPort As Integer
    Dim m_iConfNumber As Integer
    Dim m_hParent As IntPtr
#End Region

#Region "  Define Message Code "
    ''' <summary>
    ''' Both windows must agree on these codes; they fall in the private WM_USER range 0x0400 to
    ''' 0x7FFF.
    ''' </summary>
    Shared MCODE_CLIENT_CONNECT As Integer = 30840
    Shared MCODE_CLIENT_DISCONNECT As Integer = 30841
    Shared MAX_USERCOUNT As Integer = 12
#End Region

    Public Sub New()
        InitializeComponent()
        ' The Load handler is attached here instead of through a Handles clause.
        AddHandler Me.Load, AddressOf frmMain_Load
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call AxVideoChatServer1.UnInitServer()
    End Sub

    Private Sub AxVideoChatServer1_ClientConnected(ByVal sender As System.Object, ByVal e As AxVideoChatServerLib._DVideoChatServerEvents_ClientConnectedEvent) Handles AxVideoChatServer1.ClientConnected
        Dim hWinHandle As IntPtr

        'Check conference form status
        hWinHandle = FindWindow(vbNullString, m_strCaption)
        'to Main
        ShowState(e.iUserID, True) 'Server

        lbxMsg.Items.Add("Connect:" & e.iUserID & " Win:" & hWinHandle.ToInt32)
        'to Conference
        If hWinHandle <> IntPtr.Zero Then
            ' The user id travels in lParam, and wParam is always 0.
            SendMessage(hWinHandle, MCODE_CLIENT_CONNECT, 0, e.iUserID)
        End If
    End Sub

    Private Sub AxVideoChatServer1_ClientDisconnected(ByVal sender As System.Object, ByVal e As AxVideoChatServerLib._DVideoChatServerEvents_ClientDisconnectedEvent) Handles AxVideoChatServer1.ClientDisconnected
        Dim hWinHandle As IntPtr
        'Check conference form status
        hWinHandle = FindWindow(vbNullString, m_strCaption)
        'to Main
        ShowState(e.iUserID, False) 'Server
        lbxMsg.Items.Add("Disconect:" & e.iUserID & " Win:" & hWinHandle.ToInt32)
        'to Conference
        If hWinHandle <> IntPtr.Zero Then
            SendMessage(hWinHandle, MCODE_CLIENT_DISCONNECT, 0, e.iUserID)
        End If
    End Sub

    ''' <summary>
    ''' List entries are user ids, with "*" meaning online. For example, "7*" is stripped to "7" and
    ''' parsed as 7; a match is then rewritten as "7*" when on, or 7 when off. An unknown id leaves
    ''' the list unchanged, and a non-numeric entry makes Integer.Parse throw.
    ''' </summary>
    Private Sub ShowState(ByVal id As Integer, ByVal bOn As Boolean)
        Dim nIdx As Integer
        Dim strItm As String
        Dim nID As Integer
        For nIdx = 0 To lbxUser.Items.Count - 1
            strItm = CStr(lbxUser.Items(nIdx))
            strItm = strItm.Replace("*", "")
            nID = Integer.Parse(strItm)
            If nID = id Then
                If bOn = True Then
                    'Instead of numerical value with the string values.
                    lbxUser.Items(nIdx) = CStr(id) & "*"

                Else
                    ' The entry is stored as an Integer, which the CStr above reads back as text.
                    lbxUser.Items(nIdx) = id
                End If
            End If
        Next
    End Sub

End Class
