' Draws a box symbol for one record onto a GDI device context and works out where its connection
' points sit on the four sides. The record's size fields are scaled for the duration of the call,
' and the four corners are built around the origin. Points for faces L, U, R and D are then
' placed, either evenly spaced or at tenth-steps read from the digit after the face letter in
' ConPointWork. Corners and points are rotated by lngValue6 degrees about the record position, and
' the filled rectangle is drawn. Each point is written into RAPointWork (unmapped) and zPointWork
' (screen-mapped) at its ConPointWork index, the size fields are restored, and DrawKigouBox is
' called.
Imports EFanPlanPh01.basCommon
Imports EFanPlanPh01.basZumen

Partial Friend Class Zukei

    ''' <summary>
    ''' Reads shared class state rather than parameters: strStrings, lngValue1/2 (position),
    ''' lngValue5/7 (size), lngValue6 (angle in degrees), sngValue9, Scale_S, the four intFaceCnt
    ''' counts and ConPointWork entries 0 to 20.
    ''' </summary>
    Private Sub DrawSymbolSBox(ByVal hdc As Long)
        '■機能   Ｌｉｎｅのシンボルを描画する
        '****************************************************************************************
        Dim hPen As Long
        Dim hBrush As Long
        Dim hPenOld As Long
        Dim hBrushOld As Long

        ' Only elements 0 to 3 are used: the four corners, first in model units and then
        ' overwritten with screen coordinates.
        Dim ptData(50) As basZumen.POINTAPI
        Dim i, iC As Integer
        Dim sngRadius(11) As Double
        Dim sngAngle(11) As Double
        Dim j, k, l As Integer
        Dim strData() As String
        Dim intKaku As Short
        Dim intTemp2 As Integer
        Dim intTemp3 As Integer
        Dim iWidth As Single
        Dim ptWork As Short
        Dim ptData1(10) As POINTAPI
        Dim ptData2(10) As POINTAPI
        ' ptData5 to ptData8 hold the L, U, R and D points that get rotated without screen
        ' mapping. ptData12, ptData11, ptData10 and ptData9 hold screen-mapped copies of the same
        ' faces in that order.
        Dim ptData5(10) As POINTAPI
        Dim ptData6(10) As POINTAPI
        Dim ptData7(10) As POINTAPI
        Dim ptData8(10) As POINTAPI
        Dim ptData9(10) As POINTAPI
        Dim ptData10(10) As POINTAPI
        Dim ptData11(10) As POINTAPI
        Dim ptData12(10) As POINTAPI
        Dim X2, Y2 As Single
        Dim ii, iWk4 As Short
        Dim intFaceCnt As Integer
        Dim ptData21(50) As POINTAPI
        ReDim strData(-1)
        ' The return value of the split, kept in ptWork, later picks the fill colour of the
        ' rectangle.
        ptWork = SplitStringByDelimiter(strStrings, strData, ",") '20020416

        ' Keeps the unscaled size so the field values can be put back before DrawKigouBox runs.
        intTemp2 = lngValue5 '値を待避
        intTemp3 = lngValue7

        '**** レコードから値を取り出す ****
        If sngValue9 = 0 Then sngValue9 = 1
        ' A zero sngValue9 is treated as 1 and stays 1 in the field. Scale_S is applied only when
        ' it exceeds 1; for example, 200 × 1.5 × 2 gives 600.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If

        '　中心軸上の４つのポイントを作る
        ptData(0).X = -lngValue5 / 2
        ' With Y pointing up, corner 0 is top-left, 1 top-right, 2 bottom-right and 3 bottom-left.
        ' For width 200 and height 100 they are (-100,50), (100,50), (100,-50) and (-100,-50).
        ptData(0).Y = lngValue7 / 2
        ptData(1).X = lngValue5 / 2
        ptData(1).Y = lngValue7 / 2
        ptData(2).X = lngValue5 / 2
        ptData(2).Y = -lngValue7 / 2
        ptData(3).X = -lngValue5 / 2
        ptData(3).Y = -lngValue7 / 2

        ' i is the last corner index, so Polygon receives i + 1 = 4 points. l bounds the corner
        ' mapping loop through k.
        i = 3
        l = 3

        '左面の取り付け穴を計算し各点を求める
        If intFaceCnt_L > 0 Then
            '各面の最初が決まっている場合
            intKaku = 0
            ' A single entry whose Face is exactly "L" (one byte long) switches the whole left
            ' face to even spacing, even if other L entries carry digits.
            For iC = 0 To 20
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "L" _
                    And AnsiLenB(ConPointWork(iC).Face) = 1 Then
                    intKaku = 1
                    Exit For
                End If
            Next
            If intKaku = 1 Then '各面の何キロという指定をしている場合
                ' Even spacing splits the height into count + 1 gaps. For height 100 and 3 points,
                ' iWidth is 25, giving Y values 25, 0 and -25 below a top of 50.
                iWidth = (ptData(0).Y - ptData(3).Y) / (intFaceCnt_L + 1)
                For iC = 0 To intFaceCnt_L - 1
                    ptData5(iC).X = ptData(0).X
                    ptData5(iC).Y = ptData(0).Y - iWidth * (iC + 1)
                    ptData12(iC).X = ptData5(iC).X
                    ptData12(iC).Y = ptData5(iC).Y
                Next iC
            Else
                ' In digit mode each step is a tenth of the height, counted down from the top
                ' edge; for height 100, "L3" gives Y = 50 − 30 = 20. iWk4 makes each ConPointWork
                ' entry be consumed once in table order, which is the same order the write-back
                ' loop uses later.
                iWidth = (ptData(0).Y - ptData(3).Y) / 10
                iWk4 = 0
                For iC = 0 To intFaceCnt_L - 1
                    For ii = iWk4 To 20
                        If AnsiLeftB(ConPointWork(ii).Face, 1) = "L" Then
                            intKaku = CIntSafty(AnsiMidB(ConPointWork(ii).Face, 2, 1))
                            ptData5(iC).X = ptData(0).X
                            ptData5(iC).Y = ptData(0).Y - iWidth * intKaku
                            '****
                            If iWidth < 1 And iC > 0 Then
                                If ptData5(iC - 1).Y = ptData5(iC).Y Then
                                    ptData5(iC).Y = ptData(0).Y - 1.0 * intKaku
                                End If
                            End If
                            '****
                            If ptData5(iC).Y < ptData(3).Y Then ptData5(iC).Y = ptData(3).Y
                            ptData12(iC).X = ptData5(iC).X
                            ptData12(iC).Y = ptData5(iC).Y
                            iWk4 = ii + 1
                            Exit For
                        End If
                    Next ii
                Next iC
            End If

        End If

        '上面の取り付け穴を計算し各点を求める
        If intFaceCnt_U > 0 Then
            ' The top face follows the same two-mode pattern, working along the width instead of
            ' the height.
            intKaku = 0
            For iC = 0 To 20
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "U" _
                    And AnsiLenB(ConPointWork(iC).Face) = 1 Then
                    intKaku = 1
                    Exit For
                End If
            Next
            If intKaku = 1 Then
                iWidth = (ptData(1).X - ptData(0).X) / (intFaceCnt_U + 1)
                For iC = 0 To intFaceCnt_U - 1
                    ptData6(iC).X = ptData(0).X + iWidth * (iC + 1)
                    ' Wide boxes, where width exceeds 1.5 × height, shift each point left by half
                    ' a step. For width 300, height 100 and 2 points, iWidth is 100, so X goes
                    ' from -50 and 50 to -100 and 0.
                    If lngValue5 > lngValue7 * 1.5 Then ptData6(iC).X = ptData6(iC).X - iWidth / 2 '1998.06.02
                    ptData6(iC).Y = ptData(0).Y
                    ptData11(iC).X = ptData6(iC).X
                    ptData11(iC).Y = ptData6(iC).Y
                Next iC
            Else
                iWidth = (ptData(1).X - ptData(0).X) / 10
                iWk4 = 0
                For iC = 0 To intFaceCnt_U - 1
                    For ii = iWk4 To 20
                        If AnsiLeftB(ConPointWork(ii).Face, 1) = "U" Then
                            intKaku = CIntSafty(AnsiMidB(ConPointWork(ii).Face, 2, 1))
                            ' Top-face digits count leftwards from the right edge and are clamped
                            ' at the left edge. Taken together, digit positions run
                            ' counter-clockwise: L down from the top, D right from the left, R up
                            ' from the bottom, U left from the right.
                            ptData6(iC).X = ptData(1).X - iWidth * intKaku
                            ptData6(iC).Y = ptData(1).Y
                            If ptData6(iC).X < ptData(0).X Then ptData6(iC).X = ptData(0).X
                            ptData11(iC).X = ptData6(iC).X
                            ptData11(iC).Y = ptData6(iC).Y
                            iWk4 = ii + 1
                            Exit For
                        End If
                    Next ii
                Next iC
            End If
        End If

        '右面の取り付け穴を計算し各点を求める
        If intFaceCnt_R > 0 Then
            intKaku = 0
            For iC = 0 To 20
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "R" _
                    And AnsiLenB(ConPointWork(iC).Face) = 1 Then
                    intKaku = 1
                    Exit For
                End If
            Next
            If intKaku = 1 Then
                ' Right-face even spacing matches the left face but uses the right edge X.
                iWidth = (ptData(0).Y - ptData(3).Y) / (intFaceCnt_R + 1)
                For iC = 0 To intFaceCnt_R - 1
                    ptData7(iC).X = ptData(1).X
                    ptData7(iC).Y = ptData(0).Y - iWidth * (iC + 1)
                    ptData10(iC).X = ptData7(iC).X
                    ptData10(iC).Y = ptData7(iC).Y
                Next iC
            Else
                iWidth = (ptData(0).Y - ptData(3).Y) / 10
                iWk4 = 0
                For iC = 0 To intFaceCnt_R - 1
                    For ii = iWk4 To 20
                        If AnsiLeftB(ConPointWork(ii).Face, 1) = "R" Then
                            intKaku = CIntSafty(AnsiMidB(ConPointWork(ii).Face, 2, 1))
                            ptData7(iC).X = ptData(2).X
                            ' Right-face digits count upward from the bottom edge and are clamped
                            ' at the top; for height 100, "R2" gives Y = -50 + 20 = -30.
                            ptData7(iC).Y = ptData(2).Y + iWidth * intKaku
                            If ptData7(iC).Y > ptData(1).Y Then ptData7(iC).Y = ptData(1).Y
                            ptData10(iC).X = ptData7(iC).X
                            ptData10(iC).Y = ptData7(iC).Y
                            iWk4 = ii + 1
                            Exit For
                        End If
                    Next ii
                Next iC
            End If
        End If

        '下面の取り付け穴を計算し各点を求める
        If intFaceCnt_D > 0 Then
            intKaku = 0
            For iC = 0 To 20
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "D" _
                    And AnsiLenB(ConPointWork(iC).Face) = 1 Then
                    intKaku = 1
                    Exit For
                End If
            Next
            If intKaku = 1 Then
                iWidth = (ptData(1).X - ptData(0).X) / (intFaceCnt_D + 1)
                For iC = 0 To intFaceCnt_D - 1
                    ptData8(iC).X = ptData(0).X + iWidth * (iC + 1)
                    ' The same wide-box half-step shift as on the top face applies here.
                    If lngValue5 > lngValue7 * 1.5 Then ptData8(iC).X = ptData8(iC).X - iWidth / 2 '1998.06.02
                    ptData8(iC).Y = ptData(3).Y
                    ptData9(iC).X = ptData8(iC).X
                    ptData9(iC).Y = ptData8(iC).Y
                Next iC
            Else
                iWidth = (ptData(1).X - ptData(0).X) / 10
                iWk4 = 0
                For iC = 0 To intFaceCnt_D - 1
                    For ii = iWk4 To 20
                        If AnsiLeftB(ConPointWork(ii).Face, 1) = "D" Then
                            intKaku = CIntSafty(AnsiMidB(ConPointWork(ii).Face, 2, 1))
                            ' Bottom-face digits count rightwards from the left edge and are
                            ' clamped at the right edge.
                            ptData8(iC).X = ptData(3).X + iWidth * intKaku
                            ptData8(iC).Y = ptData(3).Y
                            If ptData8(iC).X > ptData(2).X Then ptData8(iC).X = ptData(2).X
                            ptData9(iC).X = ptData8(iC).X
                            ptData9(iC).Y = ptData8(iC).Y
                            iWk4 = ii + 1
                            Exit For
                        End If
                    Next ii
                Next iC
            End If
        End If

        '画面用に数字を写像して代入する
        k = l
        ' Each corner is converted with m2tW/m2tH and turned into a distance and an angle via
        ' Atn2(Y, X). The angle is then increased by lngValue6 degrees and the point is placed
        ' around m2tX(lngValue1), m2tY(lngValue2). The sine term is subtracted, flipping Y from
        ' the upward model axis to the downward screen axis.
        For iC = 0 To k
            ptData(iC).X = basZumen.m2tW(ptData(iC).X)
            ptData(iC).Y = basZumen.m2tH(ptData(iC).Y)
            sngRadius(iC) = Math.Sqrt(ptData(iC).X ^ 2 + ptData(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData(iC).Y),
                                         CDblSafty(ptData(iC).X)) '元々の角度

            '新しい角度を元に新しい座標を求める
            ptData(iC).X = basZumen.m2tX(lngValue1) + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData(iC).Y = basZumen.m2tY(lngValue2) - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next

        ' The previous pen and brush are kept so they can be selected back in before the new
        ' objects are deleted, because GDI objects should not be deleted while selected into a DC.
        hPen = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        hPenOld = basZumen.SelectObject(CInt(hdc), CInt(hPen))

        '基本面の中を塗りつぶす。
        If ptWork = 1 Then
            ' A ptWork of 1 fills with Lime; any other value fills with the pale cyan
            ' RGB(139,255,255).
            hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Lime))
        Else
            hBrush = basZumen.CreateSolidBrush(RGB(139, 255, 255))
        End If
        hBrushOld = basZumen.SelectObject(hdc, CInt(hBrush))

        ' ptData(0) is passed as the first element of the point array, with a count of 4 corners.
        Call basZumen.Polygon(hdc, ptData(0), i + 1)

        basZumen.SelectObject(hdc, CInt(hBrushOld))

        basZumen.DeleteObject(CInt(hBrush))
        basZumen.SelectObject(CInt(hdc), CInt(hPenOld))
        basZumen.DeleteObject(CInt(hPen))

        '=== 20020416 ===

        '左面の穴のルーチン
        For iC = 0 To intFaceCnt_L - 1
            ' The L points are rotated about (lngValue1, lngValue2) in unmapped units, with no m2t
            ' conversion. They use the same angle and Y flip as the screen pass, and the results
            ' become RAPointWork.
            sngRadius(iC) = Math.Sqrt(ptData5(iC).X ^ 2 + ptData5(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData5(iC).Y),
                                         CDblSafty(ptData5(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData5(iC).X = lngValue1 + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData5(iC).Y = lngValue2 - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next
        For iC = 0 To intFaceCnt_L - 1
            ' The screen copy goes through exactly the same mapping and rotation as the corners,
            ' so the points stay on the drawn rectangle's edges.
            ptData12(iC).X = basZumen.m2tW(ptData12(iC).X)
            ptData12(iC).Y = basZumen.m2tH(ptData12(iC).Y)
            sngRadius(iC) = Math.Sqrt(ptData12(iC).X ^ 2 + ptData12(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData12(iC).Y),
                                         CDblSafty(ptData12(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData12(iC).X = basZumen.m2tX(lngValue1) + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData12(iC).Y = basZumen.m2tY(lngValue2) - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next

        '面の記号作成Ｆａｃｅ．Ｃｏｎｐｏｉｎｔ
        ii = 0
        ' The n-th ConPointWork entry whose Face starts with L receives the n-th computed L point.
        ' Entries for other faces keep their slots until their own loop below.
        For iC = 0 To 20
            If Trim(ConPointWork(iC).Face) <> "" Then
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "L" Then
                    '一品図ラインの場合の差し換え
                    RAPointWork(iC).X = ptData5(ii).X
                    RAPointWork(iC).Y = ptData5(ii).Y
                    zPointWork(iC).X = ptData12(ii).X
                    zPointWork(iC).Y = ptData12(ii).Y
                    ii = ii + 1
                End If
            End If
        Next

        '====================
        '上面の穴のルーチン
        For iC = 0 To intFaceCnt_U - 1
            ' Top-face points are rotated in unmapped units, as for the left face.
            sngRadius(iC) = Math.Sqrt(ptData6(iC).X ^ 2 + ptData6(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData6(iC).Y),
                                         CDblSafty(ptData6(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData6(iC).X = lngValue1 + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData6(iC).Y = lngValue2 - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next
        For iC = 0 To intFaceCnt_U - 1
            ' The screen copy of the top-face points uses the corner mapping.
            ptData11(iC).X = basZumen.m2tW(ptData11(iC).X)
            ptData11(iC).Y = basZumen.m2tH(ptData11(iC).Y)
            sngRadius(iC) = Math.Sqrt(ptData11(iC).X ^ 2 + ptData11(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData11(iC).Y),
                                         CDblSafty(ptData11(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData11(iC).X = basZumen.m2tX(lngValue1) + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData11(iC).Y = basZumen.m2tY(lngValue2) - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next
        ii = 0
        ' Top-face points are written back in ConPointWork order, as for the left face.
        For iC = 0 To 20
            If Trim(ConPointWork(iC).Face) <> "" Then
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "U" Then
                    '一品図ラインの場合の差し換え
                    RAPointWork(iC).X = ptData6(ii).X
                    RAPointWork(iC).Y = ptData6(ii).Y
                    zPointWork(iC).X = ptData11(ii).X
                    zPointWork(iC).Y = ptData11(ii).Y
                    ii = ii + 1
                End If
            End If
        Next


        '====================
        '右面の穴のルーチン
        For iC = 0 To intFaceCnt_R - 1
            ' Right-face points are rotated in unmapped units.
            sngRadius(iC) = Math.Sqrt(ptData7(iC).X ^ 2 + ptData7(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData7(iC).Y),
                                         CDblSafty(ptData7(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData7(iC).X = lngValue1 + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData7(iC).Y = lngValue2 - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next
        For iC = 0 To intFaceCnt_R - 1
            ' The screen copy of the right-face points uses the corner mapping.
            ptData10(iC).X = basZumen.m2tW(ptData10(iC).X)
            ptData10(iC).Y = basZumen.m2tH(ptData10(iC).Y)
            sngRadius(iC) = Math.Sqrt(ptData10(iC).X ^ 2 + ptData10(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData10(iC).Y),
                                         CDblSafty(ptData10(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData10(iC).X = basZumen.m2tX(lngValue1) + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData10(iC).Y = basZumen.m2tY(lngValue2) - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)
        Next
        ii = 0
        ' Right-face write-back, matched by the order of the R entries.
        For iC = 0 To 20
            If Trim(ConPointWork(iC).Face) <> "" Then
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "R" Then
                    RAPointWork(iC).X = ptData7(ii).X
                    RAPointWork(iC).Y = ptData7(ii).Y
                    zPointWork(iC).X = ptData10(ii).X
                    zPointWork(iC).Y = ptData10(ii).Y
                    ii = ii + 1
                End If
            End If
        Next

        '==========================
        '下面の穴のルーチン
        For iC = 0 To intFaceCnt_D - 1
            ' Bottom-face points are rotated in unmapped units.
            sngRadius(iC) = Math.Sqrt(ptData8(iC).X ^ 2 + ptData8(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData8(iC).Y),
                                         CDblSafty(ptData8(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData8(iC).X = lngValue1 + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData8(iC).Y = lngValue2 - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)

        Next
        For iC = 0 To intFaceCnt_D - 1
            ' The screen copy of the bottom-face points uses the corner mapping.
            ptData9(iC).X = basZumen.m2tW(ptData9(iC).X)
            ptData9(iC).Y = basZumen.m2tH(ptData9(iC).Y)
            sngRadius(iC) = Math.Sqrt(ptData9(iC).X ^ 2 + ptData9(iC).Y ^ 2) '新しい直径
            sngAngle(iC) = basZumen.Atn2(CDblSafty(ptData9(iC).Y),
                                         CDblSafty(ptData9(iC).X)) '元々の角度
            '新しい角度を元に新しい座標を求める
            ptData9(iC).X = basZumen.m2tX(lngValue1) + sngRadius(iC) * Math.Cos(sngAngle(iC) + lngValue6 * 3.141592 / 180)
            ptData9(iC).Y = basZumen.m2tY(lngValue2) - sngRadius(iC) * Math.Sin(sngAngle(iC) + lngValue6 * 3.141592 / 180)

        Next
        ii = 0
        ' Bottom-face write-back, matched by the order of the D entries.
        For iC = 0 To 20
            If Trim(ConPointWork(iC).Face) <> "" Then
                If AnsiLeftB(ConPointWork(iC).Face, 1) = "D" Then
                    RAPointWork(iC).X = ptData8(ii).X
                    RAPointWork(iC).Y = ptData8(ii).Y
                    zPointWork(iC).X = ptData9(ii).X
                    zPointWork(iC).Y = ptData9(ii).Y
                    ii = ii + 1
                End If
            End If
        Next

        ' Restoring the unscaled size keeps repeated calls from compounding sngValue9 and Scale_S.
        ' sngValue9 itself is not restored, so a zero stays replaced by 1.
        lngValue5 = intTemp2
        lngValue7 = intTemp3

        ' Runs after the rectangle is drawn, on the same hdc, with the restored size values and
        ' the updated RAPointWork and zPointWork.
        Call DrawKigouBox(hdc)

    End Sub
End Class
