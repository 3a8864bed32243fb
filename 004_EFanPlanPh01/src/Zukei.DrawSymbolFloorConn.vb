' Draws two floor-outlet symbols onto a GDI device context and records where their connection
' points lie. Both routines read shared Zukei state: the center lngValue1/lngValue2 in model
' units, the size lngValue5 scaled by sngValue9 and Scale_S, the rotation lngValue6 in degrees,
' and the fill name strColorCodeName. Model values pass through basZumen.m2tX/m2tY for positions
' and m2tW/m2tH for lengths before any GDI call. Each pen and brush is selected into hdc and used,
' and the previous object is reselected before the new one is deleted. After drawing, each routine
' rotates face points about the center and writes them into RAPointWork (model units) and
' zPointWork (device units) for ConPointWork entries marked "L" or, in the V routine, also "R".
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei
	'変数定義

	'==========================================================================================================
	'　関数名：Private Sub DrawSymbolFloorConn(ByRef hdc As Long, ByRef strType As String)
	'　機能　：床吹出し（遠心）描画
	'　戻り値：なし
	'　備　考：
	'
	'░░░△▲████████▲△░░░
	'░░░△▲████████▲△░░░
	'░░░△▲████████▲△░░░
	'
	'==========================================================================================================
    Private Sub DrawSymbolFloorConn(ByRef hdc As Integer, ByRef strType As String)
        ' Draws a filled circle, a thick radial line from the circle's edge out to the full size,
        ' and a black arrowhead at the line's outer end. All of it is turned by lngValue6 plus 45
        ' degrees when strType is "Out" and plus 225 degrees otherwise. It then updates the "L"
        ' connection points. When strStrings is not empty, it hands off to DrawKigouFloorConn.
        Dim lngBrush As Integer                       '算出色１
        Dim lngBrush_Old As Integer                   '算出色１
        Dim lngPen As Integer                               'ペン
        Dim lngPen_Old As Integer                           'ペン

        Dim lngBrushColor As Integer                        '塗りつぶし色
        Dim lngBrushColor_Old As Integer                    '塗りつぶし色
        Dim udtLogPen As LOGPEN                             '論理ペン
        Dim POINT(3) As basZumen.POINTAPI                         '座標
        Dim intCount As Short                               'ループカウンタ
        Dim dblLength(2) As Double                          '点と中心点との距離
        Dim dblPatan2(2) As Double                          '座標の位相角
        Dim strCenter As String
        Dim strR As Double
        Dim intFlgWK As Integer
        Dim intScale As Integer
        Dim dblPenWidth As Double

        Dim lngValue5WK As Integer
        Dim sngValue9WK As Single
        Dim Pos5 As Integer
        Dim Pos6 As Integer
        Dim intCntWork As Short
        Dim Scale As Double

        Dim zPoint5() As basZumen.POINTAPI
        Dim wPoint5() As basZumen.POINTAPI
        Dim intArr1 As Short
        Dim lngValue1WK As Integer
        Dim lngValue2WK As Integer

        Dim strWork2() As String = New String() {}
        Dim p As Short
        p = basCommon.SplitStringByDelimiter(strStrings, strWork2, ",")

        ' lngValue5 is scaled in place below for drawing and restored from this copy at the end,
        ' so repeated calls do not compound the scale.
        lngValue5WK = lngValue5

        'サイズは色コードを含んでいる
        If sngValue9 = 0 Then
            ' A zero factor would collapse the symbol, so it is treated as 1; this write changes
            ' the shared sngValue9 and is not undone at the end.
            sngValue9 = 1
        End If
        ' Example: lngValue5 100 with sngValue9 1.5 gives 150, and Scale_S 2 then gives 300; a
        ' Scale_S of 1 or less leaves the size unchanged.
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ''外枠描画
        lngPen = basZumen.CreatePen(basZumen.PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        lngPen_Old = basZumen.SelectObject(hdc, lngPen)

        ' An empty color name fills with the same purple as "Purple".
        Select Case strColorCodeName
            Case "Purple", ""
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Purple))
            Case "Plum"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Plum))
            Case "DarkOrange"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.DarkOrange))
            Case "Pink"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Gold"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Gold))
            Case "YellowGreen"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.YellowGreen))
        End Select

        ' The previous brush is kept so it can be reselected before DeleteObject, since GDI does
        ' not delete an object that is still selected into a device context.
        lngBrush_Old = basZumen.SelectObject(hdc, lngBrush)

        ' The circle's radius is one third of the scaled size, so lngValue5 300 spans 100 model
        ' units each way from the center, converted separately for width and height.
        Call basZumen.Ellipse(hdc, basZumen.m2tX(lngValue1) - basZumen.m2tW(CInt(lngValue5 / 3)), basZumen.m2tY(lngValue2) - basZumen.m2tH(CInt(lngValue5 / 3)), basZumen.m2tX(lngValue1) + basZumen.m2tW(CInt(lngValue5 / 3)), basZumen.m2tY(lngValue2) + basZumen.m2tH(CInt(lngValue5 / 3)))

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngBrush_Old)

        'ブラシを破棄
        Call basZumen.DeleteObject(lngBrush)

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngPen_Old)

        'ペンを破棄
        Call basZumen.DeleteObject(lngPen)

        ' Pos5 is the integer ratio of device capability 88 to 96, and Pos6, 2.25 times that, is
        ' the line width. For a reading of 192, Pos5 is 2 and 4.5 is stored into the Integer Pos6
        ' as 4, because the conversion rounds halves to even.
        Pos5 = basZumen.GetDeviceCaps(hdc, 88) / 96  'ｽｶﾗｰ
        Pos6 = 2.25 * (1.0 * Pos5)
        lngPen = basZumen.CreatePen(basZumen.PS_SOLID, Pos6, ColorTranslator.ToOle(Color.Black))
        lngPen_Old = basZumen.SelectObject(hdc, lngPen)

        ' The line is laid out along the positive X axis, from one third of the size to the full
        ' size in device lengths, before being rotated into place.
        POINT(0).X = basZumen.m2tW(CInt(lngValue5 / 3))
        POINT(0).Y = 0
        POINT(1).X = basZumen.m2tW(lngValue5)
        POINT(1).Y = 0

        ' 45 and 225 differ by 180 degrees, so "Out" and any other type draw the line and
        ' arrowhead on opposite sides of the center.
        If strType = "Out" Then
            intFlgWK = 45
        Else
            intFlgWK = 225
        End If

        ' Each point becomes a length and an angle, the angle is advanced by lngValue6 plus
        ' intFlgWK degrees (3.141592/180 per degree), and the point is placed back around the
        ' device center. Y is subtracted because device Y grows downward. With lngValue6 0 and
        ' "Out", a point at length L lands L·cos45 to the right of the center and L·sin45 above
        ' it.
        For intCount = 0 To 1 Step 1

            ''中心点と点との距離を取得
            dblLength(intCount) = Math.Sqrt((POINT(intCount).X ^ 2) + (POINT(intCount).Y ^ 2))

            ''中心点と点からの位相角を計算 
            dblPatan2(intCount) = basZumen.Atn2(CDblSafty(POINT(intCount).Y), CDblSafty(POINT(intCount).X))

            ''座標の更新 
            POINT(intCount).X = basZumen.m2tX(lngValue1) + (dblLength(intCount) * Math.Cos(dblPatan2(intCount) + ((lngValue6 + intFlgWK) * 3.141592) / 180))
            POINT(intCount).Y = basZumen.m2tY(lngValue2) - (dblLength(intCount) * Math.Sin(dblPatan2(intCount) + ((lngValue6 + intFlgWK) * 3.141592) / 180))

        Next intCount

        ''直線描画
        Call basZumen.MoveToEx(hdc, POINT(0).X, POINT(0).Y, POINT(3))
        ' MoveToEx above stores the previous current position in POINT(3), which the triangle
        ' below does not read.
        Call basZumen.LineTo(hdc, POINT(1).X, POINT(1).Y)

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngPen_Old)

        'ペンを破棄
        Call basZumen.DeleteObject(lngPen)

        ''三角描画
        lngPen = basZumen.CreatePen(basZumen.PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        lngPen_Old = basZumen.SelectObject(hdc, lngPen)
        ' The arrowhead is filled black and outlined with the same one-pixel black pen.
        lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        lngBrush_Old = basZumen.SelectObject(hdc, lngBrush)

        ' Both branches build the same triangle: the tip sits at the full size on the axis and the
        ' base corners at 0.7 of it, 0.1 of it to either side. The direction comes only from
        ' intFlgWK in the rotation. For lngValue5 300 the tip is at 300 and the base at 210, ±30,
        ' with both coordinates passed through m2tW.
        If strType = "Out" Then
            POINT(0).X = basZumen.m2tW(lngValue5)
            POINT(0).Y = 0
            POINT(1).X = basZumen.m2tW(lngValue5 * 0.7)
            POINT(1).Y = basZumen.m2tW(lngValue5 * 0.1)
            POINT(2).X = basZumen.m2tW(lngValue5 * 0.7)
            POINT(2).Y = 0 - basZumen.m2tW(lngValue5 * 0.1)
        Else
            POINT(0).X = basZumen.m2tW(lngValue5)
            POINT(0).Y = 0
            POINT(1).X = basZumen.m2tW(lngValue5 * 0.7)
            POINT(1).Y = basZumen.m2tW(lngValue5 * 0.1)
            POINT(2).X = basZumen.m2tW(lngValue5 * 0.7)
            POINT(2).Y = 0 - basZumen.m2tW(lngValue5 * 0.1)
        End If

        ' This is the same rotation as for the line, so the tip meets the line's outer end and the
        ' base lies toward the center.
        For intCount = 0 To 2 Step 1

            ''中心点と点との距離を取得
            dblLength(intCount) = System.Math.Sqrt((POINT(intCount).X ^ 2) + (POINT(intCount).Y ^ 2))

            ''中心点と点からの位相角を計算 
            dblPatan2(intCount) = basZumen.Atn2(CDblSafty(POINT(intCount).Y), CDblSafty(POINT(intCount).X))

            ''座標の更新 
            POINT(intCount).X = basZumen.m2tX(lngValue1) + (dblLength(intCount) * Math.Cos(dblPatan2(intCount) + ((lngValue6 + intFlgWK) * 3.141592) / 180))
            POINT(intCount).Y = basZumen.m2tY(lngValue2) - (dblLength(intCount) * Math.Sin(dblPatan2(intCount) + ((lngValue6 + intFlgWK) * 3.141592) / 180))

        Next intCount

        ''直線描画
        Call basZumen.Polygon(hdc, POINT(0), 3)

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngBrush_Old)

        'ブラシを破棄
        Call basZumen.DeleteObject(lngBrush)

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngPen_Old)

        'ペンを破棄
        Call basZumen.DeleteObject(lngPen)

        ' Eleven entries each, all starting at (0,0) after ReDim.
        ReDim zPoint5(10)
        ReDim wPoint5(10)
        ' Only entry 0 is set here, again to (0,0).
        If intFaceCnt_L > 0 Then
            ''範囲指定のため、最初に起点を決めておく 
            intCntWork = 0
            zPoint5(0).X = 0
            zPoint5(0).Y = 0
            wPoint5(0).X = zPoint5(0).X
            wPoint5(0).Y = zPoint5(0).Y
        End If

        'モデル座標
        For intCntWork = 0 To (intFaceCnt_L - 1) Step 1
            ' Points are rotated in model units about (lngValue1, lngValue2). A point at (0,0) has
            ' length 0, so each zPoint5 entry, still (0,0), lands exactly on the center whatever
            ' the angle.
            dblLength(intCntWork) = Math.Sqrt((zPoint5(intCntWork).X ^ 2) + (zPoint5(intCntWork).Y ^ 2))
            dblPatan2(intCntWork) = basZumen.Atn2(CDblSafty(zPoint5(intCntWork).Y), CDblSafty(zPoint5(intCntWork).X))

            'centerを手動で設定した場合はmousepoint(intCnt)のx、yは0で入るための措置 
            ''lngValue6 >0が前後 <0が左右すること決定 　
            zPoint5(intCntWork).X = lngValue1 + (dblLength(intCntWork) * Math.Cos(dblPatan2(intCntWork) + ((lngValue6 + intFlgWK) * 3.141592) / 180))
            zPoint5(intCntWork).Y = lngValue2 - (dblLength(intCntWork) * Math.Sin(dblPatan2(intCntWork) + ((lngValue6 + intFlgWK) * 3.141592) / 180))
        Next intCntWork

        For intCntWork = 0 To (intFaceCnt_L - 1) Step 1

            ' 範囲指定
            wPoint5(intCntWork).X = basZumen.m2tW(wPoint5(intCntWork).X)
            wPoint5(intCntWork).Y = basZumen.m2tH(wPoint5(intCntWork).Y)

            ' wPoint5 is first converted with m2tW/m2tH and then rotated about the device center.
            ' As a result zPointWork receives device coordinates while RAPointWork receives model
            ' ones.
            dblLength(intCntWork) = Math.Sqrt((wPoint5(intCntWork).X ^ 2) + (wPoint5(intCntWork).Y ^ 2))
            dblPatan2(intCntWork) = basZumen.Atn2(CDblSafty(wPoint5(intCntWork).Y), CDblSafty(wPoint5(intCntWork).X))

            'centerを手動で設定した場合はmousepoint(intCnt)のx、yは0で入るための措置 
            ''lngValue6 >0が前後 <0が左右すること決定 　
            wPoint5(intCntWork).X = basZumen.m2tX(lngValue1) + (dblLength(intCntWork) * Math.Cos(dblPatan2(intCntWork) + ((lngValue6 + intFlgWK) * 3.141592) / 180))
            wPoint5(intCntWork).Y = basZumen.m2tY(lngValue2) - (dblLength(intCntWork) * Math.Sin(dblPatan2(intCntWork) + ((lngValue6 + intFlgWK) * 3.141592) / 180))
        Next intCntWork

        ' intArr1 stays 0 in this loop, so every one of the 21 ConPointWork entries whose Face is
        ' "L" receives entry 0 of the rotated arrays. ConPointWork, RAPointWork and zPointWork
        ' must each hold at least 21 entries. Entries with any other Face keep their contents.
        intArr1 = 0
        For intCount = 0 To 20 Step 1
            If ConPointWork(intCount).Face = "L" Then
                RAPointWork(intCount).X = zPoint5(intArr1).X
                RAPointWork(intCount).Y = zPoint5(intArr1).Y
                zPointWork(intCount).X = wPoint5(intArr1).X
                zPointWork(intCount).Y = wPoint5(intArr1).Y
            End If
        Next intCount

        ' The unscaled size is put back before the symbol text is drawn, so DrawKigouFloorConn and
        ' later calls see the original lngValue5.
        lngValue5 = lngValue5WK

        ' DrawKigouFloorConn runs only when strStrings has content, and it receives the same
        ' strType.
        If strStrings = "" Then
        Else
            Call DrawKigouFloorConn(hdc, strType)
        End If


    End Sub
	'==========================================================================================================
	'　関数名：Private Sub DrawSymbolFloorConnV(ByRef hdc As Long)
	'　機能　：Ｖ字断面床吹出し（遠心）描画
	'　戻り値：なし
	'　備　考：
	'
	'░░░░░▲████▲░░░░░▲████▲░░░
	'░░░░░▲████▲░░░░░▲████▲░░░
	'░░░░░▲████▲░░░░░▲████▲░░░
	'
	'
	'
	'==========================================================================================================
    Private Sub DrawSymbolFloorConnV(ByRef hdc As Integer)
        ' Draws only a filled circle whose radius is half the scaled size, with no line or
        ' arrowhead. It then updates both "L" and "R" connection points. The rotation uses
        ' lngValue6 alone, without the 45 or 225 degree offset, and this routine never calls
        ' DrawKigouFloorConn.
        Dim lngBrush As Integer                       '算出色１
        Dim lngBrush_Old As Integer                   '算出色１
        Dim lngPen As Integer                               'ペン
        Dim lngPen_Old As Integer                           'ペン

        Dim lngBrushColor As Integer                        '塗りつぶし色
        Dim lngBrushColor_Old As Integer                    '塗りつぶし色
        Dim udtLogPen As LOGPEN                             '論理ペン
        Dim POINT(3) As basZumen.POINTAPI                         '座標
        Dim intCount As Short                               'ループカウンタ
        Dim dblLength(2) As Double                          '点と中心点との距離
        Dim dblPatan2(2) As Double                          '座標の位相角
        Dim strCenter As String
        Dim strR As Double
        Dim intFlgWK As Integer
        Dim intScale As Integer
        Dim dblPenWidth As Double

        Dim lngValue5WK As Integer
        Dim sngValue9WK As Single
        Dim Pos5 As Integer
        Dim Pos6 As Integer
        Dim intCntWork As Short
        Dim Scale As Double

        Dim zPoint5() As basZumen.POINTAPI
        Dim wPoint5() As basZumen.POINTAPI
        Dim zPoint6() As basZumen.POINTAPI
        Dim wPoint6() As basZumen.POINTAPI
        Dim intArr1 As Short
        Dim lngValue1WK As Integer
        Dim lngValue2WK As Integer

        Dim strWork2() As String = New String() {}
        Dim p As Short
        p = basCommon.SplitStringByDelimiter(strStrings, strWork2, ",")

        ' This copy is saved for the same reason as in DrawSymbolFloorConn: lngValue5 is scaled in
        ' place and restored at the end.
        lngValue5WK = lngValue5

        'サイズは色コードを含んでいる
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        ' Scaling matches DrawSymbolFloorConn: sngValue9 first, then Scale_S only when it exceeds
        ' 1.
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ''外枠描画
        lngPen = basZumen.CreatePen(basZumen.PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        lngPen_Old = basZumen.SelectObject(hdc, lngPen)

        Select Case strColorCodeName
            Case "Purple", ""
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Purple))
            Case "Plum"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Plum))
            Case "DarkOrange"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.DarkOrange))
            Case "Pink"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Gold"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Gold))
            Case "YellowGreen"
                lngBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.YellowGreen))
        End Select

        lngBrush_Old = basZumen.SelectObject(hdc, lngBrush)

        ' The radius here is half the scaled size, so lngValue5 300 draws a circle 150 model units
        ' each way, larger than the one-third circle of DrawSymbolFloorConn.
        Call basZumen.Ellipse(hdc, basZumen.m2tX(lngValue1) - basZumen.m2tW(CInt(lngValue5 / 2)), basZumen.m2tY(lngValue2) - basZumen.m2tH(CInt(lngValue5 / 2)), basZumen.m2tX(lngValue1) + basZumen.m2tW(CInt(lngValue5 / 2)), basZumen.m2tY(lngValue2) + basZumen.m2tH(CInt(lngValue5 / 2)))

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngBrush_Old)

        'ブラシを破棄
        Call basZumen.DeleteObject(lngBrush)

        'OBJをもとに戻す
        Call basZumen.SelectObject(hdc, lngPen_Old)

        'ペンを破棄
        Call basZumen.DeleteObject(lngPen)

        ' zPoint5/wPoint5 serve the left face and zPoint6/wPoint6 the right face, each with eleven
        ' entries starting at (0,0).
        ReDim zPoint5(10)
        ReDim wPoint5(10)
        ReDim zPoint6(10)
        ReDim wPoint6(10)


        If intFaceCnt_L > 0 Then
            intCntWork = 0
            zPoint5(0).X = 0
            zPoint5(0).Y = 0
            wPoint5(0).X = zPoint5(0).X
            wPoint5(0).Y = zPoint5(0).Y
        End If

        'モデル座標
        For intCntWork = 0 To (intFaceCnt_L - 1) Step 1
            ' The angle is advanced by lngValue6 only, so with lngValue6 0 the points keep their
            ' direction and are simply moved onto the center.
            dblLength(intCntWork) = Math.Sqrt((zPoint5(intCntWork).X ^ 2) + (zPoint5(intCntWork).Y ^ 2))
            dblPatan2(intCntWork) = basZumen.Atn2(CDblSafty(zPoint5(intCntWork).Y), CDblSafty(zPoint5(intCntWork).X))

            'centerを手動で設定した場合はmousepoint(intCnt)のx、yは0で入るための措置 
            ''lngValue6 >0が前後 <0が左右すること決定 　
            zPoint5(intCntWork).X = lngValue1 + (dblLength(intCntWork) * Math.Cos(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
            zPoint5(intCntWork).Y = lngValue2 - (dblLength(intCntWork) * Math.Sin(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
        Next intCntWork

        For intCntWork = 0 To (intFaceCnt_L - 1) Step 1

            ' 範囲指定
            wPoint5(intCntWork).X = basZumen.m2tW(wPoint5(intCntWork).X)
            ' Device lengths are taken before rotating about the device center, matching the order
            ' used in DrawSymbolFloorConn.
            wPoint5(intCntWork).Y = basZumen.m2tH(wPoint5(intCntWork).Y)

            dblLength(intCntWork) = Math.Sqrt((wPoint5(intCntWork).X ^ 2) + (wPoint5(intCntWork).Y ^ 2))
            dblPatan2(intCntWork) = basZumen.Atn2(CDblSafty(wPoint5(intCntWork).Y), CDblSafty(wPoint5(intCntWork).X))

            'centerを手動で設定した場合はmousepoint(intCnt)のx、yは0で入るための措置 
            ''lngValue6 >0が前後 <0が左右すること決定 　
            wPoint5(intCntWork).X = basZumen.m2tX(lngValue1) + (dblLength(intCntWork) * Math.Cos(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
            wPoint5(intCntWork).Y = basZumen.m2tY(lngValue2) - (dblLength(intCntWork) * Math.Sin(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
        Next intCntWork

        intArr1 = 0
        For intCount = 0 To 20 Step 1
            If ConPointWork(intCount).Face = "L" Then
                RAPointWork(intCount).X = zPoint5(intArr1).X
                RAPointWork(intCount).Y = zPoint5(intArr1).Y
                zPointWork(intCount).X = wPoint5(intArr1).X
                zPointWork(intCount).Y = wPoint5(intArr1).Y
            End If
        Next intCount

        ' The right face repeats the left-face steps, counted by intFaceCnt_R instead of
        ' intFaceCnt_L.
        If intFaceCnt_R > 0 Then
            intCntWork = 0
            zPoint6(0).X = 0
            zPoint6(0).Y = 0
            wPoint6(0).X = zPoint6(0).X
            wPoint6(0).Y = zPoint6(0).Y
        End If

        'モデル座標
        For intCntWork = 0 To (intFaceCnt_R - 1) Step 1
            ' As on the left, entries still at (0,0) have length 0 and land on the model center
            ' (lngValue1, lngValue2).
            dblLength(intCntWork) = Math.Sqrt((zPoint6(intCntWork).X ^ 2) + (zPoint6(intCntWork).Y ^ 2))
            dblPatan2(intCntWork) = basZumen.Atn2(CDblSafty(zPoint6(intCntWork).Y), CDblSafty(zPoint6(intCntWork).X))

            'centerを手動で設定した場合はmousepoint(intCnt)のx、yは0で入るための措置 
            ''lngValue6 >0が前後 <0が左右すること決定 　
            zPoint6(intCntWork).X = lngValue1 + (dblLength(intCntWork) * Math.Cos(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
            zPoint6(intCntWork).Y = lngValue2 - (dblLength(intCntWork) * Math.Sin(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
        Next intCntWork

        For intCntWork = 0 To (intFaceCnt_R - 1) Step 1

            ' 範囲指定
            wPoint6(intCntWork).X = basZumen.m2tW(wPoint6(intCntWork).X)
            wPoint6(intCntWork).Y = basZumen.m2tH(wPoint6(intCntWork).Y)

            ' The length and angle are recomputed from the device-scaled right-face point before
            ' it is placed around the device center.
            dblLength(intCntWork) = Math.Sqrt((wPoint6(intCntWork).X ^ 2) + (wPoint6(intCntWork).Y ^ 2))
            dblPatan2(intCntWork) = basZumen.Atn2(CDblSafty(wPoint6(intCntWork).Y), CDblSafty(wPoint6(intCntWork).X))

            'centerを手動で設定した場合はmousepoint(intCnt)のx、yは0で入るための措置 
            ''lngValue6 >0が前後 <0が左右すること決定 　
            wPoint6(intCntWork).X = basZumen.m2tX(lngValue1) + (dblLength(intCntWork) * Math.Cos(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
            wPoint6(intCntWork).Y = basZumen.m2tY(lngValue2) - (dblLength(intCntWork) * Math.Sin(dblPatan2(intCntWork) + ((lngValue6) * 3.141592) / 180))
        Next intCntWork

        ' intArr1 again stays 0, so every "R" entry of ConPointWork receives entry 0 of the
        ' right-face arrays. "L" entries written above are left untouched.
        intArr1 = 0
        For intCount = 0 To 20 Step 1
            If ConPointWork(intCount).Face = "R" Then
                RAPointWork(intCount).X = zPoint6(intArr1).X
                RAPointWork(intCount).Y = zPoint6(intArr1).Y
                zPointWork(intCount).X = wPoint6(intArr1).X
                zPointWork(intCount).Y = wPoint6(intArr1).Y
            End If
        Next intCount

        ' The unscaled size is restored so the scaling done at the start does not carry into the
        ' next drawing call.
        lngValue5 = lngValue5WK

    End Sub
End Class
