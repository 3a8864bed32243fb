' Finishes a mouse press-and-drag on the drawing view, choosing its action from mintCurrentMode: a
' zoom step, a new rectangle or beam added to mcolZukeis, or a move or resize of the selected
' figure. Each editing branch runs the same sequence. It rejects a release outside the bitmap,
' calls UndoFileSet, finds the selected Zukei and applies the drag offset measured from
' mlngStartX/mlngStartY. It then rebuilds mcolSizeHandles from the edited figure, calls ChangeMode
' and repaints. The offsets assume mlngStartX/mlngStartY hold the press point in the units
' c2bX/c2bY return.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module basZumen
	
    ''' <summary>
    ''' Button decides the zoom direction in mode 1 only: 1 zooms in and any other value zooms out.
    ''' Every other mode ignores Button and Shift and uses only the release position X, Y.
    ''' </summary>
    Public Sub LEAD_MouseUp(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
        ' lngX/lngY hold converted points or zoom shifts; lngX3/lngY3 and lngWidth3/lngHeight3 are
        ' the new destination rectangle in zoom mode.
        Dim lngX, lngY, lngX3, lngY3 As Integer
        Dim lngWidth3, lngHeight3 As Integer
        ' lngSX/lngSY are the drag offset, release minus press, reused by every move and resize
        ' branch.
        Dim lngSX, lngSY As Integer
        ' wkZukei is the figure being edited; wkZukei2 is the neighbouring segment that must
        ' follow a moved end point in the chained-segment modes.
        Dim wkZukei, wkZukei2 As Zukei
        ' wkRatio is the width scale of a corner resize, applied later to the sngValue9 of other
        ' selected figures.
        Dim wkRatio As Single
        ' intMode serves both as the direction sign in the 41-46 modes and as the counter of the
        ' handle-clearing loops.
        Dim intMode As Short

        ' lngX2/lngY2/lngWidth2/lngHeight2 keep a figure's values from before the change, so each
        ' new value is computed from the original, not from a half-updated one.
        Dim lngX2, lngY2, lngWidth2, lngHeight2 As Integer

        Dim wkMode As Short, wkLead As AxTalsaZa.AxLEAD

        wkZukei = Nothing
        wkZukei2 = Nothing

        wkMode = 0

        ' The view is chosen by the selected tab index, so every action works on the view of the
        ' active tab.
        wkMode = CShort(frmMain2.TabControl.SelectedIndex)
        wkLead = frmMain2.leadMain(wkMode)

        ' Modes not listed below fall through and the release does nothing.
        Select Case mintCurrentMode
            Case 1
                ' A destination size of zero or less would make the new size zero or negative, so
                ' the zoom is skipped.
                If wkLead.DstWidth <= 0 Or wkLead.DstHeight <= 0 Then
                    Exit Sub
                End If

                ' Converted click point, used as the anchor that should stay under the cursor
                ' after zooming.
                lngX = c2bX(X)
                lngY = c2bY(Y)

                '-----ZoomIn/ZoomOut
                If Button = 1 Then
                    ' Each zoom-in step multiplies the size by 1.2, and neither side may pass
                    ' 10000: a width of 9000 would become 10800, so it beeps and leaves the view
                    ' unchanged.
                    If wkLead.DstWidth * 1.2 > 10000 Or wkLead.DstHeight * 1.2 > 10000 Then
                        Beep()
                        Exit Sub
                    End If
                    lngWidth3 = CInt(wkLead.DstWidth * 1.2)
                    lngHeight3 = CInt(wkLead.DstHeight * 1.2)
                Else
                    ' Each zoom-out step divides by 1.2, and neither side may fall below 100: a
                    ' width of 110 would give about 91.7, so it beeps instead.
                    If wkLead.DstWidth / 1.2 < 100 Or wkLead.DstHeight / 1.2 < 100 Then
                        Beep()
                        Exit Sub
                    End If
                    lngWidth3 = CInt(wkLead.DstWidth / 1.2)
                    lngHeight3 = CInt(wkLead.DstHeight / 1.2)
                End If
                ' The anchor is scaled to the new size and the screen position is subtracted,
                ' which gives how far the image must shift. Example: SrcWidth 1000, new width
                ' 1200, anchor 500 and X 300 give 500*1200/1000-300 = 300, so the image starts at
                ' -300.
                lngX = CInt(lngX * lngWidth3 / wkLead.SrcWidth - X)
                lngY = CInt(lngY * lngHeight3 / wkLead.SrcHeight - Y)
                ' A positive shift becomes a negative left offset. A shift of zero or less pins
                ' the edge at 0, so the image never starts right of or below the control origin.
                If lngX > 0 Then
                    lngX3 = -lngX
                Else
                    lngX3 = 0
                End If
                ' Same pinning rule for the vertical offset.
                If lngY > 0 Then
                    lngY3 = -lngY
                Else
                    lngY3 = 0
                End If

                ' The destination rectangle and the clip rectangle get the same values, so the
                ' whole scaled image stays visible.
                wkLead.SetDstRect(lngX3, lngY3, lngWidth3, lngHeight3)
                wkLead.SetDstClipRect(lngX3, lngY3, lngWidth3, lngHeight3)

                wkLead.PaintSizeMode = 4
                ' The zoom factor is the new width as a percentage of the source width: 1200 over
                ' 1000 gives 120.
                wkLead.PaintZoomFactor = CSng(lngWidth3 / wkLead.SrcWidth * 100)
                wkLead.ForceRepaint()


                '//////////////////////////////////////////////////////////////////////
                '////////////////////ここから下に駐輪場に変更の場合

            Case 30, 32, 33, 34, 35, 36, 37, 38, 39
                '駐輪場　領域　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' A release outside the bitmap cancels the edit. It returns to mode 2 before
                    ' UndoFileSet is reached, so nothing is changed and nothing is recorded.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                ' Called before any figure value is changed in this branch.
                UndoFileSet()

                ' Chooses the figure to resize. VB's And binds tighter than Or, so the group test
                ' reads (group 1..399) Or (group 800 and up).
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then
                        ' When mcintRangeMode is not 1, the loop stops at the first selected
                        ' figure.
                        If mcintRangeMode = 1 Then
                            '駐輪場:領域
                            If wkZukei.intType = 44 Then
                                ' A selected type 44 figure always ends the search.
                                Exit For
                            ElseIf wkZukei.lngGroopNo > 0 And wkZukei.lngGroopNo < 400 Or wkZukei.lngGroopNo >= 800 Then
                                '建築建具、建築設備
                                '建具情報取得
                                If mintCurrentMode = 30 Then
                                Else
                                    ' A selected figure in those groups ends the search only
                                    ' outside mode 30 and only when mcintRangeSW is 0; otherwise
                                    ' the search goes on to later figures.
                                    If mcintRangeSW = 0 Then
                                        Exit For
                                    End If
                                End If
                            End If
                        Else
                            Exit For
                        End If
                    End If
                Next

                ' Outside mode 30, a figure from those groups is not resized here. The branch
                ' drops back to mode 2 and repaints, after UndoFileSet has already been called.
                If wkZukei.lngGroopNo > 0 And wkZukei.lngGroopNo < 400 Or wkZukei.lngGroopNo >= 800 Then
                    If mintCurrentMode = 30 Then
                    Else
                        wkZukei = Nothing
                        ChangeMode(2)
                        wkLead.ForceRepaint()
                        Exit Sub
                    End If
                End If


                ' The cases below treat value1/value2 as the left and top edge and value5/value6
                ' as width and height: moving the left edge shrinks the width by the same amount.
                lngX2 = wkZukei.lngValue1
                lngY2 = wkZukei.lngValue2
                lngWidth2 = wkZukei.lngValue5
                lngHeight2 = wkZukei.lngValue6

                ' Drag offset in converted units; positive means right or down.
                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                Select Case mintCurrentMode
                    ' Mode 30 is a plain move: only the origin shifts by the offset, and the size
                    ' stays as it was.
                    Case 30
                        DuctLINE_Reset = 1
                        Debug.Print("lngXPre=" & lngX2 & "," & lngY2)
                        Debug.Print("lngX=" & lngSX & "," & lngSY)
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue2 = lngY2 + lngSY
                        Debug.Print("lngValue1=" & wkZukei.lngValue1 & "," & wkZukei.lngValue2)
                    ' Moves the left and top edges; the width and height shrink by the offset, so
                    ' the right and bottom edges stay put.
                    Case 32
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue2 = lngY2 + lngSY
                        wkZukei.lngValue5 = lngWidth2 - lngSX
                        wkZukei.lngValue6 = lngHeight2 - lngSY

                        ' Width scale of this resize. A width of 200 dragged 50 to the left (lngSX
                        ' -50) gives 250/200 = 1.25.
                        wkRatio = CSng((lngWidth2 - lngSX) / lngWidth2)

                        ' The minimum size is 10. When clamped, the left edge is placed so the
                        ' right edge stays fixed: x 100, width 50, lngSX 45 would leave width 5,
                        ' so x becomes 140 and width 10, and 140+10 still ends at 150.
                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                            wkZukei.lngValue5 = 10
                        End If
                        ' Same clamp for the height, which keeps the bottom edge fixed.
                        If wkZukei.lngValue6 < 10 Then
                            wkZukei.lngValue2 = lngY2 + lngHeight2 - 10
                            wkZukei.lngValue6 = 10
                        End If

                    ' Moves only the top edge; the bottom edge stays fixed through the clamp as
                    ' well.
                    Case 33

                        wkZukei.lngValue2 = lngY2 + lngSY
                        wkZukei.lngValue6 = lngHeight2 - lngSY
                        If wkZukei.lngValue6 < 10 Then
                            wkZukei.lngValue2 = lngY2 + lngHeight2 - 10
                            wkZukei.lngValue6 = 10
                        End If
                    ' Moves the top and right edges; the right edge moves by growing the width
                    ' instead of shifting the origin.
                    Case 34
                        wkZukei.lngValue2 = lngY2 + lngSY
                        wkZukei.lngValue5 = lngWidth2 + lngSX
                        wkZukei.lngValue6 = lngHeight2 - lngSY

                        ' The width grows by lngSX here, so the scale is (width + lngSX) / width.
                        wkRatio = CSng((lngWidth2 + lngSX) / lngWidth2)

                        ' The left edge does not move in this mode, so clamping the width only has
                        ' to raise it to 10.
                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue5 = 10
                        End If
                        If wkZukei.lngValue6 < 10 Then
                            wkZukei.lngValue2 = lngY2 + lngHeight2 - 10
                            wkZukei.lngValue6 = 10
                        End If

                    ' Moves only the right edge.
                    Case 35
                        wkZukei.lngValue5 = lngWidth2 + lngSX
                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue5 = 10
                        End If

                    ' Moves the right and bottom edges; the origin never changes.
                    Case 36
                        wkZukei.lngValue5 = lngWidth2 + lngSX
                        wkZukei.lngValue6 = lngHeight2 + lngSY
                        wkRatio = CSng((lngWidth2 + lngSX) / lngWidth2)

                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue5 = 10
                        End If
                        If wkZukei.lngValue6 < 10 Then
                            wkZukei.lngValue6 = 10
                        End If
                    ' Moves only the bottom edge.
                    Case 37
                        wkZukei.lngValue6 = lngHeight2 + lngSY
                        If wkZukei.lngValue6 < 10 Then
                            wkZukei.lngValue6 = 10
                        End If
                    ' Moves the left and bottom edges.
                    Case 38
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue5 = lngWidth2 - lngSX
                        wkZukei.lngValue6 = lngHeight2 + lngSY

                        wkRatio = CSng((lngWidth2 - lngSX) / lngWidth2)

                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                            wkZukei.lngValue5 = 10
                        End If
                        If wkZukei.lngValue6 < 10 Then
                            wkZukei.lngValue6 = 10
                        End If
                    ' Moves only the left edge; the clamp keeps the right edge fixed as in the
                    ' other left-edge modes.
                    Case 39
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue5 = lngWidth2 - lngSX
                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                            wkZukei.lngValue5 = 10
                        End If
                End Select

                '領域ハンドルの再設定
                With mcolSizeHandles
                    ' Removing item 1 Count times empties the collection, since each removal moves
                    ' the remaining items down. The loop bound is read once, before the first
                    ' removal.
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                ' The handles are rebuilt from the edited figure, so they match its new geometry.
                wkZukei.GetSizeHandles(mcolSizeHandles)

                ' When range mode is 1 and mcintRangeSW is 0, the other selected figures follow
                ' the edit. When this loop rebuilds the handles, mcolSizeHandles ends up with the
                ' handles of the last selected figure it handled.
                If mcintRangeMode = 1 And mcintRangeSW = 0 Then

                    ' From here on, runtime errors do not stop the method; the Err.Number check
                    ' below reads what they leave behind.
                    On Error Resume Next
                    ' wkZukei is reused as the loop variable, so the figure edited above is no
                    ' longer referenced after this point.
                    For Each wkZukei In mcolZukeis
                        ' A selected type 44 figure keeps its values; only the handles are rebuilt
                        ' from it.
                        If wkZukei.intType = 44 And wkZukei.blnSelect = True Then
                            '領域ハンドルの再設定
                            With mcolSizeHandles
                                For intMode = 1 To mcolSizeHandles.Count
                                    .Remove(1)
                                Next
                            End With
                            wkZukei.GetSizeHandles(mcolSizeHandles)
                        Else
                            If wkZukei.blnSelect = True Then
                                ' Err is not cleared inside this loop. Once an error has been
                                ' recorded, later selected figures are left unchanged.
                                If Err.Number <> 0 Then
                                Else

                                    ' A type 0 figure in group 8888 is moved by the drag offset
                                    ' whatever the mode.
                                    If wkZukei.intType = 0 And wkZukei.lngGroopNo = 8888 Then
                                        lngX2 = wkZukei.lngValue1
                                        lngY2 = wkZukei.lngValue2

                                        wkZukei.lngValue1 = lngX2 + lngSX
                                        wkZukei.lngValue2 = lngY2 + lngSY

                                        '領域ハンドルの再設定
                                        With mcolSizeHandles
                                            For intMode = 1 To mcolSizeHandles.Count
                                                .Remove(1)
                                            Next
                                        End With
                                        wkZukei.GetSizeHandles(mcolSizeHandles)


                                    Else
                                        ' For the remaining selected figures, the values read
                                        ' depend on type: 17, 25 and 46 keep a second point in
                                        ' value3/value4, and the others keep value5/value6.
                                        lngX2 = wkZukei.lngValue1
                                        lngY2 = wkZukei.lngValue2
                                        If wkZukei.intType = 17 Or wkZukei.intType = 25 Then
                                            lngWidth2 = wkZukei.lngValue3
                                            lngHeight2 = wkZukei.lngValue4
                                        ElseIf wkZukei.intType = 46 Then '変更 20041209
                                            lngWidth2 = wkZukei.lngValue3
                                            lngHeight2 = wkZukei.lngValue4
                                        Else
                                            lngWidth2 = wkZukei.lngValue5
                                            lngHeight2 = wkZukei.lngValue6
                                        End If

                                        ' X and Y are unchanged, so this gives the same offset as
                                        ' before.
                                        lngSX = c2bX(X) - mlngStartX
                                        lngSY = c2bY(Y) - mlngStartY

                                        Select Case mintCurrentMode
                                            ' In a move, each follower shifts its origin by the
                                            ' offset. Types 17, 25 and 46 also shift their second
                                            ' point, so the whole figure moves.
                                            Case 30
                                                wkZukei.lngValue1 = lngX2 + lngSX
                                                wkZukei.lngValue2 = lngY2 + lngSY

                                                If wkZukei.intType = 17 Or wkZukei.intType = 25 Then
                                                    wkZukei.lngValue3 = lngWidth2 + lngSX
                                                    wkZukei.lngValue4 = lngHeight2 + lngSY
                                                End If
                                                '変更 20041209
                                                If wkZukei.intType = 46 Then
                                                    wkZukei.lngValue3 = lngWidth2 + lngSX
                                                    wkZukei.lngValue4 = lngHeight2 + lngSY
                                                End If
                                                ' Type 43 is not among 17/25/46, so
                                                ' lngWidth2/lngHeight2 come from value5/value6. Both
                                                ' value3/value4 and value5/value6 end up as
                                                ' value5/value6 plus the offset.
                                                If wkZukei.intType = 43 And wkZukei.lngGroopNo > 0 And wkZukei.lngGroopNo < 400 Then
                                                    wkZukei.lngValue3 = lngWidth2 + lngSX
                                                    wkZukei.lngValue4 = lngHeight2 + lngSY

                                                    wkZukei.lngValue5 = lngWidth2 + lngSX
                                                    wkZukei.lngValue6 = lngHeight2 + lngSY
                                                End If
                                                ' The same update for type 43 figures in group 1000.
                                                If wkZukei.intType = 43 And wkZukei.lngGroopNo = 1000 Then
                                                    wkZukei.lngValue3 = lngWidth2 + lngSX
                                                    wkZukei.lngValue4 = lngHeight2 + lngSY

                                                    wkZukei.lngValue5 = lngWidth2 + lngSX
                                                    wkZukei.lngValue6 = lngHeight2 + lngSY
                                                End If

                                            ' Resizes that move both a horizontal and a vertical
                                            ' edge scale each follower's sngValue9 by the width
                                            ' ratio wkRatio.
                                            Case 32, 34, 36, 38
                                                ' A zero sngValue9 is treated as 1, so with wkRatio
                                                ' 1.25 it becomes 1.25 instead of staying 0.
                                                If wkZukei.[sngValue9] = 0 Then
                                                    wkZukei.[sngValue9] = 1
                                                End If
                                                wkZukei.[sngValue9] = CSng(wkZukei.[sngValue9] * wkRatio)
                                        End Select

                                        '領域ハンドルの再設定
                                        With mcolSizeHandles
                                            For intMode = 1 To mcolSizeHandles.Count
                                                .Remove(1)
                                            Next
                                        End With
                                        ' The handles follow the last follower updated.
                                        wkZukei.GetSizeHandles(mcolSizeHandles)

                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

                ' ChangeMode(2) runs before the repaint, so the repaint shows the state after the
                ' edit.
                wkZukei = Nothing
                ChangeMode(2)

                '機器移動方向線と機器の再作成
                DuctLINE_Reset = 1
                ' DuctLINE_Reset stays 1 only while this repaint runs, and it is set back to 0
                ' right after. The room area text is then recalculated from the edited figures.
                wkLead.ForceRepaint()
                DuctLINE_Reset = 0

                '2010.09.24
                'サイズ変更後の面積を表示する
                frmMain2.txtRoomAreaZumen.Text = frmMain2.CalcRoomArea()

                '//////////////////////////////////////////////////////////////////////////////
            Case 31
                ' Release outside the bitmap: the move is cancelled without changing anything and
                ' without calling UndoFileSet.
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Only lngX2/lngY2 are used below; this mode changes nothing but the origin.
                lngX2 = wkZukei.lngValue1
                lngY2 = wkZukei.lngValue2
                lngWidth2 = wkZukei.lngValue5
                lngHeight2 = wkZukei.lngValue7

                ' Drag offset from the press point.
                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                Select Case mintCurrentMode
                    Case 31
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue2 = lngY2 + lngSY

                        ' Base-line snapping applies only when it is switched on and the base line
                        ' belongs to the drawing currently loaded in L_W.
                        If BaseLine.SW = 1 Then
                            If BaseLine.ZumenID = L_W.ZumenID Then
                                Dim TmpPara() As String
                                ReDim TmpPara(-1)
                                ' strStrings is split on commas. Field index 6, the seventh field,
                                ' must exist for the comparison below.
                                SplitStringByDelimiter(wkZukei.strStrings, TmpPara, ",")
                                ' If this figure is the base-line member itself, its new position
                                ' becomes the base point, so other figures snap to where it was
                                ' dropped.
                                If CIntSafty(TmpPara(6)) = BaseLine.BuzaiID Then
                                    BaseLine.Base_X = wkZukei.lngValue1
                                    BaseLine.Base_Y = wkZukei.lngValue2
                                Else
                                    ' Each axis snaps to the base point on its own when the scaled
                                    ' distance is below 10. With Base_X 500 and value1 505, a
                                    ' Ratio of 1.5 gives 7.5, which snaps to 500; a Ratio of 3
                                    ' gives 15, which leaves it at 505.
                                    If Math.Abs(wkZukei.lngValue1 - BaseLine.Base_X) * L_W.Ratio < 10 Then wkZukei.lngValue1 = BaseLine.Base_X
                                    If Math.Abs(wkZukei.lngValue2 - BaseLine.Base_Y) * L_W.Ratio < 10 Then wkZukei.lngValue2 = BaseLine.Base_Y
                                End If
                            End If
                        End If
                End Select

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                ' Handles are rebuilt after any snapping, so they sit on the final position.
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '//////////////////////////////////////////////////////////////////////////////
            Case 59, 60, 61, 62
                '駐輪場　群　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' Resizing a group figure: a release outside the bitmap cancels the resize
                    ' with no change and no undo record.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Only the origin and the width (value5) are read; these modes never change the
                ' height.
                lngX2 = wkZukei.lngValue1
                lngY2 = wkZukei.lngValue2
                lngWidth2 = wkZukei.lngValue5

                ' Offset from the press point.
                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                Select Case mintCurrentMode
                    Case 30
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue2 = lngY2 + lngSY
                    ' Moves the left edge and also shifts the figure vertically by lngSY. The
                    ' clamp keeps the right edge fixed at a minimum width of 10.
                    Case 59
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue2 = lngY2 + lngSY
                        wkZukei.lngValue5 = lngWidth2 - lngSX

                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                            wkZukei.lngValue5 = 10
                        End If
                    ' Grows or shrinks the width from the right and shifts the figure vertically
                    ' by lngSY.
                    Case 60
                        wkZukei.lngValue2 = lngY2 + lngSY
                        wkZukei.lngValue5 = lngWidth2 + lngSX

                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue5 = 10
                        End If

                    ' Moves only the right edge, with a minimum width of 10.
                    Case 61
                        wkZukei.lngValue5 = lngWidth2 + lngSX
                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue5 = 10
                        End If
                    ' Moves only the left edge; a clamp to width 10 keeps the right edge where it
                    ' was.
                    Case 62
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue5 = lngWidth2 - lngSX
                        If wkZukei.lngValue5 < 10 Then
                            wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                            wkZukei.lngValue5 = 10
                        End If
                End Select

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                ' Handles match the resized width.
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '2010.09.24
                'サイズ変更後の面積を表示する
                frmMain2.txtRoomAreaZumen.Text = frmMain2.CalcRoomArea()


                '//////////////////////////////////////////////////////////////////////////////
            Case 40

                '文字列　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' Moving a text figure: a release outside the bitmap cancels with no change.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                ' Called before the text position changes.
                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Equivalent to adding the drag offset to the current position.
                wkZukei.lngValue1 = wkZukei.lngValue1 - mlngStartX + c2bX(X)
                wkZukei.lngValue2 = wkZukei.lngValue2 - mlngStartY + c2bY(Y)

                ' Same base-line snapping as the single-figure move: the base-line member defines
                ' the base point, and other texts snap to it on each axis within a scaled distance
                ' of 10.
                If BaseLine.SW = 1 Then
                    If BaseLine.ZumenID = L_W.ZumenID Then
                        Dim TmpPara() As String
                        ReDim TmpPara(-1)
                        SplitStringByDelimiter(wkZukei.strStrings, TmpPara, ",")
                        If CIntSafty(TmpPara(6)) = BaseLine.BuzaiID Then
                            BaseLine.Base_X = wkZukei.lngValue1
                            BaseLine.Base_Y = wkZukei.lngValue2
                        Else
                            If Math.Abs(wkZukei.lngValue1 - BaseLine.Base_X) * L_W.Ratio < 10 Then wkZukei.lngValue1 = BaseLine.Base_X
                            If Math.Abs(wkZukei.lngValue2 - BaseLine.Base_Y) * L_W.Ratio < 10 Then wkZukei.lngValue2 = BaseLine.Base_Y
                        End If
                    End If
                End If

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '//////////////////////////////////////////////////////////////////////////////
            Case 9, 12, 13
                '長方形入力後処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then

                    ' A new shape that would end outside the bitmap is not added; the mode returns
                    ' to 0.
                    ChangeMode(0)
                    wkLead.ForceRepaint()

                    Exit Sub
                End If
                UndoFileSet()
                ' A click with no drag adds nothing, so zero-size rectangles are never added.
                If mlngStartX = c2bX((X)) And mlngStartY = c2bY((Y)) Then
                    ChangeMode(0)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If
                ' The shape type comes from the mode: 9 makes type 0, 12 makes type 24 and 13
                ' makes type 19.
                wkZukei = New Zukei
                If mintCurrentMode = 9 Then
                    wkZukei.intType = 0
                ElseIf mintCurrentMode = 12 Then
                    wkZukei.intType = 24
                Else
                    wkZukei.intType = 19
                End If

                ' Dragging right keeps the press point's x as the origin. Otherwise the release
                ' point's x becomes the origin and the width is press minus release. The top is
                ' the smaller y of the two points.
                If c2bX((X)) - mlngStartX > 0 Then
                    wkZukei.lngValue1 = mlngStartX
                    wkZukei.lngValue2 = Math.Min(mlngStartY, c2bY((Y)))
                    wkZukei.lngValue5 = c2bX((X)) - mlngStartX
                    wkZukei.lngValue6 = Math.Abs(c2bY((Y)) - mlngStartY)
                Else
                    ' Press (100,50) and release (60,80) give origin (60,50), width 40 and height
                    ' 30. A release straight above or below the press also lands here, with width
                    ' 0.
                    wkZukei.lngValue1 = c2bX((X))
                    wkZukei.lngValue2 = Math.Min(mlngStartY, c2bY((Y)))
                    wkZukei.lngValue5 = mlngStartX - c2bX((X))
                    wkZukei.lngValue6 = Math.Abs(mlngStartY - c2bY((Y)))
                End If

                ' The new figure is added at the end of mcolZukeis, so it comes last in every
                ' later For Each search.
                mcolZukeis.Add(wkZukei)

                wkZukei = Nothing

                ' Mode 0 is restored after every outcome of this branch.
                ChangeMode(0)

                wkLead.ForceRepaint()

            Case 7
                '円入力後処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' This mode only cancels a release outside the bitmap; a release inside
                    ' changes nothing here.
                    ChangeMode(0)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If
            Case 41, 42, 43, 44, 45, 46
                '大梁　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' Editing a beam: a release outside the bitmap cancels with no change.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' The sign records which way the beam runs from its first point to its second. It
                ' has to be used before the handle loop reuses intMode as a counter.
                If wkZukei.lngValue3 >= wkZukei.lngValue1 Then
                    intMode = 1
                Else
                    intMode = -1
                End If

                Select Case mintCurrentMode
                    Case 41
                        ' Mode 41 moves both end points by the drag offset, so the beam moves
                        ' without changing length or direction.
                        wkZukei.lngValue1 = wkZukei.lngValue1 - mlngStartX + c2bX(X)
                        wkZukei.lngValue2 = wkZukei.lngValue2 - mlngStartY + c2bY(Y)
                        wkZukei.lngValue3 = wkZukei.lngValue3 - mlngStartX + c2bX(X)
                        wkZukei.lngValue4 = wkZukei.lngValue4 - mlngStartY + c2bY(Y)
                    ' Mode 42 moves only the first point (value1/value2).
                    Case 42
                        wkZukei.lngValue1 = wkZukei.lngValue1 - mlngStartX + c2bX(X)
                        wkZukei.lngValue2 = wkZukei.lngValue2 - mlngStartY + c2bY(Y)
                    ' Mode 43 moves only the second point (value3/value4).
                    Case 43
                        wkZukei.lngValue3 = wkZukei.lngValue3 - mlngStartX + c2bX(X)
                        wkZukei.lngValue4 = wkZukei.lngValue4 - mlngStartY + c2bY(Y)
                    Case 44
                        ' A horizontal drag changes value5 along the beam's run. With value1 200
                        ' and value3 100 the sign is -1, so a drag of +30 lowers value5 by 30. The
                        ' minimum is 10.
                        wkZukei.lngValue5 = wkZukei.lngValue5 + intMode * (c2bX(X) - mlngStartX)
                        If wkZukei.lngValue5 < 10 Then wkZukei.lngValue5 = 10
                    Case 45
                        ' Changes value5 the same way and adds the vertical offset to value6; both
                        ' have a minimum of 10.
                        wkZukei.lngValue5 = wkZukei.lngValue5 + intMode * (c2bX(X) - mlngStartX)
                        wkZukei.lngValue6 = wkZukei.lngValue6 - mlngStartY + c2bY(Y)
                        If wkZukei.lngValue5 < 10 Then wkZukei.lngValue5 = 10
                        If wkZukei.lngValue6 < 10 Then wkZukei.lngValue6 = 10
                    ' Mode 46 changes only value6, by the vertical offset, with a minimum of 10.
                    Case 46
                        wkZukei.lngValue6 = wkZukei.lngValue6 - mlngStartY + c2bY(Y)
                        If wkZukei.lngValue6 < 10 Then wkZukei.lngValue6 = 10
                End Select

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                ' Handles match the edited beam.
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '//////////////////////////////////////////////////////////////////////////////
            Case 15, 17, 19, 21
                '大梁　入力後処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' A new beam that would end outside the bitmap is not added; the mode returns
                    ' to 0.
                    ChangeMode(0)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If
                UndoFileSet()
                ' A click with no drag adds no beam.
                If mlngStartX = c2bX((X)) And mlngStartY = c2bY((Y)) Then
                    ChangeMode(0)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If
                ' Every beam added here is type 25, running from the press point to the release
                ' point.
                wkZukei = New Zukei
                wkZukei.intType = 25
                wkZukei.lngValue1 = mlngStartX
                wkZukei.lngValue2 = mlngStartY
                wkZukei.lngValue3 = c2bX((X))
                wkZukei.lngValue4 = c2bY((Y))

                ' When gblnLineSw is set, SetLinePos_Hosei gets the four end values and two zeroed
                ' arguments, and can change them before the figure is added.
                If gblnLineSw = True Then
                    lngX = 0
                    lngY = 0
                    Call SetLinePos_Hosei(wkZukei.lngValue1, wkZukei.lngValue2, wkZukei.lngValue3, wkZukei.lngValue4, lngX, lngY)
                    gblnLineSw = False
                End If

                ' The flag is cleared on every path, so it only ever affects the next beam.
                gblnLineSw = False

                '大梁種別
                Select Case mintCurrentMode
                    Case 15
                        wkZukei.lngValue7 = 1
                    Case 17
                        wkZukei.lngValue7 = 5
                    Case 19
                        wkZukei.lngValue7 = 7
                    Case 21
                        wkZukei.lngValue7 = 3
                End Select

                ' Added last, after value7 is set.
                mcolZukeis.Add(wkZukei)

                wkZukei = Nothing

                ChangeMode(0)

                wkLead.ForceRepaint()

            Case 47, 48, 49
                '大梁　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' Editing a beam's end points: a release outside the bitmap cancels with no
                    ' change.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If
                UndoFileSet()
                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next
                Select Case mintCurrentMode
                    ' Mode 47 moves both end points, mode 48 the first point and mode 49 the
                    ' second point, each by the drag offset.
                    Case 47
                        wkZukei.lngValue1 = wkZukei.lngValue1 - mlngStartX + c2bX(X)
                        wkZukei.lngValue2 = wkZukei.lngValue2 - mlngStartY + c2bY(Y)
                        wkZukei.lngValue3 = wkZukei.lngValue3 - mlngStartX + c2bX(X)
                        wkZukei.lngValue4 = wkZukei.lngValue4 - mlngStartY + c2bY(Y)
                    Case 48
                        wkZukei.lngValue1 = wkZukei.lngValue1 - mlngStartX + c2bX(X)
                        wkZukei.lngValue2 = wkZukei.lngValue2 - mlngStartY + c2bY(Y)
                    Case 49
                        wkZukei.lngValue3 = wkZukei.lngValue3 - mlngStartX + c2bX(X)
                        wkZukei.lngValue4 = wkZukei.lngValue4 - mlngStartY + c2bY(Y)
                End Select

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()


                '//////////////////////////////////////////////////////////////////////////////
            Case 50, 51, 52, 53, 54
                '円　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' Resizing a circle: a release outside the bitmap cancels with no change.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If
                UndoFileSet()
                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next
                ' Origin and size before the drag; modes 51 to 54 divide by the old width and
                ' height.
                lngX2 = wkZukei.lngValue1
                lngY2 = wkZukei.lngValue2
                lngWidth2 = wkZukei.lngValue5
                lngHeight2 = wkZukei.lngValue6

                ' Offset from the press point.
                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY


                Select Case mintCurrentMode
                    ' Mode 50 moves the figure without resizing it.
                    Case 50
                        wkZukei.lngValue1 = lngX2 + lngSX
                        wkZukei.lngValue2 = lngY2 + lngSY

                    ' Moves the left and top edges while keeping the width-to-height ratio. The
                    ' smaller of the two scale factors wins, and the bottom-right corner stays
                    ' fixed.
                    Case 51
                        If ((lngWidth2 - lngSX) / lngWidth2) < ((lngHeight2 - lngSY) / lngHeight2) Then
                            wkZukei.lngValue1 = lngX2 + lngSX
                            ' Example: x 100, y 100, width 200, height 100, drag (50,10). Width
                            ' scale 0.75 beats height scale 0.9, so the width becomes 150, the
                            ' height 150*100/200 = 75 and y = 100+100-75 = 125. The bottom stays
                            ' at 200 and the right at 300.
                            wkZukei.lngValue2 = CInt((lngY2 + lngHeight2 - (lngWidth2 - lngSX) * lngHeight2 / lngWidth2))
                            wkZukei.lngValue5 = lngWidth2 - lngSX
                            wkZukei.lngValue6 = CInt((lngWidth2 - lngSX) * lngHeight2 / lngWidth2)
                            ' At the minimum, the width is 10 and the height is scaled to keep the
                            ' ratio. The right and bottom edges stay fixed.
                            If wkZukei.lngValue5 < 10 Then
                                wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                                wkZukei.lngValue2 = CInt((lngY2 + lngHeight2 - 10 * lngHeight2 / lngWidth2))
                                wkZukei.lngValue5 = 10
                                wkZukei.lngValue6 = CInt((10 * lngHeight2 / lngWidth2))
                            End If
                        Else
                            ' When the height scale is smaller, the height follows the drag and
                            ' the width is derived from it, still anchored at the bottom-right
                            ' corner.
                            wkZukei.lngValue1 = CInt((lngX2 + lngWidth2 - (lngHeight2 - lngSY) * lngWidth2 / lngHeight2))
                            wkZukei.lngValue2 = lngY2 + lngSY
                            wkZukei.lngValue5 = CInt((lngHeight2 - lngSY) * lngWidth2 / lngHeight2)
                            wkZukei.lngValue6 = lngHeight2 - lngSY
                            If wkZukei.lngValue6 < 10 Then
                                wkZukei.lngValue1 = CInt((lngX2 + lngWidth2 - 10 * lngWidth2 / lngHeight2))
                                wkZukei.lngValue2 = lngY2 + lngHeight2 - 10
                                wkZukei.lngValue5 = CInt((10 * lngWidth2 / lngHeight2))
                                wkZukei.lngValue6 = 10
                            End If
                        End If

                    ' Moves the right and top edges with the ratio kept; the left and bottom edges
                    ' stay fixed.
                    Case 52
                        '↑
                        If ((lngWidth2 + lngSX) / lngWidth2) < ((lngHeight2 - lngSY) / lngHeight2) Then
                            ' The derived height is subtracted from the old bottom, so the bottom
                            ' edge does not move.
                            wkZukei.lngValue2 = CInt((lngY2 + lngHeight2 - (lngWidth2 + lngSX) * lngHeight2 / lngWidth2))
                            wkZukei.lngValue5 = lngWidth2 + lngSX
                            wkZukei.lngValue6 = CInt((lngWidth2 + lngSX) * lngHeight2 / lngWidth2)
                            If wkZukei.lngValue5 < 10 Then
                                wkZukei.lngValue2 = CInt((lngY2 + lngHeight2 - 10 * lngHeight2 / lngWidth2))
                                wkZukei.lngValue5 = 10
                                wkZukei.lngValue6 = CInt((10 * lngHeight2 / lngWidth2))
                            End If
                        Else
                            ' When the height scale is smaller, the top follows the drag and the
                            ' width comes from the ratio.
                            wkZukei.lngValue2 = lngY2 + lngSY
                            wkZukei.lngValue5 = CInt((lngHeight2 - lngSY) * lngWidth2 / lngHeight2)
                            wkZukei.lngValue6 = lngHeight2 - lngSY
                            If wkZukei.lngValue6 < 10 Then
                                wkZukei.lngValue2 = lngY2 + lngHeight2 - 10
                                wkZukei.lngValue5 = CInt((10 * lngWidth2 / lngHeight2))
                                wkZukei.lngValue6 = 10
                            End If
                        End If

                    ' Moves the right and bottom edges; the origin never moves. Comparing
                    ' lngSX/width with lngSY/height picks the same scale as comparing the full
                    ' ratios.
                    Case 53
                        '←
                        If (lngSX / lngWidth2) < (lngSY / lngHeight2) Then
                            ' Width-led case: the height is derived with CInt, which rounds halves
                            ' to the nearest even integer.
                            wkZukei.lngValue5 = lngWidth2 + lngSX
                            wkZukei.lngValue6 = CInt((lngWidth2 + lngSX) * lngHeight2 / lngWidth2)
                            If wkZukei.lngValue5 < 10 Then
                                wkZukei.lngValue5 = 10
                                wkZukei.lngValue6 = CInt((10 * lngHeight2 / lngWidth2))
                            End If
                        Else
                            ' Height-led case: the width is derived from the new height.
                            wkZukei.lngValue5 = CInt((lngHeight2 + lngSY) * lngWidth2 / lngHeight2)
                            wkZukei.lngValue6 = lngHeight2 + lngSY
                            If wkZukei.lngValue6 < 10 Then
                                wkZukei.lngValue5 = CInt((10 * lngWidth2 / lngHeight2))
                                wkZukei.lngValue6 = 10
                            End If
                        End If

                    ' Moves the left and bottom edges with the ratio kept; the top-right corner
                    ' stays fixed.
                    Case 54
                        '↓
                        If ((lngWidth2 - lngSX) / lngWidth2) < (((lngHeight2 + lngSY) / lngHeight2)) Then
                            ' Width-led case: the new left edge is old left plus lngSX, so the
                            ' right edge does not move.
                            wkZukei.lngValue1 = lngX2 + lngSX
                            wkZukei.lngValue5 = lngWidth2 - lngSX
                            wkZukei.lngValue6 = CInt((lngWidth2 - lngSX) * lngHeight2 / lngWidth2)
                            If wkZukei.lngValue5 < 10 Then
                                wkZukei.lngValue1 = lngX2 + lngWidth2 - 10
                                wkZukei.lngValue5 = 10
                                wkZukei.lngValue6 = CInt((10 * lngHeight2 / lngWidth2))
                            End If
                        Else
                            ' Height-led case: the left edge is set so the right edge stays at old
                            ' left plus old width.
                            wkZukei.lngValue1 = CInt((lngX2 + lngWidth2 - (lngHeight2 + lngSY) * lngWidth2 / lngHeight2))
                            wkZukei.lngValue5 = CInt((lngHeight2 + lngSY) * lngWidth2 / lngHeight2)
                            wkZukei.lngValue6 = lngHeight2 + lngSY
                            If wkZukei.lngValue6 < 10 Then
                                wkZukei.lngValue1 = CInt((lngX2 + lngWidth2 - 10 * lngWidth2 / lngHeight2))
                                wkZukei.lngValue5 = CInt((10 * lngWidth2 / lngHeight2))
                                wkZukei.lngValue6 = 10
                            End If
                        End If

                End Select


                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                ' gintStartSw is 1 only during this repaint, and only for a type 4 figure; it is
                ' reset to 0 right after.
                If wkZukei.intType = 4 Then
                    gintStartSw = 1
                End If

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()
                gintStartSw = 0

                '↑2006.11.30
                '//////////////////////////////////////////////////////////////////////////////
            Case 55
                ' Moving a figure's origin: a release outside the bitmap cancels with no change.
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Origin before the drag.
                lngX2 = wkZukei.lngValue1
                lngY2 = wkZukei.lngValue2

                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                ' Only the origin moves; every other value stays.
                wkZukei.lngValue1 = lngX2 + lngSX
                wkZukei.lngValue2 = lngY2 + lngSY

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '↓2006.12.18
            Case 56
                '末端1　サイズ変更前処理
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ' A release outside the bitmap cancels the edit with no change.
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next
                ' This mode moves the point held in value5/value6, not the origin.
                lngX2 = wkZukei.lngValue5
                lngY2 = wkZukei.lngValue6

                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                ' Offset added to the value5/value6 point.
                wkZukei.lngValue5 = lngX2 + lngSX
                wkZukei.lngValue6 = lngY2 + lngSY

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()
                '↑

                'UPD↓Ver.3.5より
                '----------2007.1.15 管路サイズ変更時の後処理前処理 上層ダンパーの流れ方向対応
            Case 57, 58
                ' Editing a segment end: a release outside the bitmap cancels with no change.
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Mode 57 drags the segment's start (value1/value2), and the previous type 43
                ' segment with the same strStrings and value8 one lower must follow. Mode 58 drags
                ' the end (value3/value4) together with the next segment's start.
                If mintCurrentMode = 57 Then
                    lngX2 = wkZukei.lngValue1
                    lngY2 = wkZukei.lngValue2

                    wkZukei2 = Nothing
                    ' Looks for the segment just before this one in the same chain.
                    For Each wkZukei2 In mcolZukeis
                        If wkZukei2.intType = 43 And wkZukei2.strStrings = wkZukei.strStrings And wkZukei2.lngValue8 = wkZukei.lngValue8 - 1 Then Exit For
                    Next
                    ' The segment with value8 1 has no predecessor, so it is paired with itself
                    ' and the equal-value8 test below skips the neighbour update.
                    If wkZukei.lngValue8 = 1 Then
                        wkZukei2 = Nothing
                        wkZukei2 = wkZukei
                    End If
                Else
                    lngX2 = wkZukei.lngValue3
                    lngY2 = wkZukei.lngValue4

                    wkZukei2 = Nothing
                    ' Looks for the segment just after this one in the same chain.
                    For Each wkZukei2 In mcolZukeis
                        If wkZukei2.intType = 43 And wkZukei2.strStrings = wkZukei.strStrings And wkZukei2.lngValue8 = wkZukei.lngValue8 + 1 Then Exit For
                    Next
                End If

                If wkZukei2.lngValue8 = wkZukei.lngValue8 Then

                End If

                ' When the figure found belongs to another chain, wkZukei2 falls back to the
                ' segment itself, which the equal-value8 test then skips.
                If wkZukei2.strStrings <> wkZukei.strStrings Then
                    wkZukei2 = Nothing
                    wkZukei2 = wkZukei
                End If

                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                ' Example: segments 1, 2 and 3 in one chain. Dragging the start of segment 2 by
                ' (+5,-3) moves segment 1's end by (+5,-3) too, so the joint stays closed.
                If mintCurrentMode = 57 Then
                    wkZukei.lngValue1 = lngX2 + lngSX
                    wkZukei.lngValue2 = lngY2 + lngSY

                    If wkZukei2 Is Nothing Then
                    ElseIf wkZukei2.strStrings <> wkZukei.strStrings Then
                    ElseIf wkZukei2.lngValue8 = wkZukei.lngValue8 Then
                    Else
                        ' The predecessor's end point gets the same offset as the dragged start
                        ' point.
                        wkZukei2.lngValue3 = wkZukei2.lngValue3 + lngSX
                        wkZukei2.lngValue4 = wkZukei2.lngValue4 + lngSY
                    End If
                Else
                    ' The end point moves by the offset.
                    wkZukei.lngValue3 = lngX2 + lngSX
                    wkZukei.lngValue4 = lngY2 + lngSY

                    If wkZukei2 Is Nothing Then
                    ElseIf wkZukei2.strStrings <> wkZukei.strStrings Then
                    ElseIf wkZukei2.lngValue8 = wkZukei.lngValue8 Then
                    Else
                        ' The successor's start point follows, so the joint stays closed.
                        wkZukei2.lngValue1 = wkZukei2.lngValue1 + lngSX
                        wkZukei2.lngValue2 = wkZukei2.lngValue2 + lngSY
                    End If
                End If

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                ' Handles are rebuilt for the dragged segment only.
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '----------2007.1.30 ダクト（SUS,Gl等）ZOOM MODE = 72,73時  後処理前処理
            Case 72, 73
                ' Editing a type 53 segment end: a release outside the bitmap cancels with no
                ' change.
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Same chaining as modes 57/58, except that neighbours are matched only by type 53
                ' and value8, not by strStrings.
                If mintCurrentMode = 72 Then
                    lngX2 = wkZukei.lngValue1
                    lngY2 = wkZukei.lngValue2

                    wkZukei2 = Nothing
                    For Each wkZukei2 In mcolZukeis
                        If wkZukei2.intType = 53 And wkZukei2.lngValue8 = wkZukei.lngValue8 - 1 Then Exit For
                    Next
                    ' When no predecessor matched, the segment is paired with itself, so the
                    ' equal-value8 test below leaves everything else alone.
                    If Not (wkZukei2.intType = 53 And wkZukei2.lngValue8 = wkZukei.lngValue8 - 1) Then
                        wkZukei2 = wkZukei
                    End If
                Else
                    lngX2 = wkZukei.lngValue3
                    lngY2 = wkZukei.lngValue4

                    ' Looks for the successor with value8 one higher.
                    wkZukei2 = Nothing
                    For Each wkZukei2 In mcolZukeis
                        If wkZukei2.intType = 53 And wkZukei2.lngValue8 = wkZukei.lngValue8 + 1 Then Exit For
                    Next
                End If

                If wkZukei2.lngValue8 = wkZukei.lngValue8 Then

                End If

                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                ' Mode 72 moves the start point and the predecessor's end point by the same
                ' offset.
                If mintCurrentMode = 72 Then
                    wkZukei.lngValue1 = lngX2 + lngSX
                    wkZukei.lngValue2 = lngY2 + lngSY

                    If wkZukei2 Is Nothing Then
                    ElseIf wkZukei2.lngValue8 = wkZukei.lngValue8 Then
                    Else
                        wkZukei2.lngValue3 = wkZukei2.lngValue3 + lngSX
                        wkZukei2.lngValue4 = wkZukei2.lngValue4 + lngSY
                    End If
                Else
                    ' Mode 73 moves the end point and the successor's start point by the same
                    ' offset.
                    wkZukei.lngValue3 = lngX2 + lngSX
                    wkZukei.lngValue4 = lngY2 + lngSY

                    If wkZukei2 Is Nothing Then
                    ElseIf wkZukei2.lngValue8 = wkZukei.lngValue8 Then
                    Else
                        wkZukei2.lngValue1 = wkZukei2.lngValue1 + lngSX
                        wkZukei2.lngValue2 = wkZukei2.lngValue2 + lngSY

                    End If
                End If

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                '----------2007.1.30 ダクト（SUS,Gl等）ZOOM MODE = 67,68時  後処理前処理

            Case 67, 68
                ' Editing a type 46 segment end: a release outside the bitmap cancels with no
                ' change.
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Neighbours must be type 46, share strStrings and have value8 one lower (mode 67)
                ' or one higher (mode 68).
                If mintCurrentMode = 67 Then
                    lngX2 = wkZukei.lngValue1
                    lngY2 = wkZukei.lngValue2

                    For Each wkZukei2 In mcolZukeis
                        If wkZukei2.intType = 46 And wkZukei2.strStrings = wkZukei.strStrings And wkZukei2.lngValue8 = wkZukei.lngValue8 - 1 Then Exit For
                    Next
                    ' No matching predecessor leaves wkZukei2 as Nothing, so only the dragged
                    ' segment moves.
                    If Not (wkZukei2.intType = 46 And wkZukei2.strStrings = wkZukei.strStrings And wkZukei2.lngValue8 = wkZukei.lngValue8 - 1) Then
                        wkZukei2 = Nothing
                    End If
                Else
                    lngX2 = wkZukei.lngValue3
                    lngY2 = wkZukei.lngValue4

                    For Each wkZukei2 In mcolZukeis
                        If wkZukei2.intType = 46 And wkZukei2.strStrings = wkZukei.strStrings And wkZukei2.lngValue8 = wkZukei.lngValue8 + 1 Then Exit For
                    Next
                    ' No matching successor leaves wkZukei2 as Nothing as well.
                    If Not (wkZukei2.intType = 46 And wkZukei2.strStrings = wkZukei.strStrings And wkZukei2.lngValue8 = wkZukei.lngValue8 + 1) Then
                        wkZukei2 = Nothing
                    End If
                End If

                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                If mintCurrentMode = 67 Then
                    wkZukei.lngValue1 = lngX2 + lngSX
                    wkZukei.lngValue2 = lngY2 + lngSY

                    ' The predecessor's end point follows the moved start point.
                    If wkZukei2 Is Nothing Then
                    Else
                        wkZukei2.lngValue3 = wkZukei2.lngValue3 + lngSX
                        wkZukei2.lngValue4 = wkZukei2.lngValue4 + lngSY
                    End If
                Else
                    wkZukei.lngValue3 = lngX2 + lngSX
                    wkZukei.lngValue4 = lngY2 + lngSY

                    ' The successor's start point follows the moved end point.
                    If wkZukei2 Is Nothing Then
                    Else
                        wkZukei2.lngValue1 = wkZukei2.lngValue1 + lngSX
                        wkZukei2.lngValue2 = wkZukei2.lngValue2 + lngSY

                    End If
                End If

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                ' Handles are rebuilt for the dragged segment.
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                wkLead.ForceRepaint()

                'UPD↑



                '----------2008.05.27 管路サイズ変更時の後処理前処理 上層ダンパーの流れ方向対応
            Case 71 'Ver3.5.b
                ' A release outside the bitmap cancels the edit with no change.
                If c2bX((X)) < 0 Or c2bY((Y)) < 0 Or c2bX((X)) > wkLead.BitmapWidth Or c2bY((Y)) > wkLead.BitmapHeight Then
                    ChangeMode(2)
                    wkLead.ForceRepaint()
                    Exit Sub
                End If

                UndoFileSet()

                ' Takes the first selected figure in collection order.
                For Each wkZukei In mcolZukeis
                    If wkZukei.blnSelect = True Then Exit For
                Next

                ' Like mode 56, this edits the point in value5/value6 and leaves the origin alone.
                lngX2 = wkZukei.lngValue5
                lngY2 = wkZukei.lngValue6

                lngSX = c2bX(X) - mlngStartX
                lngSY = c2bY(Y) - mlngStartY

                ' The offset is added to that point; no minimum applies.
                wkZukei.lngValue5 = lngX2 + lngSX
                wkZukei.lngValue6 = lngY2 + lngSY

                '領域ハンドルの再設定
                With mcolSizeHandles
                    For intMode = 1 To mcolSizeHandles.Count
                        .Remove(1)
                    Next
                End With
                wkZukei.GetSizeHandles(mcolSizeHandles)

                wkZukei = Nothing
                ChangeMode(2)

                ' Repaints after ChangeMode(2), so the view shows the moved point and its new
                ' handles.
                wkLead.ForceRepaint()

        End Select
    End Sub

End Module
