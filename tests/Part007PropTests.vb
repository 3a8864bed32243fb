Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06's property dialogs (kitchen hood, box, fan louvre), opened from the planning screen as the user opens them.</summary>
Public Class Part007PropTests

    ''' <summary>
    ''' Part007Tests' project K0007 (rooms Living and Bed of 共用1 on 1F) with, as saved plans hold them, the VHS box VHS-150
    ''' (記号 X, part 1, at 200,200) and the kitchen hood KH-600 (記号 h, part 2, at 500,300), both of 共用1 (ApplyKbn 51).
    ''' </summary>
    Private Shared Function MakeBoxAndHood() As String
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban,ApplyKbn) VALUES " &
               "('X',1,0,'VHS-150',1,'',1,'VHSボックス',0.1,0,0,1,0,'','1F','','',51),('h',2,0,'KH-600',1,'',1,'キッチンフード',0.1,0,0,1,0,'','1F','','',51);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES (1,1,'',0,'X',0.1,'',140,200,0,0),(1,2,'',0,'X',0.1,'',260,200,0,0),(2,1,'RA',0,'h',0.1,'',500,260,0,0);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,FaceCnt_R,FaceCnt_U,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolAirInVHS','1,X,0,VHSボックス,AirInVHS,0,1,VHS-150,,0,0,0,0',200,200,0,0,120,0,60,0,1.0,0,'X','VHS-150',0,1,1,0,1,1.0,'')," &
               "(1,0,'zktSymbolAirInKitch','1,h,0,キッチンフード,,0,2,KH-600,,0,0,0,0',500,300,0,0,120,0,80,0,1.0,0,'h','KH-600',0,0,0,1,2,1.0,'');")
        Return strRoot
    End Function

    ''' <summary>Selects the symbol under the point and opens its properties (key I), waiting for the dialog to fill itself.</summary>
    Private Shared Sub OpenSymbol(ByVal p As Process, ByVal strPoint As String, ByVal strForm As String, ByVal strTitle As String)
        Xdotool("mousemove " & strPoint & " click 1 sleep 1.5 key i")
        Assert.True(PumpUntil(Function()
                                  For Each strId As String In Xdotool("search --onlyvisible --name " & strForm).Split(ChrW(10))
                                      If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                  Next
                                  Return WaitWindow(p, strTitle, 2)
                              End Function, 60), strForm & " did not open on the symbol")
        Threading.Thread.Sleep(2000)
    End Sub

    Private Shared Sub SaveAndWait(ByVal strRoot As String, ByVal strSql As String, ByVal strExpected As String)
        Part007Tests.ClickButton("保存")
        Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), strSql) = strExpected, 60), "not written back: " & Sqlite(Part007Tests.ProjectDb(strRoot), strSql))
    End Sub

    ''' <summary>
    ''' 007-61 (frmPropK 部屋名): the hood's room list shows the rooms as "階 部屋" (1F Living), which the dialog's own handler
    ''' splits into floor and room; Living chosen, A+B, OK writes the room and its ID to the plan and 保存 to tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub PropK_ListedRoom_IsWrittenBack()
        Dim strRoot As String = MakeBoxAndHood()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                OpenSymbol(p, "510 419", "frmPropK", "KH-600 の情報")
                Xdotool("mousemove 460 428 click 1 sleep 1 key Down sleep 0.5 key Down sleep 0.5 key Return sleep 1")   ' 部屋名: 1F Living
                Part007Tests.ClickButton("A+B")                                                                      ' A+B, OK
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "KH-600 の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID||'|'||ApplyKbn from tblBuzaiD where BuzaiID=2", "Living|1|51")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-61 (frmPropX 換気対応区分): with no 個別 room, 個別 is refused (部屋一覧) and the class goes back to 共用1 (it showed
    ''' 個別 and saved 51); the room Living then chosen is written with its ID and 共用1 (ApplyKbn 51).
    ''' </summary>
    <Fact>
    Public Sub PropX_Kobetu_RefusedWithoutRooms_ClassPutBack()
        Dim strRoot As String = MakeBoxAndHood()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                OpenSymbol(p, "209 319", "frmPropX", "VHS-150 の情報")
                Xdotool("mousemove 313 485 click 1 sleep 1 mousemove 270 503 click 1")   ' 換気対応区分: 個別
                Assert.True(WaitWindow(p, "部屋一覧", 30), "個別 without 個別 rooms was not refused")
                Xdotool("key Return")
                Threading.Thread.Sleep(1000)
                Xdotool("key Up")   ' back on 共用1, the class above it (個別) is chosen and refused again
                Assert.True(WaitWindow(p, "部屋一覧", 30), "the class was not put back to 共用1")
                Xdotool("key Return")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 480 452 click 1 sleep 1 key Down sleep 0.5 key Down sleep 0.5 key Return sleep 1")   ' 部屋名: 1F Living
                Part007Tests.ClickButton("OK")                                                                       ' OK
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VHS-150 の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID||'|'||ApplyKbn from tblBuzaiD where BuzaiID=1", "Living|1|51")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' frmPropX OK on a box with no box row yet: the row OK adds takes f and ζ of tbl_grille_VHS (VHS-150: 50, 1.2)
    ''' and 保存 writes them to tblBuzaiVHS; the scale went into column 4 over f, so f was 1 and ζ 0.
    ''' </summary>
    <Fact>
    Public Sub PropX_NewBoxRow_KeepsFAndZeta()
        Dim strRoot As String = MakeBoxAndHood()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                OpenSymbol(p, "209 319", "frmPropX", "VHS-150 の情報")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VHS-150 の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select f||'|'||round(zeta,2) from tblBuzaiVHS", "50|1.2")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-50 (描画(D) of a kitchen hood): the palette's キッチンフード placed with its shipped part KH-600; its 情報表示 OK takes
    ''' the master's blocks (it refused 「Ｃブロック 縦サイズの最小値は 300mm」: length_C 200) and 保存 writes them (tblBuzaiKitchen).
    ''' </summary>
    <Fact>
    Public Sub KitchenHood_Placed_InformationOkTakesIt()
        Dim strRoot As String = Part007Tests.MakeProject()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 770 420 click 1 sleep 1 mousemove 830 440 click 1 sleep 1")   ' the palette's フード opened, キッチンフード
                Part007Tests.ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(2000)
                OpenSymbol(p, "475 397", "frmPropK", "KH-600 の情報")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "KH-600 の情報", 1), 30), "OK refused the shipped hood")
                SaveAndWait(strRoot, "select Width_C||'|'||Length_C from tblBuzaiKitchen", "300|300")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-24 on a kitchen hood: the planned unit's duct (100φ) ends on KH-600 instead of the grille, its port stored as 描画(D)
    ''' places it (0φ: tbl_grille_KITCHEN gives no duct size); 判定 passes and gives the port and the hood's part row the joined
    ''' duct's size, as the hood's 情報表示 OK does (保存: 0.1 m). It refused 「ダクトサイズが違います。品番：KH-600 (ﾀﾞｸﾄ径 0φ)」
    ''' and left the port 0φ; then it left the part row 0φ (phase 10's duct sheet showed 径 0 on the hood).
    ''' </summary>
    <Fact>
    Public Sub KitchenHood_JoinedDuct_PassesTheCheck()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "UPDATE tblBuzaiD SET Kigou='h', Hinban='KH-600', Name='キッチンフード', Dsize=0 WHERE BuzaiID=3; UPDATE tblPointD SET Kigou='h', Dsize=0, SR='RA' WHERE BuzaiID=3;" &
               "UPDATE tblPointD SET AiteKigou='h' WHERE BuzaiID=2 AND SubNo=2; INSERT INTO tblBuzaiKitchen (BuzaiID,Width,Length,Width_A,Length_A,Width_B,Length_B,Width_C,Length_C,Syu,zeta,GF_Pa) VALUES (3,900,400,300,400,300,300,300,300,'RA',0.8,20);" &
               "UPDATE tblZukeiD SET ZukeiType='zktSymbolAirInKitch', Strings='1,h,0,キッチンフード,,1,3,KH-600,,0,0,0,0', Kigou='h', Hinban='KH-600', Value5=120, Value7=80 WHERE ZukeiID=4;")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("判定")
                Threading.Thread.Sleep(3000)
                Part007Tests.ClickButton("OK")
                SaveAndWait(strRoot, "select p.Dsize||'|'||b.Dsize from tblPointD p join tblBuzaiD b on b.BuzaiID=p.BuzaiID where p.BuzaiID=3", "0.1|0.1")   ' port and part took the duct's size
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-24, the duct drawn from the hood: a 150φ duct from KH-600's port (its START) to VF-100J's 100φ RA port (its END);
    ''' 判定 refuses the unit's port as it does the duct drawn the other way (「ダクトサイズが違います。」, the duct's end marked -1,
    ''' written by 保存). It said 判定ＯＫです: the hood's end of the duct decided before the unit's end was checked.
    ''' </summary>
    <Fact>
    Public Sub KitchenHood_DuctDrawnFromTheHood_UnitPortSizeIsChecked()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "UPDATE tblBuzaiD SET Kigou='h', Hinban='KH-600', Name='キッチンフード', Dsize=0 WHERE BuzaiID=3; UPDATE tblBuzaiD SET Dsize=0.15 WHERE BuzaiID=2; DELETE FROM tblPointD WHERE BuzaiID>1;" &
               "UPDATE tblPointD SET AiteSubNo=2; INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES (2,1,'',3,'START',0.15,'h',99,165,1,0),(2,2,'',1,'END',0.15,'D',192,321,1,0),(3,1,'RA',2,'h',0,'R',99,165,1,0);" &
               "UPDATE tblZukeiD SET Strings=replace(Strings,'100','150') WHERE ZukeiType='zktBezier';" &
               "UPDATE tblZukeiD SET ZukeiType='zktSymbolAirInKitch', Strings='1,h,0,キッチンフード,,1,3,KH-600,,0,0,0,0', Kigou='h', Hinban='KH-600', Value5=120, Value7=80 WHERE ZukeiID=4;")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("判定")
                Threading.Thread.Sleep(3000)
                Part007Tests.ClickButton("OK")
                SaveAndWait(strRoot, "select ChkFlg from tblPointD where BuzaiID=2 and SubNo=2", "-1")   ' the unit's end refused
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-58: a unit whose grille row names a louvre but whose louvre OK does not keep (VF-100J, not IsSizen_Ten: tblBuzaiD.LVHinban
    ''' is written for those only) shows no ﾙｰﾊﾞｰ品番変更.
    ''' </summary>
    <Fact>
    Public Sub PropD_LouverNotKept_NotOffered()
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO tbl_grille_V (Hinban_GR, MainPN_GR, LVType, LVMainPN) VALUES ('VF-100J', 'VF-100J', 'L1', 'LV-100S')")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                Xdotool("mousemove 933 119 click --repeat 2 --delay 80 1")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(3000)
                Assert.True(Part007Tests.Shown("品番変更", 10))
                Assert.False(Part007Tests.Shown("ﾙｰﾊﾞｰ品番変更", 3), "ﾙｰﾊﾞｰ品番変更 is offered for a louvre OK does not keep")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-58 (frmPropD ﾙｰﾊﾞｰ品番変更): a natural-supply ceiling unit (KikiFlg_N 120201, IsSizen_Ten) whose grille row names the
    ''' louvre type L1 (default LV-100S); ルーバー選択 lists the louvres of L1 (MstHinS4LNew), LV-100W is chosen, the dialog shows
    ''' it, OK writes it to the plan and 保存 to tblBuzaiD.LVHinban.
    ''' </summary>
    <Fact>
    Public Sub PropD_LouverChosen_IsWrittenBack()
        Dim strRoot As String = Part007Tests.MakeProject()
        Dim strMst As String = Path.Combine(strRoot, "Msta", "MstHinE.mdb")
        Sqlite(strMst, "UPDATE MstHin0New SET KikiFlg_N=120201 WHERE Hinban='VF-100J'; INSERT INTO tbl_grille_V (Hinban_GR, MainPN_GR, LVType, LVMainPN) VALUES ('VF-100J', 'VF-100J', 'L1', 'LV-100S')")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                Xdotool("mousemove 933 119 click --repeat 2 --delay 80 1")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(3000)
                Assert.True(Part007Tests.Shown(" [ LV-100S ]", 10), "the unit's louvre was not shown")
                Part007Tests.ClickButton("ﾙｰﾊﾞｰ品番変更")
                Assert.True(WaitWindow(p, "ルーバー選択", 30), "ﾙｰﾊﾞｰ品番変更 did not open the louvre choice")
                Threading.Thread.Sleep(1000)
                Xdotool("key Down sleep 0.5 key Return")   ' LV-100S -> LV-100W, OK
                Assert.True(Part007Tests.Shown(" [ LV-100W ]", 30), "the louvre chosen was not shown")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select Hinban||'|'||LVHinban from tblBuzaiD", "VF-100J|LV-100W")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-53/007-59 (frmPropD_PAC 必須部材変更, 部材追加・編集): a kitchen package unit (KikiFlg_N 300000, kind 51) with a fixed required
    ''' part HB-1 and two to choose from (HC-1 C001, HC-2 C002 ×2) in tbl_Buzai_30: 必須部材変更 lists HC-1/HC-2 in 部材選択, HC-2 taken
    ''' lists HB-1 and HC-2 as 必須; 空調部材 lists the unit's parts, HC-1 with 3 is added; OK writes them to the plan and 保存 to
    ''' tblBuzaiPAC (必須 31, 部材 30).
    ''' </summary>
    <Fact>
    Public Sub PropPAC_RequiredChoiceAndPartAdded_AreWrittenBack()
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET KikiFlg_N=300000 WHERE Hinban='VF-100J'; INSERT INTO tbl_Hontai_PAC (Hinban,SA_Min,SA_Max,KikiFlg_N) VALUES ('VF-100J',0,4,300000);" &
               "INSERT INTO tbl_Buzai_30 (Bu_Hinban,SyuCode,SyuCode2,Hinban,Bu_Flg,Bu_Num) VALUES ('HB-1','A','','VF-100J',1,1),('HC-1','B','C001','VF-100J',1,1),('HC-2','B','C002','VF-100J',1,2)")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Part007Tests.ClickButton("OK")
                If WaitWindow(p, "ノッチ選択", 10) Then Xdotool("key Return")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 933 119 click --repeat 2 --delay 80 1")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD_PAC").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD_PAC did not open on the unit")
                Threading.Thread.Sleep(3000)
                Part007Tests.ClickButton("必須部材変更")
                Assert.True(WaitWindow(p, "部材選択", 30), "必須部材変更 did not open the required choice")
                Threading.Thread.Sleep(1000)
                Xdotool("key Down sleep 0.5 key Return")   ' HC-1 -> HC-2, OK
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "部材選択", 1), 30), "the required choice stayed open")
                Part007Tests.ClickButton("部材追加・編集")
                Assert.True(WaitWindow(p, "空調部材", 30), "部材追加・編集 did not open the parts")
                Threading.Thread.Sleep(1000)
                Xdotool("key Down sleep 0.5 key Tab sleep 0.3 key BackSpace type 3")   ' HC-1 (the list: HB-1, HC-1, HC-2), 3
                Xdotool("key Return")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "空調部材", 1), 30), "the parts stayed open")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select group_concat(BuHinban||'|'||Daisu||'|'||Kubun, ';') from (select * from tblBuzaiPAC order by RecNo)", "HB-1|1|31;HC-2|2|31;HC-1|3|30")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' frmPropD スイッチ, 階数, 部屋名: a ceiling unit whose part names a switch type (tbl_Hontai.SWType S1: SW-1, SW-1C);
    ''' SW-1C chosen (cboSW) and 1F Living; the floor changed to 2F drops the room of 1F (cboFloor: list and room ID cleared);
    ''' "Hall" typed into the room combo (cboRoom.Validated: the typed name is the room); OK and 保存 write them to tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub PropD_SwitchFloorAndTypedRoom_AreWrittenBack()
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE tbl_Hontai SET SWType='S1', SWHinban='SW-1' WHERE MainPN='VF-100J'")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                Xdotool("mousemove 933 119 click --repeat 2 --delay 80 1")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 560 207 click 1 sleep 1 mousemove 380 236 click 1 sleep 1")   ' スイッチ: SW-1C
                Xdotool("mousemove 385 533 click 1 sleep 1")                                     ' 部屋名: 1F Living
                Xdotool("mousemove 266 500 click 1 sleep 1 mousemove 205 528 click 1 sleep 1")   ' 階数: 2F
                Xdotool("mousemove 425 498 click 1 sleep 0.5 type Hall")
                Xdotool("key Tab sleep 1")                                                       ' 部屋名 left, OK
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomID||'|'||RoomName||'|'||FloorName||'|'||SWHinban from tblBuzaiD", "0|Hall|2F|SW-1C")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-57 (frmPropD フィルタ): the planned unit, as one with a filter (tbl_Hontai.Filter1 1: 保存 gives a blank one F1), saved
    ''' with F2 (tblHinbanD.Filter1) and a NOx code its master has none of (保存 clears it); its 情報表示 shows F2 chosen, so OK and
    ''' 保存 keep it. The combo was left blank on opening: OK wrote the blank and 保存 F1 over F2.
    ''' </summary>
    <Fact>
    Public Sub PropD_SavedFilter_IsKept()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE tbl_Hontai SET Filter1=1 WHERE MainPN='VF-100J';")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET Filter1='F2', Filter2='N1';")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 800 119 click --repeat 2 --delay 80 1")   ' the unit's row of the system list
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select Filter1||'|'||Filter2 from tblHinbanD", "F2|")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-51/007-57 局所換気兼用 and 系統番号, 007-26 保存: the placed VF-100J (共用, notch 強) gets the local use
    ''' ticked with its notch 弱 and the system K-1; OK adds the magenta *局所 row below it; 保存 writes one tblHinbanD row whose
    ''' own notch stays 強 (1) with KeitouNo and Local_Sw, the local notch going to SelectNotch_L (2), as ReadHontaiData reads it back.
    ''' </summary>
    <Fact>
    Public Sub PropD_LocalUseAndKeitou_SurviveSave()
        Dim strRoot As String = Part007Tests.MakeProject()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                Xdotool("mousemove 933 119 click --repeat 2 --delay 80 1")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 190 550 click 1 sleep 1")                                   ' 局所換気兼用
                Xdotool("mousemove 236 472 click 1 sleep 0.5 type K-1")                         ' 系統番号
                Xdotool("mousemove 445 548 click 1 sleep 1 mousemove 380 577 click 1 sleep 1")   ' ノッチ(局所): 弱
                Part007Tests.ClickButton("OK")                                                 ' OK
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select count(*)||'|'||Syu||'|'||SelectNotch||'|'||RASelectNotch||'|'||KeitouNo||'|'||Local_Sw||'|'||SelectNotch_L from tblHinbanD", "1|0|1|1|K-1|1|2")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-70, 一括設定・壁 on a unit with local use: the planned unit as a pipe fan (KikiFlg_N 40201) with 局所換気兼用
    ''' (Local_Sw 1: the plan loader puts its *局所 row below it); its floor changed 1F -> 2F, 適用 and 保存 write 2F. The dialog
    ''' listed the *局所 row as a unit of its own, written after the unit with 1F.
    ''' </summary>
    <Fact>
    Public Sub UnitSetKabe_LocalUseUnit_FloorEditedIsKept()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET KikiFlg_N=40201 WHERE Hinban='VF-100J'; UPDATE tbl_Hontai SET KikiFlg_N=40201 WHERE MainPN='VF-100J';")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET Local_Sw=1;")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.ClickButton("一括設定・壁")
                Dim strId As String = Part007UnitSetTests.DialogId(p, "壁設置機器の一括設定")
                Threading.Thread.Sleep(2000)
                Part007UnitSetTests.ChooseNext(strId, 401, 89)   ' the unit's floor: 1F -> 2F
                Part007Tests.ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "壁設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select FloorName||'|'||FloorID from tblBuzaiD where Kigou='D'", "2F|2")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-50 情報表示 on a grille, 007-7: the planned grille GR-100W opened with key I fills itself without being clicked
    ''' active (its title names the part; it kept the designer's frmPropA until clicked, then threw on the empty 図面の移動 list);
    ''' its room list offers 1F Living and 1F Bed; Bed chosen, OK (the ring-plate question answered OK) and 保存 write it.
    ''' </summary>
    <Fact>
    Public Sub PropA_OpensFilled_RoomChosenIsWrittenBack()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 109 284 click 1 sleep 1.5 key i")
                Assert.True(WaitWindow(p, "GR-100W の情報", 30), "frmPropA did not fill itself on the grille")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 485 437 click 1 sleep 1 key Down sleep 0.5 key Return sleep 1")   ' 部屋名: 1F Bed, OK
                Part007Tests.ClickButton("OK")
                Assert.True(WaitWindow(p, "リングプレート確認", 30), "no ring-plate question")
                Xdotool("key shift+Tab sleep 0.5 key Return")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "GR-100W の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID from tblBuzaiD where Kigou='A'", "Bed|2")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-8/007-65 記号位置変更: on the planned grille, key K opens 凡例記号位置の調整 (filled without being clicked
    ''' active) with the legend mark to drag drawn as its text says, a green square; it was drawn white on white.
    ''' </summary>
    <Fact>
    Public Sub KigouPos_LegendMarkIsDrawnGreen()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 109 284 click 1 sleep 1.5 key k")
                Assert.True(WaitWindow(p, "凡例記号位置の調整", 30), "記号位置変更 did not open")
                Assert.True(PumpUntil(Function() CInt("0" & GreenPixels()) > 20, 30), "no green legend mark in the preview")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-48/007-69: with FDあり chosen (cboFD), 一括設定・壁's 室外端末 一括変更 on the planned unit as a pipe fan
    ''' (KikiFlg_N 40201) with its exhaust hood HD-100A opens the hood part choice, its filter set to duct size 100 and the project's FD type (the master's Hood_Dsize and
    ''' Hood_Fuzoku_FD codes; frmPropA's connection labels, which it reads); it threw (物件ファイル保存の確認 followed).
    ''' </summary>
    <Fact>
    Public Sub UnitSetKabe_HoodAllWithFD_OpensThePartChoice()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET KikiFlg_N=40201 WHERE Hinban='VF-100J'; UPDATE tbl_Hontai SET KikiFlg_N=40201 WHERE MainPN='VF-100J';" &
               "INSERT INTO tbl_hood (Hinban_H,duct,rect_size,Fuzoku_FD) VALUES ('HD-100A',100,0,0),('HD-100F',100,0,1);")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban,ApplyKbn) VALUES ('F',4,1,'HD-100A',1,'',1,'排気フード',0.1,0,0,1,0,'','1F','','',51);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolHoodEx','1,F,4,排気ﾌｰﾄﾞ,HoodEx,0,4,HD-100A,,0,0,2,4',600,400,0,0,40,0,40,0,1.0,2,'F','HD-100A',0,1,5,1.0,'');")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 823 235 click 1 sleep 1 mousemove 800 267 click 1 sleep 1")   ' FDあり
                Part007Tests.ClickButton("一括設定・壁")
                Part007UnitSetTests.DialogId(p, "壁設置機器の一括設定")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 395 180 click 1")   ' 室外端末: 一括変更
                Assert.True(WaitWindow(p, "品番決定", 30), "the hood part choice did not open")
                Assert.False(WaitWindow(p, "物件ファイル保存の確認", 5), "the hood part choice threw")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-49 情報表示 on a duct: frmPropDuct shows the duct's bends as the drawing gives them (曲がり数 1, as its
    ''' length); the label kept its designer text Label1.
    ''' </summary>
    <Fact>
    Public Sub PropDuct_ShowsTheBends()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 109 384 click 1 sleep 1.5 key i")   ' the duct from the grille down
                Assert.True(WaitWindow(p, "ﾀﾞｸﾄ の情報", 30), "frmPropDuct did not open on the duct")
                Threading.Thread.Sleep(2000)
                Assert.False(Part007Tests.Shown("Label1", 3), "a label of the duct dialog kept its designer text")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-49 情報表示 on a duct: 形状 矩形ダクト with 200 × 100 and OK make the duct A1 (its kind 矩形ダクト, as
    ''' optKei_1 finds it in the master) and 保存 writes it with its sides in metres; the master had no A1, so it stayed A0.
    ''' </summary>
    <Fact>
    Public Sub PropDuct_RectangleChosen_IsWrittenAsA1()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 109 384 click 1 sleep 1.5 key i")
                Assert.True(WaitWindow(p, "ﾀﾞｸﾄ の情報", 30), "frmPropDuct did not open on the duct")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 540 355 click 1 sleep 1.5 mousemove 540 398 click 1 key ctrl+a BackSpace BackSpace BackSpace type 200")
                Xdotool("mousemove 608 398 click 1 key ctrl+a BackSpace BackSpace BackSpace type 100")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "ﾀﾞｸﾄ の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select Dsyu||'|'||DsizeW||'|'||DsizeH from tblBuzaiD WHERE BuzaiID=2", "A1|0.2|0.1")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-49: 形状 矩形ダクト shows the rectangle's λ and ζ (tbl_duct A1 at 900); the master had no A1 row, so both went blank.
    ''' </summary>
    <Fact>
    Public Sub PropDuct_RectangleChosen_ShowsItsLambdaAndZeta()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 109 384 click 1 sleep 1.5 key i")
                Assert.True(WaitWindow(p, "ﾀﾞｸﾄ の情報", 30), "frmPropDuct did not open on the duct")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 540 355 click 1")
                Assert.True(Part007Tests.Shown("0.025", 10), "no λ for the rectangle")
                Assert.True(Part007Tests.Shown("0.4", 3), "no ζ for the rectangle")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-54 情報表示 on a filter unit J: the master's filter unit FU-100 (tbl_filterunit: filter F2, NOx N0) placed
    ''' with its two ports opens frmPropJ with its filter kinds (フィルター, なし) and OK closes it; the master had no filter
    ''' unit nor filter codes, so Activated threw on the empty lists (cboFilter.SelectedIndex = 0) and 物件ファイル保存の確認 followed.
    ''' </summary>
    <Fact>
    Public Sub PropJ_OpensWithItsFilterKinds()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban) VALUES ('J',31,0,'FU-100',1,'',1,'フィルターユニット',0.1,0,0,0,0,'','','','');" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES (31,1,'',0,'J',0.1,'',480,480,0,0),(31,2,'',0,'J',0.1,'',520,480,0,0);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolJUnit','1,J,0,フィルターユニット,JUnit,0,31,FU-100,,0,F2N0',500,480,0,0,40,0,40,0,1.0,0,'J','FU-100',0,1,9,1.0,'');")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 510 599 click 1 sleep 1.5 key i")
                Assert.True(WaitWindow(p, "FU-100 の情報", 30), "frmPropJ did not open on the filter unit")
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "FU-100 の情報", 1), 30), "OK did not close the dialog")
                Assert.False(WaitWindow(p, "物件ファイル保存の確認", 3), "frmPropJ threw")
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' frmPropD 品番変更: VF-100J as a unit whose OA port shows as RA (KikiFlg_N 181200, IsZiaTen) with one RA and one SA port lists
    ''' RA, SA, RA; picked again, its No column numbers the RA rows 1 and 2 and leaves the lone SA blank. The 1 went to the row just
    ''' above the second RA (the SA row: SA 1) and the first RA stayed blank.
    ''' </summary>
    <Fact>
    Public Sub PropD_PickedAgain_SecondPortOfATypeNumbersItsFirstRow()
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET KikiFlg_N=181200 WHERE Hinban='VF-100J'; UPDATE tbl_Hontai SET KikiFlg_N=181200, SA_Max=1, SA1_SizeP=100, OA1_SizeP=100 WHERE MainPN='VF-100J';")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                Xdotool("mousemove 933 119 click --repeat 2 --delay 80 1")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --name frmPropD").Split(ChrW(10))
                                              If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return WaitWindow(p, "VF-100J の情報", 2)
                                      End Function, 60), "frmPropD did not open on the unit")
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("品番変更")
                Assert.True(WaitWindow(p, "品番決定", 60), "品番変更 did not open the part choice")
                Part007Tests.ClickButton("OK")
                Part007Tests.AnswerNotch(p)
                Assert.True(PumpUntil(Function() CInt("0" & InkPixels("77x13+253+319")) > 0, 15), "the first RA row has no number")   ' No of row RA
                Assert.Equal("0", InkPixels("77x14+253+334"))                                                                     ' No of row SA
            End Using
        Finally
            Part007Tests.KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>How many dark (text) pixels the screen shows in the area (WxH+X+Y).</summary>
    Private Shared Function InkPixels(ByVal strArea As String) As String
        Dim strPng As String = Path.Combine(Path.GetTempPath(), "efp-007-" & Guid.NewGuid().ToString("N") & ".png")
        Dim psi As New ProcessStartInfo("bash", "-c ""import -window root -crop " & strArea & " " & strPng & " && convert " & strPng & " -fx '(r<0.4&&g<0.4&&b<0.4)?1:0' -format '%[fx:round(mean*w*h)]' info:; rm -f " & strPng & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using prc As Process = Process.Start(psi)
            Dim strOut As String = prc.StandardOutput.ReadToEnd()
            prc.WaitForExit()
            Return strOut.Trim()
        End Using
    End Function

    ''' <summary>How many green pixels (the legend mark's fill, RGB(0,128,0)) the screen shows.</summary>
    Private Shared Function GreenPixels() As String
        Dim strPng As String = Path.Combine(Path.GetTempPath(), "efp-007-" & Guid.NewGuid().ToString("N") & ".png")
        Dim psi As New ProcessStartInfo("bash", "-c ""import -window root " & strPng & " && convert " & strPng & " -fx '(r<0.1&&b<0.1&&g>0.4&&g<0.6)?1:0' -format '%[fx:round(mean*w*h)]' info:; rm -f " & strPng & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using prc As Process = Process.Start(psi)
            Dim strOut As String = prc.StandardOutput.ReadToEnd()
            prc.WaitForExit()
            Return strOut.Trim()
        End Using
    End Function

End Class
