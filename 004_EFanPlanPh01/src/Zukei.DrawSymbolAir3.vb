' Draws a rotated air-chamber symbol onto a GDI device context from shape fields held on the Zukei
' instance, then hands off to DrawKigou for the label. The size field lngValue5 is multiplied by
' sngValue9 and Scale_S for drawing, and its original value is written back before each hand-off
' to DrawSymbolAir2 or DrawKigou. A lngKigouPos of 0 passes the whole drawing to DrawSymbolAir2;
' otherwise lngValue7 picks a filled circle (1 or 3), a rectangle with outlet, arrow and purple
' marker (4), or a rectangle with outlet and arrow (any other value). Shape points are built as
' offsets from the symbol center and rotated by lngValue6 degrees about lngValue1/lngValue2 after
' conversion with the m2t helpers. The method also stores the left-face connection point into
' RAPointWork and zPointWork for ConPointWork entries whose Face is "L".
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class Zukei


    ''' <summary>
    ''' hdc must be a valid GDI device context; strType "Out" gives the blue fill and outward
    ''' arrows, while other values give the pink fill (white for "Fan" in shape 1) and arrows
    ''' pointing back to the center.
    ''' </summary>
    Private Sub DrawSymbolAir3(ByRef hdc As Integer, ByRef strType As String)
        'エアバルブ描画
        Dim NewPen As Integer
        Dim hBrush As Integer, PenPrev As Integer, OldBrush As Integer
        ' pos is reused for the rectangle corners, the outlet line ends and the arrow triangles;
        ' each stage overwrites only the entries it needs.
        Dim pos(4) As POINTAPI

        Dim i As Short
        ' dblRadius and dblK hold the polar radius and angle of each point during rotation and are
        ' shared by every rotation loop below, including the face-point loops.
        Dim dblRadius(4) As Double, dblK(4) As Double
        Dim ptShift(4) As POINTAPI
        Dim p1 As Integer
        Dim sngPW As Short
        Dim lngPA As Integer
        Dim intKey As Short, intKey2 As Short
        Dim ptHainp1() As POINTAPI
        Dim StrA() As String, intRet As Short
        Dim lngLenTmp As Integer
        Dim intCnt As Short
        Dim ArrowHead1() As POINTAPI  '矢印２の頂点の座標
        Dim intKey3 As Short

        'バタフライダンパー
        If L_W.PlanNo = 80 Then
            ' For plan 80 nothing is drawn when strHinban is empty or contains グリルなし; these exits
            ' come before lngValue5 is changed, so nothing needs restoring.
            If strHinban = "" Then Exit Sub
            If strHinban.IndexOf("グリルなし") >= 0 Then
                Exit Sub
            End If
        End If

        ' p1 keeps the unscaled size so it can be written back to the shared lngValue5 field
        ' before DrawSymbolAir2 or DrawKigou runs.
        p1 = lngValue5

        ' A zero multiplier would collapse the symbol, so it becomes 1; this change to sngValue9
        ' is kept after the method returns.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        lngValue5 = lngValue5 * sngValue9

        ' Example: lngValue5 = 200 and sngValue9 = 1.5 give 300, and Scale_S = 2 then gives 600; a
        ' Scale_S of 1 or less leaves it at 300.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        intKey = lngValue7

        ReDim StrA(-1)
        intRet = 0
        ' intRet becomes 1 when strStrings has more than three comma-separated fields and either
        ' field 3 contains ﾗｲﾝ形 or field 1 is exactly "a"; the count check keeps StrA(3) in range.
        intCnt = SplitStringByDelimiter(strStrings, StrA, ",")
        If intCnt > 3 Then
            If StrA(3).IndexOf("ﾗｲﾝ形") >= 0 Then
                intRet = 1
            End If
            If StrA(1) = "a" Then  'ラインタイプ
                intRet = 1
            End If
        End If

        intKey2 = lngKigouPos   'エアチャンバーの平面形状を取得

        ' With lngKigouPos 0 the drawing is left to DrawSymbolAir2 after lngValue5 is set back to
        ' its unscaled value; the line-type and plain paths do the same thing here.
        If intKey2 = 0 Then
            If intRet = 1 Then 'ラインタイプ
                lngValue5 = p1
                DrawSymbolAir2(hdc, strType)
                Exit Sub
            End If

            lngValue5 = p1
            DrawSymbolAir2(hdc, strType)
            Exit Sub
        End If

        ' Shape 1 is one filled circle centered half the scaled size to the left of the symbol
        ' center, turned with the symbol.
        If intKey = 1 Then
            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            ' The fill is RGB(0, 102, 255) for "Out", white for "Fan" and RGB(255, 139, 205) for
            ' any other value.
            If strType = "Out" Then
                hBrush = CreateSolidBrush(RGB(0, 102, 255)) '塗りつぶし
            ElseIf strType = "Fan" Then
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            Else
                hBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択
            i = 0
            ptShift(0).X = -lngValue5 / 2
            ptShift(0).Y = 0
            i = 0
            ' This loop runs once for i = 0: the offset is converted with m2tW/m2tH, split into
            ' radius and angle, lngValue6 degrees are added (3.141592/180 per degree), and it is
            ' placed around the device center with Y subtracted. With Atn2 giving π for (-r, 0),
            ' lngValue6 = 90 moves the point to (cx, cy + r).
            Do
                ptShift(i).X = m2tW(ptShift(i).X)
                ptShift(i).Y = m2tH(ptShift(i).Y)
                dblRadius(i) = Math.Sqrt((ptShift(i).X) ^ 2 + (ptShift(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(ptShift(i).Y), CDblSafty(ptShift(i).X))
                ptShift(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                ptShift(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 0

            ' The circle radius is m2tW(lngPA / 3), about 0.217 of the size: lngValue5 = 300 gives
            ' lngPA = 196 after Integer rounding of 195.6, so the radius is m2tW of about 65.3.
            lngPA = lngValue5 * 0.652
            Call Ellipse(hdc, ptShift(0).X - m2tW(lngPA / 3), ptShift(0).Y - m2tH(lngPA / 3), ptShift(0).X + m2tW(lngPA / 3), ptShift(0).Y + m2tH(lngPA / 3)) '円描画
            ' The previous brush and pen are selected back before the new ones are deleted, since
            ' GDI objects still selected into a DC should not be deleted.
            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)
        ElseIf intKey = 3 Then
            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            If strType = "Out" Then
                hBrush = CreateSolidBrush(RGB(0, 102, 255)) '塗りつぶし
            Else
                hBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択
            lngPA = lngValue5 * 0.652
            i = 0
            ptShift(0).X = -lngValue5 / 2
            ptShift(0).Y = 0
            i = 0
            Do
                ptShift(i).X = m2tW(ptShift(i).X)
                ptShift(i).Y = m2tH(ptShift(i).Y)
                dblRadius(i) = Math.Sqrt((ptShift(i).X) ^ 2 + (ptShift(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(ptShift(i).Y), CDblSafty(ptShift(i).X))
                ptShift(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                ptShift(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 0
            Call Ellipse(hdc, ptShift(0).X - m2tW(lngPA / 3), ptShift(0).Y - m2tH(lngPA / 3), ptShift(0).X + m2tW(lngPA / 3), ptShift(0).Y + m2tH(lngPA / 3)) '円描画
            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)
        ElseIf intKey = 4 Then
            ' The shape 4 body covers the left half of the symbol: X from -0.8 × m2tW(half-size)
            ' to 0 and Y within ±0.8 × m2tH(half-size), already in device units before rotation.
            pos(0).X = (-m2tW(lngValue5 / 2)) * 0.8
            pos(0).Y = (-m2tH(lngValue5 / 2)) * 0.8
            pos(1).X = (-m2tW(lngValue5 / 2)) * 0.8
            pos(1).Y = m2tH(lngValue5 / 2) * 0.8
            pos(2).X = 0
            pos(2).Y = m2tH(lngValue5 / 2) * 0.8
            pos(3).X = 0
            pos(3).Y = (-m2tH(lngValue5 / 2)) * 0.8

            ' All four corners are rotated around the device center; the order 0-1-2-3 traces the
            ' outline that Polygon fills.
            i = 0
            Do
                dblRadius(i) = Math.Sqrt((pos(i).X) ^ 2 + (pos(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(pos(i).Y), CDblSafty(pos(i).X))
                pos(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                pos(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 3
            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            If strType = "Out" Then
                hBrush = CreateSolidBrush(RGB(0, 102, 255)) '塗りつぶし
            Else
                hBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択

            Call Polygon(hdc, pos(0), 4) 'ポリゴン描画
            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)

            '----------------------------------------------------------
            '吹き出し口
            Dim dpmm As Integer '1ミリメートルあたりのドット数
            ' dpmm is LOGPIXELSX divided by 96 and rounded to Integer, so it is 1 at 96 DPI and 2
            ' at 192 DPI; the pen width CInt(2.25 × dpmm) is then 2 or 4, because CInt rounds 4.5
            ' to the even 4.
            dpmm = GetDeviceCaps(hdc, LOGPIXELSX) / 96
            ' 2.25ミリの直線
            Dim intLoopCnt As Integer
            intLoopCnt = CInt(2.25 * (1 * dpmm))
            NewPen = CreatePen(0, intLoopCnt, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            ' The outlet runs from the symbol center along +X for 0.8 of m2tW of the scaled size,
            ' then is rotated like the body.
            lngLenTmp = lngValue5
            pos(0).X = 0
            pos(0).Y = 0
            pos(1).X = m2tW(lngLenTmp) * 0.8
            pos(1).Y = 0
            i = 0
            Do
                dblRadius(i) = Math.Sqrt((pos(i).X) ^ 2 + (pos(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(pos(i).Y), CDblSafty(pos(i).X))
                pos(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                pos(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 1
            ' MoveToEx writes the previous current position into pos(3); only pos(0) and pos(1)
            ' are used afterwards.
            Call MoveToEx(hdc, pos(0).X, pos(0).Y, pos(3))
            Call LineTo(hdc, pos(1).X, pos(1).Y)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)

            ' 矢印1(ラインタイプ)
            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) '塗りつぶし
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択

            ' For "Out" the black arrowhead has its tip at the full scaled size along +X and its
            ' base at 0.75 of it; otherwise the tip is at the center and the base at 0.15, so it
            ' points inward. The half-width is 0.2 of the size both ways, scaled with m2tW.
            If strType = "Out" Then
                pos(0).X = m2tW(lngLenTmp)
                pos(0).Y = 0
                pos(1).X = m2tW(lngValue5 / 4 + lngValue5 / 2)
                pos(1).Y = m2tW(lngValue5 * 0.2)
                pos(2).X = m2tW(lngValue5 / 4 + lngValue5 / 2)
                pos(2).Y = -m2tW(lngValue5 * 0.2)
            Else
                pos(0).X = m2tW(0)
                pos(0).Y = 0
                pos(1).X = m2tW(lngValue5 / 4 * 0.6)
                pos(1).Y = m2tW(lngValue5 * 0.2)
                pos(2).X = m2tW(lngValue5 / 4 * 0.6)
                pos(2).Y = -m2tW(lngValue5 * 0.2)
            End If

            i = 0
            Do
                dblRadius(i) = Math.Sqrt((pos(i).X) ^ 2 + (pos(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(pos(i).Y), CDblSafty(pos(i).X))
                pos(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                pos(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 2
            Call Polygon(hdc, pos(0), 3) 'ポリゴン描画
            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)
        Else
            ' The same strStrings test as above is repeated to set intRet for the rectangle
            ' choice.
            ReDim StrA(-1)
            intRet = 0
            intCnt = SplitStringByDelimiter(strStrings, StrA, ",")
            If intCnt > 3 Then
                If StrA(3).IndexOf("ﾗｲﾝ形") >= 0 Then
                    intRet = 1
                End If
                If StrA(1) = "a" Then  'ラインタイプ
                    intRet = 1
                End If
            End If
            ' The line type narrows the rectangle to 0.6 of half-size h in X and keeps the full h
            ' in Y, giving corners at X -0.6h and 0, Y ±h; otherwise both factors are 0.8.
            If intRet = 1 Then 'ラインタイプ
                pos(0).X = (-m2tW(lngValue5 / 2)) * 0.6
                pos(0).Y = (-m2tH(lngValue5 / 2)) * 1
                pos(1).X = (-m2tW(lngValue5 / 2)) * 0.6
                pos(1).Y = m2tH(lngValue5 / 2) * 1
                pos(2).X = 0
                pos(2).Y = m2tH(lngValue5 / 2) * 1
                pos(3).X = 0
                pos(3).Y = (-m2tH(lngValue5 / 2)) * 1
            Else
                pos(0).X = (-m2tW(lngValue5 / 2)) * 0.8
                pos(0).Y = (-m2tH(lngValue5 / 2)) * 0.8
                pos(1).X = (-m2tW(lngValue5 / 2)) * 0.8
                pos(1).Y = m2tH(lngValue5 / 2) * 0.8
                pos(2).X = 0
                pos(2).Y = m2tH(lngValue5 / 2) * 0.8
                pos(3).X = 0
                pos(3).Y = (-m2tH(lngValue5 / 2)) * 0.8
            End If
            i = 0
            Do
                dblRadius(i) = Math.Sqrt((pos(i).X) ^ 2 + (pos(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(pos(i).Y), CDblSafty(pos(i).X))
                pos(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                pos(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 3

            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            If strType = "Out" Then
                hBrush = CreateSolidBrush(RGB(0, 102, 255)) '塗りつぶし
            Else
                hBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択
            Call Polygon(hdc, pos(0), 4) 'ポリゴン描画
            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)

            '----------------------------------------------------------
            '吹き出し口
            Dim dpmm As Integer '1ミリメートルあたりのドット数
            dpmm = GetDeviceCaps(hdc, LOGPIXELSX) / 96
            ' 2.25ミリの直線
            Dim intLoopCnt As Integer
            intLoopCnt = CInt(2.25 * (1 * dpmm))
            NewPen = CreatePen(0, intLoopCnt, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            ' The outlet length here is 0.8 of the scaled size before conversion; both strType
            ' branches build the same line from the center along +X.
            lngLenTmp = lngValue5 * 0.8
            If strType = "Out" Then
                pos(0).X = 0
                pos(0).Y = 0
                pos(1).X = m2tW(lngLenTmp)
                pos(1).Y = 0
            Else
                pos(0).X = 0
                pos(0).Y = 0
                pos(1).X = m2tW(lngLenTmp)
                pos(1).Y = 0
            End If
            i = 0
            Do
                dblRadius(i) = Math.Sqrt((pos(i).X) ^ 2 + (pos(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(pos(i).Y), CDblSafty(pos(i).X))
                pos(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                pos(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 1
            Call MoveToEx(hdc, pos(0).X, pos(0).Y, pos(3))
            Call LineTo(hdc, pos(1).X, pos(1).Y)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)

            ' 矢印2(ラインタイプ)
            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) '塗りつぶし
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択
            ' For "Out" the tip sits on the outlet end and the base 0.4 of the size back toward
            ' the center; otherwise the tip is at the center with the base at 0.3. Example:
            ' lngValue5 = 100 gives an "Out" tip at 80, base at 40 and half-width 20, each through
            ' m2tW.
            If strType = "Out" Then
                pos(0).X = m2tW(lngLenTmp)
                pos(0).Y = 0
                pos(1).X = m2tW(lngLenTmp - lngValue5 * 0.4)
                pos(1).Y = m2tW(lngValue5 * 0.2)
                pos(2).X = m2tW(lngLenTmp - lngValue5 * 0.4)
                pos(2).Y = -m2tW(lngValue5 * 0.2)
            Else
                pos(0).X = m2tW(0)
                pos(0).Y = 0
                pos(1).X = m2tW(lngValue5 * 0.3)
                pos(1).Y = m2tW(lngValue5 * 0.2)
                pos(2).X = m2tW(lngValue5 * 0.3)
                pos(2).Y = -m2tW(lngValue5 * 0.2)
            End If
            i = 0
            Do
                dblRadius(i) = Math.Sqrt((pos(i).X) ^ 2 + (pos(i).Y) ^ 2)
                dblK(i) = Atn2(CDblSafty(pos(i).Y), CDblSafty(pos(i).X))
                pos(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
                pos(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
                i = i + 1
            Loop While i <= 2
            Call Polygon(hdc, pos(0), 3) 'ポリゴン描画
            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)
        End If

        ' ptHainp1 keeps the left-face point in model units and ArrowHead1 the same point in
        ' device units; only element 0 is filled, the rest stay at zero.
        ReDim ptHainp1(10)
        ReDim ArrowHead1(10)

        ' With at least one left face, the point sits half the scaled size left of center, the
        ' same place as the circle center of shapes 1 and 3.
        If intFaceCnt_L > 0 Then
            i = 0
            ptHainp1(0).X = -lngValue5 / 2
            ptHainp1(0).Y = 0
            ArrowHead1(0).X = ptHainp1(0).X
            ArrowHead1(0).Y = ptHainp1(0).Y
        End If

        ' ptHainp1 is rotated around lngValue1/lngValue2 directly, without m2t conversion, so it
        ' stays in model coordinates.
        For i = 0 To intFaceCnt_L - 1
            dblRadius(i) = Math.Sqrt((ptHainp1(i).X) ^ 2 + (ptHainp1(i).Y) ^ 2)
            dblK(i) = Atn2(CDblSafty(ptHainp1(i).Y), CDblSafty(ptHainp1(i).X))
            ptHainp1(i).X = lngValue1 + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
            ptHainp1(i).Y = lngValue2 - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
        Next i

        ' ArrowHead1 goes through the same device conversion and rotation as the drawn shapes,
        ' giving the face point's position on the device.
        For i = 0 To intFaceCnt_L - 1
            ArrowHead1(i).X = m2tW(ArrowHead1(i).X)
            ArrowHead1(i).Y = m2tH(ArrowHead1(i).Y)
            dblRadius(i) = Math.Sqrt((ArrowHead1(i).X) ^ 2 + (ArrowHead1(i).Y) ^ 2)
            dblK(i) = Atn2(CDblSafty(ArrowHead1(i).Y), CDblSafty(ArrowHead1(i).X))
            ArrowHead1(i).X = m2tX(lngValue1) + dblRadius(i) * Math.Cos(dblK(i) + lngValue6 * 3.141592 / 180)
            ArrowHead1(i).Y = m2tY(lngValue2) - dblRadius(i) * Math.Sin(dblK(i) + lngValue6 * 3.141592 / 180)
        Next i

        ' intKey3 stays 0 here, so each of the 21 checked ConPointWork entries whose Face is "L"
        ' receives element 0 of both arrays; other entries keep their earlier RAPointWork and
        ' zPointWork values.
        intKey3 = 0
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = ptHainp1(intKey3).X
                RAPointWork(i).Y = ptHainp1(intKey3).Y
                zPointWork(i).X = ArrowHead1(intKey3).X
                zPointWork(i).Y = ArrowHead1(intKey3).Y
            End If
        Next i

        'ラインタイプで庇付きのとき
        If intKey = 4 Then
            '矢印
            NewPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'ペン作成
            PenPrev = SelectObject(hdc, NewPen) 'ペン選択
            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple)) '塗りつぶし
            OldBrush = SelectObject(hdc, hBrush)  '塗りブラシ選択

            i = 0
            lngPA = lngValue5 * 0.652
            ' The purple marker reuses the circle size of shapes 1 and 3 and is centered on
            ' zPointWork(0), which holds the rotated face point only when ConPointWork(0).Face is
            ' "L".
            sngPW = m2tW(lngPA / 3)
            Call Ellipse(hdc, zPointWork(i).X - sngPW, zPointWork(i).Y - sngPW, zPointWork(i).X + sngPW, zPointWork(i).Y + sngPW) '円描画

            Call SelectObject(hdc, OldBrush)  'ブラシ削除
            Call DeleteObject(hBrush)
            Call SelectObject(hdc, PenPrev)     'ペン削除
            Call DeleteObject(NewPen)
        End If

        ' Writing p1 back before DrawKigou means the label routine and later callers see the
        ' unscaled size.
        lngValue5 = p1
        Call DrawKigou(hdc)     '記号名表示

    End Sub

End Class
