' Draws rotated fan symbols onto a GDI device context using shared symbol fields:
' lngValue1/lngValue2 give the centre, lngValue5 the size, lngValue6 the rotation in degrees, and
' sngValue9 and Scale_S size factors. DrawSymbolFan2 calls DrawSymbolFan and then draws two
' touching filled circles. DrawSymbolFan3 draws a circle crossed by a thick X, with two
' arrowheads. DrawSymbolFan4 adds 90 degrees to lngValue6, calls DrawSymbolFan3, then draws the
' two circles on top. Fan2 and Fan4 also write the symbol centre into RAPointWork and zPointWork
' for connections whose Face is "L" and then call DrawKigou or DrawKigouFan4. Each method scales
' lngValue5 in place and writes the saved value back before it finishes.
Friend Partial Class Zukei

    '========================================================================================
    '機能      : ファン記号を描画する（回転指定（例：風向風速など）有の記号）
    '
    '引数      : hdc   - (In)描画先のデバイスコンテキストを指定
    '
    '          :
    '
    '返り値    :
    '
    '機能説明  :
    '
    '備考      :
    '
    '========================================================================================
    Private Sub DrawSymbolFan2(ByRef hdc As Integer) '2016/02/08 , 2016/02/16 link 追加 ADD VOL,LEAD

        '-2016/02/08 追加↓-------------------------
        Dim hOld_Pen As Integer             'Pen
        ' Despite the names, hOld_Pen and hOld_Brush receive the objects created here, and
        ' hNew_Pen and hNew_Brush receive the ones they displace from the DC; those displaced
        ' objects are selected back before the created ones are deleted.
        Dim hNew_Pen As Integer             'Pen
        Dim hOld_Brush As Integer           'ブラシ
        Dim hNew_Brush As Integer           'ブラシ
        Dim ptTmp(1) As POINTAPI            '座標
        Dim dblR(1) As Double               'ベクトルの始点から座標までの距離 
        Dim dblAx(1) As Double              'ベクトルと始点のなす角度
        Dim intSharp As Short
        Dim strStr() As String = {}         '風向記号を描得る場合の,のある文字（D80）
        Dim intPos As Short

        ' DrawSymbolFan runs first with lngValue5 still unscaled, so whatever it paints lies
        ' beneath the two circles drawn below.
        Call DrawSymbolFan(hdc)
        ' The unscaled size is kept so it can be written back once the connection points are set.
        Dim sngWork_D As Integer = lngValue5

        ' A factor of 0 is treated as 1 so the symbol does not collapse to nothing; the write goes
        ' to the shared field and stays after this method returns.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        ' Example: lngValue5 = 200, sngValue9 = 0.5 and Scale_S = 2 give 200 × 0.5 = 100, then 100
        ' × 2 = 200; a Scale_S of 1 or less leaves the size as it is.
        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S    '印刷時の拡大係数カット 2011/01/17

        'ペンを作成・選択
        hOld_Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        ' A GDI object still selected into a DC should not be deleted, so the pen returned here
        ' must be selected back before DeleteObject runs on the created pen.
        hNew_Pen = SelectObject(hdc, hOld_Pen)

        'ブラシを作成・選択
        Dim flgUchiwa As Short = 0
        ' Fill colour rule: LightGreen when lngKikiType is 2. Otherwise LightGreen only on plan 80
        ' when strStrings split on commas gives intPos above 1 and the second field is exactly
        ' "V". Cyan in every other case.
        If lngKikiType = 2 Then           '削除作業　20200710
            hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else
            flgUchiwa = 0
            If L_W.PlanNo = 80 Then
                ' strStr starts as an empty array, so the intPos > 1 test below is what guards the
                ' read of strStr(1).
                intPos = SplitStringByDelimiter(strStrings, strStr, ",")
                If intPos > 1 Then
                    If strStr(1) = "V" Then
                        flgUchiwa = 1
                    End If
                End If
            End If

            If flgUchiwa = 0 Then
                hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If

        hNew_Brush = SelectObject(hdc, hOld_Brush)

        ptTmp(0).x = 0
        ' Before rotation the two circle centres lie on the vertical axis, a quarter of the scaled
        ' size above and below the symbol centre.
        ptTmp(0).y = m2tH(lngValue5 / 2) / 2
        ptTmp(1).x = 0
        ptTmp(1).y = -m2tH(lngValue5 / 2) / 2

        'ベクトルの始点から座標までの距離を求める
        'ベクトルと始点のなす角度を求める
        'ベクトルの大きさを回転（画面座標なので逆回転）させる
        'ベクトルの始点＋回転後の大きさで座標を求める
        For intSharp = 0 To 1
            ' Example: when m2tW and m2tH scale alike, a size of 100 gives offsets of ±25. At
            ' lngValue6 = 0 one circle sits 25 above the centre and one 25 below. At lngValue6 =
            ' 90 the point (0, 25) turns from 90 to 180 degrees and lands 25 to the left.
            dblR(intSharp) = Math.Sqrt(ptTmp(intSharp).x ^ 2 + ptTmp(intSharp).y ^ 2)
            dblAx(intSharp) = Atn2(CDblSafty(ptTmp(intSharp).y), CDblSafty(ptTmp(intSharp).x))  '' 2014/10/24
            ptTmp(intSharp).x = m2tX(lngValue1) + dblR(intSharp) * Math.Cos(dblAx(intSharp) + lngValue6 * 3.141592 / 180)
            ptTmp(intSharp).y = m2tY(lngValue2) - dblR(intSharp) * Math.Sin(dblAx(intSharp) + lngValue6 * 3.141592 / 180)

            ' Each ellipse's half-width and half-height equal the centre offset, so the two
            ' circles meet exactly at the symbol centre.
            Ellipse(hdc, ptTmp(intSharp).x - m2tW(lngValue5 / 2) / 2, ptTmp(intSharp).y - m2tH(lngValue5 / 2) / 2, ptTmp(intSharp).x + m2tW(lngValue5 / 2) / 2, ptTmp(intSharp).y + m2tH(lngValue5 / 2) / 2)
        Next

        '次に使うペンとブラシを選択する
        SelectObject(hdc, hNew_Brush)

        'タイミングを合わせて作成していたブラシを破棄する
        DeleteObject(hOld_Brush)

        '次に使うペンとブラシを選択する
        SelectObject(hdc, hNew_Pen)

        'タイミングを合わせて作成していたペンを破棄する
        DeleteObject(hOld_Pen)

        ' RAPoint1 and zPoint1 hold entries 0 to 10, so the loops below rely on intFaceCnt_L being
        ' at most 11.
        Dim RAPoint1(10) As POINTAPI                '計算用頂点（接続位置用）
        Dim zPoint1(10) As POINTAPI                 '計算用頂点（座標用）
        Dim intFace1 As Short                       'ループ用

        ' ReDim discards the circle values; the arrays are reused as scratch space for the
        ' connection-point rotation.
        ReDim dblR(intFaceCnt_L), dblAx(intFaceCnt_L)

        ' Only entry 0 is set explicitly, and it is set to the origin, so the connection point is
        ' the symbol centre itself.
        If intFaceCnt_L > 0 Then
            intFace1 = 0
            RAPoint1(intFace1).X = 0
            RAPoint1(intFace1).Y = 0
            zPoint1(intFace1).X = RAPoint1(intFace1).X
            zPoint1(intFace1).Y = RAPoint1(intFace1).Y
        End If

        ' A zero offset has distance 0, so rotation leaves it at (lngValue1, lngValue2) in model
        ' units; RAPoint1 stays in model units while zPoint1 below is placed in screen units.
        For intFace1 = 0 To intFaceCnt_L - 1
            'ベクトルの始点から座標までの距離を求める
            'ベクトルと始点のなす角度を求める
            'ベクトルの大きさを回転（画面座標なので逆回転）させる
            'ベクトルの始点＋回転後の大きさで座標を求める
            dblR(intFace1) = Math.Sqrt(RAPoint1(intFace1).X ^ 2 + RAPoint1(intFace1).Y ^ 2)
            dblAx(intFace1) = Atn2(CDblSafty(RAPoint1(intFace1).Y), CDblSafty(RAPoint1(intFace1).X))  '' 2014/10/24
            RAPoint1(intFace1).X = lngValue1 + dblR(intFace1) * Math.Cos(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
            RAPoint1(intFace1).Y = lngValue2 - dblR(intFace1) * Math.Sin(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
        Next intFace1

        For intFace1 = 0 To intFaceCnt_L - 1
            ' Here the offsets are scaled with m2tW/m2tH before rotating and are then placed
            ' around the screen centre from m2tX/m2tY, matching how the circles were positioned.
            zPoint1(intFace1).X = m2tW(zPoint1(intFace1).X)
            zPoint1(intFace1).Y = m2tH(zPoint1(intFace1).Y)

            'ベクトルの始点から座標までの距離を求める
            'ベクトルと始点のなす角度を求める
            'ベクトルの大きさを回転（画面座標なので逆回転）させる
            'ベクトルの始点＋回転後の大きさで座標を求める
            dblR(intFace1) = Math.Sqrt(zPoint1(intFace1).X ^ 2 + zPoint1(intFace1).Y ^ 2)
            dblAx(intFace1) = Atn2(CDblSafty(zPoint1(intFace1).Y), CDblSafty(zPoint1(intFace1).X))  '' 2014/10/24
            zPoint1(intFace1).X = m2tX(lngValue1) + dblR(intFace1) * Math.Cos(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
            zPoint1(intFace1).Y = m2tY(lngValue2) - dblR(intFace1) * Math.Sin(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
        Next intFace1

        '配管接続情報セット
        Dim w_Fan_Cnt1 As Short = 0
        ' ConPointWork(0) to (20) are scanned. w_Fan_Cnt1 stays 0, so every connection with Face
        ' "L" receives entry 0, the centre point. Entries for other faces keep their earlier
        ' RAPointWork and zPointWork values.
        For intFace1 = 0 To 20
            If ConPointWork(intFace1).Face = "L" Then
                RAPointWork(intFace1).X = RAPoint1(w_Fan_Cnt1).X
                RAPointWork(intFace1).Y = RAPoint1(w_Fan_Cnt1).Y
                zPointWork(intFace1).X = zPoint1(w_Fan_Cnt1).X
                zPointWork(intFace1).Y = zPoint1(w_Fan_Cnt1).Y
            End If
        Next intFace1

        lngValue5 = sngWork_D               '換気風量を戻す

        ' Runs after the "L" connection points are in place and lngValue5 is back to its unscaled
        ' value.
        Call DrawKigou(hdc)                 '記号関連情報セット
    End Sub

    '========================================================================================
    '機能      : ファン記号を描画する
    '
    '引数      : hdc   - (In)描画先のデバイスコンテキストを指定
    '
    '          :
    '
    '返り値    :
    '
    '機能説明  :
    '
    '備考      :
    '
    '========================================================================================
    Private Sub DrawSymbolFan3(ByRef hdc As Integer) '2016/02/08 , 2016/02/16 link 追加 ADD VOL,LEAD

        '-2016/02/08 追加↓-------------------------
        Dim hOld_Pen As Integer             'Pen
        ' Handle naming is the same as in DrawSymbolFan2: the hOld_ variables hold the objects
        ' created here.
        Dim hNew_Pen As Integer             'Pen
        Dim hOld_Brush As Integer           'ブラシ
        Dim hNew_Brush As Integer           'ブラシ
        ' Slots 0 to 5 hold the geometry. Slot 4 also receives MoveToEx's previous position, which
        ' is harmless because it is overwritten when the arrowheads are built.
        Dim ptTmp(6) As POINTAPI            '座標
        Dim dblR(6) As Double               'ベクトルの始点から座標までの距離 
        Dim dblAx(6) As Double              'ベクトルと始点のなす角度
        Dim intSharp As Short
        Dim strStr() As String = {}         '風向記号を描得る場合の,のある文字（D80）
        Dim intPos As Short
        Dim lngWork_D As Integer

        ' Saved before scaling and restored at the end; unlike DrawSymbolFan2, this method neither
        ' calls DrawSymbolFan nor sets connection points.
        lngWork_D = lngValue5               '20151124

        Dim intX_A As Integer               'ファンの軸番号     2014/10/22
        Dim intX_B As Integer               'ファンの軸番号     2014/10/22

        ' Same scaling as DrawSymbolFan2, including the lasting change of a zero sngValue9 to 1.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S    '印刷時の拡大係数カット 2011/01/17

        'ペンを作成・選択
        hOld_Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        hNew_Pen = SelectObject(hdc, hOld_Pen)

        'ブラシを作成・選択
        Dim flgUchiwa As Short = 0
        ' Same fill colour rule as DrawSymbolFan2.
        If lngKikiType = 2 Then           '削除作業　20200710
            hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else
            flgUchiwa = 0
            If L_W.PlanNo = 80 Then
                intPos = SplitStringByDelimiter(strStrings, strStr, ",")
                If intPos > 1 Then
                    If strStr(1) = "V" Then
                        flgUchiwa = 1
                    End If
                End If
            End If

            If flgUchiwa = 0 Then
                hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If

        End If

        hNew_Brush = SelectObject(hdc, hOld_Brush)

        ' The circle drawn below is centred on the symbol and its diameter is the full scaled
        ' size, with half-extents m2tW and m2tH of lngValue5 / 2.
        Dim lngCircleR As Integer           'ファン円半径のPixel  2014/10/30

        '円を描画する
        Ellipse(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2), m2tY(lngValue2) - m2tH(lngValue5 / 2), m2tX(lngValue1) + m2tW(lngValue5 / 2), m2tY(lngValue2) + m2tH(lngValue5 / 2))

        '次に使うペンとブラシを選択する
        SelectObject(hdc, hNew_Brush)

        'タイミングを合わせて作成していたブラシを破棄する
        DeleteObject(hOld_Brush)

        '次に使うペンとブラシを選択する
        SelectObject(hdc, hNew_Pen)

        'タイミングを合わせて作成していたペンを破棄する
        DeleteObject(hOld_Pen)

        ' PixelPerInch actually holds the device's horizontal DPI divided by 96, stored as an
        ' Integer, so the X stroke widens with device resolution.
        Dim PixelPerInch As Integer         'インチピクセル数
        Dim LineWidth As Integer            'インからピクセル数

        'インチのピクセルを求める
        PixelPerInch = GetDeviceCaps(hdc, LOGPIXELSX) / 96  '2014/10/30

        ' Example: 96 dpi gives 1 and CInt(2.25) = 2 pixels. A 600 dpi device gives 6.25, stored
        ' as 6, and CInt(13.5) = 14, because CInt rounds halves to even.
        LineWidth = CInt(PixelPerInch * 2.25)   ''2014/10/30

        'ペンを作成・選択
        hOld_Pen = CreatePen(PS_SOLID, LineWidth, ColorTranslator.ToOle(Color.Black))  ''2014/10/30
        ' This thicker pen is used only for the two X lines and is deselected and deleted right
        ' after them.
        hNew_Pen = SelectObject(hdc, hOld_Pen)

        ' Each arm end is the full scaled size from the centre, twice the circle's radius, so the
        ' X reaches past the circle. The y offsets also use m2tW, so all four arms have equal
        ' screen length.
        ptTmp(0).x = -m2tW(lngValue5)
        ptTmp(0).y = 0
        ptTmp(1).x = m2tW(lngValue5)
        ptTmp(1).y = 0

        ptTmp(2).x = 0
        ptTmp(2).y = -m2tW(lngValue5)
        ptTmp(3).x = 0
        ptTmp(3).y = m2tW(lngValue5)

        'ベクトルの始点から座標までの距離を求める
        'ベクトルと始点のなす角度を求める
        'ベクトルの大きさを回転（画面座標なので逆回転）させる
        'ベクトルの始点＋回転後の大きさで座標を求める
        For intSharp = 0 To 3
            ' The extra 45 degrees turns the axis-aligned cross into an X; at lngValue6 = 0 the
            ' arm ends sit at 45, 135, 225 and 315 degrees.
            dblR(intSharp) = Math.Sqrt(ptTmp(intSharp).x ^ 2 + ptTmp(intSharp).y ^ 2)
            dblAx(intSharp) = Atn2(CDblSafty(ptTmp(intSharp).y), CDblSafty(ptTmp(intSharp).x))  '' 2014/10/24
            ptTmp(intSharp).x = m2tX(lngValue1) + dblR(intSharp) * Math.Cos(dblAx(intSharp) + (lngValue6 + 45.0) * 3.141592 / 180)
            ptTmp(intSharp).y = m2tY(lngValue2) - dblR(intSharp) * Math.Sin(dblAx(intSharp) + (lngValue6 + 45.0) * 3.141592 / 180)
        Next

        'ラインを作成
        MoveToEx(hdc, ptTmp(0).x, ptTmp(0).y, ptTmp(4))
        LineTo(hdc, ptTmp(1).x, ptTmp(1).y)
        MoveToEx(hdc, ptTmp(2).x, ptTmp(2).y, ptTmp(4))
        LineTo(hdc, ptTmp(3).x, ptTmp(3).y)

        '次に使うペンを選択する
        SelectObject(hdc, hNew_Pen)
        'タイミングを合わせて作成していたペンを破棄する
        DeleteObject(hOld_Pen)

        'ペンを作成・選択
        hOld_Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        ' A new 1-pixel pen and a black brush outline and fill the arrowheads.
        hNew_Pen = SelectObject(hdc, hOld_Pen)

        'ブラシを作成・選択
        hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        hNew_Brush = SelectObject(hdc, hOld_Brush)

        ' Each triangle has its tip at the arm length and its base 0.7 of the way out, spreading
        ' 0.2 of the size to either side. The first triangle lies on the x axis and the second on
        ' the y axis.
        ptTmp(0).x = m2tW(lngValue5)
        ptTmp(0).y = 0
        ptTmp(1).x = m2tW(lngValue5 * 0.7)
        ptTmp(1).y = m2tW(lngValue5 * 0.2)
        ptTmp(2).x = m2tW(lngValue5 * 0.7)
        ptTmp(2).y = -m2tW(lngValue5 * 0.2)

        ptTmp(3).x = 0
        ptTmp(3).y = m2tW(lngValue5)
        ptTmp(4).x = m2tW(lngValue5 * 0.2)
        ptTmp(4).y = m2tW(lngValue5 * 0.7)
        ptTmp(5).x = -m2tW(lngValue5 * 0.2)
        ptTmp(5).y = m2tW(lngValue5 * 0.7)

        'ベクトルの始点から座標までの距離を求める
        'ベクトルと始点のなす角度を求める
        'ベクトルの大きさを回転（画面座標なので逆回転）させる
        'ベクトルの始点＋回転後の大きさで座標を求める
        For intSharp = 0 To 5
            ' Subtracting 45 degrees moves the tips from 0 and 90 degrees to 315 and 45, which are
            ' the ends of two X arms, so the arrowheads point outward along those arms.
            dblR(intSharp) = Math.Sqrt(ptTmp(intSharp).x ^ 2 + ptTmp(intSharp).y ^ 2)
            dblAx(intSharp) = Atn2(CDblSafty(ptTmp(intSharp).y), CDblSafty(ptTmp(intSharp).x))  '' 2014/10/24
            ptTmp(intSharp).x = m2tX(lngValue1) + dblR(intSharp) * Math.Cos(dblAx(intSharp) + (lngValue6 - 45.0) * 3.141592 / 180)
            ptTmp(intSharp).y = m2tY(lngValue2) - dblR(intSharp) * Math.Sin(dblAx(intSharp) + (lngValue6 - 45.0) * 3.141592 / 180)
        Next

        '三角形を作成
        Polygon(hdc, ptTmp(0), 3)
        ' The two calls draw triangles from ptTmp(0) to ptTmp(2) and from ptTmp(3) to ptTmp(5),
        ' three points each, starting at the element passed.
        Polygon(hdc, ptTmp(3), 3)

        '次に使うブラシを選択する
        SelectObject(hdc, hNew_Brush)

        'タイミングを合わせて作成していたブラシを破棄する
        DeleteObject(hOld_Brush)

        '次に使うペンを選択する
        SelectObject(hdc, hNew_Pen)

        'タイミングを合わせて作成していたペンを破棄する
        DeleteObject(hOld_Pen)

        '------------------------------------------------------------
        '初期化
        lngValue5 = lngWork_D

    End Sub

    '========================================================================================
    '機能      : ファン記号を描画する
    '
    '引数      : hdc   - (In)描画先のデバイスコンテキストを指定
    '
    '          :
    '
    '返り値    :
    '
    '機能説明  :
    '
    '備考      :
    '
    '========================================================================================
    Private Sub DrawSymbolFan4(ByRef hdc As Integer) '2016/02/08 , 2016/02/16 link 追加 ADD VOL,LEAD
        '-2016/02/08 追加↓-------------------------
        Dim hOld_Pen As Integer             'Pen
        ' As in the other two methods, the hOld_ handles hold the objects created here.
        Dim hNew_Pen As Integer             'Pen
        Dim hOld_Brush As Integer           'ブラシ
        Dim hNew_Brush As Integer           'ブラシ
        Dim ptTmp(1) As POINTAPI            '座標
        Dim dblR(1) As Double               'ベクトルの始点から座標までの距離 
        Dim dblAx(1) As Double              'ベクトルと始点のなす角度
        Dim intSharp As Short
        Dim strStr() As String = {}         '風向記号を描得る場合の,のある文字（D80）
        Dim intPos As Short

        Dim lngWork_D As Integer            '20151124

        'これは描画している図形を回転させる為のもの（図形に+90°されてるから元に戻してる）
        '*********************************************************
        '描画している図形を回転させる    '2014/11/03
        Dim lngWork As Integer = lngValue6
        ' Example: with lngValue6 = 30, DrawSymbolFan3 turns its X by 165 degrees and its
        ' arrowheads by 75, and the circles below are turned by 120. The raised angle remains in
        ' place through DrawKigouFan4.
        lngValue6 += 90         '20151124
        ' DrawSymbolFan3 restores lngValue5 itself, so the scaling below starts again from the
        ' unscaled size.
        Call DrawSymbolFan3(hdc)
        '*********************************************************
        lngWork_D = lngValue5               '20151124

        Dim intX_A As Integer               'ファンの軸番号     2014/10/22
        Dim intX_B As Integer               'ファンの軸番号     2014/10/22

        ' Same scaling as DrawSymbolFan2.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S    '印刷時の拡大係数カット 2011/01/17

        'ペンを作成・選択
        hOld_Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        hNew_Pen = SelectObject(hdc, hOld_Pen)

        'ブラシを作成・選択
        Dim flgUchiwa As Short = 0
        ' Same fill colour rule as DrawSymbolFan2.
        If lngKikiType = 2 Then           '削除作業　20200710
            hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else
            flgUchiwa = 0
            If L_W.PlanNo = 80 Then
                intPos = SplitStringByDelimiter(strStrings, strStr, ",")
                If intPos > 1 Then
                    If strStr(1) = "V" Then
                        flgUchiwa = 1
                    End If
                End If
            End If

            If flgUchiwa = 0 Then
                hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                hOld_Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If

        hNew_Brush = SelectObject(hdc, hOld_Brush)

        ' Here the circle centres start on the x axis. With the 90-degree increase they end up on
        ' the same line as DrawSymbolFan2's pair for the same original angle; at angle 0, for
        ' example, they sit above and below the centre.
        ptTmp(0).x = m2tH(lngValue5 / 2) / 2
        ptTmp(0).y = 0
        ptTmp(1).x = -m2tH(lngValue5 / 2) / 2
        ptTmp(1).y = 0

        'ベクトルの始点から座標までの距離を求める
        'ベクトルと始点のなす角度を求める
        'ベクトルの大きさを回転（画面座標なので逆回転）させる
        'ベクトルの始点＋回転後の大きさで座標を求める
        For intSharp = 0 To 1
            dblR(intSharp) = Math.Sqrt(ptTmp(intSharp).x ^ 2 + ptTmp(intSharp).y ^ 2)
            dblAx(intSharp) = Atn2(CDblSafty(ptTmp(intSharp).y), CDblSafty(ptTmp(intSharp).x))  '' 2014/10/24
            ptTmp(intSharp).x = m2tX(lngValue1) + dblR(intSharp) * Math.Cos(dblAx(intSharp) + lngValue6 * 3.141592 / 180)
            ptTmp(intSharp).y = m2tY(lngValue2) - dblR(intSharp) * Math.Sin(dblAx(intSharp) + lngValue6 * 3.141592 / 180)

            ' Same touching-circle geometry as DrawSymbolFan2, drawn over the X and arrowheads
            ' that DrawSymbolFan3 has already painted.
            Ellipse(hdc, ptTmp(intSharp).x - m2tW(lngValue5 / 2) / 2, ptTmp(intSharp).y - m2tH(lngValue5 / 2) / 2, ptTmp(intSharp).x + m2tW(lngValue5 / 2) / 2, ptTmp(intSharp).y + m2tH(lngValue5 / 2) / 2)
        Next

        '次に使うペンとブラシを選択する
        SelectObject(hdc, hNew_Brush)

        'タイミングを合わせて作成していたブラシを破棄する
        DeleteObject(hOld_Brush)

        '次に使うペンとブラシを選択する
        SelectObject(hdc, hNew_Pen)

        'タイミングを合わせて作成していたペンを破棄する
        DeleteObject(hOld_Pen)

        ' Connection points are built as in DrawSymbolFan2; entry 0 sits at the origin, so
        ' rotating it by the raised angle leaves it at the centre.
        Dim RAPoint1(10) As POINTAPI                '計算用頂点（接続位置用）
        Dim zPoint1(10) As POINTAPI                 '計算用頂点（座標用）
        Dim intFace1 As Short                   'ループ用

        If intFaceCnt_L > 0 Then
            intFace1 = 0
            RAPoint1(intFace1).X = 0
            RAPoint1(intFace1).Y = 0

            zPoint1(intFace1).X = RAPoint1(intFace1).X
            zPoint1(intFace1).Y = RAPoint1(intFace1).Y
        End If

        ReDim dblR(intFaceCnt_L), dblAx(intFaceCnt_L)

        For intFace1 = 0 To intFaceCnt_L - 1

            'ベクトルの始点から座標までの距離を求める
            'ベクトルと始点のなす角度を求める
            'ベクトルの大きさを回転（画面座標なので逆回転）させる
            'ベクトルの始点＋回転後の大きさで座標を求める
            dblR(intFace1) = Math.Sqrt(RAPoint1(intFace1).X ^ 2 + RAPoint1(intFace1).Y ^ 2)
            dblAx(intFace1) = Atn2(CDblSafty(RAPoint1(intFace1).Y), CDblSafty(RAPoint1(intFace1).X))  '' 2014/10/24
            RAPoint1(intFace1).X = lngValue1 + dblR(intFace1) * Math.Cos(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
            RAPoint1(intFace1).Y = lngValue2 - dblR(intFace1) * Math.Sin(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
        Next intFace1

        For intFace1 = 0 To intFaceCnt_L - 1
            zPoint1(intFace1).X = m2tW(zPoint1(intFace1).X)
            zPoint1(intFace1).Y = m2tH(zPoint1(intFace1).Y)

            'ベクトルの始点から座標までの距離を求める
            'ベクトルと始点のなす角度を求める
            'ベクトルの大きさを回転（画面座標なので逆回転）させる
            'ベクトルの始点＋回転後の大きさで座標を求める
            dblR(intFace1) = Math.Sqrt(zPoint1(intFace1).X ^ 2 + zPoint1(intFace1).Y ^ 2)
            dblAx(intFace1) = Atn2(CDblSafty(zPoint1(intFace1).Y), CDblSafty(zPoint1(intFace1).X))  '' 2014/10/24
            zPoint1(intFace1).X = m2tX(lngValue1) + dblR(intFace1) * Math.Cos(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
            zPoint1(intFace1).Y = m2tY(lngValue2) - dblR(intFace1) * Math.Sin(dblAx(intFace1) + lngValue6 * 3.141592 / 180)
        Next intFace1

        '配管接続情報セット
        Dim w_Fan_Cnt1 As Short = 0
        ' Every connection with Face "L" among ConPointWork(0) to (20) receives entry 0, the
        ' centre, because w_Fan_Cnt1 is never advanced.
        For intFace1 = 0 To 20
            If ConPointWork(intFace1).Face = "L" Then
                RAPointWork(intFace1).X = RAPoint1(w_Fan_Cnt1).X
                RAPointWork(intFace1).Y = RAPoint1(w_Fan_Cnt1).Y
                zPointWork(intFace1).X = zPoint1(w_Fan_Cnt1).X
                zPointWork(intFace1).Y = zPoint1(w_Fan_Cnt1).Y
            End If
        Next intFace1

        ' lngValue5 is restored before DrawKigouFan4 but lngValue6 is not, so DrawKigouFan4 sees
        ' the angle plus 90.
        lngValue5 = lngWork_D               '換気風量を戻す

        '記号関連情報セット
        Call DrawKigouFan4(hdc)  '2014/10/28

        '===============
        lngValue6 = lngWork             '描画している図形を回転させる為のもの（図形に+90°されてるから元に戻してる） '2014/11/03

    End Sub

End Class
