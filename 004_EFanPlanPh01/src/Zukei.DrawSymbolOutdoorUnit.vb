' Draws an outdoor-unit symbol on a GDI device context. The symbol is a light-green rectangle
' sized from lngValue5 by lngValue7, centred on lngValue1/lngValue2 and rotated by lngValue6
' degrees, with a white-backed label placed beside it according to the angle. The two size fields
' are scaled by sngValue9 and Scale_S only while drawing and are put back at the end. Corners are
' converted with m2tW/m2tH, turned into distance and angle, rotated and offset from the converted
' centre. The label box and text are then laid out from those rotated corners.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei
	
	Private Sub DrawSymbolOutdoorUnit(ByRef hdc As Integer)
		
		Dim hPen As Integer
		Dim hPenOld As Integer
		Dim hBrush As Integer
		Dim hBrushOld As Integer
		
		Dim vpPoint(4) As basZumen.POINTAPI
		Dim nLineCount As Short
		Dim dDist(4) As Double
		Dim dTheta(4) As Double
		
		
		Dim lngStoreValue5 As Integer
		Dim lngStoreValue7 As Integer
		
		Dim nReturn As Short '文字列分割の返り
		Dim strSplit() As String '文字列分割のポインタ
		
		Dim nSetLine As Short '設定行数
		Dim sngSetChar As Single '設定行数
		
		Dim lngFrameHei As Integer
		Dim lngTextWidDist As Integer
		Dim lngTextHeiDist As Integer
		
		Dim nFont As Integer
		Dim hSmallFontOld As Integer
		
		Dim nCount As Short
		Dim strText As String
		Dim strChar As String
		
		Dim vpTextPoint() As basZumen.POINTAPI
		Dim dTextDist() As Double
		Dim dTextTheta() As Double
		
		Dim nCharHei As Short
		Dim nCharWid As Short
		
		'-- 700sin30 Start
		'倍率が入ってこなかった時は１を入れる
		If sngValue9 = 0 Then
			' A zero multiplier would shrink the symbol to nothing, so zero is treated as 1,
			' meaning no scaling.
			sngValue9 = 1
		End If
		'-- 700sin30 End
		
		'一旦退避
		lngStoreValue5 = lngValue5
		' Saved because the scaling below overwrites these shared fields; they are restored at the
		' end of the method.
		lngStoreValue7 = lngValue7
		
		'倍率変更
		lngValue5 = lngValue5 * sngValue9 '-- 700sin30
		lngValue7 = lngValue7 * sngValue9 '-- 700sin30
		
		' Scale_S applies only when it is greater than 1. For example, lngValue5 = 100 with
		' sngValue9 = 1.5 and Scale_S = 2 becomes 300.
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If
		
		ReDim strSplit(-1)
		nSetLine = 0
		nReturn = SplitStringByDelimiter(strStrings, strSplit, ",")
		
		'----　外枠描画　----
		'ポイント設定（時計回り）
		vpPoint(0).X = lngValue5 / 2
		' Each corner is a half-width and half-height offset from the centre, so the rectangle is
		' symmetric about the unit's position, e.g. width 300 gives X = ±150.
		vpPoint(0).Y = lngValue7 / 2
		vpPoint(1).X = lngValue5 / 2
		vpPoint(1).Y = -lngValue7 / 2
		vpPoint(2).X = -lngValue5 / 2
		vpPoint(2).Y = -lngValue7 / 2
		vpPoint(3).X = -lngValue5 / 2
		vpPoint(3).Y = lngValue7 / 2
		
		'相対座標　東西/南北/極座標
		For nLineCount = 0 To 3
			vpPoint(nLineCount).X = m2tW(vpPoint(nLineCount).X)
			vpPoint(nLineCount).Y = m2tH(vpPoint(nLineCount).Y)
			dDist(nLineCount) = System.Math.Sqrt(System.Math.Pow(vpPoint(nLineCount).X, 2) + System.Math.Pow(vpPoint(nLineCount).Y, 2))
			' Distance and angle from the centre let each corner be rotated by adding lngValue6 in
			' radians. Y is subtracted because screen Y grows downward. For example, corner offset
			' (10, 0) at 90 degrees ends at X offset 0 and 10 above the centre.
			dTheta(nLineCount) = Atn2(CDblSafty(vpPoint(nLineCount).Y), CDblSafty(vpPoint(nLineCount).X))
			'絶対座標（東西/南北のみ）に戻す
			vpPoint(nLineCount).X = m2tX(lngValue1) + dDist(nLineCount) * System.Math.Cos(dTheta(nLineCount) + lngValue6 * 3.141592 / 180)
			vpPoint(nLineCount).Y = m2tY(lngValue2) - dDist(nLineCount) * System.Math.Sin(dTheta(nLineCount) + lngValue6 * 3.141592 / 180)
		Next 
		
		hPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		' Each old object is selected back before the new one is deleted, so no pen or brush is
		' deleted while still selected into hdc.
		hPenOld = SelectObject(hdc, hPen)
		hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
		hBrushOld = SelectObject(hdc, hBrush)
		' Polygon reads four consecutive POINTAPI entries starting at vpPoint(0); the fifth array
		' slot is not drawn.
		Polygon(hdc, vpPoint(0), 4)
		SelectObject(hdc, hBrushOld)
		DeleteObject(hBrush)
		SelectObject(hdc, hPenOld)
		DeleteObject(hPen)
		
		sngSetChar = lngValue5 / 3 * 0.8
		lngFrameHei = vpPoint(3).Y - vpPoint(2).Y
		lngTextWidDist = vpPoint(2).X + lngFrameHei / 5
		lngTextHeiDist = vpPoint(2).Y + lngFrameHei / 2
		
		'1文字分幅と、それを2文字表示のために1/4した数値を用意する
		sngSetChar = lngValue5 / 2 * 0.8
		
		'文字表示位置の計算
		lngTextWidDist = vpPoint(2).X
		
		strText = ""
		strText = "室外機"
		If Trim(strText) <> "" Then
			
			nCount = 0
			ReDim vpTextPoint(0 To 8)
			ReDim dTextDist(0 To 8)
			ReDim dTextTheta(0 To 8)
			
			'文字数計算
			strChar = strText
			nCount = strChar.Length
			
			'２列なので文字までの距離は1/2にする
			sngSetChar = sngSetChar / 2
			' The cell height is lngValue5 / 2 * 0.8 / 2 and the width is half of that. For
			' example, a scaled width of 300 gives 60 and 30 model units before conversion.
			nCharHei = m2tH(sngSetChar)
			nCharWid = m2tW(sngSetChar / 2)
			
			Dim lngMaxX As Integer
			Dim lngMinX As Integer
			Dim lngMaxY As Integer
			Dim lngMinY As Integer
			lngMaxX = vpPoint(0).X
			' The bounding box starts from the first corner, so it comes out right for any corner
			' coordinates.
			lngMinX = vpPoint(0).X
			lngMaxY = vpPoint(0).Y
			lngMinY = vpPoint(0).Y
			
			
			' Rotation changes the rectangle's extents, so the label is placed against the
			' bounding box of the rotated corners.
			For nLineCount = 0 To 3
				
				If lngMaxX < vpPoint(nLineCount).X Then
					lngMaxX = vpPoint(nLineCount).X
				End If
				If lngMinX > vpPoint(nLineCount).X Then
					lngMinX = vpPoint(nLineCount).X
				End If
				
				If lngMaxY < vpPoint(nLineCount).Y Then
					lngMaxY = vpPoint(nLineCount).Y
				End If
				If lngMinY > vpPoint(nLineCount).Y Then
					lngMinY = vpPoint(nLineCount).Y
				End If
				
			Next 
			
			System.Diagnostics.Debug.Print(lngValue6)
			' Only these exact integer angles pick a special placement. Any other value, including
			' 0 and 270, falls to Case Else, which puts the label below the box.
			Select Case lngValue6
				Case 90
					
					' The label starts one character width plus one unit right of the box, with
					' its cell centred on the box's vertical middle.
					lngTextWidDist = lngMaxX + nCharWid + m2tW(1)
					lngTextHeiDist = lngMaxY - (lngMaxY - lngMinY) / 2 - nCharHei / 2
					
					vpTextPoint(0).X = lngTextWidDist
					vpTextPoint(0).Y = lngTextHeiDist
					vpTextPoint(1).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(1).Y = lngTextHeiDist
					vpTextPoint(2).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(2).Y = lngTextHeiDist + nCharHei
					vpTextPoint(3).X = lngTextWidDist
					vpTextPoint(3).Y = lngTextHeiDist + nCharHei
					
				Case 180, 135, 45, -180
					
					' The label sits above the box. For example, lngMinX 100, lngMaxX 200,
					' nCharWid 30 and nCount 3 give a start X of 100 - (90 - 50) = 60.
					lngTextWidDist = lngMinX - ((nCharWid * nCount) - (lngMaxX - lngMinX) / 2)
					lngTextHeiDist = lngMinY - m2tH(1) - nCharHei
					
					vpTextPoint(0).X = lngTextWidDist
					vpTextPoint(0).Y = lngTextHeiDist
					vpTextPoint(1).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(1).Y = lngTextHeiDist
					vpTextPoint(2).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(2).Y = lngTextHeiDist + nCharHei
					vpTextPoint(3).X = lngTextWidDist
					vpTextPoint(3).Y = lngTextHeiDist + nCharHei
					
				Case -90
					
					lngTextWidDist = lngMinX - nCharWid * 2 * nCount - nCharWid - m2tW(1)
					lngTextHeiDist = lngMaxY - (lngMaxY - lngMinY) / 2 - nCharHei / 2
					
					vpTextPoint(0).X = lngTextWidDist
					vpTextPoint(0).Y = lngTextHeiDist
					vpTextPoint(1).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(1).Y = lngTextHeiDist
					vpTextPoint(2).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(2).Y = lngTextHeiDist + nCharHei
					vpTextPoint(3).X = lngTextWidDist
					vpTextPoint(3).Y = lngTextHeiDist + nCharHei
					
				Case Else
					
					lngTextWidDist = lngMinX - ((nCharWid * nCount) - (lngMaxX - lngMinX) / 2)
					lngTextHeiDist = lngMaxY + m2tH(1)
					
					vpTextPoint(0).X = lngTextWidDist
					vpTextPoint(0).Y = lngTextHeiDist
					vpTextPoint(1).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(1).Y = lngTextHeiDist
					vpTextPoint(2).X = lngTextWidDist + (nCharWid * nCount)
					vpTextPoint(2).Y = lngTextHeiDist + nCharHei
					vpTextPoint(3).X = lngTextWidDist
					vpTextPoint(3).Y = lngTextHeiDist + nCharHei
					
			End Select
			
			
			
			hPen = CreatePen(PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			hPenOld = SelectObject(hdc, hPen)
			hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			hBrushOld = SelectObject(hdc, hBrush)
			' This white rectangle, nCharWid * nCount wide and one cell high, blanks the area
			' behind the label before the text is drawn.
			Polygon(hdc, vpTextPoint(0), 4)
			SelectObject(hdc, hBrushOld)
			DeleteObject(hBrush)
			SelectObject(hdc, hPenOld)
			DeleteObject(hPen)
			
			' The font uses the same sngSetChar as the cell, so the glyph size matches the white
			' box. It has weight 700 (bold) and DEFAULT_CHARSET.
			nFont = CreateFont(m2tH(sngSetChar), m2tW(sngSetChar / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
			hSmallFontOld = SelectObject(hdc, nFont)
			strChar = strText
			SetBkMode(hdc, OPAQUE)
			SetBkColor(hdc, RGB(255, 255, 255))
			TextOut(hdc, lngTextWidDist, lngTextHeiDist, strChar, AnsiLenB(strChar))
			' OPAQUE with a white background fills behind the glyphs. The mode goes back to
			' TRANSPARENT so later drawing on the shared hdc is unaffected.
			SetBkMode(hdc, TRANSPARENT)
			SelectObject(hdc, hSmallFontOld)
			DeleteObject(nFont)
			
		End If
		
		'倍率を入れてから、元に戻す　'-- 700sin30
		
		lngValue5 = lngStoreValue5
		' The unscaled sizes are restored so repeated calls do not compound the multipliers.
		lngValue7 = lngStoreValue7
		
	End Sub
	
End Class
