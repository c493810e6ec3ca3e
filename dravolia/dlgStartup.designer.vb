<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStartup
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgStartup))
        Me.tmMoni = New System.Windows.Forms.Timer(Me.components)
        Me.fbdKifu = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lnkGuide = New System.Windows.Forms.LinkLabel()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnKifuBackup = New System.Windows.Forms.Button()
        Me.btnKifuRestore = New System.Windows.Forms.Button()
        Me.btnCopyDisp = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.txtStuID = New System.Windows.Forms.TextBox()
        Me.lblStuID = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmMoni
        '
        Me.tmMoni.Interval = 1000
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'picLogo
        '
        resources.ApplyResources(Me.picLogo, "picLogo")
        Me.picLogo.Image = My.Resources.Resources.Logo
        Me.picLogo.Name = "picLogo"
        Me.picLogo.TabStop = False
        '
        'lnkGuide
        '
        resources.ApplyResources(Me.lnkGuide, "lnkGuide")
        Me.lnkGuide.Name = "lnkGuide"
        Me.lnkGuide.TabStop = True
        '
        'cmbLanguage
        '
        resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Items.AddRange(New Object() {resources.GetString("cmbLanguage.Items"), resources.GetString("cmbLanguage.Items1"), resources.GetString("cmbLanguage.Items2"), resources.GetString("cmbLanguage.Items3")})
        Me.cmbLanguage.Name = "cmbLanguage"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnKifuBackup)
        Me.GroupBox1.Controls.Add(Me.btnKifuRestore)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnKifuBackup
        '
        resources.ApplyResources(Me.btnKifuBackup, "btnKifuBackup")
        Me.btnKifuBackup.BackColor = System.Drawing.Color.Gold
        Me.btnKifuBackup.ForeColor = System.Drawing.Color.Black
        Me.btnKifuBackup.Name = "btnKifuBackup"
        Me.btnKifuBackup.UseVisualStyleBackColor = False
        '
        'btnKifuRestore
        '
        resources.ApplyResources(Me.btnKifuRestore, "btnKifuRestore")
        Me.btnKifuRestore.BackColor = System.Drawing.Color.Gold
        Me.btnKifuRestore.ForeColor = System.Drawing.Color.Black
        Me.btnKifuRestore.Name = "btnKifuRestore"
        Me.btnKifuRestore.UseVisualStyleBackColor = False
        '
        'btnCopyDisp
        '
        resources.ApplyResources(Me.btnCopyDisp, "btnCopyDisp")
        Me.btnCopyDisp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCopyDisp.Name = "btnCopyDisp"
        Me.btnCopyDisp.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Name = "lblMsg"
        '
        'txtIP
        '
        Me.txtIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtIP, "txtIP")
        Me.txtIP.Name = "txtIP"
        '
        'lblIP
        '
        Me.lblIP.BackColor = System.Drawing.Color.Transparent
        Me.lblIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblIP, "lblIP")
        Me.lblIP.ForeColor = System.Drawing.Color.Black
        Me.lblIP.Name = "lblIP"
        '
        'txtStuID
        '
        Me.txtStuID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStuID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        resources.ApplyResources(Me.txtStuID, "txtStuID")
        Me.txtStuID.Name = "txtStuID"
        '
        'lblStuID
        '
        Me.lblStuID.BackColor = System.Drawing.Color.Transparent
        Me.lblStuID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblStuID, "lblStuID")
        Me.lblStuID.ForeColor = System.Drawing.Color.Black
        Me.lblStuID.Name = "lblStuID"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'dlgStartup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.lnkGuide)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCopyDisp)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.txtStuID)
        Me.Controls.Add(Me.lblStuID)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStartup"
        Me.ShowInTaskbar = False
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtStuID As System.Windows.Forms.TextBox
    Friend WithEvents lblStuID As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnCopyDisp As System.Windows.Forms.Button
    Friend WithEvents tmMoni As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKifuBackup As System.Windows.Forms.Button
    Friend WithEvents btnKifuRestore As System.Windows.Forms.Button
    Friend WithEvents fbdKifu As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lnkGuide As System.Windows.Forms.LinkLabel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
End Class
