Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>019 EFanPlanSub09, 経路別ダクト組合せ表: a hidden worker that 010 starts with SUB09.DAT.</summary>
Public Class Part019Tests

    ''' <summary>
    ''' A run folder with a project T1 handed over (the shipped KankiMituE.xlsx template in Msta: "B..." sheets are
    ''' dropped after filling).
    ''' </summary>
    Friend Shared Function MakeDuctRun() As String
        Dim strRoot As String = MakeRunFolderWithExes()
        HandOver(strRoot, "T1", "PlanNo=80")
        ' tblMath_Method is read from the project database (SetMathMethod); the template lacks it.
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"),
               "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; CREATE TABLE IF NOT EXISTS tblMath_Method AS SELECT * FROM m.tblMath_Method;")
        Return strRoot
    End Function

    ''' <summary>Writes the hand-over file as 010's PrintDuctSub09/PrintDuctSub11 writes it.</summary>
    Friend Shared Sub WriteSubDat(ByVal strRoot As String, ByVal strFile As String, ByVal strKanriNo As String, ByVal strMode As String)
        File.WriteAllLines(Path.Combine(strRoot, "User", strFile), {strKanriNo, strMode, "80", " ", " ", " "})
    End Sub

    ''' <summary>Answers the program's message box with the given title with its default button, as a user presses Enter.</summary>
    Friend Shared Function PressEnterOn(ByVal p As Process, ByVal strTitle As String) As Boolean
        Return KeysOn(p, strTitle, "Return") <> ""
    End Function

    ''' <summary>
    ''' Waits (60 s) for a shown window of the program with exactly that title, other than strNotId (a box of the same title
    ''' answered before), activates it and presses the keys there; returns its id ("" when none came).
    ''' </summary>
    Friend Shared Function KeysOn(ByVal p As Process, ByVal strTitle As String, ByVal strKeys As String, Optional ByVal strNotId As String = "") As String
        Dim dtEnd As Date = Now.AddSeconds(60)
        Do
            For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso strId.Trim() <> strNotId AndAlso Xdotool("getwindowname " & strId.Trim()).Trim() = strTitle Then
                    Xdotool("windowactivate --sync " & strId.Trim())
                    Xdotool("key --clearmodifiers " & strKeys)
                    Threading.Thread.Sleep(500)
                    Return strId.Trim()
                End If
            Next
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return ""
    End Function

    ''' <summary>
    ''' Project T1 on plan 80 with a duct fan PF100 (exhaust and supply curves, added to the master; or strUnit, a shipped unit) and N1 ducts (tblBuzaiD/tblPointD as the
    ''' drawing saves them): exhaust ports to 居間 (3 m) and 寝室 (4 m) and an outside EA duct (2 m); a supply port to 居間
    ''' (5 m) and an OA duct (1 m). The shipped master sells N1 100φ in 1 m and 2 m lengths, joined by NJ-100 (tbl_Tugite,
    ''' under the plan group's flag column that tblHinGroupName_ACHRate.TugiteFlg names).
    ''' </summary>
    Friend Shared Sub SeedRoutes(ByVal strRoot As String, Optional ByVal strUnit As String = "PF100")
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"), (
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,KikiType,ZumenID,RAQ1,SAQ1) VALUES (1,1,'PF100',2,1,100,80);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,RoomName,FloorName,Dsyu,Dsize,Dlen,Mas,P1,Dpos) VALUES ('D',1,1,'PF100',1,'','1F','',0.1,0,0,0,0)," &
               "('R',2,1,'N1',1,'居間','1F','N1',0.1,3,0.02,0.3,2),('R',3,1,'N1',1,'寝室','1F','N1',0.1,4,0.02,0.3,1),('G',4,1,'GR-100W',1,'居間','1F','',0.1,0,0,1.5,0)," &
               "('G',5,1,'GR-100W',1,'寝室','1F','',0.1,0,0,1.5,0),('R',6,1,'N1',1,'','1F','N1',0.1,2,0.02,0.3,1),('H',7,1,'HD-100',1,'外部','1F','',0.1,0,0,1,0)," &
               "('R',8,1,'N1',1,'居間','1F','N1',0.1,5,0.02,0.3,1),('G',9,1,'GS-100',1,'居間','1F','',0.1,0,0,1.5,0),('R',10,1,'N1',1,'','1F','N1',0.1,1,0.02,0.3,0),('H',11,1,'HD-100',1,'外部','1F','',0.1,0,0,1,0);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,Kigou,SR,AiteBuzaiID,AiteSubNo,Dsize) VALUES (1,1,'D','RA',2,1,0.1),(1,2,'D','RA',3,1,0.1),(1,3,'D','EA',6,1,0.1)," &
               "(1,4,'D','SA',8,1,0.1),(1,5,'D','OA',10,1,0.1),(2,1,'START','',1,1,0.1),(2,2,'END','',4,1,0.1),(3,1,'START','',1,2,0.1),(3,2,'END','',5,1,0.1)," &
               "(4,1,'G','',2,2,0.1),(5,1,'G','',3,2,0.1),(6,1,'START','',1,3,0.1),(6,2,'END','',7,1,0.1),(7,1,'H','',6,2,0.1),(8,1,'START','',1,4,0.1)," &
               "(8,2,'END','',9,1,0.1),(9,1,'G','',8,2,0.1),(10,1,'START','',1,5,0.1),(10,2,'END','',11,1,0.1),(11,1,'H','',10,2,0.1);").Replace("PF100", strUnit))
        If strUnit <> "PF100" Then Return
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"),
               "INSERT INTO MstHin0New (Hinban,MainPN,MainPN_D,KikiFlg_N,Hinmei) VALUES ('PF100','PF100','PF100',5,'パイプファン');" &
               "INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data) VALUES ('PF100','EA',0,1,0,'0,150',1),('PF100','EA',0,1,0,'200,0',2),('PF100','SA',0,1,0,'0,120',1),('PF100','SA',0,1,0,'180,0',2);")
    End Sub

    ''' <summary>
    ''' 019-1..019-4, 019-6: started with SUB09.DAT in mode 0 on a project with ducts, it builds each side's duct sheet
    ''' (exhaust, then supply through cmdSA), lists each N/S route with its length (work file UndoDuW.xls) and the pieces
    ''' it takes (3 m: 1 m + 2 m and the joint between them), writes Doc\T1経路別ダクト組合せ表.XLSX, offers to open it, and replies -9.
    ''' </summary>
    <Fact>
    Public Sub Mode0_WritesTheDuctCombinationBookIntoDoc()
        Dim strRoot As String = MakeDuctRun()
        SeedRoutes(strRoot)
        WriteSubDat(strRoot, "SUB09.DAT", "T1", "0")
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
            Try
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no end-of-output message")
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.True(File.Exists(Path.Combine(strRoot, "Work", "UndoDuW.xls")), "no route work file")
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX"))
        Dim sh As Object = book.WorkSheets("経路別ダクト組合せ表")
        Dim strRows As New List(Of String)
        For r As Integer = 6 To 18
            strRows.Add(CStr(sh.Cells(r, 1).Value) & "," & CStr(sh.Cells(r, 2).Value) & "," & CStr(sh.Cells(r, 3).Value) & "," & CStr(sh.Cells(r, 5).Value))
        Next
        Dim strLast As String = CStr(book.WorkSheets.Count) & CStr(book.WorkSheets(book.WorkSheets.Count).Name)
        book.Close()
        Assert.Equal("2経路別ダクト組合せ表", strLast)
        Assert.Equal({"品番：PF100　設置場所：1F　　系統：排気,,,", "1次ダクト（－）,2,NB-100-2,1", "2次ダクト（－）,3,NB-100-1,1", ",,NB-100-2,1", ",,NJ-100,1", "2次ダクト（－）,4,NB-100-2,2", ",,NJ-100,1", ",,,",
                      "品番：PF100　設置場所：1F　　系統：給気,,,", "1次ダクト（－）,1,NB-100-1,1", "2次ダクト（－）,5,NB-100-1,1", ",,NB-100-2,2", ",,NJ-100,2"}, strRows.ToArray())
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB09.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 019-6 on a shipped unit that supplies air: the routes of SeedRoutes drawn from the Q-hi FY-QH01 (the master's SA and EA
    ''' curves enable both sides) give the 排気 block and, through cmdSA, the 給気 block.
    ''' </summary>
    <Fact>
    Public Sub Mode0_ShippedSupplyUnit_ListsBothSides()
        Dim strRoot As String = MakeDuctRun()
        SeedRoutes(strRoot, "FY-QH01")
        WriteSubDat(strRoot, "SUB09.DAT", "T1", "0")
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
            Try
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no end-of-output message")
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX"))
        Dim strTitles As String = CStr(book.WorkSheets("経路別ダクト組合せ表").Cells(6, 1).Value) & "|" & CStr(book.WorkSheets("経路別ダクト組合せ表").Cells(14, 1).Value)
        book.Close()
        Assert.Equal("品番：FY-QH01　設置場所：1F　　系統：排気|品番：FY-QH01　設置場所：1F　　系統：給気", strTitles)
    End Sub

    ''' <summary>
    ''' 019-1 on a plan with an air conditioner: the project of SeedRoutes with an AC-250 supply unit beside the fan, whose
    ''' duct (kind A0) carries no part number, as 007 saves it. The book is written with the fan's routes (the A0 route takes no
    ''' non-combustible pieces) and the reply is -9.
    ''' </summary>
    <Fact>
    Public Sub Mode0_WithAirConditioner_WritesTheBook()
        Dim strRoot As String = MakeDuctRun()
        SeedRoutes(strRoot)
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"),
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,Syu,KikiType,ZumenID,SAQ1) VALUES (21,2,'AC-250',2,2,1,200);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,RoomName,FloorName,Dsyu,Dsize,Dlen,Mas,P1,Dpos) VALUES ('v',21,2,'AC-250',1,'居間','1F','',0.1,0,0,0,0)," &
               "('R',22,2,'',1,'居間','1F','A0',0.1,3.5,0,0,0),('A',23,2,'GR-100W',1,'居間','1F','',0.1,0,0,1.5,0);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,Kigou,SR,AiteBuzaiID,AiteSubNo,Dsize) VALUES (21,1,'v','SA',22,1,0.1),(22,1,'R','',21,1,0.1),(22,2,'R','',23,1,0.1),(23,1,'A','',22,2,0.1);")
        WriteSubDat(strRoot, "SUB09.DAT", "T1", "0")
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
            Try
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no end-of-output message")
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX"))
        Dim sh As Object = book.WorkSheets("経路別ダクト組合せ表")
        Dim strRows As New List(Of String)
        For r As Integer = 14 To 20
            strRows.Add(CStr(sh.Cells(r, 1).Value) & "," & CStr(sh.Cells(r, 2).Value) & "," & CStr(sh.Cells(r, 3).Value) & "," & CStr(sh.Cells(r, 5).Value))
        Next
        book.Close()
        Assert.Equal({"品番：PF100　設置場所：1F　　系統：給気,,,", "1次ダクト（－）,1,NB-100-1,1", "2次ダクト（－）,5,NB-100-1,1", ",,NB-100-2,2", ",,NJ-100,2", ",,,", ",,,"}, strRows.ToArray())
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB09.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 019-6 on a route of two duct pieces (居間's exhaust duct of SeedRoutes continued by a 2 m piece): the second piece is
    ''' labelled with the first (3次ダクト（2次ダクト－）), and the label fits column A of the shipped template, so it prints whole.
    ''' </summary>
    <Fact>
    Public Sub Mode0_TwoPieceRoute_LabelFitsItsColumn()
        Dim strRoot As String = MakeDuctRun()
        SeedRoutes(strRoot)
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"),
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,RoomName,FloorName,Dsyu,Dsize,Dlen,Mas,P1,Dpos) VALUES ('R',12,1,'N1',1,'居間','1F','N1',0.1,2,0.02,0.3,2);" &
               "UPDATE tblPointD SET AiteBuzaiID=12,AiteSubNo=1 WHERE BuzaiID=2 AND SubNo=2; UPDATE tblPointD SET AiteBuzaiID=12,AiteSubNo=2 WHERE BuzaiID=4;" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,Kigou,SR,AiteBuzaiID,AiteSubNo,Dsize) VALUES (12,1,'START','',2,2,0.1),(12,2,'END','',4,1,0.1);")
        WriteSubDat(strRoot, "SUB09.DAT", "T1", "0")
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
            Try
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no end-of-output message")
                Assert.True(PressEnterOn(p, "経路別ダクト組合せ表"), "no offer to open the book")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX"))
        Dim sh As ExcelStandIn.XlWorksheet = book.WorkSheets("経路別ダクト組合せ表")
        Dim intRow As Integer = Enumerable.Range(6, 20).First(Function(r) CStr(sh.Cells(r, 1).Value) Like "*ダクト－）")
        Dim strLabel As String = CStr(sh.Cells(intRow, 1).Value)
        Dim blnFit As Boolean = FitsItsColumn(sh, intRow, 1)
        book.Close()
        Assert.Equal("3次ダクト（2次ダクト－）", strLabel)
        Assert.True(blnFit, "the route label is wider than its column")
    End Sub

    ''' <summary>Whether the cell's text as written, measured in the font the Excel stand-in prints it in (IPAGothic 11), fits its column beside the cell's inner margin (1.5 pt).</summary>
    Friend Shared Function FitsItsColumn(ByVal sheet As ExcelStandIn.XlWorksheet, ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        Using bmp As New Drawing.Bitmap(1, 1), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp), font As New Drawing.Font("IPAGothic", 11, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.World)
            Return g.MeasureString(CStr(sheet.Cells(intRow, intCol).Value), font).Width + 1.5 <= sheet.Cells(intRow, intCol + 1).Left - sheet.Cells(intRow, intCol).Left
        End Using
    End Function

    ''' <summary>019-1: a SUB09.DAT naming a project that is not in Work makes no book and replies -9.</summary>
    <Fact>
    Public Sub UnknownProject_RepliesMinus9WithoutBook()
        Dim strRoot As String = MakeDuctRun()
        WriteSubDat(strRoot, "SUB09.DAT", "NOPE", "0")
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
            Try
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB09.DAT")).Trim())
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", "NOPE")))
    End Sub
    ''' <summary>
    ''' 019-5 (mode 1, 010's preview button): the table is built into Work\T1\T1Work.XLSX and shown in the print preview;
    ''' once the preview is closed the work book is deleted, nothing goes to Doc, and the reply is -9.
    ''' </summary>
    <Fact>
    Public Sub Mode1_PreviewsWorkBookThenDeletesIt()
        Dim strRoot As String = MakeDuctRun()
        WriteSubDat(strRoot, "SUB09.DAT", "T1", "1")
        Dim strWork As String = Path.Combine(strRoot, "Work", "T1", "T1Work.XLSX")
        Dim blnDuring As Boolean
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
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
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX")))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB09.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 019-5 (batch, 010's all-print with AllPrintSw 1 and the caller's book in BookName): the sheet 経路別ダクト組合せ表 is
    ''' written into that book and saved, with no question and no Doc file.
    ''' </summary>
    <Fact>
    Public Sub Batch_WritesSheetIntoCallersBook()
        Dim strRoot As String = MakeDuctRun()
        WriteSubDat(strRoot, "SUB09.DAT", "T1", "0")
        Dim strBook As String = Path.Combine(strRoot, "Work", "T1", "T1WorkAll.XLSX")
        File.Copy(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"), strBook)
        File.AppendAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"AllPrintSw=1", "BookName=" & strBook})
        Using p As Process = StartExe(strRoot, "EFanPlanSub09.exe")
            Try
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Using z As ZipArchive = ZipFile.OpenRead(strBook)
            Assert.Contains("name=""経路別ダクト組合せ表""", New StreamReader(z.GetEntry("xl/workbook.xml").Open()).ReadToEnd())
        End Using
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX")))
    End Sub
End Class
