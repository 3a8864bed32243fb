' Draws an axial fan symbol onto a GDI device context. The shape depends on the mode in lngValue7
' and the comma-separated fields of strStrings: modes 1 and 3 draw a filled circle; any other mode
' draws an outer rectangle, a white inner rectangle, a thick shaft and a triangular arrowhead.
' Each shape is built as offsets from the centre (lngValue1, lngValue2), rotated by lngValue6
' degrees and mapped to device pixels through m2tX, m2tY, m2tW and m2tH. The shared size lngValue5
' is scaled for drawing and restored before DrawKigou is called at the end.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid


Partial Friend Class Zukei
	Inherits System.Windows.Forms.Form
	
	'軸流ファンの描画
	Private Sub DrawSymbolAir2(ByRef hdc As Integer, ByRef strType As String)
		
		' CenterLine and CenterAngle hold each point's polar radius and angle during rotation;
		' every rotation loop below reuses these nine slots.
		Dim CenterLine(8) As Double
		Dim CenterAngle(8) As Double
		' AirTran is a scratch point buffer shared by the rectangles, shaft and arrowhead; each
		' shape overwrites only the entries it needs.
		Dim AirTran(8) As POINTAPI
		Dim i As Short
		Dim k As Integer
		Dim OldlngValue5 As Integer
		Dim ArrowLen As Integer
		' O_Brush holds the pen that was selected before O_Pen, and O_OldBrush holds the brush
		' displaced by k; both are put back before the new objects are deleted.
		Dim O_Pen As Integer
		Dim O_Brush As Integer
		Dim O_OldBrush As Integer
		i = 0
		' i starts as the drawing mode from lngValue7 and is later reused as a loop counter; being
		' Short, the mode must fit in 16 bits.
		i = lngValue7
		
		' When lngKigouPos is 1 the whole drawing goes to DrawSymbolAir3, so neither the size
		' scaling nor the DrawKigou call at the end runs.
		If lngKigouPos = 1 Then '先に描く
			Call DrawSymbolAir3(hdc, strType)
			Exit Sub
		End If
		'グリルなしの時SUS製部分描画せず
		If L_W.PlanNo = 80 Then
			' For plan 80, a part number containing グリルなし suppresses the symbol except in mode 3;
			' an empty part number still draws.
			If strHinban = "" Then
			ElseIf strHinban.IndexOf("グリルなし") >= 0 Then 
				If i = 3 Then
				Else 
					Exit Sub
				End If
			End If
		End If
		
		
		' lngValue5 is shared state; it is saved here and restored at the end so the scaling below
		' does not compound across calls.
		OldlngValue5 = lngValue5
		' A zero factor is treated as 1 and written back, so sngValue9 stays 1 for later callers
		' too.
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = lngValue5 * sngValue9
		
		' Scale_S only enlarges; values of 1 or less leave the size unchanged. Example: lngValue5
		' 100, sngValue9 1.5 and Scale_S 2 give 300.
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		
		If i = 1 Then
			
			'ノズル
			O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
			' SelectObject returns the pen that was selected before, which is kept so it can be
			' put back.
			O_Brush = SelectObject(hdc, O_Pen)
			If strType = "Out" Then
				k = CreateSolidBrush(RGB(0, 102, 255))
			ElseIf strType = "Fan" Then 
				k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			Else
				k = CreateSolidBrush(RGB(255, 139, 205))
			End If
			O_OldBrush = SelectObject(hdc, k)
			Dim I43 As Integer
			' The radius is lngValue5 * 0.652 / 3. For lngValue5 100, I43 becomes 65 and the
			' circle reaches 21.67 model units each way before m2tW and m2tH.
			I43 = lngValue5 * 0.652
			Call Ellipse(hdc, m2tX(lngValue1) - m2tW(I43 / 3), m2tY(lngValue2) - m2tH(I43 / 3), m2tX(lngValue1) + m2tW(I43 / 3), m2tY(lngValue2) + m2tH(I43 / 3))
			' The previous brush and pen are reselected before DeleteObject, because GDI does not
			' delete an object that is still selected into a device context.
			Call SelectObject(hdc, O_OldBrush)
			Call DeleteObject(k)
			Call SelectObject(hdc, O_Brush)
			Call DeleteObject(O_Pen)
			
			'ノズル
		ElseIf i = 3 Then 
			' Mode 3 draws the same circle as mode 1, but "Fan" falls through to the pink fill
			' instead of white.
			O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
			O_Brush = SelectObject(hdc, O_Pen)
			If strType = "Out" Then
				k = CreateSolidBrush(RGB(0, 102, 255))
			Else
				k = CreateSolidBrush(RGB(255, 139, 205))
			End If
			O_OldBrush = SelectObject(hdc, k)
			Dim O43 As Integer
			O43 = lngValue5 * 0.652
			Call Ellipse(hdc, m2tX(lngValue1) - m2tW(O43 / 3), m2tY(lngValue2) - m2tH(O43 / 3), m2tX(lngValue1) + m2tW(O43 / 3), m2tY(lngValue2) + m2tH(O43 / 3))
			Call SelectObject(hdc, O_OldBrush)
			Call DeleteObject(k)
			Call SelectObject(hdc, O_Brush)
			Call DeleteObject(O_Pen)
			
		Else
			'スロート（台形・45度傾斜台形）、サイレンサー（台形）
			Dim AirType(-1) As String
			Dim CntAirType As Short
			Dim FlgAirType As Short
			FlgAirType = 0
			' FlgAirType marks the AirOut3/AirIn3 variant from field 4; with five or fewer fields
			' it stays 0.
			CntAirType = SplitStringByDelimiter(strStrings, AirType, ",")
			If CntAirType > 4 Then
				If (AirType(4) = "AirOut3") Or (AirType(4) = "AirIn3") Then
					FlgAirType = 1
				End If
			End If
			
			Dim SubType(-1) As String
			Dim CntSubType As Short
			Dim FlgSubType As Short
			FlgSubType = 0
			' The same string is split again, so SubType matches AirType. Field 3 containing ﾗｲﾝ形,
			' or field 1 equal to "a", sets FlgSubType, which draws the rectangle at full height
			' instead of 0.8.
			CntSubType = SplitStringByDelimiter(strStrings, SubType, ",")
			If CntSubType > 3 Then
				If SubType(3).IndexOf("ﾗｲﾝ形") >= 0 Then
					FlgSubType = 1
				End If
				If SubType(1) = "a" Then
					FlgSubType = 1
				End If
			End If
			
			If FlgAirType = 1 Then
				If FlgSubType = 1 Then
					' Corners 0–3 are offsets from the centre. The half-width is m2tW(lngValue5/2)
					' times 0.4 and the half-height is m2tH(lngValue5/2) at full size here, or
					' times 0.8 in the other branch.
					AirTran(0).X = (0 - m2tW(lngValue5 / 2)) * 0.8 * 0.5
					AirTran(0).Y = (0 - m2tH(lngValue5 / 2)) * 1
					AirTran(1).X = (0 - m2tW(lngValue5 / 2)) * 0.8 * 0.5
					AirTran(1).Y = m2tH(lngValue5 / 2) * 1
					AirTran(2).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(2).Y = m2tH(lngValue5 / 2) * 1
					AirTran(3).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(3).Y = (0 - m2tH(lngValue5 / 2)) * 1
					
					'ここからが1個グリル
					AirTran(4).X = AirTran(0).X + m2tW(lngValue5 / 4) * 0.8 * 0.5
					' Points 4–7 inset each corner by a quarter of lngValue5, using the same
					' factors, to give the inner rectangle that is filled white.
					AirTran(4).Y = AirTran(0).Y + m2tH(lngValue5 / 4) * 1
					AirTran(5).X = AirTran(0).X + m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(5).Y = AirTran(2).Y - m2tH(lngValue5 / 4) * 1
					AirTran(6).X = AirTran(2).X - m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(6).Y = AirTran(2).Y - m2tH(lngValue5 / 4) * 1
					AirTran(7).X = AirTran(2).X - m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(7).Y = AirTran(0).Y + m2tH(lngValue5 / 4) * 1
				Else
					AirTran(0).X = (0 - m2tW(lngValue5 / 2)) * 0.8 * 0.5
					AirTran(0).Y = (0 - m2tH(lngValue5 / 2)) * 0.8
					AirTran(1).X = (0 - m2tW(lngValue5 / 2)) * 0.8 * 0.5
					AirTran(1).Y = m2tH(lngValue5 / 2) * 0.8
					AirTran(2).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(2).Y = m2tH(lngValue5 / 2) * 0.8
					AirTran(3).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(3).Y = (0 - m2tH(lngValue5 / 2)) * 0.8
					
					'ここからが1個グリル
					AirTran(4).X = AirTran(0).X + m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(4).Y = AirTran(0).Y + m2tH(lngValue5 / 4) * 0.8
					AirTran(5).X = AirTran(0).X + m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(5).Y = AirTran(2).Y - m2tH(lngValue5 / 4) * 0.8
					AirTran(6).X = AirTran(2).X - m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(6).Y = AirTran(2).Y - m2tH(lngValue5 / 4) * 0.8
					AirTran(7).X = AirTran(2).X - m2tW(lngValue5 / 4) * 0.8 * 0.5
					AirTran(7).Y = AirTran(0).Y + m2tH(lngValue5 / 4) * 0.8
				End If
				
				' Each offset is turned into polar form, its angle is increased by lngValue6
				' degrees, and it is placed back around the mapped centre with Y subtracted.
				' Example: offset (10, 0) with lngValue6 90 lands at the centre's X and the
				' centre's Y minus 10.
				i = 0
				Do 
					CenterLine(i) = Sqrt(Pow(AirTran(i).X, 2) + Pow(AirTran(i).Y, 2))
					CenterAngle(i) = Atn2(CDblSafty(AirTran(i).Y), CDblSafty(AirTran(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
					AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					i = i + 1
				Loop While i <= 7
				
				O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				If strType = "Out" Then
					' FlgAirType needs more than four fields and SubType comes from the same
					' split, so SubType(1) exists here; "a" gives Out an orange fill.
					If SubType(1) = "a" Then
						k = CreateSolidBrush(RGB(255, 150, 63))
					Else
						k = CreateSolidBrush(RGB(0, 102, 255))
					End If
				ElseIf strType = "Fan" Then 
					k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
				Else
					k = CreateSolidBrush(RGB(255, 139, 205))
				End If
				O_OldBrush = SelectObject(hdc, k)
				' Polygon reads four consecutive POINTAPI entries starting at the one passed, so
				' the outer and inner rectangles must stay in entries 0–3 and 4–7.
				Call Polygon(hdc, AirTran(0), 4)
				Call SelectObject(hdc, O_OldBrush)
				Call DeleteObject(k)
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
				O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
				O_OldBrush = SelectObject(hdc, k)
				Call Polygon(hdc, AirTran(4), 4)
				Call SelectObject(hdc, O_OldBrush)
				Call DeleteObject(k)
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
				'トラス
				Dim O_Width As Integer
				Dim MMtoDOT As Integer
				' MMtoDOT is the device's horizontal DPI divided by 96 and rounded to Integer, so
				' the shaft pen widens on high-DPI devices. At 96 DPI the width is 2.25, rounded
				' to 2; at 600 DPI it is 6 * 2.25 = 13.5, rounded to 14.
				MMtoDOT = GetDeviceCaps(hdc, LOGPIXELSX) / 96
				O_Width = 2.25 * (1 * MMtoDOT)
				
				O_Pen = CreatePen(PS_SOLID, O_Width, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				' ArrowLen is 1.5 times lngValue5, e.g. 150 for 100. The shaft runs from the outer
				' rectangle's right edge to 0.5 (Out/Fan) or 0.7 (other types) of m2tW(ArrowLen).
				ArrowLen = CInt(lngValue5 + (lngValue5 / 2))
				If strType = "Out" Or strType = "Fan" Then
					AirTran(0).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(ArrowLen) * 0.5
					AirTran(1).Y = 0
				Else
					AirTran(0).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(ArrowLen) * 0.7
					AirTran(1).Y = 0
				End If
				
				i = 0
				Do 
					CenterLine(i) = Sqrt(Pow(AirTran(i).X, 2) + Pow(AirTran(i).Y, 2))
					CenterAngle(i) = Atn2(CDblSafty(AirTran(i).Y), CDblSafty(AirTran(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
					AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					i = i + 1
				Loop While i <= 1
				
				' MoveToEx writes the previous current position into AirTran(3); that entry is not
				' read again afterwards.
				Call MoveToEx(hdc, AirTran(0).X, AirTran(0).Y, AirTran(3))
				Call LineTo(hdc, AirTran(1).X, AirTran(1).Y)
				
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
				'ここから矢印
				O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_OldBrush = SelectObject(hdc, k)
				' For Out and Fan the arrowhead points outward, with its tip at 0.7 and its base
				' at 0.5 of ArrowLen. Otherwise the tip sits on the rectangle edge and the base
				' lies further out, so the arrow points toward the symbol. The base half-width is
				' m2tW(lngValue5 * 0.2).
				If strType = "Out" Or strType = "Fan" Then
					AirTran(0).X = m2tW(ArrowLen) * 0.7
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(ArrowLen * 0.5)
					AirTran(1).Y = m2tW(lngValue5 * 0.2)
					AirTran(2).X = m2tW(ArrowLen * 0.5)
					AirTran(2).Y = 0 - m2tW(lngValue5 * 0.2)
				Else
					AirTran(0).X = m2tW(lngValue5 / 2) * 0.8 * 0.5
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(lngValue5 / 2 * 0.8)
					AirTran(1).Y = m2tW(lngValue5 * 0.2)
					AirTran(2).X = m2tW(lngValue5 / 2 * 0.8)
					AirTran(2).Y = 0 - m2tW(lngValue5 * 0.2)
				End If
				i = 0
				Do 
					CenterLine(i) = Sqrt(Pow(AirTran(i).X, 2) + Pow(AirTran(i).Y, 2))
					CenterAngle(i) = Atn2(CDblSafty(AirTran(i).Y), CDblSafty(AirTran(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
					AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					i = i + 1
				Loop While i <= 2
				
				' The triangle uses entries 0–2 and is filled with the black brush selected above.
				Call Polygon(hdc, AirTran(0), 3)
				
				
				Call SelectObject(hdc, O_OldBrush)
				Call DeleteObject(k)
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				'ここまで
			Else
				Dim FlgAirH As Short
				FlgAirH = 0
				FlgAirH = 0
				Dim AirH(-1) As String
				Dim CntAirH As Short
				' FlgAirH is set only when field 11 is ZEN, which keeps the shaft and arrowhead at
				' lngValue6; otherwise they are turned a further 45 degrees onto the diagonal.
				CntAirH = SplitStringByDelimiter(strStrings, AirH, ",")
				If CntAirH > 11 Then
					If AirH(11) = "ZEN" Then
						FlgAirH = 1
					End If
				End If
				
				' Here the rectangle is square in model units: half size lngValue5/2 * 0.8 and
				' inner inset lngValue5/4 * 0.8. For example, 100 gives a half size of 40 and an
				' inset of 20.
				AirTran(0).X = (0 - m2tW(lngValue5 / 2)) * 0.8
				AirTran(0).Y = (0 - m2tH(lngValue5 / 2)) * 0.8
				AirTran(1).X = (0 - m2tW(lngValue5 / 2)) * 0.8
				AirTran(1).Y = m2tH(lngValue5 / 2) * 0.8
				AirTran(2).X = m2tW(lngValue5 / 2) * 0.8
				AirTran(2).Y = m2tH(lngValue5 / 2) * 0.8
				AirTran(3).X = m2tW(lngValue5 / 2) * 0.8
				AirTran(3).Y = (0 - m2tH(lngValue5 / 2)) * 0.8
				
				AirTran(4).X = AirTran(0).X + m2tW(lngValue5 / 4) * 0.8
				AirTran(4).Y = AirTran(0).Y + m2tH(lngValue5 / 4) * 0.8
				AirTran(5).X = AirTran(0).X + m2tW(lngValue5 / 4) * 0.8
				AirTran(5).Y = AirTran(2).Y - m2tH(lngValue5 / 4) * 0.8
				AirTran(6).X = AirTran(2).X - m2tW(lngValue5 / 4) * 0.8
				AirTran(6).Y = AirTran(2).Y - m2tH(lngValue5 / 4) * 0.8
				AirTran(7).X = AirTran(2).X - m2tW(lngValue5 / 4) * 0.8
				AirTran(7).Y = AirTran(0).Y + m2tH(lngValue5 / 4) * 0.8
				i = 0
				Do 
					CenterLine(i) = Sqrt(Pow(AirTran(i).X, 2) + Pow(AirTran(i).Y, 2))
					CenterAngle(i) = Atn2(CDblSafty(AirTran(i).Y), CDblSafty(AirTran(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
					AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					i = i + 1
				Loop While i <= 7
				
				O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				If strType = "Out" Then
					k = CreateSolidBrush(RGB(0, 102, 255))
				ElseIf strType = "Fan" Then 
					k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
				Else
					k = CreateSolidBrush(RGB(255, 139, 205))
				End If
				O_OldBrush = SelectObject(hdc, k)
				Call Polygon(hdc, AirTran(0), 4)
				Call SelectObject(hdc, O_OldBrush)
				Call DeleteObject(k)
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
				O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
				O_OldBrush = SelectObject(hdc, k)
				Call Polygon(hdc, AirTran(4), 4)
				Call SelectObject(hdc, O_OldBrush)
				Call DeleteObject(k)
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
				'トラス
				Dim O_Width As Integer
				Dim MMtoDOT As Integer
				MMtoDOT = GetDeviceCaps(hdc, LOGPIXELSX) / 96
				O_Width = 2.25 * (1 * MMtoDOT)
				
				O_Pen = CreatePen(PS_SOLID, O_Width, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				' ArrowLen is 1.4 times lngValue5, e.g. 140 for 100. Both FlgAirH branches set the
				' same shaft points, from m2tW(lngValue5/2) to m2tW(ArrowLen); they differ only in
				' the rotation below.
				ArrowLen = CInt(lngValue5 + (lngValue5 / 2 * 0.8))
				If FlgAirH = 1 Then
					AirTran(0).X = m2tW(lngValue5 / 2)
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(ArrowLen)
					AirTran(1).Y = 0
				Else
					AirTran(0).X = m2tW(lngValue5 / 2)
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(ArrowLen)
					AirTran(1).Y = 0
				End If
				i = 0
				Do 
					CenterLine(i) = Sqrt(Pow(AirTran(i).X, 2) + Pow(AirTran(i).Y, 2))
					CenterAngle(i) = Atn2(CDblSafty(AirTran(i).Y), CDblSafty(AirTran(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
					If FlgAirH = 1 Then
						AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
						AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					Else
						AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + (lngValue6 + 45) * 3.141592 / 180)
						AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + (lngValue6 + 45) * 3.141592 / 180)
					End If
					i = i + 1
				Loop While i <= 1
				
				Call MoveToEx(hdc, AirTran(0).X, AirTran(0).Y, AirTran(3))
				Call LineTo(hdc, AirTran(1).X, AirTran(1).Y)
				
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
				'ここから矢印
				O_Pen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_Brush = SelectObject(hdc, O_Pen)
				k = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
				O_OldBrush = SelectObject(hdc, k)
				' With lngValue5 100, Out and Fan put the tip at m2tW(140) and the base at
				' m2tW(110), with a half-width of m2tW(20). Other types put the tip at m2tW(50)
				' and the base at m2tW(80), pointing inward.
				If strType = "Out" Or strType = "Fan" Then
					AirTran(0).X = m2tW(ArrowLen)
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(lngValue5 * 0.7 + lngValue5 / 2 * 0.8)
					AirTran(1).Y = m2tW(lngValue5 * 0.2)
					AirTran(2).X = m2tW(lngValue5 * 0.7 + lngValue5 / 2 * 0.8)
					AirTran(2).Y = 0 - m2tW(lngValue5 * 0.2)
				Else
					AirTran(0).X = m2tW(lngValue5 / 2)
					AirTran(0).Y = 0
					AirTran(1).X = m2tW(lngValue5 * 0.8)
					AirTran(1).Y = m2tW(lngValue5 * 0.2)
					AirTran(2).X = m2tW(lngValue5 * 0.8)
					AirTran(2).Y = 0 - m2tW(lngValue5 * 0.2)
				End If
				i = 0
				Do 
					CenterLine(i) = Sqrt(Pow(AirTran(i).X, 2) + Pow(AirTran(i).Y, 2))
					CenterAngle(i) = Atn2(CDblSafty(AirTran(i).Y), CDblSafty(AirTran(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
					If FlgAirH = 1 Then
						AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
						AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
					Else
						AirTran(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + (lngValue6 + 45) * 3.141592 / 180)
						AirTran(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + (lngValue6 + 45) * 3.141592 / 180)
					End If
					i = i + 1
				Loop While i <= 2
				
				Call Polygon(hdc, AirTran(0), 3)
				
				Call SelectObject(hdc, O_OldBrush)
				Call DeleteObject(k)
				Call SelectObject(hdc, O_Brush)
				Call DeleteObject(O_Pen)
				
			End If 
		End If
		
		Dim RAPoint(10) As POINTAPI
		Dim zPoint(10) As POINTAPI
		Dim j As Short
		' Only point 0 is set, to the origin. The rest of these freshly declared arrays are
		' already zero, so every rotated point lands on the symbol centre.
		If intFaceCnt_L > 0 Then
			i = 0
			RAPoint(0).X = 0
			RAPoint(0).Y = 0
			zPoint(0).X = RAPoint(0).X
			zPoint(0).Y = RAPoint(0).Y
		End If
		'UPGRADE_WARNING: Short に変更すると、For Loop 終了値の精度が失われる可能性がある '2009/10/14
		For i = 0 To intFaceCnt_L - 1
			' RAPoint is rotated in model coordinates around (lngValue1, lngValue2), without the
			' m2t mapping.
			CenterLine(i) = Sqrt(Pow(RAPoint(i).X, 2) + Pow(RAPoint(i).Y, 2))
			CenterAngle(i) = Atn2(CDblSafty(RAPoint(i).Y), CDblSafty(RAPoint(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
			RAPoint(i).X = lngValue1 + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
			RAPoint(i).Y = lngValue2 - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
		Next 
		'UPGRADE_WARNING: Short に変更すると、For Loop 終了値の精度が失われる可能性がある '2009/10/14
		For i = 0 To intFaceCnt_L - 1
			' zPoint is first scaled to device size and then rotated around the mapped centre,
			' giving the device-space counterpart of RAPoint.
			zPoint(i).X = m2tW(zPoint(i).X)
			zPoint(i).Y = m2tH(zPoint(i).Y)
			CenterLine(i) = Sqrt(Pow(zPoint(i).X, 2) + Pow(zPoint(i).Y, 2))
			CenterAngle(i) = Atn2(CDblSafty(zPoint(i).Y), CDblSafty(zPoint(i).X))'ATAN2は術宣言されている(本来は "System.Math.Atan2",CenterAngle(i))
			zPoint(i).X = m2tX(lngValue1) + CenterLine(i) * Cos(CenterAngle(i) + lngValue6 * 3.141592 / 180)
			zPoint(i).Y = m2tY(lngValue2) - CenterLine(i) * Sin(CenterAngle(i) + lngValue6 * 3.141592 / 180)
		Next 
		j = 0
		' ConPointWork entries 0–20 are scanned, so it, RAPointWork and zPointWork need at least
		' 21 entries. j stays 0, so every connection point with face L receives point 0.
		For i = 0 To 20
			
			If ConPointWork(i).Face = "L" Then
				RAPointWork(i).X = RAPoint(j).X
				RAPointWork(i).Y = RAPoint(j).Y
				zPointWork(i).X = zPoint(j).X
				zPointWork(i).Y = zPoint(j).Y
			End If
		Next 
		
		' lngValue5 is restored before DrawKigou, so that call sees the unscaled size.
		lngValue5 = OldlngValue5
		Call DrawKigou(hdc)
	End Sub
End Class
