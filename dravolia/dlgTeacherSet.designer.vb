<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTeacherSet
    Inherits System.Windows.Forms.Form

    'Form는 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgTeacherSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblEncode = New System.Windows.Forms.Label()
        Me.cmbEncode = New System.Windows.Forms.ComboBox()
        Me.btnGobanSet = New System.Windows.Forms.Button()
        Me.lblAudio = New System.Windows.Forms.Label()
        Me.cmbAudio = New System.Windows.Forms.ComboBox()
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
        'lblAudio
        '
        resources.ApplyResources(Me.lblAudio, "lblAudio")
        Me.lblAudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAudio.Name = "lblAudio"
        '
        'cmbAudio
        '
        resources.ApplyResources(Me.cmbAudio, "cmbAudio")
        Me.cmbAudio.BackColor = System.Drawing.Color.White
        Me.cmbAudio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAudio.FormattingEnabled = True
        Me.cmbAudio.Name = "cmbAudio"
        '
        'dlgTeacherSet
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblAudio)
        Me.Controls.Add(Me.cmbAudio)
        Me.Controls.Add(Me.btnGobanSet)
        Me.Controls.Add(Me.lblEncode)
        Me.Controls.Add(Me.cmbEncode)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTeacherSet"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblEncode As System.Windows.Forms.Label
    Friend WithEvents cmbEncode As System.Windows.Forms.ComboBox
    Friend WithEvents btnGobanSet As System.Windows.Forms.Button
    Friend WithEvents lblAudio As System.Windows.Forms.Label
    Friend WithEvents cmbAudio As System.Windows.Forms.ComboBox

End Class
