' Draws a TY symbol into a GDI device context from the comma-separated definition in strStrings,
' with the circuit count taken from field 10, the shape type from field 11 and the damper type
' from field 12. It scales the diameter in lngValue5 to build a 16-point outline, then rotates it
' by lngValue6 degrees about lngValue1/lngValue2 twice: once in model units for anchor points and
' once in device units for drawing. It fills two or three polygons, then writes L and R face
' anchor points into the shared RAPointWork and zPointWork arrays. lngValue5 is scaled only while
' the shape is built and is put back before DrawKigouBox runs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei
	
	' 2014/09/12 追加 ↓
	''' <summary>
	''' TY管理図(kan)記号を作成する
	''' </summary>
	Private Sub DrawSymbolTYKan(ByRef hdc As Integer)

		' GDI handles are kept as Integer; both brush and pen are selected into hdc below and
		' restored and deleted before the anchor work starts.
		Dim brush_obj As Integer
		
		Dim pen_obj As Integer
		
		Dim old_brush As Integer
		Dim old_pen As Integer
		
		Dim i As Short
		
		' Scratch buffer handed to Polygon; it is refilled for each of the up to three shapes
		' drawn.
		Dim vertexs(6) As POINTAPI
		' Points 0-5 are the body, 6-10 a five-point shape set by circuit count and type, and
		' 11-15 a right-hand tab.
		Dim vertexs_ninja(15) As POINTAPI
		' The same 16 points in model units, rotated about the symbol centre; only the anchor
		' points read these.
		Dim vertexs_Modify(15) As POINTAPI
		
		Dim Kaku(15) As Double
		Dim Kyori(15) As Double
		
		Dim R As Integer
		Dim Pos As Integer
		Dim strWork() As String = {}
		Dim SplitCnt As Short
		Dim intType As Short = 0
		' Field 10 always overwrites this default, and a count outside 1-4 leaves points 6-10 at
		' (0,0).
		Dim intKairo As Short = 5		'回路数
		Dim intDampaType As Short = 0		'ダンパ
		Dim intFukaSantei As Short = 0		'負荷算定
	
		'42;<送り抵抗増減値>,<送り風量増減値>,<還り抵抗増減値>,<還り風量増減値>,<レイアウトNo>, _
		''<給気ダンパ回路>,<給気ダンパタイプ>,<還気ダンパ回路>,<還気ダンパタイプ>,_
		''<図形種類>,<ダンパの有無>,<負荷算定>,<現在・將来区分>,<文字内容>,<詳細確認時移動対象>
		'項目番号…１
		'項目名称…抵抗（送気側）
		'加算方法…代数和
		'単位　　…Pa
		'データ型…実数
		'抵抗（還り側）…Pa
		'風量（送り側）…m3/min
		'風量（還り側）…m3/min
		'レイアウト№…
		'回路数
		'ダンパ有無
		'市場・将来
		'文字

		SplitCnt = SplitStringByDelimiter(strStrings, strWork, ",")

		'■ 回路数取得
		intKairo = strWork(10)
		
		'■ 図形種類取得
		If SplitCnt = 11 Then
			' With exactly 11 fields there is no index 11, so the type falls back to 0.
			intType = 0
		Else
			intType = CIntSafty(strWork(11))
		End If
		
		'■ ダンパ設定時の種類取得（無し、ダンパ、ダンパユニットに対応）
		If SplitCnt <= 12 Then
			'インデックスを指定しない場合
			intDampaType = 0
		Else
			' Fields beyond 12 are read only when present; otherwise no damper type is assumed.
			intDampaType = CIntSafty(strWork(12))
		End If

		'lngValue5=直径
		R = lngValue5
		
		' A zero multiplier would collapse the symbol, so it is replaced by 1, and this change
		' stays in the field after return.
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		' R still holds the unscaled diameter and is restored at the end.
		lngValue5 = lngValue5 * sngValue9
		
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		
		' For example, a scaled diameter of 120 gives (80)/4 = 20, so the body spans -60..60 in X
		' and -20..20 in Y before m2tW conversion.
		Pos = (lngValue5 * 2 / 3) / 4
		
		' The body runs from the left midpoint counter-clockwise, with point 0 at the left
		' midpoint and point 3 at the right midpoint, and both serve later as anchors.
		vertexs_ninja(0).X = 0 - m2tW(Pos * 3)
		vertexs_ninja(0).Y = 0
		vertexs_ninja(1).X = 0 - m2tW(Pos * 3)
		vertexs_ninja(1).Y = m2tW(Pos)
		vertexs_ninja(2).X = m2tW((Pos * 3))
		vertexs_ninja(2).Y = m2tW(Pos)
		vertexs_ninja(3).X = m2tW((Pos * 3))
		vertexs_ninja(3).Y = 0
		vertexs_ninja(4).X = m2tW((Pos * 3))
		vertexs_ninja(4).Y = -m2tW(Pos)
		vertexs_ninja(5).X = 0 - m2tW(Pos * 3)
		vertexs_ninja(5).Y = -m2tW(Pos)
		
		'  2009/01/07 END
		Select Case intKairo
			' For circuits 1 and 2 the shape is a box 2*Pos wide, rising from the body edge to
			' 3*Pos; type 1 puts it on the +Y side and any other type on the -Y side.
			Case 1, 2
				If intType = 1 Then
					vertexs_ninja(6).X = m2tW(Pos)
					vertexs_ninja(6).Y = m2tW(Pos)
					vertexs_ninja(7).X = m2tW(Pos)
					vertexs_ninja(7).Y = m2tW((Pos * 3))
					vertexs_ninja(8).X = 0
					vertexs_ninja(8).Y = m2tW((Pos * 3))
					vertexs_ninja(9).X = -m2tW(Pos)
					vertexs_ninja(9).Y = m2tW((Pos * 3))
					vertexs_ninja(10).X = -m2tW(Pos)
					vertexs_ninja(10).Y = m2tW(Pos)
				Else
					vertexs_ninja(6).X = m2tW(Pos)
					vertexs_ninja(6).Y = -m2tW(Pos)
					vertexs_ninja(7).X = m2tW(Pos)
					vertexs_ninja(7).Y = 0 - m2tW((Pos * 3))
					vertexs_ninja(8).X = 0
					vertexs_ninja(8).Y = 0 - m2tW((Pos * 3))
					vertexs_ninja(9).X = -m2tW(Pos)
					vertexs_ninja(9).Y = 0 - m2tW((Pos * 3))
					vertexs_ninja(10).X = -m2tW(Pos)
					vertexs_ninja(10).Y = -m2tW(Pos)
				End If
			' For circuits 3 and 4 the box's right edge is cut on a slant through (2P,2P) and
			' (1.5P,2.5P).
			Case 3, 4
				If intType = 1 Then
					vertexs_ninja(6).X = m2tW(Pos)
					vertexs_ninja(6).Y = m2tW(Pos)
					vertexs_ninja(7).X = m2tW((Pos * 2))
					vertexs_ninja(7).Y = m2tW((Pos * 2))
					vertexs_ninja(8).X = m2tW((Pos * 1.5))
					vertexs_ninja(8).Y = m2tW((Pos * 2.5))
					vertexs_ninja(9).X = m2tW(Pos)
					vertexs_ninja(9).Y = m2tW((Pos * 3))
					vertexs_ninja(10).X = -m2tW(Pos)
					vertexs_ninja(10).Y = m2tW(Pos)
				Else
					vertexs_ninja(6).X = m2tW(Pos)
					vertexs_ninja(6).Y = -m2tW(Pos)
					vertexs_ninja(7).X = m2tW((Pos * 2))
					vertexs_ninja(7).Y = 0 - m2tW((Pos * 2))
					vertexs_ninja(8).X = m2tW((Pos * 1.5))
					vertexs_ninja(8).Y = 0 - m2tW((Pos * 2.5))
					vertexs_ninja(9).X = m2tW(Pos)
					vertexs_ninja(9).Y = 0 - m2tW((Pos * 3))
					vertexs_ninja(10).X = -m2tW(Pos)
					vertexs_ninja(10).Y = -m2tW(Pos)
				End If
		End Select
		
		
		' The tab is five points tapering to half height out to 5*Pos; with Pos = 20 it reaches x
		' = 100 at ±10.
		vertexs_ninja(11).X = m2tW((Pos * 3))
		vertexs_ninja(11).Y = m2tW(Pos)
		vertexs_ninja(12).X = m2tW((Pos * 5))
		vertexs_ninja(12).Y = m2tW((Pos / 2))
		
		vertexs_ninja(13).X = m2tW((Pos * 5))
		vertexs_ninja(13).Y = 0
		vertexs_ninja(14).X = m2tW((Pos * 5))
		vertexs_ninja(14).Y = 0 - m2tW((Pos / 2))
		vertexs_ninja(15).X = m2tW((Pos * 3))
		vertexs_ninja(15).Y = -m2tW(Pos)
		
		
		' This pass must read the unrotated device offsets before the next loop overwrites them.
		' Each point is divided by L_W.Ratio, turned into distance and angle, and rotated by
		' lngValue6 degrees. Y is subtracted so a positive angle turns the opposite way on a
		' Y-down surface.
		For i = 0 To 15
			vertexs_Modify(i).X = vertexs_ninja(i).X / L_W.Ratio
			vertexs_Modify(i).Y = vertexs_ninja(i).Y / L_W.Ratio
			Kyori(i) = Math.Sqrt(vertexs_Modify(i).X ^ 2 + vertexs_Modify(i).Y ^ 2)
			Kaku(i) = Atn2(CDblSafty(vertexs_Modify(i).Y), CDblSafty(vertexs_Modify(i).X))
			vertexs_Modify(i).X = lngValue1 + Kyori(i) * Math.Cos(Kaku(i) + (lngValue6 * 3.141592 / 180))
			vertexs_Modify(i).Y = lngValue2 - Kyori(i) * Math.Sin(Kaku(i) + (lngValue6 * 3.141592 / 180))
		Next 
		
		
		' This applies the same rotation in device units about the converted centre and overwrites
		' vertexs_ninja with the points to draw.
		For i = 0 To 15
			Kyori(i) = Math.Sqrt(vertexs_ninja(i).X ^ 2 + vertexs_ninja(i).Y ^ 2)
			Kaku(i) = Atn2(CDblSafty(vertexs_ninja(i).Y), CDblSafty(vertexs_ninja(i).X))
			vertexs_ninja(i).X = m2tX(lngValue1) + Kyori(i) * Math.Cos(Kaku(i) + (lngValue6 * 3.141592 / 180))
			vertexs_ninja(i).Y = m2tY(lngValue2) - Kyori(i) * Math.Sin(Kaku(i) + (lngValue6 * 3.141592 / 180))
		Next 
		
		' A colour name not listed here leaves brush_obj at 0.
		Select Case strColorCodeName
			Case "Cyan", "CyanNew"
				brush_obj = CreateSolidBrush(RGB(139, 255, 255))
			Case "", "Yellow"
				brush_obj = CreateSolidBrush((System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow)))
			Case "SandyBrown"
				brush_obj = CreateSolidBrush(RGB(255, 139, 205))
			Case "Pink"
				brush_obj = CreateSolidBrush((System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Pink)))
			Case "Blue"
				brush_obj = CreateSolidBrush(RGB(0, 102, 255))
		End Select
		
		' The previous brush is kept so the DC can be restored before the new brush is deleted.
		old_brush = SelectObject(hdc, brush_obj)
		
		pen_obj = CreatePen(PS_SOLID, 1, (System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)))
		old_pen = SelectObject(hdc, pen_obj)
		
		For i = 0 To 5
			vertexs(i).X = vertexs_ninja(i + 0).X
			vertexs(i).Y = vertexs_ninja(i + 0).Y
		Next 
		
		
		' The body is drawn from points 0-5.
		Polygon(hdc, vertexs(0), 6)
		
		For i = 0 To 4
			vertexs(i).X = vertexs_ninja(i + 6).X
			vertexs(i).Y = vertexs_ninja(i + 6).Y
		Next 
		
		' The five-point shape is drawn from points 6-10.
		Polygon(hdc, vertexs(0), 5)
		
		' The tab is drawn only for circuits 2 and 4.
		If intKairo = 2 Or intKairo = 4 Then
			For i = 0 To 4
				vertexs(i).X = vertexs_ninja(i + 11).X
				vertexs(i).Y = vertexs_ninja(i + 11).Y
			Next 
			
			Polygon(hdc, vertexs(0), 5)
		End If
		
		' Each object is deselected before it is deleted, because a GDI object still selected into
		' a DC should not be deleted.
		SelectObject(hdc, old_brush)
		DeleteObject(brush_obj)
		SelectObject(hdc, old_pen)
		DeleteObject(pen_obj)
		
		Dim zPointCon(10) As POINTAPI '制気口の座標を格納
		Dim RAPoint(10) As POINTAPI '風量を表示する座標
		Dim zPoint(10) As POINTAPI '風量を表示する座標を補正する座標
		
		Dim RAPoint_ninja(10) As POINTAPI '風量を表示する座標
		Dim zPoint_ninja(10) As POINTAPI '風量を表示する座標を補正する座標
		
		Dim RAPoint_Modify(10) As POINTAPI '風量を表示する座標
		
		''負荷送風量記入枠がある場合
		If intFaceCnt_L > 0 Then
			i = 0
			
			'' 給気側
			zPointCon(0).X = vertexs_Modify(0).X
			zPointCon(0).Y = vertexs_Modify(0).Y
			zPoint(0).X = vertexs_ninja(0).X
			zPoint(0).Y = vertexs_ninja(0).Y
			
		End If
		
		''************************************************
		'' ダクトラインに近い方のX座標を取得する
		''************************************************
		' 20090717 耐震対応作業 START
		Dim xPos As Short
		xPos = 0
		For i = 0 To 20
			' xPos is not advanced here, so every L face gets anchor 0, the left body midpoint. If
			' intFaceCnt_L is 0, that anchor stays (0,0).
			If ConPointWork(i).Face = "L" Then
				RAPointWork(i).X = zPointCon(xPos).X
				RAPointWork(i).Y = zPointCon(xPos).Y
				zPointWork(i).X = zPoint(xPos).X
				zPointWork(i).Y = zPoint(xPos).Y
				
			End If
		Next 
		'' 20090717 耐震対応作業 END
		
		If intFaceCnt_R > 0 Then
			i = 0
			
			' The first R anchor is the tab tip (point 13) when the tab is drawn, and otherwise
			' the body's right midpoint (point 3).
			If intKairo = 2 Or intKairo = 4 Then
				'' 還気側
				RAPoint_Modify(0).X = vertexs_Modify(13).X
				RAPoint_Modify(0).Y = vertexs_Modify(13).Y
				zPoint_ninja(0).X = vertexs_ninja(13).X
				zPoint_ninja(0).Y = vertexs_ninja(13).Y
			Else
				'' 還気側
				RAPoint_Modify(0).X = vertexs_Modify(3).X
				RAPoint_Modify(0).Y = vertexs_Modify(3).Y
				zPoint_ninja(0).X = vertexs_ninja(3).X
				zPoint_ninja(0).Y = vertexs_ninja(3).Y
			End If
			'おさまる四角形の方
			'' ダンパ
			RAPoint_Modify(1).X = vertexs_Modify(8).X
			RAPoint_Modify(1).Y = vertexs_Modify(8).Y
			zPoint_ninja(1).X = vertexs_ninja(8).X
			zPoint_ninja(1).Y = vertexs_ninja(8).Y
		End If
		''************************************************
		'' ダクトラインに近い方のX座標を取得する
		''************************************************
		' 20090717 耐震対応作業 START
		xPos = 0
		For i = 0 To 20
			' R faces take anchors in order: the first gets index 0 and the second index 1 (point
			' 8). A third would read an index that is still (0,0).
			If ConPointWork(i).Face = "R" Then
				RAPointWork(i).X = RAPoint_Modify(xPos).X
				RAPointWork(i).Y = RAPoint_Modify(xPos).Y
				zPointWork(i).X = zPoint_ninja(xPos).X
				zPointWork(i).Y = zPoint_ninja(xPos).Y
				xPos = xPos + 1
			End If
		Next 

		' 20090717 耐震対応作業 END
		
		If intDampaType = 1 Then
			'■ ダンパーがある場合
			
			'' 還気側
			zPointCon(0).X = vertexs_Modify(8).X
			zPointCon(0).Y = vertexs_Modify(8).Y
			zPoint(0).X = vertexs_ninja(8).X
			zPoint(0).Y = vertexs_ninja(8).Y
			
			'' ダクトラインに近い方のX座標を取得する
			''************************************************
			' 20090717 耐震対応作業 START
			xPos = 0
			' With damper type 1 this pass replaces the L anchors with point 8. Each L face now
			' advances through zPointCon, so a second L face reads the unset index 1.
			For i = 0 To 20
				If ConPointWork(i).Face = "L" Then
					RAPointWork(i).X = zPointCon(xPos).X
					RAPointWork(i).Y = zPointCon(xPos).Y
					zPointWork(i).X = zPoint(xPos).X
					zPointWork(i).Y = zPoint(xPos).Y
					xPos = xPos + 1
					
				End If
			Next 
			' 20090717 耐震対応作業 END
			
			'おさまる四角形の方
			'' 給気側
			RAPoint_Modify(0).X = vertexs_Modify(0).X
			RAPoint_Modify(0).Y = vertexs_Modify(0).Y
			zPoint_ninja(0).X = vertexs_ninja(0).X
			zPoint_ninja(0).Y = vertexs_ninja(0).Y
			'' 給気側
			RAPoint_Modify(1).X = vertexs_Modify(3).X
			RAPoint_Modify(1).Y = vertexs_Modify(3).Y
			zPoint_ninja(1).X = vertexs_ninja(3).X
			zPoint_ninja(1).Y = vertexs_ninja(3).Y
			
			''************************************************
			'' ダクトラインに近い方のX座標を取得する
			''************************************************
			' 20090717 耐震対応作業 START
			xPos = 0
			' With a damper, R faces are reassigned to the left body midpoint and then the right
			' body midpoint, replacing the earlier R anchors.
			For i = 0 To 20
				If ConPointWork(i).Face = "R" Then
					RAPointWork(i).X = RAPoint_Modify(xPos).X
					RAPointWork(i).Y = RAPoint_Modify(xPos).Y
					zPointWork(i).X = zPoint_ninja(xPos).X
					zPointWork(i).Y = zPoint_ninja(xPos).Y
					xPos = xPos + 1
				End If
			Next 
			
			' 20090717 耐震対応作業 END
		End If
		
		' The caller's unscaled diameter is restored, so the scaling above does not build up
		' across calls.
		lngValue5 = R
		
		'(ram)記号枠の描画
		Call DrawKigouBox(hdc)
		
	End Sub
	' 2014/09/12 追加 ↑
	
End Class
