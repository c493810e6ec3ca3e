Imports dravolia.data.model
Imports dravolia.common
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Keeps the stand-alone data set (a teacher, mail settings, classes and students) and saves it to
''' and loads it from an XML file through XmlSerializer. Classes refer to students only by ID, so
''' the lookup and removal methods match Cls.StuIDs entries against User.strID. Convert turns stored
''' User records into InfoUser objects, mapping the numeric type code to a resource string through
''' GetTypeName.
''' </summary>
Public Class StandAloneData
    Public Teacher As New User
    Public Mail As New MailSet
    Public Classes As New List(Of Cls)
    Public Students As New List(Of User)
    ''' <summary>
    ''' Appended directly to Util.AppPath(), hence the leading backslash.
    ''' </summary>
    Public Shared SAVEFILE As String = "\STANDALONE.XML"
    Public Shared TEACHERID As String = "TM201601010001"

    Public Shared Function LoadData(Optional ByVal strFilePath As String = Nothing)
        If strFilePath Is Nothing Then strFilePath = Util.AppPath() + SAVEFILE
        Dim data As StandAloneData
        If (File.Exists(strFilePath)) Then
            Dim objXS As New XmlSerializer(GetType(StandAloneData))
            Using objSR As New StreamReader(strFilePath, New UTF8Encoding(False))
                ' Prohibit makes the reader throw on a document type declaration instead of
                ' processing it, and the reader has no resolver for external resources.
                Dim objXR As XmlReader = XmlReader.Create(objSR, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing})
                data = DirectCast(objXS.Deserialize(objXR), StandAloneData)
            End Using
        Else
            data = New StandAloneData
        End If
        ' Set after loading in both branches, so any teacher ID stored in the file is replaced by
        ' TEACHERID.
        data.Teacher.strID = TEACHERID
        Return data
    End Function

    Public Shared Function LoadDataFile(strPath As String)
        ' 先に読む: データでないファイルはここで例外になり、保存ファイルはそのまま残る
        Dim data = LoadData(strPath)
        ' Overwrites the default save file, so a later LoadData() without a path reads the
        ' imported data.
        File.Copy(strPath, Util.AppPath() + SAVEFILE, True)
        Return data
    End Function

    Public Sub SaveData()
        SaveDataFile(Util.AppPath() + SAVEFILE)
    End Sub

    Public Sub SaveDataFile(strPath As String)
        Dim objXS As New XmlSerializer(GetType(StandAloneData))
        ' Overwrites the target and writes UTF-8 without a byte order mark, the same encoding
        ' LoadData reads with.
        Dim objSW As New StreamWriter(strPath, False, New UTF8Encoding(False))
        objXS.Serialize(objSW, Me)
        objSW.Close()
    End Sub

    Public Function IsRegistered(strId As String)
        For Each cl In Classes
            For Each s In cl.StuIDs
                If s.Equals(strId) Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    Public Function GetStudents(idx As Integer) As List(Of User)
        Dim lst As New List(Of User)
        ' IDs with no matching student are skipped, and the result keeps the class's ID order; idx
        ' must be a valid index into Classes.
        For Each id In Classes(idx).StuIDs
            For Each stu In Me.Students
                If stu.strID.Equals(id) = False Then
                    Continue For
                Else
                    lst.Add(stu)
                    Exit For
                End If
            Next
        Next
        Return lst
    End Function

    Public Sub RemoveClass(strId As String)
        For Each cl In Classes
            If cl.strID.Equals(strId) = False Then
                Continue For
            Else
                ' The loop must end right after Remove, because a List enumerator throws once its
                ' list changes.
                Classes.Remove(cl)
                Exit For
            End If
        Next
    End Sub

    Public Sub RemoveStudent(strId As String)
        For Each u In Students
            If u.strID.Equals(strId) = False Then
                Continue For
            Else
                ' Every class loses its first entry for this ID; an ID not in Students leaves the
                ' classes untouched.
                For Each cl In Classes
                    For Each id In cl.StuIDs
                        If id.Equals(strId) = False Then
                            Continue For
                        Else
                            cl.StuIDs.Remove(id)
                            Exit For
                        End If
                    Next
                Next
                Students.Remove(u)
                Exit For
            End If
        Next
    End Sub

    Public Shared Function Convert(lst As List(Of User)) As List(Of InfoUser)
        Dim l = New List(Of InfoUser)
        For Each u In lst
            l.Add(Convert(u))
        Next
        Return l
    End Function

    Public Shared Function Convert(u As User) As InfoUser
        Dim iu = New InfoUser
        iu.Id = Util.MakeDefault(u.strID)
        ' Only the name is trimmed and not passed through Util.MakeDefault.
        iu.FullName = u.strFullName.Trim()
        iu.Rank = Util.MakeDefault(u.strRank)
        iu.Type = Util.MakeDefault(GetTypeName(u.strType))
        iu.Country = Util.MakeDefault(u.strCountry)
        iu.Sex = Util.MakeDefault(u.strSex)
        iu.Email = Util.MakeDefault(u.strEmail)
        iu.Cmt = Util.MakeDefault(u.strCmt)
        Return iu
    End Function

    Public Shared Function GetTypeName(strType As String) As String
        Dim i = -1
        ' TryParse sets i to 0 when parsing fails, so an empty or non-numeric code maps to
        ' StudentType0, while the default "-1" falls through to an empty string.
        Integer.TryParse(strType, i)
        Select Case i
            Case 0
                Return My.Resources.Resource.StudentType0
            Case 1
                Return My.Resources.Resource.StudentType1
            Case 2
                Return My.Resources.Resource.StudentType2
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Class User
        ''' <summary>
        ''' XmlSerializer builds each object with these initializers first, then values from the
        ''' file replace the generated ID and defaults.
        ''' </summary>
        Public strID As String = "SM" + TimeUtil.GenUserID()
        Public strFullName As String = ""
        Public strSex As String = ""
        Public strRank As String = ""
        Public strType As String = "-1"
        Public strCountry As String = ""
        Public strCmt As String = ""
        Public strEmail As String = ""
    End Class

    Public Class Cls
        Public strID As String = "JPA" + TimeUtil.GenClassID()
        Public strName As String = "** Class"
        Public strLang As String = "English"
        Public strRank As String = "*D～*D"
        Public strTimeTable As String = "Su.)　 **:**～**:**｜Mo.）　**:**～**:**｜Tu.）　**:**～**:**｜We.）　**:**～**:**｜Th.）　**:**～**:**｜Fr.）　**:**～**:**｜Sa.）　**:**～**:**｜"
        Public StuIDs As New List(Of String)
    End Class

    Public Class MailSet
        Public strEmail As String = ""
        Public strServer As String = ""
        Public strPort As String = ""
        Public strUser As String = ""
        Public strPassword As String = ""
    End Class

End Class
