' Draws a vent-box symbol on a GDI device context: a white outer square, a pink inner square, a
' lead-in line and a filled black arrow entering the square's left edge, all rotated by lngValue6
' degrees about the screen point for (lngValue1, lngValue2). Each shape is built around a local
' origin, converted to polar form, rotated and translated. The method then records a connection
' point at the square's centre, in both model and screen coordinates, for the ConPointWork entries
' on face "L". The shared width field lngValue5 is scaled in place and restored on exit.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei

    '２０１３／０６／１２　パターン名称表示変更
    Private Sub DrawSymbolVentBox(ByRef hdc As Integer)

        '--------------------------------------
        ' サイズ 
        ' lng5 : 矩形の横幅
        ' sng9 : スケール
        ' str  : ダクトの口径1 , ダクトの口径1...
        '--------------------------------------

        Dim P(8) As POINTAPI
        Dim A(8) As Double
        Dim B(8) As Double
        Dim rA() As POINTAPI
        Dim rB() As POINTAPI
        Dim ret As Short
        Dim i As Short
        Dim pPen As Integer
        Dim pPenOld As Integer
        Dim pBrush As Integer
        Dim pBrushOld As Integer

        Dim wR As Integer

        Dim Arr(-1) As String
        ret = SplitStringByDelimiter(strStrings, Arr, ",")

        ' Keeps the unscaled width, because lngValue5 is a shared field scaled below and must be
        ' put back at the end or repeated calls would compound the scale.
        wR = lngValue5

        ' --- 変数初期化 ---
        If sngValue9 = 0 Then sngValue9 = 1
        ' Example: lngValue5=100, sngValue9=0 (treated as 1), Scale_S=2 gives a working width of
        ' 200.
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S

        ' --- 座標初期化 ---
        P(0).X = 0
        ' Outer square, with its left edge on the local origin; for width 200 it spans x 0..200
        ' and y -100..100 before m2tW/m2tH conversion.
        P(0).Y = m2tH(lngValue5 / 2)
        P(1).X = 0
        P(1).Y = 0 - m2tH(lngValue5 / 2)
        P(2).X = m2tW(lngValue5)
        P(2).Y = 0 - m2tH(lngValue5 / 2)
        P(3).X = m2tW(lngValue5)
        P(3).Y = m2tH(lngValue5 / 2)

        ' Inner square inset by a quarter width on each side; for width 200 it spans x 50..150 and
        ' y -50..50.
        P(4).X = P(0).X + m2tW(lngValue5 / 4)
        P(4).Y = P(0).Y - m2tH(lngValue5 / 4)
        P(5).X = P(0).X + m2tW(lngValue5 / 4)
        P(5).Y = P(2).Y + m2tH(lngValue5 / 4)
        P(6).X = P(2).X - m2tW(lngValue5 / 4)
        P(6).Y = P(2).Y + m2tH(lngValue5 / 4)
        P(7).X = P(2).X - m2tW(lngValue5 / 4)
        P(7).Y = P(0).Y - m2tH(lngValue5 / 4)

        ' --- 座標を変換 ---
        For i = 0 To 7
            ' Polar rotation: with lngValue6=90, a point (200,0) has A=200 and B=0 and ends at
            ' (cx, cy-200), because Y is subtracted and screen Y grows downward.
            A(i) = Sqrt(P(i).X ^ 2 + P(i).Y ^ 2)
            B(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).X))
            P(i).X = m2tX(lngValue1) + A(i) * Cos(B(i) + lngValue6 * 3.141592 / 180)
            P(i).Y = m2tY(lngValue2) - A(i) * Sin(B(i) + lngValue6 * 3.141592 / 180)
        Next i


        '外枠の描画
        pPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black)) ' 線の色を決める
        ' The old pen and brush are selected back before deletion so no deleted object stays
        ' selected in hdc.
        pPenOld = SelectObject(hdc, pPen) ' ペンを選択
        pBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.White)) ' ブラシを作成 
        pBrushOld = SelectObject(hdc, pBrush) ' 描画設定をブラシに設定

        ' Polygon reads four consecutive array elements starting at P(0), so P(0)..P(3) form the
        ' outer square.
        Polygon(hdc, P(0), 4)                       ' 搾りの描画

        SelectObject(hdc, pBrushOld) ' オブジェクトを破棄
        DeleteObject(pBrush) ' ブラシを破棄

        SelectObject(hdc, pPenOld) ' オブジェクトを破棄
        DeleteObject(pPen) ' ペンを破棄

        'パターン　塗つぶし色
        pPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black)) ' 線の色を決める
        pPenOld = SelectObject(hdc, pPen) ' ペンを選択
        pBrush = CreateSolidBrush(RGB(255, 139, 205)) ' ブラシを作成 
        pBrushOld = SelectObject(hdc, pBrush) ' 描画設定をブラシに設定

        ' P(4)..P(7) hold the inner square.
        Polygon(hdc, P(4), 4)                       ' 搾りの描画

        SelectObject(hdc, pBrushOld) ' オブジェクトを破棄
        DeleteObject(pBrush) ' ブラシを破棄

        SelectObject(hdc, pPenOld) ' オブジェクトを破棄
        DeleteObject(pPen) ' ペンを破棄


        '穴
        pPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black)) ' 線の色を決める
        pPenOld = SelectObject(hdc, pPen) ' ペンを選択

        ' Lead-in line runs from one width left of the box to the midpoint of its left edge.
        P(0).X = 0 - m2tW(lngValue5)
        P(0).Y = 0
        P(1).X = 0
        P(1).Y = 0

        ' --- 座標を変換 ---
        For i = 0 To 2
            A(i) = Sqrt(P(i).X ^ 2 + P(i).Y ^ 2)
            B(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).X))
            P(i).X = m2tX(lngValue1) + A(i) * Cos(B(i) + lngValue6 * 3.141592 / 180)
            P(i).Y = m2tY(lngValue2) - A(i) * Sin(B(i) + lngValue6 * 3.141592 / 180)
        Next i

        ' MoveToEx stores the previous current position into P(2).
        MoveToEx(hdc, P(0).X, P(0).Y, P(2)) ' 消えた点から
        LineTo(hdc, P(1).X, P(1).Y) ' 線を結ぶ

        '矢印
        pBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black)) ' ブラシを作成 
        ' The pen from the line section is still selected, so the arrow is outlined with it, and
        ' it is released at the end.
        pBrushOld = SelectObject(hdc, pBrush) ' 描画設定をブラシに設定

        ' Arrow tip sits at the box's left edge, with its base 0.3 width to the left and 0.2 width
        ' above and below; width 200 gives a base at x=-60, y ±40.
        P(0).X = 0
        P(0).Y = 0
        P(1).X = 0 - m2tW(lngValue5 * 0.3)
        P(1).Y = m2tH(lngValue5 * 0.2)
        P(2).X = 0 - m2tW(lngValue5 * 0.3)
        P(2).Y = 0 - m2tH(lngValue5 * 0.2)

        ' --- 座標を変換 ---
        For i = 0 To 2
            A(i) = Sqrt(P(i).X ^ 2 + P(i).Y ^ 2)
            B(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).X))
            P(i).X = m2tX(lngValue1) + A(i) * Cos(B(i) + lngValue6 * 3.141592 / 180)
            P(i).Y = m2tY(lngValue2) - A(i) * Sin(B(i) + lngValue6 * 3.141592 / 180)
        Next i

        Polygon(hdc, P(0), 3)                       ' 搾りの描画

        ' --- オブジェクトの破棄 ---
        SelectObject(hdc, pBrushOld) ' オブジェクトを破棄
        DeleteObject(pBrush) ' ブラシを破棄

        SelectObject(hdc, pPenOld) ' オブジェクトを破棄
        DeleteObject(pPen) ' ペンを破棄

        ReDim rA(10)
        ReDim rB(10)

        '外枠（円弧情報）
        If intFaceCnt_L > 0 Then
            i = 0
            ' The connection point is the square's centre, (width/2, 0) in model units.
            rA(0).X = lngValue5 / 2
            rA(0).Y = 0
            rB(0).X = rA(0).X
            rB(0).Y = rA(0).Y
        End If

        For i = 0 To intFaceCnt_L - 1

            '座標を変換
            A(i) = Sqrt(rA(i).X ^ 2 + rA(i).Y ^ 2)
            B(i) = Atn2(CDblSafty(rA(i).Y), CDblSafty(rA(i).X))
            ' rA is rotated about (lngValue1, lngValue2) without m2tX/m2tY, so it stays in model
            ' coordinates.
            rA(i).X = lngValue1 + A(i) * Cos(B(i) + lngValue6 * 3.141592 / 180)
            rA(i).Y = lngValue2 - A(i) * Sin(B(i) + lngValue6 * 3.141592 / 180)

        Next i

        For i = 0 To intFaceCnt_L - 1

            ' rB is converted to screen units first, then rotated about the screen centre.
            rB(i).X = m2tW(rB(i).X)
            rB(i).Y = m2tH(rB(i).Y)

            '座標を変換
            A(i) = Sqrt(rB(i).X ^ 2 + rB(i).Y ^ 2)
            B(i) = Atn2(CDblSafty(rB(i).Y), CDblSafty(rB(i).X))
            rB(i).X = m2tX(lngValue1) + A(i) * Cos(B(i) + lngValue6 * 3.141592 / 180)
            rB(i).Y = m2tY(lngValue2) - A(i) * Sin(B(i) + lngValue6 * 3.141592 / 180)

        Next i

        Dim k As Short
        k = 0
        ' Scans 21 ConPointWork entries, and each one on face "L" receives the model point in
        ' RAPointWork and the screen point in zPointWork.
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = rA(k).X
                RAPointWork(i).Y = rA(k).Y
                zPointWork(i).X = rB(k).X
                zPointWork(i).Y = rB(k).Y
            End If
        Next i

        lngValue5 = wR

    End Sub
End Class
