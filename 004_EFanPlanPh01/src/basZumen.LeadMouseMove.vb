' Tracks the pointer over the drawing canvas of the visible tab and acts according to the edit
' mode in mintCurrentMode. Near a size handle it changes the mouse pointer; otherwise it
' rubber-bands a yellow preview outline of the shape being created, moved or resized. Each preview
' mode selects a yellow pen into the LEAD control's client DC in XOR raster mode, draws the
' outline at the previous pointer position to erase it, then draws it at the current one, and
' restores pen and mode before releasing the DC. Geometry is computed from the selected entry of
' mcolZukeis plus the pointer's offset from the drag origin mlngStartX/mlngStartY.
' mlngBeforeX/mlngBeforeY carry the last drawn position from one call to the next, and -99999 in
' either means nothing has been drawn yet.
Imports C1.Win.C1FlexGrid
Imports System.Math
Partial Module basZumen

    ''' <summary>
    ''' Dispatches on mintCurrentMode, with X and Y as client coordinates of the pointer, which the
    ''' drag modes convert with c2bX/c2bY. Every result is a side effect: the pointer shape, the XOR
    ''' preview on the client DC, mlngBeforeX/mlngBeforeY, the ratio and offsets in L_W in mode 2,
    ''' gblnLineSw in modes 65 and 70, and Scale_S of the selected shape in mode 40.
    ''' </summary>
    Public Sub LEAD_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
        Dim objSizeHandle As SizeHandle
        Dim i As Integer
        Dim lngStartPointX, lngStartPointY As Integer
        Dim intFlg As Short
        Dim objZukei As Zukei = Nothing
        Dim objSelectZukei As Zukei = Nothing
        Dim lngMovingX, lngMovingY As Integer
        Dim objZukei2 As Zukei = Nothing
        Dim objSelectZukei2 As Zukei = Nothing
        Dim lngDrawX, lngDrawY As Integer
        Dim lngDrawMode As Long
        Dim pic As AxTalsaZa.AxLEAD
        Dim PageNo As Short

        ' The tab index also indexes frmMain.leadMain, so each tab page has its own LEAD control
        ' and all drawing below goes to the control of the visible page.
        PageNo = frmMain.TabControl.SelectedIndex
        pic = frmMain.leadMain(CInt(PageNo))

        ' Modes not listed below do nothing at all: they neither redraw nor update
        ' mlngBeforeX/mlngBeforeY.
        Select Case mintCurrentMode
            Case 2  ' 固定長さ定規の四辺マーク
                'マウスポインタの形状変更
                If pic.SrcWidth = 0 Then Return
                ' Ratio is screen units per image unit, and both offsets convert the destination
                ' origin back into image units using the width ratio for Y as well. Example:
                ' DstWidth 800 and SrcWidth 1600 give Ratio 0.5; DstLeft -100 gives OffsetX = 100
                ' * 1600 / 800 = 200.
                L_W.Ratio = pic.DstWidth / pic.SrcWidth
                L_W.OffsetX = -pic.DstLeft * pic.SrcWidth / pic.DstWidth
                L_W.OffsetY = -pic.DstTop * pic.SrcWidth / pic.DstWidth

                ' Resetting to the default pointer first means that moving away from every handle
                ' restores the normal cursor; only a hit below changes it.
                pic.MousePointer = 0
                For Each objSizeHandle In mcolSizeHandles
                    ' Distance from the pointer to the handle, whose stored lngX/lngY are mapped
                    ' by m2tX/m2tY into the same units as X and Y. A handle is hit within a radius
                    ' of 3: an offset of (2, 2) gives about 2.83 and hits, while (3, 1) gives
                    ' about 3.16 and misses. The first handle hit in collection order sets the
                    ' pointer.
                    If Sqrt(((m2tX(objSizeHandle.lngX) - X) ^ 2) + (m2tY(objSizeHandle.lngY) - Y) ^ 2) <= 3 Then
                        pic.MousePointer = objSizeHandle.intMousePointer
                        Exit For
                    End If
                Next objSizeHandle

            ' Rubber-band move or resize of a rectangle. Width lngValue5 and height lngValue6 are
            ' clamped to a minimum of 10. When a clamp hits a side being dragged, lngValue1 or
            ' lngValue2 is recomputed so the opposite edge of the original shape stays put.
            Case 30, 32, 33, 34, 35, 36, 37, 38, 39 ' サイズハンドル８か所（＆円）の移動かつ、ブロムナード範囲指定時
                'マウスポインタの形状変更

                i = pic.GetClientDC

                ' Creates a solid yellow pen of width 1. In this mode lngStartPointX holds the new
                ' pen handle and lngStartPointY the pen it displaced from the DC, and the cleanup
                ' after the loop needs both.
                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                ' Raster mode 7 is XOR pen mode, so drawing the same outline a second time
                ' restores the pixels underneath. lngDrawMode keeps the previous mode so it can be
                ' put back.
                lngDrawMode = SetROP2(i, 7)

                ' Pass 0 rebuilds the outline for the previous pointer position and draws it
                ' again, which erases it; pass 1 builds the outline for the current position and
                ' draws it. Both passes start from the unchanged selected shape, so the erase only
                ' works if pass 0 reproduces exactly the geometry drawn last time.
                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        ' With mcintRangeMode 1 the search stops only at a selected shape of type
                        ' 44 whose group is not 8888, and passes over every other selected shape.
                        ' In any other range mode it takes the first selected shape.
                        If objSelectZukei.blnSelect = True Then
                            If mcintRangeMode = 1 Then
                                If (objSelectZukei.intType = 0 And objSelectZukei.lngGroopNo = 8888) Then
                                    '何も処理をしない。
                                ElseIf objSelectZukei.intType = 44 Then
                                    If objSelectZukei.lngGroopNo <> 8888 Then
                                        Exit For
                                    End If
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next objSelectZukei

                    '図形を定義する
                    objZukei = New Zukei
                    ' The preview takes only position, size and sngValue9 from the selected shape
                    ' and is always drawn as type 0, whatever type the selected shape has.
                    ' objSelectZukei itself is not changed.
                    objZukei.intType = 0
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    objZukei.sngValue9 = objSelectZukei.sngValue9
                    '移動量を求める
                    If intFlg = 0 Then
                        ' The offset is always measured from the drag origin
                        ' mlngStartX/mlngStartY, not from the last move, so the preview is the
                        ' original shape plus the whole drag so far. Pass 0 uses the stored
                        ' previous position and pass 1 the current one.
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    Select Case mintCurrentMode
                        ' Whole-frame move: only the origin shifts and the size stays, so no clamp
                        ' is needed.
                        Case 30 ' 外枠の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                        ' Top-left corner: the origin follows the pointer and the size shrinks by
                        ' the same amount, keeping the bottom-right corner fixed. Example:
                        ' lngValue1 100, lngValue5 50 and a move of X +45 give origin 145 and
                        ' width 5. That is below 10, so the origin becomes 100 + 50 - 10 = 140
                        ' with width 10, keeping the right edge at 150.
                        Case 32 ' 左上隅の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue5 = objZukei.lngValue5 - lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 - lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - 10
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - 10
                                objZukei.lngValue6 = 10
                            End If
                        ' Top edge only: the same vertical rule as the top-left corner, with the
                        ' horizontal values untouched.
                        Case 33 ' 上辺の移動
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue6 = objZukei.lngValue6 - lngMovingY
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - 10
                                objZukei.lngValue6 = 10
                            End If
                        ' Top-right corner: the width grows with X while the left edge stays, so
                        ' its clamp only sets the width. Top and height follow the top-edge rule.
                        Case 34 ' 右上隅の移動
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 - lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - 10
                                objZukei.lngValue6 = 10
                            End If
                        ' Right edge only: the origin never moves, so clamping the width to 10 is
                        ' enough.
                        Case 35 ' 右辺の移動
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                        ' Bottom-right corner: the origin is fixed and both sizes follow the
                        ' pointer, each clamped on its own.
                        Case 36 ' 右下隅の移動
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                        ' Bottom edge: only the height changes and it is clamped to 10.
                        Case 37 ' 下辺の移動
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                        ' Bottom-left corner: the horizontal handling matches the left edge and
                        ' the vertical handling matches the bottom edge.
                        Case 38 ' 左下隅の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue5 = objZukei.lngValue5 - lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - 10
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                        ' Left edge: the origin moves with X and the width takes the opposite
                        ' change. The clamp re-anchors the origin on the original right edge minus
                        ' 10.
                        Case 39 ' 左辺の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue5 = objZukei.lngValue5 - lngMovingX
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - 10
                                objZukei.lngValue5 = 10
                            End If
                    End Select
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        ' A -99999 marker means no outline is on screen, so pass 0 must not draw:
                        ' with nothing to erase, an XOR draw would add an outline that no later
                        ' call removes. In pass 1 the check always passes, because pass 0 has
                        ' already replaced the marker with the current position.
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    ' Updating the previous position inside the loop is what lets pass 1 through
                    ' the check above. After pass 1 it holds the position just drawn, which the
                    ' next call erases.
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                ' Cleanup runs in reverse order. The old pen is selected back before the created
                ' pen is deleted, because GDI does not free a pen still selected into a DC. Then
                ' the raster mode is restored and the DC released. Every preview mode below
                ' repeats this pattern.
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Move of a selected shape, previewed as type 27; only the origin follows the pointer.
            Case 31 ' 図形の移動

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    '図形を定義する
                    objZukei = New Zukei
                    ' The Kigou fields and Scale_S are copied along with the position and size
                    ' values, so the preview gets the same inputs as the selected shape except for
                    ' the shifted origin.
                    objZukei.intType = 27
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    objZukei.lngValue7 = objSelectZukei.lngValue7
                    objZukei.KigouMove = objSelectZukei.KigouMove
                    objZukei.KigouX = objSelectZukei.KigouX
                    objZukei.KigouY = objSelectZukei.KigouY
                    objZukei.Scale_S = objSelectZukei.Scale_S
                    ' A stored Scale_S of 0 is treated as 1 for the preview only; the stored shape
                    ' keeps its value in this mode.
                    If objZukei.Scale_S = 0 Then
                        objZukei.Scale_S = 1
                    End If

                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    Select Case mintCurrentMode
                        Case 31 ' 文字列の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY

                    End Select
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        ' The text and sngValue9 are copied only when the preview is actually
                        ' drawn.
                        objZukei.strStrings = objSelectZukei.strStrings
                        objZukei.sngValue9 = objSelectZukei.sngValue9
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Resize of a shape stored as a centre (lngValue1, lngValue2) with a single size
            ' lngValue5. The preview is the type 0 square around that centre. Corners 59 to 62 are
            ' dragged independently, so the preview can become a non-square rectangle.
            Case 59, 60, 61, 62 ' サイズハンドル円の移動かつ、ブロムナード範囲指定時
                'マウスポインタの形状変更

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei

                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 0
                    ' Converts the centre plus size into a top-left origin. Example: centre (200,
                    ' 300) with lngValue5 60 gives origin (170, 270) and a 60 by 60 box.
                    objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                    objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue5
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    Select Case mintCurrentMode
                        ' Top-left corner with a minimum of 10; the clamp keeps the original right
                        ' edge. Continuing the example, a move of X +55 gives width 5, so the
                        ' origin becomes 200 + 30 - 10 = 220 with width 10, and the right edge
                        ' stays at 230. The vertical clamp also uses lngValue5, because the stored
                        ' shape has only one size.
                        Case 59 ' 左上隅の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue5 = objZukei.lngValue5 - lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 - lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + (objSelectZukei.lngValue5 / 2) - 10
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + (objSelectZukei.lngValue5 / 2) - 10
                                objZukei.lngValue6 = 10
                            End If
                        ' Top-right corner: the left edge stays at the original origin, so only
                        ' the top is re-anchored when the height clamps.
                        Case 60 ' 右上隅の移動
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 - lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + (objSelectZukei.lngValue5 / 2) - 10
                                objZukei.lngValue6 = 10
                            End If

                        ' Bottom-right corner: the origin is fixed and both sizes are clamped to
                        ' 10.
                        Case 61 ' 右下隅の移動
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                        ' Bottom-left corner: the horizontal rule of the top-left corner and the
                        ' vertical rule of the bottom-right corner.
                        Case 62 ' 左下隅の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue5 = objZukei.lngValue5 - lngMovingX
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + (objSelectZukei.lngValue5 / 2) - 10
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                    End Select
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Drag preview for the mode labelled as the 45 degree move. It draws a type 0 bounding
            ' box whose size depends on the selected shape's intType, shifted by the drag offset.
            ' Unlike the modes above, mlngBeforeX/mlngBeforeY are updated only after both passes,
            ' so pass 1 draws without the marker check.
            Case 40 ' 図形４５°移動時

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)
                'マウスカーソルの移動距離に合わせて選択されているブロムナードを移動する。
                'マウスカーソルの座標と移動時の矩形の座標を比較する
                For intFlg = 0 To 1
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei

                    ' This writes 1 into the stored shape when its Scale_S is 0. The scaled
                    ' branches below, and later users of the shape, see 1 from now on.
                    If objSelectZukei.Scale_S = 0 Then
                        objSelectZukei.Scale_S = 1
                    End If
                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 0
                    ' 0.785398 is pi/4, so Sin gives about 0.7071. The box is a square of side
                    ' lngValue5 * 1.414 centred on (lngValue1, lngValue2), the square that
                    ' encloses a circle of radius lngValue5. Example: lngValue5 100 at centre
                    ' (500, 500) gives origin about (429, 429) and side about 141.
                    If objSelectZukei.intType = 7 Or objSelectZukei.intType = 8 Or objSelectZukei.intType = 34 Or objSelectZukei.intType = 35 _
                        Or objSelectZukei.intType = 36 Or objSelectZukei.intType = 37 Or objSelectZukei.intType = 38 _
                        Or objSelectZukei.intType = 39 Or objSelectZukei.intType = 40 Or objSelectZukei.intType = 41 _
                        Or objSelectZukei.intType = 49 Or objSelectZukei.intType = 50 Or objSelectZukei.intType = 62 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * Sin(0.785398))
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * Sin(0.785398))
                        objZukei.lngValue5 = objSelectZukei.lngValue5 * Sin(0.785398) * 2
                        objZukei.lngValue6 = objSelectZukei.lngValue5 * Sin(0.785398) * 2
                        ' With a scale above 1, only the origin is recomputed from the scaled
                        ' radius; the width and height set just above stay unscaled. Example:
                        ' Scale_S 2 with lngValue5 100 puts the origin about 141 from the centre
                        ' on each axis, while the side stays about 141.
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S * Sin(0.785398))
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S * Sin(0.785398))
                        End If

                    ElseIf objSelectZukei.intType = 55 Or objSelectZukei.intType = 56 Then
                        ' Types 55, 56, 57, 58 and 60 use lngValue5 as width and lngValue7 as
                        ' height, centred on the stored point. Example: width 80 and height 40 at
                        ' (300, 200) give origin (260, 180).
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue7
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 * objSelectZukei.Scale_S / 2)
                        End If
                    ElseIf objSelectZukei.intType = 57 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue7
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 * objSelectZukei.Scale_S / 2)
                        End If
                    ElseIf objSelectZukei.intType = 58 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue7
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 * objSelectZukei.Scale_S / 2)
                        End If
                    ElseIf objSelectZukei.intType = 60 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue7
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue7 * objSelectZukei.Scale_S / 2)
                        End If

                    ElseIf objSelectZukei.intType = 32 Or objSelectZukei.intType = 54 Or objSelectZukei.intType = 48 _
                    Or objSelectZukei.intType = 21 Or objSelectZukei.intType = 22 Or objSelectZukei.intType = 33 Then

                        ' These types have a single size lngValue5, so the box is a square of that
                        ' side centred on the stored point. Types 51, 59, 61 and 63 further down
                        ' use the same formula.
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue5
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                        End If
                    ElseIf objSelectZukei.intType = 23 Then
                        Dim widthx, heighty As Long
                        ' Type 23 is one and a half sizes long along its direction and half a size
                        ' across. An lngValue6 of 0 or 180 gives a wide box and any other value a
                        ' tall one. Example: lngValue5 40 gives 60 by 20 with lngValue6 0, and 20
                        ' by 60 with 90. With Scale_S above 1, both sides are multiplied by it.
                        Select Case objSelectZukei.lngValue6
                            Case 0, 180
                                widthx = objSelectZukei.lngValue5 * 1.5
                                heighty = objSelectZukei.lngValue5 / 2
                                If objSelectZukei.Scale_S > 1 Then
                                    widthx = objSelectZukei.lngValue5 * objSelectZukei.Scale_S * 1.5
                                    heighty = objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2
                                End If

                            Case Else
                                widthx = objSelectZukei.lngValue5 / 2
                                heighty = objSelectZukei.lngValue5 * 1.5
                                If objSelectZukei.Scale_S > 1 Then
                                    widthx = objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2
                                    heighty = objSelectZukei.lngValue5 * objSelectZukei.Scale_S * 1.5
                                End If
                        End Select
                        ' Unlike the other branches, the size here already includes the scale, so
                        ' origin and size agree.
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (widthx / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (heighty / 2)
                        objZukei.lngValue5 = widthx
                        objZukei.lngValue6 = heighty
                    ElseIf objSelectZukei.intType = 51 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue5
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)

                        End If

                    ElseIf objSelectZukei.intType = 59 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue5
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)

                        End If
                    ElseIf objSelectZukei.intType = 61 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue5
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)

                        End If
                    ElseIf objSelectZukei.intType = 63 Then
                        objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                        objZukei.lngValue5 = objSelectZukei.lngValue5
                        objZukei.lngValue6 = objSelectZukei.lngValue5
                        If objSelectZukei.Scale_S > 1 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)

                        End If

                    Else
                        ' The remaining types are a box two sizes long along the direction in
                        ' lngValue6 and one size across: a multiple of 180 gives horizontal,
                        ' anything else vertical. Example: lngValue5 30 at (400, 400) with
                        ' lngValue6 180 gives origin (370, 385) and 60 by 30; with 90 it gives
                        ' origin (385, 370) and 30 by 60.
                        If objSelectZukei.lngValue6 Mod 180 = 0 Then
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - objSelectZukei.lngValue5
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 / 2)
                            objZukei.lngValue5 = objSelectZukei.lngValue5 * 2
                            objZukei.lngValue6 = objSelectZukei.lngValue5
                            If objSelectZukei.Scale_S > 1 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S)
                                objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)

                            End If
                        Else
                            objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 / 2)
                            objZukei.lngValue2 = objSelectZukei.lngValue2 - objSelectZukei.lngValue5
                            objZukei.lngValue5 = objSelectZukei.lngValue5
                            objZukei.lngValue6 = objSelectZukei.lngValue5 * 2
                            If objSelectZukei.Scale_S > 1 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S / 2)
                                objZukei.lngValue2 = objSelectZukei.lngValue2 - (objSelectZukei.lngValue5 * objSelectZukei.Scale_S)

                            End If
                        End If
                    End If
                    ' The Kigou fields and the defaulted Scale_S are passed to the preview only
                    ' after the box is fixed.
                    objZukei.KigouMove = objSelectZukei.KigouMove
                    objZukei.KigouX = objSelectZukei.KigouX
                    objZukei.KigouY = objSelectZukei.KigouY
                    objZukei.Scale_S = objSelectZukei.Scale_S
                    If objZukei.Scale_S = 0 Then
                        objZukei.Scale_S = 1
                    End If
                    ' The offset is applied directly to the computed box: pass 0 adds the previous
                    ' position minus the drag origin, pass 1 the current position minus the
                    ' origin. The check in pass 0 is needed because a -99999 marker would place an
                    ' outline that no later call erases.
                    If intFlg = 0 Then
                        objZukei.lngValue1 = objZukei.lngValue1 - mlngStartX + mlngBeforeX
                        objZukei.lngValue2 = objZukei.lngValue2 - mlngStartY + mlngBeforeY
                        If Not mlngBeforeX = -99999 And Not mlngBeforeY = -99999 Then
                            objZukei.Draw(i)
                        End If
                    Else
                        objZukei.lngValue1 = objZukei.lngValue1 - mlngStartX + c2bX(X)
                        objZukei.lngValue2 = objZukei.lngValue2 - mlngStartY + c2bY(Y)
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                Next intFlg

                ' Stored only after both passes; the next call erases the box at this position.
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                SetROP2(i, lngDrawMode)
                pic.ReleaseClientDC()

            ' Preview of a rectangle spanning from the drag origin to the pointer, drawn as type
            ' 17 with a fixed sngValue9 of 1 and empty text.
            Case 7 ' 文字列の幅高さのプレビュー

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)
                'マウスカーソルの移動距離に合わせて幅と高さが変化する。
                'マウスカーソルの座標と移動時の矩形の座標を比較する
                For intFlg = 0 To 1

                    objZukei = New Zukei
                    objZukei.intType = 17   'プレビュー矩形
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.sngValue9 = 1
                    objZukei.strStrings = ""

                    ' lngValue3/lngValue4 form the opposite corner: the previous position in pass
                    ' 0 and the current one in pass 1. The origin stays at mlngStartX/mlngStartY
                    ' in both passes.
                    If intFlg = 0 Then
                        objZukei.lngValue3 = mlngBeforeX
                        objZukei.lngValue4 = mlngBeforeY
                        If Not mlngBeforeX = -99999 And Not mlngBeforeY = -99999 Then
                            objZukei.Draw(i)
                        End If
                    Else
                        objZukei.lngValue3 = c2bX(X)
                        objZukei.lngValue4 = c2bY(Y)
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                Next intFlg

                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Text frame edit: the selected shape's start point (lngValue1, lngValue2), end point
            ' (lngValue3, lngValue4), width lngValue5 and height lngValue6 are copied into a type
            ' 17 preview. Depending on the mode, one or more of them follow the drag.
            Case 41, 42, 43, 44, 45, 46 ' 文字列の移動及び幅高さの変更

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 17
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    objZukei.strStrings = ""
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    If objSelectZukei.lngValue3 < objSelectZukei.lngValue1 Then
                        ' lngDrawX is used here as a sign: -1 when the end point lies left of the
                        ' start point, so width changes follow the frame's direction. Example:
                        ' start X 300, end X 100, width 50 and a pointer move of -20 give 50 +
                        ' (-20 * -1) = 70.
                        lngDrawX = -1
                    Else
                        lngDrawX = 1
                    End If
                    Select Case mintCurrentMode
                        ' Whole text frame move: both points shift by the offset and width and
                        ' height are untouched.
                        Case 41 ' 文字列の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue3 = objZukei.lngValue3 + lngMovingX
                            objZukei.lngValue4 = objZukei.lngValue4 + lngMovingY
                        Case 42 ' 文字列の始点の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                        Case 43 ' 文字列の終点の移動
                            objZukei.lngValue3 = objZukei.lngValue3 + lngMovingX
                            objZukei.lngValue4 = objZukei.lngValue4 + lngMovingY
                        ' Width only, clamped to 10.
                        Case 44 ' 左幅の変更
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX * lngDrawX
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                        ' Width and height together, each clamped to 10 on its own.
                        Case 45 ' 左幅と高さの変更
                            objZukei.lngValue5 = objZukei.lngValue5 + lngMovingX * lngDrawX
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue5 < 10 Then
                                objZukei.lngValue5 = 10
                            End If
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                        Case 46 ' 高さの変更
                            objZukei.lngValue6 = objZukei.lngValue6 + lngMovingY
                            If objZukei.lngValue6 < 10 Then
                                objZukei.lngValue6 = 10
                            End If
                    End Select
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Creation preview: a type 0 box from the drag origin to the pointer, stored as an
            ' origin plus a signed width and height.
            Case 9, 12, 13 ' 寸法・建具記号等の作成

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1

                    objZukei = New Zukei
                    objZukei.intType = 0
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    If intFlg = 0 Then
                        ' Width and height are plain differences and turn negative when the
                        ' pointer is left of or above the origin; no clamp applies here. Example:
                        ' origin (100, 100) with the pointer at (60, 130) gives -40 by 30.
                        objZukei.lngValue5 = mlngBeforeX - mlngStartX
                        objZukei.lngValue6 = mlngBeforeY - mlngStartY
                        If Not mlngBeforeX = -99999 And Not mlngBeforeY = -99999 Then
                            objZukei.Draw(i)
                        End If
                    Else
                        objZukei.lngValue5 = c2bX(X) - mlngStartX
                        objZukei.lngValue6 = c2bY(Y) - mlngStartY
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                Next intFlg
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Line preview from the fixed start point to the pointer, drawn as type 25 with
            ' lngValue7 1. In these modes mlngBeforeX/mlngBeforeY take the end point actually
            ' drawn, held in lngDrawX/lngDrawY, rather than the converted pointer.
            Case 15, 17, 19, 21, 23, 25, 27, 29, 65, 70 ' 線分の始点設定後、線分の終点を定めるプレビュー表示時

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1

                    'マウスカーソルの座標と移動時の線分座標を比較する
                    objZukei = New Zukei
                    objZukei.intType = 25
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue7 = 1
                    If intFlg = 0 Then
                        objZukei.lngValue3 = mlngBeforeX
                        objZukei.lngValue4 = mlngBeforeY

                        lngDrawX = objZukei.lngValue3
                        lngDrawY = objZukei.lngValue4

                        If Not mlngBeforeX = -99999 And Not mlngBeforeY = -99999 Then
                            objZukei.Draw(i)
                        End If
                    Else
                        objZukei.lngValue3 = c2bX(X)
                        objZukei.lngValue4 = c2bY(Y)

                        ' 線分の自動角度補正
                        Dim angle1, angle2 As Short
                        angle1 = 0 : angle2 = 0
                        ' While gblnLineSw is set, modes 70 and 65 clear it and draw the end point
                        ' as given, so correction also stays off for later moves. Other modes pass
                        ' both points to SetLinePos_Hosei together with angle1 and angle2, which
                        ' are zeroed just above.
                        If gblnLineSw Then
                            If mintCurrentMode = 70 Then ' 中間点指示後の到着点指示なら
                                gblnLineSw = False
                            ElseIf mintCurrentMode = 65 Then ' 直線指示なら
                                gblnLineSw = False
                            Else
                                SetLinePos_Hosei(objZukei.lngValue1, objZukei.lngValue2, objZukei.lngValue3, objZukei.lngValue4, angle1, angle2)
                            End If
                        End If

                        ' Read after the correction call, so the stored previous position is the
                        ' end point Draw used. Pass 0 of the next call rebuilds the line from it,
                        ' and the XOR erase hits the same pixels even if the end point was
                        ' changed.
                        lngDrawX = objZukei.lngValue3
                        lngDrawY = objZukei.lngValue4

                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing

                Next intFlg

                Select Case mintCurrentMode
                    Case 15, 17, 19, 21 'Ｌ字曲線用
                End Select

                'マウス座標の設定
                mlngBeforeX = lngDrawX
                ' In pass 0 lngDrawX/lngDrawY get the old previous position, and pass 1 always
                ' overwrites them, so after the loop they hold the end point drawn in pass 1.
                mlngBeforeY = lngDrawY

                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Line edit: the selected line's two points are copied into a type 25 preview, and
            ' either both or one of them follow the drag offset.
            Case 47, 48, 49 ' 線分の移動設定時
                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)
                For intFlg = 0 To 1

                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 25
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4
                    objZukei.lngValue7 = 1
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    Select Case mintCurrentMode
                        ' Whole line move: both points shift together. Example: start (10, 10) and
                        ' end (110, 10) with offset (5, -3) give (15, 7) and (115, 7).
                        Case 47 ' 線分全体の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                            objZukei.lngValue3 = objZukei.lngValue3 + lngMovingX
                            objZukei.lngValue4 = objZukei.lngValue4 + lngMovingY
                        ' Only the start point follows the drag and the end point stays as stored;
                        ' mode 49 does the reverse.
                        Case 48 ' 始点の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                        Case 49 ' 終点の移動
                            objZukei.lngValue3 = objZukei.lngValue3 + lngMovingX
                            objZukei.lngValue4 = objZukei.lngValue4 + lngMovingY
                    End Select
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Rectangle edit previewed as type 18. Mode 50 moves the rectangle; modes 51 to 54
            ' drag a corner while keeping the selected shape's width-to-height proportion.
            Case 50, 51, 52, 53, 54 ' 長方形の移動及び幅高さの変更

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1

                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 18
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    objZukei.strStrings = ""
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    Select Case mintCurrentMode
                        Case 50 ' 長方形の移動
                            objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                            objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                        ' Top-left corner with a fixed proportion: each axis gives a scale factor
                        ' of new size over old, and the smaller one wins. The bottom-right corner
                        ' stays fixed. Example: origin (100, 200), size 100 by 50 and offset (10,
                        ' 0): 90/100 = 0.9 is below 50/50 = 1.0, so the preview is 90 by 45 at
                        ' origin (110, 205).
                        Case 51 ' 左上隅の移動
                            If (objSelectZukei.lngValue5 - lngMovingX) / objSelectZukei.lngValue5 < _
                            (objSelectZukei.lngValue6 - lngMovingY) / objSelectZukei.lngValue6 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + lngMovingX
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - _
                                (objSelectZukei.lngValue5 - lngMovingX) * objSelectZukei.lngValue6 / objSelectZukei.lngValue5
                                objZukei.lngValue5 = objSelectZukei.lngValue5 - lngMovingX
                                objZukei.lngValue6 = (objSelectZukei.lngValue5 - lngMovingX) * objSelectZukei.lngValue6 / objSelectZukei.lngValue5
                                ' Minimum width 10, with the height scaled to match and the origin
                                ' re-anchored on the original bottom-right corner. In the example,
                                ' a width below 10 gives 10 by 5 at (190, 245).
                                If objZukei.lngValue5 < 10 Then
                                    objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - 10
                                    objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - _
                                    (10 * objSelectZukei.lngValue6) / objSelectZukei.lngValue5
                                    objZukei.lngValue5 = 10
                                    objZukei.lngValue6 = (10 * objSelectZukei.lngValue6) / objSelectZukei.lngValue5
                                End If
                            Else
                                ' Height-driven case: the height follows the pointer and the width
                                ' is scaled from it, with the left edge placed so the right edge
                                ' stays. The clamp below sets height 10 and the matching width.
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - _
                                (objSelectZukei.lngValue6 - lngMovingY) * objSelectZukei.lngValue5 / objSelectZukei.lngValue6
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + lngMovingY
                                objZukei.lngValue5 = (objSelectZukei.lngValue6 - lngMovingY) * objSelectZukei.lngValue5 / objSelectZukei.lngValue6
                                objZukei.lngValue6 = objSelectZukei.lngValue6 - lngMovingY
                                If objZukei.lngValue6 < 10 Then
                                    objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - _
                                    (10 * objSelectZukei.lngValue5) / objSelectZukei.lngValue6
                                    objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - 10
                                    objZukei.lngValue5 = (10 * objSelectZukei.lngValue5) / objSelectZukei.lngValue6
                                    objZukei.lngValue6 = 10
                                End If
                            End If
                        ' Top-right corner: the width grows with X, the height shrinks with Y, and
                        ' again the smaller factor wins. The left edge never moves, so only the
                        ' top is re-anchored on the original bottom edge.
                        Case 52 ' 右上隅の移動
                            If (objSelectZukei.lngValue5 + lngMovingX) / objSelectZukei.lngValue5 < _
                            (objSelectZukei.lngValue6 - lngMovingY) / objSelectZukei.lngValue6 Then
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - _
                                (objSelectZukei.lngValue5 + lngMovingX) * objSelectZukei.lngValue6 / objSelectZukei.lngValue5
                                objZukei.lngValue5 = objSelectZukei.lngValue5 + lngMovingX
                                objZukei.lngValue6 = (objSelectZukei.lngValue5 + lngMovingX) * objSelectZukei.lngValue6 / objSelectZukei.lngValue5
                                If objZukei.lngValue5 < 10 Then
                                    objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - _
                                    (10 * objSelectZukei.lngValue6) / objSelectZukei.lngValue5
                                    objZukei.lngValue5 = 10
                                    objZukei.lngValue6 = (10 * objSelectZukei.lngValue6) / objSelectZukei.lngValue5
                                End If
                            Else
                                objZukei.lngValue2 = objSelectZukei.lngValue2 + lngMovingY
                                objZukei.lngValue5 = (objSelectZukei.lngValue6 - lngMovingY) * objSelectZukei.lngValue5 / objSelectZukei.lngValue6
                                objZukei.lngValue6 = objSelectZukei.lngValue6 - lngMovingY
                                If objZukei.lngValue6 < 10 Then
                                    objZukei.lngValue2 = objSelectZukei.lngValue2 + objSelectZukei.lngValue6 - 10
                                    objZukei.lngValue5 = (10 * objSelectZukei.lngValue5) / objSelectZukei.lngValue6
                                    objZukei.lngValue6 = 10
                                End If
                            End If
                        ' Bottom-right corner: the origin is fixed and only the sizes change.
                        ' Example: size 100 by 50 with offset (20, 30): 120/100 = 1.2 is below
                        ' 80/50 = 1.6, so the preview is 120 by 60.
                        Case 53 ' 右下隅の移動
                            If (objSelectZukei.lngValue5 + lngMovingX) / objSelectZukei.lngValue5 < _
                            (objSelectZukei.lngValue6 + lngMovingY) / objSelectZukei.lngValue6 Then
                                objZukei.lngValue5 = objSelectZukei.lngValue5 + lngMovingX
                                objZukei.lngValue6 = (objSelectZukei.lngValue5 + lngMovingX) * objSelectZukei.lngValue6 / objSelectZukei.lngValue5
                                If objZukei.lngValue5 < 10 Then
                                    objZukei.lngValue5 = 10
                                    objZukei.lngValue6 = (10 * objSelectZukei.lngValue6) / objSelectZukei.lngValue5
                                End If
                            Else
                                objZukei.lngValue5 = (objSelectZukei.lngValue6 + lngMovingY) * objSelectZukei.lngValue5 / objSelectZukei.lngValue6
                                objZukei.lngValue6 = objSelectZukei.lngValue6 + lngMovingY
                                If objZukei.lngValue6 < 10 Then
                                    objZukei.lngValue5 = (10 * objSelectZukei.lngValue5) / objSelectZukei.lngValue6
                                    objZukei.lngValue6 = 10
                                End If
                            End If
                        ' Bottom-left corner: the width-driven branch moves the left edge with X.
                        ' The height-driven branch scales the width from the new height and places
                        ' the left edge so the right edge stays.
                        Case 54 ' 左下隅の移動
                            If (objSelectZukei.lngValue5 - lngMovingX) / objSelectZukei.lngValue5 < _
                            (objSelectZukei.lngValue6 + lngMovingY) / objSelectZukei.lngValue6 Then
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + lngMovingX
                                objZukei.lngValue5 = objSelectZukei.lngValue5 - lngMovingX
                                objZukei.lngValue6 = (objSelectZukei.lngValue5 - lngMovingX) * objSelectZukei.lngValue6 / objSelectZukei.lngValue5
                                If objZukei.lngValue5 < 10 Then
                                    objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - 10
                                    objZukei.lngValue5 = 10
                                    objZukei.lngValue6 = (10 * objSelectZukei.lngValue6) / objSelectZukei.lngValue5
                                End If
                            Else
                                objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - _
                                (objSelectZukei.lngValue6 + lngMovingY) * objSelectZukei.lngValue5 / objSelectZukei.lngValue6
                                objZukei.lngValue5 = (objSelectZukei.lngValue6 + lngMovingY) * objSelectZukei.lngValue5 / objSelectZukei.lngValue6
                                objZukei.lngValue6 = objSelectZukei.lngValue6 + lngMovingY
                                If objZukei.lngValue6 < 10 Then
                                    objZukei.lngValue1 = objSelectZukei.lngValue1 + objSelectZukei.lngValue5 - _
                                    (10 * objSelectZukei.lngValue5) / objSelectZukei.lngValue6
                                    objZukei.lngValue5 = (10 * objSelectZukei.lngValue5) / objSelectZukei.lngValue6
                                    objZukei.lngValue6 = 10
                                End If
                            End If
                    End Select
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Ellipse move: the bounding box origin follows the drag offset, the size is kept, and
            ' the preview is drawn as type 0.
            Case 55 ' 楕円の移動

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1

                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 0
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    objZukei.lngValue1 = objZukei.lngValue1 + lngMovingX
                    objZukei.lngValue2 = objZukei.lngValue2 + lngMovingY
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        objZukei.Draw(i)
                    End If
                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()

            ' Terminal point drag, previewed as type 43. Mode 57 moves the selected shape's point
            ' (lngValue1, lngValue2) and mode 58 its point (lngValue3, lngValue4). When
            ' L_W.PhaseNo is 9, the adjoining shape is dragged along so the two stay joined.
            Case 57, 58 ' 端子の移動

                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1

                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    ' A neighbour is a type 43 shape with the same strStrings whose lngValue8 is
                    ' one less than the selected shape's in mode 57, or one more in mode 58.
                    ' Example: a selected lngValue8 of 5 links with 4 in mode 57 and with 6 in
                    ' mode 58.
                    If L_W.PhaseNo = 9 Then
                        If mintCurrentMode = 57 Then ' 端子左上始点の移動
                            '同じ図形を選択
                            For Each objSelectZukei2 In mcolZukeis
                                If objSelectZukei2.intType = 43 And objSelectZukei2.strStrings = objSelectZukei.strStrings And _
                                objSelectZukei2.lngValue8 = objSelectZukei.lngValue8 - 1 Then
                                    Exit For
                                End If
                            Next objSelectZukei2
                        Else
                            '同じ図形を選択
                            For Each objSelectZukei2 In mcolZukeis
                                If objSelectZukei2.intType = 43 And objSelectZukei2.strStrings = objSelectZukei.strStrings And _
                                objSelectZukei2.lngValue8 = objSelectZukei.lngValue8 + 1 Then
                                    Exit For
                                End If
                            Next objSelectZukei2
                        End If
                    Else
                        ' Outside phase 9 no neighbour is used, so only the selected shape is
                        ' previewed.
                        objSelectZukei2 = Nothing
                    End If

                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 43
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    ' objZukei2 is only built when a neighbour was found, and each later use
                    ' checks the same condition.
                    If Not objSelectZukei2 Is Nothing Then   ' 追加 '
                        objZukei2 = New Zukei
                        objZukei2.intType = 43
                        objZukei2.lngValue1 = objSelectZukei2.lngValue1
                        objZukei2.lngValue2 = objSelectZukei2.lngValue2
                        objZukei2.lngValue3 = objSelectZukei2.lngValue3
                        objZukei2.lngValue4 = objSelectZukei2.lngValue4
                        objZukei2.lngValue5 = objSelectZukei2.lngValue5
                        objZukei2.lngValue6 = objSelectZukei2.lngValue6
                    End If
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    If mintCurrentMode = 57 Then ' 端子左上隅の移動
                        ' Mode 57 moves the selected shape's first point and the neighbour's
                        ' second point by the same offset; mode 58 moves the selected shape's
                        ' second point and the neighbour's first point. The offset is added to the
                        ' stored values, so each pass is independent of the last.
                        objZukei.lngValue1 = objSelectZukei.lngValue1 + lngMovingX
                        objZukei.lngValue2 = objSelectZukei.lngValue2 + lngMovingY
                        If Not objSelectZukei2 Is Nothing Then   ' 追加 '
                            objZukei2.lngValue3 = objSelectZukei2.lngValue3 + lngMovingX
                            objZukei2.lngValue4 = objSelectZukei2.lngValue4 + lngMovingY
                        End If
                    Else       ' 端子右下隅の移動
                        objZukei.lngValue3 = objSelectZukei.lngValue3 + lngMovingX
                        objZukei.lngValue4 = objSelectZukei.lngValue4 + lngMovingY
                        If Not objSelectZukei2 Is Nothing Then   ' 追加 '
                            objZukei2.lngValue1 = objSelectZukei2.lngValue1 + lngMovingX
                            objZukei2.lngValue2 = objSelectZukei2.lngValue2 + lngMovingY
                        End If
                    End If
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        ' Both previews use the same XOR pen, so pass 0 erases both outlines and
                        ' pass 1 draws both again.
                        objZukei.Draw(i)
                        If Not objSelectZukei2 Is Nothing Then   ' 追加 '
                            objZukei2.Draw(i)
                        End If
                    End If
                    ' Each pass clears these references and repeats the selection and neighbour
                    ' search from the collection.
                    objZukei = Nothing
                    objSelectZukei = Nothing
                    objZukei2 = Nothing       ' 追加 '
                    objSelectZukei2 = Nothing   ' 追加 '

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()
            ' Reference block point drag, previewed as type 53. As in the terminal modes, mode 72
            ' moves the first point and mode 73 the second. A type 53 neighbour found by lngValue8
            ' moves along, here regardless of phase and of strStrings.
            Case 72, 73 ' 基準ブロックの移動
                i = pic.GetClientDC
                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei
                    If mintCurrentMode = 72 Then '左上始点の移動
                        '同じ図形を選択
                        For Each objSelectZukei2 In mcolZukeis
                            If objSelectZukei2.intType = 53 And _
                            objSelectZukei2.lngValue8 = objSelectZukei.lngValue8 - 1 Then
                                Exit For
                            End If
                        Next objSelectZukei2
                    Else
                        Dim flg As Short = 0
                        '同じ図形を選択
                        For Each objSelectZukei2 In mcolZukeis
                            If objSelectZukei2.intType = 53 And _
                            objSelectZukei2.lngValue8 = objSelectZukei.lngValue8 + 1 Then
                                flg = 1
                                Exit For
                            End If
                        Next objSelectZukei2
                        ' If no block numbered one higher exists, mode 73 wraps to the first block
                        ' of the same hundred. Example: lngValue8 305 with no 306 gives Int(305 /
                        ' 100) = 3, so it searches for 301.
                        If flg = 0 Then
                            Dim newvar As Short
                            newvar = CShort(Int(objSelectZukei.lngValue8 / 100))
                            For Each objSelectZukei2 In mcolZukeis
                                If objSelectZukei2.intType = 53 And _
                                objSelectZukei2.lngValue8 = newvar * 100 + 1 Then
                                    flg = 1
                                    Exit For
                                End If
                            Next objSelectZukei2
                        End If
                    End If
                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 53
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4
                    objZukei.lngValue5 = objSelectZukei.lngValue5
                    objZukei.lngValue6 = objSelectZukei.lngValue6
                    ' The neighbour preview copies all six values, so its unmoved point keeps its
                    ' stored position.
                    If Not objSelectZukei2 Is Nothing Then
                        objZukei2 = New Zukei
                        objZukei2.intType = 53
                        objZukei2.lngValue1 = objSelectZukei2.lngValue1
                        objZukei2.lngValue2 = objSelectZukei2.lngValue2
                        objZukei2.lngValue3 = objSelectZukei2.lngValue3
                        objZukei2.lngValue4 = objSelectZukei2.lngValue4
                        objZukei2.lngValue5 = objSelectZukei2.lngValue5
                        objZukei2.lngValue6 = objSelectZukei2.lngValue6
                    End If
                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    If mintCurrentMode = 72 Then '左上隅の移動
                        objZukei.lngValue1 = objSelectZukei.lngValue1 + lngMovingX
                        objZukei.lngValue2 = objSelectZukei.lngValue2 + lngMovingY
                        If Not objSelectZukei2 Is Nothing Then
                            objZukei2.lngValue3 = objSelectZukei2.lngValue3 + lngMovingX
                            objZukei2.lngValue4 = objSelectZukei2.lngValue4 + lngMovingY
                        End If
                    Else '右下隅の移動
                        objZukei.lngValue3 = objSelectZukei.lngValue3 + lngMovingX
                        objZukei.lngValue4 = objSelectZukei.lngValue4 + lngMovingY
                        If Not objSelectZukei2 Is Nothing Then
                            objZukei2.lngValue1 = objSelectZukei2.lngValue1 + lngMovingX
                            objZukei2.lngValue2 = objSelectZukei2.lngValue2 + lngMovingY
                        End If
                    End If
                    '前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        '何もしない
                    Else
                        objZukei.Draw(i)
                        If Not objSelectZukei2 Is Nothing Then
                            objZukei2.Draw(i)
                        End If
                    End If
                    objZukei = Nothing
                    objSelectZukei = Nothing
                    objZukei2 = Nothing
                    objSelectZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg
                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()
            ' Arrow point drag: the selected shape is previewed as type 46 from its two points. In
            ' phase 9, mode 67 looks for a type 46 neighbour one number lower and mode 68 for a
            ' type 43 neighbour one number higher, both with the same strStrings; the neighbour
            ' preview is built as type 43 either way.
            Case 67, 68 ' 図形の移動
                i = pic.GetClientDC
                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1

                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei

                    If L_W.PhaseNo = 9 Then

                        If mintCurrentMode = 67 Then ' 左矢印の移動
                            ' 同じ図形を選択
                            For Each objSelectZukei2 In mcolZukeis
                                If objSelectZukei2.intType = 46 And objSelectZukei2.strStrings = objSelectZukei.strStrings And _
                                objSelectZukei2.lngValue8 = objSelectZukei.lngValue8 - 1 Then
                                    Exit For
                                End If
                            Next objSelectZukei2
                        Else
                            '同じ図形を選択
                            For Each objSelectZukei2 In mcolZukeis
                                If objSelectZukei2.intType = 43 And objSelectZukei2.strStrings = objSelectZukei.strStrings And _
                                objSelectZukei2.lngValue8 = objSelectZukei.lngValue8 + 1 Then
                                    Exit For
                                End If
                            Next objSelectZukei2
                        End If
                    Else
                        objSelectZukei2 = Nothing
                    End If

                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 46
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4

                    If Not objSelectZukei2 Is Nothing Then
                        objZukei2 = New Zukei
                        objZukei2.intType = 43
                        objZukei2.lngValue1 = objSelectZukei2.lngValue1
                        objZukei2.lngValue2 = objSelectZukei2.lngValue2
                        objZukei2.lngValue3 = objSelectZukei2.lngValue3
                        objZukei2.lngValue4 = objSelectZukei2.lngValue4
                        objZukei2.lngValue5 = objSelectZukei2.lngValue5
                        objZukei2.lngValue6 = objSelectZukei2.lngValue6
                    End If

                    ' 移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If

                    '移動量の計算

                    If mintCurrentMode = 67 Then
                        ' Mode 67 moves the arrow's first point and the neighbour's second point;
                        ' mode 68 moves the arrow's second point and the neighbour's first point.
                        objZukei.lngValue1 = objSelectZukei.lngValue1 + lngMovingX
                        objZukei.lngValue2 = objSelectZukei.lngValue2 + lngMovingY
                        If Not objSelectZukei2 Is Nothing Then
                            objZukei2.lngValue3 = objSelectZukei2.lngValue3 + lngMovingX
                            objZukei2.lngValue4 = objSelectZukei2.lngValue4 + lngMovingY
                        End If
                    Else
                        objZukei.lngValue3 = objSelectZukei.lngValue3 + lngMovingX
                        objZukei.lngValue4 = objSelectZukei.lngValue4 + lngMovingY

                        If Not objSelectZukei2 Is Nothing Then
                            objZukei2.lngValue1 = objSelectZukei2.lngValue1 + lngMovingX
                            objZukei2.lngValue2 = objSelectZukei2.lngValue2 + lngMovingY
                        End If
                    End If
                    ' 前回図形を書き変える
                    If mlngBeforeX = -99999 Or mlngBeforeY = -99999 Then
                        ' 何もしない
                    Else
                        objZukei.Draw(i)
                        If Not objSelectZukei2 Is Nothing Then
                            objZukei2.Draw(i)
                        End If
                    End If
                    objZukei = Nothing
                    objSelectZukei = Nothing
                    objZukei2 = Nothing
                    objSelectZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg
                ' ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()
            ' Drag of the arrow of a reflected terminal: the type 43 preview keeps both points
            ' (lngValue1 to lngValue4) and shifts only lngValue5/lngValue6 by the drag offset.
            Case 56 ' 端子(反映)の矢印の移動
                i = pic.GetClientDC

                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei

                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 43
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4

                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    objZukei.lngValue5 = objSelectZukei.lngValue5 + lngMovingX
                    objZukei.lngValue6 = objSelectZukei.lngValue6 + lngMovingY


                    ' The previous position is updated inside the loop, so this check passes in
                    ' pass 1 and only skips pass 0 while the -99999 marker is set.
                    If Not mlngBeforeX = -99999 And Not mlngBeforeY = -99999 Then
                        objZukei.Draw(i)
                    End If

                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg

                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()
            ' The same drag for the reflected line of a reference block, previewed as type 53: the
            ' points stay and lngValue5/lngValue6 follow the drag offset.
            Case 71 ' 基準ブロックの反映線分の移動
                i = pic.GetClientDC
                lngStartPointX = CreatePen(0, 1, RGB(255, 255, 0)) 'ペン作成
                lngStartPointY = SelectObject(i, lngStartPointX)     'ペンを選択
                lngDrawMode = SetROP2(i, 7)

                For intFlg = 0 To 1
                    '規定する図形を選択
                    For Each objSelectZukei In mcolZukeis
                        If objSelectZukei.blnSelect = True Then
                            Exit For
                        End If
                    Next objSelectZukei

                    '図形を定義する
                    objZukei = New Zukei
                    objZukei.intType = 53
                    objZukei.lngValue1 = objSelectZukei.lngValue1
                    objZukei.lngValue2 = objSelectZukei.lngValue2
                    objZukei.lngValue3 = objSelectZukei.lngValue3
                    objZukei.lngValue4 = objSelectZukei.lngValue4

                    '移動量を求める
                    If intFlg = 0 Then
                        lngMovingX = mlngBeforeX - mlngStartX
                        lngMovingY = mlngBeforeY - mlngStartY
                    Else
                        lngMovingX = c2bX(X) - mlngStartX
                        lngMovingY = c2bY(Y) - mlngStartY
                    End If
                    '移動量の計算
                    objZukei.lngValue5 = objSelectZukei.lngValue5 + lngMovingX
                    objZukei.lngValue6 = objSelectZukei.lngValue6 + lngMovingY

                    ' As in mode 56, pass 1 always draws, because the previous position was set at
                    ' the end of pass 0.
                    If Not mlngBeforeX = -99999 And Not mlngBeforeY = -99999 Then
                        objZukei.Draw(i)
                    End If

                    objZukei = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next intFlg
                'ダミーペン消去
                SelectObject(i, lngStartPointY)
                DeleteObject(lngStartPointX)
                SetROP2(i, lngDrawMode)

                pic.ReleaseClientDC()
        End Select
    End Sub

End Module
