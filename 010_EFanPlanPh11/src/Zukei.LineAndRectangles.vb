' Renders and edits several drawing-figure kinds of the Zukei class with Win32 GDI calls: plain,
' thick, duct and arrow lines, picture frames and multi-line text boxes. Each Draw routine reads
' the shape's geometry from the shared lngValue fields, converts model coordinates with m2tX/m2tY
' (and m2tW/m2tH, m2b), and draws onto the caller's device context. Every pen, brush or font it
' creates is selected in, used, then the previous object is reselected before deletion, so the hdc
' is handed back as it came. The GetSizeHandles routines append SizeHandle objects for the editor,
' and the HitTest routines test a click against segments between the stored points.
Imports System.Math

Partial Friend Class Zukei

	' ユニークプロパティ

	Private Sub DrawLine(ByRef hdc As Integer)
		' 直線描画処理

		Dim lngOriginalPenWidth As Integer '1999.01.29 ADD
		' lngValue7 chooses the line style; lngValue1..lngValue4 hold the start (1,2) and end
		' (3,4) points in model units.
		Dim lngNewPenWidth As Integer '1999.01.29 ADD
		Dim lngDPI As Integer '1999.01.29 ADD

		Dim obj_hPen As Integer
		Dim obj_hPen_Old As Integer
		Dim obj_hBrush As Integer
		Dim obj_hBrush_Old As Integer

		Dim lngWidth As Integer

		Dim udtWorkPoint(3) As POINTAPI

		Dim sngAngle As Double


		' Integer division result is rounded on assignment: 96 DPI gives 1, 144 DPI gives 1.5,
		' which rounds to 2.
		lngDPI = GetDeviceCaps(hdc, LOGPIXELSX) / 96		'1999.01.29 ADD

		Select Case lngValue7
			Case 1									' 直線描画
				' When gintLineDraw_Mouse is 1 no pen is created and the line uses whatever pen
				' the caller already selected; the same test after drawing must match so only a
				' pen created here is deselected and deleted.
				If gintLineDraw_Mouse = 1 Then		'1999.10.27 ADD
				Else									'1999.10.27 ADD
					obj_hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
					obj_hPen_Old = SelectObject(hdc, obj_hPen)
				End If													'1999.10.27 ADD

				Call MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), udtWorkPoint(0))
				Call LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))

				If gintLineDraw_Mouse = 1 Then		'1999.10.27 ADD
				Else														'1999.10.27 ADD
					Call SelectObject(hdc, obj_hPen_Old)
					Call DeleteObject(obj_hPen)
				End If

			Case 2												' 太線描画

				obj_hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
				obj_hBrush_Old = SelectObject(hdc, obj_hBrush)

				' The thick line is a filled quadrilateral: the line's angle plus pi/2 gives the
				' perpendicular, and each end is offset 1.5 model units to both sides. For
				' (0,0)-(10,0) the angle is 0 and the corners before conversion are (0,1.5),
				' (0,-1.5), (10,-1.5), (10,1.5).
				sngAngle = Atn2(lngValue4 - lngValue2, lngValue3 - lngValue1)
				sngAngle = sngAngle + 1.570796
				udtWorkPoint(0).X = m2tX(lngValue1 + 1.5 * Cos(sngAngle))
				udtWorkPoint(0).Y = m2tY(lngValue2 + 1.5 * Sin(sngAngle))
				udtWorkPoint(1).X = m2tX(lngValue1 + 1.5 * Cos(sngAngle + 3.141592))
				udtWorkPoint(1).Y = m2tY(lngValue2 + 1.5 * Sin(sngAngle + 3.141592))
				udtWorkPoint(2).X = m2tX(lngValue3 + 1.5 * Cos(sngAngle + 3.141592))
				udtWorkPoint(2).Y = m2tY(lngValue4 + 1.5 * Sin(sngAngle + 3.141592))
				udtWorkPoint(3).X = m2tX(lngValue3 + 1.5 * Cos(sngAngle))
				udtWorkPoint(3).Y = m2tY(lngValue4 + 1.5 * Sin(sngAngle))
				Call Polygon(hdc, udtWorkPoint(0), 4)
				Call SelectObject(hdc, obj_hBrush_Old)
				Call DeleteObject(obj_hBrush)

			' Duct lines are drawn twice along the same path: a wide white stroke first, then a
			' narrower blue stroke on top, leaving a white margin either side.
			Case Is = 5, 7
				' ダクト用

				lngOriginalPenWidth = gintDuctPenSize100 * 0.5 * L_W.Ratio			'2005.2.3 
				lngNewPenWidth = lngOriginalPenWidth * 1.5 - lngOriginalPenWidth	'1998.11.07 ADD

				Select Case lngValue7
				Case Is = 5, 14
					'塗りつぶし用の図形を描画(白)

					lngWidth = (1 * lngDPI) * 2.25		'1998.11.07 CHG
					lngNewPenWidth = gintDuctPenSize100 * 1.0		'2005.2.3
				Case Is = 7, 16
					'塗りつぶし用の図形を描画(白)

					lngWidth = (1.5 + 1.5 * lngDPI) * 1.5		'1998.11.07 CHG
					lngNewPenWidth = gintDuctPenSize100 * 1.5		'2005.2.3
				End Select

				' The white width is the branch pen size plus lngOriginalPenWidth, replacing the
				' DPI-based width set in the branch. With the example above and case 5: 10 + 5 =
				' 15, scaled by gsngZumenRatio.
				lngNewPenWidth = lngNewPenWidth + lngOriginalPenWidth			'1999.01.29 ADD
				lngWidth = lngNewPenWidth * gsngZumenRatio		'1999.01.29 CHG

				obj_hPen = CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.White))
				obj_hPen_Old = SelectObject(hdc, obj_hPen)

				Dim byTypArray(3) As Byte

				' Three points with the last two identical: one MOVETO and two LINETO make
				' PolyDraw trace a single segment from start to end.
				udtWorkPoint(0).X = m2tX(lngValue1)
				udtWorkPoint(0).Y = m2tY(lngValue2)
				udtWorkPoint(1).X = m2tX(lngValue3)
				udtWorkPoint(1).Y = m2tY(lngValue4)
				udtWorkPoint(2).X = m2tX(lngValue3)
				udtWorkPoint(2).Y = m2tY(lngValue4)
				byTypArray(0) = PT_MOVETO
				byTypArray(1) = PT_LINETO
				byTypArray(2) = PT_LINETO

				Call PolyDraw(hdc, udtWorkPoint(0), byTypArray(0), 3)

				Call SelectObject(hdc, obj_hPen_Old)
				Call DeleteObject(obj_hPen)

				Select Case lngValue7
				Case Is = 5, 14
					'線図形(青)を描画

					lngWidth = (1 * lngDPI) * 1.5		'1998.11.07 CHG
					lngNewPenWidth = gintDuctPenSize100 * 1.0		'2005.2.3
				Case Is = 7, 16
					'線図形(青)を描画

					lngWidth = 1.5 + 1.5 * lngDPI		'1998.11.07 CHG
					lngNewPenWidth = gintDuctPenSize100 * 1.5		'2005.2.3
				End Select

				' The blue width omits lngOriginalPenWidth, so with the example it is 10 against
				' the white 15, a 2.5-unit white border on each side.
				lngWidth = lngNewPenWidth * gsngZumenRatio		'1999.01.29 CHG

				obj_hPen = CreatePen(0, lngWidth, RGB(0, 39, 180))		'1999.01.29 CHG
				obj_hPen_Old = SelectObject(hdc, obj_hPen)

				obj_hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))		'1999.01.29 ADD
				obj_hBrush_Old = SelectObject(hdc, obj_hBrush)							'1999.01.29 ADD

				' Reuses the point and type arrays filled for the white pass, so both strokes
				' follow the same path.
				Call PolyDraw(hdc, udtWorkPoint(0), byTypArray(0), 3)

				Call SelectObject(hdc, obj_hBrush_Old)				'1999.01.29 ADD
				Call DeleteObject(obj_hBrush)						'1999.01.29 ADD

				Call SelectObject(hdc, obj_hPen_Old)
				Call DeleteObject(obj_hPen)

			' Same two-pass scheme as the duct case, but widths come only from lngDPI: at lngDPI 1
			' the white pen is (1.5 + 1.5) * 1.5 = 4.5, stored as 4, and the purple pen is 3.
			Case Is = 24

				'塗りつぶし用の図形を描画(白)
				lngWidth = (1.5 + 1.5 * lngDPI) * 1.5		'1998.11.07 CHG

				obj_hPen = CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.White))		'1999.01.29 CHG
				obj_hPen_Old = SelectObject(hdc, obj_hPen)

				Dim byTypArray(3) As Byte

				udtWorkPoint(0).X = m2tX(lngValue1)
				udtWorkPoint(0).Y = m2tY(lngValue2)
				udtWorkPoint(1).X = m2tX(lngValue3)
				udtWorkPoint(1).Y = m2tY(lngValue4)
				udtWorkPoint(2).X = m2tX(lngValue3)
				udtWorkPoint(2).Y = m2tY(lngValue4)
				byTypArray(0) = PT_MOVETO
				byTypArray(1) = PT_LINETO
				byTypArray(2) = PT_LINETO

				Call PolyDraw(hdc, udtWorkPoint(0), byTypArray(0), 3)

				Call SelectObject(hdc, obj_hPen_Old)
				Call DeleteObject(obj_hPen)


				'線図形(紫)を描画
				lngWidth = 1.5 + 1.5 * lngDPI		'1998.11.07 CHG

				obj_hPen = CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Purple))
				obj_hPen_Old = SelectObject(hdc, obj_hPen)

				obj_hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))		'1999.01.29 ADD
				obj_hBrush_Old = SelectObject(hdc, obj_hBrush)							'1999.01.29 ADD

				Call PolyDraw(hdc, udtWorkPoint(0), byTypArray(0), 3)

				Call SelectObject(hdc, obj_hBrush_Old)				'1999.01.29 ADD
				Call DeleteObject(obj_hBrush)						'1999.01.29 ADD

				Call SelectObject(hdc, obj_hPen_Old)
				Call DeleteObject(obj_hPen)

			' Arrow: a one-pixel line plus a filled triangular head at the end point.
			Case Is = 3
				' 矢印線描画


				obj_hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
				obj_hPen_Old = SelectObject(hdc, obj_hPen)

				Call MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), udtWorkPoint(0))
				Call LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))

				obj_hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
				obj_hBrush_Old = SelectObject(hdc, obj_hBrush)

				' The head's base sits 10 model units back from the end (angle + pi) and spreads 5
				' units to each side (angle ± pi/2). For (0,0)-(20,0) the head corners are (10,5),
				' (10,-5) and the tip (20,0).
				sngAngle = Atn2(lngValue4 - lngValue2, lngValue3 - lngValue1)
				udtWorkPoint(0).X = m2tX(lngValue3 + 10 * Cos(sngAngle + 3.141592) + 5 * Cos(sngAngle + 1.570796))
				udtWorkPoint(0).Y = m2tY(lngValue4 + 10 * Sin(sngAngle + 3.141592) + 5 * Sin(sngAngle + 1.570796))
				udtWorkPoint(1).X = m2tX(lngValue3 + 10 * Cos(sngAngle + 3.141592) + 5 * Cos(sngAngle - 1.570796))
				udtWorkPoint(1).Y = m2tY(lngValue4 + 10 * Sin(sngAngle + 3.141592) + 5 * Sin(sngAngle - 1.570796))
				udtWorkPoint(2).X = m2tX(lngValue3)
				udtWorkPoint(2).Y = m2tY(lngValue4)
				Call Polygon(hdc, udtWorkPoint(0), 3)

				Call SelectObject(hdc, obj_hBrush_Old)
				Call DeleteObject(obj_hBrush)

				Call SelectObject(hdc, obj_hPen_Old)
				Call DeleteObject(obj_hPen)
		End Select
	End Sub

	''' <summary>
	''' Adds the start and end points as the line's two handles, start first.
	''' </summary>
	Private Sub GetSizeHandlesLine(ByRef colHandles As Collection)

		Dim objHandle As SizeHandle

		' 始点
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2
		objHandle.strType = "Start"
		objHandle.intMousePointer = 2
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 終点
		objHandle = New SizeHandle
		objHandle.lngX = lngValue3
		objHandle.lngY = lngValue4
		objHandle.strType = "End"
		objHandle.intMousePointer = 2
		Call colHandles.Add(objHandle)
		objHandle = Nothing
	End Sub


	''' <summary>
	''' Draws the image named in strStrings scaled into the frame at (lngValue1, lngValue2) with
	''' size lngValue5 x lngValue6, or only the frame outline when no image loads.
	''' </summary>
	Private Sub DrawPictureRectangle(ByRef hdc As Integer)
		' 画像描画処理
		Dim hPict As Integer
		Dim udtWorkPoint As POINTAPI
		'1999.12.06
		Dim strWid As String
		Dim strHei As String

		If strStrings = "" Then
			hPict = 0
		Else
			' Errors from loading are suppressed; if every attempt fails, hPict stays as
			' leadLoad.Bitmap reports it and the outline branch runs when that is 0.
			On Error Resume Next
			leadLoad.Load(strStrings, 24, 1, 1) '**1999.12.06

			' On error 20010 the stored name is tried again under other folders, in order: the
			' work folder's KanriNo subfolder, its Pic subfolder, strPictFolder, then
			' strPictWebFolder. Each later folder is tried only if Dir finds nothing at the
			' previous path.
			If Err.Number = 20010 Then
				Dim StrFilet As String

				StrFilet = strStrings

				If Trim(StrFilet) <> "" Then

					' strStrings is overwritten, so the resolved full path remains in the field
					' after this call.
					strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & StrFilet

					' Unless the path contains a \図面 folder, a name with a directory part is
					' reduced to the bare file name before retrying in the KanriNo folder.
					If InStr(UCase(strStrings), "\図面") = 0 Then
						If GetFilePath(StrFilet) <> "" Then
							StrFilet = GetFileName(StrFilet)
							strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & StrFilet
						End If
					End If

					If Dir(strStrings) = "" Then
						strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\Pic\" & StrFilet
					End If

					If Dir(strStrings) = "" Then
						strStrings = gIni.strPictFolder & "\" & StrFilet
					End If

					If Dir(strStrings) = "" Then
						strStrings = gIni.strPictWebFolder & "\" & StrFilet '2006/06/08
					End If
				End If

				leadLoad.Load(strStrings, 24, 1, 1)
			End If

			hPict = leadLoad.Bitmap

			On Error GoTo 0
		End If

		' Outline of the frame drawn with the DC's current pen, going clockwise from the top-left
		' corner back to it.
		If hPict = 0 Then	' 画像が無い場合、長方形を描画

			Call MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), udtWorkPoint)
			Call LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
			Call LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
			Call LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
			Call LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

		Else						' 画像の描画

			' The width and height ratios are compared as two-decimal strings; if they differ,
			' lngValue6 is recomputed from the width so the image keeps its aspect ratio. Bitmap
			' 200x100 in a 100x100 frame gives "2.00" against "1.00", so lngValue6 becomes 100 /
			' 200 * 100 = 50. The change is stored in the field, not kept local.
			strWid = Format(leadLoad.BitmapWidth / lngValue5, "0.00")
			strHei = Format(leadLoad.BitmapHeight / lngValue6, "0.00")
			If strWid <> strHei Then lngValue6 = lngValue5 / leadLoad.BitmapWidth * leadLoad.BitmapHeight

			On Error Resume Next
			' The bitmap is resized to the frame's converted size, then copied one-to-one with
			' BitBlt from its own DC, which must be released afterwards.
			leadLoad.Size(m2tW(lngValue5), m2tH(lngValue6), 0)

			Call BitBlt(hdc, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6), leadLoad.GetBitmapDC(), 0, 0, SRCCOPY)
			leadLoad.ReleaseBitmapDC()
			On Error GoTo 0
		End If
	End Sub

	''' <summary>
	''' Eight handles clockwise from top-left: the four corners carry a resize type, the four edge
	''' midpoints are "Fixed" with pointer 0.
	''' </summary>
	Private Sub GetSizeHandlesPictureRectangle(ByRef colHandles As Collection)
		' サイズハンドル取得


		Dim objHandle As SizeHandle

		' 左上
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2
		objHandle.strType = "LeftTop"
		objHandle.intMousePointer = 8
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 中上
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5 / 2
		objHandle.lngY = lngValue2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 右上
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5
		objHandle.lngY = lngValue2
		objHandle.strType = "RightTop"
		objHandle.intMousePointer = 6
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 右中
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5
		objHandle.lngY = lngValue2 + lngValue6 / 2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 右下
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5
		objHandle.lngY = lngValue2 + lngValue6
		objHandle.strType = "RightBottom"
		objHandle.intMousePointer = 8
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 下中
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5 / 2
		objHandle.lngY = lngValue2 + lngValue6
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 左下
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2 + lngValue6
		objHandle.strType = "LeftBottom"
		objHandle.intMousePointer = 6
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 左中
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2 + lngValue6 / 2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing
	End Sub


	''' <summary>
	''' Draws strStrings line by line at (lngValue1, lngValue2) in the colour named by
	''' strColorCodeName and the style chosen by lngValue8.
	''' </summary>
	Private Sub DrawTextRectangle(ByRef hdc As Integer)
		' テキスト描画処理

		Dim iCount As Short, StrArray(-1) As String                          'テキスト(複数行)追加２００１－７－１６
		Dim lngValue__ As Integer
		Dim obj_hFont As Integer
		Dim obj_hFont_Old As Integer
		Dim obj_hColor As Integer
		Dim obj_hColor_Old As Integer									'****TEXT対応  1999.07.10
		Dim lngFontWeight As Integer
		Dim blnMDDItalic As Boolean


		' lngValue7 (the text size) is scaled only while drawing and restored from lngValue__ at
		' the end. Example: 10 with sngValue9 = 1.5 and Scale_S = 2 becomes 30.
		lngValue__ = lngValue7
		' A zero sngValue9 is written back as 1, so this change persists after the call.
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue7 = lngValue7 * sngValue9
		If Scale_S > 1 Then lngValue7 = lngValue7 * Scale_S

		' Any name other than Red, Blue or Magenta falls back to black.
		Select Case strColorCodeName													'****TEXT対応  1999.07.10
		Case "Red"																		'****TEXT対応  1999.07.10
			obj_hColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Red))				'****TEXT対応  1999.07.10
		Case "Blue"																		'****TEXT対応  1999.07.10
			obj_hColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Blue))			'****TEXT対応  1999.07.10
		Case "Magenta"																	'****TEXT対応  1999.07.10
			obj_hColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Magenta))		'****TEXT対応  1999.07.10
		Case Else																		'****TEXT対応  1999.07.10
			obj_hColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Black))			'****TEXT対応  1999.07.10
		End Select																		'****TEXT対応  1999.07.10
		obj_hColor_Old = SelectObject(hdc, obj_hColor)									'****TEXT対応  1999.07.10

		' 400 and 700 are the standard GDI normal and bold weights; lngValue8 values outside 1 to
		' 3 give normal upright text.
		lngFontWeight = 400		'標準
		blnMDDItalic = False		'標準
		Select Case lngValue8
		Case 1
			blnMDDItalic = True	'斜体
			lngFontWeight = CInt(400)
		Case 2
			blnMDDItalic = False				'太字
			lngFontWeight = CInt(700)
		Case 3
			blnMDDItalic = True				'太字斜体
			lngFontWeight = CInt(700)
		Case Else
			blnMDDItalic = False
			lngFontWeight = CInt(400)
		End Select

		' Height is m2b(lngValue7) * L_W.Ratio and width half of that. CInt(True) is -1, which
		' CreateFont reads as italic on.
		obj_hFont = CreateFont(m2b(lngValue7) * L_W.Ratio, m2b(lngValue7) / 2 * L_W.Ratio, 0, 0, lngFontWeight, CInt(blnMDDItalic), 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
		obj_hFont_Old = SelectObject(hdc, obj_hFont)

		' 複数行の文字列を行ごとに分割して描画
		iCount = SplitStringByDelimiter(strStrings, StrArray, vbLf)

		For i As Short = 0 To iCount - 2
			Call TextOut(hdc, m2tX(lngValue1), m2tY(lngValue2 + i * m2b(lngValue7)), StrArray(i), AnsiLenB(StrArray(i)) - 1)
		Next

		Call SelectObject(hdc, obj_hFont_Old)
		Call DeleteObject(obj_hFont)

		Call SelectObject(hdc, obj_hColor_Old)									        '****TEXT対応  1999.07.10
		Call DeleteObject(obj_hColor)									                    '****TEXT対応  1999.07.10

		'text
		obj_hColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Black))				'****TEXT対応  1999.07.10
		obj_hColor_Old = SelectObject(hdc, obj_hColor)									'****TEXT対応  1999.07.10
		Call SelectObject(hdc, obj_hColor_Old)									        '****TEXT対応  1999.07.10
		Call DeleteObject(obj_hColor)									                    '****TEXT対応  1999.07.10

		lngValue7 = lngValue__
	End Sub

	''' <summary>
	''' Same eight positions as the picture frame, but every handle is "Fixed", so a text box offers
	''' no resize handle.
	''' </summary>
	Private Sub GetSizeHandlesTextRectangle(ByRef colHandles As Collection)
		' サイズハンドル取得


		Dim objHandle As SizeHandle

		' 左上
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 中上
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5 / 2
		objHandle.lngY = lngValue2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 右上
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5
		objHandle.lngY = lngValue2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 右中
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5
		objHandle.lngY = lngValue2 + lngValue6 / 2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 右下
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5
		objHandle.lngY = lngValue2 + lngValue6
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 下中
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1 + lngValue5 / 2
		objHandle.lngY = lngValue2 + lngValue6
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 左下
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2 + lngValue6
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing

		' 左中
		objHandle = New SizeHandle
		objHandle.lngX = lngValue1
		objHandle.lngY = lngValue2 + lngValue6 / 2
		objHandle.strType = "Fixed"
		objHandle.intMousePointer = 0
		Call colHandles.Add(objHandle)
		objHandle = Nothing
	End Sub

	''' <summary>
	''' Reports a hit if the click lies on any of the three segments joining the stored points
	''' (1,2), (3,4) and (5,6), testing them in that order and stopping at the first hit. The actual
	''' hit tolerance comes from HitTestLineSub.
	''' </summary>
	Private Function HitTestBezier(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
		' ベジェヒットテスト処理

		Dim blnRet As Boolean

		blnRet = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue3, lngValue4)
		If blnRet = True Then
			HitTestBezier = True
			Exit Function
		End If

		blnRet = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue5, lngValue6)
		If blnRet = True Then
			HitTestBezier = True
			Exit Function
		End If

		blnRet = HitTestLineSub(lngClickX, lngClickY, lngValue3, lngValue4, lngValue5, lngValue6)
		If blnRet = True Then
			HitTestBezier = True
			Exit Function
		End If

		HitTestBezier = False
	End Function

	''' <summary>
	''' Runs the same three segment tests as HitTestBezier, in the same order, with the same result.
	''' </summary>
	Private Function HitTestBezier3(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
		' ベジェヒットテスト処理

		Dim blnRet As Boolean

		blnRet = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue3, lngValue4)
		If blnRet = True Then
			HitTestBezier3 = True
			Exit Function
		End If

		blnRet = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue5, lngValue6)
		If blnRet = True Then
			HitTestBezier3 = True
			Exit Function
		End If

		blnRet = HitTestLineSub(lngClickX, lngClickY, lngValue3, lngValue4, lngValue5, lngValue6)
		If blnRet = True Then
			HitTestBezier3 = True
			Exit Function
		End If

		HitTestBezier3 = False
	End Function

End Class
