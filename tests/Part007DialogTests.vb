Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06's planning dialogs, opened from the planning screen as the user opens them (007 started as LinkExe starts it).</summary>
Public Class Part007DialogTests

    ''' <summary>
    ''' A run folder with project K0007 handed over with PhaseNo 9 (Part007Tests.MakeProject: one drawing, the rooms Living
    ''' and Bed of 共用1; the shipped pictures the Q-hi dialog shows), and the part VF-100J of the kind given (KikiFlg_N).
    ''' </summary>
    Private Shared Function MakeProject(ByVal lngKikiFlg_N As Integer) As String
        Dim strRoot As String = Part007Tests.MakeProject()
        Sqlite(MstDb(strRoot), "UPDATE MstHin0New SET KikiFlg_N=" & lngKikiFlg_N & " WHERE Hinban='VF-100J'")
        Return strRoot
    End Function

    Private Shared Function ProjectDb(ByVal strRoot As String) As String
        Return Part007Tests.ProjectDb(strRoot)
    End Function

    Private Shared Function MstDb(ByVal strRoot As String) As String
        Return Path.Combine(strRoot, "Msta", "MstHinE.mdb")
    End Function

    Private Shared Sub KillRun(ByVal strRoot As String)
        Part007Tests.KillRun(strRoot)
    End Sub

    Private Shared Sub ClickButton(ByVal strText As String)
        Part007Tests.ClickButton(strText)
    End Sub

    ''' <summary>
    ''' 007 started as LinkExe starts it; the palette's 天井換気扇 placed with 描画(D) and its part VF-100J (品番決定 OK, the
    ''' notch asked for a Q-hi unit taken as offered).
    ''' </summary>
    Private Shared Function StartAndPlaceUnit(ByVal strRoot As String) As Process
        Dim p As Process = Part007Tests.StartPlanning(strRoot)
        PlaceUnit(p)
        Return p
    End Function

    Private Shared Sub PlaceUnit(ByVal p As Process)
        Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇
        Threading.Thread.Sleep(1000)
        ClickButton("描画(D)")
        Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
        ClickButton("OK")
        If WaitWindow(p, "ノッチ選択", 5) Then Xdotool("key Return")
        Threading.Thread.Sleep(2000)
    End Sub

    ''' <summary>Double-clicks the unit's row of the system list and waits for the property dialog that fills itself when activated.</summary>
    Private Shared Sub OpenProperties(ByVal p As Process, ByVal strForm As String)
        Xdotool("mousemove 933 133 click --repeat 2 --delay 80 1")
        Assert.True(PumpUntil(Function()
                                  For Each strId As String In Xdotool("search --onlyvisible --name " & strForm).Split(ChrW(10))
                                      If strId.Trim() <> "" Then Xdotool("windowactivate " & strId.Trim())
                                  Next
                                  Return WaitWindow(p, "VF-100J の情報", 2)
                              End Function, 60), strForm & " did not open on the unit")
        Threading.Thread.Sleep(3000)
    End Sub

    Private Shared Sub SaveAndWait(ByVal strRoot As String, ByVal strSql As String, ByVal strExpected As String)
        ClickButton("保存")
        Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), strSql) = strExpected, 60), "not written back: " & Sqlite(ProjectDb(strRoot), strSql))
    End Sub

    ''' <summary>
    ''' 007-52/007-60 (frmPropD_QC): a Q-hi ceiling unit (KikiFlg_N 30001, IsQhi_Ten) opens 007's Q-hi dialog from the system list;
    ''' the room Living chosen in 部屋名 (cboRoom), OK writes it to the plan and 保存 to tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub PropQC_RoomIsWrittenBack()
        Dim strRoot As String = MakeProject(30001)
        Try
            Using p As Process = StartAndPlaceUnit(strRoot)
                OpenProperties(p, "frmPropD_QC")
                Xdotool("mousemove 468 600 click 1 sleep 1 key Down sleep 0.5 key Down sleep 0.5 key Return sleep 1")   ' 部屋名: Living
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID from tblBuzaiD", "Living|1")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-53/007-59 (frmPropD_PAC): a package air conditioner (KikiFlg_N 260000, IsPAC) opens the PAC dialog. With no port
    ''' limits for the part (tbl_Hontai_PAC) OK refuses (接続ﾁｪｯｸ, the dialog stays); with SA 0..4 OK writes the room Living
    ''' and the first symbol colour (Orange_0) to the plan and 保存 to tblBuzaiD/tblZukeiD.
    ''' </summary>
    <Fact>
    Public Sub PropPAC_PortCheck_ThenRoomAndColourWrittenBack()
        Dim strRoot As String = MakeProject(260000)
        Try
            Using p As Process = StartAndPlaceUnit(strRoot)
                OpenProperties(p, "frmPropD_PAC")
                Xdotool("mousemove 300 549 click 1 sleep 1 mousemove 715 422 click 1 sleep 1")   ' 部屋名: Living; colour 0
                ClickButton("OK")
                Assert.True(WaitWindow(p, "接続ﾁｪｯｸ", 30), "OK did not check the unit's ports")
                Xdotool("key Return")
                Assert.True(WaitWindow(p, "VF-100J の情報", 5), "the dialog closed on the refusal")
                Sqlite(MstDb(strRoot), "INSERT INTO tbl_Hontai_PAC (Hinban,SA_Min,SA_Max,KikiFlg_N) VALUES ('VF-100J',0,4,260000)")
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID from tblBuzaiD", "Living|1")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select ColorCodeName from tblZukeiD") = "Orange_0", 30), "colour not written")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>The colour of one pixel of the screen (import), as "r,g,b".</summary>
    Private Shared Function ScreenPixel(ByVal intX As Integer, ByVal intY As Integer) As String
        Dim psi As New ProcessStartInfo("import", "-window root -crop 1x1+" & intX & "+" & intY & " -depth 8 txt:-")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Text.RegularExpressions.Regex.Match(strOut, "\((\d+,\d+,\d+)").Groups(1).Value
        End Using
    End Function

    ''' <summary>
    ''' 品番決定's 生産区分 (getSeisanKbn, linked from 010) of a part whose production ends next year: 終了予定 with the month as
    ''' the product's Japanese culture writes it (the process's culture gave 「終了予定(2027年Jun月)」 before the run set LANG).
    ''' </summary>
    <Fact>
    Public Sub SeisanKbn_EndingPart_MonthAsTheCultureWritesIt()
        Dim strRoot As String = MakeRunFolder()
        Dim dtEnd As Date = Today.AddYears(1)
        Sqlite(MstDb(strRoot), "UPDATE MstHin0New SET ProduceEnd='" & dtEnd.ToString("yyyy\/MM\/dd") & "' WHERE Hinban='VF-100J'")
        Dim strKbn As String = ""
        OnUi(Sub()
                 PointIni(EFanPlanPh06.basFanPlanning.gIni, strRoot)
                 EFanPlanPh06.basFanPlanning.gcnMstDatabase.Close()   ' an earlier in-process test's master stays open
                 strKbn = EFanPlanPh06.basSetData.getSeisanKbn("VF-100J")
             End Sub)
        Assert.Equal("終了予定(" & dtEnd.Year & "年" & dtEnd.Month & "月)", strKbn)
    End Sub

    ''' <summary>
    ''' 007-62/007-63 (frmHinSelect 生産終了品を除外する): the part VF-100J ended (MstHin0New.ProduceEnd 2020/01/01). 描画(D)
    ''' lists it in 品番決定; ticking 生産終了品を除外する hides its row (the list's grey shows where it was), and the choice is
    ''' kept in L_W: ｷｬﾝｾﾙ, then 戻る hands over SelectSeisan=1.
    ''' </summary>
    <Fact>
    Public Sub HinSelect_EndedPartHidden_ChoiceKept()
        Dim strRoot As String = MakeProject(10201)
        Sqlite(MstDb(strRoot), "UPDATE MstHin0New SET ProduceEnd='2020/01/01' WHERE Hinban='VF-100J'")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 820 322 click 1")   ' the palette row 天井換気扇
                Threading.Thread.Sleep(1000)
                ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Threading.Thread.Sleep(2000)
                Assert.NotEqual("128,128,128", ScreenPixel(300, 241))   ' the row VF-100J
                ClickButton("生産終了品を除外する")
                Assert.True(PumpUntil(Function() ScreenPixel(300, 241) = "128,128,128", 20), "the ended part stayed listed")
                ClickButton("キャンセル")
                Threading.Thread.Sleep(2000)
                ClickButton("戻る")
                Assert.True(PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=6"), 60), "007 did not hand over")
                Assert.Contains("SelectSeisan=1", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
                PumpUntil(Function() Part007Tests.Running(strRoot, "EFanPlanPh03.exe"), 30)   ' let phase 6 start, then end it
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' Places on K0007's drawing, as saved plans hold them: the VHS box VHS-150 (記号 X, part 1, at 200,200) and the kitchen
    ''' hood KH-600 (記号 h, part 2, at 500,300), neither connected yet.
    ''' </summary>
    Private Shared Sub SeedBoxAndHood(ByVal strRoot As String)
        Sqlite(ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban,ApplyKbn) VALUES " &
               "('X',1,0,'VHS-150',1,'',1,'VHSボックス',0.1,0,0,1,0,'','1F','','',51),('h',2,0,'KH-600',1,'',1,'キッチンフード',0.1,0,0,1,0,'','1F','','',51);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,Dsize,AiteKigou,X,Y,AiteSubNo,ChkFlg) VALUES (1,1,'',0,'X',0.1,'',140,200,0,0),(1,2,'',0,'X',0.1,'',260,200,0,0),(2,1,'RA',0,'h',0.1,'',500,260,0,0);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,FaceCnt_R,FaceCnt_U,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolAirInVHS','1,X,0,VHSボックス,AirInVHS,0,1,VHS-150,,0,0,0,0',200,200,0,0,120,0,60,0,1.0,0,'X','VHS-150',0,1,1,0,1,1.0,'')," &
               "(1,0,'zktSymbolAirInKitch','1,h,0,キッチンフード,,0,2,KH-600,,0,0,0,0',500,300,0,0,120,0,80,0,1.0,0,'h','KH-600',0,0,0,1,2,1.0,'');")
    End Sub

    ''' <summary>Selects the symbol under the point of the drawing and opens its properties (key I, as 情報表示), waiting for the dialog to fill.</summary>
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

    ''' <summary>
    ''' 007-56/007-61 (frmPropX, box X): the box's properties open from the drawing; 品番変更 lists the boxes of the kind in
    ''' 品番決定 (VHS-150, VHS-200) and takes VHS-200 with its sizes; the room Living chosen, OK writes the part, room and
    ''' the automatic chamber box (part + 50) to the plan and 保存 to tblBuzaiD/tblBuzaiVHS (exhaust: 記号 Y).
    ''' </summary>
    <Fact>
    Public Sub PropX_PartAndRoomWrittenBack()
        Dim strRoot As String = MakeProject(10201)
        SeedBoxAndHood(strRoot)
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                OpenSymbol(p, "210 335", "frmPropX", "VHS-150 の情報")
                ClickButton("品番変更")
                Assert.True(WaitWindow(p, "品番決定", 60), "品番変更 did not open the part choice")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 261 255 click 1 sleep 0.5 mousemove 731 491 click 1")   ' VHS-200, OK (品番決定's: the dialog below has one too)
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "品番決定", 1), 30), "the part choice stayed open")
                Xdotool("mousemove 480 451 click 1 sleep 1 key Down sleep 0.5 key Down sleep 0.5 key Return sleep 1")   ' 部屋名: Living
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VHS-150 の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select Kigou||'|'||Hinban||'|'||RoomName||'|'||RoomID from tblBuzaiD where BuzaiID=1", "Y|VHS-200|Living|1")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select Width||'|'||Length||'|'||Box_W||'|'||Box_L from tblBuzaiVHS where BuzaiID=1") = "200|400|250|450", 30), "box sizes not written")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-50/007-61 (frmPropK, kitchen hood h): block A made 350 wide, block B 200 and A+B chosen: OK refuses B below its
    ''' minimum (サイズチェック, the dialog stays); with B 300 OK writes the blocks and A+B to the plan and 保存 to tblBuzaiKitchen.
    ''' </summary>
    <Fact>
    Public Sub PropK_BlockSizes_MinimumChecked_ThenWrittenBack()
        Dim strRoot As String = MakeProject(10201)
        SeedBoxAndHood(strRoot)
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                OpenSymbol(p, "511 435", "frmPropK", "KH-600 の情報")
                Xdotool("mousemove 652 318 click 1 sleep 0.5 type 350")                   ' 横 A
                Xdotool("key Return sleep 0.5 mousemove 692 318 click 1 sleep 0.5 type 200")   ' 横 B
                Xdotool("key Return sleep 0.5")
                ClickButton("A+B")
                Threading.Thread.Sleep(1000)
                ClickButton("OK")
                Assert.True(WaitWindow(p, "サイズチェック", 30), "B below its minimum was not refused")
                Xdotool("key Return")
                Assert.True(WaitWindow(p, "KH-600 の情報", 5), "the dialog closed on the refusal")
                Xdotool("mousemove 692 318 click 1 sleep 0.5 type 300")
                Xdotool("key Return sleep 0.5")
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "KH-600 の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select Width_A||'|'||Length_A||'|'||Width_B||'|'||Length_B||'|'||Box_Flg from tblBuzaiKitchen where BuzaiID=2", "350|400|300|300|1")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>True when the pixel of the screen shows the colour ("r,g,b").</summary>
    Private Shared Function PixelIs(ByVal intX As Integer, ByVal intY As Integer, ByVal strRgb As String) As Boolean
        Return ScreenPixel(intX, intY) = strRgb
    End Function

    ''' <summary>Clicks at the point until the pixel shows the colour (the first click on a dialog may only activate it), at most four times.</summary>
    Private Shared Function ClickUntil(ByVal strPoint As String, ByVal intX As Integer, ByVal intY As Integer, ByVal blnWhite As Boolean) As Boolean
        For intTry As Integer = 1 To 4
            Xdotool("mousemove " & strPoint & " click 1")
            If PumpUntil(Function() PixelIs(intX, intY, "255,255,255") = blnWhite, 3) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' 007-65 (frmKigouPos 拡大/縮小): 記号位置変更 (key K) on the box opens the legend-mark dialog, whose preview shows the box
    ''' when the dialog is activated; 拡大 draws it larger about the centre (a point right of it turns from white to the box's
    ''' colour), 縮小 smaller than at the start (a point inside its right edge turns white).
    ''' </summary>
    <Fact>
    Public Sub KigouPos_PreviewZoomsInAndOut()
        Dim strRoot As String = MakeProject(10201)
        SeedBoxAndHood(strRoot)
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 210 335 click 1 sleep 1.5 key k")
                Assert.True(PumpUntil(Function()
                                          For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                                              If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Contains("凡例記号位置の調整") Then Xdotool("windowactivate " & strId.Trim())
                                          Next
                                          Return Not PixelIs(446, 394, "255,255,255") And Not PixelIs(446, 394, "128,128,128")
                                      End Function, 60), "the preview did not show the box")
                Assert.True(PixelIs(524, 394, "255,255,255"), "the box is wider than at the start")
                Assert.True(ClickUntil("261 466", 524, 394, False), "拡大 did not enlarge the preview")
                Assert.True(ClickUntil("261 519", 511, 394, True), "縮小 did not make the preview smaller")
                Assert.False(PixelIs(446, 394, "255,255,255"), "the box left the centre of the preview")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-64 (frmHinSelect 絞込み解除) from 描画 of the palette's 丸形グリル: 品番決定 lists the grilles GR-100W and GR-150W;
    ''' 品番絞込み with ダクト径 100φ leaves GR-100W (the second row empties); 絞込み解除 lists both again; GR-150W taken
    ''' (OK) is placed, and 保存 writes it to tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub HinSelect_GrilleNarrowed_KaizyoListsAll()
        Dim strRoot As String = MakeProject(10201)
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 771 340 click 1 sleep 1 mousemove 820 360 click 1 sleep 1")   ' the palette node グリル opened, its row 丸形グリル
                ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Assert.True(PumpUntil(Function() PixelIs(300, 273, "255,255,255"), 20), "the second grille is not listed")
                ClickButton("品番絞込み")
                Assert.True(WaitWindow(p, "グリル品番絞込み", 30), "品番絞込み did not open")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 606 228 click 1 sleep 1 key Up sleep 0.5 key Up sleep 0.5 key Return sleep 1")   ' ダクト径: 100φ
                If Part007Tests.Shown("絞込み開始", 2) Then ClickButton("絞込み開始")   ' (Return in the list may start it already)
                Assert.True(PumpUntil(Function() PixelIs(300, 273, "128,128,128"), 20), "品番絞込み did not narrow the list")
                ClickButton("絞込み解除")
                Assert.True(PumpUntil(Function() PixelIs(300, 273, "255,255,255"), 20), "絞込み解除 did not list all grilles again")
                Xdotool("mousemove 300 273 click 1")
                Threading.Thread.Sleep(500)
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "品番決定", 1), 30), "the part choice stayed open")
                SaveAndWait(strRoot, "select Kigou||'|'||Hinban from tblBuzaiD", "A|GR-150W")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-66/007-67 (frmUnitSet): the planned unit (VF-100J, a duct and two grilles) chosen in 一括設定・天井's 機種選択, its
    ''' grilles listed; リングプレート 全てあり marks every grille row and 適用 writes them to the plan (the unit's switch list
    ''' filled as its own dialog fills it); 保存 writes Ring_Sw 1 to both grilles in tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub UnitSet_RingPlatesAllOn_WrittenToEveryGrille()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Sqlite(ProjectDb(strRoot),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dsyu,FloorID,Name,Dsize,Mas,P1,AreaNo,RoomID,RoomName,FloorName,SWHinban,LVHinban) VALUES ('A',4,1,'GR-100W',1,'',1,'丸形グリル',0.1,0,0,1,2,'Bed','1F','','');" &
               "UPDATE tblBuzaiD SET Ring_Sw=2 WHERE Kigou='A';" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value3,Value4,Value5,Value6,Value7,Value8,Value9,KikiType,Kigou,Hinban,RoomID,FaceCnt_L,ZukeiID,Scale_S,ColorCodeName) VALUES " &
               "(1,0,'zktSymbolAirIn','1,A,3,丸形グリル,,0,4,GR-100W,,0,0,2,4',160,165,0,0,40,0,40,0,1.0,2,'A','GR-100W',2,1,5,1.0,'');")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                ClickButton("一括設定・天井")
                Assert.True(WaitWindow(p, "天井設置機器の一括設定", 60), "the ceiling-unit dialog did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("key Down")   ' 機種選択 (it has the focus): the unit
                Threading.Thread.Sleep(3000)
                ClickButton("全てあり")
                ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select group_concat(Ring_Sw) from tblBuzaiD where Kigou='A'", "1,1")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-68 (frmUnitSetKabe): 一括設定・壁 opens on パイプファン等 with 部材変更 hidden; 産業有圧扇・一般扇・屋上扇 switches the list and
    ''' shows 部材変更 in the hood button's place; パイプファン等 switches back and hides it.
    ''' </summary>
    <Fact>
    Public Sub UnitSetKabe_KindSwitchesListAndPartButton()
        Dim strRoot As String = Part007Tests.MakeProject()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                ClickButton("一括設定・壁")
                Assert.True(WaitWindow(p, "壁設置機器の一括設定", 60), "the wall-unit dialog did not open")
                Assert.False(Part007Tests.Shown("部材変更", 3), "部材変更 shown for パイプファン等")
                ClickButton("産業有圧扇・一般扇・屋上扇")
                Assert.True(Part007Tests.Shown("部材変更", 10), "産業有圧扇・一般扇・屋上扇 did not switch the list")
                ClickButton("パイプファン等")
                Assert.True(PumpUntil(Function() Not Part007Tests.Shown("部材変更", 1), 10), "パイプファン等 did not switch back")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-69/70 (frmUnitSetKabe): two pipe fans (KikiFlg_N 40201, IsKabeFan) VF-100J and VF-090K are listed in 一括設定・壁;
    ''' 品番絞込み on VF-090K's row leaves that row, 本体 一括変更 sets the part chosen in 品番決定 (VF-080L) on it only; after
    ''' 絞込み解除, 個別 without a room is refused by 適用; with a room, 適用 writes the part to the plan and 保存 to tblBuzaiD (VF-100J kept).
    ''' </summary>
    <Fact>
    Public Sub UnitSetKabe_NarrowedRowsGetThePart_WrittenBack()
        Dim strRoot As String = MakeProject(40201)
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Part007Tests.PlaceUnit(p)
                AddPart(strRoot, "VF-090K")
                Part007Tests.PlaceUnit(p)
                AddPart(strRoot, "VF-080L")
                ClickButton("一括設定・壁")
                Assert.True(WaitWindow(p, "壁設置機器の一括設定", 60), "the wall-unit dialog did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 250 237 click 1")   ' VF-090K's row
                Threading.Thread.Sleep(500)
                ClickButton("品番絞込み")
                Threading.Thread.Sleep(500)
                Dim strIds = Xdotool("search --onlyvisible --name .").Split(ChrW(10)).Where(Function(s) s.Trim() <> "" AndAlso Xdotool("getwindowname " & s.Trim()).Trim() = "一括変更")
                Xdotool("mousemove --window " & strIds.OrderBy(Function(s) CInt(Xdotool("getwindowgeometry --shell " & s.Trim()).Split(ChrW(10))(1).Substring(2))).Last().Trim() & " 20 10 click 1")   ' 本体 (right of 室外端末)
                Assert.True(WaitWindow(p, "品番決定", 60), "本体 一括変更 did not open the part choice")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 300 241 click 1")   ' VF-080L, listed first (the unit's own part is chosen at open)
                Threading.Thread.Sleep(500)
                ClickButton("OK")
                Part007Tests.AnswerNotch(p)
                ClickButton("絞込み解除")
                Threading.Thread.Sleep(500)
                Xdotool("mousemove 493 221 click 1")   ' VF-100J's 個別/共用 (column 5): 個別 without a room
                Threading.Thread.Sleep(1000)
                Xdotool("key Up Return")
                Threading.Thread.Sleep(500)
                ClickButton("適用")
                Assert.True(WaitWindow(p, "「個別」部屋設定ﾁｪｯｸ", 30), "個別 without a room was not refused")
                Xdotool("key Return")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 618 221 click 1")   ' its room (column 7): the rooms of its area
                Threading.Thread.Sleep(1000)
                Xdotool("key Down Down Return")
                Threading.Thread.Sleep(500)
                ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "壁設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select group_concat(Hinban) from (select Hinban from tblBuzaiD where Kigou='D' order by BuzaiID)", "VF-100J,VF-080L")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>A second part like VF-100J (pipe fan 40201) listed first (by part number) in 品番決定.</summary>
    Private Shared Sub AddPart(ByVal strRoot As String, ByVal strHinban As String)
        Sqlite(MstDb(strRoot), "CREATE TEMP TABLE h AS SELECT * FROM tbl_Hontai WHERE MainPN='VF-100J'; UPDATE h SET MainPN='" & strHinban & "'; INSERT INTO tbl_Hontai SELECT * FROM h;" &
               "CREATE TEMP TABLE m AS SELECT * FROM MstHin0New WHERE Hinban='VF-100J'; UPDATE m SET Hinban='" & strHinban & "', Hinban_P='" & strHinban & "', MainPN='" & strHinban & "'; INSERT INTO MstHin0New SELECT * FROM m;")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinAutoPES.mdb"), "CREATE TEMP TABLE d AS SELECT * FROM tblHinDisplayList WHERE MainPN='VF-100J'; UPDATE d SET MainPN='" & strHinban & "'; INSERT INTO tblHinDisplayList SELECT * FROM d;")
    End Sub

    ''' <summary>
    ''' 007-66 (frmUnitSet): the planned unit (VF-100J, no room) chosen in 一括設定・天井's 機種選択 enables and shows its 個別/共用,
    ''' room and floor; the room Bed chosen in cboRoom, 適用 writes it to the plan and 保存 to tblBuzaiD.
    ''' </summary>
    <Fact>
    Public Sub UnitSet_RoomChosen_WrittenBack()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                ClickButton("一括設定・天井")
                Assert.True(WaitWindow(p, "天井設置機器の一括設定", 60), "the ceiling-unit dialog did not open")
                Threading.Thread.Sleep(2000)
                Xdotool("key Down")   ' 機種選択 (it has the focus): the unit
                Threading.Thread.Sleep(3000)
                Xdotool("mousemove 378 118 click 1")   ' 換気対応区分: 共用1
                Threading.Thread.Sleep(1000)
                Xdotool("key Home Down Return")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 362 145 click 1")   ' 部屋名: (直接入力), 1F Living, 1F Bed
                Threading.Thread.Sleep(1000)
                Xdotool("key Home Down Down Return")
                Threading.Thread.Sleep(1000)
                ClickButton("適用")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "天井設置機器の一括設定", 1), 30), "適用 did not close the dialog")
                SaveAndWait(strRoot, "select RoomName from tblBuzaiD where Kigou='D'", "Bed")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-56 (frmPropX 接続なし): the box VHS-150 whose port 2 is joined to the hood; ticking 接続なし says the duct is released
    ''' too (ダクト接続未使用) and ticks 接続解除, so OK marks the box unused (9999) and frees both ends; 保存 writes tblPointD.
    ''' </summary>
    <Fact>
    Public Sub PropX_NonUse_ReleasesTheJoinedDuct_WrittenBack()
        Dim strRoot As String = MakeProject(10201)
        SeedBoxAndHood(strRoot)
        Sqlite(ProjectDb(strRoot), "UPDATE tblPointD SET AiteBuzaiID=2,AiteSubNo=1,AiteKigou='h' WHERE BuzaiID=1 AND SubNo=2; UPDATE tblPointD SET AiteBuzaiID=1,AiteSubNo=2,AiteKigou='X' WHERE BuzaiID=2")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                OpenSymbol(p, "210 335", "frmPropX", "VHS-150 の情報")
                ClickButton("接続なし")
                Assert.True(WaitWindow(p, "ダクト接続未使用", 30), "接続なし did not release the joined duct")
                Xdotool("key Return sleep 1")
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VHS-150 の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select group_concat(x,' ') from (select BuzaiID||'.'||SubNo||':'||AiteBuzaiID as x from tblPointD order by BuzaiID,SubNo)", "1.1:9999 1.2:0 2.1:0")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' A unit placed with 描画(D) takes its floor's name (Floor_1) on its part row; 保存 writes it to tblBuzaiD, and phase
    ''' 11's unit list (tblHinbanK.FloorNew, which 016's estimate needs) takes it from that row.
    ''' </summary>
    <Fact>
    Public Sub DrawnUnit_TakesItsFloorName()
        Dim strRoot As String = Part007Tests.MakeProject()
        File.AppendAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "Floor_1=1F" & vbCrLf)
        Try
            Using p As Process = StartAndPlaceUnit(strRoot)
                SaveAndWait(strRoot, "select FloorName from tblBuzaiD where Kigou='D'", "1F")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' A unit placed with 描画(D) beside the planned one, then the toolbar's 換気計算詳細: the outlets' split (tblDevD)
    ''' names both units. It was taken from the plan as last saved, so a unit placed or replaced since was missing or stale.
    ''' </summary>
    <Fact>
    Public Sub Phase10_DrawnUnit_IsInTheOutletSplit()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = StartAndPlaceUnit(strRoot)
                Xdotool("mousemove 561 49 click 1")   ' tlsMenuBtn52 [自由設計] 換気計算詳細
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select group_concat(BuzaiID) from tblDevD") = "1,4", 60), "tblDevD: " & Sqlite(ProjectDb(strRoot), "select group_concat(BuzaiID) from tblDevD"))
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' A unit placed on the plan after a visit to 換気計算詳細 is in what 次へ writes (tblHinbanK, the estimate's
    ''' unit list); the detail's copy of the list, taken before, was written instead.
    ''' </summary>
    <Fact>
    Public Sub Phase9_UnitPlacedAfterTheDetail_IsInTheUnitList()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 561 49 click 1")   ' tlsMenuBtn52 [自由設計] 換気計算詳細
                Assert.True(Part007Tests.Shown("強"), "the detail panel did not open")
                Xdotool("mousemove 473 49 click 1")   ' tlsMenuBtn51 [自由設計] プランニング
                Assert.True(Part007Tests.Shown("描画(D)"), "the planning panel did not come back")
                Threading.Thread.Sleep(3000)
                PlaceUnit(p)
                ClickButton("次へ")
                While WaitWindow(p, "ﾃﾞｰﾀ登録", 5)
                    ClickButton("OK")
                End While
                Assert.True(Part007Tests.Shown("ダクト品番組合せの確認・設定"), "the duct part check is not shown")
                ClickButton("OK")
                Assert.True(Part007Tests.HandedOver(strRoot, "PhaseNo=12"), "phase 12 was not handed over")
                Assert.Equal("1,2", Sqlite(ProjectDb(strRoot), "select group_concat(GroopNo) from tblHinbanK"))
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007 換気計算詳細 left for プランニング at once, while the detail's calculation shows 計算書作成中: the plan comes back
    ''' without an error (cmdNoti_Click threw when the return emptied the detail's unit list) and without the wait box.
    ''' </summary>
    <Fact>
    Public Sub Phase9_PlanTakenDuringTheDetail_NoErrorNoWaitBox()
        Dim strRoot As String = Part007Tests.MakePlannedProject("PhaseNo=9")
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 561 49 click 1 sleep 0.4 mousemove 473 49 click 1")   ' 換気計算詳細, then プランニング
                Assert.False(WaitWindow(p, "物件ファイル保存の確認", 15), "the detail's calculation threw")
                Assert.False(WaitWindow(p, "計算書作成中", 1), "the wait box stayed on the plan")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007 frmPropD_PAC 室外機設定 (shown for a package air conditioner, here a kind-51 unit, KikiFlg_N 290200): 耐重塩害室外 chosen
    ''' from its menu is kept by OK in the unit's Rotation column and 保存 writes it to tblHinbanD.
    ''' </summary>
    <Fact>
    Public Sub PropPAC_OutdoorKindChosen_WrittenBack()
        Dim strRoot As String = MakeProject(290200)
        Sqlite(MstDb(strRoot), "INSERT INTO tbl_Hontai_PAC (Hinban,SA_Min,SA_Max,KikiFlg_N) VALUES ('VF-100J',0,4,290200)")
        Try
            Using p As Process = StartAndPlaceUnit(strRoot)
                OpenProperties(p, "frmPropD_PAC")
                ClickButton("室外機設定")
                Threading.Thread.Sleep(1000)
                Xdotool("key Down sleep 0.3 key Down sleep 0.3 key Down sleep 0.3 key Return sleep 1")   ' 耐重塩害室外
                ClickButton("OK")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select Rotation from tblHinbanD", "3")
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007 frmPropD 品番選択 2 (シャッター・ガラリ; its panel stays hidden, so the click is raised on the button): the part list
    ''' offers the parts with a loss curve (tbl_fan_pq_M by MainPN_D), and the part chosen there fills the slot, set to あり;
    ''' while the slot is なし its 品番選択 is off.
    ''' </summary>
    <Fact>
    Public Sub PropD_SlotPartChosen_SlotIsSet()
        Dim strRoot As String = MakeProject(1)
        Sqlite(MstDb(strRoot), "INSERT INTO MstHin0New (Hinban,MainPN,MainPN_D,KikiFlg_N,Hinmei) VALUES ('SH-30','SH-30','SH-30',0,'シャッター');" &
               "INSERT INTO tbl_fan_pq_M (PN,SAEA,data,QPa) VALUES ('SH-30',0,1,'0,10');")
        Dim strSeen As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanPlanPh06.basFanPlanning.gIni, strRoot)
                 Global.EFanPlanPh06.basFanPlanning.gcnMstDatabase.Close()   ' an earlier in-process test's master stays open
                 Global.EFanPlanPh06.basCommon.OpenMstDB()
                 Using f As New Global.EFanPlanPh06.frmPropD()
                     f.optBuzai2_0.Checked = True
                     strSeen = f.cmdBuzai2.Enabled & "|"
                     f.optBuzai2_1.Checked = True
                     Part008Tests.AnswerEach(f, {Sub(w)
                                                     Dim h As Global.EFanPlanPh06.frmHood = DirectCast(w, Global.EFanPlanPh06.frmHood)
                                                     strSeen &= CStr(h.flexHinban(1, 1)) & "|" & h.MintYuatuBuzaiFlg & "|"
                                                     h.flexHinban.Row = 1
                                                     ' OK's handler and its DialogResult: Mono ignores PerformClick on a dialog not yet active.
                                                     h.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(h, {h.OK_Button, EventArgs.Empty})
                                                     h.DialogResult = h.OK_Button.DialogResult
                                                 End Sub},
                                             Sub() GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.cmdBuzai2, {EventArgs.Empty}))
                     strSeen &= f.lblBuzai2.Text & "|" & f.optBuzai2_1.Checked & "|" & f.cmdBuzai2.Enabled
                 End Using
             End Sub)
        Assert.Equal("False|SH-30|2|SH-30|True|True", strSeen)
    End Sub

    ''' <summary>
    ''' 007-31 (a branch's part): the palette's Y分岐 (the last rows: the palette scrolled one row) placed with 描画(D); 品番決定
    ''' lists the shipped branches (tbl_branchY_V) and BY-100 is taken; 保存 writes it with its three ports from the master.
    ''' </summary>
    <Fact>
    Public Sub Palette_Branch_GetsItsPart()
        Dim strRoot As String = Part007Tests.MakeProject()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 770 440 click 1 sleep 1 mousemove 941 447 click 1 sleep 1 mousemove 830 440 click 1 sleep 1")   ' 分岐 opened, scrolled, Y分岐
                ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                ClickButton("OK")
                Threading.Thread.Sleep(2000)
                ClickButton("保存")
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), "select Kigou||'|'||Hinban from tblBuzaiD") = "B|BY-100", 60), "the branch got no part")
                Assert.Equal("3", Sqlite(ProjectDb(strRoot), "select count(*) from tblPointD where Kigou='B'"))
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

    ''' <summary>
    ''' 007-62 (frmColor from 描画(D)): the palette's 天井換気扇(色選択) (its last group, scrolled to) lists VF-100A, the fan with a
    ''' colour choice (MstHinS0New CRType); 色選択 asks, -C taken, and 保存 keeps it with the placed unit (tblHinbanD.Opt) and its
    ''' RA port (tbl_Hontai RA_Max/RA1_SizeP; VF-100A's row had none: no tblPointD row, nothing a duct could join).
    ''' </summary>
    <Fact>
    Public Sub Palette_ColourFan_ColourKept()
        Dim strRoot As String = Part007Tests.MakeProject()
        Try
            Using p As Process = Part007Tests.StartPlanning(strRoot)
                Xdotool("mousemove 941 447 click 1 sleep 0.5 click 1 sleep 1 mousemove 770 420 click 1 sleep 1")   ' scrolled, カラー換気扇 opened
                Xdotool("mousemove 830 440 click 1 sleep 1")   ' 天井換気扇(色選択), below it
                ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                ClickButton("OK")
                Assert.True(WaitWindow(p, "色選択", 30), "no colour was asked")
                Xdotool("sleep 1 key Down sleep 0.5 key Return")   ' -W -> -C, OK
                Part007Tests.AnswerNotch(p)
                ClickButton("保存")
                Dim strSql As String = "select Hinban||'|'||Opt||'|'||(select group_concat(SR||Dsize) from tblPointD) from tblHinbanD"
                Assert.True(PumpUntil(Function() Sqlite(ProjectDb(strRoot), strSql) = "VF-100A|-C|RA0.1", 60), "not kept: " & Sqlite(ProjectDb(strRoot), strSql))
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

End Class
