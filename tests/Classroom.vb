Imports System.IO
Imports dravolia
Imports dravolia.common
Imports Tests.FormDriver

''' <summary>
''' 教室を開く: 講師は開始画面 frmStartup のクラスの「入室」で frmMainTea に入り、生徒はログイン画面 dlgStartup から
''' 127.0.0.1 の講師につなぐ(frmMainStu)。講師と生徒は同じプロセスで、本物のソケット(ポート 3579)でつながる。
''' 後始末: 退室を確認して閉じ、開始画面とログイン画面は Close せず Dispose する(Close すると Environment.Exit)、
''' データ(STANDALONE.XML、KIFU、TEMP)と設定を元に戻し、起動された補助プログラムを止める。
''' </summary>
Public Class Classroom
    Implements IDisposable

    ''' <summary>
    ''' Each entry may be a file or a folder. The constructor moves it to ".bak" and Dispose puts it
    ''' back, so no leftover ".bak" may exist, since File.Move and Directory.Move throw when the
    ''' target exists.
    ''' </summary>
    Private Shared ReadOnly s_Files As String() = {"STANDALONE.XML", Constant.KIFU_FOLDER, Constant.KIFU_FOLDER_TEMP}
    ''' <summary>
    ''' Dispose stops these helper programs by full executable path.
    ''' </summary>
    Private Shared ReadOnly s_Helpers As String() = {Constant.PRC_VELRALOR, Constant.PRC_LORBEVIA, Constant.PRC_IGCSENDER,
                                                     Constant.PRC_IGCSSENDER, Constant.PRC_IGCSRECEIVER}

    Public ReadOnly Data As New StandAloneData
    Public ReadOnly Startup As New frmStartup
    Public ReadOnly Teacher As frmMainTea
    Public ReadOnly Students As New List(Of frmMainStu)
    Private ReadOnly m_Logins As New List(Of dlgStartup)
    ''' <summary>
    ''' These settings are read when the object is built, before any login in the test changes them,
    ''' and Dispose writes them back and saves.
    ''' </summary>
    Private ReadOnly m_Settings As Object() = {Settings("ConnectIP"), Settings("StudentID")}

    ''' <summary>生徒 names のクラスを作って保存し、講師が開始画面からそのクラスに入室する。</summary>
    Public Sub New(ParamArray names() As String)
        For Each f As String In s_Files
            Dim p As String = Path.Combine(Util.AppPath(), f)
            If File.Exists(p) Then File.Move(p, p & ".bak")
            If Directory.Exists(p) Then Directory.Move(p, p & ".bak")
        Next
        Data.Teacher.strFullName = "先生"
        Data.Teacher.strRank = "五段"
        Dim cls As New StandAloneData.Cls With {.strName = "月曜クラス", .strLang = "日本語", .strRank = "10級～初段", .strTimeTable = "月）　18:00～20:00｜"}
        For Each name As String In names
            Dim stu As New StandAloneData.User With {.strFullName = name, .strRank = "5級", .strSex = "M"}
            Data.Students.Add(stu)
            cls.StuIDs.Add(stu.strID)
        Next
        Data.Classes.Add(cls)
        Data.SaveData()

        Startup.Show()
        ' Lets the start screen handle its pending messages, so its class grid is filled before a
        ' cell in it is clicked.
        Application.DoEvents()
        ' Row 0 is the only class saved above. Column 3 is the cell the test clicks to enter that
        ' class.
        ClickCell(Ctl(Of DataGridView)(Startup, "grdClass"), 3, 0)
        ' Single throws unless the click opened exactly one teacher window, so entering must open
        ' it before the click returns.
        Teacher = Application.OpenForms.OfType(Of frmMainTea)().Single()
        Application.DoEvents()
    End Sub

    ''' <summary>生徒 idx がログイン画面で講師の IP と自分の ID を入れてつなぎ、講師の授業情報(STT)を受けるまで待つ。</summary>
    Public Function Join(ByVal idx As Integer) As frmMainStu
        Dim stu As frmMainStu = Login(idx)
        ' Join treats the arrival of the class ID in the student's window title as the sign that
        ' the teacher's information has arrived, and waits up to 25 for it.
        Assert(WaitFor(Function() stu.Text.Contains(Data.Classes(0).strID), 25), "the teacher admits " & Data.Students(idx).strFullName)
        Return stu
    End Function

    ''' <summary>生徒 idx がログイン画面からログインする(つながるのは生徒の接続タイマーの周期で)。</summary>
    Public Function Login(ByVal idx As Integer) As frmMainStu
        Dim dlg As New dlgStartup
        m_Logins.Add(dlg)
        dlg.Show()
        Ctl(Of TextBox)(dlg, "txtIP").Text = Constant.LOCALIP
        Ctl(Of TextBox)(dlg, "txtStuID").Text = Data.Students(idx).strID
        Ctl(Of Button)(dlg, "btnOK").PerformClick()
        ' The new student window is the one not yet in Students. Single throws if the click opened
        ' none or more than one.
        Dim stu As frmMainStu = Application.OpenForms.OfType(Of frmMainStu)().Except(Students).Single()
        Students.Add(stu)
        Application.DoEvents()
        Return stu
    End Function

    ''' <summary>講師の画面にある生徒の小さな盤(生徒がひとりのクラス)</summary>
    Public Function Thumbnail() As GobanCtrl.Goban
        Return Ctl(Of Control)(Teacher, "pnlGoban").Controls.OfType(Of GobanCtrl.Goban)().Single()
    End Function

    Private Shared Sub Assert(ByVal cond As Boolean, ByVal what As String)
        If Not cond Then Throw New Exception("timed out: " & what)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied first, because closing forms changes Application.OpenForms while it
        ' is being walked. The teacher is added explicitly and handled after the students.
        For Each f As Form In Application.OpenForms.OfType(Of frmMainStu)().Cast(Of Form)().Concat({Teacher}).ToList()
            If Not f.IsDisposed Then
                ' The confirmation answer is set up before Close, and its message is thrown away.
                AnswerConfirm(New List(Of String))
                f.Close()
                ' Closing may only hide a window rather than dispose it, so the wait accepts
                ' either, and Dispose follows in both cases.
                WaitFor(Function() f.IsDisposed OrElse Not f.Visible)
                f.Dispose()
            End If
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Startup.Dispose()
        For Each p As String In s_Helpers
            ' The -f option makes pkill match the whole command line, so only helpers started from
            ' this program folder are stopped. WaitForExit lets each one finish before the files
            ' are restored.
            Process.Start("pkill", "-f " & Path.Combine(Util.AppPath(), p & ".exe")).WaitForExit()
        Next
        Settings("ConnectIP") = m_Settings(0)
        Settings("StudentID") = m_Settings(1)
        Settings.Save()
        For Each f As String In s_Files
            Dim p As String = Path.Combine(Util.AppPath(), f)
            ' What the test created is deleted first, then any backup moves back. A path that had
            ' no backup is left absent.
            If File.Exists(p) Then File.Delete(p)
            If Directory.Exists(p) Then Directory.Delete(p, True)
            If File.Exists(p & ".bak") Then File.Move(p & ".bak", p)
            If Directory.Exists(p & ".bak") Then Directory.Move(p & ".bak", p)
        Next
    End Sub

End Class
