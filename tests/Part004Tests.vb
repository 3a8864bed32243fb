Imports System.IO
Imports Xunit

''' <summary>004 EFanPlanPh01, drawing import and scale (phases 4/5).</summary>
Public Class Part004Tests

    ''' <summary>004-1: started as LinkExe starts it (PhaseNo 4, KanriNo in EFanLink_10.ini) on a project from phase 3, the setup window opens on that project.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_OpensDrawingSetup()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = StandInRulesTests.MakeProject(strRoot, "Work", "K0004", "図面テスト邸")
        StandInRulesTests.Sql(strDb, "UPDATE tblPhase SET mcintPhaseBukken=1;")
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"),
                          "[Link]" & vbCrLf & "JobNo=1" & vbCrLf & "PhaseNo=4" & vbCrLf & "KanriNo=K0004" & vbCrLf & "Kenmei=図面テスト邸" & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanPh01.exe")
            Try
                Assert.True(WaitWindow(p, "縮尺設定 - (K0004)"), "the drawing setup did not open on the project")
                Assert.False(p.HasExited)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 004-9: 縮尺計算 gives √(realW·realH / selW·selH) as "0.00" and writes it into flexZumen column 2 of the
    ''' current drawing; a selection of size 0 gives "0.00" instead of dividing by zero.
    ''' </summary>
    <Fact>
    Public Sub Calculate_ScaleFromRealAndSelectedSize()
        Dim strRoot As String = MakeRunFolder()
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanPlanPh01.basFanPlanning.gIni, strRoot)
                 Using f As New Global.EFanPlanPh01.frmMain()
                     Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                     f.GetType().GetMethod("InitiailizeControl", flags).Invoke(f, Nothing)
                     f.flexZumen.ColumnCount = 10
                     f.flexZumen.Rows.Add()
                     Global.EFanPlanPh01.basFanPlanning.L_W.ZumenID = 1
                     Dim click As Reflection.MethodInfo = f.GetType().GetMethod("cmdCalculate_Click", flags)
                     f.txtSelectWidth_0.Text = "100" : f.txtSelectHeight_0.Text = "80"
                     f.txtRealWidth_0.Text = "10000" : f.txtRealHeight_0.Text = "8000"
                     click.Invoke(f, New Object() {f.cmdCalculate_0, EventArgs.Empty})
                     strResult = f.txtScaleFactor_0.Text & "|" & CStr(f.flexZumen(2, 0).Value)
                     f.txtSelectWidth_0.Text = "0"
                     click.Invoke(f, New Object() {f.cmdCalculate_0, EventArgs.Empty})
                     strResult &= "|" & f.txtScaleFactor_0.Text
                 End Using
             End Sub)
        Assert.Equal("100.00|100.00|0.00", strResult)
    End Sub
    Private Const mcstrKanriNo As String = "K0004"
    Private Const mcFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>A run folder holding project K0004 from phase 3, handed over as LinkExe does (PhaseNo 4); returns its work database.</summary>
    Private Shared Function MakeK0004(ByVal strRoot As String) As String
        Dim strDb As String = StandInRulesTests.MakeProject(strRoot, "Work", mcstrKanriNo, "図面テスト邸")
        StandInRulesTests.Sql(strDb, "UPDATE tblPhase SET mcintPhaseBukken=1;")
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"),
                          "[Link]" & vbCrLf & "JobNo=1" & vbCrLf & "PhaseNo=4" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf)
        Return strDb
    End Function

    ''' <summary>In-process: the setup page shown on K0004 as the program starts it (Load, then Activated).</summary>
    Private Shared Function ShowPage(ByVal strRoot As String) As Global.EFanPlanPh01.frmMain
        PointIni(Global.EFanPlanPh01.basFanPlanning.gIni, strRoot)
        With Global.EFanPlanPh01.basFanPlanning.L_W
            .KanriNo = mcstrKanriNo : .PhaseNo = 4 : .JobNo = 1 : .PlanNo = 0
        End With
        Dim f As Global.EFanPlanPh01.frmMain = Global.EFanPlanPh01.My.MyProject.Forms.frmMain
        f.Show()
        Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.Text.Contains(mcstrKanriNo)), "the page did not open")
        Return f
    End Function

    ''' <summary>Closes the page as after a hand-over (no copy dialog).</summary>
    Private Shared Sub ClosePage(ByVal f As Form)
        Global.EFanPlanPh01.basFanPlanning.mintUploadStart = 1
        f.Close()
        Global.EFanPlanPh01.basFanPlanning.mintUploadStart = 0
        PumpUntil(Function() f.IsDisposed, 5)
    End Sub

    ''' <summary>Runs body while a timer hands the first modal window it opens to answer; returns that window's title and label texts.</summary>
    Private Shared Function Answer(ByVal fMain As Form, ByVal answerWith As Action(Of Form), ByVal body As Action) As String
        Dim strSeen As String = Nothing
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

    Private Shared Sub PressFirstButton(ByVal w As Form)
        For Each c As Control In w.Controls
            If TypeOf c Is Button Then DirectCast(c, Button).PerformClick() : Exit Sub
        Next
    End Sub

    ''' <summary>Ends every program started in the run folder (004 and the phase it handed over to).</summary>
    Private Shared Sub KillRun(ByVal strRoot As String)
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(strRoot) Then prc.Kill()
            Catch
            End Try
        Next
    End Sub

    ''' <summary>The shown X window named exactly strName (Mono names each control's window by its text).</summary>
    Private Shared Function WindowOf(ByVal strName As String) As String
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10)) = strName Then Return strId.Trim()
        Next
        Return ""
    End Function

    Private Shared Sub ClickButton(ByVal strText As String)
        Dim strId As String = WindowOf(strText)
        Assert.NotEqual("", strId)
        Xdotool("mousemove --window " & strId & " 8 8 click 1")
    End Sub

    ''' <summary>004-2: with no drawing set, choosing the 図面3 tab is refused with 「図面1」を先に設定 and tab 1 comes back.</summary>
    <Fact>
    Public Sub Tab_UnsetDrawing_IsRefused()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004(strRoot)
        Dim strSeen As String = Nothing
        Dim intTab As Integer = -1
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     f.TabControl.SelectedIndex = 2
                     strSeen = Answer(f, AddressOf PressFirstButton,
                                      Sub() f.GetType().GetMethod("TabControl_Click", mcFlags).Invoke(f, New Object() {f.TabControl, EventArgs.Empty}))
                     intTab = f.TabControl.SelectedIndex
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.NotNull(strSeen)
        Assert.Contains("「図面1」を先に設定して下さい。", strSeen)
        Assert.Equal(0, intTab)
    End Sub

    ''' <summary>
    ''' 004-11: 保存 (current number) copies the loaded drawing to Work\K0004\図面1.png and writes its tblZumen row. The
    ''' dialog's 現在の管理Noで保存 is drawn whole on the screen: dark pixels in the lower half of the option's text (its
    ''' caption ends in two line breaks; centred, Mono drew the three lines' first one with its upper half cut off).
    ''' </summary>
    <Fact>
    Public Sub Save_CopiesDrawingAndWritesTblZumen()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeK0004(strRoot)
        Dim strDir As String = Path.Combine(strRoot, "Work", mcstrKanriNo)
        Using bmp As New Bitmap(200, 100)
            bmp.Save(Path.Combine(strDir, "floor_VRD1.png"), Imaging.ImageFormat.Png)
        End Using
        ' Drawing 1 with its scale set (004-9), its image not yet saved under the project's name.
        Sqlite(strDb, "INSERT INTO tblZumen (SeqNumber, ZumenName, Scale_S, ScaleFactor, FileName, SelectWidth, SelectHeight, RealWidth, RealHeight) VALUES (1, '1F', 100, 100, '', 100, 80, 10000, 8000);")
        Dim strSeen As String = Nothing
        Dim intDark As Integer = 0
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     ' As the 図面読込 reply leaves it (004-3): the returned name in the box.
                     f.txtFileName_0.Text = "floor_VRD1.png"
                     f.txtRealWidth_0.Text = "10000" : f.txtRealHeight_0.Text = "8000"
                     Global.EFanPlanPh01.basFanPlanning.L_W.ZumenCnt = 1
                     strSeen = Answer(f, Sub(w)
                                             Dim dlg As Global.EFanPlanPh01.frmSave = TryCast(w, Global.EFanPlanPh01.frmSave)
                                             If dlg Is Nothing Then PressFirstButton(w) : Exit Sub
                                             PumpUntil(Function() False, 1)
                                             Dim rect As Rectangle = dlg.optSyori_0.RectangleToScreen(dlg.optSyori_0.ClientRectangle)
                                             Dim strShot As String = Path.Combine(strRoot, "Tmp", "save.png")
                                             Using pShot As Process = Process.Start("import", "-window root """ & strShot & """")
                                                 pShot.WaitForExit()
                                             End Using
                                             Using bShot As New Bitmap(strShot)
                                                 For x As Integer = rect.Left + 20 To rect.Right - 1
                                                     For y As Integer = rect.Top + rect.Height \ 2 To rect.Bottom - 1
                                                         If bShot.GetPixel(x, y).R < 100 Then intDark += 1
                                                     Next
                                                 Next
                                             End Using
                                             dlg.optSyori_0.Checked = True
                                             dlg.OK_Button.PerformClick()
                                         End Sub, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.StartsWith("物件ファイル保存の確認", strSeen)
        Assert.True(File.Exists(Path.Combine(strDir, "図面1.png")), "図面1.png not written")
        Assert.Contains("図面1.png", Sqlite(strDb, "select * from tblZumen"))
        Assert.True(intDark > 20, "現在の管理Noで保存 is cut")
    End Sub

    ''' <summary>004-13: 次へ saves and hands over to room setup: PhaseNo 6 in EFanLink_10.ini, 004 closes.</summary>
    <Fact>
    Public Sub Next_HandsOverToPhase6()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeK0004(strRoot)
        Using p As Process = StartExe(strRoot, "EFanPlanPh01.exe")
            Try
                Assert.True(WaitWindow(p, "縮尺設定 - (K0004)"))
                ClickButton("次へ")
                Assert.True(p.WaitForExit(30000), "004 did not close after the hand-over")
                Assert.Contains("PhaseNo=6", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>004-15: closing the window asks (frmCopy); 保存して終了 copies Work\K0004 to Data\K0004, clears the hand-over and ends.</summary>
    <Fact>
    Public Sub Close_CopiesTheProjectAndEnds()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeK0004(strRoot)
        Using p As Process = StartExe(strRoot, "EFanPlanPh01.exe")
            Try
                Assert.True(WaitWindow(p, "縮尺設定 - (K0004)"))
                CloseWindow(p)
                Assert.True(WaitWindow(p, "物件ファイル保存の確認"), "the copy dialog did not open")
                ClickButton("保存して終了")
                Assert.True(p.WaitForExit(30000), "004 did not end")
                Assert.True(File.Exists(Path.Combine(strRoot, "Data", mcstrKanriNo, "EFanPlan.mdb")))
                Assert.DoesNotContain("KanriNo=K0004", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub
    ''' <summary>004-6: 図面削除 (rooms kept) then 保存: the drawing's image is deleted, its tblZumen row goes and its rooms move to ZumenID 8.</summary>
    <Fact>
    Public Sub Delete_RemovesDrawingKeepsRooms()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeK0004(strRoot)
        Dim strImage As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "図面1.png")
        Using bmp As New Bitmap(200, 100)
            bmp.Save(strImage, Imaging.ImageFormat.Png)
        End Using
        Sqlite(strDb, "INSERT INTO tblZumen (SeqNumber, ZumenName, Scale_S, ScaleFactor, FileName, SelectWidth, SelectHeight, RealWidth, RealHeight) VALUES (1, '1F', 100, 100, '図面1.png', 100, 80, 10000, 8000);" &
                      " INSERT INTO tblRoom (RoomID, ZumenID, RoomName) VALUES (5, 1, 'LDK');")
        Dim strSeen As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Assert.Equal("図面1.png", f.txtFileName_0.Text.Trim())
                     strSeen = Answer(f, Sub(w)
                                             Dim dlg As Global.EFanPlanPh01.frmZumenDelete = TryCast(w, Global.EFanPlanPh01.frmZumenDelete)
                                             If dlg Is Nothing Then PressFirstButton(w) : Exit Sub
                                             dlg.optMethod_2.Checked = True
                                             dlg.OK_Button.PerformClick()
                                         End Sub, Sub() f.GetType().GetMethod("cmdDelete_0_Click", mcFlags).Invoke(f, New Object() {f.cmdDelete_0, EventArgs.Empty}))
                     Answer(f, Sub(w)
                                   Dim dlg As Global.EFanPlanPh01.frmSave = TryCast(w, Global.EFanPlanPh01.frmSave)
                                   If dlg Is Nothing Then PressFirstButton(w) : Exit Sub
                                   dlg.optSyori_0.Checked = True
                                   dlg.OK_Button.PerformClick()
                               End Sub, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.StartsWith("図面削除", strSeen)
        Assert.False(File.Exists(strImage), "the drawing's image was left")
        Assert.Equal("0", Sqlite(strDb, "select count(*) from tblZumen where FileName='図面1.png'"))
        Assert.Equal("8", Sqlite(strDb, "select ZumenID from tblRoom where RoomID=5"))
    End Sub
    ''' <summary>Waits for a shown window whose name holds the text (any program of the display) and returns it.</summary>
    Private Shared Function WaitAnyWindow(ByVal strText As String) As String
        Dim dtEnd As Date = Now.AddSeconds(60)
        Do
            For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Contains(strText) Then Return strId.Trim()
            Next
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return ""
    End Function

    ''' <summary>
    ''' 004-3: 図面読込 starts CaltaLia (012) with the job in SUB02.DAT and waits; after an image-file import and 決定
    ''' the reply is taken: the drawing is in Work\K0004 and SUB02.DAT is deleted, 004 still open on the project.
    ''' </summary>
    <Fact>
    Public Sub Browse_LoadsDrawingThroughCaltaLia()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeK0004(strRoot)
        Dim strImage As String = Path.Combine(strRoot, "floor.png")
        Using bmp As New Bitmap(400, 300)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Black, 20, 20, 300, 200)
            End Using
            bmp.Save(strImage, Imaging.ImageFormat.Png)
        End Using
        Using p As Process = StartExe(strRoot, "EFanPlanPh01.exe")
            Try
                Assert.True(WaitWindow(p, "縮尺設定 - (K0004)"))
                ClickButton("図面読込")
                Dim strMode As String = WaitAnyWindow("画像ﾌｧｲﾙ読込み（JPG")
                Assert.NotEqual("", strMode)
                Xdotool("mousemove --window " & strMode & " 5 8 click 1")
                ClickButton("OK")
                Dim strOpen As String = WaitAnyWindow("File name:")
                Assert.NotEqual("", strOpen)
                Assert.True(EnterFileName(strOpen, strImage), "the file dialog did not take the name")
                Threading.Thread.Sleep(3000)
                Xdotool("mousemove --window " & WaitAnyWindow("V-upⅢ に戻る") & " 8 8 click 1")
                Dim dtEnd As Date = Now.AddSeconds(30)
                Do While File.Exists(Path.Combine(strRoot, "User", "SUB02.DAT")) AndAlso Now < dtEnd
                    Threading.Thread.Sleep(500)
                Loop
                Assert.True(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "floor_VRD1.JPG")), "no drawing in the project folder")
                Assert.False(File.Exists(Path.Combine(strRoot, "User", "SUB02.DAT")), "the reply was not taken")
                Assert.False(p.HasExited)
            Finally
                KillRun(strRoot)     ' ends the program too
            End Try
        End Using
    End Sub

    ''' <summary>K0004 with drawing 1 loaded (Work\K0004\図面1.png, scale set); returns its work database.</summary>
    Private Shared Function MakeK0004WithDrawing(ByVal strRoot As String) As String
        Dim strDb As String = MakeK0004(strRoot)
        For Each strName As String In {"図面1.png", "図面1b.png"}
            Using bmp As New Bitmap(400, 300)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                End Using
                bmp.Save(Path.Combine(strRoot, "Work", mcstrKanriNo, strName), Imaging.ImageFormat.Png)
            End Using
        Next
        Sqlite(strDb, "INSERT INTO tblZumen (SeqNumber, ZumenName, Scale_S, ScaleFactor, FileName, SelectLeft, SelectTop, SelectWidth, SelectHeight, RealWidth, RealHeight) VALUES (1, '1F', 100, 100, '図面1.png', 10, 10, 100, 80, 10000, 8000);")
        Return strDb
    End Function

    ''' <summary>
    ''' Runs body while each modal window that opens is handed, in turn, to the next answer (queued on the window,
    ''' so a message opened by an answer gets the next one; any further window gets its first button); returns the
    ''' titles and texts seen, joined by "|".
    ''' </summary>
    Private Shared Function AnswerEach(ByVal fMain As Form, ByVal answers As Action(Of Form)(), ByVal body As Action) As String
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
                                         Dim answer As Action(Of Form) = AddressOf PressFirstButton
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

    ''' <summary>
    ''' Answers the "CaltaLia.exe が見つかりません" message (the helper is not beside the test runner) as CaltaLia would:
    ''' keeps the request SUB02.DAT in sbRequest and leaves the reply lines in its place.
    ''' </summary>
    Private Shared Function ReplyAsCaltaLia(ByVal strRoot As String, ByVal strReply() As String, ByVal sbRequest As Text.StringBuilder) As Action(Of Form)
        Return Sub(w)
                   Dim strFile As String = Path.Combine(strRoot, "User", "SUB02.DAT")
                   sbRequest.Append(File.ReadAllText(strFile))
                   File.WriteAllLines(strFile, strReply)
                   PressFirstButton(w)
               End Sub
    End Function

    ''' <summary>
    ''' 004-5: 図面再編集 hands the loaded drawing to CaltaLia (SUB02.DAT: KanriNo, index, file, folder, "", "Edit") and takes
    ''' the edited file name from line 5 of the reply; the reply file is then deleted.
    ''' </summary>
    <Fact>
    Public Sub Edit_HandsDrawingToCaltaLiaAndTakesEditedFile()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim sbRequest As New Text.StringBuilder
        Dim strName As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     AnswerEach(f, {ReplyAsCaltaLia(strRoot, {"0", mcstrKanriNo, "0", "図面1.png", "図面1b.png"}, sbRequest)},
                                Sub() f.cmdEdit_0.PerformClick())
                     strName = f.txtFileName_0.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Dim strLines() As String = sbRequest.ToString().Replace(vbCr, "").Split(ChrW(10))
        Assert.Equal({mcstrKanriNo, "0", "図面1.png"}, strLines.Take(3).ToArray())
        Assert.Equal("Edit", strLines(5))
        Assert.Equal("図面1b.png", strName)
        Assert.False(File.Exists(Path.Combine(strRoot, "User", "SUB02.DAT")), "the reply was not deleted")
    End Sub

    ''' <summary>
    ''' 004-4: 図面差替 sends "Rev" with the scale and selection (SUB02.DAT) and takes the 23-line reply: new file, selection
    ''' rescaled by DstWidth/SrcWidth (here 2) into the boxes and flexZumen, real size as given.
    ''' </summary>
    <Fact>
    Public Sub Replace_TakesNewDrawingAndRescalesSelection()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim sbRequest As New Text.StringBuilder
        Dim strResult As String = Nothing
        ' 0 code, 1 KanriNo, 2 ID, 3 original, 4 copy, 5 Lead, 6 SrcWidth, 7 zoom, 8-9 base, 10-11 old size, 12 distance,
        ' 13 old factor, 14 DstWidth, 15-16 image size, 17-18 selection, 19-20 real size, 21-22 move.
        Dim strReply() As String = {"0", mcstrKanriNo, "0", "図面1.png", "図面1b.png", "", "1", "0", "0", "0", "0", "0", "0", "1", "2", "400", "300", "60", "50", "12000", "9000", "0", "0"}
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     AnswerEach(f, {ReplyAsCaltaLia(strRoot, strReply, sbRequest)}, Sub() f.cmdRev_0.PerformClick())
                     strResult = String.Join(",", f.txtFileName_0.Text, f.txtSelectWidth_0.Text, f.txtSelectHeight_0.Text, CStr(f.flexZumen(5, 0).Value),
                                             CStr(f.flexZumen(6, 0).Value), f.txtRealWidth_0.Text, f.txtRealHeight_0.Text)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Rev", sbRequest.ToString().Replace(vbCr, "").Split(ChrW(10))(5))
        Assert.Equal("図面1b.png,120,100,120,100,12000,9000", strResult)
    End Sub

    ''' <summary>
    ''' 004-11 on a free-design plan (PlanNo 80) whose drawing 1 already carries planning shapes: 保存 with a changed scale
    ''' warns 図面の縮尺が変更されました (duct lengths and the ventilation check to be redone) and marks the done edit step 8.
    ''' </summary>
    <Fact>
    Public Sub Save_Plan80_ChangedScaleWarnsAndMarksTheEditStep()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeK0004WithDrawing(strRoot)
        Sqlite(strDb, "INSERT INTO tblZukeiD (ZumenID, ZumenType, ZukeiType) VALUES (1, 0, 'Line'); UPDATE tblPhase SET mcintPhaseImport=1, mcintPhaseScale=1, mcintPhaseEdit1=1;")
        Dim strSeen As String = Nothing
        Dim answer As Action(Of Form) = Sub(w)
                                            Dim dlg As Global.EFanPlanPh01.frmSave = TryCast(w, Global.EFanPlanPh01.frmSave)
                                            If dlg Is Nothing Then PressFirstButton(w) : Exit Sub
                                            dlg.optSyori_0.Checked = True
                                            dlg.OK_Button.PerformClick()
                                        End Sub
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Global.EFanPlanPh01.basFanPlanning.L_W.PlanNo = 80
                     f.txtRealWidth_0.Text = "5000" : f.txtRealHeight_0.Text = "4000"
                     f.cmdCalculate_0.PerformClick()
                     strSeen = AnswerEach(f, {answer, answer}, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("図面の縮尺が変更されました。", strSeen)
        Assert.Contains("物件ファイル保存の確認", strSeen)
        Assert.Equal("8", Sqlite(strDb, "select mcintPhaseEdit1 from tblPhase;").Trim())
    End Sub

    ''' <summary>
    ''' 004-4 on a free-design plan (PlanNo 80): after 図面差替 the planning symbols already placed on the drawing are moved
    ''' by the reply's shift (30, 20 at the old factor 1), so they keep their place on the new drawing.
    ''' </summary>
    <Fact>
    Public Sub Replace_Plan80_MovesThePlacedSymbols()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeK0004WithDrawing(strRoot)
        Sqlite(strDb, "INSERT INTO tblZukeiD (ZumenID, ZumenType, ZukeiType, Value1, Value2, Value5, Value6) VALUES (1, 0, 'zktBox', 500, 400, 40, 30);")
        Dim strReply() As String = {"0", mcstrKanriNo, "0", "図面1.png", "図面1b.png", "", "1", "0", "0", "0", "0", "0", "0", "1", "2", "400", "300", "60", "50", "12000", "9000", "30", "20"}
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Global.EFanPlanPh01.basFanPlanning.L_W.PlanNo = 80
                     AnswerEach(f, {ReplyAsCaltaLia(strRoot, strReply, New Text.StringBuilder)}, Sub() f.cmdRev_0.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("470|380", Sqlite(strDb, "select Value1, Value2 from tblZukeiD where ZumenType=0;").Trim())
    End Sub

    ''' <summary>
    ''' 004-6 on a free-design plan (PlanNo 80): deleting drawing 1 also deletes the duct part placed on it (tblBuzaiD
    ''' BuzaiID 7, named in field 6 of its planning shape) at 保存; a part of drawing 2 stays.
    ''' </summary>
    <Fact>
    Public Sub Delete_Plan80_DeletesThePartsOnTheDrawing()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeK0004WithDrawing(strRoot)
        Dim strPart As String = "INSERT INTO tblBuzaiD (Kigou, BuzaiID, HontID, Hinban, ZumenID, Name, FloorName, RoomName, Dsyu, SWHinban, LVHinban) VALUES ('', {0}, 1, '', {1}, '', '', '', '', '', '');"
        Sqlite(strDb, String.Format(strPart, 7, 1) & String.Format(strPart, 8, 2) &
                      "INSERT INTO tblZukeiD (ZumenID, ZumenType, ZukeiType, Strings, Value1, Value2, Value5, Value6) VALUES (1, 0, 'zktBox', ',,,,,,7', 500, 400, 40, 30);")
        Dim answer As Action(Of Form) = Sub(w)
                                            If TypeOf w Is Global.EFanPlanPh01.frmZumenDelete Then
                                                DirectCast(w, Global.EFanPlanPh01.frmZumenDelete).optMethod_2.Checked = True
                                                DirectCast(w, Global.EFanPlanPh01.frmZumenDelete).OK_Button.PerformClick()
                                            ElseIf TypeOf w Is Global.EFanPlanPh01.frmSave Then
                                                DirectCast(w, Global.EFanPlanPh01.frmSave).optSyori_0.Checked = True
                                                DirectCast(w, Global.EFanPlanPh01.frmSave).OK_Button.PerformClick()
                                            Else
                                                PressFirstButton(w)
                                            End If
                                        End Sub
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Global.EFanPlanPh01.basFanPlanning.L_W.PlanNo = 80
                     AnswerEach(f, {answer}, Sub() f.GetType().GetMethod("cmdDelete_0_Click", mcFlags).Invoke(f, New Object() {f.cmdDelete_0, EventArgs.Empty}))
                     AnswerEach(f, {answer, answer}, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("8", Sqlite(strDb, "select BuzaiID from tblBuzaiD;").Trim())
    End Sub

    ''' <summary>
    ''' 004-4/004-5 mistakes: 図面差替 with no drawing set is refused (no request written); a "-9" reply (cancel in CaltaLia)
    ''' to 図面再編集 keeps the drawing and leaves the reply.
    ''' </summary>
    <Fact>
    Public Sub ReplaceAndEdit_NoDrawingOrCancel_KeepDrawing()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim strSeen As String = Nothing
        Dim blnRequest As Boolean = True
        Dim strName As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Dim strFile As String = f.txtFileName_0.Text
                     f.txtFileName_0.Text = ""
                     strSeen = AnswerEach(f, {AddressOf PressFirstButton}, Sub() f.cmdRev_0.PerformClick())
                     blnRequest = File.Exists(Path.Combine(strRoot, "User", "SUB02.DAT"))
                     f.txtFileName_0.Text = strFile
                     AnswerEach(f, {ReplyAsCaltaLia(strRoot, {"-9"}, New Text.StringBuilder)}, Sub() f.cmdEdit_0.PerformClick())
                     strName = f.txtFileName_0.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("図面が設定されていません。", strSeen)
        Assert.False(blnRequest, "a request was written with no drawing")
        Assert.Equal("図面1.png", strName)
        Assert.True(File.Exists(Path.Combine(strRoot, "User", "SUB02.DAT")))
    End Sub

    ''' <summary>
    ''' 004-3/004-4: CaltaLia ends without leaving a reply (no SUB02.DAT): 図面読込 keeps the drawing's file name
    ''' and counts no drawing; 図面差替 keeps the drawing, its selection and its scale.
    ''' </summary>
    <Fact>
    Public Sub BrowseAndReplace_NoReply_KeepDrawing()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim strResult As String = Nothing
        Dim noReply As Action(Of Form) = Sub(w)
                                             File.Delete(Path.Combine(strRoot, "User", "SUB02.DAT"))
                                             PressFirstButton(w)
                                         End Sub
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Dim intCnt As Integer = Global.EFanPlanPh01.basFanPlanning.L_W.ZumenCnt
                     AnswerEach(f, {noReply}, Sub() f.cmdBrowse_0.PerformClick())
                     strResult = f.txtFileName_0.Text & "|" & CStr(Global.EFanPlanPh01.basFanPlanning.L_W.ZumenCnt - intCnt)
                     AnswerEach(f, {noReply}, Sub() f.cmdRev_0.PerformClick())
                     strResult &= String.Join(",", "", f.txtFileName_0.Text, f.txtSelectWidth_0.Text, f.txtSelectHeight_0.Text, f.txtScaleFactor_0.Text)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("図面1.png|0,図面1.png,100,80,100", strResult)
    End Sub

    ''' <summary>
    ''' 004-7: in 選択 mode a rubber band on the drawing (as the control reports it) sets the selection boxes and flexZumen
    ''' columns 3-6; a band dragged up-left gives the same selection as the same band dragged down-right.
    ''' </summary>
    <Fact>
    Public Sub RubberBand_SetsSelection()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim strDown As String = Nothing, strUp As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     f.tlbMain.Items("SelectNow").PerformClick()
                     Dim band = Function(l As Single, t As Single, w As Single, h As Single) As String
                                    f.leadMain_0.RubberBandLeft = l : f.leadMain_0.RubberBandTop = t
                                    f.leadMain_0.RubberBandWidth = w : f.leadMain_0.RubberBandHeight = h
                                    f.GetType().GetMethod("leadMain_RubberBand", mcFlags).Invoke(f, New Object() {f.leadMain_0, EventArgs.Empty})
                                    Return String.Join(",", f.txtSelectWidth_0.Text, f.txtSelectHeight_0.Text, CStr(f.flexZumen(3, 0).Value), CStr(f.flexZumen(4, 0).Value),
                                                       CStr(f.flexZumen(5, 0).Value), CStr(f.flexZumen(6, 0).Value))
                                End Function
                     strDown = band(40, 30, 120, 90)
                     f.txtSelectWidth_0.Text = "1"
                     strUp = band(160, 120, -120, -90)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Dim strPart() As String = strDown.Split(","c)
        Assert.True(CInt(strPart(0)) > 0 AndAlso CInt(strPart(1)) > 0, strDown)
        Assert.Equal(strPart(0) & "," & strPart(1), strPart(4) & "," & strPart(5))
        Assert.NotEqual("100,80", strPart(0) & "," & strPart(1))
        Assert.Equal(strDown, strUp)
    End Sub

    ''' <summary>004-7: a click on the drawing area before a drawing is read (選択 mode, as the page opens) ends nothing and selects nothing.</summary>
    <Fact>
    Public Sub Click_BeforeDrawingIsRead_NoRubberBand()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004(strRoot)
        Dim strSel As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Dim e As New MouseEventArgs(MouseButtons.Left, 1, 120, 90, 0)
                     f.leadMain_0.GetType().GetMethod("OnMouseDown", mcFlags).Invoke(f.leadMain_0, New Object() {e})
                     f.leadMain_0.GetType().GetMethod("OnMouseUp", mcFlags).Invoke(f.leadMain_0, New Object() {e})
                     strSel = f.txtSelectWidth_0.Text & "," & CStr(f.flexZumen(5, 0).Value)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal(",", strSel)
    End Sub

    ''' <summary>004-8: a wheel notch on the focused drawing zooms in ×1.2, one back zooms out again; without focus the wheel does nothing.</summary>
    <Fact>
    Public Sub Wheel_ZoomsFocusedDrawing()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim sngW(3) As Single
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Dim wheel As Reflection.MethodInfo = f.GetType().GetMethod("frmMain_MouseWheel", mcFlags)
                     f.cmdSave.Focus()
                     PumpUntil(Function() f.cmdSave.Focused, 5)
                     sngW(0) = f.leadMain_0.DstWidth
                     wheel.Invoke(f, New Object() {f, New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120)})
                     sngW(1) = f.leadMain_0.DstWidth
                     f.leadMain_0.Focus()
                     PumpUntil(Function() f.leadMain_0.Focused, 5)
                     wheel.Invoke(f, New Object() {f, New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120)})
                     sngW(2) = f.leadMain_0.DstWidth
                     wheel.Invoke(f, New Object() {f, New MouseEventArgs(MouseButtons.None, 0, 10, 10, -120)})
                     sngW(3) = f.leadMain_0.DstWidth
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.True(sngW(0) > 0)
        Assert.Equal(sngW(0), sngW(1))
        Assert.Equal(CInt(sngW(0) * 1.2), CInt(sngW(2)))
        Assert.Equal(CInt(sngW(2) / 1.2), CInt(sngW(3)))
    End Sub

    ''' <summary>
    ''' 004-12: 保存 under a new number copies the project to Data\K0104 with KanriNo K0104 in its tblBukken and a tblKenmei
    ''' row; a number that exists already is refused (既に存在します) and nothing is copied there.
    ''' </summary>
    <Fact>
    Public Sub SaveAs_NewNumberCopiesProject_ExistingRefused()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Directory.CreateDirectory(Path.Combine(strRoot, "Data", "K0999"))
        Dim strSeen As String = Nothing
        Dim strSeen2 As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     Dim saveAs = Function(strNo As String) As Action(Of Form)
                                      Return Sub(w)
                                                 Dim dlg As Global.EFanPlanPh01.frmSave = TryCast(w, Global.EFanPlanPh01.frmSave)
                                                 If dlg Is Nothing Then PressFirstButton(w) : Exit Sub
                                                 dlg.optSyori_1.Checked = True
                                                 dlg.TxtKanriNo.Text = strNo
                                                 dlg.OK_Button.PerformClick()
                                             End Sub
                                  End Function
                     ' The refusal leaves the dialog open: after the message, the dialog is cancelled.
                     Dim refused As Action(Of Form) = Sub(w)
                                                          PressFirstButton(w)
                                                          For Each d As Form In Application.OpenForms
                                                              If TypeOf d Is Global.EFanPlanPh01.frmSave Then
                                                                  Dim dlg As Global.EFanPlanPh01.frmSave = DirectCast(d, Global.EFanPlanPh01.frmSave)
                                                                  dlg.BeginInvoke(Sub() dlg.Cancel_Button.PerformClick())
                                                              End If
                                                          Next
                                                      End Sub
                     strSeen = AnswerEach(f, {saveAs("K0999"), refused}, Sub() f.cmdSave.PerformClick())
                     strSeen2 = AnswerEach(f, {saveAs("K0104"), AddressOf PressFirstButton, AddressOf PressFirstButton}, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("既に存在します", strSeen)
        Assert.False(File.Exists(Path.Combine(strRoot, "Data", "K0999", "EFanPlan.mdb")))
        Dim strNewDb As String = Path.Combine(strRoot, "Data", "K0104", "EFanPlan.mdb")
        Assert.True(File.Exists(strNewDb), "the project was not copied under the new number: " & strSeen2)
        Assert.Equal("K0104", Sqlite(strNewDb, "SELECT KanriNo FROM tblBukken;"))
        Assert.Equal("1", Sqlite(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb"), "SELECT COUNT(*) FROM tblKenmei WHERE KanriNo='K0104';"))
    End Sub

    ''' <summary>
    ''' 004-14: the step toolbar's 物件情報 saves and hands over phase 3 (EFanLink_10.ini) and 004 closes; 図面設定, the
    ''' screen itself, is refused with 同一画面です.
    ''' </summary>
    <Fact>
    Public Sub Toolbar_JumpsToProjectInfo_SameScreenRefused()
        Dim strRoot As String = MakeRunFolder()
        MakeK0004WithDrawing(strRoot)
        Dim strSeen As String = Nothing
        Dim ptButton As Point
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh01.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = AnswerEach(f, {AddressOf PressFirstButton}, Sub() f.tlsMenuBtn3.PerformClick())
                     Dim rc As Rectangle = f.tlsMenuBtn2.Bounds
                     ptButton = f.PointToClient(f.tlsMenu.PointToScreen(New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2)))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.StartsWith("画面JUMP|同一画面です。", strSeen)

        Dim strRoot2 As String = MakeRunFolderWithExes()
        MakeK0004WithDrawing(strRoot2)
        Using p As Process = StartExe(strRoot2, "EFanPlanPh01.exe")
            Try
                Assert.True(WaitWindow(p, "縮尺設定 - (K0004)"))
                Threading.Thread.Sleep(2000)
                Dim strId As String = ""
                For Each strW As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                    If strW.Trim() <> "" AndAlso Xdotool("getwindowname " & strW.Trim()).Contains("縮尺設定 - (K0004)") Then strId = strW.Trim()
                Next
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until p.HasExited OrElse Now > dtEnd
                    Xdotool("windowactivate --sync " & strId)
                    Xdotool("mousemove --window " & strId & " " & ptButton.X & " " & ptButton.Y & " click 1")
                    p.WaitForExit(5000)
                Loop
                Assert.True(p.HasExited, "004 did not close after the jump")
                Assert.Contains("PhaseNo=3", File.ReadAllText(Path.Combine(strRoot2, "EFanLink_10.ini")))
            Finally
                KillRun(strRoot2)
            End Try
        End Using
    End Sub

    ''' <summary>Draws z on a picture at ratio 1 with no offset (plan 0) and returns the error the draw raised, "" if none.</summary>
    Private Shared Function DrawError(ByVal z As Global.EFanPlanPh01.Zukei) As String
        With Global.EFanPlanPh01.basFanPlanning.L_W
            .Ratio = 1 : .OffsetX = 0 : .OffsetY = 0 : .PlanNo = 0
        End With
        Using bmp As New Bitmap(400, 400), g As Graphics = Graphics.FromImage(bmp)
            Dim hdc As Integer = g.GetHdc().ToInt32()
            Try
                z.Draw(hdc)
            Catch ex As Exception
                Return ex.GetType().Name & ": " & ex.Message
            Finally
                g.ReleaseHdc()
            End Try
        End Using
        Return ""
    End Function

    ''' <summary>A T-joint damper (type 54) whose string has 11 fields (no damper-type field) draws.</summary>
    <Fact>
    Public Sub Draw_DamperWithElevenFields()
        Dim z As New Global.EFanPlanPh01.Zukei With {.intType = 54, .lngValue1 = 200, .lngValue2 = 200, .lngValue5 = 120, .strStrings = "0,0,0,0,1,0,0,0,0,0,1"}
        Assert.Equal("", DrawError(z))
    End Sub

    ''' <summary>A fan symbol drawn through DrawSymbolFan4 (type 8) with three L connection faces draws.</summary>
    <Fact>
    Public Sub Draw_FanWithThreeLFaces()
        Dim z As New Global.EFanPlanPh01.Zukei With {.intType = 8, .lngValue1 = 200, .lngValue2 = 200, .lngValue5 = 200, .intFaceCnt_L = 3, .strStrings = ""}
        Assert.Equal("", DrawError(z))
    End Sub

    ''' <summary>A type 61 equipment symbol on a plan other than 80 (its string is not split) draws.</summary>
    <Fact>
    Public Sub Draw_Type61SymbolOffPlan80()
        Dim z As New Global.EFanPlanPh01.Zukei With {.intType = 61, .lngValue1 = 200, .lngValue2 = 200, .lngValue5 = 100, .strStrings = "1,V"}
        Assert.Equal("", DrawError(z))
    End Sub
End Class
