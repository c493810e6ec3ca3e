<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgKyokuset
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgKyokuset))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtKyokuName = New System.Windows.Forms.TextBox()
        Me.lblKyokuName = New System.Windows.Forms.Label()
        Me.txtPlayerOp = New System.Windows.Forms.TextBox()
        Me.txtPlayerMe = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optWhite = New System.Windows.Forms.RadioButton()
        Me.optBlack = New System.Windows.Forms.RadioButton()
        Me.lblPlayerMe = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblHandicap = New System.Windows.Forms.Label()
        Me.grpTime = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMin = New System.Windows.Forms.ComboBox()
        Me.cmbHour = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtCntPerStep = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblPlayerOp = New System.Windows.Forms.Label()
        Me.cmbKomi = New System.Windows.Forms.ComboBox()
        Me.cmbHandicap = New System.Windows.Forms.ComboBox()
        Me.chkTime = New System.Windows.Forms.CheckBox()
        Me.lblGobanSize = New System.Windows.Forms.Label()
        Me.cmbGobanSize = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpTime.SuspendLayout()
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
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.txtKyokuName)
        Me.GroupBox1.Controls.Add(Me.lblKyokuName)
        Me.GroupBox1.Controls.Add(Me.txtPlayerOp)
        Me.GroupBox1.Controls.Add(Me.txtPlayerMe)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.lblPlayerMe)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblHandicap)
        Me.GroupBox1.Controls.Add(Me.grpTime)
        Me.GroupBox1.Controls.Add(Me.lblPlayerOp)
        Me.GroupBox1.Controls.Add(Me.cmbKomi)
        Me.GroupBox1.Controls.Add(Me.cmbHandicap)
        Me.GroupBox1.Controls.Add(Me.chkTime)
        Me.GroupBox1.Controls.Add(Me.lblGobanSize)
        Me.GroupBox1.Controls.Add(Me.cmbGobanSize)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtKyokuName
        '
        resources.ApplyResources(Me.txtKyokuName, "txtKyokuName")
        Me.txtKyokuName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKyokuName.Name = "txtKyokuName"
        '
        'lblKyokuName
        '
        resources.ApplyResources(Me.lblKyokuName, "lblKyokuName")
        Me.lblKyokuName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKyokuName.Name = "lblKyokuName"
        '
        'txtPlayerOp
        '
        resources.ApplyResources(Me.txtPlayerOp, "txtPlayerOp")
        Me.txtPlayerOp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPlayerOp.Name = "txtPlayerOp"
        '
        'txtPlayerMe
        '
        resources.ApplyResources(Me.txtPlayerMe, "txtPlayerMe")
        Me.txtPlayerMe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPlayerMe.Name = "txtPlayerMe"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.optWhite)
        Me.Panel1.Controls.Add(Me.optBlack)
        Me.Panel1.Name = "Panel1"
        '
        'optWhite
        '
        resources.ApplyResources(Me.optWhite, "optWhite")
        Me.optWhite.Checked = True
        Me.optWhite.Name = "optWhite"
        Me.optWhite.TabStop = True
        Me.optWhite.UseVisualStyleBackColor = True
        '
        'optBlack
        '
        resources.ApplyResources(Me.optBlack, "optBlack")
        Me.optBlack.Name = "optBlack"
        Me.optBlack.UseVisualStyleBackColor = True
        '
        'lblPlayerMe
        '
        resources.ApplyResources(Me.lblPlayerMe, "lblPlayerMe")
        Me.lblPlayerMe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlayerMe.Name = "lblPlayerMe"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Name = "Label2"
        '
        'lblHandicap
        '
        resources.ApplyResources(Me.lblHandicap, "lblHandicap")
        Me.lblHandicap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHandicap.Name = "lblHandicap"
        '
        'grpTime
        '
        resources.ApplyResources(Me.grpTime, "grpTime")
        Me.grpTime.Controls.Add(Me.Label1)
        Me.grpTime.Controls.Add(Me.cmbMin)
        Me.grpTime.Controls.Add(Me.cmbHour)
        Me.grpTime.Controls.Add(Me.Label21)
        Me.grpTime.Controls.Add(Me.txtCntPerStep)
        Me.grpTime.Controls.Add(Me.Label20)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbMin
        '
        resources.ApplyResources(Me.cmbMin, "cmbMin")
        Me.cmbMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMin.FormattingEnabled = True
        Me.cmbMin.Items.AddRange(New Object() {resources.GetString("cmbMin.Items"), resources.GetString("cmbMin.Items1"), resources.GetString("cmbMin.Items2"), resources.GetString("cmbMin.Items3"), resources.GetString("cmbMin.Items4"), resources.GetString("cmbMin.Items5"), resources.GetString("cmbMin.Items6"), resources.GetString("cmbMin.Items7"), resources.GetString("cmbMin.Items8"), resources.GetString("cmbMin.Items9"), resources.GetString("cmbMin.Items10"), resources.GetString("cmbMin.Items11"), resources.GetString("cmbMin.Items12"), resources.GetString("cmbMin.Items13"), resources.GetString("cmbMin.Items14"), resources.GetString("cmbMin.Items15"), resources.GetString("cmbMin.Items16"), resources.GetString("cmbMin.Items17"), resources.GetString("cmbMin.Items18"), resources.GetString("cmbMin.Items19"), resources.GetString("cmbMin.Items20"), resources.GetString("cmbMin.Items21"), resources.GetString("cmbMin.Items22"), resources.GetString("cmbMin.Items23"), resources.GetString("cmbMin.Items24"), resources.GetString("cmbMin.Items25"), resources.GetString("cmbMin.Items26"), resources.GetString("cmbMin.Items27"), resources.GetString("cmbMin.Items28"), resources.GetString("cmbMin.Items29"), resources.GetString("cmbMin.Items30"), resources.GetString("cmbMin.Items31"), resources.GetString("cmbMin.Items32"), resources.GetString("cmbMin.Items33"), resources.GetString("cmbMin.Items34"), resources.GetString("cmbMin.Items35"), resources.GetString("cmbMin.Items36"), resources.GetString("cmbMin.Items37"), resources.GetString("cmbMin.Items38"), resources.GetString("cmbMin.Items39"), resources.GetString("cmbMin.Items40"), resources.GetString("cmbMin.Items41"), resources.GetString("cmbMin.Items42"), resources.GetString("cmbMin.Items43"), resources.GetString("cmbMin.Items44"), resources.GetString("cmbMin.Items45"), resources.GetString("cmbMin.Items46"), resources.GetString("cmbMin.Items47"), resources.GetString("cmbMin.Items48"), resources.GetString("cmbMin.Items49"), resources.GetString("cmbMin.Items50"), resources.GetString("cmbMin.Items51"), resources.GetString("cmbMin.Items52"), resources.GetString("cmbMin.Items53"), resources.GetString("cmbMin.Items54"), resources.GetString("cmbMin.Items55"), resources.GetString("cmbMin.Items56"), resources.GetString("cmbMin.Items57"), resources.GetString("cmbMin.Items58"), resources.GetString("cmbMin.Items59")})
        Me.cmbMin.Name = "cmbMin"
        '
        'cmbHour
        '
        resources.ApplyResources(Me.cmbHour, "cmbHour")
        Me.cmbHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHour.FormattingEnabled = True
        Me.cmbHour.Items.AddRange(New Object() {resources.GetString("cmbHour.Items"), resources.GetString("cmbHour.Items1"), resources.GetString("cmbHour.Items2"), resources.GetString("cmbHour.Items3")})
        Me.cmbHour.Name = "cmbHour"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'txtCntPerStep
        '
        resources.ApplyResources(Me.txtCntPerStep, "txtCntPerStep")
        Me.txtCntPerStep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCntPerStep.Name = "txtCntPerStep"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'lblPlayerOp
        '
        resources.ApplyResources(Me.lblPlayerOp, "lblPlayerOp")
        Me.lblPlayerOp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlayerOp.Name = "lblPlayerOp"
        '
        'cmbKomi
        '
        resources.ApplyResources(Me.cmbKomi, "cmbKomi")
        Me.cmbKomi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKomi.FormattingEnabled = True
        Me.cmbKomi.Items.AddRange(New Object() {resources.GetString("cmbKomi.Items"), resources.GetString("cmbKomi.Items1"), resources.GetString("cmbKomi.Items2"), resources.GetString("cmbKomi.Items3"), resources.GetString("cmbKomi.Items4"), resources.GetString("cmbKomi.Items5"), resources.GetString("cmbKomi.Items6"), resources.GetString("cmbKomi.Items7"), resources.GetString("cmbKomi.Items8"), resources.GetString("cmbKomi.Items9"), resources.GetString("cmbKomi.Items10"), resources.GetString("cmbKomi.Items11"), resources.GetString("cmbKomi.Items12"), resources.GetString("cmbKomi.Items13"), resources.GetString("cmbKomi.Items14"), resources.GetString("cmbKomi.Items15")})
        Me.cmbKomi.Name = "cmbKomi"
        '
        'cmbHandicap
        '
        resources.ApplyResources(Me.cmbHandicap, "cmbHandicap")
        Me.cmbHandicap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandicap.FormattingEnabled = True
        Me.cmbHandicap.Items.AddRange(New Object() {resources.GetString("cmbHandicap.Items"), resources.GetString("cmbHandicap.Items1"), resources.GetString("cmbHandicap.Items2"), resources.GetString("cmbHandicap.Items3"), resources.GetString("cmbHandicap.Items4"), resources.GetString("cmbHandicap.Items5"), resources.GetString("cmbHandicap.Items6"), resources.GetString("cmbHandicap.Items7"), resources.GetString("cmbHandicap.Items8")})
        Me.cmbHandicap.Name = "cmbHandicap"
        '
        'chkTime
        '
        resources.ApplyResources(Me.chkTime, "chkTime")
        Me.chkTime.Name = "chkTime"
        Me.chkTime.UseVisualStyleBackColor = True
        '
        'lblGobanSize
        '
        resources.ApplyResources(Me.lblGobanSize, "lblGobanSize")
        Me.lblGobanSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGobanSize.Name = "lblGobanSize"
        '
        'cmbGobanSize
        '
        resources.ApplyResources(Me.cmbGobanSize, "cmbGobanSize")
        Me.cmbGobanSize.BackColor = System.Drawing.Color.White
        Me.cmbGobanSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGobanSize.FormattingEnabled = True
        Me.cmbGobanSize.Items.AddRange(New Object() {resources.GetString("cmbGobanSize.Items"), resources.GetString("cmbGobanSize.Items1"), resources.GetString("cmbGobanSize.Items2")})
        Me.cmbGobanSize.Name = "cmbGobanSize"
        '
        'dlgKyokuset
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgKyokuset"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGobanSize As System.Windows.Forms.Label
    Friend WithEvents cmbGobanSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblHandicap As System.Windows.Forms.Label
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMin As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCntPerStep As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblPlayerOp As System.Windows.Forms.Label
    Friend WithEvents cmbKomi As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHandicap As System.Windows.Forms.ComboBox
    Friend WithEvents chkTime As System.Windows.Forms.CheckBox
    Friend WithEvents lblPlayerMe As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBlack As System.Windows.Forms.RadioButton
    Friend WithEvents optWhite As System.Windows.Forms.RadioButton
    Friend WithEvents txtPlayerMe As System.Windows.Forms.TextBox
    Friend WithEvents txtPlayerOp As System.Windows.Forms.TextBox
    Friend WithEvents txtKyokuName As System.Windows.Forms.TextBox
    Friend WithEvents lblKyokuName As System.Windows.Forms.Label
End Class
