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
        HandOver(strRoot, mcstrKanriNo, "JobNo=1", "PhaseNo=6", "PlanNo=0", "ZumenMode=0")
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; ATTACH '" & Path.Combine(strRoot, "Msta", "FloorNameDB.mdb") & "' AS f;" &
                      " CREATE TABLE tblMath_Method AS SELECT * FROM m.tblMath_Method; CREATE TABLE tblFloorName AS SELECT * FROM f.tblFloorName; " & strSql)
        Return strDb
    End Function

    ''' <summary>In-process: the page shown on the project as the program starts it (Load, then Activated).</summary>
    Private Shared Function ShowPage(ByVal strRoot As String) As Ph03.frmMain
        PointIni(Ph03.basFanPlanning.gIni, strRoot)
        With Ph03.basFanPlanning.L_W
            .KanriNo = mcstrKanriNo : .PhaseNo = 6 : .JobNo = 1 : .PlanNo = 0 : .ZumenMode = 0 : .ZumenCnt = 0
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
    Private Shared Function FindButton(ByVal c As Control, ByVal ParamArray strTexts() As String) As Button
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
End Class
