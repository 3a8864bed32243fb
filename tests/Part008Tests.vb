Imports System.IO
Imports Xunit

''' <summary>008 EFanPlanPh09, 申請用プラン図編集 (phase 12).</summary>
Public Class Part008Tests

    ''' <summary>
    ''' A run folder with a planned project K0008: one drawing (plan1.bmp) and one text shape on the application
    ''' plan, the hand-over ini as LinkExe writes it (PhaseNo 12); User\KaisyaDB as 002 leaves it.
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
        Sqlite(strDb, "INSERT INTO tblBukken (Kenmei, EditDate) VALUES ('プラン邸','2025/01/01'); INSERT INTO tblPlan (PlanNo,PlanGroupNo,PlanName) VALUES (1,1,'第3種');" &
               "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (1,'plan1.bmp',1,'1階',100);" &
               "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,GroopNo,KikiType,RoomID,RoomIDSub,ColorCodeName) VALUES (1,1,'zktText','テスト文字',2000,2000,3000,500,5,0,1,0,0,0,0,'Black');")
        Return strRoot
    End Function

    ''' <summary>Clicks 次へ (the button's window, found by its name) and answers the question with the default button.</summary>
    Private Shared Sub ClickNextAndAnswerYes(ByVal p As Process)
        ' A click lost while the editor is still busy after its start is given again.
        Dim dtEnd As Date = Now.AddSeconds(20)
        Do
            Part007Tests.ClickButton("次へ")
        Loop Until WaitWindow(p, "EFanPlanPh09", 5) OrElse Now > dtEnd
        Assert.True(WaitWindow(p, "EFanPlanPh09", 1), "no question after 次へ")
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

    Private Const mcFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>In-process: the editor shown on K0008 as the program starts it (Load, then Activated) from the hand-over values.</summary>
    Private Shared Function ShowEditor(ByVal strRoot As String, Optional ByVal intPlanNo As Short = 1) As Global.EFanPlanPh09.frmMain
        PointIni(Global.EFanPlanPh09.basFanPlanning.gIni, strRoot)
        With Global.EFanPlanPh09.basFanPlanning.L_W
            .KanriNo = "K0008" : .PhaseNo = 12 : .JobNo = 1 : .PlanNo = intPlanNo : .PlanGroupNo = 1 : .ZumenID = 1 : .Kenmei = "プラン邸" : .Hz = 50
        End With
        Dim f As Global.EFanPlanPh09.frmMain = Global.EFanPlanPh09.My.MyProject.Forms.frmMain
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.Text.Contains("(K0008)"), 60), "the editor did not open")
        Return f
    End Function

    ''' <summary>Closes the editor as after a hand-over, and its databases.</summary>
    Private Shared Sub CloseEditor(ByVal f As Form)
        Global.EFanPlanPh09.basFanPlanning.mintUploadStart = 1
        f.Close()
        f.Dispose()
        Global.EFanPlanPh09.basFanPlanning.mintUploadStart = 0
        Global.EFanPlanPh09.basFanPlanning.gcnDatabase.Close()
        ' The master stays open across starts in one process: the next test's run folder opens its own.
        Global.EFanPlanPh09.basFanPlanning.gcnMstDatabase.Close()
        PumpUntil(Function() f.IsDisposed, 5)
    End Sub

    ''' <summary>Runs body while each modal window that opens gets the next answer (queued on it; further ones get their first button); returns the titles and texts seen.</summary>
    Friend Shared Function AnswerEach(ByVal fMain As Form, ByVal answers As Action(Of Form)(), ByVal body As Action) As String
        Dim strSeen As String = ""
        Dim intNext As Integer = 0
        Dim lstDone As New List(Of Form)
        Dim dicSeen As New Dictionary(Of Form, Date)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each w As Form In Application.OpenForms
                                     If w IsNot fMain AndAlso w.Visible AndAlso w.Modal AndAlso Not lstDone.Contains(w) AndAlso Not dicSeen.ContainsKey(w) Then dicSeen(w) = Now
                                     ' Answered once activated (forms set up their controls in Activated), or after 5 s without.
                                     If w IsNot fMain AndAlso w.Visible AndAlso w.Modal AndAlso Not lstDone.Contains(w) AndAlso (Form.ActiveForm Is w OrElse Now > dicSeen(w).AddSeconds(5)) Then
                                         lstDone.Add(w)
                                         strSeen &= w.Text & "|"
                                         For Each fi As Reflection.FieldInfo In w.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                             If fi.FieldType Is GetType(String) Then strSeen &= CStr(fi.GetValue(w)) & "|"
                                         Next
                                         Dim answer As Action(Of Form) = AddressOf PressButton
                                         If intNext < answers.Length Then answer = answers(intNext)
                                         intNext += 1
                                         Dim wAnswer As Form = w
                                         w.BeginInvoke(Sub() answer(wAnswer))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        body()
        tmr.Stop()
        Return strSeen
    End Function

    ''' <summary>Presses the window's button with the text (Mono's message boxes say Yes/No; the first button when strText is "").</summary>
    Friend Shared Sub PressButton(ByVal w As Form, Optional ByVal strText As String = "")
        Dim stack As New Stack(Of Control)
        stack.Push(w)
        Do While stack.Count > 0
            For Each c As Control In stack.Pop().Controls
                If TypeOf c Is Button AndAlso (strText = "" OrElse c.Text.Replace("&", "").StartsWith(strText)) Then DirectCast(c, Button).PerformClick() : Exit Sub
                stack.Push(c)
            Next
        Loop
    End Sub

    ''' <summary>The editor's shapes (the drawing in memory) of the given drawing type (Zukei.intType).</summary>
    Private Shared Function Shapes(ByVal intType As Integer) As List(Of Global.EFanPlanPh09.Zukei)
        Dim lst As New List(Of Global.EFanPlanPh09.Zukei)
        For Each z As Global.EFanPlanPh09.Zukei In Global.EFanPlanPh09.basZumen.mcolZukeis
            If z.intType = intType Then lst.Add(z)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' 008-16: シンボル全削除, answered No, keeps the drawing; answered Yes, deletes the shapes (here the text) and keeps the
    ''' background.
    ''' </summary>
    <Fact>
    Public Sub DeleteAll_YesDeletesShapesKeepsBackground_NoKeeps()
        Dim strRoot As String = MakePlannedProject()
        Dim intText(1) As Integer, intBack As Integer = -1
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim intTextType As Integer = Global.EFanPlanPh09.Zukei.ZukeiType.zktText
                     AnswerEach(f, {Sub(w) PressButton(w, "No")}, Sub() f.cmdDeleteZukeiAll.PerformClick())
                     intText(0) = Shapes(intTextType).Count
                     AnswerEach(f, {Sub(w) PressButton(w, "Yes")}, Sub() f.cmdDeleteZukeiAll.PerformClick())
                     intText(1) = Shapes(intTextType).Count
                     intBack = Shapes(Global.EFanPlanPh09.Zukei.ZukeiType.zktBackground).Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({1, 0}, intText)
        Assert.Equal(1, intBack)
    End Sub

    ''' <summary>008-20: コメント整列 moves the selected comments to the leftmost one's left edge; with none selected it says so.</summary>
    <Fact>
    Public Sub AlignComments_LinesUpSelectedComments()
        Dim strRoot As String = MakePlannedProject()
        Dim strSeen As String = Nothing
        Dim lngLeft(2) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     strSeen = AnswerEach(f, {}, Sub() f.cmdAdjust.PerformClick())
                     Dim z(2) As Global.EFanPlanPh09.Zukei
                     For i As Integer = 0 To 2
                         z(i) = New Global.EFanPlanPh09.Zukei
                         z(i).intType = 26 : z(i).lngValue1 = 3000 + i * 500 : z(i).lngValue2 = 1000 + i * 400 : z(i).strStrings = "コメント" & i
                         z(i).blnSelect = (i < 2)
                         Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z(i))
                     Next
                     f.cmdAdjust.PerformClick()
                     For i As Integer = 0 To 2
                         lngLeft(i) = z(i).lngValue1
                     Next
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Contains("整列するコメントを選択して下さい。", strSeen)
        Assert.Equal({3000, 3000, 4000}, lngLeft)
    End Sub

    ''' <summary>008-25: 保存 (current number) writes the page's shapes, a new text among them, to tblZukei (application plan, ZumenType 1).</summary>
    <Fact>
    Public Sub Save_WritesShapesToTblZukei()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Dim strSeen As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh09.Zukei
                     z.intType = Global.EFanPlanPh09.Zukei.ZukeiType.zktText : z.lngValue1 = 4000 : z.lngValue2 = 3000 : z.lngValue5 = 2000 : z.lngValue6 = 500
                     z.lngValue7 = 5 : z.sngValue9 = 1 : z.strStrings = "追加文字" : z.strColorCodeName = "Black"
                     Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z)
                     strSeen = AnswerEach(f, {Sub(w)
                                                  Dim dlg As Global.EFanPlanPh09.frmSave = DirectCast(w, Global.EFanPlanPh09.frmSave)
                                                  dlg.optSyori_0.Checked = True
                                                  dlg.OK_Button.PerformClick()
                                              End Sub}, Sub() f.cmdSave.PerformClick())
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.StartsWith("物件ファイル保存の確認", strSeen)
        Assert.Equal("テスト文字" & vbLf & "追加文字", Sqlite(strDb, "SELECT Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktText' ORDER BY Value1;").Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' 008-2: choosing the 図面２ tab saves page 1 (its shapes to tblZukei, the edit flag) and loads drawing 2 (L_W.ZumenID 2,
    ''' its own text shape); a tab past the last drawing falls back to the last one.
    ''' </summary>
    <Fact>
    Public Sub Tab_SavesPageAndLoadsNextDrawing()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (2,'plan1.bmp',1,'2階',100);" &
                      "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,ColorCodeName) VALUES (2,1,'zktText','二階の文字',2000,2000,3000,500,5,0,1,'Black');")
        Dim strText As String = Nothing
        Dim intZumen(1) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     f.TabControl.SelectedIndex = 1
                     PumpUntil(Function() Global.EFanPlanPh09.basFanPlanning.L_W.ZumenID = 2, 20)
                     intZumen(0) = Global.EFanPlanPh09.basFanPlanning.L_W.ZumenID
                     For Each z In Shapes(Global.EFanPlanPh09.Zukei.ZukeiType.zktText)
                         strText &= z.strStrings
                     Next
                     f.TabControl.SelectedIndex = 3
                     PumpUntil(Function() False, 1)
                     intZumen(1) = f.TabControl.SelectedIndex
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({2, 1}, intZumen)
        Assert.Equal("二階の文字", strText)
        Assert.Equal("1", Sqlite(strDb, "SELECT mcintPhaseEdit1 FROM tblPhase;"))
        Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktBackground';"))
    End Sub

    ''' <summary>
    ''' 008-10/008-11 on a free-design (duct) plan: the legend dialog opened at start lists the unit, its ducts per kind and
    ''' size (two φ100 ducts in one row, counted 2; the φ150 one apart), and the floor-crossing grille with the destination its
    ''' duct-plan symbol carries (kind 330 + 2).
    ''' </summary>
    <Fact>
    Public Sub DuctLegend_ListsUnitDuctsAndGrilleDestination()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80;" &
                      "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'FAN-A',1,0,0),('G',2,1,'GRILLE-A',1,3,0);" &
                      "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,2,2,100,'B1'),(1,0,1,100,'B1'),(2,0,3,150,'B1');" &
                      "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value9) VALUES (1,0,'zktSymbolAirOut','0,0,0,0,0,0,2,0,0,2',3000,3000,500,500,1);")
        Dim lstRows As New List(Of String)
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                                             lstRows.Add(CStr(dlg.flexKikiList.Item(r, 11)) & "|" & CStr(dlg.flexKikiList.Item(r, 13)) & "|" & CStr(dlg.flexKikiList.Item(r, 18)) & "|" & CStr(dlg.flexKikiList.Item(r, 24)))
                                                         Next
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub},
                            Sub() f = ShowEditor(strRoot, 80))
                 CloseEditor(f)
             End Sub)
        Assert.Contains("ダクト(φ100)|2|12|ﾀﾞｸﾄ", lstRows)
        Assert.Contains("ダクト(φ150)|1|12|ﾀﾞｸﾄ", lstRows)
        ' Part numbers that the master does not know are shown blank; the grille's label carries its duct's length.
        Assert.Contains("|1|332|排気ｸﾞﾘﾙ(:3m)", lstRows)
        Assert.Contains("|1|1|常時機器", lstRows)
    End Sub

    ''' <summary>
    ''' 008-4: with the text selected, ｺﾋﾟｰ then 貼り付け adds a second text; 元に戻す takes the paste back (Undo&lt;n&gt;.dat); 削除
    ''' deletes the selected text and 元に戻す brings it back.
    ''' </summary>
    <Fact>
    Public Sub EditTools_CopyPasteDeleteUndo()
        Dim strRoot As String = MakePlannedProject()
        Dim intCount(3) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim intText As Integer = Global.EFanPlanPh09.Zukei.ZukeiType.zktText
                     Dim click As Action(Of String) = Sub(strItem) f.tlbMain.Items(strItem).PerformClick()
                     click("SelectNow")
                     Shapes(intText)(0).blnSelect = True
                     click("Copy") : click("Paste")
                     intCount(0) = Shapes(intText).Count
                     click("Undo")
                     intCount(1) = Shapes(intText).Count
                     For Each z In Shapes(intText)
                         z.blnSelect = True
                     Next
                     click("Delete")
                     intCount(2) = Shapes(intText).Count
                     click("Undo")
                     intCount(3) = Shapes(intText).Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({2, 1, 0, 1}, intCount)
    End Sub

    ''' <summary>008-26 (back): 戻る on a simple-design plan saves the page's shapes (background written back) and hands over phase 7, equipment setup (EFanLink_10.ini).</summary>
    <Fact>
    Public Sub Back_SavesPageAndHandsOverToEquipment()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        ' Phase 7's exe is left out, so the hand-over ends in LinkExe's "not found" message in this process.
        File.Delete(Path.Combine(strRoot, "EFanPlanPh04.exe"))
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "申請用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(3000)
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=7") OrElse Now > dtEnd
                    For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
                        If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10)) = "戻る" Then
                            Xdotool("mousemove --window " & strId.Trim() & " 8 8 click 1")
                            Exit For
                        End If
                    Next
                    Threading.Thread.Sleep(3000)
                Loop
                Assert.Contains("PhaseNo=7", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenType=1 AND ZukeiType='zktBackground';"))
                Assert.Equal("テスト文字", Sqlite(strDb, "SELECT Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktText';"))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 008-3: 実際の大きさ shows the drawing 1:1 (destination = bitmap size), 全体表示 fits it into the canvas; ズーム and 選択
    ''' switch the canvas mode; 次を選択 selects one shape after the other, passing over the background and pipe texts (group
    ''' 900), and from the last one wraps round to the first.
    ''' </summary>
    <Fact>
    Public Sub ViewAndSelectTools_ZoomModesAndSelectNext()
        Dim strRoot As String = MakePlannedProject()
        Dim lngDst(1) As Integer, intMode(1) As Integer, strSel As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim lead = f.leadMain(0)
                     Dim click As Action(Of String) = Sub(strItem) f.tlbMain.Items(strItem).PerformClick()
                     click("AlignSource")
                     lngDst(0) = lead.DstWidth - lead.BitmapWidth
                     click("AlignAll")
                     lngDst(1) = If(lead.DstWidth <= lead.Width AndAlso lead.DstHeight <= lead.Height AndAlso (lead.DstWidth = lead.Width OrElse lead.DstHeight = lead.Height), 1, 0)
                     click("Zoom")
                     intMode(0) = Global.EFanPlanPh09.basZumen.mintCurrentMode
                     click("SelectNow")
                     intMode(1) = Global.EFanPlanPh09.basZumen.mintCurrentMode
                     Dim colZ = Global.EFanPlanPh09.basZumen.mcolZukeis
                     ' The drawing holds: the text, the background, a second text and a pipe text (group 900, not selectable).
                     For Each intGroop As Integer In {0, 900}
                         Dim z As New Global.EFanPlanPh09.Zukei
                         z.intType = Global.EFanPlanPh09.Zukei.ZukeiType.zktText : z.lngValue1 = 300 : z.lngValue2 = 200 : z.lngValue5 = 100 : z.lngValue6 = 30
                         z.lngValue7 = 5 : z.sngValue9 = 1 : z.strStrings = "文字" & intGroop : z.lngGroopNo = intGroop : z.strColorCodeName = "Black"
                         colZ.Add(z)
                     Next
                     For i As Integer = 1 To 3
                         click("SelectNext")
                         For j As Integer = 1 To colZ.Count
                             If CType(colZ(j), Global.EFanPlanPh09.Zukei).blnSelect Then strSel &= j & ","
                         Next
                     Next
                     strSel &= Global.EFanPlanPh09.basZumen.mintCurrentMode & "/" & colZ.Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal(0, lngDst(0))
        Assert.Equal(1, lngDst(1))
        Assert.Equal({1, 0}, intMode)
        Assert.Equal("1,3,1,2/4", strSel)
    End Sub

    ''' <summary>
    ''' 008-6: keys on the form in select mode: S moves the selected text 0.5 mm right, Shift+S 10 mm; A at the left edge is
    ''' taken back (no move off the drawing); Del deletes it; outside select mode Del does nothing.
    ''' </summary>
    <Fact>
    Public Sub Keys_MoveAndDeleteSelectedText()
        Dim strRoot As String = MakePlannedProject()
        Dim lngX(3) As Integer, intCount(1) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim keyDown As Action(Of Keys) = Sub(k) f.GetType().GetMethod("frmMain_KeyDown", mcFlags).Invoke(f, {f, New KeyEventArgs(k)})
                     Dim intText As Integer = Global.EFanPlanPh09.Zukei.ZukeiType.zktText
                     Dim z As Global.EFanPlanPh09.Zukei = Shapes(intText)(0)
                     z.blnSelect = True
                     z.lngValue1 = 400 : z.lngValue2 = 300
                     Global.EFanPlanPh09.basZumen.ChangeMode(0)
                     keyDown(Keys.Delete)
                     intCount(0) = Shapes(intText).Count
                     Global.EFanPlanPh09.basZumen.ChangeMode(2)
                     lngX(0) = z.lngValue1
                     keyDown(Keys.S)
                     lngX(1) = z.lngValue1
                     keyDown(Keys.S Or Keys.Shift)
                     lngX(2) = z.lngValue1
                     z.lngValue1 = 1
                     keyDown(Keys.A)
                     lngX(3) = z.lngValue1
                     keyDown(Keys.Delete)
                     intCount(1) = Shapes(intText).Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({400, 402, 442, 1}, lngX)
        Assert.Equal({1, 0}, intCount)
    End Sub

    ''' <summary>
    ''' 008-21: the vent-arrow size 40% sets code 2 and 40 on every vent symbol (types 14–16), not on the text; 200% sets code
    ''' 0 and 200; the symbol text ratio 150% gives 1.5.
    ''' </summary>
    <Fact>
    Public Sub VentSizeAndSymbolRatio_SetOnVentSymbols()
        Dim strRoot As String = MakePlannedProject()
        Dim strVals As String = "", sngRatio As Single
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     For Each intType As Integer In {14, 16}
                         Dim z As New Global.EFanPlanPh09.Zukei
                         z.intType = intType : z.lngValue1 = 3000 : z.lngValue2 = 3000 : z.lngValue5 = 300 : z.lngValue6 = 300 : z.lngValue8 = 100 : z.sngValue9 = 1
                         Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z)
                     Next
                     For Each intIndex As Integer In {0, 3}
                         f.cboVentSize.SelectedIndex = intIndex
                         For Each z As Global.EFanPlanPh09.Zukei In Global.EFanPlanPh09.basZumen.mcolZukeis
                             If z.intType <> Global.EFanPlanPh09.Zukei.ZukeiType.zktBackground Then strVals &= z.intType & ":" & z.lngValue7 & "/" & z.lngValue8 & ","
                         Next
                     Next
                     f.KigouRatioUpDown.Value = 150
                     sngRatio = Global.EFanPlanPh09.basZumen.gsngKigouRatio
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("26:5/0,14:2/40,16:2/40,26:5/0,14:0/200,16:0/200,", strVals)
        Assert.Equal(1.5F, sngRatio)
    End Sub

    ''' <summary>
    ''' 008-24: 通気矢印コピー of the selected vent arrow (pointing up) says what it copied; 貼付け puts a copy where the right
    ''' click was; コピー解除 in the status bar ends the copy, after which 貼付け adds nothing; 通気矢印コピー with nothing
    ''' selected copies nothing.
    ''' </summary>
    <Fact>
    Public Sub VentArrows_CopyPasteAtClickAndRelease()
        Dim strRoot As String = MakePlannedProject()
        Dim strSeen As String = Nothing, intCount(2) As Integer, lngPasteX As Integer, lngNewX As Integer = -1, strStatus As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh09.Zukei
                     z.intType = 14 : z.lngValue1 = 300 : z.lngValue2 = 300 : z.lngValue5 = 100 : z.lngValue6 = -90 : z.lngValue8 = 100 : z.sngValue9 = 1 : z.strColorCodeName = "Black"
                     Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z)
                     AnswerEach(f, {}, Sub() f.MenuVentCopy.PerformClick())
                     Global.EFanPlanPh09.basZumen.gintPaste_X = 100 : Global.EFanPlanPh09.basZumen.gintPaste_Y = 100
                     f.MenuPaste.PerformClick()
                     intCount(0) = Shapes(14).Count
                     z.blnSelect = True
                     strSeen = AnswerEach(f, {}, Sub() f.MenuVentCopy.PerformClick())
                     Global.EFanPlanPh09.basZumen.gintPaste_X = 120 : Global.EFanPlanPh09.basZumen.gintPaste_Y = 80
                     lngPasteX = Global.EFanPlanPh09.basZumen.c2bX(120)
                     f.MenuPaste.PerformClick()
                     intCount(1) = Shapes(14).Count
                     If intCount(1) = 2 Then lngNewX = Shapes(14)(1).lngValue1
                     f.stbMainCmdKaizyo.PerformClick()
                     strStatus = f.stbMain.Items(Global.EFanPlanPh09.basVentCopy.stbMainIndex.Label_Copy).Text
                     f.MenuPaste.PerformClick()
                     intCount(2) = Shapes(14).Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Contains("選択した「通気シンボル(上方向)」をコピーしました。", strSeen)
        Assert.Equal({1, 2, 2}, intCount)
        Assert.Equal(lngPasteX, lngNewX)
        Assert.Equal("通気矢印シンボルコピー：(なし)", strStatus)
    End Sub

    ''' <summary>
    ''' 008-22: the legend on a separate sheet (optHanreiDisp_1) turns the drawing tools and comment buttons off, names the tab
    ''' 凡例表 and drops a range frame (type 44); back on the drawing (optHanreiDisp_0) the tools are on again.
    ''' </summary>
    <Fact>
    Public Sub LegendPlace_SeparateSheetTurnsDrawingToolsOff()
        Dim strRoot As String = MakePlannedProject()
        Dim strState As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh09.Zukei
                     z.intType = 44 : z.lngValue1 = 100 : z.lngValue2 = 100 : z.lngValue3 = 300 : z.lngValue4 = 300
                     Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z)
                     For Each opt As RadioButton In {f.optHanreiDisp_1, f.optHanreiDisp_0}
                         opt.Checked = True
                         strState &= f.tlbMain.Items("Line").Enabled & "," & f.tlbMain.Items("EditText").Enabled & "," & f.cmdComment.Enabled & "," &
                                     f.TabControl.TabPages(0).Text.Contains("凡例表") & "," & Shapes(44).Count & "|"
                     Next
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("False,False,False,True,0|True,True,True,False,0|", strState)
    End Sub

    ''' <summary>
    ''' K0008 with a room (LDK) whose 24-hour unit VF-100A ×2 on notch 強 the equipment step set (tblHinban), a room label already on the
    ''' drawing (the text in group 100, so the start runs no legend), and the master's shape T1 (fan) for the unit's kind.
    ''' </summary>
    Private Shared Function MakeRoomProject() As String
        Dim strRoot As String = MakePlannedProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblRoom (ZumenID,SeqNumber,FloorID,FloorNew,Floor,RoomName,RoomHeight,RoomType,RoomTypeID,RoomArea,RoomCapacity,RoomID,Ventilation,KikiType_0,ApplyKbn) VALUES (1,1,1,'1F','1F','LDK',2.4,'居室',1,20,48,1,0.5,1,51);" &
               "INSERT INTO tblHinban (ZumenID,RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,NotchType) VALUES (1,1,0,0,'VF-100A','天井換気扇',2,'強');" &
               "UPDATE tblZukei SET GroopNo=100;")
        Return strRoot
    End Function

    ''' <summary>
    ''' 008-5: シンボル and 通気 paste a fan symbol (type 5) and a vent arrow (type 14); 塗りつぶし四角 then a click without drag draws
    ''' nothing, a drag on the canvas draws a filled box (type 24) from the press to the release point; テキスト adds the text typed
    ''' in frmTextPaste.
    ''' </summary>
    <Fact>
    Public Sub DrawingTools_PasteSymbolsDrawBoxAndText()
        Dim strRoot As String = MakePlannedProject()
        Dim strState As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim click As Action(Of String) = Sub(strItem) f.tlbMain.Items(strItem).PerformClick()
                     click("SymbolFan") : click("Ventilation0")
                     strState &= Shapes(5).Count & "," & Shapes(14).Count & "|"
                     click("Box3")
                     Global.EFanPlanPh09.basZumen.LEAD_MouseDown(1, 0, 100, 100)
                     Global.EFanPlanPh09.basZumen.LEAD_MouseUp(1, 0, 100, 100)
                     strState &= Shapes(24).Count & "|"
                     click("Box3")
                     Global.EFanPlanPh09.basZumen.LEAD_MouseDown(1, 0, 100, 100)
                     Global.EFanPlanPh09.basZumen.LEAD_MouseMove(1, 0, 200, 150)
                     Global.EFanPlanPh09.basZumen.LEAD_MouseUp(1, 0, 200, 150)
                     Dim b As Global.EFanPlanPh09.Zukei = Shapes(24)(0)
                     strState &= (b.lngValue1 = Global.EFanPlanPh09.basZumen.c2bX(100)) & "," & (b.lngValue5 = Global.EFanPlanPh09.basZumen.c2bX(200) - Global.EFanPlanPh09.basZumen.c2bX(100)) & "|"
                     AnswerEach(f, {Sub(w)
                                        Dim dlg As Global.EFanPlanPh09.frmTextPaste = DirectCast(w, Global.EFanPlanPh09.frmTextPaste)
                                        dlg.txtStrings.Text = "追記"
                                        dlg.cmdPaste.PerformClick()
                                    End Sub}, Sub() click("EditText"))
                     For Each z In Shapes(Global.EFanPlanPh09.Zukei.ZukeiType.zktText)
                         strState &= z.strStrings.TrimEnd() & ","
                     Next
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("1,1|0|True,True|テスト文字,追記,", strState)
    End Sub

    ''' <summary>008-7: a wheel notch up over the focused canvas zooms the drawing ×1.2, a notch down takes it back.</summary>
    <Fact>
    Public Sub WheelZoom_NotchUpAndDown()
        Dim strRoot As String = MakePlannedProject()
        Dim lngW(2) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim lead = f.leadMain(0)
                     lead.Focus()
                     PumpUntil(Function() lead.Focused, 5)
                     Dim wheel As Action(Of Integer) = Sub(intDelta) f.GetType().GetMethod("frmMain_MouseWheel", mcFlags).Invoke(f, {f, New MouseEventArgs(MouseButtons.None, 0, 100, 100, intDelta)})
                     lngW(0) = lead.DstWidth
                     wheel(120)
                     lngW(1) = lead.DstWidth
                     wheel(-120)
                     lngW(2) = lead.DstWidth
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal(CInt(lngW(0) * 1.2), lngW(1))
        Assert.InRange(lngW(2), lngW(0) - 1, lngW(0) + 1)
    End Sub

    ''' <summary>
    ''' 008-29 with 008-9 and 008-8: the room row chosen gives the balloon caption (its unit) and turns シンボル and 吹出しラベル on;
    ''' 吹出しラベル then a press and release on the canvas places a label (type 17) with that caption; シンボル pastes, for each of the
    ''' room's 2 units, the fan symbol of its shape T1 (type 19) and its numeral mark (type 11).
    ''' </summary>
    <Fact>
    Public Sub RoomSelect_BalloonLabelAndSymbolPaste()
        Dim strRoot As String = MakeRoomProject()
        Dim strCaption As String = Nothing, strState As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     f.flexRoomEdit1.Row = 1
                     f.GetType().GetMethod("flexRoomEdit1_RowColChange", mcFlags).Invoke(f, {f.flexRoomEdit1, EventArgs.Empty})
                     strCaption = f.txtLabelBoxCaption.Text
                     strState &= f.cmdSymbolPaste.Enabled & "," & f.cmdLabelPaste_0.Enabled & "|"
                     f.cmdLabelPaste_0.PerformClick()
                     Global.EFanPlanPh09.basZumen.LEAD_MouseDown(1, 0, 300, 200)
                     Global.EFanPlanPh09.basZumen.LEAD_MouseUp(1, 0, 340, 230)
                     For Each z In Shapes(17)
                         strState &= (z.strStrings = strCaption) & "|"
                     Next
                     f.cmdSymbolPaste.PerformClick()
                     strState &= Shapes(19).Count & "," & Shapes(11).Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Contains("VF-100A", strCaption)
        Assert.Equal("True,True|True|2,2", strState)
    End Sub

    ''' <summary>
    ''' 008-30: started with a recovery interval of 0 minutes (gIni.intAutoSaveInterval), the page's recovery timer runs after
    ''' the start and its tick writes the page's shapes, a new text among them, to tblZukei; the status bar counts down.
    ''' </summary>
    <Fact>
    Public Sub AutoSave_TimerWritesPageShapes()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Dim blnRun As Boolean, strStatus As String = Nothing
        OnUi(Sub()
                 Global.EFanPlanPh09.basFanPlanning.gIni.intAutoSaveInterval = 0
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     blnRun = f.AutoSaveTimer.Enabled
                     Dim z As New Global.EFanPlanPh09.Zukei
                     z.intType = Global.EFanPlanPh09.Zukei.ZukeiType.zktText : z.lngValue1 = 4000 : z.lngValue2 = 3000 : z.lngValue5 = 2000 : z.lngValue6 = 500
                     z.lngValue7 = 5 : z.sngValue9 = 1 : z.strStrings = "回復用" : z.strColorCodeName = "Black"
                     Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z)
                     PumpUntil(Function() f.stbMain.Items(1).Text.Contains("回復用データ保存まで"), 30)
                     strStatus = f.stbMain.Items(1).Text
                 Finally
                     CloseEditor(f)
                     Global.EFanPlanPh09.basFanPlanning.gIni.intAutoSaveInterval = 5
                 End Try
             End Sub)
        Assert.True(blnRun, "the recovery timer is not running")
        Assert.Contains("回復用データ保存まで", strStatus)
        Assert.Contains("回復用", Sqlite(strDb, "SELECT Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktText';"))
    End Sub

    ''' <summary>008-31: ﾌﾟﾗﾝ図ﾚｲｱｳﾄ設定・変更 and Preview do nothing: the drawing, the mode, the view and the phase stay, no window opens.</summary>
    <Fact>
    Public Sub DeadControls_ChangeNothing()
        Dim strRoot As String = MakePlannedProject()
        Dim strBefore As String = Nothing, strAfter As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim state As Func(Of String) = Function() Global.EFanPlanPh09.basZumen.mcolZukeis.Count & "," & Global.EFanPlanPh09.basZumen.mintCurrentMode & "," & f.leadMain(0).DstWidth & "," & Global.EFanPlanPh09.basFanPlanning.L_W.PhaseNo & "," & Application.OpenForms.Count
                     strBefore = state()
                     f.cmdPlanIni.PerformClick()
                     f.cmdPreviewEdit_0.PerformClick()
                     PumpUntil(Function() False, 1)
                     strAfter = state()
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal(strBefore, strAfter)
    End Sub

    ''' <summary>
    ''' 008-23: 共用エリア枠色変更 on the selected shared-area frame (type 53) opens the colour dialog on the frame's colour (Plum); the
    ''' colour chosen (DarkOrange) is set on the frame, and the frame is deselected.
    ''' </summary>
    <Fact>
    Public Sub AreaColor_SetsChosenColourOnFrame()
        Dim strRoot As String = MakePlannedProject()
        Dim strTitle As String = Nothing, strColor As String = Nothing, blnSel As Boolean = True
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh09.Zukei
                     z.intType = 53 : z.lngValue1 = 300 : z.lngValue2 = 300 : z.lngValue5 = 200 : z.lngValue6 = 200 : z.lngValue8 = 100 : z.sngValue9 = 1
                     z.strColorCodeName = "Plum" : z.blnSelect = True
                     Global.EFanPlanPh09.basZumen.mcolZukeis.Add(z)
                     AnswerEach(f, {Sub(w)
                                        Dim dlg As Global.EFanPlanPh09.frmPopAreaColor = DirectCast(w, Global.EFanPlanPh09.frmPopAreaColor)
                                        PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                                        strTitle = dlg.Text & "/" & dlg.optColorCode_1.Checked
                                        dlg.optColorCode_2.Checked = True
                                        dlg.OK_Button.PerformClick()
                                    End Sub}, Sub() f.MenuAreaBox.PerformClick())
                     strColor = z.strColorCodeName
                     blnSel = z.blnSelect
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("共用エリア枠の色設定/True", strTitle)
        Assert.Equal("DarkOrange", strColor)
        Assert.False(blnSel)
    End Sub

    ''' <summary>
    ''' 008-19: コメント追加（一覧選択） lists the comments of PlanComment.mdb (copied to the user folder) and pastes the chosen one as a
    ''' comment shape (text, type 26, beside the drawing's own text) ending in a line break and sized by its lines as pasted text is;
    ''' キャンセル pastes nothing.
    ''' </summary>
    <Fact>
    Public Sub StockComment_PastesChosenComment()
        Dim strRoot As String = MakePlannedProject()
        Sqlite(Path.Combine(strRoot, "Msta", "PlanComment.mdb"), "INSERT INTO tblPlanComment (RecNo,ID,PlanComment) VALUES (1,1,'換気扇は常時運転'),(2,2,'給気口を開ける');")
        Dim lstSeen As New List(Of String), intCount(1) As Integer, lngSize(1) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     AnswerEach(f, {Sub(w) DirectCast(w, Global.EFanPlanPh09.frmComment).cmdCansel.PerformClick()}, Sub() f.cmdComment.PerformClick())
                     intCount(0) = Shapes(26).Count
                     AnswerEach(f, {Sub(w)
                                        Dim dlg As Global.EFanPlanPh09.frmComment = DirectCast(w, Global.EFanPlanPh09.frmComment)
                                        For Each o In dlg.lstComment.Items
                                            lstSeen.Add(CStr(o))
                                        Next
                                        dlg.lstComment.SelectedIndex = 1
                                        dlg.cmdOK.PerformClick()
                                    End Sub}, Sub() f.cmdComment.PerformClick())
                     For Each z In Shapes(26)
                         lstSeen.Add(z.strStrings)
                         lngSize(0) = z.lngValue5 : lngSize(1) = z.lngValue6
                     Next
                     intCount(1) = Shapes(26).Count
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({1, 2}, intCount)
        Assert.Equal({"換気扇は常時運転", "給気口を開ける", "テスト文字", "給気口を開ける" & vbCrLf}, lstSeen)
        Assert.True(lngSize(0) > 0 AndAlso lngSize(1) > 0, "size " & lngSize(0) & "x" & lngSize(1))
        Assert.True(File.Exists(Path.Combine(strRoot, "User", "PlanComment.mdb")))
    End Sub

    ''' <summary>
    ''' 008-19 (一覧編集): two rounds of 追加 → 登録 store each comment once (numbered by the table), so the picker lists A, B, C;
    ''' a third round's 削除 of B removes only B.
    ''' </summary>
    <Fact>
    Public Sub StockCommentList_RegisterTwiceThenDelete_KeepsEachOnce()
        Dim strRoot As String = MakePlannedProject()
        Dim lstSeen As New List(Of String)
        Dim edit As Func(Of String, Action(Of Form)) = Function(strText) Sub(w)
                                                                              DirectCast(w, Global.EFanPlanPh09.frmCommentEdit).txtComment.Text = strText
                                                                              DirectCast(w, Global.EFanPlanPh09.frmCommentEdit).OK_Button.PerformClick()
                                                                          End Sub
        Dim list As Func(Of Integer, Action(Of Form)) = Function(intAdds) Sub(w)
                                                                             Dim dlg As Global.EFanPlanPh09.frmPlanComment = DirectCast(w, Global.EFanPlanPh09.frmPlanComment)
                                                                             For i As Integer = 1 To intAdds
                                                                                 dlg.cmdAdd.PerformClick()
                                                                             Next
                                                                             If intAdds = 0 Then dlg.flexComment.Row = 2 : dlg.cmdDel.PerformClick()
                                                                             dlg.OK_Button.PerformClick()
                                                                         End Sub
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     AnswerEach(f, {Sub(w)
                                        Dim dlg As Global.EFanPlanPh09.frmComment = DirectCast(w, Global.EFanPlanPh09.frmComment)
                                        dlg.cmdEdit.PerformClick()
                                        dlg.cmdEdit.PerformClick()
                                        lstSeen.AddRange(dlg.lstComment.Items.Cast(Of String))
                                        dlg.cmdEdit.PerformClick()
                                        dlg.cmdCansel.PerformClick()
                                    End Sub, list(2), edit("A"), edit("B"), list(1), edit("C"), list(0), Sub(w) PressButton(w, "Yes")},
                                Sub() f.cmdComment.PerformClick())
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({"A", "B", "C"}, lstSeen)
        Assert.Equal("A" & vbLf & "C", Sqlite(Path.Combine(strRoot, "User", "PlanComment.mdb"), "SELECT PlanComment FROM tblPlanComment ORDER BY RecNo;"))
    End Sub

    ''' <summary>
    ''' 008-28: leaving the page with fewer fan symbols than the room's units (none for VF-100A ×2) shows the check; OK keeps the
    ''' page (its shapes stay), OK with 無視して次へ lets the page go.
    ''' </summary>
    <Fact>
    Public Sub SymbolCheck_MismatchKeepsPageUnlessIgnored()
        Dim strRoot As String = MakeRoomProject()
        Dim blnOut(1) As Boolean, strSeen As String = Nothing, intLeft As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     strSeen = AnswerEach(f, {Sub(w) DirectCast(w, Global.EFanPlanPh09.diaSymbolChk).OK_Button.PerformClick()}, Sub() blnOut(0) = f.ProcessPageOutEdit1())
                     intLeft = Global.EFanPlanPh09.basZumen.mcolZukeis.Count
                     AnswerEach(f, {Sub(w)
                                        Dim dlg As Global.EFanPlanPh09.diaSymbolChk = DirectCast(w, Global.EFanPlanPh09.diaSymbolChk)
                                        dlg.chkOK.Checked = True
                                        dlg.OK_Button.PerformClick()
                                    End Sub}, Sub() blnOut(1) = f.ProcessPageOutEdit1())
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.StartsWith("設定機器と配置シンボルチェック", strSeen)
        Assert.Equal({False, True}, blnOut)
        Assert.True(intLeft > 0)
    End Sub

    ''' <summary>
    ''' The room project with a second room (Bath, VF-150B ×1) and no room label yet (so the start runs the legend dialog).
    ''' </summary>
    Private Shared Function MakeLegendProject() As String
        Dim strRoot As String = MakeRoomProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblRoom (ZumenID,SeqNumber,FloorID,FloorNew,Floor,RoomName,RoomHeight,RoomType,RoomTypeID,RoomArea,RoomCapacity,RoomID,Ventilation,KikiType_0,ApplyKbn) VALUES (1,2,1,'1F','1F','Bath',2.4,'居室',1,4,10,2,0.5,1,51);" &
               "INSERT INTO tblHinban (ZumenID,RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,NotchType) VALUES (1,2,0,0,'VF-150B','天井換気扇',1,'強');" &
               "UPDATE tblZukei SET GroopNo=0;")
        Return strRoot
    End Function

    ''' <summary>Clicks the main window at the point (client coordinates of the main window).</summary>
    Private Shared Sub ClickMain(ByVal p As Process, ByVal x As Integer, ByVal y As Integer)
        For Each strW As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
            If strW.Trim() <> "" AndAlso Xdotool("getwindowname " & strW.Trim()).Contains("申請用プラン図編集") Then
                Xdotool("windowactivate --sync " & strW.Trim())
                Xdotool("mousemove --window " & strW.Trim() & " " & x & " " & y & " click 1")
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' 008-17: 画像を読込（写真、ｲﾒｰｼﾞ）, a picture file chosen in the file dialog: the file is copied to Work\K0008\Pic and the
    ''' picture (red) is placed on the drawing.
    ''' </summary>
    <Fact>
    Public Sub Photo_CopiedToProjectAndPlaced()
        Dim strRoot As String = MakePlannedProject()
        Using b As New Drawing.Bitmap(200, 100, Drawing.Imaging.PixelFormat.Format24bppRgb)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                g.Clear(Drawing.Color.Red)
            End Using
            b.Save(Path.Combine(strRoot, "photo1.bmp"), Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Dim strShot As String = Path.Combine(strRoot, "shot.png")
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "申請用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(3000)
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until WaitWindow(p, "Open", 3) OrElse Now > dtEnd
                    Part007Tests.ClickButton("画像を読込（写真、ｲﾒｰｼﾞ）")
                Loop
                Threading.Thread.Sleep(1000)
                Xdotool("type --delay 20 """ & Path.Combine(strRoot, "photo1.bmp") & """")
                Xdotool("key Return")
                dtEnd = Now.AddSeconds(30)
                Do Until File.Exists(Path.Combine(strRoot, "Work", "K0008", "Pic", "photo1.bmp")) OrElse Now > dtEnd
                    Threading.Thread.Sleep(500)
                Loop
                Threading.Thread.Sleep(2000)
                Using pShot As Process = Process.Start("import", "-window root """ & strShot & """")
                    pShot.WaitForExit()
                End Using
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.True(File.Exists(Path.Combine(strRoot, "Work", "K0008", "Pic", "photo1.bmp")), "the picture was not copied to the project")
        Dim intRed As Integer = 0
        Using bShot As New Drawing.Bitmap(strShot)
            For x As Integer = 0 To 756 Step 4
                For y As Integer = 130 To 676 Step 4
                    If bShot.GetPixel(x, y).ToArgb() = Drawing.Color.Red.ToArgb() Then intRed += 1
                Next
            Next
        End Using
        Assert.True(intRed > 100, "the picture is not on the drawing")
    End Sub

    ''' <summary>
    ''' 008-27: the 物件情報 step button of the step bar saves the page (its shapes to tblZukei, the edit flag) and hands over
    ''' phase 3 (EFanLink_10.ini).
    ''' </summary>
    <Fact>
    Public Sub Jump_StepButtonSavesAndHandsOver()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        ' Phase 3's exe is left out, so the hand-over ends in LinkExe's "not found" message in this process.
        File.Delete(Path.Combine(strRoot, "EFanPlanPh00.exe"))
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "申請用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(3000)
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=3") OrElse Now > dtEnd
                    ClickMain(p, 131, 28)
                    Threading.Thread.Sleep(3000)
                Loop
                Assert.Contains("PhaseNo=3", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.Equal("1", Sqlite(strDb, "SELECT mcintPhaseEdit1 FROM tblPhase;"))
                Assert.Equal("テスト文字", Sqlite(strDb, "SELECT Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktText';"))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 008-15 with 008-13 (room form): started on rooms without labels, the editor opens 凡例ラベル作成; 凡例に風量設定を表示する
    ''' checked, then OK and Yes to carry the settings over to the customer plan, writes the legend settings to tblZukeiKigou
    ''' for both plan types: air-flow notch on (1), hood colour off (0).
    ''' </summary>
    <Fact>
    Public Sub LegendRoom_OkWritesLegendSettings()
        Dim strRoot As String = MakeLegendProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Using p As Process = StartExe(strRoot, "EFanPlanPh09.exe")
            Try
                Assert.True(WaitWindow(p, "凡例ラベル作成"), "the legend dialog did not open")
                Threading.Thread.Sleep(3000)
                Part007Tests.ClickButton("凡例に風量設定を表示する")
                Threading.Thread.Sleep(2000)
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until WaitWindow(p, "シンボル記号設定の流用", 3) OrElse Now > dtEnd
                    Part007Tests.ClickButton("OK")
                Loop
                Threading.Thread.Sleep(1000)
                Xdotool("key --clearmodifiers Return")
                dtEnd = Now.AddSeconds(30)
                Do Until Sqlite(strDb, "SELECT COUNT(*) FROM tblZukeiKigou;") = "4" OrElse Now > dtEnd
                    Threading.Thread.Sleep(500)
                Loop
                Threading.Thread.Sleep(2000)
                Assert.Equal("1|legend_HoodCLR|0" & vbLf & "1|legend_notch|1" & vbLf & "2|legend_HoodCLR|0" & vbLf & "2|legend_notch|1",
                             Sqlite(strDb, "SELECT ZumenType, Hinban, Kigou FROM tblZukeiKigou ORDER BY ZumenType, Hinban;").Replace(vbCr, ""))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>Runs body once the legend dialog's Activated has built its list (Tag ""), without blocking: the answer may come while Activated is still running.</summary>
    Private Shared Sub AfterListBuilt(ByVal dlg As Form, ByVal body As Action)
        Dim tmrWait As New Timer With {.Interval = 200}
        AddHandler tmrWait.Tick, Sub()
                                     If CStr(dlg.Tag) <> "" Then Exit Sub
                                     tmrWait.Stop()
                                     body()
                                 End Sub
        tmrWait.Start()
    End Sub

    ''' <summary>
    ''' 008-12 (room form): ↓下へ移動 moves the chosen equipment row below the next one and ↑上へ移動 moves it back; on the first
    ''' row ↑ says it can't move further and keeps the order.
    ''' </summary>
    <Fact>
    Public Sub LegendRoom_UpDownMovesRows_StopsAtTop()
        Dim strRoot As String = MakeLegendProject()
        Dim strOrder As String = "", strSeen As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 Dim order As Func(Of Global.EFanPlanPh09.frmSymbolLabel, String) =
                     Function(dlg)
                         Dim str As String = ""
                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                             str &= CStr(dlg.flexKikiList.Item(r, 11)) & ","
                         Next
                         Return str & "|"
                     End Function
                 strSeen = AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabel = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabel)
                                 AfterListBuilt(dlg, Sub()
                                                         strOrder &= order(dlg)
                                                         dlg.flexKikiList.Row = 1 : dlg.flexKikiList.RowSel = 1
                                                         dlg.cmdDown.PerformClick()
                                                         strOrder &= order(dlg)
                                                         dlg.cmdUp.PerformClick()
                                                         strOrder &= order(dlg)
                                                         dlg.cmdUp.PerformClick()
                                                         strOrder &= order(dlg)
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub},
                            Sub() f = ShowEditor(strRoot))
                 CloseEditor(f)
             End Sub)
        Dim strRows() As String = strOrder.Split("|"c)
        Assert.Equal("VF-100A,VF-150B,", strRows(0))
        Assert.Equal("VF-150B,VF-100A,", strRows(1))
        Assert.Equal(strRows(0), strRows(2))
        Assert.Equal(strRows(0), strRows(3))
        Assert.Contains("これ以上 上に移動できません。", strSeen)
    End Sub

    ''' <summary>008-12 (room form): 並び順設定 with 機器ID orders the equipment rows by their part numbers (a text key).</summary>
    <Fact>
    Public Sub LegendRoom_SortByKikiIdOrdersRowsByPartNumber()
        Dim strRoot As String = MakeLegendProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "UPDATE tblHinban SET Hinban=CASE RoomID WHEN 1 THEN 'VF-150B' ELSE 'VF-100A' END;")
        Dim strOrder As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabel = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabel)
                                 AfterListBuilt(dlg, Sub()
                                                         dlg.cmdSort.PerformClick()
                                                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                                             strOrder &= CStr(dlg.flexKikiList.Item(r, 11)) & ","
                                                         Next
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub,
                             Sub(m)
                                 DirectCast(m, Global.EFanPlanPh09.frmSortSet).lstKoumoku.SetItemChecked(2, True)
                                 DirectCast(m, Global.EFanPlanPh09.frmSortSet).cmdOK.PerformClick()
                             End Sub},
                            Sub() f = ShowEditor(strRoot))
                 CloseEditor(f)
             End Sub)
        Assert.Equal("VF-100A,VF-150B,", strOrder)
    End Sub

    ''' <summary>
    ''' 008-15 (duct form): all items picked, OK and Yes to carry the settings over to the customer plan: the legend goes on the
    ''' drawing (the unit's symbol drawn from its duct-plan shape) and the duct rows and legend settings are written to
    ''' tblZukeiKigou for both plan types.
    ''' </summary>
    <Fact>
    Public Sub LegendDuct_OkWritesSymbolsAndLegend()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        ' The duct plan as 007 saves it: the unit's shape carries its BuzaiID (field 6) and part number.
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80;" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'FAN-A',1,0,0),('G',2,1,'GRILLE-A',1,3,0);" &
               "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,2,2,100,'B1'),(2,0,3,150,'B1');" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value9) VALUES (1,0,'zktSymbolMainUnit','1,D,1,天井換気扇,,1,1,FAN-A,,0,0,1,0',3000,3000,250,0,250,1);")
        Dim blnOpen As Boolean = True, strUnit As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                                             dlg.flexKikiList.SetCellCheck(r, 7, C1.Win.C1FlexGrid.CheckEnum.Checked)
                                                         Next
                                                         Try
                                                             dlg.cmdOK.PerformClick()
                                                         Finally
                                                             blnOpen = dlg.Visible
                                                             If blnOpen Then dlg.cmdCansel.PerformClick()
                                                         End Try
                                                     End Sub)
                             End Sub,
                             Sub(w) PressButton(w, "Yes")},
                            Sub() f = ShowEditor(strRoot, 80))
                 For Each z As Global.EFanPlanPh09.Zukei In Global.EFanPlanPh09.basZumen.mcolZukeis
                     If z.lngGroopNo > 0 AndAlso z.lngGroopNo < 400 AndAlso z.intType = 27 Then strUnit &= z.strStrings & "|"
                 Next
                 CloseEditor(f)
             End Sub)
        Assert.False(blnOpen, "OK did not finish the legend")
        ' The unit's legend symbol is drawn from its duct-plan shape.
        Assert.Equal("1,D,1,天井換気扇,,1,1,FAN-A,,0,0,1,0|", strUnit)
        Assert.Equal("1|B1-100,B1-150,HanreiBunri,legend_HoodCLR,legend_notch" & vbLf & "2|B1-100,B1-150,HanreiBunri,legend_HoodCLR,legend_notch",
                     Sqlite(strDb, "SELECT ZumenType, group_concat(Hinban) FROM (SELECT * FROM tblZukeiKigou ORDER BY Hinban) GROUP BY ZumenType;").Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' 008-22 (duct colours): on a free-design plan the duct colour list holds the master's modes (CodeIndexD DuctColorMode);
    ''' the third, by size, sets mode 3, and saving the page writes it to tblZumenSitei.DuctColor_A (application plan).
    ''' </summary>
    <Fact>
    Public Sub DuctColour_ChosenModeSavedWithPage()
        Dim strRoot As String = MakePlannedProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80;")
        Dim strItems As String = "", intMode As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub},
                            Sub() f = ShowEditor(strRoot, 80))
                 Try
                     For Each o In f.cboDuctColor.Items
                         strItems &= CStr(o) & ","
                     Next
                     f.cboDuctColor.SelectedIndex = 2
                     intMode = Global.EFanPlanPh09.basZumen.gintDuctColorMode
                     Global.EFanPlanPh09.basZumen.UpdateZukeiData(1)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("ダクト材質別に色分け,系統（給気・排気）別に２色,ダクト径別に色分け,", strItems)
        Assert.Equal(3, intMode)
        Assert.Equal("3", Sqlite(strDb, "SELECT DuctColor_A FROM tblZumenSitei;"))
    End Sub

    ''' <summary>
    ''' 008-13 with 008-15 (duct form): the drawing's legend says "air-flow notch shown" (tblZukeiKigou legend_notch 1), so the
    ''' dialog opens with 凡例に風量設定を表示する checked; unchecking it turns the flag off, and キャンセル puts the drawing's setting
    ''' back.
    ''' </summary>
    <Fact>
    Public Sub LegendDuct_NotchFlag_CancelRestoresIt()
        Dim strRoot As String = MakePlannedProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "UPDATE tblPlan SET PlanNo=80;" &
               "INSERT INTO tblZukeiKigou VALUES (1,1,9999,'legend_notch','1',0,'','');")
        Dim strFlags As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         strFlags &= dlg.chkNotch.Checked & ","
                                                         dlg.chkNotch.Checked = False
                                                         strFlags &= Global.EFanPlanPh09.basZumen.gintLegend_Notch_D & ","
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub},
                            Sub() f = ShowEditor(strRoot, 80))
                 strFlags &= Global.EFanPlanPh09.basZumen.gintLegend_Notch_D
                 CloseEditor(f)
             End Sub)
        Assert.Equal("True,0,1", strFlags)
    End Sub

    ''' <summary>
    ''' 008-12 (duct form): 記号再付与, answered Yes, gives the listed items their symbols again from A (the letters typed over
    ''' them are replaced); answered No, it leaves them.
    ''' </summary>
    <Fact>
    Public Sub LegendDuct_ReletterGivesSymbolsFromA()
        Dim strRoot As String = MakePlannedProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "UPDATE tblPlan SET PlanNo=80;" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'FAN-A',1,0,0),('G',2,1,'GRILLE-A',1,3,0);" &
               "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,2,2,100,'B1'),(2,0,3,150,'B1');")
        Dim strLetters As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 Dim letters As Func(Of Global.EFanPlanPh09.frmSymbolLabelDuct, String) =
                     Function(dlg)
                         Dim str As String = ""
                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                             str &= CStr(dlg.flexKikiList.Item(r, 8))
                         Next
                         Return str & "|"
                     End Function
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                                             dlg.flexKikiList.Item(r, 8) = "Z"
                                                         Next
                                                         dlg.cmdKigou.PerformClick()
                                                         strLetters &= letters(dlg)
                                                         dlg.cmdKigou.PerformClick()
                                                         strLetters &= letters(dlg)
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub,
                             Sub(w) PressButton(w, "No"),
                             Sub(w) PressButton(w, "Yes")},
                            Sub() f = ShowEditor(strRoot, 80))
                 CloseEditor(f)
             End Sub)
        Dim strParts() As String = strLetters.Split("|"c)
        Assert.Matches("^Z+$", strParts(0))
        Assert.StartsWith("A", strParts(1))
        Assert.DoesNotContain("Z", strParts(1))
    End Sub

    ''' <summary>
    ''' 008-14 (duct form): ﾗﾍﾞﾙ再表示 on the chosen row previews its label text: the duct row reads "&lt;duct&gt; 一式".
    ''' </summary>
    <Fact>
    Public Sub LegendDuct_PreviewShowsLabelTextOfRow()
        Dim strRoot As String = MakePlannedProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "UPDATE tblPlan SET PlanNo=80;" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'VF-100A',1,0,0);" &
               "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,0,2,100,'B1');")
        Dim lstLabels As New List(Of String)
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                                             dlg.flexKikiList.Row = r
                                                             dlg.cmdCreate.PerformClick()
                                                             lstLabels.Add(CStr(dlg.flexKikiList.Item(r, 24)) & ":" & dlg.lblLabel.Text.Replace(vbCrLf, "/"))
                                                         Next
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub},
                            Sub() f = ShowEditor(strRoot, 80))
                 CloseEditor(f)
             End Sub)
        Assert.Contains("ﾀﾞｸﾄ:/ダクト(φ100) 一式//", lstLabels)
    End Sub

    ''' <summary>008-6: a move key in select mode with no shape selected moves nothing (not the last shape of the drawing).</summary>
    <Fact>
    Public Sub Keys_MoveKeyWithoutSelection_MovesNothing()
        Dim strRoot As String = MakePlannedProject()
        Dim strBefore As String = "", strAfter As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = ShowEditor(strRoot)
                 Try
                     Dim keyDown As Action(Of Keys) = Sub(k) f.GetType().GetMethod("frmMain_KeyDown", mcFlags).Invoke(f, {f, New KeyEventArgs(k)})
                     Dim place As Func(Of String) = Function()
                                                        Dim str As String = ""
                                                        For Each z As Global.EFanPlanPh09.Zukei In Global.EFanPlanPh09.basZumen.mcolZukeis
                                                            str &= z.intType & ":" & z.lngValue1 & "," & z.lngValue2 & "|"
                                                        Next
                                                        Return str
                                                    End Function
                     For Each z As Global.EFanPlanPh09.Zukei In Global.EFanPlanPh09.basZumen.mcolZukeis
                         z.blnSelect = False
                     Next
                     Global.EFanPlanPh09.basZumen.ChangeMode(2)
                     strBefore = place()
                     keyDown(Keys.S)
                     keyDown(Keys.Z Or Keys.Shift)
                     strAfter = place()
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.NotEqual("", strBefore)
        Assert.Equal(strBefore, strAfter)
    End Sub

    ''' <summary>
    ''' 008-12 (duct form): ↑上へ移動 on rows chosen upward from row 2 to the first row says it can't move further and leaves
    ''' the header row and the order as they were.
    ''' </summary>
    <Fact>
    Public Sub LegendDuct_UpOnBlockEndingAtFirstRow_StopsAtTop()
        Dim strRoot As String = MakePlannedProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "UPDATE tblPlan SET PlanNo=80;" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'FAN-A',1,0,0),('G',2,1,'GRILLE-A',1,3,0);" &
               "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,2,2,100,'B1'),(2,0,3,150,'B1');")
        Dim strOrder As String = "", strSeen As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh09.frmMain = Nothing
                 Dim order As Func(Of Global.EFanPlanPh09.frmSymbolLabelDuct, String) =
                     Function(dlg)
                         Dim str As String = ""
                         For r As Integer = 0 To dlg.flexKikiList.Rows.Count - 1
                             str &= CStr(dlg.flexKikiList.Item(r, 11)) & ","
                         Next
                         Return str & "|"
                     End Function
                 strSeen = AnswerEach(Global.EFanPlanPh09.My.MyProject.Forms.frmMain,
                            {Sub(w)
                                 Dim dlg As Global.EFanPlanPh09.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh09.frmSymbolLabelDuct)
                                 AfterListBuilt(dlg, Sub()
                                                         strOrder &= order(dlg)
                                                         dlg.flexKikiList.Row = 2 : dlg.flexKikiList.RowSel = 1
                                                         dlg.cmdUp.PerformClick()
                                                         strOrder &= order(dlg)
                                                         dlg.cmdCansel.PerformClick()
                                                     End Sub)
                             End Sub},
                            Sub() f = ShowEditor(strRoot, 80))
                 CloseEditor(f)
             End Sub)
        Dim strRows() As String = strOrder.Split("|"c)
        Assert.True(strRows(0).Split(","c).Length > 3, "fewer than two rows: " & strRows(0))
        Assert.Equal(strRows(0), strRows(1))
        Assert.Contains("これ以上 上に移動できません。", strSeen)
    End Sub
End Class
