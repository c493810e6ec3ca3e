''' <summary>
''' Hosts an external helper process that sends or receives audio and video for this panel, passing
''' the panel's window handle on the command line. Capture devices are shared by all panels through
''' a count and a flag array: FetchVedioDevice hands out a free index and ReleaseVedioDevice returns
''' it. Each panel keeps one process and one device index, and starting a sender or a receiver first
''' stops whatever that panel was running. VedioDeviceCount must be set before the first fetch,
''' because the flag array is sized only then.
''' </summary>
Public Class PanelVedio
    Inherits Panel

    Public Shared Property VedioDeviceCount() As Integer
        Get
            Return _VedioDeviceCount
        End Get
        Set(ByVal Value As Integer)
            _VedioDeviceCount = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the flag array on the first call only, so later changes to the count do not resize
    ''' it. Returns the lowest free index and marks it used, or -1 when the count is zero or every
    ''' device is taken. For example, with a count of 2 and both devices in use, it returns -1.
    ''' </summary>
    Public Shared Function FetchVedioDevice() As Integer
        If s_aryVedioDeviceUse Is Nothing Then
            If _VedioDeviceCount = 0 Then Return -1
            ReDim s_aryVedioDeviceUse(_VedioDeviceCount - 1)
        End If

        For i As Integer = 0 To s_aryVedioDeviceUse.Length - 1
            If Not s_aryVedioDeviceUse(i) Then
                s_aryVedioDeviceUse(i) = True
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Out-of-range indexes, including the -1 left by a failed fetch, are ignored, so releasing an
    ''' unheld device does nothing.
    ''' </summary>
    Public Shared Sub ReleaseVedioDevice(ByVal idx As Integer)
        If Not s_aryVedioDeviceUse Is Nothing Then
            If idx >= 0 And idx < s_aryVedioDeviceUse.Length Then s_aryVedioDeviceUse(idx) = False
        End If
    End Sub
    Public Sub StartVedioSender(ByVal strIP As String, ByVal nPort As Integer, ByVal strKey As String, _
                            ByVal nConfNumber As Integer, ByVal nUserId As Integer, _
                            ByVal bSendVideoStream As Boolean, ByVal nAudioDevice As Integer, _
                            ByVal nAudioComplexity As Integer, ByVal nAudioQuality As Integer, _
                            ByVal nFrameRate As Integer, ByVal nVideoBitrate As Integer, _
                            ByVal nVideoFormat As Integer, ByVal bStudent As Boolean)

        Dim strProcess As String
        Dim strCommand As String

        StopVedioSender()

        ' When no video is sent, _nDevice stays at -1 from the stop call above.
        If bSendVideoStream Then _nDevice = FetchVedioDevice()

        Dim bVideo As Boolean
        Dim nDevice As Integer
        ' If no device was free, the helper runs audio only: video is False and device 0 is
        ' passed.
        If _nDevice >= 0 And bSendVideoStream Then
            bVideo = True
            nDevice = _nDevice
        Else
            bVideo = False
            nDevice = 0
        End If

        If bStudent Then
            strProcess = IO.Path.Combine(Util.AppPath, common.Constant.PRC_IGCSSENDER & ".exe")
        Else
            strProcess = IO.Path.Combine(Util.AppPath, common.Constant.PRC_IGCSENDER & ".exe")
        End If
        ' Each value is wrapped in quotes and separated by a space, with quote characters stripped
        ' from the strings so they cannot break that quoting. Booleans appear as True or False,
        ' and the window handle comes last, unquoted.
        strCommand = """" & Replace(strIP, """", "") & """" & Space(1) & """" & nPort & """" & Space(1) & """" & Replace(strKey, """", "") & """" & Space(1) & _
                     """" & nConfNumber & """" & Space(1) & """" & nUserId & """" & Space(1) & """" & nDevice & """" & Space(1) & _
                     """" & bVideo & """" & Space(1) & """" & nAudioDevice & """" & Space(1) & """" & nAudioComplexity & """" & Space(1) & _
                     """" & nAudioQuality & """" & Space(1) & """" & nFrameRate & """" & Space(1) & """" & nVideoBitrate & """" & Space(1) & _
                     """" & nVideoFormat & """" & Space(1) & Handle.ToInt32()

        _Process = System.Diagnostics.Process.Start(strProcess, strCommand)
    End Sub
    Public Sub StartVedioReceiver(ByVal strIP As String, ByVal nPort As Integer, ByVal strKey As String, _
                                  ByVal nConfNumber As Integer, ByVal nUserId As Integer, ByVal bVideo As Boolean, _
                                  ByVal bStudent As Boolean, ByVal strCaption As String)
        Dim strProcess As String
        Dim strCommand As String

        ' Sender and receiver share one process field, so each panel runs one helper at a time;
        ' stopping it as a sender also frees the webcam a sender held.
        StopVedioSender()

        Dim strBmpPath As String = Application.StartupPath & "\webcam.bmp"

        If bStudent Then
            strProcess = IO.Path.Combine(Util.AppPath, common.Constant.PRC_IGCSRECEIVER & ".exe")
        Else
            strProcess = IO.Path.Combine(Util.AppPath, common.Constant.PRC_LORBEVIA & ".exe")
        End If
        ' The order differs from the sender's: after the video flag come the quoted bitmap path,
        ' the unquoted handle, and the caption last.
        strCommand = """" & Replace(strIP, """", "") & """" & Space(1) & """" & nPort & """" & Space(1) & """" & Replace(strKey, """", "") & """" & Space(1) & _
                     """" & nConfNumber & """" & Space(1) & """" & nUserId & """" & Space(1) & """" & bVideo & """" & Space(1) & _
                     """" & strBmpPath & """" & Space(1) & Handle.ToInt32() & Space(1) & """" & Replace(strCaption, """", "") & """"
        _Process = System.Diagnostics.Process.Start(strProcess, strCommand)
    End Sub
    ''' <summary>
    ''' Ends the helper but leaves the device flag set; StopVedioSender also releases it.
    ''' </summary>
    Public Sub StopVedioReceiver()
        If Not _Process Is Nothing Then
            If Not _Process.HasExited Then _Process.Kill()
            _Process.Dispose()
            _Process = Nothing
        End If
    End Sub
    Public Sub StopVedioSender()
        If Not _Process Is Nothing Then
            If Not _Process.HasExited Then _Process.Kill()
            _Process.Dispose()
            _Process = Nothing
        End If
        ReleaseVedioDevice(_nDevice)
        _nDevice = -1
    End Sub

    ''' <summary>
    ''' -1 means this panel holds no device.
    ''' </summary>
    Private _nDevice As Integer = -1
    Private _Process As Process = Nothing
    'Static Data Members
    Private Shared _VedioDeviceCount As Integer '总设备数
    ''' <summary>
    ''' Entry i is True while device i is handed out to some panel.
    ''' </summary>
    Private Shared s_aryVedioDeviceUse() As Boolean
End Class
