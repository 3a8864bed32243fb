Imports System.IO
Imports Xunit

''' <summary>009 EFanPlanPh10, 客先用プラン図編集 (phase 13; drawing engine built from 008's basZumen).</summary>
Public Class Part009Tests

    ''' <summary>009-1: started as LinkExe starts it after 008 (PhaseNo 13), it opens the project's customer plan.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_OpensCustomerPlanOfProject()
        Dim strRoot As String = Part008Tests.MakePlannedProject()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Replace("PhaseNo=12", "PhaseNo=13"))
        Using p As Process = StartExe(strRoot, "EFanPlanPh10.exe")
            Try
                Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008) - プラン邸"), "the customer plan editor did not open on K0008")
                Threading.Thread.Sleep(3000)
                Assert.False(p.HasExited)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>A planned project (008's) handed over as phase 13 (the print-sheet frame's two pictures are the shipped ones).</summary>
    Private Shared Function MakeCustomerProject() As String
        Dim strRoot As String = Part008Tests.MakePlannedProject()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Replace("PhaseNo=12", "PhaseNo=13"))
        Return strRoot
    End Function

    ''' <summary>In-process: the customer-plan editor shown on K0008 as the program starts it; the start's offers are declined.</summary>
    Private Shared Function ShowEditor(ByVal strRoot As String, Optional ByVal answers As Action(Of Form)() = Nothing, Optional ByVal intPlanNo As Short = 1) As Global.EFanPlanPh10.frmMain
        PointIni(Global.EFanPlanPh10.basFanPlanning.gIni, strRoot)
        With Global.EFanPlanPh10.basFanPlanning.L_W
            .KanriNo = "K0008" : .PhaseNo = 13 : .JobNo = 1 : .PlanNo = intPlanNo : .PlanGroupNo = 1 : .ZumenID = 1 : .Kenmei = "プラン邸" : .Hz = 50
        End With
        Dim f As Global.EFanPlanPh10.frmMain = Global.EFanPlanPh10.My.MyProject.Forms.frmMain
        Part008Tests.AnswerEach(f, If(answers, {Sub(w) Part008Tests.PressButton(w, "キャンセル")}),
                                Sub()
                                    f.Show()
                                    f.Activate()
                                    Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.Text.Contains("(K0008)"), 60), "the editor did not open")
                                End Sub)
        Return f
    End Function

    Private Shared Sub CloseEditor(ByVal f As Form)
        Global.EFanPlanPh10.basFanPlanning.mintUploadStart = 1
        f.Close()
        f.Dispose()
        Global.EFanPlanPh10.basFanPlanning.mintUploadStart = 0
        Global.EFanPlanPh10.basFanPlanning.gcnDatabase.Close()
        ' The master stays open across forms; the next test's run folder has its own.
        Global.EFanPlanPh10.basFanPlanning.gcnMstDatabase.Close()
        PumpUntil(Function() f.IsDisposed, 5)
    End Sub

    Private Shared Function CountShapes(ByVal intType As Integer) As Integer
        Dim n As Integer = 0
        For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
            If z.intType = intType Then n += 1
        Next
        Return n
    End Function

    ''' <summary>
    ''' 009-5: ｼﾝﾎﾞﾙ全コピー, confirmed, adds the application plan's shapes (here a vent symbol) to the customer plan; cancelled,
    ''' adds nothing.
    ''' </summary>
    <Fact>
    Public Sub CopyAll_AddsApplicationPlanShapes_CancelAddsNothing()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,ColorCodeName) VALUES (1,1,'zktSymbolVent1','',5000,4000,600,600,3,100,1,'Black');")
        Dim intVent(2) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim intType As Integer = Global.EFanPlanPh10.Zukei.ZukeiType.zktSymbolVent1
                     intVent(0) = CountShapes(intType)
                     Part008Tests.AnswerEach(f, {Sub(w) DirectCast(w, Global.EFanPlanPh10.diaCopyMsg).Cancel_Button.PerformClick()}, Sub() f.cmdCopyZukeiAll.PerformClick())
                     intVent(1) = CountShapes(intType)
                     Part008Tests.AnswerEach(f, {Sub(w) DirectCast(w, Global.EFanPlanPh10.diaCopyMsg).OK_Button.PerformClick()}, Sub() f.cmdCopyZukeiAll.PerformClick())
                     intVent(2) = CountShapes(intType)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({0, 0, 1}, intVent)
    End Sub

    ''' <summary>
    ''' 009-8 (cost labels of the photo legend, SetLabelText): from the project's rooms and 24h equipment — 2 rooms 20 m² and
    ''' 10 m² at 2.4 m, one ventilated; a 24h fan 2 × 10 W, 60 m³/h, 10,000 yen; a local fan 5,000 yen; ducts 2 × 1,000 yen —
    ''' system and total price with 10 % tax, power, monthly cost at 31 yen/kWh, floor area, average height, design airflow
    ''' and rate, specific power.
    ''' </summary>
    <Fact>
    Public Sub CostLabels_ComeFromRoomsAndEquipment()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblRoom (ZumenID,RoomID,RoomName,RoomArea,RoomHeight,RoomCapacity,Ventilation) VALUES (1,1,'LDK',20,2.4,48,0.5),(1,2,'納戸',10,2.4,24,0);" &
               "INSERT INTO tblHinban (RoomID,KikiType,Hinban,Daisu,CalcQ,Power,Tanka) VALUES (1,0,'FAN-A',2,60,10,10000),(2,1,'FAN-L',1,0,20,5000);" &
               "INSERT INTO tblBuzai (RoomID,HinbanB,Daisu,Tanka) VALUES (1,'DUCT',2,1000);")
        Dim strLabel(15) As String
        OnUi(Sub()
                 PointIni(Global.EFanPlanPh10.basFanPlanning.gIni, strRoot)
                 With Global.EFanPlanPh10.basFanPlanning.gIni
                     .intTaxFlg = 0 : .intTax = 10 : .sngRunCost = 31
                 End With
                 With Global.EFanPlanPh10.basFanPlanning.L_W
                     .KanriNo = "K0008" : .Hz = 60
                 End With
                 Global.EFanPlanPh10.basCommon.OpenKenDB("K0008", Global.EFanPlanPh10.basFanPlanning.gIni.strWorkFolder)
                 Try
                     Global.EFanPlanPh10.basPlanZumenAdd.SetLabelText(strLabel)
                 Finally
                     Global.EFanPlanPh10.basFanPlanning.gcnDatabase.Close()
                 End Try
             End Sub)
        Assert.Equal({"24,200円", "29,700円", "60Hz", "20.0", "446", "第3種"}, strLabel.Take(6).ToArray())
        Assert.Equal({"K0008", "30.00㎡", "2.40m", "20.00㎡", "1.25回/h", "60.0m3/h", "0.333", "20.0", "60.0"}, strLabel.Skip(7).ToArray())
    End Sub

    ''' <summary>009-6: ｼﾝﾎﾞﾙ全削除 on the customer plan, answered Yes, deletes its shapes (the copied vent symbol) and keeps the background.</summary>
    <Fact>
    Public Sub DeleteAll_DeletesCustomerPlanShapes()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,ColorCodeName) VALUES (1,2,'zktSymbolVent1','',5000,4000,600,600,3,100,1,'Black');")
        Dim intCount(2) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim intType As Integer = Global.EFanPlanPh10.Zukei.ZukeiType.zktSymbolVent1
                     intCount(0) = CountShapes(intType)
                     Part008Tests.AnswerEach(f, {Sub(w) Part008Tests.PressButton(w, "Yes")}, Sub() f.cmdDeleteZukeiAll_1.PerformClick())
                     intCount(1) = CountShapes(intType)
                     intCount(2) = CountShapes(Global.EFanPlanPh10.Zukei.ZukeiType.zktBackground)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({1, 0, 1}, intCount)
    End Sub

    ''' <summary>シンボル全削除 while a range is chosen (two range frames, type 44, at the end of the drawing) only ends the range mode: both frames go, nothing else.</summary>
    <Fact>
    Public Sub DeleteAll_InRangeMode_RemovesRangeFramesOnly()
        Dim strRoot As String = MakeCustomerProject()
        Dim intCount(3) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     intCount(0) = Global.EFanPlanPh10.basZumen.mcolZukeis.Count
                     For i As Integer = 0 To 1
                         Dim z As New Global.EFanPlanPh10.Zukei
                         z.intType = 44 : z.lngValue1 = 1000 + i * 500 : z.lngValue2 = 1000 : z.lngValue5 = 400 : z.lngValue6 = 400
                         Global.EFanPlanPh10.basZumen.mcolZukeis.Add(z)
                     Next
                     Global.EFanPlanPh10.basZumen.mcintRangeMode = 1
                     f.cmdDeleteZukeiAll_1.PerformClick()
                     intCount(1) = Global.EFanPlanPh10.basZumen.mcolZukeis.Count
                     intCount(2) = CountShapes(44)
                     intCount(3) = Global.EFanPlanPh10.basZumen.mcintRangeMode
                 Finally
                     Global.EFanPlanPh10.basZumen.mcintRangeMode = 0
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({intCount(0), intCount(0), 0, 0}, intCount)
    End Sub

    ''' <summary>
    ''' 009-15/16: ｼﾝﾎﾞﾙｻｲｽﾞ変更 (shown here: the start hides it, frmMain.InitAndDisplayPage.vb:232), answered No, changes nothing; answered Yes,
    ''' starts the range mode (63) for scaling with the button lit; a second click ends it.
    ''' </summary>
    <Fact>
    Public Sub SymbolSize_AskThenRangeMode_SecondClickEnds()
        Dim strRoot As String = MakeCustomerProject()
        Dim lstState As New List(Of String)
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim state As Action = Sub() lstState.Add(Global.EFanPlanPh10.basZumen.mintCurrentMode & "," & Global.EFanPlanPh10.basZumen.mcintRangeSW & "," & Hex(Drawing.ColorTranslator.ToOle(f.cmdMoveZukeiAll_0.BackColor)))
                     f.cmdMoveZukeiAll_0.Visible = True
                     Part008Tests.AnswerEach(f, {Sub(w) Part008Tests.PressButton(w, "No")}, Sub() f.cmdMoveZukeiAll_0.PerformClick())
                     state()
                     Part008Tests.AnswerEach(f, {Sub(w) Part008Tests.PressButton(w, "Yes")}, Sub() f.cmdMoveZukeiAll_0.PerformClick())
                     state()
                     f.cmdMoveZukeiAll_0.PerformClick()
                     state()
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({"0,0,E0E0E0", "63,1,FFFF00", "0,1,E0E0E0"}, lstState)
    End Sub

    ''' <summary>
    ''' 009-2: choosing the 図面２ tab saves page 1 of the customer plan (its shapes as ZumenType 2, the edit flag) and loads
    ''' drawing 2 (L_W.ZumenID 2, its own text shape); a tab past the last drawing falls back to the last one.
    ''' </summary>
    <Fact>
    Public Sub Tab_SavesPageAndLoadsNextDrawing()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblZumen (SeqNumber,FileName,ScaleFactor,ZumenName,Scale_S) VALUES (2,'plan1.bmp',1,'2階',100);" &
                      "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,ColorCodeName) VALUES (2,2,'zktText','二階の文字',2000,2000,3000,500,5,0,1,'Black');")
        Dim strText As String = Nothing
        Dim intZumen(1) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Part008Tests.AnswerEach(f, {Sub(w) Part008Tests.PressButton(w, "キャンセル")}, Sub()
                                                                                                       f.TabControl.SelectedIndex = 1
                                                                                                       PumpUntil(Function() Global.EFanPlanPh10.basFanPlanning.L_W.ZumenID = 2 AndAlso CountShapes(Global.EFanPlanPh10.Zukei.ZukeiType.zktText) > 0, 30)
                                                                                                   End Sub)
                     intZumen(0) = Global.EFanPlanPh10.basFanPlanning.L_W.ZumenID
                     For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                         If z.intType = Global.EFanPlanPh10.Zukei.ZukeiType.zktText Then strText &= z.strStrings
                     Next
                     f.TabControl.SelectedIndex = 3
                     PumpUntil(Function() False, 1)
                     intZumen(1) = f.TabControl.SelectedIndex
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({2, 1}, intZumen)
        Assert.Contains("二階の文字", strText)
        Assert.Equal("1", Sqlite(strDb, "SELECT mcintPhaseEdit2 FROM tblPhase;"))
        Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenID=1 AND ZumenType=2 AND ZukeiType='zktBackground';"))
    End Sub

    ''' <summary>Two rooms on drawing 1, each with a 24h fan of the master (VF-100A, VF-150B, notch 強): the start then opens the room legend dialog.</summary>
    Private Shared Function MakeProjectWithRooms() As String
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblRoom (ZumenID,SeqNumber,FloorID,FloorNew,Floor,RoomName,RoomHeight,RoomType,RoomTypeID,RoomArea,RoomCapacity,RoomID,Ventilation,KikiType_0,ApplyKbn) VALUES (1,1,1,'1F','1F','Living',2.5,'居室',1,12.5,31.25,1,0.5,1,51),(1,2,1,'1F','1F','Bed',2.4,'居室',1,10,24,2,0.5,1,51);" &
               "INSERT INTO tblHinban (ZumenID,RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,KikiFlg,Tanka,NotchType) VALUES (1,1,0,0,'VF-100A','天井換気扇',1,1,18000,'強'),(1,2,0,0,'VF-150B','天井換気扇',1,1,26000,'強');")
        Return strRoot
    End Function

    ''' <summary>The legend dialog's rows as 記号|品番.</summary>
    Private Shared Function LegendRows(ByVal dlg As Global.EFanPlanPh10.frmSymbolLabel) As String
        Dim strRows As String = ""
        For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
            strRows &= CStr(dlg.flexKikiList.Item(r, 8)) & "|" & CStr(dlg.flexKikiList.Item(r, 11)) & ";"
        Next
        Return strRows
    End Function

    ''' <summary>
    ''' 009-10/009-12: with rooms, the start opens the room legend dialog (写真付凡例ラベル作成): the list holds the rooms' fans,
    ''' 風量設定 is checked from the drawing's legend setting; a row change previews the row's label; unchecking 風量設定
    ''' clears the setting, and ｷｬﾝｾﾙ puts it back.
    ''' </summary>
    <Fact>
    Public Sub LegendDialog_AtStart_ListsFans_PreviewsRow_CancelRestoresSetting()
        Dim strRoot As String = MakeProjectWithRooms()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "INSERT INTO tblZukeiKigou (Kigou,Hinban,ZumenID,ZumenType) VALUES ('1','legend_notch',1,2);")
        Dim strSeen As String = ""
        Dim intNotch(1) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot,
                     {Sub(w)
                          Dim dlg As Global.EFanPlanPh10.frmSymbolLabel = DirectCast(w, Global.EFanPlanPh10.frmSymbolLabel)
                          PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                          strSeen = dlg.chkNotch.Checked & "|" & LegendRows(dlg)
                          dlg.flexKikiList.Row = 2
                          strSeen &= "|" & dlg.lblLabel.Text.Replace(vbCrLf, "/")
                          dlg.chkNotch.Checked = False
                          intNotch(0) = Global.EFanPlanPh10.basZumen.gintLegend_Notch_D
                          dlg.cmdCansel.PerformClick()
                      End Sub,
                      Sub(w) Part008Tests.PressButton(w, "いいえ")})
                 Try
                     intNotch(1) = Global.EFanPlanPh10.basZumen.gintLegend_Notch_D
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("True|A|VF-100A;B|VF-150B;|B/VF-150B/天井換気扇 150φ 局所換気", strSeen)
        Assert.Equal({0, 1}, intNotch)
    End Sub

    ''' <summary>
    ''' 009-11: in the room legend dialog, ↑ on the first row is refused with a message; ↓ moves the row down; 記号再付与
    ''' (confirmed) gives the letters anew in the new order; a click on the 品番 header sorts the rows by it.
    ''' </summary>
    <Fact>
    Public Sub LegendDialog_MovesRows_ReassignsLetters_SortsByHeader()
        Dim strRoot As String = MakeProjectWithRooms()
        Dim strRows(3) As String
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot,
                     {Sub(w)
                          Dim dlg As Global.EFanPlanPh10.frmSymbolLabel = DirectCast(w, Global.EFanPlanPh10.frmSymbolLabel)
                          PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                          dlg.flexKikiList.Row = 1
                          dlg.cmdUp.PerformClick()
                          strRows(0) = LegendRows(dlg)
                          dlg.cmdDown.PerformClick()
                          strRows(1) = LegendRows(dlg)
                          dlg.cmdKigou.PerformClick()
                          strRows(2) = LegendRows(dlg)
                          dlg.flexKikiList.GetType().GetMethod("HeaderSort", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dlg.flexKikiList, New Object() {11})
                          strRows(3) = LegendRows(dlg)
                          dlg.cmdCansel.PerformClick()
                      End Sub,
                      Sub(m)
                          strSeen = m.Text
                          Part008Tests.PressButton(m)
                      End Sub,
                      Sub(m) Part008Tests.PressButton(m, "Yes"),
                      Sub(w) Part008Tests.PressButton(w, "いいえ")})
                 CloseEditor(f)
             End Sub)
        Assert.Equal("データ入れ替え", strSeen)
        Assert.Equal({"A|VF-100A;B|VF-150B;", "B|VF-150B;A|VF-100A;", "A|VF-150B;B|VF-100A;", "B|VF-100A;A|VF-150B;"}, strRows)
    End Sub

    ''' <summary>
    ''' 009-17: choosing a room in the room list (部屋・部材) shows its fan as the balloon-label text and turns シンボル and
    ''' 吹出しラベル on.
    ''' </summary>
    <Fact>
    Public Sub RoomChoice_ShowsFanLabelText_TurnsButtonsOn()
        Dim strRoot As String = MakeProjectWithRooms()
        Dim strCaption(1) As String
        Dim blnOn As Boolean
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot, {Sub(w) DirectCast(w, Global.EFanPlanPh10.frmSymbolLabel).cmdCansel.PerformClick(), Sub(w) Part008Tests.PressButton(w, "いいえ")})
                 Try
                     f.flexRoomEdit2.Row = 2
                     strCaption(0) = f.txtLabelBoxCaption.Text
                     blnOn = f.cmdSymbolPaste.Enabled AndAlso f.cmdLabelPaste_1.Enabled
                     f.flexRoomEdit2.Row = 1
                     strCaption(1) = f.txtLabelBoxCaption.Text
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.StartsWith("VF-150B" & vbCrLf & "天井換気扇 150φ 局所換気", strCaption(0))
        Assert.StartsWith("VF-100A" & vbCrLf, strCaption(1))
        Assert.True(blnOn)
    End Sub

    ''' <summary>
    ''' 009-9: on a free-design (duct) plan the start opens the duct legend dialog (unit, grille, two duct sizes); with the unit
    ''' moved below the grille, 記号再付与 (confirmed) gives the letters anew in row order; 並び順設定 by its third key (機器ID) puts the unit first.
    ''' </summary>
    <Fact>
    Public Sub DuctLegend_ReassignsLetters_SortsByChosenKey()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80;" &
                      "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'VF-100A',1,0,0),('G',2,1,'GR-100W',1,3,0);" &
                      "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,2,2,100,'B1'),(1,0,1,100,'B1'),(2,0,3,150,'B1');" &
                      "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value9) VALUES (1,0,'zktSymbolAirOut','0,0,0,0,0,0,2,0,0,2',3000,3000,500,500,1),(1,0,'zktSymbolFan','0,0,0,0,0,0,1,VF-100A,0,0',1000,1000,500,500,1);")
        Dim strRows(1) As String
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = Nothing
                 Dim rows = Function(dlg As Global.EFanPlanPh10.frmSymbolLabelDuct) As String
                                Dim s As String = ""
                                For r As Integer = 1 To dlg.flexKikiList.Rows.Count - 1
                                    s &= CStr(dlg.flexKikiList.Item(r, 8)) & "|" & CStr(dlg.flexKikiList.Item(r, 11)) & ";"
                                Next
                                Return s
                            End Function
                 f = ShowEditor(strRoot,
                     {Sub(w)
                          Dim dlg As Global.EFanPlanPh10.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh10.frmSymbolLabelDuct)
                          PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                          dlg.flexKikiList.Row = 1
                          dlg.cmdDown.PerformClick()
                          dlg.cmdKigou.PerformClick()
                          strRows(0) = rows(dlg)
                          dlg.cmdSort.PerformClick()
                          strRows(1) = rows(dlg)
                          dlg.cmdCansel.PerformClick()
                      End Sub,
                      Sub(m) Part008Tests.PressButton(m, "Yes"),
                      Sub(m)
                          DirectCast(m, Global.EFanPlanPh10.frmSortSet).lstKoumoku.SetItemChecked(2, True)
                          DirectCast(m, Global.EFanPlanPh10.frmSortSet).cmdOK.PerformClick()
                      End Sub,
                      Sub(w) Part008Tests.PressButton(w, "いいえ")}, 80)
                 CloseEditor(f)
             End Sub)
        Assert.Equal({"A|GR-100W;B|VF-100A;|ダクト(φ100);|ダクト(φ150);", "B|VF-100A;A|GR-100W;|ダクト(φ100);|ダクト(φ150);"}, strRows)
    End Sub

    ''' <summary>
    ''' 009-9: in the duct legend dialog, rows 1 to 3 chosen by dragging upwards (current row 3) and ↑ are refused with a
    ''' message, and the rows stay as they were (the heading row is not moved into the list).
    ''' </summary>
    <Fact>
    Public Sub DuctLegend_UpOnDraggedSelectionFromTop_Refused()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80;" &
                      "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,Dp1,Syu) VALUES ('D',1,1,'VF-100A',1,0,0),('G',2,1,'GR-100W',1,3,0);" &
                      "INSERT INTO tblConnD (BuzaiID_1,BuzaiID_2,Dlen,Dsize,Dsyu) VALUES (1,2,2,100,'B1'),(1,0,1,100,'B1'),(2,0,3,150,'B1');" &
                      "INSERT INTO tblZukeiD (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value9) VALUES (1,0,'zktSymbolAirOut','0,0,0,0,0,0,2,0,0,2',3000,3000,500,500,1),(1,0,'zktSymbolFan','0,0,0,0,0,0,1,VF-100A,0,0',1000,1000,500,500,1);")
        Dim strRows(1) As String
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim rows = Function(dlg As Global.EFanPlanPh10.frmSymbolLabelDuct) As String
                                Dim s As String = ""
                                For r As Integer = 0 To dlg.flexKikiList.Rows.Count - 1
                                    s &= CStr(dlg.flexKikiList.Item(r, 11)) & ";"
                                Next
                                Return s
                            End Function
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot,
                     {Sub(w)
                          Dim dlg As Global.EFanPlanPh10.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh10.frmSymbolLabelDuct)
                          PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                          strRows(0) = rows(dlg)
                          dlg.flexKikiList.Row = 3
                          dlg.flexKikiList.RowSel = 1
                          dlg.cmdUp.PerformClick()
                          strRows(1) = rows(dlg)
                          dlg.cmdCansel.PerformClick()
                      End Sub,
                      Sub(m)
                          strSeen = m.Text
                          Part008Tests.PressButton(m)
                      End Sub,
                      Sub(w) Part008Tests.PressButton(w, "いいえ")}, 80)
                 CloseEditor(f)
             End Sub)
        Assert.Equal("データ入れ替え", strSeen)
        Assert.Equal(strRows(0), strRows(1))
    End Sub

    ''' <summary>
    ''' 009-13: with the room Bed chosen, 吹出しラベル turns the balloon mode on, and a click on the drawing places a balloon
    ''' label with its fan (VF-150B).
    ''' </summary>
    <Fact>
    Public Sub BalloonLabel_ClickPlacesLabelOfChosenRoom()
        Dim strRoot As String = MakeProjectWithRooms()
        Dim intCount(1) As Integer
        Dim strLabel As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot, {Sub(w) DirectCast(w, Global.EFanPlanPh10.frmSymbolLabel).cmdCansel.PerformClick(), Sub(w) Part008Tests.PressButton(w, "いいえ")})
                 Try
                     f.flexRoomEdit2.Row = 2
                     intCount(0) = Global.EFanPlanPh10.basZumen.mcolZukeis.Count
                     f.cmdLabelPaste_1.PerformClick()
                     Global.EFanPlanPh10.basZumen.LEAD_MouseDown(1, 0, 300, 200)
                     Global.EFanPlanPh10.basZumen.LEAD_MouseUp(1, 0, 300, 200)
                     intCount(1) = Global.EFanPlanPh10.basZumen.mcolZukeis.Count
                     For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                         If z.strStrings IsNot Nothing AndAlso z.strStrings.Contains("VF-150B") Then strLabel = z.strStrings
                     Next
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal(intCount(0) + 1, intCount(1))
        Assert.StartsWith("VF-150B", strLabel)
    End Sub

    ''' <summary>
    ''' 009-18: コメント追加（一覧選択） pastes the comment chosen from PlanComment.mdb as a comment shape; コメント整列 moves the
    ''' selected comments to the leftmost one's left edge and leaves the unselected one.
    ''' </summary>
    <Fact>
    Public Sub Comments_PasteChosenAndAlignSelected()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Msta", "PlanComment.mdb"), "INSERT INTO tblPlanComment (RecNo,ID,PlanComment) VALUES (1,1,'換気扇は常時運転'),(2,2,'給気口を開ける');")
        Dim strPasted As String = ""
        Dim lngLeft(2) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Part008Tests.AnswerEach(f, {Sub(w)
                                                     Dim dlg As Global.EFanPlanPh10.frmComment = DirectCast(w, Global.EFanPlanPh10.frmComment)
                                                     dlg.lstComment.SelectedIndex = 1
                                                     dlg.cmdOK.PerformClick()
                                                 End Sub}, Sub() f.cmdComment.PerformClick())
                     For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                         If z.intType = 26 Then strPasted &= z.strStrings & ";" & z.lngValue6 & ";"
                         z.blnSelect = False
                     Next
                     Dim c(2) As Global.EFanPlanPh10.Zukei
                     For i As Integer = 0 To 2
                         c(i) = New Global.EFanPlanPh10.Zukei
                         c(i).intType = 26 : c(i).lngValue1 = 3000 + i * 500 : c(i).lngValue2 = 1000 + i * 400 : c(i).strStrings = "コメント" & i
                         c(i).blnSelect = (i < 2)
                         Global.EFanPlanPh10.basZumen.mcolZukeis.Add(c(i))
                     Next
                     f.cmdAdjust.PerformClick()
                     For i As Integer = 0 To 2
                         lngLeft(i) = c(i).lngValue1
                     Next
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Matches(";給気口を開ける\r\n;[1-9][0-9]*;$", strPasted)
        Assert.Equal({3000, 3000, 4000}, lngLeft)
    End Sub

    ''' <summary>009-18: コメント追加（一覧選択） cancelled pastes nothing and leaves the drawing mode as it was (no select mode).</summary>
    <Fact>
    Public Sub Comments_CancelKeepsModeAndPastesNothing()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Msta", "PlanComment.mdb"), "INSERT INTO tblPlanComment (RecNo,ID,PlanComment) VALUES (1,1,'換気扇は常時運転');")
        Dim intMode(1) As Integer
        Dim intCount(1) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     intMode(0) = Global.EFanPlanPh10.basZumen.mintCurrentMode
                     intCount(0) = CountShapes(26)
                     Part008Tests.AnswerEach(f, {Sub(w) DirectCast(w, Global.EFanPlanPh10.frmComment).cmdCansel.PerformClick()}, Sub() f.cmdComment.PerformClick())
                     intMode(1) = Global.EFanPlanPh10.basZumen.mintCurrentMode
                     intCount(1) = CountShapes(26)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal(intMode(0), intMode(1))
        Assert.Equal(intCount(0), intCount(1))
    End Sub

    ''' <summary>
    ''' 009-7: 画像を読込（写真、ｲﾒｰｼﾞ） with a photo chosen in the file dialog copies it to the project's Pic folder, pastes it
    ''' as a picture shape and remembers its folder.
    ''' </summary>
    <Fact>
    Public Sub PhotoFile_CopiedToPicAndPasted()
        Dim strRoot As String = MakeCustomerProject()
        Dim strPhoto As String = Path.Combine(strRoot, "Tmp", "photo.bmp")
        Using b As New Drawing.Bitmap(60, 40)
            b.Save(strPhoto, Drawing.Imaging.ImageFormat.Bmp)
        End Using
        Dim intPic(1) As Integer
        Dim strFolder As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     intPic(0) = CountShapes(18)
                     Part008Tests.AnswerEach(f, {Sub(w)
                                                     Dim stack As New Stack(Of Control)
                                                     stack.Push(w)
                                                     Do While stack.Count > 0
                                                         For Each c As Control In stack.Pop().Controls
                                                             If TypeOf c Is ComboBox AndAlso c.Visible Then c.Text = strPhoto
                                                             stack.Push(c)
                                                         Next
                                                     Loop
                                                     Part008Tests.PressButton(w, "Open")
                                                 End Sub}, Sub() f.cmdFileOpen_0.PerformClick())
                     intPic(1) = CountShapes(18)
                     strFolder = Global.EFanPlanPh10.basFanPlanning.gIni.strImageFolder
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.True(File.Exists(Path.Combine(strRoot, "Work", "K0008", "Pic", "photo.bmp")), "the photo was not copied to Pic")
        Assert.Equal({0, 1}, intPic)
        Assert.Contains("Tmp", strFolder)
    End Sub

    ''' <summary>009-14: with the room Living chosen, シンボル pastes its fan's symbol (shape T1: type 19) with its numeral mark (type 11).</summary>
    <Fact>
    Public Sub SymbolPaste_AddsSymbolOfChosenRoom()
        Dim strRoot As String = MakeProjectWithRooms()
        ' The code reads ShapeNo as a shape code (T1...), so the master's column is made TEXT here (as 008's test does).
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "DROP TABLE tblKikiFlg; CREATE TABLE tblKikiFlg (KikiFlg_N INTEGER DEFAULT 0, ShapeNo TEXT(255), DuctCode TEXT(255), TypeFlg REAL DEFAULT 0, flg_Estimate INTEGER DEFAULT 0);" &
               "INSERT INTO tblKikiFlg (KikiFlg_N,ShapeNo) VALUES (1,'T1');")
        Dim intCount(3) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot, {Sub(w) DirectCast(w, Global.EFanPlanPh10.frmSymbolLabel).cmdCansel.PerformClick(), Sub(w) Part008Tests.PressButton(w, "いいえ")})
                 Try
                     f.flexRoomEdit2.Row = 1
                     intCount(0) = CountShapes(19) : intCount(1) = CountShapes(11)
                     f.cmdSymbolPaste.PerformClick()
                     intCount(2) = CountShapes(19) : intCount(3) = CountShapes(11)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({0, 0, 1, 1}, intCount)
    End Sub

    ''' <summary>
    ''' 009-3: with the drawing's text selected, ｺﾋﾟｰ then 貼り付け adds a second one (moved off); 削除 deletes the selected original;
    ''' 元に戻す (Undo&lt;n&gt;.dat) brings the drawing back as it was before 削除: background, the texts (one with blank lines inside), the
    ''' legend caption with its line break.
    ''' </summary>
    <Fact>
    Public Sub EditTools_CopyPasteDeleteUndo()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"),
               "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType,Strings,Value1,Value2,Value5,Value6,Value7,Value8,Value9,ColorCodeName) VALUES (1,2,'zktText','客先文字',2000,2000,3000,500,5,0,1,'Black')," &
               "(1,2,'zktText','一行目'||char(13)||char(10)||char(13)||char(10)||char(13)||char(10)||'四行目',4000,2000,3000,900,5,0,1,'Black');")
        Dim intCount(3) As Integer
        Dim strShapes(1) As String
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim click As Action(Of String) = Sub(strItem) f.tlbMain.Items(strItem).PerformClick()
                     Dim drawing As Func(Of String) = Function()
                                                          Dim strAll As String = ""
                                                          For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                                                              strAll &= z.intType & "|" & z.strStrings & "|" & z.lngValue1 & "," & z.lngValue2 & ";"
                                                          Next
                                                          Return strAll
                                                      End Function
                     Dim mine As Func(Of Boolean, Integer) = Function(blnSelect)
                                                                  Dim n As Integer = 0
                                                                  For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                                                                      If z.strStrings = "客先文字" Then
                                                                          n += 1
                                                                          If blnSelect Then z.blnSelect = True
                                                                      End If
                                                                  Next
                                                                  Return n
                                                              End Function
                     click("SelectNow")
                     intCount(0) = mine(True)
                     click("Copy") : click("Paste")
                     intCount(1) = mine(False)
                     For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                         z.blnSelect = (z.strStrings = "客先文字" AndAlso z.lngValue1 = 2000)
                     Next
                     strShapes(0) = drawing()
                     click("Delete")
                     intCount(2) = mine(False)
                     click("Undo")
                     intCount(3) = mine(False)
                     strShapes(1) = drawing()
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal({1, 2, 1, 2}, intCount)
        Assert.Contains("|凡例一覧" & vbCrLf & "|", strShapes(0))
        Assert.Contains("|一行目" & vbCrLf & vbCrLf & vbCrLf & "四行目|", strShapes(0))
        Assert.Equal(strShapes(0), strShapes(1))
    End Sub

    ''' <summary>009-4: a wheel notch up over the focused canvas zooms the drawing ×1.2, a notch down takes it back.</summary>
    <Fact>
    Public Sub WheelZoom_NotchUpAndDown()
        Dim strRoot As String = MakeCustomerProject()
        Dim lngW(2) As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim lead = f.leadMain(0)
                     lead.Focus()
                     PumpUntil(Function() lead.Focused, 5)
                     Dim wheel As Action(Of Integer) = Sub(intDelta) f.GetType().GetMethod("frmMain_MouseWheel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f, New MouseEventArgs(MouseButtons.None, 0, 100, 100, intDelta)})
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
    ''' 009-19: 通気矢印 size 200 % sets size code 0 and 200 % on the vent arrows (types 14, 16); シンボル文字 150 % sets the symbol
    ''' ratio 1.5; the legend as a separate sheet (optHanreiDisp_1) turns the drawing tools off and back on with optHanreiDisp_0.
    ''' </summary>
    <Fact>
    Public Sub VentSizeRatioAndLegendSheet_SetOnDrawing()
        Dim strRoot As String = MakeCustomerProject()
        Dim strVals As String = "", sngRatio As Single, blnTools(1) As Boolean
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     For Each intType As Integer In {14, 16}
                         Dim z As New Global.EFanPlanPh10.Zukei
                         z.intType = intType : z.lngValue1 = 3000 : z.lngValue2 = 3000 : z.lngValue5 = 300 : z.lngValue6 = 300 : z.lngValue8 = 100 : z.sngValue9 = 1
                         Global.EFanPlanPh10.basZumen.mcolZukeis.Add(z)
                     Next
                     f.cboVentSize.SelectedIndex = 3
                     For Each z As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                         If z.intType = 14 OrElse z.intType = 16 Then strVals &= z.intType & ":" & z.lngValue7 & "/" & z.lngValue8 & ","
                     Next
                     f.KigouRatioUpDown.Value = 150
                     sngRatio = Global.EFanPlanPh10.basZumen.gsngKigouRatio
                     f.optHanreiDisp_1.Checked = True
                     blnTools(0) = f.tlbMain.Items("Box3").Enabled OrElse f.cmdComment.Enabled
                     f.optHanreiDisp_0.Checked = True
                     blnTools(1) = f.tlbMain.Items("Box3").Enabled AndAlso f.cmdComment.Enabled
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal("14:0/200,16:0/200,", strVals)
        Assert.Equal(1.5F, sngRatio)
        Assert.Equal({False, True}, blnTools)
    End Sub

    ''' <summary>
    ''' 009-19 (duct colours): on a free-design plan the third duct colour scheme (by size) sets mode 3, and saving the page writes it
    ''' to tblZumenSitei.DuctColor_B (customer plan), leaving the application plan's DuctColor_A.
    ''' </summary>
    <Fact>
    Public Sub DuctColour_ChosenModeSavedAsCustomerPlan()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80; DELETE FROM tblZumenSitei; INSERT INTO tblZumenSitei (DuctColor_A,DuctColor_B) VALUES (2,0);")
        Dim intMode As Integer
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot, {Sub(w)
                                                                                 Dim dlg As Global.EFanPlanPh10.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh10.frmSymbolLabelDuct)
                                                                                 PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                                                                                 dlg.cmdCansel.PerformClick()
                                                                             End Sub, Sub(w) Part008Tests.PressButton(w, "いいえ")}, 80)
                 Try
                     f.cboDuctColor.SelectedIndex = 2
                     intMode = Global.EFanPlanPh10.basZumen.gintDuctColorMode
                     Global.EFanPlanPh10.basZumen.UpdateZukeiData(2)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Equal(3, intMode)
        Assert.Equal("2|3", Sqlite(strDb, "SELECT DuctColor_A, DuctColor_B FROM tblZumenSitei;"))
    End Sub

    ''' <summary>
    ''' 009-20: 共用エリア枠色変更 on the selected shared-area frame (type 53, Plum) opens the colour dialog on Plum; the colour chosen
    ''' (DarkOrange) is set on the frame, which is then deselected.
    ''' </summary>
    <Fact>
    Public Sub AreaColor_SetsChosenColourOnFrame()
        Dim strRoot As String = MakeCustomerProject()
        Dim blnPlum As Boolean, strColor As String = Nothing, blnSel As Boolean = True
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh10.Zukei
                     z.intType = 53 : z.lngValue1 = 300 : z.lngValue2 = 300 : z.lngValue5 = 200 : z.lngValue6 = 200 : z.lngValue8 = 100 : z.sngValue9 = 1
                     z.strColorCodeName = "Plum" : z.blnSelect = True
                     Global.EFanPlanPh10.basZumen.mcolZukeis.Add(z)
                     Part008Tests.AnswerEach(f, {Sub(w)
                                                     Dim dlg As Global.EFanPlanPh10.frmPopAreaColor = DirectCast(w, Global.EFanPlanPh10.frmPopAreaColor)
                                                     PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                                                     blnPlum = dlg.optColorCode_1.Checked
                                                     dlg.optColorCode_2.Checked = True
                                                     dlg.OK_Button.PerformClick()
                                                 End Sub}, Sub() f.MenuAreaBox.PerformClick())
                     strColor = z.strColorCodeName
                     blnSel = z.blnSelect
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.True(blnPlum)
        Assert.Equal("DarkOrange", strColor)
        Assert.False(blnSel)
    End Sub

    ''' <summary>
    ''' 009-21: 通気矢印コピー with nothing selected copies nothing (貼付け adds none); of the selected vent arrow it says what it copied
    ''' and 貼付け puts a copy where the right click was; コピー解除 in the status bar ends the copy, after which 貼付け adds nothing.
    ''' </summary>
    <Fact>
    Public Sub VentArrows_CopyPasteAtClickAndRelease()
        Dim strRoot As String = MakeCustomerProject()
        Dim strSeen As String = Nothing, intCount(2) As Integer, lngPasteX As Integer, lngNewX As Integer = -1
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh10.Zukei
                     z.intType = 14 : z.lngValue1 = 300 : z.lngValue2 = 300 : z.lngValue5 = 100 : z.lngValue6 = -90 : z.lngValue8 = 100 : z.sngValue9 = 1 : z.strColorCodeName = "Black"
                     Global.EFanPlanPh10.basZumen.mcolZukeis.Add(z)
                     Part008Tests.AnswerEach(f, {}, Sub() f.MenuVentCopy.PerformClick())
                     Global.EFanPlanPh10.basZumen.gintPaste_X = 100 : Global.EFanPlanPh10.basZumen.gintPaste_Y = 100
                     f.MenuPaste.PerformClick()
                     intCount(0) = CountShapes(14)
                     z.blnSelect = True
                     strSeen = Part008Tests.AnswerEach(f, {}, Sub() f.MenuVentCopy.PerformClick())
                     Global.EFanPlanPh10.basZumen.gintPaste_X = 120 : Global.EFanPlanPh10.basZumen.gintPaste_Y = 80
                     lngPasteX = Global.EFanPlanPh10.basZumen.c2bX(120)
                     f.MenuPaste.PerformClick()
                     intCount(1) = CountShapes(14)
                     For Each zNew As Global.EFanPlanPh10.Zukei In Global.EFanPlanPh10.basZumen.mcolZukeis
                         If zNew.intType = 14 AndAlso zNew IsNot z Then lngNewX = zNew.lngValue1
                     Next
                     f.stbMainCmdKaizyo.PerformClick()
                     f.MenuPaste.PerformClick()
                     intCount(2) = CountShapes(14)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.Contains("選択した「通気シンボル(上方向)」をコピーしました。", strSeen)
        Assert.Equal({1, 2, 2}, intCount)
        Assert.Equal(lngPasteX, lngNewX)
    End Sub

    ''' <summary>009-22: 保存 (current number) writes the page's shapes, a new text among them, to tblZukei as the customer plan (ZumenType 2).</summary>
    <Fact>
    Public Sub Save_WritesShapesAsCustomerPlan()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Dim strSeen As String = Nothing
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot)
                 Try
                     Dim z As New Global.EFanPlanPh10.Zukei
                     z.intType = Global.EFanPlanPh10.Zukei.ZukeiType.zktText : z.lngValue1 = 4000 : z.lngValue2 = 3000 : z.lngValue5 = 2000 : z.lngValue6 = 500
                     z.lngValue7 = 5 : z.sngValue9 = 1 : z.strStrings = "客先追加" : z.strColorCodeName = "Black"
                     Global.EFanPlanPh10.basZumen.mcolZukeis.Add(z)
                     strSeen = Part008Tests.AnswerEach(f, {Sub(w)
                                                               Dim dlg As Global.EFanPlanPh10.frmSave = DirectCast(w, Global.EFanPlanPh10.frmSave)
                                                               dlg.optSyori_0.Checked = True
                                                               dlg.OK_Button.PerformClick()
                                                           End Sub}, Sub() f.cmdSave.PerformClick())
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.StartsWith("物件ファイル保存の確認", strSeen)
        Assert.Equal("客先追加", Sqlite(strDb, "SELECT Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=2 AND ZukeiType='zktText';"))
        Assert.Equal("テスト文字", Sqlite(strDb, "SELECT Strings FROM tblZukei WHERE ZumenID=1 AND ZumenType=1 AND ZukeiType='zktText';"))
    End Sub

    ''' <summary>Clicks the button of the running program whose window name (Mono: the button text) is strText.</summary>
    Private Shared Function ClickButton(ByVal p As Process, ByVal strText As String) As Boolean
        ' Mono's child windows (the buttons) carry no pid: all windows of the display are searched.
        For Each strId As String In Xdotool("search --onlyvisible --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).TrimEnd(ChrW(10)) = strText Then
                Xdotool("mousemove --window " & strId.Trim() & " 8 8 click 1")
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 009-23: started as LinkExe starts it, 次へ saves the page (customer plan shapes, ZumenType 2), the edit flag and the output
    ''' check list (tblMituSitei.OutChkTbl), and hands over phase 14 (EFanLink_10.ini).
    ''' </summary>
    <Fact>
    Public Sub Next_SavesPageAndHandsOverToPrint()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        ' Phase 14's exe is left out, so the hand-over ends in LinkExe's "not found" message in this process.
        File.Delete(Path.Combine(strRoot, "EFanPlanPh11.exe"))
        Sqlite(strDb, "DELETE FROM tblMituSitei; INSERT INTO tblMituSitei (OutChkTbl) VALUES ('00000');")
        Using p As Process = StartExe(strRoot, "EFanPlanPh10.exe")
            Try
                Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(4000)
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=14") OrElse Now > dtEnd
                    ClickButton(p, "キャンセル")
                    ClickButton(p, "次へ")
                    Threading.Thread.Sleep(3000)
                Loop
                Assert.Contains("PhaseNo=14", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.Equal("1", Sqlite(strDb, "SELECT mcintPhaseEdit2 FROM tblPhase;"))
                Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenType=2 AND ZukeiType='zktBackground';"))
                ' The first pass through the customer plan turns on the smoke-equipment check (4th flag).
                Assert.Equal("00010", Sqlite(strDb, "SELECT OutChkTbl FROM tblMituSitei;"))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>The program of the run folder that runs strExe (the next phase LinkExe started), or Nothing.</summary>
    Private Shared Function Started(ByVal strRoot As String, ByVal strExe As String) As Process
        For Each prc As Process In Process.GetProcesses()
            Try
                If File.ReadAllText("/proc/" & prc.Id & "/cmdline").Contains(Path.Combine(strRoot, strExe)) Then Return prc
            Catch
            End Try
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 009-23 (back): started as LinkExe starts it, 戻る saves the page (customer plan shapes, ZumenType 2), hands over phase 12
    ''' (EFanLink_10.ini) and starts the application-plan editor (EFanPlanPh09) on the project; this program ends.
    ''' </summary>
    <Fact>
    Public Sub Back_SavesPageAndStartsApplicationPlan()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        Dim p008 As Process = Nothing
        Using p As Process = StartExe(strRoot, "EFanPlanPh10.exe")
            Try
                Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(4000)
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=12") OrElse Now > dtEnd
                    ClickButton(p, "キャンセル")
                    ClickButton(p, "戻る")
                    Threading.Thread.Sleep(3000)
                Loop
                Assert.Contains("PhaseNo=12", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenType=2 AND ZukeiType='zktBackground';"))
                p008 = Started(strRoot, "EFanPlanPh09.exe")
                Assert.NotNull(p008)
                Assert.True(WaitWindow(p008, "申請用プラン図編集 - (K0008)"), "the application-plan editor did not open")
                Assert.True(p.WaitForExit(30000), "the customer-plan editor did not end")
            Finally
                If Not p.HasExited Then p.Kill()
                If p008 IsNot Nothing AndAlso Not p008.HasExited Then p008.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 009-23 (jump): the menu button of this screen (客先用プラン図) is refused with 同一画面です。 (画面JUMP); 物件情報 saves the
    ''' page, hands over phase 3 and starts the project-information program (EFanPlanPh00) on the project.
    ''' </summary>
    <Fact>
    Public Sub Jump_RefusesOwnScreen_StartsChosenPhase()
        Dim strRoot As String = MakeCustomerProject()
        Dim strDb As String = Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb")
        ' Phases reached before turn their menu buttons on (MenuSet reads tblPhase).
        Sqlite(strDb, "UPDATE tblPhase SET mcintPhaseBukken=1, mcintPhaseEdit2=1;")
        Dim p003 As Process = Nothing
        Using p As Process = StartExe(strRoot, "EFanPlanPh10.exe")
            Try
                Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(4000)
                ClickButton(p, "キャンセル")
                ' The menu strip (tlsMenu, X window "ToolStrip1"): 客先用プラン図 at 817,29 and 物件情報 at 130,29 of it.
                Dim strMenu As String = ""
                For Each strId As String In Xdotool("search --onlyvisible --name ToolStrip1").Split(ChrW(10))
                    If strId.Trim() <> "" Then strMenu = strId.Trim()
                Next
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do Until WaitWindow(p, "画面JUMP", 3) OrElse Now > dtEnd
                    Xdotool("mousemove --window " & strMenu & " 817 29 click 1")
                Loop
                Threading.Thread.Sleep(1000)
                Assert.True(ClickButton(p, "OK"), "no refusal of the own screen")
                Assert.Contains("PhaseNo=13", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
                dtEnd = Now.AddSeconds(60)
                Do Until File.ReadAllLines(Path.Combine(strRoot, "EFanLink_10.ini")).Contains("PhaseNo=3") OrElse Now > dtEnd
                    Xdotool("mousemove --window " & strMenu & " 130 29 click 1")
                    Threading.Thread.Sleep(3000)
                Loop
                Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblZukei WHERE ZumenType=2 AND ZukeiType='zktBackground';"))
                p003 = Started(strRoot, "EFanPlanPh00.exe")
                Assert.NotNull(p003)
                Assert.True(WaitWindow(p003, "物件情報 - (K0008)"), "the project-information program did not open")
            Finally
                If Not p.HasExited Then p.Kill()
                If p003 IsNot Nothing AndAlso Not p003.HasExited Then p003.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 009-17 (part): on a free-design plan, choosing a part in the part list (部屋・部材) shows its label text, turns 吹出しラベル on
    ''' and loads its product photo (MstHin0New.PicFile, found in the Pict folder) into the first photo slot; a part whose
    ''' product has no photo clears the slot.
    ''' </summary>
    <Fact>
    Public Sub PartChoice_LoadsProductPhotoFromPict()
        Dim strRoot As String = MakeCustomerProject()
        Sqlite(Path.Combine(strRoot, "Work", "K0008", "EFanPlan.mdb"), "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB) VALUES (1,0,'VF-100A'),(2,0,'VF-150B');")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET PicFile='VF-100A.jpg' WHERE Hinban='VF-100A';")
        Using b As New Drawing.Bitmap(80, 60)
            b.Save(Path.Combine(strRoot, "Pict", "VF-100A.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim strPhoto(1) As String
        Dim strCaption As String = Nothing, blnOn As Boolean
        OnUi(Sub()
                 Dim f As Global.EFanPlanPh10.frmMain = ShowEditor(strRoot, {Sub(w)
                                                                                 Dim dlg As Global.EFanPlanPh10.frmSymbolLabelDuct = DirectCast(w, Global.EFanPlanPh10.frmSymbolLabelDuct)
                                                                                 PumpUntil(Function() CStr(dlg.Tag) = "", 30)
                                                                                 dlg.cmdCansel.PerformClick()
                                                                             End Sub, Sub(w) Part008Tests.PressButton(w, "いいえ")}, 80)
                 Try
                     f.flexDuctBuzaiEdit2.Row = 2
                     f.flexDuctBuzaiEdit2.Row = 1
                     strCaption = f.txtLabelBoxCaption.Text
                     blnOn = f.cmdLabelPaste_1.Enabled
                     strPhoto(0) = CStr(f.leadPicturePaste(0).Tag) & "|" & (f.leadPicturePaste(0).Bitmap <> 0)
                     f.flexDuctBuzaiEdit2.Row = 2
                     strPhoto(1) = CStr(f.leadPicturePaste(0).Tag) & "|" & (f.leadPicturePaste(0).Bitmap <> 0)
                 Finally
                     CloseEditor(f)
                 End Try
             End Sub)
        Assert.StartsWith("VF-100A", strCaption)
        Assert.True(blnOn)
        Assert.Equal({Path.Combine(strRoot, "Pict") & "\VF-100A.jpg|True", "|False"}, strPhoto)
    End Sub

    ''' <summary>Activates the editor's window and presses Alt+F4 on it.</summary>
    Private Shared Sub CloseEditorWindow(ByVal p As Process)
        For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
            If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Contains("客先用プラン図編集 - (") Then
                Xdotool("windowactivate --sync " & strId.Trim())
                Xdotool("key --clearmodifiers alt+F4")
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' 009-24: closing the window asks 物件ファイル保存の確認; キャンセル keeps the window; closed again with 保存せず終了 the
    ''' program ends, writes EFanPlan_10.ini and clears the hand-over (EFanLink_10.ini KanriNo).
    ''' </summary>
    <Fact>
    Public Sub Close_CancelKeepsWindow_NoCopyEndsAndWritesIni()
        Dim strRoot As String = MakeCustomerProject()
        Dim strIni As String = Path.Combine(strRoot, "EFanPlan_10.ini")
        Dim dtIni As Date = File.GetLastWriteTime(strIni)
        Using p As Process = StartExe(strRoot, "EFanPlanPh10.exe")
            Try
                Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008)"))
                Threading.Thread.Sleep(3000)
                ClickButton(p, "キャンセル")
                For intRound As Integer = 0 To 1
                    Dim dtEnd As Date = Now.AddSeconds(60)
                    Do Until WaitWindow(p, "物件ファイル保存の確認", 3) OrElse Now > dtEnd
                        CloseEditorWindow(p)
                    Loop
                    Threading.Thread.Sleep(1000)
                    If intRound = 0 Then
                        Assert.True(ClickButton(p, "キャンセル"), "no question on closing")
                        Threading.Thread.Sleep(3000)
                        Assert.False(p.HasExited, "キャンセル did not keep the window")
                        Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008)", 5))
                    Else
                        Assert.True(ClickButton(p, "保存せず終了"))
                    End If
                Next
                Assert.True(p.WaitForExit(30000), "the program did not end after 保存せず終了")
                Assert.True(File.GetLastWriteTime(strIni) > dtIni, "EFanPlan_10.ini was not written")
                Assert.DoesNotContain("K0008", File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
