''' <summary>
''' 碁盤のお知らせダイアログ（メッセージとOKボタン）。画面はコードで組み立てる。
''' Friend なので dravolia 側の dlgOK とは重ならない。
''' </summary>
Friend Class dlgOK
  Inherits Form

  ''' <summary>
  ''' These are Protected so derived dialogs can show the buttons or attach handlers to them.
  ''' </summary>
  Protected lblMsg As New Label
  Protected btnOK As New Button
  Protected btnCancel As New Button
  Private pnlButtons As New FlowLayoutPanel

  Public Property Msg() As String
    Get
      Return lblMsg.Text
    End Get
    Set(ByVal value As String)
      lblMsg.Text = value
    End Set
  End Property

  Public Sub New()
    Me.FormBorderStyle = FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = FormStartPosition.CenterParent
    Me.ClientSize = New Size(340, 120)

    lblMsg.Dock = DockStyle.Fill
    lblMsg.TextAlign = ContentAlignment.MiddleCenter
    lblMsg.Padding = New Padding(8)

    btnOK.Text = "OK"
    btnOK.Size = New Size(90, 28)
    btnOK.BackColor = Color.FromArgb(255, 128, 0)
    btnOK.UseVisualStyleBackColor = False
    ' In a modal dialog, clicking a button with a DialogResult closes the form with that result.
    btnOK.DialogResult = DialogResult.OK
    btnCancel.Text = "キャンセル"
    btnCancel.Size = New Size(90, 28)
    btnCancel.DialogResult = DialogResult.Cancel
    btnCancel.Visible = False

    pnlButtons.Dock = DockStyle.Bottom
    pnlButtons.Height = 40
    ' Right-to-left flow puts the first control added, Cancel, at the right edge, with OK to its
    ' left.
    pnlButtons.FlowDirection = FlowDirection.RightToLeft
    pnlButtons.Controls.Add(btnCancel)
    pnlButtons.Controls.Add(btnOK)

    ' The panel is added after the label, so it docks first at the bottom and the filled label
    ' takes only the space left. With the order reversed, the label would cover the panel.
    Me.Controls.Add(lblMsg)
    Me.Controls.Add(pnlButtons)
    Me.AcceptButton = btnOK
  End Sub

End Class
