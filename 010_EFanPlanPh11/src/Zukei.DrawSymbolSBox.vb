' Draws a rectangular symbol and works out where the labelled marks sit on each of its four sides.
' The side lengths come from lngValue5 and lngValue7, scaled first by sngValue9 and then by
' Scale_S. The corners are laid out around the origin, rotated by lngValue6 degrees, moved to the
' lngValue1/lngValue2 position and filled as a polygon on the device context. Entries in
' ConPointWork whose Face starts with L, U, R or D become points on the left, top, right or bottom
' side. Each point is stored in two forms: in RAPointWork in model units and in zPointWork in
' device units. The original side lengths are put back before DrawKigouBox is called.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Friend Class Zukei
	
	'下付き族の描画
	Private Sub DrawSymbolSBox(ByVal hdc As Long)
        
        Dim lnghBrush As Long
        Dim lnghOldBrush As Long
        Dim lnghPen As Long
        Dim lnghOldPen As Long
        Dim i, j, intPointCnt, intY As Integer
        Dim boFlag, intCDCnt, Idx As Short
        Dim m_intCnt As Short
        Dim intWordCnt As Short
        Dim sngY As Single
        ' Kaku holds the distance from the symbol centre and z_Kaku holds the angle of the point
        ' being rotated; every pass below overwrites both arrays from index 0.
        Dim Kaku(11), z_Kaku(11) As Double
        ' The arrays ending in 1 get points that are rotated in model units only, and the arrays
        ' ending in 2 get the same points converted to device units; each holds indices 0 to 10
        ' for one side.
        Dim tempL1(10), tempL2(10), tempU1(10), tempU2(10), tempR1(10), tempR2(10), tempD1(10), tempD2(10) As POINTAPI
        Dim abPoint(50) As POINTAPI
        Dim tempRAStringArray() As String = New String(-1) {}
        Dim lngOrgW1, lngOrgW2 As Integer

        ' The return value is kept only to choose the fill colour of the box.
        m_intCnt = SplitStringByDelimiter(strStrings, tempRAStringArray, ",")

        ' The unscaled side lengths are saved here because the fields are scaled in place below;
        ' restoring them at the end stops repeated calls from multiplying the scale again.
        lngOrgW1 = Me.lngValue5
        lngOrgW2 = Me.lngValue7

        ' A factor of zero would collapse the box, so it becomes 1; the field keeps the value 1
        ' after the call.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        '--- 2007/03/06 renewal---
        Me.lngValue5 = Me.lngValue5 * sngValue9
        Me.lngValue7 = Me.lngValue7 * sngValue9

        ' Scale_S is applied only above 1, after sngValue9. For example, 100 x 60 with sngValue9 =
        ' 1.5 and Scale_S = 2 gives 300 x 180.
        If Scale_S > 1 Then
            Me.lngValue5 = Me.lngValue5 * Scale_S
            Me.lngValue7 = Me.lngValue7 * Scale_S
        End If

        '記号の範囲を求めておく
        '開始座標
        abPoint(0).X = (-Me.lngValue5) / 2
        abPoint(0).Y = Me.lngValue7 / 2
        '終了座標
        abPoint(1).X = Me.lngValue5 / 2
        ' The corners go clockwise from top-left, with Y pointing up: with 300 x 180 they are
        ' (-150,90), (150,90), (150,-90), (-150,-90).
        abPoint(1).Y = Me.lngValue7 / 2
        abPoint(2).X = Me.lngValue5 / 2
        abPoint(2).Y = (-Me.lngValue7) / 2
        abPoint(3).X = (-Me.lngValue5) / 2
        abPoint(3).Y = (-Me.lngValue7) / 2

        '上面BOXの描画
        i = 3
        ' i + 1 is the vertex count passed to Polygon, and j is the last corner index converted to
        ' device units.
        j = 3

        '*************************下付きの描画（面L）****************************
        '文字数分ループ
        If intFaceCnt_L > 0 Then
            ' boFlag becomes 1 only if some entry is exactly the single letter "L"; that case
            ' spaces the points evenly instead of reading digit positions.
            boFlag = 0
            For intY = 0 To 20
                'modVariable.bas で得られた intY位置の面を検索
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "L" And AnsiLenB(ConPointWork(intY).Face) = 1 Then
                    boFlag = 1
                    '画面表示情報（ConData）と点情報（ConPointWork）をマッチングさせる
                    Exit For
                End If
            Next intY

            'ここまで
            If boFlag = 1 Then
                ' Even spacing divides the side height into count + 1 gaps. With a height of 180
                ' and 2 points, sngY = 60, which places the points at Y = 30 and Y = -30.
                sngY = (abPoint(0).Y - abPoint(3).Y) / (intFaceCnt_L + 1)
                For intY = 0 To intFaceCnt_L - 1
                    tempL1(intY).X = abPoint(0).X
                    tempL1(intY).Y = abPoint(0).Y - (sngY * (intY + 1))
                    tempL2(intY).X = tempL1(intY).X
                    tempL2(intY).Y = tempL1(intY).Y
                Next intY
            Else
                ' Otherwise the side is split into tenths, and the digit after the letter is the
                ' number of tenths down from the top corner. For example, "L3" on a 180 high box
                ' gives Y = 90 - 3 * 18 = 36.
                sngY = (abPoint(0).Y - abPoint(3).Y) / 10
                intCDCnt = 0
                For intY = 0 To intFaceCnt_L - 1
                    ' intCDCnt starts each search just after the last matched entry, so the n-th
                    ' "L" entry in ConPointWork gives the n-th point.
                    For Idx = intCDCnt To 20
                        If AnsiLeftB(ConPointWork(Idx).Face, 1) = "L" Then
                            intWordCnt = CIntSafty(AnsiMidB(ConPointWork(Idx).Face, 2, 1))
                            'modVariable.bas で得られた intY位置の面を検索
                            tempL1(intY).X = abPoint(0).X
                            tempL1(intY).Y = abPoint(0).Y - (sngY * intWordCnt)
                            ' When a tenth of the height is under one unit, two neighbouring
                            ' points can land on the same Y; the step is then replaced by one unit
                            ' per digit.
                            If sngY < 1 And intY > 0 Then
                                If tempL1(intY - 1).Y = tempL1(intY).Y Then
                                    tempL1(intY).Y = abPoint(0).Y - (1 * intWordCnt)
                                End If
                            End If

                            ' Digits beyond the side length are clamped to the bottom corner.
                            If tempL1(intY).Y < abPoint(3).Y Then
                                tempL1(intY).Y = abPoint(3).Y
                            End If
                            tempL2(intY).X = tempL1(intY).X
                            tempL2(intY).Y = tempL1(intY).Y
                            intCDCnt = Idx + 1
                            Exit For
                        End If
                    Next Idx
                Next intY
            End If

        End If

        '*************************下付きの描画（面U）****************************
        '文字数分ループ
        If intFaceCnt_U > 0 Then
            boFlag = 0
            For intY = 0 To 20
                'modVariable.bas で得られた intY位置の面を検索
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "U" And AnsiLenB(ConPointWork(intY).Face) = 1 Then
                    boFlag = 1
                    '画面表示情報（ConData）と点情報（ConPointWork）をマッチングさせる
                    Exit For
                End If
            Next intY

            'ここまで
            If boFlag = 1 Then
                ' Top-side points are spaced evenly along the width, starting from the left
                ' corner.
                sngY = (abPoint(1).X - abPoint(0).X) / (intFaceCnt_U + 1)
                For intY = 0 To intFaceCnt_U - 1
                    tempU1(intY).X = abPoint(0).X + (sngY * (intY + 1))
                    ' For a box more than 1.5 times as wide as it is high, every point moves left
                    ' by half a gap. With a width of 300, a height of 180 and 3 points, sngY = 75
                    ' and X becomes -112.5, -37.5 and 37.5.
                    If lngValue5 > lngValue7 * 1.5 Then
                        tempU1(intY).X = tempU1(intY).X - sngY / 2
                    End If
                    tempU1(intY).Y = abPoint(0).Y
                    tempU2(intY).X = tempU1(intY).X
                    tempU2(intY).Y = tempU1(intY).Y
                Next intY
            Else
                ' On the top side the digit counts tenths leftward from the top-right corner, and
                ' the result is clamped at the top-left corner.
                sngY = (abPoint(1).X - abPoint(0).X) / 10
                intCDCnt = 0
                For intY = 0 To intFaceCnt_U - 1
                    For Idx = intCDCnt To 20
                        If AnsiLeftB(ConPointWork(Idx).Face, 1) = "U" Then
                            intWordCnt = CIntSafty(AnsiMidB(ConPointWork(Idx).Face, 2, 1))

                            tempU1(intY).X = abPoint(1).X - (sngY * intWordCnt)
                            tempU1(intY).Y = abPoint(1).Y

                            If tempU1(intY).X < abPoint(0).X Then
                                tempU1(intY).X = abPoint(0).X
                            End If

                            tempU2(intY).X = tempU1(intY).X
                            tempU2(intY).Y = tempU1(intY).Y
                            intCDCnt = Idx + 1
                            Exit For
                        End If
                    Next Idx
                Next intY
            End If

        End If

        '*************************下付きの描画（面R）****************************
        '文字数分ループ
        If intFaceCnt_R > 0 Then
            boFlag = 0
            For intY = 0 To 20
                'modVariable.bas で得られた intY位置の面を検索
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "R" And AnsiLenB(ConPointWork(intY).Face) = 1 Then
                    boFlag = 1
                    '画面表示情報（ConData）と点情報（ConPointWork）をマッチングさせる
                    Exit For
                End If
            Next intY

            'ここまで
            If boFlag = 1 Then
                ' Right-side points are spaced evenly in the same way as the left side, but at the
                ' right edge X.
                sngY = (abPoint(0).Y - abPoint(3).Y) / (intFaceCnt_R + 1)
                For intY = 0 To intFaceCnt_R - 1
                    tempR1(intY).X = abPoint(1).X
                    tempR1(intY).Y = abPoint(0).Y - (sngY * (intY + 1))
                    tempR2(intY).X = tempR1(intY).X
                    tempR2(intY).Y = tempR1(intY).Y
                Next intY
            Else
                ' On the right side the digit counts tenths upward from the bottom-right corner,
                ' and the result is clamped at the top.
                sngY = (abPoint(0).Y - abPoint(3).Y) / 10
                intCDCnt = 0
                For intY = 0 To intFaceCnt_R - 1
                    For Idx = intCDCnt To 20
                        If AnsiLeftB(ConPointWork(Idx).Face, 1) = "R" Then
                            intWordCnt = CIntSafty(AnsiMidB(ConPointWork(Idx).Face, 2, 1))
                            'modVariable.bas で得られた intY位置の面を検索
                            tempR1(intY).X = abPoint(2).X
                            tempR1(intY).Y = abPoint(2).Y + (sngY * intWordCnt)

                            If tempR1(intY).Y > abPoint(1).Y Then
                                tempR1(intY).Y = abPoint(1).Y
                            End If
                            tempR2(intY).X = tempR1(intY).X
                            tempR2(intY).Y = tempR1(intY).Y
                            intCDCnt = Idx + 1
                            Exit For
                        End If
                    Next Idx
                Next intY
            End If

        End If

        '*************************下付きの描画（面D）****************************
        '文字数分ループ
        If intFaceCnt_D > 0 Then
            boFlag = 0
            For intY = 0 To 20
                'modVariable.bas で得られた intY位置の面を検索
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "D" And AnsiLenB(ConPointWork(intY).Face) = 1 Then
                    boFlag = 1
                    '画面表示情報（ConData）と点情報（ConPointWork）をマッチングさせる
                    Exit For
                End If
            Next intY

            'ここまで
            If boFlag = 1 Then
                ' Bottom-side points use the same even spacing and wide-box shift as the top side,
                ' but at the bottom Y.
                sngY = (abPoint(1).X - abPoint(0).X) / (intFaceCnt_D + 1)
                For intY = 0 To intFaceCnt_D - 1
                    tempD1(intY).X = abPoint(0).X + (sngY * (intY + 1))
                    If lngValue5 > lngValue7 * 1.5 Then
                        tempD1(intY).X = tempD1(intY).X - sngY / 2
                    End If
                    tempD1(intY).Y = abPoint(3).Y
                    tempD2(intY).X = tempD1(intY).X
                    tempD2(intY).Y = tempD1(intY).Y
                Next intY
            Else
                ' On the bottom side the digit counts tenths rightward from the bottom-left
                ' corner, and the result is clamped at the bottom-right corner.
                sngY = (abPoint(1).X - abPoint(0).X) / 10
                intCDCnt = 0
                For intY = 0 To intFaceCnt_D - 1
                    For Idx = intCDCnt To 20
                        If AnsiLeftB(ConPointWork(Idx).Face, 1) = "D" Then
                            intWordCnt = CIntSafty(AnsiMidB(ConPointWork(Idx).Face, 2, 1))

                            tempD1(intY).X = abPoint(3).X + (sngY * intWordCnt)
                            tempD1(intY).Y = abPoint(3).Y

                            If tempD1(intY).X > abPoint(2).X Then
                                tempD1(intY).X = abPoint(2).X
                            End If
                            tempD2(intY).X = tempD1(intY).X
                            tempD2(intY).Y = tempD1(intY).Y
                            intCDCnt = Idx + 1
                            Exit For
                        End If
                    Next Idx
                Next intY
            End If

        End If

        '座標変換
        intPointCnt = j
        ' Each corner is converted to device units, then turned into a radius and an angle so that
        ' it can be rotated around the symbol centre.
        For intY = 0 To intPointCnt
            abPoint(intY).X = m2tW(abPoint(intY).X)
            abPoint(intY).Y = m2tH(abPoint(intY).Y)
            Kaku(intY) = Math.Sqrt((abPoint(intY).X ^ 2) + (abPoint(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(abPoint(intY).Y), CDblSafty(abPoint(intY).X))

            ' The rotation adds lngValue6 degrees to the angle. The Y term is subtracted, so
            ' positive model Y moves up on the device context. For example, at 90 degrees a point
            ' at (r,0) ends up r units above the centre.
            abPoint(intY).X = System.Math.Round(m2tX(lngValue1) + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
            abPoint(intY).Y = System.Math.Round(m2tY(lngValue2) - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
        Next intY

        '上面を描画する--------------------
        lnghPen = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        lnghOldPen = basZumen.SelectObject(hdc, lnghPen)

        '共通領域は緑色、そうでない場合は水色
        If m_intCnt = 1 Then
            lnghBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Lime))
        Else
            lnghBrush = basZumen.CreateSolidBrush(RGB(139, 255, 255))
        End If
        lnghOldBrush = basZumen.SelectObject(hdc, lnghBrush)

        ' Four vertices are passed, so Polygon closes the box back to the first corner.
        basZumen.Polygon(hdc, abPoint(0), i + 1)

        ' The previous brush and pen are selected back into hdc before the new objects are
        ' deleted, so the device context never holds a deleted handle.
        basZumen.SelectObject(hdc, lnghOldBrush)
        basZumen.DeleteObject(lnghBrush)
        basZumen.SelectObject(hdc, lnghOldPen)
        basZumen.DeleteObject(lnghPen)


        '下付きの描画----------------------------
        '面L
        For intY = 0 To intFaceCnt_L - 1
            ' These points skip the m2t conversions and are not rounded, so they stay in model
            ' units around lngValue1/lngValue2.
            Kaku(intY) = Math.Sqrt((tempL1(intY).X ^ 2) + (tempL1(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempL1(intY).Y), CDblSafty(tempL1(intY).X))

            tempL1(intY).X = lngValue1 + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
            tempL1(intY).Y = lngValue2 - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
        Next intY

        '面L
        For intY = 0 To intFaceCnt_L - 1
            ' The same points are turned into device coordinates here, using the same rotation as
            ' the box corners, and rounded.
            tempL2(intY).X = m2tW(tempL2(intY).X)
            tempL2(intY).Y = m2tH(tempL2(intY).Y)
            Kaku(intY) = Math.Sqrt((tempL2(intY).X ^ 2) + (tempL2(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempL2(intY).Y), CDblSafty(tempL2(intY).X))

            tempL2(intY).X = System.Math.Round(m2tX(lngValue1) + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
            tempL2(intY).Y = System.Math.Round(m2tY(lngValue2) - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
        Next intY
        ' This pass only checks that Face starts with "L", so both the bare "L" entries and the
        ' "L" plus digit entries count. The n-th match receives the n-th computed point, stored at
        ' its own ConPointWork index in RAPointWork and zPointWork.
        intWordCnt = 0
        For intY = 0 To 20
            If Trim(ConPointWork(intY).Face) <> "" Then
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "L" Then
                    RAPointWork(intY).X = tempL1(intWordCnt).X
                    RAPointWork(intY).Y = tempL1(intWordCnt).Y
                    zPointWork(intY).X = tempL2(intWordCnt).X
                    zPointWork(intY).Y = tempL2(intWordCnt).Y
                    intWordCnt = intWordCnt + 1
                End If
            End If
        Next intY

        '面U
        For intY = 0 To intFaceCnt_U - 1
            ' The top side is rotated in model units, exactly as the left side was.
            Kaku(intY) = Math.Sqrt((tempU1(intY).X ^ 2) + (tempU1(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempU1(intY).Y), CDblSafty(tempU1(intY).X))

            tempU1(intY).X = lngValue1 + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
            tempU1(intY).Y = lngValue2 - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
        Next intY

        '面U
        For intY = 0 To intFaceCnt_U - 1
            ' The device-unit pass for the top side matches the one used for the box corners.
            tempU2(intY).X = m2tW(tempU2(intY).X)
            tempU2(intY).Y = m2tH(tempU2(intY).Y)
            Kaku(intY) = Math.Sqrt((tempU2(intY).X ^ 2) + (tempU2(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempU2(intY).Y), CDblSafty(tempU2(intY).X))

            tempU2(intY).X = System.Math.Round(m2tX(lngValue1) + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
            tempU2(intY).Y = System.Math.Round(m2tY(lngValue2) - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
        Next intY
        ' The matching "U" entries receive their top-side points in ConPointWork order.
        intWordCnt = 0
        For intY = 0 To 20
            If Trim(ConPointWork(intY).Face) <> "" Then
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "U" Then
                    RAPointWork(intY).X = tempU1(intWordCnt).X
                    RAPointWork(intY).Y = tempU1(intWordCnt).Y
                    zPointWork(intY).X = tempU2(intWordCnt).X
                    zPointWork(intY).Y = tempU2(intWordCnt).Y
                    intWordCnt = intWordCnt + 1
                End If
            End If
        Next intY

        '面R
        For intY = 0 To intFaceCnt_R - 1
            ' The right-side points are rotated in model units.
            Kaku(intY) = Math.Sqrt((tempR1(intY).X ^ 2) + (tempR1(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempR1(intY).Y), CDblSafty(tempR1(intY).X))

            tempR1(intY).X = lngValue1 + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
            tempR1(intY).Y = lngValue2 - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
        Next intY

        '面R
        For intY = 0 To intFaceCnt_R - 1
            ' The right-side points are converted to device units and rounded.
            tempR2(intY).X = m2tW(tempR2(intY).X)
            tempR2(intY).Y = m2tH(tempR2(intY).Y)
            Kaku(intY) = Math.Sqrt((tempR2(intY).X ^ 2) + (tempR2(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempR2(intY).Y), CDblSafty(tempR2(intY).X))

            tempR2(intY).X = System.Math.Round(m2tX(lngValue1) + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
            tempR2(intY).Y = System.Math.Round(m2tY(lngValue2) - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
        Next intY
        ' The matching "R" entries receive their right-side points in ConPointWork order.
        intWordCnt = 0
        For intY = 0 To 20
            If Trim(ConPointWork(intY).Face) <> "" Then
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "R" Then
                    RAPointWork(intY).X = tempR1(intWordCnt).X
                    RAPointWork(intY).Y = tempR1(intWordCnt).Y
                    zPointWork(intY).X = tempR2(intWordCnt).X
                    zPointWork(intY).Y = tempR2(intWordCnt).Y
                    intWordCnt = intWordCnt + 1
                End If
            End If
        Next intY

        '面D
        For intY = 0 To intFaceCnt_D - 1
            ' The bottom-side points are rotated in model units.
            Kaku(intY) = Math.Sqrt((tempD1(intY).X ^ 2) + (tempD1(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempD1(intY).Y), CDblSafty(tempD1(intY).X))

            tempD1(intY).X = lngValue1 + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
            tempD1(intY).Y = lngValue2 - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180)))
        Next intY

        '面D
        For intY = 0 To intFaceCnt_D - 1
            ' The bottom-side points are converted to device units and rounded.
            tempD2(intY).X = m2tW(tempD2(intY).X)
            tempD2(intY).Y = m2tH(tempD2(intY).Y)
            Kaku(intY) = Math.Sqrt((tempD2(intY).X ^ 2) + (tempD2(intY).Y ^ 2))
            z_Kaku(intY) = basZumen.Atn2(CDblSafty(tempD2(intY).Y), CDblSafty(tempD2(intY).X))

            tempD2(intY).X = System.Math.Round(m2tX(lngValue1) + (Kaku(intY) * System.Math.Cos(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
            tempD2(intY).Y = System.Math.Round(m2tY(lngValue2) - (Kaku(intY) * System.Math.Sin(z_Kaku(intY) + (lngValue6 * 3.141592 / 180))))
        Next intY
        ' The matching "D" entries receive their bottom-side points in ConPointWork order.
        intWordCnt = 0
        For intY = 0 To 20
            If Trim(ConPointWork(intY).Face) <> "" Then
                If AnsiLeftB(ConPointWork(intY).Face, 1) = "D" Then
                    RAPointWork(intY).X = tempD1(intWordCnt).X
                    RAPointWork(intY).Y = tempD1(intWordCnt).Y
                    zPointWork(intY).X = tempD2(intWordCnt).X
                    zPointWork(intY).Y = tempD2(intWordCnt).Y
                    intWordCnt = intWordCnt + 1
                End If
            End If
        Next intY

        ' The sizes are restored before DrawKigouBox runs, so that call sees the unscaled
        ' lngValue5 and lngValue7.
        Me.lngValue5 = lngOrgW1
        Me.lngValue7 = lngOrgW2

        Call DrawKigouBox(hdc)
    End Sub

End Class
