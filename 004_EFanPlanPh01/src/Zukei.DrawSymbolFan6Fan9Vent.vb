' Draws three plan symbols through the GDI wrappers in basZumen: a filled half disc with a thick
' line and arrowhead, a filled rectangle that then hands off to DrawSymbolFan5 and DrawKigou, and
' a filled vent arrow with an optional red cross. Each method saves the shared size fields and
' scales them by sngValue9 and Scale_S (the vent also by lngValue8). It builds points about the
' origin, converts them with basZumen.m2tW/m2tH, rotates them and moves them to the centre at
' lngValue1/lngValue2, then restores the saved fields. Every pen and brush is selected into hdc,
' used, selected back out and deleted. A zero sngValue9 is set to 1 and left that way.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei


    ''' <summary>
    ''' Draws a half disc whose diameter is the scaled lngValue5, centred on lngValue1/lngValue2 and
    ''' turned by lngValue6 degrees. A thick black line of twice that diameter crosses it, ending in
    ''' a black triangular head. Only lngValue5 is changed during drawing, and it is put back at the
    ''' end.
    ''' </summary>
    Private Sub DrawSymbolFan6(ByRef hdc As Integer)

        Dim BrushKey As Integer
        Dim PenKey As Integer
        Dim BrushKeyB As Integer
        Dim PenKeyB As Integer
        ' Three slots are used. Index 2 stays at the origin until the line section, where it also
        ' receives the position that MoveToEx reports.
        Dim UserPoints(2) As basZumen.POINTAPI
        Dim i As Short
        Dim Abs_P(2) As Double
        Dim r_Rotate(2) As Double
        Dim wCount As Short
        Dim V() As String = {}
        Dim wLngSize As Integer
        Dim I_x As Short

        ' ｻｲｽﾞ保存
        wLngSize = lngValue5

        ' 水平、鉛直スケール変更
        If sngValue9 = 0 Then sngValue9 = 1
        ' The Integer field takes the rounded product. For example, 300 with sngValue9 1.5 gives
        ' 450, and Scale_S 2 then gives 900. A Scale_S of 1 or less leaves the size unchanged.
        lngValue5 = lngValue5 * sngValue9

        'スケール
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S         'H14.4.16
        End If

        '開口面
        If intType = 10 Then
            ' The two radial endpoints lie on the local Y axis, at plus and minus half the
            ' diameter. intType 10 swaps start and end, so the pie fills the other half of the
            ' circle.
            UserPoints(0).X = 0
            UserPoints(0).Y = 0 - basZumen.m2tW(lngValue5 / 2)
            UserPoints(1).X = 0
            UserPoints(1).Y = basZumen.m2tW(lngValue5 / 2)
        Else
            UserPoints(0).X = 0
            UserPoints(0).Y = basZumen.m2tW(lngValue5 / 2)
            UserPoints(1).X = 0
            UserPoints(1).Y = 0 - basZumen.m2tW(lngValue5 / 2)
        End If

        '絶対座標、偏角、回転後の座標
        For i = 0 To 1
            ' Each point is turned into radius and angle, then rebuilt at angle plus lngValue6
            ' converted to radians, offset from the converted centre. The sine term is subtracted
            ' from the centre Y, so the rotation runs opposite to the target Y axis.
            Abs_P(i) = Sqrt((UserPoints(i).X) ^ 2 + (UserPoints(i).Y) ^ 2)
            r_Rotate(i) = basZumen.Atn2(CDblSafty(UserPoints(i).Y), CDblSafty(UserPoints(i).X))
            UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
            UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
        Next i

        PenKey = basZumen.CreatePen((0), 1, ColorTranslator.ToOle(Color.Black))

        PenKeyB = basZumen.SelectObject(hdc, PenKey)


        '多翼ファンの中の部品では無いとき
        I_x = 0
        ' lngKikiType 2 always gives LightGreen. Otherwise LightGreen is used only when PlanNo is
        ' 80 and the second comma field of strStrings is exactly "V"; every other case gives Cyan.
        If lngKikiType = 2 Then
            BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else
            I_x = 0
            If basFanPlanning.L_W.PlanNo = 80 Then
                ' wCount must exceed 1 before V(1) is read. For example, "A,V" gives two fields
                ' and selects LightGreen, while "A" keeps I_x at 0.
                wCount = basCommon.SplitStringByDelimiter(strStrings, V, ",")
                If wCount > 1 Then
                    If V(1) = "V" Then I_x = 1
                End If
            End If

            If I_x = 0 Then
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If
        BrushKeyB = basZumen.SelectObject(hdc, BrushKey)

        '扇形描く
        basZumen.Pie(hdc, basZumen.m2tX(lngValue1) - basZumen.m2tW(lngValue5 / 2), basZumen.m2tY(lngValue2) - basZumen.m2tH(lngValue5 / 2), basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5 / 2), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue5 / 2), _
                           UserPoints(0).X, UserPoints(0).Y, UserPoints(1).X, UserPoints(1).Y)

        'マップ
        Call basZumen.SelectObject(hdc, BrushKeyB)
        ' The previous objects are reselected before each delete, because GDI does not delete a
        ' pen or brush while it is still selected into a device context.
        Call basZumen.DeleteObject(BrushKey)
        Call basZumen.SelectObject(hdc, PenKeyB)
        Call basZumen.DeleteObject(PenKey)

        '********************************************************
        ' ｹｰﾒﾝ部
        Dim wDPICX As Integer
        Dim wN As Integer

        ' The quotient is rounded into an Integer, and wN is rounded again. For example, a
        ' capability value of 192 gives 2, so 2.25 × 2 = 4.5 and wN becomes 4.
        wDPICX = basZumen.GetDeviceCaps(hdc, 88) / 96
        wN = 2.25 * (1.0 * wDPICX)

        PenKey = basZumen.CreatePen(0, wN, ColorTranslator.ToOle(Color.Black))
        PenKeyB = basZumen.SelectObject(hdc, PenKey)

        '座標転送
        UserPoints(0).X = -basZumen.m2tW(lngValue5)
        ' The line runs from minus to plus the full lngValue5 along the local X axis, so it spans
        ' twice the pie's diameter.
        UserPoints(0).Y = 0
        UserPoints(1).X = basZumen.m2tW(lngValue5)
        UserPoints(1).Y = 0

        '絶対座標、偏角、回転後の座標
        For i = 0 To 2
            ' Index 2 is still at the origin, so its radius is 0 and it lands on the centre.
            ' MoveToEx then overwrites it with the previous pen position.
            Abs_P(i) = Sqrt((UserPoints(i).X) ^ 2 + (UserPoints(i).Y) ^ 2)
            r_Rotate(i) = basZumen.Atn2(CDblSafty(UserPoints(i).Y), CDblSafty(UserPoints(i).X))
            UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
            UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
        Next i


        '線描く
        Call basZumen.MoveToEx(hdc, UserPoints(0).X, UserPoints(0).Y, UserPoints(2))
        Call basZumen.LineTo(hdc, UserPoints(1).X, UserPoints(1).Y)

        Call basZumen.SelectObject(hdc, PenKeyB)
        Call basZumen.DeleteObject(PenKey)


        'マップ
        PenKey = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        PenKeyB = basZumen.SelectObject(hdc, PenKey)
        BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        BrushKeyB = basZumen.SelectObject(hdc, BrushKey)

        ' The arrowhead tip is at +size, and its base is at 0.7 × size with a half width of 0.2 ×
        ' size. For size 100 the points are (100,0), (70,20) and (70,−20) before conversion. Both
        ' axes go through m2tW here.
        UserPoints(0).X = basZumen.m2tW(lngValue5)
        UserPoints(0).Y = 0

        UserPoints(1).X = basZumen.m2tW(lngValue5 * 0.7)
        UserPoints(1).Y = basZumen.m2tW(lngValue5 * 0.2)

        UserPoints(2).X = basZumen.m2tW(lngValue5 * 0.7)
        UserPoints(2).Y = 0 - basZumen.m2tW(lngValue5 * 0.2)

        '絶対座標、偏角、回転後の座標
        For i = 0 To 2
            Abs_P(i) = Sqrt((UserPoints(i).X) ^ 2 + (UserPoints(i).Y) ^ 2)
            r_Rotate(i) = basZumen.Atn2(CDblSafty(UserPoints(i).Y), CDblSafty(UserPoints(i).X))
            UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
            UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
        Next i

        '--発注分--20090520>>>>>>>>
        Call basZumen.Polygon(hdc, UserPoints(0), 3)
        '--発注分--20090520<<<<<<<<
        Call basZumen.SelectObject(hdc, BrushKeyB)
        Call basZumen.DeleteObject(BrushKey)
        Call basZumen.SelectObject(hdc, PenKeyB)
        Call basZumen.DeleteObject(PenKey)

        ' Only lngValue5 was modified in this method, so restoring it returns the shared fields to
        ' the caller's state. The forced sngValue9 stays 1.
        lngValue5 = wLngSize
        '********************************************************
    End Sub

    ''' <summary>
    ''' Fills a rectangle centred on lngValue1/lngValue2 and turned by the original lngValue6 angle.
    ''' lngValue5 and lngValue6 are borrowed as the rectangle's height and width. The fields are
    ''' then restored before DrawSymbolFan5 and DrawKigou run on the same hdc.
    ''' </summary>
    Private Sub DrawSymbolFan9(ByRef hdc As Integer)

        Dim BrushKey As Integer
        Dim PenKey As Integer
        Dim BrushKeyB As Integer
        Dim PenKeyB As Integer
        Dim UserPoints(6) As basZumen.POINTAPI
        Dim i As Short
        Dim Abs_P(6) As Double
        Dim r_Rotate(6) As Double
        Dim wCount As Short
        Dim V() As String = {}
        Dim wLngSize6 As Integer
        Dim wLngSize5 As Integer
        Dim wLngValue1 As Integer
        Dim wLngValue2 As Integer
        Dim I_x As Short

        ' --- 20050706

        ' ｻｲｽﾞ保存

        wLngSize5 = lngValue5
        ' All four fields are saved because the angle field is overwritten with a size just below.
        ' The later calls must start from the caller's values.
        wLngSize6 = lngValue6
        wLngValue1 = lngValue1
        wLngValue2 = lngValue2

        ' 水平、鉛直スケール変更
        If sngValue9 = 0 Then sngValue9 = 1
        ' The width takes the original size and the height becomes 1.5 times it. For example, 200
        ' gives width 200 and height 300, both then multiplied by sngValue9 and, when it exceeds
        ' 1, by Scale_S.
        lngValue6 = lngValue5
        lngValue5 = lngValue5 * 1.5

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If

        ' --- (上部メモリを変更)
        '座標転送
        UserPoints(0).X = basZumen.m2tW(lngValue6) / 2
        UserPoints(0).Y = basZumen.m2tH(lngValue5) / 2

        UserPoints(1).X = basZumen.m2tW(lngValue6) / 2
        UserPoints(1).Y = -basZumen.m2tH(lngValue5) / 2

        UserPoints(2).X = -basZumen.m2tW(lngValue6) / 2
        UserPoints(2).Y = -basZumen.m2tH(lngValue5) / 2

        UserPoints(3).X = -basZumen.m2tW(lngValue6) / 2
        UserPoints(3).Y = basZumen.m2tH(lngValue5) / 2

        '絶対座標、偏角、回転後の座標
        For i = 0 To 3
            ' The angle comes from wLngSize6, because lngValue6 now holds the rectangle width. The
            ' corners are at half the converted width and height on each side of the origin.
            Abs_P(i) = Sqrt((UserPoints(i).X) ^ 2 + (UserPoints(i).Y) ^ 2)
            r_Rotate(i) = basZumen.Atn2(CDblSafty(UserPoints(i).Y), CDblSafty(UserPoints(i).X))
            UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + (wLngSize6 * 3.141592 / 180)))
            UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + (wLngSize6 * 3.141592 / 180)))
        Next i

        PenKey = basZumen.CreatePen((0), 1, ColorTranslator.ToOle(Color.Black))

        PenKeyB = basZumen.SelectObject(hdc, PenKey)

        '多翼ファンの中の部品では無いとき
        I_x = 0
        If lngKikiType = 2 Then
            BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else
            I_x = 0
            If basFanPlanning.L_W.PlanNo = 80 Then
                wCount = basCommon.SplitStringByDelimiter(strStrings, V, ",")
                If wCount > 1 Then
                    If V(1) = "V" Then I_x = 1
                End If
            End If

            If I_x = 0 Then
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If
        BrushKeyB = basZumen.SelectObject(hdc, BrushKey)

        ' The four corners are passed in the order they were built, which goes round the
        ' rectangle.
        Call basZumen.Polygon(hdc, UserPoints(0), 4)

        Call basZumen.SelectObject(hdc, BrushKeyB)
        Call basZumen.DeleteObject(BrushKey)
        Call basZumen.SelectObject(hdc, PenKeyB)
        Call basZumen.DeleteObject(PenKey)
        ' The restore must happen before the two calls below. Otherwise they would see the
        ' enlarged height, the width in place of the angle, and the scaled values.
        lngValue5 = wLngSize5
        lngValue6 = wLngSize6
        lngValue1 = wLngValue1
        lngValue2 = wLngValue2
        '
        Call DrawSymbolFan5(hdc)
        Call DrawKigou(hdc)

    End Sub

    ''' <summary>
    ''' Fills a ten-point arrow in the colour named by strColorCodeName, turned by lngValue6 about
    ''' lngValue1/lngValue2. Unless intType is 14 or 15, it also draws a red plus-shaped cross whose
    ''' angle does not follow lngValue6 except for the four diagonal cases. lngValue5 is restored on
    ''' both paths.
    ''' </summary>
    Private Sub DrawSymbolVent(ByRef hdc As Integer)

        Dim BrushKey As Integer
        Dim PenKey As Integer
        Dim BrushKeyB As Integer
        Dim PenKeyB As Integer
        Dim UserPoints(11) As basZumen.POINTAPI
        Dim i As Short
        Dim Abs_P(11) As Double
        Dim r_Rotate(11) As Double
        Dim V As Short
        Dim wLngSize5 As Integer
        '
        ' ｻｲｽﾞ保存
        wLngSize5 = lngValue5

        ' 水平、鉛直スケール変更
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        'スケール
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S         'H14.4.16
        End If

        ' --- ﾍﾞﾝﾄﾅﾙに対応 2002/01/09
        '
        '拡大・縮小率
        If lngValue8 = 0 Then GoTo step1
        ' lngValue8 acts as a percentage, and zero skips the step so the size does not collapse.
        ' For example, 400 at 50 becomes 200.
        lngValue5 = lngValue5 * (lngValue8 / 100)
step1:
        ' ----------
        If intType = 14 Then

            ' V is the last index used, so ten points are built. This variant replaces the
            ' right-hand head with a straight end at ±size/5. Its first two points coincide.
            V = 9

            UserPoints(0).X = lngValue5
            UserPoints(0).Y = (-lngValue5) / 5

            UserPoints(1).X = lngValue5
            UserPoints(1).Y = (-lngValue5) / 5

            UserPoints(2).X = lngValue5 / 5 * 3
            UserPoints(2).Y = (-lngValue5) / 5

            UserPoints(3).X = (-lngValue5) / 5 * 3
            UserPoints(3).Y = (-lngValue5) / 5

            UserPoints(4).X = (-lngValue5) / 5 * 3
            UserPoints(4).Y = (-lngValue5) / 2

            UserPoints(5).X = -lngValue5
            UserPoints(5).Y = 0

            UserPoints(6).X = (-lngValue5) / 5 * 3
            UserPoints(6).Y = lngValue5 / 2

            UserPoints(7).X = (-lngValue5) / 5 * 3
            UserPoints(7).Y = lngValue5 / 5

            UserPoints(8).X = lngValue5 / 5 * 3
            UserPoints(8).Y = lngValue5 / 5

            UserPoints(9).X = lngValue5
            UserPoints(9).Y = lngValue5 / 5

        Else
            ' This shape has a head at each end. The tips are at ±size, the shoulders at ±0.6 ×
            ' size with a half width of size/2, and a shaft half width of size/5.
            V = 9

            UserPoints(0).X = lngValue5
            UserPoints(0).Y = 0

            UserPoints(1).X = lngValue5 / 5 * 3
            UserPoints(1).Y = (-lngValue5) / 2

            UserPoints(2).X = lngValue5 / 5 * 3
            UserPoints(2).Y = (-lngValue5) / 5

            UserPoints(3).X = (-lngValue5) / 5 * 3
            UserPoints(3).Y = (-lngValue5) / 5

            UserPoints(4).X = (-lngValue5) / 5 * 3
            UserPoints(4).Y = (-lngValue5) / 2

            UserPoints(5).X = -lngValue5
            UserPoints(5).Y = 0

            UserPoints(6).X = (-lngValue5) / 5 * 3
            UserPoints(6).Y = lngValue5 / 2

            UserPoints(7).X = (-lngValue5) / 5 * 3
            UserPoints(7).Y = lngValue5 / 5

            UserPoints(8).X = lngValue5 / 5 * 3
            UserPoints(8).Y = lngValue5 / 5

            UserPoints(9).X = lngValue5 / 5 * 3
            UserPoints(9).Y = lngValue5 / 2
        End If

        '座標変換 H13.5.29 座標値変更（正しくないため）

        For i = 0 To V
            ' Unlike the fan symbols, these points are built in model units first and converted
            ' here, X with m2tW and Y with m2tH.
            UserPoints(i).X = basZumen.m2tW(UserPoints(i).X)
            UserPoints(i).Y = basZumen.m2tH(UserPoints(i).Y)
        Next

        '絶対座標、偏角、回転後の座標
        For i = 0 To V

            ' This uses the same radius-and-angle rotation as the fan symbols, by lngValue6
            ' degrees about the converted centre.
            Abs_P(i) = Sqrt((UserPoints(i).X) ^ 2 + (UserPoints(i).Y) ^ 2)
            r_Rotate(i) = basZumen.Atn2(CDblSafty(UserPoints(i).Y), CDblSafty(UserPoints(i).X))
            UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))
            UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + (lngValue6 * 3.141592 / 180)))

        Next i

        PenKey = basZumen.CreatePen((0), 1, ColorTranslator.ToOle(Color.Black))
        PenKeyB = basZumen.SelectObject(hdc, PenKey)

        ' An empty name and any unlisted name both fall back to Blue, so the brush is always
        ' created.
        Select Case strColorCodeName
            Case "Blue", ""
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Blue))
            Case "Plum"
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Plum))
            Case "DarkOrange"
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.DarkOrange))
            Case "Pink"
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Gold"
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Gold))
            Case "YellowGreen"
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.YellowGreen))
            Case Else
                BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Blue))
        End Select

        BrushKeyB = basZumen.SelectObject(hdc, BrushKey)

        ' The count of 10 matches V + 1 points filled above.
        Call basZumen.Polygon(hdc, UserPoints(0), 10)

        Call basZumen.SelectObject(hdc, BrushKeyB)
        Call basZumen.DeleteObject(BrushKey)
        Call basZumen.SelectObject(hdc, PenKeyB)
        Call basZumen.DeleteObject(PenKey)

        '接続用ボードをあける ************************
        If intType = 14 Or intType = 15 Then
            ' Types 14 and 15 draw no cross and only restore the saved size.
            lngValue5 = wLngSize5
        Else

            ' The cross has twelve points. Its arms have a half width of size/8 and reach sqrt(2)
            ' × size / 2, about 0.707 × size, from the centre.
            UserPoints(0).X = Sqrt(2) * lngValue5 / 2
            UserPoints(0).Y = lngValue5 / 8

            UserPoints(1).X = Sqrt(2) * lngValue5 / 2
            UserPoints(1).Y = (-lngValue5) / 8

            UserPoints(2).X = lngValue5 / 8
            UserPoints(2).Y = (-lngValue5) / 8

            UserPoints(3).X = lngValue5 / 8
            UserPoints(3).Y = -Sqrt(2) * lngValue5 / 2

            UserPoints(4).X = (-lngValue5) / 8
            UserPoints(4).Y = -Sqrt(2) * lngValue5 / 2

            UserPoints(5).X = (-lngValue5) / 8
            UserPoints(5).Y = (-lngValue5) / 8

            UserPoints(6).X = -Sqrt(2) * lngValue5 / 2
            UserPoints(6).Y = (-lngValue5) / 8

            UserPoints(7).X = -Sqrt(2) * lngValue5 / 2
            UserPoints(7).Y = lngValue5 / 8

            UserPoints(8).X = (-lngValue5) / 8
            UserPoints(8).Y = lngValue5 / 8

            UserPoints(9).X = (-lngValue5) / 8
            UserPoints(9).Y = Sqrt(2) * lngValue5 / 2

            UserPoints(10).X = lngValue5 / 8
            UserPoints(10).Y = Sqrt(2) * lngValue5 / 2

            UserPoints(11).X = lngValue5 / 8
            UserPoints(11).Y = lngValue5 / 8

            '座標変換 H13.5.29 座標値変更（正しくないため）

            For i = 0 To 11
                UserPoints(i).X = basZumen.m2tW(UserPoints(i).X)
                UserPoints(i).Y = basZumen.m2tH(UserPoints(i).Y)
            Next

            '    H13.5.29
            '
            '絶対座標、偏角、回転後の座標
            For i = 0 To 11
                Abs_P(i) = Sqrt((UserPoints(i).X) ^ 2 + (UserPoints(i).Y) ^ 2)
                r_Rotate(i) = basZumen.Atn2(CDblSafty(UserPoints(i).Y), CDblSafty(UserPoints(i).X))
                ' The turn here is fixed. It is a quarter turn (π/2) for ±45 and ±135, and an
                ' eighth turn (π/4) for any other angle. Because the cross looks the same after a
                ' quarter turn, the diagonal angles give an axis-aligned cross and all others a
                ' diagonal one.
                Select Case lngValue6
                    Case 45, -45, 135, -135
                        UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + 1.570796))
                        UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + 1.570796))
                    Case Else
                        UserPoints(i).X = basZumen.m2tX(lngValue1) + (Abs_P(i) * Cos(r_Rotate(i) + 0.785398))
                        UserPoints(i).Y = basZumen.m2tY(lngValue2) - (Abs_P(i) * Sin(r_Rotate(i) + 0.785398))
                End Select
            Next i
            'H13.5.29

            PenKey = basZumen.CreatePen((0), 1, ColorTranslator.ToOle(Color.Black))
            PenKeyB = basZumen.SelectObject(hdc, PenKey)

            ' This red brush and the new pen are released in the same reselect-then-delete order
            ' as the arrow's.
            BrushKey = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Red))

            BrushKeyB = basZumen.SelectObject(hdc, BrushKey)

            Call basZumen.Polygon(hdc, UserPoints(0), 12)

            Call basZumen.SelectObject(hdc, BrushKeyB)
            Call basZumen.DeleteObject(BrushKey)
            Call basZumen.SelectObject(hdc, PenKeyB)
            Call basZumen.DeleteObject(PenKey)
            ' The restore on this path mirrors the one for types 14 and 15, so lngValue5 leaves
            ' the method unchanged.
            lngValue5 = wLngSize5
        End If
        '********************************************************

    End Sub

End Class
