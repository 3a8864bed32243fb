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
        Assert.Equal(strBook, File.ReadAllText(Path.Combine(strRoot, "opened.txt")).Trim().Replace("\", "/"))
        Using z As ZipArchive = ZipFile.OpenRead(strBook)
            Assert.DoesNotContain("name=""B", New StreamReader(z.GetEntry("xl/workbook.xml").Open()).ReadToEnd())
        End Using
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
End Class
