' Draws a rotated fan symbol onto a GDI device context, using values held in the class's shared
' fields: a pink pie outline, a thick base line ending in a filled black triangle, and, for type
' codes 41 or 42, an extra filled circle. Each shape is first built in local coordinates pointing
' along +X. Each point is then turned into radius and angle, rotated by lngValue6 degrees and
' placed around the converted centre (lngValue1, lngValue2). Face "L" cut points are written back
' into RAPointWork in model units and zPointWork in device units. lngValue5 is scaled only for the
' duration of the call and is restored before DrawKigou draws the frame.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei

	'****************************************************************
	'**  名称          : Private Sub DrawSymbolHoodEx
	'**  機能          : 換気扇記号 サークル（部分カット外枠＆ベース記号）
	'****************************************************************
	Private Sub DrawSymbolHoodEx(ByRef hdc As Integer)

		Dim BPen As Integer
		Dim OldPen As Integer
		Dim OldBrush As Integer
		Dim ZenpenHaba As Integer
		Dim ZenpenSenHaba As Integer
		Dim strPLine(4) As POINTAPI
		Dim PointCnt As Short

		' Polar scratch arrays with indices 0 to 4, filled by every rotation loop below, so the
		' face loop needs intFaceCnt_L of at most 4.
		Dim BPointW1(4) As Double
		Dim BPointD1(4) As Double
		Dim lngValue5_Save As Integer
		Dim intSpaceCharType_L As Short

		Dim i As Integer
		Dim strStringsP() As String = New String() {}
		Dim PointCntP As Short
		Dim DpiRitsu As Integer
		Dim SenHaba As Integer
		Dim p_DataP() As POINTAPI
		Dim DP_DataP() As POINTAPI
		Dim ii As Short
		Dim EnHankei As Short
		PointCntP = SplitStringByDelimiter(strStrings, strStringsP, ",")

		' Saved so the scaling below can be undone at the end; without the restore, each redraw
		' would multiply lngValue5 again.
		lngValue5_Save = lngValue5

		'* 表示座標変換
		'****************************
		'* 長さ‚中心座標


		If sngValue9 = 0 Then sngValue9 = 1

		' A zero factor is replaced by 1 just above and stays 1 afterwards. Example: lngValue5 100
		' with sngValue9 1.5 gives 150, and Scale_S 2 then gives 300. Scale_S only enlarges,
		' because it is applied only when above 1.
		lngValue5 = CInt(lngValue5 * sngValue9)

		If Scale_S > 1 Then
			lngValue5 = CInt(lngValue5 * (Scale_S))
		End If

		'****************************
		'* 図形の大きさの設定
		'* 円弧座標の生成

		intSpaceCharType_L = CShort(lngValue7)

		'*******************************************************************
		'* 半径

		strPLine(0).X = m2tW(lngValue5)
		' Points 0 and 1 are opposite corners of the pie's box, x from 0 to L and y from -L/2 to
		' L/2, so the circle touches the centre. Points 2 and 3 lie straight above and below the
		' circle's middle and are the radial ends.
		strPLine(0).Y = m2tW(CInt(lngValue5 / 2))
		strPLine(1).X = 0
		strPLine(1).Y = -m2tW(CInt(lngValue5 / 2))
		strPLine(2).X = m2tW(CInt(lngValue5 / 2))
		strPLine(2).Y = m2tW(CInt(lngValue5 / 2))
		strPLine(3).X = m2tW(CInt(lngValue5 / 2))
		strPLine(3).Y = -m2tW(CInt(lngValue5 / 2))

		' At the four diagonal angles the radial points move √2 farther out; for example (50, 50)
		' becomes CInt(70.71) = (71, 71).
		Select Case lngValue6
			Case Is = -135, -45, 45, 135
				strPLine(2).X = CInt(strPLine(2).X * (Math.Sqrt(2)))
				strPLine(2).Y = CInt(strPLine(2).Y * (Math.Sqrt(2)))
				strPLine(3).X = CInt(strPLine(3).X * (Math.Sqrt(2)))
				strPLine(3).Y = CInt(strPLine(3).Y * (Math.Sqrt(2)))
		End Select

		'**************************************
		'* 傾いていた場合 (X,Y)の座標
		For PointCnt = 0 To 3
			' Each point is split into radius and angle, the angle gets lngValue6 degrees added
			' (with π as 3.141592), and the point is placed around the centre. Y is subtracted
			' because device Y grows downward, so local (100, 0) at 90° lands at (cx, cy - 100).
			BPointW1(PointCnt) = Math.Sqrt((strPLine(PointCnt).X ^ 2) + (strPLine(PointCnt).Y ^ 2))
			BPointD1(PointCnt) = Atn2(CDblSafty(strPLine(PointCnt).Y), CDblSafty(strPLine(PointCnt).X))
			strPLine(PointCnt).X = CInt(m2tX(lngValue1) + (BPointW1(PointCnt) * Math.Cos(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
			strPLine(PointCnt).Y = CInt(m2tY(lngValue2) - (BPointW1(PointCnt) * Math.Sin(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
		Next

		'****************************************************************
		'* 始点座標移動
		Select Case lngValue6
			' For diagonal angles the box corners are overwritten with the rotated radial points,
			' so the box Pie uses is spanned by points 2 and 3.
			Case -135, -45, 45, 135
				'寸法外 0.70mmの時
				strPLine(0).X = strPLine(2).X
				strPLine(0).Y = strPLine(2).Y

				strPLine(1).X = strPLine(3).X
				strPLine(1).Y = strPLine(3).Y
		End Select

		'*******************************************************************
		'* 外円弧
		ZenpenSenHaba = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) '* r=0.25mm
		' Each object is selected, used, deselected and only then deleted, because a GDI object
		' still selected into the DC cannot be deleted.
		OldPen = SelectObject(hdc, ZenpenSenHaba)
		BPen = CreateSolidBrush(RGB(255, 139, 205))
		OldBrush = SelectObject(hdc, BPen)
		Pie(hdc, strPLine(0).X, strPLine(0).Y, strPLine(1).X, strPLine(1).Y, strPLine(2).X, strPLine(2).Y, strPLine(3).X, strPLine(3).Y)
		SelectObject(hdc, OldBrush)
		Call DeleteObject(BPen)
		SelectObject(hdc, OldPen)
		Call DeleteObject(ZenpenSenHaba)


		'*******************************************************************
		'* 直線を引く
		DpiRitsu = CInt(GetDeviceCaps(hdc, 88) / 96)
		SenHaba = CInt(2.25 * (1.0 * DpiRitsu))
		ZenpenSenHaba = CreatePen(0, SenHaba, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldPen = SelectObject(hdc, ZenpenSenHaba)

		' The base line runs from (-L, 0) on the far side to the centre itself.
		strPLine(0).X = -m2tW(lngValue5)
		strPLine(0).Y = 0
		strPLine(1).X = 0
		strPLine(1).Y = 0

		Select Case lngValue6
			Case -135, -45, 45, 135
				'寸法外 0.70mmの時(ベース直線の長さ)
				strPLine(0).X = -m2tW(lngValue5) + Math.Sqrt(2)						'寸法内
				strPLine(1).X = Math.Sqrt(2)
		End Select

		'*******************************************************************
		'* 直線を引く始点座標(strPLine(0).X,strPLine(0).Y)
		For PointCnt = 0 To 2
			BPointW1(PointCnt) = Math.Sqrt((strPLine(PointCnt).X ^ 2) + (strPLine(PointCnt).Y ^ 2))
			BPointD1(PointCnt) = Atn2(CDblSafty(strPLine(PointCnt).Y), CDblSafty(strPLine(PointCnt).X))
			strPLine(PointCnt).X = CInt(m2tX(lngValue1) + (BPointW1(PointCnt) * Math.Cos(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
			strPLine(PointCnt).Y = CInt(m2tY(lngValue2) - (BPointW1(PointCnt) * Math.Sin(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
		Next

		MoveToEx(hdc, strPLine(0).X, strPLine(0).Y, strPLine(2))
		LineTo(hdc, strPLine(1).X, strPLine(1).Y)

		SelectObject(hdc, OldPen)
		DeleteObject(ZenpenSenHaba)

		'*******************************************************************
		'* 黒色三角ベース(塗りつぶし)
		ZenpenSenHaba = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) '* r=0.25mm
		OldPen = SelectObject(hdc, ZenpenSenHaba)
		BPen = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldBrush = SelectObject(hdc, BPen)

		'* 三角形=>左Side
		strPLine(0).X = -m2tW(lngValue5)
		strPLine(0).Y = 0
		strPLine(1).X = -m2tW(CInt(lngValue5 * 0.7))
		strPLine(1).Y = m2tH(CInt(lngValue5 * 0.2))
		strPLine(2).X = -m2tW(CInt(lngValue5 * 0.7))
		strPLine(2).Y = -m2tH(CInt(lngValue5 * 0.2))

		For PointCnt = 0 To 2
			BPointW1(PointCnt) = Math.Sqrt((strPLine(PointCnt).X ^ 2) + (strPLine(PointCnt).Y ^ 2))
			BPointD1(PointCnt) = Atn2(CDblSafty(strPLine(PointCnt).Y), CDblSafty(strPLine(PointCnt).X))
			strPLine(PointCnt).X = CInt(m2tX(lngValue1) + (BPointW1(PointCnt) * Math.Cos(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
			strPLine(PointCnt).Y = CInt(m2tY(lngValue2) - (BPointW1(PointCnt) * Math.Sin(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
		Next

		' Polygon reads three consecutive POINTAPI values starting at strPLine(0).
		Polygon(hdc, strPLine(0), 3)
		SelectObject(hdc, OldBrush)
		Call DeleteObject(BPen)
		SelectObject(hdc, OldPen)
		Call DeleteObject(ZenpenSenHaba)


		' 分割線等の描画
		ReDim p_DataP(10)
		ReDim DP_DataP(10)

		'* カット座標を求める(元座標を退避)
		If intFaceCnt_L > 0 Then
			PointCnt = 0

			'* 距離座標を求める
			p_DataP(0).X = CInt(lngValue5 / 2)
			p_DataP(0).Y = 0
			p_DataP(1).X = CInt(lngValue5 / 2)
			p_DataP(1).Y = 0

			Select Case lngValue6
				Case -135, -45, 45, 135
					p_DataP(1).X = CInt(p_DataP(1).X * (Math.Sqrt(2)))
					p_DataP(1).Y = CInt(p_DataP(1).Y * (Math.Sqrt(2)))
			End Select

			DP_DataP(0).X = p_DataP(0).X
			DP_DataP(0).Y = p_DataP(0).Y
			DP_DataP(1).X = p_DataP(1).X
			DP_DataP(1).Y = p_DataP(1).Y

		End If

		'* 線を引く
		For PointCnt = 0 To intFaceCnt_L - 1 + 1
			BPointW1(PointCnt) = Math.Sqrt((p_DataP(PointCnt).X ^ 2) + (p_DataP(PointCnt).Y ^ 2))
			BPointD1(PointCnt) = Atn2(CDblSafty(p_DataP(PointCnt).Y), CDblSafty(p_DataP(PointCnt).X))
			p_DataP(PointCnt).X = CInt(lngValue1 + (BPointW1(PointCnt) * Math.Cos(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
			p_DataP(PointCnt).Y = CInt(lngValue2 - (BPointW1(PointCnt) * Math.Sin(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
		Next PointCnt

		For PointCnt = 0 To intFaceCnt_L - 1 + 1
			' Offsets are converted with m2tW/m2tH before rotating about the converted centre, so
			' zPointWork matches the drawn symbol.
			DP_DataP(PointCnt).X = m2tW(DP_DataP(PointCnt).X)
			DP_DataP(PointCnt).Y = m2tH(DP_DataP(PointCnt).Y)

			BPointW1(PointCnt) = Math.Sqrt((DP_DataP(PointCnt).X ^ 2) + (DP_DataP(PointCnt).Y ^ 2))
			BPointD1(PointCnt) = Atn2(CDblSafty(DP_DataP(PointCnt).Y), CDblSafty(DP_DataP(PointCnt).X))
			DP_DataP(PointCnt).X = CInt(m2tX(lngValue1) + (BPointW1(PointCnt) * Math.Cos(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
			DP_DataP(PointCnt).Y = CInt(m2tY(lngValue2) - (BPointW1(PointCnt) * Math.Sin(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
		Next PointCnt


		'****************************************************************
		'* 始点座標移動
		Select Case lngValue6
			' For diagonals, point 0 takes point 1's farther position in both arrays.
			Case -135, -45, 45, 135

				'寸法外 0.70mmの時
				p_DataP(0).X = p_DataP(1).X
				p_DataP(0).Y = p_DataP(1).Y

				DP_DataP(0).X = DP_DataP(1).X
				DP_DataP(0).Y = DP_DataP(1).Y
		End Select

		' ii never changes, so every one of the 21 ConPointWork slots marked "L" receives point 0,
		' and the other faces are left untouched.
		ii = 0
		'**************************
		'* 分割線座標を返す
		For PointCnt = 0 To 20
			If ConPointWork(PointCnt).Face = "L" Then
				RAPointWork(PointCnt).X = p_DataP(ii).X
				RAPointWork(PointCnt).Y = p_DataP(ii).Y

				zPointWork(PointCnt).X = DP_DataP(ii).X
				zPointWork(PointCnt).Y = DP_DataP(ii).Y



			End If

		Next PointCnt

		'*******************************************************************
		'* おおぞら(早版)スラッシュ・冷房能力Eco-Ecoボールを丸で消し込み
		If intSpaceCharType_L = 41 Or intSpaceCharType_L = 42 Then
			'*******************************************************************
			'* 円を描く
			ZenpenSenHaba = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) '* r=0.25mm
			OldPen = SelectObject(hdc, ZenpenSenHaba)
			' Type 41 fills the circle white and 42 fills it purple.
			Select Case intSpaceCharType_L
				Case 41
					BPen = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
				Case 42
					BPen = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
			End Select
			OldBrush = SelectObject(hdc, BPen)

			' The circle's radius is a third of the scaled width and its centre is pushed out by
			' half that radius. Example: L = 200 gives CInt(130.4) = 130, then 156, so the radius
			' is m2tW(52), i is 26, and the centre is at m2tW(126) on the axis.
			ZenpenHaba = CInt(lngValue5 * 0.652)
			i = 0

			ZenpenHaba = CInt(ZenpenHaba * 1.2)

			EnHankei = m2tW(CInt((ZenpenHaba / 3)))
			i = CInt(ZenpenHaba / 3 / 2)

			strPLine(0).X = m2tW(CInt(lngValue5 / 2 + i))
			strPLine(0).Y = 0
			strPLine(1).X = m2tW(CInt(lngValue5 / 2 + i))
			strPLine(1).Y = 0

			Select Case lngValue6
				Case -135, -45, 45, 135
					strPLine(1).X = CInt(strPLine(1).X * (Math.Sqrt(2)))
					strPLine(1).Y = CInt(strPLine(1).Y * (Math.Sqrt(2)))
			End Select

			'**************************************
			'* 傾いていた場合 (X,Y)の座標
			For PointCnt = 0 To 1
				BPointW1(PointCnt) = Math.Sqrt((strPLine(PointCnt).X ^ 2) + (strPLine(PointCnt).Y ^ 2))
				BPointD1(PointCnt) = Atn2(CDblSafty(strPLine(PointCnt).Y), CDblSafty(strPLine(PointCnt).X))
				strPLine(PointCnt).X = CInt(m2tX(lngValue1) + (BPointW1(PointCnt) * Math.Cos(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
				strPLine(PointCnt).Y = CInt(m2tY(lngValue2) - (BPointW1(PointCnt) * Math.Sin(BPointD1(PointCnt) + (lngValue6 * 3.141592 / 180))))
			Next
			'****************************************************************
			'* 始点座標移動
			Select Case lngValue6
				Case -135, -45, 45, 135
					'寸法外 0.70mmの時
					strPLine(0).X = strPLine(1).X
					strPLine(0).Y = strPLine(1).Y
			End Select

			PointCnt = 0
			' The circle is drawn in a square of side 2 × EnHankei around point 0.
			Ellipse(hdc, strPLine(PointCnt).X - EnHankei, strPLine(PointCnt).Y - EnHankei, strPLine(PointCnt).X + EnHankei, strPLine(PointCnt).Y + EnHankei)
			SelectObject(hdc, OldBrush)
			Call DeleteObject(BPen)
			SelectObject(hdc, OldPen)
			Call DeleteObject(ZenpenSenHaba)
		End If

		' Restored before DrawKigou, so the frame sees the unscaled length.
		lngValue5 = lngValue5_Save


		'* 角型一重枠の描画
		Call DrawKigou(hdc)
	End Sub
End Class
