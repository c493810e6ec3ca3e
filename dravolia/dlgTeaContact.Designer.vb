<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTeaContact
    Inherits dravolia.frmBase

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgTeaContact))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ofdAddFile = New System.Windows.Forms.OpenFileDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAttach = New System.Windows.Forms.Label()
        Me.grdAttach = New System.Windows.Forms.DataGridView()
        Me.colOp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colFile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.cmbTo = New System.Windows.Forms.ComboBox()
        Me.chkBoard = New System.Windows.Forms.CheckBox()
        Me.chkMail = New System.Windows.Forms.CheckBox()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.rtxBody = New System.Windows.Forms.RichTextBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFromV = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdAttach, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ofdAddFile
        '
        Me.ofdAddFile.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.ofdAddFile, "ofdAddFile")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Name = "lblMsg"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblAttach)
        Me.GroupBox1.Controls.Add(Me.grdAttach)
        Me.GroupBox1.Controls.Add(Me.txtSubject)
        Me.GroupBox1.Controls.Add(Me.cmbTo)
        Me.GroupBox1.Controls.Add(Me.chkBoard)
        Me.GroupBox1.Controls.Add(Me.chkMail)
        Me.GroupBox1.Controls.Add(Me.lblContent)
        Me.GroupBox1.Controls.Add(Me.rtxBody)
        Me.GroupBox1.Controls.Add(Me.lblSubject)
        Me.GroupBox1.Controls.Add(Me.lblTo)
        Me.GroupBox1.Controls.Add(Me.lblFromV)
        Me.GroupBox1.Controls.Add(Me.lblFrom)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblAttach
        '
        resources.ApplyResources(Me.lblAttach, "lblAttach")
        Me.lblAttach.BackColor = System.Drawing.Color.Transparent
        Me.lblAttach.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAttach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAttach.Name = "lblAttach"
        '
        'grdAttach
        '
        resources.ApplyResources(Me.grdAttach, "grdAttach")
        Me.grdAttach.AllowUserToAddRows = False
        Me.grdAttach.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAttach.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAttach.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdAttach.ColumnHeadersVisible = False
        Me.grdAttach.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOp, Me.colFile})
        Me.grdAttach.EnableHeadersVisualStyles = False
        Me.grdAttach.MultiSelect = False
        Me.grdAttach.Name = "grdAttach"
        Me.grdAttach.ReadOnly = True
        Me.grdAttach.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAttach.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdAttach.RowTemplate.Height = 24
        Me.grdAttach.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colOp
        '
        Me.colOp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.colOp.DefaultCellStyle = DataGridViewCellStyle2
        Me.colOp.FillWeight = 50.0!
        Me.colOp.Frozen = True
        resources.ApplyResources(Me.colOp, "colOp")
        Me.colOp.Name = "colOp"
        Me.colOp.ReadOnly = True
        Me.colOp.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colFile
        '
        Me.colFile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.colFile.DefaultCellStyle = DataGridViewCellStyle10
        Me.colFile.FillWeight = 150.0!
        resources.ApplyResources(Me.colFile, "colFile")
        Me.colFile.Name = "colFile"
        Me.colFile.ReadOnly = True
        Me.colFile.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtSubject
        '
        resources.ApplyResources(Me.txtSubject, "txtSubject")
        Me.txtSubject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubject.Name = "txtSubject"
        '
        'cmbTo
        '
        resources.ApplyResources(Me.cmbTo, "cmbTo")
        Me.cmbTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTo.FormattingEnabled = True
        Me.cmbTo.Items.AddRange(New Object() {resources.GetString("cmbTo.Items")})
        Me.cmbTo.Name = "cmbTo"
        '
        'chkBoard
        '
        resources.ApplyResources(Me.chkBoard, "chkBoard")
        Me.chkBoard.Checked = True
        Me.chkBoard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoard.Name = "chkBoard"
        Me.chkBoard.UseVisualStyleBackColor = True
        '
        'chkMail
        '
        resources.ApplyResources(Me.chkMail, "chkMail")
        Me.chkMail.Checked = True
        Me.chkMail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMail.Name = "chkMail"
        Me.chkMail.UseVisualStyleBackColor = True
        '
        'lblContent
        '
        resources.ApplyResources(Me.lblContent, "lblContent")
        Me.lblContent.BackColor = System.Drawing.Color.Transparent
        Me.lblContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblContent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContent.Name = "lblContent"
        '
        'rtxBody
        '
        resources.ApplyResources(Me.rtxBody, "rtxBody")
        Me.rtxBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxBody.Name = "rtxBody"
        '
        'lblSubject
        '
        resources.ApplyResources(Me.lblSubject, "lblSubject")
        Me.lblSubject.BackColor = System.Drawing.Color.Transparent
        Me.lblSubject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubject.Name = "lblSubject"
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Name = "lblTo"
        '
        'lblFromV
        '
        resources.ApplyResources(Me.lblFromV, "lblFromV")
        Me.lblFromV.BackColor = System.Drawing.Color.Transparent
        Me.lblFromV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFromV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblFromV.ForeColor = System.Drawing.Color.Black
        Me.lblFromV.Name = "lblFromV"
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrom.Name = "lblFrom"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnSend, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnSend
        '
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'dlgTeaContact
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTeaContact"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdAttach, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFromV As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents rtxBody As System.Windows.Forms.RichTextBox
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents chkMail As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoard As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTo As System.Windows.Forms.ComboBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents grdAttach As System.Windows.Forms.DataGridView
    Friend WithEvents ofdAddFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents colOp As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblAttach As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
