' Exercises the utility menu program VallaFen in two ways. Out of process, the exe is started from
' a run folder with the phase-15 hand-over and driven through xdotool, which clicks the X windows
' Mono makes for its controls; running processes are found through /proc. In process, RunDialog
' builds the menu's host form on the UI thread, calls its button handler by reflection, and works
' the dialog that opens using WinForms timers started before the click. Those timers poll
' Application.OpenForms, act once on the first matching form and stop, so they also answer nested
' and message-box dialogs while a modal loop runs. Each test then reads back a file, a database
' row or a gIni field.
Imports System.IO
Imports Xunit

''' <summary>021 VallaFen, the utility menu (補助機能), started as LinkExe starts it from 002's 補助機能 (PhaseNo 15).</summary>
Public Class Part021Tests

    ''' <summary>A run folder with the exes and the hand-over LinkExe writes for phase 15 (no project chosen).</summary>
    Private Shared Function StartMenu(ByRef strRoot As String) As Process
        ' strRoot is ByRef so the caller still has the folder for its checks after its Using block
        ' has ended the process.
        strRoot = MakeRunFolderWithExes()
        ' Written before StartExe so the hand-over is in place when the program starts.
        ' WriteAllLines replaces any earlier file, so these four lines are the whole file, and the
        ' empty KanriNo means no project is chosen.
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "JobNo=1", "PhaseNo=15", "KanriNo="})
        Return StartExe(strRoot, "VallaFen.exe")
    End Function

    ''' <summary>021-1: started as LinkExe starts phase 15, the program shows its utility menu.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_ShowsMenu()
        ' Empty until StartMenu fills it through its ByRef parameter.
        Dim strRoot As String = ""
        Using p As Process = StartMenu(strRoot)
            Try
                ' The caption 補助機能 is the sign that the menu opened, not just the process.
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
            Finally
                ' Kill in Finally so that a failed assertion does not leave the menu on the
                ' display, where it would be found by later tests that search windows by name.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 021-7, 021-11: 各種ﾕｰｻﾞｰ設定値変更 → 電気代、消費税率の設定, new cost 31 and tax 8, OK: the user's
    ''' RunCostDB tblCost and the settings file hold the new values.
    ''' </summary>
    <Fact>
    Public Sub UserSettings_CostAndTax_WritesRunCostDbAndIni()
        Dim strRoot As String = ""
        ' Ids of the windows visible before the start. ClickButton only takes a menu window
        ' outside this list, so an older menu still on the display is never clicked.
        Dim lstBefore As List(Of Long) = WindowIds()
        Using p As Process = StartMenu(strRoot)
            Try
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
                ' A fixed wait for Mono to map the controls' X windows. Without it the search by
                ' button text may run before the buttons exist.
                Threading.Thread.Sleep(2000)
                ' The settings submenu's buttons are found the same way as the menu's, because
                ' ClickButton matches any window of the menu's X client by its text.
                ClickButton(lstBefore, "各種ﾕｰｻﾞｰ設定値変更")
                Assert.True(WaitWindow(p, "設定値変更", 20), "the user settings did not open")
                Threading.Thread.Sleep(1000)
                ClickButton(lstBefore, "電気代、消費税率の設定")
                Assert.True(WaitWindow(p, "消費税率の設定", 20), "the cost dialog did not open")
                Threading.Thread.Sleep(1000)
                ' Screen coordinates of the cost text box in the cost dialog. A triple click and
                ' ctrl+a select its old text so that typing replaces it. Moving the dialog or
                ' changing its fonts moves this point and breaks the step.
                Xdotool("mousemove 454 303 click --repeat 3 1 key ctrl+a type 31")
                ' The same steps on the tax box, which lies 93 pixels lower.
                Xdotool("mousemove 454 396 click --repeat 3 1 key ctrl+a type 8")
                ClickButton(lstBefore, "OK")
                Threading.Thread.Sleep(2000)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        ' Cost and tax are read back from the same tblCost row. The expected text has RunCost as a
        ' real (31.0) and ConsTax as a whole number.
        Assert.Equal("31.0|8", Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "SELECT RunCost, ConsTax FROM tblCost"))
        ' Only the cost key is checked in the settings file.
        Assert.Contains("sngRunCost=31", File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
    End Sub

    ''' <summary>
    ''' 021-13: シンボル表示色設定 (its previews drawn with the shape class), Y管 set to blue, OK: the user's
    ''' RunCostDB tblColorName holds Blue for B (the table 002 copies from the master at its start).
    ''' </summary>
    <Fact>
    Public Sub UserSettings_SymbolColour_WritesColorName()
        Dim strRoot As String = ""
        Dim lstBefore As List(Of Long) = WindowIds()
        Using p As Process = StartMenu(strRoot)
            Try
                ' The user database gets tblColorName from the master, done by ATTACH and CREATE
                ' TABLE AS SELECT in the way 002 would copy it. This runs after the start but
                ' before the colour dialog opens, so the dialog finds the rows it updates.
                Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "ATTACH '" & Path.Combine(strRoot, "Msta", "RunCostDB.mdb") & "' AS m; CREATE TABLE tblColorName AS SELECT * FROM m.tblColorName")
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
                Threading.Thread.Sleep(2000)
                ClickButton(lstBefore, "各種ﾕｰｻﾞｰ設定値変更")
                Assert.True(WaitWindow(p, "設定値変更", 20), "the user settings did not open")
                Threading.Thread.Sleep(1000)
                ClickButton(lstBefore, "シンボル表示色設定")
                Assert.True(WaitWindow(p, "シンボル表示色設定", 20), "the colour dialog did not open")
                Threading.Thread.Sleep(1000)
                ' Screen point of the Blue option in the Y管 row. The row is stored under Kigou B.
                Xdotool("mousemove 245 242 click 1")                                'Y管: Blue
                ClickButton(lstBefore, "OK")
                Threading.Thread.Sleep(2000)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        ' Only Y管's row (B) is checked. The other rows keep whatever the master holds.
        Assert.Equal("Blue", Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "SELECT ColorName FROM tblColorName WHERE Kigou='B'"))
    End Sub
    ''' <summary>
    ''' 021-13 on the shipped colour names (tblColorName as 002 copies it from the master): the dialog opens with Y管 and
    ''' チャンバー on Yellow and 立上り／立下り on Purple, the options those names stand for.
    ''' </summary>
    <Fact>
    Public Sub UserSettings_SymbolColour_OpensOnTheShippedNames()
        ' No exe is started here. The dialog runs inside the test process through RunDialog.
        Dim strRoot As String = MakeRunFolder()
        ' The table has to exist before RunDialog builds the dialog, because the dialog reads it
        ' as it loads.
        Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "ATTACH '" & Path.Combine(strRoot, "Msta", "RunCostDB.mdb") & "' AS m; CREATE TABLE tblColorName AS SELECT * FROM m.tblColorName")
        Dim strChecked As String = ""
        ' Button 5 of frmUserSet's cmdSyori array opens frmColorName. Cancel closes it so nothing
        ' is written back.
        RunDialog(strRoot, False, 5, Sub(f)
                                         Dim dlg As VallaFen.frmColorName = DirectCast(f, VallaFen.frmColorName)
                                         ' The first option of each of the B, C and P rows is
                                         ' read. All three True means the shipped names select
                                         ' those options.
                                         strChecked = dlg.optColorCodeB_0.Checked & "," & dlg.optColorCodeC_0.Checked & "," & dlg.optColorCodeP_0.Checked
                                         dlg.Cancel_Button.PerformClick()
                                     End Sub)
        Assert.Equal("True,True,True", strChecked)
    End Sub

    ''' <summary>Answers each message box (Yes where it asks, else OK) and keeps "caption|text" of each.</summary>
    Private Shared Function AnswerAll(ByVal lstSeen As List(Of String)) As Timer
        ' Polls every 100 ms on the UI thread, so it ticks inside any modal loop a click has
        ' started and can answer boxes that would otherwise block the test.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' ToArray takes a copy, because answering a box closes it and
                                 ' changes OpenForms while the loop runs.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     ' Mono's message box form is found by its type name. The
                                     ' DialogResult None test skips a box that was answered but is
                                     ' still visible, so each box is recorded once.
                                     If f.GetType().Name.Contains("MessageBox") AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                         ' msgbox_text is a private field of Mono's message box
                                         ' form and is read by reflection. Caption and text are
                                         ' joined with "|", so a test can match the caption with a
                                         ' prefix or the text with EndsWith or Contains.
                                         lstSeen.Add(f.Text & "|" & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                         ' A box with a Yes button gets Yes, which confirms the
                                         ' program's prompts. Any other box gets OK. Setting
                                         ' DialogResult on a modal form closes it.
                                         f.DialogResult = If(f.Controls.OfType(Of Button)().Any(Function(b) b.DialogResult = DialogResult.Yes), DialogResult.Yes, DialogResult.OK)
                                     End If
                                 Next
                             End Sub
        ' Started at once and returned, so the caller can dispose of it after its last click.
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>
    ''' In-process: opens the dialog the way its menu button does (frmUserSet's button index, or frmMain's menu index
    ''' when blnMain), waits until its Activated has loaded it, runs the user's steps on it, and returns the messages seen.
    ''' </summary>
    Private Shared Function RunDialog(ByVal strRoot As String, ByVal blnMain As Boolean, ByVal intButton As Integer, ByVal steps As Action(Of Form), Optional ByVal blnShippedIni As Boolean = False) As List(Of String)
        ' One list for the whole run. Every message box answered while the dialog was open ends up
        ' in it.
        Dim lstSeen As New List(Of String)
        OnUi(Sub()
                 PointIni(VallaFen.basFanPlanning.gIni, strRoot)
                 ' With blnShippedIni, gIni's folder fields are set from the shipped settings file
                 ' rather than the test's defaults.
                 If blnShippedIni Then
                     ' The folders as the run folder's EFanPlan_10.ini (data/EFanPlan_10.ini) gives them.
                     For Each strLine As String In File.ReadAllLines(Path.Combine(RepoRoot, "data", "EFanPlan_10.ini"))
                         ' Each line beginning "str" is split at "=". The left part names a gIni
                         ' field, set by reflection, and the right part is its value with @RUN@
                         ' replaced by the run folder. For example, a line
                         ' "strDataFolder=@RUN@\Data" with root /tmp/r gives /tmp/r\Data. Only the
                         ' text between the first and second "=" is used as the value.
                         If strLine.StartsWith("str") Then VallaFen.basFanPlanning.gIni.GetType().GetField(strLine.Split("="c)(0)).SetValue(VallaFen.basFanPlanning.gIni, strLine.Split("="c)(1).Replace("@RUN@", strRoot))
                     Next
                 End If
                 ' frmMain hosts the main-menu dialogs and frmUserSet the user-setting ones. The
                 ' CType gives both branches of If the type Form.
                 Dim host As Form = If(blnMain, CType(New VallaFen.frmMain(), Form), New VallaFen.frmUserSet())
                 host.Show()
                 ' The handler is called only after the host is shown, so the dialog it opens has
                 ' a visible owner on screen.
                 PumpUntil(Function() host.Visible, 5)
                 ' Message boxes are answered from before the click onward, including prompts the
                 ' dialog shows while it loads.
                 Dim tmrMsg As Timer = AnswerAll(lstSeen)
                 Dim tmr As New Timer With {.Interval = 300}
                 AddHandler tmr.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                              ' Matches the first visible form that is not the
                                              ' host and not a message box and has an empty Tag.
                                              ' The dialogs clear their Tag once Activated has
                                              ' loaded them, so the steps never run on a
                                              ' half-loaded dialog. CStr of Nothing is "", so a
                                              ' form with no Tag also matches.
                                              If f IsNot host AndAlso f.Visible AndAlso Not f.GetType().Name.Contains("MessageBox") AndAlso CStr(f.Tag) = "" Then
                                                  ' Stopped before the steps run, because the steps
                                                  ' may open nested forms and pump messages, and
                                                  ' another tick would then run the steps a second
                                                  ' time.
                                                  tmr.Stop()
                                                  steps(f)
                                                  Exit For
                                              End If
                                          Next
                                      End Sub
                 ' Started before the click so that it ticks inside the modal loop of the dialog
                 ' the click opens.
                 tmr.Start()
                 ' The host's cmdSyori control array is read by reflection, whatever its
                 ' visibility. It is indexed late-bound with intButton, which picks the menu entry
                 ' whose dialog opens.
                 Dim btn As Object = host.GetType().GetField("cmdSyori", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(host)(intButton)
                 ' frmMain's handler is cmdSyori_Click and frmUserSet's is cmdSyori_0_Click. The
                 ' chosen button is passed as sender, as a real click would pass it. Invoke
                 ' returns only after the dialog has closed, so the steps have run by then.
                 host.GetType().GetMethod(If(blnMain, "cmdSyori_Click", "cmdSyori_0_Click"), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(host, {btn, EventArgs.Empty})
                 ' The timers and the host are disposed here so that no polling is left running on
                 ' the UI thread for the next test.
                 tmr.Dispose()
                 tmrMsg.Dispose()
                 host.Dispose()
             End Sub)
        ' The caller can check which prompts and refusals appeared, and in what order.
        Return lstSeen
    End Function

    ''' <summary>021-12: 物件の階高設定, a floor height of 2900 and OK: the user's RunCostDB tblDuctFloorLen holds it.</summary>
    <Fact>
    Public Sub FloorHeight_WritesTheHeight()
        ' Button 4 of frmUserSet opens frmFloorLenSet.
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, False, 4, Sub(f)
                                         DirectCast(f, VallaFen.frmFloorLenSet).txtFloorLen.Text = "2900"
                                         DirectCast(f, VallaFen.frmFloorLenSet).OK_Button.PerformClick()
                                     End Sub)
        ' The height is read back from tblDuctFloorLen in the user's RunCostDB.
        Assert.Equal("2900", Sqlite(Path.Combine(strRoot, "User", "RunCostDB.mdb"), "SELECT DuctFloorLen FROM tblDuctFloorLen"))
    End Sub

    ''' <summary>021-14: 初期選択風量ノッチ, the other notch chosen and confirmed: gIni.intQ_MaxMin follows it.</summary>
    <Fact>
    Public Sub AirNotch_StoresTheChoice()
        Dim strRoot As String = MakeRunFolder()
        ' gIni is shared by every in-process test. Resetting it to 0 first means a 1 left by
        ' another test cannot make the check pass without the dialog.
        VallaFen.basFanPlanning.gIni.intQ_MaxMin = 0
        RunDialog(strRoot, False, 6, Sub(f)
                                         ' The second option, which the dialog stores as 1.
                                         DirectCast(f, VallaFen.frmQ_MaxMin).optQ_MaxMin_1.Checked = True
                                         DirectCast(f, VallaFen.frmQ_MaxMin).OK_Button.PerformClick()
                                     End Sub)
        ' Checks gIni itself, not any settings file.
        Assert.Equal(1, CInt(VallaFen.basFanPlanning.gIni.intQ_MaxMin))
    End Sub

    ''' <summary>021-15: 回復用データの保存間隔, 15 minutes confirmed: gIni.intAutoSaveInterval is 15.</summary>
    <Fact>
    Public Sub AutoSaveInterval_StoresTheMinutes()
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, False, 7, Sub(f)
                                         ' numInterval is set directly. The OK handler reads it as
                                         ' the number of minutes.
                                         DirectCast(f, VallaFen.frmAutoSaveTime).numInterval.Value = 15
                                         DirectCast(f, VallaFen.frmAutoSaveTime).OK_Button.PerformClick()
                                     End Sub)
        Assert.Equal(15, CInt(VallaFen.basFanPlanning.gIni.intAutoSaveInterval))
    End Sub

    ''' <summary>021-16: ダクト色, the second colour for each duct kind confirmed: gIni.intDuctColorMode1/2 are 2.</summary>
    <Fact>
    Public Sub DuctColour_StoresBothModes()
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, False, 8, Sub(f)
                                         ' opt1_2 and opt2_2 are the second option of each duct
                                         ' kind's group. The expected 2 for each shows the modes
                                         ' are numbered from 1.
                                         DirectCast(f, VallaFen.frmDuctColor).opt1_2.Checked = True
                                         DirectCast(f, VallaFen.frmDuctColor).opt2_2.Checked = True
                                         DirectCast(f, VallaFen.frmDuctColor).OK_Button.PerformClick()
                                     End Sub)
        ' Both modes are joined with "|" and checked in one comparison.
        Assert.Equal("2|2", VallaFen.basFanPlanning.gIni.intDuctColorMode1 & "|" & VallaFen.basFanPlanning.gIni.intDuctColorMode2)
    End Sub

    ''' <summary>021-17: 「参考資料」記載, the mark chosen and confirmed: gIni.intSankouOut is 1.</summary>
    <Fact>
    Public Sub ReferenceMark_StoresTheOption()
        Dim strRoot As String = MakeRunFolder()
        ' Reset for the same reason as intQ_MaxMin: a value left by another test would hide a
        ' dialog that stores nothing.
        VallaFen.basFanPlanning.gIni.intSankouOut = 0
        RunDialog(strRoot, False, 9, Sub(f)
                                         DirectCast(f, VallaFen.frmSankouOut).optSankouOut_1.Checked = True
                                         DirectCast(f, VallaFen.frmSankouOut).OK_Button.PerformClick()
                                     End Sub)
        Assert.Equal(1, CInt(VallaFen.basFanPlanning.gIni.intSankouOut))
    End Sub

    ''' <summary>021-18: プラン図見出し, 空質プラン図 (the fourth) confirmed: gIni.intPlanTitle is 4.</summary>
    <Fact>
    Public Sub PlanTitle_StoresTheTitleNumber()
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, False, 10, Sub(f)
                                          ' Options are numbered from 0 and titles from 1, so
                                          ' optPlanTitle_3 is title 3 + 1 = 4.
                                          DirectCast(f, VallaFen.frmPlanTitle).optPlanTitle_3.Checked = True
                                          DirectCast(f, VallaFen.frmPlanTitle).OK_Button.PerformClick()
                                      End Sub)
        Assert.Equal(4, CInt(VallaFen.basFanPlanning.gIni.intPlanTitle))
    End Sub
    ''' <summary>A timer that runs the steps once on the first shown form of type T whose Activated has run (Tag cleared).</summary>
    Private Shared Function WhenShown(Of T As Form)(ByVal steps As Action(Of T)) As Timer
        ' Same polling as RunDialog's dialog search, but by type. A nested dialog is found while
        ' its parent is still visible. It must be started before the click that opens the dialog,
        ' since that click blocks until the dialog closes.
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     ' The empty Tag means Activated has run, as in RunDialog.
                                     If TypeOf f Is T AndAlso f.Visible AndAlso CStr(f.Tag) = "" Then
                                         tmr.Stop()
                                         steps(DirectCast(f, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>
    ''' 021-9: 面積・気積の端数処理, row 2 (必要有効換気量) changed in frmAreaMathRev to 切捨て at the 3rd place, OK:
    ''' MethodDB tblMath_Method ID 2 holds Method 3, PositionS 3.
    ''' </summary>
    <Fact>
    Public Sub AreaRounding_WritesTheChangedRow()
        ' Button 1 of frmUserSet opens frmAreaMath.
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, False, 1, Sub(f)
                                         Dim dlg As VallaFen.frmAreaMath = DirectCast(f, VallaFen.frmAreaMath)
                                         ' The revise dialog's timer is armed before cmdRev opens
                                         ' it modally.
                                         Dim tmrRev As Timer = WhenShown(Of VallaFen.frmAreaMathRev)(Sub(r)
                                                                                                         ' optMethod_2, the third option, is stored as Method
                                                                                                         ' 3. The position text is stored as PositionS.
                                                                                                         r.optMethod_2.Checked = True
                                                                                                         r.txtPosition.Text = "3"
                                                                                                         r.OK_Button.PerformClick()
                                                                                                     End Sub)
                                         ' The grid row chosen here is the one cmdRev edits. Row 2
                                         ' is the row stored under ID 2.
                                         dlg.flexMathList.Row = 2
                                         dlg.cmdRev.PerformClick()
                                         ' Disposed once the revise dialog has closed, so it
                                         ' cannot fire on a later frmAreaMathRev.
                                         tmrRev.Dispose()
                                         ' Only OK on the list dialog writes the changed row to
                                         ' MethodDB.
                                         dlg.OK_Button.PerformClick()
                                     End Sub)
        ' Method and PositionS are read together as "3|3" for ID 2.
        Assert.Equal("3|3", Sqlite(Path.Combine(strRoot, "User", "MethodDB.mdb"), "SELECT Method || '|' || PositionS FROM tblMath_Method WHERE ID=2"))
    End Sub

    ''' <summary>021-8: 系統（階数）名称, row 2 renamed 中2F and OK (confirmed): FloorNameDB tblFloorName ID 2 holds it.</summary>
    <Fact>
    Public Sub FloorNames_WritesTheNewName()
        ' Button 0 of frmUserSet opens frmFloorName.
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, False, 0, Sub(f)
                                         Dim dlg As VallaFen.frmFloorName = DirectCast(f, VallaFen.frmFloorName)
                                         ' Grid cell at row 2, column 2 holds the name that is
                                         ' saved under ID 2.
                                         dlg.flexFloorName(2, 2) = "中2F"
                                         dlg.OK_Button.PerformClick()
                                     End Sub)
        Assert.Equal("中2F", Sqlite(Path.Combine(strRoot, "User", "FloorNameDB.mdb"), "SELECT FloorName FROM tblFloorName WHERE ID=2"))
    End Sub

    ''' <summary>021-8, refused: a blank name, and a name given twice among the rows 5-9 the code compares, are each refused with a message; nothing is saved.</summary>
    <Fact>
    Public Sub FloorNames_BlankOrTwice_IsRefused()
        Dim strRoot As String = MakeRunFolder()
        Dim lstSeen As List(Of String) = RunDialog(strRoot, False, 0, Sub(f)
                                                                          Dim dlg As VallaFen.frmFloorName = DirectCast(f, VallaFen.frmFloorName)
                                                                          ' A blank name makes the first OK show the blank
                                                                          ' message; AnswerAll closes it and the dialog stays
                                                                          ' open.
                                                                          dlg.flexFloorName(2, 2) = ""
                                                                          dlg.OK_Button.PerformClick()
                                                                          ' Restores row 2 so that the second OK fails only on
                                                                          ' the duplicate.
                                                                          dlg.flexFloorName(2, 2) = "2F"
                                                                          ' Copies row 5's name into row 6, inside the 5-9
                                                                          ' range the dialog compares, so the two rows clash.
                                                                          dlg.flexFloorName(6, 2) = CStr(dlg.flexFloorName(5, 2))
                                                                          dlg.OK_Button.PerformClick()
                                                                          ' The dialog is closed without a successful OK, so
                                                                          ' nothing should be saved.
                                                                          dlg.Close()
                                                                      End Sub)
        ' Each refusal is matched by its text in the answered boxes.
        Assert.Contains(lstSeen, Function(s) s.Contains("ブランクは設定できません"))
        Assert.Contains(lstSeen, Function(s) s.Contains("重複しています"))
        ' IDs 2 and 6 must still hold their original names, 2F and B1F.
        Assert.Equal("2F|B1F", Sqlite(Path.Combine(strRoot, "User", "FloorNameDB.mdb"), "SELECT group_concat(FloorName, '|') FROM tblFloorName WHERE ID IN (2, 6) ORDER BY ID"))
    End Sub
    ''' <summary>021-10: ダクト長の余裕率, the first duct row set to 1m単位切上げ with 0.8 m added, OK: MethodDB tblDuct_Method holds both for it.</summary>
    <Fact>
    Public Sub DuctMargin_WritesTheRow()
        ' Button 2 of frmUserSet opens frmDuctLenSet.
        Dim strRoot As String = MakeRunFolder()
        Dim strKey As String = ""
        RunDialog(strRoot, False, 2, Sub(f)
                                         Dim dlg As VallaFen.frmDuctLenSet = DirectCast(f, VallaFen.frmDuctLenSet)
                                         ' Before editing, the first row's kind (column 5,
                                         ' trimmed) and code (column 1) are recorded. They are the
                                         ' key of that row in tblDuct_Method.
                                         strKey = Trim(CStr(dlg.flexDuctLenList(1, 5))) & "|" & CInt(dlg.flexDuctLenList(1, 1))
                                         ' The method is set by its display text. The check below
                                         ' expects it stored as Method 2.
                                         dlg.flexDuctLenList(1, 2) = "1m単位切上げ"
                                         dlg.flexDuctLenList(1, 3) = "0.8"
                                         dlg.OK_Button.PerformClick()
                                     End Sub)
        Dim strKeys() As String = strKey.Split("|"c)
        ' round(AddLen, 2) makes a stored single-precision 0.8 compare as 0.8 and not as its
        ' longer decimal form.
        Assert.Equal("2|0.8", Sqlite(Path.Combine(strRoot, "User", "MethodDB.mdb"), "SELECT Method || '|' || round(AddLen, 2) FROM tblDuct_Method WHERE Syu='" & strKeys(0) & "' AND Code=" & strKeys(1)))
    End Sub

    ''' <summary>
    ''' 021-2: 会社名登録, after the main program's first start has upgraded the user's KaisyaDB: code 201 with a company
    ''' name and a plan name, 登録 confirmed: tblKaisyaNew holds the row.
    ''' </summary>
    <Fact>
    Public Sub CompanyNames_RegistersTheCompany()
        ' This first half runs the main program in process, not VallaFen, to bring the user's
        ' KaisyaDB up to the form that has tblKaisyaNew.
        Dim strRoot As String = MakeRunFolder()
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 ' With an empty KanriNo, no project is open while the page is processed.
                 EFanPlan.basFanPlanning.L_W.KanriNo = ""
                 Using f As New EFanPlan.frmMain()
                     f.txtSyoki_0.Text = "試験設備"
                     f.txtSyoki_1.Text = "田中"
                     ' Runs the first-start page processing with the two field values set just
                     ' above.
                     f.ProcessPageOutSyoki()
                 End Using
             End Sub)
        ' Menu button 0 of frmMain opens frmKaisya.
        Dim lstSeen As List(Of String) = RunDialog(strRoot, True, 0, Sub(f)
                                        ' D_In is the form's array of input boxes, read by
                                        ' reflection whatever its visibility.
                                        Dim d_in As TextBox() = DirectCast(f.GetType().GetField("D_In", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(f), TextBox())
                                        ' Box 0 takes the code, box 1 the plan name (PlanName_0)
                                        ' and box 6 the company name (NAME_0), as the final check
                                        ' reads them.
                                        d_in(0).Text = "201"
                                        d_in(1).Text = "新規設備"
                                        d_in(6).Text = "新規設備株式会社"
                                        ' cmdRegist asks for confirmation. AnswerAll answers Yes,
                                        ' and that is the box recorded.
                                        DirectCast(f, VallaFen.frmKaisya).cmdRegist.PerformClick()
                                        DirectCast(f, VallaFen.frmKaisya).Close()
                                    End Sub)
        ' Exactly one box must appear: the confirm prompt, with the program name as caption. Any
        ' extra refusal would fail here.
        Assert.Equal({"VallaFen|登録してよろしいですか？"}, lstSeen.ToArray())
        Assert.Equal("新規設備株式会社|新規設備", Sqlite(Path.Combine(strRoot, "User", "KaisyaDB.mdb"), "SELECT NAME_0 || '|' || PlanName_0 FROM tblKaisyaNew WHERE Code='201'"))
    End Sub
    ''' <summary>
    ''' A timer that picks strFolder in the next folder dialog and presses its OK (Mono's tree does not open at a /tmp
    ''' path by itself, so the pick is set on the dialog as the tree sets it).
    ''' </summary>
    Private Shared Function PickFolder(ByVal strFolder As String) As Timer
        ' Polls for the next visible form that holds Mono's folder tree and stops after it has
        ' answered one.
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     ' The whole control tree of every open form is searched, so
                                     ' the tree is found at any depth.
                                     Dim tv As TreeView = FindAllIn(w).OfType(Of TreeView)().FirstOrDefault()
                                     If w.Visible AndAlso tv IsNot Nothing AndAlso tv.GetType().Name = "FolderBrowserTreeView" Then
                                         tmr.Stop()
                                         ' The tree keeps its FolderBrowserDialog in a private
                                         ' field, found by the field's type rather than its name.
                                         Dim fd As Object = tv.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).First(Function(fi) fi.FieldType Is GetType(FolderBrowserDialog)).GetValue(tv)
                                         ' Sets the dialog's private selectedPath in the way the
                                         ' tree sets it when a node is picked. This lets the pick
                                         ' work for a folder the tree does not open at by itself.
                                         GetType(FolderBrowserDialog).GetField("selectedPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(fd, strFolder)
                                         ' The OK button is found by its text with any mnemonic
                                         ' "&" removed.
                                         FindAllIn(w).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>
    ''' Depth-first: each child comes before its own children. The control passed in is not part of
    ''' the list.
    ''' </summary>
    Private Shared Function FindAllIn(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each child As Control In c.Controls
            lst.Add(child)
            lst.AddRange(FindAllIn(child))
        Next
        Return lst
    End Function

    ''' <summary>
    ''' 021-6: 環境設定, a new data folder and a PQ folder picked with their browse buttons, OK (both prompts
    ''' confirmed): gIni holds them, the PQ one with the JpgPQ folder the program made inside it.
    ''' </summary>
    <Fact>
    Public Sub Environment_StoresThePickedFolders()
        Dim strRoot As String = MakeRunFolder()
        ' Both folders must exist before they are picked, because the picker only sets the path
        ' and never creates it.
        Directory.CreateDirectory(Path.Combine(strRoot, "Data2"))
        Directory.CreateDirectory(Path.Combine(strRoot, "PQ2"))
        RunDialog(strRoot, True, 3, Sub(f)
                                        Dim dlg As VallaFen.frmOption = DirectCast(f, VallaFen.frmOption)
                                        ' One timer per browse button, each disposed after its
                                        ' click returns, so the first cannot answer the second
                                        ' dialog.
                                        Dim tmr As Timer = PickFolder(Path.Combine(strRoot, "Data2"))
                                        dlg.cmdData.PerformClick()
                                        tmr.Dispose()
                                        tmr = PickFolder(Path.Combine(strRoot, "PQ2"))
                                        dlg.cmdPQ.PerformClick()
                                        tmr.Dispose()
                                        ' OK brings up the program's prompts. AnswerAll confirms
                                        ' them with Yes, including the offer to make JpgPQ.
                                        dlg.cmdOK.PerformClick()
                                    End Sub)
        Assert.Equal(Path.Combine(strRoot, "Data2"), CStr(VallaFen.basFanPlanning.gIni.strDataFolder))
        ' The program joins JpgPQ with a backslash. Replacing "\" with "/" compares it with the
        ' Linux path Path.Combine builds.
        Assert.Equal(Path.Combine(strRoot, "PQ2", "JpgPQ"), CStr(VallaFen.basFanPlanning.gIni.strPicPQFolder).Replace("\", "/"))
        Assert.True(Directory.Exists(Path.Combine(strRoot, "PQ2", "JpgPQ")), "no JpgPQ folder made")
    End Sub
    ''' <summary>
    ''' 021-6 on the shipped settings: 環境設定 and OK (confirmed) keep the PQ folder <run>\JpgPQ as it is, without offering
    ''' to make a JpgPQ folder inside it (the dialog takes the last "\" part of the folder as its name). Under the run's fonts
    ''' the dialog, cut to Height 490 by its code, still holds its OK button.
    ''' </summary>
    <Fact>
    Public Sub Environment_ShippedSettings_KeepThePQFolder()
        Dim strRoot As String = MakeRunFolder()
        Dim blnFits As Boolean
        ' The final True loads the shipped settings file, so the PQ folder starts as <run>\JpgPQ.
        Dim lstSeen As List(Of String) = RunDialog(strRoot, True, 3, Sub(f)
                                                                         Dim dlg As VallaFen.frmOption = DirectCast(f, VallaFen.frmOption)
                                                                         ' Measured before OK, while the dialog still has the
                                                                         ' height its code gave it.
                                                                         blnFits = dlg.cmdOK.Bottom <= dlg.ClientSize.Height
                                                                         dlg.cmdOK.PerformClick()
                                                                     End Sub, True)
        Assert.True(blnFits, "OK lies below the dialog's edge")
        ' One box only: the confirmation of OK. A second box would be the offer to make a JpgPQ
        ' folder inside JpgPQ.
        Assert.Equal(1, lstSeen.Count)
        ' The shipped value comes back unchanged, with its backslash.
        Assert.Equal(strRoot & "\JpgPQ", CStr(VallaFen.basFanPlanning.gIni.strPicPQFolder))
        Assert.False(Directory.Exists(Path.Combine(strRoot, "JpgPQ", "JpgPQ")), "a JpgPQ folder was made in JpgPQ")
    End Sub

    ''' <summary>The ids of the shown windows on the display.</summary>
    Private Shared Function WindowIds() As List(Of Long)
        ' Searching names with the pattern "." finds every visible named window. xdotool prints
        ' one id per line, and blank lines are dropped before parsing.
        Return Xdotool("search --onlyvisible --name .").Split(ChrW(10)).Where(Function(l) l.Trim() <> "").Select(Function(l) CLng(l.Trim())).ToList()
    End Function

    ''' <summary>
    ''' Waits for the menu window that was not there before (lstBefore) and clicks its button whose text is strText.
    ''' Mono's windows carry no pid and each control is an X window named by its text, so the button is taken among
    ''' the windows of the menu's X client (the same id base).
    ''' </summary>
    Private Shared Function ClickButton(ByVal lstBefore As List(Of Long), ByVal strText As String) As Boolean
        ' Polls for up to 60 seconds, so callers can click right after starting the exe without
        ' waiting for the window first.
        Dim dtEnd As Date = Now.AddSeconds(60)
        Do
            ' The menu is the first window not seen before whose name contains 補助機能. The result is
            ' 0 while it is missing.
            Dim lngMenu As Long = WindowIds().Except(lstBefore).FirstOrDefault(Function(id) Xdotool("getwindowname " & id).Contains("補助機能"))
            If lngMenu <> 0 Then
                ' Gives Mono time to map the menu's control windows once the menu has appeared.
                Threading.Thread.Sleep(1500)
                For Each id As Long In WindowIds()
                    ' The mask keeps the high bits of the X id that a client's windows share. For
                    ' example, a menu 0x04A00012 and a button 0x04A0031F both mask to 0x04A00000.
                    ' The button text must match exactly after Trim.
                    If (id And &HFFE00000L) = (lngMenu And &HFFE00000L) AndAlso Xdotool("getwindowname " & id).Trim() = strText Then
                        ' Clicks 10,8 inside the button's own window, away from its edge.
                        Xdotool("mousemove --window " & id & " 10 8 click 1")
                        Return True
                    End If
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        ' False when no such button appeared within 60 seconds.
        Return False
    End Function

    ''' <summary>The ids of the processes that run strExe with the run folder as their folder (started by the program, not the test).</summary>
    Private Shared Function ProcessesOf(ByVal strRoot As String, ByVal strExe As String) As List(Of Integer)
        ' Every numeric entry in /proc is a process id.
        Dim lst As New List(Of Integer)
        For Each strDir As String In Directory.GetDirectories("/proc")
            Dim intPid As Integer
            If Integer.TryParse(Path.GetFileName(strDir), intPid) Then
                Try
                    ' cmdline holds NUL-separated arguments. Any argument whose file name equals
                    ' strExe counts, so a process started as "mono <path>/X.exe" matches. The
                    ' match is case-sensitive.
                    If File.ReadAllText(Path.Combine(strDir, "cmdline")).Split(ChrW(0)).Any(Function(a) Path.GetFileName(a) = strExe) AndAlso
                       ReadLink(Path.Combine(strDir, "cwd")) = strRoot Then lst.Add(intPid)
                Catch
                End Try
            End If
        Next
        Return lst
    End Function

    Private Shared Function ReadLink(ByVal strLink As String) As String
        ' The path is quoted because run folders may hold spaces.
        Dim psi As New ProcessStartInfo("readlink", """" & strLink & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            ' Output is read to its end before WaitForExit, so readlink cannot block on a full
            ' pipe.
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            ' Trimmed to remove the newline. The result is empty if readlink printed nothing.
            Return strOut.Trim()
        End Using
    End Function

    ''' <summary>Waits until strExe runs from the run folder, then ends it (the test's clean-up); False if it never ran.</summary>
    Private Shared Function SawAndEnd(ByVal strRoot As String, ByVal strExe As String) As Boolean
        ' Polls every 500 ms for up to 60 seconds.
        Dim dtEnd As Date = Now.AddSeconds(60)
        Dim lst As List(Of Integer)
        Do
            lst = ProcessesOf(strRoot, strExe)
            If lst.Count > 0 Then Exit Do
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        For Each intPid As Integer In lst
            Try
                ' A process that has already ended throws here. The error is ignored because the
                ' only aim is that none is left running.
                Process.GetProcessById(intPid).Kill()
            Catch
            End Try
        Next
        ' True if at least one matching process was seen, whether or not the kill succeeded.
        Return lst.Count > 0
    End Function

    ''' <summary>021-21: ｼｽﾃﾑｱｯﾌﾟﾃﾞｰﾄ starts the updater EFanPlanUp00.EXE (025) and the menu closes.</summary>
    <Fact>
    Public Sub Update_StartsTheUpdaterAndCloses()
        Dim strRoot As String = ""
        Dim lstBefore As List(Of Long) = WindowIds()
        Using p As Process = StartMenu(strRoot)
            Try
                ' No WaitWindow first: ClickButton's own polling waits for the menu.
                Assert.True(ClickButton(lstBefore, "ｼｽﾃﾑｱｯﾌﾟﾃﾞｰﾄ"))
                ' The menu has to end by itself after starting the updater.
                Assert.True(p.WaitForExit(30000), "the menu did not close")
                ' The updater's name is matched with its upper-case .EXE, as the menu starts it.
                Assert.True(SawAndEnd(strRoot, "EFanPlanUp00.EXE"), "the updater did not start")
            Finally
                ' Waits after the kill so the process is gone before the run folder is reused or
                ' removed.
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 021-28: 閉じる goes back to the main program: EFanPlan.exe is started with JobNo and PhaseNo 1 and the menu closes.
    ''' The fixed 960×720 menu holds 閉じる only with the Japanese UI font of its design (IPAGothic for Mono's default
    ''' family, data/fonts.conf as start.sh sets it); the wider default font puts it outside the window.
    ''' </summary>
    <Fact>
    Public Sub Back_StartsTheMainProgramAtPhase1()
        ' The exe is started here by hand rather than through StartMenu, so that FONTCONFIG_FILE
        ' can be set for the Japanese UI font.
        Dim strRoot As String = MakeRunFolderWithExes()
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "JobNo=1", "PhaseNo=15", "KanriNo="})
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(strRoot, "VallaFen.exe") & """")
        psi.UseShellExecute = False
        psi.WorkingDirectory = strRoot
        ' MONO_IOMAP=all lets Mono resolve the program's backslash and case-differing paths on
        ' Linux.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_WINFORMS_XIM_STYLE") = "disabled"
        ' With this font file the fixed-size menu still holds 閉じる. Without it the button falls
        ' outside the window and can never be clicked.
        psi.EnvironmentVariables("FONTCONFIG_FILE") = Path.Combine(RepoRoot, "data", "fonts.conf")
        Dim lstBefore As List(Of Long) = WindowIds()
        Using p As Process = Process.Start(psi)
            Try
                Assert.True(ClickButton(lstBefore, "閉じる"))
                Assert.True(p.WaitForExit(30000), "the menu did not close")
                Dim dtEnd As Date = Now.AddSeconds(30)
                Dim strArgs As String = ""
                ' Polls up to 30 seconds, every 300 ms, for the main program to appear with its
                ' arguments.
                Do While strArgs = "" AndAlso Now < dtEnd
                    For Each intPid As Integer In ProcessesOf(strRoot, "EFanPlan.exe")
                        ' Skips the arguments up to and including EFanPlan.exe's path and joins
                        ' the rest. For example, "mono /r/EFanPlan.exe 1 1" gives "1 1".
                        strArgs = String.Join(" ", File.ReadAllText("/proc/" & intPid & "/cmdline").Split(ChrW(0)).SkipWhile(Function(a) Path.GetFileName(a) <> "EFanPlan.exe").Skip(1)).Trim()
                    Next
                    Threading.Thread.Sleep(300)
                Loop
                ' The main program is ended so it does not outlive the test.
                SawAndEnd(strRoot, "EFanPlan.exe")
                ' A job number, then PhaseNo 1.
                Assert.Matches("^\d+ 1$", strArgs)
                Assert.Contains("PhaseNo=1", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub

    ''' <summary>021-29: closing the window asks to confirm; Yes writes the window's place into EFanPlan_10.ini and ends the program.</summary>
    <Fact>
    Public Sub Close_ConfirmedWritesTheIni()
        Dim strRoot As String = ""
        Using p As Process = StartMenu(strRoot)
            Try
                Assert.True(WaitWindow(p, "補助機能"), "the utility menu did not open")
                Threading.Thread.Sleep(1500)
                Dim dtEnd As Date = Now.AddSeconds(30)
                Dim strAsk As String = ""
                ' Close requests are repeated until the confirm box shows, because the first may
                ' come before the window handles it.
                Do While strAsk = "" AndAlso Now < dtEnd
                    CloseWindow(p)
                    Threading.Thread.Sleep(1500)
                    For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                        ' The confirm box is found among the process's windows by its exact
                        ' caption.
                        If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Trim() = "V-upⅢ いい換気プラン" Then strAsk = strId.Trim()
                    Next
                Loop
                Assert.True(strAsk <> "", "no confirm box")
                Xdotool("windowactivate --sync " & strAsk)
                ' The key sequence answers the box. The program ending and the ini gaining
                ' lngWidth show it was taken as Yes.
                Xdotool("key --clearmodifiers Tab space")
                Assert.True(p.WaitForExit(20000), "the program did not end")
                ' lngWidth is one of the window-place keys that closing writes.
                Assert.Contains("lngWidth=", File.ReadAllText(Path.Combine(strRoot, "EFanPlan_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub

    ''' <summary>021-3: 見積表紙登録 writes SUB07.DAT (UTIL, empty, PlanNo) and starts EFanPlanSub07.exe (017), which reads it.</summary>
    <Fact>
    Public Sub EstimateCover_HandsOverToSub07()
        Dim strRoot As String = ""
        Dim lstBefore As List(Of Long) = WindowIds()
        Using p As Process = StartMenu(strRoot)
            Try
                Assert.True(ClickButton(lstBefore, "見積表紙登録"))
                ' The exe is seen and ended before the hand-over is read, so the check sees the
                ' file as the menu wrote it.
                Assert.True(SawAndEnd(strRoot, "EFanPlanSub07.exe"), "EFanPlanSub07.exe did not start")
                ' The first three lines are UTIL, an empty line and 0. The plan number is 0
                ' because no project was chosen.
                Assert.Equal({"UTIL", "", "0"}, File.ReadAllLines(Path.Combine(strRoot, "User", "SUB07.DAT")).Take(3).ToArray())
            Finally
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' 021-4: 換気計算書印刷設定, pattern 2 with a company name, 登録: User\MstKanki_E.DAT starts with the pattern and the
    ''' name; a name longer than 20 kanji is refused first.
    ''' </summary>
    <Fact>
    Public Sub SheetSettings_RegistersPatternAndCompany()
        Dim strRoot As String = MakeRunFolder()
        ' Menu button 2 of frmMain opens frmKankiSheet.
        Dim lstSeen As List(Of String) = RunDialog(strRoot, True, 2, Sub(f)
                                                                         Dim dlg As VallaFen.frmKankiSheet = DirectCast(f, VallaFen.frmKankiSheet)
                                                                         ' Index 1 is pattern 2.
                                                                         dlg.cboPtn.SelectedIndex = 1
                                                                         ' Twenty-one kanji, one over the limit, so the first
                                                                         ' 登録 is refused and the dialog stays open.
                                                                         dlg.txtKaisya_0.Text = New String("換"c, 21)
                                                                         dlg.cmdRegist.PerformClick()
                                                                         dlg.txtKaisya_0.Text = "試験設備工業"
                                                                         ' The second try registers. Its confirm prompt, if
                                                                         ' any, is answered by AnswerAll.
                                                                         dlg.cmdRegist.PerformClick()
                                                                     End Sub)
        Assert.Contains(lstSeen, Function(s) s.EndsWith("会社名は漢字20文字以内にして下さい。"))
        ' The first line is the pattern number zero-padded to six digits. The second is 0001
        ' followed by the company name.
        Assert.Equal({"000002", "0001試験設備工業"}, File.ReadAllLines(Path.Combine(strRoot, "User", "MstKanki_E.DAT")).Take(2).ToArray())
    End Sub

    ''' <summary>021-5: 注記パターン登録 from the sheet settings, a first note line for pattern 2, OK, then 登録: the file holds it as line 0201.</summary>
    <Fact>
    Public Sub NotePattern_EditedNoteIsRegistered()
        Dim strRoot As String = MakeRunFolder()
        RunDialog(strRoot, True, 2, Sub(f)
                                        Dim dlg As VallaFen.frmKankiSheet = DirectCast(f, VallaFen.frmKankiSheet)
                                        dlg.cboPtn.SelectedIndex = 1
                                        ' The note editor's timer is armed before cmdEdit opens it
                                        ' modally.
                                        Dim tmrEdit As Timer = WhenShown(Of VallaFen.frmKankiSheetEdit)(Sub(d)
                                                                                                            d.txtBikou_0.Text = "換気経路を確保すること"
                                                                                                            d.OK_Button.PerformClick()
                                                                                                        End Sub)
                                        dlg.cmdEdit.PerformClick()
                                        tmrEdit.Dispose()
                                        ' Only 登録 writes the file. OK in the editor alone would
                                        ' leave the note out of it.
                                        dlg.cmdRegist.PerformClick()
                                    End Sub)
        Assert.Contains("0201換気経路を確保すること", File.ReadAllLines(Path.Combine(strRoot, "User", "MstKanki_E.DAT")))
    End Sub
    ''' <summary>021-27: プラン図用コメント登録, 追加 with a comment and a note, OK: the user's PlanComment.mdb tblPlanComment holds the row.</summary>
    <Fact>
    Public Sub PlanComments_AddsTheComment()
        Dim strRoot As String = MakeRunFolder()
        ' Menu button 11 of frmMain opens frmPlanComment.
        RunDialog(strRoot, True, 11, Sub(f)
                                         Dim dlg As VallaFen.frmPlanComment = DirectCast(f, VallaFen.frmPlanComment)
                                         Dim tmrEdit As Timer = WhenShown(Of VallaFen.frmCommentEdit)(Sub(d)
                                                                                                         d.txtComment.Text = "北側に換気扇"
                                                                                                         d.txtBikou.Text = "試験"
                                                                                                         d.OK_Button.PerformClick()
                                                                                                     End Sub)
                                         ' 追加 opens frmCommentEdit, answered by the timer above.
                                         ' OK then saves the list.
                                         dlg.cmdAdd.PerformClick()
                                         tmrEdit.Dispose()
                                         dlg.OK_Button.PerformClick()
                                     End Sub)
        ' Every row is read and split on line feeds, so other rows in the table do not matter.
        Assert.Contains("北側に換気扇|試験", Sqlite(Path.Combine(strRoot, "User", "PlanComment.mdb"), "SELECT PlanComment || '|' || Note_0 FROM tblPlanComment").Split(ChrW(10)))
    End Sub
    ''' <summary>
    ''' 021-24: 物件データ入出力, export: with no project ticked, then with no password, it refuses with a message; P0001
    ''' ticked, a password and an output folder picked, 開始 writes P0001.VDS3 there, a zip holding the project database.
    ''' </summary>
    <Fact>
    Public Sub DataExport_WritesTheArchive()
        Dim strRoot As String = MakeRunFolder()
        ' The project folder alone is not enough. The export list is filled from tblKenmei, so the
        ' project also gets a row there.
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "出力件名")
        Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "INSERT INTO tblKenmei (KanriNo, Kenmei, EditDate) VALUES ('P0001','出力件名','2025/01/01');")
        Directory.CreateDirectory(Path.Combine(strRoot, "Out"))
        ' Menu button 8 of frmMain opens frmDataCopy.
        Dim lstSeen As List(Of String) = RunDialog(strRoot, True, 8, Sub(f)
                                                                         Dim dlg As VallaFen.frmDataCopy = DirectCast(f, VallaFen.frmDataCopy)
                                                                         ' Waits for the list to load. Row 0 is the header,
                                                                         ' so more than one row means at least one project.
                                                                         PumpUntil(Function() dlg.flexBukken.Rows.Count > 1, 10)
                                                                         dlg.txtPWD.Text = ""
                                                                         ' With nothing ticked and no password, this first 開始
                                                                         ' must be refused for the missing project.
                                                                         dlg.cmdStart.PerformClick()
                                                                         ' Finds the first data row with any cell equal to
                                                                         ' P0001. Appending "" turns an empty cell into ""
                                                                         ' before Trim.
                                                                         Dim r As Integer = Enumerable.Range(1, dlg.flexBukken.Rows.Count - 1).First(Function(i) Enumerable.Range(0, dlg.flexBukken.Cols.Count).Any(Function(c) Trim(CStr(dlg.flexBukken.Item(i, c) & "")) = "P0001"))
                                                                         ' Column 1 is the tick box.
                                                                         dlg.flexBukken.Item(r, 1) = True
                                                                         ' Ticked but still with no password, so this second
                                                                         ' 開始 must be refused for the password.
                                                                         dlg.cmdStart.PerformClick()
                                                                         dlg.txtPWD.Text = "abc123"
                                                                         ' The output folder dialog is answered by
                                                                         ' PickFolder. The folder was made beforehand.
                                                                         Dim tmr As Timer = PickFolder(Path.Combine(strRoot, "Out"))
                                                                         dlg.cmdStart.PerformClick()
                                                                         tmr.Dispose()
                                                                         dlg.Close()
                                                                     End Sub)
        Assert.Contains(lstSeen, Function(s) s.EndsWith("出力する物件が１件も選択されていません。"))
        Assert.Contains(lstSeen, Function(s) s.EndsWith("出力パスワードが設定されていません。"))
        Dim strOut As String = Path.Combine(strRoot, "Out", "P0001.VDS3")
        Assert.True(File.Exists(strOut), "no archive written: " & String.Join(";", lstSeen))
        ' A zip reader can list the entry names even when it cannot read their data.
        Using z As New IO.Compression.ZipArchive(File.OpenRead(strOut))
            Assert.Contains(z.Entries, Function(en) en.FullName.EndsWith("EFanPlan.mdb"))
        End Using
    End Sub
    ''' <summary>
    ''' 021-25: 物件データ入出力, import: the 入力 option, an exchange file P0007.VDS3 picked in the file dialog and its
    ''' password given: the project is unpacked into Data\P0007.
    ''' </summary>
    <Fact>
    Public Sub DataImport_UnpacksTheProject()
        Dim strRoot As String = MakeRunFolder()
        Directory.CreateDirectory(Path.Combine(strRoot, "Out"))
        Dim strFile As String = Path.Combine(strRoot, "Out", "P0007.VDS3")
        ' The exchange file is built by hand as a single-entry zip holding the master's original
        ' project database.
        Using z As New IO.Compression.ZipArchive(File.Create(strFile), IO.Compression.ZipArchiveMode.Create)
            Using s As Stream = z.CreateEntry("EFanPlan.mdb").Open()
                Dim b() As Byte = File.ReadAllBytes(Path.Combine(strRoot, "Msta", "EFanPlanOriginal.mdb"))
                s.Write(b, 0, b.Length)
            End Using
        End Using
        RunDialog(strRoot, True, 8, Sub(f)
                                        Dim dlg As VallaFen.frmDataCopy = DirectCast(f, VallaFen.frmDataCopy)
                                        Dim tmr As New Timer With {.Interval = 300}
                                        AddHandler tmr.Tick, Sub()
                                                                 For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                                     If w Is dlg OrElse Not w.Visible Then Continue For
                                                                     ' Mono's open-file dialog is recognised by its
                                                                     ' editable combo box and an Open button.
                                                                     Dim cbo As ComboBox = FindAllIn(w).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                                     Dim btns As List(Of Button) = FindAllIn(w).OfType(Of Button)().ToList()
                                                                     If cbo IsNot Nothing AndAlso btns.Any(Function(b) b.Text.Replace("&", "") = "Open") Then
                                                                         ' The full path goes into the combo box before Open,
                                                                         ' so no folder navigation is needed.
                                                                         cbo.Text = strFile
                                                                         btns.First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                                                     ElseIf w.Text = "パスワード入力" Then
                                                                         tmr.Stop()
                                                                         FindAllIn(w).OfType(Of TextBox)().First().Text = "abc123"
                                                                         btns.First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                                     End If
                                                                 Next
                                                             End Sub
                                        tmr.Start()
                                        ' Checking the 入力 option begins the import at once: file
                                        ' dialog, then password. No start button is clicked.
                                        dlg.optSyori_1.Checked = True
                                        tmr.Dispose()
                                        dlg.Close()
                                    End Sub)
        ' The project lands in Data under the exchange file's base name.
        Assert.True(File.Exists(Path.Combine(strRoot, "Data", "P0007", "EFanPlan.mdb")), "the project was not unpacked")
    End Sub
    ''' <summary>
    ''' 021-23: 物件情報集計データ出力 (eco mode), with nothing chosen it refuses; all chosen and saved as Bukken.csv in
    ''' the save dialog, it writes one line per project, each starting with its field list.
    ''' </summary>
    <Fact>
    Public Sub ProjectSummary_WritesALinePerProject()
        Dim strRoot As String = MakeRunFolder()
        For Each strNo As String In {"P0001", "P0002"}
            StandInRulesTests.MakeProject(strRoot, "Data", strNo, "集計" & strNo)
            Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "INSERT INTO tblKenmei (KanriNo, Kenmei, EditDate) VALUES ('" & strNo & "','集計" & strNo & "','2025/01/01');")
        Next
        Dim strOut As String = Path.Combine(strRoot, "Tmp", "Bukken.csv")
        ' Set before the dialog is built, because frmReport reads eco mode as it loads.
        VallaFen.basFanPlanning.gIni.intEcoMode = 1
        ' Menu button 7 of frmMain opens frmReport.
        Dim lstSeen As List(Of String) = RunDialog(strRoot, True, 7, Sub(f)
                                                                         Dim dlg As VallaFen.frmReport = DirectCast(f, VallaFen.frmReport)
                                                                         ' cmdSelect_1 leaves nothing chosen, so the
                                                                         ' following cmdOut_0 must be refused.
                                                                         dlg.cmdSelect_1.PerformClick()
                                                                         dlg.cmdOut_0.PerformClick()
                                                                         ' cmdSelect_0 chooses every item for the real
                                                                         ' output.
                                                                         dlg.cmdSelect_0.PerformClick()
                                                                         Dim tmr As New Timer With {.Interval = 300}
                                                                         AddHandler tmr.Tick, Sub()
                                                                                                  For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                                                                      Dim cbo As ComboBox = FindAllIn(w).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                                                                      ' The save dialog is the visible form, other than
                                                                                                      ' the report dialog, that has an editable combo box.
                                                                                                      If w IsNot dlg AndAlso w.Visible AndAlso cbo IsNot Nothing Then
                                                                                                          tmr.Stop()
                                                                                                          cbo.Text = strOut
                                                                                                          FindAllIn(w).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                                                                                      End If
                                                                                                  Next
                                                                                              End Sub
                                                                         tmr.Start()
                                                                         dlg.cmdOut_0.PerformClick()
                                                                         tmr.Dispose()
                                                                         dlg.Close()
                                                                     End Sub)
        Assert.Contains(lstSeen, Function(s) s.EndsWith("出力するデータが指定されていません。"))
        Assert.True(File.Exists(strOut), "no file written: " & String.Join(";", lstSeen))
        ' The file is read as Shift_JIS. Blank lines are dropped before counting.
        Dim strLines() As String = File.ReadAllLines(strOut, Text.Encoding.GetEncoding("Shift_JIS")).Where(Function(l) l.Trim() <> "").ToArray()
        ' One line each for P0001 and P0002. A project written twice would give 3.
        Assert.Equal(2, strLines.Count(Function(l) l.Contains("P0001") OrElse l.Contains("P0002")))
    End Sub
    ''' <summary>
    ''' 021-22: 件名管理表出力, the whole period in edit-date order (frmSelect, F1) saved as Kanri.csv: a header line, then
    ''' the older project before the newer one; the chosen columns are kept in KanriOutSetting.DAT.
    ''' </summary>
    <Fact>
    Public Sub ManagementList_WritesProjectsInDateOrder()
        Dim strRoot As String = MakeRunFolder()
        ' P0001 has the later date and P0002 the earlier one, so the date order is the reverse of
        ' the number order.
        For Each pair As String() In {({"P0001", "2025/03/01"}), ({"P0002", "2025/01/01"})}
            StandInRulesTests.MakeProject(strRoot, "Data", pair(0), "管理" & pair(0), pair(1))
            Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "INSERT INTO tblKenmei (KanriNo, Kenmei, EditDate) VALUES ('" & pair(0) & "','管理" & pair(0) & "','" & pair(1) & "');")
        Next
        Dim strOut As String = Path.Combine(strRoot, "Tmp", "Kanri.csv")
        RunDialog(strRoot, True, 6, Sub(f)
                                        Dim dlg As VallaFen.frmKanri = DirectCast(f, VallaFen.frmKanri)
                                        ' frmSelect shows when output starts. optOrder_1 picks
                                        ' edit-date order and F1 confirms it.
                                        Dim tmrSel As Timer = WhenShown(Of VallaFen.frmSelect)(Sub(s)
                                                                                                   s.optOrder_1.Checked = True
                                                                                                   s.cmdF01.PerformClick()
                                                                                               End Sub)
                                        Dim tmr As New Timer With {.Interval = 300}
                                        AddHandler tmr.Tick, Sub()
                                                                 For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                                     Dim cbo As ComboBox = FindAllIn(w).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                                     ' The save dialog is told apart from frmSelect by
                                                                     ' its Save button.
                                                                     If w IsNot dlg AndAlso w.Visible AndAlso cbo IsNot Nothing AndAlso FindAllIn(w).OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Save") Then
                                                                         tmr.Stop()
                                                                         cbo.Text = strOut
                                                                         FindAllIn(w).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                                                     End If
                                                                 Next
                                                             End Sub
                                        tmr.Start()
                                        dlg.cmdOut.PerformClick()
                                        tmr.Dispose()
                                        ' The selection timer is disposed only here, because
                                        ' frmSelect opens during the same click as the save
                                        ' dialog.
                                        tmrSel.Dispose()
                                        dlg.Close()
                                    End Sub)
        Dim strLines() As String = File.ReadAllLines(strOut).Where(Function(l) l.Trim() <> "").ToArray()
        ' A header line plus one line per project.
        Assert.Equal(3, strLines.Length)
        ' The older project, P0002, comes first.
        Assert.Contains("P0002", strLines(1))
        Assert.Contains("P0001", strLines(2))
        Assert.True(File.Exists(Path.Combine(strRoot, "User", "KanriOutSetting.DAT")), "the chosen columns were not kept")
    End Sub
    ''' <summary>
    ''' 021-20: 付属部材のソート設定, first use: the user's SpecDB is copied from the master and its three accessory kinds are
    ''' listed in their order (PN, RC, DP); DP moved up once and OK (confirmed): tbl_PAC_Order_BuzaiCode_30 numbers them
    ''' PN 1, DP 2, RC 3.
    ''' </summary>
    <Fact>
    Public Sub AccessoryOrder_StoresTheNewOrder()
        Dim strRoot As String = MakeRunFolder()
        Dim strListed As String = ""
        ' Button 12 of frmUserSet opens frmBuzaiOrderSet.
        RunDialog(strRoot, False, 12, Sub(f)
                                          Dim dlg As VallaFen.frmBuzaiOrderSet = DirectCast(f, VallaFen.frmBuzaiOrderSet)
                                          ' Read before any change: the order of the freshly
                                          ' copied SpecDB.
                                          strListed = String.Join(",", dlg.lstOrder.Items.Cast(Of Object))
                                          ' Index 2 is DP, last of the three. One move up gives
                                          ' PN, DP, RC.
                                          dlg.lstOrder.SelectedIndex = 2
                                          dlg.cmdUp.PerformClick()
                                          dlg.OK_Button.PerformClick()
                                      End Sub)
        Assert.Equal("PN,RC,DP", strListed)
        ' Ordering by Order_No in the inner query gives the stored order.
        Assert.Equal("PN,DP,RC", Sqlite(Path.Combine(strRoot, "User", "SpecDB.mdb"), "SELECT group_concat(SyuCode) FROM (SELECT SyuCode FROM tbl_PAC_Order_BuzaiCode_30 ORDER BY Order_No)"))
    End Sub
    ''' <summary>
    ''' 021-19: 出力スペックの設定 lists the master's items (PAC: 高さ, 質量, 電源, 冷房能力; air conditioner: 幅, 暖房消費電力); 見積明細出力
    ''' turned on for 質量 and OK (confirmed): the user's SpecDB tbl_SpecSet carries it, the other switches as the master has them.
    ''' </summary>
    <Fact>
    Public Sub OutputSpec_StoresTheSwitch()
        Dim strRoot As String = MakeRunFolder()
        Dim strListed As String = ""
        ' Button 11 of frmUserSet opens frmSpecSet.
        RunDialog(strRoot, False, 11, Sub(f)
                                          Dim dlg As VallaFen.frmSpecSet = DirectCast(f, VallaFen.frmSpecSet)
                                          ' Row 0 of each grid is its header, so the names come
                                          ' from rows 1 onward, column 3.
                                          strListed = String.Join(",", Enumerable.Range(1, dlg.flexSpec_20.Rows.Count - 1).Select(Function(r) CStr(dlg.flexSpec_20(r, 3)))) & "|" &
                                                      String.Join(",", Enumerable.Range(1, dlg.flexSpec_30.Rows.Count - 1).Select(Function(r) CStr(dlg.flexSpec_30(r, 3))))
                                          ' Row 2, column 6 is the 見積明細出力 switch of 質量, the second
                                          ' PAC item.
                                          dlg.flexSpec_20(2, 6) = True
                                          dlg.OK_Button.PerformClick()
                                      End Sub)
        Assert.Equal("高さ,質量,電源,冷房能力|幅,暖房消費電力", strListed)
        ' Each row gives GroupNo, field name and the switch as 0 or 1. For example, group 20,
        ' Zyuryo and a nonzero Mitu_Sw give 20Zyuryo1.
        Assert.Equal("20Size_H1,20Zyuryo1,20Den_v1,20Cool_p1,30Size_W1,30Powe_h_L0", Sqlite(Path.Combine(strRoot, "User", "SpecDB.mdb"), "SELECT group_concat(GroupNo || Field_Name || (Mitu_Sw <> 0)) FROM (SELECT * FROM tbl_SpecSet ORDER BY GroupNo, RecNo)"))
    End Sub
    ''' <summary>
    ''' 021-24/25: P0001 exported with the password abc123: no entry of the archive reads without it; imported as
    ''' P0009 with a wrong password it is refused (パスワードが違います) and nothing unpacked, with abc123 it is unpacked.
    ''' </summary>
    <Fact>
    Public Sub DataExport_PasswordGuardsTheArchive()
        Dim strRoot As String = MakeRunFolder()
        StandInRulesTests.MakeProject(strRoot, "Data", "P0001", "出力件名")
        Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "INSERT INTO tblKenmei (KanriNo, Kenmei, EditDate) VALUES ('P0001','出力件名','2025/01/01');")
        Directory.CreateDirectory(Path.Combine(strRoot, "Out"))
        ' Export as in DataExport_WritesTheArchive, but with the password set from the start.
        RunDialog(strRoot, True, 8, Sub(f)
                                        Dim dlg As VallaFen.frmDataCopy = DirectCast(f, VallaFen.frmDataCopy)
                                        PumpUntil(Function() dlg.flexBukken.Rows.Count > 1, 10)
                                        Dim r As Integer = Enumerable.Range(1, dlg.flexBukken.Rows.Count - 1).First(Function(i) Enumerable.Range(0, dlg.flexBukken.Cols.Count).Any(Function(c) Trim(CStr(dlg.flexBukken.Item(i, c) & "")) = "P0001"))
                                        dlg.flexBukken.Item(r, 1) = True
                                        dlg.txtPWD.Text = "abc123"
                                        Dim tmr As Timer = PickFolder(Path.Combine(strRoot, "Out"))
                                        dlg.cmdStart.PerformClick()
                                        tmr.Dispose()
                                        dlg.Close()
                                    End Sub)
        Dim strFile As String = Path.Combine(strRoot, "Out", "P0009.VDS3")
        ' The import needs a second name, so the copy unpacks into P0009, away from the exported
        ' P0001.
        File.Copy(Path.Combine(strRoot, "Out", "P0001.VDS3"), strFile)
        Using z As New IO.Compression.ZipArchive(File.OpenRead(strFile))
            Assert.NotEmpty(z.Entries)
            For Each en As IO.Compression.ZipArchiveEntry In z.Entries
                ' Every entry's data must fail to read for a reader without the password.
                Assert.ThrowsAny(Of Exception)(Sub()
                                                   Using s As Stream = en.Open()
                                                       s.CopyTo(Stream.Null)
                                                   End Using
                                               End Sub)
            Next
        End Using
        ' The first password form gets the wrong password, the second the right one.
        Dim quePwd As New Queue(Of String)({"zzz999", "abc123"})
        Dim blnUnpackedEarly As Boolean
        Dim lstSeen As List(Of String) = RunDialog(strRoot, True, 8, Sub(f)
                                                                         Dim dlg As VallaFen.frmDataCopy = DirectCast(f, VallaFen.frmDataCopy)
                                                                         Dim tmr As New Timer With {.Interval = 300}
                                                                         AddHandler tmr.Tick, Sub()
                                                                                                  For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                                                                      If w Is dlg OrElse Not w.Visible Then Continue For
                                                                                                      Dim cbo As ComboBox = FindAllIn(w).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                                                                      Dim btns As List(Of Button) = FindAllIn(w).OfType(Of Button)().ToList()
                                                                                                      If cbo IsNot Nothing AndAlso btns.Any(Function(b) b.Text.Replace("&", "") = "Open") Then
                                                                                                          cbo.Text = strFile
                                                                                                          btns.First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                                                                                      ElseIf w.Text = "パスワード入力" AndAlso quePwd.Count > 0 Then
                                                                                                          FindAllIn(w).OfType(Of TextBox)().First().Text = quePwd.Dequeue()
                                                                                                          btns.First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                                                                      End If
                                                                                                  Next
                                                                                              End Sub
                                                                         tmr.Start()
                                                                         dlg.optSyori_1.Checked = True
                                                                         ' Checked while the dialog is still open, after the
                                                                         ' wrong password. No file should have been unpacked
                                                                         ' yet.
                                                                         blnUnpackedEarly = File.Exists(Path.Combine(strRoot, "Data", "P0009", "EFanPlan.mdb"))
                                                                         ' Set again for the second attempt, which the queue
                                                                         ' now answers with abc123.
                                                                         dlg.optSyori_1.Checked = True
                                                                         tmr.Dispose()
                                                                         dlg.Close()
                                                                     End Sub)
        ' The refusal of the wrong password was shown.
        Assert.Contains(lstSeen, Function(s) s.Contains("パスワードが違います。"))
        Assert.False(blnUnpackedEarly, "unpacked with a wrong password")
        ' The right password must still unpack it, showing that the wrong one blocked only the
        ' first attempt.
        Assert.True(File.Exists(Path.Combine(strRoot, "Data", "P0009", "EFanPlan.mdb")), "not unpacked with the right password: " & String.Join(";", lstSeen))
    End Sub
End Class
