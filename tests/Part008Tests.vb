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

    ''' <summary>Closes the editor as after a hand-over.</summary>
    Private Shared Sub CloseEditor(ByVal f As Form)
        Global.EFanPlanPh09.basFanPlanning.mintUploadStart = 1
        f.Close()
        f.Dispose()
        Global.EFanPlanPh09.basFanPlanning.mintUploadStart = 0
        Global.EFanPlanPh09.basFanPlanning.gcnDatabase.Close()
        PumpUntil(Function() f.IsDisposed, 5)
    End Sub

    ''' <summary>Runs body while each modal window that opens gets the next answer (queued on it; further ones get their first button); returns the titles and texts seen.</summary>
    Friend Shared Function AnswerEach(ByVal fMain As Form, ByVal answers As Action(Of Form)(), ByVal body As Action) As String
        Dim strSeen As String = ""
        Dim intNext As Integer = 0
        Dim lstDone As New List(Of Form)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each w As Form In Application.OpenForms
                                     If w IsNot fMain AndAlso w.Visible AndAlso w.Modal AndAlso Not lstDone.Contains(w) Then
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
                                 PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                                 For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                     lstRows.Add(CStr(dlg.flexKikiList.Item(r, 11)) & "|" & CStr(dlg.flexKikiList.Item(r, 13)) & "|" & CStr(dlg.flexKikiList.Item(r, 18)) & "|" & CStr(dlg.flexKikiList.Item(r, 24)))
                                 Next
                                 dlg.cmdCansel.PerformClick()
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
End Class
