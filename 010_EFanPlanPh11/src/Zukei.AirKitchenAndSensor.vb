' Draws two plan symbols onto a GDI device context: an exhaust-fan shape made of up to three
' attached rectangles, and a triangular sensor marker with a text label. Both routines read shared
' placement fields: lngValue1 and lngValue2 as the centre, lngValue6 as the rotation in degrees,
' lngValue5 and lngValue7 as the size, and sngValue9 and Scale_S as scale factors. Each routine
' overwrites the size fields with scaled values while it runs and restores them before returning.
' Shapes are built in local coordinates, converted with m2tW/m2tH, rotated through polar form and
' placed around m2tX/m2tY of the centre. The fan routine also hands its inner mark positions to
' RAPointWork and zPointWork for connection entries whose face is L.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Friend Class Zukei


	''' <summary>
	''' Builds the fan outline and its inner marks in model units, centres them, rotates them, fills
	''' three rectangles, and then assigns the inner marks to connection points before drawing the
	''' outer frame.
	''' </summary>
	Private Sub DrawSymbolAirKitchen(ByRef hdc As Integer, ByRef strType As String)

		'********************************************************************
		'   処理説明   :排気用換気扇図形の作成
		'   戻り値     :なし

		' インナーが開いている時の点をそのまま使う様に変更
		' インナーの形に合わせて図形シンボルを描く

		'********************************************************************

		Dim i, iii, k, l, m, n, NnX1, NnX2, NnY1, NnY2, NnZ1, NnSa, wLen3 As Short
		Dim sX, sY As Short
		Dim NnZ2, MinY, MinYb As Short
		Dim sngR() As Double
		Dim sngT() As Double
		Dim POINTAPI() As POINTAPI
		Dim PointInfo() As POINTAPI
		Dim POINTAPIUni() As POINTAPI
		Dim POINTAPIBak() As POINTAPI
		Dim lngHMx As Integer
		Dim lngVMx As Integer
		Dim NewHBrush As Integer
		Dim OldHBrush As Integer
		Dim OldHpen As Integer
		Dim NewHpen As Integer
		Dim sngWd, sngHi As Single
		Dim sngRa As Single
		Dim aryNo() As String

		ReDim POINTAPI(21)
		ReDim sngR(21)
		ReDim sngT(21)
		Dim mlngV5 As Integer
		Dim mlngV7 As Integer

		' The original size is saved because lngValue5/lngValue7 hold scaled values for the rest
		' of the routine and are put back just before DrawKigou runs.
		mlngV5 = lngValue5
		mlngV7 = lngValue7

		' A zero scale is treated as 1 so the size never collapses to zero; this also writes back
		' to the shared sngValue9.
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = CInt(lngValue5 * sngValue9)
		lngValue7 = CInt(lngValue7 * sngValue9)
		If Scale_S > 1 Then
			lngValue5 = CInt(lngValue5 * Scale_S)
			lngValue7 = CInt(lngValue7 * Scale_S)
		End If

		ReDim aryNo(-1)
		sY = 0 : sX = 0 : NnY1 = 0 : NnX1 = 0 : NnX2 = 0 : NnZ1 = 0 : NnY2 = 0 : NnSa = 0

		sngRa = 0 : k = 0 : l = 0 : wLen3 = 0

		n = SplitStringByDelimiter(strColorCodeName, aryNo, ",")

		' Nine comma fields mean an explicit layout: fields 0 to 7 are lengths in a 300-based unit
		' and field 8 is a divisor. With field 8 = 2, NnZ2 = 150, so a field of 600 becomes 600 /
		' 300 * 150 = 300. Any other field count uses the scaled width and height for the main
		' rectangle and leaves the side lengths at 0.
		If n = 9 Then
			'H BとT
			sngRa = CSng(aryNo(8))
			NnZ2 = 300 / sngRa : wLen3 = NnZ2
			If Scale_S > 1 Then
				NnZ2 = NnZ2 * Scale_S : wLen3 = wLen3 * Scale_S
			End If
			sX = CSngSafty(aryNo(0)) / 300 * NnZ2 ''           HL
			sY = CSngSafty(aryNo(1)) / 300 * NnZ2 '            HR
			NnX1 = CSngSafty(aryNo(2)) / 300 * NnZ2 ''         VU
			NnY1 = CSngSafty(aryNo(3)) / 300 * NnZ2 '          VD
			NnX2 = CSngSafty(aryNo(4)) / 300 * NnZ2 ''         L1LU
			NnY2 = CSngSafty(aryNo(5)) / 300 * NnZ2 '          L2LU
			NnZ1 = CSngSafty(aryNo(6)) / 300 * NnZ2 '          L1LD
			NnSa = CSngSafty(aryNo(7)) / 300 * NnZ2 '          L2LD

			' With gintKigouMode set, the parsed lengths are also multiplied by sngValue9, the
			' same factor the fallback branch already gets through lngValue5/lngValue7.
			If gintKigouMode > 0 Then
				sX = sX * sngValue9
				sY = sY * sngValue9
				NnX1 = NnX1 * sngValue9
				NnY1 = NnY1 * sngValue9
				NnX2 = NnX2 * sngValue9
				NnY2 = NnY2 * sngValue9
				NnZ1 = NnZ1 * sngValue9
				NnSa = NnSa * sngValue9
			End If
		Else
			sX = lngValue5 : sY = lngValue7
		End If

		'［始め２点］
		POINTAPI(0).X = 0                      '１点目  X  左上  
		POINTAPI(0).Y = -sY                  '       Y
		POINTAPI(1).X = 0                     '２点目  X  左下
		POINTAPI(1).Y = 0                       '        Y
		'［続き３点］
		POINTAPI(2).X = sX                    '１点目  X  右下  
		POINTAPI(2).Y = 0                       '       Y
		POINTAPI(3).X = sX                    '２点目  X  右上
		POINTAPI(3).Y = -sY                      '        Y
		' Points 4 to 7 form a second rectangle on the right edge, NnX1 wide, rising NnY1 from y =
		' -NnX2. Points 8 to 11 form a third rectangle to its right, NnY2 wide, rising NnZ1 from y
		' = -NnSa. Zero lengths collapse these rectangles to lines or points.
		POINTAPI(4).X = sX : POINTAPI(4).Y = -NnY1 - NnX2
		POINTAPI(5).X = sX : POINTAPI(5).Y = -NnX2
		POINTAPI(6).X = sX + NnX1 : POINTAPI(6).Y = -NnX2
		POINTAPI(7).X = sX + NnX1 : POINTAPI(7).Y = -NnY1 - NnX2
		POINTAPI(8).X = sX + NnX1 : POINTAPI(8).Y = -NnZ1 - NnSa
		POINTAPI(9).X = sX + NnX1 : POINTAPI(9).Y = -NnSa
		POINTAPI(10).X = sX + NnX1 + NnY2 : POINTAPI(10).Y = -NnSa
		POINTAPI(11).X = sX + NnX1 + NnY2 : POINTAPI(11).Y = -NnZ1 - NnSa

		' Points 12 to 14 are three evenly spaced marks inside the main rectangle, laid along its
		' longer side. For sX = 400 and sY = 200, sngWd = 100 and sngHi = 100, giving (100,-100),
		' (200,-100) and (300,-100).
		If sX >= sY Then
			sngWd = (POINTAPI(2).X - POINTAPI(1).X) / 4
			sngHi = (POINTAPI(1).Y - POINTAPI(0).Y) / 2
			For i = 0 To 2
				POINTAPI(i + 12).X = POINTAPI(0).X + sngWd * (i + 1)
				POINTAPI(i + 12).Y = POINTAPI(1).Y - sngHi
			Next
		Else
			sngWd = (POINTAPI(2).X - POINTAPI(1).X) / 2
			sngHi = (POINTAPI(1).Y - POINTAPI(0).Y) / 4
			For i = 0 To 2
				POINTAPI(i + 12).X = POINTAPI(0).X + sngWd
				POINTAPI(i + 12).Y = POINTAPI(1).Y - sngHi * (i + 1)
			Next
		End If

		' Marks 15 to 17 and 18 to 20 are set the same way for the second and third rectangles,
		' but only when both sides of that rectangle are positive; otherwise those slots keep
		' (0,0) from the ReDim.
		If NnX1 > 0 And NnY1 > 0 Then
			If NnX1 >= NnY1 Then
				sngWd = (POINTAPI(6).X - POINTAPI(5).X) / 4
				sngHi = (POINTAPI(5).Y - POINTAPI(4).Y) / 2
				For i = 0 To 2
					POINTAPI(i + 15).X = POINTAPI(4).X + sngWd * (i + 1)
					POINTAPI(i + 15).Y = POINTAPI(5).Y - sngHi
				Next
			Else
				sngWd = (POINTAPI(6).X - POINTAPI(5).X) / 2
				sngHi = (POINTAPI(5).Y - POINTAPI(4).Y) / 4
				For i = 0 To 2
					POINTAPI(i + 15).X = POINTAPI(4).X + sngWd
					POINTAPI(i + 15).Y = POINTAPI(5).Y - sngHi * (i + 1)
				Next
			End If
		End If

		If NnY2 > 0 And NnZ1 > 0 Then
			If NnY2 >= NnZ1 Then
				sngWd = (POINTAPI(10).X - POINTAPI(9).X) / 4
				sngHi = (POINTAPI(9).Y - POINTAPI(8).Y) / 2
				For i = 0 To 2
					POINTAPI(i + 18).X = POINTAPI(8).X + sngWd * (i + 1)
					POINTAPI(i + 18).Y = POINTAPI(9).Y - sngHi
				Next
			Else
				sngWd = (POINTAPI(10).X - POINTAPI(9).X) / 2
				sngHi = (POINTAPI(9).Y - POINTAPI(8).Y) / 4
				For i = 0 To 2
					POINTAPI(i + 18).X = POINTAPI(8).X + sngWd
					POINTAPI(i + 18).Y = POINTAPI(9).Y - sngHi * (i + 1)
				Next
			End If
		End If

		' A copy in model units is kept because the inner marks handed to RAPointWork are in model
		' units, while the drawn outline uses device units.
		ReDim POINTAPIBak(21)
		For i = 0 To 20
			POINTAPIBak(i).X = POINTAPI(i).X
			POINTAPIBak(i).Y = POINTAPI(i).Y
		Next

		For i = 0 To 20
			POINTAPI(i).X = m2tW(POINTAPI(i).X)
			POINTAPI(i).Y = m2tH(POINTAPI(i).Y)
		Next

		' Shifting by half the size puts the main rectangle's centre on the origin, so rotation
		' turns it about the symbol centre. When a side rectangle starts below the main base
		' (negative NnX2 or NnSa), the vertical shift is reduced by the lower of the two.
		lngHMx = m2tW(lngValue5 / 2)
		lngVMx = m2tH(lngValue7 / 2)
		If NnX2 < 0 Or NnSa < 0 Then
			MinY = NnX2
			If NnSa < MinY Then MinY = NnSa
			lngVMx = lngVMx + m2tH(MinY)
		End If

		For i = 0 To 20
			POINTAPI(i).X = POINTAPI(i).X - lngHMx
			POINTAPI(i).Y = POINTAPI(i).Y + lngVMx
		Next

		' The same centring is repeated in model units for the copy.
		lngHMx = lngValue5 / 2
		lngVMx = lngValue7 / 2
		If NnX2 < 0 Or NnSa < 0 Then
			MinYb = NnX2
			If NnSa < MinYb Then MinYb = NnSa
			lngVMx = lngVMx + MinYb
		End If

		For i = 0 To 20
			POINTAPIBak(i).X = POINTAPIBak(i).X - lngHMx
			POINTAPIBak(i).Y = POINTAPIBak(i).Y + lngVMx
		Next

		ReDim PointInfo(10)
		ReDim POINTAPIUni(10)

		' Each outline corner is turned into a radius and an angle, and the angle is increased by
		' lngValue6 degrees. The point is then placed around the device centre, with Y subtracted
		' because device y grows downward.
		For i = 0 To 11
			sngR(i) = System.Math.Sqrt(POINTAPI(i).X ^ 2 + POINTAPI(i).Y ^ 2)
			sngT(i) = Atn2(CDblSafty(POINTAPI(i).Y), CDblSafty(POINTAPI(i).X))
			POINTAPI(i).X = m2tX(lngValue1) + sngR(i) * System.Math.Cos(sngT(i) + (lngValue6 * 3.141592) / 180)
			POINTAPI(i).Y = m2tY(lngValue2) - sngR(i) * System.Math.Sin(sngT(i) + (lngValue6 * 3.141592) / 180)
			If i > 11 Then
				PointInfo(i - 12).X = lngValue1 + sngR(i) * System.Math.Cos(sngT(i) + (lngValue6 * 3.141592) / 180)
				PointInfo(i - 12).Y = lngValue2 - sngR(i) * System.Math.Sin(sngT(i) + (lngValue6 * 3.141592) / 180)
			End If
		Next

		NewHpen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldHpen = SelectObject(hdc, NewHpen)
		' The fill colour depends on strType: blue for "Out" and pink for any other value.
		If strType = "Out" Then
			NewHBrush = CreateSolidBrush(RGB(0, 102, 255))
		Else
			NewHBrush = CreateSolidBrush(RGB(255, 139, 205))
		End If
		OldHBrush = SelectObject(hdc, NewHBrush)
		' When gintPointDrawSw is 1, only the flag is printed and nothing is filled; the point
		' data below is still produced.
		If gintPointDrawSw = 1 Then
			Debug.Print(CStr(gintPointDrawSw))
		Else
			' Polygon reads four consecutive POINTAPI elements starting at the element passed by
			' reference, so each call fills one rectangle.
			Call Polygon(hdc, POINTAPI(0), 4)
			Call Polygon(hdc, POINTAPI(4), 4)
			Call Polygon(hdc, POINTAPI(8), 4)
		End If
		' The previous brush and pen are reselected before the new ones are deleted, so no GDI
		' object is deleted while still selected into the DC.
		Call SelectObject(hdc, OldHBrush)
		Call DeleteObject(NewHBrush)
		Call SelectObject(hdc, OldHpen)
		Call DeleteObject(NewHpen)

		'インナーに含まない点、共通点をセット
		If intFaceCnt_L > 0 Then
			' When intFaceCnt_L is positive, all nine inner marks (12 to 20) are copied from the
			' model-unit copy into both PointInfo and POINTAPIUni.
			For i = 0 To 8
				PointInfo(i).X = POINTAPIBak(i + 12).X
				PointInfo(i).Y = POINTAPIBak(i + 12).Y
				POINTAPIUni(i).X = POINTAPIBak(i + 12).X
				POINTAPIUni(i).Y = POINTAPIBak(i + 12).Y
			Next
		End If

		' Only the first intFaceCnt_L entries of PointInfo are rotated, in model units, about
		' (lngValue1, lngValue2).
		For i = 0 To intFaceCnt_L - 1
			sngR(i) = System.Math.Sqrt(PointInfo(i).X ^ 2 + PointInfo(i).Y ^ 2)
			sngT(i) = Atn2(CDblSafty(PointInfo(i).Y), CDblSafty(PointInfo(i).X))
			PointInfo(i).X = lngValue1 + sngR(i) * System.Math.Cos(sngT(i) + (lngValue6 * 3.141592) / 180)
			PointInfo(i).Y = lngValue2 - sngR(i) * System.Math.Sin(sngT(i) + (lngValue6 * 3.141592) / 180)
		Next

		'インナーを含まない点の中心点からの距離を算出
		For i = 0 To intFaceCnt_L - 1
			' POINTAPIUni gets the same rotation in device units, so the two arrays hold the same
			' marks in the two coordinate systems.
			POINTAPIUni(i).X = m2tW(POINTAPIUni(i).X)
			POINTAPIUni(i).Y = m2tH(POINTAPIUni(i).Y)

			sngR(i) = System.Math.Sqrt(POINTAPIUni(i).X ^ 2 + POINTAPIUni(i).Y ^ 2)

			sngT(i) = Atn2(CDblSafty(POINTAPIUni(i).Y), CDblSafty(POINTAPIUni(i).X))

			POINTAPIUni(i).X = m2tX(lngValue1) + sngR(i) * System.Math.Cos(sngT(i) + (lngValue6 * 3.141592) / 180)
			POINTAPIUni(i).Y = m2tY(lngValue2) - sngR(i) * System.Math.Sin(sngT(i) + (lngValue6 * 3.141592) / 180)

		Next

		' Connection entries whose Face is "L" receive the marks in order: the first such entry
		' gets mark 0, the second gets mark 1, and so on, whatever its own index.
		m = 0
		For i = 0 To 20
			If ConPointWork(i).Face = "L" Then

				RAPointWork(i).X = PointInfo(m).X
				RAPointWork(i).Y = PointInfo(m).Y

				zPointWork(i).X = POINTAPIUni(m).X
				zPointWork(i).Y = POINTAPIUni(m).Y
				m = m + 1
			End If
		Next i

		' The size is restored before the outer frame is drawn, so DrawKigou works from the
		' unscaled values.
		lngValue5 = mlngV5
		lngValue7 = mlngV7

		If gintPointDrawSw = 1 Then
			Debug.Print(CStr(gintPointDrawSw))
		Else

			'外枠
			DrawKigou(hdc)
		End If

	End Sub	'End of [DrawSymbolAirKitchen]

	''' <summary>
	''' Draws an orange triangle rotated by lngValue6 about the symbol centre, with a fixed text
	''' label on a white box above or below it.
	''' </summary>
	Private Sub DrawSymbolSensor(ByRef hdc As Integer)

		'********************************************************************
		'   処理説明   :三角センサー図形の作成
		'   戻り値     :なし

		'********************************************************************
		Dim i As Short
		Dim POINTAPI() As POINTAPI
		Dim OldHpen As Integer
		Dim OldHBrush As Integer
		Dim sngR() As Double
		Dim sngT() As Double
		Dim Fsize_Renamed As Single
		Dim wLen As Integer
		Dim sX As Integer
		Dim sY As Integer
		Dim mlngV5 As Integer

		Dim SName As String
		Dim sLen As Short
		Dim aryNo() As String
		Dim sNo As Short
		Dim sArray() As Double
		Dim rArray() As Double
		Dim nn_ As Short
		Dim FName As String
		Dim MaxX As Integer
		Dim MinX As Integer
		Dim MaxY As Integer
		Dim MinY As Integer
		Dim POINTAPI2() As POINTAPI
		Dim FHpen As Integer
		Dim FBrush As Integer
		Dim strH As Short
		Dim strSize As Short
		Dim NewFont As Integer
		Dim OldFont As Integer

		ReDim POINTAPI(4)
		ReDim sngR(4)
		ReDim sngT(4)

		' lngValue5 is scaled the same way as in the fan routine and restored at the end.
		mlngV5 = lngValue5

		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = CInt(lngValue5 * sngValue9)
		If Scale_S > 1 Then
			lngValue5 = CInt(lngValue5 * Scale_S)
		End If

		ReDim aryNo(-1)

		nn_ = 0

		sNo = SplitStringByDelimiter(strStrings, aryNo, ",")

		' The triangle is built directly in device units at 80% of half the size, with its apex at
		' positive y; the subtraction in the rotation below puts the apex above the centre. For a
		' half size of 100 device units, the corners are (-80,-80), (0,80) and (80,-80).
		POINTAPI(0).X = ((0 - m2tW(lngValue5 / 2)) * 0.8)
		POINTAPI(0).Y = ((0 - m2tH(lngValue5 / 2)) * 0.8)
		POINTAPI(1).X = 0
		POINTAPI(1).Y = (m2tH(lngValue5 / 2) * 0.8)
		POINTAPI(2).X = (m2tW(lngValue5 / 2) * 0.8)
		POINTAPI(2).Y = ((0 - m2tH(lngValue5 / 2)) * 0.8)


		''中心点からの距離を算出
		For i = 0 To 2
			sngR(i) = System.Math.Sqrt(POINTAPI(i).X ^ 2 + POINTAPI(i).Y ^ 2)
			sngT(i) = Atn2(CDblSafty(POINTAPI(i).Y), CDblSafty(POINTAPI(i).X))

			POINTAPI(i).X = m2tX(lngValue1) + sngR(i) * System.Math.Cos(sngT(i) + (lngValue6 * 3.141592) / 180)
			POINTAPI(i).Y = m2tY(lngValue2) - sngR(i) * System.Math.Sin(sngT(i) + (lngValue6 * 3.141592) / 180)
		Next

		' 外枠作成
		FHpen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldHpen = SelectObject(hdc, FHpen)
		FBrush = CreateSolidBrush(RGB(247, 150, 70))       'BR
		OldHBrush = SelectObject(hdc, FBrush)
		Call Polygon(hdc, POINTAPI(0), 3)
		Call SelectObject(hdc, OldHBrush)
		Call DeleteObject(FBrush)
		Call SelectObject(hdc, OldHpen)
		Call DeleteObject(FHpen)

		'矩形の仮比例変数作成
		Fsize_Renamed = (lngValue5 / 4) * 0.8
		'比例変数に高さ取得(H)
		wLen = POINTAPI(2).Y - POINTAPI(1).Y
		sX = POINTAPI(3).X + (wLen / 5)
		sY = POINTAPI(1).Y + (wLen / 2)

		'矩形の仮比例変数作成
		Fsize_Renamed = (lngValue5 / 2) * 0.8

		sX = POINTAPI(2).X + (wLen / 4)

		SName = ""
		SName = "ｾﾝｻｰ"
		If Not Trim(SName) = "" Then

			sLen = 0
			ReDim POINTAPI2(8)
			ReDim sArray(8)
			ReDim rArray(8)
			FName = SName

			sLen = FName.Length
			'大きさの設定
			strH = m2tH(Fsize_Renamed)
			strSize = m2tW(Fsize_Renamed / 2)

			' The bounding box of the rotated corners is used to centre the label horizontally on
			' the triangle.
			MaxX = POINTAPI(0).X
			MinX = POINTAPI(0).X
			MaxY = POINTAPI(0).Y
			MinY = POINTAPI(0).Y
			For i = 0 To 2
				'中心点保存変数の最大・最小値を探す
				If MaxX < POINTAPI(i).X Then MaxX = POINTAPI(i).X
				If MinX > POINTAPI(i).X Then MinX = POINTAPI(i).X
				If MaxY < POINTAPI(i).Y Then MaxY = POINTAPI(i).Y
				If MinY > POINTAPI(i).Y Then MinY = POINTAPI(i).Y
			Next

			Debug.Print(CStr(lngValue6))
			Select Case lngValue6

				' For exactly these rotation values the label sits above the triangle, its height
				' plus one converted model unit above MinY; every other angle puts it one unit
				' below MaxY. For the left edge, with MinX = 100, MaxX = 260, strSize = 20 and
				' four characters, sX = 100 - (40 - 80) = 140, so the 80-wide box is centred at
				' 180.
				Case 135, -180, 180, -135, 225

					sX = MinX - ((strSize * sLen / 2) - (MaxX - MinX) / 2)
					sY = MinY - m2tH(1) - strH

					POINTAPI2(0).X = sX
					POINTAPI2(0).Y = sY
					POINTAPI2(1).X = sX + (strSize * sLen)
					POINTAPI2(1).Y = sY
					POINTAPI2(2).X = sX + (strSize * sLen)
					POINTAPI2(2).Y = sY + strH
					POINTAPI2(3).X = sX
					POINTAPI2(3).Y = sY + strH

				Case Else

					sX = MinX - ((strSize * sLen / 2) - (MaxX - MinX) / 2)
					sY = MaxY + m2tH(1)

					POINTAPI2(0).X = sX
					POINTAPI2(0).Y = sY
					POINTAPI2(1).X = sX + (strSize * sLen)
					POINTAPI2(1).Y = sY
					POINTAPI2(2).X = sX + (strSize * sLen)
					POINTAPI2(2).Y = sY + strH
					POINTAPI2(3).X = sX
					POINTAPI2(3).Y = sY + strH

			End Select

			' A white-filled box with a white outline is drawn over the label area so the text
			' sits on a white ground.
			FHpen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			OldHpen = SelectObject(hdc, FHpen)
			FBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))       'BR
			OldHBrush = SelectObject(hdc, FBrush)
			Call Polygon(hdc, POINTAPI2(0), 4)
			Call SelectObject(hdc, OldHBrush)
			Call DeleteObject(FBrush)
			Call SelectObject(hdc, OldHpen)
			Call DeleteObject(FHpen)

			'フォント作成開始
			NewFont = CreateFont(m2tH(Fsize_Renamed), m2tW(Fsize_Renamed / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
			OldFont = SelectObject(hdc, NewFont)

			'文字を出力
			FName = SName

			' Text is drawn in opaque mode on a white background, and the mode is then set back to
			' transparent. The count passed to TextOut is the ANSI byte length of the label.
			Call SetBkMode(hdc, 2)
			Call SetBkColor(hdc, RGB(255, 255, 255))
			Call TextOut(hdc, sX, sY, FName, AnsiLenB(FName))
			Call SetBkMode(hdc, 1)

			Call SelectObject(hdc, OldFont)
			Call DeleteObject(NewFont)

		End If
		' The caller's unscaled size is put back.
		lngValue5 = mlngV5

	End Sub
End Class
