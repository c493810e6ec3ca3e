<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLecture
    Inherits dravolia.frmBase

    'フォームをオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgLecture))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Goban1 = New GobanCtrl.Goban()
        Me.tmSyncCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmLecture = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Goban1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Goban1
        '
        Me.Goban1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Goban1.CalcAbility = False
        resources.ApplyResources(Me.Goban1, "Goban1")
        Me.Goban1.GenLabel = True
        Me.Goban1.IconMode = False
        Me.Goban1.InGame = False
        Me.Goban1.InLecture = True
        Me.Goban1.KifuPath = Nothing
        Me.Goban1.Mode = GobanCtrl.Mode.Lecture
        Me.Goban1.MyName = Nothing
        Me.Goban1.Name = "Goban1"
        Me.Goban1.OpName = Nothing
        Me.Goban1.Passive = False
        Me.Goban1.RelatedGoban = Nothing
        Me.Goban1.SetMode = False
        Me.Goban1.StoneNoFrom = CType(0, Short)
        Me.Goban1.Student = Nothing
        Me.Goban1.Teacher = Nothing
        '
        'tmSyncCheck
        '
        Me.tmSyncCheck.Enabled = True
        Me.tmSyncCheck.Interval = 2000
        '
        'tmLecture
        '
        Me.tmLecture.Interval = 200
        '
        'dlgLecture
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "dlgLecture"
        Me.ShowIcon = False
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Goban1 As GobanCtrl.Goban
    Friend WithEvents tmSyncCheck As System.Windows.Forms.Timer
    Friend WithEvents tmLecture As System.Windows.Forms.Timer

End Class
