' Teacher–student lecture window: gbnSend holds the board being taught, and gbnReceive holds the
' board coming back. Every change to gbnSend (file open, label click, Ctrl+X, lecture button) goes
' through SendKifu, which bumps the sequence number and sends the whole current kifu plus a label
' string as one GTP lecture packet. Timers drive the link: tmSyncCheck sends a sync (or an end
' while minimized), tmLectureReq requests a lecture while gbnReceive is in one, and tmLecture
' applies a kifu file that was set. A user close is refused unless Close was called.
Imports dravolia.common
Imports dravolia.data.model

Public Class frmInteractive
  Inherits dravolia.frmBase

  Dim _KifuFile As String
  Dim _Parent As frmMainStu

  Private _IsTeacher As Boolean
  Private Dim _Student As InfoUser
  Private Dim _Teacher As InfoUser
  Private Dim _Me As InfoUser
  Private Dim _Op As InfoUser
  ''' <summary>
  ''' Taken once at construction and sent in every lecture packet, so all packets from this window
  ''' share it.
  ''' </summary>
  Private Dim _SymbleCode As String = TimeUtil.getTimeStampLog()
  Private Dim _lstStudent As List(Of InfoUser)
  Private Dim _mtxBoard(19, 19) As Byte

  ''' <summary>
  ''' BeginLecture() resets this to 0, and each SendKifu increments it before sending, so the first
  ''' packet of a lecture carries 1.
  ''' </summary>
  Private Dim _SeqNo As Long
  ''' <summary>
  ''' Character code of the next label letter, cycling from A to Z.
  ''' </summary>
  Private Dim _Label As Integer
  ''' <summary>
  ''' Set only by Close, so FormClosing can tell closes made by the program from user closes.
  ''' </summary>
  Private Dim _CloseByProgram As Boolean

  ''' <summary>
  ''' Setting this copies the current Teacher and Student references into _Me and _Op. Assign
  ''' Teacher and Student first, because later assignments do not update _Me or _Op.
  ''' </summary>
  Property IsTeacher() As Boolean
    Get
      Return _IsTeacher
    End Get
    Set(ByVal value As Boolean)
      _IsTeacher = value
      If _IsTeacher Then
        _Me = _Teacher
        _Op = _Student
      Else
        _Me = _Student
        _Op = _Teacher
      End If
    End Set
  End Property

  Property Teacher() As InfoUser
    Get
      Return _Teacher
    End Get
    Set(ByVal value As InfoUser)
      _Teacher = value
    End Set
  End Property

  Property Student() As InfoUser
    Get
      Return _Student
    End Get
    Set(ByVal value As InfoUser)
      _Student = value
    End Set
  End Property

  '---------------------------------------------------------------------------
  ' 機能：コンストラクタ
  '
  '---------------------------------------------------------------------------
  Public Sub New(Optional par As frmMainStu = Nothing)
    InitializeComponent()
    _Parent = par
  End Sub

  '---------------------------------------------------------------------------
  ' プロパティ：対局・開始局面
  '   対局・棋譜で設定し、指導対局で使用する
  '   棋譜を設定したらタイマーにて表示
  '---------------------------------------------------------------------------
  Property KifuFile() As String
    Get
      Return _KifuFile
    End Get
    Set(ByVal value As String)
      ' Loading is deferred to the tmLecture tick. While that timer is pending, Load skips the
      ' immediate BeginLecture.
      tmLecture.Enabled = True
      _KifuFile = value
    End Set
  End Property

  '---------------------------------------------------------------------------
  ' 機能：ロード
  '
  '---------------------------------------------------------------------------
  Private Sub frmInteractive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Student must be set when IsTeacher is true.
    If IsTeacher Then
      Me.Text = Me.Text & Constant.SEP & Student.FullName
    End If

    ' With no pending kifu file, the lecture starts at once from the current board.
    If Not tmLecture.Enabled Then
      BeginLecture()
    End If
    Me.tmSyncCheck.Enabled = True
  End Sub

  Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
    Get
      Const CS_NOCLOSE As Integer = &H200
      ' 画面の閉じるボタンを使用不可にする
      Dim cp As CreateParams
      cp = MyBase.CreateParams
      cp.ClassStyle = cp.ClassStyle Or CS_NOCLOSE
      Return cp
    End Get
  End Property

  ''' <summary>
  ''' 閉じるのはプログラムから(退室時)だけ。利用者の閉じるボタンは Windows では CS_NOCLOSE で使えず、
  ''' それを知らない Mono では FormClosing で止める
  ''' </summary>
  Public Shadows Sub Close()
    _CloseByProgram = True
    MyBase.Close()
  End Sub

  Private Sub frmInteractive_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    ' Only user-initiated closes are blocked; other reasons, such as Windows shutdown, still close
    ' the form.
    If e.CloseReason = CloseReason.UserClosing AndAlso Not _CloseByProgram Then e.Cancel = True
  End Sub

  Private Sub frmInteractive_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
    If WindowState = FormWindowState.Minimized Then
    End If
  End Sub

  '---------------------------------------------------------------------------
  ' 機能：キャンセルボタンクリック
  '
  '---------------------------------------------------------------------------
  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    ' The button only minimizes the form. While minimized, tmSyncCheck sends a lecture end instead
    ' of a sync, and tmLectureReq sends nothing.
    WindowState = FormWindowState.Minimized
  End Sub

  Private Sub tmSyncCheck_Tick(sender As Object, e As EventArgs) Handles tmSyncCheck.Tick
    ' Nothing is sent until IsTeacher has set the roles and the student is online. The student's
    ' stream is used in either role.
    If _Op Is Nothing Then Return
    If Not _Student.IsOnline() Then Return
    Dim o As New TransDataGtp(_Student.BaseStream, True)
    o.SetFieldReceiver(_Op.Id)
    o.SetFieldSender(_Me.Id)
    o.SetFieldTmstmp()
    o.SetFieldType(DataType.GTP)
    If WindowState <> FormWindowState.Minimized Then
      o.SetLectureSync(True)
    Else
      o.SetLectureEnd(True)
    End If
    DataSend(o)
  End Sub

  Private Sub tmLectureReq_Tick(sender As Object, e As EventArgs) Handles tmLectureReq.Tick
    If WindowState <> FormWindowState.Minimized AndAlso gbnReceive.InLecture Then
      SendLectureReq()
    End If
  End Sub

  ''' <summary>
  ''' Restarts the sequence numbering and clears all labels, so lettering starts again at A. Then
  ''' sends the current board.
  ''' </summary>
  Public Sub BeginLecture()
    _SeqNo = 0
    _Label = Asc("A"c)
    gbnSend.ClearLabel()
    SendKifu()
  End Sub

  Public Function GetNowKifu() As String
    Dim tmpKifu As New GobanCtrl.KifuFile
    tmpKifu.KifuObj = gbnSend.KifuObj.CloneSimple()
    Return tmpKifu.ToString()
  End Function

  ''' <summary>
  ''' Encodes each label as a two-digit X, a two-digit Y and its letter, joined with no separator.
  ''' For example, label A at (3, 15) gives "0315A".
  ''' </summary>
  Public Function GetNowLabel() As String
    Dim lblCode As New List(Of Byte)
    Dim lblPos As New List(Of Point)
    gbnSend.GetLabels(lblCode, lblPos)
    Dim ret As String = String.Empty
    For ii As Integer = 0 To lblPos.Count - 1
      ret &= lblPos.Item(ii).X.ToString("D2")
      ret &= lblPos.Item(ii).Y.ToString("D2")
      ret &= Chr(lblCode(ii))
    Next
    Return ret
  End Function

  Public Sub BeginLecture(kifu As String, label As String)
    Dim lct As New TransDataGtp(_Student.BaseStream, True)
    lct.SetFieldReceiver(_Op.Id)
    lct.SetFieldSender(_Me.Id)
    lct.SetFieldTmstmp()
    lct.SetFieldType(DataType.GTP)
    ' Carries this window's code, the sequence number and gbnSend's starting stone number along
    ' with the kifu and labels.
    lct.SetLecture(_SymbleCode, _SeqNo, gbnSend.StoneNoFrom, label, kifu, True)
    DataSend(lct)
  End Sub
  Private Sub SendKifu()
    _SeqNo += 1
    BeginLecture(GetNowKifu(), GetNowLabel())
  End Sub

  Private Sub gbnSend_DoFileOpen(sender As Object, e As EventArgs) Handles gbnSend.DoFileOpen
    BeginLecture()
  End Sub

  Private Sub gbnSend_KentoClick(sender As Object, e As EventArgs) Handles gbnSend.KentoClick
    OpenKento(sender, _Parent)
  End Sub

  Private Sub gbnSend_DoClick(sender As Object, e As EventArgs) Handles gbnSend.DoClick
    ' The clicked point gets the current letter. After Z (code 90) the counter reaches 91 and
    ' wraps back to A (65).
    Dim arg As GobanCtrl.ClickArg = DirectCast(e, GobanCtrl.ClickArg)
    gbnSend.SetLabel(arg.point.X, arg.point.Y, _Label)
    _Label += 1
    If _Label > Asc("Z"c) Then
      _Label = Asc("A"c)
    End If
    SendKifu()
  End Sub
  Private Sub frmInteractive_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    ' Ctrl+X clears all labels and restarts the lettering, but the sequence number keeps counting
    ' up.
    If e.Control AndAlso e.KeyCode = Keys.X Then
      _Label = Asc("A"c)
      gbnSend.ClearLabel()
      SendKifu()
    End If
  End Sub

  Private Sub gbnSend_DoLecture(sender As Object, e As EventArgs) Handles gbnSend.DoLecture
    SendKifu()
  End Sub

  Private Sub gbnReceive_KentoClick(sender As Object, e As EventArgs) Handles gbnReceive.KentoClick
    OpenKento(sender, _Parent)
  End Sub

  Private Sub gbnReceive_SubmitClick(sender As Object, e As EventArgs) Handles gbnReceive.SubmitClick
    ' Takes the student's returned board as the new teaching board and restarts the lecture from
    ' sequence 1.
    gbnSend.LoadKifu(gbnReceive.KifuObj.CloneSimple())
    BeginLecture()
  End Sub
  Private Sub SendLectureReq()
    Dim r As New TransDataGtp(_Student.BaseStream, True)
    r.SetFieldReceiver(_Op.Id)
    r.SetFieldSender(_Me.Id)
    r.SetFieldTmstmp()
    r.SetFieldType(DataType.GTP)
    r.SetLectureReq(True)
    DataSend(r)
  End Sub

  Private Sub tmLecture_Tick(sender As Object, e As EventArgs) Handles tmLecture.Tick
    ' One-shot: loads the pending file into gbnSend, starts the lecture, then disables itself.
    gbnSend.LoadKifu(_KifuFile, False)
    BeginLecture()
    tmLecture.Enabled = False
  End Sub
End Class
