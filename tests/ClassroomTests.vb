Imports dravolia
Imports Xunit
Imports Tests.FormDriver

Public Class ClassroomTests

    <Fact>
    Public Sub StudentJoinsTheClass()
        Using room As New Classroom("一郎", "花子")
            Dim stu As frmMainStu = room.Join(0)
            Assert.Equal(room.Data.Classes(0).strName, Ctl(Of Label)(stu, "lblClassNameV").Text)
        End Using
    End Sub

End Class
