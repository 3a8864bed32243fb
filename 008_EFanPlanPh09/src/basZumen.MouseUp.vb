' Finishes a mouse drag on the LEAD image control of the selected drawing page, choosing what to
' do from the shared mode in mintCurrentMode. Mode 1 zooms the view by a factor of 1.2. The
' creation modes build a new Zukei from the drag start (mlngStartX/mlngStartY, which must already
' hold a c2bX/c2bY-converted point) and the release point, then add it to mcolZukeis. The edit
' modes find the selected shape in mcolZukeis, move or resize it by the drag delta, and rebuild
' mcolSizeHandles from it. Each branch that acts ends by calling ChangeMode and ForceRepaint, and
' calls UndoFileSet before it changes any shape.
Option Strict Off
Option Explicit On
Imports AxTalsaZa
Partial Module basZumen

	'***********************************************************************************
	'   Procedure Name : LEAD_MouseUp
	'
	'       Date&Time  : 2000/09/06    9:00
	'           Parameters
	'               Button      As Short
	'               Shift       As Short
	'               X           As Integer
	'               Y           As Integer
	'
	'         Function : マウスアップ処理
	'
	'**********************************************************************************
	Public Sub LEAD_MouseUp(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)

		' Horizontal scale factor of a corner resize in modes 32, 34, 36 and 38. It is later
		' multiplied into sngValue9 of the other selected shapes.
		Dim sngZoomX As Single
		Dim intWork As Short


		' Integer offsets of a shape from the old area origin, used while rescaling the layout in
		' modes 50 to 54.
		Dim dblX As Integer
		Dim dblY As Integer
		Dim intCount As Short
		Dim intKijun As Integer

		' In the edit branches c and d hold the drag delta, release minus start. In mode 1 they
		' first hold the converted click point and then the display shift; e and f hold the new
		' display origin, and g and h the new display size.
		Dim c As Integer
		Dim d As Integer
		Dim e As Integer
		Dim f As Integer
		Dim g As Integer
		Dim h As Integer
		Dim obj As Zukei
		Dim objT As Zukei

		' Geometry of the shape captured before any field is changed, so each new value is
		' computed from the original numbers and not from fields already updated.
		Dim lng_X_Pre As Integer
		Dim lng_Y_Pre As Integer
		Dim lng_W_Pre As Integer
		Dim lng_H_Pre As Integer

		' New origin of the resized area in modes 50 to 54, kept after obj is released so the
		' relayout below can use it.
		Dim W2 As Integer
		Dim H2 As Integer
		Dim k As Short

		Dim intCurrentPage As Short
		Dim objLead As AxLEAD

		' The tab index picks which control in the frmMain.leadMain array is used; every branch
		' works on this one control.
		intCurrentPage = frmMain.TabControl.SelectedIndex
		objLead = frmMain.leadMain(intCurrentPage)

		' A Case with an empty body ends the Select because VB cases never fall into the next one,
		' so modes such as 2 to 6 do nothing on release.
		Select Case mintCurrentMode
			Case 1
				' A display size of zero or less would make the ratios below meaningless, so
				' nothing happens.
				If objLead.DstWidth <= 0 Or objLead.DstHeight <= 0 Then Exit Sub

				' The click point is converted before the display size changes, so it names the
				' same bitmap point under both the old and the new zoom.
				c = c2bX(X)
				d = c2bY(Y)

				'倍率の取得
				If Button = 1 Then
					' Button 1 zooms in by 1.2 and any other button zooms out. A result wider or
					' taller than 10000, or narrower or shorter than 100, beeps and leaves the
					' view alone. Example: DstWidth 9000 gives 10800, which is over 10000, so it
					' beeps.
					If objLead.DstWidth * 1.2 > 10000 Or objLead.DstHeight * 1.2 > 10000 Then
						Beep()
						Exit Sub
					End If
					' With Option Strict Off the Double product is converted to Integer
					' implicitly, rounding to nearest with ties to even. Example: 1000x800 zoomed
					' in gives 1200x960; zoomed out, 1000/1.2 = 833.33 becomes 833.
					g = objLead.DstWidth * 1.2
					h = objLead.DstHeight * 1.2
				Else
					If objLead.DstWidth / 1.2 < 100 Or objLead.DstHeight / 1.2 < 100 Then
						Beep()
						Exit Sub
					End If
					g = objLead.DstWidth / 1.2
					h = objLead.DstHeight / 1.2
				End If

				'表示位置の補正
				c = (c * g / objLead.SrcWidth) - X
				' c and d become the clicked bitmap point's position in the resized display minus
				' the cursor position, which is the shift needed to keep that point under the
				' cursor. Example: SrcWidth 500, g 1200, bitmap x 250, X 300 gives 250*1200/500 -
				' 300 = 300.
				d = (d * h / objLead.SrcHeight) - Y

				' A positive shift becomes a negative origin. A shift of zero or less becomes 0,
				' so the image is never drawn starting right of the control's left edge. In the
				' example above e = -300.
				If c > 0 Then
					e = -c
				Else
					e = 0
				End If
				If d > 0 Then
					f = -d
				Else
					f = 0
				End If

				' The clip rectangle is given the same origin and size as the destination
				' rectangle.
				objLead.SetDstRect(e, f, g, h)
				objLead.SetDstClipRect(e, f, g, h)

				objLead.PaintSizeMode = 4 '手動
				' Zoom factor in percent is the display width over the source width. Example: 1200
				' / 500 * 100 = 240.
				objLead.PaintZoomFactor = CSng(g / objLead.SrcWidth * 100.0)

				objLead.ForceRepaint()
			Case 2
			Case 3
			Case 4
			Case 5
			Case 6
			Case 7
				' A release outside the bitmap cancels the operation: the mode goes back to 0 and
				' nothing is created.
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				' Called before the collection changes, so whatever it records comes before this
				' edit.
				UndoFileSet()

				obj = New Zukei

				' Type 17 keeps the drag start in value1/2 and the release point in value3/4.
				' value5/6 are the box size measured from the caption text with LayIni.Moji0,
				' value7 keeps Moji0, and sngValue9 starts at 1, the same neutral scale other
				' branches multiply into.
				obj.intType = 17
				obj.lngValue1 = mlngStartX
				obj.lngValue2 = mlngStartY
				obj.lngValue3 = c2bX(X)
				obj.lngValue4 = c2bY(Y)
				obj.lngValue5 = GetLabelBoxWidth(frmMain.txtLabelBoxCaption.Text, LayIni.Moji0)
				obj.lngValue6 = GetLabelBoxHeight(frmMain.txtLabelBoxCaption.Text, LayIni.Moji0)
				obj.lngValue7 = LayIni.Moji0
				obj.sngValue9 = 1
				obj.strStrings = frmMain.txtLabelBoxCaption.Text

				' Setting obj to Nothing only drops the local reference; the collection still
				' holds the new shape.
				mcolZukeis.Add(obj)
				obj = Nothing

				ChangeMode(0)
				'リペイント
				objLead.ForceRepaint()

			Case 8
			Case 9, 12, 13
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				' A drag that ends where it started creates nothing. UndoFileSet has already run
				' at this point.
				If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
					ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				obj = New Zukei

				'タイプの設定
				If mintCurrentMode = 9 Then
					' Mode 9 creates type 0, mode 12 type 24 and mode 13 type 19.
					obj.intType = 0
				ElseIf mintCurrentMode = 12 Then
					obj.intType = 24
				Else
					obj.intType = 19
				End If

				' The origin is the left end of the drag, so the width comes out positive. Only
				' the X direction picks the branch, and Y simply follows it. Example: start
				' (100,100), release (40,70) gives origin (40,70) and size (60,30).
				If c2bX(X) - mlngStartX > 0 Then
					obj.lngValue1 = mlngStartX
					obj.lngValue2 = mlngStartY
					obj.lngValue5 = c2bX(X) - mlngStartX
					obj.lngValue6 = c2bY(Y) - mlngStartY
				Else
					obj.lngValue1 = c2bX(X)
					obj.lngValue2 = c2bY(Y)
					obj.lngValue5 = mlngStartX - c2bX(X)
					obj.lngValue6 = mlngStartY - c2bY(Y)
				End If


				mcolZukeis.Add(obj)
				obj = Nothing

				ChangeMode(0)
				'リペイント
				objLead.ForceRepaint()

			Case 10
			Case 11
			Case 14

			Case 15, 17, 19, 21
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
					ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				obj = New Zukei

				'タイプの設定
				obj.intType = 25
				' Type 25 keeps the two endpoints as given, start in value1/2 and release in
				' value3/4.
				obj.lngValue1 = mlngStartX
				obj.lngValue2 = mlngStartY
				obj.lngValue3 = c2bX(X)
				obj.lngValue4 = c2bY(Y)

				' When gblnLineSw is set, the four endpoint fields are passed to SetLinePos_Hosei.
				' The flag is cleared in every case, so it affects only this one line.
				If gblnLineSw = True Then
					SetLinePos_Hosei(obj.lngValue1, obj.lngValue2, obj.lngValue3, obj.lngValue4, 0, 0)
					gblnLineSw = False
				End If
				gblnLineSw = False

				' Mode sets value7: 15 gives 1, 17 gives 5, 19 gives 7 and 21 gives 3. Cases 16,
				' 18 and 20 cannot be reached because the outer Case admits only 15, 17, 19 and
				' 21.
				Select Case mintCurrentMode
					Case 15 : obj.lngValue7 = 1
					Case 16
					Case 17 : obj.lngValue7 = 5
					Case 18
					Case 19 : obj.lngValue7 = 7
					Case 20
					Case 21 : obj.lngValue7 = 3
				End Select

				mcolZukeis.Add(obj)
				obj = Nothing

				ChangeMode(0)
				'リペイント
				objLead.ForceRepaint()

			Case 16
			Case 18
			Case 20
			Case 22
			Case 23
			Case 24
			Case 25
			Case 26
			Case 27
			Case 28
			Case 29

			Case 30, 32, 33, 34, 35, 36, 37, 38, 39
				' In the edit modes a release outside the bitmap cancels back to mode 2 rather
				' than mode 0.
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				' Picks the shape to edit. Outside range mode 1, the first selected shape ends the
				' search. In range mode 1, a selected type 44 ends it at once. Any other selected
				' shape ends it only when its group number is grouped as tested below, the mode is
				' not 30 and mcintRangeSW is 0; otherwise the search goes on.
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						'展開図の場合既存の展開図と既存以外の物を同時に選択できないため既存とそれ以外は判定しない
						If mcintRangeMode = 1 Then
							If obj.intType <> 44 Then
								' And binds tighter than Or, so this reads as (group > 0 And group
								' < 400) Or group >= 800.
								If obj.lngGroopNo > 0 And obj.lngGroopNo < 400 Or obj.lngGroopNo >= 800 Then
									If Not mintCurrentMode = 30 Then
										If mcintRangeSW = 0 Then
											Exit For
										End If
									End If

								End If
							Else
								Exit For
							End If
						Else
							Exit For
						End If
					End If
				Next obj

				' For a shape in such a group, only the move mode 30 is allowed. Any resize is
				' abandoned here, although UndoFileSet has already run.
				If obj.lngGroopNo > 0 And obj.lngGroopNo < 400 Or obj.lngGroopNo >= 800 Then
					If Not mintCurrentMode = 30 Then
						obj = Nothing
						ChangeMode(2)

						objLead.ForceRepaint()
						Exit Sub
					End If
				End If

				' In these modes value1/2 hold the origin and value5/6 the width and height.
				lng_X_Pre = obj.lngValue1
				lng_Y_Pre = obj.lngValue2
				lng_W_Pre = obj.lngValue5
				lng_H_Pre = obj.lngValue6
				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				' Mode 30 moves the shape. Modes 32 to 39 drag one handle: 32 the origin corner,
				' 33 the origin-Y edge, 34 the far-X origin-Y corner, 35 the far-X edge, 36 the
				' far corner, 37 the far-Y edge, 38 the origin-X far-Y corner and 39 the origin-X
				' edge.
				Select Case mintCurrentMode
					Case 30
						'ラインの補正

						DuctLINE_Reset = 1

						Debug.Print("lngXPre=" & lng_X_Pre & "," & lng_Y_Pre)
						Debug.Print("lngX=" & c & "," & d)
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue2 = lng_Y_Pre + d
						Debug.Print("lngValue1=" & obj.lngValue1 & "," & obj.lngValue2)

					Case 31
					Case 32
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue2 = lng_Y_Pre + d
						obj.lngValue5 = lng_W_Pre - c
						obj.lngValue6 = lng_H_Pre - d
						' New width over old width, taken before the clamp. Example: width 200
						' with c = -50 gives 250 / 200 = 1.25.
						sngZoomX = CSng((lng_W_Pre - c) / lng_W_Pre)
						' The minimum size is 10. When clamped, the origin moves so the far edge
						' stays put. Example: x 100, width 50, c 60 gives width -10, so x becomes
						' 140 and width 10, and the right edge stays at 150.
						If obj.lngValue5 < 10 Then
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
							obj.lngValue5 = 10
						End If
						If obj.lngValue6 < 10 Then
							obj.lngValue2 = lng_Y_Pre + lng_H_Pre - 10
							obj.lngValue6 = 10
						End If
					Case 33
						obj.lngValue2 = lng_Y_Pre + d
						obj.lngValue6 = lng_H_Pre - d
						If obj.lngValue6 < 10 Then
							obj.lngValue2 = lng_Y_Pre + lng_H_Pre - 10
							obj.lngValue6 = 10
						End If
					Case 34
						obj.lngValue2 = lng_Y_Pre + d
						obj.lngValue5 = lng_W_Pre + c
						obj.lngValue6 = lng_H_Pre - d
						sngZoomX = CSng((lng_W_Pre + c) / lng_W_Pre)
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
						If obj.lngValue6 < 10 Then
							obj.lngValue2 = lng_Y_Pre + lng_H_Pre - 10
							obj.lngValue6 = 10
						End If
					Case 35
						obj.lngValue5 = lng_W_Pre + c
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
					Case 36
						obj.lngValue5 = lng_W_Pre + c
						obj.lngValue6 = lng_H_Pre + d
						sngZoomX = CSng((lng_W_Pre + c) / lng_W_Pre)
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
						If obj.lngValue6 < 10 Then
							obj.lngValue6 = 10
						End If
					Case 37
						obj.lngValue6 = lng_H_Pre + d
						If obj.lngValue6 < 10 Then
							obj.lngValue6 = 10
						End If
					Case 38
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue5 = lng_W_Pre - c
						obj.lngValue6 = lng_H_Pre + d
						sngZoomX = CSng((lng_W_Pre - c) / lng_W_Pre)
						If obj.lngValue5 < 10 Then
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
							obj.lngValue5 = 10
						End If
						If obj.lngValue6 < 10 Then
							obj.lngValue6 = 10
						End If
					Case 39
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue5 = lng_W_Pre - c
						If obj.lngValue5 < 10 Then
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
							obj.lngValue5 = 10
						End If
				End Select

				' Removing index 1 once for each item empties the 1-based collection, and
				' GetSizeHandles then refills it for the edited shape.
				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				' In range mode 1 with mcintRangeSW 0, every selected shape receives the same
				' drag. Under On Error Resume Next a failing statement is skipped, and a selected
				' shape is processed only while Err.Number is zero.
				If mcintRangeMode = 1 And mcintRangeSW = 0 Then
					On Error Resume Next
					For Each objT In mcolZukeis
						'テキストの処理
						If objT.intType <> 44 Then
							If objT.blnSelect Then
								If Err.Number <> 0 Then
								Else
									'汚損範囲の調整
									If objT.intType = 0 And objT.lngGroopNo = 8888 Then
										' Type 0 shapes in group 8888 only have their origin
										' shifted, whatever the mode.
										lng_X_Pre = objT.lngValue1
										lng_Y_Pre = objT.lngValue2
										objT.lngValue1 = lng_X_Pre + c
										objT.lngValue2 = lng_Y_Pre + d

										'サイズハンドルの設定
										intCount = mcolSizeHandles.Count
										For k = 1 To intCount
											mcolSizeHandles.Remove(1)
										Next 'k

										'サイズハンドルの設定
										objT.GetSizeHandles(mcolSizeHandles)
									Else
										lng_X_Pre = objT.lngValue1
										lng_Y_Pre = objT.lngValue2

										' Types 17, 25 and 46 keep a second point in value3/4;
										' other types keep a size in value5/6.
										If objT.intType = 17 Or objT.intType = 25 Then
											lng_W_Pre = objT.lngValue3
											lng_H_Pre = objT.lngValue4
										ElseIf objT.intType = 46 Then
											lng_W_Pre = objT.lngValue3
											lng_H_Pre = objT.lngValue4
										Else
											lng_W_Pre = objT.lngValue5
											lng_H_Pre = objT.lngValue6
										End If

										' The delta is computed again from the release point and
										' equals the one used for the selected shape.
										c = c2bX(X) - mlngStartX
										d = c2bY(Y) - mlngStartY

										' Mode 30 shifts the origin, and for the point-pair types
										' also the second point. Type 43 in groups 1 to 399 or
										' 1000 has value3 to value6 set from its old value5/6 plus
										' the delta, so value3/4 end up equal to value5/6. Resize
										' modes only scale sngValue9.
										Select Case mintCurrentMode
											Case 30
												objT.lngValue1 = lng_X_Pre + c
												objT.lngValue2 = lng_Y_Pre + d
												If objT.intType = 17 Or objT.intType = 25 Then
													objT.lngValue3 = lng_W_Pre + c
													objT.lngValue4 = lng_H_Pre + d
												End If
												If objT.intType = 46 Then
													objT.lngValue3 = lng_W_Pre + c
													objT.lngValue4 = lng_H_Pre + d
												End If
												If objT.intType = 43 And (objT.lngGroopNo > 0 And objT.lngGroopNo < 400) Then
													'曲り部記号
													objT.lngValue3 = lng_W_Pre + c
													objT.lngValue4 = lng_H_Pre + d
													objT.lngValue5 = lng_W_Pre + c
													objT.lngValue6 = lng_H_Pre + d
												End If
												If objT.intType = 43 And objT.lngGroopNo = 1000 Then
													'ダクト表記
													objT.lngValue3 = lng_W_Pre + c
													objT.lngValue4 = lng_H_Pre + d
													objT.lngValue5 = lng_W_Pre + c
													objT.lngValue6 = lng_H_Pre + d
												End If
											Case 31
											Case 32, 34, 36, 38
												' Replacing a 0 scale with 1 first keeps the product
												' from staying 0. Example: 1 * 1.25 gives 1.25.
												If objT.sngValue9 = 0 Then objT.sngValue9 = 1 'A1P1用
												objT.sngValue9 = objT.sngValue9 * sngZoomX
											Case 33
											Case 35
											Case 37

										End Select '文字サイズが0の時は1に置き換える（A1P1用）


										'サイズハンドルの設定
										intCount = mcolSizeHandles.Count
										For k = 1 To intCount
											mcolSizeHandles.Remove(1)
										Next 'k

										'サイズハンドルの設定
										objT.GetSizeHandles(mcolSizeHandles)

									End If
								End If
							End If
						Else
							'サイズハンドルの設定
							intCount = mcolSizeHandles.Count
							For k = 1 To intCount
								mcolSizeHandles.Remove(1)
							Next 'k

							'サイズハンドルの設定
							objT.GetSizeHandles(mcolSizeHandles)
						End If
					Next
				End If

				obj = Nothing

				ChangeMode(2)

				' DuctLINE_Reset is 1 only while this repaint runs and is set back to 0 right
				' after it.
				DuctLINE_Reset = 1

				'リペイント
				objLead.ForceRepaint()

				DuctLINE_Reset = 0

			' Mode 31 moves the selected shape's origin by the drag delta, then may snap it to the
			' base line.
			Case 31
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				lng_X_Pre = obj.lngValue1
				lng_Y_Pre = obj.lngValue2
				lng_W_Pre = obj.lngValue5
				lng_H_Pre = obj.lngValue7

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				Select Case mintCurrentMode
					Case 31
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue2 = lng_Y_Pre + d

						' Base-line handling needs BaseLine.SW = 1 and the base line's drawing to
						' match L_W.ZumenID. The comma-split strStrings must have at least seven
						' fields, because field index 6 is compared with BaseLine.BuzaiID.
						If BaseLine.SW = 1 Then
							If BaseLine.ZumenID = L_W.ZumenID Then
								Dim Ptn(-1) As String
								intWork = SplitStringByDelimiter(obj.strStrings, Ptn, ",")

								If CIntSafty(Ptn(6)) = BaseLine.BuzaiID Then
									BaseLine.Base_X = obj.lngValue1
									BaseLine.Base_Y = obj.lngValue2
								Else
									' If this shape is the base member, its new position becomes
									' the base. Otherwise each axis snaps to the base when its
									' distance times L_W.Ratio is under 10. Example: Ratio 0.5, x
									' 115, base 100 gives 15 * 0.5 = 7.5, so x snaps to 100.
									If Math.Abs(obj.lngValue1 - BaseLine.Base_X) * L_W.Ratio < 10 Then obj.lngValue1 = BaseLine.Base_X '新規CHG170925
									If Math.Abs(obj.lngValue2 - BaseLine.Base_Y) * L_W.Ratio < 10 Then obj.lngValue2 = BaseLine.Base_Y '新規CHG170925
								End If
							End If
						End If

				End Select

				'サイズハンドルの設定
				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Mode 40 moves the selected shape's origin and then applies the same base-line
			' snapping as mode 31.
			Case 40 '開始位置用
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				' Subtracting the start and adding the release point equals adding the drag delta.
				obj.lngValue1 = obj.lngValue1 - mlngStartX + c2bX(X)
				obj.lngValue2 = obj.lngValue2 - mlngStartY + c2bY(Y)

				If BaseLine.SW = 1 Then
					If BaseLine.ZumenID = L_W.ZumenID Then
						Dim Ptn(-1) As String
						intWork = SplitStringByDelimiter(obj.strStrings, Ptn, ",")

						If CIntSafty(Ptn(6)) = BaseLine.BuzaiID Then
							BaseLine.Base_X = obj.lngValue1
							BaseLine.Base_Y = obj.lngValue2
						Else
							If Math.Abs(obj.lngValue1 - BaseLine.Base_X) * L_W.Ratio < 10 Then obj.lngValue1 = BaseLine.Base_X
							If Math.Abs(obj.lngValue2 - BaseLine.Base_Y) * L_W.Ratio < 10 Then obj.lngValue2 = BaseLine.Base_Y
						End If
					End If
				End If

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Modes 41 to 46 edit a shape with two points: 41 moves both points, 42 the first, 43
			' the second. 44 changes value5, 45 value5 and value6, and 46 value6, each with a
			' minimum of 10.
			Case 41, 42, 43, 44, 45, 46
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				' When the second point lies left of the first, intKijun is -1, so a rightward
				' drag shrinks value5. Example: value1 200, value3 100, drag +20 in X gives value5
				' - 20.
				If obj.lngValue3 < obj.lngValue1 Then
					intKijun = -1
				Else
					intKijun = 1
				End If

				Select Case mintCurrentMode
					Case 41
						obj.lngValue1 = obj.lngValue1 - mlngStartX + c2bX(X)
						obj.lngValue2 = obj.lngValue2 - mlngStartY + c2bY(Y)
						obj.lngValue3 = obj.lngValue3 - mlngStartX + c2bX(X)
						obj.lngValue4 = obj.lngValue4 - mlngStartY + c2bY(Y)
					Case 42
						obj.lngValue1 = obj.lngValue1 - mlngStartX + c2bX(X)
						obj.lngValue2 = obj.lngValue2 - mlngStartY + c2bY(Y)
					Case 43
						obj.lngValue3 = obj.lngValue3 - mlngStartX + c2bX(X)
						obj.lngValue4 = obj.lngValue4 - mlngStartY + c2bY(Y)
					Case 44
						obj.lngValue5 = obj.lngValue5 + intKijun * (c2bX(X) - mlngStartX)
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
					Case 45
						obj.lngValue5 = obj.lngValue5 + intKijun * (c2bX(X) - mlngStartX)
						obj.lngValue6 = obj.lngValue6 - mlngStartY + c2bY(Y)
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
						If obj.lngValue6 < 10 Then
							obj.lngValue6 = 10
						End If
					Case 46
						obj.lngValue6 = obj.lngValue6 - mlngStartY + c2bY(Y)
						If obj.lngValue6 < 10 Then
							obj.lngValue6 = 10
						End If
				End Select

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Modes 47 to 49 move the endpoints the same way as 41 to 43: both points, the first
			' or the second.
			Case 47, 48, 49
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)

					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				Select Case mintCurrentMode
					Case 47
						'レライヨウ

						obj.lngValue1 = obj.lngValue1 - mlngStartX + c2bX(X)
						obj.lngValue2 = obj.lngValue2 - mlngStartY + c2bY(Y)
						obj.lngValue3 = obj.lngValue3 - mlngStartX + c2bX(X)
						obj.lngValue4 = obj.lngValue4 - mlngStartY + c2bY(Y)
					Case 48
						'レライヨウ

						obj.lngValue1 = obj.lngValue1 - mlngStartX + c2bX(X)
						obj.lngValue2 = obj.lngValue2 - mlngStartY + c2bY(Y)
					Case 49
						'レライヨウ
						obj.lngValue3 = obj.lngValue3 - mlngStartX + c2bX(X)
						obj.lngValue4 = obj.lngValue4 - mlngStartY + c2bY(Y)

				End Select

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Mode 50 moves the shape. Modes 51 to 54 resize it from one corner while keeping the
			' width-to-height ratio, and the opposite corner stays fixed.
			Case 50, 51, 52, 53, 54
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				' These old values are still needed after obj is released, because the relayout
				' below maps other shapes from the old area to the new one.
				lng_X_Pre = obj.lngValue1
				lng_Y_Pre = obj.lngValue2
				lng_W_Pre = obj.lngValue5
				lng_H_Pre = obj.lngValue6


				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				Select Case mintCurrentMode
					Case 50
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue2 = lng_Y_Pre + d
					Case 51

						' VB's / operator divides in floating point, so ratios are compared
						' exactly; results are rounded only when stored into the Integer fields.
						' The axis with the smaller scale decides the size. Example: W 200, H 100,
						' c 40, d 10 gives 0.8 < 0.9, so width 160, height 80, x + 40, y + 20, and
						' the far corner stays at (x+200, y+100).
						If (lng_W_Pre - c) / lng_W_Pre < (lng_H_Pre - d) / lng_H_Pre Then
							obj.lngValue1 = lng_X_Pre + c
							obj.lngValue2 = lng_Y_Pre + lng_H_Pre - (lng_W_Pre - c) * lng_H_Pre / lng_W_Pre
							obj.lngValue5 = lng_W_Pre - c
							obj.lngValue6 = (lng_W_Pre - c) * lng_H_Pre / lng_W_Pre
							' The clamp sets the deciding axis to 10 and scales the other axis to
							' match. Example: W 200, H 100 gives height 10 * 100 / 200 = 5.
							If obj.lngValue5 < 10 Then
								obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
								obj.lngValue2 = lng_Y_Pre + lng_H_Pre - (10 * lng_H_Pre / lng_W_Pre)
								obj.lngValue5 = 10
								obj.lngValue6 = 10 * lng_H_Pre / lng_W_Pre
							End If
						Else
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - (lng_H_Pre - d) * lng_W_Pre / lng_H_Pre
							obj.lngValue2 = lng_Y_Pre + d
							obj.lngValue5 = (lng_H_Pre - d) * lng_W_Pre / lng_H_Pre
							obj.lngValue6 = lng_H_Pre - d
							If obj.lngValue6 < 10 Then
								obj.lngValue1 = lng_X_Pre + lng_W_Pre - (10 * lng_W_Pre) / lng_H_Pre
								obj.lngValue2 = lng_Y_Pre + lng_H_Pre - 10
								obj.lngValue5 = (10 * lng_W_Pre) / lng_H_Pre
								obj.lngValue6 = 10
							End If
						End If
					Case 52
						If (lng_W_Pre + c) / lng_W_Pre < (lng_H_Pre - d) / lng_H_Pre Then
							obj.lngValue2 = lng_Y_Pre + lng_H_Pre - (lng_W_Pre + c) * lng_H_Pre / lng_W_Pre
							obj.lngValue5 = lng_W_Pre + c
							obj.lngValue6 = (lng_W_Pre + c) * lng_H_Pre / lng_W_Pre

							If obj.lngValue5 < 10 Then
								obj.lngValue2 = lng_Y_Pre + lng_H_Pre - (10 * lng_H_Pre / lng_W_Pre)
								obj.lngValue5 = 10
								obj.lngValue6 = 10 * lng_H_Pre / lng_W_Pre
							End If
						Else
							obj.lngValue2 = lng_Y_Pre + d
							obj.lngValue5 = (lng_H_Pre - d) * lng_W_Pre / lng_H_Pre
							obj.lngValue6 = lng_H_Pre - d
							If obj.lngValue6 < 10 Then
								obj.lngValue2 = lng_Y_Pre + lng_H_Pre - 10
								obj.lngValue5 = (10 * lng_W_Pre) / lng_H_Pre
								obj.lngValue6 = 10
							End If
						End If

					Case 53
						' Mode 53 drags the far corner; the smaller relative growth decides.
						' Example: W 200, H 100, c 20, d 20 gives 0.1 < 0.2, so the size becomes
						' 220 x 110.
						If c / lng_W_Pre < d / lng_H_Pre Then
							obj.lngValue5 = lng_W_Pre + c
							obj.lngValue6 = (lng_W_Pre + c) * lng_H_Pre / lng_W_Pre
							If obj.lngValue5 < 10 Then
								obj.lngValue5 = 10
								obj.lngValue6 = 10 * lng_H_Pre / lng_W_Pre
							End If
						Else
							obj.lngValue5 = (lng_H_Pre + d) * lng_W_Pre / lng_H_Pre
							obj.lngValue6 = lng_H_Pre + d
							If obj.lngValue6 < 10 Then
								obj.lngValue5 = (10 * lng_W_Pre) / lng_H_Pre
								obj.lngValue6 = 10
							End If
						End If
					Case 54
						If (lng_W_Pre - c) / lng_W_Pre < (lng_H_Pre + d) / lng_H_Pre Then
							obj.lngValue1 = lng_X_Pre + c
							obj.lngValue5 = lng_W_Pre - c
							obj.lngValue6 = (lng_W_Pre - c) * lng_H_Pre / lng_W_Pre


							If obj.lngValue5 < 10 Then
								obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
								obj.lngValue5 = 10
								obj.lngValue6 = (10 * lng_H_Pre) / lng_W_Pre
							End If
						Else
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - (lng_H_Pre + d) * lng_W_Pre / lng_H_Pre
							obj.lngValue5 = (lng_H_Pre + d) * lng_W_Pre / lng_H_Pre
							obj.lngValue6 = lng_H_Pre + d
							If obj.lngValue6 < 10 Then
								obj.lngValue1 = lng_X_Pre + lng_W_Pre - (10 * lng_W_Pre) / lng_H_Pre
								obj.lngValue5 = (10 * lng_W_Pre) / lng_H_Pre
								obj.lngValue6 = 10
							End If
						End If
				End Select

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				' When the resized shape is type 4, gintStartSw makes the block below move or
				' rescale the other shapes to follow the area. gintStartSw is reset to 0 after the
				' repaint.
				If obj.intType = 4 Then
					gintStartSw = 1
				End If

				W2 = obj.lngValue1
				H2 = obj.lngValue2
				Dim Wn As Integer = obj.lngValue5
				Dim Hn As Integer = obj.lngValue6
				obj = Nothing

				'選択中のレイアウトをコピー
				Dim Ratio_W As Double
				Dim Ratio_H As Double
				Dim Ratio_R As Double
				Dim dx As Integer
				Dim dy As Integer

				Dim intDC As Short
				Dim intDMH As Short
				Dim intLWH As Short

				intDC = 0
				intDMH = 0
				intLWH = 0

				' Ratios of 1 mean the other shapes are only shifted by dx and dy.
				Ratio_W = 1
				Ratio_H = 1
				Ratio_R = 1

				If gintStartSw = 1 Then
					dx = W2 - lng_X_Pre
					dy = H2 - lng_Y_Pre
					' Ratio_W and Ratio_H are both new width over old width, and Ratio_R is new
					' height over old height. Example: 200x100 becoming 160x80 gives 0.8 for all
					' three.
					If lng_W_Pre > 0 Then
						Ratio_W = Wn / lng_W_Pre
						Ratio_H = Wn / lng_W_Pre
						Ratio_R = Hn / lng_H_Pre
					End If

					' When chkMoveMode is checked, a ratio of 0 or 1 jumps to End_ReduceArea, so
					' in that mode the other shapes follow only a real resize and not a plain
					' move.
					Dim arrangement As Boolean = frmMain.chkMoveMode.Checked

					If arrangement = True Then
						'アレンジモード時
						'xゼロ除算対策
						'yショリヲ入れるとアレンジが正常動作しないため暫定対策
						If (Ratio_W <> 0) And (Ratio_W <> 1) Then
						Else
							GoTo End_ReduceArea
						End If
					End If

					'移動量の計算
					For Each objT In mcolZukeis
						' Types 4 and 18 are never adjusted. Shapes with room ID 0 and group 0 are
						' adjusted when chkZumenArea_ON gives 3. Shapes with a room ID are
						' adjusted when it gives 1 or 2.
						If Not (objT.intType = 4 Or objT.intType = 18) Then
							If objT.lngRoomID = 0 Then
								If objT.lngGroopNo = 0 Then

									If chkZumenArea_ON(objT.intType) = 3 Then
										intLWH = 0

										' A type 26 shape is adjusted only when one of its X ends
										' lies within the old area's X span and one of its Y ends
										' lies within its Y span. Example: area x 100 to 300 and a
										' rail from x 50 with width 100 ends at 150, which is
										' inside, so intDMH becomes 0.
										If objT.intType = 26 Then
											intLWH = 1

											'レールが表示エリアサイズの範囲内に含まれているカウント1にまだ移動していない場合
											intDMH = 1
											intDC = 1

											If objT.lngValue1 >= lng_X_Pre And objT.lngValue1 <= lng_X_Pre + lng_W_Pre Then intDMH = 0
											If objT.lngValue1 + objT.lngValue5 >= lng_X_Pre And objT.lngValue1 + objT.lngValue5 <= lng_X_Pre + lng_W_Pre Then intDMH = 0

											If objT.lngValue2 >= lng_Y_Pre And objT.lngValue2 <= lng_Y_Pre + lng_H_Pre Then intDC = 0
											If objT.lngValue2 + objT.lngValue6 >= lng_Y_Pre And objT.lngValue2 + objT.lngValue6 <= lng_Y_Pre + lng_H_Pre Then intDC = 0

											'レールの両端が表示エリア範囲内にある場合処置を行わない
											If intDMH = 0 And intDC = 0 Then intLWH = 0

										End If

										If intLWH = 0 Then
											' On a resize, the offset from the old origin is
											' scaled and placed again from the new origin.
											' Example: old origin (100,100), new origin (120,110),
											' shape at (150,120), ratios 0.8 gives (160,126).
											If Not (Ratio_W = 0) And Not (Ratio_W = 1) Then

												dblX = objT.lngValue1 - lng_X_Pre
												dblY = objT.lngValue2 - lng_Y_Pre

												' Types 26 and 17 keep their sngValue9 scale; every
												' other type has it multiplied by Ratio_W.
												If objT.intType = 26 Or objT.intType = 17 Then
													'レールの場合サイズ変更は行わない
												Else
													objT.sngValue9 = objT.sngValue9 * Ratio_W
												End If

												objT.lngValue1 = W2 + dblX * Ratio_H
												objT.lngValue2 = H2 + dblY * Ratio_R
												If objT.intType = 17 Or objT.intType = 25 Then
													dblX = objT.lngValue3 - lng_X_Pre
													dblY = objT.lngValue4 - lng_Y_Pre
													objT.lngValue3 = W2 + dblX * Ratio_H
													objT.lngValue4 = H2 + dblY * Ratio_H
												End If
												If objT.intType = 46 Then
													dblX = objT.lngValue3 - lng_X_Pre
													dblY = objT.lngValue4 - lng_Y_Pre
													objT.lngValue3 = W2 + dblX * Ratio_H
													objT.lngValue4 = H2 + dblY * Ratio_H
												End If
												If objT.intType = 43 Then
													dblX = objT.lngValue3 - lng_X_Pre
													dblY = objT.lngValue4 - lng_Y_Pre
													objT.lngValue3 = W2 + dblX * Ratio_H
													objT.lngValue4 = H2 + dblY * Ratio_H
													dblX = objT.lngValue5 - lng_X_Pre
													dblY = objT.lngValue6 - lng_Y_Pre
													objT.lngValue5 = W2 + dblX * Ratio_H
													objT.lngValue6 = H2 + dblY * Ratio_H
												End If
												If objT.intType = 53 Then
													dblX = objT.lngValue3 - lng_X_Pre
													dblY = objT.lngValue4 - lng_Y_Pre
													objT.lngValue3 = W2 + dblX * Ratio_H
													objT.lngValue4 = H2 + dblY * Ratio_H
													dblX = objT.lngValue5 - lng_X_Pre
													dblY = objT.lngValue6 - lng_Y_Pre
													objT.lngValue5 = W2 + dblX * Ratio_H
													objT.lngValue6 = H2 + dblY * Ratio_H
												End If
											Else
												' On a plain move, each point-type field is shifted
												' by the same dx and dy as the area origin.
												objT.lngValue1 = objT.lngValue1 + dx
												objT.lngValue2 = objT.lngValue2 + dy

												If objT.intType = 17 Or objT.intType = 25 Then
													objT.lngValue3 = objT.lngValue3 + dx
													objT.lngValue4 = objT.lngValue4 + dy
												End If
												If objT.intType = 46 Then
													objT.lngValue3 = objT.lngValue3 + dx
													objT.lngValue4 = objT.lngValue4 + dy
												End If
												If objT.intType = 43 Then
													objT.lngValue3 = objT.lngValue3 + dx
													objT.lngValue4 = objT.lngValue4 + dy
													objT.lngValue5 = objT.lngValue5 + dx
													objT.lngValue6 = objT.lngValue6 + dy
												End If
												If objT.intType = 53 Then
													objT.lngValue3 = objT.lngValue3 + dx
													objT.lngValue4 = objT.lngValue4 + dy
													objT.lngValue5 = objT.lngValue5 + dx
													objT.lngValue6 = objT.lngValue6 + dy
												End If
											End If

											'サイズハンドルの設定
											intCount = mcolSizeHandles.Count
											For k = 1 To intCount
												mcolSizeHandles.Remove(1)
											Next 'k

											'サイズハンドルの設定
											objT.GetSizeHandles(mcolSizeHandles)
										End If
									End If
								End If
							Else
								' Shapes with a room ID only have their origin and sngValue9
								' changed; their second points and sizes are left alone.
								If chkZumenArea_ON(objT.intType) = 1 Or chkZumenArea_ON(objT.intType) = 2 Then
									If Not (Ratio_W = 0) And Not (Ratio_W = 1) Then

										dblX = objT.lngValue1 - lng_X_Pre
										dblY = objT.lngValue2 - lng_Y_Pre
										objT.sngValue9 = objT.sngValue9 * Ratio_W
										objT.lngValue1 = W2 + dblX * Ratio_H
										objT.lngValue2 = H2 + dblY * Ratio_R
									Else

										objT.lngValue1 = objT.lngValue1 + dx
										objT.lngValue2 = objT.lngValue2 + dy
									End If

									'サイズハンドルの設定
									intCount = mcolSizeHandles.Count
									For k = 1 To intCount
										mcolSizeHandles.Remove(1)
									Next 'k

									'サイズハンドルの設定
									objT.GetSizeHandles(mcolSizeHandles)
								End If
							End If
							' Clearing the loop variable does not end the loop; the next item is
							' assigned to it.
							objT = Nothing
						End If
					Next 'objT

					' After a real resize the current area size is stored and the tab caption
					' shows the page number (index + 1) with NowSizeW / SizeW as a whole
					' percentage. Example: SizeW 1000 and Wn 800 give 80%. The same text is copied
					' into lstTagName_0.
					If Not (Ratio_W = 0) And Not (Ratio_W = 1) Then

						ZumenArea.NowSizeW = Wn
						ZumenArea.NowSizeH = Hn

						If ZumenArea.SizeW <> 0 And ZumenArea.NowSizeW <> 0 Then
							ZumenArea.Ratio = Ratio_W
							Dim rRatio As Single = 0
							rRatio = ZumenArea.NowSizeW / ZumenArea.SizeW
							frmMain.TabControl.TabPages.Item(intCurrentPage).Text = "図面" & intCurrentPage + 1 & " " & "(" & Format(rRatio * 100, "0") & "%" & ")"

							'タグ名リストの更新
							frmMain.lstTagName_0.Items(intCurrentPage) = frmMain.TabControl.TabPages.Item(intCurrentPage).Text
						End If
					End If
				End If

' Both the arrange-mode skip and the normal path end here, so the mode is reset and gintStartSw is
' cleared in either case.
End_ReduceArea:
				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

				gintStartSw = 0

			' Mode 55 moves only value1/2 of the selected shape by the drag delta.
			Case 55
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				lng_X_Pre = obj.lngValue1
				lng_Y_Pre = obj.lngValue2

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				obj.lngValue1 = lng_X_Pre + c
				obj.lngValue2 = lng_Y_Pre + d

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Mode 56 moves only the value5/6 point by the drag delta, leaving value1/2 alone.
			Case 56
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				lng_X_Pre = obj.lngValue5
				lng_Y_Pre = obj.lngValue6

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				obj.lngValue5 = lng_X_Pre + c
				obj.lngValue6 = lng_Y_Pre + d

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Modes 57 and 58 drag the start or end point of a type 43 label that is chained to
			' others by equal strStrings and consecutive lngValue8 numbers.
			Case 57, 58
				'ラベルサイズの変更処理
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				' Mode 57 moves the start point and looks for the previous link, lngValue8 - 1.
				' Mode 58 moves the end point and looks for the next link, lngValue8 + 1.
				If mintCurrentMode = 57 Then
					lng_X_Pre = obj.lngValue1
					lng_Y_Pre = obj.lngValue2
					objT = Nothing
					'lngValue8を使用し目標のラベルを見つける
					For Each objT In mcolZukeis
						If objT.intType = 43 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 - 1 Then
							Exit For
						End If
					Next
					' A shape whose lngValue8 is 1 has no previous link, so objT falls back to obj
					' itself.
					If obj.lngValue8 = 1 Then
						objT = Nothing
						objT = obj
					End If
				Else
					lng_X_Pre = obj.lngValue3
					lng_Y_Pre = obj.lngValue4
					objT = Nothing
					'lngValue8を使用し目標のラベルを見つける
					For Each objT In mcolZukeis
						If objT.intType = 43 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 + 1 Then
							Exit For
						End If
					Next
					If Not (objT.intType = 43 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 + 1) Then objT = obj
				End If

				If objT.lngValue8 = obj.lngValue8 Then
				End If


				' When objT falls back to obj, the equal lngValue8 check below skips the second
				' move, so only the dragged point changes.
				If Not objT.strStrings = obj.strStrings Then
					objT = Nothing
					objT = obj
				End If

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				' Moving the partner's adjoining point by the same delta keeps neighbouring links
				' joined: the start here with the previous link's end, or the end with the next
				' link's start.
				If mintCurrentMode = 57 Then
					obj.lngValue1 = lng_X_Pre + c
					obj.lngValue2 = lng_Y_Pre + d

					If Not objT Is Nothing Then
						If Not objT.strStrings = obj.strStrings Then
						Else
							If objT.lngValue8 = obj.lngValue8 Then
							Else
								objT.lngValue3 = objT.lngValue3 + c
								objT.lngValue4 = objT.lngValue4 + d
							End If
						End If
					End If


				Else
					obj.lngValue3 = lng_X_Pre + c
					obj.lngValue4 = lng_Y_Pre + d

					If Not objT Is Nothing Then
						If Not objT.strStrings = obj.strStrings Then
						Else
							If objT.lngValue8 = obj.lngValue8 Then
							Else
								objT.lngValue1 = objT.lngValue1 + c
								objT.lngValue2 = objT.lngValue2 + d
							End If
						End If
					End If
				End If

				'サイズハンドルの設定
				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				'サイズハンドルの設定
				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Modes 59 to 62 change only the width value5 and the origin, with a minimum width of
			' 10. Mode 59 also shifts value2 with the drag, and mode 60 shifts value2 while
			' extending the width.
			Case 59, 60, 61, 62

				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				lng_X_Pre = obj.lngValue1
				lng_Y_Pre = obj.lngValue2
				lng_W_Pre = obj.lngValue5

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				' 59 and 62 move the origin-X edge, keeping the far edge when clamped; 60 and 61
				' move the far edge.
				Select Case mintCurrentMode
					Case 30
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue2 = lng_Y_Pre + d
					Case 59
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue2 = lng_Y_Pre + d
						obj.lngValue5 = lng_W_Pre - c
						If obj.lngValue5 < 10 Then
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
							obj.lngValue5 = 10
						End If
					Case 60
						obj.lngValue2 = lng_Y_Pre + d
						obj.lngValue5 = lng_W_Pre + c
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
					Case 61
						obj.lngValue5 = lng_W_Pre + c
						If obj.lngValue5 < 10 Then
							obj.lngValue5 = 10
						End If
					Case 62
						obj.lngValue1 = lng_X_Pre + c
						obj.lngValue5 = lng_W_Pre - c
						If obj.lngValue5 < 10 Then
							obj.lngValue1 = lng_X_Pre + lng_W_Pre - 10
							obj.lngValue5 = 10
						End If

				End Select

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			Case 63
			Case 64
			Case 65
			Case 66

			' Modes 67 and 68 work like 57 and 58 for type 46. Here objT is set to Nothing when no
			' partner is found, and the Is Nothing checks then leave only the dragged point moved.
			Case 67, 68
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				If mintCurrentMode = 67 Then
					lng_X_Pre = obj.lngValue1
					lng_Y_Pre = obj.lngValue2
					For Each objT In mcolZukeis
						If objT.intType = 46 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 - 1 Then
							Exit For
						End If
					Next
					' The loop variable keeps the last item it visited, so the condition is tested
					' again to tell a real match from the end of the loop.
					If Not (objT.intType = 46 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 - 1) Then objT = Nothing
				Else
					lng_X_Pre = obj.lngValue3
					lng_Y_Pre = obj.lngValue4
					For Each objT In mcolZukeis
						If objT.intType = 46 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 + 1 Then
							Exit For
						End If
					Next
					If Not (objT.intType = 46 And objT.strStrings = obj.strStrings And objT.lngValue8 = obj.lngValue8 + 1) Then objT = Nothing
				End If

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				If mintCurrentMode = 67 Then
					obj.lngValue1 = lng_X_Pre + c
					obj.lngValue2 = lng_Y_Pre + d

					If Not objT Is Nothing Then
						objT.lngValue3 = objT.lngValue3 + c
						objT.lngValue4 = objT.lngValue4 + d
					End If
				Else
					obj.lngValue3 = lng_X_Pre + c
					obj.lngValue4 = lng_Y_Pre + d

					If Not objT Is Nothing Then
						objT.lngValue1 = objT.lngValue1 + c
						objT.lngValue2 = objT.lngValue2 + d
					End If
				End If

				'サイズハンドルの設定
				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				'サイズハンドルの設定
				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			Case 69
			Case 70

			' Mode 71 moves only the value5/6 point of the selected shape by the drag delta.
			Case 71
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				lng_X_Pre = obj.lngValue5
				lng_Y_Pre = obj.lngValue6

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				obj.lngValue5 = lng_X_Pre + c
				obj.lngValue6 = lng_Y_Pre + d

				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

			' Modes 72 and 73 chain type 53 shapes by lngValue8 alone, without comparing
			' strStrings. A missing partner falls back to obj, and the equal lngValue8 check then
			' skips the second move.
			Case 72, 73
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each obj In mcolZukeis
					If obj.blnSelect Then
						Exit For
					End If
				Next obj

				If mintCurrentMode = 72 Then
					lng_X_Pre = obj.lngValue1
					lng_Y_Pre = obj.lngValue2
					objT = Nothing
					For Each objT In mcolZukeis
						If objT.intType = 53 And objT.lngValue8 = obj.lngValue8 - 1 Then
							Exit For
						End If
					Next
					' As in mode 57, the condition is tested again after the loop so the last
					' visited item is not taken as the partner unless it matches.
					If Not (objT.intType = 53 And objT.lngValue8 = obj.lngValue8 - 1) Then objT = obj
				Else
					lng_X_Pre = obj.lngValue3
					lng_Y_Pre = obj.lngValue4
					objT = Nothing
					For Each objT In mcolZukeis
						If objT.intType = 53 And objT.lngValue8 = obj.lngValue8 + 1 Then
							Exit For
						End If
					Next
					If Not (objT.intType = 53 And objT.lngValue8 = obj.lngValue8 + 1) Then objT = obj
				End If

				If objT.lngValue8 = obj.lngValue8 Then
				End If

				'X移動量
				c = c2bX(X) - mlngStartX
				'Y移動量
				d = c2bY(Y) - mlngStartY

				If mintCurrentMode = 72 Then
					obj.lngValue1 = lng_X_Pre + c
					obj.lngValue2 = lng_Y_Pre + d

					If Not objT Is Nothing Then
						If objT.lngValue8 = obj.lngValue8 Then
						Else
							objT.lngValue3 = objT.lngValue3 + c
							objT.lngValue4 = objT.lngValue4 + d
						End If
					End If
				Else
					obj.lngValue3 = lng_X_Pre + c
					obj.lngValue4 = lng_Y_Pre + d

					If Not objT Is Nothing Then
						If objT.lngValue8 = obj.lngValue8 Then
						Else
							objT.lngValue1 = objT.lngValue1 + c
							objT.lngValue2 = objT.lngValue2 + d
						End If
					End If
				End If

				'サイズハンドルの設定
				intCount = mcolSizeHandles.Count
				For k = 1 To intCount
					mcolSizeHandles.Remove(1)
				Next 'k

				'サイズハンドルの設定
				obj.GetSizeHandles(mcolSizeHandles)

				obj = Nothing

				ChangeMode(2)

				'リペイント
				objLead.ForceRepaint()

		End Select

	End Sub
End Module
