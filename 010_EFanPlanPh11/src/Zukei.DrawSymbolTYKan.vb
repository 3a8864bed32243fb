' Draws a static pressure box symbol as filled GDI polygons and records where its connection
' points land. Settings come from the comma-separated strStrings (fan type in field 10, with an
' optional sign and door type after it) plus the class's shared size, position, angle and scale
' fields. Sixteen template points built around the origin are rotated by lngValue6 degrees twice.
' The first pass goes into lPnt2 around lngValue1/lngValue2 after dividing by L_W.Ratio, and the
' second into lPnt around m2tX/m2tY of the same centre. lPnt drives the polygons and zPointWork,
' while lPnt2 feeds RAPointWork.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Math

Partial Friend Class Zukei

    ''' <summary>
    '''  「静圧箱１」を作画する.
    ''' </summary>
    ''' <param name="hdc"></param>
    ''' <remarks></remarks>
    Private Sub DrawSymbolTYKan(ByRef hdc As Integer)

        '静圧箱１ 標準 単面

        Dim hBr As Integer
        Dim hBrushPrev As Integer
        Dim hPen As Integer
        Dim hPenPrev As Integer

        Dim intIdx As Short

        Dim lPnt1(6) As POINTAPI ' 座標格納用

        Dim lPnt(15) As POINTAPI ' 座標格納用
        Dim lPnt2(15) As POINTAPI ' 座標格納用

        Dim lLength(15) As Double
        Dim lAngle(15) As Double
        Dim lList() As POINTAPI
        Dim lList1() As POINTAPI
        Dim lList2() As POINTAPI
        Dim lList3() As POINTAPI
        Dim lList4() As POINTAPI
        Dim lList5() As POINTAPI

        Dim StrSpritValue(-1) As String
        Dim Lngcnt As Short
        Dim flgFanType As Short
        Dim flgSign As Short
        Dim intFaceCnt As Short
        Dim intCnt As Short
        Dim intDoorType As Short

        intCnt = 0
        flgFanType = 5
        flgSign = 0
        intDoorType = 0

        ' Field 10 is always read, so strStrings must split into at least 11 fields. A count of 11
        ' leaves the sign at 0, and a count of 11 or 12 leaves the door type at 0, so shorter
        ' strings still draw.
        Lngcnt = SplitStringByDelimiter(strStrings, StrSpritValue, ",")
        ' The fan type arrives as text and is converted implicitly; the shape cases below handle
        ' the values 1 to 4.
        flgFanType = StrSpritValue(10)
        If Lngcnt = 11 Then
            flgSign = 0
        Else
            flgSign = CIntSafty(StrSpritValue(11))
        End If

        If Lngcnt = 11 Or Lngcnt = 12 Then
            intDoorType = 0
        Else
            intDoorType = CIntSafty(StrSpritValue(12))
        End If

        Dim lngBack As Integer
        ' lngValue5 is scaled in place below, so its original value is kept here and put back just
        ' before DrawKigouBox.
        lngBack = lngValue5

        ' A zero multiplier would collapse every template point onto the origin, so it is treated
        ' as 1. This change to sngValue9 is not undone afterwards.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S '20120705遅いため拡大されてる時には計算しない。EF小寸法で不具合のため

        Dim lngValue99 As Integer '作画エラー回避（小寸法の場合）

        ' This is the base unit for every template point. With lngValue5 = 120, sngValue9 = 1 and
        ' Scale_S at most 1, 120*2/3/4 gives 20, so the outer body spans ±60 by ±20 before m2tW.
        lngValue99 = lngValue5 * 2 / 3 / 4

        ' Points 0 to 5 form the outer body. Points 0 and 3 sit on the X axis at its left and
        ' right ends and are reused later as connection points.
        lPnt(0).X = -m2tW(lngValue99 * 3)
        lPnt(0).Y = 0 '変数用
        lPnt(1).X = -m2tW(lngValue99 * 3)
        lPnt(1).Y = m2tW(lngValue99)
        lPnt(2).X = m2tW(lngValue99 * 3)
        lPnt(2).Y = m2tW(lngValue99)
        lPnt(3).X = m2tW(lngValue99 * 3)
        lPnt(3).Y = 0
        lPnt(4).X = m2tW(lngValue99 * 3)
        lPnt(4).Y = -m2tW(lngValue99)
        lPnt(5).X = -m2tW(lngValue99 * 3)
        lPnt(5).Y = -m2tW(lngValue99)

        ' Fan types 1 and 2 build points 6 to 10 as a rectangular tab one unit each side of the Y
        ' axis and reaching three units out. Types 3 and 4 build a slanted outline instead.
        Select Case flgFanType - 1
            Case 0, 1
                ' flgSign 1 places the tab on the +Y side, and any other value mirrors it to −Y.
                ' Point 8 of the tab is later used as a connection point.
                Select Case flgSign '1:下開き　→
                    Case 1

                        lPnt(6).X = m2tW(lngValue99)
                        lPnt(6).Y = m2tW(lngValue99)
                        lPnt(7).X = m2tW(lngValue99)
                        lPnt(7).Y = m2tW(lngValue99 * 3)
                        lPnt(8).X = 0
                        lPnt(8).Y = m2tW(lngValue99 * 3)
                        lPnt(9).X = -m2tW(lngValue99)
                        lPnt(9).Y = m2tW(lngValue99 * 3)
                        lPnt(10).X = -m2tW(lngValue99)
                        lPnt(10).Y = m2tW(lngValue99)
                    Case Else


                        lPnt(6).X = m2tW(lngValue99)
                        lPnt(6).Y = -m2tW(lngValue99)
                        lPnt(7).X = m2tW(lngValue99)
                        lPnt(7).Y = -m2tW(lngValue99 * 3)
                        lPnt(8).X = 0
                        lPnt(8).Y = -m2tW(lngValue99 * 3)
                        lPnt(9).X = -m2tW(lngValue99)
                        lPnt(9).Y = -m2tW(lngValue99 * 3)
                        lPnt(10).X = -m2tW(lngValue99)
                        lPnt(10).Y = -m2tW(lngValue99)
                End Select
            Case 2, 3
                Select Case flgSign '1:下開き　→
                    Case 1

                        lPnt(6).X = m2tW(lngValue99)
                        lPnt(6).Y = m2tW(lngValue99)
                        lPnt(7).X = m2tW(lngValue99 * 2)
                        lPnt(7).Y = m2tW(lngValue99 * 2)
                        lPnt(8).X = m2tW(lngValue99 * 1.5)
                        lPnt(8).Y = m2tW(lngValue99 * 2.5)
                        lPnt(9).X = m2tW(lngValue99)
                        lPnt(9).Y = m2tW(lngValue99 * 3)
                        lPnt(10).X = -m2tW(lngValue99)
                        lPnt(10).Y = m2tW(lngValue99)
                    Case Else


                        lPnt(6).X = m2tW(lngValue99)
                        lPnt(6).Y = -m2tW(lngValue99)
                        lPnt(7).X = m2tW(lngValue99 * 2)
                        lPnt(7).Y = -m2tW(lngValue99 * 2)
                        lPnt(8).X = m2tW(lngValue99 * 1.5)
                        lPnt(8).Y = -m2tW(lngValue99 * 2.5)
                        lPnt(9).X = m2tW(lngValue99)
                        lPnt(9).Y = -m2tW(lngValue99 * 3)
                        lPnt(10).X = -m2tW(lngValue99)
                        lPnt(10).Y = -m2tW(lngValue99)
                End Select
        End Select

        ' Points 11 to 15 taper from ±1 unit at X = 3 to ±0.5 at X = 5. The extension is drawn
        ' only for fan types 2 and 4, whose right connection then moves to its tip, point 13.
        lPnt(11).X = m2tW(lngValue99 * 3)
        lPnt(11).Y = m2tW(lngValue99)
        lPnt(12).X = m2tW(lngValue99 * 5)
        lPnt(12).Y = m2tW(lngValue99 / 2)
        lPnt(13).X = m2tW(lngValue99 * 5)
        lPnt(13).Y = 0
        lPnt(14).X = m2tW(lngValue99 * 5)
        lPnt(14).Y = -m2tW(lngValue99 / 2)
        lPnt(15).X = m2tW(lngValue99 * 3)
        lPnt(15).Y = -m2tW(lngValue99)

        ' Each point becomes a length and an Atn2 angle, and the angle is increased by lngValue6
        ' degrees before converting back. For example, (60, 0) at 90 degrees has length 60 and
        ' angle 0, giving X = lngValue1 and Y = lngValue2 − 60.
        For intIdx = 0 To 15 '座標　配列ごと回転
            lPnt2(intIdx).X = CInt(lPnt(intIdx).X / L_W.Ratio)
            lPnt2(intIdx).Y = CInt(lPnt(intIdx).Y / L_W.Ratio)
            lLength(intIdx) = Sqrt(lPnt2(intIdx).X ^ 2 + lPnt2(intIdx).Y ^ 2)
            lAngle(intIdx) = Atn2(CDblSafty(lPnt2(intIdx).Y), CDblSafty(lPnt2(intIdx).X))
            lPnt2(intIdx).X = lngValue1 + lLength(intIdx) * Cos(lAngle(intIdx) + (lngValue6) * 3.141592 / 180)
            lPnt2(intIdx).Y = lngValue2 - lLength(intIdx) * Sin(lAngle(intIdx) + (lngValue6) * 3.141592 / 180)
        Next

        ' This pass overwrites lPnt with device coordinates. It must therefore come after the
        ' lPnt2 pass, which still needs the untouched template.
        For intIdx = 0 To 15 ' 座標格納用
            lLength(intIdx) = Sqrt(lPnt(intIdx).X ^ 2 + lPnt(intIdx).Y ^ 2)
            lAngle(intIdx) = Atn2(CDblSafty(lPnt(intIdx).Y), CDblSafty(lPnt(intIdx).X))
            lPnt(intIdx).X = m2tX(lngValue1) + lLength(intIdx) * Cos(lAngle(intIdx) + (lngValue6) * 3.141592 / 180)
            lPnt(intIdx).Y = m2tY(lngValue2) - lLength(intIdx) * Sin(lAngle(intIdx) + (lngValue6) * 3.141592 / 180)
        Next


        ' 颜色设定
        Select Case strColorCodeName
            ' The fill colour follows strColorCodeName, and an empty name gives yellow.
            Case "Cyan", "CyanNew"
                hBr = CreateSolidBrush(RGB(139, 255, 255))
            Case "Yellow", ""
                hBr = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
            Case "SandyBrown"
                hBr = CreateSolidBrush(RGB(255, 139, 205))
            Case "Pink"
                hBr = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Blue"
                hBr = CreateSolidBrush(RGB(0, 102, 255))
        End Select

        'カラーブラシ選択
        hBrushPrev = SelectObject(hdc, hBr)

        ''黒ペンを選択
        hPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        ' SelectObject returns the objects previously selected in hdc. They are restored before
        ' DeleteObject, because GDI objects should not be deleted while still selected.
        hPenPrev = SelectObject(hdc, hPen)
        ''外側の図形を描画
        For intIdx = 0 To 5
            lPnt1(intIdx).X = lPnt(intIdx + 0).X
            lPnt1(intIdx).Y = lPnt(intIdx + 0).Y
        Next intIdx

        ' Polygon fills with the selected brush and outlines with the black pen. lPnt1 is reused
        ' as the vertex buffer for each part; the body uses six vertices.
        Polygon(hdc, lPnt1(0), 6)

        For intIdx = 0 To 4
            lPnt1(intIdx).X = lPnt(intIdx + 6).X
            lPnt1(intIdx).Y = lPnt(intIdx + 6).Y
        Next intIdx
        ' The tab is a closed five-vertex shape from points 6 to 10.
        Polygon(hdc, lPnt1(0), 5)

        If flgFanType = 2 Or flgFanType = 4 Then
            For intIdx = 0 To 4
                lPnt1(intIdx).X = lPnt(intIdx + 11).X
                lPnt1(intIdx).Y = lPnt(intIdx + 11).Y
            Next intIdx

            Polygon(hdc, lPnt1(0), 5)
        End If

        ''ブラシを元に戻し, 作成したブラシを消去
        SelectObject(hdc, hBrushPrev)
        DeleteObject(hBr)
        ''ペンを元に戻し, 作成したペンを消去
        SelectObject(hdc, hPenPrev)
        DeleteObject(hPen)


        ' ReDim gives fresh 11-element lists with zeroed points on every call. lList and lList2
        ' hold lPnt2 coordinates for the left and right faces, and lList1 and lList3 hold the
        ' matching lPnt coordinates.
        ReDim lList(10), lList1(10), lList2(10)
        ReDim lList3(10), lList4(10), lList5(10)


        If intFaceCnt_L > 0 Then
            intIdx = 0
            lList(0).X = lPnt2(0).X
            lList(0).Y = lPnt2(0).Y
            lList1(0).X = lPnt(0).X
            lList1(0).Y = lPnt(0).Y
        End If

        intFaceCnt = 0
        For intIdx = 0 To 20
            ' Connectors are matched by the Face of each ConPointWork slot across all 21 slots.
            ' RAPointWork receives the lPnt2 coordinate and zPointWork the lPnt coordinate.
            If ConPointWork(intIdx).Face = "L" Then
                RAPointWork(intIdx).X = lList(intFaceCnt).X
                RAPointWork(intIdx).Y = lList(intFaceCnt).Y
                zPointWork(intIdx).X = lList1(intFaceCnt).X
                zPointWork(intIdx).Y = lList1(intFaceCnt).Y
            End If
        Next

        '----------------------
        If intFaceCnt_R > 0 Then
            intIdx = 0
            ' The right face's first connection is the extension tip when the extension is drawn,
            ' and otherwise the body's right end.
            If flgFanType = 2 Or flgFanType = 4 Then
                lList2(0).X = lPnt2(13).X
                lList2(0).Y = lPnt2(13).Y
                lList3(0).X = lPnt(13).X
                lList3(0).Y = lPnt(13).Y
            Else
                lList2(0).X = lPnt2(3).X
                lList2(0).Y = lPnt2(3).Y
                lList3(0).X = lPnt(3).X
                lList3(0).Y = lPnt(3).Y
            End If
            lList2(1).X = lPnt2(8).X
            lList2(1).Y = lPnt2(8).Y
            lList3(1).X = lPnt(8).X
            lList3(1).Y = lPnt(8).Y
        End If

        intFaceCnt = 0
        For intIdx = 0 To 20

            ' The counter advances only on right-face connectors. The first one therefore takes
            ' lList2(0), point 13 or 3, and the second takes lList2(1), the tab point 8.
            If ConPointWork(intIdx).Face = "R" Then
                RAPointWork(intIdx).X = lList2(intFaceCnt).X
                RAPointWork(intIdx).Y = lList2(intFaceCnt).Y
                zPointWork(intIdx).X = lList3(intFaceCnt).X
                zPointWork(intIdx).Y = lList3(intFaceCnt).Y
                intFaceCnt = intFaceCnt + 1
            End If
        Next

        '----------------------

        If intDoorType = 1 Then
            lList(0).X = lPnt2(8).X
            lList(0).Y = lPnt2(8).Y

            lList1(0).X = lPnt(8).X
            lList1(0).Y = lPnt(8).Y

            intFaceCnt = 0
            For intIdx = 0 To 20

                If ConPointWork(intIdx).Face = "L" Then
                    RAPointWork(intIdx).X = lList(intFaceCnt).X
                    RAPointWork(intIdx).Y = lList(intFaceCnt).Y
                    zPointWork(intIdx).X = lList1(intFaceCnt).X
                    zPointWork(intIdx).Y = lList1(intFaceCnt).Y
                    intFaceCnt = intFaceCnt + 1
                End If
            Next
            lList2(0).X = lPnt2(0).X
            lList2(0).Y = lPnt2(0).Y
            lList3(0).X = lPnt(0).X
            lList3(0).Y = lPnt(0).Y

            lList2(1).X = lPnt2(3).X
            lList2(1).Y = lPnt2(3).Y
            lList3(1).X = lPnt(3).X
            lList3(1).Y = lPnt(3).Y

            intFaceCnt = 0
            For intIdx = 0 To 20

                If ConPointWork(intIdx).Face = "R" Then
                    RAPointWork(intIdx).X = lList2(intFaceCnt).X
                    RAPointWork(intIdx).Y = lList2(intFaceCnt).Y
                    zPointWork(intIdx).X = lList3(intFaceCnt).X
                    zPointWork(intIdx).Y = lList3(intFaceCnt).Y
                    intFaceCnt = intFaceCnt + 1
                End If
            Next

        End If

        ' lngValue5 is restored here so that DrawKigouBox and later callers see the unscaled size.
        lngValue5 = lngBack

        DrawKigouBox(hdc)

    End Sub


End Class
