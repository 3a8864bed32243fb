' Draws a circulator symbol as a filled, rotated rectangle with three arrows in it, then draws the
' symbol box with DrawKigouBox. The shared fields lngValue5 and lngValue7 hold the width and
' height. They are scaled in place for drawing and put back before DrawKigouBox runs. Each shape
' is built around the origin, passed through m2tW/m2tH, turned by lngValue6 degrees and moved to
' m2tX(lngValue1), m2tY(lngValue2). Every pen and brush is selected, used, deselected and deleted
' before the next one is made.
Option Strict Off
Option Explicit On

Partial Friend Class Zukei

	'================================
	'***  寸法・記号に使うメソッド  ***
	'================================
	'形状メンバ'

	'サークレータの図'
	Private Sub DrawSymbolCirculator(ByRef hdc As Integer)
		Dim PenID, hOldPen, BrushID, hOldBrush As Long
		Dim p(50) As POINTAPI
		Dim i As Integer

		Dim dblCentBuf(11) As Double
		Dim dblAngleBuf(11) As Double
		Dim sngWorkAngle As Single

		Dim lngPointMax As Integer
		Dim intKikiFlg As Short
		Dim strWordList(-1) As String
		Dim intResult As Short
		Dim SymbolPoint(10) As POINTAPI
		Dim SymbolPoint1(10) As POINTAPI
		Dim SymbolPoint2(10) As POINTAPI
		Dim SymbolPoint3(10) As POINTAPI
		Dim SymbolPoint4(10) As POINTAPI
		Dim SymbolPoint5(10) As POINTAPI
		Dim SymbolPoint6(10) As POINTAPI
		Dim SymbolPoint_a(10) As POINTAPI
		Dim SymbolPoint_b(10) As POINTAPI
		Dim SymbolPoint_c(10) As POINTAPI
		Dim sngCos1 As Single
		Dim sngSin1 As Single
		Dim shtJyoutai As Short
		Dim shtLoop As Short
		Dim shtX As Short
		Dim shtY As Short
		Dim lngSymbolWidth As Long
		Dim lngSymbolHeight As Long
		Dim lngSymbolLine As Long
		Dim pStroke, pStroke1 As Long
		Dim AllSymbolPoint(50) As POINTAPI
		Dim lngOrgSymbolWidth As Integer
		Dim lngOrgSymbolHeight As Integer
		Dim iCount As Integer
		Dim iXMulti, lngPenWidth As Integer

		'文字列を分解する'
		intResult = SplitStringByDelimiter(strStrings, strWordList, ",")

		'記号を記憶'

		lngOrgSymbolWidth = lngValue5
		' The original size is saved here because the scaling below overwrites the shared fields,
		' which are restored at the end.
		lngOrgSymbolHeight = lngValue7

		' A zero factor is written back into the shared field as 1, so that change outlasts this
		' call.
		If sngValue9 = 0 Then sngValue9 = 1

		' Example: width 400, height 200, factor 1 and Scale_S 2 give 800 by 400.
		lngValue5 = lngValue5 * sngValue9
		lngValue7 = lngValue7 * sngValue9
		If Scale_S > 1 Then		'縮小率によって倍率を変更するための処理'
			lngValue5 = lngValue5 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If

		'頂点１を求める'
		p(0).X = -lngValue5 / 2
		p(0).Y = lngValue7 / 2

		'頂点２を求める'
		p(1).X = lngValue5 / 2
		' The four corners go clockwise from the top-left around the origin. With 800 by 400 they
		' are (±400, ±200).
		p(1).Y = lngValue7 / 2

		'頂点３を求める'
		p(2).X = lngValue5 / 2
		p(2).Y = -lngValue7 / 2

		'頂点４を求める'
		p(3).X = -lngValue5 / 2
		p(3).Y = -lngValue7 / 2

		i = 3
		lngPointMax = 3

		' Each corner is turned into a distance and angle, lngValue6 degrees are added, and it is
		' rebuilt around the centre. The Y term is subtracted, so its sign runs opposite to X.
		For iCount = 0 To lngPointMax

			p(iCount).X = m2tW(p(iCount).X)
			p(iCount).Y = m2tH(p(iCount).Y)

			'中心からの距離'
			dblCentBuf(iCount) = System.Math.Sqrt(p(iCount).X ^ 2 + p(iCount).Y ^ 2)

			'中心からの角度'
			dblAngleBuf(iCount) = Atn2(CDblSafty(p(iCount).Y), CDblSafty(p(iCount).X))

			'求められた距離と角度から頂点のＸ座標を算出'
			p(iCount).X = m2tX(lngValue1) + dblCentBuf(iCount) * System.Math.Cos(dblAngleBuf(iCount) + lngValue6 * 3.141592 / 180) '角度
			p(iCount).Y = m2tY(lngValue2) - dblCentBuf(iCount) * System.Math.Sin(dblAngleBuf(iCount) + lngValue6 * 3.141592 / 180) '角度

		Next iCount

		'ペン生成'
		PenID = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
		hOldPen = SelectObject(hdc, PenID)

		shtJyoutai = 0
		' The state is 1 when the IsSonota test passes or the part is "Zyunkan". With a word list,
		' only an uppercase "V" in element 1 checks element 7.
		If strStrings = "" Then
			'状態設定１'
			shtJyoutai = IsSonota(GetKikiFlg_N(strHinban))
			If strHinban = "Zyunkan" Then shtJyoutai = 1

		Else
			If strWordList(1) = "V" Then
				shtJyoutai = IsSonota(GetKikiFlg_N(strWordList(7)))
			Else
				shtJyoutai = 0
			End If
		End If

		'指定された記号用の図形の塗り込み色'
		If intResult = 1 Then
			' An intResult of 1 uses the first fill set. Otherwise a "v" or "V" in element 1 picks
			' LightGreen or RGB(204,153,255), and anything else is Cyan. A lowercase "v" always
			' leaves the state at 0.
			If shtJyoutai = 1 Then
				BrushID = CreateSolidBrush(RGB(CInt(204), CInt(153), CInt(255)))
			Else
				BrushID = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.Lime))
			End If
		Else
			If strWordList(1) = "V" Or strWordList(1) = "v" Then
				If shtJyoutai = 1 Then
					BrushID = CreateSolidBrush(RGB(CInt(204), CInt(153), CInt(255)))
				Else
					BrushID = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
				End If
			Else
				BrushID = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.Cyan))
			End If
		End If
		' The rectangle has four points, p(0) to p(3).
		hOldBrush = SelectObject(hdc, BrushID)

		'図形の描画'
		Polygon(hdc, p(0), i + 1)

		'中を復元'
		SelectObject(hdc, hOldBrush)
		DeleteObject(BrushID)

		'ペンを復元'
		SelectObject(hdc, hOldPen)
		DeleteObject(PenID)

		'-----------------------------------------------------

		'CYL軸の図'

		shtLoop = 0

		'枠数をセット'
		lngSymbolWidth = lngValue7 '1枠分の幅'
		' This height is overwritten by the pen width a few lines below.
		lngSymbolHeight = lngValue7 / 10 '押さえの高さ'
		lngSymbolLine = lngValue5 / 4 '軸の間隔'
		pStroke = -lngValue5 / 2 '入り口座標'
		pStroke1 = -lngValue7 / 2 '入り口高さ座標'

		'シンボル高さを求める'
		iXMulti = GetDeviceCaps(hdc, 88) / 96 'LOGPIXELSX
		' At 96 dpi the multiplier is 1 and the pen is 2.25, stored as 2. At 144 dpi it is 1.5,
		' stored as 2, and the pen is 4.5, stored as 4.
		lngPenWidth = 2.25 * (1.0 * iXMulti)
		lngSymbolHeight = lngPenWidth
		' The arrows stand at the quarter, half and three-quarter points. With width 800 these are
		' X = -200, 0 and 200.
		For shtLoop = 1 To 3

			AllSymbolPoint(0).X = pStroke + (lngSymbolLine * shtLoop)
			AllSymbolPoint(0).Y = (pStroke1) - lngSymbolHeight

			AllSymbolPoint(1).X = AllSymbolPoint(0).X
			AllSymbolPoint(1).Y = (pStroke1) - lngSymbolHeight - (lngSymbolWidth)

			AllSymbolPoint(2).X = AllSymbolPoint(1).X
			AllSymbolPoint(2).Y = AllSymbolPoint(1).Y

			' The head's base points sit 0.25 of the height to each side, at 0.7 of the height
			' above the shaft start. With height 400 and pen 2, the shaft runs from -202 to -602
			' and the base is at -482.
			AllSymbolPoint(3).X = AllSymbolPoint(1).X + (lngSymbolWidth) * 0.25
			AllSymbolPoint(3).Y = AllSymbolPoint(0).Y - (lngSymbolWidth) * 0.7

			AllSymbolPoint(4).X = AllSymbolPoint(1).X - (lngSymbolWidth) * 0.25
			AllSymbolPoint(4).Y = AllSymbolPoint(0).Y - (lngSymbolWidth) * 0.7

			For iCount = 0 To 4

				AllSymbolPoint(iCount).X = m2tW(AllSymbolPoint(iCount).X)
				AllSymbolPoint(iCount).Y = m2tH(AllSymbolPoint(iCount).Y)

				'中心からの距離'
				dblCentBuf(iCount) = System.Math.Sqrt(AllSymbolPoint(iCount).X ^ 2 + AllSymbolPoint(iCount).Y ^ 2)

				'中心からの角度'
				dblAngleBuf(iCount) = Atn2(CDblSafty(AllSymbolPoint(iCount).Y), CDblSafty(AllSymbolPoint(iCount).X))

				'求められた距離と角度から頂点のＸ座標を算出'
				AllSymbolPoint(iCount).X = m2tX(lngValue1) + dblCentBuf(iCount) * System.Math.Cos(dblAngleBuf(iCount) + lngValue6 * 3.141592 / 180) '角度
				AllSymbolPoint(iCount).Y = m2tY(lngValue2) - dblCentBuf(iCount) * System.Math.Sin(dblAngleBuf(iCount) + lngValue6 * 3.141592 / 180) '角度

			Next iCount

			'ペン生成'
			PenID = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(System.Drawing.Color.Black))
			hOldPen = SelectObject(hdc, PenID)

			'ブラシ生成'
			BrushID = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.Black))
			hOldBrush = SelectObject(hdc, BrushID)

			' The previous pen position is written into element 5, which lies outside the five
			' points used here.
			MoveToEx(hdc, AllSymbolPoint(0).X, AllSymbolPoint(0).Y, AllSymbolPoint(5))
			LineTo(hdc, AllSymbolPoint(1).X, AllSymbolPoint(1).Y)

			'ペンを復元'
			SelectObject(hdc, hOldPen)
			DeleteObject(PenID)

			'ペン生成'
			PenID = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
			hOldPen = SelectObject(hdc, PenID)

			' The head is a triangle of points 2 to 4, with its tip at the shaft end, drawn with a
			' one-pixel pen and the black brush.
			Polygon(hdc, AllSymbolPoint(2), 3)

			'中を復元'
			SelectObject(hdc, hOldBrush)
			DeleteObject(BrushID)

			'ペンを復元'
			SelectObject(hdc, hOldPen)
			DeleteObject(PenID)

		Next shtLoop

		'-------------------------------------------------------

		'記号を記憶'
		lngValue5 = lngOrgSymbolWidth
		' The unscaled size is restored before the symbol box is drawn.
		lngValue7 = lngOrgSymbolHeight

		'記号用の四角形を描画'
		Call DrawKigouBox(hdc)

	End Sub

End Class
