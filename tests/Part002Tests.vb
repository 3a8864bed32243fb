Imports System.IO
Imports Xunit

''' <summary>002 EFanPlan, the main program.</summary>
Public Class Part002Tests

    ''' <summary>002-1/002-2: started without arguments, the program opens its 初期設定 page, seeds the user folder and promotes the staged updaters.</summary>
    <Fact>
    Public Sub Start_ShowsSyokiPageAndSeedsUserFolder()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Delete(Path.Combine(strRoot, "User", "RunCostDB.mdb"))
        For Each strExe As String In {"EFanPlanUp00.EXE", "EFanPlanUp00S.exe"}
            File.SetLastWriteTime(Path.Combine(strRoot, strExe), Now.AddDays(-1))
            File.WriteAllText(Path.Combine(strRoot, strExe.Substring(0, strExe.Length - 4) & "N.EXE"), "staged " & strExe)
        Next
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "User", "MethodDB.mdb")) AndAlso
                                                 File.Exists(Path.Combine(strRoot, "User", "RunCostDB.mdb"))), "the user folder was not seeded")
                Assert.Equal("staged EFanPlanUp00.EXE|staged EFanPlanUp00S.exe", File.ReadAllText(Path.Combine(strRoot, "EFanPlanUp00.EXE")) & "|" & File.ReadAllText(Path.Combine(strRoot, "EFanPlanUp00S.exe")))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
    ''' <summary>002-2: a user RunCostDB.mdb without tblCost still starts to the 初期設定 page, and tblColorName is still added.</summary>
    <Fact>
    Public Sub Start_WithoutTheCostTableStillSeedsTheColorTable()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = Path.Combine(strRoot, "User", "RunCostDB.mdb")
        Sqlite(strDb, "DROP TABLE tblCost")
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Assert.True(PumpUntil(Function() Sqlite(strDb, "select count(*) from sqlite_master where name='tblColorName'") = "1"), "tblColorName was not added")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
    ''' <summary>002-10: behind the expiry check, the new-plan job takes a KanriNo in frmBukkenNew and makes its work database.</summary>
    <Fact>
    Public Sub NewPlan_CopiesTheTemplateIntoWork()
        Dim strRoot As String = MakeRunFolder()
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.L_W.JobNo = EFanPlan.basCommon.SetKenmei
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As EFanPlan.frmBukkenNew = EFanPlan.My.MyProject.Forms.frmBukkenNew
                                          If Not dlg.Visible Then Exit Sub
                                          tmr.Stop()
                                          dlg.txtKanriNo.Text = "T100"
                                          dlg.cmdOK.PerformClick()
                                      End Sub
                 tmr.Start()
                 EFanPlan.My.MyProject.Forms.frmMain.ProcessPageOutStart()
                 Assert.Equal("T100", CStr(EFanPlan.basFanPlanning.L_W.KanriNo))
             End Sub)
        Assert.True(File.Exists(Path.Combine(strRoot, "Work", "T100", "EFanPlan.mdb")))
        Assert.True(File.Exists(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb")))
    End Sub

    ''' <summary>002-11: in eco mode (set here, behind the special-mode file) 物件読込 lists the project CSV, and OK reads it into tblNots01 and tblBukken.</summary>
    <Fact>
    Public Sub NewPlan_EcoMode_ReadsTheProjectCsv()
        Dim strRoot As String = MakeRunFolder()
        Dim strNotes As String = Path.Combine(strRoot, "Notes")
        Directory.CreateDirectory(strNotes)
        Dim strField As String() = Enumerable.Repeat("", 125).ToArray()
        strField(0) = "N1" : strField(1) = "山田" : strField(28) = "CSV House" : strField(30) = "60Hz"
        File.WriteAllText(Path.Combine(strNotes, "kenki_2501001.csv"), String.Join(",", strField) & vbCrLf &
                          String.Concat(Enumerable.Repeat(New String(","c, 124) & vbCrLf, 7)), Text.Encoding.Default)
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.intEcoMode = 1
                 EFanPlan.basFanPlanning.gIni.intCustomer = 0
                 EFanPlan.basFanPlanning.gIni.intEigyou = 0
                 EFanPlan.basFanPlanning.gMesc.strEcoIn = strNotes
                 EFanPlan.basFanPlanning.L_W.JobNo = EFanPlan.basCommon.SetKenmei
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As EFanPlan.frmBukkenNew = EFanPlan.My.MyProject.Forms.frmBukkenNew
                                          If Not dlg.Visible OrElse CStr(dlg.Tag) <> "" Then Exit Sub
                                          tmr.Stop()
                                          dlg.txtKanriNo.Text = "2501001"
                                          dlg.cmdNots.PerformClick()
                                          dlg.cmdOK.PerformClick()
                                      End Sub
                 tmr.Start()
                 Try
                     EFanPlan.My.MyProject.Forms.frmMain.ProcessPageOutStart()
                 Finally
                     EFanPlan.basFanPlanning.gIni.intEcoMode = 0
                     EFanPlan.basFanPlanning.gMesc.strEcoIn = ""
                 End Try
             End Sub)
        Dim strDb As String = Path.Combine(strRoot, "Work", "2501001", "EFanPlan.mdb")
        Assert.Equal("2501001|山田", Sqlite(strDb, "select [2]||'|'||[3] from tblNots01"))
        Assert.Equal("CSV House|1", Sqlite(strDb, "select Kenmei||'|'||PowerSourceCode from tblBukken"))
    End Sub

    ''' <summary>002-11: a project CSV whose first field is blank is still read into tblBukken.</summary>
    <Fact>
    Public Sub NewPlan_EcoMode_ReadsACsvWithBlankFirstField()
        Dim strRoot As String = MakeRunFolder()
        Dim strNotes As String = Path.Combine(strRoot, "Notes")
        Directory.CreateDirectory(strNotes)
        Dim strField As String() = Enumerable.Repeat("", 125).ToArray()
        strField(1) = "山田" : strField(28) = "CSV House" : strField(30) = "60Hz"
        File.WriteAllText(Path.Combine(strNotes, "kenki_2501002.csv"), String.Join(",", strField) & vbCrLf &
                          String.Concat(Enumerable.Repeat(New String(","c, 124) & vbCrLf, 7)), Text.Encoding.Default)
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.intEcoMode = 1
                 EFanPlan.basFanPlanning.gIni.intCustomer = 0
                 EFanPlan.basFanPlanning.gIni.intEigyou = 0
                 EFanPlan.basFanPlanning.gMesc.strEcoIn = strNotes
                 EFanPlan.basFanPlanning.L_W.JobNo = EFanPlan.basCommon.SetKenmei
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As EFanPlan.frmBukkenNew = EFanPlan.My.MyProject.Forms.frmBukkenNew
                                          If Not dlg.Visible OrElse CStr(dlg.Tag) <> "" Then Exit Sub
                                          tmr.Stop()
                                          dlg.txtKanriNo.Text = "2501002"
                                          dlg.cmdNots.PerformClick()
                                          dlg.cmdOK.PerformClick()
                                      End Sub
                 tmr.Start()
                 Try
                     EFanPlan.My.MyProject.Forms.frmMain.ProcessPageOutStart()
                 Finally
                     EFanPlan.basFanPlanning.gIni.intEcoMode = 0
                     EFanPlan.basFanPlanning.gMesc.strEcoIn = ""
                 End Try
             End Sub)
        Assert.Equal("CSV House|1", Sqlite(Path.Combine(strRoot, "Work", "2501002", "EFanPlan.mdb"), "select Kenmei||'|'||PowerSourceCode from tblBukken"))
    End Sub

    ''' <summary>Shown as Mono keeps it (Control.Visible also asks the parents, and these forms are not shown).</summary>
    Private Shared Function Shown(ByVal c As Control) As Boolean
        Return CBool(GetType(Control).GetField("is_visible", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c))
    End Function

    ''' <summary>Answers an open MsgBox with the result (a timer keeps ticking inside its modal loop).</summary>
    Private Shared Function AnswerMsgBox(ByVal res As DialogResult) As Boolean
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name.Contains("MessageBox") AndAlso f.Visible Then
                f.DialogResult = res
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Picks the project in frmBukken's list and presses OK once the list is filled; a second timer answers
    ''' the confirm box Yes (Mono ticks no timer again while its own Tick handler still runs).
    ''' </summary>
    Private Shared Function DriveBukken(ByVal strKanriNo As String) As Timer
        Dim tmr As New Timer With {.Interval = 100}
        Dim tmrAnswer As New Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick, Sub() If AnswerMsgBox(DialogResult.Yes) Then tmrAnswer.Stop()
        AddHandler tmr.Disposed, Sub() tmrAnswer.Dispose()
        AddHandler tmr.Tick, Sub()
                                 Dim dlg As EFanPlan.frmBukken = EFanPlan.My.MyProject.Forms.frmBukken
                                 If Not dlg.Visible OrElse CStr(dlg.Tag) <> "" Then Exit Sub
                                 For r As Integer = 1 To dlg.flexBukken.Rows.Count - 1
                                     If Trim(CStr(dlg.flexBukken.Item(r, 0))) = strKanriNo Then
                                         tmr.Stop()
                                         tmrAnswer.Start()
                                         dlg.flexBukken.Row = r
                                         dlg.cmdOK.PerformClick()
                                         Exit Sub
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>The first shown window of the process whose title passes the test (xdotool gets no non-ASCII argument right here).</summary>
    Private Shared Function FindWin(ByVal p As Process, ByVal fnTitle As Func(Of String, Boolean)) As String
        For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso fnTitle(Xdotool("getwindowname " & strId.Trim()).Trim()) Then Return strId.Trim()
        Next
        Return ""
    End Function

    ''' <summary>Waits for the program's confirm box (its title is the product name alone) and activates it.</summary>
    Private Shared Function ActivateConfirmBox(ByVal p As Process) As Boolean
        Dim dtEnd As Date = Now.AddSeconds(20)
        Do
            Dim strId As String = FindWin(p, Function(t) t = "V-upⅢ いい換気プラン")
            If strId <> "" Then
                Xdotool("windowactivate --sync " & strId)
                Return True
            End If
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return False
    End Function

    ''' <summary>002-3: 次へ writes the two entries twice into User\SYOKI.DAT and gives the user MstKanki_E.DAT.</summary>
    <Fact>
    Public Sub Next_WritesSyokiDat()
        Dim strRoot As String = MakeRunFolder()
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.L_W.KanriNo = ""
                 Using f As New EFanPlan.frmMain()
                     f.txtSyoki_0.Text = "試験設備"
                     f.txtSyoki_1.Text = "田中"
                     Assert.True(f.ProcessPageOutSyoki())
                 End Using
             End Sub)
        Assert.Equal({"試験設備", "田中", "試験設備", "田中"}, File.ReadAllLines(Path.Combine(strRoot, "User", "SYOKI.DAT"), Text.Encoding.Default))
        Assert.True(File.Exists(Path.Combine(strRoot, "User", "MstKanki_E.DAT")))
        Assert.Equal("田中", CStr(EFanPlan.basFanPlanning.L_W.Parson))
    End Sub

    ''' <summary>002-6: V-upⅢについて shows the licence in mode 0: only the OK button, no 同意します.</summary>
    <Fact>
    Public Sub About_ShowsEulaWithOkOnly()
        Dim strRoot As String = MakeRunFolder()
        Dim strSeen As String = ""
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As EFanPlan.frmEULA = EFanPlan.My.MyProject.Forms.frmEULA
                                          If Not dlg.Visible OrElse Not dlg.cmdOK.Visible Then Exit Sub
                                          tmr.Stop()
                                          strSeen = dlg.mintMode & "|" & dlg.OK_Button.Visible & "|" & dlg.Cancel_Button.Visible
                                          dlg.cmdOK.PerformClick()
                                      End Sub
                 tmr.Start()
                 Using f As New EFanPlan.frmMain()
                     GetType(EFanPlan.frmMain).GetMethod("cmdEULA_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.cmdEULA, EventArgs.Empty})
                 End Using
                 tmr.Stop()
             End Sub)
        Assert.Equal("0|False|False", strSeen)
    End Sub

    ''' <summary>002-7: with the licence accepted and no Msta\MstEcoNew.DAT, entering the menu shows only the update box.</summary>
    <Fact>
    Public Sub Expiry_WithoutEcoFileHidesTheMenu()
        Dim strRoot As String = MakeRunFolder()
        Dim strSeen As String = ""
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.strEULA = "9999/12/31"
                 EFanPlan.basFanPlanning.Eco_W = Nothing
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub() AnswerMsgBox(DialogResult.OK)
                 tmr.Start()
                 Using f As New EFanPlan.frmMain()
                     f.ProcessPageInStart()
                     strSeen = Shown(f.gboxKigen) & "|" & Shown(f.gboxMenu) & "|" & f.lblKigen.Text
                 End Using
                 tmr.Stop()
             End Sub)
        Assert.Equal("True|False|本ソフトウェアの使用期限：0000年00月00日", strSeen)
    End Sub

    ''' <summary>002-13: プラン修正 copies the chosen project's Data folder into Work and hands its KanriNo on.</summary>
    <Fact>
    Public Sub Modify_CopiesTheProjectIntoWork()
        Dim strRoot As String = MakeRunFolder()
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "修正件名")
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.L_W.JobNo = EFanPlan.basCommon.So_ModBukken
                 Dim tmr As Timer = DriveBukken("P0001")
                 EFanPlan.My.MyProject.Forms.frmMain.ProcessPageOutStart()
                 tmr.Dispose()
                 Assert.Equal("P0001", CStr(EFanPlan.basFanPlanning.L_W.KanriNo))
             End Sub)
        Assert.Equal("修正件名", Sqlite(Path.Combine(strRoot, "Work", "P0001", "EFanPlan.mdb"), "SELECT Kenmei FROM tblBukken;"))
    End Sub

    ''' <summary>002-15: プラン削除, confirmed, removes the project's Data folder and its tblKenmei row; the other project stays.</summary>
    <Fact>
    Public Sub Delete_RemovesFolderAndIndexRow()
        Dim strRoot As String = MakeRunFolder()
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "残す件名")
        StandInRulesTests.MakeProject(strRoot, "Data", "P0002", "消す件名")
        Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "INSERT INTO tblKenmei (KanriNo, Kenmei, EditDate) VALUES ('P0001','残す件名','2025/01/01'),('P0002','消す件名','2025/01/01');")
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.L_W.JobNo = EFanPlan.basCommon.So_DelBukken
                 Dim tmr As Timer = DriveBukken("P0002")
                 EFanPlan.My.MyProject.Forms.frmMain.ProcessPageOutStart()
                 tmr.Dispose()
             End Sub)
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Data", "P0002")), "the project folder was not deleted")
        Assert.True(Directory.Exists(Path.Combine(strRoot, "Data", "P0001")))
        Assert.Equal("P0001", Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "SELECT KanriNo FROM tblKenmei ORDER BY KanriNo;"))
    End Sub

    ''' <summary>002-22: 戻る on the menu goes back to the 初期設定 page (phase 0).</summary>
    <Fact>
    Public Sub Back_ShowsSyokiPage()
        Dim strSeen As String = ""
        OnUi(Sub()
                 EFanPlan.basFanPlanning.L_W.PhaseNo = 1
                 Using f As New EFanPlan.frmMain()
                     GetType(EFanPlan.frmMain).GetMethod("ChangePhase", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {CShort(0), False})
                     strSeen = EFanPlan.basFanPlanning.L_W.PhaseNo & "|" & Shown(f.panSyoki) & "|" & Shown(f.gboxMenu)
                 End Using
             End Sub)
        Assert.Equal("0|True|False", strSeen)
    End Sub

    ''' <summary>002-23: closing the window asks to confirm; Yes writes the window's place into EFanPlan_10.ini and ends the program.</summary>
    <Fact>
    Public Sub Quit_ConfirmedWritesTheIni()
        Dim strRoot As String = MakeRunFolderWithExes()
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Threading.Thread.Sleep(2000)
                CloseWindow(p)
                Assert.True(ActivateConfirmBox(p), "no confirm box")
                Xdotool("key --clearmodifiers Tab space")
                Assert.True(p.WaitForExit(20000), "the program did not end")
                Assert.Contains("lngWidth=", File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>002-24: Shift + 終了 on 初期設定, confirmed, deletes the settings files beside the exe and ends the program.</summary>
    <Fact>
    Public Sub ShiftQuit_DeletesTheIniFiles()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(strRoot, "EFanPlan.exe") & """")
        psi.UseShellExecute = False
        psi.WorkingDirectory = strRoot
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_WINFORMS_XIM_STYLE") = "disabled"
        psi.EnvironmentVariables("HOME") = strRoot
        psi.EnvironmentVariables("XDG_DATA_HOME") = Path.Combine(strRoot, "Tmp")
        Using p As Process = Process.Start(psi)
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Threading.Thread.Sleep(2000)
                Dim strId As String = FindWin(p, Function(t) t.EndsWith("初期設定"))
                Xdotool("windowactivate --sync " & strId)
                Dim strSize() As String = Xdotool("getwindowgeometry --shell " & strId).Split(ChrW(10))
                Dim intW As Integer = CInt(strSize.First(Function(l) l.StartsWith("WIDTH=")).Substring(6))
                Dim intH As Integer = CInt(strSize.First(Function(l) l.StartsWith("HEIGHT=")).Substring(7))
                Xdotool("mousemove --window " & strId & " " & (intW - 208) & " " & (intH - 60))
                Xdotool("keydown shift click 1 keyup shift")
                Assert.True(ActivateConfirmBox(p), "no confirm box")
                Xdotool("key --clearmodifiers Tab space")
                Assert.True(p.WaitForExit(20000), "the program did not end")
                Assert.False(File.Exists(Path.Combine(strRoot, "EFanPlan_10.ini")))
                Assert.False(File.Exists(Path.Combine(strRoot, "EFanLink_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
    ''' <summary>Clicks the point (x, y) of the window; negative values count from its right or bottom edge.</summary>
    Private Shared Sub ClickAt(ByVal strId As String, ByVal x As Integer, ByVal y As Integer)
        Dim strSize() As String = Xdotool("getwindowgeometry --shell " & strId).Split(ChrW(10))
        Dim intW As Integer = CInt(strSize.First(Function(l) l.StartsWith("WIDTH=")).Substring(6))
        Dim intH As Integer = CInt(strSize.First(Function(l) l.StartsWith("HEIGHT=")).Substring(7))
        Xdotool("windowactivate --sync " & strId)
        Xdotool("mousemove --window " & strId & " " & If(x < 0, intW + x, x) & " " & If(y < 0, intH + y, y))
        Xdotool("click 1")
    End Sub

    ''' <summary>Waits for a shown window of the process whose title passes the test and returns its id.</summary>
    Private Shared Function WaitWin(ByVal p As Process, ByVal fnTitle As Func(Of String, Boolean), Optional ByVal intSeconds As Integer = 60) As String
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            Dim strId As String = FindWin(p, fnTitle)
            If strId <> "" Then Return strId
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return ""
    End Function

    ''' <summary>
    ''' Starts EFanPlan.exe once no other copy runs (its single-instance check would end this one; a copy killed by the
    ''' test before may still be going away).
    ''' </summary>
    Private Shared Function StartMain(ByVal strRoot As String, Optional ByVal strArgs As String = "") As Process
        Dim dtEnd As Date = Now.AddSeconds(30)
        Do While Now < dtEnd AndAlso Directory.GetDirectories("/proc").Any(Function(d) IsMain(d))
            Threading.Thread.Sleep(500)
        Loop
        Return StartExe(strRoot, "EFanPlan.exe", strArgs)
    End Function

    Private Shared Function IsMain(ByVal strProc As String) As Boolean
        Try
            Return File.ReadAllText(Path.Combine(strProc, "cmdline")).Split(ChrW(0)).Skip(1).Any(Function(a) Path.GetFileName(a) = "EFanPlan.exe")
        Catch
            Return False
        End Try
    End Function

    ''' <summary>Starts the program as the user does, fills the 初期設定 page and presses 次へ.</summary>
    Private Shared Function StartAndNext(ByVal strRoot As String) As Process
        Dim p As Process = StartMain(strRoot)
        Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
        Threading.Thread.Sleep(2000)
        Dim strId As String = FindWin(p, Function(t) t.EndsWith("初期設定"))
        ClickAt(strId, 600, 250)                                                    '会社名
        Xdotool("type ABC")
        Xdotool("key Return")
        Xdotool("type Tanaka")
        ClickAt(strId, -84, -60)                                                    '次へ
        Return p
    End Function

    ''' <summary>
    ''' 002-5: entering the menu the first time shows the shipped licence with 同意します disabled; scrolled to the end it
    ''' enables, and accepting stores the licence file's date (gIni.strEULA) and goes on to the menu page. The program
    ''' runs with start.sh's font settings (the UI font the fixed-size licence box is laid out for).
    ''' </summary>
    <Fact>
    Public Sub Eula_AcceptAfterScrolling_StoresTheDate()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strFonts As String = Environment.GetEnvironmentVariable("FONTCONFIG_FILE")
        Environment.SetEnvironmentVariable("FONTCONFIG_FILE", Path.Combine(RepoRoot, "data", "fonts.conf"))
        Dim pStarted As Process
        Try
            pStarted = StartAndNext(strRoot)
        Finally
            Environment.SetEnvironmentVariable("FONTCONFIG_FILE", strFonts)
        End Try
        Using p As Process = pStarted
            Try
                Dim strId As String = WaitWin(p, Function(t) t = "V-upⅢ いい換気プラン")
                Assert.True(strId <> "", "the licence did not open")
                Threading.Thread.Sleep(1500)
                ClickAt(strId, 193, -20)                                            '同意します, still disabled
                Threading.Thread.Sleep(1000)
                Assert.Equal(strId, FindWin(p, Function(t) t = "V-upⅢ いい換気プラン"))
                ClickAt(strId, 300, 250)
                Xdotool("key ctrl+End")
                Threading.Thread.Sleep(1000)
                ClickAt(strId, 193, -20)                                            '同意します
                Assert.True(WaitWindow(p, "処理メニュー", 30), "the menu page did not open")
                Assert.Contains("strEULA=" & File.GetLastWriteTime(Path.Combine(strRoot, "Doc", "EULA.VDE3")).ToString("yyyy/MM/dd"),
                                File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub

    ''' <summary>002-5, refused: 同意しません closes the program (after its quit prompt) with the date cleared; without Doc\EULA.VDE3 it says so and closes.</summary>
    <Fact>
    Public Sub Eula_DeclinedOrMissing_EndsTheProgram()
        Dim strRoot As String = MakeRunFolderWithExes()
        Using p As Process = StartAndNext(strRoot)
            Try
                Dim strId As String = WaitWin(p, Function(t) t = "V-upⅢ いい換気プラン")
                Assert.True(strId <> "", "the licence did not open")
                Threading.Thread.Sleep(1500)
                ClickAt(strId, -215, -20)                                           '同意しません
                Threading.Thread.Sleep(1500)
                Assert.True(ActivateConfirmBox(p), "no confirm box")                     '終了します。よろしいですか？
                Xdotool("key --clearmodifiers Tab space")
                Assert.True(p.WaitForExit(30000), "the program did not end")
                Assert.Matches("(?m)^strEULA=\s*$", File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
        File.Delete(Path.Combine(strRoot, "Doc", "EULA.VDE3"))
        Using p As Process = StartAndNext(strRoot)
            Try
                Dim strId As String = WaitWin(p, Function(t) t = "使用許諾")
                Assert.True(strId <> "", "no message on the missing licence")
                Xdotool("windowactivate --sync " & strId)
                Xdotool("key Return")
                Threading.Thread.Sleep(1500)
                Assert.True(ActivateConfirmBox(p), "no confirm box")
                Xdotool("key --clearmodifiers Tab space")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub

    ''' <summary>The licence taken as accepted, in the settings file of the run folder.</summary>
    Private Shared Sub AcceptEula(ByVal strRoot As String)
        Dim strIni As String = Path.Combine(strRoot, "EFanPlan_10.ini")
        File.WriteAllText(strIni, File.ReadAllText(strIni).Replace("[EFanPlan]", "[EFanPlan]" & vbCrLf & "strEULA=9999/12/31"))
    End Sub

    ''' <summary>The ids of the processes that run EFanPlanUp00.EXE from the run folder (the main program starts it, not the test).</summary>
    Private Shared Function UpdaterPids(ByVal strRoot As String) As List(Of Integer)
        Dim lst As New List(Of Integer)
        For Each strDir As String In Directory.GetDirectories("/proc")
            Dim intPid As Integer
            If Integer.TryParse(Path.GetFileName(strDir), intPid) Then
                Try
                    If File.ReadAllText(Path.Combine(strDir, "cmdline")).Contains("EFanPlanUp00.EXE") AndAlso
                       ReadLink(Path.Combine(strDir, "cwd")) = strRoot Then lst.Add(intPid)
                Catch
                End Try
            End If
        Next
        Return lst
    End Function

    ''' <summary>The target of a symbolic link (a process's cwd under /proc).</summary>
    Private Shared Function ReadLink(ByVal strLink As String) As String
        Dim psi As New ProcessStartInfo("readlink", """" & strLink & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut.Trim()
        End Using
    End Function

    ''' <summary>
    ''' 002-8: with no expiry file the menu shows only the update box; ｼｽﾃﾑｱｯﾌﾟﾃﾞｰﾄ starts the updater (025) and
    ''' the main program ends without asking.
    ''' </summary>
    <Fact>
    Public Sub Update_StartsTheUpdaterAndEnds()
        Dim strRoot As String = MakeRunFolderWithExes()
        AcceptEula(strRoot)
        Using p As Process = StartAndNext(strRoot)
            Try
                Assert.True(WaitWindow(p, "処理メニュー"), "the menu page did not open")
                Threading.Thread.Sleep(1500)
                Xdotool("windowactivate --sync " & FindWin(p, Function(t) t.EndsWith("処理メニュー")))
                Xdotool("mousemove --window " & FindWin(p, Function(t) t = "ｼｽﾃﾑｱｯﾌﾟﾃﾞｰﾄ") & " 8 8 click 1")
                Assert.True(p.WaitForExit(30000), "the main program did not end")
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until UpdaterPids(strRoot).Count > 0 OrElse Now > dtEnd
                    Threading.Thread.Sleep(500)
                Loop
                Assert.True(UpdaterPids(strRoot).Count > 0, "the updater did not start")
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
                For Each intPid As Integer In UpdaterPids(strRoot)
                    Process.GetProcessById(intPid).Kill()
                Next
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 002-25: started again by another program as "EFanPlan.exe JobNo 1 KanriNo" (the licence accepted), it goes
    ''' through the expiry check straight to the 処理メニュー page, not the 初期設定 page.
    ''' </summary>
    <Fact>
    Public Sub ComeBack_WithArguments_ShowsTheMenuPage()
        Dim strRoot As String = MakeRunFolderWithExes()
        AcceptEula(strRoot)
        Using p As Process = StartMain(strRoot, "2 1 P0001")
            Try
                Assert.True(WaitWindow(p, "処理メニュー"), "the menu page did not open")
                Assert.Equal("", FindWin(p, Function(t) t.EndsWith("初期設定")))
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Answers every message box with its default-free answer (Yes where asked, else OK) and keeps "caption|text" of
    ''' each, as a user who reads them would.
    ''' </summary>
    Private Shared Function AnswerAll(ByVal lstSeen As List(Of String)) As Timer
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     If f.GetType().Name.Contains("MessageBox") AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                         Dim fi As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         lstSeen.Add(f.Text & "|" & If(fi Is Nothing, "", CStr(fi.GetValue(f))))
                                         Dim blnYesNo As Boolean = f.Controls.OfType(Of Button)().Any(Function(b) b.DialogResult = DialogResult.Yes)
                                         f.DialogResult = If(blnYesNo, DialogResult.Yes, DialogResult.OK)
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Shared Sub Invoke(ByVal f As Form, ByVal strMethod As String, ByVal ParamArray args() As Object)
        f.GetType().GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).Invoke(f, args)
    End Sub

    ''' <summary>
    ''' 002-9: the new-version notice tries its download (unreachable here): an old Work\V-up3Version.dat is dropped
    ''' first and no notice is shown; the second entry of the session does not try again (the file is kept).
    ''' </summary>
    <Fact>
    Public Sub VersionNotice_Unreachable_DropsTheOldFileOncePerSession()
        Dim strRoot As String = MakeRunFolder()
        Dim strVer As String = Path.Combine(strRoot, "Work", "V-up3Version.dat")
        Dim lstSeen As New List(Of String)
        Dim blnFirst, blnSecond As Boolean
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.strEULA = "9999/12/31"
                 Dim tmr As Timer = AnswerAll(lstSeen)
                 Using f As New EFanPlan.frmMain()
                     File.WriteAllText(strVer, "2099/01/01")
                     f.ProcessPageInStart()
                     blnFirst = File.Exists(strVer)
                     File.WriteAllText(strVer, "2099/01/01")
                     f.ProcessPageInStart()
                     blnSecond = File.Exists(strVer)
                 End Using
                 tmr.Dispose()
             End Sub)
        Assert.False(blnFirst, "the old version file was read")
        Assert.True(blnSecond, "the download was tried twice in one session")
        Assert.DoesNotContain(lstSeen, Function(s) s.StartsWith("お知らせ"))
    End Sub

    ''' <summary>002-12: 保存先変更 in the project list, a second data folder chosen in the folder dialog: gIni.strDataFolder and the list follow it.</summary>
    <Fact>
    Public Sub DataFolder_ChosenFolderListsItsProjects()
        Dim strRoot As String = MakeRunFolder()
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "一つ目")
        Directory.CreateDirectory(Path.Combine(strRoot, "Data2"))
        StandInRulesTests.MakeProject(strRoot, "Data2", "Q0002", "二つ目")
        Dim strFolder As String = "", strList As String = ""
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.intKenList = 0
                 Dim dlg As New EFanPlan.frmBukken With {.strMode = "修正"}
                 Dim tmr As New Timer With {.Interval = 200}
                 AddHandler tmr.Tick, Sub()
                                          If CStr(dlg.Tag) <> "" Then Exit Sub
                                          tmr.Stop()
                                          Dim tmrPick As New Timer With {.Interval = 300}
                                          AddHandler tmrPick.Tick, Sub()
                                                                       For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                                           Dim tv As TreeView = FindAllIn(w).OfType(Of TreeView)().FirstOrDefault()
                                                                           If w IsNot dlg AndAlso w.Visible AndAlso tv IsNot Nothing Then
                                                                               ' The folder as the user picks it in the tree (Mono's tree does not open at a /tmp path by itself).
                                                                               tmrPick.Stop()
                                                                               Dim fd As Object = tv.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).First(Function(fi) fi.FieldType Is GetType(FolderBrowserDialog)).GetValue(tv)
                                                                               GetType(FolderBrowserDialog).GetField("selectedPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(fd, Path.Combine(strRoot, "Data2"))
                                                                               FindAllIn(w).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                                           End If
                                                                       Next
                                                                   End Sub
                                          tmrPick.Start()
                                          Invoke(dlg, "cmdData_Click", dlg.cmdData, EventArgs.Empty)
                                          tmrPick.Dispose()
                                          strFolder = EFanPlan.basFanPlanning.gIni.strDataFolder
                                          strList = String.Join(",", Enumerable.Range(1, dlg.flexBukken.Rows.Count - 1).Select(Function(r) Trim(CStr(dlg.flexBukken.Item(r, 0)))))
                                          dlg.Close()
                                      End Sub
                 tmr.Start()
                 dlg.ShowDialog()
                 tmr.Dispose()
             End Sub)
        Assert.Equal(Path.Combine(strRoot, "Data2"), strFolder.Replace("\", "/").TrimEnd("/"c))
        Assert.Equal("Q0002", strList)
    End Sub

    Private Shared Function FindAllIn(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each child As Control In c.Controls
            lst.Add(child)
            lst.AddRange(FindAllIn(child))
        Next
        Return lst
    End Function

    ''' <summary>Runs the menu job (phase 1, 開始) as its button does, behind the expiry check, and returns the messages seen.</summary>
    Private Shared Function RunMenuJob(ByVal strRoot As String, ByVal intJobNo As Short, ByVal strKanriNo As String) As List(Of String)
        Dim lstSeen As New List(Of String)
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.intEcoMode = 0
                 EFanPlan.basFanPlanning.gIni.intCustomer = 0
                 ' A fresh program has no database open (an earlier test in this process may have left one).
                 If EFanPlan.basFanPlanning.gcnDatabase.State = ConnectionState.Open Then EFanPlan.basFanPlanning.gcnDatabase.Close()
                 EFanPlan.basFanPlanning.L_W.PhaseNo = 1
                 EFanPlan.basFanPlanning.L_W.JobNo = intJobNo
                 ' The project is picked in frmBukken as DriveBukken does; every message (a confirm too) goes to AnswerAll,
                 ' which keeps its text.
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As EFanPlan.frmBukken = EFanPlan.My.MyProject.Forms.frmBukken
                                          If Not dlg.Visible OrElse CStr(dlg.Tag) <> "" Then Exit Sub
                                          For r As Integer = 1 To dlg.flexBukken.Rows.Count - 1
                                              If Trim(CStr(dlg.flexBukken.Item(r, 0))) = strKanriNo Then
                                                  tmr.Stop()
                                                  dlg.flexBukken.Row = r
                                                  dlg.cmdOK.PerformClick()
                                                  Exit Sub
                                              End If
                                          Next
                                      End Sub
                 If strKanriNo <> "" Then tmr.Start()
                 Dim tmrMsg As Timer = AnswerAll(lstSeen)
                 Using f As New EFanPlan.frmMain()
                     Invoke(f, "ChangePhase", CShort(1), False)
                 End Using
                 tmrMsg.Dispose()
                 tmr.Dispose()
                 lstSeen.Add("PhaseNo=" & EFanPlan.basFanPlanning.L_W.PhaseNo)
             End Sub)
        Return lstSeen
    End Function

    ''' <summary>
    ''' 002-14: 印刷 on a chosen project copies it into Work and hands it to phase 3 (EFanPlanPh00.exe, which the test
    ''' runner's folder does not hold: LinkExe names it and the menu stays).
    ''' </summary>
    <Fact>
    Public Sub Print_CopiesTheProjectAndHandsItToPhase3()
        Dim strRoot As String = MakeRunFolder()
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "印刷件名")
        Dim lstSeen As List(Of String) = RunMenuJob(strRoot, EFanPlan.basCommon.So_PrintOut, "P0001")
        Assert.Equal("印刷件名", Sqlite(Path.Combine(strRoot, "Work", "P0001", "EFanPlan.mdb"), "SELECT Kenmei FROM tblBukken;"))
        Assert.Contains(lstSeen, Function(s) s.Contains("EFanPlanPh00.exe"))
        Assert.Equal("PhaseNo=1", lstSeen.Last())
    End Sub

    ''' <summary>002-17: 補助機能 goes to phase 15, the utility program VallaFen.exe (named by LinkExe; the runner's folder does not hold it).</summary>
    <Fact>
    Public Sub Utility_HandsOverToPhase15()
        Dim strRoot As String = MakeRunFolder()
        Dim lstSeen As List(Of String) = RunMenuJob(strRoot, EFanPlan.basCommon.So_Utility, "")
        Assert.Contains(lstSeen, Function(s) s.Contains("VallaFen.exe"))
        Assert.Equal("PhaseNo=1", lstSeen.Last())
    End Sub

    ''' <summary>
    ''' 002-18: a project of plan group 2 is refused on 印刷 when the SP master is missing, and when it is there but
    ''' MESC.ctl is not: 物件確認, the work copy deleted, the menu stays.
    ''' </summary>
    <Fact>
    Public Sub Refuse_GroupWithoutSpMasterOrMescCtl()
        Dim strRoot As String = MakeRunFolder()
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "SP件名")
        Sqlite(Path.Combine(strRoot, "Data", "P0001", "EFanPlan.mdb"), "INSERT INTO tblPlan (PlanNo, PlanGroupNo, PlanName) VALUES (1, 2, 'SP');")
        Dim strSp As String = Path.Combine(strRoot, "Msta", "MstHinAutoSP.mdb")
        File.Move(strSp, strSp & ".away")
        Dim lstSeen As List(Of String) = RunMenuJob(strRoot, EFanPlan.basCommon.So_PrintOut, "P0001")
        Assert.Contains(lstSeen, Function(s) s.StartsWith("物件確認|"))
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", "P0001")), "the work copy was kept")
        Assert.Equal("PhaseNo=1", lstSeen.Last())
        File.Move(strSp & ".away", strSp)
        lstSeen = RunMenuJob(strRoot, EFanPlan.basCommon.So_PrintOut, "P0001")
        Assert.Contains(lstSeen, Function(s) s.StartsWith("物件確認|"))
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", "P0001")), "the work copy was kept")
    End Sub

    ''' <summary>002-19: 一般ﾓｰﾄﾞに戻す, confirmed, deletes the SP master and resets the mode flags.</summary>
    <Fact>
    Public Sub GeneralMode_DeletesTheSpMasterAndResetsTheFlags()
        Dim strRoot As String = MakeRunFolder()
        Dim strSeen As String = ""
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.gIni.intEcoMode = 1
                 EFanPlan.basFanPlanning.gIni.intCustomer = 1
                 Dim tmr As Timer = AnswerAll(New List(Of String))
                 Using f As New EFanPlan.frmMain()
                     Invoke(f, "cmdSP_Init_Click", f.cmdSP_Init, EventArgs.Empty)
                     strSeen = EFanPlan.basFanPlanning.gIni.intEcoMode & "|" & EFanPlan.basFanPlanning.gIni.intCustomer & "|" & Shown(f.cmdSP_Init)
                 End Using
                 tmr.Dispose()
             End Sub)
        Assert.False(File.Exists(Path.Combine(strRoot, "Msta", "MstHinAutoSP.mdb")), "the SP master was kept")
        Assert.Equal("0|0|False", strSeen)
    End Sub

    ''' <summary>A folder put first on PATH with an xdg-open (the desktop's opener) that writes what it was asked to open.</summary>
    Private Shared Function FakeOpener(ByVal strRoot As String) As String
        Dim strBin As String = Path.Combine(strRoot, "Tmp", "bin")
        Directory.CreateDirectory(strBin)
        Dim strOut As String = Path.Combine(strRoot, "Tmp", "opened.txt")
        File.WriteAllText(Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & strOut & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(strBin, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", strBin & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Return strOut
    End Function

    ''' <summary>002-20: マニュアル opens Doc\Manual.Pdf in the desktop's viewer; an intro PDF that is not there opens nothing.</summary>
    <Fact>
    Public Sub Manual_OpensThePdf()
        Dim strRoot As String = MakeRunFolder()
        File.WriteAllText(Path.Combine(strRoot, "Doc", "Manual.Pdf"), "%PDF-1.4")
        Dim strOut As String = FakeOpener(strRoot)
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 Using f As New EFanPlan.frmMain()
                     Invoke(f, "cmdHelp_0_Click", f.cmdHelp_1, EventArgs.Empty)
                     Invoke(f, "cmdHelp_0_Click", f.cmdHelp_0, EventArgs.Empty)
                 End Using
             End Sub)
        Assert.True(PumpUntil(Function() File.Exists(strOut)), "no viewer was started")
        Threading.Thread.Sleep(500)
        Dim strLines() As String = File.ReadAllLines(strOut)
        Assert.Single(strLines)
        Assert.Equal(Path.Combine(strRoot, "Doc", "MANUAL.PDF").ToUpperInvariant(), strLines(0).Replace("\", "/").ToUpperInvariant())
    End Sub
End Class
