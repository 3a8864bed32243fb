Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei
	
	''' <summary>
	''' Draws one unit symbol centred on lngValue1, lngValue2 and turned by lngValue6. The parts are
	''' an outer box, an inner square when it fits, and an arrow head with shaft. The connection
	''' points for face "L" are then written to RAPointWork and zPointWork. strType "Out" picks the
	''' blue box and an outward arrow; any other value, including an empty string, is drawn as the
	''' inward case.
	''' </summary>
	Private Sub DrawSymbolAirVHS(ByRef hdc As Integer, ByRef strType As String)
		
		Dim hPen As Integer
		Dim hPenOld As Integer
		Dim hPenWhite As Integer
		Dim hBrush As Integer
		Dim hBrushOld As Integer
		
		' Pt(0) to Pt(3) hold the outer box and Pt(4) to Pt(7) the inner square. Polygon is handed
		' the first point and a count, so each shape's corners must stay in consecutive slots. The
		' same array is reused for the arrow head and shaft.
		Dim Pt(7) As basZumen.POINTAPI
		Dim intCnt As Short
		Dim rCnt(7) As Double
		Dim radian(7) As Double
		
		''ダクトサイズ保存用
		Dim lngValue5bk As Integer
		Dim TmpDuctSize As Integer
		Dim lngValue7bk As Integer
		Dim lngValue3bk As Integer
		
		''矢印のサイズ
		Dim HDuctSize_B As Integer
		
		''線の太さ
		Dim XRatio As Integer
		Dim trap3 As Integer
		
		Dim width_Renamed As Short
		Dim ArrowLen As Short
		
		Dim Pt2() As basZumen.POINTAPI
		
		Dim iC As Short
		
		'2005/11/29　ADD START
		''ダクトサイズ保存
		'UPGRADE_WARNING: オブジェクト lngValue3bk の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		lngValue3bk = lngValue3
		' Kept so the scaled sizes below can be put back before DrawKigou runs.
		lngValue5bk = lngValue5
		lngValue7bk = lngValue7
		'2005/11/29　ADD END
		
		If sngValue9 = 0 Then
			' Guards the multiply below, which would otherwise collapse every size to zero.
			sngValue9 = 1
		End If
		'UPGRADE_WARNING: オブジェクト lngValue5 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		lngValue5 = lngValue5 * sngValue9
		'UPGRADE_WARNING: オブジェクト lngValue7 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		lngValue7 = lngValue7 * sngValue9
		'UPGRADE_WARNING: オブジェクト lngValue3 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		lngValue3 = lngValue3 * sngValue9
		' Each product is stored back into an Integer field, rounded to nearest. For example,
		' lngValue5 = 450 with sngValue9 = 1.5 gives 675, and Scale_S = 2 then gives 1350. A
		' result beyond Integer range throws OverflowException.
		If Scale_S > 1 Then '【S】A３縦（Y軸長）
			'UPGRADE_WARNING: オブジェクト lngValue5 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			lngValue5 = lngValue5 * Scale_S
			'UPGRADE_WARNING: オブジェクト lngValue7 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			lngValue7 = lngValue7 * Scale_S
			'UPGRADE_WARNING: オブジェクト lngValue3 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			lngValue3 = lngValue3 * Scale_S
		End If
		
		'ポイントの取得
		'上部
		'UPGRADE_WARNING: オブジェクト Pt(0).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(0).X = 0 - basZumen.m2tW((lngValue5 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(0).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(0).Y = 0 - basZumen.m2tH((lngValue7 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(1).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(1).X = 0 - basZumen.m2tW((lngValue5 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(1).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(1).Y = basZumen.m2tH((lngValue7 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(2).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(2).X = basZumen.m2tW((lngValue5 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(2).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(2).Y = basZumen.m2tH((lngValue7 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(3).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(3).X = basZumen.m2tW((lngValue5 / 2))
		'UPGRADE_WARNING: オブジェクト Pt(3).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Pt(3).Y = 0 - basZumen.m2tH((lngValue7 / 2))
		
		'円形
		''ダクトサイズの決定
		'UPGRADE_WARNING: オブジェクト lngValue3 の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        HDuctSize_B = basZumen.gintDuctPenSize100
        If lngGroopNo > 0 And lngGroopNo < 400 Then
            HDuctSize_B = lngValue3 * 2 / 3
        End If
        ' Inner square side in the same units as lngValue3; for example, 576 / 288 * 100 = 200,
        ' rounded when stored.
        HDuctSize_B = lngValue3 / 288 * 100 '↓100/1500mm(=15.00100)から1500/4400mm(=34.09100)までスケール連動

        '丸形
        Pt(4).X = 0 - basZumen.m2tW(HDuctSize_B / 2)
        ' Inner square corners, centred on the origin before rotation like the outer box.
        Pt(4).Y = 0 - basZumen.m2tH(HDuctSize_B / 2)
        Pt(5).X = 0 - basZumen.m2tW(HDuctSize_B / 2)
        Pt(5).Y = basZumen.m2tH(HDuctSize_B / 2)
        Pt(6).X = basZumen.m2tW(HDuctSize_B / 2)
        Pt(6).Y = basZumen.m2tH(HDuctSize_B / 2)
        Pt(7).X = basZumen.m2tW(HDuctSize_B / 2)
        Pt(7).Y = 0 - basZumen.m2tH(HDuctSize_B / 2)
		
		' 表示座標の取得
		For intCnt = 0 To 7
			'UPGRADE_WARNING: オブジェクト Pt().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			'UPGRADE_WARNING: オブジェクト Pt().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			rCnt(intCnt) = Math.Sqrt(Pt(intCnt).X ^ 2 + Pt(intCnt).Y ^ 2)
			'UPGRADE_WARNING: オブジェクト Pt().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			'UPGRADE_WARNING: オブジェクト Pt().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			radian(intCnt) = basZumen.Atn2(basCommon.CDblSafty(Pt(intCnt).Y), basCommon.CDblSafty(Pt(intCnt).X))
			'UPGRADE_WARNING: オブジェクト m2tX() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			'UPGRADE_WARNING: オブジェクト m2tY() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			Pt(intCnt).X = basZumen.m2tX(lngValue1) + (rCnt(intCnt) * System.Math.Cos(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
			' Each point is turned about the origin by lngValue6 and moved to the symbol centre. Y
			' is subtracted, so positive model Y and positive angles go up and counterclockwise on
			' a device whose Y grows downward. Example: (10, 0) at 90 degrees ends about 10 above
			' the centre.
			Pt(intCnt).Y = basZumen.m2tY(lngValue2) - (rCnt(intCnt) * System.Math.Sin(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
		Next intCnt
		
		' 上 四角
		hPen = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		
		' The previous pen is kept so it can be selected back before this pen is deleted.
		hPenOld = basZumen.SelectObject(hdc, hPen)
		If strType = "Out" Then
            ' Comparison is exact and case-sensitive; only "Out" gets this colour.
            hBrush = basZumen.CreateSolidBrush(VB.RGB(0, 102, 255)) '薄青
        Else
            hBrush = basZumen.CreateSolidBrush(VB.RGB(255, 139, 205)) '薄赤"255,139,205"
        End If
		
		hBrushOld = basZumen.SelectObject(hdc, hBrush)
		
		' PICTUREBOX に描画
		basZumen.Polygon(hdc, Pt(0), 4)
		
		
		' Brush をもとに戻し，作成した Brush をオブジェクトの場合は削除
		basZumen.SelectObject(hdc, hBrushOld)
		' The brush is deselected before deletion because GDI does not free an object still
		' selected into a device context.
		basZumen.DeleteObject(hBrush)
		' Pen をもとに戻し，作成した Pen オブジェクトを削除
		basZumen.SelectObject(hdc, hPenOld)
		' The inner square block that follows makes its own pen and brush. It only runs when both
		' lngValue5 and lngValue7 exceed HDuctSize_B, so a box too small for the square shows no
		' square.
		basZumen.DeleteObject(hPen)
		
		'円形ダクトサイズより四過ダクトサイズが小さい場合は円形を書かない。
        If lngValue5 <= HDuctSize_B Or lngValue7 <= HDuctSize_B Then
        Else

            '----------------------------------------
            ' Pen オブジェクトを作成
            hPen = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

            ' Pen を選択
            hPenOld = basZumen.SelectObject(hdc, hPen)

            ' Brush オブジェクトを作成（白）
            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))

            ' Brush を選択
            hBrushOld = basZumen.SelectObject(hdc, hBrush)
            ' PICTUREBOX に描画
            basZumen.Polygon(hdc, Pt(4), 4)


            ' Brush をもとに戻し，作成した Brush をオブジェクトの場合は削除
            basZumen.SelectObject(hdc, hBrushOld)
            basZumen.DeleteObject(hBrush)
            ' Pen をもとに戻し，作成した Pen オブジェクトを削除
            basZumen.SelectObject(hdc, hPenOld)
            basZumen.DeleteObject(hPen)

        End If


        '--------------------------------
        '空調機
        '矢印の線の太さを決定
        XRatio = basZumen.GetDeviceCaps(hdc, 88) / 96
        ' XRatio is the device value divided by 96 and rounded. At 96 it is 1, so trap3 = 2.25
        ' rounds to 2; at 192 it is 2, so 4.5 rounds to 4. Below 48 it rounds to 0, and a pen
        ' width of 0 draws one pixel wide.
        trap3 = 2.25 * (1.0# * XRatio)
        hPen = basZumen.CreatePen(0, trap3, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        'UPGRADE_WARNING: オブジェクト SelectObject() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        hPenOld = basZumen.SelectObject(hdc, hPen)

        '三角の高さ=矢印の長さを保存

        width_Renamed = 60
        ' ArrowLen becomes lngValue3 / 0.8 just below, so 400 gives 500. As a Short it overflows
        ' once lngValue3 exceeds 26213.
        ArrowLen = 0
        ' The shaft reaches TmpDuctSize beyond the box edge, so the arrow grows with the scaled
        ' duct size.
        TmpDuctSize = lngValue3

        'UPGRADE_WARNING: オブジェクト ArrowLen の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        ArrowLen = lngValue3 / 0.8

        hPenWhite = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))

        ' The thick trap3 pen stays in hPen and is selected back after the triangle for the
        ' shaft; hPenOld keeps the device's original pen.
        basZumen.SelectObject(hdc, hPenWhite)

        ' A black fill with a white one-pixel outline for the arrow head.
        hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) '黒

        hBrushOld = basZumen.SelectObject(hdc, hBrush)

        ' Before rotation the arrow sits above the box. With lngValue7 = 1000, lngValue3 = 400 and
        ' ArrowLen = 500, "Out" puts the tip at 900 with the base at 750. Other values put the tip
        ' on the box edge at 500 with the base at 625. The half-width is 100 in both cases.
        If strType = "Out" Then 'OUTの場合


            'UPGRADE_WARNING: オブジェクト Pt(0).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).X = 0

            'UPGRADE_WARNING: オブジェクト Pt(0).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).Y = basZumen.m2tH((lngValue7 / 2) + TmpDuctSize)

            'UPGRADE_WARNING: オブジェクト Pt(1).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).X = basZumen.m2tW((ArrowLen * 0.2))
            'UPGRADE_WARNING: オブジェクト Pt(1).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).Y = basZumen.m2tH(((lngValue7 / 2) + TmpDuctSize) - (ArrowLen * 0.3))


            'UPGRADE_WARNING: オブジェクト Pt(2).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(2).X = 0 - basZumen.m2tW((ArrowLen * 0.2))
            'UPGRADE_WARNING: オブジェクト Pt(2).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(2).Y = basZumen.m2tH(((lngValue7 / 2) + TmpDuctSize) - (ArrowLen * 0.3))

        Else 'IN

            'UPGRADE_WARNING: オブジェクト Pt(0).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).X = 0
            'UPGRADE_WARNING: オブジェクト Pt(0).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).Y = basZumen.m2tH((lngValue7 / 2))

            'UPGRADE_WARNING: オブジェクト Pt(1).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).X = basZumen.m2tW((ArrowLen * 0.2))
            'UPGRADE_WARNING: オブジェクト Pt(1).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).Y = basZumen.m2tH(((lngValue7 / 2) + (ArrowLen * 0.25)))

            'UPGRADE_WARNING: オブジェクト Pt(2).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(2).X = 0 - basZumen.m2tW((ArrowLen * 0.2))
            'UPGRADE_WARNING: オブジェクト Pt(2).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(2).Y = basZumen.m2tH(((lngValue7 / 2) + (ArrowLen * 0.25)))

        End If
        '表示座標の取得

        For intCnt = 0 To 2
            'UPGRADE_WARNING: オブジェクト Pt().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト Pt().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            rCnt(intCnt) = Math.Sqrt(Pt(intCnt).X ^ 2 + Pt(intCnt).Y ^ 2)
            'UPGRADE_WARNING: オブジェクト Pt().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト Pt().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            radian(intCnt) = basZumen.Atn2(basCommon.CDblSafty(Pt(intCnt).Y), basCommon.CDblSafty(Pt(intCnt).X))
            'UPGRADE_WARNING: オブジェクト m2tX() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト m2tY() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(intCnt).X = basZumen.m2tX(lngValue1) + (rCnt(intCnt) * System.Math.Cos(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
            Pt(intCnt).Y = basZumen.m2tY(lngValue2) - (rCnt(intCnt) * System.Math.Sin(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
        Next intCnt

        '三角形

        basZumen.Polygon(hdc, Pt(0), 3)

        'brush を元に戻す
        basZumen.SelectObject(hdc, hBrushOld)
        'Brush の削除
        basZumen.DeleteObject(hBrush)

        'Pen を元に戻す
        basZumen.SelectObject(hdc, hPen)
        'Pen の削除
        basZumen.DeleteObject(hPenWhite)

        '矢印
        ' 表示座標の取得
        If strType = "Out" Then
            'UPGRADE_WARNING: オブジェクト Pt(0).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).X = 0
            'UPGRADE_WARNING: オブジェクト Pt(0).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).Y = basZumen.m2tH((lngValue7 / 2))
            'UPGRADE_WARNING: オブジェクト Pt(1).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).X = 0
            'UPGRADE_WARNING: オブジェクト Pt(1).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).Y = basZumen.m2tH(((lngValue7 / 2) + TmpDuctSize))

        Else
            'UPGRADE_WARNING: オブジェクト Pt(0).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).X = 0
            'UPGRADE_WARNING: オブジェクト Pt(0).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(0).Y = basZumen.m2tH((lngValue7 / 2))

            'UPGRADE_WARNING: オブジェクト Pt(1).X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).X = 0

            'UPGRADE_WARNING: オブジェクト Pt(1).Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(1).Y = basZumen.m2tH(((lngValue7 / 2) + TmpDuctSize))

        End If

        ' The shaft runs from the box edge at lngValue7 / 2 out to lngValue7 / 2 + TmpDuctSize in
        ' both cases; only the head position differs.
        For intCnt = 0 To 1
            'UPGRADE_WARNING: オブジェクト Pt().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト Pt().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            rCnt(intCnt) = Math.Sqrt(Pt(intCnt).X ^ 2 + Pt(intCnt).Y ^ 2)
            'UPGRADE_WARNING: オブジェクト Pt().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト Pt().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            radian(intCnt) = basZumen.Atn2(basCommon.CDblSafty(Pt(intCnt).Y), basCommon.CDblSafty(Pt(intCnt).X))
            'UPGRADE_WARNING: オブジェクト m2tX() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト m2tY() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            Pt(intCnt).X = basZumen.m2tX(lngValue1) + (rCnt(intCnt) * System.Math.Cos(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
            Pt(intCnt).Y = basZumen.m2tY(lngValue2) - (rCnt(intCnt) * System.Math.Sin(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
        Next intCnt

        ' The line is drawn with the trap3-width pen that is selected at this point. MoveToEx
        ' writes the previous current position into Pt(3), which is no longer needed.
        basZumen.MoveToEx(hdc, Pt(0).X, Pt(0).Y, Pt(3))
        basZumen.LineTo(hdc, Pt(1).X, Pt(1).Y)

        basZumen.SelectObject(hdc, hPenOld)
        basZumen.DeleteObject(hPen)

        'ダクト線処理
        ReDim Pt(10)
        ' ReDim without Preserve resets both arrays to zero, so every point not set below starts
        ' at the origin.
        ReDim Pt2(10)


        If intFaceCnt_L > 0 Then

            intCnt = 0

            Pt(0).X = 0
            Pt(0).Y = 0

            Pt2(0).X = Pt(0).X
            Pt2(0).Y = Pt(0).Y

        End If

        '極座標上にてX,Yに変換
        'UPGRADE_WARNING: オブジェクト intFaceCnt_L の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        For intCnt = 0 To intFaceCnt_L - 1

            ' An intFaceCnt_L above 8 throws IndexOutOfRangeException here, because rCnt has only
            ' 8 slots.
            rCnt(intCnt) = Math.Sqrt(Pt(intCnt).X ^ 2 + Pt(intCnt).Y ^ 2)
            'UPGRADE_WARNING: オブジェクト radian() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            radian(intCnt) = basZumen.Atn2(basCommon.CDblSafty(Pt(intCnt).Y), basCommon.CDblSafty(Pt(intCnt).X))

            ' Pt stays in model units, without m2tX or m2tY, and is what RAPointWork receives. A
            ' point at the origin has radius 0, so it lands exactly on lngValue1, lngValue2
            ' whatever the angle.
            Pt(intCnt).X = lngValue1 + (rCnt(intCnt) * System.Math.Cos(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
            Pt(intCnt).Y = lngValue2 - (rCnt(intCnt) * System.Math.Sin(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))

        Next intCnt

        '終点
        '表示座標の取得

        'UPGRADE_WARNING: オブジェクト intFaceCnt_L の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        For intCnt = 0 To intFaceCnt_L - 1

            ' Pt2 is converted with m2tW and m2tH and then placed with m2tX and m2tY, so
            ' zPointWork gets the same display coordinates as the drawn symbol.
            Pt2(intCnt).X = basZumen.m2tW(Pt2(intCnt).X)
            Pt2(intCnt).Y = basZumen.m2tH(Pt2(intCnt).Y)


            'UPGRADE_WARNING: オブジェクト Pt2().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            rCnt(intCnt) = Math.Sqrt(Pt2(intCnt).X ^ 2 + Pt2(intCnt).Y ^ 2)
            'UPGRADE_WARNING: オブジェクト radian() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト Pt2().X の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            'UPGRADE_WARNING: オブジェクト Pt2().Y の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            radian(intCnt) = basZumen.Atn2(basCommon.CDblSafty(Pt2(intCnt).Y), basCommon.CDblSafty(Pt2(intCnt).X))

            '極座標上にてX,Yに変換
            Pt2(intCnt).X = basZumen.m2tX(lngValue1) + (rCnt(intCnt) * System.Math.Cos(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))
            Pt2(intCnt).Y = basZumen.m2tY(lngValue2) - (rCnt(intCnt) * System.Math.Sin(radian(intCnt) + lngValue6 * 3.141592 / 180.0#))

        Next intCnt

        '表示の割り当て
        iC = 0

        'UPGRADE_WARNING: オブジェクト ConPointWork() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        For intCnt = 0 To 20

            'UPGRADE_WARNING: オブジェクト ConPointWork().Face の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
            If ConPointWork(intCnt).Face = "L" Then

                'UPGRADE_WARNING: オブジェクト RAPointWork() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                RAPointWork(intCnt).X = Pt(iC).X
                'UPGRADE_WARNING: オブジェクト RAPointWork() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                RAPointWork(intCnt).Y = Pt(iC).Y

                'UPGRADE_WARNING: オブジェクト zPointWork() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                'UPGRADE_WARNING: オブジェクト Pt2() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                zPointWork(intCnt).X = Pt2(iC).X
                'UPGRADE_WARNING: オブジェクト zPointWork() の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                zPointWork(intCnt).Y = Pt2(iC).Y

            End If
        Next intCnt


        'UPGRADE_WARNING: オブジェクト lngValue5bk の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        lngValue5 = lngValue5bk
        'UPGRADE_WARNING: オブジェクト lngValue7bk の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        lngValue7 = lngValue7bk
        'UPGRADE_WARNING: オブジェクト lngValue3bk の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
        lngValue3 = lngValue3bk
        ' The sizes have just been restored, so DrawKigou sees the caller's lngValue3, lngValue5
        ' and lngValue7; sngValue9 keeps any 1 set above.
        DrawKigou(hdc)

	End Sub
End Class
