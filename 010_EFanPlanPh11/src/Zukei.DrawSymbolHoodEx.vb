Option Strict Off
Option Explicit On
Partial Friend Class Zukei
	
	'Generated from DrawSHAPEDEF routine
	'Added to UpperFanPh1 module 6/17/99 ----------------------------------------------------
	'シンボル囲い（意匠・化粧フード同一手配）Ｔｙｐｅ１
	Private Sub DrawSymbolHoodEx(ByRef hdc As Integer)
		'------------------------------------------------------------------------------------------------
		Dim CurrentPoint(4) As basZumen.POINTAPI
		Dim Radius(4), Angle(4) As Double
		Dim intCount As Short
		Dim intCnt As Short
		Dim nPen, nOldPen As Integer
		Dim nBrush, nOldBrush As Integer
		Dim intValueW As Short = 0
		Dim lngSD As Short
		
		Dim DotP_L() As basZumen.POINTAPI
		Dim dotPos_L() As basZumen.POINTAPI
		
		Dim lngL As Integer
		Dim ResultCode As Short
		Dim Pwd1 As Integer
		Dim strSplit() As String = New String() {}
		Dim intSplitCnt As Short
		Dim lngOldDistance As Integer
		Dim Phi2 As Integer
		Dim lngSD2 As Integer
		
		intSplitCnt = basCommon.SplitStringByDelimiter(strStrings, strSplit, ",")
		
		'2012/12/11 ADD BEGIN
		'室内の自然給気フードなら表示しない
		If L_W.PlanNo = 80 Then
			ResultCode = 0
			ResultCode = basKikiFlg_N.IsHoodNon(basSetData.GetKikiFlg_N(strHinban))
			' This return comes before lngValue5 is scaled, so nothing needs restoring. No
			' connection point is recorded and DrawKigou is not called.
			If ResultCode = 1 Then Exit Sub
		End If
		'2012/12/11 ADD END
		
		'社の都合上コード番号化をはかる
		'Code1=1:LefterProductType
		'Code2=15:Hood
		'Code3=1:Hood
		'Hood2=1:フラップ式
		'Hood3=1:意匠型
		'Hood4=1:角型
		'Hood5=1:人造大理石
		'1110111のとき主幹ボタン押下
		'1110211のとき集合ボタン押下
		'1120111の時はSUSパンチ型（銀）
		'1120211の時はSUSパンチ型（黒）
		
		lngOldDistance = lngValue5
		' A zero multiplier is treated as 1 and written back to the public field, so the size
		' never collapses to 0.
		If sngValue9 = 0 Then sngValue9 = 1
		' Results round into an Integer: 300 × 1.5 = 450, and with Scale_S = 2 it becomes 900. A
		' Scale_S of 1 or less is ignored.
		lngValue5 = lngValue5 * sngValue9
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		' intValueW is a Short, so a lngValue7 outside -32768 to 32767 throws an OverflowException
		' here.
		intValueW = lngValue7
		
		' Local frame: the symbol points along +X from the origin, with Y up. Points 0 and 1 are
		' opposite corners of Pie's box (X 0 to w, Y ±w/2). Points 2 and 3 are the radial ends
		' straight above and below its centre. GDI's default counterclockwise direction from 2 to
		' 3 gives the half of the ellipse nearer the origin; swapping 2 and 3 draws the other
		' half.
		CurrentPoint(0).X = basZumen.m2tW(lngValue5)
		CurrentPoint(0).Y = basZumen.m2tW(lngValue5 / 2)
		CurrentPoint(1).X = 0
		CurrentPoint(1).Y = 0 - basZumen.m2tW(lngValue5 / 2)
		'UPGRADE_WARNING: オブジェクト CurrentPoint の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(2).X = basZumen.m2tW(lngValue5 / 2)
		'UPGRADE_WARNING: オブジェクト CurrentPoint の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(2).Y = basZumen.m2tW(lngValue5 / 2)
		'UPGRADE_WARNING: オブジェクト CurrentPoint の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(3).X = basZumen.m2tW(lngValue5 / 2)
		'UPGRADE_WARNING: オブジェクト CurrentPoint の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(3).Y = 0 - basZumen.m2tW(lngValue5 / 2)
		
		' At the four diagonal angles the radial ends are stretched by √2. (a, a) becomes radius
		' 2a at 45°, so after a 45° turn it lands on an axis, 2a from the centre. Rotating the box
		' corners directly would give a tilted box, which Pie cannot take.
		Select Case lngValue6
			Case 45, -45, -135, 135
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(2).X = CurrentPoint(2).X * System.Math.Sqrt(2)
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(2).Y = CurrentPoint(2).Y * System.Math.Sqrt(2)
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(3).X = CurrentPoint(3).X * System.Math.Sqrt(2)
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(3).Y = CurrentPoint(3).Y * System.Math.Sqrt(2)
				
		End Select
		
		' Rotates each local point by lngValue6 degrees about the origin and moves it to the
		' hood's position. Y is subtracted because screen Y grows downward, so positive angles
		' turn counterclockwise on screen. At 90, (w, 0) ends at (cx, cy - w).
		For intCount = 0 To 3
			'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			Radius(intCount) = System.Math.Sqrt(System.Math.Pow(CurrentPoint(intCount).X, 2) + System.Math.Pow(CurrentPoint(intCount).Y, 2))
			Angle(intCount) = Atn2(CDblSafty(CurrentPoint(intCount).Y), CDblSafty(CurrentPoint(intCount).X))
			'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			CurrentPoint(intCount).X = basZumen.m2tX(lngValue1) + Radius(intCount) * System.Math.Cos(Angle(intCount) + lngValue6 * 3.141592 / 180)
			CurrentPoint(intCount).Y = basZumen.m2tY(lngValue2) - Radius(intCount) * System.Math.Sin(Angle(intCount) + lngValue6 * 3.141592 / 180)
		Next intCount
		
		' At the diagonals, the axis-aligned ends become opposite corners of a square of side 2a
		' for Pie, and they also serve as the radials.
		Select Case lngValue6
			Case 45, -45, -135, 135
				'Fangle
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(0).X = CurrentPoint(2).X
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(0).Y = CurrentPoint(2).Y
				
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(1).X = CurrentPoint(3).X
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(1).Y = CurrentPoint(3).Y
				
		End Select
		
		nPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		nOldPen = SelectObject(hdc, nPen)
		
		nBrush = CreateSolidBrush(RGB(255, 139, 205))
		nOldBrush = SelectObject(hdc, nBrush)
		
		Pie(hdc, CurrentPoint(0).X, CurrentPoint(0).Y, CurrentPoint(1).X, CurrentPoint(1).Y, CurrentPoint(2).X, CurrentPoint(2).Y, CurrentPoint(3).X, CurrentPoint(3).Y)
		
		' Each pen or brush is deselected before DeleteObject, because GDI will not delete an
		' object still selected into hdc.
		SelectObject(hdc, nOldBrush)
		DeleteObject(nBrush)
		SelectObject(hdc, nOldPen)
		DeleteObject(nPen)
		
		'        現在のＤｐｉを取得する
		Pwd1 = GetDeviceCaps(hdc, LOGPIXELSX) / 96
		'UPGRADE_WARNING: オーバーフローが発生する場合がある、コンパイル不能な Int32 へのキャストを検出しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		lngL = 2.25# * (1# * Pwd1)
		
		' lngL is 2.25 × Pwd1 rounded to even: 2 at Pwd1 = 1 and 4 at Pwd1 = 2.
		nPen = CreatePen(PS_SOLID, lngL, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		nOldPen = SelectObject(hdc, nPen)
		
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(0).X = -basZumen.m2tW(lngValue5)
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(0).Y = 0
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(1).X = 0
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(1).Y = 0
		
		Select Case lngValue6
			Case 45, -45, -135, 135
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(0).X = -basZumen.m2tW(lngValue5) + System.Math.Sqrt(2)
				'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				CurrentPoint(1).X = System.Math.Sqrt(2)
				
		End Select
		
		For intCount = 0 To 2
			'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			Radius(intCount) = System.Math.Sqrt(System.Math.Pow(CurrentPoint(intCount).X, 2) + System.Math.Pow(CurrentPoint(intCount).Y, 2))
			Angle(intCount) = Atn2(CDblSafty(CurrentPoint(intCount).Y), CDblSafty(CurrentPoint(intCount).X))
			'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			CurrentPoint(intCount).X = basZumen.m2tX(lngValue1) + Radius(intCount) * System.Math.Cos(Angle(intCount) + lngValue6 * 3.141592 / 180)
			CurrentPoint(intCount).Y = basZumen.m2tY(lngValue2) - Radius(intCount) * System.Math.Sin(Angle(intCount) + lngValue6 * 3.141592 / 180)
		Next intCount
		
		' The last argument receives the previous current position and overwrites CurrentPoint(2).
		' It is reassigned before it is read again.
		MoveToEx(hdc, CurrentPoint(0).X, CurrentPoint(0).Y, CurrentPoint(2))
		LineTo(hdc, CurrentPoint(1).X, CurrentPoint(1).Y)
		
		SelectObject(hdc, nOldPen)
		DeleteObject(nPen)
		
		nPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		nOldPen = SelectObject(hdc, nPen)
		
		nBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		nOldBrush = SelectObject(hdc, nBrush)
		
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(0).X = -basZumen.m2tW(lngValue5)
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(0).Y = 0
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(1).X = 0 - basZumen.m2tW(lngValue5 * 0.7)
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(1).Y = basZumen.m2tH(lngValue5 * 0.2)
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(2).X = 0 - basZumen.m2tW(lngValue5 * 0.7)
		'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		CurrentPoint(2).Y = 0 - basZumen.m2tH(lngValue5 * 0.2)
		
		For intCount = 0 To 2
			'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			Radius(intCount) = System.Math.Sqrt(System.Math.Pow(CurrentPoint(intCount).X, 2) + System.Math.Pow(CurrentPoint(intCount).Y, 2))
			Angle(intCount) = Atn2(CDblSafty(CurrentPoint(intCount).Y), CDblSafty(CurrentPoint(intCount).X))
			'UPGRADE_WARNING: オブジェクト CurrentPoint() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			CurrentPoint(intCount).X = basZumen.m2tX(lngValue1) + Radius(intCount) * System.Math.Cos(Angle(intCount) + lngValue6 * 3.141592 / 180)
			CurrentPoint(intCount).Y = basZumen.m2tY(lngValue2) - Radius(intCount) * System.Math.Sin(Angle(intCount) + lngValue6 * 3.141592 / 180)
		Next intCount
		
		' Only three points are read from CurrentPoint(0): the tip (-w, 0) and the base corners
		' (-0.7w, ±0.2w). With w = 300 the base is 90 behind the tip and 120 wide.
		Polygon(hdc, CurrentPoint(0), 3)
		
		SelectObject(hdc, nOldBrush)
		DeleteObject(nBrush)
		SelectObject(hdc, nOldPen)
		DeleteObject(nPen)
		
		'加筆 1999/06/30
		'シンボルの周端にコードネームから指定したシンボル表示
		ReDim DotP_L(10)
		ReDim dotPos_L(10)
		'2002/04/19 CHANGE BEGIN
		If intValueW = 41 Or intValueW = 42 Then
			'2002/04/19 CHANGE END
			intFaceCnt_L = 1
			'UPGRADE_WARNING: オブジェクト ConPointWork() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			ConPointWork(0).Face = "L"
		End If
		
		' intFaceCnt_L is a public field. It is set to 1 only for types 41 and 42; otherwise the
		' caller's value decides whether the face points are built.
		If intFaceCnt_L > 0 Then
			'丸の中心点を算出
			intCount = 0
			'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			DotP_L(0).X = lngValue5 / 2
			DotP_L(0).Y = 0
			DotP_L(1).X = lngValue5 / 2
			DotP_L(1).Y = 0
			
			Select Case lngValue6
				Case 45, -45, -135, 135
					'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
					DotP_L(1).X = DotP_L(1).X * System.Math.Sqrt(2)
					'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
					DotP_L(1).Y = DotP_L(1).Y * System.Math.Sqrt(2)
					
			End Select
			
			dotPos_L(0).X = DotP_L(0).X
			dotPos_L(0).Y = DotP_L(0).Y
			dotPos_L(1).X = DotP_L(1).X
			dotPos_L(1).Y = DotP_L(1).Y
			
		End If
		
		'座標変換　Ｌ
		For intCount = 0 To intFaceCnt_L - 1 + 1
			'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			Radius(intCount) = System.Math.Sqrt(System.Math.Pow(DotP_L(intCount).X, 2) + System.Math.Pow(DotP_L(intCount).Y, 2))
			' Radius and Angle hold indices 0 to 4, so this loop needs intFaceCnt_L of 4 or less.
			' DotP_L is rotated about the raw lngValue1/lngValue2, and an untouched (0, 0) entry
			' ends exactly at that centre.
			Angle(intCount) = Atn2(CDblSafty(DotP_L(intCount).Y), CDblSafty(DotP_L(intCount).X))
			'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			DotP_L(intCount).X = lngValue1 + Radius(intCount) * System.Math.Cos(Angle(intCount) + lngValue6 * 3.141592 / 180)
			DotP_L(intCount).Y = lngValue2 - Radius(intCount) * System.Math.Sin(Angle(intCount) + lngValue6 * 3.141592 / 180)
		Next intCount
		
		'座標変換　Ｌ
		For intCount = 0 To intFaceCnt_L - 1 + 1
			' dotPos_L is the same point passed through m2tW/m2tH and m2tX/m2tY like the drawn
			' symbol. It goes to zPointWork, while DotP_L goes to RAPointWork.
			dotPos_L(intCount).X = basZumen.m2tW(dotPos_L(intCount).X)
			dotPos_L(intCount).Y = basZumen.m2tH(dotPos_L(intCount).Y)
			Radius(intCount) = System.Math.Sqrt(System.Math.Pow(dotPos_L(intCount).X, 2) + System.Math.Pow(dotPos_L(intCount).Y, 2))
			Angle(intCount) = Atn2(CDblSafty(dotPos_L(intCount).Y), CDblSafty(dotPos_L(intCount).X))
			dotPos_L(intCount).X = basZumen.m2tX(lngValue1) + Radius(intCount) * System.Math.Cos(Angle(intCount) + lngValue6 * 3.141592 / 180)
			dotPos_L(intCount).Y = basZumen.m2tY(lngValue2) - Radius(intCount) * System.Math.Sin(Angle(intCount) + lngValue6 * 3.141592 / 180)
		Next intCount
		
		Select Case lngValue6
			Case 45, -45, -135, 135
				'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				DotP_L(0).X = DotP_L(1).X
				'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				DotP_L(0).Y = DotP_L(1).Y
				dotPos_L(0).X = dotPos_L(1).X
				dotPos_L(0).Y = dotPos_L(1).Y
				
		End Select
		
		intCnt = 0
		' Needs ConPointWork, RAPointWork and zPointWork to hold at least 21 entries. intCnt stays
		' 0, so every entry whose face is "L" receives the index-0 point.
		For intCount = 0 To 20
			If ConPointWork(intCount).Face = "L" Then
				'UPGRADE_WARNING: オブジェクト RAPointWork() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				RAPointWork(intCount).X = DotP_L(intCnt).X
				'UPGRADE_WARNING: オブジェクト RAPointWork() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				'UPGRADE_WARNING: オブジェクト DotP_L() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				RAPointWork(intCount).Y = DotP_L(intCnt).Y
				'UPGRADE_WARNING: オブジェクト zPointWork() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				zPointWork(intCount).X = dotPos_L(intCnt).X
				'UPGRADE_WARNING: オブジェクト zPointWork() の Default プロパティを解決できました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				zPointWork(intCount).Y = dotPos_L(intCnt).Y
			End If
		Next intCount
		
		'SUSパンチ型（Ｌ）による分岐
		'2002/04/01 SUSパンチも着色が出来るように変更　添字の１６を４１に置き換え
		
		'2002/04/19 ADD BEGIN
		If intValueW = 41 Or intValueW = 42 Then
			nPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
			nOldPen = SelectObject(hdc, nPen)
			Select Case intValueW
				Case 41
					nBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
				Case 42
					nBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
			End Select
			nOldBrush = SelectObject(hdc, nBrush)
			
			' Each step rounds to an Integer. w = 300 gives Phi2 = 196, then 235. lngSD =
			' m2tW(78.3) is the circle radius, and lngSD2 = 39 moves the centre past the flat edge
			' to 189.
			Phi2 = lngValue5 * 0.652
			lngSD2 = 0
			Phi2 = Phi2 * 1.2
			lngSD = basZumen.m2tW(Phi2 / 3)
			lngSD2 = Phi2 / 3 / 2
			
			CurrentPoint(0).X = basZumen.m2tW(lngValue5 / 2 + lngSD2)
			CurrentPoint(0).Y = 0
			CurrentPoint(1).X = basZumen.m2tW(lngValue5 / 2 + lngSD2)
			CurrentPoint(1).Y = 0
			
			Select Case lngValue6
				Case 45, -45, -135, 135
					' Uses the same √2 stretch as the body, so at the diagonals the marker sits on
					' the stretched point, which is copied into index 0 below.
					CurrentPoint(1).X = CurrentPoint(1).X * System.Math.Sqrt(2)
					CurrentPoint(1).Y = CurrentPoint(1).Y * System.Math.Sqrt(2)
					
			End Select
			
			For intCount = 0 To 1
				Radius(intCount) = System.Math.Sqrt(System.Math.Pow(CurrentPoint(intCount).X, 2) + System.Math.Pow(CurrentPoint(intCount).Y, 2))
				Angle(intCount) = Atn2(CDblSafty(CurrentPoint(intCount).Y), CDblSafty(CurrentPoint(intCount).X))
				CurrentPoint(intCount).X = basZumen.m2tX(lngValue1) + Radius(intCount) * System.Math.Cos(Angle(intCount) + lngValue6 * 3.141592 / 180)
				CurrentPoint(intCount).Y = basZumen.m2tY(lngValue2) - Radius(intCount) * System.Math.Sin(Angle(intCount) + lngValue6 * 3.141592 / 180)
				
			Next intCount
			
			Select Case lngValue6
				Case 45, -45, -135, 135
					CurrentPoint(0).X = CurrentPoint(1).X
					CurrentPoint(0).Y = CurrentPoint(1).Y
					
			End Select
			
			intCount = 0
			' lngSD is the radius, and the box spans ±lngSD around the centre point.
			Call Ellipse(hdc, _
			CurrentPoint(intCount).X - lngSD, CurrentPoint(intCount).Y - lngSD, _
			CurrentPoint(intCount).X + lngSD, CurrentPoint(intCount).Y + lngSD)
			
			SelectObject(hdc, nOldBrush)
			DeleteObject(nBrush)
			SelectObject(hdc, nOldPen)
			DeleteObject(nPen)
			
		End If
		' Restores the unscaled size so repeated calls do not compound sngValue9 and Scale_S, and
		' so DrawKigou sees the caller's value. A zero sngValue9 stays replaced by 1.
		lngValue5 = lngOldDistance
		Call DrawKigou(hdc)
		
	End Sub
	
End Class
