Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Resources
Imports System.Threading

''' <summary>
''' テストが利用者と同じ操作で画面を動かすための手段(全テスト共通)。
''' モーダル画面はタイマーが Application.OpenForms から見つけて答える。
''' </summary>
Public Class FormDriver

    ''' <summary>
    ''' The settings class is found by name in the assembly that holds dravolia.Util. Its shared
    ''' Default property is read with NonPublic included, so tests get the program's own settings
    ''' object even though the class is not public to them.
    ''' </summary>
    Public Shared ReadOnly Settings As ApplicationSettingsBase = CType(GetType(dravolia.Util).Assembly.GetType("dravolia.My.MySettings") _
        .GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ApplicationSettingsBase)
    ''' <summary>
    ''' Every Res call shares this manager. Strings come from the dravolia.Resource table in the
    ''' program assembly, so tests compare against the exact text the program shows.
    ''' </summary>
    Private Shared ReadOnly s_Res As New ResourceManager("dravolia.Resource", GetType(dravolia.Util).Assembly)

    ''' <summary>イベントを Application.DoEvents で回しながら条件を待つ。</summary>
    Public Shared Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        ' Polls about every 10 ms while pumping the message loop, so timers and dialogs on this
        ' thread keep running. With the default 5 seconds that is up to roughly 500 passes.
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not cond() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        ' The condition is checked once more after the loop, so a condition that turns true right
        ' at the deadline still returns True. False means it was still false when time ran out.
        Return cond()
    End Function

    Public Shared Function FreePort() As Integer
        ' Port 0 lets the system pick an unused loopback port. The listener is stopped again so
        ' the caller can bind that port itself.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Public Shared Function Ctl(Of T As Control)(ByVal owner As Control, ByVal name As String) As T
        ' Searches all nested controls. Single throws when the name matches none or more than one,
        ' and CType throws on a wrong type, so a renamed control fails the test at once.
        Return CType(owner.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>プログラムの文言(dravolia.Resource)</summary>
    Public Shared Function Res(ByVal key As String) As String
        ' Returns Nothing when the key is absent, so a string assertion fails instead of throwing.
        Return s_Res.GetString(key)
    End Function

    ''' <summary>表のセルを押す(DataGridView が利用者のクリックで呼ぶのと同じ OnCellClick)</summary>
    Public Shared Sub ClickCell(ByVal grd As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' The protected OnCellClick is invoked by reflection, which raises CellClick with the
        ' given column and row without any mouse hit testing.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(grd, New Object() {New DataGridViewCellEventArgs(col, row)})
    End Sub

    ''' <summary>碁盤の点 (x, y) を、盤自身の座標計算で求めたピクセルでクリックする</summary>
    Public Shared Sub ClickBoard(ByVal gb As GobanCtrl.Goban, ByVal x As Integer, ByVal y As Integer, Optional ByVal btn As MouseButtons = MouseButtons.Left)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' BoardRect is given the current client rectangle, so the computed pixel follows the
        ' control's present size and layout.
        Dim rc As Object = GetType(GobanCtrl.Goban).GetMethod("BoardRect", flags).Invoke(gb, New Object() {gb.ClientRectangle})
        Dim px As Point = CType(GetType(GobanCtrl.Goban).GetMethod("PointToPixel", flags).Invoke(gb, New Object() {rc, New Point(x, y)}), Point)
        ' OnMouseDown is looked up on Control, but Invoke dispatches virtually, so Goban's
        ' override handles it. Click count 1 and wheel delta 0 mimic one plain press.
        GetType(Control).GetMethod("OnMouseDown", flags).Invoke(gb, New Object() {New MouseEventArgs(btn, 1, px.X, px.Y, 0)})
    End Sub

    ''' <summary>次に開くモーダル画面 T に答える: act が利用者のように入力してボタンを押す。</summary>
    Public Shared Function Answer(Of T As Form)(ByVal act As Action(Of T), Optional ByVal which As Func(Of T, Boolean) = Nothing) As Windows.Forms.Timer
        ' A Windows Forms timer ticks on the UI thread and keeps ticking inside a modal dialog's
        ' own message loop. That lets it reach the dialog while ShowDialog blocks the test, so it
        ' has to be started before the call that opens the dialog.
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(
                                    Function(f) f.Visible AndAlso f.Modal AndAlso (which Is Nothing OrElse which(f)))
                                ' No matching dialog yet, so wait for the next tick 50 ms later.
                                If dlg Is Nothing Then Return
                                ' The timer is disposed before act runs, so each Answer call
                                ' handles exactly one dialog, and a later dialog of the same type
                                ' needs its own Answer.
                                tm.Dispose()
                                act(dlg)
                            End Sub
        tm.Start()
        ' Returned so the caller can dispose it when the expected dialog never opened.
        Return tm
    End Function

    ''' <summary>
    ''' 次に開く owner のファイル選択画面 dialog でファイルを選ぶ(Mono の画面: ファイル名欄は一番上の素の ComboBox)。
    ''' 画面は画像の無い空のフォルダで開かせる: Mono の画面は一覧の画像の縮小版を作っている間に開くと止まる(デッドロック)。
    ''' 前に選んだファイル名も消す: Mono の画面はその名のフォルダで開く
    ''' </summary>
    Public Shared Sub PickFile(ByVal owner As Form, ByVal dialog As String, ByVal fileName As String)
        ' The dialog is read from a non-public instance property named by the caller, so the
        ' settings made here reach the very dialog the form will show.
        Dim dlg As FileDialog = CType(owner.GetType().GetProperty(dialog, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), FileDialog)
        dlg.FileName = ""
        ' CreateDirectory returns the existing folder when it is already there, so repeated runs
        ' reuse one folder.
        dlg.InitialDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dravolia-tests-empty")).FullName
        ' The filter passed last limits the match to forms whose type lives in
        ' System.Windows.Forms, so the program's own modal forms are not taken for the file
        ' dialog.
        Answer(Of Form)(Sub(d)
                            Dim all As New List(Of Control)
                            ' The control tree is walked with an explicit stack, and every
                            ' control, however deeply nested, ends up in all.
                            Dim todo As New Stack(Of Control)({d})
                            Do While todo.Count > 0
                                Dim c As Control = todo.Pop()
                                all.Add(c)
                                For Each child As Control In c.Controls
                                    todo.Push(child)
                                Next
                            Loop
                            ' The exact-type test skips subclasses of ComboBox, and ordering by
                            ' Top picks the highest one. Its Text becomes the file name before the
                            ' accept button confirms it.
                            all.Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = fileName
                            d.AcceptButton.PerformClick()
                        End Sub, Function(f) f.GetType().Namespace = "System.Windows.Forms")
    End Sub

    ''' <summary>次の dlgOK で「ＯＫ」を押し、出ていた文言を msgs に足す</summary>
    Public Shared Sub AnswerOK(ByVal msgs As List(Of String))
        Answer(Of dravolia.dlgOK)(Sub(d)
                                      ' The message is read before the click because pressing OK
                                      ' closes the dialog.
                                      msgs.Add(d.Msg)
                                      Ctl(Of Button)(d, "btnOK").PerformClick()
                                  End Sub)
    End Sub

    ''' <summary>次の dlgConfirm で「はい」を押し、出ていた文言を msgs に足す</summary>
    Public Shared Sub AnswerConfirm(ByVal msgs As List(Of String))
        ' Works the same as AnswerOK but for the confirmation dialog, whose affirmative button is
        ' also named btnOK.
        Answer(Of dravolia.dlgConfirm)(Sub(d)
                                           msgs.Add(d.Msg)
                                           Ctl(Of Button)(d, "btnOK").PerformClick()
                                       End Sub)
    End Sub

End Class
