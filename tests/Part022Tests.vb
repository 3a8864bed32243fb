Imports System.IO
Imports Xunit

''' <summary>022 EFanPlanSub10, the annotation sheet (注記シート), started as 010's hidden button starts it.</summary>
Public Class Part022Tests

    Private Const mcstrKanriNo As String = "K0022"

    ''' <summary>A run folder with the project and the [Link] hand-over (the shipped template AttentionList.XLS, sheet B留意項目).</summary>
    Private Shared Function MakeRun(ByVal blnProject As Boolean) As String
        Dim strRoot As String = MakeRunFolderWithExes()
        If blnProject Then
            StandInRulesTests.MakeProject(strRoot, "Work", mcstrKanriNo, "注記テスト邸")
        Else
            Directory.CreateDirectory(Path.Combine(strRoot, "Work", mcstrKanriNo))
        End If
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf)
        Return strRoot
    End Function

    ''' <summary>
    ''' 022-1 (and the Excel stand-in path): the sheet 留意項目 is made from the template with the
    ''' management number in O3 and the project name in C5, the B sheets are dropped, the workbook is saved;
    ''' read back through 022's own Excel_App_Open / CkExSheetName. 022-3: answering the closing question
    ''' ends the program.
    ''' </summary>
    <Fact>
    Public Sub Build_WritesAnnotationWorkbook()
        Dim strRoot As String = MakeRun(True)
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "注記.XLS")
        Using p As Process = StartExe(strRoot, "EFanPlanSub10.exe", mcstrKanriNo)
            Try
                Assert.True(WaitWindow(p, "注記ｼｰﾄ"), "the closing question did not come")
                Xdotool("key Return")
                Assert.True(p.WaitForExit(20000), "the program did not close")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.True(File.Exists(strBook), "no workbook written")
        Dim strRead As String = ""
        OnUi(Sub()
                 Using f As New Global.EFanplanSub10.frmMain()
                     Assert.True(Global.EFanplanSub10.basExcel_IO.Excel_App_Open(f, "test"))
                     Global.EFanplanSub10.basExcel.xlsBook = Global.EFanplanSub10.basExcel.xlsApp.Workbooks.Open(FileName:=strBook)
                     Dim blnFree As Boolean = Global.EFanplanSub10.basExcel.CkExSheetName("留意項目")
                     Dim blnFreeB As Boolean = Global.EFanplanSub10.basExcel.CkExSheetName("B留意項目")
                     Dim sheet As Object = Global.EFanplanSub10.basExcel.xlsBook.WorkSheets("留意項目")
                     strRead = blnFree & "|" & blnFreeB & "|" & CStr(sheet.Cells(3, 15).Value) & "|" & CStr(sheet.Cells(5, 3).Value)
                     Global.EFanplanSub10.basExcel.xlsBook.Close()
                 End Using
             End Sub)
        Assert.Equal("False|True|" & mcstrKanriNo & "|注記テスト邸", strRead)
    End Sub

    ''' <summary>022-1, error path: without the project database the program closes at once and writes nothing.</summary>
    <Fact>
    Public Sub Build_WithoutProjectDb_ClosesWithoutWorkbook()
        Dim strRoot As String = MakeRun(False)
        Using p As Process = StartExe(strRoot, "EFanPlanSub10.exe", mcstrKanriNo)
            Try
                Assert.True(p.WaitForExit(60000), "the program did not close")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "注記.XLS")))
    End Sub
    ''' <summary>
    ''' 022-1 mistake: without the template AttentionList.XLS in Msta the build stops with the code's message naming the
    ''' folder and file, writes no workbook, and the program closes (in-process, as its start runs it).
    ''' </summary>
    <Fact>
    Public Sub Build_WithoutTemplate_MessageAndNoWorkbook()
        Dim strRoot As String = MakeRun(True)
        File.Delete(Path.Combine(strRoot, "Msta", "AttentionList.XLS"))
        Dim strSeen As String = ""
        Dim blnClosed As Boolean
        OnUi(Sub()
                 PointIni(Global.EFanplanSub10.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub10.basFanPlanning.L_W.KanriNo = mcstrKanriNo
                 Dim f As Form = Global.EFanplanSub10.My.MyProject.Forms.frmMain
                 Using dlg As New DialogAnswers("注記ｼｰﾄ", "OK")
                     f.Show()
                     f.Activate()
                     blnClosed = PumpUntil(Function() f.IsDisposed, 30)
                     strSeen = String.Join("|", dlg.Seen)
                 End Using
                 Global.EFanplanSub10.My.MyProject.Forms.frmMain = Nothing
                 Global.EFanplanSub10.basFanPlanning.gcnDatabase.Close()
             End Sub)
        Assert.True(blnClosed, "the program did not close")
        Assert.Equal("注記ｼｰﾄ: ファイルが見つかりません。" & vbCrLf & "  フォルダ：" & Path.Combine(strRoot, "Msta") & vbCrLf & "  ファイル：AttentionList.XLS", strSeen)
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "注記.XLS")))
    End Sub

    ''' <summary>A fake desktop opener: strRoot/bin/xdg-open writes the name it is given into strRoot/opened.txt; returns the folder to put first on PATH.</summary>
    Friend Shared Function FakeOpener(ByVal strRoot As String) As String
        Dim strOpener As String = Path.Combine(strRoot, "bin")
        Directory.CreateDirectory(strOpener)
        File.WriteAllText(Path.Combine(strOpener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Path.Combine(strRoot, "opened.txt") & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(strOpener, "xdg-open") & """").WaitForExit()
        Return strOpener
    End Function

    ''' <summary>
    ''' 022-2: answering Yes to "Excelを起動して、出力ﾌｧｲﾙを開きますか？" hands the written workbook (in quotes, as
    ''' FindExecutable is asked) to the desktop's opener: a fake xdg-open first on PATH records what it got (the
    ''' program's path, its separators turned for this system).
    ''' </summary>
    <Fact>
    Public Sub Build_AnsweredYes_OpensTheWorkbook()
        Dim strRoot As String = MakeRun(True)
        Dim strOpened As String = Path.Combine(strRoot, "opened.txt")
        Dim strOpener As String = FakeOpener(strRoot)
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Dim strSeen As String = ""
        Try
            Environment.SetEnvironmentVariable("PATH", strOpener & ":" & strPath)
            OnUi(Sub()
                     PointIni(Global.EFanplanSub10.basFanPlanning.gIni, strRoot)
                     Global.EFanplanSub10.basFanPlanning.L_W.KanriNo = mcstrKanriNo
                     Dim f As Form = Global.EFanplanSub10.My.MyProject.Forms.frmMain
                     Using dlg As New DialogAnswers("注記ｼｰﾄ", "Yes")
                         f.Show()
                         f.Activate()
                         PumpUntil(Function() f.IsDisposed, 30)
                         strSeen = String.Join("|", dlg.Seen)
                     End Using
                     Global.EFanplanSub10.My.MyProject.Forms.frmMain = Nothing
                     Global.EFanplanSub10.basFanPlanning.gcnDatabase.Close()
                 End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
        Assert.Contains("出力ﾌｧｲﾙを開きますか", strSeen)
        Assert.True(PumpUntil(Function() File.Exists(strOpened), 30), "the workbook was not handed to the opener")
        Assert.Equal(Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "注記.XLS"), File.ReadAllText(strOpened).Trim())
    End Sub
End Class
