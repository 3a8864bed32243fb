' Loads a drawing image from one of several sources (image file, clipboard, a scanner list dialog,
' TWAIN, DXF, or the comparison forms), lets the user crop, rotate, tilt-correct, erase and adjust
' contrast, and saves the result as a JPEG in the folder named by the job. The job arrives and
' leaves through SUB02.DAT in the user folder: frmImage2JPG_Activated reads it once at start-up,
' cmdOK_Click rewrites it with the output name, and cancelling or a user close replaces it with a
' lone -9 line. The global gintMode selects the source and steers cmdFileOpen_Click, FileDisp,
' cmdOK_Click and SaveJpeg alike. After loading, a snapshot is kept in mstrStartName for the reset
' button, and the erase tool keeps one undo level in mstrUndoName. Zooming, region selection and
' erasing share the leadMain mouse handlers, switched by mintCurrentMode, mintEraseMode and the
' region-marking state.
Option Explicit On

Imports CaltaLia.basImageTool
Imports CaltaLia.basZumenComp
Friend Class frmImage2JPG
	Inherits System.Windows.Forms.Form

    Const mintWidth As Short = 10200
    Const mintHeight As Short = 7800

    ''' <summary>
    ''' Snapshot of the image as loaded from its source; holds a bare name until
    ''' frmImage2JPG_Activated prefixes the work folder, is reloaded by cmdPre_Click and is deleted
    ''' when the form closes.
    ''' </summary>
    Public mstrStartName As String = "VupTmp0.jpg"
    ''' <summary>
    ''' Single-level undo file for the erase tool, rewritten just before each erase rectangle is
    ''' painted; made absolute in frmImage2JPG_Activated in the same way as mstrStartName.
    ''' </summary>
    Dim mstrUndoName As String = "UndoErase.jpg"
    Dim mstrKanriNo As String
    Public mintZumenNo As Short
    Public mstrPlanFname As String
    Public mstrDirName As String
    ''' <summary>
    ''' File name only, without folder, of the JPEG produced by cmdOK_Click; a reduced copy, when
    ''' one is made, is copied over this same name in mstrDirName.
    ''' </summary>
    Dim mstrOutName As String
    ''' <summary>
    ''' After start-up this is New, Rev or Edit; only Rev adds the geometry lines when SUB02.DAT is
    ''' written back.
    ''' </summary>
    Dim mstrMode As String
    Public msngScale As Single
    Public mlngLeft As Integer
    Public mlngTOP As Integer
    Public mlngWidth As Integer
    Public mlngHeight As Integer
    Public mlngRealWidth As Integer
    Public mlngRealHeight As Integer
    Public msngScaleBitMap As Single

    ''' <summary>
    ''' Running total of the contrast steps applied; each contrast button press adds or subtracts
    ''' mintStep.
    ''' </summary>
    Dim mintContrast As Short
    Const mintStep As Short = 10

    ''' <summary>
    ''' Cycled 0, 1, 2, 0 on each mouse press in erase mode; the move and up handlers select on it.
    ''' </summary>
    Dim DrawObject As Short
    ''' <summary>
    ''' Points shared by the mouse handlers: in erase mode they bound the rubber-band and erase
    ''' rectangle, while dragging a floater StartX and StartY hold the last pointer position so each
    ''' move is measured from the previous event.
    ''' </summary>
    Dim StartX As Single
    Dim StartY As Single
    Dim EndX As Single
    Dim EndY As Single
    ''' <summary>
    ''' 1 while the erase tool is on, otherwise 0; toggled by cmdErase_Click and cleared by
    ''' cmdSelRgn_Click.
    ''' </summary>
    Dim mintEraseMode As Short

    ''' <summary>
    ''' Filled in frmImage2JPG_Load from the designer buttons; the click handlers find their index
    ''' from the control name, not from these arrays.
    ''' </summary>
    Dim ZoomAlign(1) As System.Windows.Forms.Button
    Dim cmdContrast(1) As System.Windows.Forms.Button


    ''' <summary>
    ''' Geometry of the other drawing, copied from frmCompRev in revision-comparison mode and
    ''' written after the form's own values in SUB02.DAT.
    ''' </summary>
    Dim msngScale2 As Single
    Dim mlngLeft2 As Integer
    Dim mlngTop2 As Integer
    Dim mlngWidth2 As Integer
    Dim mlngHeight2 As Integer
    Dim mlngRealWidth2 As Integer
    Dim mlngRealHeight2 As Integer
    Dim mlngPosX As Integer
    Dim mlngPosY As Integer

    ''' <summary>
    ''' Both tilt fields are cleared by FileDisp and cmdPre_Click, because the accumulated angle is
    ''' measured from the loaded snapshot.
    ''' </summary>
    Dim mintTiltCnt As Integer = 0  '傾き補正の回数
    Dim mdecRotate As Decimal = 0D  '傾き補正した角度

    Public Sub New()
        MyBase.New()

        '此呼叫是設計工具 (Windows Form Designer) 所需的
        InitializeComponent()
        Form_Initialize_Renamed()
    End Sub

    Private Sub Form_Initialize_Renamed()

    End Sub
    ''' <summary>
    ''' Reports cancellation by replacing SUB02.DAT with a single -9 line and then ends the
    ''' application; the FormClosing handler still runs, writing SUB02A.DAT and deleting the
    ''' temporary files.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Dim strSUB02 As String
        Dim hFile1 As Short
        strSUB02 = gIni.strUserFolder & "\SUB02.DAT"
        If My.Computer.FileSystem.FileExists(strSUB02) = True Then
            My.Computer.FileSystem.DeleteFile(strSUB02)
        End If
        hFile1 = FreeFile
        FileOpen(hFile1, strSUB02, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
        PrintLine(hFile1, "-9")
        FileClose(hFile1)

        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' The sender's Name decides the direction: cmdContrast_0 raises contrast by mintStep and
    ''' cmdContrast_1 lowers it, each followed by a repaint; nothing happens without a loaded
    ''' bitmap.
    ''' </summary>
    Private Sub cmdContrast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContrast_0.Click, cmdContrast_1.Click

        Dim intIndex As Short = 0
        Dim strName As String = eventSender.name

        If leadMain.Bitmap = 0 Then Exit Sub

        Select Case eventSender.name
            Case "cmdContrast_0"
                intIndex = 0
            Case "cmdContrast_1"
                intIndex = 1
        End Select

        Select Case intIndex
            Case 0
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
    ''' Toggles the erase tool. The zoom-mode branch of the mouse-up handler returns before any
    ''' erase code, so when zoom mode is current this first switches to mode 2 and moves the toolbar
    ''' check from item 4 (zoom) to item 3 (select), as ZukeiMenuSelect does. Turning the tool off
    ''' also disables Undo.
    ''' </summary>
    Private Sub cmdErase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdErase.Click
        Dim intPreIndex As Short
        Dim intNewIndex As Short

        If mintCurrentMode = 1 Then
            intPreIndex = 4
            CType(tlbMain.Items(CInt(intPreIndex)), System.Windows.Forms.ToolStripButton).Checked = False
            intNewIndex = 2
            ChangeMode(intNewIndex)
            '倍率指示
            CType(tlbMain.Items(CInt(intPreIndex - 1)), System.Windows.Forms.ToolStripButton).Checked = True
        End If

        If mintEraseMode = 0 Then
            mintEraseMode = 1
            cmdErase.BackColor = System.Drawing.Color.LightYellow
        Else
            mintEraseMode = 0
            cmdErase.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
            cmdUndo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gets the image for the current gintMode. Modes 2, 3, 4, 6 and 7 fetch it from the clipboard,
    ''' the scanner list dialog, TWAIN or a comparison dialog, hide the file controls and return;
    ''' other modes go on to the open-file dialog. Cancelling a source dialog goes back to the mode
    ''' dialog through cmdMode_Click, except in mode 7, where it cancels the whole job.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFileOpen.Click

        Dim intResult As System.Windows.Forms.DialogResult
        Dim intColorDepth As Short = 24
        Dim intQuality As Short = 2
        Dim blnFlg As Boolean

        If gintMode = 2 Then
            'クリップボードデータの保存
            PicClip.Width = 85
            PicClip.Height = 68
            PicClip.Image = My.Computer.Clipboard.GetImage
            PicClip.Top = leadMain.Top
            PicClip.Left = leadMain.Left
            PicClip.Height = leadMain.Height
            PicClip.Width = leadMain.Width
            ' The first Paste call, with the flag shown, serves as a test: a zero result is
            ' reported as no image on the clipboard. The call with 0 then does the actual paste.
            If Me.leadMain.Paste(&H4000) = 0 Then
                MsgBox("クリップボードに画像データがありません。")
                cmdMode_Click(cmdMode, New System.EventArgs())
                Exit Sub
            End If
            Me.leadMain.Paste(0)
            PicClip.Visible = False
            ' The pasted bitmap is stretched to the control's client area and given 150 dpi before
            ' it is written as the start snapshot; a failed save is ignored.
            leadMain.ScaleMode = 3
            leadMain.SetDstRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)
            leadMain.SetDstClipRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)
            leadMain.BitmapXRes = 150
            leadMain.BitmapYRes = 150
            On Error Resume Next
            leadMain.Save(mstrStartName, 10, intColorDepth, intQuality, 0)
            On Error GoTo 0
        End If

        If gintMode = 3 Then
            'スキャナー画像の読込
            intResult = frmScrrenList.ShowDialog()
            ' On cancel the dialog is disposed and the mode dialog is shown again; otherwise
            ' whatever leadMain holds is saved as the start snapshot.
            If intResult = System.Windows.Forms.DialogResult.Cancel Then
                frmScrrenList.Dispose()
                cmdMode_Click(cmdMode, New System.EventArgs())
                Exit Sub
            End If
            frmScrrenList.Dispose()
            On Error Resume Next
            leadMain.Save(mstrStartName, 10, intColorDepth, intQuality, 0)
            On Error GoTo 0
        End If

        If gintMode = 4 Then
            'ツインメイン図面の読込
            Call LoadTwain()
        End If

        If gintMode = 6 Then
            '図面比較
            frmComp.ShowDialog()
            ' The comparison result named by gFileNameCmp is shown through FileDisp, which deletes
            ' that file after loading it in this mode.
            If frmComp.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                frmComp.Dispose()
                cmdMode_Click(cmdMode, New System.EventArgs())
                Exit Sub
            End If
            txtFileName.Text = frmComp.gFileNameCmp
            frmComp.Dispose()
            FileDisp()
        End If

        If gintMode = 7 Then
            '図面比較(改訂時)
            frmCompRev.ShowDialog()
            If frmCompRev.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                frmCompRev.Dispose()
                ' In revision comparison a cancel ends the job through cmdCancel_Click instead of
                ' returning to the mode dialog.
                cmdCancel_Click(cmdCancel, New System.EventArgs())
                Exit Sub
            End If

            txtFileName.Text = frmCompRev.gFileNameCmp
            ' The other drawing's scale, placement and sizes are kept so cmdOK_Click can pass them
            ' back in SUB02.DAT.
            msngScale2 = frmCompRev.mBeem2
            mlngLeft2 = frmCompRev.glngLeft2
            mlngTop2 = frmCompRev.glngTop2
            mlngWidth2 = frmCompRev.glngWidth2
            mlngHeight2 = frmCompRev.glngHeight2
            mlngRealWidth2 = frmCompRev.glngRealWidth2
            mlngRealHeight2 = frmCompRev.glngRealHeight2
            mlngPosX = frmCompRev.glngPosX
            mlngPosY = frmCompRev.glngPosY
            frmCompRev.Dispose()
            FileDisp()
        End If


        ' The clipboard snapshot is displayed by running FileDisp as mode 1 on mstrStartName;
        ' gintMode is then put back to 2 so cmdOK_Click builds the CLP name.
        If gintMode = 2 Then
            gintMode = 1
            txtFileName.Text = mstrStartName
            FileDisp()
            gintMode = 2
        End If

        ' Modes that already have their image only hide the file controls here; modes 1 and 5, and
        ' any value not listed, continue to the file dialog.
        If gintMode = 2 Or gintMode = 4 Then
            cmdFileOpen.Visible = False
            txtFileName.Visible = False
            Exit Sub
        End If
        If gintMode = 3 Then
            cmdFileOpen.Visible = False
            txtFileName.Visible = False
            Exit Sub
        End If

        If gintMode = 6 Then
            cmdFileOpen.Visible = False
            txtFileName.Visible = False
            Exit Sub
        End If

        If gintMode = 7 Then
            '図面比較(改訂時)
            cmdFileOpen.Visible = False
            txtFileName.Visible = False
            cmdSelRgn.Visible = False
            cmdRotate.Visible = False
            cmdMode.Visible = False

            Exit Sub
        End If

        cmdFileOpen.Visible = False
        txtFileName.Visible = True
        blnFlg = False
        With OpenFileDialog1
            .CheckPathExists = True
            .ShowReadOnly = False
            .RestoreDirectory = False
            .FileName = ""

            ' The filter is chosen by gintMode - 1: 0 is the image-file mode and 4 the DXF mode;
            ' cases 1 to 3 set no filter because those modes returned above.
            Select Case gintMode - 1
                Case 0
                    .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif;*.png;*.gif)|*.bmp;*.jpg;*.jpeg;*.tif;*.png;*.gif"
                Case 1, 2, 3
                Case 4
                    .Filter = "画像ﾌｧｲﾙ（*.dxf)|*.dxf"
            End Select
            'フォルダーの指定
            On Error Resume Next
            .InitialDirectory = gIni.strImageFolder
            On Error GoTo 0
            ' This On Error Resume Next stays in effect for the rest of the method, so errors
            ' raised by frmDXF or FileDisp below are skipped.
            On Error Resume Next
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFileName.Text = .FileName
                txtFileName.SelectionStart = Len(txtFileName.Text)
                blnFlg = True
            Else
                blnFlg = False
            End If
        End With

        ' In DXF mode (5) frmDXF is shown before the file is rendered; cancelling it leaves the
        ' chosen name in txtFileName but loads nothing.
        If CBool(blnFlg) = True Then
            If gintMode = 5 Then
                intResult = frmDXF.ShowDialog()
                If intResult = System.Windows.Forms.DialogResult.Cancel Then
                    frmDXF.Dispose()
                    Exit Sub
                End If
                frmDXF.Dispose()
            End If
            FileDisp()
        End If
    End Sub

    ''' <summary>
    ''' frmModeDialog reports the chosen source through gintMode; -9 means cancel and restores the
    ''' previous mode, any other value reloads through cmdFileOpen_Click.
    ''' </summary>
    Private Sub cmdMode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMode.Click
        Dim intModeBef As Short

        intModeBef = gintMode
        frmModeDialog.ShowDialog()
        If gintMode = -9 Then
            gintMode = intModeBef
        Else
            cmdFileOpen_Click(cmdFileOpen, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited image and reports the result. The output name is built from the mode and
    ''' mintZumenNo, SaveJpeg writes the JPEG, SUB02.DAT is rewritten with the job fields and the
    ''' new name, and a reduced copy from SaveJpeg replaces the output except in modes 7 and 8.
    ''' Application.Exit closes the form with CloseReason.ApplicationExitCall, so the FormClosing
    ''' handler does not overwrite SUB02.DAT with -9.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim intNum As Short
        Dim strFbody As String = ""
        Dim strPath As String
        Dim strOut As String
        Dim strSUB02 As String
        Dim strPath2 As String
        Dim strDir As String
        Dim strZoomDown As String
        Dim strOutName As String = ""
        strDir = ""
        strPath2 = ""
        strPath = ""
        strOut = ""
        ' Without a loaded bitmap nothing is saved or reported, and the form stays open.
        If leadMain.Bitmap = 0 Then
            MsgBox("画像が読みこまれていません。")
            Exit Sub
        End If
        strPath = mstrDirName
        ' For file-based modes the name body is the source name minus a 4-character extension, or
        ' 5 when the rest still ends in a dot: "plan.jpg" gives "plan", and "plan.jpeg" first
        ' gives "plan." and then "plan".
        If gintMode = 1 Or gintMode = 5 Or gintMode = 6 Or gintMode = 7 Or gintMode = 8 Then
            strDir = Trim(txtFileName.Text)
            strPath2 = GetFilePath(Trim(txtFileName.Text))
            strOutName = GetFileName(strDir)
            strFbody = Microsoft.VisualBasic.Left(strOutName, Len(strOutName) - 4)
            If Microsoft.VisualBasic.Strings.Right(strFbody, 1) = "." Then
                strFbody = Microsoft.VisualBasic.Left(strOutName, Len(strOutName) - 5)
            End If
        End If

        ' Str puts a leading space before positive numbers, hence Trim; with mintZumenNo 3, mode 1
        ' turns "plan" into "plan_VRD3.JPG" and mode 2 gives "CLP3.JPG".
        If gintMode = 1 Then
            strFbody = strFbody & "_VRD" & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 2 Then
            strFbody = "CLP" & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 3 Then
            strFbody = "SCN" & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 4 Then
            strFbody = "TWN" & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 5 Then
            strFbody = strFbody & "_DXF" & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 6 Then
            strFbody = strFbody & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 7 Then
            strFbody = strFbody & Trim(Str(mintZumenNo)) & ".JPG"
        ElseIf gintMode = 8 Then
            strFbody = strFbody & "_EDIT" & Trim(Str(mintZumenNo)) & ".JPG"
        End If

        ' mstrDirName may or may not end in a backslash; exactly one separator is placed before
        ' the name.
        If Microsoft.VisualBasic.Strings.Right(strPath, 1) = "\" Then
            strOut = strPath & strFbody
        Else
            strOut = strPath & "\" & strFbody
        End If

        ' A stale ZoomDown.jpg is removed first, so if it exists after SaveJpeg, this save
        ' produced a reduced copy.
        strZoomDown = gIni.strWorkFolder & "\ZoomDown.jpg"
        If My.Computer.FileSystem.FileExists(strZoomDown) = True Then
            My.Computer.FileSystem.DeleteFile(strZoomDown)
        End If

        '保存ルーチン
        If SaveJpeg(strOut, 24, 2) = False Then
            Exit Sub
        End If

        mstrOutName = strFbody

        '開放 SUB02.DAT
        strSUB02 = gIni.strUserFolder & "\SUB02.DAT"
        If My.Computer.FileSystem.FileExists(strSUB02) = True Then
            My.Computer.FileSystem.DeleteFile(strSUB02)
        End If
        intNum = FreeFile
        FileOpen(intNum, strSUB02, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
        PrintLine(intNum, Trim(mstrKanriNo))
        PrintLine(intNum, Trim(Str(mintZumenNo) - 1))  'V-upが読み込んだ状態ではなく、実際に読み込んだ図面(JPG)を指す
        PrintLine(intNum, Trim(mstrPlanFname))
        PrintLine(intNum, Trim(mstrDirName))
        PrintLine(intNum, Trim(mstrOutName))
        PrintLine(intNum, Trim(mstrMode))
        ' Only Rev jobs get the 17 extra lines: the eight geometry values read at start-up, then
        ' the nine taken from frmCompRev.
        If mstrMode = "Rev" Then
            PrintLine(intNum, msngScale)
            PrintLine(intNum, mlngLeft)
            PrintLine(intNum, mlngTOP)
            PrintLine(intNum, mlngWidth)
            PrintLine(intNum, mlngHeight)
            PrintLine(intNum, mlngRealWidth)
            PrintLine(intNum, mlngRealHeight)
            PrintLine(intNum, msngScaleBitMap)
            '相手方
            PrintLine(intNum, msngScale2)
            PrintLine(intNum, mlngLeft2)
            PrintLine(intNum, mlngTop2)
            PrintLine(intNum, mlngWidth2)
            PrintLine(intNum, mlngHeight2)
            PrintLine(intNum, mlngRealWidth2)
            PrintLine(intNum, mlngRealHeight2)
            PrintLine(intNum, mlngPosX)
            PrintLine(intNum, mlngPosY)
        End If
        FileClose(intNum)

        ' When a reduced copy exists, modes 7 and 8 discard it and keep the full-size output.
        ' Other modes display it through FileDisp as mode 1, save it again at 150 dpi and copy it
        ' over the output file; the reduced copy is deleted on both outcomes of the copy.
        strZoomDown = gIni.strWorkFolder & "\ZoomDown.jpg"
        If My.Computer.FileSystem.FileExists(strZoomDown) = True Then
            On Error Resume Next
            If gintMode = 7 Then
                My.Computer.FileSystem.DeleteFile(strZoomDown)
            ElseIf gintMode = 8 Then
                My.Computer.FileSystem.DeleteFile(strZoomDown)
            Else
                Dim strWork As String
                Dim intWorkMode As Short
                ' FileDisp reads the file name from txtFileName and branches on gintMode, so both
                ' are swapped for the call and restored afterwards.
                strWork = txtFileName.Text
                intWorkMode = gintMode
                gintMode = 1
                txtFileName.Text = strZoomDown
                FileDisp()
                txtFileName.Text = strWork
                gintMode = intWorkMode
                leadMain.BitmapXRes = 150
                leadMain.BitmapYRes = 150

                On Error Resume Next
                leadMain.Save(strZoomDown, 10, 24, 2, 0)
                On Error GoTo 0
                My.Computer.FileSystem.CopyFile(strZoomDown, mstrDirName & "\" & mstrOutName, True)
                If Err.Number = 0 Then
                    My.Computer.FileSystem.DeleteFile(strZoomDown)
                Else
                    My.Computer.FileSystem.DeleteFile(strZoomDown)
                End If
            End If
        End If
        System.Windows.Forms.Application.Exit()

    End Sub

    ''' <summary>
    ''' Restores the start snapshot and clears the tilt tracking, since the accumulated angle is
    ''' counted from that snapshot; the view is moved to the top-left without changing its size.
    ''' </summary>
    Private Sub cmdPre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPre.Click

        If leadMain.Bitmap = 0 Then
            Exit Sub
        End If
        leadMain.Load(mstrStartName, 24, 1, 1)
        leadMain.DstTop = 0
        leadMain.DstLeft = 0
        leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)

        mintTiltCnt = 0
        mdecRotate = 0D
        lblTilt.Text = ""
    End Sub

    ''' <summary>
    ''' Applies a fixed contrast of 600 and, except for TWAIN images (mode 4), converts to 8-bit
    ''' grayscale.
    ''' </summary>
    Private Sub cmdGray_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGray.Click


        If leadMain.Bitmap = 0 Then Exit Sub
        leadMain.HistoContrast(600)
        leadMain.ForceRepaint()

        If gintMode <> 4 Then
            leadMain.Grayscale(8)
            leadMain.ForceRepaint()
        End If

    End Sub

    Private Sub cmdInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInvert.Click

        If leadMain.Bitmap = 0 Then Exit Sub
        leadMain.Invert()
        leadMain.ForceRepaint()

    End Sub

    ''' <summary>
    ''' Rotates the image a quarter turn through leadContener. The tilt handlers pass degrees times
    ''' 100 to Rotate, so 9000 is 90 degrees; the fill colour is blue. The container is first made
    ''' square using the larger of its two sides.
    ''' </summary>
    Private Sub cmdRotate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRotate.Click

        If leadMain.Bitmap = 0 Then Exit Sub
        leadContener.Bitmap = leadMain.Bitmap

        If (leadContener.Height > leadContener.Width) Then
            leadContener.Width = (leadContener.Height)
        Else
            leadContener.Height = (leadContener.Width)
        End If

        leadContener.Rotate(9000, True, RGB(0, 0, 255))
        leadContener.ForceRepaint()
        leadMain.Bitmap = leadContener.Bitmap
        leadMain.ForceRepaint()

    End Sub

    Private Sub frmImage2JPG_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' Runs on every close. Only a user close, which includes Me.Close, writes the -9 cancel
    ''' marker, so the result written by cmdOK_Click survives Application.Exit. Every close then
    ''' writes SUB02A.DAT containing END and deletes the start snapshot and the undo file.
    ''' </summary>
    Private Sub frmImage2JPG_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim CloseReason As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Select Case CloseReason
            Case CloseReason.UserClosing
                Dim strSUB02 As String
                Dim hFile1 As Short
                strSUB02 = gIni.strUserFolder & "\SUB02.DAT"
                If My.Computer.FileSystem.FileExists(strSUB02) = True Then
                    My.Computer.FileSystem.DeleteFile(strSUB02)
                End If
                hFile1 = FreeFile
                FileOpen(hFile1, strSUB02, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
                PrintLine(hFile1, "-9")
                FileClose(hFile1)
        End Select

        Dim strSUB02A As String
        Dim hFile1A As Short

        strSUB02A = gIni.strUserFolder & "\SUB02A.DAT"
        If My.Computer.FileSystem.FileExists(strSUB02A) = True Then
            My.Computer.FileSystem.DeleteFile(strSUB02A)
        End If
        hFile1A = FreeFile
        FileOpen(hFile1A, strSUB02A, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
        PrintLine(hFile1A, "END")
        FileClose(hFile1A)

        If My.Computer.FileSystem.FileExists(mstrStartName) = True Then
            My.Computer.FileSystem.DeleteFile(mstrStartName)
        End If

        If My.Computer.FileSystem.FileExists(mstrUndoName) = True Then
            My.Computer.FileSystem.DeleteFile(mstrUndoName)
        End If

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' In erase mode a press starts a new rectangle at the pointer. Otherwise, if no region is
    ''' being marked and ReadyToDrag is set, the press lifts the marked region into a floater over
    ''' the same screen area and starts a drag; RgnPaste calls this method with a synthetic event
    ''' for that purpose.
    ''' </summary>
    Private Sub leadMain_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain.MouseDownEvent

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

        Else
            If (leadMain.RgnMarkingMode <> 0) Then Exit Sub
            If ReadyToDrag = True Then
                Dim lLeft As Object, lTop As Object
                Dim RgnWidth As Object, RgnHeight As Object

                leadMain.ScaleMode = 1
                StartY = eventArgs.y
                StartX = eventArgs.x
                ZoomFactorX = leadMain.DstWidth / leadMain.SrcWidth
                ZoomFactorY = leadMain.DstHeight / leadMain.SrcHeight
                lLeft = ((eventArgs.x / ZoomFactorX) - (leadMain.DstLeft / ZoomFactorX)) + leadMain.SrcLeft
                lTop = ((eventArgs.y / ZoomFactorY) - (leadMain.DstTop / ZoomFactorY)) + leadMain.SrcTop
                leadMain.RgnFrameType = 0
                leadMain.Floater = leadMain.Bitmap
                ' The floater rectangle is the region converted to display coordinates as (RgnLeft
                ' - SrcLeft) * ZoomFactorX + DstLeft; region left 200 with SrcLeft 0, zoom 0.5 and
                ' DstLeft 10 gives a floater left of 110.
                lTop = (((leadMain.RgnTop - leadMain.SrcTop) * ZoomFactorY) + leadMain.DstTop)
                lLeft = (((leadMain.RgnLeft - leadMain.SrcLeft) * ZoomFactorX) + leadMain.DstLeft)
                RgnWidth = leadMain.RgnWidth * ZoomFactorX
                RgnHeight = leadMain.RgnHeight * ZoomFactorY
                leadMain.SetFloaterDstRect(lLeft, lTop, RgnWidth, RgnHeight)

                ' FloaterX and FloaterY hold the floater's current display position for the move
                ' handler.
                FloaterY = leadMain.FloaterDstTop
                FloaterX = leadMain.FloaterDstLeft
                leadMain.FloaterVisible = True
                Dragging = True
                ReadyToDrag = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' In erase mode, while the left button is held, the rubber band is redrawn from the start
    ''' point: first the rectangle to the previous end point, then the one to the current point,
    ''' both with DrawPersistence off, which the mouse-up handler turns on for the real erase.
    ''' Otherwise, a floater being dragged with the left button follows the pointer.
    ''' </summary>
    Private Sub leadMain_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain.MouseMoveEvent


        If mintEraseMode = 1 Then
            If eventArgs.button = 1 Then
                Dim StartXBef As Object, StartYBef As Object
                Dim StartXAft As Object, StartYAft As Object
                Dim Diffv As Object, DiffH As Object
                Dim StartXoa As Object, StartYoa As Object
                Dim DiffVoa As Object, DiffHoa As Object

                leadMain.DrawPenStyle = 0
                leadMain.DrawMode = 6
                leadMain.DrawFillStyle = 1
                leadMain.DrawPersistence = False


                ' Each rectangle is normalised to its top-left corner and absolute size, so
                ' dragging up or left works: start (100,100) and end (60,130) give left 60, top
                ' 100, width 40 and height 30.
                StartXBef = EndX
                StartYBef = EndY
                EndX = eventArgs.x
                EndY = eventArgs.y

                If EndX > StartX Then
                    StartXAft = StartX
                Else
                    StartXAft = EndX
                End If

                If EndY > StartY Then
                    StartYAft = StartY
                Else
                    StartYAft = EndY
                End If


                If StartXBef > StartX Then
                    StartXoa = StartX
                Else
                    StartXoa = StartXBef
                End If

                If StartYBef > StartY Then
                    StartYoa = StartY
                Else
                    StartYoa = StartYBef
                End If

                Diffv = Math.Abs(StartY - EndY)
                DiffH = Math.Abs(StartX - EndX)

                DiffVoa = Math.Abs(StartY - StartYBef)
                DiffHoa = Math.Abs(StartX - StartXBef)

                Select Case DrawObject
                    Case 0
                        leadMain.DrawRectangle(StartXoa, StartYoa, DiffHoa, DiffVoa)
                        leadMain.DrawRectangle(StartXAft, StartYAft, DiffH, Diffv)

                    Case 1
                        leadMain.DrawRectangle(StartXoa, StartYoa, DiffHoa, DiffVoa)
                        leadMain.DrawRectangle(StartXAft, StartYAft, DiffH, Diffv)

                    Case 2
                        leadMain.DrawRectangle(StartXoa, StartYoa, DiffHoa, DiffVoa)
                        leadMain.DrawRectangle(StartXAft, StartYAft, DiffH, Diffv)
                End Select
            End If
        Else
            If (leadMain.RgnMarkingMode <> 0) Then Exit Sub
            ' The floater moves only while the pointer is inside it; StartX and StartY are then
            ' reset to the pointer, so each event moves it by the distance since the last one, for
            ' example 12 to the right when x goes from 100 to 112.
            If (Dragging = True) And (eventArgs.button = 1) And (leadMain.Floater <> 0) Then
                If (leadMain.IsPtInFloater(eventArgs.x, eventArgs.y)) Then
                    Dim xDistanceFromOrigin As Short, yDistanceFromOrigin As Short

                    xDistanceFromOrigin = (eventArgs.x - StartX)
                    yDistanceFromOrigin = (eventArgs.y - StartY)

                    Dim lLeft As Short, lTop As Short
                    Dim ImgWidth As Object, ImgHeight As Object
                    lLeft = FloaterX + xDistanceFromOrigin
                    lTop = FloaterY + yDistanceFromOrigin
                    ImgWidth = leadMain.FloaterDstWidth
                    ImgHeight = leadMain.FloaterDstHeight
                    leadMain.SetFloaterDstRect(lLeft, lTop, ImgWidth, ImgHeight)
                    FloaterY = lTop
                    FloaterX = lLeft
                    StartY = eventArgs.y
                    StartX = eventArgs.x
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finishes a mouse action according to the mode. In zoom mode (mintCurrentMode 1) the left
    ''' button zooms in by a factor of 1.2 and any other button zooms out by 1.2 around the click.
    ''' In mode 2 the method continues only for a finished region marking or an erase; any other
    ''' mode continues straight to the erase or region handling.
    ''' </summary>
    Private Sub leadMain_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain.MouseUpEvent

        Dim LocalLeadMain As AxTalsaZa.AxLEAD = leadMain
        Select Case mintCurrentMode
            Case 1

                ' Nothing is done while the view has no size.
                If LocalLeadMain.DstWidth <= 0 Or LocalLeadMain.DstHeight <= 0 Then Exit Sub
                Dim intSX As Integer = c2bX(eventArgs.x)
                Dim intSY As Integer = c2bY(eventArgs.y)
                Dim intNewWidth As Integer, intNewHeight As Integer
                Dim intNewLeft As Integer, intNewTop As Integer

                '拡大
                If eventArgs.button = 1 Then
                    ' Zooming keeps each displayed side between 100 and 10000 pixels; a step that
                    ' would leave that range only beeps.
                    If LocalLeadMain.DstWidth * 1.2 > 10000 Or LocalLeadMain.DstHeight * 1.2 > 10000 Then
                        Beep()
                        Exit Sub
                    End If
                    intNewWidth = CInt(LocalLeadMain.DstWidth * 1.2)
                    intNewHeight = CInt(LocalLeadMain.DstHeight * 1.2)
                Else
                    If LocalLeadMain.DstWidth / 1.2 < 100 Or LocalLeadMain.DstHeight / 1.2 < 100 Then
                        Beep()
                        Exit Sub
                    End If
                    intNewWidth = CInt(LocalLeadMain.DstWidth / 1.2)
                    intNewHeight = CInt(LocalLeadMain.DstHeight / 1.2)
                End If

                'マウスの位置とLeadの中心位置の差
                intSX = CInt(intSX * intNewWidth / LocalLeadMain.SrcWidth - eventArgs.x)
                intSY = CInt(intSY * intNewHeight / LocalLeadMain.SrcHeight - eventArgs.y)

                If intSX > 0 Then
                    intNewLeft = 0 - intSX
                Else
                    intNewLeft = 0
                End If

                If intSY > 0 Then
                    intNewTop = 0 - intSY
                Else
                    intNewTop = 0
                End If

                LocalLeadMain.SetDstRect(intNewLeft, intNewTop, intNewWidth, intNewHeight)
                LocalLeadMain.SetDstClipRect(intNewLeft, intNewTop, intNewWidth, intNewHeight)

                ' PaintZoomFactor is the new width as a percentage of the source width, e.g. 1200
                ' / 1000 * 100 = 120.
                LocalLeadMain.PaintSizeMode = 4
                LocalLeadMain.PaintZoomFactor = CSng(intNewWidth / LocalLeadMain.SrcWidth * 100)
                LocalLeadMain.ForceRepaint()
                Exit Sub

            Case 2
                If (leadMain.RgnMarkingMode = 1) Then

                ElseIf mintEraseMode = 1 Then

                Else
                    Exit Sub
                End If

        End Select

        ' The bitmap is saved to the undo file before each erase, so Undo returns only to the
        ' state before the latest rectangle.
        If mintEraseMode = 1 Then
            ' 保存せず消しゴムをしている（アンドゥバッファに今の状態が残っていない）
            Dim lLeft1 As Object, lTop1 As Object
            Dim RgnWidth1 As Object, RgnHeight1 As Object

            On Error Resume Next
            Call leadMain.Save(mstrUndoName, 10, 24, 2, 0)
            cmdUndo.Enabled = True
            On Error GoTo 0

            ' The erase paints a persistent white-filled rectangle over the area dragged out since
            ' the press, normalised in the same way as in the move handler.
            leadMain.DrawPenStyle = 0
            leadMain.DrawPenWidth = 2
            leadMain.DrawPenColor = System.Drawing.Color.White
            leadMain.DrawMode = 13
            leadMain.DrawFillColor = System.Drawing.Color.White
            leadMain.DrawFillStyle = 0
            leadMain.DrawPersistence = True

            EndX = eventArgs.x
            EndY = eventArgs.y

            If EndX > StartX Then
                lLeft1 = StartX
            Else
                lLeft1 = EndX
            End If

            If EndY > StartY Then
                lTop1 = StartY
            Else
                lTop1 = EndY
            End If

            RgnHeight1 = Math.Abs((StartY - EndY))
            RgnWidth1 = Math.Abs((StartX - EndX))

            Select Case DrawObject
                Case 0
                    leadMain.DrawRectangle(CType(lLeft1, Single), CType(lTop1, Single), CType(RgnWidth1, Single), CType(RgnHeight1, Single))
                Case 1
                    leadMain.DrawRectangle(CType(lLeft1, Single), CType(lTop1, Single), CType(RgnWidth1, Single), CType(RgnHeight1, Single))
                Case 2
                    leadMain.DrawRectangle(CType(lLeft1, Single), CType(lTop1, Single), CType(RgnWidth1, Single), CType(RgnHeight1, Single))
            End Select

        Else

            ' A finished marking turns marking off and sets ReadyToDrag; Yes replaces the image
            ' with the region through RgnPaste, No discards the floater and the region and returns
            ' the control to scale mode 3.
            If (leadMain.RgnMarkingMode <> 0) Then
                leadMain.RgnMarkingMode = 0
                leadMain.RgnFrameType = 1
                ReadyToDrag = True
                If MsgBox("選択した領域を新しい画像とします。" + Chr(13) + Chr(10) + "  よろしいですか？", MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    RgnPaste()
                Else
                    ReadyToDrag = False
                    leadMain.FloaterVisible = False
                    leadMain.Floater = 0
                    Call leadMain.FreeRgn()
                    leadMain.ScaleMode = 3
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts region selection: leaves erase mode and disables Undo, leaves zoom mode with the same
    ''' toolbar update as cmdErase_Click, and sets RgnMarkingMode 1 so the next drag marks a region
    ''' and the mouse-up handler offers to crop to it.
    ''' </summary>
    Private Sub cmdSelRgn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelRgn.Click


        Dim intPreIndex As Short
        Dim intNewIndex As Short

        If mintEraseMode = 1 Then
            mintEraseMode = 0
            cmdErase.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            cmdUndo.Enabled = False
        End If

        If mintCurrentMode = 1 Then
            intPreIndex = 4
            CType(tlbMain.Items(CInt(intPreIndex)), System.Windows.Forms.ToolStripButton).Checked = False
            intNewIndex = 2
            ChangeMode(intNewIndex)
            '倍率指示
            CType(tlbMain.Items(CInt(intPreIndex - 1)), System.Windows.Forms.ToolStripButton).Checked = True
        End If

        leadMain.RgnMarkingMode = 1

    End Sub

    ''' <summary>
    ''' Shows the image at actual size (ZoomAlign_0) or fitted to the control (ZoomAlign_1), chosen
    ''' by control name, and moves the toolbar check between items 0 and 1 according to
    ''' gintScaleType; a value below 1 is raised to 1 so the item index is never negative.
    ''' </summary>
    Private Sub ZoomAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZoomAlign_1.Click, ZoomAlign_0.Click

        Dim intMode As Short = 0
        Dim strName As String = eventSender.name

        Select Case strName
            Case "ZoomAlign_0"
                intMode = 0
            Case "ZoomAlign_1"
                intMode = 1
        End Select

        If gintScaleType < 1 Then
            gintScaleType = 1
        End If

        CType(tlbMain.Items(CInt(gintScaleType - 1)), System.Windows.Forms.ToolStripButton).Checked = False
        Select Case intMode
            Case 0  '実寸
                If leadMain.Bitmap <> 0 Then
                    leadMain.SetDstRect(0, 0, leadMain.BitmapWidth, leadMain.BitmapHeight)
                    leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
                End If
                leadMain.PaintSizeMode = 0
                gintScaleType = 1
            Case 1  'ぴったり
                If leadMain.Bitmap <> 0 Then


                    ' Fitting keeps the aspect ratio: the side with the larger bitmap-to-control
                    ' ratio fills the control. A 2000 x 1000 bitmap in an 800 x 600 control gives
                    ' ratios 2.5 and 1.67, so the width fills and the height is 800 * 1000 / 2000
                    ' = 400.
                    If (leadMain.BitmapWidth / leadMain.Width) < (leadMain.BitmapHeight / leadMain.Height) Then
                        leadMain.SetDstRect(0, 0, (leadMain.Height * leadMain.BitmapWidth / leadMain.BitmapHeight), leadMain.Height)
                    Else
                        leadMain.SetDstRect(0, 0, leadMain.Width, (leadMain.Width * leadMain.BitmapHeight / leadMain.BitmapWidth))
                    End If

                    leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
                End If
                leadMain.PaintSizeMode = 3
                gintScaleType = 2
        End Select

        CType(tlbMain.Items(CInt(gintScaleType - 1)), System.Windows.Forms.ToolStripButton).Checked = True

    End Sub

    ''' <summary>
    ''' Runs the one-time start-up while Tag is still "Initialize" from frmImage2JPG_Load; each
    ''' branch that goes on clears Tag, so later activations only reset gstrLeadCary. Start-up
    ''' clears leftover temporary files and reads the job from SUB02.DAT. It then aborts with -9,
    ''' opens revision comparison, loads the edit file directly, or asks for a source mode.
    ''' </summary>
    Private Sub frmImage2JPG_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Dim strSUB02 As String
        Dim hFile1 As Short
        Dim X As Short
        Dim strZoomDown As String


        ' The zoom and drag modes (basZumenComp.ChangeMode) draw on the control named here; frmComp
        ' sets its own while it is open.
        gstrLeadCary = "frmImage2JPG"

        If Me.Tag = "Initialize" Then
            txtFileName.ReadOnly = True
            gstrLeadCary = "frmImage2JPG"

            ' The one-time Tag gate keeps the work folder from being prefixed onto these names
            ' twice.
            mstrStartName = gIni.strWorkFolder & "\" & mstrStartName

            If My.Computer.FileSystem.FileExists(mstrStartName) = True Then
                My.Computer.FileSystem.DeleteFile(mstrStartName)
            End If

            strZoomDown = gIni.strWorkFolder & "\ZoomDown.jpg"
            If My.Computer.FileSystem.FileExists(strZoomDown) = True Then
                My.Computer.FileSystem.DeleteFile(strZoomDown)
            End If


            mstrUndoName = gIni.strWorkFolder & "\" & mstrUndoName

            If My.Computer.FileSystem.FileExists(mstrUndoName) = True Then
                My.Computer.FileSystem.DeleteFile(mstrUndoName)
            End If


            cmdUndo.Enabled = False

            Dim strDatas(14) As String

            'Open SUB02.DAT
            strSUB02 = gIni.strUserFolder & "\SUB02.DAT"
            ' Without SUB02.DAT there is no job, and cmdCancel_Click writes -9 and exits.
            If My.Computer.FileSystem.FileExists(strSUB02) = False Then
                cmdCancel_Click(cmdCancel, New System.EventArgs())
                Exit Sub
            End If

            mstrKanriNo = ""
            mintZumenNo = -1
            mstrPlanFname = ""
            mstrDirName = ""
            mstrOutName = ""
            mstrMode = ""

            'Open SUB02DAT
            hFile1 = FreeFile()
            FileOpen(hFile1, strSUB02, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)
            ' At most 14 lines are read; a shorter file ends the loop early and leaves the
            ' remaining fields at their defaults.
            For X = 0 To 13
                If Not EOF(hFile1) Then
                    strDatas(X) = LineInput(hFile1)

                    Select Case X
                        Case 0
                            mstrKanriNo = Trim(strDatas(X))
                        Case 1
                            mintZumenNo = CShort(strDatas(X)) + 1
                        Case 2
                            mstrPlanFname = Trim(strDatas(X))
                        Case 3
                            mstrDirName = Trim(strDatas(X))
                        Case 4
                            mstrOutName = Trim(strDatas(X))
                        Case 5
                            mstrMode = Trim(strDatas(X))
                        Case 6
                            If Trim(strDatas(X)) <> "" Then
                                msngScale = CSng(strDatas(X))
                            Else
                                msngScale = 0
                            End If
                        Case 7
                            If Trim(strDatas(X)) <> "" Then
                                ' Integer geometry is parsed as Single and then rounded by CInt,
                                ' so "12.6" becomes 13.
                                mlngLeft = CInt(CSng(strDatas(X)))
                            Else
                                mlngLeft = 0
                            End If
                        Case 8
                            If Trim(strDatas(X)) <> "" Then
                                mlngTOP = CInt(CSng(strDatas(X)))
                            Else
                                mlngTOP = 0
                            End If
                        Case 9
                            If Trim(strDatas(X)) <> "" Then
                                mlngWidth = CInt(CSng(strDatas(X)))
                            Else
                                mlngWidth = 0
                            End If
                        Case 10
                            If Trim(strDatas(X)) <> "" Then
                                mlngHeight = CInt(CSng(strDatas(X)))
                            Else
                                mlngHeight = 0
                            End If
                        Case 11
                            If Trim(strDatas(X)) <> "" Then
                                mlngRealWidth = CInt(CSng(strDatas(X)))
                            Else
                                mlngRealWidth = 0
                            End If
                        Case 12
                            If Trim(strDatas(X)) <> "" Then
                                mlngRealHeight = CInt(CSng(strDatas(X)))
                            Else
                                mlngRealHeight = 0
                            End If
                        Case 13
                            If Trim(strDatas(X)) <> "" Then
                                msngScaleBitMap = CSng(strDatas(X))
                            Else
                                msngScaleBitMap = 0
                            End If
                    End Select
                Else
                    Exit For
                End If
            Next
            FileClose(hFile1)
            If mstrKanriNo = "-9" Or CBool(mintZumenNo = -1) Then
                'Open SUB02.DAT
                strSUB02 = gIni.strUserFolder & "\SUB02.DAT"
                If My.Computer.FileSystem.FileExists(strSUB02) Then
                    My.Computer.FileSystem.DeleteFile(strSUB02)
                End If
                hFile1 = FreeFile
                FileOpen(hFile1, strSUB02, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
                PrintLine(hFile1, "-9")
                FileClose(hFile1)
                Me.Close()
                Exit Sub
            End If
            If mstrMode <> "Rev" And mstrMode <> "Edit" Then
                mstrMode = "New"
            End If

            ' Rev goes to gintMode 7, where cmdFileOpen_Click shows frmCompRev. Edit goes to
            ' gintMode 8 and loads mstrPlanFname from mstrDirName, with the source, selection,
            ' rotation and tilt controls hidden. New lets the user pick the source.
            If mstrMode = "Rev" Then
                Me.Tag = ""
                gintMode = 7
                cmdFileOpen_Click(cmdFileOpen, New System.EventArgs())
            ElseIf mstrMode = "Edit" Then
                Me.Tag = ""
                gintMode = 8
                txtFileName.Text = mstrDirName & "\" & mstrPlanFname
                cmdMode.Visible = False
                cmdFileOpen.Visible = False
                txtFileName.Visible = False
                cmdSelRgn.Visible = False
                cmdRotate.Visible = False
                cmdTilt.Visible = False
                FileDisp()

            Else
                Me.Tag = ""
                frmModeDialog.ShowDialog()
                If gintMode = -9 Then
                    'Open SUB02.DAT
                    strSUB02 = gIni.strUserFolder & "\SUB02.DAT"
                    If My.Computer.FileSystem.FileExists(strSUB02) Then
                        My.Computer.FileSystem.DeleteFile(strSUB02)
                    End If
                    hFile1 = FreeFile
                    FileOpen(hFile1, strSUB02, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
                    PrintLine(hFile1, "-9")
                    FileClose(hFile1)
                    Me.Close()
                    Exit Sub
                End If
                cmdFileOpen_Click(cmdFileOpen, New System.EventArgs())
            End If

            ' The saved window state is applied only when it is Maximized.
            If gIni.WinState_01 = FormWindowState.Maximized Then
                Me.WindowState = gIni.WinState_01
            End If
        End If

    End Sub



    ''' <summary>
    ''' Marks the form for the one-time start-up in frmImage2JPG_Activated and fills the button
    ''' arrays.
    ''' </summary>
    Private Sub frmImage2JPG_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '初期化
        Me.Tag = "Initialize"
        ZoomAlign(0) = ZoomAlign_0
        ZoomAlign(1) = ZoomAlign_1

        cmdContrast(0) = cmdContrast_0
        cmdContrast(1) = cmdContrast_1


        cmdFileOpen.Visible = False

    End Sub

    ''' <summary>
    ''' Renders a DXF file into a new bitmap the size of leadMain's client area at 100 dpi. The
    ''' bitmap's device context is first filled with a solid background brush, then DxfPreView32
    ''' draws the file into the same context; gintColorMode and gblnMojiFlg choose its last and
    ''' fourth arguments. The function returns True whenever it finishes.
    ''' </summary>
    Private Function ConvertDXF(ByRef strDXFFileName As String, ByRef strSourcePath As String, ByRef strPrevPath As String) As Boolean

        ConvertDXF = False

        leadMain.ScaleMode = 6
        leadMain.ScaleWidth = 840
        leadMain.ScaleHeight = 594
        leadMain.ScaleMode = 3

        Dim hBrush As Integer
        Dim tRect As RECT
        Dim SBY As Single

        SBY = 1

        ' 裡画像の場合、用紙サイズだけ確定して枠は描いておく
        leadMain.CreateBitmap(leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height, 4) '裡画像作成

        leadMain.BitmapXRes = 100
        leadMain.BitmapYRes = 100


        ' The brush is a GDI object and is deleted once FillRect has used it.
        hBrush = CreateSolidBrush(RGB(256, 256, 256)) '背景色ブラシ
        tRect.Right_Renamed = leadMain.Width
        tRect.Bottom = leadMain.Height
        FillRect(leadMain.GetBitmapDC, tRect, hBrush)
        Call leadMain.ReleaseBitmapDC() 'これが無いと消えるぅ～
        DeleteObject(hBrush)

        If gintColorMode = 2 Then
            If gblnMojiFlg = True Then
                DxfPreView32(leadMain.hWnd, leadMain.GetBitmapDC, strDXFFileName, -1, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height, 2)
            Else
                DxfPreView32(leadMain.hWnd, leadMain.GetBitmapDC, strDXFFileName, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height, 2)
            End If
        Else
            If gblnMojiFlg = True Then
                DxfPreView32(leadMain.hWnd, leadMain.GetBitmapDC, strDXFFileName, -1, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height, 24)
            Else
                DxfPreView32(leadMain.hWnd, leadMain.GetBitmapDC, strDXFFileName, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height, 24)
            End If
        End If
        Call leadMain.ReleaseBitmapDC() 'これが無いと消えるぅ～

        ConvertDXF = True

    End Function


    ''' <summary>
    ''' Creates strPath and any missing parent folders. If the path is not an existing directory,
    ''' MkDir is tried; if that fails, the parent from GetFilePath is created first by recursion and
    ''' MkDir is tried again without error trapping. For C:\a\b\c with only C:\a present, MkDir c
    ''' fails, the recursion creates C:\a\b, and then c is created.
    ''' </summary>
    Public Sub CreateFolderRecursive(ByVal strPath As String)

        Dim intAttr As Short
        Dim intErrNumber As Short

        On Error Resume Next
        intAttr = CInt(GetAttr(strPath))
        intErrNumber = CShort(Err.Number)
        On Error GoTo 0
        If (intAttr And FileAttribute.Directory) <> FileAttribute.Directory Or intErrNumber <> 0 Then
            On Error Resume Next
            MkDir(strPath)
            intErrNumber = CShort(Err.Number)
            On Error GoTo 0

            If intErrNumber Then
                CreateFolderRecursive(GetFilePath(strPath))
                MkDir(strPath)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the bitmap to strFileName as JPEG. If the image's longer side is more than an A4 page
    ''' height at its own resolution, it also writes a reduced copy to ZoomDown.jpg in the work
    ''' folder, which cmdOK_Click uses. Returns False only when the save fails and the user declines
    ''' to continue; if the saved file cannot be read back, it returns True with no reduced copy.
    ''' </summary>
    Private Function SaveJpeg(ByRef strFileName As String, ByRef intColorDepth As Short, ByRef intQuality As Short) As Boolean
        Dim intErrNumber As Short   'エラー格納

        ' Modes 1 and 2 are saved at 150 dpi; other modes keep the bitmap's current resolution.
        If gintMode = 1 Or gintMode = 2 Then
            leadMain.BitmapXRes = 150
            leadMain.BitmapYRes = 150

        End If
        On Error Resume Next
        leadMain.Save(strFileName, 10, intColorDepth, intQuality, 0)
        intErrNumber = CShort(Err.Number)
        On Error GoTo 0
        If intErrNumber Then
            If MsgBox(ErrorToString(intErrNumber) & "(" & CStr(intErrNumber) & ")" & vbCrLf & "エラーが発生しました。処理を続行しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                Return False
            End If
        End If

        ' In modes 1 and 2 the saved file is reloaded into leadMain through FileDisp, with
        ' txtFileName swapped and restored, and its header is read, so the size check uses the
        ' file just written. Other modes use the Info values from the most recent GetFileInfo
        ' call.
        If gintMode = 1 Or gintMode = 2 Then
            Dim strTxtFileName As String
            strTxtFileName = txtFileName.Text
            txtFileName.Text = strFileName
            FileDisp()
            txtFileName.Text = strTxtFileName
            leadMain.GetFileInfo(strFileName, 0)
        End If

        Dim lngWidth As Single = leadMain.InfoWidth
        Dim lngHeight As Single = leadMain.InfoHeight
        Dim lngXRes As Single = leadMain.InfoXRes
        Dim lngYRes As Single = leadMain.InfoYRes
        Dim lngBit As Single = leadMain.InfoBits
        Dim dblA4Width As Single = 8.27!             'ＡＮ紙のサイズは有効幅が
        Dim dblA4Height As Single = 11.69!           '約2480ドット,3510ドット
        Dim intFlg As Short
        Dim dblDpiX As Single
        Dim dblDpiY As Single
        Dim dblScaleRate As Single

        intFlg = 0
        dblScaleRate = 1


        ' dblDpiX and dblDpiY hold the page size in inches (pixels divided by dots per inch). The
        ' longer side is compared with 11.69; 3000 x 2000 pixels at 150 dpi is 20 x 13.3 inches,
        ' giving a scale rate of 11.69 / 20 = 0.5845.
        dblDpiX = lngWidth / lngXRes
        dblDpiY = lngHeight / lngYRes

        '指定されたDPIと縦横比で縮小できるフォーマットを探す
        If dblDpiX > dblDpiY Then
            If dblDpiX > dblA4Height Then
                intFlg = 1
                dblScaleRate = dblA4Height / dblDpiX
            End If
        Else
            If dblDpiY > dblA4Height Then
                intFlg = 1
                dblScaleRate = dblA4Height / dblDpiY
            End If
        End If

        If intFlg = 1 Then
            'A4にリサイズ
            Dim strSoueFname As String
            Dim objImg As System.Drawing.Bitmap

            '倍率変更
            picScaleDown.Image = CreateImage(strFileName)
            If picScaleDown.Image Is Nothing Then Return True
            Dim lngImgX As Long
            Dim lngImgY As Long
            Dim objImg2 As System.Drawing.Bitmap = New System.Drawing.Bitmap(picScaleDown.Image)
            lngImgX = CLng(objImg2.Width * dblScaleRate)
            lngImgY = CLng(objImg2.Height * dblScaleRate)
            objImg = New System.Drawing.Bitmap(objImg2, lngImgX, lngImgY)
            picScaleDown.Image = objImg

            strSoueFname = gIni.strWorkFolder & "\ZoomDown.jpg"
            picScaleDown.Image.Save(strSoueFname.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)

            objImg.Dispose()
            objImg2.Dispose()

        End If

        Return True
    End Function

    ''' <summary>
    ''' Makes the marked region the whole image. The synthetic mouse-down takes the drag branch of
    ''' leadMain_MouseDownEvent, because the caller has just set ReadyToDrag and turned marking off,
    ''' and that branch creates the floater framed by the region. The floater passes through
    ''' leadContener into leadMain, the region is freed and the view is reset to 100%.
    ''' </summary>
    Private Sub RgnPaste()
        ' let call their paste function
        Call leadMain_MouseDownEvent(leadMain, New AxTalsaZa._DLeadEvents_MouseDownEvent(1, 0, 0, 0))
        If leadMain.Floater = 0 Then
            Exit Sub
        End If

        leadContener.ScaleMode = leadMain.ScaleMode
        leadContener.Bitmap = leadMain.Floater
        leadMain.FloaterVisible = False
        leadMain.Floater = 0
        Call leadMain.FreeRgn()
        leadMain.Bitmap = leadContener.Bitmap
        leadMain.ScaleMode = 3

        leadMain.SetDstRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)
        leadMain.SetDstClipRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)

        ZoomAlign_Click(ZoomAlign_0, New System.EventArgs) '倍率を100%
    End Sub

    ''' <summary>
    ''' Loads txtFileName into leadMain according to gintMode, then saves the result as the start
    ''' snapshot, resets the view to 100% and clears the tilt tracking. An empty or missing file
    ''' name clears the bitmap and returns before any of that. Callers that need another load path
    ''' swap gintMode and txtFileName around the call.
    ''' </summary>
    Private Sub FileDisp()
        Dim intColorDepth As Short = 24
        Dim intQuality As Short = 2

        'ファイルが選択されていないとき

        If Trim(txtFileName.Text) = "" Then
            leadMain.Bitmap = 0
            Exit Sub

        End If


        If My.Computer.FileSystem.FileExists(Trim(txtFileName.Text)) = False Then
            leadMain.Bitmap = 0
            Exit Sub
        End If

        ' The branches are keyed on gintMode - 1: 0 image file, 4 DXF, 5 comparison (mode 6), 6
        ' revision comparison (mode 7), 7 edit (mode 8). Modes 2 to 4 have no branch, so for them
        ' only the snapshot save and the view reset run.
        Select Case gintMode - 1
            Case 0
                leadMain.PaintWhileLoad = True

                leadMain.UnlockSupport(2, "YOUR_LEAD_UNLOCK_KEY_2")
                leadMain.UnlockSupport(1, "YOUR_LEAD_UNLOCK_KEY_1")

                '10 Bit TIFFなどで保存されたファイルを読み込めるようにする
                leadMain.Load(Trim(txtFileName.Text), 24, 1, 1)
                ' The first load always asks for 24 bits; the header check then decides whether a
                ' second load with other settings is needed.
                leadMain.GetFileInfo(txtFileName.Text, 0)
                If (leadMain.InfoFormat = 10) Then
                    leadMain.ProgressivePasses = -1
                    leadMain.Load(Trim(txtFileName.Text), 0, 0, 1)
                    leadMain.ProgressivePasses = 0
                End If
                leadMain.PaintWhileLoad = False

                leadMain.DstTop = 0
                leadMain.DstLeft = 0
                leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)

                ' Image files are set to 150 dpi, the resolution SaveJpeg also uses for modes 1
                ' and 2.
                leadMain.BitmapXRes = 150
                leadMain.BitmapYRes = 150

            Case 5
                leadMain.PaintWhileLoad = True

                leadMain.UnlockSupport(2, "YOUR_LEAD_UNLOCK_KEY_2")
                leadMain.UnlockSupport(1, "YOUR_LEAD_UNLOCK_KEY_1")

                '10 Bit TIFFなどで保存されたファイルを読み込めるようにする
                leadMain.Load(Trim(txtFileName.Text), 24, 1, 1)
                leadMain.GetFileInfo(txtFileName.Text, 0)
                If (leadMain.InfoFormat = 10) Then
                    leadMain.ProgressivePasses = -1
                    leadMain.Load(Trim(txtFileName.Text), 0, 0, 1)
                    leadMain.ProgressivePasses = 0
                End If
                leadMain.PaintWhileLoad = False

                leadMain.DstTop = 0
                leadMain.DstLeft = 0
                leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
                ' In comparison mode the source file is deleted once loaded; from then on the
                ' start snapshot saved below is the only stored copy that cmdPre_Click can reload.
                If My.Computer.FileSystem.FileExists(Trim(txtFileName.Text)) Then
                    My.Computer.FileSystem.DeleteFile(Trim(txtFileName.Text))
                End If


            Case 6
                leadMain.UnlockSupport(2, "YOUR_LEAD_UNLOCK_KEY_2")
                leadMain.UnlockSupport(1, "YOUR_LEAD_UNLOCK_KEY_1")


                '10 Bit TIFFなどで保存されたファイルを読み込めるようにする
                leadMain.Load(Trim(txtFileName.Text), 24, 1, 1)
                leadMain.GetFileInfo(txtFileName.Text, 0)
                If (leadMain.InfoFormat = 10) Then
                    leadMain.ProgressivePasses = -1
                    leadMain.Load(Trim(txtFileName.Text), 0, 0, 1)
                    leadMain.ProgressivePasses = 0
                End If
                leadMain.PaintWhileLoad = False

                leadMain.DstTop = 0
                leadMain.DstLeft = 0
                leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
                If My.Computer.FileSystem.FileExists(Trim(txtFileName.Text)) Then
                    My.Computer.FileSystem.DeleteFile(Trim(txtFileName.Text))
                End If
                ' Revision comparison also removes VupTmpClip0.jpg from the work folder.
                If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\VupTmpClip0.jpg") Then
                    My.Computer.FileSystem.DeleteFile(gIni.strWorkFolder & "\VupTmpClip0.jpg")
                End If

            Case 4  'DXF
                ' DXF files are rendered into a fresh bitmap rather than loaded.
                ConvertDXF(Trim(txtFileName.Text), GetFilePath(Trim(txtFileName.Text)), My.Application.Info.DirectoryPath)

            Case 7
                leadMain.PaintWhileLoad = True

                leadMain.UnlockSupport(2, "YOUR_LEAD_UNLOCK_KEY_2")
                leadMain.UnlockSupport(1, "YOUR_LEAD_UNLOCK_KEY_1")

                '10 Bit TIFFなどで保存されたファイルを読み込めるようにする
                leadMain.Load(Trim(txtFileName.Text), 24, 1, 1)
                leadMain.GetFileInfo(txtFileName.Text, 0)
                If (leadMain.InfoFormat = 10) Then
                    leadMain.ProgressivePasses = -1
                    leadMain.Load(Trim(txtFileName.Text), 0, 0, 1)
                    leadMain.ProgressivePasses = 0
                End If
                leadMain.PaintWhileLoad = False

                leadMain.DstTop = 0
                leadMain.DstLeft = 0
                leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)

        End Select


        ' Errors in the snapshot save are ignored.
        On Error Resume Next
        leadMain.Save(mstrStartName, 10, intColorDepth, intQuality, 0)
        On Error GoTo 0
        ZoomAlign_Click(ZoomAlign_0, New System.EventArgs) '倍率を100%
        mintTiltCnt = 0
        mdecRotate = 0D
        lblTilt.Text = ""

    End Sub

    ''' <summary>
    ''' Acquires an image from a TWAIN source into leadContener, sizes the display to the form
    ''' width, copies the image into leadMain at 100% and saves the start snapshot. If source
    ''' selection fails with error 20090, the method returns without acquiring; a nonzero
    ''' TwainAcquire result shows a message instead.
    ''' </summary>
    Public Sub LoadTwain()
        Dim vntRet As Object
        Dim blnFlg As Object


        Dim intColorDepth As Short = 24
        Dim intQuality As Short = 2

        '###TWAIN### BEGIN
        ' Setup the error handler.
        On Error GoTo ErrHandler

        ' Make sure all rectangles automatically adjust whenever the bitmap's
        ' size changes.
        leadContener.AutoSetRects = True

        ' Select a TWAIN source if one isn't selected.  When working with
        ' multiple sources you will want to call TwainSelect() instead of
        ' TwainSource().
        ' This will authenticate the user by putting up the UI asking them
        ' to pick a source if one hasn't already been picked.
        ' One could also use TwainLastSelected() instead of TwainSelect().
        ' Just substitute TwainLastSelected() instead of TwainSelect() in
        ' the below line of code.  TwainLastSelected() will not pop up a
        ' dialog asking the user to pick a source if one hasn't already
        ' been picked but instead return an error if a source hasn't been
        ' picked.

        ' Disable automatic error handling.

        On Error Resume Next

        ' TwainSelect runs under On Error Resume Next so its error number can be checked just
        ' after.
        leadContener.TwainSelect(Me.Handle.ToInt32())


        If Err.Number = 20090 Then
            Exit Sub
        End If


        On Error GoTo 0

        ' EnableMethodErrors is switched off so TwainAcquire reports failure through its return
        ' value instead of raising; the earlier setting is restored on both the failure and the
        ' success path.
        blnFlg = leadContener.EnableMethodErrors
        leadContener.EnableMethodErrors = False
        vntRet = leadContener.TwainAcquire(Me.Handle.ToInt32())
        If vntRet <> 0 Then
            MsgBox("TWAIN ﾃﾞﾊﾞｲｽが準備されていません。")
            leadContener.EnableMethodErrors = CBool(blnFlg)
            Exit Sub
        End If

        ' Now that TWAIN has been acquired, restore the error handler.
        On Error GoTo ErrHandler


        leadContener.EnableMethodErrors = CBool(blnFlg)


        leadContener.Top = 0
        leadContener.Left = 0
        leadContener.Width = Me.ClientRectangle.Width
        leadContener.Height = Me.ClientRectangle.Height

        leadContener.BitonalScaling = 2
        leadContener.AutoScroll = True

        leadContener.DstWidth = CSng(leadContener.ClientRectangle.Width)
        leadContener.DstClipWidth = CSng(leadContener.ClientRectangle.Width)
        ' The display height keeps the aspect ratio at the client width: a 2480 x 3508 bitmap in
        ' an 800-pixel-wide client gets 3508 * 800 / 2480, about 1132 pixels.
        vntRet = leadContener.BitmapHeight * leadContener.ClientRectangle.Width / leadContener.BitmapWidth

        leadContener.DstHeight = CSng(vntRet)
        leadContener.DstClipHeight = CSng(vntRet)

        leadContener.ForceRepaint()
        ' leadMain takes the acquired bitmap and is reset to its client area and 100% before the
        ' snapshot is written from leadContener.
        leadMain.Bitmap = leadContener.Bitmap
        leadMain.ScaleMode = 3

        leadMain.SetDstRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)
        leadMain.SetDstClipRect(0, 0, leadMain.ClientRectangle.Width, leadMain.ClientRectangle.Height)

        ZoomAlign_Click(ZoomAlign_0, New System.EventArgs) '倍率を100%


        On Error Resume Next
        leadContener.Save(mstrStartName, 10, intColorDepth, intQuality, 0)
        On Error GoTo 0

        Exit Sub

' An error above 20000 ends the method here; any other error also reaches the end of the method
' without loading anything.
ErrHandler:
        If (Err.Number > 20000) Then
            On Error GoTo 0
            Exit Sub
        End If
        '###TWAIN### END

    End Sub

    ''' <summary>
    ''' Saves a copy wherever the user chooses, as JPEG (filter 1) or BMP (filter 2), after creating
    ''' gIni.strImageFolder when it is set but missing. The image is first written to jpgWork.jpg in
    ''' gIni.strTmpFolderV3, and the chosen folder is kept in gIni.strImageFolder.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim intColorDepth As Short = 24
        Dim intQuality As Short = 2
        Dim strOutput As String
        Dim dlgResult As System.Windows.Forms.DialogResult

        If Trim(gIni.strImageFolder) <> "" Then
            If My.Computer.FileSystem.DirectoryExists(gIni.strImageFolder) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strImageFolder)
            End If
        End If

        With SaveFileDialog1
            SaveFileDialog1.Filter = "Jpg ｲﾒｰｼﾞ|*.jpg|Windows ﾋﾞｯﾄﾏｯﾌﾟ|*.bmp"
            SaveFileDialog1.Title = "ファイルの保存"
            SaveFileDialog1.InitialDirectory = gIni.strImageFolder
            dlgResult = SaveFileDialog1.ShowDialog()
            If (dlgResult = Windows.Forms.DialogResult.OK) Then
                If (SaveFileDialog1.FileName <> "") Then

                    strOutput = ""
                    strOutput = gIni.strTmpFolderV3 & "\jpgWork.jpg"
                    leadMain.Save(strOutput, 10, intColorDepth, intQuality, 0)


                    Select Case SaveFileDialog1.FilterIndex
                        Case 1
                            strOutput = SaveFileDialog1.FileName

                            leadMain.Save(strOutput, 10, intColorDepth, intQuality, 0)
                            ' SaveJpeg may also write ZoomDown.jpg; in modes 1 and 2 it reloads
                            ' the saved file, which also replaces the start snapshot and clears
                            ' the tilt tracking.
                            SaveJpeg(strOutput, 24, 2)
                        Case 2
                            strOutput = SaveFileDialog1.FileName

                            leadMain.Save(strOutput, 6, intColorDepth, intQuality, 0)
                    End Select
                    gIni.strImageFolder = GetFilePath(SaveFileDialog1.FileName)
                End If
            End If
        End With

        ' The current directory is set back to the application folder because the file dialog can
        ' change it.
        IO.Directory.SetCurrentDirectory(My.Application.Info.DirectoryPath)

    End Sub

    ''' <summary>
    ''' Reloads the undo file written before the latest erase and disables Undo, so only one step
    ''' can be undone.
    ''' </summary>
    Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo.Click

        If leadMain.Bitmap = 0 Then Exit Sub

        If (My.Computer.FileSystem.FileExists(mstrUndoName)) Then

            leadMain.Load(mstrUndoName, 24, 1, 1)
            cmdUndo.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Reads an image file into a new in-memory Bitmap: the stream is closed and the decoded image
    ''' disposed once it has been copied, so the file is not left open, and the garbage collector is
    ''' run. Error number 7 closes the stream quietly; any other error shows its number and text.
    ''' Both error paths return Nothing, which SaveJpeg treats as no reduced copy.
    ''' </summary>
    Public Function CreateImage(ByVal filename As String) As System.Drawing.Image

        On Error GoTo ERR_PROC

        Dim xStream As System.IO.FileStream
        Dim iRtn As System.Drawing.Image
        Dim xImg As System.Drawing.Image

        xStream = New System.IO.FileStream(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        xImg = System.Drawing.Image.FromStream(xStream)
        iRtn = New System.Drawing.Bitmap(xImg)
        xImg.Dispose()
        xStream.Close()

        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()

        Return iRtn

ERR_PROC:
        If Err.Number = 7 Then
            On Error Resume Next
            xStream.Close()
            On Error GoTo 0

            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()

        Else
            MsgBox(("CreateImage ERR=" _
                            & (Err.Number.ToString _
                            & ((Chr(13) & Chr(10)) _
                            & ErrorToString(Err.Number)))), MsgBoxStyle.Exclamation, My.Application.Info.Title)
            On Error GoTo 0
        End If


    End Function
    ''' <summary>
    ''' Corrects tilt through frmTiltWork. frmTilt supplies a direction and an angle, and direction
    ''' 0 turns the angle into 360 minus it, so 2.5 becomes 357.5. The image is saved to
    ''' Tilt_0.jpeg, frmTiltWork writes the rotated result to Tilt_1.jpeg, and on OK that file is
    ''' loaded at 150 dpi. Once frmTiltWork has closed, both files are deleted whichever way it
    ''' closed.
    ''' </summary>
    Private Sub cmdTilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTilt.Click
        Dim Result As DialogResult
        Dim intResult As Short
        Dim lngDegree As Integer
        Dim singDegree As Decimal
        Dim strTmp0 As String
        Dim strTmp1 As String
        Dim intColorDepth As Short = 24
        Dim intQuality As Short = 2

        If leadMain.Bitmap = 0 Then Exit Sub
        Dim strMsg As String

        '現在の画像を保持
        leadContener.Bitmap = leadMain.Bitmap

        If (leadContener.Height > leadContener.Width) Then
            leadContener.Width = (leadContener.Height)
        Else
            leadContener.Height = (leadContener.Width)
        End If

        intResult = 0
        singDegree = 0
        lngDegree = 0
        Result = frmTilt.ShowDialog()   '回転方向と角度は必須
        If Result = System.Windows.Forms.DialogResult.Cancel Then
            frmTilt.Dispose()
            Exit Sub
        End If

        intResult = CShort(frmTilt.mintRotate)
        singDegree = CDec(frmTilt.msngTilt)
        frmTilt.Dispose()

        If intResult = 0 Then
            '逆角度
            singDegree = (360 - singDegree)
        End If

        lngDegree = CInt((singDegree * 100))

        Me.Cursor = Cursors.WaitCursor

        strTmp0 = gIni.strWorkFolder & "\Tilt_0.jpeg"
        intColorDepth = 24
        intQuality = 2
        leadMain.Save(strTmp0, 10, intColorDepth, intQuality, 0)

        strTmp1 = gIni.strWorkFolder & "\Tilt_1.jpeg"

        frmTiltWork.mstrFileNameOrg = strTmp0
        frmTiltWork.mstrFileNameTilt = strTmp1
        frmTiltWork.msngTilt = singDegree
        Result = frmTiltWork.ShowDialog()
        frmTiltWork.Dispose()
        If Result = System.Windows.Forms.DialogResult.OK Then
            leadMain.PaintWhileLoad = True
            leadMain.Load(strTmp1, 24, 1, 1)
            leadMain.PaintWhileLoad = False
            leadMain.DstTop = 0
            leadMain.DstLeft = 0
            leadMain.SetDstClipRect(leadMain.DstLeft, leadMain.DstTop, leadMain.DstWidth, leadMain.DstHeight)
            leadMain.BitmapXRes = 150
            leadMain.BitmapYRes = 150
            leadMain.ForceRepaint()
        End If

        If My.Computer.FileSystem.FileExists(strTmp0) = True Then
            My.Computer.FileSystem.DeleteFile(strTmp0)
        End If
        If My.Computer.FileSystem.FileExists(strTmp1) = True Then
            My.Computer.FileSystem.DeleteFile(strTmp1)
        End If

        If Result <> System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The total angle wraps once it passes 360, so 362.5 becomes 2.5. A total over 180 is
        ' shown as a left correction of 360 minus the total, so 357.5 shows as left 2.5; otherwise
        ' it is shown as a right correction.
        mintTiltCnt = mintTiltCnt + 1
        mdecRotate = mdecRotate + singDegree

        If mdecRotate > 360D Then
            mdecRotate = mdecRotate - 360
        End If

        If mdecRotate > 180 Then
            lblTilt.Text = "左 " & CStr(360 - mdecRotate) & "°補正済み"
        Else
            lblTilt.Text = "右 " & CStr(mdecRotate) & "°補正済み"
        End If

        Me.Cursor = Cursors.Default

        ' From the sixth correction since the last load or reset, a notice suggests resetting and
        ' applying the total angle in one step, quoting the label text.
        If mintTiltCnt > 5 Then
            strMsg = ""
            strMsg = "「傾き補正」を繰り返すと 画質が落ちてきます。" & vbCrLf & vbCrLf
            strMsg = strMsg & "　以下のように操作した方が 画質が保持されます。" & vbCrLf
            strMsg = strMsg & "　① 一旦「最初の状態に戻す」ボタンで初期状態にする" & vbCrLf
            strMsg = strMsg & "　② 「傾き補正」で 現在の補正角度を指定する" & vbCrLf & vbCrLf
            strMsg = strMsg & "　現在の画像は 初期状態から" & vbCrLf
            strMsg = strMsg & "　　「" & lblTilt.Text & "」の状態です"
            MsgBox(strMsg, MsgBoxStyle.Information, "傾き補正")

        End If

    End Sub
    Private Function Rotate(ByVal Source As System.Drawing.Image, ByVal Degree As Decimal, ByVal BackColor As Color) As System.Drawing.Image
        Dim Target As System.Drawing.Image = Source.Clone
        Select Case Degree
            Case 90D To 179D
                Target.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
                Degree = Decimal.Remainder(Degree, 90D)
            Case 180D To 269D
                Target.RotateFlip(System.Drawing.RotateFlipType.Rotate180FlipNone)
                Degree = Decimal.Remainder(Degree, 90D)
            Case 270D To 360D
                Target.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
                Degree = Decimal.Remainder(Degree, 90D)
        End Select

        Dim Left As Single = Target.Height * Math.Sin(ToRadian(CDbl(Degree)))
        Dim Width As Integer = CInt((Target.Width * Math.Cos(ToRadian(CDbl(Degree)))) + Left)
        Dim Height As Integer = CInt((Target.Height * Math.Cos(ToRadian(CDbl(Degree)))) + (Target.Width * Math.Sin(ToRadian(CDbl(Degree)))))

        Height = CInt((Target.Height * Math.Cos(ToRadian(CDbl(Degree)))))
        Dim newX As Integer = CInt((Width * 0.7))
        Dim newY As Integer = CInt((Height * 0.7))
        newX = Target.Width
        newY = Target.Height

        Dim bmp As New Bitmap(Width, Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim m As New System.Drawing.Drawing2D.Matrix()

        g.FillRectangle(New SolidBrush(BackColor), bmp.GetBounds(GraphicsUnit.Pixel))
        m.Translate(Left, 0)
        m.Rotate(CSng(Degree))
        Dim xr As Single = CSng((Width / Target.Width))
        Dim yr As Single = CSng((Height / Target.Height))
        If xr > yr Then
            yr = xr
        Else
            xr = yr
        End If
        g.Transform = m
        g.DrawImage(Target, New Point(0, 0))
        Return bmp
    End Function
    Private Shared Function ToRadian(ByVal Degrees As Double) As Double
        Return (Math.PI / 180) * Degrees
    End Function

    ''' <summary>
    ''' Like cmdTilt_Click, but rotates directly with leadContener.Rotate in hundredths of a degree
    ''' with a white fill, so 357.5 degrees becomes 35750, then copies the result back to leadMain.
    ''' The container is made square first, and the angle bookkeeping and notice are the same.
    ''' </summary>
    Private Sub cmdTiltPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTiltPre.Click
        Dim Result As DialogResult
        Dim intResult As Short
        Dim lngDegree As Integer
        Dim singDegree As Decimal
        Dim strMsg As String

        If leadMain.Bitmap = 0 Then Exit Sub

        '現在の画像を保持
        leadContener.Bitmap = leadMain.Bitmap

        If (leadContener.Height > leadContener.Width) Then
            leadContener.Width = (leadContener.Height)
        Else
            leadContener.Height = (leadContener.Width)
        End If

        intResult = 0
        singDegree = 0
        lngDegree = 0
        Result = frmTilt.ShowDialog() '回転方向と角度は必須
        If Result = System.Windows.Forms.DialogResult.Cancel Then
            frmTilt.Dispose()
            Exit Sub
        End If

        intResult = CShort(frmTilt.mintRotate)
        singDegree = CDec(frmTilt.msngTilt)
        frmTilt.Dispose()

        If intResult = 0 Then
            '逆角度
            singDegree = (360 - singDegree)
        End If
        lngDegree = CInt((singDegree * 100))

        Me.Cursor = Cursors.WaitCursor
        leadContener.Rotate(lngDegree, True, RGB(255, 255, 255))

        leadContener.AutoSetRects = True
        leadContener.ForceRepaint()
        leadMain.Bitmap = leadContener.Bitmap
        leadMain.ForceRepaint()

        mintTiltCnt = mintTiltCnt + 1
        mdecRotate = mdecRotate + singDegree

        If mdecRotate > 360D Then
            mdecRotate = mdecRotate - 360
        End If

        If mdecRotate > 180 Then
            lblTilt.Text = "左 " & CStr(360 - mdecRotate) & "°補正済み"
        Else
            lblTilt.Text = "右 " & CStr(mdecRotate) & "°補正済み"
        End If

        Me.Cursor = Cursors.Default
        If mintTiltCnt > 5 Then
            strMsg = ""
            strMsg = "「傾き補正」を繰り返すと 画質が落ちてきます。" & vbCrLf & vbCrLf
            strMsg = strMsg & "　以下のように操作した方が 画質が保持されます。" & vbCrLf
            strMsg = strMsg & "　① 一旦「最初の状態に戻す」ボタンで初期状態にする" & vbCrLf
            strMsg = strMsg & "　② 「傾き補正」で 現在の補正角度を指定する" & vbCrLf & vbCrLf
            strMsg = strMsg & "　現在の画像は 初期状態から" & vbCrLf
            strMsg = strMsg & "　　「" & lblTilt.Text & "」の状態です"
            MsgBox(strMsg, MsgBoxStyle.Information, "傾き補正")

        End If

    End Sub

    Private Sub RotateTest()

        PictureBox1.Width = picScaleDown.Width
        PictureBox1.Height = picScaleDown.Height
        Dim objImg As System.Drawing.Bitmap
        Dim objG As Graphics
        objImg = New System.Drawing.Bitmap(PictureBox1.Width, PictureBox1.Height)
        objG = Graphics.FromImage(objImg)
        Dim strFname As String
        Dim objFileImg As System.Drawing.Image

        strFname = gIni.strWorkFolder & "\aaa.jpeg"

        objFileImg = System.Drawing.Image.FromFile(strFname)
        objG.DrawImage(objFileImg, New System.Drawing.Rectangle(0, 0, objFileImg.Width, objFileImg.Height))
        objG.ResetTransform()
        objG.RotateTransform(45)
        objG.DrawImage(objFileImg, New System.Drawing.Rectangle(objFileImg.Width, objFileImg.Height, objFileImg.Width, objFileImg.Height))

        objFileImg.Dispose()
        objG.Dispose()

        PictureBox1.Image = objImg

        strFname = gIni.strWorkFolder & "\aaaa.jpeg"
        PictureBox1.Image.Save(strFname, System.Drawing.Imaging.ImageFormat.Jpeg)

    End Sub

    ''' <summary>
    ''' Sends the four toolbar buttons to ZukeiMenuSelect.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click
        Dim Button As System.Windows.Forms.ToolStripItem = CType(eventSender, System.Windows.Forms.ToolStripItem)
        ZukeiMenuSelect(CType(Button, System.Windows.Forms.ToolStripButton))
    End Sub
    ''' <summary>
    ''' Acts on a toolbar button by name: the two align buttons click ZoomAlign_0 or ZoomAlign_1,
    ''' SelectNow switches to mode 2 and Zoom to mode 1 through ChangeMode. Toolbar items 3 and 4
    ''' are the select and zoom buttons, and the switch leaves just the new one checked.
    ''' </summary>
    Public Sub ZukeiMenuSelect(ByVal Button As System.Windows.Forms.ToolStripButton)
        '図形メニューを選択した時の処理

        Dim intButtonOld As Short = 4
        With leadMain
            With tlbMain
                Select Case Button.Name
                    Case "AlignSource" '実際の大きさ
                        ZoomAlign_0.PerformClick()
                    Case "AlignAll" '全体表示
                        ZoomAlign_1.PerformClick()
                    Case "SelectNow" '選択
                        CType(tlbMain.Items(CInt(intButtonOld)), System.Windows.Forms.ToolStripButton).Checked = False
                        Call ChangeMode(2)
                        CType(tlbMain.Items(CInt(intButtonOld - 1)), System.Windows.Forms.ToolStripButton).Checked = True
                    Case "Zoom" 'ズーム
                        CType(tlbMain.Items(CInt(intButtonOld - 1)), System.Windows.Forms.ToolStripButton).Checked = False
                        Call ChangeMode(1)
                        CType(tlbMain.Items(CInt(intButtonOld)), System.Windows.Forms.ToolStripButton).Checked = True
                End Select
            End With
        End With
    End Sub

    ''' <summary>
    ''' Wheel zoom: a positive or zero delta zooms in by 1.2 and a negative one zooms out, with the
    ''' same limits and cursor-anchored placement as a zoom-mode click. The wheel position is
    ''' converted from form to leadMain client coordinates. Nothing happens unless leadMain has
    ''' focus, and focus is set on it again at the end.
    ''' </summary>
    Private Sub frmImage2JPG_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel

        Dim lngData As Integer
        Dim intDirection As Short = 0

        'ホイールの回転量を取得
        lngData = e.Delta

        '回転方向取得
        If lngData < 0 Then
            intDirection = -1
        Else
            intDirection = 1
        End If

        With leadMain

            If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
            If .Focused = False Then Exit Sub

            gstrLeadCary = "frmImage2JPG"

            Dim ptLead As System.Drawing.Point = .PointToClient(Me.PointToScreen(e.Location))
            Dim intMouseX As Integer = ptLead.X
            Dim intMouseY As Integer = ptLead.Y
            Dim intSX As Integer = c2bX(intMouseX)
            Dim intSY As Integer = c2bY(intMouseY)
            Dim intNewWidth As Integer, intNewHeight As Integer
            Dim intNewLeft As Integer, lngNewTop As Integer


            '拡大
            If intDirection = 1 Then
                If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                    Beep()
                    Exit Sub
                End If
                intNewWidth = CInt(.DstWidth * 1.2)
                intNewHeight = CInt(.DstHeight * 1.2)

            Else
                If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                    Beep()
                    Exit Sub
                End If
                intNewWidth = CInt(.DstWidth / 1.2)
                intNewHeight = CInt(.DstHeight / 1.2)

            End If

            'マウスの位置とLeadの中心位置の差
            intSX = CInt(intSX * intNewWidth / .SrcWidth - intMouseX)
            intSY = CInt(intSY * intNewHeight / .SrcHeight - intMouseY)

            If intSX > 0 Then
                intNewLeft = 0 - intSX
            Else
                intNewLeft = 0
            End If

            If intSY > 0 Then
                lngNewTop = 0 - intSY
            Else
                lngNewTop = 0
            End If

            .SetDstRect(intNewLeft, lngNewTop, intNewWidth, intNewHeight)
            .SetDstClipRect(intNewLeft, lngNewTop, intNewWidth, intNewHeight)
            .PaintSizeMode = 4
            .PaintZoomFactor = CSng(intNewWidth / .SrcWidth * 100)
            .ForceRepaint()

            .Focus()

        End With
    End Sub
End Class
