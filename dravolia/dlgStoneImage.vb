''' <summary>
''' Lets the user pick a stone image; ImageName carries the preselected name in and the chosen name
''' out. Load fills ImageList1 and ListView1 from GBSTYLE_STONEIMAGES and GBSTYLE_STONEIMAGES_NAME.
''' FormClosing writes back the selected name, or an empty string when nothing is selected.
''' </summary>
Public Class dlgStoneImage

    Private _ImageName As String

    Public Property ImageName As String
        Set(ByVal value As String)
            _ImageName = value
        End Set
        Get
            Return _ImageName
        End Get
    End Property

    ''' <summary>
    ''' 起動処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dlgStoneImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bmp As Bitmap
        For Each bmp In common.Constant.GBSTYLE_STONEIMAGES
            ImageList1.Images.Add(bmp)
        Next

        Dim img As String
        For Each img In common.Constant.GBSTYLE_STONEIMAGES_NAME
            ListView1.Items.Add(img)
            ' Item i is given image index i, so the image list and the name list must stay in the
            ' same order.
            ListView1.Items(ListView1.Items.Count - 1).ImageIndex = ListView1.Items.Count - 1
        Next

        If Not String.IsNullOrEmpty(_ImageName) Then
            '引数で渡されてきた石画像を選択状態にする処理。
            Dim i As Integer
            For i = 0 To ListView1.Items.Count - 1
                ' Uses an exact, case-sensitive match; the first match is selected and scrolled
                ' into view, and an unknown name leaves nothing selected.
                If _ImageName.Equals(ListView1.Items(i).Text) Then
                    ListView1.Items(i).Selected = True
                    ListView1.Items(i).EnsureVisible()
                    Exit For
                End If
            Next
        End If
    End Sub


    Private Sub dlgStoneImage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '終了時に、利用者が選択した石画像を _ImageNameに設定する処理。
        _ImageName = String.Empty
        ' The name is read back from the constant array by item index rather than from the item
        ' text.
        If (ListView1.SelectedItems.Count > 0) Then
            'シングルSelectされているので、count=0 or 1。
            _ImageName = common.Constant.GBSTYLE_STONEIMAGES_NAME(ListView1.SelectedItems(0).Index)
        End If
    End Sub

    ''' <summary>
    ''' ダブルクリックされた時の処理。
    ''' 石が選択されている場合だけ閉じる。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Closes only when an item is selected, so FormClosing then sets a non-empty ImageName.
        If (ListView1.SelectedItems.Count > 0) Then
            Close()
        End If
    End Sub
End Class
