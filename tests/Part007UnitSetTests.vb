Imports System.IO
Imports Xunit

''' <summary>007's bulk-setting dialogs 一括設定・天井 (frmUnitSet) and 一括設定・壁 (frmUnitSetKabe), opened from the planning screen.</summary>
Public Class Part007UnitSetTests

    ''' <summary>
    ''' 007-66 (frmUnitSet grid edits): the planned unit VF-100J with its grille GR-100W and an exhaust hood HD-100A (共用1,
    ''' ApplyKbn 51); in 一括設定・天井 the hood's 品番 is changed to HD-100B (flexHood Click/BeforeEdit/AfterEdit) and the grille's
    ''' to GR-150W (flexGril BeforeEdit/AfterEdit); 適用 and 保存 write both to tblBuzaiD, the hood keeping its ApplyKbn.
    ''' Reopened in the same session the unit is still listed (適用 wrote its 種別 as "共用-50" while the dialog read the
    ''' apply kind from a system-list column the plan's loader leaves empty; then 天井設置用機器がありません).
    ''' </summary>
    <Fact>
    Public Sub UnitSet_HoodAndGrillePartsEdited_WrittenBack()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO tbl_hood (Hinban_H,duct,rect_size) VALUES ('HD-100A',100,0),('HD-100B',100,0);")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban,ApplyKbn) VALUES ('F',4,1,'HD-100A',1,'',1,'排気フード',0.1,0,0,1,0,'','1F','','',51);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolHoodEx','1,F,4,排気ﾌｰﾄﾞ,HoodEx,0,4,HD-100A,,0,0,2,4',600,400,0,0,40,0,40,0,1.0,2,'F','HD-100A',0,1,5,1.0,'');")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("一括設定・天井")
                Dim strId As String = DialogId(p, "天井設置機器の一括設定")
                Threading.Thread.Sleep(2000)
                Xdotool("windowactivate --sync " & strId & " key Down")   ' 機種選択 (it has the focus): the unit
                Threading.Thread.Sleep(3000)
                ChooseNext(strId, 243, 194)   ' the hood's 品番: HD-100A -> HD-100B
                ChooseNext(strId, 293, 387)   ' the grille's 品番: GR-100W -> GR-150W
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select group_concat(Kigou||'|'||Hinban||'|'||ApplyKbn,';') from tblBuzaiD where Kigou in ('A','F')", "A|GR-150W|0;F|HD-100B|51")
                Part007Tests.ClickButton("OK")   ' 保存しました
                Part007Tests.ClickButton("一括設定・天井")   ' reopened in the same session: the unit is still listed
                DialogId(p, "天井設置機器の一括設定")
                Assert.False(Part007Tests.Shown("ユニット毎での一括設定", 5), "天井設置用機器がありません: the unit is no longer listed after 適用")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-19/007-66 (a 局所 unit in 一括設定・天井): the planned unit VF-100J stored as 局所 (tblHinbanD Syu 2) is picked and its
    ''' grille's 品番 changed (GR-100W -> GR-150W); 適用 and 保存 keep its kind (Syu 2). It was saved as 共用 (Syu 0) while the dialog
    ''' showed the unit's 個別/共用 as 共用1, which UpdateUnitData writes for any unit whose kind the combo does not show.
    ''' </summary>
    <Fact>
    Public Sub UnitSet_LocalUnitKeepsItsKind()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET Syu=2;")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("一括設定・天井")
                Dim strId As String = DialogId(p, "天井設置機器の一括設定")
                Threading.Thread.Sleep(2000)
                Xdotool("windowactivate --sync " & strId & " key Down")   ' 機種選択: the unit
                Threading.Thread.Sleep(3000)
                ChooseNext(strId, 293, 387)   ' the grille's 品番: GR-100W -> GR-150W
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select Syu||'|'||(select Hinban from tblBuzaiD where Kigou='A') from tblHinbanD", "2|GR-150W")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-69/70 (frmUnitSetKabe grid edits): the planned unit VF-100J as a pipe fan (KikiFlg_N 40201) is listed in 一括設定・壁;
    ''' its floor (column 6) changed from 1F to 2F, 適用 and 保存 write it to tblBuzaiD (FloorName 2F, FloorID 2) and leave the
    ''' unit on its drawing (tblHinbanD ZumenID 1). The unit's HontID (2) is not its BuzaiID (1), as for a unit placed after
    ''' other parts: 適用 looked the system row up by the HontID and wrote to row -1 (ArgumentOutOfRangeException).
    ''' </summary>
    <Fact>
    Public Sub UnitSetKabe_FloorEdited_WrittenBack()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET KikiFlg_N=40201 WHERE Hinban='VF-100J'; UPDATE tbl_Hontai SET KikiFlg_N=40201 WHERE MainPN='VF-100J';")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET HontID=2; UPDATE tblBuzaiD SET HontID=2 WHERE HontID=1;")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("一括設定・壁")
                Dim strId As String = DialogId(p, "壁設置機器の一括設定")
                Threading.Thread.Sleep(2000)
                ChooseNext(strId, 401, 89)   ' the unit's floor: 1F -> 2F
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "壁設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select FloorName||'|'||FloorID||'|'||(select ZumenID from tblHinbanD) from tblBuzaiD where Kigou='D'", "2F|2|1")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-69: the planned unit as a pipe fan without a hood; 一括設定・壁's 室外端末 一括変更 opens 品番決定 on the shipped hoods
    ''' (tbl_hood), whose list has its own 品番絞込み beside the dialog's (it listed nothing: 指定条件の機器がありません). The first,
    ''' FY-HD100, taken, 適用 and 保存 write it as the unit's hood (F) with its duct (R) on the unit's drawing (tblBuzaiD), as the
    ''' dialog reads it again; they were written with only their IDs (an empty drawing ID broke their UPDATE).
    ''' </summary>
    <Fact>
    Public Sub UnitSetKabe_HoodAll_ListsTheHoods_ChosenOneSaved()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET KikiFlg_N=40201 WHERE Hinban='VF-100J'; UPDATE tbl_Hontai SET KikiFlg_N=40201 WHERE MainPN='VF-100J';")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("一括設定・壁")
                DialogId(p, "壁設置機器の一括設定")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 395 180 click 1")   ' 室外端末: 一括変更
                Assert.True(WaitWindow(p, "品番決定", 30), "the hood part choice did not open")
                Assert.True(PumpUntil(Function() Xdotool("search --onlyvisible --name .").Split(ChrW(10)).Count(Function(s) s.Trim() <> "" AndAlso Xdotool("getwindowname " & s.Trim()).Trim() = "品番絞込み") = 2, 20), "no hood is listed")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "品番決定", 1), 30), "OK did not close the part choice")
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "壁設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select group_concat(Kigou||'|'||Hinban||'|'||ZumenID||'|'||HontID,';') from (select * from tblBuzaiD where BuzaiID>3 order by BuzaiID)", "F|FY-HD100|1|1;R|Z0|1|1")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-66 after 007-61: the planned unit's room (Living, ID 1) kept when 一括設定・天井 applies another edit of it (its grille
    ''' GR-100W -> GR-150W): 適用 wrote the room ID the dialog never loaded (RoomID 0, RoomName Living).
    ''' </summary>
    <Fact>
    Public Sub UnitSet_Apply_KeepsTheUnitsRoomID()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblBuzaiD SET RoomName='Living', RoomID=1, FloorName='1F', ApplyKbn=51 WHERE Kigou='D';")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Dim strId As String = OpenOnTheUnit(p)
                ChooseNext(strId, 293, 387)   ' the grille's 品番: GR-100W -> GR-150W
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID from tblBuzaiD where Kigou='D'", "Living|1")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>The shown dialog window of the process with the title (xdotool search cannot match Japanese titles).</summary>
    Friend Shared Function DialogId(ByVal p As Process, ByVal strTitle As String) As String
        Dim strFound As String = ""
        Assert.True(PumpUntil(Function()
                                  For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                                      If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Trim() = strTitle Then strFound = strId.Trim()
                                  Next
                                  Return strFound <> ""
                              End Function, 60), strTitle & " did not open")
        Return strFound
    End Function

    ''' <summary>Clicks a grid cell of the dialog (its list opens) and takes the next item of the list.</summary>
    Friend Shared Sub ChooseNext(ByVal strId As String, ByVal intX As Integer, ByVal intY As Integer)
        Xdotool("windowactivate --sync " & strId & " mousemove --window " & strId & " " & intX & " " & intY & " click 1")
        Threading.Thread.Sleep(1500)
        Xdotool("key Down Return")
        Threading.Thread.Sleep(1000)
    End Sub

    Private Shared Sub SaveAndWait(ByVal strRoot As String, ByVal strSql As String, ByVal strExpected As String)
        Part007Tests.ClickButton("保存")
        Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), strSql) = strExpected, 60), "not written back: " & Sqlite(Part007Tests.ProjectDb(strRoot), strSql))
    End Sub

    ''' <summary>
    ''' 007-66 (flexDuct 径): the planned unit's duct (HontID 1, kind N1 不燃(VB)) picked in 一括設定・天井, its 径 edited 100 -> 150;
    ''' 適用 and 保存 write it, the kind kept (tblBuzaiD Dsize 0.15, N1). The cell edit marked its row in column 6 (DuctIndex.RevSw)
    ''' while 適用 (UpdateUnitData) applies the rows marked in column 5, so the edit was dropped.
    ''' </summary>
    <Fact>
    Public Sub UnitSet_DuctSizeEdited_WrittenBack()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblBuzaiD SET HontID=1, Hinban='N1', Dsyu='N1' WHERE Kigou='R';")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Dim strId As String = OpenOnTheUnit(p)
                Xdotool("mousemove --window " & strId & " 734 203 click 1 sleep 1 type 150")   ' the duct's 径
                Xdotool("key Return sleep 1")
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select Hinban||'|'||Dsyu||'|'||Dsize from tblBuzaiD where Kigou='R'", "N1|N1|0.15")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-19 after 007-61: a unit placed with 描画(D), its 情報表示 (the system list's row), 品番変更 and OK; 一括設定・天井 still lists
    ''' it. The placed unit had no apply kind (0), which frmPropD's OK wrote as its kind "共用-50", which the dialog's loader skips
    ''' (天井設置用機器がありません).
    ''' </summary>
    <Fact>
    Public Sub UnitSet_AfterThePartChange_ListsTheUnit()
        Dim strRoot As String = Part007Tests.MakeProject()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                Xdotool("mousemove 805 119 click --repeat 2 --delay 80 1")   ' the unit's row of the system list
                Assert.True(PumpUntil(Function()
                                          For Each strWin As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strWin.Trim() <> "" Then Xdotool("windowactivate " & strWin.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("品番変更")
                Assert.True(WaitWindow(p, "品番決定", 60), "品番変更 did not open the part choice")
                Xdotool("sleep 2 mousemove 925 490 click 1")   ' 品番決定 OK
                Part007Tests.AnswerNotch(p)
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the information window")
                Part007Tests.ClickButton("一括設定・天井")
                DialogId(p, "天井設置機器の一括設定")
                Assert.False(Part007Tests.Shown("ユニット毎での一括設定", 5), "天井設置用機器がありません: the unit is no longer listed")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>Opens 一括設定・天井 and picks the unit in 機種選択 (it has the focus); returns the dialog's window.</summary>
    Private Shared Function OpenOnTheUnit(ByVal p As Process) As String
        Part007Tests.ClickButton("一括設定・天井")
        Dim strId As String = DialogId(p, "天井設置機器の一括設定")
        Threading.Thread.Sleep(2000)
        Xdotool("windowactivate --sync " & strId & " key Down")
        Threading.Thread.Sleep(3000)
        Return strId
    End Function

End Class
