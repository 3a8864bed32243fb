' Combines two drawing images into one composite image. The user picks both files, and their
' preview controls LEAD1 and LEAD2 are sized against each other, optionally by the ratio of mBeem1
' and mBeem2. Both images then become movable shapes in the shared collection mcolZukeis on a
' white page canvas, LEADMain. Setup runs in a fixed order: Load marks the form, the first
' activation builds the canvas and calls ZumenLoad, and ZumenLoad rebuilds mcolZukeis and the size
' handles in mcolSizeHandles before switching to mode 2. Mouse and key handlers move the selected
' second image by changing its stored position, and cmdFinish_Click renders both bitmaps into a
' timestamped JPEG whose path it leaves in gFileNameCmp.
Option Explicit On 

Imports System
Imports System.Drawing.Drawing2D

Public Class frmComp
    ''' <summary>
    ''' Paths of the first and second images, read after the selection dialog closes by ZumenLoad,
    ''' LeadSet and cmdFinish_Click.
    ''' </summary>
    Public gFileName0 As String
    Public gFileName1 As String
    ''' <summary>
    ''' When 1, ZumenLoad shows the scale dialog and LeadSet resizes one preview by the ratio of
    ''' mBeem1 and mBeem2; cancelling that dialog resets this to 0 and both values to 1.
    ''' </summary>
    Public gRatioMode As Short
    ''' <summary>
    ''' 0 makes the page canvas landscape at 1654 by 1169 pixels and places the second image to the
    ''' right of the first; any other value makes it portrait and places the second image below.
    ''' </summary>
    Public gLayPtnMode As Short
    ''' <summary>
    ''' Set by cmdFinish_Click to the path of the JPEG it has just written, right before the form
    ''' closes with OK.
    ''' </summary>
    Public gFileNameCmp As String
    '変寸
    Private mBaseWidth As Short
    Private mBaseHeight As Short

    Private mBeemSw As Short

    ''' <summary>
    ''' Scale values for the two images; only their ratio matters. LeadSet enlarges the preview
    ''' whose value is larger, and cmdFinish_Click resizes the second image by mBeem2 / mBeem1 when
    ''' they differ.
    ''' </summary>
    Public mBeem1 As Single
    Public mBeem2 As Single

    Private mFinSw As Short
    ''' <summary>
    ''' Pixel width kept for the right-hand panel of SplitContainer1 whenever the form changes size.
    ''' </summary>
    Private mintPanelWidth As Short = 238 'パネル幅

    '------------------------------------------------------
    '　初期処理
    '------------------------------------------------------
    Private Sub InitiailizeControl()
        ' One-time control setup called from Load. It records LEAD1's size before LeadSet alters
        ' it, configures both preview controls identically, docks the toolbar, splitter and
        ' canvas, and fills the grid pitch list. Tag is still "Initialize" here, so selecting
        ' index 1 below does not update gintGridPit.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        mBaseWidth = LEAD1.Width
        mBaseHeight = LEAD1.Height

        '************* OCX　設定
        LEAD1.UnlockSupport(1, "TestKey")
        LEAD2.UnlockSupport(1, "TestKey")

        LEAD1.Appearance = 0
        LEAD1.BorderStyle = 1
        LEAD1.PaintDither = 1
        LEAD1.PaintPalette = 0
        LEAD1.AutoRepaint = True
        LEAD1.AutoSize = False
        LEAD1.AutoSetRects = True

        LEAD1.PaintSizeMode = 3

        LEAD2.Appearance = 0
        LEAD2.BorderStyle = 1
        LEAD2.PaintDither = 1
        LEAD2.PaintPalette = 0
        LEAD2.AutoRepaint = True
        LEAD2.AutoSize = False
        LEAD2.AutoSetRects = True

        LEAD2.PaintSizeMode = 3


        Me.KeyPreview = True

        MaximizeBox = True
        MinimizeBox = False

        tlbMain.Dock = DockStyle.Top

        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Panel1.AutoScroll = False

        LEADMain.AutoScroll = True
        LEADMain.Dock = DockStyle.Fill

        ' Three fixed entries for narrow, standard and wide. The selected index, not the text, is
        ' what later becomes gintGridPit.
        With cboGridPit
            .DropDownStyle = ComboBoxStyle.DropDownList

            .Items.Clear()
            .Items.Add("狭い")
            .Items.Add("標準")
            .Items.Add("広い")
            .SelectedIndex = 1
        End With


        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '------------------------------------------------------
    '　メイン画面の表示
    '------------------------------------------------------
    Private Sub frmMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Load leaves Tag as "Initialize", so the canvas creation and the first ZumenLoad happen
        ' only on the first activation; every later activation only repaints.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            gstrLeadCary = "frmMain"
            ' Blank 24-bit white page at 100 dpi, created before ZumenLoad so that a cancelled
            ' file selection still leaves a page on screen.
            LEADMain.CreateBitmap(1654.0, 1169.0, 24)
            LEADMain.BitmapXRes = 100
            LEADMain.BitmapYRes = 100
            LEADMain.Fill(RGB(255, 255, 255))
            LEADMain.SetDstClipRect(LEADMain.DstLeft, LEADMain.DstTop, LEADMain.DstWidth, LEADMain.DstHeight)
            LEADMain.AutoRepaint = False

            ZumenLoad()

            ' Only a saved maximized state is applied; any other saved state leaves the window as
            ' it is.
            If gIni.WinState_01 = FormWindowState.Maximized Then
                Me.WindowState = gIni.WinState_01
            End If
        End If
        LEADMain.ForceRepaint()
    End Sub

    '------------------------------------------------------
    '   図面の読込
    '------------------------------------------------------
    Private Sub ZumenLoad()
        ' Full load sequence, also run from cmdLoadLead. It asks for the files and optionally the
        ' scales, sizes the previews in LeadSet, then empties mcolZukeis. It refills it with the
        ' page object from DrawGrid, then the first image at (10,10), then the selected second
        ' image beside or below it. A failed file load leaves early with whatever shapes were
        ' already added.
        LEADMain.ForceRepaint()

        DiaSelect.ShowDialog()

        ' Cancelling the selection leaves the existing shapes and mode untouched.
        If DiaSelect.DialogResult = Windows.Forms.DialogResult.Cancel Then
            LEADMain.ForceRepaint()
            Exit Sub
        End If
        LEADMain.ForceRepaint()

        If gRatioMode = 1 Then
            diaBeem.ShowDialog()

            ' Cancelling the scale dialog falls back to equal scales, so LeadSet and
            ' cmdFinish_Click treat both images alike.
            If diaBeem.DialogResult = Windows.Forms.DialogResult.Cancel Then
                gstrLeadCary = "frmMain"
                LEADMain.ForceRepaint()
                MsgBox("合成図面の縮尺は同じとします。", MsgBoxStyle.OkOnly, Me.Text)
                gRatioMode = 0
                mBeem1 = 1.0#
                mBeem2 = 1.0#
            Else
            End If
        End If
        gstrLeadCary = "frmMain"
        LEADMain.ForceRepaint()


        LeadSet()

        ' LeadSet loads gFileName0 into LEAD1; a zero Bitmap handle means nothing was loaded, so
        ' the shapes are not rebuilt.
        If LEAD1.Bitmap = 0 Then
            Beep()
            Exit Sub
        End If

        Dim lngWIDX1 As Double
        Dim lngWIDY1 As Double
        Dim lngWIDX2 As Double
        Dim lngWIDY2 As Double

        Dim lngWOSX As Double
        Dim lngWOSY As Double
        Dim wrkDScale As Double
        Dim wrkDScale2 As Double
        Dim intI As Short

        ' Removing index 1 Count times empties the 1-based collection, because each removal shifts
        ' the remaining items down.
        For intI = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next

        ' グリッド線設定
        On Error Resume Next

        If gLayPtnMode = 0 Then
            LEADMain.CreateBitmap(1654.0, 1169.0, 24)
        Else
            LEADMain.CreateBitmap(1169.0, 1654.0, 24)
        End If
        If Err.Number Then
            On Error GoTo 0
        Else
            LEADMain.BitmapXRes = 100
            LEADMain.BitmapYRes = 100
            LEADMain.Fill(RGB(255, 255, 255))
            LEADMain.SetDstClipRect(LEADMain.DstLeft, LEADMain.DstTop, LEADMain.DstWidth, LEADMain.DstHeight)
        End If
        ' DrawGrid appends the page-sized type 23 object, so it precedes both image shapes in
        ' mcolZukeis.
        DrawGrid()

        ' Identity conversion while the shapes are built; the mouse and paint handlers recompute
        ' L_WC from the current zoom.
        L_WC.Ratio = 1.0#
        L_WC.OffsetX = 0.0#
        L_WC.OffsetY = 0.0#

        On Error Resume Next
        leadSub.Load(gFileName0, 24, 1, 1)
        If Err.Number Then
            On Error GoTo 0
            Exit Sub
        End If
        On Error GoTo 0

        lngWIDX1 = leadSub.BitmapWidth
        lngWIDY1 = leadSub.BitmapHeight

        ' Target box of 210 by 148 reduced by 0.9 to 189 by 133.2, which CInt turns into 189 and
        ' 133. The image is scaled by whichever side is tighter.
        lngWOSX = 210.0#
        lngWOSY = 148.0#

        Dim lngOSY As Integer = 148
        Dim lngOSX As Integer = 210

        lngWOSY = lngWOSY * Val("0.9")
        lngWOSX = lngWOSX * Val("0.9")

        intI = 10
        Dim intJ As Integer
        intJ = 10
        ' Example: a 2000 by 1000 image gives 189/2000 = 0.0945 against 133.2/1000 = 0.1332, so
        ' width limits and wrkDScale is m2b(189)/2000. A 1000 by 2000 image would be limited by
        ' height instead.
        If lngWOSX / lngWIDX1 < lngWOSY / lngWIDY1 Then
            wrkDScale = m2b(CInt(lngWOSX)) / lngWIDX1
        Else
            wrkDScale = m2b(CInt(lngWOSY)) / lngWIDY1
        End If

        ' First image shape at (10,10), sized from its pixel size times wrkDScale and passed
        ' through m2tW and m2tH.
        Dim wZ As New ZukeiComp
        wZ.intType = 4
        wZ.lngValue1 = 10
        wZ.lngValue2 = 10
        wZ.lngValue5 = m2tW(CInt(lngWIDX1 * wrkDScale))
        wZ.lngValue6 = m2tH(CInt(lngWIDY1 * wrkDScale))

        wZ.strStrings = gFileName0
        wZ.leadLoad = leadSub

        mcolZukeis.Add(wZ)

        ' If the second file fails to load, mcolZukeis keeps only the page object and the first
        ' image, nothing is selected, and the mode is not changed.
        On Error Resume Next
        leadSub.Load(gFileName1, 24, 1, 1)
        If Err.Number Then
            On Error GoTo 0
            Exit Sub
        End If
        On Error GoTo 0


        lngWIDX2 = leadSub.BitmapWidth
        lngWIDY2 = leadSub.BitmapHeight

        lngOSY = 148
        lngOSX = 210

        lngWOSY = lngOSY
        lngWOSX = lngOSX

        lngWOSY = lngWOSY * Val("0.9")
        lngWOSX = lngWOSX * Val("0.9")

        intI = 10
        intJ = 10

        If lngWOSX / lngWIDX2 < lngWOSY / lngWIDY2 Then
            wrkDScale2 = m2b(CInt(lngWOSX)) / lngWIDX2
        Else
            wrkDScale2 = m2b(CInt(lngWOSY)) / lngWIDY2
        End If

        wZ = New ZukeiComp
        wZ.intType = 18
        ' Starts 10 units past the first image's right edge (landscape) or bottom edge (portrait).
        ' A first width of 500 puts it at 10 + 500 + 10 = 520.
        If gLayPtnMode = 0 Then
            wZ.lngValue1 = 10 + m2tW(CInt(lngWIDX1 * wrkDScale)) + 10
            wZ.lngValue2 = 10
        Else
            wZ.lngValue1 = 10
            wZ.lngValue2 = 10 + m2tH(CInt(lngWIDY1 * wrkDScale)) + 10
        End If
        ' Sized from the first shape scaled by the LEAD2 to LEAD1 display ratio set in LeadSet, so
        ' any mBeem scaling carries over. Example: first width 500, LEAD2 300 wide and LEAD1 400
        ' wide gives 375.
        wZ.lngValue5 = CInt((m2tW(CInt(lngWIDX1 * wrkDScale)) * LEAD2.Width()) / LEAD1.Width())
        wZ.lngValue6 = CInt((m2tH(CInt(lngWIDY1 * wrkDScale)) * LEAD2.Height()) / LEAD1.Height())

        wZ.strStrings = gFileName1
        wZ.leadLoad = leadSub
        ' Only the second image is selected, so it is the shape the mouse and keys move and the
        ' one whose size handles are built next.
        wZ.blnSelect = True

        mcolZukeis.Add(wZ)

        ' Handles are cleared the same way as the shapes, then refilled from the selected shape
        ' only.
        For intI = 1 To mcolSizeHandles.Count

            mcolSizeHandles.Remove(1)

        Next

        wZ.GetSizeHandles(mcolSizeHandles)
        wZ = Nothing

        ' Status text asks the user to move composite drawing 2 to its final position.
        stbMain.Items(0).Text = "【合成図面２】を移動して 最終位置を決定して下さい。"
        ChangeMode(2)

        ZoomAlign("AlignAll")
        LEADMain.ForceRepaint()
        LEADMain.ForceRepaint()

        cmdFinish.Focus()
    End Sub

    ''' <summary>
    ''' Empties the shapes, drops the canvas bitmap and disposes both dialogs. Errors are ignored so
    ''' that closing is never interrupted.
    ''' </summary>
    Private Sub frmComp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim intI As Short

        On Error Resume Next

        For intI = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next
        LEADMain.Bitmap = 0
        DiaSelect.Dispose()
        diaBeem.Dispose()

        On Error GoTo 0

    End Sub

    '-----------------------------------------------------------------------
    'キーが押されたときの処理
    '-----------------------------------------------------------------------
    Private Sub frmComp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' In mode 2, A/S/W/Z and keypad 4/6/8/2 nudge the selected shape left, right, up and down.
        Dim KeyCode As Short = CShort(e.KeyCode) '-- KeyDownイベントのe.KeyCodeの値を返します。
        ' The Keys modifier flags are Shift 0x10000, Control 0x20000 and Alt 0x40000, so this
        ' division yields 1, 2, 4 or their sums; 2 means Control alone.
        Dim Shift As Short = CShort(CInt(e.KeyData) \ &H10000) '-- Keyコードを単に2^16で割って得られる値がシフトキーの状態を表す値になります。

        Dim ff1 As Single
        Dim z As ZukeiComp = Nothing

        ' Control+Z alone is turned into no key, so it does not move the image.
        If Shift = 2 And KeyCode = Asc("Z") Then KeyCode = 0

        Select Case KeyCode
            Case Asc("A"), Asc("S"), Asc("W"), Asc("Z"), Keys.NumPad2, Keys.NumPad4, Keys.NumPad6, Keys.NumPad8
                If mintCurrentMode = 2 Then
                    For Each z In mcolZukeis
                        If z.blnSelect Then Exit For
                    Next

                    ' Any modifier gives a step of m2b(1) times 10; otherwise the step is m2b(1)
                    ' times 0.5.
                    If Shift > 0 Then
                        ff1 = 10.0#
                    Else
                        ff1 = 0.5#
                    End If

                    ' Only the type 18 shape, the second image, is moved; any other selected type
                    ' is ignored.
                    Select Case z.intType
                        Case 18
                            Select Case KeyCode
                                Case Asc("W"), Keys.NumPad8
                                    z.lngValue2 = z.lngValue2 - m2b(1) * ff1
                                Case Asc("Z"), Keys.NumPad2
                                    z.lngValue2 = z.lngValue2 + m2b(1) * ff1
                                Case Asc("A"), Keys.NumPad4
                                    z.lngValue1 = z.lngValue1 - m2b(1) * ff1
                                Case Asc("S"), Keys.NumPad6
                                    z.lngValue1 = z.lngValue1 + m2b(1) * ff1
                            End Select
                            ' Each out-of-range check undoes the step just taken, keeping the
                            ' top-left corner between 0 and the canvas bitmap size. If a step of 5
                            ' takes lngValue1 from 3 to -2, it is put back to 3.
                            If z.lngValue1 < 0 Then
                                z.lngValue1 = z.lngValue1 + m2b(1) * ff1
                            End If
                            If z.lngValue2 < 0 Then
                                z.lngValue2 = z.lngValue2 + m2b(1) * ff1
                            End If
                            If z.lngValue1 > LEADMain.BitmapWidth Then
                                z.lngValue1 = z.lngValue1 - m2b(1) * ff1
                            End If
                            If z.lngValue2 > LEADMain.BitmapHeight Then
                                z.lngValue2 = z.lngValue2 - m2b(1) * ff1
                            End If
                            KeyCode = 0
                        Case Else
                            z = Nothing
                            KeyCode = 0
                    End Select

                    LEADMain.ForceRepaint()
                End If
        End Select
    End Sub

    '------------------------------------------------------
    '　初期処理
    '------------------------------------------------------
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Marks the form for the one-time setup that the Activated handler performs and then
        ' clears.
        Me.Tag = "Initialize"

        InitiailizeControl()

    End Sub

    '------------------------------------------------------
    '   図面の読込
    '------------------------------------------------------
    Private Sub LeadSet()

        ' Loads both files into the hidden LEAD1 and LEAD2 controls and sets their display sizes
        ' in three steps. First each is fitted to the base box, then they are matched to their
        ' relative pixel sizes, and in scale mode the mBeem ratio is applied. ZumenLoad sizes the
        ' second shape from these sizes. Repainting stays off until the sizes are final.
        LEAD1.AutoRepaint = False
        LEAD1.AutoScroll = False
        LEAD1.BackErase = False
        LEAD1.Visible = False
        LEAD2.AutoRepaint = False
        LEAD2.AutoScroll = False
        LEAD2.BackErase = False
        LEAD2.Visible = False

        LEAD1.Load(gFileName0, 0, 0, 1)
        LEAD2.Load(gFileName1, 0, 0, 1)

        Dim MaxWidth As Long
        Dim MaxHeight As Long
        Dim lX As Long
        Dim lY As Long

        Dim Width2 As Long
        Dim Height2 As Long
        Dim MaxWidth2 As Long
        Dim MaxHeight2 As Long

        '読込第１画像ファイル
        lY = LEAD1.BitmapHeight
        lX = LEAD1.BitmapWidth
        MaxHeight = mBaseHeight
        MaxWidth = mBaseWidth
        '読込第２画像ファイル
        Height2 = LEAD2.BitmapHeight
        Width2 = LEAD2.BitmapWidth
        MaxHeight2 = mBaseHeight
        MaxWidth2 = mBaseWidth

        '図面１を枠にあわせる
        If MaxWidth * lY / lX < MaxHeight Then
            LEAD1.Width = MaxWidth
            LEAD1.Height = (LEAD1.Width * lY) / lX
        Else
            LEAD1.Height = MaxHeight
            LEAD1.Width = (LEAD1.Height * lX) / lY
        End If

        '図面２を枠にあわせる
        If MaxWidth2 * Height2 / Width2 < MaxHeight2 Then
            LEAD2.Width = MaxWidth2
            LEAD2.Height = LEAD2.Width() * Height2 / Width2

        Else
            LEAD2.Height = MaxHeight2
            LEAD2.Width = LEAD2.Height() * Width2 / Height2
        End If

        ' The preview with more pixels across keeps its fitted size, and the other is scaled per
        ' axis by the pixel ratio. If LEAD1 is 2000 pixels wide shown at 400 and LEAD2 is 1000
        ' pixels wide, LEAD2 is shown 200 wide.
        If LEAD2.BitmapWidth < LEAD1.BitmapWidth Then
            Dim wX1 As Single = LEAD2.BitmapWidth / LEAD1.BitmapWidth
            Dim wY1 As Single = LEAD2.BitmapHeight / LEAD1.BitmapHeight

            LEAD2.Height = LEAD1.Height * wY1
            LEAD2.Width = LEAD1.Width * wX1
        Else
            Dim wX1 As Single = LEAD1.BitmapWidth / LEAD2.BitmapWidth
            Dim wY1 As Single = LEAD1.BitmapHeight / LEAD2.BitmapHeight

            LEAD1.Height = LEAD2.Height * wY1
            LEAD1.Width = LEAD2.Width * wX1
        End If


        ' Example: mBeem1 = 1 and mBeem2 = 2 doubles LEAD2's display size; equal values leave
        ' LEAD1 scaled by 1.
        If gRatioMode = 1 Then
            If mBeem1 < mBeem2 Then
                Dim ww As Single
                ww = mBeem2 / mBeem1
                LEAD2.Height = LEAD2.Height * ww
                LEAD2.Width = LEAD2.Width * ww
            Else
                Dim ww As Single
                ww = mBeem1 / mBeem2
                LEAD1.Height = LEAD1.Height * ww
                LEAD1.Width = LEAD1.Width * ww
            End If
        End If

        'VBのClipのバグをはずす
        LEAD1.SetDstRect(0, 0, LEAD1.ScaleWidth, LEAD1.ScaleHeight)
        LEAD1.SetDstClipRect(0, 0, LEAD1.ScaleWidth, LEAD1.ScaleHeight)
        LEAD2.SetDstRect(0, 0, LEAD2.ScaleWidth, LEAD2.ScaleHeight)
        LEAD2.SetDstClipRect(0, 0, LEAD2.ScaleWidth, LEAD2.ScaleHeight)

        LEAD1.AutoRepaint = True
        LEAD1.AutoScroll = True
        LEAD2.AutoRepaint = True
        LEAD2.AutoScroll = True

    End Sub
    ''' <summary>
    ''' Restarts the whole load, beginning with the file selection.
    ''' </summary>
    Private Sub cmdLoadLead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadLead.Click

        ZumenLoad()

    End Sub

    '------------------------------------------------------
    '　マウスボタンを押したときの処理
    '------------------------------------------------------
    Private Sub LEADMain_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles LEADMain.MouseDownEvent
        ' Acts only in mode 2. A press on a size handle only records the start point. A press
        ' inside the selected shape also records the start point and, for types 4 and 18, enters
        ' drag mode 43. Start points are kept in bitmap units. The previous point is set to -99999
        ' so that the first move draws an outline without erasing one.
        Dim intType As Short
        Dim i02 As Integer
        Dim i03 As Integer
        Dim sh As SizeHandle
        Dim pc As ZukeiComp
        Dim sw As Boolean

        With LEADMain

            Select Case mintCurrentMode
                Case 2

                    ' L_WC is refreshed from the current destination rectangle before any
                    ' coordinate conversion runs, so zoom and scroll are taken into account.
                    L_WC.Ratio = .DstWidth / .SrcWidth
                    L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
                    L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth

                    sw = False
                    For Each sh In mcolSizeHandles
                        ' A handle is hit when the squared distance is at most 9: an offset of
                        ' (2,2) gives 8 and hits, while (3,1) gives 10 and misses.
                        If (m2tX(sh.lngX) - eventArgs.x) ^ 2 + (m2tY(sh.lngY) - eventArgs.y) ^ 2 <= 3 ^ 2 Then
                            sw = True
                            Exit For
                        End If
                    Next
                    If sw Then
                        For Each pc In mcolZukeis
                            If pc.blnSelect Then
                                intType = pc.intType
                                Exit For
                            End If
                        Next

                        mlngStartX = c2bX(eventArgs.x)
                        mlngStartY = c2bY(eventArgs.y)
                        mlngBeforeX = -99999
                        mlngBeforeY = -99999

                        Exit Sub
                    End If

                    i02 = c2bX(eventArgs.x)
                    i03 = c2bY(eventArgs.y)

                    sw = False
                    For Each pc In mcolZukeis
                        If pc.blnSelect Then
                            If pc.HitTest(i02, i03) Then
                                If pc.intType = 25 Or pc.intType = 18 Then
                                    sw = True
                                    intType = pc.intType
                                Else
                                    sw = True
                                    intType = pc.intType
                                End If
                                Exit For
                            End If
                        End If
                    Next
                    If sw Then

                        L_WC.Ratio = .DstWidth / .SrcWidth
                        L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
                        L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth

                        mlngStartX = c2bX(eventArgs.x)
                        mlngStartY = c2bY(eventArgs.y)
                        mlngBeforeX = -99999
                        mlngBeforeY = -99999

                        Select Case intType
                            Case 4, 18
                                ChangeMode(43)
                        End Select
                        Exit Sub
                    End If
                    .ForceRepaint()
            End Select
        End With
    End Sub

    '------------------------------------------------------
    '   マウスをドラックした時の処理
    '------------------------------------------------------
    Private Sub LEADMain_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles LEADMain.MouseMoveEvent
        ' In mode 2 only the cursor changes, taking the shape of any handle under it. In drag mode
        ' 43, a yellow XOR outline follows the mouse: pass 0 redraws it at the previous offset,
        ' which erases it, and pass 1 draws it at the current offset. Modes 44 to 47 draw the
        ' outline without moving it.
        Dim sh As SizeHandle
        Dim i, i2, i3, i4, i5, i6 As Integer
        Dim pa As ZukeiComp = Nothing

        Dim pb As ZukeiComp = Nothing

        With LEADMain

            Select Case mintCurrentMode
                Case 2
                    ' A zero source width would make the L_WC divisions below fail, so nothing is
                    ' done.
                    If .SrcWidth = 0.0# Then Exit Sub

                    L_WC.Ratio = .DstWidth / .SrcWidth
                    L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
                    L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth

                    .MousePointer = 0

                    For Each sh In mcolSizeHandles
                        If (m2tX(sh.lngX) - eventArgs.x) ^ 2 + (m2tY(sh.lngY) - eventArgs.y) ^ 2 <= 3 ^ 2 Then
                            .MousePointer = sh.intMousePointer
                            Exit For
                        End If
                    Next
                Case Else


                    Select Case mintCurrentMode
                        Case 43, 44, 45, 46, 47
                            i = .GetClientDC()
                            i2 = CreatePen(0, 1, RGB(255, 255, 0))
                            i3 = SelectObject(i, i2)

                            ' Drawing the same XOR outline twice restores the original pixels,
                            ' which is what lets pass 0 erase the last outline.
                            SetROP2(i, R2_XORPEN)

                            For i4 = 0 To 1 Step 1
                                For Each pb In mcolZukeis
                                    If pb.blnSelect Then
                                        Exit For
                                    End If
                                Next
                                ' A temporary copy of the selected shape's geometry; the selected
                                ' shape itself changes only on MouseUp.
                                pa = New ZukeiComp
                                pa.intType = 18
                                pa.lngValue1 = pb.lngValue1
                                pa.lngValue2 = pb.lngValue2
                                pa.lngValue5 = pb.lngValue5
                                pa.lngValue6 = pb.lngValue6
                                pa.strStrings = ""

                                If i4 = 0 Then
                                    i6 = mlngBeforeX - mlngStartX
                                    i5 = mlngBeforeY - mlngStartY
                                Else
                                    i6 = c2bX(eventArgs.x) - mlngStartX
                                    i5 = c2bY(eventArgs.y) - mlngStartY
                                End If

                                Select Case mintCurrentMode
                                    Case 43
                                        pa.lngValue1 = pa.lngValue1 + i6
                                        pa.lngValue2 = pa.lngValue2 + i5
                                End Select

                                ' On the first move the previous point is still -99999 during pass
                                ' 0, so nothing is drawn. It is set at the end of pass 0, so pass
                                ' 1 draws.
                                If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                                    pa.Draw(i)
                                End If

                                pa = Nothing

                                mlngBeforeX = c2bX(eventArgs.x)
                                mlngBeforeY = c2bY(eventArgs.y)
                            Next

                            ' The original pen is restored before the created pen is deleted and
                            ' the DC released.
                            SelectObject(i, i3)
                            DeleteObject(i2)

                            .ReleaseClientDC()
                    End Select
            End Select
        End With
    End Sub
    '------------------------------------------------------
    'マウスボタンを離したときの処理
    '------------------------------------------------------
    Private Sub LEADMain_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles LEADMain.MouseUpEvent
        ' Mode 1 zooms around the click point. The left button enlarges the destination by 1.2 and
        ' any other button shrinks it. Drag modes commit the move to the selected shape, rebuild
        ' its handles and return to mode 2.
        Dim pc As ZukeiComp = Nothing

        With LEADMain

            Select Case mintCurrentMode
                Case 1
                    If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub

                    Dim lngZOX11 As Integer
                    Dim lngZOY22 As Integer

                    lngZOX11 = c2bX(eventArgs.x)
                    lngZOY22 = c2bY(eventArgs.y)


                    Dim DstWidth As Integer
                    Dim DstHeight As Integer
                    Dim SrcLeft As Integer
                    Dim SrcTop As Integer


                    ' Example: a destination 1000 wide becomes 1200 on a left click and about 833
                    ' otherwise. A width of 9000 cannot grow, since 10800 > 10000.
                    If eventArgs.button = 1 Then
                        If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                            Beep()
                            Exit Sub
                        End If
                        DstWidth = .DstWidth * 1.2
                        DstHeight = .DstHeight * 1.2
                    Else
                        If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                            Beep()
                            Exit Sub
                        End If
                        DstWidth = .DstWidth / 1.2
                        DstHeight = .DstHeight / 1.2
                    End If

                    ' Offset that keeps the clicked bitmap point under the cursor. A positive
                    ' offset becomes a negative left or top; otherwise 0, so the page never starts
                    ' right of or below the origin.
                    lngZOX11 = lngZOX11 * DstWidth / .SrcWidth - eventArgs.x
                    lngZOY22 = lngZOY22 * DstHeight / .SrcHeight - eventArgs.y

                    If lngZOX11 > 0 Then
                        SrcLeft = -lngZOX11
                    Else
                        SrcLeft = 0
                    End If
                    If lngZOY22 > 0 Then
                        SrcTop = -lngZOY22
                    Else
                        SrcTop = 0
                    End If
                    .SetDstRect(CSng(SrcLeft), CSng(SrcTop), CSng(DstWidth), CSng(DstHeight))
                    .SetDstClipRect(CSng(SrcLeft), CSng(SrcTop), CSng(DstWidth), CSng(DstHeight))
                    .PaintSizeMode = 4
                    ' Zoom factor as a percentage: 1200 over a 1654 source width gives about 72.6.
                    .PaintZoomFactor = DstWidth / .SrcWidth * CDbl(100)
                    .ForceRepaint()

                Case Else

                    Select Case mintCurrentMode
                        Case 43, 44, 45, 46, 47

                            For Each pc In mcolZukeis
                                If pc.blnSelect Then
                                    Exit For
                                End If
                            Next

                            Dim lngX, lngY, lngWidth, lngHeight, i42, i44 As Integer

                            lngX = pc.lngValue1
                            lngY = pc.lngValue2
                            lngWidth = pc.lngValue5
                            lngHeight = pc.lngValue6

                            ' Total movement from press to release in bitmap units. A press at 100
                            ' and release at 160 moves lngValue1 from 520 to 580.
                            i42 = c2bX(eventArgs.x) - mlngStartX
                            i44 = c2bY(eventArgs.y) - mlngStartY

                            Select Case mintCurrentMode
                                Case 43
                                    pc.lngValue1 = lngX + i42
                                    pc.lngValue2 = lngY + i44
                            End Select

                            Dim i As Short
                            For i = 1 To mcolSizeHandles.Count
                                mcolSizeHandles.Remove(1)
                            Next
                            pc.GetSizeHandles(mcolSizeHandles)

                            ' gintStartSw is 1 only during the repaint after a type 4 shape moves,
                            ' and is reset to 0 right after.
                            If pc.intType = 4 Then
                                gintStartSw = 1
                            End If
                            pc = Nothing

                            ChangeMode(2)
                            .ForceRepaint()
                            gintStartSw = 0

                    End Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Draws every shape in three passes: first all shapes except type 23, then type 23 shapes over
    ''' them, then the selection marks on top. Nothing is drawn when there are no shapes or the zoom
    ''' rectangle has zero width.
    ''' </summary>
    Private Sub LEADMain_PaintEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LEADMain.PaintEvent
        Dim pc As ZukeiComp

        Dim hdc As Integer

        With LEADMain
            If .SrcWidth = 0.0# Or .DstWidth = 0.0# Then
                Exit Sub
            End If
            If mcolZukeis.Count = 0 Then Exit Sub

            L_WC.Ratio = .DstWidth / .SrcWidth
            L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
            L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth

            hdc = .GetClientDC()

            For Each pc In mcolZukeis
                If pc.intType = 23 Then
                Else
                    pc.Draw(hdc)
                End If
            Next
            For Each pc In mcolZukeis
                If pc.intType = 23 Then
                    pc.Draw(hdc)
                End If
            Next

            For Each pc In mcolZukeis
                If pc.blnSelect Then
                    pc.DrawSelect(hdc)
                End If
            Next

            .ReleaseClientDC()
        End With
    End Sub

    '-----------------------------------------------------------------------
    'マウスホイールが回されたときの処理
    '　   LEADMain.MouseWheelEvent だと de-value(w/120)が取れないので Form側で処理
    '-----------------------------------------------------------------------
    Private Sub frmComp_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Wheel zoom by 1.2 around the cursor, with the same limits and anchoring as mode 1
        ' clicks, and only while LEADMain has focus.
        Dim Shift As Integer = e.Delta
        Dim intSw As Short = 0

        If Shift < 0 Then
            intSw = -1
        Else
            intSw = 1
        End If

        With LEADMain
            If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
            If Not .Focused Then Exit Sub

            gstrLeadCary = "frmMain"

            Dim DstWidth As Integer
            Dim DstHeight As Integer
            Dim SrcLeft As Integer
            Dim SrcTop As Integer
            Dim Px As Integer
            Dim Py As Integer
            ' e.Location is relative to the form; going through screen coordinates gives the point
            ' relative to the canvas.
            Dim ptCanvas As System.Drawing.Point = .PointToClient(Me.PointToScreen(e.Location))
            Dim LFX As Integer = ptCanvas.X
            Dim LFY As Integer = ptCanvas.Y

            Px = c2bX(LFX)
            Py = c2bY(LFY)

            If intSw > 0 Then
                If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                    Beep()
                    Exit Sub
                End If
                DstWidth = .DstWidth * 1.2
                DstHeight = .DstHeight * 1.2
            Else
                If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                    Beep()
                    Exit Sub
                End If
                DstWidth = .DstWidth / 1.2
                DstHeight = .DstHeight / 1.2
            End If

            ' Example: with the cursor at x 100 over bitmap x 827 and a new width of 1200 over
            ' 1654, 827*1200/1654 = 600 and 600 - 100 = 500. SrcLeft becomes -500, so point 827 is
            ' drawn at 600 - 500 = 100, still under the cursor.
            Px = Px * DstWidth / .SrcWidth - LFX
            Py = Py * DstHeight / .SrcHeight - LFY

            If Px > 0 Then
                SrcLeft = -Px
            Else
                SrcLeft = 0
            End If
            If Py > 0 Then
                SrcTop = -Py
            Else
                SrcTop = 0
            End If
            .SetDstRect(CSng(SrcLeft), CSng(SrcTop), CSng(DstWidth), CSng(DstHeight))
            .SetDstClipRect(CSng(SrcLeft), CSng(SrcTop), CSng(DstWidth), CSng(DstHeight))
            .PaintSizeMode = 4
            .PaintZoomFactor = DstWidth / .SrcWidth * CDbl(100)
            .ForceRepaint()

            .Focus()
        End With
    End Sub

    'ウインドウのサイズ変更時の処理
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Once the canvas has a bitmap, a resize hides and reshows the form; errors are ignored.
        On Error Resume Next
        If LEADMain.Bitmap = 0 Then Exit Sub

        Me.Hide()
        Me.Show()
        On Error GoTo 0
    End Sub

    Private Sub cmdBeem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBeem.Click

    End Sub

    ''' <summary>
    ''' Builds the composite image. It takes the extents of the type 4 and 18 shapes and collects
    ''' the non-type-23 shapes in collection order (first image at 0, second at 1). When the scales
    ''' differ it rescales the second file into LEAD2 through a temporary file. It then copies both
    ''' bitmaps into a new white bitmap at positions in first-image pixels, saves it, and closes
    ''' with OK.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinish.Click
        Dim pTemp As ZukeiComp

        Dim lNewLeft As Long
        Dim lNewTop As Long
        Dim lNewWidth As Long
        Dim lNewHeight As Long

        Dim p1 As Single
        Dim aryLeft() As Integer
        Dim aryTop() As Integer
        Dim aryWidth() As Integer
        Dim aryHight() As Integer
        Dim aryYoseki() As Single
        Dim wSaveFile As String

        Dim i As Short

        ' lNewWidth and lNewHeight end as the right-most and bottom-most edges, not widths,
        ' because they are compared with left plus width.
        lNewLeft = 10000
        lNewTop = 10000
        lNewWidth = 0
        lNewHeight = 0

        If mcolZukeis.Count = 0 Then
            MsgBox("合成図面が読みこまれていません。", MsgBoxStyle.OkOnly, Me.Text)
            cmdLoadLead.Focus()

            Exit Sub
        End If

        For i = 1 To mcolZukeis.Count
            pTemp = mcolZukeis.Item(i)
            If pTemp.intType = 4 Or pTemp.intType = 18 Then
                If pTemp.lngValue1 < lNewLeft Then
                    lNewLeft = pTemp.lngValue1
                End If

                If pTemp.lngValue2 < lNewTop Then
                    lNewTop = pTemp.lngValue2
                End If

                If pTemp.lngValue1 + pTemp.lngValue5 > lNewWidth Then
                    lNewWidth = pTemp.lngValue1 + pTemp.lngValue5
                End If

                If pTemp.lngValue2 + pTemp.lngValue6 > lNewHeight Then
                    lNewHeight = pTemp.lngValue2 + pTemp.lngValue6
                End If
            End If
            pTemp = Nothing
        Next

        ' ReDim(2) gives indexes 0 to 2, room for three non-page shapes; ZumenLoad adds two.
        ReDim aryLeft(2)
        ReDim aryTop(2)
        ReDim aryWidth(2)
        ReDim aryHight(2)
        ReDim aryYoseki(2)

        i = 0

        For Each pTemp In mcolZukeis

            If pTemp.intType = 23 Then

            Else
                aryLeft(i) = pTemp.lngValue1
                aryTop(i) = pTemp.lngValue2
                aryWidth(i) = pTemp.lngValue5
                aryHight(i) = pTemp.lngValue6
                i = i + 1
            End If
        Next

        ' 大きさぺージの図面サイズが異なる場合
        If mBeem1 <> mBeem2 Then
            '   ファイルの小さい方をメモりに書き込み読込方法

            wSaveFile = gIni.strWorkFolder & "\aaa.jpg"
            leadSub.Load(gFileName1, 24, 1, 1)

            ' Example: mBeem1 = 1 and mBeem2 = 2 gives p1 = 2, so the second image is reloaded at
            ' twice LEAD2's pixel size.
            p1 = mBeem2 / mBeem1

            leadSub.Size(LEAD2.BitmapWidth * p1, LEAD2.BitmapHeight * p1, 0)
            leadSub.ReleaseBitmapDC()

            leadSub.Save(wSaveFile, 10, 24, 2, 0)

            LEAD2.Load(wSaveFile, 0, 0, 1)

            If My.Computer.FileSystem.FileExists(wSaveFile) Then

                My.Computer.FileSystem.DeleteFile(wSaveFile)
            End If
        End If
        ' Display units per source pixel. Dividing canvas positions by aryYoseki(0) converts them
        ' to first-image pixels: a shape 500 wide from a 2000-pixel bitmap gives 0.25, so an edge
        ' at 1030 becomes 4120.
        aryYoseki(0) = aryWidth(0) / LEAD1.BitmapWidth
        aryYoseki(1) = aryWidth(1) / LEAD2.BitmapWidth

        leadSave.CreateBitmap(LEAD1.BitmapWidth + LEAD2.BitmapWidth, LEAD1.BitmapHeight + LEAD2.BitmapHeight, 24)
        ' Output size is the right-most and bottom-most edges in first-image pixels, so the
        ' 10-unit margin at the top-left is kept.
        leadSave.CreateBitmap(lNewWidth / aryYoseki(0), lNewHeight / aryYoseki(0), 24)
        leadSave.BitmapXRes = 100
        leadSave.BitmapYRes = 100
        leadSave.Fill(RGB(255, 255, 255))
        leadSave.SetDstClipRect(leadSave.DstLeft, leadSave.DstTop, leadSave.DstWidth, leadSave.DstHeight)

        Dim wHdc As Integer
        Dim wIdc As Integer

        wHdc = leadSave.GetBitmapDC
        wIdc = LEAD1.GetBitmapDC()
        ' Each bitmap is copied at its full pixel size. The second image's size relative to the
        ' first therefore comes from its pixel size, not from its shape size.
        BitBlt(wHdc, aryLeft(0) / aryYoseki(0), aryTop(0) / aryYoseki(0), LEAD1.BitmapWidth, LEAD1.BitmapHeight, wIdc, 0, 0, SRCCOPY)
        LEAD1.ReleaseBitmapDC()

        wIdc = LEAD2.GetBitmapDC()
        BitBlt(wHdc, aryLeft(1) / aryYoseki(0), aryTop(1) / aryYoseki(0), LEAD2.BitmapWidth, LEAD2.BitmapHeight, wIdc, 0, 0, SRCCOPY)
        LEAD2.ReleaseBitmapDC()

        leadSave.ReleaseBitmapDC()
        ' Work-folder file named CMP plus a yyMMddHHmmss timestamp, so runs in different seconds
        ' write different files.
        wSaveFile = gIni.strWorkFolder & "\CMP" & Format(Now(), "yyMMddHHmmss") & ".jpg"
        leadSave.Save(wSaveFile, 10, 24, 2, 0)

        System.Windows.Forms.Application.DoEvents()
        leadSave.AutoRepaint = False
        leadSave.ReleaseClientDC()
        gFileNameCmp = wSaveFile
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes with Cancel and leaves gFileNameCmp unchanged.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DiaBeemRev_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Skipped when the container is too narrow for the panel. Otherwise the right panel keeps its 238 pixels,
        ' so a width of 886 puts the splitter at 648.
        If SplitContainer1.Width - mintPanelWidth < SplitContainer1.Panel1MinSize Then Exit Sub
        SplitContainer1.SplitterDistance = SplitContainer1.Width - mintPanelWidth
    End Sub
    ''' <summary>
    ''' Forwards the four toolbar buttons to ZukeiMenuSelect, which dispatches on the button's Name.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click
        Dim Button As ToolStripItem
        Button = eventSender
        ZukeiMenuSelect(Button)
    End Sub


    ''' <summary>
    ''' AlignSource shows the canvas at 1:1, and AlignAll fits the whole canvas into the control
    ''' keeping its aspect. SelectNow switches to mode 2 and Zoom to mode 1.
    ''' </summary>
    Public Sub ZukeiMenuSelect(ByVal Button As ToolStripButton)
        Dim intNewMode As Short
        Dim pLead As AxTalsaZa.AxLEAD
        pLead = LEADMain

        With Button
            Select Case .Name
                Case "AlignSource"
                    If Not pLead.Bitmap = 0 Then
                        pLead.SetDstRect(0.0#, 0.0#, pLead.BitmapWidth, pLead.BitmapHeight)
                        pLead.SetDstClipRect(pLead.DstLeft, pLead.DstTop, pLead.DstWidth, pLead.DstHeight)
                    End If
                    pLead.PaintSizeMode = 0
                    pLead.ForceRepaint()
                Case "AlignAll"
                    If Not pLead.Bitmap = 0 Then
                        ' Example: a 1654 by 1169 bitmap in an 800 by 600 control gives 2.0675
                        ' against 1.948, so width fits, at 800 by 800*1169/1654, about 565.
                        If pLead.BitmapWidth / pLead.Width < pLead.BitmapHeight / pLead.Height Then
                            pLead.SetDstRect(0.0#, 0, pLead.Height * pLead.BitmapWidth / pLead.BitmapHeight, pLead.Height)
                        Else
                            pLead.SetDstRect(0.0#, 0.0#, CSng(pLead.Width), pLead.Width * pLead.BitmapHeight / pLead.BitmapWidth)
                        End If
                        pLead.SetDstClipRect(pLead.DstLeft, pLead.DstTop, pLead.DstWidth, pLead.DstHeight)
                    End If
                    pLead.PaintSizeMode = 3
                    pLead.ForceRepaint()
                Case "AlignWidth"
                    If Not pLead.Bitmap = 0 Then
                        If pLead.BitmapWidth / pLead.Width < pLead.BitmapHeight / pLead.Height Then
                            pLead.SetDstRect(0.0#, 0.0#, CSng(pLead.Width), pLead.Width * pLead.BitmapHeight / pLead.BitmapWidth)
                        Else
                            pLead.SetDstRect(0.0#, 0.0#, CSng(pLead.Width), pLead.Width * pLead.BitmapHeight / pLead.BitmapWidth)
                        End If
                    End If
                    pLead.PaintSizeMode = 2
                    pLead.ForceRepaint()
                Case "SelectNow"
                    intNewMode = 2
                    ChangeMode(intNewMode)
                Case "Zoom"
                    intNewMode = 1
                    ChangeMode(intNewMode)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Any scroll repaints and returns to selection mode 2, leaving zoom mode.
    ''' </summary>
    Private Sub LEADMain_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LEADMain.Scroll
        Dim intNewMode As Short
        LEADMain.ForceRepaint()
        intNewMode = 2
        ChangeMode(intNewMode)
    End Sub

    ' ------------------------------------------------------
    '  グリッド作成処理
    ' ------------------------------------------------------
    Public Sub DrawGrid()
        ' Adds a type 23 shape covering the whole canvas bitmap, built with L_WC reset to identity
        ' so its size is in canvas pixels. PaintEvent draws type 23 shapes after all others.
        With LEADMain

            Dim hBrush As HatchBrush
            Dim l As Integer
            Dim t As Integer


            Debug.Print("l" & .BitmapWidth & " t" & .BitmapHeight)
            Dim winWidth As Integer = .BitmapWidth
            Dim winheight As Integer = .BitmapHeight
            hBrush = New HatchBrush(HatchStyle.Cross, Color.Magenta, Color.Transparent)

            l = 0
            Dim r As Integer = .BitmapWidth
            t = 0
            Dim b As Integer = .BitmapHeight

            L_WC.Ratio = 1.0#
            L_WC.OffsetX = 0.0#
            L_WC.OffsetY = 0.0#

            ' 指定図面のイメージ設定
            Dim z As New ZukeiComp
            z.intType = 23
            z.lngValue1 = 0
            z.lngValue2 = 0
            z.lngValue5 = r
            z.lngValue6 = b

            z.strStrings = gFileName0
            z.leadLoad = leadSub

            mcolZukeis.Add(z)
        End With
    End Sub

    Private Sub chkGridNon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGridNon.CheckedChanged
        LEADMain.ForceRepaint()
    End Sub

    ''' <summary>
    ''' Ignored while Tag is not empty, which covers the initial selection made in
    ''' InitiailizeControl before the first activation clears Tag.
    ''' </summary>
    Private Sub cboGridPit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGridPit.SelectedIndexChanged
        If Me.Tag = "" Then
            gintGridPit = cboGridPit.SelectedIndex
            LEADMain.ForceRepaint()
            LEADMain.Focus()
        End If
    End Sub
End Class
