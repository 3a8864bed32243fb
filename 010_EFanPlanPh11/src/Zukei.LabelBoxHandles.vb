' Builds selection handles for several Zukei figure kinds, draws a label box with a leader line
' through GDI calls on a device context, and hit-tests clicks against a line segment. Each handle
' routine and DrawLabelBox scales the size fields by sngValue9, and also by Scale_S when it
' exceeds 1. They work from the scaled values, then put the saved values back, so the stored
' figure keeps its unscaled sizes. A zero sngValue9 is replaced by 1 and stays 1. Handles are
' SizeHandle objects appended to a collection the caller supplies. The label box and its handles
' mirror the same way, based on whether the end point lies left of the start point.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei
	
	
	'フォントサイズ
	'フォントタイプ
	'図面のUnitRate
	
	'文字列
	'色名
	
	'プレビューの倍率
	Private Sub GetSizeHandlesTYKan(ByRef colHandles As Collection)
		Dim objSH As SizeHandle
		Dim intTemp As Integer
		
		' intTemp keeps the unscaled size so it can be restored at the end; the handles below use
		' the scaled size only during this call.
		intTemp = lngValue5
		
		'選択ハンドル情報(点検口)
		'点検口----
		If sngValue9 = 0 Then
			' A zero factor is treated as 1 and written back to the field, so the field is still 1
			' after the call.
			sngValue9 = 1
		End If
		lngValue5 = lngValue5 * sngValue9
		
		'プレビューの倍率
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		
		
		' Eight fixed handles ring a square of side lngValue5 centred on (lngValue1, lngValue2):
		' four corners and four edge midpoints, each half the scaled side from the centre. For
		' example, side 20 with sngValue9 1.5 and Scale_S 2 becomes 60, so the handles sit 30 from
		' the centre.
		objSH = New SizeHandle
		'12時位置
		objSH.lngX = lngValue1 - lngValue5 / 2
		objSH.lngY = lngValue2 + lngValue5 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'1時位置
		objSH.lngX = lngValue1
		objSH.lngY = lngValue2 + lngValue5 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'2時位置
		objSH.lngX = lngValue1 + lngValue5 / 2
		objSH.lngY = lngValue2 + lngValue5 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'3時位置
		objSH.lngX = lngValue1 + lngValue5 / 2
		objSH.lngY = lngValue2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'4時位置
		objSH.lngX = lngValue1 + lngValue5 / 2
		objSH.lngY = lngValue2 - lngValue5 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'5時位置
		objSH.lngX = lngValue1
		objSH.lngY = lngValue2 - lngValue5 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'6時位置
		objSH.lngX = lngValue1 - lngValue5 / 2
		objSH.lngY = lngValue2 - lngValue5 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'7時位置
		objSH.lngX = lngValue1 - lngValue5 / 2
		objSH.lngY = lngValue2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		
		' Restores the unscaled size so that repeated calls do not compound the scaling.
		lngValue5 = intTemp
		
	End Sub
	
	Private Sub DrawLabelBox(ByRef hdc As Integer)
		Dim i As Short
		
		Dim LngX, LngY, NewFont, FontSize, NewPen As Integer
		Dim OldBrush, OldFont, OldPen As Integer
		Dim pt As POINTAPI
		Dim rc As RECT
		Dim Bold As Boolean
		Dim sin, cos As Single
		Dim r(-1) As String
		Dim cnt As Object
		Dim NewBrush As Integer
		Dim dir As Integer
		Dim T, H As Integer
		Dim S, str_L4, buff As String
		Dim Str_Rows As Short
		Dim temp_lngValue3, temp_lngValue4, temp_lngValue5, temp_lngValue6, temp_lngValue7 As Integer
		' dir mirrors the box: when the end point is left of the start point, every horizontal
		' offset from lngValue3 is negated, so the box grows leftward.
		If lngValue3 < lngValue1 Then
			dir = -1
		Else
			dir = 1
		End If
		Const MARGIN As Integer = 10
		' Only lngValue5 to lngValue7 are changed below, but all five saved values are put back
		' before returning.
		temp_lngValue3 = lngValue3
		temp_lngValue4 = lngValue4
		temp_lngValue5 = lngValue5
		temp_lngValue6 = lngValue6
		temp_lngValue7 = lngValue7
		
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		lngValue5 = lngValue5 * sngValue9
		lngValue6 = lngValue6 * sngValue9
		lngValue7 = lngValue7 * sngValue9
		
		'プレビューの倍率
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
			lngValue6 = lngValue6 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If
		'属性の黒丸引き出し線
		'130226★★
		'二時位置
		MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pt)
		LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))
		LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4))
		LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4) - m2tH(m2b(MARGIN)))
		LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(MARGIN) + lngValue5) * dir), m2tY(lngValue4) - m2tH(m2b(MARGIN)))
		LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(MARGIN) + lngValue5) * dir), m2tY(lngValue4) + m2tH(lngValue6 - m2b(MARGIN)))
		LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4) + m2tH(lngValue6 - m2b(MARGIN)))
		LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4))
		
		
		
		' With no text, only the outline above is drawn: there is no white fill, no heavy outline
		' and no text.
		If strStrings = "" Then
			'文字が入っていない場合は背景描画処理を行わない
		Else
			NewBrush = CreateSolidBrush(RGB(255, 255, 255))
			OldBrush = SelectObject(hdc, NewBrush)
			' The branches swap which offset becomes Left so that Left stays the smaller X. The +1
			' on Left and Top keeps the fill off the outline's near edges.
			If dir = 1 Then
				rc.Left_Renamed = m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir) + 1
				rc.Right_Renamed = m2tX(lngValue3) + m2tW((m2b(MARGIN) + lngValue5) * dir)
				rc.Top = m2tY(lngValue4) - m2tH(m2b(MARGIN)) + 1
				rc.Bottom = m2tY(lngValue4) + m2tH(lngValue6 - m2b(MARGIN))
			Else
				rc.Left_Renamed = m2tX(lngValue3) + m2tW((m2b(MARGIN) + lngValue5) * dir) + 1
				rc.Right_Renamed = m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir)
				rc.Top = m2tY(lngValue4) - m2tH(m2b(MARGIN)) + 1
				rc.Bottom = m2tY(lngValue4) + m2tH(lngValue6 - m2b(MARGIN))
			End If
			
			' The white fill covers the interior, so the same path is drawn again afterwards to
			' put the outline back on top.
			FillRect(hdc, rc, NewBrush)
			SelectObject(hdc, OldBrush)
			DeleteObject(NewBrush)
			
			
			
			' The redraw repeats the first path exactly, but with a 2-pixel pen from QBColor(0).
			NewPen = CreatePen(PS_SOLID, 2, QBColor(0))
			OldPen = SelectObject(hdc, NewPen)
			MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pt)
			LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))
			LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4))
			LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4) - m2tH(m2b(MARGIN)))
			LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(MARGIN) + lngValue5) * dir), m2tY(lngValue4) - m2tH(m2b(MARGIN)))
			LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(MARGIN) + lngValue5) * dir), m2tY(lngValue4) + m2tH(lngValue6 - m2b(MARGIN)))
			LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4) + m2tH(lngValue6 - m2b(MARGIN)))
			LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(MARGIN) * dir), m2tY(lngValue4))
			
			SelectObject(hdc, OldPen)
			DeleteObject(NewPen)
			
			
			
			'文字色
			Select Case strColorCodeName
				' Text colour is red, blue or magenta for those exact names; any other value,
				' including an empty one, falls back to black.
				Case "Red"
					NewPen = SetTextColor(hdc, RGB(255, 0, 0))
				Case "Blue"
					NewPen = SetTextColor(hdc, RGB(0, 0, 255))
				Case "Magenta"
					NewPen = SetTextColor(hdc, RGB(255, 0, 255))
				Case Else
					'デフォルトは黒
					NewPen = SetTextColor(hdc, RGB(0, 0, 0))
			End Select
			OldPen = SelectObject(hdc, NewPen)
			
			' lngValue8 maps as follows: 1 gives weight 400 with Bold set, 2 gives 700 without it,
			' 3 gives 700 with it, and anything else gives 400 without.
			FontSize = 400
			Bold = False
			Select Case lngValue8
				Case 1
					Bold = True
					FontSize = 400
				Case 2
					Bold = False
					FontSize = 700
				Case 3
					Bold = True
					FontSize = 700
				Case Else
					'デフォルトは細字
					Bold = False
					FontSize = 400
			End Select
			
			' The height is m2b(lngValue7) times L_W.Ratio and the width is half of that. FontSize
			' is passed as the weight, and Bold is passed sixth, the position GDI's CreateFont
			' reads as the italic flag.
			NewFont = CreateFont(m2b(lngValue7) * L_W.Ratio, (m2b(lngValue7) / 2) * L_W.Ratio, 0, 0, FontSize, Bold, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
			OldFont = SelectObject(hdc, NewFont)
			
			' The text is split on line feeds; the returned count drives the loop below.
			Str_Rows = SplitStringByDelimiter(strStrings, r, vbLf)
			' The loop ends at Str_Rows - 2, one short of the returned count.
			For i = 0 To Str_Rows - 2
				If dir = 1 Then
					' In both branches X lands 2 inside the box's left edge: the anchor plus
					' MARGIN plus 2, or the anchor minus MARGIN minus the width plus 2. Each row
					' moves down by the font size plus 2.
					TextOut(hdc, m2tX(lngValue3 + m2b(MARGIN + 2)), m2tY(lngValue4 - m2b(MARGIN) + i * m2b(lngValue7 + 2) + m2b(2)), r(i), AnsiLenB(r(i)) - 1)
				Else
					TextOut(hdc, m2tX(lngValue3 - m2b(MARGIN) - lngValue5 + m2b(2)), m2tY(lngValue4 - m2b(MARGIN) + i * m2b(lngValue7 + 2) + m2b(2)), r(i), AnsiLenB(r(i)) - 1)
				End If
			Next 
			
			SelectObject(hdc, OldFont)
			DeleteObject(NewFont)
			
			SelectObject(hdc, OldPen)
			DeleteObject(NewPen)
			
			NewPen = SetTextColor(hdc, RGB(0, 0, 0))
			OldPen = SelectObject(hdc, NewPen)
			
			SelectObject(hdc, OldPen)
			DeleteObject(NewPen)
		End If
		' Restores the unscaled sizes; sngValue9 keeps any replacement made above.
		lngValue3 = temp_lngValue3
		lngValue4 = temp_lngValue4
		lngValue5 = temp_lngValue5
		lngValue6 = temp_lngValue6
		lngValue7 = temp_lngValue7
		
	End Sub
	
	''' <summary>
	''' Adds ten handles in a fixed order: start, end, three along the top edge, Width, WidthHeight,
	''' Height, then two on the near edge.
	''' </summary>
	Private Sub GetSizeHandlesLabelBox(ByRef colHandles As Collection)
		Dim objSH As SizeHandle
		Dim dir As Integer
		' Uses the same direction rule as DrawLabelBox so the handles follow a mirrored box.
		If lngValue3 < lngValue1 Then
			dir = -1
		Else
			dir = 1
		End If
		Dim wk1, wk2, wk3, wk4, wk5, wk6, wk7 As Integer
		Const MARGIN As Integer = 10
		wk1 = lngValue3
		wk2 = lngValue4
		wk3 = lngValue5
		wk4 = lngValue6
		wk5 = lngValue7
		
		' The same scaling as in the drawing is applied, so the handles land on the drawn outline.
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		lngValue5 = lngValue5 * sngValue9
		lngValue6 = lngValue6 * sngValue9
		lngValue7 = lngValue7 * sngValue9
		
		'プレビューの倍率
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
			lngValue6 = lngValue6 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If
		
		
		'選択ハンドル情報(引出し)
		'文字色属性----
		
		objSH = New SizeHandle
		'始点
		objSH.lngX = lngValue1
		' Start and End sit on the leader's two points, which are never scaled.
		objSH.lngY = lngValue2
		objSH.strType = "Start"
		objSH.intMousePointer = 2
		'2---左上から右下
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'終点
		objSH.lngX = lngValue3
		objSH.lngY = lngValue4
		objSH.strType = "End"
		objSH.intMousePointer = 2
		'2---左上から右下
		colHandles.Add(objSH)
		objSH = Nothing
		
		' Three fixed handles mark the near corner, the middle and the far corner of the top edge.
		objSH = New SizeHandle
		objSH.lngX = lngValue3 + m2b(MARGIN) * dir
		objSH.lngY = lngValue4 - m2b(MARGIN)
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		objSH.lngX = lngValue3 + (m2b(MARGIN) + lngValue5 / 2) * dir
		objSH.lngY = lngValue4 - m2b(MARGIN)
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		objSH.lngX = lngValue3 + (m2b(MARGIN) + lngValue5) * dir
		objSH.lngY = lngValue4 - m2b(MARGIN)
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		' The Width handle sits at the middle of the far edge. For example, if m2b(MARGIN) were
		' 10, with lngValue3 100, width 50 and dir -1, X = 100 - (10 + 50) = 40.
		objSH = New SizeHandle
		'幅---左右移動
		objSH.lngX = lngValue3 + (m2b(MARGIN) + lngValue5) * dir
		objSH.lngY = lngValue4 - m2b(MARGIN) + lngValue6 / 2
		objSH.strType = "Width"
		objSH.intMousePointer = 9
		colHandles.Add(objSH)
		objSH = Nothing
		
		' The far bottom corner's pointer switches between 8 and 6 with dir, so a mirrored box
		' gets the mirrored value.
		objSH = New SizeHandle
		objSH.lngX = lngValue3 + (m2b(MARGIN) + lngValue5) * dir
		objSH.lngY = lngValue4 - m2b(MARGIN) + lngValue6
		objSH.strType = "WidthHeight"
		If dir = 1 Then
			objSH.intMousePointer = 8
		Else
			objSH.intMousePointer = 6
		End If
		colHandles.Add(objSH)
		objSH = Nothing
		
		' The Height handle sits at the middle of the bottom edge.
		objSH = New SizeHandle
		'高さ---上下移動
		objSH.lngX = lngValue3 + (m2b(MARGIN) + lngValue5 / 2) * dir
		objSH.lngY = lngValue4 - m2b(MARGIN) + lngValue6
		objSH.strType = "Height"
		objSH.intMousePointer = 7
		colHandles.Add(objSH)
		objSH = Nothing
		
		' The last two fixed handles sit on the near edge, at its bottom and its middle.
		objSH = New SizeHandle
		'右下
		objSH.lngX = lngValue3 + (m2b(MARGIN) * dir)
		objSH.lngY = lngValue4 - m2b(MARGIN) + lngValue6
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		objSH = New SizeHandle
		'右
		objSH.lngX = lngValue3 + (m2b(MARGIN) * dir)
		objSH.lngY = lngValue4 - m2b(MARGIN) + lngValue6 / 2
		objSH.strType = "Fixed"
		'固定ハンドル
		objSH.intMousePointer = 0
		'デフォルトマウスポインタ
		colHandles.Add(objSH)
		objSH = Nothing
		
		
		' Restores the unscaled values so the stored figure is unchanged.
		lngValue3 = wk1
		lngValue4 = wk2
		lngValue5 = wk3
		lngValue6 = wk4
		lngValue7 = wk5
		
	End Sub
	
	
	
	
	
	
	''' <summary>
	''' Although the collection is passed ByVal, it is a reference type, so Add still fills the
	''' caller's collection.
	''' </summary>
	Private Sub GetSizeHandlesSymbolNano(ByVal colHandles As Collection)
		Dim objSH As SizeHandle
		Dim i, inttemp As Integer
		Dim Temp As Long
		Dim ptEleCenter(3) As POINTAPI
		Temp = lngValue5
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		lngValue5 = lngValue5 * sngValue9
		
		'プレビューの倍率
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		
		' These are offsets from the centre. Y is subtracted at the next step, so for a centre of
		' (100,100) and a side of 40 the handles land at (80,80), (120,80), (120,120) and
		' (80,120).
		ptEleCenter(0).X = (-lngValue5) / 2
		ptEleCenter(0).Y = lngValue5 / 2
		ptEleCenter(1).X = lngValue5 / 2
		ptEleCenter(1).Y = lngValue5 / 2
		ptEleCenter(2).X = lngValue5 / 2
		ptEleCenter(2).Y = (-lngValue5) / 2
		ptEleCenter(3).X = (-lngValue5) / 2
		ptEleCenter(3).Y = (-lngValue5) / 2
		
		For inttemp = 0 To 3
			ptEleCenter(inttemp).X = lngValue1 + (ptEleCenter(inttemp).X)
			ptEleCenter(inttemp).Y = lngValue2 - (ptEleCenter(inttemp).Y)
		Next inttemp
		
		' Four fixed handles are added, one per corner, in the order above.
		For i = 0 To 3
		objSH = New SizeHandle
		objSH.lngX = ptEleCenter(i).X
		objSH.lngY = ptEleCenter(i).Y
		objSH.strType = "Fixed"
		objSH.intMousePointer = 0
		
		colHandles.Add(objSH)
		objSH = Nothing
		
		Next 
		lngValue5 = Temp
	End Sub
	
	Private Function HitTestLine(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
		
		' Tests the click against the segment between the start point and the end point.
		HitTestLine = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue3, lngValue4)
		
	End Function
	
	
	Private Function HitTestLineSub(ByRef lngClickX As Integer, ByRef lngClickY As Integer, ByRef lngStartX As Integer, ByRef lngStartY As Integer, ByRef lngEndX As Integer, ByRef lngEndY As Integer) As Boolean
		'---------------------------------------------------------
		' 処理概要：ヘルパー関数（指定座標と直線の距離を算出）
		' 戻り値　：True  -- 直線上
		'　　　　　：False -- 直線外
		'---------------------------------------------------------
		Dim A, B, C, Distance As Integer
		
		Dim ExtStartX As Integer
		Dim ExtStartY As Integer
		Dim ExtEndX As Integer
		Dim ExtEndY As Integer
		
		' The bounding box is padded by 3 on each side. Clicks outside it are rejected at once,
		' which stops hits far beyond either end of the segment.
		ExtStartX = MinLong(lngStartX, lngEndX) - 3
		ExtStartY = MinLong(lngStartY, lngEndY) - 3
		ExtEndX = MaxLong(lngStartX, lngEndX) + 3
		ExtEndY = MaxLong(lngStartY, lngEndY) + 3
		
		If (ExtStartX <= lngClickX And lngClickX <= ExtEndX) And (ExtStartY <= lngClickY And lngClickY <= ExtEndY) Then
			'選択範囲内だよー
		Else
			'選択範囲外だよー
			HitTestLineSub = False
			Exit Function
		End If
		
		' Writes the line as A*x + B*y + C = 0, with A the Y change and B the negated X change.
		A = lngEndY - lngStartY
		B = lngStartX - lngEndX
		C = (-A * lngStartX) - B * lngStartY
		
		' A zero-length segment has no direction, so the distance is measured to the start point
		' instead.
		If Math.Sqrt(A ^ 2 + B ^ 2) = 0 Then
			Distance = Math.Sqrt((lngClickX - lngStartX) ^ 2 + (lngClickY - lngStartY) ^ 2)
		Else
			' Distance is an Integer, so the quotient is rounded on assignment.
			Distance = Math.Abs((A * lngClickX) + (B * lngClickY) + C) / Math.Sqrt(A ^ 2 + B ^ 2)
		End If
		
		' The 3-unit threshold applies after multiplying by L_W.Ratio, while the box padding is
		' not scaled. For example, for the segment (0,0) to (10,0) and a click at (12,2) with
		' Ratio 1, the click passes the box and its distance is 2, so it counts as a hit.
		If Distance * L_W.Ratio <= 3 Then
			HitTestLineSub = True
		Else
			HitTestLineSub = False
		End If
		
	End Function
	
	
End Class
