' Draws the plan figures held in mcolZukeis onto the device context of the AxLEAD control on the
' selected tab, and handles the rectangle the user drags on that control. LEAD_Paint first derives
' the view scale and offsets into L_W from the control's source and destination sizes, then draws
' the figures in layered passes by intType, so a later pass paints over an earlier one. For plan
' numbers above 50, it calls DrawDuctPlan, which temporarily rescales L_W to fit the type-4
' image's file and restores it afterwards. LEAD_RubberBand turns the dragged rectangle into a
' temporary type-44 range figure, marks the figures it hits as selected, and can apply a scale
' ratio to them before removing the range figure.
Option Strict Off
Option Explicit On

Imports AxTalsaZa

Partial Module basZumen



    'ﾀﾞｸﾄ配管長計算


    '図面比


    ''' <summary>
    ''' びーらんど用描画
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LEAD_Paint()
        Dim hdc As Integer
        Dim objZukei As Zukei
        Dim intIdx As Short
        Dim ctlLead As AxLEAD

        ' The tab index chooses which leadMain control is drawn on; LEAD_RubberBand picks its
        ' control the same way.
        intIdx = CShort(frmMain.TabControl.SelectedIndex)
        ctlLead = frmMain.leadMain(intIdx)

        ' Only these phase numbers draw anything; for any other phase the sub returns without
        ' touching the control.
        Select Case L_W.PhaseNo
            Case 6, 9, 5, 4
                ' Both widths are divisors in the next three lines, so either being zero ends the
                ' paint.
                If ctlLead.SrcWidth = 0 Or ctlLead.DstWidth = 0 Then Exit Sub
                If mcolZukeis.Count = 0 Then Exit Sub

                ' Ratio is the screen-to-source scale, and each offset is the destination origin
                ' converted back to source units. For example, SrcWidth 1000, DstWidth 500 and
                ' DstLeft -100 give Ratio 0.5 and OffsetX 200. These values are stored in L_W,
                ' which DrawDuctPlan later saves, rescales and restores.
                L_W.Ratio = ctlLead.DstWidth / ctlLead.SrcWidth
                L_W.OffsetX = -ctlLead.DstLeft * ctlLead.SrcWidth / ctlLead.DstWidth
                L_W.OffsetY = -ctlLead.DstTop * ctlLead.SrcWidth / ctlLead.DstWidth

                '描画DCの取得
                hdc = ctlLead.GetClientDC

                '------------------------------------
                'フェーズ４
                '   表示に必要な各々の図形の描画
                '------------------------------------
                SetDuctPenSize()
                '----------------
                '図形の描画
                '----------------
                For Each objZukei In mcolZukeis
                    ' Figures are drawn in collection order. The selection pass that follows runs
                    ' afterwards so that selection marks sit on top of every figure.
                    objZukei.Draw(hdc)
                Next

                '選択図形の描画
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        objZukei.DrawSelect(hdc)
                    End If
                Next

                '描画DCの解放
                ctlLead.ReleaseClientDC()

            ' Unlike phases 4 to 9, these phases draw even when mcolZukeis is empty, and they draw
            ' in a fixed layer order: type 4, 24, 46 hatch groups, 53, ducts, group-0 figures,
            ' duct plan, the rest, 17/26, 18, selection, edit-2 area.
            Case 12, 13
                If ctlLead.SrcWidth = 0 Or ctlLead.DstWidth = 0 Then Exit Sub

                L_W.Ratio = ctlLead.DstWidth / ctlLead.SrcWidth
                L_W.OffsetX = -ctlLead.DstLeft * ctlLead.SrcWidth / ctlLead.DstWidth
                L_W.OffsetY = -ctlLead.DstTop * ctlLead.SrcWidth / ctlLead.DstWidth

                '描画DCの取得
                hdc = ctlLead.GetClientDC

                '指定されたDCにおいて黒の実線のペンを設定
                Dim hPen As Integer
                Dim hPenOld As Integer
                ' A 1-pixel solid black pen stays selected through every pass. The previous pen is
                ' kept so it can be put back before this pen is deleted at the end, because GDI
                ' cannot delete an object that is still selected into a DC.
                hPen = CreatePen(0, 1, RGB(0, 0, 0))
                hPenOld = SelectObject(hdc, hPen)

                '------------------------------------
                'フェーズ12 平面図編集
                '   表示に必要な各々の図形の描画
                '------------------------------------
                SetDuctPenSize()
                '----------------
                '直接フローが指定された図形の描画
                '----------------
                For Each objZukei In mcolZukeis
                    ' Type-4 figures are drawn first so that everything else paints over them.
                    If objZukei.intType = 4 Then
                        objZukei.Draw(hdc)
                    End If
                Next

                '----------------
                '基礎の描画
                '----------------
                For Each objZukei In mcolZukeis
                    If objZukei.intType = 24 Then
                        objZukei.Draw(hdc)
                    End If
                Next

                ' auPoint holds vertices 0 to 50 and is reused for each of the ten groups; only
                ' the first siCnt+1 entries written for the current group are passed to Polygon.
                Dim auPoint(50) As POINTAPI
                Dim i As Short
                Dim siCnt As Short
                Dim siTmpno As Short
                Dim sTmptype As Short

                ' Type-46 figures are grouped by Int(lngValue8 / 100), for group numbers 1 to 10.
                ' Each segment writes its start point at auPoint(siCnt) and its end point at
                ' siCnt+1, so consecutive segments share a vertex. For example, for 201, 202 and
                ' 203, siCnt ends at 2, and a polygon with three vertices is filled.
                For i = 1 To 10
                    siCnt = 0
                    siTmpno = i
                    For Each objZukei In mcolZukeis
                        If objZukei.intType = 46 Then
                            ' A segment whose number is i*100+1 starts the chain, and a repeat of
                            ' the previous lngValue8 does not advance. Only a new number in the
                            ' same group moves siCnt forward by one. sTmptype starts at 0, so the
                            ' very first type-46 figure skips this branch and is written at index
                            ' 0.
                            If sTmptype = objZukei.intType And Int(objZukei.lngValue8 / 100) = i Then
                                If objZukei.lngValue8 = i * 100 + 1 Then
                                ElseIf siTmpno = objZukei.lngValue8 Then
                                Else
                                    siCnt = siCnt + 1
                                End If
                            ElseIf Int(objZukei.lngValue8 / 100) > i Then
                                sTmptype = objZukei.intType
                                siTmpno = objZukei.lngValue8
                                Exit For
                            End If

                            auPoint(siCnt).X = m2tX(objZukei.lngValue1)
                            auPoint(siCnt).Y = m2tY(objZukei.lngValue2)
                            auPoint(siCnt + 1).X = m2tX(objZukei.lngValue3)
                            auPoint(siCnt + 1).Y = m2tY(objZukei.lngValue4)

                            objZukei.Draw(hdc)
                            sTmptype = objZukei.intType
                            siTmpno = objZukei.lngValue8
                        End If
                    Next
                    ' More than one step means at least three vertices, so a group made of a
                    ' single segment is drawn as lines but never filled.
                    If siCnt > 1 Then
                        Dim ppen As Short
                        ppen = 0

                        Dim hBrush As Integer
                        Dim hBrushOld As Integer

                        ' The hatch is suppressed only when gintHanreiBunri is 1 and
                        ' gintHanreiDisp is 1; every other combination leaves ppen at 0.
                        Select Case gintHanreiBunri
                            Case 0
                                ppen = 0
                            Case 1
                                Select Case gintHanreiDisp
                                    Case 0
                                        ppen = 0
                                    Case 1
                                        ppen = 1
                                End Select
                        End Select

                        ' Background mode 1 is TRANSPARENT, so the gaps between hatch lines leave
                        ' the figures underneath visible.
                        If ppen = 0 Then
                            '透過
                            SetBkMode(hdc, 1)

                            '点線を描画
                            hBrush = CreateHatchBrush(&H4, ColorTranslator.ToOle(Color.Magenta))
                            '描画DCにブラシを選択
                            hBrushOld = SelectObject(hdc, hBrush)

                            ' Polygon closes the outline back to auPoint(0) itself. The interior
                            ' is filled with the magenta cross-hatch brush (hatch style 4), and
                            ' the outline uses the pen currently selected in the DC.
                            Polygon(hdc, auPoint(0), siCnt + 1)

                            '描画DCに選択されていた古いブラシを選択する
                            SelectObject(hdc, hBrushOld)
                            'ブラシを削除
                            DeleteObject(hBrush)

                        End If

                    End If
                Next

                '----------------
                '給気口(天井)の描画
                '----------------
                For Each objZukei In mcolZukeis
                    If objZukei.intType = 53 Then      ''/*2016/06/03 全フェーズ移行mod */
                        objZukei.Draw(hdc)
                    End If
                Next
                '----------------
                'ダクトの描画
                '----------------
                For Each objZukei In mcolZukeis
                    If objZukei.intType = 14 _
                    Or objZukei.intType = 15 _
                    Or objZukei.intType = LR_LOADFROMFILE Then      ''/*2016/06/03 全フェーズ移行mod */
                        objZukei.Draw(hdc)
                    End If
                Next
                'Grop No.=0の再表示（選択フェーズ以外）
                For Each objZukei In mcolZukeis
                    ' Group-0 figures of type 25 or 43 are drawn here only when lngValue7 is not
                    ' 1; the "other figures" pass below draws the ones whose lngValue7 is 1, so
                    ' each is drawn exactly once, at a different layer.
                    If objZukei.lngGroopNo = 0 And (objZukei.intType = 25 Or objZukei.intType = 43) Then
                        If objZukei.lngValue7 <> 1 Then
                            objZukei.Draw(hdc)
                        End If
                    End If
                Next
                '----------------
                'ﾀﾞｸﾄ配管長表記の追加
                '----------------
                If L_W.PlanNo > 50 Then
                    '---------ﾀﾞｸﾄ配管長表記集計ワーク初期化 
                    Dim si As Short
                    Dim s As Short
                    si = 0
                    ' DuctLINE_SW is 1 only for the duration of DrawDuctPlan, and the ten
                    ' DuctLINE_Weight totals are zeroed before each run so that totals do not
                    ' carry over from a previous paint.
                    DuctLINE_SW = 1
                    For si = 0 To 9
                        DuctLINE_Weight(si) = 0
                    Next si
                    DrawDuctPlan(hdc)
                    DuctLINE_SW = 0
                    s = 1
                    ' When DuctLINE_Reset is 1, the labels are drawn but DrawLabelDuct_Size is not
                    ' called.
                    If DuctLINE_Reset = 1 Then
                    Else
                        'ﾀﾞｸﾄ表記DBに書込
                        Call DrawLabelDuct_Size(L_W.ZumenID, s, mcolZukeis)
                    End If
                End If

                '----------------
                'その他の図形の描画
                '----------------
                For Each objZukei In mcolZukeis
                    ' The excluded types are exactly those drawn in their own passes. Type 46 is
                    ' drawn only in the hatch pass, and types 17, 26 and 18 are drawn in later
                    ' passes so that they appear above this layer.
                    If objZukei.intType <> 4 _
                    And objZukei.intType <> 24 _
                    And objZukei.intType <> 46 _
                    And objZukei.intType <> 18 _
                    And objZukei.intType <> 17 _
                    And objZukei.intType <> 26 _
                    And objZukei.intType <> 53 _
                    And objZukei.intType <> 14 _
                    And objZukei.intType <> 15 _
                    And objZukei.intType <> LR_LOADFROMFILE _
                    Then
                        ' Figures in groups 800, 900 or 950 appear only on the first tab (index 0)
                        ' and are skipped on every other tab.
                        If objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950 Then
                            'GroopNo.＝800の再表示
                            If intIdx + 1 = 1 Then
                                objZukei.Draw(hdc)
                            End If
                        Else
                            'Grop No.=0の再表示（選択フェーズ以外）
                            If objZukei.lngGroopNo = 0 And (objZukei.intType = 25 Or objZukei.intType = 43) Then
                                ' This is the complement of the earlier group-0 pass: the empty
                                ' branch skips figures already drawn there, and only those with
                                ' lngValue7 equal to 1 are drawn here.
                                If objZukei.lngValue7 <> 1 Then
                                Else
                                    objZukei.Draw(hdc)
                                End If
                            Else
                                objZukei.Draw(hdc)
                            End If
                        End If
                    End If
                Next

                '----------------
                '送風機(天井)の描画
                '----------------
                For Each objZukei In mcolZukeis
                    ' Types 17 and 26 follow the same first-tab rule for groups 800, 900 and 950
                    ' as the pass above.
                    If objZukei.intType = 17 _
                    Or objZukei.intType = 26 Then
                        If objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950 Then
                            'GroopNo.＝800の再表示
                            If intIdx + 1 = 1 Then
                                objZukei.Draw(hdc)
                            End If
                        Else
                            objZukei.Draw(hdc)
                        End If
                    End If
                Next

                '----------------
                '画像の描画
                '----------------
                For Each objZukei In mcolZukeis
                    ' Type-18 figures are drawn after all other plan figures, so they cover them.
                    If objZukei.intType = 18 Then
                        objZukei.Draw(hdc)
                    End If
                Next

                '----------------
                '選択図形の描画
                '----------------
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        objZukei.DrawSelect(hdc)
                    End If
                Next

                '----------------
                '編集２エリア
                '----------------
                If frmMain.chkBackground.Checked = True Then
                    ' The edit-2 area figures come from a separate collection and are drawn last,
                    ' above everything, only while chkBackground is ticked.
                    For Each objZukei In mcolZukeisEdit2Area
                        objZukei.Draw(hdc)
                    Next
                End If

                '指定されたDCと古いペンを選択する
                SelectObject(hdc, hPenOld)
                '削除
                DeleteObject(hPen)

                '描画DCの解放
                ctlLead.ReleaseClientDC()
        End Select
    End Sub

    ''' <summary>
    ''' ラバーバンド操作時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LEAD_RubberBand()
        Dim sngValue As Single
        Dim lngX As Integer
        Dim lngY As Integer
        Dim lngW As Integer
        Dim lngH As Integer
        Dim objZukei As Zukei
        Dim ctlLead As AxLEAD
        Dim intSelectMode As Short
        Dim intIdx As Short

        intIdx = CShort(frmMain.TabControl.SelectedIndex)
        ctlLead = frmMain.leadMain(intIdx)

        ' A drag to the left or upward gives a negative extent, so the edge is moved and the
        ' extent negated. For example, Left 300 and Width -100 become X 200 and W 100.
        If ctlLead.RubberBandWidth < 0 Then
            lngX = ctlLead.RubberBandLeft + ctlLead.RubberBandWidth
            lngW = ctlLead.RubberBandWidth * -1
        Else
            lngX = ctlLead.RubberBandLeft
            lngW = ctlLead.RubberBandWidth
        End If

        If ctlLead.RubberBandHeight < 0 Then
            lngY = ctlLead.RubberBandTop + ctlLead.RubberBandHeight
            lngH = ctlLead.RubberBandHeight * -1
        Else
            lngY = ctlLead.RubberBandTop
            lngH = ctlLead.RubberBandHeight
        End If

        ' The rectangle is converted by c2bX, c2bY, c2bW and c2bH before the size test and before
        ' it is stored in the range figure.
        lngX = c2bX(lngX)
        lngY = c2bY(lngY)
        lngW = c2bW(lngW)
        lngH = c2bH(lngH)

        ' A rectangle that collapses to zero after conversion returns before the final
        ' ForceRepaint, so nothing changes on screen.
        If lngW = 0 Or lngH = 0 Then Exit Sub

        ' Modes 3, 4 and 5 do no work here and only reach the repaint at the end; only mode 63
        ' builds a selection.
        If mintCurrentMode = 3 Then
        ElseIf mintCurrentMode = 4 Then
        ElseIf mintCurrentMode = 5 Then
        ElseIf mintCurrentMode = 63 Then

            '選択範囲の図形を作成
            objZukei = New Zukei
            ' The type-44 figure carries the range: its position in lngValue1 and lngValue2, its
            ' size in lngValue5 and lngValue6, and a lime OLE colour in lngValue3. It is added to
            ' mcolZukeis so that it is drawn and selected like any other figure until the cleanup
            ' below removes it.
            objZukei.intType = 44
            objZukei.lngValue1 = lngX
            objZukei.lngValue2 = lngY
            objZukei.lngValue5 = lngW
            objZukei.lngValue6 = lngH
            objZukei.lngValue3 = ColorTranslator.ToOle(Color.Lime)
            objZukei.blnSelect = True

            mcolZukeis.Add(objZukei)

            Dim lngSelectX As Long = objZukei.lngValue1
            Dim lngSelectY As Long = objZukei.lngValue2
            Dim lngSelectSizeW As Long = objZukei.lngValue5
            Dim lngSelectSizeH As Long = objZukei.lngValue6
            Dim intX As Short
            Dim intY As Short
            Dim intLoop As Short
            Dim lngHitX As Long
            Dim lngHitY As Long
            Dim intRatioMode As Short
            Dim mcresult As DialogResult

            '前回ｾｯﾄされていたNoに0ｾｯﾄ
            Dim intRemoveNo As Short = CShort(mcolSizeHandles.Count)

            ' Remove(1) is repeated Count times to empty mcolSizeHandles. The count is taken first
            ' because each removal shifts the remaining items down to index 1.
            For intSelectMode = 1 To intRemoveNo
                mcolSizeHandles.Remove(1)
            Next intSelectMode

            ' The handles of the new range figure replace any handles left from the previous
            ' selection.
            objZukei.GetSizeHandles(mcolSizeHandles)

            objZukei = Nothing

            '選択オービットの開始
            mcintRangeMode = 1

            ' mcintRangeMode was set to 1 on the line above, so this block always runs.
            If mcintRangeMode = 1 Then
                frmMain.Cursor = Cursors.WaitCursor
                frmMain.Enabled = False

                ' The form is disabled with a wait cursor because the grid scan below makes one
                ' HitTest call per sample point for every figure.
                For intLoop = mcolZukeis.Count To 1 Step -1

                    objZukei = mcolZukeis(intLoop)

                    ' The background (4), image (18), type-43 figures and the range figure itself
                    ' are never selected by a drag.
                    If objZukei.intType <> 4 And objZukei.intType <> 18 And objZukei.intType <> 43 And objZukei.intType <> 44 Then
                        ' The rectangle is sampled on a grid whose step is m2b(3), including both
                        ' edges. A figure is selected if any sample point hits it, so a figure
                        ' that falls entirely between grid points is missed.
                        For intX = lngSelectX To lngSelectX + lngSelectSizeW Step m2b(3)
                            For intY = lngSelectY To lngSelectY + lngSelectSizeH Step m2b(3)
                                lngHitX = intX
                                lngHitY = intY
                                ' Hits only set blnSelect and never clear it, so figures selected
                                ' before the drag stay selected.
                                If objZukei.HitTest(lngHitX, lngHitY) = True Then
                                    objZukei.blnSelect = True
                                End If
                            Next intY
                        Next intX
                    End If

                    objZukei = Nothing

                Next intLoop

                frmMain.Enabled = True
                frmMain.Cursor = Cursors.Default
            End If

            ' When mcintRangeSW is 0, the selection is kept and mode 2 is entered; otherwise the
            ' selection is used once to rescale figures and is then cleared.
            If mcintRangeSW = 0 Then
                ChangeMode(2)
            Else
                ChangeMode(0)
                ctlLead.ForceRepaint()

                '拡大・縮小画面を表示
                mcresult = frmRatio.ShowDialog()
                If mcresult = DialogResult.Cancel Then
                    frmRatio.Dispose()
                Else
                    ' The ratio and mode are read before Dispose, because the dialog's fields are
                    ' not used after it is disposed.
                    sngValue = frmRatio.sngRatio
                    intRatioMode = frmRatio.intHyouzyun
                    frmRatio.Dispose()

                    For intSelectMode = 1 To mcolZukeis.Count
                        objZukei = mcolZukeis(intSelectMode)
                        If objZukei.intType <> 44 And objZukei.intType <> 18 Then
                            If objZukei.blnSelect = True Then
                                ' When intHyouzyun is 1, sngValue9 is set to the ratio; otherwise
                                ' it is multiplied by it. For example, with sngValue9 1.2 and
                                ' ratio 0.5, the first gives 0.5 and the second 0.6.
                                If intRatioMode = 1 Then
                                    objZukei.sngValue9 = sngValue
                                Else
                                    objZukei.sngValue9 = objZukei.sngValue9 * sngValue
                                End If
                            End If
                        End If
                        objZukei = Nothing
                    Next intSelectMode
                End If

                '選択オービットを削除
                For intSelectMode = mcolZukeis.Count To 1 Step -1

                    ' The loop runs backwards so that removing an item does not shift the indexes
                    ' still to be visited. It removes the range figure and any type-0 figure in
                    ' group 8888, and deselects everything else.
                    objZukei = mcolZukeis(intSelectMode)

                    If objZukei.intType = 44 Then
                        mcolZukeis.Remove(intSelectMode)
                        objZukei = Nothing

                    ElseIf objZukei.intType = 0 And objZukei.lngGroopNo = 8888 Then
                        mcolZukeis.Remove(intSelectMode)
                        objZukei = Nothing

                    Else
                        If objZukei.blnSelect = True Then
                            objZukei.blnSelect = False
                        End If
                    End If
                    objZukei = Nothing
                Next intSelectMode

                mcintRangeMode = 0

                ' &HE0E0E0 is converted with FromOle, so both move buttons get the same grey.
                frmMain.cmdMoveZukeiAll_0.BackColor = ColorTranslator.FromOle(&HE0E0E0)
                frmMain.cmdMoveZukeiAll_1.BackColor = ColorTranslator.FromOle(&HE0E0E0)

                '選択オービットの再描画
                ctlLead.ForceRepaint()

                '縮尺を以降の新規ｼﾝﾎﾞﾙ描画時にもその縮尺率とする
                If mcresult = DialogResult.OK Then
                    ' The prompt appears only for OK, while the scaling above ran for any result
                    ' other than Cancel. A Yes stores the ratio with three decimals, for example
                    ' 0.5 becomes "0.500".
                    If MsgBox("設定した拡大・縮小率を以降の新規ｼﾝﾎﾞﾙの縮尺率として適用しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "シンボルの拡大・縮小") = MsgBoxResult.Yes Then
                        frmMain.txtRatio.Text = Format(sngValue, "0.000")
                    End If
                End If
            End If
        End If

        ' Every path except the zero-size exit ends with a repaint, which also clears the rubber
        ' band outline.
        ctlLead.ForceRepaint()
    End Sub

    ''' <summary>
    ''' びーらんど用ダクトプラン描画 
    ''' </summary>
    ''' <param name="hdc">指定されたDCに描画を行います</param>
    ''' <remarks></remarks>
    Public Sub DrawDuctPlan(ByRef hdc As Integer)       ''/*2016/06/03 全フェーズ移行mod */
        'ｸﾞﾘｯﾄﾞ図面表示倍率と現在の図面表示倍率の取得

        Dim dblRatio As Double
        Dim dblOffsetX As Double
        Dim dblOffsetY As Double

        Dim objZukei As Zukei
        Dim objZukei2 As Zukei
        Dim sngDrawRate As Single
        Dim F As Form
        Dim dblBaseOffsetX As Double
        Dim dblBaseOffsetY As Double
        Dim vntVal As String()          ''/*2016/06/03 全フェーズ移行mod */
        Dim intret As Short

        F = frmMain

        ' The current view transform is saved so that it can be restored at the end, after it has
        ' been rescaled for the duct plan.
        dblRatio = L_W.Ratio
        dblOffsetX = L_W.OffsetX
        dblOffsetY = L_W.OffsetY

        ' After a For Each ends without Exit For, objZukei is left holding the last item (or
        ' Nothing), so the check below confirms that a type-4 figure was really found.
        For Each objZukei In mcolZukeis
            If objZukei.intType = 4 Then
                Exit For
            End If
        Next objZukei
        If objZukei Is Nothing OrElse objZukei.intType <> 4 Then Exit Sub

        On Error Resume Next
        ' If the type-4 figure's file cannot be read, the error skips the whole duct plan and L_W
        ' is left unchanged.
        frmMain.leadSub.GetFileInfo(objZukei.strStrings, 0)

        If Err.Number <> 0 Then
            On Error GoTo 0
        Else
            On Error GoTo 0

            ' The type-4 figure's position is negated so that the duct plan is drawn relative to
            ' that image's origin.
            dblBaseOffsetX = -objZukei.lngValue1
            dblBaseOffsetY = -objZukei.lngValue2

            ' A figure with no stored size gets the current drawing area size. This is written
            ' into the figure itself, so it persists after this call.
            If objZukei.lngValue5 = 0 And objZukei.lngValue6 = 0 Then
                objZukei.lngValue5 = ZumenArea.NowSizeW
                objZukei.lngValue6 = ZumenArea.NowSizeH
            End If

            ' k = lngValue5 / InfoWidth maps the image file's pixels to the drawn width. The ratio
            ' is multiplied by k, and each offset becomes (offset + base) / k. For example, with k
            ' = 2, Ratio 0.5 becomes 1.0, and OffsetX 200 with lngValue1 100 becomes 50.
            L_W.Ratio = L_W.Ratio * (objZukei.lngValue5 / frmMain.leadSub.InfoWidth)
            L_W.OffsetX = (L_W.OffsetX / (objZukei.lngValue5 / frmMain.leadSub.InfoWidth)) + (dblBaseOffsetX / (objZukei.lngValue5 / frmMain.leadSub.InfoWidth))
            L_W.OffsetY = (L_W.OffsetY / (objZukei.lngValue5 / frmMain.leadSub.InfoWidth)) + (dblBaseOffsetY / (objZukei.lngValue5 / frmMain.leadSub.InfoWidth))

            gsngDuctRatio = L_W.Ratio


            '   ﾀﾞｸﾄﾌﾟﾗﾝ表記へ削減率を用いることとしていたが、実際の図面比を同時にも表示する
            '    この「縮尺」はPictureﾌｧｲﾙから求めているため、一意な値としてフォームに保持しておく
            Debug.Print(objZukei.lngValue5 / frmMain.leadSub.InfoWidth)
            Debug.Print(objZukei.lngValue5 & " / " & frmMain.leadSub.InfoWidth)
            ' gsngDuctRatioNew keeps k alone, while gsngDuctRatio keeps the combined ratio.
            gsngDuctRatioNew = objZukei.lngValue5 / frmMain.leadSub.InfoWidth
            If gsngDuctRatioNew < 0.5 Then
                sngDrawRate = CSng(frmMain.flexZumen(2, L_W.ZumenID - 1).Value)
            End If

            ' vntVal starts as an empty array and is refilled for each type-28 figure.
            ReDim vntVal(-1)
            For Each objZukei2 In mcolZukeisDuctPlan
                ' First pass: type-57 figures, and type-28 figures whose second field is "v".
                ' vntVal(1) requires each type-28 strStrings to hold at least two comma-separated
                ' fields.
                If objZukei2.intType = 57 Then
                    objZukei2.Draw(hdc)
                End If

                If objZukei2.intType = 28 Then
                    intret = SplitStringByDelimiter(objZukei2.strStrings, vntVal, ",")      ''/*2016/06/03 全フェーズ移行mod */
                    If vntVal(1) = "v" Then
                        objZukei2.Draw(hdc)
                    End If
                End If

            Next objZukei2

            '------2005/10/11 インデックス終了位置から
            For Each objZukei2 In mcolZukeisDuctPlan
                ' Type-43 figures are drawn second, above the first pass.
                If objZukei2.intType = 43 Then
                    objZukei2.Draw(hdc)
                End If

            Next objZukei2
            '------2005/10/11 インデックス終了位置まで

            ''/* start 2016/06/03 全フェーズ移行mod */
            For Each objZukei2 In mcolZukeisDuctPlan
                ' Last pass: everything except type 43, type 57 and the "v" type-28 figures,
                ' because those were already drawn above.
                If objZukei2.intType <> 43 _
                        And objZukei2.intType <> 57 Then
                    Dim i As Short                      ''/*2016/06/03 全フェーズ移行mod */
                    i = 0
                    If objZukei2.intType = 28 Then
                        intret = SplitStringByDelimiter(objZukei2.strStrings, vntVal, ",")
                        If vntVal(1) = "v" Then
                            i = 1
                        End If
                    End If
                    If i = 1 Then

                    Else
                        objZukei2.Draw(hdc)
                    End If
                End If
            Next objZukei2
            ''/* end 2016/06/03 全フェーズ移行mod */
            objZukei2 = Nothing
            ' Restoring L_W lets the remaining passes in LEAD_Paint draw with the main view's
            ' scale and offsets again.
            L_W.Ratio = dblRatio
            L_W.OffsetX = dblOffsetX
            L_W.OffsetY = dblOffsetY
            objZukei = Nothing
        End If
    End Sub
End Module
