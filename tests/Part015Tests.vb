Imports System.IO
Imports Xunit

''' <summary>015 EFanplanSub05, the local-ventilation dialogs and their host.</summary>
Public Class Part015Tests

    ''' <summary>015-6: started with the project handed over, the host opens on the project's tblKanki.</summary>
    <Fact>
    Public Sub Start_OpensTheHostOnTheProject()
        Dim strRoot As String = MakeRunFolderWithExes()
        HandOver(strRoot, "T015")
        Using p As Process = StartExe(strRoot, "EFanPlanSub05.exe")
            Try
                Assert.True(WaitWindow(p, "局所換気計算"), "the host window did not open")
                ' A MsgBox carries the same title; the host is the one as wide as its grid.
                Assert.True(Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10)).Any(
                    Function(w) w.Trim() <> "" AndAlso Xdotool("getwindowgeometry " & w.Trim()).Contains("Geometry: 896x")),
                    "the host window with its grid was not shown")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

End Class
