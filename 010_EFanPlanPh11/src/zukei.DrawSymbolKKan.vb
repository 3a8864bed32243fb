' Draws a filled, rotated four-cornered symbol onto a GDI device context and records its
' connection points in the shared Zukei work arrays. The width in lngValue5 is scaled for the
' drawing, the corners are rotated by lngValue6 degrees about lngValue1/lngValue2, and the fill
' colour comes from strColorCodeName. Left- and right-edge connection points are then stored in
' model units (RAPointWork) and screen units (zPointWork) for the ConPointWork slots marked "L" or
' "R". Finally lngValue5 is restored and DrawKigouBox draws on the same device context.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei
	
	Private Sub DrawSymbolKKan(ByRef hdc As Integer)

		Dim i As Short
		Dim j As Short
		Dim k As Short
		Dim l As Short
		
		'UPGRADE_WARNING: Lower bound of array rPoint was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE0-C3BF-4009-A8CC-37B9CCAE6B0D"'
		Dim rPoint(3) As basZumen.POINTAPI
		Dim yPoint(3) As Double
		Dim zKaku(3) As Double
		
		Dim lngBrush As Integer
		Dim lngBrushOld As Integer
		Dim lngPen As Integer
		Dim lngPenOld As Integer

		Dim zPoint() As basZumen.POINTAPI
		Dim yPoint1() As basZumen.POINTAPI
		
		Dim rPoint_R() As basZumen.POINTAPI
		Dim rPoint_L() As basZumen.POINTAPI
		Dim j1() As String = {}
		Dim lngValue5_Zikan As Integer

		j = 0
		' j1 receives the comma-separated fields of strStrings, and j1(1) is read later, so
		' strStrings needs at least two fields.
		k = SplitStringByDelimiter(strStrings, j1, ",")
		' lngValue5 is a shared field changed below, so it is saved here and restored before
		' DrawKigouBox; without the restore, repeated calls would compound the scaling.
		lngValue5_Zikan = lngValue5
		'ﾛｰﾙﾊﾟｰｽｸﾘｰﾝ等倍率
		If sngValue9 = 0 Then sngValue9 = 1 '相対倍率指定なし
		' An unset relative scale counts as 1; e.g. lngValue5=100, sngValue9=0, Scale_S=2 gives
		' 200.
		lngValue5 = lngValue5 * sngValue9
		If Scale_S > 1 Then '実際の倍率計算（半分で描くものは√２倍されるsngScl_s:スクリーン倍率
			lngValue5 = lngValue5 * Scale_S
		End If
		
		If j1(1) = "K" Then
			If ConPointWork(1).Dsize = 100 Then

			End If
		End If
		
		' With width w the corners are (-w/2,-w/4), (-w/2,w/4), (w/2,w/2), (w/2,-w/2), so the
		' shape is half as tall on the left as on the right.
		rPoint(0).X = 0 - m2tW(lngValue5 / 2)
		rPoint(0).Y = 0 - m2tW(lngValue5 / 4)
		
		rPoint(1).X = 0 - m2tW(lngValue5 / 2)
		rPoint(1).Y = m2tW(lngValue5 / 4)
		
		rPoint(2).X = m2tW(lngValue5 / 2)
		rPoint(2).Y = m2tW(lngValue5 / 2)
		
		rPoint(3).X = m2tW(lngValue5 / 2)
		rPoint(3).Y = 0 - m2tW(lngValue5 / 2)
		
		' Each corner becomes radius and angle, then the angle is offset and the result is placed
		' at the screen position of lngValue1/lngValue2; Y is subtracted because screen Y grows
		' downward. E.g. (50,0) at 90 degrees lands 50 above the centre.
		For i = 0 To 3
			zKaku(i) = Sqrt((rPoint(i).X ^ 2) + (rPoint(i).Y ^ 2))
			yPoint(i) = Atn2(CDblSafty(rPoint(i).Y), CDblSafty(rPoint(i).X))
			rPoint(i).X = m2tX(lngValue1) + zKaku(i) * Cos(yPoint(i) + lngValue6 * 3.141592 / 180)
			rPoint(i).Y = m2tY(lngValue2) - zKaku(i) * Sin(yPoint(i) + lngValue6 * 3.141592 / 180)
		Next 
		
		Select Case strColorCodeName
			'面描写
			Case "Cyan", "CyanNew"
				lngBrush = CreateSolidBrush(RGB(139, 255, 255))
			Case "Yellow", ""
				lngBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
			Case "SandyBrown"
				lngBrush = CreateSolidBrush(RGB(255, 139, 205))
			Case "Pink"
				lngBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
			Case "Blue"
				lngBrush = CreateSolidBrush(RGB(0, 102, 255))
		End Select
		' The previous brush and pen are selected back before their replacements are deleted,
		' because a GDI object that is still selected into a device context should not be deleted.
		lngBrushOld = SelectObject(hdc, lngBrush)
		lngPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		lngPenOld = SelectObject(hdc, lngPen)
		Call Polygon(hdc, rPoint(0), 4)
		Call SelectObject(hdc, lngBrushOld)
		Call DeleteObject(lngBrush)
		Call SelectObject(hdc, lngPenOld)
		Call DeleteObject(lngPen)
		
		'-----扇外-----
		ReDim rPoint_L(10)
		ReDim rPoint_R(10)
		ReDim zPoint(10)
		ReDim yPoint1(10)
		'外側左面
		If intFaceCnt_L > 0 Then
			i = 0
			If j = 1 Then '（辺数のみの入力）'初期値時
				rPoint_L(0).X = (0 - lngValue5) / 2
				rPoint_L(0).Y = 0
			Else
				rPoint_L(0).X = (0 - lngValue5) / 2
				rPoint_L(0).Y = 0
			End If
			zPoint(0).X = rPoint_L(0).X
			zPoint(0).Y = rPoint_L(0).Y
		End If
		
		' rPoint_L is rotated in model units with no m2t conversion, while the zPoint loop below
		' converts to screen units first.
		For i = 0 To intFaceCnt_L - 1
			zKaku(i) = Sqrt((rPoint_L(i).X ^ 2) + (rPoint_L(i).Y ^ 2))
			yPoint(i) = Atn2(CDblSafty(rPoint_L(i).Y), CDblSafty(rPoint_L(i).X))
			rPoint_L(i).X = lngValue1 + zKaku(i) * Cos(yPoint(i) + lngValue6 * 3.141592 / 180)
			rPoint_L(i).Y = lngValue2 - zKaku(i) * Sin(yPoint(i) + lngValue6 * 3.141592 / 180)
		Next 
		
		For i = 0 To intFaceCnt_L - 1
			zPoint(i).X = m2tW(zPoint(i).X)
			zPoint(i).Y = m2tH(zPoint(i).Y)
			zKaku(i) = Sqrt((zPoint(i).X ^ 2) + (zPoint(i).Y ^ 2))
			yPoint(i) = Atn2(CDblSafty(zPoint(i).Y), CDblSafty(zPoint(i).X))
			zPoint(i).X = m2tX(lngValue1) + zKaku(i) * Cos(yPoint(i) + lngValue6 * 3.141592 / 180)
			zPoint(i).Y = m2tY(lngValue2) - zKaku(i) * Sin(yPoint(i) + lngValue6 * 3.141592 / 180)
		Next 
		l = 0
		' Each ConPointWork slot marked "L" gets the matching model point in RAPointWork and
		' screen point in zPointWork.
		For i = 0 To 20
			If ConPointWork(i).Face = "L" Then
				RAPointWork(i).X = rPoint_L(l).X
				RAPointWork(i).Y = rPoint_L(l).Y
				zPointWork(i).X = zPoint(l).X
				zPointWork(i).Y = zPoint(l).Y
			End If
		Next 
		
		'外側右面
		If intFaceCnt_R = 3 Then
			' ｶﾄﾗｽ数が３の終面外ＲＡ
			i = 0
			' Three right-side points lie on the right edge: both corners and the midpoint.
			rPoint_R(0).X = lngValue5 / 2
			rPoint_R(0).Y = lngValue5 / 2

			rPoint_R(1).X = lngValue5 / 2
			rPoint_R(1).Y = 0

			rPoint_R(2).X = lngValue5 / 2
			rPoint_R(2).Y = (0 - lngValue5) / 2
			
			For i = 0 To intFaceCnt_R - 1
				yPoint1(i).X = rPoint_R(i).X
				yPoint1(i).Y = rPoint_R(i).Y
			Next 
		Else
			If intFaceCnt_R > 0 Then
				' For "K" the single right point is the edge midpoint; otherwise the points sit at
				' a third of the width above and below, e.g. w=90 gives y=30 and -30.
				If j1(1) = "K" Then
					i = 0
					rPoint_R(0).X = lngValue5 / 2
					rPoint_R(0).Y = 0
				Else
					i = 0
					rPoint_R(0).X = lngValue5 / 2
					rPoint_R(0).Y = lngValue5 / 3
					
					rPoint_R(1).X = lngValue5 / 2
					rPoint_R(1).Y = (0 - lngValue5) / 3
				End If
				
				For i = 0 To intFaceCnt_R - 1
					yPoint1(i).X = rPoint_R(i).X
					yPoint1(i).Y = rPoint_R(i).Y
				Next 
			End If
		End If
		
		'-----扇内-----
		For i = 0 To intFaceCnt_R - 1
			zKaku(i) = Sqrt((rPoint_R(i).X ^ 2) + (rPoint_R(i).Y ^ 2))
			yPoint(i) = Atn2(CDblSafty(rPoint_R(i).Y), CDblSafty(rPoint_R(i).X))
			rPoint_R(i).X = lngValue1 + zKaku(i) * Cos(yPoint(i) + lngValue6 * 3.141592 / 180)
			rPoint_R(i).Y = lngValue2 - zKaku(i) * Sin(yPoint(i) + lngValue6 * 3.141592 / 180)
		Next 
		
		For i = 0 To intFaceCnt_R - 1
			yPoint1(i).X = m2tW(yPoint1(i).X)
			yPoint1(i).Y = m2tH(yPoint1(i).Y)
			zKaku(i) = Sqrt((yPoint1(i).X ^ 2) + (yPoint1(i).Y ^ 2))
			yPoint(i) = Atn2(CDblSafty(yPoint1(i).Y), CDblSafty(yPoint1(i).X))
			yPoint1(i).X = m2tX(lngValue1) + zKaku(i) * Cos(yPoint(i) + lngValue6 * 3.141592 / 180)
			yPoint1(i).Y = m2tY(lngValue2) - zKaku(i) * Sin(yPoint(i) + lngValue6 * 3.141592 / 180)
		Next 
		
		l = 0
		' "R" slots take the right-side points in order, with l advancing once per matching slot.
		For i = 0 To 20
			If ConPointWork(i).Face = "R" Then
				RAPointWork(i).X = rPoint_R(l).X
				RAPointWork(i).Y = rPoint_R(l).Y
				zPointWork(i).X = yPoint1(l).X
				zPointWork(i).Y = yPoint1(l).Y
				l = l + 1
			End If
		Next 
		' The saved width is restored before the box is drawn.
		lngValue5 = lngValue5_Zikan
		Call DrawKigouBox(hdc)

	End Sub
End Class
