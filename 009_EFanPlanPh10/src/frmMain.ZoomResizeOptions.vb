' Handles the main plan form's interactive events: mouse-wheel zoom of the active leadMain
' picture, window resizing, loading detail pictures when the duct grid row changes, the save and
' comment dialogs, and option controls that set form-wide globals (gsngKigouRatio,
' gintSymbolVentSizePer/Code, gintDuctColorMode, gintHanreiDisp). Most handlers end by calling
' ForceRepaint on leadMain(L_W.ZumenID - 1) so the drawing picks up the new setting. A non-empty
' Me.Tag makes several handlers return at once, so setting control values during initial display
' does not change state. The shape collection mcolZukeis is 1-based and is walked by index to
' clear selections or update symbol attributes.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each wheel event zooms by one fixed step of 1.2, whatever the size of e.Delta. The point
    ''' under the cursor is kept in place by working out where that bitmap point lands at the new
    ''' size and scrolling by the difference.
    ''' </summary>
    Private Sub frmMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim lngDelta As Integer
        Dim intZoomDir As Short 'if forward 1, if backward -1
        Dim intZumen As Short
        Dim leadCur As AxTalsaZa.AxLEAD
        Dim lngWidthNew As Integer
        Dim lngHeightNew As Integer
        Dim lngTop As Integer
        Dim lngLeft As Integer
        Dim lngBmpX As Integer
        Dim lngBmpY As Integer
        Dim x As Integer
        Dim y As Integer

        lngDelta = e.Delta
        intZoomDir = 0

        ' A delta of exactly zero counts as forward and zooms in.
        If lngDelta < 0 Then
            intZoomDir = -1
        Else
            intZoomDir = 1
        End If

        ' The control is picked by the selected tab here, while the other handlers use L_W.ZumenID
        ' - 1.
        intZumen = TabControl.SelectedIndex
        leadCur = leadMain(intZumen)

        ' A zero or negative destination size means no usable image, so there is nothing to scale.
        If leadCur.DstWidth <= 0 Or leadCur.DstHeight <= 0 Then Exit Sub

        ' Only the control that has focus reacts. The Focus call at the end keeps it focused for
        ' the next wheel notch.
        If leadCur.Focused = False Then Exit Sub
        x = e.X
        y = e.Y
        ' The cursor is converted to bitmap coordinates before SetDstRect changes the destination
        ' rectangle below.
        lngBmpX = c2bX(x)
        lngBmpY = c2bY(y)
        If intZoomDir = 1 Then
            ' Growth is capped at 10000 pixels on either side. Past that the view stays unchanged
            ' and a beep is heard.
            If leadCur.DstWidth * 1.2 > 10000 Or _
               leadCur.DstHeight * 1.2 > 10000 Then
                Beep()
                Exit Sub
            End If
            ' Assigning the Double product to an Integer rounds it, e.g. 1000 * 1.2 gives 1200.
            lngWidthNew = leadCur.DstWidth * 1.2
            lngHeightNew = leadCur.DstHeight * 1.2
        Else
            ' Shrinking stops before either side would fall below 100 pixels.
            If leadCur.DstWidth / 1.2 < 100 Or _
                leadCur.DstHeight / 1.2 < 100 Then
                Beep()
                Exit Sub
            End If
            lngWidthNew = leadCur.DstWidth / 1.2
            lngHeightNew = leadCur.DstHeight / 1.2
        End If

        ' Scales the bitmap point to the new width and subtracts the cursor position. For example,
        ' point 600, new width 1200 and SrcWidth 2000 give 360; with the cursor at x = 300 the
        ' result is 60, so the image is drawn 60 pixels to the left.
        lngBmpX = lngBmpX * lngWidthNew / leadCur.SrcWidth - x
        lngBmpY = lngBmpY * lngHeightNew / leadCur.SrcHeight - y

        ' A non-positive offset is clamped to 0, so the image's left and top edges are never drawn
        ' inside the control.
        If lngBmpX > 0 Then
            lngLeft = -lngBmpX
        Else
            lngLeft = 0
        End If

        If lngBmpY > 0 Then
            lngTop = -lngBmpY
        Else
            lngTop = 0
        End If

        ' The destination and clip rectangles are set to the same values so the whole scaled image
        ' can paint.
        leadCur.SetDstRect(lngLeft, lngTop, lngWidthNew, lngHeightNew)
        leadCur.SetDstClipRect(lngLeft, lngTop, lngWidthNew, lngHeightNew)
        leadCur.PaintSizeMode = 4
        ' The zoom factor is a percentage of the source width, e.g. 1200 / 2000 * 100 = 60.
        leadCur.PaintZoomFactor = lngWidthNew / leadCur.SrcWidth * 100.0
        leadCur.ForceRepaint()
        leadCur.Focus()
    End Sub
    ''' <summary>
    ''' TabControl takes the form width left over by Panel1. The picture and the three buttons are
    ''' then laid out while the form is hidden. On Error Resume Next lets any failure, including a
    ''' bad leadMain index, fall through to the end.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim intZumen As Short

        TabControl.Width = Me.Width - Panel1.Width

        intZumen = L_W.ZumenID - 1
        On Error Resume Next

        ' With no bitmap loaded, the layout step is skipped, but the window state is still
        ' recorded.
        If leadMain(intZumen).Bitmap = 0 Then
            GoTo Proc_Exit
        End If
        Me.Hide()

        ' Maximized and normal states get the same layout: the picture docks to fill, and each
        ' button sits 39 pixels above Panel1's bottom edge.
        If Me.WindowState = FormWindowState.Maximized Then
            leadMain(intZumen).Dock = System.Windows.Forms.DockStyle.Fill
            cmdExit.Location = New System.Drawing.Point(cmdExit.Location.X, Panel1.Size.Height - 39)
            cmdNext.Location = New System.Drawing.Point(cmdNext.Location.X, Panel1.Size.Height - 39)
            cmdSave.Location = New System.Drawing.Point(cmdSave.Location.X, Panel1.Size.Height - 39)
        Else
            leadMain(intZumen).Dock = System.Windows.Forms.DockStyle.Fill
            cmdExit.Location = New System.Drawing.Point(cmdExit.Location.X, Panel1.Size.Height - 39)
            cmdNext.Location = New System.Drawing.Point(cmdNext.Location.X, Panel1.Size.Height - 39)
            cmdSave.Location = New System.Drawing.Point(cmdSave.Location.X, Panel1.Size.Height - 39)
        End If
        Me.Show()
Proc_Exit:
        ' gintWindowState is updated on every path out of this handler.
        gintWindowState = Me.WindowState
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Refreshes the label caption and up to three detail pictures for the selected duct grid row.
    ''' Setting mintDuctRowColChg to 1 suppresses this work.
    ''' </summary>
    Private Sub flexDuctBuzaiEdit2_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuctBuzaiEdit2.RowColChange
        Dim vstrPicFile(3) As String
        Dim intBtn As Short

        If mintDuctRowColChg = 1 Then Exit Sub
        '一度も行を選択せず印刷などを実行した場合のエラー防止
        If flexDuctBuzaiEdit2.Rows.Count = 1 Then Exit Sub

        '換気部材にカーソルが変わった場合の初期処理
        '①ラベルボックス用の文字列の初期化
        If Trim(flexDuctBuzaiEdit2.Item(flexDuctBuzaiEdit2.Row, 3)) = "" Then
            txtLabelBoxCaption.Text = ""
        Else
            ' A blank column 3 leaves the caption empty. Otherwise the caption is looked up from
            ' the part number column.
            txtLabelBoxCaption.Text = GetLabelBoxCaptionForDuctBuzai(flexDuctBuzaiEdit2.Item(flexDuctBuzaiEdit2.Row, DuctBuzaiIndex.mcintDuctBuzaiIdx_BuHinban))
        End If

        '②詳細画像を表示する為のbmpファイルの配列を初期化

        If Trim(txtLabelBoxCaption.Text) = "" Then
            cmdLabelPaste_1.Enabled = False
        Else
            cmdLabelPaste_1.Enabled = True
        End If

        ' vstrPicFile has slots 0 to 3 and is filled by GetPicFileForDuctBuzai. Only the first
        ' three are used below.
        Call GetPicFileForDuctBuzai(flexDuctBuzaiEdit2.Item(flexDuctBuzaiEdit2.Row, DuctBuzaiIndex.mcintDuctBuzaiIdx_BuHinban), vstrPicFile)


        '④詳細画像を表示する
        For intBtn = 0 To 2
            ' An empty path clears that picture control instead of loading a file.
            If vstrPicFile(intBtn) <> "" Then
                leadPicturePaste(intBtn).Load(vstrPicFile(intBtn), 24, 1, 1)
            Else
                leadPicturePaste(intBtn).Bitmap = 0
            End If

            ' Tag keeps the file path, or an empty string when no file was found.
            leadPicturePaste(intBtn).Tag = vstrPicFile(intBtn)
        Next

        ' Portrait bitmaps are shifted right by half the difference between DstHeight and
        ' DstWidth. For example, DstHeight 200 and DstWidth 150 give Left = 25. All other controls
        ' go back to 0, 0.
        For intBtn = 0 To leadPicturePaste.GetUpperBound(0) - 1
            If leadPicturePaste(intBtn).Bitmap = 0 Then
                leadPicturePaste(intBtn).Left = 0
                leadPicturePaste(intBtn).Top = 0
            Else
                If leadPicturePaste(intBtn).BitmapWidth < leadPicturePaste(intBtn).BitmapHeight Then
                    leadPicturePaste(intBtn).Left = (leadPicturePaste(intBtn).DstHeight - leadPicturePaste(intBtn).DstWidth) / 2
                    leadPicturePaste(intBtn).Top = 0
                Else
                    leadPicturePaste(intBtn).Left = 0
                    leadPicturePaste(intBtn).Top = 0
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Saves the drawing data first. If that fails, the user may still go on to the save dialog;
    ''' the default button is No.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim blnDummy As Boolean
        Dim intResult As Short
        Dim strDummy As String
        Dim intZumen As Short
        Dim strKanriNo As String

        blnDummy = UpdateZukeiData(2)
        If blnDummy = False Then
            strDummy = "客先用プラン図編集画面のデータが正常に保存できません。" & vbCrLf & "　「保存」処理を継続しますか？"
            If MsgBox(strDummy, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "保存") = MsgBoxResult.No Then Exit Sub
        End If

        '↓↓2014/01/31 ADD 修正要望№16、18対応 BEGIN
        strKanriNo = Trim(L_W.KanriNo)
        '↑↑2014/01/31 ADD END
        intResult = frmSave.ShowDialog()
        ' A dialog result of 2 (DialogResult.Cancel) skips the title update but still runs the
        ' cleanup below.
        If intResult = 2 Then GoTo Proc_Exit

        '↓↓2014/01/31 ADD 修正要望№16、18対応 BEGIN
        If strKanriNo <> Trim(L_W.KanriNo) Then
            Me.Text = "V-upⅢ いい換気プラン - 客先用プラン図編集"
            Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
            If Trim(L_W.Kenmei) <> "" Then
                Me.Text = Me.Text + " - " + L_W.Kenmei
            End If
        End If
        '↑↑2014/01/31 ADD END

Proc_Exit:
        ' Reached on both paths, so frmSave is always disposed and the picture repainted after the
        ' dialog closes.
        frmSave.Dispose()

        intZumen = L_W.ZumenID - 1
        leadMain(intZumen).ForceRepaint()
    End Sub
    ''' <summary>
    ''' Calls ZoomAlign with the second toolbar item before showing the comment dialog.
    ''' ChangeMode(2) runs only when the dialog was not cancelled; both paths dispose the dialog and
    ''' repaint.
    ''' </summary>
    Private Sub cmdComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComment.Click
        Dim blnResult As Boolean
        Dim intZumen As Short

        intZumen = L_W.ZumenID - 1

        ZoomAlign(tlbMain.Items(1))
        blnResult = (frmComment.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel)
        If blnResult = False Then
            frmComment.Dispose()
            leadMain(intZumen).ForceRepaint()
            Exit Sub
        End If
        frmComment.Dispose()
        Call ChangeMode(2)
        leadMain(intZumen).ForceRepaint()
    End Sub
    ''' <summary>
    ''' On leaving the control, a value that CIntSafty turns into 0 is reset to 100, which makes
    ''' gsngKigouRatio 1.0. Other values are left as they are.
    ''' </summary>
    Private Sub KigouRatioUpDown_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KigouRatioUpDown.LostFocus
        Dim intZumen As Short
        If CIntSafty(CStr(KigouRatioUpDown.Value)) = 0 Then
            KigouRatioUpDown.Value = 100
            gsngKigouRatio = KigouRatioUpDown.Value / 100
            intZumen = L_W.ZumenID - 1
            leadMain(intZumen).ForceRepaint()
        End If
    End Sub
    ''' <summary>
    ''' Converts the percentage to a ratio, e.g. 150 becomes 1.5. Nothing changes while Me.Tag is
    ''' set or while mintFormStart is still 0.
    ''' </summary>
    Private Sub KigouRatioUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KigouRatioUpDown.ValueChanged
        Dim intZumen As Short

        If Me.Tag <> "" Then Exit Sub

        If mintFormStart = 0 Then GoTo Proc_Exit

        gsngKigouRatio = KigouRatioUpDown.Value / 100

        intZumen = L_W.ZumenID - 1
        leadMain(intZumen).ForceRepaint()
Proc_Exit:
    End Sub
    ''' <summary>
    ''' After the area colour dialog closes, every shape's selection is cleared so none stays
    ''' highlighted.
    ''' </summary>
    Private Sub MenuAreaBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAreaBox.Click
        Dim intZumen As Short
        Dim intIdx1 As Short

        frmPopAreaColor.ShowDialog()
        frmPopAreaColor.Dispose()
        intIdx1 = 0
        For intIdx1 = 1 To mcolZukeis.Count
            With CType(mcolZukeis.Item(intIdx1), Zukei)
                If .blnSelect = True Then
                    .blnSelect = False
                End If
            End With
        Next
        intZumen = L_W.ZumenID - 1
        leadMain(intZumen).ForceRepaint()
    End Sub
    Private Sub cboVentSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVentSize.SelectedIndexChanged
        Dim intIdx1 As Short
        Dim intSymbolVentSizePerUndo As Short

        ' The old percentage is captured before the Me.Tag check so the undo decision can compare
        ' against it.
        intSymbolVentSizePerUndo = gintSymbolVentSizePer

        If Me.Tag <> "" Then Exit Sub

        gintSymbolVentSizePer = lstVentSize.Items(cboVentSize.SelectedIndex)
        ' 40 maps to code 2, 70 to code 1, and any other percentage to 0.
        Select Case gintSymbolVentSizePer
            Case 40
                gintSymbolVentSizeCode = 2
            Case 70
                gintSymbolVentSizeCode = 1
            Case Else
                gintSymbolVentSizeCode = 0
        End Select
        ' An undo point is recorded only when the percentage actually changed.
        If gintSymbolVentSizePer <> intSymbolVentSizePerUndo Then UndoFileSet()

        For intIdx1 = 1 To mcolZukeis.Count
            With CType(mcolZukeis.Item(intIdx1), Zukei)
                ' Only shapes of type 14, 15 or 16 carry the size code and percentage in lngValue7
                ' and lngValue8.
                If .intType = 14 Or .intType = 15 Or .intType = 16 Then
                    .lngValue7 = gintSymbolVentSizeCode
                    .lngValue8 = gintSymbolVentSizePer
                End If
            End With
        Next

        Dim intZumen As Short
        intZumen = L_W.ZumenID - 1
        leadMain(intZumen).ForceRepaint()
    End Sub
    Private Sub cboDuctColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDuctColor.SelectedIndexChanged
        Dim intZumen As Short

        If Me.Tag <> "" Then
            '初期表示の時点でイベントが発生してしまう為、回避策
            Exit Sub
        End If

        ' Stored one above the combo index, so the first entry gives mode 1 and no selection (-1)
        ' gives 0.
        gintDuctColorMode = cboDuctColor.SelectedIndex + 1

        intZumen = L_W.ZumenID - 1
        leadMain(intZumen).ForceRepaint()
    End Sub
    Private Sub cmdAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdjust.Click
        Comment_Adjust()
    End Sub
    ''' <summary>
    ''' Shared by both radio buttons, so a switch can run it once for each button. The checked
    ''' button sets gintHanreiDisp, renames the current tab from lstTagName_0 or lstTagName_1, and
    ''' enables (0) or disables (1) the drawing tools, comment buttons and picture-paste controls.
    ''' </summary>
    Private Sub optHanreiDisp_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHanreiDisp_1.CheckedChanged, optHanreiDisp_0.CheckedChanged
        Dim intIdx1 As Short
        Dim intZumen As Short
        Dim strName As String
        Dim intIdx3 As Short

        intIdx3 = 0
        intZumen = L_W.ZumenID - 1
        strName = sender.name
        If Me.Tag <> "" Then Exit Sub
        ' If neither button is checked, intIdx3 stays 0 and the enabled layout is used.
        If optHanreiDisp(0).Checked = True Then
            intIdx3 = 0
        ElseIf optHanreiDisp(1).Checked = True Then
            intIdx3 = 1
        End If

        Select Case intIdx3
            Case 0
                gintHanreiDisp = 0
                TabControl.TabPages.Item(intZumen).Text = lstTagName_0.Items(intZumen)
                tlbMain.Items("Ventilation0").Enabled = True
                tlbMain.Items("Ventilation0U").Enabled = True
                tlbMain.Items("Ventilation0R").Enabled = True
                tlbMain.Items("Ventilation0D").Enabled = True

                tlbMain.Items("Ventilation1").Enabled = True
                tlbMain.Items("Ventilation1D").Enabled = True

                tlbMain.Items("Ventilation2").Enabled = True
                tlbMain.Items("Ventilation2D").Enabled = True

                tlbMain.Items("Box3").Enabled = True
                tlbMain.Items("Bezier3").Enabled = True
                tlbMain.Items("Line").Enabled = True
                tlbMain.Items("Arrow").Enabled = True
                tlbMain.Items("FatLine").Enabled = True
                tlbMain.Items("FatLine2").Enabled = True
                tlbMain.Items("Bezier").Enabled = True
                tlbMain.Items("Bezier2").Enabled = True
                tlbMain.Items("EditText").Enabled = True
                tlbMain.Items("AreaBox").Enabled = True
                cmdComment.Enabled = True
                cmdAdjust.Enabled = True
                cmdLabelPaste_1.Enabled = True
                cmdFileOpen_0.Enabled = True
                leadPicturePaste_0.Enabled = True
                leadPicturePaste_1.Enabled = True
                leadPicturePaste_2.Enabled = True
            Case 1
                gintHanreiDisp = 1
                TabControl.TabPages.Item(intZumen).Text = lstTagName_1.Items(intZumen)
                tlbMain.Items("Ventilation0").Enabled = False
                tlbMain.Items("Ventilation0U").Enabled = False
                tlbMain.Items("Ventilation0R").Enabled = False
                tlbMain.Items("Ventilation0D").Enabled = False

                tlbMain.Items("Ventilation1").Enabled = False
                tlbMain.Items("Ventilation1D").Enabled = False

                tlbMain.Items("Ventilation2").Enabled = False
                tlbMain.Items("Ventilation2D").Enabled = False

                tlbMain.Items("Box3").Enabled = False
                tlbMain.Items("Bezier3").Enabled = False
                tlbMain.Items("Line").Enabled = False
                tlbMain.Items("Arrow").Enabled = False
                tlbMain.Items("FatLine").Enabled = False
                tlbMain.Items("FatLine2").Enabled = False
                tlbMain.Items("Bezier").Enabled = False
                tlbMain.Items("Bezier2").Enabled = False
                tlbMain.Items("EditText").Enabled = False
                tlbMain.Items("AreaBox").Enabled = False
                cmdComment.Enabled = False
                cmdAdjust.Enabled = False
                cmdLabelPaste_1.Enabled = False
                cmdFileOpen_0.Enabled = False
                leadPicturePaste_0.Enabled = False
                leadPicturePaste_1.Enabled = False
                leadPicturePaste_2.Enabled = False
        End Select

        intIdx1 = 0
        On Error Resume Next
        ' Loops backwards because Remove shifts later items down. Type 44 shapes are deleted and
        ' the rest are deselected. Errors are ignored for the length of the loop.
        For intIdx1 = mcolZukeis.Count To 1 Step -1
            With CType(mcolZukeis.Item(intIdx1), Zukei)
                If .intType = 44 Then
                    mcolZukeis.Remove(intIdx1)
                Else
                    If .blnSelect = True Then .blnSelect = False
                End If
            End With
        Next

        On Error GoTo 0
        ' The range mode is reset to 0 so no range operation carries over into the new display
        ' state.
        mcintRangeMode = 0

        leadMain(intZumen).ForceRepaint()
    End Sub
    Private Sub MenuVentCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuVentCopy.Click
        Vent_Copy()
    End Sub
    Private Sub MenuPaste_Kaizyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste_Kaizyo.Click
        Vent_Kaizyo()
    End Sub
    Private Sub MenuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste.Click
        Vent_Paste()
    End Sub
    ''' <summary>
    ''' Routes through PerformClick so the status-bar command runs the same handler as the menu
    ''' item.
    ''' </summary>
    Private Sub stbMainCmdKaizyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stbMainCmdKaizyo.Click
        MenuPaste_Kaizyo.PerformClick()
    End Sub

End Class
