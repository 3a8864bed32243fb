' Draws the "PAC" symbol into the device context hdc. The symbol is a filled rectangle sized from
' lngValue5 and lngValue7, with up to four outward arrows chosen by fields of strStrings. The
' method also works out where each connection point listed in ConPointWork sits on the symbol.
' Every local point is converted through m2tW/m2tH and rotated by lngValue6 degrees about
' m2tX(lngValue1), m2tY(lngValue2), and each GDI pen and brush is created, selected, used and
' deleted around its own drawing call. Points for the L, U, R and D sides and the C grid are
' computed first, then copied into RAPointWork and zPointWork at the index of their ConPointWork
' entry. The size fields are restored before DrawKigouBox runs.
Option Strict Off
Option Explicit On

Partial Friend Class Zukei
	
	'空調機器リスト用記号「PAC」の描画
	'2003/11/20(木)
    '引数:hdc
	Private Sub DrawSymbolPAC(ByRef hdc As Integer)
        ' These hold GDI handles. Each pen or brush is selected into hdc and used, and the
        ' previous object is put back before the new one is deleted.
        Dim hPen, hOldPen, hBrush, hOldBrush As Long
        ' Only indexes 0 to 3 are used: 0 is (-w/2, +h/2), 1 is (+w/2, +h/2), 2 is (+w/2, -h/2)
        ' and 3 is (-w/2, -h/2), so positive local Y is the U side.
        Dim UKeisenA(50) As POINTAPI
        ' Scratch polar radius and angle, reused by every rotation loop; the 12 slots cover the
        ' four corners, the five arrow points and up to 11 points per side.
        Dim dbl_RTs(11) As Double  '28/17/33     '26.12.02
        Dim dbl_ATNs(11) As Double  '78/50/96     '26.12.02
        Dim intCnt As Integer
        Dim shtWorkC As Short
        Dim shtCnt As Short
        Dim arrString() As String = {}
        Dim shtMojiCnt As Short
        Dim sngWork As Single
        Dim intWork As Integer
        ' The plain per-side arrays are later rotated without m2t conversion, while the z copies
        ' are converted and rotated like the outline; each side holds at most 11 points (indexes 0
        ' to 10).
        Dim LPointWork_L(10) As POINTAPI
        Dim UPointWork_U(10) As POINTAPI
        Dim RPointWork_R(10) As POINTAPI
        Dim DPointWork_D(10) As POINTAPI
        Dim CPointWork_C(10) As POINTAPI
        Dim zLPointWork_L(10) As POINTAPI
        Dim zUPointWork_U(10) As POINTAPI
        Dim zRPointWork_R(10) As POINTAPI
        Dim zDPointWork_D(10) As POINTAPI
        Dim zCPointWork_C(10) As POINTAPI
        Dim sngH As Single
        Dim sngW As Single
        Dim lngValue3Orig As Integer
        Dim lngValue4Orig As Integer
        Dim lngValue5Orig As Integer
        Dim lngValue7Orig As Integer
        ' One arrow at a time: 0 is the shaft start, 1 the tip, 2 to 4 the head triangle, and 5
        ' receives MoveToEx's previous position.
        Dim HOH(50) As POINTAPI
        Dim shtL1 As Short
        Dim lngL1 As Integer
        Dim lngL2 As Long
        Dim lngL3 As Long
        Dim lngL4 As Long
        Dim lngL5 As Long
        Dim lngL6 As Long
        Dim lngL7 As Long
        Dim lngL8 As Long
        Dim lngL9 As Long
        Dim lngL10 As Long
        Dim lngL11 As Long
        Dim lngL12 As Long
        Dim shtL12 As Short
        Dim lngL13 As Integer
        Dim lngLenPix2 As Integer
        Dim strWork As String
        ' shtMojiCnt is the number of comma-separated fields; it picks the fill brush and guards
        ' the reads of arrString(10) and arrString(13).
        shtMojiCnt = SplitStringByDelimiter(strStrings, arrString, ",")


        ' Saved because lngValue5 and lngValue7 are scaled in place below and must hold their
        ' unscaled values again when DrawKigouBox runs.
        lngValue5Orig = lngValue5
        lngValue7Orig = lngValue7
        lngValue3Orig = lngValue3
        lngValue4Orig = lngValue4

        ' A zero factor would shrink the symbol to a point, so it is treated as 1; the shared
        ' field keeps the value 1 afterwards.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Example: lngValue5 = 1000, sngValue9 = 1.5 and Scale_S = 2 give 3000; a Scale_S of 1 or
        ' less leaves the size untouched.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S

        End If

        '座標値を測る
        UKeisenA(0).X = -lngValue5 / 2
        ' Corners are centred on the origin: width 2000 and height 1000 give (-1000, 500), (1000,
        ' 500), (1000, -500) and (-1000, -500).
        UKeisenA(0).Y = lngValue7 / 2

        UKeisenA(1).X = lngValue5 / 2
        UKeisenA(1).Y = lngValue7 / 2

        UKeisenA(2).X = lngValue5 / 2
        UKeisenA(2).Y = -lngValue7 / 2

        UKeisenA(3).X = -lngValue5 / 2
        UKeisenA(3).Y = -lngValue7 / 2

        ' intCnt is the last corner index; the outline loop and Polygon, with intCnt + 1 = 4
        ' points, both depend on it.
        intCnt = 3

        ' 再計算数
        intWork = 3

        ' 左の点の再計算
        If intFaceCnt_L > 0 Then
            ' Scans all 21 ConPointWork entries. If any Face is just "L" with length 1, the left
            ' points are spaced evenly; otherwise each L entry carries a slot digit in its second
            ' byte.
            sngWork = 0
            For shtWorkC = 0 To 20
                If AnsiLeftB(ConPointWork(shtWorkC).Face, 1) = "L" And AnsiLenB(ConPointWork(shtWorkC).Face) = 1 Then
                    sngWork = 1
                    Exit For
                End If
            Next

            '13/09/11
            If sngWork = 1 Then     '17/02/08
                ' Even spacing cuts the left edge into intFaceCnt_L + 1 gaps: height 1000 and
                ' three faces give a step of 250 and points at Y 250, 0 and -250, top to bottom.
                sngH = (UKeisenA(0).Y - UKeisenA(3).Y) / (intFaceCnt_L + 1)
                For shtWorkC = 0 To intFaceCnt_L - 1
                    LPointWork_L(shtWorkC).X = UKeisenA(0).X
                    LPointWork_L(shtWorkC).Y = UKeisenA(0).Y - (sngH * (shtWorkC + 1))
                    zLPointWork_L(shtWorkC).X = LPointWork_L(shtWorkC).X
                    zLPointWork_L(shtWorkC).Y = LPointWork_L(shtWorkC).Y
                Next
            Else
                ' For indexed placement the edge is split into ten steps, and the entry's digit
                ' says how many steps below the top corner the point lies.
                sngH = (UKeisenA(0).Y - UKeisenA(3).Y) / 10

                shtWorkC = 0
                ' Each outer pass takes the next L entry at or after shtWorkC, so the nth L entry
                ' in ConPointWork gets point n; the copy into RAPointWork further down relies on
                ' this order.
                For intWork = 0 To intFaceCnt_L - 1
                    For shtCnt = shtWorkC To 20
                        If AnsiLeftB(ConPointWork(shtCnt).Face, 1) = "L" Then

                            ' shtWorkC holds the slot digit only until it is reset to shtCnt + 1
                            ' as the next scan start. Example: "L3" with height 1000 gives Y = 500
                            ' - 100 × 3 = 200.
                            shtWorkC = CIntSafty(AnsiMidB(ConPointWork(shtCnt).Face, 2, 1))

                            LPointWork_L(intWork).X = UKeisenA(0).X
                            LPointWork_L(intWork).Y = UKeisenA(0).Y - sngH * shtWorkC

                            '基本1/mで今回6.8mで23cm重なる
                            If sngH < 1 And intWork > 0 Then
                                If LPointWork_L(intWork - 1).Y = LPointWork_L(intWork).Y Then
                                    LPointWork_L(intWork).Y = UKeisenA(0).Y - (1 * shtWorkC)
                                End If
                            End If

                            ' Digits above 10 would fall below the bottom edge, so the point is
                            ' clamped to the bottom corner's Y.
                            If LPointWork_L(intWork).Y < UKeisenA(3).Y Then
                                LPointWork_L(intWork).Y = UKeisenA(3).Y
                            End If

                            zLPointWork_L(intWork).X = LPointWork_L(intWork).X
                            zLPointWork_L(intWork).Y = LPointWork_L(intWork).Y
                            shtWorkC = shtCnt + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        ' 上の点の再計算
        If intFaceCnt_U > 0 Then
            ' The same length-1 test for "U" chooses even or indexed spacing along the top edge.
            sngWork = 0
            For shtWorkC = 0 To 20
                If AnsiLeftB(ConPointWork(shtWorkC).Face, 1) = "U" And AnsiLenB(ConPointWork(shtWorkC).Face) = 1 Then
                    sngWork = 1
                    Exit For
                End If
            Next

            '13/09/11
            If sngWork = 1 Then   '17/02/08

                ' Example: width 2000 and two faces give a step of 666.7, so the points sit at X
                ' -333.3 and 333.3 before any shift.
                sngW = (UKeisenA(1).X - UKeisenA(0).X) / (intFaceCnt_U + 1)

                For shtWorkC = 0 To intFaceCnt_U - 1
                    UPointWork_U(shtWorkC).X = UKeisenA(0).X + (sngW * (shtWorkC + 1))
                    ' If the symbol is more than 1.5 times wider than tall, every top point moves
                    ' half a step left, so the example above ends at -666.7 and 0.
                    If lngValue5 > lngValue7 * 1.5 Then
                        UPointWork_U(shtWorkC).X = UPointWork_U(shtWorkC).X - (sngW / 2)
                    End If
                    UPointWork_U(shtWorkC).Y = UKeisenA(0).Y
                    zUPointWork_U(shtWorkC).X = UPointWork_U(shtWorkC).X
                    zUPointWork_U(shtWorkC).Y = UPointWork_U(shtWorkC).Y
                Next
            Else
                ' Indexed top points are measured leftward from the top-right corner in tenths of
                ' the width: "U2" with width 2000 gives X = 1000 - 400 = 600.
                sngW = (UKeisenA(1).X - UKeisenA(0).X) / 10

                shtWorkC = 0
                For intWork = 0 To intFaceCnt_U - 1
                    For shtCnt = shtWorkC To 20
                        If AnsiLeftB(ConPointWork(shtCnt).Face, 1) = "U" Then

                            shtWorkC = CIntSafty(AnsiMidB(ConPointWork(shtCnt).Face, 2, 1))

                            UPointWork_U(intWork).X = UKeisenA(1).X - sngW * shtWorkC
                            UPointWork_U(intWork).Y = UKeisenA(1).Y

                            ' Digits above 10 would pass the left corner, so X is clamped there.
                            If UPointWork_U(intWork).X < UKeisenA(0).X Then
                                UPointWork_U(intWork).X = UKeisenA(0).X
                            End If

                            zUPointWork_U(intWork).X = UPointWork_U(intWork).X
                            zUPointWork_U(intWork).Y = UPointWork_U(intWork).Y

                            shtWorkC = shtCnt + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        ' 右の点の再計算
        If intFaceCnt_R > 0 Then
            ' The right side repeats the left side's test for an entry that is just "R".
            sngWork = 0
            For shtWorkC = 0 To 20
                If AnsiLeftB(ConPointWork(shtWorkC).Face, 1) = "R" And AnsiLenB(ConPointWork(shtWorkC).Face) = 1 Then
                    sngWork = 1
                    Exit For
                End If
            Next

            '13/09/11
            If sngWork = 1 Then   '17/02/08
                ' Even spacing on the right gives the same Y values as on the left, top to bottom,
                ' but on the right corner's X.
                sngH = (UKeisenA(0).Y - UKeisenA(3).Y) / (intFaceCnt_R + 1)
                For shtWorkC = 0 To intFaceCnt_R - 1
                    RPointWork_R(shtWorkC).X = UKeisenA(1).X
                    RPointWork_R(shtWorkC).Y = UKeisenA(0).Y - (sngH * (shtWorkC + 1))
                    zRPointWork_R(shtWorkC).X = RPointWork_R(shtWorkC).X
                    zRPointWork_R(shtWorkC).Y = RPointWork_R(shtWorkC).Y
                Next
            Else
                ' Unlike the left side, indexed right points count upward from the bottom-right
                ' corner: "R3" with height 1000 gives Y = -500 + 300 = -200.
                sngH = (UKeisenA(0).Y - UKeisenA(3).Y) / 10

                shtWorkC = 0
                For intWork = 0 To intFaceCnt_R - 1
                    For shtCnt = shtWorkC To 20
                        If AnsiLeftB(ConPointWork(shtCnt).Face, 1) = "R" Then

                            shtWorkC = CIntSafty(AnsiMidB(ConPointWork(shtCnt).Face, 2, 1))

                            RPointWork_R(intWork).X = UKeisenA(2).X
                            RPointWork_R(intWork).Y = UKeisenA(2).Y + (sngH * shtWorkC)

                            ' Digits above 10 would rise past the top edge, so Y is clamped to the
                            ' top corner.
                            If RPointWork_R(intWork).Y > UKeisenA(1).Y Then
                                RPointWork_R(intWork).Y = UKeisenA(1).Y
                            End If

                            zRPointWork_R(intWork).X = RPointWork_R(intWork).X
                            zRPointWork_R(intWork).Y = RPointWork_R(intWork).Y

                            shtWorkC = shtCnt + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        ' 下の点の再計算
        If intFaceCnt_D > 0 Then
            ' The bottom side uses the same test for an entry that is just "D".
            sngWork = 0
            For shtWorkC = 0 To 20
                If AnsiLeftB(ConPointWork(shtWorkC).Face, 1) = "D" And AnsiLenB(ConPointWork(shtWorkC).Face) = 1 Then
                    sngWork = 1
                    Exit For
                End If
            Next

            '13/09/11
            If sngWork = 1 Then   '17/02/08

                ' Even bottom spacing mirrors the top, including the half-step left shift for wide
                ' symbols.
                sngW = (UKeisenA(1).X - UKeisenA(0).X) / (intFaceCnt_D + 1)

                For shtWorkC = 0 To intFaceCnt_D - 1
                    DPointWork_D(shtWorkC).X = UKeisenA(0).X + (sngW * (shtWorkC + 1))
                    If lngValue5 > lngValue7 * 1.5 Then
                        DPointWork_D(shtWorkC).X = DPointWork_D(shtWorkC).X - (sngW / 2)
                    End If

                    DPointWork_D(shtWorkC).Y = UKeisenA(3).Y
                    zDPointWork_D(shtWorkC).X = DPointWork_D(shtWorkC).X
                    zDPointWork_D(shtWorkC).Y = DPointWork_D(shtWorkC).Y
                Next
            Else
                ' Indexed bottom points count rightward from the bottom-left corner: "D4" with
                ' width 2000 gives X = -1000 + 800 = -200.
                sngW = (UKeisenA(1).X - UKeisenA(0).X) / 10

                shtWorkC = 0
                For intWork = 0 To intFaceCnt_D - 1
                    For shtCnt = shtWorkC To 20
                        If AnsiLeftB(ConPointWork(shtCnt).Face, 1) = "D" Then

                            shtWorkC = CIntSafty(AnsiMidB(ConPointWork(shtCnt).Face, 2, 1))

                            DPointWork_D(intWork).X = UKeisenA(3).X + (sngW * shtWorkC)
                            DPointWork_D(intWork).Y = UKeisenA(3).Y

                            ' Digits above 10 would pass the right edge, so X is clamped to the
                            ' bottom-right corner.
                            If DPointWork_D(intWork).X > UKeisenA(2).X Then
                                DPointWork_D(intWork).X = UKeisenA(2).X
                            End If

                            zDPointWork_D(intWork).X = DPointWork_D(intWork).X
                            zDPointWork_D(intWork).Y = DPointWork_D(intWork).Y

                            shtWorkC = shtCnt + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        ' 中の点の再計算
        If intFaceCnt_C > 0 Then
            sngWork = 0
            For shtWorkC = 0 To 20
                If AnsiLeftB(ConPointWork(shtWorkC).Face, 1) = "C" And AnsiLenB(ConPointWork(shtWorkC).Face) = 1 Then
                    sngWork = 1
                    Exit For
                End If
            Next

            ' Centre points are always placed by digit on a 3 × 3 grid at quarter steps inside the
            ' rectangle, whatever the test above found.
            sngW = (UKeisenA(1).X - UKeisenA(0).X) / 4
            sngH = (UKeisenA(0).Y - UKeisenA(3).Y) / 4
            shtWorkC = 0

            ' As on the sides, the nth C entry in ConPointWork gets CPointWork_C(n).
            For intWork = 0 To intFaceCnt_C - 1
                For shtCnt = shtWorkC To 20
                    If AnsiLeftB(ConPointWork(shtCnt).Face, 1) = "C" Then

                        shtWorkC = CIntSafty(AnsiMidB(ConPointWork(shtCnt).Face, 2, 1))

                        ' Columns run from the right: digits 1, 4 and 7 sit a quarter width left
                        ' of the right edge, and 3, 6 and 9 three quarters. Rows 1 to 3 lie a
                        ' quarter height below the top. "C5" is (0, 0), and "C1" with size 2000 ×
                        ' 1000 is (500, 250). A digit outside 1 to 9 matches no case and leaves
                        ' the point unchanged.
                        Select Case shtWorkC
                            Case 1, 4, 7
                                CPointWork_C(intWork).X = UKeisenA(1).X - sngW
                            Case 2, 5, 8
                                CPointWork_C(intWork).X = UKeisenA(1).X - (sngW * 2)
                            Case 3, 6, 9
                                CPointWork_C(intWork).X = UKeisenA(1).X - (sngW * 3)
                        End Select

                        Select Case shtWorkC
                            Case 1, 2, 3
                                CPointWork_C(intWork).Y = UKeisenA(0).Y - sngH
                            Case 4, 5, 6
                                CPointWork_C(intWork).Y = UKeisenA(0).Y - (sngH * 2)
                            Case 7, 8, 9
                                CPointWork_C(intWork).Y = UKeisenA(0).Y - (sngH * 3)
                        End Select

                        If CPointWork_C(intWork).X > UKeisenA(2).X Then
                            CPointWork_C(intWork).X = UKeisenA(2).X
                        End If

                        zCPointWork_C(intWork).X = CPointWork_C(intWork).X
                        zCPointWork_C(intWork).Y = CPointWork_C(intWork).Y

                        shtWorkC = shtCnt + 1
                        Exit For
                    End If
                Next
            Next
        End If

        ' 座標値計算
        For lngL1 = 0 To intCnt

            ' Each corner is converted with m2tW/m2tH and turned into a radius and an angle.
            ' lngValue6 degrees are added to the angle, and the point is placed around
            ' m2tX(lngValue1), m2tY(lngValue2). The sine term is subtracted, which flips the local
            ' Y axis on the device.
            UKeisenA(lngL1).X = m2tW(UKeisenA(lngL1).X)
            UKeisenA(lngL1).Y = m2tH(UKeisenA(lngL1).Y)
            dbl_RTs(lngL1) = Math.Sqrt(UKeisenA(lngL1).X ^ 2 + UKeisenA(lngL1).Y ^ 2)
            ' Example: a converted corner at (100, 50) with lngValue6 = 90 has radius 111.8 and
            ' angle 26.6°. The angle becomes 116.6°, so the corner ends at centre X - 50 and
            ' centre Y - 100.
            dbl_ATNs(lngL1) = Atn2(CDblSafty(UKeisenA(lngL1).Y), CDblSafty(UKeisenA(lngL1).X))

            ' ロテーション
            UKeisenA(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            UKeisenA(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)

        Next

        ' 基本矩形の表示
        hPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        ' The one-pixel black pen outlines the rectangle and stays selected until Polygon has
        ' drawn.
        hOldPen = SelectObject(hdc, hPen)

        ' A single field always fills light green. Otherwise strColorCodeName picks the fill: an
        ' empty name behaves as "Orange_0" and any unlisted name falls back to light green.
        If shtMojiCnt = 1 Then
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen)) '淡緑
        Else
            '2007/03/20(火) 
            Select Case strColorCodeName
                Case "Green_0"
                    hBrush = CreateSolidBrush(RGB(0, 176, 80))
                Case "Green_1"
                    hBrush = CreateSolidBrush(RGB(0, 255, 0))
                Case "Green_2"
                    hBrush = CreateSolidBrush(RGB(0, 255, 153))
                Case "Green_3"
                    hBrush = CreateSolidBrush(RGB(204, 255, 51))
                Case "Green_4"
                    hBrush = CreateSolidBrush(RGB(0, 128, 128))
                Case "Orange_0", ""
                    hBrush = CreateSolidBrush(RGB(255, 200, 150))
                Case "Orange_1"
                    hBrush = CreateSolidBrush(RGB(255, 175, 109))
                Case "Orange_2"
                    hBrush = CreateSolidBrush(RGB(255, 150, 63))
                Case "Orange_3"
                    hBrush = CreateSolidBrush(RGB(255, 125, 17))
                    '2009/04/09(木) 変更 ------------------------------------------ START
                Case "Orange_4"
                    hBrush = CreateSolidBrush(RGB(222, 100, 0))
                Case "Orange_5"
                    hBrush = CreateSolidBrush(RGB(168, 76, 0))
                Case "Orange_6"
                    hBrush = CreateSolidBrush(RGB(112, 51, 0))
                Case "Orange_7"
                    hBrush = CreateSolidBrush(RGB(255, 179, 179))
                Case "Orange_8"
                    hBrush = CreateSolidBrush(RGB(255, 151, 151))
                Case "Orange_9"
                    hBrush = CreateSolidBrush(RGB(255, 125, 125))
                Case "Orange_10"
                    hBrush = CreateSolidBrush(RGB(255, 101, 101))
                Case "Orange_11"
                    hBrush = CreateSolidBrush(RGB(255, 75, 75))
                Case "Orange_12"
                    hBrush = CreateSolidBrush(RGB(226, 0, 0))
                Case "Orange_13"
                    hBrush = CreateSolidBrush(RGB(154, 0, 0))
                Case "Orange_14"
                    hBrush = CreateSolidBrush(RGB(108, 0, 0))
                    '2009/04/09(木) --------------------------------------------------------- END
                Case Else
                    hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen)) '淡緑
            End Select
        End If
        ' The fill is selected only for Polygon. Both objects are swapped back out before
        ' DeleteObject, because a GDI object still selected into a DC is not freed.
        hOldBrush = SelectObject(hdc, hBrush)
        Polygon(hdc, UKeisenA(0), intCnt + 1)
        SelectObject(hdc, hOldBrush)
        DeleteObject(hBrush)
        SelectObject(hdc, hOldPen)
        DeleteObject(hPen)

        '' 単線記号の左上部分に表現する矩形の計算
        shtL1 = 0

        ' lngL2 is the arrow length, taken from lngValue4, and lngL3 is the gap from the edge,
        ' taken from lngValue3; neither is scaled. lngL5, lngL8, lngL9 and lngL12 are the left,
        ' top, right and bottom edges of the already scaled rectangle.
        lngL2 = lngValue4   '矩形を書く場所を変える
        lngL3 = lngValue3
        lngL4 = lngValue5 / 4
        lngL5 = -lngValue5 / 2
        lngL6 = 0
        lngL7 = 0
        lngL8 = lngValue7 / 2
        lngL9 = lngValue5 / 2
        lngL10 = 0
        lngL11 = 0
        lngL12 = -lngValue7 / 2

        shtL12 = 0
        ' The 11th field picks the arrow layout; with fewer fields it stays 0 and no arrow is
        ' drawn.
        If shtMojiCnt >= 11 Then
            shtL12 = CIntSafty(arrString(10))
        End If
        ' The shaft width follows the device's horizontal DPI. At 96 the factor is 1 and the pen
        ' is 2 pixels (2.25 rounded). At 192 the factor is 2 and 4.5 rounds to the even value 4.
        lngL13 = GetDeviceCaps(hdc, LOGPIXELSX) / 96
        lngLenPix2 = 2.25 * (1 * lngL13)
        lngL3 = lngValue3
        Dim shtKey(4) As Short
        For lngL1 = 0 To 3
            shtKey(lngL1) = 0
        Next

        Dim shtKey2(4) As Short
        For lngL1 = 0 To 3
            shtKey2(lngL1) = 0
        Next

        ' Layout 1 draws arrow 0, layout 2 draws arrows 0 and 2, and layout 4 draws all four; 0, 3
        ' and any other value draw none.
        Select Case shtL12
            Case 0

            Case 1
                shtKey(0) = 1
            Case 2
                shtKey(0) = 1
                shtKey(2) = 1
            Case 3
            Case 4
                shtKey(0) = 1
                shtKey(1) = 1
                shtKey(2) = 1
                shtKey(3) = 1
        End Select


        ' If lngGroopNo is positive, the layout is drawn as chosen; otherwise field 14 can hide
        ' some of its arrows.
        If lngGroopNo > 0 Then

        Else
            ' Field 14 is read byte by byte as four flags, each of which must convert with CShort;
            ' "0000" is used when the field is absent. Example: "0010" with layout 4 hides arrow 2
            ' and keeps 0, 1 and 3.
            strWork = "0000"
            If shtMojiCnt >= 14 Then
                strWork = arrString(13)
            End If
            For lngL1 = 0 To 3
                shtKey2(lngL1) = CShort(AnsiMidB(strWork, lngL1 + 1, 1))
            Next

            ' Only layouts 2 and 4 can lose arrows, and only arrows they would otherwise draw.
            Select Case shtL12
                Case 0

                Case 1

                Case 2
                    If shtKey2(2) = 1 Then
                        shtKey(2) = 0
                    End If
                Case 3

                Case 4
                    If shtKey2(0) = 1 Then
                        shtKey(0) = 0
                    End If

                    If shtKey2(1) = 1 Then
                        shtKey(1) = 0
                    End If

                    If shtKey2(2) = 1 Then
                        shtKey(2) = 0
                    End If

                    If shtKey2(3) = 1 Then
                        shtKey(3) = 0
                    End If
            End Select

        End If

        ' 座標値を測る
        ' 『左上』……0、『右上』……1、『右下』……2、『左下』……3
        For shtL1 = 0 To 3
            ' Arrow points use the same local units as the rectangle. Arrow 0 starts lngL3 left of
            ' the left edge's midpoint, and its tip lies lngL2 further left. Arrows 1, 2 and 3
            ' point outward the same way from the top, right and bottom midpoints.
            If shtKey(shtL1) = 1 Then
                Select Case shtL1
                    Case 0                          '『左上』
                        HOH(0).X = lngL5 - lngL3
                        HOH(0).Y = lngL6

                        HOH(1).X = lngL5 - lngL3 - lngL2
                        HOH(1).Y = HOH(0).Y

                        ' HOH(2) repeats the tip, so the triangle HOH(2) to HOH(4) has its point
                        ' at the shaft's end.
                        HOH(2).X = HOH(1).X
                        HOH(2).Y = HOH(1).Y

                        ' The head's base sits 0.7 of the length from the start, with a half-width
                        ' of 0.3 × lngL2. Example: left edge -1000, gap 50 and length 100 give
                        ' start -1050, tip -1150, and a base at -1120 spanning Y ±30.
                        HOH(3).X = HOH(0).X - (lngL2 * 0.7)
                        HOH(3).Y = HOH(1).Y - (lngL2 * 0.3)

                        HOH(4).X = HOH(0).X - (lngL2 * 0.7)
                        HOH(4).Y = HOH(1).Y + (lngL2 * 0.3)

                    Case 1                          '『右上』
                        HOH(0).X = lngL7
                        HOH(0).Y = lngL8 + lngL3

                        HOH(1).X = HOH(0).X
                        HOH(1).Y = lngL8 + lngL3 + lngL2

                        HOH(2).X = HOH(1).X
                        HOH(2).Y = HOH(1).Y

                        HOH(3).X = HOH(1).X + (lngL2 * 0.3)
                        HOH(3).Y = HOH(0).Y + (lngL2 * 0.7)

                        HOH(4).X = HOH(1).X - (lngL2 * 0.3)
                        HOH(4).Y = HOH(0).Y + (lngL2 * 0.7)

                    Case 2                          '『右下』
                        HOH(0).X = lngL9 + lngL3
                        HOH(0).Y = lngL10

                        HOH(1).X = lngL9 + lngL3 + lngL2
                        HOH(1).Y = HOH(0).Y

                        HOH(2).X = HOH(1).X
                        HOH(2).Y = HOH(1).Y

                        HOH(3).X = HOH(0).X + (lngL2 * 0.7)
                        HOH(3).Y = HOH(1).Y - (lngL2 * 0.3)

                        HOH(4).X = HOH(0).X + (lngL2 * 0.7)
                        HOH(4).Y = HOH(1).Y + (lngL2 * 0.3)

                    Case 3                          '『左下』
                        HOH(0).X = lngL11
                        HOH(0).Y = lngL12 - lngL3

                        HOH(1).X = HOH(0).X
                        HOH(1).Y = lngL12 - lngL3 - lngL2

                        HOH(2).X = HOH(1).X
                        HOH(2).Y = HOH(1).Y

                        HOH(3).X = HOH(1).X + (lngL2 * 0.3)
                        HOH(3).Y = HOH(0).Y - (lngL2 * 0.7)

                        HOH(4).X = HOH(1).X - (lngL2 * 0.3)
                        HOH(4).Y = HOH(0).Y - (lngL2 * 0.7)

                End Select

                ' Arrow points get the same conversion and rotation as the rectangle, so the
                ' arrows turn with it.
                For lngL1 = 0 To 4
                    HOH(lngL1).X = m2tW(HOH(lngL1).X)
                    HOH(lngL1).Y = m2tH(HOH(lngL1).Y)
                    dbl_RTs(lngL1) = Math.Sqrt(HOH(lngL1).X ^ 2 + HOH(lngL1).Y ^ 2)
                    dbl_ATNs(lngL1) = Atn2(CDblSafty(HOH(lngL1).Y), CDblSafty(HOH(lngL1).X))

                    ' ロテーション
                    HOH(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
                    HOH(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
                Next

                ' The shaft is drawn with the DPI-scaled pen; MoveToEx writes the previous current
                ' position into the spare slot HOH(5).
                hPen = CreatePen(PS_SOLID, lngLenPix2, ColorTranslator.ToOle(Color.Black))
                hOldPen = SelectObject(hdc, hPen)
                MoveToEx(hdc, HOH(0).X, HOH(0).Y, HOH(5))
                LineTo(hdc, HOH(1).X, HOH(1).Y)
                SelectObject(hdc, hOldPen)
                DeleteObject(hPen)

                hPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                hOldPen = SelectObject(hdc, hPen)

                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black)) '黒
                hOldBrush = SelectObject(hdc, hBrush)
                ' Starting at HOH(2) with a count of 3 fills the triangle HOH(2), HOH(3), HOH(4)
                ' in black with a one-pixel outline.
                Polygon(hdc, HOH(2), 3)
                SelectObject(hdc, hOldBrush)
                DeleteObject(hBrush)

                SelectObject(hdc, hOldPen)
                DeleteObject(hPen)

            End If
        Next

        ' 座標値計算 ラインの座標だけ今後使用する為計算しておく
        For lngL1 = 0 To intFaceCnt_L - 1
            ' The plain left points are rotated about (lngValue1, lngValue2) directly, without m2t
            ' conversion, so RAPointWork receives them in the same units as lngValue1 and
            ' lngValue2.
            dbl_RTs(lngL1) = Math.Sqrt(LPointWork_L(lngL1).X ^ 2 + LPointWork_L(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(LPointWork_L(lngL1).Y), CDblSafty(LPointWork_L(lngL1).X))
            LPointWork_L(lngL1).X = lngValue1 + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            LPointWork_L(lngL1).Y = lngValue2 - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        For lngL1 = 0 To intFaceCnt_L - 1
            ' The z copies go through the same conversion and rotation as the outline, which gives
            ' the positions that zPointWork receives.
            zLPointWork_L(lngL1).X = m2tW(zLPointWork_L(lngL1).X)
            zLPointWork_L(lngL1).Y = m2tH(zLPointWork_L(lngL1).Y)
            dbl_RTs(lngL1) = Math.Sqrt(zLPointWork_L(lngL1).X ^ 2 + zLPointWork_L(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(zLPointWork_L(lngL1).Y), CDblSafty(zLPointWork_L(lngL1).X))

            ' ロテーション
            zLPointWork_L(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            zLPointWork_L(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        ' shtL1 counts L entries in ConPointWork order and copies the nth computed left point to
        ' that entry's own index, matching the order in which the points were assigned.
        shtL1 = 0
        For lngL1 = 0 To 20
            If Trim(ConPointWork(lngL1).Face) <> "" Then
                If AnsiLeftB(ConPointWork(lngL1).Face, 1) = "L" Then
                    RAPointWork(lngL1).X = LPointWork_L(shtL1).X
                    RAPointWork(lngL1).Y = LPointWork_L(shtL1).Y
                    zPointWork(lngL1).X = zLPointWork_L(shtL1).X
                    zPointWork(lngL1).Y = zLPointWork_L(shtL1).Y
                    shtL1 = shtL1 + 1
                End If
            End If
        Next

        ' 座標値計算 ラインの座標だけ今後使用する為計算しておく
        For lngL1 = 0 To intFaceCnt_U - 1
            ' Top points take the same two paths as the left ones: a plain rotation for
            ' RAPointWork and a converted rotation for zPointWork.
            dbl_RTs(lngL1) = Math.Sqrt(UPointWork_U(lngL1).X ^ 2 + UPointWork_U(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(UPointWork_U(lngL1).Y), CDblSafty(UPointWork_U(lngL1).X))
            UPointWork_U(lngL1).X = lngValue1 + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            UPointWork_U(lngL1).Y = lngValue2 - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        For lngL1 = 0 To intFaceCnt_U - 1
            zUPointWork_U(lngL1).X = m2tW(zUPointWork_U(lngL1).X)
            zUPointWork_U(lngL1).Y = m2tH(zUPointWork_U(lngL1).Y)
            dbl_RTs(lngL1) = Math.Sqrt(zUPointWork_U(lngL1).X ^ 2 + zUPointWork_U(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(zUPointWork_U(lngL1).Y), CDblSafty(zUPointWork_U(lngL1).X))

            ' ロテーション
            zUPointWork_U(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            zUPointWork_U(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        ' The nth U entry receives the nth top point at its own ConPointWork index.
        shtL1 = 0
        For lngL1 = 0 To 20
            If Trim(ConPointWork(lngL1).Face) <> "" Then
                If AnsiLeftB(ConPointWork(lngL1).Face, 1) = "U" Then
                    RAPointWork(lngL1).X = UPointWork_U(shtL1).X
                    RAPointWork(lngL1).Y = UPointWork_U(shtL1).Y
                    zPointWork(lngL1).X = zUPointWork_U(shtL1).X
                    zPointWork(lngL1).Y = zUPointWork_U(shtL1).Y
                    shtL1 = shtL1 + 1
                End If
            End If
        Next

        ' 座標値計算 ラインの座標だけ今後使用する為計算しておく
        For lngL1 = 0 To intFaceCnt_R - 1
            ' Right points follow the same plain and converted rotations.
            dbl_RTs(lngL1) = Math.Sqrt(RPointWork_R(lngL1).X ^ 2 + RPointWork_R(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(RPointWork_R(lngL1).Y), CDblSafty(RPointWork_R(lngL1).X))
            RPointWork_R(lngL1).X = lngValue1 + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            RPointWork_R(lngL1).Y = lngValue2 - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        For lngL1 = 0 To intFaceCnt_R - 1
            zRPointWork_R(lngL1).X = m2tW(zRPointWork_R(lngL1).X)
            zRPointWork_R(lngL1).Y = m2tH(zRPointWork_R(lngL1).Y)
            dbl_RTs(lngL1) = Math.Sqrt(zRPointWork_R(lngL1).X ^ 2 + zRPointWork_R(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(zRPointWork_R(lngL1).Y), CDblSafty(zRPointWork_R(lngL1).X))

            ' ロテーション
            zRPointWork_R(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            zRPointWork_R(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        ' The nth R entry receives the nth right point at its own index.
        shtL1 = 0
        For lngL1 = 0 To 20
            If Trim(ConPointWork(lngL1).Face) <> "" Then
                If AnsiLeftB(ConPointWork(lngL1).Face, 1) = "R" Then
                    RAPointWork(lngL1).X = RPointWork_R(shtL1).X
                    RAPointWork(lngL1).Y = RPointWork_R(shtL1).Y
                    zPointWork(lngL1).X = zRPointWork_R(shtL1).X
                    zPointWork(lngL1).Y = zRPointWork_R(shtL1).Y
                    shtL1 = shtL1 + 1
                End If
            End If
        Next

        ' 座標値計算 ラインの座標だけ今後使用する為計算しておく
        For lngL1 = 0 To intFaceCnt_D - 1
            ' Bottom points follow the same plain and converted rotations.
            dbl_RTs(lngL1) = Math.Sqrt(DPointWork_D(lngL1).X ^ 2 + DPointWork_D(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(DPointWork_D(lngL1).Y), CDblSafty(DPointWork_D(lngL1).X))
            DPointWork_D(lngL1).X = lngValue1 + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            DPointWork_D(lngL1).Y = lngValue2 - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        For lngL1 = 0 To intFaceCnt_D - 1
            zDPointWork_D(lngL1).X = m2tW(zDPointWork_D(lngL1).X)
            zDPointWork_D(lngL1).Y = m2tH(zDPointWork_D(lngL1).Y)
            dbl_RTs(lngL1) = Math.Sqrt(zDPointWork_D(lngL1).X ^ 2 + zDPointWork_D(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(zDPointWork_D(lngL1).Y), CDblSafty(zDPointWork_D(lngL1).X))

            ' ロテーション
            zDPointWork_D(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            zDPointWork_D(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        ' The nth D entry receives the nth bottom point at its own index.
        shtL1 = 0
        For lngL1 = 0 To 20
            If Trim(ConPointWork(lngL1).Face) <> "" Then
                If AnsiLeftB(ConPointWork(lngL1).Face, 1) = "D" Then
                    RAPointWork(lngL1).X = DPointWork_D(shtL1).X
                    RAPointWork(lngL1).Y = DPointWork_D(shtL1).Y
                    zPointWork(lngL1).X = zDPointWork_D(shtL1).X
                    zPointWork(lngL1).Y = zDPointWork_D(shtL1).Y
                    shtL1 = shtL1 + 1
                End If
            End If
        Next

        ' 座標値計算 ラインの座標だけ今後使用する為計算しておく
        For lngL1 = 0 To intFaceCnt_C - 1
            ' Centre grid points follow the same plain and converted rotations.
            dbl_RTs(lngL1) = Math.Sqrt(CPointWork_C(lngL1).X ^ 2 + CPointWork_C(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(CPointWork_C(lngL1).Y), CDblSafty(CPointWork_C(lngL1).X))
            CPointWork_C(lngL1).X = lngValue1 + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            CPointWork_C(lngL1).Y = lngValue2 - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        For lngL1 = 0 To intFaceCnt_C - 1
            zCPointWork_C(lngL1).X = m2tW(zCPointWork_C(lngL1).X)
            zCPointWork_C(lngL1).Y = m2tH(zCPointWork_C(lngL1).Y)
            dbl_RTs(lngL1) = Math.Sqrt(zCPointWork_C(lngL1).X ^ 2 + zCPointWork_C(lngL1).Y ^ 2)
            dbl_ATNs(lngL1) = Atn2(CDblSafty(zCPointWork_C(lngL1).Y), CDblSafty(zCPointWork_C(lngL1).X))

            ' ロテーション
            zCPointWork_C(lngL1).X = m2tX(lngValue1) + dbl_RTs(lngL1) * Math.Cos(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
            zCPointWork_C(lngL1).Y = m2tY(lngValue2) - dbl_RTs(lngL1) * Math.Sin(dbl_ATNs(lngL1) + lngValue6 * 3.141592 / 180)
        Next

        ' The nth C entry receives the nth grid point; indexes whose Face is blank or starts with
        ' another letter are left unchanged by this loop.
        shtL1 = 0
        For lngL1 = 0 To 20
            If Trim(ConPointWork(lngL1).Face) <> "" Then
                If AnsiLeftB(ConPointWork(lngL1).Face, 1) = "C" Then
                    RAPointWork(lngL1).X = CPointWork_C(shtL1).X
                    RAPointWork(lngL1).Y = CPointWork_C(shtL1).Y
                    zPointWork(lngL1).X = zCPointWork_C(shtL1).X
                    zPointWork(lngL1).Y = zCPointWork_C(shtL1).Y
                    shtL1 = shtL1 + 1
                End If
            End If
        Next

        '28.08.17 追加 *********
        lngValue5 = lngValue5Orig
        ' All four size fields return to their saved values, so the scaling does not carry into
        ' DrawKigouBox or later calls; sngValue9 is not restored.
        lngValue7 = lngValue7Orig
        lngValue3 = lngValue3Orig
        lngValue4 = lngValue4Orig

        ' DrawKigouBox receives the same hdc, after every pen and brush created here has been
        ' deleted.
        DrawKigouBox(hdc)

    End Sub

End Class
