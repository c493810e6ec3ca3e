''' <summary>
''' 確認ダイアログ(はい/いいえ)。「はい」で DialogResult.OK を返す。
''' </summary>
Public Class dlgConfirm
    Inherits frmBase
    ''' <summary>
    ''' This stays Nothing unless Msg is set before the form loads. The Load handler copies it only
    ''' once, so setting it later leaves the label unchanged.
    ''' </summary>
    Private m_strMsg As String

    Public Property Msg() As String
        Get
            Return m_strMsg
        End Get
        Set(ByVal value As String)
            m_strMsg = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' メッセージがセットされていたら表示
        If Not IsNothing(m_strMsg) AndAlso m_strMsg.Length > 0 Then
            ' With no message or an empty one, the label keeps the text it was given in the
            ' designer.
            Me.lblMsg.Text = m_strMsg
        End If
    End Sub
End Class
