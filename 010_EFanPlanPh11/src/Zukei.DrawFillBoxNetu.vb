' Draws fan-style symbols (a rotated square with arrows, a circle, or a scaled circulator) onto a
' GDI device context using the class's shared drawing fields: lngValue1 and lngValue2 for the
' centre, lngValue5 for the size, lngValue6 for the angle in degrees, and sngValue9 and Scale_S as
' scale factors. Each routine temporarily rewrites lngValue5, and DrawFillBox30 also rewrites
' lngValue7, then restores them before calling the next drawing routine, so that routine sees the
' caller's original values. Every pen and brush is selected into the device context, the previous
' object is reselected after drawing, and only then is the created object deleted.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei

    '20面タイプ

    '線を書く座標

    '文字列

    '機器タイプ

    '品番

    'スケール


    '20面記号描画
    Private Sub DrawFillBoxNetu(ByRef hdc As Integer)

        ' Index 4 of these arrays is used by the five-point arrow outlines further down; the
        ' square shapes use only indices 0 to 3.
        Dim plpt(8) As POINTAPI
        Dim nLen(8) As Double
        Dim nArg(8) As Double

        Dim plpt2A() As POINTAPI
        Dim plptZTemp() As POINTAPI

        Dim strBuf() As String
        ReDim strBuf(-1)
        Dim sngDiameter As Single

        Dim lngWidthWork2 As Integer

        Dim nwPen30 As Integer
        Dim nwPen28 As Integer
        Dim n As Short

        Dim hBrush As Integer
        Dim oldBrush As Integer

        Dim intName As Short
        Dim rslt As Short
        Dim lngColor As Integer

        Dim intIdx As Short

        Dim hBrush02 As Integer
        Dim hBrushWork As Integer

        Dim WINNUM As Integer

        'W未設定3固定
        Dim lngWidth03 As Integer
        '機器未設定4固定
        Dim lngKiki04 As Integer

        Dim X As Integer

        ' Saved so that lngValue5 can be scaled for the geometry here and then restored just
        ' before DrawKigouBox runs.
        lngWidthWork2 = lngValue5

        ' A zero factor is written back to the shared field as 1, so this change outlives the
        ' call; without it the multiplication below would shrink the symbol to nothing.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        'ハネ間隔専用のスケールを持つことでより正確にハネが描画できる
        'ハネ径はすでにスケールが掛けられている値が入っている。
        '例：0.8マイクロンのタイプ(6050や5037などのファン径を完全に無視するタイプ)
        'の場合、SET時が以下のようになっている
        'lngValue1 = 中心点
        'lngValue2 = 中心点
        'lngValue5 = ハネ間隔(スケールを掛けていない値)
        'lngValue6 = 角度
        'sngValue9 = スケールを変更する際の(ハネ径=ハネ間隔*sngValue9)のsngValue9
        'Scale_S = その時の全体のスケール
        lngValue5 = lngValue5 * sngValue9 'ハネ径の取得

        ' Only an overall scale above 1 enlarges the symbol; a scale of 1 or less leaves the size
        ' as it is. For example, 40 × sngValue9 2 gives 80, and with Scale_S 1.5 that becomes 120.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S    'ハネ径を全体のスケールに合わせる
        End If

        ' Corners of a square of side lngValue5 are centred on the origin, with positive Y meaning
        ' up before the screen flip below.
        plpt(0).X = m2tW(lngValue5) / 2
        plpt(0).Y = m2tH(lngValue5) / 2
        plpt(1).X = m2tW(lngValue5) / 2
        plpt(1).Y = -m2tH(lngValue5) / 2
        plpt(2).X = -m2tW(lngValue5) / 2
        plpt(2).Y = -m2tH(lngValue5) / 2
        plpt(3).X = -m2tW(lngValue5) / 2
        plpt(3).Y = m2tH(lngValue5) / 2

        '4点セット
        For n = 0 To 3

            ' Each corner is turned into a distance and an angle, the lngValue6 degrees are added,
            ' and the result is placed around the screen centre. Y is subtracted because screen Y
            ' grows downward, so a positive angle turns the shape anticlockwise on screen.
            nLen(n) = Math.Sqrt((plpt(n).X ^ 2) + (plpt(n).Y ^ 2))
            nArg(n) = Atn2(CDblSafty(plpt(n).Y), CDblSafty(plpt(n).X))

            plpt(n).X = m2tX(lngValue1) + nLen(n) * Math.Cos(nArg(n) + lngValue6 * 3.141592 / 180)
            plpt(n).Y = m2tY(lngValue2) - nLen(n) * Math.Sin(nArg(n) + lngValue6 * 3.141592 / 180)
        Next

        '4点セット、完了

        '外枠START

        '黒ペン
        nwPen30 = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        ' The old pen is kept in nwPen28 so that it can be put back before nwPen30 is deleted.
        nwPen28 = SelectObject(hdc, nwPen30)

        intName = 0

        ' Choice of fill: LightGreen when lngKikiType is 2, or in plan 80 when the second comma
        ' field of strStrings is "V"; Cyan otherwise.
        If lngKikiType = 2 Then

            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))

        Else

            intName = 0

            If L_W.PlanNo = 80 Then
                '字数選択 V5 1番目

                rslt = SplitStringByDelimiter(strStrings, strBuf, ",") 'カンマで分割

                If rslt > 1 Then

                    If strBuf(1) = "V" Then
                        intName = 1
                    End If

                End If

            End If

            If intName = 0 Then
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            Else
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If

        End If

        ' The fill brush is swapped out and deleted right after the polygon is drawn, so a fresh
        ' brush must be created for each later shape.
        oldBrush = SelectObject(hdc, hBrush)
        Polygon(hdc, plpt(0), 4)
        SelectObject(hdc, oldBrush)
        DeleteObject(hBrush)

        ' Type 21 adds a Cyan diamond whose vertices are the midpoints of the square's sides,
        ' rotated the same way as the square. Type 22 does not draw a diamond, but it doubles the
        ' arrow size through sngDiameter.
        If intType = 21 Then

            plpt(0).X = m2tW(lngValue5) / 2
            plpt(0).Y = 0
            plpt(1).X = 0
            plpt(1).Y = -m2tH(lngValue5) / 2
            plpt(2).X = -m2tW(lngValue5) / 2
            plpt(2).Y = 0
            plpt(3).X = 0
            plpt(3).Y = m2tH(lngValue5) / 2

            For n = 0 To 3
                nLen(n) = Math.Sqrt((plpt(n).X ^ 2) + (plpt(n).Y ^ 2))
                nArg(n) = Atn2(CDblSafty(plpt(n).Y), CDblSafty(plpt(n).X))
                plpt(n).X = m2tX(lngValue1) + nLen(n) * Math.Cos(nArg(n) + lngValue6 * 3.141592 / 180)
                plpt(n).Y = m2tY(lngValue2) - nLen(n) * Math.Sin(nArg(n) + lngValue6 * 3.141592 / 180)
            Next

            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            oldBrush = SelectObject(hdc, hBrush)
            Polygon(hdc, plpt(0), 4)
            SelectObject(hdc, oldBrush)
            DeleteObject(hBrush)

            sngDiameter = 1

        ElseIf intType = 22 Then
            sngDiameter = 2

        Else
            sngDiameter = 1
        End If

        ' Outline of an arrow to the right of the square: a line runs from (w/2, 0) to the tip at
        ' (w, h/2), and the barbs sit 15% of the size back along X and Y. Points 1 and 4 are the
        ' same point, so the closed polygon folds back through the tip.
        plpt(0).X = m2tW(lngValue5) / 2
        plpt(0).Y = 0
        plpt(1).X = m2tW(lngValue5)
        plpt(1).Y = m2tH(lngValue5) / 2
        plpt(2).X = m2tW(lngValue5) - m2tW(CInt(lngValue5 * 0.15 * sngDiameter))
        plpt(2).Y = m2tH(lngValue5) / 2
        plpt(3).X = m2tW(lngValue5)
        plpt(3).Y = m2tH(lngValue5) / 2 - m2tH(CInt(lngValue5 * 0.15 * sngDiameter))
        plpt(4).X = m2tW(lngValue5)
        plpt(4).Y = m2tH(lngValue5) / 2

        '4点セット
        For n = 0 To 4

            ' The arrow is moved right and up by 10% of the size. With lngValue5 100 and
            ' sngDiameter 1, the barbs are 15 units long and the shift is 10 units; with type 22
            ' these become 30 and 20.
            plpt(n).X = plpt(n).X + m2tW(CInt(lngValue5 * 0.1 * sngDiameter))
            plpt(n).Y = plpt(n).Y + m2tH(CInt(lngValue5 * 0.1 * sngDiameter))

        Next

        For n = 0 To 4

            nLen(n) = Math.Sqrt((plpt(n).X ^ 2) + (plpt(n).Y ^ 2))
            nArg(n) = Atn2(CDblSafty(plpt(n).Y), CDblSafty(plpt(n).X))

            plpt(n).X = m2tX(lngValue1) + nLen(n) * Math.Cos(nArg(n) + lngValue6 * 3.141592 / 180)
            plpt(n).Y = m2tY(lngValue2) - nLen(n) * Math.Sin(nArg(n) + lngValue6 * 3.141592 / 180)
        Next

        '4点セット、完了

        hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        oldBrush = SelectObject(hdc, hBrush)

        ' The thin pen is released here because the arrow outlines are drawn with a thicker pen
        ' that depends on the device resolution.
        SelectObject(hdc, nwPen28)
        DeleteObject(nwPen30)

        ' Assigning the Double to an Integer rounds it: 96 DPI gives 1, 120 DPI gives 1 (from
        ' 1.25), and 192 DPI gives 2.
        X = GetDeviceCaps(hdc, LOGPIXELSX) / 96  '倍率

        ' The width is rounded again, this time by banker's rounding: 2.25 × 1 gives 2, and 2.25 ×
        ' 2 = 4.5 gives 4.
        WINNUM = 2.25 * (1 * X) '太さ

        nwPen30 = CreatePen(PS_SOLID, WINNUM, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        nwPen28 = SelectObject(hdc, nwPen30)
        ' The arrow is filled with the black brush selected just above.
        Polygon(hdc, plpt(0), 5)

        SelectObject(hdc, oldBrush)
        DeleteObject(hBrush)

        ' A second arrow, mirrored below the first: it runs from (w, -h/2) to its tip at (w/2, 0),
        ' the middle of the square's right edge, and it is shifted right and down by 10%.
        plpt(0).X = m2tW(lngValue5)
        plpt(0).Y = -m2tH(lngValue5) / 2
        plpt(1).X = m2tW(lngValue5) / 2
        plpt(1).Y = 0
        plpt(2).X = m2tW(lngValue5) / 2 + m2tW(CInt(lngValue5 * 0.15 * sngDiameter))
        plpt(2).Y = 0
        plpt(3).X = m2tW(lngValue5) / 2
        plpt(3).Y = 0 - m2tH(CInt(lngValue5 * 0.15 * sngDiameter))
        plpt(4).X = m2tW(lngValue5) / 2
        plpt(4).Y = 0

        For n = 0 To 4

            plpt(n).X = plpt(n).X + m2tW(CInt(lngValue5 * 0.1 * sngDiameter))
            plpt(n).Y = plpt(n).Y - m2tH(CInt(lngValue5 * 0.1 * sngDiameter))

        Next

        '4点セット
        For n = 0 To 4

            nLen(n) = Math.Sqrt((plpt(n).X ^ 2) + (plpt(n).Y ^ 2))
            nArg(n) = Atn2(CDblSafty(plpt(n).Y), CDblSafty(plpt(n).X))
            plpt(n).X = m2tX(lngValue1) + nLen(n) * Math.Cos(nArg(n) + lngValue6 * 3.141592 / 180)
            plpt(n).Y = m2tY(lngValue2) - nLen(n) * Math.Sin(nArg(n) + lngValue6 * 3.141592 / 180)
        Next

        '4点セット、完了

        hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        oldBrush = SelectObject(hdc, hBrush)
        Polygon(hdc, plpt(0), 5)
        SelectObject(hdc, oldBrush)
        DeleteObject(hBrush)

        ' The thick pen was still selected for the second arrow, so both arrows share the same
        ' outline width.
        SelectObject(hdc, nwPen28)
        DeleteObject(nwPen30)

        'ハトメ追加 2003/08/25
        ReDim plpt2A(10)
        ReDim plptZTemp(10)


        '入口
        If intFaceCnt_L > 0 Then

            '２０番目

            n = 0

            ' Fields are split again here because the earlier split only happens in plan 80. Field
            ' index 4 decides whether the connection point sits at the square's left edge
            ' (-lngValue5/2) or at its centre.
            rslt = SplitStringByDelimiter(strStrings, strBuf, ",")

            If strBuf(4) = "SymbolFanQC" Then


                plpt2A(0).X = -lngValue5 / 2
                plpt2A(0).Y = 0

                plptZTemp(0).X = plpt2A(0).X
                plptZTemp(0).Y = plpt2A(0).Y

            Else

                plpt2A(0).X = 0
                plpt2A(0).Y = 0

                plptZTemp(0).X = plpt2A(0).X
                plptZTemp(0).Y = plpt2A(0).Y

            End If

        End If

        ' plpt2A stays in model units: it is rotated about lngValue1 and lngValue2 directly,
        ' without m2tX or m2tY. Only index 0 is given coordinates, so any further indices rotate
        ' the origin and land on the centre.
        For n = 0 To intFaceCnt_L - 1

            nLen(n) = Math.Sqrt((plpt2A(n).X ^ 2) + (plpt2A(n).Y ^ 2))
            nArg(n) = Atn2(CDblSafty(plpt2A(n).Y), CDblSafty(plpt2A(n).X))
            plpt2A(n).X = lngValue1 + nLen(n) * Math.Cos(nArg(n) + lngValue6 * 3.141592 / 180)
            plpt2A(n).Y = lngValue2 - nLen(n) * Math.Sin(nArg(n) + lngValue6 * 3.141592 / 180)
        Next

        '出口側

        For n = 0 To intFaceCnt_L - 1

            ' plptZTemp holds the same point converted to screen units before rotation, so it ends
            ' in device coordinates while plpt2A stays in model coordinates.
            plptZTemp(n).X = m2tW(plptZTemp(n).X) 'ZForフラッグ用
            plptZTemp(n).Y = m2tH(plptZTemp(n).Y)

            nLen(n) = Math.Sqrt((plptZTemp(n).X ^ 2) + (plptZTemp(n).Y ^ 2))
            nArg(n) = Atn2(CDblSafty(plptZTemp(n).Y), CDblSafty(plptZTemp(n).X))
            plptZTemp(n).X = m2tX(lngValue1) + nLen(n) * Math.Cos(nArg(n) + lngValue6 * 3.141592 / 180)
            plptZTemp(n).Y = m2tY(lngValue2) - nLen(n) * Math.Sin(nArg(n) + lngValue6 * 3.141592 / 180)

        Next


        'ONOFF側
        intIdx = 0
        ' intIdx is never advanced in this loop, so every one of the 21 points whose Face is "L"
        ' receives the first computed position.
        For n = 0 To 20

            If ConPointWork(n).Face = "L" Then

                RAPointWork(n).X = plpt2A(intIdx).X
                RAPointWork(n).Y = plpt2A(intIdx).Y

                zPointWork(n).X = plptZTemp(intIdx).X
                zPointWork(n).Y = plptZTemp(intIdx).Y

            End If
        Next


        ' The unscaled size is restored before the device picture is drawn, because DrawKigouBox
        ' reads the shared lngValue5.
        lngValue5 = lngWidthWork2
        '機器絵処理コール
        DrawKigouBox(hdc)

    End Sub

    '30度対応円を書く
    Private Sub DrawFillBox30(ByVal hdc As Integer)

        Dim plpt(8) As POINTAPI
        Dim nLen(8) As Double
        Dim nArg(8) As Double
        Dim n As Short

        Dim lngWidthWork As Integer
        Dim sngWidthWork As Integer

        Dim lngWidth03 As Integer
        Dim lngKiki04 As Integer

        Dim strBuf() As String
        ReDim strBuf(-1)

        ' Both values are saved so that the circulator routine sees an enlarged size only when
        ' lngValue7 is 0, and the caller's values come back afterwards.
        lngWidthWork = lngValue5
        sngWidthWork = lngValue7

        ' With no explicit value, the size becomes 150% and lngValue7 becomes half the original
        ' size. For example, 200 becomes lngValue5 300 and lngValue7 100.
        If lngValue7 = 0 Then
            '基本150％
            lngValue5 = lngWidthWork * 1.5

            'ハネ経考慮

            lngValue7 = lngWidthWork / 2

        End If

        '機器絵処理コール
        DrawSymbolCirculator(hdc)

        ' Restoring both fields keeps repeated draws from compounding the 1.5× enlargement.
        lngValue5 = lngWidthWork
        lngValue7 = sngWidthWork


    End Sub

    'ナノ
    Private Sub DrawSymbolNano(ByVal hdc As Long)

        Dim plpt(2) As POINTAPI
        Dim nLen(2) As Double
        Dim nArg(2) As Double
        Dim n As Short

        Dim nwPen30 As Long
        Dim nwPen28 As Long

        Dim hBrush As Long
        Dim oldBrush As Long

        Dim strBuf() As String
        ReDim strBuf(-1)

        Dim sngDiameter As Single

        Dim lngWidthWork As Long

        Dim rslt As Short
        Dim lngColor As Integer

        Dim intName As Integer

        Dim intIdx As Short

        Dim hBrush02 As Integer
        Dim hBrushWork As Integer

        Dim intKyanbasu As Short

        Dim intMoon As Short
        Dim intMoon2 As Short

        ' The same size scaling as the square symbol is used, so the circle's diameter equals the
        ' scaled lngValue5.
        lngWidthWork = lngValue5

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        'ハネ間隔専用のスケールを持つことでより正確にハネが描画できる
        'ハネ径はすでにスケールが掛けられている値が入っている。
        '例：0.8マイクロンのタイプ(6050や5037などのファン径を完全に無視するタイプ)
        'の場合、SET時が以下のようになっている
        'lngValue1 = 中心点
        'lngValue2 = 中心点
        'lngValue5 = ハネ間隔(スケールを掛けていない値)
        'lngValue6 = 角度
        'sngValue9 = スケールを変更する際の(ハネ径=ハネ間隔*sngValue9)のsngValue9
        'Scale_S = その時の全体のスケール
        lngValue5 = lngValue5 * sngValue9 'ハネ径の取得

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S    'ハネ径を全体のスケールに合わせる
        End If

        nwPen30 = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        nwPen28 = SelectObject(hdc, nwPen30)

        intKyanbasu = 0
        intMoon = 0

        '四角い機器を使用した場合、キャンバスの枠を変更しないようにする
        'じゃんかん専用

        If lngKikiType = 2 Then

            ' For lngKikiType 2, the fill colour follows the part number: the light purple brush
            ' is used when the IsSonota result is 1 or the part number is "Zyunkan"; otherwise
            ' LightGreen is used.
            intMoon = basKikiFlg_N.IsSonota(GetKikiFlg_N(strHinban))

            If strHinban = "Zyunkan" Then

                intMoon = 1

            End If

            ' With no part number in plan 80, the eighth comma field (index 7) of strStrings is
            ' checked instead, but only when the second field is "V".
            If L_W.PlanNo = 80 And strHinban = "" Then
                '字数選択 V5 1番目

                rslt = SplitStringByDelimiter(strStrings, strBuf, ",") 'カンマで分割

                If rslt > 1 Then

                    If strBuf(1) = "V" Then
                        intMoon = basKikiFlg_N.IsSonota(GetKikiFlg_N(strBuf(7)))
                    End If

                End If

            End If

            If intMoon = 1 Then
                hBrush = CreateSolidBrush(RGB(204, 153, 255))
            Else
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If

        Else

            intKyanbasu = 0
            intMoon = 0

            ' intKyanbasu chooses the fill: 0 gives Cyan, 1 (plan 80 with "V") gives purple or
            ' LightGreen depending on intMoon, and 2 gives White.
            If L_W.PlanNo = 80 Then

                rslt = SplitStringByDelimiter(strStrings, strBuf, ",") 'カンマで分割

                If rslt > 1 Then

                    If strBuf(1) = "V" Then
                        intKyanbasu = 1
                        intMoon = basKikiFlg_N.IsSonota(GetKikiFlg_N(strBuf(7)))
                    End If

                End If

            End If

            ' Only type 61 looks at the device flag of the eighth field. When 7 or fewer split
            ' fields are returned, intName stays 0 and no range matches.
            Select Case intType
                Case 51
                Case 61

                    rslt = SplitStringByDelimiter(strStrings, strBuf, ",") 'カンマで分割

                    If rslt > 7 Then
                        intName = GetKikiFlg_N(strBuf(7))
                    End If

                    Select Case intName

                        Case 190000 To 190099

                        Case 190100 To 190199

                        Case 190200 To 190299

                            ' Flags from 190200 to 190399 switch to the White fill unless the "V"
                            ' case already set 1; flags from 190000 to 190199 leave the choice
                            ' unchanged.
                            If intKyanbasu = 1 Then
                                'キャンバス使用時
                            Else
                                intKyanbasu = 2
                            End If

                        Case 190300 To 190399

                            If intKyanbasu = 1 Then
                                'キャンバス使用時
                            Else
                                intKyanbasu = 2
                            End If

                    End Select

            End Select

            If intKyanbasu = 0 Then
                '機器がなかった場合
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            Else
                If intKyanbasu = 1 Then
                    '機器があり四角い機器を使用しない場合

                    If intMoon = 1 Then
                        hBrush = CreateSolidBrush(RGB(204, 153, 255))
                    Else
                        hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
                    End If

                Else
                    hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                End If

            End If

        End If

        oldBrush = SelectObject(hdc, hBrush)


        ' A circle of diameter lngValue5 around the centre. Halves are rounded with CInt before
        ' conversion, so an odd size such as 101 gives a radius of 50 (50.5 rounds to the even
        ' 50).
        Ellipse(hdc _
                , m2tX(lngValue1) - m2tW(CInt(lngValue5 / 2)) _
                , m2tY(lngValue2) - m2tH(CInt(lngValue5 / 2)) _
                , m2tX(lngValue1) + m2tW(CInt(lngValue5 / 2)) _
                , m2tY(lngValue2) + m2tH(CInt(lngValue5 / 2)))


        SelectObject(hdc, oldBrush)
        DeleteObject(hBrush)

        '-----------------------------------------------

        SelectObject(hdc, nwPen28)
        DeleteObject(nwPen30)

        '全体用
        lngValue5 = lngWidthWork
        '機器記号処理コール
        DrawKigou(hdc)


    End Sub

End Class
