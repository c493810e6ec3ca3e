Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices
Imports Xunit
Imports Tests.FormDriver

' ビデオの補助プログラム (VelraLor, LorbeVia, DRAVOLIASender) を、dravolia が渡す引数でフォームごと動かす
Public Class VideoTests

    ' プログラムの My.Application に、起動時と同じコマンドライン引数を持たせる
    Private Shared Sub SetArgs(ByVal frmType As Type, ByVal ParamArray args() As String)
        ' Finds My.MyProject in the helper's assembly by namespace and reads its non-public static
        ' Application, then sets ConsoleApplicationBase's non-public InternalCommandLine so
        ' CommandLineArgs returns args. Each test calls it before it creates the form.
        Dim app As Object = frmType.Assembly.GetType(frmType.Namespace & ".My.MyProject") _
            .GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(app, New ReadOnlyCollection(Of String)(args))
    End Sub

    ' 会議サーバー: 引数・会議番号・12 ユーザーを表示し、15001 の送信側が来ると * を付けて記録し、去ると外す
    <Fact>
    Public Sub ConferenceServerShowsUsersOnline()
        Dim port As Integer = FreePort()
        ' Four arguments, the caption containing quotes; the form lists all four in lbxParam.
        SetArgs(GetType(VelraLor.frmMain), "KEY", CStr(port), "囲碁クラブ ""A""", "0")
        Using frm As New VelraLor.frmMain
            frm.Show()
            Dim users As ListBox = CType(frm.Controls("lbxUser"), ListBox)
            Dim msgs As ListBox = CType(frm.Controls("lbxMsg"), ListBox)
            Assert.Equal({"KEY", CStr(port), "囲碁クラブ ""A"""},
                         {frm.Controls("lblKey").Text, frm.Controls("lblPort").Text, frm.Controls("lblCaption").Text})
            Assert.Equal(4, CType(frm.Controls("lbxParam"), ListBox).Items.Count)
            Assert.Equal("5000", frm.Controls("lblRoom").Text)
            Assert.Equal(12, users.Items.Count)
            Assert.Equal("15001", CStr(users.Items(1)))

            Using sender As New AxVideoChatSenderLib.AxVideoChatSender
                sender.ConferenceNumber = 5000
                sender.UserID = 15001
                ' Conference 5000 and user 15001 are the room and the second user that the form
                ' shows above.
                sender.Connect("127.0.0.1", port)
                ' Connection events arrive asynchronously, so the test waits for the * to appear
                ' rather than checking once.
                Assert.True(WaitFor(Function() CStr(users.Items(1)) = "15001*"))
                Assert.Equal("Connect:15001 Win:0", CStr(msgs.Items(0)))
                sender.Disconnect()
                Assert.True(WaitFor(Function() CStr(users.Items(1)) = "15001"))
            End Using
            frm.Close()
        End Using
    End Sub

    ' 受信側: 9 引数で窓を出し、会議に送信側が加わる・去ると知らされる
    <Fact>
    Public Sub ReceiverIsToldOfSenders()
        Dim port As Integer = FreePort()
        Using server As New AxVideoChatServerLib.AxVideoChatServer
            ' The test runs the server itself, so the receiver has a real conference to join.
            server.InitServer(port, 0)
            Dim conf As Integer = server.CreateConference()
            server.AddUser(conf)
            ' The first AddUser is left unused; the sender connects as the second user, which the
            ' events report as 15001.
            Dim user As Integer = server.AddUser(conf)
            ' The nine arguments include this bitmap, which the receiver shows as its background
            ' before any video arrives.
            Dim bmp As String = Path.GetDirectoryName(GetType(LorbeVia.frmMain).Assembly.Location) & "\webcam.bmp"
            SetArgs(GetType(LorbeVia.frmMain), "127.0.0.1", CStr(port), "KEY", CStr(conf), "10000", "True", bmp, "0", "囲碁クラブ")
            Using frm As New LorbeVia.frmMain
                ' The receiver is the form's first control; its handlers are attached before Show
                ' so no event is missed.
                Dim receiver As AxVideoChatReceiverLib.AxVideoChatReceiver = CType(frm.Controls(0), AxVideoChatReceiverLib.AxVideoChatReceiver)
                Dim told As New List(Of String)
                AddHandler receiver.OnNewUserConnection, Sub(s, e) told.Add("+" & e.iUserID)
                AddHandler receiver.OnUserConnectionLost, Sub(s, e) told.Add("-" & e.iUserID)
                frm.Show()
                Assert.True(frm.Visible)
                Assert.NotNull(receiver.BackgroundImage)

                Using sender As New AxVideoChatSenderLib.AxVideoChatSender
                    sender.ConferenceNumber = conf
                    sender.UserID = user
                    sender.Connect("127.0.0.1", port)
                    Assert.True(WaitFor(Function() told.Count = 1))
                    sender.Disconnect()
                    Assert.True(WaitFor(Function() told.Count = 2))
                End Using
                Assert.Equal({"+15001", "-15001"}, told)
                frm.Close()
            End Using
        End Using
    End Sub

    ' 送信側のパネルを受信側に切り替えると、送信側が使っていたカメラが空いて、他のパネルが使える
    <Fact>
    Public Sub PanelSwitchedToReceiverFreesItsWebcam()
        ' With one camera, the sender takes it and FetchVedioDevice returns -1, meaning none is
        ' free.
        dravolia.PanelVedio.VedioDeviceCount = 1
        Using pnl As New dravolia.PanelVedio
            pnl.StartVedioSender("127.0.0.1", FreePort(), "KEY", 5000, 10000, True, 0, 3, 10, 30, 500000, 3, False)
            Assert.Equal(-1, dravolia.PanelVedio.FetchVedioDevice())
            pnl.StartVedioReceiver("127.0.0.1", FreePort(), "KEY", 5000, 10000, True, False, "囲碁クラブ")
            ' Switching the panel to receiver gave camera 0 back; it is released again right away,
            ' so the shared count is as it was before.
            Dim freed As Integer = dravolia.PanelVedio.FetchVedioDevice()
            dravolia.PanelVedio.ReleaseVedioDevice(freed)
            pnl.StopVedioReceiver()
            Assert.Equal(0, freed)
        End Using
    End Sub

    ' 送信側: 14 引数で起動し、後から上がったサーバーへ自分のユーザーとして接続する (先生は両方を同時に起動する)
    <Fact>
    Public Sub SenderConnectsAsItsUser()
        Dim port As Integer = FreePort()
        ' The fifth argument, 10000, is the user ID that the server later reports.
        SetArgs(GetType(DRAVOLIASender.frmMain), "127.0.0.1", CStr(port), "KEY", "5000", "10000", "0", "True", "0", "3", "10", "30", "500000", "3", "0")
        Using frm As New DRAVOLIASender.frmMain
            frm.Show()
            Using server As New AxVideoChatServerLib.AxVideoChatServer
                Dim connected As New List(Of Integer)
                AddHandler server.ClientConnected, Sub(s, e) connected.Add(e.iUserID)
                ' The server starts only after the sender form is shown on the same port, so the
                ' sender has to connect later by itself.
                server.InitServer(port, 0)
                server.AddUser(server.CreateConference())
                Assert.True(WaitFor(Function() connected.Count = 1))
                Assert.Equal(10000, connected(0))
                frm.Close()
            End Using
        End Using
    End Sub

End Class
