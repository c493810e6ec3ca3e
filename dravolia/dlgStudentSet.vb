' Shows video, audio-device and text-encoding settings from My.Settings, saves any changes on OK,
' and records whether the nested dlgGobanSet dialog was confirmed. AxVideoChatSender must be set
' before the dialog loads, because the load handler lists audio devices through it.
Option Strict On

Imports AxVideoChatSenderLib

Public Class dlgStudentSet
    Public Property GobanDesigned As Boolean

    Public Property AxVideoChatSender As AxVideoChatSender

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        My.Settings.UseVideoSender = chkVideoSender.Checked
        My.Settings.UseVideoReceiver = chkVideoReceiver.Checked
        ' A negative index means no device is selected, so device 0 is stored instead.
        My.Settings.AudioDevice = CInt(IIf(cmbAudio.SelectedIndex < 0, 0, cmbAudio.SelectedIndex))
        My.Settings.Encode = cmbEncode.SelectedItem.ToString
        My.Settings.Save()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub btnCancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgStudentSet_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        chkVideoSender.Checked = My.Settings.UseVideoSender
        chkVideoReceiver.Checked = My.Settings.UseVideoReceiver
        For i As Integer = 0 To _AxVideoChatSender.GetAudioDeviceCount() - 1
            cmbAudio.Items.Add(_AxVideoChatSender.GetAudioDeviceName(CShort(i)))
        Next
        ' The saved index is restored only if it falls within the device list; otherwise nothing
        ' is selected and OK later stores 0.
        If cmbAudio.Items.Count > My.Settings.AudioDevice Then
            cmbAudio.SelectedIndex = My.Settings.AudioDevice
        End If

        cmbEncode.Items.Add("Default")
        cmbEncode.SelectedIndex = 0
        For Each ei As System.Text.EncodingInfo In System.Text.Encoding.GetEncodings()
            cmbEncode.Items.Add(ei.DisplayName)
            ' The last matching display name wins; with no match, "Default" stays selected.
            If ei.DisplayName.Equals(My.Settings.Encode) Then
                cmbEncode.SelectedIndex = cmbEncode.Items.Count - 1
            End If
        Next
    End Sub

    Private Sub btnGobanSet_Click(sender As System.Object, e As System.EventArgs) Handles btnGobanSet.Click
        Dim dlg As New dlgGobanSet()
        If dlg.ShowDialog() = DialogResult.OK Then
            ' This flag is never reset to False here.
            Me._GobanDesigned = True
        End If
        dlg.Dispose()
    End Sub
End Class
