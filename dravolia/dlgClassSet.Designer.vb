<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgClassSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgClassSet))
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdClassStuOut = New System.Windows.Forms.DataGridView()
        Me.colStuID1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStuName1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCmt1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtClassRank = New System.Windows.Forms.TextBox()
        Me.txtClassID = New System.Windows.Forms.TextBox()
        Me.grdClassStuIn = New System.Windows.Forms.DataGridView()
        Me.colStuID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStuName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTimeTable = New System.Windows.Forms.TextBox()
        Me.lblTimeTable = New System.Windows.Forms.Label()
        Me.lblClassRank = New System.Windows.Forms.Label()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblClassID = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.txtClassName = New System.Windows.Forms.TextBox()
        Me.lblClassName = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        CType(Me.grdClassStuOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdClassStuIn, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'grdClassStuOut
        '
        resources.ApplyResources(Me.grdClassStuOut, "grdClassStuOut")
        Me.grdClassStuOut.AllowUserToAddRows = False
        Me.grdClassStuOut.AllowUserToResizeRows = False
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdClassStuOut.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.grdClassStuOut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdClassStuOut.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStuID1, Me.colStuName1, Me.colCmt1})
        Me.grdClassStuOut.EnableHeadersVisualStyles = False
        Me.grdClassStuOut.MultiSelect = False
        Me.grdClassStuOut.Name = "grdClassStuOut"
        Me.grdClassStuOut.ReadOnly = True
        Me.grdClassStuOut.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle27.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClassStuOut.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.grdClassStuOut.RowTemplate.Height = 24
        Me.grdClassStuOut.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colStuID1
        '
        Me.colStuID1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStuID1.DefaultCellStyle = DataGridViewCellStyle24
        Me.colStuID1.Frozen = True
        resources.ApplyResources(Me.colStuID1, "colStuID1")
        Me.colStuID1.Name = "colStuID1"
        Me.colStuID1.ReadOnly = True
        Me.colStuID1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colStuName1
        '
        Me.colStuName1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStuName1.DefaultCellStyle = DataGridViewCellStyle25
        Me.colStuName1.FillWeight = 150.0!
        Me.colStuName1.Frozen = True
        resources.ApplyResources(Me.colStuName1, "colStuName1")
        Me.colStuName1.Name = "colStuName1"
        Me.colStuName1.ReadOnly = True
        Me.colStuName1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCmt1
        '
        Me.colCmt1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.colCmt1, "colCmt1")
        Me.colCmt1.Name = "colCmt1"
        Me.colCmt1.ReadOnly = True
        Me.colCmt1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblMsg
        '
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Name = "lblMsg"
        '
        'txtClassRank
        '
        resources.ApplyResources(Me.txtClassRank, "txtClassRank")
        Me.txtClassRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClassRank.Name = "txtClassRank"
        '
        'txtClassID
        '
        resources.ApplyResources(Me.txtClassID, "txtClassID")
        Me.txtClassID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClassID.Name = "txtClassID"
        Me.txtClassID.ReadOnly = True
        '
        'grdClassStuIn
        '
        resources.ApplyResources(Me.grdClassStuIn, "grdClassStuIn")
        Me.grdClassStuIn.AllowUserToAddRows = False
        Me.grdClassStuIn.AllowUserToResizeRows = False
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle28.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdClassStuIn.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.grdClassStuIn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdClassStuIn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStuID, Me.colStuName, Me.colCmt})
        Me.grdClassStuIn.EnableHeadersVisualStyles = False
        Me.grdClassStuIn.MultiSelect = False
        Me.grdClassStuIn.Name = "grdClassStuIn"
        Me.grdClassStuIn.ReadOnly = True
        Me.grdClassStuIn.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle30.Font = New System.Drawing.Font("MS Gothic", 9.0!)
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdClassStuIn.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.grdClassStuIn.RowTemplate.Height = 24
        Me.grdClassStuIn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colStuID
        '
        Me.colStuID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStuID.DefaultCellStyle = DataGridViewCellStyle29
        Me.colStuID.Frozen = True
        resources.ApplyResources(Me.colStuID, "colStuID")
        Me.colStuID.Name = "colStuID"
        Me.colStuID.ReadOnly = True
        Me.colStuID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colStuName
        '
        Me.colStuName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStuName.DefaultCellStyle = DataGridViewCellStyle31
        Me.colStuName.FillWeight = 150.0!
        Me.colStuName.Frozen = True
        resources.ApplyResources(Me.colStuName, "colStuName")
        Me.colStuName.Name = "colStuName"
        Me.colStuName.ReadOnly = True
        Me.colStuName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCmt
        '
        Me.colCmt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.colCmt, "colCmt")
        Me.colCmt.Name = "colCmt"
        Me.colCmt.ReadOnly = True
        Me.colCmt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtTimeTable
        '
        resources.ApplyResources(Me.txtTimeTable, "txtTimeTable")
        Me.txtTimeTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTimeTable.Name = "txtTimeTable"
        '
        'lblTimeTable
        '
        resources.ApplyResources(Me.lblTimeTable, "lblTimeTable")
        Me.lblTimeTable.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimeTable.ForeColor = System.Drawing.Color.Black
        Me.lblTimeTable.Name = "lblTimeTable"
        '
        'lblClassRank
        '
        resources.ApplyResources(Me.lblClassRank, "lblClassRank")
        Me.lblClassRank.BackColor = System.Drawing.Color.Transparent
        Me.lblClassRank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassRank.ForeColor = System.Drawing.Color.Black
        Me.lblClassRank.Name = "lblClassRank"
        '
        'cmbLanguage
        '
        resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Items.AddRange(New Object() {resources.GetString("cmbLanguage.Items"), resources.GetString("cmbLanguage.Items1"), resources.GetString("cmbLanguage.Items2"), resources.GetString("cmbLanguage.Items3")})
        Me.cmbLanguage.Name = "cmbLanguage"
        '
        'lblClassID
        '
        resources.ApplyResources(Me.lblClassID, "lblClassID")
        Me.lblClassID.BackColor = System.Drawing.Color.Transparent
        Me.lblClassID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassID.ForeColor = System.Drawing.Color.Black
        Me.lblClassID.Name = "lblClassID"
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLanguage.ForeColor = System.Drawing.Color.Black
        Me.lblLanguage.Name = "lblLanguage"
        '
        'txtClassName
        '
        resources.ApplyResources(Me.txtClassName, "txtClassName")
        Me.txtClassName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClassName.Name = "txtClassName"
        '
        'lblClassName
        '
        resources.ApplyResources(Me.lblClassName, "lblClassName")
        Me.lblClassName.BackColor = System.Drawing.Color.Transparent
        Me.lblClassName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassName.ForeColor = System.Drawing.Color.Black
        Me.lblClassName.Name = "lblClassName"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'dlgClassSet
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdClassStuOut)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.txtClassRank)
        Me.Controls.Add(Me.txtClassID)
        Me.Controls.Add(Me.grdClassStuIn)
        Me.Controls.Add(Me.txtTimeTable)
        Me.Controls.Add(Me.lblTimeTable)
        Me.Controls.Add(Me.lblClassRank)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.lblClassID)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.txtClassName)
        Me.Controls.Add(Me.lblClassName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgClassSet"
        Me.ShowInTaskbar = False
        CType(Me.grdClassStuOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdClassStuIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtClassRank As System.Windows.Forms.TextBox
    Friend WithEvents txtClassID As System.Windows.Forms.TextBox
    Friend WithEvents grdClassStuIn As System.Windows.Forms.DataGridView
    Friend WithEvents txtTimeTable As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeTable As System.Windows.Forms.Label
    Friend WithEvents lblClassRank As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblClassID As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents txtClassName As System.Windows.Forms.TextBox
    Friend WithEvents lblClassName As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents grdClassStuOut As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents colStuID1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStuName1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCmt1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStuID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStuName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCmt As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
