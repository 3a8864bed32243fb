Imports System.IO
Imports Xunit

''' <summary>008 EFanPlanPh09, 申請用プラン図編集 (phase 12).</summary>
Public Class Part008Tests

    ''' <summary>
    ''' A run folder with a planned project K0008: one drawing (plan1.bmp) and one text shape on the application
    ''' plan, the hand-over ini as LinkExe writes it (PhaseNo 12). tblZumen/tblZukei/tblLayout get the column
    ''' order and columns 008 reads by position (needs_008.md); User\KaisyaDB as 002 leaves it.
    ''' </summary>
    Friend Shared Function MakePlannedProject(Optional ByVal strKanriNo As String = "K0008") As String
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Copy(Path.Combine(strRoot, "Msta", "KaisyaDB.mdb"), Path.Combine(strRoot, "User", "KaisyaDB.mdb"), True)
        HandOver(strRoot, strKanriNo, "JobNo=1", "PhaseNo=12", "Kenmei=プラン邸", "PlanNo=1", "PlanGroupNo=1", "ZumenID=1", "ZumenCnt=1", "Hz=50")
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Using b As New Drawing.Bitmap(800, 560, Drawing.Imaging.PixelFormat.Format24bppRgb)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                g.Clear(Drawing.Color.White)
                g.DrawRectangle(Drawing.Pens.Black, 50, 50, 700, 460)
            End Using
            b.Save(Path.Combine(strRoot, "Work", "K0008", "plan1.bmp"), Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Sqlite(strDb, "DROP TABLE tblZumen; CREATE TABLE tblZumen (SeqNumber INTEGER, FileName TEXT, ScaleFactor REAL, SelectLeft INTEGER, SelectTop INTEGER, SelectWidth INTEGER, SelectHeight INTEGER, RealWidth INTEGER, RealHeight INTEGER, ZumenName TEXT, Scale_S REAL);" &
               "DROP TABLE tblZukei; CREATE TABLE tblZukei (ZumenID INT DEFAULT 0, ZumenType INT DEFAULT 0, ZukeiType TEXT, Strings TEXT, Value1 INT DEFAULT 0, Value2 INT DEFAULT 0, Value3 INT DEFAULT 0, Value4 INT DEFAULT 0, Value5 INT DEFAULT 0, Value6 INT DEFAULT 0, Value7 INT DEFAULT 0, Value8 INT DEFAULT 0, Value9 REAL DEFAULT 0, GroopNo INT DEFAULT 0, KikiType INT DEFAULT 0, Dsize REAL DEFAULT 0, DsizePos INT DEFAULT 0, Kigou TEXT, KigouPos INT DEFAULT 0, Hinban TEXT, RoomID INT DEFAULT 0, RoomIDSub INT DEFAULT 0, ColorCodeName TEXT, KigouMove INT DEFAULT 0, KigouX INT DEFAULT 0, KigouY INT DEFAULT 0, Scale_S REAL DEFAULT 0);" &
               "DROP TABLE tblLayout; CREATE TABLE tblLayout AS SELECT * FROM tblLayoutD WHERE 0;" &
               "INSERT INTO tblBukken (Kenmei, EditDate) VALUES ('プラン邸','2025/01/01'); INSERT INTO tblPlan (PlanNo,PlanGroupNo,PlanName) VALUES (1,1,'第3種');" &
               "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (1,'plan1.bmp',1,'1階',100);" &
               "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,GroopNo,KikiType,RoomID,RoomIDSub,ColorCodeName) VALUES (1,1,'zktText','テスト文字',2000,2000,3000,500,5,0,1,0,0,0,0,'Black');")
        Return strRoot
    End Function

    ''' <summary>Clicks 次へ (client 1071,748 of the main window) and answers the question with the default button.</summary>
    Private Shared Sub ClickNextAndAnswerYes(ByVal p As Process)
        Dim strId As String = ""
        For Each strW As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
            If strW.Trim() <> "" AndAlso Xdotool("getwindowname " & strW.Trim()).Contains("申請用プラン図編集") Then strId = strW.Trim()
        Next
        Xdotool("windowactivate --sync " & strId)
        Xdotool("mousemove --window " & strId & " 1071 748 click 1")
        Assert.True(WaitWindow(p, "EFanPlanPh09", 20), "no question after 次へ")
        Threading.Thread.Sleep(1000)
        Xdotool("key --clearmodifiers Return")
    End Sub

    ''' <summary>008-1: started as LinkExe starts it (PhaseNo 12, KanriNo in EFanLink_10.ini), it opens the project's application plan.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_OpensApplicationPlanOfProject()
        Dim strRoot As String = MakePlannedProject()
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "申請用プラン図編集 - (K0008) - プラン邸"), "the plan editor did not open on K0008")
                Threading.Thread.Sleep(3000)
                Assert.False(p.HasExited)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>008-1 rule: without a KanriNo in the hand-over ini the editor refuses to run (message, then ends) and opens no plan.</summary>
    <Fact>
    Public Sub Start_WithoutKanriNo_RefusesAndEnds()
        Dim strRoot As String = MakePlannedProject()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "PhaseNo=12" & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "EFanPlanPh09", 60), "no refusal message")
                Assert.False(WaitWindow(p, "申請用プラン図編集 - (", 2))
                Threading.Thread.Sleep(1000)
                Xdotool("key --clearmodifiers Return")
                Assert.True(p.WaitForExit(15000), "the program did not end after the message")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 008-26 (with 008-2's page-out): 次へ, Yes to 客先用プラン図を作成しますか？ — the page's shapes are saved to tblZukei
    ''' (ZumenType 1, background first written back), the edit flag set, and LinkExe hands over phase 13.
    ''' </summary>
    <Fact>
    Public Sub Next_Yes_SavesPageAndHandsOverToCustomerPlan()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        ' Phase 13's exe is left out, so the hand-over ends in LinkExe's "not found" message in this process.
        File.Delete(Path.Combine(strRoot, "EFanPlanPh10.exe"))
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "申請用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(4000)
                ClickNextAndAnswerYes(p)
                Dim dtEnd As Date = Now.AddSeconds(20)
                Do Until File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=13") OrElse Now > dtEnd
                    Threading.Thread.Sleep(500)
                Loop
                Assert.Contains("PhaseNo=13", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.Equal("1", Sqlite(strDb, "SELECT mcintPhaseEdit1 FROM tblPhase;"))
                Assert.Equal("zktText|テスト文字", Sqlite(strDb, "SELECT ZukeiType, Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktText';"))
                Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenType=1 AND ZukeiType='zktBackground';"))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
