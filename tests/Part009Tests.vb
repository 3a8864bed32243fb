Imports System.IO
Imports Xunit

''' <summary>009 EFanPlanPh10, 客先用プラン図編集 (phase 13; drawing engine built from 008's basZumen).</summary>
Public Class Part009Tests

    ''' <summary>009-1: started as LinkExe starts it after 008 (PhaseNo 13), it opens the project's customer plan.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_OpensCustomerPlanOfProject()
        Dim strRoot As String = Part008Tests.MakePlannedProject()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Replace("PhaseNo=12", "PhaseNo=13"))
        ' The print-sheet frame (010 basZumen.10) loads these two pictures from the Pict folder.
        Using b As New Drawing.Bitmap(200, 40, Drawing.Imaging.PixelFormat.Format24bppRgb)
            b.Save(Path.Combine(strRoot, "Pict", "NATIONAL_kiribari.bmp"), Drawing.Imaging.ImageFormat.Bmp)
            b.Save(Path.Combine(strRoot, "Pict", "caution.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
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

    ''' <summary>A planned project (008's) handed over as phase 13, with the two pictures the print-sheet frame loads.</summary>
    Private Shared Function MakeCustomerProject() As String
        Dim strRoot As String = Part008Tests.MakePlannedProject()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Replace("PhaseNo=12", "PhaseNo=13"))
        Using b As New Drawing.Bitmap(200, 40, Drawing.Imaging.PixelFormat.Format24bppRgb)
            b.Save(Path.Combine(strRoot, "Pict", "NATIONAL_kiribari.bmp"), Drawing.Imaging.ImageFormat.Bmp)
            b.Save(Path.Combine(strRoot, "Pict", "caution.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return strRoot
    End Function

    ''' <summary>In-process: the customer-plan editor shown on K0008 as the program starts it; the start's offers are declined.</summary>
    Private Shared Function ShowEditor(ByVal strRoot As String) As Global.EFanPlanPh10.frmMain
        PointIni(Global.EFanPlanPh10.basFanPlanning.gIni, strRoot)
        With Global.EFanPlanPh10.basFanPlanning.L_W
            .KanriNo = "K0008" : .PhaseNo = 13 : .JobNo = 1 : .PlanNo = 1 : .PlanGroupNo = 1 : .ZumenID = 1 : .Kenmei = "プラン邸" : .Hz = 50
        End With
        Dim f As Global.EFanPlanPh10.frmMain = Global.EFanPlanPh10.My.MyProject.Forms.frmMain
        Part008Tests.AnswerEach(f, {Sub(w) Part008Tests.PressButton(w, "キャンセル")},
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
End Class
