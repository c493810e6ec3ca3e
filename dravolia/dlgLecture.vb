' Runs the teacher side of a lecture by broadcasting the board position and its labels to every
' student in Students. BeginLecture starts a session with a fresh timestamp code, resets the
' sequence number and labels, and sends the first position. Each later change (a label click,
' DoLecture, Ctrl+X) goes through SendKifu, which bumps _SeqNo and sends the kifu and label
' strings to each online student who is in a lecture. Assigning KifuFile enables tmLecture, whose
' tick loads the file and then begins the lecture. tmSyncCheck keeps students in step, and closing
' the form sends an end notice; Students and Teacher must be set before these run.
Imports dravolia.common
Imports dravolia.data.model

Public Class dlgLecture
    Inherits frmBase

    Public Property Students() As System.Collections.Generic.List(Of InfoUser)
        Get
            Return Me._lstStudent
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of InfoUser))
            Me._lstStudent = value
        End Set
    End Property
    Private _lstStudent As System.Collections.Generic.List(Of InfoUser)

    Public Property Teacher() As InfoUser
        Get
            Return _Teacher
        End Get
        Set(ByVal value As InfoUser)
            _Teacher = value
        End Set
    End Property
    Private _Teacher As InfoUser

    Public Property KifuFile() As String
        Get
            Return Me._KifuFile
        End Get
        Set(ByVal value As String)
            ' Enabling the timer here delays the load to tmLecture_Tick and makes Load skip its
            ' own BeginLecture, so assigning before showing the form avoids broadcasting an empty
            ' board first.
            Me.tmLecture.Enabled = True
            Me._KifuFile = value
        End Set
    End Property
    Private _KifuFile As String

    Private _SymbleCode As String
    Private _SeqNo As Int64
    Private _Label As Integer
    Private _mtxBoard(19, 19) As Byte

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Every online student gets the end notice on close, whether or not their Lecture flag is set.
    ''' </summary>
    Private Sub dlgLecture_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        EndLecture()
    End Sub

    Private Sub dlgKifuRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A running timer means KifuFile was assigned, and tmLecture_Tick will start the lecture
        ' after loading it.
        If Me.tmLecture.Enabled = False Then
            BeginLecture()
        End If
    End Sub

    ''' <summary>
    ''' Opening a file starts a new session: new code, _SeqNo back to 0 and labels cleared before
    ''' the first send.
    ''' </summary>
    Private Sub Goban1_DoFileOpen(ByVal sender As Object, ByVal e As System.EventArgs) Handles Goban1.DoFileOpen
        Me.BeginLecture()
    End Sub

    Private Sub Goban1_KentoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Goban1.KentoClick
        OpenKento(sender, Nothing)
    End Sub

    ''' <summary>
    ''' 生徒への送信に必要な各情報（kifu、label、seqno、sybmle）を初期化する
    ''' </summary>
    Private Sub BeginLecture()
        ' 生徒への送信に必要な各情報を初期化
        _SeqNo = 0
        _Label = Asc("A")
        Me.Goban1.ClearLabel()
        ' A new timestamp identifies this lecture session; each position sent carries it.
        _SymbleCode = TimeUtil.getTimeStampLog()

        ' 1局面目を送信
        Me.SendKifu()
    End Sub

    ''' <summary>
    ''' 現在の表示されている局面情報を取得
    ''' </summary>
    Public Function GetNowKifu() As String
        Dim kf As New GobanCtrl.KifuFile
        kf.KifuObj = Goban1.KifuObj.CloneSimple

        Return kf.ToString()
    End Function

    ''' <summary>
    ''' 現在の表示されているラベル情報を取得
    ''' </summary>
    Public Function GetNowLabel() As String
        ' ラベル情報を取得
        Dim lstNos As New System.Collections.Generic.List(Of Byte)()
        Dim lstPos As New System.Collections.Generic.List(Of System.Drawing.Point)()
        Goban1.GetLabels(lstNos, lstPos)
        ' ラベル情報を１つの文字列に変換
        Dim str As String = String.Empty
        ' Each label becomes five characters: two-digit X, two-digit Y, then the label letter, so
        ' B at (3,15) gives "0315B"; with no labels the result is an empty string.
        For i As Integer = 0 To lstPos.Count - 1
            str &= lstPos(i).X.ToString("D2")
            str &= lstPos(i).Y.ToString("D2")
            str &= Chr(lstNos(i))
        Next

        Return str
    End Function

    ''' <summary>
    ''' 生徒待機中のリストにある生徒に、講義開始データを送信する
    ''' </summary>
    Public Sub BeginLecture(ByVal s As InfoUser, ByVal kifu As String, ByVal label As String)
        ' 対象オンライン中、かつ、講義中(待機中)の生徒に対してのみ送信
        If s.IsOnline() And s.Lecture Then
            ' 生徒へ送信
            Dim dt As New TransDataGtp(s.BaseStream, True)
            dt.SetFieldReceiver(s.Id)
            dt.SetFieldSender(Me._Teacher.Id)
            dt.SetFieldTmstmp()
            dt.SetFieldType(DataType.GTP)
            ' The session code and current _SeqNo go with every position, along with
            ' Goban1.StoneNoFrom.
            dt.SetLecture(_SymbleCode, _SeqNo, Goban1.StoneNoFrom, label, kifu, False)
            Me.DataSend(dt)
        End If
    End Sub

    ''' <summary>
    ''' 生徒待機中のリストにある生徒に、講義終了データを送信する
    ''' </summary>
    Private Sub EndLecture()
        ' 生徒待機中のリストから生徒を１人ずつ取得
        For Each s As InfoUser In Me._lstStudent
            ' 生徒へ送信
            Me.EndLecture(s)
        Next
    End Sub

    Private Sub EndLecture(ByVal s As InfoUser)
        ' オンライン中の生徒に対してのみ送信
        If s.IsOnline() Then
            ' 生徒へ送信
            Dim dt As New TransDataGtp(s.BaseStream, True)
            dt.SetFieldReceiver(s.Id)
            dt.SetFieldSender(Me._Teacher.Id)
            dt.SetFieldTmstmp()
            dt.SetFieldType(DataType.GTP)
            dt.SetLectureEnd()
            Me.DataSend(dt)
        End If

    End Sub

    Private Sub SendKifu()
        ' Incremented before sending, so the first position after BeginLecture goes out with
        ' _SeqNo 1.
        _SeqNo += 1

        Dim wkifu As String = Me.GetNowKifu()
        Dim wlabel As String = Me.GetNowLabel()

        For Each s As InfoUser In Me._lstStudent
            Me.BeginLecture(s, wkifu, wlabel)
        Next
    End Sub

    Private Sub tmSyncCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmSyncCheck.Tick
        ' On each tick every online student gets one message, a sync if Lecture is set and an end
        ' notice otherwise; offline students are skipped.
        For Each s As InfoUser In Me._lstStudent

            '対象オンラインの生徒に対してのみ送信
            If s.IsOnline() Then
                ' 生徒へ送信
                If s.Lecture Then
                    Dim dt As New TransDataGtp(s.BaseStream, True)
                    dt.SetFieldReceiver(s.Id)
                    dt.SetFieldSender(Me._Teacher.Id)
                    dt.SetFieldTmstmp()
                    dt.SetFieldType(DataType.GTP)
                    dt.SetLectureSync(0)
                    Me.DataSend(dt)
                Else
                    Dim dt As New TransDataGtp(s.BaseStream, True)
                    dt.SetFieldReceiver(s.Id)
                    dt.SetFieldSender(Me._Teacher.Id)
                    dt.SetFieldTmstmp()
                    dt.SetFieldType(DataType.GTP)
                    dt.SetLectureEnd()
                    Me.DataSend(dt)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' 講義開始のためのTimer
    ''' </summary>
    Private Sub tmLecture_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmLecture.Tick
        ' Loading before BeginLecture makes the first broadcast position the loaded record;
        ' disabling afterwards runs this once per KifuFile assignment.
        Goban1.LoadKifu(_KifuFile, False)
        BeginLecture()
        Me.tmLecture.Enabled = False
    End Sub


    Private Sub Goban1_DoLecture(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoLecture
        SendKifu()
    End Sub

    Private Sub Goban1_DoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoClick
        Dim oArg As GobanCtrl.ClickArg = CType(e, GobanCtrl.ClickArg)
        Me.Goban1.SetLabel(oArg.point.X, oArg.point.Y, _Label)

        ' Wraps from Z back to A, and each click then broadcasts the updated labels.
        _Label += 1
        If _Label > Asc("Z") Then
            _Label = Asc("A")
        End If

        SendKifu()
    End Sub

    Private Sub dlgLecture_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.X Then
            ' Ctrl+X clears the labels and broadcasts the unlabeled position, which still advances
            ' _SeqNo.
            _Label = Asc("A")
            Me.Goban1.ClearLabel()
            SendKifu()
        End If
    End Sub
End Class
