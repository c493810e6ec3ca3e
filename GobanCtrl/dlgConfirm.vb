''' <summary>
''' 碁盤の確認ダイアログ（はい=OK / いいえ=キャンセル）。投了・結果の送信・結果への同意に使う。
''' </summary>
Friend Class dlgConfirm
  Inherits dlgOK

  Public Sub New()
    ' The base dialog hides Cancel. Showing it and making it CancelButton lets Esc answer No.
    btnCancel.Visible = True
    Me.CancelButton = btnCancel
  End Sub

End Class
