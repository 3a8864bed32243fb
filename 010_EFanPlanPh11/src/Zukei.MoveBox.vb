' Draws and hit-tests the text marks of a figure in screen units through GDI calls wrapped by
' basZumen. DrawKigouFloorConnOld prints a label, and an optional size read from the comma list
' strStrings, next to one corner of a square rotated by lngValue6 degrees around (lngValue1,
' lngValue2). DrawKigouMoveBox paints a rectangle behind a mark placed at that point.
' HitTestBoxKigou tests a click against a rectangle built the same way, so a change to the box
' size in one should be made in the other. Each method scales lngValue5 (and lngValue6 or
' lngValue7) by sngValue9 and Scale_S for its own use and restores the saved values; a zero
' sngValue9 is left at 1 afterwards.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid

Partial Friend Class Zukei

	''' <summary>
	''' A strType of "Out" anchors the text at corner 2 (upper right before rotation); any other
	''' value uses corner 6 (lower left). Nothing is printed unless strKigou is non-blank, and types
	''' other than 34 and 35 also need IsKigouLabelDraw to return non-zero.
	''' </summary>
	Private Sub DrawKigouFloorConnOld(ByRef hdc As Integer, ByRef strType As String)
		Dim ptWork(7) As basZumen.POINTAPI
		Dim dblLen(7) As Double
		Dim dblAngle(7) As Double
		Dim intI As Short
		Dim intW As Short
		Dim intH As Short
		Dim intCnt As Short
		Dim lngMoji As Integer
		Dim lngAngle As Integer
		Dim lngX(1) As Integer
		Dim lngY(1) As Integer
		Dim hOldPen As Integer
		Dim hPen As Integer
		Dim lngValue5Bak As Integer
		Dim lngTextX(2) As Integer
		Dim lngTextY(2) As Integer
		Dim sngMoji As Single = 5
		Dim strArray() As String
		Dim strSize As String
		Dim hOldFont As Integer
		Dim hFont As Integer
		Dim strText As String

		If basZumen.gsngKigouRatio <> 0 Then sngMoji = sngMoji * basZumen.gsngKigouRatio
		' Types 34 and 35 are always labelled. Every other type returns here when IsKigouLabelDraw gives
		' 0.
		If intType = 34 Or intType = 35 Then
		Else
			If basZumen.IsKigouLabelDraw(strStrings) = 0 Then
				Exit Sub
			End If
		End If
		' lngValue5 is scaled only for this drawing and put back at the end. Example: 100 with
		' sngValue9 1.5 and Scale_S 2 becomes 300; a Scale_S of 1 or less is ignored.
		lngValue5Bak = lngValue5
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = CInt(lngValue5 * sngValue9)
		If Scale_S > 1 Then lngValue5 = CInt(lngValue5 * Scale_S)
		If strType = "Out" Then
			lngAngle = 45
		Else
			lngAngle = 225
		End If

		' With y pointing up, the eight points walk clockwise from the upper left through the
		' corners and edge midpoints of a square. Its half side is d = m2tW(lngValue5)·sin 45°,
		' which puts each corner m2tW(lngValue5) from the centre.
		ptWork(0).X = CInt(-basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(0).Y = CInt(basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(1).X = 0
		ptWork(1).Y = CInt(basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(2).X = CInt(basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(2).Y = CInt(basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(3).X = CInt(basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(3).Y = 0
		ptWork(4).X = CInt(basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(4).Y = CInt(-basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(5).X = 0
		ptWork(5).Y = CInt(-basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(6).X = CInt(-basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(6).Y = CInt(-basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(7).X = CInt(-basZumen.m2tW(lngValue5) * Math.Sin(0.785398))
		ptWork(7).Y = 0

		' Each point is turned into a length and an angle, and the angle is increased by lngValue6
		' degrees. The point is then placed around the centre in screen units; Y is subtracted
		' because screen Y grows downward. Example: with d 71 and lngValue6 90, corner 2 turns
		' from 45° to 135° and ends about 71 left of and 71 above the centre.
		For intI = 0 To 7
			dblLen(intI) = Math.Sqrt(ptWork(intI).X ^ 2 + ptWork(intI).Y ^ 2)
			dblAngle(intI) = basZumen.Atn2(basCommon.CDblSafty(ptWork(intI).Y), basCommon.CDblSafty(ptWork(intI).X))
			ptWork(intI).X = CInt(basZumen.m2tX(lngValue1) + dblLen(intI) * Math.Cos(dblAngle(intI) + lngValue6 * 3.141592 / 180))
			ptWork(intI).Y = CInt(basZumen.m2tY(lngValue2) - dblLen(intI) * Math.Sin(dblAngle(intI) + lngValue6 * 3.141592 / 180))
		Next

		strArray = New String() {}
		strSize = ""
		' Field index 10 of strStrings holds the size text. With exactly 10 fields there is no
		' size, and "0" also means none.
		intCnt = basCommon.SplitStringByDelimiter(strStrings, strArray, ",")
		If intCnt = 10 Then
		Else
			strSize = strArray(10)
			If strArray(10) = "0" Then strSize = ""
		End If

		intW = 0
		intH = 0
		sngMoji = 12
		lngMoji = 240
		' Character height in drawing units is 240 / Zoom · sngValue9, times gsngKigouRatio when
		' that is set; Zoom 20, sngValue9 1 and ratio 1.5 give 18. Plans numbered 50 or less use
		' gsngMojiSize instead, and the ratio is not applied to it.
		sngMoji = CSng(basCommon.CDblSafty(lngMoji) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9)
		If basZumen.gsngKigouRatio <> 0 Then sngMoji = sngMoji * basZumen.gsngKigouRatio
		If basFanPlanning.L_W.PlanNo > 50 Then
		Else
			sngMoji = basZumen.gsngMojiSize
		End If
		intW = basZumen.m2tW(sngMoji / 2)
		intH = basZumen.m2tH(sngMoji / 2)

		If strType = "Out" Then
			Select Case lngValue6 + lngAngle
				Case 0, 360
					lngTextX(1) = CInt(ptWork(2).X + basZumen.m2b(sngMoji) / 4 * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(2).Y - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
				Case 45, 405, -315
					lngTextX(1) = ptWork(2).X
					lngTextY(1) = CInt(ptWork(2).Y - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
				Case 90, -270
					lngTextX(1) = CInt(ptWork(2).X - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(2).Y - basZumen.m2b(sngMoji) * 1.2 * basFanPlanning.L_W.Ratio)
				Case 135, -225
					lngTextX(1) = CInt(ptWork(2).X - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(2).Y - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
				Case 180, -180
					If Trim(strSize) <> "" Then
						lngTextX(1) = CInt(ptWork(2).X - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
						lngTextY(1) = CInt(ptWork(2).Y + basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
					Else
						lngTextX(1) = CInt(ptWork(2).X - basZumen.m2b(sngMoji) * 1.3 * basFanPlanning.L_W.Ratio)
						lngTextY(1) = CInt(ptWork(2).Y - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
					End If
				Case 225, -135
					lngTextX(1) = CInt(ptWork(2).X - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(2).Y + basZumen.m2b(sngMoji) / 4 * basFanPlanning.L_W.Ratio)
				Case 270, -90
					lngTextX(1) = CInt(ptWork(2).X - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(2).Y + basZumen.m2b(sngMoji) / 4 * basFanPlanning.L_W.Ratio)
				Case 315, -45
					lngTextX(1) = ptWork(2).X
					lngTextY(1) = ptWork(2).Y
			End Select
			' The final anchor is corner 2 moved right by half a character width and up by half a
			' character height; for corner 6 below, only the right shift applies.
			lngTextX(1) = ptWork(2).X + intW
			lngTextY(1) = ptWork(2).Y - intH
		Else
			Select Case lngValue6 + lngAngle
				Case 0, 360
					lngTextX(1) = CInt(ptWork(6).X + basZumen.m2b(sngMoji) / 4 * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(6).Y - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
				Case 45, 405, -315
					lngTextX(1) = ptWork(6).X
					lngTextY(1) = CInt(ptWork(6).Y - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
				Case 90, -270
					lngTextX(1) = CInt(ptWork(6).X - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(6).Y - basZumen.m2b(sngMoji) * 1.2 * basFanPlanning.L_W.Ratio)
				Case 135, -225
					lngTextX(1) = CInt(ptWork(6).X - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(6).Y - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
				Case 180, -180
					If Trim(strSize) <> "" Then
						lngTextX(1) = CInt(ptWork(6).X - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
						lngTextY(1) = CInt(ptWork(6).Y + basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
					Else
						lngTextX(1) = CInt(ptWork(6).X - basZumen.m2b(sngMoji) * 1.3 * basFanPlanning.L_W.Ratio)
						lngTextY(1) = CInt(ptWork(6).Y - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
					End If
				Case 225, -135
					lngTextX(1) = CInt(ptWork(6).X - basZumen.m2b(sngMoji) * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(6).Y + basZumen.m2b(sngMoji) / 4 * basFanPlanning.L_W.Ratio)
				Case 270, -90
					lngTextX(1) = CInt(ptWork(6).X - basZumen.m2b(sngMoji) / 2 * basFanPlanning.L_W.Ratio)
					lngTextY(1) = CInt(ptWork(6).Y + basZumen.m2b(sngMoji) / 4 * basFanPlanning.L_W.Ratio)
				Case 315, -45
					lngTextX(1) = ptWork(6).X
					lngTextY(1) = ptWork(6).Y
			End Select
			lngTextX(1) = ptWork(6).X + intW
			lngTextY(1) = ptWork(6).Y
		End If

		hPen = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
		hOldPen = basZumen.SelectObject(hdc, hPen)
		' The label and the size use the same bold font, m2tH(sngMoji) high and half that wide.
		' Types 34 and 35 print strHinban and "：size"; other types print strKigou in both places.
		If Trim(strKigou) <> "" Then
			hFont = basZumen.CreateFont(basZumen.m2tH(sngMoji), basZumen.m2tW(sngMoji / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
			hOldFont = basZumen.SelectObject(hdc, hFont)
			strText = strKigou
			If intType = 34 Or intType = 35 Then strText = strHinban
			' Background mode 2 fills white behind the text so that lines under it are hidden;
			' mode 1 is set again afterwards.
			basZumen.SetBkMode(hdc, 2)
			basZumen.SetBkColor(hdc, RGB(255, 255, 255))
			basZumen.TextOut(hdc, lngTextX(1), lngTextY(1), strText, basCommon.AnsiLenB(strText))
			basZumen.SetBkMode(hdc, 1)
			basZumen.SelectObject(hdc, hOldFont)
			basZumen.DeleteObject(hFont)
			If Trim(strSize) <> "" Then
				hFont = basZumen.CreateFont(basZumen.m2tH(sngMoji), basZumen.m2tW(sngMoji / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
				hOldFont = basZumen.SelectObject(hdc, hFont)
				strText = strKigou
				If intType = 34 Or intType = 35 Then strText = "：" & Trim(strSize)
				basZumen.SetBkMode(hdc, 2)
				basZumen.SetBkColor(hdc, RGB(255, 255, 255))
				' The size text starts 1.2 character heights to the right of the label, whatever
				' the label's length.
				basZumen.TextOut(hdc, CInt(lngTextX(1) + basZumen.m2tH(sngMoji) * 1.2), lngTextY(1), strText, basCommon.AnsiLenB(strText))
				basZumen.SetBkMode(hdc, 1)
				basZumen.SelectObject(hdc, hOldFont)
				basZumen.DeleteObject(hFont)
			End If
		End If
		' The pen is selected first and released last, so the device context gets back its
		' original pen and font.
		basZumen.SelectObject(hdc, hOldPen)
		basZumen.DeleteObject(hPen)
		lngValue5 = lngValue5Bak
	End Sub

	''' <summary>
	''' Paints the rectangle a mark takes up, with (lngValue1, lngValue2) as its top left inside the
	''' margin. strKigou is set to "*" and keeps that value on return; the old value is held in
	''' strKigouBak. The box is therefore one byte wide, except for types 34 and 35, which measure
	''' strHinban.
	''' </summary>
	Private Sub DrawKigouMoveBox(ByRef hdc As Integer)
		Dim ptWork(3) As basZumen.POINTAPI
		Dim dblLen(3) As Double
		Dim dblAngle(3) As Double
		Dim intJ As Short
		Dim lngX(1) As Integer
		Dim lngY(1) As Integer
		Dim hOldPen As Integer
		Dim hPen As Integer
		Dim lngValue5Bak As Integer
		Dim lngValue7Bak As Integer
		Dim lngBoxX(2) As Integer
		Dim lngBoxY(2) As Integer
		Dim intI As Short = 0
		Dim sngMoji As Single
		Dim strWork As String = ""
		sngMoji = 5
		strKigouBak = strKigou
		strKigou = "*"
		lngValue5Bak = lngValue5
		lngValue7Bak = lngValue7
		Dim dblLen2() As Double
		Dim dblAngle2() As Double
		Dim intMarginX As Short
		Dim intMarginY As Short
		Dim intLen As Short
		Dim lngMoji As Integer
		Dim hBrush As Integer
		Dim lngWork As Integer
		Dim hOldBrush As Integer
		Dim lngWork2 As Integer
		Dim ptBox() As basZumen.POINTAPI
		Dim strText As String

		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = CInt(lngValue5 * sngValue9)
		lngValue7 = CInt(lngValue7 * sngValue9)
		If Scale_S > 1 Then
			lngValue5 = CInt(lngValue5 * Scale_S)
			lngValue7 = CInt(lngValue7 * Scale_S)
		End If
		lngBoxX(1) = lngValue1
		lngBoxY(1) = lngValue2
		' strKigou was just set to "*", so this branch is always taken.
		If Trim(strKigou) <> "" Then
			intLen = 0
			ReDim ptBox(8)
			ReDim dblLen2(8)
			ReDim dblAngle2(8)
			intMarginX = 0
			intMarginY = 0
			strText = strKigou
			If intType = 34 Or intType = 35 Then strText = strHinban
			intLen = basCommon.AnsiLenB(strText)
			sngMoji = 12
			lngMoji = 240
			sngMoji = CSng(basCommon.CDblSafty(lngMoji) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9)
			' Plans numbered 50 or less take gsngMojiSize. Unlike in DrawKigouFloorConnOld,
			' gsngKigouRatio is applied afterwards to either size.
			If basFanPlanning.L_W.PlanNo > 50 Then
			Else
				sngMoji = basZumen.gsngMojiSize
			End If
			If basZumen.gsngKigouRatio <> 0 Then sngMoji = sngMoji * basZumen.gsngKigouRatio
			intMarginX = basZumen.m2tW(2)
			intMarginY = basZumen.m2tW(2)
			intMarginX = CShort(40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9)
			intMarginY = CShort(40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9)
			intMarginX = basZumen.m2tW(intMarginX)
			intMarginY = basZumen.m2tH(intMarginY)
			' The margin on every side is one m2b unit times L_W.Ratio.
			intMarginX = CShort(basZumen.m2b(1) * basFanPlanning.L_W.Ratio)
			intMarginY = CShort(basZumen.m2b(1) * basFanPlanning.L_W.Ratio)

			' The box is not rotated. It is half a character wide per ANSI byte of the text and one
			' character high, plus the margin all round. Example: half width 6, 5 bytes and
			' margin 2 give x from −2 to +32.
			ptBox(0).X = lngBoxX(1) - intMarginX
			ptBox(0).Y = lngBoxY(1) - intMarginY
			ptBox(1).X = lngBoxX(1) + basZumen.m2tW(sngMoji / 2) * intLen + intMarginX
			ptBox(1).Y = lngBoxY(1) - intMarginY
			ptBox(2).X = lngBoxX(1) + basZumen.m2tW(sngMoji / 2) * intLen + intMarginX
			ptBox(2).Y = lngBoxY(1) + basZumen.m2tH(sngMoji) + intMarginY
			ptBox(3).X = lngBoxX(1) - intMarginX
			ptBox(3).Y = lngBoxY(1) + basZumen.m2tH(sngMoji) + intMarginY

			' With intKigouTest = 1, or in the legend-position dialog (gintKigouMode, 007's frmKigouPos: the
			' mark to drag), the box is black on green so it can be seen. Otherwise it is drawn white on white.
			If basFanPlanning.gIni.intKigouTest = 1 Or basZumen.gintKigouMode > 0 Then
				hPen = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
			Else
				hPen = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.White))
			End If
			hOldPen = basZumen.SelectObject(hdc, hPen)
			If basFanPlanning.gIni.intKigouTest = 1 Or basZumen.gintKigouMode > 0 Then
				hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Green))
			Else
				hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.White))
			End If
			hOldBrush = basZumen.SelectObject(hdc, hBrush)
			' The corners run clockwise from the top left; Polygon closes the shape and fills it
			' with the selected brush.
			basZumen.Polygon(hdc, ptBox(0), 4)
			basZumen.SelectObject(hdc, hOldBrush)
			basZumen.DeleteObject(hBrush)
			basZumen.SelectObject(hdc, hOldPen)
			basZumen.DeleteObject(hPen)
		End If
		' lngValue5 and lngValue7 go back to their unscaled values; strKigou is not restored here.
		lngValue5 = lngValue5Bak
		lngValue7 = lngValue7Bak
	End Sub

    ''' <summary>
    ''' Returns True when the click lies inside the mark's rectangle or on its edge, in the same
    ''' units as lngValue1 and lngValue2. The rectangle is built as in DrawKigouMoveBox for a
    ''' one-byte text (Corner 1), but here the character size never depends on L_W.PlanNo.
    ''' </summary>
    Private Function HitTestBoxKigou(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean

        Dim Value5 As Integer, Value6 As Integer
        Dim i As Short, m As Short

        Dim Corner As Short, Width As Short, Height As Short
        Dim HalfStep As Short
        Dim X As Integer, Y As Integer
        Dim CenterX As Integer, CenterY As Integer
        Dim Degree As Integer, RadianDegree As Single
        Dim BaseL As Single, BaseW As Single

        Dim POIEX(8) As basZumen.POINTAPI
        Dim lngX(0 To 1) As Integer
        Dim lngY(0 To 1) As Integer

        With Me
            Value5 = .lngValue5
            Value6 = .lngValue6
            If .sngValue9 = 0 Then .sngValue9 = 1
            .lngValue5 = CSng(.lngValue5) * .sngValue9
            .lngValue6 = CSng(.lngValue6) * .sngValue9
            If Scale_S > 1 Then
                .lngValue5 = .lngValue5 * Scale_S
                .lngValue6 = .lngValue6 * Scale_S
            End If
            HitTestBoxKigou = False
            Corner = 0
            Width = 0
            Height = 0
            CenterX = .lngValue1
            CenterY = .lngValue2
            X = 0
            Y = 0
            BaseL = 5
            Dim POIE(8) As basZumen.POINTAPI

            '3/2
            '1/0
            Corner = 1
            BaseL = 12
            Degree = 240
            ' Character height is 240 / Zoom · sngValue9, times gsngKigouRatio when that is
            ' non-zero; Zoom 10 and sngValue9 1 give 24.
            BaseL = CDblSafty(Degree) / CDblSafty(basZumen.ZumenArea.Zoom) * .sngValue9
            If gsngKigouRatio <> 0 Then
                BaseL = BaseL * gsngKigouRatio
            End If
            Width = basZumen.m2tW(2)
            Height = basZumen.m2tW(2)
            Width = 40 / CDblSafty(basZumen.ZumenArea.Zoom) * .sngValue9
            Height = 40 / CDblSafty(basZumen.ZumenArea.Zoom) * .sngValue9
            Width = basZumen.m2tW(Width)
            Height = basZumen.m2tH(Height)
            '不要 980409
            Width = basZumen.m2b(1) * basFanPlanning.L_W.Ratio
            Height = basZumen.m2b(1) * basFanPlanning.L_W.Ratio

            POIE(0).X = CenterX - Width
            POIE(0).Y = CenterY - Height

            POIE(1).X = CenterX + basZumen.m2tW(BaseL / 2) * Corner + Width
            POIE(1).Y = CenterY - Height

            POIE(2).X = CenterX + basZumen.m2tW(BaseL / 2) * Corner + Width
            POIE(2).Y = CenterY + basZumen.m2tH(BaseL) + Height

            POIE(3).X = CenterX - Width
            POIE(3).Y = CenterY + basZumen.m2tH(BaseL) + Height

            lngX(0) = .lngValue1 - Width
            lngY(0) = .lngValue2 - Height

            ' The right edge is half a character width (Corner 1) plus the margin. Example:
            ' lngValue1 1000, m2tW(BaseL) 12 and margin 2 give x from 998 to 1008, so a click at
            ' 1008 hits and one at 1009 misses.
            lngX(1) = .lngValue1 + basZumen.m2tW(BaseL) / 2 * Corner + Width
            lngY(1) = .lngValue2 + basZumen.m2tH(BaseL) + Height

            If (lngX(0) <= lngClickX And lngClickX <= lngX(1)) _
            And (lngY(0) <= lngClickY And lngClickY <= lngY(1)) Then HitTestBoxKigou = True
            .lngValue5 = Value5
            .lngValue6 = Value6
        End With
    End Function
End Class
