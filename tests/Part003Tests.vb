Imports System.IO
Imports Xunit
Imports Ph00 = EFanPlanPh00

''' <summary>003 EFanPlanPh00, project information 物件情報 (phase 3).</summary>
Public Class Part003Tests
    Private Const mcstrKanriNo As String = "T003"
    ''' <summary>A project row that passes the page's required choices: 50Hz, 2F, region 4, F☆☆☆未満.</summary>
    Private Const mcstrBukken As String = "INSERT INTO tblBukken (RecNo, Kenmei, PowerSourceCode, Floor, LocationCodeNew, KenzaiCode) VALUES (1, 'Kan House', 0, 2, 3, 0);"

    ''' <summary>A run folder holding project T003 (handed over with PhaseNo 3) and its work database path.</summary>
    Private Shared Function MakeProject(ByVal strRoot As String, ByVal strSql As String) As String
        HandOver(strRoot, mcstrKanriNo, "JobNo=1", "PhaseNo=3")
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        If strSql <> "" Then Sqlite(strDb, strSql)
        Return strDb
    End Function

    ''' <summary>In-process: the page shown on the project as the program starts it (Load, then Activated).</summary>
    Private Shared Function ShowPage(ByVal strRoot As String) As Ph00.frmMain
        PointIni(Ph00.basFanPlanning.gIni, strRoot)
        With Ph00.basFanPlanning.L_W
            .KanriNo = mcstrKanriNo : .PhaseNo = 3 : .JobNo = 1 : .PlanNo = 0 : .ZumenMode = 0
        End With
        Dim f As Ph00.frmMain = Ph00.My.MyProject.Forms.frmMain
        f.Show()
        Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.Text.Contains(mcstrKanriNo)), "the page did not open")
        Return f
    End Function

    ''' <summary>Closes the page as after a hand-over (no copy dialog); the databases are closed.</summary>
    Private Shared Sub ClosePage(ByVal f As Ph00.frmMain)
        Ph00.basFanPlanning.mintUploadStart = 1
        f.Close()
        Ph00.basFanPlanning.mintUploadStart = 0
        PumpUntil(Function() f.IsDisposed, 5)   ' lets the window go from the screen before the thread ends
    End Sub

    ''' <summary>Runs body while a timer hands the first modal window it opens to answer; returns that window's title and texts.</summary>
    Private Shared Function Answer(ByVal answerWith As Action(Of Form), ByVal body As Action) As String
        Dim strSeen As String = Nothing
        Dim fMain As Form = Ph00.My.MyProject.Forms.frmMain
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each w As Form In Application.OpenForms
                                     If w IsNot fMain AndAlso w.Visible AndAlso w.Modal Then
                                         tmr.Stop()
                                         strSeen = w.Text
                                         For Each fi As Reflection.FieldInfo In w.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                             If fi.FieldType Is GetType(String) Then strSeen &= "|" & CStr(fi.GetValue(w))
                                         Next
                                         answerWith(w)
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        body()
        tmr.Stop()
        Return strSeen
    End Function

    ''' <summary>The first control of the type under a window (dialogs built by the runtime).</summary>
    Private Shared Function Find(Of T As Control)(ByVal c As Control) As T
        For Each child As Control In c.Controls
            If TypeOf child Is T Then Return DirectCast(child, T)
            Dim found As T = Find(Of T)(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Answers a message box with its (first) button, as a user does.</summary>
    Private Shared Sub PressButton(ByVal w As Form)
        Find(Of Button)(w).PerformClick()
    End Sub

    ''' <summary>Ends every program started in the run folder (003 and the phase it handed over to).</summary>
    Private Shared Sub KillRun(ByVal strRoot As String)
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(strRoot) Then prc.Kill()
            Catch
            End Try
        Next
    End Sub

    ''' <summary>True when a program of the run folder runs the exe (the next phase that LinkExe started).</summary>
    Private Shared Function Running(ByVal strRoot As String, ByVal strExe As String) As Boolean
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(Path.Combine(strRoot, strExe)) Then Return True
            Catch
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' The shown X window named strName (or holding it, blnPart). xdotool's own name match misses non-ASCII names, and
    ''' Mono's windows carry no pid, so every window of the display is looked at (the in-process pages are closed by then).
    ''' </summary>
    Private Shared Function WindowOf(ByVal strName As String, Optional ByVal blnPart As Boolean = False) As String
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            Dim strText As String = Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10))
            If strId.Trim() <> "" AndAlso (strText = strName OrElse (blnPart AndAlso strText.Contains(strName))) Then Return strId.Trim()
        Next
        Return ""
    End Function

    ''' <summary>Clicks the shown button (an X window named by its text) of the program.</summary>
    Private Shared Sub ClickButton(ByVal strText As String)
        Dim strId As String = WindowOf(strText)
        Assert.NotEqual("", strId)
        Xdotool("mousemove --window " & strId & " 8 8 click 1")
    End Sub

    ''' <summary>003-1: started as LinkExe starts it (PhaseNo 3, KanriNo in EFanLink_10.ini), the page opens on the project.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_ShowsTheProject()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot, mcstrBukken)
        Using p As Process = StartExe(strRoot, "EFanPlanPh00.exe")
            Try
                Assert.True(WaitWindow(p, "物件情報 - (T003) - Kan House"), "the project page did not open")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>003-2: 保存 writes the page to tblBukken and tblBukken3 (メモ into ken_Memo).</summary>
    <Fact>
    Public Sub Save_WritesThePage()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, "")
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.txtInput_1.Text = "Save House" : f.txtInput_4.Text = "memo 1"
                     f.optPowerSource_1.Checked = True : f.optFloor_3.Checked = True
                     f.optLocation_5.Checked = True : f.optKenzai_1.Checked = True
                     f.cmdSave.PerformClick()
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("T003|Save House|1|3|5|1", Sqlite(strDb, "select KanriNo||'|'||Kenmei||'|'||PowerSourceCode||'|'||Floor||'|'||LocationCodeNew||'|'||KenzaiCode from tblBukken"))
        Assert.Equal("memo 1", Sqlite(strDb, "select ken_Memo from tblBukken3"))
    End Sub

    ''' <summary>003-2, the mistake the page checks: saving with no floor, region or material chosen asks for them and writes nothing.</summary>
    <Fact>
    Public Sub Save_WithoutRequiredChoices_AsksAndWritesNothing()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, "")
        Dim strSeen As String = Nothing
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Answer(AddressOf PressButton, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.StartsWith("物件情報", strSeen)
        Assert.Equal("0", Sqlite(strDb, "select count(*) from tblBukken"))
    End Sub

    ''' <summary>003-3: 次へ saves, marks the phase done and hands over to phase 4 (EFanPlanPh01), closing 003.</summary>
    <Fact>
    Public Sub Next_HandsOverToTheDrawingPhase()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = MakeProject(strRoot, mcstrBukken)
        Using p As Process = StartExe(strRoot, "EFanPlanPh00.exe")
            Try
                Assert.True(WaitWindow(p, "物件情報 - (T003)"))
                ClickButton("次へ")
                Assert.True(p.WaitForExit(30000), "003 did not close after the hand-over")
                Assert.Contains("PhaseNo=4", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.Equal("1", Sqlite(strDb, "select mcintPhaseBukken from tblPhase"))
                Assert.True(Running(strRoot, "EFanPlanPh01.exe"), "phase 4 (EFanPlanPh01) was not started")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>003-4: choosing free design (ductless before) makes tblPlan PlanNo 80 換気システム; JobNo 10 becomes 1 with ZumenMode 1.</summary>
    <Fact>
    Public Sub FreeDesign_MakesPlan80()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrBukken)
        Dim strLw As String = ""
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     Ph00.basFanPlanning.L_W.JobNo = 10
                     f.optSystem_1.Checked = True
                     Assert.True(f.ProcessPageOutBukken())
                     strLw = Ph00.basFanPlanning.L_W.PlanNo & "|" & Ph00.basFanPlanning.L_W.JobNo
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("80|1", strLw)
        Assert.Equal("80|換気システム", Sqlite(strDb, "select PlanNo||'|'||PlanName from tblPlan"))
        Assert.Equal("1", Sqlite(strDb, "select ZumenMode from tblBukken"))
    End Sub

    ''' <summary>003-5: in eco mode a save with no addressees seeds tblMituAite 1..6 from the CSV data (tblNots022, by field position).</summary>
    <Fact>
    Public Sub Save_SeedsAddresseesFromCsvData()
        Dim strRoot As String = MakeRunFolder()
        Dim strCols As String = String.Join(", ", Enumerable.Range(1, 54).Select(Function(i) "F" & i & " TEXT"))
        Dim strDb As String = MakeProject(strRoot, mcstrBukken & " DROP TABLE tblNots022; CREATE TABLE tblNots022 (RecNo INTEGER, " & strCols & ");" &
                                          " INSERT INTO tblNots022 (RecNo, F9, F10, F11, F50) VALUES (1, 'AiteA', 'Br', 'TanA', 'Head');")
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     Ph00.basFanPlanning.gIni.intEcoMode = 1
                     f.ProcessPageOutBukken()
                 Finally
                     Ph00.basFanPlanning.gIni.intEcoMode = 0
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("6", Sqlite(strDb, "select count(*) from tblMituAite"))
        Assert.Equal("AiteA|Head Br|TanA|1", Sqlite(strDb, "select Aite||'|'||Siten||'|'||Tan||'|'||OutSw from tblMituAite where RecNo=1"))
    End Sub

    ''' <summary>
    ''' 003-6: 物件情報詳細 saves and shows the detail page with the requester and the first addressee. Every fixed-size
    ''' caption of the two pages, laid out under the run's fonts, is as high as its lines (Mono draws no line that does
    ''' not fit whole: the 11.25pt captions 15 px high were scaled to 14 and stood blank).
    ''' </summary>
    <Fact>
    Public Sub Detail_ShowsRequesterAndAddressee()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken & " UPDATE tblBukken SET Address='Addr 1'; INSERT INTO tblMituAite (RecNo, Aite) VALUES (1, 'AiteX');")
        Dim strShown As String = ""
        Dim lstBlank As New List(Of String)
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.cmdSyousai.PerformClick()
                     strShown = f.picPageBukken70.Visible & "|" & f.txtInput70_9.Text & "|" & f.txtInput70_3.Text & "|" & f.txtInput70_2.Text
                     Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                         For Each lbl As Label In AllOf(f).OfType(Of Label)().Where(Function(l) Not l.AutoSize AndAlso l.Text.Trim() <> "")
                             If Math.Ceiling(g.MeasureString(lbl.Text, lbl.Font, lbl.ClientSize.Width).Height) > lbl.ClientSize.Height Then lstBlank.Add(lbl.Name)
                         Next
                     End Using
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("True|Addr 1|AiteX|Kan House", strShown)
        Assert.True(lstBlank.Count = 0, String.Join(" ; ", lstBlank))
    End Sub

    Private Shared Function AllOf(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(AllOf(child)))
    End Function

    ''' <summary>003-7: 戻る on the detail page saves it (tblBukken, tblMituAite RecNo 1) and shows the main page again.</summary>
    <Fact>
    Public Sub DetailBack_SavesAndReturns()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrBukken)
        Dim blnVisible As Boolean = True
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.cmdSyousai.PerformClick()
                     f.txtInput70_9.Text = "Addr 2" : f.txtInput70_3.Text = "AiteY"
                     f.cmdExit70.PerformClick()
                     blnVisible = f.picPageBukken70.Visible
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.False(blnVisible)
        Assert.Equal("Addr 2", Sqlite(strDb, "select Address from tblBukken"))
        Assert.Equal("AiteY", Sqlite(strDb, "select Aite from tblMituAite where RecNo=1"))
    End Sub

    ''' <summary>003-7 after 003-4: the design method chosen and saved with 保存 (which writes tblBukken only) is still chosen after 物件情報詳細 and 戻る.</summary>
    <Fact>
    Public Sub DetailBack_KeepsTheDesignMethod()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken)
        Dim blnFree As Boolean
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.optSystem_1.Checked = True
                     f.cmdSave.PerformClick()
                     f.cmdSyousai.PerformClick()
                     f.cmdExit70.PerformClick()
                     blnFree = f.optSystem_1.Checked
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.True(blnFree)
    End Sub

    ''' <summary>003-7: after 戻る the status bar is still inside the window (the form does not grow to hold the undocked detail page), and a second visit lays the detail page out as the first.</summary>
    <Fact>
    Public Sub DetailBack_KeepsTheLayout()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken)
        Dim intStrip, intClient As Integer
        Dim rcFirst, rcSecond As Rectangle
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.cmdSyousai.PerformClick() : PumpUntil(Function() False, 1)
                     rcFirst = f.picPageBukken70.Bounds
                     f.cmdExit70.PerformClick() : PumpUntil(Function() False, 1)
                     intStrip = f.stbMain.Bottom : intClient = f.ClientSize.Height
                     f.cmdSyousai.PerformClick() : PumpUntil(Function() False, 1)
                     rcSecond = f.picPageBukken70.Bounds
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.InRange(intStrip, 1, intClient)
        Assert.Equal(rcFirst, rcSecond)
    End Sub

    ''' <summary>003-8: 地域を都道府県から選択 → zone, prefecture, town (AreaDB) sets the page's region and frequency.</summary>
    <Fact>
    Public Sub Tiku_SetsRegionAndFrequencyFromTheTown()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken & " UPDATE tblBukken SET PowerSourceCode=1, LocationCodeNew=7;")
        Dim strDb As String = Path.Combine(strRoot, "Msta", "AreaDB.mdb")
        Dim strTown As String = Sqlite(strDb, "select LocationCode||'|'||Hz from Location where Area1='01' order by Area2 limit 1")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                     Answer(Sub(w)
                                Dim dlg As Ph00.frmTiku = DirectCast(w, Ph00.frmTiku)
                                dlg.GetType().GetMethod("cmdArea_Click", flags).Invoke(dlg, New Object() {dlg.cmdArea_0, EventArgs.Empty})
                                For Each btn As Button In {dlg.cmdOK_3, dlg.cmdOK_5, dlg.cmdOK_7}
                                    dlg.GetType().GetMethod("cmdOK_Click", flags).Invoke(dlg, New Object() {btn, EventArgs.Empty})
                                Next
                            End Sub, Sub() f.cmdTiku.PerformClick())
                     For i As Integer = 0 To 7
                         If f.optLocation(i).Checked Then strShown = CStr(i + 1)
                     Next
                     strShown &= "|" & If(f.optPowerSource_0.Checked, "50", "60")
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal(strTown, strShown)
    End Sub

    ''' <summary>003-9: a toolbar button (処理メニュー) saves and hands over to its phase (1, the main program with JobNo PhaseNo KanriNo).</summary>
    <Fact>
    Public Sub MenuButton_JumpsToThePhase()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot, mcstrBukken)
        Using p As Process = StartExe(strRoot, "EFanPlanPh00.exe")
            Try
                Assert.True(WaitWindow(p, "物件情報 - (T003)"))
                Dim strId As String = WindowOf("物件情報 - (T003)", True)
                Xdotool("mousemove --window " & strId & " 40 30 click 1")
                Assert.True(p.WaitForExit(30000), "003 did not close after the jump")
                Assert.Contains("PhaseNo=1", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.True(Running(strRoot, "EFanPlan.exe"), "the main program was not started")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>003-10: Enter in 物件名 moves to コメント (the hidden field 2 is skipped).</summary>
    <Fact>
    Public Sub Enter_MovesToTheNextField()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken)
        Dim blnFocused As Boolean
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.txtInput_1.Focus()
                     f.GetType().GetMethod("txtInputKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {f.txtInput_1, New KeyEventArgs(Keys.Enter)})
                     blnFocused = PumpUntil(Function() f.ActiveControl Is f.txtInput_3, 5)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.True(blnFocused)
    End Sub

    ''' <summary>003-10: Up in the first field of the detailed page (70) leaves the focus where it is; the key handler does not fail.</summary>
    <Fact>
    Public Sub Up_OnTheFirstDetailFieldStays()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken)
        Dim exUp As Exception = Nothing
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     exUp = Record.Exception(Sub() f.GetType().GetMethod("txtInput70KeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {f.txtInput70_0, New KeyEventArgs(Keys.Up)}))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Null(exUp)
    End Sub

    ''' <summary>003-11: closing the window asks (frmCopy); 保存して終了 copies Work\KanriNo to Data\KanriNo, clears the hand-over and ends.</summary>
    <Fact>
    Public Sub Close_CopiesTheProjectAndEnds()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot, mcstrBukken)
        Using p As Process = StartExe(strRoot, "EFanPlanPh00.exe")
            Try
                Assert.True(WaitWindow(p, "物件情報 - (T003)"))
                Dim strId As String = WindowOf("物件情報 - (T003)", True)
                Xdotool("windowactivate --sync " & strId & " key alt+F4")
                Assert.True(WaitWindow(p, "物件ファイル保存の確認"), "the copy dialog did not open")
                ClickButton("保存して終了")
                Assert.True(p.WaitForExit(30000), "003 did not end")
                Assert.True(File.Exists(Path.Combine(strRoot, "Data", mcstrKanriNo, "EFanPlan.mdb")))
                Assert.DoesNotContain("KanriNo=T003", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>003-13: on a new project (no tblBukken row yet), 記載文章変更 then 保存 writes the note to tblBukken.KenzaiNote.</summary>
    <Fact>
    Public Sub KenzaiNote_IsWritten()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, "")
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.optPowerSource_0.Checked = True : f.optFloor_1.Checked = True
                     f.optLocation_3.Checked = True : f.optKenzai_1.Checked = True
                     Answer(Sub(w)
                                Find(Of TextBox)(w).Text = "Note A"
                                DirectCast(w.AcceptButton, Button).PerformClick()
                            End Sub, Sub() f.cmdKenzai.PerformClick())
                     f.cmdSave.PerformClick()
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Note A", Sqlite(strDb, "select KenzaiNote from tblBukken"))
    End Sub

    ''' <summary>003-14: 2ヶ所目以降の宛先表示 lists tblMituAite from RecNo 2 on.</summary>
    <Fact>
    Public Sub Addressees_AreListed()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrBukken & " INSERT INTO tblMituAite (RecNo, Aite) VALUES (1, 'First'); INSERT INTO tblMituAite (RecNo, Aite) VALUES (2, 'Second');")
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.cmdSyousai.PerformClick()
                     strSeen = Answer(AddressOf PressButton, Sub() f.cmdAite.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("2ヶ所目： Second", strSeen)
        Assert.DoesNotContain("First", strSeen)
    End Sub

    ''' <summary>003-15: 品番取得＆ダクト品番設定 writes the ≤10 m duct part-number switch to tblBukken.DuctHinSw (its frame is hidden in the designer, so the handler is called).</summary>
    <Fact>
    Public Sub DuctHinSw_IsWritten()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrBukken)
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 Try
                     f.chkDuctHinSw.Checked = True
                     Dim click As Reflection.MethodInfo = f.GetType().GetMethod("cmdDuctHin_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                     Answer(AddressOf PressButton, Sub() click.Invoke(f, New Object() {f.cmdDuctHin, EventArgs.Empty}))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("1", Sqlite(strDb, "select DuctHinSw from tblBukken"))
    End Sub

    ''' <summary>003-16: the upgrade adds a column the project lacks, seeds the user room/floor/method/PrePN files and fills L_W.Floor_1..9.</summary>
    <Fact>
    Public Sub Upgrade_AddsColumnsAndSeedsUserFiles()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, "ALTER TABLE tblBukken DROP COLUMN KenzaiNote;")
        OnUi(Sub()
                 PointIni(Ph00.basFanPlanning.gIni, strRoot)
                 Ph00.basFanPlanning.L_W.Floor_1 = ""
                 Ph00.basCommon.OpenKenDB(mcstrKanriNo, Ph00.basFanPlanning.gIni.strWorkFolder)
                 Try
                     Ph00.basFieldUpdate.ChkDBTable()
                 Finally
                     Ph00.basFanPlanning.gcnDatabase.Close()
                 End Try
             End Sub)
        Assert.Equal("1", Sqlite(strDb, "select count(*) from pragma_table_info('tblBukken') where name='KenzaiNote'"))
        For Each strFile As String In {"RoomDB.mdb", "FloorNameDB.mdb", "MethodDB.mdb", "PrePN.mdb"}
            Assert.True(File.Exists(Path.Combine(strRoot, "User", strFile)), strFile)
        Next
        Assert.Equal("1F", Ph00.basFanPlanning.L_W.Floor_1)
    End Sub

    ''' <summary>
    ''' 003-12: CSVデータ再読込 (Yes) imports the project's CSV (kenki_T003.csv in the Notes folder) again: tblNots01 holds the
    ''' line, tblBukken takes its project name and frequency, and the page shows them; a kenki2_ CSV is read as UTF-8; with no CSV for the number, or no
    ''' Notes folder set, it only says so and changes nothing.
    ''' </summary>
    <Fact>
    Public Sub CsvReread_ImportsTheProjectCsvAgain()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrBukken)
        Dim strNotes As String = Path.Combine(strRoot, "Notes")
        Directory.CreateDirectory(strNotes)
        Dim strField(124) As String
        For i As Integer = 0 To 124
            strField(i) = ""
        Next
        strField(0) = "N1" : strField(28) = "CSV House" : strField(30) = "60Hz"
        Dim strEmpty As String = New String(","c, 124)
        Dim strCsv As String = String.Join(",", strField) & vbCrLf & String.Join("", Enumerable.Repeat(strEmpty & vbCrLf, 7))
        Dim strSeen(2) As String
        Dim strKenmei As String = Nothing
        OnUi(Sub()
                 Dim f As Ph00.frmMain = ShowPage(strRoot)
                 ' The button's handler (the button shows in eco mode only).
                 Dim reread As Action = Sub() f.GetType().GetMethod("cmdNots_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {f.cmdNots, EventArgs.Empty})
                 Try
                     Ph00.basFanPlanning.gMesc.strEcoIn = ""
                     strSeen(0) = Answer(AddressOf PressButton, reread)
                     Ph00.basFanPlanning.gMesc.strEcoIn = strNotes
                     File.WriteAllText(Path.Combine(strNotes, "kenki_T999.csv"), strCsv)
                     strSeen(1) = Answer(AddressOf PressButton, reread)
                     File.WriteAllText(Path.Combine(strNotes, "kenki_" & mcstrKanriNo & ".csv"), strCsv)
                     strSeen(2) = Answer(AddressOf PressButton, reread)
                     strKenmei = f.txtInput_1.Text
                     ' kenki2_ is read as UTF-8 through ADODB.Stream.
                     File.Delete(Path.Combine(strNotes, "kenki_" & mcstrKanriNo & ".csv"))
                     File.WriteAllText(Path.Combine(strNotes, "kenki2_" & mcstrKanriNo & ".csv"), strCsv.Replace("CSV House", "換気邸"), New System.Text.UTF8Encoding(False))
                     Answer(AddressOf PressButton, reread)
                 Finally
                     Ph00.basFanPlanning.gMesc.strEcoIn = ""
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("Notes物件情報読込先が設定されていません。", strSeen(0))
        Assert.Contains("のCSVデータが見つかりません。", strSeen(1))
        Assert.StartsWith("CSVデータ再読込", strSeen(2))
        Assert.Contains("kenki_" & mcstrKanriNo & ".csv", strSeen(2))
        Assert.Equal("CSV House", strKenmei)
        Assert.Equal("換気邸|1", Sqlite(strDb, "select Kenmei||'|'||PowerSourceCode from tblBukken"))
        Assert.Equal("換気邸", Sqlite(strDb, "select [30] from tblNots01"))
    End Sub
End Class
