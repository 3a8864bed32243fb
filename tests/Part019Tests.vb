Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>019 EFanPlanSub09, 経路別ダクト組合せ表: a hidden worker that 010 starts with SUB09.DAT.</summary>
Public Class Part019Tests

    ''' <summary>
    ''' A run folder with a project T1 handed over, and the KankiMituE.xlsx template in Msta holding the
    ''' sheets the two duct tables copy ("B..." sheets are dropped after filling; Sheet1 stays).
    ''' </summary>
    Friend Shared Function MakeDuctRun() As String
        Dim strRoot As String = MakeRunFolderWithExes()
        HandOver(strRoot, "T1", "PlanNo=80")
        ' tblMath_Method is read from the project database (SetMathMethod); the template lacks it.
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"),
               "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; CREATE TABLE IF NOT EXISTS tblMath_Method AS SELECT * FROM m.tblMath_Method;")
        Dim strNames() As String = {"Sheet1", "B経路別ダクト表", "B空調機ダクト一覧表", "B空調機ダクト一覧表2020"}
        Using z As New ZipArchive(File.Create(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx")), ZipArchiveMode.Create)
            Dim strTypes As String = "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/>"
            Dim strBook As String = "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets>"
            Dim strRels As String = "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">"
            For i As Integer = 1 To strNames.Length
                strTypes &= "<Override PartName=""/xl/worksheets/sheet" & i & ".xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/>"
                strBook &= "<sheet name=""" & strNames(i - 1) & """ sheetId=""" & i & """ r:id=""rId" & i & """/>"
                strRels &= "<Relationship Id=""rId" & i & """ Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet" & i & ".xml""/>"
                ZipText(z, "xl/worksheets/sheet" & i & ".xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData/></worksheet>")
            Next
            ZipText(z, "[Content_Types].xml", strTypes & "</Types>")
            ZipText(z, "_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
            ZipText(z, "xl/workbook.xml", strBook & "</sheets></workbook>")
            ZipText(z, "xl/_rels/workbook.xml.rels", strRels & "</Relationships>")
        End Using
        Return strRoot
    End Function

    Private Shared Sub ZipText(ByVal z As ZipArchive, ByVal strName As String, ByVal strText As String)
        Using w As New StreamWriter(z.CreateEntry(strName).Open())
            w.Write("<?xml version=""1.0"" encoding=""UTF-8""?>" & strText)
        End Using
    End Sub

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

    ''' <summary>019-1/019-4: started with SUB09.DAT in mode 0, it writes Doc\T1経路別ダクト組合せ表.XLSX, offers to open it, and replies -9.</summary>
    <Fact>
    Public Sub Mode0_WritesTheDuctCombinationBookIntoDoc()
        Dim strRoot As String = MakeDuctRun()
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
        Dim strBook As String = Path.Combine(strRoot, "Work", "T1", "Doc", "T1経路別ダクト組合せ表.XLSX")
        Assert.True(File.Exists(strBook))
        Using z As ZipArchive = ZipFile.OpenRead(strBook)
            Dim strXml As String = New StreamReader(z.GetEntry("xl/workbook.xml").Open()).ReadToEnd()
            Assert.Contains("name=""経路別ダクト組合せ表""", strXml)
            Assert.DoesNotContain("name=""B", strXml)
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB09.DAT")).Trim())
    End Sub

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
