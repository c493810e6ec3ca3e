' Hosts a second Go board that mirrors an owner board and relays what happens on it to a student
' over the network. LoadGoban links the two boards and fills this one from the owner's record.
' Move, move-back and game-over events from this board become GTP messages from the teacher to the
' student, sent on the student's stream. A timer closes the form once the owner board is gone.
Imports GobanCtrl
Imports WinsockCtrl
Imports dravolia.data.model

Public Class dlgPlayGame
    Inherits frmBase
    Private _OwnerGoban As GobanCtrl.Goban
    Sub New()
        InitializeComponent()
    End Sub

    Private Sub dlgPlayGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Must run before any board event arrives, because every handler reads _OwnerGoban. Each
    ''' board's RelatedGoban is set to the other, so each can reach its partner.
    ''' </summary>
    Sub LoadGoban(ByVal gb As GobanCtrl.Goban)
        _OwnerGoban = gb
        Me.Goban1.InGame = gb.InGame
        Me.Goban1.OpName = _OwnerGoban.OpName
        Me.Goban1.MyName = _OwnerGoban.MyName
        Me.Goban1.RelatedGoban = _OwnerGoban
        _OwnerGoban.RelatedGoban = Me.Goban1
        ' This board loads a Clone of the owner's kifu object rather than the owner's object
        ' itself.
        Me.Goban1.LoadKifu(gb.KifuObj.Clone)
        Me.Goban1.Refresh()
    End Sub

    Private Sub Goban1_KentoClick(sender As Object, e As System.EventArgs) Handles Goban1.KentoClick
        OpenKento(sender, Nothing)
    End Sub

    Private Sub Goban1_DoGameOver(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoGameOver
        ' Once the owner board is disposed, nothing is sent and nothing is changed on it.
        If _OwnerGoban.IsDisposed Then Exit Sub
        Dim gameOverArg As GameOverArg = CType(e, GameOverArg)
        Dim stu = CType(_OwnerGoban.Student, InfoUser)
        Dim tea = CType(_OwnerGoban.Teacher, InfoUser)

        ' Each handler builds its message in the same order: receiver is the student, sender is
        ' the teacher, then a timestamp, the GTP type and finally the payload before DataSend.
        Dim trans As New TransDataGtp(stu.BaseStream, True)
        trans.SetFieldReceiver(stu.Id)
        trans.SetFieldSender(tea.Id)
        trans.SetFieldTmstmp()
        trans.SetFieldType(DataType.GTP)
        trans.SetGameOver(gameOverArg.Type, gameOverArg.Result, gameOverArg.ListClicked)
        DataSend(trans)

        ' Only RS also ends the game on the owner board; other types are only sent to the
        ' student.
        If gameOverArg.Type = Over.RS Then
            _OwnerGoban.GTP_GameOver(gameOverArg.Result)
        End If
    End Sub

    Private Sub Goban1_DoMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoMove
        If _OwnerGoban.IsDisposed Then Exit Sub
        Dim moveArg As MoveArg = CType(e, MoveArg)
        ' The move is played on the owner board first, then sent to the student with its step
        ' number.
        _OwnerGoban.GTP_Move(moveArg.CurrentStone)

        Dim stu = CType(_OwnerGoban.Student, InfoUser)
        Dim tea = CType(_OwnerGoban.Teacher, InfoUser)

        Dim trans As New TransDataGtp(stu.BaseStream, True)
        trans.SetFieldReceiver(stu.Id)
        trans.SetFieldSender(tea.Id)
        trans.SetFieldTmstmp()
        trans.SetFieldType(DataType.GTP)
        trans.SetMove(moveArg.CurrentStep, moveArg.CurrentStone)
        DataSend(trans)
    End Sub

    Private Sub Goban1_DoMoveBack(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoMoveBack
        If _OwnerGoban.IsDisposed Then Exit Sub
        Dim moveArg As MoveArg = CType(e, MoveArg)


        Dim stu = CType(_OwnerGoban.Student, InfoUser)
        Dim tea = CType(_OwnerGoban.Teacher, InfoUser)

        Dim trans As New TransDataGtp(stu.BaseStream, True)
        trans.SetFieldReceiver(stu.Id)
        trans.SetFieldSender(tea.Id)
        trans.SetFieldTmstmp()
        trans.SetFieldType(DataType.GTP)
        ' Only a request carrying the step number goes out; the owner board is left unchanged
        ' here.
        trans.SetMoveBackReq(moveArg.CurrentStep)
        DataSend(trans)
    End Sub


    ''' <summary>
    ''' Returns Nothing when the owner is unset or disposed.
    ''' </summary>
    Private Function GetRelatedGoban() As GobanCtrl.Goban
        Dim gb As GobanCtrl.Goban = Nothing
        If _OwnerGoban IsNot Nothing AndAlso _OwnerGoban.IsDisposed = False Then
            gb = _OwnerGoban
        End If
        Return gb
    End Function

    ''' <summary>
    ''' Polls the owner so this form does not outlive it.
    ''' </summary>
    Private Sub tmCheckOwner_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmCheckOwner.Tick
        If GetRelatedGoban() Is Nothing Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the student's Kento flag and brings up the student's Kento form with the owner's kifu
    ''' path, restoring it first if it is minimized.
    ''' </summary>
    Private Sub Goban1_SubmitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.SubmitClick
        Dim stu As InfoUser = CType(Me._OwnerGoban.Student, InfoUser)
        stu.Kento = False

        Dim frm As frmInteractive = stu.KentoGoban

        frm.KifuFile = _OwnerGoban.KifuPath
        frm.Show()
        If frm.WindowState = FormWindowState.Minimized Then frm.WindowState = FormWindowState.Normal
        frm.TopLevel = True
        frm.Activate()

    End Sub
End Class
