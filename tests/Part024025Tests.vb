Imports System.IO
Imports System.IO.Compression
Imports Xunit

''' <summary>025 EFanPlanUp00 (choose and check an update file) and 024 EFanPlanUp00S (install it), on a small update zip.</summary>
Public Class Part024025Tests

    ''' <summary>An update file UPDATE1.VDU3 (a zip) with a notes file and one file each for PROG, DOC (two) and PICDATA.</summary>
    Private Shared Function MakeUpdate(ByVal strDir As String) As String
        Dim strFile As String = Path.Combine(strDir, "UPDATE1.VDU3")
        Using z As New ZipArchive(File.Create(strFile), ZipArchiveMode.Create)
            For Each pair As String() In {({"EFanPlanUp.txt", "更新内容"}), ({"PROG/newtool.txt", "tool"}),
                                          ({"DOC/readme.txt", "read me"}), ({"DOC/kept.txt", "from the update"}),
                                          ({"PICDATA/p1.jpg", "picture"})}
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
        Dim strRoot As String = MakeRunFolder()
        Dim strUpdate As String = MakeUpdate(strRoot)
        Dim strTemp As String = Path.Combine(strRoot, "Tmp", "tmp_up")
        Dim strList As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanPlanUp00.basFanPlanning.gIni, strRoot)
                 Dim f As Global.EFanPlanUp00.EFanplanUp00 = Global.EFanPlanUp00.My.MyProject.Forms.EFanplanUp00
                 Try
                     f.GetType().GetField("mstrTempDir", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, strTemp)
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
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strTemp As String = Path.Combine(strRoot, "Tmp", "tmp_up")
        Directory.CreateDirectory(strTemp)
        Dim strUpdate As String = MakeUpdate(strRoot)
        File.Copy(strUpdate, Path.Combine(strTemp, "UPDATE.ZIP"))
        ZipFile.ExtractToDirectory(strUpdate, strTemp)
        Dim strKept As String = Path.Combine(strRoot, "Doc", "kept.txt")
        File.WriteAllText(strKept, "newer")
        File.SetLastWriteTime(strKept, New Date(2099, 1, 1))
        File.WriteAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT"), strUpdate & vbCrLf & "0" & vbCrLf & "0" & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanUp00S.exe")
            Try
                Assert.True(p.WaitForExit(60000), "024 did not finish")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("3", File.ReadAllText(Path.Combine(strRoot, "User", "SUBUp00S.DAT")).Trim())
        Assert.Equal("tool", File.ReadAllText(Path.Combine(strRoot, "newtool.txt")))
        Assert.Equal("read me", File.ReadAllText(Path.Combine(strRoot, "Doc", "readme.txt")))
        Assert.Equal("picture", File.ReadAllText(Path.Combine(strRoot, "Pict", "p1.jpg")))
        Assert.Equal("newer", File.ReadAllText(strKept))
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
End Class
