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
    Private Const mcFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>A 400×300 white drawing with a black frame from (20,20), as a user's file.</summary>
    Private Shared Function MakeImage(ByVal strRoot As String) As String
        Dim strImage As String = Path.Combine(strRoot, "floor.png")
        Using bmp As New Bitmap(400, 300)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Black, 20, 20, 300, 200)
            End Using
            bmp.Save(strImage, Imaging.ImageFormat.Png)
        End Using
        Return strImage
    End Function

    ''' <summary>In-process: the tool with a mode-1 file loaded by FileDisp (start copy Work\VupTmp0.jpg), as 012-3 leaves it.</summary>
    Private Shared Function LoadForm(ByVal strRoot As String) As Global.CaltaLia.frmImage2JPG
        PointIni(Global.CaltaLia.basFanPlanning.gIni, strRoot)
        Global.CaltaLia.basFanPlanning.gIni.strImageFolder = strRoot
        Dim f As New Global.CaltaLia.frmImage2JPG()
        Dim h As IntPtr = f.Handle
        f.mstrStartName = Path.Combine(strRoot, "Work", "VupTmp0.jpg")
        Global.CaltaLia.basImageTool.gintMode = 1
        f.txtFileName.Text = MakeImage(strRoot)
        f.GetType().GetMethod("FileDisp", mcFlags).Invoke(f, Nothing)
        Return f
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal strHandler As String, ByVal btn As Object)
        f.GetType().GetMethod(strHandler, mcFlags).Invoke(f, New Object() {btn, EventArgs.Empty})
    End Sub

    ''' <summary>The red value of pixel (x, y) of the tool's current bitmap, saved as the tool saves it (JPEG).</summary>
    Private Shared Function PixelOf(ByVal f As Global.CaltaLia.frmImage2JPG, ByVal strRoot As String, ByVal x As Integer, ByVal y As Integer) As Integer
        Dim strFile As String = Path.Combine(strRoot, "Tmp", Guid.NewGuid().ToString("N") & ".jpg")
        f.leadMain.Save(strFile, 10, 24, 2, 0)
        Using bmp As New Bitmap(New MemoryStream(File.ReadAllBytes(strFile)))
            Return bmp.GetPixel(x, y).R
        End Using
    End Function

    Private Shared Function FindAll(ByVal c As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each child As Control In c.Controls
            lst.Add(child)
            lst.AddRange(FindAll(child))
        Next
        Return lst
    End Function

    ''' <summary>012-12: 白黒反転 inverts the bitmap: the white ground becomes black.</summary>
    <Fact>
    Public Sub Invert_InvertsTheImage()
        Dim strRoot As String = MakeRunFolder()
        Dim intBefore, intAfter As Integer
        OnUi(Sub()
                 Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                     intBefore = PixelOf(f, strRoot, 5, 5)
                     Click(f, "cmdInvert_Click", f.cmdInvert)
                     intAfter = PixelOf(f, strRoot, 5, 5)
                 End Using
             End Sub)
        Assert.True(intBefore > 240, "ground not white before: " & intBefore)
        Assert.True(intAfter < 15, "ground not black after 白黒反転: " & intAfter)
    End Sub

    ''' <summary>012-14: 最初の状態に戻す reloads the start copy VupTmp0.jpg over a corrected (inverted) image.</summary>
    <Fact>
    Public Sub Pre_RestoresTheStartImage()
        Dim strRoot As String = MakeRunFolder()
        Dim intAfter As Integer
        OnUi(Sub()
                 Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                     Click(f, "cmdInvert_Click", f.cmdInvert)
                     Click(f, "cmdPre_Click", f.cmdPre)
                     intAfter = PixelOf(f, strRoot, 5, 5)
                 End Using
             End Sub)
        Assert.True(intAfter > 240, "the start image was not restored: " & intAfter)
    End Sub

    ''' <summary>012-18: 名前を付けて保存 writes the image as the JPEG or the bitmap picked in the save dialog and remembers its folder in gIni.strImageFolder.</summary>
    <Fact>
    Public Sub SaveAs_WritesTheFileAndRemembersTheFolder()
        For Each strType As String In {"jpg", "bmp"}
            Dim strRoot As String = MakeRunFolder()
            Dim strOut As String = Path.Combine(strRoot, "Pict", "saved." & strType)
            Dim strFolder As String = ""
            OnUi(Sub()
                     Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                         f.SaveFileDialog1.FilterIndex = If(strType = "bmp", 2, 1)
                         Dim tmr As New Timer With {.Interval = 300}
                         AddHandler tmr.Tick, Sub()
                                                  For Each w As Form In Application.OpenForms
                                                      If w IsNot f AndAlso w.Visible Then
                                                          tmr.Stop()
                                                          FindAll(w).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strOut
                                                          FindAll(w).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                                          Exit For
                                                      End If
                                                  Next
                                              End Sub
                         tmr.Start()
                         Click(f, "cmdSave_Click", f.cmdSave)
                         tmr.Stop()
                         strFolder = Global.CaltaLia.basFanPlanning.gIni.strImageFolder
                     End Using
                 End Sub)
            Assert.True(File.Exists(strOut), "no file written")
            Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strOut)))
                Assert.Equal(If(strType = "bmp", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg).Guid, img.RawFormat.Guid)
            End Using
            Assert.Equal(Path.Combine(strRoot, "Pict"), strFolder.Replace("\", "/").TrimEnd("/"c))
        Next
    End Sub

    ''' <summary>012-20: キャンセル answers -9 in SUB02.DAT; the close writes SUB02A.DAT END and deletes the start copy.</summary>
    <Fact>
    Public Sub Cancel_RepliesMinus9AndEnd()
        Dim strRoot As String = MakeRunFolder()
        Dim strDir As String = Path.Combine(strRoot, "Work", "K0012")
        Directory.CreateDirectory(strDir)
        File.Copy(MakeImage(strRoot), Path.Combine(strDir, "図面1.png"))
        ' The re-edit job (012-11) as 004 writes it: it opens on the plan image with no dialog.
        File.WriteAllLines(Path.Combine(strRoot, "User", "SUB02.DAT"), {"K0012", "0", "図面1.png", strDir, "", "Edit"})
        Dim blnShown As Boolean
        OnUi(Sub()
                 PointIni(Global.CaltaLia.basFanPlanning.gIni, strRoot)
                 Dim f As New Global.CaltaLia.frmImage2JPG()
                 Try
                     f.Show()
                     blnShown = PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.leadMain.Bitmap <> 0)
                     f.cmdCancel.PerformClick()
                     PumpUntil(Function() f.IsDisposed OrElse Not f.Visible, 5)
                 Finally
                     f.Dispose()
                 End Try
             End Sub)
        Assert.True(blnShown, "the re-edit job did not open")
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB02.DAT")).Trim())
        Assert.Equal("END", File.ReadAllText(Path.Combine(strRoot, "User", "SUB02A.DAT")).Trim())
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "VupTmp0.jpg")), "the start copy was left")
    End Sub
    ''' <summary>012-16: 領域選択, a drag on the image and はい make the marked region (100×80 of 400×300) the whole image.</summary>
    <Fact>
    Public Sub Trim_RegionBecomesTheImage()
        Dim strRoot As String = MakeRunFolder()
        Dim strSize As String = ""
        Dim strSeen As String = Nothing
        OnUi(Sub()
                 Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                     Click(f, "cmdSelRgn_Click", f.cmdSelRgn)
                     Dim mouse As Action(Of String, Integer, Integer) =
                         Sub(strEvent, x, y) f.leadMain.GetType().GetMethod(strEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(f.leadMain, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                     mouse("OnMouseDown", 50, 40)
                     mouse("OnMouseMove", 100, 80)
                     mouse("OnMouseMove", 150, 120)
                     Dim tmr As New Timer With {.Interval = 200}
                     AddHandler tmr.Tick, Sub()
                                              For Each w As Form In Application.OpenForms
                                                  If w IsNot f AndAlso w.Visible AndAlso w.Modal Then
                                                      tmr.Stop()
                                                      strSeen = w.Text
                                                      FindAll(w).OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.Yes OrElse b.Text.Replace("&", "") = "Yes").PerformClick()
                                                      Exit For
                                                  End If
                                              Next
                                          End Sub
                     tmr.Start()
                     mouse("OnMouseUp", 150, 120)
                     tmr.Stop()
                     strSize = f.leadMain.BitmapWidth & "x" & f.leadMain.BitmapHeight
                 End Using
             End Sub)
        Assert.NotNull(strSeen)
        Assert.Equal("100x80", strSize)
    End Sub
    Private Shared Sub Mouse(ByVal f As Global.CaltaLia.frmImage2JPG, ByVal strEvent As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal btn As MouseButtons = MouseButtons.Left)
        f.leadMain.GetType().GetMethod(strEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(f.leadMain, New Object() {New MouseEventArgs(btn, 1, x, y, 0)})
    End Sub

    ''' <summary>012-15: 消しゴム, a drag over part of the frame line paints it white; 元に戻す brings the line back.</summary>
    <Fact>
    Public Sub Erase_WhiteBoxAndUndo()
        Dim strRoot As String = MakeRunFolder()
        Dim intBefore, intErased, intUndone As Integer
        OnUi(Sub()
                 Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                     intBefore = PixelOf(f, strRoot, 20, 50)
                     Click(f, "cmdErase_Click", f.cmdErase)
                     Mouse(f, "OnMouseDown", 10, 30)
                     Mouse(f, "OnMouseMove", 40, 60)
                     Mouse(f, "OnMouseMove", 60, 80)
                     Mouse(f, "OnMouseUp", 60, 80)
                     intErased = PixelOf(f, strRoot, 20, 50)
                     Click(f, "cmdUndo_Click", f.cmdUndo)
                     intUndone = PixelOf(f, strRoot, 20, 50)
                 End Using
             End Sub)
        Assert.True(intBefore < 128, "the frame line is not there: " & intBefore)
        Assert.True(intErased > 200, "the line was not erased: " & intErased)
        Assert.True(intUndone < 128, "undo did not bring the line back: " & intUndone)
    End Sub

    ''' <summary>012-15: 白色塗つぶし dragged on the empty canvas (no image read) ends nothing; the canvas stays empty.</summary>
    <Fact>
    Public Sub Erase_OnEmptyCanvas_EndsNothing()
        Dim strRoot As String = MakeRunFolder()
        Dim intBitmap As Integer = -1
        OnUi(Sub()
                 PointIni(Global.CaltaLia.basFanPlanning.gIni, strRoot)
                 Using f As New Global.CaltaLia.frmImage2JPG()
                     Dim h As IntPtr = f.Handle
                     Click(f, "cmdErase_Click", f.cmdErase)
                     Mouse(f, "OnMouseDown", 10, 30)
                     Mouse(f, "OnMouseMove", 40, 60)
                     Mouse(f, "OnMouseUp", 40, 60)
                     intBitmap = f.leadMain.Bitmap
                 End Using
             End Sub)
        Assert.Equal(0, intBitmap)
    End Sub

    ''' <summary>
    ''' 012-17: on the re-edit job's image (started as 004 starts it), 実寸 shows the 400-pixel image at 400, ぴったり fits
    ''' it to the view, and the toolbar's zoom mode enlarges it by 20 % on a click.
    ''' </summary>
    <Fact>
    Public Sub Zoom_ActualFitAndClick()
        Dim strRoot As String = MakeRunFolder()
        Dim strDir As String = Path.Combine(strRoot, "Work", "K0012")
        Directory.CreateDirectory(strDir)
        File.Copy(MakeImage(strRoot), Path.Combine(strDir, "図面1.png"))
        File.WriteAllLines(Path.Combine(strRoot, "User", "SUB02.DAT"), {"K0012", "0", "図面1.png", strDir, "", "Edit"})
        Dim strSeen As String = ""
        OnUi(Sub()
                 PointIni(Global.CaltaLia.basFanPlanning.gIni, strRoot)
                 Dim f As Global.CaltaLia.frmImage2JPG = Global.CaltaLia.My.MyProject.Forms.frmImage2JPG
                 Try
                     f.Show()
                     Assert.True(PumpUntil(Function() CStr(f.Tag) = "" AndAlso f.leadMain.Bitmap <> 0), "the re-edit job did not open")
                     Click(f, "ZoomAlign_Click", f.ZoomAlign_0)
                     Dim intActual As Integer = CInt(f.leadMain.DstWidth)
                     Click(f, "ZoomAlign_Click", f.ZoomAlign_1)
                     Dim blnFits As Boolean = CInt(f.leadMain.DstWidth) = f.leadMain.Width OrElse CInt(f.leadMain.DstHeight) = f.leadMain.Height
                     Click(f, "ZoomAlign_Click", f.ZoomAlign_0)
                     CType(f.tlbMain.Items(4), ToolStripButton).PerformClick()
                     Mouse(f, "OnMouseDown", 100, 100)
                     Mouse(f, "OnMouseUp", 100, 100)
                     strSeen = intActual & "|" & blnFits & "|" & CInt(f.leadMain.DstWidth)
                 Finally
                     f.Dispose()
                 End Try
             End Sub)
        Assert.Equal("400|True|480", strSeen)
    End Sub
    ''' <summary>
    ''' 012-13: 傾き補正, 2.0° to the right in frmTilt: frmTiltWork turns the image (the canvas grows to hold the turned
    ''' corners), it is reloaded and the running angle reads 右 2°. The angle box shows its starting 0.1 on the screen (dark
    ''' pixels in the left half of its text box; right-aligned, Mono's up/down box draws the number out of sight).
    ''' </summary>
    <Fact>
    Public Sub Tilt_TurnsTheImageAndShowsTheAngle()
        Dim strRoot As String = MakeRunFolder()
        Dim strSeen As String = ""
        Dim intDark As Integer = 0
        OnUi(Sub()
                 Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                     Dim tmr As New Timer With {.Interval = 300}
                     Dim dtShown As Date = Date.MaxValue
                     AddHandler tmr.Tick, Sub()
                                              Dim dlg As Global.CaltaLia.frmTilt = Global.CaltaLia.My.MyProject.Forms.frmTilt
                                              If Not dlg.Visible Then Exit Sub
                                              If dtShown = Date.MaxValue Then dtShown = Now
                                              If Now < dtShown.AddSeconds(1.5) Then Exit Sub
                                              tmr.Stop()
                                              Dim txt As TextBox = FindAll(dlg.TiltUpDown).OfType(Of TextBox)().First()
                                              Dim rect As Rectangle = txt.RectangleToScreen(txt.ClientRectangle)
                                              Dim strShot As String = Path.Combine(strRoot, "Tmp", "tilt.png")
                                              Using pShot As Process = Process.Start("import", "-window root """ & strShot & """")
                                                  pShot.WaitForExit()
                                              End Using
                                              Using bShot As New Bitmap(strShot)
                                                  For x As Integer = rect.Left To rect.Left + rect.Width \ 2
                                                      For y As Integer = rect.Top To rect.Bottom - 1
                                                          If bShot.GetPixel(x, y).R < 100 Then intDark += 1
                                                      Next
                                                  Next
                                              End Using
                                              dlg.optRotate_1.Checked = True
                                              dlg.TiltUpDown.Value = 2
                                              dlg.OK_Button.PerformClick()
                                          End Sub
                     tmr.Start()
                     Click(f, "cmdTilt_Click", f.cmdTilt)
                     tmr.Dispose()
                     strSeen = f.lblTilt.Text & "|" & (f.leadMain.BitmapWidth > 400 AndAlso f.leadMain.BitmapHeight > 300)
                 End Using
             End Sub)
        Assert.Equal("右 2°補正済み|True", strSeen)
        Assert.True(intDark > 10, "the angle box shows no number")
    End Sub
    ''' <summary>012-13: 傾き補正 to the left (2.0° left gives 358°, here 330°): the turned 200×100 drawing fills its canvas, its corner near (190,90) lands at (209,83).</summary>
    <Fact>
    Public Sub Tilt_LeftTurnLandsInsideTheCanvas()
        Dim strRoot As String = MakeRunFolder()
        Dim strOrg As String = Path.Combine(strRoot, "Tmp", "tilt_org.png")
        Using bmp As New Bitmap(200, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Black)
            End Using
            bmp.Save(strOrg, Imaging.ImageFormat.Png)
        End Using
        Dim intRed As Integer = -1
        OnUi(Sub()
                 Using f As New Global.CaltaLia.frmTiltWork()
                     f.mstrFileNameOrg = strOrg
                     f.msngTilt = 330D
                     Click(f, "frmTiltWork_Load", f)
                     Click(f, "cmdSyori_Click", f.cmdSyori)
                     intRed = DirectCast(f.picTilt.Image, Bitmap).GetPixel(209, 83).R
                 End Using
             End Sub)
        Assert.True(intRed < 100, "the turned drawing is shifted out of its canvas (red " & intRed & ")")
    End Sub
    ''' <summary>
    ''' 012-2: 読込ﾌｧｲﾙの種類変更, cancelled, keeps the mode and the image; with 画像ファイル chosen it asks for the file
    ''' again and loads the one picked in the file dialog (a 200×100 drawing).
    ''' </summary>
    <Fact>
    Public Sub ModeChange_CancelKeepsAndChoiceReloads()
        Dim strRoot As String = MakeRunFolder()
        Dim strOther As String = Path.Combine(strRoot, "other.png")
        Using bmp As New Bitmap(200, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
            End Using
            bmp.Save(strOther, Imaging.ImageFormat.Png)
        End Using
        Dim strSeen As String = ""
        OnUi(Sub()
                 Using f As Global.CaltaLia.frmImage2JPG = LoadForm(strRoot)
                     Dim intRound As Integer = 0
                     Dim tmr As New Timer With {.Interval = 300}
                     AddHandler tmr.Tick, Sub()
                                              For Each w As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                  If w Is f OrElse Not w.Visible Then Continue For
                                                  If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                                                      Dim dlg As Global.CaltaLia.frmModeDialog = DirectCast(w, Global.CaltaLia.frmModeDialog)
                                                      intRound += 1
                                                      If intRound = 1 Then
                                                          dlg.CancelButton_Renamed.PerformClick()
                                                      Else
                                                          dlg.optMode_0.Checked = True
                                                          dlg.OKButton.PerformClick()
                                                      End If
                                                  Else
                                                      Dim cbo As ComboBox = FindAll(w).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                      If cbo IsNot Nothing Then
                                                          cbo.Text = strOther
                                                          FindAll(w).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                                      End If
                                                  End If
                                                  Exit For
                                              Next
                                          End Sub
                     tmr.Start()
                     Click(f, "cmdMode_Click", f.cmdMode)
                     strSeen = Global.CaltaLia.basImageTool.gintMode & "|" & f.leadMain.BitmapWidth & "|"
                     Click(f, "cmdMode_Click", f.cmdMode)
                     tmr.Dispose()
                     strSeen &= Global.CaltaLia.basImageTool.gintMode & "|" & f.leadMain.BitmapWidth & "x" & f.leadMain.BitmapHeight
                 End Using
             End Sub)
        Assert.Equal("1|400|1|200x100", strSeen)
    End Sub

    ''' <summary>
    ''' Answers the dialogs the tool opens while the test runs: every 300 ms the newest shown form other than the tool goes
    ''' to the answer, which acts through BeginInvoke (so a message box the click opens is answered in turn) and says True.
    ''' </summary>
    Private Shared Function Answer(ByVal f As Form, ByVal answerOf As Func(Of Form, Boolean)) As Timer
        Dim objLast As Form = Nothing
        Dim objSeen As Form = Nothing, dtSeen As Date
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim w As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x IsNot f AndAlso x.Visible AndAlso Not x.IsDisposed)
                                 If w Is Nothing OrElse w Is objLast Then Exit Sub
                                 If w IsNot objSeen Then objSeen = w : dtSeen = Now
                                 ' Answered once activated (the dialogs set up their controls in Activated), or after 5 s without.
                                 If Form.ActiveForm IsNot w AndAlso Now < dtSeen.AddSeconds(5) Then Exit Sub
                                 If answerOf(w) Then objLast = w
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>The text of a message box (Mono's MessageBoxForm), or Nothing for another form.</summary>
    Private Shared Function MsgText(ByVal w As Form) As String
        Dim fld As Reflection.FieldInfo = w.GetType().GetField("msgbox_text", mcFlags)
        If fld Is Nothing Then Return Nothing
        Return CStr(fld.GetValue(w))
    End Function

    ''' <summary>Presses the button later, on the form's own message loop.</summary>
    Private Shared Sub Press(ByVal w As Form, ByVal btn As Button)
        w.BeginInvoke(New Action(Sub() btn.PerformClick()))
    End Sub

    ''' <summary>Presses the button whose text (without &amp;) is one of the names.</summary>
    Private Shared Sub Press(ByVal w As Form, ByVal ParamArray strNames() As String)
        Press(w, FindAll(w).OfType(Of Button)().First(Function(b) strNames.Contains(b.Text.Replace("&", ""))))
    End Sub

    ''' <summary>Picks the file in Mono's file dialog (the form with the editable name box); False for another form.</summary>
    Private Shared Function PickFile(ByVal w As Form, ByVal strFile As String) As Boolean
        Dim cbo As ComboBox = FindAll(w).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        If cbo Is Nothing Then Return False
        cbo.Text = strFile
        Press(w, "Open")
        Return True
    End Function

    ''' <summary>
    ''' Starts the tool as 004 starts it, on the job lines in SUB02.DAT (KanriNo, drawing 0, plan file, folder, "", mode):
    ''' Activated takes the job and the answer meets its dialogs; then, with blnOK, 決定 (cmdOK) as the user ends.
    ''' Returns SUB02.DAT's lines afterwards.
    ''' </summary>
    Private Shared Function RunJob(ByVal strRoot As String, ByVal strJob() As String, ByVal answerOf As Func(Of Form, Boolean), ByVal blnOK As Boolean) As String()
        Dim strSub02 As String = Path.Combine(strRoot, "User", "SUB02.DAT")
        File.WriteAllLines(strSub02, strJob)
        OnUi(Sub()
                 PointIni(Global.CaltaLia.basFanPlanning.gIni, strRoot)
                 ' The file dialogs open in the user's image folder (else Mono falls back to a remembered, maybe missing, folder).
                 Global.CaltaLia.basFanPlanning.gIni.strImageFolder = strRoot
                 Dim f As Global.CaltaLia.frmImage2JPG = Global.CaltaLia.My.MyProject.Forms.frmImage2JPG
                 Dim tmr As Timer = Answer(f, answerOf)
                 Try
                     f.Show()
                     Assert.True(PumpUntil(Function() CStr(f.Tag) = "", 90), "the job was not taken")
                     If blnOK Then Click(f, "cmdOK_Click", f.cmdOK)
                 Finally
                     tmr.Dispose()
                     f.Dispose()
                 End Try
             End Sub)
        Return File.ReadAllLines(strSub02).Select(Function(s) s.Trim()).ToArray()
    End Function

    ''' <summary>A new job as 004 writes it for drawing 0 of K0012 (its folder made).</summary>
    Private Shared Function NewJob(ByVal strRoot As String) As String()
        Dim strDir As String = Path.Combine(strRoot, "Work", "K0012")
        Directory.CreateDirectory(strDir)
        Return {"K0012", "0", "図面1.jpg", strDir, "", "New"}
    End Function

    ''' <summary>How many pixels of the JPEG are dark (drawn lines on white).</summary>
    Private Shared Function DarkPixels(ByVal strFile As String) As Integer
        Dim intDark As Integer = 0
        Using bmp As New Bitmap(New MemoryStream(File.ReadAllBytes(strFile)))
            For y As Integer = 0 To bmp.Height - 1 Step 2
                For x As Integer = 0 To bmp.Width - 1 Step 2
                    If bmp.GetPixel(x, y).R < 100 Then intDark += 1
                Next
            Next
        End Using
        Return intDark
    End Function

    ''' <summary>
    ''' 012-7: DXF mode (5th option), a DXF of four LINEs picked, DXF変換モード confirmed: the lines are drawn black on a white
    ''' page and 決定 writes &lt;body&gt;_DXF1.JPG and the reply naming it.
    ''' </summary>
    <Fact>
    Public Sub DxfImport_DrawsTheLinesAndReplies()
        Dim strRoot As String = MakeRunFolder()
        Dim strDxf As String = Path.Combine(strRoot, "plan.dxf")
        Dim lst As New List(Of String) From {"0", "SECTION", "2", "ENTITIES"}
        For Each a As Integer() In New Integer()() {New Integer() {0, 0, 1000, 0}, New Integer() {1000, 0, 1000, 600}, New Integer() {1000, 600, 0, 600}, New Integer() {0, 600, 0, 0}}
            lst.AddRange({"0", "LINE", "8", "0", "10", CStr(a(0)), "20", CStr(a(1)), "11", CStr(a(2)), "21", CStr(a(3))})
        Next
        lst.AddRange({"0", "ENDSEC", "0", "EOF"})
        File.WriteAllLines(strDxf, lst)
        Dim blnDxfDialog As Boolean
        Dim strReply() As String = RunJob(strRoot, NewJob(strRoot),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                    DirectCast(w, Global.CaltaLia.frmModeDialog).optMode_4.Checked = True
                    Press(w, DirectCast(w, Global.CaltaLia.frmModeDialog).OKButton)
                    Return True
                ElseIf TypeOf w Is Global.CaltaLia.frmDXF Then
                    blnDxfDialog = True
                    Press(w, DirectCast(w, Global.CaltaLia.frmDXF).OKButton)
                    Return True
                End If
                Return PickFile(w, strDxf)
            End Function, True)
        Assert.True(blnDxfDialog, "DXF変換モード was not asked")
        Assert.Equal("plan_DXF1.JPG", strReply(4))
        Dim strOut As String = Path.Combine(strRoot, "Work", "K0012", "plan_DXF1.JPG")
        Assert.True(File.Exists(strOut), "no JPG written")
        Assert.True(DarkPixels(strOut) > 100, "the DXF lines were not drawn")
    End Sub

    ''' <summary>
    ''' 012-6: TWAIN mode (4th option) with no scanner: the tool says no TWAIN device is ready and keeps no image, so 決定
    ''' refuses (画像が読みこまれていません) and writes no reply.
    ''' </summary>
    <Fact>
    Public Sub Twain_NoDeviceSaysSoAndKeepsNoImage()
        Dim strRoot As String = MakeRunFolder()
        Dim lstSeen As New List(Of String)
        Dim strReply() As String = RunJob(strRoot, NewJob(strRoot),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                    DirectCast(w, Global.CaltaLia.frmModeDialog).optMode_3.Checked = True
                    Press(w, DirectCast(w, Global.CaltaLia.frmModeDialog).OKButton)
                    Return True
                ElseIf MsgText(w) IsNot Nothing Then
                    lstSeen.Add(MsgText(w))
                    Press(w, "OK")
                    Return True
                End If
                Return False
            End Function, True)
        Assert.Equal({"TWAIN ﾃﾞﾊﾞｲｽが準備されていません。", "画像が読みこまれていません。"}, lstSeen.ToArray())
        Assert.Equal("", strReply(4))
    End Sub

    ''' <summary>012-5: 画面指定 (3rd option) opens the window list; cancelling it goes back to the choice of the import method.</summary>
    <Fact>
    Public Sub WindowList_CancelGoesBackToTheModeChoice()
        Dim strRoot As String = MakeRunFolder()
        Dim lstSeen As New List(Of String)
        RunJob(strRoot, NewJob(strRoot),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                    Dim dlg As Global.CaltaLia.frmModeDialog = DirectCast(w, Global.CaltaLia.frmModeDialog)
                    lstSeen.Add(w.GetType().Name)
                    If lstSeen.Count = 1 Then
                        dlg.optMode_2.Checked = True
                        Press(w, dlg.OKButton)
                    Else
                        Press(w, dlg.CancelButton_Renamed)
                    End If
                    Return True
                ElseIf TypeOf w Is Global.CaltaLia.frmScrrenList Then
                    lstSeen.Add(w.GetType().Name)
                    Press(w, DirectCast(w, Global.CaltaLia.frmScrrenList).cmdCancel)
                    Return True
                End If
                Return False
            End Function, False)
        Assert.Equal({"frmModeDialog", "frmScrrenList", "frmModeDialog"}, lstSeen.ToArray())
    End Sub

    ''' <summary>
    ''' 012-8/012-9: 図面の合成 (6th option): in 合成図面読込 OK with drawing 2 missing is refused (合成用図面２…); with both
    ''' drawings (400×300 and 200×100), equal scales and side by side, 合成完了 merges them into one CMP*.jpg that is loaded
    ''' (and deleted) and 決定 hands it back as &lt;CMP…&gt;1.JPG.
    ''' </summary>
    <Fact>
    Public Sub Compose_MissingDrawingRefusedThenBothMerged()
        Dim strRoot As String = MakeRunFolder()
        Dim strImage1 As String = MakeImage(strRoot)
        Dim strImage2 As String = Path.Combine(strRoot, "other.png")
        Using bmp As New Bitmap(200, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Black)
            End Using
            bmp.Save(strImage2, Imaging.ImageFormat.Png)
        End Using
        Dim intStep As Integer = 0
        Dim lstSeen As New List(Of String)
        Dim strReply() As String = RunJob(strRoot, NewJob(strRoot),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                    DirectCast(w, Global.CaltaLia.frmModeDialog).optMode_5.Checked = True
                    Press(w, DirectCast(w, Global.CaltaLia.frmModeDialog).OKButton)
                ElseIf TypeOf w Is Global.CaltaLia.DiaSelect Then
                    Dim dlg As Global.CaltaLia.DiaSelect = DirectCast(w, Global.CaltaLia.DiaSelect)
                    intStep += 1
                    Select Case intStep
                        Case 1 : Press(w, dlg.cmdFileOpen_0)
                        Case 2 : Press(w, dlg.OK_Button)
                        Case 3 : Press(w, dlg.cmdFileOpen_1)
                        Case Else
                            dlg.optRatio_0.Checked = True
                            dlg.optLocate_0.Checked = True
                            Press(w, dlg.OK_Button)
                    End Select
                ElseIf TypeOf w Is Global.CaltaLia.frmComp Then
                    If intStep < 4 Then Return False
                    Press(w, DirectCast(w, Global.CaltaLia.frmComp).cmdFinish)
                ElseIf MsgText(w) IsNot Nothing Then
                    lstSeen.Add(MsgText(w).Split(ChrW(10))(0).Trim())
                    Press(w, "OK", "Yes")
                Else
                    Return PickFile(w, If(intStep = 1, strImage1, strImage2))
                End If
                Return True
            End Function, True)
        Assert.Equal({"合成用図面２が正常に読み込まれていません｡", "以下の条件で 図面を合成します｡"}, lstSeen.ToArray())
        Assert.Matches("^CMP\d{12}1\.JPG$", strReply(4))
        Assert.Empty(Directory.GetFiles(Path.Combine(strRoot, "Work"), "CMP*.jpg"))
        Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Path.Combine(strRoot, "Work", "K0012", strReply(4)))))
            Assert.True(img.Width >= 600 AndAlso img.Height >= 300, "not both drawings side by side: " & img.Width & "x" & img.Height)
        End Using
    End Sub

    ''' <summary>
    ''' 012-8/012-9 with 縮尺調整する: in 縮尺設定 each drawing's area is marked with a rubber band and given its real size (drawing 1
    ''' at scale 1.00, drawing 2 at 2.00); 合成完了 enlarges drawing 2 twice before merging, so its black 200×100 block lands
    ''' 400 pixels wide in the composed drawing.
    ''' </summary>
    <Fact>
    Public Sub Compose_DifferentScalesEnlargeTheSmallerDrawing()
        Dim strRoot As String = MakeRunFolder()
        Dim strImage1 As String = MakeImage(strRoot)
        Dim strImage2 As String = Path.Combine(strRoot, "other.png")
        Using bmp As New Bitmap(200, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Black)
            End Using
            bmp.Save(strImage2, Imaging.ImageFormat.Png)
        End Using
        Dim intStep As Integer = 0
        Dim strScales As String = ""
        Dim strReply() As String = RunJob(strRoot, NewJob(strRoot),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                    DirectCast(w, Global.CaltaLia.frmModeDialog).optMode_5.Checked = True
                    Press(w, DirectCast(w, Global.CaltaLia.frmModeDialog).OKButton)
                ElseIf TypeOf w Is Global.CaltaLia.DiaSelect Then
                    Dim dlg As Global.CaltaLia.DiaSelect = DirectCast(w, Global.CaltaLia.DiaSelect)
                    intStep += 1
                    Select Case intStep
                        Case 1 : Press(w, dlg.cmdFileOpen_0)
                        Case 2 : Press(w, dlg.cmdFileOpen_1)
                        Case Else : Press(w, dlg.OK_Button)
                    End Select
                ElseIf TypeOf w Is Global.CaltaLia.diaBeem Then
                    Dim dlg As Global.CaltaLia.diaBeem = DirectCast(w, Global.CaltaLia.diaBeem)
                    If CStr(dlg.Tag) <> "" OrElse dlg.leadMain_0.Bitmap = 0 Then Return False
                    w.BeginInvoke(New Action(Sub()
                                                 For i As Integer = 0 To 1
                                                     dlg.TabControl.SelectedIndex = i
                                                     Dim n As Integer = i
                                                     Dim c As Func(Of String, Control) = Function(strName) dlg.Controls.Find(strName & n, True)(0)
                                                     For Each a As Object() In {New Object() {"OnMouseDown", 10}, New Object() {"OnMouseMove", 60}, New Object() {"OnMouseMove", 110}, New Object() {"OnMouseUp", 110}}
                                                         c("leadMain_").GetType().GetMethod(CStr(a(0)), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(c("leadMain_"), New Object() {New MouseEventArgs(MouseButtons.Left, 1, CInt(a(1)), CInt(a(1)) \ 2, 0)})
                                                     Next
                                                     ' Real size = marked size × (i + 1), so the scale comes out as i + 1.
                                                     c("txtRealWidth_").Text = CStr(CInt(c("txtSelectWidth_").Text) * (i + 1))
                                                     c("txtRealHeight_").Text = CStr(CInt(c("txtSelectHeight_").Text) * (i + 1))
                                                     DirectCast(c("cmdCalculate_"), Button).PerformClick()
                                                     strScales &= c("txtScaleFactor_").Text & "|"
                                                 Next
                                                 dlg.OK_Button.PerformClick()
                                             End Sub))
                ElseIf TypeOf w Is Global.CaltaLia.frmComp Then
                    If strScales.Length = 0 Then Return False
                    Press(w, DirectCast(w, Global.CaltaLia.frmComp).cmdFinish)
                ElseIf MsgText(w) IsNot Nothing Then
                    Press(w, "OK", "Yes")
                Else
                    Return PickFile(w, If(intStep = 1, strImage1, strImage2))
                End If
                Return True
            End Function, True)
        Assert.Equal("1.00|2.00|", strScales)
        Assert.Matches("^CMP\d{12}1\.JPG$", strReply(4))
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "aaa.jpg")), "the resampled drawing 2 was left in Work")
        ' The longest dark run across row 100 is drawing 2's block: 400 pixels wide after the enlargement (200 at equal scales).
        Dim intRun, intLongest As Integer
        Using bmp As New Bitmap(New MemoryStream(File.ReadAllBytes(Path.Combine(strRoot, "Work", "K0012", strReply(4)))))
            For x As Integer = 0 To bmp.Width - 1
                intRun = If(bmp.GetPixel(x, 100).R < 100, intRun + 1, 0)
                intLongest = Math.Max(intLongest, intRun)
            Next
        End Using
        Assert.InRange(intLongest, 392, 408)
    End Sub

    ''' <summary>
    ''' 012-4 with no picture on the clipboard (text only; Mono's clipboard hands over no picture at all): after the copy
    ''' instructions the tool says クリップボードに画像データがありません。 and asks for the import method again.
    ''' </summary>
    <Fact>
    Public Sub Clipboard_NoPictureSaysSoAndAsksAgain()
        Dim strRoot As String = MakeRunFolder()
        Dim lstSeen As New List(Of String)
        RunJob(strRoot, NewJob(strRoot),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialog Then
                    Dim dlg As Global.CaltaLia.frmModeDialog = DirectCast(w, Global.CaltaLia.frmModeDialog)
                    lstSeen.Add(w.GetType().Name)
                    If lstSeen.Count = 1 Then
                        Clipboard.SetText("no picture")
                        dlg.optMode_1.Checked = True
                        Press(w, dlg.OKButton)
                    Else
                        Press(w, dlg.CancelButton_Renamed)
                    End If
                ElseIf MsgText(w) IsNot Nothing Then
                    lstSeen.Add(MsgText(w).Split(ChrW(10))(0).Trim())
                    Press(w, "OK")
                Else
                    Return False
                End If
                Return True
            End Function, False)
        Assert.Equal({"frmModeDialog", "他のｱﾌﾟﾘｹｰｼｮﾝの画像をｸﾘｯﾌﾟﾎﾞｰﾄﾞにｺﾋﾟｰして下さい。", "クリップボードに画像データがありません。", "frmModeDialog"}, lstSeen.ToArray())
    End Sub

    ''' <summary>
    ''' 012-10: the revision job ("Rev" with the plan's 8 scale values, as 004 writes it): 画像ファイル in the Rev mode dialog,
    ''' the new drawing picked and kept in 差替え図面の編集 (saved as other_REV.JPG), its scale refused while blank and then
    ''' given (0.25 where the plan's is 0.5), 位置決定: 決定 writes other_REV1.JPG at the plan's scale (200 px wide → 100) and
    ''' the 23-line reply (the 8 values echoed, then the new drawing's).
    ''' </summary>
    <Fact>
    Public Sub Revision_ReplacesTheDrawingAndReplies23Lines()
        Dim strRoot As String = MakeRunFolder()
        Dim strDir As String = Path.Combine(strRoot, "Work", "K0012")
        Directory.CreateDirectory(strDir)
        File.Copy(MakeImage(strRoot), Path.Combine(strDir, "図面1.png"))
        Dim strImage2 As String = Path.Combine(strRoot, "other.png")
        Using bmp As New Bitmap(200, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
            End Using
            bmp.Save(strImage2, Imaging.ImageFormat.Png)
        End Using
        Dim strValues() As String = {"0.5", "10", "20", "400", "300", "200", "150", "1"}
        Dim intBeem As Integer = 0
        Dim lstSeen As New List(Of String)
        Dim strReply() As String = RunJob(strRoot, {"K0012", "0", "図面1.png", strDir, "", "Rev"}.Concat(strValues).ToArray(),
            Function(w)
                If TypeOf w Is Global.CaltaLia.frmModeDialogRev Then
                    DirectCast(w, Global.CaltaLia.frmModeDialogRev).optMode_0.Checked = True
                    Press(w, DirectCast(w, Global.CaltaLia.frmModeDialogRev).OKButton)
                ElseIf TypeOf w Is Global.CaltaLia.frmImage2Rev Then
                    Dim dlg As Global.CaltaLia.frmImage2Rev = DirectCast(w, Global.CaltaLia.frmImage2Rev)
                    If dlg.leadMain.Bitmap = 0 Then Return False
                    Press(w, dlg.cmdOK)
                ElseIf TypeOf w Is Global.CaltaLia.DiaBeemRev Then
                    Dim dlg As Global.CaltaLia.DiaBeemRev = DirectCast(w, Global.CaltaLia.DiaBeemRev)
                    intBeem += 1
                    If intBeem = 1 Then
                        dlg.txtScaleFactor_1.Text = ""
                        Press(w, dlg.OK_Button)
                    Else
                        ' The new drawing's area: a rubber band on its tab, then its real width and scale.
                        dlg.TabControl.SelectedIndex = 1
                        w.BeginInvoke(New Action(Sub()
                                                     For Each a As Object() In {New Object() {"OnMouseDown", 10}, New Object() {"OnMouseMove", 60}, New Object() {"OnMouseMove", 110}, New Object() {"OnMouseUp", 110}}
                                                         dlg.leadMain_1.GetType().GetMethod(CStr(a(0)), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(dlg.leadMain_1, New Object() {New MouseEventArgs(MouseButtons.Left, 1, CInt(a(1)), CInt(a(1)) \ 2, 0)})
                                                     Next
                                                     dlg.txtRealWidth_1.Text = "1000"
                                                     dlg.txtScaleFactor_1.Text = "0.25"
                                                     dlg.OK_Button.PerformClick()
                                                 End Sub))
                    End If
                ElseIf TypeOf w Is Global.CaltaLia.frmCompRev Then
                    If intBeem < 2 Then Return False
                    Press(w, DirectCast(w, Global.CaltaLia.frmCompRev).cmdFinish)
                ElseIf MsgText(w) IsNot Nothing Then
                    lstSeen.Add(MsgText(w))
                    Press(w, "OK")
                Else
                    Return PickFile(w, strImage2)
                End If
                Return True
            End Function, True)
        Assert.Equal({"差替え図面の縮尺が設定されていません。"}, lstSeen.ToArray())
        Assert.Equal(23, strReply.Length)
        Assert.Equal({"other_REV1.JPG", "Rev"}, strReply.Skip(4).Take(2).ToArray())
        Assert.Equal(strValues, strReply.Skip(6).Take(8).ToArray())
        Assert.Equal("0.25", strReply(14))
        Assert.True(CInt(strReply(17)) > 0, "the new drawing's area was not handed back: " & strReply(17))
        Assert.Equal("1000", strReply(19))
        Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Path.Combine(strDir, "other_REV1.JPG"))))
            Assert.Equal(100, img.Width)
        End Using
    End Sub

End Class
