Imports System.IO
Imports Xunit

''' <summary>018 EFanPlanSub08, 一次エネルギー消費量入力値一覧表, started as 010's PrintDuctSub08 starts it (SUB08.DAT).</summary>
Public Class Part018Tests

    Private Const mcstrKanriNo As String = "K0018"

    ''' <summary>A run folder with a project of two rooms (the shipped templates KankiMituE.xls(x) in Msta).</summary>
    Private Shared Function MakeRun(ByVal strSub08 As String) As String
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = StandInRulesTests.MakeProject(strRoot, "Work", mcstrKanriNo, "省エネテスト邸")
        ' Two rooms with one fan each (the project as 003/006 leave it: tblMath_Method copied in from MethodDB).
        Sqlite(strDb, "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; CREATE TABLE tblMath_Method AS SELECT * FROM m.tblMath_Method;" &
               "INSERT INTO tblRoom (ZumenID,SeqNumber,FloorNew,RoomName,RoomType,CalcType,RoomArea,RoomHeight,RoomCapacity,RoomID,Ventilation,KikiType_0,ApplyKbn) VALUES (1,1,'1F','居間','居室','0',20,2.4,48,1,0.5,1,3),(1,2,'2F','寝室','居室','0',12,2.4,28.8,2,0.5,1,3);" &
               "INSERT INTO tblHinban (ZumenID,RoomID,RoomIDSub,KikiType,Hinban,Daisu,NeedQ,EffectQ0,EffectQ1,EffectQ,KikiFlg) VALUES (1,1,1,0,'VF-100A',1,24,50,0,50,1),(1,2,1,0,'VF-150B',1,14.4,80,0,80,1);")
        If Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "SELECT name FROM sqlite_master WHERE name='tbl_NotchJoji'") = "" Then
            Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "CREATE TABLE tbl_NotchJoji (PN TEXT(255), Joji_1 TEXT(50));")
        End If
        ' The user company table as 002 leaves it (tblKaisyaNew, read for the PQ company name).
        Sqlite(Path.Combine(strRoot, "User", "KaisyaDB.mdb"), "ATTACH '" & Path.Combine(strRoot, "Msta", "KaisyaDB.mdb") & "' AS m; CREATE TABLE tblKaisyaNew AS SELECT * FROM m.tblKaisyaNew;")
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf)
        File.WriteAllText(Path.Combine(strRoot, "User", "SUB08.DAT"), strSub08, System.Text.Encoding.GetEncoding(932))
        Return strRoot
    End Function

    ''' <summary>018-1 error path: a SUB08.DAT without mode and plan lines gets the single reply -9 and the program ends.</summary>
    <Fact>
    Public Sub Start_BadHandOver_RepliesMinus9()
        Dim strRoot As String = MakeRun(mcstrKanriNo & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB08.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 018-1..018-3: mode 0 builds the energy list into Work\KanriNo\Doc\KanriNo一次エネルギー消費量入力値一覧表,
    ''' sheets 省エネ表紙 (KanriNo in K2, project name in C6) and 省エネ内訳 (one row per fan with its airflow, 018-2; no value a dash),
    ''' the B template sheets deleted; on Yes to the offer to open it the book goes to the desktop's opener (a fake xdg-open
    ''' first on PATH records it).
    ''' </summary>
    <Fact>
    Public Sub Mode0_WritesEnergyWorkbookAndOpensIt()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "1", " ", " ", " ", "1", "1"}) & vbCrLf)
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Part022Tests.FakeOpener(strRoot) & ":" & strPath)
        Try
            Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
                Try
                    Dim strEnd As String = Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Return")
                    Assert.True(strEnd <> "", "the end message did not come")
                    Assert.True(Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Tab space", strEnd) <> "", "no offer to open the book")
                    Assert.True(p.WaitForExit(30000), "the program did not end")
                Finally
                    If Not p.HasExited Then p.Kill()
                End Try
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
        Dim strDoc As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")
        Dim strBooks() As String = Directory.GetFiles(strDoc, mcstrKanriNo & "一次エネルギー消費量入力値一覧表.*")
        Assert.Single(strBooks)
        Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "opened.txt")), 30), "the book was not handed to the opener")
        Assert.Equal(strBooks(0), File.ReadAllText(Path.Combine(strRoot, "opened.txt")).Trim())
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBooks(0))
        Dim strNames As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            strNames.Add(CStr(book.WorkSheets(i).Name))
        Next
        Dim strRead As String = String.Join(",", strNames) & "|" & CStr(book.WorkSheets("省エネ表紙").Cells(2, 11).Value) & "|" & CStr(book.WorkSheets("省エネ表紙").Cells(6, 3).Value) &
            "|" & CStr(book.WorkSheets("省エネ内訳").Cells(12, 5).Value) & "," & CStr(book.WorkSheets("省エネ内訳").Cells(13, 5).Value) & "|" & CStr(book.WorkSheets("省エネ（仕様基準）").Cells(19, 7).Value)
        ' A dash ("no value", eight spaces and "-") fits its column, so it prints whole.
        Dim blnFit As Boolean = Part019Tests.FitsItsColumn(book.WorkSheets("省エネ内訳"), 12, 6) AndAlso Part019Tests.FitsItsColumn(book.WorkSheets("省エネ（仕様基準）"), 19, 7)
        book.Close()
        Assert.Equal("Sheet1,省エネ表紙,省エネ内訳,省エネ（仕様基準）|" & mcstrKanriNo & "|省エネテスト邸|50.00,80.00|        -", strRead)
        Assert.True(blnFit, "a dash is wider than its column")
    End Sub

    ''' <summary>
    ''' 018-3 with only 仕様基準 ticked in 010 (ENEONE_A 0, ENEONE_B 1): the cover and breakdown are built on the renamed
    ''' BB originals and go with the template sheets, so the book holds the 省エネ（仕様基準） sheet besides the template's Sheet1.
    ''' </summary>
    <Fact>
    Public Sub Mode0_SpecBasisOnly_WritesItsSheet()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "1", " ", " ", " ", "0", "1"}) & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Dim strEnd As String = Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Return")
                Assert.True(strEnd <> "", "the end message did not come")
                Assert.True(Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Return", strEnd) <> "", "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim strBooks() As String = Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "一次エネルギー消費量入力値一覧表.*")
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(strBooks.Single())
        Dim strNames As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            strNames.Add(CStr(book.WorkSheets(i).Name))
        Next
        book.Close()
        Assert.Equal("Sheet1,省エネ（仕様基準）", String.Join(",", strNames))
    End Sub

    ''' <summary>
    ''' 018-2/018-3 on a PlanNo 80 project (the duct plan's units in tblHinbanD: a fan FY-CF01 and an AC-250 supply unit, each
    ''' with a duct): the unit list is read into the grids 020's ReadHontaiData fills, and the book is written, listing the fan
    ''' (the AC unit, a local unit, stays off the list) with its exhaust airflow 100 and its power at notch 1 (強) from the
    ''' shipped MstHinSPEC; the cover marks ダクト式第二種・第三種 (row 12) and totals the power and airflow.
    ''' </summary>
    <Fact>
    Public Sub Mode0_Plan80_WritesEnergyWorkbook()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "80", " ", " ", " ", "1", "1"}) & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,Syu,KikiType,ZumenID,RAQ1,SAQ1,SelectNotch) VALUES (1,1,'FY-CF01',0,2,1,100,0,1),(11,2,'AC-250',2,2,1,0,200,1);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,RoomName,FloorName,Dsyu,Dsize,Dlen,Mas,P1,Dpos) VALUES ('D',1,1,'FY-CF01',1,'','1F','',0.1,0,0,0,0)," &
               "('R',2,1,'N1',1,'居間','1F','N1',0.1,3,0.02,0.3,1),('G',3,1,'GR-100W',1,'居間','1F','',0.1,0,0,1.5,0)," &
               "('v',11,2,'AC-250',1,'寝室','1F','',0.1,0,0,0,0),('R',12,2,'',1,'寝室','1F','A0',0.1,3.5,0,0,0),('A',13,2,'GR-100W',1,'寝室','1F','',0.1,0,0,1.5,0);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,Kigou,SR,AiteBuzaiID,AiteSubNo,Dsize) VALUES (1,1,'D','RA',2,1,0.1),(2,1,'R','',1,1,0.1),(2,2,'R','',3,1,0.1),(3,1,'G','',2,2,0.1)," &
               "(11,1,'v','SA',12,1,0.1),(12,1,'R','',11,1,0.1),(12,2,'R','',13,1,0.1),(13,1,'A','',12,2,0.1);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Dim strEnd As String = Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Return")
                Assert.True(strEnd <> "", "the end message did not come")
                Assert.True(Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Tab space", strEnd) <> "", "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim strBooks() As String = Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "一次エネルギー消費量入力値一覧表.*")
        Assert.Single(strBooks)
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(strBooks(0))
        Dim list As ExcelStandIn.XlWorksheet = book.WorkSheets("省エネ内訳")
        Dim cover As ExcelStandIn.XlWorksheet = book.WorkSheets("省エネ表紙")
        Dim strRead As String = String.Join(",", {list.Cells(12, 2).Value, list.Cells(13, 2).Value, list.Cells(12, 4).Value, list.Cells(12, 5).Value}.Select(Function(v) CStr(v))) & "|" &
            String.Join(",", {cover.Cells(11, 4).Value, cover.Cells(12, 4).Value, cover.Cells(19, 6).Value, cover.Cells(20, 6).Value}.Select(Function(v) CStr(v)))
        book.Close()
        Assert.Equal("FY-CF01,,20.00,100.00|,●,20.00,100.00", strRead)
    End Sub

    ''' <summary>
    ''' 018-3 plan 80 with a part saved without a size (tblBuzaiD Dsize NULL, a grille): 020's ReadBuzaiData leaves its size
    ''' cell empty and the book is still written with the fan and its exhaust airflow 100.
    ''' </summary>
    <Fact>
    Public Sub Mode0_Plan80_PartWithoutSize_StillWritesEnergyWorkbook()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "80", " ", " ", " ", "1", "1"}) & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,Syu,KikiType,ZumenID,RAQ1,SAQ1,SelectNotch) VALUES (1,1,'FY-CF01',0,2,1,100,0,1);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,RoomName,FloorName,Dsyu,Dsize,Dlen,Mas,P1,Dpos) VALUES ('D',1,1,'FY-CF01',1,'','1F','',0.1,0,0,0,0)," &
               "('R',2,1,'N1',1,'居間','1F','N1',0.1,3,0.02,0.3,1),('G',3,1,'GR-100W',1,'居間','1F','',NULL,0,0,1.5,0);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,Kigou,SR,AiteBuzaiID,AiteSubNo,Dsize) VALUES (1,1,'D','RA',2,1,0.1),(2,1,'R','',1,1,0.1),(2,2,'R','',3,1,0.1),(3,1,'G','',2,2,0.1);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Dim strEnd As String = Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Return")
                Assert.True(strEnd <> "", "the end message did not come")
                Assert.True(Part019Tests.KeysOn(p, "一次エネルギー消費量入力値一覧表", "Tab space", strEnd) <> "", "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim strBooks() As String = Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "一次エネルギー消費量入力値一覧表.*")
        Assert.Single(strBooks)
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(strBooks(0))
        Dim list As ExcelStandIn.XlWorksheet = book.WorkSheets("省エネ内訳")
        Dim strRead As String = CStr(list.Cells(12, 2).Value) & "," & CStr(list.Cells(12, 5).Value)
        book.Close()
        Assert.Equal("FY-CF01,100.00", strRead)
    End Sub
    ''' <summary>018-3 mistake: without the template KankiMituE in Msta the build stops at the code's "Excel変換" message, writes no book and replies -9.</summary>
    <Fact>
    Public Sub Mode0_WithoutTemplate_MessageAndNoBook()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "1", " ", " ", " ", "1", "1"}) & vbCrLf)
        File.Delete(Path.Combine(strRoot, "Msta", "KankiMituE.xls"))
        File.Delete(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"))
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Assert.True(Part019Tests.PressEnterOn(p, "Excel変換"), "no message")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Empty(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB08.DAT")).Trim())
    End Sub

    ''' <summary>018-3: a book left in Doc from a previous run is overwritten only on Yes: answering No to "前回作成したファイルが残っています" keeps it as it was.</summary>
    <Fact>
    Public Sub Mode0_OldBookLeft_NoKeepsIt()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "0", "1", " ", " ", " ", "1", "1"}) & vbCrLf)
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc", mcstrKanriNo & "一次エネルギー消費量入力値一覧表.XLSX")
        Directory.CreateDirectory(Path.GetDirectoryName(strBook))
        File.WriteAllText(strBook, "old")
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Assert.True(Part019Tests.KeysOn(p, "Excel変換", "Tab space") <> "", "no question")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("old", File.ReadAllText(strBook))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB08.DAT")).Trim())
    End Sub

    ''' <summary>Closes the program's window of that exact title with Alt+F4 through the window manager, retrying until it is gone.</summary>
    Friend Shared Function CloseTitled(ByVal p As Process, ByVal strTitle As String) As Boolean
        For intTry As Integer = 1 To 10
            Dim strWin As String = ""
            For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Trim() = strTitle Then strWin = strId.Trim()
            Next
            If strWin = "" Then Return True
            Xdotool("windowactivate --sync " & strWin)
            Xdotool("key --clearmodifiers alt+F4")
            Threading.Thread.Sleep(1000)
        Next
        Return False
    End Function

    ''' <summary>
    ''' 018-4 (mode 1, 010's preview button): the list is built into Work\KanriNo\KanriNoWork.XLSX and shown in the print
    ''' preview; once the preview is closed the work book is deleted, nothing goes to Doc, and the reply is -9.
    ''' </summary>
    <Fact>
    Public Sub Mode1_PreviewsWorkBookThenDeletesIt()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "1", "1", " ", " ", " ", "1", "1"}) & vbCrLf)
        Dim strWork As String = Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "Work.XLSX")
        Dim blnDuring As Boolean
        Using p As Process = StartExe(strRoot, "EFanPlanSub08.exe")
            Try
                Assert.True(WaitWindow(p, "印刷プレビュー"), "no print preview")
                blnDuring = File.Exists(strWork)
                Assert.True(CloseTitled(p, "印刷プレビュー"), "the preview did not close")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.True(blnDuring, "no work book while previewing")
        Assert.False(File.Exists(strWork), "the work book was not deleted")
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")) AndAlso Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")).Length > 0)
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB08.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 018-4 (mode 2, 010's print button): the list goes to the default printer: one job of three pages (the three sheets)
    ''' reading the project; the work book is deleted, nothing goes to Doc, and the reply is -9.
    ''' </summary>
    <Fact>
    Public Sub Mode2_PrintsListOnDefaultPrinter()
        Dim strRoot As String = MakeRun(String.Join(vbCrLf, {mcstrKanriNo, "2", "1", " ", " ", " ", "1", "1"}) & vbCrLf)
        Dim pCups As Process = Part016Tests.StartPrintQueue(strRoot)
        Try
            Using p As Process = Part016Tests.StartPrinting(strRoot, "EFanPlanSub08.exe")
                Try
                    Assert.True(p.WaitForExit(60000), "the program did not end")
                Finally
                    If Not p.HasExited Then p.Kill()
                End Try
            End Using
            Dim strJob As String = Part016Tests.PrintedJob(strRoot)
            Assert.StartsWith("%%Pages: 3" & vbLf, strJob)
            Assert.Contains("省エネテスト邸", strJob)
            Assert.Contains(mcstrKanriNo, strJob)
        Finally
            pCups.Kill()
        End Try
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "Work.XLSX")), "the work book was not deleted")
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")) AndAlso Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")).Length > 0)
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB08.DAT")).Trim())
    End Sub
End Class
