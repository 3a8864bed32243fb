' Event handlers for the main form, its toolbar jump buttons and the four drawing-viewer controls.
' Load prepares the working directory, validates the launch, applies mode settings, initialises
' controls and restores the saved window placement. The toolbar buttons map to phase numbers.
' Phases 9 to 11 are handled inside this form by swapping panels and re-running checks. Any other
' phase runs the planning checks, snapshots the case database to a numbered copy, reopens it and
' hands off through LinkExe. Shared state ties the handlers together: Me.Tag gates the jumps,
' gblnLineSw is toggled by the key handlers, and mintCurrentMode and gintCopyBuzaiID decide how
' mouse events and context menus behave.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Math

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releasing Shift clears gblnLineSw, undoing the set made by the viewers' KeyDown handler when
    ''' Shift goes down.
    ''' </summary>
    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Dim KeyCode As Short = e.KeyCode
        ' KeyData keeps the modifiers in its high word (Shift = &H10000), so integer division
        ' gives 1 for Shift, 2 for Ctrl and 4 for Alt.
        Dim Shift As Short = CShort(e.KeyData \ &H10000)

        Select Case KeyCode
            Case System.Windows.Forms.Keys.ShiftKey

                If gblnLineSw = True Then

                    gblnLineSw = False
                End If
        End Select
    End Sub


    Private Sub frmMain_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim intWork As Integer
        '今からの処置はこのカレントディレクトリにないと正しく動作しない
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        'コマンドラインチェック
        'HIDのみ可
        If CheckExecute() = False Then
            ' Close followed by End stops the application, so nothing below runs when CheckExecute
            ' returns False.
            MyBase.Close()
            End
        End If


        '共有：メーカー・図番チェック
        If gMesc.MescMode <> "" Then
            If gMesc.MescMode = "119" Then '扇風のみ
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then '扇風のみ
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then '扇風のみ
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If
        End If

        ' tlsMenuBtn1_Click returns at once unless Tag is "Start", so menu jumps are ignored while
        ' Tag is still "Initialize".
        Me.Tag = "Initialize"
        '初期化コントロール
        InitiailizeControl()

        Me.WindowState = gIni.intWindowState
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft
        ' A maximized state forces the stored position back to 0,0.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.Top = 0
            Me.Left = 0
        End If


        If gIni.intEcoMode = 0 Then
            Me.MaximizeBox = True
        Else
            Me.MaximizeBox = True
        End If

        ' WinState_06 is applied last, so a maximized value overrides the state restored above.
        If gIni.WinState_06 = System.Windows.Forms.FormWindowState.Maximized Then

            Me.WindowState = gIni.WinState_06
        End If

    End Sub

    '画面間ジャンプ
    Private Sub tlsMenuBtn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, tlsMenuBtn3.Click, tlsMenuBtn4.Click, tlsMenuBtn5.Click, tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click, tlsMenuBtn51.Click, tlsMenuBtn52.Click, tlsMenuBtn53.Click


        Dim MoveTo As Integer
        Dim intPrint As Short


        ' The name is read late-bound (Option Strict Off), so every control wired to this handler
        ' must expose Name.
        Dim KeyWord As String = sender.name '(Button1 ...) 
        Deftyp = -1
        If Me.Tag <> "Start" Then Exit Sub

        ' Button name to target phase: tlsMenuBtn5 and tlsMenuBtn51 both give 9, tlsMenuBtn52
        ' gives 10 and tlsMenuBtn53 gives 11. An unlisted name leaves MoveTo at 0.
        Select Case KeyWord
            Case "tlsMenuBtn1" : MoveTo = 1
            Case "tlsMenuBtn2" : MoveTo = 3
            Case "tlsMenuBtn3" : MoveTo = 4
            Case "tlsMenuBtn4" : MoveTo = 6
            Case "tlsMenuBtn5" : MoveTo = 9
            Case "tlsMenuBtn51" : MoveTo = 9
            Case "tlsMenuBtn52" : MoveTo = 10
            Case "tlsMenuBtn53" : MoveTo = 11
            Case "tlsMenuBtn6" : MoveTo = 12
            Case "tlsMenuBtn7" : MoveTo = 13
            Case "tlsMenuBtn8" : MoveTo = 14

        End Select

        '編集中はジャンプ禁止
        '追加すべり材は入力禁止

        If L_W.PhaseNo = MoveTo Then
            'skip
        Else
            ' Targets 9, 10 and 11 are handled in this form, and any other target goes to
            ' Label_MOVE. When the target equals the current phase, control also reaches
            ' Label_MOVE, which reports the same screen.
            Select Case MoveTo
                ' Target 10 uses cmdSyousai(0) and target 9 uses cmdSyousai(1); the actual
                ' switching happens in cmdSyousai_Click.
                Case 9 + 1 ' "ダクト設計 立面"
                    cmdSyousai_Click(cmdSyousai(0), New System.EventArgs())


                Case 9 + 0  '"ダクト設計 立面"
                    cmdSyousai_Click(cmdSyousai(1), New System.EventArgs())

                ' If mintMsgOn is still 1 after cmdCheck_Click returns, the jump is redirected to
                ' the cmdSyousai(1) view and ends there, unless gIni.intDuctCheckSkip is 1.
                Case 9 + 2 '"ダクト設計 立面"'隠し

                    '走査線入力
                    mintMsgOn = 1
                    cmdCheck_Click(cmdCheck, New System.EventArgs())
                    If mintMsgOn = 1 Then
                        mintMsgOn = 0
                        If gIni.intDuctCheckSkip = 1 Then
                        Else
                            cmdSyousai_Click(cmdSyousai(1), New System.EventArgs())
                            Exit Sub
                        End If
                    End If
                    '走査線入力
                    If frmSet.Visible = True Then frmSet.Close()

                    If frmPropArea.Visible = True Then frmPropArea.Close()


                    AutoSaveTimer.Stop()

                    stbMain.Items(1).Text = ""
                    stbMain.Items(7).Text = ""
                    stbMain.Items(8).Visible = False
                    stbMain.Items(3).Visible = False
                    stbMain.Items(4).Visible = False
                    stbMain.Items(5).Visible = False

                    Panel_0.Visible = False
                    TabControl.Visible = False
                    tlbMain.Visible = False

                    Panel_1.Visible = True 
                    PanelSyousai.Visible = True
                    PanelSyousai.Dock = DockStyle.Left

                    ' Only from phase 9, and only while mintDuctCalc is 0, delete the tblDevQ rows
                    ' of each system row classed as air by IsAir(GetKikiFlg_N(...)) = 1. RASA is
                    ' fixed at 1 through curle.
                    If L_W.PhaseNo = 9 Then
                        '屋外機・天吊りを系統のステップチェック
                        If mintDuctCalc = 0 Then '実行してなかったら
                            Dim intWk As Short = 0
                            Dim strSysMark As String = ""
                            Dim intRow As Short = 1
                            Dim curle As Short = 1
                            Dim curHontaiID As Short = 0
                            ' Row 0 is the grid header. Column 1 holds the system mark and column
                            ' 8 the HontaiID.
                            For intWk = 1 To flexSystem.Rows.Count - 1

                                strSysMark = CStr(flexSystem(intWk, 1))
                                curHontaiID = CShort(flexSystem(intWk, 8))
                                '機器
                                If IsAir(GetKikiFlg_N(strSysMark)) = 1 Then
                                    gCmd.CommandText = "DELETE from tblDevQ WHERE HontaiID=" & curHontaiID & " AND RASA=" & curle
                                    gCmd.ExecuteNonQuery()
                                End If
                            Next
                        End If
                    End If
                    '加圧空調は直接PH08へ
                    If L_W.PhaseNo = 10 Then GoTo NEXT_PH08

                    '走査線入力
                    PanelSyousai.Visible = False
                    PanelKanki.Visible = True
                    PanelKanki.Dock = DockStyle.Left

                    'ダクト長取り直し
                    Dim i2 As Short = 0
                    Dim flg_change As Short = 0
                    Dim Msg As String = "ダクト長・曲りを再取得しますか？" & vbCrLf & "　（全ﾀﾞｸﾄの長さ、曲り数を図面からの取得値にします。）"
                    ' On Yes, each flexBuzai row whose column 4 is "R" gets columns 17 and 18
                    ' copied into columns 9 and 10. flg_change records whether any value differed,
                    ' so the closing message says whether anything changed.
                    If MsgBox(Msg, MsgBoxStyle.YesNo, "ﾀﾞｸﾄ長再取得の確認") = MsgBoxResult.Yes Then
                        For i2 = 1 To flexBuzai.Rows.Count - 1
                            If flexBuzai(i2, 4) = "R" Then
                                Dim SIZE_X As Single = CSng(flexBuzai(i2, 17))
                                Dim SIZE_Z As Short = CShort(flexBuzai(i2, 18))
                                Dim intHontaiID As Short = 0
                                Dim huridasi_ten As Short = 0
                                Dim intQty As Integer = 0
                                Dim intSysRow As Short = 0

                                ' intQty comes from flexSystem column 30 on the first row whose
                                ' column 8 matches this HontaiID. With no match it stays 0 when
                                ' passed to IsQhi_Ten.
                                intHontaiID = CShort(flexBuzai(i2, 1)) '本体ID
                                For intSysRow = 1 To flexSystem.Rows.Count - 1
                                    If flexSystem(intSysRow, 8) = intHontaiID Then
                                        intQty = CInt(flexSystem(intSysRow, 30))
                                        Exit For
                                    End If
                                Next
                                huridasi_ten = IsQhi_Ten(intQty)

                                ' When IsQhi_Ten returns 1 and column 16 is 1, the row keeps its
                                ' current values. Otherwise the values are copied. Example: column
                                ' 9 = 3.5 and column 17 = 4.0 makes column 9 4.0 and sets
                                ' flg_change to 1.
                                If huridasi_ten = 1 Then '1:振出し点
                                    If flexBuzai(i2, 16) = 1 Then
                                        '手書き済
                                        '曲がり数のみ計算して値にする
                                    Else
                                        If flexBuzai(i2, 9) <> SIZE_X Then
                                            flg_change = 1
                                        End If
                                        If flexBuzai(i2, 10) <> SIZE_Z Then
                                            flg_change = 1
                                        End If

                                        flexBuzai(i2, 9) = SIZE_X
                                        flexBuzai(i2, 10) = SIZE_Z
                                    End If
                                Else
                                    If flexBuzai(i2, 9) <> SIZE_X Then
                                        flexBuzai(i2, 9) = SIZE_X
                                        flg_change = 1
                                    End If
                                    If flexBuzai(i2, 10) <> SIZE_Z Then
                                        flexBuzai(i2, 10) = SIZE_Z
                                        flg_change = 1
                                    End If
                                End If

                            End If
                        Next i2

                        If flg_change = 1 Then
                            Dim Msg2 As String = "変更しました。"
                            MsgBox(Msg2, MsgBoxStyle.Information, "ﾀﾞｸﾄ長再取得の確認")
                        Else
                            Dim Msg3 As String = "変更するダクトはありませんでした。"
                            MsgBox(Msg3, MsgBoxStyle.Information, "ﾀﾞｸﾄ長再取得の確認")

                        End If

                    End If
' Both the phase 9 and phase 10 paths end here: data is saved, SetBunpai runs on flexDev,
' flexSystem is mirrored into flexSystem2, and cmdSyori_1_Click finishes the switch.
NEXT_PH08:

                    UpdateData()
                    SetBunpai(flexDev)
                    ' flexSystem2 takes the same shape, and cells are copied from row 1 onward, so
                    ' header row 0 is not copied. Rows whose column 2 is "*局所" get a magenta
                    ' foreground across all columns.
                    flexSystem2.Cols.Count = flexSystem.Cols.Count
                    flexSystem2.Rows.Count = flexSystem.Rows.Count

                            For j As Short = 1 To flexSystem.Rows.Count - 1
                                For i As Short = 0 To flexSystem.Cols.Count - 1
                                    flexSystem2.Item(j, i) = flexSystem.Item(j, i)
                                Next i
                                If flexSystem2.Item(j, 2) = "*局所" Then
                                    Dim target_style As CellStyle = flexSystem2.Styles.Add("Magenta")
                                    target_style.ForeColor = Color.Magenta
                                    Dim target_range As CellRange = flexSystem2.GetCellRange(j, 0, j, flexSystem2.Cols.Count - 1)
                                    target_range.Style = target_style
                                End If
                            Next j
                    ' The current row is carried over so flexSystem2 shows the same selection when
                    ' cmdSyori_1_Click runs.
                    flexSystem2.Row = flexSystem.Row
                    cmdSyori_1_Click(cmdSyori_1, New System.EventArgs())

                Case Else
                    GoTo Label_MOVE

            End Select
            ' Targets 9 to 11 leave here and never reach the phase change and database copy below.
            Exit Sub
        End If

Label_MOVE:

        ' Phase 5 with target 4 is also treated as the same screen.
        If L_W.PhaseNo = MoveTo Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        Else
            If L_W.PhaseNo = 5 And MoveTo = 4 Then
                MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
                Exit Sub
            End If
        End If

        ' A gtblPhaseFlg value of 8 for the target blocks the jump without a message.
        If gtblPhaseFlg(MoveTo) = 8 Then Exit Sub

        'ph08_1のみここで処理
        Dim IntX As Integer
        ' A False result from ProcessPageOutPlanning cancels the jump before any calculation.
        If ProcessPageOutPlanning() = False Then Exit Sub

        '事前計算
        If mintDuctCalc = 1 Then


            '計算及び表示チェック
            If L_W.PhaseNo = 9 Then
                ' From phase 9 a failed check (mintMsgOn still 1) aborts the jump unless
                ' intDuctCheckSkip is 1 or the target is phase 1. The duct recalculation is then
                ' skipped via NEXT_SHIRABE.
                mintMsgOn = 1
                cmdCheck_Click(cmdCheck, New System.EventArgs())
                If mintMsgOn = 1 Then
                    mintMsgOn = 0
                    If gIni.intDuctCheckSkip = 1 Then
                    ElseIf MoveTo = 1 Then

                    Else
                        Exit Sub
                    End If
                End If
                GoTo NEXT_SHIRABE
            ElseIf L_W.PhaseNo = 11 Then
            Else
                'ダクト径計算
                '8,10,12
                mintNotchTypeB = False
                ' For phases other than 9 and 11, both flags are reset and the duct is
                ' recalculated. ProcessPageInCalcDuctC receives 0 when optRASA_0 is checked and 1
                ' otherwise.
                mintSystem2ChgSw = 0
                Call ProcessPageInCalcDuct()
                Call ProcessPageInCalcDuctC(IIf(optRASA_0.Checked, 0, 1), 0)
            End If

NEXT_SHIRABE:

            ' mintMituDispSw is 1 only while ProcessPageOutPlanningAll runs and is reset on both
            ' outcomes. A False result stops the jump.
            mintMituDispSw = 1
            If ProcessPageOutPlanningAll() = False Then
                mintMituDispSw = 0
                Exit Sub
            Else
                mintMituDispSw = 0
            End If
        Else
            '本体調査
            Dim intFlg As Short = 0 '0:実行 1:未実行
            Dim Phase_Print As Short = 0

            ' Without a prior duct calculation, only phases 9 and 10 do extra work, and only when
            ' tblPhase's mcintPhasePrint is 1.
            If L_W.PhaseNo = 9 Or L_W.PhaseNo = 10 Then

                gCmd.CommandText = "select * from tblPhase"
                gdbRD = gCmd.ExecuteReader
                If gdbRD.HasRows() = False Then
                Else
                    ' Only the first tblPhase row is read. An empty table leaves Phase_Print at 0,
                    ' so the block below is skipped.
                    While gdbRD.Read()
                        Phase_Print = CIntSafty(gdbRD("mcintPhasePrint").ToString())
                        Exit While
                    End While
                End If
                gdbRD.Close()


                ' From phase 9 this repeats the check rule used above, then does the same save,
                ' SetBunpai and flexSystem2 mirroring as NEXT_PH08 but without cmdSyori_1. Phases
                ' 9 and 10 both then run ProcessPageOutPlanningAll.
                If Phase_Print = 1 Then

                    '計算及び表示チェック
                    If L_W.PhaseNo = 9 Then
                        mintMsgOn = 1
                        cmdCheck_Click(cmdCheck, New System.EventArgs())
                        If mintMsgOn = 1 Then
                            mintMsgOn = 0
                            If gIni.intDuctCheckSkip = 1 Then
                            ElseIf MoveTo = 1 Then

                            Else
                                Exit Sub
                            End If
                        End If
                        ' 2020/05/20
                        UpdateData()
                        SetBunpai(flexDev)
                        flexSystem2.Cols.Count = flexSystem.Cols.Count
                        flexSystem2.Rows.Count = flexSystem.Rows.Count


                        For j As Short = 1 To flexSystem.Rows.Count - 1
                            For i As Short = 0 To flexSystem.Cols.Count - 1
                                flexSystem2.Item(j, i) = flexSystem.Item(j, i)
                            Next i
                            If flexSystem2.Item(j, 2) = "*局所" Then
                                Dim target_style As CellStyle = flexSystem2.Styles.Add("Magenta")
                                target_style.ForeColor = Color.Magenta
                                Dim target_range As CellRange = flexSystem2.GetCellRange(j, 0, j, flexSystem2.Cols.Count - 1)
                                target_range.Style = target_style
                            End If
                        Next j
                        flexSystem2.Row = flexSystem.Row

                    End If


                    mintMituDispSw = 1
                    If ProcessPageOutPlanningAll() = False Then
                        mintMituDispSw = 0
                        Exit Sub
                    Else
                        mintMituDispSw = 0
                    End If
                End If

            End If

        End If

        '閉じたらどこ行くの
        L_W.ZumenID = 1
        ' The target phase is stored before the database closes, so the later steps see the new
        ' phase.
        L_W.PhaseNo = CShort(MoveTo)

        'DB使っているから一度閉じて
        If gcnDatabase.State = ConnectionState.Open Then
            ' The connection is closed first so the mdb file can be copied.
            gcnDatabase.Close()
        End If
        '次の画面に移る前にコピー
        Dim strAtoCopy As String = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\EFanPlan.mdb"
        ' The case file under the KanriNo subfolder is snapshotted as EFanPlan_E###.mdb in the
        ' work folder, overwriting any existing copy. For example, UndoMDBCnt 7 gives
        ' EFanPlan_E007.mdb.
        Dim strMotoCopy As String = gIni.strWorkFolder & "\" & "EFanPlan_E" & Format(L_W.UndoMDBCnt, "000") & ".mdb"
        ' A failed copy is ignored, and the counter still advances afterwards.
        On Error Resume Next
        My.Computer.FileSystem.CopyFile(strAtoCopy, strMotoCopy, True)
        On Error GoTo 0
        L_W.UndoMDBCnt = L_W.UndoMDBCnt + 1


        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

        '終了時年月日記録(Close)
        If LinkExe() = True Then
            MyBase.Close()
            Exit Sub

        End If

        ' Reached when LinkExe returns False: the phase goes back to 9 and the case and master
        ' databases are reopened, so the form stays in phase 9.
        L_W.PhaseNo = 9
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

        OpenMstDB()

    End Sub
    ''' <summary>
    ''' Each wheel notch zooms the selected tab's viewer by a factor of 1.2 around the pointer. Only
    ''' the sign of Delta matters.
    ''' </summary>
    Private Sub leadMain_0_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim lngDelta As Int32 = e.Delta
        Dim WheelScroll As Short
        Dim X As Int32 = e.X, Y As Int32 = e.Y

        If lngDelta < 0 Then
            WheelScroll = -1
        Else
            WheelScroll = 1
        End If

        Dim lead = leadMain(TabControl.SelectedIndex)

        '図面が一枚も読み込まれていない時は終了
        If lead.DstWidth <= 0 Or lead.DstHeight <= 0 Then Exit Sub
        If lead.Focused = False Then Exit Sub


        ' The pointer is converted to source-image coordinates before the size changes, so the
        ' same image point can be placed back under it.
        Dim SrcX As Int32 = basZumen.c2bX(X)
        Dim SrcY As Int32 = basZumen.c2bY(Y)

        Dim DstWidth As Int32, DstHeight As Int32
        Dim DstX As Int32, DstY As Int32


        '拡大
        If WheelScroll = 1 Then


            ' Zooming in is refused with a beep past 10000 on either side, and zooming out below
            ' 100. Example: width 9000 becomes 10800, which is over 10000, so it beeps.
            If lead.DstWidth * 1.2 > 10000 Or lead.DstHeight * 1.2 > 10000 Then

                Beep()
                Exit Sub
            End If

            DstWidth = CInt(lead.DstWidth * 1.2)
            DstHeight = CInt(lead.DstHeight * 1.2)

        Else '縮小
            If lead.DstWidth / 1.2 < 100 Or lead.DstHeight / 1.2 < 100 Then
                Beep()
                Exit Sub
            End If
            DstWidth = CInt(lead.DstWidth / 1.2)
            DstHeight = CInt(lead.DstHeight / 1.2)
        End If


        '元の倍率に余計なマウス座標の位置を無くして倍率を掛けてやらないと...
        DstX = CInt(SrcX * DstWidth / lead.SrcWidth - X)
        DstY = CInt(SrcY * DstHeight / lead.SrcHeight - Y)

        ' A positive offset is negated to shift the image left or up, e.g. 400 becomes -400. Zero
        ' or negative offsets clamp to 0, so the image never starts right of or below the viewer
        ' origin.
        If DstX > 0 Then
            DstX = -DstX
        Else
            DstX = 0
        End If
        If DstY > 0 Then
            DstY = -DstY
        Else
            DstY = 0
        End If

        lead.SetDstRect(DstX, DstY, DstWidth, DstHeight)
        lead.SetDstClipRect(DstX, DstY, DstWidth, DstHeight)
        ' The zoom factor is a percentage of the source width. For example, DstWidth 1200 over
        ' SrcWidth 1000 gives 120.
        lead.PaintSizeMode = 4
        lead.PaintZoomFactor = DstWidth / lead.SrcWidth * 100.0
        lead.ForceRepaint()
        lead.Focus()
    End Sub

    ''' <summary>
    ''' Shift down sets gblnLineSw on any viewer. Escape in modes 22 or 23 returns to mode 0,
    ''' repaints the active tab's viewer and clears the flag. Escape in other modes does nothing.
    ''' </summary>
    Private Sub leadMain_0_KeyDownEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_KeyDownEvent) Handles leadMain_0.KeyDownEvent, leadMain_1.KeyDownEvent, leadMain_2.KeyDownEvent, leadMain_3.KeyDownEvent
        Dim KeyCode As Short = e.keyCode
        Dim tabSelectedTab = TabControl.SelectedIndex
        Dim lead = leadMain(tabSelectedTab)
        Select Case KeyCode
            Case System.Windows.Forms.Keys.ShiftKey
                gblnLineSw = True

            Case System.Windows.Forms.Keys.Escape


                Select Case mintCurrentMode

                    Case 22

                        ChangeMode(0)
                        lead.ForceRepaint()
                        If gblnLineSw = True Then

                            gblnLineSw = False
                        End If
                    Case 23

                        ChangeMode(0)
                        lead.ForceRepaint()
                        If gblnLineSw = True Then

                            gblnLineSw = False
                        End If


                End Select

        End Select

    End Sub

    Private Sub leadMain_0_KeyUpEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_KeyUpEvent) Handles leadMain_0.KeyUpEvent, leadMain_1.KeyUpEvent, leadMain_2.KeyUpEvent, leadMain_3.KeyUpEvent
        ' Each key release first sets the flag. Releasing Shift or D then clears it, while any
        ' other key leaves it set.
        gblnLineSw = True '仮決定で常に直線に
        Dim KeyCode As Short = e.keyCode

        Select Case KeyCode
            Case System.Windows.Forms.Keys.ShiftKey

                If gblnLineSw = True Then

                    gblnLineSw = False
                End If
            Case System.Windows.Forms.Keys.D
                If gblnLineSw = True Then

                    gblnLineSw = False
                End If

        End Select
    End Sub

    Private Sub leadMain_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent, leadMain_2.MouseDownEvent, leadMain_3.MouseDownEvent
        Dim objZukei As Zukei = Nothing
        Dim intCopySw As Short
        Dim intBaseLineSw As Short
        Dim intMoveSw As Short
        ' In modes 22 and 23, every button goes straight to LEAD_MouseDown.
        If mintCurrentMode = 22 Or mintCurrentMode = 23 Then
            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
            Exit Sub
        End If


        ' A right click only prepares the context menu for the first selected Zukei in mcolZukeis.
        ' Any other button goes to LEAD_MouseDown.
        If eventArgs.button = 2 Then
            Dim objSel As Zukei = Nothing
            For Each objZukei In mcolZukeis
                If objZukei.blnSelect Then
                    objSel = objZukei
                    Exit For
                End If
            Next
            objZukei = objSel
            ' With nothing selected, the menu items keep their previous enabled states.
            If objZukei IsNot Nothing Then
            ' Rotate is disabled for types 43, 34 and 35. Types 58 and 60 disable Property and
            ' KigouPos, and every other type enables them.
            If objZukei.intType = 43 Then
                MenuLotate.Enabled = False
            ElseIf objZukei.intType = 35 Or objZukei.intType = 34 Then
                MenuLotate.Enabled = False

            Else
                MenuLotate.Enabled = True

            End If


            '曲継手・伸縮継手・レジューサー
            If objZukei.intType = 58 _
                Or objZukei.intType = 60 Then
                MenuProperty.Enabled = False
                MenuKigouPos.Enabled = False
                MenuLotate.Enabled = True
                'コンビネーション・直管
            Else
                MenuProperty.Enabled = True
                MenuKigouPos.Enabled = True
            End If


            'コンビCOPY禁止
            intCopySw = chkCopyEnable(objZukei)
            If intCopySw = 0 Then
                MenuCopy.Enabled = False
            Else
                MenuCopy.Enabled = True
            End If

            'オプション基点
            intBaseLineSw = chkBaseLineEnable(objZukei)
            If intBaseLineSw = 0 Then
                MenuBaseLine.Enabled = False
            Else
                MenuBaseLine.Enabled = True
            End If

            intMoveSw = chkMoveEnable(objZukei)
            If intMoveSw = 0 Then
                MenuMove.Enabled = False
            Else
                MenuMove.Enabled = True
            End If
            End If

            objZukei = Nothing


            ' In mode 0, when a copied part is pending, the right-click point is saved as the
            ' paste position.
            If mintCurrentMode = 0 Then
                If gintCopyBuzaiID > 0 Then
                    gintPaste_X = eventArgs.x
                    gintPaste_Y = eventArgs.y


                End If
            End If

        Else

            LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
        End If

    End Sub

    Private Sub leadMain_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent, leadMain_2.MouseMoveEvent, leadMain_3.MouseMoveEvent
        ' The tab index comes from L_W.ZumenID rather than TabControl.SelectedIndex, unlike the
        ' wheel and key handlers.
        Dim tabSelectedIndex = CShort(L_W.ZumenID - 1)
        If mintCurrentMode = 2 Then
            ' In mode 2, range mode 1 blanks the context menu and closes frmKugiri. Otherwise
            ' SubMenu1 is used.
            If mcintRangeMode = 1 Then
                ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
                frmKugiri.Close()
            Else
                ContextMenuStrip = SubMenu1
            End If

        Else

            If gintCopyBuzaiID > 0 Then
                ' The pending copy ID is dropped when flexBuzai has no full, case-insensitive
                ' match in column 2 from row 1, so the paste menu appears only while that part
                ' still exists.
                If flexBuzai.FindRow(CStr(gintCopyBuzaiID), 1, 2, False, True, False) = -1 Then gintCopyBuzaiID = 0
            End If

            If gintCopyBuzaiID > 0 Then
                ContextMenuStrip = SubMenuPaste
            Else
                ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
                frmKugiri.Close()
            End If

        End If


        'マウスの動き
        If mblnSymbolSelectMove = True Then

            ' A pending symbol is placed at the pointer by cmdDraw_Click on the first move. Both
            ' flags are then cleared, so placement happens once.
            mintClickX = eventArgs.x
            mintClickY = eventArgs.y
            cmdDraw_Click(cmdDraw, New System.EventArgs())

            leadMain(tabSelectedIndex).MousePointer = 0
            mblnSymbolSelect = False
            mblnSymbolSelectMove = False
        Else
            ' gintLineDraw_Mouse is 1 only for the duration of the LEAD_MouseMove call.
            gintLineDraw_Mouse = 1
            LEAD_MouseMove(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
            gintLineDraw_Mouse = 0

        End If
    End Sub

End Class
