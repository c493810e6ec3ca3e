Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports dravolia.common
Imports GobanCtrl

''' <summary>
''' 共通処理。フォルダは実行ファイルと同じフォルダの下に置く:
''' KIFU\クラスID\生徒ID\*.sgf(棋譜)、TEMP(一時棋譜)、STYLE(碁盤の背景画像)。
''' </summary>
Public Class Util

    ''' <summary>
    ''' 実行ファイルのあるフォルダ(末尾に "\" は付けない)
    ''' </summary>
    Public Shared Function AppPath() As String
        ' Uses the location of the assembly that holds Util. GetDirectoryName drops the trailing
        ' separator.
        Return Path.GetDirectoryName(GetType(Util).Assembly.Location)
    End Function

    ''' <summary>
    ''' 同名のプロセスをすべて終了する。Mono ではどの .NET プログラムもプロセス名が mono なので、
    ''' コマンドラインの exe 名でも探す
    ''' </summary>
    Public Shared Sub CleanProcess(ByVal strProcessName As String)
        ' Processes are matched by name or by their exe name. A process matched both ways appears
        ' twice, and the second Kill is then handled like any other failure.
        For Each prc As Process In Process.GetProcessesByName(strProcessName).Concat(
                Process.GetProcesses().Where(Function(p) strProcessName.Equals(ExeName(p.Id), StringComparison.OrdinalIgnoreCase)))
            Try
                ' A failure such as access denied or an already exited process is only logged, and
                ' the loop goes on.
                prc.Kill()
            Catch ex As Exception
                Log.ErrorLog("CleanProcess {0}: {1}", strProcessName, ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Mono で動くプロセスの exe 名(/proc のコマンドラインで最初の .exe、拡張子なし)。無ければ Nothing
    ''' </summary>
    Private Shared Function ExeName(ByVal pid As Integer) As String
        Try
            ' The /proc cmdline holds arguments separated by NUL. For "mono", "/opt/app/Foo.exe",
            ' "-x", the first argument ending in .exe gives "Foo".
            Dim exe As String = File.ReadAllText("/proc/" & pid & "/cmdline").Split(ChrW(0)).FirstOrDefault(
                Function(a) a.EndsWith(".exe", StringComparison.OrdinalIgnoreCase))
            Return If(exe Is Nothing, Nothing, Path.GetFileNameWithoutExtension(exe))
        Catch ex As Exception   ' /proc の無い Windows、または終わったプロセス
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 言語番号(Constant.LANG の順)からカルチャ名
    ''' </summary>
    Public Shared Function GetCulture(ByVal nLanguage As Integer) As String
        ' Any other number, including one outside Constant.LANG, falls back to en-US.
        Select Case nLanguage
            Case Constant.LANG.JAPANESE
                Return "ja-JP"
            Case Constant.LANG.CHINESE
                Return "zh-CN"
            Case Constant.LANG.KOREAN
                Return "ko-KR"
            Case Else
                Return "en-US"
        End Select
    End Function

    ''' <summary>
    ''' 保存された碁盤設定(色、背景画像、石の画像、棋譜の文字コード)を碁盤に反映する
    ''' </summary>
    Public Shared Sub LoadGobanSetting()
        ' Colors are stored as OLE color integers. FromOle reads the low byte as red, so 255
        ' becomes red.
        Design.SetUserColor(GobanColor.Goban, ColorTranslator.FromOle(My.Settings.GobanColorGoban))
        Design.SetUserColor(GobanColor.Active, ColorTranslator.FromOle(My.Settings.GobanColorActive))
        Design.SetUserColor(GobanColor.Inactive, ColorTranslator.FromOle(My.Settings.GobanColorInactive))
        Design.SetUserColor(GobanColor.LabelCurMove, ColorTranslator.FromOle(My.Settings.GobanColorLabelCurMove))
        Design.SetUserColor(GobanColor.LabelNextMove, ColorTranslator.FromOle(My.Settings.GobanColorLabelNextMove))
        Design.SetUserColor(GobanColor.LabelLecture, ColorTranslator.FromOle(My.Settings.GobanColorLabelLecture))
        Design.SetUserColor(GobanColor.LabelNumber, ColorTranslator.FromOle(My.Settings.GobanColorLabelNumber))
        Design.SetUserColor(GobanColor.LabelNumberB, ColorTranslator.FromOle(My.Settings.GobanColorLabelNumberB))
        Design.SetUserColor(GobanColor.LabelNumberW, ColorTranslator.FromOle(My.Settings.GobanColorLabelNumberW))

        Design.SetImageUse(My.Settings.GobanImageUse)
        ' CreateGobanImage returns Nothing for an empty or unreadable file, and that Nothing is
        ' passed on as is.
        Design.SetImage(CreateGobanImage(My.Settings.GobanImage))
        Design.SetStoneImageUse(My.Settings.StoneImageUse)
        Design.SetStoneImageB(GetStoneImage(My.Settings.StoneImageB))
        Design.SetStoneImageW(GetStoneImage(My.Settings.StoneImageW))

        Goban.Encode = My.Settings.Encode
    End Sub

    ''' <summary>
    ''' 未設定の項目は "－" で表示する
    ''' </summary>
    Public Shared Function MakeDefault(ByVal s As String) As String
        ' Both Nothing and an empty string become Constant.NA.
        If String.IsNullOrEmpty(s) Then
            Return Constant.NA
        End If
        Return s
    End Function

    Public Shared Function IsValidEmail(ByVal s As String) As Boolean
        Return Regex.IsMatch(s, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>
    ''' コンボボックスで文字列が一致する項目の番号(無ければ -1)
    ''' </summary>
    Public Shared Function FindCmbIndex(ByVal cmb As ComboBox, ByVal text As String) As Integer
        For i As Integer = 0 To cmb.Items.Count - 1
            ' Matching is on ToString() with an exact, case-sensitive compare, and the first match
            ' wins.
            If cmb.Items(i).ToString().Equals(text) Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' メール送信(SMTP)。送信できたら True。
    ''' </summary>
    Public Shared Function SendMail(ByVal server As String, ByVal port As String, ByVal user As String, ByVal password As String _
                                    , ByVal fromAddress As String, ByVal fromName As String, ByVal lstTo As List(Of String) _
                                    , ByVal subject As String, ByVal body As String, ByVal lstAttach As List(Of String)) As Boolean
        ' Any failure, including a bad address, a missing attachment, a port that is not a number
        ' or an SMTP error, is logged and gives False.
        Try
            Using msg As New MailMessage()
                msg.From = New MailAddress(fromAddress, fromName, Encoding.UTF8)
                For Each addr As String In lstTo
                    msg.To.Add(addr)
                Next
                msg.Subject = subject
                msg.SubjectEncoding = Encoding.UTF8
                msg.Body = body
                ' The body is UTF-8 without a BOM. The subject and sender name also use UTF-8.
                msg.BodyEncoding = New UTF8Encoding(False)
                If lstAttach IsNot Nothing Then
                    For Each f As String In lstAttach
                        ' Each Attachment opens its file. The attachments are released when the
                        ' Using block disposes the message.
                        msg.Attachments.Add(New Attachment(f))
                    Next
                End If

                Using smtp As New SmtpClient(server, Integer.Parse(port))
                    smtp.Credentials = New NetworkCredential(user, password)
                    smtp.Send(msg)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Log.ErrorLog("SendMail {0}:{1} {2}", server, port, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 準備のできたリムーバブルドライブ(USBメモリ等)の一覧
    ''' </summary>
    Public Shared Function GetUsbDriver() As List(Of DriveInfo)
        Dim lst As New List(Of DriveInfo)
        For Each di As DriveInfo In DriveInfo.GetDrives()
            ' IsReady leaves out removable drives with no medium, which would throw on access.
            If di.DriveType = DriveType.Removable AndAlso di.IsReady Then
                lst.Add(di)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' 操作説明書(実行ファイルと同じフォルダ)
    ''' </summary>
    Public Shared Function GetGuidePDF() As String
        Return AppPath() & "\Guide.pdf"
    End Function

    Private Shared Function MakeDir(ByVal strDir As String) As String
        ' CreateDirectory also creates missing parents and does nothing if the folder exists, so
        ' every Get*Dir call creates its folder as a side effect.
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>
    ''' 棋譜フォルダ
    ''' </summary>
    Public Shared Function GetKifuDir() As String
        Return MakeDir(AppPath() & "\" & Constant.KIFU_FOLDER)
    End Function

    ''' <summary>
    ''' クラス・生徒ごとの棋譜フォルダ
    ''' </summary>
    Public Shared Function GetKifuDir(ByVal classId As String, ByVal studentId As String) As String
        Return MakeDir(GetKifuDir() & "\" & classId & "\" & studentId)
    End Function

    ''' <summary>
    ''' クラス・生徒の棋譜ファイル一覧(フォルダが無ければ Nothing)
    ''' </summary>
    Public Shared Function GetKifuFiles(ByVal classId As String, ByVal studentId As String) As String()
        ' The path is built without MakeDir, so listing files never creates folders for a student
        ' who has none.
        Dim strDir As String = AppPath() & "\" & Constant.KIFU_FOLDER & "\" & classId & "\" & studentId
        If Not Directory.Exists(strDir) Then
            Return Nothing
        End If
        Dim files As String() = Directory.GetFiles(strDir, "*.sgf")
        ' All files share one folder, so sorting the full paths orders them by file name.
        Array.Sort(files)
        Return files
    End Function

    ''' <summary>
    ''' 新しい対局の棋譜ファイル名(生徒へはファイル名だけを送る)
    ''' </summary>
    Public Shared Function GetKifuPath(ByVal classId As String, ByVal studentId As String) As String
        ' GetKifuDir creates the class and student folders before the timestamp file name is
        ' added.
        Return GetKifuDir(classId, studentId) & "\" & TimeUtil.getTimeStampLog() & ".sgf"
    End Function

    ''' <summary>
    ''' この生徒の棋譜があるクラスIDの一覧
    ''' </summary>
    Public Shared Function GetClassIdList(ByVal studentId As String) As List(Of String)
        Dim lst As New List(Of String)
        ' GetKifuDir creates the record folder if it is missing, so GetDirectories has a folder to
        ' read.
        For Each strDir As String In Directory.GetDirectories(GetKifuDir())
            If Directory.Exists(strDir & "\" & studentId) Then
                ' GetFileName on a folder path returns its last part, which is the class ID.
                lst.Add(Path.GetFileName(strDir))
            End If
        Next
        lst.Sort()
        Return lst
    End Function

    Private Shared Function GetTempDir() As String
        Return MakeDir(AppPath() & "\" & Constant.KIFU_FOLDER_TEMP)
    End Function

    ''' <summary>
    ''' 検討用の一時棋譜ファイル(開くたびに別のファイル)
    ''' </summary>
    Public Shared Function GetTempKifuFile() As String
        Return GetTempDir() & "\" & TimeUtil.getTimeStamp() & ".sgf"
    End Function

    Public Shared Function GetTempLectureKifuFile(ByVal studentId As String) As String
        ' The name is fixed for each student, so every call for that student returns the same path
        ' and a later save overwrites the earlier one.
        Return GetTempDir() & "\" & studentId & "_" & Constant.TEMP_LECTURE_FILE
    End Function

    Public Shared Function GetTempLectureQAKifuFile(ByVal studentId As String) As String
        Return GetTempDir() & "\" & studentId & "_" & Constant.TEMP_LECTUREQA_FILE
    End Function

    ''' <summary>
    ''' 棋譜(SGF)の文字列をファイルに書く(UTF-8、BOMなし)
    ''' </summary>
    Public Shared Function SaveFile(ByVal strPath As String, ByVal strContent As String) As Boolean
        Try
            ' An existing file is overwritten. The encoding writes UTF-8 without a BOM.
            File.WriteAllText(strPath, strContent, New UTF8Encoding(False))
            Return True
        Catch ex As Exception
            Log.ErrorLog("SaveFile {0}: {1}", strPath, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 碁盤の背景画像フォルダ
    ''' </summary>
    Public Shared Function GetStyleDir() As String
        Return MakeDir(AppPath() & "\" & Constant.STYLE_FOLDER)
    End Function

    ''' <summary>
    ''' 石の画像名から画像(名前が空または不明なら Nothing)
    ''' </summary>
    Public Shared Function GetStoneImage(ByVal name As String) As Bitmap
        ' The names array and the images array are parallel, so the name's index picks the image.
        ' The array element itself is returned, not a copy.
        Dim idx As Integer = Array.IndexOf(Constant.GBSTYLE_STONEIMAGES_NAME, name)
        If idx < 0 Then
            Return Nothing
        End If
        Return Constant.GBSTYLE_STONEIMAGES(idx)
    End Function

    ''' <summary>
    ''' STYLEフォルダの画像を読む(読めなければ Nothing)。ファイルは開いたままにしない。
    ''' </summary>
    Public Shared Function CreateGobanImage(ByVal fileName As String) As Bitmap
        If String.IsNullOrEmpty(fileName) Then
            Return Nothing
        End If
        Try
            ' The stream is closed when the method returns, so the file is not left locked.
            Using fs As New FileStream(GetStyleDir() & "\" & fileName, FileMode.Open, FileAccess.Read)
                Using img As Image = Image.FromStream(fs)
                    ' Image.FromStream needs its stream for as long as the image lives. Copying
                    ' into a new Bitmap makes the result independent of the stream, so both can be
                    ' disposed here.
                    Return New Bitmap(img)
                End Using
            End Using
        Catch ex As Exception
            Log.ErrorLog("CreateGobanImage {0}: {1}", fileName, ex.Message)
            Return Nothing
        End Try
    End Function
End Class
