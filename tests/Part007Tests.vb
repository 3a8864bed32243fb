Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06, プランニング (phases 9/10/11), started as LinkExe starts it.</summary>
Public Class Part007Tests

    Private Const mcstrKanriNo As String = "K0007"

    ''' <summary>
    ''' A run folder with project K0007 handed over with PhaseNo 9: one drawing (plan1.bmp) in tblZumen, two
    ''' rooms on it, the project and plan rows; User\KaisyaDB and User\RunCostDB as 002 leaves them.
    ''' </summary>
    Friend Shared Function MakeProject(Optional ByVal strPhase As String = "PhaseNo=9") As String
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Copy(Path.Combine(strRoot, "Msta", "KaisyaDB.mdb"), Path.Combine(strRoot, "User", "KaisyaDB.mdb"), True)
        File.Copy(Path.Combine(strRoot, "Msta", "RunCostDB.mdb"), Path.Combine(strRoot, "User", "RunCostDB.mdb"), True)
        HandOver(strRoot, mcstrKanriNo, "JobNo=1", strPhase, "Kenmei=プラン邸", "PlanNo=1", "PlanGroupNo=1", "ZumenID=1", "ZumenCnt=1", "Hz=50")
        Using b As New Drawing.Bitmap(800, 560, Drawing.Imaging.PixelFormat.Format24bppRgb)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                g.Clear(Drawing.Color.White)
                g.DrawRectangle(Drawing.Pens.Black, 50, 50, 700, 460)
            End Using
            b.Save(Path.Combine(strRoot, "Work", mcstrKanriNo, "plan1.bmp"), Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Sqlite(ProjectDb(strRoot),
               "INSERT INTO tblBukken (Kenmei, EditDate) VALUES ('プラン邸','2025/01/01'); INSERT INTO tblPlan (PlanNo,PlanGroupNo,PlanName) VALUES (1,1,'第3種');" &
               "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (1,'plan1.bmp',1,'1階',1);" &
               "INSERT INTO tblRoom (ZumenID,SeqNumber,Floor,RoomName,RoomHeight,RoomType,RoomArea,RoomCapacity,RoomID,Ventilation,X1,Y1,X2,Y2,AreaNo,ApplyKbn,FloorID,FloorNew) VALUES " &
               "(1,1,'1F','Living',2.4,'居室',20,48,1,0.5,100,100,400,300,1,0,1,'1F'),(1,2,'1F','Bed',2.4,'居室',10,24,2,0.5,400,100,700,300,1,0,1,'1F');")
        Return strRoot
    End Function

    Friend Shared Function ProjectDb(ByVal strRoot As String) As String
        Return Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
    End Function

    Friend Shared Function StartPlanning(ByVal strRoot As String) As Process
        Dim p As Process = StartExe(strRoot, "EFanPlanPh06.exe")
        Assert.True(WaitWindow(p, "プランニング - (K0007) - プラン邸"), "the planning screen did not open on K0007")
        Threading.Thread.Sleep(3000)   ' Activated loads the plan after the window shows
        Return p
    End Function

    ''' <summary>Ends every program started in the run folder (007 and the phase it handed over to).</summary>
    Friend Shared Sub KillRun(ByVal strRoot As String)
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(strRoot) Then prc.Kill()
            Catch
            End Try
        Next
    End Sub

    ''' <summary>True when a program of the run folder runs the exe (the next phase that LinkExe started).</summary>
    Friend Shared Function Running(ByVal strRoot As String, ByVal strExe As String) As Boolean
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(Path.Combine(strRoot, strExe)) Then Return True
            Catch
            End Try
        Next
        Return False
    End Function

    ''' <summary>Clicks the shown button (an X window named by its text), retrying until it is there.</summary>
    Friend Shared Sub ClickButton(ByVal strText As String, Optional ByVal intSeconds As Integer = 30)
        Dim strFound As String = ""
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10), ChrW(13)) = strText Then strFound = strId.Trim()
            Next
            If strFound <> "" Then Exit Do
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Assert.NotEqual("", strFound)
        Xdotool("mousemove --window " & strFound & " 8 8 click 1")
    End Sub

    ''' <summary>True while a shown window (a form or a control: Mono makes each an X window) carries exactly the text.</summary>
    Friend Shared Function Shown(ByVal strText As String, Optional ByVal intSeconds As Integer = 30) As Boolean
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10), ChrW(13)) = strText Then Return True
            Next
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return False
    End Function

    Friend Shared Function HandedOver(ByVal strRoot As String, ByVal strPhase As String) As Boolean
        Return PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains(strPhase), 60)
    End Function

    ''' <summary>007-1: started as LinkExe starts it (PhaseNo 9, KanriNo in EFanLink_10.ini), the planning screen opens and stays.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_ShowsThePlanningScreen()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.False(p.HasExited, "007 ended after opening")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-1 with a branch whose text holds two fields (system row and item, as a pasted symbol stores it): the plan opens.
    ''' The branch's part number was read from an eighth field it does not have (IndexOutOfRangeException).
    ''' </summary>
    <Fact>
    Public Sub Start_BranchWithTwoFields_OpensThePlan()
        Dim strRoot As String = MakeProject()
        Sqlite(ProjectDb(strRoot),
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolYKan','1,分岐',150,321,0,0,20,0,20,0,1.0,1,'B','YB-100',0,0,1,1.0,'');")
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(Shown("描画(D)"), "the planning panel is not shown")
                Assert.False(p.HasExited, "007 ended on the branch")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-1, the mistake it checks: without a KanriNo in the hand-over it says to start from EFanPlan.exe and ends.</summary>
    <Fact>
    Public Sub Start_WithoutKanriNo_Refuses()
        Dim strRoot As String = MakeProject()
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "PhaseNo=9"})
        Using p As Process = StartExe(strRoot, "EFanPlanPh06.exe")
            Try
                Assert.True(WaitWindow(p, "EFanPlanPh06", 60), "no refusal message")
                ClickButton("OK")
                Assert.True(p.WaitForExit(30000), "007 did not end after refusing")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-26: 保存 writes the plan to the project database (the drawings' symbol-size rows in tblZukei) and says so.</summary>
    <Fact>
    Public Sub Save_WritesThePlan()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.Equal("0", Sqlite(ProjectDb(strRoot), "select count(*) from tblZukei"))
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select count(*) from tblZukei where ZukeiType='zktKigouRatio' and ZumenID=1") = "2", 60), "the plan was not saved")
                Assert.True(WaitWindow(p, "保存", 30), "no message after saving")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-3: a right click on a drawing with no shape on it opens no error; 保存 still writes the plan.</summary>
    <Fact>
    Public Sub RightClick_OnAnEmptyDrawing_Save()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                Xdotool("mousemove 600 500 click 3 sleep 1.5 key Escape sleep 1")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select count(*) from tblZukei where ZukeiType='zktKigouRatio' and ZumenID=1") = "2", 60), "the plan was not saved")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-27: 次へ pages the plan out (the duct part check of 013's frmDuctMitu, OK) and hands over to the application plan (PhaseNo 12, EFanPlanPh09), closing 007.</summary>
    <Fact>
    Public Sub Next_HandsOverToTheApplicationPlan()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("次へ")
                Assert.True(WaitWindow(p, "ダクト品番組合せの確認・設定", 60), "the duct part check did not open")
                ClickButton("OK")
                Assert.True(HandedOver(strRoot, "PhaseNo=12"), "PhaseNo 12 was not handed over")
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
                Assert.True(Running(strRoot, "EFanPlanPh09.exe"), "phase 12 (EFanPlanPh09) was not started")
                Assert.Equal("1", Sqlite(ProjectDb(strRoot), "select mcintPhasePlanning from tblPhase"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-27: 戻る saves and hands over to room setup (PhaseNo 6, EFanPlanPh03), closing 007.</summary>
    <Fact>
    Public Sub Back_HandsOverToRoomSetup()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("戻る")
                Assert.True(HandedOver(strRoot, "PhaseNo=6"), "PhaseNo 6 was not handed over")
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
                Assert.True(Running(strRoot, "EFanPlanPh03.exe"), "phase 6 (EFanPlanPh03) was not started")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-1/007-30: handed over with PhaseNo 10 it opens on the detail panel (RA/SA sheets, ratios), not the drawing.</summary>
    <Fact>
    Public Sub Start_Phase10_ShowsTheDetailPanel()
        Dim strRoot As String = MakeProject("PhaseNo=10")
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(Shown("RA系統詳細"), "the detail panel is not shown")
                Assert.True(Shown("最終風量分配率入力", 5), "the detail panel is not shown")
                Assert.False(Shown("描画(D)", 3), "the planning panel is shown in phase 10")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-1/007-37: handed over with PhaseNo 11 it opens on the judgement panel (individual and shared tables, the side switch).</summary>
    <Fact>
    Public Sub Start_Phase11_ShowsTheJudgement()
        Dim strRoot As String = MakeProject("PhaseNo=11")
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(Shown("排気側"), "the judgement panel is not shown")
                Assert.False(Shown("描画(D)", 3), "the planning panel is shown in phase 11")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-41: 給気側/排気側 switches the side judged and keeps it in tblBukken.DuctRASA (1 exhaust, 0 supply).</summary>
    <Fact>
    Public Sub RASA_SideIsKeptInTheProject()
        Dim strRoot As String = MakeProject("PhaseNo=11")
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("排気側")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select DuctRASA from tblBukken") = "1", 30), "排気側 was not kept")
                ClickButton("給気側")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select DuctRASA from tblBukken") = "0", 30), "給気側 was not kept")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-25: with a 1-minute auto-save interval the plan is written for recovery (tblZukei's symbol-size rows) without 保存.</summary>
    <Fact>
    Public Sub AutoSave_WritesThePlanAfterTheInterval()
        Dim strRoot As String = MakeProject()
        File.AppendAllText(Path.Combine(strRoot, "EFanPlan_10.ini"), vbLf & "intAutoSaveInterval=1" & vbLf)
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.Equal("0", Sqlite(ProjectDb(strRoot), "select count(*) from tblZukei"))
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select count(*) from tblZukei where ZukeiType='zktKigouRatio'") = "2", 120), "no auto-save within two minutes")
                Assert.False(p.HasExited)
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-12/007-26: the palette's 天井換気扇 chosen, 描画(D), its part VF-100J taken in 品番決定 (OK): the unit is placed
    ''' (system list), and 保存 writes it to tblHinbanD/tblBuzaiD, its symbol to tblZukeiD and its RA port to tblPointD.
    ''' </summary>
    <Fact>
    Public Sub Draw_PlacesTheUnit_SaveWritesIt()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇 (the screen is laid out from the ini's defaults)
                Threading.Thread.Sleep(1000)
                ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                ClickButton("OK")
                AnswerNotch(p)
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select count(*) from tblZukei") = "2", 60), "the plan was not saved")
                Assert.Equal("VF-100J|1", Sqlite(ProjectDb(strRoot), "select Hinban||'|'||HontID from tblHinbanD"))
                Assert.Equal("D|VF-100J", Sqlite(ProjectDb(strRoot), "select Kigou||'|'||Hinban from tblBuzaiD"))
                Assert.Equal("zktSymbolMainUnit", Sqlite(ProjectDb(strRoot), "select ZukeiType from tblZukeiD"))
                Assert.Equal("RA", Sqlite(ProjectDb(strRoot), "select group_concat(SR) from tblPointD"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-1, the mistake it checks: a project with no drawing says so and hands over to drawing setup (PhaseNo 4, EFanPlanPh01), closing 007.</summary>
    <Fact>
    Public Sub Start_WithoutDrawing_SendsToDrawingSetup()
        Dim strRoot As String = MakeProject()
        Sqlite(ProjectDb(strRoot), "DELETE FROM tblZumen;")
        Using p As Process = StartExe(strRoot, "EFanPlanPh06.exe")
            Try
                Assert.True(WaitWindow(p, "プランニング", 60), "007 did not open")
                ClickButton("OK", 60)
                Assert.True(HandedOver(strRoot, "PhaseNo=4"), "PhaseNo 4 was not handed over")
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
                Assert.True(Running(strRoot, "EFanPlanPh01.exe"), "phase 4 (EFanPlanPh01) was not started")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>Places the palette's 天井換気扇 with 描画(D) and its part VF-100J (品番決定 OK, its notch 強).</summary>
    Friend Shared Sub PlaceUnit(ByVal p As Process)
        Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇 (the screen is laid out from the ini's defaults)
        Threading.Thread.Sleep(1000)
        ClickButton("描画(D)")
        Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
        ClickButton("OK")
        AnswerNotch(p)
    End Sub

    ''' <summary>VF-100J has two notches (tbl_Hontai.notch 2): ノッチ選択 asks; Return takes the first (強).</summary>
    Friend Shared Sub AnswerNotch(ByVal p As Process)
        Assert.True(WaitWindow(p, "ノッチ選択", 60), "the notch choice did not open")
        Threading.Thread.Sleep(1000)
        Xdotool("key Return")
        Assert.True(PumpUntil(Function() Not WaitWindow(p, "ノッチ選択", 1), 30), "the notch choice stayed open")
        Threading.Thread.Sleep(2000)
    End Sub

    ''' <summary>007-19, the mistake it checks: 一括設定・天井 with no ceiling unit on the plan says so (天井設置用機器がありません) and closes the dialog.</summary>
    <Fact>
    Public Sub UnitSet_WithoutUnits_SaysSoAndCloses()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("一括設定・天井")
                Assert.True(WaitWindow(p, "ユニット毎での一括設定", 60), "no message about the missing units")
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not Shown("天井設置機器の一括設定", 1), 30), "the dialog stayed open")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-19: with a placed unit, 一括設定・天井 opens 天井設置機器の一括設定 on it (no missing-unit message); キャンセル closes it.</summary>
    <Fact>
    Public Sub UnitSet_WithAUnit_OpensOnIt()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                PlaceUnit(p)
                ClickButton("一括設定・天井")
                Assert.True(WaitWindow(p, "天井設置機器の一括設定", 60), "the ceiling-unit dialog did not open")
                Assert.False(WaitWindow(p, "ユニット毎での一括設定", 5), "the placed unit was not offered")
                ClickButton("キャンセル")
                Assert.True(PumpUntil(Function() Not Shown("天井設置機器の一括設定", 1), 30), "キャンセル did not close the dialog")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-20: 一括設定・壁 opens 壁設置機器の一括設定 set up by its Load (the switch buttons 全てはずす/全てつける hidden, パイプファン等 chosen); 適用 closes it.</summary>
    <Fact>
    Public Sub UnitSetKabe_OpensSetUp_ApplyCloses()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("一括設定・壁")
                Assert.True(WaitWindow(p, "壁設置機器の一括設定", 60), "the wall-unit dialog did not open")
                Assert.True(Shown("パイプファン等", 10))
                Assert.False(Shown("全てはずす", 3), "Load did not set the dialog up")
                ClickButton("適用")
                Assert.True(PumpUntil(Function() Not Shown("壁設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                Assert.False(p.HasExited)
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-7 (frmPropD): the placed unit's properties open from its row of the system list (double-click). 個別 without a
    ''' room is refused (「個別」部屋設定ﾁｪｯｸ); back on 共用1 with the room Living, OK writes it to the plan and 保存 to tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub Property_RoomIsWrittenBack()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                PlaceUnit(p)
                Xdotool("mousemove 800 119 click --repeat 2 --delay 80 1")   ' the unit's row of the system list
                Assert.True(PumpUntil(Function()
                                          ' the dialog fills itself when it is activated (the list may keep the focus)
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "the property dialog did not open on the unit")
                Xdotool("mousemove 232 525 click 1 sleep 1 key Up sleep 0.5 key Return sleep 1")   ' 換気対応区分: 個別
                Xdotool("mousemove 742 579 click 1")                                             ' OK
                Assert.True(WaitWindow(p, "部屋設定", 30), "個別 without a room was not refused")
                Xdotool("key Return sleep 1 mousemove 232 525 click 1 sleep 1 key Down sleep 0.5 key Return sleep 1")   ' 共用1
                Xdotool("mousemove 390 534 click 1 sleep 1 mousemove 742 579 click 1")         ' the room Living, OK
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select RoomName||'|'||RoomID from tblBuzaiD") = "Living|1", 60), "the room was not written back")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-3/007-12: the palette's ダクト100φ with 描画(D), then clicks from the unit's RA
    ''' port draw the duct on the plan segment by segment (the rubber band and the segments through the Windows drawing
    ''' calls); 保存 writes its two segments to tblZukeiD (zktBezier), its part to tblBuzaiD and its start, snapped onto the unit's RA port, to tblPointD.
    ''' </summary>
    <Fact>
    Public Sub Duct_DrawnFromTheUnit_SaveWritesIt()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                PlaceUnit(p)
                Xdotool("mousemove 815 380 click 1")   ' the palette row ダクト100φ
                Threading.Thread.Sleep(1000)
                ClickButton("描画(D)")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 352 396 click 1 sleep 1 mousemove 300 397 sleep 0.5 mousemove 259 398 click 1 sleep 1 mousemove 259 318 sleep 0.5 mousemove 259 238 click 1 sleep 1")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select count(*) from tblZukeiD where ZukeiType='zktBezier'") = "2", 60), "the duct was not drawn and saved")
                Assert.Equal("R|A0", Sqlite(ProjectDb(strRoot), "select Kigou||'|'||Hinban from tblBuzaiD where Kigou='R'"))
                Assert.Equal("1", Sqlite(ProjectDb(strRoot), "select count(*) from tblPointD a join tblPointD b on a.X=b.X and a.Y=b.Y where a.SR='RA' and b.Kigou='START'"))   ' the duct starts on the unit's port
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-31 (the duct sheet phase 10 calculates on, SetDuctSheet): a unit whose RA port is joined to a duct (the plan as
    ''' drawing and saving leave it: flexBuzai/flexPoint rows) gets the layout its readers read: the duct block R from row 2
    ''' with its ID (+1), size in m (+5), length (+10), λ (+11), ζ of a bend (+12) and bends (+13); two total rows; the unit
    ''' block D at row 19 with its ID; the room, ▲ and total rows below (38 rows).
    ''' </summary>
    <Fact>
    Public Sub DuctSheet_HoldsTheDuctAboveTheUnit()
        Dim strRoot As String = MakeRunFolder()
        Dim objSheet(,) As Object = Nothing
        OnUi(Sub()
                 PointIni(Global.EFanPlanPh06.basFanPlanning.gIni, strRoot)
                 Global.EFanPlanPh06.basCommon.OpenMstDB()
                 Dim f As Global.EFanPlanPh06.frmMain = Global.EFanPlanPh06.My.MyProject.Forms.frmMain
                 f.flexBuzai.Cols.Count = 34
                 f.flexBuzai.Rows.Count = 3
                 For Each objRow As Object() In {New Object() {1, 1, "VF-100J", "D", 0, 0, 0, 0, 0}, New Object() {2, 1, "A0", "R", 100, 5, 2, 0.02, 0.3}}
                     Dim r As Integer = CInt(objRow(0))
                     f.flexBuzai(r, 2) = objRow(0) : f.flexBuzai(r, 1) = objRow(1) : f.flexBuzai(r, 3) = objRow(2) : f.flexBuzai(r, 4) = objRow(3)
                     f.flexBuzai(r, 8) = objRow(4) : f.flexBuzai(r, 9) = objRow(5) : f.flexBuzai(r, 10) = objRow(6) : f.flexBuzai(r, 11) = objRow(7) : f.flexBuzai(r, 7) = objRow(8)
                 Next
                 f.flexPoint.Cols.Count = 14
                 f.flexPoint.Rows.Count = 4
                 For Each objRow As Object() In {New Object() {1, 1, 1, "D", "RA", 2, 2}, New Object() {2, 2, 1, "START", "", 0, 0}, New Object() {3, 2, 2, "END", "", 1, 1}}
                     Dim r As Integer = CInt(objRow(0))
                     f.flexPoint(r, 0) = objRow(1) : f.flexPoint(r, 1) = objRow(2) : f.flexPoint(r, 2) = objRow(3) : f.flexPoint(r, 5) = objRow(4) : f.flexPoint(r, 7) = objRow(5) : f.flexPoint(r, 8) = objRow(6)
                 Next
                 Global.EFanPlanPh06.basPqPrintSpline.SelectRASA = 0
                 Global.EFanPlanPh06.basSetDuctSheet.SetDuctSheet(1, "VF-100J")
                 ReDim objSheet(f.flexRA.Rows.Count - 1, f.flexRA.Cols.Count - 1)
                 For r As Integer = 0 To f.flexRA.Rows.Count - 1
                     For c As Integer = 0 To f.flexRA.Cols.Count - 1
                         objSheet(r, c) = f.flexRA(r, c)
                     Next
                 Next
             End Sub)
        Assert.Equal(38, objSheet.GetLength(0))
        Assert.Equal({"R", "A0", "2", "0.1", "5", "0.02", "0.3", "2"}, {objSheet(2, 1), objSheet(2, 3), objSheet(3, 3), objSheet(7, 3), objSheet(12, 3), objSheet(13, 3), objSheet(14, 3), objSheet(15, 3)}.Select(Function(o) CStr(o)).ToArray())
        Assert.Equal({"D", "VF-100J", "1"}, {objSheet(19, 1), objSheet(19, 3), objSheet(20, 3)}.Select(Function(o) CStr(o)).ToArray())
    End Sub

    ''' <summary>
    ''' 007-31 (the duct line of the P-Q curve: 020's CalcDuctPipe, linked into 007 in place of an empty body): the pipe
    ''' fan's duct loss from the part's bore (MstHinS0New.Kokei), λ, L, ζB and bends follows λ·L/D + ζB·n, so 10 m of duct
    ''' loses 2.6/1.6 times what 5 m does.
    ''' </summary>
    <Fact>
    Public Sub PQ_DuctLossFollowsTheDuctLength()
        Dim strRoot As String = MakeRunFolder()
        Dim sngP5 As Single
        Dim sngP10 As Single
        OnUi(Sub()
                 PointIni(Global.EFanPlanPh06.basFanPlanning.gIni, strRoot)
                 Global.EFanPlanPh06.basCommon.OpenMstDB()
                 Global.EFanPlanPh06.basFigure.OpenAutoPESDB()
                 Global.EFanPlanPh06.basPqPrintSpline.gintDuctPQ_S2030 = 1   ' the duct-only loss (no hood term)
                 Dim f As Global.EFanPlanPh06.frmHinPQDuct = Global.EFanPlanPh06.My.MyProject.Forms.frmHinPQDuct
                 f.InitilizeControls()
                 f.lblHinban.Text = "VF-100A"
                 f.txtInput(0).Text = "0.02" : f.txtInput(1).Text = "0.3" : f.txtInput(2).Text = "5" : f.txtInput(3).Text = "2"
                 Global.EFanPlanPh06.basPqPrint.CalcDuctPipe(-1, 0, 90, sngP5)
                 f.txtInput(2).Text = "10"
                 Global.EFanPlanPh06.basPqPrint.CalcDuctPipe(-1, 0, 90, sngP10)
             End Sub)
        Assert.True(sngP5 > 0, "no duct loss was calculated")
        Assert.Equal(2.6 / 1.6, sngP10 / sngP5, 3)
    End Sub

    ''' <summary>
    ''' K0007 as a duct plan (PlanNo 80, 自由設計) leaves phase 9 for the phase given: VF-100J (notch 強) on drawing 1, its RA
    ''' port joined to a 100φ duct of two drawn segments (A0, λ 0.02 and a bend's ζ 0.3 as entered, no length yet) that
    ''' ends on the grille GR-100W of the room Living; the detail and judgement steps open (tblPhase).
    ''' </summary>
    Friend Shared Function MakePlannedProject(ByVal strPhase As String) As String
        Dim strRoot As String = MakeProject(strPhase)
        Dim strLink As String = Path.Combine(strRoot, "EFanLink_10.ini")
        File.WriteAllText(strLink, File.ReadAllText(strLink).Replace("PlanNo=1", "PlanNo=80"))
        Sqlite(ProjectDb(strRoot),
               "UPDATE tblPlan SET PlanNo=80; UPDATE tblPhase SET mcintPhasePlanning=1, mcintPhaseCalcDuctSpec=1, mcintPhaseCalcDuct=1;" &
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,ZumenID,KikiType,TypeName,NotchType,SelectNotch,Opt,Filter1,Filter2,BR1,BR2) VALUES (1,1,'VF-100J',1,1,'天井換気扇','0',0,'','','','','');" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban) VALUES " &
               "('D',1,1,'VF-100J',1,'',1,'天井換気扇',0,0,0,1,0,'','','',''),('R',2,0,'A0',1,'A0',0,'',0.1,0.02,0.3,0,0,'','','',''),('A',3,1,'GR-100W',1,'',1,'丸形グリル',0.1,0,0,1,1,'Living','1F','','');" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES " &
               "(1,1,'RA',2,'D',0.1,'R',192,321,1,0),(2,1,'',1,'START',0.1,'D',192,321,1,0),(2,2,'',3,'END',0.1,'A',99,165,1,0),(3,1,'',2,'A',0.1,'R',99,165,2,0);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolMainUnit','1,D,1,天井換気扇,,1,1,VF-100J,,0,0,1,0',317,321,0,0,250,0,250,0,1.0,1,'D','VF-100J',0,1,1,1.0,'')," &
               "(1,0,'zktBezier','1,R,100,ダクト100φ,Duct100,0,2,A0,999,999,999,',192,321,99,325,146,323,5,1,1.0,0,'','',0,0,2,0.0,'')," &
               "(1,0,'zktBezier','1,R,100,ダクト100φ,Duct100,0,2,A0,999,999,999,',99,325,99,165,99,245,5,2,1.0,0,'','',0,0,3,0.0,'')," &
               "(1,0,'zktSymbolAirIn','1,A,2,丸形グリル,,0,3,GR-100W,,0,0,2,3',99,165,0,0,40,0,40,0,1.0,2,'A','GR-100W',1,1,4,1.0,'');")
        Return strRoot
    End Function

    ''' <summary>
    ''' 007-31 from the start (PhaseNo 10, as LinkExe hands over): the detail opens on the unit's RA sheet, the duct's length
    ''' taken from the drawing (DuctLen_2: 1.0 m, one bend), its loss against VF-100J's 強 P-Q curve (tbl_fan_pq); 保存 writes
    ''' the unit's flow, the duct loss at it and the notch (tblHinbanD), and the duct's length and bends (tblBuzaiD).
    ''' The flow is where the curve meets the duct loss ((0.2 + 0.3)·Pd, 6.35 Pa at 130 m³/h, ∝ Q²), kept on the half step
    ''' below (126.5), the loss recalculated there (6.01 Pa). It was the curve's end while 007's linked mPQ_Plot ran no duct
    ''' calculation on a duct plan (PlanNo >= 80).
    ''' </summary>
    <Fact>
    Public Sub Phase10_PQCurve_SaveWritesTheUnitsFlowAndLoss()
        Dim strRoot As String = MakePlannedProject("PhaseNo=10")
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(Shown("強"), "the notch buttons of the P-Q curve are not shown")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select RAQ1||'|'||RAP1||'|'||RASelectNotch from tblHinbanD") = "126.5|6.01|1", 60), "the unit's flow and loss were not saved")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select Dlen||'|'||DlenZ||'|'||Dpos from tblBuzaiD where Kigou='R'") = "1.0|1.0|1", 30), "the duct's length was not saved")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' With 不燃(VB) as the set duct kind (設定ダクト種類), the detail's first P-Q plot sets up the duct form without
    ''' checking that kind against a size not yet read (no 「φ0 の 不燃(VB) はありません」), so the unit's operating point is shown.
    ''' </summary>
    <Fact>
    Public Sub Phase10_SetKindNonFlammable_NoKindMessage()
        Dim strRoot As String = MakePlannedProject("PhaseNo=10")
        File.AppendAllText(Path.Combine(strRoot, "EFanPlan_10.ini"), "strDuctSyurui=N1" & vbCrLf)
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(Shown("強"), "the notch buttons of the P-Q curve are not shown")
                Assert.False(Shown("ﾀﾞｸﾄ種類選択", 10), "the duct kind message was shown")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-37 from the start (PhaseNo 11): the whole building is calculated (ProcessPageInCalcDuct, then addDuctKisyu's
    ''' judgement) and the shared area's verdict is shown (適合).
    ''' </summary>
    <Fact>
    Public Sub Phase11_WholeBuilding_ShowsTheVerdict()
        Dim strRoot As String = MakePlannedProject("PhaseNo=11")
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(Shown("排気側"), "the judgement panel is not shown")
                Assert.True(Shown("適合"), "no verdict of the shared area")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-27 on a new free design (PlanNo 80, tblHinbanK empty) from phase 11: 次へ (frmDuctMitu OK) writes the unit list
    ''' tblHinbanK, one row per unit (GroopNo its HontID, floor, kind, plan, list price); 016's estimate (SUB06.DAT, Excel)
    ''' then carries VF-100J with its price, and the cover its total. The table stayed empty, so the estimate was ¥0.
    ''' </summary>
    <Fact>
    Public Sub Phase11_Next_WritesTheUnitList_TheEstimateCarriesIt()
        Dim strRoot As String = MakePlannedProject("PhaseNo=11")
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("次へ")
                Assert.True(WaitWindow(p, "ダクト品番組合せの確認・設定", 60), "the duct part check did not open")
                ClickButton("OK")
                Assert.True(HandedOver(strRoot, "PhaseNo=12"), "PhaseNo 12 was not handed over")
            Finally
                KillRun(strRoot)
            End Try
        End Using
        Assert.Equal("1|VF-100J|1|1F|1|天井換気扇|80|20000", Sqlite(ProjectDb(strRoot), "select GroopNo||'|'||Hinban||'|'||FloorID||'|'||FloorNew||'|'||KikiType||'|'||KikiName||'|'||PlanNo||'|'||Tanka from tblHinbanK"))
        File.WriteAllText(Path.Combine(strRoot, "User", "SUB06.DAT"), String.Join(vbCrLf, {mcstrKanriNo, "2", "80", " ", " ", " "}) & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanSub06.exe")
            Assert.True(p.WaitForExit(90000), "016 did not end")
        End Using
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim strRead As String = CStr(book.WorkSheets("換気送風設備機器明細").Cells(5, 2).Value) & "|" & CStr(book.WorkSheets("表紙").Cells(11, 1).Value)
        book.Close()
        Assert.Equal("VF-100J|　金　￥20,000.-（税込）", strRead)
    End Sub

    ''' <summary>007-27: 202 hand-entered room items (tblBuzaiK kind 101) of rooms no longer planned; 次へ removes them and hands over.</summary>
    <Fact>
    Public Sub Phase11_Next_WithManyRoomItems_HandsOver()
        Dim strRoot As String = MakePlannedProject("PhaseNo=11")
        Sqlite(ProjectDb(strRoot), "WITH RECURSIVE c(n) AS (SELECT 90 UNION ALL SELECT n+1 FROM c WHERE n<291) INSERT INTO tblBuzaiK (RoomID,Syu) SELECT n,101 FROM c;")
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("次へ")
                Assert.True(WaitWindow(p, "ダクト品番組合せの確認・設定", 60), "the duct part check did not open")
                ClickButton("OK")
                Assert.True(HandedOver(strRoot, "PhaseNo=12"), "PhaseNo 12 was not handed over")
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
            Finally
                KillRun(strRoot)
            End Try
        End Using
        Assert.Equal("0", Sqlite(ProjectDb(strRoot), "select count(*) from tblBuzaiK where Syu=101"))
    End Sub

    ''' <summary>
    ''' 007-24, the mistake it checks: the planned unit's RA port marked unused (9999), 判定 refuses it (未接続ﾁｪｯｸ: VF-100J needs
    ''' one RA port) and the plan stays open.
    ''' </summary>
    <Fact>
    Public Sub Check_UnusedPortIsRefused()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Sqlite(ProjectDb(strRoot), "UPDATE tblPointD SET AiteBuzaiID=9999 WHERE SR='RA';")
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("判定")
                Assert.True(WaitWindow(p, "未接続", 30), "the unused RA port was not refused")
                ClickButton("OK")
                Assert.False(p.HasExited)
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-18/007-4/007-5/007-6: the unit picked in the system list is selected on the plan, so the keys act on it: R turns it
    ''' 90° right, Delete asks (本体削除の確認) and with Yes deletes it with the duct and grille joined to it (保存: no parts
    ''' left); B (元に戻す) three times gives back the grille, the duct and the unit, turned (保存: tblZukeiD Value6 -90).
    ''' </summary>
    <Fact>
    Public Sub SystemListPick_RotateDeleteUndo()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Using p As Process = StartPlanning(strRoot)
            Try
                Xdotool("mousemove 800 119 click 1 sleep 1 key r sleep 1 key Delete")   ' the unit's row of the system list
                Assert.True(WaitWindow(p, "本体削除の確認", 30), "Delete did not act on the picked unit")
                ClickButton("Yes")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select count(*) from tblBuzaiD") = "0", 30), "the unit and its parts were not deleted")
                ClickButton("OK")
                Xdotool("key b sleep 1 key b sleep 1 key b sleep 1")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select group_concat(Kigou) from (select Kigou from tblBuzaiD order by BuzaiID)") = "D,R,A", 30), "undo did not give the parts back")
                Assert.Equal("-90", Sqlite(ProjectDb(strRoot), "select Value6 from tblZukeiD where ZukeiType='zktSymbolMainUnit'"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-16/007-29: 設定ダクト種類 set to フレキダクト (W0); closing asks 物件ファイル保存の確認 (frmCopy); キャンセル keeps the
    ''' plan open; 保存せず終了 closes it, clears the hand-over (KanriNo), keeps the duct kind in the settings
    ''' (strDuctSyurui=W0) and deletes the undo files (Work\Undo*) the plan kept.
    ''' </summary>
    <Fact>
    Public Sub Close_AsksThenDeletesTheUndoFiles()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.NotEmpty(Directory.GetFiles(Path.Combine(strRoot, "Work"), "Undo*"))
                ClickButton("塩ビ管")
                Xdotool("sleep 1 key Down sleep 0.5 key Return sleep 1")   ' the list's second kind, フレキダクト
                CloseWindow(p)
                Assert.True(WaitWindow(p, "物件ファイル保存の確認", 30), "closing did not ask")
                ClickButton("キャンセル")
                Threading.Thread.Sleep(2000)
                Assert.False(p.HasExited, "キャンセル did not keep the plan open")
                CloseWindow(p)
                Assert.True(WaitWindow(p, "物件ファイル保存の確認", 30), "closing did not ask again")
                ClickButton("保存せず終了")
                Assert.True(p.WaitForExit(30000), "007 did not close")
                Assert.Empty(Directory.GetFiles(Path.Combine(strRoot, "Work"), "Undo*"))
                Assert.Contains("KanriNo=" & vbLf, File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Replace(vbCr, ""))
                Assert.Contains("strDuctSyurui=W0", File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-28: 物件情報 in the menu bar backs the project database up (Work\EFanPlan_E001.mdb), hands over PhaseNo 3 and starts
    ''' the project information screen (EFanPlanPh00); 007 closes.
    ''' </summary>
    <Fact>
    Public Sub Jump_PropertyInfo_HandsOverToPhase3()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                Assert.True(PumpUntil(Function()
                                          Xdotool("mousemove 131 49 click 1")   ' 物件情報 (the menu bar's second button)
                                          Return HandedOverWithin(strRoot, "PhaseNo=3", 5)
                                      End Function, 60), "PhaseNo 3 was not handed over")
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
                Assert.True(Running(strRoot, "EFanPlanPh00.exe"), "phase 3 (EFanPlanPh00) was not started")
                Assert.True(File.Exists(Path.Combine(strRoot, "Work", "EFanPlan_E001.mdb")), "the project database was not backed up")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    Private Shared Function HandedOverWithin(ByVal strRoot As String, ByVal strPhase As String, ByVal intSeconds As Integer) As Boolean
        Return PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains(strPhase), intSeconds)
    End Function

    ''' <summary>
    ''' 007-10: シンボル一括移動 from the unit's context menu frames the unit with the duct and grille joined to it; dragged
    ''' 100 dots right and 50 down and ended with 選択, 保存 writes all of them moved by that (tblZukeiD), the frame gone.
    ''' </summary>
    <Fact>
    Public Sub GroupMove_MovesTheUnitWithItsParts()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Using p As Process = StartPlanning(strRoot)
            Try
                Xdotool("mousemove 330 456 click 1 sleep 1 click 3 sleep 1.5 mousemove 444 578 click 1 sleep 2")   ' the unit, its menu, シンボル一括移動(M)
                Xdotool("mousemove 330 456 mousedown 1 sleep 0.5 mousemove 360 470 sleep 0.3 mousemove 400 490 sleep 0.3 mousemove 430 506 sleep 0.5 mouseup 1 sleep 2")
                Xdotool("mousemove 75 82 click 1 sleep 1")   ' 選択 (the toolbar's third button) ends the move
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select group_concat(ZukeiType||':'||Value1||','||Value2,' ') from tblZukeiD") =
                                          "zktSymbolMainUnit:417,371 zktBezier:292,371 zktBezier:199,375 zktSymbolAirIn:199,215", 30),
                            "the group was not moved: " & Sqlite(ProjectDb(strRoot), "select group_concat(ZukeiType||':'||Value1||','||Value2,' ') from tblZukeiD"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-22: シンボルサイズ変更 takes 2 (the size the symbols drawn from now on get): the button reads （現在：２ 倍）and 保存
    ''' writes the drawing's size (tblZumen.Scale_S).
    ''' </summary>
    <Fact>
    Public Sub SymbolSize_Chosen_IsShownAndSaved()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("シンボルサイズ変更（現在：１ 倍）")
                Assert.True(WaitWindow(p, "シンボルサイズ変更", 30), "the size dialog did not open")
                Xdotool("sleep 1 key Down sleep 0.5 key Down sleep 0.5 key Return")   ' 1 → 1.5 → 2, OK
                Assert.True(Shown("シンボルサイズ変更（現在：２ 倍）"), "the button does not show the chosen size")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select Scale_S from tblZumen") = "2.0", 30), "the size was not saved: " & Sqlite(ProjectDb(strRoot), "select Scale_S from tblZumen"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>Activates the information window (frmPropD fills itself when activated) until it shows VF-100J.</summary>
    Private Shared Function UnitInformationShown(ByVal p As Process) As Boolean
        Return PumpUntil(Function()
                             For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                 If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                             Next
                             Return WaitWindow(p, "VF-100J の情報", 2)
                         End Function, 60)
    End Function

    ''' <summary>
    ''' 007-47: 詳細表示 lists the plan's units (部屋詳細); 情報表示 on the unit's row closes it and opens the unit's information
    ''' window (frmPropD) on VF-100J, filled without a click (it showed its designer text, frmPropD, until activated).
    ''' </summary>
    <Fact>
    Public Sub RoomDetails_Information_OpensTheUnit()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Using p As Process = StartPlanning(strRoot)
            Try
                ClickButton("詳細表示")
                Assert.True(WaitWindow(p, "部屋詳細", 30), "the room details did not open")
                ClickButton("情報表示")
                Assert.True(WaitWindow(p, "VF-100J の情報", 30), "the unit's information window did not open filled")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-7 浴室接続 (SetConectMinMax: VF-100J's BR_Max 1): the placed unit's RA1 ticked for a bathroom, OK takes it (it refused
    ''' every tick: 浴室の 最大接続口数は、0 個です) and 保存 writes it (tblHinbanD.BR1).
    ''' </summary>
    <Fact>
    Public Sub Property_BathroomJoined_IsKept()
        Dim strRoot As String = MakeProject()
        Using p As Process = StartPlanning(strRoot)
            Try
                PlaceUnit(p)
                Xdotool("mousemove 800 119 click --repeat 2 --delay 80 1")   ' the unit's row of the system list
                Assert.True(UnitInformationShown(p), "the unit's information window did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 733 477 click 1 sleep 1 mousemove 742 579 click 1")   ' 浴室接続: RA1, OK
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK refused the bathroom")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select BR1 from tblHinbanD") = "RA1", 60), "the bathroom was not kept")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-7 reopened: the planned unit with its RA port joined to the duct and kept for a bathroom (tblHinbanD.BR1 RA1). Its
    ''' information window lists the port in the 接続先 grid's first row, whose 解除 releases the duct, and ticks RA1 again, so
    ''' OK and 保存 keep it. The port stood below the designer's eight empty rows, and OK cleared the unticked bathroom.
    ''' </summary>
    <Fact>
    Public Sub Property_Reopened_ListsItsPortAndKeepsTheBathroom()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Sqlite(ProjectDb(strRoot), "UPDATE tblHinbanD SET BR1='RA1';")
        Using p As Process = StartPlanning(strRoot)
            Try
                Xdotool("mousemove 800 119 click --repeat 2 --delay 80 1")   ' the unit's row of the system list
                Assert.True(UnitInformationShown(p), "the unit's information window did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 370 325 click 1 sleep 1")   ' 接続先, first row: 解除
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the information window")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select BR1||'|'||(select AiteBuzaiID from tblPointD where BuzaiID=1) from tblHinbanD") = "RA1|0", 60),
                            "not kept: " & Sqlite(ProjectDb(strRoot), "select BR1||'|'||(select AiteBuzaiID from tblPointD where BuzaiID=1) from tblHinbanD"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-62 (frmColor): a part with colours (MstHinS0New.CRType 1: -W, -C) chosen again with 品番変更 asks 色選択; -C taken,
    ''' the information window's OK and 保存 keep it with the unit (tblHinbanD.Opt).
    ''' </summary>
    <Fact>
    Public Sub Colour_Chosen_IsSavedWithTheUnit()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei, CRType, CRName) VALUES ('VF-100J', 10201, 100, 1, '-W');")
        Using p As Process = StartPlanning(strRoot)
            Try
                Xdotool("mousemove 800 119 click --repeat 2 --delay 80 1")   ' the unit's row of the system list
                Assert.True(UnitInformationShown(p), "the unit's information window did not open")
                Threading.Thread.Sleep(2000)
                ClickButton("品番変更")
                Assert.True(WaitWindow(p, "品番決定", 60), "品番変更 did not open the part choice")
                Xdotool("sleep 2 mousemove 925 491 click 1")   ' 品番決定 OK
                Assert.True(WaitWindow(p, "色選択", 30), "no colour was asked")
                Xdotool("sleep 1 key Down sleep 0.5 key Return")   ' -W → -C, OK
                AnswerNotch(p)
                ClickButton("OK")   ' the information window's OK
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the information window")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select Opt from tblHinbanD") = "-C", 30), "the colour was not saved: " & Sqlite(ProjectDb(strRoot), "select Opt from tblHinbanD"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>Clicks the shown button of the text that stands nth from the left (0 first; buttons of one text, e.g. 一括変更).</summary>
    Private Shared Sub ClickNthFromLeft(ByVal strText As String, ByVal intNth As Integer)
        Dim lst As New List(Of KeyValuePair(Of Integer, String))
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() = "" OrElse Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10), ChrW(13)) <> strText Then Continue For
            lst.Add(New KeyValuePair(Of Integer, String)(CInt(Text.RegularExpressions.Regex.Match(Xdotool("getwindowgeometry " & strId.Trim()), "Position: (\d+),").Groups(1).Value), strId.Trim()))
        Next
        lst.Sort(Function(a, b) a.Key.CompareTo(b.Key))
        Xdotool("mousemove --window " & lst(intNth).Value & " 8 8 click 1")
    End Sub

    ''' <summary>Opens 一括設定・天井 and chooses the unit VF-100J in 機種選択.</summary>
    Private Shared Sub OpenUnitSetOnTheUnit(ByVal p As Process)
        ClickButton("一括設定・天井")
        Assert.True(WaitWindow(p, "天井設置機器の一括設定", 60), "the ceiling-unit dialog did not open")
        Xdotool("sleep 1 mousemove 160 117 click 1 sleep 1 key Down key Return sleep 4")   ' 機種選択: VF-100J
    End Sub

    ''' <summary>
    ''' 007-66 (frmRevDuctAll, frmRevGril): in 天井設置機器の一括設定 the duct 一括変更 makes the unit's ducts フレキダクト and the
    ''' indoor-terminal 一括変更 its 100φ grilles GR-100C; 適用 and 保存 write both (tblBuzaiD).
    ''' </summary>
    <Fact>
    Public Sub UnitSet_BulkDuctKindAndGrille_WrittenBack()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Sqlite(ProjectDb(strRoot), "UPDATE tblBuzaiD SET HontID=1, Hinban='N1', Dsyu='N1' WHERE Kigou='R';")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO tbl_grille_V (Hinban_GR, duct, Shape, youto_Tenjo, MainPN_GR) VALUES ('GR-100C', 100, 1, 1, 'GR-100C');")
        Using p As Process = StartPlanning(strRoot)
            Try
                OpenUnitSetOnTheUnit(p)
                ClickNthFromLeft("一括変更", 2)   ' ●ダクト
                Assert.True(WaitWindow(p, "ダクト一括変更", 30), "the duct bulk change did not open")
                Xdotool("sleep 1 key Down sleep 0.5 key Return sleep 2")   ' 塩ビ管 → フレキダクト, OK
                ClickNthFromLeft("一括変更", 0)   ' ●室内端末
                Assert.True(WaitWindow(p, "室内端末一括変更", 30), "the grille bulk change did not open")
                Xdotool("sleep 1 key Return sleep 2")   ' GR-100C (the first), OK
                ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select group_concat(Kigou||':'||Hinban||':'||Dsyu,' ') from tblBuzaiD where Kigou<>'D'") = "R:W0:W0 A:GR-100C:", 30),
                            "not written back: " & Sqlite(ProjectDb(strRoot), "select group_concat(Kigou||':'||Hinban||':'||Dsyu,' ') from tblBuzaiD where Kigou<>'D'"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>007-66 (frmRevDuct): 径別変更 lists the unit's duct size 100; フレキダクト chosen for it, 適用 and 保存 write it (tblBuzaiD).</summary>
    <Fact>
    Public Sub UnitSet_DuctKindBySize_WrittenBack()
        Dim strRoot As String = MakePlannedProject("PhaseNo=9")
        Sqlite(ProjectDb(strRoot), "UPDATE tblBuzaiD SET HontID=1, Hinban='N1', Dsyu='N1' WHERE Kigou='R';")
        Using p As Process = StartPlanning(strRoot)
            Try
                OpenUnitSetOnTheUnit(p)
                ClickButton("径別変更")
                Assert.True(WaitWindow(p, "ダクト径別変更", 30), "径別変更 did not open")
                Xdotool("sleep 1 mousemove 500 303 click 1 sleep 1 mousemove 470 335 click 1 sleep 1 mousemove 487 458 click 1 sleep 2")   ' ダクト種類 of 100: フレキダクト, OK
                ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select Hinban||':'||Dsyu from tblBuzaiD where Kigou='R'") = "W0:W0", 30),
                            "not written back: " & Sqlite(ProjectDb(strRoot), "select Hinban||':'||Dsyu from tblBuzaiD where Kigou='R'"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

End Class
