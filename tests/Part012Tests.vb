Imports System.IO
Imports Xunit

''' <summary>012 CaltaLia, the drawing import tool 004 starts with SUB02.DAT as job and reply.</summary>
Public Class Part012Tests

    ''' <summary>012-1/012-20: with no SUB02.DAT, or one whose first line is -9, the tool answers -9, writes SUB02A.DAT END and exits.</summary>
    <Fact>
    Public Sub Handshake_MissingOrCancelledJob_RepliesMinus9()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strSub02 As String = Path.Combine(strRoot, "User", "SUB02.DAT")
        For Each strJob As String In {Nothing, "-9" & vbCrLf & "0" & vbCrLf}
            If strJob IsNot Nothing Then File.WriteAllText(strSub02, strJob)
            File.Delete(Path.Combine(strRoot, "User", "SUB02A.DAT"))
            Using p As Process = StartExe(strRoot, "CaltaLia.exe")
                Try
                    Assert.True(p.WaitForExit(60000), "CaltaLia did not exit")
                Finally
                    If Not p.HasExited Then p.Kill()
                End Try
            End Using
            Assert.Equal("-9", File.ReadAllText(strSub02).Trim())
            Assert.Equal("END", File.ReadAllText(Path.Combine(strRoot, "User", "SUB02A.DAT")).Trim())
        Next
    End Sub

    ''' <summary>
    ''' 012-3/012-19: a mode-1 file import (the image loaded by FileDisp, then 決定) writes &lt;body&gt;_VRD&lt;n&gt;.JPG into the
    ''' project folder and the 6-line reply in SUB02.DAT: number, drawing index, plan file, folder, output name, mode.
    ''' </summary>
    <Fact>
    Public Sub Mode1Import_WritesJpgAndReply()
        Dim strRoot As String = MakeRunFolder()
        Dim strDir As String = Path.Combine(strRoot, "Work", "K0012")
        Directory.CreateDirectory(strDir)
        Dim strImage As String = Path.Combine(strRoot, "floor.png")
        Using bmp As New Bitmap(400, 300)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Black, 20, 20, 300, 200)
            End Using
            bmp.Save(strImage, Imaging.ImageFormat.Png)
        End Using
        OnUi(Sub()
                 PointIni(Global.CaltaLia.basFanPlanning.gIni, strRoot)
                 Using f As New Global.CaltaLia.frmImage2JPG()
                     Dim h As IntPtr = f.Handle
                     Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
                     ' The job as Activated reads it from SUB02.DAT: KanriNo, drawing 0 (+1), plan file, folder, mode New.
                     f.GetType().GetField("mstrKanriNo", flags).SetValue(f, "K0012")
                     f.mintZumenNo = 1
                     f.mstrPlanFname = "図面1.jpg"
                     f.mstrDirName = strDir
                     f.GetType().GetField("mstrMode", flags).SetValue(f, "New")
                     f.mstrStartName = Path.Combine(strRoot, "Work", "VupTmp0.jpg")
                     Global.CaltaLia.basImageTool.gintMode = 1
                     f.txtFileName.Text = strImage
                     f.GetType().GetMethod("FileDisp", flags).Invoke(f, Nothing)
                     f.GetType().GetMethod("cmdOK_Click", flags).Invoke(f, New Object() {f.cmdOK, EventArgs.Empty})
                 End Using
             End Sub)
        Dim strOut As String = Path.Combine(strDir, "floor_VRD1.JPG")
        Assert.True(File.Exists(strOut), "no JPG written")
        Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strOut)))
            Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
            Assert.Equal(400, img.Width)
        End Using
        Assert.Equal({"K0012", "0", "図面1.jpg", strDir, "floor_VRD1.JPG", "New"},
                     File.ReadAllLines(Path.Combine(strRoot, "User", "SUB02.DAT")).Select(Function(s) s.Trim()).ToArray())
    End Sub
End Class
