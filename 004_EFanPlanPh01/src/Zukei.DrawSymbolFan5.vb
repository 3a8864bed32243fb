' Draws the five-blade fan symbol for the fan list drawing onto a GDI device context, or hands off
' to DrawSymbolFan4 or DrawFillBoxNetu when field 10 of the comma-separated strStrings selects
' them. The symbol is a filled circle holding two smaller circles, two thick parallel lines and
' two black arrowheads. Each shape is defined as offsets from the centre (lngValue1, lngValue2)
' and rotated by lngValue6 degrees. The size lngValue5 is scaled in place by sngValue9 and
' Scale_S, then restored before DrawKigou runs last. It also writes positions for ConPointWork
' entries on face "L" into RAPointWork and zPointWork.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

	'-----------------------------------------------------------------------
	'   扇一覧図用図形(５枚羽根)を描く
	Private Sub DrawSymbolFan5(ByRef hdc As Integer)
		
		Dim Pen As Integer
		Dim oldPen As Integer
		Dim Brush As Integer
		Dim oldBrush As Integer
		' ZPoint1 is reused for each shape: it first holds local offsets from the centre, then the
		' loops overwrite it in place with rotated device coordinates, using Leng and Kaku for
		' each offset's length and angle.
		Dim ZPoint1(6) As basZumen.POINTAPI
		Dim Leng(6) As Double
		Dim Kaku(6) As Double
		Dim StrChk() As String
		Dim StrCnt As Short
        ' keep_dimRatio saves the unscaled lngValue5 so it can be put back before DrawKigou.
        Dim keep_dimRatio As Integer

		Dim N As Short
		Dim intPenW As Integer
		'----- ADD 2000.03.23 -----------------------
		Dim lngWork As Integer
		'-----------------------------------------------------
		
		Dim ZPoint2() As basZumen.POINTAPI
		Dim RAPointD() As basZumen.POINTAPI
		
		Dim intTubaS As Short
		
		'----- ADD 2000.03.23 --------------------------------
		
		ReDim StrChk(-1)
		' The split starts from an empty array, and field 10 is read only when more than ten
		' fields exist. "1" and "2" delegate and return before any scaling or GDI object creation,
		' so nothing needs restoring. "0" or any other value falls through to the five-blade
		' drawing.
		StrCnt = basCommon.SplitStringByDelimiter(strStrings, StrChk, ",")
		If StrCnt > 10 Then
			Select Case StrChk(10)
				Case CStr(0)
				Case CStr(1)
					Call DrawSymbolFan4(hdc)
					Exit Sub
				Case CStr(2)
					Call DrawFillBoxNetu(hdc)
					Exit Sub
			End Select
		End If
		'----- ADD 2000.03.23 --------------------------------
		keep_dimRatio = lngValue5
		
		' A zero sngValue9 is replaced by 1 in the shared field itself and is not restored later,
		' so the multiply cannot collapse the size to zero. Example: lngValue5 100, sngValue9 1.5
		' and Scale_S 2 give 300.
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = lngValue5 * sngValue9
		'--- ADD --->VER 1.35
		'2008/02/14  システムを導入
		If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S
		
		
		
		'----- ADD 2000.03.23 --------------------------------
		Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
		oldPen = SelectObject(hdc, Pen)
		Dim intView_L As Short = 0

        ' Fill colour is LightGreen when lngKikiType is 2. Otherwise it is LightGreen only for
        ' plan number 80 with "V" in field 1 of strStrings, and Cyan in every other case.
        If lngKikiType = 2 Then                          '穴・Ｖ溝Ｖ無し
            Brush = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
        Else
            intView_L = 0
            If L_W.PlanNo = 80 Then
                ' strStrings is split again so that field 1 is read only when at least two fields
                ' exist.
                StrCnt = basCommon.SplitStringByDelimiter(strStrings, StrChk, ",")
                If StrCnt > 1 Then
                    If StrChk(1) = "V" Then intView_L = 1
                End If
            End If

            If intView_L = 0 Then
                Brush = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            Else
                Brush = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If
        End If

        ' This brush fills the outer circle, whose radius is half the scaled lngValue5, and the
        ' two inner circles drawn next.
        oldBrush = SelectObject(hdc, Brush)

        '////////// Add  2012.01.05 \\\\\\\\\\\\\\
        Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(lngValue5 / 2)), m2tY(lngValue2) - m2tH(CInt(lngValue5 / 2)), _
            m2tX(lngValue1) + m2tW(CInt(lngValue5 / 2)), m2tY(lngValue2) + m2tH(CInt(lngValue5 / 2)))
        '////////// Add  2012.01.05 \\\\\\\\\\\\\\

		ZPoint1(0).X = 0
		' The inner circles sit half the outer radius above and below the centre on the local
		' axis, with half the outer radius. Each one touches the outer rim, and the two meet at
		' the centre. For a size of 100, the outer radius is 50 and the inner centres lie 25 away
		' with radius 25.
		ZPoint1(0).Y = m2tH(CInt(lngValue5 / 2)) / 2
		ZPoint1(1).X = 0
		ZPoint1(1).Y = (0 - m2tH(CInt(lngValue5 / 2))) / 2
		For N = 0 To 1
			Leng(N) = System.Math.Sqrt((ZPoint1(N).X) ^ 2 + (ZPoint1(N).Y) ^ 2)
			Kaku(N) = Atn2(CDblSafty(ZPoint1(N).Y), CDblSafty(ZPoint1(N).X))
			' Each offset's angle is turned by lngValue6 degrees and added to the mapped centre. Y
			' is subtracted so that a positive local Y lands above the centre on the device.
			ZPoint1(N).X = m2tX(lngValue1) + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
			ZPoint1(N).Y = m2tY(lngValue2) - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)
            Ellipse(hdc, ZPoint1(N).X - m2tW(CInt(lngValue5 / 2)) / 2, ZPoint1(N).Y - m2tH(CInt(lngValue5 / 2)) / 2, _
                ZPoint1(N).X + m2tW(CInt(lngValue5 / 2)) / 2, ZPoint1(N).Y + m2tH(CInt(lngValue5 / 2)) / 2)
		Next N
		' Each pen and brush is selected back out before DeleteObject, because GDI objects should
		' not be deleted while they are selected into the device context.
		SelectObject(hdc, oldBrush)
		DeleteObject(Brush)
		
		SelectObject(hdc, oldPen)
		DeleteObject(Pen)
		
		'----- ADD 2000.03.23 -----------------------
		lngWork = GetDeviceCaps(hdc, LOGPIXELSX) / 96
		intPenW = 2.25 * 1 * lngWork
		'-----------------------------------------------------
		
		Pen = CreatePen(PS_SOLID, intPenW, ColorTranslator.ToOle(System.Drawing.Color.Black))
		oldPen = SelectObject(hdc, Pen)
		
		' The upper thick line spans minus to plus the size along local X, a quarter of the size
		' above the centre. ZPoint1(2) is passed to MoveToEx as its previous-position output.
		ZPoint1(0).X = (0 - m2tW(lngValue5))
		ZPoint1(0).Y = m2tW(CInt(lngValue5 / 4))
		ZPoint1(1).X = m2tW(lngValue5)
		ZPoint1(1).Y = m2tW(CInt(lngValue5 / 4))
		For N = 0 To 2
			Leng(N) = System.Math.Sqrt((ZPoint1(N).X) ^ 2 + (ZPoint1(N).Y) ^ 2)
			Kaku(N) = Atn2(CDblSafty(ZPoint1(N).Y), CDblSafty(ZPoint1(N).X))
			ZPoint1(N).X = m2tX(lngValue1) + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
			ZPoint1(N).Y = m2tY(lngValue2) - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)
		Next N
		Call MoveToEx(hdc, ZPoint1(0).X, ZPoint1(0).Y, ZPoint1(2))
		Call LineTo(hdc, ZPoint1(1).X, ZPoint1(1).Y)
		
		SelectObject(hdc, oldPen)
		DeleteObject(Pen)
		
		Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
		oldPen = SelectObject(hdc, Pen)
		' The black brush fills the arrowheads and stays selected through the lower line and the
		' second arrowhead until it is released after both.
		Brush = CreateSolidBrush(ColorTranslator.ToOle(System.Drawing.Color.Black))
		oldBrush = SelectObject(hdc, Brush)
		' Right arrowhead on the lower line: the tip is at (size, -size/4) and the base is at x
		' 0.7 size. For size 100 the points are (100,-25), (70,-40) and (70,-10) before mapping.
		ZPoint1(0).X = m2tW(lngValue5)
		ZPoint1(0).Y = 0 - m2tW(CInt(lngValue5 / 4))
		ZPoint1(1).X = m2tW(CInt(lngValue5 * 0.7))
		ZPoint1(1).Y = 0 - m2tW(CInt(lngValue5 * 2 * 0.2))
		ZPoint1(2).X = m2tW(CInt(lngValue5 * 0.7))
		ZPoint1(2).Y = 0 - m2tH(CInt(lngValue5 / 2 * 0.2))
		For N = 0 To 2
			Leng(N) = System.Math.Sqrt((ZPoint1(N).X) ^ 2 + (ZPoint1(N).Y) ^ 2)
			Kaku(N) = Atn2(CDblSafty(ZPoint1(N).Y), CDblSafty(ZPoint1(N).X))
			ZPoint1(N).X = m2tX(lngValue1) + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
			ZPoint1(N).Y = m2tY(lngValue2) - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)
		Next N
		Polygon(hdc, ZPoint1(0), 3)
		
		SelectObject(hdc, oldPen)
		DeleteObject(Pen)
		
		Pen = CreatePen(PS_SOLID, intPenW, ColorTranslator.ToOle(System.Drawing.Color.Black))
		oldPen = SelectObject(hdc, Pen)
		
		' The lower thick line mirrors the upper one, a quarter of the size below the centre.
		ZPoint1(0).X = 0 - m2tW(lngValue5)
		ZPoint1(0).Y = 0 - m2tW(CInt(lngValue5 / 4))
		ZPoint1(1).X = m2tW(lngValue5)
		ZPoint1(1).Y = 0 - m2tW(CInt(lngValue5 / 4))
		For N = 0 To 2
			Leng(N) = System.Math.Sqrt((ZPoint1(N).X) ^ 2 + (ZPoint1(N).Y) ^ 2)
			Kaku(N) = Atn2(CDblSafty(ZPoint1(N).Y), CDblSafty(ZPoint1(N).X))
			ZPoint1(N).X = m2tX(lngValue1) + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
			ZPoint1(N).Y = m2tY(lngValue2) - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)
		Next N
		Call MoveToEx(hdc, ZPoint1(0).X, ZPoint1(0).Y, ZPoint1(2))
		Call LineTo(hdc, ZPoint1(1).X, ZPoint1(1).Y)
		
		SelectObject(hdc, oldPen)
		DeleteObject(Pen)
		
		Pen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(System.Drawing.Color.Black))
		oldPen = SelectObject(hdc, Pen)
		' The left arrowhead on the upper line is the point mirror of the right one, with its tip
		' at (-size, size/4).
		ZPoint1(0).X = 0 - m2tW(lngValue5)
		ZPoint1(0).Y = m2tW(CInt(lngValue5 / 4))
		ZPoint1(1).X = 0 - m2tW(CInt(lngValue5 * 0.7))
		ZPoint1(1).Y = m2tW(CInt(lngValue5 * 2 * 0.2))
		ZPoint1(2).X = 0 - m2tW(CInt(lngValue5 * 0.7))
		ZPoint1(2).Y = m2tH(CInt(lngValue5 / 2 * 0.2))
		For N = 0 To 2
			Leng(N) = System.Math.Sqrt((ZPoint1(N).X) ^ 2 + (ZPoint1(N).Y) ^ 2)
			Kaku(N) = Atn2(CDblSafty(ZPoint1(N).Y), CDblSafty(ZPoint1(N).X))
			ZPoint1(N).X = m2tX(lngValue1) + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
			ZPoint1(N).Y = m2tY(lngValue2) - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)
		Next N
		Call Polygon(hdc, ZPoint1(0), 3)
		
		SelectObject(hdc, oldBrush)
		DeleteObject(Brush)
		SelectObject(hdc, oldPen)
		DeleteObject(Pen)
		
		' ReDim leaves every entry at (0,0). No loop below runs when intFaceCnt_L is zero or less.
		ReDim ZPoint2(10)
		ReDim RAPointD(10)
		If intFaceCnt_L > 0 Then
			N = 0
			ZPoint2(0).X = 0
			ZPoint2(0).Y = 0
			RAPointD(0).X = ZPoint2(0).X
			RAPointD(0).Y = ZPoint2(0).Y
		End If
		
		For N = 0 To intFaceCnt_L - 1
			Leng(N) = System.Math.Sqrt((ZPoint2(N).X) ^ 2 + (ZPoint2(N).Y) ^ 2)
			Kaku(N) = Atn2(CDblSafty(ZPoint2(N).Y), CDblSafty(ZPoint2(N).X))
			' ZPoint2 stays in model units and is rotated about (lngValue1, lngValue2) without
			' device mapping. A (0,0) offset has length 0, which leaves the centre.
			ZPoint2(N).X = lngValue1 + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
			ZPoint2(N).Y = lngValue2 - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)
		Next N

        For N = 0 To intFaceCnt_L - 1
            ' RAPointD is the device-space counterpart: it is mapped with m2tW and m2tH, then
            ' rotated about the mapped centre like the drawn shapes.
            RAPointD(N).X = m2tW(RAPointD(N).X)
            RAPointD(N).Y = m2tH(RAPointD(N).Y)
            Leng(N) = System.Math.Sqrt((RAPointD(N).X) ^ 2 + (RAPointD(N).Y) ^ 2)
            Kaku(N) = Atn2(CDblSafty(RAPointD(N).Y), CDblSafty(RAPointD(N).X))
            RAPointD(N).X = m2tX(lngValue1) + Leng(N) * System.Math.Cos(Kaku(N) + lngValue6 * 3.141592 / 180)
            RAPointD(N).Y = m2tY(lngValue2) - Leng(N) * System.Math.Sin(Kaku(N) + lngValue6 * 3.141592 / 180)

        Next N

		' Of the 21 work entries, those on face "L" receive the model point in RAPointWork and the
		' device point in zPointWork. intTubaS stays 0, so each such entry gets the first point.
		intTubaS = 0
		For N = 0 To 20
			If ConPointWork(N).Face = "L" Then
				RAPointWork(N).X = ZPoint2(intTubaS).X
				RAPointWork(N).Y = ZPoint2(intTubaS).Y
				zPointWork(N).X = RAPointD(intTubaS).X
				zPointWork(N).Y = RAPointD(intTubaS).Y
			End If
		Next 
		
		'-Cng-Start 1997/04/17
		lngValue5 = keep_dimRatio
		' lngValue5 has just been restored, so DrawKigou works from the unscaled size on the same
		' device context.
		DrawKigou(hdc)     '振れ止めなどのシンボル用楕円を出力する
		'-Cng-End  1997/04/17
		
	End Sub



End Class
