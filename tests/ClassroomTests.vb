Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports dravolia
Imports dravolia.common
Imports GobanCtrl
Imports Xunit
Imports Tests.FormDriver

''' <summary>
''' 教室(講師 frmMainTea と生徒 frmMainStu)の仕事を、本物のソケットとタイマーで、利用者と同じ操作で確かめる。
''' 生徒がつながるのは CONN_INTERVAL(10 秒)ごとなので、一つの仕事の中では一つのクラスを使い回す。
''' 定員の確認(LEGAL_DATE/LEGAL_SEATS)はそのまま: 日付は過ぎているので同時に入れるのは 2 名まで。
''' </summary>
Public Class ClassroomTests

    ''' <summary>out\name.exe として動いている補助プログラムのプロセス番号</summary>
    Private Shared Function Pids(ByVal name As String) As List(Of Integer)
        ' pgrep -f matches the pattern against each process's whole command line, so a helper
        ' started through mono is found by the full path of its exe under Util.AppPath; shell
        ' execution has to be off for standard output to be redirected.
        Dim psi As New ProcessStartInfo("pgrep", "-f " & Path.Combine(Util.AppPath(), name & ".exe")) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            ' The output is read to the end before WaitForExit, so a full pipe cannot stall pgrep;
            ' pgrep prints one pid per line.
            Dim s As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            ' Empty output gives an empty list through RemoveEmptyEntries, so callers treat a
            ' Count of 0 as "not running".
            Return s.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) CInt(x)).ToList()
        End Using
    End Function

    ''' <summary>プロセスの引数(mono と exe の後)</summary>
    Private Shared Function Args(ByVal pid As Integer) As String()
        ' /proc/<pid>/cmdline holds the arguments separated by NUL bytes; skipping two drops the
        ' runtime and the exe path, so "mono x.exe a b" gives {"a", "b"}.
        Return File.ReadAllText("/proc/" & pid & "/cmdline").Split({ChrW(0)}, StringSplitOptions.RemoveEmptyEntries).Skip(2).ToArray()
    End Function

    ''' <summary>port が接続を受けるか</summary>
    Private Shared Function Answers(ByVal port As Integer) As Boolean
        ' Each probe opens a fresh TcpClient that is disposed on return, so a successful probe
        ' does not keep a connection open.
        Using c As New TcpClient
            Try
                c.Connect("127.0.0.1", port)
                Return True
            Catch ex As SocketException
                ' Only SocketException, such as a refused connection, means False; any other
                ' exception propagates to the test.
                Return False
            End Try
        End Using
    End Function

    ''' <summary>フォームの非公開のフィールドかプロパティ(タイマー、ソケット、生徒一覧など)</summary>
    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        ' Public is included so the same helper also reads public members.
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        ' The property is looked up first, so a property hides a field of the same name.
        Dim p As PropertyInfo = obj.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(obj)
        ' If neither a property nor a field has the name, GetField returns Nothing and the
        ' GetValue call throws.
        Return obj.GetType().GetField(name, flags).GetValue(obj)
    End Function

    Private Shared Function Connected(ByVal stu As frmMainStu) As Boolean
        ' The student's ConnectSocket is cast to WinsockCtrl.Winsock; any other type makes CType
        ' throw.
        Return CType(Member(stu, "ConnectSocket"), WinsockCtrl.Winsock).IsConnected
    End Function

    ''' <summary>講師の表で生徒 row がオンラインと見えるか: 対局の欄が「終局->新規」(対局を始められる)</summary>
    Private Shared Function ShownOnline(ByVal tea As frmMainTea, ByVal row As Integer) As Boolean
        ' Equals is called on the expected resource string, so a cell whose Value is Nothing gives
        ' False instead of throwing.
        Return Res("frmMainTea_grdStu_ColGameNew").Equals(Ctl(Of DataGridView)(tea, "grdStu").Rows(row).Cells("colGame").Value)
    End Function

    Private Shared Function Admitted(ByVal room As Classroom, ByVal stu As frmMainStu) As Boolean
        ' Admission is detected by the class ID in the student window's title; the first class in
        ' room.Data is taken as the room's class.
        Return stu.Text.Contains(room.Data.Classes(0).strID)
    End Function

    ''' <summary>生徒 idx をそろってログインさせ、全員が入室するまで待つ</summary>
    Private Shared Function JoinAll(ByVal room As Classroom, ParamArray idx() As Integer) As List(Of frmMainStu)
        ' All logins start before any waiting, so the students can be taken in by the same
        ' connection cycle.
        Dim lst As List(Of frmMainStu) = idx.Select(Function(i) room.Login(i)).ToList()
        ' The limit of 21 leaves room for two CONN_INTERVAL periods.
        Assert.True(WaitFor(Function() lst.All(Function(s) Admitted(room, s)), 21), "admitted")
        Return lst
    End Function

    ''' <summary>設定を全部覚え、Dispose で戻して保存する</summary>
    Private Class KeepSettings
        Implements IDisposable
        ''' <summary>
        ''' Values are keyed by setting name and captured in the constructor, so an instance must be
        ''' created before the test changes any setting.
        ''' </summary>
        Private ReadOnly m_Values As New Dictionary(Of String, Object)
        Public Sub New()
            ' Every property in Settings is copied, not only those a test touches.
            For Each p As Configuration.SettingsProperty In Settings.Properties
                m_Values(p.Name) = Settings(p.Name)
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each kv In m_Values
                ' Every captured value is written back, including values the test never changed.
                Settings(kv.Key) = kv.Value
            Next
            ' Save writes the restored values to storage, so a later Settings.Reload sees them and
            ' not the test's values.
            Settings.Save()
            ' Util.LoadGobanSetting is called only after the values are back in Settings.
            Util.LoadGobanSetting()
        End Sub
    End Class

    ''' <summary>次に開く色の画面(Mono の ColorDialog)で Red/Green/Blue の欄に打ち込み OK を押す</summary>
    Private Shared Sub AnswerColor(ByVal c As Color)
        ' The handler applies only to a form titled "Color", the predicate passed as the last
        ' argument.
        Answer(Of Form)(Sub(f)
                            For Each part In {Tuple.Create("Red:", c.R), Tuple.Create("Green:", c.G), Tuple.Create("Blue:", c.B)}
                                ' Single throws if no label, or more than one, has exactly this
                                ' text.
                                Dim lbl As Label = f.Controls.OfType(Of Label)().Single(Function(l) l.Text = part.Item1)
                                ' The nearest text box is taken: its vertical offset from the
                                ' label plus its horizontal offset from the label's right edge. A
                                ' box at Top 8, Left 55 next to a label at Top 10, Right 50 scores
                                ' 2 + 5 = 7.
                                Dim txt As TextBox = f.Controls.OfType(Of TextBox)().OrderBy(Function(t) Math.Abs(t.Top - lbl.Top) + Math.Abs(t.Left - lbl.Right)).First()
                                ' The protected Control.OnKeyPress is called by reflection with
                                ' the key '0' before the box's Text is set to the channel value,
                                ' for example 20 for Green in (10, 20, 30).
                                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txt, {New KeyPressEventArgs("0"c)})
                                txt.Text = CStr(part.Item2)
                            Next
                            ' OK is clicked only after all three channels have been typed in.
                            f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                        End Sub, Function(f) f.Text = "Color")
    End Sub

    ' 入室: クラスの「入室」で教室が開き、クラス・生徒・講師を示し、3579 で待ち受け、ビデオの補助プログラムを起動する
    <Fact>
    Public Sub TeacherEntersTheClass()
        ' Each name passed becomes one student row; disposing the room closes the classroom at the
        ' end.
        Using room As New Classroom("一郎", "花子")
            Dim tea As frmMainTea = room.Teacher
            Assert.False(room.Startup.Visible)
            ' The class ID label must match the first class in room.Data.
            Assert.Equal(room.Data.Classes(0).strID, Ctl(Of Label)(tea, "lblClassIdV").Text)
            Assert.Equal("月曜クラス", Ctl(Of Label)(tea, "lblClassNameV").Text)
            Assert.Equal("先生(五段)", Ctl(Of Label)(tea, "lblTeacherV").Text)
            ' Rows appear in the order the names were passed to Classroom.
            Assert.Equal({"一郎", "花子"}, Ctl(Of DataGridView)(tea, "grdStu").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("colName").Value)))
            ' There is one Goban per student, so two names give two boards.
            Assert.Equal(2, Ctl(Of TableLayoutPanel)(tea, "pnlGoban").Controls.OfType(Of Goban)().Count())
            ' The comm port is checked once, but the video port gets a wait because its server may
            ' come up later.
            Assert.True(Answers(Constant.PORT_COMM))
            Assert.True(WaitFor(Function() Answers(Constant.PORT_VIDEO), 10), "video server")
            ' Each of the three helper names needs at least one matching process.
            Assert.True(WaitFor(Function() {Constant.PRC_VELRALOR, Constant.PRC_IGCSENDER, Constant.PRC_LORBEVIA}.All(Function(n) Pids(n).Count > 0), 5))
        End Using
    End Sub

    ' 生徒の入室: 講師が ID を認めて出席にし、授業情報(STT)とビデオの席(CNF)を送る。クラス外の ID は入れず、
    ' 定員の確認で 3 人目は断られる
    <Fact>
    Public Sub StudentJoinsTheClass()
        Using room As New Classroom("一郎", "花子", "次郎")
            ' The fourth user is added only to the student data, so index 3 can log in but does
            ' not belong to the class.
            room.Data.Students.Add(New StandAloneData.User With {.strFullName = "部外者"})
            ' The outsider logs in before the three students.
            Dim stranger As frmMainStu = room.Login(3)
            Dim stu As List(Of frmMainStu) = {0, 1, 2}.Select(Function(i) room.Login(i)).ToList()
            ' Exactly two of the three must be admitted, matching the two-seat limit.
            Assert.True(WaitFor(Function() stu.Where(Function(s) Admitted(room, s)).Count() = 2, 21))
            ' WaitFor with a condition that is always False runs for the full limit, so it acts as
            ' a fixed pause.
            WaitFor(Function() False, 6)    ' 3 人目も講師に届くまで
            ' Still two after the pause, so the third student was refused and not just late.
            Assert.Equal(2, stu.Where(Function(s) Admitted(room, s)).Count())
            Assert.False(Admitted(room, stranger))

            Dim tea As frmMainTea = room.Teacher
            ' The first admitted student is used. Its index in stu equals its grid row, because
            ' the logins 0, 1 and 2 follow the order of the names.
            Dim first As frmMainStu = stu.First(Function(s) Admitted(room, s))
            Dim row As Integer = stu.IndexOf(first)
            Assert.True(WaitFor(Function() ShownOnline(tea, row), 3))
            ' Counting across all three rows proves that exactly two are online.
            Assert.Equal(2, Enumerable.Range(0, 3).Count(Function(i) ShownOnline(tea, i)))
            Assert.Equal(3, Ctl(Of DataGridView)(tea, "grdStu").Rows.Count)
            ' GetControlFromPosition takes column, then row, so the boards sit in row 0 with one
            ' column per student.
            Assert.Equal(Constant.COLOR_ONLINE, Ctl(Of TableLayoutPanel)(tea, "pnlGoban").GetControlFromPosition(row, 0).BackColor)
            ' STT
            Assert.EndsWith(Constant.SEP & room.Data.Students(row).strFullName, first.Text)
            ' After STT the student's labels must show the same class, name and teacher as the
            ' teacher's labels.
            Assert.Equal(room.Data.Classes(0).strID, Ctl(Of Label)(first, "lblClassIdV").Text)
            Assert.Equal("月曜クラス", Ctl(Of Label)(first, "lblClassNameV").Text)
            Assert.Equal("先生(五段)", Ctl(Of Label)(first, "lblTeacherV").Text)
            ' The timetable label ends with a CR LF pair.
            Assert.Equal("月）　18:00～20:00" & vbCrLf, Ctl(Of Label)(first, "lblTimeTableV").Text)
            ' CNF: 生徒それぞれの送信と受信の補助プログラム、Q&A 碁盤のボタン
            Assert.True(WaitFor(Function() Pids(Constant.PRC_IGCSSENDER).Count = 2 AndAlso Pids(Constant.PRC_IGCSRECEIVER).Count = 2, 5))
            ' The Q&A board button is checked on the first admitted student.
            Assert.True(Ctl(Of Button)(first, "btnQAGoban").Visible)
            ' 席は会議 5000 の 2 番目と 3 番目(1 番目 10000 は講師)
            Assert.Equal({"5000 15001", "5000 20002"}, Pids(Constant.PRC_IGCSSENDER).Select(Function(pid) String.Join(" ", Args(pid).Skip(3).Take(2))).OrderBy(Function(x) x))
        End Using
    End Sub

    ' 生徒と部外者のつなぎが講師の同じ受信周期(tmSocket)に届いても、部外者は生徒として扱われない
    <Fact>
    Public Sub StrangerInTheSameTickAsAStudent()
        Using room As New Classroom("一郎")
            room.Data.Students.Add(New StandAloneData.User With {.strFullName = "部外者"})
            ' s_lstStream is a static field of frmMainTea, read by reflection, whose count shows
            ' how many connections the teacher has accepted.
            Dim streams As List(Of BaseStream) = CType(GetType(frmMainTea).GetField("s_lstStream", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), List(Of BaseStream))
            Dim tmSocket As Timer = CType(Member(room.Teacher, "tmSocket"), Timer)
            Assert.True(WaitFor(Function() tmSocket.Enabled, 5))    ' tmVideo が受信を始めてから止める
            ' With tmSocket stopped, incoming data stays in the streams unprocessed, so both
            ' messages can pile up before one tick.
            tmSocket.Stop()
            Dim stu As frmMainStu = room.Login(0)
            Dim stuSocket As Timer = CType(Member(stu, "tmSocket"), Timer)
            stuSocket.Stop()    ' 講師が黙っている間に、生徒が MAX_IDLE_CYCLE で切ってつなぎ直さないように
            ' One stream means the teacher has accepted the student's connection.
            Assert.True(WaitFor(Function() streams.Count = 1, 21))
            Dim stranger As frmMainStu = room.Login(1)
            Dim strangerSocket As Timer = CType(Member(stranger, "tmSocket"), Timer)
            ' The outsider's timer is stopped for the same reason as the student's.
            strangerSocket.Stop()
            Assert.True(WaitFor(Function() streams.Count = 2, 21))
            ' m_nBufLen above zero on every stream means each one holds unread bytes.
            Assert.True(WaitFor(Function() streams.All(Function(b) CInt(Member(b, "m_nBufLen")) > 0), 10))  ' 両方の電文が届くまで
            ' The teacher's timer is restarted first, so both buffers are handled in its next
            ' tick; then the clients resume.
            tmSocket.Start()
            stuSocket.Start()
            strangerSocket.Start()
            ' The student must still get in although both messages were handled together.
            Assert.True(WaitFor(Function() Admitted(room, stu), 5))
            Assert.False(Admitted(room, stranger))
        End Using
    End Sub

    ' つながりの確認: 5 秒ごとの CHK に ACK が返るので続き、何も聞こえない側は MAX_IDLE_CYCLE で切り、生徒はまたつなぐ。
    ' 両側の Q&A 画面も 2 秒ごとに送るので、それは止めて CHK/ACK だけにする
    <Fact>
    Public Sub KeepAliveDropsASilentSide()
        Using room As New Classroom("一郎")
            Dim tea As frmMainTea = room.Teacher
            Dim stu As frmMainStu = JoinAll(room, 0)(0)
            ' The student's Q&A form must exist before its tmSyncCheck can be read; while FrmKento
            ' is Nothing, Member would throw.
            Assert.True(WaitFor(Function() stu.FrmKento IsNot Nothing, 3))
            ' The teacher's Q&A form for this student is KentoGoban of the first entry in
            ' m_lstStudent.
            Dim teaQA As frmInteractive = CType(Member(tea, "m_lstStudent"), List(Of data.model.InfoUser))(0).KentoGoban
            CType(Member(teaQA, "tmSyncCheck"), Timer).Stop()
            CType(Member(stu.FrmKento, "tmSyncCheck"), Timer).Stop()
            Assert.True(WaitFor(Function() ShownOnline(tea, 0), 3))
            ' Assert.False on a WaitFor requires the condition to stay false for the whole limit,
            ' so the link must survive on CHK/ACK alone for longer than one check period.
            Assert.False(WaitFor(Function() Not Connected(stu) OrElse Not ShownOnline(tea, 0), 8))

            ' 生徒が黙る: 講師が切る
            Dim netcheck As Timer = CType(Member(stu, "tmNetcheck"), Timer)
            ' Stopping tmNetcheck silences the student's side of the link.
            netcheck.Stop()
            Assert.True(WaitFor(Function() Not ShownOnline(tea, 0), 12), "dropped by the teacher")
            ' After the teacher drops it, the student's socket must be closed too.
            Assert.False(Connected(stu))
            ' 生徒は CONN_INTERVAL ごとにつなぎ直す
            netcheck.Start()
            ' The limit of 17 covers one CONN_INTERVAL plus the time to be shown online again.
            Assert.True(WaitFor(Function() ShownOnline(tea, 0), 17), "back online")

            ' 講師が黙る: 生徒が切る
            Dim socket As Timer = CType(Member(tea, "tmSocket"), Timer)
            ' With the teacher's tmSocket stopped, nothing from the student is read or answered.
            socket.Stop()
            Assert.True(WaitFor(Function() Not Connected(stu), 12), "dropped by the student")
            ' The timer is restarted before the room is disposed.
            socket.Start()
        End Using
    End Sub

    ' チャット: 講師から一人へ・全員へ、生徒から講師へ。両方の画面に出て、チャットのログに書かれる
    <Fact>
    Public Sub ChatBetweenTeacherAndStudents()
        ' The chat log is the CHATLOG name with a .log extension under the application folder.
        Dim chatLog As String = Path.Combine(Util.AppPath(), Constant.CHATLOG & ".log")
        ' The current length is remembered, or 0 when there is no file yet, so only lines written
        ' by this test are read later.
        Dim logged As Long = If(File.Exists(chatLog), New FileInfo(chatLog).Length, 0)
        Using room As New Classroom("一郎", "花子")
            Dim tea As frmMainTea = room.Teacher
            Dim stu As List(Of frmMainStu) = JoinAll(room, 0, 1)
            Dim teaRtx As RichTextBox = Ctl(Of RichTextBox)(tea, "rtxMessage")
            Dim rtx As List(Of RichTextBox) = stu.Select(Function(s) Ctl(Of RichTextBox)(s, "rtxMessage")).ToList()
            Dim cmb As ComboBox = Ctl(Of ComboBox)(tea, "cmbStudent")
            ' The combo box lists "All" first, then the students in row order.
            Assert.Equal({Res("frmMainTea_cmbStudent_All"), "一郎", "花子"}, cmb.Items.Cast(Of String)())

            Ctl(Of TabControl)(tea, "tabClass").SelectedTab = Ctl(Of TabPage)(tea, "tbpChat")
            ' Index 0 is the "All" entry.
            cmb.SelectedIndex = 0
            Ctl(Of TextBox)(tea, "txtSendMessage").Text = "みなさん、こんにちは"
            Ctl(Of Button)(tea, "btnSend").PerformClick()
            ' Both students must receive the message.
            Assert.True(WaitFor(Function() rtx.All(Function(r) r.Text.Contains("先生: みなさん、こんにちは")), 3))
            Assert.Contains("先生 ▶ " & Res("frmMainTea_rtxMessage_All") & ": みなさん、こんにちは", teaRtx.Text)

            ' Index 2 is the second student, because index 0 is "All".
            cmb.SelectedIndex = 2
            Ctl(Of TextBox)(tea, "txtSendMessage").Text = "花子さんだけに"
            Ctl(Of Button)(tea, "btnSend").PerformClick()
            Assert.True(WaitFor(Function() rtx(1).Text.Contains("先生: 花子さんだけに"), 3))
            Assert.Contains("先生 ▶ 花子: 花子さんだけに", teaRtx.Text)

            ' The first student's chat tab was not selected when the message came, so tmMessage is
            ' running.
            Assert.True(CType(Member(stu(0), "tmMessage"), Timer).Enabled)    ' 会話のタブが点滅する
            Ctl(Of TabControl)(stu(0), "tabStu").SelectedTab = Ctl(Of TabPage)(stu(0), "tbpChat")
            ' Selecting the chat tab stops the timer.
            Assert.False(CType(Member(stu(0), "tmMessage"), Timer).Enabled)
            Ctl(Of TextBox)(stu(0), "txtSendMessage").Text = "質問があります"
            Ctl(Of Button)(stu(0), "btnSend").PerformClick()
            ' The sender's own box is updated at once, with no wait; the teacher gets the message
            ' over the socket, so that check waits.
            Assert.Contains("一郎: 質問があります", rtx(0).Text)
            Assert.True(WaitFor(Function() teaRtx.Text.Contains("一郎: 質問があります"), 3))
            Assert.DoesNotContain("花子さんだけに", rtx(0).Text)

            Dim text As String
            ' FileShare.ReadWrite allows the log to be opened while another handle may still have
            ' it open for writing.
            Using fs As New FileStream(chatLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                ' Reading starts at the length remembered before the class opened.
                fs.Seek(logged, SeekOrigin.Begin)
                text = New StreamReader(fs).ReadToEnd()
            End Using
            ' All three messages, including the private one, must be in the log.
            For Each line As String In {"先生 ▶ " & Res("frmMainTea_rtxMessage_All") & ": みなさん、こんにちは", "先生 ▶ 花子: 花子さんだけに", "一郎: 質問があります"}
                Assert.Contains(line, text)
            Next
        End Using
    End Sub

    ' 呼び出し: 生徒が呼ぶと講師の欄が点滅し、講師が押すと答えて両方とも止まる(ATN)
    <Fact>
    Public Sub StudentCallsForAttention()
        Using room As New Classroom("一郎")
            Dim tea As frmMainTea = room.Teacher
            Dim stu As frmMainStu = JoinAll(room, 0)(0)
            ' This is the attention cell of the first, and only, student row.
            Dim cell As DataGridViewCell = Ctl(Of DataGridView)(tea, "grdStu").Rows(0).Cells("colAttention")
            Dim btn As Button = Ctl(Of Button)(stu, "btnAttention")
            ' The cell shows the "start" text once the student is online.
            Assert.True(WaitFor(Function() Res("frmMainTea_grdStu_ColAttnStart").Equals(cell.Value), 3))

            ' The student's call sets off the blinking on both sides.
            btn.PerformClick()
            ' The limit of 4 leaves room for the call to reach the teacher.
            Assert.True(WaitFor(Function() cell.Style.BackColor = Constant.COLOR_ATTENTION, 4))
            ' While the cell blinks, its text changes to "stop".
            Assert.Equal(Res("frmMainTea_grdStu_ColAttnStop"), cell.Value)
            Assert.True(WaitFor(Function() cell.Style.BackColor <> Constant.COLOR_ATTENTION, 3))  ' 点滅
            Assert.True(WaitFor(Function() btn.BackColor = Constant.COLOR_ATTENTION, 3))

            ' The teacher's click on the attention cell is simulated on column colAttention, row
            ' 0.
            ClickCell(Ctl(Of DataGridView)(tea, "grdStu"), Ctl(Of DataGridView)(tea, "grdStu").Columns("colAttention").Index, 0)
            Assert.True(WaitFor(Function() Res("frmMainTea_grdStu_ColAttnStart").Equals(cell.Value), 3))
            ' The student's button goes back to the normal color after the teacher answers.
            Assert.True(WaitFor(Function() btn.BackColor = Constant.BUTTON_COLOR_ENABLE, 3))
            ' For 2.5 the button must keep the normal color and the cell must never show the
            ' attention color, so the blinking has stopped on both sides.
            Assert.False(WaitFor(Function() btn.BackColor <> Constant.BUTTON_COLOR_ENABLE OrElse cell.Style.BackColor = Constant.COLOR_ATTENTION, 2.5))
        End Using
    End Sub

    ' 設定: 講師の dlgTeacherSet と生徒の dlgStudentSet が、送信部品の挙げるマイク、棋譜の文字コード(Goban.Encode)を
    ' 保存し、碁盤のデザインを開く。講師はマイクが変わればビデオを起動し直す
    <Fact>
    Public Sub SettingsSaveAudioAndEncoding()
        ' The Shift JIS display name is taken from the runtime's encoding list; First throws if
        ' the runtime has no shift_jis.
        Dim sjis As String = Text.Encoding.GetEncodings().First(Function(e) e.Name = "shift_jis").DisplayName
        ' Resources in one Using are disposed in reverse order, so the room closes before the
        ' settings are restored.
        Using keep As New KeepSettings, room As New Classroom("一郎")
            Dim tea As frmMainTea = room.Teacher
            ' The device index is set before the dialog opens. With the single listed device, 3
            ' matches no entry, so the dialog shows SelectedIndex -1.
            Settings("AudioDevice") = 3
            Settings("Encode") = "Default"
            Assert.True(WaitFor(Function() Pids(Constant.PRC_IGCSENDER).Count = 1, 5))
            ' The current sender pid is kept so that a restart can be told apart from the same
            ' process.
            Dim sender As Integer = Pids(Constant.PRC_IGCSENDER)(0)
            Dim seen As New List(Of String)
            ' The handler is registered before btnSet is clicked, because that click opens the
            ' dialog.
            Answer(Of dlgTeacherSet)(Sub(d)
                                         Dim audio As ComboBox = Ctl(Of ComboBox)(d, "cmbAudio")
                                         seen.AddRange(audio.Items.Cast(Of String)())
                                         seen.Add(CStr(audio.SelectedIndex))
                                         audio.SelectedIndex = 0
                                         Ctl(Of ComboBox)(d, "cmbEncode").SelectedItem = sjis
                                         ' The board-design handler is registered inside, before
                                         ' btnGobanSet opens that dialog.
                                         Answer(Of dlgGobanSet)(Sub(g)
                                                                    seen.Add(g.Name)
                                                                    Ctl(Of Button)(g, "btnCancel").PerformClick()
                                                                End Sub)
                                         Ctl(Of Button)(d, "btnGobanSet").PerformClick()
                                         ' OK comes after the board dialog has been cancelled and
                                         ' closed.
                                         Ctl(Of Button)(d, "btnOK").PerformClick()
                                     End Sub)
            ' All the dialog actions run from this one click.
            Ctl(Of Button)(tea, "btnSet").PerformClick()
            Assert.Equal({"Stand-in audio device", "-1", "dlgGobanSet"}, seen)
            ' Reload rereads stored values, so the checks see what was saved, not what is in
            ' memory.
            Settings.Reload()
            Assert.Equal({"0", sjis}, {CStr(Settings("AudioDevice")), CStr(Settings("Encode"))})
            Assert.Equal(sjis, Goban.Encode)
            ' A single sender with a new pid shows that the teacher restarted video after the
            ' microphone changed.
            Assert.True(WaitFor(Function() Pids(Constant.PRC_IGCSENDER).Count = 1 AndAlso Pids(Constant.PRC_IGCSENDER)(0) <> sender, 5))

            ' The student only needs a window for this part, so admission is not awaited.
            Dim stu As frmMainStu = room.Login(0)
            ' UseVideoSender is set to False first, so the checkbox change to True must be saved.
            Settings("UseVideoSender") = False
            seen.Clear()
            Answer(Of dlgStudentSet)(Sub(d)
                                         seen.AddRange(Ctl(Of ComboBox)(d, "cmbAudio").Items.Cast(Of String)())
                                         ' The encoding combo shows the Shift JIS value the
                                         ' teacher saved.
                                         seen.Add(Ctl(Of ComboBox)(d, "cmbEncode").Text)
                                         Ctl(Of CheckBox)(d, "chkVideoSender").Checked = True
                                         ' Index 0 is expected to be stored as "Default".
                                         Ctl(Of ComboBox)(d, "cmbEncode").SelectedIndex = 0
                                         Answer(Of dlgGobanSet)(Sub(g)
                                                                    seen.Add(g.Name)
                                                                    Ctl(Of Button)(g, "btnCancel").PerformClick()
                                                                End Sub)
                                         Ctl(Of Button)(d, "btnGobanSet").PerformClick()
                                         Ctl(Of Button)(d, "btnOK").PerformClick()
                                     End Sub)
            Ctl(Of Button)(stu, "btnSet").PerformClick()
            ' The student dialog lists the same devices as the teacher's.
            Assert.Equal({"Stand-in audio device", sjis, "dlgGobanSet"}, seen)
            Settings.Reload()
            ' The student's OK saved the encoding and the sender choice and kept device 0.
            Assert.Equal({"0", "Default", "True"}, {CStr(Settings("AudioDevice")), CStr(Settings("Encode")), CStr(Settings("UseVideoSender"))})
            Assert.Equal("Default", Goban.Encode)
        End Using
    End Sub

    ''' <summary>碁盤の隅の目の中(線も石もない所)の色を、盤自身の描き方で描いて読む</summary>
    Private Shared Function BoardColor(ByVal gb As Goban) As Color
        ' BoardRect and PointToPixel are non-public Goban methods called by reflection.
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim rc As Object = GetType(Goban).GetMethod("BoardRect", flags).Invoke(gb, New Object() {gb.ClientRectangle})
        ' The midpoint of points (1,1) and (2,2) lies in the middle of a cell. If they map to
        ' (20,20) and (40,40), the pixel read is (30,30).
        Dim p0 As Point = CType(GetType(Goban).GetMethod("PointToPixel", flags).Invoke(gb, New Object() {rc, New Point(1, 1)}), Point)
        Dim p1 As Point = CType(GetType(Goban).GetMethod("PointToPixel", flags).Invoke(gb, New Object() {rc, New Point(2, 2)}), Point)
        Using bmp As New Bitmap(gb.Width, gb.Height)
            ' DrawToBitmap renders the board as it currently paints, so the pixel shows the
            ' applied color or image.
            gb.DrawToBitmap(bmp, New Rectangle(0, 0, gb.Width, gb.Height))
            Return bmp.GetPixel((p0.X + p1.X) \ 2, (p0.Y + p1.Y) \ 2)
        End Using
    End Function

    ' 碁盤のデザイン: 色(ColorDialog)、背景の絵(OpenFileDialog、STYLE に写す)、石の絵(dlgStoneImage)を自分の盤で
    ' 見せ、保存すると設定に書いて教室の盤を描き直す
    <Fact>
    Public Sub BoardDesignPreviewsAndRedraws()
        ' A 64×64 solid image in the temp folder serves as the board background.
        Dim png As String = Path.Combine(Path.GetTempPath(), "h8_board.png")
        Using bmp As New Bitmap(64, 64), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.FromArgb(0, 160, 0))
            bmp.Save(png, Imaging.ImageFormat.Png)
        End Using
        ' This is the path in the style folder where the chosen image is expected to be copied.
        Dim styled As String = Path.Combine(Util.GetStyleDir(), "h8_board.png")
        ' KeepSettings is created before the room, so it is disposed after it.
        Using keep As New KeepSettings, room As New Classroom("一郎")
            ' The classroom board is kept to show that it changes only on save.
            Dim thumb As Goban = room.Thumbnail()
            Dim seen As New List(Of Object)
            Answer(Of dlgTeacherSet)(Sub(d)
                                         Answer(Of dlgGobanSet)(Sub(g)
                                                                    Dim preview As Goban = Ctl(Of Goban)(g, "Goban1")
                                                                    ' The color handler must be registered before
                                                                    ' btnBackColor opens the dialog.
                                                                    AnswerColor(Color.FromArgb(10, 20, 30))
                                                                    Ctl(Of Button)(g, "btnBackColor").PerformClick()
                                                                    ' The first reading of the preview must be the
                                                                    ' chosen color.
                                                                    seen.Add(BoardColor(preview).ToArgb())
                                                                    Ctl(Of CheckBox)(g, "chkBackImage").Checked = True
                                                                    ' The file is chosen before btnBackImage opens the
                                                                    ' picker.
                                                                    PickFile(g, "OpenFileDialog1", png)
                                                                    Ctl(Of Button)(g, "btnBackImage").PerformClick()
                                                                    PickFile(g, "OpenFileDialog1", styled.Replace("\"c, Path.DirectorySeparatorChar))     ' STYLE に写った絵をもう一度選ぶ
                                                                    ' Record.Exception returns Nothing when no exception
                                                                    ' is thrown, so choosing the file already in STYLE
                                                                    ' must not fail.
                                                                    seen.Add(Record.Exception(Sub() Ctl(Of Button)(g, "btnBackImage").PerformClick()))
                                                                    ' With the image on, the preview shows the image's
                                                                    ' green.
                                                                    seen.Add(BoardColor(preview).ToArgb())
                                                                    Ctl(Of CheckBox)(g, "chkStoneImage").Checked = True
                                                                    Answer(Of dlgStoneImage)(Sub(s)
                                                                                                 Dim lv As ListView = Ctl(Of ListView)(s, "ListView1")
                                                                                                 ' Item 3 is selected before the simulated
                                                                                                 ' double-click.
                                                                                                 lv.Items(3).Selected = True
                                                                                                 GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
                                                                                             End Sub, Function(s) Form.ActiveForm Is s)   ' Mono は前面の窓になるまでその画面を閉じない(利用者のダブルクリックは前面にしてから)
                                                                    Ctl(Of Button)(g, "btnStoneImageB").PerformClick()
                                                                    ' After the choice, the stone image must be entry 3
                                                                    ' of GBSTYLE_STONEIMAGES.
                                                                    seen.Add(Design.GetStoneImage(StoneColor.BLACK, 13, 30, True))
                                                                    seen.Add(BoardColor(thumb).ToArgb())    ' 教室の盤は保存までそのまま
                                                                    Ctl(Of Button)(g, "btnSave").PerformClick()
                                                                End Sub)
                                         Ctl(Of Button)(d, "btnGobanSet").PerformClick()
                                         ' The teacher dialog is cancelled, yet the board settings
                                         ' are still saved, so btnSave stores them by itself.
                                         Ctl(Of Button)(d, "btnCancel").PerformClick()
                                     End Sub)
            ' All the dialog actions run from this one click.
            Ctl(Of Button)(room.Teacher, "btnSet").PerformClick()
            Dim green As Integer = Color.FromArgb(0, 160, 0).ToArgb()
            ' The first four entries are preview color, no exception, image green and stone image,
            ' in the order they were added.
            Assert.Equal(New Object() {Color.FromArgb(10, 20, 30).ToArgb(), Nothing, green, Constant.GBSTYLE_STONEIMAGES(3)}, seen.Take(4))
            ' The fifth entry, the classroom board read before saving, must not be green.
            Assert.NotEqual(green, seen(4))
            Assert.True(File.Exists(styled))
            Settings.Reload()
            Assert.Equal({"True", "h8_board.png", "True", Constant.GBSTYLE_STONEIMAGES_NAME(3)},
                         {CStr(Settings("GobanImageUse")), CStr(Settings("GobanImage")), CStr(Settings("StoneImageUse")), CStr(Settings("StoneImageB"))})
            ' The board color is stored as an OLE color integer.
            Assert.Equal(ColorTranslator.ToOle(Color.FromArgb(10, 20, 30)), CInt(Settings("GobanColorGoban")))
            Assert.Equal(green, BoardColor(thumb).ToArgb())
            Assert.Same(Constant.GBSTYLE_STONEIMAGES(3), Design.GetStoneImage(StoneColor.BLACK, 13, 30, False))
        End Using
        ' The files are deleted after the Using block, once the settings have been restored.
        File.Delete(styled)
        File.Delete(png)
    End Sub

    ' ビデオの起動し直し: 講師の btnVideoUpdate は自分の送信と受信を起動し直し、生徒のは講師に新しい CNF を頼む
    <Fact>
    Public Sub VideoRestarts()
        ' Indexes 0 and 1 are expected to change on the teacher's restart, and 2 and 3 on the
        ' student's.
        Dim names As String() = {Constant.PRC_IGCSENDER, Constant.PRC_LORBEVIA, Constant.PRC_IGCSSENDER, Constant.PRC_IGCSRECEIVER}
        Using room As New Classroom("一郎")
            Dim stu As frmMainStu = JoinAll(room, 0)(0)
            ' Exactly one process of each name must be running.
            Assert.True(WaitFor(Function() names.All(Function(n) Pids(n).Count = 1), 5))
            Dim before As List(Of Integer) = names.Select(Function(n) Pids(n).Single()).ToList()

            Ctl(Of Button)(room.Teacher, "btnVideoUpdate").PerformClick()
            ' SingleOrDefault gives 0 while a helper is not running, but throws if two with the
            ' same name run at once.
            Dim now As Func(Of List(Of Integer)) = Function() names.Select(Function(n) Pids(n).SingleOrDefault()).ToList()
            ' Both restarted pids must be nonzero and different from the recorded ones.
            Assert.True(WaitFor(Function() now()(0) <> 0 AndAlso now()(0) <> before(0) AndAlso now()(1) <> 0 AndAlso now()(1) <> before(1), 5))
            ' The teacher's restart leaves the student helpers' pids unchanged.
            Assert.Equal(before.Skip(2), now().Skip(2))

            Ctl(Of Button)(stu, "btnVideoUpdate").PerformClick()
            ' The student's restart must give new, nonzero pids for indexes 2 and 3.
            Assert.True(WaitFor(Function() now()(2) <> 0 AndAlso now()(2) <> before(2) AndAlso now()(3) <> 0 AndAlso now()(3) <> before(3), 5))
        End Using
    End Sub

    ' 退室: 生徒の退室(確認)は接続を閉じて補助プログラムを止め、ログイン画面に戻る。講師の退室(確認)は全部の接続と
    ' 待ち受けを閉じて補助プログラムを止め、開始画面に戻る
    <Fact>
    Public Sub LeavingClosesTheClass()
        Using room As New Classroom("一郎")
            Dim tea As frmMainTea = room.Teacher
            Dim stu As frmMainStu = JoinAll(room, 0)(0)
            ' m_Logins holds the dlgStartup of each login; there was one login, so Single holds.
            Dim login As dlgStartup = CType(Member(room, "m_Logins"), List(Of dlgStartup)).Single()
            ' A running student receiver shows that video is up before leaving.
            Assert.True(WaitFor(Function() ShownOnline(tea, 0) AndAlso Pids(Constant.PRC_IGCSRECEIVER).Count = 1, 5))
            Assert.False(login.Visible)

            Dim msgs As New List(Of String)
            ' The confirm handler is registered before each leave click, and each confirm message
            ' is appended to msgs.
            AnswerConfirm(msgs)
            Ctl(Of Button)(stu, "btnLeave").PerformClick()
            ' After a confirmed leave, the student form is disposed as soon as the click returns.
            Assert.True(stu.IsDisposed)
            ' The sender and receiver counts together must reach zero.
            Assert.True(WaitFor(Function() Pids(Constant.PRC_IGCSSENDER).Concat(Pids(Constant.PRC_IGCSRECEIVER)).Count() = 0, 3))
            Assert.True(WaitFor(Function() login.Visible AndAlso Not ShownOnline(tea, 0), 3))

            AnswerConfirm(msgs)
            ' Leaving as the teacher needs its own confirm handler, registered just above.
            Ctl(Of Button)(tea, "btnLeave").PerformClick()
            Assert.True(tea.IsDisposed)
            ' The messages are in order: the student's confirm first, then the teacher's.
            Assert.Equal({Res("frmMainStu_dlgConfirm_Leave"), Res("frmMainTea_dlgConfirm_Leave")}, msgs)
            ' The comm port no longer accepts connections.
            Assert.False(Answers(Constant.PORT_COMM))
            ' VelraLor は Load と tmVideo で二度起動され、二度目が一つ目を止める。退室で二つ目も止まる
            Assert.True(WaitFor(Function() {Constant.PRC_IGCSENDER, Constant.PRC_LORBEVIA, Constant.PRC_VELRALOR}.All(Function(n) Pids(n).Count = 0), 3))
            ' The start screen is shown again after the teacher leaves.
            Assert.True(WaitFor(Function() room.Startup.Visible, 3))
        End Using
    End Sub

End Class
