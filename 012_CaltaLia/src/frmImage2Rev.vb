' A modal form for correcting a drawing image before it is used: it loads the file named in
' mstrTargetFileName into the leadMain imaging control and lets the user zoom, crop to a marked
' region, paint out rectangles in white, rotate, tilt-correct, adjust contrast, grayscale or
' invert it. A baseline copy saved at load time in the work folder backs the "return to initial
' state" button, and a single snapshot taken before each erase backs Undo. Mouse handlers share
' StartX/StartY/EndX/EndY and the mode fields, so mintCurrentMode, mintEraseMode and the control's
' RgnMarkingMode together decide what a click does. The caller reads mintSyoriSw and mstrOutName
' after the form closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
#Region "図面イメージ画像処理･補正画面"
Public Class frmImage2Rev
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Result code read by the caller: 0 after Cancel, 1 after OK once the corrected image is
    ''' written to mstrOutName, and 2 after the mode button. Both 0 and 2 close with
    ''' DialogResult.Cancel, so only this field tells them apart.
    ''' </summary>
    Public mintSyoriSw As Short = 0
    Public mstrTargetFileName As String = ""
    Public mstrOutName As String = ""
    Private Const mintWidth As Short = 10200
    Private Const mintHeight As Short = 7800
    ''' <summary>
    ''' Holds only a file name until the first Activated pass prefixes the work folder. From then on
    ''' it is the path of the baseline copy that FileDisp writes and cmdPre reloads.
    ''' </summary>
    Private mstrStartName As String = "VupTmp1.jpg"
    ''' <summary>
    ''' Also prefixed with the work folder on first activation. It holds a single snapshot taken
    ''' just before each erase rectangle is painted, so Undo goes back one step only.
    ''' </summary>
    Private mstrUndoName As String = "UndoErase.jpg"
    Private mstrKanriNo As String
    Private mstrMode As String
    ''' <summary>
    ''' Running total of contrast steps, moved by plus or minus mintStep on each contrast click.
    ''' </summary>
    Private mintContrast As Short
    Private Const mintStep As Short = 10
    ''' <summary>
    ''' Advanced 0, 1, 2, 0 on each erase-mode mouse down. Every case in the move and up handlers
    ''' draws the same rectangle, so the value does not change the result.
    ''' </summary>
    Dim DrawObject As Short
    ''' <summary>
    ''' Start of the current drag. Erase mode uses it as the fixed corner of the rectangle, and
    ''' floater dragging resets it after each move so the shifts stay relative.
    ''' </summary>
    Dim StartX As Single
    Dim StartY As Single
    ''' <summary>
    ''' The last pointer position seen in erase mode. MouseMove keeps the old value as the previous
    ''' corner before it overwrites this one.
    ''' </summary>
    Dim EndX As Single
    Dim EndY As Single
    Dim mintEraseMode As Short
    ''' <summary>
    ''' Filled in Load with the two fit buttons so they can also be reached by index.
    ''' </summary>
    Dim ZoomAlign(1) As System.Windows.Forms.Button
    Dim cmdContrast(1) As System.Windows.Forms.Button
    '図面補正用
    Private msngScale2 As Single
    ''' <summary>
    ''' Destination rectangle computed by a click zoom in MouseUp. The same values are passed to
    ''' both SetDstRect and SetDstClipRect.
    ''' </summary>
    Private mlngLeft2, mlngTop2 As Integer
    Private mlngWidth2, mlngHeight2 As Integer
    Private mlngRealWidth2, mlngRealHeight2 As Integer
    ''' <summary>
    ''' Set in MouseUp and MouseWheel to the c2bX value for the pointer, then overwritten by the
    ''' offset that keeps that point under the pointer after zooming.
    ''' </summary>
    Private mlngPosX, mlngPosY As Integer
    ''' <summary>
    ''' Counts tilt corrections since the last load or reset. Above 5 the user is told to reset and
    ''' apply one combined angle instead.
    ''' </summary>
    Private mintTiltCnt As Integer = 0 '傾き補正回数
    ''' <summary>
    ''' Counter-clockwise-normalised sum of the applied tilt angles, kept in 0 to 360 for the
    ''' lblTilt text.
    ''' </summary>
    Private mdecRotate As Decimal = 0D '角度累積
    ''' <summary>
    ''' Writes the current image as a JPEG named after the source file with "_REV.JPG" in the work
    ''' folder, then closes with OK. The form stays open if no image is loaded or the user aborts
    ''' after a save error.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim strSaveName As String = "", strSaveName2 As String
        Dim TargetFolder As String = "", TargetPath As String = ""
        Dim TargetFileName As String = "", TargetFilePath As String = "", TargetFullPath As String = ""
        Dim intColorDepth As Short, intQuality As Short

        If leadMain.Bitmap = 0 Then
            MsgBox("画像が読みこまれていません。")
            Exit Sub
        End If

        TargetFolder = gIni.strWorkFolder
        TargetFilePath = Trim(txtFileName.Text)
        TargetPath = GetFilePath(Trim(txtFileName.Text))
        TargetFileName = GetFileName(TargetFilePath)
        ' Drops the last four characters as the extension. For "plan.jpeg" that leaves "plan.", so
        ' the check below drops five instead and yields "plan", which becomes "plan_REV.JPG".
        strSaveName = VB.Left(TargetFileName, Len(TargetFileName) - 4)
        If VB.Right(strSaveName, 1) = "." Then
            strSaveName = VB.Left(TargetFileName, Len(TargetFileName) - 5)
        End If
        strSaveName = strSaveName & "_REV.JPG"
        ' Adds a separator only when the configured work folder does not already end with one.
        If VB.Right(TargetFolder, 1) = "\" Then
            TargetFullPath = TargetFolder & strSaveName
        Else
            TargetFullPath = TargetFolder & "\" & strSaveName
        End If
        ' SaveJpeg also reloads the saved file through FileDisp, so the saved output becomes the
        ' displayed image before the form closes.
        If SaveJpeg(TargetFullPath, 24, 2) = False Then
            Exit Sub
        End If
        mstrOutName = TargetFullPath
        mintSyoriSw = 1
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mintSyoriSw = 0
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMode.Click
        mintSyoriSw = 2
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs its body once per showing, because Load sets Tag to "Initialize" and this handler
    ''' clears it at the end. The guard also stops the work-folder prefix from being added to
    ''' mstrStartName and mstrUndoName a second time.
    ''' </summary>
    Private Sub frmImage2Rev_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Dim strname As String
        If Tag <> "Initialize" Then Exit Sub
        With txtFileName
            .ReadOnly = True
        End With
        gstrLeadCary = "frmImage2Rev"
        mstrStartName = gIni.strWorkFolder & "\" & mstrStartName
        ' Removes leftover baseline, zoom and undo files from an earlier session, so cmdPre and
        ' Undo never pick up stale images.
        If My.Computer.FileSystem.FileExists(mstrStartName) Then My.Computer.FileSystem.DeleteFile(mstrStartName)
        strname = gIni.strWorkFolder & "\" & "ZoomDown.jpg"
        If My.Computer.FileSystem.FileExists(strname) Then My.Computer.FileSystem.DeleteFile(strname)
        mstrUndoName = gIni.strWorkFolder & "\" & mstrUndoName
        If My.Computer.FileSystem.FileExists(mstrUndoName) Then My.Computer.FileSystem.DeleteFile(mstrUndoName)

        ' No erase has happened yet, so there is no undo snapshot to restore.
        cmdUndo.Enabled = False
        txtFileName.Text = mstrTargetFileName
        txtFileName.SelectionStart = Len(txtFileName.Text)
        ' Loads mstrTargetFileName, which must be set before the form is shown, because an empty
        ' or missing path leaves the control with no bitmap.
        FileDisp()
        If gIni.WinState_01 = FormWindowState.Maximized Then
            WindowState = gIni.WinState_01
        End If
        Tag = ""
    End Sub
    ''' <summary>
    ''' Deletes the baseline and undo temporaries on every close path, including OK, Cancel, the
    ''' mode button and the window close box. The Cancel flag is read and written back unchanged, so
    ''' closing is never blocked.
    ''' </summary>
    Private Sub frmImage2Rev_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        If My.Computer.FileSystem.FileExists(mstrStartName) Then My.Computer.FileSystem.DeleteFile(mstrStartName)
        If My.Computer.FileSystem.FileExists(mstrUndoName) Then My.Computer.FileSystem.DeleteFile(mstrUndoName)
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub frmImage2Rev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Marks the form for one-time setup in the first Activated event. Controls are ready by
        ' then, and the baseline file paths are built there.
        Tag = "Initialize"
        ZoomAlign(0) = ZoomAlign_0
        ZoomAlign(1) = ZoomAlign_1

        cmdContrast(0) = cmdContrast_0
        cmdContrast(1) = cmdContrast_1
        cmdFileOpen.Visible = False
    End Sub
    ''' <summary>
    ''' Loads the file named in txtFileName into leadMain and saves a copy of it as the baseline. It
    ''' then fits the view to the bitmap's own size and clears the tilt history. An empty or missing
    ''' path clears the bitmap instead, and every later button checks for that.
    ''' </summary>
    Private Sub FileDisp()
        Dim intColorDepth As Short = 24
        Dim intQuality As Short = 2
        If Trim(txtFileName.Text) = "" Then
            leadMain.Bitmap = 0
            Exit Sub
        ElseIf My.Computer.FileSystem.FileExists(Trim(txtFileName.Text)) = False Then
            leadMain.Bitmap = 0
            Exit Sub
        End If
        leadMain.PaintWhileLoad = True
        Dim unlock_code As Short
        Dim certificate_code As Short
        unlock_code = 2
        certificate_code = 1
        leadMain.UnlockSupport((unlock_code), "YOUR_LEAD_UNLOCK_KEY")
        leadMain.UnlockSupport((certificate_code), "YOUR_LEAD_CERTIFICATE_KEY")

        leadMain.Load(Trim(txtFileName.Text), 24, 1, 1)
        leadMain.GetFileInfo(txtFileName.Text, 0)
        ' Files whose reported format code is 10 are loaded a second time with ProgressivePasses
        ' set to -1, then the setting is reset to 0 so later loads are unaffected.
        If leadMain.InfoFormat = 10 Then
            leadMain.ProgressivePasses = -1
            leadMain.Load(Trim(txtFileName.Text), 0, 0, 1)
            leadMain.ProgressivePasses = 0
        End If
        leadMain.PaintWhileLoad = False
        leadMain.DstTop = 0
        leadMain.DstLeft = 0
        leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
        ' Forces 150 dpi before saving. SaveJpeg and cmdTilt set the same value, so every image
        ' this form writes carries that resolution.
        leadMain.BitmapXRes = 150
        leadMain.BitmapYRes = 150
        ' A failed baseline save is ignored here. The image stays usable, but cmdPre would then
        ' reload whatever file is at that path, if any.
        On Error Resume Next
        leadMain.Save(mstrStartName, 10, intColorDepth, intQuality, 0)
        On Error GoTo 0

        ' Resets the view to the bitmap's actual size through the same handler the toolbar uses,
        ' so the toolbar check state stays in step.
        ZoomAlign_Click(ZoomAlign_0, New System.EventArgs())
        mintTiltCnt = 0 '傾き補正回数
        mdecRotate = 0D '角度累積
        lblTilt.Text = "" '表示クリア
    End Sub
    ''' <summary>
    ''' Chooses the view from the sender's name. ZoomAlign_0 shows the bitmap at its own pixel size,
    ''' and ZoomAlign_1 fits it inside the control with its aspect ratio kept. gintScaleType (1 or
    ''' 2) records the choice and selects the toolbar button to check.
    ''' </summary>
    Private Sub ZoomAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZoomAlign_1.Click, ZoomAlign_0.Click
        Dim index As Short = 0
        Select Case CStr(eventSender.name)     'イベントの送信者を調べる
            Case "ZoomAlign_0"
                index = 0
            Case "ZoomAlign_1"
                index = 1
        End Select
        ' Lifts gintScaleType to at least 1 so the index below is never negative. The previously
        ' checked toolbar button is then cleared before the new one is checked.
        If gintScaleType < 1 Then gintScaleType = 1
        CType(tlbMain.Items(gintScaleType - 1), ToolStripButton).Checked = False
        Select Case index
            Case 0
                If leadMain.Bitmap <> 0 Then
                    leadMain.SetDstRect(0, 0, leadMain.BitmapWidth, leadMain.BitmapHeight)
                    leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
                End If
                leadMain.PaintSizeMode = 0 ' LEAD_SIZEMODE_NORMAL
                gintScaleType = 1
            Case 1
                If leadMain.Bitmap <> 0 Then

                    ' Fits along whichever side is tighter. With an 800x600 control and a
                    ' 2000x1000 bitmap the ratios are 2.5 and 1.67, so the width governs and the
                    ' destination becomes 800x400.
                    If (leadMain.BitmapWidth / leadMain.Width < leadMain.BitmapHeight / leadMain.Height) Then
                        leadMain.SetDstRect(0, 0, leadMain.Height * leadMain.BitmapWidth / leadMain.BitmapHeight, leadMain.Height)
                    Else
                        leadMain.SetDstRect(0, 0, leadMain.Width, leadMain.Width * leadMain.BitmapHeight / leadMain.BitmapWidth)
                    End If
                    leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
                End If
                leadMain.PaintSizeMode = 3 ' LEAD_SIZEMODE_STRETCH
                gintScaleType = 2
        End Select
        CType(tlbMain.Items(gintScaleType - 1), ToolStripButton).Checked = True
    End Sub
    ''' <summary>
    ''' "Return to initial state": reloads the baseline copy written by FileDisp. After SaveJpeg has
    ''' run, that is the last saved file rather than the original. It also clears the tilt count and
    ''' angle, since those are measured from the baseline.
    ''' </summary>
    Private Sub cmdPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPre.Click
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        leadMain.Load(mstrStartName, 24, 1, 1)
        leadMain.DstTop = 0
        leadMain.DstLeft = 0
        leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
        mintTiltCnt = 0 '傾き補正回数
        mdecRotate = 0D '角度累積
        lblTilt.Text = "" '表示クリア
    End Sub
    ''' <summary>
    ''' Saves the current bitmap to strFileName at 150 dpi, then reloads that file through FileDisp
    ''' so the display and the baseline match what was written. The txtFileName text is put back
    ''' afterwards. It returns False only when a save error occurs and the user answers No.
    ''' Answering Yes continues with the reload.
    ''' </summary>
    Private Function SaveJpeg(ByRef strFileName As String, ByRef intColorDepth As Short, ByRef intQuality As Short) As Boolean
        Dim intErr As Short
        Dim intOriginal As Short
        Dim strErrDesc As String
        ' Keeps the caller's gintMode and sets it to 1 for the duration, so both mode-dependent
        ' branches below run. The original value is restored before each return.
        intOriginal = gintMode
        gintMode = 1

        If gintMode = 1 Or gintMode = 2 Then
            leadMain.BitmapXRes = 150
            leadMain.BitmapYRes = 150
        End If

        On Error Resume Next
        leadMain.Save(strFileName, 10, intColorDepth, intQuality, 0)
        intErr = Err.Number
        strErrDesc = Err.Description
        On Error GoTo 0

        If intErr <> 0 Then
            Select Case MsgBox(strErrDesc & "(" & intErr & ")" & vbNewLine & "エラーが発生しました。処理を続行しますか？", vbYesNo Or vbDefaultButton2 Or vbQuestion, My.Application.Info.Title)
                Case MsgBoxResult.No
                    '処理中断
                    gintMode = intOriginal
                    Return False
            End Select
        End If

        '取消,保存時
        If gintMode = 1 Or gintMode = 2 Then
            Dim wk As String
            wk = txtFileName.Text
            txtFileName.Text = strFileName
            FileDisp()
            txtFileName.Text = wk
        End If
        gintMode = intOriginal
        Return True
    End Function
    ''' <summary>
    ''' Starts region marking for cropping. It first turns erase mode off and disables Undo, and
    ''' switches out of zoom mode (mintCurrentMode 1) the same way the SelectNow toolbar button
    ''' does. MouseUp then finishes the region.
    ''' </summary>
    Private Sub cmdSelRgn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelRgn.Click
        Dim index As Short
        If mintEraseMode = 1 Then
            mintEraseMode = 0
            cmdErase.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            cmdUndo.Enabled = False
        End If
        If mintCurrentMode = 1 Then
            index = 4
            CType(tlbMain.Items(index), ToolStripButton).Checked = False
            Call ChangeMode(2)
            CType(tlbMain.Items(index - 1), ToolStripButton).Checked = True
        End If
        leadMain.RgnMarkingMode = 1
    End Sub
    ''' <summary>
    ''' Restores the snapshot saved just before the last erase. It disables itself afterwards,
    ''' because only one snapshot exists.
    ''' </summary>
    Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        If My.Computer.FileSystem.FileExists(mstrUndoName) Then
            leadMain.Load(mstrUndoName, 24, 1, 1)
            cmdUndo.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Toggles erase mode and shows it by the button colour. Leaving erase mode disables Undo, and
    ''' entering it first leaves zoom mode so mouse-up events reach the erase code.
    ''' </summary>
    Private Sub cmdErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErase.Click
        Dim index As Short
        If mintCurrentMode = 1 Then
            index = 4
            CType(tlbMain.Items(index), ToolStripButton).Checked = False
            Call ChangeMode(2)
            CType(tlbMain.Items(index - 1), ToolStripButton).Checked = True
        End If
        If mintEraseMode = 0 Then
            mintEraseMode = 1
            cmdErase.BackColor = Color.LightYellow
        Else
            mintEraseMode = 0
            cmdErase.BackColor = Color.FromArgb(224, 224, 224)
            cmdUndo.Enabled = False
        End If
    End Sub
    Private Sub cmdGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGray.Click
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        ' Applies a strong contrast stretch (600) before converting to 8-bit grayscale. The
        ' conversion is skipped when gintMode is 4.
        leadMain.HistoContrast(600)
        leadMain.ForceRepaint()
        If gintMode <> 4 Then  'TIF以外
            leadMain.Grayscale(8)
            leadMain.ForceRepaint()
        End If
    End Sub
    Private Sub cmdInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvert.Click
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        leadMain.Invert()
        leadMain.ForceRepaint()
    End Sub
    ''' <summary>
    ''' Each click changes contrast by one step of 10 on the current bitmap, so repeated clicks
    ''' compound. The change is undone only by reloading through cmdPre.
    ''' </summary>
    Private Sub cmdContrast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContrast_1.Click, cmdContrast_0.Click

        Dim index As Short

        index = 0
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        With eventSender
            Select Case .name
                Case "cmdContrast_0"
                    index = 0
                Case "cmdContrast_1"
                    index = 1
            End Select
        End With

        Select Case index
            Case 0
                ' mintContrast only tallies the net steps. The image change comes from the
                ' HistoContrast call.
                mintContrast = mintContrast + mintStep
                leadMain.HistoContrast(mintStep)
                leadMain.ForceRepaint()
            Case 1
                mintContrast = mintContrast - mintStep
                leadMain.HistoContrast(-mintStep)
                leadMain.ForceRepaint()
        End Select


    End Sub
    ''' <summary>
    ''' Rotates 90° through the leadContener control. Its extent is made square first, so the
    ''' rotated image is not clipped by a narrow container. The angle is given in hundredths of a
    ''' degree (9000), the same scale cmdTilt uses with its factor of 100.
    ''' </summary>
    Private Sub cmdRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRotate.Click
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        leadContener.Bitmap = leadMain.Bitmap
        If leadContener.Height > leadContener.Width Then
            leadContener.Width = leadContener.Height
        Else
            leadContener.Height = leadContener.Width
        End If

        leadContener.Rotate(9000, True, CType(RGB(0, 0, 255), UInteger))   '９０°回転
        leadContener.ForceRepaint()
        leadMain.Bitmap = leadContener.Bitmap
        leadMain.ForceRepaint()

    End Sub
    ''' <summary>
    ''' Tilt correction. frmTilt supplies a direction and an angle. The current image is written to
    ''' Tilt_0.jpeg, frmTiltWork produces Tilt_1.jpeg, and on OK that result replaces the bitmap.
    ''' Both temporary files are deleted whether or not the work dialog succeeded.
    ''' </summary>
    Private Sub cmdTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTilt.Click
        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        Dim dlgret As DialogResult
        Dim strOrgFileName As String
        Dim strTiltFileName As String
        Dim intTilt As Short
        Dim msngkaku As Decimal
        Dim intKaku As Integer
        Dim intColorDepth As Short
        Dim intQuality As Short

        leadContener.Bitmap = leadMain.Bitmap
        If leadContener.Height > leadContener.Width Then
            leadContener.Width = leadContener.Height
        Else
            leadContener.Height = leadContener.Width
        End If

        intTilt = 0
        msngkaku = 0.0
        intKaku = 0
        dlgret = frmTilt.ShowDialog
        If dlgret = System.Windows.Forms.DialogResult.Cancel Then
            frmTilt.Dispose()
            Exit Sub
        End If
        intTilt = frmTilt.mintRotate
        msngkaku = frmTilt.msngTilt
        frmTilt.Dispose()
        ' Expresses the angle in one direction. For a direction value of 0 the angle becomes 360
        ' minus itself, so 3° becomes 357°.
        If intTilt = 0 Then '時計方向
            msngkaku = 360 - msngkaku '反時計方向へ
        End If
        intKaku = msngkaku * 100

        Me.Cursor = Cursors.WaitCursor
        '傾き補正画像の作成
        strOrgFileName = gIni.strWorkFolder & "\" & "Tilt_0.jpeg"
        intColorDepth = 24
        intQuality = 2
        ' frmTiltWork works on files, so the current in-memory image, with any earlier edits, is
        ' saved first.
        leadMain.Save(strOrgFileName, 10, intColorDepth, intQuality, 0)
        strTiltFileName = gIni.strWorkFolder & "\" & "Tilt_1.jpeg"
        frmTiltWork.mstrFileNameOrg = strOrgFileName
        frmTiltWork.mstrFileNameTilt = strTiltFileName
        frmTiltWork.msngTilt = msngkaku
        dlgret = frmTiltWork.ShowDialog
        frmTiltWork.Dispose()
        If dlgret = System.Windows.Forms.DialogResult.OK Then
            leadMain.PaintWhileLoad = True
            leadMain.Load(strTiltFileName, 24, 1, 1)
            leadMain.PaintWhileLoad = False
            leadMain.DstTop = 0
            leadMain.DstLeft = 0
            leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
            leadMain.BitmapXRes = 150
            leadMain.BitmapYRes = 150
            leadMain.ForceRepaint()
        End If
        If My.Computer.FileSystem.FileExists(strOrgFileName) Then My.Computer.FileSystem.DeleteFile(strOrgFileName)
        If My.Computer.FileSystem.FileExists(strTiltFileName) Then My.Computer.FileSystem.DeleteFile(strTiltFileName)
        If dlgret <> System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        mintTiltCnt = mintTiltCnt + 1 '傾き補正回数
        mdecRotate = mdecRotate + msngkaku '角度累積
        ' Wraps the running angle back into range. For example, 357 plus 5 gives 362, which
        ' becomes 2. The label then shows 右 2°. A total of 357 alone would show 左 3°, because
        ' values over 180 are reported as 360 minus the total.
        If mdecRotate > 360 Then mdecRotate = mdecRotate - 360
        If mdecRotate > 180 Then
            lblTilt.Text = "左 " & CStr(360 - mdecRotate) & "°補正済み"
        Else
            lblTilt.Text = "右 " & CStr(mdecRotate) & "°補正済み"
        End If
        Me.Cursor = Cursors.Default

        ' Each tilt re-encodes the JPEG. After the sixth correction the user is shown the
        ' accumulated angle and advised to reset and apply it in one step.
        If mintTiltCnt > 5 Then '傾き補正回数
            Dim strMsg As String = ""
            strMsg = "「傾き補正」を繰り返すと 画質が落ちてきます。" & vbCrLf & vbCrLf & _
                     "　以下のように操作した方が 画質が保持されます。" & vbCrLf & _
                     "　① 一旦「最初の状態に戻す」ボタンで初期状態にする" & vbCrLf & _
                     "　② 「傾き補正」で 現在の補正角度を指定する" & vbCrLf & vbCrLf & _
                     "　現在の画像は 初期状態から" & vbCrLf & _
                     "　　「" & lblTilt.Text & "」の状態です"
            MsgBox(strMsg, MsgBoxStyle.Information, "傾き補正")
        End If

    End Sub
    ''' <summary>
    ''' Saves the current image where the user chooses, as JPEG (filter 1) or BMP (filter 2). A copy
    ''' is always written first to jpgWork.jpg in the temporary folder. The chosen folder is
    ''' remembered in gIni.strImageFolder for the next dialog.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim strName As String
        Dim intColorDepth As Short
        Dim intQuality As Short
        Dim dlgret As DialogResult
        intColorDepth = 24
        intQuality = 2
        ' Creates the configured image folder if it is missing, so the dialog can open in it.
        If Trim(gIni.strImageFolder) <> "" Then
            If Not My.Computer.FileSystem.DirectoryExists(gIni.strImageFolder) Then My.Computer.FileSystem.CreateDirectory(gIni.strImageFolder)
        End If
        With SaveFileDialog1
            SaveFileDialog1.Filter = "Jpg ｲﾒｰｼﾞ|*.jpg|Windows ﾋﾞｯﾄﾏｯﾌﾟ|*.bmp"
            SaveFileDialog1.Title = "ファイルの保存"
            SaveFileDialog1.InitialDirectory = gIni.strImageFolder          '末尾に"\"が必要
            dlgret = SaveFileDialog1.ShowDialog
            If dlgret = Windows.Forms.DialogResult.OK Then
                If SaveFileDialog1.FileName <> "" Then
                    '一旦WORKに保存
                    strName = gIni.strTmpFolderV3 & "\jpgWork.jpg"
                    leadMain.Save(strName, 10, intColorDepth, intQuality, 0)

                    Select Case SaveFileDialog1.FilterIndex
                        Case 1      'JPG
                            strName = SaveFileDialog1.FileName
                            leadMain.Save(strName, 10, intColorDepth, intQuality, 0)
                            ' After the direct JPEG save, SaveJpeg writes the same file again at
                            ' 150 dpi and reloads it. The saved file then becomes the baseline
                            ' that cmdPre returns to.
                            SaveJpeg(strName, 24, 2)

                        Case 2      'bmp
                            strName = SaveFileDialog1.FileName
                            leadMain.Save(strName, 6, intColorDepth, intQuality, 0)
                    End Select
                    gIni.strImageFolder = GetFilePath(SaveFileDialog1.FileName)
                End If
            End If
        End With

        ' Restores the application folder as the current directory, since the file dialog can
        ' leave it pointing elsewhere and relative paths would then resolve there.
        IO.Directory.SetCurrentDirectory(My.Application.Info.DirectoryPath)
    End Sub
    ''' <summary>
    ''' In erase mode it only records the drag start and cycles DrawObject. While a region is being
    ''' marked it does nothing, leaving the press to the control. When ReadyToDrag is set (after a
    ''' region is confirmed), it lifts the marked region into a floater positioned over the region's
    ''' on-screen location.
    ''' </summary>
    Private Sub leadMain_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain.MouseDownEvent
        Dim x As Object
        Dim y As Object
        Dim width, Height As Object
        Dim DstLeft, DstTop As Object
        If mintEraseMode = 1 Then
            StartX = eventArgs.x
            StartY = eventArgs.y
            EndX = eventArgs.x
            EndY = eventArgs.y
            Select Case DrawObject
                Case 0
                    DrawObject = 1
                Case 1
                    DrawObject = 2
                Case 2
                    DrawObject = 0
                Case Else
                    DrawObject = 0
            End Select
            Exit Sub
        End If


        If leadMain.RgnMarkingMode <> 0 Then
            Exit Sub
        End If


        If ReadyToDrag = True Then
            leadMain.ScaleMode = 1

            StartY = eventArgs.y
            StartX = eventArgs.x
            '区画の位置取得
            ZoomFactorX = leadMain.DstWidth / leadMain.SrcWidth
            ZoomFactorY = leadMain.DstHeight / leadMain.SrcHeight
            x = eventArgs.x / ZoomFactorX - leadMain.DstLeft / ZoomFactorX + leadMain.SrcLeft
            y = eventArgs.y / ZoomFactorY - leadMain.DstTop / ZoomFactorY + leadMain.SrcTop

            leadMain.RgnFrameType = 0  'LEAD_REGIONFRAME_NONE
            leadMain.Floater = leadMain.Bitmap
            DstTop = (leadMain.RgnTop - leadMain.SrcTop) * ZoomFactorY + leadMain.DstTop
            DstLeft = (leadMain.RgnLeft - leadMain.SrcLeft) * ZoomFactorX + leadMain.DstLeft
            Height = leadMain.RgnHeight * ZoomFactorY
            width = leadMain.RgnWidth * ZoomFactorX
            leadMain.SetFloaterDstRect(DstLeft, DstTop, width, Height)
            FloaterY = leadMain.FloaterDstTop
            FloaterX = leadMain.FloaterDstLeft
            leadMain.FloaterVisible = True
            ' Switches from "ready" to "dragging", so this setup happens once per confirmed
            ' region.
            Dragging = True
            ReadyToDrag = False

        End If


    End Sub
    ''' <summary>
    ''' In erase mode with the left button held, it previews the rectangle from StartX/StartY to the
    ''' pointer. The rectangle for the previous corner (iniX/iniY) is drawn again before the new
    ''' one, with persistence off. Otherwise, while dragging a floater with the left button inside
    ''' it, it moves the floater by the pointer's shift since the last event.
    ''' </summary>
    Private Sub leadMain_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain.MouseMoveEvent
        Dim X1, Y1, X2, Y2 As Object
        Dim Height, width As Object
        Dim iniX, iniY As Object
        Dim DstLeft, DstTop As Short
        Dim Shiftx, Shifty As Short
        Dim errheight, errwidth, errx, erry As Object

        If mintEraseMode = 1 Then
            If eventArgs.button = 1 Then
                leadMain.DrawPenStyle = 0
                leadMain.DrawMode = 6  'LEAD_DRAWMODE_COVERING
                leadMain.DrawFillStyle = 1
                leadMain.DrawPersistence = False
                iniX = EndX
                iniY = EndY
                EndX = eventArgs.x
                EndY = eventArgs.y
                ' Normalises corners so the rectangle always starts at the smaller x and y,
                ' whichever way the user drags. The widths and heights below are taken as absolute
                ' values.
                If EndX > StartX Then
                    X1 = StartX
                Else
                    X1 = EndX
                End If
                If EndY > StartY Then
                    Y1 = StartY
                Else
                    Y1 = EndY
                End If
                If iniX > StartX Then
                    X2 = StartX
                Else
                    X2 = iniX
                End If
                If iniY > StartY Then
                    Y2 = StartY
                Else
                    Y2 = iniY
                End If
                Height = System.Math.Abs(StartY - EndY)
                width = System.Math.Abs(StartX - EndX)
                errheight = System.Math.Abs(StartY - iniY)
                errwidth = System.Math.Abs(StartX - iniX)

                Select Case DrawObject
                    Case 0
                        leadMain.DrawRectangle(X2, Y2, errwidth, errheight)
                        leadMain.DrawRectangle(X1, Y1, width, Height)
                    Case 1
                        leadMain.DrawRectangle(X2, Y2, errwidth, errheight)
                        leadMain.DrawRectangle(X1, Y1, width, Height)
                    Case 2
                        leadMain.DrawRectangle(X2, Y2, errwidth, errheight)
                        leadMain.DrawRectangle(X1, Y1, width, Height)

                End Select
            End If
            Exit Sub
        End If

        If leadMain.RgnMarkingMode <> 0 Then
            Exit Sub
        End If

        If Dragging = True And eventArgs.button = 1 And leadMain.Floater <> 0 Then
            ' Moves the floater only while the pointer is inside it. The start point is then
            ' reset, so the next shift is measured from here and not from the press.
            If leadMain.IsPtInFloater(eventArgs.x, eventArgs.y) Then
                Shiftx = eventArgs.x - StartX
                Shifty = eventArgs.y - StartY

                DstLeft = FloaterX + Shiftx
                DstTop = FloaterY + Shifty
                width = leadMain.FloaterDstWidth
                Height = leadMain.FloaterDstHeight

                leadMain.SetFloaterDstRect(DstLeft, DstTop, width, Height)
                FloaterY = DstTop
                FloaterX = DstLeft
                StartY = eventArgs.y
                StartX = eventArgs.x
            End If
        End If

    End Sub
    ''' <summary>
    ''' Completes a click according to the current mode. In zoom mode (1) it zooms by a factor of
    ''' 1.2 about the pointer. In erase mode it paints the dragged rectangle white after saving an
    ''' undo snapshot. After region marking it asks whether to crop to the region. In mode 2, a
    ''' click with neither region marking nor erase active is ignored.
    ''' </summary>
    Private Sub leadMain_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain.MouseUpEvent
        Dim X As Object
        Dim Y As Object
        Dim stepX As Integer
        Dim stepY As Integer
        Dim newx As Integer
        Dim newy As Integer
        Dim Height, width As Object
        Select Case mintCurrentMode
            Case 1
                With leadMain
                    If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
                    '現在のマップ座標取得
                    mlngPosX = c2bX(eventArgs.x)
                    mlngPosY = c2bY(eventArgs.y)

                    'パレットを用いてサイズ算出
                    If eventArgs.button = 1 Then   '拡大
                        ' Refuses to grow past 10000 display pixels or shrink below 100 on either
                        ' side, and only beeps. A 1000-wide view becomes 1200 on a left click and
                        ' about 833 on any other button.
                        If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                            'マズイ！
                            Beep()
                            Exit Sub
                        End If
                        mlngWidth2 = .DstWidth * 1.2
                        mlngHeight2 = .DstHeight * 1.2
                    Else        '縮小
                        If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                            'マズイ！
                            Beep()
                            Exit Sub
                        End If
                        mlngWidth2 = .DstWidth / 1.2
                        mlngHeight2 = .DstHeight / 1.2
                    End If
                    'ｸﾘｯｸ座標の画像ｻｲｽﾞに対する比率を乗ずる
                    'ｸﾘｯｸ座標位置を現在の表示座標に変換
                    mlngPosX = mlngPosX * mlngWidth2 / .SrcWidth - eventArgs.x
                    mlngPosY = mlngPosY * mlngHeight2 / .SrcHeight - eventArgs.y

                    If mlngPosX > 0 Then
                        mlngLeft2 = -mlngPosX
                    Else
                        mlngLeft2 = 0
                    End If
                    If mlngPosY > 0 Then
                        mlngTop2 = -mlngPosY
                    Else
                        mlngTop2 = 0
                    End If

                    .SetDstRect(mlngLeft2, mlngTop2, mlngWidth2, mlngHeight2)
                    .SetDstClipRect(mlngLeft2, mlngTop2, mlngWidth2, mlngHeight2)
                    msngScale2 = mlngWidth2 / .SrcWidth
                    .PaintSizeMode = 4 'LEAD_SIZEMODE_ZOOMFACTOR
                    ' The zoom factor is a percentage of the source width, so 1200 over 2000
                    ' becomes 60.
                    .PaintZoomFactor = msngScale2 * 100
                    .ForceRepaint()
                    .Refresh()
                End With
                Exit Sub
            Case 2
                If leadMain.RgnMarkingMode <> 1 Then
                    If mintEraseMode <> 1 Then Exit Sub
                End If
        End Select


        If mintEraseMode = 1 Then
            On Error Resume Next
            ' Saves the image before painting, so Undo restores the state just before this
            ' rectangle. If the save fails, the error is ignored and Undo is still enabled,
            ' pointing at whatever file is at that path.
            leadMain.Save(mstrUndoName, 10, 24, 2, 0)
            cmdUndo.Enabled = True
            On Error GoTo 0
            leadMain.DrawPenStyle = 0
            leadMain.DrawPenWidth = 2
            leadMain.DrawPenColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            leadMain.DrawMode = 13 'LEAD_DRAWMODE_PAGECOPY
            leadMain.DrawFillColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            leadMain.DrawFillStyle = 0
            ' Unlike the preview in MouseMove, this rectangle is drawn white-filled with
            ' persistence on.
            leadMain.DrawPersistence = True
            EndX = eventArgs.x
            EndY = eventArgs.y

            If EndX > StartX Then
                X = StartX
            Else
                X = EndX
            End If
            If EndY > StartY Then
                Y = StartY
            Else
                Y = EndY
            End If
            Height = System.Math.Abs(StartY - EndY)
            width = System.Math.Abs(StartX - EndX)

            Select Case DrawObject
                Case 0
                    leadMain.DrawRectangle(X, Y, width, Height)
                Case 1
                    leadMain.DrawRectangle(X, Y, width, Height)
                Case 2
                    leadMain.DrawRectangle(X, Y, width, Height)
            End Select
            Exit Sub
        End If


        ' Ends marking on release and keeps the region frame static. ReadyToDrag is set first
        ' because RgnPaste relies on the mouse-down path to build the floater. Declining clears
        ' the floater and the region, and restores scale mode 3.
        If leadMain.RgnMarkingMode <> 0 Then
            leadMain.RgnMarkingMode = 0  'LEAD_RGNMARKING_MODENONE
            leadMain.RgnFrameType = 1  'LEAD_REGIONFRAME_STATIC
            ReadyToDrag = True
            '   確認用テキストメッセージボックスを表示
            If MsgBox("選択した領域を新しい画像" & _
               "とします。" & vbNewLine & "  よろしいですか？", MsgBoxStyle.YesNo, _
                                    My.Application.Info.Title) = MsgBoxResult.Yes Then
                RgnPaste()
            Else
                ReadyToDrag = False
                leadMain.FloaterVisible = False
                leadMain.Floater = 0
                leadMain.FreeRgn()
                leadMain.ScaleMode = 3
            End If
            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Crops to the confirmed region. A synthetic left-button press at (0,0) runs the ReadyToDrag
    ''' branch of the mouse-down handler to lift the region into a floater. The floater is then
    ''' copied through leadContener to become the whole bitmap, and the view is refitted to actual
    ''' size.
    ''' </summary>
    Private Sub RgnPaste()
        leadMain_MouseDownEvent(leadMain, New AxTalsaZa._DLeadEvents_MouseDownEvent(1, 0, 0, 0))
        ' If no floater was created, the bitmap is left untouched.
        If leadMain.Floater = 0 Then '何もないならなにもしない
            Exit Sub
        End If
        leadContener.ScaleMode = leadMain.ScaleMode
        leadContener.Bitmap = leadMain.Floater
        leadMain.FloaterVisible = False
        leadMain.Floater = 0
        leadMain.FreeRgn()
        leadMain.Bitmap = leadContener.Bitmap
        leadMain.ScaleMode = 3
        leadMain.SetDstRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)
        leadMain.SetDstClipRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)
        ZoomAlign_Click(ZoomAlign_0, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Routes the four toolbar buttons to ZukeiMenuSelect, which is public so the same choices can
    ''' be made from outside this form.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Zoom.Click, SelectNow.Click, AlignSource.Click, AlignAll.Click
        Dim Button As System.Windows.Forms.ToolStripItem = DirectCast(eventSender, ToolStripItem)
        Call ZukeiMenuSelect(CType(Button, ToolStripButton))
    End Sub
    ''' <summary>
    ''' Maps toolbar names to actions. The two align buttons reuse the fit buttons' click handler.
    ''' SelectNow and Zoom switch mintCurrentMode through ChangeMode and swap the checks on toolbar
    ''' items 3 and 4, which these two options own.
    ''' </summary>
    Public Sub ZukeiMenuSelect(ByVal Button As System.Windows.Forms.ToolStripButton)
        Dim index As Short = 4
        With leadMain
            Select Case Button.Name
                Case "AlignSource"
                    ZoomAlign_0.PerformClick()
                Case "AlignAll"
                    ZoomAlign_1.PerformClick()

                Case "SelectNow"
                    CType(tlbMain.Items(index), ToolStripButton).Checked = False
                    Call ChangeMode(2)
                    CType(tlbMain.Items(index - 1), ToolStripButton).Checked = True
                Case "Zoom"
                    CType(tlbMain.Items(index - 1), ToolStripButton).Checked = False
                    Call ChangeMode(1)
                    CType(tlbMain.Items(index), ToolStripButton).Checked = True
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Wheel zoom by a factor of 1.2 about the pointer, using the same limits and offset formula as
    ''' the zoom-mode click in MouseUp. A negative delta shrinks the view and a positive one
    ''' enlarges it. It acts only when leadMain has focus, and takes focus again afterwards.
    ''' </summary>
    Private Sub frmImage2Rev_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        Dim intDelta As Integer = e.Delta
        Dim pInOut As Short = 0
        Dim newWidth As Integer
        Dim newHeight As Integer
        Dim newleft As Integer, newtop As Integer
        Dim wukX As Integer, wukY As Integer


        If intDelta < 0 Then
            pInOut = -1  'IN
        Else
            pInOut = 1  'OUT
        End If
        With leadMain
            If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
            If Not leadMain.Focused Then Exit Sub


            gstrLeadCary = "frmImage2Rev"
            '現在のマップ座標取得
            Dim ptLead As System.Drawing.Point = leadMain.PointToClient(Me.PointToScreen(e.Location))
            wukX = ptLead.X
            wukY = ptLead.Y
            mlngPosX = C2bX(wukX)
            mlngPosY = C2bY(wukY)

            If pInOut = 1 Then
                'パレットを用いてサイズ算出
                If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                    'マズイ！
                    Beep()
                    Exit Sub
                End If
                newWidth = .DstWidth * 1.2
                newHeight = .DstHeight * 1.2
            Else
                If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                    'マズイ！
                    Beep()
                    Exit Sub
                End If
                newWidth = .DstWidth / 1.2
                newHeight = .DstHeight / 1.2
            End If
            'ｸﾘｯｸ座標の画像ｻｲｽﾞに対する比率を乗ずる
            'ｸﾘｯｸ座標位置を現在の表示座標に変換
            mlngPosX = mlngPosX * newWidth / .SrcWidth - wukX

            mlngPosY = mlngPosY * newHeight / .SrcHeight - wukY

            If mlngPosX > 0 Then
                newleft = -(mlngPosX)
            Else
                newleft = 0
            End If
            If mlngPosY > 0 Then
                newtop = -(mlngPosY)
            Else
                newtop = 0
            End If

            .SetDstRect(newleft, newtop, newWidth, newHeight)
            .SetDstClipRect(newleft, newtop, newWidth, newHeight)

            .PaintSizeMode = 4  'LEAD_SIZEMODE_ZOOMFACTOR
            ' Unlike MouseUp, this path does not update msngScale2 or the mlng*2 fields. Only the
            ' control itself holds the new view.
            .PaintZoomFactor = (newWidth / .SrcWidth) * 100.0
            .ForceRepaint()
            .Focus()

        End With
    End Sub
End Class
#End Region
