''' <summary>
''' Shows a message modally: Show(text) stores the text, Load copies it into lblMsg when it is
''' non-empty, and btnOK closes the form with an OK result.
''' </summary>
Public Class dlgOK
    Inherits frmBase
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
        ' ShowDialog hands this value back to its caller once Close runs.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' メッセージがセットされていたら表示
        If Not IsNothing(m_strMsg) AndAlso m_strMsg.Length > 0 Then
            Me.lblMsg.Text = m_strMsg
        End If
    End Sub

    ''' <summary>
    ''' The message is stored before ShowDialog, so Load can display it.
    ''' </summary>
    Public Overloads Sub Show(ByVal strMsg As String)
        m_strMsg = strMsg
        ' Blocks until the user closes the dialog, unlike the base parameterless Show.
        Me.ShowDialog()
    End Sub
End Class
