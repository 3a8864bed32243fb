Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06's whole-building calculation and judgement (phase 11), started as LinkExe starts it.</summary>
Public Class Part007CalcTests

    ''' <summary>
    ''' Part007Tests' planned project with the unit VF-100J as an exhaust duct unit (KikiType 9) whose flow the detail
    ''' step left (RAQ1 130); the rooms shared as the room reader takes them (ApplyKbn 51/52): Living in 共用1 with the
    ''' unit, Bed in 共用2; DuctRASA the side judged.
    ''' </summary>
    Private Shared Function MakeCalcProject(ByVal strPhase As String, ByVal intRASA As Integer) As String
        Dim strRoot As String = Part007Tests.MakePlannedProject(strPhase)
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET RAQ1=130, RAP1=7.61, RASelectNotch=1, KikiType=9; UPDATE tblRoom SET ApplyKbn=51; UPDATE tblRoom SET AreaNo=2, ApplyKbn=52 WHERE RoomName='Bed'; UPDATE tblBukken SET DuctRASA=" & intRASA)
        Return strRoot
    End Function

    ''' <summary>How many shown windows (labels are X windows too) carry exactly the text.</summary>
    Private Shared Function CountShown(ByVal strText As String) As Integer
        Dim intCount As Integer = 0
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10), ChrW(13)) = strText Then intCount += 1
        Next
        Return intCount
    End Function

    ''' <summary>
    ''' 007-37/007-40/007-41: on the supply side the exhaust unit gives no effective flow; 詳細表示 shows the verdict panel,
    ''' and 排気側 calculates again (the sheet set up anew, back in the list view): in the detail the unit's 130 m³/h is the
    ''' shared area's effective flow (beside the exhaust balance).
    ''' </summary>
    <Fact>
    Public Sub Phase11_ExhaustSide_SumsTheUnitsFlow()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 0)
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("詳細表示")
                Assert.True(Part007Tests.Shown("機器風量合計(m3/h)"), "the detail view is not shown")
                Assert.Equal(1, CountShown("130.00"))
                Part007Tests.ClickButton("排気側")
                Assert.True(PumpUntil(Function() Not Part007Tests.Shown("機器風量合計(m3/h)", 1), 30), "the judgement was not calculated again")
                Part007Tests.ClickButton("詳細表示")
                Assert.True(PumpUntil(Function() CountShown("130.00") = 2, 30), "the exhaust side did not sum the unit's flow")
                Assert.Equal("1", Sqlite(Part007Tests.ProjectDb(strRoot), "select DuctRASA from tblBukken"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>The 換気計算詳細 tab from the judgement (phase 11) shows the detail panel in the judgement's place.</summary>
    <Fact>
    Public Sub Phase11_DetailTab_HidesTheJudgement()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 0)
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("詳細表示"), "the judgement is not shown")
                Xdotool("mousemove 561 49 click 1")   ' tlsMenuBtn52 [自由設計] 換気計算詳細
                Assert.True(Part007Tests.Shown("強"), "the detail panel did not open")
                Assert.True(PumpUntil(Function() Not Part007Tests.Shown("詳細表示", 1), 30), "the judgement stays over the detail")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-39: 共用2 shows that area's judgement (no unit, no flow); 共用1 the unit's 130 m³/h again.</summary>
    <Fact>
    Public Sub Phase11_AreaChoice_ShowsThatAreasFlow()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 1)
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("詳細表示")
                Assert.True(PumpUntil(Function() CountShown("130.00") = 2, 30), "the unit's flow is not shown on the exhaust side")
                Part007Tests.ClickButton("共用2")
                Assert.True(PumpUntil(Function() CountShown("130.00") = 1, 30), "共用2 still shows 共用1's flow")
                Part007Tests.ClickButton("共用1")
                Assert.True(PumpUntil(Function() CountShown("130.00") = 2, 30), "共用1 does not show the unit's flow")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Both rooms in 共用1, Bed split by 詳細計算 (tblRoomCalc, one row named Loft): the rows are read under Bed and
    ''' counted once, 必要換気量 the rooms' own (48 and 24 m³ at 0.5 回/h). A named row stopped Activated (RoomNameSet).
    ''' </summary>
    <Fact>
    Public Sub Phase11_DetailCalcRoom_IsCountedOnce()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 1)
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblRoom SET AreaNo=1, ApplyKbn=51; INSERT INTO tblRoomCalc (RoomID,SeqNumber,RoomName,FloorID,RoomArea,RoomHeight,RoomCapacity) VALUES (2,3,'',1,8,2.5,20),(2,4,'Loft',1,2,2,4)")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("詳細表示")
                Assert.True(Part007Tests.Shown("36.00"), "必要換気量 is not the two rooms' own")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-43: 次へ leaves the judgement: 共用2 has no unit, so 不適合 is asked (Cancel stays); answered OK, the duct part
    ''' check (frmDuctMitu) confirmed, the verdicts (不適合: air changes, flow) go to tblBukken, the unit's RA P-Q sheet to tblPQDuct, and phase 12 is
    ''' handed over.
    ''' </summary>
    <Fact>
    Public Sub Phase11_Next_KeepsTheVerdictAndHandsOver()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 1)
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("次へ")
                Assert.True(WaitWindow(p, "ﾃﾞｰﾀ登録"), "no 不適合 question")
                Part007Tests.ClickButton("Cancel")
                Threading.Thread.Sleep(3000)
                Assert.DoesNotContain("PhaseNo=12", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Part007Tests.ClickButton("次へ")
                While WaitWindow(p, "ﾃﾞｰﾀ登録", 5)
                    Part007Tests.ClickButton("OK")
                    Threading.Thread.Sleep(1000)
                End While
                Assert.True(Part007Tests.Shown("ダクト品番組合せの確認・設定"), "the duct part check is not shown")
                Part007Tests.ClickButton("OK")
                Assert.True(Part007Tests.HandedOver(strRoot, "PhaseNo=12"), "phase 12 was not handed over")
                Assert.Equal("1|1|0", Sqlite(Part007Tests.ProjectDb(strRoot), "select Judge_Sw||'|'||Judge_SwQ||'|'||Judge_SwLocal from tblBukken"))
                Assert.Equal("1|RA|1", Sqlite(Part007Tests.ProjectDb(strRoot), "select BuzaiID||'|'||RASA||'|'||OutFlg from tblPQDuct"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-48: FDあり on the planning screen is saved with the plan (tblBukken2.FDType 1).</summary>
    <Fact>
    Public Sub Planning_FD_IsSavedWithThePlan()
        Dim strRoot As String = MakeCalcProject("PhaseNo=9", 1)
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("必要換気量表示"))
                ' cboFD stands left of 必要換気量表示 (its own window has no name): open it, take the second item.
                For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
                    If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Trim() = "必要換気量表示" Then Xdotool("mousemove --window " & strId.Trim() & " -- -40 10 click 1")
                Next
                Threading.Thread.Sleep(1000)
                Xdotool("key Down Return")
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select FDType from tblBukken2") = "1.0", 30), "FDあり was not saved")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-47: 詳細表示 of the system list opens the room details (部屋詳細) for the placed unit.</summary>
    <Fact>
    Public Sub Planning_RoomDetails_Open()
        Dim strRoot As String = MakeCalcProject("PhaseNo=9", 1)
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("詳細表示")
                Assert.True(Part007Tests.Shown("部屋詳細"), "the room details are not shown")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-42: the unit made 個別 (Kobetu 1) in Living, both rooms 個別 (ApplyKbn 2): table C lists Living with the unit and
    ''' Bed without one; on the supply side neither gets the 24/12 m³/h needed, so 次へ asks 個別 不適合 and the verdict
    ''' kept (tblBukken.Judge_Sw, which no shared-area air change sets here) is 1.
    ''' </summary>
    <Fact>
    Public Sub Phase11_KobetuRooms_JudgedInTableC()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 0)
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET Kobetu=1; UPDATE tblRoom SET ApplyKbn=2, AreaNo=0; UPDATE tblBuzaiD SET RoomID=1, RoomName='Living', FloorName='1F' WHERE BuzaiID=1")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("次へ")
                While WaitWindow(p, "ﾃﾞｰﾀ登録", 5)
                    Part007Tests.ClickButton("OK")
                    Threading.Thread.Sleep(1000)
                End While
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select Judge_Sw from tblBukken") = "1", 30), "the 個別 rooms were not judged")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-42: in table C the 個別 unit's notch (強, as stored) is changed to 弱 (double-click, the second item): the room is
    ''' calculated again at 弱 and 保存 keeps notch 2 for the unit (tblHinbanD.SelectNotch).
    ''' </summary>
    <Fact>
    Public Sub Phase11_KobetuNotchEdited_IsKept()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 1)
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET Kobetu=1, NotchType=1, SelectNotch=1; UPDATE tblRoom SET ApplyKbn=2, AreaNo=0; UPDATE tblBuzaiD SET RoomID=1, RoomName='Living', FloorName='1F' WHERE BuzaiID=1")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("詳細表示"), "the judgement is not shown")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 329 148 click --repeat 2 --delay 120 1")   ' Living's 風量ノッチ (table C, column 6)
                Threading.Thread.Sleep(1500)
                Xdotool("key Down Return")
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select SelectNotch from tblHinbanD") = "2", 30), "the notch chosen in table C was not kept")
                Part007Tests.ClickButton("OK")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-42: in the shared-area table B the unit's notch (強, as stored) is changed to 弱 (double-click, the second item):
    ''' table B and the areas' checks are calculated again and 保存 keeps notch 2 for the unit (tblHinbanD.SelectNotch).
    ''' </summary>
    <Fact>
    Public Sub Phase11_SharedNotchEdited_IsKept()
        Dim strRoot As String = MakeCalcProject("PhaseNo=11", 1)
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET NotchType=1, SelectNotch=1")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("詳細表示"), "the judgement is not shown")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 560 378 click --repeat 2 --delay 120 1")   ' the unit's 風量ノッチ (table B, column 10)
                Threading.Thread.Sleep(1500)
                Xdotool("key Down Return")
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select SelectNotch from tblHinbanD") = "2", 30), "the notch chosen in table B was not kept")
                Part007Tests.ClickButton("OK")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

End Class
