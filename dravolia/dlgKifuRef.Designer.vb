<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgKifuRef
    Inherits dravolia.frmBase

    'フォームをオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgKifuRef))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Goban1 = New GobanCtrl.Goban()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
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
        Me.Goban1.CalcAbility = True
        resources.ApplyResources(Me.Goban1, "Goban1")
        Me.Goban1.GenLabel = True
        Me.Goban1.IconMode = False
        Me.Goban1.InGame = False
        Me.Goban1.InLecture = False
        Me.Goban1.KifuPath = Nothing
        Me.Goban1.Mode = GobanCtrl.Mode.Normal
        Me.Goban1.MyName = Nothing
        Me.Goban1.Name = "Goban1"
        Me.Goban1.OpName = Nothing
        Me.Goban1.Passive = False
        Me.Goban1.RelatedGoban = Nothing
        Me.Goban1.SetMode = False
        Me.Goban1.ShowSubmit = False
        Me.Goban1.StoneNoFrom = CType(0, Short)
        Me.Goban1.Student = Nothing
        Me.Goban1.Teacher = Nothing
        '
        'dlgKifuRef
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "dlgKifuRef"
        Me.ShowIcon = False
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Goban1 As GobanCtrl.Goban
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
