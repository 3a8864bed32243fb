Imports System.IO
Imports Xunit

''' <summary>002 EFanPlan, the main program.</summary>
Public Class Part002Tests

    ''' <summary>002-1/002-2: started without arguments, the program opens its 初期設定 page and seeds the user folder.</summary>
    <Fact>
    Public Sub Start_ShowsSyokiPageAndSeedsUserFolder()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Delete(Path.Combine(strRoot, "User", "RunCostDB.mdb"))
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow("初期設定"), "the 初期設定 page did not open")
                Assert.True(File.Exists(Path.Combine(strRoot, "User", "MethodDB.mdb")))
                Assert.True(File.Exists(Path.Combine(strRoot, "User", "RunCostDB.mdb")))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
