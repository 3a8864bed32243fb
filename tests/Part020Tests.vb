Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>020 EFanPlanSub11, 空調機ダクト一覧表: a hidden worker that 010 starts with SUB11.DAT.</summary>
Public Class Part020Tests

    ''' <summary>
    ''' 020-1/020-4: started with SUB11.DAT in mode 0, it writes Doc\T1空調機ダクト一覧表.XLSX, offers to open it and on Yes
    ''' hands it to the desktop's opener (a fake xdg-open first on PATH records it), and replies -9.
    ''' </summary>
    <Fact>
    Public Sub Mode0_WritesTheDuctListBookIntoDocAndOpensIt()
        Dim strRoot As String = Part019Tests.MakeDuctRun()
        Part019Tests.WriteSubDat(strRoot, "SUB11.DAT", "T1", "0")
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Part022Tests.FakeOpener(strRoot) & ":" & strPath)
        Try
            Using p As Process = StartExe(strRoot, "EFanPlanSub11.exe")
                Try
                    Assert.True(Part019Tests.PressEnterOn(p, "空調機ダクト一覧表"), "no end-of-output message")
                    Assert.True(Part019Tests.KeysOn(p, "経路別ダクト組合せ表", "Tab space") <> "", "no offer to open the book")
                    Assert.True(p.WaitForExit(30000), "the program did not end")
                Finally
                    If Not p.HasExited Then p.Kill()
                End Try
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
        Dim strBook As String = Path.Combine(strRoot, "Work", "T1", "Doc", "T1空調機ダクト一覧表.XLSX")
        Assert.True(File.Exists(strBook))
        Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "opened.txt")), 30), "the book was not handed to the opener")
        Assert.Equal(strBook, File.ReadAllText(Path.Combine(strRoot, "opened.txt")).Trim())
        Using z As ZipArchive = ZipFile.OpenRead(strBook)
            Assert.DoesNotContain("name=""B", New StreamReader(z.GetEntry("xl/workbook.xml").Open()).ReadToEnd())
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB11.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' A planned project as 007 saves it: the air-conditioning supply unit AC-250 (master 250001, MstHinS15 sheet 1 position 2)
    ''' with two SA ports, each through a duct (A0 3.5 m / 4.2 m real, W0 2.0 / 2.5 m) to a supply grille with its drawing
    ''' row; the grille's coefficient in tbl_grille_V.
    ''' </summary>
    Private Shared Sub SeedRoutes(ByVal strRoot As String)
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE tbl_grille_V SET zetaRA=1.2, zetaSA=1.5 WHERE Hinban_GR='GR-100W';")
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"),
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,Syu,KikiType,ZumenID,SAQ1) VALUES (1,1,'AC-250',2,2,1,200);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,FloorID,FloorName,RoomName,RoomID,Dsyu,Dsize,Dlen,DlenZ) VALUES ('v',1,1,'AC-250',1,1,'1F','居間',1,'',0.1,0,0)," &
               "('R',2,1,'',1,1,'1F','居間',1,'A0',0.1,3.5,4.2),('A',3,1,'GR-100W',1,1,'1F','居間',1,'',0.1,0,0),('R',4,1,'',1,1,'1F','寝室',2,'W0',0.1,2,2.5),('A',5,1,'GR-100W',1,1,'1F','寝室',2,'',0.1,0,0);" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,Kigou,AiteBuzaiID,AiteSubNo,AiteKigou,Dsize) VALUES (1,1,'SA','v',2,1,'R',0.1),(1,2,'SA','v',4,1,'R',0.1)," &
               "(2,1,'','R',1,1,'v',0.1),(2,2,'','R',3,1,'A',0.1),(3,1,'','A',2,2,'R',0.1),(4,1,'','R',1,2,'v',0.1),(4,2,'','R',5,1,'A',0.1),(5,1,'','A',4,2,'R',0.1);" &
               "INSERT INTO tblZukeiD (ZumenID,ZumenType,Strings,Kigou,Hinban) VALUES (1,0,'1,A,,給気ｸﾞﾘﾙ 丸,AirOut,,3,GR-100W,,,000,0','A','GR-100W'),(1,0,'1,A,,給気ｸﾞﾘﾙ 丸,AirOut,,5,GR-100W,,,000,0','A','GR-100W');")
    End Sub

    ''' <summary>
    ''' 020-1/020-2/020-4 on the planned project of SeedRoutes: chkAirSetuzoku traces one route per SA port
    ''' (UndoDuctConnect.xls written) and the list gets one row per route from row 14: room, duct kind, real length,
    ''' length, grille, grille coefficient.
    ''' </summary>
    <Fact>
    Public Sub Routes_OneListRowPerSupplyPort()
        Dim strRoot As String = Part019Tests.MakeDuctRun()
        SeedRoutes(strRoot)
        Part019Tests.WriteSubDat(strRoot, "SUB11.DAT", "T1", "0")
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Part022Tests.FakeOpener(strRoot) & ":" & strPath)
        Try
            Using p As Process = StartExe(strRoot, "EFanPlanSub11.exe")
                Try
                    Assert.True(Part019Tests.PressEnterOn(p, "空調機ダクト一覧表"), "no end-of-output message")
                    Assert.True(Part019Tests.KeysOn(p, "経路別ダクト組合せ表", "Tab space") <> "", "no offer to open the book")
                    Assert.True(p.WaitForExit(30000), "the program did not end")
                Finally
                    If Not p.HasExited Then p.Kill()
                End Try
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
        Assert.True(File.Exists(Path.Combine(strRoot, "Work", "UndoDuctConnect.xls")), "no undo file of the routes")
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Path.Combine(strRoot, "Work", "T1", "Doc", "T1空調機ダクト一覧表.XLSX"))
        Dim sh As Object = book.WorkSheets("空調機ダクト一覧表")
        Dim strRead As String = ""
        For r As Integer = 14 To 16
            For Each c As Integer In {3, 5, 6, 7, 12, 13}
                strRead &= CStr(sh.Cells(r, c).Value) & ","
            Next
            strRead &= "|"
        Next
        book.Close()
        Assert.Equal("居間,塩ビ管,4.20,3.50,GR-100W,1.50,|寝室,フレキダクト,2.50,2.00,GR-100W,1.50,|,,,,,,|", strRead)
    End Sub

    ''' <summary>
    ''' 020-5 batch (010's all-Excel: AllPrintSw 2, the caller's book in BookName), project of SeedRoutes: the sheet 空調機ダクト一覧表 goes into that
    ''' book, which is saved, with no message and no Doc file; reply -9.
    ''' </summary>
    <Fact>
    Public Sub Batch_WritesSheetIntoCallersBook()
        Dim strRoot As String = Part019Tests.MakeDuctRun()
        SeedRoutes(strRoot)
        Part019Tests.WriteSubDat(strRoot, "SUB11.DAT", "T1", "0")
        Dim strBook As String = Path.Combine(strRoot, "Work", "T1", "T1WorkAll.XLSX")
        File.Copy(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"), strBook)
        File.AppendAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"AllPrintSw=2", "BookName=" & strBook})
        Using p As Process = StartExe(strRoot, "EFanPlanSub11.exe")
            Try
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Using z As ZipArchive = ZipFile.OpenRead(strBook)
            Assert.Contains("name=""空調機ダクト一覧表""", New StreamReader(z.GetEntry("xl/workbook.xml").Open()).ReadToEnd())
        End Using
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "T1", "Doc", "T1空調機ダクト一覧表.XLSX")))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB11.DAT")).Trim())
    End Sub

    ''' <summary>020-4 mistake: without the template KankiMituE in Msta the code's "Excel変換" message comes, no book is written and the reply is -9.</summary>
    <Fact>
    Public Sub Mode0_WithoutTemplate_MessageAndNoBook()
        Dim strRoot As String = Part019Tests.MakeDuctRun()
        File.Delete(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"))
        Part019Tests.WriteSubDat(strRoot, "SUB11.DAT", "T1", "0")
        Using p As Process = StartExe(strRoot, "EFanPlanSub11.exe")
            Try
                Assert.True(Part019Tests.PressEnterOn(p, "Excel変換"), "no message")
                Assert.True(p.WaitForExit(30000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "T1", "Doc", "T1空調機ダクト一覧表.XLSX")))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB11.DAT")).Trim())
    End Sub

    ''' <summary>020-1: a SUB11.DAT without a mode line is refused: no book, reply -9.</summary>
    <Fact>
    Public Sub MissingMode_RepliesMinus9WithoutBook()
        Dim strRoot As String = Part019Tests.MakeDuctRun()
        Part019Tests.WriteSubDat(strRoot, "SUB11.DAT", "T1", " ")
        Using p As Process = StartExe(strRoot, "EFanPlanSub11.exe")
            Try
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB11.DAT")).Trim())
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", "T1", "Doc")))
    End Sub

    ''' <summary>
    ''' 020's spline of a part's P-Q points (basSplineYuatu, linked into 006/007/019): y = x³ sampled at Q 0 to 3 gets the
    ''' natural cubic spline's second derivatives 4.8 and 16.8 at the two inner points, the curve the losses are read from.
    ''' </summary>
    <Fact>
    Public Sub PartSpline_HasTheNaturalSplineCurvature()
        Dim dblU(1) As Double
        OnUi(Sub()
                 Global.EFanPlanSub11.basSplineYuatu.gintPQ_CNTB(0) = 4
                 Global.EFanPlanSub11.basSplineYuatu.mSplineforYuatu(New Single() {0, 1, 2, 3}, New Single() {0, 1, 8, 27}, 0)
                 dblU(0) = Global.EFanPlanSub11.basSplineYuatu.gdblCalcUB0(1)
                 dblU(1) = Global.EFanPlanSub11.basSplineYuatu.gdblCalcUB0(2)
             End Sub)
        Assert.Equal(4.8, dblU(0), 6)
        Assert.Equal(16.8, dblU(1), 6)
    End Sub

    ''' <summary>
    ''' 020's two-branch duct loss (CalcDuctPipeMulti, linked into 006/007): the hood's air direction comes from the
    ''' two-branch form's unit; a type-13 unit left on the single-duct form does not turn this exhaust run (type 0, mode 1) into supply.
    ''' </summary>
    <Fact>
    Public Sub PQMulti_DirectionFromTheTwoBranchForm()
        Dim strRoot As String = MakeRunFolder()
        Dim intRASA As Short = 0
        OnUi(Sub()
                 PointIni(Global.EFanPlanSub11.basFanPlanning.gIni, strRoot)
                 Global.EFanPlanSub11.basCommon.OpenMstDB()
                 Global.EFanPlanSub11.basFigure.OpenAutoPESDB()
                 Global.EFanPlanSub11.My.MyProject.Forms.frmHinPQDuct.mintKikiType = 13
                 Dim f As Global.EFanPlanSub11.frmHinPQDuctMulti = Global.EFanPlanSub11.My.MyProject.Forms.frmHinPQDuctMulti
                 f.InitilizeControls()
                 f.mintKikiType = 0
                 f.mintMode = 1
                 Global.EFanPlanSub11.basPqPrint.CalcDuctPipeMulti(-1, intRASA, 100, 0)
             End Sub)
        Assert.Equal(0S, intRASA)
    End Sub

    ''' <summary>
    ''' 020's P-Q chart (PQ_PlotPipeSpline): with two notches in the notch tag of frmMain.picPQ and P-Q points for both, the
    ''' second notch's curve is drawn too (green dash-dot), not only the first.
    ''' </summary>
    <Fact>
    Public Sub PQChart_DrawsTheSecondNotchCurve()
        Dim strRoot As String = MakeRunFolder()
        Dim intGreen As Integer = 0
        OnUi(Sub()
                 PointIni(Global.EFanPlanSub11.basFanPlanning.gIni, strRoot)
                 Global.EFanPlanSub11.basCommon.OpenMstDB()
                 Dim f As Global.EFanPlanSub11.frmMain = Global.EFanPlanSub11.My.MyProject.Forms.frmMain
                 f.flexPQPoint.ColumnCount = 61
                 For Each objRow As Object() In {New Object() {1, "Q", 0, 100, 200}, New Object() {1, "P", 100, 50, 0}, New Object() {2, "Q", 0, 60, 120}, New Object() {2, "P", 60, 30, 0}}
                     Dim r As Integer = f.flexPQPoint.Rows.Add()
                     f.flexPQPoint.Item(2, r).Value = "" : f.flexPQPoint.Item(3, r).Value = ""
                     f.flexPQPoint.Item(5, r).Value = objRow(0) : f.flexPQPoint.Item(7, r).Value = 0 : f.flexPQPoint.Item(8, r).Value = objRow(1) : f.flexPQPoint.Item(9, r).Value = 3
                     For i As Integer = 0 To 2
                         f.flexPQPoint.Item(10 + i, r).Value = objRow(2 + i)
                     Next
                 Next
                 f.picPQ.Tag = 2
                 Global.EFanPlanSub11.basPqPrintSpline.DisplayPQPipeSpline(1, "PF100", 0, 0, 0)
                 Dim bmp As System.Drawing.Bitmap = CType(f.picPQ.Image, System.Drawing.Bitmap)
                 For x As Integer = 0 To bmp.Width - 1
                     For y As Integer = 0 To bmp.Height - 1
                         If bmp.GetPixel(x, y).ToArgb() = System.Drawing.Color.Green.ToArgb() Then intGreen += 1
                     Next
                 Next
             End Sub)
        Assert.True(intGreen > 0, "the second notch's curve was not drawn")
    End Sub
End Class
