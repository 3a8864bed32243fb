' Draws a symbol on a GDI device context at lngValue1/lngValue2, turned by lngValue6 degrees and
' sized from lngValue5: a blue and a pink pie wedge, then two black arrows set 45 degrees either
' side of the turn. Each shape starts as offsets from the origin. Each offset is turned into a
' length and an angle, rotated, and moved to the centre. Pens and brushes are created, selected,
' restored and deleted around every GDI call. Face-comment anchor points are then written into
' RAPointWork and zPointWork for entries whose Face is "L". lngValue5 is scaled in place while
' drawing and restored before DrawKigou runs last on the same context.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei
	
	
	Private Sub DrawSymbolHoodQhi(ByRef hdc As Integer)
		
		Dim PP(5) As POINTAPI
		Dim NZ(5) As Double
		Dim NW(5) As Double
		Dim RAPointTmp() As POINTAPI
		Dim zPointTmp() As POINTAPI
		Dim i As Short
		Dim M As Short
		Dim hPen As Integer
		Dim hPen_old As Integer
		Dim hRgn As Integer
		Dim hRgn_old As Integer
		Dim lScale As Integer
		Dim lPenWidth As Integer
		Dim l_Han_FlgS As Short
		Dim RealSize As Integer
		
		' For plan 80, nothing is drawn when IsHoodNon returns 1 for this item's flags, and the
		' shared values are left unscaled.
		If L_W.PlanNo = 80 Then
			l_Han_FlgS = 0
			l_Han_FlgS = basKikiFlg_N.IsHoodNon(basSetData.GetKikiFlg_N(strHinban))
			If l_Han_FlgS = 1 Then
				Exit Sub
			End If
		End If
		
		' lngValue5 is scaled in place below, so the size is kept here and restored at the end;
		' without that, the scaling would build up on each call.
		RealSize = lngValue5
		
		' A zero factor would collapse the symbol to a point, so it is replaced by 1, and the
		' change stays in sngValue9.
		If sngValue9 = 0 Then
			sngValue9 = 1
		End If
		lngValue5 = lngValue5 * sngValue9
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		PP(0).X = m2tW(lngValue5)
		PP(0).Y = m2tW((lngValue5) / 2)
		PP(1).X = 0
		PP(1).Y = 0 - m2tW((lngValue5) / 2)
		PP(2).X = m2tW((lngValue5) / 2)
		PP(2).Y = m2tW((lngValue5) / 2)
		PP(3).X = 0
		PP(3).Y = 0
		PP(4).X = m2tW((lngValue5) / 2)
		PP(4).Y = 0 - m2tW((lngValue5) / 2)
		
		Select Case lngValue6
			Case 45, -45, -135, 135
				PP(2).X = (PP(2).X * (Math.Sqrt(2)))
				PP(2).Y = (PP(2).Y * (Math.Sqrt(2)))
				PP(4).X = (PP(4).X * (Math.Sqrt(2)))
				PP(4).Y = (PP(4).Y * (Math.Sqrt(2)))
		End Select
		
		' Each offset becomes a length and angle, rotated about the centre; Y is subtracted, so
		' with lngValue6 = 90 the offset (h, 0) lands at (cx, cy - h), straight up on screen.
		For i = 0 To 4
			NZ(i) = Math.Sqrt(PP(i).X ^ 2 + PP(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(PP(i).Y), CDblSafty(PP(i).X))
			PP(i).X = CInt(m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + (lngValue6 * 3.141592 / 180))))
			PP(i).Y = CInt(m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + (lngValue6 * 3.141592 / 180))))
		Next i
		
		' Pie takes an axis-aligned bounding box. At 45 degrees, (h,h) scaled by √2 has length 2h
		' and angle 90, landing at (cx, cy-2h), and (h,-h) lands at (cx+2h, cy), so these two
		' points become the box corners.
		Select Case lngValue6
			Case 45, -45, -135, 135
				PP(0).X = PP(2).X
				PP(0).Y = PP(2).Y
				PP(1).X = PP(4).X
				PP(1).Y = PP(4).Y
		End Select
		
		hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		hPen_old = SelectObject(hdc, hPen)
		hRgn = CreateSolidBrush(RGB(0, 102, 255))
		hRgn_old = SelectObject(hdc, hRgn)
		' Pie arguments are the box corners PP(0) and PP(1), then the start point PP(2) and end
		' point PP(3) that set the wedge's radial edges.
		Call Pie(hdc, PP(0).X, PP(0).Y, PP(1).X, PP(1).Y, PP(2).X, PP(2).Y, PP(3).X, PP(3).Y)
		' The old brush and pen must be selected back before deleting, because a GDI object still
		' selected into a DC cannot be freed.
		Call SelectObject(hdc, hRgn_old)
		Call DeleteObject(hRgn)
		Call SelectObject(hdc, hPen_old)
		Call DeleteObject(hPen)
		
		' Second wedge uses a taller box, reaching down to -m2tW(lngValue5), with its own start
		' and end points.
		PP(0).X = m2tW(lngValue5)
		PP(0).Y = m2tW((lngValue5) / 2)
		PP(1).X = 0
		PP(1).Y = 0 - m2tW((lngValue5) / 2)
		PP(2).X = 0
		PP(2).Y = 0
		PP(3).X = m2tW((lngValue5) / 2)
		PP(3).Y = 0 - m2tW(lngValue5)
		PP(4).X = m2tW((lngValue5) / 2)
		PP(4).Y = m2tW((lngValue5) / 2)
		PP(5).X = m2tW((lngValue5) / 2)
		PP(5).Y = 0 - m2tW((lngValue5) / 2)
		
		Select Case lngValue6
			Case 45, -45, -135, 135
				PP(4).X = (PP(4).X * (Math.Sqrt(2)))
				PP(4).Y = (PP(4).Y * (Math.Sqrt(2)))
				PP(5).X = (PP(5).X * (Math.Sqrt(2)))
				PP(5).Y = (PP(5).Y * (Math.Sqrt(2)))
		End Select
		
		For i = 0 To 5
			NZ(i) = Math.Sqrt(PP(i).X ^ 2 + PP(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(PP(i).Y), CDblSafty(PP(i).X))
			PP(i).X = CInt(m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + (lngValue6 * 3.141592 / 180))))
			PP(i).Y = CInt(m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + (lngValue6 * 3.141592 / 180))))
		Next i
		
		Select Case lngValue6
			Case 45, -45, -135, 135
				PP(0).X = PP(4).X
				PP(0).Y = PP(4).Y
				PP(1).X = PP(5).X
				PP(1).Y = PP(5).Y
		End Select
		
		hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		hPen_old = SelectObject(hdc, hPen)
		hRgn = CreateSolidBrush(RGB(255, 139, 205))
		hRgn_old = SelectObject(hdc, hRgn)
		Call Pie(hdc, PP(0).X, PP(0).Y, PP(1).X, PP(1).Y, PP(2).X, PP(2).Y, PP(3).X, PP(3).Y)
		Call SelectObject(hdc, hRgn_old)
		Call DeleteObject(hRgn)
		Call SelectObject(hdc, hPen_old)
		Call DeleteObject(hPen)
		
		' The DPI is divided by 96 and stored as an Integer, so 96 DPI gives 1 and 144 DPI gives 2
		' after rounding.
		lScale = GetDeviceCaps(hdc, 88) / 96
		' At lScale 1, 2.25 rounds to a pen width of 2; at lScale 2, 4.5 rounds to 4.
		lPenWidth = 2.25 * (1.0 * lScale)
		
		hPen = CreatePen(0, lPenWidth, ColorTranslator.ToOle(Color.Black))
		hPen_old = SelectObject(hdc, hPen)
		' First arrow shaft runs from -s to -0.1s along the axis turned by lngValue6 + 45. The
		' loop also rotates PP(2), which MoveToEx then overwrites with the previous position.
		PP(0).X = 0 - m2tW(lngValue5)
		PP(0).Y = 0
		PP(1).X = 0 - m2tW((lngValue5) * 0.1)
		PP(1).Y = 0
		For i = 0 To 2
			NZ(i) = Math.Sqrt(PP(i).X ^ 2 + PP(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(PP(i).Y), CDblSafty(PP(i).X))
			PP(i).X = CInt(m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + ((lngValue6 + 45) * 3.141592 / 180))))
			PP(i).Y = CInt(m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + ((lngValue6 + 45) * 3.141592 / 180))))
		Next i
		MoveToEx(hdc, PP(0).X, PP(0).Y, PP(2))
		Call LineTo(hdc, PP(1).X, PP(1).Y)
		Call SelectObject(hdc, hPen_old)
		Call DeleteObject(hPen)
		
		hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		hPen_old = SelectObject(hdc, hPen)
		' Triangle tip at the far end -s with its base at -0.7s, so this head points away from the
		' centre.
		PP(0).X = 0 - m2tW(lngValue5)
		PP(0).Y = 0
		PP(1).X = 0 - m2tW((lngValue5) * 0.7)
		PP(1).Y = m2tH(lngValue5 * 0.2)
		PP(2).X = 0 - m2tW(lngValue5 * 0.7)
		PP(2).Y = 0 - m2tH(lngValue5 * 0.2)
		For i = 0 To 2
			NZ(i) = Math.Sqrt(PP(i).X ^ 2 + PP(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(PP(i).Y), CDblSafty(PP(i).X))
			PP(i).X = CInt(m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + ((lngValue6 + 45) * 3.141592 / 180))))
			PP(i).Y = CInt(m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + ((lngValue6 + 45) * 3.141592 / 180))))
		Next i
		hRgn = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
		hRgn_old = SelectObject(hdc, hRgn)
		Polygon(hdc, PP(0), 3)
		Call SelectObject(hdc, hRgn_old)
		Call DeleteObject(hRgn)
		Call SelectObject(hdc, hPen_old)
		Call DeleteObject(hPen)
		
		hPen = CreatePen(0, lPenWidth, ColorTranslator.ToOle(Color.Black))
		hPen_old = SelectObject(hdc, hPen)
		' Second shaft, on the axis turned by lngValue6 - 45, runs from -s all the way to the
		' centre.
		PP(0).X = 0 - m2tW(lngValue5)
		PP(0).Y = 0
		PP(1).X = 0
		PP(1).Y = 0
		For i = 0 To 2
			NZ(i) = Math.Sqrt(PP(i).X ^ 2 + PP(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(PP(i).Y), CDblSafty(PP(i).X))
			PP(i).X = CInt(m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + ((lngValue6 - 45) * 3.141592 / 180))))
			PP(i).Y = CInt(m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + ((lngValue6 - 45) * 3.141592 / 180))))
		Next i
		MoveToEx(hdc, PP(0).X, PP(0).Y, PP(2))
		Call LineTo(hdc, PP(1).X, PP(1).Y)
		Call SelectObject(hdc, hPen_old)
		Call DeleteObject(hPen)
		
		hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		hPen_old = SelectObject(hdc, hPen)
		' Here the tip sits at -0.1s and the base at -0.4s, so this head points toward the centre.
		PP(0).X = 0 - m2tW((lngValue5) * 0.1)
		PP(0).Y = 0
		PP(1).X = 0 - m2tW((lngValue5) * 0.2) - m2tW((lngValue5) * 0.2)
		PP(1).Y = m2tH(lngValue5 * 0.2)
		PP(2).X = 0 - m2tW(lngValue5 * 0.2) - m2tW((lngValue5) * 0.2)
		PP(2).Y = 0 - m2tH(lngValue5 * 0.2)
		For i = 0 To 2
			NZ(i) = Math.Sqrt(PP(i).X ^ 2 + PP(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(PP(i).Y), CDblSafty(PP(i).X))
			PP(i).X = CInt(m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + ((lngValue6 - 45) * 3.141592 / 180))))
			PP(i).Y = CInt(m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + ((lngValue6 - 45) * 3.141592 / 180))))
		Next i
		hRgn = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
		hRgn_old = SelectObject(hdc, hRgn)
		Polygon(hdc, PP(0), 3)
		Call SelectObject(hdc, hRgn_old)
		Call DeleteObject(hRgn)
		Call SelectObject(hdc, hPen_old)
		Call DeleteObject(hPen)
		
		ReDim RAPointTmp(10)
		ReDim zPointTmp(10)
		'面コメント座標
		If intFaceCnt_L > 0 Then
			i = 0
			' Both anchors sit half the scaled size out along the rotation axis. Index 1 is later
			' stretched by √2 for diagonal turns.
			RAPointTmp(0).X = (lngValue5 / 2)
			RAPointTmp(0).Y = 0
			RAPointTmp(1).X = (lngValue5 / 2)
			RAPointTmp(1).Y = 0
			
			Select Case lngValue6
				Case 45, -45, -135, 135
					RAPointTmp(1).X = (RAPointTmp(1).X * (Math.Sqrt(2)))
					RAPointTmp(1).Y = (RAPointTmp(1).Y * (Math.Sqrt(2)))
			End Select
			
			zPointTmp(0).X = RAPointTmp(0).X
			zPointTmp(0).Y = RAPointTmp(0).Y
			zPointTmp(1).X = RAPointTmp(1).X
			zPointTmp(1).Y = RAPointTmp(1).Y
		End If
		
		' The bound works out to intFaceCnt_L. When the count is 0, index 0 stays at zero and
		' rotates onto the centre. Indices above 1 hold zeros, so they also land on the centre.
		For i = 0 To intFaceCnt_L - 1 + 1
			NZ(i) = Math.Sqrt(RAPointTmp(i).X ^ 2 + RAPointTmp(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(RAPointTmp(i).Y), CDblSafty(RAPointTmp(i).X))
			RAPointTmp(i).X = (lngValue1 + (NZ(i) * Math.Cos(NW(i) + (lngValue6 * 3.141592 / 180))))
			RAPointTmp(i).Y = (lngValue2 - (NZ(i) * Math.Sin(NW(i) + (lngValue6 * 3.141592 / 180))))
		Next i
		
		' zPointTmp is converted with m2tW/m2tH before rotating about m2tX/m2tY, so it holds
		' device coordinates while RAPointTmp stays in model units.
		For i = 0 To intFaceCnt_L - 1 + 1
			zPointTmp(i).X = m2tW(zPointTmp(i).X)
			zPointTmp(i).Y = m2tH(zPointTmp(i).Y)
			NZ(i) = Math.Sqrt(zPointTmp(i).X ^ 2 + zPointTmp(i).Y ^ 2)
			NW(i) = Atn2(CDblSafty(zPointTmp(i).Y), CDblSafty(zPointTmp(i).X))
			zPointTmp(i).X = (m2tX(lngValue1) + (NZ(i) * Math.Cos(NW(i) + (lngValue6 * 3.141592 / 180))))
			zPointTmp(i).Y = (m2tY(lngValue2) - (NZ(i) * Math.Sin(NW(i) + (lngValue6 * 3.141592 / 180))))
		Next i
		
		' On diagonal turns, slot 0 takes the √2-stretched anchor, matching the wedge corner
		' handling above.
		Select Case lngValue6
			Case 45, -45, -135, 135
				RAPointTmp(0).X = RAPointTmp(1).X
				RAPointTmp(0).Y = RAPointTmp(1).Y
				zPointTmp(0).X = zPointTmp(1).X
				zPointTmp(0).Y = zPointTmp(1).Y
		End Select
		
		M = 0
		' M is never changed, so every entry with Face "L" gets slot 0.
		For i = 0 To 20
			If ConPointWork(i).Face = "L" Then
				RAPointWork(i).X = RAPointTmp(M).X
				RAPointWork(i).Y = RAPointTmp(M).Y
				zPointWork(i).X = zPointTmp(M).X
				zPointWork(i).Y = zPointTmp(M).Y
			End If
		Next i
		
		lngValue5 = RealSize
		
		' DrawKigou runs after lngValue5 is restored, so it sees the unscaled size.
		DrawKigou(hdc)
		
	End Sub
End Class
