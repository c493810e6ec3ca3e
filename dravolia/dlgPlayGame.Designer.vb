<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPlayGame
    Inherits dravolia.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgPlayGame))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Goban1 = New GobanCtrl.Goban()
        Me.tmCheckOwner = New System.Windows.Forms.Timer(Me.components)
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
        Me.Goban1.CalcAbility = True
        resources.ApplyResources(Me.Goban1, "Goban1")
        Me.Goban1.GenLabel = False
        Me.Goban1.IconMode = False
        Me.Goban1.InGame = False
        Me.Goban1.InLecture = False
        Me.Goban1.KifuPath = Nothing
        Me.Goban1.Mode = CType(0, GobanCtrl.Mode)
        Me.Goban1.MyName = Nothing
        Me.Goban1.Name = "Goban1"
        Me.Goban1.OpName = Nothing
        Me.Goban1.Passive = False
        Me.Goban1.RelatedGoban = Nothing
        Me.Goban1.SetMode = False
        Me.Goban1.ShowSubmit = True
        Me.Goban1.StoneNoFrom = 0
        Me.Goban1.Student = Nothing
        Me.Goban1.Teacher = Nothing
        '
        'tmCheckOwner
        '
        Me.tmCheckOwner.Enabled = True
        Me.tmCheckOwner.Interval = 1000
        '
        'dlgPlayGame
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Name = "dlgPlayGame"
        Me.ShowIcon = False
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Goban1 As GobanCtrl.Goban
    Friend WithEvents tmCheckOwner As System.Windows.Forms.Timer
End Class
