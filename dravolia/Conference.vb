' Keeps a fixed pool of conference seats and runs the external video server process that draws
' into a given panel. InitServer fills the seat list once, ends any running copy of the server and
' starts a new one. UnInitServer kills that process, so it depends on InitServer having run first.
' FetchConfUser links an InfoUser and a seat in both directions, reusing the seat that already
' holds the user's Id before claiming a free seat.
Imports AxVideoChatSenderLib
Imports dravolia.common
Imports dravolia.data.model

Public Class Conference
    Private _ConfNumber As Integer = Constant.CONFNUMBER
    Private _ConfUsers As New List(Of ConfUser)
    Private _Process As Process

    Public ReadOnly Property ConfUsers As List(Of ConfUser)
        Get
            Return _ConfUsers
        End Get
    End Property

    Public ReadOnly Property ConfNumber As Integer
        Get
            Return _ConfNumber
        End Get
    End Property

    Public Sub InitServer(ByVal strCaption As String, ByVal p As Panel)
        Dim user As ConfUser
        Dim i As Integer

        If _ConfUsers.Count = 0 Then
            ' Runs MAX_CLASS_SEATS + 1 times, so the default of 10 gives 11 seats; ids come out as
            ' 10000, 15001, 20002 and so on for i = 0, 1, 2.
            For i = 0 To Constant.MAX_CLASS_SEATS
                user = New ConfUser()
                user.id = 10000 + 5000 * i + i
                _ConfUsers.Add(user)
            Next
        End If

        Util.CleanProcess(Constant.PRC_VELRALOR)
        Dim strApp As String = IO.Path.Combine(Util.AppPath(), Constant.PRC_VELRALOR & ".exe")
        ' Arguments are the license key, the video port, the quoted caption and the panel handle,
        ' separated by spaces; a Nothing caption becomes empty and inner quotes become \" so the
        ' caption stays a single argument.
        Dim strArg As String = Constant.LICENSEKEY & Space(1) &
        CStr(Constant.PORT_VIDEO) & Space(1) & """" & If(strCaption, "").Replace("""", "\""") & """" & Space(1) & CStr(p.Handle.ToInt32)
        _Process = Process.Start(strApp, strArg)
    End Sub

    Public Sub UnInitServer()
        If Not _Process.HasExited Then
            _Process.Kill()
        End If
    End Sub

    Public Function FetchConfUser(ByVal u As InfoUser) As ConfUser
        For Each user As ConfUser In _ConfUsers
            If Not user.userId.Equals(String.Empty) Then
                If user.userId.Equals(u.Id) Then
                    user.user = u
                    u.ConfUser = user
                    Return user
                End If
            End If
        Next

        ' The second pass claims the first seat whose userId is still blank; when every seat is
        ' taken the result is Nothing.
        For Each user As ConfUser In _ConfUsers
            If user.userId.Equals(String.Empty) Then
                user.userId = u.Id
                user.user = u
                u.ConfUser = user
                Return user
            End If
        Next
        Return Nothing
    End Function

    Public Class ConfUser
        Public id As Integer = 0
        Public userId As String = ""
        Public connect As Boolean = False
        Public user As InfoUser = Nothing
    End Class
End Class
