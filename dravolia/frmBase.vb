' Base form for the app's windows, with tab owner-drawing, screen centering and child-window
' bookkeeping. Each instance lists the sub-windows registered through AddSubWin, and OpenKento
' registers the review dialog it opens. Lookups skip disposed entries, the tmBase tick prunes
' them, and closing the owner closes every live one. DataSend and DataSendAck push TransData
' through its own BaseStream, logging and swallowing any exception.
Imports dravolia.common
'---------------------------------------------------------------------------
' クラス：
'   フォーム用基底クラス
'
'---------------------------------------------------------------------------
Public Class frmBase
  Private Shared m_VideoDeviceCount As Integer
  Public Shared Property NowClass() As StandAloneData.Cls
    Get
      Return m_NowClass
    End Get
    Set(ByVal value As StandAloneData.Cls)
      m_NowClass = value
    End Set
  End Property
  Private Shared m_NowClass As StandAloneData.Cls
  ''' <summary>
  ''' May still hold disposed forms until the next tmBase tick, so every reader checks IsDisposed
  ''' first.
  ''' </summary>
  Private m_lstSubWin As New List(Of frmBase)
  Private m_VedioDevice As Integer

  ''' <summary>
  ''' The selected tab uses the selection brushes. An unselected tab whose index maps to True in the
  ''' control's Tag, indexed per tab, gets the attention background instead. A Tag of Nothing
  ''' highlights no tab.
  ''' </summary>
  Public Sub TabControl_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
    Dim brush_Fore As Brush
    Dim brush_Back As Brush
    Dim tabcon As TabControl = CType(sender, TabControl)
    Dim txt As String = tabcon.TabPages(e.Index).Text
    If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
      brush_Fore = Constant.BRUSH_TABSEL_FORE
      brush_Back = Constant.BRUSH_TABSEL_BACK
    Else
      brush_Fore = Constant.BRUSH_TABUNSEL_FORE
      brush_Back = Constant.BRUSH_TABUNSEL_BACK
      If (sender.Tag IsNot Nothing) Then
        If (sender.Tag.Item(e.Index)) Then
          brush_Back = dravolia.common.Constant.BRUSH_ATTENTION
        End If
      End If
    End If
    Dim strfmt As New StringFormat()
    strfmt.Alignment = StringAlignment.Center
    strfmt.LineAlignment = StringAlignment.Center
    e.Graphics.FillRectangle(brush_Back, e.Bounds)
    e.Graphics.DrawString(txt, e.Font, brush_Fore, e.Bounds, strfmt)
    strfmt.Dispose()
  End Sub
  '---------------------------------------------------------------------------
  ' 機能：共通コードのデータグリッドビューのセルがクリックされた
  '
  '---------------------------------------------------------------------------
  Public Function DataGridView_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) As Boolean
    ' Header cells report -1 for the row or column, so False means a header was clicked, not a
    ' data cell.
    If e.ColumnIndex < 0 Or e.RowIndex < 0 Then
      Return False
    End If
    Return True
  End Function

  Public Sub ScreenCenter()
    Dim screenWidth As Integer = System.Windows.Forms.SystemInformation.WorkingArea.Width
    Dim screenHeight As Integer = System.Windows.Forms.SystemInformation.WorkingArea.Height
    ' Centers on the working-area size. For example, a 1920x1040 area and an 800x600 form give
    ' (560, 220).
    Me.Location = New Point(((screenWidth - Me.Width) / 2), (screenHeight - Me.Height) / 2)
  End Sub

  Public Sub AddSubWin(frm As frmBase)
    m_lstSubWin.Add(frm)
  End Sub

  ''' <summary>
  ''' Returns every live review dialog in registration order, or an empty list.
  ''' </summary>
  Public Function GetSubWinOfKifuRef() As List(Of dlgKifuRef)
    Dim lstSub As New List(Of dlgKifuRef)
    For Each subwin In m_lstSubWin
      If subwin.IsDisposed Then
      ElseIf TypeOf subwin Is dlgKifuRef Then
        lstSub.Add(CType(subwin, dlgKifuRef))
      End If
    Next
    Return lstSub
  End Function

  Public Function GetSubWinOfPlayGame() As frmBase
    For Each subwin In m_lstSubWin
      If subwin.IsDisposed Then
      ElseIf TypeOf subwin Is dlgPlayGame Then
        Return subwin
      End If
    Next
    Return Nothing
  End Function

  Public Function GetSubWinOfLecture() As frmBase
    For Each subwin In m_lstSubWin
      If subwin.IsDisposed Then
      ElseIf TypeOf subwin Is dlgLecture Then
        Return subwin
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Recurses into each live sub-window's own list first, then refreshes its board if it is a
  ''' lecture, play-game or review dialog. Other form types only recurse.
  ''' </summary>
  Public Sub RefreshSubWinGoban()
    For Each subwin In m_lstSubWin
      If subwin.IsDisposed Then
      Else
        subwin.RefreshSubWinGoban()
        If TypeOf subwin Is dlgLecture Then
          Dim frm As dlgLecture = CType(subwin, dlgLecture)
          frm.Goban1.Refresh()
        ElseIf TypeOf subwin Is dlgPlayGame Then
          Dim frm As dlgPlayGame = CType(subwin, dlgPlayGame)
          frm.Goban1.Refresh()
        ElseIf TypeOf subwin Is dlgKifuRef Then
          Dim frm As dlgKifuRef = CType(subwin, dlgKifuRef)
          frm.Goban1.Refresh()
        End If
      End If
    Next
  End Sub

  Private Sub frmBase_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    For Each frm As Form In m_lstSubWin
      If Not frm.IsDisposed Then
        frm.Close()
      End If
    Next
  End Sub

  ''' <summary>
  ''' The index advances only when nothing was removed, because RemoveAt shifts the next entry into
  ''' the current slot.
  ''' </summary>
  Private Sub tmBase_Tick(sender As Object, e As EventArgs) Handles tmBase.Tick
    Dim lup As Integer = 0
    Do While lup < m_lstSubWin.Count
      If m_lstSubWin(lup).IsDisposed Then
        m_lstSubWin.RemoveAt(lup)
      Else
        lup += 1
      End If
    Loop
  End Sub

  ''' <summary>
  ''' Snapshots the sender's KifuObj into a temp kifu file and opens a review dialog on it. The
  ''' sender must expose KifuObj, and parent must be Nothing or a frmMainStu for the cast.
  ''' </summary>
  Public Sub OpenKento(sender As Object, Optional parent As frmBase = Nothing)
    Dim dlgWk As New dlgKifuRef(CType(parent, frmMainStu))
    dlgWk.Text = My.Resources.Resource.frmBase_dlgKifuRef_Text
    ' 検討用の棋譜ファイルを一旦作成する
    Dim Kifu As New GobanCtrl.KifuFile
    Dim fPath As String = Util.GetTempKifuFile()
    Kifu.KifuObj = sender.KifuObj.CloneSimple()
    Kifu.SaveFile(fPath)
    dlgWk.KifuFile = fPath
    dlgWk.Show()
    AddSubWin(dlgWk)
  End Sub

  ''' <summary>
  ''' A failed send is only logged; the caller is not told.
  ''' </summary>
  Public Sub DataSend(d As dravolia.TransData)
    Try
      d.BaseStream.Send(d)
    Catch ex As Exception
      common.Log.ErrorLog("DataSend Exception")
    End Try
  End Sub
  Public Sub DataSendAck(d As dravolia.TransData)
    Try
      d.BaseStream.Send(d.GenAck())
    Catch ex As Exception
      common.Log.ErrorLog("DataSendAck Exception")
    End Try
  End Sub
End Class
