Imports System.IO
Imports Xunit

''' <summary>002 EFanPlan, the main program.</summary>
Public Class Part002Tests

    ''' <summary>002-1/002-2: started without arguments, the program opens its 初期設定 page and seeds the user folder.</summary>
    <Fact>
    Public Sub Start_ShowsSyokiPageAndSeedsUserFolder()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Delete(Path.Combine(strRoot, "User", "RunCostDB.mdb"))
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "User", "MethodDB.mdb")) AndAlso
                                                 File.Exists(Path.Combine(strRoot, "User", "RunCostDB.mdb"))), "the user folder was not seeded")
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
End Class
