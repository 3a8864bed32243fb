Imports System.IO
Imports Xunit
Imports Ph03 = EFanPlanPh03

''' <summary>005 EFanPlanPh03, room setup 部屋設定 (phase 6).</summary>
Public Class Part005Tests
    Private Const mcstrKanriNo As String = "T005"
    ''' <summary>The project row (2F, 0.5 air changes, no relief) and two rooms on 1F saved before: 居間 12.5 m² × 2.5 m (RoomID 1) and 寝室 (RoomID 2).</summary>
    Private Const mcstrRooms As String =
        "INSERT INTO tblBukken (RecNo, KanriNo, Kenmei, PowerSourceCode, Floor, VentilationCountCode, VentChk) VALUES (1, 'T005', 'Room House', 0, 2, 1, 0);" &
        " INSERT INTO tblRoom (SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomArea, RoomID, Ventilation, KikiType_0, ApplyKbn) VALUES (1, 1, '1F', '1F', 'Living', 2.5, '居室', 12.5, 1, 0.5, 1, 51);" &
        " INSERT INTO tblRoom (SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomArea, RoomID, Ventilation, KikiType_0, ApplyKbn) VALUES (2, 1, '1F', '1F', 'Bed', 2.4, '居室', 10, 2, 0.5, 1, 51);"

    ''' <summary>
    ''' A run folder holding project T005 handed over with PhaseNo 6; the rounding and floor-name tables are copied in from
    ''' Msta\MethodDB.mdb and FloorNameDB.mdb as 003's upgrade does. Returns the work database path.
    ''' </summary>
    Private Shared Function MakeProject(ByVal strRoot As String, ByVal strSql As String) As String
        HandOver(strRoot, mcstrKanriNo, "JobNo=1", "PhaseNo=6", "PlanNo=0", "ZumenMode=0", "Floor_1=1F", "Floor_2=2F")
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; ATTACH '" & Path.Combine(strRoot, "Msta", "FloorNameDB.mdb") & "' AS f;" &
                      " CREATE TABLE tblMath_Method AS SELECT * FROM m.tblMath_Method; CREATE TABLE tblFloorName AS SELECT * FROM f.tblFloorName; " & strSql)
        Return strDb
    End Function

    ''' <summary>In-process: the page shown on the project as the program starts it (Load, then Activated).</summary>
    Private Shared Function ShowPage(ByVal strRoot As String, Optional ByVal intZumenCnt As Integer = 0) As Ph03.frmMain
        PointIni(Ph03.basFanPlanning.gIni, strRoot)
        With Ph03.basFanPlanning.L_W
            .KanriNo = mcstrKanriNo : .PhaseNo = 6 : .JobNo = 1 : .PlanNo = 0 : .ZumenMode = 0 : .ZumenCnt = intZumenCnt
            .Floor_1 = "1F" : .Floor_2 = "2F"
        End With
        Dim f As Ph03.frmMain = Ph03.My.MyProject.Forms.frmMain
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.Text.Contains(mcstrKanriNo)), "the page did not open: " & CStr(f.Tag) & "|" & f.Text)
        Return f
    End Function

    ''' <summary>Closes the page; its FormClosing closes the databases.</summary>
    Private Shared Sub ClosePage(ByVal f As Ph03.frmMain)
        f.Close()
        PumpUntil(Function() f.IsDisposed, 5)
    End Sub

    ''' <summary>Runs body while a timer hands each modal window it opens to answer (until answer returns True); returns the titles and texts seen.</summary>
    Private Shared Function Answer(ByVal answerWith As Func(Of Form, Boolean), ByVal body As Action) As String
        Dim strSeen As String = ""
        Dim fMain As Form = Ph03.My.MyProject.Forms.frmMain
        Dim blnBusy As Boolean = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 If blnBusy Then Exit Sub
                                 For Each w As Form In Application.OpenForms.Cast(Of Form)().Reverse()   ' the window opened last first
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

    ''' <summary>The button of a window (a message box built by the runtime, or a form) with the text.</summary>
    Friend Shared Function FindButton(ByVal c As Control, ByVal ParamArray strTexts() As String) As Button
        For Each child As Control In c.Controls
            If TypeOf child Is Button AndAlso strTexts.Contains(child.Text.Replace("&", "")) Then Return DirectCast(child, Button)
            Dim found As Button = FindButton(child, strTexts)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Ends every program started in the run folder (005 and the phase it handed over to).</summary>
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

    ''' <summary>Clicks the shown button (an X window named by its text); Mono's windows carry no pid, so all windows are looked at.</summary>
    Private Shared Sub ClickButton(ByVal strText As String)
        Dim strFound As String = ""
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10)) = strText Then strFound = strId.Trim()
        Next
        Assert.NotEqual("", strFound)
        Xdotool("mousemove --window " & strFound & " 8 8 click 1")
    End Sub

    ''' <summary>Types a value into a grid cell as a user does: the editor opened on the cell, the text, then another cell chosen (AfterEdit).</summary>
    Private Shared Sub EditCell(ByVal f As Ph03.frmMain, ByVal intRow As Integer, ByVal intCol As Integer, ByVal strValue As String)
        f.flexRoom.Row = intRow : f.flexRoom.Col = intCol
        f.flexRoom.StartEditing()
        Assert.NotNull(f.flexRoom.Editor)
        f.flexRoom.Editor.Text = strValue
        f.flexRoom.Col = If(intCol = 5, 6, 5)   ' leaving the cell ends the edit
    End Sub

    ''' <summary>005-1: started as LinkExe starts it (PhaseNo 6, KanriNo in EFanLink_10.ini), the page opens on the project's rooms.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_ShowsTheRooms()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot, mcstrRooms)
        Using p As Process = StartExe(strRoot, "EFanPlanPh03.exe")
            Try
                Assert.True(WaitWindow(p, "部屋設定 - (T005)"), "the room page did not open")
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>005-1 in-process: the saved rooms are listed with their floor, area, volume and the project's air-change rate.</summary>
    <Fact>
    Public Sub Start_ListsSavedRooms()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strShown = (f.flexRoom.Rows.Count - 1) & "|" & CStr(f.flexRoom(1, 5)) & "|" & CStr(f.flexRoom(1, 6)) & "|" & f.cboVenti.Text
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("2|1F|Living|0.5", strShown)
    End Sub

    ''' <summary>005-3: typing the area 12.5 m² with height 2.5 gives the volume 31.3 m³ and, at 0.5 changes/h, the needed Q 15.7 m³/h.</summary>
    <Fact>
    Public Sub GridEdit_AreaGivesVolumeAndNeededQ()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Dim r As Integer = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     EditCell(f, r, 10, "2.5")
                     EditCell(f, r, 9, "12.5")
                     strShown = CStr(f.flexRoom(r, 16)) & "|" & CStr(f.flexRoom(r, 17))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("31.3|15.7", strShown)
    End Sub

    ''' <summary>005-5 with 005-25: 部屋削除 (confirmed) removes the room; the save deletes its tblRoom row.</summary>
    <Fact>
    Public Sub Delete_RemovesTheRoomAndItsRowAtSave()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim intRows As Integer
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     Answer(Function(w)
                                FindButton(w, "Yes", "はい", "はい(Y)").PerformClick()
                                Return True
                            End Function, Sub() f.cmdDelete.PerformClick())
                     intRows = f.flexRoom.Rows.Count - 1
                     Answer(Function(w)
                                DirectCast(w, Ph03.frmSave).Cancel_Button.PerformClick()
                                Return True
                            End Function, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal(1, intRows)
        Assert.Equal("Living", Sqlite(strDb, "select group_concat(RoomName) from tblRoom"))
    End Sub

    ''' <summary>005-11: 換気回数 0.7 [反映] sets every room's rate and needed Q; the save keeps it as VentilationCountCode 2.</summary>
    <Fact>
    Public Sub Venti_SetsTheRateForAllRooms()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.cboVenti.Text = "0.7"
                     f.cmdVenti.PerformClick()
                     Dim r As Integer = f.flexRoom.FindRow("Living", 1, 6, False, True, False)
                     strShown = CStr(f.flexRoom(r, 14)) & "|" & CStr(f.flexRoom(r, 17))
                     Answer(Function(w)
                                DirectCast(w, Ph03.frmSave).Cancel_Button.PerformClick()
                                Return True
                            End Function, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("0.7|21.9", strShown)
        Assert.Equal("2", Sqlite(strDb, "select VentilationCountCode from tblBukken"))
    End Sub

    ''' <summary>005-25: 保存 rewrites tblRoom from the grid (an edited name, area, volume and needed Q read back).</summary>
    <Fact>
    Public Sub Save_RewritesTheRooms()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Dim r As Integer = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     EditCell(f, r, 6, "Bed 2")
                     EditCell(f, r, 9, "8")
                     Answer(Function(w)
                                DirectCast(w, Ph03.frmSave).Cancel_Button.PerformClick()
                                Return True
                            End Function, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Bed 2|8.0|19.2|1F", Sqlite(strDb, "select RoomName||'|'||printf('%.1f',RoomArea)||'|'||printf('%.1f',RoomCapacity)||'|'||FloorNew from tblRoom where RoomName like 'Bed%'"))
        Assert.Equal("2", Sqlite(strDb, "select count(*) from tblRoom"))
    End Sub

    ''' <summary>005-25: saving after an edit that changes a room's needed Q, with equipment already chosen (tblHinban KikiType 0), tells the user to re-run 再自動選定 (部屋設定変更).</summary>
    <Fact>
    Public Sub Save_AfterNeededQChange_AsksForReselection()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms & " INSERT INTO tblHinban (ZumenID, RoomID, Hinban, KikiType) VALUES (9, 1, 'FY-08PFE9D', 0);")
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     EditCell(f, f.flexRoom.FindRow("Bed", 1, 6, False, True, False), 9, "8")
                     strSeen = Answer(Function(w)
                                          If TypeOf w Is Ph03.frmSave Then
                                              DirectCast(w, Ph03.frmSave).Cancel_Button.PerformClick()
                                              Return True
                                          End If
                                          FindButton(w, "OK").PerformClick()
                                          Return False
                                      End Function, Sub() f.cmdSave.PerformClick())
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("部屋設定変更", strSeen)
    End Sub

    ''' <summary>005-26: 次へ checks and saves the rooms and hands over to equipment setup (PhaseNo 7, EFanPlanPh04), closing 005.</summary>
    <Fact>
    Public Sub Next_HandsOverToEquipmentSetup()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot, mcstrRooms)
        Using p As Process = StartExe(strRoot, "EFanPlanPh03.exe")
            Try
                Assert.True(WaitWindow(p, "部屋設定 - (T005)"), "the room page did not open")
                ClickButton("次へ")
                Assert.True(PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=7"), 30), "PhaseNo 7 was not handed over")
                If File.Exists(Path.Combine(strRoot, "EFanPlanPh04.exe")) Then   ' 006 joins the build later; without it LinkExe says the exe is missing
                    Assert.True(p.WaitForExit(30000), "005 did not close after the hand-over")
                    Assert.True(Running(strRoot, "EFanPlanPh04.exe"), "phase 7 (EFanPlanPh04) was not started")
                End If
            Finally
                KillRun(strRoot)
            End Try
        End Using
    End Sub

    ''' <summary>005-26, the mistake the page checks: a ventilated room with no ceiling height stops 次へ with a message; the phase stays 6.</summary>
    <Fact>
    Public Sub Next_WithoutCeilingHeight_AsksAndStays()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strSeen As String = ""
        Dim intPhase As Integer
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Dim r As Integer = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     EditCell(f, r, 10, "")
                     strSeen = Answer(Function(w)
                                          FindButton(w, "OK").PerformClick()
                                          Return True
                                      End Function, Sub() f.cmdNext.PerformClick())
                     intPhase = Ph03.basFanPlanning.L_W.PhaseNo
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("天井高さが入力されていません", strSeen)
        Assert.Equal(6, intPhase)
    End Sub

    ''' <summary>The room names of the grid in row order ("|" between), detail rows left out.</summary>
    Private Shared Function Names(ByVal f As Ph03.frmMain) As String
        Dim strNames As String = ""
        For r As Integer = 1 To f.flexRoom.Rows.Count - 1
            If CStr(f.flexRoom(r, 31)) <> "1" Then strNames &= If(strNames = "", "", "|") & CStr(f.flexRoom(r, 6))
        Next
        Return strNames
    End Function

    ''' <summary>Saves under the current KanriNo (保存, then the save dialog's Cancel keeps the number).</summary>
    Private Shared Sub Save(ByVal f As Ph03.frmMain)
        Answer(Function(w)
                   DirectCast(w, Ph03.frmSave).Cancel_Button.PerformClick()
                   Return True
               End Function, Sub() f.cmdSave.PerformClick())
    End Sub

    ''' <summary>005-6: ↑移動 puts Bed before Living; ↑ on the first room changes nothing; ↓ moves it back; the save keeps the order.</summary>
    <Fact>
    Public Sub UpDown_MovesTheRoom()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     f.cmdUp.PerformClick()
                     strShown = Names(f) & "," & f.flexRoom.Row
                     f.cmdUp.PerformClick()
                     strShown &= ";" & Names(f)
                     f.flexRoom.Row = 1
                     f.cmdDown.PerformClick()
                     strShown &= ";" & Names(f)
                     f.cmdUp.PerformClick()
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Bed|Living,1;Bed|Living;Living|Bed", strShown)
        Assert.Equal("Bed|Living", Sqlite(strDb, "select group_concat(RoomName,'|') from (select RoomName from tblRoom order by SeqNumber)"))
    End Sub

    ''' <summary>005-7: 部屋コピー/部屋貼付け adds a second Living without a RoomID; the save gives it a new one.</summary>
    <Fact>
    Public Sub CopyPaste_AddsTheRoomWithoutId()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Living", 1, 6, False, True, False)
                     f.cmdCopy.PerformClick()
                     f.cmdPaste.PerformClick()
                     strShown = Names(f) & "," & CStr(f.flexRoom(3, 23)) & "," & CStr(f.flexRoom(3, 16))
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Living|Bed|Living,0,31.3", strShown)
        Assert.Equal("1,2,3", Sqlite(strDb, "select group_concat(RoomID) from (select RoomID from tblRoom order by RoomID)"))
    End Sub

    ''' <summary>005-8: 部屋設定内容全削除 asks; No keeps the rooms, Yes empties the grid and the save deletes the rows.</summary>
    <Fact>
    Public Sub DeleteAll_AsksThenClears()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Dim strSeen As String = Answer(Function(w)
                                                        FindButton(w, "No", "いいえ", "いいえ(N)").PerformClick()
                                                        Return True
                                                    End Function, Sub() f.cmdDeleteAll.PerformClick())
                     strShown = (f.flexRoom.Rows.Count - 1) & ";"
                     Answer(Function(w)
                                FindButton(w, "Yes", "はい", "はい(Y)").PerformClick()
                                Return True
                            End Function, Sub() f.cmdDeleteAll.PerformClick())
                     strShown &= (f.flexRoom.Rows.Count - 1) & ";" & f.lstDelRoom.Items.Count & ";" & strSeen.Contains("全て削除します")
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("2;0;2;True", strShown)
        Assert.Equal("0", Sqlite(strDb, "select count(*) from tblRoom"))
    End Sub

    ''' <summary>005-9: 部屋名に番号付与 numbers the rooms sharing a name (Living1, Living2); a name used once stays.</summary>
    <Fact>
    Public Sub AddNo_NumbersTheSameNames()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Living", 1, 6, False, True, False)
                     f.cmdCopy.PerformClick()
                     f.cmdPaste.PerformClick()
                     f.cmdAddNo.PerformClick()
                     strShown = Names(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Living1|Bed|Living2", strShown)
    End Sub

    ''' <summary>005-10: 天井高一括設定 2.0 on 全て sets both heights and volumes (25.0, 20.0); an empty height is refused with a message.</summary>
    <Fact>
    Public Sub Height_SetsAllHeights_EmptyIsRefused()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.txtHeight.Text = ""
                     strSeen = Answer(Function(w)
                                          FindButton(w, "OK").PerformClick()
                                          Return True
                                      End Function, Sub() f.cmdHeight.PerformClick())
                     f.txtHeight.Text = "2.0"
                     f.cboFloorSelect.SelectedIndex = 0
                     f.cmdHeight.PerformClick()
                     For r As Integer = 1 To 2
                         strShown &= CDec(f.flexRoom(r, 10)).ToString("0.0") & "/" & CDec(f.flexRoom(r, 16)).ToString("0.0") & ";"
                     Next
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("天井高さを入力して下さい", strSeen)
        Assert.Equal("2.0/25.0;2.0/20.0;", strShown)
    End Sub

    ''' <summary>005-12: 緩和措置 あり shows the Venti_After column; the save keeps tblBukken.VentChk = 1.</summary>
    <Fact>
    Public Sub VentChk_ShowsTheReliefColumnAndSavesIt()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strShown = f.flexRoom.Cols(15).WidthDisplay & ";"
                     f.optVentChk_1.PerformClick()
                     strShown &= f.flexRoom.Cols(15).WidthDisplay
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("0;110", strShown)
        Assert.Equal("1", Sqlite(strDb, "select VentChk from tblBukken"))
    End Sub

    ''' <summary>005-13: 表示図面一括設定 (1F, 図面1) gives the 1F rooms drawing 1; the save keeps ZumenID 1.</summary>
    <Fact>
    Public Sub ZumenSet_GivesTheFloorsRoomsTheDrawing()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot, 1)
                 Try
                     f.cboFloor.SelectedIndex = 0
                     f.cboZumen.SelectedIndex = 0
                     f.cmdZumenSet.PerformClick()
                     strShown = CStr(f.flexRoom(1, 19)) & "|" & CStr(f.flexRoom(2, 20))
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("1|図面1", strShown)
        Assert.Equal("1,1", Sqlite(strDb, "select group_concat(ZumenID) from tblRoom"))
    End Sub

    ''' <summary>005-23: with Living (12.5 m²) in 共用1 and Bed (10 m²) in 共用2, 共用2 shows 10, 共用1 12.5 (tblMath_Method ID 3 rounds areas at the 3rd decimal).</summary>
    <Fact>
    Public Sub ApplyKbn_ShowsTheZonesSummary()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms & " UPDATE tblRoom SET ApplyKbn = 52, AreaNo = 2 WHERE RoomName = 'Bed';")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.optApplyKbn_2.Checked = True
                     strShown = CDec(f.flexAreaCalc(1, 10)).ToString("0.0") & "|" & f.flexAreaCalc.Rows(10).Caption & ";"
                     f.optApplyKbn_1.Checked = True
                     strShown &= CDec(f.flexAreaCalc(1, 10)).ToString("0.0")
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("10.0|必要有効換気量(共用2);12.5", strShown)
    End Sub

    ''' <summary>005-23: the 気積 row's total counts the individual rooms as its floor columns do: Living (共用1) 31.3 m³ and Bed (個別) 24.0 m³ give 55.3 in 1F and in 合計.</summary>
    <Fact>
    Public Sub ApplyKbn_CapacityTotalCountsIndividualRooms()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms & " UPDATE tblRoom SET ApplyKbn = 2 WHERE RoomName = 'Bed';")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strShown = CDec(f.flexAreaCalc(8, 1)).ToString("0.0") & "|" & CDec(f.flexAreaCalc(8, 10)).ToString("0.0")
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("55.3|55.3", strShown)
    End Sub

    ''' <summary>
    ''' Runs body while a timer answers the modal windows it opens, one step per window in turn: a step gets the
    ''' window opened last (once its first-time setup in Activated is done) and returns True when it acted. Steps
    ''' click through Later, so a window the click opens is left to the next step. A window no step is left for is
    ''' closed after 20 s, so that the test fails instead of hanging. Returns the titles and texts seen (015 uses it too).
    ''' </summary>
    Friend Shared Function Steps(ByVal body As Action, ByVal ParamArray answers() As Func(Of Form, Boolean)) As String
        Dim strSeen As String = ""
        Dim intStep As Integer = 0
        Dim fDone As Form = Nothing
        Dim dtLast As Date = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim w As Form = Application.OpenForms.Cast(Of Form)().Reverse().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                 If intStep >= answers.Length Then
                                     ' A window no step was written for is closed after a while, so the test fails instead of hanging.
                                     If w IsNot Nothing AndAlso w IsNot fDone AndAlso Now > dtLast.AddSeconds(20) Then
                                         strSeen &= "left open: " & w.Text & ";"
                                         dtLast = Now
                                         w.BeginInvoke(New MethodInvoker(Sub() w.Close()))
                                     End If
                                     Exit Sub
                                 End If
                                 If w Is Nothing OrElse w Is fDone OrElse CStr(w.Tag) = "Initialize" Then Exit Sub
                                 strSeen &= w.Text
                                 For Each fi As Reflection.FieldInfo In w.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                     If fi.FieldType Is GetType(String) Then strSeen &= "|" & CStr(fi.GetValue(w))
                                 Next
                                 strSeen &= ";"
                                 If answers(intStep)(w) Then
                                     fDone = w
                                     intStep += 1
                                     dtLast = Now
                                 End If
                             End Sub
        tmr.Start()
        body()
        tmr.Stop()
        Return strSeen
    End Function

    ''' <summary>Clicks the button once the timer's tick is over (the window it opens then gets its own step).</summary>
    Friend Shared Function Later(ByVal w As Form, ByVal btn As Button) As Boolean
        w.BeginInvoke(New MethodInvoker(Sub() btn.PerformClick()))
        Return True
    End Function

    ''' <summary>Answers a message box with the button of that text.</summary>
    Friend Shared Function Press(ByVal ParamArray strTexts() As String) As Func(Of Form, Boolean)
        Return Function(w) Later(w, FindButton(w, strTexts))
    End Function

    ''' <summary>Types into a cell of a grid of a dialog as a user does (editor, text, another cell).</summary>
    Private Shared Sub EditGridCell(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ByVal intRow As Integer, ByVal intCol As Integer, ByVal strValue As String)
        g.Row = intRow : g.Col = intCol
        g.StartEditing()
        Assert.NotNull(g.Editor)
        g.Editor.Text = strValue
        g.Col = If(intCol = 1, 2, 1)
    End Sub

    ''' <summary>005-15: 部屋面積詳細計算 on Living (12.5 m² × 2.5 m) with a 2 m² loft of 1.4 m: the detail rows go under Living and into tblRoomCalc at save.</summary>
    <Fact>
    Public Sub SyousaiCalc_AddsDetailRows()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Living", 1, 6, False, True, False)
                     Steps(Sub() f.cmdSyousaiCalc.PerformClick(),
                           Function(w)
                               Dim d As Ph03.diaSyousaiCalc = DirectCast(w, Ph03.diaSyousaiCalc)
                               d.cmdAdd.PerformClick()
                               EditGridCell(d.flexCalcRoom, 2, 1, "Loft")
                               EditGridCell(d.flexCalcRoom, 2, 2, "2")
                               EditGridCell(d.flexCalcRoom, 2, 3, "1.4")
                               Return Later(w, d.OK_Button)
                           End Function)
                     For r As Integer = 1 To f.flexRoom.Rows.Count - 1
                         strShown &= CStr(f.flexRoom(r, 6)) & "/" & CStr(f.flexRoom(r, 31)) & "/" & CStr(f.flexRoom(r, 16)) & ";"
                     Next
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        ' Living itself is followed by its remaining 10.5 m² (26.3 m³) and the loft (2.8 m³); Bed stays a plain room.
        Assert.Matches("^Living//[0-9.]+;/1/26.3;Loft/1/2.8;Bed//24.0;$", strShown)
        Assert.Equal("/10.5,Loft/2.0", Sqlite(strDb, "select group_concat(RoomName||'/'||printf('%.1f',RoomArea)) from (select * from tblRoomCalc order by SeqNumber)"))
    End Sub

    ''' <summary>005-15: a room split by the detail calculation keeps its blue figures when another room is then confirmed unsplit.</summary>
    <Fact>
    Public Sub SyousaiCalc_SplitRoomStaysBlue()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Living", 1, 6, False, True, False)
                     Steps(Sub() f.cmdSyousaiCalc.PerformClick(),
                           Function(w)
                               Dim d As Ph03.diaSyousaiCalc = DirectCast(w, Ph03.diaSyousaiCalc)
                               d.cmdAdd.PerformClick()
                               EditGridCell(d.flexCalcRoom, 2, 1, "Loft")
                               EditGridCell(d.flexCalcRoom, 2, 2, "2")
                               EditGridCell(d.flexCalcRoom, 2, 3, "1.4")
                               Return Later(w, d.OK_Button)
                           End Function)
                     f.flexRoom.Row = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     Steps(Sub() f.cmdSyousaiCalc.PerformClick(),
                           Function(w) Later(w, DirectCast(w, Ph03.diaSyousaiCalc).OK_Button))
                     strShown = f.flexRoom.GetCellStyle(f.flexRoom.FindRow("Living", 1, 6, False, True, False), 9).ForeColor.Name & "," &
                                f.flexRoom.GetCellStyle(f.flexRoom.FindRow("Bed", 1, 6, False, True, False), 9).ForeColor.Name
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Blue,Black", strShown)
    End Sub

    ''' <summary>005-15, the mistake checked: a room without floor area is not split; the page says to enter the area first.</summary>
    <Fact>
    Public Sub SyousaiCalc_WithoutArea_Asks()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms & " UPDATE tblRoom SET RoomArea = 0 WHERE RoomName = 'Bed';")
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     f.flexRoom.Row = f.flexRoom.FindRow("Bed", 1, 6, False, True, False)
                     strSeen = Steps(Sub() f.cmdSyousaiCalc.PerformClick(), Press("OK"))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("床面積を入力してから詳細計算して下さい", strSeen)
    End Sub

    ''' <summary>005-16: 端数設定 of 気積 to 切捨て at position 2 (one decimal) shows 切捨：2, rounds Living's 31.25 m³ down to 31.2 and is saved to tblMath_Method.</summary>
    <Fact>
    Public Sub MathMethod_RoundsTheVolumesAndIsSaved()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Steps(Sub() f.cmdMath_0.PerformClick(),
                           Function(w)
                               Dim d As Ph03.frmAreaMathRev = DirectCast(w, Ph03.frmAreaMathRev)
                               d.optMethod_2.Checked = True
                               d.txtPosition.Text = "2"
                               Return Later(w, d.OK_Button)
                           End Function)
                     strShown = f.lblMath_0.Text & "|" & CStr(f.flexRoom(f.flexRoom.FindRow("Living", 1, 6, False, True, False), 16))
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("切捨：2|31.2", strShown)
        Assert.Equal("1", Sqlite(strDb, "select count(*) from tblMath_Method where Method = 3 and PositionS = 2"))
    End Sub

    ''' <summary>005-17: 部屋パターン登録 "Two rooms" writes the pattern into the user's RoomDB.mdb (name and both rooms); an empty name is refused first.</summary>
    <Fact>
    Public Sub Pat_RegistersThePattern()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Steps(Sub() f.cmdPat.PerformClick(),
                                     Function(w) Later(w, DirectCast(w, Ph03.frmRoomPat).OK_Button),
                                     Press("OK"),
                                     Function(w)
                                         Dim d As Ph03.frmRoomPat = DirectCast(w, Ph03.frmRoomPat)
                                         d.txtPatName.Text = "Two rooms"
                                         Return Later(w, d.OK_Button)
                                     End Function,
                                     Press("OK"))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("パターン名を入力して下さい", strSeen)
        Assert.Contains("追加登録しました", strSeen)
        Dim strUserDb As String = Path.Combine(strRoot, "User", "RoomDB.mdb")
        Assert.Equal("Bed,Living", Sqlite(strUserDb, "select group_concat(RoomName) from (select d.RoomName from tblPatDataNew d join tblPatNameNew n on n.PatNo = d.PatNo where n.PatName = 'Two rooms' order by d.RoomName)"))
    End Sub

    ''' <summary>005-17: registering a pattern keeps the detail rows (tblPatCalc) of the other saved patterns.</summary>
    <Fact>
    Public Sub Pat_KeepsOtherPatternsDetailRows()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Sqlite(Path.Combine(strRoot, "Msta", "RoomDB.mdb"), "INSERT INTO tblPatNameNew (PatNo, PatName) VALUES (7, 'Other'); INSERT INTO tblPatCalc (SeqNumber, PatNo, RoomName) VALUES (2, 7, 'Closet');")
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Steps(Sub() f.cmdPat.PerformClick(),
                           Function(w)
                               Dim d As Ph03.frmRoomPat = DirectCast(w, Ph03.frmRoomPat)
                               d.txtPatName.Text = "Two rooms"
                               Return Later(w, d.OK_Button)
                           End Function,
                           Press("OK"))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal("Closet", Sqlite(Path.Combine(strRoot, "User", "RoomDB.mdb"), "select group_concat(RoomName) from tblPatCalc where PatNo = 7"))
    End Sub

    ''' <summary>005-17 without Msta\RoomDB.mdb (never copied to the user folder): the dialog says why instead of the page crashing.</summary>
    <Fact>
    Public Sub Pat_WithoutRoomDb_SaysWhy()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        File.Delete(Path.Combine(strRoot, "Msta", "RoomDB.mdb"))
        File.Delete(Path.Combine(strRoot, "User", "RoomDB.mdb"))
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Steps(Sub() f.cmdPat.PerformClick(),
                                     Press("OK"),
                                     Function(w) Later(w, DirectCast(w, Ph03.frmRoomPat).Cancel_Button))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.StartsWith("EFanPlanPh03|", strSeen)
        Assert.EndsWith(";部屋パターン選択;", strSeen)
    End Sub

    ''' <summary>005-18: 部屋パターン再読込 of the pattern registered before the rooms were cleared brings them back, deletes the placed equipment and resets the later phases.</summary>
    <Fact>
    Public Sub PatRead_ReplacesTheRooms()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms & " INSERT INTO tblHinban (RoomID, Hinban) VALUES (1, 'VF-1'); INSERT INTO tblPhase (mcintPhaseDivide, mcintPhaseSelect) VALUES (1, 1);")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     Steps(Sub() f.cmdPat.PerformClick(),
                           Function(w)
                               Dim d As Ph03.frmRoomPat = DirectCast(w, Ph03.frmRoomPat)
                               d.txtPatName.Text = "Two rooms"
                               Return Later(w, d.OK_Button)
                           End Function,
                           Press("OK"))
                     Steps(Sub() f.cmdDeleteAll.PerformClick(), Press("Yes", "はい", "はい(Y)"))
                     strShown = Names(f) & ";"
                     Steps(Sub() f.cmdPatRead.PerformClick(),
                           Function(w)
                               Dim d As Ph03.frmRoomPat = DirectCast(w, Ph03.frmRoomPat)
                               d.lstPat.SelectedIndex = d.lstPat.Items.IndexOf("Two rooms")
                               Return Later(w, d.OK_Button)
                           End Function)
                     strShown &= Names(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Equal(";Living|Bed", strShown)
        Assert.Equal("0|0", Sqlite(strDb, "select (select count(*) from tblHinban)||'|'||(select mcintPhaseSelect from tblPhase)"))
    End Sub

    ''' <summary>005-19: 系統（階数）名称変更 of 1F to "Ground" renames the floor of the rooms and tblFloorName; a blank name is refused first.</summary>
    <Fact>
    Public Sub FloorName_RenamesTheFloor()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 With Ph03.basFanPlanning.L_W
                     .Floor_3 = "3F" : .Floor_4 = "4F" : .Floor_5 = "5F" : .Floor_6 = "6F" : .Floor_7 = "7F" : .Floor_8 = "8F" : .Floor_9 = "小屋裏"
                 End With
                 Try
                     strSeen = Steps(Sub() f.cmdFloorName.PerformClick(),
                                     Function(w)
                                         Dim d As Ph03.frmFloorName = DirectCast(w, Ph03.frmFloorName)
                                         EditGridCell(d.flexFloorName, 1, 2, "")
                                         Return Later(w, d.OK_Button)
                                     End Function,
                                     Press("OK"),
                                     Function(w)
                                         Dim d As Ph03.frmFloorName = DirectCast(w, Ph03.frmFloorName)
                                         EditGridCell(d.flexFloorName, 1, 2, "Ground")
                                         Return Later(w, d.OK_Button)
                                     End Function)
                     strShown = CStr(f.flexRoom(1, 5)) & "|" & f.cboFloor.Items(0).ToString() & "|" & Ph03.basFanPlanning.L_W.Floor_1
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("ブランクは設定できません", strSeen)
        Assert.Equal("Ground|Ground|Ground", strShown)
        Assert.Equal("Ground", Sqlite(strDb, "select FloorName from tblFloorName where ID = 1"))
    End Sub

    ''' <summary>005-20: 事例集(pdf)表示 says the file is missing; with Doc\事例集.pdf there it hands the file to the desktop's opener.</summary>
    <Fact>
    Public Sub Jirei_OpensThePdf()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strSeen As String = ""
        Dim strOpener As String = Path.Combine(strRoot, "bin")
        Directory.CreateDirectory(strOpener)
        File.WriteAllText(Path.Combine(strOpener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Path.Combine(strRoot, "opened.txt") & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(strOpener, "xdg-open") & """").WaitForExit()
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Try
            Environment.SetEnvironmentVariable("PATH", strOpener & ":" & strPath)
            OnUi(Sub()
                     Dim f As Ph03.frmMain = ShowPage(strRoot)
                     Try
                         strSeen = Steps(Sub() f.cmdJirei.PerformClick(), Press("OK"))
                         File.WriteAllText(Path.Combine(strRoot, "Doc", "事例集.pdf"), "%PDF-1.4")
                         f.cmdJirei.PerformClick()
                     Finally
                         ClosePage(f)
                     End Try
                 End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
        Assert.Contains("ファイルが見つかりません", strSeen)
        Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "opened.txt")), 30), "the PDF was not handed to the opener")
        Assert.Contains("事例集.pdf", File.ReadAllText(Path.Combine(strRoot, "opened.txt")))
    End Sub

    ''' <summary>005-22: 部屋設定一覧表印刷 → Excel writes Work\T005\Doc\T005部屋設定一覧.XLSX from the Msta template, the rooms listed on sheet 部屋設定一覧 below the summary.</summary>
    <Fact>
    Public Sub Print_WritesTheRoomListWorkbook()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Steps(Sub() f.cmdPrint.PerformClick(), Press("Yes", "はい", "はい(Y)"), Press("OK"), Press("No", "いいえ", "いいえ(N)"))
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("Excel出力が終了しました", strSeen)
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "部屋設定一覧.XLSX")
        Assert.True(File.Exists(strBook), "no workbook: " & strSeen)
        Dim strCells As String = ""
        Dim app2 As New ExcelStandIn.XlApplication()
        Dim book2 As ExcelStandIn.XlWorkbook = app2.Workbooks.Open(strBook)
        Dim sheet As Object = book2.WorkSheets("部屋設定一覧")
        For r As Integer = 15 To 40
            For c As Integer = 1 To 13
                strCells &= CStr(sheet.Cells(r, c).Value) & ","
            Next
        Next
        book2.Close()
        Assert.Contains("Living", strCells)
        Assert.Contains("Bed", strCells)
    End Sub

    ''' <summary>The X window shown with exactly one of the names ("" when none is shown).</summary>
    Private Shared Function FindWindow(ByVal ParamArray strNames() As String) As String
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso strNames.Contains(Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10))) Then Return strId.Trim()
        Next
        Return ""
    End Function

    ''' <summary>Waits (up to 60 s) for a window or button with one of the names and clicks it as a user does.</summary>
    Private Shared Sub WaitClick(ByVal ParamArray strNames() As String)
        Dim strId As String = ""
        Assert.True(PumpUntil(Function()
                                  strId = FindWindow(strNames)
                                  Return strId <> ""
                              End Function, 60), "not shown: " & String.Join("/", strNames))
        Xdotool("mousemove --window " & strId & " 8 8 click 1")
    End Sub

    ''' <summary>
    ''' 005-2 (out of process, the dialog's Yes/No included): 部屋追加 → a new name "Study" registered in the toilet list
    ''' and added to 1F; leaving the dialog with Yes keeps the name in the user's RoomDB.mdb; 次へ first stops on the
    ''' missing floor area (the mistake the page checks), then saves the room with the area typed.
    ''' </summary>
    <Fact>
    Public Sub RoomAdd_AddsARegisteredName()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Using p As Process = StartExe(strRoot, "EFanPlanPh03.exe")
            Try
                Assert.True(WaitWindow(p, "部屋設定 - (T005)"), "the room page did not open")
                ' The click is repeated until the dialog shows (the first can land before the page takes input).
                Dim strDialog As String = ""
                Assert.True(PumpUntil(Function()
                                          strDialog = FindWindow("部屋選択")
                                          If strDialog = "" Then
                                              WaitClick("部屋追加")
                                              PumpUntil(Function() FindWindow("部屋選択") <> "", 5)
                                          End If
                                          Return strDialog <> ""
                                      End Function, 60), "the room list did not open")
                ' The floor buttons take their names in the dialog's Activated, which also puts the focus on the toilet list.
                Assert.True(PumpUntil(Function() FindWindow("「1F」 へ追加") <> "", 60), "the room list was not set up")
                Threading.Thread.Sleep(500)
                Xdotool("windowactivate --sync " & strDialog)
                ' The toilet list has the focus: Tab to its name box, type, Tab to 登録 and press it.
                Xdotool("key --clearmodifiers Tab")
                Xdotool("type --delay 50 Study")
                Xdotool("key --clearmodifiers Tab space")
                WaitClick("「1F」 へ追加")
                WaitClick("OK")
                WaitClick("部屋設定画面に戻る")
                WaitClick("Yes", "はい", "はい(Y)")
                Assert.True(PumpUntil(Function() FindWindow("部屋選択") = "", 30), "the room list did not close")
                ' The new room has no floor area yet: 次へ stops on it and puts the cursor on its area, where 8 is typed.
                WaitClick("次へ")
                WaitClick("OK")
                Assert.True(PumpUntil(Function() FindWindow("OK") = "", 30), "the message did not close")
                Xdotool("type --delay 100 8")
                Xdotool("key --clearmodifiers Return")
                Threading.Thread.Sleep(500)
                WaitClick("次へ")
                Assert.True(PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=7"), 60), "PhaseNo 7 was not handed over")
                ' 005 closes once the next phase is started; the run folder's programs are ended after that.
                p.WaitForExit(30000)
            Finally
                KillRun(strRoot)
            End Try
        End Using
        Assert.Equal("Study|1F|8.0", Sqlite(strDb, "select RoomName||'|'||FloorNew||'|'||printf('%.1f',RoomArea) from tblRoom where RoomName = 'Study'"))
        Assert.Equal("1", Sqlite(Path.Combine(strRoot, "User", "RoomDB.mdb"), "select GroopID from tblRoomNew3 where RoomName = 'Study'"))
    End Sub

    ''' <summary>005-27: the toolbar's 物件情報 saves and jumps to project info (PhaseNo 3, EFanPlanPh00 started); 005 closes.</summary>
    <Fact>
    Public Sub Toolbar_JumpsToProjectInfo()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms)
        Using p As Process = StartExe(strRoot, "EFanPlanPh03.exe")
            Try
                Assert.True(WaitWindow(p, "部屋設定 - (T005)"), "the room page did not open")
                ' 物件情報 is the toolbar's second button (a tool strip item has no window of its own); repeated until taken.
                Assert.True(PumpUntil(Function()
                                          Xdotool("mousemove --window " & FindWindow("ToolStrip1") & " 129 30 click 1")
                                          Return PumpUntil(Function() File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=3"), 5)
                                      End Function, 60), "PhaseNo 3 was not handed over")
                Assert.True(p.WaitForExit(30000), "005 did not close after the hand-over")
                Assert.True(PumpUntil(Function() Running(strRoot, "EFanPlanPh00.exe"), 30), "project info (EFanPlanPh00) was not started")
            Finally
                KillRun(strRoot)
            End Try
        End Using
        Assert.Equal("1", Sqlite(strDb, "select mcintPhaseDivide from tblPhase"))
    End Sub

    ''' <summary>005-27, the mistake checked: the toolbar's 部屋設定 on the room page says it is the same page and stays.</summary>
    <Fact>
    Public Sub Toolbar_SamePage_Stays()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strSeen As String = ""
        Dim intPhase As Integer
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot)
                 Try
                     strSeen = Steps(Sub() f.tlsMenuBtn4.PerformClick(), Press("OK"))
                     intPhase = Ph03.basFanPlanning.L_W.PhaseNo
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        Assert.Contains("同一画面です", strSeen)
        Assert.Equal(6, intPhase)
    End Sub

    ''' <summary>005-28: closing the window writes the window place into EFanPlan_10.ini and keeps the hand-over (KanriNo) in EFanLink_10.ini.</summary>
    <Fact>
    Public Sub Close_WritesTheSettings()
        Dim strRoot As String = MakeRunFolderWithExes()
        MakeProject(strRoot, mcstrRooms)
        Dim strIni As String = Path.Combine(strRoot, "EFanPlan_10.ini")
        Assert.DoesNotContain("lngLeft=", File.ReadAllText(strIni))
        Using p As Process = StartExe(strRoot, "EFanPlanPh03.exe")
            Try
                Assert.True(WaitWindow(p, "部屋設定 - (T005)"), "the room page did not open")
                Assert.True(PumpUntil(Function()
                                          CloseWindow(p)
                                          Return p.WaitForExit(5000)
                                      End Function, 60), "the page did not close")
            Finally
                KillRun(strRoot)
            End Try
        End Using
        Assert.Contains("lngLeft=", File.ReadAllText(strIni))
        Assert.Contains("intWindowState=", File.ReadAllText(strIni))
        Assert.Contains("KanriNo=T005", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
    End Sub

    ''' <summary>
    ''' 005-14: 図面から面積取得 on drawing 1 (a 400 × 300 picture at 10 mm a pixel): 部屋領域, a 205 × 100 drag over the drawing,
    ''' 適用 on Living and 適用して戻る put the measured area and drawing 1 into Living's row; its volume follows; the save keeps them.
    ''' </summary>
    <Fact>
    Public Sub Zumen_TakesTheAreaFromTheDrawing()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, mcstrRooms & " INSERT INTO tblZumen (SeqNumber, FileName, ScaleFactor, SelectLeft, SelectTop, SelectWidth, SelectHeight, RealWidth, RealHeight, ZumenName) VALUES (1, '図面1.jpg', 10, 0, 0, 400, 300, 4000, 3000, '1F');")
        Using bmp As New Bitmap(400, 300)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Black, 50, 50, 200, 100)
            End Using
            bmp.Save(Path.Combine(strRoot, "Work", mcstrKanriNo, "図面1.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Ph03.frmMain = ShowPage(strRoot, 1)
                 Try
                     Steps(Sub() f.cmdZumen.PerformClick(),
                           Function(w)
                               ' 実際の大きさ (the view shows the picture at its size), 部屋領域, then a drag over the drawing
                               ' through the drawing's own mouse events, as the pointer gives them.
                               Dim d As Ph03.frmMain2 = DirectCast(w, Ph03.frmMain2)
                               Dim mouse As Action(Of String, Integer, Integer) =
                                   Sub(strEvent, x, y) d.leadMain_0.GetType().GetMethod(strEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(d.leadMain_0, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                               d.tlbMain.Items("AlignSource").PerformClick()
                               d.cmdRoomArea.PerformClick()
                               mouse("OnMouseDown", 50, 50)
                               mouse("OnMouseMove", 150, 100)
                               mouse("OnMouseMove", 255, 150)
                               mouse("OnMouseUp", 255, 150)
                               d.flexRoom2.Row = 1
                               d.cmdApply.PerformClick()
                               strShown = d.txtRoomAreaZumen.Text & ";"
                               Return Later(w, d.cmdOK)
                           End Function)
                     strShown &= CStr(f.flexRoom(1, 6)) & "|" & CStr(f.flexRoom(1, 9)) & "|" & CStr(f.flexRoom(1, 19)) & "|" & CStr(f.flexRoom(1, 16))
                     Save(f)
                 Finally
                     ClosePage(f)
                 End Try
             End Sub)
        ' 205 × 100 pixels at 10 mm a pixel: 2.05 m²; 2.05 × 2.5 = 5.125, rounded at the 2nd decimal (tblMath_Method ID 1): 5.1 m³.
        Assert.Equal("2.05;Living|2.05|1|5.1", strShown)
        Assert.Equal("2.05|1", Sqlite(strDb, "select printf('%.2f',RoomArea)||'|'||ZumenID from tblRoom where RoomName = 'Living'"))
    End Sub
End Class
