Imports System.IO
Imports Xunit
Imports Sub05 = EFanplanSub05
Imports EFanPlan.Tests.Part005Tests   ' Steps, Later, Press: answering the dialogs

''' <summary>015 EFanplanSub05, the local-ventilation dialogs and their host.</summary>
Public Class Part015Tests

    ''' <summary>015-6: started with the project handed over, the host opens on the project's tblKanki.</summary>
    <Fact>
    Public Sub Start_OpensTheHostOnTheProject()
        Dim strRoot As String = MakeRunFolderWithExes()
        HandOver(strRoot, "T015")
        Using p As Process = StartExe(strRoot, "EFanPlanSub05.exe", "T015")   ' as 005's 局所換気 詳細計算 (cmdRoomK) starts it
            Try
                Assert.True(WaitWindow(p, "局所換気計算"), "the host window did not open")
                ' A MsgBox carries the same title; the host is the one as wide as its grid.
                Assert.True(Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10)).Any(
                    Function(w) w.Trim() <> "" AndAlso Xdotool("getwindowgeometry " & w.Trim()).Contains("Geometry: 896x")),
                    "the host window with its grid was not shown")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    Private Const mcstrKanriNo As String = "T015"
    ''' <summary>Two rooms of the plan: 1F Kitchen 10 m² × 2.4 m (RoomID 1) and 2F Garage 600 m² × 3 m (RoomID 2).</summary>
    Private Const mcstrRooms As String =
        "INSERT INTO tblRoom (SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomArea, RoomID, ZumenID, ColorCode, KikiType_0, KikiType_1, ApplyKbn) VALUES (1, 1, '1F', '1F', 'Kitchen', 2.4, 'レンジ(排気)', 10, 1, 1, 0, 1, 0, 51);" &
        " INSERT INTO tblRoom (SeqNumber, FloorID, FloorNew, Floor, RoomName, RoomHeight, RoomType, RoomArea, RoomID, ZumenID, ColorCode, KikiType_0, KikiType_1, ApplyKbn) VALUES (2, 2, '2F', '2F', 'Garage', 3, 'その他(排気)', 600, 2, 1, 0, 1, 0, 51);"

    ''' <summary>A run folder with project T015 handed over (its rooms given); returns the work database path.</summary>
    Private Shared Function MakeProject(ByVal strRoot As String, ByVal strSql As String) As String
        HandOver(strRoot, mcstrKanriNo, "Floor_1=1F", "Floor_2=2F")
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        If strSql <> "" Then Sqlite(strDb, strSql)
        Return strDb
    End Function

    ''' <summary>In-process: the host on the project as the program starts it (L_W as the Link ini hands it over).</summary>
    Private Shared Function ShowHost(ByVal strRoot As String) As Sub05.frmMain
        PointIni(Sub05.basFanPlanning.gIni, strRoot)
        With Sub05.basFanPlanning.L_W
            .KanriNo = mcstrKanriNo
            .Floor_1 = "1F" : .Floor_2 = "2F" : .Floor_3 = "3F" : .Floor_4 = "4F" : .Floor_5 = "5F"
            .Floor_6 = "6F" : .Floor_7 = "7F" : .Floor_8 = "8F" : .Floor_9 = "小屋裏"
        End With
        If Sub05.basFanPlanning.gcnMstDatabase.State = ConnectionState.Open Then Sub05.basFanPlanning.gcnMstDatabase.Close()
        Dim f As Sub05.frmMain = Sub05.My.MyProject.Forms.frmMain
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() f.Visible), "the host did not open")
        Return f
    End Function

    Private Shared Sub CloseHost(ByVal f As Sub05.frmMain)
        f.Close()
        PumpUntil(Function() f.IsDisposed, 5)
        If Sub05.basFanPlanning.gcnDatabase.State = ConnectionState.Open Then Sub05.basFanPlanning.gcnDatabase.Close()
        If Sub05.basFanPlanning.gcnMstDatabase.State = ConnectionState.Open Then Sub05.basFanPlanning.gcnMstDatabase.Close()
    End Sub

    ''' <summary>The hood dialog filled: hood name, shape (0 Ⅰ型 N 30), area, face velocity, appliance, fuel (0 gas, 1 kerosene), input.</summary>
    Private Shared Function Hood(ByVal strHood As String, ByVal strArea As String, ByVal strV As String, ByVal strTool As String, ByVal intFuel As Integer, ByVal strIn As String) As Func(Of Form, Boolean)
        Return Function(w)
                   Dim d As Sub05.frmKankiSub041 = DirectCast(w, Sub05.frmKankiSub041)
                   If d.txtHoodName.Enabled Then
                       d.txtHoodName.Text = strHood
                       d.cboHoodType.SelectedIndex = 0
                       d.txtHoodArea.Text = strArea
                       d.txtHoodV.Text = strV
                   End If
                   d.txtToolName.Text = strTool
                   d.cboFuel.SelectedIndex = intFuel
                   d.txtToolIn.Text = strIn
                   Return Later(w, d.OK_Button)
               End Function
    End Function

    ''' <summary>
    ''' 015-1 with 015-3 and 015-6: a kitchen of 10 m² × 2.4 m at 10 changes/h (A 240 m³/h) with an Ⅰ型 hood of 0.5 m² at
    ''' 0.3 m/s (B 540) over a 10 kW gas cooker (C 30·0.93·10 = 279) needs Q 540; OK writes the room and hood rows,
    ''' 保存 writes them to tblKanki. OK before anything is entered is refused first (the check the dialog makes).
    ''' </summary>
    <Fact>
    Public Sub Kitchen_ComputesQAndSavesTheRows()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, "")
        Dim strSeen As String = ""
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     strSeen = Steps(Sub() f.cmdKitchen.PerformClick(),
                                     Function(w) Later(w, DirectCast(w, Sub05.frmKankiSub04).OK_Button),
                                     Press("OK"),
                                     Function(w)
                                         Dim d As Sub05.frmKankiSub04 = DirectCast(w, Sub05.frmKankiSub04)
                                         d.txtRoomName.Text = "Kitchen"
                                         d.txtIn_0.Text = "10"
                                         d.txtIn_1.Text = "2.4"
                                         d.txtIn_2.Text = "10"
                                         Return Later(w, d.cmdHoodAdd)
                                     End Function,
                                     Hood("Range hood", "0.5", "0.3", "Gas cooker", 0, "10"),
                                     Function(w)
                                         Dim d As Sub05.frmKankiSub04 = DirectCast(w, Sub05.frmKankiSub04)
                                         strShown = d.txtCalcV1.Text & "|" & d.txtCalcV2.Text & "|" & d.txtCalcQ.Text
                                         Return Later(w, d.OK_Button)
                                     End Function)
                     strShown &= ";" & (f.flexRoomK.Rows.Count - 1) & "|" & CStr(f.flexRoomK(1, 9)) & "|" & CStr(f.flexRoomK(2, 6))
                     strSeen &= Steps(Sub() f.cmdSave.PerformClick(), Press("OK"))
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Contains("換気計算が未処理です", strSeen)
        Assert.Equal("240.00|540.00|540.00;2|火を使用する部屋|Range hood", strShown)
        Assert.Equal("Kitchen/540.0;Range hood/540.0", Sqlite(strDb, "select group_concat(x, ';') from (select case IDSub when 0 then RoomName else HoodName end||'/'||printf('%.1f',NeedQ) as x from tblKanki order by ID, IDSub)"))
    End Sub

    ''' <summary>
    ''' 015-3: a second appliance (kerosene 1 kg/h: C 30·12.1·1 = 363) under the same hood makes C 279 + 363 = 642 > B 540,
    ''' so D is 642; editing the hood to 0.5 m/s (B 900) makes D 900; deleting the kerosene appliance (Yes) leaves one row
    ''' with the gas cooker and D 900; deleting the gas cooker on the hood's own row (Yes) keeps the hood with no appliance.
    ''' </summary>
    <Fact>
    Public Sub Hoods_AddEditDelete()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, "")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     Dim d As Sub05.frmKankiSub04 = Nothing
                     Steps(Sub() f.cmdKitchen.PerformClick(),
                           Function(w)
                               d = DirectCast(w, Sub05.frmKankiSub04)
                               d.txtRoomName.Text = "Kitchen"
                               d.txtIn_0.Text = "10" : d.txtIn_1.Text = "2.4" : d.txtIn_2.Text = "10"
                               Return Later(w, d.cmdHoodAdd)
                           End Function,
                           Hood("Range hood", "0.5", "0.3", "Gas cooker", 0, "10"),
                           Function(w)
                               d.flexHood.Row = 1 : d.flexHood.Col = 10
                               Return Later(w, d.cmdKiguAdd)
                           End Function,
                           Hood("", "", "", "Oil stove", 1, "1"),
                           Function(w)
                               strShown = (d.flexHood.Rows.Count - 1) & "|" & d.txtCalcV2.Text & ";"
                               d.flexHood.Row = 1 : d.flexHood.Col = 3
                               Return Later(w, d.cmdEdit)
                           End Function,
                           Function(w)
                               Dim h As Sub05.frmKankiSub041 = DirectCast(w, Sub05.frmKankiSub041)
                               h.txtHoodV.Text = "0.5"
                               Return Later(w, h.OK_Button)
                           End Function,
                           Function(w)
                               strShown &= d.txtCalcV2.Text & ";"
                               d.flexHood.Row = 2 : d.flexHood.Col = 10
                               Return Later(w, d.cmdKiguDelete)
                           End Function,
                           Press("Yes", "はい", "はい(Y)"),
                           Function(w)
                               strShown &= (d.flexHood.Rows.Count - 1) & "|" & d.txtCalcV2.Text & "|" & CStr(d.flexHood(1, 10)) & ";"
                               d.flexHood.Row = 1 : d.flexHood.Col = 10
                               Return Later(w, d.cmdKiguDelete)
                           End Function,
                           Press("Yes", "はい", "はい(Y)"),
                           Function(w)
                               strShown &= (d.flexHood.Rows.Count - 1) & "|" & CStr(d.flexHood(1, 3)) & "|" & CStr(d.flexHood(1, 9)) & "|" & CStr(d.flexHood(1, 12))
                               Return Later(w, d.Cancel_Button)
                           End Function)
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Equal("2|642.00;900.00;1|900.00|Gas cooker;1|Range hood|0|", strShown)
    End Sub

    ''' <summary>015-4: the parking garage of 600 m²: H 2.5 m gives Q = 25·A = 15000, H 3 m gives Q = 10·A·H = 18000, written to flexRoomK; OK with no area is refused.</summary>
    <Fact>
    Public Sub Parking_QFromAreaAndHeight()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, "")
        Dim strSeen As String = ""
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     strSeen = Steps(Sub() f.cmdParking.PerformClick(),
                                     Function(w) Later(w, DirectCast(w, Sub05.frmKankiSub05).OK_Button),
                                     Press("OK"),
                                     Function(w)
                                         Dim d As Sub05.frmKankiSub05 = DirectCast(w, Sub05.frmKankiSub05)
                                         d.txtRoomName.Text = "Garage"
                                         d.txtIn_0.Text = "600"
                                         d.txtIn_1.Text = "2.5"
                                         strShown = d.txtCalcQ.Text & ";"
                                         d.txtIn_1.Text = "3"
                                         strShown &= d.txtCalcQ.Text & ";"
                                         Return Later(w, d.OK_Button)
                                     End Function)
                     strShown &= CStr(f.flexRoomK(1, 4)) & "|" & CStr(f.flexRoomK(1, 9)) & "|" & CDec(f.flexRoomK(1, 13)).ToString("0")
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Contains("換気計算が未処理です", strSeen)
        Assert.Equal("15000.00;18000.00;Garage|駐車場|18000", strShown)
    End Sub

    ''' <summary>015-2 with 015-7: 部屋一覧 lists the plan's rooms (tblRoom); picking 2F Garage fills floor, name, area and height.</summary>
    <Fact>
    Public Sub RoomPicker_FillsTheRoom()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, mcstrRooms)
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     Dim d As Sub05.frmKankiSub05 = Nothing
                     Steps(Sub() f.cmdParking.PerformClick(),
                           Function(w)
                               d = DirectCast(w, Sub05.frmKankiSub05)
                               Return Later(w, d.cmdRoom)
                           End Function,
                           Function(w)
                               Dim r As Sub05.frmRoom = DirectCast(w, Sub05.frmRoom)
                               strShown = (r.flexRoom.Rows.Count - 1) & ";"
                               r.flexRoom.Row = r.flexRoom.FindRow("Garage", 1, 6, False, True, False)
                               Return Later(w, r.OK_Button)
                           End Function,
                           Function(w)
                               strShown &= d.cboFloor.Text & "|" & d.txtRoomName.Text & "|" & d.txtIn_0.Text & "|" & d.txtIn_1.Text & "|" & d.txtCalcQ.Text
                               Return Later(w, d.Cancel_Button)
                           End Function)
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Equal("2;2F|Garage|600|3|18000.00", strShown)
    End Sub

    ''' <summary>015-5: 換気回数のめやす shows the guide of tblKankiHelp for rooms that use fire (title, five rows, the notes).</summary>
    <Fact>
    Public Sub Help_ShowsTheGuide()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, "")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     Steps(Sub() f.cmdHelp.PerformClick(),
                           Function(w)
                               Dim h As Sub05.frmKankiHelp = DirectCast(w, Sub05.frmKankiHelp)
                               strShown = h.Text & "|" & (h.flexHelp.Rows.Count - 1) & "|" & CStr(h.flexHelp(1, 0)) & "|" & CStr(h.flexHelp(1, 1)) & "|" & h.lblBikou.Text.Length.ToString()
                               Return Later(w, h.Cancel_Button)
                           End Function)
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Matches("^換気回数のめやす（火を使用する部屋）\|5\|台所（住宅）\|10～15 回/h\|[1-9]", strShown)
    End Sub

    ''' <summary>015-6: the saved kitchen of room 10 edited (OK in 火を使用する部屋) and saved again keeps its RoomID 10.</summary>
    <Fact>
    Public Sub Kitchen_EditedKeepsItsRoom()
        Dim strRoot As String = MakeRunFolder()
        Dim strDb As String = MakeProject(strRoot, "INSERT INTO tblKanki (ID, IDSub, RecNo, Floor, RoomName, HoodName, CalcCode, NeedQ, FloorID, RoomID, In_0, In_1, In_2) VALUES (1, 0, 1, '1F', 'Kitchen', '', 'C03', 240, 1, 10, 10, 2.4, 10);")
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     f.flexRoomK.Row = 1
                     Steps(Sub() f.GetType().GetMethod("flexRoomK_DoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {f.flexRoomK, EventArgs.Empty}),
                           Function(w) Later(w, DirectCast(w, Sub05.frmKankiSub04).OK_Button))
                     Steps(Sub() f.cmdSave.PerformClick(), Press("OK"))
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Equal("Kitchen/10", Sqlite(strDb, "select RoomName||'/'||RoomID from tblKanki where IDSub = 0"))
    End Sub

    ''' <summary>015-6: the host reads the project's saved tblKanki rows back (the kitchen and its hood) into flexRoomK.</summary>
    <Fact>
    Public Sub Start_ReadsTheSavedRows()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, "INSERT INTO tblKanki (ID, IDSub, RecNo, Floor, RoomName, HoodName, CalcCode, NeedQ, FloorID) VALUES (1, 0, 1, '1F', 'Kitchen', '', 'C03', 540, 1), (1, 1, 2, '', '', 'Range hood', 'C03', 540, 1);")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Sub05.frmMain = ShowHost(strRoot)
                 Try
                     strShown = (f.flexRoomK.Rows.Count - 1) & "|" & CStr(f.flexRoomK(1, 4)) & "|" & CStr(f.flexRoomK(2, 6))
                 Finally
                     CloseHost(f)
                 End Try
             End Sub)
        Assert.Equal("2|Kitchen|Range hood", strShown)
    End Sub

End Class
