' Draws a fan symbol onto a GDI device context. The symbol has a filled body (a circle in
' DrawSymbolFan, a rectangle in DrawSymbolFan91), a thick axis line and a solid black arrowhead,
' all rotated about the point (lngValue1, lngValue2) by lngValue6 degrees. Both routines read and
' temporarily overwrite shared class fields: they scale the size field lngValue5 by sngValue9 and,
' when above 1, by Scale_S, then restore it before handing over to DrawKigou. DrawSymbolFan can
' delegate to DrawSymbolFan91 or DrawSymbolAir2 depending on field 10 of the comma-separated
' strStrings. When intType is 5, both routines also write the symbol centre into RAPointWork and
' zPointWork for each ConPointWork entry whose Face is "L".
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class Zukei

    '****************************************************************
    '*　機能　：　ファン（直径指定）の描画
    '*
    '*　戻り値：　
    '*
    '*　引数　：  hdc   : デバイスコンテキストのハンドル
    '*
    '*　備考　：
    '****************************************************************

    'ファン復活 ADD START 2010/04/08
    'ファン復活 ADD E N D 2010/04/08

    '図面寸法出力対応 ADD START 2012/04/17

    ' 展開計算用変数
    '図面寸法出力対応 ADD E N D 2012/04/17

    Private Sub DrawSymbolFan(ByRef hdc As Integer)

        Dim i As Short
        Dim intCnt As Short

        ' Theta(i) receives each point's distance from the origin and Mr(i) its angle from Atn2,
        ' so the loops below can rotate a point by adding lngValue6 in radians.
        Dim Theta(2) As Double
        Dim Mr(2) As Double
        Dim rPitch As Integer

        ' The axis line uses slots 0 and 1 and leaves slot 2 at the origin; the arrowhead uses all
        ' three.
        Dim pnt(2) As POINTAPI

        Dim hPen As Integer
        Dim hPenOld As Integer

        Dim hBrush As Integer
        Dim hBrushOld As Integer

        Dim Width As Integer
        Dim intFlag As Short

        '図面寸法出力対応 ADD START 2012/04/18
        '#### 切るときはここから ####
        Dim LngSaveValue5 As Integer
        '#### 切るときはここまで ####
        '図面寸法出力対応 ADD E N D 2012/04/18

        ' 図形対応 ADD 2007/12/04 START
        Dim st3(-1) As String
        ' Only intType 5 reads a shape code. The split fills st3 and returns the field count, and
        ' the count check keeps st3(10) in range.
        If intType = 5 Then
            intCnt = SplitStringByDelimiter(strStrings, st3, ",")
            If intCnt > 10 Then
                ' Codes 1 and 3 hand the whole job to another routine and return before lngValue5
                ' is touched, so those routines apply their own scaling. Code 0 and any other
                ' value fall through to the round symbol drawn below.
                Select Case st3(10)
                    Case 0  ' 不定形
                    Case 1
                        Call DrawSymbolAir2(hdc, "Fan")
                        Exit Sub
                    Case 3
                        Call DrawSymbolFan91(hdc)
                        Exit Sub
                End Select
            End If
        End If
        ' 図形対応 ADD 2007/12/04 E N D

        '図面寸法出力対応 ADD START 2012/04/18
        LngSaveValue5 = lngValue5
        ' A zero sngValue9 is treated as 1 so that it does not zero the size, and the shared field
        ' keeps that 1 afterwards.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        ' Scales the shared size in place, after its original was saved for restoring before
        ' DrawKigou. Example: lngValue5 1000 with sngValue9 1.5 gives 1500, and a Scale_S of 2
        ' below makes it 3000.
        lngValue5 = lngValue5 * sngValue9
        '図面寸法出力対応 ADD E N D 2012/04/18

        '図面寸法出力対応 ADD START 2012/04/17
        If Scale_S > 1 Then
            ' Scale_S only enlarges; a value of 1 or less leaves the size as it is.
            lngValue5 = lngValue5 * Scale_S
        End If
        '図面寸法出力対応 ADD E N D 2012/04/17

        'ファン復活 ADD START 2010/04/08
        hPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        ' SelectObject returns the pen that was selected before, kept so it can be put back before
        ' the new pen is deleted.
        hPenOld = SelectObject(hdc, hPen)
        intFlag = 0
        ' Fill colour: lngKikiType 2 gives light green. Otherwise intType 5 defaults to white and
        ' other types to cyan, and on plan 80 a "V" in the second field of strStrings switches
        ' either default to light green.
        If lngKikiType = 2 Then
            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
        ElseIf intType = 5 Then
            ' 図形対応 MOD START 2007/12/04
            intFlag = 0
            If L_W.PlanNo = 80 Then
                intCnt = SplitStringByDelimiter(strStrings, st3, ",")

                ' The count check keeps st3(1) in range.
                If intCnt > 1 Then
                    If st3(1) = "V" Then
                        intFlag = 1
                    End If
                End If
            End If
            If intFlag = 0 Then
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            Else
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If
            ' 図形対応 MOD E N D 2007/12/04
        Else
            ' 図形対応 MOD START 2007/12/04
            intFlag = 0
            ' Same test as the intType 5 branch; only the default colour differs.
            If L_W.PlanNo = 80 Then
                intCnt = SplitStringByDelimiter(strStrings, st3, ",")

                If intCnt > 1 Then
                    If st3(1) = "V" Then
                        intFlag = 1
                    End If
                End If
            End If
            If intFlag = 0 Then
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            Else
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If
            ' 図形対応 MOD E N D 2007/12/04
        End If
        hBrushOld = SelectObject(hdc, hBrush)
        ' Ellipse takes a bounding box, so half of lngValue5 on each side of the converted centre
        ' makes lngValue5 the diameter, with width and height converted separately by m2tW and
        ' m2tH. Example: if both map 1000 to 100 device units and the centre is (500,400), the box
        ' is (450,350)-(550,450).
        Call Ellipse(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2), m2tY(lngValue2) - m2tH(lngValue5 / 2), m2tX(lngValue1) + m2tW(lngValue5 / 2), m2tY(lngValue2) + m2tH(lngValue5 / 2))

        ' The original brush and pen are selected back before their replacements are deleted,
        ' since a GDI object should not be deleted while still selected into the DC.
        Call SelectObject(hdc, hBrushOld)
        Call DeleteObject(hBrush)

        Call SelectObject(hdc, hPenOld)
        Call DeleteObject(hPen)
        'ファン復活 ADD E N D 2010/04/08

        '====================================================================================================================


        rPitch = GetDeviceCaps(hdc, LOGPIXELSX) / 96
        ' rPitch is the device's horizontal DPI divided by 96, stored as an integer, so the axis
        ' keeps a similar thickness on high-resolution devices. At 96 DPI, Width 2.25 is stored as
        ' 2; at 600 DPI, rPitch is 6 and 13.5 is stored as 14.
        Width = 2.25 * 1 * rPitch
        hPen = CreatePen(PS_SOLID, Width, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        ' The axis runs from minus to plus the full lngValue5, twice the circle's diameter, so it
        ' reaches half a diameter past the circle on each side.
        pnt(0).X = -m2tW(lngValue5)
        pnt(0).Y = 0

        pnt(1).X = m2tW(lngValue5)
        pnt(1).Y = 0

        ' Each offset becomes radius and angle, the angle grows by lngValue6 degrees, and the
        ' result is added to the device centre. Y is subtracted because device Y grows downward,
        ' so positive angles turn counter-clockwise on screen; for example, lngValue6 90 moves
        ' (r,0) to (cx, cy - r), straight up.
        For i = 0 To 2
            Theta(i) = Sqrt(pnt(i).X ^ 2 + pnt(i).Y ^ 2)

            Mr(i) = Atn2(CDblSafty(pnt(i).Y), CDblSafty(pnt(i).X))
            pnt(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
            pnt(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)

        Next i

        ' pnt(2) ends at the centre and only serves as the buffer in which MoveToEx returns the
        ' previous current position.
        Call MoveToEx(hdc, pnt(0).X, pnt(0).Y, pnt(2))
        Call LineTo(hdc, pnt(1).X, pnt(1).Y)

        Call SelectObject(hdc, hPenOld)
        Call DeleteObject(hPen)

        '====================================================================================================================

        hPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hBrushOld = SelectObject(hdc, hBrush)

        ' The arrowhead tip sits at the end of the axis, with its base 0.3 of the size back and
        ' 0.2 to either side. The Y offsets also use m2tW, so the triangle's proportions follow
        ' the horizontal conversion only.
        pnt(0).X = m2tW(lngValue5)
        pnt(0).Y = 0

        pnt(1).X = m2tW(lngValue5 * 0.7)
        pnt(1).Y = m2tW(lngValue5 * 0.2)

        pnt(2).X = m2tW(lngValue5 * 0.7)
        pnt(2).Y = -m2tW(lngValue5 * 0.2)

        For i = 0 To 2
            Theta(i) = Sqrt(pnt(i).X ^ 2 + pnt(i).Y ^ 2)
            Mr(i) = Atn2(CDblSafty(pnt(i).Y), CDblSafty(pnt(i).X))
            pnt(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
            pnt(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)

        Next i

        ' The black brush selected above fills the triangle solid.
        Call Polygon(hdc, pnt(0), 3)

        Call SelectObject(hdc, hBrushOld)
        Call DeleteObject(hBrush)

        Call SelectObject(hdc, hPenOld)
        Call DeleteObject(hPen)
        '---ADD 2003/08/11-------------------------------------------------------------
        '図面寸法出力対応 ADD START 2012/04/17
        If intType = 5 Then
            ' ローカル変数の定義
            Dim ptZab(10) As POINTAPI
            Dim ptgaa(10) As POINTAPI
            Dim intA As Short   ' 展開面格納用
            ' Only slot 0 is set explicitly, and the other slots also start at zero, so every
            ' point begins at the origin.
            If intFaceCnt_L > 0 Then
                i = 0
                ptZab(0).X = 0   ' X座標
                ptZab(0).Y = 0   ' Y座標
                ptgaa(0).X = ptZab(0).X
                ptgaa(0).Y = ptZab(0).Y
            End If
            ' ptZab is rotated around (lngValue1, lngValue2) without m2t conversion, so it stays
            ' in model units, and an origin point lands on the symbol centre.
            For i = 0 To intFaceCnt_L - 1
                Theta(i) = Sqrt(ptZab(i).X ^ 2 + ptZab(i).Y ^ 2)
                Mr(i) = Atn2(CDblSafty(ptZab(i).Y), CDblSafty(ptZab(i).X))
                ptZab(i).X = lngValue1 + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
                ptZab(i).Y = lngValue2 - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)
            Next
            ' ptgaa goes through m2tW and m2tH and then the same rotation around the converted
            ' centre, which gives the centre in device units.
            For i = 0 To intFaceCnt_L - 1
                ptgaa(i).X = m2tW(ptgaa(i).X)
                ptgaa(i).Y = m2tH(ptgaa(i).Y)
                Theta(i) = Sqrt(ptgaa(i).X ^ 2 + ptgaa(i).Y ^ 2)
                Mr(i) = Atn2(CDblSafty(ptgaa(i).Y), CDblSafty(ptgaa(i).X))
                ptgaa(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
                ptgaa(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)
            Next
            ' 図形 ADD 2012/05/08
            intA = 0

            ' 2012/05/08
            ' 図形 FOR NEXTループ内の条件に"面"文字列が入っていない・・・。
            For i = 0 To 20
                ' 図形 ADD 2012/05/08
                If ConPointWork(i).Face = "L" Then
                    ' With intA left at 0, each entry from 0 to 20 whose Face is "L" receives
                    ' point 0: model coordinates go into RAPointWork and device coordinates into
                    ' zPointWork.
                    RAPointWork(i).X = ptZab(intA).X
                    RAPointWork(i).Y = ptZab(intA).Y
                    zPointWork(i).X = ptgaa(intA).X
                    zPointWork(i).Y = ptgaa(intA).Y
                End If        ' 図形 ADD 2012/05/08
            Next
        End If
        '-----------------------------------------------------------------------------------------
        'ファン復活 ADD START 2010/04/08
        lngValue5 = LngSaveValue5   ' 図面寸法出力対応 ADD 2012/06/14
        ' lngValue5 is restored first, because the scaling above works in place and would
        ' otherwise reach DrawKigou scaled and compound on the next draw.
        Call DrawKigou(hdc)
        'ファン復活 ADD E N D 2010/04/08

    End Sub
    '****************************************************************
    '*　機能　：　90度方向三角形付ファン（直径指定）の描画  'ファン復活 ADD 2010/05/08
    '*
    '*　戻り値：　
    '*
    '*　引数　：  hdc   : デバイスコンテキストのハンドル
    '*
    '*　備考　：
    '****************************************************************

    Private Sub DrawSymbolFan91(ByRef hdc As Integer)

        Dim i As Short
        Dim intCnt As Short

        ' Four slots hold the rectangle's corners; the axis line and the arrowhead reuse the first
        ' three.
        Dim Theta(3) As Double
        Dim Mr(3) As Double
        Dim rPitch As Integer

        Dim pnt(3) As POINTAPI

        Dim hPen As Integer
        Dim hPenOld As Integer

        Dim hBrush As Integer
        Dim hBrushOld As Integer

        Dim Width As Integer
        Dim intFlag As Short


        'ファン復活 ADD START 2010/05/08
        Dim w_sym As Integer
        Dim h_sym As Integer
        'ファン復活 ADD E N D 2010/05/08
        '図面寸法出力対応 ADD START 2012/04/18
        Dim LngSaveValue5 As Integer
        '図面寸法出力対応 ADD E N D 2012/04/18

        ' ファン復活 ADD START 2010/06/07
        ' ファンサイズ小さくならない現象対応 
        Dim st3(-1) As String
        ' ファン復活 ADD E N D 2010/06/07
        '図面寸法出力対応 ADD START 2012/04/18
        LngSaveValue5 = lngValue5
        '図面寸法出力対応 ADD E N D 2012/04/18
        If sngValue9 = 0 Then
            ' Same zero guard as in DrawSymbolFan; the field keeps the 1.
            sngValue9 = 1
        End If
        'ファン復活 ADD START 2010/05/08
        lngValue5 = lngValue5 * sngValue9
        'ファン復活 ADD E N D 2010/05/08

        ' ファン復活 ADD START 2010/06/03
        ' 側壁にも印字されるよう対応
        h_sym = lngValue5
        ' The body is 0.6 of the size wide and the full size tall. This is taken after sngValue9
        ' but before Scale_S, which then scales all three values. Example: lngValue5 1000 with
        ' sngValue9 1 gives 600 by 1000, and Scale_S 2 gives 1200 by 2000 with lngValue5 at 2000.
        w_sym = lngValue5 * 0.6
        ' ファン復活 ADD E N D 2010/06/03

        '図面寸法出力対応 ADD START 2012/04/17
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            w_sym = w_sym * Scale_S
            h_sym = h_sym * Scale_S
        End If
        '図面寸法出力対応 ADD E N D 2012/04/17

        'ファン復活 ADD START 2010/06/03
        pnt(0).X = m2tW(w_sym) / 2
        ' Corners are half-width and half-height offsets around the origin, converted to device
        ' units before halving. Unrotated, the long side runs along Y, across the axis drawn
        ' later.
        pnt(0).Y = m2tH(h_sym) / 2

        pnt(1).X = m2tW(w_sym) / 2
        pnt(1).Y = -m2tH(h_sym) / 2

        pnt(2).X = -m2tW(w_sym) / 2
        pnt(2).Y = -m2tH(h_sym) / 2

        pnt(3).X = -m2tW(w_sym) / 2
        pnt(3).Y = m2tH(h_sym) / 2
        ' The same rotation as the other parts turns the corners by lngValue6 degrees around the
        ' converted centre.
        For i = 0 To 3
            Theta(i) = Sqrt(pnt(i).X ^ 2 + pnt(i).Y ^ 2)
            Mr(i) = Atn2(CDblSafty(pnt(i).Y), CDblSafty(pnt(i).X))
            pnt(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
            pnt(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)
        Next i
        'ファン復活 ADD E N D 2010/06/03

        'ファン復活 ADD START 2010/05/08
        hPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hPenOld = SelectObject(hdc, hPen)
        intFlag = 0
        ' Same colour rule as DrawSymbolFan, except there is no cyan case: every type other than 2
        ' defaults to white unless the plan 80 "V" test applies.
        If lngKikiType = 2 Then
            hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
        Else
            ' ファン復活 ADD START 2010/06/07
            ' ファンサイズ小さくならない現象対応 
            intFlag = 0
            If L_W.PlanNo = 80 Then
                intCnt = SplitStringByDelimiter(strStrings, st3, ",")
                If intCnt > 1 Then
                    If st3(1) = "V" Then
                        intFlag = 1
                    End If
                End If
            End If
            ' ファン復活 ADD E N D 2010/06/07
            If intFlag = 0 Then
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            Else
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If
        End If
        hBrushOld = SelectObject(hdc, hBrush)
        ' The four rotated corners form one closed, filled polygon.
        Call Polygon(hdc, pnt(0), 4)

        Call SelectObject(hdc, hBrushOld)
        Call DeleteObject(hBrush)

        Call SelectObject(hdc, hPenOld)
        Call DeleteObject(hPen)



        '============================================================================================================

        rPitch = GetDeviceCaps(hdc, LOGPIXELSX) / 96
        ' Same DPI-based pen width as in DrawSymbolFan.
        Width = 2.25 * 1 * rPitch
        hPen = CreatePen(PS_SOLID, Width, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        ' The axis spans twice the size, that is twice the body's height, crossing the 0.6-wide
        ' body along its narrow direction and extending well past it.
        pnt(0).X = -m2tW(lngValue5)
        pnt(0).Y = 0

        pnt(1).X = m2tW(lngValue5)
        pnt(1).Y = 0

        ' pnt(2) still holds a rectangle corner here. It is rotated again but only serves as
        ' MoveToEx's output buffer, and pnt(3) is not used.
        For i = 0 To 2
            Theta(i) = Sqrt(pnt(i).X ^ 2 + pnt(i).Y ^ 2)

            Mr(i) = Atn2(CDblSafty(pnt(i).Y), CDblSafty(pnt(i).X))
            pnt(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
            pnt(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)

        Next i

        Call MoveToEx(hdc, pnt(0).X, pnt(0).Y, pnt(2))
        Call LineTo(hdc, pnt(1).X, pnt(1).Y)

        Call SelectObject(hdc, hPenOld)
        Call DeleteObject(hPen)

        '============================================================================================================

        hPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hBrushOld = SelectObject(hdc, hBrush)

        ' Same arrowhead as in DrawSymbolFan, placed at the positive end of the axis.
        pnt(0).X = m2tW(lngValue5)
        pnt(0).Y = 0

        pnt(1).X = m2tW(lngValue5 * 0.7)
        pnt(1).Y = m2tW(lngValue5 * 0.2)

        pnt(2).X = m2tW(lngValue5 * 0.7)
        pnt(2).Y = -m2tW(lngValue5 * 0.2)

        For i = 0 To 2
            Theta(i) = Sqrt(pnt(i).X ^ 2 + pnt(i).Y ^ 2)
            Mr(i) = Atn2(CDblSafty(pnt(i).Y), CDblSafty(pnt(i).X))
            pnt(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
            pnt(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)

        Next i

        Call Polygon(hdc, pnt(0), 3)

        Call SelectObject(hdc, hBrushOld)
        Call DeleteObject(hBrush)

        Call SelectObject(hdc, hPenOld)
        Call DeleteObject(hPen)
        '---ADD 2003/08/11-------------------------------------------------------------
        '図面寸法出力対応 ADD START 2012/04/17
        If intType = 5 Then
            ' ローカル変数の定義
            Dim ptZab(10) As POINTAPI
            Dim ptgaa(10) As POINTAPI
            Dim intA As Short   ' 展開面格納用
            ' Same centre recording for "L" face entries as in DrawSymbolFan.
            If intFaceCnt_L > 0 Then
                i = 0
                ptZab(0).X = 0   ' X座標
                ptZab(0).Y = 0   ' Y座標
                ptgaa(0).X = ptZab(0).X
                ptgaa(0).Y = ptZab(0).Y
            End If
            For i = 0 To intFaceCnt_L - 1
                Theta(i) = Sqrt(ptZab(i).X ^ 2 + ptZab(i).Y ^ 2)
                Mr(i) = Atn2(CDblSafty(ptZab(i).Y), CDblSafty(ptZab(i).X))
                ptZab(i).X = lngValue1 + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
                ptZab(i).Y = lngValue2 - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)
            Next
            For i = 0 To intFaceCnt_L - 1
                ptgaa(i).X = m2tW(ptgaa(i).X)
                ptgaa(i).Y = m2tH(ptgaa(i).Y)
                Theta(i) = Sqrt(ptgaa(i).X ^ 2 + ptgaa(i).Y ^ 2)
                Mr(i) = Atn2(CDblSafty(ptgaa(i).Y), CDblSafty(ptgaa(i).X))
                ptgaa(i).X = m2tX(lngValue1) + Theta(i) * Cos(Mr(i) + lngValue6 * 3.141592 / 180)
                ptgaa(i).Y = m2tY(lngValue2) - Theta(i) * Sin(Mr(i) + lngValue6 * 3.141592 / 180)
            Next
            ' 図形 ADD 2012/05/08
            intA = 0

            ' 2012/05/08
            ' 図形 FOR NEXTループ内の条件に"面"文字列が入っていない・・・。
            For i = 0 To 20
                ' 図形 ADD 2012/05/08
                If ConPointWork(i).Face = "L" Then
                    RAPointWork(i).X = ptZab(intA).X
                    RAPointWork(i).Y = ptZab(intA).Y
                    zPointWork(i).X = ptgaa(intA).X
                    zPointWork(i).Y = ptgaa(intA).Y
                End If        ' 図形 ADD 2012/05/08
            Next
        End If
        '-----------------------------------------------------------------------------------------
        'ファン復活 ADD START 2010/05/08
        lngValue5 = LngSaveValue5   ' 図面寸法出力対応 ADD 2012/06/14
        ' The saved size is put back so the in-place scaling does not compound or carry into
        ' DrawKigou.
        Call DrawKigou(hdc)
        'ファン復活 ADD E N D 2010/05/08


    End Sub

End Class
