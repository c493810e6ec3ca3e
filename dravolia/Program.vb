' Starts the application: it installs exception logging, exits when another copy of the same
' executable is running, and takes the user role from the first argument or from the Constant
' default. Constant.USERTYPE then decides which process names go to Util.CleanProcess and which
' startup form Application.Run shows. The thread culture and the board settings are set before the
' form is created.
Imports System.Threading
Imports System.Globalization
Imports System.Reflection
Imports dravolia.common

Public Class Program
    ''' <summary>
    ''' Windows Forms and its COM-based dialogs need a single-threaded apartment on the main thread.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main(ByVal args() As String)
        ' Both handlers are attached before any other step, so a failure during the instance check
        ' or setup is still logged.
        AddHandler Application.ThreadException, AddressOf Application_ThreadException 'Thread例外ログ
        AddHandler Thread.GetDomain.UnhandledException, AddressOf Application_UnhandledException 'その他の例外ログ

        'すでに起動して場合は終了
        If Nothing IsNot checkInstance() Then
            Exit Sub
        End If

        'ログ記録
        Log.TraceLog("★★★ Process Started")

        '起動引数で利用者を指定(TEACHER / STUDENT / HIBRID)。無ければ Constant の値のまま
        Dim user As Constant.USER
        ' Matching ignores case, so "student" selects STUDENT; a missing or unparseable argument
        ' leaves the default role.
        If args.Length > 0 AndAlso [Enum].TryParse(args(0), True, user) Then Constant.USERTYPE = user

        Select Case (Constant.USERTYPE)
            ' HIBRID shares the teacher's list of process names.
            Case (Constant.USER.HIBRID), (Constant.USER.TEACHER)
                Util.CleanProcess(Constant.PRC_VELRALOR)
                Util.CleanProcess(Constant.PRC_IGCSENDER)
                Util.CleanProcess(Constant.PRC_LORBEVIA)
            Case (Constant.USER.STUDENT)
                Util.CleanProcess(Constant.PRC_IGCSSENDER)
                Util.CleanProcess(Constant.PRC_IGCSRECEIVER)
        End Select

        ' 多言語化 start
        Thread.CurrentThread.CurrentCulture = New CultureInfo(Util.GetCulture(My.Settings.Language))
        ' The UI culture copies the formatting culture, so resource lookup and number or date
        ' formatting use the same language.
        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture
        ' 多言語化 end

        '碁盤設定情報読込
        Util.LoadGobanSetting()

        Select Case (Constant.USERTYPE)
            Case (Constant.USER.TEACHER)
                '先生画面
                Application.Run(New frmStartup())
            Case (Constant.USER.STUDENT)
                '生徒画面
                Application.Run(New dlgStartup())
            ' HIBRID reaches this branch and opens the same form as TEACHER.
            Case Else
                '開発テスト用
                Application.Run(New frmStartup())
        End Select
    End Sub

    ''' <summary>
    ''' Returns another running process with this process's name whose executable is this same
    ''' assembly, or Nothing; Main exits on any non-Nothing result.
    ''' </summary>
    Public Shared Function checkInstance() As Process
        Dim instance As System.Diagnostics.Process
        Dim prc As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess() '現在のプロセスを取得
        Dim ps As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName(prc.ProcessName) '同じ名前のプロセスを調べる

        '同名のプロセスをすべて調べる
        For Each instance In ps
            '自分自身のプロセスIDは無視する
            If instance.Id <> prc.Id Then
                'アセンブリのあるパスが一致するか調べる
                If Assembly.GetExecutingAssembly().Location = _
                        instance.MainModule.FileName Then
                    '一致するプロセスが見つかった時
                    Return instance
                End If
            End If
        Next
        Return Nothing
    End Function

    Public Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        ' Only the stack trace is written here, so the exception's message and type are not in the
        ' log entry.
        Log.TraceLog("Application_ThreadException:" & vbCrLf + e.Exception.StackTrace)
    End Sub

    Public Shared Sub Application_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' The exception's ToString logs the message along with the stack.
        Log.TraceLog("Application_UnhandledException:" & vbCrLf & e.ExceptionObject.ToString())
    End Sub

End Class
