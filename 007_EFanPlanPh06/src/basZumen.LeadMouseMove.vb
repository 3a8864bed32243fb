' Handles mouse movement over the drawing control on the selected tab, branching on
' mintCurrentMode. Mode 2 only stores the display ratio and offsets and changes the cursor near a
' size handle. The other handled modes draw a rubber-band preview with a yellow one-pixel pen in
' XOR mode, usually built from the selected item in mcolZukeis. Each preview case runs two passes:
' pass 0 rebuilds the outline at the previous mouse position held in mlngBeforeX/mlngBeforeY and
' draws it again, which erases it under XOR. Pass 1 draws the outline at the current position,
' offset from the drag start mlngStartX/mlngStartY. The before-position is then updated for the
' next event, and the pen, raster mode and device context are restored and released.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math


Partial Module basZumen
    ''' <summary>
    ''' Only X and Y are read; Button and Shift are not used. X and Y are compared directly with
    ''' m2tX/m2tY results in mode 2 and passed through c2bX/c2bY in the other modes. Nothing is
    ''' returned: the effects are the drawing on the control, its MousePointer, and the module
    ''' variables mlngBeforeX, mlngBeforeY, the L_W fields and gblnLineSw. A mode value not listed
    ''' in the Select does nothing.
    ''' </summary>
    Public Sub LEAD_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
        Dim hdc As Integer
        Dim obj As SizeHandle
        Dim Cnt As Short
        Dim Index As Short
        Dim wk_Lead As AxTalsaZa.AxLEAD
        Dim Tana_YO As Integer
        Dim hPen, Save_hPen As Integer
        Dim X4_1, Y4_1 As Integer
        Dim X2_1, Y2_1 As Integer
        Dim OldROP2 As Long
        ' clsSX4 holds the temporary preview shape for one pass and clsSY2 the preview of a
        ' neighbouring item. cZukei and cZukei2 point at items inside mcolZukeis and are only
        ' read, except in mode 40, where cZukei.Scale_S is written back.
        Dim clsSX4 As Zukei = Nothing
        Dim clsSY2 As Zukei = Nothing
        Dim cZukei As Zukei = Nothing
        Dim cZukei2 As Zukei = Nothing
        Dim Flg As Short
        Dim wk_W, wk_H As Long
        Dim Switch_X, Switch_Y As Short
        Dim Flg2 As Short
        Dim wk_No As Short

        ' The control is picked by the selected tab index, so each tab has its own leadMain
        ' element, and every case below reads and draws on that one control.
        Index = frmMain.TabControl.SelectedIndex
        wk_Lead = frmMain.leadMain(Index)

        Select Case mintCurrentMode    'オペレーションをしているモードで分岐
            Case 2
                '----描く図面なし--------------------------------------------------
                If wk_Lead.SrcWidth = 0 Then Exit Sub
                'SrcWidth=100% の時の表示率をモジュール変数へ取得
                L_W.Ratio = wk_Lead.DstWidth / wk_Lead.SrcWidth
                ' OffsetX and OffsetY convert the destination origin back into source units by
                ' dividing by the same ratio. Example: SrcWidth 1000, DstWidth 500 and DstLeft -20
                ' give Ratio 0.5 and OffsetX = 20 * 1000 / 500 = 40. The SrcWidth = 0 exit above
                ' keeps the first two expressions from dividing by zero.
                L_W.OffsetX = -wk_Lead.DstLeft * wk_Lead.SrcWidth / wk_Lead.DstWidth
                L_W.OffsetY = -wk_Lead.DstTop * wk_Lead.SrcWidth / wk_Lead.DstWidth

                '--オペレーション毎のポインタ設定
                wk_Lead.MousePointer = 0

                ' The pointer is reset to the default first, so moving off a handle restores the
                ' normal cursor. The loop then takes the first handle in mcolSizeHandles whose
                ' mapped position is within a Euclidean distance of 3 from the mouse. Example: a
                ' handle mapped to (100, 50) with the mouse at (102, 52) gives sqrt(8) ≈ 2.83, so
                ' its pointer is used; at (103, 52) sqrt(13) ≈ 3.61 and it is not.
                For Each obj In mcolSizeHandles
                    If Sqrt((m2tX(obj.lngX) - X) ^ 2 + (m2tY(obj.lngY) - Y) ^ 2) <= 3 Then
                        wk_Lead.MousePointer = obj.intMousePointer
                        Exit For
                    End If
                Next

                '--------------------------------------------------------------------
            Case 30, 32, 33, 34, 35, 36, 37, 38, 39

                ' This first scan decides whether to draw at all. With mcintRangeMode = 1 it looks
                ' for a selected item in group 8888 and sets Flg. Any other range mode stops at
                ' the first selected item and keeps Flg at 0. The exit happens before GetClientDC,
                ' so there is no device context or pen to release on that path.
                Flg = 0
                '文字移動　---------------------------------------------------------
                '選択されたオブジェクトを調べる
                For Each cZukei In mcolZukeis
                    If cZukei.blnSelect = True Then
                        If mcintRangeMode = 1 Then
                            If cZukei.lngGroopNo = 8888 Then
                                Flg = 1     'マウスポインタ　設定済み要求あり
                                Exit For
                            End If
                        Else
                            Exit For
                        End If
                    End If
                Next
                If Flg = 1 Then
                    '複数選択の時は既に設定済みのため抜ける
                    clsSX4 = Nothing
                    Exit Sub
                End If
                '-------------------------------------------------------------

                hdc = wk_Lead.GetClientDC               'リードDCを取得
                ' The pen is drawn with SetROP2 mode 7, the Win32 XOR pen mode. Drawing the same
                ' outline twice restores the original pixels, which is how the passes below erase
                ' the previous preview without repainting the image. The old pen and old mode are
                ' kept so they can be put back before the DC is released.
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0
                ' Two passes: Cnt = 0 redraws the outline at the previous mouse position to erase
                ' it, and Cnt = 1 draws it at the current position. The order matters: swapping
                ' them would erase the new outline and leave the old one on screen.
                While Cnt < 2
                    ' This scan picks the shape to preview and is repeated on each pass. In range
                    ' mode 1 it passes over selected type-0 items in group 8888 and stops at a
                    ' selected type-44 item outside that group. In any other range mode it stops
                    ' at the first selected item.
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            If mcintRangeMode = 1 Then
                                If cZukei.intType = 0 And cZukei.lngGroopNo = 8888 Then
                                Else
                                    If cZukei.intType = 44 Then
                                        If cZukei.lngGroopNo <> 8888 Then
                                            Exit For
                                        End If
                                    End If
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next
                    ' A new Zukei of type 0 is built from the source each pass, so the preview
                    ' never changes the stored item. The resize branches treat lngValue1/lngValue2
                    ' as the start corner and lngValue5/lngValue6 as width and height, flooring
                    ' the sizes at 10.
                    clsSX4 = New Zukei
                    clsSX4.intType = 0
                    clsSX4.lngValue1 = cZukei.lngValue1     '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2     '始点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5     '終点Ｘ
                    clsSX4.lngValue6 = cZukei.lngValue6     '終点Ｙ
                    clsSX4.sngValue9 = cZukei.sngValue9
                    ' X2_1/Y2_1 is the total drag offset from mlngStartX/mlngStartY, not a
                    ' per-event delta. Pass 0 uses the position stored by the previous event; pass
                    ' 1 uses the current mouse position converted with c2bX/c2bY.
                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If
                    ' The mode minus 30 picks which edges follow the drag. Moving adds the offset
                    ' to the start only. Left and top handles move the start and shrink the size
                    ' by the same amount, so the opposite edge stays put. Right and bottom handles
                    ' only change the size, leaving the start fixed.
                    Select Case mintCurrentMode - 30
                        Case 0      '文字移動
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                        Case 2      '同大サイズ変更
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 - X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 - Y2_1
                            ' When the width would fall below 10, it is fixed at 10 and the start
                            ' is recomputed from the original item, so the right edge stays where
                            ' it was. Example: start X 100, width 50 and offset +45 give start 145
                            ' and width 5; the clamp sets start 100 + 50 - 10 = 140 and width 10,
                            ' keeping the right edge at 150.
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - 10
                                clsSX4.lngValue5 = 10
                            End If
                            ' The same rule applies vertically: the height is held at 10 and the
                            ' start Y is placed so the original bottom edge (start Y plus height)
                            ' is unchanged.
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - 10
                                clsSX4.lngValue6 = 10
                            End If

                        Case 3      '上下拡大サイズ変更
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 - Y2_1
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - 10
                                clsSX4.lngValue6 = 10
                            End If
                        ' Top-right handle: the top edge follows the Y offset with the bottom
                        ' fixed, and the width grows with the X offset from a fixed left edge. The
                        ' width clamp therefore only sets the width and leaves the start X alone.
                        Case 4      '右上拡大サイズ変更
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 + X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 - Y2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - 10
                                clsSX4.lngValue6 = 10
                            End If

                        Case 5      '右拡大サイズ変更
                            clsSX4.lngValue5 = clsSX4.lngValue5 + X2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                        ' Bottom-right handle: only the sizes change, so the start point is fixed
                        ' and both clamps simply floor the size at 10. The bottom-left case below
                        ' mixes the two rules: the width clamp keeps the right edge, while the
                        ' height clamp only floors the height.
                        Case 6      '右下拡大サイズ変更
                            clsSX4.lngValue5 = clsSX4.lngValue5 + X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If
                        Case 7      '下拡大サイズ変更
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If
                        Case 8      '左下拡大サイズ変更
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 - X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - 10
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If
                        Case 9      '左拡大サイズ変更
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 - X2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - 10
                                clsSX4.lngValue5 = 10
                            End If
                    End Select

                    ' The draw is skipped while either stored before-coordinate equals -99999, so
                    ' pass 0 erases nothing in that state. Because the coordinates are overwritten
                    ' just after, pass 1 tests the current position instead.
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    ' Writing mlngBeforeX/Y inside the loop means the value stored after pass 1 is
                    ' the current position, which the next event's pass 0 uses to erase this
                    ' outline.
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                ' The saved pen is selected back before DeleteObject, because a GDI pen should not
                ' be deleted while it is still selected into a DC. The raster mode is restored and
                ' the client DC is handed back last, undoing the setup in reverse order. The later
                ' cases repeat this same sequence.
                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()
            Case 31
                ' Mode 31 previews moving a single item as a type-27 shape. The GoTo leaves the
                ' For Each at the first selected item, so cZukei is that item when the copy is
                ' built.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0
                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_œ1
                        End If
                    Next

To_œ1:
                    ' The copy takes the position, sizes, lngValue7 and the Kigou and Scale_S
                    ' fields from the selected item. A Scale_S of 0 becomes 1 on the copy only;
                    ' the stored item keeps 0 here, unlike mode 40, which writes 1 back into the
                    ' item.
                    clsSX4 = New Zukei
                    clsSX4.intType = 27
                    clsSX4.lngValue1 = cZukei.lngValue1     '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2     '始点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5     '四角の幅
                    clsSX4.lngValue6 = cZukei.lngValue6     '四角の高さ
                    clsSX4.lngValue7 = cZukei.lngValue7     '中心から左上までの距離
                    clsSX4.KigouMove = cZukei.KigouMove     '拡大縮少の符号
                    clsSX4.KigouX = cZukei.KigouX           'Ｘの符号
                    clsSX4.KigouY = cZukei.KigouY           'Ｙの符号
                    clsSX4.Scale_S = cZukei.Scale_S         '拡大縮小比
                    If clsSX4.Scale_S = 0 Then
                        clsSX4.Scale_S = 1
                    End If
                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    ' Only mode 31 reaches this branch, so the Select always moves the start point
                    ' by the drag offset.
                    Select Case mintCurrentMode
                        Case 31      '文字移動
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                    End Select

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        ' The text and sngValue9 are copied only when a draw will happen. Both
                        ' passes draw the same text from the same item, so the erasing XOR draw
                        ' matches the earlier one pixel for pixel.
                        clsSX4.strStrings = cZukei.strStrings
                        clsSX4.sngValue9 = cZukei.sngValue9
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 59, 60, 61, 62
                ' Modes 59 to 62 resize a square from one of its corners. The selected item is
                ' read as a centre (lngValue1/lngValue2) with side lngValue5, and the box starts
                ' at the centre minus half the side. Example: centre X 100 and side 25 give 100 -
                ' 12.5 = 87.5, which CInt rounds to 88 (half to even); width and height are 25.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0
                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_œ2
                        End If
                    Next

To_œ2:
                    clsSX4 = New Zukei
                    clsSX4.intType = 0
                    clsSX4.lngValue1 = CInt(cZukei.lngValue1 - cZukei.lngValue5 / 2)     '四角の始点Ｘ
                    clsSX4.lngValue2 = CInt(cZukei.lngValue2 - cZukei.lngValue5 / 2)     '四角の始点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5     '四角の幅
                    clsSX4.lngValue6 = cZukei.lngValue5     '四角の高さ

                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    Select Case mintCurrentMode
                        ' Left and top corner modes move the start and shrink the side, keeping
                        ' the opposite edge. Right and bottom modes only grow the size. Width and
                        ' height change independently, so the preview need not stay square.
                        Case 59          '上下左右拡大、縮小（左上ドラッグ）
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 - X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 - Y2_1
                            ' The clamp rebuilds the left edge from the item's own box: box start
                            ' + side - 10 keeps the right edge fixed. Example: centre 100 and side
                            ' 25 give box start 88 and right edge 113; a drag that leaves width 4
                            ' becomes start 88 + 25 - 10 = 103 and width 10.
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue1 = CInt(cZukei.lngValue1 - cZukei.lngValue5 / 2) + cZukei.lngValue5 - 10
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue2 = CInt(cZukei.lngValue2 - cZukei.lngValue5 / 2) + cZukei.lngValue5 - 10
                                clsSX4.lngValue6 = 10
                            End If

                        Case 60          '上下左右拡大、縮小（右上ドラッグ）
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 + X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 - Y2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue2 = CInt(cZukei.lngValue2 - cZukei.lngValue5 / 2) + cZukei.lngValue5 - 10
                                clsSX4.lngValue6 = 10
                            End If

                        Case 61            '上下左右拡大、縮小（右下ドラッグ）
                            clsSX4.lngValue5 = clsSX4.lngValue5 + X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If

                        Case 62           '上下左右拡大、縮小（左下ドラッグ）

                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue5 = clsSX4.lngValue5 - X2_1
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue1 = CInt(cZukei.lngValue1 - cZukei.lngValue5 / 2) + cZukei.lngValue5 - 10
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If
                    End Select
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While


                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除
                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

                '----記号数字の拡大--------------------------------------------------
            Case 40
                ' Mode 40 previews moving a selected symbol as a type-0 box whose layout depends
                ' on the item's intType. Unlike the other cases, mlngBeforeX/Y are written only
                ' after both passes. The drag is applied as position minus mlngStartX, not through
                ' X2_1.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0
                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_œ3
                        End If
                    Next
                    '登録処理
To_œ3:

                    ' A Scale_S of 0 is written back as 1 into the stored item itself, not just
                    ' the copy. It happens before the box is computed, so the Scale_S > 1 tests
                    ' below see at least 1.
                    If cZukei.Scale_S = 0 Then
                        cZukei.Scale_S = 1
                    End If
                    clsSX4 = New Zukei


                    clsSX4.intType = 0

                    ' For these types lngValue5 acts as a radius. r * sin(π/4) (0.785398 ≈ π/4,
                    ' sine ≈ 0.7071) is half the side of the square inscribed in that circle.
                    ' Example: r 100 gives start = centre - 70.71, which CInt rounds to centre -
                    ' 71, and side 141.42. With Scale_S > 1 only the start is recomputed from r *
                    ' Scale_S; the side keeps the value set just above.
                    If cZukei.intType = 7 Or cZukei.intType = 8 Or cZukei.intType = 34 Or cZukei.intType = 35 Or cZukei.intType = 36 Or cZukei.intType = 37 Or cZukei.intType = 38 Or cZukei.intType = 39 Or cZukei.intType = 40 Or cZukei.intType = 41 Or cZukei.intType = 49 Or cZukei.intType = 50 Or cZukei.intType = 62 Then
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * Sin(0.785398)))
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * Sin(0.785398)))
                        clsSX4.lngValue5 = cZukei.lngValue5 * Sin(0.785398) * 2
                        clsSX4.lngValue6 = cZukei.lngValue5 * Sin(0.785398) * 2
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S * Sin(0.785398)))
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S * Sin(0.785398)))
                        End If
                    ElseIf cZukei.intType = 55 Or cZukei.intType = 56 Then
                        ' Types 55 and 56 use lngValue5 as width and lngValue7 as height, centred
                        ' on lngValue1/lngValue2. Scale_S > 1 moves the start outward by half of
                        ' each scaled size.
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5    '四角の幅
                        clsSX4.lngValue6 = cZukei.lngValue7    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 * cZukei.Scale_S / 2))     '四角の始点Ｙ

                        End If
                    ElseIf cZukei.intType = 57 Then     '幅 合せボックス
                        ' Types 57, 58 and 60 use the same layout as 55 and 56: a box lngValue5
                        ' wide and lngValue7 high, centred on the stored point.
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5    '四角の幅
                        clsSX4.lngValue6 = cZukei.lngValue7    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 58 Then       '高さ 合せボックス
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5    '四角の幅
                        clsSX4.lngValue6 = cZukei.lngValue7    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 60 Then
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5    '四角の幅
                        clsSX4.lngValue6 = cZukei.lngValue7    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue7 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 32 Or cZukei.intType = 54 Or cZukei.intType = 48 Or cZukei.intType = 21 Or cZukei.intType = 22 Or cZukei.intType = 33 Then
                        ' These types get a centred square of side lngValue5. Example: centre
                        ' (200, 300) and side 40 give start (180, 280) and 40 by 40. With Scale_S
                        ' 2 the start moves to (160, 260), while the size stays 40.
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5    '四角の幅
                        clsSX4.lngValue6 = cZukei.lngValue5    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 23 Then
                        ' Type 23 picks an orientation from lngValue6. At exactly 0 or 180 the box
                        ' is 1.5 times lngValue5 wide and half of it high; at any other value the
                        ' two are swapped. Example: lngValue5 40 at 0 gives 60 by 20, so start =
                        ' centre - (30, 10); at 90 it gives 20 by 60.
                        If cZukei.lngValue6 = 0 OrElse cZukei.lngValue6 = 180 Then
                            wk_W = CLng(cZukei.lngValue5 * 1.5)
                            wk_H = CLng(cZukei.lngValue5 / 2)
                            If cZukei.Scale_S > 1 Then
                                wk_W = CLng(cZukei.lngValue5 * cZukei.Scale_S * 1.5)
                                wk_H = CLng(cZukei.lngValue5 * cZukei.Scale_S / 2)
                            End If
                        Else
                            wk_W = CLng(cZukei.lngValue5 / 2)
                            wk_H = CLng(cZukei.lngValue5 * 1.5)
                            If cZukei.Scale_S > 1 Then
                                wk_W = CLng(cZukei.lngValue5 * cZukei.Scale_S / 2)
                                wk_H = CLng(cZukei.lngValue5 * cZukei.Scale_S * 1.5)
                            End If
                        End If
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (wk_W / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (wk_H / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = CInt(wk_W)    '四角の幅
                        clsSX4.lngValue6 = CInt(wk_H)    '四角の高さ

                    ElseIf cZukei.intType = 51 Then
                        ' Types 51, 59, 61 and 63 use the same centred square of side lngValue5 as
                        ' the group above, with CLng in place of CInt for the unscaled start.
                        clsSX4.lngValue1 = CLng(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CLng(cZukei.lngValue2 - (cZukei.lngValue5 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = CLng(cZukei.lngValue5)    '四角の幅
                        clsSX4.lngValue6 = CLng(cZukei.lngValue5)    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 59 Then
                        clsSX4.lngValue1 = CLng(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CLng(cZukei.lngValue2 - (cZukei.lngValue5 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = CLng(cZukei.lngValue5)    '四角の幅
                        clsSX4.lngValue6 = CLng(cZukei.lngValue5)    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 61 Then
                        clsSX4.lngValue1 = CLng(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CLng(cZukei.lngValue2 - (cZukei.lngValue5 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = CLng(cZukei.lngValue5)    '四角の幅
                        clsSX4.lngValue6 = CLng(cZukei.lngValue5)    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.intType = 63 Then
                        clsSX4.lngValue1 = CLng(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CLng(cZukei.lngValue2 - (cZukei.lngValue5 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = CLng(cZukei.lngValue5)    '四角の幅
                        clsSX4.lngValue6 = CLng(cZukei.lngValue5)    '四角の高さ
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If

                    ElseIf cZukei.lngValue6 Mod 180 = 0 Then
                        ' The remaining types branch on lngValue6 Mod 180. A result of 0 (for 0,
                        ' 180, 360 and negative multiples) gives a box twice lngValue5 wide and
                        ' lngValue5 high, centred; any other value gives lngValue5 wide and twice
                        ' as high. Example: lngValue5 30 and lngValue6 90 give start = centre -
                        ' (15, 30) and 30 by 60.
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 / 2))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5 * 2
                        clsSX4.lngValue6 = cZukei.lngValue5
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｙ
                        End If
                    Else
                        clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 / 2))     '四角の始点Ｘ
                        clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5))     '四角の始点Ｙ
                        clsSX4.lngValue5 = cZukei.lngValue5
                        clsSX4.lngValue6 = cZukei.lngValue5 * 2
                        If cZukei.Scale_S > 1 Then
                            clsSX4.lngValue1 = CInt(cZukei.lngValue1 - (cZukei.lngValue5 * cZukei.Scale_S / 2))     '四角の始点Ｘ
                            clsSX4.lngValue2 = CInt(cZukei.lngValue2 - (cZukei.lngValue5 * cZukei.Scale_S))     '四角の始点Ｙ
                        End If
                    End If
                    clsSX4.KigouMove = cZukei.KigouMove     '拡大縮少の符号
                    clsSX4.KigouX = cZukei.KigouX           'Ｘの符号
                    clsSX4.KigouY = cZukei.KigouY           'Ｙの符号
                    clsSX4.Scale_S = cZukei.Scale_S         '拡大縮小比
                    If clsSX4.Scale_S = 0 Then
                        clsSX4.Scale_S = 1
                    End If


                    ' The box built around the stored position is shifted by the drag. Pass 0
                    ' shifts it by the previous position minus the start, which erases the last
                    ' preview; pass 1 shifts it by the current position minus the start. Example:
                    ' box start 180, mlngStartX 500, previous 520 and current 530 give pass 0 at
                    ' 200 and pass 1 at 210.
                    If Cnt = 0 Then     'オペレーション中は、表示中の要素を消去
                        clsSX4.lngValue1 = clsSX4.lngValue1 - mlngStartX + mlngBeforeX
                        clsSX4.lngValue2 = clsSX4.lngValue2 - mlngStartY + mlngBeforeY
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            clsSX4.Draw(hdc)
                        End If
                    Else
                        clsSX4.lngValue1 = clsSX4.lngValue1 - mlngStartX + c2bX(X)
                        clsSX4.lngValue2 = clsSX4.lngValue2 - mlngStartY + c2bY(Y)
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing


                    Cnt = Cnt + 1
                End While
                ' Storing the position after the loop keeps pass 0 reading the previous event's
                ' value. Pass 1 draws without the -99999 check.
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)
                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除
                SetROP2(hdc, OldROP2)
                SetROP2(hdc, OldROP2)                   '描画モード復元

                wk_Lead.ReleaseClientDC()

                '---- 複線の移動 -------------------------------------------------------
            Case 41, 42, 43, 44, 45, 46

                ' Modes 41 to 46 preview a type-17 shape built from the selected item: start
                ' lngValue1/2, end lngValue3/4, and the two sizes lngValue5 and lngValue6 that the
                ' resize modes change. strStrings is set empty, so no text is drawn.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_5
                        End If
                    Next
                    '登録処理
To_5:
                    clsSX4 = New Zukei
                    clsSX4.intType = 17
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5    '移動幅
                    clsSX4.lngValue6 = cZukei.lngValue6    '奥行き
                    clsSX4.strStrings = ""

                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    ' Tana_YO is the horizontal direction of the item: +1 when end X is at or
                    ' right of start X, -1 otherwise. Multiplying the X offset by it makes a drag
                    ' toward the end grow lngValue5 whichever way the item points. Example: start
                    ' X 100 and end X 50 give -1, so an X offset of -20 adds 20 to lngValue5.
                    If cZukei.lngValue3 >= cZukei.lngValue1 Then
                        Tana_YO = 1
                    Else
                        Tana_YO = -1
                    End If

                    ' Mode minus 41 gives: 0 moves both points, 1 only the start, 2 only the end,
                    ' 3 changes lngValue5, 4 both sizes, 5 only lngValue6. Every size is floored
                    ' at 10. lngValue6 takes the raw Y offset without a direction sign.
                    Select Case mintCurrentMode - 41
                        Case 0      '全移動
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1      '始点Ｘ
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1        '始点Ｙ
                            clsSX4.lngValue3 = clsSX4.lngValue3 + X2_1      '終点Ｘ
                            clsSX4.lngValue4 = clsSX4.lngValue4 + Y2_1        '終点Ｙ
                        Case 1      '始点のみ移動
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1      '始点Ｘ生成
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1       '始点Ｙ生成
                        Case 2      '終点のみ移動
                            clsSX4.lngValue3 = clsSX4.lngValue3 + X2_1      '終点Ｘ生成
                            clsSX4.lngValue4 = clsSX4.lngValue4 + Y2_1        '終点Ｙ生成
                        Case 3      '同大サイズ変更
                            clsSX4.lngValue5 = clsSX4.lngValue5 + (X2_1 * Tana_YO)        '移動幅
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                        Case 4      '右上拡大サイズ変更
                            clsSX4.lngValue5 = clsSX4.lngValue5 + (X2_1 * Tana_YO)        '移動幅
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1        '奥行き
                            If clsSX4.lngValue5 < 10 Then
                                clsSX4.lngValue5 = 10
                            End If
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If
                        Case 5      '上下拡大サイズ変更
                            clsSX4.lngValue6 = clsSX4.lngValue6 + Y2_1        '奥行き
                            If clsSX4.lngValue6 < 10 Then
                                clsSX4.lngValue6 = 10
                            End If
                    End Select
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除
                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

                '----コの字スライド--------------------------------------------
            Case 9, 12, 13
                ' Modes 9, 12 and 13 draw a plain rectangle from the drag start to the mouse,
                ' without reading any selected item. Width and height are signed differences, so
                ' dragging up or left gives negative sizes, which are passed to Draw unchanged.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    clsSX4 = New Zukei
                    clsSX4.intType = 0
                    clsSX4.lngValue1 = mlngStartX    '始点Ｘ
                    clsSX4.lngValue2 = mlngStartY    '始点Ｙ
                    ' Pass 0 erases the rectangle at the previous position only when one was
                    ' stored; pass 1 always draws. mlngBeforeX/Y are written after the loop, so
                    ' each pass sees the position it is meant to use.
                    If Cnt = 0 Then
                        clsSX4.lngValue5 = mlngBeforeX - mlngStartX    '移動幅
                        clsSX4.lngValue6 = mlngBeforeY - mlngStartY    '移動幅
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            clsSX4.Draw(hdc)
                        End If
                    Else
                        clsSX4.lngValue5 = c2bX(X) - mlngStartX    '移動幅
                        clsSX4.lngValue6 = c2bY(Y) - mlngStartY    '移動幅
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    Cnt = Cnt + 1
                End While

                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 15, 17, 19, 21, 23, 25, 27, 29, 65, 70
                ' These modes draw a type-25 line from the drag start to the mouse, with lngValue7
                ' set to 1. X4_1/Y4_1 record the end point used in each pass, and after the loop
                ' the pass-1 value becomes the new before-position.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    clsSX4 = New Zukei
                    clsSX4.intType = 25
                    clsSX4.lngValue1 = mlngStartX    '始点Ｘ
                    clsSX4.lngValue2 = mlngStartY    '始点Ｙ
                    clsSX4.lngValue7 = 1    '中心線あり
                    If Cnt = 0 Then
                        clsSX4.lngValue3 = mlngBeforeX    '終点Ｘ
                        clsSX4.lngValue4 = mlngBeforeY    '終点Ｙ
                        X4_1 = clsSX4.lngValue3
                        Y4_1 = clsSX4.lngValue4
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            clsSX4.Draw(hdc)
                        End If
                    Else
                        clsSX4.lngValue3 = c2bX(X)    '終点Ｘ
                        clsSX4.lngValue4 = c2bY(Y)    '終点Ｙ

                        Switch_X = 0
                        Switch_Y = 0
                        ' When gblnLineSw is set, modes 65 and 70 clear it instead of adjusting,
                        ' so later moves draw the plain mouse point. Other modes pass the line to
                        ' SetLinePos_Hosei along with Switch_X/Switch_Y, which are reset to 0 just
                        ' before and not read afterwards in this method.
                        If gblnLineSw = True Then
                            If mintCurrentMode = 70 Then
                                gblnLineSw = False
                            ElseIf mintCurrentMode = 65 Then
                                gblnLineSw = False
                            Else
                                SetLinePos_Hosei(clsSX4.lngValue1, clsSX4.lngValue2 _
                                    , clsSX4.lngValue3, clsSX4.lngValue4, Switch_X, Switch_Y)

                            End If
                        End If
                        ' The end point is read after the adjustment call, so mlngBeforeX/Y
                        ' receive the point that was drawn, and the next event's pass 0 redraws
                        ' exactly this line to erase it.
                        X4_1 = clsSX4.lngValue3
                        Y4_1 = clsSX4.lngValue4

                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    Cnt = Cnt + 1
                End While

                mlngBeforeX = X4_1
                mlngBeforeY = Y4_1

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元

                wk_Lead.ReleaseClientDC()

            Case 47, 48, 49
                ' Modes 47 to 49 preview a type-25 line copied from the selected item, with
                ' lngValue7 = 1 as in the drawing modes above. Mode minus 47 gives: 0 moves both
                ' ends, 1 the start only, 2 the end only.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_7
                        End If
                    Next
                    '登録処理
To_7:
                    clsSX4 = New Zukei
                    clsSX4.intType = 25
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    clsSX4.lngValue7 = 1    '中心線あり
                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    Select Case mintCurrentMode - 47
                        Case 0      '全移動
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1    '始点Ｘ移動
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1    '始点Ｙ移動
                            clsSX4.lngValue3 = clsSX4.lngValue3 + X2_1    '終点Ｘ移動
                            clsSX4.lngValue4 = clsSX4.lngValue4 + Y2_1    '終点Ｙ移動
                        Case 1      '始点のみ移動
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1    '始点Ｘ移動
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1    '始点Ｙ移動
                        Case 2      '終点のみ移動
                            clsSX4.lngValue3 = clsSX4.lngValue3 + X2_1    '終点Ｘ移動
                            clsSX4.lngValue4 = clsSX4.lngValue4 + Y2_1    '終点Ｙ移動
                    End Select
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While


                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除
                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 50, 51, 52, 53, 54
                ' Modes 50 to 54 preview a type-18 shape. Mode 50 moves it; modes 51 to 54 resize
                ' it from a corner while keeping the width-to-height ratio of the stored item
                ' (lngValue5 by lngValue6).
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_4_1
                        End If
                    Next

To_4_1:
                    clsSX4 = New Zukei
                    clsSX4.intType = 18
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5
                    clsSX4.lngValue6 = cZukei.lngValue6
                    clsSX4.strStrings = ""
                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    Select Case mintCurrentMode - 50
                        Case 0
                            clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                            clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1
                        Case 1
                            ' Each proportional case compares the scale the X drag would give with
                            ' the scale the Y drag would give and follows the smaller one. Mode 51
                            ' keeps the bottom-right corner. Example: width 100, height 50 and
                            ' offset (20, 5) give 80/100 = 0.8 < 45/50 = 0.9. That yields width
                            ' 80, height 80 * 50 / 100 = 40, and a start moved by (20, 10),
                            ' leaving the bottom-right corner unchanged.
                            If ((cZukei.lngValue5 - X2_1) / cZukei.lngValue5) < ((cZukei.lngValue6 - Y2_1) / cZukei.lngValue6) Then
                                clsSX4.lngValue1 = cZukei.lngValue1 + X2_1
                                clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - ((cZukei.lngValue5 - X2_1) * cZukei.lngValue6) / cZukei.lngValue5
                                clsSX4.lngValue5 = cZukei.lngValue5 - X2_1
                                clsSX4.lngValue6 = ((cZukei.lngValue5 - X2_1) * cZukei.lngValue6) / cZukei.lngValue5
                                ' 最小設定
                                If clsSX4.lngValue5 < 10 Then
                                    ' The minimum applies to the controlling side: width 10 and
                                    ' height 10 * h / w, placed so the bottom-right corner stays.
                                    ' Example: 100 by 50 becomes 10 by 5, with start X + 90 and
                                    ' start Y + 45.
                                    clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - 10
                                    clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - (10 * cZukei.lngValue6) / cZukei.lngValue5
                                    clsSX4.lngValue5 = 10
                                    clsSX4.lngValue6 = (10 * cZukei.lngValue6) / cZukei.lngValue5
                                End If
                            Else
                                ' In the Y-controlled branch the height is the old height minus
                                ' the Y offset, and the width follows at the same ratio. The start
                                ' X is set so the right edge stays.
                                clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - ((cZukei.lngValue6 - Y2_1) * cZukei.lngValue5) / cZukei.lngValue6
                                clsSX4.lngValue2 = cZukei.lngValue2 + Y2_1
                                clsSX4.lngValue5 = ((cZukei.lngValue6 - Y2_1) * cZukei.lngValue5) / cZukei.lngValue6
                                clsSX4.lngValue6 = cZukei.lngValue6 - Y2_1
                                ' 最小設定
                                If clsSX4.lngValue6 < 10 Then
                                    clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - (10 * cZukei.lngValue5) / cZukei.lngValue6
                                    clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - 10
                                    clsSX4.lngValue5 = (10 * cZukei.lngValue5) / cZukei.lngValue6
                                    clsSX4.lngValue6 = 10
                                End If
                            End If
                        ' Mode 52 drags the top-right corner. Start X never changes, so the left
                        ' edge stays, and the start Y is moved so the bottom edge stays.
                        Case 2
                            If ((cZukei.lngValue5 + X2_1) / cZukei.lngValue5) < ((cZukei.lngValue6 - Y2_1) / cZukei.lngValue6) Then
                                clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - ((cZukei.lngValue5 + X2_1) * cZukei.lngValue6) / cZukei.lngValue5
                                clsSX4.lngValue5 = cZukei.lngValue5 + X2_1
                                clsSX4.lngValue6 = ((cZukei.lngValue5 + X2_1) * cZukei.lngValue6) / cZukei.lngValue5
                                ' 最小設定
                                If clsSX4.lngValue5 < 10 Then
                                    clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - (10 * cZukei.lngValue6) / cZukei.lngValue5
                                    clsSX4.lngValue5 = 10
                                    clsSX4.lngValue6 = (10 * cZukei.lngValue6) / cZukei.lngValue5
                                End If
                            Else
                                clsSX4.lngValue2 = cZukei.lngValue2 + Y2_1
                                clsSX4.lngValue5 = ((cZukei.lngValue6 - Y2_1) * cZukei.lngValue5) / cZukei.lngValue6
                                clsSX4.lngValue6 = cZukei.lngValue6 - Y2_1
                                ' 最小設定
                                If clsSX4.lngValue6 < 10 Then
                                    clsSX4.lngValue2 = cZukei.lngValue2 + cZukei.lngValue6 - 10
                                    clsSX4.lngValue5 = (10 * cZukei.lngValue5) / cZukei.lngValue6
                                    clsSX4.lngValue6 = 10
                                End If
                            End If

                        ' Mode 53 drags the bottom-right corner, so the start point stays fixed
                        ' and only the two sizes change, still at the stored ratio.
                        Case 3
                            If ((cZukei.lngValue5 + X2_1) / cZukei.lngValue5) < ((cZukei.lngValue6 + Y2_1) / cZukei.lngValue6) Then
                                clsSX4.lngValue5 = cZukei.lngValue5 + X2_1
                                clsSX4.lngValue6 = ((cZukei.lngValue5 + X2_1) * cZukei.lngValue6) / cZukei.lngValue5
                                ' 最小設定
                                If clsSX4.lngValue5 < 10 Then
                                    clsSX4.lngValue5 = 10
                                    clsSX4.lngValue6 = (10 * cZukei.lngValue6) / cZukei.lngValue5
                                End If
                            Else
                                clsSX4.lngValue5 = ((cZukei.lngValue6 + Y2_1) * cZukei.lngValue5) / cZukei.lngValue6
                                clsSX4.lngValue6 = cZukei.lngValue6 + Y2_1
                                ' 最小設定
                                If clsSX4.lngValue6 < 10 Then
                                    clsSX4.lngValue5 = (10 * cZukei.lngValue5) / cZukei.lngValue6
                                    clsSX4.lngValue6 = 10
                                End If
                            End If

                        ' Mode 54 drags the bottom-left corner. The start X moves so the right
                        ' edge stays, and the start Y is left at the top.
                        Case 4
                            If ((cZukei.lngValue5 - X2_1) / cZukei.lngValue5) < ((cZukei.lngValue6 + Y2_1) / cZukei.lngValue6) Then
                                clsSX4.lngValue1 = cZukei.lngValue1 + X2_1
                                clsSX4.lngValue5 = cZukei.lngValue5 - X2_1
                                clsSX4.lngValue6 = ((cZukei.lngValue5 - X2_1) * cZukei.lngValue6) / cZukei.lngValue5
                                ' 最小設定
                                If clsSX4.lngValue5 < 10 Then
                                    clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - 10
                                    clsSX4.lngValue5 = 10
                                    clsSX4.lngValue6 = (10 * cZukei.lngValue6) / cZukei.lngValue5
                                End If
                            Else
                                clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - ((cZukei.lngValue6 + Y2_1) * cZukei.lngValue5) / cZukei.lngValue6
                                clsSX4.lngValue5 = ((cZukei.lngValue6 + Y2_1) * cZukei.lngValue5) / cZukei.lngValue6
                                clsSX4.lngValue6 = cZukei.lngValue6 + Y2_1
                                ' 最小設定
                                If clsSX4.lngValue6 < 10 Then
                                    clsSX4.lngValue1 = cZukei.lngValue1 + cZukei.lngValue5 - (10 * cZukei.lngValue5) / cZukei.lngValue6
                                    clsSX4.lngValue5 = (10 * cZukei.lngValue5) / cZukei.lngValue6
                                    clsSX4.lngValue6 = 10
                                End If
                            End If
                    End Select
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()


            Case 55
                ' Mode 55 moves a copy of the selected item, drawn as a type-0 box, by the drag
                ' offset while keeping its size.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_8
                        End If
                    Next

To_8:
                    clsSX4 = New Zukei
                    clsSX4.intType = 0
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5
                    clsSX4.lngValue6 = cZukei.lngValue6
                    If Cnt = 0 Then
                        X2_1 = mlngBeforeX - mlngStartX
                        Y2_1 = mlngBeforeY - mlngStartY
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    clsSX4.lngValue1 = clsSX4.lngValue1 + X2_1
                    clsSX4.lngValue2 = clsSX4.lngValue2 + Y2_1

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 57, 58
                ' Modes 57 and 58 drag one end of a selected type-43 item. When L_W.PhaseNo is 9,
                ' the neighbouring type-43 item with the same strStrings and lngValue8 one lower
                ' (57) or one higher (58) is searched for. Its end point (57) or start point (58)
                ' then gets the same offset, and both are drawn.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_12
                        End If
                    Next

To_12:
                    If L_W.PhaseNo = 9 Then
                        If mintCurrentMode = 57 Then
                            For Each cZukei2 In mcolZukeis
                                If cZukei2.intType = 43 And cZukei2.strStrings = cZukei.strStrings And cZukei2.lngValue8 = cZukei.lngValue8 - 1 Then
                                    Exit For
                                End If
                            Next
                        Else
                            For Each cZukei2 In mcolZukeis
                                If cZukei2.intType = 43 And cZukei2.strStrings = cZukei.strStrings And cZukei2.lngValue8 = cZukei.lngValue8 + 1 Then
                                    Exit For
                                End If
                            Next
                        End If
                    Else
                        cZukei2 = Nothing
                    End If

                    clsSX4 = New Zukei
                    clsSX4.intType = 43
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5
                    clsSX4.lngValue6 = cZukei.lngValue6
                    If cZukei2 IsNot Nothing Then
                        clsSY2 = New Zukei
                        clsSY2.intType = 43
                        clsSY2.lngValue1 = cZukei2.lngValue1    '始点Ｘ
                        clsSY2.lngValue2 = cZukei2.lngValue2    '始点Ｙ
                        clsSY2.lngValue3 = cZukei2.lngValue3    '終点Ｘ
                        clsSY2.lngValue4 = cZukei2.lngValue4    '終点Ｙ
                        clsSY2.lngValue5 = cZukei2.lngValue5
                        clsSY2.lngValue6 = cZukei2.lngValue6
                    End If

                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    If mintCurrentMode = 57 Then
                        clsSX4.lngValue1 = cZukei.lngValue1 + X2_1
                        clsSX4.lngValue2 = cZukei.lngValue2 + Y2_1
                        If clsSY2 IsNot Nothing Then
                            clsSY2.lngValue3 = cZukei2.lngValue3 + X2_1
                            clsSY2.lngValue4 = cZukei2.lngValue4 + Y2_1
                        End If
                    Else
                        clsSX4.lngValue3 = cZukei.lngValue3 + X2_1
                        clsSX4.lngValue4 = cZukei.lngValue4 + Y2_1
                        If clsSY2 IsNot Nothing Then
                            clsSY2.lngValue1 = cZukei2.lngValue1 + X2_1
                            clsSY2.lngValue2 = cZukei2.lngValue2 + Y2_1
                        End If
                    End If

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                        If clsSY2 IsNot Nothing Then
                            clsSY2.Draw(hdc)
                        End If
                    End If
                    ' All four references are cleared after each pass, so the next pass searches
                    ' the collection again and the clsSY2/cZukei2 IsNot Nothing tests do not reuse
                    ' an object from the previous pass.
                    clsSX4 = Nothing
                    cZukei = Nothing
                    clsSY2 = Nothing
                    cZukei2 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 72, 73
                ' Modes 72 and 73 follow the same pattern as 57 and 58 on type-53 items, with no
                ' PhaseNo check and no strStrings match. Mode 72 pairs with lngValue8 - 1, mode 73
                ' with lngValue8 + 1.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_13
                        End If
                    Next

To_13:
                    If mintCurrentMode = 72 Then
                        For Each cZukei2 In mcolZukeis
                            If cZukei2.intType = 53 And cZukei2.lngValue8 = cZukei.lngValue8 - 1 Then
                                Exit For
                            End If
                        Next
                    Else
                        Flg2 = 0
                        For Each cZukei2 In mcolZukeis
                            If cZukei2.intType = 53 And cZukei2.lngValue8 = cZukei.lngValue8 + 1 Then
                                Flg2 = 1
                                Exit For
                            End If
                        Next
                        ' When no item has lngValue8 + 1, the search wraps to number 1 of the same
                        ' hundred; wk_No is the hundreds part. Example: lngValue8 305 with no 306
                        ' gives Int(3.05) = 3 and looks for 301.
                        If Flg2 = 0 Then
                            wk_No = Int(cZukei.lngValue8 / 100)
                            For Each cZukei2 In mcolZukeis
                                If cZukei2.intType = 53 And cZukei2.lngValue8 = wk_No * 100 + 1 Then
                                    Flg2 = 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    clsSX4 = New Zukei
                    clsSX4.intType = 53
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    clsSX4.lngValue5 = cZukei.lngValue5
                    clsSX4.lngValue6 = cZukei.lngValue6
                    If cZukei2 IsNot Nothing Then
                        clsSY2 = New Zukei
                        clsSY2.intType = 53
                        clsSY2.lngValue1 = cZukei2.lngValue1    '始点Ｘ
                        clsSY2.lngValue2 = cZukei2.lngValue2    '始点Ｙ
                        clsSY2.lngValue3 = cZukei2.lngValue3    '終点Ｘ
                        clsSY2.lngValue4 = cZukei2.lngValue4    '終点Ｙ
                        clsSY2.lngValue5 = cZukei2.lngValue5
                        clsSY2.lngValue6 = cZukei2.lngValue6
                    End If

                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    If mintCurrentMode = 72 Then
                        clsSX4.lngValue1 = cZukei.lngValue1 + X2_1
                        clsSX4.lngValue2 = cZukei.lngValue2 + Y2_1
                        If clsSY2 IsNot Nothing Then
                            clsSY2.lngValue3 = cZukei2.lngValue3 + X2_1
                            clsSY2.lngValue4 = cZukei2.lngValue4 + Y2_1
                        End If
                    Else
                        clsSX4.lngValue3 = cZukei.lngValue3 + X2_1
                        clsSX4.lngValue4 = cZukei.lngValue4 + Y2_1
                        If clsSY2 IsNot Nothing Then
                            clsSY2.lngValue1 = cZukei2.lngValue1 + X2_1
                            clsSY2.lngValue2 = cZukei2.lngValue2 + Y2_1
                        End If
                    End If

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                        If clsSY2 IsNot Nothing Then
                            clsSY2.Draw(hdc)
                        End If
                    End If
                    clsSX4 = Nothing
                    cZukei = Nothing
                    clsSY2 = Nothing
                    cZukei2 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 67, 68
                ' Modes 67 and 68 move one end of a selected type-46 item. Under PhaseNo 9, mode
                ' 67 looks for a type-46 item with lngValue8 one lower, and mode 68 looks for a
                ' type-43 item one higher, both with the same strStrings. The neighbour preview is
                ' built as type 43 in both modes.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_14
                        End If
                    Next

To_14:
                    If L_W.PhaseNo = 9 Then
                        If mintCurrentMode = 67 Then
                            For Each cZukei2 In mcolZukeis
                                If cZukei2.intType = 46 And cZukei2.strStrings = cZukei.strStrings And cZukei2.lngValue8 = cZukei.lngValue8 - 1 Then
                                    Exit For
                                End If
                            Next
                            ' The match condition is tested again after the loop. When the loop
                            ' ends without a match, the reference left in cZukei2 is cleared and
                            ' no neighbour is drawn.
                            If Not (cZukei2.intType = 46 And cZukei2.strStrings = cZukei.strStrings And cZukei2.lngValue8 = cZukei.lngValue8 - 1) Then cZukei2 = Nothing
                        Else
                            For Each cZukei2 In mcolZukeis
                                If cZukei2.intType = 43 And cZukei2.strStrings = cZukei.strStrings And cZukei2.lngValue8 = cZukei.lngValue8 + 1 Then
                                    Exit For
                                End If
                            Next
                            If Not (cZukei2.intType = 43 And cZukei2.strStrings = cZukei.strStrings And cZukei2.lngValue8 = cZukei.lngValue8 + 1) Then cZukei2 = Nothing
                        End If
                    Else
                        cZukei2 = Nothing
                    End If

                    clsSX4 = New Zukei
                    clsSX4.intType = 46
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    If cZukei2 IsNot Nothing Then
                        clsSY2 = New Zukei
                        clsSY2.intType = 43
                        clsSY2.lngValue1 = cZukei2.lngValue1    '始点Ｘ
                        clsSY2.lngValue2 = cZukei2.lngValue2    '始点Ｙ
                        clsSY2.lngValue3 = cZukei2.lngValue3    '終点Ｘ
                        clsSY2.lngValue4 = cZukei2.lngValue4    '終点Ｙ
                        clsSY2.lngValue5 = cZukei2.lngValue5
                        clsSY2.lngValue6 = cZukei2.lngValue6
                    End If

                    If Cnt = 0 Then
                        X2_1 = (mlngBeforeX - mlngStartX)
                        Y2_1 = (mlngBeforeY - mlngStartY)
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    If mintCurrentMode = 67 Then
                        clsSX4.lngValue1 = cZukei.lngValue1 + X2_1
                        clsSX4.lngValue2 = cZukei.lngValue2 + Y2_1
                        If clsSY2 IsNot Nothing Then
                            clsSY2.lngValue3 = cZukei2.lngValue3 + X2_1
                            clsSY2.lngValue4 = cZukei2.lngValue4 + Y2_1
                        End If
                    Else
                        clsSX4.lngValue3 = cZukei.lngValue3 + X2_1
                        clsSX4.lngValue4 = cZukei.lngValue4 + Y2_1
                        If clsSY2 IsNot Nothing Then
                            clsSY2.lngValue1 = cZukei2.lngValue1 + X2_1
                            clsSY2.lngValue2 = cZukei2.lngValue2 + Y2_1
                        End If
                    End If

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                        If clsSY2 IsNot Nothing Then
                            clsSY2.Draw(hdc)
                        End If
                    End If
                    clsSX4 = Nothing
                    cZukei = Nothing
                    clsSY2 = Nothing
                    cZukei2 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 56
                ' Mode 56 previews a type-43 shape whose start and end stay put while
                ' lngValue5/lngValue6 follow the drag offset. Nothing in this case puts a floor on
                ' those values.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_10
                        End If
                    Next

To_10:
                    clsSX4 = New Zukei
                    clsSX4.intType = 43
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    If Cnt = 0 Then
                        X2_1 = mlngBeforeX - mlngStartX
                        Y2_1 = mlngBeforeY - mlngStartY
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    clsSX4.lngValue5 = cZukei.lngValue5 + X2_1
                    clsSX4.lngValue6 = cZukei.lngValue6 + Y2_1

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()

            Case 71
                ' Mode 71 is the type-53 counterpart of mode 56: the start and end are copied
                ' unchanged, and lngValue5/lngValue6 are offset by the drag.
                hdc = wk_Lead.GetClientDC               'リードDCを取得
                hPen = CreatePen(0, 1, RGB(255, 255, 0))          '黄色の実線ペン作成
                Save_hPen = SelectObject(hdc, hPen)     'デバイスコンテキストに設定
                OldROP2 = SetROP2(hdc, 7)          '描画モードＸＯＲ
                Cnt = 0

                While Cnt < 2
                    For Each cZukei In mcolZukeis
                        If cZukei.blnSelect = True Then
                            GoTo To_11
                        End If
                    Next

To_11:
                    clsSX4 = New Zukei
                    clsSX4.intType = 53
                    clsSX4.lngValue1 = cZukei.lngValue1    '始点Ｘ
                    clsSX4.lngValue2 = cZukei.lngValue2    '始点Ｙ
                    clsSX4.lngValue3 = cZukei.lngValue3    '終点Ｘ
                    clsSX4.lngValue4 = cZukei.lngValue4    '終点Ｙ
                    If Cnt = 0 Then
                        X2_1 = mlngBeforeX - mlngStartX
                        Y2_1 = mlngBeforeY - mlngStartY
                    Else
                        X2_1 = c2bX(X) - mlngStartX
                        Y2_1 = c2bY(Y) - mlngStartY
                    End If

                    clsSX4.lngValue5 = cZukei.lngValue5 + X2_1
                    clsSX4.lngValue6 = cZukei.lngValue6 + Y2_1

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        clsSX4.Draw(hdc)
                    End If
                    clsSX4 = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                    Cnt = Cnt + 1
                End While

                SelectObject(hdc, Save_hPen)            'デバイスコンテキストに設定
                DeleteObject(hPen)                      'ペン削除

                SetROP2(hdc, OldROP2)                   '描画モード復元
                wk_Lead.ReleaseClientDC()
        End Select

    End Sub

End Module
