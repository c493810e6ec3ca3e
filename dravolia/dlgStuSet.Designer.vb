<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStuSet
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgStuSet))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdClass = New System.Windows.Forms.DataGridView()
        Me.colClassID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClassName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtCmt = New System.Windows.Forms.TextBox()
        Me.lblCmt = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtStuID = New System.Windows.Forms.TextBox()
        Me.lblStuID = New System.Windows.Forms.Label()
        Me.lblGender = New System.Windows.Forms.Label()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.cmbRank = New System.Windows.Forms.ComboBox()
        Me.lblRank = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optFemale = New System.Windows.Forms.RadioButton()
        Me.optMale = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblType = New System.Windows.Forms.Label()
        CType(Me.grdClass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'txtCountry
        '
        resources.ApplyResources(Me.txtCountry, "txtCountry")
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCountry.Name = "txtCountry"
        '
        'lblCountry
        '
        resources.ApplyResources(Me.lblCountry, "lblCountry")
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCountry.ForeColor = System.Drawing.Color.Black
        Me.lblCountry.Name = "lblCountry"
        '
        'cmbType
        '
        resources.ApplyResources(Me.cmbType, "cmbType")
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Name = "cmbType"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Name = "txtEmail"
        '
        'lblEmail
        '
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.Name = "lblEmail"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'grdClass
        '
        resources.ApplyResources(Me.grdClass, "grdClass")
        Me.grdClass.AllowUserToAddRows = False
        Me.grdClass.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdClass.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdClass.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdClass.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colClassID, Me.colClassName})
        Me.grdClass.EnableHeadersVisualStyles = False
        Me.grdClass.MultiSelect = False
        Me.grdClass.Name = "grdClass"
        Me.grdClass.ReadOnly = True
        Me.grdClass.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClass.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdClass.RowTemplate.Height = 24
        Me.grdClass.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colClassID
        '
        Me.colClassID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.colClassID.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.colClassID, "colClassID")
        Me.colClassID.Name = "colClassID"
        Me.colClassID.ReadOnly = True
        Me.colClassID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colClassName
        '
        Me.colClassName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.colClassName.DefaultCellStyle = DataGridViewCellStyle3
        Me.colClassName.FillWeight = 150.0!
        resources.ApplyResources(Me.colClassName, "colClassName")
        Me.colClassName.Name = "colClassName"
        Me.colClassName.ReadOnly = True
        Me.colClassName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtCmt
        '
        resources.ApplyResources(Me.txtCmt, "txtCmt")
        Me.txtCmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCmt.Name = "txtCmt"
        '
        'lblCmt
        '
        resources.ApplyResources(Me.lblCmt, "lblCmt")
        Me.lblCmt.BackColor = System.Drawing.Color.Transparent
        Me.lblCmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCmt.ForeColor = System.Drawing.Color.Black
        Me.lblCmt.Name = "lblCmt"
        '
        'lblMsg
        '
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Name = "lblMsg"
        '
        'txtStuID
        '
        resources.ApplyResources(Me.txtStuID, "txtStuID")
        Me.txtStuID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStuID.Name = "txtStuID"
        Me.txtStuID.ReadOnly = True
        '
        'lblStuID
        '
        resources.ApplyResources(Me.lblStuID, "lblStuID")
        Me.lblStuID.BackColor = System.Drawing.Color.Transparent
        Me.lblStuID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStuID.ForeColor = System.Drawing.Color.Black
        Me.lblStuID.Name = "lblStuID"
        '
        'lblGender
        '
        resources.ApplyResources(Me.lblGender, "lblGender")
        Me.lblGender.BackColor = System.Drawing.Color.Transparent
        Me.lblGender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGender.ForeColor = System.Drawing.Color.Black
        Me.lblGender.Name = "lblGender"
        '
        'txtFullName
        '
        resources.ApplyResources(Me.txtFullName, "txtFullName")
        Me.txtFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFullName.Name = "txtFullName"
        '
        'lblFullName
        '
        resources.ApplyResources(Me.lblFullName, "lblFullName")
        Me.lblFullName.BackColor = System.Drawing.Color.Transparent
        Me.lblFullName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFullName.ForeColor = System.Drawing.Color.Black
        Me.lblFullName.Name = "lblFullName"
        '
        'cmbRank
        '
        resources.ApplyResources(Me.cmbRank, "cmbRank")
        Me.cmbRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRank.FormattingEnabled = True
        Me.cmbRank.Items.AddRange(New Object() {resources.GetString("cmbRank.Items"), resources.GetString("cmbRank.Items1"), resources.GetString("cmbRank.Items2"), resources.GetString("cmbRank.Items3"), resources.GetString("cmbRank.Items4"), resources.GetString("cmbRank.Items5"), resources.GetString("cmbRank.Items6"), resources.GetString("cmbRank.Items7"), resources.GetString("cmbRank.Items8"), resources.GetString("cmbRank.Items9"), resources.GetString("cmbRank.Items10"), resources.GetString("cmbRank.Items11"), resources.GetString("cmbRank.Items12"), resources.GetString("cmbRank.Items13"), resources.GetString("cmbRank.Items14"), resources.GetString("cmbRank.Items15"), resources.GetString("cmbRank.Items16"), resources.GetString("cmbRank.Items17"), resources.GetString("cmbRank.Items18"), resources.GetString("cmbRank.Items19"), resources.GetString("cmbRank.Items20"), resources.GetString("cmbRank.Items21"), resources.GetString("cmbRank.Items22"), resources.GetString("cmbRank.Items23"), resources.GetString("cmbRank.Items24"), resources.GetString("cmbRank.Items25"), resources.GetString("cmbRank.Items26"), resources.GetString("cmbRank.Items27"), resources.GetString("cmbRank.Items28"), resources.GetString("cmbRank.Items29"), resources.GetString("cmbRank.Items30"), resources.GetString("cmbRank.Items31"), resources.GetString("cmbRank.Items32"), resources.GetString("cmbRank.Items33"), resources.GetString("cmbRank.Items34"), resources.GetString("cmbRank.Items35"), resources.GetString("cmbRank.Items36"), resources.GetString("cmbRank.Items37")})
        Me.cmbRank.Name = "cmbRank"
        '
        'lblRank
        '
        resources.ApplyResources(Me.lblRank, "lblRank")
        Me.lblRank.BackColor = System.Drawing.Color.Transparent
        Me.lblRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRank.ForeColor = System.Drawing.Color.Black
        Me.lblRank.Name = "lblRank"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.optFemale)
        Me.Panel5.Controls.Add(Me.optMale)
        Me.Panel5.Name = "Panel5"
        '
        'optFemale
        '
        resources.ApplyResources(Me.optFemale, "optFemale")
        Me.optFemale.Name = "optFemale"
        Me.optFemale.UseVisualStyleBackColor = True
        '
        'optMale
        '
        resources.ApplyResources(Me.optMale, "optMale")
        Me.optMale.Name = "optMale"
        Me.optMale.UseVisualStyleBackColor = True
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
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.ForeColor = System.Drawing.Color.Black
        Me.lblType.Name = "lblType"
        '
        'dlgStuSet
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdClass)
        Me.Controls.Add(Me.txtCmt)
        Me.Controls.Add(Me.lblCmt)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.txtStuID)
        Me.Controls.Add(Me.lblStuID)
        Me.Controls.Add(Me.lblGender)
        Me.Controls.Add(Me.txtFullName)
        Me.Controls.Add(Me.lblFullName)
        Me.Controls.Add(Me.cmbRank)
        Me.Controls.Add(Me.lblRank)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStuSet"
        Me.ShowInTaskbar = False
        CType(Me.grdClass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtStuID As System.Windows.Forms.TextBox
    Friend WithEvents lblStuID As System.Windows.Forms.Label
    Friend WithEvents lblGender As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents cmbRank As System.Windows.Forms.ComboBox
    Friend WithEvents lblRank As System.Windows.Forms.Label
    Friend WithEvents optFemale As System.Windows.Forms.RadioButton
    Friend WithEvents optMale As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents txtCmt As System.Windows.Forms.TextBox
    Friend WithEvents lblCmt As System.Windows.Forms.Label
    Friend WithEvents grdClass As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents colClassID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClassName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
