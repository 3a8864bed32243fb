' Draws two kinds of floor-connection symbol onto a GDI device context and records where their
' connection points sit. Both methods read their inputs from class state: the centre (lngValue1,
' lngValue2), the size lngValue5, the rotation lngValue6 in degrees and the colour name
' strColorCodeName. Each enlarges lngValue5 by sngValue9 and Scale_S for drawing and restores it
' before it returns. Each fills a coloured circle; DrawSymbolFloorConn also draws a rotated arrow
' (a thick line plus a black triangular head) and, when strStrings is non-empty, then calls
' DrawKigouFloorConn. Both finish by writing rotated centre positions into RAPointWork (model
' units) and zPointWork (device units) for ConPointWork entries whose Face is "L", and, in the V
' variant, "R".
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Class Zukei
	
	'Hデータ宣言
	'Sデータ宣言
	
    Private Sub DrawSymbolFloorConn(ByRef hdc As Integer, ByRef strType As String)
        '-------------------------------------------------------------------------------
        '　機能：排出口の図形を作成する
        '　引数：hdc       - 座標変換をするデバイスコンテキストのハンドル
        '　　　：strType   - 排煙口の種類
        '　　　：lngValue5 - 口径Φ
        '　戻値：なし
        '-------------------------------------------------------------------------------
        Dim BrushAdr As Integer 'ブラシのアドレス
        Dim BrushOld As Integer '古いブラシのアドレス
        Dim PenAdr As Integer   'ペンのアドレス
        Dim PenOld As Integer   '古いペンのアドレス
        Dim r() As Double       '半径
        Dim rng() As Double     '角度（ラジアン）
        ' posr holds four points: indices 0 to 2 are shaft or arrowhead points, and index 3 only
        ' receives the previous current position from MoveToEx.
        Dim posr(3) As basZumen.POINTAPI  '座標格納用
        Dim intWidth As Integer
        Dim i As Short
        Dim intDPIX As Integer
        ' FaceHantei is an extra rotation in degrees that is added to lngValue6 for the arrow and
        ' for the left-face points.
        Dim FaceHantei As Integer
        Dim ret As Short
        ' RetTotal keeps lngValue5 as it was on entry so the temporary scaling can be undone at
        ' the end.
        Dim RetTotal As Integer
        Dim PoPointL() As basZumen.POINTAPI 'ポリゴン用データ
        Dim PoPointL2() As basZumen.POINTAPI
        Dim SortL As Short

        '配列の初期化
        ReDim r(2)
        ' r and rng hold three entries (indices 0 to 2), which covers the three arrowhead points;
        ' the face loops below reuse them by face index.
        ReDim rng(2)

        'データ取得
        ret = basCommon.SplitStringByDelimiter(strStrings, New String() {}, ",")

        '変数初期化
        RetTotal = lngValue5
        ' A zero sngValue9 is written back to the field as 1, so the size is never scaled to zero.
        ' Example: lngValue5 300, sngValue9 0 and Scale_S 2 give a drawing size of 600.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        ' Scale_S only enlarges; a value of 1 or less leaves the size unchanged.
        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S

        '色ブラシ作成
        PenAdr = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        ' SelectObject returns the object that was previously in the DC. It is kept so it can be
        ' reselected before the new pen is deleted.
        PenOld = basZumen.SelectObject(hdc, PenAdr)
        ' An empty colour name falls back to purple, the same as "Purple".
        Select Case strColorCodeName
            Case "Purple", ""
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
            Case "Plum"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
            Case "DarkOrange"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkOrange))
            Case "Pink"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Pink))
            Case "Gold"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gold))
            Case "YellowGreen"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.YellowGreen))
        End Select
        BrushOld = basZumen.SelectObject(hdc, BrushAdr)

        ' The circle is centred on (lngValue1, lngValue2) with a radius of one third of the scaled
        ' size. With size 600, it extends 200 model units each way, measured with m2tW across and
        ' m2tH down.
        basZumen.Ellipse(hdc, basZumen.m2tX(lngValue1) - basZumen.m2tW(lngValue5 / 3), basZumen.m2tY(lngValue2) - basZumen.m2tH(lngValue5 / 3), basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5 / 3), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue5 / 3))

        ' The previous objects are reselected before DeleteObject, so the new pen and brush are no
        ' longer selected in the DC when they are deleted.
        basZumen.SelectObject(hdc, BrushOld)
        basZumen.DeleteObject(BrushAdr)

        basZumen.SelectObject(hdc, PenOld)
        basZumen.DeleteObject(PenAdr)

        'ダッシュ線の作成（完成状態になる色をセット）
        'デバイスコンテキストのＰＰＩを取得する
        intDPIX = basZumen.GetDeviceCaps(hdc, basZumen.LOGPIXELSX) / 96

        ' The pen width follows the DC's horizontal DPI relative to 96, and intDPIX holds that
        ' ratio as an Integer. At 96 dpi the ratio is 1, so the width 2.25 becomes 2. At 192 dpi
        ' the ratio is 2, so 4.5 becomes 4 under VB's round-half-to-even conversion.
        intWidth = (1.5 * 1.5) * intDPIX

        'ペン作成
        PenAdr = basZumen.CreatePen(basZumen.PS_SOLID, intWidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        PenOld = basZumen.SelectObject(hdc, PenAdr)

        'ダッシュ線の作成（完成状態になる色をセット）
        posr(0).X = basZumen.m2tW(lngValue5 / 3)
        posr(0).Y = 0
        ' Before rotation, the shaft lies on the positive X axis, from the circle's edge (size/3)
        ' out to the full size.
        posr(1).X = basZumen.m2tW(lngValue5)
        posr(1).Y = 0

        ' "Out" symbols get 45° added to lngValue6; any other type gets 225°, which points the
        ' same arrow along the opposite diagonal.
        If strType = "Out" Then
            FaceHantei = 45 '45度ずつずらして表現する
        Else
            FaceHantei = 180 + 45
        End If
        '矢印の描画
        For i = 0 To 1
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(posr(i).X ^ 2 + posr(i).Y ^ 2)
            ' Each point is turned into polar form (length r, angle rng) about the origin, so the
            ' rotation can be added to its angle before it is placed around the centre's device
            ' position.
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(posr(i).Y), basCommon.CDblSafty(posr(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            posr(i).X = basZumen.m2tX(lngValue1) + r(i) * Math.Cos(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            ' Ｙ座標を求める
            posr(i).Y = basZumen.m2tY(lngValue2) - r(i) * Math.Sin(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        ' Y is subtracted, so a positive angle moves a point upward on a DC whose Y grows
        ' downward. Example: with lngValue6 0 and type "Out", a point (100, 0) lands at centre +
        ' (70.7, −70.7).
        basZumen.MoveToEx(hdc, posr(0).X, posr(0).Y, posr(3))
        basZumen.LineTo(hdc, posr(1).X, posr(1).Y)

        ' The thick pen is released here so the arrowhead below gets its own 1-pixel outline.
        basZumen.SelectObject(hdc, PenOld)
        basZumen.DeleteObject(PenAdr)

        '点の図形作成

        PenAdr = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        PenOld = basZumen.SelectObject(hdc, PenAdr)

        ' The arrowhead is filled solid black, whatever strColorCodeName says.
        BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        BrushOld = basZumen.SelectObject(hdc, BrushAdr)

        ' Both branches build the same triangle; only FaceHantei, set above, makes "Out" and other
        ' types point differently.
        If strType = "Out" Then

            ' The tip sits at the full size on the X axis, and the base corners sit at 70% of the
            ' size, offset ±10% sideways. With size 600 this gives (600, 0), (420, 60) and (420,
            ' −60) before m2tW and rotation.
            posr(0).X = basZumen.m2tW(lngValue5)
            posr(0).Y = 0
            posr(1).X = basZumen.m2tW(lngValue5 * 0.7)
            posr(1).Y = basZumen.m2tW(lngValue5 * 0.1)
            posr(2).X = basZumen.m2tW(lngValue5 * 0.7)
            posr(2).Y = 0 - basZumen.m2tW(lngValue5 * 0.1)
        Else
            posr(0).X = basZumen.m2tW(lngValue5)
            posr(0).Y = 0
            posr(1).X = basZumen.m2tW(lngValue5 * 0.7)
            posr(1).Y = basZumen.m2tW(lngValue5 * 0.1)
            posr(2).X = basZumen.m2tW(lngValue5 * 0.7)
            posr(2).Y = 0 - basZumen.m2tW(lngValue5 * 0.1)
        End If

        '矢印の描画
        For i = 0 To 2
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(posr(i).X ^ 2 + posr(i).Y ^ 2)
            ' The rotation here is the same as for the shaft, so the head stays aligned with the
            ' line's outer end.
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(posr(i).Y), basCommon.CDblSafty(posr(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            posr(i).X = basZumen.m2tX(lngValue1) + r(i) * Math.Cos(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            ' Ｙ座標を求める
            posr(i).Y = basZumen.m2tY(lngValue2) - r(i) * Math.Sin(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        basZumen.Polygon(hdc, posr(0), 3)

        ' The brush and pen are restored and deleted in the reverse order of selection.
        basZumen.SelectObject(hdc, BrushOld)
        basZumen.DeleteObject(BrushAdr)

        basZumen.SelectObject(hdc, PenOld)
        basZumen.DeleteObject(PenAdr)

        '配列の初期化
        ReDim PoPointL(10)
        ' PoPointL takes positions in model units and PoPointL2 takes device positions; ReDim sets
        ' all 11 entries of each to zero.
        ReDim PoPointL2(10)

        ' Only entry 0 is set explicitly, to the origin. The other entries stay zero from ReDim,
        ' so every rotated point has r = 0 and lands exactly on the centre.
        If intFaceCnt_L > 0 Then
            i = 0
            PoPointL(0).X = 0
            PoPointL(0).Y = 0
            PoPointL2(0).X = PoPointL(0).X
            PoPointL2(0).Y = PoPointL(0).Y
        End If
        ' In the model-unit pass, each point becomes (lngValue1, lngValue2) plus its offset
        ' rotated by lngValue6 + FaceHantei, matching the arrow.
        For i = 0 To intFaceCnt_L - 1
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(PoPointL(i).X ^ 2 + PoPointL(i).Y ^ 2)
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(PoPointL(i).Y), basCommon.CDblSafty(PoPointL(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            PoPointL(i).X = lngValue1 + r(i) * Math.Cos(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            ' Ｙ座標を求める
            PoPointL(i).Y = lngValue2 - r(i) * Math.Sin(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        ' In the device pass, each offset is first sized with m2tW/m2tH and then rotated around
        ' the centre's device position, the same way the drawing is.
        For i = 0 To intFaceCnt_L - 1
            PoPointL2(i).X = basZumen.m2tW(PoPointL2(i).X)
            PoPointL2(i).Y = basZumen.m2tH(PoPointL2(i).Y)
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(PoPointL2(i).X ^ 2 + PoPointL2(i).Y ^ 2)
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(PoPointL2(i).Y), basCommon.CDblSafty(PoPointL2(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            PoPointL2(i).X = basZumen.m2tX(lngValue1) + r(i) * Math.Cos(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            ' Ｙ座標を求める
            PoPointL2(i).Y = basZumen.m2tY(lngValue2) - r(i) * Math.Sin(rng(i) + ((lngValue6 + FaceHantei) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        '値でソート処理を行う（計算策）
        SortL = 0
        ' SortL stays 0, so every ConPointWork entry from 0 to 20 with Face "L" receives entry 0:
        ' the centre in RAPointWork and its device position in zPointWork. When intFaceCnt_L is 0,
        ' entry 0 was never rotated, and those entries receive (0, 0). Entries with other Face
        ' values keep their previous contents.
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = PoPointL(SortL).X
                RAPointWork(i).Y = PoPointL(SortL).Y
                zPointWork(i).X = PoPointL2(SortL).X
                zPointWork(i).Y = PoPointL2(SortL).Y
            End If
        Next i

        ' The size is restored before the extra drawing step, so DrawKigouFloorConn and later
        ' callers see lngValue5 as it was on entry.
        lngValue5 = RetTotal

        ' DrawKigouFloorConn runs only when strStrings contains text.
        If strStrings = "" Then Exit Sub

        DrawKigouFloorConn(hdc, strType)

    End Sub
    ''' <summary>
    ''' This variant uses the same colour and scaling as DrawSymbolFloorConn but draws a larger
    ''' circle and no arrow. It maps connection points for both left and right faces, rotated by
    ''' lngValue6 alone.
    ''' </summary>
    Private Sub DrawSymbolFloorConnV(ByRef hdc As Integer)
        '-------------------------------------------------------------------------------
        '　機能：給気口の図形を作成する
        '　引数：hdc       - 座標変換をするデバイスコンテキストのハンドル
        '　　　：lngValue5 - 口径Φ
        '　戻値：なし
        '-------------------------------------------------------------------------------
        Dim BrushAdr As Integer 'ブラシのアドレス
        Dim BrushOld As Integer '古いブラシのアドレス
        Dim PenAdr As Integer   'ペンのアドレス
        Dim PenOld As Integer   '古いペンのアドレス
        Dim r() As Double       '半径
        Dim rng() As Double     '角度（ラジアン）
        Dim posr(3) As basZumen.POINTAPI  '座標格納用
        Dim i As Short
        Dim ret As Short
        Dim RetTotal As Integer
        Dim PoPointR() As basZumen.POINTAPI 'ポリゴン用データ
        Dim PoPointR2() As basZumen.POINTAPI
        Dim PoPointL() As basZumen.POINTAPI 'ポリゴン用データ
        Dim PoPointL2() As basZumen.POINTAPI
        Dim SortL As Short

        '配列の初期化
        ReDim r(2)
        ReDim rng(2)

        'データ取得
        ret = basCommon.SplitStringByDelimiter(strStrings, New String() {}, ",")

        '変数初期化
        RetTotal = lngValue5
        ' As in the exhaust form, an sngValue9 of 0 is stored back as 1 before scaling.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S

        '色ブラシ作成
        PenAdr = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        PenOld = basZumen.SelectObject(hdc, PenAdr)
        Select Case strColorCodeName
            Case "Purple", ""
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
            Case "Plum"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
            Case "DarkOrange"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkOrange))
            Case "Pink"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Pink))
            Case "Gold"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gold))
            Case "YellowGreen"
                BrushAdr = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.YellowGreen))
        End Select
        BrushOld = basZumen.SelectObject(hdc, BrushAdr)

        ' The radius is half the scaled size here, so with size 600 the circle extends 300 model
        ' units each way, larger than the one-third circle of the exhaust form.
        basZumen.Ellipse(hdc, basZumen.m2tX(lngValue1) - basZumen.m2tW(lngValue5 / 2), basZumen.m2tY(lngValue2) - basZumen.m2tH(lngValue5 / 2), basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5 / 2), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue5 / 2))

        basZumen.SelectObject(hdc, BrushOld)
        basZumen.DeleteObject(BrushAdr)

        basZumen.SelectObject(hdc, PenOld)
        basZumen.DeleteObject(PenAdr)

        '配列の初期化
        ReDim PoPointL(10)
        ' Left and right faces get separate model and device arrays, and each side is filled and
        ' copied on its own.
        ReDim PoPointL2(10)
        ReDim PoPointR(10)
        ReDim PoPointR2(10)

        If intFaceCnt_L > 0 Then
            i = 0
            PoPointL(0).X = 0
            PoPointL(0).Y = 0
            PoPointL2(0).X = PoPointL(0).X
            PoPointL2(0).Y = PoPointL(0).Y
        End If
        ' No FaceHantei is used here, so offsets turn by lngValue6 only. With all offsets at zero,
        ' every point still resolves to the centre.
        For i = 0 To intFaceCnt_L - 1
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(PoPointL(i).X ^ 2 + PoPointL(i).Y ^ 2)
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(PoPointL(i).Y), basCommon.CDblSafty(PoPointL(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            PoPointL(i).X = lngValue1 + r(i) * Math.Cos(rng(i) + ((lngValue6) * 3.141592 / 180))
            ' Ｙ座標を求める
            PoPointL(i).Y = lngValue2 - r(i) * Math.Sin(rng(i) + ((lngValue6) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        For i = 0 To intFaceCnt_L - 1
            PoPointL2(i).X = basZumen.m2tW(PoPointL2(i).X)
            PoPointL2(i).Y = basZumen.m2tH(PoPointL2(i).Y)
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(PoPointL2(i).X ^ 2 + PoPointL2(i).Y ^ 2)
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(PoPointL2(i).Y), basCommon.CDblSafty(PoPointL2(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            PoPointL2(i).X = basZumen.m2tX(lngValue1) + r(i) * Math.Cos(rng(i) + ((lngValue6) * 3.141592 / 180))
            ' Ｙ座標を求める
            PoPointL2(i).Y = basZumen.m2tY(lngValue2) - r(i) * Math.Sin(rng(i) + ((lngValue6) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        '値でソート処理を行う（計算策）
        SortL = 0
        ' All "L" entries between 0 and 20 receive entry 0 of the left arrays, which is the
        ' centre, or (0, 0) when intFaceCnt_L is 0.
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = PoPointL(SortL).X
                RAPointWork(i).Y = PoPointL(SortL).Y
                zPointWork(i).X = PoPointL2(SortL).X
                zPointWork(i).Y = PoPointL2(SortL).Y
            End If
        Next i

        ' Right-face points go through the same origin-then-rotate steps as the left ones, counted
        ' by intFaceCnt_R.
        If intFaceCnt_R > 0 Then
            i = 0
            PoPointR(0).X = 0
            PoPointR(0).Y = 0
            PoPointR2(0).X = PoPointR(0).X
            PoPointR2(0).Y = PoPointR(0).Y
        End If
        For i = 0 To intFaceCnt_R - 1
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(PoPointR(i).X ^ 2 + PoPointR(i).Y ^ 2)
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(PoPointR(i).Y), basCommon.CDblSafty(PoPointR(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            PoPointR(i).X = lngValue1 + r(i) * Math.Cos(rng(i) + ((lngValue6) * 3.141592 / 180))
            ' Ｙ座標を求める
            PoPointR(i).Y = lngValue2 - r(i) * Math.Sin(rng(i) + ((lngValue6) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        For i = 0 To intFaceCnt_R - 1
            PoPointR2(i).X = basZumen.m2tW(PoPointR2(i).X)
            PoPointR2(i).Y = basZumen.m2tH(PoPointR2(i).Y)
            'ベクトルの長さを求める
            r(i) = Math.Sqrt(PoPointR2(i).X ^ 2 + PoPointR2(i).Y ^ 2)
            rng(i) = basZumen.Atn2(basCommon.CDblSafty(PoPointR2(i).Y), basCommon.CDblSafty(PoPointR2(i).X))
            '-------------------------------------------------------------------------------------
            '   X,Y座標を求める
            '-------------------------------------------------------------------------------------
            ' Ｘ座標を求める
            PoPointR2(i).X = basZumen.m2tX(lngValue1) + r(i) * Math.Cos(rng(i) + ((lngValue6) * 3.141592 / 180))
            ' Ｙ座標を求める
            PoPointR2(i).Y = basZumen.m2tY(lngValue2) - r(i) * Math.Sin(rng(i) + ((lngValue6) * 3.141592 / 180))
            '-------------------------------------------------------------------------------------
        Next i
        '値でソート処理を行う（計算策）
        SortL = 0
        ' Only entries with Face "R" are written here, so the left-face values set above stay in
        ' place.
        For i = 0 To 20
            If ConPointWork(i).Face = "R" Then
                RAPointWork(i).X = PoPointR(SortL).X
                RAPointWork(i).Y = PoPointR(SortL).Y
                zPointWork(i).X = PoPointR2(SortL).X
                zPointWork(i).Y = PoPointR2(SortL).Y
            End If
        Next i
        ' This restores the size read on entry; this variant calls no further drawing routine
        ' after it.
        lngValue5 = RetTotal
    End Sub
End Class
