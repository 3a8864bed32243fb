' Draws a rotated fan-hood symbol on a GDI device context. It draws two filled pie wedges (blue,
' then pink) around lngValue1, lngValue2 turned by lngValue6 degrees, then two thick black lines
' at lngValue6 + 45 and lngValue6 - 45, each with a filled triangle, and finally computes the
' L-face connection points. Each shape is built as offsets in a local frame, turned into radius
' and angle, rotated, and placed around m2tX(lngValue1), m2tY(lngValue2). lngValue5 is scaled in
' place while drawing and restored before DrawKigou is called, and the L-face results go into the
' shared RAPointWork and zPointWork arrays.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class Zukei
	
	Private Sub DrawSymbolHoodQhi(ByRef hdc As Integer)
		
		Dim MyPen As Integer
		Dim OldPen As Integer
		Dim MyBrush As Integer
		Dim OldBrush As Integer
		Dim WK_Pnt(5) As basZumen.POINTAPI
		Dim i As Short
		Dim sngR(5) As Double
		Dim sngPaseRatio(5) As Double
		
		Dim ratio As Integer '-------2009/10/14-------
		Dim PenWidth As Integer '-------2009/10/14-------
		
		Dim lngValue5A As Integer
		' Keeps the unscaled lngValue5, because the field itself is overwritten below and must be
		' put back at the end.
		lngValue5A = lngValue5
		
		
		' A zero multiplier is treated as 1; the field itself is changed, so it stays 1 on later
		' calls.
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		
		' E.g. lngValue5 = 100 with sngValue9 = 1.5 gives 150.
		lngValue5 = lngValue5 * sngValue9
		
		'' 2004 11 18 追加
		If Scale_S > 1 Then
			' Scale_S only applies when above 1, so 150 with Scale_S = 2 becomes 300, while
			' Scale_S = 0.5 leaves 150.
			lngValue5 = lngValue5 * Scale_S
		End If
		'' 2004 11 18 追加 ここまで
		
		'出力ファンスカート径/2
		WK_Pnt(0).X = m2tW(lngValue5)
		' P0 and P1 are opposite corners of the Pie bounding box, P2 and P3 the radial end points,
		' and P4 is used only in the diagonal case; D below means m2tW(lngValue5), and positive
		' local Y ends up upward on screen.
		WK_Pnt(0).Y = m2tW(lngValue5 / 2)
		
		'入力ファンスカート径
		WK_Pnt(1).X = 0
		WK_Pnt(1).Y = 0 - m2tW(lngValue5 / 2)
		
		WK_Pnt(2).X = m2tW(lngValue5 / 2)
		WK_Pnt(2).Y = m2tW(lngValue5 / 2)
		
		WK_Pnt(3).X = 0
		WK_Pnt(3).Y = 0
		
		WK_Pnt(4).X = m2tW(lngValue5 / 2)
		WK_Pnt(4).Y = 0 - m2tW(lngValue5 / 2)
		
		Select Case lngValue6
			Case 45, -45, 135, -135
				' For diagonal angles P2 and P4 are pushed out by √2 so they land on the axes at
				' distance D after rotation. E.g. lngValue6 = 45: P2 = (D/√2, D/√2) has radius D
				' at 45° and turns to 90°, giving (cx, cy - D); P4 turns from -45° to 0°, giving
				' (cx + D, cy).
				WK_Pnt(2).X = WK_Pnt(2).X * System.Math.Sqrt(2)
				WK_Pnt(2).Y = WK_Pnt(2).Y * System.Math.Sqrt(2)
				WK_Pnt(4).X = WK_Pnt(4).X * System.Math.Sqrt(2)
				WK_Pnt(4).Y = WK_Pnt(4).Y * System.Math.Sqrt(2)
		End Select
		
		'90度〜270度の右側面形状
		For i = 0 To 4
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(WK_Pnt(i).X, 2) + System.Math.Pow(WK_Pnt(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(WK_Pnt(i).Y), CDblSafty(WK_Pnt(i).X))
			
			' Each point becomes radius sngR and angle sngPaseRatio, the angle is advanced by
			' lngValue6 in radians, and the point is rebuilt around the centre; Y is subtracted so
			' positive angles turn counter-clockwise on the y-down device.
			WK_Pnt(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
			WK_Pnt(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
		Next 
		
		Select Case lngValue6
			Case 45, -45, 135, -135
				' Pie takes an axis-aligned box, so for diagonal angles the rotated corners are
				' replaced by the rotated P2 and P4, giving the square (cx, cy - D) to (cx + D,
				' cy) in the 45° example.
				WK_Pnt(0).X = WK_Pnt(2).X
				WK_Pnt(0).Y = WK_Pnt(2).Y
				WK_Pnt(1).X = WK_Pnt(4).X
				WK_Pnt(1).Y = WK_Pnt(4).Y
		End Select
		
		'90度〜270度の右側面形状
		MyPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		' The previous pen and brush are kept so they can be selected back before the new ones are
		' deleted, since a GDI object still selected into a DC should not be deleted.
		OldPen = SelectObject(hdc, MyPen)
		MyBrush = CreateSolidBrush(RGB(0, 102, 255))
		OldBrush = SelectObject(hdc, MyBrush)
		
		' Pie fills the wedge of the ellipse bounded by P0 and P1, going counter-clockwise from
		' the ray toward P2 to the ray toward P3.
		Call Pie(hdc, WK_Pnt(0).X, WK_Pnt(0).Y, WK_Pnt(1).X, WK_Pnt(1).Y, WK_Pnt(2).X, WK_Pnt(2).Y, WK_Pnt(3).X, WK_Pnt(3).Y)
		
		Call SelectObject(hdc, OldBrush)
		Call DeleteObject(MyBrush)
		Call SelectObject(hdc, OldPen)
		Call DeleteObject(MyPen)
		
		'出力ファンスカート径/2
		WK_Pnt(0).X = m2tW(lngValue5)
		WK_Pnt(0).Y = m2tW(lngValue5 / 2)
		
		'入力ファンスカート径
		WK_Pnt(1).X = 0
		WK_Pnt(1).Y = 0 - m2tW(lngValue5 / 2)
		
		WK_Pnt(2).X = 0
		WK_Pnt(2).Y = 0
		
		WK_Pnt(3).X = m2tW(lngValue5 / 2)
		' The second wedge keeps the same box corners but uses new radial points, the origin and
		' (D/2, -D); P4 and P5 hold the diagonal-case corners.
		WK_Pnt(3).Y = -m2tW(lngValue5)
		
		WK_Pnt(4).X = m2tW(lngValue5 / 2)
		WK_Pnt(4).Y = m2tW(lngValue5 / 2)
		
		WK_Pnt(5).X = m2tW(lngValue5 / 2)
		WK_Pnt(5).Y = 0 - m2tW(lngValue5 / 2)
		
		Select Case lngValue6
			Case 45, -45, 135, -135
				WK_Pnt(4).X = WK_Pnt(4).X * System.Math.Sqrt(2)
				WK_Pnt(4).Y = WK_Pnt(4).Y * System.Math.Sqrt(2)
				WK_Pnt(5).X = WK_Pnt(5).X * System.Math.Sqrt(2)
				WK_Pnt(5).Y = WK_Pnt(5).Y * System.Math.Sqrt(2)
		End Select
		
		'270度〜90度の左側面形状
		For i = 0 To 5
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(WK_Pnt(i).X, 2) + System.Math.Pow(WK_Pnt(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(WK_Pnt(i).Y), CDblSafty(WK_Pnt(i).X))
			
			WK_Pnt(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
			WK_Pnt(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
		Next 
		
		' Same corner replacement as for the first wedge, here taken from P4 and P5.
		Select Case lngValue6
			Case 45, -45, 135, -135
				WK_Pnt(0).X = WK_Pnt(4).X
				WK_Pnt(0).Y = WK_Pnt(4).Y
				WK_Pnt(1).X = WK_Pnt(5).X
				WK_Pnt(1).Y = WK_Pnt(5).Y
		End Select
		
		'270度〜90度の左側面形状
		MyPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldPen = SelectObject(hdc, MyPen)
		MyBrush = CreateSolidBrush(RGB(255, 139, 205))
		OldBrush = SelectObject(hdc, MyBrush)
		
		Call Pie(hdc, WK_Pnt(0).X, WK_Pnt(0).Y, WK_Pnt(1).X, WK_Pnt(1).Y, WK_Pnt(2).X, WK_Pnt(2).Y, WK_Pnt(3).X, WK_Pnt(3).Y)
		
		Call SelectObject(hdc, OldBrush)
		Call DeleteObject(MyBrush)
		Call SelectObject(hdc, OldPen)
		Call DeleteObject(MyPen)
		
		'新規追加---------------------------------
		
		ratio = (GetDeviceCaps(hdc, LOGPIXELSX) / 96)
		' ratio is LOGPIXELSX/96 stored in an Integer, so it is rounded half to even: 96 or 120
		' dpi give 1, 144 dpi (1.5) gives 2. PenWidth rounds the same way, so 2.25 becomes 2 and
		' 4.5 becomes 4.
		PenWidth = 2.25 * (1 * ratio)
		
		'扇形の中心線
		MyPen = CreatePen(PS_SOLID, PenWidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldPen = SelectObject(hdc, MyPen)
		
		'出力ファンスカート径/2
		WK_Pnt(0).X = -m2tW(lngValue5)
		' The first centre line runs along the negative local X axis from radius D inward to m2tW
		' of a tenth of lngValue5, rotated by lngValue6 + 45. E.g. lngValue6 = 0: (-D, 0) at 180°
		' turns to 225°, landing near (cx - 0.707D, cy + 0.707D).
		WK_Pnt(0).Y = 0
		
		'入力ファンスカート径
		WK_Pnt(1).X = 0 - m2tW(lngValue5 * 0.1)
		WK_Pnt(1).Y = 0
		
		' WK_Pnt(2) is rotated too but never drawn here; it is only handed to MoveToEx, which
		' fills it with the previous current position.
		For i = 0 To 2
			
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(WK_Pnt(i).X, 2) + System.Math.Pow(WK_Pnt(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(WK_Pnt(i).Y), CDblSafty(WK_Pnt(i).X))
			
			WK_Pnt(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + ((lngValue6 + 45) * 3.141592 / 180)))
			WK_Pnt(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + ((lngValue6 + 45) * 3.141592 / 180)))
		Next 
		
		Call MoveToEx(hdc, WK_Pnt(0).X, WK_Pnt(0).Y, WK_Pnt(2))
		Call LineTo(hdc, WK_Pnt(1).X, WK_Pnt(1).Y)
		
		Call SelectObject(hdc, OldPen)
		Call DeleteObject(MyPen)
		
		MyPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldPen = SelectObject(hdc, MyPen)
		
		'出力ファンスカート径/2
		WK_Pnt(0).X = -m2tW(lngValue5)
		WK_Pnt(0).Y = 0
		
		'入力ファンスカート径
		WK_Pnt(1).X = 0 - m2tW(lngValue5 * 0.7)
		' The apex sits at the far end (-D, 0) and the base lies 0.7 of the size inward, 0.2 to
		' each side, so under the same rotation this triangle points away from the centre.
		WK_Pnt(1).Y = m2tH(lngValue5 * 0.2)
		
		'入力ファンスカート径
		WK_Pnt(2).X = 0 - m2tW(lngValue5 * 0.7)
		WK_Pnt(2).Y = 0 - m2tH(lngValue5 * 0.2)
		
		For i = 0 To 2
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(WK_Pnt(i).X, 2) + System.Math.Pow(WK_Pnt(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(WK_Pnt(i).Y), CDblSafty(WK_Pnt(i).X))
			
			WK_Pnt(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + ((lngValue6 + 45) * 3.141592 / 180)))
			WK_Pnt(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + ((lngValue6 + 45) * 3.141592 / 180)))
		Next 
		
		MyBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldBrush = SelectObject(hdc, MyBrush)
		' Polygon reads three consecutive points starting at WK_Pnt(0), outlined with the 1-pixel
		' pen and filled black.
		Call Polygon(hdc, WK_Pnt(0), 3)
		Call SelectObject(hdc, OldBrush)
		Call DeleteObject(MyBrush)
		Call SelectObject(hdc, OldPen)
		Call DeleteObject(MyPen)
		
		''''''扇形の中心線
		MyPen = CreatePen(PS_SOLID, PenWidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldPen = SelectObject(hdc, MyPen)
		
		'出力ファンスカート径/2
		WK_Pnt(0).X = -m2tW(lngValue5)
		' The second line runs from radius D right to the centre and uses lngValue6 - 45, so the
		' two lines are 90 degrees apart.
		WK_Pnt(0).Y = 0
		
		'入力ファンスカート径
		WK_Pnt(1).X = 0
		WK_Pnt(1).Y = 0
		
		For i = 0 To 2
			
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(WK_Pnt(i).X, 2) + System.Math.Pow(WK_Pnt(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(WK_Pnt(i).Y), CDblSafty(WK_Pnt(i).X))
			
			WK_Pnt(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + ((lngValue6 - 45) * 3.141592 / 180)))
			WK_Pnt(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + ((lngValue6 - 45) * 3.141592 / 180)))
		Next 
		
		Call MoveToEx(hdc, WK_Pnt(0).X, WK_Pnt(0).Y, WK_Pnt(2))
		Call LineTo(hdc, WK_Pnt(1).X, WK_Pnt(1).Y)
		
		Call SelectObject(hdc, OldPen)
		Call DeleteObject(MyPen)
		
		MyPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldPen = SelectObject(hdc, MyPen)
		
		'入力ファンスカート径
		WK_Pnt(0).X = 0 - m2tW(lngValue5 * 0.1)
		' Here the apex is at the inner end and the base further out at 0.4, so this triangle
		' points toward the centre.
		WK_Pnt(0).Y = 0
		
		'入力ファンスカート径
		WK_Pnt(1).X = 0 - m2tW(lngValue5 * 0.2) - m2tW(lngValue5 * 0.2)
		WK_Pnt(1).Y = m2tH(lngValue5 * 0.2)
		
		'入力ファンスカート径
		WK_Pnt(2).X = 0 - m2tW(lngValue5 * 0.2) - m2tW(lngValue5 * 0.2)
		WK_Pnt(2).Y = 0 - m2tH(lngValue5 * 0.2)
		
		For i = 0 To 2
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(WK_Pnt(i).X, 2) + System.Math.Pow(WK_Pnt(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(WK_Pnt(i).Y), CDblSafty(WK_Pnt(i).X))
			
			WK_Pnt(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + ((lngValue6 - 45) * 3.141592 / 180)))
			WK_Pnt(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + ((lngValue6 - 45) * 3.141592 / 180)))
		Next 
		
		MyBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		OldBrush = SelectObject(hdc, MyBrush)
		Call Polygon(hdc, WK_Pnt(0), 3)
		Call SelectObject(hdc, OldBrush)
		Call DeleteObject(MyBrush)
		Call SelectObject(hdc, OldPen)
		Call DeleteObject(MyPen)
		
		
		Dim RAPoint() As basZumen.POINTAPI
		Dim zPoint() As basZumen.POINTAPI
		' ReDim leaves every entry at (0, 0), which is what any index not set below holds when the
		' loops reach it.
		ReDim RAPoint(10)
		ReDim zPoint(10)
		
		If intFaceCnt_L > 0 Then ' Lフェースの数
			
			'** 追加プログラム ( Ｌ面ファンＰ剛１７ｍｍ のみ )
			
			i = 0 '追加プログラム
			
			'出力ファンスカート径/2
			
			
			
			
			RAPoint(0).X = lngValue5 / 2
			RAPoint(0).Y = 0
			
			'入力ファンスカート径
			
			
			
			RAPoint(1).X = lngValue5 / 2
			RAPoint(1).Y = 0
			
			Select Case lngValue6
				Case 45, -45, 135, -135
					' Only point 1 is pushed out by √2; after rotation it replaces point 0 for
					' diagonal angles, as with the wedges.
					RAPoint(1).X = RAPoint(1).X * System.Math.Sqrt(2)
					RAPoint(1).Y = RAPoint(1).Y * System.Math.Sqrt(2)
			End Select
			
			zPoint(0).X = RAPoint(0).X
			zPoint(0).Y = RAPoint(0).Y
			
			zPoint(1).X = RAPoint(1).X
			zPoint(1).Y = RAPoint(1).Y
			
		End If
		
		' The loop runs from 0 to intFaceCnt_L inclusive, so with no L faces it still handles
		' index 0, which is then (0, 0).
		For i = 0 To intFaceCnt_L - 1 + 1
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(RAPoint(i).X, 2) + System.Math.Pow(RAPoint(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(RAPoint(i).Y), CDblSafty(RAPoint(i).X))
			
			' RAPoint is rotated around lngValue1, lngValue2 as they are, without the m2tX/m2tY
			' conversion, so it stays in the unconverted units.
			RAPoint(i).X = lngValue1 + (sngR(i) * Cos(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
			RAPoint(i).Y = lngValue2 - (sngR(i) * Sin(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
		Next 
		
		
		Dim SS As Short
		
		For i = 0 To intFaceCnt_L - 1 + 1
			'相対座標から絶対座標・・X座標をＤＰから絶対座標に、Ｙ座標を絶対座標に
			'変換・複製
			zPoint(i).X = m2tW(zPoint(i).X)
			zPoint(i).Y = m2tH(zPoint(i).Y)
			
			'距離
			sngR(i) = System.Math.Sqrt(System.Math.Pow(zPoint(i).X, 2) + System.Math.Pow(zPoint(i).Y, 2))
			'角度
			sngPaseRatio(i) = Atn2(CDblSafty(zPoint(i).Y), CDblSafty(zPoint(i).X))
			
			zPoint(i).X = m2tX(lngValue1) + (sngR(i) * Cos(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
			zPoint(i).Y = m2tY(lngValue2) - (sngR(i) * Sin(sngPaseRatio(i) + (lngValue6 * 3.141592 / 180)))
			
		Next 
		
		Select Case lngValue6
			Case 45, -45, 135, -135
				RAPoint(0).X = RAPoint(1).X
				RAPoint(0).Y = RAPoint(1).Y
				zPoint(0).X = zPoint(1).X
				zPoint(0).Y = zPoint(1).Y
		End Select
		
		'部品の結合数分繰り返し
		SS = 0
		' Scans 21 entries of ConPointWork. SS is never changed inside the loop, so each entry
		' whose Face is "L" receives point 0 of both arrays, and the other entries keep their
		' earlier values.
		For i = 0 To 20
			'印は有りか
			If ConPointWork(i).Face = "L" Then
				RAPointWork(i).X = RAPoint(SS).X
				RAPointWork(i).Y = RAPoint(SS).Y
				zPointWork(i).X = zPoint(SS).X
				zPointWork(i).Y = zPoint(SS).Y
			End If
		Next 
		
		' Restores the unscaled size so DrawKigou and later calls see the starting value;
		' sngValue9 is not restored.
		lngValue5 = lngValue5A
		
		Call DrawKigou(hdc)
	End Sub
End Class
