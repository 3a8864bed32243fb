' Draws a device symbol's text label onto a GDI device context. When KigouMove is 1 it hands the
' work to DrawKigouBox_Move. Otherwise it computes a text height and temporarily scales lngValue5.
' It then rotates a rectangle about the screen point of (lngValue1, lngValue2) by lngValue6
' degrees to get an axis-aligned bounding box, and picks a label anchor from intType and the
' angle. If the label text is not blank, it fills a background box, writes the text in a bold font
' created for the call, and restores and deletes the pen, brush and font it selected. lngValue5 is
' put back before returning, but a zero sngValue9 is left changed to 1.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Friend Class Zukei
	
	
	''' <summary>
	''' hdc is only read here; nothing is returned through ByRef.
	''' </summary>
	Private Sub DrawKigou(ByRef hdc As Integer)
		'機器記号の表示
		
		Dim PP(3) As basZumen.POINTAPI
		' Kaku1 holds each corner's distance from the rectangle centre and Kaku2 its angle in
		' radians, so a corner can be rotated by adding lngValue6 to that angle.
		Dim Kaku1(3) As Double
		Dim Kaku2(3) As Double
		' Index 0 is the top-left (minimum) and index 1 the bottom-right (maximum) of the
		' axis-aligned box around the rotated rectangle. Every anchor rule below is measured from
		' these edges.
		Dim x(1) As Integer
		Dim Y(1) As Integer
		' x2(1), y2(1) is the top-left point handed to TextOut and used to build the background
		' box. An angle with no matching Case leaves it at 0,0.
		Dim x2(2) As Integer
		Dim y2(2) As Integer
		
		Dim lngW As Integer
		
		Dim i As Short
		
		Dim MojiSize As Single = 5
		Dim Ne_Font_KikiName As Integer
		
		Dim f3 As Integer
		Dim intPos As Short
		
		Dim intMove As Short
		
		Dim K_Mode As Short
		Dim intWk As Short
		Dim intWk2 As Short
		Dim lngSize As Integer
		Dim intMode As Short
		
		Dim TestP() As basZumen.POINTAPI
		Dim Kaku3() As Double
		Dim Kaku4() As Double
		
		Dim SW As Short
		Dim SH As Short
		Dim SW2 As Integer
		Dim lngWk As Integer
		
		Dim kigou As String
		
		Dim KLen As Short
		
		Dim lngPenColor As Integer
		Dim lngBrushColor As Integer
		Dim lngOldPen As Integer
		Dim lngOldBrush As Integer
		Dim lFont As Integer
		Dim lFontSave As Integer
		
		' Holds lngValue5 so the zoom and scale multiplications below can be undone on the last
		' line.
		Dim lngSaveFan As Integer
		
		Dim sngKnF As Single
		
		'機器記号移動
		If KigouMove = 1 Then
			' Nothing below runs on this path, so lngValue5 is not scaled and no label is drawn.
			DrawKigouBox_Move(hdc)
			Exit Sub
		End If
		
		MojiSize = 12
		
		Ne_Font_KikiName = 240
		' Text height shrinks as zoom grows. For example, 240 / Zoom 2 × sngValue9 1 gives 120.
		MojiSize = basCommon.CDblSafty(Ne_Font_KikiName) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
		
		' For PlanNo 50 or below the zoom-based size is dropped and the global gsngMojiSize is
		' used instead.
		If basFanPlanning.L_W.PlanNo <= 50 Then
			MojiSize = basZumen.gsngMojiSize
		End If
		
		' A ratio of 0 means "no extra scaling". A ratio of 1.5 turns 120 into 180.
		If basZumen.gsngKigouRatio <> 0 Then
			MojiSize = MojiSize * basZumen.gsngKigouRatio
		End If
		
		'図面種類
		If intType = 34 Or intType = 35 Then
		Else
			' Types 34 and 35 are drawn even when IsKigouLabelDraw gives 0.
			If basZumen.IsKigouLabelDraw(strStrings) = 0 Then Exit Sub
		End If
		
		' Saved only after the label-visibility exit. No Exit Sub follows, so every path from here
		' reaches the restore at the end.
		lngSaveFan = lngValue5
		
		' sngValue9 is not local, so replacing 0 with 1 stays in effect after this call.
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		' Assigning to the Integer lngValue5 rounds the result. For example, 100 × 1.5 gives 150,
		' and Scale_S 2 then gives 300.
		lngValue5 = lngValue5 * sngValue9
		
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		
		'●△□の指定大きさ用
		PP(0).X = -basZumen.m2tW(lngValue5)
		PP(0).Y = basZumen.m2tH(CInt(lngValue5 / 2))
		
		PP(1).X = basZumen.m2tW(lngValue5)
		PP(1).Y = basZumen.m2tH(CInt(lngValue5 / 2))
		
		PP(2).X = basZumen.m2tW(lngValue5)
		PP(2).Y = -basZumen.m2tH(CInt(lngValue5 / 2))
		
		PP(3).X = -basZumen.m2tW(lngValue5)
		PP(3).Y = -basZumen.m2tH(CInt(lngValue5 / 2))
		
		
		' Each corner goes to polar form, is turned by lngValue6 degrees, and is placed at the
		' screen centre. Y is subtracted because screen Y grows downward. For example, corner
		' (100, 50) at 90° has radius 111.8 and angle 26.6°, which becomes 116.6°, giving centre +
		' (−50, −100).
		For i = 0 To 3
			
			Kaku1(i) = System.Math.Sqrt(System.Math.Pow(PP(i).X, 2) + System.Math.Pow(PP(i).Y, 2))
			Kaku2(i) = basZumen.Atn2(basCommon.CDblSafty(PP(i).Y), basCommon.CDblSafty(PP(i).X))
			
			PP(i).X = basZumen.m2tX(lngValue1) + Kaku1(i) * System.Math.Cos(Kaku2(i) + (lngValue6 * 3.141592 / 180))
			PP(i).Y = basZumen.m2tY(lngValue2) - Kaku1(i) * System.Math.Sin(Kaku2(i) + (lngValue6 * 3.141592 / 180))
			
			' The first corner seeds both the minimum and the maximum; MinLong and MaxLong widen
			' them with each later corner.
			If i = 0 Then
				x(0) = PP(i).X
				Y(0) = PP(i).Y
				x(1) = PP(i).X
				Y(1) = PP(i).Y
			Else
				x(0) = basCommon.MinLong(x(0), PP(i).X)
				Y(0) = basCommon.MinLong(Y(0), PP(i).Y)
				x(1) = basCommon.MaxLong(x(1), PP(i).X)
				Y(1) = basCommon.MaxLong(Y(1), PP(i).Y)
			End If
		Next 
		
		
		' Each branch sets the label anchor relative to the bounding box. Some branches first
		' replace the box with one built for that symbol type.
		Select Case intType
			
			' For these types the rotated box is replaced by a square of half-side f3 around the
			' centre, so rotation no longer affects its size.
			Case 36, 37, 38, 39, 40, 41
				'全表示、空調、換気、排煙、消火
				Select Case intType
					' The value left in f3 is 0.7 × m2tW(1.5 × lngValue5) + m2b(1) × Ratio, the
					' same as for 38 and 39. f3 is an Integer, so each step rounds.
					Case 36, 37
						f3 = lngValue5 + lngValue5 / 2 * 0.8
						f3 = basZumen.m2tW(f3) + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						f3 = lngValue5 + lngValue5 / 2
						f3 = basZumen.m2tW(f3) * 0.7 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						
					Case 38, 39
						
						f3 = lngValue5 + lngValue5 / 2
						f3 = basZumen.m2tW(f3) * 0.7 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 40, 41
						
						' Types 40 and 41 use 0.8 of the width of lngValue5 and have no Ratio
						' term.
						f3 = lngValue5
						f3 = basZumen.m2tW(f3) * 0.8
				End Select
				
				x(0) = basZumen.m2tX(lngValue1) - f3
				Y(0) = basZumen.m2tY(lngValue2) - f3
				x(1) = basZumen.m2tX(lngValue1) + f3
				Y(1) = basZumen.m2tY(lngValue2) + f3
				
				'吹出口などの場合は、中心を通るように整理する。
				'軸流は45度-45度
				
				Select Case lngValue6
					' In each Case the later pair of assignments decides the anchor. For 0 the
					' text starts at the square's right edge, one text height above its top.
					Case 0
						x2(1) = x(1) + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(6) * basFanPlanning.L_W.Ratio
						x2(1) = x(1)
						y2(1) = Y(0) - basZumen.m2tH(MojiSize)
						
					' The text is roughly centred over the square and raised by one text height
					' plus a fifth of the square's height.
					Case 45
						x2(1) = x(0) + (x(1) - x(0)) / 2 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(8) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) + (x(1) - x(0)) / 2 - basZumen.m2tW(CInt(MojiSize / 2)) / 2
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) - (Y(1) - Y(0)) / 5
					' The text sits left of the square by half a character width and one text
					' height above it.
					Case 90
						x2(1) = x(0) - basZumen.m2b(6) * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(6) * basFanPlanning.L_W.Ratio
						
						x2(1) = x(0) - basZumen.m2tW(CInt(MojiSize / 2))
						y2(1) = Y(0) - basZumen.m2tH(MojiSize)
						
					' The text sits left of the square by half a character width plus half of
					' lngValue5, and is vertically centred on the square.
					Case 135
						x2(1) = x(0) - basZumen.m2b(6) * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(CInt(MojiSize / 2)) - basZumen.m2tW(CInt(lngValue5 / 2))
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
					' For ±180 the text hangs just below the square's bottom edge, starting half a
					' character left of it.
					Case 180, -180
						x2(1) = x(0) - basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(CInt(MojiSize / 2))
						y2(1) = Y(1)
					' The text is roughly centred under the square, lowered by a fifth of its
					' height.
					Case 225, -135
						x2(1) = x(0) + (x(1) - x(0)) / 2 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) + (x(1) - x(0)) / 2 - basZumen.m2tW(CInt(MojiSize / 2)) / 2
						y2(1) = Y(1) + (Y(1) - Y(0)) / 5
					Case 270, -90
						x2(1) = x(1) + basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(1)
						y2(1) = Y(1)
					' The text sits right of the square by half of lngValue5 and is vertically
					' centred.
					Case -45
						x2(1) = x(1) + basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(3) * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(CInt(lngValue5 / 2))
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
				End Select
				
			' For these types intPos picks one of two anchor sides per angle. 0 is the default.
			Case 5, 6, 8
				'再燃機、空調機,加湿器
				
				'天吊り、床置き用
				intPos = 0
				'画面を見て、設置位置を特定する
				lngW = basSetData.GetKikiFlg_N(strHinban)
				
				'←→の場合は隣のポイントを調べる
				If intType = 6 Then
					If Trim(strHinban) <> "" Then
						
						'接続口の出入りをチェック
						intMove = basKikiFlg_N.GetInOut(lngW)
						' Only type 6 with a non-blank strHinban reaches this. In/out values 1 and
						' 3 keep side 0, and any other value selects side 1.
						Select Case intMove
							Case 1, 3
								intPos = 0
							Case Else
								intPos = 1
						End Select
					End If
				End If
				
				'IDFは下記に記号を描く
				If basKikiFlg_N.IsSizen_EA(lngW) = 1 Then intPos = 1
				
				' intPos is final here: the IsSizen_EA check above forces side 1 for any of these
				' types, overriding the in/out result.
				Select Case lngValue6 '左、上右、下で判定
					' At 90, side 0 puts the text at the box's bottom-right corner. Side 1 puts it
					' 1.25 text heights above the top edge.
					Case 90
						If intPos = 0 Then
							
							
							x2(1) = x(1)
							y2(1) = Y(1)
						Else
							x2(1) = x(1)
							y2(1) = Y(0) - basZumen.m2b(MojiSize) * 5 / 4 * basFanPlanning.L_W.Ratio
							
							x2(1) = x(1)
							y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 5 / 4
						End If
						
					' At ±180, side 1 moves the text left of the box by m2tW(10) instead of the
					' bottom-right corner.
					Case 180, -180
						If intPos = 0 Then
							x2(1) = x(1)
							y2(1) = Y(1)
						Else
							x2(1) = x(0) - basZumen.m2tW(10)
							y2(1) = Y(1)
						End If
					' 270 mirrors 90: side 0 puts the text above the box and side 1 at the
					' bottom-right.
					Case 270, -90
						If intPos = 0 Then
							x2(1) = x(1)
							y2(1) = Y(0) - basZumen.m2b(MojiSize) * 5 / 4 * basFanPlanning.L_W.Ratio
							x2(1) = x(1)
							y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 5 / 4
						Else
							x2(1) = x(1)
							y2(1) = Y(1)
						End If
					' 0 mirrors 180: side 0 puts the text left of the box and side 1 at the
					' bottom-right.
					Case 0
						If intPos = 0 Then
							x2(1) = x(0) - basZumen.m2tW(10)
							y2(1) = Y(1)
						Else
							x2(1) = x(1)
							y2(1) = Y(1)
						End If
					' The diagonals centre the text vertically. They place it either left of the
					' box by three quarters of a text height or right of it by a quarter. For −45
					' and 45 side 0 is left; for 225 and 135 side 0 is right.
					Case -45
						If intPos = 0 Then
							
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						Else
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
					Case 225, -135
						If intPos = 0 Then
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						Else
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
					Case 135
						If intPos = 0 Then
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						Else
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
					Case 45
						If intPos = 0 Then
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						Else
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
				End Select
				
			Case 9
				'換気・消火扇
				K_Mode = 0
				' Type 9 ignores intPos and uses one fixed anchor per angle.
				Select Case lngValue6
					Case 90
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
						y2(1) = Y(1)
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
						y2(1) = Y(1)
					Case 180, -180
						x2(1) = x(1)
						y2(1) = Y(1) + basZumen.m2b(MojiSize) * 1 / 2 * basFanPlanning.L_W.Ratio
						x2(1) = x(1)
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) * 1 / 2
					Case 270, -90
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 5 / 4 * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 5 / 4
					' The text sits half a text height left of the box and a third of a text
					' height below its bottom edge.
					Case 0
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 / 2 * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(MojiSize) * 1 / 3 * basFanPlanning.L_W.Ratio
						
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1 / 2
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) * 1 / 3
						
					Case -45
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
					Case 225, -135
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
					Case 135
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
					Case 45
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
				End Select
				
			' For 0, the text is pushed left of the box by m2tW of 5 per ANSI byte of strKigou.
			' For example, a 2-byte label moves m2tW(10) left.
			Case 10, 11, 12, 29, 30
				Select Case lngValue6
					Case 0
						x2(1) = x(0) - basZumen.m2tW(5 * basCommon.AnsiLenB(strKigou))
						y2(1) = Y(1)
					Case 45
						' Type 12 sits at the box's top edge here, not vertically centred like the
						' other types.
						If intType = 12 Then
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0)
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0)
						Else
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
					Case 90
						x2(1) = x(1)
						y2(1) = Y(1)
					Case 135
						If intType = 12 Then
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 2 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 2
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						Else
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
					Case 180, -180
						x2(1) = x(1)
						y2(1) = Y(1)
					Case 225, -135
						If intType = 12 Then
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 2 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 2
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2
						Else
							x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
					' Above the top edge by one text height; the m2tW(20) value is replaced.
					Case 270, -90
						x2(1) = x(1)
						y2(1) = Y(0) - basZumen.m2tW(20)
						x2(1) = x(1)
						y2(1) = Y(0) - basZumen.m2tH(MojiSize)
					Case -45
						If intType = 12 Then
							x2(1) = x(0) - basZumen.m2b(MojiSize) * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2
							x2(1) = x(0) - basZumen.m2tW(MojiSize)
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2
						Else
							x2(1) = x(0) - basZumen.m2b(MojiSize) * 3 / 4 * basFanPlanning.L_W.Ratio
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio
							x2(1) = x(0) - basZumen.m2tW(MojiSize) * 3 / 4
							y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2
						End If
				End Select
				
			' For these types the later loop rebuilds the box from a rectangle lngValue5 wide and
			' lngValue7 high.
			Case 55, 56
				intWk = 60
				intWk2 = 0
				lngSize = basZumen.m2tY(lngValue3)
				x(0) = basZumen.m2tX(lngValue1) - lngSize
				Y(0) = basZumen.m2tY(lngValue2) - lngSize
				x(1) = basZumen.m2tX(lngValue1) + lngSize
				Y(1) = basZumen.m2tY(lngValue2) + lngSize
				
				' Here lngValue5 is the full width and lngValue7 the full height, so the corners
				' sit at half of each. lngValue5 already carries the zoom scaling.
				PP(0).X = basZumen.m2tW(lngValue5) / 2
				PP(0).Y = basZumen.m2tH(lngValue7) / 2
				PP(1).X = basZumen.m2tW(lngValue5) / 2
				PP(1).Y = -basZumen.m2tH(lngValue7) / 2
				PP(2).X = -basZumen.m2tW(lngValue5) / 2
				PP(2).Y = -basZumen.m2tH(lngValue7) / 2
				PP(3).X = -basZumen.m2tW(lngValue5) / 2
				PP(3).Y = basZumen.m2tH(lngValue7) / 2
				
				' Same rotation as the first loop; it recomputes x and Y as the box of this
				' rectangle.
				For i = 0 To 3
					
					Kaku1(i) = System.Math.Sqrt(System.Math.Pow(PP(i).X, 2) + System.Math.Pow(PP(i).Y, 2))
					Kaku2(i) = basZumen.Atn2(basCommon.CDblSafty(PP(i).Y), basCommon.CDblSafty(PP(i).X))
					
					PP(i).X = basZumen.m2tX(lngValue1) + Kaku1(i) * System.Math.Cos(Kaku2(i) + (lngValue6 * 3.141592 / 180))
					PP(i).Y = basZumen.m2tY(lngValue2) - Kaku1(i) * System.Math.Sin(Kaku2(i) + (lngValue6 * 3.141592 / 180))
					
					If i = 0 Then
						x(0) = PP(i).X
						Y(0) = PP(i).Y
						x(1) = PP(i).X
						Y(1) = PP(i).Y
					Else
						x(0) = basCommon.MinLong(x(0), PP(i).X)
						Y(0) = basCommon.MinLong(Y(0), PP(i).Y)
						x(1) = basCommon.MaxLong(x(1), PP(i).X)
						Y(1) = basCommon.MaxLong(Y(1), PP(i).Y)
					End If
				Next 
				
				' Anchors here keep an extra gap of m2b(1) × Ratio from the box on the side where
				' the text lies.
				Select Case lngValue6
					Case 0
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 45
						x2(1) = x(0) + (x(1) - x(0)) / 2
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) + (x(1) - x(0)) / 2
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 90
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 135
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 180, -180
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 225, -135
						x2(1) = x(0)
						y2(1) = Y(1) + basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0)
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 270, -90
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case -45
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2
				End Select
				
			' Type 57 uses the same rectangle as 55 and 56. Its anchor table is the 55/56 one
			' shifted by 180°: 57 at 180 matches 55 at 0, 57 at 45 matches 55 at 225, and so on.
			Case 57
				intMode = 60
				x(0) = basZumen.m2tX(lngValue1)
				Y(0) = basZumen.m2tY(lngValue2)
				x(1) = basZumen.m2tX(lngValue1)
				Y(1) = basZumen.m2tY(lngValue2)
				
				PP(0).X = basZumen.m2tW(lngValue5) / 2
				PP(0).Y = basZumen.m2tH(lngValue7) / 2
				PP(1).X = basZumen.m2tW(lngValue5) / 2
				PP(1).Y = -basZumen.m2tH(lngValue7) / 2
				PP(2).X = -basZumen.m2tW(lngValue5) / 2
				PP(2).Y = -basZumen.m2tH(lngValue7) / 2
				PP(3).X = -basZumen.m2tW(lngValue5) / 2
				PP(3).Y = basZumen.m2tH(lngValue7) / 2
				
				For i = 0 To 3
					
					Kaku1(i) = System.Math.Sqrt(System.Math.Pow(PP(i).X, 2) + System.Math.Pow(PP(i).Y, 2))
					Kaku2(i) = basZumen.Atn2(basCommon.CDblSafty(PP(i).Y), basCommon.CDblSafty(PP(i).X))
					
					PP(i).X = basZumen.m2tX(lngValue1) + Kaku1(i) * System.Math.Cos(Kaku2(i) + (lngValue6 * 3.141592 / 180))
					PP(i).Y = basZumen.m2tY(lngValue2) - Kaku1(i) * System.Math.Sin(Kaku2(i) + (lngValue6 * 3.141592 / 180))
					
					If i = 0 Then
						x(0) = PP(i).X
						Y(0) = PP(i).Y
						x(1) = PP(i).X
						Y(1) = PP(i).Y
					Else
						x(0) = basCommon.MinLong(x(0), PP(i).X)
						Y(0) = basCommon.MinLong(Y(0), PP(i).Y)
						x(1) = basCommon.MaxLong(x(1), PP(i).X)
						Y(1) = basCommon.MaxLong(Y(1), PP(i).Y)
					End If
				Next 
				
				Select Case lngValue6
					Case 180, -180
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 225, -135
						x2(1) = x(0) + (x(1) - x(0)) / 2
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) + (x(1) - x(0)) / 2
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 270, -90
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) - basZumen.m2b(MojiSize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case -45
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2b(MojiSize) * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 0
						x2(1) = x(0) - basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 45
						x2(1) = x(0)
						y2(1) = Y(1) + basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(0)
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 90
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(1) + basZumen.m2b(MojiSize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 135
						x2(1) = x(1) + basZumen.m2b(MojiSize) * 1 * basFanPlanning.L_W.Ratio
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2
				End Select
				
			' A square with half-side lngValue5/2 is rotated the same way, so it is smaller than
			' the opening rectangle.
			Case 51, 61
				PP(0).X = -basZumen.m2tW(CInt(lngValue5 / 2))
				PP(0).Y = basZumen.m2tH(CInt(lngValue5 / 2))
				PP(1).X = basZumen.m2tW(CInt(lngValue5 / 2))
				PP(1).Y = basZumen.m2tH(CInt(lngValue5 / 2))
				PP(2).X = basZumen.m2tW(CInt(lngValue5 / 2))
				PP(2).Y = -basZumen.m2tH(CInt(lngValue5 / 2))
				PP(3).X = -basZumen.m2tW(CInt(lngValue5 / 2))
				PP(3).Y = -basZumen.m2tH(CInt(lngValue5 / 2))
				
				For i = 0 To 3
					
					Kaku1(i) = System.Math.Sqrt(System.Math.Pow(PP(i).X, 2) + System.Math.Pow(PP(i).Y, 2))
					Kaku2(i) = basZumen.Atn2(basCommon.CDblSafty(PP(i).Y), basCommon.CDblSafty(PP(i).X))
					
					PP(i).X = basZumen.m2tX(lngValue1) + Kaku1(i) * System.Math.Cos(Kaku2(i) + (lngValue6 * 3.141592 / 180))
					PP(i).Y = basZumen.m2tY(lngValue2) - Kaku1(i) * System.Math.Sin(Kaku2(i) + (lngValue6 * 3.141592 / 180))
					
					If i = 0 Then
						x(0) = PP(i).X
						Y(0) = PP(i).Y
						x(1) = PP(i).X
						Y(1) = PP(i).Y
					Else
						x(0) = basCommon.MinLong(x(0), PP(i).X)
						Y(0) = basCommon.MinLong(Y(0), PP(i).Y)
						x(1) = basCommon.MaxLong(x(1), PP(i).X)
						Y(1) = basCommon.MaxLong(Y(1), PP(i).Y)
					End If
				Next 
				
				' Anchors are set once per angle, with a gap of m2b(1) × Ratio on the vertical
				' side only.
				Select Case lngValue6
					Case 0
						x2(1) = x(1) + basZumen.m2tW(MojiSize) / 2
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 45
						x2(1) = x(1) + basZumen.m2tW(MojiSize) / 2
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 90
						x2(1) = x(1) + basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 1 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 135
						x2(1) = x(0) + (x(1) - x(0)) / 2 - basZumen.m2tW(MojiSize) / 2
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 1 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 180, -180
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) - basZumen.m2tH(MojiSize) * 1 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 225, -135
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(0) + (Y(1) - Y(0)) / 2 - basZumen.m2tH(MojiSize) / 2 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 270, -90
						x2(1) = x(0) - basZumen.m2tW(MojiSize) * 1
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case -45
						x2(1) = x(0) + (x(1) - x(0)) / 2 - basZumen.m2tW(MojiSize) / 2
						y2(1) = Y(1) + basZumen.m2tH(MojiSize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
				End Select
				
			' Any other type keeps the opening rotated rectangle's box. Only x2(1) and y2(1) are
			' read after this point.
			Case Else
				'区別なし
				Select Case lngValue6 '左、上右、下で判定
					
					Case 0
						x2(0) = x(1)
						y2(0) = Y(1)
						' As with types 10 to 30, the text is moved left of the box by 5 units per
						' ANSI byte of strKigou.
						x2(1) = x(0) - basZumen.m2tW(5 * basCommon.AnsiLenB(strKigou))
						y2(1) = Y(1)
						
					Case 45
						x2(0) = x(1)
						y2(0) = Y(0)
						x2(1) = x(0) - basZumen.m2tW(5 * basCommon.AnsiLenB(strKigou))
						y2(1) = Y(1)
					Case 90
						x2(0) = x(1)
						y2(0) = Y(0)
						x2(1) = x(1)
						y2(1) = Y(1)
					Case 135
						x2(0) = x(1)
						y2(0) = Y(1)
						x2(1) = x(1) - basZumen.m2tW(10)
						y2(1) = Y(0) - basZumen.m2tW(10)
					Case 180, -180
						x2(0) = x(0) - basZumen.m2tW(20)
						y2(0) = Y(1)
						x2(1) = x(1)
						y2(1) = Y(1)
					Case 225, -135
						x2(0) = x(1)
						y2(0) = Y(0)
						x2(1) = x(0) - basZumen.m2tW(5 * basCommon.AnsiLenB(strKigou))
						y2(1) = Y(1)
					Case 270, -90
						x2(0) = x(1)
						y2(0) = Y(1)
						x2(1) = x(1)
						y2(1) = Y(0) - basZumen.m2tW(20)
					Case -45
						x2(0) = x(1)
						y2(0) = Y(1)
						x2(1) = x(1) - basZumen.m2tW(10)
						y2(1) = Y(0) - basZumen.m2tW(10)
				End Select
		End Select
		
		' The anchor is published even when strKigou is blank and nothing is drawn below.
		If basZumen.gintKigouMode > 0 Then
			basZumen.gintKigouX = x2(1)
			basZumen.gintKigouY = y2(1)
		End If
		
		'文字の表示
		If Trim(strKigou) <> "" Then
			
			
			KLen = 0
			
			' Only the first four points are filled and drawn as the background box.
			ReDim TestP(8)
			ReDim Kaku3(8)
			ReDim Kaku4(8)
			
			'Pathを使って文字を描く
			
			
			SW = 0
			SH = 0
			
			'文字列の長さを求める
			kigou = strKigou
			
			' Types 34 and 35 measure and draw strHinban instead of strKigou. The same swap is
			' repeated before TextOut so the box and the text match.
			If intType = 34 Or intType = 35 Then
				kigou = strHinban
			End If
			
			' The box width is counted in ANSI bytes, with each byte taken as half the font
			' height wide. This matches the width given to CreateFont below.
			KLen = basCommon.AnsiLenB(kigou)
			
			' Same size rule as at the top of the method, recomputed here for the text.
			MojiSize = 12
			
			Ne_Font_KikiName = 240
			MojiSize = basCommon.CDblSafty(Ne_Font_KikiName) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
			
			If basFanPlanning.L_W.PlanNo > 50 Then
				
			Else
				MojiSize = basZumen.gsngMojiSize
			End If
			
			'フォントの大きさを元に枠を決める
			
			sngKnF = MojiSize '文字の大きさの丸いほう
			
			If basZumen.gsngKigouRatio <> 0 Then
				MojiSize = MojiSize * basZumen.gsngKigouRatio
			End If
			
			SW = basZumen.m2tW(2)
			SH = basZumen.m2tW(2)
			
			SW = 40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
			SH = 40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
			
			SW = basZumen.m2tW(SW)
			SH = basZumen.m2tH(SH)
			
			SW = basZumen.m2b(1) * basFanPlanning.L_W.Ratio
			SH = basZumen.m2b(1) * basFanPlanning.L_W.Ratio
			
			' This last pair is what SW and SH keep: a third of the screen size of half of sngKnF.
			' For example, sngKnF 120 gives m2tH(60)/3 vertically.
			SW = basZumen.m2tW(CInt(sngKnF / 2)) / 3
			SH = basZumen.m2tH(CInt(sngKnF / 2)) / 3
			
			' The box spans from the anchor minus the padding to the anchor plus KLen half-height
			' character widths plus the padding. For example, KLen 3 with MojiSize 180 gives 3 ×
			' m2tW(90) of text width.
			TestP(0).X = x2(1) - SW
			TestP(0).Y = y2(1) - SH
			
			TestP(1).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + SW
			TestP(1).Y = y2(1) - SH
			
			TestP(2).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + SW
			TestP(2).Y = y2(1) + basZumen.m2tH(MojiSize) + SH
			
			TestP(3).X = x2(1) - SW
			TestP(3).Y = y2(1) + basZumen.m2tH(MojiSize) + SH
			
			
			'文字列の長さを少しにする。
			SW2 = basZumen.m2tW(sngKnF) / 3 '文字の大きさの丸いほう / 3
			Debug.Print(CStr(basZumen.m2tW(basZumen.m2b(CInt(sngKnF / 3)))))
			
			If SW < 2 Then
				TestP(0).X = x2(1) - SW2
				TestP(1).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + SW2 * 1.2
				TestP(2).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + SW2 * 1.2
				TestP(3).X = x2(1) - SW2
			Else
				
				TestP(1).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + SW * 1.2
				TestP(2).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + SW * 1.2
			End If
			
			' These X values are the ones drawn, whichever branch ran above. The left edge sits
			' lngWk before the anchor and the right edge 1.2 × lngWk after the text. The Y values
			' set earlier from SH remain.
			lngWk = basZumen.m2tW(CInt(sngKnF / 3)) '文字の大きさの丸いほう / 3
			TestP(0).X = x2(1) - lngWk
			TestP(1).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + lngWk * 1.2
			TestP(2).X = x2(1) + basZumen.m2tW(CInt(MojiSize / 2)) * KLen + lngWk * 1.2
			TestP(3).X = x2(1) - lngWk
			
			'地色を文字の大きさにしてみる
			
			If basFanPlanning.gIni.intKigouTest = 1 Then
				lngPenColor = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
			Else
				lngPenColor = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			End If
			
			' SelectObject returns the object it replaced. Each one is selected back before the
			' new object is deleted, so no deleted object stays selected in hdc.
			lngOldPen = basZumen.SelectObject(hdc, lngPenColor)
			
			If basFanPlanning.gIni.intKigouTest = 1 Then
				lngBrushColor = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
			Else
				lngBrushColor = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			End If
			
			lngOldBrush = basZumen.SelectObject(hdc, lngBrushColor)
			
			' The four corners are drawn as a closed polygon with the pen and brush just selected.
			basZumen.Polygon(hdc, TestP(0), 4)
			basZumen.SelectObject(hdc, lngOldBrush) '元に戻す
			basZumen.DeleteObject(lngBrushColor)
			
			basZumen.SelectObject(hdc, lngOldPen)
			basZumen.DeleteObject(lngPenColor)
			
			' Character width is half the height, matching the KLen × m2tW(MojiSize/2) width used
			' for the box. Weight 700 is bold, and charset 1 is the Win32 default charset.
			lFont = basZumen.CreateFont(basZumen.m2tH(MojiSize), basZumen.m2tW(CInt(MojiSize / 2)), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
			
			lFontSave = basZumen.SelectObject(hdc, lFont)
			
			kigou = strKigou
			If intType = 34 Or intType = 35 Then
				kigou = strHinban
			End If
			
			' Mode 2 fills each glyph cell with the white background colour. Mode 1 (transparent)
			' is set afterwards, whatever the mode was before.
			basZumen.SetBkMode(hdc, 2)
			basZumen.SetBkColor(hdc, RGB(255, 255, 255))
			' The length passed is the ANSI byte count, the same measure used for KLen.
			basZumen.TextOut(hdc, x2(1), y2(1), kigou, basCommon.AnsiLenB(kigou))
			basZumen.SetBkMode(hdc, 1)
			
			' The font is deselected before it is deleted, following the same rule as the pen and
			' brush.
			basZumen.SelectObject(hdc, lFontSave)
			basZumen.DeleteObject(lFont)
			
		End If
		
		' Undoes the zoom and Scale_S multiplication so lngValue5 keeps its stored size for later
		' calls.
		lngValue5 = lngSaveFan
	End Sub
End Class
