''' <summary>
''' Shows a kifu on a board in a dialog and lets the user stamp letter labels A to Z on clicked
''' points, optionally passing the result back to the owning student form. The constructor decides
''' whether a submit button appears, and Load applies that choice and clears the labels. Timer1
''' loads KifuFile once, then stops itself. Clicks place the next letter, and opening a file or
''' pressing Ctrl+X restarts the labels at A. Submit saves the board to a per-student temp file,
''' gives that path to the parent's kento form, and clicks the parent's btnQAGoban.
''' </summary>
Public Class dlgKifuRef
    Inherits frmBase
    Private _Parent As frmMainStu

    Public Property KifuFile() As String
        Get
            Return Me._KifuFile
        End Get
        Set(ByVal value As String)
            Me._KifuFile = value
        End Set
    End Property
    Private _KifuFile As String

    Private _Label As Integer
    Private _mtxBoard(19, 19) As Byte
    Private _ShowSubmit As Boolean

    Public Sub New(Optional ByVal par As frmMainStu = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _KifuFile = ""
        _ShowSubmit = False
        ' Submit is shown only when a parent is given and its btnQAGoban is visible; without a
        ' parent it stays hidden.
        If Not par Is Nothing Then
            If par.btnQAGoban.Visible Then
                _ShowSubmit = True
            End If
        End If
        _Parent = par
    End Sub

    Private Sub dlgKifuRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' 65 is Asc("A"), so the first label placed is A.
        _Label = 65
        Me.Goban1.ShowSubmit = _ShowSubmit
        Me.Goban1.ClearLabel()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The constructor sets KifuFile to an empty string, so nothing loads unless a path is
        ' assigned before the first tick; disabling the timer afterwards makes the load happen
        ' once.
        If Me.KifuFile.Length > 0 Then
            Me.Goban1.LoadKifu(Me.KifuFile, False)
        End If
        Timer1.Enabled = False
    End Sub

    Private Sub Goban1_KentoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Goban1.KentoClick
        OpenKento(sender, _Parent)
    End Sub

    Private Sub Goban1_DoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoClick
        Dim oArg As GobanCtrl.ClickArg = CType(e, GobanCtrl.ClickArg)

        Me.Goban1.SetLabel(oArg.point.X, oArg.point.Y, _Label)

        ' After Z (90) the counter wraps to A, so the 27th click reuses A.
        _Label += 1
        If _Label > Asc("Z") Then
            _Label = Asc("A")
        End If
    End Sub

    Private Sub Goban1_DoFileOpen(sender As Object, e As EventArgs) Handles Goban1.DoFileOpen
        _Label = 65
        Me.Goban1.ClearLabel()
    End Sub

    Private Sub dlgKifuRef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.X Then
            _Label = 65
            Me.Goban1.ClearLabel()
        End If
    End Sub

    Private Sub Goban1_SubmitClick(sender As Object, e As EventArgs) Handles Goban1.SubmitClick
        ' Both the parent and its FrmKento must exist, otherwise the click does nothing.
        If Not _Parent Is Nothing AndAlso Not _Parent.FrmKento Is Nothing Then
            Dim fnKifu As String = Util.GetTempLectureQAKifuFile(Me._Parent.m_Student.Id)
            ' Saving first means the file exists when the btnQAGoban handler triggered below runs.
            Me.Goban1.SaveKifu(fnKifu)
            _Parent.FrmKento.KifuFile = fnKifu
            _Parent.btnQAGoban.PerformClick()
        End If
    End Sub
End Class
