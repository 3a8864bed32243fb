' Handles mouse movement over the drawing on the selected tab: it either changes the mouse pointer
' near a resize handle or draws a yellow-pen XOR rubber band that previews a figure being placed,
' moved or resized. LEAD_MouseMove chooses the work from mintCurrentMode. It builds throwaway
' Zukei copies from mlngStartX/Y, the cursor and, in editing modes, a selected figure in
' mcolZukeis, then calls their Draw on the control's client DC. Successive calls are linked by
' module state: mlngBeforeX/Y hold the last drawn position, with -99999 meaning nothing is on
' screen, and mlngStartX/Y must already hold the drag start.
Partial Module basZumen
    ''' <summary>
    ''' Previews the pending edit with XOR drawing on each mouse move, and mintCurrentMode picks the
    ''' branch. Each drawing branch runs two passes. Pass 0 redraws the frame of the previous move
    ''' from mlngBeforeX/Y, and because XOR drawing twice restores the pixels, this erases it. Pass
    ''' 1 then draws the frame for the current cursor. Both passes must build the same geometry from
    ''' the same inputs, or stale lines stay on screen. X and Y go through c2bX/c2bY before being
    ''' compared with mlngStartX/Y.
    ''' </summary>
    Public Sub LEAD_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)

        'オブジェクト
        Dim pt As Short
        ' Each handle in mcolSizeHandles carries a position in lngX/lngY and the pointer value to
        ' show when the cursor is over it.
        Dim sz As SizeHandle

        '図面データ
        Dim zuCurrentZ As Zukei = Nothing
        ' Preview copy rebuilt on every pass. Coordinates are changed only on this copy, so the
        ' stored figure's position is not altered while the mouse moves.
        Dim zuSelectZ As Zukei = Nothing
        '対になる図面データ
        Dim zuPairSelectZ As Zukei = Nothing
        ' The stored neighbour of the selected segment in the chain-editing modes 57, 58, 67, 68,
        ' 72 and 73. zuPairSelectZ is its preview copy, and Nothing here means no neighbour is
        ' drawn.
        Dim zuPairZ As Zukei = Nothing
        ' The end point of the line preview as actually drawn in the line-drawing modes. It is
        ' kept so it can become the next erase position.
        Dim lngEndX As Integer, lngEndY As Integer
        Dim dx As Integer, dy As Integer
        Dim intHoseiX As Short, intHoseiY As Short
        ' Width and height of the preview box for symbol type 23 in mode 40. They are computed
        ' with CLng before being halved to find the corner.
        Dim n As Long, o As Long
        ' Set to 1 when a neighbour search stops on a match. The value 0 after a search tells the
        ' code that zuPairZ must not be used.
        Dim intFound As Short
        ' The hundreds part of value8, used by mode 73 to find the first segment of the same
        ' group.
        Dim intGroup As Short

        Dim intTabIndex As Short
        Dim udt As AxTalsaZa.AxLEAD

        ' Either 1 or -1 in modes 41 to 46, recording which side of value1 the box opens to, so a
        ' drag away from the anchor widens the box on either side.
        Dim varX1 As Integer

        Dim hDC As Integer
        Dim hPen, hPenOLD As Integer
        ' The raster mode that was in effect before the switch to XOR. It is put back before the
        ' DC is released, so later drawing on the control is not left in XOR mode.
        Dim Rop As Long

        ' Each tab has its own LEAD control, and the one under the selected tab is the one drawn
        ' on.
        intTabIndex = frmMain.TabControl.SelectedIndex
        udt = frmMain.leadMain(intTabIndex)

        ' Select Case in Visual Basic does not fall through. A Case line with no body, such as
        ' Case 3 just above Case 4, matches its mode and then does nothing. So only the values
        ' written on the line just above a block of statements reach that block. Modes with no
        ' Case at all, and the empty ones, leave the screen and mlngBeforeX/Y untouched.
        Select Case mintCurrentMode

            ' Mode 2 draws nothing. It refreshes the scale and origin in basFanPlanning.L_W from
            ' the control's source and destination sizes, then picks the mouse pointer by testing
            ' the distance to each resize handle.
            Case 2

                With udt

                    ' Guards the divisions below against a zero SrcWidth.
                    If .SrcWidth = 0 Then Exit Sub

                    '倍率と原点の算出
                    basFanPlanning.L_W.Ratio = .DstWidth / .SrcWidth
                    ' The offsets turn the display origin back into source units. DstLeft -100
                    ' with the sizes above gives OffsetX 200. The Y offset also uses the width
                    ' ratio, so both axes share one scale.
                    basFanPlanning.L_W.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
                    ' Example: SrcWidth 1000, DstWidth 500 and DstTop -40 give Ratio 0.5 and
                    ' OffsetY 80. These values go into shared state on each move in this mode, so
                    ' later readers of L_W see the latest view.
                    basFanPlanning.L_W.OffsetY = -.DstTop * .SrcWidth / .DstWidth

                    'マウスポインタの設定
                    .MousePointer = 0
                    ' The first handle within 3 units of the cursor wins, and later handles are
                    ' not checked.
                    For Each sz In mcolSizeHandles
                        ' Handle positions are passed through m2tX/m2tY so they are in the same
                        ' units as X and Y before the straight-line distance is taken. Example: a
                        ' handle mapped to (50,50) with the cursor at (52,52) gives about 2.83 and
                        ' matches. At (53,52) it gives about 3.61 and does not.
                        If Math.Sqrt((m2tX(sz.lngX) - X) ^ 2 + (m2tY(sz.lngY) - Y) ^ 2) <= 3 Then
                            ' When no handle is within reach, the pointer keeps the value 0 set
                            ' before the loop, so moving off a handle puts the pointer back.
                            .MousePointer = sz.intMousePointer
                            Exit For
                        End If
                    Next
                End With

            Case 3
            Case 4
            Case 5
            Case 6
            ' Mode 7 previews a label box of type 17 placed from the drag start to the cursor.
            ' Modes 3 to 6 end at their empty cases and draw nothing.
            Case 7

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                ' Solid yellow pen one pixel wide; style 0 is PS_SOLID.
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                ' CreatePen makes a new GDI pen on every move. Each drawing branch deletes it
                ' before leaving, so a long drag does not pile up pens.
                hPenOLD = SelectObject(hDC, hPen)
                ' Raster mode 7 is R2_XORPEN. Drawing the same shape twice leaves the screen as it
                ' was, which is what lets pass 0 erase the previous frame. The returned mode is
                ' kept so it can be put back before the DC is released.
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1
                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    zuCurrentZ = New Zukei
                    ' The box size comes from the current caption text and LayIni.Moji0.
                    ' value1/value2 stay at the drag start while value3/value4 follow the cursor.
                    With zuCurrentZ
                        .intType = 17
                        .lngValue1 = mlngStartX
                        .lngValue2 = mlngStartY
                        ' Width and height are recomputed on both passes from the caption text
                        ' box. Pass 0 erases the previous frame exactly only while the caption
                        ' text and LayIni.Moji0 are the same as on the previous move.
                        .lngValue5 = GetLabelBoxWidth(frmMain.txtLabelBoxCaption.Text, LayIni.Moji0)
                        .lngValue6 = GetLabelBoxHeight(frmMain.txtLabelBoxCaption.Text, LayIni.Moji0)
                        .lngValue7 = LayIni.Moji0
                        .sngValue9 = 1
                        .strStrings = ""
                    End With
                    If pt = 0 Then
                        With zuCurrentZ
                            .lngValue3 = mlngBeforeX
                            .lngValue4 = mlngBeforeY
                            ' -99999 marks that no frame has been drawn yet, so there is nothing
                            ' to erase. Drawing here anyway would leave an unmatched XOR image on
                            ' screen.
                            If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                                .Draw(hDC)
                            End If
                        End With
                    Else
                        With zuCurrentZ
                            .lngValue3 = c2bX(X)
                            .lngValue4 = c2bY(Y)
                            .Draw(hDC)
                        End With
                    End If
                    zuCurrentZ = Nothing
                Next
                ' Saved so the next call can erase exactly this frame.
                mlngBeforeX = c2bX(X)
                ' Assigned only after both passes, so pass 0 above still reads the position drawn
                ' by the previous call.
                mlngBeforeY = c2bY(Y)

                ' The old pen goes back into the DC before DeleteObject, since a pen still
                ' selected into a DC cannot be deleted. The raster mode is restored next and the
                ' DC released last. Every branch keeps this order.
                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)

                udt.ReleaseClientDC()

            ' Mode 8 has its own Case with no statements, so it draws nothing and leaves
            ' mlngBeforeX/Y as they were.
            Case 8

            ' Modes 9, 12 and 13 share one rectangle rubber band, and nothing in this branch tells
            ' them apart.
            Case 9, 12, 13

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                For pt = 0 To 1

                    zuCurrentZ = New Zukei
                    ' Rectangle anchored at the drag start. value5/value6 are the signed span to
                    ' the cursor: start (100,100) with the cursor at (60,130) gives -40 and 30.
                    zuCurrentZ.intType = 0
                    zuCurrentZ.lngValue1 = mlngStartX
                    zuCurrentZ.lngValue2 = mlngStartY

                    If pt = 0 Then
                        '第1点において過去のオブジェクトを消し、カレントをもとに書く
                        zuCurrentZ.lngValue5 = mlngBeforeX - mlngStartX
                        zuCurrentZ.lngValue6 = mlngBeforeY - mlngStartY
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            zuCurrentZ.Draw(hDC)
                        End If

                    Else
                        '第2点において過去のオブジェクトを消し、カレントをもとに書く
                        zuCurrentZ.lngValue5 = c2bX(X) - mlngStartX
                        zuCurrentZ.lngValue6 = c2bY(Y) - mlngStartY
                        zuCurrentZ.Draw(hDC)
                    End If
                    zuCurrentZ = Nothing

                Next
                ' Stored after the loop, so on the next call pass 0 rebuilds the span from exactly
                ' this cursor position and erases this rectangle.
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)

                udt.ReleaseClientDC()

            Case 10
            Case 11
            Case 14
            ' Only the values on this line reach the line preview. Modes 10, 11 and 14 stop at
            ' their empty cases.
            Case 15, 17, 19, 21, 23, 25, 27, 29, 65, 70

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                For pt = 0 To 1

                    zuCurrentZ = New Zukei
                    ' Line preview (type 25) from the drag start to the cursor.
                    zuCurrentZ.intType = 25
                    zuCurrentZ.lngValue1 = mlngStartX
                    zuCurrentZ.lngValue2 = mlngStartY
                    zuCurrentZ.lngValue7 = 1
                    If pt = 0 Then
                        '第1点において過去のオブジェクトを消し、カレントをもとに書く
                        zuCurrentZ.lngValue3 = mlngBeforeX
                        ' Pass 0 must redraw the line exactly as pass 1 drew it last time. It
                        ' therefore takes the stored end point as it is and does not run the
                        ' position correction again.
                        zuCurrentZ.lngValue4 = mlngBeforeY

                        ' Pass 0 fills lngEndX/Y too, but pass 1 always overwrites them before
                        ' they are stored.
                        lngEndX = zuCurrentZ.lngValue3
                        lngEndY = zuCurrentZ.lngValue4

                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            zuCurrentZ.Draw(hDC)
                        End If
                    Else
                        '第2点において過去のオブジェクトを消し、カレントをもとに書く
                        zuCurrentZ.lngValue3 = c2bX(X)
                        zuCurrentZ.lngValue4 = c2bY(Y)

                        ' The correction amounts start at zero on every move.
                        intHoseiX = 0
                        intHoseiY = 0
                        ' The correction runs only while gblnLineSw is set, and only on pass 1.
                        ' This is why mlngBeforeX/Y must keep the corrected end point rather than
                        ' the cursor.
                        If gblnLineSw Then
                            Select Case mintCurrentMode
                                ' Modes 70 and 65 clear gblnLineSw instead of adjusting the line.
                                ' Later moves then skip the adjustment until the flag is set
                                ' again.
                                Case 70
                                    gblnLineSw = False
                                Case 65
                                    gblnLineSw = False
                                ' Every other listed mode passes the start point, the cursor end
                                ' point and the two zeroed correction amounts to SetLinePos_Hosei.
                                Case Else
                                    '通常制御の場合
                                    Call SetLinePos_Hosei(zuCurrentZ.lngValue1, zuCurrentZ.lngValue2, zuCurrentZ.lngValue3, zuCurrentZ.lngValue4, intHoseiX, intHoseiY)
                            End Select
                        End If
                        ' The end point is read back only after SetLinePos_Hosei, so
                        ' lngEndX/lngEndY hold what was actually drawn.
                        lngEndX = zuCurrentZ.lngValue3
                        lngEndY = zuCurrentZ.lngValue4
                        zuCurrentZ.Draw(hDC)

                    End If
                    zuCurrentZ = Nothing

                Next

                Select Case mintCurrentMode

                    Case 15, 17, 19, 21
                    Case 16
                    Case 18
                    Case 20

                End Select

                ' The drawn end point becomes the erase position for the next call, not the raw
                ' cursor. If the end point was changed by the adjustment, storing c2bX(X) instead
                ' would miss it and leave the old line on screen.
                mlngBeforeX = lngEndX
                mlngBeforeY = lngEndY


                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)

                udt.ReleaseClientDC()

            Case 16
            Case 18
            Case 20
            Case 22
            Case 24
            Case 26
            Case 28
            ' Modes 16, 18, 20, 22, 24, 26 and 28 stop at their empty cases. Modes 30 and 32 to 39
            ' move or resize the rectangle of one selected figure, and each value chooses which
            ' edge or corner follows the drag. Mode 31 has its own Case further down.
            Case 30, 32, 33, 34, 35, 36, 37, 38, 39

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く

                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        ' The selected figure is searched for again on each pass, starting from
                        ' the beginning of mcolZukeis. Both passes therefore work on the same
                        ' figure as long as the selection is unchanged.
                        If zuCurrentZ.blnSelect Then

                            ' With mcintRangeMode 1, the search skips every selected figure except
                            ' one of type 44 whose lngGroopNo is not 8888, and stops on the first
                            ' such figure. Example: selected figures of type 0 in group 8888, then
                            ' type 44 in group 8888, then type 44 in group 3 end the loop on the
                            ' third.
                            If mcintRangeMode = 1 Then
                                If zuCurrentZ.intType = 0 And zuCurrentZ.lngGroopNo = 8888 Then
                                    'do nothing
                                ElseIf zuCurrentZ.intType <> 44 Then
                                    'do nothing
                                ElseIf zuCurrentZ.lngGroopNo = 8888 Then
                                    'do nothing
                                Else
                                    Exit For
                                End If

                            Else
                                ' In any other range mode the first selected figure is used,
                                ' whatever its type or group.
                                Exit For
                            End If
                        End If
                    Next
                    zuSelectZ = New Zukei
                    With zuSelectZ
                        ' The preview is always type 0, the same rectangle figure that modes 9, 12
                        ' and 13 draw, whatever the selected figure's type.
                        .intType = 0
                        ' The preview starts from the stored corner in value1/value2 and the size
                        ' in value5/value6. dx and dy below are measured from the drag start, not
                        ' from the previous move, so each pass works out the whole change afresh.
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue5 = zuCurrentZ.lngValue5
                        .lngValue6 = zuCurrentZ.lngValue6
                        .sngValue9 = zuCurrentZ.sngValue9
                        '動かし量
                        If pt = 0 Then
                            ' On the first move mlngBeforeX/Y still hold -99999, so dx and dy are
                            ' huge values with no meaning here. The sentinel test before Draw
                            ' keeps them off the screen.
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        'サイズ変更
                        Select Case mintCurrentMode
                            Case 30
                                ' Mode 30 shifts the rectangle by the drag and leaves its size
                                ' unchanged, so no minimum size is needed.
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                            Case 31
                            ' Mode 32 drags the corner at value1/value2. The corner follows the
                            ' cursor and the size shrinks by the same amount, so the opposite
                            ' corner stays put. Example: corner (100,100) with size 50 by 40,
                            ' dragged by (10,5), gives corner (110,105) and size 40 by 35.
                            Case 32

                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                                .lngValue5 = .lngValue5 - dx
                                .lngValue6 = .lngValue6 - dy
                                ' If the width drops below 10, it is pinned to 10 against the far
                                ' edge. Example: value1 100 and width 50 dragged by dx 45 give
                                ' width 5, so width becomes 10 and value1 becomes 100 + 50 - 10 =
                                ' 140, keeping the far edge at 150.
                                If .lngValue5 < 10 Then
                                    .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10
                                    .lngValue5 = 10
                                End If
                                ' The height clamp mirrors the width clamp: the edge at value2 +
                                ' value6 stays fixed while the height is held at 10.
                                If .lngValue6 < 10 Then
                                    .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10
                                    .lngValue6 = 10
                                End If
                            ' Mode 33 moves only the edge at value2. The opposite edge stays where
                            ' it was, and a height below 10 is pinned against that edge.
                            Case 33

                                .lngValue2 = .lngValue2 + dy
                                .lngValue6 = .lngValue6 - dy
                                If .lngValue6 < 10 Then
                                    .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10
                                    .lngValue6 = 10
                                End If

                            ' Mode 34 drags the corner that joins the value2 edge with the far X
                            ' edge: dx changes the width and dy moves the value2 edge.
                            Case 34

                                .lngValue2 = .lngValue2 + dy
                                .lngValue5 = .lngValue5 + dx
                                .lngValue6 = .lngValue6 - dy
                                ' This handle does not move value1, so clamping the width needs no
                                ' change of position.
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10
                                    .lngValue6 = 10
                                End If
                            ' Mode 35 moves only the far X edge. value1 stays put, so clamping the
                            ' width needs no position change.
                            Case 35

                                .lngValue5 = .lngValue5 + dx
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                            ' Mode 36 drags the corner opposite value1/value2 and changes only the
                            ' size. Example: size 50 by 40 dragged by (-45,-10) gives 5 by 30, and
                            ' the width is then raised to 10.
                            Case 36

                                .lngValue5 = .lngValue5 + dx
                                .lngValue6 = .lngValue6 + dy
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                            ' Mode 37 moves only the far Y edge, with the height held at 10 or
                            ' more.
                            Case 37

                                .lngValue6 = .lngValue6 + dy
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                            ' Mode 38 drags the value1 edge together with the far Y edge. Only the
                            ' width clamp has to move value1 to keep the far X edge fixed.
                            Case 38

                                .lngValue1 = .lngValue1 + dx
                                .lngValue5 = .lngValue5 - dx
                                .lngValue6 = .lngValue6 + dy
                                If .lngValue5 < 10 Then
                                    .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                            ' Mode 39 moves only the value1 edge, keeping the far X edge fixed
                            ' when the width reaches its minimum of 10.
                            Case 39

                                .lngValue1 = .lngValue1 + dx
                                .lngValue5 = .lngValue5 - dx
                                If .lngValue5 < 10 Then
                                    .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10
                                    .lngValue5 = 10
                                End If
                        End Select

                        ' On pass 1 this check sees the values stored at the end of pass 0, so it
                        ' only holds back the erase on the very first move.
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    ' Stored on every pass. The value left after pass 1 is the erase position for
                    ' the next call.
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Mode 31 moves the first selected figure, with no range-mode filter and whatever its
            ' type. The preview is type 27 shifted by dx/dy.
            Case 31

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        ' The first selected figure in mcolZukeis is taken. Later selected figures
                        ' are not previewed.
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next
                    zuSelectZ = New Zukei
                    With zuSelectZ
                        ' The Kigou fields and Scale_S are copied so the preview is drawn from the
                        ' same settings as the selected figure.
                        .intType = 27
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue5 = zuCurrentZ.lngValue5
                        .lngValue6 = zuCurrentZ.lngValue6
                        .lngValue7 = zuCurrentZ.lngValue7
                        .KigouMove = zuCurrentZ.KigouMove '変更時に記号を考慮　追加'2020/11/18
                        .KigouX = zuCurrentZ.KigouX       '変更時に記号を考慮　追加'2020/11/18
                        .KigouY = zuCurrentZ.KigouY       '変更時に記号を考慮　追加'2020/11/18
                        .Scale_S = zuCurrentZ.Scale_S     '変更時に記号を考慮　追加'2020/11/18

                        ' An unset scale of 0 is treated as 1.
                        If .Scale_S = 0 Then
                            .Scale_S = 1
                        End If

                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        'サイズ変更
                        Select Case mintCurrentMode
                            Case 31
                                ' Only the position follows the drag in this mode. value5 to
                                ' value7 keep the selected figure's values on both passes.
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                        End Select

                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            ' Text and value9 are set only when drawing. Both passes still match,
                            ' since both take them from the same figure.
                            .strStrings = zuCurrentZ.strStrings
                            .sngValue9 = zuCurrentZ.sngValue9
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Mode 40 moves a symbol. Its preview is a bounding rectangle whose size depends on
            ' the symbol's type, and both passes shift it by the drag in the same way.
            Case 40

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    ' An unset scale of 0 is treated as 1 before the box is sized.
                    If zuCurrentZ.Scale_S = 0 Then
                        ' This writes to the stored figure in mcolZukeis itself, not to a copy. A
                        ' symbol whose Scale_S was 0 keeps the value 1 after the mouse has moved.
                        zuCurrentZ.Scale_S = 1
                    End If
                    ' Moving a symbol previews only its bounding rectangle (type 0), sized by the
                    ' symbol's type. value1/value2 of the stored symbol act as its centre, and
                    ' each branch subtracts half the box size from them.
                    zuSelectZ = New Zukei
                    zuSelectZ.intType = 0
                    If zuCurrentZ.intType = 7 _
                    Or zuCurrentZ.intType = 8 _
                    Or zuCurrentZ.intType = 34 _
                    Or zuCurrentZ.intType = 35 _
                    Or zuCurrentZ.intType = 36 _
                    Or zuCurrentZ.intType = 37 _
                    Or zuCurrentZ.intType = 38 _
                    Or zuCurrentZ.intType = 39 _
                    Or zuCurrentZ.intType = 40 _
                    Or zuCurrentZ.intType = 41 _
                    Or zuCurrentZ.intType = 49 _
                    Or zuCurrentZ.intType = 50 _
                    Or zuCurrentZ.intType = 62 _
                    Then
                        '中心座標
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * Math.Sin(0.785398)
                        ' Math.Sin(0.785398) is the sine of 45 degrees, about 0.7071, so the box
                        ' is a square with sides about 1.414 times value5, centred on
                        ' value1/value2. Example: value5 100 at (500,500) gives a corner near
                        ' (429,429) and sides of about 141.
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * Math.Sin(0.785398)
                        zuSelectZ.lngValue5 = zuCurrentZ.lngValue5 * Math.Sin(0.785398) * 2
                        zuSelectZ.lngValue6 = zuCurrentZ.lngValue5 * Math.Sin(0.785398) * 2
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            ' With Scale_S above 1, only the corner uses the scaled value5.
                            ' Scale_S 2 and value5 100 put the corner about 141 from the centre
                            ' instead of about 71. A scale of 1 or less keeps the unscaled corner.
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S * Math.Sin(0.785398)
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S * Math.Sin(0.785398)
                        End If
                    ElseIf zuCurrentZ.intType = 55 _
                    Or zuCurrentZ.intType = 56 _
                    Then
                        ' These types carry the width in value5 and the height in value7, and the
                        ' box is centred on value1/value2.
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 / 2
                        zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                        zuSelectZ.lngValue6 = zuCurrentZ.lngValue7
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            ' Example: value5 60, value7 40 and Scale_S 2 put the corner 60 and 40
                            ' back from the centre instead of 30 and 20.
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 * zuCurrentZ.Scale_S / 2
                        End If
                    ElseIf zuCurrentZ.intType = 57 _
                    Then

                        ' Type 57 uses the same layout as types 55 and 56, with width in value5
                        ' and height in value7. The branches for types 58 and 60 below repeat it
                        ' unchanged.
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 / 2
                        zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                        zuSelectZ.lngValue6 = zuCurrentZ.lngValue7

                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 * zuCurrentZ.Scale_S / 2
                        End If
                    ElseIf zuCurrentZ.intType = 58 _
                    Then

                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 / 2
                        zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                        zuSelectZ.lngValue6 = zuCurrentZ.lngValue7
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 * zuCurrentZ.Scale_S / 2
                        End If
                    ElseIf zuCurrentZ.intType = 60 _
                    Then

                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 / 2
                        zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                        zuSelectZ.lngValue6 = zuCurrentZ.lngValue7
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue7 * zuCurrentZ.Scale_S / 2
                        End If

                    ElseIf zuCurrentZ.intType = 32 _
                    Or zuCurrentZ.intType = 54 _
                    Or zuCurrentZ.intType = 48 _
                    Or zuCurrentZ.intType = 21 _
                    Or zuCurrentZ.intType = 22 _
                    Or zuCurrentZ.intType = 33 _
                    Then
                        '中心座標
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                        ' These six types use value5 for both sides, giving a square centred on
                        ' value1/value2. Example: value5 40 at (200,100) gives the corner (180,80)
                        ' with sides of 40.
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2
                        zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                        zuSelectZ.lngValue6 = zuCurrentZ.lngValue5
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                        End If

                    ElseIf zuCurrentZ.intType = 23 _
                    Then

                        ' A value6 of 0 or 180 gives a box three times wider than tall, and any
                        ' other value swaps the sides. Example: value5 40 gives 60 by 20, or 20 by
                        ' 60.
                        Select Case zuCurrentZ.lngValue6
                            Case 0, 180
                                n = CLng(zuCurrentZ.lngValue5 * 1.5)
                                o = CLng(zuCurrentZ.lngValue5 / 2)

                                '拡大・縮小
                                If zuCurrentZ.Scale_S > 1 Then
                                    ' With Scale_S above 1, both n and o are multiplied by the
                                    ' scale, so for type 23 the size follows the scale as well as
                                    ' the corner. Example: value5 40 and Scale_S 2 give 120 by 40.
                                    n = CLng(zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S * 1.5)
                                    o = CLng(zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2)
                                End If
                            Case Else
                                n = CLng(zuCurrentZ.lngValue5 / 2)
                                o = CLng(zuCurrentZ.lngValue5 * 1.5)

                                '拡大・縮小
                                If zuCurrentZ.Scale_S > 1 Then
                                    n = CLng(zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2)
                                    o = CLng(zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S * 1.5)

                                End If
                        End Select

                        ' The corner is half the box size back from value1/value2, which centres
                        ' the box on the symbol. Example: n 60 and o 20 at (300,300) give the
                        ' corner (270,290).
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - n / 2
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - o / 2
                        zuSelectZ.lngValue5 = CType(n, Integer)
                        zuSelectZ.lngValue6 = CType(o, Integer)

                    ElseIf zuCurrentZ.intType = 51 _
                    Then

                        ' Types 51, 59, 61 and 63 repeat the square layout of the group with types
                        ' 32 and 54. Here CLng rounds the corner and the side to whole numbers.
                        zuSelectZ.lngValue1 = CLng(zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue2 = CLng(zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue5 = CLng(zuCurrentZ.lngValue5)
                        zuSelectZ.lngValue6 = CLng(zuCurrentZ.lngValue5)
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                        End If

                    ElseIf zuCurrentZ.intType = 59 _
                    Then

                        zuSelectZ.lngValue1 = CLng(zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue2 = CLng(zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue5 = CLng(zuCurrentZ.lngValue5)
                        zuSelectZ.lngValue6 = CLng(zuCurrentZ.lngValue5)
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                        End If

                    ElseIf zuCurrentZ.intType = 61 _
                    Then

                        zuSelectZ.lngValue1 = CLng(zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue2 = CLng(zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue5 = CLng(zuCurrentZ.lngValue5)
                        zuSelectZ.lngValue6 = CLng(zuCurrentZ.lngValue5)
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                        End If

                    ElseIf zuCurrentZ.intType = 63 _
                    Then

                        zuSelectZ.lngValue1 = CLng(zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue2 = CLng(zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2)
                        zuSelectZ.lngValue5 = CLng(zuCurrentZ.lngValue5)
                        zuSelectZ.lngValue6 = CLng(zuCurrentZ.lngValue5)
                        '拡大・縮小
                        If zuCurrentZ.Scale_S > 1 Then
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                        End If
                    Else

                        ' A multiple of 180 in value6 gives a box twice as wide as tall, otherwise
                        ' twice as tall. Example: value5 30 gives 60 by 30, or 30 by 60.
                        If zuCurrentZ.lngValue6 Mod 180 = 0 Then
                            '横線
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2
                            zuSelectZ.lngValue5 = zuCurrentZ.lngValue5 * 2
                            zuSelectZ.lngValue6 = zuCurrentZ.lngValue5
                            '拡大・縮小
                            If zuCurrentZ.Scale_S > 1 Then
                                ' For the wide box, the scaled corner moves value5 times Scale_S
                                ' in X and half that in Y. Example: value5 30 and Scale_S 2 give
                                ' offsets 60 and 30.
                                zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S
                                zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                            End If

                        Else
                            '縦線
                            zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                            zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5
                            zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                            zuSelectZ.lngValue6 = zuCurrentZ.lngValue5 * 2
                            '拡大・縮小
                            If zuCurrentZ.Scale_S > 1 Then
                                zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S / 2
                                zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 * zuCurrentZ.Scale_S
                            End If
                        End If
                    End If
                    '新拡大・縮小 2020/02/22
                    '追加処理（ここから）
                    zuSelectZ.KigouMove = zuCurrentZ.KigouMove
                    ' The symbol settings are copied onto the preview after the box is sized, so
                    ' Draw receives them together with the rectangle.
                    zuSelectZ.KigouX = zuCurrentZ.KigouX
                    zuSelectZ.KigouY = zuCurrentZ.KigouY
                    zuSelectZ.Scale_S = zuCurrentZ.Scale_S

                    If zuSelectZ.Scale_S = 0 Then
                        zuSelectZ.Scale_S = 1
                    End If
                    '追加処理（ここまで）
                    '新拡大・縮小 2020/02/22

                    If pt = 0 Then
                        ' The box is shifted by the drag: on pass 0 by the previous position minus
                        ' the start, on pass 1 by the cursor minus the start. Example: start
                        ' (100,100), previous (120,90) and cursor (130,95) move the corner by
                        ' (20,-10) and then by (30,-5).
                        zuSelectZ.lngValue1 = zuSelectZ.lngValue1 - mlngStartX + mlngBeforeX
                        zuSelectZ.lngValue2 = zuSelectZ.lngValue2 - mlngStartY + mlngBeforeY
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            zuSelectZ.Draw(hDC)
                        End If
                    Else
                        zuSelectZ.lngValue1 = zuSelectZ.lngValue1 - mlngStartX + c2bX(X)
                        zuSelectZ.lngValue2 = zuSelectZ.lngValue2 - mlngStartY + c2bY(Y)
                        zuSelectZ.Draw(hDC)
                    End If
                    zuSelectZ = Nothing
                Next
                ' Stored after both passes. Pass 0 above has already used the previous position to
                ' erase.
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                SelectObject(hDC, hPenOLD)

                DeleteObject(hPen)

                SetROP2(hDC, Rop)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Modes 41 to 46 edit a figure with two points and a box. Mode 41 moves both points,
            ' 42 the first point and 43 the second, while 44 to 46 change the box size.
            Case 41, 42, 43, 44, 45, 46

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' value1 to value4 are the two points and value5/value6 the box size. The
                        ' preview is type 17 with no text.
                        .intType = 17
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue3 = zuCurrentZ.lngValue3
                        .lngValue4 = zuCurrentZ.lngValue4
                        .lngValue5 = zuCurrentZ.lngValue5
                        .lngValue6 = zuCurrentZ.lngValue6

                        .strStrings = ""
                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If

                        '行ごとに
                        If zuCurrentZ.lngValue3 >= zuCurrentZ.lngValue1 Then
                            '右開き
                            varX1 = 1
                        Else
                            '左開き
                            varX1 = -1

                        End If


                        'サイズ変更
                        Select Case mintCurrentMode
                            Case 41
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                                .lngValue3 = .lngValue3 + dx
                                .lngValue4 = .lngValue4 + dy
                            Case 42
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                            Case 43
                                .lngValue3 = .lngValue3 + dx
                                .lngValue4 = .lngValue4 + dy
                            Case 44
                                ' Multiplying by varX1 turns a drag away from the first point into
                                ' growth. Example: value1 100 and value3 50 give varX1 -1, so
                                ' dragging 20 to the left (dx -20) adds 20 to value5.
                                .lngValue5 = .lngValue5 + dx * varX1
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                            Case 45
                                .lngValue5 = .lngValue5 + dx * varX1
                                .lngValue6 = .lngValue6 + dy
                                ' The width and the height are each held at 10 or more. Because
                                ' the box is anchored by the two points, no position correction is
                                ' needed.
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                            Case 46
                                .lngValue6 = .lngValue6 + dy
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                        End Select
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            Case 47, 48, 49

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' Line preview: mode 47 moves the whole line, 48 its first point, 49 its
                        ' second.
                        .intType = 25
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue3 = zuCurrentZ.lngValue3
                        .lngValue4 = zuCurrentZ.lngValue4
                        .lngValue7 = 1

                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        'サイズ変更
                        Select Case mintCurrentMode
                            ' Each mode adds the full offset from the drag start to the chosen end
                            ' points. Example: a line from (0,0) to (100,0) dragged by (10,20) in
                            ' mode 49 previews (0,0) to (110,20).
                            Case 47
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                                .lngValue3 = .lngValue3 + dx
                                .lngValue4 = .lngValue4 + dy
                            Case 48
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                            Case 49
                                .lngValue3 = .lngValue3 + dx
                                .lngValue4 = .lngValue4 + dy
                        End Select
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            Case 50, 51, 52, 53, 54

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' Mode 50 moves the box. Modes 51 to 54 resize it from a corner while
                        ' keeping the width-to-height ratio of the selected figure. Both value5
                        ' and value6 of that figure must be non-zero, since every branch divides
                        ' by them.
                        .intType = 18
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue5 = zuCurrentZ.lngValue5
                        .lngValue6 = zuCurrentZ.lngValue6

                        .strStrings = ""
                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If

                        'サイズ変更（縦横比を保つ）
                        Select Case mintCurrentMode
                            Case 50
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                            Case 51
                                ' The smaller of the two scale factors wins, so the box follows
                                ' the axis that grows less and keeps the ratio. Example for mode
                                ' 53: width 100, height 50, dx 20, dy 30 give factors 1.2 and 1.6,
                                ' so width becomes 120 and height 120 * 50 / 100 = 60.
                                If (zuCurrentZ.lngValue5 - dx) / zuCurrentZ.lngValue5 < (zuCurrentZ.lngValue6 - dy) / zuCurrentZ.lngValue6 Then
                                    ' Example: a box of 100 by 50 at (0,0) dragged by (40,0) gives
                                    ' factors 0.6 and 1.0, so the width decides. The result is
                                    ' width 60, height 30 and corner (40,20), keeping the far
                                    ' corner at (100,50).
                                    .lngValue1 = zuCurrentZ.lngValue1 + dx
                                    .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - (zuCurrentZ.lngValue5 - dx) * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    .lngValue5 = zuCurrentZ.lngValue5 - dx
                                    .lngValue6 = (zuCurrentZ.lngValue5 - dx) * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    ' Below the minimum, width is set to 10 and height is scaled
                                    ' by the same ratio. The corner opposite the handle stays at
                                    ' the original value1 + value5, value2 + value6.
                                    If .lngValue5 < 10 Then
                                        ' Example: a box of 100 by 50 at (0,0) pushed below 10
                                        ' wide becomes width 10 and height 5, with the corner at
                                        ' (90,45).
                                        .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10
                                        .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10 * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                        .lngValue5 = 10
                                        .lngValue6 = 10 * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    End If
                                Else
                                    ' Here the height decides. Example: a box of 100 by 50 at
                                    ' (0,0) dragged by (20,20) gives factors 0.8 and 0.6, so the
                                    ' height is 30, the width 60 and the corner (40,20).
                                    .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - (zuCurrentZ.lngValue6 - dy) * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                    .lngValue2 = zuCurrentZ.lngValue2 + dy
                                    .lngValue5 = (zuCurrentZ.lngValue6 - dy) * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                    .lngValue6 = zuCurrentZ.lngValue6 - dy
                                    If .lngValue6 < 10 Then
                                        .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10 * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                        .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10
                                        .lngValue5 = 10 * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                        .lngValue6 = 10
                                    End If
                                End If
                            Case 52
                                ' Mode 52 drags the corner at the far X edge and the value2 edge.
                                ' value1 never changes, and value2 is recomputed so that the edge
                                ' at value2 + value6 stays fixed. Example: 100 by 50 at (0,0)
                                ' dragged by (10,-20) gives factors 1.1 and 1.4, so the width is
                                ' 110, the height 55 and value2 -5.
                                If (zuCurrentZ.lngValue5 + dx) / zuCurrentZ.lngValue5 < (zuCurrentZ.lngValue6 - dy) / zuCurrentZ.lngValue6 Then
                                    .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - (zuCurrentZ.lngValue5 + dx) * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    .lngValue5 = zuCurrentZ.lngValue5 + dx
                                    .lngValue6 = (zuCurrentZ.lngValue5 + dx) * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    If .lngValue5 < 10 Then
                                        .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10 * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                        .lngValue5 = 10
                                        .lngValue6 = 10 * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    End If
                                Else
                                    .lngValue2 = zuCurrentZ.lngValue2 + dy
                                    .lngValue5 = (zuCurrentZ.lngValue6 - dy) * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                    .lngValue6 = zuCurrentZ.lngValue6 - dy
                                    If .lngValue6 < 10 Then
                                        .lngValue2 = zuCurrentZ.lngValue2 + zuCurrentZ.lngValue6 - 10
                                        .lngValue5 = 10 * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                        .lngValue6 = 10
                                    End If
                                End If
                            Case 53
                                ' Mode 53 drags the corner opposite value1/value2, so only the
                                ' size changes and value1/value2 stay as stored.
                                If (zuCurrentZ.lngValue5 + dx) / zuCurrentZ.lngValue5 < (zuCurrentZ.lngValue6 + dy) / zuCurrentZ.lngValue6 Then
                                    .lngValue5 = zuCurrentZ.lngValue5 + dx
                                    .lngValue6 = (zuCurrentZ.lngValue5 + dx) * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    If .lngValue5 < 10 Then
                                        .lngValue5 = 10
                                        .lngValue6 = 10 * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    End If
                                Else
                                    .lngValue5 = (zuCurrentZ.lngValue6 + dy) * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                    .lngValue6 = zuCurrentZ.lngValue6 + dy
                                    If .lngValue6 < 10 Then
                                        .lngValue5 = 10 * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                        .lngValue6 = 10
                                    End If
                                End If
                            Case 54
                                ' Mode 54 mirrors mode 52 on the other side. value2 stays, and
                                ' value1 is recomputed to keep the edge at value1 + value5.
                                ' Example: 100 by 50 at (0,0) dragged by (10,10) gives factors 0.9
                                ' and 1.2, so the width is 90, the height 45 and value1 10.
                                If (zuCurrentZ.lngValue5 - dx) / zuCurrentZ.lngValue5 < (zuCurrentZ.lngValue6 + dy) / zuCurrentZ.lngValue6 Then
                                    .lngValue1 = zuCurrentZ.lngValue1 + dx
                                    .lngValue5 = zuCurrentZ.lngValue5 - dx
                                    .lngValue6 = (zuCurrentZ.lngValue5 - dx) * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    If .lngValue5 < 10 Then
                                        .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10
                                        .lngValue5 = 10
                                        .lngValue6 = 10 * zuCurrentZ.lngValue6 / zuCurrentZ.lngValue5
                                    End If
                                Else
                                    .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - (zuCurrentZ.lngValue6 + dy) * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                    .lngValue5 = (zuCurrentZ.lngValue6 + dy) * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                    .lngValue6 = zuCurrentZ.lngValue6 + dy
                                    If .lngValue6 < 10 Then
                                        .lngValue1 = zuCurrentZ.lngValue1 + zuCurrentZ.lngValue5 - 10 * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                        .lngValue5 = 10 * zuCurrentZ.lngValue5 / zuCurrentZ.lngValue6
                                        .lngValue6 = 10
                                    End If
                                End If
                        End Select
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            Case 55

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        ' As in the other modes from 40 on, the first selected figure is taken
                        ' with no type or range filter.
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' Plain move of the selected figure's rectangle.
                        .intType = 0
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue5 = zuCurrentZ.lngValue5
                        .lngValue6 = zuCurrentZ.lngValue6

                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        .lngValue1 = .lngValue1 + dx
                        .lngValue2 = .lngValue2 + dy
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Mode 56 previews a type 43 figure whose value5/value6 follow the drag with no lower
            ' limit. A drag far enough back past the start can make them zero or negative.
            Case 56

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' Only value5/value6 follow the drag, while value1 to value4 stay as
                        ' stored.
                        .intType = 43
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue3 = zuCurrentZ.lngValue3
                        .lngValue4 = zuCurrentZ.lngValue4

                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        .lngValue5 = zuCurrentZ.lngValue5 + dx
                        .lngValue6 = zuCurrentZ.lngValue6 + dy
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Modes 57 and 58 move one end of a type 43 segment. Only when
            ' basFanPlanning.L_W.PhaseNo is 9 is the joined segment looked up and moved along with
            ' it.
            Case 57, 58

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    'つながっている図形を探す
                    If basFanPlanning.L_W.PhaseNo = 9 Then
                        intFound = 0
                        If mintCurrentMode = 57 Then
                            For Each zuPairZ In mcolZukeis
                                ' A neighbour must be of type 43, share strStrings with the
                                ' selected figure, and have a value8 one lower. Example: a
                                ' selected value8 of 5 finds segment 4 with the same text. Segment
                                ' 1 finds none, since this search does not wrap around.
                                If zuPairZ.intType = 43 And zuPairZ.strStrings = zuCurrentZ.strStrings And zuPairZ.lngValue8 = zuCurrentZ.lngValue8 - 1 Then
                                    intFound = 1
                                    Exit For
                                End If
                            Next
                        Else
                            For Each zuPairZ In mcolZukeis
                                ' Mode 58 looks the other way and takes the segment whose value8
                                ' is one higher.
                                If zuPairZ.intType = 43 And zuPairZ.strStrings = zuCurrentZ.strStrings And zuPairZ.lngValue8 = zuCurrentZ.lngValue8 + 1 Then
                                    intFound = 1
                                    Exit For
                                End If
                            Next
                        End If
                        ' Whether the search matched is read from intFound, not from zuPairZ, so
                        ' zuPairZ is cleared when there was no match.
                        If intFound = 0 Then
                            zuPairZ = Nothing
                        End If
                    Else
                        ' Outside phase 9 no neighbour is looked up, and only the selected segment
                        ' is previewed.
                        zuPairZ = Nothing
                    End If

                    zuSelectZ = New Zukei
                    zuSelectZ.intType = 43
                    zuSelectZ.lngValue1 = zuCurrentZ.lngValue1
                    zuSelectZ.lngValue2 = zuCurrentZ.lngValue2
                    zuSelectZ.lngValue3 = zuCurrentZ.lngValue3
                    zuSelectZ.lngValue4 = zuCurrentZ.lngValue4
                    zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                    zuSelectZ.lngValue6 = zuCurrentZ.lngValue6
                    If zuPairZ IsNot Nothing Then
                        zuPairSelectZ = New Zukei
                        zuPairSelectZ.intType = 43
                        zuPairSelectZ.lngValue1 = zuPairZ.lngValue1
                        zuPairSelectZ.lngValue2 = zuPairZ.lngValue2
                        zuPairSelectZ.lngValue3 = zuPairZ.lngValue3
                        zuPairSelectZ.lngValue4 = zuPairZ.lngValue4
                        zuPairSelectZ.lngValue5 = zuPairZ.lngValue5
                        zuPairSelectZ.lngValue6 = zuPairZ.lngValue6
                    End If

                    '動かし量
                    If pt = 0 Then
                        dx = mlngBeforeX - mlngStartX
                        dy = mlngBeforeY - mlngStartY
                    Else
                        dx = c2bX(X) - mlngStartX
                        dy = c2bY(Y) - mlngStartY
                    End If

                    ' Mode 57 drags the first point, and the neighbour's second point moves with
                    ' it. Mode 58 drags the second point together with the next neighbour's first
                    ' point, so the joint stays connected in the preview.
                    If mintCurrentMode = 57 Then
                        ' Example: the selected segment starts at (10,10) and its neighbour ends
                        ' there. A drag of (5,-3) moves both previews to meet at (15,7).
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 + dx
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 + dy
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.lngValue3 = zuPairZ.lngValue3 + dx
                            zuPairSelectZ.lngValue4 = zuPairZ.lngValue4 + dy
                        End If
                    Else
                        zuSelectZ.lngValue3 = zuCurrentZ.lngValue3 + dx
                        zuSelectZ.lngValue4 = zuCurrentZ.lngValue4 + dy
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.lngValue1 = zuPairZ.lngValue1 + dx
                            zuPairSelectZ.lngValue2 = zuPairZ.lngValue2 + dy
                        End If
                    End If

                    ' Both previews sit under the same sentinel test, so the pair is erased and
                    ' redrawn together and never one without the other.
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        zuSelectZ.Draw(hDC)
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.Draw(hDC)
                        End If
                    End If
                    ' Clearing zuPairSelectZ each pass matters: if pass 1 finds no neighbour, a
                    ' copy left over from pass 0 would otherwise be drawn again.
                    zuSelectZ = Nothing
                    zuCurrentZ = Nothing
                    zuPairSelectZ = Nothing
                    zuPairZ = Nothing
                    ' Stored on each pass. The value left after pass 1 is the position the next
                    ' call erases.
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            Case 59, 60, 61, 62

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' Square box of side value5 centred on value1/value2. Modes 59 to 62 drag
                        ' its corners, with no side allowed below 10.
                        .intType = 0
                        .lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2
                        .lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2
                        .lngValue5 = zuCurrentZ.lngValue5
                        .lngValue6 = zuCurrentZ.lngValue5

                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        'サイズ変更
                        Select Case mintCurrentMode
                            Case 59
                                .lngValue1 = .lngValue1 + dx
                                .lngValue2 = .lngValue2 + dy
                                .lngValue5 = .lngValue5 - dx
                                .lngValue6 = .lngValue6 - dy
                                If .lngValue5 < 10 Then
                                    ' Example: centre 100 and value5 40 give a box from 80 to 120.
                                    ' A width below 10 sets value1 to 110, which keeps the far
                                    ' edge at 120.
                                    .lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2 + zuCurrentZ.lngValue5 - 10
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2 + zuCurrentZ.lngValue5 - 10
                                    .lngValue6 = 10
                                End If

                            Case 60

                                .lngValue2 = .lngValue2 + dy
                                .lngValue5 = .lngValue5 + dx
                                .lngValue6 = .lngValue6 - dy
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue2 = zuCurrentZ.lngValue2 - zuCurrentZ.lngValue5 / 2 + zuCurrentZ.lngValue5 - 10
                                    .lngValue6 = 10
                                End If
                            Case 61

                                .lngValue5 = .lngValue5 + dx
                                .lngValue6 = .lngValue6 + dy
                                If .lngValue5 < 10 Then
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                            Case 62

                                .lngValue1 = .lngValue1 + dx
                                .lngValue5 = .lngValue5 - dx
                                .lngValue6 = .lngValue6 + dy
                                If .lngValue5 < 10 Then
                                    .lngValue1 = zuCurrentZ.lngValue1 - zuCurrentZ.lngValue5 / 2 + zuCurrentZ.lngValue5 - 10
                                    .lngValue5 = 10
                                End If
                                If .lngValue6 < 10 Then
                                    .lngValue6 = 10
                                End If
                        End Select
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            Case 63
            Case 64
            Case 66
            Case 67, 68

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    'つながっている図形を探す
                    If basFanPlanning.L_W.PhaseNo = 9 Then
                        intFound = 0
                        ' In phase 9, mode 67 looks for the previous segment as type 46, and mode
                        ' 68 looks for the next segment as type 43. Both searches match on
                        ' strStrings and value8.
                        If mintCurrentMode = 67 Then
                            For Each zuPairZ In mcolZukeis
                                If zuPairZ.intType = 46 And zuPairZ.strStrings = zuCurrentZ.strStrings And zuPairZ.lngValue8 = zuCurrentZ.lngValue8 - 1 Then
                                    intFound = 1
                                    Exit For
                                End If
                            Next
                        Else
                            For Each zuPairZ In mcolZukeis
                                If zuPairZ.intType = 43 And zuPairZ.strStrings = zuCurrentZ.strStrings And zuPairZ.lngValue8 = zuCurrentZ.lngValue8 + 1 Then
                                    intFound = 1
                                    Exit For
                                End If
                            Next
                        End If
                        If intFound = 0 Then
                            zuPairZ = Nothing
                        End If
                    Else
                        zuPairZ = Nothing
                    End If

                    zuSelectZ = New Zukei
                    ' The selected figure is previewed as type 46 and its neighbour as type 43.
                    zuSelectZ.intType = 46
                    zuSelectZ.lngValue1 = zuCurrentZ.lngValue1
                    zuSelectZ.lngValue2 = zuCurrentZ.lngValue2
                    zuSelectZ.lngValue3 = zuCurrentZ.lngValue3
                    zuSelectZ.lngValue4 = zuCurrentZ.lngValue4
                    If zuPairZ IsNot Nothing Then
                        zuPairSelectZ = New Zukei
                        zuPairSelectZ.intType = 43
                        zuPairSelectZ.lngValue1 = zuPairZ.lngValue1
                        zuPairSelectZ.lngValue2 = zuPairZ.lngValue2
                        zuPairSelectZ.lngValue3 = zuPairZ.lngValue3
                        zuPairSelectZ.lngValue4 = zuPairZ.lngValue4
                        zuPairSelectZ.lngValue5 = zuPairZ.lngValue5
                        zuPairSelectZ.lngValue6 = zuPairZ.lngValue6
                    End If

                    '動かし量
                    If pt = 0 Then
                        dx = mlngBeforeX - mlngStartX
                        dy = mlngBeforeY - mlngStartY
                    Else
                        dx = c2bX(X) - mlngStartX
                        dy = c2bY(Y) - mlngStartY
                    End If

                    ' Mode 67 drags the first point together with the neighbour's second point.
                    ' Mode 68 drags the second point with the neighbour's first point.
                    If mintCurrentMode = 67 Then
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 + dx
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 + dy
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.lngValue3 = zuPairZ.lngValue3 + dx
                            zuPairSelectZ.lngValue4 = zuPairZ.lngValue4 + dy
                        End If
                    Else
                        zuSelectZ.lngValue3 = zuCurrentZ.lngValue3 + dx
                        zuSelectZ.lngValue4 = zuCurrentZ.lngValue4 + dy
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.lngValue1 = zuPairZ.lngValue1 + dx
                            zuPairSelectZ.lngValue2 = zuPairZ.lngValue2 + dy
                        End If
                    End If

                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        zuSelectZ.Draw(hDC)
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.Draw(hDC)
                        End If
                    End If
                    zuSelectZ = Nothing
                    ' zuCurrentZ is assigned again by the selection loop at the start of the next
                    ' pass, so clearing it here does not affect pass 1.
                    zuCurrentZ = Nothing
                    zuPairSelectZ = Nothing
                    zuPairZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Mode 69 has an empty Case and draws nothing. Modes 63, 64 and 66 above are empty in
            ' the same way.
            Case 69

            ' Mode 71 works like mode 56 but previews type 53. value5/value6 follow the drag with
            ' no lower limit, while the two points stay as stored.
            Case 71

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    zuSelectZ = New Zukei
                    With zuSelectZ

                        ' Only value5/value6 follow the drag, while value1 to value4 stay as
                        ' stored.
                        .intType = 53
                        .lngValue1 = zuCurrentZ.lngValue1
                        .lngValue2 = zuCurrentZ.lngValue2
                        .lngValue3 = zuCurrentZ.lngValue3
                        .lngValue4 = zuCurrentZ.lngValue4

                        '動かし量
                        If pt = 0 Then
                            dx = mlngBeforeX - mlngStartX
                            dy = mlngBeforeY - mlngStartY
                        Else
                            dx = c2bX(X) - mlngStartX
                            dy = c2bY(Y) - mlngStartY
                        End If
                        .lngValue5 = zuCurrentZ.lngValue5 + dx
                        .lngValue6 = zuCurrentZ.lngValue6 + dy
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            .Draw(hDC)
                        End If
                    End With
                    zuSelectZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

            ' Modes 72 and 73 move a joint between type 53 segments. Unlike modes 57 and 67, the
            ' neighbour is searched for in every phase and is matched on value8 alone, with no
            ' strStrings test.
            Case 72, 73

                'レッドラバーバンドで描画
                hDC = udt.GetClientDC
                hPen = CreatePen(0, 1, RGB(255, 255, 0))
                hPenOLD = SelectObject(hDC, hPen)
                Rop = SetROP2(hDC, 7)

                '過去に書いた物をもう一度書く
                For pt = 0 To 1

                    '第1点において過去のオブジェクトを消し、カレントをもとに書く
                    For Each zuCurrentZ In mcolZukeis
                        If zuCurrentZ.blnSelect Then

                            Exit For
                        End If
                    Next

                    'つながっている図形を探す
                    If mintCurrentMode = 72 Then
                        intFound = 0
                        For Each zuPairZ In mcolZukeis
                            ' Example: a selected value8 of 305 finds segment 304 for mode 72.
                            ' There is no wrap-around in this direction, so a first segment finds
                            ' no previous one unless a segment has exactly the value one lower.
                            If zuPairZ.intType = 53 And zuPairZ.lngValue8 = zuCurrentZ.lngValue8 - 1 Then
                                intFound = 1
                                Exit For
                            End If
                        Next
                    Else
                        intFound = 0
                        For Each zuPairZ In mcolZukeis
                            If zuPairZ.intType = 53 And zuPairZ.lngValue8 = zuCurrentZ.lngValue8 + 1 Then
                                intFound = 1
                                Exit For
                            End If
                        Next
                        ' With no next segment, mode 73 wraps to position 1 of the same group,
                        ' closing the chain into a loop. Example: value8 305 with no 306 links to
                        ' 301, since Int(305 / 100) is 3. intGroup is a Short, so this only holds
                        ' while value8 stays below 3,276,800.
                        If intFound = 0 Then
                            intGroup = Int(zuCurrentZ.lngValue8 / 100)
                            For Each zuPairZ In mcolZukeis
                                If zuPairZ.intType = 53 And zuPairZ.lngValue8 = intGroup * 100 + 1 Then
                                    intFound = 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    ' Both directions end here. When no neighbour was found, zuPairZ is cleared so
                    ' only the selected segment is drawn.
                    If intFound = 0 Then
                        zuPairZ = Nothing
                    End If

                    zuSelectZ = New Zukei
                    zuSelectZ.intType = 53
                    zuSelectZ.lngValue1 = zuCurrentZ.lngValue1
                    zuSelectZ.lngValue2 = zuCurrentZ.lngValue2
                    zuSelectZ.lngValue3 = zuCurrentZ.lngValue3
                    zuSelectZ.lngValue4 = zuCurrentZ.lngValue4
                    zuSelectZ.lngValue5 = zuCurrentZ.lngValue5
                    zuSelectZ.lngValue6 = zuCurrentZ.lngValue6
                    If zuPairZ IsNot Nothing Then
                        zuPairSelectZ = New Zukei
                        zuPairSelectZ.intType = 53
                        zuPairSelectZ.lngValue1 = zuPairZ.lngValue1
                        zuPairSelectZ.lngValue2 = zuPairZ.lngValue2
                        zuPairSelectZ.lngValue3 = zuPairZ.lngValue3
                        zuPairSelectZ.lngValue4 = zuPairZ.lngValue4
                        zuPairSelectZ.lngValue5 = zuPairZ.lngValue5
                        zuPairSelectZ.lngValue6 = zuPairZ.lngValue6
                    End If

                    '動かし量
                    If pt = 0 Then
                        dx = mlngBeforeX - mlngStartX
                        dy = mlngBeforeY - mlngStartY
                    Else
                        dx = c2bX(X) - mlngStartX
                        dy = c2bY(Y) - mlngStartY
                    End If

                    ' Mode 72 drags the first point with the previous segment's second point. Mode
                    ' 73 drags the second point with the next segment's first point.
                    If mintCurrentMode = 72 Then
                        zuSelectZ.lngValue1 = zuCurrentZ.lngValue1 + dx
                        zuSelectZ.lngValue2 = zuCurrentZ.lngValue2 + dy
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.lngValue3 = zuPairZ.lngValue3 + dx
                            zuPairSelectZ.lngValue4 = zuPairZ.lngValue4 + dy
                        End If
                    Else
                        zuSelectZ.lngValue3 = zuCurrentZ.lngValue3 + dx
                        zuSelectZ.lngValue4 = zuCurrentZ.lngValue4 + dy
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.lngValue1 = zuPairZ.lngValue1 + dx
                            zuPairSelectZ.lngValue2 = zuPairZ.lngValue2 + dy
                        End If
                    End If

                    ' As in modes 57 and 67, the selected segment and its neighbour are drawn
                    ' together, so pass 0 erases both lines that pass 1 drew last time.
                    If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                        zuSelectZ.Draw(hDC)
                        If zuPairSelectZ IsNot Nothing Then
                            zuPairSelectZ.Draw(hDC)
                        End If
                    End If
                    zuSelectZ = Nothing
                    zuCurrentZ = Nothing
                    zuPairSelectZ = Nothing
                    zuPairZ = Nothing
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)

                Next

                SelectObject(hDC, hPenOLD)
                DeleteObject(hPen)
                SetROP2(hDC, Rop)
                udt.ReleaseClientDC()

        End Select

    End Sub
End Module
