Imports System.IO
Imports Xunit

''' <summary>021 VallaFen, the utility menu (補助機能), started as LinkExe starts it from 002's 補助機能 (PhaseNo 15).</summary>
Public Class Part021Tests

    ''' <summary>A run folder with the exes and the hand-over LinkExe writes for phase 15 (no project chosen).</summary>
    Private Shared Function StartMenu(ByRef strRoot As String) As Process
        strRoot = MakeRunFolderWithExes()
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "JobNo=1", "PhaseNo=15", "KanriNo="})
        Return StartExe(strRoot, "VallaFen.exe")
    End Function

    ''' <summary>021-1: started as LinkExe starts phase 15, the program shows its utility menu.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_ShowsMenu()
        Dim strRoot As String = ""
        Using p As Process = StartMenu(strRoot)
            Try
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 021-7, 021-11: 各種ﾕｰｻﾞｰ設定値変更 → 電気代、消費税率の設定, new cost 31 and tax 8, OK: the user's
    ''' RunCostDB tblCost and the settings file hold the new values.
    ''' </summary>
    <Fact>
    Public Sub UserSettings_CostAndTax_WritesRunCostDbAndIni()
        Dim strRoot As String = ""
        Using p As Process = StartMenu(strRoot)
            Try
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 319 416 click 1")                                '各種ﾕｰｻﾞｰ設定値変更
                Assert.True(WaitWindow(p, "設定値変更", 20), "the user settings did not open")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 216 452 click 1")                                '電気代、消費税率の設定
                Assert.True(WaitWindow(p, "消費税率の設定", 20), "the cost dialog did not open")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 451 284 click --repeat 3 1 key ctrl+a type 31")
                Xdotool("mousemove 451 405 click --repeat 3 1 key ctrl+a type 8")
                Xdotool("mousemove 579 495 click 1")                                'OK
                Threading.Thread.Sleep(2000)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("31.0|8", Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "SELECT RunCost, ConsTax FROM tblCost"))
        Assert.Contains("sngRunCost=31", File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
    End Sub

    ''' <summary>
    ''' 021-13: シンボル表示色設定 (its previews drawn with the shape class), Y管 set to blue, OK: the user's
    ''' RunCostDB tblColorName holds Blue for B (the table 002 copies from the master at its start).
    ''' </summary>
    <Fact>
    Public Sub UserSettings_SymbolColour_WritesColorName()
        Dim strRoot As String = ""
        Using p As Process = StartMenu(strRoot)
            Try
                Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "ATTACH '" & Path.Combine(strRoot, "Msta", "RunCostDB.mdb") & "' AS m; CREATE TABLE tblColorName AS SELECT * FROM m.tblColorName")
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 319 416 click 1")                                '各種ﾕｰｻﾞｰ設定値変更
                Assert.True(WaitWindow(p, "設定値変更", 20), "the user settings did not open")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 484 172 click 1")                                'シンボル表示色設定
                Assert.True(WaitWindow(p, "シンボル表示色設定", 20), "the colour dialog did not open")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 183 223 click 1")                                'Y管: Blue
                Xdotool("mousemove 723 601 click 1")                                'OK
                Threading.Thread.Sleep(2000)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("Blue", Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "SELECT ColorName FROM tblColorName WHERE Kigou='B'"))
    End Sub
End Class
