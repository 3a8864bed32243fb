Imports System.IO
Imports Xunit

''' <summary>016 EFanPlanSub06, 見積書発行, started as 010's PrintMituSub06 starts it (SUB06.DAT).</summary>
Public Class Part016Tests

    Private Const mcstrKanriNo As String = "K0016"

    ''' <summary>
    ''' A run folder with a project of two rooms (a fan and a part each), the work folder's ESTCalc.mdb (built there as start.sh builds it)
    ''' and SUB06.DAT as given (the shipped template KankiMituE.xlsx in Msta).
    ''' </summary>
    Private Shared Function MakeRun(ByVal strSub06 As String) As String
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = StandInRulesTests.MakeProject(strRoot, "Work", mcstrKanriNo, "見積テスト邸")
        Sqlite(strDb, "INSERT INTO tblPlan (PlanNo,PlanGroupNo,PlanName) VALUES (1,1,'プラン1'); " &
               "INSERT INTO tblRoom (RoomID,FloorID,ZumenID,SeqNumber,FloorNew,RoomName,KikiType_0,KikiType_1) VALUES (1,1,1,1,'1F','居間',1,0),(2,2,1,2,'2F','寝室',1,0); " &
               "INSERT INTO tblHinban (RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,Tanka) VALUES (1,1,0,'VF-100A','天井換気扇 100φ',1,18000),(2,1,0,'VF-150B','天井換気扇 150φ',2,26000); " &
               "INSERT INTO tblBuzai (RoomID,RoomIDSub,KikiType,Syu,HinbanB,HinName,Daisu,Tanka) VALUES (1,1,0,2,'GR-100W','丸形グリル 100φ',1,1500),(2,1,0,2,'DU-100','塩ビダクト 100φ',3,2400);")
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf & "PlanNo=1" & vbCrLf &
                          "Floor_1=1F" & vbCrLf & "Floor_2=2F" & vbCrLf)
        File.WriteAllText(Path.Combine(strRoot, "User", "SUB06.DAT"), strSub06, System.Text.Encoding.GetEncoding(932))
        Return strRoot
    End Function

    ''' <summary>Starts the program as ExeStart does and waits for it to end by itself.</summary>
    Private Shared Sub RunToEnd(ByVal strRoot As String)
        Using p As Process = If(Directory.Exists(Path.Combine(strRoot, "cups")), StartPrinting(strRoot, "EFanPlanSub06.exe"), StartExe(strRoot, "EFanPlanSub06.exe"))
            Try
                Assert.True(p.WaitForExit(90000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 016-1 error paths: a SUB06.DAT without mode and plan lines, and a well-formed one naming a project
    ''' that has no work database, each get the single reply -9 and the program ends.
    ''' </summary>
    <Fact>
    Public Sub Start_BadHandOver_RepliesMinus9()
        Dim strRoot As String = MakeRun(mcstrKanriNo & vbCrLf)
        RunToEnd(strRoot)
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB06.DAT")).Trim())

        strRoot = MakeRun(String.Join(vbCrLf, {"K9999", "2", "1", " ", " ", " "}) & vbCrLf)
        RunToEnd(strRoot)
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB06.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 016-1..016-3: mode 2 (Excel) writes Work\KanriNo\Doc\KanriNo見積書.XLSX with the cover 表紙 (KanriNo,
    ''' project name, the total with tax) and the detail sheet (each fan with its part, the grand total); the
    ''' B template sheets are gone and SUB06.DAT gets no -9.
    ''' </summary>
    <Fact>
    Public Sub Mode2_WritesEstimateWorkbook()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        RunToEnd(strRoot)
        Assert.NotEqual("-9", File.ReadAllLines(Path.Combine(strRoot, "User", "SUB06.DAT"))(0).Trim())
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim strNames As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            strNames.Add(CStr(book.WorkSheets(i).Name))
        Next
        Dim cover As ExcelStandIn.XlWorksheet = book.WorkSheets("表紙")
        Dim detail As ExcelStandIn.XlWorksheet = book.WorkSheets("換気送風設備機器明細")
        Dim strRead As String = String.Join(",", strNames) & "|" & CStr(cover.Cells(2, 1).Value) & "|" & CStr(cover.Cells(14, 1).Value) &
            "|" & CStr(cover.Cells(11, 1).Value) & "|" & CStr(detail.Cells(5, 2).Value) & "," & CStr(detail.Cells(7, 2).Value) &
            "," & CStr(detail.Cells(9, 2).Value) & "," & CStr(detail.Cells(11, 2).Value) & "|" & Trim(CStr(detail.Cells(13, 9).Value))
        book.Close()
        Assert.Equal("Sheet1,表紙,換気送風設備機器明細|管理No. " & mcstrKanriNo & "|件　　　　名 ： 見積テスト邸|　金　￥78,700.-（税込）|" &
                     "VF-100A,GR-100W,VF-150B,DU-100|78,700", strRead)
    End Sub

    ''' <summary>016-2: the customer handed over (ABC, 3 bytes) is centred in 50 bytes before 殿: 23 spaces before, 24 after.</summary>
    <Fact>
    Public Sub Mode2_CoverCustomerCentredInItsWidth()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", "ABC", " ", " "}) & vbCrLf)
        RunToEnd(strRoot)
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim strName As String = CStr(book.WorkSheets("表紙").Cells(7, 1).Value)
        book.Close()
        Assert.Equal(Space(23) & "ABC" & Space(24) & "殿", strName)
    End Sub

    ''' <summary>
    ''' 016-2: with the tblMituSitei row that 010's 保存 leaves (OutChkTbl only, the other flags as the table gives
    ''' them) the cover is written without the Hyosi Mid Print error and prints the project name.
    ''' </summary>
    <Fact>
    Public Sub Mode2_SettingsRowFromTheOutputChoices_WritesTheCover()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "INSERT INTO tblMituSitei (OutChkTbl) VALUES ('1000000000');")
        RunToEnd(strRoot)
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim strName As String = CStr(book.WorkSheets("表紙").Cells(14, 1).Value)
        book.Close()
        Assert.Equal("件　　　　名 ： 見積テスト邸", strName)
    End Sub

    ''' <summary>
    ''' 016-5: the cover totals come from ESTCalc.mdb tblHyousiCalc, rewritten per floor from the detail lines
    ''' (1F: fan 18,000 + grille 1,500; 2F: two fans 52,000 + duct 7,200; an old row goes), each under its floor's
    ''' 換気設備機器 line (the fans' kind 2 in tblKikiFlg.flg_Estimate), and the cover's table sums them.
    ''' </summary>
    <Fact>
    Public Sub Mode2_RewritesCoverTotals()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Dim strEst As String = Path.Combine(strRoot, "Work", "ESTCalc.mdb")
        Sqlite(strEst, "INSERT INTO tblHyousiCalc (FloorID,EstimateFlg,Kingaku) VALUES (9,0,12345);")
        RunToEnd(strRoot)
        Assert.Equal("1|19500" & vbLf & "2|59200", Sqlite(strEst, "SELECT FloorID, Kingaku FROM tblHyousiCalc ORDER BY FloorID").Replace(vbCr, ""))
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim cover As ExcelStandIn.XlWorksheet = book.WorkSheets("表紙")
        Dim strLines As String = CStr(cover.Cells(35, 1).Value) & "," & CStr(cover.Cells(36, 1).Value) & "|" & Trim(CStr(cover.Cells(51, 4).Value))
        book.Close()
        Assert.Equal("1F 換気設備機器,2F 換気設備機器|78,700", strLines)
    End Sub

    ''' <summary>
    ''' 016-2: every shipped unit has its cover line kind (tblKikiFlg.flg_Estimate): with the hood fan KF-100H and its hood,
    ''' the 24-hour fan VF-100J, the air-conditioning supply unit AC-250 and the packaged air conditioner PA-56R added, each
    ''' floor's amounts go under named lines and none under その他.
    ''' </summary>
    <Fact>
    Public Sub Mode2_ShippedUnits_CoverLinesByKind()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "INSERT INTO tblRoom (RoomID,FloorID,ZumenID,SeqNumber,FloorNew,RoomName,KikiType_0,KikiType_1) VALUES (3,1,1,3,'1F','浴室',1,0),(4,2,1,4,'2F','ホール',1,0); " &
               "INSERT INTO tblHinban (RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,Tanka) VALUES (3,1,0,'KF-100H','換気扇 フード付',1,21000),(3,2,0,'VF-100J','天井換気扇 100φ',1,20000),(4,1,0,'AC-250','空調給気ユニット',1,120000),(4,2,0,'PA-56R','パッケージエアコン 5.6kW',1,380000); " &
               "INSERT INTO tblBuzai (RoomID,RoomIDSub,KikiType,Syu,HinbanB,HinName,Daisu,Tanka) VALUES (3,1,0,2,'FY-HD100','屋外フード',1,2500);")
        RunToEnd(strRoot)
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim cover As ExcelStandIn.XlWorksheet = book.WorkSheets("表紙")
        Dim strLines As String = String.Join("|", Enumerable.Range(35, 5).Select(Function(r) Trim(CStr(cover.Cells(r, 1).Value)) & " " & Trim(CStr(cover.Cells(r, 4).Value))))
        book.Close()
        Assert.Equal("1F 換気設備機器 63,000|2F 換気設備機器 59,200|2F 全館空調システム 120,000|2F 空調設備機器 380,000| ", strLines)
    End Sub

    ''' <summary>
    ''' 016-6: in the batch Excel run (AllPrintSw 2, 010's all-print with the caller's book in BookName) the
    ''' estimate goes into that book and a fresh Work\VAData_E.mdb gets one tblVAData row per item with its count.
    ''' </summary>
    <Fact>
    Public Sub Batch_WritesVAData()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "WorkAll.XLSX")
        File.Copy(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"), strBook)
        File.AppendAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "AllPrintSw=2" & vbCrLf & "BookName=" & strBook & vbCrLf)
        RunToEnd(strRoot)
        Assert.Equal("DU-100|3" & vbLf & "GR-100W|1" & vbLf & "VF-100A|1" & vbLf & "VF-150B|2",
                     Sqlite(Path.Combine(strRoot, "Work", "VAData_E.mdb"), "SELECT TRIM(Hinban), Daisu FROM tblVAData ORDER BY TRIM(Hinban)").Replace(vbCr, ""))
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBook)
        Dim strCover As String = CStr(book.WorkSheets("表紙").Cells(2, 1).Value)
        book.Close()
        Assert.Equal("管理No. " & mcstrKanriNo, strCover)
    End Sub

    ''' <summary>
    ''' 016-7 (in-process, eco mode as the special-mode file would set it): the eco batch writes
    ''' EcoOut\K001\kiki_K0016.csv in Shift_JIS: a header, one line per item (net price, count,
    ''' amount), padded with empty lines to 201.
    ''' </summary>
    <Fact>
    Public Sub EcoBatch_WritesKikiCsv()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "WorkAll.XLSX")
        File.Copy(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"), strBook)
        Dim strEcoOut As String = Path.Combine(strRoot, "EcoOut")
        Directory.CreateDirectory(Path.Combine(strEcoOut, "K001"))
        OnUi(Sub()
                 PointIni(Global.EFanplanSub06.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub06.basFanPlanning.gIni.intEcoMode = 1
                 Global.EFanplanSub06.basFanPlanning.gMesc.strEcoOut = strEcoOut
                 With Global.EFanplanSub06.basFanPlanning.L_W
                     .Floor_1 = "1F"
                     .Floor_2 = "2F"
                     .AllPrintSw = 2
                     .BookName = strBook
                 End With
                 Dim f As Form = Global.EFanplanSub06.My.MyProject.Forms.frmMain
                 f.Show()
                 PumpUntil(Function() f.IsDisposed, 60)
             End Sub)
        Dim strLines() As String = File.ReadAllLines(Path.Combine(strEcoOut, "K001", "kiki_" & mcstrKanriNo & ".csv"), System.Text.Encoding.GetEncoding(932))
        Assert.Equal("品番,単価(税抜),数量,小計金額(税抜)|VF-100A,18000,1,18000|GR-100W,1500,1,1500|VF-150B,26000,2,52000|DU-100,2400,3,7200|,0,,0",
                     String.Join("|", strLines.Take(6)))
        Assert.Equal(201, strLines.Length)
    End Sub
    ''' <summary>
    ''' 016-2, 016-3: with company 101 chosen for the cover (tbl_FORM, as 017 registers it) its name block from the user's
    ''' KaisyaDB goes into E8.. of 表紙; the notice lines of the shipped Msta\PES09.DAT picked by L_W.PriceSw (1: lines 3
    ''' and 4, not 1 and 2) go under the cover's table (A48, A49) and nowhere else.
    ''' </summary>
    <Fact>
    Public Sub Mode2_CoverCompanyBlockAndNoticeLines()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Msta", "MstHeadDB.mdb"), "UPDATE tbl_FORM SET Kaisya_Code='101' WHERE Form_Ptn=0;")
        Sqlite(Path.Combine(strRoot, "User", "KaisyaDB.mdb"), "CREATE TABLE tblKaisyaNew AS SELECT Code,Name_0 AS NAME_0,Name_1 AS NAME_1,Name_2 AS NAME_2,Name_3 AS NAME_3,Name_4 AS NAME_4,Name_5 AS NAME_5,Name_6 AS NAME_6,Name_7 AS NAME_7,Name_8 AS NAME_8 FROM tblKaisya;")
        Dim strShipped() As String = File.ReadAllLines(Path.Combine(RepoRoot, "data", "Msta", "PES09.DAT"))
        File.AppendAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "PriceSw=1" & vbCrLf)
        RunToEnd(strRoot)
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim cover As ExcelStandIn.XlWorksheet = book.WorkSheets("表紙")
        Dim strCompany As String = CStr(cover.Cells(8, 5).Value) & "," & CStr(cover.Cells(9, 5).Value) & "," & CStr(cover.Cells(10, 5).Value)
        Dim strNotices As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            Dim sheet As ExcelStandIn.XlWorksheet = book.WorkSheets(i)
            For r As Integer = 1 To 80
                For c As Integer = 1 To 10
                    Dim strCell As String = Trim(CStr(sheet.Cells(r, c).Value))
                    If strCell <> "" AndAlso strShipped.Contains(strCell) Then strNotices.Add(sheet.Name & "!" & r & "," & c & ":" & strCell)
                Next
            Next
        Next
        book.Close()
        Assert.Equal("見本商事株式会社,本社,〒100-0001", strCompany)
        Assert.Equal("表紙!48,1:" & strShipped(2) & "|表紙!49,1:" & strShipped(3), String.Join("|", strNotices))
    End Sub
    ''' <summary>
    ''' 016-1, 016-8 (mode 1, 010's preview button): the estimate is built into Work\KanriNo\KanriNoWork.XLSX and shown in
    ''' the print preview; once it is closed the work book is deleted and no Doc book is written.
    ''' </summary>
    <Fact>
    Public Sub Mode1_PreviewsEstimateThenDeletesWorkBook()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "1", "1", " ", " ", " "}) & vbCrLf)
        Dim strWork As String = Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "Work.XLSX")
        Dim blnDuring As Boolean
        Using p As Process = StartExe(strRoot, "EFanPlanSub06.exe")
            Try
                Assert.True(WaitWindow(p, "印刷プレビュー"), "no print preview")
                blnDuring = File.Exists(strWork)
                Assert.True(Part018Tests.CloseTitled(p, "印刷プレビュー"), "the preview did not close")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.True(blnDuring, "no work book while previewing")
        Assert.False(File.Exists(strWork), "the work book was not deleted")
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX")))
    End Sub
    ''' <summary>
    ''' 016-4: a packaged air conditioner of the master (PA-56R, KikiFlg_N in the PAC range) in a third room goes onto its
    ''' own sheet 空調機器明細 (floor, part, name, count, amount, total), not among the ventilation items, marked (空調) under
    ''' the room; below it the spec values the shipped output-spec switches select (the user's SpecDB.mdb, copied from the
    ''' master on first use; rows 1 and 2 are skipped by position) with the power supply joined to the first line. Three of
    ''' them come to a seven-digit amount, which fits its column there and on the cover (the cover's line 1F 空調設備機器).
    ''' </summary>
    <Fact>
    Public Sub Mode2_AirConditionerOnItsOwnSheet()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " "}) & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "INSERT INTO tblRoom (RoomID,FloorID,ZumenID,SeqNumber,FloorNew,RoomName,KikiType_0,KikiType_1) VALUES (3,1,1,3,'1F','食堂',1,0); " &
               "INSERT INTO tblHinban (RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,Tanka) VALUES (3,1,0,'PA-56R','パッケージエアコン 5.6kW',3,380000);")
        RunToEnd(strRoot)
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX"))
        Dim pac As ExcelStandIn.XlWorksheet = book.WorkSheets("空調機器明細")
        Dim strRead As String = String.Join(",", {pac.Cells(5, 1).Value, pac.Cells(5, 2).Value, pac.Cells(5, 3).Value, pac.Cells(5, 7).Value, pac.Cells(5, 9).Value, pac.Cells(7, 1).Value, pac.Cells(8, 9).Value}.Select(Function(v) Trim(CStr(v))))
        Dim strSpec As String = CStr(pac.Cells(7, 3).Value)
        Dim strVent As String = String.Join(",", Enumerable.Range(5, 10).Select(Function(r) Trim(CStr(book.WorkSheets("換気送風設備機器明細").Cells(r, 2).Value))).Where(Function(x) x <> ""))
        Dim cover As ExcelStandIn.XlWorksheet = book.WorkSheets("表紙")
        Dim strCover As String = Trim(CStr(cover.Cells(36, 1).Value)) & " " & Trim(CStr(cover.Cells(36, 4).Value))
        Dim blnFit As Boolean = FitsItsColumn(cover, 36, 4) AndAlso FitsItsColumn(pac, 5, 9)
        book.Close()
        Assert.Equal("1F,PA-56R,パッケージエアコン 5.6kW,3,1,140,000,(空調),1,140,000", strRead)
        Assert.Equal("1F 空調設備機器 1,140,000", strCover)
        Assert.True(blnFit, "the amount is wider than its column")
        Assert.Equal("冷房能力 5.6 kW".PadRight(26) & "200V", strSpec)
        Assert.Equal("VF-100A,GR-100W,VF-150B,DU-100", strVent)
    End Sub

    ''' <summary>Whether the cell's text, measured in the font the Excel stand-in prints it in (IPAGothic 11), fits its column beside the cell's inner margin (1.5 pt).</summary>
    Private Shared Function FitsItsColumn(ByVal sheet As ExcelStandIn.XlWorksheet, ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        Using bmp As New Drawing.Bitmap(1, 1), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp), font As New Drawing.Font("IPAGothic", 11, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.World)
            Return g.MeasureString(Trim(CStr(sheet.Cells(intRow, intCol).Value)), font).Width + 1.5 <= sheet.Cells(intRow, intCol + 1).Left - sheet.Cells(intRow, intCol).Left
        End Using
    End Function

    ''' <summary>
    ''' A print queue of the run folder's own cupsd (Debian cups-daemon) as the default printer: each job's PostScript is
    ''' written unfiltered to cups\out\job.ps. Programs reach it through CUPS_SERVER (StartPrinting).
    ''' </summary>
    Friend Shared Function StartPrintQueue(ByVal strRoot As String) As Process
        Dim strDir As String = Path.Combine(strRoot, "cups")
        Assert.True(File.Exists("/usr/sbin/cupsd"), "cupsd (Debian cups-daemon) is not installed")
        For Each strSub As String In {"ppd", "spool", "cache", "state", "log", "out", "bin/filter"}
            Directory.CreateDirectory(Path.Combine(strDir, strSub))
        Next
        File.WriteAllText(Path.Combine(strDir, "bin/filter/passthru"), "#!/bin/sh" & vbLf & "exec cat ""${6:--}""" & vbLf)
        Process.Start("chmod", "755 """ & Path.Combine(strDir, "bin/filter/passthru") & """").WaitForExit()
        Process.Start("ln", "-s /usr/lib/cups/daemon """ & Path.Combine(strDir, "bin/daemon") & """").WaitForExit()
        Process.Start("chmod", "777 """ & Path.Combine(strDir, "out") & """").WaitForExit()
        File.WriteAllText(Path.Combine(strDir, "cups-files.conf"), String.Format("ServerRoot {0}{1}ServerBin {0}/bin{1}RequestRoot {0}/spool{1}CacheDir {0}/cache{1}StateDir {0}/state{1}TempDir {0}/spool{1}ErrorLog {0}/log/error_log{1}AccessLog {0}/log/access_log{1}PageLog {0}/log/page_log{1}FileDevice Yes{1}User lp{1}Group lp{1}", strDir, vbLf))
        File.WriteAllText(Path.Combine(strDir, "cupsd.conf"), "Listen " & strDir & "/sock" & vbLf & "WebInterface No" & vbLf & "Browsing No" & vbLf & "<Location />" & vbLf & "Order allow,deny" & vbLf & "Allow all" & vbLf & "</Location>" & vbLf)
        File.WriteAllText(Path.Combine(strDir, "printers.conf"), "<DefaultPrinter Test>" & vbLf & "DeviceURI file://" & strDir & "/out/job.ps" & vbLf & "State Idle" & vbLf & "Accepting Yes" & vbLf & "</DefaultPrinter>" & vbLf)
        File.WriteAllText(Path.Combine(strDir, "ppd", "Test.ppd"), String.Join(vbLf, {"*PPD-Adobe: ""4.3""", "*FormatVersion: ""4.3""", "*FileVersion: ""1.0""", "*LanguageVersion: English",
            "*LanguageEncoding: ISOLatin1", "*PCFileName: ""TEST.PPD""", "*Manufacturer: ""Test""", "*Product: ""(Test)""", "*ModelName: ""Test""", "*ShortNickName: ""Test""", "*NickName: ""Test""",
            "*PSVersion: ""(3010.000) 0""", "*LanguageLevel: ""3""", "*ColorDevice: True", "*DefaultColorSpace: RGB", "*FileSystem: False", "*Throughput: ""1""", "*LandscapeOrientation: Plus90",
            "*TTRasterizer: Type42", "*cupsFilter: ""application/postscript 0 passthru""", "*OpenUI *PageSize: PickOne", "*OrderDependency: 10 AnySetup *PageSize", "*DefaultPageSize: A4",
            "*PageSize A4/A4: ""<</PageSize[595.44 841.68]>>setpagedevice""", "*PageSize A3/A3: ""<</PageSize[841.68 1190.88]>>setpagedevice""", "*CloseUI: *PageSize",
            "*DefaultImageableArea: A4", "*ImageableArea A4/A4: ""0 0 595.44 841.68""", "*ImageableArea A3/A3: ""0 0 841.68 1190.88""",
            "*DefaultPaperDimension: A4", "*PaperDimension A4/A4: ""595.44 841.68""", "*PaperDimension A3/A3: ""841.68 1190.88""", "*DefaultResolution: 300dpi", ""}))
        Dim psi As New ProcessStartInfo("/usr/sbin/cupsd", "-f -c """ & strDir & "/cupsd.conf"" -s """ & strDir & "/cups-files.conf""")
        psi.UseShellExecute = False
        Dim p As Process = Process.Start(psi)
        Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strDir, "sock")), 20), "cupsd did not start")
        Return p
    End Function

    ''' <summary>Starts a program of the run folder as StartExe does, printing to the run folder's queue.</summary>
    Friend Shared Function StartPrinting(ByVal strRoot As String, ByVal strExe As String) As Process
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(strRoot, strExe) & """")
        psi.UseShellExecute = False
        psi.WorkingDirectory = strRoot
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_WINFORMS_XIM_STYLE") = "disabled"
        psi.EnvironmentVariables("CUPS_SERVER") = Path.Combine(strRoot, "cups", "sock")
        Return Process.Start(psi)
    End Function

    ''' <summary>The printed job once the queue has written all of it: its page count and its text (ghostscript's txtwrite).</summary>
    Friend Shared Function PrintedJob(ByVal strRoot As String) As String
        Dim strJob As String = Path.Combine(strRoot, "cups", "out", "job.ps")
        Assert.True(PumpUntil(Function() File.Exists(strJob) AndAlso File.ReadAllText(strJob).Contains("%%EOF"), 30), "no print job reached the queue")
        Dim psi As New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & strJob & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.StandardOutputEncoding = System.Text.Encoding.UTF8
        Using p As Process = Process.Start(psi)
            Dim strText As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return System.Text.RegularExpressions.Regex.Match(File.ReadAllText(strJob), "%%Pages: \d+").Value & vbLf & strText
        End Using
    End Function

    ''' <summary>
    ''' 016-1, 016-8 (mode 0, 010's print button): the estimate goes to the default printer: one job of two pages (cover and
    ''' detail) reading the KanriNo, the project and the first item; the work book is deleted and no Doc book is written.
    ''' </summary>
    <Fact>
    Public Sub Mode0_PrintsEstimateOnDefaultPrinter()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "1", " ", " ", " "}) & vbCrLf)
        Dim pCups As Process = StartPrintQueue(strRoot)
        Try
            RunToEnd(strRoot)
            Dim strJob As String = PrintedJob(strRoot)
            Assert.StartsWith("%%Pages: 2" & vbLf, strJob)
            Assert.Contains("管理No. " & mcstrKanriNo, strJob)
            Assert.Contains("見積テスト邸", strJob)
            Assert.Contains("VF-100A", strJob)
            ' The cover's amount (column D) stays in its cell, left of the remark in column E.
            Assert.Matches("19,500\s*　設置工事に関しては、工", strJob)
        Finally
            pCups.Kill()
        End Try
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "Work.XLSX")), "the work book was not deleted")
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "見積書.XLSX")))
    End Sub

    ''' <summary>
    ''' 016-2 with 「参考資料」を記載 ticked in 010 (L_W.SankouOutLocal 1): the printed estimate carries the cover's header
    ''' picture, the shipped Pict\reference_materials1.png (48×16), and its two pages reach the queue.
    ''' </summary>
    <Fact>
    Public Sub Mode0_ReferenceMaterial_PrintsHeaderPicture()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "1", " ", " ", " "}) & vbCrLf)
        File.AppendAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "SankouOutLocal=1" & vbCrLf)
        Dim pCups As Process = StartPrintQueue(strRoot)
        Try
            RunToEnd(strRoot)
            Assert.StartsWith("%%Pages: 2" & vbLf, PrintedJob(strRoot))
            Assert.Contains("/Width 48", File.ReadAllText(Path.Combine(strRoot, "cups", "out", "job.ps")))
        Finally
            pCups.Kill()
        End Try
    End Sub
End Class
