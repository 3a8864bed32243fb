' Tests for the updater pair: 025 EFanPlanUp00 checks and extracts an update file, and 024
' EFanPlanUp00S installs it. MakeUpdate builds one small zip that most tests share. Some tests
' drive the forms in-process through OnUi, reaching private fields and handlers by reflection and
' answering message boxes from timers. Others start the real executables and drive their windows
' with xdotool through WaitWin and KeysTo. Between the two programs, Tmp\tmp_up in the run folder
' holds the extracted update, and User\SUBUp00S.DAT carries the hand-over in and 024's answer back
' out.
Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>025 EFanPlanUp00 (choose and check an update file) and 024 EFanPlanUp00S (install it), on a small update zip.</summary>
Public Class Part024025Tests

    ''' <summary>An update file UPDATE1.VDU3 (a zip) with a notes file and one file each for PROG, DOC (two) and PICDATA.</summary>
    Private Shared Function MakeUpdate(ByVal strDir As String) As String
        Dim strFile As String = Path.Combine(strDir, "UPDATE1.VDU3")
        ' Entry names use forward slashes, so the archive holds the folders PROG, DOC and PICDATA
        ' plus the notes file at the top level; File_Ck counts entries by these folders.
        Using z As New ZipArchive(File.Create(strFile), ZipArchiveMode.Create)
            For Each pair As String() In {({"EFanPlanUp.txt", "更新内容"}), ({"PROG/newtool.txt", "tool"}),
                                          ({"DOC/readme.txt", "read me"}), ({"DOC/kept.txt", "from the update"}),
                                          ({"PICDATA/p1.jpg", "picture"})}
                ' In Create mode a ZipArchive allows only one open entry stream at a time.
                ' Disposing the writer closes the stream before the next CreateEntry.
                Using w As New StreamWriter(z.CreateEntry(pair(0)).Open())
                    w.Write(pair(1))
                End Using
            Next
        End Using
        Return strFile
    End Function

    ''' <summary>025-1: File_Ck opens the update, counts its entries per folder, extracts them into Tmp\tmp_up and enables start.</summary>
    <Fact>
    Public Sub Up00_FileCk_ListsAndExtracts()
        ' The test runs in-process, so it uses a run folder without the executables.
        Dim strRoot As String = MakeRunFolder()
        Dim strUpdate As String = MakeUpdate(strRoot)
        Dim strTemp As String = Path.Combine(strRoot, "Tmp", "tmp_up")
        Dim strList As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanPlanUp00.basFanPlanning.gIni, strRoot)
                 Dim f As Global.EFanPlanUp00.EFanplanUp00 = Global.EFanPlanUp00.My.MyProject.Forms.EFanplanUp00
                 Try
                     ' The private temp folder is pointed into this run folder, so the extraction
                     ' lands where the asserts below look, not in the program's own default.
                     f.GetType().GetField("mstrTempDir", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, strTemp)
                     ' File_Ck works on the shared m_Zip, so it gets a new zip object first; the
                     ' Close after the call lets go of the update file.
                     Global.EFanPlanUp00.basZipUtil.m_Zip = New C1.C1Zip.C1ZipFile()
                     f.D_in.Text = strUpdate
                     f.File_Ck()
                     strList = f.cmdStart.Enabled & "|" & String.Join("|", f.List1.Items.Cast(Of Object).Select(Function(o) CStr(o).Replace("　", "").Replace(" ", "")))
                     Global.EFanPlanUp00.basZipUtil.m_Zip.Close()
                 Finally
                     f.Dispose()
                 End Try
             End Sub)
        Assert.Contains("True|", strList)
        Assert.Contains("更新プログラム数：1個", strList)
        ' The zip has two entries under DOC, readme.txt and kept.txt, so the help-data count is 2.
        Assert.Contains("更新説明ﾃﾞｰﾀ数：2個", strList)
        Assert.Contains("更新写真ﾃﾞｰﾀ数：1個", strList)
        Assert.Equal("read me", File.ReadAllText(Path.Combine(strTemp, "DOC", "readme.txt")))
        Assert.True(File.Exists(Path.Combine(strTemp, "EFanPlanUp.txt")), "the notes were not extracted")
    End Sub

    ''' <summary>
    ''' 024-1/024-2: started by 025 with SUBUp00S.DAT (update file, top, left) on an extracted tmp_up, 024 copies each
    ''' entry to its folder, keeps a file that is newer than the update's, and answers the count and the log.
    ''' </summary>
    <Fact>
    Public Sub Up00S_Install_CopiesFilesAndReportsCount()
        ' This test starts the real 024 executable, so it needs the run folder with the
        ' executables.
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strTemp As String = Path.Combine(strRoot, "Tmp", "tmp_up")
        Directory.CreateDirectory(strTemp)
        Dim strUpdate As String = MakeUpdate(strRoot)
        ' The zip is placed in tmp_up under the name UPDATE.ZIP. The broken-zip test below puts
        ' non-zip text at that same name and gets the failure answer.
        File.Copy(strUpdate, Path.Combine(strTemp, "UPDATE.ZIP"))
        ZipFile.ExtractToDirectory(strUpdate, strTemp)
        Dim strKept As String = Path.Combine(strRoot, "Doc", "kept.txt")
        ' kept.txt is given a write time far in the future, so it is newer than the copy in the
        ' update. 024 must leave it alone, as checked below.
        File.WriteAllText(strKept, "newer")
        File.SetLastWriteTime(strKept, New Date(2099, 1, 1))
        ' The hand-over file is read by 024 and then overwritten with its answer, which the next
        ' assert reads back.
        File.WriteAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT"), strUpdate & vbCrLf & "0" & vbCrLf & "0" & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanUp00S.exe")
            Try
                Assert.True(p.WaitForExit(60000), "024 did not finish")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        ' Three files are installed: newtool.txt, readme.txt and p1.jpg. kept.txt is skipped and
        ' the notes file is not placed anywhere, and the expected answer 3 equals that count.
        Assert.Equal("3", File.ReadAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT")).Trim())
        Assert.Equal("tool", File.ReadAllText(Path.Combine(strRoot, "newtool.txt")))
        Assert.Equal("read me", File.ReadAllText(Path.Combine(strRoot, "Doc", "readme.txt")))
        Assert.Equal("picture", File.ReadAllText(Path.Combine(strRoot, "Pict", "p1.jpg")))
        Assert.Equal("newer", File.ReadAllText(strKept))
        ' 024 writes its log in Shift_JIS, so it must be read with that encoding for the Japanese
        ' text to match.
        Dim strLog As String = File.ReadAllText(Path.Combine(strRoot, "User", "SUBUp00SList.DAT"), Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Contains("既に最新ﾌｧｲﾙが存在します", strLog)
    End Sub

    ''' <summary>024-2, failure: without the hand-over file 024 answers -9.</summary>
    <Fact>
    Public Sub Up00S_NoHandOver_RepliesMinus9()
        Dim strRoot As String = MakeRunFolderWithExes()
        Using p As Process = StartExe(strRoot, "EFanPlanUp00S.exe")
            Try
                Assert.True(p.WaitForExit(60000), "024 did not finish")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT")).Trim())
    End Sub

    ''' <summary>024-2, failure: an update zip that cannot be opened is answered -9, not as an install of 0 files.</summary>
    <Fact>
    Public Sub Up00S_BrokenZip_RepliesMinus9()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strTemp As String = Path.Combine(strRoot, "Tmp", "tmp_up")
        Directory.CreateDirectory(strTemp)
        File.WriteAllText(Path.Combine(strTemp, "UPDATE.ZIP"), "not a zip")
        ' The hand-over names an update file that does not exist, and tmp_up holds only the
        ' unreadable UPDATE.ZIP, so the failure answer has to come from that.
        File.WriteAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT"), Path.Combine(strRoot, "UPDATE1.VDU3") & vbCrLf & "0" & vbCrLf & "0" & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanUp00S.exe")
            Try
                Assert.True(p.WaitForExit(60000), "024 did not finish")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT")).Trim())
    End Sub
    ''' <summary>The first shown window of the process whose title passes the test.</summary>
    Private Shared Function WaitWin(ByVal p As Process, ByVal fnTitle As Func(Of String, Boolean), Optional ByVal intSeconds As Integer = 60) As String
        ' Polls every half second until the deadline. On timeout it returns an empty string, which
        ' every caller turns into a failed assert.
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            ' The name pattern "." matches any non-empty title. The output is one window id per
            ' line, and empty lines are skipped below.
            For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso fnTitle(Xdotool("getwindowname " & strId.Trim()).Trim()) Then Return strId.Trim()
            Next
            Threading.Thread.Sleep(500)
        Loop While Now < dtEnd
        Return ""
    End Function

    ''' <summary>Activates the window and presses the keys there.</summary>
    Private Shared Sub KeysTo(ByVal strId As String, ByVal strKeys As String)
        ' --sync waits until the window is really active, so the keys do not go to whichever
        ' window had focus before.
        Xdotool("windowactivate --sync " & strId)
        Xdotool("key --clearmodifiers " & strKeys)
    End Sub

    ''' <summary>
    ''' 025-1, 025-2, 025-5, 025-6: the updater as 002 starts it: F4 picks the update file in the file dialog (checked and
    ''' extracted), F1 and はい run 024, whose files land in their folders; 閉じる removes tmp_up and ends the program.
    ''' </summary>
    <Fact>
    Public Sub Up00_PickRunClose_InstallsTheUpdate()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strUpdate As String = MakeUpdate(strRoot)
        Using p As Process = StartExe(strRoot, "EFanPlanUp00.EXE")
            Try
                Dim strMain As String = WaitWin(p, Function(t) t.EndsWith("修正ファイルアップデート"))
                Assert.True(strMain <> "", "the updater did not open")
                ' The pause lets the form finish its startup before it gets keys.
                Threading.Thread.Sleep(1500)
                KeysTo(strMain, "F4")
                Dim strDlg As String = WaitWin(p, Function(t) t = "ファイル指定", 20)
                Assert.True(strDlg <> "", "F4 opened no file dialog")
                Threading.Thread.Sleep(2000)
                Xdotool("windowactivate --sync " & strDlg)
                ' The path is typed into the dialog's file name box, and Return confirms it.
                Xdotool("type --delay 20 """ & strUpdate & """")
                Xdotool("key Return")
                ' The extracted readme is the sign that F4's pick went through the check and the
                ' extraction. F1 is only pressed after that.
                Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "Tmp", "tmp_up", "DOC", "readme.txt")), 30), "the update was not extracted")
                Threading.Thread.Sleep(1000)
                KeysTo(strMain, "F1")
                Dim strAsk As String = WaitWin(p, Function(t) t = "V-upⅢ いい換気プランアップデート", 20)
                Assert.True(strAsk <> "", "F1 asked nothing")
                ' Return presses the question's default button.
                KeysTo(strAsk, "Return")                                                    'はい
                ' The end message carries the program name as its title.
                Dim strDone As String = WaitWin(p, Function(t) t = "EFanPlanUp00", 60)
                Assert.True(strDone <> "", "no end message")
                KeysTo(strDone, "Return")
                Assert.Equal("read me", File.ReadAllText(Path.Combine(strRoot, "Doc", "readme.txt")))
                Assert.Equal("picture", File.ReadAllText(Path.Combine(strRoot, "Pict", "p1.jpg")))
                Assert.Equal("tool", File.ReadAllText(Path.Combine(strRoot, "newtool.txt")))
                ' The hand-over file is removed once 024 has answered.
                Assert.True(PumpUntil(Function() Not File.Exists(Path.Combine(strRoot, "User", "SUBUp00S.DAT")), 10), "the hand-over file was left")
                Threading.Thread.Sleep(1000)
                ' --shell prints lines like "WIDTH=640" and "HEIGHT=480". The prefixes are 6 and 7
                ' characters long, so Substring keeps just the number.
                Dim strSize() As String = Xdotool("getwindowgeometry --shell " & strMain).Split(ChrW(10))
                Dim intW As Integer = CInt(strSize.First(Function(l) l.StartsWith("WIDTH=")).Substring(6))
                Dim intH As Integer = CInt(strSize.First(Function(l) l.StartsWith("HEIGHT=")).Substring(7))
                Xdotool("windowactivate --sync " & strMain)
                ' The click lands 80 pixels from the right edge and 50 from the bottom edge, where
                ' 閉じる sits; for a 640 by 480 window that is the point (560, 430).
                Xdotool("mousemove --window " & strMain & " " & (intW - 80) & " " & (intH - 50) & " click 1")   '閉じる
                Dim strBye As String = WaitWin(p, Function(t) t = "修正ファイルアップデート", 20)
                Assert.True(strBye <> "", "閉じる said nothing")
                KeysTo(strBye, "Return")
                Assert.True(p.WaitForExit(30000), "the updater did not end")
                Assert.False(Directory.Exists(Path.Combine(strRoot, "Tmp", "tmp_up")), "tmp_up was left")
            Finally
                ' After Kill, the wait lets the process finish ending before Using disposes it.
                If Not p.HasExited Then p.Kill() : p.WaitForExit(10000)
            End Try
        End Using
    End Sub

    ''' <summary>Answers each message box OK and keeps its text.</summary>
    Private Shared Function AnswerAll(ByVal lstSeen As List(Of String)) As Timer
        ' The timer ticks on the UI thread, so it can find message boxes while a modal box blocks
        ' the code that opened it. The caller must dispose the timer.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     ' Boxes that already have a DialogResult are skipped, so each
                                     ' box is recorded and answered only once. Setting
                                     ' DialogResult closes the modal box.
                                     If f.GetType().Name.Contains("MessageBox") AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                         lstSeen.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                         f.DialogResult = DialogResult.OK
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>
    ''' 025-3: ｱｯﾌﾟﾃﾞｰﾄ情報表示 lists the notes of the extracted update (a DISK line as blank); with no notes file it
    ''' says so and closes.
    ''' </summary>
    <Fact>
    Public Sub Up00_Notes_ListsTheUpdateText()
        Dim strRoot As String = MakeRunFolder()
        Directory.CreateDirectory(Path.Combine(strRoot, "Tmp", "tmp_up"))
        ' The first line, DISK1, is one the dialog lists as blank, which is why the expected list
        ' starts with an empty field.
        File.WriteAllLines(Path.Combine(strRoot, "Tmp", "tmp_up", "EFanPlanUp.txt"), {"DISK1", "換気計算の修正", "Version 12*"}, New Text.UTF8Encoding(False))
        Dim strItems As String = ""
        Dim lstSeen As New List(Of String)
        OnUi(Sub()
                 PointIni(Global.EFanPlanUp00.basFanPlanning.gIni, strRoot)
                 Dim f As New Global.EFanPlanUp00.EFanplanUp00()
                 ' The dialog is read and closed from a timer tick while the click handler waits
                 ' on it, so the Invoke below returns only after SSCommand1 has closed it.
                 Dim tmr As New Timer With {.Interval = 200}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As Global.EFanPlanUp00.frmJYOHO2 = Global.EFanPlanUp00.My.MyProject.Forms.frmJYOHO2
                                          If Not dlg.Visible Then Exit Sub
                                          tmr.Stop()
                                          strItems = String.Join("|", dlg.List1.Items.Cast(Of Object).Select(Function(o) CStr(o).Trim()))
                                          dlg.SSCommand1.PerformClick()
                                      End Sub
                 tmr.Start()
                 f.GetType().GetMethod("cmdZyoho_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.cmdZyoho, EventArgs.Empty})
                 tmr.Dispose()
                 ' With the notes file gone, the second click takes the "not found" path.
                 File.Delete(Path.Combine(strRoot, "Tmp", "tmp_up", "EFanPlanUp.txt"))
                 Dim tmrMsg As Timer = AnswerAll(lstSeen)
                 ' After three seconds this closes frmJYOHO2 anyway, so the second Invoke cannot
                 ' wait forever if the dialog stays open.
                 Dim tmrClose As New Timer With {.Interval = 3000}
                 AddHandler tmrClose.Tick, Sub()
                                               tmrClose.Stop()
                                               Global.EFanPlanUp00.My.MyProject.Forms.frmJYOHO2.Close()
                                           End Sub
                 tmrClose.Start()
                 f.GetType().GetMethod("cmdZyoho_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.cmdZyoho, EventArgs.Empty})
                 tmrMsg.Dispose()
                 tmrClose.Dispose()
                 f.Dispose()
             End Sub)
        Assert.Equal("|換気計算の修正|Version 12*", strItems)
        Assert.Contains("情報ファイルが見つかりません。", lstSeen)
    End Sub

    ''' <summary>025-4: 履歴 switches from the file list to the history and back.</summary>
    <Fact>
    Public Sub Up00_History_SwapsTheLists()
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As New Global.EFanPlanUp00.EFanplanUp00()
                 ' Reading Handle creates the form's window without showing the form.
                 Dim h As IntPtr = f.Handle
                 ' The private is_visible field holds each list's own setting. The public Visible
                 ' property would report False for every child of a form that is never shown.
                 Dim shown As Func(Of Control, Boolean) = Function(c) CBool(GetType(Control).GetField("is_visible", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c))
                 ' The first click switches to the history list (List2), and the second switches
                 ' back to the file list (List1).
                 For i As Integer = 1 To 2
                     f.GetType().GetMethod("cmdRireki_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.cmdRireki, EventArgs.Empty})
                     strSeen &= shown(f.List1) & "/" & shown(f.List2) & " "
                 Next
                 f.Dispose()
             End Sub)
        Assert.Equal("False/True True/False ", strSeen)
    End Sub

    ''' <summary>
    ''' 025-1/025-2, refused: ｱｯﾌﾟﾃﾞｰﾄ開始 with no file says none is chosen; a dropped file that is not *.VDU3, or two
    ''' files, are refused with a message and nothing is listed.
    ''' </summary>
    <Fact>
    Public Sub Up00_NoFileOrWrongDrop_IsRefused()
        Dim strRoot As String = MakeRunFolder()
        Dim strTxt As String = Path.Combine(strRoot, "notes.txt")
        File.WriteAllText(strTxt, "x")
        Dim lstSeen As New List(Of String)
        Dim intItems As Integer = -1
        OnUi(Sub()
                 PointIni(Global.EFanPlanUp00.basFanPlanning.gIni, strRoot)
                 Dim f As New Global.EFanPlanUp00.EFanplanUp00()
                 Dim tmr As Timer = AnswerAll(lstSeen)
                 Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                 ' Start is pressed while no update file has been chosen, which gives the first
                 ' expected message.
                 f.GetType().GetMethod("cmdStart_Click", flags).Invoke(f, {f.cmdStart, EventArgs.Empty})
                 ' The first drop is one .txt file, refused as the wrong kind. The second drop is
                 ' two files, refused as too many.
                 For Each files As String() In {({strTxt}), ({strTxt, strTxt})}
                     Dim data As New DataObject(DataFormats.FileDrop, files)
                     f.GetType().GetMethod("List1_DragDrop", flags).Invoke(f, {f.List1, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                 Next
                 intItems = f.List1.Items.Count
                 tmr.Dispose()
                 f.Dispose()
             End Sub)
        ' The messages must arrive in the order of the three calls above.
        Assert.Equal({"アップデートファイルが指定されていません。",
                      "V-upⅢ用のアップデートファイルではありません。" & vbCrLf & "ファイルを再選択してください。",
                      "複数のファイルが指定されています。" & vbCrLf & "ドラッグ可能なファイルは 1ファイルです。"}, lstSeen.ToArray())
        Assert.Equal(0, intItems)
    End Sub
End Class
