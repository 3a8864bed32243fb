Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06, 詳細確認設定 (phase 10: the unit's duct sheet, P-Q curve, notch and air distribution), started as LinkExe starts it.</summary>
Public Class Part007DetailTests

    ''' <summary>Part007Tests' planned project, marked as this class's run folder.</summary>
    Private Shared Function PlannedProject(ByVal strPhase As String) As String
        Dim strRoot As String = Part007Tests.MakePlannedProject(strPhase)
        File.WriteAllText(Path.Combine(strRoot, "Part007DetailTests.txt"), "")
        Return strRoot
    End Function

    ''' <summary>Moves the mouse to (dx, dy) from the top-left of the shown window named strText (a control of a dialog) and clicks intClicks times.</summary>
    Private Shared Sub ClickFrom(ByVal strText As String, ByVal dx As Integer, ByVal dy As Integer, Optional ByVal intClicks As Integer = 1)
        Assert.True(Part007Tests.Shown(strText), strText & " is not shown")
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10), ChrW(13)) = strText Then
                Xdotool("mousemove --window " & strId.Trim() & " " & dx & " " & dy & " click --repeat " & intClicks & " --delay 120 1")
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>How many shown windows (forms or controls) carry exactly the text.</summary>
    Private Shared Function CountShown(ByVal strText As String) As Integer
        Return Xdotool("search --onlyvisible --name .").Split(ChrW(10)).Count(Function(s) s.Trim() <> "" AndAlso Xdotool("getwindowname " & s.Trim()).TrimEnd(ChrW(10), ChrW(13)) = strText)
    End Function

    ''' <summary>Replaces the text of the grid cell under the mouse (the editor was opened by a double-click) and leaves it.</summary>
    Private Shared Sub TypeInCell(ByVal strValue As String)
        Threading.Thread.Sleep(500)
        Xdotool("key ctrl+a")
        Xdotool("type " & strValue)
        Xdotool("key Tab")
        Threading.Thread.Sleep(500)
    End Sub

    ''' <summary>保存 on the detail panel, then strSql's answer from the project database once it is strExpected (the 保存しました box answered).</summary>
    Private Shared Function SaveAndRead(ByVal strRoot As String, ByVal strSql As String, ByVal strExpected As String) As String
        Part007Tests.ClickButton("保存")
        PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), strSql) = strExpected, 60)
        Part007Tests.ClickButton("OK")
        Return Sqlite(Part007Tests.ProjectDb(strRoot), strSql)
    End Function

    ''' <summary>
    ''' 007-31 with a bathroom joined (浴室接続 RA1, tblHinbanD.BR1): the detail sheet still calculates the unit on its 強 curve
    ''' and 保存 writes its flow and loss. The bath column's minimum flow is read from tblBathToiletQ, which held no row for the
    ''' unit: the sheet showed 0.00 m³/h, 0.00 Pa.
    ''' </summary>
    <Fact>
    Public Sub Bathroom_Joined_DetailKeepsTheFlow()
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET BR1='RA1';")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel did not open")
                Assert.Equal("129.5|0.15", SaveAndRead(strRoot, "select RAQ1||'|'||RAP1 from tblHinbanD", "129.5|0.15"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-30: from the planning screen (PhaseNo 9) the toolbar's 換気計算詳細 opens the detail panel (the unit's notch
    ''' buttons, the drawing's tools hidden) and プランニング goes back to the drawing.
    ''' </summary>
    <Fact>
    Public Sub DetailScreen_FromPlanningAndBack()
        Dim strRoot As String = PlannedProject("PhaseNo=9")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.False(Part007Tests.Shown("強", 3), "the detail panel is shown in phase 9")
                Xdotool("mousemove 561 49 click 1")   ' tlsMenuBtn52 [自由設計] 換気計算詳細
                Assert.True(Part007Tests.Shown("強"), "the detail panel did not open")
                Assert.False(Part007Tests.Shown("描画(D)", 3), "the planning panel stayed")
                Xdotool("mousemove 473 49 click 1")   ' tlsMenuBtn51 [自由設計] プランニング
                Assert.True(Part007Tests.Shown("描画(D)"), "the planning panel did not come back")
                Assert.False(Part007Tests.Shown("強", 3), "the detail panel stayed")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-32 on a pipe-fan plan (PlanNo 50: the P-Q plot takes its pipe-fan path, the unit's bore from MstHinS0New):
    ''' the detail opens on 強 (007 closed here on a NullReferenceException), 弱 recalculates the unit on its weak curve
    ''' and 保存 writes the flow, the loss at it and notch 2.
    ''' </summary>
    <Fact>
    Public Sub PipeFanPlan_WeakNotch_SaveWritesIt()
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Dim strLink As String = Path.Combine(strRoot, "EFanLink_10.ini")
        File.WriteAllText(strLink, File.ReadAllText(strLink).Replace("PlanNo=80", "PlanNo=50"))
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblPlan SET PlanNo=50;")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei) VALUES ('VF-100J', 10201, 100);")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("弱"), "the notch buttons are not shown")
                Assert.True(Part007Tests.Shown("130.00", 10), "the unit's flow on 強 is not shown")
                Assert.False(Part007Tests.Shown("保存して終了", 2), "007 closed on the pipe-fan P-Q plot")
                Part007Tests.ClickButton("弱")
                Assert.Equal("100.0|3.75|2", SaveAndRead(strRoot, "select RAQ1||'|'||RAP1||'|'||RASelectNotch from tblHinbanD", "100.0|3.75|2"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The planned project with the unit's duct branched (B, the part YB-100 as 品番決定 gives every branch, and its shape:
    ''' 判定 drops the rows of a part with no shape) to two grilles, Living and Bed: two routes on the sheet, so 最終風量分配率入力
    ''' is offered.
    ''' </summary>
    Private Shared Function MakeBranchedProject() As String
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "DELETE FROM tblBuzaiD WHERE Kigou<>'D'; DELETE FROM tblPointD; DELETE FROM tblZukeiD WHERE ZukeiType<>'zktSymbolMainUnit';" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban) VALUES " &
               "('R',2,0,'A0',1,'A0',0,'',0.1,0.02,0.3,0,0,'','','',''),('A',3,1,'GR-100W',1,'',1,'丸形グリル',0.1,0,0,1,1,'Living','1F','','')," &
               "('B',4,1,'YB-100',1,'',1,'分岐',0.1,0,0,0,0,'','','',''),('R',5,0,'A0',1,'A0',0,'',0.1,0.02,0.3,0,0,'','','','')," &
               "('R',6,0,'A0',1,'A0',0,'',0.1,0.02,0.3,0,0,'','','',''),('A',7,1,'GR-100W',1,'',1,'丸形グリル',0.1,0,0,1,2,'Bed','1F','','');" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES " &
               "(1,1,'RA',2,'D',0.1,'R',192,321,1,0),(2,1,'',1,'START',0.1,'D',192,321,1,0),(2,2,'',4,'END',0.1,'B',150,321,1,0)," &
               "(4,1,'',2,'B',0.1,'R',150,321,2,0),(4,2,'',5,'B',0.1,'R',150,321,1,0),(4,3,'',6,'B',0.1,'R',150,321,1,0)," &
               "(5,1,'',4,'START',0.1,'B',150,321,2,0),(5,2,'',3,'END',0.1,'A',99,165,1,0),(6,1,'',4,'START',0.1,'B',150,321,3,0)," &
               "(6,2,'',7,'END',0.1,'A',500,165,1,0),(3,1,'',5,'A',0.1,'R',99,165,2,0),(7,1,'',6,'A',0.1,'R',500,165,2,0);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktBezier','1,R,100,ダクト100φ,Duct100,0,2,A0,999,999,999,',192,321,150,321,171,321,5,1,1.0,0,'','',0,0,2,0.0,'')," &
               "(1,0,'zktBezier','1,R,100,ダクト100φ,Duct100,0,5,A0,999,999,999,',150,321,99,165,125,243,5,1,1.0,0,'','',0,0,3,0.0,'')," &
               "(1,0,'zktBezier','1,R,100,ダクト100φ,Duct100,0,6,A0,999,999,999,',150,321,500,165,325,243,5,1,1.0,0,'','',0,0,4,0.0,'')," &
               "(1,0,'zktSymbolAirIn','1,A,2,丸形グリル,,0,3,GR-100W,,0,0,2,3',99,165,0,0,40,0,40,0,1.0,2,'A','GR-100W',1,1,5,1.0,'')," &
               "(1,0,'zktSymbolAirIn','1,A,2,丸形グリル,,0,7,GR-100W,,0,0,2,3',500,165,0,0,40,0,40,0,1.0,2,'A','GR-100W',2,1,6,1.0,'')," &
               "(1,0,'zktSymbolYKan','1,B,1,分岐,,1,4,,,0,0,1,0',150,321,0,0,20,0,20,0,1.0,1,'B','',0,0,7,1.0,'');")
        Return strRoot
    End Function

    ''' <summary>
    ''' 007-33/007-34 on a duct branched to Living and Bed: 最終風量分配率入力 offers both grilles at 50 %; a total of 120 %
    ''' is refused and nothing is written; 70/30 is written to tblDevQ (ratios 0.7/0.3) and 保存 keeps the unit marked
    ''' (RAQdev 1) with the duct loss at the split flows (RAP1 > 0; every loss was 0). 風量分配率指定解除 deletes the rows and the mark (保存: RAQdev 0).
    ''' </summary>
    <Fact>
    Public Sub DevQ_RatiosWritten_ThenReleased()
        Dim strRoot As String = MakeBranchedProject()
        Dim strDevQ As String = "select group_concat(BuzaiID||':'||round(DevR,2)) from tblDevQ where HontaiID=1 and RASA=0"
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("最終風量分配率入力")
                Assert.True(Part007Tests.Shown("ｷｬﾝｾﾙ"), "the ratio dialog did not open")
                Threading.Thread.Sleep(3000)   ' its grid is laid out after the window shows (later under load)
                Dim intOK As Integer = CountShown("OK")   ' the dialog's, and any other program's still on the display
                ClickFrom("OK", 108, -165)      ' Living's 分配率(%) (50.0): selected and focused first
                Threading.Thread.Sleep(1000)
                ClickFrom("OK", 108, -165, 2)
                TypeInCell("70")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() CountShown("OK") = intOK + 1, 30), "no message on a total of 120 %")
                Xdotool("key Return")          ' 分配率の合計が100%になるように入力して下さい。（合計：120%）
                Assert.True(PumpUntil(Function() CountShown("OK") = intOK, 30))
                Assert.True(Part007Tests.Shown("ｷｬﾝｾﾙ", 10), "a total of 120 % was taken")
                Assert.Equal("", Sqlite(Part007Tests.ProjectDb(strRoot), strDevQ))
                ClickFrom("OK", 108, -148, 2)   ' Bed's 分配率(%)
                TypeInCell("30")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), strDevQ) = "3:0.7,7:0.3", 30), "the ratios were not written")
                Assert.True(Part007Tests.Shown("風量分配率指定解除"), "the release is not offered")
                Assert.Equal("1|1", SaveAndRead(strRoot, "select RAQdev||'|'||(RAP1>0) from tblHinbanD", "1|1"))   ' the routes' losses at the split flows
                Part007Tests.ClickButton("風量分配率指定解除")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), strDevQ) = "", 30), "the ratios were not deleted")
                Assert.Equal("0", SaveAndRead(strRoot, "select RAQdev from tblHinbanD", "0"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-35: the duct's length typed into the sheet (3 m for the drawing's 1.5 m) is recalculated (11.42 Pa at 130 m³/h,
    ''' so the curve is met at 124.0 m³/h: 10.39 Pa); ダクト長・曲り 再取得 takes the drawing's 1.0 m again and recalculates
    ''' (126.5 m³/h: 6.01 Pa), as 保存 shows.
    ''' </summary>
    <Fact>
    Public Sub DuctLen_Refetch_TakesTheDrawingsLengthAgain()
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Dim strSql As String = "select b.Dlen||'|'||h.RAP1 from tblBuzaiD b, tblHinbanD h where b.Kigou='R'"
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Xdotool("mousemove 292 345 click 1 sleep 0.5 key Down Down Down Down Down Down Down Down Down")   ' the duct's length (row 25; the sheet shows rows to 20)
                Xdotool("type 3")
                Xdotool("key Return")
                Assert.Equal("3.0|10.39", SaveAndRead(strRoot, strSql, "3.0|10.39"))
                Part007Tests.ClickButton("ダクト長・曲り　再取得")
                Assert.Equal("1.0|6.01", SaveAndRead(strRoot, strSql, "1.0|6.01"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-36: ﾀﾞｸﾄ長取得計算時の余裕率 opens 021's margin dialog on the user's MethodDB; 塩ビ管's added length set to
    ''' 2 m and 登録 stores it there (the defaults new projects copy; this project keeps its own tblDuct_Method), and the
    ''' lengths are taken again (the duct keeps 1.0 m: 0.25 m drawn, up to 0.5 plus the project's 0.5).
    ''' </summary>
    <Fact>
    Public Sub DuctLenSet_MarginIsStored()
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("ﾀﾞｸﾄ長取得計算時の余裕率")
                ClickFrom("登録", 50, -279, 2)   ' 塩ビ管's 加算長さ (0.5)
                TypeInCell("2")
                Part007Tests.ClickButton("登録")
                Assert.True(PumpUntil(Function() Sqlite(Path.Combine(strRoot, "User", "MethodDB.mdb"), "select AddLen from tblDuct_Method where Syu='A0' and Code=900") = "2.0", 30), "the margin was not stored")
                Assert.True(PumpUntil(Function() Not Part007Tests.Shown("登録", 1), 30), "登録 did not close the dialog")
                Assert.Equal("1.0", SaveAndRead(strRoot, "select Dlen from tblBuzaiD where Kigou='R'", "1.0"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The branched 塩ビ管 (A0) duct drawn at 1/19.5 (0.82, 3.20 and 7.47 m): 保存 writes each length
    ''' rounded up to the half metre plus the masters' 0.5 m. The masters held A0 at 100 and 150, not at the 900 that
    ''' getDuctMethod looks A0 and A1 up at, so each took 1 m (2.0, 4.5, 8.5).
    ''' </summary>
    <Fact>
    Public Sub DuctLen_Pvc_TakesTheMastersAllowance()
        Dim strRoot As String = MakeBranchedProject()
        Dim strSql As String = "select group_concat(Dsyu||':'||Dlen) from (select Dsyu,Dlen from tblBuzaiD where Kigou='R' order by BuzaiID)"
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblZumen SET ScaleFactor=19.5;")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Assert.Equal("A0:1.5,A0:4.0,A0:8.0", SaveAndRead(strRoot, strSql, "A0:1.5,A0:4.0,A0:8.0"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-31 on a branched duct, no ratios entered: the sheet splits the fan's flow over the two routes at the
    ''' branch (the no-ratio calculation shares it by the branch's port counts, 64 m³/h each: 128.0 m³/h at 3.07 Pa), and its
    ''' rows carry their captions (風量, 圧力損失...: they were blank), as the sheet the detail keeps for undo (Work\UndoRAT.xls) shows.
    ''' </summary>
    <Fact>
    Public Sub BranchedSheet_RoutesShareTheFlow_RowsCaptioned()
        Dim strRoot As String = MakeBranchedProject()
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Dim strSheet As String = ""
                Assert.True(PumpUntil(Function()
                                          strSheet = SheetText(Path.Combine(strRoot, "Work", "UndoRAT.xls"))
                                          Return strSheet.Contains(">64<")
                                      End Function, 30), "the routes do not share the flow: " & strSheet)
                Assert.True(strSheet.Contains("風量(m3/h)") AndAlso strSheet.Contains("圧力損失(Pa)"), "the sheet's rows have no captions")
                Assert.Equal("128.0|3.07", SaveAndRead(strRoot, "select RAQ1||'|'||RAP1 from tblHinbanD", "128.0|3.07"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The planned unit's duct ends on the hood KH-600 (its part row as placing and 判定 leave it: 0.1 m, no ζ):
    ''' the sheet takes the hood's ζ from its master (tbl_grille_KITCHEN zetaRA 0.8), so its loss moves the unit's point
    ''' (保存: 121.5 m³/h at 14.4 Pa, (0.8 + 0.2 + 0.3)·Pd; 126.5|6.01 while the hood's ζ was 0).
    ''' </summary>
    <Fact>
    Public Sub KitchenHood_SheetTakesTheMastersZeta()
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "UPDATE tblBuzaiD SET Kigou='h', Hinban='KH-600', Name='キッチンフード' WHERE BuzaiID=3; UPDATE tblPointD SET Kigou='h', SR='RA' WHERE BuzaiID=3; UPDATE tblPointD SET AiteKigou='h' WHERE BuzaiID=2 AND SubNo=2;" &
               "INSERT INTO tblBuzaiKitchen (BuzaiID,Width,Length,Width_A,Length_A,Width_B,Length_B,Width_C,Length_C,Syu,zeta,GF_Pa) VALUES (3,900,400,300,400,300,300,300,300,'RA',0.8,20);" &
               "UPDATE tblZukeiD SET ZukeiType='zktSymbolAirInKitch', Strings='1,h,0,キッチンフード,,1,3,KH-600,,0,0,0,0', Kigou='h', Hinban='KH-600', Value5=120, Value7=80 WHERE ZukeiID=4;")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Assert.Equal("121.5|14.4", SaveAndRead(strRoot, "select RAQ1||'|'||RAP1 from tblHinbanD", "121.5|14.4"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-49's rectangle (A1, 200×100: equivalent diameter 0.153 m, λ 0.025 and a bend's ζ 0.4 from tbl_duct): the sheet works
    ''' its loss at the base flow of the master's nearest size, as no size of tblKizyun is 0.153 (it counted 0 Pa: 130.0|0.0).
    ''' </summary>
    <Fact>
    Public Sub RectangleDuct_SheetCountsItsLoss()
        Dim strRoot As String = PlannedProject("PhaseNo=10")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblBuzaiD SET Hinban='A1', Dsyu='A1', Dsize=0.153, DsizeW=0.2, DsizeH=0.1, Mas=0, P1=0 WHERE BuzaiID=2;UPDATE tblPointD SET DSizeW=0.2, DSizeH=0.1;")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Assert.Equal("129.0|1.28", SaveAndRead(strRoot, "select RAQ1||'|'||RAP1 from tblHinbanD", "129.0|1.28"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' On the branched duct, its branch a BY-100 (ζ 0.5): 最終風量分配率 60/40 stores the unit's mark (RAQdev 1)
    ''' with its rows, so the detail's next start applies them (it split 62/62 until OK was pressed again); there the branch
    ''' keeps its loss (its base flow came only to duct columns: 0 Pa, 127.0 m³/h at 4.94 Pa): 125.0 m³/h at 9.05 Pa
    ''' (the branch 0.5·Pd at the whole flow, the trunk, Living's duct at its 60 %).
    ''' </summary>
    <Fact>
    Public Sub DevQ_Ratios_AppliedOnReopenWithTheBranchsLoss()
        Dim strRoot As String = MakeBranchedProject()
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblBuzaiD SET Hinban='BY-100' WHERE BuzaiID=4;")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("最終風量分配率入力")
                Assert.True(Part007Tests.Shown("ｷｬﾝｾﾙ"), "the ratio dialog did not open")
                Threading.Thread.Sleep(3000)
                ClickFrom("OK", 108, -165)
                Threading.Thread.Sleep(1000)
                ClickFrom("OK", 108, -165, 2)
                TypeInCell("60")
                ClickFrom("OK", 108, -148, 2)
                TypeInCell("40")
                Part007Tests.ClickButton("OK")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select RAQdev from tblHinbanD") = "1", 30), "the unit's mark was not stored with its ratios")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Assert.Equal("125.0|9.05", SaveAndRead(strRoot, "select RAQ1||'|'||RAP1 from tblHinbanD", "125.0|9.05"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The branched duct's ends of two kinds, Living's the hood KH-600 (h, ζ 0.8) and Bed's the grille GR-100W
    ''' (A, ζ 0), Bed's duct 20 m: the ends stand in one block, so each route is followed to the unit. With no ratios Bed's
    ''' route decides the point, 119.5 m³/h at 18.22 Pa (0 + 10.73 + 5.36 + 2.15 at 59.75 per route; it stayed at the hood's
    ''' 122.5|12.1, Bed's column empty below the ends); with 60/40 stored Bed takes its 40 %, 121.5 at 14.85 (its route at
    ''' 48.6; its ID was read as 0: flow 0, 125.0|8.02).
    ''' </summary>
    <Fact>
    Public Sub HoodAndGrille_EachRouteReachesTheUnit()
        Dim strRoot As String = MakeBranchedProject()
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "UPDATE tblBuzaiD SET Hinban='BY-100' WHERE BuzaiID=4; UPDATE tblBuzaiD SET Dlen=20 WHERE BuzaiID=6;" &
               "UPDATE tblBuzaiD SET Kigou='h', Hinban='KH-600', Name='キッチンフード' WHERE BuzaiID=3; UPDATE tblPointD SET Kigou='h', SR='RA' WHERE BuzaiID=3; UPDATE tblPointD SET AiteKigou='h' WHERE BuzaiID=5 AND SubNo=2;" &
               "INSERT INTO tblBuzaiKitchen (BuzaiID,Width,Length,Width_A,Length_A,Width_B,Length_B,Width_C,Length_C,Syu,zeta,GF_Pa) VALUES (3,900,400,300,400,300,300,300,300,'RA',0.8,20);" &
               "UPDATE tblZukeiD SET ZukeiType='zktSymbolAirInKitch', Strings='1,h,0,キッチンフード,,1,3,KH-600,,0,0,0,0', Kigou='h', Hinban='KH-600', Value5=120, Value7=80 WHERE ZukeiID=5;")
        Dim strSql As String = "select RAQ1||'|'||RAP1 from tblHinbanD"
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Assert.Equal("119.5|18.22", SaveAndRead(strRoot, strSql, "119.5|18.22"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
        Sqlite(Part007Tests.ProjectDb(strRoot), "INSERT INTO tblDevQ (HontaiID,RASA,BuzaiID,DevR,DevRTY) VALUES (1,0,3,0.6,0),(1,0,7,0.4,0); UPDATE tblHinbanD SET RAQdev=1;")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel is not shown")
                Assert.Equal("121.5|14.85", SaveAndRead(strRoot, strSql, "121.5|14.85"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>The text of every part of a workbook the grid saved (an xlsx zip), "" while it is not there or being written.</summary>
    Private Shared Function SheetText(ByVal strFile As String) As String
        Try
            Using z As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(strFile)
                Return String.Join("", z.Entries.Select(Function(e) New StreamReader(e.Open()).ReadToEnd()))
            End Using
        Catch
            Return ""
        End Try
    End Function

End Class
