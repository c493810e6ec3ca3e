<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStudentSet
    Inherits System.Windows.Forms.Form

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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgStudentSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkVideoSender = New System.Windows.Forms.CheckBox()
        Me.lblEncode = New System.Windows.Forms.Label()
        Me.cmbEncode = New System.Windows.Forms.ComboBox()
        Me.btnGobanSet = New System.Windows.Forms.Button()
        Me.chkVideoReceiver = New System.Windows.Forms.CheckBox()
        Me.cmbAudio = New System.Windows.Forms.ComboBox()
        Me.lblAudio = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'chkVideoSender
        '
        resources.ApplyResources(Me.chkVideoSender, "chkVideoSender")
        Me.chkVideoSender.Name = "chkVideoSender"
        Me.chkVideoSender.UseVisualStyleBackColor = True
        '
        'lblEncode
        '
        resources.ApplyResources(Me.lblEncode, "lblEncode")
        Me.lblEncode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEncode.Name = "lblEncode"
        '
        'cmbEncode
        '
        resources.ApplyResources(Me.cmbEncode, "cmbEncode")
        Me.cmbEncode.BackColor = System.Drawing.Color.White
        Me.cmbEncode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEncode.FormattingEnabled = True
        Me.cmbEncode.Name = "cmbEncode"
        '
        'btnGobanSet
        '
        resources.ApplyResources(Me.btnGobanSet, "btnGobanSet")
        Me.btnGobanSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnGobanSet.Name = "btnGobanSet"
        Me.btnGobanSet.UseVisualStyleBackColor = False
        '
        'chkVideoReceiver
        '
        resources.ApplyResources(Me.chkVideoReceiver, "chkVideoReceiver")
        Me.chkVideoReceiver.Name = "chkVideoReceiver"
        Me.chkVideoReceiver.UseVisualStyleBackColor = True
        '
        'cmbAudio
        '
        resources.ApplyResources(Me.cmbAudio, "cmbAudio")
        Me.cmbAudio.BackColor = System.Drawing.Color.White
        Me.cmbAudio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAudio.FormattingEnabled = True
        Me.cmbAudio.Name = "cmbAudio"
        '
        'lblAudio
        '
        resources.ApplyResources(Me.lblAudio, "lblAudio")
        Me.lblAudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAudio.Name = "lblAudio"
        '
        'dlgStudentSet
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblAudio)
        Me.Controls.Add(Me.cmbAudio)
        Me.Controls.Add(Me.chkVideoReceiver)
        Me.Controls.Add(Me.btnGobanSet)
        Me.Controls.Add(Me.lblEncode)
        Me.Controls.Add(Me.cmbEncode)
        Me.Controls.Add(Me.chkVideoSender)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStudentSet"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkVideoSender As System.Windows.Forms.CheckBox
    Friend WithEvents lblEncode As System.Windows.Forms.Label
    Friend WithEvents cmbEncode As System.Windows.Forms.ComboBox
    Friend WithEvents btnGobanSet As System.Windows.Forms.Button
    Friend WithEvents chkVideoReceiver As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAudio As System.Windows.Forms.ComboBox
    Friend WithEvents lblAudio As System.Windows.Forms.Label
End Class
