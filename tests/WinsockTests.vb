Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports WinsockCtrl
Imports dravolia
Imports Xunit
Imports Tests.FormDriver

Public Class WinsockTests

    ' 先生が待ち受け、生徒がつなぎ、電文が届き、先生が切ると生徒に Disconnected が来る
    <Fact>
    Public Sub TeacherAndStudentConnect()
        Using frm As New Form   ' 部品はフォームのスレッドの文脈を取る
            Dim uiThread As Integer = Thread.CurrentThread.ManagedThreadId
            ' Collects the thread ID of every DataArrival call, so the test can check at the end
            ' that each one ran on the thread that created the form.
            Dim threads As New List(Of Integer)
            Dim teacher As Winsock = Nothing
            Dim stream As BaseStream = Nothing
            Dim listen As New Winsock
            AddHandler listen.ConnectionRequest,
                Sub(sender As Winsock, requestID As Socket)
                    teacher = New Winsock   ' frmMainTea と同じく接続ごとに作り、BaseStream に受信をためる
                    AddHandler teacher.DataArrival,
                        Sub(s As Winsock, total As Integer)
                            threads.Add(Thread.CurrentThread.ManagedThreadId)
                            ' The buffer holds one element and Append is given its length, so each
                            ' DataArrival call adds one byte to the teacher's stream.
                            Dim buf As Byte() = New Byte(0) {}
                            s.GetData(buf)
                            CType(s.BaseStream, BaseStream).Append(buf, buf.Length)
                        End Sub
                    teacher.Accept(requestID)
                    stream = New BaseStream(teacher)
                End Sub
            listen.LocalPort = FreePort()
            listen.Listen()

            Dim student As New Winsock
            Dim connected As Boolean = False
            Dim disconnected As Boolean = False
            AddHandler student.Connected, Sub(s As Winsock) connected = True
            AddHandler student.Disconnected,
                Sub(s As Winsock)
                    s.Close()   ' frmMainStu と同じく閉じる
                    disconnected = True
                End Sub
            student.Connect("127.0.0.1", listen.LocalPort)
            ' Connect returns without waiting, so this polls until both sides are ready: the
            ' student has seen Connected, and the teacher socket has been created in
            ' ConnectionRequest and reports connected.
            Assert.True(WaitFor(Function() connected AndAlso teacher IsNot Nothing AndAlso teacher.IsConnected), "connected")

            ' 生徒のチャット電文 (52 byte のヘッダ + 本文) が先生の BaseStream で一通そろって読める
            Dim text As New String("碁"c, 5000)
            Dim dt As New TransDataChat(New BaseStream(student), True)
            dt.SetFieldType(DataType.CHT)
            dt.SetMessage(text)
            CType(student.BaseStream, BaseStream).Send(dt)
            Dim got As TransData = Nothing
            Assert.True(WaitFor(Function()
                                    ' Keeps the first parsed message, so later polls do not call
                                    ' ParserData again once a message has been returned.
                                    got = If(got, stream.ParserData())
                                    Return got IsNot Nothing
                                End Function), "the message arrives")
            Assert.Equal(text, CType(got, TransDataChat).GetMessage())
            ' The message could only arrive through DataArrival, so the list is not empty here and
            ' every entry must equal the form's thread ID.
            Assert.All(threads, Sub(id) Assert.Equal(uiThread, id))

            ' Closing the teacher raises Disconnected on the student, and that handler closes the
            ' student, which is why the state checked below is sckClosed.
            teacher.Close()
            Assert.True(WaitFor(Function() disconnected))
            Assert.Equal(WinsockStates.sckClosed, student.GetState)
            student.Close()
            listen.Close()
        End Using
    End Sub

    ' 誰も待ち受けていないポートにつなぐと HandleError が来て、状態は sckError か sckClosed
    <Fact>
    Public Sub ConnectToNobodyRaisesHandleError()
        Using frm As New Form
            Dim sock As New Winsock
            Dim method As String = Nothing
            ' Only the method argument is stored; any non-Nothing value shows the event was
            ' raised.
            AddHandler sock.HandleError, Sub(s As Winsock, d As String, m As String, ex As String) method = m
            sock.Connect("127.0.0.1", FreePort())
            Assert.True(WaitFor(Function() method IsNot Nothing))
            ' Or evaluates both comparisons, and either state is accepted.
            Assert.True(sock.GetState = WinsockStates.sckError Or sock.GetState = WinsockStates.sckClosed)
            Assert.False(sock.IsConnected)
            sock.Close()
        End Using
    End Sub

End Class
