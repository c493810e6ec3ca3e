''' <summary>
''' 待ったのダイアログ。相手の待ったには OK/キャンセル で答え(モーダル)、
''' 自分の待ったでは相手の返事を待つ間だけ開いておく(モードレス、返事が来たら CloseConfirm が閉じる)。
''' </summary>
Friend Class dlgWait
  Inherits dlgOK

  Public Sub New(ByVal bAsk As Boolean)
    btnCancel.Visible = bAsk
    If bAsk Then
      Me.Msg = My.Resources.Goban_dlgWait_Msg_AgreeWithdraw
      Me.CancelButton = btnCancel
    Else
      Me.Msg = My.Resources.Goban_dlgWait_Msg_ReqWithdraw
      Me.StartPosition = FormStartPosition.CenterScreen
      ' モードレスでは DialogResult では閉じないので、OK で閉じる
      AddHandler btnOK.Click, Sub() Me.Close()
    End If
  End Sub

End Class
