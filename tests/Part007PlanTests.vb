Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06's planning screen (phase 9), started as LinkExe starts it (Part007Tests' project K0007).</summary>
Public Class Part007PlanTests

    ''' <summary>
    ''' 007-2: a project with two drawings (tblZumen 1 and 2, ZumenCnt 2); the tab 図面2 loads drawing 2 (L_W.ZumenID 2), so
    ''' a unit placed there with 描画(D) is saved on drawing 2, while drawing 1 keeps its own unit.
    ''' </summary>
    <Fact>
    Public Sub DrawingTab_SwitchesTheDrawing()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Dim strLink As String = Path.Combine(strRoot, "EFanLink_10.ini")
        File.WriteAllText(strLink, File.ReadAllText(strLink).Replace("ZumenCnt=1", "ZumenCnt=2"))
        File.Copy(Path.Combine(strRoot, "Work", "K0007", "plan1.bmp"), Path.Combine(strRoot, "Work", "K0007", "plan2.bmp"))
        Sqlite(Part007Tests.ProjectDb(strRoot), "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (2,'plan2.bmp',1,'2階',1);")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 125 106 click 1")   ' the tab 図面2
                Threading.Thread.Sleep(3000)
                Part007Tests.PlaceUnit(p)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select group_concat(ZumenID) from (select ZumenID from tblZukeiD where Kigou='D' order by ZumenID)") = "1,2", 60), "the unit was not placed on drawing 2")
                Assert.Equal("1,2", Sqlite(Part007Tests.ProjectDb(strRoot), "select group_concat(ZumenID) from (select ZumenID from tblBuzaiD where Kigou='D' order by ZumenID)"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-21: the spec PES標準 has no ring plate (RingFlg 0); the plan's grille, read with its ring plate on (Ring_Sw 1, the
    ''' master has one), gets it removed by リングプレート初期設定: 保存 writes Ring_Sw 2 (off, as frmPropA writes it).
    ''' </summary>
    <Fact>
    Public Sub RingDefault_RemovesThePlateBySpec()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblBuzaiD SET Ring_Sw=1 WHERE Kigou='A'")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("リングプレート初期設定")
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select Ring_Sw from tblBuzaiD where Kigou='A'") = "2", 60), "the ring plate was not removed")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-9: シンボル一括コピー on the unit of drawing 1 (its duct and grille come with it), then a right click on drawing 2
    ''' offers the paste menu (drawing 1's control carries its own menu from the designer, drawing 2's takes the form's):
    ''' 貼付け（通常） places the copies there, and 保存 writes them on drawing 2.
    ''' </summary>
    <Fact>
    Public Sub CopyPaste_OnTheSecondDrawing()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Dim strLink As String = Path.Combine(strRoot, "EFanLink_10.ini")
        File.WriteAllText(strLink, File.ReadAllText(strLink).Replace("ZumenCnt=1", "ZumenCnt=2"))
        File.Copy(Path.Combine(strRoot, "Work", "K0007", "plan1.bmp"), Path.Combine(strRoot, "Work", "K0007", "plan2.bmp"))
        Sqlite(Part007Tests.ProjectDb(strRoot), "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (2,'plan2.bmp',1,'2階',1);")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 327 440 click 1 sleep 1 click 3 sleep 1.5 mousemove 444 540 click 1")   ' the unit, its menu: シンボル一括コピー
                Assert.True(WaitWindow(p, "シンボル一括コピー", 30), "the copy was not confirmed")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 125 106 click 1")   ' the tab 図面2
                Threading.Thread.Sleep(3000)
                Xdotool("mousemove 499 384 sleep 0.5 mousemove 504 389 sleep 0.5 click 3 sleep 1.5 mousemove 595 401 click 1")   ' 貼付け（通常）
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select group_concat(ZumenID||Kigou) from (select ZumenID,Kigou from tblBuzaiD where Kigou in ('D','A') order by ZumenID,Kigou)") = "1A,1D,2A,2D", 60), "the copies were not pasted on drawing 2")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-11: 基準線描画ON on the unit (its context menu) draws the base lines; 補助線ON asks the pitch (補助線ピッチ, frmHozyoPit):
    ''' 100 mm on the 1:1 drawing gives dotted guide lines every 100 px (6 columns left and right of the base line); 補助線OFF
    ''' hides them.
    ''' </summary>
    <Fact>
    Public Sub GuideLines_PitchAppliedThenHidden()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 327 440 click 1 sleep 1 click 3 sleep 1.5 mousemove 427 585 click 1 sleep 2")   ' the unit, its menu: 基準線描画ON
                Xdotool("mousemove 682 693 click 1")   ' the status item 補助線ON
                Assert.True(WaitWindow(p, "補助線ピッチ", 30), "the pitch was not asked")
                Threading.Thread.Sleep(1000)
                Xdotool("type 100")
                Xdotool("key Return")
                Assert.True(PumpUntil(Function() GuideColumns(strRoot) = 6, 30), "the guide lines were not drawn at 100 mm")
                Xdotool("mousemove 682 693 click 1")   ' 補助線OFF
                Assert.True(PumpUntil(Function() GuideColumns(strRoot) = 0, 30), "the guide lines stayed")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-8: a placed unit (1:20 drawing), 表示設定 with ｼﾝﾎﾞﾙ記号を表示する and 換気扇 (the mark gate IsKigouDraw), 記号位置変更 on
    ''' the unit: the preview's mark (type 52, 010's HitTestBoxKigou) is dragged onto the unit, 適用 -> はい, 保存 writes the unit's
    ''' KigouMove 1 (tblZukeiD).
    ''' </summary>
    <Fact>
    Public Sub KigouPos_MarkDragged_SavedOnTheUnit()
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblZumen SET ScaleFactor=20;")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.PlaceUnit(p)
                Part007Tests.ClickButton("表示設定")
                Assert.True(WaitWindow(p, "表示設定", 30), "the display settings did not open")
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("ｼﾝﾎﾞﾙ記号を表示する")
                Part007Tests.ClickButton("換気扇")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 477 396 click 1 sleep 1 click 3 sleep 1.5 mousemove 574 474 click 1")   ' the unit, its menu: 記号位置変更
                Assert.True(WaitWindow(p, "凡例記号位置の調整", 30), "the mark dialog did not open")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 700 140 click 1 sleep 3")   ' activate it (Activated draws the preview)
                ' the mark (010's DrawKigouMoveBox, green while this dialog draws): grab it where it sits (a 9 px box on the unit's top right
                ' corner) until it shows on the unit
                Dim blnMoved As Boolean = False
                For y As Integer = 356 To 364 Step 4
                    For x As Integer = 472 To 480 Step 4
                        If Not blnMoved Then
                            Xdotool("mousemove " & x & " " & y & " sleep 0.2 mousedown 1 sleep 0.2 mousemove 456 386 sleep 0.2 mousemove 446 394 sleep 0.2 mouseup 1 sleep 0.5")
                            blnMoved = MarkOnUnit(strRoot)
                        End If
                    Next
                Next
                Assert.True(blnMoved, "the mark could not be dragged")
                Part007Tests.ClickButton("適用")
                Part007Tests.ClickButton("Yes")
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "SELECT KigouMove FROM tblZukeiD WHERE Kigou='D';").Trim() = "1", 30), "the moved mark was not saved")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-12: the palette's 丸形グリル placed with 描画(D) gets its port in its centre (a tblPointD row a duct end snaps to;
    ''' it had none, being placed as a unit with no tbl_Hontai row), and the choice is recorded in User\PrePN.mdb (symbol
    ''' paste mode).
    ''' </summary>
    <Fact>
    Public Sub Draw_Grille_GetsItsCentrePort()
        Dim strRoot As String = Part007Tests.MakeProject()
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 800 340 click 1 sleep 1 mousemove 830 360 click 1")   ' the palette's グリル opened, 丸形グリル
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select p.SR||'|'||(p.X=z.Value1 and p.Y=z.Value2) from tblPointD p, tblZukeiD z where p.Kigou='A' and z.Kigou='A'") = "RA|1", 60), "the grille has no port in its centre")
                Assert.Equal("A|GR-100W", Sqlite(Path.Combine(strRoot, "User", "PrePN.mdb"), "select KubunKigou||'|'||MainPN from tblPrePN"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-1: a saved plan reopened (the unit's port in tblZukeDCon, face L, RA): the unit dragged 100 px right takes its
    ''' tblPointD port and the duct end joined to it along (tblZukeDCon's Face read back as 0 gave the unit no port).
    ''' </summary>
    <Fact>
    Public Sub Reopened_UnitDragged_ItsPortAndDuctFollow()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot), "INSERT INTO tblZukeDCon (SubNo,ZukeiID,Face,Syu,Dsize,ZumenID) VALUES (1,1,'L','RA',100,1);")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 327 440 click 1 sleep 1 mousedown 1 sleep 0.3 mousemove 337 440 sleep 0.3 mousemove 427 440 sleep 0.3 mouseup 1 sleep 1")
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select group_concat(X,',') from (select X from tblPointD where BuzaiID in (1,2) and SubNo=1 order by BuzaiID)") = "292,292", 60), "the port and the duct end stayed: " & Sqlite(Part007Tests.ProjectDb(strRoot), "select group_concat(X,',') from tblPointD"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-9/007-28: シンボル一括コピー on the unit, then a right click beside it on drawing 1 offers 貼付け (the LEAD stand-in showed
    ''' leadMain_0's own menu); 保存 right after the paste stores the copies but not the paste's frames (they went in with no
    ''' Strings and broke the duct lengths of 詳細確認設定).
    ''' </summary>
    <Fact>
    Public Sub CopyPaste_OnTheFirstDrawing_FramesNotStored()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 327 440 click 1 sleep 1 click 3 sleep 1.5 mousemove 444 540 click 1")   ' the unit, its menu: シンボル一括コピー
                Assert.True(WaitWindow(p, "シンボル一括コピー", 30), "the copy was not confirmed")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 549 234 sleep 0.5 mousemove 554 239 sleep 0.5 click 3 sleep 1.5 mousemove 645 251 click 1")   ' 貼付け（通常）
                Threading.Thread.Sleep(2000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select count(*) from tblZukeiD where ZukeiType='zktSymbolMainUnit'") = "2", 60), "the copy was not pasted on drawing 1")
                Assert.Equal("0", Sqlite(Part007Tests.ProjectDb(strRoot), "select count(*) from tblZukeiD where ifnull(Strings,'')=''"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-24: 判定 on the planned unit whose duct and grille carry no unit yet (HontID 0): SetHontaiID_Rev walks the unit's route
    ''' and gives them its HontID and side (RA), written by 保存.
    ''' </summary>
    <Fact>
    Public Sub Check_GivesTheRouteItsUnit()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblBuzaiD SET HontID=0 WHERE Kigou in ('A','R')")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("判定")
                Assert.True(WaitWindow(p, "判定", 30), "no judgement")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select group_concat(Kigou||HontID||Syu,',') from (select * from tblBuzaiD where Kigou in ('A','R') order by Kigou)") = "A1RA,R1RA", 60), "the route did not get its unit")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>True when the preview's unit (the cyan square of 凡例記号位置の調整) holds the dragged mark's green (0,128,0) pixels.</summary>
    Private Shared Function MarkOnUnit(ByVal strRoot As String) As Boolean
        Dim strShot As String = Path.Combine(strRoot, "shot.png")
        Using pShot As Process = Process.Start("import", "-window root """ & strShot & """")
            pShot.WaitForExit()
        End Using
        Using bShot As New Drawing.Bitmap(strShot)
            For x As Integer = 426 To 466
                For y As Integer = 374 To 414
                    If bShot.GetPixel(x, y).ToArgb() = Drawing.Color.FromArgb(0, 128, 0).ToArgb() Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    ''' <summary>Columns of the drawing (screen x 11-639, y 124-674) holding a dotted gray (128,128,128) guide line.</summary>
    Private Shared Function GuideColumns(ByVal strRoot As String) As Integer
        Dim strShot As String = Path.Combine(strRoot, "shot.png")
        Dim intCols As Integer = 0
        Using pShot As Process = Process.Start("import", "-window root """ & strShot & """")
            pShot.WaitForExit()
        End Using
        Using bShot As New Drawing.Bitmap(strShot)
            For x As Integer = 11 To 639
                Dim intGray As Integer = 0
                For y As Integer = 124 To 674
                    If bShot.GetPixel(x, y).ToArgb() = Drawing.Color.FromArgb(128, 128, 128).ToArgb() Then intGray += 1
                Next
                If intGray >= 20 Then intCols += 1
            Next
        End Using
        Return intCols
    End Function

    ''' <summary>
    ''' 007-24: a second unit placed with the palette and 描画(D) and joined to nothing: 判定 walks each unit's route with
    ''' ChkSetuzoku (the route marked, the duct's partner kinds kept, its side RA) and reports the unit's free port (marked -1),
    ''' written by 保存; it said 判定ＯＫです。 (nothing called ChkSetuzoku).
    ''' </summary>
    <Fact>
    Public Sub Check_UnitJoinedToNothing_IsReported()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Dim strQuery As String = "select group_concat(BuzaiID||Kigou||SR||ChkFlg||AiteKigou,',') from (select * from tblPointD where BuzaiID>0 order by BuzaiID,SubNo)"
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Part007Tests.ClickButton("OK")
                Part007Tests.AnswerNotch(p)
                Part007Tests.ClickButton("判定")
                Assert.True(WaitWindow(p, "判定", 30), "no judgement")
                Part007Tests.ClickButton("OK")
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), strQuery) = "1DRA1R,2STARTRA1D,2ENDRA1A,3ARA1R,4DRA-1", 60),
                            "the free port was not reported: " & Sqlite(Part007Tests.ProjectDb(strRoot), strQuery))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-37/007-24: at the phase-11 start (which runs 判定) a plan with an S-block whose first point is closed (9999/Z) opens
    ''' the judgement; chkSBoxConect's walk from it looped for ever (blank window, 99 % CPU).
    ''' </summary>
    <Fact>
    Public Sub Phase11_SBoxFirstPointClosed_OpensTheJudgement()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=11")
        Sqlite(Part007Tests.ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban) VALUES ('M',4,1,'SB-100',1,'',1,'Sブロック',0.1,0,0,1,1,'Living','1F','','');" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES (4,1,'',9999,'M',0.1,'Z',600,165,0,0);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolSBox','1,M,2,Sブロック,,1,4,SB-100,,0,0,2,0',600,165,0,0,40,0,40,0,1.0,2,'M','SB-100',1,1,5,1.0,'');")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("排気側"), "the judgement panel is not shown")
                Assert.True(Part007Tests.Shown("適合"), "no verdict of the shared area")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-12/007-62: a unit with colours (MstHinS0New.CRType 1) placed with 描画(D): 色選択 asks, -C taken, and 保存 keeps it
    ''' with the unit (tblHinbanD.Opt) as 品番変更 does; it was dropped.
    ''' </summary>
    <Fact>
    Public Sub Draw_ColourChosen_IsKeptWithTheUnit()
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO MstHinS0New (MainPN, KikiFlg_N, Kokei, CRType, CRName) VALUES ('VF-100J', 10201, 100, 1, '-W');")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇
                Threading.Thread.Sleep(1000)
                Part007Tests.ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Part007Tests.ClickButton("OK")
                Assert.True(WaitWindow(p, "色選択", 30), "no colour was asked")
                Xdotool("sleep 1 key Down sleep 0.5 key Return")   ' -W → -C, OK
                Part007Tests.AnswerNotch(p)
                Part007Tests.ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(Part007Tests.ProjectDb(strRoot), "select Opt from tblHinbanD") = "-C", 30), "the colour was not kept: " & Sqlite(Part007Tests.ProjectDb(strRoot), "select Opt from tblHinbanD"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 007-32 on a 60 Hz project whose unit is the central fan FY-CF01 (tbl_Hontai; the masters held its P-Q curves at 50 Hz
    ''' only): the detail opens on its notch 強 with the curve (cmdNoti_Click threw IndexOutOfRange on the empty curve and 007
    ''' asked to save and close).
    ''' </summary>
    <Fact>
    Public Sub Phase10_60Hz_UnitsCurveIsShipped()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=10")
        Dim strLink As String = Path.Combine(strRoot, "EFanLink_10.ini")
        File.WriteAllText(strLink, File.ReadAllText(strLink).Replace("Hz=50", "Hz=60"))
        Sqlite(Part007Tests.ProjectDb(strRoot), "UPDATE tblHinbanD SET Hinban='FY-CF01'; UPDATE tblBuzaiD SET Hinban='FY-CF01' WHERE Kigou='D'; UPDATE tblZukeiD SET Hinban='FY-CF01', Strings=replace(Strings,'VF-100J','FY-CF01') WHERE Kigou='D';")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Assert.True(Part007Tests.Shown("強"), "the detail panel did not open")
                Assert.False(Part007Tests.Shown("保存して終了", 5), "007 stopped on the unit's notch")
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 次へ from the plan (ChangePhase 2, no visit to the detail) writes the drawn duct's length and bend as the
    ''' detail's entry takes them (1.0 m, one bend); it wrote 0, so 013, ダクト総長 and 換気計算書 had none.
    ''' </summary>
    <Fact>
    Public Sub Next_FromThePlan_WritesTheDuctsLength()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Using p As Process = Part007Tests.StartPlanning(strRoot)
            Try
                Part007Tests.ClickButton("次へ")
                While WaitWindow(p, "ﾃﾞｰﾀ登録", 5)
                    Part007Tests.ClickButton("OK")
                    Threading.Thread.Sleep(1000)
                End While
                If Part007Tests.Shown("ダクト品番組合せの確認・設定", 10) Then Part007Tests.ClickButton("OK")
                Assert.True(Part007Tests.HandedOver(strRoot, "PhaseNo=12"), "phase 12 was not handed over")
                Assert.Equal("1.0|1", Sqlite(Part007Tests.ProjectDb(strRoot), "select Dlen||'|'||Dpos from tblBuzaiD where Kigou='R'"))
            Finally
                Part007Tests.KillRun(strRoot)
            End Try
        End Using
    End Sub

End Class
