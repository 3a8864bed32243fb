' Draws a vent box symbol onto a GDI device context and records its connection point. A
' white-filled square holds a pink inset square, and a stub line ending in a black arrowhead comes
' in from the left. Every shape is laid out around the origin, rotated by lngValue6 degrees and
' moved to the screen position of lngValue1, lngValue2. The size lngValue5 is scaled for drawing
' and restored at the end, so repeated calls don't compound the scaling. Afterwards the L-face
' point is written into the shared work arrays in both model and screen coordinates.
Imports System.Math

Partial Friend Class Zukei

    '   PropertyIDは、基準点	左寸法	右寸法	全長	上寸法	下寸法
    '       厚さ	対寸A	対寸B	ボリューム	高さ	ＩＤ	ＯＤ

    '   XMLファイルに記載してあるすべてのプロパティ



    Private Sub DrawSymbolVentBox(ByRef hdc As Integer)

        Dim hPen As Integer
        Dim nPen As Integer
        Dim hBrush As Integer
        Dim nBrush As Integer

        Dim i As Short

        '座標部
        Dim wkRaPoint(8) As POINTAPI
        Dim wkZPoint() As POINTAPI
        Dim sinAngle(8) As Double
        Dim cosAngle(8) As Double
        Dim sLine() As String
        Dim lpCnt As Short
        Dim Point8 As Integer
        Dim n As Short

        ReDim sLine(-1)
        lpCnt = SplitStringByDelimiter(strStrings, sLine, ",")
        ' Keeps the unscaled size so it can be put back once drawing ends.
        Point8 = lngValue5
        '強度によって計算
        If sngValue9 = 0 Then
            ' A zero factor would collapse the symbol to nothing, so it is treated as 1, and the
            ' field stays 1 afterwards.
            sngValue9 = 1
        End If
        ' Example: size 100 with factor 1 and Scale_S 2 gives 200; a Scale_S at or below 1 leaves
        ' the size unchanged.
        lngValue5 = CInt(lngValue5 * sngValue9)

        If Scale_S > 1 Then
            lngValue5 = CInt(lngValue5 * Scale_S)
        End If
        ' 座標部
        wkRaPoint(0).X = (0)
        ' Outer square runs from x 0 to the full size and y from minus half to plus half, so the
        ' reference point sits at the middle of its left edge; size 200 gives x 0..200, y
        ' -100..100 before the width and height conversion.
        wkRaPoint(0).Y = (m2tH((lngValue5 / 2)))

        wkRaPoint(1).X = (0)
        wkRaPoint(1).Y = (0 - m2tH((lngValue5 / 2)))

        wkRaPoint(2).X = (m2tW(lngValue5))
        wkRaPoint(2).Y = (0 - m2tH((lngValue5 / 2)))

        wkRaPoint(3).X = (m2tW(lngValue5))
        wkRaPoint(3).Y = (m2tH((lngValue5 / 2)))

        ' Inner square is inset by a quarter of the size on each side; with size 200 it spans x
        ' 50..150, y -50..50.
        wkRaPoint(4).X = (wkRaPoint(0).X + m2tW((lngValue5 / 4)))
        wkRaPoint(4).Y = (wkRaPoint(0).Y - m2tH((lngValue5 / 4)))

        wkRaPoint(5).X = (wkRaPoint(0).X + m2tW((lngValue5 / 4)))
        wkRaPoint(5).Y = (wkRaPoint(2).Y + m2tH((lngValue5 / 4)))

        wkRaPoint(6).X = (wkRaPoint(2).X - m2tW((lngValue5 / 4)))
        wkRaPoint(6).Y = (wkRaPoint(2).Y + m2tH((lngValue5 / 4)))

        wkRaPoint(7).X = (wkRaPoint(2).X - m2tW((lngValue5 / 4)))
        wkRaPoint(7).Y = (wkRaPoint(0).Y - m2tH((lngValue5 / 4)))

        For i = 0 To 7

            ' sinAngle holds each corner's distance from the origin and cosAngle its angle; adding
            ' lngValue6 degrees to the angle rotates the corner, which is then offset from the
            ' reference point's screen position, with Y subtracted because screen Y grows
            ' downward.
            sinAngle(i) = Sqrt((wkRaPoint(i).X ^ 2) + (wkRaPoint(i).Y ^ 2))
            cosAngle(i) = (Atn2(CDblSafty(wkRaPoint(i).Y), CDblSafty(wkRaPoint(i).X)))
            wkRaPoint(i).X = (m2tX(lngValue1) + sinAngle(i) * Cos(cosAngle(i) + lngValue6 * 3.141592 / 180))
            wkRaPoint(i).Y = (m2tY(lngValue2) - sinAngle(i) * Sin(cosAngle(i) + lngValue6 * 3.141592 / 180))
        Next

        hPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
        nPen = SelectObject(hdc, hPen)

        hBrush = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.White))
        nBrush = SelectObject(hdc, hBrush)

        ' Polygon reads four consecutive points from the element passed, so points 0 to 3 must
        ' stay in order around the square.
        Polygon(hdc, wkRaPoint(0), 4)

        SelectObject(hdc, nBrush)
        DeleteObject(hBrush)
        SelectObject(hdc, nPen)
        DeleteObject(hPen)

        hPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
        nPen = SelectObject(hdc, hPen)

        hBrush = CreateSolidBrush(RGB(255, 139, 205))
        nBrush = SelectObject(hdc, hBrush)

        ' Drawn after the outer square so the pink fill lies on top of the white one.
        Polygon(hdc, wkRaPoint(4), 4)

        SelectObject(hdc, nBrush)
        DeleteObject(hBrush)
        SelectObject(hdc, nPen)
        DeleteObject(hPen)

        hPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
        nPen = SelectObject(hdc, hPen)

        ' Stub line from one full size left of the reference point to the reference point, rotated
        ' like the squares.
        wkRaPoint(0).X = (0 - m2tW(lngValue5))
        wkRaPoint(0).Y = (0)

        wkRaPoint(1).X = (0)
        wkRaPoint(1).Y = (0)

        For i = 0 To 2

            sinAngle(i) = Sqrt((wkRaPoint(i).X ^ 2) + (wkRaPoint(i).Y ^ 2))
            cosAngle(i) = (Atn2(CDblSafty(wkRaPoint(i).Y), CDblSafty(wkRaPoint(i).X)))
            wkRaPoint(i).X = (m2tX(lngValue1) + sinAngle(i) * Cos(cosAngle(i) + lngValue6 * 3.141592 / 180))
            wkRaPoint(i).Y = (m2tY(lngValue2) - sinAngle(i) * Sin(cosAngle(i) + lngValue6 * 3.141592 / 180))

        Next

        MoveToEx(hdc, wkRaPoint(0).X, wkRaPoint(0).Y, wkRaPoint(2))
        LineTo(hdc, wkRaPoint(1).X, wkRaPoint(1).Y)

        ' The pen selected for the stub stays in place to outline the arrowhead, and both are
        ' released after it.
        hBrush = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.Black))
        nBrush = SelectObject(hdc, hBrush)

        wkRaPoint(0).X = (0)
        wkRaPoint(0).Y = (0)

        ' Arrowhead tip is at the reference point, with its base 0.3 of the size back and 0.2
        ' above and below, so it points at the box; size 200 gives a base at x -60, y -40..40.
        wkRaPoint(1).X = (0 - m2tW(lngValue5 * 0.3))
        wkRaPoint(1).Y = (m2tH(lngValue5 * 0.2))

        wkRaPoint(2).X = (0 - m2tW(lngValue5 * 0.3))
        wkRaPoint(2).Y = (0 - m2tH(lngValue5 * 0.2))

        For i = 0 To 2

            sinAngle(i) = Sqrt((wkRaPoint(i).X ^ 2) + (wkRaPoint(i).Y ^ 2))
            cosAngle(i) = (Atn2(CDblSafty(wkRaPoint(i).Y), CDblSafty(wkRaPoint(i).X)))
            wkRaPoint(i).X = (m2tX(lngValue1) + sinAngle(i) * Cos(cosAngle(i) + lngValue6 * 3.141592 / 180))
            wkRaPoint(i).Y = (m2tY(lngValue2) - sinAngle(i) * Sin(cosAngle(i) + lngValue6 * 3.141592 / 180))

        Next
        Polygon(hdc, wkRaPoint(0), 3)

        SelectObject(hdc, nBrush)
        DeleteObject(hBrush)
        SelectObject(hdc, nPen)
        DeleteObject(hPen)


        '変換データ
        ReDim wkZPoint(10)
        ReDim wkRaPoint(10)

        ' Only the first L-face point is built: the box centre, half the size along x at y 0, in
        ' model units.
        If intFaceCnt_L > 0 Then
            '実データの作成
            i = 0

            wkZPoint(0).X = CInt(lngValue5 / 2)
            wkZPoint(0).Y = (0)
            wkRaPoint(0).X = wkZPoint(0).X
            wkRaPoint(0).Y = wkZPoint(0).Y

        End If

        For i = 0 To intFaceCnt_L - 1
            sinAngle(i) = Sqrt((wkZPoint(i).X ^ 2) + (wkZPoint(i).Y ^ 2))
            cosAngle(i) = (Atn2(CDblSafty(wkZPoint(i).Y), CDblSafty(wkZPoint(i).X)))
            ' Model coordinates are rotated about lngValue1, lngValue2 directly, with no screen
            ' conversion.
            wkZPoint(i).X = (lngValue1 + sinAngle(i) * Cos(cosAngle(i) + lngValue6 * 3.141592 / 180))
            wkZPoint(i).Y = (lngValue2 - sinAngle(i) * Sin(cosAngle(i) + lngValue6 * 3.141592 / 180))
        Next

        For i = 0 To intFaceCnt_L - 1
            ' The copy is converted to screen width and height first, then rotated and placed like
            ' the drawn shapes.
            wkRaPoint(i).X = m2tW(wkRaPoint(i).X)
            wkRaPoint(i).Y = m2tH(wkRaPoint(i).Y)

            sinAngle(i) = Sqrt((wkRaPoint(i).X ^ 2) + (wkRaPoint(i).Y ^ 2))
            cosAngle(i) = (Atn2(CDblSafty(wkRaPoint(i).Y), CDblSafty(wkRaPoint(i).X)))
            wkRaPoint(i).X = (m2tX(lngValue1) + sinAngle(i) * Cos(cosAngle(i) + lngValue6 * 3.141592 / 180))
            wkRaPoint(i).Y = (m2tY(lngValue2) - sinAngle(i) * Sin(cosAngle(i) + lngValue6 * 3.141592 / 180))
        Next

        n = 0

        ' n stays 0, so each of the 21 slots whose face is "L" receives point 0: RAPointWork gets
        ' the model point and zPointWork the screen point.
        For i = 0 To 20

            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = wkZPoint(n).X
                RAPointWork(i).Y = wkZPoint(n).Y
                zPointWork(i).X = wkRaPoint(n).X
                zPointWork(i).Y = wkRaPoint(n).Y
            End If
        Next

        ' Restores the unscaled size so later calls start from the original value.
        lngValue5 = Point8

    End Sub
End Class
