' Draws a rotated air symbol onto a GDI device context, reading centre (lngValue1, lngValue2),
' width (lngValue5), rotation (lngValue6) and kind (lngValue7) from shared fields, and using
' strType to choose colours and arrow direction. A left-placed symbol is handed to DrawSymbolAir3.
' Otherwise, depending on the kind and on comma-separated fields of strStrings, it draws a circle,
' a narrow rectangle or a square, the latter two with a white inner panel, a thick grill line and
' a black arrowhead. Each shape is laid out around the origin, converted to polar form, turned by
' lngValue6 degrees and moved to the screen centre. lngValue5 is scaled only for the drawing and
' restored before the left-face connection points are recorded and DrawKigou runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

	'Airの天板図形
	Private Sub DrawSymbolAir2(ByRef hdc As Integer, ByRef strType As String)

		' These are GDI handles. Each pen and brush below is selected into hdc and used. The
		' previous object is then reselected before DeleteObject, because a GDI object should not
		' be deleted while it is still selected into a device context.
		Dim Brush, OldBrush, pen, OldPen As Integer

		' Local corner points: outer rectangle in 0–3, inner panel in 4–7, listed in the same
		' corner order. The array is reused for the grill line and arrowhead and holds screen
		' coordinates once rotated.
		Dim v(8) As POINTAPI
		Dim i, j As Short
		' Radius and angle of each point in polar form, filled just before that point is rotated.
		Dim HankeiA(8) As Double
		Dim HenkakuA(8) As Double
		Dim ww As Integer
		'2020/06/18 START
		Dim air_w As Integer
		'2020/06/18 END

		Dim AIRTF As Short

		'Airの条件種類
		AIRTF = lngValue7

		'符号が左の時
		If lngKigouPos = 1 Then
			' The left-position case returns at once, so none of the scaling, the restore or
			' DrawKigou below runs on this path.
			DrawSymbolAir3(hdc, strType)
			Exit Sub

		End If

		'ワークに待避
		'Addstart 2010/09/28 H-BAR対応（20100928)
		ww = lngValue5
		'Addend 2010/09/28 H-BAR対応（20100928)

		'Airの幅が無かった時
		If sngValue9 = 0 Then
			' A zero factor would collapse the width to nothing. It is forced to 1, and the shared
			' field keeps that 1 after the call.
			sngValue9 = 1
		End If

		' Example: lngValue5 = 200 and sngValue9 = 1.5 give 300, and Scale_S = 2 then makes 600.
		lngValue5 = lngValue5 * sngValue9
		'Addstart 2009/09/11
		If Scale_S > 1 Then
			' Scale_S only enlarges; a value of 1 or less leaves the width unchanged.
			lngValue5 = lngValue5 * Scale_S
		End If
		'Addend 2009/09/11



		If (AIRTF = 1) Then
			'楕円()を使用して角形にする

			pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
			OldPen = SelectObject(hdc, pen)

			If strType = "Out" Then
				Brush = CreateSolidBrush(VB.RGB(0, 102, 255))
			ElseIf strType = "Fan" Then
				Brush = CreateSolidBrush(VB.RGB(255, 255, 255))
			Else
				Brush = CreateSolidBrush(VB.RGB(255, 139, 205))
			End If

			OldBrush = SelectObject(hdc, Brush)
			' Radius is lngValue5 × 0.652 / 3 in model units. For 600, longAir = CInt(391.2) = 391
			' and the radius is CInt(130.33) = 130. m2tW and m2tH convert it separately, and
			' lngValue6 has no effect on this shape.
			Dim longAir As Integer = CInt(lngValue5 * 0.652)
			Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(longAir / 3)), m2tY(lngValue2) - m2tH(CInt(longAir / 3)), m2tX(lngValue1) + m2tW(CInt(longAir / 3)), m2tY(lngValue2) + m2tH(CInt(longAir / 3)))


			Call SelectObject(hdc, OldBrush)

			Call DeleteObject(Brush)

			Call SelectObject(hdc, OldPen)

			Call DeleteObject(pen)


		ElseIf (AIRTF = 3) Then
			'楕円が逃げの時

			pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
			OldPen = SelectObject(hdc, pen)

			' This kind has no Fan case, so Fan falls through to the pink brush.
			If strType = "Out" Then
				Brush = CreateSolidBrush(VB.RGB(0, 102, 255))
			Else
				Brush = CreateSolidBrush(VB.RGB(255, 139, 205))
			End If

			OldBrush = SelectObject(hdc, Brush)
			Dim longAir As Integer = CInt(lngValue5 * 0.652)
			Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(longAir / 3)), m2tY(lngValue2) - m2tH(CInt(longAir / 3)), m2tX(lngValue1) + m2tW(CInt(longAir / 3)), m2tY(lngValue2) + m2tH(CInt(longAir / 3)))


			Call SelectObject(hdc, OldBrush)

			Call DeleteObject(Brush)

			Call SelectObject(hdc, OldPen)

			Call DeleteObject(pen)


		Else


			'PG-ALL-0135-20カン天板記号の逃げ対応する 20140903 Start
			Dim Code1() As String
			ReDim Code1(-1)
			Dim Have_oudan_kesu As Short
			Have_oudan_kesu = 0
			Dim Cnt1 As Short
			' Code1 and Code are the same split of strStrings. Cnt1 > 4 guards field 4, which
			' selects the AirOut3/AirIn3 narrow layout.
			Cnt1 = BasCommon.SplitStringByDelimiter(strStrings, Code1, ",")
			If Cnt1 > 4 Then
				If Code1(4) = "AirOut3" Or Code1(4) = "AirIn3" Then
					Have_oudan_kesu = 1

				End If

			End If


			Dim Code() As String
			ReDim Code(-1)
			Dim AirGrillLineF As Short
			AirGrillLineF = 0


			Dim Cnt As Short
			Cnt = BasCommon.SplitStringByDelimiter(strStrings, Code, ",")


			'グリルラインありのフラグを判断する
			If Cnt > 3 Then
				' IndexOf must be 0 or greater, so text that contains ﾗｲﾝ形 anywhere, including
				' at the start, sets the flag.
				If Code(3).IndexOf("ﾗｲﾝ形") >= 0 Then
					AirGrillLineF = 1

				End If

				' A value of "a" in field 1 also counts as a grill line. Because the narrow branch
				' needs Cnt1 > 4 on the same string, Code(1) is always present when it is read
				' again for the fill colour.
				If Code(1) = "a" Then
					AirGrillLineF = 1

				End If

			End If
			'PG-ALL-0135-20カン天板記号の逃げ対応する 20140903 End

			'AirOut3、AirIn3の場合
			If Have_oudan_kesu = 1 Then

				' Narrow layout: the half-width is 0.4 × m2tW(lngValue5/2). The height factor is 1
				' with a grill line and 0.8 without, so the grill-line version is taller.
				If AirGrillLineF = 1 Then

					'グリルラインありの時の制御
					v(0).X = (0 - m2tW(CInt(lngValue5 / 2))) * 0.8 * 0.5
					v(0).Y = (0 - m2tH(CInt(lngValue5 / 2))) * 1
					v(1).X = (0 - m2tW(CInt(lngValue5 / 2))) * 0.8 * 0.5
					v(1).Y = m2tH(CInt(lngValue5 / 2)) * 1
					v(2).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(2).Y = m2tH(CInt(lngValue5 / 2)) * 1
					v(3).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(3).Y = (0 - m2tH(CInt(lngValue5 / 2))) * 1
					' Inner corners are stepped in from the outer ones by a quarter-width, using
					' the same factors.
					v(4).X = v(0).X + m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(4).Y = v(0).Y + m2tH(CInt(lngValue5 / 4)) * 1
					v(5).X = v(0).X + m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(5).Y = v(2).Y - m2tH(CInt(lngValue5 / 4)) * 1
					v(6).X = v(2).X - m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(6).Y = v(2).Y - m2tH(CInt(lngValue5 / 4)) * 1
					v(7).X = v(2).X - m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(7).Y = v(0).Y + m2tH(CInt(lngValue5 / 4)) * 1


				Else
					'-------------------
					v(0).X = (0 - m2tW(CInt(lngValue5 / 2))) * 0.8 * 0.5
					v(0).Y = (0 - m2tH(CInt(lngValue5 / 2))) * 0.8
					v(1).X = (0 - m2tW(CInt(lngValue5 / 2))) * 0.8 * 0.5
					v(1).Y = m2tH(CInt(lngValue5 / 2)) * 0.8
					v(2).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(2).Y = m2tH(CInt(lngValue5 / 2)) * 0.8
					v(3).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(3).Y = (0 - m2tH(CInt(lngValue5 / 2))) * 0.8
					v(4).X = v(0).X + m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(4).Y = v(0).Y + m2tH(CInt(lngValue5 / 4)) * 0.8
					v(5).X = v(0).X + m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(5).Y = v(2).Y - m2tH(CInt(lngValue5 / 4)) * 0.8
					v(6).X = v(2).X - m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(6).Y = v(2).Y - m2tH(CInt(lngValue5 / 4)) * 0.8
					v(7).X = v(2).X - m2tW(CInt(lngValue5 / 4)) * 0.8 * 0.5
					v(7).Y = v(0).Y + m2tH(CInt(lngValue5 / 4)) * 0.8

				End If


				' Each point is turned about the local origin by lngValue6 degrees and moved to
				' the screen centre. Y is subtracted because screen Y grows downward, so a
				' positive angle turns counter-clockwise on screen.
				For j = 0 To 7

					HankeiA(j) = Math.Sqrt(Math.Pow(CDbl(v(j).X), 2) + Math.Pow(CDbl(v(j).Y), 2))
					HenkakuA(j) = Atn2(CDblSafty(v(j).Y), CDblSafty(v(j).X))
					v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + lngValue6 * 3.141592 / 180)
					v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + lngValue6 * 3.141592 / 180)
				Next j

				'一番外枠
				pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)

				If strType = "Out" Then
					' An Out symbol whose field 1 is "a" is filled orange instead of blue.
					If Code(1) = "a" Then
						Brush = CreateSolidBrush(VB.RGB(255, 150, 63))
					Else
						Brush = CreateSolidBrush(VB.RGB(0, 102, 255))
					End If
				ElseIf strType = "Fan" Then
					Brush = CreateSolidBrush(VB.RGB(255, 255, 255))
				Else
					Brush = CreateSolidBrush(VB.RGB(255, 139, 205))
				End If

				OldBrush = SelectObject(hdc, Brush)
				' Polygon reads the four outer corners starting at v(0).
				Call Polygon(hdc, v(0), 4)

				Call SelectObject(hdc, OldBrush)

				Call DeleteObject(Brush)

				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)

				'グリルの分分のブラシ
				pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)

				Brush = CreateSolidBrush(VB.RGB(255, 255, 255))

				OldBrush = SelectObject(hdc, Brush)
				' The inner panel starts at v(4) and is filled white over the coloured outer
				' shape.
				Call Polygon(hdc, v(4), 4)

				Call SelectObject(hdc, OldBrush)

				Call DeleteObject(Brush)

				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)


				'グリル
				Dim WW_dpi As Integer
				' WW_dpi is the DPI ratio to 96, rounded to an integer. The pen width is CInt(2.25
				' × WW_dpi): 96 dpi gives 2 pixels, and 192 dpi gives CInt(4.5) = 4 because CInt
				' rounds halves to even.
				WW_dpi = CInt(GetDeviceCaps(hdc, LOGPIXELSX) / 96)
				Dim tate_dpi As Integer
				tate_dpi = CInt(2.25 * (1 * WW_dpi))

				pen = CreatePen(PS_SOLID, tate_dpi, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)


				' air_w = 1.5 × lngValue5, so 600 gives 900. The line runs along local +X from the
				' rectangle's right edge to 0.5 × m2tW(900) for Out/Fan, or 0.7 × m2tW(900)
				' otherwise.
				air_w = CInt(lngValue5 + lngValue5 / 2)

				If strType = "Out" Or strType = "Fan" Then
					v(0).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(0).Y = 0
					v(1).X = m2tW(air_w) * 0.5
					v(1).Y = 0
				Else
					v(0).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(0).Y = 0
					v(1).X = m2tW(air_w) * 0.7
					v(1).Y = 0
				End If


				For j = 0 To 1

					HankeiA(j) = Math.Sqrt(Math.Pow(CDbl(v(j).X), 2) + Math.Pow(CDbl(v(j).Y), 2))
					HenkakuA(j) = Atn2(CDblSafty(v(j).Y), CDblSafty(v(j).X))
					v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + lngValue6 * 3.141592 / 180)
					v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + lngValue6 * 3.141592 / 180)
				Next j

				' MoveToEx writes the previous position into v(3), which is not read again
				' afterwards.
				MoveToEx(hdc, v(0).X, v(0).Y, v(3))
				LineTo(hdc, v(1).X, v(1).Y)


				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)

				'渡り線
				pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)

				Brush = CreateSolidBrush(VB.RGB(0, 0, 0))
				OldBrush = SelectObject(hdc, Brush)

				' For Out/Fan the tip lies at 0.7 × m2tW(air_w), past a base at m2tW(air_w/2), so
				' the arrow points away. Otherwise the tip sits on the rectangle edge with the
				' base further out, so it points in. The base half-height m2tW(0.2 × lngValue5)
				' uses m2tW even though it is a Y offset.
				If strType = "Out" Or strType = "Fan" Then
					v(0).X = m2tW(air_w) * 0.7
					v(0).Y = 0
					v(1).X = m2tW(CInt(air_w * 0.5))
					v(1).Y = m2tW(CInt(lngValue5 * 0.2))
					v(2).X = m2tW(CInt(air_w * 0.5))
					v(2).Y = 0 - m2tW(CInt(lngValue5 * 0.2))
				Else
					v(0).X = m2tW(CInt(lngValue5 / 2)) * 0.8 * 0.5
					v(0).Y = 0
					v(1).X = m2tW(CInt(lngValue5 / 2 * 0.8))
					v(1).Y = m2tW(CInt(lngValue5 * 0.2))
					v(2).X = m2tW(CInt(lngValue5 / 2 * 0.8))
					v(2).Y = 0 - m2tW(CInt(lngValue5 * 0.2))
				End If

				For j = 0 To 2

					HankeiA(j) = Math.Sqrt(Math.Pow(CDbl(v(j).X), 2) + Math.Pow(CDbl(v(j).Y), 2))
					HenkakuA(j) = Atn2(CDblSafty(v(j).Y), CDblSafty(v(j).X))
					v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + lngValue6 * 3.141592 / 180)
					v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + lngValue6 * 3.141592 / 180)
				Next j



				' Three points from v(0), filled with the black brush.
				Call Polygon(hdc, v(0), 3)

				Call SelectObject(hdc, OldBrush)

				Call DeleteObject(Brush)

				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)


			Else
				'矩形Airの時

				'カーテンエアー型の場合は作成し直し
				Dim R As Short
				R = 0
				R = 0
				Dim Code2() As String
				ReDim Code2(-1)
				Dim Cnt2 As Short
				Cnt2 = SplitStringByDelimiter(strStrings, Code2, ",")
				' Field 11 equal to "ZEN" sets R, which keeps the grill line and arrowhead at
				' lngValue6. Otherwise they are turned a further 45°, outward along a diagonal of
				' the square.
				If Cnt2 > 11 Then
					If Code2(11) = "ZEN" Then
						R = 1

					End If
				End If


				' Square layout: both axes use 0.8, and the inner square is stepped in by 0.8 × a
				' quarter-width.
				v(0).X = (0 - m2tW(CInt(lngValue5 / 2))) * 0.8
				v(0).Y = (0 - m2tH(CInt(lngValue5 / 2))) * 0.8
				v(1).X = (0 - m2tW(CInt(lngValue5 / 2))) * 0.8
				v(1).Y = m2tH(CInt(lngValue5 / 2)) * 0.8
				v(2).X = m2tW(CInt(lngValue5 / 2)) * 0.8
				v(2).Y = m2tH(CInt(lngValue5 / 2)) * 0.8
				v(3).X = m2tW(CInt(lngValue5 / 2)) * 0.8
				v(3).Y = (0 - m2tH(CInt(lngValue5 / 2))) * 0.8
				v(4).X = v(0).X + m2tW(CInt(lngValue5 / 4)) * 0.8
				v(4).Y = v(0).Y + m2tH(CInt(lngValue5 / 4)) * 0.8
				v(5).X = v(0).X + m2tW(CInt(lngValue5 / 4)) * 0.8
				v(5).Y = v(2).Y - m2tH(CInt(lngValue5 / 4)) * 0.8
				v(6).X = v(2).X - m2tW(CInt(lngValue5 / 4)) * 0.8
				v(6).Y = v(2).Y - m2tH(CInt(lngValue5 / 4)) * 0.8
				v(7).X = v(2).X - m2tW(CInt(lngValue5 / 4)) * 0.8
				v(7).Y = v(0).Y + m2tH(CInt(lngValue5 / 4)) * 0.8
				For j = 0 To 7

					HankeiA(j) = Math.Sqrt(Math.Pow(CDbl(v(j).X), 2) + Math.Pow(CDbl(v(j).Y), 2))
					HenkakuA(j) = Atn2(CDblSafty(v(j).Y), CDblSafty(v(j).X))
					v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + lngValue6 * 3.141592 / 180)
					v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + lngValue6 * 3.141592 / 180)
				Next j


				pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)

				If strType = "Out" Then
					Brush = CreateSolidBrush(VB.RGB(0, 102, 255))
				ElseIf strType = "Fan" Then
					Brush = CreateSolidBrush(VB.RGB(255, 255, 255))
				Else
					Brush = CreateSolidBrush(VB.RGB(255, 139, 205))
				End If

				OldBrush = SelectObject(hdc, Brush)
				Call Polygon(hdc, v(0), 4)

				Call SelectObject(hdc, OldBrush)

				Call DeleteObject(Brush)

				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)

				'グリルの分分のブラシ
				pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)

				Brush = CreateSolidBrush(VB.RGB(255, 255, 255))

				OldBrush = SelectObject(hdc, Brush)
				Call Polygon(hdc, v(4), 4)

				Call SelectObject(hdc, OldBrush)

				Call DeleteObject(Brush)

				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)


				'グリル ================
				Dim WW_dpi As Integer
				WW_dpi = CInt(GetDeviceCaps(hdc, LOGPIXELSX) / 96)
				Dim tate_dpi As Integer
				tate_dpi = CInt(2.25 * (1 * WW_dpi))

				pen = CreatePen(PS_SOLID, tate_dpi, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)


				' air_w = 1.4 × lngValue5, so 600 gives 840. Both R branches below set identical
				' points; only the rotation that follows differs.
				air_w = CInt(lngValue5 + lngValue5 / 2 * 0.8)

				If R = 1 Then
					v(0).X = m2tW(CInt(lngValue5 / 2))
					v(0).Y = 0
					v(1).X = m2tW(air_w)
					v(1).Y = 0
				Else
					v(0).X = m2tW(CInt(lngValue5 / 2))
					v(0).Y = 0
					v(1).X = m2tW(air_w)
					v(1).Y = 0
				End If


				For j = 0 To 1

					HankeiA(j) = Math.Sqrt(Math.Pow(CDbl(v(j).X), 2) + Math.Pow(CDbl(v(j).Y), 2))
					HenkakuA(j) = Atn2(CDblSafty(v(j).Y), CDblSafty(v(j).X))

					'2020/06/18 START
					If R = 1 Then
						v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + lngValue6 * 3.141592 / 180)
						v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + lngValue6 * 3.141592 / 180)
					Else
						' The extra 45° is applied only to the grill line and arrowhead, while the
						' square itself stays at lngValue6.
						v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + (lngValue6 + 45) * 3.141592 / 180)
						v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + (lngValue6 + 45) * 3.141592 / 180)
					End If
					'2020/06/18 END

				Next j

				MoveToEx(hdc, v(0).X, v(0).Y, v(3))
				LineTo(hdc, v(1).X, v(1).Y)


				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)


				pen = CreatePen(PS_SOLID, 1, VB.RGB(0, 0, 0))
				OldPen = SelectObject(hdc, pen)

				Brush = CreateSolidBrush(VB.RGB(0, 0, 0))
				OldBrush = SelectObject(hdc, Brush)

				' Example with lngValue5 = 600: for Out/Fan the tip is at m2tW(840), the base at
				' m2tW(660) and the half-height m2tW(120). Otherwise the tip is at m2tW(300) and
				' the base at m2tW(480).
				If strType = "Out" Or strType = "Fan" Then
					v(0).X = m2tW(air_w)
					v(0).Y = 0
					v(1).X = m2tW(CInt(lngValue5 * 0.7 + lngValue5 / 2 * 0.8))
					v(1).Y = m2tW(CInt(lngValue5 * 0.2))
					v(2).X = m2tW(CInt(lngValue5 * 0.7 + lngValue5 / 2 * 0.8))
					v(2).Y = 0 - m2tW(CInt(lngValue5 * 0.2))
				Else
					v(0).X = m2tW(CInt(lngValue5 / 2))
					v(0).Y = 0
					v(1).X = m2tW(CInt(lngValue5 * 0.8))
					v(1).Y = m2tW(CInt(lngValue5 * 0.2))
					v(2).X = m2tW(CInt(lngValue5 * 0.8))
					v(2).Y = 0 - m2tW(CInt(lngValue5 * 0.2))
				End If

				For j = 0 To 2

					HankeiA(j) = Math.Sqrt(Math.Pow(CDbl(v(j).X), 2) + Math.Pow(CDbl(v(j).Y), 2))
					HenkakuA(j) = Atn2(CDblSafty(v(j).Y), CDblSafty(v(j).X))

					'2020/06/18 START
					If R = 1 Then
						v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + lngValue6 * 3.141592 / 180)
						v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + lngValue6 * 3.141592 / 180)
					Else
						v(j).X = m2tX(lngValue1) + HankeiA(j) * Math.Cos(HenkakuA(j) + (lngValue6 + 45) * 3.141592 / 180)
						v(j).Y = m2tY(lngValue2) - HankeiA(j) * Math.Sin(HenkakuA(j) + (lngValue6 + 45) * 3.141592 / 180)
					End If
					'2020/06/18 END
				Next j

				Call Polygon(hdc, v(0), 3)

				Call SelectObject(hdc, OldBrush)

				Call DeleteObject(Brush)

				Call SelectObject(hdc, OldPen)

				Call DeleteObject(pen)

			End If

		End If


		'V(0)の待避用なので必ず+1
		Dim t1(10), t2(10) As POINTAPI
		'  Add start 2018/11/07
		If intFaceCnt_L > 0 Then
			' t1 and t2 hold 11 points. Only index 0 is set explicitly, and the other entries keep
			' the zero default of a new structure array, so every point starts at the origin with
			' radius zero.
			i = 0
			t1(i).X = 0
			t1(i).Y = 0
			t2(i).X = t1(i).X
			t2(i).Y = t1(i).Y
		End If
		'   Add End   2018/11/07
		'終端座標データを待避
		'for-s 2018/11/07
		For i = 0 To intFaceCnt_L - 1

			HankeiA(i) = Math.Sqrt(Math.Pow(CDbl(t1(i).X), 2) + Math.Pow(CDbl(t1(i).Y), 2))
			HenkakuA(i) = Atn2(CDblSafty(t1(i).Y), CDblSafty(t1(i).X))
			' t1 is rotated in model units about (lngValue1, lngValue2) with no m2t conversion. t2
			' below is converted to screen units first and rotated about the screen centre.
			t1(i).X = lngValue1 + HankeiA(i) * Math.Cos(HenkakuA(i) + lngValue6 * 3.141592 / 180)
			t1(i).Y = lngValue2 - HankeiA(i) * Math.Sin(HenkakuA(i) + lngValue6 * 3.141592 / 180)
		Next i
		'for-e 2018/11/07
		'壁外面の場合、座標定義の始点座標は内側となるため、I=0番の座標を元に
		'Offsetして、壁の通り寸法を求める
		'for-s 2018/11/07
		For i = 0 To intFaceCnt_L - 1

			t2(i).X = m2tW(t2(i).X)
			t2(i).Y = m2tH(t2(i).Y)

			HankeiA(i) = Math.Sqrt(Math.Pow(CDbl(t2(i).X), 2) + Math.Pow(CDbl(t2(i).Y), 2))
			HenkakuA(i) = Atn2(CDblSafty(t2(i).Y), CDblSafty(t2(i).X))
			t2(i).X = m2tX(lngValue1) + HankeiA(i) * Math.Cos(HenkakuA(i) + lngValue6 * 3.141592 / 180)
			t2(i).Y = m2tY(lngValue2) - HankeiA(i) * Math.Sin(HenkakuA(i) + lngValue6 * 3.141592 / 180)
		Next
		'for-e 2018/11/07
		'終端座標データを待避

		Dim iL As Short
		' iL is never advanced, so every ConPointWork entry 0–20 with Face "L" receives t1(0) and
		' t2(0). Entries on other faces are left untouched.
		iL = 0
		For i = 0 To 20
			If ConPointWork(i).Face = "L" Then
				RAPointWork(i).X = t1(iL).X
				RAPointWork(i).Y = t1(iL).Y

				zPointWork(i).X = t2(iL).X
				zPointWork(i).Y = t2(iL).Y

			End If
		Next

		' Restoring from ww undoes the sngValue9 and Scale_S scaling, so repeated calls do not
		' compound the width, and DrawKigou sees the unscaled value.
		lngValue5 = ww

		DrawKigou(hdc)

	End Sub
End Class
