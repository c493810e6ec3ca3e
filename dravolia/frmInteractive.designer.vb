<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInteractive
  Inherits dravolia.frmBase

  'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Windows フォーム デザイナで必要です。
  Private components As System.ComponentModel.IContainer

  'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
  'Windows フォーム デザイナを使用して変更できます。  
  'コード エディタを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInteractive))
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.gbnReceive = New GobanCtrl.Goban()
    Me.gbnSend = New GobanCtrl.Goban()
    Me.tmSyncCheck = New System.Windows.Forms.Timer(Me.components)
    Me.tmLectureReq = New System.Windows.Forms.Timer(Me.components)
    Me.tmLecture = New System.Windows.Forms.Timer(Me.components)
    Me.Panel1.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.Panel1.Controls.Add(Me.btnCancel)
    resources.ApplyResources(Me.Panel1, "Panel1")
    Me.Panel1.Name = "Panel1"
    '
    'btnCancel
    '
    resources.ApplyResources(Me.btnCancel, "btnCancel")
    Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'TableLayoutPanel1
    '
    resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
    Me.TableLayoutPanel1.Controls.Add(Me.gbnReceive, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.gbnSend, 1, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    '
    'gbnReceive
    '
    Me.gbnReceive.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.gbnReceive.CalcAbility = False
    resources.ApplyResources(Me.gbnReceive, "gbnReceive")
    Me.gbnReceive.GenLabel = False
    Me.gbnReceive.IconMode = False
    Me.gbnReceive.InGame = False
    Me.gbnReceive.InLecture = False
    Me.gbnReceive.KifuPath = Nothing
    Me.gbnReceive.Mode = CType(1, GobanCtrl.Mode)
    Me.gbnReceive.MyName = Nothing
    Me.gbnReceive.Name = "gbnReceive"
    Me.gbnReceive.OpName = Nothing
    Me.gbnReceive.Passive = True
    Me.gbnReceive.RelatedGoban = Nothing
    Me.gbnReceive.SetMode = False
    Me.gbnReceive.ShowSubmit = True
    Me.gbnReceive.StoneNoFrom = 0
    Me.gbnReceive.Student = Nothing
    Me.gbnReceive.Teacher = Nothing
    '
    'gbnSend
    '
    Me.gbnSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.gbnSend.CalcAbility = False
    resources.ApplyResources(Me.gbnSend, "gbnSend")
    Me.gbnSend.GenLabel = True
    Me.gbnSend.IconMode = False
    Me.gbnSend.InGame = False
    Me.gbnSend.InLecture = True
    Me.gbnSend.KifuPath = Nothing
    Me.gbnSend.Mode = CType(1, GobanCtrl.Mode)
    Me.gbnSend.MyName = Nothing
    Me.gbnSend.Name = "gbnSend"
    Me.gbnSend.OpName = Nothing
    Me.gbnSend.Passive = False
    Me.gbnSend.RelatedGoban = Nothing
    Me.gbnSend.SetMode = False
    Me.gbnSend.ShowSubmit = False
    Me.gbnSend.StoneNoFrom = 0
    Me.gbnSend.Student = Nothing
    Me.gbnSend.Teacher = Nothing
    '
    'tmSyncCheck
    '
    Me.tmSyncCheck.Enabled = True
    Me.tmSyncCheck.Interval = 2000
    '
    'tmLectureReq
    '
    Me.tmLectureReq.Enabled = True
    Me.tmLectureReq.Interval = 4000
    '
    'tmLecture
    '
    Me.tmLecture.Interval = 200
    '
    'frmInteractive
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Controls.Add(Me.Panel1)
    Me.KeyPreview = True
    Me.Name = "frmInteractive"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
    Me.Panel1.ResumeLayout(False)
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents gbnReceive As GobanCtrl.Goban
  Friend WithEvents gbnSend As GobanCtrl.Goban
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents tmSyncCheck As System.Windows.Forms.Timer
  Friend WithEvents tmLectureReq As System.Windows.Forms.Timer
  Friend WithEvents tmLecture As System.Windows.Forms.Timer
End Class
