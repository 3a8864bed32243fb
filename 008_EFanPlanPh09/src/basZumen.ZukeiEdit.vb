' Editing commands for the shapes on the active drawing tab: deleting the selection, rotating it,
' editing a text shape's string and font, moving the selection to the next shape, and choosing how
' the drawing is scaled. Each routine picks the drawing control for the selected tab, then works
' on the shared shape collection mcolZukeis, the handle collection mcolSizeHandles and the range
' mode mcintRangeMode. It finishes with ForceRepaint so the changes show. Delete and next-shape
' also call ChangeMode, which keeps the mode in step with the selection.
Imports System.Math
Imports C1.Win.C1FlexGrid

Partial Module basZumen
    '(74)上段固定吹き出し口段数算定の定数クラス

    '-------------------------------------------------------------------------------
    '   処理概要：吹き出し口削除
    '   処理説明：
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '-------------------------------------------------------------------------------
    Public Sub DeleteZukei()

        Dim strMsg As String = ""
        Dim objA As Zukei                '吹き出し口クラス変数
        Dim lead As AxTalsaZa.AxLEAD
        Dim sngVal As Short = 0
        Dim sngVal2 As Short = 0
        Dim blnRemoved As Boolean
        Dim intI As Short
        Dim intTabNO As Short

        '作図タブのインデックスを設定
        intTabNO = frmMain.TabControl.SelectedIndex
        ' The drawing control is chosen by tab index, so the repaint below applies only to the tab
        ' currently shown.
        lead = frmMain.leadMain(intTabNO)

        With mcolZukeis
            ' The upper bound is read once at the start. Removals shorten the collection, so the
            ' two range-mode checks below stop the loop against the current Count.
            For intI = 1 To mcolZukeis.Count
                If mcintRangeMode = 1 Then
                    ' In range mode 1 the loop stops when the index reaches the current Count, so
                    ' the last shape is never checked. For example, with 5 shapes the loop exits
                    ' at intI = 5.
                    If intI >= mcolZukeis.Count Then Exit For
                End If
                If mcintRangeMode = 2 Then
                    ' In range mode 2 the loop stops only after passing the current Count, so
                    ' removals cannot push the index past the end.
                    If intI >= mcolZukeis.Count + 1 Then Exit For
                End If

                objA = CType(mcolZukeis.Item(intI), Zukei)
                If objA.blnSelect = True Then
                    blnRemoved = False
                    If objA.intType = 27 Or objA.intType = 28 Or objA.intType = 42 Or objA.intType = 29 Or objA.intType = 30 Or objA.intType = 31 Or objA.intType = 32 Or objA.intType = 54 Or objA.intType = 48 Or _
                       objA.intType = 34 Or objA.intType = 35 Or objA.intType = 36 Or objA.intType = 37 Or objA.intType = 38 Or objA.intType = 39 Or objA.intType = 40 Or objA.intType = 41 Or _
                       objA.intType = 55 Or objA.intType = 56 Or objA.intType = 57 Or objA.intType = 58 Or _
                       objA.intType = 33 Or _
                       objA.intType = 49 Or objA.intType = 50 Or objA.intType = 51 Or _
                       objA.intType = 59 Or objA.intType = 60 Or objA.intType = 61 Or objA.intType = 63 Or objA.intType = 62 Then
                    End If
                    ' Type 44 shapes are left in place here. In range mode 1 they are removed by
                    ' the cleanup pass below.
                    If objA.intType = 44 Then
                        '削除しない
                    Else
                        '一番最初に登録された'1000'の場合、即ドアウト
                        If objA.lngGroopNo = 1000 Then
                            ' A selected shape in group 1000 ends the whole delete loop at once.
                            ' Shapes after it are not examined, though the cleanup and repaint
                            ' still run.
                            objA = Nothing
                            Exit For
                        End If
                        ' While PAC_Kousei.SW is 1, nothing is removed and blnRemoved stays False,
                        ' so the index is not stepped back.
                        If PAC_Kousei.SW = 1 Then
                        Else
                            'コレクションから削除
                            mcolZukeis.Remove(intI)
                            blnRemoved = True
                        End If
                    End If
                    objA = Nothing
                    ' After a removal the next shape shifts down into index intI. Stepping back
                    ' one means it is checked on the next pass. Outside these range cases the loop
                    ' ends after the first selected shape.
                    If mcintRangeMode = 1 And mcintRangeSW = 0 Then
                        If blnRemoved Then intI = intI - 1
                    ElseIf mcintRangeMode = 2 And mcintRangeSW = 0 Then
                        If blnRemoved Then intI = intI - 1
                    Else
                        Exit For
                    End If
                End If
                objA = Nothing
            Next

            '削除した時の'選択した図形範囲モードを解除'
            If mcintRangeMode = 1 Then

                If mcintRangeMode = 1 Then

                    ' Walking backward lets shapes be removed without shifting the indices still
                    ' to be visited.
                    For intI = .Count To 1 Step -1
                        objA = CType(mcolZukeis.Item(intI), Zukei)
                        If objA.intType = 44 Then
                            mcolZukeis.Remove(intI)
                            objA = Nothing

                        ElseIf objA.intType = 0 And objA.lngGroopNo = 8888 Then   'OnMouseDblClick時に作成された'カーソル'の場合
                            mcolZukeis.Remove(intI)
                            objA = Nothing

                        Else
                            If objA.blnSelect = True Then
                                objA.blnSelect = False
                                ' Group 8888 marks a temporary entry. A kept shape has its mark
                                ' reset to 0 as well as being deselected.
                                If objA.lngGroopNo = 8888 Then objA.lngGroopNo = 0

                            End If
                        End If
                        objA = Nothing
                    Next
                    ' Leaving range mode also returns both range-move buttons to the light grey
                    ' used for the unselected state.
                    mcintRangeMode = 0  '図形範囲選択モードの解除
                    frmMain.cmdMoveZukeiAll_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)       '選択解除
                    frmMain.cmdMoveZukeiAll_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)       '選択解除
                End If
            End If

            '選択モードを解除
            ChangeMode(0)

            lead.ForceRepaint()

        End With

    End Sub

    '-------------------------------------------------------------------------------
    '   処理概要：図形回転
    '   処理説明：
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '-------------------------------------------------------------------------------
    Public Sub RotateZukei(ByRef lngQ As Integer)
        Dim objA As Zukei = Nothing     '吹き出し口クラス変数
        Dim lead As AxTalsaZa.AxLEAD
        Dim intI As Short
        Dim intTabNO As Short

        '作図タブのインデックスを設定
        intTabNO = frmMain.TabControl.SelectedIndex
        lead = frmMain.leadMain(intTabNO)

        ' Rotation is refused while range mode 2 is active. The angle and handles are left
        ' unchanged.
        If mcintRangeMode = 2 Then
            '図形範囲選択モードの場合、終了
            Exit Sub
        End If

        For Each objA In mcolZukeis
            If objA.blnSelect = True Then
                '図形の回転 -ve
                objA.lngValue6 = objA.lngValue6 + lngQ
                ' The angle is kept in -180..180 with at most one 360 correction. For example, 170
                ' + 30 = 200 becomes -160.
                If objA.lngValue6 > 180 Then
                    objA.lngValue6 = objA.lngValue6 - 360
                End If
                If objA.lngValue6 < -180 Then
                    objA.lngValue6 = objA.lngValue6 + 360
                End If
                '図形のコントロールポイントコレクションの再作成
                For intI = 1 To mcolSizeHandles.Count
                    ' Removing item 1 Count times empties the handle collection. Each selected
                    ' shape rebuilds it, so with several shapes selected, the handles shown belong
                    ' to the last one.
                    mcolSizeHandles.Remove(1)
                Next
                Call objA.GetSizeHandles(mcolSizeHandles)
            End If
        Next

        lead.ForceRepaint()

    End Sub

    '-------------------------------------------------------------------------------
    '   処理概要：文字、文章貼付
    '   処理説明：
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '-------------------------------------------------------------------------------
    Public Sub EditText()
        Dim objA As Zukei = Nothing     '吹き出し口クラス変数
        Dim lead As AxTalsaZa.AxLEAD
        Dim sngHeight As Single
        Dim intTabNO As Short

        '作図タブのインデックスを設定
        intTabNO = frmMain.TabControl.SelectedIndex
        lead = frmMain.leadMain(intTabNO)

        With mcolZukeis
            ' The first selected shape is the one edited. The loop leaves objA pointing at it.
            For Each objA In mcolZukeis
                If objA.blnSelect = True Then
                    Exit For
                End If
            Next

            frmTextPaste.txtStrings.Text = objA.strStrings
            ' The effective text height is the stored height times the scale factor. Heights 3 to
            ' 6 map to preset font choices. For example, 10 × 0.5 = 5 selects preset 5. Any other
            ' height uses choice 9 and passes the exact value.
            sngHeight = objA.lngValue7 * objA.sngValue9
            If sngHeight = 3 Then
                frmTextPaste.SelectFont = 3
            ElseIf sngHeight = 4 Then
                frmTextPaste.SelectFont = 4
            ElseIf sngHeight = 5 Then
                frmTextPaste.SelectFont = 5
            ElseIf sngHeight = 6 Then
                frmTextPaste.SelectFont = 6
            Else
                frmTextPaste.SelectFont = 9
                frmTextPaste.FontHeight_Set = objA.lngValue7 * objA.sngValue9
            End If

            '樋の場合等の時に必要な、文字幅・文字高さを追加
            frmTextPaste.strFontColorName = objA.strColorCodeName   '(2005/07/04)
            frmTextPaste.intFontStyle = objA.lngValue8              '(2005/07/04)


            ' On cancel the shape is left untouched; only the dialog is disposed and the view
            ' repainted.
            If frmTextPaste.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                frmTextPaste.Dispose()
                objA = Nothing
                lead.ForceRepaint()
                Exit Sub
            End If
            objA.strStrings = frmTextPaste.strStrings

            ' Type 26 is sized from the text alone, while other types get label-box dimensions.
            ' Both take the font height chosen in the dialog.
            If objA.intType = 26 Then       '矩 形 と 文 字 列
                objA.lngValue5 = GetTextWidth(frmTextPaste.strStrings, frmTextPaste.lngFontHeight)
                objA.lngValue6 = GetTextHeight(frmTextPaste.strStrings, frmTextPaste.lngFontHeight)
            Else
                objA.lngValue5 = GetLabelBoxWidth(frmTextPaste.strStrings, frmTextPaste.lngFontHeight)
                objA.lngValue6 = GetLabelBoxHeight(frmTextPaste.strStrings, frmTextPaste.lngFontHeight)
            End If
            objA.lngValue7 = frmTextPaste.lngFontHeight
            ' The new height is stored directly, so the scale factor returns to 1. This keeps
            ' lngValue7 × sngValue9 equal to the chosen height the next time the text is edited.
            objA.sngValue9 = 1
            objA.strColorCodeName = frmTextPaste.strFontColorName   '(2005/07/04)
            objA.lngValue8 = frmTextPaste.intFontStyle              '(2005/07/04)
            frmTextPaste.Dispose()
            objA = Nothing

            lead.ForceRepaint()

        End With
    End Sub

    '-------------------------------------------------------------------------------
    '   処理概要：次の図形を選択
    '   処理説明：
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '   　　　　　
    '-------------------------------------------------------------------------------
    Public Sub SelectNextZukei()
        Dim objA As Zukei = Nothing     '吹き出し口クラス変数
        Dim lead As AxTalsaZa.AxLEAD
        Dim intI As Short
        Dim intSWNo As Short
        Dim intTabNO As Short

        '作図タブのインデックスを設定
        intTabNO = frmMain.TabControl.SelectedIndex
        lead = frmMain.leadMain(intTabNO)

        With mcolZukeis

            '既に選択されている公式を解除する前に、次選択値を探す
            For intI = 1 To .Count
                ' Only the first selected shape is deselected and its index remembered. If nothing
                ' is selected, intSWNo stays 0, so the search starts at shape 1.
                objA = CType(.Item(intI), Zukei)
                If objA.blnSelect = True Then
                    objA.blnSelect = False
                    intSWNo = intI
                    Exit For
                Else
                    objA = Nothing
                End If
            Next

            '選択モードを解除
            ChangeMode(0)

            ' Moving from the last shape wraps round to the first. For example, with 6 shapes,
            ' index 6 becomes 1.
            If intSWNo = .Count Then
                intSWNo = 1
            Else
                intSWNo = intSWNo + 1
            End If
            objA = CType(.Item(intSWNo), Zukei)
            '階段の場合、線を選択しないように
            If objA.intType = 4 Then
                ' One type 4 shape is stepped over, with wrap-around. The shape it lands on is not
                ' checked for type 4 again.
                If intSWNo >= .Count Then intSWNo = 1 Else intSWNo = intSWNo + 1
                If intSWNo > .Count Then intSWNo = 1
                objA = CType(.Item(intSWNo), Zukei)
            End If
            ' Shapes in groups 800, 900 and 950 are skipped one at a time, wrapping at the end,
            ' until a shape outside those groups is found.
            Do While True
                '配管や文字等は対象外としている
                If objA.lngGroopNo = 800 Or _
                   objA.lngGroopNo = 900 Or objA.lngGroopNo = 950 Then
                    If intSWNo >= .Count Then intSWNo = 1 Else intSWNo = intSWNo + 1
                    If intSWNo > .Count Then intSWNo = 1
                    objA = CType(.Item(intSWNo), Zukei)
                Else
                    Exit Do
                End If
            Loop

            '選択値を設定
            objA.blnSelect = True
            '図形のコントロールポイント（黒丸）コレクションの再作成
            For intI = 1 To mcolSizeHandles.Count
                ' The handle collection is emptied from the front, then rebuilt for the newly
                ' selected shape before ChangeMode(2).
                mcolSizeHandles.Remove(1)
            Next
            Call objA.GetSizeHandles(mcolSizeHandles)
            objA = Nothing

            '選択モードを変更
            ChangeMode(2)

            'フォームを再描画
            lead.ForceRepaint()

        End With

    End Sub

    ''' <summary>
    ''' Sets the zoom of the active drawing from the toolbar button's name. It records the choice in
    ''' gIni.intScaleType (1, 2 or 3) and checks the matching toolbar item, at index intScaleType −
    ''' 1. If the name matches no case, the previous button is checked again.
    ''' </summary>
    Public Sub ZoomAlign(ByVal Button As System.Windows.Forms.ToolStripButton)
        Dim objA As Zukei
        Dim lead As AxTalsaZa.AxLEAD
        Dim tlbMain As System.Windows.Forms.ToolStrip
        Dim intTabNO As Short
        Dim intZoomRate As Integer


        '作図タブのインデックスを設定
        intTabNO = frmMain.TabControl.SelectedIndex
        lead = frmMain.leadMain(intTabNO)
        tlbMain = frmMain.tlbMain

        '拡大・縮小メニュー：元に戻し
        DirectCast(DirectCast(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton), System.Windows.Forms.ToolStripButton).Checked = False

        Select Case Button.Name
            Case "AlignSource", "ToolStripButton0"
                ' Scale 1 draws the bitmap at its own pixel size and clips to that area.
                If lead.Bitmap Then
                    lead.SetDstRect(0, 0, lead.BitmapWidth, lead.BitmapHeight)
                    lead.SetDstClipRect(lead.DstLeft, lead.DstTop, lead.DstWidth, lead.DstHeight)
                End If
                lead.PaintSizeMode() = 0
                gIni.intScaleType = 1

            Case "AlignAll"
                If lead.Bitmap Then
                    ' The image is fitted inside the control with its aspect ratio kept. For
                    ' example, a 2000×1000 bitmap in an 800×600 control gives ratios 2.5 and 1.67.
                    ' The width then fills the control, so the target is 800 wide and 800 × 1000 /
                    ' 2000 = 400 high.
                    If (lead.BitmapWidth / lead.Width) < (lead.BitmapHeight / lead.Height) Then
                        lead.SetDstRect(0, 0, (lead.Height * lead.BitmapWidth) / lead.BitmapHeight, lead.Height)
                    Else
                        lead.SetDstRect(0, 0, lead.Width, (lead.Width * lead.BitmapHeight) / lead.BitmapWidth)
                    End If
                    lead.SetDstClipRect(lead.DstLeft, lead.DstTop, lead.DstWidth, lead.DstHeight)
                End If
                lead.PaintSizeMode() = 3
                gIni.intScaleType = 2

            Case "AlignWidth"
                If lead.Bitmap Then
                    If (lead.BitmapWidth / lead.Width) < (lead.BitmapHeight / lead.Height) Then
                        lead.SetDstRect(0, 0, (lead.Height * lead.BitmapWidth) / lead.BitmapHeight, lead.Height)
                    Else
                        lead.SetDstRect(0, 0, lead.Width, (lead.Width * lead.BitmapHeight) / lead.BitmapWidth)
                    End If
                    lead.SetDstClipRect(lead.DstLeft, lead.DstTop, lead.DstWidth, lead.DstHeight)
                End If
                lead.PaintSizeMode() = 3
                ' Before the zoom is set, the first type 4 shape is found, and its dimensions set
                ' the zoom factor.
                If lead.Bitmap Then '(2004/07/28)
                    For Each objA In mcolZukeis

                        If objA.intType = 4 Then '空気吸込口
                            Dim lngX1 As Long
                            Dim lngY1 As Long
                            lngX1 = objA.lngValue1 * -1
                            lngY1 = objA.lngValue2 * -1

                            ' The zoom percent is the shape's lngValue6 as a share of the control
                            ' height. For example, 450 against a height of 600 gives 75.
                            intZoomRate = CType(objA.lngValue6 / lead.Height * 100, Integer)
                            ' A shape whose lngValue6 is under 0.6 of its lngValue5 gets a fixed
                            ' 95 percent. For example, 450 / 1000 = 0.45.
                            If objA.lngValue6 / objA.lngValue5 < 0.6 Then
                                intZoomRate = 95
                            End If
                            Exit For
                        End If
                    Next

                    ' If no type 4 shape is found, the rate stays 0 and the fitted size mode 3 set
                    ' above is kept.
                    If intZoomRate > 0 Then
                        lead.PaintSizeMode() = 4
                        lead.PaintZoomFactor() = intZoomRate
                    End If
                End If
                gIni.intScaleType = 3

        End Select

        ' The newly chosen scale's button is checked, replacing the one unchecked at the start.
        DirectCast(DirectCast(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton), System.Windows.Forms.ToolStripButton).Checked = True

    End Sub
End Module
