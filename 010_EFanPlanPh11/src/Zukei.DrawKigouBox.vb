' Draws a label for a drawing element: a filled rectangular frame with symbol text inside, set
' beside the element's outline at a spot chosen by its rotation. The element's size fields are
' scaled, its corners are turned into screen points through basZumen's m2t* converters, and the
' bounding box of the rotated outline is found. A text anchor is then picked from the angle and
' the element type, and may be copied into basZumen globals. Frame and text are drawn with GDI
' objects that are created, selected, restored and deleted in pairs. lngValue5 and lngValue7 are
' scaled in place while drawing and put back before return.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei
	
	
	
	''' <summary>
	''' hdc is the target device context; every pen, brush and font selected into it here is swapped
	''' back out before the method ends.
	''' </summary>
	Private Sub DrawKigouBox(ByRef hdc As Integer)
		
		Dim i As Short
		Dim j As Integer
		Dim k As Integer
		Dim l As Short
		Dim tw As Single
		Dim th As Single
		Dim dgKAKU As Short
		Dim dgHOU As Short
		Dim sngR As Double
		Dim sngAng As Double
		Dim hRgn As Integer
		
		Dim Pst(3) As basZumen.POINTAPI
		Dim dgR(3) As Double
		Dim dgAng(3) As Double
		Dim XY(1) As Integer
		Dim X2Y2(1) As Integer
		
		Dim OffSetXY(2) As Integer
		Dim OffSetX2Y2(2) As Integer
		Dim CelP As Short
		Dim RR As Integer
		Dim GG As Integer
		Dim BB As Integer
		
		Dim intMaxLevel As Short
		Dim intLength As Short
		Dim intLoopAry() As Short
		
		CelP = 0
		Dim StrWork As String = ""
		
		Dim dblMojisize As Single
		Dim dblMojisize_Yoko As Single
		Dim dblWork As Double
		Dim lngX As Double
		Dim lngY As Double
		
		dblMojisize = 5
		Dim sngMojiHeight As Integer
		
		' In move mode the whole drawing is handed to DrawKigouBox_Move, before any field is
		' scaled, so nothing needs restoring on this path.
		If KigouMove = 1 Then
			Call DrawKigouBox_Move(hdc)
			Exit Sub
		End If
		
		
		dblMojisize = 12
		'文字列の高さ係数
		sngMojiHeight = 240
		'倍率
		dblMojisize = basCommon.CDblSafty(sngMojiHeight) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * IIf(sngValue9 = 0, 1, sngValue9)
		If basZumen.gsngKigouRatio <> 0 Then
			dblMojisize = dblMojisize * basZumen.gsngKigouRatio
		End If
		
		
		' For plan numbers of 50 or less the fixed gsngMojiSize replaces the computed size,
		' including any ratio applied just above.
		If basFanPlanning.L_W.PlanNo > 50 Then
		Else
			dblMojisize = basZumen.gsngMojiSize
		End If
		
		' Types 34 and 35 always get a label; other types return here when IsKigouLabelDraw
		' reports 0 for strStrings, before any field is changed.
		If intType = 34 Or intType = 35 Then
		Else
			If basZumen.IsKigouLabelDraw(strStrings) = 0 Then Exit Sub
		End If
		
		Dim intX As Integer
		Dim intY As Integer
		' The unscaled sizes are kept so they can be written back at the end; without that, each
		' redraw would multiply them again.
		intX = lngValue5
		intY = lngValue7
		
		'変換率が0の場合
		If sngValue9 = 0 Then sngValue9 = 1
		' sngValue9 stays at 1 after this if it was 0, so later size computations in this method
		' never multiply by zero.
		lngValue5 = lngValue5 * sngValue9
		lngValue7 = lngValue7 * sngValue9
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If
		
		'汚れかご用の方形を作成する
		
		CelP = 0
		If basFanPlanning.L_W.PlanNo = 80 Then
			If ConPointWork(0).Syu <> "" And ConPointWork(1).Syu = "" Then
				CelP = 1
			End If
		Else
			CelP = 0
		End If
		
		
		If intType = 47 Then
			lngValue5 = lngValue5 * 2
			lngValue7 = lngValue7 * 2
		End If
		
		'基点位置をスクリーンのポイントデータにする
		XY(0) = basZumen.m2tX(lngValue1)
		X2Y2(0) = basZumen.m2tY(lngValue2) - basZumen.m2b(dblMojisize) * basFanPlanning.L_W.Ratio
		'点２のスクリーンポイントデータ
		XY(1) = basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5)
		X2Y2(1) = basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue7) + basZumen.m2tH(5) * basFanPlanning.L_W.Ratio
		
		' Index 1 starts at the unrotated box's bottom-left corner. Rectangle branches whose angle
		' matches no case below keep this anchor.
		OffSetXY(0) = XY(0)
		OffSetX2Y2(0) = X2Y2(0)
		OffSetXY(1) = XY(0)
		OffSetX2Y2(1) = X2Y2(1)
		
		'基準点の設定
		l = 0
		' Type 22, and type 9 on plan 80, are drawn as a square centered on the base point whose
		' half side comes from lngValue5 alone; lngValue7 plays no part in it.
		If intType = 22 Then
			l = 1
		Else
			If intType = 9 Then
				If basFanPlanning.L_W.PlanNo = 80 Then
					l = 1
				End If
			End If
		End If
		
		If l = 1 Then
			Pst(0).X = -basZumen.m2tW(lngValue5)
			Pst(0).Y = basZumen.m2tH(lngValue5)
			Pst(1).X = basZumen.m2tW(lngValue5)
			Pst(1).Y = basZumen.m2tH(lngValue5)
			Pst(2).X = basZumen.m2tW(lngValue5)
			Pst(2).Y = -basZumen.m2tH(lngValue5)
			Pst(3).X = -basZumen.m2tW(lngValue5)
			Pst(3).Y = -basZumen.m2tH(lngValue5)
			
			' Each corner is turned to polar form, rotated by lngValue6 degrees and moved back to
			' the base point. Y is subtracted because screen Y grows downward. At 45 degrees a
			' square of half side w gives a bounding box about 1.41 times as wide.
			For i = 0 To 3
				dgR(i) = System.Math.Sqrt((Pst(i).X ^ 2) + (Pst(i).Y ^ 2))
				dgAng(i) = basZumen.Atn2(basCommon.CDblSafty(Pst(i).Y), basCommon.CDblSafty(Pst(i).X))
				Pst(i).X = basZumen.m2tX(lngValue1) + (dgR(i) * System.Math.Cos(dgAng(i) + (lngValue6 * 3.141592 / 180)))
				Pst(i).Y = basZumen.m2tY(lngValue2) - (dgR(i) * System.Math.Sin(dgAng(i) + (lngValue6 * 3.141592 / 180)))
				
				' The first corner seeds the bounding box and the rest widen it, leaving XY and
				' X2Y2 as the min and max of the rotated corners.
				If i = 0 Then
					XY(0) = Pst(i).X
					X2Y2(0) = Pst(i).Y
					XY(1) = Pst(i).X
					X2Y2(1) = Pst(i).Y
				Else
					XY(0) = basCommon.MinLong(XY(0), Pst(i).X)
					X2Y2(0) = basCommon.MinLong(X2Y2(0), Pst(i).Y)
					XY(1) = basCommon.MaxLong(XY(1), Pst(i).X)
					X2Y2(1) = basCommon.MaxLong(X2Y2(1), Pst(i).Y)
				End If
				
			Next i
			
			' Without a matching case below, the anchor is the bounding box's bottom-left.
			OffSetXY(0) = XY(1)
			OffSetX2Y2(0) = X2Y2(1)
			OffSetXY(1) = XY(0)
			OffSetX2Y2(1) = X2Y2(1)
			
			' Only these multiples of 45 degrees, including their negative forms, move the anchor.
			' In each case the later pair of assignments sets the anchor's final value.
			Select Case lngValue6
				
				Case 0
					OffSetXY(1) = XY(1) + (basZumen.m2b(dblMojisize) / 4) * basFanPlanning.L_W.Ratio
					OffSetX2Y2(1) = X2Y2(1)
					OffSetXY(1) = XY(1) + (basZumen.m2tW(dblMojisize) / 4)
					OffSetX2Y2(1) = X2Y2(1)
				Case 45
					OffSetXY(1) = XY(1) + (basZumen.m2b(dblMojisize) / 4) * basFanPlanning.L_W.Ratio
					OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
					OffSetXY(1) = XY(1) + (basZumen.m2tW(dblMojisize) / 4)
					OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
				Case 90
					OffSetXY(1) = XY(1) + (basZumen.m2b(dblMojisize) / 4) * basFanPlanning.L_W.Ratio
					OffSetX2Y2(1) = X2Y2(0) - (basZumen.m2b(dblMojisize) * 5 / 4) * basFanPlanning.L_W.Ratio
					OffSetXY(1) = XY(1) + (basZumen.m2tW(dblMojisize) / 4)
					OffSetX2Y2(1) = X2Y2(0) - (basZumen.m2tH(dblMojisize) * 5 / 4)
				Case 135
					OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
					OffSetX2Y2(1) = X2Y2(0) - (basZumen.m2b(dblMojisize) * 5 / 4) * basFanPlanning.L_W.Ratio
					OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
					OffSetX2Y2(1) = X2Y2(0) - (basZumen.m2tH(dblMojisize) * 5 / 4)
				Case 180, -180
					OffSetXY(1) = XY(0) - (basZumen.m2b(dblMojisize) / 2) * basFanPlanning.L_W.Ratio
					OffSetX2Y2(1) = X2Y2(0) - (basZumen.m2b(dblMojisize)) * basFanPlanning.L_W.Ratio
					OffSetXY(1) = XY(0) - (basZumen.m2tW(dblMojisize) / 2)
					OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize)
				Case 225, -135
					OffSetXY(1) = XY(0) - (basZumen.m2b(dblMojisize) / 2) * basFanPlanning.L_W.Ratio
					OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2) - (basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio)
					OffSetXY(1) = XY(0) - (basZumen.m2tW(dblMojisize) / 2)
					OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2) - (basZumen.m2tH(dblMojisize) * 1)
				Case 270, -90
					OffSetXY(1) = XY(0) - (basZumen.m2b(dblMojisize) / 2) * basFanPlanning.L_W.Ratio
					OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2b(dblMojisize) / 4) * basFanPlanning.L_W.Ratio
					OffSetXY(1) = XY(0) - (basZumen.m2tW(dblMojisize) / 2)
					OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2tH(dblMojisize) / 4)
				Case -45
					OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
					OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2b(dblMojisize) / 4) * basFanPlanning.L_W.Ratio
					OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
					OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2tH(dblMojisize) / 4)
			End Select
		Else
			
			' For these four types the label goes on the opposite side from the general rectangle
			' case below; at angle 0 it sits left of and below the box rather than right of and
			' above it.
			If intType = 33 Or intType = 32 Or intType = 48 Or intType = 54 Then
				
				' Corners are half the scaled width and height from the center. With 40 by 20
				' screen units and angle 90, corner (20, 10) has radius about 22.36 and angle
				' about 26.57 degrees. It lands 10 left and 20 above the center, so the bounding
				' box becomes 20 wide and 40 tall.
				Pst(0).X = basZumen.m2tW(lngValue5) / 2
				Pst(0).Y = basZumen.m2tH(lngValue7) / 2
				Pst(1).X = basZumen.m2tW(lngValue5) / 2
				Pst(1).Y = -basZumen.m2tH(lngValue7) / 2
				Pst(2).X = -basZumen.m2tW(lngValue5) / 2
				Pst(2).Y = -basZumen.m2tH(lngValue7) / 2
				Pst(3).X = -basZumen.m2tW(lngValue5) / 2
				Pst(3).Y = basZumen.m2tH(lngValue7) / 2
				
				For i = 0 To 3
					dgR(i) = System.Math.Sqrt((Pst(i).X ^ 2) + (Pst(i).Y ^ 2))
					dgAng(i) = basZumen.Atn2(basCommon.CDblSafty(Pst(i).Y), basCommon.CDblSafty(Pst(i).X))
					Pst(i).X = basZumen.m2tX(lngValue1) + (dgR(i) * System.Math.Cos(dgAng(i) + (lngValue6 * 3.141592 / 180)))
					Pst(i).Y = basZumen.m2tY(lngValue2) - (dgR(i) * System.Math.Sin(dgAng(i) + (lngValue6 * 3.141592 / 180)))
					
					If i = 0 Then
						XY(0) = Pst(i).X
						X2Y2(0) = Pst(i).Y
						XY(1) = Pst(i).X
						X2Y2(1) = Pst(i).Y
					Else
						XY(0) = basCommon.MinLong(XY(0), Pst(i).X)
						X2Y2(0) = basCommon.MinLong(X2Y2(0), Pst(i).Y)
						XY(1) = basCommon.MaxLong(XY(1), Pst(i).X)
						X2Y2(1) = basCommon.MaxLong(X2Y2(1), Pst(i).Y)
					End If
					
				Next i
				
				
				' The last assignments in each case win. The m2b(1) * Ratio term adds a one-unit
				' gap between outline and text.
				Select Case lngValue6
					
					Case 0
						OffSetXY(1) = XY(0) - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2b(dblMojisize) / 2) * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) - basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2tH(dblMojisize) / 2) + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 45
						OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
						OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2b(dblMojisize) / 2) * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
						OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2tH(dblMojisize) / 2) + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 90
						OffSetXY(1) = XY(1) + basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2b(dblMojisize) / 2) * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(1) + basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(1) + (basZumen.m2tH(dblMojisize) / 2) + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 135
						OffSetXY(1) = XY(1) + basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
						OffSetXY(1) = XY(1) + basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
					Case 180, -180
						OffSetXY(1) = XY(1) + basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2b(dblMojisize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(1) + basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 225, -135
						OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2) - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2b(dblMojisize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2) - basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 270, -90
						OffSetXY(1) = XY(0) - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2b(dblMojisize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) - basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case -45
						OffSetXY(1) = XY(0) - (basZumen.m2b(dblMojisize) * 1) * basFanPlanning.L_W.Ratio - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio / 2
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
						OffSetXY(1) = XY(0) - basZumen.m2tW(dblMojisize) * 1 - basZumen.m2tW(dblMojisize) * 1 / 2
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
				End Select
			Else
				
				' General rectangle: same rotation and bounding box as above. The anchor at angle
				' 0 is one text size right of the box and 1.5 text heights plus a gap above it.
				Pst(0).X = basZumen.m2tW(lngValue5) / 2
				Pst(0).Y = basZumen.m2tH(lngValue7) / 2
				Pst(1).X = basZumen.m2tW(lngValue5) / 2
				Pst(1).Y = -basZumen.m2tH(lngValue7) / 2
				Pst(2).X = -basZumen.m2tW(lngValue5) / 2
				Pst(2).Y = -basZumen.m2tH(lngValue7) / 2
				Pst(3).X = -basZumen.m2tW(lngValue5) / 2
				Pst(3).Y = basZumen.m2tH(lngValue7) / 2
				
				For i = 0 To 3
					dgR(i) = System.Math.Sqrt((Pst(i).X ^ 2) + (Pst(i).Y ^ 2))
					dgAng(i) = basZumen.Atn2(basCommon.CDblSafty(Pst(i).Y), basCommon.CDblSafty(Pst(i).X))
					Pst(i).X = basZumen.m2tX(lngValue1) + (dgR(i) * System.Math.Cos(dgAng(i) + (lngValue6 * 3.141592 / 180)))
					Pst(i).Y = basZumen.m2tY(lngValue2) - (dgR(i) * System.Math.Sin(dgAng(i) + (lngValue6 * 3.141592 / 180)))
					
					If i = 0 Then
						XY(0) = Pst(i).X
						X2Y2(0) = Pst(i).Y
						XY(1) = Pst(i).X
						X2Y2(1) = Pst(i).Y
					Else
						XY(0) = basCommon.MinLong(XY(0), Pst(i).X)
						X2Y2(0) = basCommon.MinLong(X2Y2(0), Pst(i).Y)
						XY(1) = basCommon.MaxLong(XY(1), Pst(i).X)
						X2Y2(1) = basCommon.MaxLong(X2Y2(1), Pst(i).Y)
					End If
					
				Next i
				
				
				' As the angle turns, the anchor moves around the box. At 180 it sits left of and
				' below the box, mirroring the angle 0 placement.
				Select Case lngValue6
					
					Case 0
						OffSetXY(1) = XY(1) + basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2b(dblMojisize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(1) + basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 45
						OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2b(dblMojisize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) + ((XY(1) - XY(0)) / 2)
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 90
						OffSetXY(1) = XY(0) - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2b(dblMojisize) * 6 / 4 * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) - basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) - basZumen.m2tH(dblMojisize) * 6 / 4 - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 135
						OffSetXY(1) = XY(0) - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2) - basZumen.m2b(dblMojisize) * basFanPlanning.L_W.Ratio - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) - basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2) - basZumen.m2tH(dblMojisize) - basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 180, -180
						OffSetXY(1) = XY(0) - basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(1) + basZumen.m2b(dblMojisize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0) - basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(1) + basZumen.m2tH(dblMojisize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 225, -135
						OffSetXY(1) = XY(0)
						OffSetX2Y2(1) = X2Y2(1) + basZumen.m2b(dblMojisize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(0)
						OffSetX2Y2(1) = X2Y2(1) + basZumen.m2tH(dblMojisize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case 270, -90
						OffSetXY(1) = XY(1) + basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(1) + basZumen.m2b(dblMojisize) / 2 * basFanPlanning.L_W.Ratio + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
						OffSetXY(1) = XY(1) + basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(1) + basZumen.m2tH(dblMojisize) / 2 + basZumen.m2b(1) * basFanPlanning.L_W.Ratio
					Case -45
						OffSetXY(1) = XY(1) + basZumen.m2b(dblMojisize) * 1 * basFanPlanning.L_W.Ratio
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
						OffSetXY(1) = XY(1) + basZumen.m2tW(dblMojisize) * 1
						OffSetX2Y2(1) = X2Y2(0) + ((X2Y2(1) - X2Y2(0)) / 2)
				End Select
				
			End If
			
		End If
		
		
		'槽番号の場合は、マガジン取付穴の位置にする。
		If basZumen.gintKigouMode > 0 Then
			
			'それぞれの位置をセットする
			basZumen.gintKigouX = OffSetXY(1)
			' In symbol mode other code can read the final anchor from these globals. They are
			' written even when strKigou is blank and nothing is drawn.
			basZumen.gintKigouY = OffSetX2Y2(1)
			
		End If
		
		Dim objFont As Integer
		Dim OldObjFont As Integer
		Dim objPen1 As Integer
		Dim objBrush As Integer
		Dim OldObjBrush As Integer
		Dim OldObjPen1 As Integer
		Dim intM As Short
		
		
		Dim intCirR As Integer
		Dim intHikidashiW As Integer
		' A blank or whitespace-only strKigou draws nothing, even for types 34 and 35 whose shown
		' text is strHinban.
		If Trim(strKigou) <> "" Then
			
			intM = 0
			Dim hikidashiXY(8) As basZumen.POINTAPI
			Dim dgHXR(8) As Double
			Dim dgHXAng(8) As Double
			
			
			'材料記号の方形の枠の作成
			'X1,Y1の位置を計算してポイントデータを作成する。
			Dim intKigouLength As Short
			Dim intKigouWidth As Short
			Dim KigouStr As String
			
			intKigouLength = 0
			intKigouWidth = 0
			KigouStr = strKigou
			If intType = 34 Or intType = 35 Then
				KigouStr = strHinban
			End If
			' ANSI byte count drives the frame width. Each byte is taken as half the text
			' size wide, matching the font width set below.
			intM = basCommon.AnsiLenB(KigouStr)
			
			'文字列の高さ係数
			dblMojisize = 12
			sngMojiHeight = 240
			'倍率
			dblMojisize = basCommon.CDblSafty(sngMojiHeight) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
			
			
			If basFanPlanning.L_W.PlanNo > 50 Then
			Else
				dblMojisize = basZumen.gsngMojiSize
			End If
			dblMojisize_Yoko = dblMojisize
			
			
			If basZumen.gsngKigouRatio <> 0 Then
				dblMojisize = dblMojisize * basZumen.gsngKigouRatio
			End If
			
			' 幅の取得
			intKigouLength = basZumen.m2tW(2)
			intKigouWidth = basZumen.m2tW(2)
			intKigouLength = 40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
			intKigouWidth = 40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
			intKigouLength = basZumen.m2tW(intKigouLength)
			intKigouWidth = basZumen.m2tH(intKigouWidth)
			intKigouLength = basZumen.m2b(1) * basFanPlanning.L_W.Ratio
			intKigouWidth = basZumen.m2b(1) * basFanPlanning.L_W.Ratio
			intKigouLength = basZumen.m2tW(dblMojisize_Yoko / 2) / 3
			' This vertical margin, a third of half the text size, pads the frame above and below
			' the text.
			intKigouWidth = basZumen.m2tH(dblMojisize_Yoko / 2) / 3
			
			' The frame's four corners run clockwise from top-left around the text's start point.
			' Their height is one text height plus the margin on both sides.
			hikidashiXY(0).X = OffSetXY(1) - intKigouLength
			hikidashiXY(0).Y = OffSetX2Y2(1) - intKigouWidth
			hikidashiXY(1).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intKigouLength
			hikidashiXY(1).Y = OffSetX2Y2(1) - intKigouWidth
			hikidashiXY(2).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intKigouLength
			hikidashiXY(2).Y = OffSetX2Y2(1) + basZumen.m2tH(dblMojisize) + intKigouWidth
			hikidashiXY(3).X = OffSetXY(1) - intKigouLength
			hikidashiXY(3).Y = OffSetX2Y2(1) + basZumen.m2tH(dblMojisize) + intKigouWidth
			
			intCirR = basZumen.m2tW(dblMojisize_Yoko) / 3
			' 半径がドットサイズより小さければ
			If intKigouLength < 2 Then
				hikidashiXY(0).X = OffSetXY(1) - intCirR
				hikidashiXY(1).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intCirR * 1.2
				hikidashiXY(2).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intCirR * 1.2
				hikidashiXY(3).X = OffSetXY(1) - intCirR
			Else
				hikidashiXY(1).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intKigouLength * 1.2
				hikidashiXY(2).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intKigouLength * 1.2
			End If
			
			' The horizontal margins set the frame's final X values: one third of the text size on
			' the left and 1.2 times that on the right. With text width 30 and margin 5, the frame
			' runs from anchor - 5 to anchor + 36.
			intHikidashiW = basZumen.m2tW(dblMojisize_Yoko / 3)
			hikidashiXY(0).X = OffSetXY(1) - intHikidashiW
			hikidashiXY(1).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intHikidashiW * 1.2
			hikidashiXY(2).X = OffSetXY(1) + basZumen.m2tW(dblMojisize / 2) * intM + intHikidashiW * 1.2
			hikidashiXY(3).X = OffSetXY(1) - intHikidashiW
			
			' Test mode draws a black outline with a light green fill so the frame can be seen.
			' Otherwise pen and fill are white, blanking what lies under the label.
			If basFanPlanning.gIni.intKigouTest = 1 Then
				objPen1 = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)) 'F1=黒
			Else
				objPen1 = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)) '背景色
			End If
			OldObjPen1 = basZumen.SelectObject(hdc, objPen1)
			If basFanPlanning.gIni.intKigouTest = 1 Then
				objBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
			Else
				objBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
			End If
			OldObjBrush = basZumen.SelectObject(hdc, objBrush)
			
			' The frame's pen and brush are selected first and deselected before deletion, because
			' a GDI object still selected into a device context should not be deleted.
			Call basZumen.Polygon((hdc), hikidashiXY(0), 4)
			
			Call basZumen.SelectObject(hdc, OldObjBrush)
			
			Call basZumen.DeleteObject(objBrush)
			
			Call basZumen.SelectObject(hdc, OldObjPen1)
			Call basZumen.DeleteObject(objPen1)
			
			'        ガイドブロック用などで使用する文字を書込み
			'フォントの作成
			'取り消し線、下線属性なし，0,
			'イタリック解除
			objFont = basZumen.CreateFont(basZumen.m2tH(dblMojisize), basZumen.m2tW(dblMojisize / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
			OldObjFont = basZumen.SelectObject(hdc, objFont)
			
			If intType <> 34 And intType <> 35 Then KigouStr = strKigou
			' Mode 2 (opaque) with a white background fills the text cell behind each glyph. Mode
			' 1 (transparent) is set back afterwards so later drawing on this hdc is not affected.
			Call basZumen.SetBkMode((hdc), 2)
			Call basZumen.SetBkColor((hdc), RGB(255, 255, 255))
			' The length passed is the ANSI byte count, matching intM used for the frame width.
			Call basZumen.TextOut((hdc), OffSetXY(1), OffSetX2Y2(1), KigouStr, basCommon.AnsiLenB(KigouStr))
			
			Call basZumen.SetBkMode((hdc), 1) '透過モードに戻す
			Call basZumen.SelectObject(hdc, OldObjFont)
			Call basZumen.DeleteObject(objFont)
			
		End If
		
		' Restores the unscaled sizes saved before scaling, so sngValue9, Scale_S and the type 47
		' doubling are not applied again on the next draw.
		lngValue5 = intX
		lngValue7 = intY
		
	End Sub
End Class
