''' <summary>
''' Lets the user choose a text encoding and an audio device, and saves both to application settings
''' when OK is pressed. The caller must set AxVideoChatSender before the form loads, because Load
''' lists the audio devices from it. GobanDesigned reports whether the nested goban dialog was
''' confirmed.
''' </summary>
Public Class dlgTeacherSet

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        My.Settings.Encode = cmbEncode.SelectedItem.ToString
        ' A negative SelectedIndex (no device chosen) is stored as device 0.
        My.Settings.AudioDevice = IIf(cmbAudio.SelectedIndex < 0, 0, cmbAudio.SelectedIndex)
        My.Settings.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private _GobanDesigned As Boolean
    Public Property GobanDesigned() As Boolean
        Get
            Return _GobanDesigned
        End Get
        Set(ByVal value As Boolean)
            _GobanDesigned = value
        End Set
    End Property

    Private _AxVideoChatSender As AxVideoChatSenderLib.AxVideoChatSender
    Public Property AxVideoChatSender() As AxVideoChatSenderLib.AxVideoChatSender
        Get
            Return _AxVideoChatSender
        End Get
        Set(ByVal value As AxVideoChatSenderLib.AxVideoChatSender)
            _AxVideoChatSender = value
        End Set
    End Property

    Private Sub dlgTeacherSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmbEncode.Items.Add("Default")
        cmbEncode.SelectedIndex = 0

        Dim ei As Text.EncodingInfo
        For Each ei In System.Text.Encoding.GetEncodings()
            cmbEncode.Items.Add(ei.DisplayName)

            ' Matching on display name reselects the saved encoding; if nothing matches, "Default"
            ' at index 0 stays selected.
            If ei.DisplayName.Equals(My.Settings.Encode) Then
                cmbEncode.SelectedIndex = cmbEncode.Items.Count - 1
            End If
        Next

        Dim i As Integer
        For i = 0 To _AxVideoChatSender.GetAudioDeviceCount - 1
            cmbAudio.Items.Add(_AxVideoChatSender.GetAudioDeviceName(i))
        Next

        ' Restores the saved device only if its index is within the list; for example, saved index
        ' 3 with two devices leaves nothing selected, which OK then stores as 0.
        If cmbAudio.Items.Count > My.Settings.AudioDevice Then cmbAudio.SelectedIndex = My.Settings.AudioDevice

    End Sub

    Private Sub btnGobanSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGobanSet.Click

        Dim dlg As dlgGobanSet
        dlg = New dlgGobanSet
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Set only on OK; cancelling the nested dialog leaves the flag unchanged.
            _GobanDesigned = True

        End If

    End Sub

End Class
