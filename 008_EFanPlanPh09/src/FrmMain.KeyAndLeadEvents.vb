' Handles keyboard, mouse, paint and scroll input for the main drawing form and its four image
' controls, and turns it into edits on the shape collection mcolZukeis. In mode 2, key presses run
' toolbar actions through tlbMain_ButtonClick. In phases 6, 9, 12 and 13, key presses also nudge
' the selected shapes by a fixed step, and the current image control is then repainted. Mouse,
' paint and rubber-band events from the four controls go to the shared LEAD_* routines; the
' mouse-move handler first picks the right-click menu. Holding Shift is tracked in gblnLineSw,
' which is set on key down and cleared on key up from either the form or an image control. Load
' prepares the working folder, mode flags and window placement, and the paste-picture click adds
' an image shape and switches to mode 2.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'UPGRADE_NOTE: leadMain は Form から Public に移動しました。 詳細については、'CC97BEB7-FF4A-45E5-9C9D-0F01A2F6E0E0' をクリックしてください。
    Public WithEvents cmdComment As System.Windows.Forms.Button

    ' ADD START 2020/10/21 ｷｰ操作で上書き
    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyCode is a local copy, so setting it to 0 below only marks the key as used inside this
        ' method and does not stop the event itself.
        Dim KeyCode As Short = e.KeyCode
        ' Keys modifier flags sit above bit 16 (Shift &H10000, Control &H20000, Alt &H40000), so
        ' dividing by &H10000 gives 1 for Shift, 2 for Ctrl, 3 for Shift+Ctrl and 4 for Alt, and 0
        ' means no modifier.
        Dim Shift As Short = CInt(e.KeyData) \ &H10000
        Dim Index As Short
        Dim Zukei As Zukei
        Dim Kazu As Single
        ' L_W.ZumenID counts from 1 while leadMain is indexed from 0, hence the minus one; the
        ' same index is used for the repaint after a nudge.
        Dim ZumenID As Short = CShort(L_W.ZumenID - 1)

        ' In mode 2 these keys reuse the toolbar handler, and each acts only while its button is
        ' enabled, so the keyboard and the toolbar follow the same availability rules.
        If mintCurrentMode = 2 Then
            Select Case KeyCode
                ' Shift + Co・・・行削除
                Case System.Windows.Forms.Keys.Delete
                    If tlbMain.Items("Delete").Enabled = True Then
                        Call tlbMain_ButtonClick(tlbMain.Items("Delete"), New System.EventArgs())
                        KeyCode = 0
                    End If
                ' Shift + N・・・次頁
                Case System.Windows.Forms.Keys.N
                    If tlbMain.Items("SelectNext").Enabled = True Then
                        Call tlbMain_ButtonClick(tlbMain.Items("SelectNext"), New System.EventArgs())
                        KeyCode = 0
                    End If
                ' Shift + L・・・左回転
                Case System.Windows.Forms.Keys.L
                    If tlbMain.Items("RotateL").Enabled = True Then
                        ' The rotate flag is set with Shift alone (1) or Ctrl alone (2);
                        ' Shift+Ctrl gives 3 and clears it, the same as no modifier, and the flag
                        ' is always assigned before the toolbar call.
                        If Shift = 1 Or Shift = 2 Then
                            gblnLotateSw = True
                        Else
                            gblnLotateSw = False
                        End If
                        Call tlbMain_ButtonClick(tlbMain.Items("RotateL"), New System.EventArgs())
                        KeyCode = 0
                    End If
                ' Shift + R・・・右回転
                Case System.Windows.Forms.Keys.R
                    If tlbMain.Items("RotateR").Enabled = True Then
                        If Shift = 1 Or Shift = 2 Then
                            gblnLotateSw = True
                        Else
                            gblnLotateSw = False
                        End If
                        Call tlbMain_ButtonClick(tlbMain.Items("RotateR"), New System.EventArgs())
                        KeyCode = 0
                    End If
                ' Shift + F2・・・テキスト編集
                Case System.Windows.Forms.Keys.F2
                    If tlbMain.Items("TextEdit").Enabled = True Then
                        Call tlbMain_ButtonClick(tlbMain.Items("TextEdit"), New System.EventArgs())
                        KeyCode = 0
                    End If
            End Select
        End If

        ' Pressing Shift turns on gblnLineSw, which frmMain_KeyUp turns off again when Shift is
        ' released.
        Select Case KeyCode
            ' Shift ........
            Case System.Windows.Forms.Keys.ShiftKey
                gblnLineSw = True
        End Select
        ' Keyboard nudging of shapes is limited to phases 6, 9, 12 and 13.
        If L_W.PhaseNo = 6 Or L_W.PhaseNo = 9 Or L_W.PhaseNo = 12 Or L_W.PhaseNo = 13 Then
            ' Ctrl+Z arrives as Shift=2 with KeyCode 90 (Keys.Z), and it is dropped here so that
            ' it is not taken as a downward move.
            If Shift = 2 And KeyCode = 90 Then KeyCode = 0		'20200226現在、対応不要なため
            ' When range mode is 2, every key is dropped and nothing is nudged.
            If mcintRangeMode = 2 Then KeyCode = 0
            Select Case KeyCode
                ' 87, 90, 65 and 83 are Keys.W, Z, A and S, and 104, 98, 100 and 102 are NumPad8,
                ' 2, 4 and 6, so either block gives up, down, left and right.
                Case 65, 83, 87, 90, 98, 100, 102, 104
                    If mintCurrentMode = 2 Then
                        ' After this loop Zukei holds the first selected shape. If none is
                        ' selected it holds the last shape, and if the collection is empty it is
                        ' Nothing; the next line leaves in those two cases.
                        For Each Zukei In mcolZukeis
                            If Zukei.blnSelect Then Exit For
                        Next
                        If Zukei Is Nothing OrElse Not Zukei.blnSelect Then Exit Sub

                        ' Any modifier makes the factor 10, otherwise it is 0.5, and each move is
                        ' m2b(1) times this factor, so Shift+W moves twenty times as far as W
                        ' alone.
                        If Shift > 0 Then
                            Kazu = 10
                        Else
                            Kazu = 0.5
                        End If

                        ' These types move only by their anchor, lngValue1 as x and lngValue2 as
                        ' y, while types 17 and 25 in the later case move two points together.
                        Select Case Zukei.intType
                            Case 0, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, _
                                 18, 19, 20, 21, 22, 23, 26, 27, _
                                 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, _
                                 47, 51, 54

                                Select Case KeyCode
                                    ' ↑
                                    Case 87, 104
                                        Zukei.lngValue2 -= m2b(1) * Kazu
                                        ' ↓
                                    Case 90, 98
                                        Zukei.lngValue2 += m2b(1) * Kazu
                                        ' ←
                                    Case 65, 100
                                        Zukei.lngValue1 -= m2b(1) * Kazu
                                        ' →
                                    Case 83, 102
                                        Zukei.lngValue1 += m2b(1) * Kazu
                                End Select

                                ' Each check undoes the step just taken when the anchor leaves 0
                                ' to bitmap width or height, so the shape stops short of the edge
                                ' rather than being clamped to it. For example, with a step of 5
                                ' and x at 3, a left move gives -2, which is put back to 3.
                                If Zukei.lngValue1 < 0 Then Zukei.lngValue1 += m2b(1) * Kazu
                                If Zukei.lngValue2 < 0 Then Zukei.lngValue2 += m2b(1) * Kazu
                                If Zukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then Zukei.lngValue1 -= m2b(1) * Kazu
                                If Zukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then Zukei.lngValue2 -= m2b(1) * Kazu

                                ' Index and Gaze keep the type and text of the shape already
                                ' moved. The loop then moves the other selected shapes, skipping
                                ' those of the same type unless they are type 26 with different
                                ' text.
                                Index = Zukei.intType
                                Dim Gaze As String = Zukei.strStrings
                                Zukei = Nothing
                                For Each Zukei In mcolZukeis
                                    If Zukei.blnSelect Then
                                        If Zukei.intType <> Index Then
                                            Select Case KeyCode
                                                ' ↑
                                                Case 87, 104
                                                    Zukei.lngValue2 -= m2b(1) * Kazu
                                                    ' ↓
                                                Case 90, 98
                                                    Zukei.lngValue2 += m2b(1) * Kazu
                                                    ' ←
                                                Case 65, 100
                                                    Zukei.lngValue1 -= m2b(1) * Kazu
                                                    ' →
                                                Case 83, 102
                                                    Zukei.lngValue1 += m2b(1) * Kazu
                                            End Select

                                            If Zukei.lngValue1 < 0 Then Zukei.lngValue1 += m2b(1) * Kazu
                                            If Zukei.lngValue2 < 0 Then Zukei.lngValue2 += m2b(1) * Kazu
                                            If Zukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then Zukei.lngValue1 -= m2b(1) * Kazu
                                            If Zukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then Zukei.lngValue2 -= m2b(1) * Kazu
                                            ' Types 43 and 25 also hold points in lngValue3 to
                                            ' lngValue6, which follow the anchor when the group
                                            ' number is 1 to 399 or exactly 1000 (And binds
                                            ' tighter than Or); these extra points get no bounds
                                            ' check.
                                            If Zukei.intType = 43 Or Zukei.intType = 25 Then
                                                If Zukei.lngGroopNo > 0 And Zukei.lngGroopNo < 400 Or Zukei.lngGroopNo = 1000 Then
                                                    ' グループ化設定の関係連動指示を優先・・・
                                                    Select Case KeyCode
                                                        ' ↑
                                                        Case 87, 104
                                                            Zukei.lngValue4 -= m2b(1) * Kazu
                                                            Zukei.lngValue6 -= m2b(1) * Kazu
                                                            ' ↓
                                                        Case 90, 98
                                                            Zukei.lngValue4 += m2b(1) * Kazu
                                                            Zukei.lngValue6 += m2b(1) * Kazu
                                                            ' ←
                                                        Case 65, 100
                                                            Zukei.lngValue3 -= m2b(1) * Kazu
                                                            Zukei.lngValue5 -= m2b(1) * Kazu
                                                            ' →
                                                        Case 83, 102
                                                            Zukei.lngValue3 += m2b(1) * Kazu
                                                            Zukei.lngValue5 += m2b(1) * Kazu
                                                    End Select
                                                End If
                                            End If
                                            Zukei = Nothing
                                        Else
                                            ' A type-26 shape with the same text as the first one
                                            ' stays where it is, while one with other text gets
                                            ' the same step and bounds undo as the rest.
                                            If Zukei.intType = 26 And Zukei.strStrings <> Gaze Then
                                                Select Case KeyCode
                                                    ' ↑
                                                    Case 87, 104
                                                        Zukei.lngValue2 -= m2b(1) * Kazu
                                                        ' ↓
                                                    Case 90, 98
                                                        Zukei.lngValue2 += m2b(1) * Kazu
                                                        ' ←
                                                    Case 65, 100
                                                        Zukei.lngValue1 -= m2b(1) * Kazu
                                                        ' →
                                                    Case 83, 102
                                                        Zukei.lngValue1 += m2b(1) * Kazu
                                                End Select

                                                If Zukei.lngValue1 < 0 Then Zukei.lngValue1 += m2b(1) * Kazu
                                                If Zukei.lngValue2 < 0 Then Zukei.lngValue2 += m2b(1) * Kazu
                                                If Zukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then Zukei.lngValue1 -= m2b(1) * Kazu
                                                If Zukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then Zukei.lngValue2 -= m2b(1) * Kazu
                                                Zukei = Nothing
                                            End If
                                        End If
                                    End If
                                Next
                                ' Marks the key as used so that nothing later in this method
                                ' treats it again.
                                KeyCode = 0
                                '20100707
                            Case 17, 25
                                'ImgSym

                                ' ↑
                                Select Case KeyCode
                                    ' Both points of types 17 and 25 move by the same step, and if
                                    ' either would leave the bitmap both are restored, so the
                                    ' shape keeps its size. Up and left test only below 0, and
                                    ' down and right test only past the height or width.
                                    Case 87, 104
                                        Zukei.lngValue2 -= m2b(1) * Kazu
                                        Zukei.lngValue4 -= m2b(1) * Kazu
                                        If Zukei.lngValue2 < 0 Or Zukei.lngValue4 < 0 Then
                                            Zukei.lngValue2 += m2b(1) * Kazu
                                            Zukei.lngValue4 += m2b(1) * Kazu
                                        End If
                                        ' ↓
                                    Case 90, 98
                                        Zukei.lngValue2 += m2b(1) * Kazu
                                        Zukei.lngValue4 += m2b(1) * Kazu
                                        If Zukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight _
                                         Or Zukei.lngValue4 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                            Zukei.lngValue2 -= m2b(1) * Kazu
                                            Zukei.lngValue4 -= m2b(1) * Kazu
                                        End If
                                        ' ←
                                    Case 65, 100
                                        Zukei.lngValue1 -= m2b(1) * Kazu
                                        Zukei.lngValue3 -= m2b(1) * Kazu
                                        If Zukei.lngValue1 < 0 Or Zukei.lngValue3 < 0 Then
                                            Zukei.lngValue1 += m2b(1) * Kazu
                                            Zukei.lngValue3 += m2b(1) * Kazu
                                        End If
                                        ' →
                                    Case 83, 102
                                        Zukei.lngValue1 += m2b(1) * Kazu
                                        Zukei.lngValue3 += m2b(1) * Kazu
                                        If Zukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth _
                                         Or Zukei.lngValue3 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                            Zukei.lngValue1 -= m2b(1) * Kazu
                                            Zukei.lngValue3 -= m2b(1) * Kazu
                                        End If
                                End Select
                                ' After either branch the current drawing control is repainted and
                                ' the reference is cleared.
                                KeyCode = 0
                        End Select
                        '*** 20140130 STR ***
                        leadMain(ZumenID).ForceRepaint()
                        '*** 20140130 END ***
                        Zukei = Nothing
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Releasing Shift ends the line mode that frmMain_KeyDown or leadMain_0_KeyDownEvent switched
    ''' on.
    ''' </summary>
    Private Sub frmMain_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = CInt(e.KeyData) \ &H10000
        Select Case KeyCode
            ' Shift ........
            Case System.Windows.Forms.Keys.ShiftKey
                If gblnLineSw = True Then
                    gblnLineSw = False
                End If
        End Select
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Format設定 START 2019/12/5
        ChDrive(My.Application.Info.DirectoryPath)
        ' Drive and folder are set to the executable's folder, so relative file paths resolve
        ' there whatever folder the program was started from.
        ChDir(My.Application.Info.DirectoryPath)
        ' Format設定 END   2019/12/5

        Dim ret As Boolean

        ' If CheckExecute returns False, the form closes and End stops the whole application
        ' before any other setup runs.
        ret = CheckExecute()
        If ret = False Then
            '終了する
            Me.Close()
            End
        End If

        ' A non-empty MescMode overrides the ini flags: "119" sets intEcoMode only, "2" also sets
        ' intCustomer, and "3" also sets intEigyou. Any other value leaves gIni as loaded.
        If Not gMesc.MescMode = "" Then
            If gMesc.MescMode = "119" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If
        End If

        ' Tag is set before InitiailizeControl runs, so code called during that setup can see
        ' "Initialize".
        Me.Tag = "Initialize"

        InitiailizeControl()

        ' Window state and position come from gIni, and a maximized window is pinned to 0,0 so
        ' that stored offsets do not shift it.
        WindowState = gIni.intWindowState
        Top = gIni.lngTop
        Left = gIni.lngLeft
        If WindowState = FormWindowState.Maximized Then
            Top = 0
            Left = 0
        End If

        If gIni.intEcoMode = 0 Then
            MaximizeBox = True
        Else
            MaximizeBox = True
        End If
        If gIni.intEcoMode = 1 Then
        End If
        cmdComment.Visible = True

    End Sub

    ''' <summary>
    ''' One handler serves all four image controls; it repeats the Shift tracking because an image
    ''' control can hold the keyboard focus instead of the form.
    ''' </summary>
    Private Sub leadMain_0_KeyDownEvent(eventSender As Object, eventArgs As AxTalsaZa._DLeadEvents_KeyDownEvent) Handles leadMain_0.KeyDownEvent, leadMain_1.KeyDownEvent, leadMain_2.KeyDownEvent, leadMain_3.KeyDownEvent
        Dim KeyCode As Short = eventArgs.keyCode
        Select Case KeyCode
            ' Shift ........
            Case System.Windows.Forms.Keys.ShiftKey
                gblnLineSw = True
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors frmMain_KeyUp for the image controls, so gblnLineSw is cleared whichever control had
    ''' focus when Shift was released.
    ''' </summary>
    Private Sub leadMain_0_KeyUpEvent(eventSender As Object, eventArgs As AxTalsaZa._DLeadEvents_KeyUpEvent) Handles leadMain_0.KeyUpEvent, leadMain_1.KeyUpEvent, leadMain_2.KeyUpEvent, leadMain_3.KeyUpEvent
        Dim KeyCode As Short = eventArgs.keyCode
        Select Case KeyCode
            ' Shift ........
            Case System.Windows.Forms.Keys.ShiftKey
                If gblnLineSw = True Then
                    gblnLineSw = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' In modes 22/23, 26/27, 28/29, 64 to 68 and 69/70, every button press goes straight to
    ''' LEAD_MouseDown.
    ''' </summary>
    Private Sub leadMain_MouseDownEvent(eventSender As Object, eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent, leadMain_2.MouseDownEvent, leadMain_3.MouseDownEvent
        Dim Zukei As Zukei

        If mintCurrentMode = 22 Or mintCurrentMode = 23 Then
            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        ElseIf mintCurrentMode = 26 Or mintCurrentMode = 27 Then
            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        ElseIf mintCurrentMode = 28 Or mintCurrentMode = 29 Then
            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        ElseIf mintCurrentMode = 69 Or mintCurrentMode = 70 Then
            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        ElseIf mintCurrentMode = 64 Or mintCurrentMode = 65 Or mintCurrentMode = 66 Or mintCurrentMode = 67 Or mintCurrentMode = 68 Then
            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        Else
            ' In other modes a right click (button 2) is not passed to LEAD_MouseDown, so it
            ' cannot change the drawing and is left to the context menu chosen on mouse move.
            If eventArgs.button = 2 Then		' 20060609
                For Each Zukei In mcolZukeis
                    If Zukei.blnSelect = True Then Exit For
                Next
                Zukei = Nothing
                If mintCurrentMode = 0 Then
                    ' The paste point is recorded only when the copy flag is exactly 1 in mode 0,
                    ' while the paste menu appears for any flag above 0.
                    If gintCopyFlg = 1 Then
                        gintPaste_X = eventArgs.x
                        gintPaste_Y = eventArgs.y
                    End If
                End If
            Else										' 20060609
                ' 20080326
                LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The context menu is chosen again on every move, so a later right click opens the menu that
    ''' matches the current selection and mode.
    ''' </summary>
    Private Sub leadMain_MouseMoveEvent(eventSender As Object, eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent, leadMain_2.MouseMoveEvent, leadMain_3.MouseMoveEvent

        Dim Zukei As Zukei
        Dim ZumenID As Short = CShort(L_W.ZumenID - 1)

        ' In mode 2, range mode 1 gives an empty menu, and an empty shape collection leaves at
        ' once without calling LEAD_MouseMove.
        If mintCurrentMode = 2 Then
            If mcintRangeMode = 1 Then
                ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip()
            Else
                If mcolZukeis.Count = 0 Then

                    Exit Sub
                End If
                For Each Zukei In mcolZukeis
                    If Zukei.blnSelect Then Exit For
                Next
                ' Zukei is the first selected shape, or the last one if none is selected, so
                ' blnSelect is checked here; -1 falls to Case Else and an empty menu.
                Select Case If(Zukei.blnSelect, Zukei.intType, -1)
                    ' Types 14 and 15 get the "with vent" captions and 16 gets the "without vent"
                    ' ones; the colour and copy items both sit in SubMenu1.
                    Case 14, 15, 16
                        If Zukei.intType = 16 Then
                            MenuAreaBox.Text = "「通気なし」シンボル　色変更"
                        Else
                            MenuAreaBox.Text = "「通気あり」シンボル　色変更"
                        End If
                        MenuVentCopy.Visible = True
                        If Zukei.intType = 16 Then
                            MenuVentCopy.Text = "「通気なし」シンボル　コピー"
                        Else
                            MenuVentCopy.Text = "「通気あり」シンボル　コピー"
                        End If
                        Zukei = Nothing
                        ContextMenuStrip = SubMenu1
                    ' Type 53 reuses SubMenu1 for a shared-area frame colour change and hides the
                    ' copy item.
                    Case 53
                        MenuAreaBox.Text = "共用エリア枠色変更"
                        MenuVentCopy.Visible = False
                        Zukei = Nothing
                        ContextMenuStrip = SubMenu1
                    Case Else
                        Zukei = Nothing
                        ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip()
                End Select
            End If
        Else
            If gintCopyFlg > 0 Then
            End If
            ' Outside mode 2, the paste menu is offered whenever the copy flag is above 0,
            ' otherwise an empty menu.
            If gintCopyFlg > 0 Then
                ContextMenuStrip = SubMenuPaste
            Else
                ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip()
            End If
        End If

        ' gintLineDraw_Mouse is 1 only while LEAD_MouseMove runs from this handler and is reset to
        ' 0 as soon as it returns.
        gintLineDraw_Mouse = 1
        LEAD_MouseMove(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        gintLineDraw_Mouse = 0
    End Sub

    Private Sub leadMain_MouseUpEvent(eventSender As Object, eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent, leadMain_2.MouseUpEvent, leadMain_3.MouseUpEvent
        ' The sender is not passed on, so the shared LEAD_* routines receive only the button,
        ' shift state and coordinates.
        LEAD_MouseUp(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
    End Sub

    Private Sub leadMain_PaintEvent(eventSender As Object, eventArgs As EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent, leadMain_2.PaintEvent, leadMain_3.PaintEvent
        LEAD_Paint()
    End Sub

    Private Sub leadMain_RubberBand(eventSender As Object, eventArgs As EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand, leadMain_2.RubberBand, leadMain_3.RubberBand
        LEAD_RubberBand()
    End Sub

    Private Sub leadMain_0_Scroll(sender As Object, e As EventArgs) Handles leadMain_0.Scroll, leadMain_1.Scroll, leadMain_2.Scroll, leadMain_3.Scroll
        Dim ZumenID As Short = CShort(L_W.ZumenID - 1)

        ' Scrolling any of the four controls repaints the control of the current drawing chosen by
        ' L_W.ZumenID, which need not be the one scrolled.
        leadMain(ZumenID).ForceRepaint()
    End Sub

    Private Sub leadPicturePaste_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles leadPicturePaste.ClickEvent
        Dim Zukei As Zukei
        Dim Index As Short
        Dim ZumenID As Short = CShort(L_W.ZumenID - 1)

        ' A Bitmap value of 0 means no picture is loaded, so the handler beeps and adds no shape.
        If leadPicturePaste.Bitmap = 0 Then
            Beep()
            Exit Sub
        End If
        Zukei = New Zukei()
        Zukei.intType = 18
        ' The new picture is placed at the centre of the visible control, with control coordinates
        ' converted by c2bX and c2bY.
        Zukei.lngValue1 = c2bX(CInt(leadMain(ZumenID).Width / 2))
        Zukei.lngValue2 = c2bY(CInt(leadMain(ZumenID).Height / 2))
        ' The longer side is set to 30 and the shorter one is scaled to keep the ratio. For
        ' example, 200×400 gives width m2b(15) and height m2b(30), and 400×100 gives width m2b(30)
        ' and height m2b(8), since CInt rounds 7.5 to the even 8.
        If leadPicturePaste.BitmapWidth < leadPicturePaste.BitmapHeight Then
            Zukei.lngValue5 = m2b(CInt(30 * leadPicturePaste.BitmapWidth / leadPicturePaste.BitmapHeight))
            Zukei.lngValue6 = m2b(30)
        Else
            Zukei.lngValue5 = m2b(30)
            Zukei.lngValue6 = m2b(CInt(30 * leadPicturePaste.BitmapHeight / leadPicturePaste.BitmapWidth))
        End If

        ' The pasted picture's Tag text becomes strStrings, and the image reference comes from
        ' leadSub.
        Zukei.strStrings = CStr(leadPicturePaste.Tag)
        Zukei.leadLoad = leadSub
        Zukei.blnSelect = True
        mcolZukeis.Add(Zukei)
        ' Collection indexes start at 1, so removing item 1 Count times empties it; GetSizeHandles
        ' then fills it with handles for the new shape only.
        Dim TmpCnt As Short = CShort(mcolSizeHandles.Count)
        For Index = 1 To TmpCnt
            mcolSizeHandles.Remove(1)
        Next Index
        Zukei.GetSizeHandles(mcolSizeHandles)
        Zukei = Nothing
        ' The new picture is already selected, so in mode 2 the keyboard branch above can act on
        ' it at once.
        Call ChangeMode(2)
        leadMain(ZumenID).ForceRepaint()
        Exit Sub
    End Sub

End Class
