Imports System.IO
Imports Xunit

''' <summary>014 EFanplanSub04, the FAX cover sheets.</summary>
Public Class Part014Tests

    ''' <summary>014-1: started by 010 with the project handed over, it opens and seeds the first recipient row.</summary>
    <Fact>
    Public Sub Start_LoadsTheRecipientsOfTheProject()
        Dim strRoot As String = MakeRunFolderWithExes()
        HandOver(strRoot, "T014")
        Dim strDb As String = Path.Combine(strRoot, "Work", "T014", "EFanPlan.mdb")
        Using p As Process = StartExe(strRoot, "EFanPlanSub04.exe", "T014")
            Try
                Assert.True(WaitWindow(p, "送信"), "the FAX cover window did not open")
                Assert.True(PumpUntil(Function() Sqlite(strDb, "select count(*) from tblNots03 where RecNo=1") = "1"), "no first recipient row")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>014-1: without the project's database it closes at once.</summary>
    <Fact>
    Public Sub Start_WithoutTheProjectCloses()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "KanriNo=NONE"})
        Using p As Process = StartExe(strRoot, "EFanPlanSub04.exe", "NONE")
            Try
                Assert.True(p.WaitForExit(60000), "it did not close")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
