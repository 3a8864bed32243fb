Imports System.IO
Imports Xunit

''' <summary>017 EFanplanSub07, the estimate cover settings.</summary>
Public Class Part017Tests

    ''' <summary>017-1/017-10: started by 021 with "UTIL" in SUB07.DAT it opens the master cover; closing answers -9.</summary>
    <Fact>
    Public Sub StartFromUtility_OpensAndAnswersMinus9OnClose()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strSub As String = Path.Combine(strRoot, "User", "SUB07.DAT")
        File.WriteAllLines(strSub, {"UTIL", "", "1"})
        Using p As Process = StartExe(strRoot, "EFanPlanSub07.exe")
            Try
                Assert.True(WaitWindow(p, "見積表紙登録"), "the cover window did not open")
                For intTry As Integer = 1 To 3
                    CloseWindow(p)
                    If p.WaitForExit(10000) Then Exit For
                Next
                Assert.True(p.HasExited, "it did not close")
                Assert.Equal("-9", File.ReadAllText(strSub).Trim())
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
