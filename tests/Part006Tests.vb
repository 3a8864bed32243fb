Imports System.IO
Imports Xunit
Imports Ph04 = EFanPlanPh04

''' <summary>006 EFanPlanPh04, equipment setup 機器設定 (phase 7).</summary>
Public Class Part006Tests
    Private Const mcstrKanriNo As String = "T006"
    ''' <summary>The project after room setup: plan パイプファン24 (PlanNo 22, group 1), two living rooms on 1F in area 共用1, no parts chosen yet.</summary>
    Private Const mcstrRooms As String =
        "INSERT INTO tblBukken (RecNo, KanriNo, Kenmei, PowerSourceCode, Floor, VentilationCountCode, VentChk) VALUES (1, 'T006', 'Kiki House', 0, 2, 1, 0);" &
        " INSERT INTO tblPlan (PlanNo, PlanGroupNo, PlanName, PlanNameEdit) VALUES (22, 1, 'パイプファン24', 'パイプファン24');" &
        " INSERT INTO tblRoom (ZumenID, SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomTypeID, RoomArea, RoomCapacity, RoomID, Ventilation, KikiType_0, ApplyKbn) VALUES (1, 1, 1, '1F', '1F', 'Living', 2.5, '居室', 1, 12.5, 31.25, 1, 0.5, 1, 51);" &
        " INSERT INTO tblRoom (ZumenID, SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomTypeID, RoomArea, RoomCapacity, RoomID, Ventilation, KikiType_0, ApplyKbn) VALUES (1, 2, 1, '1F', '1F', 'Bed', 2.4, '居室', 1, 10, 24, 2, 0.5, 1, 51);"

    ''' <summary>The local-ventilation room 台所 (KikiType_1), no part chosen.</summary>
    Private Const mcstrKitchen As String = "INSERT INTO tblRoom (ZumenID, SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomTypeID, RoomArea, RoomCapacity, RoomID, Ventilation, KikiType_1, ApplyKbn) VALUES (1, 3, 1, '1F', '1F', '台所', 2.4, '台所', 3, 8, 19.2, 3, 0.5, 1, 51);"

    ''' <summary>A run folder holding project T006 handed over with PhaseNo 7 as LinkExe does, with tblMath_Method copied in from MethodDB as 003 does; returns the work database path.</summary>
    Private Shared Function MakeProject(ByVal strRoot As String) As String
        HandOver(strRoot, mcstrKanriNo, "JobNo=1", "PhaseNo=7", "PlanNo=22", "PlanGroupNo=1", "Hz=50", "Floor_1=1F", "Floor_2=2F")
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; CREATE TABLE tblMath_Method AS SELECT * FROM m.tblMath_Method; " & mcstrRooms)
        Return strDb
    End Function

    ''' <summary>In-process: the page shown on the project as the program starts it (Load, then Activated).</summary>
    Private Shared Function ShowPage(ByVal strRoot As String) As Ph04.frmMain
        PointIni(Ph04.basFanPlanning.gIni, strRoot)
        With Ph04.basFanPlanning.L_W
            .KanriNo = mcstrKanriNo : .PhaseNo = 7 : .JobNo = 1 : .PlanNo = 22 : .PlanGroupNo = 1 : .Hz = 50
            .Floor_1 = "1F" : .Floor_2 = "2F"
        End With
        Dim f As Ph04.frmMain = Ph04.My.MyProject.Forms.frmMain
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.Cursor Is Cursors.Default, 60), "the page did not open")
        Return f
    End Function

    Private Shared Sub ClosePage(ByVal f As Form)
        f.Close()
        PumpUntil(Function() f.IsDisposed, 5)
    End Sub

    ''' <summary>Runs body while a timer hands each modal window it opens to answer (until answer returns True); returns the titles and texts seen.</summary>
    Private Shared Function Answer(ByVal answerWith As Func(Of Form, Boolean), ByVal body As Action) As String
        Dim strSeen As String = ""
        Dim fMain As Form = Ph04.My.MyProject.Forms.frmMain
        Dim blnBusy As Boolean = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 If blnBusy Then Exit Sub
                                 For Each w As Form In Application.OpenForms.Cast(Of Form)().Reverse()
                                     If w IsNot fMain AndAlso w.Visible AndAlso w.Modal Then
                                         blnBusy = True
                                         strSeen &= w.Text
                                         For Each fi As Reflection.FieldInfo In w.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                             If fi.FieldType Is GetType(String) Then strSeen &= "|" & CStr(fi.GetValue(w))
                                         Next
                                         strSeen &= ";"
                                         If answerWith(w) Then tmr.Stop()
                                         blnBusy = False
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        body()
        tmr.Stop()
        Return strSeen
    End Function

    ''' <summary>The button of a window with one of the texts.</summary>
    Private Shared Function FindButton(ByVal c As Control, ByVal ParamArray strTexts() As String) As Button
        For Each child As Control In c.Controls
            If TypeOf child Is Button AndAlso strTexts.Contains(child.Text.Replace("&", "")) Then Return DirectCast(child, Button)
            Dim found As Button = FindButton(child, strTexts)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>An answer that presses the first of the buttons the window has, and goes on answering.</summary>
    Private Shared Function Press(ByVal ParamArray strTexts() As String) As Func(Of Form, Boolean)
        Return Function(w)
                   If CStr(w.Tag) = "Initialize" Then Return False   ' its Activated has not run yet
                   Dim b As Button = FindButton(w, strTexts)
                   If b IsNot Nothing Then b.PerformClick()
                   Return False
               End Function
    End Function

    ''' <summary>The part numbers (column 23) of the grid's rooms, "|" between.</summary>
    Private Shared Function Parts(ByVal f As Ph04.frmMain) As String
        Dim strParts As String = ""
        For r As Integer = 3 To f.flexSelect.Rows.Count - 1
            If CStr(f.flexSelect(r, 2)) <> "" Then strParts &= If(strParts = "", "", "|") & CStr(f.flexSelect(r, 2)) & ":" & CStr(f.flexSelect(r, 23))
        Next
        Return strParts
    End Function

    ''' <summary>Ends every program started in the run folder.</summary>
    Private Shared Sub KillRun(ByVal strRoot As String)
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(strRoot) Then prc.Kill()
            Catch
            End Try
        Next
    End Sub

    ''' <summary>True when a program of the run folder runs the exe.</summary>
    Private Shared Function Running(ByVal strRoot As String, ByVal strExe As String) As Boolean
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(Path.Combine(strRoot, strExe)) Then Return True
            Catch
            End Try
        Next
        Return False
    End Function

    ''' <summary>Clicks the shown button (an X window named by its text); Mono's windows carry no pid, so all windows are looked at.</summary>
    Private Shared Sub ClickButton(ByVal strText As String)
        Dim strFound As String = ""
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10)) = strText Then strFound = strId.Trim()
        Next
        Assert.NotEqual("", strFound)
        Xdotool("mousemove --window " & strFound & " 8 8 click 1")
    End Sub

    ''' <summary>006-1 from the program's start: started as LinkExe starts it (PhaseNo 7, KanriNo in EFanLink_10.ini), the page opens.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_ShowsThePage()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot)
        Using p As Process = StartExe(strRoot, "EFanPlanPh04.exe")
            Try
                Assert.True(WaitWindow(p, "機器設定"), "the equipment page did not open")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>006-29 戻る: the page saves and hands back to room setup (PhaseNo 6, EFanPlanPh03), closing itself.</summary>
    <Fact>
    Public Sub Back_HandsOverToRoomSetup()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = MakeProject(strRoot)
        Using p As Process = StartExe(strRoot, "EFanPlanPh04.exe")
            Try
                Assert.True(WaitWindow(p, "機器設定"), "the equipment page did not open")
                Threading.Thread.Sleep(2000)
                ClickButton("戻る")
                Assert.True(PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=6"), 60), "PhaseNo 6 was not handed over")
                Assert.True(p.WaitForExit(30000), "006 did not close after the hand-over")
                Assert.True(Running(strRoot, "EFanPlanPh03.exe"), "phase 6 (EFanPlanPh03) was not started")
                Assert.Equal("VF-100A|VF-100A", Sqlite(strDb, "select group_concat(Hinban,'|') from tblHinban"))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>006-29 次へ: the page hands over to planning (PhaseNo 9, EFanPlanPh06), closing itself (the selected fans serve the area: no 不適合 question).</summary>
    <Fact>
    Public Sub Next_HandsOverToPlanning()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot)
        Using p As Process = StartExe(strRoot, "EFanPlanPh04.exe")
            Try
                Assert.True(WaitWindow(p, "機器設定"), "the equipment page did not open")
                Threading.Thread.Sleep(2000)
                ClickButton("次へ")
                Assert.True(PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=9"), 60), "PhaseNo 9 was not handed over")
                Assert.True(p.WaitForExit(30000), "006 did not close after the hand-over")
                Assert.True(Running(strRoot, "EFanPlanPh06.exe"), "phase 9 (EFanPlanPh06) was not started")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>006-18 with 006-2: 機器クリア (Yes) empties the row's part; 再自動選定 (はい) chooses it again by the rule.</summary>
    <Fact>
    Public Sub ClearThenReAuto_SelectsAgain()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.flexSelect.Row = 3
                     Answer(Press("Yes", "はい", "はい(Y)"), Sub() f.cmdKikiCls.PerformClick())
                     strShown = Parts(f) & ";"
                     Dim strSeen As String = Answer(Press("はい(Y)"), Sub() f.cmdAuto.PerformClick())
                     strShown &= Parts(f) & ";" & strSeen.StartsWith("再自動選定")
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Living:|Bed:VF-100A;Living:VF-100A|Bed:VF-100A;True", strShown)
    End Sub

    ''' <summary>
    ''' 006-19: 機器追加 adds a row under Living (same RoomID, RoomIDSub 1); 削除 on the room's own row is refused with a
    ''' message (the mistake the page checks); 削除 on the added row removes it.
    ''' </summary>
    <Fact>
    Public Sub AddDelete_AddsAndRemovesOnlyTheAddedRow()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.flexSelect.Row = 3
                     f.cmdAddKiki.PerformClick()
                     strShown = f.flexSelect.Row & ":" & CStr(f.flexSelect(4, 2)) & "," & CStr(f.flexSelect(4, 10)) & "," & CStr(f.flexSelect(4, 41)) & ";"
                     f.flexSelect.Row = 3
                     Dim strSeen As String = Answer(Press("OK"), Sub() f.cmdDelKiki.PerformClick())
                     strShown &= Parts(f) & ";" & strSeen.Contains("追加した機器の行を選択してください") & ";"
                     f.flexSelect.Row = 4
                     f.cmdDelKiki.PerformClick()
                     strShown &= Parts(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("4:Living,1,1;Living:VF-100A|Living:|Bed:VF-100A;True;Living:VF-100A|Bed:VF-100A", strShown)
    End Sub

    ''' <summary>006-8 with 006-9: 品番変更 on Living opens 品番情報 on its part (VF-100A, type 天井換気扇) with its notches listed (強 130, 弱 100 m3/h); 台数 2 and 適用 write the count, the switch count and the notch back to the row.</summary>
    <Fact>
    Public Sub ChangePart_WritesTheCountBack()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.flexSelect.Row = 3
                     Answer(Function(w)
                                Dim h As Ph04.frmHinban = TryCast(w, Ph04.frmHinban)
                                If h Is Nothing OrElse h.lblHinban_0.Text = "" Then Return False
                                strShown = h.lblHinban_0.Text & "," & h.cboKikiSyu.Text & ";"
                                For r As Integer = 1 To h.flexHinban.Rows.Count - 1
                                    strShown &= CStr(h.flexHinban(r, 0)) & CStr(h.flexHinban(r, 1)) & CStr(h.flexHinban(r, 5)) & ";"
                                Next
                                h.NumDai.Value = 2
                                h.cmdApply.PerformClick()
                                Return True
                            End Function, Sub() f.cmdHinban_0.PerformClick())
                     strShown &= Parts(f) & ";" & CStr(f.flexSelect(3, 24)) & "," & CStr(f.flexSelect(3, 31)) & "," & CStr(f.flexSelect(4, 24)) & "," & CStr(f.flexSelect(3, 51))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("VF-100A,天井換気扇;強130VF-100A;弱100VF-100A;Living:VF-100A|Bed:VF-100A;2,2,1,強", strShown)
    End Sub

    ''' <summary>006-21: 反映 (Yes) with スイッチカバー あり puts the cover switch SW-1C on every fan; with ｽｲｯﾁ有無 両方なし it clears the switches.</summary>
    <Fact>
    Public Sub SwitchApply_SetsOrClearsTheSwitches()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.cboSWC.SelectedIndex = 1
                     Answer(Press("Yes", "はい", "はい(Y)"), Sub() f.cmdSWFlg.PerformClick())
                     strShown = CStr(f.flexSelect(3, 30)) & "," & CStr(f.flexSelect(4, 30)) & ";"
                     f.cboSW.SelectedIndex = 1
                     Answer(Press("Yes", "はい", "はい(Y)"), Sub() f.cmdSWFlg.PerformClick())
                     strShown &= CStr(f.flexSelect(3, 30)) & "," & CStr(f.flexSelect(4, 30))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("SW-1C,SW-1C;,", strShown)
    End Sub

    ''' <summary>006-22 with 006-25: 局所換気 shows the local grid in place of the constant one, with its column captions; 給気側 is kept as tblBukken.DuctRASA 0 when the page is left.</summary>
    <Fact>
    Public Sub LocalViewAndSupplyBasis_ShownAndKept()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optZyouji_1.Checked = True
                     strShown = f.flexOther.Visible & "," & f.flexSelect.Visible & "," & CStr(f.flexOther(0, 1)) & CStr(f.flexOther(0, 6)) & CStr(f.flexOther(0, 13)) & ";"
                     f.optRASA_0.Checked = True
                     Dim blnLeft As Boolean
                     Answer(Press("OK", "はい", "Yes"), Sub() blnLeft = f.ProcessPageOutSelect())
                     strShown &= blnLeft
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("True,False,部屋名品番スイッチ;True", strShown)
        Assert.Equal("0", Sqlite(strDb, "select DuctRASA from tblBukken"))
    End Sub

    ''' <summary>006-23 with 006-24: 詳細表示 shows the detail panel in place of the area list; 共用2 leaves only its own area panel, 全て all six; the labels judge the area in use (必要 vs 設計換気量: the selected fans' flows serve it) and mark the others (未使用).</summary>
    <Fact>
    Public Sub JudgementView_DetailAndAreaChoice()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optHanteiMode_1.Checked = True
                     strShown = f.panHantei_0.Visible & "," & f.panHantei_1.Visible & ";"
                     f.optHanteiMode_0.Checked = True
                     f.optApplyKbn_2.Checked = True
                     strShown &= f.panKyouyou_0.Visible & "," & f.panKyouyou_1.Visible & ";"
                     f.optApplyKbn_0.Checked = True
                     strShown &= f.panKyouyou_0.Visible & "," & f.panKyouyou_5.Visible & ";"
                     ' One area in use: 共用2-6 read (未使用); 共用1's verdicts and figures are shown in both views: the two
                     ' selected fans' catalogue flow (VF-100A 強, 130 m3/h each) serves the area's need.
                     Dim decNeed As Decimal = CDec(f.flexAreaCalcArea(1)(10, 10))
                     strShown &= f.lblHantei3_5.Text & "," & f.lblHantei2_5.Visible & "," & f.lblHantei1_0.Text & f.lblHantei2_0.Text & "," & f.lblKanki_1.Text & f.lblTekigou_0.Text & "," & f.lblKanki_2.Text & "," & (f.lblKanki_0.Text = decNeed.ToString("0.00"))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("False,True;False,True;True,True;(未使用),False,適合適合,適合適合,260.00,True", strShown)
    End Sub

    ''' <summary>Bed split by 詳細計算 into 8 + 2 m² (its tblRoomCalc rows as 005 saves them) is counted once: the judgement panel shows the need and count of the project without the split, rounded by tblMath_Method as 005 rounds them (Living 31.25 m³ to 31.3: 0.5 × 55.3 = 27.7).</summary>
    <Fact>
    Public Sub Judgement_CountsADetailCalcRoomOnce()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(MakeProject(strRoot), "INSERT INTO tblRoomCalc (RoomID, SeqNumber, RoomName, ApplyKbn, FloorID, RoomArea, RoomHeight, RoomCapacity) VALUES (2, 3, '', 0, 1, 8, 2.4, 19.2), (2, 4, 'Loft', 0, 1, 2, 2.4, 4.8);")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     strShown = f.lblKanki_0.Text & "," & f.lblVC_0.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("27.70,0.50 回/h", strShown)
    End Sub

    ''' <summary>006-3 with 006-4: プラン変更, plan 21 (Ｑ－ｈｉシステム) chosen in frmPlanSet, the change confirmed: tblPlan is rewritten, the parts re-selected by the new plan's rules (none here) and the page shows the new plan.</summary>
    <Fact>
    Public Sub PlanChange_WritesTheNewPlan()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Dim strShown As String = ""
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Answer(Function(w)
                                          If CStr(w.Tag) = "Initialize" Then Return False
                                          Dim p As Ph04.frmPlanSet = TryCast(w, Ph04.frmPlanSet)
                                          If p IsNot Nothing Then
                                              p.cmdPlan_21.PerformClick()
                                              p.OK_Button.PerformClick()
                                          Else
                                              Dim b As Button = FindButton(w, "OK", "はい(Y)", "はい", "Yes")
                                              If b IsNot Nothing Then b.PerformClick()
                                          End If
                                          Return False
                                      End Function, Sub() f.cmdPlan.PerformClick())
                     strShown = Ph04.basFanPlanning.L_W.PlanNo & ";" & Parts(f) & ";" & f.lblStatic6_21.Text & "," & f.lblStatic6_10.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("修正後 換気プラン：Ｑ－ｈｉシステム", strSeen)
        Assert.Equal("21;Living:|Bed:;Ｑ－ｈｉシステム,第三種", strShown)
        Assert.Equal("21,Ｑ－ｈｉシステム,1", Sqlite(strDb, "select PlanNo||','||PlanName||','||PlanGroupNo from tblPlan"))
    End Sub

    ''' <summary>006-3: プラン変更 to Ｑ－ｈｉシステム, the change confirmed, then いいえ in 再自動選定: the old plan stays on the page, in L_W (the hand-over) and in tblPlan.</summary>
    <Fact>
    Public Sub PlanChange_NoReselectionKeepsTheOldPlan()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Function(w)
                                If CStr(w.Tag) = "Initialize" Then Return False
                                Dim p As Ph04.frmPlanSet = TryCast(w, Ph04.frmPlanSet)
                                If p IsNot Nothing Then
                                    p.cmdPlan_21.PerformClick()
                                    p.OK_Button.PerformClick()
                                ElseIf TypeOf w Is Ph04.DiaHinAuto Then
                                    FindButton(w, "いいえ(N)").PerformClick()
                                Else
                                    FindButton(w, "はい(Y)", "はい", "Yes").PerformClick()
                                End If
                                Return False
                            End Function, Sub() f.cmdPlan.PerformClick())
                     strShown = Ph04.basFanPlanning.L_W.PlanNo & ";" & f.lblStatic6_21.Text & "," & f.lblStatic6_10.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("22;パイプファン24,第三種", strShown)
        Assert.Equal("22,パイプファン24,1", Sqlite(strDb, "select PlanNo||','||PlanName||','||PlanGroupNo from tblPlan"))
    End Sub

    ''' <summary>006-5: 機器情報設定 with スイッチカバー あり and OK re-selects the parts with the cover switch SW-1C; 保存 keeps the condition (tblKikiBaseFlgNew_0.SwType 1).</summary>
    <Fact>
    Public Sub Conditions_CoverSwitchReselectsAndIsSaved()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Function(w)
                                Dim d As Ph04.diaKiki = TryCast(w, Ph04.diaKiki)
                                If d Is Nothing OrElse CStr(d.Tag) = "Initialize" Then Return False
                                d.cboSWC.SelectedIndex = 1
                                d.OK_Button.PerformClick()
                                Return True
                            End Function, Sub() f.cmdKikiInit.PerformClick())
                     strShown = Parts(f) & ";" & CStr(f.flexSelect(3, 30)) & "," & CStr(f.flexSelect(4, 30))
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Living:VF-100A|Bed:VF-100A;SW-1C,SW-1C", strShown)
        Assert.Equal("1", Sqlite(strDb, "select SwType from tblKikiBaseFlgNew_0"))
    End Sub

    ''' <summary>
    ''' 006-1 with 006-2: in-process, the page opens on the rooms and, nothing being chosen yet, selects VF-100A for both by
    ''' the plan's rule, with its switch (反映); title, 周波数, 仕様 (the plan group's name) and the grid's captions shown.
    ''' </summary>
    <Fact>
    Public Sub Start_SelectsThePartsByThePlanRule()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     strShown = Parts(f) & ";" & CStr(f.flexSelect(3, 30)) & ";" & f.lblStatic6_21.Text & ";" & f.Text & ";" & f.lblStatic6_2.Text & f.lblStatic6_12.Text & "," & f.lblPtn.Text & "," & CStr(f.flexSelect(0, 23))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Living:VF-100A|Bed:VF-100A;SW-1;パイプファン24;V-upⅢ いい換気プラン - 機器設定 - (T006);周波数：50Hz,PES標準,品番", strShown)
    End Sub

    ''' <summary>006-28: 保存 writes the chosen parts into tblHinban (one row per room, automatic flag).</summary>
    <Fact>
    Public Sub Save_WritesTheParts()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("1:VF-100A:1|2:VF-100A:1", Sqlite(strDb, "select group_concat(RoomID||':'||Hinban||':'||HinAutoFlg,'|') from (select * from tblHinban order by RoomID)"))
    End Sub

    ''' <summary>
    ''' 006-28, local rows: a part chosen for the local room 台所 is saved as its tblHinban row with KikiType 1 (the column
    ''' the save's own delete and the local reader look at), so on reopening the constant grid lists the two living rooms only.
    ''' </summary>
    <Fact>
    Public Sub Save_LocalRowStaysLocal()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, mcstrKitchen)
        Dim strParts As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Dim r As Integer = Enumerable.Range(1, f.flexOther.Rows.Count - 1).First(Function(i) CStr(f.flexOther(i, 1)) = "台所")
                     f.flexOther(r, 6) = "VF-150B" : f.flexOther(r, 5) = "天井換気扇 150φ" : f.flexOther(r, 7) = 1
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
                 f = ShowPage(strRoot)
                 Try
                     strParts = Parts(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("VF-150B:1", Sqlite(strDb, "select Hinban||':'||KikiType from tblHinban where RoomID=3"))
        Assert.Equal("Living:VF-100A|Bed:VF-100A", strParts)
    End Sub

    ''' <summary>
    ''' 006-27: 機器設定一覧表 → Excel (はい) copies the shipped KankiMituE.xls to Work\T006\Doc\T006機器設定一覧.XLS and fills
    ''' sheet 常時換気機器設定一覧 (the "B" template sheets removed): project, both rooms and their part VF-100A. The designer
    ''' hides the button (Visible False), so its Click handler is called.
    ''' </summary>
    <Fact>
    Public Sub Print_WritesTheEquipmentListWorkbook()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Part005Tests.Steps(Sub() f.GetType().GetMethod("cmdPrint_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {f.cmdPrint, EventArgs.Empty}), Part005Tests.Press("Yes", "はい", "はい(Y)"), Part005Tests.Press("OK"), Part005Tests.Press("No", "いいえ", "いいえ(N)"))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("Excel出力が終了しました", strSeen)
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "機器設定一覧.XLS")
        Assert.True(File.Exists(strBook), "no workbook: " & strSeen)
        Dim strCells As String = ""
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBook)
        Try
            For i As Integer = 1 To book.WorkSheets.Count
                strCells &= "[" & book.WorkSheets(i).Name & "]"
            Next
            Dim sheet As Object = book.WorkSheets("常時換気機器設定一覧")
            strCells &= CStr(sheet.Cells(3, 1).Value) & ";"
            For r As Integer = 6 To 7
                For c As Integer = 1 To 5
                    strCells &= CStr(sheet.Cells(r, c).Value) & ","
                Next
            Next
        Finally
            book.Close()
        End Try
        Assert.Equal("[Sheet1][常時換気機器設定一覧]管理No：T006;1F,Living,,VF-100A,1,1F,Bed,,VF-100A,1,", strCells)
    End Sub

    ''' <summary>
    ''' Opens 品番情報 on Living's part, runs pick (the dialog shown) and 選択, then 適用; returns what pick gave, the
    ''' messages the choice showed (each answered OK), the part number shown and Living's part number after.
    ''' </summary>
    Private Shared Function OnHinban(ByVal strRoot As String, ByVal pick As Func(Of Ph04.frmHinban, String), Optional ByVal strSql As String = "", Optional ByVal blnSelect As Boolean = True, Optional ByVal blnSave As Boolean = False) As String
        Sqlite(MakeProject(strRoot), strSql & "SELECT 1;")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.flexSelect.Row = 3
                     Answer(Function(w)
                                Dim h As Ph04.frmHinban = TryCast(w, Ph04.frmHinban)
                                If h Is Nothing OrElse h.lblHinban_0.Text = "" Then Return False
                                strShown = pick(h) & ":"
                                ' 選択 may stop on a message (a nested dialog): it is answered and noted.
                                Dim tmr As New Timer With {.Interval = 300}
                                AddHandler tmr.Tick, Sub()
                                                         For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                             If m IsNot h AndAlso m IsNot f AndAlso m.Modal AndAlso m.Visible Then
                                                                 strShown &= m.Text & "|"
                                                                 m.Close()
                                                             End If
                                                         Next
                                                     End Sub
                                tmr.Start()
                                If blnSelect Then h.cmdSelect_0.PerformClick()
                                tmr.Stop()
                                strShown &= ":" & h.lblHinban_0.Text & ";"
                                h.cmdApply.PerformClick()
                                Return True
                            End Function, Sub() f.cmdHinban_0.PerformClick())
                     strShown &= CStr(f.flexSelect(3, 23))
                     If blnSave Then Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Return strShown
    End Function

    ''' <summary>
    ''' 006-10: 本体色変更 lists the colours of the fan's colour type (MstHinS7); クリーム and 選択 make the part VF-100A-C, which
    ''' 適用 writes to the row (its air flows found in the master: no 風量取得 message).
    ''' </summary>
    <Fact>
    Public Sub Colour_ChangesThePartNumber()
        Dim strShown As String = OnHinban(MakeRunFolder(), Function(h)
                                                                h.cmdColor.PerformClick()
                                                                h.flexKiki.Row = 1
                                                                Return CStr(h.flexKiki(1, 2)) & "," & CStr(h.flexKiki(2, 2))
                                                            End Function)
        Assert.Equal("クリーム,ホワイト::VF-100A-C;VF-100A-C", strShown)
    End Sub

    ''' <summary>006-11: on Living's saved VF-100AS (louver S, with its outdoor hood; the part numbers with louvers are the test's own master rows), ﾙｰﾊﾞｰ品番変更 lists the louvers of the fan's louver type (MstHinS4LNew); LV-100W and 選択 make the part VF-100ALW (MstHinS4's suffix).</summary>
    <Fact>
    Public Sub Louver_ChangesThePartNumber()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO MstHin0New SELECT * FROM MstHin0New WHERE Hinban = 'VF-100A'; UPDATE MstHin0New SET Hinban = 'VF-100AS', Hinban_P = 'VF-100AS' WHERE rowid = (SELECT max(rowid) FROM MstHin0New);" &
               " INSERT INTO MstHin0New SELECT * FROM MstHin0New WHERE Hinban = 'VF-100A'; UPDATE MstHin0New SET Hinban = 'VF-100ALW', Hinban_P = 'VF-100ALW' WHERE rowid = (SELECT max(rowid) FROM MstHin0New);")
        ' In-process the master stays open on an earlier test's folder: closed, the page opens this folder's, as the program does at its start.
        Ph04.basFanPlanning.gcnMstDatabase.Close()
        Dim strShown As String = OnHinban(strRoot, Function(h)
                                                                h.cmdLouver.PerformClick()
                                                                h.flexKiki.Row = 2
                                                                Return CStr(h.flexKiki(1, 2)) & "," & CStr(h.flexKiki(2, 2))
                                                            End Function, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'VF-100AS', 1), (1, 2, 0, 0, 'VF-100A', 1); INSERT INTO tblBuzai VALUES (1, 1, 'FY-HD100', '屋外フード', 1, 2500, 0, 0, 0);")
        Assert.Equal("LV-100S,LV-100W::VF-100ALW;VF-100ALW", strShown)
    End Sub

    ''' <summary>
    ''' 006-17: 品番情報 on Living's saved Q-hi unit FY-QH01 shows 部材選定(ｴﾙﾎﾞ、延長ﾊﾟｲﾌﾟ); its dialog opens on the default
    ''' (1 extension pipe FY-PW041); 2 elbows FY-ETH04 chosen and OK give code 12001000, which 適用 puts on the row and
    ''' 保存 turns into the fittings in tblBuzai (Bed's VF-100A saved with its outdoor hood, which 保存 asks for).
    ''' </summary>
    <Fact>
    Public Sub QhiParts_AreSavedAsFittings()
        Dim strRoot As String = MakeRunFolder()
        Dim strShown As String = OnHinban(strRoot, Function(h)
                                                       Dim blnShown As Boolean = h.cmdQhiBu.Visible
                                                       Dim strPicked As String = ""
                                                       Dim tmr As New Timer With {.Interval = 300}
                                                       AddHandler tmr.Tick, Sub()
                                                                                Dim q As Ph04.frmQhiBuzai = Application.OpenForms.OfType(Of Ph04.frmQhiBuzai)().FirstOrDefault()
                                                                                If q Is Nothing OrElse Not q.Visible Then Exit Sub
                                                                                tmr.Stop()
                                                                                strPicked = q.cboNum(3).Text & "," & q.cboNum(1).Text & ","
                                                                                q.cboNum(1).SelectedIndex = 2
                                                                                q.OK_Button.PerformClick()
                                                                            End Sub
                                                       tmr.Start()
                                                       h.cmdQhiBu.PerformClick()
                                                       tmr.Stop()
                                                       Return blnShown & "," & strPicked & CStr(h.cmdQhiBu.Tag)
                                                   End Function, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'FY-QH01', 1), (1, 2, 0, 0, 'VF-100A', 1); INSERT INTO tblBuzai VALUES (2, 1, 'FY-HD100', '屋外フード', 1, 2500, 0, 0, 0);", False, True)
        Assert.Equal("True,1,0,12001000::FY-QH01;FY-QH01", strShown)
        Assert.Equal("FY-ETH04:2|FY-PW041:1", Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "select group_concat(HinbanB||':'||Daisu,'|') from (select * from tblBuzai where RoomID = 1 and HinbanB like 'FY-%' order by HinbanB)"))
    End Sub

    ''' <summary>
    ''' 006-15: 品番情報 on Living's saved duct fan FV-S301 (shape S3) shows ダクト延長設定; 延長あり with フレキダクト and OK writes the
    ''' extension to tblDuctPipe and marks it for 適用 (the button's Tag 1).
    ''' </summary>
    <Fact>
    Public Sub DuctExtension_WritesTheDuctPipe()
        Dim strRoot As String = MakeRunFolder()
        Dim strShown As String = OnHinban(strRoot, Function(h)
                                                       Dim blnShown As Boolean = h.cmdDuctExten.Visible
                                                       Dim tmr As New Timer With {.Interval = 300}
                                                       AddHandler tmr.Tick, Sub()
                                                                                Dim d As Ph04.frmDuctExtension = Application.OpenForms.OfType(Of Ph04.frmDuctExtension)().FirstOrDefault()
                                                                                If d Is Nothing OrElse Not d.Visible OrElse CStr(d.Tag) = "Initialize" Then Exit Sub
                                                                                tmr.Stop()
                                                                                d.optExtension_1.Checked = True
                                                                                d.cboSyu.SelectedIndex = d.cboSyu.Items.IndexOf("フレキダクト")
                                                                                d.OK_Button.PerformClick()
                                                                            End Sub
                                                       tmr.Start()
                                                       h.cmdDuctExten.PerformClick()
                                                       tmr.Stop()
                                                       Return blnShown & "," & CStr(h.cmdDuctExten.Tag)
                                                   End Function, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'FV-S301', 1), (1, 2, 0, 0, 'VF-100A', 1);", False)
        Assert.Equal("True,1::FV-S301;FV-S301", strShown)
        Assert.Equal("1|FV-S301|9|W0|フレキダクト", Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "select RoomID||'|'||Hinban||'|'||cast(KikiFlg as integer)||'|'||DuctCode||'|'||Syu from tblDuctPipe"))
    End Sub

    ''' <summary>006-15: on a fan with no stored extension, a duct type that takes a length tried and なし chosen again, OK closes at once (no length asked).</summary>
    <Fact>
    Public Sub DuctExtension_NoExtensionClosesOnOk()
        Dim strShown As String = OnHinban(MakeRunFolder(), Function(h)
                                                               Dim strMsg As String = ""
                                                               Dim tmr As New Timer With {.Interval = 300}
                                                               Dim tmrMsg As New Timer With {.Interval = 300}
                                                               AddHandler tmrMsg.Tick, Sub()
                                                                                           For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                                                               If m.Modal AndAlso m.Visible AndAlso Not TypeOf m Is Ph04.frmDuctExtension AndAlso m IsNot h Then strMsg &= m.Text & "|" : m.Close()
                                                                                           Next
                                                                                       End Sub
                                                               AddHandler tmr.Tick, Sub()
                                                                                        Dim d As Ph04.frmDuctExtension = Application.OpenForms.OfType(Of Ph04.frmDuctExtension)().FirstOrDefault()
                                                                                        If d Is Nothing OrElse Not d.Visible OrElse CStr(d.Tag) = "Initialize" Then Exit Sub
                                                                                        tmr.Stop()
                                                                                        d.optExtension_1.Checked = True
                                                                                        For i As Integer = 0 To d.cboSyu.Items.Count - 1
                                                                                            d.cboSyu.SelectedIndex = i
                                                                                            If d.txtDuctLen.Enabled Then Exit For
                                                                                        Next
                                                                                        d.optExtension_0.Checked = True
                                                                                        d.OK_Button.PerformClick()
                                                                                        If d.Visible Then d.Close()
                                                                                    End Sub
                                                               tmr.Start()
                                                               tmrMsg.Start()
                                                               h.cmdDuctExten.PerformClick()
                                                               tmr.Stop()
                                                               tmrMsg.Stop()
                                                               Return CStr(h.cmdDuctExten.Tag) & "," & strMsg
                                                           End Function, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'FV-S301', 1), (1, 2, 0, 0, 'VF-100A', 1);", False)
        Assert.Equal("0,::FV-S301;FV-S301", strShown)
    End Sub

    ''' <summary>
    ''' 006-14: on Living's saved central fan FY-CF01, 本体品番変更 and 選択 take it again (the master has no air-flow rows
    ''' for it: 風量取得 says so); ダクト計算開始 opens the P-Q duct screen, where フレキダクト, 2 m and the notch 強 give the
    ''' operating point 126.0 m³/h on its P-Q curve, and 適用 writes tblDuctPipe and shows the duct result (lblDuct) (Bed's
    ''' VF-100A saved with its outdoor hood).
    ''' </summary>
    <Fact>
    Public Sub DuctCalc_WritesTheDuctPipe()
        Dim strRoot As String = MakeRunFolder()
        Dim strMsg As String = ""
        Dim strShown As String = OnHinban(strRoot, Function(h)
                                                       h.cmdHontai_0.PerformClick()
                                                       Dim tmr As New Timer With {.Interval = 300}
                                                       AddHandler tmr.Tick, Sub()
                                                                                For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                                                    If m Is h OrElse Not m.Visible OrElse Not m.Modal OrElse CStr(m.Tag) = "Initialize" Then Continue For
                                                                                    Dim d As Ph04.frmHinPQDuct = TryCast(m, Ph04.frmHinPQDuct)
                                                                                    If d Is Nothing Then
                                                                                        strMsg &= m.Text & "|"
                                                                                        m.Close()
                                                                                    ElseIf CStr(d.cboSyu.Text) <> "フレキダクト" Then
                                                                                        tmr.Stop()
                                                                                        d.cboSyu.SelectedIndex = d.cboSyu.Items.IndexOf("フレキダクト")
                                                                                        d.txtInput_2.Text = "2"
                                                                                        d.cmdCalc_0.Focus()
                                                                                        d.cmdCalc_0.PerformClick()
                                                                                        strMsg &= d.lblQ1.Text & "|"
                                                                                        tmr.Start()
                                                                                        If CStr(d.lblQ1.Text) = "" Then d.cmdCancel.PerformClick() Else d.cmdApply.PerformClick()
                                                                                    End If
                                                                                Next
                                                                            End Sub
                                                       tmr.Start()
                                                       h.cmdSelect_0.PerformClick()
                                                       h.cmdDuctCalc.PerformClick()
                                                       tmr.Stop()
                                                       Return h.lblDuct.Visible & "," & strMsg
                                                   End Function, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'FY-CF01', 1), (1, 2, 0, 0, 'VF-100A', 1); INSERT INTO tblBuzai VALUES (2, 1, 'FY-HD100', '屋外フード', 1, 2500, 0, 0, 0);", False)
        Assert.Equal("True,風量取得|126.00|::FY-CF01;FY-CF01", strShown)
        Assert.Equal("1|FY-CF01|8|W0|2", Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "select RoomID||'|'||Hinban||'|'||cast(KikiFlg as integer)||'|'||DuctCode||'|'||cast(Dlen as integer) from tblDuctPipe"))
    End Sub

    ''' <summary>
    ''' 006-16: 品番情報 on Living's saved natural-supply ceiling inlet FY-GK01 shows ダクト種類変更; フレキダクト and OK keep the
    ''' duct type in tblDuctPipe (KikiFlg 9, as the duct extension keeps its duct), which 適用 and 保存 leave standing.
    ''' </summary>
    <Fact>
    Public Sub DuctType_IsKeptInTheDuctPipe()
        Dim strRoot As String = MakeRunFolder()
        Dim strShown As String = OnHinban(strRoot, Function(h)
                                                       Dim blnShown As Boolean = h.cmdDuctSyu.Visible
                                                       Dim tmr As New Timer With {.Interval = 300}
                                                       AddHandler tmr.Tick, Sub()
                                                                                Dim d As Ph04.frmDuctSyu = Application.OpenForms.OfType(Of Ph04.frmDuctSyu)().FirstOrDefault()
                                                                                If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                                                                tmr.Stop()
                                                                                d.cboSyu.SelectedIndex = d.cboSyu.Items.IndexOf("フレキダクト")
                                                                                d.OK_Button.PerformClick()
                                                                            End Sub
                                                       tmr.Start()
                                                       h.cmdDuctSyu.PerformClick()
                                                       tmr.Stop()
                                                       Return CStr(blnShown)
                                                   End Function, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'FY-GK01', 1), (1, 2, 0, 0, 'VF-100A', 1);", False, True)
        Assert.Equal("True::FY-GK01;FY-GK01", strShown)
        Assert.Equal("1|0|FY-GK01|9|W0|フレキダクト", Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "select RoomID||'|'||KikiType||'|'||Hinban||'|'||cast(KikiFlg as integer)||'|'||DuctCode||'|'||Syu from tblDuctPipe"))
    End Sub

    ''' <summary>
    ''' 006-7: Living's saved fan KF-100H (exhaust side) has the hood FY-HD100; 機器情報設定 with the exhaust hood's 材質
    ''' ｽﾃﾝﾚｽ and 屋外ﾌｰﾄﾞのみ変更: 給気側 only leaves the hood, 排気側 makes it FY-HD100S, the fans kept (no re-selection);
    ''' 保存 writes the hood to tblBuzai.
    ''' </summary>
    <Fact>
    Public Sub HoodOnly_ChangesTheChosenSidesHoods()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'KF-100H', 1), (1, 2, 0, 0, 'VF-100A', 1); INSERT INTO tblBuzai VALUES (1, 1, 'FY-HD100', '屋外フード', 1, 2500, 0, 0, 0);")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     For Each blnExhaust As Boolean In {False, True}
                         Answer(Function(w)
                                    Dim d As Ph04.diaKiki = TryCast(w, Ph04.diaKiki)
                                    If d Is Nothing OrElse CStr(d.Tag) = "Initialize" Then Return False
                                    d.cboZai_EA_0.SelectedIndex = 1
                                    Dim tmr As New Timer With {.Interval = 300}
                                    AddHandler tmr.Tick, Sub()
                                                             Dim h As Ph04.diaHoodChg = Application.OpenForms.OfType(Of Ph04.diaHoodChg)().FirstOrDefault()
                                                             If h Is Nothing OrElse Not h.Visible Then Exit Sub
                                                             tmr.Stop()
                                                             If blnExhaust Then h.optHoodChg_2.Checked = True Else h.optHoodChg_1.Checked = True
                                                             h.OK_Button.PerformClick()
                                                         End Sub
                                    tmr.Start()
                                    d.cmdHoodRev.PerformClick()
                                    tmr.Stop()
                                    Return True
                                End Function, Sub() f.cmdKikiInit.PerformClick())
                         strShown &= CStr(f.flexSelect(3, 26)) & ","
                     Next
                     strShown &= Parts(f)
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("FY-HD100,FY-HD100S,Living:KF-100H|Bed:VF-100A", strShown)
        Assert.Equal("FY-HD100S|屋外フード ステンレス|4800", Sqlite(strDb, "select HinbanB||'|'||HinName||'|'||Tanka from tblBuzai where RoomID = 1 and Syu = 1"))
    End Sub

    ''' <summary>
    ''' 006-12: 本体品番変更 on Living's VF-100A lists the 天井換気扇 parts KF-100H, ended in 2020 (終了品; the test's master
    ''' row), and VF-100A; 生産終了品を除外する hides KF-100H and keeps the choice for the next list (L_W.SelectSeisan_K 1).
    ''' </summary>
    <Fact>
    Public Sub EndedParts_AreHiddenWhenTicked()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET ProduceEnd = '2020/01/01', flg_stock = 1 WHERE Hinban = 'KF-100H';")
        Ph04.basFanPlanning.gcnMstDatabase.Close()
        Dim strShown As String = OnHinban(strRoot, Function(h)
                                                       h.cmdHontai_0.PerformClick()
                                                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(h.chkSeisanFlg, New Object() {EventArgs.Empty})
                                                       Dim strRows As String = ""
                                                       For r As Integer = 1 To h.flexKiki.Rows.Count - 1
                                                           strRows &= CStr(h.flexKiki(r, 2)) & "," & CStr(h.flexKiki(r, 0)).StartsWith("終了品(2020") & "," & (h.flexKiki.Rows(r).HeightDisplay > 0) & "|"
                                                       Next
                                                       h.cmdSelect_1.PerformClick()   ' 戻る: the list closed, the part kept
                                                       Return strRows & Ph04.basFanPlanning.L_W.SelectSeisan_K
                                                   End Function, "", False)
        Ph04.basFanPlanning.L_W.SelectSeisan_K = 0
        Assert.Equal("KF-100H,True,False|VF-100A,False,True|1", strShown.Split(":"c)(0))
    End Sub

    ''' <summary>
    ''' 006-20: 一括変更 from VF-100A to VF-100J (frmAllRev, then OK in 変更品番の確認, which lists both rooms and tells that
    ''' no hood fits the conditions) rewrites the part of both rooms; 保存 writes them. It starts as a 局所換気 品番変更
    ''' leaves the page (gintHinbanSw 1): 一括変更 on the 常時換気 grid still lists and changes that grid's parts.
    ''' </summary>
    <Fact>
    Public Sub BulkChange_ReplacesThePartInEveryRoom()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'VF-100A', 1), (1, 2, 0, 0, 'VF-100A', 1);")
        Dim strSeen As String = ""
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Ph04.basFanPlanning.gintHinbanSw = 1
                     Answer(Function(w)
                                Dim a As Ph04.frmAllRev = TryCast(w, Ph04.frmAllRev)
                                If a Is Nothing Then Return False
                                a.cboNewHinban.SelectedIndex = a.cboNewHinban.FindString("VF-100J")
                                Dim tmr As New Timer With {.Interval = 300}
                                AddHandler tmr.Tick, Sub()
                                                         For Each m As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                                                             If m Is a OrElse m Is f OrElse Not m.Visible OrElse Not m.Modal Then Continue For
                                                             Dim b As Button = FindButton(m, "OK")
                                                             If b Is Nothing OrElse Not b.Enabled Then Continue For
                                                             strSeen &= m.Text & "|"
                                                             b.PerformClick()
                                                             Exit For
                                                         Next
                                                     End Sub
                                tmr.Start()
                                a.OK_Button.PerformClick()
                                tmr.Stop()
                                Return True
                            End Function, Sub() f.cmdUnitSet.PerformClick())
                     strShown = Parts(f)
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("フード品番変更|変更品番の確認|", strSeen)
        Assert.Equal("Living:VF-100J|Bed:VF-100J", strShown)
        Assert.Equal("VF-100J|VF-100J", Sqlite(strDb, "select group_concat(Hinban,'|') from tblHinban"))
    End Sub

    ''' <summary>
    ''' 006-26: Living's area typed as 20 in the grid gives its volume 50.0 (× 2.5 m) and needed air 25.0 (× 0.5 times/h, one decimal by tblMath_Method);
    ''' its room name is not editable (BeforeEdit opens no editor).
    ''' </summary>
    <Fact>
    Public Sub RoomFigures_EditRecalculatesTheRow()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.flexSelect.Row = 3 : f.flexSelect.Col = 2
                     f.flexSelect.StartEditing()
                     strShown = (f.flexSelect.Editor Is Nothing) & ";"
                     f.flexSelect.Col = 7
                     f.flexSelect.StartEditing()
                     f.flexSelect.Editor.Text = "20"
                     f.flexSelect.Col = 8   ' leaving the cell ends the edit
                     strShown &= CStr(f.flexSelect(3, 9)) & "," & CStr(f.flexSelect(3, 14))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("True;50.0,25.0", strShown)
    End Sub

    ''' <summary>
    ''' 006-32 (with 006-3): on a project whose drawing is already edited (tblPhase.mcintPhaseEdit1 1), プラン変更 to plan 21
    ''' asks in diaSymbolKill which symbols to keep; its default (keep comments, non-ventilated areas, arrows) keeps the
    ''' label and the background, deletes the fan symbol and the chosen parts.
    ''' </summary>
    <Fact>
    Public Sub PlanChange_KeepsTheChosenSymbolKinds()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, "INSERT INTO tblPhase (mcintPhaseSelect, mcintPhaseEdit1) VALUES (1, 1);" &
               " INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, 'VF-100A', 1), (1, 2, 0, 0, 'VF-100A', 1);" &
               " INSERT INTO tblZukei (ZumenID, ZukeiType, Strings, RoomID, Hinban) VALUES (1, 'zktBackground', 'plan.jpg', 0, ''), (1, 'zktLabel', 'Living', 1, ''), (1, 'zktSymbolD', '', 1, 'VF-100A');")
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Function(w)
                                If CStr(w.Tag) = "Initialize" Then Return False
                                Dim p As Ph04.frmPlanSet = TryCast(w, Ph04.frmPlanSet)
                                If p IsNot Nothing Then
                                    p.cmdPlan_21.PerformClick()
                                    p.OK_Button.PerformClick()
                                Else
                                    Dim b As Button = FindButton(w, "OK", "はい(Y)", "はい", "Yes")
                                    If b IsNot Nothing Then b.PerformClick()
                                End If
                                Return False
                            End Function, Sub() f.cmdPlan.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("zktBackground|zktLabel", Sqlite(strDb, "select group_concat(ZukeiType,'|') from (select ZukeiType from tblZukei order by ZukeiType)"))
        Assert.Equal("0", Sqlite(strDb, "select count(*) from tblHinban"))
    End Sub

    ''' <summary>006-32: プラン変更 with diaSymbolKill's default keeps the local equipment symbols, also when there are more than 301 of them.</summary>
    <Fact>
    Public Sub PlanChange_KeepsManyLocalSymbols()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, "INSERT INTO tblPhase (mcintPhaseSelect, mcintPhaseEdit1) VALUES (1, 1);" &
               " INSERT INTO tblZukei (ZumenID, ZukeiType, Strings, RoomID, KikiType, Value1, Hinban) WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 302) SELECT 1, 'zktSymbolFan', '', 1, 2, i, 'VF-100A' FROM n;")
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Function(w)
                                If CStr(w.Tag) = "Initialize" Then Return False
                                Dim p As Ph04.frmPlanSet = TryCast(w, Ph04.frmPlanSet)
                                If p IsNot Nothing Then
                                    p.cmdPlan_21.PerformClick()
                                    p.OK_Button.PerformClick()
                                Else
                                    Dim b As Button = FindButton(w, "OK", "はい(Y)", "はい", "Yes")
                                    If b IsNot Nothing Then b.PerformClick()
                                End If
                                Return False
                            End Function, Sub() f.cmdPlan.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("302", Sqlite(strDb, "select count(*) from tblZukei where KikiType = 2"))
    End Sub

    ''' <summary>006-25 judges the side chosen at once: 給気側 hands DuctRASA 0 to what CalcEffect reads, so the exhaust fans' 260 m3/h no longer count (設計換気量 0.00, 不適合); 排気側 judges them again.</summary>
    <Fact>
    Public Sub SupplyBasis_JudgesTheChosenSide()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optRASA_0.Checked = True
                     strShown = f.lblKanki_2.Text & f.lblKanki_1.Text & "," & Sqlite(strDb, "select DuctRASA from tblBukken") & ";"
                     f.optRASA_1.Checked = True
                     strShown &= f.lblKanki_2.Text & f.lblKanki_1.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("0.00不適合,0;260.00適合", strShown)
    End Sub

    ''' <summary>
    ''' 006-28 then 006-29: 保存 leaves the local row 台所 without a part as it showed it (no "#" in its part cell),
    ''' so leaving the page still asks about local rows without a part (局所換気の確認; キャンセル stays).
    ''' </summary>
    <Fact>
    Public Sub Save_LeavesTheRowsAsShown()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(MakeProject(strRoot), mcstrKitchen)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                     strShown = CStr(f.flexOther(1, 6)) & ";" & Answer(Press("キャンセル", "OK"), Sub() f.ProcessPageOutSelect()).Contains("局所換気の確認")
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal(";True", strShown)
    End Sub

    ''' <summary>006-8, 局所換気: with the local grid shown, the visible 品番変更 opens 品番情報 on its selected row 台所.</summary>
    <Fact>
    Public Sub LocalView_ChangePartOpensTheLocalRow()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(MakeProject(strRoot), mcstrKitchen)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optZyouji_1.Checked = True
                     f.flexOther.Row = 1
                     Answer(Function(w)
                                Dim h As Ph04.frmHinban = TryCast(w, Ph04.frmHinban)
                                If h Is Nothing OrElse CStr(h.Tag) <> "START" Then Return False
                                strShown = h.lblRoomName.Text & "," & Ph04.basFanPlanning.gintHinbanSw
                                h.cmdCancel.PerformClick()
                                Return True
                            End Function, Sub() f.cmdHinban_0.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("台所,1", strShown)
    End Sub

    ''' <summary>
    ''' 006-8 with 006-28: on Living, saved without a part, 品番情報's 天井換気扇 VF-100A (the plan's own unit) lists
    ''' the outdoor hoods of its hood type (the shipped FY-HD100, FY-HD100S) and no colour name (the part has no colour suffix);
    ''' FY-HD100, 適用 and 保存 write the unit and its hood.
    ''' </summary>
    <Fact>
    Public Sub HandPickedUnit_TakesItsHoodAndIsSaved()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, "INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 1, 0, 0, '#', 0), (1, 2, 0, 0, 'VF-100A', 1); INSERT INTO tblBuzai VALUES (2, 1, 'FY-HD100', '屋外フード', 1, 2500, 0, 0, 0);")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.flexSelect.Row = 3
                     Answer(Function(w)
                                Dim h As Ph04.frmHinban = TryCast(w, Ph04.frmHinban)
                                If h Is Nothing OrElse CStr(h.Tag) <> "START" Then Return False
                                ' A message in between (no hood for the unit) is closed and noted.
                                Dim tmr As New Timer With {.Interval = 300}
                                AddHandler tmr.Tick, Sub()
                                                         For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                             If m IsNot h AndAlso m IsNot f AndAlso m.Modal AndAlso m.Visible Then strShown &= m.Text & "|" : m.Close()
                                                         Next
                                                     End Sub
                                tmr.Start()
                                h.cboKikiSyu.SelectedIndex = 0   ' 天井換気扇
                                h.cmdHontai_0.PerformClick()
                                h.flexKiki.Row = 2   ' VF-100A
                                h.cmdSelect_0.PerformClick()
                                strShown &= "[" & h.lblColor.Text & "]"   ' VF-100A carries no colour suffix: no colour name
                                For r As Integer = 1 To h.flexKiki.Rows.Count - 1
                                    strShown &= CStr(h.flexKiki(r, 2)) & ","
                                Next
                                h.flexKiki.Row = 1
                                h.cmdSelect_0.PerformClick()
                                h.cmdApply.PerformClick()
                                tmr.Stop()
                                Return True
                            End Function, Sub() f.cmdHinban_0.PerformClick())
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("[]FY-HD100,FY-HD100S,", strShown)
        Assert.Equal("VF-100A|FY-HD100", Sqlite(strDb, "select h.Hinban||'|'||b.HinbanB from tblHinban h join tblBuzai b on b.RoomID = h.RoomID and b.Syu = 1 where h.RoomID = 1"))
    End Sub

    ''' <summary>
    ''' 006-8/9 with 006-18 on the 局所換気 view: 品番変更 on 台所 lists the local type 天井換気扇 and its shipped units (the local
    ''' fan VF-150B among them); VF-150B, 選択 and 適用 put it on the row; the visible 機器クリア (Yes) then clears that local row,
    ''' the constant rows keeping their parts.
    ''' </summary>
    <Fact>
    Public Sub LocalView_PickThenClearTheLocalPart()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(MakeProject(strRoot), mcstrKitchen)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optZyouji_1.Checked = True
                     f.flexOther.Row = 1
                     Answer(Function(w)
                                Dim h As Ph04.frmHinban = TryCast(w, Ph04.frmHinban)
                                If h Is Nothing OrElse CStr(h.Tag) <> "START" Then Return False
                                h.cboKikiSyu.SelectedIndex = h.cboKikiSyu.FindStringExact("天井換気扇")
                                strShown = h.cboKikiSyu.SelectedIndex & ";"
                                If h.cboKikiSyu.SelectedIndex < 0 Then h.cmdCancel.PerformClick() : Return True
                                h.cmdHontai_0.PerformClick()
                                For r As Integer = 1 To h.flexKiki.Rows.Count - 1
                                    strShown &= CStr(h.flexKiki(r, 2)) & ","
                                    If CStr(h.flexKiki(r, 2)) = "VF-150B" Then h.flexKiki.Row = r
                                Next
                                h.cmdSelect_0.PerformClick()
                                h.cmdApply.PerformClick()
                                Return True
                            End Function, Sub() f.cmdHinban_0.PerformClick())
                     strShown &= ";" & CStr(f.flexOther(1, 6)) & ";"
                     Answer(Press("Yes", "はい", "はい(Y)"), Sub() f.cmdKikiCls.PerformClick())
                     strShown &= CStr(f.flexOther(1, 6)) & ";" & Parts(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("0;KF-100H,VF-100A,VF-150B,;VF-150B;;Living:VF-100A|Bed:VF-100A", strShown)
    End Sub

    ''' <summary>
    ''' 006-18 then 006-28, 局所換気: the visible 機器クリア (Yes) on 台所's saved part VF-150B leaves the row as the
    ''' loader gives a local row without a part, so 保存 goes on and writes 台所 without a part ("#").
    ''' </summary>
    <Fact>
    Public Sub LocalView_ClearThenSave()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot)
        Sqlite(strDb, mcstrKitchen & " INSERT INTO tblHinban (ZumenID, RoomID, RoomIDSub, KikiType, Hinban, Daisu) VALUES (1, 3, 0, 1, 'VF-150B', 1);")
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optZyouji_1.Checked = True
                     f.flexOther.Row = 1
                     Answer(Press("Yes", "はい", "はい(Y)"), Sub() f.cmdKikiCls.PerformClick())
                     Answer(Press("OK", "はい", "Yes"), Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("#", Sqlite(strDb, "select group_concat(Hinban) from tblHinban where RoomID = 3"))
    End Sub

    ''' <summary>
    ''' 006-9, 局所換気: each unit 品番情報 offers 台所 (KF-100H, VF-100A, VF-150B) has its shipped flows: 選択
    ''' lists its notches with their exhaust flow, and no 風量取得 message shows.
    ''' </summary>
    <Fact>
    Public Sub LocalView_OfferedUnitsHaveFlows()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(MakeProject(strRoot), mcstrKitchen)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     f.optZyouji_1.Checked = True
                     f.flexOther.Row = 1
                     Answer(Function(w)
                                Dim h As Ph04.frmHinban = TryCast(w, Ph04.frmHinban)
                                If h Is Nothing OrElse CStr(h.Tag) <> "START" Then Return False
                                ' A message in between (no flows for the unit) is closed and noted.
                                Dim tmr As New Timer With {.Interval = 300}
                                AddHandler tmr.Tick, Sub()
                                                         For Each m As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                             If m IsNot h AndAlso m IsNot f AndAlso m.Modal AndAlso m.Visible Then strShown &= m.Text & "|" : m.Close()
                                                         Next
                                                     End Sub
                                tmr.Start()
                                h.cboKikiSyu.SelectedIndex = h.cboKikiSyu.FindStringExact("天井換気扇")
                                For Each strUnit As String In {"KF-100H", "VF-100A", "VF-150B"}
                                    h.cmdHontai_0.PerformClick()
                                    For r As Integer = 1 To h.flexKiki.Rows.Count - 1
                                        If CStr(h.flexKiki(r, 2)) = strUnit Then h.flexKiki.Row = r
                                    Next
                                    h.cmdSelect_0.PerformClick()
                                    ' KF-100H takes an outdoor hood: its 選択 lists the hoods, and the first (FY-HD100) is chosen.
                                    If strUnit = "KF-100H" Then h.flexKiki.Row = 1 : h.cmdSelect_0.PerformClick()
                                    strShown &= strUnit & ":"
                                    For r As Integer = 1 To h.flexHinban.Rows.Count - 1
                                        If CStr(h.flexHinban(r, 5)) <> "" Then strShown &= CStr(h.flexHinban(r, 0)) & CStr(h.flexHinban(r, 2)) & ","
                                    Next
                                    strShown &= ";"
                                Next
                                tmr.Stop()
                                h.cmdCancel.PerformClick()
                                Return True
                            End Function, Sub() f.cmdHinban_0.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("KF-100H:強110,;VF-100A:強130,弱100,;VF-150B:強200,弱150,;", strShown)
    End Sub

    ''' <summary>006-5: 機器の選定条件設定 names the series of the shipped outdoor hoods for each side it shows: 常時機器 and 局所機器, 給気 and 排気.</summary>
    <Fact>
    Public Sub Conditions_ShowTheHoodSeriesOfEachSide()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph04.frmMain = ShowPage(strRoot)
                 Try
                     Answer(Function(w)
                                Dim d As Ph04.diaKiki = TryCast(w, Ph04.diaKiki)
                                If d Is Nothing OrElse CStr(d.Tag) = "Initialize" Then Return False
                                strShown = d.lblMsgHood_OA_0.Text & "|" & d.lblMsgHood_EA_0.Text & "|" & d.lblMsgHood_OA_1.Text & "|" & d.lblMsgHood_EA_1.Text
                                d.Cancel_Button.PerformClick()
                                Return True
                            End Function, Sub() f.cmdKikiInit.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("｢FY-HD100」シリーズ|｢FY-HD100」シリーズ|｢FY-HD100」シリーズ|｢FY-HD100」シリーズ", strShown)
    End Sub
End Class
