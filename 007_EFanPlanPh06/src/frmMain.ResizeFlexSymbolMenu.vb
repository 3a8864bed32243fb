' Lays out the main window when it is resized, reloads the current drawing's background at a
' chosen intensity, runs the symbol tree grid's click and drag flags, sends context-menu items to
' the toolbar handler, and opens a property dialog for the selected drawing element. On resize,
' only the grid and panel widths are set while the drawing control has no bitmap. Otherwise the
' form is hidden, bottom buttons are set from panel heights, and other controls are stacked upward
' from cmdExit_0. MouseDown sets mblnSymbolSelect, MouseMove turns it into mblnSymbolSelectMove,
' and BeforeSelChange reads that flag to hold the selection during a drag. MenuProperty keeps the
' dialog it opens in f.
Option Strict Off
Option Explicit On
Imports AxTalsaZa.AxLEAD
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    '-----------------------------------------------------------------------
    'フォーム位置調整(080520)
    '-----------------------------------------------------------------------
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim intZumen As Short
        Dim intControl As Short
        Dim intTop As Short

        ' Zero-based index of the current drawing, used to pick the leadMain control.
        intZumen = L_W.ZumenID - 1
        TabControl.Width = tlbMain.Width
        PanelSyousai.Width = Me.Width - Panel_1.Width
        ' Form width less the left panel, a margin of Location.X on each side and lblDummy's
        ' width; for example 1000 - 200 - 5*2 - 20 = 770.
        flexRA.Width = Me.Width - Panel_1.Width - flexRA.Location.X * 2 - lblDummy.Width
        ' Height left after the menu strip and PanelPQ, less seven times the grid's top offset.
        flexRA.Height = Me.Height - tlsMenu.Height - PanelPQ.Height - flexRA.Location.Y * 7
        PanelKanki.Width = Me.Width - Panel_1.Width
        panHantei_0.Width = PanelKanki.Width
        panHantei_1.Width = PanelKanki.Width

        ' From here an error on any line is skipped and the next line runs, so Me.Show below still
        ' runs if a layout line fails after Me.Hide.
        On Error Resume Next
        '20080520
        If leadMain(intZumen).Bitmap = 0 Then

        Else

            ' The form stays hidden while the controls below move and is shown again at the end of
            ' this branch.
            Me.Hide()

            ' Both branches set the same Dock value, so the window state makes no difference here.
            If Me.WindowState = FormWindowState.Maximized Then
                leadMain(intZumen).Dock = DockStyle.Fill
            Else
                leadMain(intZumen).Dock = DockStyle.Fill
            End If

            '↓20090609↓
            'Undo.btn処理(200960609) 休止中
            If Panel(1).Visible = False Then
                ' A hidden panel takes the other panel's height, so the button loop below, which
                ' reads each panel's height, gives both button sets the same positions.
                Panel(1).Size = New Point(Panel(1).Size.Width, Panel(0).Size.Height) '20080703
            End If
            If Panel(0).Visible = False Then
                Panel(0).Size = New Point(Panel(0).Size.Width, Panel(1).Size.Height) '20080703
            End If
            '↑20090609↑

            'ボタン配置(080520)
            For intControl = 0 To 1
                ' Exit and Next sit 70 above the panel bottom, and cmdSyousai sits 78 above Exit;
                ' for a panel height of 600 that gives 530 and 452.
                cmdExit(intControl).Location = New Point(cmdExit(intControl).Location.X, Panel(intControl).Size.Height - 70) '20080724
                cmdNext(intControl).Location = New Point(cmdNext(intControl).Location.X, Panel(intControl).Size.Height - 70) '20080724

                '20080615 右サイドバー編集
                cmdSyousai(intControl).Location = New Point(cmdSyousai(intControl).Location.X, cmdExit(intControl).Location.Y - 78) '20080520


            Next
            '右サイドバー下のボタン(091114)
            cmdSave_0.Location = New Point(cmdSave_0.Location.X, Panel(0).Size.Height - 36) '基礎
            ' Each save button sits 36 above the bottom of its own panel.
            cmdSave_1.Location = New Point(cmdSave_1.Location.X, Panel(1).Size.Height - 36) '排外
            ''-----------------------
            ''個別ボタン
            ''-----------------------
            ''背景反転指示・移動コマンド
            panKigou.Location = New Point(panKigou.Location.X, cmdExit_0.Location.Y - 27 - 4) '排外
            ''背景
            cboDispBackground.Location = New Point(cboDispBackground.Location.X, cmdExit_0.Location.Y - 28 - 6) '排外
            ''透過率
            lblStatic3.Location = New Point(lblStatic3.Location.X, cmdExit_0.Location.Y - 43 - 6)
            ' The background, transparency and move controls are all measured up from cmdExit_0's
            ' Y, so the loop above must run first; with Exit at 530 the up-down lands at 478 and
            ' txtRatio at 480.
            DispBackgroundUpDown.Location = New Point(DispBackgroundUpDown.Location.X, cmdExit_0.Location.Y - 43 - 3 - 6)
            lblPer.Location = New Point(lblPer.Location.X, cmdExit_0.Location.Y - 43 - 6)
            lblStatic4.Location = New Point(lblStatic4.Location.X, cmdExit_0.Location.Y - 43 - 2)
            txtRatio.Location = New Point(txtRatio.Location.X, cmdExit_0.Location.Y - 48 - 2)
            cmdMoveZukeiAll_0.Location = New Point(cmdMoveZukeiAll_0.Location.X, cmdExit_0.Location.Y - 77)
            cmdMoveZukeiAll_1.Location = New Point(cmdMoveZukeiAll_1.Location.X, cmdExit_0.Location.Y - 77)
            cmdDraw.Location = New Point(cmdDraw.Location.X, cmdExit_0.Location.Y - 145 - 4)
            cmdCheck.Location = New Point(cmdCheck.Location.X, cmdExit_0.Location.Y - 145 - 4)
            ' lblStatic5 and cboSyurui are measured from lblStatic3, so lblStatic3 has to be
            ' placed before them; with lblStatic3 at 481, cboSyurui goes to 422.
            lblStatic5.Location = New Point(lblStatic5.Location.X, lblStatic3.Location.Y - 74)
            cboSyurui.Location = New Point(cboSyurui.Location.X, lblStatic3.Location.Y - 59)
            '20090217(種類の下に機器を移動)Start
            cmdUnitSet.Location = New Point(cmdUnitSet.Location.X, cboSyurui.Location.Y + cboSyurui.Height + 5)
            ' Both unit buttons sit 5 below the bottom edge of cboSyurui.
            cmdUnitSetKabe.Location = New Point(cmdUnitSetKabe.Location.X, cboSyurui.Location.Y + cboSyurui.Height + 5)
            'End
            '20100805 シンボルグリッドの高さ調整
            Dim intTopSG As Short = cmdDraw.Location.Y
            ' The split list stretches down to 10 above cmdDraw, and flexSymbol then fills Panel2
            ' below its own top, so the split list must be sized first.
            splitList.Height = intTopSG - splitList.Location.Y - 10
            flexSymbol.Height = splitList.Panel2.Height - flexSymbol.Top
            '-----------------------
            '機器シンボルと反転指示と文字列の高さ調整(080520)
            '-----------------------
            intTop = 0
            ' Both judgment panels are aligned to the bottom of PanelKanki.
            With panHantei_0
                .Width = PanelKanki.Width
                .Top = PanelKanki.Height - .Height
            End With
            With panHantei_1
                .Width = PanelKanki.Width
                .Top = PanelKanki.Height - .Height
            End With
            With panHanteiMode
                ' panHanteiMode sits 3 above panHantei_0, and its top is the anchor for lblKyouyou
                ' and fraRASA.
                .Top = panHantei_0.Top - .Height - 3
                intTop = .Top
            End With
            With lblKyouyou
                .Top = intTop
            End With
            With fraRASA
                .Top = intTop
            End With
            ' flexDuctB starts at half of panHanteiMode's top plus 13 and ends 13 above it; for a
            ' top of 600 that is Top 313 and Height 274.
            intTop = System.Math.Round((panHanteiMode.Top / 2) + 13)
            With flexDuctB
                .Top = intTop
                .Height = panHanteiMode.Top - intTop - 13
            End With
            With lblStatic12_1
                ' The label sits right above flexDuctB, and its top is the anchor for Label3 (2
                ' up) and pan_ApplyKbn (10 up).
                .Top = intTop - .Height
                intTop = .Top '706
            End With
            With Label3
                .Top = intTop - 2
            End With
            With pan_ApplyKbn
                .Top = intTop - 10
            End With
            intTop = 14
            ' flexDuctC is fixed at 14 and ends 16 above lblStatic12_1; a label top of 290 gives a
            ' height of 260.
            With flexDuctC
                .Top = intTop
                .Height = lblStatic12_1.Top - intTop - 16
            End With
            Me.Show()
        End If
        ' Recorded on every resize, including when the bitmap branch is skipped.
        gintWindowState = Me.WindowState
        On Error GoTo 0
    End Sub

    Private Sub cboDispBackground_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDispBackground.SelectedValueChanged
        Dim intZumen As Short
        Dim strPath As String
        Dim strFileName As String
        intZumen = L_W.ZumenID - 1



        ' The tab that is shown, not L_W.ZumenID, decides which drawing is reloaded.
        intZumen = TabControl.SelectedIndex

        strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\"
        ' Dir gives only the matching file name, so the folder path is put back in front of it.
        strFileName = Dir(strPath & Strings.Trim(FlexZumen(1, intZumen).Value))
        gstrFileName = strPath & Strings.Trim(strFileName)
        ' The image is reloaded from file before each change, so every intensity setting starts
        ' from the file's image.
        leadMain(intZumen).Load(gstrFileName, 24, 1, 1)
        '20090703Satrt

        Select Case cboDispBackground.SelectedIndex
            ' Entries 0, 1 and 2 give intensities 0, 750 and 1000; any other index leaves the
            ' image as loaded.
            Case 0
                leadMain(intZumen).Intensity(0)
            Case 1
                leadMain(intZumen).Intensity(750)
            Case 2
                leadMain(intZumen).Intensity(1000)
        End Select
        '20090703End
    End Sub

    Private Sub DispBackgroundUpDown_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DispBackgroundUpDown.LostFocus

    End Sub
    Private Sub DispBackgroundUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DispBackgroundUpDown.ValueChanged
        Dim intZumen As Short
        Dim strPath As String
        Dim strFileName As String
        Dim intWkNouka As Integer
        Dim strWkNouka As String

        ' Changes are ignored unless the form's Tag is "Start".
        If Me.Tag <> "Start" Then Exit Sub
        If Me.Tag = "Initialize" Then Exit Sub

        intZumen = L_W.ZumenID - 1

        intZumen = TabControl.SelectedIndex

        strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\"
        strFileName = Dir(strPath & Strings.Trim(FlexZumen(1, intZumen).Value))
        gstrFileName = strPath & Strings.Trim(strFileName)
        leadMain(intZumen).Load(gstrFileName, 24, 1, 1)
        strWkNouka = DispBackgroundUpDown.Value
        ' The up-down value is scaled by 10, so 75 gives 750, the same as the combo's second
        ' entry.
        intWkNouka = CIntSafty(strWkNouka) * 10
        leadMain(intZumen).Intensity(intWkNouka)
    End Sub
    Private Sub flexSymbol_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSymbol.BeforeEdit
        ' Cells of the symbol grid never enter edit mode.
        e.Cancel = True
    End Sub

    Private Sub flexSymbol_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flexSymbol.BeforeSelChange
        ' While a drag is under way, the selection stays on the row where the drag began.
        If mblnSymbolSelectMove = True Then
            e.Cancel = True
        End If
    End Sub

    Private Sub flexSymbol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexSymbol.Click
    End Sub
    Private Sub flexSymbol_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexSymbol.DoubleClick
        ' A non-empty column 4 marks a symbol row: double-clicking it runs the draw button's
        ' handler, and a double-click in column 0 also toggles the tree node.
        If flexSymbol.Item(flexSymbol.Row, 4) <> "" Then
            cmdDraw_Click(cmdDraw, New System.EventArgs())
        End If
        If flexSymbol.MouseCol = 0 Then
            ToggleNodeState()
        End If
    End Sub
    Private Sub flexSymbol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles flexSymbol.KeyPress
        ' Enter toggles the node of the current row.
        If e.KeyChar = vbCr Then
            ToggleNodeState()
        End If
    End Sub
    Private Sub ToggleNodeState()

        ' Does nothing when there is no current row or when the row is not a tree node.
        If flexSymbol.Row < 0 Then Return
        With flexSymbol.Rows(flexSymbol.Row)
            If Not .IsNode Then Return
            .Node.Collapsed = Not .Node.Collapsed
        End With
    End Sub


    Private Sub flexSymbol_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexSymbol.GotFocus
    End Sub

    Private Sub flexSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexSymbol.LostFocus
    End Sub

    Private Sub flexSymbol_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexSymbol.MouseDown
        ' A left click toggles the node and arms a drag only when the row has a value in column 4;
        ' any other button disarms it.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ToggleNodeState()
            If flexSymbol.Row >= 0 AndAlso flexSymbol.Item(flexSymbol.Row, 4) <> "" Then
                mblnSymbolSelect = True
            Else
                mblnSymbolSelect = False
            End If
        Else
            mblnSymbolSelect = False
        End If
    End Sub
    Private Sub flexSymbol_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSymbol.MouseEnterCell
    End Sub
    Private Sub flexSymbol_MouseLeaveCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSymbol.MouseLeaveCell
    End Sub
    Private Sub flexSymbol_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexSymbol.MouseMove


        ' Moving with the left button held turns an armed click into a drag; any other move clears
        ' the drag flag.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If mblnSymbolSelect = True Then
                mblnSymbolSelectMove = True
            Else
                mblnSymbolSelectMove = False
            End If
        Else
            mblnSymbolSelectMove = False
        End If

        ' MouseRow is -1 once the pointer is past the grid's rows. The drag cursor is set on
        ' the drawing of the tab that is shown.
        If flexSymbol.MouseRow = -1 Then
            If mblnSymbolSelectMove = True Then
                leadMain(TabControl.SelectedIndex).MousePointer = 14
            End If
        End If
    End Sub

    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click
        ' Each menu item passes the toolbar item with the matching name to the toolbar handler, so
        ' menu and toolbar share one code path.
        tlbMain_ButtonClick(tlbMain.Items.Item("Delete"), New System.EventArgs)
    End Sub

    Private Sub MenuLotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLotateLeft.Click
        tlbMain_ButtonClick(tlbMain.Items.Item("RotateL"), New System.EventArgs)
    End Sub

    Private Sub MenuLotateLeft45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLotateLeft45.Click
        tlbMain_ButtonClick(tlbMain.Items.Item("RotateL45"), New System.EventArgs)
    End Sub

    Private Sub MenuLotateRight45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLotateRight45.Click
        tlbMain_ButtonClick(tlbMain.Items.Item("RotateR45"), New System.EventArgs)
    End Sub

    Private Sub MenuLotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLotateRight.Click
        tlbMain_ButtonClick(tlbMain.Items.Item("RotateR"), New System.EventArgs)
    End Sub

    Private Sub MenuProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuProperty.Click
        Dim intZumen As Short
        Dim intLoop As Short
        Dim strBuffer() As String
        Dim blnSelect As Boolean
        Dim objZukei As Zukei = Nothing
        Dim intKikiFlg As Short
        Dim intBuzaiNO As Short
        Dim strBuzaiSysId As Short
        Dim intSysRow As Short
        Dim intSysKikiFlg As Short
        ReDim strBuffer(-1)

        intZumen = L_W.ZumenID - 1
        ' After the loop, objZukei holds the first selected element, the last element if none is
        ' selected, or Nothing if the collection is empty; the next check covers all three.
        For Each objZukei In mcolZukeis
            If objZukei.blnSelect = True Then
                Exit For
            End If
        Next
        If objZukei Is Nothing OrElse objZukei.blnSelect = False Then Exit Sub


        mstrGFHinban = ""
        mstrGFKigou = ""

        mintGFKikiType = 0

        UndoFileSet()

        ' A dialog still open from an earlier element is closed before f is reassigned.
        If f.Visible Then f.Close()

        ' The element's comma string is split, and its return value is used as the field count;
        ' field 1 is the type letter that picks the dialog.
        intLoop = SplitStringByDelimiter(objZukei.strStrings, strBuffer, ",")
        If intLoop > 1 Then
            blnSelect = True
            Select Case strBuffer(1)
                Case "R"
                    f = frmPropDuct
                    f.Show(Me) '
                Case "A", "H", "G", "E", "F", "a"
                    intKikiFlg = 0
                    ' For E or F with more than 11 fields and field 10 equal to 1, field 6 is
                    ' looked up in flexBuzai column 2, its column 1 in flexSystem column 8, and
                    ' that row's column 9 gives the flag to match.
                    If strBuffer(1) = "E" Or strBuffer(1) = "F" Then
                        If intLoop > 11 Then
                            '20080602
                            If CIntSafty(strBuffer(10)) = 1 Then
                                intBuzaiNO = flexBuzai.FindRow(strBuffer(6), 1, 2, False, True, False)
                                If intBuzaiNO <> -1 Then
                                    strBuzaiSysId = flexBuzai.Item(intBuzaiNO, 1)
                                    intSysRow = flexSystem.FindRow(CStr(strBuzaiSysId), 1, 8, False, True, False)
                                    If intSysRow <> -1 Then
                                        intSysKikiFlg = flexSystem.Item(intSysRow, 9)
                                        ' From here strBuffer and intLoop are overwritten by each
                                        ' scanned element, so the dialog choice below uses the
                                        ' fields of the element that matched, not the one first
                                        ' selected. When nothing matches, the first selected
                                        ' element is selected again.
                                        Dim objSel As Zukei = objZukei
                                        objZukei.blnSelect = False
                                        For Each objZukei In mcolZukeis
                                            intLoop = SplitStringByDelimiter(objZukei.strStrings, strBuffer, ",")
                                            If intLoop > 6 AndAlso strBuffer(6) = intSysKikiFlg Then
                                                objZukei.blnSelect = True
                                                intKikiFlg = 1
                                                Exit For
                                            End If
                                        Next
                                        If intKikiFlg = 0 Then
                                            objZukei = objSel
                                            objZukei.blnSelect = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' A matched element gets the frmPropD family of dialogs; otherwise frmPropA is
                    ' used.
                    If intKikiFlg = 1 Then
                        f = frmPropD
                        ' With 12 or more fields, field 12 picks the QC or QD variant, and the QD
                        ' check runs second so it wins if both match; with fewer fields, field 2
                        ' equal to 23 gives QC and 24 gives QD.
                        If intLoop >= 12 Then
                            If basKikiFlg_N.IsQhi_Ten(CLngSafty(strBuffer(12))) = 1 Then
                                f = frmPropD_QC
                            End If
                            If basKikiFlg_N.IsQhi_Duct(CLngSafty(strBuffer(12))) = 1 Then
                                f = frmPropD_QD
                            End If
                        Else
                            If CIntSafty(strBuffer(2)) = 23 Then
                                f = frmPropD_QC
                            ElseIf CIntSafty(strBuffer(2)) = 24 Then
                                f = frmPropD_QD
                            End If
                        End If
                        f.Show(Me) '
                    Else
                        f = frmPropA
                        f.Show(Me) '
                    End If
                Case "D", "V", "v"
                    f = frmPropD
                    If intLoop >= 12 Then
                        If basKikiFlg_N.IsQhi_Ten(CLngSafty(strBuffer(12))) = 1 Then
                            f = frmPropD_QC
                        End If
                        If basKikiFlg_N.IsQhi_Duct(CLngSafty(strBuffer(12))) = 1 Then
                            f = frmPropD_QD
                        End If
                    Else
                        If CIntSafty(strBuffer(2)) = 23 Then
                            f = frmPropD_QC
                        ElseIf CIntSafty(strBuffer(2)) = 24 Then
                            f = frmPropD_QD
                        End If
                    End If
                    ' The PAC check runs last and overrides any variant chosen above.
                    If basKikiFlg_N.IsPAC(GetKikiFlg_N(objZukei.strHinban)) = 1 Then
                        f = frmPropD_PAC
                    End If
                    f.Show(Me) '
                Case "B", "C", "c"
                    f = frmPropB
                    f.Show(Me) '
                Case "K"
                    f = frmPropKKan
                    f.Show(Me) '
                Case "T"
                    f = frmPropT
                    f.Show(Me) '
                Case "J"
                    f = frmPropJ
                    f.Show(Me) '
                Case "P", "p"
                    f = frmPropConn
                    f.Show(Me) '
                Case "S"
                    f = frmPropS
                    f.Show(Me) '
                Case "U"
                    f = frmPropS
                    f.Show(Me) '
                Case "X", "Y"
                    f = frmPropX
                    f.Show(Me) '
                Case "h"
                    f = frmPropK
                    f.Show(Me) '
                Case "W"
                ' "W" and "w" open nothing, so f keeps the form it held before.
                Case "M"
                    '2009/09/14 Add Start
                    f = frmPropM
                    f.Show(Me)
                    '2009/09/14 Add End
                Case "w"
                Case "L"
                    f = frmPropConnL
                    f.Show(Me) '
                Case "t"
                    f = frmPropTG
                    f.Show(Me) '
                Case Else

            End Select
        End If

        ' The dialog shown is made the active window: it fills itself in Activated.
        If f.Visible Then f.Activate()
        ' Repaints the drawing chosen by L_W.ZumenID, which is not always the tab that is shown.
        leadMain(intZumen).ForceRepaint()
    End Sub
End Class
