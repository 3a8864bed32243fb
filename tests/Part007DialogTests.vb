Imports System.IO
Imports Xunit

''' <summary>007 EFanPlanPh06's planning dialogs, opened from the planning screen as the user opens them (007 started as LinkExe starts it).</summary>
Public Class Part007DialogTests

    Private Const mcstrKanriNo As String = "K0007"

    ''' <summary>
    ''' A run folder with project K0007 handed over with PhaseNo 9 (as Part007Tests makes it: one drawing, the rooms Living
    ''' and Bed of 共用1), the product pictures the Q-hi dialog shows, and the part VF-100J of the kind given (KikiFlg_N).
    ''' </summary>
    Private Shared Function MakeProject(ByVal lngKikiFlg_N As Integer) As String
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Copy(Path.Combine(strRoot, "Msta", "KaisyaDB.mdb"), Path.Combine(strRoot, "User", "KaisyaDB.mdb"), True)
        File.Copy(Path.Combine(strRoot, "Msta", "RunCostDB.mdb"), Path.Combine(strRoot, "User", "RunCostDB.mdb"), True)
        HandOver(strRoot, mcstrKanriNo, "JobNo=1", "PhaseNo=9", "Kenmei=プラン邸", "PlanNo=1", "PlanGroupNo=1", "ZumenID=1", "ZumenCnt=1", "Hz=50")
        Using b As New Drawing.Bitmap(800, 560, Drawing.Imaging.PixelFormat.Format24bppRgb)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                g.Clear(Drawing.Color.White)
                g.DrawRectangle(Drawing.Pens.Black, 50, 50, 700, 460)
            End Using
            b.Save(Path.Combine(strRoot, "Work", mcstrKanriNo, "plan1.bmp"), Drawing.Imaging.ImageFormat.Bmp)
            For Each strPict As String In {"QhiFood", "FY-ETH04ICO", "FY-ETV04ICO", "FY-PW041ICO", "P_FY-8R-WICO", "Fy-piw04", "Fy-pfw04", "FY-PW042", "Dampar_1", "P_FY-MWP04"}
                b.Save(Path.Combine(strRoot, "Pict", strPict & ".jpg"), Drawing.Imaging.ImageFormat.Jpeg)
            Next
        End Using
        Sqlite(ProjectDb(strRoot),
               "INSERT INTO tblBukken (Kenmei, EditDate) VALUES ('プラン邸','2025/01/01'); INSERT INTO tblPlan (PlanNo,PlanGroupNo,PlanName) VALUES (1,1,'第3種');" &
               "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (1,'plan1.bmp',1,'1階',1);" &
               "INSERT INTO tblRoom (ZumenID,SeqNumber,Floor,RoomName,RoomHeight,RoomType,RoomArea,RoomCapacity,RoomID,Ventilation,X1,Y1,X2,Y2,AreaNo,ApplyKbn,FloorID,FloorNew) VALUES " &
               "(1,1,'1F','Living',2.4,'居室',20,48,1,0.5,100,100,400,300,1,0,1,'1F'),(1,2,'1F','Bed',2.4,'居室',10,24,2,0.5,400,100,700,300,1,0,1,'1F');")
        Sqlite(MstDb(strRoot), "UPDATE MstHin0New SET KikiFlg_N=" & lngKikiFlg_N & " WHERE Hinban='VF-100J'")
        Return strRoot
    End Function

    Private Shared Function ProjectDb(ByVal strRoot As String) As String
        Return Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
    End Function

    Private Shared Function MstDb(ByVal strRoot As String) As String
        Return Path.Combine(strRoot, "Msta", "MstHinE.mdb")
    End Function

    ''' <summary>True when the process's command line names the path (a program of the run folder).</summary>
    Private Shared Function HoldsRunFolder(ByVal prc As Process, ByVal strPath As String) As Boolean
        Try
            Return File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(strPath)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Ends every program started in the run folder.</summary>
    Private Shared Sub KillRun(ByVal strRoot As String)
        For Each prc As Process In Process.GetProcesses()
            Try
                If HoldsRunFolder(prc, strRoot) Then prc.Kill()
            Catch
            End Try
        Next
    End Sub

    ''' <summary>The X window (a form or a control) that shows exactly the text (the newest of several), or "" when none shows within the time.</summary>
    Private Shared Function FindShown(ByVal strText As String, Optional ByVal intSeconds As Integer = 30) As String
        Dim strFound As String = ""
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10), ChrW(13)) = strText Then strFound = strId.Trim()
            Next
            If strFound <> "" Then Return strFound
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return ""
    End Function

    Private Shared Sub ClickButton(ByVal strText As String)
        Dim strId As String = FindShown(strText)
        Assert.NotEqual("", strId)
        Xdotool("mousemove --window " & strId & " 8 8 click 1")
    End Sub

    ''' <summary>
    ''' 007 started as LinkExe starts it; the palette's 天井換気扇 placed with 描画(D) and its part VF-100J (品番決定 OK, the
    ''' notch asked for a Q-hi unit taken as offered).
    ''' </summary>
    Private Shared Function StartAndPlaceUnit(ByVal strRoot As String) As Process
        Dim p As Process = StartExe(strRoot, "EFanPlanPh06.exe")
        Assert.True(WaitWindow(p, "プランニング - (K0007) - プラン邸"), "the planning screen did not open on K0007")
        Threading.Thread.Sleep(3000)
        Xdotool("mousemove 987 344 click 1")   ' the palette row 天井換気扇
        Threading.Thread.Sleep(1000)
        ClickButton("描画(D)")
        Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
        ClickButton("OK")
        If WaitWindow(p, "ノッチ選択", 5) Then Xdotool("key Return")
        Threading.Thread.Sleep(2000)
        Return p
    End Function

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
                Xdotool("mousemove 543 698 click 1 sleep 1 key Down sleep 0.5 key Down sleep 0.5 key Return sleep 1")   ' 部屋名: Living
                Xdotool("mousemove 815 753 click 1")                                                                 ' OK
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
                Xdotool("mousemove 343 637 click 1 sleep 1 mousemove 828 491 click 1 sleep 1")   ' 部屋名: Living; colour 0
                Xdotool("mousemove 1037 674 click 1")                                             ' OK
                Assert.True(WaitWindow(p, "接続ﾁｪｯｸ", 30), "OK did not check the unit's ports")
                Xdotool("key Return")
                Assert.True(WaitWindow(p, "VF-100J の情報", 5), "the dialog closed on the refusal")
                Sqlite(MstDb(strRoot), "INSERT INTO tbl_Hontai_PAC (Hinban,SA_Min,SA_Max,KikiFlg_N) VALUES ('VF-100J',0,4,260000)")
                Xdotool("mousemove 1037 674 click 1")
                Assert.True(PumpUntil(Function() Not WaitWindow(p, "VF-100J の情報", 1), 30), "OK did not close the dialog")
                SaveAndWait(strRoot, "select RoomName||'|'||RoomID from tblBuzaiD", "Living|1")
                Assert.Equal("Orange_0", Sqlite(ProjectDb(strRoot), "select ColorCodeName from tblZukeiD"))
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
    ''' 007-62/007-63 (frmHinSelect 生産終了品を除外する): the part VF-100J ended (MstHin0New.ProduceEnd 2020/01/01). 描画(D)
    ''' lists it in 品番決定; ticking 生産終了品を除外する hides its row (the list's grey shows where it was), and the choice is
    ''' kept in L_W: ｷｬﾝｾﾙ, then 戻る hands over SelectSeisan=1.
    ''' </summary>
    <Fact>
    Public Sub HinSelect_EndedPartHidden_ChoiceKept()
        Dim strRoot As String = MakeProject(10201)
        Sqlite(MstDb(strRoot), "UPDATE MstHin0New SET ProduceEnd='2020/01/01' WHERE Hinban='VF-100J'")
        Try
            Using p As Process = StartExe(strRoot, "EFanPlanPh06.exe")
                Assert.True(WaitWindow(p, "プランニング - (K0007) - プラン邸"), "the planning screen did not open on K0007")
                Threading.Thread.Sleep(3000)
                Xdotool("mousemove 987 344 click 1")   ' the palette row 天井換気扇
                Threading.Thread.Sleep(1000)
                ClickButton("描画(D)")
                Assert.True(WaitWindow(p, "品番決定", 60), "the part choice did not open")
                Threading.Thread.Sleep(2000)
                Assert.NotEqual("128,128,128", ScreenPixel(300, 277))   ' the row VF-100J
                ClickButton("生産終了品を除外する")
                Assert.True(PumpUntil(Function() ScreenPixel(300, 277) = "128,128,128", 20), "the ended part stayed listed")
                ClickButton("キャンセル")
                Threading.Thread.Sleep(2000)
                ClickButton("戻る")
                Assert.True(PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=6"), 60), "007 did not hand over")
                Assert.Contains("SelectSeisan=1", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.True(p.WaitForExit(30000), "007 did not close after the hand-over")
                PumpUntil(Function() Process.GetProcesses().Any(Function(prc) HoldsRunFolder(prc, Path.Combine(strRoot, "EFanPlanPh03.exe"))), 30)   ' let phase 6 start, then end it
            End Using
        Finally
            KillRun(strRoot)
        End Try
    End Sub

End Class
