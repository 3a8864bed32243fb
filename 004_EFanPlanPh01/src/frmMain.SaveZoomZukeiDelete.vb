' Handles the main form's save button, mouse-wheel zoom of the active tab's image control, window
' resize layout, and removal of all shapes tied to one drawing. Saving first stores page import
' and scale data, then shows a modal save dialog and refreshes the title if the management number
' changed. Zooming scales the destination rectangle of the focused control by 1.2 per wheel event,
' kept between 100 and 10000 pixels. ZukeiDelete reloads every grid and the drawing's shapes from
' the database, deletes the shapes matched to that drawing's parts, and writes grids and shapes
' back. It then empties two tables and resets flagged phase columns to 8.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "保存ボタン押下"
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim blnPageOutScaleRet As Boolean
        Dim intRtn As Short
        Dim strMessage As String
        Dim strKanriNo As String

        ' Page import data is stored before the scale step, so it is kept even when the user later
        ' cancels.
        ProcessPageOutImport()

        '座標軸の設定画面からデータ退避
        blnPageOutScaleRet = ProcessPageOutScale()
        If blnPageOutScaleRet = False Then
            strMessage = "図面設定画面のデータが正常に保存できません。" & vbCrLf & "　「保存」処理を継続しますか？"
            ' DefaultButton2 makes No the default, so pressing Enter on this prompt abandons the
            ' save before the dialog opens.
            If MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "保存") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The management number is captured before the dialog so that a change made inside it can
        ' be detected afterwards.
        strKanriNo = Trim(L_W.KanriNo)
        intRtn = frmSave.ShowDialog()

        ' ShowDialog's result is stored as a Short, and 2 is the value of DialogResult.Cancel, so
        ' the title is only reconsidered when the dialog was not cancelled.
        If intRtn <> 2 Then
            If strKanriNo <> Trim(L_W.KanriNo) Then
                ' The title is rebuilt from its base text rather than appended to, so repeated
                ' saves do not stack suffixes.
                Me.Text = "V-upⅢ いい換気プラン - 図面取り込み ＆ 縮尺設定"
                Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
                If Trim(L_W.Kenmei) <> "" Then Me.Text = Me.Text & " - " & L_W.Kenmei
            End If
        End If
        ' The dialog is disposed whether or not it was cancelled.
        frmSave.Dispose()

    End Sub
#End Region

#Region "座標系 ズームイン・アウト"
    ''' <summary>
    ''' Only the sign of the wheel delta matters, so one event always gives exactly one 1.2 step
    ''' regardless of how far the wheel moved.
    ''' </summary>
    Private Sub frmMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        Dim mouseDelta As Integer
        Dim zoomDelta As Short
        Dim idx As Short

        Dim intPointX As Integer
        Dim intPointY As Integer
        Dim intNewX1 As Integer
        Dim intNewY1 As Integer
        Dim intNewX2 As Integer
        Dim intNewY2 As Integer

        Dim intPointX2 As Integer
        Dim intPointY2 As Integer

        mouseDelta = e.Delta

        zoomDelta = 0
        If mouseDelta < 0 Then
            zoomDelta = -1
        Else
            ' A delta of zero falls into this branch and is treated as a zoom in.
            zoomDelta = 1
        End If

        'アクティブタブに対応するインデックスを取り出す
        idx = Me.TabControl.SelectedIndex
        ' The image control is picked by the selected tab's index, so tab order and leadMain order
        ' must match.
        With leadMain(idx)

            ' With no positive destination size there is nothing to scale, and the 1.2 arithmetic
            ' below would be meaningless.
            If .DstWidth <= 0 Or .DstHeight <= 0 Then
                Exit Sub
            End If

            ' Only a focused control zooms; the Focus call at the end keeps later wheel events
            ' passing this check.
            If .Focused = False Then
                Exit Sub
            End If

            'マウスの中心が画面中央になるようにスクロールバーを設定
            intPointX = e.X
            intPointY = e.Y

            '座標変換：スクロールバーが０の場合の座標に変換
            intPointX2 = intPointX
            ' The raw pointer position is kept in intPointX2/intPointY2 because it is subtracted
            ' again after scaling.
            intPointY2 = intPointY

            intPointX = c2bX(intPointX2)
            intPointY = c2bY(intPointY2)

            If zoomDelta = 1 Then
                '----------------------
                ' ズームイン
                '----------------------

                '矩形を1.2倍にしてズームイン・座標系が大きすぎるとエラー
                If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                    Beep()
                    Exit Sub
                End If
                ' Assigning the Double product to an Integer rounds it, e.g. 1000 * 1.2 gives
                ' 1200.
                intNewX2 = .DstWidth * 1.2
                intNewY2 = .DstHeight * 1.2

            Else
                '----------------------
                ' ズームアウト
                '----------------------

                'ズームアウト・座標系が矩形の画面より大きい場合
                '矩形を1.2で割ってズームアウト
                If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                    Beep()
                    Exit Sub
                End If
                ' E.g. 1000 / 1.2 = 833.33, which is stored as 833.
                intNewX2 = .DstWidth / 1.2
                intNewY2 = .DstHeight / 1.2
            End If

            '拡大縮小後の座標に変換（スクロールバーが０の場合）
            intPointX = intPointX * intNewX2 / .SrcWidth - intPointX2
            intPointY = intPointY * intNewY2 / .SrcHeight - intPointY2

            ' A positive offset shifts the rectangle left by that amount (X1 = -200 in the
            ' example). Zero or negative offsets clamp to 0, so the image never starts right of
            ' the origin.
            If intPointX > 0 Then
                intNewX1 = 0 - intPointX
            Else
                intNewX1 = 0
            End If
            If intPointY > 0 Then
                intNewY1 = 0 - intPointY
            Else
                intNewY1 = 0
            End If

            '座標系
            .SetDstRect(intNewX1, intNewY1, intNewX2, intNewY2)
            .SetDstClipRect(intNewX1, intNewY1, intNewX2, intNewY2)
            .PaintSizeMode = 4
            ' The zoom percentage is derived from width only, e.g. 1200 / 1000 * 100 = 120.
            .PaintZoomFactor = intNewX2 / .SrcWidth * 100
            .ForceRepaint() '再描画

            .Focus()

        End With

    End Sub
#End Region

    ''' <summary>
    ''' Layout runs only when mintResizeCnt equals 1. On Error Resume Next lets any failing step,
    ''' such as an out-of-range SplitterDistance on a small window, be skipped without stopping the
    ''' rest.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim idx As Short
        idx = L_W.ZumenID - 1

        On Error Resume Next

        If mintResizeCnt <> 1 Then
            Exit Sub
        End If

        ' The form is hidden while docking and splitters change and shown again at the end.
        Me.Hide()

        If Me.WindowState = FormWindowState.Maximized Then

            TabControl.Dock = DockStyle.Fill
            SplitContainer1.Dock = DockStyle.Fill
            SplitContainer2.Dock = DockStyle.Fill
            SplitContainer3.Dock = DockStyle.Fill
            SplitContainer4.Dock = DockStyle.Fill

            ' Each splitter leaves a 184-pixel right pane measured from the container's current
            ' width.
            SplitContainer1.SplitterDistance = SplitContainer1.Width - 184
            SplitContainer2.SplitterDistance = SplitContainer2.Width - 184
            SplitContainer3.SplitterDistance = SplitContainer3.Width - 184
            SplitContainer4.SplitterDistance = SplitContainer4.Width - 184

            ' The three buttons are placed at fixed distances from panEco's right edge, and all
            ' take cmdNext's Y.
            cmdNext.Location = New Point(panEco.Width - 118, cmdNext.Location.Y)
            cmdExit.Location = New Point(panEco.Width - 237, cmdNext.Location.Y)
            cmdSave.Location = New Point(panEco.Width - 357, cmdNext.Location.Y)

        ElseIf Me.WindowState = FormWindowState.Normal Then

            TabControl.Dock = DockStyle.Fill
            SplitContainer1.Dock = DockStyle.Fill
            SplitContainer2.Dock = DockStyle.Fill
            SplitContainer3.Dock = DockStyle.Fill
            SplitContainer4.Dock = DockStyle.Fill

            SplitContainer1.SplitterDistance = SplitContainer1.Width - 184
            SplitContainer2.SplitterDistance = SplitContainer2.Width - 184
            SplitContainer3.SplitterDistance = SplitContainer3.Width - 184
            SplitContainer4.SplitterDistance = SplitContainer4.Width - 184

            cmdNext.Location = New Point(panEco.Width - 118, cmdNext.Location.Y)
            cmdExit.Location = New Point(panEco.Width - 237, cmdNext.Location.Y)
            cmdSave.Location = New Point(panEco.Width - 357, cmdNext.Location.Y)

        End If

        ' Every state that gets past the counter check is recorded here, including minimized,
        ' which skips the layout branches.
        gintWindowState = Me.WindowState
        Me.Show()

        On Error GoTo 0


    End Sub

    Private Sub ZukeiDelete(ByVal intZumenID As Short)
        '図形削除

        Dim L_Zukei As EFanPlanPh01.Zukei
        Dim intDt As Short
        Dim intZumenCount As Short
        Dim strBuf() As String
        Dim intSpCount As Short
        Dim i As Short
        Dim j As Short
        Dim intYobicol6 As Short
        Dim L_lngSelectZumenID(500) As Short
        Dim L_lngZumenCount As Short
        Dim L_lngBuzaiCount As Short
        Dim intRowCount As Short

        intRowCount = 0

        '一覧にまだデータがない場合
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & intZumenID & " Order by HontID,Kigou"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read = True
            intRowCount = intRowCount + 1
        Loop
        gdbRD.Close()


        'コレクションデータがない場合
        If intRowCount = 0 Then
            Exit Sub
        End If

        'フレックスデータ整理
        For i = 0 To 499
            L_lngSelectZumenID(i) = 0
        Next
        L_lngZumenCount = 0
        L_lngBuzaiCount = 0
        j = 0

        ' Each grid is cut down to its single fixed header row and given its column count before
        ' the Read functions refill it.
        flexSystem.Rows.Count = 1
        flexSystem.Cols.Count = 29
        flexSystem.Rows.Fixed = 1
        flexSystem.Cols.Fixed = 0

        flexSystem2.Rows.Count = 1
        flexSystem2.Cols.Count = 29
        flexSystem2.Rows.Fixed = 1
        flexSystem2.Cols.Fixed = 0

        flexBuzai.Rows.Count = 1
        flexBuzai.Cols.Count = 34
        flexBuzai.Rows.Fixed = 1
        flexBuzai.Cols.Fixed = 0

        flexPoint.Rows.Count = 1
        flexPoint.Cols.Count = 13
        flexPoint.Rows.Fixed = 1
        flexPoint.Cols.Fixed = 0

        flexConn.Visible = False
        flexConn.Rows.Count = 1
        flexConn.Cols.Count = 10
        flexConn.Rows.Fixed = 1
        flexConn.Cols.Fixed = 0

        flexBuzaiYuatu.Rows.Count = 1
        flexBuzaiYuatu.Cols.Count = 11
        flexBuzaiYuatu.Rows.Fixed = 1
        flexBuzaiYuatu.Cols.Fixed = 0

        flexBuzaiPAC.Rows.Count = 1
        flexBuzaiPAC.Cols.Count = 6
        flexBuzaiPAC.Rows.Fixed = 1
        flexBuzaiPAC.Cols.Fixed = 0

        flexKouseiPAC.Rows.Count = 1
        flexKouseiPAC.Cols.Count = 5
        flexKouseiPAC.Rows.Fixed = 1
        flexKouseiPAC.Cols.Fixed = 0

        flexBuzaiVHS.Rows.Count = 1
        flexBuzaiVHS.Cols.Count = 12
        flexBuzaiVHS.Rows.Fixed = 1
        flexBuzaiVHS.Cols.Fixed = 0

        flexBuzaiKitchen.Rows.Count = 1
        flexBuzaiKitchen.Cols.Count = 17
        flexBuzaiKitchen.Rows.Fixed = 1
        flexBuzaiKitchen.Cols.Fixed = 0

        flexBuzaiQhi24.Rows.Count = 1
        flexBuzaiQhi24.Cols.Count = 15
        flexBuzaiQhi24.Rows.Fixed = 1
        flexBuzaiQhi24.Cols.Fixed = 0

        Application.DoEvents()

        '本体の外線属性情報（外線系統情報）
        If ReadHontaiData(flexSystem) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報（継手種類単位）
        If ReadBuzaiData(flexBuzai) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報（ポイント数単位）
        If ReadPointData(flexPoint) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報（エルボー数単位）
        If ReadConnData(flexConn) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報 ユアトゥエルボー
        If ReadBuzaiDataYuatu(flexBuzaiYuatu) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報 Qhi24
        If ReadBuzaiDataQhi24(flexBuzaiQhi24) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報  PAC₂番ダクト部材情報 
        If ReadBuzaiDataPAC(flexBuzaiPAC) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報  PAC₂番ダクト構成材料 
        If ReadKouseiDataPAC(flexKouseiPAC) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報 VHSダクト部材情報
        If ReadBuzaiDataVHS(flexBuzaiVHS) = False Then Exit Sub
        Application.DoEvents()

        '部材の外線属性情報 Kitchen
        If ReadBuzaiDataKitchen(flexBuzaiKitchen) = False Then Exit Sub

        ' The loop count is fixed at entry, so removing item 1 that many times empties the 1-based
        ' collection.
        For i = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next

        Application.DoEvents()

        L_W.ZumenID = intZumenID
        ' L_W.ZumenID is set to the target drawing before its shapes are read into the emptied
        ' collection.
        ReadZukeiDataD(L_W.ZumenID, 0, False, mcolZukeis)

        '対象図面の部材リスト作成
        For i = 1 To flexBuzai.Rows.Count - 1
            If flexBuzai.Item(i, 0) = intZumenID Then
                L_lngSelectZumenID(L_lngBuzaiCount) = flexBuzai.Item(i, 2)
                L_lngBuzaiCount = L_lngBuzaiCount + 1
            End If
        Next

        ReDim strBuf(-1)
        intDt = 0
        intYobicol6 = 0
        intSpCount = 0

        ' For each collected value, the shapes are scanned and the first one whose seventh
        ' comma-separated field (index 6) matches is marked selected.
        For j = 0 To L_lngBuzaiCount - 1
            intYobicol6 = L_lngSelectZumenID(j)
            intSpCount = 0

            For i = 1 To mcolZukeis.Count
                L_Zukei = CType(mcolZukeis.Item(i), Zukei)
                intZumenCount = SplitStringByDelimiter(L_Zukei.strStrings, strBuf, ",") '文字列分割
                If intZumenCount > 5 Then
                    intDt = CIntSafty(strBuf(6))
                    If intDt = intYobicol6 Then
                        L_Zukei.blnSelect = True
                        intSpCount = 1
                        Exit For
                    End If
                End If

            Next i

            If intSpCount = 1 Then
                ' DeleteZukei runs once per matched part, with mintDelZumenID set to the
                ' zero-based drawing index.
                mintDelZumenID = intZumenID - 1
                DeleteZukei()
            End If

        Next j

        'データ更新
        UpdateHontaiData(flexSystem)
        UpdateBuzaiData(flexBuzai)
        UpdateBuzaiDataYuatu(flexBuzaiYuatu)
        UpdateBuzaiDataPAC(flexBuzaiPAC)
        UpdateKouseiDataPAC(flexKouseiPAC)
        UpdateBuzaiDataQhi24(flexBuzaiQhi24)
        UpdatePointData(flexPoint)
        UpdateConnData(flexConn)
        UpdateBuzaiDataVHS(flexBuzaiVHS)
        UpdateBuzaiDataKitchen(flexBuzaiKitchen)

        ' For type 43 shapes, lngValue7 values 13 to 21 are lowered by 9 to 4 to 12, e.g. 15
        ' becomes 6; other values are left as they are.
        For Each L_Zukei In mcolZukeis
            If L_Zukei.intType = 43 Then
                Select Case L_Zukei.lngValue7
                    Case 13
                        L_Zukei.lngValue7 = 4
                    Case 14
                        L_Zukei.lngValue7 = 5
                    Case 15
                        L_Zukei.lngValue7 = 6
                    Case 16
                        L_Zukei.lngValue7 = 7
                    Case 17
                        L_Zukei.lngValue7 = 8
                    Case 18
                        L_Zukei.lngValue7 = 9
                    Case 19
                        L_Zukei.lngValue7 = 10
                    Case 20
                        L_Zukei.lngValue7 = 11
                    Case 21
                        L_Zukei.lngValue7 = 12
                End Select
            End If
        Next

        intDt = 0
        UpdateZukeiDataD(intDt)

        ' Both tables are emptied completely, not only the rows for this drawing.
        gcmd.CommandText = "delete from tblHinbanK"
        gcmd.ExecuteNonQuery()
        gcmd.CommandText = "delete from tblBuzaiK"
        gcmd.ExecuteNonQuery()

        ' Phase flags 10 to 14 each reset their own column to 8, and the UPDATE has no WHERE
        ' clause. The planning column is reset only when this drawing's delete button has Tag 2
        ' and flag 9 is 1.
        If gtblPhaseFlg(10) = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 8"
            gcmd.ExecuteNonQuery()
        End If
        If gtblPhaseFlg(11) = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 8"
            gcmd.ExecuteNonQuery()
        End If
        If gtblPhaseFlg(12) = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
            gcmd.ExecuteNonQuery()
        End If
        If gtblPhaseFlg(13) = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
            gcmd.ExecuteNonQuery()
        End If
        If gtblPhaseFlg(14) = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 8"
            gcmd.ExecuteNonQuery()
        End If
        If cmdDelete(intZumenID - 1).Tag = 2 Then
            If gtblPhaseFlg(9) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 8"
                gcmd.ExecuteNonQuery()
            End If
        End If

    End Sub

End Class
