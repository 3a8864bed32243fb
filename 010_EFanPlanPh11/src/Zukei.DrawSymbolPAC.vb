' Draws a rotated rectangular symbol with optional direction arrows on a GDI device context, and
' computes where its connection points sit. The rectangle is built around the origin in model
' units, scaled, converted with m2tW/m2tH, rotated by lngValue6 degrees and moved to the device
' position of (lngValue1, lngValue2), then filled with a colour chosen from strColorCodeName.
' Connection points for the L, U, R, D and C faces are placed from the codes in ConPointWork and
' written back into RAPointWork (model units) and zPointWork (device units) at the same indexes.
' The size fields are scaled for the whole call and restored at the end, just before DrawKigouBox
' draws over the same device context.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei


	''' <summary>
	''' Reads the symbol's fields (position, size, angle, face counts, colour name, strStrings) and
	''' needs ConPointWork, RAPointWork and zPointWork to have at least 21 entries and each
	''' intFaceCnt_* to be at most 11, the size of the point arrays.
	''' </summary>
	Private Sub DrawSymbolPAC(ByRef hdc As Integer)
		Dim i As Integer
		Dim n As Short
		Dim N2 As Integer
		Dim S As Integer
		Dim T As Integer
		Dim j As Short
		Dim M As Short
		Dim N7 As Short
		Dim arrOption() As Short
		Dim arrVal() As Short
		Dim N1 As Short
		Dim k As Short
		Dim objbrush As Long
		Dim X1 As Long
		Dim objOldBrush As Long
		Dim OldPen As Long
		Dim lw2Buf As Long
		Dim NewPen As Long
		Dim intVal1 As Integer
		Dim LW1 As Single
		Dim LW2a As Single
		Dim LW2 As Single
		Dim dmy, dmy2, dmy3, dmy4 As Integer
		Dim YBuf As Long
		Dim X2, X3, Y1, Y2, Y3, X4, Y4, Y5 As Long
		Dim intNum As Short
		Dim OldString As String

		Dim varPoint(50) As basZumen.POINTAPI
		Dim dblL(11), dblSita(11) As Double
		Dim strArray(-1) As String
		Dim aPoint(10) As basZumen.POINTAPI
		Dim bPoint(10) As basZumen.POINTAPI
		Dim cPoint(10) As basZumen.POINTAPI
		Dim dPoint(10) As basZumen.POINTAPI
		Dim ePoint(10) As basZumen.POINTAPI
		Dim aPoint2(10) As basZumen.POINTAPI
		Dim bPoint2(10) As basZumen.POINTAPI
		Dim cPoint2(10) As basZumen.POINTAPI
		Dim dPoint2(10) As basZumen.POINTAPI
		Dim ePoint2(10) As basZumen.POINTAPI
		Dim pPoints1(50) As basZumen.POINTAPI

		'カンマデリミタで項目を分離()
		n = SplitStringByDelimiter(strStrings, strArray, ",")

		' Keep the unscaled width, height, arrow gap and arrow length so they can be put back
		' after drawing; without this, every redraw would multiply the size again.
		dmy = lngValue5
		dmy2 = lngValue7
		dmy3 = lngValue3
		dmy4 = lngValue4

		' A zero scale factor is treated as 1, and that 1 stays in sngValue9 after the call.
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = lngValue5 * sngValue9
		lngValue7 = lngValue7 * sngValue9
		' Scale_S only enlarges; values of 1 or less leave the size as it is.
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If

		'縦横方向
		varPoint(0).X = (0 - lngValue5) / 2
		' Corners run top-left, top-right, bottom-right, bottom-left around the centre with Y
		' pointing up, e.g. width 200, height 100 gives (-100,50), (100,50), (100,-50),
		' (-100,-50).
		varPoint(0).Y = (lngValue7) / 2

		varPoint(1).X = lngValue5 / 2
		varPoint(1).Y = (lngValue7) / 2

		varPoint(2).X = lngValue5 / 2
		varPoint(2).Y = (0 - lngValue7) / 2

		varPoint(3).X = (0 - lngValue5) / 2
		varPoint(3).Y = (0 - lngValue7) / 2

		' S + 1 is the vertex count given to Polygon and T is the last corner index to transform,
		' so both must stay 3 for a four-corner outline.
		S = 3
		T = 3

		If intFaceCnt_L > 0 Then
			j = 0
			For i = 0 To 20
				' A bare "L" face code anywhere in the first 21 entries switches the whole left
				' face to even spacing; otherwise each code carries a digit giving the position in
				' tenths of the edge.
				If AnsiLeftB(ConPointWork(i).Face, 1) = "L" And AnsiLenB(ConPointWork(i).Face) = 1 Then
					j = 1
					Exit For
				End If
			Next i
			If j = 1 Then
				' Even spacing divides the edge into count + 1 gaps, e.g. height 100 with 3 points
				' gives LW1 = 25 and Y = 25, 0, -25 from the top down.
				LW1 = (varPoint(0).Y - varPoint(3).Y) / (intFaceCnt_L + 1)

				For i = 0 To intFaceCnt_L - 1
					aPoint(i).X = varPoint(0).X
					aPoint(i).Y = varPoint(0).Y - LW1 * (i + 1)
					aPoint2(i).X = aPoint(i).X
					aPoint2(i).Y = aPoint(i).Y
				Next
			Else
				' Tenths are measured down from the top corner, e.g. height 100 and code "L3" give
				' LW1 = 10 and Y = 50 - 30 = 20; a point that would fall below the bottom corner
				' is clamped to it.
				LW1 = (varPoint(0).Y - varPoint(3).Y) / 10
				M = 0
				For i = 0 To intFaceCnt_L - 1
					' M starts each search after the entry used last, so the i-th point comes from
					' the i-th "L" entry in table order; if no entry is found the point keeps its
					' zero start value.
					For k = M To 20
						If AnsiLeftB(ConPointWork(k).Face, 1) = "L" Then
							intNum = CIntSafty(AnsiMidB(ConPointWork(k).Face, 2, 1))
							aPoint(i).X = varPoint(0).X
							aPoint(i).Y = varPoint(0).Y - LW1 * intNum

							' On an edge shorter than ten units a tenth is under one unit, so a
							' point that coincides with the previous one is instead placed one
							' unit per digit below the top.
							If LW1 < 1 And i > 0 Then
								If aPoint(i - 1).Y = aPoint(i).Y Then
									aPoint(i).Y = varPoint(0).Y - 1.0 * intNum
								End If
							End If

							If aPoint(i).Y < varPoint(3).Y Then
								aPoint(i).Y = varPoint(3).Y
							End If

							aPoint2(i).X = aPoint(i).X
							aPoint2(i).Y = aPoint(i).Y
							M = k + 1
							Exit For
						End If
					Next k
				Next i
			End If
		End If

		If intFaceCnt_U > 0 Then '正面
			j = 0
			For i = 0 To 20
				If AnsiLeftB(ConPointWork(i).Face, 1) = "U" And AnsiLenB(ConPointWork(i).Face) = 1 Then
					j = 1
					Exit For
				End If
			Next i
			If j = 1 Then
				LW1 = (varPoint(1).X - varPoint(0).X) / (intFaceCnt_U + 1)

				For i = 0 To intFaceCnt_U - 1
					bPoint(i).X = varPoint(0).X + LW1 * (i + 1)
					' On a symbol wider than 1.5 times its height the evenly spaced points move
					' left by half a gap, e.g. width 300, height 100, two points: LW1 = 100 and X
					' = -100 and 0 instead of -50 and 50.
					If lngValue5 > lngValue7 * 1.5 Then
						bPoint(i).X = bPoint(i).X - LW1 / 2
					End If

					bPoint(i).Y = varPoint(0).Y
					bPoint2(i).X = bPoint(i).X
					bPoint2(i).Y = bPoint(i).Y
				Next
			Else
				LW1 = (varPoint(1).X - varPoint(0).X) / 10
				M = 0
				For i = 0 To intFaceCnt_U - 1
					For k = M To 20
						If AnsiLeftB(ConPointWork(k).Face, 1) = "U" Then
							intNum = CIntSafty(AnsiMidB(ConPointWork(k).Face, 2, 1))
							' Top-face tenths are counted leftward from the top-right corner and
							' clamped at the left edge.
							bPoint(i).X = varPoint(1).X - LW1 * intNum
							bPoint(i).Y = varPoint(1).Y

							If bPoint(i).X < varPoint(0).X Then
								bPoint(i).X = varPoint(0).X
							End If
							bPoint2(i).X = bPoint(i).X
							bPoint2(i).Y = bPoint(i).Y
							M = k + 1
							Exit For
						End If
					Next k
				Next i
			End If
		End If

		If intFaceCnt_R > 0 Then
			j = 0
			For i = 0 To 20
				If AnsiLeftB(ConPointWork(i).Face, 1) = "R" And AnsiLenB(ConPointWork(i).Face) = 1 Then
					j = 1
					Exit For
				End If
			Next i
			If j = 1 Then
				' Right-face even spacing runs from the top down, like the left face.
				LW1 = (varPoint(0).Y - varPoint(3).Y) / (intFaceCnt_R + 1)
				For i = 0 To intFaceCnt_R - 1
					cPoint(i).X = varPoint(1).X
					cPoint(i).Y = varPoint(0).Y - LW1 * (i + 1)
					cPoint2(i).X = cPoint(i).X
					cPoint2(i).Y = cPoint(i).Y
				Next
			Else
				LW1 = (varPoint(0).Y - varPoint(3).Y) / 10
				M = 0
				For i = 0 To intFaceCnt_R - 1
					For k = M To 20
						If AnsiLeftB(ConPointWork(k).Face, 1) = "R" Then
							intNum = CIntSafty(AnsiMidB(ConPointWork(k).Face, 2, 1))
							' Right-face tenths are counted upward from the bottom-right corner
							' and clamped at the top.
							cPoint(i).X = varPoint(2).X
							cPoint(i).Y = varPoint(2).Y + LW1 * intNum

							If cPoint(i).Y > varPoint(1).Y Then
								cPoint(i).Y = varPoint(1).Y
							End If

							cPoint2(i).X = cPoint(i).X
							cPoint2(i).Y = cPoint(i).Y
							M = k + 1
							Exit For
						End If
					Next k
				Next i
			End If
		End If

		If intFaceCnt_D > 0 Then
			j = 0
			For i = 0 To 20
				If AnsiLeftB(ConPointWork(i).Face, 1) = "D" And AnsiLenB(ConPointWork(i).Face) = 1 Then
					j = 1
					Exit For
				End If
			Next i
			If j = 1 Then
				' Bottom-face even spacing runs from the left with the same half-gap shift for
				' wide symbols as the top face.
				LW1 = (varPoint(1).X - varPoint(0).X) / (intFaceCnt_D + 1)
				For i = 0 To intFaceCnt_D - 1
					dPoint(i).X = varPoint(0).X + LW1 * (i + 1)
					If lngValue5 > lngValue7 * 1.5 Then
						dPoint(i).X = dPoint(i).X - LW1 / 2
					End If

					dPoint(i).Y = varPoint(3).Y
					dPoint2(i).X = dPoint(i).X
					dPoint2(i).Y = dPoint(i).Y
				Next
			Else
				LW1 = (varPoint(1).X - varPoint(0).X) / 10
				M = 0
				For i = 0 To intFaceCnt_D - 1
					For k = M To 20
						If AnsiLeftB(ConPointWork(k).Face, 1) = "D" Then
							intNum = CIntSafty(AnsiMidB(ConPointWork(k).Face, 2, 1))
							' Bottom-face tenths are counted rightward from the bottom-left corner
							' and clamped at the right edge.
							dPoint(i).X = varPoint(3).X + LW1 * intNum
							dPoint(i).Y = varPoint(3).Y
							If dPoint(i).X > varPoint(2).X Then
								dPoint(i).X = varPoint(2).X
							End If
							dPoint2(i).X = dPoint(i).X
							dPoint2(i).Y = dPoint(i).Y
							M = k + 1
							Exit For
						End If
					Next k
				Next i
			End If
		End If

		' 中
		If intFaceCnt_C > 0 Then
			j = 0
			For i = 0 To 20
				If AnsiLeftB(ConPointWork(i).Face, 1) = "C" And AnsiLenB(ConPointWork(i).Face) = 1 Then
					j = 1
					Exit For
				End If
			Next i

			' Centre points lie on the inner 3×3 grid of quarter lines; the centre face has no
			' even-spacing mode, so every "C" entry is read by its digit.
			LW2a = (varPoint(1).X - varPoint(0).X) / 4
			LW2 = (varPoint(0).Y - varPoint(3).Y) / 4

			M = 0
			For i = 0 To intFaceCnt_C - 1
				For k = M To 20
					If AnsiLeftB(ConPointWork(k).Face, 1) = "C" Then
						intNum = CIntSafty(AnsiMidB(ConPointWork(k).Face, 2, 1))

						' Digits 1, 4, 7 take the column nearest the right edge and 3, 6, 9 the
						' one nearest the left; 1–3 are the top row and 7–9 the bottom, so "C1" is
						' top-right and "C9" bottom-left. Any other digit leaves that coordinate
						' at 0, the centre.
						Select Case intNum
							Case 1, 4, 7
								ePoint(i).X = varPoint(1).X - LW2a
							Case 2, 5, 8
								ePoint(i).X = varPoint(1).X - LW2a * 2
							Case 3, 6, 9
								ePoint(i).X = varPoint(1).X - LW2a * 3
						End Select

						Select Case intNum
							Case 1, 2, 3
								ePoint(i).Y = varPoint(0).Y - LW2
							Case 4, 5, 6
								ePoint(i).Y = varPoint(0).Y - LW2 * 2
							Case 7, 8, 9
								ePoint(i).Y = varPoint(0).Y - LW2 * 3
						End Select

						If ePoint(i).X > varPoint(2).X Then
							ePoint(i).X = varPoint(2).X
						End If

						ePoint2(i).X = ePoint(i).X
						ePoint2(i).Y = ePoint(i).Y
						M = k + 1
						Exit For
					End If
				Next k
			Next i
		End If

		' Each corner is converted to device units, turned into length and angle, rotated by
		' lngValue6 degrees and moved to the device centre; Y is subtracted because device Y grows
		' downward. E.g. (100, 0) at 90° lands 100 units above the centre.
		For i = 0 To T
			varPoint(i).X = m2tW(varPoint(i).X)
			varPoint(i).Y = m2tH(varPoint(i).Y)

			dblL(i) = Sqrt((varPoint(i).X) ^ 2 + (varPoint(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(varPoint(i).Y), CDblSafty(varPoint(i).X))

			varPoint(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			varPoint(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		NewPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		OldPen = SelectObject(hdc, NewPen)

		' A single field in strStrings always gives light green whatever the colour name.
		If n = 1 Then
			objbrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
		Else
			Select Case strColorCodeName
				Case "Green_0"
					objbrush = CreateSolidBrush(RGB(0, 176, 80))
				Case "Green_1"
					objbrush = CreateSolidBrush(RGB(0, 255, 0))
				Case "Green_2"
					objbrush = CreateSolidBrush(RGB(0, 255, 153))
				Case "Green_3"
					objbrush = CreateSolidBrush(RGB(204, 255, 51))
				Case "Green_4"
					objbrush = CreateSolidBrush(RGB(0, 128, 128))
				' An empty colour name gets the same colour as "Orange_0".
				Case "Orange_0", ""
					objbrush = CreateSolidBrush(RGB(255, 200, 150))
				Case "Orange_1"
					objbrush = CreateSolidBrush(RGB(255, 175, 109))
				Case "Orange_2"
					objbrush = CreateSolidBrush(RGB(255, 150, 63))
				Case "Orange_3"
					objbrush = CreateSolidBrush(RGB(255, 125, 17))
				Case "Orange_4"
					objbrush = CreateSolidBrush(RGB(222, 100, 0))
				Case "Orange_5"
					objbrush = CreateSolidBrush(RGB(168, 76, 0))
				Case "Orange_6"
					objbrush = CreateSolidBrush(RGB(112, 51, 0))
				Case "Orange_7"
					objbrush = CreateSolidBrush(RGB(255, 179, 179))
				Case "Orange_8"
					objbrush = CreateSolidBrush(RGB(255, 151, 151))
				Case "Orange_9"
					objbrush = CreateSolidBrush(RGB(255, 125, 125))
				Case "Orange_10"
					objbrush = CreateSolidBrush(RGB(255, 101, 101))
				Case "Orange_11"
					objbrush = CreateSolidBrush(RGB(255, 75, 75))
				Case "Orange_12"
					objbrush = CreateSolidBrush(RGB(226, 0, 0))
				Case "Orange_13"
					objbrush = CreateSolidBrush(RGB(154, 0, 0))
				Case "Orange_14"
					objbrush = CreateSolidBrush(RGB(108, 0, 0))
				' Unknown colour names fall back to the same light green as the single-field case.
				Case Else
					objbrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
			End Select
		End If

		objOldBrush = SelectObject(hdc, objbrush)
		' Only the four corners are drawn, using the one-pixel black pen and the chosen brush.
		Polygon(hdc, varPoint(0), S + 1)
		SelectObject(hdc, objOldBrush)

		' Each GDI object is deselected before it is deleted, and the original pen and brush are
		' put back on the device context.
		DeleteObject(objbrush)
		SelectObject(hdc, OldPen)
		DeleteObject(NewPen)

		N1 = 0

		' YBuf is the arrow length and lw2Buf the gap between the edge and the arrow's base, both
		' still in model units.
		YBuf = lngValue4
		lw2Buf = lngValue3

		' X2, Y2, Y3 and Y5 are the left, top, right and bottom edge positions from the already
		' scaled size, so arrows follow the scaled rectangle.
		X1 = lngValue5 / 4
		X2 = (0 - lngValue5) / 2
		X3 = 0
		Y1 = 0
		Y2 = lngValue7 / 2
		Y3 = lngValue5 / 2
		X4 = 0
		Y4 = 0
		Y5 = (0 - lngValue7) / 2

		' Field 11 holds the arrow mode; with fewer fields N7 stays 0 and no arrows are drawn.
		If n >= 11 Then N7 = CIntSafty(strArray(10))

		' Index 88 is LOGPIXELSX, so intVal1 is the horizontal DPI over 96 rounded to an integer,
		' e.g. 96 DPI gives 1 and a shaft width N2 of 2.
		intVal1 = GetDeviceCaps(hdc, 88) / 96
		N2 = 2.25 * (1.0 * intVal1) 'パネル矢印線幅()
		lw2Buf = lngValue3

		' On high-resolution devices the shaft width and gap are divided back down, e.g. 600 DPI
		' gives intVal1 = 6, N2 = 14, then N2 = 2 and lw2Buf divided by 6.
		If N2 > 8 Then
			N2 = N2 / intVal1
			lw2Buf = lw2Buf / intVal1
		End If

		'矢印方向用配列()
		ReDim arrVal(4)
		' Slots 0 to 3 stand for left, up, right and down; slot 4 from the ReDim is never used.
		For i = 0 To 3
			arrVal(i) = 0
		Next i

		ReDim arrOption(4)
		For i = 0 To 3
			arrOption(i) = 0
		Next i

		' Mode 1 gives a left arrow, mode 2 left and right, mode 4 all four; any other value, such
		' as 3, gives none.
		Select Case N7

			Case 0

			Case 1
				arrVal(0) = 1 '左

			Case 2
				arrVal(0) = 1 '左
				arrVal(2) = 1 '右

			Case 4
				arrVal(0) = 1 '左
				arrVal(1) = 1 '上
				arrVal(2) = 1 '右
				arrVal(3) = 1 '下
		End Select

		' For symbols in a group (lngGroopNo above 0) the hide flags are ignored and every arrow
		' of the mode is drawn.
		If lngGroopNo > 0 Then

		Else
			OldString = "0000"

			' Field 14 is a four-digit flag string in left, up, right, down order, where "1" hides
			' that arrow; without it nothing is hidden.
			If n >= 14 Then
				OldString = strArray(13)
			End If

			For i = 0 To 3
				arrOption(i) = CIntSafty(AnsiMidB(OldString, i + 1, 1))
			Next

			'矢印向き()
			Select Case N7
				Case 0
				Case 1
				' In mode 2 only the right flag is honoured; the left arrow of modes 1 and 2 is
				' never hidden.
				Case 2
					If arrOption(2) = 1 Then
						arrVal(2) = 0
					End If

				Case 4
					If arrOption(0) = 1 Then
						'左を消す
						arrVal(0) = 0
					End If

					If arrOption(1) = 1 Then
						'上を消す
						arrVal(1) = 0
					End If

					If arrOption(2) = 1 Then
						'右を消す
						arrVal(2) = 0
					End If

					If arrOption(3) = 1 Then
						'下を消す
						arrVal(3) = 0
					End If
			End Select
		End If

		For N1 = 0 To 3
			If arrVal(N1) = 1 Then
				Select Case N1
					Case 0
						'左
						pPoints1(0).X = X2 - lw2Buf
						pPoints1(0).Y = X3

						pPoints1(1).X = X2 - lw2Buf - YBuf
						pPoints1(1).Y = pPoints1(0).Y

						pPoints1(2).X = pPoints1(1).X
						pPoints1(2).Y = pPoints1(1).Y

						'左先端左()
						pPoints1(3).X = pPoints1(0).X - YBuf * 0.7
						pPoints1(3).Y = pPoints1(1).Y - YBuf * 0.3

						'左先端右()
						pPoints1(4).X = pPoints1(0).X - YBuf * 0.7
						pPoints1(4).Y = pPoints1(1).Y + YBuf * 0.3

					Case 1

						' 上
						pPoints1(0).X = Y1
						pPoints1(0).Y = Y2 + lw2Buf

						pPoints1(1).X = pPoints1(0).X
						pPoints1(1).Y = Y2 + lw2Buf + YBuf

						pPoints1(2).X = pPoints1(1).X
						pPoints1(2).Y = pPoints1(1).Y

						pPoints1(3).X = pPoints1(1).X + YBuf * 0.3
						pPoints1(3).Y = pPoints1(0).Y + YBuf * 0.7

						pPoints1(4).X = pPoints1(1).X - YBuf * 0.3
						pPoints1(4).Y = pPoints1(0).Y + YBuf * 0.7

					Case 2

						'右
						pPoints1(0).X = Y3 + lw2Buf
						pPoints1(0).Y = X4

						pPoints1(1).X = Y3 + lw2Buf + YBuf
						pPoints1(1).Y = pPoints1(0).Y

						pPoints1(2).X = pPoints1(1).X
						pPoints1(2).Y = pPoints1(1).Y

						'右先端左()
						pPoints1(3).X = pPoints1(0).X + YBuf * 0.7
						pPoints1(3).Y = pPoints1(1).Y - YBuf * 0.3

						'右先端右()
						pPoints1(4).X = pPoints1(0).X + YBuf * 0.7
						pPoints1(4).Y = pPoints1(1).Y + YBuf * 0.3

					Case 3

						'下
						pPoints1(0).X = Y4
						pPoints1(0).Y = Y5 - lw2Buf

						pPoints1(1).X = pPoints1(0).X
						pPoints1(1).Y = Y5 - lw2Buf - YBuf

						pPoints1(2).X = pPoints1(1).X
						pPoints1(2).Y = pPoints1(1).Y

						pPoints1(3).X = pPoints1(1).X + YBuf * 0.3
						pPoints1(3).Y = pPoints1(0).Y - YBuf * 0.7

						pPoints1(4).X = pPoints1(1).X - YBuf * 0.3
						pPoints1(4).Y = pPoints1(0).Y - YBuf * 0.7

				End Select

				' The five arrow points go through the same unit conversion and rotation as the
				' corners, so arrows turn with the symbol.
				For i = 0 To 4
					pPoints1(i).X = m2tW(pPoints1(i).X)
					pPoints1(i).Y = m2tH(pPoints1(i).Y)

					dblL(i) = Sqrt((pPoints1(i).X) ^ 2 + (pPoints1(i).Y) ^ 2)
					dblSita(i) = Atn2(CDblSafty(pPoints1(i).Y), CDblSafty(pPoints1(i).X))

					pPoints1(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
					pPoints1(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)

				Next i

				' The shaft is drawn from base to tip with the DPI-based width N2.
				NewPen = CreatePen(0, N2, ColorTranslator.ToOle(Color.Black))
				OldPen = SelectObject(hdc, NewPen)
				' pPoints1(5) receives the previous pen position from MoveToEx, so it has to lie
				' outside slots 0 to 4, which hold the arrow.
				MoveToEx(hdc, pPoints1(0).X, pPoints1(0).Y, pPoints1(5))
				LineTo(hdc, pPoints1(1).X, pPoints1(1).Y)
				SelectObject(hdc, OldPen)
				DeleteObject(NewPen)

				NewPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
				OldPen = SelectObject(hdc, NewPen)

				objbrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
				objOldBrush = SelectObject(hdc, objbrush)
				' The head is the filled triangle of slots 2, 3 and 4: tip plus two barbs, 0.3 ×
				' YBuf long and 0.6 × YBuf wide.
				Polygon(hdc, pPoints1(2), 3)
				SelectObject(hdc, objOldBrush)

				DeleteObject(objbrush)
				SelectObject(hdc, OldPen)
				DeleteObject(NewPen)
			End If
		Next

		' The first copy is rotated about (lngValue1, lngValue2) in model units without device
		' conversion; the second copy below is converted and placed on the device like the
		' outline.
		For i = 0 To intFaceCnt_L - 1
			dblL(i) = Sqrt((aPoint(i).X) ^ 2 + (aPoint(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(aPoint(i).Y), CDblSafty(aPoint(i).X))

			aPoint(i).X = lngValue1 + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			aPoint(i).Y = lngValue2 - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i


		For i = 0 To intFaceCnt_L - 1
			aPoint2(i).X = m2tW(aPoint2(i).X)
			aPoint2(i).Y = m2tH(aPoint2(i).Y)

			dblL(i) = Sqrt((aPoint2(i).X) ^ 2 + (aPoint2(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(aPoint2(i).Y), CDblSafty(aPoint2(i).X))

			aPoint2(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			aPoint2(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)

		Next i

		M = 0

		' The M-th non-blank "L" entry gets the M-th point, matching the order in which the points
		' were filled, and both result tables are written at that entry's own index.
		For i = 0 To 20
			If Trim(ConPointWork(i).Face) <> "" Then
				If AnsiLeftB(ConPointWork(i).Face, 1) = "L" Then
					RAPointWork(i).X = aPoint(M).X
					RAPointWork(i).Y = aPoint(M).Y

					zPointWork(i).X = aPoint2(M).X
					zPointWork(i).Y = aPoint2(M).Y

					M = M + 1
				End If
			End If
		Next i

		' The top-face points follow the same two transforms and index mapping as the left face.
		For i = 0 To intFaceCnt_U - 1
			dblL(i) = Sqrt((bPoint(i).X) ^ 2 + (bPoint(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(bPoint(i).Y), CDblSafty(bPoint(i).X))

			bPoint(i).X = lngValue1 + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			bPoint(i).Y = lngValue2 - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i


		For i = 0 To intFaceCnt_U - 1
			bPoint2(i).X = m2tW(bPoint2(i).X)
			bPoint2(i).Y = m2tH(bPoint2(i).Y)

			dblL(i) = Sqrt((bPoint2(i).X) ^ 2 + (bPoint2(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(bPoint2(i).Y), CDblSafty(bPoint2(i).X))

			bPoint2(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			bPoint2(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)

		Next i

		M = 0

		For i = 0 To 20
			If Trim(ConPointWork(i).Face) <> "" Then
				If AnsiLeftB(ConPointWork(i).Face, 1) = "U" Then
					RAPointWork(i).X = bPoint(M).X
					RAPointWork(i).Y = bPoint(M).Y

					zPointWork(i).X = bPoint2(M).X
					zPointWork(i).Y = bPoint2(M).Y
					M = M + 1
				End If
			End If
		Next i

		' The right-face points are mapped the same way, keyed on "R".
		For i = 0 To intFaceCnt_R - 1
			dblL(i) = Sqrt((cPoint(i).X) ^ 2 + (cPoint(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(cPoint(i).Y), CDblSafty(cPoint(i).X))

			cPoint(i).X = lngValue1 + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			cPoint(i).Y = lngValue2 - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		For i = 0 To intFaceCnt_R - 1
			cPoint2(i).X = m2tW(cPoint2(i).X)
			cPoint2(i).Y = m2tH(cPoint2(i).Y)

			dblL(i) = Sqrt((cPoint2(i).X) ^ 2 + (cPoint2(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(cPoint2(i).Y), CDblSafty(cPoint2(i).X))

			cPoint2(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			cPoint2(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		M = 0

		For i = 0 To 20
			If Trim(ConPointWork(i).Face) <> "" Then
				If AnsiLeftB(ConPointWork(i).Face, 1) = "R" Then
					RAPointWork(i).X = cPoint(M).X
					RAPointWork(i).Y = cPoint(M).Y

					zPointWork(i).X = cPoint2(M).X
					zPointWork(i).Y = cPoint2(M).Y
					M = M + 1
				End If
			End If
		Next i

		' The bottom-face points are mapped the same way, keyed on "D".
		For i = 0 To intFaceCnt_D - 1
			dblL(i) = Sqrt((dPoint(i).X) ^ 2 + (dPoint(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(dPoint(i).Y), CDblSafty(dPoint(i).X))

			dPoint(i).X = lngValue1 + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			dPoint(i).Y = lngValue2 - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		For i = 0 To intFaceCnt_D - 1
			dPoint2(i).X = m2tW(dPoint2(i).X)
			dPoint2(i).Y = m2tH(dPoint2(i).Y)

			dblL(i) = Sqrt((dPoint2(i).X) ^ 2 + (dPoint2(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(dPoint2(i).Y), CDblSafty(dPoint2(i).X))

			dPoint2(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			dPoint2(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		M = 0

		For i = 0 To 20
			If Trim(ConPointWork(i).Face) <> "" Then
				If AnsiLeftB(ConPointWork(i).Face, 1) = "D" Then
					RAPointWork(i).X = dPoint(M).X
					RAPointWork(i).Y = dPoint(M).Y

					zPointWork(i).X = dPoint2(M).X
					zPointWork(i).Y = dPoint2(M).Y
					M = M + 1
				End If
			End If
		Next i

		' The centre points are mapped the same way, keyed on "C".
		For i = 0 To intFaceCnt_C - 1
			dblL(i) = Sqrt((ePoint(i).X) ^ 2 + (ePoint(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(ePoint(i).Y), CDblSafty(ePoint(i).X))

			ePoint(i).X = lngValue1 + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			ePoint(i).Y = lngValue2 - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		For i = 0 To intFaceCnt_C - 1
			ePoint2(i).X = m2tW(ePoint2(i).X)
			ePoint2(i).Y = m2tH(ePoint2(i).Y)

			dblL(i) = Sqrt((ePoint2(i).X) ^ 2 + (ePoint2(i).Y) ^ 2)
			dblSita(i) = Atn2(CDblSafty(ePoint2(i).Y), CDblSafty(ePoint2(i).X))

			ePoint2(i).X = m2tX(lngValue1) + dblL(i) * Cos(dblSita(i) + lngValue6 * 3.141592 / 180)
			ePoint2(i).Y = m2tY(lngValue2) - dblL(i) * Sin(dblSita(i) + lngValue6 * 3.141592 / 180)
		Next i

		M = 0

		For i = 0 To 20
			If Trim(ConPointWork(i).Face) <> "" Then
				If AnsiLeftB(ConPointWork(i).Face, 1) = "C" Then
					RAPointWork(i).X = ePoint(M).X
					RAPointWork(i).Y = ePoint(M).Y

					zPointWork(i).X = ePoint2(M).X
					zPointWork(i).Y = ePoint2(M).Y
					M = M + 1
				End If
			End If
		Next i

		' Put back the unscaled size, gap and arrow length so the next call and DrawKigouBox start
		' from the stored values.
		lngValue5 = dmy
		lngValue7 = dmy2
		lngValue3 = dmy3
		lngValue4 = dmy4

		' DrawKigouBox runs after the fill and arrows on the same device context, so what it draws
		' appears on top of them.
		DrawKigouBox(hdc)

	End Sub
End Class
